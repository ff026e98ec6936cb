' The time simulation (transient analysis), a licensed module: the tests begin behind its check,
' with the module it grants (XTSEnabled), and drive the main window's own commands.
Public Class TransientTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
        XTSEnabled = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        XTSEnabled = False
        TransOutFile.CloseFile(False)
        CloseMainWindow()
    End Sub

    ' Two assigned pressures joined by a pipe 0.01 ft across and 1000 ft long carrying air at 68
    ' deg. F; the upstream pressure falls linearly from 20 psia at 0 s to 16 psia at 1 s, the
    ' downstream one stays 14.7 psia. Each step is solved quasi-steady, so its flow is the steady
    ' laminar isothermal gas flow at that step's pressure (Hagen-Poiseuille with rho = p/RT):
    '   mdot = gc pi D^4 (P1^2 - P2^2) / (256 mu R T L)
    '   gc pi D^4 = 32.174 x 3.1416 x 1E-8 = 1.0108E-6
    '   256 mu R T L = 256 x 1.216E-5 x 53.35 x 527.67 x 1000 = 87634
    '   mdot = 1.1534E-11 x (P1^2 - P2^2), P in lbf/ft2, P2 = 2116.8 lbf/ft2:
    '   t = 0 s:   P1 = 2880 lbf/ft2,   mdot = 1.1534E-11 x 3813558 = 4.399E-5 lbm/s
    '   t = 0.5 s: P1 = 2592 lbf/ft2,   mdot = 1.1534E-11 x 2237622 = 2.581E-5 lbm/s
    '   t = 1 s:   P1 = 2304 lbf/ft2,   mdot = 1.1534E-11 x  827574 = 9.545E-6 lbm/s
    ' Re = 4 mdot / (pi D mu) is at most 461, so the flow is laminar throughout.
    Private Shared Function HandMassFlow(ByVal Time As Double) As Double
        Dim P1 As Double = (20 - 4 * Time) * 144
        Dim P2 As Double = 14.7 * 144
        Return 1.1534E-11 * (P1 * P1 - P2 * P2)
    End Function

    ''' <summary>
    ''' The two-pressure model (built already with OnTwoPressureModel) with the narrow pipe and the
    ''' upstream pressure table, as the pressure junction window's transient tab stores it (time
    ''' data in seconds, pressures in psia).
    ''' </summary>
    Private Shared Sub BuildFallingPressureModel(Optional ByVal OnTwoPressureModel As Boolean = False)
        If Not OnTwoPressureModel Then BuildTwoPressureModel()
        PipeObj(1).ID = 0.01
        With JctObj(JctIndexFromTag(1)).JPresKnown
            .Pressure = 20
            .ClearAllTransientData(0)
            .TransientData(0).AddXYData(0, 20, 1, 0, False)
            .TransientData(0).AddXYData(1, 16, 1, 0, False)
            .TransientData(0).YUnits(1) = "psia"
        End With
    End Sub

    ''' <summary>Time simulation chosen and its times set as the Transient Control window's OK leaves them.</summary>
    Friend Shared Sub SetTimes(ByVal TimeStep As Single, ByVal Frequency As Integer)
        FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS
        With TransientControl
            .StartTime = 0 : .StopTime = 1 : .TimeStep = TimeStep : .Frequency = Frequency
        End With
        FORMMDI(ChecklistEnum.checkListTransientControl) = True
    End Sub

    <Fact>
    Public Sub TimeSimulationWritesTheQuasiSteadyFlowOfEachStep()
        BuildFallingPressureModel()
        ' Time Simulation switches to the transient analysis and opens the Transient Control window.
        Dialogs.Answer(Of TransientControlForm)(
            Sub(frm)
                frm.TXT_StartTime.Text = "0"
                frm.TXT_StopTime.Text = "1"
                frm.TXT_TimeStep.Text = "0.1"
                frm.TXT_Frequency.Text = "1"
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisTime()
        Assert.Equal(analysisTypeEnum.analysisTypeTransientXTS, FORMMDI.AnalysisType)
        Assert.True(FORMMDI(ChecklistEnum.checkListTransientControl))

        FORMMDI.MNU_AnalysisRun()
        Assert.Empty(Dialogs.Messages)

        ' The 11 steps from 0 to 1 s, read back as the graphs read them.
        Dim NumPoints As Integer
        Dim Flows() As Single = Nothing
        Dim Times() As Single = Nothing
        TransOutFile.OpenFile(False, -1, False)
        TransOutFile.GetRangeValues(TransObjTypeEnum.TransObjTypePipe, 1, PipeOutputParameters.OUT_PIPE_MDOT, NumPoints, Flows, 0, 1, -1, -1, "None", True, False, Times)
        TransOutFile.CloseFile(False)
        Assert.Equal(11, NumPoints)
        For i As Integer = 1 To NumPoints
            Assert.Equal(0.1 * (i - 1), Times(i), 4)
            Assert.InRange(Flows(i), HandMassFlow(Times(i)) * 0.99, HandMassFlow(Times(i)) * 1.01)
        Next

        ' The output window at step 5 (0.5 s) shows that step's upstream pressure.
        FORMOutput.SLD_TimeStep.Value = 5
        With FORMOutput.GRD_PipeOutput
            Dim Col As Integer = Enumerable.Range(0, .Cols).First(Function(c) .TextMatrix(0, c).StartsWith("P Stag. In"))
            Assert.Equal(18.0, CDbl(.TextMatrix(1, Col)), 3)
        End With
    End Sub

    <Fact>
    Public Sub GraphOfAPipesFlowAgainstTimeShowsEachWrittenStep()
        BuildFallingPressureModel()
        SetTimes(0.1, 2)
        FORMMDI.MNU_AnalysisRun()
        FORMMDI.SetActiveForm(FormGraphTabber)
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_XTS
            Assert.Equal(CInt(objtypesEnum.objtypePipeTransient), .cmb_XTSTypes.AFTListSelectedValue)
            .chklst_XTSObjects.SetItemChecked(0, True)
            ' The graph's parameter row: the pipe's mass flow in lbm/sec.
            .tvw_XTSParameters.TreeNodeSetData(.tvw_XTSParameters.tvw_Params.Nodes(0), 1, True, PipeOutputParameters.OUT_PIPE_MDOT, "lbm/sec", False, False, False, False, "lbm/sec")
            .btn_Apply.PerformClick()
            Assert.Equal("", .lbl_Error.Text)
        End With
        Assert.Empty(Dialogs.Messages)
        ' Every second step is written: 0, 0.2, ... 1 s.
        Dim Points As New List(Of DevExpress.XtraCharts.SeriesPoint)(FORMGraph.GRA_Data.Series(0).Points.Cast(Of DevExpress.XtraCharts.SeriesPoint)())
        Assert.Equal(6, Points.Count)
        For i As Integer = 0 To 5
            Assert.Equal(0.2 * i, Points(i).NumericalArgument, 4)
            Assert.InRange(Points(i).Values(0), HandMassFlow(0.2 * i) * 0.99, HandMassFlow(0.2 * i) * 1.01)
        Next
    End Sub

    ' The pipe's flow graphed against time, then Analysis > Time Simulation again (steady), the
    ' Output window's mass flow column set to lbm/hr and a run at the table's first 20 psia: the
    ' Solutions tab opens (its parameter list filled one pixel high; the run itself leaves the
    ' "Run the model" text), and there the pipe's mass flow is HandMassFlow(0) =
    ' 4.399E-5 lbm/s, the Output window's 0.1580 lbm/hr.
    <Fact>
    Public Sub SolutionsTabGraphsASteadyRunAfterATransientGraph()
        GraphOfAPipesFlowAgainstTimeShowsEachWrittenStep()
        FORMMDI.MNU_AnalysisTime()
        Dim Grid As RENVEVIAGrid = FORMOutput.GRD_PipeOutput
        Dim Col As Integer = GraphOutputTests.ColumnOf(Grid, "Mass Flow Rate")
        Dialogs.Answer(Of UnitChangeForm)(Sub(f)
                                              f.LST_Units.SelectedIndex = f.LST_Units.Items.Cast(Of Object).ToList().FindIndex(Function(u) u.ToString() = "lbm/hr")
                                              f.BTN_OK.PerformClick()
                                          End Sub)
        GraphOutputTests.ClickCell(Grid, 0, Col)
        Grid.GetType().GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {EventArgs.Empty})
        FORMMDI.MNU_AnalysisRun()
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_Solutions
            .chklst_SolutionsComponents.SetItemChecked(0, True)
            .chklst_SolutionsParameters.SetItemChecked(.chklst_SolutionsParameters.AFTListGetIndex("Mass Flow Rate"), True)
            .btn_Apply.PerformClick()
        End With
        Assert.Empty(Dialogs.Messages)
        Dim Flow As Double = FORMGraph.GRA_Data.Series(0).Points(0).Values(0)
        Assert.InRange(Flow, HandMassFlow(0) * 0.99, HandMassFlow(0) * 1.01)
        Assert.Equal(CDbl(Grid.TextMatrix(1, Col)), Flow * 3600, 4)
    End Sub

    ' The time simulation, then a steady run at the table's first 20 psia, then the pipe's mass
    ' flow set to lbm/hr and junction 1's P Stag. In to kPa: the steady run's HandMassFlow(0) x
    ' 3600 = 0.1584 lbm/hr and 20 x 6.894757 = 137.9 kPa, not the last step's 0.0344 and 110.3.
    <Fact>
    Public Sub UnitChangeAfterASteadyRerunShowsTheSteadyResults()
        BuildFallingPressureModel()
        SetTimes(0.1, 2)
        FORMMDI.MNU_AnalysisRun()
        FORMMDI.MNU_AnalysisTime()
        FORMMDI.MNU_AnalysisRun()
        For Each Table As Object() In {New Object() {FORMOutput.GRD_PipeOutput, "Mass Flow Rate", "lbm/hr", HandMassFlow(0) * 3600}, New Object() {FORMOutput.GRDLST_JunctionOutput(0), "P Stag. In", "kPa", 20 * 6.894757}}
            Dim Grid As RENVEVIAGrid = CType(Table(0), RENVEVIAGrid)
            Dim Col As Integer = GraphOutputTests.ColumnOf(Grid, CStr(Table(1)))
            Dialogs.Answer(Of UnitChangeForm)(Sub(f)
                                                  f.LST_Units.SelectedIndex = f.LST_Units.Items.Cast(Of Object).ToList().FindIndex(Function(u) u.ToString() = CStr(Table(2)))
                                                  f.BTN_OK.PerformClick()
                                              End Sub)
            GraphOutputTests.ClickCell(Grid, 0, Col)
            Grid.GetType().GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {EventArgs.Empty})
            Assert.InRange(CDbl(Grid.TextMatrix(1, Col)), CDbl(Table(3)) * 0.99, CDbl(Table(3)) * 1.01)
        Next
    End Sub

    ''' <summary>The falling-pressure model run from 0 to 1 s, then Graph Results: its pipe's profile animated from the output file.</summary>
    Private Shared Sub ShowAnimatedProfile(ByVal TimeStep As Single, ByVal Frequency As Integer)
        BuildFallingPressureModel()
        SetTimes(TimeStep, Frequency)
        FORMMDI.MNU_AnalysisRun()
        FORMMDI.SetActiveForm(FormGraphTabber)
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_Profile
            .chklst_ProfilePipes.SetItemChecked(0, True)
            .Opt_ProfileAnimateOutput.Checked = True
            .btn_Apply.PerformClick()
            Assert.Equal("", .lbl_Error.Text)
        End With
        Assert.Empty(Dialogs.Messages)
    End Sub

    <Fact>
    Public Sub AnimatedProfileStepsThroughTheWrittenPressures()
        ShowAnimatedProfile(0.1, 2)
        ' The animated curve is the first: the static pressure along the pipe (dynamic pressure
        ' below 0.001 psi), the upstream end at 20 - 4 t psia and the downstream end at 14.7 psia.
        Dim Pressures = Function() FORMGraph.GRA_Data.Series(0).Points.Cast(Of DevExpress.XtraCharts.SeriesPoint)().Select(Function(p) p.Values(0)).ToArray()
        Assert.Equal({20.0, 14.7}, Pressures(), New ToleranceComparer)
        ' Next Step goes to the next written step (every second time step): 0.2 s.
        FORMGraph.BTN_NextStep.PerformClick()
        Assert.Equal({19.2, 14.7}, Pressures(), New ToleranceComparer)
        ' The time slider's last position is the last written step: 1 s.
        FORMGraph.sld_AnimateTime.Value = FORMGraph.sld_AnimateTime.Maximum
        Assert.Equal(5, FORMGraph.sld_AnimateTime.Maximum)
        Assert.Equal({16.0, 14.7}, Pressures(), New ToleranceComparer)
    End Sub

    ' Record, Play to the end at the fastest speed, Record again, the movie saved as Profile.avi:
    ' one frame for each written step, 0 to 1 s by 0.25 s, each of its own step (its curve, 20 -
    ' 4 t psia upstream, and its time label), read back from the AVI's chunks.
    <Fact>
    Public Sub RecordWritesAMovieOfEveryStep()
        ShowAnimatedProfile(0.25, 1)
        FORMGraph.sld_AnimateSpeed.Value = FORMGraph.sld_AnimateSpeed.Maximum
        FORMGraph.BTN_Record.PerformClick()
        FORMGraph.BTN_Play.PerformClick()
        While FORMGraph.AnimationMode = AnimationModeEnum.AnimationModePlay
            Application.DoEvents()
        End While
        Dim Movie As String = TempFile("Profile.avi")
        Dialogs.AnswerFile(Movie)
        FORMGraph.BTN_Record.PerformClick()
        Assert.Empty(Dialogs.Messages)
        Dim Avi As Byte() = IO.File.ReadAllBytes(Movie)
        Dim Frames As New List(Of String)
        Dim At As Integer = 12
        While At < Avi.Length
            Dim Size As Integer = BitConverter.ToInt32(Avi, At + 4)
            Select Case System.Text.Encoding.ASCII.GetString(Avi, At, 4)
                Case "LIST" : If System.Text.Encoding.ASCII.GetString(Avi, At + 8, 4) = "movi" Then Size = 4
                Case "00db" : Frames.Add(Convert.ToBase64String(Avi, At + 8, Size))
            End Select
            At += 8 + Size + (Size And 1)
        End While
        ' The main header's frame count, then the frames, all different.
        Assert.Equal(5, BitConverter.ToInt32(Avi, 48))
        Assert.Equal(5, Frames.Distinct().Count())
    End Sub

    ' The graph's Default Speed: the middle of the speed slider's 0-100 range, 50 (a step every
    ' 10 + 50 x (100 - 50) = 2510 ms), held through Next Step; the tiler's speed bar, which
    ' mirrors it, reaches the slider's 100.
    <Fact>
    Public Sub DefaultSpeedHoldsThroughTheSteps()
        ShowAnimatedProfile(0.25, 1)
        FORMGraph.BTN_DefaultSpeed.PerformClick()
        FORMGraph.BTN_NextStep.PerformClick()
        Assert.Equal(50, FORMGraph.sld_AnimateSpeed.Value)
        FORMGraph.docGraphTiler.tbSpeed.EditValue = 100
        Assert.Equal(100, FORMGraph.sld_AnimateSpeed.Value)
    End Sub

    ''' <summary>The mass flows (or Param) of pipe PipeTag at the written steps (from 1), read back as the graphs read them.</summary>
    Private Shared Function WrittenFlows(ByVal PipeTag As Integer, Optional ByVal Param As PipeOutputParameters = PipeOutputParameters.OUT_PIPE_MDOT) As Single()
        Dim NumPoints As Integer
        Dim Flows() As Single = Nothing
        Dim Times() As Single = Nothing
        TransOutFile.OpenFile(False, -1, False)
        TransOutFile.GetRangeValues(TransObjTypeEnum.TransObjTypePipe, PipeIndexFromTag(PipeTag), Param, NumPoints, Flows, 0, TransientControl.StopTimeSeconds, -1, -1, "None", True, False, Times)
        TransOutFile.CloseFile(False)
        ReDim Preserve Flows(NumPoints)
        Return Flows
    End Function

    ''' <summary>Pipe Tag from junction FromTag to junction ToTag, as narrow as pipe 1.</summary>
    Private Shared Sub AddNarrowPipe(ByVal Tag As Integer, ByVal FromTag As Integer, ByVal ToTag As Integer, ByVal LengthFt As Single)
        Assert.Equal("", New AFTAPI.AFTAPIService().AFTAPIAddPipe(Tag, FromTag, ToTag))
        AutoConnectAll(False)
        With PipeObj(PipeIndexFromTag(Tag))
            .LengthUnits = "feet"
            .AddLengthSegment(LengthFt)
            .IDUnits = "feet"
            .ID = 0.01
            .IsPipeDefined(True)
        End With
    End Sub

    ' A spray nozzle J3 (Cd 0.6 of 2E-6 ft2, exit 14.7 psia) fed from J1 by pipe 2 (as pipe 1).
    ' Each step: pipe 2 laminar, mdot = 1.1510E-11 (P1^2 - Pa^2) (lbf/ft2; mu = 1.2185E-5, R =
    ' 53.353), the nozzle's compressible law mdot = CdA (2k/(k-1) rho_a Pa gc (r^(2/k) -
    ' r^((k+1)/k)))^0.5, r = 14.7 psia / Pa, rho_a = Pa/RT, solved by bisection on Pa: 3.4945E-5
    ' lbm/s at 0 s, 2.2232E-5 at 0.5 s and 8.9619E-6 at 1 s.
    <Fact>
    Public Sub TimeSimulationWithASprayRunsEachStep()
        BuildFallingPressureModel()
        Assert.Equal("", New AFTAPI.AFTAPIService().AFTAPIAddJctByCoords(JunctionTypeEnum.SPRAY, 3, 100, 300))
        AddNarrowPipe(2, 1, 3, 1000)
        Dialogs.Answer(Of SprayForm)(Sub(f)
                                         f.OPT_Geometry_SprayNozzle.Checked = True
                                         f.OPT_Loss_CdSpray.Checked = True
                                         f.TXT_Loss.Text = "0.6"
                                         f.TXT_FlowArea.Text = "0.000002"
                                         f.CMB_FlowAreaUnits.Text = "feet2"
                                         f.TXT_BackPressure.Text = "14.7"
                                         f.CMB_BackPressureUnits.Text = "psia"
                                         f.TXT_BackTemperature.Text = "68"
                                         f.CMB_BackTemperatureUnits.Text = "deg. F"
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(3)
        OpenSpecWindow()
        SetTimes(0.1, 1)

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Dim Flows() As Single = WrittenFlows(2)
        Assert.Equal(11, Flows.Length - 1)
        For Each Hand As Double() In {New Double() {1, 0.000034945}, New Double() {6, 0.000022232}, New Double() {11, 0.0000089619}}
            Assert.InRange(Flows(CInt(Hand(0))), Hand(1) * 0.99, Hand(1) * 1.01)
        Next
    End Sub

    ' A valve J3 (K 5000) between pipes 2 and 3 (each as pipe 1 but 500 ft) from J1 to J2, whose
    ' K table (0 s 5000, 0.2 s 50000) starts when pipe 1's flow falls below 2.7E-5 lbm/s: 2.9230E-5
    ' at 0.4 s, 2.5755E-5 at 0.5 s, so the table runs from 0.5 s. Each step: pipes 2 and 3 laminar,
    ' mdot = 2.3020E-11 (P^2 - P'^2) each, the valve dP = K (mdot/A)^2 / (2 rho_in gc) at its inlet
    ' density, solved by bisection on mdot: 2.4440E-5 lbm/s at 0.4 s (K 5000), 1.3929E-5 at 0.6 s
    ' (K 27500) and 9.1455E-6 at 0.8 s (K 50000).
    <Fact>
    Public Sub ValveTableStartsWhenAPipesFlowFallsBelowItsEventValue()
        BuildFallingPressureModel()
        Assert.Equal("", New AFTAPI.AFTAPIService().AFTAPIAddJctByCoords(JunctionTypeEnum.VALVE, 3, 250, 300))
        AddNarrowPipe(2, 1, 3, 500)
        AddNarrowPipe(3, 3, 2, 500)
        With JctObj(JctIndexFromTag(3))
            .JValve.LossType = 1
            .JValve.LossValueUser = 5000
            .JValve.AddTransientData(0, 0, 5000)
            .JValve.AddTransientData(0, 0.2, 50000)
            .JValve.AbsoluteTime = TransientTypeEnum.TransientTypeSingleEvent
            .JValve.EventParameter(0) = eventEnum.eventMassFlow
            .JValve.EventOperator(0) = 4
            .JValve.EventValue(0) = 0.000027
            .JValve.EventValueUnits(0) = "lbm/sec"
            .JValve.EventFirstObject(0) = 1
            .JValve.EventFirstLocation(0) = 1
            .IsJctDefined(False, False)
        End With
        SetModelStatus(False, True, False)
        SetTimes(0.1, 1)

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Dim Flows() As Single = WrittenFlows(2)
        For Each Hand As Double() In {New Double() {5, 0.00002444}, New Double() {7, 0.000013929}, New Double() {9, 0.0000091455}}
            Assert.InRange(Flows(CInt(Hand(0))), Hand(1) * 0.99, Hand(1) * 1.01)
        Next
    End Sub

    ' As above with the upstream pressure rising from 16 psia at 0 s to 20 psia at 1 s, and the
    ' table set in the valve window's event frame to start when relief valve J4 (pipes 4 and 5, as
    ' pipe 2, from J1 to J2; set in its window, not balanced, to open at 3.5 psid across it) is open. Closed, it
    ' passes no flow, so the pressure across it is the upstream pressure less 14.7 psia: 3.3 psid
    ' at 0.5 s, 3.7 psid at 0.6 s, so the table runs from 0.6 s. Valve flows as above: 2.4440E-5
    ' lbm/s at 0.6 s (18.4 psia, K 5000), 1.8379E-5 at 0.7 s (18.8 psia, K 27500) and 1.6267E-5 at
    ' 0.8 s (19.2 psia, K 50000).
    <Fact>
    Public Sub ValveTableStartsWhenAReliefValveOpens()
        BuildFallingPressureModel()
        With JctObj(JctIndexFromTag(1)).JPresKnown
            .Pressure = 16
            .ClearAllTransientData(0)
            .TransientData(0).AddXYData(0, 16, 1, 0, False)
            .TransientData(0).AddXYData(1, 20, 1, 0, False)
            .TransientData(0).YUnits(1) = "psia"
        End With
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.VALVE, 3, 250, 300))
        AddNarrowPipe(2, 1, 3, 500)
        AddNarrowPipe(3, 3, 2, 500)
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.RELIEF_VALVE, 4, 250, 500))
        AddNarrowPipe(4, 1, 4, 500)
        AddNarrowPipe(5, 4, 2, 500)
        With JctObj(JctIndexFromTag(3)).JValve
            .LossType = 1
            .LossValueUser = 5000
            .AddTransientData(0, 0, 5000)
            .AddTransientData(0, 0.2, 50000)
        End With
        Dialogs.Answer(Of ReliefValveForm)(Sub(f)
                                               f.CHK_ConstantBackpressure.Checked = False
                                               f.TXT_Pressure.Text = "3.5"
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(4)
        OpenSpecWindow()
        Dialogs.Answer(Of ValveForm)(Sub(f)
                                         f.OPT_StartTransient_Single.Checked = True
                                         f.CMB_EventParameter_FirstEvent.SelectedIndex = f.CMB_EventParameter_FirstEvent.FindStringExact("Relief Valve State")
                                         f.CMB_EventOperator_FirstEvent.SelectedIndex = f.CMB_EventOperator_FirstEvent.FindStringExact("Valve Open")
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(3)
        OpenSpecWindow()
        SetTimes(0.1, 1)

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Dim Flows() As Single = WrittenFlows(2)
        For Each Hand As Double() In {New Double() {7, 0.00002444}, New Double() {8, 0.000018379}, New Double() {9, 0.000016267}}
            Assert.InRange(Flows(CInt(Hand(0))), Hand(1) * 0.99, Hand(1) * 1.01)
        Next
    End Sub

    ' Started at 0.5 s, the run's first step is solved with the upstream pressure of that time (18
    ' psia), not the steady 20 psia: the written steps are those of 0.5 to 1 s.
    <Fact>
    Public Sub TimeSimulationStartedLaterTakesTheTablesAtItsStart()
        BuildFallingPressureModel()
        SetTimes(0.1, 1)
        TransientControl.StartTime = 0.5

        FORMMDI.MNU_AnalysisRun()

        Dim Flows() As Single = WrittenFlows(1)
        Assert.Equal(6, Flows.Length - 1)
        For Each i As Integer In {1, 3, 6}
            Dim Time As Double = 0.5 + 0.1 * (i - 1)
            Assert.InRange(Flows(i), HandMassFlow(Time) * 0.99, HandMassFlow(Time) * 1.01)
        Next
    End Sub

    ''' <summary>Pressures equal to 0.005 psi.</summary>
    Private Class ToleranceComparer
        Implements IEqualityComparer(Of Double)
        Public Overloads Function Equals(ByVal x As Double, ByVal y As Double) As Boolean Implements IEqualityComparer(Of Double).Equals
            Return Math.Abs(x - y) < 0.005
        End Function
        Public Overloads Function GetHashCode(ByVal obj As Double) As Integer Implements IEqualityComparer(Of Double).GetHashCode
            Return 0
        End Function
    End Class

    ''' <summary>Fills a window's transient table from its first row: time and value, pair by pair.</summary>
    Private Shared Sub FillTable(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal ParamArray Cells() As String)
        For i As Integer = 0 To Cells.Length - 1
            Grid.TextMatrix(i \ 2 + 1, i Mod 2 + 1) = Cells(i)
        Next
    End Sub

    ' J1 (20 psia) feeds, by pipe 2 (as pipe 1 of the falling-pressure model, 500 ft), a pressure
    ' reducing valve J3 set in its window to 17 psia (stagnation, fully open K 1, default failure
    ' action) and through it and pipe 3 (500 ft) J2, whose pressure rises from 16 psia at 0 s to
    ' 18.5 at 2 s and falls back to 16 at 4 s. The valve's set point table (17 psia, 18 at 0.5 s)
    ' starts when the valve starts opening. While it controls, its outlet is at the set point and
    ' pipe 3 carries the laminar mdot = 2.3020E-11 (Pset^2 - P2^2) (lbf/ft2); while J2 is above
    ' the set point the valve is closed (1 to 3 s). J2 falls to 16.9375 psia at 3.25 s: the valve
    ' controls again, 1.0125E-6 lbm/s, and its table runs from 3.25 s: at 3.5 s set 17.5, J2
    ' 16.625 psia: 1.4253E-5; at 4 s set 18, J2 16: 3.2459E-5.
    <Fact>
    Public Sub ControlValveThatClosedControlsAgainAndItsOpeningStartsItsTable()
        BuildTwoPressureModel(20)
        With JctObj(JctIndexFromTag(2)).JPresKnown
            .Pressure = 16
            .ClearAllTransientData(0)
            .TransientData(0).AddXYData(0, 16, 1, 0, False)
            .TransientData(0).AddXYData(2, 18.5, 1, 0, False)
            .TransientData(0).AddXYData(4, 16, 1, 0, False)
            .TransientData(0).YUnits(1) = "psia"
        End With
        Assert.Equal("", New AFTAPI.AFTAPIService().AFTAPIAddJctByCoords(JunctionTypeEnum.CONTROL_VALVE, 3, 250, 300))
        AddNarrowPipe(2, 1, 3, 500)
        AddNarrowPipe(3, 3, 2, 500)
        Dialogs.Answer(Of ControlValveForm)(Sub(f)
                                                f.OPT_ValveType_PRV.Checked = True
                                                f.OPT_StartTransient_Single.Checked = True
                                                f.CMB_EventParameter_FirstEvent.SelectedIndex = f.CMB_EventParameter_FirstEvent.FindStringExact("Control Valve State")
                                                f.CMB_EventOperator_FirstEvent.SelectedIndex = f.CMB_EventOperator_FirstEvent.FindStringExact("Valve Start Opening")
                                                f.TXT_Control.Text = "17"
                                                Change_ComboBox_ListIndex(f.CMB_ControlUnits, "psia", False, False, False)
                                                f.OPT_Loss_K.Checked = True
                                                f.TXT_Loss.Text = "1"
                                                FillTable(f.GRD_ControlTransientData_FirstTransient, "0", "17", "0.5", "18")
                                                f.BTN_OK.PerformClick()
                                            End Sub)
        FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(3)
        OpenSpecWindow()
        SetTimes(0.25, 1)
        TransientControl.StopTime = 4

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Dim Flows() As Single = WrittenFlows(3)
        Assert.Equal(17, Flows.Length - 1)
        Assert.InRange(Flows(9), -0.0000000001, 0.0000000001)
        For Each Hand As Double() In {New Double() {14, 0.0000010125}, New Double() {15, 0.000014253}, New Double() {17, 0.000032459}}
            Assert.InRange(Flows(CInt(Hand(0))), Hand(1) * 0.99, Hand(1) * 1.01)
        Next
    End Sub

    ' J1 (20 psia) and J2 (14.7) of the two-pressure model; the tables set in three junctions'
    ' windows, steps of 0.5 s to 2 s, each step solved quasi-steady through narrow pipes (as pipe
    ' 1 of the falling-pressure model), laminar: mdot = 1.1510E-11 (Pa^2 - Pb^2) (lbf/ft2; mu
    ' 1.2185E-5 lbm/ft-s, R 53.353, 527.67 R). Hand at 0, 0.5, 1, 1.5, 2 s:
    ' - tank J3, surface 20, 16, 18 psia at 0, 1, 2 s, pipe 2 to J2: 4.3893E-5, 2.5755E-5,
    '   9.5252E-6, 1.7401E-5, 2.5755E-5 lbm/s;
    ' - branch J4, flow 0, -1E-5, +1E-5 lbm/s at 0, 1, 2 s (68 deg. F), between pipe 3 from J1 and
    '   pipe 4 to J2: Pb^2 = (P1^2 + P2^2)/2 + q / (2 x 1.1510E-11), pipe 3: 2.1947E-5, 2.4447E-5,
    '   2.6947E-5, 2.1947E-5, 1.6947E-5;
    ' - spray J5, Cd 0.6 of 2E-6 ft2 at 100, 50, 75 % of its CdA, fed by pipe 5: its compressible
    '   nozzle law to 14.7 psia (TimeSimulationWithASprayRunsEachStep), by bisection on Pa:
    '   3.4945E-5, 3.1075E-5, 2.4878E-5, 2.8342E-5, 3.1075E-5.
    ' (The control valve's set point table runs in the test above.)
    <Fact>
    Public Sub TankBranchAndSprayTablesSetEachStep()
        BuildTwoPressureModel(20)
        Dim Api As New AFTAPI.AFTAPIService
        For Each Jct As Integer() In {New Integer() {3, JunctionTypeEnum.TANK}, New Integer() {4, JunctionTypeEnum.BRANCH}, New Integer() {5, JunctionTypeEnum.SPRAY}}
            Assert.Equal("", Api.AFTAPIAddJctByCoords(Jct(1), Jct(0), 250, 200 * (Jct(0) - 2)))
        Next
        For Each Pipe As Integer() In {New Integer() {2, 3, 2}, New Integer() {3, 1, 4}, New Integer() {4, 4, 2}, New Integer() {5, 1, 5}}
            AddNarrowPipe(Pipe(0), Pipe(1), Pipe(2), 1000)
        Next
        Dialogs.Answer(Of TankForm)(Sub(f)
                                        f.TXT_TankPressure.Text = "20"
                                        Change_ComboBox_ListIndex(f.CMB_TankPressureUnits, "psia", False, False, False)
                                        f.TXT_TankTemperature.Text = "68"
                                        Change_ComboBox_ListIndex(f.CMB_TankTemperatureUnits, "deg. F", False, False, False)
                                        FillTable(f.GRD_TransientData_FirstTransient, "0", "20", "1", "16", "2", "18")
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        Dialogs.Answer(Of BranchForm)(Sub(f)
                                          f.CHK_ImposedFlow.CheckState = CheckState.Checked
                                          f.TXT_Flow.Text = "0"
                                          Change_ComboBox_ListIndex(f.CMB_FlowUnits, "lbm/sec", False, False, False)
                                          FillTable(f.GRD_TransientData_FirstTransient, "0", "0", "1", "-0.00001", "2", "0.00001")
                                          f.TXT_BoundaryTemperature.Text = "68"
                                          Change_ComboBox_ListIndex(f.CMB_BoundaryTemperatureUnits, "deg. F", False, False, False)
                                          f.BTN_OK.PerformClick()
                                      End Sub)
        Dialogs.Answer(Of SprayForm)(Sub(f)
                                         f.OPT_Geometry_SprayNozzle.Checked = True
                                         f.OPT_Loss_CdSpray.Checked = True
                                         f.TXT_Loss.Text = "0.6"
                                         f.TXT_FlowArea.Text = "0.000002"
                                         f.OPT_AbsoluteTransient_Relative.Checked = True
                                         f.CMB_FlowAreaUnits.Text = "feet2"
                                         f.TXT_BackPressure.Text = "14.7"
                                         f.CMB_BackPressureUnits.Text = "psia"
                                         f.TXT_BackTemperature.Text = "68"
                                         f.CMB_BackTemperatureUnits.Text = "deg. F"
                                         FillTable(f.GRD_TransientData_FirstTransient, "0", "100", "1", "50", "2", "75")
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        For Tag As Integer = 3 To 5
            FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(Tag)
            OpenSpecWindow()
        Next
        SetTimes(0.5, 1)
        TransientControl.StopTime = 2

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Dim Hand As New Dictionary(Of Integer, Double()) From {
            {2, {0.000043893, 0.000025755, 0.0000095252, 0.000017401, 0.000025755}},
            {3, {0.000021947, 0.000024447, 0.000026947, 0.000021947, 0.000016947}},
            {5, {0.000034945, 0.000031075, 0.000024878, 0.000028342, 0.000031075}}}
        For Each Pipe As Integer In Hand.Keys
            Dim Flows() As Single = WrittenFlows(Pipe)
            For i As Integer = 0 To 4
                Assert.InRange(Flows(i + 1), Hand(Pipe)(i) * 0.99, Hand(Pipe)(i) * 1.01)
            Next
        Next
    End Sub

    ' Stop 1.3 s with a 0.1 s step set in the Transient Control window (1.3 / 0.1 in Single is
    ' 12.999999): 13 steps, 14 written, the last at 1.3 s, where J1's table (16 psia at 1 s, 15 at
    ' 2 s) gives 15.7 psia: mdot = 1.1510E-11 ((15.7 x 144)^2 - (14.7 x 144)^2) = 1.1510E-11 x
    ' 630374 = 7.2556E-6 lbm/s.
    <Fact>
    Public Sub StopTimeOfAWholeNumberOfStepsRunsItsLastStep()
        BuildFallingPressureModel()
        JctObj(JctIndexFromTag(1)).JPresKnown.TransientData(0).AddXYData(2, 15, 1, 0, False)
        Dialogs.Answer(Of TransientControlForm)(Sub(f)
                                                    f.TXT_StopTime.Text = "1.3"
                                                    f.TXT_TimeStep.Text = "0.1"
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisTime()

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Dim Flows() As Single = WrittenFlows(1)
        Assert.Equal(14, Flows.Length - 1)
        Assert.InRange(Flows(14), 0.0000072556 * 0.99, 0.0000072556 * 1.01)
    End Sub

    ' J1 (20 psia) and J2 (14.7) of the two-pressure model; the tables set in the assigned flow and
    ' compressor windows, steps of 0.5 s to 2 s, each step solved quasi-steady through narrow pipes
    ' (laminar: mdot = C (Pa^2 - Pb^2), C = 1.1510E-11 lbm/s per (lbf/ft2)^2 as above). Hand at 0,
    ' 0.5, 1, 1.5, 2 s:
    ' - assigned flow J3 into pipe 2 to J2, 2E-5 lbm/s at 100, 50, 200 % at 0, 1, 2 s: 2, 1.5, 1,
    '   2.5, 4 E-5 lbm/s, so J3 (pipe 2's inlet) at (P2^2 + mdot / C)^0.5: 17.3174, 16.7015,
    '   16.0621, 17.9120, 19.5880 psia;
    ' - compressor J4 fed by pipe 3 from J1, discharging by pipe 4 (0.5 ft across, no drop) into
    '   J2, its curve rising 2 - 10 Q^2 psid (Q lbm/hr), at the speed fraction s by the affinity laws
    '   2 s^2 - 10 Q^2, speed 100, 70, 90 % at 0, 1, 2 s: its inlet at 14.7 psia less the rise,
    '   C (P1^2 - Pin^2) = mdot by bisection: 5.4594E-5, 5.1344E-5, 4.8519E-5, 5.0352E-5, 5.2383E-5
    '   lbm/s.
    <Fact>
    Public Sub AssignedFlowAndCompressorSpeedTablesSetEachStep()
        BuildTwoPressureModel(20)
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.FLOW_KNOWN, 3, 250, 200))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PUMP, 4, 250, 400))
        For Each Pipe As Integer() In {New Integer() {2, 3, 2, 1000}, New Integer() {3, 1, 4, 1000}, New Integer() {4, 4, 2, 10}}
            AddNarrowPipe(Pipe(0), Pipe(1), Pipe(2), Pipe(3))
        Next
        PipeObj(PipeIndexFromTag(4)).ID = 0.5
        ' What the compressor window's curve fit leaves for this curve.
        With JctObj(JctIndexFromTag(4)).JPump
            .PumpType = 0
            .AddPumpConfig()
            .CurrentConfig = 1
            .FlowType = 1
            .FlowUnits = "lbm/hr"
            .PressureType = 1
            .PressureUnits = "psid"
            .PumpConfig(1).CurveFitConstant(0) = 2
            .PumpConfig(1).CurveFitConstant(2) = -10
        End With
        Dialogs.Answer(Of FlowJctForm)(Sub(f)
                                           f.OPT_Location_Inflow.Checked = True
                                           f.TXT_Flow.Text = "0.00002"
                                           Change_ComboBox_ListIndex(f.CMB_FlowUnits, "lbm/sec", False, False, False)
                                           f.TXT_Temperature.Text = "68"
                                           Change_ComboBox_ListIndex(f.CMB_TemperatureUnits, "deg. F", False, False, False)
                                           Change_ComboBox_ListIndex(f.CMB_Fluid, "air", False, False, False)
                                           f.OPT_AbsoluteTransient_Relative.Checked = True
                                           FillTable(f.GRD_TransientData_FirstTransient, "0", "100", "1", "50", "2", "200")
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        Dialogs.Answer(Of PumpForm)(Sub(f)
                                        f.TXT_Speed.Text = "100"
                                        FillTable(f.GRD_TransientData_FirstTransient, "0", "100", "1", "70", "2", "90")
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        For Tag As Integer = 3 To 4
            FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(Tag)
            OpenSpecWindow()
        Next
        SetTimes(0.5, 1)
        TransientControl.StopTime = 2

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Dim Pressures() As Single = WrittenFlows(2, PipeOutputParameters.OUT_PIPE_PO_IN)
        Dim Flows() As Single = WrittenFlows(3)
        Dim Hand()() As Double = {New Double() {17.3174, 16.7015, 16.0621, 17.912, 19.588}, New Double() {0.000054594, 0.000051344, 0.000048519, 0.000050352, 0.000052383}}
        For i As Integer = 0 To 4
            Assert.InRange(Pressures(i + 1), Hand(0)(i) - 0.002, Hand(0)(i) + 0.002)
            Assert.InRange(Flows(i + 1), Hand(1)(i) * 0.99, Hand(1)(i) * 1.01)
        Next
    End Sub

    ' A check valve J2 (K 1, open throughout) between two pipes of 300 ft x 0.4 in (D 0.033333 ft,
    ' A 8.7266E-4 ft2) carrying air at 68 deg. F (527.67 R), J1's pressure falling from 150 kPa at
    ' 0 s to 110 kPa at 2 s (its window's table), J3 at 101.325 kPa; steps of 0.25 s to 2 s, every
    ' 2nd written. Each step quasi-steady, Lumped Isothermal: each pipe by the isothermal law
    '   P1^2 - P2^2 = (mdot/A)^2 R T / gc (f L/D + 2 ln(P1/P2))  (R 53.353 ft-lbf/lbm-R),
    ' f by Colebrook at Re = mdot D / (A mu) (mu 1.2185E-5 lbm/ft-s), linear from 64/2300 at Re
    ' 2300 to Colebrook's at 4000 (the System Properties' transition), and the valve's dP = K
    ' (mdot/A)^2 / (2 rho1 gc) at its inlet's density, by bisection on the flow. At 150, 140, 130,
    ' 120 and 110 kPa: 0.0028418, 0.0024306, 0.0019942, 0.0015139, 0.0010515 lbm/s (Re 8908 to
    ' 3296; a branch in the valve's place 0.0028446 to 0.0010521).
    <Fact>
    Public Sub TimeSimulationThroughACheckValveSolvesEachStep()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.CHECK_VALVE, 1)
        For p As Integer = 1 To 2
            With PipeObj(p)
                .ClearAllLengthSegments()
                .AddLengthSegment(300)
                .IDUnits = "inches"
                .ID = 0.4
                .IsPipeDefined(True)
            End With
        Next p
        SolverTests.SetInWindow(Of CheckValveForm)(j, Sub(f)
                                                          f.OPT_Loss_KConstant.Checked = True
                                                          f.TXT_Loss.Text = "1"
                                                          f.BTN_OK.PerformClick()
                                                      End Sub)
        For Each Jct As String() In {New String() {"1", "150", "0", "150", "2", "110"}, New String() {"3", "101.325"}}
            Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                                   Change_ComboBox_ListIndex(f.CMB_PressureUnits, "kPa", False, False, False)
                                                   f.TXT_Pressure.Text = Jct(1)
                                                   If Jct.Length > 2 Then FillTable(f.GRD_TransientData_FirstTransient, Jct.Skip(2).ToArray())
                                                   f.BTN_OK.PerformClick()
                                               End Sub)
            FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(CInt(Jct(0)))
            OpenSpecWindow()
        Next
        Dialogs.Answer(Of TransientControlForm)(Sub(f)
                                                    f.TXT_StartTime.Text = "0"
                                                    f.TXT_StopTime.Text = "2"
                                                    f.TXT_TimeStep.Text = "0.25"
                                                    f.TXT_Frequency.Text = "2"
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisTime()

        FORMMDI.MNU_AnalysisRun()

        AssertWrittenFlows({0.0028418, 0.0024306, 0.0019942, 0.0015139, 0.0010515}, 0.001)
    End Sub

    ''' <summary>No message, and pipe 2's flows at the written steps the hand values Hand, each to Tol of itself.</summary>
    Private Shared Sub AssertWrittenFlows(ByVal Hand() As Double, ByVal Tol As Double)
        Assert.Empty(Dialogs.Messages)
        Dim Flows() As Single = WrittenFlows(2)
        Assert.Equal(Hand.Length, Flows.Length - 1)
        For i As Integer = 0 To Hand.Length - 1
            Assert.InRange(Flows(i + 1), Hand(i) * (1 - Tol), Hand(i) * (1 + Tol))
        Next
    End Sub

    ' The falling-pressure model (J1 20 psia at 0 s to 16 at 1 s, J2 14.7) with, beside pipe 1,
    ' pipe 2 from J1 to compressor J3 (a fixed 2 psid rise set in its window) and pipe 3 (0.5 ft
    ' across, no drop) on to J2; the child Back of this base, made in the scenario manager, J2 at
    ' 15.7 psia in its window.
    ' Each run as a time simulation, 0 to 1 s in steps of 0.5 s, Back current, both selected in the
    ' Output Control, the output window's slider at 0.5 s (J1 18 psia). Hand (laminar isothermal,
    ' C = 1.1510E-11 as above, lbf/ft2): pipe 1 C (P1^2 - P2^2), pipe 2 and the compressor C (P1^2 -
    ' (P2 - 2 psid)^2): Base 2.5755E-5 and 3.8834E-5 lbm/s, Back 1.8499E-5 and 3.2533E-5. Back run
    ' again in steps of 0.25 s: Base's 2 steps differ from its 4, and Base is left out and named.
    <Fact>
    Public Sub SelectedScenariosAfterTimeSimulationsShowEachScenariosOwnStep()
        OutputData.Digits = 8
        WorkspaceScenarioTests.ModelWithAChild("Back", 1, Sub()
                                                              BuildFallingPressureModel(True)
                                                              Assert.Equal("", New AFTAPI.AFTAPIService().AFTAPIAddJctByCoords(JunctionTypeEnum.PUMP, 3, 250, 300))
                                                              AddNarrowPipe(2, 1, 3, 1000)
                                                              AddNarrowPipe(3, 3, 2, 10)
                                                              PipeObj(PipeIndexFromTag(3)).ID = 0.5
                                                              SolverTests.SetInWindow(Of PumpForm)(JctIndexFromTag(3), Sub(f)
                                                                                                                           f.OPT_Type_PressureRiseFixed.Checked = True
                                                                                                                           f.TXT_AssignedFlowPressure.Text = "2"
                                                                                                                           Change_ComboBox_ListIndex(f.CMB_FlowPressureUnits, "psid", False, False, False)
                                                                                                                           f.BTN_OK.PerformClick()
                                                                                                                       End Sub)
                                                              RunInStepsOf("0.5", AddressOf FORMMDI.MNU_AnalysisTime)
                                                          End Sub)
        SolverTests.SetInWindow(Of PressureJctForm)(JctIndexFromTag(2), Sub(f)
                                                                            f.TXT_Pressure.Text = "15.7"
                                                                            f.BTN_OK.PerformClick()
                                                                        End Sub)
        FORMMDI.MNU_AnalysisRun()
        WorkspaceScenarioTests.ShowSelectedScenarios({"Base Scenario", "Back"})
        FORMOutput.SLD_TimeStep.Value = 1

        Dim Pipes As RENVEVIAGrid = FORMOutput.GRD_PipeOutput
        Dim Pumps As RENVEVIAGrid = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPump)
        Dim Flow = Function(Grid As RENVEVIAGrid, r As Integer) CDbl(Grid.TextMatrix(r, Enumerable.Range(1, Grid.Cols - 1).First(Function(c) Grid.TextMatrix(0, c).StartsWith("Mass Flow"))))
        Assert.Equal({"3 Base Scenario", "3 Back"}, {Pumps.TextMatrix(1, 0), Pumps.TextMatrix(2, 0)})
        Dim Hand() As Double = {0.000025755, 0.000018499, 0.000038834, 0.000032533}
        For r As Integer = 1 To 4
            Assert.Equal(If(r Mod 2 = 1, "Base Scenario", "Back"), Pipes.TextMatrix(r, 0).Substring(2))
            Assert.InRange(Flow(Pipes, r), Hand(r - 1) * 0.99, Hand(r - 1) * 1.01)
            If r > 2 Then Assert.InRange(Flow(Pumps, r - 2), Hand(r - 1) * 0.99, Hand(r - 1) * 1.01)
        Next

        RunInStepsOf("0.25", AddressOf FORMMDI.MNU_AnalysisTransientControl)
        Assert.Equal({"1 Back", "2 Back", "3 Back"}, Enumerable.Range(1, Pipes.Rows - 1).Select(Function(r) Pipes.TextMatrix(r, 0)))
        Assert.Contains("Scenario Base Scenario is not shown: its number of time steps differs", FORMOutput.LST_GeneralOutput.Items.Cast(Of Object).Select(Function(i) i.ToString()))
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' The two-pressure model with a copy pasted beside it (P2, 2000 ft, J3 to J4) and its child
    ' NoP1, which deletes J1, P1 and J2 (P2 first in its lists), each run as a time simulation (0
    ' to 1 s in steps of 0.5 s), NoP1 current, both selected: P2's base row is read from the base's
    ' file where P2 is (it was read at P2's place in NoP1, P1's in the base, with P1's flow). Hand
    ' (laminar isothermal air, WorkspaceScenarioTests): 2.2002E-4 lbm/s at 2000 ft (P1, 1000 ft,
    ' twice that).
    <Fact>
    Public Sub SelectedScenariosAfterTimeSimulationsFindEachPipeByItsNumber()
        OutputData.Digits = 8
        WorkspaceScenarioTests.ModelWithAChild("NoP1", 1, Sub()
                                                              FORMMDI.MNU_EditSelectAll()
                                                              FORMMDI.MNU_EditCopy()
                                                              FORMMDI.MNU_EditPaste(WORKMOD.ProcessClipStrOffsetEnum.AvailableSpace)
                                                              Dialogs.Answer(Of PipeForm)(Sub(f)
                                                                                              f.TXT_Length.Text = "2000"
                                                                                              f.BTN_OK.PerformClick()
                                                                                          End Sub)
                                                              FORMWorkspace.WorkspacePipeIndex = 2
                                                              OpenSpecWindow()
                                                              RunInStepsOf("0.5", AddressOf FORMMDI.MNU_AnalysisTime)
                                                          End Sub)
        For Each Tag As Integer In {0, 1, 2}
            SelectObjectGraphics(If(Tag = 0, -1, JctIndexFromTag(Tag)))
            FORMMDI.MNU_EditDelete()
        Next
        FORMMDI.MNU_AnalysisRun()

        WorkspaceScenarioTests.ShowSelectedScenarios({"Base Scenario", "NoP1"})

        Dim Pipes As RENVEVIAGrid = FORMOutput.GRD_PipeOutput
        Dim Jcts As RENVEVIAGrid = FORMOutput.GRDLST_JunctionOutput(0)
        Assert.Equal({"2 Base Scenario", "2 NoP1"}, Enumerable.Range(1, Pipes.Rows - 1).Select(Function(r) Pipes.TextMatrix(r, 0)))
        Assert.Equal({"3 Base Scenario", "3 NoP1", "4 Base Scenario", "4 NoP1"}, Enumerable.Range(1, Jcts.Rows - 1).Select(Function(r) Jcts.TextMatrix(r, 0)))
        For Each Grid As RENVEVIAGrid In {Pipes, Jcts}
            Dim Flow As Integer = Enumerable.Range(1, Grid.Cols - 1).First(Function(c) Grid.TextMatrix(0, c).StartsWith("Mass Flow"))
            For r As Integer = 1 To Grid.Rows - 1
                Assert.InRange(CDbl(Grid.TextMatrix(r, Flow)), 0.00022002 * 0.995, 0.00022002 * 1.005)
            Next
        Next
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' Compressor J2 on the curve typed in its window, (0, 9), (0.1, 8.2), (0.2, 5.8), (0.3, 1.8)
    ' (lbm/sec, psid; fitted 9 - 80 Q^2), between J1 (air at 68 deg. F), whose pressure falls from
    ' 40 psia at 0 s to 38 at 3 s by the table on its window, and J3 at 43 psia through pipes of 2
    ' ft x 0.8 ft; a time simulation 0 to 1 s in steps of 0.25 s. Hand (Fanno flow, Colebrook
    ' smooth, the compressor heating the gas isentropically; rises of 3.000017 to 3.666682 psid on
    ' the curve): 0.273861, 0.270030, 0.266145, 0.262202, 0.258199 lbm/s. The run stopped at 1 s
    ' (J1 39.33333 psia) at "no flow path", as a steady run at that pressure did.
    <Fact>
    Public Sub CompressorCurveBetweenShortWidePipesSolvesEachStep()
        SolverTests.BuildCompressorBetweenPipes(40, 43, "2", "0.8", {"0", "9", "0.1", "8.2", "0.2", "5.8", "0.3", "1.8"})
        Dialogs.Answer(Of PressureJctForm)(Sub(f)
                                               FillTable(f.GRD_TransientData_FirstTransient, "0", "40", "3", "38")
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(1)
        OpenSpecWindow()

        RunInStepsOf("0.25", AddressOf FORMMDI.MNU_AnalysisTime)

        AssertWrittenFlows({0.273861, 0.27003, 0.266145, 0.262202, 0.258199}, 0.0001)
    End Sub

    ' J1 30 psia (air at 68 deg. F), pipe 1, valve J2 of Cv 20, pipe 2, J3 14.7 psia, pipes of 100
    ' ft x 1.5 in; the valve's table in percent of its Cv, 100, 0, 0, 100 % at 0, 1, 2, 3 s, steps
    ' of 0.5 s to 3.5 s, Length March with Mach Number Limits. Hand: Fanno pipes (Colebrook smooth,
    ' Re about 2.2E5, mu by Sutherland at the local temperature), the valve's K = 891 d^4 / Cv^2 =
    ' 11.277 (Cv 20) and 45.108 (Cv 10, at 0.5 and 2.5 s) at its inlet stagnation density, J3 the
    ' outlet's stagnation pressure: 0.260841 and 0.194261 lbm/s. At 1 to 2 s (Cv 0) the valve is
    ' closed as its Special Condition closes it: no flow, pipe 1 dead-ended at J1's 30 psia. (It
    ' passed 0.31257 lbm/s, the line with no valve.)
    <Fact>
    Public Sub ValveClosedByItsTableStopsTheFlowAndOpensAgain()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.VALVE, 1)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 30
        For p As Integer = 1 To 2
            Dialogs.Answer(Of PipeForm)(Sub(f)
                                            f.TXT_Length.Text = "100"
                                            f.TXT_InnerDiameter.Text = "1.5"
                                            Change_ComboBox_ListIndex(f.CMB_InnerDiameterUnits, "inches", False, False, False)
                                            f.BTN_OK.PerformClick()
                                        End Sub)
            FORMWorkspace.WorkspacePipeIndex = p
            OpenSpecWindow()
        Next
        SolverTests.SetInWindow(Of ValveForm)(j, Sub(f)
                                                     f.OPT_Loss_CvConstant.Checked = True
                                                     f.TXT_Loss.Text = "20"
                                                     f.OPT_AbsoluteTransient_Relative.Checked = True
                                                     FillTable(f.GRD_TransientData_FirstTransient, "0", "100", "1", "0", "2", "0", "3", "100")
                                                     f.BTN_OK.PerformClick()
                                                 End Sub)
        Dialogs.Answer(Of TransientControlForm)(Sub(f)
                                                    f.TXT_StopTime.Text = "3.5"
                                                    f.TXT_TimeStep.Text = "0.5"
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisTime()

        SolverTests.RunBy(Function(f) f.OPT_SolutionMethod_LengthMachLimits)

        AssertWrittenFlows({0.260841, 0.194261, 0, 0, 0, 0.194261, 0.260841, 0.260841}, 0.0001)
        Assert.Equal(0, WrittenFlows(1)(4))
        Assert.InRange(WrittenFlows(1, PipeOutputParameters.OUT_PIPE_PO_OUT)(4), 29.999, 30.001)
    End Sub

    ''' <summary>Steps of TimeStep seconds to 1 s set in the Transient Control window that Menu opens, then Analysis, Run.</summary>
    Friend Shared Sub RunInStepsOf(ByVal TimeStep As String, ByVal Menu As Action)
        Dialogs.Answer(Of TransientControlForm)(Sub(f)
                                                    f.TXT_StopTime.Text = "1"
                                                    f.TXT_TimeStep.Text = TimeStep
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        Menu()
        FORMMDI.MNU_AnalysisRun()
    End Sub

    ' A slurry's NSL curve (ft/s against ft/100 ft) scaled from a 0.5 ft pipe to a 1 ft one, its
    ' first row an outer point (1 ft/s, 8 ft/100 ft) ahead of two inner ones (2, 4 and 4, 6): the
    ' outer point scales with the diameter, 1 x 1/0.5 = 2 ft/s and 8 x 0.5/1 = 4 ft/100 ft, and
    ' comes first, flagged 0, ahead of the transition point and the two inner points.
    <Fact>
    Public Sub ScaledSlurryCurveStartsWithItsOuterPointFlaggedZero()
        Dim Base As New CRawDataSet
        Base.ResetNumYGroups(2)
        Base.XUnits = "feet/sec"
        Base.YUnits(1) = "ft/100 ft"
        Base.YUnits(2) = "None"
        For Each P As Single() In {New Single() {1, 8, -1}, New Single() {2, 4, 1}, New Single() {4, 6, 1}}
            Base.AddXYData(P(0), P(2), 2, Base.AddXYData(P(0), P(1), 1, 0))
        Next
        Dim Scaled As CRawDataSet = Nothing
        NSLCalcScaledCurve(0.5, Base, 1, Scaled, 70)
        Assert.Equal(4, Scaled.NumDataPoints)
        Assert.Equal(2.0!, Scaled.XValue(1))
        Assert.InRange(Scaled.YValue(1, 1), 3.9999!, 4.0001!)
        Assert.Equal(0.0!, Scaled.YValue(1, 2))
    End Sub

    ' The same scaling of a curve with three flag-0 points ahead of two inner ones (1, 10; 1.8, 8;
    ' 2, 7.6 ft/s, ft/100 ft, then 3.2, 9 and 5, 9.5): the flag-0 points scale to 2, 3.6 and 4
    ' ft/s, the line through the last two meets the inner line at 2.95 ft/s, so 3.6 and 4 lie right
    ' of the transition and both go, leaving row 1, the transition and the two inner points (the
    ' 4 ft/s row slid into the removed row's place and was passed over).
    <Fact>
    Public Sub ScaledSlurryCurveDropsEveryFlagZeroPointRightOfItsTransition()
        Dim Base As New CRawDataSet
        Base.ResetNumYGroups(2)
        Base.XUnits = "feet/sec"
        Base.YUnits(1) = "ft/100 ft"
        Base.YUnits(2) = "None"
        For Each P As Single() In {New Single() {1, 10, 0}, New Single() {1.8, 8, 0}, New Single() {2, 7.6, 0}, New Single() {3.2, 9, 1}, New Single() {5, 9.5, 1}}
            Base.AddXYData(P(0), P(2), 2, Base.AddXYData(P(0), P(1), 1, 0))
        Next
        Dim Scaled As CRawDataSet = Nothing
        NSLCalcScaledCurve(0.5, Base, 1, Scaled, 70)
        Assert.Equal({0.0!, -1.0!, 1.0!, 1.0!}, Enumerable.Range(1, Scaled.NumDataPoints).Select(Function(r) Scaled.YValue(r, 2)).ToArray())
        Assert.InRange(Scaled.XValue(2), 2.9!, 3.0!)
    End Sub

End Class
