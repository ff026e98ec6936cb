Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>Connected pipe of a pump: PipeIndex(1) is the suction side, PipeIndex(2) the discharge.</summary>
    Private Enum SuctionOrDischarge
        Suction = 1
        Discharge = 2
    End Enum

    ''' <summary>How a pump is specified; EfficCurves is a pump given by its curves.</summary>
    Private Enum PumpSpecEnum
        EfficCurves = PumpTypeEnum.PumpTypeCurve
    End Enum

    ''' <summary>The quantity on the X axis of the pump system curve data.</summary>
    Private Enum UnitsVariable
        FluidFlow = 1
    End Enum

    ''' <summary>SelectSpecialForm.AllowOnlyObjType: 1 junctions only, 2 pipes only.</summary>
    Private Enum AllowOnlyTypeEnum
        AllowOnlyJunctions = 1
        AllowOnlyPipes = 2
    End Enum

    ''' <summary>
    ''' The Tag value of the option button checked in a frame, looking into the panels inside it;
    ''' 0 when none is checked.
    ''' </summary>
    Private Function GetOptionGD(ByVal Container As Control) As Integer
        For Each Ctl As Control In Container.Controls
            Dim Opt As RadioButton = TryCast(Ctl, RadioButton)
            If Opt IsNot Nothing Then
                If Opt.Checked Then Return CInt(Val(CStr(Opt.Tag)))
            ElseIf Ctl.HasChildren Then
                For Each Inner As Control In Ctl.Controls
                    Dim InnerOpt As RadioButton = TryCast(Inner, RadioButton)
                    If InnerOpt IsNot Nothing AndAlso InnerOpt.Checked Then Return CInt(Val(CStr(InnerOpt.Tag)))
                Next
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Number of grid rows (below the header row) whose check box in the column is ticked.
    ''' </summary>
    Private Function NumberOfSelectedItemsInGrid(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Col As Integer) As Integer
        Dim count As Integer = 0
        For i As Integer = 1 To Grid.Rows - 1
            If Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, Col) = C1.Win.C1FlexGrid.CheckEnum.Checked Then count += 1
        Next
        Return count
    End Function

    ''' <summary>
    ''' Removes repeated values from Values(1 To Count), keeping the first of each, and sets Count
    ''' to the number left.
    ''' </summary>
    Private Sub RemDupsInIntArray(ByRef Values() As Integer, ByRef Count As Integer)
        Dim kept As New List(Of Integer)
        For i As Integer = 1 To Count
            If Not kept.Contains(Values(i)) Then kept.Add(Values(i))
        Next
        Count = kept.Count
        ReDim Preserve Values(Count)
        For i As Integer = 1 To Count
            Values(i) = kept(i - 1)
        Next
    End Sub

    ''' <summary>
    ''' True when the junction list holds a junction (listed by junction number) of another type
    ''' than the junction at JctIndex.
    ''' </summary>
    Private Function ListHasDifferentJctType(ByVal lst As AFTListBox, ByVal JctIndex As Integer) As Boolean
        Dim NewType As Integer = GlobalMod.JctObj(JctIndex).JctType
        For Each item As AFTListItem In lst.AFTList
            For j As Integer = 1 To MaxJctIndex
                If GlobalMod.JctObj(j) Is Nothing Then Continue For
                If GlobalMod.JctObj(j).Number = item.Value Then
                    If GlobalMod.JctObj(j).JctType <> NewType Then Return True
                    Exit For
                End If
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Lists the system curve junctions (SystemJctData, with their current flows) in the junction
    ''' box of the system curve tab, keeping the junction chosen before.
    ''' </summary>
    Private Sub Load_SystemJctsIntoList()
        Dim OldValue As Integer = -1
        If cmb_SystemJunctions.SelectedIndex >= 0 Then OldValue = cmb_SystemJunctions.AFTListSelectedValue
        cmb_SystemJunctions.BindStart()
        cmb_SystemJunctions.AFTList.Clear()
        For i As Integer = 1 To NumSystemJcts
            cmb_SystemJunctions.AFTListAdd(SystemJctData(i).ListString, CInt(SystemJctData(i).Number))
        Next i
        cmb_SystemJunctions.BindEnd()
        If OldValue <> -1 Then cmb_SystemJunctions.AFTListSetSelectedItem(OldValue, True)
    End Sub

    ''' <summary>
    ''' Fills the lists the graph tabs choose from when the form opens: the pumps carrying flow and
    ''' the control valves (pump versus system tab), the junctions with their flows (system curve
    ''' tab), the pipes (profile and gradeline tabs) and the profile parameters. The pump versus
    ''' system tab is shown only when a pump carries flow.
    ''' </summary>
    Private Sub InitializeGraphTypes()
        LoadPipesIntoList(chklst_ProfilePipes, True, True, False)
        LoadPipeProfileParametersIntoList()
        LoadPipesIntoList(chklst_GradelinePipes, True, True, False)
        SetupPumpData()
        UpdatePumpListBox()
        SetupControlValveData()
        UpdateControlValveListBox()
        SetupSystemJctData()
        UpdateSystemJctFlowData()
        Load_SystemJctsIntoList()
        tab_PvS.PageVisible = (NumPumpsWithFlow > 0)
    End Sub

    ''' <summary>
    ''' SystemJctData: every junction not closed, in junction number order, with its number and
    ''' name; UpdateSystemJctFlowData adds the flows.
    ''' </summary>
    Private Sub SetupSystemJctData()
        Dim Tags As New List(Of Integer)
        For j As Integer = 1 To MaxJctIndex
            If GlobalMod.JctObj(j) Is Nothing Then Continue For
            If Len(GlobalMod.JctObj(j).JctClosedBy) <> 0 Then Continue For
            Tags.Add(GlobalMod.JctObj(j).Number)
        Next j
        Tags.Sort()
        NumSystemJcts = Tags.Count
        ReDim SystemJctData(NumSystemJcts)
        For i As Integer = 1 To NumSystemJcts
            SystemJctData(i).Number = ToSTR(Tags(i - 1))
            SystemJctData(i).JctName = GlobalMod.JctObj(JctIndexFromTag(Tags(i - 1))).Name
        Next i
    End Sub

    ''' <summary>
    ''' Keeps the choices made on the form in DataGraphSet, so they are there when the form opens
    ''' again.
    ''' </summary>
    Private Sub TransferGraphData()
        GraphParamsSave()
    End Sub

    ''' <summary>
    ''' Readies the scenario a graph is built from before its data is read. This form graphs the
    ''' output of the current scenario only: it keeps no list of saved or prior scenarios, so the
    ''' two flags add none. With no output to read, the reason goes into FORMGraph.ErrorMessages
    ''' and the graph functions build nothing.
    ''' </summary>
    Friend Sub SetupScenarios(ByVal bUseSavedScenarios As Boolean, ByVal bUsePriorScenarios As Boolean)
        If OutputData.IsThereOutput = 0 Then
            FORMGraph.ErrorMessages.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "There is no output to graph. Run the model first."))
        End If
    End Sub

    ''' <summary>
    ''' Fills a pump station for the pump-versus-system correction: the pump, its piping group and
    ''' the group's inlet and outlet junctions, the junctions of the group that a pipe from outside
    ''' the group flows into (inlet) or out of (outlet), by the pipes' defined directions. A group
    ''' holding only the pump gives the pump as both. ErrID is 1 when the group is not found, 2 when
    ''' it has no inlet or no outlet junction, otherwise 0.
    ''' </summary>
    Private Sub SetPumpStationClassObj(ByVal GroupIndex As Integer, ByVal PumpJctIndex As Integer, ByRef Station As PumpStationClass, ByRef ErrID As Integer)
        ErrID = 0
        Station.PumpJctIndex = PumpJctIndex
        Station.GroupIndex = GroupIndex
        Station.InletJctIndex = 0
        Station.OutletJctIndex = 0
        If GroupIndex <= 0 Then
            ErrID = 1
            Exit Sub
        End If

        Dim PipingGroup As CGroup = WkspGroups.Group(GroupIndex)
        If PipingGroup.NumPipes = 0 Then
            ' Just the pump: the station is the pump itself.
            Station.InletJctIndex = PumpJctIndex
            Station.OutletJctIndex = PumpJctIndex
            Exit Sub
        End If

        For j As Integer = 1 To PipingGroup.NumJcts
            Dim JctIndex As Integer = PipingGroup.JctIndex(j)
            If JctIndex <= 0 Then Continue For
            For k As Integer = 1 To JctObj(JctIndex).NumberOfPipes
                Dim PipeIndex As Integer = JctObj(JctIndex).PipeIndex(k)
                If PipeIndex <= 0 Then Continue For
                If PipingGroup.IsPipeInGroup(PipeObj(PipeIndex).Number) Then Continue For
                If PipeObj(PipeIndex).DownstreamJctIndex = JctIndex And Station.InletJctIndex = 0 Then
                    Station.InletJctIndex = JctIndex
                ElseIf PipeObj(PipeIndex).UpstreamJctIndex = JctIndex And Station.OutletJctIndex = 0 Then
                    Station.OutletJctIndex = JctIndex
                End If
            Next k
        Next j

        If Station.InletJctIndex = 0 Or Station.OutletJctIndex = 0 Then ErrID = 2
    End Sub

    ''' <summary>
    ''' Builds the system curve relative to the junction chosen on the system curve tab: the
    ''' junction's flow is set at evenly stepped values from the start to the end flow and the
    ''' network is re-solved at each one (RunSolver, runsolverGraph), as the pump version does. A
    ''' pump is set to fixed flow and the head rise across it (negated, so the system's loss) is
    ''' plotted; an assigned flow junction takes the flow and the stagnation pressure (or energy
    ''' gradeline for head) it needs is plotted. The flow is set directly, so no search for it is
    ''' needed. Other junction types cannot take a flow and are refused with a message. The
    ''' junction is restored and the model re-solved afterwards; ErrorFlag comes back True after a
    ''' cancel or a solver failure.
    ''' </summary>
    Private Sub DrawSystemCurve(ByRef ErrorFlag As Boolean)
        Dim ErrorMessage As String = ""
        If cmb_SystemJunctions.SelectedIndex < 0 Then
            ErrorMessage = "Please select the relative junction for the curve."
        ElseIf Len(cmb_SystemDataPoints.Text) = 0 Then
            ErrorMessage = "Please specify number of data points."
        ElseIf Len(txt_SystemFlowStart.Text) = 0 Then
            ErrorMessage = "Please specify starting flow rate."
        ElseIf Len(txt_SystemFlowEnd.Text) = 0 Then
            ErrorMessage = "Please specify ending flow rate."
        ElseIf CommonNumbers.CSingle(txt_SystemFlowStart.Text, False, False) >= CommonNumbers.CSingle(txt_SystemFlowEnd.Text, False, False) Then
            ErrorMessage = "Ending flow must be greater than starting flow."
        End If

        Dim JctIndex As Integer = -1
        If Len(ErrorMessage) = 0 Then
            JctIndex = JctIndexFromTag(cmb_SystemJunctions.AFTListSelectedValue)
            If JctIndex <= 0 Then
                ErrorMessage = "Please select the relative junction for the curve."
            ElseIf JctObj(JctIndex).JctType <> JunctionTypeEnum.PUMP And JctObj(JctIndex).JctType <> JunctionTypeEnum.FLOW_KNOWN Then
                ErrorMessage = "The relative junction for a system curve must be a pump or an assigned flow junction, whose flow can be set."
            End If
        End If

        If Len(ErrorMessage) > 0 Then
            ErrorFlag = True
            MsgBoxtoErrorMsg(ErrorMessage, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        SystemCurveValveStateChangesAllowed = CommonControls.IsCheckBoxChecked(chk_SystemValveStateChanges)
        CurveExplanationString = ""

        Dim FlowUnits As String = cmb_SystemXUnits.Text
        Dim YUnits As String = cmb_SystemYUnits.Text
        ' The pressure type list holds "Head" then "Pressure".
        Dim UseHead As Boolean = (cmb_SystemPressureType.SelectedIndex = 0)
        Dim IsPump As Boolean = (JctObj(JctIndex).JctType = JunctionTypeEnum.PUMP)
        Dim NumIntervals As Integer = CommonNumbers.CInteger(cmb_SystemDataPoints.Text, False) - 1
        If NumIntervals < 1 Then NumIntervals = 1
        Dim FlowStart As Single = CommonNumbers.CSingle(txt_SystemFlowStart.Text, False, False)
        Dim FlowEnd As Single = CommonNumbers.CSingle(txt_SystemFlowEnd.Text, False, False)

        ' Snapshot of the junction before its flow is set; copied back at the end.
        Dim JctRestore As New CJctCommon
        JctRestore.InitializeJctType(JctObj(JctIndex).JctType)
        JctRestore.ThisIsATempObj = True
        JctRestore.CopyMeFrom(JctObj(JctIndex), 5)

        ' An assigned flow junction takes mass flow: volumetric units (flow type list "Volumetric"
        ' then "Mass") are turned into mass flow with the density in its pipe.
        Dim MassPerFlowUnit As Single = 1
        If Not IsPump Then
            If cmb_SystemFlowType.SelectedIndex = 1 Then
                MassPerFlowUnit = Convert_To_lbm_s(FlowUnits)
            Else
                MassPerFlowUnit = CSng(Convert_To_CFS(FlowUnits) * DensityStaticInPipe(JctObj(JctIndex).PipeIndex(1), 2))
            End If
        End If

        CurveExplanationString = "System curve relative to junction: " & JctObj(JctIndex).NumberAndName(True, 1, True)
        If IsPump Then
            CurveExplanationString &= vbCr & "The pump is set to Fixed Flow at each flow below; the Head Rise across it equals the system Head Loss at that flow."
        Else
            CurveExplanationString &= vbCr & "The assigned flow junction takes each flow below; the " & If(UseHead, "energy gradeline", "stagnation pressure") & " it needs is graphed."
        End If
        CurveExplanationString &= vbCr

        Dim WaitMessage As String = "Please wait. Generating system curve. "
        FormGraphCancel.DisplayStatus(WaitMessage, True)

        Dim SystemPlot As DevExpress.XtraCharts.Series = FORMGraph.GraphSeriesSwiftNew()
        Dim Values() As Double
        ReDim Values(MaxJctIndex)
        Dim SolverStatusStr As String
        Dim Cancelled As Boolean = False

        If IsPump Then
            JctObj(JctIndex).JPump.PumpType = 2
            JctObj(JctIndex).JPump.DesignFlowHeadUnits = FlowUnits
        Else
            JctObj(JctIndex).JFlowKnown.FlowType = 1
            JctObj(JctIndex).JFlowKnown.FlowUnits = "lbm/sec"
        End If

        For FlowPt As Integer = 1 To NumIntervals + 1
            Dim CurrentFlow As Single = CSng((FlowPt - 1) / NumIntervals * (FlowEnd - FlowStart) + FlowStart)
            If IsPump Then
                JctObj(JctIndex).JPump.DesignFlowHead = CurrentFlow / JctObj(JctIndex).JPump.NumberParallelPumps
            Else
                JctObj(JctIndex).JFlowKnown.Flow = CurrentFlow * MassPerFlowUnit
            End If
            SolverStatusStr = " System Curve, Plot Point # = " & ToSTR(FlowPt) & ", Flow = " & ToSTR(CurrentFlow) & " " & FlowUnits
            FormGraphCancel.DisplayStatus(WaitMessage & " Point " & ToSTR(FlowPt) & " of " & ToSTR(NumIntervals + 1) & ", Flow = " & ToSTR(CurrentFlow) & " " & FlowUnits, True)

            ' Lets a cancel be processed between solves.
            System.Windows.Forms.Application.DoEvents()
            If FormGraphCancel.DisplayStatusCancel Then
                ErrorFlag = True
                Cancelled = True
                Exit For
            End If

            RunSolver(runsolverEnum.runsolverGraph, ErrorFlag, SolverStatusStr)
            If ErrorFlag Then Exit For

            Dim SystemReading As Single
            If IsPump Then
                GetJctOutputVars(Values, If(UseHead, JctOutputParameters.OUT_JCT_DH, JctOutputParameters.OUT_JCT_DPO), YUnits, JctIndex, True, -1, False, 3)
                SystemReading = -CSng(Values(JctIndex))
            Else
                GetJctOutputVars(Values, If(UseHead, JctOutputParameters.OUT_JCT_EGL_IN, JctOutputParameters.OUT_JCT_PO_IN), YUnits, JctIndex, True, -1, False, 3)
                SystemReading = CSng(Values(JctIndex))
            End If
            FORMGraph.GraphSeriesAddPoint(SystemPlot, CurrentFlow, SystemReading, True)
            CurveExplanationString &= vbCr & "Graphed Data Point #" & FlowPt & ": Flow = " & CommonNumbers.FormattedNumber(CurrentFlow, CurrentFlow, CurrentFlow, -1) & _
                " " & FlowUnits & ", Pressure/Head = " & CommonNumbers.FormattedNumber(SystemReading, SystemReading, SystemReading, -1) & " " & YUnits
        Next FlowPt

        FormGraphCancel.DisplayStatus("", True)
        If Not Cancelled Then
            SystemPlot.LegendText = "SYSTEM"
            FORMGraph.GRA_Data.Series.Add(SystemPlot)
        End If

        ' Puts the junction back and re-solves, so the output describes the user's model again.
        JctObj(JctIndex).CopyMeFrom(JctRestore, 5)
        JctRestore = Nothing
        SolverStatusStr = ""
        Dim RestoreError As Boolean = False
        RunSolver(runsolverEnum.runsolverGraph, RestoreError, SolverStatusStr)
        If Cancelled Then ScenarioMgr.UnarchiveOutput(1, False)
        SortOutputByTag()
        If Cancelled Then Exit Sub

        mFormUsageType = formusageEnum.formusageGraphSystemCurve
        SetDefaultLegend(ErrorFlag)
        SetDefaultLabels()
        FORMGraph.GenerationDetails = CurveExplanationString
    End Sub

End Class
