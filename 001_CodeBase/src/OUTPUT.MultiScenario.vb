Option Strict Off
Option Explicit On

Partial Module OUTPUT

    ' OutputData.MultiScenDisplay: which scenarios the output window shows. All0_View0 shows the
    ' current scenario's results only; 1 (Selected Scenarios) shows, for each object, a row for
    ' each scenario chosen in the output control's Multi-Scenario tab that has results.
    Public Enum MutliScenEnum
        All0_View0 = 0
    End Enum

    ' The current scenario's results and model while another scenario's are read (UseMSOutputScenario).
    Private MSLivePipeResults() As SolveMod.PipeResultInfo
    Private MSLiveJctResults() As SolveMod.JctResultInfo
    Private MSLivePipeObj() As CPipe
    Private MSLiveJctObj() As CJctCommon
    Private MSLiveSystemData As SystemProperties
    Private MSLiveFluid() As Object

    ''' <summary>
    ''' Opens the results of the scenarios shown beside the current one: each scenario of the
    ''' output order (ScenarioMgr.MSOutputScenarioIndex) is marked with its error, no output when
    ''' no run kept its results (CScenario.PipeResultsArchive, set by each run's archive); the
    ''' current scenario's are the solver's own. With a time step shown, another scenario's rows
    ''' are read from its own transient output file: none is no output, and one whose steps,
    ''' frequency, start or time step differ from the current run's (CheckMultiScenFile) is marked
    ''' with that difference.
    ''' </summary>
    Public Sub OpenMSOutputFiles()
        Dim o As Integer
        With ScenarioMgr
            For o = 1 To .NumMSOutputScenarios
                If .MSOutputScenarioIndex(o) <> .CurrentNumber AndAlso MSOutputScenarioResults(o) Is Nothing Then
                    .MSOutputScenarioError(o) = MultiScenErrorEnum.multiscenerrorNoOutputFile
                ElseIf .MSOutputScenarioIndex(o) <> .CurrentNumber AndAlso OutputTimeStep >= 0 Then
                    TransOutFile.CloseFile(True)
                    TransOutFile.OpenFile(False, .MSOutputScenarioIndex(o), True)
                    If TransOutFile.FileIsOpen Then
                        .MSOutputScenarioError(o) = TransOutFile.CheckMultiScenFile(TransientControl.TotalTimeSteps, TransientControl.Frequency, TransientControl.StartTimeSeconds, TransientControl.TimeStepSeconds)
                    Else
                        .MSOutputScenarioError(o) = MultiScenErrorEnum.multiscenerrorNoOutputFile
                    End If
                    TransOutFile.CloseFile(True)
                Else
                    .MSOutputScenarioError(o) = MultiScenErrorEnum.multiscenerrorNone
                End If
            Next o
        End With
    End Sub

    ''' <summary>Closes what OpenMSOutputFiles opened: the current scenario's results are read again.</summary>
    Public Sub CloseMSOutputFiles()
        Call UseMSOutputScenario(0)
    End Sub

    ''' <summary>The scenario at output order OrderIndex, Nothing when it has no results kept.</summary>
    Private Function MSOutputScenarioResults(ByVal OrderIndex As Integer) As CScenario
        Dim ScenIndex As Integer = ScenarioMgr.MSOutputScenarioIndex(OrderIndex)
        If ScenIndex < 1 Or ScenIndex > ScenarioMgr.NumScenarios Then Return Nothing
        Dim Scen As CScenario = ScenarioMgr.Scenario(ScenIndex)
        If Scen.PipeResultsArchive Is Nothing OrElse Not Scen.IsThereOutputDataAvailable Then Return Nothing
        Return Scen
    End Function

    ''' <summary>
    ''' Makes the solver's result readers read the results of the scenario at output order
    ''' OrderIndex, with the pipes, junctions, system properties and fluid model of its run and,
    ''' with a time step shown, its transient output file; 0, or the current scenario's order, the
    ''' current scenario's own. Nothing is changed while another scenario's are read: each caller
    ''' puts the current one's back (0) in a Finally.
    ''' </summary>
    Public Sub UseMSOutputScenario(ByVal OrderIndex As Integer)
        If MSLivePipeResults IsNot Nothing Then
            SolveMod.PipeResults = MSLivePipeResults
            SolveMod.JctResults = MSLiveJctResults
            PipeObj = MSLivePipeObj : JctObj = MSLiveJctObj : SystemData = MSLiveSystemData : SolveMod.SetFluidModelState(MSLiveFluid)
            MSLivePipeResults = Nothing
            MSLiveJctResults = Nothing
            ' The next reader opens the current scenario's file again.
            If TransOutFile.ScenarioIndexForFile <> ScenarioMgr.CurrentNumber Then TransOutFile.CloseFile(True)
        End If
        If OrderIndex < 1 OrElse ScenarioMgr.MSOutputScenarioIndex(OrderIndex) = ScenarioMgr.CurrentNumber Then Exit Sub
        Dim Scen As CScenario = MSOutputScenarioResults(OrderIndex)
        If Scen Is Nothing Then Exit Sub
        MSLivePipeResults = SolveMod.PipeResults
        MSLiveJctResults = SolveMod.JctResults
        MSLivePipeObj = PipeObj : MSLiveJctObj = JctObj : MSLiveSystemData = SystemData : MSLiveFluid = SolveMod.FluidModelState()
        ' The readers go over the current model's indexes: each reads the scenario's object of its
        ' number, with its results; one the scenario does not have is empty.
        Dim Pipes(MaxPipeIndex) As CPipe, PipeRes(MaxPipeIndex) As SolveMod.PipeResultInfo
        Dim Jcts(MaxJctIndex) As CJctCommon, JctRes(MaxJctIndex) As SolveMod.JctResultInfo
        For i As Integer = 1 To MaxPipeIndex
            Dim k As Integer = MSArchiveIndex(Scen, True, PipeObj(i).Number)
            If k > 0 Then Pipes(i) = Scen.PipeObjArchive(k) : PipeRes(i) = Scen.PipeResultsArchive(k)
        Next i
        For i As Integer = 1 To MaxJctIndex
            Dim k As Integer = MSArchiveIndex(Scen, False, JctObj(i).Number)
            If k > 0 Then Jcts(i) = Scen.JctObjArchive(k) : JctRes(i) = Scen.JctResultsArchive(k)
        Next i
        PipeObj = Pipes : JctObj = Jcts : SolveMod.PipeResults = PipeRes : SolveMod.JctResults = JctRes
        SystemData = Scen.SystemDataArchive : SolveMod.SetFluidModelState(Scen.FluidArchive)
        If OutputTimeStep >= 0 Then TransOutFile.CloseFile(True) : TransOutFile.OpenFile(False, ScenarioMgr.MSOutputScenarioIndex(OrderIndex), True)
    End Sub

    ''' <summary>The index in the kept pipes (IsPipe) or junctions of scenario Scen's run of the one numbered Number, 0 when it has none.</summary>
    Private Function MSArchiveIndex(ByVal Scen As CScenario, ByVal IsPipe As Boolean, ByVal Number As Integer) As Integer
        If IsPipe Then Return Math.Max(0, Array.FindIndex(Scen.PipeObjArchive, 1, Scen.PipeResultsArchive.GetUpperBound(0), Function(p) p IsNot Nothing AndAlso p.Number = Number))
        Return Math.Max(0, Array.FindIndex(Scen.JctObjArchive, 1, Scen.JctResultsArchive.GetUpperBound(0), Function(j) j IsNot Nothing AndAlso j.Number = Number))
    End Function

    ''' <summary>
    ''' The scenarios whose rows each object of the output tables gets, by output order (0 the
    ''' current scenario when it is not in the order): the current one alone with Current Scenario;
    ''' with Selected Scenarios those of the order that have results, the current one placed as
    ''' Display Current Scenario says (first, in its place in the order, or both), first when it
    ''' is not in the order. OpenMSOutputFiles has set the errors.
    ''' </summary>
    Public Function MSOutputRowScenarios() As Integer()
        If OutputData.MultiScenDisplay <> 1 Then Return {0}
        Dim Current As Integer = ScenarioMgr.GetMSOutputScenarioOrderNumber(ScenarioMgr.CurrentNumber)
        Dim Orders As New List(Of Integer)
        For o As Integer = 1 To ScenarioMgr.NumMSOutputScenarios
            If o = Current Then
                If ScenarioMgr.MSOutputDispCurrent <> CScenarioManager.outscenDispCurrentEnum.outscenDispCurrentFirst Then Orders.Add(o)
            ElseIf ScenarioMgr.MSOutputScenarioError(o) = MultiScenErrorEnum.multiscenerrorNone Then
                Orders.Add(o)
            End If
        Next o
        If Current = 0 Or ScenarioMgr.MSOutputDispCurrent <> CScenarioManager.outscenDispCurrentEnum.outscenDispCurrentInOrder Then Orders.Insert(0, Current)
        Return Orders.ToArray()
    End Function

    ''' <summary>The name of the scenario at output order OrderIndex (0 the current) in the output control's name format.</summary>
    Public Function MSOutputRowName(ByVal OrderIndex As Integer) As String
        Dim FullPath As Boolean = (ScenarioMgr.MSOutputNameFormat = CScenarioManager.outscenNameEnum.outscenNameFullPath)
        If OrderIndex > 0 Then Return ScenarioMgr.MSOutputScenarioName(OrderIndex, FullPath)
        Return If(FullPath, ScenarioMgr.ActiveScenario.FullPath, ScenarioMgr.ActiveScenario.Name)
    End Function

    ''' <summary>
    ''' With Selected Scenarios, the rows Objs(1..NumObjs) of a table become a row for each
    ''' scenario of MSOutputRowScenarios that has the object (pipes with IsPipe, else junctions: one
    ''' of the same number in its run) for each object, in that order; RowOrder gets each row's
    ''' scenario (its output order, 0 the current). Otherwise the rows stay and RowOrder is 0.
    ''' </summary>
    Public Sub ExpandMSOutputRows(ByRef NumObjs As Integer, ByRef Objs() As Integer, ByRef RowOrder() As Integer, Optional ByVal IsPipe As Boolean = False)
        Dim Orders() As Integer = MSOutputRowScenarios()
        Dim NewObjs As New List(Of Integer) From {0}
        Dim NewOrder As New List(Of Integer) From {0}
        For i As Integer = 1 To NumObjs
            Dim Number As Integer = If(IsPipe, PipeObj(Objs(i)).Number, JctObj(Objs(i)).Number)
            For Each o As Integer In Orders
                Dim Scen As CScenario = If(o > 0 AndAlso ScenarioMgr.MSOutputScenarioIndex(o) <> ScenarioMgr.CurrentNumber, MSOutputScenarioResults(o), Nothing)
                If Scen IsNot Nothing AndAlso MSArchiveIndex(Scen, IsPipe, Number) = 0 Then Continue For
                NewObjs.Add(Objs(i))
                NewOrder.Add(o)
            Next o
        Next i
        NumObjs = NewObjs.Count - 1
        Objs = NewObjs.ToArray()
        RowOrder = NewOrder.ToArray()
    End Sub

    ''' <summary>
    ''' The values of the rows 1 to the end of RowOrder: for each scenario of RowOrder, Getter's
    ''' values from that scenario's results, of which row r takes entry Index(r).
    ''' </summary>
    Public Function MSRowValues(Of T)(ByVal RowOrder() As Integer, ByVal Index() As Integer, ByVal Getter As Func(Of T())) As T()
        Dim Values(RowOrder.GetUpperBound(0)) As T
        Try
            For Each o As Integer In RowOrder.Skip(1).Distinct()
                Call UseMSOutputScenario(o)
                Dim V() As T = Getter()
                For r As Integer = 1 To RowOrder.GetUpperBound(0)
                    If RowOrder(r) = o Then Values(r) = V(Index(r))
                Next r
            Next o
        Finally
            Call UseMSOutputScenario(0)
        End Try
        Return Values
    End Function

    ''' <summary>
    ''' The values of the rows of an output table Grid with Selected Scenarios: row r's object
    ''' (RowData) read by Getter (values by object) from the results of the row's scenario.
    ''' </summary>
    Public Function MSGridRowValues(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Getter As Func(Of Double())) As Double()
        Dim RowOrder(Grid.Rows - 1) As Integer
        Dim Index(Grid.Rows - 1) As Integer
        For r As Integer = 1 To Grid.Rows - 1
            RowOrder(r) = MSOutputRowOrder(Grid, r)
            Index(r) = CInt(Val(CStr(Grid.RowData(r))))
        Next r
        Return MSRowValues(RowOrder, Index, Getter)
    End Function

    ''' <summary>
    ''' Names row r of Grid (object number Number) after its scenario RowOrder(r) with Selected
    ''' Scenarios, keeps the scenario in the row's first cell's data (the unit change reads it,
    ''' a sort takes it along) and draws the row in the scenario's colour.
    ''' </summary>
    Public Sub SetMSOutputRow(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal r As Integer, ByVal Number As String, ByVal RowOrder() As Integer)
        If OutputData.MultiScenDisplay <> 1 Then Exit Sub
        Grid.set_TextMatrix(r, 0, Number & " " & MSOutputRowName(RowOrder(r)))
        Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, r, 0) = RowOrder(r)
        Call SetMSOutputRowColour(Grid, r)
    End Sub

    ''' <summary>Draws row r of Grid in the colour of its scenario (MSOutputRowOrder), with Selected Scenarios.</summary>
    Public Sub SetMSOutputRowColour(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal r As Integer)
        Dim Order As Integer = MSOutputRowOrder(Grid, r)
        If Order > 0 Then Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, r, 0, r, Grid.Cols - 1) = ScenarioMgr.MSOutputScenarioColor(Order)
    End Sub

    ''' <summary>The scenario (output order, 0 the current) of row r of an output table, as SetMSOutputRow keeps it.</summary>
    Public Function MSOutputRowOrder(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal r As Integer) As Integer
        If OutputData.MultiScenDisplay <> 1 Then Return 0
        Dim Data As Object = Grid.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, r, 0)
        If TypeOf Data Is Integer Then Return CInt(Data)
        Return 0
    End Function

    ''' <summary>
    ''' The lines of the general output that name each selected scenario left out of the tables
    ''' and why (its MSOutputScenarioError), with Selected Scenarios.
    ''' </summary>
    Public Function MSOutputErrorLines() As List(Of String)
        Dim Lines As New List(Of String)
        If OutputData.MultiScenDisplay <> 1 Then Return Lines
        For o As Integer = 1 To ScenarioMgr.NumMSOutputScenarios
            Dim Why As String = ""
            Select Case ScenarioMgr.MSOutputScenarioError(o)
                Case MultiScenErrorEnum.multiscenerrorNoOutputFile : Why = "it has no output (run it to create its output)"
                Case MultiScenErrorEnum.multiscenerrorXTSSteps : Why = "its number of time steps differs"
                Case MultiScenErrorEnum.multiscenerrorXTSFrequency : Why = "its output frequency differs"
                Case MultiScenErrorEnum.multiscenerrorXTSStartTime : Why = "its start time differs"
                Case MultiScenErrorEnum.multiscenerrorXTSDeltaTime : Why = "its time step differs"
            End Select
            If Len(Why) > 0 Then Lines.Add("Scenario " & MSOutputRowName(o) & " is not shown: " & Why)
        Next o
        Return Lines
    End Function

    ' Lays out the output window after its grids were rebuilt: the output toolbar spans the
    ' window, the panel box fills the window below its top strip and the panels of the tabs are
    ' re-expanded, as a resize of the window does.
    Public Sub ArrangeFormOutput()
        If FORMOutput Is Nothing Then Exit Sub
        FORMMenus.tsb_Output.Width = FORMOutput.Width
        FORMOutput.pnlTabs.Dock = DockStyle.Fill
        FORMOutput.pnlTabs.BringToFront()
        RENVEVIAPanelXpand.ExpandAllPanels(FORMOutput.pnlTabs, False)
    End Sub

End Module
