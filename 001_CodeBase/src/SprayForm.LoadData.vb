' Fills the spray junction form's controls from the junction object held in FormJctObj.
' Load_SprayData loads, in order, the pipe grid, the back-pressure and temperature fields, the
' geometry and loss options, the areas, two transient grids, the event combos, constraints, cost
' options and design alerts. It then calls the tab-indicator checks. LoadTransientGridHeaders sets
' the transient grid headings from the loss model and data-mode options that are checked at the
' moment it runs, so Load_SprayData calls it only after those options are set. UpdateStatusList
' first copies the form's values back into the object and then refreshes the undefined-items list.
' Option Compare Text makes string comparisons here, such as the design-factor test,
' case-insensitive.
Option Compare Text

Imports System.Math
Imports System.Web.HttpUtility
Imports DevExpress.XtraCharts
Imports C1.C1Report

Partial Friend Class SprayForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform

#Region "Spray Junction Form"

    Private Sub Load_SprayData()
        ' Errors are skipped line by line only when EXE_Mode is set; otherwise any error stops the
        ' load and reaches the caller.
        If EXE_Mode Then On Error Resume Next

        ' Only cell content is cleared, so values from a previous load cannot stay in rows past
        ' the new data points.
        GRD_TransientData_FirstTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        GRD_TransientData_SecondTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

        Dim i As Integer
        Dim iCount As Integer
        Dim NumPipes As Integer
        Dim PipeIndex As Integer
        Dim ID As Integer
        Dim bChanged As Boolean
        Dim j As Integer

        Call JUNCTION.SetupJctName(Me)
        ' NumPipes starts from the grid's current row count minus the header row. It is replaced
        ' below only when FillGrid is -1, and the result feeds SizeGrid.
        If GRD_PipeData.Rows > 1 Then NumPipes = GRD_PipeData.Rows - 1

        Me.TXT_FlowArea.Text = ""
        Me.TXT_Loss.Text = ""
        Me.TXT_BackPressure.Text = ""
        ' The snapshot stays empty unless the junction has a custom name; otherwise it holds the
        ' type data that BuildJctTypeData(True) returns right after the custom combo is set.
        OriginalCustomData = ""
        If Not EmptyString(FormJctObj.CustomName) Then
            Call CUSTOM.SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JSpray.BuildJctTypeData(True)
        End If

        With FormJctObj.JSpray
            'Initialize Focus Variables
            For i = 0 To 2
                ColOnFocus(i) = 0
                RowOnFocus(i) = 0
            Next i

            ' The grid always keeps one header row, so N pipes need N+1 rows. For example, 3 pipes
            ' give 4 rows. At least 2 rows are kept even with no pipes, and junction index 0 gets
            ' a single placeholder row.
            If FillGrid = -1 Then     'Load Pipe Data
                GRD_PipeData.Rows = 1
                If CurrentJctIndex > 0 Then
                    NumPipes = FormJctObj.NumberOfPipes
                    If NumPipes >= 1 Then
                        GRD_PipeData.Rows = NumPipes + 1
                    Else
                        GRD_PipeData.Rows = 2
                    End If
                Else
                    NumPipes = 1
                    GRD_PipeData.Rows = NumPipes + 1
                End If
            End If

            Me.TXT_BackPressure.Text = ""
            ' The number is written only when the units combo call returns True, so a unit that
            ' cannot be selected leaves the value blank rather than showing it beside the wrong
            ' units.
            bChanged = Change_ComboBox_ListIndex(Me.CMB_BackPressureUnits, .ExitPressureUnits, False, False, False)
            If bChanged Then Me.TXT_BackPressure.Text = ToSTR(.ExitPressure)
            ' When heat transfer is not modeled, the temperature text is blanked and its text box,
            ' units combo and label are all disabled.
            If OUTPUT.IsHeatTransferModeled Then
                Me.TXT_BackTemperature.Text = ""
                bChanged = Change_ComboBox_ListIndex(Me.CMB_BackTemperatureUnits, .ExitTemperatureUnits, False, False, False)
                If bChanged Then Me.TXT_BackTemperature.Text = ToSTR(.ExitTemperature)
            Else
                Me.TXT_BackTemperature.Text = ""
                Me.TXT_BackTemperature.Enabled = False
                Me.CMB_BackTemperatureUnits.Enabled = False
                Me.LBL_BackTemperature.Enabled = False
            End If

            ' SprayType 0 checks the nozzle option and 1 checks the sparger option; any other
            ' value checks neither button.
            Select Case .SprayType
                Case 0   'Nozzle
                    Me.OPT_Geometry_SprayNozzle.Checked = True
                Case 1   'Sparger
                    Me.OPT_Geometry_Sparger.Checked = True
            End Select
            ' Only LossType 0, 1 and 3 map to a button, so any other value leaves the loss options
            ' as they were.
            Select Case .LossType
                Case 0   'Cd Spray
                    Me.OPT_Loss_CdSpray.Checked = True
                Case 1   'K Fire Sprinkler
                    Me.OPT_Loss_KFireSprinkler.Checked = True
                Case 3   'Resistance Curve
                    Me.OPT_Loss_ResistanceCurve.Checked = True
            End Select

            Select Case .LossType
                Case 0   'Cd Spray
                    ' For Cd the loss text is written only when LossValue is zero or more, while
                    ' the K case below writes it unconditionally.
                    If .LossValue >= 0 Then Me.TXT_Loss.Text = ToSTR(.LossValue)
                    Select Case .SprayType
                        Case 0   'Nozzle
                            OPT_Geometry_SprayNozzle.Checked = True
                        Case 1   'Sparger
                            OPT_Geometry_Sparger.Checked = True
                    End Select
                    ' GetOption reads back which geometry button is now checked, so the
                    ' sparger-hole count appears only for a sparger; a negative stored count shows
                    ' as blank.
                    If GetOption(Me.FRM_Geometry, -1) = 1 Then      'Sparger is checked
                        If .SpargerHoles >= 0 Then
                            Me.TXT_SpargerHoles.Text = ToSTR(.SpargerHoles)
                        Else
                            Me.TXT_SpargerHoles.Text = ""
                        End If
                    End If
                Case 1                      'K Fire Sprinkler
                    Me.TXT_Loss.Text = ToSTR(.LossValue)
                    If GetOption(Me.FRM_Geometry, -1) = 1 Then      'Sparger is checked
                        If .SpargerHoles >= 0 Then
                            Me.TXT_SpargerHoles.Text = ToSTR(.SpargerHoles)
                        Else
                            Me.TXT_SpargerHoles.Text = ""
                        End If
                    End If
                Case 3   'Resistance Curve
                    ' The handler is called directly because CheckedChanged fires only on a
                    ' change, so its work would not run if the resistance-curve button was already
                    ' checked.
                    OPT_Loss_ResistanceCurve_CheckedChanged(OPT_Loss_ResistanceCurve, New System.EventArgs())
            End Select

            Me.TXT_FlowArea.Text = ""
            ' Each area is loaded only when its stored units pass UnitsExist; otherwise both the
            ' text and the combo keep their cleared or current state.
            If UnitsExist(.FlowAreaUnits) Then
                bChanged = Change_ComboBox_ListIndex(Me.CMB_FlowAreaUnits, .FlowAreaUnits, False, False, False)
                Me.TXT_FlowArea.Text = ToSTR(.FlowArea)
            End If
            Me.TXT_RestrictedArea.Text = ""
            If UnitsExist(.RestrictedAreaUnits) Then
                bChanged = Change_ComboBox_ListIndex(Me.CMB_RestrictedAreaUnits, .RestrictedAreaUnits, False, False, False)
                Me.TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
            End If
        End With

        If FillGrid = -1 Then     'Load Pipe Data
            If CurrentJctIndex = 0 Then
                With GRD_PipeData
                    ' Junction index 0 has no real pipes, so a single placeholder row reads "All",
                    ' "In", with zero K values.
                    .set_TextMatrix(1, 0, "All")
                    .set_TextMatrix(1, 1, "In")
                    .set_TextMatrix(1, 2, "0")
                    .set_TextMatrix(1, 3, "0")
                End With
            Else
                With GRD_PipeData
                    For i = 1 To .Rows - 1
                        ' The sign of PipeNumber gives the direction, and its absolute value is
                        ' the label. For example, -7 stores row data 7, shows "7" and marks the
                        ' row "Out".
                        .set_RowData(i, Abs(FormJctObj.PipeNumber(i)))
                        .set_TextMatrix(i, 0, ToSTR((Abs(FormJctObj.PipeNumber(i)))))

                        If FormJctObj.PipeNumber(i) > 0 Then
                            .set_TextMatrix(i, 1, "In")
                        Else
                            .set_TextMatrix(i, 1, "Out")
                        End If
                        PipeIndex = PipeIndexFromTag(FormJctObj.PipeNumber(i))
                        ' When PipeIndexFromTag gives 0, both K columns show "0". Otherwise each K
                        ' is shown only if it is positive, and "0" replaces zero or negative
                        ' values.
                        If PipeIndex = 0 Then
                            .set_TextMatrix(i, 2, "0")
                            .set_TextMatrix(i, 3, "0")
                        Else
                            If FormJctObj.JSpray.K_In(i) > 0 Then
                                .set_TextMatrix(i, 2, ToSTR(FormJctObj.JSpray.K_In(i)))
                            Else
                                .set_TextMatrix(i, 2, "0")
                            End If
                            If FormJctObj.JSpray.K_Out(i) > 0 Then
                                .set_TextMatrix(i, 3, ToSTR(FormJctObj.JSpray.K_Out(i)))
                            Else
                                .set_TextMatrix(i, 3, "0")
                            End If
                        End If
                    Next i
                    .set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                End With
            End If
        End If

        ' NumPipes here is either the grid-derived count from the top of the method or the value
        ' set in the FillGrid branch.
        Call SizeGrid(NumPipes)

        With FormJctObj.JSpray
            'Initialize grids
            Call LoadTransientGridHeaders()

            'Fill grids with transient data
            iCount = 0
            ' The loop visits transient 0 then transient 1. Each has its own grid and repeat
            ' checkbox, but both are filled in the same way.
            Do Until iCount = 2
                Select Case iCount
                    Case 0          'First transient
                        With GRD_TransientData_FirstTransient
                            ' The grid is resized to the number of stored points, and rows
                            ' 1..NumDataPoints then receive time in column 1 and value in column
                            ' 2.
                            Call ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, FormJctObj.JSpray.TransientData(iCount).NumDataPoints, 1)
                        End With
                        With .TransientData(iCount)
                            Dim tempResults As Single
                            For j = 1 To .NumDataPoints
                                ' Times already in the preferred units for index 24 are shown as
                                ' stored. Others are multiplied by the conversion factor and
                                ' formatted; a stored 2 with a factor of 60 is shown as 120.
                                If ParameterData.PreferredUnits(24) = .XUnits Then
                                    Me.GRD_TransientData_FirstTransient.set_TextMatrix(j, 1, ToSTR(.XValue(j)))
                                Else
                                    tempResults = .XValue(j) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24))
                                    Me.GRD_TransientData_FirstTransient.set_TextMatrix(j, 1, FormatStandard(tempResults, True))
                                End If
                                ' A value is shown only when it is above the threshold from
                                ' GetSpecialOutputFlags(0, True); values at or below it leave the
                                ' cell blank.
                                If .YValue(j, 1) > GetSpecialOutputFlags(0, True) Then
                                    Me.GRD_TransientData_FirstTransient.set_TextMatrix(j, 2, ToSTR(.YValue(j, 1)))
                                Else
                                    Me.GRD_TransientData_FirstTransient.set_TextMatrix(j, 2, "")
                                End If
                            Next
                        End With
                        Call SetCheckBox(CHK_RepeatTransient_FirstTransient, .RepeatTransient(iCount))
                    Case 1          'Second transient
                        With GRD_TransientData_SecondTransient
                            Call ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, FormJctObj.JSpray.TransientData(iCount).NumDataPoints, 1)
                        End With
                        With .TransientData(iCount)
                            Dim tempResults As Single
                            ' Same conversion and threshold rules as for the first transient,
                            ' written to the second grid.
                            For j = 1 To .NumDataPoints
                                If ParameterData.PreferredUnits(24) = .XUnits Then
                                    Me.GRD_TransientData_SecondTransient.set_TextMatrix(j, 1, ToSTR(.XValue(j)))
                                Else
                                    tempResults = .XValue(j) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24))
                                    Me.GRD_TransientData_SecondTransient.set_TextMatrix(j, 1, FormatStandard(tempResults, True))
                                End If
                                If .YValue(j, 1) > GetSpecialOutputFlags(0, True) Then
                                    Me.GRD_TransientData_SecondTransient.set_TextMatrix(j, 2, ToSTR(.YValue(j, 1)))
                                Else
                                    Me.GRD_TransientData_SecondTransient.set_TextMatrix(j, 2, "")
                                End If
                            Next
                        End With
                        Call SetCheckBox(CHK_RepeatTransient_SecondTransient, .RepeatTransient(iCount))
                End Select
                iCount = iCount + 1
            Loop
            ' Negative stored settings are written back to the object as 0, so the option
            ' selections below always find a matching case, namely absolute values and a specified
            ' start time.
            If .PctDependentValues < 0 Then .PctDependentValues = 0
            If .TransientSpecialCondition < 0 Then .TransientSpecialCondition = 0
            If .AbsoluteTime < 0 Then .AbsoluteTime = 0
            ' All three option frames are cleared first, so only the buttons checked below stay
            ' checked.
            Call ClearOptions(Me.FRM_TransientData)
            Call ClearOptions(Me.FRM_ApplyTransient)
            Call ClearOptions(Me.FRM_Event)

            Select Case .PctDependentValues
                Case 0   'Absolute values
                    OPT_AbsoluteTransient_Absolute.Checked = True
                Case 1   'Percent of steady state
                    OPT_AbsoluteTransient_Relative.Checked = True
            End Select
            Select Case .AbsoluteTime
                Case 0   'Specify time
                    OPT_StartTransient_Time.Checked = True
                Case 1   'Event single
                    OPT_StartTransient_Single.Checked = True
                Case 2   'Event dual cyclic
                    OPT_StartTransient_DualCyclic.Checked = True
                Case 3   'Event dual sequential
                    OPT_StartTransient_DualSequential.Checked = True
            End Select

            For iCount = 0 To 1
                Select Case iCount
                    Case 0  'Initiate Event
                        ' The first event is loaded for any event-based start (AbsoluteTime 1 to
                        ' 3), and the second only for the dual modes (2 or 3). For example,
                        ' AbsoluteTime 1 fills only the first-event combos.
                        If .AbsoluteTime >= 1 Then
                            Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)

                            ' A negative stored event parameter means no event is defined, so none
                            ' of that event's combos or its value text are touched.
                            If .EventParameter(iCount) >= 0 Then
                                ' AFTListGetIndex gives a negative index when the stored value
                                ' is not in the list, and then the selection is left unchanged.
                                i = CMB_EventParameter_FirstEvent.AFTListGetIndex(.EventParameter(iCount))
                                If i >= 0 Then CType(CMB_EventParameter_FirstEvent, ComboBox).SelectedIndex = i

                                i = CMB_EventOperator_FirstEvent.AFTListGetIndex(.EventOperator(iCount))
                                If i >= 0 Then CType(CMB_EventOperator_FirstEvent, ComboBox).SelectedIndex = i

                                ' As with back pressure, the event value text is written only when
                                ' its units combo accepts the stored units.
                                bChanged = Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, .EventValueUnits(iCount), False, False, False)
                                If bChanged Then TXT_EventValue_FirstEvent.Text = ToSTR(.EventValue(iCount))

                                i = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(.EventFirstLocation(iCount))
                                If i >= 0 Then
                                    CType(CMB_EventFirstLocation_FirstEvent, ComboBox).SelectedIndex = i
                                End If

                                i = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(.EventFirstObject(iCount))
                                If i >= 0 Then CType(CMB_EventFirstObject_FirstEvent, ComboBox).SelectedIndex = i

                                i = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(.EventSecondLocation(iCount))
                                If i >= 0 Then
                                    CType(CMB_EventSecondLocation_FirstEvent, ComboBox).SelectedIndex = i
                                End If

                                i = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(.EventSecondObject(iCount))
                                If i >= 0 Then CType(CMB_EventSecondObject_FirstEvent, ComboBox).SelectedIndex = i
                            End If
                        End If
                    Case 1  'Terminate event
                        If .AbsoluteTime >= 2 Then
                            Call LoadEventsinCombo(CMB_EventParameter_SecondEvent)

                            ' Same lookup rules as the initiating event, using slot 1 of the event
                            ' arrays.
                            If .EventParameter(iCount) >= 0 Then
                                i = CMB_EventParameter_SecondEvent.AFTListGetIndex(.EventParameter(iCount))
                                If i >= 0 Then CType(CMB_EventParameter_SecondEvent, ComboBox).SelectedIndex = i

                                i = CMB_EventOperator_SecondEvent.AFTListGetIndex(.EventOperator(iCount))
                                If i >= 0 Then CType(CMB_EventOperator_SecondEvent, ComboBox).SelectedIndex = i

                                bChanged = Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, .EventValueUnits(iCount), False, False, False)
                                If bChanged Then TXT_EventValue_SecondEvent.Text = ToSTR(.EventValue(iCount))

                                i = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(.EventFirstLocation(iCount))
                                If i >= 0 Then
                                    CType(CMB_EventFirstLocation_SecondEvent, ComboBox).SelectedIndex = i
                                End If

                                i = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(.EventFirstObject(iCount))
                                If i >= 0 Then CType(CMB_EventFirstObject_SecondEvent, ComboBox).SelectedIndex = i

                                i = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(.EventSecondLocation(iCount))
                                If i >= 0 Then
                                    CType(CMB_EventSecondLocation_SecondEvent, ComboBox).SelectedIndex = i
                                End If

                                i = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(.EventSecondObject(iCount))
                                If i >= 0 Then CType(CMB_EventSecondObject_SecondEvent, ComboBox).SelectedIndex = i
                            End If
                        End If
                End Select
            Next iCount

            ' Constraints are loaded and ticked only when automated sizing is used anywhere.
            ' Stored names not found in the list are skipped.
            If IsAutomatedSizingUsedAny() Then
                Call JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)

                For iCount = 1 To .NumConstraints
                    i = Find_ListBox_ListIndex(LST_Constraints, .ConstraintName(iCount), False, False)
                    If i >= 0 Then LST_Constraints.SetItemChecked(i, True)
                Next iCount
                ' The select-all, select-none and invert buttons are enabled only when the
                ' constraint list has at least one entry.
                Me.BTN_SelectConstraint_All.Enabled = (LST_Constraints.AFTList.Count > 0)
                Me.BTN_SelectConstraint_None.Enabled = (LST_Constraints.AFTList.Count > 0)
                Me.BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.AFTList.Count > 0)
            End If

            Call ClearOptions(Me.FRM_Sizing)
            ' OptimizeFlag 1 or any unlisted value leaves every cost option unchecked. Flag 3
            ' falls back to report-only when automated sizing is not used.
            Select Case .OptimizeFlag
                Case 0  'Return a cost but do not include in total
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2  'Calculate cost and include in report
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3  'Include cost in automated sizing and report
                    If IsAutomatedSizingUsedAny() Then
                        OPT_IncludeCost_All.Checked = True
                    Else : OPT_IncludeCost_CostReportOnly.Checked = True
                    End If
            End Select

            Call JUNCTION.FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With

        'Load design alert information
        With FormJctObj
            'Set up for design alerts - this is to refresh the data in the form
            'if the command is hit and values are closed with saving the data
            NumSaveDAIDs = .NumDesignAlerts
            ' ReDim gives indexes 0..NumSaveDAIDs; the copy fills 1..N and leaves slot 0 unused,
            ' matching the object's 1-based design-alert arrays.
            ReDim SaveDAIDs(NumSaveDAIDs)
            For i = 1 To .NumDesignAlerts
                SaveDAIDs(i) = .DesignAlertSetID(i)
            Next i

            ' The list is rebuilt first, and then only alerts with version 2 or higher are ticked,
            ' found by item data. Alerts whose ID is not in the list are skipped.
            Call DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
            For i = 1 To .NumDesignAlerts
                If .DesignAlertVersion(i) >= 2 Then
                    ID = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(i))
                    If ID >= 0 Then LST_DesignAlerts.SetItemChecked(ID, True)
                End If
            Next i
        End With

        ' The common junction data loads after everything specific to the spray form.
        Call JUNCTION.LoadCommonJctData(Me)

        RawDataFileName = FormJctObj.RawDataFileName

        ' The tab indicators run last so that they read the controls after all of the loading
        ' above.
        Call CheckTransientOnTab()
        Call CheckOptionalDataOnTab()
        Call CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' Shows image 4 on the optional tab when the design factor text is not exactly "1", compared
    ''' as text, or a special condition option at index 1 or above is checked; otherwise it removes
    ''' the image. For example, "1.0" shows the image.
    ''' </summary>
    Private Sub CheckOptionalDataOnTab()
        With TAB_Optional
            ' The tab caption is trimmed in place each time the check runs.
            TAB_Optional.Text = Trim(TAB_Optional.Text)
            If Me.TXT_DesignFactorJct.Text <> "1" Or GetOption(Me.FRM_SpecialCondition, -1) >= 1 Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets the headings, row numbers and alignment of both transient grids from the checked
    ''' loss-model and data-mode options. Loss-model options 2 and 3 only set the enabled state of
    ''' the transient frames and return before any heading is written or any grid is sized.
    ''' </summary>
    Private Sub LoadTransientGridHeaders()
        'Load the win-curve header information for the transient tab window
        Dim iRow As Integer
        Dim i As Integer

        'Sizing form
        Select Case GetOption(Me.FRM_LossModel, -1)
            Case 0, 1   'Cd or K
                Call EnableControlsInContainer(Me, Me.FRM_ApplyTransient, True, True, True)
                Call EnableControlsInContainer(Me, Me.FRM_Event, True, True, False)
                Call EnableControlsInContainer(Me, Me.FRM_TransientData, True, True, True)
            Case 2, 3   'Sizing resistance curve
                Call EnableControlsInContainer(Me, Me.FRM_ApplyTransient, False, True, True)
                Call EnableControlsInContainer(Me, Me.FRM_Event, False, False, True)
                Call EnableControlsInContainer(Me, Me.FRM_TransientData, False, True, True)
                Exit Sub
        End Select

        For iRow = 0 To 1
            Select Case iRow
                Case 0
                    With Me.GRD_TransientData_FirstTransient
                        ' The grid's base row count is set before the headings and row numbers are
                        ' written.
                        Call SetGridMaxRows(Me.GRD_TransientData_FirstTransient, 1)


                        .Cols = 3
                        .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
                        ' The time heading uses preferred-unit index 24, the same index
                        ' Load_SprayData converts time values to, so the heading matches the
                        ' displayed numbers.
                        .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")

                        ' Column 2's heading depends on both options. Absolute data shows the
                        ' quantity with units taken from the current combo text, and relative data
                        ' shows a percentage of steady state.
                        If GetOption(Me.FRM_TransientData, -1) = 0 Then     'Absolute data
                            Select Case GetOption(Me.FRM_LossModel, -1)
                                Case 0  'CdA
                                    ' The units in the heading come from the flow-area combo's
                                    ' current text, so that combo must already hold the stored
                                    ' units when this runs.
                                    .set_TextMatrix(0, 2, "CdA" & vbCrLf & "(" & CType(CMB_FlowAreaUnits, ComboBox).Text & ")")
                                Case 1  'K
                                    .set_TextMatrix(0, 2, "K (" & CType(CMB_SprinklerFlowUnits, ComboBox).Text & " per" & vbCrLf & "sqrt " & CType(CMB_SprinklerPressureUnits, ComboBox).Text & ")")
                            End Select
                        Else                                            'Relative values
                            Select Case GetOption(Me.FRM_LossModel, -1)
                                Case 0  '% CdA of Steady State
                                    .set_TextMatrix(0, 2, "% CdA" & vbCrLf & "of Steady State")
                                Case 1  '% K Sprinkler of Steady State
                                    .set_TextMatrix(0, 2, "% K Sprinkler" & vbCrLf & "of Steady State")
                                Case 2  'LossMult
                                    .set_TextMatrix(0, 2, "Loss" & vbCrLf & "Multiplier")
                                Case Else
                            End Select
                        End If

                        'Set sequential timestep
                        For i = 1 To .Rows - 1
                            ' Column 0 numbers the data rows 1, 2, 3, and so on, up to the row
                            ' count set by SetGridMaxRows.
                            .set_TextMatrix(i, 0, ToSTR(i))
                        Next i

                        'Set text alignment
                        .set_FixedAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        ' The fixed heading cells are centered, while the time and value columns
                        ' are right-aligned so the numbers line up.
                        .set_FixedAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
                        .set_ColAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
                    End With

                Case 1
                    With Me.GRD_TransientData_SecondTransient
                        ' Same layout as the first transient grid, applied to the second grid.
                        Call SetGridMaxRows(Me.GRD_TransientData_SecondTransient, 1)


                        .Cols = 3
                        .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
                        .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")

                        If GetOption(Me.FRM_TransientData, -1) = 0 Then     'Absolute data
                            Select Case GetOption(Me.FRM_LossModel, -1)
                                Case 0  'CdA
                                    .set_TextMatrix(0, 2, "CdA" & vbCrLf & "(" & CType(CMB_FlowAreaUnits, ComboBox).Text & ")")
                                Case 1  'K
                                    .set_TextMatrix(0, 2, "K (" & CType(CMB_SprinklerFlowUnits, ComboBox).Text & " per" & vbCrLf & "sqrt " & CType(CMB_SprinklerPressureUnits, ComboBox).Text & ")")
                            End Select
                        Else                                            'Relative values
                            Select Case GetOption(Me.FRM_LossModel, -1)
                                Case 0  '% CdA of Steady State
                                    .set_TextMatrix(0, 2, "% CdA" & vbCrLf & "of Steady State")
                                Case 1  '% K Sprinkler of Steady State
                                    .set_TextMatrix(0, 2, "% K Sprinkler" & vbCrLf & "of Steady State")
                                Case 2  'LossMult
                                    .set_TextMatrix(0, 2, "Loss" & vbCrLf & "Multiplier")
                                Case Else
                            End Select
                        End If

                        'Set sequential timestep
                        For i = 1 To .Rows - 1
                            .set_TextMatrix(i, 0, ToSTR(i))
                        Next i

                        'Set text alignment
                        .set_FixedAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
                        .set_ColAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
                    End With
            End Select
        Next iRow

        ' Each grid is passed to the sizing routine through a local variable and is then assigned
        ' back to the form field.
        Dim fgvTemp As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        fgvTemp = Me.GRD_TransientData_FirstTransient
        Call SizeGridGenericTopBottomRowsOnly(fgvTemp, 10, 0)
        Me.GRD_TransientData_FirstTransient = fgvTemp
        fgvTemp = Me.GRD_TransientData_SecondTransient
        Call SizeGridGenericTopBottomRowsOnly(fgvTemp, 10, 0)
        Me.GRD_TransientData_SecondTransient = fgvTemp
    End Sub

    Private Sub UpdateStatusList()
        If EXE_Mode Then On Error Resume Next

        ' The form's values are copied into the junction object first, so the status list reflects
        ' unsaved edits rather than the last stored state.
        Call Transfer_Spray_Data()
        Call FormJctObj.ShowSpecWindowStatus(Me.LST_Undefined)
    End Sub

#End Region

End Class
