' Loads one general-component junction into this spec window and handles its keyboard shortcuts
' and curve-grid edits. SetupFormBeforeLoad prepares icons, flags and layout, then calls
' New_JctLoad. New_JctLoad fills FormJctObj from JctObj(CurrentJctIndex), or from the template
' JctObj(0), loads the combos, and calls Load_GenCompData to push the JGenComp fields into the
' controls. It then sends a synthetic F2 through the KeyDown handler to paint highlight colors.
' LoadFlag stays True for the whole load. The grid AfterEdit handler writes edited curve settings
' back into FormJctObj.SpecificJunctionType and redraws the curve.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class GeneralComponentForm
	Inherits System.Windows.Forms.Form
	
	
	Private Sub GeneralComponentForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' KeyData carries modifier bits above the low word, so integer division by &H10000
		' isolates them: Keys.Shift (&H10000) gives 1, Keys.Control (&H20000) gives 2, Keys.Alt
		' (&H40000) gives 4.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		Dim RealPipeColor As System.Drawing.Color
		Dim RealJctColor As System.Drawing.Color
        ' Errors are suppressed only when EXE_Mode is set; otherwise they surface to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If
        Select Case KeyCode
            Case System.Windows.Forms.Keys.F2
                HighlightOn = Not (HighlightOn)
                ' The menu handler is called only when the toggled state no longer matches the
                ' stored ParameterData.Highlight option.
                If HighlightOn <> ParameterData.Highlight Then
                    FORMMDI.MNU_OptionsHighlight(True)
                End If

                If HighlightOn = True Then
                    RealPipeColor = GetHighlightColor
                    RealJctColor = RealPipeColor
                    ' When highlighting is on, the loss box is colored only while the K-constant
                    ' option is selected, and the user base area box only for base area types 2
                    ' and 3.
                    If OPT_Loss_KConstant.Checked Then
                        TXT_Loss.BackColor = RealPipeColor
                    End If
                    Select Case CMB_BaseAreaType.AFTListSelectedValue
                        Case Is = 2, 3
                            TXT_UserBaseArea.BackColor = RealPipeColor
                    End Select
                Else
                    ' When highlighting is off, pipe-style fields get the Window color and the
                    ' connected-pipe labels get the Control color. The user base area box also
                    ' takes Control when it is disabled.
                    RealPipeColor = System.Drawing.SystemColors.Window
                    RealJctColor = System.Drawing.SystemColors.Control
                    TXT_Loss.BackColor = RealPipeColor
                    With TXT_UserBaseArea
                        If .Enabled = True Then
                            .BackColor = RealPipeColor
                        Else
                            .BackColor = RealJctColor
                        End If
                    End With
                End If
                LBL_ConnectedPipe_Upstream.BackColor = RealJctColor
                LBL_ConnectedPipe_Downstream.BackColor = RealJctColor
                TXT_Elevation.BackColor = RealPipeColor
                ' Outlet elevation follows the highlight only when it is entered separately; while
                ' "same elevation" is checked it gets the Control color.
                If CHK_ElevationSame.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    TXT_ElevationOut.BackColor = RealPipeColor
                Else
                    TXT_ElevationOut.BackColor = System.Drawing.SystemColors.Control
                End If
            Case Else
                ' Ctrl+K leaves the handler without any further key processing.
                If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
                    Exit Sub
                End If
                ' F5 jumping needs more than one junction and a form usage that allows jumps. Ctrl
                ' passes the negated current index, and Shift passes True as the second argument;
                ' Ctrl+Shift does both.
                If KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
                    Select Case eventArgs.Modifiers
                        Case System.Windows.Forms.Keys.Control
                            JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                        Case System.Windows.Forms.Keys.Shift
                            JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                        Case System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift
                            JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                        Case Else
                            JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
                    End Select
                    ' Performs the jump through the Jump button's click handler, using the
                    ' JumpToJctIndex just set.
                    Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
                    KeyCode = 0
                ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
                    ' F1 is routed through the Help button's click handler.
                    Call BTN_Help_Click(BTN_Help, New System.EventArgs())
                    KeyCode = 0
                End If
        End Select

    End Sub
	
	
	''' <summary>
	''' Call order matters: tab icon images are built before they are assigned. SetFormObj and
	''' ArrangeForm run before New_JctLoad, which reads FormJctObj. The placeholder RawDataFileName
	''' is later overwritten by Load_GenCompData.
	''' </summary>
	Public Sub SetupFormBeforeLoad()
		SetTabIconImages()
		TAB_Specs.ImageList = TabIcons
		Cancelled = False
		JumpToJctIndex = 0
		JumpToPipeIndex = 0
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		SetFormObj()
		RawDataFileName = "None"
		ArrangeForm()
		New_JctLoad()

        ' Grids are sized after New_JctLoad has filled them.
        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)
    End Sub
	
	
	''' <summary>
	''' Copies FormJctObj and its JGenComp data into the controls. Callers must have populated
	''' FormJctObj and loaded the combo lists first, as New_JctLoad does.
	''' </summary>
	Private Sub Load_GenCompData()
        If EXE_Mode Then
            On Error Resume Next
        End If

		Dim JctIndex As Integer
		Dim I As Integer
		Dim Success As Boolean

        SetupJctName(Me)
        ' Connected-pipe labels apply only to a real junction; index 0 is the template.
        If CurrentJctIndex > 0 Then
            SetConnectedPipeLabels()
        End If

        ' The snapshot from BuildJctTypeData(True) is taken only for junctions with a custom name;
        ' it stays empty otherwise.
        OriginalCustomData = ""
        If Not EmptyString(FormJctObj.CustomName) Then
            SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JGenComp.BuildJctTypeData(True)
        End If

        With FormJctObj.JGenComp
            ' A LossType of 0 is stored back as 1. Type 1 selects K constant and fills its value;
            ' type 2 selects K constant without loading a value. Type 3 selects the resistance
            ' curve and runs its CheckedChanged handler directly to update dependent controls.
            If .LossType = 0 Then
                .LossType = 1
            End If
            Select Case .LossType
                Case Is = 1
                    OPT_Loss_KConstant.Checked = True
                    TXT_Loss.Text = ToSTR(.LossValueUser)
                Case Is = 2
                    OPT_Loss_KConstant.Checked = True
                Case Is = 3
                    OPT_Loss_ResistanceCurve.Checked = True
                    OPT_Loss_ResistanceCurve_CheckedChanged(OPT_Loss_ResistanceCurve, New System.EventArgs())
            End Select
            ' The area value is shown only if its units exist and were found in the units combo.
            If UnitsExist(.RestrictedAreaUnits) Then
                Success = Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits, False, False, False)
                If Success Then
                    TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
                End If
            End If
            With FormJctObj.JGenComp.LossMultipliers
                ' Grid rows 1 to NumDataPoints take X in column 1, and Y groups 1 and 3 in columns
                ' 2 and 4. Groups 2 and 4 fill columns 3 and 5 only when more than one Y group
                ' exists and the grid has those columns. Values at or below
                ' GetSpecialOutputFlags(0, True) are shown blank.
                For I = 1 To .NumDataPoints
                    GRD_LossMultiplier.set_TextMatrix(I, 1, ToSTR(.XValue(I)))
                    If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.set_TextMatrix(I, 2, ToSTR(.YValue(I, 1)))
                    Else
                        GRD_LossMultiplier.set_TextMatrix(I, 2, "")
                    End If

                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 3 Then
                        If .YValue(I, 2) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.set_TextMatrix(I, 3, ToSTR(.YValue(I, 2)))
                        Else
                            GRD_LossMultiplier.set_TextMatrix(I, 3, "")
                        End If
                    End If

                    If .YValue(I, 3) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.set_TextMatrix(I, 4, ToSTR(.YValue(I, 3)))
                    Else
                        GRD_LossMultiplier.set_TextMatrix(I, 4, "")
                    End If

                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 5 Then
                        If .YValue(I, 4) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.set_TextMatrix(I, 5, ToSTR(.YValue(I, 4)))
                        Else
                            GRD_LossMultiplier.set_TextMatrix(I, 5, "")
                        End If
                    End If
                Next I
                Success = Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, .XUnits, False, False, False)
            End With
            CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)

            ' A user base area value is loaded only for base area types 2 and above, and only when
            ' its units match an entry in the units combo.
            If .BaseAreaType >= 2 Then
                If UnitsExist(.BaseAreaUnits) Then
                    CMB_UserBaseAreaUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits, False, False)
                    If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then
                        TXT_UserBaseArea.Text = ToSTR(.BaseAreaValue)
                    End If
                End If
            End If

            'MAKE SURE EVERY CONSTRAINT THAT IS IN ARRAY IS HIGHLIGHTED FROM MAIN LIST
            Call JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
            ' Constraint names that no longer appear in the loaded list are skipped, not checked.
            For I = 1 To .NumConstraints
                JctIndex = Find_ListBox_ListIndex(LST_Constraints, .ConstraintName(I), False, False)
                If JctIndex >= 0 Then LST_Constraints.SetItemChecked(JctIndex, True)
            Next I
            BTN_SelectConstraint_All.Enabled = (LST_Constraints.AFTList.Count > 0)
            BTN_SelectConstraint_None.Enabled = (LST_Constraints.AFTList.Count > 0)
            BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.AFTList.Count > 0)

            ClearOptions(FRM_Sizing)
            ' ClearOptions runs first, so an OptimizeFlag other than 0, 2 or 3 leaves the sizing
            ' options as ClearOptions left them. Flag 3 becomes "cost report only" when automated
            ' sizing is not used anywhere.
            Select Case .OptimizeFlag
                Case Is = 0
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case Is = 2
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case Is = 3
                    If IsAutomatedSizingUsedAny Then
                        OPT_IncludeCost_All.Checked = True
                    Else
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    End If
            End Select
            FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With
        With FormJctObj
            ' SaveDAIDs keeps the junction's original design alert IDs at 1-based indexes; element
            ' 0 is not filled.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For I = 1 To .NumDesignAlerts
                SaveDAIDs(I) = .DesignAlertSetID(I)
            Next I

            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
            ' Only alerts with a version of 2 or higher are checked, matched by their set ID in
            ' the list's item data.
            For I = 1 To .NumDesignAlerts
                If .DesignAlertVersion(I) >= 2 Then
                    JctIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(I))
                    If JctIndex >= 0 Then LST_DesignAlerts.SetItemChecked(JctIndex, True)
                End If
            Next I

        End With

        LoadCommonJctData(Me)
        RawDataFileName = FormJctObj.RawDataFileName
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()

    End Sub
	
	''' <summary>
	''' Transfers the current control values into FormJctObj first, so the undefined-items list
	''' reflects unsaved edits.
	''' </summary>
	Private Sub UpdateStatusList()
        If EXE_Mode Then
            On Error Resume Next
        End If
        Transfer_GenComp_Data()

        FormJctObj.ShowSpecWindowStatus(LST_Undefined)
    End Sub
	
	''' <summary>
	''' Index 0 means template editing. A custom junction review copies the whole template object,
	''' while other uses copy only its icon and rotation. For a real junction, connected pipes are
	''' refreshed before the copy, and ParentJctIndex is stored as the negated index.
	''' </summary>
	Private Sub New_JctLoad()
        If EXE_Mode Then
            On Error Resume Next
        End If
        BTN_Cancel.Enabled = True
        LoadFlag = True

		Dim Dummy As Integer
		Dim JctIndex As Integer

        If CurrentJctIndex = 0 Then
            Call SetGlblEdt()
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                FormJctObj.IconIndex = JctObj(0).IconIndex
                FormJctObj.IconRotation = JctObj(0).IconRotation
            End If

        Else

            Dummy = JctObj(CurrentJctIndex).SetConnectedPipes(True)
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        LoadCustomData(CMB_CustomList, 20)
        LoadJctsIntoCombo(CMB_SameAs, 20, False, FormJctObj.Number, False, False, True, False)
        LoadUserBaseAreaTypes(CMB_BaseAreaType, 0, False)
        Load_Temperature_Units(CMB_InitialTemperatureUnits)
        Load_Diameter_Units(CMB_MultiplierDiameterUnits)
        Load_Area_Units(CMB_RestrictedAreaUnits)

        ' When CurrentJctIndex is 0, this looks up the parent using the template's number.
        JctIndex = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)

        ' A found parent is offered as the first "Same As" entry, holding its array index, with
        ' nothing left selected.
        If JctIndex > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", JctIndex)
            CMB_SameAs.SelectedIndex = -1
        End If

        Load_GenCompData()

        ' Review usages and read-only scenarios lock the form; the no-jump usage only disables the
        ' Jump button.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            SetupReadOnly()
        ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            SetupReadOnly()
        ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
            BTN_Jump.Enabled = False
        End If
        ' The graph tab opens first only when there are no multiplier data points and that tab is
        ' visible.
        If FormJctObj.JGenComp.LossMultipliers.NumDataPoints = 0 And TAB_Curve_Graph.TabVisible Then
            TAB_Curve.SelectedIndex = 1
        Else
            TAB_Curve.SelectedIndex = 0
        End If
        HighlightOn = CheckHighlight()
        ' The F2 branch inverts HighlightOn before painting. The colors applied therefore
        ' correspond to the negation of the value CheckHighlight just returned.
        GeneralComponentForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))

        LoadFlag = False
        ' This runs after LoadFlag is cleared and only fills an elevation the load left empty.
        If Len(TXT_Elevation.Text) = 0 Then
            SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
	
	Private Sub BTN_UpdateGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UpdateGraph.Click
		' The axis limit is read from the text box before the curve is redrawn in mode 0.
		FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)
		Call DisplaySpecWinCurveData(Me, FormJctObj, 0)
	End Sub
	
	''' <summary>
	''' The row's RowData decides which curve setting the edited cell holds.
	''' </summary>
	Private Sub GRD_Constants_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
        RowOnFocusConst = 0
        ColOnFocusConst = 0
        With GRD_Constants
            Select Case .get_RowData(eventArgs.Row)
                Case GridDataType.gridDataTypeFlowParameter
                    ' For a new flow type, the units cell in the row below is reset to the
                    ' matching preferred unit, then copied into FlowUnits. For example, choosing
                    ' mass flow writes PreferredUnits(5); Reynolds writes "None".
                    If FormJctObj.SpecificJunctionType.FlowType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.FlowType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.FlowType
                            Case Is = FlowTypeEnum.TYPE_VOLFLOW
                                .set_TextMatrix(eventArgs.Row + 1, eventArgs.Col, ParameterData.PreferredUnits(4))
                            Case Is = FlowTypeEnum.TYPE_MASSFLOW
                                .set_TextMatrix(eventArgs.Row + 1, eventArgs.Col, ParameterData.PreferredUnits(5))
                            Case Is = FlowTypeEnum.TYPE_VELOCITY
                                .set_TextMatrix(eventArgs.Row + 1, eventArgs.Col, ParameterData.PreferredUnits(3))
                            Case Is = FlowTypeEnum.TYPE_REYNOLDS
                                .set_TextMatrix(eventArgs.Row + 1, eventArgs.Col, "None")
                        End Select
                        FormJctObj.SpecificJunctionType.FlowUnits = .get_TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                    DisplaySpecWinCurveData(Me, FormJctObj, 3)
                Case GridDataType.gridDataTypeFlowUnits
                    FormJctObj.SpecificJunctionType.FlowUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                Case GridDataType.gridDataTypePressureParameter

                Case GridDataType.gridDataTypePressureUnits

                    FormJctObj.SpecificJunctionType.PressureUnits = .Text
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
                ' RowData values at or above GridDataTypeLossConstants map to constant indexes by
                ' subtraction; RowData equal to the base plus 2 edits CurveFitConstant(2). A
                ' non-positive graph limit first defaults to 50 and is shown in TXT_MaxAxisValue.
                Case Is >= GridDataType.GridDataTypeLossConstants  'This will be the loss constant
                    With FormJctObj.SpecificJunctionType
                        If .MaxGraphX <= 0 Then
                            .MaxGraphX = 50
                        End If
                        If .MaxGraphX > 0 Then TXT_MaxAxisValue.Text = ToSTR(.MaxGraphX)
                    End With
                    FormJctObj.SpecificJunctionType.CurveFitConstant(.get_RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants) = CSingle(.Text, False, False)
                    DisplaySpecWinCurveData(Me, FormJctObj, 2)
            End Select
        End With

    End Sub
End Class
