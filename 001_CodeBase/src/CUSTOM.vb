' Edits user-defined database text files and builds the lists of databases offered to the user.
' Editing methods copy the database into a temporary file line by line, changing only the count
' and entries of one section. They then copy the temporary file over the original, delete it and
' call BackupFile. List methods read COMPDATA.DatabaseObj entries, or the library files that name
' database paths, and either return 1-based parallel arrays or fill controls with each entry's
' index as item data. Option Compare Text makes every string comparison here case-insensitive,
' including heading and file-name matches.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module CUSTOM
	
	
	''' <summary>
	''' Appends the fitting loss at AddLossIndex in COMPDATA.AddLossMgr to the end of section 20 of
	''' the database at DBIndex, creating that section when the file lacks it. Every copied line is
	''' trimmed of surrounding spaces. ErrorCode is set only by ReadNumberOfItems, and when it fails
	''' the database file is not replaced.
	''' </summary>
	Public Sub AddCustomAddLoss(ByRef DBIndex As Integer, ByRef AddLossIndex As Integer, ByRef ErrorCode As Integer)
		
		Dim UnitNum As Integer
		Dim ErrMsg As String
		Dim I As Integer
		Dim TempDBFileName As String
		Dim TempFileNum As Integer
		Dim LineData As String
		Dim ItemCount As Integer
		Dim NewLineData As String
		Dim AddLoss As CAddLoss
		
		' Both files are open at once, so the second FreeFile call comes after the first file is
		' opened and therefore returns a different number.
		TempDBFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
		TempFileNum = FreeFile
		FileOpen(TempFileNum, TempDBFileName, OpenMode.Output)
		
		UnitNum = FreeFile
		FileOpen(UnitNum, COMPDATA.DatabaseObj(DBIndex).FileName, OpenMode.Input, , OpenShare.Shared)
		
		'find the heading in the database
		LineData = ""
		' Copies every line up to and including the section heading. The heading text always comes
		' from DatabaseObj(1), whatever DBIndex is, and a heading in different letter case still
		' matches.
		Do While (Trim(LineData) <> COMPDATA.DatabaseObj(1).GetDBSectionHeader(20) And EOF(UnitNum) = False)
			LineData = LineInput(UnitNum)
			LineData = Trim(LineData)
			PrintLine(TempFileNum, LineData)
		Loop 
		
		' Reaching end of file means the heading was never found. The section is then appended
		' with a count of 1, preceded by a blank separator line only when the last copied line had
		' text, and the new entry follows.
		If EOF(UnitNum) = True Then 'No heading for user defined
			If Len(LineData) > 0 Then
				PrintLine(TempFileNum, " ")
			End If
			PrintLine(TempFileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(20))
			PrintLine(TempFileNum, "Number= 1")
		Else 
			' The existing count line is consumed here and not copied, because the incremented
			' count is written in its place below.
			call ReadNumberOfItems(UnitNum, "Number", ItemCount, ErrorCode)
			If ErrorCode <> 0 Then GoTo ErrHandler
			
			' For example, a section holding 3 entries gets Number= 4, then its 3 existing lines,
			' then the new entry.
			PrintLine(TempFileNum, "Number= " & ToSTR(ItemCount + 1))
			For I = 1 To ItemCount
				LineData = LineInput(UnitNum)
				PrintLine(TempFileNum, Trim(LineData))
			Next I
		End If
		
		' The new entry goes right after the last existing one, so the sections copied after it
		' keep their order.
		AddLoss = COMPDATA.AddLossMgr.AddLossItem(AddLossIndex)
		AddLoss.DBSourceNum = DBIndex
		NewLineData = AddLoss.BuildData
		PrintLine(TempFileNum, NewLineData)
		AddLoss = Nothing
		
		' Copies the rest of the file, including any later sections, so only this section changes.
		Do While EOF(UnitNum) = False 
			LineData = LineInput(UnitNum)
			PrintLine(TempFileNum, Trim(LineData))
		Loop 
		
		FileClose(TempFileNum)
		FileClose(UnitNum)
		
		' The database is overwritten only after both files are closed. The temporary file is then
		' deleted and the user data path is backed up.
		FileCopy(TempDBFileName, COMPDATA.DatabaseObj(DBIndex).FileName)
		Kill(TempDBFileName)
		Call BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
		
		Exit Sub
		
' Reached only through the GoTo after a failed count read, since no On Error statement routes
' here. Indexes are rebuilt and the cursor is reset before the message is shown.
ErrHandler: 
		
		FileClose(TempFileNum)
		FileClose(UnitNum)
		
		RebuildIndexes()
		
		Cursor.Current = System.Windows.Forms.Cursors.Default
		
		ErrMsg = "Error adding fitting loss to database:" & vbNewLine & vbNewLine
		ErrMsg = ErrMsg & ErrorToString(Err.Number)
		
		MsgBox(ErrMsg, MsgBoxStyle.Exclamation, AFTAppName)
		
	End Sub
	
	''' <summary>
	''' Merges new database entries into the library lists and rewrites the library. The existing
	''' engineering, cost and energy cost lists are loaded first. Each new entry is then appended to
	''' the one list chosen by its NewDBType, and all lists go to WriteDatabaseLib. The New arrays
	''' are read from index 1 to NumNewDatabases; with zero new entries the existing lists are
	''' written back unchanged.
	''' </summary>
	Public Sub AddFilesToDatabaseLib(ByRef NumNewDatabases As Integer, ByRef NewDBFileName() As String, ByRef NewDBDescription() As String, ByRef NewDBType() As CDatabaseObject.dbcategoryEnum, ByRef NewDBEngLinkFilename() As String, ByRef NewDBEngLinkDesc() As String)
		
		Dim I As Integer
		
		Dim NumEngDatabases As Integer
		Dim EngDBFileName() As String
		Dim EngDBDescription() As String
		Dim EngDBSourceType() As CDatabaseObject.dbsourcetypeEnum
		
		Dim DBType() As CDatabaseObject.dbcategoryEnum
		Dim NumDatabases As Integer
		Dim DBFileName() As String
		Dim DBEngLinkFilename() As String
		Dim DBEngLinkDesc() As String
		Dim DBDescription() As String
		Dim DBSourceType() As CDatabaseObject.dbsourcetypeEnum
		
		Dim NumEnergyCostDBs As Integer
		Dim EnergyCostDBFileName() As String
		Dim EnergyCostDBDescription() As String
		Dim EnergyCostSourceType() As CDatabaseObject.dbsourcetypeEnum
		
		
		'First, must load all the existing library information
		
		'get the available engineering databases
		Call LoadAvailableEngDBs(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, NumEngDatabases, EngDBFileName, EngDBDescription, EngDBSourceType)
		
		'get the available cost databases
		Call LoadAvailableCostDBs(NumDatabases, DBFileName, DBType, DBDescription, DBEngLinkFilename, DBEngLinkDesc, DBSourceType)
		
		'get the available energy cost databases
		Call LoadAvailableEnergyCostDBs(CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser, NumEnergyCostDBs, EnergyCostDBFileName, EnergyCostDBDescription, EnergyCostSourceType)
		
		'add the new ones to the appropriate arrays
		'add them at the end
		For I = 1 To NumNewDatabases
			'Add to the list
			If NewDBType(I) = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering Then
				' ReDim Preserve grows each array by one and keeps earlier items. Index 0 stays
				' unused, matching the 1-based arrays filled by LoadAvailableEngDBs.
				NumEngDatabases = NumEngDatabases + 1
				ReDim Preserve EngDBFileName(NumEngDatabases)
				ReDim Preserve EngDBDescription(NumEngDatabases)
				ReDim Preserve EngDBSourceType(NumEngDatabases)
				EngDBFileName(NumEngDatabases) = NewDBFileName(I)
				EngDBDescription(NumEngDatabases) = NewDBDescription(I)
				' Every added entry, whatever its category, is marked as a network user source.
				EngDBSourceType(NumEngDatabases) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser
			ElseIf NewDBType(I) = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost Then 
				NumEnergyCostDBs = NumEnergyCostDBs + 1
				ReDim Preserve EnergyCostDBFileName(NumEnergyCostDBs)
				ReDim Preserve EnergyCostDBDescription(NumEnergyCostDBs)
				ReDim Preserve EnergyCostSourceType(NumEnergyCostDBs)
				EnergyCostDBFileName(NumEnergyCostDBs) = NewDBFileName(I)
				EnergyCostDBDescription(NumEnergyCostDBs) = NewDBDescription(I)
				EnergyCostSourceType(NumEnergyCostDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser
			Else 
				' Any category other than engineering or energy cost is treated as a cost
				' database. It is the only kind that keeps its type and its engineering link file
				' and description.
				NumDatabases = NumDatabases + 1
				ReDim Preserve DBFileName(NumDatabases)
				ReDim Preserve DBType(NumDatabases)
				ReDim Preserve DBDescription(NumDatabases)
				ReDim Preserve DBEngLinkFilename(NumDatabases)
				ReDim Preserve DBEngLinkDesc(NumDatabases)
				ReDim Preserve DBSourceType(NumDatabases)
				DBFileName(NumDatabases) = NewDBFileName(I)
				DBType(NumDatabases) = NewDBType(I)
				DBDescription(NumDatabases) = NewDBDescription(I)
				DBEngLinkFilename(NumDatabases) = NewDBEngLinkFilename(I)
				DBEngLinkDesc(NumDatabases) = NewDBEngLinkDesc(I)
				DBSourceType(NumDatabases) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser
			End If
		Next I
		
		'now write them all out
		Call WriteDatabaseLib(NumEngDatabases, EngDBFileName, EngDBSourceType, NumDatabases, DBFileName, DBEngLinkFilename, DBEngLinkDesc, DBSourceType, NumEnergyCostDBs, EnergyCostDBFileName, EnergyCostSourceType)
		
	End Sub

	''' <summary>
	''' Drops from section 20 of the database at DBIndex each entry whose ID equals IDToDelete,
	''' writes the count one lower, then replaces the database file the same way AddCustomAddLoss
	''' does. If the heading is missing, nothing is replaced and control falls through to the
	''' cleanup at ErrHandler.
	''' </summary>
	Public Sub DelCstmAddLoss(ByRef DBIndex As Integer, ByRef IDToDelete As Integer)
		
		Dim UnitNum As Integer
		Dim I As Integer
		Dim TempDBFileName As String
		Dim TempFileNum As Integer
		Dim LineData As String
		Dim ItemCount As Integer
		Dim ErrorCode As Integer
		Dim ignore As Integer
		Dim LongIgnore As Integer
		Dim pointer As Integer
		
		TempDBFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
		TempFileNum = FreeFile
		FileOpen(TempFileNum, TempDBFileName, OpenMode.Output)
		
		UnitNum = FreeFile
		FileOpen(UnitNum, COMPDATA.DatabaseObj(DBIndex).FileName, OpenMode.Input, , OpenShare.Shared)
		
		LineData = ""
		' Each line is trimmed before the comparison, and the heading line itself is copied before
		' the loop stops.
		Do While LineData <> COMPDATA.DatabaseObj(1).GetDBSectionHeader(20, False) And EOF(UnitNum) = False
			LineData = LineInput(UnitNum)
			LineData = Trim(LineData)
			PrintLine(TempFileNum, LineData)
		Loop 
		
		If EOF(UnitNum) = True Then
		Else 
			Call ReadNumberOfItems(UnitNum, "Number", ItemCount, ErrorCode, False)
			If ErrorCode <> 0 Then GoTo ErrHandler
			
			' The count is lowered by exactly one before the entries are scanned, so 5 entries
			' give Number= 4.
			PrintLine(TempFileNum, "Number= " & ToSTR(ItemCount - 1))
			For I = 1 To ItemCount
				LineData = LineInput(UnitNum)
				' Each entry is parsed from its first character. The leading integer is read and
				' discarded, and the long read after it is the ID compared with IDToDelete. A line
				' starting 2 then 1507 is dropped when IDToDelete is 1507.
				pointer = 1
				Call GetIntegerData(LineData, pointer, 0, ignore, ErrorCode)
				Call GetLongData(LineData, pointer, 0, LongIgnore, ErrorCode)
				If LongIgnore <> IDToDelete Then
					PrintLine(TempFileNum, Trim(LineData))
				End If
			Next I
			' Lines after the section, including other sections, are copied unchanged apart from
			' trimming.
			Do While EOF(UnitNum) = False
				LineData = LineInput(UnitNum)
				PrintLine(TempFileNum, Trim(LineData))
			Loop 
			
			FileClose(TempFileNum)
			FileClose(UnitNum)
			
			FileCopy(TempDBFileName, COMPDATA.DatabaseObj(DBIndex).FileName)
			Kill(TempDBFileName)
			Call BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
			
			Exit Sub
		End If
		
' Reached by falling through when the heading is absent, or by the GoTo when the count read fails.
' In both cases the files are closed and the database file is not replaced.
ErrHandler: 
		
		FileClose(TempFileNum)
		FileClose(UnitNum)
		' Outside EXE_Mode, execution breaks into the debugger here.
		If EXE_Mode = False Then
			Debugger.Break()
		End If
		
	End Sub
	
	''' <summary>
	''' Fills LocalCombo with engineering databases whose source is local user or network user,
	''' storing each database's DatabaseObj index as item data. ItemType 0 lists all of them.
	''' Otherwise a database is listed when IsDBFieldConnected(ItemType) is true, or, with
	''' ForceLocalUser set, whenever its source is local user.
	''' </summary>
	Public Sub LoadUserEngDBCombo(ByRef LocalCombo As AFTComboBox, ByRef ItemType As Integer, ByRef ForceLocalUser As Boolean)
		
		Dim I As Integer
		
		With LocalCombo
			.BindStart()
			' NumDatabases is not declared in this method, so DatabaseObj must hold entries 1 to
			' that count.
			For I = 1 To NumDatabases
				If (COMPDATA.DatabaseObj(I).DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering And (COMPDATA.DatabaseObj(I).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser Or COMPDATA.DatabaseObj(I).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser)) Then
					If ItemType = 0 Then
						.AFTListAdd(COMPDATA.DatabaseObj(I).Description, I)
					Else
						If COMPDATA.DatabaseObj(I).IsDBFieldConnected(ItemType) Then
							.AFTListAdd(COMPDATA.DatabaseObj(I).Description, I)
						Else
							If ForceLocalUser And COMPDATA.DatabaseObj(I).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser Then
								.AFTListAdd(COMPDATA.DatabaseObj(I).Description, I)
							End If
						End If
					End If
				End If
			Next I
			.BindEnd()
		End With
		
	End Sub

	''' <summary>
	''' Uses the same source filter, ItemType and ForceLocalUser rules and item data as
	''' LoadUserEngDBCombo, but lists only energy cost databases.
	''' </summary>
	Public Sub LoadUserEnergyCostDBCombo(ByRef LocalCombo As AFTComboBox, ByRef ItemType As Integer, ByRef ForceLocalUser As Boolean)
		
		Dim I As Integer
		
		With LocalCombo
			.BindStart()
			For I = 1 To NumDatabases
				If (COMPDATA.DatabaseObj(I).DBCategory = CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost And (COMPDATA.DatabaseObj(I).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser Or COMPDATA.DatabaseObj(I).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser)) Then
					If ItemType = 0 Then
						.AFTListAdd(COMPDATA.DatabaseObj(I).Description, I)
					Else
						If COMPDATA.DatabaseObj(I).IsDBFieldConnected(ItemType) Then
							.AFTListAdd(COMPDATA.DatabaseObj(I).Description, I)
						Else
							If ForceLocalUser And COMPDATA.DatabaseObj(I).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser Then
								.AFTListAdd(COMPDATA.DatabaseObj(I).Description, I)
							End If
						End If
					End If
				End If
			Next I
			.BindEnd()
		End With
		
	End Sub
	''' <summary>
	''' Reads one section of a database file into FillDataLine, puts a display name for each line in
	''' DataLineName, and optionally lists the names in TargetList with the line index as item data.
	''' With SourceFileNum 0, SourceFileName is opened and searched for the heading. Otherwise the
	''' caller's open file must already be positioned so the section count is read next, and that
	''' file is left open. On a failed heading or count read, ListErrFlag is 1 and NumberOfItems is
	''' 0.
	''' </summary>
	Public Sub ListDBSectionItems(ByRef TargetList As AFTCheckedListBox, ByRef SourceFileName As String, ByVal SourceFileNum As Integer, ByRef SectionType As Integer, ByRef ComponentType As Integer, ByRef NumberOfItems As Integer, ByRef FillDataLine() As String, ByRef DataLineName() As String, ByRef ListErrFlag As Integer, Optional ByRef LoadList As Boolean = True)
		
		Dim FileToList As Integer
		Dim I As Integer
		Dim SearchString As String
		Dim ItemOrder As Integer
		Dim Junk As Integer
		Dim Ignore As Boolean
		Dim TempStr As String
		Dim ErrorCode As Integer
		Dim AddLoss As CAddLoss
		
		If LoadList = True Then
			TargetList.BindStart()
			TargetList.BindEnd()
		End If
		
		NumberOfItems = 0
		
		' Only a file opened here is closed here, both on success and in ErrHandler.
		If SourceFileNum = 0 Then 'didn't pass in a file number
			FileToList = FreeFile
			FileOpen(FileToList, SourceFileName, OpenMode.Input, , OpenShare.Shared)
			
			'Find the header for the requested section
			If SectionType = CDatabaseObject.enumDBSectionType.secTypeAllCust Then
				' The all-custom section has a heading per component type, taken from
				' AllJctTypeObj. Every other section type uses the shared heading from
				' DatabaseObj(1).
				SearchString = AllJctTypeObj.GetCustomHeader(ComponentType)
			Else
				SearchString = DatabaseObj(1).GetDBSectionHeader(SectionType, False)
			End If
			Ignore = False
			FindHeading(FileToList, SearchString, ErrorCode, False, Ignore)
			If ErrorCode <> 0 Then GoTo ErrHandler
		Else 
			FileToList = SourceFileNum
		End If
		
		call ReadNumberOfItems(FileToList, "Number", NumberOfItems, ErrorCode, False)
		If ErrorCode <> 0 Then GoTo ErrHandler
		
		' The arrays are sized 1-based from the declared count before any line is read, so they
		' can be longer than the entries actually found.
		ReDim FillDataLine(NumberOfItems)
		ReDim DataLineName(NumberOfItems)
		
		For I = 1 To NumberOfItems
			FillDataLine(I) = LineInput(FileToList)
			' A blank line or the next section's heading ends the section early. That line stays
			' in FillDataLine but gets no name and is not listed.
			If Len(Trim(FillDataLine(I))) = 0 Or Left(FillDataLine(I), 1) = "[" Then Exit For
			' Section types not named below leave the name empty, and the line is still listed
			' under that empty name.
			Select Case SectionType
				Case CDatabaseObject.enumDBSectionType.SecTypePumps, CDatabaseObject.enumDBSectionType.secTypeAllCust, CDatabaseObject.enumDBSectionType.secTypeUserData
					ItemOrder = 1
					Call GetStringData(FillDataLine(I), ItemOrder, 0, DataLineName(I), ErrorCode, True)
					
				' These lines skip a leading comma-separated integer and build the name from three
				' string fields, filling an empty second or third field with All Sizes or All
				' Types. For example, fields Tee, empty, Branch give Tee, All Sizes, Branch.
				Case CDatabaseObject.enumDBSectionType.secTypeCompCurve
					
					ItemOrder = 1
					Call GetIntegerData(FillDataLine(I), ItemOrder, sepTypeEnum.SepTypeComma, Junk, ErrorCode)
					
					Call GetStringData(FillDataLine(I), ItemOrder, 0, DataLineName(I), ErrorCode, True)
					Call GetStringData(FillDataLine(I), ItemOrder, 0, TempStr, ErrorCode, True)
					If Len(TempStr) = 0 Then
						DataLineName(I) = DataLineName(I) & ", All Sizes"
					Else
						DataLineName(I) = DataLineName(I) & ", " & TempStr
					End If
					Call GetStringData(FillDataLine(I), ItemOrder, 0, TempStr, ErrorCode, True)
					If Len(TempStr) = 0 Then
						DataLineName(I) = DataLineName(I) & ", All Types"
					Else
						DataLineName(I) = DataLineName(I) & ", " & TempStr
					End If
					
				' Each line is parsed into a new CAddLoss, whose GetDisplayName(1, False) supplies
				' the name.
				Case CDatabaseObject.enumDBSectionType.secTypeAddLoss
					
					AddLoss = New CAddLoss
					ItemOrder = 1
					AddLoss.ParseData(FillDataLine(I), ItemOrder)
					DataLineName(I) = AddLoss.GetDisplayName(1, False)
					
			End Select
			
			
			If LoadList = True Then
				With TargetList
					.AFTListAdd((DataLineName(I)), I)
				End With
			End If
		Next I
		
		If SourceFileNum = 0 Then
			FileClose(FileToList)
		End If
		
		AddLoss = Nothing
		' When the list is loaded, the count returned is the number of list entries, not the count from the Number line.
		If LoadList = True Then
			NumberOfItems = TargetList.AFTList.Count
		Else
			NumberOfItems = I - 1
		End If
		ListErrFlag = 0
		Exit Sub
		
ErrHandler: 
		ListErrFlag = 1
		NumberOfItems = 0
		If SourceFileNum = 0 Then
			FileClose(FileToList)
		End If
		
		AddLoss = Nothing
		
	End Sub
	
	''' <summary>
	''' Returns, in 1-based arrays, the engineering databases visible at ShowDBSourceLevel and
	''' above. They are ordered as the internal database, then the local user database, then those
	''' named in the network library file and the user library file. Source types act as ordered
	''' levels, so a lower ShowDBSourceLevel shows more sources and Internal shows all of them.
	''' </summary>
	Public Sub LoadAvailableEngDBs(ByRef ShowDBSourceLevel As CDatabaseObject.dbsourcetypeEnum, ByRef NumEngDBs As Integer, ByRef EngDBFilename() As String, ByRef EngDBDescription() As String, ByRef EngDBSourceType() As CDatabaseObject.dbsourcetypeEnum)
		
		Dim DBLibraryFileName As String
		
		Dim FileNum As Integer
		Dim ErrCode As Integer
		Dim I As Integer
		Dim J As Integer
		Dim Temp As String
		Dim DBNum As Integer
		Dim iDBSourceType As Integer
		Dim DatabaseReference As Integer
		Dim blnIgnore As Boolean
		
		' In EXE_Mode any run-time error is skipped and the next statement runs. Otherwise errors
		' go to the caller.
		If EXE_Mode = True Then
			On Error Resume Next
		End If
		
		NumEngDBs = 0
		
		' Only the Internal level resets the arrays with a plain ReDim. At the LocalUser level,
		' the user database becomes entry 1.
		If ShowDBSourceLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal Then
			'first always put the internal database in the library
			NumEngDBs = 1
			ReDim EngDBFilename(NumEngDBs)
			ReDim EngDBDescription(NumEngDBs)
			ReDim EngDBSourceType(NumEngDBs)
			
			EngDBFilename(NumEngDBs) = DefInternalDBFile
			EngDBDescription(NumEngDBs) = GetDBName(DefInternalDBFile)
			EngDBSourceType(NumEngDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
		End If
		
        ' At levels above LocalUser, neither fixed entry is added, and the arrays grow only from
        ' the library files.
        If ShowDBSourceLevel <= CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser Then
            'Next always put the user database in the library
            NumEngDBs = NumEngDBs + 1
            ReDim Preserve EngDBFilename(NumEngDBs)
            ReDim Preserve EngDBDescription(NumEngDBs)
            ReDim Preserve EngDBSourceType(NumEngDBs)
            EngDBFilename(NumEngDBs) = UserData_FileName
            EngDBDescription(NumEngDBs) = GetDBName(UserData_FileName)
            EngDBSourceType(NumEngDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
        End If
		
		' Steps through the numeric values from Network to NetworkUser, reading a library file
		' only for levels at or above ShowDBSourceLevel.
		For iDBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork To CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser
			If iDBSourceType >= ShowDBSourceLevel Then
				If iDBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork Then
					DBLibraryFileName = NetworkAvailDBFileName
				End If
				If iDBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser Then
					DBLibraryFileName = UserAvailDBFileName
				End If
				FileNum = FreeFile
				' A missing library file adds nothing.
				If FileExists(DBLibraryFileName) Then
					FileOpen(FileNum, DBLibraryFileName, OpenMode.Input, , OpenShare.Shared)
					
					'find the engineering section
					blnIgnore = False
					' When the engineering category heading is found, its count line gives how
					' many path lines follow.
					FindHeading(FileNum, COMPDATA.DatabaseObj(1).GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering), ErrCode, False, blnIgnore)
					If ErrCode = 0 Then
						
						'check the file for engineering linking databases
						call ReadNumberOfItems(FileNum, "Number", DBNum, ErrCode)
						If ErrCode = 0 Then
							For J = 1 To DBNum
								
								Temp = LineInput(FileNum)
								' A path starting with a dot is passed through BuildFilePath
								' before the existence check, and the result is what gets stored.
								If Left(Temp, 1) = "." Then Temp = BuildFilePath(Temp)
								
								If FileExists(Temp) Then
									
									DatabaseReference = 0
									'If the database is already in the list from another library
									'don't bother reading it in again
									For I = 1 To NumEngDBs
										' A path already listed, including the two fixed entries,
										' is not added again and keeps its first source type. The
										' match ignores letter case.
										If Temp = EngDBFilename(I) Then
											DatabaseReference = I
											Exit For
										End If
									Next I
									
									If DatabaseReference = 0 Then
										'add a new database
										NumEngDBs = NumEngDBs + 1
										ReDim Preserve EngDBFilename(NumEngDBs)
										ReDim Preserve EngDBDescription(NumEngDBs)
										ReDim Preserve EngDBSourceType(NumEngDBs)
										
										EngDBFilename(NumEngDBs) = Temp
										EngDBDescription(NumEngDBs) = GetDBName(Temp)
										EngDBSourceType(NumEngDBs) = iDBSourceType
									End If
								End If
							Next J
						End If
					Else
						' Without the heading, every unread line is taken as a path, with no dot
						' expansion and no duplicate check.
						While EOF(FileNum) = False
							Temp = LineInput(FileNum)
							
							If FileExists(Temp) Then
								'add a new database
								NumEngDBs = NumEngDBs + 1
								ReDim Preserve EngDBFilename(NumEngDBs)
								ReDim Preserve EngDBDescription(NumEngDBs)
								ReDim Preserve EngDBSourceType(NumEngDBs)
								
								EngDBFilename(NumEngDBs) = Temp
								EngDBDescription(NumEngDBs) = GetDBName(Temp)
								EngDBSourceType(NumEngDBs) = iDBSourceType
							End If
							
						End While
					End If
				End If
				FileClose(FileNum)
			End If
		Next iDBSourceType
	End Sub
End Module
