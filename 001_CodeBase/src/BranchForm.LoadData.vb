' Fills the branch junction's editing form from a working copy of the junction, FormJctObj.
' SetupFormBeforeLoad prepares the form and calls New_JctLoad, which fills FormJctObj from
' JctObj(0) or from the selected junction, loads the unit and list combos, sets FillGrid to -1 and
' then calls Load_BranchData. Load_BranchData fills the boundary flow controls, the connected-pipe
' grid, the two transient grids, the event combos, the cost option and the design alerts, and then
' refreshes the tab indicators. Option Compare Text makes string tests here case-insensitive, such
' as the comparison of the stored time units with the preferred units.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic

Partial Class BranchForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every field of FormJctObj into the controls. It depends on the combos already being
    ''' loaded by Load_Units, because each stored unit or name is matched against their items.
    ''' </summary>
    Private Sub Load_BranchData()
        ' Errors are skipped only in EXE_Mode, where the load goes on to the next statement; in
        ' other modes an error stops the load.
        If EXE_Mode Then On Error Resume Next
        Dim I As Integer
        Dim ThisTransient As Integer
        Dim LastPipeNumber As Integer
        Dim PipeIndex As Integer
        Dim LoadStatus As Boolean
        SetupJctName(Me)

        If GRD_PipeData.Rows > 1 Then LastPipeNumber = GRD_PipeData.Rows - 1

        ' Clears the remembered focus cell before the grid may be rebuilt.
        ColOnFocus = 0 : RowOnFocus = 0
        'do not reload grid and undo data if came from pipe
        If FillGrid = -1 Then
            ' A FillGrid of -1 means a full rebuild: Rows = 1 keeps only header row 0 and drops
            ' the old pipe rows.
            GRD_PipeData.Rows = 1
            If CurrentJctIndex > 0 Then
                LastPipeNumber = FormJctObj.NumberOfPipes
                ' One row per connected pipe plus the header, so 3 pipes give 4 rows; with no
                ' pipes one empty data row is still kept.
                If LastPipeNumber >= 1 Then
                    GRD_PipeData.Rows = LastPipeNumber + 1
                Else
                    GRD_PipeData.Rows = 2
                End If
            Else
                ' Global edit (index 0) gets a single data row, which is later filled with the
                ' "All" placeholder.
                LastPipeNumber = 1
                GRD_PipeData.Rows = LastPipeNumber + 1
            End If
        End If

        'setup the custom data
        OriginalCustomData = ""
        ' OriginalCustomData is a snapshot of the custom type data taken at load time. It stays an
        ' empty string when the junction has no custom name.
        If CommonStrings.EmptyString(FormJctObj.CustomName) = False Then
            SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JBranch.BuildJctTypeData(True)
        End If


        With FormJctObj.JBranch

            ' The flow unit list depends on the boundary flow type, so it must be loaded before
            ' the stored flow unit is matched below.
            LoadFlowRateUnits(.BoundaryFlowType, CMB_FlowUnits)

            ' Both boxes are cleared first, so they stay blank when no imposed flow is stored or a
            ' unit match fails.
            TXT_Flow.Text = ""
            TXT_BoundaryTemperature.Text = ""

            ' Imposed flow is shown only when stored flow units exist. Each later field loads only
            ' if the previous combo match succeeded, so a number is never shown next to a unit it
            ' was not stored in.
            If UnitsExist(.BoundaryFlowUnits) Then
                CHK_ImposedFlow.CheckState = System.Windows.Forms.CheckState.Checked
                LoadStatus = Change_ComboBox_ListIndex(CMB_FlowUnits, .BoundaryFlowUnits, False, False, False)
                If LoadStatus Then

                    LoadStatus = Change_ComboBox_ListIndex(CMB_Fluid, .FluidName, False, False, False)

                    ' The handlers are called directly because setting Checked to a value it
                    ' already has raises no CheckedChanged event. Flag values other than 0 and 1
                    ' leave both options as they were.
                    Select Case .BoundaryTempEnthFlag
                        Case 0
                            OPT_Temperature_Temperature.Checked = True
                            OPT_Temperature_Temperature_CheckedChanged(OPT_Temperature_Temperature, New System.EventArgs)
                        Case 1 'given imposed flow and enthalpy boundary
                            OPT_Temperature_Enthalpy.Checked = True
                            OPT_Temperature_Enthalpy_CheckedChanged(OPT_Temperature_Enthalpy, New System.EventArgs)
                    End Select

                    ' The flow is written only after the flow units matched. The temperature text
                    ' also needs its own unit match.
                    TXT_Flow.Text = ToSTR(.BoundaryFlow)
                    LoadStatus = Change_ComboBox_ListIndex(CMB_BoundaryTemperatureUnits, .BoundaryTemperatureUnits, False, False, False)

                    If LoadStatus Then
                        TXT_BoundaryTemperature.Text = ToSTR(.BoundaryTemperature)
                    End If
                End If

            End If
            ' These controls are enabled whether or not an imposed flow was loaded.
            TXT_BoundaryTemperature.Enabled = True
            CMB_BoundaryTemperatureUnits.Enabled = True
            OPT_Temperature_Temperature.Enabled = True
            OPT_Temperature_Enthalpy.Enabled = True
        End With

        If FillGrid = -1 Then 'do not reload grid if came from pipe
            'set up main branch to connect all pipens

            If CurrentJctIndex = 0 Then
                ' Global edit shows one placeholder row for all pipes, flowing in, with both loss
                ' factors set to zero.
                With GRD_PipeData
                    .TextMatrix(1, 0) = "All"
                    .TextMatrix(1, 1) = "In"
                    .TextMatrix(1, 2) = "0"
                    .TextMatrix(1, 3) = "0"
                End With
            Else
                'fill in pipes
                With GRD_PipeData

                    For I = 1 To .Rows - 1
                        ' The sign of PipeNumber encodes direction. For example, -7 stores 7 in
                        ' RowData and column 0 and shows "Out"; +7 shows "In". A value of exactly
                        ' 0 also shows "Out".
                        .RowData(I) = System.Math.Abs(FormJctObj.PipeNumber(I))
                        .TextMatrix(I, 0) = ToSTR(Math.Abs(FormJctObj.PipeNumber(I)))
                        If FormJctObj.PipeNumber(I) > 0 Then
                            .TextMatrix(I, 1) = "In"
                        Else
                            .TextMatrix(I, 1) = "Out"
                        End If

                        ' PipeIndex is 0 when the pipe number has no defined pipe; both loss
                        ' columns are then forced to "0".
                        PipeIndex = PipeIndexFromTag(FormJctObj.PipeNumber(I))

                        If PipeIndex = 0 Then 'undefined pipe
                            .TextMatrix(I, 2) = "0"
                            .TextMatrix(I, 3) = "0"
                            ' .Text writes the grid's current cell, not a cell in row I.
                            .Text = "0"
                        Else
                            ' Values of zero or below, on either side, are shown as "0" and not as
                            ' their stored number.
                            If FormJctObj.JBranch.K_In(I) > 0.0# Then
                                .TextMatrix(I, 2) = ToSTR(FormJctObj.JBranch.K_In(I))
                            Else
                                .TextMatrix(I, 2) = "0"
                            End If

                            If FormJctObj.JBranch.K_Out(I) > 0.0# Then
                                .TextMatrix(I, 3) = ToSTR(FormJctObj.JBranch.K_Out(I))
                            Else
                                .TextMatrix(I, 3) = "0"
                            End If
                        End If
                    Next
                    .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                End With
            End If

            ' The grid is sized to the pipe count only when it was rebuilt.
            SizeGrid(LastPipeNumber)
        End If

        With FormJctObj.JBranch
            ' Headers are rebuilt first because they reset each transient grid to one row, before
            ' the data rows are added back.
            LoadTransientGridHeaders()

            For ThisTransient = 0 To 1
                Select Case ThisTransient 'this had to be thisTransient and not thistab
                    Case 0
                        ' The grid grows to hold NumDataPoints rows before rows 1 to NumDataPoints
                        ' are written.
                        ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, .TransientData(ThisTransient).NumDataPoints, 1)

                        With .TransientData(ThisTransient)
                            For I = 1 To .NumDataPoints
                                ' A time stored in the preferred units is shown as is. Otherwise
                                ' it is multiplied by the conversion factor; for example, a stored
                                ' 2 with a factor of 60 shows 120.
                                If ParameterData.PreferredUnits(24) = .XUnits Then
                                    GRD_TransientData_FirstTransient.TextMatrix(I, 1) = ToSTR(.XValue(I))
                                Else
                                    GRD_TransientData_FirstTransient.TextMatrix(I, 1) = FormatStandard(.XValue(I) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24)), True)
                                End If

                                ' Y values not above the threshold returned by
                                ' GetSpecialOutputFlags are shown as blank cells.
                                If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_TransientData_FirstTransient.TextMatrix(I, 2) = ToSTR(.YValue(I, 1))
                                Else
                                    GRD_TransientData_FirstTransient.TextMatrix(I, 2) = ""
                                End If
                            Next I
                        End With

                        ' Each transient has its own repeat flag, indexed by ThisTransient.
                        CommonControls.SetCheckBox(CHK_RepeatTransient_FirstTransient, .RepeatTransient(ThisTransient))

                    ' Same steps as case 0, but for the second grid, with the data and repeat flag
                    ' at index 1.
                    Case 1 'one only for the junctions
                        ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, .TransientData(ThisTransient).NumDataPoints, 1)

                        With .TransientData(ThisTransient)
                            For I = 1 To .NumDataPoints
                                If ParameterData.PreferredUnits(24) = .XUnits Then
                                    GRD_TransientData_SecondTransient.TextMatrix(I, 1) = ToSTR(.XValue(I))
                                Else
                                    GRD_TransientData_SecondTransient.TextMatrix(I, 1) = FormatStandard(.XValue(I) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24)), True)
                                End If

                                If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_TransientData_SecondTransient.TextMatrix(I, 2) = ToSTR(.YValue(I, 1))
                                Else
                                    GRD_TransientData_SecondTransient.TextMatrix(I, 2) = ""
                                End If
                            Next I
                        End With

                        CommonControls.SetCheckBox(CHK_RepeatTransient_SecondTransient, .RepeatTransient(ThisTransient))

                End Select
            Next ThisTransient

            ' Negative flags are raised to 0, so the Select Case blocks below pick the first
            ' option and do not leave the frame empty.
            If .PctDependentValues < 0 Then .PctDependentValues = 0
            If .TransientSpecialCondition < 0 Then .TransientSpecialCondition = 0
            If .AbsoluteTime < 0 Then .AbsoluteTime = 0

            ' The frames are cleared first, so only the option chosen from the stored flags ends
            ' up checked.
            ClearOptions(FRM_TransientData)
            ClearOptions(FRM_ApplyTransient)
            ClearOptions(FRM_Event)

            ' Values other than 0 and 1 leave both options unchecked.
            Select Case .PctDependentValues
                Case 0
                    OPT_AbsoluteTransient_Absolute.Checked = True
                Case 1
                    OPT_AbsoluteTransient_Relative.Checked = True
            End Select

            ' Values 0 to 3 each map to one start mode; any larger value leaves the frame
            ' unchecked.
            Select Case .AbsoluteTime
                Case 0
                    OPT_StartTransient_Time.Checked = True
                Case 1
                    OPT_StartTransient_Single.Checked = True
                Case 2
                    OPT_StartTransient_DualCyclic.Checked = True
                Case 3
                    OPT_StartTransient_DualSequential.Checked = True
            End Select

            For ThisTransient = 0 To 1
                Select Case ThisTransient
                    Case 0
                        If (ThisTransient = 0 And .AbsoluteTime >= 1) Or (ThisTransient = 1 And .AbsoluteTime >= 2) Then
                            LoadEventsinCombo(CMB_EventParameter_FirstEvent)

                            ' A negative EventParameter means no event is stored, so the event
                            ' controls keep their default state.
                            If .EventParameter(ThisTransient) >= 0 Then
                                ' PipeIndex is reused here as a list position. A negative result
                                ' means the stored value is not in the list, and the selection
                                ' stays unchanged.
                                PipeIndex = CMB_EventParameter_FirstEvent.AFTListGetIndex(.EventParameter(ThisTransient))
                                If PipeIndex >= 0 Then
                                    CMB_EventParameter_FirstEvent.SelectedIndex = PipeIndex
                                End If

                                PipeIndex = CMB_EventOperator_FirstEvent.AFTListGetIndex(.EventOperator(ThisTransient))
                                If PipeIndex >= 0 Then
                                    CMB_EventOperator_FirstEvent.SelectedIndex = PipeIndex
                                End If

                                'let's put in first event
                                If Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, .EventValueUnits(ThisTransient), False, False, False) Then
                                    ' The event value is shown only if its stored unit was found
                                    ' in the unit combo.
                                    TXT_EventValue_FirstEvent.Text = ToSTR(.EventValue(ThisTransient))
                                End If

                                PipeIndex = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(.EventFirstLocation(ThisTransient))
                                If PipeIndex >= 0 Then
                                    CMB_EventFirstLocation_FirstEvent.SelectedIndex = PipeIndex
                                End If

                                PipeIndex = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(.EventFirstObject(ThisTransient))
                                If PipeIndex >= 0 Then
                                    CMB_EventFirstObject_FirstEvent.SelectedIndex = PipeIndex
                                End If

                                PipeIndex = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(.EventSecondLocation(ThisTransient))
                                If PipeIndex >= 0 Then
                                    CMB_EventSecondLocation_FirstEvent.SelectedIndex = PipeIndex
                                End If

                                PipeIndex = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(.EventSecondObject(ThisTransient))
                                If PipeIndex >= 0 Then
                                    CMB_EventSecondObject_FirstEvent.SelectedIndex = PipeIndex
                                End If
                            End If
                        End If

                    Case 1
                        ' Same steps as case 0 for the second event, using the index 1 entries of
                        ' the event arrays.
                        If (ThisTransient = 0 And .AbsoluteTime >= 1) Or (ThisTransient = 1 And .AbsoluteTime >= 2) Then
                            LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                            If .EventParameter(ThisTransient) >= 0 Then
                                PipeIndex = CMB_EventParameter_SecondEvent.AFTListGetIndex(.EventParameter(ThisTransient))
                                If PipeIndex >= 0 Then
                                    CMB_EventParameter_SecondEvent.SelectedIndex = PipeIndex
                                End If
                                PipeIndex = CMB_EventOperator_SecondEvent.AFTListGetIndex(.EventOperator(ThisTransient))
                                If PipeIndex >= 0 Then
                                    CMB_EventOperator_SecondEvent.SelectedIndex = PipeIndex
                                End If

                                'let's put in second event
                                If Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, .EventValueUnits(ThisTransient), False, False, False) Then
                                    TXT_EventValue_SecondEvent.Text = ToSTR(.EventValue(ThisTransient))
                                End If

                                PipeIndex = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(.EventFirstLocation(ThisTransient))
                                If PipeIndex >= 0 Then
                                    CMB_EventFirstLocation_SecondEvent.SelectedIndex = PipeIndex
                                End If

                                PipeIndex = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(.EventFirstObject(ThisTransient))
                                If PipeIndex >= 0 Then
                                    CMB_EventFirstObject_SecondEvent.SelectedIndex = PipeIndex
                                End If

                                PipeIndex = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(.EventSecondLocation(ThisTransient))
                                If PipeIndex >= 0 Then
                                    CMB_EventSecondLocation_SecondEvent.SelectedIndex = PipeIndex
                                End If

                                PipeIndex = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(.EventSecondObject(ThisTransient))
                                If PipeIndex >= 0 Then
                                    CMB_EventSecondObject_SecondEvent.SelectedIndex = PipeIndex
                                End If
                            End If
                        End If
                End Select
            Next ThisTransient

            ' Clearing the sizing frame first means stored values outside 0, 2 and 3, including 1,
            ' leave every cost option unchecked.
            ClearOptions(FRM_Sizing)

            Select Case .OptimizeFlag
                Case 0
                    OPT_IncludeCost_DoNotInclude.Checked = True 'define cost behavior
                Case 2
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3
                    ' Flag 3 selects "All" only when automated sizing is used somewhere; otherwise
                    ' it falls back to the cost-report option.
                    If IsAutomatedSizingUsedAny() Then
                        OPT_IncludeCost_All.Checked = True
                    Else
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    End If
            End Select

            'Load Costs Info
            FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With

        With FormJctObj
            ' A copy of the junction's design alert IDs is saved. ReDim gives indices 0 to
            ' NumSaveDAIDs, and slot 0 is left unused.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For I = 1 To .NumDesignAlerts
                SaveDAIDs(I) = .DesignAlertSetID(I)
            Next
            ' The list is filled first, so the stored alerts below can be found in it by ItemData
            ' and checked.
            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
            For I = 1 To .NumDesignAlerts
                ' Only alerts with version 2 or higher are checked. ThisTransient is reused as the
                ' list position, and -1 means not found.
                If .DesignAlertVersion(I) >= 2 Then
                    ThisTransient = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(I))
                    If ThisTransient >= 0 Then LST_DesignAlerts.SetItemChecked(ThisTransient, True)
                End If
            Next
        End With

        ' Common junction data and the tab status indicators are refreshed last, after every field
        ' has been loaded.
        LoadCommonJctData(Me)
        CheckTransientOnTab()
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()

    End Sub

    ''' <summary>
    ''' Resets both transient grids to one data row and writes their column headings and alignment.
    ''' The flow heading follows the transient option frame as it stands when this runs.
    ''' </summary>
    Private Sub LoadTransientGridHeaders()
        Dim ThisTransient As Integer
        Dim I As Integer
        For ThisTransient = 0 To 1
            Select Case ThisTransient
                Case 0 'pipe and junction
                    ' The row limit is set to 1 before the headers are built. Load_BranchData then
                    ' enlarges the grid to fit the stored points.
                    CommonControls.SetGridMaxRows(GRD_TransientData_FirstTransient, 1)

                    With GRD_TransientData_FirstTransient
                        .Cols = 3
                        .RowHeight(0) = 30
                        .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                        .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")"
                        ' Option 0 of the transient frame gives an absolute mass flow heading with
                        ' the current flow unit text; any other option gives a
                        ' percent-of-steady-state heading.
                        If CommonControls.GetOption(FRM_TransientData, -1) = 0 Then
                            .TextMatrix(0, 2) = "Mass Flow " & vbCrLf & "(" & CMB_FlowUnits.Text & ")"
                        Else
                            .TextMatrix(0, 2) = "% Flow of" & vbCrLf & "Steady State"
                        End If
                        ' Column 0 numbers the data rows from 1.
                        For I = 1 To .Rows - 1
                            .TextMatrix(I, 0) = ToSTR(I)
                        Next I

                        .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom

                        .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                        .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom

                        ' The column widths are calculated here, before the first grid's flow
                        ' column is widened to at least 54.
                        SizeGridGenericTopBottomRowsOnly(GRD_TransientData_FirstTransient, 10, 0)

                        If .ColWidth(2) < 54 Then .ColWidth(2) = 54
                    End With
                Case 1 'junction data
                    CommonControls.SetGridMaxRows(GRD_TransientData_SecondTransient, 1)

                    With GRD_TransientData_SecondTransient
                        .Cols = 3

                        .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                        .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")"

                        If CommonControls.GetOption(FRM_TransientData, -1) = 0 Then
                            .TextMatrix(0, 2) = "Mass Flow " & vbCrLf & "(" & CMB_FlowUnits.Text & ")"
                        Else
                            .TextMatrix(0, 2) = "% Flow of" & vbCrLf & "Steady State"
                        End If
                        For I = 1 To .Rows - 1
                            .TextMatrix(I, 0) = ToSTR(I)
                        Next I

                        .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom

                        .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                        .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom

                        SizeGridGenericTopBottomRowsOnly(GRD_TransientData_SecondTransient, 10, 0)
                    End With


            End Select

        Next ThisTransient

    End Sub

    ''' <summary>
    ''' Copies the form's current entries back into FormJctObj first, so the undefined-items list
    ''' reflects unsaved edits.
    ''' </summary>
    Private Sub UpdateStatusList()
        If EXE_Mode = True Then On Error Resume Next
        Transfer_Branch_Data()
        FormJctObj.ShowSpecWindowStatus(LST_Undefined)

    End Sub

    ''' <summary>
    ''' These combos must be filled before Load_BranchData, which selects stored units and the fluid
    ''' from them.
    ''' </summary>
    Private Sub Load_Units()
        Load_Temperature_Units(CMB_InitialTemperatureUnits)
        Load_Temperature_Units(CMB_BoundaryTemperatureUnits)
        Load_MassFlowRate_Units(CMB_FlowUnits)
        Load_ProjectFluids(CMB_Fluid)
    End Sub

    Private Sub BranchForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
    End Sub

    ''' <summary>
    ''' Double-clicking the form acts as an F2 key press.
    ''' </summary>
    Private Sub BranchForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        BranchForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub

    ''' <summary>
    ''' Entry point before the form is shown. It resets the jump targets and the cancel state,
    ''' builds the form layout and tab icons, then loads the junction data through New_JctLoad.
    ''' </summary>
    Public Sub SetupFormBeforeLoad()
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Call SetFormObj()
        Call SetTabIconImages()
        TAB_Specs.ImageList = TabIcons
        Call ArrangeForm()
        Call New_JctLoad()
    End Sub

    'opens a new form with default data from the error check screen
    Private Sub New_JctLoad()

        ' Assigning Nothing to an Integer gives 0.
        Dim tmpindex As Integer = Nothing
        Dim tmpnum As Integer = Nothing


        If EXE_Mode Then On Error Resume Next

        BTN_Cancel.Enabled = True
        LoadFlag = True
        Popup = 0
        ' Index 0 stands for global edit or a template junction: no junction number is shown, and
        ' the data comes from JctObj(0).
        If CurrentJctIndex = 0 Then
            'set up globals
            SetGlblEdt()
            'then make a duplicate data from the error check screen
            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                ' Custom junction review copies the whole template; other uses take only its icon
                ' and rotation.
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With
                ' In global edit, a pipe entry with number 0 is added to both the template and the
                ' form copy.
                If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then
                    JctObj(0).AddPipe(0, 0, False)
                    FormJctObj.AddPipe(0, 0, False)
                End If
            End If
        Else
            ' Connected pipes are refreshed on the source junction before it is copied, so the
            ' copy carries its current connections.
            tmpindex = JctObj(CurrentJctIndex).SetConnectedPipes(True)
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)

            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)

            FormJctObj.JctIndex = CurrentJctIndex
            ' The specific-type data stores the junction index as a negative value.
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        'Setup the Grid
        'special code for this grid only
        GRD_PipeData.Cols = 4

        ' Units and lists are loaded before Load_BranchData, because it matches stored values
        ' against these combos.
        Load_Units()
        LoadCustomData(CMB_CustomList, 1)
        LoadJctsIntoCombo(CMB_SameAs, 1, False, FormJctObj.Number, False, False, True, False)

        ' If this junction has parent scenario data, an entry for it is inserted at the top of the
        ' same-as list without selecting it. For index 0 the lookup uses JctObj(0)'s number.
        tmpnum = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If tmpnum > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", tmpnum)
            CMB_SameAs.SelectedIndex = -1
        End If


        ' A FillGrid of -1 makes Load_BranchData rebuild the pipe grid from FormJctObj.
        FillGrid = -1
        Load_BranchData()

        ' Places the grid cursor on the first pipe row, or on the header row when there are no
        ' pipes.
        GRD_PipeData.Col = 1
        If FormJctObj.NumberOfPipes > 0 Then
            GRD_PipeData.Row = 1
        Else
            GRD_PipeData.Row = 0
        End If


        ' Review modes and read-only scenarios disable editing; the no-jump mode only disables the
        ' jump button.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            SetupReadOnly()
        ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            SetupReadOnly()
        ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
            BTN_Jump.Enabled = False
        End If

        ' Selects the whole junction number so that typing replaces it.
        TXT_JctNumber.SelectionStart = 0
        TXT_JctNumber.SelectionLength = Len(TXT_JctNumber.Text)

        ' LoadFlag stays True for the whole load and is cleared only here.
        LoadFlag = False
        'this is so this form is not closed behind splash screen

        CloseFormFlag = False
        ' The F2 call below re-runs the key handler, as a real key press would.
        HighlightOn = CheckHighlight()

        'check the F2 to let know there can be hot keys
        BranchForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))

        ' A blank elevation is filled from the last elevation data entered.
        If Len(TXT_Elevation.Text) = 0 Then
            SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub

    ''' <summary>
    ''' Blanks and disables the junction number and the jump button, since a global edit covers no
    ''' single junction.
    ''' </summary>
    Private Sub SetGlblEdt()
        TXT_JctNumber.Text = ""
        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        BTN_Jump.Enabled = False
    End Sub

End Class
