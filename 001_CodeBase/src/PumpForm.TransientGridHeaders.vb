' Builds the header row and the row labels of the two transient data grids on the pump form, based
' on the option groups currently selected on the form. Everything is done in one routine, which
' branches on a mode selector. Most branches give three columns: a row label, time or speed, and a
' driven quantity. The four-quadrant branches give angle rows instead, numbered from the angle
' increment text box. Header text takes its unit labels from the form's unit combo boxes or from
' ParameterData, so this routine must run again after any of those selections change. Both grids
' are resized together at the end.
Imports C1.Win.C1FlexGrid.Classic

Partial Class PumpForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works by writing straight into each grid's TextMatrix. Row 0 gets the header captions, and
    ''' column 0 of the following rows gets the labels. Headers are two lines joined with vbCrLf. A
    ''' header cell that no branch assigns keeps whatever text it already had, so stale captions
    ''' stay when an option value matches no Case.
    ''' </summary>
    Private Sub LoadTransientGridHeaders()
        ' Degrees between neighbouring angle rows, found as 360 divided by the increment count.
        ' Being a Single, it carries small rounding errors that the "##0.000" format hides.
        Dim angle As Single
        ' Number of angle increments read from TXT_NumAngleIncr. A value of zero or less aborts
        ' the routine before any division happens.
        Dim n As Integer
        ' i selects which grid a block configures (0 = first, 1 = second). ii walks the data rows
        ' below the header row.
        Dim i, ii As Integer
        ' Mode selector for the outer Select Case. Each value picks a different header layout for
        ' the two grids.
        Dim gridindx As Integer = 0
        ' Values 0 and 1 share a branch. Value 2 is speed/torque. Values 3 and 7 are four-quadrant
        ' angle tables. Value 4 is time/speed plus an angle table. Value 5 is speed/torque only.
        ' Value 6 is speed/torque followed by an angle table.
        Select Case gridindx
            Case 0, 1
                ' Two passes, one per grid, so that both grids end up with identical time-based
                ' headers. The two Case blocks below are copies of each other and must be edited
                ' together.
                For i = 0 To 1
                    Select Case i
                        Case 0
                            '************************
                            'First Transient Data Grid
                            '************************
                            SetGridMaxRows(GRD_TransientData_FirstTransient, 1)
                            ' First grid: three columns holding data point, time, and the driven
                            ' quantity picked by the nested option checks below.
                            With GRD_TransientData_FirstTransient
                                .Cols = 3
                                .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                                ' The unit text from ParameterData.PreferredUnits(24) goes inside
                                ' the Time header's parentheses. The header therefore reflects the
                                ' unit setting at the moment this routine runs.
                                .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")"
                                ' A value of 0 from the FRM_TransientData option gives absolute
                                ' headers with units. Any other value gives headers expressed as a
                                ' percentage of steady state, with no unit text.
                                If GetOption(FRM_TransientData, -1) = 0 Then
                                    ' The FRM_Type option decides what column 2 holds. Value 0
                                    ' defers to the speed and control options. Values 1 to 4 name
                                    ' a flow or rise quantity directly. Any other value leaves
                                    ' column 2's caption untouched.
                                    Select Case GetOption(FRM_Type, -1)
                                        Case 0
                                            ' With FRM_Type 0, speed option 0 labels column 2 as
                                            ' percent speed. Speed option 1 hands the choice to
                                            ' the control option. Any other speed value leaves the
                                            ' caption as it was.
                                            Select Case GetOption(FRM_Speed, -1)
                                                Case 0
                                                    .TextMatrix(0, 2) = "Speed" & vbCrLf & "(Percent)"
                                                Case 1
                                                    ' The control option picks the controlled variable,
                                                    ' and its units come from CMB_ControlSetpointUnits.
                                                    ' Values 1 to 6 are mapped, listed here in the order
                                                    ' 3, 4, 1, 2, 5, 6. For example, control value 4
                                                    ' with "psig" in the combo yields "Disch. Pressure"
                                                    ' over "(psig)". A value of 0 or above 6 sets no
                                                    ' caption.
                                                    Select Case GetOption(FRM_Control, -1)
                                                        Case 3
                                                            .TextMatrix(0, 2) = "Disch. Head" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")"
                                                        Case 4
                                                            .TextMatrix(0, 2) = "Disch. Pressure" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")"
                                                        Case 1
                                                            .TextMatrix(0, 2) = "Vol. Flow" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")"
                                                        Case 2
                                                            .TextMatrix(0, 2) = "Mass Flow" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")"
                                                        Case 5
                                                            .TextMatrix(0, 2) = "Suction Head" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")"
                                                        Case 6
                                                            .TextMatrix(0, 2) = "Suction Pressure" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")"
                                                    End Select
                                            End Select
                                        ' For FRM_Type 1 to 4, units come from
                                        ' CMB_FlowPressureUnits rather than the control setpoint
                                        ' combo. Types 3 and 4 are listed out of numeric order,
                                        ' which has no effect on matching.
                                        Case 1
                                            .TextMatrix(0, 2) = "Vol. Flow" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")"
                                        Case 2
                                            .TextMatrix(0, 2) = "Mass Flow" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")"
                                        Case 4
                                            .TextMatrix(0, 2) = "Pressure Rise" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")"
                                        Case 3
                                            .TextMatrix(0, 2) = "Head Rise" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")"
                                    End Select
                                Else
                                    ' Percent-of-steady-state variant of the same decision tree.
                                    ' It must map the same option values to the same quantities as
                                    ' the absolute branch above, so that switching
                                    ' FRM_TransientData only changes the wording.
                                    Select Case GetOption(FRM_Type, -1)
                                        Case 0
                                            Select Case GetOption(FRM_Speed, -1)
                                                Case 0
                                                    .TextMatrix(0, 2) = "% Speed of" & vbCrLf & "Steady State"
                                                Case 1
                                                    Select Case GetOption(FRM_Control, -1)
                                                        Case 3
                                                            .TextMatrix(0, 2) = "% Disch. Head" & vbCrLf & "Steady State"
                                                        Case 4
                                                            .TextMatrix(0, 2) = "% Disch. Pressure" & vbCrLf & "Steady State"
                                                        Case 1
                                                            .TextMatrix(0, 2) = "% Vol. Flow" & vbCrLf & "Steady State"
                                                        Case 2
                                                            .TextMatrix(0, 2) = "% Mass Flow" & vbCrLf & "Steady State"
                                                        Case 5
                                                            .TextMatrix(0, 2) = "% Suction Head" & vbCrLf & "Steady State"
                                                        Case 6
                                                            .TextMatrix(0, 2) = "% Suction Pressure" & vbCrLf & "Steady State"
                                                    End Select
                                            End Select
                                        Case 1
                                            .TextMatrix(0, 2) = "% Vol. Flow of" & vbCrLf & "Steady State"
                                        Case 2
                                            .TextMatrix(0, 2) = "% Mass Flow of" & vbCrLf & "Steady State"
                                        Case 4
                                            .TextMatrix(0, 2) = "% Pressure Rise of" & vbCrLf & "Steady State"
                                        Case 3
                                            .TextMatrix(0, 2) = "% Head Rise of" & vbCrLf & "Steady State"
                                    End Select
                                End If
                                ' Numbers the data rows 1, 2, 3… in column 0 using whatever row
                                ' count the grid has after SetGridMaxRows. Column 0 of row 0 keeps
                                ' the "Data Point" caption.
                                For ii = 1 To .Rows - 1
                                    .TextMatrix(ii, 0) = ToSTR(ii)
                                Next ii
                                ' Fixed (header) cells are bottom-aligned, so one-line and
                                ' two-line captions share a baseline.
                                .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                                .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                                .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                                ' Row labels are centred, while the numeric time and value columns
                                ' are right-aligned so decimal places line up.
                                .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                                .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                                .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                            End With
                        Case 1
                            '*************************
                            'Second Transient Data Grid
                            '*************************
                            SetGridMaxRows(GRD_TransientData_SecondTransient, 1)
                            ' Second grid is set up with the same captions, numbering and
                            ' alignment as the first. Any change to the first block has to be
                            ' repeated here.
                            With GRD_TransientData_SecondTransient
                                .Cols = 3
                                .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                                .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")"
                                ' Same FRM_TransientData test as for the first grid. Both grids
                                ' therefore always agree on absolute versus percent headers when
                                ' this branch runs.
                                If GetOption(FRM_TransientData, -1) = 0 Then
                                    Select Case GetOption(FRM_Type, -1)
                                        Case 0
                                            Select Case GetOption(FRM_Speed, -1)
                                                Case 0
                                                    .TextMatrix(0, 2) = "Speed" & vbCrLf & "(Percent)"
                                                Case 1
                                                    Select Case GetOption(FRM_Control, -1)
                                                        Case 3
                                                            .TextMatrix(0, 2) = "Disch. Head" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")"
                                                        Case 4
                                                            .TextMatrix(0, 2) = "Disch. Pressure" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")"
                                                        Case 1
                                                            .TextMatrix(0, 2) = "Vol. Flow" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")"
                                                        Case 2
                                                            .TextMatrix(0, 2) = "Mass Flow" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")"
                                                        Case 5
                                                            .TextMatrix(0, 2) = "Suction Head" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")"
                                                        Case 6
                                                            .TextMatrix(0, 2) = "Suction Pressure" & vbCrLf & "(" & CMB_ControlSetpointUnits.Text & ")"
                                                    End Select
                                            End Select
                                        Case 1
                                            .TextMatrix(0, 2) = "Vol. Flow" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")"
                                        Case 2
                                            .TextMatrix(0, 2) = "Mass Flow" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")"
                                        Case 4
                                            .TextMatrix(0, 2) = "Pressure Rise" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")"
                                        Case 3
                                            .TextMatrix(0, 2) = "Head Rise" & vbCrLf & "(" & CMB_FlowPressureUnits.Text & ")"
                                    End Select
                                Else
                                    Select Case GetOption(FRM_Type, -1)
                                        Case 0
                                            Select Case GetOption(FRM_Speed, -1)
                                                Case 0
                                                    .TextMatrix(0, 2) = "% Speed of" & vbCrLf & "Steady State"
                                                Case 1
                                                    Select Case GetOption(FRM_Control, -1)
                                                        Case 3
                                                            .TextMatrix(0, 2) = "% Disch. Head" & vbCrLf & "Steady State"
                                                        Case 4
                                                            .TextMatrix(0, 2) = "% Disch. Pressure" & vbCrLf & "Steady State"
                                                        Case 1
                                                            .TextMatrix(0, 2) = "% Vol. Flow" & vbCrLf & "Steady State"
                                                        Case 2
                                                            .TextMatrix(0, 2) = "% Mass Flow" & vbCrLf & "Steady State"
                                                        Case 5
                                                            .TextMatrix(0, 2) = "% Suction Head" & vbCrLf & "Steady State"
                                                        Case 6
                                                            .TextMatrix(0, 2) = "% Suction Pressure" & vbCrLf & "Steady State"
                                                    End Select
                                            End Select
                                        Case 1
                                            .TextMatrix(0, 2) = "% Vol. Flow of" & vbCrLf & "Steady State"
                                        Case 2
                                            .TextMatrix(0, 2) = "% Mass Flow of" & vbCrLf & "Steady State"
                                        Case 4
                                            .TextMatrix(0, 2) = "% Pressure Rise of" & vbCrLf & "Steady State"
                                        Case 3
                                            .TextMatrix(0, 2) = "% Head Rise of" & vbCrLf & "Steady State"
                                    End Select
                                End If
                                ' Same row numbering as the first grid, based on the second grid's
                                ' own row count.
                                For ii = 1 To .Rows - 1
                                    .TextMatrix(ii, 0) = ToSTR(ii)
                                Next ii
                                .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                                .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                                .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                                .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                                .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                                .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                            End With
                    End Select
                Next i
            ' Speed/torque layout, applied to the first grid only. The second grid is not touched
            ' by this branch.
            Case 2
                ' Only FRM_Event values of 2 or more rebuild the first grid here. Smaller values
                ' leave both grids as they were, apart from the resize at the end.
                If GetOption(FRM_Event, -1) >= 2 Then
                    i = 0
                    With GRD_TransientData_FirstTransient
                        .Cols = 3
                        ' In this branch Cols is set before SetGridMaxRows, the reverse of the
                        ' order used in the time-based branch. The numbering loop below uses the
                        ' row count that results.
                        SetGridMaxRows(GRD_TransientData_FirstTransient, 1)
                        .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                        .TextMatrix(0, 1) = "Speed" & vbCrLf & "(Percent)"
                        ' AddParen is given the torque combo text to build the unit suffix of the
                        ' torque caption.
                        .TextMatrix(0, 2) = "Motor or Driver" & vbCrLf & "Torque " & AddParen(CMB_TorqueUnits.Text, False)
                        For ii = 1 To .Rows - 1
                            .TextMatrix(ii, 0) = ToSTR(ii)
                        Next ii
                        .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                        .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                    End With
                End If
            ' Four-quadrant layout. Only the grid matching the current four-quadrant tab receives
            ' angle rows, then the second grid may be rebuilt as speed/torque.
            Case 3, 7
                ' A negative tab index ends the routine at once. That also skips the closing
                ' SizeGridGenericTopBottomRowsOnly calls, so neither grid is resized on that path.
                i = GetFourQuadTabIndex()
                If i < 0 Then Exit Sub
                Select Case i
                    Case 0
                        '************************
                        'First Transient Data Grid
                        '************************
                        With GRD_TransientData_FirstTransient
                            .Cols = 3
                            SetGridMaxRows(GRD_TransientData_FirstTransient, 1)
                            ' Each angle row carries an FH and an FB value in the two right-hand
                            ' columns.
                            .TextMatrix(0, 0) = "Angle"
                            .TextMatrix(0, 1) = "FH"
                            .TextMatrix(0, 2) = "FB"
                            ' The increment count is read from TXT_NumAngleIncr using CInteger
                            ' with False as its second argument.
                            n = CInteger(TXT_NumAngleIncr.Text, False)
                            ' Column 0 is cleared first. If the count turns out invalid and the
                            ' routine exits, no leftover angle labels from an earlier count
                            ' remain.
                            For ii = 1 To .Rows - 1
                                .TextMatrix(ii, 0) = ""
                            Next ii
                            ' The n > 0 guard prevents a division by zero. On failure the routine
                            ' exits with the headers set and column 0 blank, and without the final
                            ' grid sizing.
                            If n > 0 Then
                                angle = 360 / n
                            Else
                                Exit Sub
                            End If
                            ' Rows is one header row plus n + 1 angle rows, so both 0 and 360
                            ' degrees appear. For example, "36" gives angle = 10 and Rows = 38.
                            ' Rows 1 to 37 are then labelled 0.000, 10.000 … 360.000.
                            .Rows = CInteger(TXT_NumAngleIncr.Text, False) + 2
                            For ii = 1 To .Rows - 1
                                ' Row ii shows (ii − 1) × angle. With n = 7, angle ≈ 51.42857, so
                                ' row 2 reads "51.429" and row 8 reads "360.000".
                                .TextMatrix(ii, 0) = Format((ii - 1) * angle, "##0.000")
                            Next ii
                            .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                            .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                            .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                            .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                            .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                            .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                        End With
                    Case 1
                        '*************************
                        'Second Transient Data Grid
                        '*************************
                        With GRD_TransientData_SecondTransient
                            ' Same angle table as above, built on the second grid when the second
                            ' four-quadrant tab is active.
                            .Cols = 3
                            SetGridMaxRows(GRD_TransientData_SecondTransient, 1)
                            .TextMatrix(0, 0) = "Angle"
                            .TextMatrix(0, 1) = "FH"
                            .TextMatrix(0, 2) = "FB"
                            n = CInteger(TXT_NumAngleIncr.Text, False)
                            For ii = 1 To .Rows - 1
                                .TextMatrix(ii, 0) = ""
                            Next ii
                            ' Same guard and early exit as for the first grid. A zero or
                            ' non-positive count leaves the second grid with blank labels and
                            ' skips the final sizing.
                            If n > 0 Then
                                angle = 360 / n
                            Else
                                Exit Sub
                            End If
                            ' Example: a count of 12 gives angle = 30 and 14 rows in total. Labels
                            ' run from 0.000 to 360.000 in steps of 30.
                            .Rows = CInteger(TXT_NumAngleIncr.Text, False) + 2
                            For ii = 1 To .Rows - 1
                                .TextMatrix(ii, 0) = Format((ii - 1) * angle, "##0.000")
                            Next ii
                            .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                            .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                            .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                            .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                            .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                            .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                        End With
                End Select
                ' This runs after the tab-specific block. When FRM_Event is 2 or more, the second
                ' grid's captions are replaced by speed/torque, and its column 0 is renumbered
                ' over any angle labels just written to it.
                If GetOption(FRM_Event, -1) >= 2 Then
                    i = 1
                    With GRD_TransientData_SecondTransient
                        .Cols = 3
                        SetGridMaxRows(GRD_TransientData_SecondTransient, 1)
                        ' Data rows are numbered using the row count left after SetGridMaxRows.
                        ' Any extra angle rows set above are therefore handled by that call first.
                        .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                        .TextMatrix(0, 1) = "Speed" & vbCrLf & "(Percent)"
                        .TextMatrix(0, 2) = "Motor or Driver" & vbCrLf & "Torque " & AddParen(CMB_TorqueUnits.Text, False)
                        For ii = 1 To .Rows - 1
                            .TextMatrix(ii, 0) = ToSTR(ii)
                        Next ii
                        .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                        .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                    End With
                End If
            ' Mixed layout: the first grid holds time versus percent speed, and the second grid
            ' holds an angle table with a single FH column.
            Case 4
                i = 0
                With GRD_TransientData_FirstTransient
                    .Cols = 3
                    SetGridMaxRows(GRD_TransientData_FirstTransient, 1)
                    .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                    ' The time caption draws on the same PreferredUnits entry as the time-based
                    ' branch, so both layouts show the same time unit.
                    .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")"
                    .TextMatrix(0, 2) = "Speed" & vbCrLf & "(Percent)"
                    For ii = 1 To .Rows - 1
                        .TextMatrix(ii, 0) = ToSTR(ii)
                    Next ii
                    .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                    .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                    .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                    .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                    .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                    .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                End With
                i = 1
                ' The second grid gets only two columns here, Angle and FH. Unlike the
                ' four-quadrant branch, there is no FB column, no SetGridMaxRows call and no
                ' blanking pass.
                With GRD_TransientData_SecondTransient
                    .Cols = 2
                    .TextMatrix(0, 0) = "Angle"
                    .TextMatrix(0, 1) = "FH"
                    n = CInteger(TXT_NumAngleIncr.Text, False)
                    ' A zero or negative count exits at this point. The first grid is already
                    ' configured, but the angle rows and the final sizing are skipped.
                    If n > 0 Then
                        angle = 360 / n
                    Else
                        Exit Sub
                    End If
                    ' Row count is the increment count plus 2, as in the four-quadrant tables. For
                    ' example, 4 increments give 6 rows labelled 0.000, 90.000, 180.000, 270.000
                    ' and 360.000.
                    .Rows = CInteger(TXT_NumAngleIncr.Text, False) + 2
                    For ii = 1 To .Rows - 1
                        .TextMatrix(ii, 0) = Format((ii - 1) * angle, "##0.000")
                    Next ii
                    ' Only columns 0 and 1 exist, so only two fixed and two column alignments are
                    ' set.
                    .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                    .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                    .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                    .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                End With
            ' Speed/torque captions on the first grid only. This is the same setup as the value-2
            ' branch but without the FRM_Event condition.
            Case 5
                i = 0
                With GRD_TransientData_FirstTransient
                    .Cols = 3
                    SetGridMaxRows(GRD_TransientData_FirstTransient, 1)
                    .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                    .TextMatrix(0, 1) = "Speed" & vbCrLf & "(Percent)"
                    .TextMatrix(0, 2) = "Motor or Driver" & vbCrLf & "Torque " & AddParen(CMB_TorqueUnits.Text, False)
                    For ii = 1 To .Rows - 1
                        .TextMatrix(ii, 0) = ToSTR(ii)
                    Next ii
                    .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                    .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                    .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                    .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                    .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                    .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                End With
            ' The first grid gets speed/torque captions, and then the active four-quadrant tab may
            ' overwrite one grid with angle captions.
            Case 6
                i = 0
                With GRD_TransientData_FirstTransient
                    .Cols = 3
                    SetGridMaxRows(GRD_TransientData_FirstTransient, 1)
                    .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                    .TextMatrix(0, 1) = "Speed" & vbCrLf & "(Percent)"
                    .TextMatrix(0, 2) = "Motor or Driver" & vbCrLf & "Torque " & AddParen(CMB_TorqueUnits.Text, False)
                    For ii = 1 To .Rows - 1
                        .TextMatrix(ii, 0) = ToSTR(ii)
                    Next ii
                    .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                    .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                    .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                    .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                    .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                    .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                End With
                ' The tab index is fetched after the first grid is already set up. A negative
                ' index exits with that setup kept and without the final sizing.
                i = GetFourQuadTabIndex()
                If i < 0 Then Exit Sub
                Select Case i
                    Case 0
                        '************************
                        'First Transient Data Grid
                        '************************
                        With GRD_TransientData_FirstTransient
                            ' When the first tab is active, the speed/torque captions just written
                            ' to the first grid are replaced by Angle/FH/FB. No SetGridMaxRows
                            ' call is made here, so the blanking pass covers the rows left by the
                            ' earlier call.
                            .Cols = 3
                            .TextMatrix(0, 0) = "Angle"
                            .TextMatrix(0, 1) = "FH"
                            .TextMatrix(0, 2) = "FB"
                            n = CInteger(TXT_NumAngleIncr.Text, False)
                            For ii = 1 To .Rows - 1
                                .TextMatrix(ii, 0) = ""
                            Next ii
                            If n > 0 Then
                                angle = 360 / n
                            Else
                                Exit Sub
                            End If
                            ' The row count is reset to the increment count plus 2, overriding
                            ' whatever SetGridMaxRows left a few lines earlier.
                            .Rows = CInteger(TXT_NumAngleIncr.Text, False) + 2
                            For ii = 1 To .Rows - 1
                                .TextMatrix(ii, 0) = Format((ii - 1) * angle, "##0.000")
                            Next ii
                            .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                            .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                            .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                            .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                            .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                            .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                        End With
                    Case 1
                        '*************************
                        'Second Transient Data Grid
                        '*************************
                        With GRD_TransientData_SecondTransient
                            ' When the second tab is active, the second grid gets the angle table.
                            ' The first grid keeps its speed/torque captions.
                            .Cols = 3
                            .TextMatrix(0, 0) = "Angle"
                            .TextMatrix(0, 1) = "FH"
                            .TextMatrix(0, 2) = "FB"
                            n = CInteger(TXT_NumAngleIncr.Text, False)
                            For ii = 1 To .Rows - 1
                                .TextMatrix(ii, 0) = ""
                            Next ii
                            If n > 0 Then
                                angle = 360 / n
                            Else
                                Exit Sub
                            End If
                            ' Same sizing rule as above. For example, 36 increments give 38 rows
                            ' in 10-degree steps, from 0.000 to 360.000.
                            .Rows = CInteger(TXT_NumAngleIncr.Text, False) + 2
                            For ii = 1 To .Rows - 1
                                .TextMatrix(ii, 0) = Format((ii - 1) * angle, "##0.000")
                            Next ii
                            .FixedAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                            .FixedAlignment(1) = AlignmentSettings.flexAlignCenterBottom
                            .FixedAlignment(2) = AlignmentSettings.flexAlignCenterBottom
                            .ColAlignment(0) = AlignmentSettings.flexAlignCenterBottom
                            .ColAlignment(1) = AlignmentSettings.flexAlignRightBottom
                            .ColAlignment(2) = AlignmentSettings.flexAlignRightBottom
                        End With
                End Select
        End Select
        ' Both grids are sized on every path that reaches this point, even if only one was
        ' changed. The Exit Sub paths above never get here.
        SizeGridGenericTopBottomRowsOnly(GRD_TransientData_FirstTransient, 10, 0)
        SizeGridGenericTopBottomRowsOnly(GRD_TransientData_SecondTransient, 10, 0)
    End Sub
End Class
