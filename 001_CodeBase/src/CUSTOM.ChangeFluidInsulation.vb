' Rewrites records in text database files by copying them and replacing the original, and loads
' lists drawn from in-memory database objects. Each edit routine copies the database line by line
' into a temporary file up to a section header, reads that section's "Number=" count, then
' rewrites or appends item lines. It copies the remaining lines, copies the temporary file over
' the original and deletes it. After the file is written, the matching in-memory custom object
' array is updated so names stay in step with the file. Option Compare Text makes every = and <>
' string test here case-insensitive, including header and name matches.
Option Compare Text

Partial Module CUSTOM
    ''' <summary>
    ''' Renames a custom fluid in section 1 of the database at DBIndex and in memory. ErrorCode ends
    ''' at 0 on success and at -1 when the section header is never found or its count can't be read.
    ''' </summary>
    Public Sub ChngCstmFluidName(ByRef DBIndex As Integer, ByVal OldFluidName As String, ByVal NewFluidName As String, ByRef ErrorCode As Integer)

        Dim item, ScratchINT, MaxNumNames, FluidIndex As Integer
        Dim Temp_FileName, Temp, ToFormat As String
        Dim FileNumTemp, ItemLevel, DefaultLevel, ItemErrorCode As Integer

        DefaultLevel = 0


        ' Output goes to a temporary file first, so the original is only overwritten after every
        ' line has been written.
        Temp_FileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)

        FileNumTemp = FreeFile()
        FileOpen(FileNumTemp, Temp_FileName, OpenMode.Output)


        ScratchINT = FreeFile()

        FileOpen(ScratchINT, DatabaseObj(DBIndex).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        Temp = vbNullString
        ' Copies lines, trimmed, up to and including the section header. The header comes from the
        ' first database object whatever DBIndex is. If it never appears, EOF ends the loop and
        ' the NoItems exit is taken.
        Do Until Temp = DatabaseObj(1).GetDBSectionHeader(1) Or EOF(ScratchINT)
            Temp = LineInput(ScratchINT)
            Temp = Trim(Temp)
            PrintLine(FileNumTemp, Temp)
        Loop

        If EOF(ScratchINT) Then GoTo NoItems

        Call ReadNumberOfItems(ScratchINT, "Number", MaxNumNames, ErrorCode)
        If ErrorCode Then GoTo ErrorOccurred


        ' The count is written back unchanged because a rename neither adds nor removes items.
        PrintLine(FileNumTemp, "Number= " & ToSTR(MaxNumNames))

        For item = 1 To MaxNumNames
            Temp = LineInput(ScratchINT)

            ItemLevel = 1
            ' Only the first field of each item line, its name, is compared with the old name.
            Call GetStringData(Temp, ItemLevel, DefaultLevel, ToFormat, ItemErrorCode, True)

            If ToFormat <> OldFluidName Then
                PrintLine(FileNumTemp, Trim(Temp))
            Else
                ' Swaps the first Len(OldFluidName) characters for the new name and keeps the rest
                ' untrimmed. For example, "Water, 1, 2" with old "Water" and new "Brine" becomes
                ' "Brine, 1, 2". This relies on the name being the line's leading characters.
                PrintLine(FileNumTemp, NewFluidName & Right(Temp, Len(Temp) - Len(OldFluidName)))
            End If
        Next item


        ' Everything after the section's items is copied through trimmed.
        Do Until EOF(ScratchINT)
            Temp = LineInput(ScratchINT)
            PrintLine(FileNumTemp, Trim(Temp))
        Loop

        ' Both files are closed before FileCopy replaces the original with the rewritten copy.
        FileClose(FileNumTemp)
        FileClose(ScratchINT)

        FileCopy(Temp_FileName, DatabaseObj(DBIndex).FileName)
        Kill(Temp_FileName)

        ' Only databases whose source type is user are backed up.
        If DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeUser Then
            BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
        End If

        ' The in-memory entry still carries the old name, so it is found by that name. An index of
        ' 0 means no match, and memory is left as is.
        FluidIndex = GetCustomFluidIndex(OldFluidName)

        If FluidIndex > 0 Then CustomFluidObj(FluidIndex).FluidName = NewFluidName

        ErrorCode = 0
        Exit Sub

' Both labels share one exit: the files are closed, outside EXE mode Stop breaks into the
' debugger, and ErrorCode becomes -1.
NoItems:
ErrorOccurred:
        FileClose(FileNumTemp)
        FileClose(ScratchINT)
        If EXE_Mode = False Then
            Stop
        End If
        ErrorCode = -1
    End Sub


    ''' <summary>
    ''' Replaces the whole section-1 item line whose name matches OldNameForChanges with the fluid's
    ''' serialized line, using the same copy-and-replace flow as the rename. Failures are shown to
    ''' the user in a message box rather than returned to the caller.
    ''' </summary>
    Public Sub ChangeCustomFluidData(ByRef DBIndex As Integer, ByRef FluidObj As CFluid, ByRef OldNameForChanges As String)

        Dim item, ScratchINT, MaxNumNames, CustomIndex As Integer
        Dim Temp_FileName, Temp, ToFormat As String
        Dim FileNumTemp, ErrorCode, ItemLevel, DefaultLevel As Integer

        DefaultLevel = 0


        Temp_FileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)

        FileNumTemp = FreeFile()
        FileOpen(FileNumTemp, Temp_FileName, OpenMode.Output)


        ScratchINT = FreeFile()

        FileOpen(ScratchINT, DatabaseObj(DBIndex).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        Temp = vbNullString
        Do Until Temp = DatabaseObj(1).GetDBSectionHeader(1) Or EOF(ScratchINT)
            Temp = LineInput(ScratchINT)
            Temp = Trim(Temp)
            PrintLine(FileNumTemp, Temp)
        Loop

        If EOF(ScratchINT) Then GoTo NoItems

        Call ReadNumberOfItems(ScratchINT, "Number", MaxNumNames, ErrorCode)
        If ErrorCode Then GoTo ErrorOccurred


        PrintLine(FileNumTemp, "Number= " & ToSTR(MaxNumNames))

        For item = 1 To MaxNumNames
            Temp = LineInput(ScratchINT)

            ItemLevel = 1
            Call GetStringData(Temp, ItemLevel, DefaultLevel, ToFormat, ErrorCode, True)

            If ToFormat <> OldNameForChanges Then
                PrintLine(FileNumTemp, Trim(Temp))
            Else
                ' BuildData supplies the full line, so every field of the matched item is
                ' replaced, not only its name.
                PrintLine(FileNumTemp, FluidObj.BuildData())
            End If
        Next item


        Do Until EOF(ScratchINT)
            Temp = LineInput(ScratchINT)
            PrintLine(FileNumTemp, Trim(Temp))
        Loop

        FileClose(FileNumTemp)
        FileClose(ScratchINT)

        FileCopy(Temp_FileName, DatabaseObj(DBIndex).FileName)
        Kill(Temp_FileName)

        If DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeUser Then
            BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
        End If

        CustomIndex = GetCustomFluidIndex(OldNameForChanges)

        ' Only the name of the in-memory entry is changed here; it takes the new object's name.
        If CustomIndex > 0 Then CustomFluidObj(CustomIndex).FluidName = FluidObj.FluidName

        Exit Sub

NoItems:
ErrorOccurred:
        FileClose(FileNumTemp)
        FileClose(ScratchINT)
        ' On failure the indexes are rebuilt and the cursor is reset before the message appears.
        RebuildIndexes()
        Cursor.Current = Cursors.Default

        Dim ErrMsg As String = "Error changing custom fluid in database:" & vbCrLf & vbCrLf
        ErrMsg &= ErrorToString(Err.Number)
        MsgBox(ErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)

        ErrorCode = -1

    End Sub

    ''' <summary>
    ''' Fills LocalList with custom junctions of type JctType. A DBIndex of 0 takes junctions from
    ''' every database; any other value takes only those whose DBSourceNum matches. Each entry's
    ''' value is the junction's 1-based index in CustomJctObj.
    ''' </summary>
    Public Sub LoadDBJctsIntoList(ByRef LocalList As AFTListBox, ByRef DBIndex As Integer, ByRef JctType As Integer, ByRef AddNoneToList As Boolean)

        If EXE_Mode Then On Error Resume Next

        Dim I As Integer

        ' All adds happen between BindStart and BindEnd.
        LocalList.BindStart()


        For I = 1 To NumCustomJcts


            With CustomJctObj(I)

                If .JctType = JctType Then
                    If .DBSourceNum = DBIndex Or DBIndex = 0 Then
                        LocalList.AFTListAdd(.CustomName, I)

                    End If
                End If
            End With
        Next I

        LocalList.BindEnd()

        ' "None" with value -1 is added only when nothing matched and the caller asked for it. The
        ' selection is cleared either way.
        If LocalList.AFTList.Count = 0 And AddNoneToList Then LocalList.AFTListAdd("None", -1)
        LocalList.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Appends the cost databases listed under the cost category heading of the available-database
    ''' files to six parallel arrays owned by the caller. NumCostDBs enters as the count already
    ''' held and grows with each addition. The arrays are used from index 1 on, and slot 0 is left
    ''' unused.
    ''' </summary>
    Public Sub LoadAvailableCostDBs(ByRef NumCostDBs As Integer, ByRef CostDBFilename() As String, ByRef CostDBType() As CDatabaseObject.dbcategoryEnum, _
    ByRef CostDBDescription() As String, ByRef CostDBEngLinkFilename() As String, ByRef CostDBEngLinkDesc() As String, ByRef CostDBLibFile() As CDatabaseObject.dbsourcetypeEnum)

        If EXE_Mode Then On Error Resume Next

        Dim AvailDBFilespec As String

        Dim EndPos, FileNumTemp, item, db, ErrorCode, DBType, DBIndex, ItemLevel, DefaultLevel As Integer

        Dim HelpStr, Temp As String

        Dim HelpBool, CostDB As Boolean

        Dim LibFile As CDatabaseObject.dbsourcetypeEnum

        ItemLevel = 1
        DefaultLevel = 0

        For LibFile = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork To CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkCustomer
            '... first see if there are any COST DBs entered into the network available database file
            If LibFile = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork Then AvailDBFilespec = NetworkAvailDBFileName
            If LibFile = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser Then AvailDBFilespec = UserAvailDBFileName

            FileNumTemp = FreeFile()
            If FileExists(AvailDBFilespec) Then

                FileOpen(FileNumTemp, AvailDBFilespec, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

                ' A missing heading or an unreadable count leaves ErrorCode nonzero, and that
                ' file's entries are skipped.
                Call FindHeading(FileNumTemp, DatabaseObj(1).GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryCost), ErrorCode)

                If ErrorCode = 0 Then

                    Call ReadNumberOfItems(FileNumTemp, "Number", EndPos, ErrorCode)

                    If ErrorCode = 0 Then

                        For item = 1 To EndPos
                            Temp = LineInput(FileNumTemp)

                            ItemLevel = 1
                            ' The first field of each listed line is the database file path.
                            Call GetStringData(Temp, ItemLevel, DefaultLevel, HelpStr, ErrorCode, True)

                            HelpBool = True
                            CostDB = False

                            ' A path containing ".mcd" marks a Means cost database, which is
                            ' skipped when that data isn't available.
                            If InStr(HelpStr, ".mcd") Then
                                CostDB = True
                                If MeansCostDataAvailable = False Then HelpBool = False
                            End If

                            If HelpBool Then
                                If FileExists(HelpStr) Then

                                    DBIndex = 0
                                    ' A path already in the list is not added again; the match
                                    ' ignores case.
                                    For db = 1 To NumCostDBs
                                        If HelpStr = CostDBFilename(db) Then
                                            DBIndex = db
                                            Exit For
                                        End If
                                    Next db

                                    If DBIndex = 0 Then

                                        NumCostDBs = NumCostDBs + 1

                                        ' All six arrays grow together so the same index describes
                                        ' one database in each. For example, with NumCostDBs at 2,
                                        ' the new file lands at index 3 of every array.
                                        ReDim Preserve CostDBFilename(0 To NumCostDBs)
                                        ReDim Preserve CostDBType(0 To NumCostDBs)
                                        ReDim Preserve CostDBDescription(0 To NumCostDBs)
                                        ReDim Preserve CostDBEngLinkFilename(0 To NumCostDBs)
                                        ReDim Preserve CostDBEngLinkDesc(0 To NumCostDBs)
                                        ReDim Preserve CostDBLibFile(0 To NumCostDBs)

                                        CostDBFilename(NumCostDBs) = HelpStr
                                        If CostDB Then
                                            CostDBType(NumCostDBs) = CDatabaseObject.dbcategoryEnum.dbcategoryMeansCostData
                                        Else
                                            CostDBType(NumCostDBs) = CDatabaseObject.dbcategoryEnum.dbcategoryCost
                                        End If
                                        ' The engineering link filename and description are read
                                        ' from later fields of the same line.
                                        Call GetStringData(Temp, ItemLevel, DefaultLevel, CostDBEngLinkFilename(NumCostDBs), ErrorCode, True)

                                        Call GetStringData(Temp, ItemLevel, DefaultLevel, CostDBEngLinkDesc(NumCostDBs), ErrorCode, True)

                                        CostDBDescription(NumCostDBs) = GetDBName(CostDBFilename(NumCostDBs), CostDB)

                                        CostDBLibFile(NumCostDBs) = LibFile

                                    End If
                                End If
                            End If
                        Next item
                    End If
                End If
            End If
            ' Each source's file number is closed before the next source is opened.
            FileClose(FileNumTemp)
        Next LibFile
    End Sub

    ''' <summary>
    ''' Appends InsulationObj to section 16 of the user data file and adds a copy of it to
    ''' CustomInsulationObj. If the file is missing it is created first, and if the section is
    ''' missing it is created too.
    ''' </summary>
    Public Sub AddCustomInsulation(ByRef InsulationObj As CInsulation)

        Dim DBName As String
        Dim DBIndex As Integer

        Dim FileNumTemp, FileNum As Integer

        Dim Temp_FileName, Temp As String

        Dim EndPos, ErrorCode, item As Integer

        Temp_FileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)

        FileNumTemp = FreeFile()
        FileOpen(FileNumTemp, Temp_FileName, OpenMode.Output)


        DBName = GetDBName(UserData_FileName)
        DBIndex = GetDBIndex(DBName)

        ' A missing user file is created empty, so the read below always has a file to open.
        If FileExists(UserData_FileName) = False Then
            '... database doesn't exist yet, so create it
            FileNum = FreeFile()
            FileOpen(FileNum, UserData_FileName, OpenMode.Output)
            FileClose(FileNum)
        End If

        FileNum = FreeFile()

        FileOpen(FileNum, UserData_FileName, OpenMode.Input, OpenAccess.Read)

        Temp = vbNullString
        ' Copies lines up to and including the section-16 header, or to the end of the file if the
        ' header isn't there.
        Do Until Trim(Temp) = DatabaseObj(1).GetDBSectionHeader(16) Or EOF(FileNum)
            Temp = LineInput(FileNum)
            Temp = Trim(Temp)
            PrintLine(FileNumTemp, Temp)
        Loop

        ' When the section wasn't found, a new section header with a count of 1 is written at the
        ' end. A blank separator line goes first if the last line read wasn't empty. The new item
        ' then follows it.
        If EOF(FileNum) Then
            If Len(Temp) > 0 Then PrintLine(FileNumTemp, " ")
            PrintLine(FileNumTemp, DatabaseObj(1).GetDBSectionHeader(16))
            PrintLine(FileNumTemp, "Number= 1")
        Else
            Call ReadNumberOfItems(FileNum, "Number", EndPos, ErrorCode)
            If ErrorCode Then GoTo ErrorOccured

            '... copy everything as is
            PrintLine(FileNumTemp, "Number= " & ToSTR(EndPos + 1))
            For item = 1 To EndPos
                Temp = LineInput(FileNum)
                PrintLine(FileNumTemp, Trim(Temp))
            Next item
        End If


        NumCustomInsulations = NumCustomInsulations + 1

        ReDim Preserve CustomInsulationObj(0 To NumCustomInsulations)
        ' The in-memory copy is a new object that takes the caller's data and is tagged with the
        ' user file's database index.
        CustomInsulationObj(NumCustomInsulations) = New CInsulation

        With CustomInsulationObj(NumCustomInsulations)
            .CopyMeFrom(InsulationObj)
            .DBSourceNum = DBIndex
        End With

        '... now setup complete insulation object
        InsulationObj.DBSourceNum = DBIndex

        ' SetUpCustomData runs before BuildData, so anything it sets is part of the written line.
        InsulationObj.SetUpCustomData(ErrorCode)

        '... copy new one to bottom
        PrintLine(FileNumTemp, InsulationObj.BuildData())
        ' A blank line separates the new item from whatever followed the section.
        PrintLine(FileNumTemp, " ")

        '... read and write everything else
        Do Until EOF(FileNum)
            Temp = LineInput(FileNum)
            PrintLine(FileNumTemp, Trim(Temp))
        Loop

        FileClose(FileNumTemp)
        FileClose(FileNum)

        FileCopy(Temp_FileName, UserData_FileName)
        Kill(Temp_FileName)

        ' The backup always runs because this routine only writes the user data file.
        BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)

        Exit Sub

ErrorOccured:
        ' Both files are closed before indexes are rebuilt and the error is reported.
        FileClose(FileNumTemp)
        FileClose(FileNum)
        RebuildIndexes()
        Cursor.Current = Cursors.Default

        Dim ErrMsg As String = "Error adding custom Insulation to database:" & vbCrLf & vbCrLf
        ErrMsg &= ErrorToString(Err.Number)
        MsgBox(ErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)

    End Sub

    ''' <summary>
    ''' Replaces the section-16 line whose name matches OldNameForChanges with the insulation's
    ''' serialized line, then renames the in-memory entry. It uses the same flow and error handling
    ''' as ChangeCustomFluidData.
    ''' </summary>
    Public Sub ChangeCustomInsulationData(ByRef DBIndex As Integer, ByRef InsulationObj As CInsulation, ByRef OldNameForChanges As String)

        Dim item, ScratchINT, MaxNumNames, CustomIndex As Integer
        Dim Temp_FileName, Temp, ToFormat As String
        Dim FileNumTemp, ErrorCode, ItemLevel, DefaultLevel As Integer

        DefaultLevel = 0


        Temp_FileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)

        FileNumTemp = FreeFile()
        FileOpen(FileNumTemp, Temp_FileName, OpenMode.Output)


        ScratchINT = FreeFile()

        FileOpen(ScratchINT, DatabaseObj(DBIndex).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        Temp = vbNullString
        ' Copies lines through the insulation section header, which, like the other routines,
        ' comes from the first database object.
        Do Until Temp = DatabaseObj(1).GetDBSectionHeader(16) Or EOF(ScratchINT)
            Temp = LineInput(ScratchINT)
            Temp = Trim(Temp)
            PrintLine(FileNumTemp, Temp)
        Loop

        If EOF(ScratchINT) Then GoTo NoItems

        Call ReadNumberOfItems(ScratchINT, "Number", MaxNumNames, ErrorCode)
        If ErrorCode Then GoTo ErrorOccurred


        PrintLine(FileNumTemp, "Number= " & ToSTR(MaxNumNames))

        For item = 1 To MaxNumNames
            Temp = LineInput(ScratchINT)

            ItemLevel = 1
            Call GetStringData(Temp, ItemLevel, DefaultLevel, ToFormat, ErrorCode, True)

            If ToFormat <> OldNameForChanges Then
                PrintLine(FileNumTemp, Trim(Temp))
            Else
                ' The matched line is replaced in full by BuildData, not only its name field.
                PrintLine(FileNumTemp, InsulationObj.BuildData())
            End If
        Next item


        Do Until EOF(ScratchINT)
            Temp = LineInput(ScratchINT)
            PrintLine(FileNumTemp, Trim(Temp))
        Loop

        FileClose(FileNumTemp)
        FileClose(ScratchINT)

        FileCopy(Temp_FileName, DatabaseObj(DBIndex).FileName)
        Kill(Temp_FileName)

        If DatabaseObj(DBIndex).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeUser Then
            BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
        End If

        CustomIndex = GetCustomInsulationIndex(OldNameForChanges)

        ' The entry is located by its old name, since memory hasn't yet been updated.
        If CustomIndex > 0 Then CustomInsulationObj(CustomIndex).Name = InsulationObj.Name

        Exit Sub

NoItems:
ErrorOccurred:
        FileClose(FileNumTemp)
        FileClose(ScratchINT)
        RebuildIndexes()
        Cursor.Current = Cursors.Default
        Dim ErrMsg As String = "Error changing custom Insulation in database:" & vbCrLf & vbCrLf
        ErrMsg &= ErrorToString(Err.Number)
        MsgBox(ErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)

        ErrorCode = -1

    End Sub

    ''' <summary>
    ''' Returns the 1-based index of the first custom insulation whose name matches, ignoring case
    ''' through ToUpperAFT. Returns 0 when none matches.
    ''' </summary>
    Public Function GetCustomInsulationIndex(ByVal Insulationname As String) As Integer

        If EXE_Mode Then On Error Resume Next

        ' The search name is upper-cased once, while each stored name is upper-cased at the moment
        ' it is compared.
        Insulationname = ToUpperAFT(Insulationname)

        For I As Integer = 1 To NumCustomInsulations
            If ToUpperAFT(CustomInsulationObj(I).Name) = Insulationname Then
                GetCustomInsulationIndex = I
                Exit Function
            End If
        Next I

        GetCustomInsulationIndex = 0

    End Function

End Module
