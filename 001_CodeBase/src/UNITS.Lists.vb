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

    ' Adds the user's own units the INI file lists (as WriteCustomUnits writes them:
    ' NumberCustomUnits, then CustomUnitN = family, name, description, unit system,
    ' ConvertMultiply, ConvertAdd) to their families. A file without them is no error.
    Public Sub ReadCustomUnits(ByRef ErrLocation As String)
        Dim LineNum As Integer
        Dim DataLine As String = ""
        Dim NotFound As String = ""
        Dim NumCustom, i, IPos, ErrFlag As Integer
        Dim Family, UnitSystem As Integer
        Dim UnitName As String = ""
        Dim Description As String = ""
        Dim Multiply, Offset As Double

        GetInputLine("NumberCustomUnits", LineNum, DataLine, NotFound)
        If LineNum = 0 Then Exit Sub
        NumCustom = CInteger(DataLine)
        For i = 1 To NumCustom
            LineNum = 0
            GetInputLine("CustomUnit" & ToSTR(i), LineNum, DataLine, ErrLocation)
            If LineNum = 0 Then Exit Sub
            IPos = 1
            GetIntegerData(DataLine, IPos, sepTypeEnum.SepTypeComma, Family, ErrFlag)
            GetStringData(DataLine, IPos, sepTypeEnum.SepTypeComma, UnitName, ErrFlag)
            GetStringData(DataLine, IPos, sepTypeEnum.SepTypeComma, Description, ErrFlag)
            GetIntegerData(DataLine, IPos, sepTypeEnum.SepTypeComma, UnitSystem, ErrFlag)
            GetDoubleData(DataLine, IPos, sepTypeEnum.SepTypeComma, Multiply, ErrFlag)
            GetDoubleData(DataLine, IPos, sepTypeEnum.SepTypeComma, Offset, ErrFlag)
            If Family >= 0 And Family <= UBound(UnitFamily) And Len(UnitName) > 0 Then
                With UnitFamily(Family)
                    .AddUnitType(UnitName, UnitSystem, 1, AddFluidComma(Description), eSource.vbRENVEVIASourceCustom)
                    .UnitType(.NewUnitTypeIndex).ConvertMultiply = Multiply
                    .UnitType(.NewUnitTypeIndex).ConvertAdd = Offset
                End With
            End If
        Next i
    End Sub

End Module
