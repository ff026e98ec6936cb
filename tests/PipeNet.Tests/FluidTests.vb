' The working fluid the solver takes from the system properties, and the steam tables behind it.
Public Class FluidTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    ' Steam at 400 deg. F (859.67 R) from 20 to 14.7 psia through a smooth pipe 200 ft long and
    ' 0.1 ft across, by hand. Isothermal compressible flow with the density and viscosity of steam at
    ' the mean pressure Pm = 17.35 psia:
    '   P1^2 - P2^2 = (G^2 Z R T / gc) (f L/D + 2 ln(P1/P2)),  G = mdot / A
    '   R = 1545.35/18.0153 = 85.78 ft-lbf/lbm-R; steam tables at 14.696 psia and 400 deg. F give
    '   v = 34.67 ft3/lbm against R T/P = 34.85, so Z = 0.9949 there and, with Z - 1 growing as P,
    '   Z = 0.9940 at Pm: Z R T = 73302 ft-lbf/lbm (rho = 2498.4/73302 = 0.03408 lbm/ft3);
    '   mu = 16.36 micro-Pa-s (steam at 0.1 MPa: 16.18 at 200 deg. C, rising 0.04 a kelvin)
    '      = 1.0993E-5 lbm/ft-s;
    '   P1^2 - P2^2 = 2880^2 - 2116.8^2 = 3.8136E6 lbf2/ft4, 2 ln(P1/P2) = 0.6158, A = 0.0078540 ft2;
    '   Colebrook (smooth) at Re = 4 mdot/(pi D mu) = 58100: f = 0.02021, f L/D = 40.42;
    '   G^2 = 3.8136E6 x 32.174 / (73302 x 41.03) = 40.79, G = 6.387 lbm/ft2-s,
    '   mdot = 6.387 x 0.0078540 = 0.0502 lbm/s.
    ' Solved as air (R = 53.35, mu = 1.739E-5 lbm/ft-s) the same pipe carries 0.0617 lbm/s.
    Private Const HandSteamFlow As Double = 0.05016

    <Fact>
    Public Sub SteamPickedInSystemPropertiesGivesTheHandFlow()
        Dim ErrorFlag As Boolean
        BuildTwoPressureModel(20, 400, 200, 0.1)

        ' Analysis, System Properties: the ASME steam tables, OK.
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(
            Sub(frm)
                frm.OPT_Database_ASME.Checked = True
                frm.BTN_OK.PerformClick()
            End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_AnalysisFluid()
        Assert.Equal("Steam", SystemData.ProjectFluid(1).FluidName)

        SolveMod.RunSolver(SolveMod.runsolverEnum.runsolverNormal, ErrorFlag, ProjectName)
        Assert.False(ErrorFlag, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, HandSteamFlow * 0.995, HandSteamFlow * 1.005)
    End Sub

    ' The steam tables against the verification values of the IAPWS-IF97 release (IAPWS R7-97(2012),
    ' tables 5, 33 and 42) in the regions a superheated steam run does not reach: the liquid
    ' (region 1), the near-critical region given by temperature and density (region 3) and the hot
    ' steam region (region 5). Results come back in English units (h Btu/lbm = kJ/kg / 2.326,
    ' cp Btu/lbm-R = kJ/kg-K / 4.1868, w ft/s, P psia, v m3/kg) and in single precision.
    <Fact>
    Public Sub SteamTablesGiveTheIF97VerificationValues()
        ' known type, value, units; known type, value, units; v (or P in MPa), h, cp, w (SI)
        Dim Points As Object()() = {
            New Object() {1, 3.0, "MPa", 2, 300.0, "deg. K", 0.00100215168, 115.331273, 4.17301218, 1507.73921},
            New Object() {2, 650.0, "deg. K", 4, 500.0, "kg/m3", 25.5837018, 1863.43019, 13.8935717, 502.005554},
            New Object() {1, 0.5, "MPa", 2, 1500.0, "deg. K", 1.3845509, 5219.76855, 2.61609445, 917.06869}}
        For Each Pt As Object() In Points
            Dim Modes() As Integer = {0, If(CInt(Pt(3)) = 4, 1, 5), 3, 14, 16}
            Dim Res(4) As Double
            Dim ErrNum As Integer = -1
            ASMEMod97.CalcASME97Props(CInt(Pt(0)), CDbl(Pt(1)), CStr(Pt(2)), CInt(Pt(3)), CDbl(Pt(4)), CStr(Pt(5)), 4, Modes, Res, FLUID.allowphaseEnum.allowphaseVaporOnly, ErrNum)
            Assert.Equal(0, ErrNum)
            Dim Got() As Double = {If(Modes(1) = 1, Res(1) * 6.894757 / 1000, Res(1)), Res(2) * 2.326, Res(3) * 4.1868, Res(4) * 0.3048}
            For k As Integer = 0 To 3
                Assert.InRange(Got(k) / CDbl(Pt(6 + k)), 1 - 0.000001, 1 + 0.000001)
            Next k
        Next Pt
    End Sub

End Class
