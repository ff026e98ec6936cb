Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module CUSTOM
	
    Private Sub ReadFluidNames()

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim j As Integer
        Dim FileNum As Integer
        Dim NumToRead As Integer
        Dim ErrFlag As Integer
        Dim HeaderLine As String
        Dim DBFluidName As String
        Dim DBFluidType As Integer

        For j = NumCustomFluids To 1 Step -1
            CustomFluidObj(j) = Nothing
        Next j

        NumCustomFluids = 0

        'Copy in all custom fluids from connected databases - critical for version 3.4 to 4 conversions
        For i = 1 To NumDatabases
            With DatabaseObj(i)
                If .IsDBFieldConnected(1) Then
                    FileNum = FreeFile()
                    FileOpen(FileNum, DatabaseObj(i).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

                    HeaderLine = DatabaseObj(1).GetDBSectionHeader(1, False)
                    FindHeading(FileNum, HeaderLine, ErrFlag, False, False)
                    If ErrFlag = 0 Then
                        'Number of items
                        HeaderLine = "Number"
                        ReadNumberOfItems(FileNum, HeaderLine, NumToRead, ErrFlag, False)
                        If ErrFlag = 0 Then
                            For j = 1 To NumToRead
                                Input(FileNum, DBFluidName)
                                Input(FileNum, DBFluidType)
                                NumCustomFluids = NumCustomFluids + 1
                                ReDim Preserve CustomFluidObj(NumCustomFluids)
                                CustomFluidObj(NumCustomFluids) = New CFluid
                                With CustomFluidObj(NumCustomFluids)
                                    .FluidName = DBFluidName
                                    .FluidType = DBFluidType
                                    .DBSourceNum = i
                                    If DatabaseObj(i).DBSourceType = 1 Or DatabaseObj(i).DBSourceType = 3 Then
                                        .FluidReadOnly = True
                                    Else
                                        .FluidReadOnly = False
                                    End If
                                End With
                                DBFluidName = LineInput(FileNum)
                            Next j
                        End If
                    End If
                    FileClose(FileNum)
                End If
            End With
        Next i

    End Sub
	
    ' The names of the insulations of every database whose insulation section is connected (the
    ' first field of each record). Each becomes a custom insulation that knows its database, so
    ' SetUpCustomData can load the rest of its data when it is needed.
    Friend Sub ReadInsulationNames()
        Dim FileNum As Integer
        Dim FileOK As Integer
        Dim NumItems As Integer
        Dim LineIn As String
        Dim IPos As Integer
        Dim ItemName As String = ""
        Dim ErrFlag As Integer
        Dim i, j As Integer

        NumCustomInsulations = 0
        ReDim CustomInsulationObj(0)

        For j = 1 To NumDatabases
            If DatabaseObj(j).IsDBFieldConnected(16) Then
                FileNum = FreeFile()
                FileOpen(FileNum, DatabaseObj(j).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                FindHeading(FileNum, DatabaseObj(1).GetDBSectionHeader(16, False), FileOK, False, False)
                If FileOK = 0 Then
                    ReadNumberOfItems(FileNum, "Number", NumItems, FileOK, False)
                    If FileOK = 0 Then
                        For i = 1 To NumItems
                            If EOF(FileNum) Then Exit For
                            LineIn = Trim(LineInput(FileNum))
                            If Len(LineIn) > 0 Then
                                IPos = 1
                                GetStringData(LineIn, IPos, sepTypeEnum.SepTypeComma, ItemName, ErrFlag, True)
                                If Not EmptyString(ItemName) Then
                                    NumCustomInsulations = NumCustomInsulations + 1
                                    ReDim Preserve CustomInsulationObj(NumCustomInsulations)
                                    CustomInsulationObj(NumCustomInsulations) = New CInsulation
                                    CustomInsulationObj(NumCustomInsulations).Name = ItemName
                                    CustomInsulationObj(NumCustomInsulations).DBSourceNum = j
                                End If
                            End If
                        Next i
                    End If
                End If
                FileClose(FileNum)
            End If
        Next j
    End Sub

    Friend Sub ReadMaterialList()

        RemoveAllMaterials()
        NumberOfPipeMaterials = 0

        Dim ErrFlag As Integer
        Dim MatFileNum As Integer
        Dim HeaderLine As String
        Dim ch As Integer
        Dim First As Boolean

        For ch = 1 To 2
            Dim i As Integer
            For i = 1 To NumDatabases
                If DatabaseObj(i).DBSourceType = 2 Then
                    If ch = 1 Then
                        First = False
                    Else
                        First = True
                    End If
                ElseIf ch = 1 Then
                    First = True
                Else
                    First = False
                End If
                With DatabaseObj(i)
                    If .IsDBFieldConnected(3) And First Then
                        'if database file is connected, read the pipe mat file
                        MatFileNum = FreeFile()
                        FileOpen(MatFileNum, DatabaseObj(i).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                        If Err.Number = 0 Then
                            HeaderLine = DatabaseObj(i).GetDBSectionHeader(3, False)
                            FindHeading(MatFileNum, HeaderLine, ErrFlag, False, False)
                            If ErrFlag = False Then
                                'read the mat file
                                ReadMatFile(MatFileNum, i)
                            End If
                        End If
                        FileClose(MatFileNum)
                    End If
                End With
            Next i
        Next ch


    End Sub
	
	
	
	Private Sub ReadMatFile(ByRef FileNumber As Integer, ByRef SourceNumber As Integer)
		' read a mat file
		
		Dim NumToRead, ErrFlag As Integer
		Dim CurrentLine As String
		Dim i As Integer
		
		'Number of items
		ReadNumberOfItems(FileNumber, "Number", NumToRead, ErrFlag, False)
		If NumToRead = 0 Then Exit Sub
		
		Try
			'Read each univ into the table
			For i = 1 To NumToRead
				CurrentLine = LineInput(FileNumber)
				PutMatInDB(CurrentLine, SourceNumber)
			Next i
		Catch ex As Exception
		End Try
		
	End Sub
	
	Public Sub ReadUserDataFile()
		' read in the custom data

        If EXE_Mode Then On Error Resume Next

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling ReadFluidNames", 0, "", 1, 0, False)
        ReadFluidNames()
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling ReadCompNames", 0, "", 1, 0, False)
        ReadCompNames()

        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling ReadMaterialList", 0, "", 1, 0, False)
        ReadMaterialList()
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling ReadInsulationNames", 0, "", 1, 0, False)
        ReadInsulationNames()
		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling ReadAddLosses", 0, "", 1, 0, False)
		ReadAddLosses()

		Read_INI_FittingAndLossesFavorites(1)
		
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling ReadEnergyCosts", 0, "", 1, 0, False)
        ReadEnergyCosts()
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling ReadPipeMaterialCosts", 0, "", 1, 0, False)
        ReadPipeMaterialCosts()
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling ReadComponentCosts", 0, "", 1, 0, False)
        ReadComponentCosts()
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling ReadAddLossCosts", 0, "", 1, 0, False)
        ReadAddLossCosts()
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling ReadCostScaleTablesAndMultipliers", 0, "", 1, 0, False)
        ReadCostScaleTablesAndMultipliers()
		If GeneralDebugFlag = gendebugEnum.gendebugStatup Then WriteDebugLineToFile("Calling RemoveAllDBDups", 0, "", 1, 0, False)
		RemoveAllDBDups()

	End Sub
	
    Public Sub RebuildIndexes()

        If EXE_Mode Then On Error Resume Next

        Dim oldcursor As System.Windows.Forms.Cursor
        oldcursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        ReadUserDataFile()
        Cursor.Current = oldcursor

	End Sub
	
    Private Sub RemoveAllDBDups()

        Dim DupList() As String
        Dim FileList() As String
        Dim DupNum As Integer
        Dim i As Integer
        Dim MsgString As String
        DupNum = 0

        'now remove all duplicate data
        RemoveCustFluidDups(DupNum, DupList, FileList)
        RemoveCustJctDups(DupNum, DupList, FileList)

        If DupNum > 0 Then
            'tell the user about the dups
            For i = 1 To DupNum
                DupList(i) = DupList(i) & ", File: " & FileList(i)
            Next i
            Cursor.Current = Cursors.Default
            Dim DupInfoForm As New InfoForm
            With DupInfoForm
                .Text = "Duplicate Database Items Found"
                .LBL_Header.Text = "The following duplicates were not included in the data for this model:"
                .HelpTopic = 511
                With .LST_Info
                    .BindStart()
                    .BindEnd()
                    MsgString = "Duplicate custom data names were found for "
                    If DupNum = 1 Then
                        MsgString = MsgString & "1 item."
                    Else
                        MsgString = MsgString & ToSTR(DupNum) & " items."
                    End If
                    .AFTListAdd(MsgString)
                    .AFTListAdd("")
                End With
                .ShowDataWithArray(0, 0, DupList, DupNum, False, True)
            End With
            DupInfoForm.ShowDialog()
        End If
	End Sub


	
    Public Sub SetCustomCombo(ByRef LocalForm As Object)

        If EXE_Mode Then On Error Resume Next

        Dim MsgString As String
        Dim NewIndex As Integer

        'check to see if we need to change the custom combobox
        With LocalForm
            NewIndex = GetCustomCompIndex(.FormJctObj.CustomName)
            If NewIndex > 0 Then
                'found this custom item
                .CMB_CustomList.AFTListSetSelectedItem(.FormJctObj.CustomName)
            ElseIf .FormJctObj.CustomName <> "None" Then
                'can't find
                Cursor.Current = Cursors.Default
                MsgString = "Error reading in custom junction component '" & .FormJctObj.CustomName & "'."
                MsgString = MsgString & " This component is no longer in your user data file."
                ShowMessage(MsgString, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
                .FormJctObj.CustomName = "None"
                .CMB_CustomList.SelectedIndex = -1
            End If
        End With

	End Sub
	
	Public Sub SetUpCustomFluidData(ByRef FluidName As String, ByRef FluidObj As CFluid, ByVal FluidIndex As Integer, ByRef ErrFlag As Integer)
		' this sub fills a CFluid object with the custom fluid data
		
        If EXE_Mode Then On Error Resume Next

        If FluidIndex = 0 Then
            FluidIndex = GetCustomFluidIndex(FluidName)
            If FluidIndex = 0 Then
                ErrFlag = 2
                Exit Sub
            End If
        ElseIf FluidIndex < 0 Or FluidIndex > NumCustomFluids Then
            ErrFlag = 1
            Exit Sub
        End If

        ' fluid index is good.  Get the data
        FluidObj.CopyMeFrom(CustomFluidObj(FluidIndex))
        FluidObj.SetUpCustomData(ErrFlag)

	End Sub
	
	Public Sub UpdateCstmMatList()
		
		Dim UserDBFile As Integer
		Dim TempFile As Integer
		Dim TempFileName As String
		Dim i As Integer
		Dim CurrentLine As String
		Dim MatTotal As Integer
		
		' MAT TYPE = pipe material
		Dim MatTypeWanted As Integer
		Dim SectionHeader As String
		
		' set wanted type = 2 (that is, pipe material)
		MatTypeWanted = 2
		
        TempFileName = IOFILES.GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        TempFile = FreeFile()
        FileOpen(TempFile, TempFileName, OpenMode.Output)
		
		' check to see that the cstm data file exists
		If Not FileExists(UserData_FileName) Then
			' make it
			UserDBFile = FreeFile()
            FileOpen(UserDBFile, UserData_FileName, OpenMode.Output)
			FileClose(UserDBFile)
		End If
		
		UserDBFile = FreeFile()
        FileOpen(UserDBFile, UserData_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
		
		' read down the num userdbs substituting the new
		
		' First, get the total number of items to put in
		MatTotal = NumMatEntries(MatTypeWanted)
		
		
		CurrentLine = ""
        SectionHeader = COMPDATA.DatabaseObj(1).GetDBSectionHeader(3, False)
		While Not (CurrentLine = SectionHeader Or EOF(UserDBFile))
			CurrentLine = LineInput(UserDBFile)
			CurrentLine = Trim(CurrentLine)
			PrintLine(TempFile, CurrentLine)
		End While
		
		If EOF(UserDBFile) Then
			' put the default header in
			If Len(CurrentLine) > 0 Then
                PrintLine(TempFile, " ")
            End If
            PrintLine(TempFile, SectionHeader)
		End If
		
        PrintLine(TempFile, "Number= " & ToSTR(MatTotal))
		
		If MatTotal > 0 Then
			For i = 1 To NumberOfPipeMaterials
                PipeMaterialList(i).PrintAllElements(TempFile, MatTypeWanted)
			Next i
		End If
        PrintLine(TempFile, " ")

        'if available - move to next database section
        CurrentLine = ""
        While Not (Left(CurrentLine, 1) = "[" Or EOF(UserDBFile))
            CurrentLine = LineInput(UserDBFile)
        End While

        If Not EOF(UserDBFile) Then
            'put what we were looking for after a certain section is
            PrintLine(TempFile, CurrentLine)
            'now just transfer all data remaining
            CurrentLine = ""
            While Not EOF(UserDBFile)
                CurrentLine = LineInput(UserDBFile)
                CurrentLine = Trim(CurrentLine)
                PrintLine(TempFile, CurrentLine)
            End While
        End If

        FileClose(TempFile)
        FileClose(UserDBFile)

        'copy over the temp file
        FileCopy(TempFileName, UserData_FileName)
        Kill(TempFileName)

        'remove en extra back up of this file until after the new write
        BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
		
    End Sub
	
	Public Function GetMaterialID_Feet(ByRef Material As String, ByRef MSize As String, ByRef MType As String) As Single


        Dim MT_Index As Integer
        Dim MS_Index As Integer
        Dim MID_Index As Integer


        If EXE_Mode Then On Error Resume Next

		' get the indexes
        GetPipeMST(Material, MSize, MType, MT_Index, MS_Index, MID_Index)

        If MT_Index = 0 Then
            GetMaterialID_Feet = 0
            Exit Function
        End If
        Dim PipeTypeObj As CPipeType = PipeMaterialList(MT_Index).PipeSize(MS_Index).PipeType(MID_Index)

		GetMaterialID_Feet = PipeTypeObj.ID * Convert_To_Feet(PipeTypeObj.IDUnits)
		PipeTypeObj = Nothing

	End Function
	
	Public Function GetMaterialWallThickness_Inch(ByRef Material As String, ByRef MSize As String, ByRef MType As String) As Single
		' returns wall thickness in inches as a single or 0 if no match is found
		' set up variables
		
        Dim MT_Index As Integer
        Dim MS_Index As Integer
        Dim MID_Index As Integer

		If EXE_Mode Then On Error Resume Next

		' get the indexes
        GetPipeMST(Material, MSize, MType, MT_Index, MS_Index, MID_Index)

        If MT_Index = 0 Or MS_Index = 0 Or MID_Index = 0 Then
            GetMaterialWallThickness_Inch = 0
            Exit Function
        End If
        Dim PipeTypeObj As CPipeType = PipeMaterialList(MT_Index).PipeSize(MS_Index).PipeType(MID_Index)

		GetMaterialWallThickness_Inch = PipeTypeObj.WallThicknessFeet * 12
		PipeTypeObj = Nothing
		
	End Function
	
	Public Sub RemoveAllMaterials()
		
		Dim i As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		For i = 1 To NumberOfPipeMaterials
            PipeMaterialList(i) = Nothing
        Next i

        'put a size in the pms array so it has something in it when we expand it in addmaterialtolist
        ReDim PipeMaterialList(1)
        NumberOfPipeMaterials = 0

	End Sub
	
	
	
	Public Function GetConnectedDBIndex(ByVal TitleString As String) As Integer
		' take the database's title and returns the index from within the compdata object
		
		Dim i, tempindex As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		tempindex = 0
		
		TitleString = ToUpperAFT(TitleString)
		
		For i = 1 To NumDatabases
			If ToUpperAFT(DatabaseObj(i).Description) = TitleString Then
				tempindex = i
				GetConnectedDBIndex = tempindex
				Exit Function
			End If
		Next i
		
		GetConnectedDBIndex = tempindex
		
	End Function
	
	Public Function GetConnectedDBDesc(ByVal DBFilename As String) As String
		' take the database's filename and returns the name as shown in tools-databases menu from within the compdata object
		
		Dim i As Integer
		Dim tempdesc As String
		
		If EXE_Mode Then On Error Resume Next
		
		tempdesc = ""
		
		DBFilename = ToUpperAFT(DBFilename)
		
		For i = 1 To NumDatabases
			If ToUpperAFT(DatabaseObj(i).FileName) = DBFilename Then
				tempdesc = DatabaseObj(i).Description
				GetConnectedDBDesc = tempdesc
				Exit Function
			End If
		Next i
		
		GetConnectedDBDesc = tempdesc
		
	End Function
	
	Public Function GetDBIndex(ByVal DBDescription As String) As Integer
		' converts the descriptive string to the index in compins
		
		Dim i As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		' convert to upper case
		DBDescription = ToUpperAFT(DBDescription)
		
		' find the search name
		For i = 1 To NumDatabases
			If ToUpperAFT(DatabaseObj(i).Description) = DBDescription Then
				GetDBIndex = i
				Exit Function
			End If
		Next i
		
		GetDBIndex = 0
		
	End Function
	
    Public Sub SetStaticDatabases()
        ' set up the built in databases

        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        ' empty the dblist
        For i = NumDatabases To 1 Step -1
            DatabaseObj(i) = Nothing
        Next i

        NumDatabases = 2
        ReDim DatabaseObj(NumDatabases)

        ' set up the two static databases first
        DatabaseObj(1) = New CDatabaseObject
        DatabaseObj(2) = New CDatabaseObject
        NumStaticDatabases = NumDatabases
        ' hard-coded to external database so this never gets written out

        'put in some default data for this file if not present
        Dim MsgString As String
        If Not FileExists(DefInternalDBFile) Then
            Dim MyFile As Integer
            MyFile = FreeFile()
            FileOpen(MyFile, DefInternalDBFile, OpenMode.Output)
            PrintLine(MyFile, "EXAMPLECO DEFAULT INTERNAL DATABASE")
            FileClose(MyFile)
        End If

        'set up a dummy for the filename
        'will get all the fields connected for the minimum required - 
        'use ByVal file name here or pass by ref error occurs
        MsgString = "5," & ToSTR(2) & ",1," & ToSTR(1) & ",1," & ToSTR(3) & ",1," & _
            ToSTR(16) & ",1," & ToSTR(20) & ",1"
        MsgString = MsgString & "," & GetDBName(DefInternalDBFile, False) & "," & ToSTR(1) & "," & ToSTR(1) & ",None" 'database is never displayed except for possibly User Data, and it has a custom file extension
        DatabaseObj(1).ParseDBInfo(MsgString, DefInternalDBFile)

        'add the default custom data
        If Not FileExists(UserData_FileName) Then
            Dim MyFile As Integer
            MyFile = FreeFile()
            FileOpen(MyFile, UserData_FileName, OpenMode.Output)
            PrintLine(MyFile, ToUpperAFT(AFTAppName) & " LOCAL USER DATABASE")
            FileClose(MyFile)
        End If

        'set up a dummy for the filename
        'will get all the fields connected for the minimum required - 
        'use ByVal file name here or pass by ref error occurs
        MsgString = "5," & ToSTR(2) & ",1," & ToSTR(1) & ",1," & ToSTR(3) & ",1," & _
            ToSTR(16) & ",1," & ToSTR(20) & ",1"
        MsgString = MsgString & "," & GetDBName(UserData_FileName, False) & "," & ToSTR(1) & "," & ToSTR(2) & ",None" 'database is never displayed except for possibly User Data, and it has a custom file extension
        DatabaseObj(2).ParseDBInfo(MsgString, UserData_FileName)

    End Sub
End Module
