Option Strict Off
Option Explicit On

Partial Friend Class DatabaseManagerForm
	Inherits System.Windows.Forms.Form

#Region "Connections"
	''' <summary>
	''' Connects the engineering or cost database selected in the available tree to the current
	''' model. A cost database is connected under its parent engineering database when the model
	''' uses that one, as AddCostDB connects it.
	''' </summary>
	Private Sub BTN_AddConnection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddConnection.Click
		If TVW_AvailableDB.SelectedNode Is Nothing Then Exit Sub
		' A node's Tag indexes its own list; GetAvailableIndex tells an engineering database
		' (positive) from a cost database (its index negated).
		Dim Index As Integer = GetAvailableIndex(TVW_AvailableDB.SelectedNode.Text)
		If Index = 0 Then Exit Sub
		Dim DBFilename As String = If(Index > 0, EngDBFilename(Index), CostDBFilename(-Index))

		' A database already connected is not connected twice.
		For i As Integer = 1 To COMPDATA.NumDatabases
			If ToUpperAFT(COMPDATA.DatabaseObj(i).FileName) = ToUpperAFT(DBFilename) Then
				MsgBox("This database is already connected.", MsgBoxStyle.Exclamation, AFTAppName)
				Exit Sub
			End If
		Next i

		' Connection information: no field settings, the description, the category, the source
		' type and the parent database: none for an engineering database; for a cost database its
		' description, no file name field, then its file name.
		Dim DBInfoString As String
		If Index > 0 Then
			DBInfoString = "0," & EngDBDescription(Index) & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering) & "," & ToSTR(EngDBSourceType(Index)) & ",None"
		Else
			Index = -Index
			If GetDBIndex(CostDBEngLinkDesc(Index)) = 0 Then Exit Sub
			DBInfoString = "0," & CostDBDescription(Index) & "," & ToSTR(CostDBType(Index)) & "," & ToSTR(CostDBSourceType(Index)) & "," & CostDBEngLinkDesc(Index) & ",None," & CostDBEngLinkFilename(Index)
		End If
		SetNewConnectedDB(DBInfoString, DBFilename)
		DataChangedFlag = True
	End Sub
#End Region

#Region "Editing databases"
	''' <summary>
	''' Index of the engineering database named DBName in the available list, 0 when it is not
	''' listed.
	''' </summary>
	Private Function GetAvailableDBIndex(ByVal DBName As String) As Integer
		For Index As Integer = 1 To NumEngDBs
			If ToUpperAFT(EngDBDescription(Index)) = ToUpperAFT(DBName) Then Return Index
		Next Index
		Return 0
	End Function

	''' <summary>
	''' A database object for the file FileName, holding the sections the file has.
	''' </summary>
	Private Function MakeEditDBObj(ByVal FileName As String, ByVal Title As String) As CDatabaseObject
		Dim DBObj As New CDatabaseObject
		Dim DBInfoString As String = "0," & Title & "," & ToSTR(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering) & "," & ToSTR(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser) & ",None"
		DBObj.ParseDBInfo(DBInfoString, FileName)
		Return DBObj
	End Function

	''' <summary>
	''' Loads the sections of the source database named in LBL_SourceDBFileName.
	''' </summary>
	Private Sub LoadSourceDBInfo()
		LST_SourceDBItems.BindStart()
		LST_SourceDBItems.BindEnd()
		NumSourceDBItems = 0
		If LBL_SourceDBFileName.Text = "" OrElse Not FileExists(LBL_SourceDBFileName.Text) Then
			TempSourceDBObj = Nothing
			CMB_SourceSection.BindStart()
			CMB_SourceSection.BindEnd()
			Exit Sub
		End If

		TempSourceDBObj = MakeEditDBObj(LBL_SourceDBFileName.Text, LBL_SourceDBTitle.Text)
		SwitchFlag = True
		TempSourceDBObj.FillDBSections_Combo(CMB_SourceSection, -1, "", True)
		SwitchFlag = False
		If CMB_SourceSection.AFTList.Count > 0 Then
			CMB_SourceSection.SelectedIndex = 0
			CMB_SourceSection_SelectedIndexChanged(CMB_SourceSection, New System.EventArgs())
		End If
	End Sub

	Private Sub ClearSourceDBInfo()
		LBL_SourceDBFileName.Text = ""
		LBL_SourceDBTitle.Text = ""
		SwitchFlag = True
		CMB_SourceSection.BindStart()
		CMB_SourceSection.BindEnd()
		LST_SourceDBItems.BindStart()
		LST_SourceDBItems.BindEnd()
		SwitchFlag = False
		NumSourceDBItems = 0
		SourceDBNum = 0
		TempSourceDBObj = Nothing
	End Sub

	''' <summary>
	''' Loads the sections of the target database named in LBL_TargetDBFileName. With KeepSection,
	''' the section shown before is shown again when the file still has it.
	''' </summary>
	Private Sub LoadTargetDBObj(ByVal KeepSection As Boolean)
		Dim LastSection As Integer = -1
		If KeepSection And CMB_TargetSection.SelectedIndex >= 0 Then LastSection = CMB_TargetSection.AFTListSelectedValue()

		LST_TargetDBItems.BindStart()
		LST_TargetDBItems.BindEnd()
		NumTargetDBItems = 0
		BTN_DeleteTargetItem.Enabled = False
		BTN_DeleteSection.Enabled = False
		BTN_DeleteDB.Enabled = (LBL_TargetDBFileName.Text <> "")

		TempTargetDBObj = MakeEditDBObj(LBL_TargetDBFileName.Text, LBL_TargetDBTitle.Text)
		SwitchFlag = True
		TempTargetDBObj.FillDBSections_Combo(CMB_TargetSection, -1, "", True)
		CMB_TargetSection.SelectedIndex = -1
		SwitchFlag = False

		Dim Index As Integer = -1
		If LastSection <> -1 Then Index = CMB_TargetSection.AFTListGetIndex(LastSection)
		If Index < 0 And CMB_TargetSection.AFTList.Count > 0 Then Index = 0
		If Index >= 0 Then
			CMB_TargetSection.SelectedIndex = Index
			CMB_TargetSection_SelectedIndexChanged(CMB_TargetSection, New System.EventArgs())
		End If
	End Sub

	Private Sub ClearTargetDBInfo()
		LBL_TargetDBFileName.Text = ""
		LBL_TargetDBTitle.Text = ""
		SwitchFlag = True
		CMB_TargetSection.BindStart()
		CMB_TargetSection.BindEnd()
		LST_TargetDBItems.BindStart()
		LST_TargetDBItems.BindEnd()
		SwitchFlag = False
		NumTargetDBItems = 0
		TempTargetDBObj = Nothing
		BTN_DeleteTargetItem.Enabled = False
		BTN_DeleteSection.Enabled = False
		BTN_DeleteDB.Enabled = False
		CheckAddEnable()
	End Sub

	''' <summary>
	''' Copy and Move need a source section with checked items and a target database; Delete
	''' Item(s) needs checked items of a listed target section.
	''' </summary>
	Private Sub CheckAddEnable()
		Dim CanTransfer As Boolean = TempSourceDBObj IsNot Nothing AndAlso TempTargetDBObj IsNot Nothing AndAlso
			CMB_SourceSection.SelectedIndex >= 0 AndAlso LST_SourceDBItems.CheckedItems.Count > 0
		BTN_TransferItems_Copy.Enabled = CanTransfer
		' The current model (SourceDBNum -2) is only copied from, never changed.
		BTN_TransferItems_Move.Enabled = CanTransfer And SourceDBNum <> -2
		BTN_DeleteTargetItem.Enabled = TempTargetDBObj IsNot Nothing AndAlso NumTargetDBItems > 0 AndAlso LST_TargetDBItems.CheckedItems.Count > 0
	End Sub

	''' <summary>
	''' The heading of section SectionCode; codes above 200 are the custom components of junction
	''' type (code - 200).
	''' </summary>
	Private Function SectionHeader(ByVal SectionCode As Integer) As String
		If SectionCode > 200 Then Return AllJctTypeObj.GetCustomHeader(SectionCode - 200)
		Return COMPDATA.DatabaseObj(1).GetDBSectionHeader(SectionCode, False)
	End Function

	''' <summary>
	''' The checked items of a list (their values) in list order; "All Data" gives -1.
	''' </summary>
	Private Shared Function CheckedValues(ByVal List As AFTCheckedListBox) As List(Of Integer)
		Dim Answer As New List(Of Integer)
		For i As Integer = 0 To List.Items.Count - 1
			If List.GetItemChecked(i) Then Answer.Add(List.AFTList(i).Value)
		Next
		Return Answer
	End Function

	''' <summary>
	''' Changes section SectionCode of the database file FileName: copies the checked source items
	''' into it, erases the checked source items from it (after a move), deletes the checked target
	''' items from it, or removes the section. Sections listed item by item hold a "Number= n" line
	''' and n item lines under their heading; other sections are copied whole ("All Data").
	''' </summary>
	Private Sub ChangeDBSectionItems(ByVal Mode As dbmChangeMode, ByVal FileName As String, ByVal SectionCode As Integer)
		If FileName = "" OrElse Not FileExists(FileName) Then Exit Sub
		Dim Header As String = SectionHeader(SectionCode)
		Dim Lines As New List(Of String)(System.IO.File.ReadAllLines(FileName))

		' The section's place in the file: the heading line and the line after the section.
		Dim HeaderLine As Integer = -1
		For i As Integer = 0 To Lines.Count - 1
			If String.Compare(Lines(i).Trim, Header, True) = 0 Then
				HeaderLine = i
				Exit For
			End If
		Next
		Dim SectionEnd As Integer = Lines.Count
		If HeaderLine >= 0 Then
			For i As Integer = HeaderLine + 1 To Lines.Count - 1
				If Lines(i).StartsWith("[") Then
					SectionEnd = i
					Exit For
				End If
			Next
		End If
		Dim ItemLines As New List(Of String)
		Dim Itemized As Boolean = HeaderLine >= 0 AndAlso HeaderLine + 1 < SectionEnd AndAlso Lines(HeaderLine + 1).Trim.StartsWith("Number", StringComparison.OrdinalIgnoreCase)
		If Itemized Then
			For i As Integer = HeaderLine + 2 To SectionEnd - 1
				If Lines(i).Trim <> "" Then ItemLines.Add(Lines(i))
			Next
		End If

		Select Case Mode
			Case dbmChangeMode.dbmCopyItems
				Dim Source As List(Of Integer) = CheckedValues(LST_SourceDBItems)
				If Source.Contains(-1) Then
					' A section copied whole replaces the target's section of the same heading.
					Dim SourceLines As String() = System.IO.File.ReadAllLines(TempSourceDBObj.FileName)
					Dim Copy As New List(Of String)
					Dim Inside As Boolean = False
					For Each Line As String In SourceLines
						If Line.StartsWith("[") Then Inside = (String.Compare(Line.Trim, Header, True) = 0)
						If Inside Then Copy.Add(Line)
					Next
					If HeaderLine >= 0 Then Lines.RemoveRange(HeaderLine, SectionEnd - HeaderLine)
					Lines.AddRange(Copy)
				Else
					For Each Item As Integer In Source
						If Item >= 1 And Item <= NumSourceDBItems Then ItemLines.Add(SourceDBDataLine(Item))
					Next
					WriteSection(Lines, HeaderLine, SectionEnd, Header, ItemLines)
				End If

			Case dbmChangeMode.dbmEraseMovedItems
				If HeaderLine < 0 Then Exit Sub
				Dim Source As List(Of Integer) = CheckedValues(LST_SourceDBItems)
				If Source.Contains(-1) Then
					Lines.RemoveRange(HeaderLine, SectionEnd - HeaderLine)
				Else
					For Each Item As Integer In Source
						If Item >= 1 And Item <= NumSourceDBItems Then ItemLines.Remove(SourceDBDataLine(Item))
					Next
					WriteSection(Lines, HeaderLine, SectionEnd, Header, ItemLines)
				End If

			Case dbmChangeMode.dbmDeleteItems
				If HeaderLine < 0 Then Exit Sub
				For Each Item As Integer In CheckedValues(LST_TargetDBItems)
					If Item >= 1 And Item <= NumTargetDBItems Then ItemLines.Remove(TargetDBDataLine(Item))
				Next
				WriteSection(Lines, HeaderLine, SectionEnd, Header, ItemLines)

			Case dbmChangeMode.dbmDeleteAllSectionItems
				If HeaderLine < 0 Then Exit Sub
				Lines.RemoveRange(HeaderLine, SectionEnd - HeaderLine)
		End Select

		System.IO.File.WriteAllLines(FileName, Lines.ToArray)

		' The target lists show the file as it is now.
		If ToUpperAFT(FileName) = ToUpperAFT(LBL_TargetDBFileName.Text) Then LoadTargetDBObj(True)
	End Sub

	''' <summary>
	''' Writes an itemized section (heading, item count, items) in place of the old one, or at the
	''' end of the file when it had none. A section left with no items is removed.
	''' </summary>
	Private Shared Sub WriteSection(ByVal Lines As List(Of String), ByVal HeaderLine As Integer, ByVal SectionEnd As Integer, ByVal Header As String, ByVal ItemLines As List(Of String))
		Dim Section As New List(Of String)
		If ItemLines.Count > 0 Then
			Section.Add(Header)
			Section.Add("Number= " & ToSTR(ItemLines.Count))
			Section.AddRange(ItemLines)
			Section.Add("")
		End If
		If HeaderLine >= 0 Then
			Lines.RemoveRange(HeaderLine, SectionEnd - HeaderLine)
			Lines.InsertRange(HeaderLine, Section)
		Else
			Lines.AddRange(Section)
		End If
	End Sub

	''' <summary>
	''' Deletes the checked items of the target section.
	''' </summary>
	Private Sub BTN_DeleteTargetItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteTargetItem.Click
		If CMB_TargetSection.SelectedIndex < 0 OrElse LST_TargetDBItems.CheckedItems.Count = 0 Then Exit Sub
		Dim Response As MsgBoxResult = MsgBox("Are you sure you want to delete the checked items?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
		If Response = MsgBoxResult.No Then Exit Sub
		ChangeDBSectionItems(dbmChangeMode.dbmDeleteItems, LBL_TargetDBFileName.Text, CMB_TargetSection.AFTListSelectedValue())
		CheckAddEnable()
		DataChangedFlag = True
	End Sub

	''' <summary>
	''' Creates a new, empty engineering database file (its first line is the database name) and
	''' makes it the target database.
	''' </summary>
	Private Sub BTN_AddNewDB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddNewDB.Click
		Dim NameForm As New General_Textbox_Form
		With NameForm
			.Text = "New Database"
			.LBL_Header.Text = "Database Name:"
			.TXT_Name.Text = ""
			If .ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
		End With
		Dim DBName As String = NameForm.TXT_Name.Text.Trim
		If DBName = "" Then Exit Sub

		Dim result As System.Windows.Forms.DialogResult
		With FORMMDI.CMDialogSave
			.Title = "Create New Database"
			.Filter = "Database (*.dat)|*.dat|All (*.*)|*.*"
			.FilterIndex = 1
			.DefaultExt = "dat"
			.FileName = ""
			.OverwritePrompt = True
			result = .ShowDialog(Me)
		End With
		If result <> System.Windows.Forms.DialogResult.OK Then Exit Sub

		Dim FileName As String = FORMMDI.CMDialogSave.FileName
		System.IO.File.WriteAllLines(FileName, New String() {DBName})

		LBL_TargetDBFileName.Text = FileName
		LBL_TargetDBTitle.Text = DBName
		LoadTargetDBObj(False)
		CheckAddEnable()
		DataChangedFlag = True
	End Sub
#End Region

End Class
