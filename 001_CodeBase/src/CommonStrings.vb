'MODULE TITLE:   Common Strings
'DESCRIPTION:    String helpers used throughout the program.
Partial Module CommonStrings

    ' Replaces every FindString in InString; MatchCase False ignores case.
    Friend Function ReplaceStringWithString(ByVal InString As String, ByVal FindString As String, ByVal ReplaceWith As String, Optional ByVal MatchCase As Boolean = True) As String
        If String.IsNullOrEmpty(InString) OrElse String.IsNullOrEmpty(FindString) Then Return InString
        If MatchCase Then
            Return Strings.Replace(InString, FindString, ReplaceWith, 1, -1, CompareMethod.Binary)
        Else
            Return Strings.Replace(InString, FindString, ReplaceWith, 1, -1, CompareMethod.Text)
        End If
    End Function

    Friend Function StripCharacter(ByVal InString As String, ByVal CharToStrip As String) As String
        Return ReplaceStringWithString(InString, CharToStrip, "")
    End Function

    Friend Function StripQuotes(ByVal InString As String) As String
        Return StripCharacter(InString, ControlChars.Quote)
    End Function

    ' Drops trailing zeros after the decimal symbol ("1.500" gives "1.5"); RemoveDecimalPoint also
    ' drops a decimal symbol left at the end ("100.000" gives "100").
    Friend Function RemoveDecimalZeroes(ByVal InString As String, Optional ByVal RemoveDecimalPoint As Boolean = False) As String
        Dim Symbol As String = DecimalSymbol
        If String.IsNullOrEmpty(Symbol) Then Symbol = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        If String.IsNullOrEmpty(InString) OrElse InStr(InString, Symbol) = 0 Then Return InString
        ' Exponent forms ("1.50E+003") keep their digits.
        If InStr(UCase(InString), "E") > 0 Then Return InString
        Dim Result As String = InString.TrimEnd("0"c)
        If RemoveDecimalPoint AndAlso Result.EndsWith(Symbol) Then Result = Result.Substring(0, Result.Length - Symbol.Length)
        Return Result
    End Function

    Friend Function CountCharacterOccurence(ByVal InString As String, ByVal CharToCount As String) As Integer
        If String.IsNullOrEmpty(InString) OrElse String.IsNullOrEmpty(CharToCount) Then Return 0
        Return (InString.Length - InString.Replace(CharToCount, "").Length) \ CharToCount.Length
    End Function

    Friend Function AFTtoAsc(ByVal Character As String) As Integer
        Return AscW(Character)
    End Function

    ' A font as one line of text and back (name, size, style), independent of the language settings.
    Friend Function FontToString(ByVal TheFont As Font) As String
        If TheFont Is Nothing Then Return ""
        Return New FontConverter().ConvertToInvariantString(TheFont)
    End Function

    Friend Function FontFromString(ByVal FontText As String) As Font
        If String.IsNullOrEmpty(FontText) Then Return Nothing
        Try
            Return CType(New FontConverter().ConvertFromInvariantString(FontText), Font)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ' Scenario data strings list an object's fields separated by commas; a field left empty in a
    ' child scenario takes its parent's value. CompareDataString handles one field of such a
    ' string and appends "," and the result to DataString:
    '   ActionType 1 and 4 (merge): the scenario's field when it is given, else the parent's;
    '   ActionType 2 and 3 (reduce): empty when the scenario's field equals the parent's, else the
    '   scenario's field. KeepField (non-zero) writes the scenario's field even when equal, as
    '   counters before entries that cannot be paired must be.
    ' ScenarioFlag and ParentFlag are the error flags GetStringData returned for the two fields
    ' (0 read, -1 empty, 1 past the end). FieldOrigin tells where the written value came from;
    ' DataOrigin turns to datasourceScenario once any field came from the scenario.
    Friend Sub CompareDataString(ByVal ActionType As Integer, ByRef DataString As String, ByVal ScenarioField As String, ByVal ParentField As String, ByRef FieldOrigin As datasourceEnum, ByRef DataOrigin As datasourceEnum, ByVal ScenarioFlag As Integer, ByVal ParentFlag As Integer, ByVal KeepField As Integer)
        Dim Value As String
        Dim ScenarioGiven As Boolean

        If ScenarioField Is Nothing Then ScenarioField = ""
        If ParentField Is Nothing Then ParentField = ""
        If ScenarioFlag = 1 Then ScenarioField = ""
        If ParentFlag = 1 Then ParentField = ""
        ScenarioGiven = Len(ScenarioField) > 0

        FieldOrigin = datasourceEnum.datasourceParent
        Select Case ActionType
            Case 2, 3
                If KeepField = 0 And FieldsAreEqual(ScenarioField, ParentField) Then
                    Value = ""
                Else
                    Value = ScenarioField
                    If ScenarioGiven Then FieldOrigin = datasourceEnum.datasourceScenario
                End If
            Case Else
                If ScenarioGiven Then
                    Value = ScenarioField
                    FieldOrigin = datasourceEnum.datasourceScenario
                Else
                    Value = ParentField
                End If
        End Select

        If FieldOrigin = datasourceEnum.datasourceScenario Then DataOrigin = datasourceEnum.datasourceScenario
        DataString = DataString & "," & Value
    End Sub

    ' Two fields hold the same value when their texts match or both are the same number.
    Private Function FieldsAreEqual(ByVal Field1 As String, ByVal Field2 As String) As Boolean
        If Field1 = Field2 Then Return True
        If Len(Field1) = 0 Or Len(Field2) = 0 Then Return False
        If IsNumeric(Field1) And IsNumeric(Field2) Then Return Val(Field1) = Val(Field2)
        Return False
    End Function

    ' The variable part of a scenario data string: ScenarioCount entries of FieldsPerEntry fields
    ' in the scenario string and ParentCount entries of ParentFieldsPerEntry fields (-999: the
    ' same as FieldsPerEntry) in the parent string, the counts as SetCounterFieldInfo gives them.
    ' ObjectKind tells whose string it is (1 junction, 2 pipe, 6 raw data, 30 database). Both
    ' strings are read from ScenarioPos and ParentPos on, and the pointers are left after the
    ' entries. Fields in the same place are compared with CompareDataString; parent fields past
    ' the scenario's are read only to keep ParentPos in step. CounterZeroed: the caller wrote the
    ' counter as 0 in place of the scenario's count (a part switched off); a merged string
    ' (ActionType 1 and 4) then takes none of the entries, a reduced one copies the scenario
    ' entries as they are. EntryNumber counts the entries handled.
    Friend Sub CompareVariableDataString(ByVal ActionType As Integer, ByVal ObjectKind As Integer, ByRef EntryNumber As Integer, ByVal FieldsPerEntry As Integer, ByRef DataString As String, ByVal ScenarioCount As Integer, ByRef ScenarioPos As Integer, ByVal ScenarioString As String, ByVal ParentCount As Integer, ByRef ParentPos As Integer, ByVal ParentString As String, ByVal SepType As Integer, ByRef DataOrigin As datasourceEnum, ByVal ScenarioName As String, ByVal KeepField As Integer, ByVal CounterZeroed As Boolean, ByVal ParentFieldsPerEntry As Integer)
        Dim ScenarioFields, ParentFields As Integer
        Dim Field As Integer
        Dim ScenarioField As String = ""
        Dim ParentField As String = ""
        Dim ScenarioFlag, ParentFlag As Integer
        Dim FieldOrigin As datasourceEnum

        If FieldsPerEntry < 1 Then FieldsPerEntry = 1
        If ParentFieldsPerEntry = -999 Then ParentFieldsPerEntry = FieldsPerEntry
        ScenarioFields = System.Math.Max(ScenarioCount, 0) * FieldsPerEntry
        ParentFields = System.Math.Max(ParentCount, 0) * System.Math.Max(ParentFieldsPerEntry, 1)

        For Field = 1 To System.Math.Max(ScenarioFields, ParentFields)
            ScenarioField = ""
            ParentField = ""
            ScenarioFlag = 1
            ParentFlag = 1
            If Field <= ScenarioFields Then READMOD.GetStringData(ScenarioString, ScenarioPos, SepType, ScenarioField, ScenarioFlag)
            If Field <= ParentFields Then READMOD.GetStringData(ParentString, ParentPos, SepType, ParentField, ParentFlag)
            If Field <= ScenarioFields And Not (CounterZeroed And (ActionType = 1 Or ActionType = 4)) Then
                If CounterZeroed Then
                    CompareDataString(ActionType, DataString, ScenarioField, "", FieldOrigin, DataOrigin, ScenarioFlag, 1, 1)
                Else
                    CompareDataString(ActionType, DataString, ScenarioField, ParentField, FieldOrigin, DataOrigin, ScenarioFlag, ParentFlag, KeepField)
                End If
            End If
        Next Field
        EntryNumber = EntryNumber + System.Math.Max(System.Math.Max(ScenarioCount, ParentCount), 0)
    End Sub

    ' Number in the program's standard form: Compact writes it plainly with up to six significant
    ' digits (as a grid cell or a message needs it, read back the same), otherwise with digit
    ' grouping and two decimals. Value may be a number or its text.
    Friend Function FormatStandard(ByVal Value As Object, Optional ByVal Compact As Boolean = False) As String
        Dim Number As Double
        If Value Is Nothing Then Return ""
        If TypeOf Value Is String Then
            If Len(Trim(CStr(Value))) = 0 Then Return ""
            Number = Val(CStr(Value))
        Else
            Number = CDbl(Value)
        End If
        If Compact Then
            Return Number.ToString("G6", System.Globalization.CultureInfo.InvariantCulture)
        Else
            Return Format(Number, "Standard")
        End If
    End Function

    ' The choices of the global edit grids' combo cells, by gePipeGridComboListEnum for pipes and
    ' geJctGridComboListEnum for junctions; the divider separates replacing everything from the
    ' changes made to part of the data.
    Friend Function GetGEPipeGridComboListText(ByVal ComboItem As Integer) As String
        Select Case ComboItem
            Case gePipeGridComboListEnum.gePipeGridComboReplace : Return "Replace"
            Case gePipeGridComboListEnum.gePipeGridComboReplaceAll : Return "Replace All"
            Case gePipeGridComboListEnum.gePipeGridComboAdd : Return "Add"
            Case gePipeGridComboListEnum.gePipeGridComboUpdate : Return "Modify"
            Case gePipeGridComboListEnum.gePipeGridComboRemove : Return "Remove"
            Case gePipeGridComboListEnum.gePipeGridComboApply : Return "Apply On"
            Case gePipeGridComboListEnum.gePipeGridComboApplyAll : Return "Apply On All"
            Case gePipeGridComboListEnum.gePipeGridComboUnapply : Return "Apply Off"
            Case gePipeGridComboListEnum.gePipeGridComboUnapplyAll : Return "Apply Off All"
            Case gePipeGridComboListEnum.gePipeGridComboHTConvection : Return "Convection"
            Case gePipeGridComboListEnum.gePipeGridComboHTConductivity : Return "Conductivity"
            Case gePipeGridComboListEnum.gePipeGridComboHTThickness : Return "Thickness"
            Case gePipeGridComboListEnum.gePipeGridComboHTAreaRatio : Return "Area Ratio"
            Case gePipeGridComboListEnum.gePipeGridComboDivider : Return "----------"
            Case Else : Return ""
        End Select
    End Function

    ' The list for a pipe combo cell of kind ComboKind (geEditGridComboBoxesEnum), items joined by
    ' "|". NoTemplateData (1) leaves out adding and modifying, as the edit pipe has nothing of that
    ' kind to add.
    Friend Function FillGEPipeGridComboLists(ByVal ComboKind As Integer, Optional ByVal NoTemplateData As Integer = 0) As String
        Dim Items As New List(Of Integer)
        Select Case ComboKind
            Case geEditGridComboBoxesEnum.gePipeInitialFlowCombo, geEditGridComboBoxesEnum.gePipeNotesCombo
                Items.Add(gePipeGridComboListEnum.gePipeGridComboReplace)
                If NoTemplateData = 0 Then Items.Add(gePipeGridComboListEnum.gePipeGridComboAdd)
            Case geEditGridComboBoxesEnum.gePipeShowOnWorkspaceCombo, geEditGridComboBoxesEnum.gePipeLossesCombo,
                 geEditGridComboBoxesEnum.gePipeConstraintsCombo, geEditGridComboBoxesEnum.gePipeCostDBCombo
                Items.Add(gePipeGridComboListEnum.gePipeGridComboReplace)
                If NoTemplateData = 0 Then Items.Add(gePipeGridComboListEnum.gePipeGridComboAdd)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboRemove)
            Case geEditGridComboBoxesEnum.gePipeDesignLimitsCombo
                Items.Add(gePipeGridComboListEnum.gePipeGridComboReplace)
                If NoTemplateData = 0 Then
                    Items.Add(gePipeGridComboListEnum.gePipeGridComboAdd)
                    Items.Add(gePipeGridComboListEnum.gePipeGridComboUpdate)
                End If
                Items.Add(gePipeGridComboListEnum.gePipeGridComboRemove)
            Case geEditGridComboBoxesEnum.gePipeHTFluidInternalCombo, geEditGridComboBoxesEnum.gePipeHTExternalCombo
                Items.Add(gePipeGridComboListEnum.gePipeGridComboReplaceAll)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboDivider)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboHTConvection)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboApply)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboHTAreaRatio)
            Case geEditGridComboBoxesEnum.gePipeHTPipeWallCombo
                Items.Add(gePipeGridComboListEnum.gePipeGridComboReplaceAll)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboDivider)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboHTConductivity)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboHTThickness)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboApply)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboHTAreaRatio)
            Case geEditGridComboBoxesEnum.gePipeHTInsulation1Combo, geEditGridComboBoxesEnum.gePipeHTInsulation2Combo, geEditGridComboBoxesEnum.gePipeHTInsulation3Combo
                Items.Add(gePipeGridComboListEnum.gePipeGridComboReplaceAll)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboDivider)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboAdd)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboHTConductivity)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboHTThickness)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboApply)
                Items.Add(gePipeGridComboListEnum.gePipeGridComboHTAreaRatio)
        End Select
        Return String.Join("|", Items.Select(Function(Item) GetGEPipeGridComboListText(Item)))
    End Function

    Friend Function GetGEJctGridComboListText(ByVal ComboItem As Integer) As String
        Select Case ComboItem
            Case geJctGridComboListEnum.geJctGridComboReplace : Return "Replace"
            Case geJctGridComboListEnum.geJctGridComboReplaceAll : Return "Replace All"
            Case geJctGridComboListEnum.geJctGridComboAdd : Return "Add"
            Case geJctGridComboListEnum.geJctGridComboUpdate : Return "Update"
            Case geJctGridComboListEnum.geJctGridComboRemove : Return "Remove"
            Case geJctGridComboListEnum.geJctGridComboDivider : Return "----------"
            Case Else : Return ""
        End Select
    End Function

    ' The geJctGridComboListEnum entry whose text is ComboText, or -1.
    Friend Function GetGEJctGridComboListEnum(ByVal ComboText As String) As Integer
        Dim i As Integer
        For i = 0 To geJctGridComboListEnum.geJctMax
            If ComboText = GetGEJctGridComboListText(i) Then Return i
        Next i
        Return -1
    End Function

    ' The list for a junction combo cell of kind ComboKind (geEditJctGridComboBoxesEnum), items
    ' joined by "|". NoTemplateData (1) leaves out adding and updating, as the edit junction has
    ' nothing of that kind to add.
    Friend Function FillGEJctGridComboLists(ByVal ComboKind As Integer, Optional ByVal NoTemplateData As Integer = 0) As String
        Dim Items As New List(Of Integer)
        Select Case ComboKind
            Case geEditJctGridComboBoxesEnum.geJctInitialPressureCombo, geEditJctGridComboBoxesEnum.geJctInitialTemperatureCombo,
                 geEditJctGridComboBoxesEnum.geJctShowOnWorkspaceCombo
                Items.Add(geJctGridComboListEnum.geJctGridComboReplace)
                Items.Add(geJctGridComboListEnum.geJctGridComboReplaceAll)
            Case geEditJctGridComboBoxesEnum.geJctNotesCombo
                Items.Add(geJctGridComboListEnum.geJctGridComboReplace)
                If NoTemplateData = 0 Then Items.Add(geJctGridComboListEnum.geJctGridComboAdd)
            Case geEditJctGridComboBoxesEnum.geJctDesignLimitsCombo
                Items.Add(geJctGridComboListEnum.geJctGridComboReplace)
                If NoTemplateData = 0 Then
                    Items.Add(geJctGridComboListEnum.geJctGridComboAdd)
                    Items.Add(geJctGridComboListEnum.geJctGridComboUpdate)
                End If
                Items.Add(geJctGridComboListEnum.geJctGridComboRemove)
            Case geEditJctGridComboBoxesEnum.geJctConstraintsCombo, geEditJctGridComboBoxesEnum.geJctCostDBCombo, geEditJctGridComboBoxesEnum.geJctEnergyCostDBCombo
                Items.Add(geJctGridComboListEnum.geJctGridComboReplace)
                If NoTemplateData = 0 Then Items.Add(geJctGridComboListEnum.geJctGridComboAdd)
                Items.Add(geJctGridComboListEnum.geJctGridComboRemove)
        End Select
        Return String.Join("|", Items.Select(Function(Item) GetGEJctGridComboListText(Item)))
    End Function

    ' Base area types of the valve junctions, numbered as GlobalMod.BaseAreaTypeEnum.
    Public Enum BaseTypeEnum
        BaseUpstreamPipe = BaseAreaTypeEnum.baseareaUpstream
        BaseDownstreamPipe = BaseAreaTypeEnum.baseareaDownstream
        baseManual = BaseAreaTypeEnum.baseareaUserArea
        baseManualDiam = BaseAreaTypeEnum.baseareaUserDiameter
        BaseUpstreamPipeReduced = BaseAreaTypeEnum.baseareaUpstreamReduced
        BaseDownstreamPipeReduced = BaseAreaTypeEnum.baseareaDownstreamReduced
    End Enum

    ' True when the fields of the comma-separated DataString after the separator at or after
    ' position StartPos are all empty: a scenario record that holds nothing of its own.
    Friend Function AreAllFieldsNull(ByVal DataString As String, ByVal StartPos As Integer) As Boolean
        Dim SepPos As Integer
        If String.IsNullOrEmpty(DataString) Then Return True
        SepPos = InStr(System.Math.Max(StartPos, 1), DataString, ",")
        If SepPos = 0 Then Return True
        ' String.Replace, not the program's Common.Replace, which marks each match with ChrW(21).
        Return Len(Trim(Mid(DataString, SepPos).Replace(",", ""))) = 0
    End Function

    ' Notes are kept on one line: RemoveNotesCRLF writes each line break as LineBreakCode (Chr(21)
    ' when none is given) and, with EncodeCommas, each comma as ChrW(20), so the notes fit in one
    ' comma-separated field; AddNotesCRLF turns them back into lines.
    Friend Function RemoveNotesCRLF(ByVal Notes As String, Optional ByVal LineBreakCode As String = "", Optional ByVal EncodeCommas As Boolean = False) As String
        If Notes Is Nothing Then Return ""
        If Len(LineBreakCode) = 0 Then LineBreakCode = Chr(21)
        Notes = Notes.Replace(vbCrLf, LineBreakCode)
        If EncodeCommas Then Notes = Notes.Replace(",", ChrW(20))
        Return Notes
    End Function

    Friend Function AddNotesCRLF(ByVal Notes As String, Optional ByVal LineBreakCode As String = "", Optional ByVal EncodeCommas As Boolean = False) As String
        If Notes Is Nothing Then Return ""
        If Len(LineBreakCode) = 0 Then LineBreakCode = Chr(21)
        Notes = Notes.Replace(LineBreakCode, vbCrLf)
        If EncodeCommas Then Notes = Notes.Replace(ChrW(20), ",")
        Return Notes
    End Function

    ' The text with its line breaks written as spaces, for one-line captions.
    Friend Function Non_vbCrLf_String(ByVal InString As String) As String
        If InString Is Nothing Then Return ""
        Return InString.Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
    End Function

    ' The position (from 1) of the Nth occurrence of Character in InString, or 0.
    Friend Function FindNthCharacterOccurrence(ByVal InString As String, ByVal Character As String, ByVal N As Integer) As Integer
        Dim Position As Integer = 0
        If String.IsNullOrEmpty(InString) OrElse String.IsNullOrEmpty(Character) Then Return 0
        For i As Integer = 1 To N
            Position = InStr(Position + 1, InString, Character, CompareMethod.Binary)
            If Position = 0 Then Return 0
        Next i
        Return Position
    End Function

    ' The number a user typed, read past digit grouping, currency signs and spaces; 0 when it
    ' holds none.
    Friend Function ConvertToNumber(ByVal InString As String) As Double
        Dim Digits As New System.Text.StringBuilder
        If InString Is Nothing Then Return 0
        For Each Ch As Char In InString
            If Char.IsDigit(Ch) OrElse Ch = "."c OrElse Ch = "-"c OrElse Ch = "+"c OrElse Ch = "E"c OrElse Ch = "e"c Then Digits.Append(Ch)
        Next
        If Digits.Length = 0 Then Return 0
        Return Val(Digits.ToString())
    End Function

End Module
