' Exposes this dialog's controls and junction state through three JUNCTION interfaces, so shared
' junction code can read and drive the form without knowing its concrete class. It also holds the
' logic for this form's layout, data loading and closing. SetFormObj creates the temporary
' CJctCommon (FormJctObj) that the other methods read and write. LoadDataFromCustomObj fills it
' from a custom junction entry and refreshes the controls. TransferOptimizationData pushes the
' sizing choices into its JGenComp part. UnloadJctData validates the form, copies the temporary
' object back into JctObj(CurrentJctIndex) and updates scenario and raw-data references.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Friend Class GeneralComponentForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iSpecWinOptimization

#Region "Windows Form Designer generated code "
	Public WithEvents _FRM_DesignAlerts As System.Windows.Forms.Panel
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
	Public WithEvents BTN_DAAll As System.Windows.Forms.Button
	Public WithEvents BTN_DANone As System.Windows.Forms.Button
	Public WithEvents BTN_DAManager As System.Windows.Forms.Button
	Public WithEvents LST_DesignAlerts As AFTCheckedListBox
#End Region

#Region "Interface Properties"
	''' <summary>
	''' Most interface properties here hand the caller the form's own control instance, so whatever
	''' shared code does through them acts directly on the visible dialog.
	''' </summary>
	Public ReadOnly Property cCMB_CustomList() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_CustomList
		Get
			Return CMB_CustomList
		End Get
	End Property

	Public ReadOnly Property cCMB_Name() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_Name
		Get
			Return CMB_Name
		End Get
	End Property

	Public Property cCurrentJctIndex() As Integer Implements JUNCTION.iCommonJunctionForm.cCurrentJctIndex
		Get
			Return CurrentJctIndex
		End Get
		Set(ByVal Value As Integer)
			CurrentJctIndex = Value
		End Set
	End Property

	Public Property cFormUsage() As specwinUsageEnum Implements JUNCTION.iCommonJunctionForm.cFormUsage
		Get
			Return FormUsage
		End Get
		Set(ByVal Value As specwinUsageEnum)
			FormUsage = Value
		End Set
	End Property

	Public Property cRawDataFileName() As String Implements JUNCTION.iCommonJunctionForm.cRawDataFileName
		Get
			Return RawDataFileName
		End Get
		Set(ByVal Value As String)
			RawDataFileName = Value
		End Set
	End Property

	Public ReadOnly Property cTXT_JctNumber() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_JctNumber
		Get
			Return TXT_JctNumber
		End Get
	End Property

	Public ReadOnly Property cCHK_DefaultIconSize() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DefaultIconSize
		Get
			Return CHK_DefaultIconSize
		End Get
	End Property

	Public ReadOnly Property cCHK_DisplayName() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayName
		Get
			Return CHK_DisplayName
		End Get
	End Property

	Public ReadOnly Property cCHK_DisplayNumber() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_DisplayNumber
		Get
			Return CHK_DisplayNumber
		End Get
	End Property

	Public ReadOnly Property cCHK_ElevationSame() As System.Windows.Forms.CheckBox Implements JUNCTION.iCommonJunctionForm.cCHK_ElevationSame
		Get
			Return CHK_ElevationSame
		End Get
	End Property

	Public ReadOnly Property cCMB_ElevationUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_ElevationUnits
		Get
			Return CMB_ElevationUnits
		End Get
	End Property

	Public ReadOnly Property cCMB_IconSize() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_IconSize
		Get
			Return CMB_IconSize
		End Get
	End Property

	Public ReadOnly Property cCMB_InitialPressureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialPressureUnits
		Get
			Return CMB_InitialPressureUnits
		End Get
	End Property

	Public ReadOnly Property cCMB_InitialTemperatureUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_InitialTemperatureUnits
		Get
			Return CMB_InitialTemperatureUnits
		End Get
	End Property

	Public ReadOnly Property cFRM_Icon() As System.Windows.Forms.GroupBox Implements JUNCTION.iCommonJunctionForm.cFRM_Icon
		Get
			Return FRM_Icon
		End Get
	End Property

	Public ReadOnly Property cIMG_Icon() As System.Windows.Forms.PictureBox Implements JUNCTION.iCommonJunctionForm.cIMG_Icon
		Get
			Return IMG_Icon
		End Get
	End Property

	Public ReadOnly Property cLBL_IconSize() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_IconSize
		Get
			Return LBL_IconSize
		End Get
	End Property

	Public ReadOnly Property cLBL_InitialTemperature() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_InitialTemperature
		Get
			Return LBL_InitialTemperature
		End Get
	End Property

	''' <summary>
	''' The interface's specs tab is answered with the notes tab page, so shared code working with
	''' cTab_Specs acts on TAB_Notes.
	''' </summary>
	Public ReadOnly Property cTab_Specs() As C1.Win.C1Command.C1DockingTabPage Implements JUNCTION.iCommonJunctionForm.cTab_Specs
		Get
			Return TAB_Notes
		End Get
	End Property

	Public ReadOnly Property cTXT_DesignFactorJct() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_DesignFactorJct
		Get
			Return TXT_DesignFactorJct
		End Get
	End Property

	Public ReadOnly Property cTXT_Elevation() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Elevation
		Get
			Return TXT_Elevation
		End Get
	End Property

	Public ReadOnly Property cTXT_ElevationOut() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_ElevationOut
		Get
			Return TXT_ElevationOut
		End Get
	End Property

	Public ReadOnly Property cTXT_InitialPressure() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialPressure
		Get
			Return TXT_InitialPressure
		End Get
	End Property

	Public ReadOnly Property cTXT_InitialTemperature() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_InitialTemperature
		Get
			Return TXT_InitialTemperature
		End Get
	End Property

	Public ReadOnly Property cTXT_Notes() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Notes
		Get
			Return TXT_Notes
		End Get
	End Property

	Public ReadOnly Property cOPT_InitialPressureHead() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressureHead
		Get
			Return OPT_InitialPressure_Head
		End Get
	End Property

	Public ReadOnly Property cOPT_InitialPressurePressure() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_InitialPressurePressure
		Get
			Return OPT_InitialPressure_Pressure
		End Get
	End Property

	''' <summary>
	''' A new, unparented RadioButton is returned on every read. Values set through it never reach
	''' the form, and a read always sees a fresh default instance. The same holds for the other
	''' properties that return New RadioButton.
	''' </summary>
	Public ReadOnly Property cOPT_ApplyTransientIgnore() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientIgnore
		Get
			Return New System.Windows.Forms.RadioButton
		End Get
	End Property

	Public ReadOnly Property cOPT_ApplyTransientNone() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientNone
		Get
			Return New System.Windows.Forms.RadioButton
		End Get
	End Property

	Public ReadOnly Property cOPT_ApplyTransientInfinitePipe() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_ApplyTransientInfinitePipe
		Get
			Return New System.Windows.Forms.RadioButton
		End Get
	End Property

	Public ReadOnly Property cOPT_SpecialCondition_None() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_None
		Get
			Return OPT_SpecialCondition_None
		End Get
	End Property

	''' <summary>
	''' The interface's first alternate special condition is mapped to the Closed option on this
	''' form.
	''' </summary>
	Public ReadOnly Property cOPT_SpecialCondition_Alt1() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt1
		Get
			Return OPT_SpecialCondition_Closed
		End Get
	End Property

	Public ReadOnly Property cOPT_SpecialCondition_Alt2() As System.Windows.Forms.RadioButton Implements JUNCTION.iCommonJunctionForm.cOPT_SpecialCondition_Alt2
		Get
			Return New System.Windows.Forms.RadioButton
		End Get
	End Property

	Public ReadOnly Property cCMB_BaseAreaType() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_BaseAreaType
		Get
			Return CMB_BaseAreaType
		End Get
	End Property

	Public ReadOnly Property cTXT_UserBaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_UserBaseArea
		Get
			Return TXT_UserBaseArea
		End Get
	End Property

	Public ReadOnly Property cCMB_UserBaseAreaUnits() As AFTComboBox Implements JUNCTION.iCommonJunctionForm.cCMB_UserBaseAreaUnits
		Get
			Return CMB_UserBaseAreaUnits
		End Get
	End Property

	Public ReadOnly Property cTXT_BaseArea() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_BaseArea
		Get
			Return TXT_BaseArea
		End Get
	End Property

	Public ReadOnly Property cLBL_ConnectedPipe_Downstream() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_ConnectedPipe_Downstream
		Get
			Return LBL_ConnectedPipe_Downstream
		End Get
	End Property

	Public ReadOnly Property cBTN_Constants() As System.Windows.Forms.Button Implements JUNCTION.iCommonJunctionForm.cBTN_Constants
		Get
			Return BTN_Constants
		End Get
	End Property

	Public ReadOnly Property cTXT_Loss() As System.Windows.Forms.TextBox Implements JUNCTION.iCommonJunctionForm.cTXT_Loss
		Get
			Return TXT_Loss
		End Get
	End Property

	Public ReadOnly Property cLBL_Loss() As System.Windows.Forms.Label Implements JUNCTION.iCommonJunctionForm.cLBL_Loss
		Get
			Return LBL_Loss
		End Get
	End Property

	Public ReadOnly Property cGRA_Curve() As C1.Win.C1Chart.C1Chart Implements JUNCTION.iSpecWinCurveData.cGRA_Curve
		Get
			Return GRA_Curve
		End Get
	End Property

	''' <summary>
	''' LoadDataFromCustomObj replaces this object when a custom junction carries raw data, so
	''' callers holding an earlier reference keep the old dataset.
	''' </summary>
	Public Property cTempRawDataObj() As CRawDataSet Implements JUNCTION.iSpecWinCurveData.cTempRawDataObj
		Get
			Return TempRawDataObj
		End Get
		Set(ByVal Value As CRawDataSet)
			TempRawDataObj = Value
		End Set
	End Property

	Public ReadOnly Property cFRM_LossModel() As System.Windows.Forms.GroupBox Implements JUNCTION.iSpecWinCurveData.cFRM_LossModel
		Get
			Return FRM_LossModel
		End Get
	End Property

	Public ReadOnly Property cIMG_Equation() As System.Windows.Forms.PictureBox Implements JUNCTION.iSpecWinCurveData.cIMG_Equation
		Get
			Return IMG_Equation
		End Get
	End Property

	Public ReadOnly Property cTXT_MaxAxisValue() As System.Windows.Forms.TextBox Implements JUNCTION.iSpecWinCurveData.cTXT_MaxAxisValue
		Get
			Return TXT_MaxAxisValue
		End Get
	End Property

	Public ReadOnly Property cBTN_UpdateGraph() As System.Windows.Forms.Button Implements JUNCTION.iSpecWinCurveData.cBTN_UpdateGraph
		Get
			Return BTN_UpdateGraph
		End Get
	End Property

	''' <summary>
	''' The object returned is the temporary junction created in SetFormObj. It is Nothing until
	''' SetFormObj has run.
	''' </summary>
	Public ReadOnly Property cFormJctObj() As CJctCommon Implements JUNCTION.iSpecWinCurveData.cFormJctObj
		Get
			Return FormJctObj
		End Get
	End Property

	Public ReadOnly Property cGRD_Constants() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinCurveData.cGRD_Constants
		Get
			Return GRD_Constants
		End Get
	End Property

	Public ReadOnly Property cGRD_LossMultiplier() As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Implements JUNCTION.iSpecWinOptimization.cGRD_LossMultiplier
		Get
			Return GRD_LossMultiplier
		End Get
	End Property

	''' <summary>
	''' The setter only rebinds the field that the form's code reads. The rest of the form keeps
	''' using whatever instance the field then holds.
	''' </summary>
	Public Property cCMB_MultiplierDiameterUnits() As AFTComboBox Implements JUNCTION.iSpecWinOptimization.cCMB_MultiplierDiameterUnits
		Get
			Return CMB_MultiplierDiameterUnits
		End Get
		Set(ByVal Value As AFTComboBox)
			CMB_MultiplierDiameterUnits = Value
		End Set
	End Property

	Public Property cLBL_OptionalColor() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_OptionalColor
		Get
			Return LBL_OptionalColor
		End Get
		Set(ByVal Value As System.Windows.Forms.Label)
			LBL_OptionalColor = Value
		End Set
	End Property

	Public Property cLBL_ConnectedPipe_Upstream() As System.Windows.Forms.Label Implements JUNCTION.iSpecWinOptimization.cLBL_ConnectedPipe_Upstream
		Get
			Return LBL_ConnectedPipe_Upstream
		End Get
		Set(ByVal Value As System.Windows.Forms.Label)
			LBL_ConnectedPipe_Upstream = Value
		End Set
	End Property
#End Region

#Region "Methods"
	''' <summary>
	''' Adapts the layout to sizing mode and complexity level. It collapses the in/out elevation
	''' pair to one box, and it hides or relabels the cost, sizing and constraint parts when
	''' automated sizing is off. At ComplexityLevel 100 or more it hides the temperature and design
	''' items and moves the icon frame up. It ends by opening the loss model tab.
	''' </summary>
	Private Sub ArrangeForm()

		' The loss multiplier grid is capped at one row.
		CommonControls.SetGridMaxRows(GRD_LossMultiplier, 1)

		' resize columns and form
		CommonControls.SetFormStyles(Me, 0)

        ' Only a single elevation is entered here, so the outlet elevation and "same" controls are
        ' hidden and the remaining box and units are moved left into the freed space.
        LBL_ElevationIn.Visible = False
        LBL_ElevationOut.Visible = False
        TXT_ElevationOut.Visible = False
        CHK_ElevationSame.Visible = False
        TXT_Elevation.Left = 18
        CMB_ElevationUnits.Left = 85
        FRM_Elevation.Height = 51
        FRM_LossModel.Text = "Subsonic Loss Model"
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False


		' get rid of cost if not using full cost
		If Not IsAutomatedSizingUsedAny() Then
			' With no automated sizing, the sizing tab survives only in full cost mode, as a plain
			' cost report. Removing the "All" option leaves two choices, and the frame shrinks by
			' 20 to close the gap. In any other cost mode the whole tab is hidden.
			If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
				TAB_Sizing.Text = "Cost"
				OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
				OPT_IncludeCost_All.Visible = False
				FRM_Sizing.Height = FRM_Sizing.Height - 20
                FRM_Sizing.Text = "Cost Report"
            Else
				TAB_Sizing.TabVisible = False
			End If
			TAB_LossMultipliers.TabVisible = False

            ' With constraint controls hidden, the cost list is stretched to 212 and the set-cost
            ' button is placed 8 below its new bottom edge.
            LST_Constraints.Visible = False
			LBL_Constraints.Visible = False
			BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False

			BTN_SelectConstraint_All.Visible = False
			BTN_SelectConstraint_None.Visible = False
			BTN_SelectConstraint_Invert.Visible = False
			LST_CostsInfo.Height = 212
			BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 8
        End If

		' Sets one tab stop at 50 in the cost list so its entries line up in columns.
		Dim LocIdx As Integer = SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})

		SetDefaultGraphStyle(GRA_Curve)

		' Hiding the temperature row leaves the pressure inputs alone in their frame. They are
		' nudged down 5, and the frame takes the display frame's height so the two sit level.
		If ComplexityLevel >= 100 Then
			TAB_DesignAlerts.TabVisible = False
			TAB_Sizing.TabVisible = False
			LBL_InitialTemperature.Visible = False
			TXT_InitialTemperature.Visible = False
			CMB_InitialTemperatureUnits.Visible = False
			TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
			CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
			FRM_InitialPressure.Height = FRM_Display.Height

			FRM_Design.Visible = False
			' The icon frame moves into the space of the hidden design frame, 7 below the pressure
			' frame.
			FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
		End If

		TAB_Specs.SelectedTab = TAB_LossModel

	End Sub

	''' <summary>
	''' The setter is the only place the status tab is hidden. Setting a different usage afterwards
	''' does not show the tab again.
	''' </summary>
	Public Property FormUsage() As specwinUsageEnum
		Get
			FormUsage = mvarFormUsage
		End Get
		Set(ByVal Value As specwinUsageEnum)
			mvarFormUsage = Value

			' no optimization when editing globally
			' don't display results when just editing, can change system
			If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
				TAB_Status.TabVisible = False
			End If

		End Set
	End Property
	''' <summary>
	''' Must run before any code that touches FormJctObj, because TransferOptimizationData,
	''' LoadDataFromCustomObj, UnloadJctData and the constraints button all dereference it. The new
	''' object is flagged temporary and set up as junction type 20.
	''' </summary>
	Private Sub SetFormObj()
		FormJctObj = Nothing
		FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(20)
    End Sub

	''' <summary>
	''' In EXE_Mode, errors are skipped and the remaining steps still run, so a failure can leave
	''' the constraints or flag partly transferred.
	''' </summary>
	Private Sub TransferOptimizationData()
        If EXE_Mode Then On Error Resume Next
		Dim GenCompObj As CJctGenComp
		GenCompObj = FormJctObj.JGenComp
		Dim Item As AFTListItem

		' Constraints are replaced only when automated sizing is in use; otherwise the object's
		' existing constraints stay as they are. Only checked list items are added.
		If IsAutomatedSizingUsedAny() Then
			' clear existing constraints and load from form
			With GenCompObj
				.ClearConstraints()
                For Each Item In LST_Constraints.CheckedItems
                    .AddConstraint(Item.Name)
                Next
            End With
		End If

		' transfer optimization options
		Select Case CommonControls.GetOption(FRM_Sizing, -1)
            ' The selected option index is not stored directly. Index 0 gives flag 0, index 1
            ' gives flag 2 and index 2 gives flag 3. Any other result leaves OptimizeFlag
            ' unchanged. For example, choosing the second option stores 2.
            Case 0 : GenCompObj.OptimizeFlag = 0
            Case 1 : GenCompObj.OptimizeFlag = 2
            Case 2 : GenCompObj.OptimizeFlag = 3
        End Select

		GenCompObj = Nothing
	End Sub

	''' <summary>
	''' Puts the dialog in view-only mode. OK disappears, Cancel becomes Close, navigation and
	''' same-as/custom-list choices are disabled, and the read-only label takes OK's position.
	''' </summary>
	Private Sub SetupReadOnly()
		BTN_OK.Visible = False
		'Close button now says Close not Cancel
		BTN_Cancel.Text = "Close"
		BTN_Jump.Enabled = False
		CMB_SameAs.Enabled = False
		LBL_SameAs.Enabled = False

		CMB_CustomList.Enabled = False
		LBL_CustomList.Enabled = False

		With LBL_ReadOnly
			.Left = BTN_OK.Left
			.Top = BTN_OK.Top
			.Visible = True
		End With

	End Sub

	''' <summary>
	''' Loads a custom junction's data into the temporary object and then refreshes the controls.
	''' LoadFlag is True for the whole load and is cleared only after Load_GenCompData. In EXE_Mode
	''' an error skips that step and continues, so the flag is still reset.
	''' </summary>
	Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)
        If EXE_Mode Then On Error Resume Next

        LoadFlag = True
		Dim TempIdx As Integer
		Dim TempData As String

		With CustomJctObj(CustomIndex)
			' The custom entry's data is set up before copying and released again by
			' UnloadCustomData below, whether or not raw data was found.
			.SetUpCustomData(0, "")
            FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
            FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName

            ' Runs after the custom copy, so the form's current constraint and sizing selections
            ' overwrite the optimization settings just taken from the custom junction.
            TransferOptimizationData()

            ' Raw dataset 1 is serialised to text and parsed into a new CRawDataSet. This gives
            ' the form its own copy, separate from the custom junction's data that is unloaded
            ' below. The copy is given the file name and key "None", with parsing starting at
            ' position 1.
            If .IsThereRawData(1) Then
                'load up dataset
                TempRawDataObj = Nothing
                TempRawDataObj = New CRawDataSet
				FormJctObj.RawDataFileName = "None"
                TempData = CustomJctObj(CustomIndex).RawDataSet(1).BuildDataSetData(True)
                TempIdx = 1
                TempRawDataObj.ParseDataSetData(TempData, TempIdx, True)
                TempRawDataObj.RefKey = "None"
            End If
            'whether or not raw data - unload it
            CustomJctObj(CustomIndex).UnloadCustomData()
		End With

        Load_GenCompData()
		LoadFlag = False
        ' Toggling highlighting twice leaves it on while redrawing it for the newly loaded data.
        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If
    End Sub

	''' <summary>
	''' Returns False and changes nothing if the data check fails or, in normal usage, the user
	''' cancels. Otherwise it writes the form data back into the real junction, updates references
	''' and returns True.
	''' </summary>
	Private Function UnloadJctData() As Boolean
        If EXE_Mode Then On Error Resume Next

        Const JctChangeAll As Short = 1
		Const NewRawData As Short = 1
		Const SelChangeAfterOK As Short = 2

		Dim CurrScenario As CScenario
		Dim CheckAll As Boolean
		Dim OldRawDataFileName As String
		' Sized from 0 to NumParentJcts, one slot more than the parent count, and handed to
		' UpdateScenarioJct.
		Dim OKFlag(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean

		If DataOnCloseOK() = False Then
			UnloadJctData = False
			Exit Function
		End If

		If FormUsage = specwinUsageEnum.specwinUsageNormal Then
			CheckAll = False
			If UserCancelCheck(CheckAll) Then
				UnloadJctData = False
				Exit Function
			End If
		End If

		Transfer_GenComp_Data()

		' Compared before CopyMeFrom, since after the copy the sizes would always match. A redraw
		' is flagged only for a selected junction.
		If FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected Then
			GraphicsChange = True
		End If

		With JctObj(CurrentJctIndex)
            ' Captured before the copy overwrites it. The later reference updates need both the
            ' old and new file names.
            OldRawDataFileName = .RawDataFileName

            ' For example, an old name "A" replaced by form name "B" removes A's reference for
            ' this junction number in the current scenario. An empty old name means there is
            ' nothing to remove.
            If (.RawDataFileName <> FormJctObj.RawDataFileName) And Not (EmptyString(.RawDataFileName)) Then

				Call RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)

			End If

			Call .CopyMeFrom(FormJctObj, 2)

		End With

		' The final spec transfer is skipped for global edits and other non-normal usages.
		If FormUsage = specwinUsageEnum.specwinUsageNormal Then
			Call DoFinalJctSpecXfer(CurrentJctIndex)
		End If

		With JctObj(CurrentJctIndex)
			' Remembers this elevation for reuse only when ElevationSpecified equals 2.
			If ParameterData.ElevationSpecified = SelChangeAfterOK Then
				ParameterData.LastElevation = .Elevation
				ParameterData.LastElevationUnits = .ElevationUnits
			End If
		End With
		' Clearing a previously set raw data file forces the overwrite code to 4. This makes the
		' scenario and reference update below run for the removal too. For example, old "A" and
		' new empty gives 4.
		If EmptyString((JctObj(CurrentJctIndex).RawDataFileName)) And Not EmptyString(OldRawDataFileName) Then
			TempRawDataOverwrite = 4
		End If
		' Runs when TempRawDataOverwrite is 1 or 4. The scenario copy is updated first, then
		' raw-data references are moved from the old file name to the new one for all uses of this
		' junction (JctChangeAll).
		If TempRawDataOverwrite = NewRawData Or TempRawDataOverwrite = 4 Then

			With ScenarioMgr
				CurrScenario = .Scenario(.CurrentNumber)
				Call CurrScenario.UpdateScenarioJct(CurrentJctIndex, OKFlag, False)
			End With

			With JctObj(CurrentJctIndex)
				Call RawDataManager.ChangeRawDataRefsOnDataSetChange(.Number, JctChangeAll, OldRawDataFileName, .RawDataFileName)
			End With


		End If
		UnloadJctData = True

	End Function

	''' <summary>
	''' After the optimization dialog closes, the constraint list is rebuilt for this junction type.
	''' The checked names are snapshotted first so they can be re-checked afterwards.
	''' </summary>
	Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
        If EXE_Mode Then On Error Resume Next

        Dim ConstraintCount As Integer
		Dim i As Integer

        ' The array is used from index 1, growing by one per checked item, so index 0 stays
        ' unused.
        Dim ConstraintList(1) As String
        Dim OptForm As GeneralJunctionOptimizationForm

        OptForm = New GeneralJunctionOptimizationForm
        OptForm.ShowDialog(Me)

        ConstraintCount = 0
        With LST_Constraints
            For i = 0 To LST_Constraints.AFTList.Count - 1
                If .GetItemChecked(i) Then
                    ConstraintCount = ConstraintCount + 1
                    ReDim Preserve ConstraintList(ConstraintCount)
                    ConstraintList(ConstraintCount) = LST_Constraints.AFTList(i).Name
                End If
            Next
        End With

        JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)

        ' The select all/none/invert buttons are enabled only when the rebuilt list has entries.
        If LST_Constraints.AFTList.Count > 0 Then
            BTN_SelectConstraint_All.Enabled = True
            BTN_SelectConstraint_None.Enabled = True
            BTN_SelectConstraint_Invert.Enabled = True
        Else
            BTN_SelectConstraint_All.Enabled = False
            BTN_SelectConstraint_None.Enabled = False
            BTN_SelectConstraint_Invert.Enabled = False
        End If

        'select old constraints that are still good
        If ConstraintCount > 0 Then
            ' Only names still present after the rebuild are re-checked. For example, if A and B
            ' were checked and the new list holds only A, just A ends up checked.
            For i = 1 To ConstraintCount
                If ItemIsInList(LST_Constraints, ConstraintList(i)) Then
                    CommonControls.SelectItemInList(LST_Constraints, ConstraintList(i), 0, True)
                End If
            Next
        End If
    End Sub

	''' <summary>
	''' Shown modally for viewing only. Nothing from the summary is read back into this form.
	''' </summary>
	Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
        Dim OptForm As OptSummaryForm
        OptForm = New OptSummaryForm
        OptForm.ShowDialog(Me)
    End Sub

    Private Sub BTN_EditLossGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click
        'Gives the ability to Paste, Clear and do other ops on the grid GRD_LossMultiplier.
        mAddTime.Visible = False
        ' The edit menu opens directly below the button, at its height offset. The add-time entry
        ' is hidden because the menu is used here only for grid editing.
        mEditGrid.Show(CType(Sender, System.Windows.Forms.Control), 0, CType(Sender, System.Windows.Forms.Button).Height)
    End Sub

#End Region
End Class
