Option Strict Off
Option Explicit On

Partial Friend Class InsulationEditListForm
	Inherits Form

	''' <summary>
	''' The item lines of the insulation section of database DBIndex: the whole file, the place
	''' of its "Number=" line (-1 when the file has no insulation section) and the item lines.
	''' </summary>
	Private Shared Function ReadInsulationSection(ByVal DBIndex As Integer, ByRef FileLines As List(Of String), ByRef NumberLine As Integer) As List(Of String)
		Dim Items As New List(Of String)
		Dim Header As String = COMPDATA.DatabaseObj(1).GetDBSectionHeader(CDatabaseObject.dbFieldTypes.dbFieldInsulation, False)
		FileLines = New List(Of String)(System.IO.File.ReadAllLines(COMPDATA.DatabaseObj(DBIndex).FileName))
		NumberLine = -1
		For i As Integer = 0 To FileLines.Count - 2
			If FileLines(i).Trim = Header AndAlso FileLines(i + 1).Trim.StartsWith("Number", StringComparison.OrdinalIgnoreCase) Then
				NumberLine = i + 1
				Exit For
			End If
		Next
		If NumberLine < 0 Then Return Items
		Dim NumItems As Integer = CInteger(Mid(FileLines(NumberLine), InStr(FileLines(NumberLine), "=") + 1), False)
		For i As Integer = NumberLine + 1 To Math.Min(NumberLine + NumItems, FileLines.Count - 1)
			Items.Add(FileLines(i))
		Next
		Return Items
	End Function

	''' <summary>
	''' The name of an item line (its first field).
	''' </summary>
	Private Shared Function ItemName(ByVal ItemLine As String) As String
		Dim IPos As Integer = 1
		Dim Name As String = ""
		Dim ErrFlag As Integer
		GetStringData(ItemLine, IPos, sepTypeEnum.SepTypeComma, Name, ErrFlag, True)
		Return Name
	End Function

	''' <summary>
	''' Writes the insulation items back in place of the old ones and backs up a changed user
	''' database.
	''' </summary>
	Private Shared Sub WriteInsulationSection(ByVal DBIndex As Integer, ByVal FileLines As List(Of String), ByVal NumberLine As Integer, ByVal OldCount As Integer, ByVal Items As List(Of String))
		FileLines.RemoveRange(NumberLine, OldCount + 1)
		FileLines.Insert(NumberLine, "Number= " & ToSTR(Items.Count))
		FileLines.InsertRange(NumberLine + 1, Items)
		System.IO.File.WriteAllLines(COMPDATA.DatabaseObj(DBIndex).FileName, FileLines.ToArray)
		If COMPDATA.DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser Then
			BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
		End If
	End Sub

	''' <summary>
	''' Renames custom insulation OldName to NewName in database DBIndex and in the loaded list.
	''' ErrorCode is 1 when the database has no insulation section.
	''' </summary>
	Private Sub ChngCstmInsulationName(ByVal DBIndex As Integer, ByVal OldName As String, ByVal NewName As String, ByRef ErrorCode As Integer)
		Dim FileLines As List(Of String) = Nothing
		Dim NumberLine As Integer
		Dim Items As List(Of String) = ReadInsulationSection(DBIndex, FileLines, NumberLine)
		ErrorCode = 0
		If NumberLine < 0 Then
			ErrorCode = 1
			Exit Sub
		End If
		Dim OldCount As Integer = Items.Count
		For i As Integer = 0 To Items.Count - 1
			If ItemName(Items(i)) = OldName Then
				' The name is the first field, so the rest of the line follows it unchanged.
				Dim NamePos As Integer = InStr(Items(i), OldName)
				Items(i) = Items(i).Substring(0, NamePos - 1) & NewName & Items(i).Substring(NamePos - 1 + OldName.Length)
			End If
		Next
		WriteInsulationSection(DBIndex, FileLines, NumberLine, OldCount, Items)

		Dim Index As Integer = GetCustomInsulationIndex(OldName)
		If Index > 0 Then CustomInsulationObj(Index).Name = NewName
	End Sub

	''' <summary>
	''' Deletes custom insulation Name from database DBIndex and from the loaded list.
	''' </summary>
	Private Sub DelCstmInsulation(ByVal DBIndex As Integer, ByVal Name As String)
		Dim FileLines As List(Of String) = Nothing
		Dim NumberLine As Integer
		Dim Items As List(Of String) = ReadInsulationSection(DBIndex, FileLines, NumberLine)
		If NumberLine >= 0 Then
			Dim OldCount As Integer = Items.Count
			Items.RemoveAll(Function(ItemLine As String) ItemName(ItemLine) = Name)
			WriteInsulationSection(DBIndex, FileLines, NumberLine, OldCount, Items)
		End If

		Dim Index As Integer = GetCustomInsulationIndex(Name)
		If Index = 0 Then Exit Sub
		For i As Integer = Index To NumCustomInsulations - 1
			CustomInsulationObj(i) = CustomInsulationObj(i + 1)
		Next
		CustomInsulationObj(NumCustomInsulations) = Nothing
		NumCustomInsulations -= 1
		ReDim Preserve CustomInsulationObj(NumCustomInsulations)
	End Sub

	''' <summary>
	''' Loads custom insulation Name from its database into InsulationObj. ErrFlag is 1 when no
	''' custom insulation has that name (or its data cannot be read).
	''' </summary>
	Private Sub SetUpCustomInsulationData(ByVal Name As String, ByVal InsulationObj As CInsulation, ByVal Flag As Integer, ByRef ErrFlag As Integer)
		Dim Index As Integer = GetCustomInsulationIndex(Name)
		If Index = 0 Then
			ErrFlag = 1
			Exit Sub
		End If
		InsulationObj.Name = CustomInsulationObj(Index).Name
		InsulationObj.DBSourceNum = CustomInsulationObj(Index).DBSourceNum
		InsulationObj.SetUpCustomData(ErrFlag)
	End Sub

End Class
