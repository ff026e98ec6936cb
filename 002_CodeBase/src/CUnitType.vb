Friend Class CUnitType

    Friend Name As String
    Friend Description As String = ""
    Friend System As Integer 'A number indicating whether the series is Standard (English SI or Other)
    Friend Status As Integer = 1

    ''' <summary>
    ''' Units with Source 1 are the ones CUnitFamily.RemoveCustomUnits deletes.
    ''' </summary>
    Friend Source As Integer = 0 'A number indicating wether the unit system is from Default (0), from User Defined Types(1) or a system to be used in the MMP (2)

    ''' <summary>
    ''' Together with ConvertAdd = 0, these defaults give an identity conversion.
    ''' </summary>
    Friend ConvertMultiply As Double = 1 'value used for units in other series
    Friend ConvertAdd As Double = 0 'associated value (if any) for units in the other series too
    Friend UsesOffset As Boolean = False 'A flag to set whether the offset is multiply or addition
    Friend IsAbsloute As Boolean = False 'A flag to set whether the temperature is absolute (Rankine, Kelvin)
    Friend AlternateUnit As String = EMPTY_VALUE 'The name of the unit that is the base (liters=per liter )

    Private mvarSavedStatus As Integer 'A way to store the unit system in case it is set to GENERAL 
    'and later returned to the previous system
End Class
