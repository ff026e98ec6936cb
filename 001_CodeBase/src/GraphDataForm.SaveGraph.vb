' Handles the graph-setup form's button actions and the final step that turns the form's choices
' into a plot in FORMGraph. The list-editing and select-all/none handlers change list boxes and
' checklists, then update the shared DirtySet and DirtyLegend flags. The select-all/none handlers
' store the checklist state before changing it, so DirtySet is raised only on a real change.
' SaveGraph validates the form, resets FORMGraph and its animation, and dispatches on
' mFormUsageType to one drawing routine. It then applies labels, clears the Dirty flags and sets
' the animation mode. StartStop_Time_Status checks the transient start and stop time boxes for the
' pipe and junction graph types.
#Region " Imports "
Imports System.Math
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports EGIS.ShapeFileLib
Imports ARROW.modPFA
Imports ARROW.GenDevX
#End Region

Partial Friend Class GraphDataForm
	Inherits System.Windows.Forms.Form

#Region " Code that pertains to the menu buttons. "

#Region " Code that pertains to the contextual help. "


    Private Sub BTN_Info_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim msg As String

        ' The message depends on the form's current usage type, so each graph mode gets its own
        ' help text. Most transient modes append a second sentence naming the window that decides
        ' which items can be picked.
        Select Case mFormUsageType
            Case formusageEnum.formusagePumpSystemCurve

                msg = "Compressor/Fan curves are plotted against System Resistance curves for single compressor/fan or groups of compressor/fans. " & _
                "To Create the system curve, the compressor/fan flow rate is varied over the specified range by treating it as an assigned flow compressor/fan. " & _
                "The same limitations therefore exist as if the user modeled the compressor/fan as an assigned flow. " & _
                "Specifically , there must be sufficient reference pressures. See Help for more information."

            Case formusageEnum.formusageGraphSystemCurve

                msg = "System curves for a single junction connected to a single pipe. " & _
                "To create the system curve, the selected junction flow rate is varied over the specified range." & _
                " See Help for more information."

            Case formusageEnum.formusageTransientWHPipeData
                msg = "Plots the data for selected pipe stations as it varies with time. Select the pipe stations you want to plot and add them to the list. "
                msg = msg & " The pipe stations available are those selected in the Transient Control window."

            Case formusageEnum.formusageTransientWHJctData
                msg = "Plots the data for a selected junction as it varies with time. Select the junction you want to plot and add it to the list."
                msg = msg & " The junctions available are those selected in the Transient Control window."
            Case formusageEnum.formusageGraphProfile
                msg = "The flow path is specified by selecting the pipes that comprise the path. The path must be continuous. Multiple parameters can be plotted together if parameters are of same type (e.g., all pressures). Results are plotted against flow length."
            Case formusageEnum.formusageGraphGradeline
                msg = "The EGL, HGL and elevation profiles are plotted along a flow path. The flow path is specified by selecting the pipes that comprise the path. The path must be continuous. Results are plotted against flow length."
            Case formusageEnum.formusageGraphSolutions
                msg = "Choose the specific pipes or junctions of interest then select which parameters to graph. Multiple parameters can be plotted together if parameters are of same type (e.g., all pressures). Results are plotted against pipe or junction number."
            Case formusageEnum.formusageTransientXTSData
                msg = "Plots the data for a selected pipe or junction parameter as it varies with time. Select the pipes or junctions you want to plot and add it to the list."
                msg = msg & " The junctions available are those selected in the Transient Control window."
            Case formusageEnum.formusageGraphSlurrySystemCurve
                msg = "Plots the system curve for a slurry in a single path of pipes. See Help for more information."
            Case formusageEnum.formusageTransientWHForceData
                msg = "Plots the force data for selected force sets as they vary with time. Select the force sets you want to plot from the list. "
                msg = msg & " The force sets available are those defined in the Transient Control window."
        End Select
        MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
    End Sub

    ''' <summary>
    ''' Removes the highlighted junction from the list's AFTList and marks the legend dirty, because
    ''' the set of plotted junctions has changed. It then re-runs ValidateMe so the form's state
    ''' reflects the shorter list.
    ''' </summary>
    Private Sub BTN_RemoveJunction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_TransientJunctionsRemoveJunction.Click

        With lst_TransientJunctions
            ' SelectedIndex is -1 when no row is highlighted, so a click with nothing chosen
            ' removes nothing and only updates the flags below.
            If .SelectedIndex >= 0 Then
                .AFTList.Remove(.SelectedItem)
                DirtyLegend = True
            End If
            ' This is checked after the removal, not before. If no row is highlighted at this
            ' point, the Remove button is disabled so it cannot be pressed with nothing to act on.
            If .SelectedIndex < 0 Then
                btn_TransientJunctionsRemoveJunction.Enabled = False
            End If
        End With
        ' DirtySet is raised even when nothing was removed.
        DirtySet = True
        ValidateMe()
    End Sub
    ''' <summary>
    ''' Works like the junction remove handler, but for the pipe-station list.
    ''' </summary>
    Private Sub BTN_RemovePipe_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btn_TransientPipeSelectRemovePipe.Click
        'Remove selected pipe from the list 
        With lst_TransientPipeSections
            If .SelectedIndex >= 0 Then
                .AFTList.Remove(.SelectedItem)
                DirtyLegend = True
            End If
            If .SelectedIndex < 0 Then
                btn_TransientPipeSelectRemovePipe.Enabled = False
            End If
        End With
        ' Unlike the junction handler, ValidateMe runs here before DirtySet is raised, so it sees
        ' the flag's earlier value.
        ValidateMe()
        DirtySet = True
    End Sub
    ''' <summary>
    ''' Clears every check in the control-valve checklist. It uses the same store-then-compare
    ''' pattern as the other select-all/none handlers.
    ''' </summary>
    Private Sub BTN_SelectNonePumpSystemControlValves_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_PvSSelectNoneControlValves.Click

        If Not DirtySet Then
            ' The snapshot is taken only while the form is still clean. Once DirtySet is True it
            ' is never reset in these handlers, so no comparison is needed.
            CommonControls.StoreListSelections(chklst_PvSControlValves, NumSelectedObjects, SelectedObjects)
        End If
        'Deselect everything in the checklist 	
        CommonControls.ListSelect(0, chklst_PvSControlValves, True)
        ' DirtySet becomes True only if the checked state differs from the stored snapshot. For
        ' example, pressing Select None on a list with nothing checked leaves DirtySet False.
        If Not DirtySet Then DirtySet = CommonControls.CheckListSelectionChanged(chklst_PvSControlValves, NumSelectedObjects, SelectedObjects)

    End Sub

    ''' <summary>
    ''' Opens help topic 607 through Dialog.Get_Help.
    ''' </summary>
    Private Sub BTN_PumpSystemCurveGenerationHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Call Dialog.Get_Help(607)
    End Sub
    Private Sub SaveFormSet()
        'Purpose: To save the data entered by the user on the current form to the global variables
        Dim msg As String

        msg = " "

        ' The actual copy of the form's entries into the shared graph settings is done by
        ' TransferGraphData.
        Call TransferGraphData()

        Try
        Catch exc As Exception
        End Try
    End Sub
    ''' <summary>
    ''' ListSelect with -1 checks every item, in contrast to 0, which clears them all. DirtySet
    ''' follows the same snapshot comparison as the Select None handler.
    ''' </summary>
    Private Sub BTN_SelectAllPumpSystemControlValves_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_PvSSelectAllControlValves.Click
        If Not DirtySet Then
            CommonControls.StoreListSelections(chklst_PvSControlValves, NumSelectedObjects, SelectedObjects)
        End If
        'Select all items in the checklist 	
        CommonControls.ListSelect(-1, chklst_PvSControlValves, True)
        If Not DirtySet Then DirtySet = CommonControls.CheckListSelectionChanged(chklst_PvSControlValves, NumSelectedObjects, SelectedObjects)

    End Sub
    ''' <summary>
    ''' Checks every pump in the multiple-pump checklist. It then refreshes the controls that depend
    ''' on which pumps are chosen.
    ''' </summary>
    Private Sub BTN_SelectAllPumpSystemPumps_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_PvSSelectAllPumps.Click

        If Not DirtySet Then
            CommonControls.StoreListSelections(chklst_PvSMultiplePumps, NumSelectedObjects, SelectedObjects)
        End If
        'Select all items in the checklist 	
        CommonControls.ListSelect(-1, chklst_PvSMultiplePumps, True)

        ' The highlight is cleared first, then row 0 is highlighted only when the list has items.
        ' This leaves one current row after every box is checked, and an empty list keeps no
        ' current row, so SelectedIndex is never set out of range.
        chklst_PvSMultiplePumps.SelectedItems.Clear()

        If chklst_PvSMultiplePumps.Items.Count > 0 Then chklst_PvSMultiplePumps.SelectedIndex = 0

        If Not DirtySet Then DirtySet = CommonControls.CheckListSelectionChanged(chklst_PvSMultiplePumps, NumSelectedObjects, SelectedObjects)
        ' When the automatic flow-range option is on, its change handler is called again directly
        ' so whatever it derives is recomputed for the new pump set.
        If opt_PvSFlowRangeAutomatic.Checked = True Then Call opt_PvSFlowRangeAutomatic_CheckedChanged(opt_PvSFlowRangeAutomatic, New System.EventArgs())
        ' The selection-changed handler is called with Nothing for both arguments, so it must not
        ' depend on its sender or event args.
        Call chklst_PvSMultiplePumps_SelectedIndexChanged(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Unchecks every pump, clears the highlight and sets SelectedIndex to -1. Dependent controls
    ''' are refreshed the same way as in the Select All handler.
    ''' </summary>
    Private Sub BTN_SelectNonePumpSystemPumps_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btn_PvSSelectNonePumps.Click
        If Not DirtySet Then
            CommonControls.StoreListSelections(chklst_PvSMultiplePumps, NumSelectedObjects, SelectedObjects)
        End If
        'Deselect everything in the checklist 	
        CommonControls.ListSelect(0, chklst_PvSMultiplePumps, True)

        chklst_PvSMultiplePumps.SelectedItems.Clear()

        chklst_PvSMultiplePumps.SelectedIndex = -1

        If Not DirtySet Then DirtySet = CommonControls.CheckListSelectionChanged(chklst_PvSMultiplePumps, NumSelectedObjects, SelectedObjects)
        If opt_PvSFlowRangeAutomatic.Checked = True Then Call opt_PvSFlowRangeAutomatic_CheckedChanged(opt_PvSFlowRangeAutomatic, New System.EventArgs())
        Call chklst_PvSMultiplePumps_SelectedIndexChanged(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Builds the graph the form describes. It returns True only when validation passes, the
    ''' usage-specific drawing routine does not set Cancel, and control reaches the end. That end
    ''' can also be reached through the OnErrorGoTo2 jump. A failed ValidateMe, a failed MisaVo
    ''' setup check or Cancel all return False.
    ''' </summary>
    Private Function SaveGraph() As Boolean
        'This function saves the data entered by the user.
        'User provides filename, path etc in the dialog box
        Dim Cancel As Boolean
        Dim msg As String

        ' The function starts as failed, so every early Exit Function below returns False.
        SaveGraph = False
        If Not ValidateMe() Then Exit Function

        ' The multi-graph panel is hidden and SkippedData is reset. The usage type is then
        ' recorded in GraphTypeLastTime before anything is drawn.
        FORMGraph.pnlMultiGraph.Visible = False
        SkippedData = False
        GraphTypeLastTime = mFormUsageType

        'Do not allow multiple instances of the pump system curve or
        FORMGraph.RunningSolverForSystemCurve = False
        'Avoids looking through stale or obsolete data for
        'tabular XTS results
        FORMGraph.clear(False)
        ' Any animation that is paused, playing or stopped is told to terminate before a new graph
        ' replaces it. Other modes are left unchanged.
        Select Case FORMGraph.AnimationMode
            Case AnimationModeEnum.AnimationModePause, AnimationModeEnum.AnimationModePlay, AnimationModeEnum.AnimationModeStop
                FORMGraph.AnimationMode = AnimationModeEnum.AnimationModeTerminate
        End Select
        ' Animation time units for profile and gradeline graphs are passed to FORMGraph before
        ' drawing. They are assigned again from the same combo boxes after drawing, in the
        ' animation block below.
        Select Case mFormUsageType
            Case formusageEnum.formusageGraphProfile
                FORMGraph.AnimtaionTimeUnits = cmb_ProfileAnimationTimeUnits.AFTListSelectedNameText()
            Case formusageEnum.formusageGraphGradeline
                FORMGraph.AnimtaionTimeUnits = cmb_GradelineAnimationTimeUnits.AFTListSelectedNameText()
        End Select
        'Setting this flag to true will ensure that the next time
        'You come in to create a graph, you will get a new set of
        'labels suggested as a default
        DirtyGraphTitle = True
        ' These Dirty flags stay True if drawing is cancelled, because they are cleared only after
        ' a successful draw.
        DirtyLeftTitle = True
        DirtyBottomTitle = True
        DirtyLegend = True
        DirtyYAxis = True
        ' Both design-alert flags start False for every new graph, and EqualXDataPoints starts
        ' True.
        MaxDesignAlertExistsY1 = False
        MinDesignAlertExistsY2 = False
        FORMGraph.EqualXDataPoints = True


        'Create a new plot for pump system curve or system curve
        Select Case mFormUsageType
            ' With EnableMisaVoFeatures on, a failed CheckMisaVoSetupOK returns False before any
            ' solver work starts. RunningSolverForSystemCurve is True only while the curve is
            ' drawn and is reset after the Select.
            Case formusageEnum.formusagePumpSystemCurve
                If EnableMisaVoFeatures Then
                    If CheckMisaVoSetupOK() = False Then Exit Function
                End If
                'Do not allow multiple instances of the pump system curve or
                'the system curve

                FORMGraph.RunningSolverForSystemCurve = True
                ' DrawPumpSystemCurve can set Cancel through its ByRef argument. The Cancel check
                ' after the Select decides whether labels are applied.
                DrawPumpSystemCurve(Cancel)
            Case formusageEnum.formusageGraphSystemCurve

                FORMGraph.RunningSolverForSystemCurve = True
                DrawSystemCurve(Cancel)
            Case formusageEnum.formusageTransientWHPipeData
                'User has selected to graph pipe data
                Call Show_TransientPipeData(Cancel, False)
                ' A second pass for the Y2 axis runs only if the first pass was not cancelled and
                ' a Y2 parameter is chosen. Here "chosen" means AFTListSelectedValue is 0 or more.
                If (Not Cancel) And cmb_TransientPipeParametersY2.AFTListSelectedValue >= 0 Then
                    Call Show_TransientPipeData(Cancel, True)
                End If
                ' The default legend is built only after all passes for this graph type succeed.
                If Not Cancel Then Call SetDefaultLegend(Cancel)
            Case formusageEnum.formusageTransientWHJctData
                'User has selected to graph junction data
                Call Show_TransientJunctionData(Cancel, False)
                ' For junctions, a Y2 parameter counts as chosen only when SelectedIndex is above
                ' 0, so the first list entry never triggers a second pass.
                If (Not Cancel) And cmb_TransientJunctionsParameterY2.SelectedIndex > 0 Then
                    Call Show_TransientJunctionData(Cancel, True)
                End If
                If Not Cancel Then Call SetDefaultLegend(Cancel)
            Case formusageEnum.formusageGraphProfile
                'Draw the profile of the selected parameter(s) against the specified path only
                Call Show_TransientProfileOnPath(Cancel, False)
                ' PlotType is assigned even when Cancel was set, because the function exits only
                ' after the Select.
                FORMGraph.PlotType = PlotTypeEnum.PlotTypeProfile
            Case formusageEnum.formusageGraphGradeline
                'Draw the grade line head profile only
                Call Show_TransientGradelineOnPath(Cancel, False)
                FORMGraph.PlotType = PlotTypeEnum.PlotTypeGradeline
            Case formusageEnum.formusageGraphSolutions
                'Draw the selected parameter against the entire model
                Call Show_SelectedSolutions(Cancel)
            Case formusageEnum.formusageTransientXTSData
                'User has selected to graph XTS data
                Call Show_TransientXTSData(Cancel, False)
                ' For XTS data, the Y2 pass needs both a selected value other than -1 and a real
                ' selected index. AndAlso skips that test entirely once Cancel is set.
                If (Not Cancel) AndAlso ((cmb_XTSParameterY2.AFTListSelectedValue <> -1) And (Not cmb_XTSParameterY2.SelectedIndex = -1)) Then

                    Call Show_TransientXTSData(Cancel, True)
                End If
                If Not Cancel Then Call SetDefaultLegend(Cancel)
            Case formusageEnum.formusageGraphSlurrySystemCurve

            Case formusageEnum.formusageTransientWHForceData
                'User has selected to graph force data
                Call Show_TransientForceData(Cancel, False)
                If Not Cancel Then
                    ' The force-data Y2 pass runs only when a Y2 unit entry is selected, meaning
                    ' any value other than -1.
                    If cmb_YUnits_ForcesY2.AFTListSelectedValue <> -1 Then
                        Call Show_TransientForceData(Cancel, True)
                    End If
                End If
                ' For force data, SetDefaultLegend is called even when Cancel is already True,
                ' unlike the other transient graph types.
                Call SetDefaultLegend(Cancel)
            Case formusageEnum.formusagePFA
                Call Show_PFAData(Cancel)
        End Select
        ' The solver flag is reset and TransOutFile is closed for every usage type before Cancel
        ' is checked, so a cancelled draw also releases them.
        FORMGraph.RunningSolverForSystemCurve = False
        TransOutFile.CloseFile(False)

        ' On cancel the function returns False without applying labels, so the Dirty flags raised
        ' earlier stay True.
        If Cancel Then
            Exit Function
        End If

        ' Labels are applied only after a successful draw. Clearing the Dirty flags next means
        ' later label changes start from a clean state.
        ApplyLabelsToGraph()
        If DirtyYAxis Or (LastUsageWasAnimation And (Not AnimationSelected)) Then
        End If

        DirtyColors = False
        DirtyGraphTitle = False
        DirtyBottomTitle = False
        DirtyLeftTitle = False
        DirtyLegend = False
        DirtyYAxis = False

        'Set the animation flags
        Select Case mFormUsageType
            ' Profile animation is set up only for WH or XTS transient analyses and only when an
            ' animate option other than None is chosen. The Output or Solver option then decides
            ' AnimationType. Every other case turns animation off and uses paramValTime.
            Case formusageEnum.formusageGraphProfile
                If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) And Not opt_ProfileAnimateNone.Checked Then
                    If Opt_ProfileAnimateOutput.Checked Then FORMGraph.AnimationType = paramValEnum.paramValAnimateOutfile
                    If Opt_ProfileAnimateSolver.Checked Then FORMGraph.AnimationType = paramValEnum.paramValAnimateSolver
                    ' Both assignments go through FORMGraph.AnimationMode in order, and the value
                    ' left in place is Pause.
                    FORMGraph.AnimationMode = AnimationModeEnum.AnimationModeInitialize
                    FORMGraph.AnimationMode = AnimationModeEnum.AnimationModePause
                Else
                    FORMGraph.AnimationMode = AnimationModeEnum.AnimationModeNotUsed
                    FORMGraph.AnimationType = paramValEnum.paramValTime
                End If
                FORMGraph.AnimtaionTimeUnits = cmb_ProfileAnimationTimeUnits.AFTListSelectedNameText()
            ' Same decision as for profiles, driven by the gradeline animate options and their
            ' time-unit combo box.
            Case formusageEnum.formusageGraphGradeline
                If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) And Not OPT_GradelineAnimateNone.Checked Then
                    If OPT_GradelineAnimateOutput.Checked Then FORMGraph.AnimationType = paramValEnum.paramValAnimateOutfile
                    If OPT_GradelineAnimateSolver.Checked Then FORMGraph.AnimationType = paramValEnum.paramValAnimateSolver
                    FORMGraph.AnimationMode = AnimationModeEnum.AnimationModeInitialize
                    FORMGraph.AnimationMode = AnimationModeEnum.AnimationModePause
                Else
                    FORMGraph.AnimationMode = AnimationModeEnum.AnimationModeNotUsed
                    FORMGraph.AnimationType = paramValEnum.paramValTime
                End If
                FORMGraph.AnimtaionTimeUnits = cmb_GradelineAnimationTimeUnits.AFTListSelectedNameText()
            ' All other usage types use no animation and take paramValMax as their AnimationType.
            Case Else
                FORMGraph.AnimationMode = AnimationModeEnum.AnimationModeNotUsed
                FORMGraph.AnimationType = paramValEnum.paramValMax
        End Select

        ' The notice below applies only after an XTS run or a run with GSC in use. Even then it is
        ' shown only for the two system-curve graph types; all other types jump straight to
        ' OnErrorGoTo2.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Or FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
            Select Case mFormUsageType
                Case formusageEnum.formusagePumpSystemCurve, formusageEnum.formusageGraphSystemCurve
                    'OK
                Case Else
                    GoTo OnErrorGoTo2
            End Select

            ' The first part of the message depends on which conditions hold: both XTS and GSC,
            ' XTS alone, or GSC alone.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
                msg = "System curve and Pump vs. system curve generation after an XTS and/or GSC run will show the curves based on the very first time step"
                msg = msg & " and initial user values, not the final XTS and/or GSC results."
            Else
                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                    msg = "System curve and Pump vs. system curve generation after an XTS run will show the curves at the very first time step."
                ElseIf FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
                    msg = "System Curve and Pump vs. System Curve generation after a GSC run will show the curves based on the initial user values, not the final GSC values."
                End If
            End If

            ' The steps for getting curves from the final results are added in every case that
            ' reaches here.
            msg = msg & vbCrLf & vbCrLf
            msg = msg & "To show the curves based on the final results, do the following:"
            msg = msg & vbCrLf
            msg = msg & vbCrLf & "1. Change to the Output window"
            msg = msg & vbCrLf & "2. Create a Disconnected Scenario from the View menu"
            msg = msg & vbCrLf & "3. Load that scenario in Scenario Manager"
            msg = msg & vbCrLf & "4. Generate the curve again"

            ' The alternative steps are added only for a steady-state analysis with GSC in use. An
            ' XTS run never gets them.
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady And FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then
                'This qualifier restricts this comment to Steady State GSC runs
                msg = msg & vbCrLf & vbCrLf
                msg = msg & "Alternatively, you can:"
                msg = msg & vbCrLf
                msg = msg & vbCrLf & "1. Use the 'Transfer Results to Initial' feature on the Edit menu to update the input values to the GSC results"
                msg = msg & vbCrLf & "2. Rerun the model (you can turn off GSC)"
                msg = msg & vbCrLf & "3. Generate the curve again"
            End If
            ' The notice is only informational and does not change the return value.
            Call MsgBoxtoErrorMsg(msg, MsgBoxStyle.Exclamation, AFTAppName)

        End If
' Both the notice path and the skip path end here, and reaching this label means the graph was
' built, so the function returns True.
OnErrorGoTo2:

        SaveGraph = True

    End Function
    Private Function SetupSlurryInfo() As Boolean
        SetupSlurryInfo = False


    End Function
    ''' <summary>
    ''' Validates the start and stop time boxes for the transient pipe or junction graph. It returns
    ''' True unless a check fails. On the first failure it clears the offending box, shows a
    ''' message, moves focus to that box and returns False. Other usage types return True without
    ''' any check.
    ''' </summary>
    Private Function StartStop_Time_Status() As Boolean
        'Checks whether the set stop time is correct and within range

        Dim msg As String
        Dim StopTimeSeconds As Single
        StartStop_Time_Status = True

        'Checks the values of the Graph data for the transient analysis of pipe data
        Select Case mFormUsageType
            'Graph data for the transient analysis of pipe data
            Case formusageEnum.formusageTransientWHPipeData
                With txt_TransientPipeStartTime
                    ' An empty box is treated as zero rather than rejected. So if both boxes are
                    ' empty, both become "0", and the equal-times check below clears the stop time
                    ' and asks for a larger one.
                    If Len(.Text) = 0 Then
                        .Text = "0"
                    ElseIf Not IsNumeric(.Text) Then
                        .Text = ""

                        msg = "Only real numbers are allowed for the start time."
                        msg = msg & " Please enter a new start time."
                        MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                        .Focus()
                        StartStop_Time_Status = False
                        Exit Function
                    ElseIf CSingle(.Text, False, False) < 0.0# Then
                        .Text = ""

                        msg = "The start time cannot be negative."
                        msg = msg & " Please enter a new start time."
                        MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                        .Focus()
                        StartStop_Time_Status = False
                        Exit Function
                    End If
                End With

                With txt_TransientPipeStoptime
                    If Len(.Text) = 0 Then
                        .Text = "0"
                    ElseIf Not IsNumeric(.Text) Then
                        .Text = ""

                        msg = "Only real numbers are allowed for the stop time."
                        msg = msg & " Please enter a new stop time."
                        MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                        .Focus()
                        StartStop_Time_Status = False
                        Exit Function
                    ElseIf CSingle(.Text, False, False) < 0.0# Then
                        .Text = ""

                        msg = "The stop time cannot be negative."
                        msg = msg & " Please enter a new stop time."
                        MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                        .Focus()
                        StartStop_Time_Status = False
                        Exit Function
                    End If
                End With

                ' This check and the equality check after it together require the stop time to be
                ' strictly greater than the start time. Each case gets its own message.
                If CSingle(txt_TransientPipeStartTime.Text, False, False) > CSingle(txt_TransientPipeStoptime.Text, False, False) Then
                    txt_TransientPipeStoptime.Text = ""

                    msg = "The stop time cannot be less than the start time."
                    msg = msg & " Please enter a new stop time."
                    MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                    txt_TransientPipeStoptime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If

                If CSingle(txt_TransientPipeStartTime.Text, False, False) = CSingle(txt_TransientPipeStoptime.Text, False, False) Then
                    txt_TransientPipeStoptime.Text = ""

                    msg = "The stop time must be greater than the start time."
                    msg = msg & " Please enter a new stop time."
                    MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                    txt_TransientPipeStoptime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If

                ' The transient control stop time in seconds is scaled by GetConversionFactor for
                ' the unit shown in cmb_TransientPipeXUnits. The result is compared directly with
                ' the box values, so it is the limit in that unit. For example, a 120 s stop time
                ' with a factor of 1/60 gives 2, so a start time of 3 is rejected.
                StopTimeSeconds = (TransientControl.StopTimeSeconds) * (GetConversionFactor(24, "Seconds", cmb_TransientPipeXUnits.Text))

                If CSingle(txt_TransientPipeStartTime.Text, False, False) > StopTimeSeconds Then
                    txt_TransientPipeStartTime.Text = ""

                    msg = "The start time must be less than the transient control stop time."
                    msg = msg & " Please enter a new start time."
                    MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                    txt_TransientPipeStartTime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If

                ' The same limit is computed again for the stop-time check. A stop time exactly
                ' equal to the limit passes, because only a larger value is rejected.
                StopTimeSeconds = (TransientControl.StopTimeSeconds) * (GetConversionFactor(24, "Seconds", cmb_TransientPipeXUnits.Text))

                If CSingle(txt_TransientPipeStoptime.Text, False, False) > StopTimeSeconds Then
                    txt_TransientPipeStoptime.Text = ""


                    msg = "The stop time must be less than the transient control stop time."
                    msg = msg & " Please enter a new stop time."
                    MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                    txt_TransientPipeStoptime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If
            ' Junction data goes through the same sequence of checks as pipe data, using the
            ' junction time boxes and cmb_TransientJunctionsXUnits for the unit conversion.
            Case formusageEnum.formusageTransientWHJctData
                'Checks the values of the Graph data for the transient analysis of junction data

                With txt_TransientJunctionsStartTime
                    If Len(.Text) = 0 Then
                        .Text = "0"
                    ElseIf Not IsNumeric(.Text) Then
                        .Text = ""

                        msg = "Only real numbers are allowed for the start time."
                        msg = msg & " Please enter a new start time."
                        MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                        .Focus()
                        StartStop_Time_Status = False
                        Exit Function
                    ElseIf CSingle(.Text, False, False) < 0.0# Then
                        .Text = ""

                        msg = "The start time cannot be negative."
                        msg = msg & " Please enter a new start time."
                        MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                        .Focus()
                        StartStop_Time_Status = False
                        Exit Function
                    End If
                End With

                With txt_TransientJunctionsStoptime
                    If Len(.Text) = 0 Then
                        .Text = "0"
                    ElseIf Not IsNumeric(.Text) Then
                        .Text = ""

                        msg = "Only real numbers are allowed for the stop time."
                        msg = msg & " Please enter a new stop time."
                        MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                        .Focus()
                        StartStop_Time_Status = False
                        Exit Function
                    ElseIf CSingle(.Text, False, False) < 0.0# Then
                        .Text = ""

                        msg = "The stop time cannot be negative."
                        msg = msg & " Please enter a new stop time."
                        MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                        .Focus()
                        StartStop_Time_Status = False
                        Exit Function
                    End If
                End With

                If CSingle(txt_TransientJunctionsStartTime.Text, False, False) > CSingle(txt_TransientJunctionsStoptime.Text, False, False) Then
                    txt_TransientJunctionsStoptime.Text = ""


                    msg = "The stop time cannot be less than the start time."
                    msg = msg & " Please enter a new stop time."
                    MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                    txt_TransientJunctionsStoptime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If

                If CSingle(txt_TransientJunctionsStartTime.Text, False, False) = CSingle(txt_TransientJunctionsStoptime.Text, False, False) Then
                    txt_TransientJunctionsStoptime.Text = ""

                    msg = "The stop time must be greater than the start time."
                    msg = msg & " Please enter a new stop time."
                    MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                    txt_TransientJunctionsStoptime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If

                StopTimeSeconds = (TransientControl.StopTimeSeconds) * (GetConversionFactor(24, "Seconds", cmb_TransientJunctionsXUnits.Text))

                ' A start time equal to the converted limit passes here, because only a larger
                ' value fails. The stop time must still exceed the start time.
                If CSingle(txt_TransientJunctionsStartTime.Text, False, False) > StopTimeSeconds Then
                    txt_TransientJunctionsStartTime.Text = ""

                    msg = "The start time must be less than the transient control stop time."
                    msg = msg & " Please enter a new start time."
                    MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                    txt_TransientJunctionsStartTime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If

                StopTimeSeconds = (TransientControl.StopTimeSeconds) * GetConversionFactor(24, "Seconds", cmb_TransientJunctionsXUnits.Text)

                If CSingle(txt_TransientJunctionsStoptime.Text, False, False) > StopTimeSeconds Then
                    txt_TransientJunctionsStoptime.Text = ""

                    msg = "The stop time must be less than the transient control stop time."
                    msg = msg & " Please enter a new stop time."
                    MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
                    txt_TransientJunctionsStoptime.Focus()
                    StartStop_Time_Status = False
                    Exit Function
                End If

        End Select

    End Function

#End Region


#End Region
End Class
