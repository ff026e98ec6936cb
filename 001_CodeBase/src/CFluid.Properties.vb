Option Strict Off
Option Explicit On
'---------------------------------------------------------------------------
''' <summary>
''' The main program's side of the fluid: the user's own fluids are given by curve fits of their
''' properties (fluidPropertyTypeEnum 0 to 9) against an independent variable, by the enthalpy and
''' density tables at a set of pressures, by fluid constants and by the non-Newtonian slurry
''' scale data.
''' </summary>
Partial Public Class CFluid

  ''' <summary>
  ''' What the property curves are fitted against.
  ''' </summary>
  Public Enum independentVariableTypeEnum
    independentVariableTemperature = 0
    independentVariablePhaseChange = 1
    independentVariableSolidRatio = 2
  End Enum

  Private Const NumFluidProperties As Integer = 10

  Private mvarPropertyUnits(NumFluidProperties - 1) As String
  Private mvarCurveFitType(NumFluidProperties - 1) As Integer
  Private mvarNumCurveFitConsts(NumFluidProperties - 1) As Integer
  Private mvarEquation(NumFluidProperties - 1) As String
  ' Constants by property and curve: curve 1 for the single curve of a property, 0 to 9 for the
  ' curves of the enthalpy and density tables.
  Private mvarCurveFitConstant As New Dictionary(Of Integer, Single())

  Private mvarEnthalpyTablePressurePoint() As Single
  Private mvarDensityTablePressurePoint() As Single
  Private mvarNumPressure_EnthalpyCurves As Integer
  Private mvarNumPressure_DensityCurves As Integer

  Private mvarRawDataSet As CRawDataSet
  Private mvarNumRawDataSets As Integer

  Public Property IndependentVariableType As Integer
  Public Property FluidReadOnly As Boolean
  Public Property Duplicate As Boolean
  Public Property FileName As String = "None"

  Public Property MolecularWeight As Single
  Public Property Z As Single
  Public Property PC As Single
  Public Property PcUnits As String = "None"
  Public Property TC As Single
  Public Property TcUnits As String = "None"
  Public Property AcentricFactor As Single
  Public Property RefTemp As Single = -99999
  Public Property RefEnthalpy As Single
  Public Property RefEnthalpyUnits As String = "None"
  Public Property Pressure_EnthalpyUnits As String = "None"
  Public Property Pressure_DensityUnits As String = "None"

  ' Older files kept the state and enthalpy models with the fluid; reading moves them to the
  ' system properties and sets these to 0.
  Public Property StateModel_NOTUSED As Integer
  Public Property EnthalpyModel_NOTUSED As Integer

  Public Property NumSolidsAdded As Integer

  ' Non-Newtonian slurry data measured in a test pipe of diameter NSLScaleID, scaled to the
  ' model's pipes.
  Public Property NSLScaleDataUsed As Boolean
  Friend Property NSLScaleData As CRawDataSet
  Public Property NSLScaleMaterial As String = ""
  Public Property NSLScaleSize As String = ""
  Public Property NSLScaleMaterialType As String = ""
  Public Property NSLScaleID As Single
  Public Property NSLScaleIDUnits As String = "None"

  ''' <summary>
  ''' The test pipe diameter in feet, 0 when it has no valid units.
  ''' </summary>
  Public ReadOnly Property NSLScaleIDFeet As Single
    Get
      If Not UnitsExist(NSLScaleIDUnits) Then Return 0
      Return NSLScaleID * Convert_To_Feet(NSLScaleIDUnits)
    End Get
  End Property

  '=========================================================================
  '  Property curve fits
  '=========================================================================

  Public Property PropertyUnits(ByVal PropertyType As Integer) As String
    Get
      If mvarPropertyUnits(PropertyType) Is Nothing Then Return "None"
      Return mvarPropertyUnits(PropertyType)
    End Get
    Set(ByVal Value As String)
      mvarPropertyUnits(PropertyType) = Value
    End Set
  End Property

  Public Property CurveFitType(ByVal PropertyType As Integer) As Integer
    Get
      Return mvarCurveFitType(PropertyType)
    End Get
    Set(ByVal Value As Integer)
      mvarCurveFitType(PropertyType) = Value
    End Set
  End Property

  ''' <summary>
  ''' Every curve of a property has the same number of constants; Curve only names the curve.
  ''' </summary>
  Public Property NumCurveFitConsts(ByVal PropertyType As Integer, Optional ByVal Curve As Integer = -1) As Integer
    Get
      Return mvarNumCurveFitConsts(PropertyType)
    End Get
    Set(ByVal Value As Integer)
      mvarNumCurveFitConsts(PropertyType) = Value
    End Set
  End Property

  ''' <summary>
  ''' Constant Index (from 0) of curve Curve of the property; a constant never set is 0.
  ''' </summary>
  Public Property CurveFitConstant(ByVal PropertyType As Integer, ByVal Index As Integer, Optional ByVal Curve As Integer = 1) As Single
    Get
      Dim Consts() As Single = Nothing
      If Index < 0 Then Return 0
      If mvarCurveFitConstant.TryGetValue(CurveKey(PropertyType, Curve), Consts) AndAlso Index <= UBound(Consts) Then Return Consts(Index)
      Return 0
    End Get
    Set(ByVal Value As Single)
      Dim Key As Integer = CurveKey(PropertyType, Curve)
      Dim Consts() As Single = Nothing
      If Index < 0 Then Exit Property
      If Not mvarCurveFitConstant.TryGetValue(Key, Consts) Then
        ReDim Consts(System.Math.Max(Index, 4))
      ElseIf Index > UBound(Consts) Then
        ReDim Preserve Consts(Index)
      End If
      Consts(Index) = Value
      mvarCurveFitConstant(Key) = Consts
    End Set
  End Property

  Private Function CurveKey(ByVal PropertyType As Integer, ByVal Curve As Integer) As Integer
    Return PropertyType * 100 + Curve
  End Function

  ''' <summary>
  ''' Whether the property is given by a curve fit for this fluid. The enthalpy and density tables
  ''' are used when the fluid has their pressure points, and the density table then replaces the
  ''' density curve.
  ''' </summary>
  Public ReadOnly Property PhysicalPropertyIsPolynomial(ByVal PropertyType As Integer) As Boolean
    Get
      Select Case PropertyType
        Case fluidPropertyTypeEnum.fluidPropertyEnthalpy
          Return mvarNumPressure_EnthalpyCurves > 0
        Case fluidPropertyTypeEnum.fluidPropertyDensityTable
          Return mvarNumPressure_DensityCurves > 0
        Case fluidPropertyTypeEnum.fluidPropertyDensity
          Return mvarNumPressure_DensityCurves = 0
        Case 0 To NumFluidProperties - 1
          Return True
        Case Else
          Return False
      End Select
    End Get
  End Property

  ''' <summary>
  ''' A property is shown when the fluid gives it (its units are set). A new fluid, whose units
  ''' were never set, shows every property; the fluid editor gives them the preferred units.
  ''' </summary>
  Public ReadOnly Property PhysicalPropertyIsDisplayed(ByVal PropertyType As Integer) As Boolean
    Get
      If PropertyType < 0 Or PropertyType >= NumFluidProperties Then Return False
      If mvarPropertyUnits(PropertyType) Is Nothing Then Return True
      Return UnitsExist(PropertyUnits(PropertyType))
    End Get
  End Property

  Public Property DensityCurveFitType As Integer
    Get
      Return CurveFitType(fluidPropertyTypeEnum.fluidPropertyDensity)
    End Get
    Set(ByVal Value As Integer)
      CurveFitType(fluidPropertyTypeEnum.fluidPropertyDensity) = Value
    End Set
  End Property

  Public Property ViscosityCurveFitType As Integer
    Get
      Return CurveFitType(fluidPropertyTypeEnum.fluidPropertyViscosity)
    End Get
    Set(ByVal Value As Integer)
      CurveFitType(fluidPropertyTypeEnum.fluidPropertyViscosity) = Value
    End Set
  End Property

  Public Property SpecificHeatCurveFitType As Integer
    Get
      Return CurveFitType(fluidPropertyTypeEnum.fluidPropertySpecificHeat)
    End Get
    Set(ByVal Value As Integer)
      CurveFitType(fluidPropertyTypeEnum.fluidPropertySpecificHeat) = Value
    End Set
  End Property

  Public Property ThermalConductivityCurveFitType As Integer
    Get
      Return CurveFitType(fluidPropertyTypeEnum.fluidPropertyConductivity)
    End Get
    Set(ByVal Value As Integer)
      CurveFitType(fluidPropertyTypeEnum.fluidPropertyConductivity) = Value
    End Set
  End Property

  Public Property VaporPressureCurveFitType As Integer
    Get
      Return CurveFitType(fluidPropertyTypeEnum.fluidPropertyVaporPressure)
    End Get
    Set(ByVal Value As Integer)
      CurveFitType(fluidPropertyTypeEnum.fluidPropertyVaporPressure) = Value
    End Set
  End Property

  Public ReadOnly Property BulkModulusCurveFitType As Integer
    Get
      Return CurveFitType(fluidPropertyTypeEnum.fluidPropertyBulkModulus)
    End Get
  End Property

  Public ReadOnly Property RigidityCoefCurveFitType As Integer
    Get
      Return CurveFitType(fluidPropertyTypeEnum.fluidPropertyRigidityCoef)
    End Get
  End Property

  Public ReadOnly Property YieldStressCurveFitType As Integer
    Get
      Return CurveFitType(fluidPropertyTypeEnum.fluidPropertyYieldStress)
    End Get
  End Property

  Public ReadOnly Property EnthalpyCurveFitType As Integer
    Get
      Return CurveFitType(fluidPropertyTypeEnum.fluidPropertyEnthalpy)
    End Get
  End Property

  Public ReadOnly Property DensityTableCurveFitType As Integer
    Get
      Return CurveFitType(fluidPropertyTypeEnum.fluidPropertyDensityTable)
    End Get
  End Property

  Public Property DensityUnits As String
    Get
      Return PropertyUnits(fluidPropertyTypeEnum.fluidPropertyDensity)
    End Get
    Set(ByVal Value As String)
      PropertyUnits(fluidPropertyTypeEnum.fluidPropertyDensity) = Value
    End Set
  End Property

  Public Property ViscosityUnits As String
    Get
      Return PropertyUnits(fluidPropertyTypeEnum.fluidPropertyViscosity)
    End Get
    Set(ByVal Value As String)
      PropertyUnits(fluidPropertyTypeEnum.fluidPropertyViscosity) = Value
    End Set
  End Property

  Public Property SpecificHeatUnits As String
    Get
      Return PropertyUnits(fluidPropertyTypeEnum.fluidPropertySpecificHeat)
    End Get
    Set(ByVal Value As String)
      PropertyUnits(fluidPropertyTypeEnum.fluidPropertySpecificHeat) = Value
    End Set
  End Property

  Public Property ThermalConductivityUnits As String
    Get
      Return PropertyUnits(fluidPropertyTypeEnum.fluidPropertyConductivity)
    End Get
    Set(ByVal Value As String)
      PropertyUnits(fluidPropertyTypeEnum.fluidPropertyConductivity) = Value
    End Set
  End Property

  Public Property VaporPressureUnits As String
    Get
      Return PropertyUnits(fluidPropertyTypeEnum.fluidPropertyVaporPressure)
    End Get
    Set(ByVal Value As String)
      PropertyUnits(fluidPropertyTypeEnum.fluidPropertyVaporPressure) = Value
    End Set
  End Property

  Public ReadOnly Property BulkModulusUnits As String
    Get
      Return PropertyUnits(fluidPropertyTypeEnum.fluidPropertyBulkModulus)
    End Get
  End Property

  Public ReadOnly Property RigidityCoefUnits As String
    Get
      Return PropertyUnits(fluidPropertyTypeEnum.fluidPropertyRigidityCoef)
    End Get
  End Property

  Public ReadOnly Property YieldStressUnits As String
    Get
      Return PropertyUnits(fluidPropertyTypeEnum.fluidPropertyYieldStress)
    End Get
  End Property

  Public ReadOnly Property EnthalpyUnits As String
    Get
      Return PropertyUnits(fluidPropertyTypeEnum.fluidPropertyEnthalpy)
    End Get
  End Property

  Public ReadOnly Property DensityTableUnits As String
    Get
      Return PropertyUnits(fluidPropertyTypeEnum.fluidPropertyDensityTable)
    End Get
  End Property

  ' User equations of the properties (text the user wrote for a user curve fit).
  Public Property DensityEquation As String
    Get
      Return mvarEquation(fluidPropertyTypeEnum.fluidPropertyDensity)
    End Get
    Set(ByVal Value As String)
      mvarEquation(fluidPropertyTypeEnum.fluidPropertyDensity) = Value
    End Set
  End Property

  Public Property ViscosityEquation As String
    Get
      Return mvarEquation(fluidPropertyTypeEnum.fluidPropertyViscosity)
    End Get
    Set(ByVal Value As String)
      mvarEquation(fluidPropertyTypeEnum.fluidPropertyViscosity) = Value
    End Set
  End Property

  Public Property SpecificHeatEquation As String
    Get
      Return mvarEquation(fluidPropertyTypeEnum.fluidPropertySpecificHeat)
    End Get
    Set(ByVal Value As String)
      mvarEquation(fluidPropertyTypeEnum.fluidPropertySpecificHeat) = Value
    End Set
  End Property

  Public Property ThermalConductivityEquation As String
    Get
      Return mvarEquation(fluidPropertyTypeEnum.fluidPropertyConductivity)
    End Get
    Set(ByVal Value As String)
      mvarEquation(fluidPropertyTypeEnum.fluidPropertyConductivity) = Value
    End Set
  End Property

  Public Property VaporPressureEquation As String
    Get
      Return mvarEquation(fluidPropertyTypeEnum.fluidPropertyVaporPressure)
    End Get
    Set(ByVal Value As String)
      mvarEquation(fluidPropertyTypeEnum.fluidPropertyVaporPressure) = Value
    End Set
  End Property

  Public ReadOnly Property SpecificHeatConstant(ByVal Index As Integer) As Single
    Get
      Return CurveFitConstant(fluidPropertyTypeEnum.fluidPropertySpecificHeat, Index)
    End Get
  End Property

  Public ReadOnly Property ThermalConductivityConstant(ByVal Index As Integer) As Single
    Get
      Return CurveFitConstant(fluidPropertyTypeEnum.fluidPropertyConductivity, Index)
    End Get
  End Property

  '=========================================================================
  '  Enthalpy and density tables
  '=========================================================================

  ''' <summary>
  ''' Room for NumCurves enthalpy curves (pressure points 1 up) of NumConsts constants each; the
  ''' earlier curves are dropped.
  ''' </summary>
  Public Sub ReDimEnthalpyArrays(ByVal NumCurves As Integer, ByVal NumConsts As Integer)
    mvarNumPressure_EnthalpyCurves = System.Math.Max(NumCurves, 0)
    ReDim mvarEnthalpyTablePressurePoint(mvarNumPressure_EnthalpyCurves)
    ClearCurves(fluidPropertyTypeEnum.fluidPropertyEnthalpy)
    NumCurveFitConsts(fluidPropertyTypeEnum.fluidPropertyEnthalpy) = NumConsts
  End Sub

  Public Sub ReDimDensityArrays(ByVal NumCurves As Integer, ByVal NumConsts As Integer)
    mvarNumPressure_DensityCurves = System.Math.Max(NumCurves, 0)
    ReDim mvarDensityTablePressurePoint(mvarNumPressure_DensityCurves)
    ClearCurves(fluidPropertyTypeEnum.fluidPropertyDensityTable)
    NumCurveFitConsts(fluidPropertyTypeEnum.fluidPropertyDensityTable) = NumConsts
  End Sub

  Private Sub ClearCurves(ByVal PropertyType As Integer)
    For Each Key As Integer In mvarCurveFitConstant.Keys.ToList()
      If Key \ 100 = PropertyType Then mvarCurveFitConstant.Remove(Key)
    Next
  End Sub

  Public ReadOnly Property NumPressure_EnthalpyCurves As Integer
    Get
      Return mvarNumPressure_EnthalpyCurves
    End Get
  End Property

  Public ReadOnly Property NumPressure_DensityCurves As Integer
    Get
      Return mvarNumPressure_DensityCurves
    End Get
  End Property

  ''' <summary>
  ''' The pressure of enthalpy curve Index (from 1); 0 where there is none.
  ''' </summary>
  Public Property EnthalpyTablePressurePoint(ByVal Index As Integer) As Single
    Get
      If mvarEnthalpyTablePressurePoint Is Nothing OrElse Index < 0 OrElse Index > UBound(mvarEnthalpyTablePressurePoint) Then Return 0
      Return mvarEnthalpyTablePressurePoint(Index)
    End Get
    Set(ByVal Value As Single)
      If mvarEnthalpyTablePressurePoint Is Nothing OrElse Index > UBound(mvarEnthalpyTablePressurePoint) Then ReDim Preserve mvarEnthalpyTablePressurePoint(Index)
      mvarEnthalpyTablePressurePoint(Index) = Value
    End Set
  End Property

  Public Property DensityTablePressurePoint(ByVal Index As Integer) As Single
    Get
      If mvarDensityTablePressurePoint Is Nothing OrElse Index < 0 OrElse Index > UBound(mvarDensityTablePressurePoint) Then Return 0
      Return mvarDensityTablePressurePoint(Index)
    End Get
    Set(ByVal Value As Single)
      If mvarDensityTablePressurePoint Is Nothing OrElse Index > UBound(mvarDensityTablePressurePoint) Then ReDim Preserve mvarDensityTablePressurePoint(Index)
      mvarDensityTablePressurePoint(Index) = Value
    End Set
  End Property

  Public ReadOnly Property DensityPressurePoint(ByVal Index As Integer) As Single
    Get
      Return DensityTablePressurePoint(Index)
    End Get
  End Property

  '=========================================================================
  '  Raw data the curves were fitted to
  '=========================================================================

  Friend ReadOnly Property RawDataSet As CRawDataSet
    Get
      Return mvarRawDataSet
    End Get
  End Property

  Public ReadOnly Property NumRawDataSets As Integer
    Get
      Return mvarNumRawDataSets
    End Get
  End Property

  Friend Sub CreateRawDataSet(ByVal LocalRawDataObj As CRawDataSet)
    mvarRawDataSet = New CRawDataSet
    mvarRawDataSet.CopyMeFrom(LocalRawDataObj)
    mvarNumRawDataSets = 1
  End Sub

  Public Sub DestroyRawDataSet()
    mvarRawDataSet = Nothing
    mvarNumRawDataSets = 0
  End Sub

  ''' <summary>
  ''' The raw data's Y columns hold the eight single properties (1 to 8), then the enthalpy
  ''' curves, then the density curves.
  ''' </summary>
  Public Function GetEnthalpyTableRawDataFirstCol() As Integer
    Return fluidPropertyTypeEnum.fluidPropertyEnthalpy + 1
  End Function

  '=========================================================================
  '  Property values
  '=========================================================================

  ''' <summary>
  ''' Density at Temperature (in TemperatureUnits), in DensityUnits. LimitToRange holds the
  ''' temperature inside MinTemp to MaxTemp.
  ''' </summary>
  Public Function GetDensityValue(ByVal Temperature As Double, Optional ByVal LimitToRange As Boolean = False) As Double
    Return GetPropertyValue(fluidPropertyTypeEnum.fluidPropertyDensity, Temperature, LimitToRange)
  End Function

  Public Function GetViscosityValue(ByVal Temperature As Double, Optional ByVal LimitToRange As Boolean = False) As Double
    Return GetPropertyValue(fluidPropertyTypeEnum.fluidPropertyViscosity, Temperature, LimitToRange)
  End Function

  Public Function GetSpecificHeatValue(ByVal Temperature As Double, Optional ByVal LimitToRange As Boolean = False) As Double
    Return GetPropertyValue(fluidPropertyTypeEnum.fluidPropertySpecificHeat, Temperature, LimitToRange)
  End Function

  Public Function GetVaporPressureValue(ByVal Temperature As Double, Optional ByVal LimitToRange As Boolean = False) As Double
    Return GetPropertyValue(fluidPropertyTypeEnum.fluidPropertyVaporPressure, Temperature, LimitToRange)
  End Function

  ''' <summary>
  ''' Density at Temperature (in TemperatureUnits) on the density table's curve Curve (from 0), in
  ''' DensityTableUnits: its polynomial, or the raw data's column of that curve.
  ''' </summary>
  Public Function GetDensityTableValue(ByVal Curve As Integer, ByVal Temperature As Double) As Double
    Dim Sum As Double = 0
    Dim Power As Double = 1

    If CurveFitType(fluidPropertyTypeEnum.fluidPropertyDensityTable) = curvefittypeEnums.curvefittypeXYInterpolation Then
      If mvarRawDataSet Is Nothing Then Return 0
      Return mvarRawDataSet.GetInterpolatedValue(CSng(Temperature), GetDensityTableRawDataFirstCol() + Curve)
    End If
    For i As Integer = 0 To NumCurveFitConsts(fluidPropertyTypeEnum.fluidPropertyDensityTable) - 1
      Sum = Sum + CurveFitConstant(fluidPropertyTypeEnum.fluidPropertyDensityTable, i, Curve) * Power
      Power = Power * Temperature
    Next i
    Return Sum
  End Function

  ''' <summary>
  ''' A polynomial sums its constants times the powers of the variable; the viscosity and vapor
  ''' pressure functions are the exponential of that sum; a data set fit interpolates the raw
  ''' data's column of the property; a constant is the first constant.
  ''' </summary>
  Private Function GetPropertyValue(ByVal PropertyType As Integer, ByVal Variable As Double, ByVal LimitToRange As Boolean) As Double
    Dim Sum As Double = 0
    Dim Power As Double = 1
    Dim i As Integer

    If LimitToRange And MaxTemp > MinTemp Then Variable = System.Math.Min(System.Math.Max(Variable, MinTemp), MaxTemp)
    Select Case CurveFitType(PropertyType)
      Case curvefittypeEnums.curvefittypeConstant
        Return CurveFitConstant(PropertyType, 0)
      Case curvefittypeEnums.curvefittypeXYInterpolation
        If mvarRawDataSet Is Nothing Then Return 0
        Return mvarRawDataSet.GetInterpolatedValue(CSng(Variable), PropertyType + 1)
    End Select
    For i = 0 To NumCurveFitConsts(PropertyType) - 1
      Sum = Sum + CurveFitConstant(PropertyType, i) * Power
      Power = Power * Variable
    Next i
    Select Case CurveFitType(PropertyType)
      Case curvefittypeEnums.curvefittypeViscosityFunc, curvefittypeEnums.curvefittypeVaporPressFunc
        Return System.Math.Exp(Sum)
      Case Else
        Return Sum
    End Select
  End Function

  '=========================================================================
  '  Copying
  '=========================================================================

  ''' <summary>
  ''' Copies the whole fluid: the record CopyMeFromFluidData(OtherFluidObj) copies, and the curve
  ''' fits, tables and constants of the user's fluid. CopyRawData also copies the data the curves
  ''' were fitted to, and CopyNSLScaleData the slurry scale data.
  ''' </summary>
  Public Sub CopyMeFromFluidData(ByVal OtherFluidObj As CFluid, ByVal CopyRawData As Boolean, ByVal CopyNSLScaleData As Boolean)
    CopyMeFromFluidData(OtherFluidObj)
    With OtherFluidObj
      FluidType = .FluidType
      TemperatureUnits = .TemperatureUnits
      MaxTemp = .MaxTemp
      MinTemp = .MinTemp
      IndependentVariableType = .IndependentVariableType
      FluidReadOnly = .FluidReadOnly
      FileName = .FileName
      MolecularWeight = .MolecularWeight
      Z = .Z
      PC = .PC
      PcUnits = .PcUnits
      TC = .TC
      TcUnits = .TcUnits
      AcentricFactor = .AcentricFactor
      RefTemp = .RefTemp
      RefEnthalpy = .RefEnthalpy
      RefEnthalpyUnits = .RefEnthalpyUnits
      Pressure_EnthalpyUnits = .Pressure_EnthalpyUnits
      Pressure_DensityUnits = .Pressure_DensityUnits
      NumSolidsAdded = .NumSolidsAdded
      mvarPropertyUnits = CType(.mvarPropertyUnits.Clone(), String())
      mvarCurveFitType = CType(.mvarCurveFitType.Clone(), Integer())
      mvarNumCurveFitConsts = CType(.mvarNumCurveFitConsts.Clone(), Integer())
      mvarEquation = CType(.mvarEquation.Clone(), String())
      mvarCurveFitConstant = New Dictionary(Of Integer, Single())
      For Each Entry As KeyValuePair(Of Integer, Single()) In .mvarCurveFitConstant
        mvarCurveFitConstant.Add(Entry.Key, CType(Entry.Value.Clone(), Single()))
      Next
      mvarNumPressure_EnthalpyCurves = .mvarNumPressure_EnthalpyCurves
      mvarNumPressure_DensityCurves = .mvarNumPressure_DensityCurves
      If .mvarEnthalpyTablePressurePoint IsNot Nothing Then mvarEnthalpyTablePressurePoint = CType(.mvarEnthalpyTablePressurePoint.Clone(), Single())
      If .mvarDensityTablePressurePoint IsNot Nothing Then mvarDensityTablePressurePoint = CType(.mvarDensityTablePressurePoint.Clone(), Single())
      If CopyRawData Then
        If .mvarRawDataSet Is Nothing Then DestroyRawDataSet() Else CreateRawDataSet(.mvarRawDataSet)
      End If
      If CopyNSLScaleData Then
        NSLScaleDataUsed = .NSLScaleDataUsed
        NSLScaleMaterial = .NSLScaleMaterial
        NSLScaleSize = .NSLScaleSize
        NSLScaleMaterialType = .NSLScaleMaterialType
        NSLScaleID = .NSLScaleID
        NSLScaleIDUnits = .NSLScaleIDUnits
        If .NSLScaleData Is Nothing Then
          NSLScaleData = Nothing
        Else
          NSLScaleData = New CRawDataSet
          NSLScaleData.CopyMeFrom(.NSLScaleData)
        End If
      End If
    End With
  End Sub

End Class
