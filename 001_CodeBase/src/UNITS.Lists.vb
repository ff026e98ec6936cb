'MODULE TITLE:   Units lists
'DESCRIPTION:    The units of a unit family (UnitFamily index) in lists, combo boxes and
'                dictionaries, and the unit text shown for a family.
Partial Module UNITS

    ' Where a unit type comes from (CUnitType.Source): the program's units are 0, the user's own 1.
    Public Enum eSource
        vbRENVEVIASourceStandard = 0
        vbRENVEVIASourceCustom = 1
    End Enum

    ' Unit families by UnitFamily index, for the lists that name them.
    Public Enum UnitTypes
        umPWRU = 9
    End Enum

    Public Sub LoadUnitsInCombo(ByVal Combo As System.Windows.Forms.Control, ByVal UnitType As Integer)
        LoadUnitsInControl(Combo, UnitType)
    End Sub

    Public Sub LoadUnitsInList(ByVal List As System.Windows.Forms.Control, ByVal UnitType As Integer)
        LoadUnitsInControl(List, UnitType)
    End Sub

    ' The family's units by their index in the family (1 up).
    Public Function LoadUnitsInDictionary(ByVal UnitType As Integer) As Dictionary(Of Integer, String)
        Dim Units As New Dictionary(Of Integer, String)
        Dim i As Integer
        If UnitType < 0 Or UnitType > UBound(UnitFamily) Then Return Units
        With UnitFamily(UnitType)
            For i = 1 To .NumUnits
                Units.Add(i, .UnitType(i).Name)
            Next i
        End With
        Return Units
    End Function

    ' The unit as family UnitType spells it (the user's own units included), or Units unchanged
    ' when the family does not hold it.
    Public Function GetCustomDisplayUnit(ByVal UnitType As Integer, ByVal Units As String) As String
        Dim i As Integer
        If Units Is Nothing Then Return ""
        If UnitType < 0 Or UnitType > UBound(UnitFamily) Then Return Units
        With UnitFamily(UnitType)
            For i = 1 To .NumUnits
                If String.Compare(.UnitType(i).Name, Trim(Units), True) = 0 Then Return .UnitType(i).Name
            Next i
        End With
        Return Units
    End Function

End Module
