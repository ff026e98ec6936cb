' Manages the branch junction dialog: it lays out the controls, moves entries between the controls
' and the working copy FormJctObj, and commits that copy to JctObj(CurrentJctIndex). Entries reach
' FormJctObj through Transfer_Branch_Data, TransferOptimizationData and TransferTransientData.
' UnloadJctData then validates them and copies them into the stored junction, and both OK and Jump
' go through it. JctObj(0) is shared with other dialogs as an exchange buffer, and it is also the
' object edited when CurrentJctIndex is 0 in a global edit. LoadFlag is set around every reload of
' the controls so the Same As and custom-list handlers do not run again.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class BranchForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform
    ''' <summary>
    ''' Lays out the controls once for the current mode. Later steps override earlier ones: a
    ''' complexity level of 100 or more hides the sizing and transient tabs even if the XTS and cost
    ''' checks have left them visible.
    ''' </summary>
    Private Sub ArrangeForm()

        CommonControls.SetFormStyles(Me, 0)
        Dim I As Integer

        ' The flow frame starts disabled. CHK_ImposedFlow_CheckStateChanged enables it when
        ' imposed flow is checked.
        EnableControlsInContainer(Me, FRM_Flow, False, False, True)
        CMB_ElevDeltaUnits.Visible = False
        OPT_Flow_Volumetric.Visible = False
        OPT_Flow_Mass.Visible = False
        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False
        LBL_BoundaryTemperature.Visible = False
        LBL_InitialPressure.Visible = True
        LBL_Fluid.Visible = True
        CMB_Fluid.Visible = True
        OPT_Temperature_Temperature.Visible = True
        OPT_Temperature_Enthalpy.Visible = True

        ' Fixed positions for the flow label, text box and units combo, because the
        ' volumetric/mass options beside them are hidden above.
        LBL_Flow.Top = 16
        LBL_Flow.Left = 16
        TXT_Flow.Top = 37
        TXT_Flow.Left = 54
        CMB_FlowUnits.Top = 37
        CMB_FlowUnits.Left = 127

        ' The temperature text box takes its vertical position from its units combo, so the two
        ' stay on one row.
        TXT_BoundaryTemperature.Top = CMB_BoundaryTemperatureUnits.Top
        TXT_BoundaryTemperature.Left = 111
        CMB_BoundaryTemperatureUnits.Left = 184

        ' In settling slurry mode the imposed-flow caption gets a "Slurry" suffix, and the box is
        ' widened to 154 to fit the longer text.
        If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
            CHK_ImposedFlow.Text = CHK_ImposedFlow.Text & " " & AddParen("Slurry", False)
            CHK_ImposedFlow.Width = 154
        End If

        TAB_Event.SelectedIndex = 0
        TAB_TransientData.SelectedIndex = 0
        TAB_Event_FirstEvent.Image = My.Resources.renvevia16_Flag_Blue
        TAB_Event_SecondEvent.Image = My.Resources.renvevia16_Flag_Green
        TAB_TransientData_FirstTransient.Image = My.Resources.renvevia16_Flag_Blue
        TAB_TransientData_SecondTransient.Image = My.Resources.renvevia16_Flag_Green

        If Not XTSEnabled Then TAB_Transient.TabVisible = False

        ' When automated sizing is not in use, the sizing tab survives only in full-cost mode.
        ' There it becomes a two-choice Cost tab: the third option is hidden and the frame shrinks
        ' by 20 to close the gap. In any other cost mode the tab is hidden.
        If Not IsAutomatedSizingUsedAny() Then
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
        End If

        ' Sets a tab stop at 50 in the cost list, so the lines written by FillJctCostInfo line up
        ' in columns.
        I = SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})

        ' At complexity level 100 or more the form is cut down to its basic inputs. The pressure
        ' controls drop 5 to re-centre in a frame as tall as FRM_Display. The icon frame moves to
        ' sit 7 below the pressure frame.
        If ComplexityLevel >= 100 Then
            CHK_ImposedFlow.Visible = False
            FRM_Flow.Visible = False
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            TAB_Transient.TabVisible = False
            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False
            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            FRM_InitialPressure.Height = FRM_Display.Height
            FRM_Design.Visible = False
            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
        End If

        TAB_Specs.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Shows an icon on the transient tab when the first transient's table has values that vary.
    ''' Only option 0 of FRM_ApplyTransient is looked at, and only the first transient grid is read.
    ''' </summary>
    Private Sub CheckTransientOnTab()

        Dim DataVaries As Boolean

        With TAB_Transient
            If GetOption(FRM_ApplyTransient, -1) = 0 Then
                ' A throwaway data set with one Y group is filled from grid rows and columns
                ' starting at 1. YDataVaries then tells whether the Y values differ.
                Dim DataSet As New CRawDataSet
                With DataSet
                    .ResetNumYGroups(1)
                    .XUnits = ParameterData.PreferredUnits(24)
                    .YUnits(1) = "None"
                    .TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                    DataVaries = .YDataVaries(1)
                End With
                DataSet = Nothing
            Else
                DataVaries = False
            End If
            .Text = Trim(TAB_Transient.Text)
            If DataVaries Then
                ' Image 1 marks the tab as holding transient data, and -1 removes the image.
                .ImageIndex = 1 'change the icon
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub
    ''' <summary>
    ''' Applies a custom junction type to the form copy and reloads the controls. LoadFlag stays
    ''' True throughout so the CustomList and SameAs change handlers return at once while the
    ''' controls are refilled.
    ''' </summary>
    ''' <summary>
    ''' Copies data from another branch (or from this branch's parent) through PipeSameAsForm.
    ''' JctObj(0) is the exchange buffer: the form's current entries go there first, the dialog
    ''' copies the chosen data into it, and OK brings it back into FormJctObj and onto the form.
    ''' In a global edit (index 0) the buffer holds the global data and is kept.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        ' Works through JctObj(0): FormJctObj is copied in, the Same As dialog changes it, and on
        ' OK it is copied back with the same copy mode 5. That way the same set of data goes out
        ' and comes back.
        Dim SameAsForm As PipeSameAsForm

        ' Run-time errors are skipped only in EXE_Mode; otherwise they stop execution.
        If EXE_Mode Then On Error Resume Next

        ' Index 0 is the buffer, not a real junction, so there is nothing to copy from it.
        If OtherJctIndex = 0 Then Exit Sub
        ' Parent data can only be copied onto a real junction, never in a global edit.
        If CopyParentData = True And CurrentJctIndex = 0 Then Exit Sub

        ' Editing a real junction always gets a new, empty buffer of the same junction type. In a
        ' global edit an existing buffer is kept, and one is created only if none exists.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
        End If

        ' The entries made so far are kept by copying them into the buffer first.
        Call Transfer_Branch_Data()
        JctObj(0).CopyMeFrom(FormJctObj, 5)

        SameAsForm = New PipeSameAsForm
        With SameAsForm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            ' The parent path also needs the junction type, because the dialog has no junction of
            ' its own to read it from.
            If CopyParentData = True Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            ' On cancel FormJctObj has not been overwritten, so the form keeps its entries. Only
            ' the buffer of a real junction is released.
            If .Cancelled = True Then
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                SameAsForm = Nothing
                Exit Sub
            End If
        End With
        SameAsForm = Nothing

        FormJctObj.CopyMeFrom(JctObj(0), 5)
        ' LoadFlag stays True while Load_BranchData refills the controls. The change handlers then
        ' return at once instead of starting another copy.
        LoadFlag = True
        Call Load_BranchData()
        LoadFlag = False
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing
        If HighlightOn = True Then Call ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Starts a fresh working branch (junction type 1) for the form; the previous one is dropped.
    ''' </summary>
    Private Sub SetFormObj()
        ' The old working copy is released before a new temporary one of junction type 1 is made.
        ' It is filled later by the load routine.
        FormJctObj = Nothing
        FormJctObj = New CJctCommon
        FormJctObj.ThisIsATempObj = True
        FormJctObj.InitializeJctType(1)
    End Sub

    ''' <summary>
    ''' Applies custom junction type CustomIndex to FormJctObj and reloads the form. It sets
    ''' LoadFlag itself, so callers need not. It also clears LoadFlag at the end, including for
    ''' CMB_CustomList_SelectedIndexChanged, which set it beforehand.
    ''' </summary>
    Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)

        Dim I As Integer
        Dim ErrMsg As String = ""
        If EXE_Mode Then On Error Resume Next

        LoadFlag = True

        CustomJctObj(CustomIndex).SetUpCustomData(I, ErrMsg)
        FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))
        OriginalCustomData = FormJctObj.JBranch.BuildJctTypeData(True)
        FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName
        ' The current sizing choice and transient entries are written into FormJctObj after the
        ' custom data is applied. Load_BranchData then shows them again rather than dropping them.
        TransferOptimizationData()
        TransferTransientData()
        CustomJctObj(CustomIndex).UnloadCustomData()

        'load data
        Load_BranchData()

        LoadFlag = False

        If HighlightOn = -1 Then ToggleHighlightTwice()

    End Sub
    ''' <summary>
    ''' Validates and commits the form copy into JctObj(CurrentJctIndex). A False return means
    ''' nothing was committed and the dialog should stay open. Only normal usage runs the cancel
    ''' check and the steady/transient consistency check.
    ''' </summary>
    ''' <summary>
    ''' Checks the entries before the data is taken: the junction number, the initial pressure and
    ''' temperature and the design factor (above zero). Any failing check leaves the dialog open.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer
        ' Returns -1 when every check passes and 0 when any fails. The check routines report
        ' failure through CheckFlag, passed by reference, or by clearing CloseFormFlag.
        Dim CheckFlag As Boolean

        If EXE_Mode Then On Error Resume Next
        DataOnCloseOK = -1

        ' Set to True before the checks so that a check clearing it can be detected at the end.
        CloseFormFlag = True
        CheckFlag = False
        If CurrentJctIndex > 0 Then
            ' For a real junction, an empty number box is refilled with the stored number instead
            ' of being rejected; a filled box is checked by ChkJctNum. In a global edit the number
            ' is not checked.
            If Len(TXT_JctNumber.Text) = 0 Then TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number) Else Call ChkJctNum(Me, CheckFlag)
        End If
        ' The last argument tells the check whether the value was entered as pressure (option
        ' checked) or as head.
        Call CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial pressure", CheckFlag, OPT_InitialPressure_Pressure.Checked)
        Call CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, CheckFlag)
        ' The design factor must be strictly greater than 0, with no upper limit.
        Call CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, CheckFlag, False)

        If Not CloseFormFlag Then CheckFlag = True
        If CheckFlag = True Then DataOnCloseOK = 0

    End Function

    Private Function UnloadJctData() As Boolean

        Dim ErrMsg As String
        Dim CalcFlags(ScenarioMgr.NumParentJcts) As Boolean
        If EXE_Mode Then On Error Resume Next

        If DataOnCloseOK() = 0 Then
            UnloadJctData = False
            Exit Function
        End If

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If UserCancelCheck(False) Then
                UnloadJctData = False
                Exit Function
            End If
        End If

        Transfer_Branch_Data()

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If Not FormJctObj.JBranch.SteadyTransientConsistent(FormJctObj, ErrMsg) Then
                MsgBox(ErrMsg, MsgBoxStyle.Exclamation, AFTAppName)
                UnloadJctData = False
                Exit Function
            End If
        End If

        ' A change in whether the first transient varies sets GraphicsChange, so the junction's
        ' picture is redrawn.
        If FormJctObj.JBranch(0).YDataVaries(1) <> JctObj(CurrentJctIndex).JBranch(0).YDataVaries(1) Then
            GraphicsChange = True
        End If
        ' A new image size matters for graphics only when the junction is selected on screen.
        If Not (FormJctObj.ImageSize = JctObj(CurrentJctIndex).ImageSize) And JctObj(CurrentJctIndex).Selected Then
            GraphicsChange = True
        End If

        ' The commit uses copy mode 2, a different mode from the 5 and 9 used with the buffer.
        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then DoFinalJctSpecXfer(CurrentJctIndex)

        With JctObj(CurrentJctIndex)
            ' When ElevationSpecified is 2, this junction's elevation and units are stored as the
            ' last ones entered.
            If ParameterData.ElevationSpecified = 2 Then
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        UnloadJctData = True

    End Function
    ''' <summary>
    ''' Maps the sizing option to OptimizeFlag: index 0 gives 0, 1 gives 2, and 2 gives 3. So
    ''' "Include Cost in Report" (index 1) stores 2. Any other value from GetOption leaves
    ''' OptimizeFlag unchanged.
    ''' </summary>
    Private Sub TransferOptimizationData()

        If EXE_Mode Then On Error Resume Next

        With FormJctObj.JBranch
            Select Case GetOption(FRM_Sizing, -1)
                Case 0
                    .OptimizeFlag = 0
                Case 1
                    .OptimizeFlag = 2
                Case 2
                    .OptimizeFlag = 3
            End Select
        End With

    End Sub
    ''' <summary>
    ''' Turns the dialog into a viewer. OK is hidden, Cancel reads Close, and Jump, Same As and the
    ''' custom list are disabled. A read-only label is placed where OK was.
    ''' </summary>
    Private Sub SetupReadOnly()

        BTN_OK.Visible = False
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
    ''' Public entry point for editing a custom junction. LoadDataFromCustomObj manages LoadFlag on
    ''' its own here.
    ''' </summary>
    Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)
        If EXE_Mode Then On Error Resume Next
        LoadDataFromCustomObj(CustomIndex)
    End Sub
    ''' <summary>
    ''' Copies both transient tables, the value mode and the events from the controls into
    ''' FormJctObj.JBranch. Nothing is done when XTS is disabled.
    ''' </summary>
    Private Sub TransferTransientData()

        Dim TransientIndex, I As Integer
        Dim Unit As String

        If Not XTSEnabled Then Exit Sub

        With FormJctObj.JBranch

            ' Transients A and B are each cleared before their grid is read, so rows deleted on
            ' screen do not survive. CBool(CheckState) treats both Checked and Indeterminate as
            ' repeat.
            For TransientIndex = 0 To 1
                Select Case TransientIndex

                Case 0 'transient A
                    .ClearAllTransientData(TransientIndex, False)
                    .Item(TransientIndex).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                    .RepeatTransient(TransientIndex) = CBool(CHK_RepeatTransient_FirstTransient.CheckState)

                Case 1 'transient B
                    .ClearAllTransientData(TransientIndex, False)
                    .Item(TransientIndex).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
                    .RepeatTransient(TransientIndex) = CBool(CHK_RepeatTransient_SecondTransient.CheckState)

                End Select
            Next TransientIndex

            ' Option 0 stores absolute values in flow units; any other option stores percentages.
            .PctDependentValues = GetOption(FRM_TransientData, 0)

            ' The event option's index is the number of events in use: 0 for none, 1 for the first
            ' only, 2 for both.
            .AbsoluteTime = GetOption(FRM_Event, 0)

            If .PctDependentValues = 0 Then
                ' The stored boundary flow units are used when they are valid; otherwise the units
                ' showing in the flow combo are used.
                If UnitsExist(.BoundaryFlowUnits) Then
                    Unit = .BoundaryFlowUnits
                Else
                    Unit = CMB_FlowUnits.Text
                End If
                .Item(0).YUnits(1) = Unit
                .Item(1).YUnits(1) = Unit
            Else
                .Item(0).YUnits(1) = "Percent"
                .Item(1).YUnits(1) = "Percent"
            End If

            For I = 0 To 1
                ' And binds tighter than Or, so this reads (I = 0 And AbsoluteTime >= 1) Or (I = 1
                ' And AbsoluteTime >= 2). With AbsoluteTime = 1 only the first event is read, and
                ' the second event keeps its stored values.
                If I = 0 And .AbsoluteTime >= 1 Or I = 1 And .AbsoluteTime >= 2 Then
                    Select Case I

                    Case 0 'first event
                        .EventParameter(I) = CMB_EventParameter_FirstEvent.AFTListSelectedValue()
                        .EventOperator(I) = CMB_EventOperator_FirstEvent.AFTListSelectedValue()
                        ' An empty value box stores 0 with units "None" rather than failing on the
                        ' conversion.
                        If Len(TXT_EventValue_FirstEvent.Text) > 0 Then
                            .EventValue(I) = CSingle(TXT_EventValue_FirstEvent.Text, False, False)
                            .EventValueUnits(I) = Trim(CMB_EventValueUnits_FirstEvent.Text)
                        Else
                            .EventValue(I) = 0
                            .EventValueUnits(I) = "None"
                        End If
                        ' Location and object are written only when an entry is selected. With no
                        ' selection the stored value stays as it was.
                        If CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0 Then
                            .EventFirstLocation(I) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue()
                        End If
                        If CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0 Then
                            .EventFirstObject(I) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue()
                        End If
                        If CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0 Then
                            .EventSecondLocation(I) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue()
                        End If
                        If CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0 Then
                            .EventSecondObject(I) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue()
                        End If

                    Case 1 'second event
                        .EventParameter(I) = CMB_EventParameter_SecondEvent.AFTListSelectedValue()
                        .EventOperator(I) = CMB_EventOperator_SecondEvent.AFTListSelectedValue()
                        If Len(TXT_EventValue_SecondEvent.Text) > 0 Then
                            .EventValue(I) = CSingle(TXT_EventValue_SecondEvent.Text, False, False)
                            .EventValueUnits(I) = Trim(CMB_EventValueUnits_SecondEvent.Text)
                        Else
                            .EventValue(I) = 0
                            .EventValueUnits(I) = "None"
                        End If
                        If CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0 Then
                            .EventFirstLocation(I) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue()
                        End If
                        If CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0 Then
                            .EventFirstObject(I) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue()
                        End If
                        If CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0 Then
                            .EventSecondLocation(I) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue()
                        End If
                        If CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0 Then
                            .EventSecondObject(I) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue()
                        End If

                    End Select
                End If
            Next I

            ' In a global edit the special transient condition is left as it was.
            Select Case mvarFormUsage

            Case specwinUsageEnum.specwinUsageGlobalEdit

                'do nothing

            Case Else

                ' A special condition with no data points in either transient is reset to 0.
                If .TransientSpecialCondition > 0 Then
                    'steady state is valid if all data points are 0 or blank
                    If .Item(0).NumDataPoints = 0 And .Item(1).NumDataPoints = 0 Then
                        .TransientSpecialCondition = 0
                    End If
                End If

            End Select

        End With

    End Sub
    ''' <summary>
    ''' Opens the cost manager on JctObj(0). For a real junction the buffer is first rebuilt from
    ''' the form copy with copy mode 9; in a global edit it already holds the edited data. Only OK
    ''' copies the buffer back and refreshes the cost list.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        Dim MgrFrm As CostApplyMgrForm
        Dim Result As System.Windows.Forms.DialogResult
        If CurrentJctIndex > 0 Then
            'user might be cancelling an edit
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If
        MgrFrm = New CostApplyMgrForm
        MgrFrm.SetupForm(objtypesEnum.objtypeJct, 0)
        Result = MgrFrm.ShowDialog(Me)
        If Result = Windows.Forms.DialogResult.OK Then
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        MgrFrm.Dispose()
    End Sub
    ''' <summary>
    ''' Checking enables the flow frame and makes sure one temperature option is selected,
    ''' defaulting to temperature. It also reloads flow units and the transient grid headers.
    ''' Unchecking disables the frame again.
    ''' </summary>
    Private Sub CHK_ImposedFlow_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ImposedFlow.CheckStateChanged

        With CHK_ImposedFlow
            Select Case .CheckState
            Case System.Windows.Forms.CheckState.Checked
                EnableControlsInContainer(Me, FRM_Flow, True, True, True)
                If (Not OPT_Temperature_Temperature.Checked) And (Not OPT_Temperature_Enthalpy.Checked) Then
                    OPT_Temperature_Temperature.Checked = True
                End If
                If OPT_Temperature_Temperature.Checked Then
                    ' The handler is called directly so the dependent controls are updated even
                    ' when the option was already checked and no change event fires.
                    OPT_Temperature_Temperature_CheckedChanged(OPT_Temperature_Temperature, New System.EventArgs())
                ElseIf OPT_Temperature_Enthalpy.Checked Then
                    OPT_Temperature_Enthalpy_CheckedChanged(OPT_Temperature_Enthalpy, New System.EventArgs())
                End If
                LoadFlowRateUnits(1, CMB_FlowUnits)
                Call LoadTransientGridHeaders()
            Case System.Windows.Forms.CheckState.Unchecked
                EnableControlsInContainer(Me, FRM_Flow, False, False, True)
            End Select
        End With

        Call ToggleHighlightTwice()

    End Sub
    ''' <summary>
    ''' The transient grid headers show the flow units, so they are rebuilt on each real selection.
    ''' Index -1 during a clear is skipped.
    ''' </summary>
    Private Sub CMB_FlowUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowUnits.SelectedIndexChanged
        If CMB_FlowUnits.SelectedIndex >= 0 Then
            Call LoadTransientGridHeaders()
        End If
    End Sub
    Private Sub GRD_PipeData_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.AfterEdit
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub
    ''' <summary>
    ''' Columns 0 and 1 can never be edited. The edit is cancelled and the stored focus cell is
    ''' cleared.
    ''' </summary>
    Private Sub GRD_PipeData_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.BeforeEdit
        If e.Col < 2 Then
            ColOnFocus = 0
            RowOnFocus = 0
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' A double-click in the first column jumps to that row's pipe. RowData holds the pipe tag,
    ''' where 0 means no pipe. The jump goes through BTN_Jump_Click, so the current entries are
    ''' committed first. In a global edit there is nothing to jump from.
    ''' </summary>
    Private Sub GRD_PipeData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_PipeData.DoubleClick
        Dim PipeIndex As Integer
        If CurrentJctIndex = 0 Then Exit Sub
        If GridLeftShow <= GRD_PipeData.ColWidth(0) Then
            With GRD_PipeData
                PipeIndex = .RowData(.Row)
            End With
            If PipeIndex <> 0 Then
                JumpToPipeIndex = PipeIndexFromTag(PipeIndex)
                BTN_Jump_Click(BTN_Jump, New System.EventArgs())
            End If
        End If
    End Sub
    Private Sub GRD_PipeData_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_PipeData.KeyDownEdit

    End Sub
    ''' <summary>
    ''' A right-click in the first column below the header row shows a pop-up for that row's pipe,
    ''' and only for a real junction. Errors from the pop-up are ignored.
    ''' </summary>
    Private Sub GRD_PipeData_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseDown
        With e
            If .Button = Windows.Forms.MouseButtons.Right Then
                Try
                    If .X < GRD_PipeData.ColWidth(0) And .Y > GRD_PipeData.RowHeight(0) And CurrentJctIndex > 0 Then
                        Call globalToolTipShow(objtypesEnum.objtypePipe, GridPipeNumber(GRD_PipeData, .Y), GRD_PipeData, PopUpConstants.popupSelectData, False)
                    End If
                Catch ex As Exception
                    'ignore error return
                End Try
            End If
        End With
    End Sub
    ''' <summary>
    ''' Releasing the right button hides the pop-up opened in MouseDown.
    ''' </summary>
    Private Sub GRD_PipeData_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseUp
        If EXE_Mode Then On Error Resume Next
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Sets up BTN_MakePipesSame for the current column: columns 2 and 3 copy K factor, column 4
    ''' copies elevation, and any other column disables it. Nothing changes while Popup is -1.
    ''' </summary>
    Private Sub GRD_PipeData_SelChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeData.SelChange

        If EXE_Mode Then On Error Resume Next

        If Popup = -1 Then Exit Sub

        With GRD_PipeData
            Select Case .Col
            Case 2, 3
                BTN_MakePipesSame.Text = "Make All Pipes Same &K Factor"
                BTN_MakePipesSame.Enabled = True
            Case 4
                BTN_MakePipesSame.Text = "Ma&ke All Pipes Same Elevation"
                BTN_MakePipesSame.Enabled = True
            Case Else
                BTN_MakePipesSame.Enabled = False
            End Select
        End With

    End Sub
    ''' <summary>
    ''' Sets Cancelled so callers can tell a cancel from an OK. Nothing is committed.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Cancelled = True
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' After clearing, the notes tab indicator is refreshed to match the empty text.
    ''' </summary>
    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(505)
    End Sub
    ''' <summary>
    ''' Commits the current junction and then moves to another object. A preset pipe or junction
    ''' target, such as one from a grid double-click, skips the Find dialog. If the commit fails,
    ''' the targets are reset and the form stays open.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim FindFrm As FindFrm
        Dim OldJctIndex As Integer
        FindFrm = New FindFrm

        If EXE_Mode Then On Error Resume Next

        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            FindFrm.Dispose()
            Exit Sub
        End If
        OldJctIndex = CurrentJctIndex

        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            FindFrm.ShowJump(Me)
            FindFrm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            'we are jumping to specfic pipe - don't show the form
            FindFrm.JumpToPipeIndex = JumpToPipeIndex
            FindFrm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            FindFrm.JumpToPipeIndex = 0
            FindFrm.JumpToJctIndex = JumpToJctIndex
        End If

        ' On cancel, or when the target is this same junction, the form stays on the junction just
        ' committed. Cancel is disabled at this point, after UnloadJctData has committed the
        ' entries.
        If FindFrm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or (FindFrm.JumpToJctIndex = OldJctIndex) Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
            FindFrm.Dispose()
            Exit Sub
        End If

        If FindFrm.JumpToJctIndex > 0 Then
            ' A junction of the same type is loaded into this form with a fresh working copy. Any
            ' other type closes the form with OK, and FORMInput opens the right editor using the
            ' JumpToJctIndex it was given.
            If JctObj(FindFrm.JumpToJctIndex).JctType = JctObj(OldJctIndex).JctType Then

                'different component; if junction type, load junctionform on this object
                Call SetFormObj()
                CurrentJctIndex = FindFrm.JumpToJctIndex
                'so FORMInput will know  on QueueEvent back from MAIN
                FORMInput.JumpToJctIndex = CurrentJctIndex
                SelectObjectGraphics(CurrentJctIndex, False)
                Call New_JctLoad()
                JumpToPipeIndex = 0
                JumpToJctIndex = 0

            Else

                'if junction, open another form
                JumpToJctIndex = FindFrm.JumpToJctIndex
                JumpToPipeIndex = FindFrm.JumpToPipeIndex
                FORMInput.JumpToJctIndex = JumpToJctIndex 'so FORMInput will know on QueueEvent back from MAIN
                SelectObjectGraphics(JumpToJctIndex, False)
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()

            End If
        Else

            'pipe
            JumpToJctIndex = FindFrm.JumpToJctIndex
            JumpToPipeIndex = FindFrm.JumpToPipeIndex
            FORMInput.JumpToPipeIndex = JumpToPipeIndex 'so FORMINPUT will know on QueueEvent back from MAIN
            ' Pipes are passed to SelectObjectGraphics as a negated index, to tell them apart from
            ' junction indexes.
            SelectObjectGraphics(-JumpToPipeIndex, False)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        End If
        FindFrm.Dispose()
    End Sub
    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub
    Private Sub BTN_MakePipesSame_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_MakePipesSame.Click
        Dim I As Integer
        Dim TextMatrixString As String

        With GRD_PipeData

            ' Columns 0 and 1 are read-only, matching BeforeEdit.
            If .Col < 2 Then Exit Sub

            TextMatrixString = .TextMatrix(.Row, .Col)

            For I = 1 To .Rows - 1
                .TextMatrix(I, .Col) = TextMatrixString
            Next I

        End With

    End Sub
    ''' <summary>
    ''' The dialog closes with OK only after UnloadJctData has committed. Otherwise it stays open.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        If EXE_Mode Then On Error Resume Next

        If Not UnloadJctData() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' "(None)", an empty selection, and changes made while loading are ignored. LoadFlag is set
    ''' before the lookup, so reloading the controls cannot run this handler again.
    ''' LoadDataFromCustomObj clears the flag, and the not-found path clears it itself.
    ''' </summary>
    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged

        Dim CustomIndex As Integer
        Dim StandardText As String
        If EXE_Mode Then On Error Resume Next

        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub

        If LoadFlag Then Exit Sub

        LoadFlag = True

        CustomIndex = GetCustomCompIndex(CMB_CustomList.Text)
        ' GetCustomCompIndex returns a positive index when the name is found in the user database.
        ' Anything else means not found.
        If CustomIndex > 0 Then

        Else
            StandardText = "Could not find specified custom junction type in user database."
            MsgBox(StandardText, MsgBoxStyle.Information, AFTAppName)
            LoadFlag = False
            Exit Sub
        End If

        'load data
        LoadDataFromCustomObj(CustomIndex)

    End Sub
    ''' <summary>
    ''' Copies data from the junction picked in Same As. The first entry, "Parent Junction Data",
    ''' copies the parent's data. Picking this same junction does nothing.
    ''' </summary>
    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged

        Dim NewJctIndex, NewJctNum As Integer
        Dim JctName As String
        If EXE_Mode Then On Error Resume Next

        If LoadFlag Then Exit Sub

        JctName = CMB_SameAs.Text
        If Len(JctName) = 0 Then Exit Sub

        If JctName = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            NewJctIndex = CMB_SameAs.AFTListSelectedValue()
            CopyOtherJct(NewJctIndex, 0, True)
        Else
            NewJctIndex = CMB_SameAs.AFTListSelectedValue()
            NewJctNum = JctObj(NewJctIndex).Number
            If NewJctIndex = CurrentJctIndex Then Exit Sub
            CopyOtherJct(NewJctIndex, NewJctNum, False)
        End If

        ' Clearing the selection lets the same junction be picked again. The change event this
        ' raises finds empty text and exits at the length check.
        CMB_SameAs.SelectedIndex = -1

        If HighlightOn = -1 Then ToggleHighlightTwice()

    End Sub

#Region "Interface"

    ''' <summary>
    ''' Selecting global edit also hides the status tab, which applies to a single junction only.
    ''' </summary>
    Public Property FormUsage() As specwinUsageEnum
        Get
            FormUsage = mvarFormUsage
        End Get
        Set(ByVal Value As specwinUsageEnum)
            mvarFormUsage = Value
            If mvarFormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                TAB_Status.Visible = False
            End If
        End Set
    End Property

#End Region


End Class
