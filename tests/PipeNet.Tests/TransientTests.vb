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
    ''' The two-pressure model with the narrow pipe and the upstream pressure table, as the pressure
    ''' junction window's transient tab stores it (time data in seconds, pressures in psia).
    ''' </summary>
    Private Shared Sub BuildFallingPressureModel()
        BuildTwoPressureModel()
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

    <Fact>
    Public Sub AnimatedProfileStepsThroughTheWrittenPressures()
        BuildFallingPressureModel()
        SetTimes(0.1, 2)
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

    ''' <summary>The mass flows of pipe PipeTag at the written steps (from 1), read back as the graphs read them.</summary>
    Private Shared Function WrittenFlows(ByVal PipeTag As Integer) As Single()
        Dim NumPoints As Integer
        Dim Flows() As Single = Nothing
        Dim Times() As Single = Nothing
        TransOutFile.OpenFile(False, -1, False)
        TransOutFile.GetRangeValues(TransObjTypeEnum.TransObjTypePipe, PipeIndexFromTag(PipeTag), PipeOutputParameters.OUT_PIPE_MDOT, NumPoints, Flows, 0, 1, -1, -1, "None", True, False, Times)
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
    ' 53.353), the nozzle Pa - 14.7 psia = K (mdot/A)^2 / (2 rho_a gc) with K = (A/CdA)^2 = 4283.7
    ' and rho_a = Pa/RT, solved by bisection on Pa: 3.5433E-5 lbm/s at 0 s, 2.2324E-5 at 0.5 s and
    ' 8.9647E-6 at 1 s.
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
                                         f.BTN_OK.PerformClick()
                                     End Sub)
        FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(3)
        OpenSpecWindow()
        SetTimes(0.1, 1)

        FORMMDI.MNU_AnalysisRun()

        Assert.Empty(Dialogs.Messages)
        Dim Flows() As Single = WrittenFlows(2)
        Assert.Equal(11, Flows.Length - 1)
        For Each Hand As Double() In {New Double() {1, 0.000035433}, New Double() {6, 0.000022324}, New Double() {11, 0.0000089647}}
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

End Class
