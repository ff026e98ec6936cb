Option Strict Off
Option Explicit On
Module SteamMod

    Friend ResultsMatrix(,) As Double

    ''' <summary>
    ''' These fields keep the inputs and results of the last CalcSteamProps call. GetPropertyResults
    ''' reads them back, so they must be read after a successful calculation.
    ''' </summary>
    Private Pres As Double
    Private Temp As Double
    Private Enth As Double
    Private Rho As Double
    Private Entrop As Double
    Private Energy As Double
    Private Qual As Double
    Private Gibbs As Double
    Private Cp As Double
    Private Cv As Double
    Private Sound As Double
    Private TCond As Double
    Private DVisc As Double
    Private EnthL As Double
    Private RhoL As Double
    Private EntL As Double
    Private EnrgL As Double
    Private CpL As Double
    Private CvL As Double
    Private SoundL As Double
    Private TCondL As Double
    Private DViscL As Double

    Friend Sub CalcSteamProps(Property1Type As Integer, Property1Value As Double, Property1Units As String, Property2Type As Integer, Property2Value As Double, Property2Units As String, ByRef CancelOp As Boolean)

        'Set each input to the appropriate unit
        SetInProp(Property1Type, Property1Value, Property1Units, Pres, Temp, Enth, Rho, Entrop, Qual)
        ' Both inputs write into the same module fields, so a second input of the same type
        ' replaces the first. Types with no case here leave the fields as they were.
        SetInProp(Property2Type, Property2Value, Property2Units, Pres, Temp, Enth, Rho, Entrop, Qual)

        Dim IFlag As Integer
        Dim ErrStr As String
        Dim NumIters As Integer

        Dim NewIFlag As Integer

        ' Property2Type 9 or 10 makes a one-property code, with 9 giving the negative form;
        ' otherwise the two types form a two-digit code. For example, pressure (1) and temperature
        ' (2) give 12, and pressure with 9 gives -10.
        If Property2Type = 9 Then
            NewIFlag = -Property1Type * 10
        ElseIf Property2Type = 10 Then
            NewIFlag = Property1Type * 10
        Else
            NewIFlag = Property1Type * 10 + Property2Type
        End If

        NumIters = 0
        IFlag = 1
        Try
            GlobalMod.StmProp(NewIFlag, IFlag, Pres, Temp, Enth, Rho, Entrop, Energy, Qual, Gibbs, Cp, Cv, Sound, TCond, DVisc, EnthL, RhoL, EntL, EnrgL, CpL, CvL, SoundL, TCondL, DViscL, NumIters)
        Catch ex As Exception
            ShowErrorMessage(ex, "SteamMod", "CalcSteamProps")
        End Try

        'check for an error
        If NumIters = 0 Then Exit Sub
        ' NumIters carries the status code back from StmProp, and 0 means success. If StmProp
        ' throws, the exception is shown and NumIters stays 0, so CancelOp is not set.
        Select Case NumIters
            Case -1
                ErrStr = "Invalid Property Combination"
            Case 1
                ErrStr = "Failed to Converge"
            Case 2
                ErrStr = "Indeterminate"
            Case 3
                ErrStr = "Cannot Determine Saturation Properties"
            Case 4
                ErrStr = "1st Input Property Out Of Range"
            Case 5
                ErrStr = "2nd Input Property Out Of Range"
            Case Else
                ErrStr = "Unknown Error"
        End Select
        ' CancelOp is only ever set to True here, so the caller must clear it before the call.
        CancelOp = True
        MsgBox(ErrStr, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)

    End Sub

    Private Function GetPropertyResults(PropIndex As Integer, StateSaturation As Integer) As Double

        'gets the results from the MathSoft steam property calculations

        'Saturation is specified as 0 = liquid and 1 = vapor

        'PropIndex Meaning
        '1 = Pressure                   MPa
        '2 = Temperature                Kelvin (K)
        '3 = Enthalpy                   KJ/kg
        '4 = Density                    g/cm^3
        '5 = Volume                     cm^3/g
        '6 = Entropy                    KJ/kg K
        '7 = Energy                     KJ/kg
        '8 = Quality                    dimensionless
        '11 = Quality                   decimal format (for now)
        '12 = Thermal Conductivity      W/(m*K)
        '13 = Dynamic Viscosity         Pa*s
        '14 = Specific Heat Capcity     KJ/kg K Constant pressure
        '15 = Specific Heat Capacity    KJ/kg K Constant Volume
        '16 = Speed of Sound            m/s
        '17 = Adiabatic Gamma           (dimensionless)

        If EXE_Mode Then On Error Resume Next

        ' Only 0 selects the liquid fields, and any other value returns the vapor fields.
        ' Pressure, temperature and quality are shared by both phases.
        If StateSaturation = 0 Then  'saturated liquid
            Select Case PropIndex
                Case 1 'Pressure
                    GetPropertyResults = Pres
                Case 2 'Temperature
                    GetPropertyResults = Temp
                Case 3 'Enthalpy
                    GetPropertyResults = EnthL
                Case 4 'Density
                    GetPropertyResults = RhoL
                Case 5 'Volume
                    ' Zero density returns 0 rather than dividing by zero. For example, 0.5 g/cm3
                    ' gives 2 cm3/g.
                    If RhoL <> 0 Then GetPropertyResults = 1 / RhoL Else GetPropertyResults = 0
                Case 6 'Entropy
                    GetPropertyResults = EntL
                Case 7 'Energy
                    GetPropertyResults = EnrgL
                Case 8 'Quality in percent
                    ' A quality outside 0 to 1 means the state is not two-phase, so a special
                    ' output flag is returned instead.
                    If Qual < 0 Or Qual > 1 Then GetPropertyResults = GetSpecialOutputFlags(3, False) Else GetPropertyResults = Qual
                Case 9 'Quality in ppm
                    GetPropertyResults = 0
                Case 10 'Quality in volume percent
                    GetPropertyResults = 0
                Case 11 'Quality in decimal format
                    GetPropertyResults = Qual
                Case 12 'Thermal Conductivity
                    GetPropertyResults = TCondL
                Case 13 'Dynamic Viscosity
                    GetPropertyResults = DViscL
                Case 14 'Specific Heat Capcity Constant Pressure
                    GetPropertyResults = CpL
                Case 15 'Specific Heat Capacity Constant Volume
                    GetPropertyResults = CvL
                Case 16 'Speed of Sound
                    GetPropertyResults = SoundL
                Case 17 'Adiabatic Gamma
                    ' This is the ratio of the two heat capacities. For example, 4.18 / 4.0 gives
                    ' about 1.045.
                    GetPropertyResults = CpL / CvL
            End Select
            Exit Function
        End If

        Select Case PropIndex
            Case 1 'Pressure
                GetPropertyResults = Pres
            Case 2 'Temperature
                GetPropertyResults = Temp
            Case 3 'Enthalpy
                GetPropertyResults = Enth
            Case 4 'Density
                GetPropertyResults = Rho
            Case 5 'Volume
                If Rho <> 0 Then GetPropertyResults = 1 / Rho Else GetPropertyResults = 0
            Case 6 'Entropy
                GetPropertyResults = Entrop
            Case 7 'Energy
                GetPropertyResults = Energy
            Case 8 'Quality
                If Qual < 0 Or Qual > 1 Then GetPropertyResults = GetSpecialOutputFlags(3, False) Else GetPropertyResults = Qual
            Case 9 'Quality in ppm
                GetPropertyResults = 0
            Case 10 'Quality in volume percent
                GetPropertyResults = 0
            Case 11 'Quality in decimal format
                GetPropertyResults = Qual
            Case 12 'Thermal Conductivity
                GetPropertyResults = TCond
            Case 13 'Dynamic Viscosity
                GetPropertyResults = DVisc
            Case 14 'Specific Heat Capcity Constant Pressure
                GetPropertyResults = Cp
            Case 15 'Specific Heat Capacity Constant Volume
                GetPropertyResults = Cv
            Case 16 'Speed of Sound
                GetPropertyResults = Sound
            Case 17 'Adiabatic Gamma
                GetPropertyResults = Cp / Cv
        End Select

    End Function

    ''' <summary>
    ''' These ByRef parameters shadow the module fields, so writes go to whatever variables the
    ''' caller passes.
    ''' </summary>
    Private Sub SetInProp(IFlag As Integer, InValue As Double, InUnits As String, ByRef Pres As Double, ByRef Temp As Double, ByRef Enth As Double, ByRef Rho As Double, ByRef Entrop As Double, ByRef Qual As Double)

        If EXE_Mode Then On Error Resume Next

        Select Case IFlag
            Case 1
                Pres = ConvertPressure(InValue, InUnits, "MPa")
            Case 2
                Temp = ConvertTemperature(InValue, InUnits, "deg. K")
            Case 3
                ' Enthalpy goes through Btu/lbm as the common base before conversion to kJ/kg.
                ' Entropy and density follow the same pattern.
                Enth = InValue * Convert_To_Btu_p_lbm(InUnits) * Convert_From_Btu_p_lbm("kJ/kg")
            Case 4
                Rho = InValue * Convert_To_lbm_ft3(InUnits) * Convert_From_lbm_ft3("gram/cm3")
            Case 5
                Rho = InValue * Convert_To_ft3_lbm(InUnits)
                ' The input is converted to ft3/lbm, inverted to lbm/ft3, then converted to g/cm3.
                ' For example, 16.0185 ft3/lbm gives 0.0624 lbm/ft3, which is about 0.001 g/cm3.
                Rho = 1 / Rho * Convert_From_lbm_ft3("gram/cm3")
            Case 6
                Entrop = InValue * Convert_To_Btu_p_lbm_R(InUnits) * Convert_From_Btu_p_lbm_R("kJ/kg-K")
            Case 7
                Exit Sub
            Case 8
                Qual = InValue * Convert_To_Decimal(InUnits)
            Case Else
                Exit Sub
        End Select

    End Sub

End Module
