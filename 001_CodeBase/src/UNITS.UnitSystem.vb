Option Compare Text

Imports Arrow.GlobalMod
Imports VB = Microsoft.VisualBasic

Partial Module UNITS

  ' Unit families of the values checked and listed here, as family numbers of UnitFamily.
  Private Enum UnitsFamily
    Velocity = VELOCITY_UNITS
    JetVelocity = VELOCITY_UNITS
    normVelocity = VELOCITY_UNITS
    Pressure = PRESSURE_UNITS
    GagePressure = PRESSURE_UNITS
    AbsolutePressure = PRESSURE_ABS_UNITS
    HeadGradient = HEAD_GRADIENT_UNITS
    Force = FORCE_UNITS
    Kv = KV_UNITS
  End Enum

  ' The Cv family, and the last family number.
  Private Enum UnitBase
    CvBase = CV_UNITS
    Last = NUM_UNITS
  End Enum

  ' Status of a unit (GetUnitStatus).
  Private Enum UnitsStatusEnum
    DisabledUnits = UF_DISABLED
    SelectedUnits = UF_ENABLED
  End Enum

  ' How a junction's pressures are given.
  Private Enum PressOption
    GagePressure = 1
    AbsolutePressure = 2
  End Enum

  ' How a junction's loss model flow is given, after the kinds of GlobalMod.FlowTypeEnum.
  Private Enum FlowUnit
    Velocity = FlowTypeEnum.TYPE_VELOCITY
    JetVelocity = FlowTypeEnum.FlowTypeMax + 1
    normVelocity = FlowTypeEnum.FlowTypeMax + 2
  End Enum

  ' Loss models in rising order: from LambdaModelType on a model has pressure units, from
  ' VariableKFactorType on also flow units.
  Private Enum LossOption
    LambdaModelType = 2
    VariableKFactorType = 3
    CompCurveType = 4
  End Enum

#Region "Conversion Routines"

#Region "Inertia Routines"

  ' Multiply by this factor to convert from lbm-ft2 to units
  ' Example: blower inertia in lbm-ft2 per unit, multiply by this value
  '          to get inertia in kg-m2 per unit.
  Public Function Convert_From_lbm_ft2(ByVal Units As String) As Single
    Dim Temp As String

    Units = Trim(Units) 'Remove spaces before or after entry

    ' Option Compare Text makes these matches case-insensitive, so "KG-M2" also matches. Unknown
    ' units show a warning and return 1, leaving the value unconverted.
    Select Case Units
      Case "kg-m2"
        ' Example: 10 lbm-ft2 * 0.0421401 = 0.421401 kg-m2.
        Convert_From_lbm_ft2 = 0.0421401
      Case "lbm-ft2"
        Convert_From_lbm_ft2 = 1
      Case "lbm-in2"
        Convert_From_lbm_ft2 = 144.00002
      Case Else
        Temp = "An incorrect set of units was passed to the inertia"
        Temp = Temp & " conversion routine. Subsequent processing " &
               "may be in error. Unknown units are:" & vbCrLf & vbCrLf
        Temp = Temp & Space(6) & Units
        ShowMessage(Temp, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
        Convert_From_lbm_ft2 = 1
    End Select

  End Function

#End Region

#Region "Decimal/Percent Routines"

  ' Multiply by this factor to convert to decimal
  Public Function Convert_To_Decimal(ByVal Units As String) As Single
    Dim Temp As String

    Units = Trim(Units) 'Remove spaces before or after entry

    Select Case Units
      Case "Percent"
        ' Example: 25 Percent * 0.01 = 0.25.
        Convert_To_Decimal = 0.01
      Case "Decimal"
        Convert_To_Decimal = 1
      Case Else
        Temp = "An incorrect set of units was passed to the decimal/percent"
        Temp = Temp & " conversion routine. Subsequent processing " &
               "may be in error. Unknown units are:" & vbCrLf & vbCrLf
        Temp = Temp & Space(6) & Units
        ShowMessage(Temp, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
        Convert_To_Decimal = 1
    End Select

  End Function

#End Region

#Region "Degrees Routines (angle)"

  ' Multiply by this factor to convert from radians to degrees
  Public Function Convert_To_DegreesAngle(ByVal Units As String) As Single
    Dim Temp As String

    Units = Trim(Units) 'Remove spaces before or after entry

    Select Case Units
      Case "degrees"
        Convert_To_DegreesAngle = 1
      Case "radians"
        ' 180 / pi is about 57.2958, held as Single.
        Convert_To_DegreesAngle = 180 / Math.PI
      Case Else
        Temp = "An incorrect set of units was passed to the degrees (angle)"
        Temp = Temp & " conversion routine. Subsequent processing " &
               "may be in error. Unknown units are:" & vbCrLf & vbCrLf
        Temp = Temp & Space(6) & Units
        ShowMessage(Temp, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
        Convert_To_DegreesAngle = 1
    End Select

  End Function

  ' Multiply by this factor to convert from decimal to percent
  Public Function Convert_From_decimal(ByVal Units As String) As Single
    Dim Temp As String

    Units = Trim(Units) 'Remove spaces before or after entry

    Select Case Units
      Case "Percent"
        ' Example: 0.25 * 100 = 25 Percent.
        Convert_From_decimal = 100
      Case "Decimal"
        Convert_From_decimal = 1
      Case Else
        Temp = "An incorrect set of units was passed to the decimal/percent"
        Temp = Temp & " conversion routine. Subsequent processing " &
               "may be in error. Unknown units are:" & vbCrLf & vbCrLf
        Temp = Temp & Space(6) & Units
        ShowMessage(Temp, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
        Convert_From_decimal = 1
    End Select

  End Function

#End Region

#Region "Degrees Routines (angle)"

  ' Multiply by this factor to convert from degrees to radians
  Public Function Convert_From_DegreesAngle(ByVal Units As String) As Single
    Dim Temp As String

    Units = Trim(Units) 'Remove spaces before or after entry

    Select Case Units
      Case "degrees"
        Convert_From_DegreesAngle = 1
      Case "radians"
        ' pi / 180 is about 0.0174533, held as Single.
        Convert_From_DegreesAngle = Math.PI / 180
      Case Else
        Temp = "An incorrect set of units was passed to the degrees (angle)"
        Temp = Temp & " conversion routine. Subsequent processing " &
               "may be in error. Unknown units are:" & vbCrLf & vbCrLf
        Temp = Temp & Space(6) & Units
        ShowMessage(Temp, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
        Convert_From_DegreesAngle = 1
    End Select

  End Function

  Public Sub Load_HeadGradient_Units(ByRef Combo As AFTComboBox)

    LoadUnitsInControl(Combo, UnitsFamily.HeadGradient)

  End Sub

  Public Sub Load_Force_Units(ByRef Combo As AFTComboBox)

    LoadUnitsInControl(Combo, UnitsFamily.Force)

  End Sub

  ' Multiply by this factor to convert from unit to feet/feet
  Public Function Convert_To_FtPerFt(ByVal Units As String) As Single
    Dim Temp As String

    Units = Trim(Units) 'Remove spaces before or after entry

    ' A gradient is a ratio, so m/m and ft/ft are both 1. Example: 2 ft/100 ft * 0.01 = 0.02
    ' ft/ft.
    Select Case Units
      Case "m/m"
        Convert_To_FtPerFt = 1
      Case "m/100 m"
        Convert_To_FtPerFt = 1 / 100
      Case "ft/ft"
        Convert_To_FtPerFt = 1
      Case "ft/100 ft"
        Convert_To_FtPerFt = 1 / 100
      Case "m/km"
        Convert_To_FtPerFt = 1 / 1000
      Case Else
        Temp = "An incorrect set of units was passed to the head gradient"
        Temp = Temp & " conversion routine. Subsequent processing " &
               "may be in error. Unknown units are:" & vbCrLf & vbCrLf
        Temp = Temp & Space(6) & Units
        ShowMessage(Temp, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
        Convert_To_FtPerFt = 1
    End Select

  End Function

  ' Multiply by this factor to convert from m/m to unit
  Public Function Convert_From_FtPerFt(ByVal Units As String) As Single
    Dim Temp As String

    Units = Trim(Units) 'Remove spaces before or after entry

    ' Inverse of Convert_To_FtPerFt. Example: 0.02 ft/ft * 100 = 2 ft/100 ft.
    Select Case Units
      Case "m/m"
        Convert_From_FtPerFt = 1
      Case "m/100 m"
        Convert_From_FtPerFt = 100
      Case "ft/ft"
        Convert_From_FtPerFt = 1
      Case "ft/100 ft"
        Convert_From_FtPerFt = 100
      Case "m/km"
        Convert_From_FtPerFt = 1000
      Case Else
        Temp = "An incorrect set of units was passed to the head gradient"
        Temp = Temp & " conversion routine. Subsequent processing " &
               "may be in error. Unknown units are:" & vbCrLf & vbCrLf
        Temp = Temp & Space(6) & Units
        ShowMessage(Temp, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
        Convert_From_FtPerFt = 1
    End Select

  End Function

#End Region

#Region "Cv Routines"

  Public Sub Load_Cv_Units(ByRef Combo As AFTComboBox)

    LoadUnitsInControl(Combo, UnitBase.CvBase)

  End Sub

#End Region

#Region "Kv Routines"

  Public Sub Load_Kv_Units(ByRef Combo As AFTComboBox)

    LoadUnitsInControl(Combo, UnitsFamily.Kv)

  End Sub

#End Region

#Region "Pressure Routines"

  ' Returns True if Units represent gage pressure.
  ' Returns False if Units represent absolute pressure or are not units of
  ' pressure.
  Public Function IsGagePress(ByVal PressureUnits As String) As Boolean
    IsGagePress = False

    ' Units outside the pressure family return False, the same as absolute pressure, so False does
    ' not mean the units are valid absolute units.
    If IsUnitsInFamily(UnitsFamily.Pressure, PressureUnits) Then
      If IsPressAbsolute(PressureUnits) Then
        IsGagePress = False
      Else
        IsGagePress = True
      End If
    End If

  End Function



#End Region

#Region "Temperature Routines"

  Public Sub GetTemperatureConversionConstants(ByRef Units As String,
                                               ByRef factor As Single, ByRef OffSet As Single)
    ' Units is not trimmed here. Unknown units leave factor and OffSet exactly as the caller
    ' passed them, with no warning. For deg. F and deg. R, 9 / 5 * (1 / 1.8) evaluates to 1. For
    ' deg. C and deg. K the factor is about 0.5556.
    Select Case Units
      Case "deg. C"
        factor = 1 / 1.8
        OffSet = -273.15
      Case "deg. F"
        factor = 9 / 5 * (1 / 1.8)
        OffSet = -459.67
      Case "deg. K"
        factor = 1 / 1.8
        OffSet = 0
      Case "deg. R"
        factor = 9 / 5 * (1 / 1.8)
        OffSet = 0
    End Select
  End Sub

#End Region

  Public Function Convert_From_inverseseconds(ByVal Units As String) As Single
    Dim Temp As String

    Units = Trim(Units) 'Remove spaces before or after entry

    Select Case Units
      Case "1/days"
        ' 24 * 60 * 60 = 86400 seconds per day.
        Return 24 * 60 * 60
      Case "1/hours"
        Return 60 * 60
      Case "1/minutes"
        Return 60
      Case "1/seconds"
        Return 1.0
      Case Else
        Temp = "An incorrect set of units was passed to the inverse time"
        Temp = Temp & " conversion routine. Subsequent processing " &
               "may be in error. Unknown units are:" & vbCrLf & vbCrLf
        Temp = Temp & Space(6) & Units
        ' Unlike the other conversion routines, this one also beeps before showing the warning.
        Beep()
        ShowMessage(Temp, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
        Convert_From_inverseseconds = 1
    End Select
  End Function

  Public Function LoadMissingUnitIntoCombo(ByVal LocalCombo As AFTComboBox, ByVal UnitType As Integer, ByVal MissingUnit As String, Optional ByVal SelectMissingUnits As Boolean = True) As Boolean 'Added the second option paramater for automatic selection of new units.
    Dim NewItemIndex As Integer

    ' If the units are already in the list, selecting them is all that is needed, and the list is
    ' left unchanged.
    If Change_ComboBox_ListIndex(LocalCombo, MissingUnit, False, False, False) Then
      Return True
    ElseIf Not UnitsExist(MissingUnit) Then
      Return False
    ElseIf Not IsUnitsInFamily(UnitType, MissingUnit) Then
      Return False
    Else
      NewItemIndex = -1
      ' Inserts before the first entry whose name sorts after MissingUnit, which keeps the list
      ' alphabetical. Option Compare Text makes this comparison case-insensitive.
      With LocalCombo
        For LocalIndex As Integer = 0 To .AFTList.Count - 1
          If MissingUnit < .AFTList(LocalIndex).Name Then
            NewItemIndex = LocalIndex
            Exit For
          End If
        Next LocalIndex
        If NewItemIndex < 0 Then NewItemIndex = .AFTList.Count
        .AFTListInsert(NewItemIndex, MissingUnit, GetUnitIndex(UnitType, MissingUnit))
        If SelectMissingUnits Then Change_ComboBox_ListIndex(LocalCombo, MissingUnit, False, False, False) 'Added code to select newly inserted units
      End With
    End If

    Return True
  End Function

  ''' <summary>
  ''' Enables the English units and those of both systems (UnitSystem 1 and 0) of family
  ''' FamilyType; the others keep their status.
  ''' </summary>
  Public Sub SelectEnglishUnits(ByVal FamilyType As Integer)
    Dim Index As Integer

    For Index = 1 To UnitFamily(FamilyType).NumUnits
      If UnitFamily(FamilyType).UnitType(Index).UnitSystem <> unitsystemEnum.unitsystemSI Then EnableUnits(FamilyType, Index)
    Next Index
  End Sub

  ''' <summary>
  ''' Enables the SI units and those of both systems (UnitSystem 2 and 0) of family FamilyType;
  ''' the others keep their status.
  ''' </summary>
  Public Sub SelectSIUnits(ByVal FamilyType As Integer)
    Dim Index As Integer

    For Index = 1 To UnitFamily(FamilyType).NumUnits
      If UnitFamily(FamilyType).UnitType(Index).UnitSystem <> unitsystemEnum.unitsystemEnglish Then EnableUnits(FamilyType, Index)
    Next Index
  End Sub

  ''' <summary>
  ''' English and SI first deselect every unit in each base, so only that system remains. Both adds
  ''' English and SI on top of the current selection. MetricDefault only matters for Both. Any other
  ''' UnitSystem value changes nothing.
  ''' </summary>
  Public Sub ResetUnitSystem(ByRef UnitSystem As unitsystemEnum, ByRef MetricDefault As Boolean)
    Dim BaseIndex As Integer

    For BaseIndex = 0 To UnitBase.Last
      If UnitSystem = unitsystemEnum.unitsystemEnglish Then    'Enable English units only
        DeselectAllUnits(BaseIndex)
        SelectEnglishUnits(BaseIndex)
        ParameterData.UnitSystem = unitsystemEnum.unitsystemEnglish
        ParameterData.SIDefault = False
        ParameterData.PreferredUnits(BaseIndex) = GetDefaultUnits(BaseIndex, unitsystemEnum.unitsystemEnglish)
      ElseIf UnitSystem = unitsystemEnum.unitsystemSI Then    'Enable SI units only
        DeselectAllUnits(BaseIndex)
        SelectSIUnits(BaseIndex)
        ParameterData.UnitSystem = unitsystemEnum.unitsystemSI
        ParameterData.SIDefault = True
        ParameterData.PreferredUnits(BaseIndex) = GetDefaultUnits(BaseIndex, unitsystemEnum.unitsystemSI)
      ElseIf UnitSystem = unitsystemEnum.unitsystemBoth And (Not MetricDefault) Then    'Enable both units, english default
        SelectEnglishUnits(BaseIndex)
        SelectSIUnits(BaseIndex)
        ParameterData.UnitSystem = unitsystemEnum.unitsystemBoth
        ParameterData.SIDefault = False
        ParameterData.PreferredUnits(BaseIndex) = GetDefaultUnits(BaseIndex, unitsystemEnum.unitsystemEnglish)
      ElseIf UnitSystem = unitsystemEnum.unitsystemBoth And MetricDefault Then    'Enable both units, metric default
        SelectEnglishUnits(BaseIndex)
        SelectSIUnits(BaseIndex)
        ParameterData.UnitSystem = unitsystemEnum.unitsystemBoth
        ParameterData.SIDefault = True
        ParameterData.PreferredUnits(BaseIndex) = GetDefaultUnits(BaseIndex, unitsystemEnum.unitsystemSI)
      End If
    Next BaseIndex

  End Sub

#End Region

#Region "Misc. Units Routines"

  ''' <summary>
  ''' Reports through Flag: 0 when units are "None" or match LastUsed, -1 when the units are not
  ''' found in the family, and 1 when disabled units had to be enabled. Any other status leaves Flag
  ''' as the caller passed it.
  ''' </summary>
  Private Sub CheckAndSetUnits(ByRef LocalUnits As String,
                               ByRef FamilyType As Integer, ByRef LastUsed As String, ByRef Flag As Integer)

    If LocalUnits = "None" Then
      Flag = 0
    ElseIf LocalUnits = LastUsed Then
      Flag = 0
    Else
      Dim UnitsIndex As Integer = GetUnitIndex(FamilyType, LocalUnits)

      ' GetUnitIndex gives 0 for units found but disabled: their own index is looked up by name.
      If UnitsIndex = 0 Then
        For UnitsIndex = 1 To UnitFamily(FamilyType).NumUnits
          If UnitFamily(FamilyType).UnitType(UnitsIndex).Name = LocalUnits Then Exit For
        Next UnitsIndex
      End If

      If UnitsIndex <= 0 Then
        Flag = -1
      Else
        Dim UnitsStatus As Integer = GetUnitStatus(FamilyType, UnitsIndex)
        If UnitsStatus = UnitsStatusEnum.DisabledUnits Then ' Enable disabled units.
          Flag = 1
          EnableUnits(FamilyType, UnitsIndex)
        ElseIf UnitsStatus = UnitsStatusEnum.SelectedUnits Then
          Flag = 0
        End If
        ' LastUsed is updated only for units that were found, so later junctions using the same
        ' units skip the lookup and return 0.
        LastUsed = LocalUnits
      End If
    End If

  End Sub

  Private Sub CheckFlowUnits(ByRef JctIndex As Integer, ByRef FlowType As Integer, ByRef FlowUnits As String, ByRef LastUsed() As String, ByRef ErrString As String, ByRef ErrLocation As String)
    Dim Flag As Integer

    If FlowType = FlowUnit.JetVelocity Then
      CheckAndSetUnits(FlowUnits, UnitsFamily.JetVelocity, LastUsed(UnitsFamily.JetVelocity), Flag)
    ElseIf FlowType = FlowUnit.Velocity Then
      CheckAndSetUnits(FlowUnits, UnitsFamily.Velocity, LastUsed(UnitsFamily.Velocity), Flag)
    ElseIf FlowType = FlowUnit.normVelocity Then
      CheckAndSetUnits(FlowUnits, UnitsFamily.normVelocity, LastUsed(UnitsFamily.normVelocity), Flag)
    End If

    ' Only Flag > 0 is reported, meaning units that were just enabled. Unknown units (-1) add
    ' nothing to ErrLocation. If FlowType matches none of the branches, Flag stays 0 and nothing
    ' is reported.
    If Flag > 0 Then ErrLocation &= vbNewLine & "Jct #" & Str(JctObj(JctIndex).Number) & " " & ErrString & " " & FlowUnits

  End Sub

  Private Sub CheckPressureUnits(ByRef JctIndex As Integer, ByRef PressureType As Integer, ByRef PressureUnits As String, ByRef LastUsed() As String, ByRef ErrString As String, ByRef ErrLocation As String)
    Dim Flag As Integer

    If PressureType = PressOption.GagePressure Then
      CheckAndSetUnits(PressureUnits, UnitsFamily.GagePressure, LastUsed(UnitsFamily.GagePressure), Flag)
    ElseIf PressureType = PressOption.AbsolutePressure Then
      CheckAndSetUnits(PressureUnits, UnitsFamily.AbsolutePressure, LastUsed(UnitsFamily.AbsolutePressure), Flag)
    End If

    If Flag > 0 Then ErrLocation &= vbNewLine & "Jct #" & Str(JctObj(JctIndex).Number) & " " & ErrString & " " & PressureUnits

  End Sub

  Private Sub CheckLossUnits(ByRef JctIndex As Integer, ByRef LossType As Integer, ByRef PressureType As Integer, ByRef PressureUnits As String, ByRef FlowType As Integer, ByRef FlowUnits As String, ByRef LastUsed() As String, ByRef ErrLocation As String)
    Dim ErrString As String = ""

    If LossType = LossOption.CompCurveType Then
      ErrString = "Compressor Curve Pressure"
    Else
      ErrString = "Loss Model Pressure"
    End If
    ' This relies on the order of the LossOption values. Only loss types at or after
    ' LambdaModelType carry pressure units that need checking.
    If LossType >= LossOption.LambdaModelType Then CheckPressureUnits(JctIndex, PressureType, PressureUnits, LastUsed, ErrString, ErrLocation)

    If LossType = LossOption.CompCurveType Then
      ErrString = "Compressor Curve Flow Rate"
    ElseIf FlowType = FlowUnit.normVelocity Then
      ErrString = "Loss Model Velocity"
    Else
      ErrString = "Loss Model Flow Rate"
    End If
    ' Flow units are checked for every loss type at or after VariableKFactorType, so the pressure
    ' and flow checks have separate thresholds.
    If LossType >= LossOption.VariableKFactorType Then CheckFlowUnits(JctIndex, FlowType, FlowUnits, LastUsed, ErrString, ErrLocation)

  End Sub

#End Region

End Module
