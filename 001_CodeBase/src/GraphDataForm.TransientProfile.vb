' Builds a transient profile graph along a pipe path from the form's selections. It validates the
' choices, then resolves either one ordered flow path of checked pipes or a set of checked groups
' from the grid, and loads them into FORMGraph.GraphGrTransObj. It scans the path's pipes for
' design alerts on the Y1 and Y2 parameters, sets up both axes, and decides how many profile plots
' map to which flow path. It thins the data when the point count would exceed GraphMaxTotalPoints,
' builds the list of plot kinds, and only then opens the transient output file and plots, with
' legend and labels set last. With CalcNumPlotsOnly set, the same work stops just before plotting,
' and ErrorFlag reports any failure to the caller.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GraphDataForm
    Inherits Form

#Region "Transient Graphing"

    'Show Transient Graph Profile
    Private Sub Show_TransientProfileOnPath(ByRef ErrorFlag As Boolean, Optional ByRef CalcNumPlotsOnly As Boolean = False)
        ' pipearray, FlowPaths and Jctarray are read 1-based: the checked list fills pipearray,
        ' and FindFlowPath returns the ordered pipe tags in FlowPaths and the junction tags in
        ' Jctarray.
        Dim pipearray() As Integer
        Dim FlowPaths() As Integer
        Dim NumPipes As Integer
        Dim iPipe As Integer
        Dim errstr As String
        Dim g As Integer
        Dim NumProfileGroups As Integer
        ' TransProfile drives the first Y axis and TransProfilePipe the second; -1 in
        ' TransProfilePipe marks that no second parameter was chosen.
        Dim TransProfile As GraphProfileEnum
        Dim TransProfilePipe As transFilePipeEnum
        Dim NumGroups As Integer
        Dim NumPoints As Integer
        Dim Jctarray() As Integer
        Dim PipeIndex As Integer
        Dim MaxDesignAlertValue As Single
        Dim MinDesignAlertValue As Single
        ' DesignAlertFlag tracks whether a max alert has been found on the axis being scanned, and
        ' DesignAlertFlag2 a min alert; both are reset before the Y2 scan.
        Dim DesignAlertFlag As Boolean
        Dim DesignAlertFlag2 As Boolean
        ' SkipData is the stride through profile points, so 1 means every point is plotted.
        Dim SkipData As Integer = 1

        ReDim pipearray(0 To 1)
        ReDim FlowPaths(0 To 1)
        ReDim Jctarray(0 To 1)

        ' Steady state is forced on at entry, so the steady-state branches below are reached
        ' whenever neither max/min nor animation is chosen, and the steady-state curve is added to
        ' the plot list.
        chk_ProfileSteadyState.Checked = True
        ErrorFlag = False

        ' Path type 0 builds one path from individually checked pipes, so it needs at least one
        ' checked pipe; type 1 is checked against the group grid further down. Each failure shows
        ' its message and sets ErrorFlag, then returns at once in plot-count mode or leaves
        ' through CloseAndExit otherwise.
        If cmb_ProfilePathType.SelectedIndex = 0 And chklst_ProfilePipes.CheckedItems.Count = 0 Then
            errstr = "At least one pipe must be selected."
            If CalcNumPlotsOnly Then
                ' Only the wording differs by mode; the outcome is the same failure.
                errstr = errstr & " Cannot create Graph."
            Else
                errstr = errstr & " Cannot produce graph."
            End If
            MsgBoxtoErrorMsg(errstr, MsgBoxStyle.Exclamation, AFTAppName)
            ErrorFlag = True
            If Not CalcNumPlotsOnly Then
                GoTo CloseAndExit
            Else
                Exit Sub
            End If
        End If

        'Check for parameter value
        If cmb_ProfileParameters.SelectedIndex = -1 Then
            errstr = "No parameters are specified."
            If CalcNumPlotsOnly Then
                errstr = errstr & " Cannot create Graph."
            Else
                errstr = errstr & " Cannot produce graph."
            End If
            MsgBoxtoErrorMsg(errstr, MsgBoxStyle.Exclamation, AFTAppName)
            ErrorFlag = True
            If Not CalcNumPlotsOnly Then
                GoTo CloseAndExit
            Else
                Exit Sub
            End If
        End If

        ' In group mode the check boxes in column 0 of GRD_ProfilePipes pick the groups to plot.
        If cmb_ProfilePathType.SelectedIndex = 1 And NumberOfSelectedItemsInGrid(GRD_ProfilePipes, 0) = 0 Then
            errstr = "No groups were selected for plotting."
            If CalcNumPlotsOnly Then
                errstr = errstr & " Cannot create Graph."
            Else
                errstr = errstr & " Cannot produce graph."
            End If
            MsgBoxtoErrorMsg(errstr, MsgBoxStyle.Exclamation, AFTAppName)
            ErrorFlag = True
            If Not CalcNumPlotsOnly Then
                GoTo CloseAndExit
            Else
                Exit Sub
            End If
        End If

        ErrorFlag = False
        'Get individual Pipes to make the Flow Path (Type 0)
        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                ' The checked pipes are read into pipearray with their count in NumPipes, and
                ' FindFlowPath orders them into a path. A non-empty errstr means it could not
                ' build the path, and the method stops before touching the graph object.
                GetPipeArrayFromList(chklst_ProfilePipes, pipearray, NumPipes)

                'Find the Flow Path
                FindFlowPath(pipearray, NumPipes, FlowPaths, Jctarray, errstr, False)
                If Len(errstr) > 0 Then
                    ErrorFlag = True
                    MsgBoxtoErrorMsg(errstr, MsgBoxStyle.Exclamation, AFTAppName)
                    If Not CalcNumPlotsOnly Then
                        GoTo CloseAndExit
                    Else
                        Exit Sub
                    End If
                End If

                'Setup the flow path
                FORMGraph.GraphGrTransObj(0).Clear()
                ' Flow path 0 is emptied and refilled in path order, and its common pipe defaults
                ' to the first pipe on the path.
                For g = 1 To NumPipes
                    FORMGraph.GraphGrTransObj(0).AddPipe(FlowPaths(g))
                Next
                FORMGraph.GraphGrTransObj(0).PipeTagCommon = FlowPaths(1)

                ' A path of N pipes carries N+1 junctions, one at each end and one between each
                ' pair; for example, 3 pipes give Jctarray(1) to Jctarray(4).
                For g = 1 To NumPipes + 1
                    FORMGraph.GraphGrTransObj(0).AddJct(Jctarray(g))
                Next
        End Select
        'Get parameter
        TransProfile = cmb_ProfileParameters.SelectedItem.Value

        ' A selected value above -1 means a Y2 parameter was chosen; otherwise -1 tells the alert
        ' scan and SetupGraph that the second axis has no parameter.
        If cmb_ProfileParametersY2.AFTListSelectedValue > -1 Then
            TransProfilePipe = cmb_ProfileParametersY2.SelectedItem.Value
        Else
            TransProfilePipe = -1
        End If

        ' The design-alert fields are cleared first so a previous graph's alerts do not carry over
        ' when alerts are off or none are found.
        DesignAlertFlag = False
        DesignAlertFlag2 = False
        MaxDesignAlertExistsY1 = False
        MaxDesignAlertDescriptionY1 = ""
        MinDesignAlertExistsY1 = False
        MinDesignAlertDescriptionY1 = ""
        MaxDesignAlertExistsY2 = False
        MaxDesignAlertDescriptionY2 = ""
        MinDesignAlertExistsY2 = False
        MinDesignAlertDescriptionY2 = ""
        If chk_ProfileDesignAlerts.CheckState = CheckState.Checked Then
            ' Walks the path's pipes in order, asking each pipe for a max alert until one is found
            ' and for a min alert until one is found, and ends early once both are found. For
            ' example, with pipes 4, 9 and 12 where only 9 has a max alert and only 12 a min
            ' alert, the max description comes from 9 and the loop ends at 12.
            For g = 1 To NumPipes
                PipeIndex = PipeIndexFromTag(FlowPaths(g))

                ' Once a max alert is found the flag stays True, so later pipes are not asked
                ' again and cannot overwrite the description.
                If DesignAlertFlag = False Then
                    DesignAlertFlag = PipeObj(PipeIndex).DesignAlertExists_FathomArrow(TransProfile, MaxMinEnum.MaxFlag, MaxDesignAlertValue, MaxDesignAlertDescriptionY1)
                End If
                If DesignAlertFlag = True Then
                    MaxDesignAlertExistsY1 = DesignAlertFlag
                End If

                If DesignAlertFlag2 = False Then
                    DesignAlertFlag2 = PipeObj(PipeIndex).DesignAlertExists_FathomArrow(TransProfile, MaxMinEnum.MinFlag, MinDesignAlertValue, MinDesignAlertDescriptionY1)
                End If
                If DesignAlertFlag2 = True Then
                    MinDesignAlertExistsY1 = DesignAlertFlag2
                End If

                If DesignAlertFlag And DesignAlertFlag2 Then
                    Exit For
                End If
            Next
            ' With no alert found on any pipe, the description is blanked so a failed lookup
            ' leaves no text behind.
            If DesignAlertFlag = False Then
                MaxDesignAlertDescriptionY1 = ""
            End If
            If DesignAlertFlag2 = False Then
                MinDesignAlertDescriptionY1 = ""
            End If

            ' The flags are reset so the Y2 scan starts fresh; it runs only when a second
            ' parameter was chosen and follows the same first-found rule.
            DesignAlertFlag = False
            DesignAlertFlag2 = False
            If TransProfilePipe <> -1 Then
                For g = 1 To NumPipes
                    PipeIndex = PipeIndexFromTag(FlowPaths(g))

                    If DesignAlertFlag = False Then
                        DesignAlertFlag = PipeObj(PipeIndex).DesignAlertExists_FathomArrow(TransProfilePipe, MaxMinEnum.MaxFlag, MaxDesignAlertValue, MaxDesignAlertDescriptionY2)
                    End If
                    If DesignAlertFlag = True Then
                        MaxDesignAlertExistsY2 = DesignAlertFlag
                    End If

                    If DesignAlertFlag2 = False Then
                        DesignAlertFlag2 = PipeObj(PipeIndex).DesignAlertExists_FathomArrow(TransProfilePipe, MaxMinEnum.MinFlag, MinDesignAlertValue, MinDesignAlertDescriptionY2)
                    End If

                    If DesignAlertFlag2 = True Then
                        MinDesignAlertExistsY2 = DesignAlertFlag2
                    End If

                    If DesignAlertFlag And DesignAlertFlag2 Then
                        Exit For
                    End If
                Next
            End If
            ' These clears also run when no Y2 parameter was selected, because both flags were
            ' just reset to False.
            If DesignAlertFlag = False Then
                MaxDesignAlertDescriptionY2 = ""
            End If

            If DesignAlertFlag2 = False Then
                MinDesignAlertDescriptionY2 = ""
            End If
        End If

        With FORMGraph.GraphGrTransObj
            ' If no unit is selected but units exist, the first one is selected so the axis gets a
            ' unit; with an empty list the name "None" is passed instead. errstr is reused here to
            ' hold the unit name.
            If cmb_ProfileYUnits.SelectedIndex = -1 And cmb_ProfileYUnits.Items.Count > 0 Then
                cmb_ProfileYUnits.SelectedIndex = 0
            End If
            If cmb_ProfileYUnits.SelectedIndex >= 0 Then
                errstr = cmb_ProfileYUnits.SelectedItem.name
            Else
                errstr = "None"
            End If
            ' Y1 is set up with False and Y2 with True as the last argument, and both share the X
            ' unit from cmb_ProfileXUnits; Y2 is set up even when TransProfilePipe is -1.
            .SetupGraph(TransProfile, cmb_ProfileXUnits.SelectedItem.name, errstr, False)

            If cmb_ProfileY2Units.SelectedIndex = -1 And cmb_ProfileY2Units.Items.Count > 0 Then
                cmb_ProfileY2Units.SelectedIndex = 0
            End If
            If cmb_ProfileY2Units.SelectedIndex >= 0 Then
                errstr = cmb_ProfileY2Units.SelectedItem.name
            Else
                errstr = "None"
            End If
            .SetupGraph(TransProfilePipe, cmb_ProfileXUnits.SelectedItem.name, errstr, True)
        End With

        'Get the number of groups and flowpaths
        FORMGraph.GraphGrTransObj.ProfileGroups.Clear()
        ' ProfileGroups and the plot-to-path map are rebuilt from scratch for the chosen path
        ' type.
        Select Case cmb_ProfilePathType.SelectedIndex
            Case 0
                ' In single-path mode the only group is flow path 0.
                FORMGraph.GraphGrTransObj.ProfileGroups.Add(0) 'adds group 0
                ' NumGroups is not assigned in this method, so it keeps Integer's default of 0 and
                ' both the group count and NumStaticPlots start from zero here.
                NumProfileGroups = NumGroups
                FORMGraph.GraphGrTransObj.NumStaticPlots = NumGroups

                If cmb_ProfileMaxMin.SelectedIndex > 0 Then 'selected Max, Min, or both
                    Select Case cmb_ProfileMaxMin.SelectedIndex
                        ' Index 1 means both Max and Min, giving two plots drawn from flow path 0:
                        ' NumProfileGroups becomes 2, and ProfileFlowPathIndexForPlot(1) and (2)
                        ' are both set to 0.
                        Case 1
                            'Specify 2 groups per flow path
                            NumProfileGroups = NumProfileGroups + 2
                            FORMGraph.GraphGrTransObj.NumProfilePlots = NumProfileGroups
                            'Specify which flow path goes with each group
                            For g = 1 To NumProfileGroups
                                FORMGraph.GraphGrTransObj.ProfileFlowPathIndexForPlot(g) = 0 'all flowpaths index 0
                            Next

                            g = 0
                            ' The legend name uses the localized word for pipe with the pipe's
                            ' number for a one-pipe path, such as "Pipe 5", or the first and last
                            ' tags for a longer path, such as "Pipe 2 - 7". g is set to 0 because
                            ' flow path 0 is the only path in this mode.
                            If FORMGraph.GraphGrTransObj(g).NumPipes = 1 Then
                                FORMGraph.GraphGrTransObj(g).GroupName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & ToSTR(FORMGraph.GraphGrTransObj(g)(1))
                            Else
                                FORMGraph.GraphGrTransObj(g).GroupName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & ToSTR(FORMGraph.GraphGrTransObj(g).PipeTagFirst) & " - " & ToSTR(FORMGraph.GraphGrTransObj(g).PipeTagLast)
                            End If
                        ' Index 2 or 3, Max only or Min only, gives one plot mapped to flow path
                        ' 0.
                        Case Else
                            'Specify 1 group per flow path
                            NumProfileGroups = NumProfileGroups + 1
                            FORMGraph.GraphGrTransObj.NumProfilePlots = NumProfileGroups
                            'Specify which flow path goes with each group
                            g = 1
                            FORMGraph.GraphGrTransObj.ProfileFlowPathIndexForPlot(g) = 0 'all flowpaths index 0
                            g = 0
                            If FORMGraph.GraphGrTransObj(g).NumPipes = 1 Then
                                FORMGraph.GraphGrTransObj(g).GroupName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & ToSTR(FORMGraph.GraphGrTransObj(g)(1))
                            Else
                                FORMGraph.GraphGrTransObj(g).GroupName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & ToSTR(FORMGraph.GraphGrTransObj(g).PipeTagFirst) & " - " & ToSTR(FORMGraph.GraphGrTransObj(g).PipeTagLast)
                            End If
                    End Select
                ElseIf opt_ProfileAnimateNone.Checked = False Then 'Selected Animate Output data
                    'Specify 1 group per flow path, flow path 0
                    NumProfileGroups = NumProfileGroups + 1
                    ' With animation chosen and no max/min, one plot is mapped to flow path 0 and
                    ' named as above.
                    FORMGraph.GraphGrTransObj.NumProfilePlots = NumProfileGroups
                    g = 1
                    FORMGraph.GraphGrTransObj.ProfileFlowPathIndexForPlot(g) = 0 'all flowpaths index 0
                    g = 0
                    If FORMGraph.GraphGrTransObj(g).NumPipes = 1 Then
                        FORMGraph.GraphGrTransObj(g).GroupName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & ToSTR(FORMGraph.GraphGrTransObj(g)(1))
                    Else
                        FORMGraph.GraphGrTransObj(g).GroupName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & ToSTR(FORMGraph.GraphGrTransObj(g).PipeTagFirst) & " - " & ToSTR(FORMGraph.GraphGrTransObj(g).PipeTagLast)
                    End If
                ElseIf chk_ProfileSteadyState.Checked = True Then
                    'Specify 1 group per flow path, flow path 0
                    NumProfileGroups = NumProfileGroups + 1
                    ' Steady state alone gets the same single plot on flow path 0.
                    FORMGraph.GraphGrTransObj.NumProfilePlots = NumProfileGroups
                    g = 1
                    FORMGraph.GraphGrTransObj.ProfileFlowPathIndexForPlot(g) = 0 'all flowpaths index 0
                    g = 0
                    If FORMGraph.GraphGrTransObj(g).NumPipes = 1 Then
                        FORMGraph.GraphGrTransObj(g).GroupName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & ToSTR(FORMGraph.GraphGrTransObj(g)(1))
                    Else
                        FORMGraph.GraphGrTransObj(g).GroupName = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " " & ToSTR(FORMGraph.GraphGrTransObj(g).PipeTagFirst) & " - " & ToSTR(FORMGraph.GraphGrTransObj(g).PipeTagLast)
                    End If
                End If
                ' The point count comes from the pipes on the one path; group mode instead uses
                ' the longest of its paths.
                NumPoints = GetNumPointsInFlowPath(NumPipes, FlowPaths)
                FORMGraph.GraphGrTransObj.NumProfilePoints = NumPoints

            Case 1
                ' In group mode, the checked state and the column 2 and 3 text of each checked row
                ' are captured before SetupProfileGrid runs and written back after it. This keeps
                ' the user's picks in those rows whatever that call does to the cells. Each tuple
                ' holds the row, the column 2 text and the column 3 text.
                Dim GroupSelect As New List(Of Tuple(Of Integer, String, String))

                For iPipe = 0 To GRD_ProfilePipes.Rows - 1
                    If GRD_ProfilePipes.Cell(CellPropertySettings.flexcpChecked, iPipe, 0, iPipe, 0) = CellCheckedSettings.flexChecked Then
                        GroupSelect.Add(New Tuple(Of Integer, String, String)(iPipe, GRD_ProfilePipes.Cell(CellPropertySettings.flexcpText, iPipe, 2, iPipe, 2), GRD_ProfilePipes.Cell(CellPropertySettings.flexcpText, iPipe, 3, iPipe, 3)))
                    End If
                Next

                SetupProfileGrid()
                For Each Group In GroupSelect
                    GRD_ProfilePipes.Cell(CellPropertySettings.flexcpChecked, Group.Item1, 0, Group.Item1, 0) = CellCheckedSettings.flexChecked
                    GRD_ProfilePipes.Cell(CellPropertySettings.flexcpText, Group.Item1, 2, Group.Item1, 2) = Group.Item2
                    GRD_ProfilePipes.Cell(CellPropertySettings.flexcpText, Group.Item1, 3, Group.Item1, 3) = Group.Item3
                    ' The grid row number doubles as the index of that group's flow path on the
                    ' graph object.
                    With FORMGraph.GraphGrTransObj(Group.Item1)
                        ' When the end pipes resolve to indices, the last pipe's number-and-name
                        ' text is compared with column 2; otherwise the last tag is compared with
                        ' column 2 as an integer. A match means the path runs the other way, so
                        ' ReverseObjects flips it and the pipe named in column 2 ends up first.
                        ' Under Option Compare Text the text comparison ignores case.
                        If .PipeIndexFirst > 0 And .PipeIndexLast > 0 Then
                            If PipeObj(.PipeIndexLast).NumberAndName(False, 1, True) = GRD_ProfilePipes.TextMatrix(Group.Item1, 2) Then
                                .ReverseObjects()
                            End If
                        Else
                            If .PipeTagLast = CInt(GRD_ProfilePipes.TextMatrix(Group.Item1, 2)) Then
                                .ReverseObjects()
                            End If
                        End If

                        ' Column 3 names the common pipe. If the current common pipe does not
                        ' match it, the common tag moves to the other end of the path; for
                        ' example, with ends 2 and 7 and common 2, a mismatch makes 7 the common
                        ' pipe.
                        If .PipeIndexCommon > 0 Then
                            If PipeObj(.PipeIndexCommon).NumberAndName(False, 1, True) <> GRD_ProfilePipes.TextMatrix(Group.Item1, 3) Then
                                If .PipeTagFirst = .PipeTagCommon Then
                                    .PipeTagCommon = .PipeTagLast
                                Else
                                    .PipeTagCommon = .PipeTagFirst
                                End If
                            End If
                        Else
                            ' The same rule applies when pipes are known only by tag, comparing
                            ' with column 3 converted to an integer.
                            If .PipeTagCommon <> CInt(GRD_ProfilePipes.TextMatrix(Group.Item1, 3)) Then
                                If .PipeTagFirst = .PipeTagCommon Then
                                    .PipeTagCommon = .PipeTagLast
                                Else
                                    .PipeTagCommon = .PipeTagFirst
                                End If
                            End If
                        End If
                    End With
                Next
                ' The group count is the number of checked boxes in column 0 after the restore,
                ' and group mode has no static plots.
                NumProfileGroups = NumberOfSelectedItemsInGrid(GRD_ProfilePipes, 0)
                FORMGraph.GraphGrTransObj.NumStaticPlots = 0

                If cmb_ProfileMaxMin.SelectedIndex > 0 Then
                    Select Case cmb_ProfileMaxMin.SelectedIndex
                        Case 1
                            'Specify 2 groups per flow path
                            NumProfileGroups = 2 * NumProfileGroups
                            FORMGraph.GraphGrTransObj.NumProfilePlots = NumProfileGroups
                            'Specify which flow path goes with each group
                            g = 0
                            With GRD_ProfilePipes
                                For iPipe = 1 To .Rows - 1
                                    If .Cell(CellPropertySettings.flexcpChecked, iPipe, 0, iPipe, 0) = CellCheckedSettings.flexChecked Then
                                        g = g + 2
                                        'for each group there are 2 FP's, Max and Min and only one group index
                                        FORMGraph.GraphGrTransObj.ProfileFlowPathIndexForPlot(g - 1) = iPipe
                                        FORMGraph.GraphGrTransObj.ProfileFlowPathIndexForPlot(g) = iPipe
                                        FORMGraph.GraphGrTransObj.ProfileGroups.Add(iPipe)
                                    End If
                                Next
                            End With
                        ' Max only or Min only gives one plot per checked row, numbered 1-based in
                        ' grid row order.
                        Case Else
                            'Specify 1 group per flow path
                            FORMGraph.GraphGrTransObj.NumProfilePlots = NumProfileGroups
                            'Specify which flow path goes with each group
                            g = 0
                            With GRD_ProfilePipes
                                For iPipe = 1 To .Rows - 1
                                    If .Cell(CellPropertySettings.flexcpChecked, iPipe, 0, iPipe, 0) = CellCheckedSettings.flexChecked Then
                                        g = g + 1
                                        FORMGraph.GraphGrTransObj.ProfileFlowPathIndexForPlot(g) = iPipe
                                        FORMGraph.GraphGrTransObj.ProfileGroups.Add(iPipe)
                                    End If
                                Next
                            End With
                    End Select
                    ' The point count is taken from the longest selected path so every plot fits,
                    ' and the offsets are set up only after that count is known.
                    NumPoints = FORMGraph.GraphGrTransObj.GetMaxPointsInAnyProfileFlowPath
                    FORMGraph.GraphGrTransObj.NumProfilePoints = NumPoints
                    FORMGraph.GraphGrTransObj.SetupProfileOffsets()
                ElseIf opt_ProfileAnimateNone.Checked = False Then
                    'Specify 1 group per flow path, flow path 0
                    FORMGraph.GraphGrTransObj.NumProfilePlots = NumProfileGroups
                    'Specify which flow path goes with each group
                    g = 0
                    ' Animation without max/min maps one plot per checked group in row order.
                    With GRD_ProfilePipes
                        For iPipe = 1 To .Rows - 1
                            If .Cell(CellPropertySettings.flexcpChecked, iPipe, 0, iPipe, 0) = CellCheckedSettings.flexChecked Then
                                g = g + 1
                                FORMGraph.GraphGrTransObj.ProfileFlowPathIndexForPlot(g) = iPipe
                                FORMGraph.GraphGrTransObj.ProfileGroups.Add(iPipe)
                            End If
                        Next
                    End With
                ElseIf chk_ProfileSteadyState.Checked = True Then
                    'Specify 1 group per flow path, flow path 0
                    FORMGraph.GraphGrTransObj.NumProfilePlots = NumProfileGroups + 1
                    'Specify which flow path goes with each group
                    g = 0
                    ' Steady state alone maps one plot per checked group in row order.
                    With GRD_ProfilePipes
                        For iPipe = 1 To .Rows - 1
                            If .Cell(CellPropertySettings.flexcpChecked, iPipe, 0, iPipe, 0) = CellCheckedSettings.flexChecked Then
                                g = g + 1
                                FORMGraph.GraphGrTransObj.ProfileFlowPathIndexForPlot(g) = iPipe
                                FORMGraph.GraphGrTransObj.ProfileGroups.Add(iPipe)
                            End If
                        Next
                    End With
                End If

                ' The count and offsets are recomputed after every branch, so they also hold when
                ' no max/min was chosen.
                NumPoints = FORMGraph.GraphGrTransObj.GetMaxPointsInAnyProfileFlowPath
                FORMGraph.GraphGrTransObj.NumProfilePoints = NumPoints
                FORMGraph.GraphGrTransObj.SetupProfileOffsets()
        End Select

        ' When groups times points, divided by the current stride, exceeds GraphMaxTotalPoints,
        ' the stride becomes the whole ratio plus one. For example, 3 groups of 400 points make
        ' 1200; against a limit of 500 the stride is Int(2.4) + 1 = 3, keeping every third point.
        ' Below the limit the stride stays 1 and SkippedData stays False.
        SkippedData = False
        If ((NumProfileGroups * NumPoints) / SkipData) > GraphMaxTotalPoints Then
            SkipData = Int((NumProfileGroups * NumPoints) / GraphMaxTotalPoints) + 1
        End If
        ' The stride is clamped so it is never below 1.
        If SkipData < 1 Then SkipData = 1
        If SkipData > 1 Then SkippedData = True
        ' SkippedData holds the thinning state for the form, and the stride is handed to the graph
        ' object.
        FORMGraph.GraphGrTransObj.SkipData = SkipData

        'Open the file for transient analysis
        TransOutFile.OpenFile(False, -1, False)

        With FORMGraph

            'Setup the profile plots - not applicable for animate plots
            FORMGraph.GraphGrTransObj.ProfilePlots.Clear()
            ' paramValMaxMin always goes first, so the number of real plot kinds is
            ' ProfilePlots.Count - 1. The rest follow in order: animation, then max/min by index
            ' (1 both, 2 max, 3 min), steady state, and finally the design-alert curves.
            FORMGraph.GraphGrTransObj.ProfilePlots.Add(paramValEnum.paramValMaxMin)
            If Opt_ProfileAnimateOutput.Checked Then FORMGraph.GraphGrTransObj.ProfilePlots.Add(paramValEnum.paramValAnimateOutfile)
            If cmb_ProfileMaxMin.SelectedIndex = 1 Then
                FORMGraph.GraphGrTransObj.ProfilePlots.Add(paramValEnum.paramValMax)
                FORMGraph.GraphGrTransObj.ProfilePlots.Add(paramValEnum.paramValMin)
            End If
            If cmb_ProfileMaxMin.SelectedIndex = 2 Then
                FORMGraph.GraphGrTransObj.ProfilePlots.Add(paramValEnum.paramValMax)
            End If
            If cmb_ProfileMaxMin.SelectedIndex = 3 Then
                FORMGraph.GraphGrTransObj.ProfilePlots.Add(paramValEnum.paramValMin)
            End If
            If chk_ProfileSteadyState.Checked Then
                FORMGraph.GraphGrTransObj.ProfilePlots.Add(paramValEnum.paramValSteadyState)
            End If
            ' A design-alert curve is requested only for an alert found on the path, as the
            ' pipe and junction graphs add theirs.
            FORMGraph.GraphGrTransObj.ProfilePlotMaxDesignAlert = MaxDesignAlertExistsY1 Or MaxDesignAlertExistsY2
            If FORMGraph.GraphGrTransObj.ProfilePlotMaxDesignAlert Then FORMGraph.GraphGrTransObj.ProfilePlots.Add(paramValEnum.paramValDesignAlertMax)
            FORMGraph.GraphGrTransObj.ProfilePlotMinDesignAlert = MinDesignAlertExistsY1 Or MinDesignAlertExistsY2
            If FORMGraph.GraphGrTransObj.ProfilePlotMinDesignAlert Then FORMGraph.GraphGrTransObj.ProfilePlots.Add(paramValEnum.paramValDesignAlertMin)

            ' The plot count is taken from the kinds in the list, leaving out the first entry.
            FORMGraph.GraphGrTransObj.NumProfilePlots = FORMGraph.GraphGrTransObj.ProfilePlots.Count - 1

            ' A count of zero means the list holds only its first entry.
            If FORMGraph.GraphGrTransObj.NumProfilePlots = 0 Then
                ErrorFlag = True
                errstr = "You need to select a Parameter (Max/Min, Animation, Steady-State) to show a graph."
                MsgBoxtoErrorMsg(errstr, MsgBoxStyle.Exclamation, AFTAppName)
                If Not CalcNumPlotsOnly Then
                    GoTo CloseAndExit
                Else
                    Exit Sub
                End If
            End If
            ' In plot-count mode the method returns here, with the groups, plot list and counts
            ' already set on the graph object but nothing plotted.
            If CalcNumPlotsOnly Then Exit Sub

            'Plot the profile
            FORMGraph.GraphGrTransObj.PlotProfile(0.0, 0, True, Nothing)
            ' Plotting starts at time 0.0, then the legend is set and after it the labels, all
            ' before the output file is closed.
            SetDefaultLegend(ErrorFlag)

        End With

        SetDefaultLabels()
        'close the file
        TransOutFile.CloseFile(False)

        Exit Sub

' CloseAndExit is the shared exit for failures outside plot-count mode, and it closes the
' transient output file.
CloseAndExit:
        TransOutFile.CloseFile(False)
        Exit Sub

' ErrHandler closes the file, sets ErrorFlag, shows the error text and resumes at CloseAndExit.
ErrHandler:
        TransOutFile.CloseFile(False)
        ErrorFlag = True
        MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation, AFTAppName)
        Resume CloseAndExit

    End Sub
#End Region

End Class
