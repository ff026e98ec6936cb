' Turns the solver's stored pipe and junction results into output numbers and text, one parameter
' for every object at a time. PipeValue and JctValue compute a single value in solver units from
' PipeResults, JctResults and the object data, and report its ValueKindEnum through a ByRef
' argument. The Get...OutputVars readers loop over the objects, may replace the value with a
' transient step's, and hand value and kind to ConvertFromSolver with the caller's Units. The
' valve, tank, pump and heat exchanger readers fill Values by list position from an ObjIndex list
' and leave special marker values unconverted. Smaller helpers give ambient pressure with
' elevation, head-to-pressure factors, pipe densities, a pump curve's rise, text-only parameters,
' sizing results and fluid fractions.
Option Compare Text
Option Explicit On

''' <summary>
''' The solver's result readers: the output, graph, visual report, Excel and goal seek code ask
''' for one parameter of every pipe or junction at a time, in the units they name.
''' </summary>
Partial Module SolveMod

    ''' <summary>
    ''' The physical kind of a value, set by PipeValue, JctValue and the summary readers, which
    ''' picks the unit converter in ConvertFromSolver. kNone marks a dimensionless value (Mach,
    ''' friction factor, K) that is never converted. Differences have kinds of their own because a
    ''' pressure or temperature difference has no offset or gauge shift, while an absolute pressure
    ''' or temperature does.
    ''' </summary>
    Private Enum ValueKindEnum
        kNone = 0
        kPressure
        kPressureDiff
        kTemperature
        kTempDiff
        kMassFlow
        kVolFlow
        kVelocity
        kDensity
        kLength
        kArea
        kEnthalpy
        kViscosity
        kPressureGradient
        kHeatRate
        kFraction
        kSpecificVolume
        kHeatFlux
        kConvection
        kVolume
        kMass
        kEnergy
        kConductivity
        kSpecificHeat
        kTime
    End Enum

    ''' <summary>
    ''' Converts a value in solver units to Units. An empty Units leaves the solver value. PAmb
    ''' is the ambient pressure (psia) used for gauge pressure units.
    ''' </summary>
    Private Function ConvertFromSolver(ByVal Value As Double, ByVal Kind As ValueKindEnum, ByVal Units As String, Optional ByVal PAmb As Single = -1) As Double
        Dim F As Double

        ' Option Compare Text makes this test of "None" case-insensitive, so "none" or "NONE" also
        ' returns the solver value untouched. A blank or all-space Units string does the same,
        ' which is how callers ask for solver units.
        If Len(Trim(Units)) = 0 Or Units = "None" Then Return Value
        Select Case Kind
            Case ValueKindEnum.kPressure
                ' Pressures and temperatures cannot be converted by a single factor because of
                ' zero offsets and gauge units, so they go to their own converters. The value
                ' passes through Single here, so only about seven significant digits survive. PAmb
                ' of -1 is passed on when the caller has no ambient pressure.
                Return ConvertPressure(CSng(Value), "", Units, PAmb)
            Case ValueKindEnum.kTemperature
                Return ConvertTemperature(CSng(Value), "", Units)
            Case ValueKindEnum.kPressureDiff
                F = Convert_To_psid(Units)
            Case ValueKindEnum.kTempDiff
                F = Convert_To_DeltaRankine(Units)
            Case ValueKindEnum.kMassFlow
                F = Convert_To_lbm_s(Units)
            Case ValueKindEnum.kVolFlow
                F = Convert_To_CFS(Units)
            Case ValueKindEnum.kVelocity
                F = Convert_to_FPS(Units)
            Case ValueKindEnum.kDensity
                F = Convert_To_lbm_ft3(Units)
            Case ValueKindEnum.kLength
                F = Convert_To_Feet(Units)
            Case ValueKindEnum.kArea
                F = Convert_To_Feet_Squared(Units)
            Case ValueKindEnum.kEnthalpy
                ' Enthalpy multiplies by its factor, while the other linear kinds below divide by
                ' theirs, so the two kinds of factor run in opposite directions.
                Return Value * Convert_From_Btu_p_lbm(Units)
            Case ValueKindEnum.kViscosity
                F = Convert_To_lbm_p_sec_ft(Units)
            Case ValueKindEnum.kPressureGradient
                F = Convert_To_PsiaPerFt(Units)
            Case ValueKindEnum.kHeatRate
                F = Convert_To_Btu_p_s(Units)
            Case ValueKindEnum.kFraction
                F = Convert_To_Decimal(Units)
            Case ValueKindEnum.kSpecificVolume
                F = Convert_To_ft3_lbm(Units)
            Case ValueKindEnum.kHeatFlux
                F = Convert_To_Btu_p_s_ft2(Units)
            Case ValueKindEnum.kConvection
                F = Convert_To_Btu_p_hr_ft2_R(Units)
            Case ValueKindEnum.kVolume
                F = Convert_To_Feet_Cubed(Units)
            Case ValueKindEnum.kMass
                F = Convert_To_lbm(Units)
            Case ValueKindEnum.kEnergy
                ' Energy goes from Btu to Units through the kW-hr factor of each, so any unit that
                ' converter knows can be reached without a direct Btu table.
                Return Value * Convert_To_kW_hr("Btu") / Convert_To_kW_hr(Units)
            Case ValueKindEnum.kConductivity
                F = Convert_To_Btu_p_hr_ft_R(Units)
            Case ValueKindEnum.kSpecificHeat
                F = Convert_To_Btu_p_lbm_R(Units)
            Case ValueKindEnum.kTime
                F = Convert_To_seconds(Units)
            ' kNone and any kind not listed keep the value as it is.
            Case Else
                Return Value
        End Select
        ' A factor of 0 leaves the value in solver units instead of dividing by zero. Otherwise
        ' the value is divided by the factor: a value of 24 with a factor of 12 comes out as 2.
        If F = 0 Then Return Value
        Return Value / F
    End Function

    ''' <summary>One pipe output parameter in solver units, and its kind for unit conversion.</summary>
    Private Function PipeValue(ByVal p As Integer, ByVal ParamID As Integer, ByRef Kind As ValueKindEnum) As Double
        ' Read before the Select so the specific-heat parameters can return it; the length and end
        ' elevations are shared by the gradient, loss-coefficient, grade-line and heat-transfer
        ' cases.
        Dim Cp As Double = GasCp()
        Dim L As Double = PipeObj(p).LengthTotalFeet
        Dim z1 As Double = PipeObj(p).PipeElevationFeet(1)
        Dim z2 As Double = PipeObj(p).PipeElevationFeet(2)

        ' Kind is ByRef and the readers reuse one variable across all objects, so it is cleared
        ' first; a dimensionless case that never sets it would otherwise inherit the previous
        ' pipe's kind and be converted wrongly.
        Kind = ValueKindEnum.kNone
        With PipeResults(p)
            Select Case ParamID
                ' Volumetric flow is mass flow over the density at that end. With Mdot 2 lbm/s,
                ' Rho1 0.1 and Rho2 0.05, inlet flow is 20, outlet flow 40, and the average uses
                ' the mean density 0.075 to give 26.67 ft3/s. A zero density gives 0 through
                ' SafeDiv.
                Case PipeOutputParameters.OUT_PIPE_Q_IN : Kind = ValueKindEnum.kVolFlow : Return SafeDiv(.Mdot, .Rho1)
                Case PipeOutputParameters.OUT_PIPE_Q_OUT : Kind = ValueKindEnum.kVolFlow : Return SafeDiv(.Mdot, .Rho2)
                Case PipeOutputParameters.OUT_PIPE_Q_AVG : Kind = ValueKindEnum.kVolFlow : Return SafeDiv(.Mdot, (.Rho1 + .Rho2) / 2)
                Case PipeOutputParameters.OUT_PIPE_MDOT : Kind = ValueKindEnum.kMassFlow : Return .Mdot
                Case PipeOutputParameters.OUT_PIPE_V_IN : Kind = ValueKindEnum.kVelocity : Return .Vel1
                Case PipeOutputParameters.OUT_PIPE_V_OUT : Kind = ValueKindEnum.kVelocity : Return .Vel2
                Case PipeOutputParameters.OUT_PIPE_V_AVG : Kind = ValueKindEnum.kVelocity : Return (.Vel1 + .Vel2) / 2
                Case PipeOutputParameters.OUT_PIPE_P_IN : Kind = ValueKindEnum.kPressure : Return .PStatic1
                Case PipeOutputParameters.OUT_PIPE_P_OUT : Kind = ValueKindEnum.kPressure : Return .PStatic2
                Case PipeOutputParameters.OUT_PIPE_P_AVG : Kind = ValueKindEnum.kPressure : Return (.PStatic1 + .PStatic2) / 2
                Case PipeOutputParameters.OUT_PIPE_PO_IN : Kind = ValueKindEnum.kPressure : Return .PStag1
                Case PipeOutputParameters.OUT_PIPE_PO_OUT : Kind = ValueKindEnum.kPressure : Return .PStag2
                Case PipeOutputParameters.OUT_PIPE_PO_AVG : Kind = ValueKindEnum.kPressure : Return (.PStag1 + .PStag2) / 2
                Case PipeOutputParameters.OUT_PIPE_PMAX : Kind = ValueKindEnum.kPressure : Return Math.Max(.PStatic1, .PStatic2)
                Case PipeOutputParameters.OUT_PIPE_PMIN : Kind = ValueKindEnum.kPressure : Return Math.Min(.PStatic1, .PStatic2)
                ' Dynamic pressure is taken at the inlet only: stagnation less static.
                Case PipeOutputParameters.OUT_PIPE_PDYN : Kind = ValueKindEnum.kPressureDiff : Return .PStag1 - .PStatic1
                Case PipeOutputParameters.OUT_PIPE_DP : Kind = ValueKindEnum.kPressureDiff : Return .PStatic1 - .PStatic2
                Case PipeOutputParameters.OUT_PIPE_DPF : Kind = ValueKindEnum.kPressureDiff : Return .DPFriction
                Case PipeOutputParameters.OUT_PIPE_DPC : Kind = ValueKindEnum.kPressureDiff : Return .DPFittings
                ' The acceleration loss is what remains of the stagnation drop after friction,
                ' fittings and gravity. A drop of 5 psid with 3 of friction, 1 of fittings and 0.5
                ' of gravity leaves 0.5 psid.
                Case PipeOutputParameters.OUT_PIPE_DPA : Kind = ValueKindEnum.kPressureDiff : Return (.PStag1 - .PStag2) - .DPFriction - .DPFittings - .DPGravity
                Case PipeOutputParameters.OUT_PIPE_DPG : Kind = ValueKindEnum.kPressureDiff : Return .DPGravity
                Case PipeOutputParameters.OUT_PIPE_DPO : Kind = ValueKindEnum.kPressureDiff : Return .PStag1 - .PStag2
                ' Gradients are the drops over the pipe's total length; a zero-length pipe gives 0
                ' instead of an infinite gradient.
                Case PipeOutputParameters.OUT_PIPE_DPODX : Kind = ValueKindEnum.kPressureGradient : Return SafeDiv(.PStag1 - .PStag2, L)
                Case PipeOutputParameters.OUT_PIPE_DPFDX : Kind = ValueKindEnum.kPressureGradient : Return SafeDiv(.DPFriction, L)
                Case PipeOutputParameters.OUT_PIPE_DPGDX : Kind = ValueKindEnum.kPressureGradient : Return SafeDiv(.DPGravity, L)
                ' Grade lines add pressure head to the end elevation: psi times 144 gives lbf/ft2,
                ' over density in lbm/ft3 gives feet. At z1 10 ft, 14.7 psia and 0.075 lbm/ft3 the
                ' head is 14.7*144/0.075 = 28224 ft, so the hydraulic grade is 28234 ft.
                Case PipeOutputParameters.OUT_PIPE_HGL_IN : Kind = ValueKindEnum.kLength : Return z1 + SafeDiv(.PStatic1 * 144, .Rho1)
                Case PipeOutputParameters.OUT_PIPE_HGL_OUT : Kind = ValueKindEnum.kLength : Return z2 + SafeDiv(.PStatic2 * 144, .Rho2)
                Case PipeOutputParameters.OUT_PIPE_EGL_IN : Kind = ValueKindEnum.kLength : Return z1 + SafeDiv(.PStag1 * 144, .Rho1)
                Case PipeOutputParameters.OUT_PIPE_EGL_OUT : Kind = ValueKindEnum.kLength : Return z2 + SafeDiv(.PStag2 * 144, .Rho2)
                Case PipeOutputParameters.OUT_PIPE_T_IN : Kind = ValueKindEnum.kTemperature : Return .TStatic1
                Case PipeOutputParameters.OUT_PIPE_T_OUT : Kind = ValueKindEnum.kTemperature : Return .TStatic2
                Case PipeOutputParameters.OUT_PIPE_T_AVG : Kind = ValueKindEnum.kTemperature : Return (.TStatic1 + .TStatic2) / 2
                Case PipeOutputParameters.OUT_PIPE_TO_IN : Kind = ValueKindEnum.kTemperature : Return .TStag1
                Case PipeOutputParameters.OUT_PIPE_TO_OUT : Kind = ValueKindEnum.kTemperature : Return .TStag2
                Case PipeOutputParameters.OUT_PIPE_TO_AVG : Kind = ValueKindEnum.kTemperature : Return (.TStag1 + .TStag2) / 2
                Case PipeOutputParameters.OUT_PIPE_DTO : Kind = ValueKindEnum.kTempDiff : Return .TStag1 - .TStag2
                ' Enthalpies come from the fluid model at each end's pressure and temperature
                ' rather than from stored results, so they always match the solved end states;
                ' static uses static values, stagnation uses stagnation ones.
                Case PipeOutputParameters.OUT_PIPE_ENTH_IN : Kind = ValueKindEnum.kEnthalpy : Return FluidEnthalpy(.PStatic1, .TStatic1)
                Case PipeOutputParameters.OUT_PIPE_ENTH_OUT : Kind = ValueKindEnum.kEnthalpy : Return FluidEnthalpy(.PStatic2, .TStatic2)
                Case PipeOutputParameters.OUT_PIPE_ENTH_AVG : Kind = ValueKindEnum.kEnthalpy : Return (FluidEnthalpy(.PStatic1, .TStatic1) + FluidEnthalpy(.PStatic2, .TStatic2)) / 2
                Case PipeOutputParameters.OUT_PIPE_ENTHO_IN : Kind = ValueKindEnum.kEnthalpy : Return FluidEnthalpy(.PStag1, .TStag1)
                Case PipeOutputParameters.OUT_PIPE_ENTHO_OUT : Kind = ValueKindEnum.kEnthalpy : Return FluidEnthalpy(.PStag2, .TStag2)
                Case PipeOutputParameters.OUT_PIPE_ENTHO_AVG : Kind = ValueKindEnum.kEnthalpy : Return (FluidEnthalpy(.PStag1, .TStag1) + FluidEnthalpy(.PStag2, .TStag2)) / 2
                Case PipeOutputParameters.OUT_PIPE_DENTHO : Kind = ValueKindEnum.kEnthalpy : Return FluidEnthalpy(.PStag1, .TStag1) - FluidEnthalpy(.PStag2, .TStag2)
                Case PipeOutputParameters.OUT_PIPE_RHO_IN : Kind = ValueKindEnum.kDensity : Return .Rho1
                Case PipeOutputParameters.OUT_PIPE_RHO_OUT : Kind = ValueKindEnum.kDensity : Return .Rho2
                Case PipeOutputParameters.OUT_PIPE_RHO_AVG : Kind = ValueKindEnum.kDensity : Return (.Rho1 + .Rho2) / 2
                Case PipeOutputParameters.OUT_PIPE_RHO_O_IN : Kind = ValueKindEnum.kDensity : Return FluidDensity(.PStag1, .TStag1)
                Case PipeOutputParameters.OUT_PIPE_RHO_O_OUT : Kind = ValueKindEnum.kDensity : Return FluidDensity(.PStag2, .TStag2)
                Case PipeOutputParameters.OUT_PIPE_RHO_O_AVG : Kind = ValueKindEnum.kDensity : Return FluidDensity((.PStag1 + .PStag2) / 2, .TStag1)
                'the viscosity at the inlet's stagnation state (.Mu), at the outlet's and at their average
                Case PipeOutputParameters.OUT_PIPE_MU_IN : Kind = ValueKindEnum.kViscosity : Return .Mu
                Case PipeOutputParameters.OUT_PIPE_MU_OUT : Kind = ValueKindEnum.kViscosity : Return GasViscosity(.TStag2, .PStag2)
                Case PipeOutputParameters.OUT_PIPE_MU_AVG : Kind = ValueKindEnum.kViscosity : Return GasViscosity((.TStag1 + .TStag2) / 2, (.PStag1 + .PStag2) / 2)
                Case PipeOutputParameters.OUT_PIPE_CP_IN, PipeOutputParameters.OUT_PIPE_CP_OUT, PipeOutputParameters.OUT_PIPE_CP_AVG : Kind = ValueKindEnum.kSpecificHeat : Return Cp
                Case PipeOutputParameters.OUT_PIPE_A_IN : Kind = ValueKindEnum.kVelocity : Return .Sonic1
                Case PipeOutputParameters.OUT_PIPE_A_OUT : Kind = ValueKindEnum.kVelocity : Return .Sonic2
                Case PipeOutputParameters.OUT_PIPE_A_AVG : Kind = ValueKindEnum.kVelocity : Return (.Sonic1 + .Sonic2) / 2
                ' Mach numbers, friction factor and the other returns below with no Kind stay
                ' kNone and are never unit converted.
                Case PipeOutputParameters.OUT_PIPE_MACH_IN : Return .Mach1
                Case PipeOutputParameters.OUT_PIPE_MACH_OUT : Return .Mach2
                Case PipeOutputParameters.OUT_PIPE_MACH_AVG : Return (.Mach1 + .Mach2) / 2
                Case PipeOutputParameters.OUT_PIPE_FF : Return .Ff
                'mdot D / (A mu) with the viscosity of the same end
                Case PipeOutputParameters.OUT_PIPE_RN_IN : Return .Re
                ' At the same mass flow, diameter and area the Reynolds number scales inversely
                ' with viscosity, so the inlet value is rescaled by the ratio of viscosities: Re
                ' 100000 with inlet viscosity 1.2E-5 and outlet 1.5E-5 gives 80000 at the outlet.
                Case PipeOutputParameters.OUT_PIPE_RN_OUT : Return SafeDiv(.Re * .Mu, GasViscosity(.TStag2, .PStag2))
                Case PipeOutputParameters.OUT_PIPE_RN_AVG : Return SafeDiv(.Re * .Mu, GasViscosity((.TStag1 + .TStag2) / 2, (.PStag1 + .PStag2) / 2))
                ' A ratio of GasRz at the end state to FluidRg, so it has no unit kind.
                Case PipeOutputParameters.OUT_PIPE_Z_IN : Return GasRz(.PStatic1, .TStatic1) / FluidRg
                Case PipeOutputParameters.OUT_PIPE_Z_OUT : Return GasRz(.PStatic2, .TStatic2) / FluidRg
                Case PipeOutputParameters.OUT_PIPE_Z_AVG : Return GasRz((.PStatic1 + .PStatic2) / 2, (.TStatic1 + .TStatic2) / 2) / FluidRg
                'the gas's conductivity (FluidConductivity, Btu/sec-ft-R) in Btu/hr-ft-R
                Case PipeOutputParameters.OUT_PIPE_KT_IN : Kind = ValueKindEnum.kConductivity : Return FluidConductivity(.TStatic1, .PStatic1) * 3600
                Case PipeOutputParameters.OUT_PIPE_KT_OUT : Kind = ValueKindEnum.kConductivity : Return FluidConductivity(.TStatic2, .PStatic2) * 3600
                Case PipeOutputParameters.OUT_PIPE_KT_AVG : Kind = ValueKindEnum.kConductivity : Return FluidConductivity((.TStatic1 + .TStatic2) / 2, (.PStatic1 + .PStatic2) / 2) * 3600
                Case PipeOutputParameters.OUT_PIPE_GAMMA_IN, PipeOutputParameters.OUT_PIPE_GAMMA_OUT, PipeOutputParameters.OUT_PIPE_GAMMA_AVG : Return FluidGamma
                ' Friction loss coefficient f L / D on the reduced solver diameter: f 0.02, L 100
                ' ft and D 0.5 ft give K = 4; the total adds the fittings' K. A zero diameter
                ' gives 0 for the friction part.
                Case PipeOutputParameters.OUT_PIPE_KF : Return SafeDiv(.Ff * L, PipeObj(p).IDFeet(diaChangeEnum.diaSolverReduced))
                Case PipeOutputParameters.OUT_PIPE_KC : Return .KFittings
                Case PipeOutputParameters.OUT_PIPE_KTOTAL : Return SafeDiv(.Ff * L, PipeObj(p).IDFeet(diaChangeEnum.diaSolverReduced)) + .KFittings
                Case PipeOutputParameters.OUT_PIPE_L : Kind = ValueKindEnum.kLength : Return L
                ' Length, diameter, area and roughness come from the pipe object, not the results,
                ' in feet-based solver units.
                Case PipeOutputParameters.OUT_PIPE_D : Kind = ValueKindEnum.kLength : Return PipeObj(p).IDFeet(diaChangeEnum.diaSolver)
                Case PipeOutputParameters.OUT_PIPE_AREA : Kind = ValueKindEnum.kArea : Return PipeObj(p).Area(diaChangeEnum.diaSolver)
                Case PipeOutputParameters.OUT_PIPE_EPS : Kind = ValueKindEnum.kLength : Return PipeObj(p).eps(diaChangeEnum.diaSolver)
                ' Residence time is length over the absolute mean velocity, so reverse flow still
                ' gives a positive time: 100 ft with end velocities of -20 and -30 ft/s gives
                ' 100/25 = 4 s. No flow gives 0.
                Case PipeOutputParameters.OUT_PIPE_RESIDENCE : Kind = ValueKindEnum.kTime : Return SafeDiv(L, Math.Abs((.Vel1 + .Vel2) / 2))
                Case PipeOutputParameters.OUT_PIPE_ELEV_IN : Kind = ValueKindEnum.kLength : Return z1
                Case PipeOutputParameters.OUT_PIPE_ELEV_OUT : Kind = ValueKindEnum.kLength : Return z2
                ' Ambient pressure at each end is found from that end's own elevation.
                Case PipeOutputParameters.OUT_PIPE_PAMBIENT_IN : Kind = ValueKindEnum.kPressure : Return GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, CSng(z1), 0)
                Case PipeOutputParameters.OUT_PIPE_PAMBIENT_OUT : Kind = ValueKindEnum.kPressure : Return GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, CSng(z2), 0)
                ' Both the solution status and the special condition report the pipe's solver
                ' special condition value.
                Case PipeOutputParameters.OUT_PIPE_SOLUTION_STATUS, PipeOutputParameters.OUT_PIPE_SPECIAL_COND : Return PipeObj(p).SpecialConditionSolver
                Case PipeOutputParameters.OUT_PIPE_SV_IN : Kind = ValueKindEnum.kSpecificVolume : Return SafeDiv(1, .Rho1)
                Case PipeOutputParameters.OUT_PIPE_SV_OUT : Kind = ValueKindEnum.kSpecificVolume : Return SafeDiv(1, .Rho2)
                Case PipeOutputParameters.OUT_PIPE_SV_AVG : Kind = ValueKindEnum.kSpecificVolume : Return (SafeDiv(1, .Rho1) + SafeDiv(1, .Rho2)) / 2
                'flow energy: the mass flow times the stagnation enthalpy
                Case PipeOutputParameters.OUT_PIPE_E_IN : Kind = ValueKindEnum.kHeatRate : Return .Mdot * FluidEnthalpy(.PStag1, .TStag1)
                Case PipeOutputParameters.OUT_PIPE_E_OUT : Kind = ValueKindEnum.kHeatRate : Return .Mdot * FluidEnthalpy(.PStag2, .TStag2)
                Case PipeOutputParameters.OUT_PIPE_DT : Kind = ValueKindEnum.kTempDiff : Return .TStatic1 - .TStatic2
                Case PipeOutputParameters.OUT_PIPE_DSGNFCT : Return PipeObj(p).DesignFactor(diaChangeEnum.diaSolver)
                'heat transfer: the heat into the gas (its flux on the inner wall area), the coefficients and the
                'temperatures of the resistance grid (the inner wall, the outer-most surface; N/A without the grid)
                Case PipeOutputParameters.OUT_PIPE_QRATE : Kind = ValueKindEnum.kHeatRate : Return .Q
                ' Flux is the heat rate spread over the inner wall area pi D L; Q 10 Btu/s on D
                ' 0.5 ft and L 100 ft gives 10/157.08, about 0.0637 Btu/s-ft2.
                Case PipeOutputParameters.OUT_PIPE_QFLUX : Kind = ValueKindEnum.kHeatFlux : Return SafeDiv(.Q, Math.PI * PipeObj(p).IDFeet(diaChangeEnum.diaSolverReduced) * L)
                Case PipeOutputParameters.OUT_PIPE_HTAREA : Kind = ValueKindEnum.kArea : Return Math.PI * PipeObj(p).IDFeet(diaChangeEnum.diaSolverReduced) * L
                Case PipeOutputParameters.OUT_PIPE_HCONV_INT : Kind = ValueKindEnum.kConvection : Return .HConv
                Case PipeOutputParameters.OUT_PIPE_U_TOT : Kind = ValueKindEnum.kConvection : Return .UTot
                Case PipeOutputParameters.OUT_PIPE_TAMB
                    ' Without an ambient temperature the special marker is returned with Kind left
                    ' kNone, so ConvertFromSolver hands it back unchanged and the tables can still
                    ' show it as a marker.
                    If PipeObj(p).AmbientTemperatureDegR <= 0 Then Return GetSpecialOutputFlags(3)
                    Kind = ValueKindEnum.kTemperature : Return PipeObj(p).AmbientTemperatureDegR
                Case PipeOutputParameters.OUT_PIPE_TWALL_IN, PipeOutputParameters.OUT_PIPE_TWALL_OUT, PipeOutputParameters.OUT_PIPE_TWALL_AVG, PipeOutputParameters.OUT_PIPE_TOUTERSURF_IN, PipeOutputParameters.OUT_PIPE_TOUTERSURF_OUT, PipeOutputParameters.OUT_PIPE_TOUTERSURF_AVG
                    If .TLayer Is Nothing Then Return GetSpecialOutputFlags(3)
                    ' Row 1 of TLayer holds the inner wall and row 5 the outer-most surface; the
                    ' split relies on every wall parameter being numbered at or below
                    ' OUT_PIPE_TWALL_AVG and every outer-surface one above it.
                    Dim i As Integer = If(ParamID <= PipeOutputParameters.OUT_PIPE_TWALL_AVG, 1, 5)
                    Kind = ValueKindEnum.kTemperature
                    Select Case ParamID
                        Case PipeOutputParameters.OUT_PIPE_TWALL_IN, PipeOutputParameters.OUT_PIPE_TOUTERSURF_IN : Return .TLayer(i, 1)
                        Case PipeOutputParameters.OUT_PIPE_TWALL_OUT, PipeOutputParameters.OUT_PIPE_TOUTERSURF_OUT : Return .TLayer(i, 2)
                    End Select
                    ' Only the average parameters reach this line; they take the mean of the
                    ' layer's inlet and outlet columns.
                    Return (.TLayer(i, 1) + .TLayer(i, 2)) / 2
                Case Else
                    ' An unknown parameter gives 0 with kNone.
                    Return 0
            End Select
        End With
    End Function

    ''' <summary>One junction output parameter in solver units, and its kind.</summary>
    Private Function JctValue(ByVal j As Integer, ByVal ParamID As Integer, ByRef Kind As ValueKindEnum) As Double
        ' Shared inputs for the heat rate and restriction cases, and the two elevations used by
        ' the grade lines, elevations and ambient pressures.
        Dim Cp As Double = GasCp()
        Dim z1 As Double = JctObj(j).JctElevation(1)
        Dim z2 As Double = JctObj(j).JctElevation(2)

        ' Cleared for the same reason as in PipeValue: the readers pass one Kind variable for
        ' every junction.
        Kind = ValueKindEnum.kNone
        With JctResults(j)
            Select Case ParamID
                Case JctOutputParameters.OUT_JCT_P_IN : Kind = ValueKindEnum.kPressure : Return .PStaticIn
                Case JctOutputParameters.OUT_JCT_P_OUT : Kind = ValueKindEnum.kPressure : Return .PStaticOut
                Case JctOutputParameters.OUT_JCT_PO_IN : Kind = ValueKindEnum.kPressure : Return .PStagIn
                Case JctOutputParameters.OUT_JCT_PO_OUT : Kind = ValueKindEnum.kPressure : Return .PStagOut
                ' Inlet less outlet, so a loss is positive and a rise through a compressor is
                ' negative; the pump summary negates these to show a rise.
                Case JctOutputParameters.OUT_JCT_DP : Kind = ValueKindEnum.kPressureDiff : Return .PStaticIn - .PStaticOut
                Case JctOutputParameters.OUT_JCT_DPO : Kind = ValueKindEnum.kPressureDiff : Return .PStagIn - .PStagOut
                Case JctOutputParameters.OUT_JCT_HGL_IN : Kind = ValueKindEnum.kLength : Return z1 + SafeDiv(.PStaticIn * 144, .RhoIn)
                Case JctOutputParameters.OUT_JCT_HGL_OUT : Kind = ValueKindEnum.kLength : Return z2 + SafeDiv(.PStaticOut * 144, .RhoIn)
                Case JctOutputParameters.OUT_JCT_EGL_IN : Kind = ValueKindEnum.kLength : Return z1 + SafeDiv(.PStagIn * 144, .RhoIn)
                Case JctOutputParameters.OUT_JCT_EGL_OUT : Kind = ValueKindEnum.kLength : Return z2 + SafeDiv(.PStagOut * 144, .RhoIn)
                ' The stagnation drop as head in feet of fluid, on the inlet density.
                Case JctOutputParameters.OUT_JCT_DH : Kind = ValueKindEnum.kLength : Return SafeDiv((.PStagIn - .PStagOut) * 144, .RhoIn)
                Case JctOutputParameters.OUT_JCT_T_IN : Kind = ValueKindEnum.kTemperature : Return .TStaticIn
                Case JctOutputParameters.OUT_JCT_T_OUT : Kind = ValueKindEnum.kTemperature : Return .TStaticOut
                Case JctOutputParameters.OUT_JCT_TO_IN : Kind = ValueKindEnum.kTemperature : Return .TStagIn
                Case JctOutputParameters.OUT_JCT_TO_OUT : Kind = ValueKindEnum.kTemperature : Return .TStagOut
                Case JctOutputParameters.OUT_JCT_DTO : Kind = ValueKindEnum.kTempDiff : Return .TStagIn - .TStagOut
                Case JctOutputParameters.OUT_JCT_H_IN : Kind = ValueKindEnum.kEnthalpy : Return FluidEnthalpy(.PStaticIn, .TStaticIn)
                Case JctOutputParameters.OUT_JCT_H_OUT : Kind = ValueKindEnum.kEnthalpy : Return FluidEnthalpy(.PStaticOut, .TStaticOut)
                Case JctOutputParameters.OUT_JCT_HO_IN : Kind = ValueKindEnum.kEnthalpy : Return FluidEnthalpy(.PStagIn, .TStagIn)
                Case JctOutputParameters.OUT_JCT_HO_OUT : Kind = ValueKindEnum.kEnthalpy : Return FluidEnthalpy(.PStagOut, .TStagOut)
                Case JctOutputParameters.OUT_JCT_DHO : Kind = ValueKindEnum.kEnthalpy : Return FluidEnthalpy(.PStagIn, .TStagIn) - FluidEnthalpy(.PStagOut, .TStagOut)
                ' The junction's net flow is reported with its sign; GeneralOverallInfo adds the
                ' positive ones as inflow and the negative ones as outflow.
                Case JctOutputParameters.OUT_JCT_MASS_FLOW : Kind = ValueKindEnum.kMassFlow : Return .MdotNet
                Case JctOutputParameters.OUT_JCT_VOL_FLOW : Kind = ValueKindEnum.kVolFlow : Return SafeDiv(.MdotNet, .RhoIn)
                Case JctOutputParameters.OUT_JCT_M_THRU : Kind = ValueKindEnum.kMassFlow : Return .MdotThru
                Case JctOutputParameters.OUT_JCT_Q_THRU : Kind = ValueKindEnum.kVolFlow : Return SafeDiv(.MdotThru, .RhoIn)
                Case JctOutputParameters.OUT_JCT_ELEV_IN : Kind = ValueKindEnum.kLength : Return z1
                Case JctOutputParameters.OUT_JCT_ELEV_OUT : Kind = ValueKindEnum.kLength : Return z2
                Case JctOutputParameters.OUT_JCT_K : Return .K
                Case JctOutputParameters.OUT_JCT_DSGNFCT : Return JctObj(j).DesignFactor
                ' The heat added to the through-flow is mass flow times Cp times the stagnation
                ' temperature rise: 2 lbm/s with Cp 0.24 from 540 to 560 deg. R gives 9.6 Btu/s.
                Case JctOutputParameters.OUT_JCT_HEAT_RATE : Kind = ValueKindEnum.kHeatRate : Return .MdotThru * Cp * (.TStagOut - .TStagIn)
                'a steady solution accumulates nothing at a junction
                Case JctOutputParameters.OUT_JCT_MASS_FLOW_ACC, JctOutputParameters.OUT_JCT_M_THRU_ACC : Kind = ValueKindEnum.kMassFlow : Return 0
                Case JctOutputParameters.OUT_JCT_VOL_FLOW_ACC, JctOutputParameters.OUT_JCT_Q_THRU_ACC : Kind = ValueKindEnum.kVolFlow : Return 0
                Case JctOutputParameters.OUT_JCT_PAMBIENT_IN : Kind = ValueKindEnum.kPressure : Return GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, CSng(z1), 0)
                Case JctOutputParameters.OUT_JCT_PAMBIENT_OUT : Kind = ValueKindEnum.kPressure : Return GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, CSng(z2), 0)
                Case JctOutputParameters.OUT_JCT_SOLUTION_STATUS, JctOutputParameters.OUT_JCT_SPECIAL_COND : Return JctObj(j).SpecialConditionSolver
                'a control valve: 0 controlling, 1 failed on its inlet side, 2 on its outlet side (ControlValveFlow)
                Case JctOutputParameters.OUT_JCT_STATE : If JctObj(j).JctType = JunctionTypeEnum.CONTROL_VALVE Then Return JctObj(j).JControlValve.SolverFailureState Else Return 0
                'the area at which the flow through the junction would be sonic, expanded isentropically from its inlet
                Case JctOutputParameters.OUT_JCT_SONIC : Kind = ValueKindEnum.kArea : Return SonicArea(.MdotThru, .PStagIn, .TStagIn)
                'the static state where the flow through an orifice or spray is narrowest (RestrictionArea)
                Case JctOutputParameters.OUT_JCT_P_REST To JctOutputParameters.OUT_JCT_MACH_REST
                    ' The static state at the narrowest point, filled by StaticState from the
                    ' through-flow and the inlet stagnation state.
                    Dim P, T, Rho, V, Mach, Sonic As Double
                    ' Junctions with no restriction area (anything but an orifice or spray, or a
                    ' zero area) return 0 for all six parameters.
                    If RestrictionArea(j) <= 0 Then Return 0
                    Call StaticState(.MdotThru, RestrictionArea(j), .PStagIn, .TStagIn, P, T, Rho, V, Mach, Sonic)
                    ' The offset from OUT_JCT_P_REST picks a position in both lists, so the six
                    ' parameters must stay consecutive in the order pressure, temperature,
                    ' enthalpy, density, velocity, Mach. An offset of 2 picks the third: enthalpy,
                    ' returned as Cp*T with kind kEnthalpy; Mach stays kNone.
                    Kind = CType(Choose(ParamID - JctOutputParameters.OUT_JCT_P_REST + 1, ValueKindEnum.kPressure, ValueKindEnum.kTemperature, ValueKindEnum.kEnthalpy, ValueKindEnum.kDensity, ValueKindEnum.kVelocity, ValueKindEnum.kNone), ValueKindEnum)
                    Return CDbl(Choose(ParamID - JctOutputParameters.OUT_JCT_P_REST + 1, P, T, Cp * T, Rho, V, Mach))
                'the length of the junction's first pipe that loses as much: K D / f
                Case JctOutputParameters.OUT_JCT_EQIV_LEN
                    ' The junction's first connected pipe supplies the diameter and friction
                    ' factor; an index outside the solved pipes gives 0.
                    Dim p As Integer = JctObj(j).PipeIndex(1)
                    Kind = ValueKindEnum.kLength
                    ' K 2 with D 0.5 ft and f 0.02 gives 2*0.5/0.02 = 50 ft; a zero friction
                    ' factor gives 0 through SafeDiv.
                    If p > 0 And p <= PipeResults.GetUpperBound(0) Then Return SafeDiv(.K * PipeObj(p).IDFeet(diaChangeEnum.diaSolverReduced), PipeResults(p).Ff)
                    Return 0
                Case Else
                    Return 0
            End Select
        End With
    End Function

    ''' <summary>
    ''' Area (ft2) where the flow through junction j is narrowest: an orifice's flow area (its CdA
    ''' when its loss is a Cd), a spray's CdA of all its holes; 0 for other junctions.
    ''' </summary>
    Private Function RestrictionArea(ByVal j As Integer) As Double
        With JctObj(j)
            Select Case .JctType
                Case JunctionTypeEnum.ORIFICE
                    ' The orifice's flow area in square feet, multiplied by its loss value when
                    ' LossType is 0 (the loss is a discharge coefficient); other loss types give
                    ' the bare area.
                    Return FlowAreaSqFt(.JOrifice.FlowAreaSolver, .JOrifice.FlowAreaUnits, .JOrifice.FlowAreaType) * If(.JOrifice.LossType = 0, .JOrifice.LossValue(diaChangeEnum.diaSolver), 1)
                Case JunctionTypeEnum.SPRAY
                    ' SprayType 1 has many holes, so the per-hole CdA is multiplied by the hole
                    ' count: 0.001 ft2 on 20 holes gives 0.02 ft2.
                    Return .JSpray.CdASolver * If(.JSpray.SprayType = 1, .JSpray.SpargerHolesSolver, 1)
            End Select
        End With
        Return 0
    End Function

    ''' <summary>
    ''' Every ratio in this module goes through here, so an undefined ratio (zero density, length,
    ''' viscosity or velocity) reads as 0, not as infinity or NaN; a reported 0 cannot tell such a
    ''' case from a real zero.
    ''' </summary>
    Private Function SafeDiv(ByVal A As Double, ByVal B As Double) As Double
        If B = 0 Then Return 0
        Return A / B
    End Function

    ''' <summary>
    ''' Fills Values(PipeIndex) for every pipe with the output parameter ParamID. With
    ''' ConvertUnits True and Units given, values are in Units; otherwise in solver units. The
    ''' array is enlarged to MaxPipeIndex when it is smaller. Index, TimeStep, UseOutputFileOnly
    ''' and ActionCode select transient steps and output files, which the steady solution does
    ''' not have.
    ''' </summary>
    Public Sub GetPipeOutputVars(ByRef Values() As Double, ByRef ParamID As Integer, Optional ByRef Units As String = "", Optional ByVal Index As Integer = -1, Optional ByVal Expanded As Boolean = False, Optional ByVal ConvertUnits As Boolean = True, Optional ByVal TimeStep As Integer = -1, Optional ByVal UseOutputFileOnly As Boolean = False, Optional ByVal ActionCode As Integer = 3)
        Dim p As Integer
        Dim Kind As ValueKindEnum
        Dim V As Double

        ' Arrays are indexed from 1 by object index; ReDim Preserve keeps a larger caller array as
        ' it is and grows a smaller one or creates it from Nothing, with slot 0 left alone.
        If Values Is Nothing OrElse Values.GetUpperBound(0) < MaxPipeIndex Then ReDim Preserve Values(MaxPipeIndex)
        For p = 1 To MaxPipeIndex
            ' Missing pipes and pipes beyond the results get 0, so a reused array never keeps a
            ' value from an earlier parameter.
            If PipeObj(p) Is Nothing Or p > PipeResults.GetUpperBound(0) Then
                Values(p) = 0
                Continue For
            End If
            V = PipeValue(p, ParamID, Kind)
            ' A transient step replaces the steady value; the steady value is passed in as well
            ' for TransientStepValue to work from.
            If TimeStep >= 0 Then V = TransientStepValue(TransObjTypeEnum.TransObjTypePipe, p, ParamID, TimeStep, V)
            If ConvertUnits Then
                Dim PAmb As Single = -1
                ' Only absolute pressures need the ambient pressure, for gauge units; it is taken
                ' at the pipe's inlet elevation even for outlet pressures.
                If Kind = ValueKindEnum.kPressure Then PAmb = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, PipeObj(p).PipeElevationFeet(1), 0)
                V = ConvertFromSolver(V, Kind, Units, PAmb)
            End If
            Values(p) = V
        Next p
    End Sub

    ''' <summary>Like GetPipeOutputVars, for the junctions (Values(JctIndex)).</summary>
    Public Sub GetJctOutputVars(ByRef Values() As Double, ByRef ParamID As Integer, Optional ByRef Units As String = "", Optional ByVal Index As Integer = -1, Optional ByVal ConvertUnits As Boolean = True, Optional ByVal TimeStep As Integer = -1, Optional ByVal AllObjs As Boolean = False, Optional ByVal ActionCode As Integer = 3, Optional ByVal UseOutputFileOnly As Boolean = False)
        Dim j As Integer
        Dim Kind As ValueKindEnum
        Dim V As Double

        ' Same sizing and index rules as the pipe reader, on MaxJctIndex.
        If Values Is Nothing OrElse Values.GetUpperBound(0) < MaxJctIndex Then ReDim Preserve Values(MaxJctIndex)
        For j = 1 To MaxJctIndex
            If JctObj(j) Is Nothing Or j > JctResults.GetUpperBound(0) Then
                Values(j) = 0
                Continue For
            End If
            V = JctValue(j, ParamID, Kind)
            If TimeStep >= 0 Then V = TransientStepValue(TransObjTypeEnum.TransObjTypeJct, j, ParamID, TimeStep, V)
            If ConvertUnits Then
                Dim PAmb As Single = -1
                ' Gauge conversion uses the ambient pressure at the junction's first elevation.
                If Kind = ValueKindEnum.kPressure Then PAmb = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(j).JctElevation(1), 0)
                V = ConvertFromSolver(V, Kind, Units, PAmb)
            End If
            Values(j) = V
        Next j
    End Sub

    ''' <summary>
    ''' Input data of every junction as text (Values(JctIndex)): its type name, name, connected
    ''' pipes or open/closed state by ParamID; anything else gives the junction's number and name.
    ''' </summary>
    Public Sub GetJctInputVars(ByRef Values() As String, ByVal ParamID As Integer, Optional ByVal Index As Integer = -1, Optional ByVal TimeStep As Integer = -1)
        Dim j As Integer

        ' Junctions that do not exist are skipped, not blanked, so their slots keep what was there
        ' (Nothing in a newly grown array).
        If Values Is Nothing OrElse Values.GetUpperBound(0) < MaxJctIndex Then ReDim Preserve Values(MaxJctIndex)
        For j = 1 To MaxJctIndex
            If JctObj(j) Is Nothing Then Continue For
            Select Case ParamID
                Case JctOutputParameters.OUT_JCT_NAME
                    Values(j) = JctObj(j).Name
                Case JctOutputParameters.OUT_JCT_TYPE
                    Values(j) = JunctionTypeText(JctObj(j).JctType)
                Case JctOutputParameters.OUT_JCT_PIPE
                    ' Pipe numbers lose their sign and are sorted numerically: pipes -3, 1 and 7
                    ' give "1, 3, 7".
                    Values(j) = String.Join(", ", Enumerable.Range(1, JctObj(j).NumberOfPipes).Select(Function(k) Math.Abs(JctObj(j).PipeNumber(k))).OrderBy(Function(n) n))
                Case JctOutputParameters.OUT_JCT_STATUS
                    'closed by its special condition, or a check, relief or control valve closed in the solution
                    Values(j) = If(JctObj(j).SpecialConditionSolver > 0 OrElse ({JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.CONTROL_VALVE}.Contains(CType(JctObj(j).JctType, JunctionTypeEnum)) AndAlso Not ValveOpen(j)), "Closed", "Open")
                Case Else
                    ' Any other text parameter, such as a number-and-name column, falls back to
                    ' the junction's number and name.
                    Values(j) = JctObj(j).NumberAndName(True, 1, False)
            End Select
        Next j
    End Sub

    ''' <summary>Valve summary values for the junctions ObjIndex(1..NumObjs) into Values(1..).</summary>
    Public Sub GetValveSumOutputVars(ByVal NumObjs As Integer, ByRef ObjIndex() As Integer, ByRef Values() As Double, ByRef ParamID As Integer, Optional ByRef Units As String = "", Optional ByVal Dummy As Integer = 0, Optional ByVal ConvertUnits As Boolean = True, Optional ByVal TimeStep As Integer = -1, Optional ByVal AllObjs As Boolean = False)
        Dim i, j As Integer
        Dim Kind As ValueKindEnum
        Dim V As Double

        ' Unlike the object readers, Values here is indexed by position in ObjIndex, from 1 to
        ' NumObjs; callers with one junction pass {0, j} so ObjIndex(1) is the junction.
        If Values Is Nothing OrElse Values.GetUpperBound(0) < NumObjs Then ReDim Preserve Values(NumObjs)
        For i = 1 To NumObjs
            j = ObjIndex(i)
            V = 0
            Kind = ValueKindEnum.kNone
            ' An index outside the solved junctions leaves 0 with kNone.
            If j > 0 And j <= JctResults.GetUpperBound(0) Then
                Select Case ParamID
                    Case valvesumOutputEnum.valvesumVolumeFlow : V = JctValue(j, JctOutputParameters.OUT_JCT_Q_THRU, Kind)
                    Case valvesumOutputEnum.valvesumMassFlow : V = JctValue(j, JctOutputParameters.OUT_JCT_M_THRU, Kind)
                    Case valvesumOutputEnum.valvesumDP : V = JctValue(j, JctOutputParameters.OUT_JCT_DPO, Kind)
                    Case valvesumOutputEnum.valvesumDH : V = JctValue(j, JctOutputParameters.OUT_JCT_DH, Kind)
                    Case valvesumOutputEnum.valvesumPInlet : V = JctValue(j, JctOutputParameters.OUT_JCT_P_IN, Kind)
                    Case valvesumOutputEnum.valvesumPOutlet : V = JctValue(j, JctOutputParameters.OUT_JCT_P_OUT, Kind)
                    Case valvesumOutputEnum.valvesumDPStatic : V = JctValue(j, JctOutputParameters.OUT_JCT_DP, Kind)
                    'the state at the time step, as the junction results keep it
                    Case valvesumOutputEnum.valvesumState : V = JctValue(j, JctOutputParameters.OUT_JCT_STATE, Kind) : If TimeStep >= 0 Then V = TransientStepValue(TransObjTypeEnum.TransObjTypeJct, j, JctOutputParameters.OUT_JCT_STATE, TimeStep, V)
                    Case valvesumOutputEnum.valvesumK : V = ValveOperatingK(j)
                    Case valvesumOutputEnum.valvesumCv, valvesumOutputEnum.valvesumCvEst : V = ValveOperatingCv(j)
                    ' Kv is derived from Cv only when Cv is a real number; a special marker passes
                    ' through as it is.
                    Case valvesumOutputEnum.valvesumKv, valvesumOutputEnum.valvesumKvEst : V = ValveOperatingCv(j) : If V > GetSpecialOutputFlags(0, True) Then V = Cv_To_Kv(CSng(V))
                    Case valvesumOutputEnum.valvesumArea : V = ValveFlowArea(j) : Kind = ValueKindEnum.kArea
                    Case valvesumOutputEnum.valvesumOrificeArea, valvesumOutputEnum.valvesumOrificeDiameter : V = ValveOrificeValue(j, ParamID, Kind)
                    Case valvesumOutputEnum.valvesumFP, valvesumOutputEnum.valvesumFR, valvesumOutputEnum.valvesumRev : V = ValveISAValue(j, ParamID)
                    Case valvesumOutputEnum.valvesumVolumeFlowAcc : V = SummaryAccValue(j, ParamID) : Kind = ValueKindEnum.kVolume
                    Case valvesumOutputEnum.valvesumMassFlowAcc : V = SummaryAccValue(j, ParamID) : Kind = ValueKindEnum.kMass
                    ' A percentage open becomes a fraction for the fraction converter: 75 becomes
                    ' 0.75. Both statements after Then belong to the If, so a marker keeps kNone.
                    Case valvesumOutputEnum.valvesumOpenPct : V = ValveOpenPercent(j) : If V > GetSpecialOutputFlags(0, True) Then V = V / 100 : Kind = ValueKindEnum.kFraction
                End Select
                ' Every summary value, steady or not, passes through SummaryStepValue with the
                ' time step and parameter.
                V = SummaryStepValue(TransObjTypeEnum.TransObjTypeValve, j, ParamID, TimeStep, V)
            End If
            ' Values at or below the special-output limit are markers (N/A and the like) and skip
            ' conversion, so GetSpecialOutputText can still recognise them.
            If ConvertUnits And V > GetSpecialOutputFlags(0, True) Then V = ConvertFromSolver(V, Kind, Units)
            Values(i) = V
        Next i
    End Sub

    ''' <summary>Tank summary values for the junctions ObjIndex(1..NumObjs) into Values(1..).</summary>
    Public Sub GetTankSumOutputVars(ByVal NumObjs As Integer, ByRef ObjIndex() As Integer, ByRef Values() As Double, ByRef ParamID As Integer, Optional ByRef Units As String = "", Optional ByVal Dummy As Integer = 0, Optional ByVal ConvertUnits As Boolean = True, Optional ByVal TimeStep As Integer = -1, Optional ByVal AllObjs As Boolean = False)
        Dim i, j As Integer
        Dim Kind As ValueKindEnum
        Dim V As Double

        ' Same positional indexing and marker rules as the valve reader.
        If Values Is Nothing OrElse Values.GetUpperBound(0) < NumObjs Then ReDim Preserve Values(NumObjs)
        For i = 1 To NumObjs
            j = ObjIndex(i)
            V = 0
            Kind = ValueKindEnum.kNone
            If j > 0 And j <= JctResults.GetUpperBound(0) Then
                Select Case ParamID
                    Case tanksumOutputEnum.TanksumSurfacePressure : V = JctValue(j, JctOutputParameters.OUT_JCT_PO_IN, Kind)
                    'into the tank: the junction's net flow is the flow it passes into its pipes
                    Case tanksumOutputEnum.TanksumNetMassFlow : V = -JctValue(j, JctOutputParameters.OUT_JCT_MASS_FLOW, Kind)
                    Case tanksumOutputEnum.TanksumNetVolumeFlow : V = JctValue(j, JctOutputParameters.OUT_JCT_VOL_FLOW, Kind)
                    ' The tank's temperature is the junction's outlet stagnation temperature, and
                    ' its surface elevation the junction's first elevation.
                    Case tanksumOutputEnum.tanksumTemperature : V = JctValue(j, JctOutputParameters.OUT_JCT_TO_OUT, Kind)
                    Case tanksumOutputEnum.TanksumSurfaceElev : V = JctValue(j, JctOutputParameters.OUT_JCT_ELEV_IN, Kind)
                    Case tanksumOutputEnum.TanksumMassFlowAcc : V = SummaryAccValue(j, ParamID) : Kind = ValueKindEnum.kMass
                End Select
                V = SummaryStepValue(TransObjTypeEnum.TransObjTypeTank, j, ParamID, TimeStep, V)
            End If
            If ConvertUnits And V > GetSpecialOutputFlags(0, True) Then V = ConvertFromSolver(V, Kind, Units)
            Values(i) = V
        Next i
    End Sub

    ''' <summary>Pump summary values for the junctions ObjIndex(1..NumObjs) into Values(1..).</summary>
    Public Sub GetPumpSumOutputVars(ByVal NumObjs As Integer, ByRef ObjIndex() As Integer, ByRef Values() As Double, ByRef ParamID As Integer, Optional ByRef Units As String = "", Optional ByVal Dummy As Integer = 0, Optional ByVal vischeadred As Boolean = True, Optional ByVal ConvertUnits As Boolean = True, Optional ByVal TimeStep As Integer = -1, Optional ByVal AllObjs As Boolean = False)
        Dim i, j As Integer
        Dim Kind As ValueKindEnum
        Dim V As Double

        ' Same positional indexing and marker rules as the valve reader.
        If Values Is Nothing OrElse Values.GetUpperBound(0) < NumObjs Then ReDim Preserve Values(NumObjs)
        For i = 1 To NumObjs
            j = ObjIndex(i)
            V = 0
            Kind = ValueKindEnum.kNone
            If j > 0 And j <= JctResults.GetUpperBound(0) Then
                Select Case ParamID
                    Case pumpsumOutputEnum.pumpsumVolumeFlow : V = JctValue(j, JctOutputParameters.OUT_JCT_Q_THRU, Kind)
                    Case pumpsumOutputEnum.pumpsumMassFlow : V = JctValue(j, JctOutputParameters.OUT_JCT_M_THRU, Kind)
                    ' Negated so a rise through the machine reads positive: 50 psia in and 65 out
                    ' gives a junction DPO of -15 and a pump value of 15 psid.
                    Case pumpsumOutputEnum.pumpsumDPo : V = -JctValue(j, JctOutputParameters.OUT_JCT_DPO, Kind)
                    Case pumpsumOutputEnum.pumpsumDP : V = -JctValue(j, JctOutputParameters.OUT_JCT_DP, Kind)
                    'the static rise over the mean of the inlet and outlet static densities
                    Case pumpsumOutputEnum.pumpsumDH
                        With JctResults(j)
                            ' With 50 to 65 psia and densities 0.25 and 0.31 lbm/ft3, the mean is
                            ' 0.28 and the head 15*144/0.28, about 7714 ft. A zero mean density
                            ' gives 0.
                            V = SafeDiv((.PStaticOut - .PStaticIn) * 144, (FluidDensity(.PStaticIn, .TStaticIn) + FluidDensity(.PStaticOut, .TStaticOut)) / 2) : Kind = ValueKindEnum.kLength
                        End With
                    Case pumpsumOutputEnum.pumpsumBEP, pumpsumOutputEnum.pumpsumBEPMass, pumpsumOutputEnum.pumpsumPctBEP : V = PumpBEPValue(j, ParamID, Kind)
                    Case pumpsumOutputEnum.pumpsumSpeed : V = JctResults(j).Speed : Kind = ValueKindEnum.kFraction
                    Case pumpsumOutputEnum.pumpsumOverallEff, pumpsumOutputEnum.pumpsumOverallPower, pumpsumOutputEnum.pumpsumIdealPower To pumpsumOutputEnum.pumpsumVFDEff : V = PumpPowerValue(j, ParamID, Kind)
                    ' The stagnation pressure ratio, out over in: 100 psia out of 50 in gives 2. A
                    ' zero inlet gives 0.
                    Case pumpsumOutputEnum.pumpsumCompRatio : V = SafeDiv(JctResults(j).PStagOut, JctResults(j).PStagIn) : Kind = ValueKindEnum.kFraction
                    Case pumpsumOutputEnum.pumpsumPoly : V = PumpPolytropicConstant(j)
                    Case pumpsumOutputEnum.pumpsumPStaticIn : V = JctValue(j, JctOutputParameters.OUT_JCT_P_IN, Kind)
                    Case pumpsumOutputEnum.pumpsumPStaticOut : V = JctValue(j, JctOutputParameters.OUT_JCT_P_OUT, Kind)
                    Case pumpsumOutputEnum.pumpsumPStagIn : V = JctValue(j, JctOutputParameters.OUT_JCT_PO_IN, Kind)
                    Case pumpsumOutputEnum.pumpsumPStagOut : V = JctValue(j, JctOutputParameters.OUT_JCT_PO_OUT, Kind)
                    Case pumpsumOutputEnum.pumpsumVolumeFlowAcc : V = SummaryAccValue(j, ParamID) : Kind = ValueKindEnum.kVolume
                    Case pumpsumOutputEnum.pumpsumMassFlowAcc : V = SummaryAccValue(j, ParamID) : Kind = ValueKindEnum.kMass
                    ' Every accumulated power parameter from the overall to the motor one is an
                    ' energy total.
                    Case pumpsumOutputEnum.pumpsumOverallPowerAcc To pumpsumOutputEnum.pumpsumMotorPowerAcc : V = SummaryAccValue(j, ParamID) : Kind = ValueKindEnum.kEnergy
                End Select
                V = SummaryStepValue(TransObjTypeEnum.TransObjTypePump, j, ParamID, TimeStep, V)
            End If
            If ConvertUnits And V > GetSpecialOutputFlags(0, True) Then V = ConvertFromSolver(V, Kind, Units)
            Values(i) = V
        Next i
    End Sub

    ''' <summary>Heat exchanger summary values for the junctions ObjIndex(1..NumObjs) into Values(1..).</summary>
    Public Sub GetHexSumOutputVars(ByVal NumObjs As Integer, ByRef ObjIndex() As Integer, ByRef Values() As Double, ByRef ParamID As Integer, Optional ByRef Units As String = "", Optional ByVal Dummy As Integer = 0, Optional ByVal ConvertUnits As Boolean = True, Optional ByVal TimeStep As Integer = -1, Optional ByVal AllObjs As Boolean = False)
        Dim i, j As Integer
        Dim Kind As ValueKindEnum
        Dim V As Double

        ' Same positional indexing and marker rules as the valve reader.
        If Values Is Nothing OrElse Values.GetUpperBound(0) < NumObjs Then ReDim Preserve Values(NumObjs)
        For i = 1 To NumObjs
            j = ObjIndex(i)
            V = 0
            Kind = ValueKindEnum.kNone
            If j > 0 And j <= JctResults.GetUpperBound(0) Then
                Select Case ParamID
                    Case hexsumOutputEnum.hexsumVolumeFlow : V = JctValue(j, JctOutputParameters.OUT_JCT_Q_THRU, Kind)
                    Case hexsumOutputEnum.hexsumMassFlow : V = JctValue(j, JctOutputParameters.OUT_JCT_M_THRU, Kind)
                    Case hexsumOutputEnum.hexsumDPo : V = JctValue(j, JctOutputParameters.OUT_JCT_DPO, Kind)
                    Case hexsumOutputEnum.hexsumDP : V = JctValue(j, JctOutputParameters.OUT_JCT_DP, Kind)
                    Case hexsumOutputEnum.hexsumDH : V = JctValue(j, JctOutputParameters.OUT_JCT_DH, Kind)
                    Case hexsumOutputEnum.hexsumTIn : V = JctValue(j, JctOutputParameters.OUT_JCT_T_IN, Kind)
                    Case hexsumOutputEnum.hexsumTOut : V = JctValue(j, JctOutputParameters.OUT_JCT_T_OUT, Kind)
                    ' The static temperature drop is worked out here from the results, with a
                    ' difference kind so no offset is applied.
                    Case hexsumOutputEnum.hexsumDTLoss : V = JctResults(j).TStaticIn - JctResults(j).TStaticOut : Kind = ValueKindEnum.kTempDiff
                    Case hexsumOutputEnum.hexsumDToLoss : V = JctValue(j, JctOutputParameters.OUT_JCT_DTO, Kind)
                    Case hexsumOutputEnum.hexsumToIn : V = JctValue(j, JctOutputParameters.OUT_JCT_TO_IN, Kind)
                    Case hexsumOutputEnum.hexsumToOut : V = JctValue(j, JctOutputParameters.OUT_JCT_TO_OUT, Kind)
                    Case hexsumOutputEnum.hexsumMassFlowAcc : V = SummaryAccValue(j, ParamID) : Kind = ValueKindEnum.kMass
                    Case hexsumOutputEnum.hexsumHeatRateIn : V = JctValue(j, JctOutputParameters.OUT_JCT_HEAT_RATE, Kind)
                    ' The flag picks the second stream's outlet temperature, otherwise its inlet.
                    Case hexsumOutputEnum.hexsumSecondFluidInTemp, hexsumOutputEnum.hexsumSecondFluidOutTemp : V = HexSecondStreamT(j, ParamID = hexsumOutputEnum.hexsumSecondFluidOutTemp) : Kind = ValueKindEnum.kTemperature
                    Case hexsumOutputEnum.hexsumLMTD : V = HexLMTD(j) : Kind = ValueKindEnum.kTempDiff
                End Select
                V = SummaryStepValue(TransObjTypeEnum.TransObjTypeHex, j, ParamID, TimeStep, V)
            End If
            If ConvertUnits And V > GetSpecialOutputFlags(0, True) Then V = ConvertFromSolver(V, Kind, Units)
            Values(i) = V
        Next i
    End Sub

    ''' <summary>
    ''' Ambient pressure (psia) at an elevation (feet) or at a pipe end. With a constant ambient
    ''' pressure every place has the system value; otherwise it falls with elevation by the
    ''' standard atmosphere.
    ''' </summary>
    Public Function GetPAmbientAt(ByVal LocationType As Integer, Optional ByVal PipeIndex As Integer = 0, Optional ByVal PipeLocation As Integer = 0, Optional ByVal ElevationFeet As Single = 0, Optional ByVal TimeSeconds As Single = 0) As Single
        ' The system's ambient pressure in psia; 0 or below falls back to 14.696.
        Dim P0 As Double = SystemData.PAmbientPSIA
        Dim z As Double = ElevationFeet

        If P0 <= 0 Then P0 = 14.696
        ' Asking by pipe replaces ElevationFeet with the pipe's outlet elevation when PipeLocation
        ' is 2 and its inlet elevation otherwise; an index out of range keeps ElevationFeet.
        If LocationType = PressureAmbientLocationEnum.UsePipeIndex And PipeIndex > 0 And PipeIndex <= MaxPipeIndex Then
            If PipeLocation = 2 Then
                z = PipeObj(PipeIndex).PipeElevationFeet(2)
            Else
                z = PipeObj(PipeIndex).PipeElevationFeet(1)
            End If
        End If
        ' A constant ambient pressure returns before elevation is used, so every place gets P0.
        If SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure Then Return CSng(P0)
        ' At 5000 ft the base is 1 - 0.034378 = 0.965622, which to the 5.2559 power is about
        ' 0.832, so 14.696 psia falls to about 12.23 psia. At 0 ft the result is P0.
        Return CSng(P0 * (1 - 0.0000068756 * z) ^ 5.2559)
    End Function

    ''' <summary>
    ''' Factor from head (feet of fluid) to pressure (psi) for the gas in a pipe: rho g / gc / 144,
    ''' with the density at the inlet, the outlet, or their mean when both or neither are asked.
    ''' </summary>
    Public Function HToP(ByVal PipeIndex As Integer, ByVal Gravity As Single, Optional ByVal Inlet As Boolean = True, Optional ByVal Outlet As Boolean = False) As Single
        Dim Rho As Double

        ' A pipe with no results gives a factor of 0.
        If PipeIndex <= 0 Or PipeIndex > PipeResults.GetUpperBound(0) Then Return 0
        With PipeResults(PipeIndex)
            If Inlet And Not Outlet Then
                Rho = .Rho1
            ElseIf Outlet And Not Inlet Then
                Rho = .Rho2
            Else
                Rho = (.Rho1 + .Rho2) / 2
            End If
        End With
        ' Density times g/gc gives lbf/ft3, and /144 turns that into psi per foot: 0.075 lbm/ft3
        ' with Gravity equal to GC gives about 0.000521 psi per foot.
        Return CSng(Rho * Gravity / GC / 144)
    End Function

    ''' <summary>
    ''' Like GetPipeOutputVars for the one pipe ObjIndex (only Values(ObjIndex) is set), for the pipe
    ''' design requirements read over the whole pipe: ParamID is the requirement's kind (velocity,
    ''' volumetric flow, Reynolds or Mach number overall), a maximum taking the larger of the inlet
    ''' and outlet values and a minimum the smaller.
    ''' </summary>
    Public Sub GetPipeOutputVarsSpecial(ByRef Values() As Double, ByRef ParamID As Integer, ByRef Units As String, ByVal ObjIndex As Integer)
        Dim Kind As ValueKindEnum
        Dim V As Double
        ' An index outside the pipes sets nothing; an existing pipe without results gets 0.
        If ObjIndex < 1 Or ObjIndex > MaxPipeIndex Then Exit Sub
        If Values Is Nothing OrElse Values.GetUpperBound(0) < ObjIndex Then ReDim Preserve Values(ObjIndex)
        If PipeObj(ObjIndex) Is Nothing Or ObjIndex > PipeResults.GetUpperBound(0) Then
            Values(ObjIndex) = 0
            Exit Sub
        End If
        ' The Mach requirements, and any other ParamID, read the Mach number.
        Dim Inlet As PipeOutputParameters = PipeOutputParameters.OUT_PIPE_MACH_IN
        Select Case ParamID
            Case CConstraintManager.pipeconstEnums.CNPIPE_MAX_VEL, CConstraintManager.pipeconstEnums.CNPIPE_MIN_VEL : Inlet = PipeOutputParameters.OUT_PIPE_V_IN
            Case CConstraintManager.pipeconstEnums.CNPIPE_MAX_VFLOW, CConstraintManager.pipeconstEnums.CNPIPE_MIN_VFLOW : Inlet = PipeOutputParameters.OUT_PIPE_Q_IN
            Case CConstraintManager.pipeconstEnums.CNPIPE_MAX_REYNOLDS_OVERALL, CConstraintManager.pipeconstEnums.CNPIPE_MIN_REYNOLDS_OVERALL : Inlet = PipeOutputParameters.OUT_PIPE_RN_IN
        End Select
        ' The outlet parameter is the one after its inlet's.
        Dim VIn As Double = PipeValue(ObjIndex, Inlet, Kind)
        ' Both calls set Kind to the same kind, so the outlet call's kind serves for the result.
        Dim VOut As Double = PipeValue(ObjIndex, Inlet + 1, Kind)
        Select Case ParamID
            ' Maximum requirements take the larger end and all others the smaller, so the
            ' requirement is judged at the end nearest its limit.
            Case CConstraintManager.pipeconstEnums.CNPIPE_MAX_VEL, CConstraintManager.pipeconstEnums.CNPIPE_MAX_VFLOW, CConstraintManager.pipeconstEnums.CNPIPE_MAX_REYNOLDS_OVERALL, CConstraintManager.pipeconstEnums.CNPIPE_MAX_MACH_OVERALL : V = Math.Max(VIn, VOut)
            Case Else : V = Math.Min(VIn, VOut)
        End Select
        Dim PAmb As Single = -1
        ' Gauge pressure units would use the inlet elevation's ambient pressure, as in
        ' GetPipeOutputVars.
        If Kind = ValueKindEnum.kPressure Then PAmb = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, PipeObj(ObjIndex).PipeElevationFeet(1), 0)
        Values(ObjIndex) = ConvertFromSolver(V, Kind, Units, PAmb)
    End Sub

    ''' <summary>Like GetJctOutputVars for the one junction ObjIndex: only Values(ObjIndex) is set.</summary>
    Public Sub GetJctOutputVarsSpecial(ByRef Values() As Double, ByRef ParamID As Integer, ByRef Units As String, ByVal ObjIndex As Integer)
        Dim Kind As ValueKindEnum
        Dim V As Double
        ' Reads the steady solution only; there is no time step here.
        If ObjIndex < 1 Or ObjIndex > MaxJctIndex Then Exit Sub
        If Values Is Nothing OrElse Values.GetUpperBound(0) < ObjIndex Then ReDim Preserve Values(ObjIndex)
        If JctObj(ObjIndex) Is Nothing Or ObjIndex > JctResults.GetUpperBound(0) Then
            Values(ObjIndex) = 0
            Exit Sub
        End If
        V = JctValue(ObjIndex, ParamID, Kind)
        Dim PAmb As Single = -1
        If Kind = ValueKindEnum.kPressure Then PAmb = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjIndex).JctElevation(1), 0)
        Values(ObjIndex) = ConvertFromSolver(V, Kind, Units, PAmb)
    End Sub

    ''' <summary>
    ''' Static density (lbm/ft3) at Station of a pipe (1 inlet, 2 outlet) from the last solution.
    ''' A static pressure in psia above -1E+20 gives the density at that pressure and the
    ''' station's static temperature instead.
    ''' </summary>
    Public Function DensityStaticInPipe(ByVal PipeIndex As Integer, ByVal Station As Integer, Optional ByVal StaticPressure As Double = -1.0E+20) As Double
        If PipeIndex < 1 Or PipeIndex > PipeResults.GetUpperBound(0) Then Return 0
        With PipeResults(PipeIndex)
            ' A given pressure needs a gas constant for FluidDensity; without one the solved
            ' density at the station is returned.
            If StaticPressure > -1.0E+20 And FluidRg > 0 Then
                Return FluidDensity(StaticPressure, If(Station = 1, .TStatic1, .TStatic2))
            End If
            Return If(Station = 1, .Rho1, .Rho2)
        End With
    End Function

    ''' <summary>
    ''' Rise across the pump or compressor junction JctIndex at mass flow Mdot (lbm/sec) from the
    ''' curve of its configuration in use (a head curve in its length units, at the System
    ''' Properties' gravity): psid with PressureRise True, else feet of head. Speed is
    ''' in percent of the curve's speed; when it is -1 the junction's own speed is taken with
    ''' UseJunctionSpeed, else the curve's. The affinity laws scale the curve (flow by the speed
    ''' ratio, head by its square). Density (lbm/ft3) is the fluid's when given; -1 takes the
    ''' density at the inlet from the last solution with UseInletDensity, and else (or before any
    ''' solution) the ideal-gas density at 14.696 psia and 527.67 deg. R.
    ''' </summary>
    Public Function CompressorDP(ByVal JctIndex As Integer, ByVal Mdot As Double, Optional ByVal PressureRise As Boolean = True, Optional ByVal Speed As Single = -1, Optional ByVal UseJunctionSpeed As Boolean = True, Optional ByVal UseInletDensity As Boolean = True, Optional ByVal Density As Single = -1) As Double
        Dim Pump As CJctPump
        Dim Rho As Double = Density
        Dim Ratio As Double = 1
        Dim Flow As Double
        Dim Head As Double

        ' A bad index, a missing junction or a junction without a pump object gives 0.
        If JctIndex < 1 Or JctIndex > MaxJctIndex OrElse JctObj(JctIndex) Is Nothing Then Return 0
        Pump = JctObj(JctIndex).JPump
        If Pump Is Nothing Then Return 0

        ' Uses the static density at the outlet end (station 2) of the junction's first pipe, that
        ' is, the gas as it arrives; before any solution this is 0 and falls through.
        If Rho <= 0 And UseInletDensity Then Rho = DensityStaticInPipe(JctObj(JctIndex).PipeIndex(1), 2)
        If Rho <= 0 Then
            If FluidRg <= 0 Then SetupFluidModel()
            ' Ideal-gas density at 14.696 psia and 527.67 deg. R, with psia times 144 for lbf/ft2.
            ' With a FluidRg of 53.35 this is 2116.2/28151, about 0.0752 lbm/ft3. The fluid model
            ' is set up first when no gas constant exists yet.
            Rho = 14.696 * 144.0 / (FluidRg * 527.67)
        End If

        ' A Speed argument is in percent (85 becomes 0.85), while the junction's own Speed is
        ' already a fraction; when neither applies the ratio stays 1.
        If Speed > 0 Then
            Ratio = Speed / 100.0
        ElseIf UseJunctionSpeed And Pump.Speed > 0 Then
            Ratio = Pump.Speed 'a fraction of the curve's speed (0.85 is 85%)
        End If

        'flow in the curve's units, at the curve's speed
        If Pump.FlowType = 1 Then
            ' Mass-flow curves take the flow straight in their units; volume-flow curves first
            ' divide by the density, so the density choice above also moves the operating point.
            Flow = Mdot * Convert_from_lbm_s(Pump.FlowUnits)
        Else
            Flow = Mdot / Rho * Convert_From_CFS(Pump.FlowUnits)
        End If
        ' Affinity laws: the curve is read at the flow the machine would pass at its curve speed,
        ' then the head is scaled by the speed ratio squared. At ratio 0.8 and a flow of 100, the
        ' curve is read at 125; a head of 200 there becomes 128.
        Head = Pump.CalcHeadRise(Pump.CurrentConfig, Flow / Ratio, CSng(Rho), CSng(G / GC)) * Ratio * Ratio
        'a curve of head in its own length units (CalcHeadRise gives a pressure curve's in feet)
        If Pump.PressureType = 0 And UnitsExist(Pump.PressureUnits) Then Head = Head * Convert_To_Feet(Pump.PressureUnits)

        ' Head in feet becomes psid as head times density times g/gc over 144: 100 ft at 0.075
        ' lbm/ft3 with G equal to GC gives about 0.052 psid.
        If PressureRise Then Return Head * Rho * G / GC / 144.0
        Return Head
    End Function

    ''' <summary>
    ''' Text of the text-only pipe parameter ParamID (name, material, size, type, connecting
    ''' junctions, status, roughness type, heat transfer model, fluid)
    ''' into Values(PipeIndex), for every pipe when PipeIndex is 0. Image is the visual report
    ''' image or graph line asking (the steady solution's text is the same for all) and TimeStep
    ''' the transient step (-1 for the steady solution).
    ''' </summary>
    Public Sub GetPipeInputVars(ByRef Values() As String, ByVal ParamID As Integer, Optional ByVal PipeIndex As Integer = 0, Optional ByVal Image As Integer = 0, Optional ByVal TimeStep As Integer = -1)
        If Values Is Nothing OrElse Values.GetUpperBound(0) < MaxPipeIndex Then ReDim Preserve Values(MaxPipeIndex)
        ' A positive PipeIndex makes the loop run once for that pipe; 0 runs over every pipe,
        ' skipping missing ones and leaving their slots as they were.
        For p As Integer = If(PipeIndex > 0, PipeIndex, 1) To If(PipeIndex > 0, PipeIndex, MaxPipeIndex)
            If PipeObj(p) Is Nothing Then Continue For
            With PipeObj(p)
                Select Case ParamID
                    Case PipeOutputParameters.OUT_PIPE_NAME
                        Values(p) = .Name
                    Case PipeOutputParameters.OUT_PIPE_SIZE
                        ' Trim removes the trailing space when the pipe has no material type.
                        Values(p) = Trim(.Size & " " & .MaterialType)
                    Case PipeOutputParameters.OUT_PIPE_JCT
                        Values(p) = ToSTR(.UpstreamJctLabel) & " - " & ToSTR(.DownstreamJctLabel)
                    Case PipeOutputParameters.OUT_PIPE_STATUS
                        ' A pipe with no results yet reads as open.
                        Values(p) = If(p <= PipeResults.GetUpperBound(0) AndAlso PipeResults(p).Closed, "Closed", "Open")
                    Case PipeOutputParameters.OUT_PIPE_MAT
                        Values(p) = .Material
                    Case PipeOutputParameters.OUT_PIPE_SCH
                        Values(p) = .MaterialType
                    Case PipeOutputParameters.OUT_PIPE_EPS
                        Values(p) = PIPEMod.GetRoughText(.RoughnessType)
                    Case PipeOutputParameters.OUT_PIPE_HTMODEL
                        ' The model numbers of the pipe window's list.
                        Values(p) = CStr(Choose(.HeatTransferModel + 1, "Adiabatic", "Isothermal", "Convective Heat Transfer", "Constant Heat Flux", "Constant Heat Rate", "Convective Heat Transfer and Heat Flux"))
                    Case PipeOutputParameters.OUT_PIPE_FLUID
                        ' A pipe of its own fluid names it; the others carry the system's.
                        Values(p) = If(Len(Trim(.FluidName)) > 0 Or SystemData.NumberOfProjectFluids = 0, .FluidName, SystemData.ProjectFluid(1).FluidName)
                    Case Else
                        Values(p) = .NumberAndName(True)
                End Select
            End With
        Next p
    End Sub

    ''' <summary>
    ''' Sizing results of the pipes ObjIndex(1..NumObjs) into Values(1..) for the sizing output
    ''' parameter ParamID (PipeOptOutputParams), in solver units (ft, ft2), from what a sizing run
    ''' leaves in the pipes: their solver size, cost, continuous size and discrete steps from it.
    ''' The text parameters (material, size, type, linking, name) have no value (0).
    ''' </summary>
    Public Sub GetPipeOptOutputVars(ByVal NumObjs As Integer, ByRef ObjIndex() As Integer, ByRef Values() As Double, ByVal ParamID As Integer)
        If Values Is Nothing OrElse Values.GetUpperBound(0) < NumObjs Then ReDim Preserve Values(NumObjs)
        For i As Integer = 1 To NumObjs
            ' Every ObjIndex entry must name an existing pipe; there is no check for a missing one
            ' here.
            With PipeObj(ObjIndex(i))
                Select Case ParamID
                    Case 4 : Values(i) = .IDFeet(diaChangeEnum.diaSolver)
                    Case 5 : Values(i) = .Area(diaChangeEnum.diaSolver)
                    Case 6 : Values(i) = .SolverCost
                    Case 9 : Values(i) = .DuctWidthFeet(diaChangeEnum.diaSolver)
                    Case 10 : Values(i) = .DuctHeightFeet(diaChangeEnum.diaSolver)
                    Case 11 : Values(i) = .ContinuousDiaFt
                    Case 12 : Values(i) = .ContinuousWidthFt
                    Case 13 : Values(i) = .ContinuousHeightFt
                    Case 14 : Values(i) = .DiaNumDiscreteFromCont
                    Case 15 : Values(i) = .WidthNumDiscreteFromCont
                    Case 16 : Values(i) = .HeightNumDiscreteFromCont
                    ' Any other sizing parameter, the text ones included, gets 0.
                    Case Else : Values(i) = 0
                End Select
            End With
        Next i
    End Sub

    ''' <summary>
    ''' Values of one fluid of the mixture in every pipe (ObjType pipe info) or junction (junction
    ''' info) into Values(object index): the solver works with one fluid, so its mass fraction is 1
    ''' for the first fluid and 0 for the others. TimeStep is the transient step.
    ''' </summary>
    Public Sub GetFluidPipeJctOutputVars(ByVal ObjType As Integer, ByVal ParamID As Integer, ByVal FluidIndex As Integer, ByVal TimeStep As Integer, ByRef Values() As Double)
        ' The junction info type sizes the array on the junctions; every other ObjType uses the
        ' pipes.
        Dim Count As Integer = If(ObjType = TransObjTypeEnum.TransObjTypeFluidJctInfo, MaxJctIndex, MaxPipeIndex)
        If Values Is Nothing OrElse Values.GetUpperBound(0) < Count Then ReDim Preserve Values(Count)
        For i As Integer = 1 To Count
            ' With one fluid in the solver every object is all first fluid: FluidIndex 1 gives 1.0
            ' everywhere and any other index 0.0.
            Values(i) = If(FluidIndex = 1, 1.0, 0.0)
        Next i
    End Sub

End Module
