' Restores the form's graph-specification controls from a serialized parameter string.
' GraphParamsLoad passes the string to DataGraphSet.SetProperties, then uses the parsed graph type
' to choose one tab page and one Case branch. That branch copies the set's lists, flags, units and
' ranges into the page's checked lists, grids, combos, option buttons and text boxes. Several
' branches also write back into shared state: converted lists are rewritten in place, pump groups
' are stored in PumpData, and an empty Multiparams collection gets a default entry built from the
' controls just set. The Finally block clears the loading state, validates and re-lays out the
' form on every path, and Option Compare Text makes every string = comparison here
' case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports DevExpress.XtraCharts.Wizard
Imports C1.Win.C1Command
Imports DevExpress.XtraEditors
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects the string saved for a graph's properties. When it returns, GraphParamsLoadError is
    ''' empty on success and holds a message when the string starts with "-1" or a step throws
    ''' outside an inner Try. Callers learn of failure through that field, because only an exception
    ''' raised inside the Finally block itself can leave the method.
    ''' </summary>
    Public Sub GraphParamsLoad(ByVal s As String)
        'Call with GraphDataGet.properties
        'reset load error
        GraphParamsLoadError = ""

        ' i serves as a list position in the loops and as the found index in the pump-curve
        ' branch. j holds the looked-up index in the profile branch and the grid row in the forces
        ' branch.
        Dim i As Integer, j As Integer
        ' Receives each entry of List1, List2, List3 and Parameters as a String, so numeric
        ' entries go through CInt or Val before use.
        Dim temp1 As String

        ' Any exception below ends the restore with the controls only partly set. The outer Catch
        ' then sets GraphParamsLoadError, as the "-1" prefix does.
        Try
            ' An empty string returns at once without touching any control. Exit Sub inside Try
            ' still runs the Finally block, so Converted and LoadingParams are reset and
            ' ValidateMe, ResizeMe and the invalidation still happen.
            If s = "" Then Exit Sub
            ' The first two characters are read before anything is parsed. A one-character string
            ' makes Substring throw, which goes to the outer Catch and sets the same message.
            If s.Substring(0, 2) = "-1" Then
                GraphParamsLoadError = "There was an error loading the parameters for this graph. Please check your parameters and re-generate."
                Exit Sub
            End If
            ' Set before parsing and cleared only in Finally. It therefore stays True across every
            ' control change below, and it is reset even when a branch throws or the method exits
            ' early.
            LoadingParams = True
            ' Parses the whole string into DataGraphSet. Every branch below reads from the set
            ' rather than from s, and some branches modify the set.
            DataGraphSet.SetProperties(s)

            ' The parsed graph type becomes the form's usage type and selects the branch below. A
            ' type that matches no Case changes no control, but Finally still validates and
            ' invalidates the currently selected page.
            mFormUsageType = DataGraphSet.GraphType
            Select Case DataGraphSet.GraphType
                Case formusageEnum.formusageGraphGradeline
                    ' Each branch selects its tab first, which makes it the page Finally
                    ' invalidates at the end.
                    tab_Specs.SelectedTabPage = tab_Gradeline

                    ' The grid is set up before its check boxes are restored, so the row loops
                    ' below work on the rows it leaves.
                    SetupGradelineGrid()
                    ' PathType is used directly as the combo index.
                    cmb_GradelinePathType.SelectedIndex = DataGraphSet.PathType

                    ' Every item is unchecked first, so afterwards only pipes named in List1 are
                    ' checked and no earlier checks carry over.
                    For i = 0 To chklst_GradelinePipes.Items.Count - 1
                        chklst_GradelinePipes.SetItemChecked(i, False)
                    Next

                    'check data converted for new format
                    'if converted then convert list1 here to tags
                    If DataGraphSet.Converted Then
                        'PipeTags converted from old numbers
                        'let's convert them to the new indexes
                        For i = 0 To DataGraphSet.List1.Count - 1
                            ' Rewrites List1 in place. An entry holding an old number n becomes
                            ' the text of PipeObj(n).Number, so "4" becomes
                            ' CStr(PipeObj(4).Number). The set keeps the rewritten values, and
                            ' Converted is cleared in Finally after this rewrite.
                            DataGraphSet.List1.Item(i) = CStr(PipeObj(CInt(DataGraphSet.List1.Item(i))).Number)
                        Next
                    End If

                    ' Each saved pipe is looked up in the checked list. An entry that is not
                    ' numeric, or whose lookup makes SetItemChecked throw, is skipped by the empty
                    ' Catch so the rest still load.
                    For Each temp1 In DataGraphSet.List1
                        Try
                            ' CInt turns the saved text into the number the lookup expects. Here
                            ' the result is passed straight to SetItemChecked with no test for a
                            ' missing item, unlike the profile branch.
                            chklst_GradelinePipes.SetItemChecked(chklst_GradelinePipes.AFTListGetIndex(CInt(temp1)), True)
                        Catch ex As Exception
                        End Try
                    Next

                    ' Unchecking starts at row 1 and leaves row 0 untouched. The matching loop
                    ' below also scans from row 1.
                    For k = 1 To GRD_GradelinePipes.Rows - 1
                        GRD_GradelinePipes.Cell(CellPropertySettings.flexcpChecked, k, 0) = CheckEnum.Unchecked
                    Next

                    For Each temp1 In DataGraphSet.List2
                        For k = 1 To GRD_GradelinePipes.Rows - 1
                            ' Rows are matched on the trimmed, upper-cased text of column 1, so a
                            ' List2 entry " ab " checks a row showing "AB". Every matching row is
                            ' checked, not only the first.
                            If CStr(GRD_GradelinePipes.TextMatrix(k, 1)).ToUpper.Trim = temp1.ToUpper.Trim Then
                                GRD_GradelinePipes.Cell(CellPropertySettings.flexcpChecked, k, 0) = CheckEnum.Checked
                            End If
                        Next
                    Next

                    ' Parameters are restored with the same pattern: clear every item, then check
                    ' each saved parameter and skip any that fail.
                    For i = 0 To chklst_GradelineParameters.Items.Count - 1
                        chklst_GradelineParameters.SetItemChecked(i, False)
                    Next
                    For Each temp1 In DataGraphSet.Parameters
                        Try
                            chklst_GradelineParameters.SetItemChecked( _
                                chklst_GradelineParameters.AFTListGetIndex(CInt(temp1)), True)
                        Catch ex As Exception
                        End Try
                    Next

                    ' Max/min, animation and steady-state options come from the set only for the
                    ' two transient analysis types. In steady-state analysis the Else branch
                    ' forces fixed values, whatever the set holds.
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Or _
                    FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                        ' ShowMaxMin codes: 1 checks both boxes, 2 checks max only, 3 checks min
                        ' only, and 0 or any other value clears both.
                        Select Case DataGraphSet.ShowMaxMin
                            Case 1 'both
                                chk_GradelineMax.Checked = True
                                chk_GradelineMin.Checked = True
                            Case 2 'max
                                chk_GradelineMax.Checked = True
                                chk_GradelineMin.Checked = False
                            Case 3 'min
                                chk_GradelineMax.Checked = False
                                chk_GradelineMin.Checked = True
                            Case Else 'none 
                                chk_GradelineMax.Checked = False
                                chk_GradelineMin.Checked = False
                        End Select
                        ' ShowAnimationUsing 0, 1 or 2 selects one option button. Any other value
                        ' leaves the animation option buttons as they were.
                        Select Case DataGraphSet.ShowAnimationUsing
                            Case 0 'none
                                OPT_GradelineAnimateNone.Checked = True
                            Case 1 'compressor output
                                OPT_GradelineAnimateOutput.Checked = True
                            Case 2 'compressor data
                                OPT_GradelineAnimateSolver.Checked = True
                        End Select
                        ' Cleared first, then taken from the set only for the WH transient type.
                        ' For XTS it always ends unchecked.
                        chk_GradelineSteadyState.Checked = False
                        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                            chk_GradelineSteadyState.Checked = DataGraphSet.ShowSteadyState
                        End If
                    Else 'but for SS
                        ' Steady-state analysis always shows the steady-state line, with no
                        ' max/min and no animation.
                        chk_GradelineSteadyState.Checked = True
                        chk_GradelineMax.Checked = False
                        chk_GradelineMin.Checked = False
                        OPT_GradelineAnimateNone.Checked = True
                    End If
                    chk_GradelineDesignAlerts.Checked = DataGraphSet.ShowDesignAlerts
                    ' Units may be stored as a number or as a name. A numeric value such as "3"
                    ' goes to the Integer overload as 3, and anything else goes to the String
                    ' overload. Every units combo below uses the same split.
                    If IsNumeric(DataGraphSet.XUnits) Then
                        cmb_GradelineXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        cmb_GradelineXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If
                    'returns SI
                    If IsNumeric(DataGraphSet.YUnits) Then
                        cmb_GradelineYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        cmb_GradelineYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If
                    'returns index
                    If DataGraphSet.FlowType = 0 Then
                        ' A FlowType of 0 falls back to the time units from TransientControl.
                        cmb_GradelineAnimationTimeUnits.AFTListSetSelectedItem(TransientControl.TimeUnits, True)
                    Else
                        ' Any other FlowType is used directly as the combo index.
                        cmb_GradelineAnimationTimeUnits.SelectedIndex = DataGraphSet.FlowType
                    End If

                ' Options are restored before the pipes in this branch, because the pipe check
                ' further down decides whether output-based animation can stay selected.
                Case formusageEnum.formusageGraphProfile
                    Dim gm As GraphMultiParms
                    tab_Specs.SelectedTabPage = tab_Profile

                    SetupProfileGrid()
                    If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Or _
                    FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                        ' ShowMaxMin is used directly as the combo index. The combo's order
                        ' therefore matches the codes 0 none, 1 both, 2 max, 3 min, which is the
                        ' same order the GraphMultiParms mapping below relies on.
                        cmb_ProfileMaxMin.SelectedIndex = DataGraphSet.ShowMaxMin
                        Select Case DataGraphSet.ShowAnimationUsing
                            Case 0 'none
                                opt_ProfileAnimateNone.Checked = True
                            Case 1 'compressor output
                                ' Output-based animation is kept only when some or all stations
                                ' are in the output. Otherwise a saved choice of 1 falls back to
                                ' solver data.
                                If AllStationsInOutput Or SomeStationsInOutput Then
                                    Opt_ProfileAnimateOutput.Checked = True
                                Else
                                    Opt_ProfileAnimateSolver.Checked = True
                                End If
                            Case 2 'compressor data
                                Opt_ProfileAnimateSolver.Checked = True
                            Case Else
                                opt_ProfileAnimateNone.Checked = True
                        End Select
                        chk_ProfileSteadyState.Checked = False
                        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                            chk_ProfileSteadyState.Checked = DataGraphSet.ShowSteadyState
                        End If
                    Else 'but for SS
                        chk_ProfileSteadyState.Checked = True
                        ' Index 0 of the max/min combo is the "none" choice used by the mapping
                        ' below.
                        cmb_ProfileMaxMin.SelectedIndex = 0
                        opt_ProfileAnimateNone.Checked = True
                    End If
                    ' PathType is applied only after the max/min and animation options, but before
                    ' the pipe lists.
                    cmb_ProfilePathType.SelectedIndex = DataGraphSet.PathType

                    'check data converted for new format
                    'if converted then convert list1 here to tags
                    If DataGraphSet.Converted Then
                        'PipeTags converted from old numbers
                        'let's convert them to the new indexes
                        For i = 0 To DataGraphSet.List1.Count - 1
                            DataGraphSet.List1.Item(i) = CStr(PipeObj(CInt(DataGraphSet.List1.Item(i))).Number)
                        Next
                    End If

                    For i = 0 To chklst_ProfilePipes.Items.Count - 1
                        chklst_ProfilePipes.SetItemChecked(i, False)
                    Next
                    ' Becomes True when any saved pipe cannot be checked, either because the
                    ' lookup returns -1 or because the lookup or check throws.
                    Dim PipeHasBeenRemoved As Boolean = False
                    For Each temp1 In DataGraphSet.List1
                        Try
                            ' Unlike the gradeline loop, a missing pipe is detected from the -1
                            ' result as well as from an exception.
                            j = chklst_ProfilePipes.AFTListGetIndex(CInt(temp1))
                            If j = -1 Then
                                PipeHasBeenRemoved = True
                            Else
                                ' Only a found index is checked, so a -1 never reaches
                                ' SetItemChecked on this path.
                                chklst_ProfilePipes.SetItemChecked(j, True)
                            End If
                        Catch ex As Exception
                            PipeHasBeenRemoved = True
                        End Try
                    Next
                    'if one of the pipes has been removed from the network we may no longer be valid
                    If Opt_ProfileAnimateOutput.Checked And PipeHasBeenRemoved Then
                        'in this case let's default to the compressor data
                        Opt_ProfileAnimateSolver.Checked = True
                        ' Reached only when output animation is selected and at least one saved
                        ' pipe is missing. The option is switched to solver data, then every pipe
                        ' is unchecked and the checks are re-applied from the same List1, with
                        ' failures skipped.
                        For i = 0 To chklst_ProfilePipes.Items.Count - 1
                            chklst_ProfilePipes.SetItemChecked(i, False)
                        Next
                        For Each temp1 In DataGraphSet.List1
                            Try
                                chklst_ProfilePipes.SetItemChecked( _
                                    chklst_ProfilePipes.AFTListGetIndex(CInt(temp1)), True)
                            Catch ex As Exception
                            End Try
                        Next
                    End If

                    ' Unchecks from row 1, with each cell write in its own Try so one failing row
                    ' does not stop the rest.
                    For k = 1 To GRD_ProfilePipes.Rows - 1
                        Try
                            GRD_ProfilePipes.Cell(CellPropertySettings.flexcpChecked, k, 0) = CheckEnum.Unchecked
                        Catch ex As Exception
                        End Try
                    Next

                    For Each temp1 In DataGraphSet.List2
                        For k = 0 To GRD_ProfilePipes.Rows - 1
                            ' Rows are matched on trimmed, upper-cased column-1 text as in the
                            ' gradeline grid, but this scan starts at row 0.
                            If CStr(GRD_ProfilePipes.TextMatrix(k, 1)).ToUpper.Trim = temp1.ToUpper.Trim Then
                                GRD_ProfilePipes.Cell(CellPropertySettings.flexcpChecked, k, 0) = CheckEnum.Checked
                            End If
                        Next
                    Next

                    'returns index
                    Try
                        ' Parameters(0) is the Y1 parameter and Parameters(1), when present, is
                        ' the Y2 parameter. If Parameters is empty, the first line throws and the
                        ' Catch skips the whole block, leaving both combos as they were.
                        cmb_ProfileParameters.AFTListSetSelectedItem(DataGraphSet.Parameters(0), True)
                        If DataGraphSet.Parameters.Count > 1 Then
                            cmb_ProfileParametersY2.AFTListSetSelectedItem(DataGraphSet.Parameters(1), True)
                        Else
                            ' With a single parameter, Y2 is set to -1 and the parameter label is
                            ' collapsed.
                            cmb_ProfileParametersY2.AFTListSetSelectedItem(-1, True)
                            lbl_ProfileParameter.AFTCollapse = True
                        End If
                    Catch ex As Exception
                    End Try

                    ' Design alerts are restored before the default multi-parameter entry below
                    ' reads them.
                    chk_ProfileDesignAlerts.Checked = DataGraphSet.ShowDesignAlerts
                    If IsNumeric(DataGraphSet.XUnits) Then
                        cmb_ProfileXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        cmb_ProfileXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If
                    'returns SI
                    If IsNumeric(DataGraphSet.YUnits) Then
                        cmb_ProfileYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        cmb_ProfileYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If
                    'returns index
                    If DataGraphSet.FlowType = 0 Then
                        cmb_ProfileAnimationTimeUnits.AFTListSetSelectedItem(TransientControl.TimeUnits, True)
                    Else
                        cmb_ProfileAnimationTimeUnits.SelectedIndex = DataGraphSet.FlowType
                    End If

                    ' A set with no multi-parameter entries gets one built from the controls just
                    ' restored, so the tree view below always receives at least one entry. The
                    ' entry is added to DataGraphSet itself, so it stays with the set.
                    If DataGraphSet.Multiparams.Count = 0 Then
                        'maybe the user is switching so convert now
                        gm = New GraphMultiParms
                        gm.Y1 = cmb_ProfileParameters.AFTListSelectedValue
                        gm.Y1Show = True
                        gm.Y1Units = cmb_ProfileYUnits.AFTListSelectedNameText
                        gm.Y1DesignAlerts = chk_ProfileDesignAlerts.Checked
                        gm.Y1SteadyState = chk_ProfileSteadyState.Checked
                        ' Maps the max/min combo index back to flags. For example, index 2 gives
                        ' Maximum True and Minimum False. An index outside 0 to 3 leaves both
                        ' flags unset by this code.
                        Select Case cmb_ProfileMaxMin.SelectedIndex
                            Case 0
                                gm.Y1Maximum = False
                                gm.Y1Minimum = False
                            Case 1
                                gm.Y1Maximum = True
                                gm.Y1Minimum = True
                            Case 2
                                gm.Y1Maximum = True
                                gm.Y1Minimum = False
                            Case 3
                                gm.Y1Maximum = False
                                gm.Y1Minimum = True
                        End Select

                        ' Y2 takes its units from cmb_ProfileY2Units, which this method never
                        ' sets, so that combo's current selection is used. Design alerts, steady
                        ' state and max/min copy the Y1 choices.
                        gm.Y2 = cmb_ProfileParametersY2.AFTListSelectedValue
                        gm.Y2Show = True
                        gm.Y2Units = cmb_ProfileY2Units.AFTListSelectedNameText
                        gm.Y2DesignAlerts = chk_ProfileDesignAlerts.Checked
                        gm.Y2SteadyState = chk_ProfileSteadyState.Checked
                        Select Case cmb_ProfileMaxMin.SelectedIndex
                            Case 0
                                gm.Y2Maximum = False
                                gm.Y2Minimum = False
                            Case 1
                                gm.Y2Maximum = True
                                gm.Y2Minimum = True
                            Case 2
                                gm.Y2Maximum = True
                                gm.Y2Minimum = False
                            Case 3
                                gm.Y2Maximum = False
                                gm.Y2Minimum = True
                        End Select
                        DataGraphSet.Multiparams.Add(gm)
                    End If
                    ' Receives the set's collection, whether it was loaded from the string or just
                    ' filled above.
                    tvw_ProfileParameters.SetGraphs(DataGraphSet.Multiparams)


                Case formusageEnum.formusageGraphSlurrySystemCurve
                    tab_Specs.SelectedTabPage = tab_SlurrySystem

                    'returns index
                    cmb_SlurryDataPoints.AFTListSetSelectedItem(DataGraphSet.DataPointPerCurve, True)
                    ' The water-curve and pump-curve boxes are stored in the set's
                    ' ShowIndividualPumpCurves and ShowEfficiencyCurve fields.
                    chk_SlurryShowWaterCurve.Checked = DataGraphSet.ShowIndividualPumpCurves
                    chk_SlurryShowPumpCurve.Checked = DataGraphSet.ShowEfficiencyCurve
                    'returns index
                    For Each temp1 In DataGraphSet.List1  'should only be one here
                        ' Only the first List1 entry is used, because Exit For stops after it.
                        ' This loop has no Try, so a non-numeric entry ends the restore through
                        ' the outer Catch.
                        cmb_SlurryFlowParameter.SelectedIndex = cmb_SlurryFlowParameter.AFTListGetIndex(CInt(temp1))
                        Exit For
                    Next
                    'Slurry Parameters
                    For Each temp1 In DataGraphSet.Parameters  'should only be one here
                        ' Likewise, only the first Parameters entry sets the pressure parameter,
                        ' with no inner Try.
                        cmb_SlurryPressureParameter.SelectedIndex = cmb_SlurryPressureParameter.AFTListGetIndex(CInt(temp1))
                        Exit For
                    Next
                    If IsNumeric(DataGraphSet.XUnits) Then
                        cmb_SlurryXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        cmb_SlurryXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If
                    'returns SI
                    If IsNumeric(DataGraphSet.YUnits) Then
                        cmb_SlurryYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        cmb_SlurryYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If
                    ' The flow range is written with CStr, so it appears in the current culture's
                    ' number format.
                    txt_SlurryStart.Text = CStr(DataGraphSet.FlowRateStart)
                    txt_SlurryEnd.Text = CStr(DataGraphSet.FlowRateEnd)

                Case formusageEnum.formusageGraphSolutions
                    tab_Specs.SelectedTabPage = tab_Solutions

                    ' ComponentsFilter is the combo index here, and below it also chooses between
                    ' pipe and junction conversion.
                    cmb_SolutionsComponentsFilter.SelectedIndex = DataGraphSet.ComponentsFilter
                    'components

                    'check data converted for new format
                    'if converted then convert list1 here to tags
                    If DataGraphSet.Converted Then
                        ' Filter 0 means List1 holds pipes, so old numbers map through PipeObj.
                        ' Any other value maps through JctObj, so "2" becomes
                        ' CStr(JctObj(2).Number).
                        If DataGraphSet.ComponentsFilter = 0 Then
                            'Pipe
                            'PipeTags converted from old numbers
                            'let's convert them to the new indexes
                            For i = 0 To DataGraphSet.List1.Count - 1
                                DataGraphSet.List1.Item(i) = CStr(PipeObj(CInt(DataGraphSet.List1.Item(i))).Number)
                            Next
                        Else
                            'Junction
                            'JctTags converted from old numbers
                            'let's convert them to the new indexes
                            For i = 0 To DataGraphSet.List1.Count - 1
                                DataGraphSet.List1.Item(i) = CStr(JctObj(CInt(DataGraphSet.List1.Item(i))).Number)
                            Next
                        End If

                    End If
                    ' Components use the same pattern: clear every item, then check each saved one
                    ' and skip any that fail.
                    For i = 0 To chklst_SolutionsComponents.Items.Count - 1
                        chklst_SolutionsComponents.SetItemChecked(i, False)
                    Next
                    For Each temp1 In DataGraphSet.List1
                        Try
                            chklst_SolutionsComponents.SetItemChecked( _
                                chklst_SolutionsComponents.AFTListGetIndex(CInt(temp1)), True)
                        Catch ex As Exception
                        End Try
                    Next

                    'Parameters
                    cmb_SolutionsParameter.SelectedIndex = DataGraphSet.ParameterFilter
                    For i = 0 To chklst_SolutionsParameters.Items.Count - 1
                        chklst_SolutionsParameters.SetItemChecked(i, False)
                    Next
                    For Each temp1 In DataGraphSet.Parameters
                        Try
                            chklst_SolutionsParameters.SetItemChecked( _
                                chklst_SolutionsParameters.AFTListGetIndex(CInt(temp1)), True)
                            ' Each restored parameter is also made the selected item, so after the
                            ' loop the last one found stays selected.
                            chklst_SolutionsParameters.SelectedIndex = _
                                chklst_SolutionsParameters.AFTListGetIndex(CInt(temp1))
                        Catch ex As Exception
                        End Try
                    Next
                    ' Units are restored only after both checked lists are filled.
                    If IsNumeric(DataGraphSet.XUnits) Then
                        cmb_SolutionsXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        cmb_SolutionsXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If
                    'returns SI
                    If IsNumeric(DataGraphSet.YUnits) Then
                        cmb_SolutionsYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        cmb_SolutionsYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If

                Case formusageEnum.formusageGraphSystemCurve
                    tab_Specs.SelectedTabPage = tab_SystemCurve

                    'returns index
                    cmb_SystemFlowType.SelectedIndex = DataGraphSet.FlowType

                    'returns index
                    cmb_SystemPressureType.SelectedIndex = DataGraphSet.PressureType

                    'returns index
                    cmb_SystemSearchMethod.SelectedIndex = DataGraphSet.SearchMethod

                    ' The flow range is written back as editable text.
                    txt_SystemFlowStart.Text = CStr(DataGraphSet.FlowRateStart)
                    txt_SystemFlowEnd.Text = CStr(DataGraphSet.FlowRateEnd)

                    For Each temp1 In DataGraphSet.List1
                        ' Every List1 entry is passed in turn with no inner Try, so a non-numeric
                        ' entry ends the restore through the outer Catch.
                        cmb_SystemJunctions.AFTListSetSelectedItem(CInt(temp1), True)
                    Next

                    ' Valve state changes follow the set's flag in this branch and again in the
                    ' pump-curve branch.
                    chk_SystemValveStateChanges.Checked = DataGraphSet.AllowValveStateChanges

                    'returns index
                    cmb_SystemDataPoints.AFTListSetSelectedItem(DataGraphSet.DataPointPerCurve, True)

                    If IsNumeric(DataGraphSet.XUnits) Then
                        cmb_SystemXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        cmb_SystemXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If
                    'returns SI
                    If IsNumeric(DataGraphSet.YUnits) Then
                        cmb_SystemYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        cmb_SystemYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If

                Case formusageEnum.formusagePumpSystemCurve
                    tab_Specs.SelectedTabPage = tab_PvS

                    'returns index
                    cmb_PvSCurveType.SelectedIndex = DataGraphSet.CurveType
                    ' The handler is called directly with Nothing arguments right after the curve
                    ' type is set. Whatever it changes for that type is therefore in place before
                    ' the flow, pressure and pump selections below are applied.
                    Call cmb_PvSCurveType_SelectedIndexChanged(Nothing, Nothing)

                    'returns index
                    cmb_PVSFlowType.SelectedIndex = DataGraphSet.FlowType

                    'returns index
                    cmb_PvSPressureType.SelectedIndex = DataGraphSet.PressureType

                    ' List1 holds the single pumps. An entry is either a plain junction tag or a
                    ' tag and a group joined by "^".
                    For Each temp1 In DataGraphSet.List1 'singles
                        'first check if we have the jct^pump format in the list1 string
                        If temp1.Contains("^") Then
                            'In this case the pump portion contains a pump group and we must isolate the pump group and junctiontag
                            Dim separators() As Char = {"^"c}
                            ' Splitting "12^B" on '^' gives listitems(0) "12" and listitems(1)
                            ' "B". B becomes the GroupSelected of the PumpData entry found for
                            ' junction tag 12, and tag 12 is then selected in the list.
                            Dim listitems() As String = temp1.Split(separators)
                            'in this case  listitems(0) contains the graph tag and listitems(1) contains the selected group
                            'set the selected index of the pump data structure
                            PumpData(GetPumpDataIndexFromJctTag(CInt(listitems(0)))).GroupSelected = listitems(1)

                            'find the graph tag in the choose box and make it checked (there is no ableity to set selected index for high performance grid)
                            lst_PvSSinglePumps.AFTListSetSelectedItem(CInt(Val(listitems(0))), True)
                        Else
                            'this is the old format with the pump group hardcoded from earlier versions
                            lst_PvSSinglePumps.AFTListSetSelectedItem(CInt(Val(temp1)), True)
                        End If
                    Next

                    ' Multiple pumps are cleared first so only pumps listed in List2 end up
                    ' checked.
                    For i = 0 To chklst_PvSMultiplePumps.Items.Count - 1
                        chklst_PvSMultiplePumps.SetItemChecked(i, False)
                    Next
                    For Each temp1 In DataGraphSet.List2 'multiples
                        'first check if we have the jct^pump format in the list1 string
                        If temp1.Contains("^") Then
                            'In this case the pump portion contains a pump group and we must isolate the pump group and junctiontag
                            Dim separators() As Char = {"^"c}
                            Dim listitems() As String = temp1.Split(separators)
                            'in this case  listitems(0) contains the graph tag and listitems(1) contains the selected group
                            'set the selected index of the pump data structure
                            PumpData(GetPumpDataIndexFromJctTag(CInt(listitems(0)))).GroupSelected = listitems(1)

                            'find the graph tag in the choose box  
                            i = chklst_PvSMultiplePumps.AFTListGetIndex(CInt(Val(listitems(0))))
                            ' A pump is checked only when found. An index of -1 is skipped without
                            ' error.
                            If i > -1 Then
                                chklst_PvSMultiplePumps.SetItemChecked(i, True)
                            End If

                        Else
                            'this is the old format with the pump group hardcoded from earlier versions
                            i = chklst_PvSMultiplePumps.AFTListGetIndex(CInt(Val(temp1)))
                            ' Old-format entries follow the same rule: not found means not
                            ' checked.
                            If i > -1 Then
                                chklst_PvSMultiplePumps.SetItemChecked(i, True)
                            End If
                        End If
                    Next

                    ' List3 holds the control valves, restored by clearing every item and then
                    ' checking each saved one, with failures skipped.
                    For i = 0 To chklst_PvSControlValves.Items.Count - 1
                        chklst_PvSControlValves.SetItemChecked(i, False)
                    Next
                    For Each temp1 In DataGraphSet.List3
                        Try
                            chklst_PvSControlValves.SetItemChecked( _
                                chklst_PvSControlValves.AFTListGetIndex(CInt(temp1)), True)
                        Catch ex As Exception
                        End Try
                    Next

                    ' Called once, after the multiple-pump and valve checks are restored, so it
                    ' acts on the final selection.
                    chklst_PvSMultiplePumps_SelectedIndexChanged(Nothing, Nothing)
                    chk_PvSValveStateChanges.Checked = DataGraphSet.AllowValveStateChanges

                    'returns index
                    cmb_PvSGenerationMethod.SelectedIndex = DataGraphSet.GenerationMethod

                    'check our boxes
                    chk_PvSShowIndividualPumpCurves.Checked = DataGraphSet.ShowIndividualPumpCurves
                    ' The composite-combination box is stored in ShowAllCompositeCombinations.
                    chk_PvSShowCompositePumpCurves.Checked = DataGraphSet.ShowAllCompositeCombinations
                    chk_PvSShowCompositeEfficiencyCurve.Checked = DataGraphSet.ShowEfficiencyCurve


                    ' Data points are set by value through the same helper used for units.
                    cmb_PvSDataPoints.AFTListSetSelectedItem(DataGraphSet.DataPointPerCurve, True)

                    If IsNumeric(DataGraphSet.XUnits) Then
                        cmb_PvSXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        cmb_PvSXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If
                    'returns SI
                    If IsNumeric(DataGraphSet.YUnits) Then
                        cmb_PvSYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        cmb_PvSYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If

                    ' FlowRateAuto chooses between the automatic and user range. The start and end
                    ' text are restored either way.
                    If DataGraphSet.FlowRateAuto Then
                        opt_PvSFlowRangeAutomatic.Checked = True
                    Else
                        opt_PvSFlowRangeUser.Checked = True
                    End If
                    txt_PvSFlowStart.Text = CStr(DataGraphSet.FlowRateStart)
                    txt_PvSFlowEnd.Text = CStr(DataGraphSet.FlowRateEnd)


                    'follows update block above in sample
                    'make sure to update if these properties change
                    tvw_PVSMultiPump.loadPumps(DataGraphSet.MultiPumps)

                Case formusageEnum.formusageTransientWHForceData
                    tab_Specs.SelectedTabPage = tab_Forces
                    ' Called before the loop, because the loop only ever checks rows and never
                    ' unchecks any.
                    Call BTN_SelectGridPair_None_Click(Nothing, Nothing)

                    ' Each List1 entry is compared with a row's RowData text or its column-1 text.
                    ' Option Compare Text makes both comparisons case-insensitive.
                    For Each temp1 In DataGraphSet.List1

                        For j = 1 To GRD_ForcesGraphData.Rows - 1

                            If GRD_ForcesGraphData.RowData(j).ToString = temp1 Or _
                            GRD_ForcesGraphData.Cell(CellPropertySettings.flexcpText, j, 1).ToString = temp1 Then
                                ' Exit For stops at the first matching row, so each entry checks
                                ' at most one row.
                                GRD_ForcesGraphData.SetCellCheck(j, 0, CheckEnum.Checked)
                                Exit For
                            End If
                        Next

                    Next
                    ' Called once, after every grid check is set.
                    Call SetForceCheckList()
                    ' In this branch FlowRateAuto, FlowRateStart and FlowRateEnd hold the time
                    ' range rather than a flow range.
                    If DataGraphSet.FlowRateAuto Then
                        opt_StartStoptimeForce_AllTimes.Checked = True
                    Else
                        opt_StartStoptimeForce_UserSpecified.Checked = True
                    End If
                    txt_StartTimeForce.Text = CStr(DataGraphSet.FlowRateStart)
                    txt_Stoptimeforce.Text = CStr(DataGraphSet.FlowRateEnd)
                    ' The momentum and friction boxes are stored in the set's ShowDesignAlerts and
                    ' ShowSteadyState fields.
                    chk_ForcesComponentsMomentum.Checked = DataGraphSet.ShowDesignAlerts
                    chk_ForcesComponentsFriction.Checked = DataGraphSet.ShowSteadyState

                    If IsNumeric(DataGraphSet.XUnits) Then
                        cmb_XUnits_Forces.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        cmb_XUnits_Forces.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If
                    'returns SI
                    If IsNumeric(DataGraphSet.YUnits) Then
                        cmb_YUnits_Forces.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        cmb_YUnits_Forces.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If

                    Try
                        ' Y2 units are cleared to -1 first, then set from List2(0) when present. A
                        ' non-numeric List2(0) is swallowed by the Catch and leaves Y2 cleared.
                        cmb_YUnits_ForcesY2.AFTListSetSelectedItem(-1, True)
                        If DataGraphSet.List2.Count > 0 Then
                            cmb_YUnits_ForcesY2.AFTListSetSelectedItem(CInt(DataGraphSet.List2(0)), True)
                        End If
                    Catch ex As Exception
                    End Try

                Case formusageEnum.formusageTransientWHJctData
                    Dim gm As GraphMultiParms
                    ' Layout is suspended on both lists while junctions are moved in, and resumed
                    ' once the selection is set.
                    lst_TransientJunctionsSelect.SuspendLayout()
                    lst_TransientJunctions.SuspendLayout()

                    tab_Specs.SelectedTabPage = tab_TransientJct

                    lst_TransientJunctions.BindStart()
                    lst_TransientJunctions.BindEnd()
                    For Each temp1 In DataGraphSet.List1
                        lst_TransientJunctionsSelect.SelectedIndex = lst_TransientJunctionsSelect.AFTListGetIndex(CInt(temp1))
                        ' Each saved junction is selected in the source list and then added
                        ' through the add-button handler, so restored junctions follow the same
                        ' path as ones the user adds. There is no inner Try, so a bad entry ends
                        ' the restore.
                        Call BTN_AddJunction_Click(Nothing, Nothing)
                    Next
                    ' Afterwards the first item left in the source list is selected, if there is
                    ' one.
                    If lst_TransientJunctionsSelect.Items.Count > 0 Then
                        lst_TransientJunctionsSelect.SelectedIndex = 0
                    End If
                    lst_TransientJunctionsSelect.ResumeLayout()
                    lst_TransientJunctions.ResumeLayout()

                    ' FlowRateAuto and the flow range fields hold the time range here as well.
                    If DataGraphSet.FlowRateAuto Then
                        opt_TransientJunctionsTimeAllTimes.Checked = True
                    Else
                        opt_TransientJunctionsTimeUserSpecified.Checked = True
                    End If
                    txt_TransientJunctionsStartTime.Text = CStr(DataGraphSet.FlowRateStart)
                    txt_TransientJunctionsStoptime.Text = CStr(DataGraphSet.FlowRateEnd)


                    'returns index
                    Try
                        cmb_TransientJunctionsParameter.AFTListSetSelectedItem(DataGraphSet.Parameters(0), True)
                        If DataGraphSet.Parameters.Count > 1 Then
                            ' A Y2 parameter of -1 collapses the parameter label, and any other
                            ' value shows it.
                            If DataGraphSet.Parameters(1) = -1 Then
                                lbl_TransientJunctionsParameterY1.AFTCollapse = True
                            Else
                                lbl_TransientJunctionsParameterY1.AFTCollapse = False
                            End If
                            cmb_TransientJunctionsParameterY2.AFTListSetSelectedItem(DataGraphSet.Parameters(1), True)
                        Else
                            ' With only one parameter, the Y2 combo goes to index 0 and the label
                            ' is collapsed.
                            cmb_TransientJunctionsParameterY2.SelectedIndex = 0
                            lbl_TransientJunctionsParameterY1.AFTCollapse = True
                        End If
                    Catch ex As Exception
                    End Try
                    If IsNumeric(DataGraphSet.XUnits) Then
                        cmb_TransientJunctionsXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        cmb_TransientJunctionsXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If
                    'returns SI
                    If IsNumeric(DataGraphSet.YUnits) Then
                        cmb_TransientJunctionsYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        cmb_TransientJunctionsYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If
                    Try
                        If DataGraphSet.List2.Count > 0 Then
                            ' List2(0) holds the Y2 units code. A non-numeric value is swallowed
                            ' by the Catch.
                            cmb_TransientJunctionsY2Units.AFTListSetSelectedItem(CInt(DataGraphSet.List2(0)), True)
                        End If
                    Catch ex As Exception
                    End Try
                    chk_TransientJunctionsDesignAlerts.Checked = DataGraphSet.ShowDesignAlerts
                    ' As in the profile branch, an empty Multiparams gets one Y1-only entry built
                    ' from the restored controls.
                    If DataGraphSet.Multiparams.Count = 0 Then
                        gm = New GraphMultiParms
                        gm.Y1 = cmb_TransientJunctionsParameter.AFTListSelectedValue
                        gm.Y1Show = True
                        gm.Y1Units = cmb_TransientJunctionsYUnits.AFTListSelectedNameText
                        gm.Y1DesignAlerts = chk_TransientJunctionsDesignAlerts.Checked
                        DataGraphSet.Multiparams.Add(gm)
                    End If
                    tvw_TransientJunctionParameters.SetGraphs(DataGraphSet.Multiparams)

                Case formusageEnum.formusageTransientWHPipeData
                    Dim tempstr As String, tempint As Integer, tempchar As String, tempendchar As String
                    Dim temptag As String, ni As TreeNode
                    Dim gm As GraphMultiParms

                    tab_Specs.SelectedTabPage = tab_TransientPipe

                    ' Layout stays suspended while pipe sections are added, and is resumed after
                    ' the first item is selected.
                    lst_TransientPipeSections.SuspendLayout()
                    lst_TransientPipeSections.BindStart()
                    lst_TransientPipeSections.BindEnd()

                    'check data converted for new format
                    'if converted then convert list1 here to tags
                    ConvertPipeList()

                    ' ConvertPipeList has already run, so List1 is in the form parsed here: a
                    ' two-character prefix, a six-digit pipe tag at positions 2 to 7, and an
                    ' optional suffix from position 8.
                    For Each temp1 In DataGraphSet.List1
                        Try
                            tempstr = temp1
                            ' For example, "ab000017c" gives tempint 17, tempchar "ab" and
                            ' tempendchar "c". An entry shorter than eight characters, or with
                            ' non-digits in the tag part, throws and is skipped by the inner
                            ' Catch.
                            tempint = CInt(tempstr.Substring(2, 6))
                            tempchar = tempstr.Substring(0, 2)
                            tempendchar = ""
                            If tempstr.Length > 8 Then tempendchar = tempstr.Substring(8)
                            ' The number goes through PipeIndexFromTag and is padded back to six
                            ' digits. If that call returns 5, the key becomes "000005" and the
                            ' node searched for is "ab000005c".
                            temptag = Format(PipeIndexFromTag(tempint), "000000")
                            ni = CommonControls.FindTreeNodebyTag(TVW_TransientPipeSelect, tempchar & temptag & tempendchar, False)
                            ' Entries with no matching tree node are skipped. Found nodes are
                            ' added to the selected-sections list.
                            If ni Is Nothing Then Continue For
                            AddNode(ni, lst_TransientPipeSections)
                        Catch ex As Exception
                        End Try
                    Next
                    ' Afterwards the first section is selected, if any were added.
                    If lst_TransientPipeSections.Items.Count > 0 Then
                        lst_TransientPipeSections.SelectedIndex = 0
                    End If
                    lst_TransientPipeSections.ResumeLayout()
                    If DataGraphSet.FlowRateAuto Then
                        opt_TransientPipeStartStoptimeAllTimes.Checked = True
                    Else
                        opt_TransientPipeStartStoptimeUserSpecified.Checked = True
                    End If
                    ' The time range is written back as text, as in the junction branch.
                    txt_TransientPipeStartTime.Text = CStr(DataGraphSet.FlowRateStart)
                    txt_TransientPipeStoptime.Text = CStr(DataGraphSet.FlowRateEnd)
                    'returns index
                    Try
                        cmb_TransientPipeParameters.AFTListSetSelectedItem(DataGraphSet.Parameters(0), True)
                        If DataGraphSet.Parameters.Count > 1 Then
                            ' A Y2 parameter of -1 collapses the parameter label, and any other
                            ' value shows it. With a single parameter, Y2 is set to -1 and the
                            ' label collapsed.
                            If DataGraphSet.Parameters(1) = -1 Then
                                lbl_TransientPipeParameterY1.AFTCollapse = True
                            Else
                                lbl_TransientPipeParameterY1.AFTCollapse = False
                            End If
                            cmb_TransientPipeParametersY2.AFTListSetSelectedItem(DataGraphSet.Parameters(1), True)
                        Else
                            cmb_TransientPipeParametersY2.AFTListSetSelectedItem(-1, True)
                            lbl_TransientPipeParameterY1.AFTCollapse = True
                        End If
                    Catch ex As Exception
                    End Try
                    If IsNumeric(DataGraphSet.XUnits) Then
                        cmb_TransientPipeXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        cmb_TransientPipeXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If
                    'returns SI
                    If IsNumeric(DataGraphSet.YUnits) Then
                        cmb_TransientPipeYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        cmb_TransientPipeYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If
                    ' List2(0) holds the Y2 units, and index 0 is used when List2 is empty. This
                    ' call is outside any inner Try, so a failure here ends the restore.
                    If DataGraphSet.List2.Count > 0 Then
                        cmb_TransientPipeYUnitsY2.AFTListSetSelectedItem(DataGraphSet.List2(0), True)
                    Else
                        cmb_TransientPipeYUnitsY2.AFTListSetSelectedItem(0, True)
                    End If
                    CHK_TransientPipeDesignAlerts.Checked = DataGraphSet.ShowDesignAlerts

                    ' An empty Multiparams gets one Y1-only entry with the restored units and
                    ' design-alert choice.
                    If DataGraphSet.Multiparams.Count = 0 Then
                        gm = New GraphMultiParms
                        gm.Y1 = cmb_TransientPipeParameters.AFTListSelectedValue
                        gm.Y1Show = True
                        gm.Y1Units = cmb_TransientPipeYUnits.AFTListSelectedNameText
                        gm.Y1DesignAlerts = CHK_TransientPipeDesignAlerts.Checked
                        DataGraphSet.Multiparams.Add(gm)
                    End If
                    tvw_TransientPipeParameters.SetGraphs(DataGraphSet.Multiparams)

                Case formusageEnum.formusageTransientXTSData
                    Dim gm As GraphMultiParms
                    tab_Specs.SelectedTabPage = tab_XTS
                    'returns index
                    cmb_XTSTypes.AFTListSetSelectedItem(DataGraphSet.PathType, True)

                    ' Called after the type is set and before the object checks, so the objects
                    ' are checked after the handler has run for that type.
                    LST_TransientXTSTypes_SelectedIndexChanged(Nothing, Nothing)

                    For i = 0 To chklst_XTSObjects.Items.Count - 1
                        chklst_XTSObjects.SetItemChecked(i, False)
                    Next
                    For Each temp1 In DataGraphSet.List1
                        ' Unlike the other checked lists, this loop has no inner Try, so any
                        ' failure for a saved object ends the restore through the outer Catch.
                        chklst_XTSObjects.SetItemChecked(chklst_XTSObjects.AFTListGetIndex(CInt(temp1)), True)
                    Next

                    If DataGraphSet.FlowRateAuto Then
                        opt_XTSTimeRange_AllTimes.Checked = True
                    Else
                        opt_XTSTimeRange_UserSpecified.Checked = True
                    End If
                    txt_XTSTimeRangeStart.Text = CStr(DataGraphSet.FlowRateStart)
                    txt_XTSTimeRangeStop.Text = CStr(DataGraphSet.FlowRateEnd)

                    cmb_XTSParameterFilter.SelectedIndex = DataGraphSet.ParameterFilter
                    ' The filter and its handler are applied before the Y parameter is chosen.
                    cmb_XTSParameterFilter_SelectedIndexChanged(Nothing, Nothing)

                    For Each temp1 In DataGraphSet.Parameters
                        ' Only the first Parameters entry is used, because Exit For stops after
                        ' it.
                        cmb_XTSParameterY.AFTListSetSelectedItem(CInt(temp1), True)
                        Exit For
                    Next
                    If IsNumeric(DataGraphSet.XUnits) Then
                        cmb_XTSXUnits.AFTListSetSelectedItem(CInt(DataGraphSet.XUnits), True)
                    Else
                        cmb_XTSXUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    End If
                    'returns SI
                    If IsNumeric(DataGraphSet.YUnits) Then
                        cmb_XTSYUnits.AFTListSetSelectedItem(CInt(DataGraphSet.YUnits), True)
                    Else
                        cmb_XTSYUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)
                    End If
                    ' The default entry carries only Y1, its units and Show.
                    If DataGraphSet.Multiparams.Count = 0 Then
                        gm = New GraphMultiParms
                        gm.Y1 = cmb_XTSParameterY.AFTListSelectedValue
                        gm.Y1Show = True
                        gm.Y1Units = cmb_XTSYUnits.AFTListSelectedNameText
                        DataGraphSet.Multiparams.Add(gm)
                    End If
                    tvw_XTSParameters.SetGraphs(DataGraphSet.Multiparams)

                Case formusageEnum.formusagePFA
                    Dim tempstr As String, tempint As Integer, tempchar As String, tempendchar As String
                    Dim temptag As String, ni As TreeNode

                    tab_Specs.SelectedTabPage = tab_PFA

                    lst_PFAPipeStationSelected.SuspendLayout()
                    lst_PFAPipeStationSelected.BindStart()
                    lst_PFAPipeStationSelected.BindEnd()

                    'check data converted for new format
                    'if converted then convert list1 here to tags
                    ConvertPipeList()

                    ' Parsed exactly as in the transient pipe branch, but nodes are looked up in
                    ' the PFA tree and added to the PFA selected list.
                    For Each temp1 In DataGraphSet.List1
                        Try
                            tempstr = temp1
                            tempint = CInt(tempstr.Substring(2, 6))
                            tempchar = tempstr.Substring(0, 2)
                            tempendchar = ""
                            If tempstr.Length > 8 Then tempendchar = tempstr.Substring(8)
                            temptag = Format(PipeIndexFromTag(tempint), "000000")
                            ni = CommonControls.FindTreeNodebyTag(tvw_PFAPipeStationSelect, tempchar & temptag & tempendchar, False)
                            If ni Is Nothing Then Continue For
                            AddNode(ni, lst_PFAPipeStationSelected)
                        Catch ex As Exception
                        End Try
                    Next
                    ' Afterwards the first selected station is chosen, if any were added.
                    If lst_PFAPipeStationSelected.Items.Count > 0 Then
                        lst_PFAPipeStationSelected.SelectedIndex = 0
                    End If
                    lst_PFAPipeStationSelected.ResumeLayout()
                    ' XUnits and YUnits hold the pressure and flow units here. They are passed as
                    ' stored, without the numeric check used in the other branches.
                    cmb_PFAPressureUnits.AFTListSetSelectedItem(DataGraphSet.XUnits, True)
                    cmb_PFAFlowUnits.AFTListSetSelectedItem(DataGraphSet.YUnits, True)

            End Select
        Catch ex As Exception
            GraphParamsLoadError = "There was an error loading the parameters for this graph. Please check your parameters and re-generate."
        Finally
            ' Runs on success, on each early Exit Sub and after a caught error. Converted is
            ' cleared once the lists have been rewritten in place.
            DataGraphSet.Converted = False
            LoadingParams = False
            Call ValidateMe()
            ' ValidateMe and ResizeMe run only after LoadingParams is False. The selected page and
            ' its first control are then invalidated so they repaint with the restored values.
            Call ResizeMe()
            'refresh
            tab_Specs.SelectedTabPage.Controls.Item(0).Invalidate()
            tab_Specs.SelectedTabPage.Invalidate()
        End Try
    End Sub

End Class
