Friend Class CUnitType
    Public Name As String 'summation unit name
    Public Description As String 'summation unit description
    Public UnitSystem As Integer 'English=0, metric=1,SI=2,
    Public Status As Integer '1 = Standard Unit, 2 = Custom Unit, 3 = Duplicate Unit
    Public Source As Integer 'used to determine the build source of customized unit sets, 0 = standard unit, 1 = custom user unit
    Public ConvertMultiply As Single 'for conversion
    Public ConvertAdd As Single 'for conversion
    Public UsesOffset As Boolean 'for conversion
    Public IsAbsloute As Boolean
    Public AlternateUnit As String
    Public CommonLevel As Integer 'unitcommonlevelEnum: whether the unit is a common one, for the unit filter of parameter lists

    Dim mvarSavedStatus As Integer

    ''' <summary>
    ''' A multiply of 1 and an add of 0 leave values unchanged until conversion factors are set.
    ''' Status 1 and Source 0 mark a new unit as standard.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        Description = ""
        Status = 1
        Source = 0
        ConvertMultiply = 1
        ConvertAdd = 0
        UsesOffset = False
        IsAbsloute = False
        AlternateUnit = "None"

    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

End Class
