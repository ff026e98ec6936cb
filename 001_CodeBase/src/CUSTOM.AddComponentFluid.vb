Option Compare Text
Option Strict Off
Option Explicit On

Imports System
Imports System.Windows.Forms
Partial Module CUSTOM
    ''' <summary>
    ''' Builds a 1-based list of energy-cost databases (slot 0 unused) from the shared list file and
    ''' then the user list file. A path already listed is kept once, with the source level where it
    ''' first appeared.
    ''' </summary>
    Sub LoadAvailableEnergyCostDBs(ByRef ShowDBSourceLevel As CDatabaseObject.dbsourcetypeEnum, _
                                   ByRef NumEnergyCostDBs As Integer, _
                                   ByRef EnergyDBFilename() As String, _
                                   ByRef EnergyDBDescription() As String, _
                                   ByRef EnergyDBLibFile() As CDatabaseObject.dbsourcetypeEnum)
        Dim AvailDBFileName As String
        Dim DBSourceLevel As CDatabaseObject.dbsourcetypeEnum
        Dim i As Integer
        Dim temp As String
        Dim DBLoop As Integer
        Dim DBNumHeading As Integer
        Dim n As Integer
        Dim dbnum As Integer
        Dim AvailDBFileNum As Integer
        Dim NewDBFileName As String

        ' In compiled mode a failing open or read does not stop the routine; it carries on with
        ' the next statement.
        If EXE_Mode Then On Error Resume Next

        NumEnergyCostDBs = 0

        ' Network is read before NetworkUser, so a database named in both files is tagged as a
        ' network database.
        For DBSourceLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork To CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser
            If DBSourceLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork Then
                AvailDBFileName = NetworkAvailDBFileName
            End If
            If DBSourceLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser Then
                AvailDBFileName = UserAvailDBFileName
            End If

            AvailDBFileNum = FreeFile()
            If FileExists(AvailDBFileName) Then
                FileOpen(AvailDBFileNum, AvailDBFileName, OpenMode.Input, , OpenShare.Shared)
                ' The section header text comes from database object 1 and is used for both list
                ' files.
                temp = COMPDATA.DatabaseObj(1).GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost)

                FindHeading(AvailDBFileNum, temp, DBNumHeading, False, False)
                ' FindHeading and ReadNumberOfItems both report success as 0 in DBNumHeading, so
                ' one variable serves as the error flag for each step.
                If DBNumHeading = 0 Then
                    'Read Number of Items
                    temp = "Number"
                    ReadNumberOfItems(AvailDBFileNum, temp, n, DBNumHeading, False)

                    If DBNumHeading = 0 Then
                        ' Each of the n lines is one path. A path whose file does not exist still
                        ' uses up its line but is skipped.
                        For i = 1 To n
                            'Read Long Database Name
                            NewDBFileName = LineInput(AvailDBFileNum)

                            'If relative path was specified
                            If Left(NewDBFileName, 1) = "." Then
                                NewDBFileName = BuildFilePath(NewDBFileName, 1, 0)
                            End If

                            If FileExists(NewDBFileName) Then
                                'Check for duplicate names in database
                                dbnum = 0
                                For DBLoop = 1 To NumEnergyCostDBs
                                    ' Option Compare Text makes this comparison case-insensitive,
                                    ' so paths differing only in case count as duplicates.
                                    If NewDBFileName = EnergyDBFilename(DBLoop) Then
                                        dbnum = DBLoop
                                        Exit For
                                    End If
                                Next DBLoop

                                'If not duplicate
                                If dbnum = 0 Then
                                    NumEnergyCostDBs = NumEnergyCostDBs + 1
                                    ' ReDim Preserve keeps earlier entries. The three arrays must
                                    ' grow together so that one index refers to the same database
                                    ' in each.
                                    ReDim Preserve EnergyDBFilename(NumEnergyCostDBs)
                                    ReDim Preserve EnergyDBDescription(NumEnergyCostDBs)
                                    ReDim Preserve EnergyDBLibFile(NumEnergyCostDBs)

                                    EnergyDBFilename(NumEnergyCostDBs) = NewDBFileName
                                    EnergyDBDescription(NumEnergyCostDBs) = GetDBName(NewDBFileName, False)
                                    EnergyDBLibFile(NumEnergyCostDBs) = DBSourceLevel
                                End If
                            End If
                        Next i
                    End If
                End If

                FileClose(AvailDBFileNum)
            End If
        Next DBSourceLevel

    End Sub

    ''' <summary>
    ''' Inserts one component as the last entry under its type's custom heading. The heading is
    ''' created at the end of the file if it is missing. The file is rebuilt in a temp file and then
    ''' copied over the original, and every copied line is trimmed.
    ''' </summary>
    Sub AddCustomCompData(ByRef DBIndex As Integer, _
                          ByRef JctIndex As Integer, _
                          ByRef CompName As String, _
                          ByRef LocalCustomJctIndex As Integer, _
                          ByRef ErrorCode As Integer)
        'This procedure adds custom component data to custom component library; the data is entered via a form
        'This procedure is designed to work with just a single custom component

        Dim i As Integer
        Dim DBOutFileNum As Integer
        Dim DBOutFileName As String
        Dim DBInFileNum As Integer
        Dim JctType As Integer
        Dim LineIn As String
        Dim temp As String
        Dim DataSetNum As Integer

        ' CompName is ByRef, so the caller gets the cleaned name back.
        JctType = JctObj(JctIndex).JctType

        'Make sure there are no weird characters that will confuse the ReadLine, etc.
        CompName = Clean_String(CompName)

        'Create the file object and open the output temp file
        DBOutFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        DBOutFileNum = FreeFile()
        FileOpen(DBOutFileNum, DBOutFileName, OpenMode.Output)

        'Open the database input file as a text file
        DBInFileNum = FreeFile()

        FileOpen(DBInFileNum, COMPDATA.DatabaseObj(DBIndex).FileName, OpenMode.Input, , OpenShare.Shared)

        'Read through the input file until the appropriate custom component
        'heading is found
        LineIn = ""
        ' The heading line itself is copied, so when it is found the output already contains it.
        ' Option Compare Text makes the match case-insensitive.
        Do Until (Trim(LineIn) = AllJctTypeObj.GetCustomHeader(JctType)) Or EOF(DBInFileNum)
            LineIn = LineInput(DBInFileNum)
            LineIn = Trim(LineIn)
            PrintLine(DBOutFileNum, LineIn)
        Loop

        'If the correct heading was not found
        If EOF(DBInFileNum) Then
            'If the previous section ended without a blank space, put a blank space at the end of the
            'previous section
            If Len(LineIn) > 0 Then
                PrintLine(DBOutFileNum, " ")
            End If
            'Put the correct heading at the end of the database and add the custom component
            PrintLine(DBOutFileNum, AllJctTypeObj.GetCustomHeader(JctType))
            PrintLine(DBOutFileNum, "Number= 1")
        Else
            'Read and increment the number of databases in the original file
            'and write it to the output file
            Dim NumUserComps As Integer

            'Read Number of Items
            temp = "Number"
            ' A failed count jumps to ErrHandler before the in-memory list is touched.
            ReadNumberOfItems(DBInFileNum, temp, NumUserComps, ErrorCode, False)

            'Check that the specified number of items can be read
            If ErrorCode <> 0 Then GoTo ErrHandler

            'Write out number of databases
            PrintLine(DBOutFileNum, "Number= " & ToSTR(NumUserComps + 1))

            'Write out the rest of the database lines
            For i = 1 To NumUserComps
                LineIn = LineInput(DBInFileNum)
                PrintLine(DBOutFileNum, Trim(LineIn))
            Next i
        End If

        ' Zero means the component is not yet in the custom list, so it is appended.
        If LocalCustomJctIndex = 0 Then
            'Create a custom jct object so that is will be seen in the tree list as an option
            NumCustomJcts = NumCustomJcts + 1

            ReDim Preserve CustomJctObj(NumCustomJcts)
            CustomJctObj(NumCustomJcts) = New CCustomJct

            With CustomJctObj(NumCustomJcts)
                .JctType = JctType
                .CustomName = CompName
                .DBSourceNum = DBIndex
            End With
        End If

        'Write the custom component heading
        Print(DBOutFileNum, CompName & "," & AppVersion & "," & CStr(JctObj(JctIndex).JctDataVersion))

        'Add pump configuration data sets to database
        If JctType = eJctType.Pump Then
            ' Print adds no line break, so the header, dataset fields and BuildData below form a
            ' single line, ended by the PrintLine of BuildData. Pump layout: count, then one
            ' dataset or "None" per configuration.
            Dim PumpObj As CJctPump
            Dim i1 As Integer

            PumpObj = JctObj(JctIndex).JPump

            Print(DBOutFileNum, "," & ToSTR(PumpObj.NumConfigs))

            For i1 = 1 To PumpObj.NumConfigs
                Dim PumpConfigObj As CPumpConfiguration

                PumpConfigObj = PumpObj.PumpConfig(i1)

                'If there is actually a raw data file name
                If Not EmptyString(PumpConfigObj.RawDataFileName) Then
                    'See if it is associated with a raw data set
                    DataSetNum = COMPDATA.RawDataManager.GetDataSetIndex(PumpConfigObj.RawDataFileName)
                    If DataSetNum > 0 Then
                        Print(DBOutFileNum, "," & _
                                  COMPDATA.RawDataManager(DataSetNum).BuildDataSetData(True))
                    Else
                        Print(DBOutFileNum, ",None")
                    End If
                Else
                    Print(DBOutFileNum, ",None")
                End If
            Next i1

        Else
            ' Non-pump layout: a count of 1 followed by the dataset, or a count of 0 alone.
            DataSetNum = 0
            If JctObj(JctIndex).RawDataFileName <> "None" Then
                DataSetNum = COMPDATA.RawDataManager.GetDataSetIndex(JctObj(JctIndex).RawDataFileName)
            End If
            If DataSetNum > 0 Then
                Print(DBOutFileNum, "," & ToSTR(1))
                Print(DBOutFileNum, "," & COMPDATA.RawDataManager(DataSetNum). _
                          BuildDataSetData(True))
            Else
                Print(DBOutFileNum, "," & ToSTR(0))
            End If
        End If


        'Write the data for this component to the output database
        PrintLine(DBOutFileNum, JctObj(JctIndex).BuildData(True))
        ' The blank line separates this entry from the next section.
        PrintLine(DBOutFileNum, " ")

        'Just read to the end of the input file into the output file
        Do While Not EOF(DBInFileNum)
            LineIn = LineInput(DBInFileNum)
            PrintLine(DBOutFileNum, Trim(LineIn))
        Loop

        'Close the database file object
        FileClose(DBOutFileNum)
        FileClose(DBInFileNum)

        'Append the temp file to the output file
        FileCopy(DBOutFileName, COMPDATA.DatabaseObj(DBIndex).FileName)

        'Clean up
        Kill(DBOutFileName)

        Exit Sub
' Reached only when the count after an existing heading cannot be read. The database file is left
' unchanged and ErrorCode is set to -1.
ErrHandler:
        FileClose(DBOutFileNum)
        FileClose(DBInFileNum)
        RebuildIndexes()
        Cursor.Current = Cursors.Default
        temp = "Error adding custom component to database:" & vbCrLf & vbCrLf
        temp = temp & ErrorToString(Err.Number)
        MsgBox(temp, MsgBoxStyle.Exclamation, AFTAppName)
        ErrorCode = -1
    End Sub

    ''' <summary>
    ''' Adds the fluid as the last entry under the fluid section header of database object 1 in the
    ''' user data file, using the same temp-file rebuild.
    ''' </summary>
    Sub AddCustomFluid(ByRef FluidObj As CFluid)
        'This procedure adds a custom fluid to the custom fluid library; the data is entered via a form

        Dim CustomFluidDBIndex As Integer
        Dim DBOutFileNum As Integer
        Dim DBOutFileName As String
        Dim DBInFileNum As Integer
        Dim LineIn As String
        Dim i As Integer
        Dim ErrorCode As Integer
        Dim temp As String

        'Create the file object and open the output temp file
        DBOutFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        DBOutFileNum = FreeFile()
        FileOpen(DBOutFileNum, DBOutFileName, OpenMode.Output)

        'Check if database file exists
        CustomFluidDBIndex = GetDBIndex(GetDBName(UserData_FileName, False))
        ' Opening for Output creates the file when it is missing.
        If Not FileExists(UserData_FileName) Then
            'Output database file does not exist - create it
            DBInFileNum = FreeFile()
            FileOpen(DBInFileNum, UserData_FileName, OpenMode.Output)
            FileClose(DBInFileNum)
        End If

        'Open the database input file as a text file
        DBInFileNum = FreeFile()
        FileOpen(DBInFileNum, UserData_FileName, OpenMode.Input, , OpenShare.Shared)

        'Read through the input file until the jct type custom fluid heading
        'is found
        LineIn = ""
        ' The header line is copied along with the rest, so a found section already has its
        ' heading in the output.
        Do Until Trim(LineIn) = COMPDATA.DatabaseObj(1). _
                    GetDBSectionHeader(1, False) _
                    Or EOF(DBInFileNum)
            LineIn = LineInput(DBInFileNum)
            LineIn = Trim(LineIn)
            PrintLine(DBOutFileNum, LineIn)
        Loop


        'If the correct heading was not found
        If EOF(DBInFileNum) Then
            'If the previous section ended without a blank space, put a blank space at the end of the
            'previous section
            If Len(LineIn) > 0 Then
                PrintLine(DBOutFileNum, " ")
            End If
            'Put the correct heading at the end of the database and add the custom component
            PrintLine(DBOutFileNum, COMPDATA.DatabaseObj(1). _
                      GetDBSectionHeader(1, False))
            PrintLine(DBOutFileNum, "Number= 1")
        Else
            'Read and increment the number of databases in the original file
            'and write it to the output file
            Dim NumUserComps As Integer

            'Read Number of Items
            temp = "Number"

            ' An unreadable count jumps to ErrHandler before NumCustomFluids changes.
            ReadNumberOfItems(DBInFileNum, temp, NumUserComps, ErrorCode, False)

            'Check that the specified number of items can be read
            If ErrorCode <> 0 Then GoTo ErrHandler

            'Write out number of databases
            PrintLine(DBOutFileNum, "Number= " & ToSTR(NumUserComps + 1))

            'Write out the rest of the database lines
            For i = 1 To NumUserComps
                LineIn = LineInput(DBInFileNum)
                PrintLine(DBOutFileNum, Trim(LineIn))
            Next i
        End If

        ' The in-memory list grows only after the file's count has been read successfully.
        NumCustomFluids = NumCustomFluids + 1
        ReDim Preserve CustomFluidObj(NumCustomFluids)
        CustomFluidObj(NumCustomFluids) = New CFluid

        With CustomFluidObj(NumCustomFluids)
            .CopyMeFrom(FluidObj)
            ' As ReadFluidNames, the entry keeps the fluid's type (CopyMeFrom copies name, source
            ' and edit flag only); the fluid lists take their fluids by type.
            .FluidType = FluidObj.FluidType
            .DBSourceNum = CustomFluidDBIndex
        End With
        ' The caller's object also gets the source index. It is 0 when the file is not registered.
        FluidObj.DBSourceNum = CustomFluidDBIndex

        'Write the data for this component to the output database
        PrintLine(DBOutFileNum, FluidObj.BuildData(False, False))
        PrintLine(DBOutFileNum, " ")

        'Just read to the end of the input file into the output file
        Do While Not EOF(DBInFileNum)
            LineIn = LineInput(DBInFileNum)
            PrintLine(DBOutFileNum, Trim(LineIn))
        Loop

        'Close the database file object
        FileClose(DBOutFileNum)
        FileClose(DBInFileNum)

        'Append the temp file to the output file
        FileCopy(DBOutFileName, UserData_FileName)

        'Clean up
        Kill(DBOutFileName)
        ' The backup is taken only after the rewritten file has replaced the original.
        BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)

        Exit Sub
ErrHandler:
        FileClose(DBOutFileNum)
        FileClose(DBInFileNum)
        RebuildIndexes()
        Cursor.Current = Cursors.Default
        temp = "Error adding custom fluid to database:" & vbCrLf & vbCrLf
        temp = temp & ErrorToString(Err.Number)
        MsgBox(temp, MsgBoxStyle.Exclamation, AFTAppName)

    End Sub

    ''' <summary>
    ''' Renames every entry under the type's custom heading whose first field equals
    ''' OldComponentName. The entry count is unchanged.
    ''' </summary>
    Sub ChngCstmCompName(ByVal DBIndex As Integer, _
                         ByVal OldComponentName As String, _
                         ByVal NewComponentName As String, _
                         ByVal JctType As Integer, _
                         ByRef ErrorCode As Integer)
        'This procedure modifies a custom component name in the custom component database
        'or custom installation factor database file

        Dim LineIn As String
        Dim InDBFileNum As Integer
        Dim i As Integer
        Dim j As Integer = 0
        Dim OutDBFilename As String
        Dim OutDBFileNum As Integer
        Dim temp As String
        Dim NumToRead As Integer
        Dim n As Integer
        Dim CurrentComponentName As String
        Dim CompObjIndex As Integer
        Dim StringError As Integer

        'Get a temporary output file
        OutDBFilename = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        OutDBFileNum = FreeFile()
        FileOpen(OutDBFileNum, OutDBFilename, OpenMode.Output)

        'Open the source component database file
        InDBFileNum = FreeFile()
        FileOpen(InDBFileNum, COMPDATA.DatabaseObj(DBIndex).FileName, OpenMode.Input, , OpenShare.Shared)

        'Read through input file until custom heading for that jct type is reached
        LineIn = ""
        ' LineIn was already trimmed in the loop body, so no Trim is needed in this test.
        Do Until LineIn = AllJctTypeObj.GetCustomHeader(JctType) _
              Or EOF(InDBFileNum)
            LineIn = LineInput(InDBFileNum)
            LineIn = Trim(LineIn)
            'Copy the data to the output file
            PrintLine(OutDBFileNum, LineIn)
        Loop

        ' When the heading is missing, control falls through to ErrHandler, which returns
        ' ErrorCode -1. The database file is not replaced.
        If EOF(InDBFileNum) Then
            'The heading was not found
        Else
            'Read number of custom components

            temp = "Number"

            ReadNumberOfItems(InDBFileNum, temp, NumToRead, ErrorCode, False)

            If ErrorCode <> 0 Then GoTo ErrHandler

            ' A rename adds and removes nothing, so the count is written back unchanged.
            PrintLine(OutDBFileNum, "Number= " & ToSTR(NumToRead))

            'Read custom components one at a time
            For i = 1 To NumToRead
                ' Matching lines are rebuilt from this raw line by replacing its first
                ' Len(OldComponentName) characters. For example, with old name "Valve A" and new
                ' name "Pump 2", "Valve A,x,y" becomes "Pump 2,x,y". This requires the line to
                ' start exactly with the old name.
                LineIn = LineInput(InDBFileNum)
                n = 1
                ' Reads only the first comma field. Option Compare Text makes the name test below
                ' case-insensitive.
                GetStringData(LineIn, n, j, CurrentComponentName, StringError, True)

                'If it is not the component to be edited write it to the output file
                If CurrentComponentName <> OldComponentName Then
                    PrintLine(OutDBFileNum, Trim(LineIn))
                Else
                    'Otherwise write out the new name and the rest of the original string
                    PrintLine(OutDBFileNum, NewComponentName & Right(LineIn, Len(LineIn) - Len(OldComponentName)))
                End If
            Next i

            'Read remaining data into the output file
            Do While Not EOF(InDBFileNum)
                LineIn = LineInput(InDBFileNum)
                PrintLine(OutDBFileNum, Trim(LineIn))
            Loop
            FileClose(OutDBFileNum)
            FileClose(InDBFileNum)

            ' The original is overwritten only after both files are closed.
            FileCopy(OutDBFilename, COMPDATA.DatabaseObj(DBIndex).FileName)
            Kill(OutDBFilename)

            'Change the name of the component in the custom component object
            CompObjIndex = GetCustomCompIndex(OldComponentName)
            If CompObjIndex > 0 Then
                CustomJctObj(CompObjIndex).CustomName = NewComponentName
            End If
            ErrorCode = 0
            Exit Sub
        End If

ErrHandler:
        FileClose(OutDBFileNum)
        FileClose(InDBFileNum)
        If EXE_Mode = False Then
            ' Outside compiled mode, execution breaks into the debugger here.
            Stop
        End If

        ErrorCode = -1
    End Sub

End Module
