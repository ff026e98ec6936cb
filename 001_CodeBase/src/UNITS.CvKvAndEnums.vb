' Converts flow coefficients between Cv and Kv, shortens time-unit names, and reports whether
' metric units are the default. Option Compare Text makes ShortTimeUnits match names regardless of
' letter case.
Option Compare Text

Partial Friend Module UNITS

#Region "UnitConversions"

#Region "Pressure"
#End Region '("Pressure")

#End Region 'UnitConversions

#Region "Flow Coefficients"

  ''' <summary>
  ''' Converts the flow unit by way of cubic feet per second, then scales by the square root of the
  ''' bar-to-psi factor to change the pressure-drop basis.
  ''' </summary>
  Public Function Cv_To_Kv(ByVal LocalCv As Single) As Single
    Cv_To_Kv = CSng(LocalCv * GPM_TO_FT3PS / M3PH_TO_FT3PS * CommonNumbers.Sqrt(BAR_TO_PSI))
  End Function

  Public Function Kv_To_Cv(ByVal LocalKv As Single) As Single
    ' Divides by the same factor, so it undoes Cv_To_Kv apart from Single rounding.
    Kv_To_Cv = CSng(LocalKv / (GPM_TO_FT3PS / M3PH_TO_FT3PS * CommonNumbers.Sqrt(BAR_TO_PSI)))
  End Function

#End Region 'Flow Coefficients

  Friend Function ShortTimeUnits(ByVal Units As String) As String
    Select Case Units
      Case "hours" : ShortTimeUnits = "hrs"
      Case "milliseconds" : ShortTimeUnits = "ms"
      Case "minutes" : ShortTimeUnits = "min"
      Case "seconds" : ShortTimeUnits = "sec"
      Case "years" : ShortTimeUnits = "yrs"
      ' Unknown names pass through unchanged.
      Case Else : Return Units
    End Select
  End Function

  Friend Function IsMetricDefaultUnits() As Boolean
    Dim blnIsMetricDefaultUnits As Boolean
    ' Metric only for SI, or for Both with SIDefault set; English otherwise.
    If ParameterData.UnitSystem = unitsystemEnum.unitsystemSI Then blnIsMetricDefaultUnits = True
    If ParameterData.UnitSystem = unitsystemEnum.unitsystemBoth _
    And ParameterData.SIDefault Then blnIsMetricDefaultUnits = True
    Return blnIsMetricDefaultUnits
  End Function

  Friend Function IsEnglishDefaultUnits() As Boolean
    Return Not IsMetricDefaultUnits()
  End Function

  Public Enum unitsourceEnum As Integer
    unitsourceApplication = 0
    unitsourceUser = 1
  End Enum

  Public Enum unitstatusEnum As Integer
    unitstatusUnavailable = 0
    unitstatusActive = 1
    ''' <summary>
    ''' Shares the value 1 with unitstatusActive, so the two compare equal.
    ''' </summary>
    unitStatusInUse = 1 'shown in every edition
    unitstatusInactive = 2
  End Enum

  Public Enum unitsystemEnum As Integer
    unitsystemBoth = 0
    unitsystemEnglish = 1
    unitsystemSI = 2
  End Enum

End Module
