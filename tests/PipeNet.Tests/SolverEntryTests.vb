' The steady solver takes the pipe, junction and System Properties entries each set in its own
' window, run from Analysis, Run. Hand calculations as in SolverTests: isothermal air (R = 53.353
' ft-lbf/lbm-R, 68 deg. F = 527.67 R, mu = 1.2185E-5 lbm/ft-s, A = 0.0078540 ft2 for 0.1 ft) by
'   P1^2 - P2^2 - 2 Pm^2 (g/gc) dz/(Z R T) = (mdot/A)^2 Z R T / gc (f L/D + K + 2 ln(P1/P2)),
' f by Colebrook (smooth) at Re = mdot D/(A mu), a junction loss dP = K (mdot/A)^2 / (2 rho1 gc) at
' the density of its inlet; pipes in series solved together (bisection on the junction pressure).
' The model of SolverTests.BuildJunctionModel: 20 psia (J1), pipe 1, J2, pipe 2, 14.7 psia (J3),
' 50 ft of 0.1 ft pipe each. After System Properties' OK the fluid is the internal database's air
' (molecular weight 28.97, R = 53.343, Redlich-Kwong on Tc 132.5 K and Pc 3.77 MPa, viscosity
' 1.80419E-6 + 6.60983E-8 T - 3.86904E-11 T^2 + 1.2407E-14 T^3 Pa-s, T in K: 1.2209E-5 lbm/ft-s).
Public Class SolverEntryTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    ' Opens the property window of pipe p from the workspace; Act fills it and presses OK, with
    ' the additional loss LossK typed in its Fittings & Losses window when Act opens that.
    Private Shared Sub SetPipeInWindow(ByVal p As Integer, ByVal Act As Action(Of PipeForm), Optional ByVal LossK As String = "")
        Dialogs.Answer(Of PipeForm)(Act)
        If LossK <> "" Then Dialogs.Answer(Of AddLossPipeForm)(Sub(f)
                                                                   f.TXT_AdditionalLoss.Text = LossK
                                                                   f.BTN_OK.PerformClick()
                                                               End Sub)
        FORMWorkspace.WorkspacePipeIndex = p
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' Analysis, System Properties: Act fills the window and presses OK, and the junctions take
    ' the window's air (Yes).
    Private Shared Sub SetSystemProperties(ByVal Act As Action(Of SystemPropertiesForm_Arrow))
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(Act)
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_AnalysisFluid()
    End Sub

    ' Opens the property window of junction j from the workspace; Act fills it and opens its curve
    ' window, where the rise or loss column's parameter and units rows are set to Rows (when
    ' given, their lists closed on those items), the Points (flow, rise or loss) are typed and
    ' fitted, and OK is pressed.
    Friend Shared Sub SetCurveInWindow(Of T As Form)(ByVal j As Integer, ByVal Act As Action(Of T), ByVal Points As String()(), Optional ByVal Rows As String() = Nothing)
        Dialogs.Answer(Of T)(Act)
        Dialogs.Answer(Of CurveFitConfigurationForm)(
            Sub(f)
                PipeFormsTests.ShowTabOf(f.GRD_Data, f.TAB_Data)
                For Row As Integer = 1 To If(Rows Is Nothing, 0, 2)
                    f.GRD_Data.StartEditing(Row, 2)
                    Dim Combo As ComboBox = CType(f.GRD_Data.Editor, ComboBox)
                    Combo.SelectedIndex = Combo.FindStringExact(Rows(Row - 1))
                    GetType(ComboBox).GetMethod("OnDropDownClosed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Combo, {EventArgs.Empty})
                Next
                ' Rows 1 and 2 hold the labels and units.
                For i As Integer = 0 To Points.Length - 1
                    For Col As Integer = 1 To 2
                        f.GRD_Data.StartEditing(3 + i, Col)
                        f.GRD_Data.EditText = Points(i)(Col - 1)
                        f.GRD_Data.FinishEditing(True)
                    Next
                Next
                f.BTN_PerformCurveFit.PerformClick()
                f.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspaceJctIndex = j
        OpenSpecWindow()
        Assert.Empty(Dialogs.Messages)
    End Sub

    ' Pipe 1 of the BuildJunctionModel model (a branch J2) with an additional loss K 3 and each
    ' friction model in turn, pipe 2 smooth. Hand (K 3 + f 50/0.1 on pipe 1):
    '   explicit f 0.02: 0.109650 lbm/s (J2 17.0425 psia);
    '   frictionless (f 0): 0.150866 (J2 18.7421);
    '   Weymouth, f = 4 / (11.18 d^(1/6))^2 for d = 1.2 in = 0.030115: 0.098675 (J2 16.6518);
    '   Panhandle A, f = 4 / (7.2111 Re^0.07305)^2: Re 123790, f 0.013868: 0.118464 (J2 17.3761).
    <Fact>
    Public Sub PipeFrictionModelsTakeTheirFrictionFactors()
        For Each Model As Double() In {New Double() {frictionModels.frictionExplicit, 0.10965}, New Double() {frictionModels.Frictionless, 0.150866}, New Double() {frictionModels.frictionWeymouth, 0.098675}, New Double() {frictionModels.frictionPanhandle, 0.118464}}
            If MaxJctIndex > 0 Then
                ModelSavedFlag = True
                FORMMDI.MNU_FileNew()
            End If
            SolverTests.BuildJunctionModel(JunctionTypeEnum.BRANCH, 1)
            SetPipeInWindow(1, Sub(f)
                                   f.CMB_FrictionType.SelectedIndex = f.CMB_FrictionType.AFTListGetIndex(CInt(Model(0)))
                                   If Model(0) = frictionModels.frictionExplicit Then f.TXT_Friction.Text = "0.02"
                                   PipeFormsTests.ShowTabOf(f.BTN_Losses, f.TAB_Specs)
                                   f.BTN_Losses.PerformClick()
                                   f.BTN_OK.PerformClick()
                               End Sub, "3")

            FORMMDI.MNU_AnalysisRun()

            Assert.True(SolverConverged, SolverMessage)
            Assert.InRange(PipeResults(1).Mdot, Model(1) * 0.999, Model(1) * 1.001)
        Next
    End Sub

    ' Pipe 1 with friction design factor 1.5 and an additional loss K 2 with design factor for
    ' losses 1.25, the general component J2 K 4 with junction design factor 1.5. Hand: pipe 1 takes
    ' 1.5 f (f 0.01812 at Re 96570) and K 2.5, the component K 6: mdot = 0.092418 lbm/s, J2 17.4467
    ' -> 16.4420 psia (all factors 1: 0.10575).
    <Fact>
    Public Sub DesignFactorsMultiplyFrictionFittingsAndJunctionLoss()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.GENCOMP, 1)
        SetPipeInWindow(1, Sub(f)
                               f.TXT_DesignFactorPipe.Text = "1.5"
                               f.TXT_DesignFactorPipeLosses.Text = "1.25"
                               PipeFormsTests.ShowTabOf(f.BTN_Losses, f.TAB_Specs)
                               f.BTN_Losses.PerformClick()
                               f.BTN_OK.PerformClick()
                           End Sub, "2")
        SolverTests.SetInWindow(Of GeneralComponentForm)(j, Sub(f)
                                                                f.OPT_Loss_KConstant.Checked = True
                                                                f.TXT_Loss.Text = "4"
                                                                f.TXT_DesignFactorJct.Text = "1.5"
                                                                f.BTN_OK.PerformClick()
                                                            End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.092418 * 0.999, 0.092418 * 1.001)
        Assert.InRange(JctResults(j).PStagIn - JctResults(j).PStagOut, 1.0047 - 0.001, 1.0047 + 0.001)
    End Sub

    ' One pipe, 100 ft of 0.1 ft, 20 to 14.7 psia, its ID reduced by 25 % (scaling): solved at
    ' 0.075 ft (A = 0.0044179 ft2). Hand: Re 80070, f 0.01885, mdot = 0.057472 lbm/s (0.123277 at
    ' 0.1 ft).
    <Fact>
    Public Sub PipeIDReductionNarrowsTheSolvedPipe()
        BuildTwoPressureModel(20, 68, 100, 0.1)
        SetPipeInWindow(1, Sub(f)
                               f.CHK_Scaling.Checked = True
                               f.TXT_ScalingFactor.Text = "25"
                               f.BTN_OK.PerformClick()
                           End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.057472 * 0.999, 0.057472 * 1.001)
    End Sub

    ' Area change J2 from pipe 1 (0.1 ft) to pipe 2 of 0.07 ft (A = 0.0038485 ft2), a user K 0.6
    ' on its basis area, the upstream pipe's: on the small pipe K = 0.6 (0.07/0.1)^4 = 0.14406.
    ' Hand: mdot = 0.063401 lbm/s, J2 19.3082 -> 19.2655 psia (0.6 taken on the small pipe: 0.062455).
    <Fact>
    Public Sub AreaChangeKIsTakenOnItsBasisArea()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.AREA_CHANGE, 1)
        PipeObj(2).ID = 0.07
        PipeObj(2).IsPipeDefined(True)
        SolverTests.SetInWindow(Of AreaChangeForm)(j, Sub(f)
                                                          f.OPT_Type_User.Checked = True
                                                          f.CMB_BaseAreaType.SelectedIndex = f.CMB_BaseAreaType.AFTListGetIndex(BaseAreaTypeEnum.baseareaUpstream)
                                                          f.TXT_Loss.Text = "0.6"
                                                          f.BTN_OK.PerformClick()
                                                      End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.063401 * 0.999, 0.063401 * 1.001)
        Assert.InRange(JctResults(j).K, 0.14406 - 0.0001, 0.14406 + 0.0001)
    End Sub

    ' J1's 20 psia and 68 deg. F given as static, one pipe of 50 ft to 14.7 psia: the pipe starts
    ' at P0 = P (1 + 0.2 M^2)^3.5, T0 = T (1 + 0.2 M^2) for its inlet Mach number M = V / (1.4 R T
    ' gc)^0.5. Hand: mdot = 0.188362 lbm/s, V 234.4 ft/s, M 0.2082, P0 20.6134 psia, T0 532.24 R
    ' (as stagnation pressure 0.177292).
    <Fact>
    Public Sub StaticAssignedPressureIsTheStaticPressureAtItsPipe()
        BuildTwoPressureModel(20, 68, 50, 0.1)
        Dim j As Integer = JctIndexFromTag(1)
        SolverTests.SetInWindow(Of PressureJctForm)(j, Sub(f)
                                                           f.OPT_Stagnation_Static.Checked = True
                                                           f.BTN_OK.PerformClick()
                                                       End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.188362 * 0.999, 0.188362 * 1.001)
        Assert.InRange(JctResults(j).PStagIn, 20.6134 - 0.001, 20.6134 + 0.001)
    End Sub

    ' Valve J2 on one pipe, K 4, an exit valve (its box clicked) to 101.3529 kPa (14.7 psia): pipe
    ' 1 and the valve's loss at its inlet density. Hand: mdot = 0.147224 lbm/s (Re 153840, f
    ' 0.01647), valve inlet 16.4975 psia, rho1 0.08438 lbm/ft3, drop 1.7975 psid.
    <Fact>
    Public Sub ExitValveDischargesToItsExitPressure()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.VALVE, 0)
        SolverTests.SetInWindow(Of ValveForm)(j, Sub(f)
                                                     f.OPT_Loss_KConstant.Checked = True
                                                     f.TXT_Loss.Text = "4"
                                                     GetType(CheckBox).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.CHK_ExitValve, {EventArgs.Empty})
                                                     f.TXT_BackPressure.Text = "101.3529"
                                                     Change_ComboBox_ListIndex(f.CMB_BackPressureUnits, "kPa", False, False, False)
                                                     f.BTN_OK.PerformClick()
                                                 End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.147224 * 0.999, 0.147224 * 1.001)
        Assert.InRange(JctResults(j).PStagIn, 16.4975 - 0.002, 16.4975 + 0.002)
    End Sub

    ' Check valve J2, K 5, with the pressures reversed (J1 14.7, J3 20 psia): it closes, no flow.
    <Fact>
    Public Sub CheckValveClosesAgainstItsDirection()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.CHECK_VALVE, 1)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 14.7
        JctObj(JctIndexFromTag(3)).JPresKnown.Pressure = 20
        SolverTests.SetInWindow(Of CheckValveForm)(j, Sub(f)
                                                          f.OPT_Loss_KConstant.Checked = True
                                                          f.TXT_Loss.Text = "5"
                                                          f.BTN_OK.PerformClick()
                                                      End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(2).Mdot, -0.000001, 0.000001)
        Assert.InRange(JctResults(j).PStagOut, 19.999, 20.001)
    End Sub

    ' Special conditions stored as 2, each junction K 5: a check valve held open, a relief valve
    ' (set at 30 psia) failed open, a pressure reducing valve (10 psia) fully open without
    ' control, a heat exchanger (3 Btu/s in) without heat transfer. Each passes the flow of its
    ' K 5, the screen's of SolverTests: 0.10843 lbm/s; the heat exchanger's outlet stays at the
    ' inlet temperature.
    <Fact>
    Public Sub SpecialConditionsOpenLeaveTheLossOnly()
        For Each JType As JunctionTypeEnum In {JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.HEAT_EXCH}
            If MaxJctIndex > 0 Then
                ModelSavedFlag = True
                FORMMDI.MNU_FileNew()
            End If
            Dim j As Integer = SolverTests.BuildJunctionModel(JType, 1)
            Select Case JType
                Case JunctionTypeEnum.CHECK_VALVE
                    SolverTests.SetInWindow(Of CheckValveForm)(j, Sub(f)
                                                                      f.OPT_Loss_KConstant.Checked = True
                                                                      f.TXT_Loss.Text = "5"
                                                                      f.OPT_SpecialCondition_Open.Checked = True
                                                                      f.BTN_OK.PerformClick()
                                                                  End Sub)
                Case JunctionTypeEnum.RELIEF_VALVE
                    SolverTests.SetInWindow(Of ReliefValveForm)(j, Sub(f)
                                                                       f.OPT_ValveType_Internal.Checked = True
                                                                       f.OPT_Loss_KConstant.Checked = True
                                                                       f.TXT_Loss.Text = "5"
                                                                       f.TXT_Pressure.Text = "30"
                                                                       Change_ComboBox_ListIndex(f.CMB_PressureUnits, "psia", False, False, False)
                                                                       f.OPT_SpecialCondition_FailedOpen.Checked = True
                                                                       f.BTN_OK.PerformClick()
                                                                   End Sub)
                Case JunctionTypeEnum.CONTROL_VALVE
                    SolverTests.SetInWindow(Of ControlValveForm)(j, Sub(f)
                                                                        f.OPT_ValveType_PRV.Checked = True
                                                                        f.TXT_Control.Text = "10"
                                                                        Change_ComboBox_ListIndex(f.CMB_ControlUnits, "psia", False, False, False)
                                                                        f.OPT_Loss_K.Checked = True
                                                                        f.TXT_Loss.Text = "5"
                                                                        f.OPT_SpecialCondition_NoControl.Checked = True
                                                                        f.BTN_OK.PerformClick()
                                                                    End Sub)
                Case JunctionTypeEnum.HEAT_EXCH
                    SolverTests.SetInWindow(Of HexForm)(j, Sub(f)
                                                               f.OPT_Loss_KConstant.Checked = True
                                                               f.TXT_Loss.Text = "5"
                                                               f.TXT_Thermal_HeatFlowIn.Text = "3"
                                                               f.CMB_ThermalUnits_HeatFlowIn.Text = "Btu/s"
                                                               f.OPT_SpecialCondition_NoHeatTransfer.Checked = True
                                                               f.BTN_OK.PerformClick()
                                                           End Sub)
            End Select

            FORMMDI.MNU_AnalysisRun()

            Assert.True(SolverConverged, SolverMessage)
            Assert.InRange(PipeResults(2).Mdot, 0.10843 * 0.999, 0.10843 * 1.001)
            Assert.InRange(JctResults(j).TStagOut, 527.6, 527.7)
        Next
    End Sub

    ' Assigned flow J2 at the end of pipe 1, 0.1 lbm/s out, loss factor 5: its pressure is the
    ' pipe end's less 5 (mdot/A)^2 / (2 rho gc) at its density. Hand: pipe end 18.3813 psia (Re
    ' 104490, f 0.01783), J2 17.3984 psia (rho 0.08899 lbm/ft3, dynamic pressure 0.1966 psid).
    <Fact>
    Public Sub AssignedFlowLossFactorTakesItsDrop()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.FLOW_KNOWN, 0)
        SolverTests.SetInWindow(Of FlowJctForm)(j, Sub(f)
                                                       f.OPT_Location_Outflow.Checked = True
                                                       f.TXT_Flow.Text = "0.1"
                                                       Change_ComboBox_ListIndex(f.CMB_FlowUnits, "lbm/sec", False, False, False)
                                                       f.TXT_Loss.Text = "5"
                                                       f.CMB_Fluid.SelectedIndex = 0
                                                       f.BTN_OK.PerformClick()
                                                   End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).PStag2, 18.3813 - 0.001, 18.3813 + 0.001)
        Assert.InRange(JctResults(j).PStagIn, 17.3984 - 0.001, 17.3984 + 0.001)
    End Sub

    ' Valve J2 with a resistance curve dP = 40 mdot^2 (psid, lbm/sec), fitted in its curve window
    ' to the points (0, 0), (0.1, 0.4), (0.2, 1.6). Hand: mdot = 0.116266 lbm/s (Re 121490, f
    ' 0.01728), J2 17.8320 -> 17.2913 psia, drop 0.5407 psid.
    <Fact>
    Public Sub ValveResistanceCurveTakesItsDrop()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.VALVE, 1)
        SetCurveInWindow(Of ValveForm)(j, Sub(f)
                                              f.OPT_Loss_ResistanceCurve.Checked = True
                                              f.BTN_Constants.PerformClick()
                                              f.BTN_OK.PerformClick()
                                          End Sub, {New String() {"0", "0"}, New String() {"0.1", "0.4"}, New String() {"0.2", "1.6"}})

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.116266 * 0.999, 0.116266 * 1.001)
        Assert.InRange(JctResults(j).PStagIn - JctResults(j).PStagOut, 0.5407 - 0.001, 0.5407 + 0.001)
    End Sub

    ' The same valve curve on a valve whose reference density is user specified, 1000 kg/m3: its
    ' curve window keeps the stored units on OK.
    <Fact>
    Public Sub ValveCurveKeepsItsUserReferenceDensityUnits()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.VALVE, 1)
        With JctObj(j).JValve
            .RefDensityType = refdensityEnum.UserSpecified
            .RefDensityUserValue = 1000
            .RefDensityUserUnits = "kg/m3"
        End With
        SetCurveInWindow(Of ValveForm)(j, Sub(f)
                                              f.OPT_Loss_ResistanceCurve.Checked = True
                                              f.BTN_Constants.PerformClick()
                                              f.BTN_OK.PerformClick()
                                          End Sub, {New String() {"0", "0"}, New String() {"0.1", "0.4"}, New String() {"0.2", "1.6"}})
        Assert.Equal("kg/m3", JctObj(j).JValve.RefDensityUserUnits)
    End Sub

    ' Compressor J2 of a fixed 4 psid rise with a check valve at its discharge, 20 psia before it
    ' and 25 psia after: 24 psia cannot reach 25, and the check valve lets nothing back: no flow.
    <Fact>
    Public Sub CompressorCheckValveStopsReverseFlow()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.PUMP, 1)
        JctObj(JctIndexFromTag(3)).JPresKnown.Pressure = 25
        SolverTests.SetInWindow(Of PumpForm)(j, Sub(f)
                                                    f.OPT_Type_PressureRiseFixed.Checked = True
                                                    f.TXT_AssignedFlowPressure.Text = "4"
                                                    Change_ComboBox_ListIndex(f.CMB_FlowPressureUnits, "psid", False, False, False)
                                                    f.CHK_CheckValve.Checked = True
                                                    f.BTN_OK.PerformClick()
                                                End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, -0.000001, 0.000001)
    End Sub

    ' Compressor J2 between 14.7 and 14.7 psia, its curve the head H = 1200 - 20000 mdot^2
    ' (meters, lbm/sec; the points (0, 1200), (0.1, 1000), (0.2, 400)) typed in its curve window,
    ' adiabatic: rise rho1 g H / gc, outlet at T1 r^(0.4/1.4), at which pipe 2 carries the gas.
    ' Hand: mdot = 0.061628 lbm/s, H 1124.0 m = 3687.8 ft at rho1 0.07052 lbm/ft3, 13.7873 ->
    ' 15.5933 psia, outlet 546.56 R (the same numbers as feet: 0.033636).
    <Fact>
    Public Sub CompressorHeadCurveInMetresGivesItsRise()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.PUMP, 1)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 14.7
        SetCurveInWindow(Of PumpForm)(j, Sub(f)
                                             f.BTN_PumpConfig.PerformClick()
                                             f.BTN_OK.PerformClick()
                                         End Sub, {New String() {"0", "1200"}, New String() {"0.1", "1000"}, New String() {"0.2", "400"}}, {"Head", "meters"})
        Assert.Equal("meters", JctObj(j).JPump.PressureUnits)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.061628 * 0.999, 0.061628 * 1.001)
        Assert.InRange(JctResults(j).PStagOut, 15.5933 - 0.002, 15.5933 + 0.002)
    End Sub

    ' One pipe, 100 ft of 0.1 ft, 20 to 14.7 psia, a helical tube on a 6 inch coil (d/Dc = 0.2):
    ' Ito's turbulent coil friction f_c = f (Re (d/Dc)^2)^(1/20). Hand: Re 102890, f 0.01788 x
    ' 1.5161 = 0.02711, mdot = 0.098466 lbm/s (straight 0.123277).
    <Fact>
    Public Sub HelicalTubeTakesTheCoilFriction()
        BuildTwoPressureModel(20, 68, 100, 0.1)
        SetPipeInWindow(1, Sub(f)
                               f.CMB_Geometry.SelectedIndex = f.CMB_Geometry.AFTListGetIndex(PipeGeomEnum.pipeGeomHelical)
                               f.TXT_NonCylinder1.Text = "6"
                               Change_ComboBox_ListIndex(f.CMB_NonCylinder1Units, "inches", False, False, False)
                               f.BTN_OK.PerformClick()
                           End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.098466 * 0.999, 0.098466 * 1.001)
    End Sub

    ' J1 24 psia at 0 ft, J2 15 psia at 2500 ft (its window), 1800 ft of 0.12 ft pipe (A =
    ' 0.011310 ft2), 0.35 g in System Properties: the elevation term 2 Pm^2 (0.35) dz / (Z R T),
    ' Pm = 19.5 psia, rho_m 0.09983 lbm/ft3 (Z 0.99931), 0.6066 psi. Hand: Re 48710, f 0.02101,
    ' mdot = 0.056047 lbm/s (at 1 g 0.051679).
    <Fact>
    Public Sub SystemGravityScalesTheElevationTerm()
        BuildTwoPressureModel(24, 68, 1800, 0.12)
        JctObj(JctIndexFromTag(2)).JPresKnown.Pressure = 15
        SolverTests.SetInWindow(Of PressureJctForm)(JctIndexFromTag(2), Sub(f)
                                                                          f.TXT_Elevation.Text = "2500"
                                                                          Change_ComboBox_ListIndex(f.CMB_ElevationUnits, "feet", False, False, False)
                                                                          f.BTN_OK.PerformClick()
                                                                      End Sub)
        SetSystemProperties(Sub(f)
                                f.TXT_Gravity.Text = "0.35"
                                f.BTN_OK.PerformClick()
                            End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.056047 * 0.999, 0.056047 * 1.001)
    End Sub

    ' 14.92 to 14.7 psia, 60 ft of 0.025 ft pipe (A = 4.9087E-4 ft2), laminar below Re 5000 and
    ' turbulent above 9000 in System Properties. Hand: laminar f = 64/Re at Re 4215 (0.01518),
    ' mdot = 0.0010105 lbm/s (with 2300 and 4000: 0.0006952 at Re 2900).
    <Fact>
    Public Sub SystemTransitionReynoldsNumbersSetTheLaminarRange()
        BuildTwoPressureModel(14.92, 68, 60, 0.025)
        SetSystemProperties(Sub(f)
                                f.TXT_Laminar.Text = "5000"
                                f.TXT_Turbulent.Text = "9000"
                                f.BTN_OK.PerformClick()
                            End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.0010105 * 0.999, 0.0010105 * 1.001)
    End Sub

    ' Assigned flow J2 of 40 scfm out of pipe 1, standard conditions 15 deg. C and 101.325 kPa
    ' (14.69595 psia, 518.67 R) in System Properties: the air's density there, 14.69595 x 144 /
    ' (0.999426 x 53.343 x 518.67) = 0.076532 lbm/ft3, gives 40/60 x 0.076532 = 0.051021 lbm/s.
    <Fact>
    Public Sub StandardVolumeFlowTakesTheStandardDensity()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.FLOW_KNOWN, 0)
        SolverTests.SetInWindow(Of FlowJctForm)(j, Sub(f)
                                                       f.OPT_Location_Outflow.Checked = True
                                                       f.TXT_Flow.Text = "40"
                                                       Change_ComboBox_ListIndex(f.CMB_FlowUnits, "scfm", False, False, False)
                                                       f.CMB_Fluid.SelectedIndex = 0
                                                       f.BTN_OK.PerformClick()
                                                   End Sub)
        SetSystemProperties(Sub(f)
                                f.TXT_STPTemperature.Text = "15"
                                Change_ComboBox_ListIndex(f.CMB_STPTemperatureUnits, "deg. C", False, False, False)
                                f.TXT_STPPressure.Text = "101.325"
                                Change_ComboBox_ListIndex(f.CMB_STPPressureUnits, "kPa", False, False, False)
                                f.BTN_OK.PerformClick()
                            End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.051021 * 0.999, 0.051021 * 1.001)
    End Sub

    ' Check valve J2 with a resistance curve dP = mdot + 20 mdot^2 (psid, lbm/sec), fitted in its
    ' curve window to the points (0, 0), (0.1, 0.3), (0.2, 1.0). Hand: mdot = 0.118162 lbm/s (Re
    ' 123470, f 0.01722), J2 17.7618 -> 17.3644 psia, drop 0.3974 psid (no loss: 0.12328).
    <Fact>
    Public Sub CheckValveResistanceCurveTakesItsDrop()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.CHECK_VALVE, 1)
        SetCurveInWindow(Of CheckValveForm)(j, Sub(f)
                                                   f.OPT_Loss_ResistanceCurve.Checked = True
                                                   f.BTN_Constants.PerformClick()
                                                   f.BTN_OK.PerformClick()
                                               End Sub, {New String() {"0", "0"}, New String() {"0.1", "0.3"}, New String() {"0.2", "1.0"}})

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.118162 * 0.999, 0.118162 * 1.001)
        Assert.InRange(JctResults(j).PStagIn - JctResults(j).PStagOut, 0.3974 - 0.001, 0.3974 + 0.001)
    End Sub

    ' J1 20 psia at the rotation centerline, J2 14.7 psia 3 ft from it (its elevation, the radius),
    ' 10 ft of 0.05 ft pipe (A = 0.0019635 ft2), a rotation of 1200 rpm (125.66 rad/s) in System
    ' Properties, by the default Length March with Mach Number Limits: adiabatic flow with friction
    ' and the centrifugal field, dp = -(G^2/gc) dv - f G^2 v/(2 D gc) dx + omega^2 r dr/(v gc), v =
    ' Z R T/p, cp dT = -G^2 v dv/gc, integrated along the pipe (RK4, 2000 steps) between the
    ' stagnation pressures. Hand: mdot = 0.072104 lbm/s (M 0.3413 -> 0.5026, f 0.01655 at Re
    ' 150390; without the rotation 0.065449).
    <Fact>
    Public Sub SystemRotationAddsTheCentrifugalRise()
        BuildTwoPressureModel(20, 68, 10, 0.05)
        SolverTests.SetInWindow(Of PressureJctForm)(JctIndexFromTag(2), Sub(f)
                                                                          f.TXT_Elevation.Text = "3"
                                                                          Change_ComboBox_ListIndex(f.CMB_ElevationUnits, "feet", False, False, False)
                                                                          f.BTN_OK.PerformClick()
                                                                      End Sub)
        SetSystemProperties(Sub(f)
                                f.OPT_AccerelerationType_Rotational.Checked = True
                                f.TXT_Gravity.Text = "1200"
                                f.BTN_OK.PerformClick()
                            End Sub)

        SolverTests.RunBy(Function(f) f.OPT_SolutionMethod_LengthMachLimits)

        Assert.InRange(PipeResults(1).Mdot, 0.072104 * 0.999, 0.072104 * 1.001)
    End Sub

    ' Lumped Isothermal at 200 deg. F (659.67 R), 3 ft of 0.04 ft pipe (A = 0.0012566 ft2) of
    ' relative roughness 0.004 from 60 psia to 12 psia: the law's largest flow, where its exit
    ' pressure is P2 = G (R T/gc)^0.5, f 0.028753 (Re 312700): mdot = 0.151339 lbm/s, the exit at
    ' Mach 1/sqrt(k) = 0.84515, static 27.661 psia and 659.67 R, V = (R T gc)^0.5 = 1064.13 ft/s;
    ' the inlet's static temperature the isothermal one too.
    <Fact>
    Public Sub LumpedIsothermalExitIsTheLawsStateAtItsTemperature()
        BuildTwoPressureModel(60, 68, 3, 0.04)
        JctObj(JctIndexFromTag(2)).JPresKnown.Pressure = 12
        SetPipeInWindow(1, Sub(f)
                               f.CMB_FrictionType.SelectedIndex = f.CMB_FrictionType.AFTListGetIndex(frictionModels.frictionRelative)
                               f.TXT_Friction.Text = "0.004"
                               f.BTN_OK.PerformClick()
                           End Sub)
        Dialogs.Answer(Of SolutionControlForm)(Sub(f)
                                                   f.OPT_SolutionMethod_LumpedIsothermal.Checked = True
                                                   f.TXT_IsothermalTemperature.Text = "200"
                                                   Change_ComboBox_ListIndex(f.CMB_IsothermalTemperatureUnits, "deg. F", False, False, False)
                                                   f.BTN_OK.PerformClick()
                                               End Sub)
        FORMMDI.MNU_AnalysisSolution()

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        With PipeResults(1)
            Assert.InRange(.Mdot, 0.151339 * 0.999, 0.151339 * 1.001)
            Assert.InRange(.Mach2, 0.8451, 0.8452)
            Assert.InRange(.PStatic2, 27.661 - 0.01, 27.661 + 0.01)
            Assert.InRange(.Vel2, 1064.13 - 0.5, 1064.13 + 0.5)
            Assert.InRange(.TStatic2, 659.66, 659.68)
            Assert.InRange(.TStatic1, 659.66, 659.68)
        End With
    End Sub

    ' Spray J2 of Cd 0.7 and 0.3 in2 (CdA 0.21 in2 = 0.0014583 ft2) at the end of 50 ft of 0.1 ft
    ' pipe from 40 psia, discharging to 14.7 psia, below the critical ratio 0.5283: it passes its
    ' sonic flow mdot* = CdA P0 (k gc/(R T0))^0.5 (2/2.4)^3 at its inlet's P0, where the pipe's
    ' isothermal law at that flow arrives: mdot = 0.182959 lbm/s, P0 37.6375 psia (by CdA (2 rho
    ' dP)^0.5 it would pass 0.26793, by the nozzle law below the critical ratio 0.17589).
    <Fact>
    Public Sub SprayStopsAtItsSonicFlow()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.SPRAY, 0)
        JctObj(JctIndexFromTag(1)).JPresKnown.Pressure = 40
        SolverTests.SetInWindow(Of SprayForm)(j, Sub(f)
                                                     f.OPT_Geometry_SprayNozzle.Checked = True
                                                     f.OPT_Loss_CdSpray.Checked = True
                                                     f.TXT_Loss.Text = "0.7"
                                                     f.TXT_FlowArea.Text = "0.3"
                                                     f.CMB_FlowAreaUnits.Text = "inches2"
                                                     f.TXT_BackPressure.Text = "14.7"
                                                     f.CMB_BackPressureUnits.Text = "psia"
                                                     f.TXT_BackTemperature.Text = "68"
                                                     f.CMB_BackTemperatureUnits.Text = "deg. F"
                                                     f.BTN_OK.PerformClick()
                                                 End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.182959 * 0.999, 0.182959 * 1.001)
        Assert.InRange(JctResults(j).PStagIn, 37.6375 - 0.005, 37.6375 + 0.005)
        Assert.True(JctResults(j).Choked)
    End Sub

    ' Branch J2 between pipe 1 (from 20 psia) and pipe 2 (to 14.7 psia), and pipe 3 from it to a
    ' check valve J4 (K 2) held shut by 43.5 psia (J5) beyond pipe 4, 50 ft of 0.1 ft each, by the
    ' default Length March with Mach Number Limits: Fanno flow in pipes 1 and 2 (f at each inlet),
    ' mdot = 0.123637 lbm/s, J2 at P0 17.5636 psia where pipe 1 arrives at 17.2603 psia static.
    ' Pipes 3 and 4 carry no flow: J2's inlet is pipe 1's end, J4's inlet and outlet its
    ' stagnation pressures.
    <Fact>
    Public Sub JunctionInletStateIsThatOfThePipesBringingFlowIn()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.BRANCH, 1)
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.CHECK_VALVE, 4, 300, 300))
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.PRESSURE_KNOWN, 5, 300, 500))
        Assert.Equal("", Api.AFTAPIAddPipe(3, 2, 4))
        Assert.Equal("", Api.AFTAPIAddPipe(4, 4, 5))
        AutoConnectAll(False)
        For p As Integer = 3 To 4
            PipeObj(p).LengthUnits = "feet" : PipeObj(p).AddLengthSegment(50) : PipeObj(p).IDUnits = "feet" : PipeObj(p).ID = 0.1 : PipeObj(p).IsPipeDefined(True)
        Next p
        With JctObj(JctIndexFromTag(5))
            .JPresKnown.Pressure = 43.5 : .JPresKnown.PressureUnits = "psia" : .JPresKnown.Temperature = 68 : .JPresKnown.TemperatureUnits = "deg. F" : .IsJctDefined(False, False)
        End With
        Dim jc As Integer = JctIndexFromTag(4)
        SolverTests.SetInWindow(Of CheckValveForm)(jc, Sub(f)
                                                           f.OPT_Loss_KConstant.Checked = True
                                                           f.TXT_Loss.Text = "2"
                                                           f.BTN_OK.PerformClick()
                                                       End Sub)

        SolverTests.RunBy(Function(f) f.OPT_SolutionMethod_LengthMachLimits)

        Assert.InRange(PipeResults(1).Mdot, 0.123637 * 0.999, 0.123637 * 1.001)
        Assert.InRange(JctResults(j).PStagIn, 17.5636 - 0.002, 17.5636 + 0.002)
        Assert.InRange(JctResults(j).PStaticIn, 17.2603 - 0.002, 17.2603 + 0.002)
        Assert.InRange(JctResults(jc).PStaticIn, 17.5636 - 0.002, 17.5636 + 0.002)
        Assert.InRange(JctResults(jc).PStaticOut, 43.499, 43.501)
    End Sub

    ' Assigned pressure J2 of 14.7 psia receiving pipe 1 from J1 (20 psia, 68 deg. F) and pipes 2
    ' and 3 from J3 and J4 (20 psia at 140 and 32 deg. F), 50 ft of 0.1 ft each, the isothermal law
    ' at each inlet's temperature: 0.177292, 0.163600 and 0.185341 lbm/s; the gas arriving at J2,
    ' mixed by its enthalpy (cp constant): 537.375 R (77.70 deg. F).
    <Fact>
    Public Sub OutflowBoundaryReceivesTheMixOfItsInflows()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.PRESSURE_KNOWN, 2)
        For Each Jct As String() In {New String() {"2", "14.7", "68"}, New String() {"3", "20", "140"}, New String() {"4", "20", "32"}}
            SolverTests.SetInWindow(Of PressureJctForm)(JctIndexFromTag(CInt(Jct(0))), Sub(f)
                                                                                          f.TXT_Pressure.Text = Jct(1)
                                                                                          Change_ComboBox_ListIndex(f.CMB_PressureUnits, "psia", False, False, False)
                                                                                          f.TXT_Temperature.Text = Jct(2)
                                                                                          Change_ComboBox_ListIndex(f.CMB_TemperatureUnits, "deg. F", False, False, False)
                                                                                          f.BTN_OK.PerformClick()
                                                                                      End Sub)
        Next

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot + Math.Abs(PipeResults(2).Mdot) + Math.Abs(PipeResults(3).Mdot), 0.526233 * 0.999, 0.526233 * 1.001)
        Assert.InRange(JctResults(j).TStagIn, 537.375 - 0.02, 537.375 + 0.02)
    End Sub

    ' The model of SystemGravityScalesTheElevationTerm (J2 at 2500 ft in its window, 0.35 g), with
    ' pipe 1's window opened and closed by its OK after J2's: the pipe keeps its ends at the
    ' junctions' elevations, 0.056047 lbm/s (level: 0.0583).
    <Fact>
    Public Sub PipeWindowKeepsItsEndsAtTheJunctionElevations()
        BuildTwoPressureModel(24, 68, 1800, 0.12)
        JctObj(JctIndexFromTag(2)).JPresKnown.Pressure = 15
        SolverTests.SetInWindow(Of PressureJctForm)(JctIndexFromTag(2), Sub(f)
                                                                          f.TXT_Elevation.Text = "2500"
                                                                          Change_ComboBox_ListIndex(f.CMB_ElevationUnits, "feet", False, False, False)
                                                                          f.BTN_OK.PerformClick()
                                                                      End Sub)
        SetPipeInWindow(1, Sub(f) f.BTN_OK.PerformClick())
        Assert.Equal(2500.0!, PipeObj(1).PipeElevationFeet(2))
        SetSystemProperties(Sub(f)
                                f.TXT_Gravity.Text = "0.35"
                                f.BTN_OK.PerformClick()
                            End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.056047 * 0.999, 0.056047 * 1.001)
    End Sub

    ' Exit orifice J2 of Cd 0.7 and 0.5 in2 (CdA 0.35 in2 = 0.0024306 ft2) at the end of 50 ft of
    ' 0.1 ft pipe from 20 psia, set in its window: it discharges by the compressible nozzle law
    ' from its inlet's P0 and T0 (527.67 R), as the spray of SprayStopsAtItsSonicFlow. To 101.325
    ' kPa (r 0.8205): 0.114110 lbm/s at P0 17.9102 psia (by CdA (2 rho dP)^0.5 0.120960 at
    ' 17.6557); to 50 kPa (r 0.4275, below 0.5283) its sonic flow at its P0: 0.137449 at 16.9653
    ' (by CdA (2 rho dP)^0.5 0.176313 at 14.7692).
    <Fact>
    Public Sub ExitOrificeByCdStopsAtItsSonicFlow()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.ORIFICE, 0)
        SolverTests.SetInWindow(Of OrificeForm)(j, Sub(f)
                                                       f.OPT_OrificeType_User.Checked = True
                                                       f.OPT_Loss_Cd.Checked = True
                                                       f.TXT_Loss.Text = "0.7"
                                                       f.OPT_FlowAreaType_Area.Checked = True
                                                       f.TXT_FlowArea.Text = "0.5"
                                                       f.CMB_FlowAreaUnits.Text = "inches2"
                                                       GetType(CheckBox).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.CHK_ExitOrifice, {EventArgs.Empty})
                                                       f.TXT_BackPressure.Text = "101.325"
                                                       Change_ComboBox_ListIndex(f.CMB_BackPressureUnits, "kPa", False, False, False)
                                                       f.BTN_OK.PerformClick()
                                                   End Sub)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.11411 * 0.999, 0.11411 * 1.001)
        Assert.InRange(JctResults(j).PStagIn, 17.9102 - 0.005, 17.9102 + 0.005)
        Assert.False(JctResults(j).Choked)

        ' the exit pressure lowered to 50 kPa in the window, OK to clearing the results
        Dialogs.Answer(Of OrificeForm)(Sub(f)
                                           f.TXT_BackPressure.Text = "50"
                                           f.BTN_OK.PerformClick()
                                       End Sub)
        Dialogs.Answer(Of GeneralOptionsForm)(Sub(f) f.BTN_OK.PerformClick())
        FORMWorkspace.WorkspaceJctIndex = j
        OpenSpecWindow()
        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.137449 * 0.999, 0.137449 * 1.001)
        Assert.InRange(JctResults(j).PStagIn, 16.9653 - 0.005, 16.9653 + 0.005)
        Assert.True(JctResults(j).Choked)
    End Sub

    ' Graph Results' compressor vs. system curve of compressor J2 (9 - 40 mdot^2 psid) between pipes
    ' of 700 ft x 0.2 ft from J1 (14.7 psia, 80 deg. F) to J3 (20 psia), by the Length March with
    ' its two segments, over 0.2 to 0.28 lbm/s in 9 points, each a run at that fixed flow. Hand,
    ' adiabatic Fanno flow marched in M^2 (f by Colebrook at each point, Sutherland's viscosity),
    ' pipe 2 from the compressor's isentropic outlet temperature: the rise needed is 18.5094 psid
    ' at 0.25 and 22.4167 psid at 0.27 lbm/s; pipe 1 chokes at 0.278553 lbm/s, so 0.28 has no
    ' solution and ends the curve at once.
    <Fact>
    Public Sub LengthMarchHoldsItsAccuracyUpToChoking()
        Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.PUMP, 1)
        With JctObj(JctIndexFromTag(1))
            .JPresKnown.Pressure = 14.7
            .JPresKnown.Temperature = 80
            .IsJctDefined(False, False)
        End With
        JctObj(JctIndexFromTag(3)).JPresKnown.Pressure = 20
        For p As Integer = 1 To 2
            PipeObj(p).ClearAllLengthSegments() : PipeObj(p).AddLengthSegment(700) : PipeObj(p).ID = 0.2 : PipeObj(p).IsPipeDefined(True)
        Next
        SetCurveInWindow(Of PumpForm)(j, Sub(f)
                                             f.BTN_PumpConfig.PerformClick()
                                             f.BTN_OK.PerformClick()
                                         End Sub, {New String() {"0", "9"}, New String() {"0.2", "7.4"}, New String() {"0.4", "2.6"}}, {"Pressure", "psid"})
        SolverTests.RunBy(Function(f) f.OPT_SolutionMethod_LengthMarch)
        FORMMDI.SetActiveForm(FormGraphTabber)
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList

        With FORMGraphData
            .tab_Specs.SelectedTabPage = .tab_PvS
            .lst_PvSSinglePumps.SelectedIndex = 0
            .opt_PvSFlowRangeUser.Checked = True
            .txt_PvSFlowStart.Text = "0.2"
            .txt_PvSFlowEnd.Text = "0.28"
            .cmb_PvSDataPoints.SelectedIndex = .cmb_PvSDataPoints.FindStringExact("9")
            .btn_Apply.PerformClick()
        End With

        Dim Message As String = Assert.Single(Dialogs.Messages)
        Assert.StartsWith("The solution did not converge in", Message)
        Assert.DoesNotContain("50000 iterations", Message)
        Dim Curve As DevExpress.XtraCharts.Series = FORMGraph.GRA_Data.Series.Cast(Of DevExpress.XtraCharts.Series)().Single(Function(s) s.LegendText = "SYSTEM")
        Assert.Equal(0.27, Math.Round(Curve.Points.Last().NumericalArgument, 6))
        Assert.InRange(Curve.Points(5).Values(0), 18.5094 * 0.995, 18.5094 * 1.005)
        Assert.InRange(Curve.Points(7).Values(0), 22.4167 * 0.995, 22.4167 * 1.005)
    End Sub

    ' A cooled pipe, by the default Length March with Mach Number Limits in its 2 segments: 2 ft of
    ' 0.599 in (A = 0.0019570 ft2), smooth, air from 100 psia at 150 deg. F (609.67 R) to 99.5 psia,
    ' convection to 35 deg. F (494.67 R) through films of 500 Btu/hr-ft2-R and a wall of k 30 and
    ' 0.358 in: per ft 1/(500 pi 0.049917) + ln(0.6575/0.2995)/(2 pi 30) + 1/(500 pi 0.10958) =
    ' 0.022735 hr-ft-R/Btu. The flow search's first flows (about 0.009 lbm/s, 5.7 NTU a 1 ft
    ' segment) are too strong for one RK4 step. Hand (1-D perfect-gas flow with friction, f by
    ' Colebrook at each point's Re, and heat UA (Ta - T0), 4000 steps): mdot = 0.129296 lbm/s, heat
    ' -1.94483 Btu/s (e-NTU the same).
    <Fact>
    Public Sub CooledPipeSolvesInTheDefaultSegments()
        BuildTwoPressureModel(100, 150, 2, 0.599 / 12)
        JctObj(JctIndexFromTag(2)).JPresKnown.Pressure = 99.5
        SetPipeInWindow(1, Sub(f) SolverTests.SetConvectiveGrid(f, {"500", "30", "0.358", "", "", "500"}))

        SolverTests.RunBy(Function(f) f.OPT_SolutionMethod_LengthMachLimits)

        Assert.InRange(PipeResults(1).Mdot, 0.129296 * 0.999, 0.129296 * 1.001)
        Assert.InRange(PipeResults(1).Q, -1.94483 * 1.002, -1.94483 * 0.998)
    End Sub

    ' Air from J1 (P1 psia, T1 deg. F) through pipe 1 of L x D ft, explicit f Ff and convection to
    ' TAmb deg. F through Grid (SolverTests.SetConvectiveGrid), to J2 at P2 psia, run by the method Pick.
    Private Shared Sub RunConvectivePipe(ByVal P1 As Single, ByVal T1 As Single, ByVal P2 As Single, ByVal L As Single, ByVal D As Single, ByVal Ff As String, ByVal Grid() As String, ByVal TAmb As String, ByVal Pick As Func(Of SolutionControlForm, RadioButton))
        BuildTwoPressureModel(P1, T1, L, D)
        JctObj(JctIndexFromTag(2)).JPresKnown.Pressure = P2
        SetPipeInWindow(1, Sub(f)
                               f.CMB_FrictionType.SelectedIndex = f.CMB_FrictionType.AFTListGetIndex(frictionModels.frictionExplicit)
                               f.TXT_Friction.Text = Ff
                               SolverTests.SetConvectiveGrid(f, Grid, TAmb)
                           End Sub)
        SolverTests.RunBy(Pick)
    End Sub

    ' A strongly cooled pipe by the default Length March with Mach Number Limits in its 2 segments:
    ' air from 30 psia at 300 deg. F to 26 psia, 200 ft of 0.06 ft, f 0.02, convection to 32 deg. F
    ' (491.67 R) through films of 15 and 20 Btu/hr-ft2-R and a wall of k 26 and 0.1 in: per ft
    ' 1/(15 pi 0.06) + ln(0.038333/0.03)/(2 pi 26) + 1/(20 pi 0.076667) = 0.56277 hr-ft-R/Btu, 8
    ' NTU a segment. Hand (1-D perfect-gas flow with friction and heat UA (Ta - T0), RK4 in 4000
    ' steps): mdot = 0.0257568 lbm/s, T0 out the ambient's, heat -1.65645 Btu/s, its end at 26 psia.
    <Fact>
    Public Sub StronglyCooledPipeReachesItsAmbientInTheDefaultSegments()
        RunConvectivePipe(30, 300, 26, 200, 0.06, "0.02", {"15", "26", "0.1", "", "", "20"}, "32", Function(f) f.OPT_SolutionMethod_LengthMachLimits)

        Assert.InRange(PipeResults(1).Mdot, 0.0257568 * 0.9999, 0.0257568 * 1.0001)
        Assert.InRange(PipeResults(1).TStag2, 491.66, 491.68)
        Assert.InRange(PipeResults(1).Q, -1.65645 * 1.0001, -1.65645 * 0.9999)
        Assert.InRange(PipeResults(1).PStag2, 25.9999, 26.0001)
    End Sub

    ' A heated pipe by the Mach Number March: air from 35 psia at 60 deg. F to 30 psia, 150 ft of
    ' 0.08 ft, f 0.018, convection to 400 deg. F through films of 8 and 12 Btu/hr-ft2-R and a wall
    ' of k 26 and 0.12 in (0.76398 hr-ft-R/Btu per ft, 3.65 NTU), its Mach number rising from
    ' 0.0611 to 0.0915 in three increments of 0.01. Hand as above: mdot = 0.0622583 lbm/s, T0 out
    ' 850.838 R (391.168 deg. F), heat 4.94762 Btu/s.
    <Fact>
    Public Sub HeatedPipeMarchesInMachNumberStepsToItsHandTemperature()
        RunConvectivePipe(35, 60, 30, 150, 0.08, "0.018", {"8", "26", "0.12", "", "", "12"}, "400", Function(f) f.OPT_SolutionMethod_MachMarch)

        Assert.InRange(PipeResults(1).Mdot, 0.0622583 * 0.9999, 0.0622583 * 1.0001)
        Assert.InRange(PipeResults(1).TStag2, 850.83 - 0.02, 850.84 + 0.02)
        Assert.InRange(PipeResults(1).Q, 4.94762 * 0.9999, 4.94762 * 1.0001)
    End Sub

    ' A heat exchanger whose loss is its tubes' friction (its tube data in its record) with 7
    ' thermal sections, in the base and in a child made by Create Child, where its heat rate is
    ' 5: loading the base and then the child gives the child's heat rate with the tube length and
    ' the sections that follow the tube data.
    <Fact>
    Public Sub ChildScenarioKeepsTheHeatExchangersTubeData()
        Dim Manager As ScenarioMgrControl = WorkspaceScenarioTests.ModelWithAChild("Child", 3, Build:=
            Sub()
                Dim j As Integer = SolverTests.BuildJunctionModel(JunctionTypeEnum.HEAT_EXCH, 1)
                With JctObj(j).JHeatExch
                    .LossType = 4
                    .TubeLengthPerPass = 12
                    .NumThermalHexSections = 7
                End With
            End Sub)
        JctObj(JctIndexFromTag(2)).JHeatExch.HeatRate = 5
        Dim Tree As TreeView = Manager.TVW_Scenarios
        Tree.SelectedNode = Tree.Nodes(0)
        Manager.LoadSelectedScenario(Tree, True)
        Assert.Equal(0!, JctObj(JctIndexFromTag(2)).JHeatExch.HeatRate)
        Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
        Manager.LoadSelectedScenario(Tree, True)
        With JctObj(JctIndexFromTag(2)).JHeatExch
            Assert.Equal({5.0!, 12.0!, 7.0!}, {.HeatRate, .TubeLengthPerPass, CSng(.NumThermalHexSections)})
        End With
        Assert.Empty(Dialogs.Messages)
    End Sub

End Class
