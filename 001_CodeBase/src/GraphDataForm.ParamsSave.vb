' Captures the form's current graph settings into the shared DataGraphSet object and returns them
' as text, so the same graph can be rebuilt later. GraphParamsSave first empties every collection
' held by DataGraphSet. It then branches on FormUsageType and copies only the controls for the
' active graph kind into List1, List2, List3, Parameters, Multiparams and MultiPumps, along with
' units, time ranges and display flags. Pipe station entries are rewritten into compact codes
' before they are stored. Option Compare Text makes string comparisons in this file, such as the
' station Select Case, ignore letter case.
Option Compare Text

Imports System.Math
Imports MatLibArrow6.MathSP

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the text produced by DataGraphSet.GetProperties, and leaves DataGraphSet itself
    ''' filled. Only the collections are cleared, so any scalar field that the active case does not
    ''' assign keeps the value it held before the call and goes into the returned text.
    ''' </summary>
    Public Function GraphParamsSave() As String

        'Saves the data used to reproduce the graph
        Dim GraphMulti As GraphMultiParms
        Dim i As Integer
        Dim D As AFTListItem
        Dim S As String
        Dim GraphMultiPump As GraphMultiPump
        Dim Chk As AFTListItem
        Dim chkForce As AFTListItem
        Dim chkJct As AFTListItem
        Dim jctResultGraph As GraphMultiParms
        Dim chk1 As AFTListItem
        Dim strName As String
        Dim str() As String
        Dim pipeResultGraph As GraphMultiParms
        Dim chkPFA As AFTListItem
        Dim strNamePFA As String
        Dim strPFA() As String

        ' Any statement that raises an error is skipped and execution carries on. A bad entry,
        ' such as non-numeric text given to CSng or a combo with no selected item, leaves that one
        ' field unchanged rather than aborting the save, and a string is still returned.
        On Error Resume Next

        With DataGraphSet
            'reset the list
            .List1.Clear()
            .List2.Clear()
            .List3.Clear()
            .Parameters.Clear()
            .Multiparams.Clear()
            .MultiPumps.Clear()

            ' Only the branch matching the current usage runs. A usage not listed here leaves
            ' every collection empty, and only AutoRun is set before returning.
            Select Case FormUsageType
                Case formusageEnum.formusageGraphGradeline
                    .GraphType = formusageEnum.formusageGraphGradeline
                    .PathType = cmb_GradelinePathType.SelectedIndex

                    ' List1 receives the values of the checked pipes in the check list.
                    For Each D In chklst_GradelinePipes.CheckedItems
                        .List1.Add(D.Value)
                    Next D
                    ' List2 receives the text in column 1 of each grid row whose column 0 checkbox
                    ' is ticked. The loop starts at row 1, so row 0 is never read.
                    For i = 1 To GRD_GradelinePipes.Rows - 1
                        If GRD_GradelinePipes.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                            .List2.Add(GRD_GradelinePipes.TextMatrix(i, 1))
                        End If
                    Next i
                    For Each Chk In chklst_GradelineParameters.CheckedItems
                        .Parameters.Add(Chk.Value)
                    Next Chk

                    ' ShowMaxMin packs the two checkboxes into one code: both ticked gives 1,
                    ' maximum only gives 2, minimum only gives 3, and neither gives 0. The profile
                    ' case stores a combo index here instead, so the same field carries a
                    ' different encoding there.
                    If chk_GradelineMax.Checked And chk_GradelineMin.Checked Then
                        .ShowMaxMin = 1
                    ElseIf chk_GradelineMax.Checked Then
                        .ShowMaxMin = 2
                    ElseIf chk_GradelineMin.Checked Then
                        .ShowMaxMin = 3
                    Else
                        .ShowMaxMin = 0
                    End If


                    ' If none of the three options is checked, ShowAnimationUsing is not assigned
                    ' and keeps its earlier value.
                    If OPT_GradelineAnimateNone.Checked Then
                        .ShowAnimationUsing = AnimationTypes.no_animation
                    ElseIf OPT_GradelineAnimateOutput.Checked Then
                        .ShowAnimationUsing = AnimationTypes.output_file
                    ElseIf OPT_GradelineAnimateSolver.Checked Then
                        .ShowAnimationUsing = AnimationTypes.solver_results
                    End If

                    .ShowSteadyState = chk_GradelineSteadyState.Checked
                    .ShowDesignAlerts = chk_GradelineDesignAlerts.Checked
                    .XUnits = cmb_GradelineXUnits.AFTListSelectedNameText
                    .YUnits = cmb_GradelineYUnits.AFTListSelectedNameText
                    ' FlowType stores the index chosen in the animation time-units combo for this
                    ' graph kind.
                    .FlowType = cmb_GradelineAnimationTimeUnits.SelectedIndex


                Case formusageEnum.formusageGraphProfile
                    .GraphType = formusageEnum.formusageGraphProfile
                    .PathType = cmb_ProfilePathType.SelectedIndex
                    'Add the list of pipes selected
                    For Each D In chklst_ProfilePipes.CheckedItems
                        .List1.Add(D.Value)
                    Next D
                    For i = 1 To GRD_ProfilePipes.Rows - 1
                        If GRD_ProfilePipes.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                            .List2.Add(GRD_ProfilePipes.TextMatrix(i, 1))
                        End If
                    Next i
                    ' The two Parameters entries are positional: index 0 is the Y parameter and
                    ' index 1 is the Y2 parameter. The Y2 unit value goes into List3 below, not
                    ' into YUnits.
                    .Parameters.Add(cmb_ProfileParameters.AFTListSelectedValue)
                    .Parameters.Add(cmb_ProfileParametersY2.AFTListSelectedValue)
                    ' The combo index is stored directly, unlike the four-way checkbox code used
                    ' in the gradeline case.
                    .ShowMaxMin = cmb_ProfileMaxMin.SelectedIndex

                    If opt_ProfileAnimateNone.Checked Then
                        .ShowAnimationUsing = AnimationTypes.no_animation
                    ElseIf Opt_ProfileAnimateOutput.Checked Then
                        .ShowAnimationUsing = AnimationTypes.output_file
                    ElseIf Opt_ProfileAnimateSolver.Checked Then
                        .ShowAnimationUsing = AnimationTypes.solver_results
                    End If

                    .ShowSteadyState = chk_ProfileSteadyState.Checked
                    .ShowDesignAlerts = chk_ProfileDesignAlerts.Checked
                    .XUnits = cmb_ProfileXUnits.AFTListSelectedNameText
                    .YUnits = cmb_ProfileYUnits.AFTListSelectedNameText

                    .List3.Add(cmb_ProfileY2Units.AFTListSelectedValue)

                    'Now the Multiparams
                    For Each GraphMulti In tvw_ProfileParameters.GetGraphs
                        .Multiparams.Add(GraphMulti)
                    Next

                    .FlowType = cmb_ProfileAnimationTimeUnits.SelectedIndex


                Case formusageEnum.formusageGraphSlurrySystemCurve
                    .GraphType = formusageEnum.formusageGraphSlurrySystemCurve
                    ' If the text is not numeric, CSng raises an error and, under Resume Next, the
                    ' assignment is skipped, so the previous start or end value stays.
                    .FlowRateStart = CSng(txt_SlurryStart.Text)
                    .FlowRateEnd = CSng(txt_SlurryEnd.Text)
                    ' DataPointPerCurve takes the value of the selected item here and in the
                    ' pump-versus-system case, whereas the system-curve case stores the combo's
                    ' SelectedIndex. The stored number therefore means different things per graph
                    ' type.
                    .DataPointPerCurve = cmb_SlurryDataPoints.SelectedItem.value
                    .ShowIndividualPumpCurves = chk_SlurryShowWaterCurve.Checked
                    .ShowEfficiencyCurve = chk_SlurryShowPumpCurve.Checked
                    .List1.Add(cmb_SlurryFlowParameter.SelectedItem.value)
                    .Parameters.Add(cmb_SlurryPressureParameter.SelectedItem.value)
                    .XUnits = cmb_SlurryXUnits.AFTListSelectedNameText
                    .YUnits = cmb_SlurryYUnits.AFTListSelectedNameText

                Case formusageEnum.formusageGraphSolutions
                    .GraphType = formusageEnum.formusageGraphSolutions
                    .ComponentsFilter = cmb_SolutionsComponentsFilter.SelectedIndex
                    For Each Chk In chklst_SolutionsComponents.CheckedItems
                        .List1.Add(Chk.Value)
                    Next Chk
                    .ParameterFilter = cmb_SolutionsParameter.SelectedIndex
                    For Each Chk In chklst_SolutionsParameters.CheckedItems
                        .Parameters.Add(Chk.Value)
                    Next Chk
                    .XUnits = cmb_SolutionsXUnits.AFTListSelectedNameText
                    .YUnits = cmb_SolutionsYUnits.AFTListSelectedNameText

                Case formusageEnum.formusageGraphSystemCurve
                    .GraphType = formusageEnum.formusageGraphSystemCurve
                    .FlowType = cmb_SystemFlowType.SelectedIndex
                    .PressureType = cmb_SystemPressureType.SelectedIndex
                    .SearchMethod = cmb_SystemSearchMethod.SelectedIndex
                    ' The start and end texts are assigned directly, without CSng or Val, so any
                    ' conversion depends on the property's own type.
                    .FlowRateStart = txt_SystemFlowStart.Text
                    .FlowRateEnd = txt_SystemFlowEnd.Text
                    .List1.Add(cmb_SystemJunctions.SelectedItem.value)
                    .AllowValveStateChanges = chk_SystemValveStateChanges.Checked
                    .DataPointPerCurve = cmb_SystemDataPoints.SelectedIndex
                    .XUnits = cmb_SystemXUnits.AFTListSelectedNameText
                    .YUnits = cmb_SystemYUnits.AFTListSelectedNameText

                Case formusageEnum.formusagePumpSystemCurve
                    .GraphType = formusageEnum.formusagePumpSystemCurve
                    .CurveType = cmb_PvSCurveType.SelectedIndex
                    .FlowType = cmb_PVSFlowType.SelectedIndex
                    .PressureType = cmb_PvSPressureType.SelectedIndex
                    ' Both branches store the same start and end text. Only FlowRateAuto records
                    ' whether the automatic range option was chosen.
                    If opt_PvSFlowRangeAutomatic.Checked Then
                        .FlowRateAuto = True
                        .FlowRateStart = txt_PvSFlowStart.Text
                        .FlowRateEnd = txt_PvSFlowEnd.Text
                    Else
                        .FlowRateAuto = False
                        .FlowRateStart = txt_PvSFlowStart.Text
                        .FlowRateEnd = txt_PvSFlowEnd.Text
                    End If
                    Dim s1 As String
                    ' Single pumps come from the selected items, and multiple pumps from the
                    ' checked items below. Each entry joins the item value and that pump's
                    ' GroupSelected with a caret, so an item value of 12 with group 2 is saved as
                    ' "12^2".
                    For Each Chk In lst_PvSSinglePumps.SelectedItems
                        S = PumpData(GetPumpDataIndexFromJctTag(Chk.Value)).GroupSelected
                        .List1.Add(Chk.Value & "^" & S)
                    Next Chk
                    For Each Chk In chklst_PvSMultiplePumps.CheckedItems
                        s1 = PumpData(GetPumpDataIndexFromJctTag(Chk.Value)).GroupSelected
                        .List2.Add(Chk.Value & "^" & s1)
                    Next Chk
                    ' List3 holds the values of the checked control valves, without any group
                    ' suffix.
                    For Each Chk In chklst_PvSControlValves.CheckedItems
                        .List3.Add(Chk.Value)
                    Next Chk
                    .AllowValveStateChanges = chk_PvSValveStateChanges.Checked
                    .GenerationMethod = cmb_PvSGenerationMethod.SelectedIndex
                    .ShowIndividualPumpCurves = chk_PvSShowIndividualPumpCurves.Checked
                    .ShowAllCompositeCombinations = chk_PvSShowCompositePumpCurves.Checked
                    .ShowEfficiencyCurve = chk_PvSShowCompositeEfficiencyCurve.Checked
                    .DataPointPerCurve = cmb_PvSDataPoints.SelectedItem.value
                    .XUnits = cmb_PvSXUnits.AFTListSelectedNameText
                    .YUnits = cmb_PvSYUnits.AFTListSelectedNameText
                    ' Every pump from the multi-pump tree is requested through the All option of
                    ' GetPumps, with the second argument passed as False, and each one is added to
                    ' MultiPumps.
                    For Each GraphMultiPump In tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.All, False)
                        .MultiPumps.Add(GraphMultiPump)
                    Next

                Case formusageEnum.formusageTransientWHForceData

                    .GraphType = formusageEnum.formusageTransientWHForceData
                    For Each chkForce In chklst_Forces.CheckedItems
                        .List1.Add(chkForce.Value)
                    Next chkForce
                    'Also the start time and stop time is set
                    If opt_StartStoptimeForce_AllTimes.Checked Then
                        .FlowRateAuto = True
                    Else
                        .FlowRateAuto = False
                    End If

                    ' A non-numeric start or stop text is stored as 0, so a blank box never leaves
                    ' the previous time in place.
                    If IsNumeric(txt_StartTimeForce.Text) Then
                        .FlowRateStart = txt_StartTimeForce.Text
                    Else
                        .FlowRateStart = 0
                    End If
                    If IsNumeric(txt_Stoptimeforce.Text) Then
                        .FlowRateEnd = txt_Stoptimeforce.Text
                    Else
                        .FlowRateEnd = 0
                    End If
                    ' The momentum and friction checkboxes are stored in ShowDesignAlerts and
                    ' ShowSteadyState, and List2 holds the Y2 unit value. Code that reads these
                    ' settings back must use the same mapping.
                    .ShowDesignAlerts = chk_ForcesComponentsMomentum.Checked
                    .ShowSteadyState = chk_ForcesComponentsFriction.Checked
                    .XUnits = cmb_XUnits_Forces.AFTListSelectedNameText
                    .YUnits = cmb_YUnits_Forces.AFTListSelectedNameText
                    .List2.Add(cmb_YUnits_ForcesY2.AFTListSelectedValue)

                Case formusageEnum.formusageTransientWHJctData
                    .GraphType = formusageEnum.formusageTransientWHJctData
                    ' Every item in the junction list is saved, not just a checked or selected
                    ' subset.
                    For Each chkJct In lst_TransientJunctions.Items
                        .List1.Add(chkJct.Value)
                    Next chkJct
                    'Also the start time and stop time is set
                    If opt_TransientJunctionsTimeAllTimes.Checked Then
                        .FlowRateAuto = True
                        .FlowRateStart = Val(txt_TransientJunctionsStartTime.Text)
                        .FlowRateEnd = Val(txt_TransientJunctionsStoptime.Text)
                    Else
                        .FlowRateAuto = False
                        .FlowRateStart = Val(txt_TransientJunctionsStartTime.Text)
                        .FlowRateEnd = Val(txt_TransientJunctionsStoptime.Text)
                    End If
                    ' As in the profile case, index 0 is the Y parameter and index 1 the Y2
                    ' parameter. Here the Y2 unit value goes into List2 rather than List3.
                    .Parameters.Add(cmb_TransientJunctionsParameter.AFTListSelectedValue)
                    .Parameters.Add(cmb_TransientJunctionsParameterY2.AFTListSelectedValue)
                    .ShowDesignAlerts = chk_TransientJunctionsDesignAlerts.Checked
                    .XUnits = cmb_TransientJunctionsXUnits.AFTListSelectedNameText
                    .YUnits = cmb_TransientJunctionsYUnits.AFTListSelectedNameText
                    .List2.Add(cmb_TransientJunctionsY2Units.AFTListSelectedValue)
                    'Now the Multiparams
                    For Each jctResultGraph In tvw_TransientJunctionParameters.GetGraphs
                        .Multiparams.Add(jctResultGraph)
                    Next
                Case formusageEnum.formusageTransientWHPipeData
                    'Need to rewrite the next line if the underlying list format changes
                    .GraphType = formusageEnum.formusageTransientWHPipeData
                    ' Each item name is expected to be a pipe label and a station separated by a
                    ' tab, and names that do not split into exactly two parts are skipped. The
                    ' label has every uppercase P removed (String.Replace ignores Option Compare
                    ' Text) and is padded to six digits. So "P12" with Inlet gives "pi000012",
                    ' with Outlet gives "pe000012", and with station 3 gives "po000012s3".
                    For Each chk1 In lst_TransientPipeSections.Items
                        strName = chk1.Name
                        str = strName.Split(New Char() {ControlChars.Tab})
                        ' S is reset for every item, so a conversion skipped by Resume Next cannot
                        ' carry the previous item's code into this entry.
                        S = ""
                        If str.Length = 2 Then
                            ' Under Option Compare Text, "inlet" or "OUTLET" also match these
                            ' cases. Any other station text falls to the numbered-station form.
                            Select Case str(1)
                                Case Is = "Inlet"
                                    S = "pi" & Format(CInt(str(0).Trim.Replace("P", "")), "000000")
                                Case Is = "Outlet"
                                    S = "pe" & Format(CInt(str(0).Trim.Replace("P", "")), "000000")
                                Case Else
                                    S = "po" & Format(CInt(str(0).Trim.Replace("P", "")), "000000") & "s" & str(1).Trim
                            End Select
                            .List1.Add(S)
                        End If
                    Next chk1
                    'Also the start time and stop time is set
                    If opt_TransientPipeStartStoptimeAllTimes.Checked Then
                        .FlowRateAuto = True
                        .FlowRateStart = Val(txt_TransientPipeStartTime.Text)
                        .FlowRateEnd = Val(txt_TransientPipeStoptime.Text)
                    Else
                        .FlowRateAuto = False
                        .FlowRateStart = Val(txt_TransientPipeStartTime.Text)
                        .FlowRateEnd = Val(txt_TransientPipeStoptime.Text)
                    End If
                    .Parameters.Add(cmb_TransientPipeParameters.AFTListSelectedValue)
                    .Parameters.Add(cmb_TransientPipeParametersY2.AFTListSelectedValue)
                    .ShowDesignAlerts = CHK_TransientPipeDesignAlerts.Checked
                    .XUnits = cmb_TransientPipeXUnits.AFTListSelectedNameText
                    .YUnits = cmb_TransientPipeYUnits.AFTListSelectedNameText
                    .List2.Add(cmb_TransientPipeYUnitsY2.AFTListSelectedValue)
                    'Now the Multiparams
                    For Each pipeResultGraph In tvw_TransientPipeParameters.GetGraphs
                        .Multiparams.Add(pipeResultGraph)
                    Next

                Case formusageEnum.formusageTransientXTSData
                    .GraphType = formusageEnum.formusageTransientXTSData
                    ' PathType takes the selected list value here, whereas the gradeline and
                    ' profile cases store a combo index.
                    .PathType = cmb_XTSTypes.AFTListSelectedValue
                    For Each Chk In chklst_XTSObjects.CheckedItems
                        .List1.Add(Chk.Value)
                    Next Chk
                    'Also the start time and stop time is set
                    If opt_XTSTimeRange_AllTimes.Checked Then
                        .FlowRateAuto = True
                        .FlowRateStart = Val(txt_XTSTimeRangeStart.Text)
                        .FlowRateEnd = Val(txt_XTSTimeRangeStop.Text)
                    Else
                        .FlowRateAuto = False
                        .FlowRateStart = txt_XTSTimeRangeStart.Text
                        .FlowRateEnd = txt_XTSTimeRangeStop.Text
                    End If
                    .ParameterFilter = cmb_XTSParameterFilter.SelectedIndex
                    ' Only one Y parameter is stored for this graph kind. Further series come from
                    ' the parameter tree added to Multiparams below.
                    .Parameters.Add(cmb_XTSParameterY.AFTListSelectedValue)
                    .XUnits = cmb_XTSXUnits.AFTListSelectedNameText
                    .YUnits = cmb_XTSYUnits.AFTListSelectedNameText

                    ' now the Multiparams
                    For Each pipeResultGraph In tvw_XTSParameters.GetGraphs
                        .Multiparams.Add(pipeResultGraph)
                    Next
                Case formusageEnum.formusagePFA

                    .GraphType = formusageEnum.formusagePFA

                    ' Uses the same tab-separated name parsing and pi, pe and po station codes as
                    ' the transient pipe case. strNamePFA is reset for each item before the code
                    ' is rebuilt.
                    For Each chkPFA In lst_PFAPipeStationSelected.Items
                        strNamePFA = chkPFA.Name
                        strPFA = strNamePFA.Split(New Char() {ControlChars.Tab})
                        strNamePFA = ""

                        If strPFA.Length = 2 Then
                            Select Case strPFA(1)
                                Case Is = "Inlet"
                                    strNamePFA = "pi" & Format(CInt(strPFA(0).Trim.Replace("P", "")), "000000")
                                Case Is = "Outlet"
                                    strNamePFA = "pe" & Format(CInt(strPFA(0).Trim.Replace("P", "")), "000000")
                                Case Else
                                    strNamePFA = "po" & Format(CInt(strPFA(0).Trim.Replace("P", "")), "000000") & "s" & strPFA(1).Trim
                            End Select
                            .List1.Add(strNamePFA)
                        End If
                    Next chkPFA

                    ' The pressure unit is saved as XUnits and the flow unit as YUnits.
                    .XUnits = cmb_PFAPressureUnits.AFTListSelectedNameText
                    .YUnits = cmb_PFAFlowUnits.AFTListSelectedNameText


            End Select
            ' AutoRun is set for every graph type just before serialising, so it is part of the
            ' returned text whichever branch ran.
            .AutoRun = True

            ' GetProperties is read inside the With block, after all the assignments above, so the
            ' returned text reflects the collections and fields filled in this call.
            Return .GetProperties
        End With


    End Function

End Class
