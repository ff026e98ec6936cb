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

End Class
