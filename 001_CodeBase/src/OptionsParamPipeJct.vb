' A user control that fills its fields from the defaults stored in ParameterData for new pipes,
' junctions and tanks. Load hides the reservoir frame, relabels the pump factor, runs the loader,
' and may then hide the heat-transfer factor. The three elevation option handlers enable the
' elevation box and units combo only for the Specified choice, and disable them for the other two.
Option Strict Off
Option Explicit On

Friend Class OptionsParamPipeJct
	Inherits System.Windows.Forms.UserControl


	Private Sub OptionsParamPipeJct_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		SetFonts(Me)

		FRM_ReservoirElevDepth.Visible = False

		LBL_DesignFactorPump.Text = "Co&mp./Fan Added Pressure:"

		LoadOptionsParamPipeJct()

		' This runs after LoadOptionsParamPipeJct, so at a ComplexityLevel of 100 or more the
		' forced "1" replaces the stored heat-transfer factor that was just shown.
		If ComplexityLevel >= 100 Then
			LBL_DesignFactorHeatTransfer.Visible = False
			TXT_DesignFactorHeatTransfer.Visible = False
			TXT_DesignFactorHeatTransfer.Text = "1"
		End If

	End Sub


	Private Sub LoadOptionsParamPipeJct()

		' Only -1, the value of VB True, checks the box; 0, 1 or any other value leaves it
		' unchecked.
		If ParameterData.UseLastPipeAsDefault = -1 Then

			CHK_UseLastPipeData.Checked = True

		Else

			CHK_UseLastPipeData.Checked = False

		End If

		' Loads the list for the custom material, and roughness selection only.
		LoadPipeMaterialsIntoList(CMB_DefaultMaterial, True, False)
		' Index 0 is selected first so the combo still has a selection when no default material is
		' stored.
		CMB_DefaultMaterial.SelectedIndex = 0
		If EmptyString(ParameterData.DefaultMaterial) = False Then

			Change_ComboBox_ListIndex(CMB_DefaultMaterial, ParameterData.DefaultMaterial, False, False, False)

		End If

		Load_Roughness_Text(CMB_RoughnessType)
		CMB_RoughnessType.SelectedIndex = CMB_RoughnessType.AFTListGetIndex(ParameterData.LossType)


		Load_Length_Units(CMB_DefaultElevationUnits)

		' A stored -1 is rewritten in ParameterData as Specified before the Select, so that button
		' is checked; values outside 0 to 2 check no button.
		If ParameterData.ElevationSpecified = -1 Then ParameterData.ElevationSpecified = SpecifiedType.Specified
		Select Case ParameterData.ElevationSpecified
			Case SpecifiedType.Unspecified
				OPT_ElevationSpecified_Unspecified.Checked = True
			Case SpecifiedType.Specified
				OPT_ElevationSpecified_Specified.Checked = True
			Case SpecifiedType.UseMostRecent
				OPT_ElevationSpecified_UseMostRecent.Checked = True
		End Select

		If ParameterData.ElevationSpecified = SpecifiedType.Specified Then
			TXT_DefaultElevation.Text = ToSTR(ParameterData.DefaultElevation)
			' If the stored units can't be selected, the elevation text is cleared so a number
			' isn't shown with the wrong units.
			If Change_ComboBox_ListIndex(CMB_DefaultElevationUnits, ParameterData.DefaultElevationUnits, False, False, False) = True Then
			Else
				TXT_DefaultElevation.Text = vbNullString
			End If
		End If


		' Only 0 selects depth; any other value selects elevation.
		If ParameterData.TankDefaultUseElevation = 0 Then
			OPT_TankDepth.Checked = True
		Else
			OPT_TankElevation.Checked = True
		End If

		TXT_DesignFactorPipe.Text = ToSTR(ParameterData.DesignFactorPipe)
		TXT_DesignFactorPipeLosses.Text = ToSTR(ParameterData.DesignFactorPipeLosses)
		TXT_DesignFactorJct.Text = ToSTR(ParameterData.DesignFactorJct)
		TXT_DesignFactorPump.Text = ToSTR(ParameterData.DesignFactorPump)
		TXT_DesignFactorHeatTransfer.Text = ToSTR(ParameterData.DesignFactorHeatTransfer)

	End Sub


	''' <summary>
	''' CheckedChanged fires both when the button becomes checked and when it is cleared, so this
	''' handler runs in both cases.
	''' </summary>
	Private Sub OPT_ElevationSpecified_Specified_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ElevationSpecified_Specified.CheckedChanged

		EnableTextBox(TXT_DefaultElevation, True, False, False)

		CMB_DefaultElevationUnits.Enabled = True

		Load_Length_Units(CMB_DefaultElevationUnits)

	End Sub


	Private Sub OPT_ElevationSpecified_UseMostRecent_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ElevationSpecified_UseMostRecent.CheckedChanged

		EnableTextBox(TXT_DefaultElevation, False, True, True)

		CMB_DefaultElevationUnits.Enabled = False
		If CMB_DefaultElevationUnits.AFTList IsNot Nothing Then
			CMB_DefaultElevationUnits.BindStart()
			CMB_DefaultElevationUnits.BindEnd()
		End If

	End Sub


	Private Sub OPT_ElevationSpecified_Unspecified_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ElevationSpecified_Unspecified.CheckedChanged

		EnableTextBox(TXT_DefaultElevation, False, True, True)

		CMB_DefaultElevationUnits.Enabled = False
		If CMB_DefaultElevationUnits.AFTList IsNot Nothing Then
			CMB_DefaultElevationUnits.BindStart()
			CMB_DefaultElevationUnits.BindEnd()
		End If

	End Sub


End Class

' ParameterData.ElevationSpecified: how a new junction's elevation is set.
Friend Enum SpecifiedType
    ''' <summary>
    ''' A stored -1 isn't a member here; the loader maps it to Specified.
    ''' </summary>
    Unspecified = 0
    Specified = 1
    UseMostRecent = 2
End Enum
