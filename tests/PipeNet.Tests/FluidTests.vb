' The working fluid the solver takes from the system properties, the steam tables behind it, and
' the fluid database's fluids as the Database menu's fluid editor makes them.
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

    ' The model above with steam picked, then an assigned flow J3 added, drawing 0.02 lbm/s from J1
    ' through a second such pipe 1000 ft long, typed in its window: its Fluid list offers "Steam",
    ' and with steam picked OK makes it defined. Hand, as above: Re 23160, f 0.02497,
    ' Z 0.9939 at Pm = 17.44 psia, P3 = 14.888 psia at the pipe's end (static; with the inlet
    ' velocity head of 0.018 psi taken off J1's 20 psia and the outlet's 0.024 psi added, 14.889
    ' stagnation).
    <Fact>
    Public Sub AssignedFlowTypedWithSteamIsDefinedAndRuns()
        Dim Listed As String() = Nothing
        BuildTwoPressureModel(20, 400, 200, 0.1)
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(
            Sub(frm)
                frm.OPT_Database_ASME.Checked = True
                frm.BTN_OK.PerformClick()
            End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_AnalysisFluid()
        Dim Api As New AFTAPI.AFTAPIService
        Assert.Equal("", Api.AFTAPIAddJctByCoords(JunctionTypeEnum.FLOW_KNOWN, 3, 100, 400))
        Assert.Equal("", Api.AFTAPIAddPipe(2, 1, 3))
        AutoConnectAll(False)
        With PipeObj(PipeIndexFromTag(2))
            .LengthUnits = "feet" : .AddLengthSegment(1000) : .IDUnits = "feet" : .ID = 0.1 : .IsPipeDefined(True)
        End With

        Dialogs.Answer(Of FlowJctForm)(
            Sub(f)
                Listed = f.CMB_Fluid.Items.Cast(Of Object).Select(Function(i) f.CMB_Fluid.GetItemText(i)).ToArray()
                f.OPT_Location_Outflow.Checked = True
                f.TXT_Flow.Text = "0.02"
                Change_ComboBox_ListIndex(f.CMB_FlowUnits, "lbm/sec", False, False, False)
                Change_ComboBox_ListIndex(f.CMB_Fluid, "Steam", False, False, False)
                f.BTN_OK.PerformClick()
            End Sub)
        FORMWorkspace.WorkspaceJctIndex = JctIndexFromTag(3)
        OpenSpecWindow()
        Assert.Equal({"Steam"}, Listed)
        Assert.Equal("Steam", JctObj(JctIndexFromTag(3)).JFlowKnown.FluidName)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(PipeIndexFromTag(2)).Mdot, 0.02 * 0.9999, 0.02 * 1.0001)
        Assert.InRange(JctResults(JctIndexFromTag(3)).PStagIn, 14.888 - 0.01, 14.888 + 0.01)
    End Sub

    ' A gas of molecular weight 28.9647 (R = 53.353) whose density table gives 0.0850 lbm/ft3 at
    ' 14.7 psia and 0.1200 at 20 psia at 68 deg. F (each a straight line in deg. F), the Table state
    ' model picked in System Properties, from 20 to 14.7 psia through 50 ft of 0.1 ft pipe. Hand: at
    ' Pm = 17.35 psia rho = 0.0850 + 0.0350 x 2.65/5.3 = 0.1025 lbm/ft3, Z R T = Pm/rho = 24375
    ' ft-lbf/lbm; mu 1.2185E-5 lbm/ft-s (air's, the fluid has no viscosity curve), Re 200540, f
    ' 0.01563: mdot = 0.19192 lbm/s (as an ideal gas 0.17729).
    <Fact>
    Public Sub DensityTableStateModelIsSolvedWithItsTable()
        BuildTwoPressureModel(20, 68, 50, 0.1)
        With SystemData.ProjectFluid(1)
            .FluidName = "Table gas"
            .MolecularWeight = 28.9647!
            .TemperatureUnits = "deg. F"
            .ReDimDensityArrays(2, 2)
            .PropertyUnits(fluidPropertyTypeEnum.fluidPropertyDensityTable) = "lbm/ft3"
            .CurveFitType(fluidPropertyTypeEnum.fluidPropertyDensityTable) = curvefittypeEnums.curvefittypePolynomial
            .Pressure_DensityUnits = "psia"
            .DensityTablePressurePoint(0) = 14.7
            .DensityTablePressurePoint(1) = 20
            For Each Curve As Single() In {New Single() {0, 0.0850, -0.000161}, New Single() {1, 0.12, -0.000227}}
                .CurveFitConstant(fluidPropertyTypeEnum.fluidPropertyDensityTable, 0, CInt(Curve(0))) = Curve(1) - 68 * Curve(2)
                .CurveFitConstant(fluidPropertyTypeEnum.fluidPropertyDensityTable, 1, CInt(Curve(0))) = Curve(2)
            Next Curve
        End With

        ' Analysis, System Properties: the Table state model, OK.
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(
            Sub(frm)
                frm.CMB_EquationOfState.SelectedIndex = frm.CMB_EquationOfState.AFTListGetIndex(StateModelEnum.StateModelTable)
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisFluid()
        Assert.Equal(StateModelEnum.StateModelTable, SystemData.StateModel)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.19192 * 0.999, 0.19192 * 1.001)
    End Sub

    ' A Chempak mixture of 70 % nitrogen and 30 % methane by mass made in Create Mixture, behind the
    ' Chempak licence check (the licence stand-ins refuse it, and the test grants the licence), from
    ' 20 to 14.7 psia at 68 deg. F through 50 ft of 0.1 ft pipe. Hand: mole fractions 0.5720 and
    ' 0.4280, M = 22.890, R = 67.513 ft-lbf/lbm-R; mu by Wilke's rule from 17.56 and 11.07 micro-Pa-s
    ' = 14.98 micro-Pa-s = 1.0064E-5 lbm/ft-s; Re 200870, f 0.01562; as an ideal gas mdot = 0.15877
    ' lbm/s (Z of about 0.999 at 17.35 psia adds 0.05 %). Solved as air it is 0.1773.
    <Fact>
    Public Sub ChempakMixtureIsSolvedMixedByItsFractions()
        BuildTwoPressureModel(20, 68, 50, 0.1)

        ' Analysis, System Properties: Chempak, mass fractions, Create Mixture, OK.
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(
            Sub(frm)
                frm.OPT_Database_Chempak.Checked = True
                ChempakStatus = 1
                frm.BTN_CreateMixture.Enabled = True
                frm.OPT_MixtureFraction_Mass.Checked = True
                Dialogs.Answer(Of CreateMixtureForm)(
                    Sub(mf)
                        mf.TXT_NewMixtureName.Text = "Gas"
                        Try
                            For Each Part As String() In {New String() {"nitrogen", "70"}, New String() {"methane", "30"}}
                                For Each Item As ListViewItem In mf.LVW_AvailableFluids.Items
                                    Item.Selected = (Item.Text = Part(0))
                                Next Item
                                mf.CMB_Fraction.Text = Part(1)
                                mf.BTN_AddtoMixture.PerformClick()
                            Next Part
                            mf.BTN_OK.PerformClick()
                        Finally
                            mf.Close()
                        End Try
                    End Sub)
                frm.BTN_CreateMixture.PerformClick()
                frm.BTN_OK.PerformClick()
            End Sub)
        FORMMDI.MNU_AnalysisFluid()
        Assert.Equal(2, SystemData.ProjectFluid(1).CPNumFluidsInMixture)

        FORMMDI.MNU_AnalysisRun()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.1588 * 0.997, 0.1588 * 1.003)
    End Sub

    ' Database, Fluid, Add New Fluid: a gas of molecular weight 44.01 with viscosity 0.025, 0.030
    ' and 0.035 centipoise and cp 0.19, 0.215 and 0.24 Btu/lbm-R at 0, 200 and 400 deg. F, given
    ' by the fit type FitType (Typed types more before the fit), OK'd; AfterAdd (the fluid list
    ' window, the new fluid selected) follows.
    Private Shared Sub AddFluid(ByVal FitType As curvefittypeEnums, Optional ByVal AfterAdd As Action(Of FluidEditListForm) = Nothing, Optional ByVal Typed As Action(Of CurveFitConfigurationForm) = Nothing)
        Dialogs.Answer(Of FluidEditListForm)(Sub(f)
                                                 f.BTN_AddFluid.PerformClick()
                                                 If AfterAdd IsNot Nothing Then AfterAdd(f)
                                                 f.BTN_Close.PerformClick()
                                             End Sub)
        Dialogs.Answer(Of CurveFitConfigurationForm)(
            Sub(f)
                f.TXT_Name.Text = "Gas 44.01"
                f.TXT_MinTemp.Text = "0"
                f.TXT_MaxTemp.Text = "400"
                f.GRD_Data.StartEditing(2, 3)
                Dim Units As ComboBox = CType(f.GRD_Data.Editor, ComboBox)
                Units.SelectedIndex = Units.FindStringExact("centipoise")
                Units.DroppedDown = False
                For Each Row As String() In {New String() {"3", "0", "0.025", "0.19"}, New String() {"4", "200", "0.030", "0.215"}, New String() {"5", "400", "0.035", "0.24"}}
                    For Col As Integer = 1 To 3
                        f.GRD_Data.StartEditing(CInt(Row(0)), If(Col = 1, 1, Col + 1))
                        f.GRD_Data.EditText = Row(Col)
                        f.GRD_Data.FinishEditing(True)
                    Next
                Next
                If Typed IsNot Nothing Then Typed(f)
                f.LST_CurveFitType.SelectedIndex = f.LST_CurveFitType.AFTListGetIndex(FitType)
                f.BTN_PerformCurveFit.PerformClick()
                f.TAB_Data.SelectedTab = f.TAB_EnthalpyData
                f.GRD_FluidConstants.StartEditing(1, 1)
                f.GRD_FluidConstants.EditText = "44.01"
                f.GRD_FluidConstants.FinishEditing(True)
                f.TXT_RefTemp.Text = "77"
                f.TXT_RefEnthalpy.Text = "0"
                f.BTN_OK.PerformClick()
                If f.Visible Then f.BTN_Cancel.PerformClick()
            End Sub)
    End Sub

    ' The gas of AddFluid by Interpolated X-Y Data, picked in System Properties, from 30 to 14.7
    ' psia at 100 deg. F through 80 ft of 0.08 ft smooth pipe. Hand (isothermal ideal gas): R =
    ' 35.114 ft-lbf/lbm-R, mu = 0.0275 centipoise = 1.8479E-5 lbm/ft-s, Re 156130, f 0.016423:
    ' mdot = 0.181284 lbm/s (with air's viscosity, 1.2748E-5 lbm/ft-s, 0.188081). Its cp, 0.2025
    ' Btu/lbm-R at 100 deg. F, does not enter the isothermal flow.
    <Fact>
    Public Sub FluidOfInterpolatedDataRunsWithItsOwnViscosity()
        BuildTwoPressureModel(30, 100, 80, 0.08)
        AddFluid(curvefittypeEnums.curvefittypeXYInterpolation)
        FORMMDI.MNU_DatabaseFluid()
        Assert.Empty(Dialogs.Messages)
        RunWithGas()

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.181284 * 0.9995, 0.181284 * 1.0005)
    End Sub

    ' System Properties: the gas of AddFluid picked (with StateModel when given), OK; Analysis, Run.
    Private Shared Sub RunWithGas(Optional ByVal StateModel As StateModelEnum = 0)
        Dialogs.Answer(Of SystemPropertiesForm_Arrow)(
            Sub(frm)
                frm.OPT_Database_RENVEVIAStandard.Checked = True
                For Each Item As ListViewItem In frm.LVW_AvailableFluids.Items
                    Item.Selected = (Item.Text = "Gas 44.01")
                Next
                frm.BTN_Add.PerformClick()
                If StateModel > 0 Then frm.CMB_EquationOfState.SelectedIndex = frm.CMB_EquationOfState.AFTListGetIndex(StateModel)
                frm.BTN_OK.PerformClick()
            End Sub)
        Dialogs.AnswerMessage(DialogResult.Yes)
        Dialogs.AnswerMessage(DialogResult.Yes)
        FORMMDI.MNU_AnalysisFluid()
        FORMMDI.MNU_AnalysisRun()
    End Sub

    ' The gas of AddFluid by Interpolated X-Y Data (no table), then Change Fluid Data and OK with
    ' nothing changed: its viscosity column keeps its data (0.03 centipoise at 200 deg. F) and the
    ' run gives the hand flow of FluidOfInterpolatedDataRunsWithItsOwnViscosity, 0.181284 lbm/s.
    <Fact>
    Public Sub ChangeFluidDataKeepsTheDataOfAFluidWithNoTables()
        Dim Viscosity As String = Nothing
        BuildTwoPressureModel(30, 100, 80, 0.08)
        AddFluid(curvefittypeEnums.curvefittypeXYInterpolation, Sub(f) f.BTN_ChangeFluidConstants.PerformClick())
        Dialogs.Answer(Of CurveFitConfigurationForm)(
            Sub(f)
                Viscosity = f.GRD_Data.TextMatrix(4, 2)
                f.BTN_OK.PerformClick()
                If f.Visible Then f.BTN_Cancel.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseFluid()
        Assert.Empty(Dialogs.Messages)
        RunWithGas()

        Assert.Equal("0.03", Viscosity)
        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.181284 * 0.9995, 0.181284 * 1.0005)
    End Sub

    ' The density table typed: 0.1296, 0.1026, 0.0864 lbm/ft3 at 14.7 psia and 0.2646, 0.2095,
    ' 0.1764 at 30 psia (0, 200, 400 deg. F).
    Private Shared Sub TypeDensityTable(ByVal f As CurveFitConfigurationForm)
        For Each Cell As String() In {New String() {"1", "14.7"}, New String() {"2", "30"}}
            f.GRD_PressDensity.StartEditing(CInt(Cell(0)), 1)
            f.GRD_PressDensity.EditText = Cell(1)
            f.GRD_PressDensity.FinishEditing(True)
        Next
        For Each Cell As String() In {New String() {"18", "0.1296", "0.1026", "0.0864"}, New String() {"19", "0.2646", "0.2095", "0.1764"}}
            For Row As Integer = 3 To 5
                f.GRD_Data.StartEditing(Row, CInt(Cell(0)))
                f.GRD_Data.EditText = Cell(Row - 2)
                f.GRD_Data.FinishEditing(True)
            Next
        Next
    End Sub

    ' The gas of AddFluid by Interpolated X-Y Data with a density table at 14.7 and 30 psia (0.1296,
    ' 0.1026, 0.0864 and 0.2646, 0.2095, 0.1764 lbm/ft3 at 0, 200, 400 deg. F), the Table state model,
    ' from 30 to 14.7 psia at 100 deg. F through 80 ft of 0.08 ft pipe. Hand: rho 0.11610 and 0.23705
    ' lbm/ft3 at 100 deg. F, linear in P; (P1 - P2) rho(Pm) = G^2/gc (f L/2D + ln(rho1/rho2)),
    ' rho(Pm) 0.176575, Re 162740, f 0.016288: mdot = 0.188952 lbm/s (as an ideal gas 0.181284).
    <Fact>
    Public Sub DensityTableOfInterpolatedDataIsSolvedWithItsTable()
        BuildTwoPressureModel(30, 100, 80, 0.08)
        AddFluid(curvefittypeEnums.curvefittypeXYInterpolation, Nothing, AddressOf TypeDensityTable)
        FORMMDI.MNU_DatabaseFluid()
        RunWithGas(StateModelEnum.StateModelTable)

        Assert.True(SolverConverged, SolverMessage)
        Assert.InRange(PipeResults(1).Mdot, 0.188952 * 0.9995, 0.188952 * 1.0005)
    End Sub

    ' The gas of AddFluid given a critical pressure of 50 psia, critical temperature 540.33 deg. F
    ' (1000 R) and acentric factor 0.2, by the three-parameter state model, from 30 to 14.7 psia
    ' at 100 deg. F. Hand: Tr 0.55967, B0 -0.98512, B1 -1.82986, Z = 1 + (B0 + 0.2 B1) Pr/Tr =
    ' -0.448 at 30 psia (0.290 at 14.7): the density at the inlet is negative and there is no
    ' flow to find. The run is not converged (it was, with a NaN flow).
    <Fact>
    Public Sub NegativeDensityOfAStateModelIsNotConverged()
        BuildTwoPressureModel(30, 100, 80, 0.08)
        AddFluid(curvefittypeEnums.curvefittypeXYInterpolation, Nothing,
            Sub(f)
                For Each Cell As String() In {New String() {"3", "50"}, New String() {"4", "540.33"}, New String() {"5", "0.2"}}
                    f.GRD_FluidConstants.StartEditing(CInt(Cell(0)), 1)
                    f.GRD_FluidConstants.EditText = Cell(1)
                    f.GRD_FluidConstants.FinishEditing(True)
                Next
            End Sub)
        FORMMDI.MNU_DatabaseFluid()
        RunWithGas(StateModelEnum.StateModelThreeParameter)

        Assert.False(SolverConverged)
    End Sub

    ' The gas of AddFluid by polynomials, then Change Fluid Data: molecular weight 28, OK. The fluid
    ' has no General Equation data, so it is changed with no warning.
    <Fact>
    Public Sub ChangeFluidDataOfAPolynomialFluidGivesNoWarning()
        Dim Stored As Single
        AddFluid(curvefittypeEnums.curvefittypePolynomial, Sub(f)
                                                                f.BTN_ChangeFluidConstants.PerformClick()
                                                                Stored = f.CurrentFluidObj.MolecularWeight
                                                            End Sub)
        Dialogs.Answer(Of CurveFitConfigurationForm)(
            Sub(f)
                f.TAB_Data.SelectedTab = f.TAB_EnthalpyData
                f.GRD_FluidConstants.StartEditing(1, 1)
                f.GRD_FluidConstants.EditText = "28"
                f.GRD_FluidConstants.FinishEditing(True)
                f.BTN_OK.PerformClick()
                If f.Visible Then f.BTN_Cancel.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseFluid()
        Assert.Empty(Dialogs.Messages)
        Assert.Equal(28.0!, Stored)
    End Sub

    ' Database, Fluid, Add New Fluid: density at 20 psia and enthalpy at 15 psia typed in the
    ' pressure grids of the Enthalpy Data tab title their first data columns (8 and 18).
    <Fact>
    Public Sub TablePressuresTitleTheirDataColumns()
        Dim Titles As String() = Nothing
        Dialogs.Answer(Of FluidEditListForm)(Sub(f)
                                                 f.BTN_AddFluid.PerformClick()
                                                 f.BTN_Close.PerformClick()
                                             End Sub)
        Dialogs.Answer(Of CurveFitConfigurationForm)(
            Sub(f)
                f.TAB_Data.SelectedTab = f.TAB_EnthalpyData
                For Each Cell As Object() In {New Object() {f.GRD_PressDensity, "20"}, New Object() {f.GRD_PressEnthalpy, "15"}}
                    Cell(0).StartEditing(1, 1)
                    Cell(0).EditText = Cell(1)
                    Cell(0).FinishEditing(True)
                Next
                Titles = {f.GRD_Data.TextMatrix(0, 8), f.GRD_Data.TextMatrix(0, 18)}
                f.BTN_Cancel.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseFluid()
        Assert.Equal({"H @ P=15", "Rho @ P=20"}, Titles)
    End Sub

    ' The gas of AddFluid with the density table of TypeDensityTable, reopened by Change Fluid Data:
    ' its density columns (4 and 5 after temperature, viscosity and cp) are titled by their
    ' pressures.
    <Fact>
    Public Sub ReopenedFluidTitlesItsTableColumnsWithTheirPressures()
        Dim Titles As String() = Nothing
        AddFluid(curvefittypeEnums.curvefittypeXYInterpolation, Sub(f) f.BTN_ChangeFluidConstants.PerformClick(), AddressOf TypeDensityTable)
        Dialogs.Answer(Of CurveFitConfigurationForm)(
            Sub(f)
                Titles = {f.GRD_Data.TextMatrix(0, 4), f.GRD_Data.TextMatrix(0, 5)}
                f.BTN_Cancel.PerformClick()
            End Sub)
        FORMMDI.MNU_DatabaseFluid()
        Assert.Equal({"Rho @ P=14.7", "Rho @ P=30"}, Titles)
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

    ' Thermal conductivity of steam above the critical temperature, by the IAPS 1985 formulation
    ' of the IF97 supplementary release, by hand at 700 K and 200 kg/m3: Tbar = 700/647.26 =
    ' 1.081482, rhobar = 200/317.7 = 0.629525; dilute gas 0.057825, background 0.076182; critical
    ' part with dT = |Tbar - 1| + 0.00308976 = 0.084572, Q = 2 + 0.0822994/dT^0.6 = 2.362294 and,
    ' Tbar being above 1, S = 1/dT = 11.824286: 0.042160. Sum 0.176167 W/m-K = 0.101856
    ' Btu/hr-ft-R (x 0.578176).
    <Fact>
    Public Sub SteamConductivityAboveTheCriticalTemperatureIsTheIAPS85Value()
        Dim Modes() As Integer = {0, 12}
        Dim Res(1) As Double
        Dim ErrNum As Integer = -1
        ASMEMod97.CalcASME97Props(2, 700.0, "deg. K", 4, 200.0, "kg/m3", 1, Modes, Res, FLUID.allowphaseEnum.allowphaseVaporOnly, ErrNum)
        Assert.Equal(0, ErrNum)
        Assert.InRange(Res(1), 0.101856 * 0.9999, 0.101856 * 1.0001)
    End Sub

    ' The bulk modulus K = rho (dP/drho) at constant temperature in region 3 (700 K, 200 kg/m3), by
    ' the pressures the same tables give at 199.5 and 200.5 kg/m3.
    <Fact>
    Public Sub SteamBulkModulusInRegion3IsRhoTimesDPByDRho()
        Dim ErrNum As Integer = -1
        Dim P(2) As Double
        Dim Rho() As Double = {199.5, 200.5, 200.0}
        Dim Res(1) As Double
        For k As Integer = 0 To 1
            ASMEMod97.CalcASME97Props(2, 700.0, "deg. K", 4, Rho(k), "kg/m3", 1, {0, 1}, Res, FLUID.allowphaseEnum.allowphaseVaporOnly, ErrNum)
            Assert.Equal(0, ErrNum)
            P(k) = Res(1)
        Next k
        ASMEMod97.CalcASME97Props(2, 700.0, "deg. K", 4, 200.0, "kg/m3", 1, {0, 18}, Res, FLUID.allowphaseEnum.allowphaseVaporOnly, ErrNum)
        Assert.Equal(0, ErrNum)
        Dim Hand As Double = 200.0 * (P(1) - P(0)) / 1.0
        Assert.InRange(Res(1), Hand * 0.999, Hand * 1.001)
    End Sub

End Class
