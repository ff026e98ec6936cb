' Prepares the relief valve junction form, copies one junction's stored relief valve data into its
' controls, and handles form-level keys and a flashing button. SetupFormBeforeLoad fills the
' profile list, tab icons and grid sizes, and resets the cancel and jump state.
' Load_ReliefValveData then reads FormJctObj.JReliefValve and writes each stored number into a
' text box only after its units combo accepts the stored units or the value passes a range check.
' The F2 handler recolours input boxes from the same option groups and check boxes that the load
' sets, so its result depends on what has been loaded or chosen. F5 and F1 reuse the Jump and Help
' button handlers, and the timer tick counts flashes against a general preference.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Friend Class ReliefValveForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm
	Implements iSpecWinCurveData
	Implements iSpecWinOptimization
	
    ''' <summary>
    ''' F2 recolours the input controls, F5 jumps to another junction and F1 opens help; Ctrl+K
    ''' returns at once, and any other key does nothing here.
    ''' </summary>
    Private Sub ReliefValveForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Modifier flags sit in the high word of KeyData, so dividing by &H10000 leaves 1 for
        ' Shift, 2 for Control and 4 for Alt; for example Ctrl+F2 gives &H20071 \ &H10000 = 2.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim DefaultColor As System.Drawing.Color
        Dim InputColor As System.Drawing.Color
        ' Errors are suppressed only when EXE_Mode is set; otherwise they propagate to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        If KeyCode = System.Windows.Forms.Keys.F2 Then

            ' F2 flips the form's highlight state, and the menu routine is called only when the
            ' new state differs from the stored parameter setting.
            HighlightOn = Not HighlightOn
            If HighlightOn <> COMPDATA.ParameterData.Highlight Then
                FORMMDI.MNU_OptionsHighlight(True)
            End If
            ' With highlight on, DefaultColor is also set to the highlight colour, so the controls
            ' given DefaultColor further down, including the upstream pipe label, are highlighted
            ' too.
            If HighlightOn = True Then
                InputColor = GetHighlightColor()
                DefaultColor = InputColor
                ' The selected option in this group decides which of the downstream pipe label and
                ' back pressure box are marked: option 1 leaves back pressure in the control
                ' colour, option 2 leaves the downstream label plain, and option 3 marks both.
                Select Case GetOption(_FRM_TabFolder_0, -1)
                    Case 1
                        LBL_ConnectedPipe_Downstream.BackColor = InputColor
                        TXT_Pressure.BackColor = InputColor
                        TXT_BackPressure.BackColor = System.Drawing.SystemColors.Control
                    Case 2
                        LBL_ConnectedPipe_Downstream.BackColor = System.Drawing.SystemColors.Control
                        TXT_Pressure.BackColor = InputColor
                        TXT_BackPressure.BackColor = InputColor
                    Case 3
                        LBL_ConnectedPipe_Downstream.BackColor = InputColor
                        TXT_Pressure.BackColor = InputColor
                        TXT_BackPressure.BackColor = InputColor
                End Select
                ' Overpressure is marked when option 2 is selected in either the opening-type or
                ' the closing-type group, which matches the Pressure options that
                ' Load_ReliefValveData sets for a stored value of 2.
                Select Case GetOption(FRM_OpeningType, -1)
                    Case 2
                        TXT_Overpressure.BackColor = InputColor
                End Select
                Select Case GetOption(FRM_ClosingType, -1)
                    Case 2
                        TXT_Overpressure.BackColor = InputColor
                End Select
                ' This runs after the tab-folder cases, so a disabled pressure box ends up in the
                ' control colour whatever was set above.
                With TXT_Pressure
                    If .Enabled Then
                        .BackColor = InputColor
                    Else
                        .BackColor = System.Drawing.SystemColors.Control
                    End If
                End With
                With TXT_BlowdownPressure
                    If .Enabled Then
                        .BackColor = InputColor
                    Else
                        .BackColor = System.Drawing.SystemColors.Control
                    End If
                End With
                ' TXT_Loss is marked only for loss models 0, 1 and 7, the three options whose user
                ' loss value Load_ReliefValveData writes into TXT_Loss.
                Select Case GetOption(FRM_LossModel, -1)
                    Case 0, 1, 7
                        TXT_Loss.BackColor = InputColor
                End Select

                ' The full-open loss box is marked only for linear variable data (option 0) and
                ' only while enabled; in every other case its colour is left as it was.
                Select Case GetOption(FRM_VariableLossData, -1)
                    Case 0
                        With TXT_FullOpenLoss
                            If .Enabled Then .BackColor = InputColor
                        End With
                End Select

                ' TXT_xt is marked for loss models 0, 5, 7 and 8, the same set for which the load
                ' puts the restricted area, FD, FL and ID into their boxes.
                Select Case GetOption(FRM_LossModel, -1)
                    Case 0, 5, 7, 8
                        TXT_xt.BackColor = InputColor
                End Select

                ' Base area types 2 and 3 take a user value, which matches the load filling
                ' TXT_UserBaseArea only for types of 2 or more.
                Select Case CMB_BaseAreaType.AFTListSelectedValue
                    Case 2, 3
                        TXT_UserBaseArea.BackColor = InputColor
                End Select
                ' Each remote setpoint box is marked only when its feature box is checked and the
                ' text box is enabled: the high setpoint follows remote sensing and the low
                ' setpoint follows surge anticipation.
                With TXT_RemoteSetpoint_High
                    If CHK_RemoteSensing.Checked = True Then
                        If .Enabled Then
                            .BackColor = InputColor
                        Else
                            .BackColor = System.Drawing.SystemColors.Control
                        End If
                    Else
                        .BackColor = System.Drawing.SystemColors.Control
                    End If
                End With
                With TXT_RemoteSetpoint_Low
                    If CHK_SurgeAnticipation.Checked = True Then
                        If .Enabled Then
                            .BackColor = InputColor
                        Else
                            .BackColor = System.Drawing.SystemColors.Control
                        End If
                    Else
                        .BackColor = System.Drawing.SystemColors.Control
                    End If
                End With
            Else
                ' With highlight off, input boxes return to the window colour, while labels and
                ' unused boxes return to the control colour.
                InputColor = System.Drawing.SystemColors.Window
                DefaultColor = System.Drawing.SystemColors.Control
                LBL_ConnectedPipe_Downstream.BackColor = DefaultColor
                TXT_Pressure.BackColor = InputColor
                TXT_Overpressure.BackColor = InputColor

                Select Case GetOption(FRM_ClosingType, -1)
                    Case 3
                        TXT_Overpressure.BackColor = InputColor
                End Select


                Select Case GetOption(FRM_LossModel, -1)
                    Case 0, 5, 7, 8
                        TXT_xt.BackColor = InputColor
                End Select

                With TXT_BlowdownPressure
                    If .Enabled Then
                        .BackColor = InputColor
                    Else
                        .BackColor = System.Drawing.SystemColors.Control
                    End If
                End With
                ' Back pressure keeps the control colour for tab-folder option 1 and gets the
                ' window colour for options 2 and 3, mirroring the highlighted branch.
                Select Case GetOption(_FRM_TabFolder_0, -1)
                    Case 1
                        TXT_BackPressure.BackColor = DefaultColor
                    Case 2, 3
                        TXT_BackPressure.BackColor = InputColor
                End Select

                TXT_Loss.BackColor = InputColor

                ' The user base area and full-open loss boxes get the window colour only while
                ' enabled; with nonlinear data (option 1) the full-open loss box always gets the
                ' control colour.
                With TXT_UserBaseArea
                    If .Enabled = True Then
                        .BackColor = InputColor
                    Else
                        .BackColor = DefaultColor
                    End If
                End With

                With TXT_FullOpenLoss
                    Select Case GetOption(FRM_VariableLossData, -1)
                        Case 0
                            If .Enabled = True Then
                                .BackColor = InputColor
                            Else
                                .BackColor = DefaultColor
                            End If

                        Case 1
                            .BackColor = DefaultColor
                    End Select
                End With
                With TXT_RemoteSetpoint_High
                    If CHK_RemoteSensing.Checked = True Then
                        If .Enabled Then
                            .BackColor = InputColor
                        Else
                            .BackColor = System.Drawing.SystemColors.Control
                        End If
                    Else
                        .BackColor = System.Drawing.SystemColors.Control
                    End If
                End With
                With TXT_RemoteSetpoint_Low
                    If CHK_SurgeAnticipation.Checked = True Then
                        If .Enabled Then
                            .BackColor = InputColor
                        Else
                            .BackColor = System.Drawing.SystemColors.Control
                        End If
                    Else
                        .BackColor = System.Drawing.SystemColors.Control
                    End If
                End With
            End If
            ' Both branches end here, so the upstream label and the elevation box are recoloured
            ' on every F2 press.
            LBL_ConnectedPipe_Upstream.BackColor = DefaultColor
            TXT_Elevation.BackColor = InputColor
        Else

            ' Ctrl+K leaves the handler before any other key check is made.
            If (eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K) Then
                Exit Sub
            ElseIf (KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump) Then
                Select Case eventArgs.Modifiers
                    Case Keys.Control
                        JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                    Case Keys.Shift
                        JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                    Case Keys.Shift + Keys.Control
                        JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                    Case Else
                        JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
                End Select
                ' The Jump button handler is called directly, so the keyboard path runs the same
                ' steps as a click, using the JumpToJctIndex just set.
                BTN_Jump_Click(BTN_Jump, New System.EventArgs())
                KeyCode = 0
            ElseIf (KeyCode = System.Windows.Forms.Keys.F1) Then
                BTN_Help_Click(BTN_Help, New System.EventArgs())
                KeyCode = 0
            End If
        End If

    End Sub
	
	''' <summary>
	''' Prepares the form before a junction is loaded: it resets the cancel flag and both jump
	''' targets so no earlier request carries over, fills the profile list with five entries valued
	''' 0 to 4 and selects General, attaches the tab icons, arranges the form and sizes the three
	''' grids. Load_ReliefValveData later replaces the profile selection and the "None" raw data
	''' file name with the junction's own values.
	''' </summary>
	Public Sub SetupFormBeforeLoad()
		LoadImages()
		Cancelled = False
		JumpToJctIndex = 0
		JumpToPipeIndex = 0
		
		' The text colour is set only while the list boxes have not yet been initialized.
		If Not RENVEVIAListBoxesInitialized Then
			ForeColor = System.Drawing.SystemColors.WindowText
		End If
		
		SetFormObj()
		
		RawDataFileName = "None"
		With LST_Profiles
			' BindStart and BindEnd bracket the additions, so the list is bound once with all five
			' items.
			.BindStart()
			.AFTListAdd("General", 0)
			.AFTListAdd("Passive", 1)
			.AFTListAdd("Pilot Operated", 2)
            .AFTListAdd("Rupture Disk", 3)
            .AFTListAdd("Surge Anticipator", 4)
            .BindEnd()
			.AFTListSetSelectedItem("General", True)
		End With
		
		SetTabIconImages()
		TAB_Specs.ImageList = TabIcons
		
		ArrangeForm()
		New_JctLoad()
		
		SizeGridGeneric(GRD_Constants, 10, 0, False, False)
		SizeGridGenericTopBottomRowsOnly(GRD_LossMultiplier, 10, 0)
		SizeGridGeneric(GRD_RateLimits, 10, 0, False, False)
		
	End Sub
	
	''' <summary>
	''' Copies the relief valve data of FormJctObj into the form's controls, tab by tab. The order
	''' is valve type, opening and closing behaviour, pressures, remote control, loss model and
	''' data, loss multipliers, base area, sizing constraints, cost option and design alerts. It
	''' finishes with the common junction fields and the raw data file name. A stored number is
	''' written only when its units are present and the units combo accepts them, or when it passes
	''' a range check.
	''' </summary>
	Private Sub Load_ReliefValveData()
		Dim i As Integer
		Dim SelIndex As Integer
		Dim bSuccess As Boolean
		Dim strPressureUnits As String
		If EXE_Mode Then On Error Resume Next

		SetupJctName(Me)
		OriginalCustomData = ""
		' Custom data is captured only for junctions with a custom name; otherwise
		' OriginalCustomData stays empty.
		If Not EmptyString(FormJctObj.CustomName) Then
			SetCustomCombo(Me)
			OriginalCustomData = FormJctObj.JReliefValve.BuildJctTypeData(True)
		End If
		
		With FormJctObj.JReliefValve
			
			Select Case .ValveType
				Case 1
					OPT_ValveType_Internal.Checked = True
				Case 2
					OPT_ValveType_Exit.Checked = True
				Case 3
					OPT_ValveType_InlineExit.Checked = True
			End Select
			
			' Connected pipe labels are set only for a positive junction index.
			If CurrentJctIndex > 0 Then
				SetConnectedPipeLabels()
			End If
			
			' Every value box is blanked first, because the loads below skip a box whose units are
			' missing or whose value fails its check, so a skipped box shows nothing rather than
			' an earlier value.
			TXT_Loss.Text = ""
			TXT_Pressure.Text = ""
			TXT_BackPressure.Text = ""
			TXT_BlowdownPressure.Text = ""
			TXT_Overpressure.Text = ""
			TXT_RestrictedArea.Text = ""
			TXT_xt.Text = ""
			TXT_FD.Text = ""
			TXT_FL.Text = ""
			TXT_ID.Text = ""
			
			' Because both option groups are cleared, a stored type outside the listed cases
			' leaves no option selected.
			ClearOptions(FRM_OpeningType)
			ClearOptions(FRM_ClosingType)
			
			Select Case .OpeningType
				Case 0
					OPT_OpenType_Snap.Checked = True
				Case 1
					OPT_OpenType_Time.Checked = True
				Case 2
					OPT_OpenType_Pressure.Checked = True
			End Select

			Select Case .ClosingType
				Case 0
					OPT_CloseType_Snap.Checked = True
				Case 1
					OPT_CloseType_Time.Checked = True
				Case 2
					OPT_CloseType_Pressure.Checked = True
				Case 3
					OPT_CloseType_Never.Checked = True
			End Select

			LST_Profiles.AFTListSetSelectedItem(.PresetProfileType, True)

			'Specify Pressure Tab
			If (.ValveType = 2 Or .ValveType = 3) And UnitsExist(.BackPressureUnits) Then
				' Back pressure is loaded only for valve types 2 and 3, the exit and inline exit
				' options. The preferred pressure units are selected before the stored units, and
				' the value is written only if the second call, for the stored units, returns
				' True.
				strPressureUnits = GetPreferredPressureUnits(COMPDATA.ParameterData.PressureType, False)
				bSuccess = Change_ComboBox_ListIndex(CMB_BackPressureUnits, strPressureUnits, False, False, False)
				bSuccess = Change_ComboBox_ListIndex(CMB_BackPressureUnits, .BackPressureUnits, False, False, False)
				If bSuccess Then
					TXT_BackPressure.Text = ToSTR(.BackPressure)
				End If
			End If
			
			CHK_ConstantBackpressure.Checked = .Balanced
			
			If UnitsExist(.CrackPressureUnits) Then
				If Change_ComboBox_ListIndex(CMB_PressureUnits, .CrackPressureUnits, False, False, False) Then
					TXT_Pressure.Text = ToSTR(.CrackPressure)
				End If
			End If
			' When no overpressure units are stored, the overpressure combo falls back to the
			' crack pressure units and its box stays blank.
			If UnitsExist(.OverPressureUnits) Then
				If Change_ComboBox_ListIndex(CMB_OverpressureUnits, .OverPressureUnits, False, False, False) Then
					TXT_Overpressure.Text = ToSTR(.OverPressure)
				End If
			ElseIf UnitsExist(.CrackPressureUnits) Then
				Change_ComboBox_ListIndex(CMB_OverpressureUnits, .CrackPressureUnits, False, False, False)
			End If
			
			If UnitsExist(.BlowdownPressureUnits) Then
				' Blowdown pressure is not loaded when the closing type is 3, the Never option.
				If Not (.ClosingType = 3) Then
					If Change_ComboBox_ListIndex(CMB_BlowdownPressureUnits, .BlowdownPressureUnits, False, False, False) Then
						TXT_BlowdownPressure.Text = ToSTR(.BlowdownPressure)
					End If
				End If
			End If
			
			'Specify Control Tab
            CHK_RemoteSensing.Checked = .UseRemoteSensing
            ' A remote pipe tag that resolves to index 0 clears remote sensing even if
            ' UseRemoteSensing is True, and no pipe is selected.
            If PipeIndexFromTag(.RemotePipeNumber) = 0 Then
                CHK_RemoteSensing.Checked = False
            Else
                'Just load the specified pipe label into the combo box
                CMB_RemotePipe.AFTListSetSelectedItem(PipeIndexFromTag(.RemotePipeNumber), True)
            End If

			Select Case .RemoteLocationType
				Case 1
					OPT_RemoteInlet.Checked = True
				Case 2
					OPT_RemoteOutlet.Checked = True
			End Select

            CHK_SurgeAnticipation.Checked = .UseSurgeAnticipation

            'Setpoint
            If UnitsExist(.RemoteSetpointHighUnits) Then
                If Change_ComboBox_ListIndex(CMB_RemoteSetpointUnits_High, .RemoteSetpointHighUnits, False, False, False) Then
                    TXT_RemoteSetpoint_High.Text = ToSTR(.RemoteSetpointHigh)
                End If
            End If

            If UnitsExist(.RemoteSetpointLowUnits) Then
                If Change_ComboBox_ListIndex(CMB_RemoteSetpointUnits_Low, .RemoteSetpointLowUnits, False, False, False) Then
                    TXT_RemoteSetpoint_Low.Text = ToSTR(.RemoteSetpointLow)
                End If
            End If

            'Specify Loss Data Tab
            ClearOptions(FRM_LossModel)
            
            ' Cv and Kv constants are shown only when greater than zero, while a K constant of
            ' zero is still shown. Loss type 2 selects the Cv constant option without loading a
            ' value, and any other unlisted type selects nothing after the clear above.
            Select Case .LossType
                Case 0
                    OPT_Loss_CvConstant.Checked = True
                    If .LossValueUser > 0 Then
                        TXT_Loss.Text = ToSTR(.LossValueUser)
                    End If
                Case 7
                    OPT_Loss_KvConstant.Checked = True
                    If .LossValueUser > 0 Then
                        TXT_Loss.Text = ToSTR(.LossValueUser)
                    End If
                Case 1
                    OPT_Loss_KConstant.Checked = True
                    If .LossValueUser >= 0 Then
                        TXT_Loss.Text = ToSTR(.LossValueUser)
                    End If
                Case 2
                    OPT_Loss_CvConstant.Checked = True
                Case 3
                    OPT_Loss_ResistanceCurve.Checked = True
                    ' The handler is also called directly because setting Checked raises
                    ' CheckedChanged only when the value changes, so the curve option's setup runs
                    ' either way.
                    OPT_Loss_ResistanceCurve_CheckedChanged(OPT_Loss_ResistanceCurve, New System.EventArgs())
                Case 5
                    OPT_Loss_CvVariable.Checked = True
                Case 8
                    OPT_Loss_KvVariable.Checked = True
            End Select
            
            ' Linear variable data fills the full-open loss box from the same LossValueUser that
            ' the constant loss types use, and shows it when it is zero or more.
            Select Case .VariableDataType
                Case 0
                    OPT_LinearLoss.Checked = True
                    If .LossValueUser >= 0 Then
                        TXT_FullOpenLoss.Text = ToSTR(.LossValueUser)
                    End If
                Case 1
                    OPT_NonlinearLoss.Checked = True
            End Select
            
            '--- Restricted Area, FD, FL, ID(from a different units list)
            If .LossType = 0 Or .LossType = 7 Or .LossType = 5 Or .LossType = 8 Then
                
                ' For loss types 0, 5, 7 and 8, the restricted area goes into TXT_xt, and FD, FL
                ' and ID are loaded, each only when positive or when the ID units resolve. For any
                ' other type, the same RestrictedArea value goes into TXT_RestrictedArea with its
                ' own units.
                If .RestrictedArea > 0 Then
                    TXT_xt.Text = ToSTR(.RestrictedArea)
                End If
                If .FD > 0 Then
                    TXT_FD.Text = ToSTR(.FD)
                End If
                If .FL > 0 Then
                    TXT_FL.Text = ToSTR(.FL)
                End If
                
                If UnitsExist(.IDUnits) Then
                    If Change_ComboBox_ListIndex(CMB_IDUnits, .IDUnits, False, False, False) Then
                        TXT_ID.Text = ToSTR(.ID)
                    End If
                End If

            ElseIf UnitsExist(.RestrictedAreaUnits) Then
                If Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits, False, False, False) Then
                    TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
                End If
            End If
            
            'Specify Multipliers
            With .LossMultipliers
                ' Row i holds data point i: column 1 takes the X value, and columns 2 to 9 take Y
                ' groups 1 to 8. Columns 3, 5, 7 and 9 are written only with more than one Y group
                ' and enough grid columns, so with one group and nine columns a row fills columns
                ' 1, 2, 4, 6 and 8. A Y value at or below the special output flag threshold shows
                ' as an empty cell.
                For i = 1 To .NumDataPoints
                    GRD_LossMultiplier.TextMatrix(i, 1) = ToSTR(.XValue(i))
                    
                    'The curve may contain special output flags, so trap for them
                    If .YValue(i, 1) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.TextMatrix(i, 2) = ToSTR(.YValue(i, 1))
                    Else
                        GRD_LossMultiplier.TextMatrix(i, 2) = ""
                    End If
                    
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 3 Then
                        If .YValue(i, 2) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.TextMatrix(i, 3) = ToSTR(.YValue(i, 2))
                        Else
                            GRD_LossMultiplier.TextMatrix(i, 3) = ""
                        End If
                    End If
                    
                    If .YValue(i, 3) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.TextMatrix(i, 4) = ToSTR(.YValue(i, 3))
                    Else
                        GRD_LossMultiplier.TextMatrix(i, 4) = ""
                    End If
                    
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 5 Then
                        If .YValue(i, 4) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.TextMatrix(i, 5) = ToSTR(.YValue(i, 4))
                        Else
                            GRD_LossMultiplier.TextMatrix(i, 5) = ""
                        End If
                    End If

                    If .YValue(i, 5) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.TextMatrix(i, 6) = ToSTR(.YValue(i, 5))
                    Else
                        GRD_LossMultiplier.TextMatrix(i, 6) = ""
                    End If
                    
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 7 Then
                        If .YValue(i, 6) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.TextMatrix(i, 7) = ToSTR(.YValue(i, 6))
                        Else
                            GRD_LossMultiplier.TextMatrix(i, 7) = ""
                        End If
                    End If

                    If .YValue(i, 7) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.TextMatrix(i, 8) = ToSTR(.YValue(i, 7))
                    Else
                        GRD_LossMultiplier.TextMatrix(i, 8) = ""
                    End If

                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 9 Then
                        If .YValue(i, 8) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.TextMatrix(i, 9) = ToSTR(.YValue(i, 8))
                        Else
                            GRD_LossMultiplier.TextMatrix(i, 9) = ""
                        End If
                    End If
                Next i
                ' The diameter units combo is set once after all rows are filled, from the curve's
                ' X units.
                Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, .XUnits, False, False, False)
            End With
            
            'BaseArea
            CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)
            
            ' The user base area is loaded only for base area types 2 and above, and only when
            ' Find_ComboBox_ListIndex finds the stored units and leaves SelectedIndex at 0 or
            ' more.
            If .BaseAreaType >= 2 Then
                If UnitsExist(.BaseAreaUnits) Then
                    CMB_UserBaseAreaUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits, False, False)
                    If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then
                        TXT_UserBaseArea.Text = ToSTR(.BaseAreaValue)
                    End If
                End If
            End If
           'For automated sizing
            If IsAutomatedSizingUsedAny() Then
                'Sizing Constraints

                Optimization.JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)

                
                ' The constraint list is filled for this junction type first. Each stored
                ' constraint from 1 to NumConstraints is then checked where it appears in that
                ' list, and one that is not in the list is skipped.
                With FormJctObj.JReliefValve
                    For i = 1 To .NumConstraints
                        SelIndex = Find_ListBox_ListIndex(LST_Constraints, .ConstraintArray(i), False, False)
                        If SelIndex >= 0 Then
                            LST_Constraints.SetItemChecked(SelIndex, True)
                        End If
                    Next i
                End With
                
                ' The select all, none and invert buttons are enabled only when the list has at
                ' least one entry.
                BTN_SelectConstraint_All.Enabled = (LST_Constraints.AFTList.Count > 0)
                BTN_SelectConstraint_None.Enabled = (LST_Constraints.AFTList.Count > 0)
                BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.AFTList.Count > 0)
                
                
            End If
            
            'Specify Cost Data
            ClearOptions(FRM_Sizing)
            
            ' Option 3 falls back to the cost-report-only option when automated sizing is not in
            ' use; OptimizeFlag 1 or any unlisted value leaves the cleared group with nothing
            ' selected.
            Select Case .OptimizeFlag
                Case 0
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3
                    If IsAutomatedSizingUsedAny() Then
                        OPT_IncludeCost_All.Checked = True
                    Else
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    End If
            End Select
            
            FillJctCostInfo(LST_CostsInfo, FormJctObj)
            
            ' The design alert IDs are copied before the list is filled. ReDim gives indexes 0 to
            ' NumSaveDAIDs and only 1 onward are used, so with zero alerts the array has one
            ' element and the loop does nothing.
            NumSaveDAIDs = FormJctObj.NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For i = 1 To NumSaveDAIDs
                SaveDAIDs(i) = FormJctObj.DesignAlertSetID(i)
            Next i
            With COMPDATA.DesignAlertMgr
                .FillDesignAlertCheckedList(LST_DesignAlerts, 23, True)
            End With
            With FormJctObj
                ' Alerts are matched by set ID against the list's item data, and an ID that is not
                ' found in the list is skipped.
                For i = 1 To .NumDesignAlerts
                    If .DesignAlertVersion(i) >= 2 Then
                        'Only version 2 and later conditions are checked
                        SelIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(i))
                        If SelIndex >= 0 Then LST_DesignAlerts.SetItemChecked(SelIndex, True)
                    End If
                Next
            End With
        End With
        
		' Load Common (Folder 1) Controls
        LoadCommonJctData(Me)
        
		' This replaces the "None" default set in SetupFormBeforeLoad with the junction's file
		' name.
		RawDataFileName = FormJctObj.RawDataFileName
		
        ' These checks run last so they see every control filled above and by LoadCommonJctData.
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()

	End Sub
	
	''' <summary>
	''' Flashes the constants arrow button between FlashColor and the control colour, one half-cycle
	''' per tick, and stops the timer after the number of flashes set in the general preferences. A
	''' tick does nothing while the button is hidden or disabled or LoadFlag is True, and the timer
	''' keeps running in that case.
	''' </summary>
	Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
		
		With BTN_ConstantsArrow
			If .Visible And .Enabled And LoadFlag = False Then
				If ButtonFlashCount < COMPDATA.GeneralPref.NumFlashes Then
					If .BackColor = System.Drawing.SystemColors.Control Then
						' The count rises only when the flash colour is applied, so one flash
						' spans two ticks. With NumFlashes = 3, ticks 1, 3 and 5 show the flash
						' and ticks 2 and 4 restore the colour. Tick 6 finds the count at 3,
						' resets it, stops the timer and restores the control colour.
						ButtonFlashCount = ButtonFlashCount + 1
						.BackColor = FlashColor
					Else
						.BackColor = System.Drawing.SystemColors.Control
					End If
				Else
					' The count is reset so that the next time the timer is enabled it starts a
					' full run.
					ButtonFlashCount = 0
					TIM_ButtonFlash.Enabled = False
					.BackColor = System.Drawing.SystemColors.Control
				End If
			End If
		End With
		
		
	End Sub
End Class
