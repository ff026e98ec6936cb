Option Strict Off
Option Explicit On
'---------------------------------------------------------------------------
''' <summary>
''' The user's fluid curve constants by property, as the fluid editor lists and graphs them: each
''' single property is curve 1 of CurveFitConstant, and the enthalpy and density tables give one
''' curve per pressure point (curve = the point's number from 0).
''' </summary>
Partial Public Class CFluid

  Public ReadOnly Property DensityConstant(ByVal Index As Integer) As Single
    Get
      Return CurveFitConstant(fluidPropertyTypeEnum.fluidPropertyDensity, Index)
    End Get
  End Property

  Public ReadOnly Property ViscosityConstant(ByVal Index As Integer) As Single
    Get
      Return CurveFitConstant(fluidPropertyTypeEnum.fluidPropertyViscosity, Index)
    End Get
  End Property

  Public ReadOnly Property VaporPressureConstant(ByVal Index As Integer) As Single
    Get
      Return CurveFitConstant(fluidPropertyTypeEnum.fluidPropertyVaporPressure, Index)
    End Get
  End Property

  Public ReadOnly Property BulkModulusConstant(ByVal Index As Integer) As Single
    Get
      Return CurveFitConstant(fluidPropertyTypeEnum.fluidPropertyBulkModulus, Index)
    End Get
  End Property

  Public ReadOnly Property RigidityCoefConstant(ByVal Index As Integer) As Single
    Get
      Return CurveFitConstant(fluidPropertyTypeEnum.fluidPropertyRigidityCoef, Index)
    End Get
  End Property

  Public ReadOnly Property YieldStressConstant(ByVal Index As Integer) As Single
    Get
      Return CurveFitConstant(fluidPropertyTypeEnum.fluidPropertyYieldStress, Index)
    End Get
  End Property

  ''' <summary>
  ''' Constant Index of the enthalpy curve at pressure point Curve (from 0).
  ''' </summary>
  Public ReadOnly Property EnthalpyConstant(ByVal Curve As Integer, ByVal Index As Integer) As Single
    Get
      Return CurveFitConstant(fluidPropertyTypeEnum.fluidPropertyEnthalpy, Index, Curve)
    End Get
  End Property

  ''' <summary>
  ''' Constant Index of the density table curve at pressure point Curve (from 0).
  ''' </summary>
  Public ReadOnly Property DensityTableConstant(ByVal Curve As Integer, ByVal Index As Integer) As Single
    Get
      Return CurveFitConstant(fluidPropertyTypeEnum.fluidPropertyDensityTable, Index, Curve)
    End Get
  End Property

  Public ReadOnly Property NumViscosityCurveFitConstants As Integer
    Get
      Return NumCurveFitConsts(fluidPropertyTypeEnum.fluidPropertyViscosity)
    End Get
  End Property

  Public ReadOnly Property NumThermalConductivityCurveFitConstants As Integer
    Get
      Return NumCurveFitConsts(fluidPropertyTypeEnum.fluidPropertyConductivity)
    End Get
  End Property

  Public ReadOnly Property NumSpecificHeatCurveFitConstants As Integer
    Get
      Return NumCurveFitConsts(fluidPropertyTypeEnum.fluidPropertySpecificHeat)
    End Get
  End Property

  Public ReadOnly Property NumEnthalpyCurveFitConstants As Integer
    Get
      Return NumCurveFitConsts(fluidPropertyTypeEnum.fluidPropertyEnthalpy)
    End Get
  End Property

  Public ReadOnly Property NumDensityTableCurveFitConstants As Integer
    Get
      Return NumCurveFitConsts(fluidPropertyTypeEnum.fluidPropertyDensityTable)
    End Get
  End Property

  ''' <summary>
  ''' The raw data column (Y) holding a single property's X-Y data: the eight single properties
  ''' are columns 1 to 8 (see GetEnthalpyTableRawDataFirstCol).
  ''' </summary>
  Public Function InterpolatedColumn(ByVal PropertyType As Integer) As Integer
    Return PropertyType + 1
  End Function

End Class
