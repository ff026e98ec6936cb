' The steady solver's junction losses, exits and compressor modes, each set in the junction's own
' window where it has one and run from Analysis, Run. Hand calculations: isothermal air (R = 53.353
' ft-lbf/lbm-R, 68 deg. F = 527.67 R, mu = 1.2185E-5 lbm/ft-s) in 0.1 ft smooth pipes (A = 0.0078540
' ft2) of 50 ft, each pipe by
'   P1^2 - P2^2 = (mdot/A)^2 R T / gc (f L/D + 2 ln(P1/P2)),  f by Colebrook at Re = mdot D/(A mu),
' and a junction loss dP = K (mdot/A)^2 / (2 rho1 gc) at the density of its inlet, 20 psia at the inlet
' and 14.7 psia at the outlet unless said otherwise; the pipes and junction were solved together
' (bisection on the junction pressure). With no junction loss the flow is 0.12328 lbm/s. The models
' are set to that law, Lumped Isothermal with no temperature given (each pipe at its inlet's).
' The steady solver's solution methods, sonic choking and pipe heat transfer (at the end) have
' their own hand values.
Public Class SolverTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    ' Assigned pressure 20 psia (J1), pipe 1, the junction J2 of type JType and, with Outlets 1 or
    ' 2, pipe 2 (and 3) to assigned pressures of 14.7 psia (J3, J4); 50 ft of 0.1 ft pipe each, air
    ' at 68 deg. F. Returns the index of J2.
    Friend Shared Function BuildJunctionModel(ByVal JType As JunctionTypeEnum, ByVal Outlets As Integer) As Integer
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 1, 100, 100))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JType, 2, 300, 100))
        Assert.Equal("", Api.AFTAPIAddPipe(1, 1, 2))
        For k As Integer = 1 To Outlets
            Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 2 + k, 300 + 200 * (2 - k), 100 + 200 * (k - 1)))
            Assert.Equal("", Api.AFTAPIAddPipe(1 + k, 2, 2 + k))
        Next k
        AutoConnectAll(False)
        For Tag As Integer = 1 To 2 + Outlets
            If Tag = 2 Then Continue For
            With JctObj(JctIndexFromTag(Tag))
                .JPresKnown.Pressure = If(Tag = 1, 20.0!, 14.7!)
                .JPresKnown.PressureUnits = "psia"
                .JPresKnown.Temperature = 68
                .JPresKnown.TemperatureUnits = "deg. F"
                .IsJctDefined(False, False)
            End With
        Next Tag
        For p As Integer = 1 To MaxPipeIndex
            With PipeObj(p)
                .LengthUnits = "feet"
                .AddLengthSegment(50)
                .IDUnits = "feet"
                .ID = 0.1
                .IsPipeDefined(True)
            End With
        Next p
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid
        SystemData.ProjectFluid(1).FluidName = "air"
        SystemData.NumberOfProjectFluids = 1
        SolutionData.SolutionMethod = 7
        SolutionData.IsothermalTemperatureUnits = "None"
        SetModelStatus(False, True, False)
        Return JctIndexFromTag(2)
    End Function

    ' Opens the property window of junction j from the workspace; Act fills it and presses OK.
    Friend Shared Sub SetInWindow(Of T As Form)(ByVal j As Integer, ByVal Act As Action(Of T))
        Dialogs.Answer(Of T)(Act)
        FORMWorkspace.WorkspaceJctIndex = j
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' Screen, user K 5 (its K factor option). Hand: mdot = 0.10843 lbm/s (Re 113300, f 0.01753),
    ' junction 18.108 -> 16.998 psia: rho1 = 18.108 x 144 / (53.353 x 527.67) = 0.09262 lbm/ft3,
    ' dP = 5 x (0.10843/0.007854)^2 / (2 x 0.09262 x 32.174) / 144 = 5 x 0.2221 = 1.110 psid.
    <Fact>
    Public Sub ScreenKFromItsWindowTakesItsLoss()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.SCREEN_LOSS, 1)
        SetInWindow(Of ScreenForm)(j, Sub(f)
                                          f.OPT_ScreenType_User.Checked = True
                                          f.OPT_Loss_KConstant.Checked = True
                                          f.TXT_Loss.Text = "5"
                                          f.BTN_OK.PerformClick()
                                      End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.10843 * 0.999, 0.10843 * 1.001)
        Assert.InRange(JctResults(j).PStagIn - JctResults(j).PStagOut, 1.11 * 0.999, 1.11 * 1.001)
    End Sub

    ' Heat exchanger, K 5 on its window's K option (LossType 1, which its class also reads as the
    ' K): the same loss as the screen's, 0.10843 lbm/s.
    <Fact>
    Public Sub HeatExchangerKFromItsWindowIsDefinedAndTaken()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.HEAT_EXCH, 1)
        SetInWindow(Of HexForm)(j, Sub(f)
                                       f.OPT_Loss_KConstant.Checked = True
                                       f.TXT_Loss.Text = "5"
                                       f.TXT_Thermal_HeatFlowIn.Text = "0"
                                       f.CMB_ThermalUnits_HeatFlowIn.SelectedIndex = 0
                                       f.BTN_OK.PerformClick()
                                   End Sub)
        Assert.True(JctObj(j).IsJctDefined(False, False))

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.10843 * 0.999, 0.10843 * 1.001)
    End Sub

    ' Orifice, Cd 0.6 for a flow area of half the pipe's (0.0039270 ft2): K = (1 - 0.5)(1 - 0.5^2)
    ' / (0.6^2 x 0.5^2) = 4.1667 (K_Orifice_From_Cd). Hand: mdot = 0.11049 lbm/s (Re 115450, f
    ' 0.01746), junction at 18.038 psia.
    <Fact>
    Public Sub OrificeCdFromItsWindowTakesItsLoss()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.ORIFICE, 1)
        SetInWindow(Of OrificeForm)(j, Sub(f)
                                           f.OPT_OrificeType_User.Checked = True
                                           f.OPT_Loss_Cd.Checked = True
                                           f.TXT_Loss.Text = "0.6"
                                           f.OPT_FlowAreaType_Area.Checked = True
                                           f.TXT_FlowArea.Text = "0.00392699"
                                           f.CMB_FlowAreaUnits.Text = "feet2"
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        Assert.Equal(0, JctObj(j).JOrifice.LossType)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.11049 * 0.999, 0.11049 * 1.001)
        Assert.InRange(JctResults(j).PStagIn, 18.038 - 0.002, 18.038 + 0.002)
    End Sub

    ' General component, resistance curve dP = 100 mdot^2 (psid, lbm/sec: constant c of its
    ' window's curve grid). Hand: mdot = 0.10772 lbm/s (Re 112560, f 0.01755), dP = 100 x 0.10772^2
    ' = 1.1604 psid, junction inlet 18.132 psia.
    <Fact>
    Public Sub GeneralComponentCurveFromItsWindowTakesItsLoss()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.GENCOMP, 1)
        SetInWindow(Of GeneralComponentForm)(j, Sub(f)
                                                    f.OPT_Loss_ResistanceCurve.Checked = True
                                                    Dim Grid = f.GRD_Constants
                                                    For r As Integer = 0 To Grid.Rows - 1
                                                        If CInt(Grid.get_RowData(r)) = GridDataType.GridDataTypeLossConstants + 2 Then
                                                            Grid.StartEditing(r, 1)
                                                            Grid.Editor.Text = "100"
                                                            Grid.FinishEditing(True)
                                                        End If
                                                    Next r
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        With JctObj(j).JGenComp
            Assert.Equal(3, .LossType)
            Assert.Equal("lbm/sec", .FlowUnits)
            Assert.Equal("psid", .PressureUnits)
        End With

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.10772 * 0.999, 0.10772 * 1.001)
        Assert.InRange(JctResults(j).PStagIn - JctResults(j).PStagOut, 1.1604 * 0.998, 1.1604 * 1.002)
    End Sub

    ' Sharp 90 degree tee, detailed loss: pipe 1 (a) in, run pipe 2 (b) and branch pipe 3 (c) out to
    ' 14.7 psia. Losses referenced to the common leg's dynamic pressure q = mdot1^2/(2 rho A^2 gc):
    ' branch K = A'(1 + x^2) with A' = 1 - 0.6 x, run K = tau x^2 with tau = 2(2x - 1) (x = branch
    ' over common flow, equal areas). Hand (iterated on x): tee at 16.176 psia, q = 0.4977 psid,
    ' x = 0.44796, K branch 0.8780, K run -0.04177; mdot1 0.15341, run 0.08469, branch 0.06872 lbm/s.
    <Fact>
    Public Sub TeeFromItsWindowSplitsWithItsBranchAndRunLosses()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.TEE_AND_WYE, 2)
        SetInWindow(Of TeeWyeForm)(j, Sub(f)
                                          f.OPT_LossType_Detailed.Checked = True
                                          f.OPT_Type_Sharp.Checked = True
                                          f.TXT_Angle.Text = "90"
                                          f.BTN_OK.PerformClick()
                                      End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.15341 * 0.999, 0.15341 * 1.001)
        Assert.InRange(PipeResults(2).Mdot, 0.08469 * 0.999, 0.08469 * 1.001)
        Assert.InRange(PipeResults(3).Mdot, 0.06872 * 0.999, 0.06872 * 1.001)
    End Sub

    ' Branch, K 2.5 in its grid for the flow into pipe 2 (K - Flow into pipe): that pipe's end
    ' takes the loss K (mdot/A)^2 / (2 rho gc) at the branch's density. Hand: mdot = 0.11503 lbm/s
    ' (Re 120200, f 0.01732), pipe 1 ends at 17.877 psia and pipe 2 starts at 17.244 psia.
    <Fact>
    Public Sub BranchKFromItsGridTakesItsLoss()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.BRANCH, 1)
        SetInWindow(Of BranchForm)(j, Sub(f)
                                          f.GRD_PipeData.TextMatrix(2, 2) = "2.5"
                                          f.BTN_OK.PerformClick()
                                      End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.11503 * 0.999, 0.11503 * 1.001)
        Assert.InRange(PipeResults(1).PStag2 - PipeResults(2).PStag1, 0.6329 * 0.998, 0.6329 * 1.002)
    End Sub

    ' Assigned pressure J1 (20 psia) and K 5 in its grid for the flow into pipe 1 (K - Flow into
    ' pipe), one 50 ft pipe to 14.7 psia: the pipe's entrance takes K (mdot/A)^2 / (2 rho gc) at
    ' J1's density 0.10229 lbm/ft3. Hand: mdot = 0.14094 lbm/s (Re 147270, f 0.01662; no loss
    ' 0.17729), the pipe starts at 20 - 5 x 0.3397 = 18.3015 psia.
    <Fact>
    Public Sub AssignedPressureEntranceKFromItsGridTakesItsLoss()
        BuildTwoPressureModel(20, 68, 50, 0.1)
        SetInWindow(Of PressureJctForm)(JctIndexFromTag(1), Sub(f)
                                                                f.GRD_PipeData.TextMatrix(1, 2) = "5"
                                                                f.BTN_OK.PerformClick()
                                                            End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.14094 * 0.999, 0.14094 * 1.001)
        Assert.InRange(PipeResults(1).PStag1, 18.3015 - 0.002, 18.3015 + 0.002)
    End Sub

    ' Branch, sink flow -1.2 lbm/min (0.02 lbm/s) set in its window: it leaves the branch, so pipe
    ' 2 carries pipe 1's flow less 0.02 lbm/s. Hand: branch at 17.1653 psia, pipe 1 0.13295 and
    ' pipe 2 0.11295 lbm/s (with no sink both 0.12328).
    <Fact>
    Public Sub BranchSinkFlowFromItsWindowLeavesTheBranch()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.BRANCH, 1)
        SetInWindow(Of BranchForm)(j, Sub(f)
                                          f.CHK_ImposedFlow.CheckState = CheckState.Checked
                                          f.TXT_Flow.Text = "-1.2"
                                          Change_ComboBox_ListIndex(f.CMB_FlowUnits, "lbm/min", False, False, False)
                                          f.BTN_OK.PerformClick()
                                      End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.13295 * 0.999, 0.13295 * 1.001)
        Assert.InRange(PipeResults(1).Mdot - PipeResults(2).Mdot, 0.02 * 0.999, 0.02 * 1.001)
        Assert.InRange(JctResults(j).PStagIn, 17.1653 - 0.002, 17.1653 + 0.002)
    End Sub

    ' Internal relief valve, K 5 (LossType 1), set 15 psia: open, its inlet at 18.108 psia is above
    ' the set pressure, so it takes the K 5 loss, 0.10843 lbm/s. Set 25 psia: closed, no flow, the
    ' inlet side at 20 and the outlet side at 14.7 psia. (The relief valve window's pages hold no
    ' controls, so the data are set as its OK leaves them.)
    <Fact>
    Public Sub ReliefValveOpensAboveItsSetPressureAndClosesBelow()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.RELIEF_VALVE, 1)
        With JctObj(j).JReliefValve
            .ValveType = 1
            .LossType = 1
            .LossValueUser = 5
            .CrackPressureType = 1
            .CrackPressure = 15
            .CrackPressureUnits = "psia"
        End With
        Assert.True(JctObj(j).IsJctDefined(False, False))
        SetModelStatus(False, True, False)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.10843 * 0.999, 0.10843 * 1.001)

        JctObj(j).JReliefValve.CrackPressure = 25
        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, -0.0000000001, 0.0000000001)
        Assert.InRange(JctResults(j).PStagIn, 19.999, 20.001)
        Assert.InRange(JctResults(j).PStagOut, 14.699, 14.701)
    End Sub

    ' Internal relief valve, K 5, differential set pressure (psid, the units offered when it is not
    ' balanced): set 2 psid, it opens to hold 2 psid across it (fully open it would drop 1.11 psid,
    ' closed 5.3), 0.095075 lbm/s as the pressure drop control valve's; set 6 psid, closed.
    <Fact>
    Public Sub ReliefValveHoldsItsDifferentialSetPressureAndClosesBelowIt()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.RELIEF_VALVE, 1)
        With JctObj(j).JReliefValve
            .ValveType = 1
            .LossType = 1
            .LossValueUser = 5
            .CrackPressureType = 1
            .CrackPressure = 2
            .CrackPressureUnits = "psid"
            .Balanced = False
        End With
        SetModelStatus(False, True, False)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.095075 * 0.999, 0.095075 * 1.001)
        Assert.InRange(JctResults(j).PStagIn - JctResults(j).PStagOut, 1.999, 2.001)

        JctObj(j).JReliefValve.CrackPressure = 6
        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, -0.0000000001, 0.0000000001)
        Assert.InRange(JctResults(j).PStagIn, 19.999, 20.001)
    End Sub

    ' Internal relief valve, K 5, balanced, set 131.0 kPa (19 psia; kPa is also a pressure
    ' difference unit) in its window: the set pressure is absolute, so it opens to hold 19 psia at
    ' its inlet (fully open its inlet would be at 18.108). Hand: pipe 1 from 20 to 19 psia carries
    ' 0.077433 lbm/s (Re 80910, f 0.01881).
    <Fact>
    Public Sub BalancedReliefValveSetInKPaHoldsThatPressure()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.RELIEF_VALVE, 1)
        SetInWindow(Of ReliefValveForm)(j, Sub(f)
                                               f.OPT_ValveType_Internal.Checked = True
                                               f.OPT_Loss_KConstant.Checked = True
                                               f.TXT_Loss.Text = "5"
                                               f.CHK_ConstantBackpressure.Checked = True
                                               Change_ComboBox_ListIndex(f.CMB_PressureUnits, "kPa", False, False, False)
                                               f.TXT_Pressure.Text = "131.0004"
                                               f.BTN_OK.PerformClick()
                                           End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.077433 * 0.999, 0.077433 * 1.001)
        Assert.InRange(JctResults(j).PStagIn, 18.999, 19.001)
    End Sub

    ' Sharp-edged orifice whose flow area (half the pipe's) is typed last, after the K factor
    ' option: leaving the box gives the window's K, (1 - 0.5 + 0.707 x 0.5^0.375)^2 / 0.5^2 =
    ' 4.3695. Hand: mdot = 0.10997 lbm/s (Re 114910, f 0.01748).
    <Fact>
    Public Sub OrificeAreaTypedLastGivesItsK()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.ORIFICE, 1)
        SetInWindow(Of OrificeForm)(j, Sub(f)
                                           f.OPT_OrificeType_Sharp.Checked = True
                                           f.OPT_Loss_KConstant.Checked = True
                                           f.OPT_FlowAreaType_Area.Checked = True
                                           f.CMB_FlowAreaUnits.Text = "feet2"
                                           f.TXT_FlowArea.Text = "0.00392699"
                                           GetType(Control).GetMethod("OnLeave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.TXT_FlowArea, {EventArgs.Empty})
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        Assert.InRange(JctObj(j).JOrifice.LossValueUser, 4.3695 - 0.001, 4.3695 + 0.001)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.10997 * 0.999, 0.10997 * 1.001)
    End Sub

    ' Spray nozzle on one pipe, Cd 0.6 of a 0.0039270 ft2 flow area (CdA 0.0023562 ft2), exit
    ' 14.7 psia, by the compressible nozzle law from its inlet's P0 and T0 at r = 14.7 / P0,
    ' mdot = CdA (2 k/(k - 1) rho0 P0 gc (r^(2/k) - r^((k+1)/k)))^0.5. Hand: mdot = 0.111892 lbm/s,
    ' spray inlet at 17.9889 psia (r 0.8172; by CdA (2 rho1 gc dP)^0.5 0.11895 at 17.732).
    <Fact>
    Public Sub SprayDischargesToItsExitPressure()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.SPRAY, 0)
        SetInWindow(Of SprayForm)(j, Sub(f)
                                         f.OPT_Geometry_SprayNozzle.Checked = True
                                         f.OPT_Loss_CdSpray.Checked = True
                                         f.TXT_Loss.Text = "0.6"
                                         f.TXT_FlowArea.Text = "0.00392699"
                                         f.CMB_FlowAreaUnits.Text = "feet2"
                                         f.TXT_BackPressure.Text = "14.7"
                                         f.CMB_BackPressureUnits.Text = "psia"
                                         f.TXT_BackTemperature.Text = "68"
                                         f.CMB_BackTemperatureUnits.Text = "deg. F"
                                         f.BTN_OK.PerformClick()
                                     End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.111892 * 0.999, 0.111892 * 1.001)
        Assert.InRange(JctResults(j).PStagIn, 17.9889 - 0.002, 17.9889 + 0.002)
        Assert.InRange(JctResults(j).PStagOut, 14.699, 14.701)
    End Sub

    ' Compressor J2, its curve typed in its curve window as flow (lbm/sec) against rise (psid): (0,
    ' 6), (0.1, 5.6), (0.2, 4.4), (0.3, 2.4), (0.35, 1.1), fitted: 6 - 40 Q^2; J1 30 psia, J3 32
    ' psia, both pipes 1 ft x 1 ft in their windows; run by the Length March with Mach Number
    ' Limits (a new model's method). The pipes' stagnation losses are
    ' negligible (Re 33000, f 0.02297: 2.6E-6 psid each), so the rise is 2.000005 psid: mdot =
    ' sqrt((6 - 2.000005)/40) = 0.316228 lbm/s. The run went on without end: the nearly
    ' lossless pipes choke at a small difference, and the compressor's inlet node, the free
    ' upstream end of pipe 1 choked backwards, stepped past J1's pressure again and again.
    <Fact>
    Public Sub CompressorCurveBetweenShortWidePipesSolves()
        BuildCompressorBetweenPipes(30, 32, "1", "1", {"0", "6", "0.1", "5.6", "0.2", "4.4", "0.3", "2.4", "0.35", "1.1"})

        RunBy(Function(f) f.OPT_SolutionMethod_LengthMachLimits)

        Dim Grid As RENVEVIAGrid = FORMOutput.GRDLST_Summary(OutputForm.summarygridEnum.summarygridPump)
        Assert.InRange(CDbl(Grid.TextMatrix(1, GraphOutputTests.ColumnOf(Grid, "Mass Flow"))), 0.316228 * 0.999, 0.316228 * 1.001)
        Assert.InRange(PipeResults(2).Mdot, 0.316228 * 0.999, 0.316228 * 1.001)
    End Sub

    ' The compressor model (BuildJunctionModel) with J1 at P1 and J3 at P3 psia, both pipes Length
    ' ft long and ID ft across in their windows, and the compressor's curve typed in its curve
    ' window (Points: flow in lbm/sec and rise in psid, pair by pair). Returns the compressor's index.
    Friend Shared Function BuildCompressorBetweenPipes(ByVal P1 As Single, ByVal P3 As Single, ByVal Length As String, ByVal ID As String, ByVal Points As String()) As Integer
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.PUMP, 1)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = P1
        JctObj(JctIndexFromTag(3)).JPresKnown.Pressure = P3
        For p As Integer = 1 To 2
            Dialogs.Answer(Of PipeForm)(Sub(f)
                                            f.TXT_Length.Text = Length
                                            f.TXT_InnerDiameter.Text = ID
                                            f.BTN_OK.PerformClick()
                                        End Sub)
            FORMWorkspace.WorkspacePipeIndex = p
            OpenSpecWindow()
        Next
        SolverEntryTests.SetCurveInWindow(Of PumpForm)(j, Sub(f)
                                                            f.BTN_PumpConfig.PerformClick()
                                                            f.BTN_OK.PerformClick()
                                                        End Sub, Enumerable.Range(0, Points.Length \ 2).Select(Function(i) Points.Skip(2 * i).Take(2).ToArray()).ToArray())
        Return j
    End Function

    ' Compressor J2 on the curve typed in its window, (0, 5), (0.1, 4.7), (0.2, 3.8), (0.3, 2.3)
    ' (lbm/sec, psid; fitted 5 - 30 Q^2), between J1 at 20 psia and 75 deg. F and J3 at 23 psia
    ' through pipes of 1.5 ft x 0.8 ft, by a new model's method. Hand (Fanno flow, Colebrook
    ' smooth: Re 33380 and 32380, f 0.02290 and 0.02307; the compressor heating the gas
    ' isentropically): 0.258197 lbm/s, J2 19.999988 -> 23.000011 psia, a rise of 3.000023 psid.
    ' The run stopped at "no flow path": the first guess took the compressor for a resistance, so
    ' both pipes started choked, and the iterates swung about J1 and J3 until both choked toward
    ' the compressor (a singular Jacobian).
    <Fact>
    Public Sub CompressorCurveBetweenShorterPipesSolves()
        Dim j As Integer = BuildCompressorBetweenPipes(20, 23, "1.5", "0.8", {"0", "5", "0.1", "4.7", "0.2", "3.8", "0.3", "2.3"})
        JctObj(JctIndexFromTag(1)).JPresKnown.Temperature = 75

        RunBy(Function(f) f.OPT_SolutionMethod_LengthMachLimits)

        Assert.InRange(PipeResults(1).Mdot, 0.258197 * 0.9999, 0.258197 * 1.0001)
        Assert.InRange(JctResults(j).PStagOut - JctResults(j).PStagIn, 3.000023 - 0.0001, 3.000023 + 0.0001)
    End Sub

    ' Two compressors in parallel, each rising 3 - 100 q^2 psid (q lbm/sec) at its curve's speed,
    ' their speed controlled to hold the discharge at 17 psia stagnation; inlet 14.7 psia, outlet 16
    ' psia. Hand: pipe 1 drops 14.7 to 13.6139 psia and pipe 2, from 17 to 16 psia, carries the gas
    ' at the compressors' outlet temperature T1 r^(0.4/1.4) = 562.24 R (r = 17/13.6139 = 1.24872):
    ' both 0.067600 lbm/s (Re 70640 and 67280, f 0.01937 and 0.01957). The rise is 3.3861 psid at
    ' q = 0.033800 for each: by the affinity laws 3.3861 = s^2 (3 - 100 (q/s)^2) = 3 s^2 - 0.11424,
    ' s = 1.0802 (108.02 %). Power (adiabatic): mdot cp T1 (r^(0.4/1.4) - 1) with cp = 0.23997
    ' Btu/lbm-R: 0.067600 x 0.23997 x 527.67 x 0.065520 = 0.56084 Btu/s = 0.7935 hp, efficiency 100 %.
    <Fact>
    Public Sub ControlledCompressorsInParallelHoldTheirDischargePressure()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.PUMP, 1)
        With JctObj(JctIndexFromTag(1)).JPresKnown
            .Pressure = 14.7
        End With
        With JctObj(JctIndexFromTag(3)).JPresKnown
            .Pressure = 16
        End With
        ' What the compressor window's OK leaves for this curve, speed control and station.
        With JctObj(j).JPump
            .PumpType = 0
            .Speed = 1
            .AddPumpConfig()
            .CurrentConfig = 1
            .FlowType = 1
            .FlowUnits = "lbm/sec"
            .PressureType = 1
            .PressureUnits = "psid"
            .PumpConfig(1).CurveFitConstant(0) = 3
            .PumpConfig(1).CurveFitConstant(2) = -100
            .NumPumps = 2
            .ControlPressureStagnation = 0
            .ControlType = 4
            .ControlValue = 17
            .ControlUnits = "psia"
            .ControlIfExceeded = 0
        End With
        Assert.True(JctObj(j).IsJctDefined(False, False))
        SetModelStatus(False, True, False)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Dim Speed(), Power(), Eff() As Double
        GetPumpSumOutputVars(1, {0, j}, Speed, pumpsumOutputEnum.pumpsumSpeed, "Percent")
        GetPumpSumOutputVars(1, {0, j}, Power, pumpsumOutputEnum.pumpsumOverallPower, "hp")
        GetPumpSumOutputVars(1, {0, j}, Eff, pumpsumOutputEnum.pumpsumOverallEff, "Percent")
        Assert.InRange(PipeResults(2).Mdot, 0.0676 * 0.999, 0.0676 * 1.001)
        Assert.InRange(JctResults(j).PStagOut, 16.999, 17.001)
        Assert.InRange(Speed(1), 108.02 - 0.05, 108.02 + 0.05)
        Assert.InRange(Power(1), 0.7935 * 0.995, 0.7935 * 1.005)
        Assert.InRange(Eff(1), 99.999, 100.001)
    End Sub

    ' The compressors of ControlledCompressorsInParallelHoldTheirDischargePressure take the gas's
    ' density at their discharge, the junction end of pipe 2: 17 psia and 562.24 R stagnation,
    ' 0.0676 lbm/s through 0.1 ft (Mach 0.0912), hand (ideal gas, R 53.353 ft-lbf/lbm-R): 0.081608
    ' lbm/ft3 stagnation, 0.081269 static. Pipe 2's far end, at 16 psia, holds 0.0765 to 0.0768.
    <Fact>
    Public Sub CompressorTakesTheDensityAtItsDischarge()
        ControlledCompressorsInParallelHoldTheirDischargePressure()

        Assert.InRange(JctObj(JctIndexFromTag(2)).JPump.getDensity(2), 0.081269 * 0.995, 0.081608 * 1.005)
    End Sub

    ' Heat exchanger, K 5 and heat in 3 Btu/s on its window: its outlet takes T1 + Q/(mdot cp) (cp =
    ' 3.5 R = 0.23997 Btu/lbm-R, ratio 1.4), and pipe 2 carries the gas at that temperature. Hand
    ' (pipe 2 solved at the outlet temperature): mdot = 0.102485 lbm/s (Re 107090 and 91560, f
    ' 0.01774 and 0.01833), junction inlet 18.303 psia, rise 3 / (0.102485 x 0.23997) = 121.99 R.
    <Fact>
    Public Sub HeatExchangerHeatInRaisesItsOutletTemperature()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.HEAT_EXCH, 1)
        SetInWindow(Of HexForm)(j, Sub(f)
                                       f.OPT_Loss_KConstant.Checked = True
                                       f.TXT_Loss.Text = "5"
                                       f.TXT_Thermal_HeatFlowIn.Text = "3"
                                       f.CMB_ThermalUnits_HeatFlowIn.Text = "Btu/s"
                                       f.BTN_OK.PerformClick()
                                   End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.102485 * 0.999, 0.102485 * 1.001)
        Assert.InRange(JctResults(j).TStagOut - JctResults(j).TStagIn, 121.99 * 0.999, 121.99 * 1.001)
        Assert.InRange(PipeResults(2).TStag1, 649.66 - 0.2, 649.66 + 0.2)
    End Sub

    ' Counter-flow heat exchanger, K 5, area 2 ft2, U 60 Btu/hr-ft2-R, a second stream of 0.3
    ' lbm/s, cp 1 Btu/lbm-R, in at 300 deg. F (759.67 R): effectiveness (1 - exp(-NTU (1 - Cr))) /
    ' (1 - Cr exp(-NTU (1 - Cr))) for NTU = UA / Cmin, Cr = Cmin / Cmax, the gas's C = mdot cp
    ' the smaller. Hand (pipe 2 solved at the outlet temperature): mdot = 0.100297 lbm/s, NTU
    ' 1.3850, Cr 0.08023, effectiveness 0.73678, outlet 527.67 + 0.73678 x 232 = 698.60 R.
    <Fact>
    Public Sub CounterFlowHeatExchangerTakesItsEffectiveness()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.HEAT_EXCH, 1)
        SetInWindow(Of HexForm)(j, Sub(f)
                                       f.OPT_Loss_KConstant.Checked = True
                                       f.TXT_Loss.Text = "5"
                                       f.CMB_HeatExchangerType.SelectedIndex = f.CMB_HeatExchangerType.AFTListGetIndex(HexEnum.HexCounterFlow)
                                       f.TXT_Thermal_HeatTransferArea.Text = "2"
                                       f.CMB_ThermalUnits_HeatTransferArea.Text = "feet2"
                                       f.TXT_Thermal_OverallHeatTransfer.Text = "60"
                                       f.CMB_ThermalUnits_OverallHeatTransfer.Text = "Btu/hr-ft2-R"
                                       f.TXT_Thermal_FlowRate.Text = "0.3"
                                       f.CMB_ThermalUnits_FlowRate.Text = "lbm/sec"
                                       f.TXT_Thermal_SpecificHeat.Text = "1"
                                       f.CMB_ThermalUnits_SpecificHeat.Text = "Btu/lbm-R"
                                       f.TXT_Thermal_InletTemperature.Text = "300"
                                       f.CMB_ThermalUnits_InletTemperature.Text = "deg. F"
                                       f.BTN_OK.PerformClick()
                                   End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.100297 * 0.999, 0.100297 * 1.001)
        Assert.InRange(JctResults(j).TStagOut, 698.6 - 0.2, 698.6 + 0.2)
    End Sub

    ' Compressor of a fixed compression ratio 1.4, adiabatic, from 14.7 to 16 psia: its outlet at
    ' T1 r^((k-1)/k) = 527.67 x 1.4^(0.4/1.4) = 580.92 R, at which pipe 2 carries the gas. Hand:
    ' compressor inlet 12.7077 psia, mdot = 0.092382 lbm/s (0.094371 with the gas left at T1).
    <Fact>
    Public Sub CompressorRaisesItsOutletTemperatureByItsCompression()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.PUMP, 1)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 14.7
        JctObj(JctIndexFromTag(3)).JPresKnown.Pressure = 16
        ' What the compressor window's OK leaves for a fixed compression ratio, adiabatic.
        With JctObj(j).JPump
            .PumpType = 5
            .DesignFlowHead = 1.4
            .ThermalEffType = 0
        End With
        Assert.True(JctObj(j).IsJctDefined(False, False))
        SetModelStatus(False, True, False)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(JctResults(j).TStagOut, 580.92 - 0.05, 580.92 + 0.05)
        Assert.InRange(PipeResults(2).Mdot, 0.092382 * 0.999, 0.092382 * 1.001)
    End Sub

    ' A constant pressure drop control valve set to 2 psid holds that drop. Hand: pipe 1 from 20 to
    ' 18.530 psia and pipe 2 from 16.530 to 14.7 psia carry the same 0.095075 lbm/s (Re 99350, f
    ' 0.01801).
    <Fact>
    Public Sub PressureDropControlValveHoldsItsDrop()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.CONTROL_VALVE, 1)
        ' What the control valve window's OK leaves for a PDCV of 2 psid with no loss.
        With JctObj(j).JControlValve
            .ValveType = 3
            .ControlType = 1
            .ControlValue = 2
            .ControlUnits = "psid"
            .Stagnation = 0
            .LossType = -1
        End With
        Assert.True(JctObj(j).IsJctDefined(False, False))
        SetModelStatus(False, True, False)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.095075 * 0.999, 0.095075 * 1.001)
        Assert.InRange(JctResults(j).PStagIn - JctResults(j).PStagOut, 1.999, 2.001)
    End Sub

    ' A pressure sustaining valve (K 1) set in its window to 20 psia, static (the window's
    ' default), between two 60 ft pipes of 1 in. from 22 psia to 14.7 psia. Hand: Fanno flow in
    ' pipe 1 (Colebrook, smooth, Sutherland mu) from 22 psia, 527.67 R to 20 psia static at its
    ' outlet: 0.063364 lbm/s (f 0.01888, M2 0.1007, P0 20.142 psia), by the default Length March
    ' with Mach Number Limits and by the Length March. Its set point table, 20 psia at 0 s to 26 at
    ' 2 s, in steps of 0.5 s: 21.5 psia passes 0.029958 lbm/s, and from 23 psia, above J1, it closes.
    <Fact>
    Public Sub PressureSustainingValveHoldsItsStaticSetPoint()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.CONTROL_VALVE, 1)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 22
        For p As Integer = 1 To 2
            PipeObj(p).ClearAllLengthSegments() : PipeObj(p).AddLengthSegment(60) : PipeObj(p).IDUnits = "inches" : PipeObj(p).ID = 1 : PipeObj(p).IsPipeDefined(True)
        Next p
        XTSEnabled = True
        Try
            SetInWindow(Of ControlValveForm)(j, Sub(f)
                                                    f.OPT_ValveType_PSV.Checked = True
                                                    f.TXT_Control.Text = "20"
                                                    Change_ComboBox_ListIndex(f.CMB_ControlUnits, "psia", False, False, False)
                                                    f.OPT_Loss_K.Checked = True
                                                    f.TXT_Loss.Text = "1"
                                                    f.GRD_ControlTransientData_FirstTransient.TextMatrix(1, 1) = "0"
                                                    f.GRD_ControlTransientData_FirstTransient.TextMatrix(1, 2) = "20"
                                                    f.GRD_ControlTransientData_FirstTransient.TextMatrix(2, 1) = "2"
                                                    f.GRD_ControlTransientData_FirstTransient.TextMatrix(2, 2) = "26"
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
            Assert.NotEqual(0, JctObj(j).JControlValve.Stagnation)

            RunBy(Function(f) f.OPT_SolutionMethod_LengthMachLimits)
            Assert.InRange(PipeResults(1).Mdot, 0.063364 * 0.999, 0.063364 * 1.001)
            Assert.InRange(PipeResults(1).PStatic2, 19.999, 20.001)
            SetSolutionControl(Sub(f)
                                   f.OPT_SolutionMethod_LengthMarch.Checked = True
                                   f.BTN_OK.PerformClick()
                               End Sub, True)
            FORMMDI.MNU_AnalysisRun()
            Assert.True(SolverConverged, SolverMessage)
            Assert.InRange(PipeResults(1).Mdot, 0.063364 * 0.999, 0.063364 * 1.001)

            Dialogs.Answer(Of TransientControlForm)(Sub(f)
                                                        f.TXT_StartTime.Text = "0"
                                                        f.TXT_StopTime.Text = "2"
                                                        f.TXT_TimeStep.Text = "0.5"
                                                        f.TXT_Frequency.Text = "1"
                                                        f.BTN_OK.PerformClick()
                                                    End Sub)
            FORMMDI.MNU_AnalysisTime()
            FORMMDI.MNU_AnalysisRun()
            Dim NumPoints As Integer
            Dim Flows(), Times() As Single
            TransOutFile.OpenFile(False, -1, False)
            TransOutFile.GetRangeValues(TransObjTypeEnum.TransObjTypePipe, 1, PipeOutputParameters.OUT_PIPE_MDOT, NumPoints, Flows, 0, 2, -1, -1, "None", True, False, Times)
            Assert.Equal(5, NumPoints)
            Dim Hand() As Double = {0, 0.063364, 0.029958, 0, 0, 0}
            For i As Integer = 1 To 5
                Assert.InRange(Flows(i), Hand(i) * 0.999 - 0.0000000001, Hand(i) * 1.001 + 0.0000000001)
            Next i
        Finally
            XTSEnabled = False
            TransOutFile.CloseFile(False)
        End Try
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' The Model Data window's Assigned Pressure page lists each such junction's pressure and
    ' temperature beside its elevation and initial pressure.
    <Fact>
    Public Sub ModelDataShowsTheAssignedPressures()
        BuildTwoPressureModel()
        With JctObj(JctIndexFromTag(1))
            .JPresKnown.Pressure = 25
            .Elevation = 14.7
            .ElevationUnits = "feet"
            .InitialPressure = 15.2
            .InitialPressureUnits = "psia"
        End With
        WorkspaceChangeFlag = True
        FORMInput.RefreshForm()

        Dim Grid As InputForm.JunctionInputGrid = FORMInput.GRDLST_JunctionInput(0)
        Dim Header, Row As New List(Of String)
        For c As Integer = 0 To Grid.Cols - 1
            Header.Add(Grid.get_TextMatrix(0, c).Replace(vbCrLf, " "))
            Row.Add(Grid.get_TextMatrix(1, c))
        Next c
        Assert.Equal("25", Row(Header.IndexOf("Pressure")))
        Assert.Equal("psia", Row(Header.IndexOf("Pressure Units")))
        Assert.Equal("68", Row(Header.IndexOf("Temperature")))
        Assert.Equal("14.7", Row(Header.IndexOf("Elevation")))
        Assert.Equal("15.20", Row(Header.IndexOf("Initial Pressure")))
    End Sub

    ' The Solution Control window from its menu command; Act sets its entries and presses OK
    ' (after a run, OK to the question whether to clear the results, with ClearsResults).
    Private Shared Sub SetSolutionControl(ByVal Act As Action(Of SolutionControlForm), Optional ByVal ClearsResults As Boolean = False)
        Dialogs.Answer(Of SolutionControlForm)(Act)
        If ClearsResults Then Dialogs.Answer(Of GeneralOptionsForm)(Sub(f) f.BTN_OK.PerformClick())
        FORMMDI.MNU_AnalysisSolution()
    End Sub

    ' The method Pick(window) chosen in the Solution Control window, then Analysis, Run.
    Friend Shared Sub RunBy(ByVal Pick As Func(Of SolutionControlForm, RadioButton))
        SetSolutionControl(Sub(f)
                               Pick(f).Checked = True
                               f.BTN_OK.PerformClick()
                           End Sub)
        FORMMDI.MNU_AnalysisRun()
        Assert.True(SolverConverged, SolverMessage)
    End Sub

    ' The window of pipe 1 from the workspace; Act fills it and presses OK.
    Private Shared Sub SetPipeInWindow(ByVal Act As Action(Of PipeForm))
        Dialogs.Answer(Of PipeForm)(Act)
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' Solution methods, one 10 ft pipe of 0.05 ft (A = 0.0019635 ft2) from 19 psia at 70 deg. F
    ' (529.67 R) to 14.7 psia, air (R = 53.353 ft-lbf/lbm-R, k = 1.4). Length March, adiabatic:
    ' Fanno flow, f L/D = F(M1) - F(M2) with F(M) = (1 - M^2)/(k M^2) + (k + 1)/(2k) ln((k + 1) M^2 /
    ' (2 + (k - 1) M^2)), M1 from mdot = P0 A M1 sqrt(k gc/(R T0)) psi1^-3 (psi = 1 + 0.2 M^2), the
    ' exit's P2 = P1 (M1/M2) (psi1/psi2)^0.5 and P2 psi2^3.5 = 14.7 psia: mdot = 0.058042 lbm/s (M1
    ' 0.28392, M2 0.38117, f 0.017252 at Re 122450). Lumped Isothermal at 200 deg. F (659.67 R), the
    ' isothermal law P1^2 - P2^2 = (mdot/A)^2 R T/gc (f L/D + 2 ln(P1/P2)): 0.050197 lbm/s (f
    ' 0.018449 at Re 88690), the gas leaving at 659.67 R.
    <Fact>
    Public Sub LengthMarchGivesFannoFlowAndLumpedIsothermalTheIsothermalLaw()
        BuildTwoPressureModel(19, 70, 10, 0.05)
        RunBy(Function(f) f.OPT_SolutionMethod_LengthMarch)
        Assert.InRange(PipeResults(1).Mdot, 0.058042 * 0.999, 0.058042 * 1.001)

        SetSolutionControl(Sub(f)
                               f.OPT_SolutionMethod_LumpedIsothermal.Checked = True
                               f.TXT_IsothermalTemperature.Text = "200"
                               Change_ComboBox_ListIndex(f.CMB_IsothermalTemperatureUnits, "deg. F", False, False, False)
                               f.BTN_OK.PerformClick()
                           End Sub, True)
        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.050197 * 0.999, 0.050197 * 1.001)
        Assert.InRange(PipeResults(1).TStag2, 659.66, 659.68)
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' A choked pipe: 10 ft of 0.05 ft, relative roughness 0.01, from 100 psia at 70 deg. F, by the
    ' default Length March with Mach Number Limits. Fanno flow chokes it when f L/D = F(M1): M1 =
    ' 0.26116, mdot = 0.28307 lbm/s (f 0.038006 at Re 596060), its exit at Mach 1 and P* = P1 M1
    ' (psi1/1.2)^0.5 = 22.891 psia static (P0* 43.331 psia): 30 or 5 psia beyond it pass that flow.
    <Fact>
    Public Sub ChokedPipePassesItsSonicFlowWhateverTheBackPressure()
        BuildTwoPressureModel(100, 70, 10, 0.05)
        SetPipeInWindow(Sub(f)
                            f.CMB_FrictionType.SelectedIndex = f.CMB_FrictionType.AFTListGetIndex(1)
                            f.TXT_Friction.Text = "0.01"
                            f.BTN_OK.PerformClick()
                        End Sub)
        SetSolutionControl(Sub(f)
                               f.OPT_SolutionMethod_LengthMachLimits.Checked = True
                               f.BTN_OK.PerformClick()
                           End Sub)

        RunAtBackPressures(2, {30, 5}, 0.28307,
                           Sub()
                               Assert.InRange(PipeResults(1).Mach2, 0.9999, 1.0001)
                               Assert.InRange(PipeResults(1).PStatic2, 22.891 - 0.02, 22.891 + 0.02)
                               Assert.InRange(PipeResults(1).Vel2, PipeResults(1).Sonic2 - 0.1, PipeResults(1).Sonic2 + 0.1)
                               Assert.Equal(ChokeParams.CHOKED_REGULAR, PipeObj(1).ChokeStatus)
                               Assert.Contains("P1", FORMOutput.LST_SonicChoking.Items(0).ToString())
                               Assert.Contains(FORMOutput.LST_GeneralWarnings.Items.Cast(Of Object), Function(w) w.ToString().Contains("Sonic choking"))
                           End Sub)
    End Sub

    ' Runs the model with each of the back pressures Backs at junction Tag: it passes the choked
    ' flow MChoked (lbm/s) in pipe 1 each time, and Check holds.
    Private Shared Sub RunAtBackPressures(ByVal Tag As Integer, ByVal Backs() As Single, ByVal MChoked As Double, ByVal Check As Action)
        For Each Back As Single In Backs
            JctObj(JctIndexFromTag(Tag)).JPresKnown.Pressure = Back
            FORMMDI.MNU_AnalysisRun()

            Assert.True(SolverConverged, SolverMessage)
            Assert.InRange(PipeResults(1).Mdot, MChoked * 0.999, MChoked * 1.001)
            Check()
        Next
    End Sub

    ' A bend of K 0.5 with a CdA (for sonic choking) of 0.15 in2, J1 at 100 psia: it passes at most
    ' the sonic flow of its CdA from its inlet's stagnation pressure P0, mdot* = CdA P0 sqrt(k gc /
    ' (R T0)) (2/2.4)^3 = 0.023148 CdA P0 (psf), where pipe 1's isothermal law at that flow gives
    ' P0 = 97.205 psia: 0.33752 lbm/s (its K alone would pass more), with 14.7 or 10 psia beyond.
    <Fact>
    Public Sub BendCdAChokesItsFlow()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.ELBOW, 1)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 100
        SetInWindow(Of ElbowForm)(j, Sub(f)
                                         f.OPT_Type_User.Checked = True
                                         f.TXT_Loss.Text = "0.5"
                                         f.TXT_RestrictedArea.Text = "0.15"
                                         f.CMB_RestrictedAreaUnits.Text = "inches2"
                                         f.BTN_OK.PerformClick()
                                     End Sub)

        RunAtBackPressures(3, {14.7, 10}, 0.33752,
                           Sub()
                               Assert.InRange(JctResults(j).PStagIn, 97.205 - 0.01, 97.205 + 0.01)
                               Assert.True(JctResults(j).Choked)
                           End Sub)
    End Sub

    ' One pipe of 250 ft x 0.1 ft from 42 psia at 150 deg. F to 37 psia, its window filled by Act,
    ' run by the default Length March with Mach Number Limits set in the Solution Control.
    Friend Shared Sub RunHeatTransferPipe(ByVal Act As Action(Of PipeForm))
        BuildTwoPressureModel(42, 150, 250, 0.1)
        JctObj(JctIndexFromTag(2)).JPresKnown.Pressure = 37
        SetPipeInWindow(Act)
        RunBy(Function(f) f.OPT_SolutionMethod_LengthMachLimits)
    End Sub

    ' Pipe heat transfer, one pipe of 250 ft x 0.1 ft (A = 0.0078540 ft2) from 42 psia at 150 deg.
    ' F (609.67 R) to 37 psia, by the default Length March with Mach Number Limits (cp = 0.23997
    ' Btu/lbm-R). Isothermal at 95 deg. F (554.67 R): the gas enters at 554.67 R, its static
    ' pressure from M1 (mdot = P1 A M1 sqrt(k gc / (R T)), P1 = 42 psi1^-3.5 psia), and flows by
    ' the isothermal law between static pressures: mdot = 0.11152 lbm/s (f 0.017567 at Re 112140),
    ' the exit at M2 0.068531, T0 = 554.67 psi2 = 555.19 R; heat 0.11152 cp (555.19 - 609.67) =
    ' -1.4579 Btu/s.
    <Fact>
    Public Sub IsothermalPipeHoldsTheGasAtItsTemperature()
        RunHeatTransferPipe(Sub(f)
                                f.CMB_HeatTransferModel.SelectedIndex = f.CMB_HeatTransferModel.AFTListGetIndex(1)
                                f.TXT_TAmb.Text = "95"
                                Change_ComboBox_ListIndex(f.CMB_TAmbUnits, "deg. F", False, False, False)
                                f.BTN_OK.PerformClick()
                            End Sub)
        Assert.InRange(PipeResults(1).Mdot, 0.11152 * 0.999, 0.11152 * 1.001)
        Assert.InRange(PipeResults(1).TStatic2, 554.66, 554.68)
        Assert.InRange(PipeResults(1).TStag2, 555.19 - 0.02, 555.19 + 0.02)
        Assert.InRange(PipeResults(1).Q, -1.4579 * 1.002, -1.4579 * 0.998)
    End Sub

    ' Constant heat rate, 4.5 Btu/s typed in its window's heat rate units: along the pipe the gas
    ' gains 4.5/250 Btu/s per ft. Hand: the one-dimensional flow of a perfect gas with friction
    ' (f at the local Reynolds number) and heat (continuity, momentum and energy in P, T and V),
    ' integrated in 2000 steps: mdot = 0.094954 lbm/s (0.10498 with no heat), T0 out = 609.67 +
    ' 4.5 / (mdot cp) = 807.16 R.
    <Fact>
    Public Sub ConstantHeatRateHeatsTheGas()
        RunHeatTransferPipe(Sub(f)
                                f.CMB_HeatTransferModel.SelectedIndex = f.CMB_HeatTransferModel.AFTListGetIndex(4)
                                f.TXT_TAmb.Text = "4.5"
                                Assert.True(Change_ComboBox_ListIndex(f.CMB_TAmbUnits, "Btu/s", False, False, False))
                                f.BTN_OK.PerformClick()
                            End Sub)
        Assert.InRange(PipeResults(1).Mdot, 0.094954 * 0.999, 0.094954 * 1.001)
        Assert.InRange(PipeResults(1).TStag2, 807.16 - 0.2, 807.16 + 0.2)
        Assert.InRange(PipeResults(1).Q, 4.5 * 0.999, 4.5 * 1.001)
    End Sub

    ' Convective heat transfer to 35 deg. F (494.67 R) through the interior film (Gnielinski,
    ' h = 28-30 Btu/hr-ft2-R), a wall of k 26 Btu/hr-ft-R and 0.15 in, one insulation layer of k
    ' 0.03 and 1.5 in and an exterior film of h 3: per ft 1/(h pi D) + ln(r2/r1)/(2 pi k) + ... +
    ' 1/(h pi Do) = 0.1054 + 0.0014 + 5.8283 + 0.2829 = 6.2188 hr-ft-R/Btu, so T0 approaches the
    ' ambient as T0 = Ta + (T0in - Ta) exp(-x / (3600 R mdot cp)). Hand (integrated as for the heat
    ' rate): mdot = 0.10754 lbm/s, T0 out = 569.28 R, heat -1.0424 Btu/s.
    <Fact>
    Public Sub ConvectivePipeWithInsulationApproachesTheAmbient()
        RunHeatTransferPipe(Sub(f) SetConvectiveGrid(f, {"Correlation", "26", "0.15", "0.03", "1.5", "3"}))

        Assert.InRange(PipeResults(1).Mdot, 0.10754 * 0.999, 0.10754 * 1.001)
        Assert.InRange(PipeResults(1).TStag2, 569.28 - 0.1, 569.28 + 0.1)
        Assert.InRange(PipeResults(1).Q, -1.0424 * 1.002, -1.0424 * 0.998)
    End Sub

    ' Pipe 1's window, convective heat transfer to TAmb deg. F: the interior film's source and its
    ' coefficient, the wall's conductivity and thickness, insulation #1's (applied when given) and
    ' the exterior coefficient, in Btu/hr-ft2-R, Btu/hr-ft-R and inches.
    Friend Shared Sub SetConvectiveGrid(ByVal f As PipeForm, ByVal Data() As String, Optional ByVal TAmb As String = "35")
        f.CMB_HeatTransferModel.SelectedIndex = f.CMB_HeatTransferModel.AFTListGetIndex(2)
        f.TXT_TAmb.Text = TAmb
        Change_ComboBox_ListIndex(f.CMB_TAmbUnits, "deg. F", False, False, False)
        Change_ComboBox_ListIndex(f.CMB_ConvectionCoefficientUnits, "Btu/hr-ft2-R", False, False, False)
        Change_ComboBox_ListIndex(f.CMB_ConductivityUnits, "Btu/hr-ft-R", False, False, False)
        Change_ComboBox_ListIndex(f.CMB_ThicknessUnits, "inches", False, False, False)
        With f.GRD_HeatTransfer
            .TextMatrix(1, 2) = If(Data(0) = "Correlation", Data(0), "User Specified")
            If Data(0) <> "Correlation" Then .TextMatrix(1, 6) = Data(0)
            .TextMatrix(2, 3) = Data(1)
            .TextMatrix(2, 4) = Data(2)
            If Len(Data(3)) > 0 Then
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, 3, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                .TextMatrix(3, 3) = Data(3)
                .TextMatrix(3, 4) = Data(4)
            End If
            .TextMatrix(6, 6) = Data(5)
        End With
        f.BTN_OK.PerformClick()
    End Sub

    ' The Heat Transfer table, for the pipe of a convective model with an interior film of 5
    ' Btu/hr-ft2-R, the wall and an exterior film of 3 (no insulation): at the inlet the heat per ft
    ' through R = 1/(5 pi 0.1) + ln(0.0625/0.05)/(2 pi 26) + 1/(3 pi 0.125) = 0.63662 + 0.0013659 +
    ' 0.84883 = 1.48681 hr-ft-R/Btu is q = (494.67 - 609.67)/R = -77.347 Btu/hr-ft, so the inner wall
    ' is at 609.67 + q 0.63662 = 560.43 R (100.76 deg. F) and its outside at 100.65 deg. F.
    <Fact>
    Public Sub HeatTransferTableShowsTheWallTemperatures()
        RunHeatTransferPipe(Sub(f) SetConvectiveGrid(f, {"5", "26", "0.15", "", "", "3"}))

        Dim Grid As RENVEVIAGrid = FORMOutput.GRD_PipeHeatTransfer
        Assert.True(FORMOutput.TAB_PipeOutput.TabPages.Contains(Grid.Parent))
        Dim Cell As Func(Of String, String) = Function(Header) Grid.TextMatrix(1, Enumerable.Range(1, Grid.Cols - 1).First(Function(c) Grid.TextMatrix(0, c).StartsWith(Header & vbCrLf)))
        Assert.Equal("(deg. F)", Grid.TextMatrix(0, 3).Split(CChar(vbLf)).Last())
        Assert.InRange(CDbl(Cell("T Inlet Wall Inside")), 100.76 - 0.02, 100.76 + 0.02)
        Assert.InRange(CDbl(Cell("T Inlet Wall Outside")), 100.65 - 0.02, 100.65 + 0.02)
        Assert.InRange(CDbl(Cell("T Ambient")), 34.99, 35.01)
        Assert.True(CDbl(Cell("T Fluid Outlet")) < CDbl(Cell("T Fluid Inlet")))
    End Sub

    ' Methane of the database (Redlich-Kwong and the Generalized enthalpy model, as System Properties
    ' picks them; Tc 343.98 R, Pc 672.98 psia, w 0.011) from 1100 psia at 60 deg. F to 900 psia
    ' through 3 mi of 6 in, relative roughness 0.0003, by the default Length March with Mach Number
    ' Limits. Hand: a 1-D march in P (RK4, 400 steps) of continuity, momentum and h + V^2/2 = h0,
    ' Z by Redlich-Kwong at each point (0.8613 in, 0.8828 out), f by Colebrook at each point's Re,
    ' the database's cp and viscosity curves. The departure of the generalized virial correlation,
    ' (h - cp T)/(R Tc) = Pr (0.083 - 1.097/Tr^1.6 + w (0.139 - 0.894/Tr^4.2)), cools the gas to
    ' 50.21 deg. F (T0): 22.4017 lbm/s (Redlich-Kwong's departure: 50.00 deg. F, 22.4041); the
    ' Reference model's cp T holds T0 at 60 deg. F: 22.2406 lbm/s (Z of the inlet held: 22.3726).
    <Fact>
    Public Sub RealGasTakesZAlongThePipeAndItsEnthalpyModel()
        BuildTwoPressureModel(1100, 60, 15840, 0.5)
        JctObj(JctIndexFromTag(2)).JPresKnown.Pressure = 900
        SetPipeInWindow(Sub(f)
                            f.CMB_FrictionType.SelectedIndex = f.CMB_FrictionType.AFTListGetIndex(1)
                            f.TXT_Friction.Text = "0.0003"
                            f.BTN_OK.PerformClick()
                        End Sub)
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(Sub(f)
                                                          f.OPT_Database_RENVEVIAStandard.Checked = True
                                                          f.LVW_AvailableFluids.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Methane").Selected = True
                                                          f.BTN_Add.PerformClick()
                                                          f.BTN_OK.PerformClick()
                                                      End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes) ' air removed
        Dialogs.AnswerMessage(DialogResult.Yes) ' the junctions take the methane
        FORMMDI.MNU_AnalysisFluid()
        Assert.Equal(EnthalpyModelEnum.EnthalpyModelGeneralized, SystemData.EnthalpyModel)
        RunBy(Function(f) f.OPT_SolutionMethod_LengthMachLimits)
        Assert.InRange(PipeResults(1).Mdot, 22.4017 * 0.9995, 22.4017 * 1.0005)
        Assert.InRange(PipeResults(1).TStag2, 509.88 - 0.2, 509.88 + 0.2)

        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(Sub(f)
                                                          f.CMB_EnthalpyModel.SelectedIndex = f.CMB_EnthalpyModel.AFTListGetIndex(EnthalpyModelEnum.EnthalpyModelReference)
                                                          f.BTN_OK.PerformClick()
                                                      End Sub)
        Dialogs.Answer(Of GeneralOptionsForm)(Sub(g) g.BTN_OK.PerformClick()) ' the results cleared
        FORMMDI.MNU_AnalysisFluid()
        FORMMDI.MNU_AnalysisRun()
        Assert.InRange(PipeResults(1).Mdot, 22.2406 * 0.999, 22.2406 * 1.001)
        Assert.InRange(PipeResults(1).TStag2, 519.66, 519.68)
    End Sub

    ' Steam (ASME steam tables) from 250 psia at 560 deg. F to 150 psia through 200 ft of 0.1 ft,
    ' smooth and adiabatic, by the default method. Hand: the 1-D march of the methane's test with the
    ' IF97 density, viscosity and enthalpy (h0 = 1297.04 Btu/lbm at 250 psia and 560 deg. F): 0.89130
    ' lbm/s, the outlet at 144.38 psia and 534.80 deg. F static (h 1292.95), its stagnation state
    ' (h0) 543.67 deg. F; the inlet's Z = P/(rho R T) 0.9542 at 246.7 psia and 556.9 deg. F.
    <Fact>
    Public Sub SteamPipeTakesItsEnthalpyFromTheSteamTables()
        BuildTwoPressureModel(250, 560, 200, 0.1)
        JctObj(JctIndexFromTag(2)).JPresKnown.Pressure = 150
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(Sub(f)
                                                          f.OPT_Database_ASME.Checked = True
                                                          f.BTN_OK.PerformClick()
                                                      End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_AnalysisFluid()
        Dialogs.Answer(Of OutputPreferenceForm)(Sub(f)
                                                    OutputSummaryTests.PickColumns(f, "ot2", "Enthalpy Stagnation Inlet", "Enthalpy Stagnation Outlet", "Enthalpy Static Outlet", "Compressibility Factor Inlet")
                                                    f.BTN_OK.PerformClick()
                                                End Sub)
        FORMMDI.MNU_AnalysisOutput()
        RunBy(Function(f) f.OPT_SolutionMethod_LengthMachLimits)

        Assert.InRange(PipeResults(1).Mdot, 0.8913 * 0.999, 0.8913 * 1.001)
        Assert.InRange(PipeResults(1).TStag2, 1003.34 - 0.1, 1003.34 + 0.1)
        Assert.InRange(PipeResults(1).TStatic2, 994.47 - 0.1, 994.47 + 0.1)
        Dim Grid As RENVEVIAGrid = FORMOutput.GRD_PipeOutput
        Dim Near = Sub(Header As String, Hand As Double, Tol As Double) Assert.InRange(CDbl(Grid.TextMatrix(1, GraphOutputTests.ColumnOf(Grid, Header))), Hand - Tol, Hand + Tol)
        Near("H Stag. In", 1297.04, 0.05)
        Near("H Stag. Out", 1297.04, 0.05)
        Near("H Static Out", 1292.95, 0.05)
        Near("Z In", 0.9542, 0.0001)
    End Sub

    ' A frictionless pipe with no fittings: J1 140 kPa (20.3053 psia) at 25 deg. C (536.67 R), P1
    ' 15 m of 40 mm with the friction model "Frictionless" set in its window, the branch J2, P2 10 m
    ' of 40 mm smooth, J3 125 kPa (18.1297 psia), Length March with Mach Number Limits. P1 loses no
    ' stagnation pressure at any flow, so J2 = J1 (less the flow / 1000 psi of the steep line that
    ' stands for it) and P2 alone sets the flow: Fanno flow (R 53.353
    ' ft-lbf/lbm-R, k 1.4, mu 1.2345E-5 lbm/ft-s by Sutherland, f by Colebrook at each point's Re,
    ' marched) from 20.3053 to 18.1297 psia, 0.299208 lbm/s. With fittings K 1.5 on P1 (f L/D + K =
    ' F(M1) - F(M2) there), J2 by bisection: 19.7282 psia, 0.252071 lbm/s.
    <Fact>
    Public Sub FrictionlessPipeKeepsItsInletPressure()
        BuildJunctionModel(JunctionTypeEnum.BRANCH, 1)
        For Each Jct As Single() In {New Single() {1, 140}, New Single() {3, 125}}
            With JctObj(JctIndexFromTag(CInt(Jct(0))))
                .JPresKnown.Pressure = Jct(1)
                .JPresKnown.PressureUnits = "kPa"
                .JPresKnown.Temperature = 25
                .JPresKnown.TemperatureUnits = "deg. C"
                .IsJctDefined(False, False)
            End With
        Next
        For p As Integer = 1 To 2
            With PipeObj(p)
                .ClearAllLengthSegments()
                .LengthUnits = "meters"
                .AddLengthSegment(If(p = 1, 15, 10))
                .IDUnits = "mm"
                .ID = 40
                .IsPipeDefined(True)
            End With
        Next p
        SetPipeInWindow(Sub(f)
                            f.CMB_FrictionType.SelectedIndex = f.CMB_FrictionType.AFTListGetIndex(frictionModels.Frictionless)
                            f.BTN_OK.PerformClick()
                        End Sub)
        RunBy(Function(f) f.OPT_SolutionMethod_LengthMachLimits)

        Assert.InRange(JctResults(JctIndexFromTag(2)).PStagIn, 20.3053 - 0.001, 20.3053 + 0.001)
        Assert.InRange(PipeResults(1).Mdot, 0.299208 * 0.999, 0.299208 * 1.001)
        Assert.InRange(PipeResults(2).Mdot, 0.299208 * 0.999, 0.299208 * 1.001)

        Dialogs.Answer(Of PipeForm)(Sub(f)
                                        PipeFormsTests.ShowTabOf(f.BTN_Losses, f.TAB_Specs)
                                        f.BTN_Losses.PerformClick()
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        Dialogs.Answer(Of AddLossPipeForm)(Sub(f)
                                               f.TXT_AdditionalLoss.Text = "1.5"
                                               f.BTN_OK.PerformClick()
                                           End Sub)
        Dialogs.Answer(Of GeneralOptionsForm)(Sub(f) f.BTN_OK.PerformClick())
        FORMWorkspace.WorkspacePipeIndex = 1
        OpenSpecWindow()
        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(JctResults(JctIndexFromTag(2)).PStagIn, 19.7282 - 0.001, 19.7282 + 0.001)
        Assert.InRange(PipeResults(1).Mdot, 0.252071 * 0.999, 0.252071 * 1.001)
    End Sub

    ' Fixed relaxation, flow 0.3 and pressure 0.4, with relative tolerances of 5E-5 set in the
    ' Solution Control: J1 30 psia at 100 deg. F (559.67 R), P1 200 ft x 0.1 ft to the branch J2,
    ' P2 150 ft x 0.08 ft to J3 18 psia, P3 100 ft x 0.06 ft to J4 16 psia, Length March with Mach
    ' Number Limits. Hand: Fanno flow in each pipe (R 53.353, k 1.4, mu by Sutherland, f by
    ' Colebrook, smooth, marched), J2 by bisection on the balance: 24.39845 psia, 0.108405 =
    ' 0.065494 + 0.042911 lbm/s. Converged, the balance at J2 is within 5E-5 of its flow.
    <Fact>
    Public Sub FixedRelaxationConvergesWithinTheTolerance()
        BuildJunctionModel(JunctionTypeEnum.BRANCH, 2)
        For Each Jct As Single() In {New Single() {1, 30}, New Single() {3, 18}, New Single() {4, 16}}
            With JctObj(JctIndexFromTag(CInt(Jct(0))))
                .JPresKnown.Pressure = Jct(1)
                .JPresKnown.Temperature = 100
                .IsJctDefined(False, False)
            End With
        Next
        For Each Pipe As Single() In {New Single() {1, 200, 0.1}, New Single() {2, 150, 0.08}, New Single() {3, 100, 0.06}}
            With PipeObj(PipeIndexFromTag(CInt(Pipe(0))))
                .ClearAllLengthSegments()
                .AddLengthSegment(Pipe(1))
                .ID = Pipe(2)
                .IsPipeDefined(True)
            End With
        Next
        SetSolutionControl(Sub(f)
                               f.OPT_SolutionMethod_LengthMachLimits.Checked = True
                               f.OPT_PressureToleranceType_Relative.Checked = True
                               f.TXT_Pressure_Tolerance_Relative.Text = "5E-5"
                               f.OPT_FlowToleranceType_Relative.Checked = True
                               f.TXT_Flowrate_Tolerance_Relative.Text = "5E-5"
                               f.OPT_Relax_Fixed.Checked = True
                               f.TXT_FlowRelaxation.Text = "0.3"
                               f.TXT_PressureRelaxation.Text = "0.4"
                               f.BTN_OK.PerformClick()
                           End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(JctResults(JctIndexFromTag(2)).PStagIn, 24.39845 - 0.001, 24.39845 + 0.001)
        Assert.InRange(PipeResults(1).Mdot, 0.108405 * 0.9998, 0.108405 * 1.0002)
        Assert.InRange(PipeResults(1).Mdot - PipeResults(2).Mdot - PipeResults(3).Mdot, -0.00005 * 0.108405, 0.00005 * 0.108405)
    End Sub

    ' Three compressors in series, J2, J3 and J4, each with the head curve H = 1200 - 20000 mdot^2
    ' (meters, lbm/sec; the points (0, 1200), (0.1, 1000), (0.2, 400)) typed in its curve window,
    ' adiabatic, J1 and J5 at 14.7 psia, four pipes of 50 ft x 0.1 ft (stopped at "no flow path"
    ' when an iterate passed two shut-offs, or ran on with a choked pipe before one). Hand, as
    ' CompressorHeadCurveInMetresGivesItsRise: the flow at which the rises rho1 g H / gc (each
    ' raising its outlet to T1 r^(0.4/1.4), at which the next pipe carries the gas) make up the
    ' pipes' isothermal losses: 0.073190 lbm/s, J2 13.4368 -> 15.1481, J3 13.8742 -> 15.5817, J4
    ' 14.2962 -> 15.9983 psia at 582.90 R (two in series 0.070101, one 0.061628).
    <Fact>
    Public Sub CompressorsInSeriesOnTheirCurvesSolve()
        Dim Api As New AFTAPI.AFTAPIService
        For Tag As Integer = 1 To 5
            Assert.Equal("", Api.AFTAPIAddJctByCoords(If(Tag Mod 4 = 1, JunctionTypeEnum.PRESSURE_KNOWN, JunctionTypeEnum.PUMP), Tag, 150 * Tag, 100))
            If Tag > 1 Then Assert.Equal("", Api.AFTAPIAddPipe(Tag - 1, Tag - 1, Tag))
        Next Tag
        AutoConnectAll(False)
        For Each Tag As Integer In {1, 5}
            With JctObj(JctIndexFromTag(Tag))
                .JPresKnown.Pressure = 14.7 : .JPresKnown.PressureUnits = "psia" : .JPresKnown.Temperature = 68 : .JPresKnown.TemperatureUnits = "deg. F"
                .IsJctDefined(False, False)
            End With
        Next
        For p As Integer = 1 To 4
            PipeObj(p).LengthUnits = "feet" : PipeObj(p).AddLengthSegment(50) : PipeObj(p).IDUnits = "feet" : PipeObj(p).ID = 0.1 : PipeObj(p).IsPipeDefined(True)
        Next p
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid With {.FluidName = "air"}
        SystemData.NumberOfProjectFluids = 1
        SolutionData.SolutionMethod = 7
        SolutionData.IsothermalTemperatureUnits = "None"
        SetModelStatus(False, True, False)
        For Tag As Integer = 2 To 4
            SolverEntryTests.SetCurveInWindow(Of PumpForm)(JctIndexFromTag(Tag), Sub(f)
                                                                                   f.BTN_PumpConfig.PerformClick()
                                                                                   f.BTN_OK.PerformClick()
                                                                               End Sub, {New String() {"0", "1200"}, New String() {"0.1", "1000"}, New String() {"0.2", "400"}}, {"Head", "meters"})
        Next Tag

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        For p As Integer = 1 To 4
            Assert.InRange(PipeResults(p).Mdot, 0.07319 * 0.999, 0.07319 * 1.001)
        Next p
        Dim Hand()() As Double = {New Double() {2, 13.4368, 15.1481}, New Double() {3, 13.8742, 15.5817}, New Double() {4, 14.2962, 15.9983}}
        For Each Jct As Double() In Hand
            Assert.InRange(JctResults(JctIndexFromTag(CInt(Jct(0)))).PStagIn, Jct(1) - 0.002, Jct(1) + 0.002)
            Assert.InRange(JctResults(JctIndexFromTag(CInt(Jct(0)))).PStagOut, Jct(2) - 0.002, Jct(2) + 0.002)
        Next
        Assert.InRange(JctResults(JctIndexFromTag(4)).TStagOut, 582.9 - 0.05, 582.9 + 0.05)
    End Sub

    ' Compressor J2 on the pressure rise curve dP = 10 - mdot^2 (psid, lbm/sec; the points (0, 10),
    ' (1, 9), (2, 6) typed in its curve window) from J1 at 14.7 to J3 at 24.3 psia, near its
    ' shut-off (its rise, in single precision, moved in steps of 1.6E-5 lbm/s of flow here, and the
    ' run did not converge). Hand, as CompressorHeadCurveInMetresGivesItsRise (Sutherland's
    ' viscosity in pipe 2 at 613.14 R): 0.029096 lbm/s, J2 14.4670 -> 24.4661 psia.
    <Fact>
    Public Sub CompressorNearItsShutOffSolves()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.PUMP, 1)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 14.7
        JctObj(JctIndexFromTag(3)).JPresKnown.Pressure = 24.3
        SolverEntryTests.SetCurveInWindow(Of PumpForm)(j, Sub(f)
                                                             f.BTN_PumpConfig.PerformClick()
                                                             f.BTN_OK.PerformClick()
                                                         End Sub, {New String() {"0", "10"}, New String() {"1", "9"}, New String() {"2", "6"}}, {"Pressure", "psid"})

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(2).Mdot, 0.029096 * 0.999, 0.029096 * 1.001)
        Assert.InRange(JctResults(j).PStagIn, 14.467 - 0.002, 14.467 + 0.002)
    End Sub

    ' The compressor of CompressorNearItsShutOffSolves with its curve as the raw data points of
    ' 10 - mdot^2 psid at mdot 0, 0.05, ..., 0.3 lbm/sec (Interpolated X-Y Data in its curve window,
    ' which warned, as for a fit of no constants, that the curve did not close off the first
    ' quadrant): the data set was never given to the compressor (no rise, no flow), and its
    ' interpolated rise, in single precision, moved in steps of 1.9E-5 lbm/s of flow (the run did
    ' not converge). Hand, as there, on the straight line between the points: 0.029071 lbm/s,
    ' J2 14.4673 -> 24.4659 psia.
    <Fact>
    Public Sub CompressorOnRawDataPointsSolves()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.PUMP, 1)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 14.7
        JctObj(JctIndexFromTag(3)).JPresKnown.Pressure = 24.3
        Dialogs.Answer(Of PumpForm)(Sub(f)
                                        f.BTN_PumpConfig.PerformClick()
                                        f.BTN_OK.PerformClick()
                                    End Sub)
        Dialogs.Answer(Of CurveFitConfigurationForm)(
            Sub(f)
                PipeFormsTests.ShowTabOf(f.GRD_Data, f.TAB_Data)
                For Row As Integer = 1 To 2
                    f.GRD_Data.StartEditing(Row, 2)
                    Dim Combo As ComboBox = CType(f.GRD_Data.Editor, ComboBox)
                    Combo.SelectedIndex = Combo.FindStringExact({"Pressure", "psid"}(Row - 1))
                    GetType(ComboBox).GetMethod("OnDropDownClosed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Combo, {EventArgs.Empty})
                Next
                For i As Integer = 0 To 6
                    f.GRD_Data.StartEditing(3 + i, 1)
                    f.GRD_Data.EditText = (0.05 * i).ToString(Globalization.CultureInfo.InvariantCulture)
                    f.GRD_Data.FinishEditing(True)
                    f.GRD_Data.StartEditing(3 + i, 2)
                    f.GRD_Data.EditText = (10 - (0.05 * i) ^ 2).ToString(Globalization.CultureInfo.InvariantCulture)
                    f.GRD_Data.FinishEditing(True)
                Next
                f.LST_CurveFitType.SelectedIndex = f.LST_CurveFitType.AFTListGetIndex(curvefittypeEnums.curvefittypeXYInterpolation)
                f.BTN_PerformCurveFit.PerformClick()
                f.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspaceJctIndex = j
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(2).Mdot, 0.029071 * 0.999, 0.029071 * 1.001)
        Assert.InRange(JctResults(j).PStagOut, 24.4659 - 0.002, 24.4659 + 0.002)
    End Sub

    ' A check valve with no loss (K 0 in its window) between pipes 1 and 2, pointing from J1 to
    ' J3: with J1 at 14.7 and J3 at 20 psia, against its direction, it passes no flow (it had no
    ' element and let the gas back); with J1 at 20 and J3 at 14.7 psia it passes the flow of the
    ' two pipes alone, 100 ft of 0.1 ft by the isothermal law: 0.123277 lbm/s, J2 17.5655 psia on
    ' both sides.
    <Fact>
    Public Sub CheckValveWithNoLossClosesAgainstItsDirection()
        For Each Reversed As Boolean In {True, False}
            If MaxJctIndex > 0 Then
                ModelSavedFlag = True
                FORMMDI.MNU_FileNew()
            End If
            Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.CHECK_VALVE, 1)
            JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = If(Reversed, 14.7!, 20.0!)
            JctObj(JctIndexFromTag(3)).JPresKnown.Pressure = If(Reversed, 20.0!, 14.7!)
            SetInWindow(Of CheckValveForm)(j, Sub(f)
                                                  f.OPT_Loss_KConstant.Checked = True
                                                  f.TXT_Loss.Text = "0"
                                                  f.BTN_OK.PerformClick()
                                              End Sub)

            FORMMDI.MNU_AnalysisRun()

            Assert.True(SolverConverged, SolverMessage)
            If Reversed Then
                Assert.InRange(PipeResults(1).Mdot, -0.000001, 0.000001)
                Assert.InRange(PipeResults(2).Mdot, -0.000001, 0.000001)
            Else
                Assert.InRange(PipeResults(2).Mdot, 0.123277 * 0.999, 0.123277 * 1.001)
                Assert.InRange(JctResults(j).PStagIn, 17.5655 - 0.002, 17.5655 + 0.002)
                Assert.InRange(JctResults(j).PStagOut, 17.5655 - 0.002, 17.5655 + 0.002)
            End If
        Next Reversed
    End Sub

    ' Compressor J2 on the curve 8 - 120 mdot^2 psid (the points (0, 8), (0.1, 6.8), (0.2, 3.2))
    ' between pipes of 1 ft x 0.1 ft, J1 at 14.7 and J3 at 24 psia, above its shut-off rise: it
    ' is held closed and each pipe's free end is a dead end, whose Newton step from a choked flow
    ' swung 11.2 <-> 16.9 psia about J1's 14.7 to the iteration limit. Hand: no flow, J2 14.7 ->
    ' 24 psia.
    <Fact>
    Public Sub ClosedCompressorBetweenShortPipesConverges()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.PUMP, 1)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 14.7
        JctObj(JctIndexFromTag(3)).JPresKnown.Pressure = 24
        For p As Integer = 1 To 2
            PipeObj(p).ClearAllLengthSegments() : PipeObj(p).AddLengthSegment(1) : PipeObj(p).IsPipeDefined(True)
        Next
        SolutionData.MaxIterations = 500
        SolverEntryTests.SetCurveInWindow(Of PumpForm)(j, Sub(f)
                                                             f.BTN_PumpConfig.PerformClick()
                                                             f.BTN_OK.PerformClick()
                                                         End Sub, {New String() {"0", "8"}, New String() {"0.1", "6.8"}, New String() {"0.2", "3.2"}}, {"Pressure", "psid"})

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, -0.000001, 0.000001)
        Assert.InRange(PipeResults(2).Mdot, -0.000001, 0.000001)
        Assert.InRange(JctResults(j).PStagIn, 14.7 - 0.001, 14.7 + 0.001)
        Assert.InRange(JctResults(j).PStagOut, 24 - 0.001, 24 + 0.001)
    End Sub

    ' Graph Results' compressor vs. system curve of compressor J2 (8 - mdot^2 psid, the points (0,
    ' 8), (1, 7), (2, 4)) between pipes of 800 ft x 0.25 ft from J1 (14.7 psia, 70 deg. F) to J3
    ' (19 psia), by the Length March, over 0.2 to 2.6 lbm/s in 13 points, each a run at that fixed
    ' flow. Hand, Fanno flow marched with f by Colebrook at each point (Sutherland's viscosity),
    ' pipe 2 from the compressor's isentropic outlet temperature: pipe 1 chokes at 0.47158 lbm/s,
    ' so the third point (0.6) has no solution and ends the curve (it iterated to the limit); the
    ' rise needed is 14.7 -> 13.18718 ... 20.23792 = 7.05074 psid at 0.2 and 8.21165 ... 23.86618
    ' = 15.65453 psid at 0.4 lbm/s. The run at the operating point: 0.232168 lbm/s.
    <Fact>
    Public Sub SystemCurveEndsAtAFlowPastThePipesChokedFlow()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.PUMP, 1)
        For Each Jct As Single() In {New Single() {1, 14.7}, New Single() {3, 19}}
            With JctObj(JctIndexFromTag(CInt(Jct(0))))
                .JPresKnown.Pressure = Jct(1)
                .JPresKnown.Temperature = 70
                .IsJctDefined(False, False)
            End With
        Next
        For p As Integer = 1 To 2
            PipeObj(p).ClearAllLengthSegments() : PipeObj(p).AddLengthSegment(800) : PipeObj(p).ID = 0.25 : PipeObj(p).IsPipeDefined(True)
        Next
        SolutionData.MaxIterations = 500
        SolverEntryTests.SetCurveInWindow(Of PumpForm)(j, Sub(f)
                                                             f.BTN_PumpConfig.PerformClick()
                                                             f.BTN_OK.PerformClick()
                                                         End Sub, {New String() {"0", "8"}, New String() {"1", "7"}, New String() {"2", "4"}}, {"Pressure", "psid"})
        RunBy(Function(f) f.OPT_SolutionMethod_LengthMarch)
        Assert.InRange(PipeResults(1).Mdot, 0.232168 * 0.999, 0.232168 * 1.001)
        FORMMDI.SetActiveForm(FormGraphTabber)
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList

        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_PvS
            .lst_PvSSinglePumps.SelectedIndex = 0
            .opt_PvSFlowRangeUser.Checked = True
            .txt_PvSFlowStart.Text = "0.2"
            .txt_PvSFlowEnd.Text = "2.6"
            .cmb_PvSDataPoints.SelectedIndex = .cmb_PvSDataPoints.FindStringExact("13")
            .btn_Apply.PerformClick()
        End With

        Dim Message As String = Assert.Single(Dialogs.Messages)
        Assert.StartsWith("The solution did not converge", Message)
        Assert.DoesNotContain("500 iterations", Message)
        Dim Curve As DevExpress.XtraCharts.Series = FORMGraph.GRA_Data.Series.Cast(Of DevExpress.XtraCharts.Series)().Single(Function(s) s.LegendText = "SYSTEM")
        Assert.Equal({0.2, 0.4}, Curve.Points.Cast(Of DevExpress.XtraCharts.SeriesPoint)().Select(Function(p) Math.Round(p.NumericalArgument, 6)))
        Assert.InRange(Curve.Points(0).Values(0), 7.05074 * 0.999, 7.05074 * 1.001)
        Assert.InRange(Curve.Points(1).Values(0), 15.65453 * 0.995, 15.65453 * 1.005)
    End Sub

    ' Valve J2 on its resistance curve with the curve grid left empty (no drop at any flow, as a
    ' tab-separated file imported with the Comma separator leaves it): a valve with no loss, as one
    ' of K 0 (the run doubled the flow to 2^60 lbm/s at each call and did not end). Hand: the two
    ' pipes alone, as in CheckValveWithNoLossClosesAgainstItsDirection: 0.123277 lbm/s, J2 17.5655
    ' psia on both sides.
    <Fact>
    Public Sub ValveCurveOfNoDropIsAValveWithNoLoss()
        Dim j As Integer = BuildJunctionModel(JunctionTypeEnum.VALVE, 1)
        SolutionData.MaxIterations = 100
        SetInWindow(Of ValveForm)(j, Sub(f)
                                         f.OPT_Loss_ResistanceCurve.Checked = True
                                         f.BTN_OK.PerformClick()
                                     End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(2).Mdot, 0.123277 * 0.999, 0.123277 * 1.001)
        Assert.InRange(JctResults(j).PStagIn, 17.5655 - 0.002, 17.5655 + 0.002)
        Assert.InRange(JctResults(j).PStagOut, 17.5655 - 0.002, 17.5655 + 0.002)
    End Sub

    ' The progress window's History after a run stopped at its iteration limit (2 in the Solution
    ' Control): J1 45 psia, P1, branch J2, P2, J3 14.7 psia, air at 80 deg. F (539.67 R, mu
    ' 1.23982E-5 lbm/ft-s by Sutherland), pipes of 1250 ft x 0.08 ft, Lumped Isothermal at 80 deg.
    ' F. Hand, Newton on J2 with the isothermal law (f by Colebrook): J2 starts at 29.85 psia;
    ' iteration 1 gives the pipes 0.045860 and 0.034217 lbm/s (from none: P1's change the largest,
    ' each 1 of its flow) and moves J2 3.8153 psi (0.12782 of 29.85); iteration 2, at 33.6653 psia,
    ' 0.040081 and 0.040649 lbm/s (P2's change 0.0064315, 0.15822 of its flow, the largest) and
    ' 0.16835 psi (0.0050007). Each flow row had named P0 and shown its relative value as the
    ' absolute one.
    <Fact>
    Public Sub IterationHistoryNamesTheLargestChangesWithTheirValues()
        BuildJunctionModel(JunctionTypeEnum.BRANCH, 1)
        For Each Jct As Single() In {New Single() {1, 45}, New Single() {3, 14.7}}
            With JctObj(JctIndexFromTag(CInt(Jct(0))))
                .JPresKnown.Pressure = Jct(1)
                .JPresKnown.Temperature = 80
                .IsJctDefined(False, False)
            End With
        Next
        For p As Integer = 1 To 2
            PipeObj(p).ClearAllLengthSegments() : PipeObj(p).AddLengthSegment(1250) : PipeObj(p).ID = 0.08 : PipeObj(p).IsPipeDefined(True)
        Next
        SetSolutionControl(Sub(f)
                               f.TXT_IsothermalTemperature.Text = "80"
                               Change_ComboBox_ListIndex(f.CMB_IsothermalTemperatureUnits, "deg. F", False, False, False)
                               f.TXT_MaxIterations.Text = "2"
                               f.BTN_OK.PerformClick()
                           End Sub)
        FORMMDI.MNU_AnalysisRun()
        Assert.StartsWith("The solution did not converge", Assert.Single(Dialogs.Messages))
        Dim Rows As New List(Of String())
        Dialogs.Answer(Of HistoryForm)(Sub(f)
                                           For r As Integer = 1 To f.GRD_History.Rows - 1
                                               Rows.Add(Enumerable.Range(0, 10).Select(Function(c) f.GRD_History.get_TextMatrix(r, c)).ToArray())
                                           Next r
                                           f.BTN_Close.PerformClick()
                                       End Sub)

        FORMIterate.BTN_History.PerformClick()

        Dim Hand()() As Object = {New Object() {"Pressure", 3.8153, 0.12782, "J2"}, New Object() {"Flow", 0.04586, 1.0, "P1"}, New Object() {"Pressure", 0.16835, 0.0050007, "J2"}, New Object() {"Flow", 0.0064315, 0.15822, "P2"}}
        Assert.Equal(4, Rows.Count)
        For r As Integer = 0 To 3
            Assert.Equal({CStr(Hand(r)(0)), CStr(Hand(r)(3)), CStr(Hand(r)(3))}, {Rows(r)(0), Rows(r)(8), Rows(r)(9)})
            Assert.InRange(Double.Parse(Rows(r)(6), Globalization.CultureInfo.InvariantCulture), CDbl(Hand(r)(1)) * 0.999, CDbl(Hand(r)(1)) * 1.001)
            Assert.InRange(Double.Parse(Rows(r)(7), Globalization.CultureInfo.InvariantCulture), CDbl(Hand(r)(2)) * 0.999, CDbl(Hand(r)(2)) * 1.001)
        Next r
    End Sub

    ' Two lines side by side, each from 40 psia at 80 deg. F (539.67 R) through 200 ft of 1.2 in
    ' (smooth, A = 0.0078540 ft2) to an assigned flow of 0.05 lbm/s out: pipe 1 convective to 40
    ' deg. F (499.67 R) through an interior film of 10 Btu/hr-ft2-R, a wall of k 26 Btu/hr-ft-R and
    ' 0.15 in and an exterior film of 0.5, per ft 1/(10 pi 0.1) + ln(1.5/1.2)/(2 pi 26) + 1/(0.5 pi
    ' 0.125) = 5.41263 hr-ft-R/Btu, so T0 out = 499.67 + 40 exp(-200/(3600 x 5.41263 x 0.05 cp)) =
    ' 516.674 R (cp 0.23997); pipe 2 a constant heat flux of -20 Btu/hr-ft2, T0 out = 539.67 - 20 pi
    ' 0.1 x 200/(3600 x 0.05 cp) = 510.577 R. Hand: the march of M^2 (Shapiro's coefficients) with
    ' friction by Colebrook at each point's Re (51350 at the inlet, Sutherland's viscosity) and that
    ' heat, by RK4 in 20000 steps: P0 out 39.1078 and 39.1110 psia. Each march method ends with
    ' each line's own values.
    <Fact>
    Public Sub ConvectiveAndHeatFluxLinesToAssignedFlowsSolveInEachMarch()
        Dim Api As New AFTAPI.AFTAPIService
        For Line As Integer = 0 To 1
            Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 1 + 2 * Line, 100, 100 + 200 * Line))
            Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.FLOW_KNOWN, 2 + 2 * Line, 300, 100 + 200 * Line))
            Assert.Equal("", Api.AFTAPIAddPipe(1 + Line, 1 + 2 * Line, 2 + 2 * Line))
        Next Line
        AutoConnectAll(False)
        For Line As Integer = 0 To 1
            With JctObj(JctIndexFromTag(1 + 2 * Line))
                .JPresKnown.Pressure = 40 : .JPresKnown.PressureUnits = "psia"
                .JPresKnown.Temperature = 80 : .JPresKnown.TemperatureUnits = "deg. F"
                .IsJctDefined(False, False)
            End With
            With PipeObj(PipeIndexFromTag(1 + Line))
                .LengthUnits = "feet" : .AddLengthSegment(200) : .IDUnits = "inches" : .ID = 1.2 : .IsPipeDefined(True)
            End With
        Next Line
        ReDim SystemData.ProjectFluid(1)
        SystemData.ProjectFluid(1) = New CFluid With {.FluidName = "air"}
        SystemData.NumberOfProjectFluids = 1
        SetModelStatus(False, True, False)
        For Line As Integer = 0 To 1
            SetInWindow(Of FlowJctForm)(JctIndexFromTag(2 + 2 * Line), Sub(f)
                                                                          f.OPT_Location_Outflow.Checked = True
                                                                          f.TXT_Flow.Text = "0.05"
                                                                          Change_ComboBox_ListIndex(f.CMB_FlowUnits, "lbm/sec", False, False, False)
                                                                          f.CMB_Fluid.SelectedIndex = 0
                                                                          f.BTN_OK.PerformClick()
                                                                      End Sub)
            Dim Convective As Boolean = Line = 0
            Dialogs.Answer(Of PipeForm)(Sub(f)
                                            If Convective Then
                                                SetConvectiveGrid(f, {"10", "26", "0.15", "", "", "0.5"}, "40")
                                            Else
                                                f.CMB_HeatTransferModel.SelectedIndex = f.CMB_HeatTransferModel.AFTListGetIndex(3)
                                                f.TXT_TAmb.Text = "-20"
                                                Assert.True(Change_ComboBox_ListIndex(f.CMB_TAmbUnits, "Btu/hr-ft2", False, False, False))
                                                f.BTN_OK.PerformClick()
                                            End If
                                        End Sub)
            FORMWorkspace.WorkspacePipeIndex = PipeIndexFromTag(1 + Line)
            OpenSpecWindow()
        Next Line
        Assert.Empty(Dialogs.Messages)

        For Each Pick As Func(Of SolutionControlForm, RadioButton) In {Function(f As SolutionControlForm) f.OPT_SolutionMethod_LengthMachLimits, Function(f As SolutionControlForm) f.OPT_SolutionMethod_LengthMarch, Function(f As SolutionControlForm) f.OPT_SolutionMethod_MachMarch}
            SetSolutionControl(Sub(f)
                                   Pick(f).Checked = True
                                   f.BTN_OK.PerformClick()
                               End Sub, SolverConverged)
            FORMMDI.MNU_AnalysisRun()

            Assert.True(SolverConverged, SolverMessage)
            With PipeResults(PipeIndexFromTag(1))
                Assert.InRange(.PStag2, 39.1078 - 0.0002, 39.1078 + 0.0002)
                Assert.InRange(.TStag2, 516.674 - 0.002, 516.674 + 0.002)
            End With
            With PipeResults(PipeIndexFromTag(2))
                Assert.InRange(.PStag2, 39.111 - 0.0002, 39.111 + 0.0002)
                Assert.InRange(.TStag2, 510.577 - 0.002, 510.577 + 0.002)
            End With
        Next Pick
    End Sub

End Class
