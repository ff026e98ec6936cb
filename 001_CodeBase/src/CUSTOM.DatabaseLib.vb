' Resolves database descriptions to file paths, writes the user database list file, asks the user
' for database files, and loads pipe material and custom junction data into the shared COMPDATA
' lists. GetDBFileName checks the loaded database objects first, then scans the network and user
' list files section by section, opening each listed file through GetDBName to compare its
' internal name. WriteDatabaseLib writes the user list in the heading, "Number=" line and entry
' layout that GetDBFileName reads back, including the comma-joined cost entries. PutMatInDB grows
' the material, size and type tree one data line at a time, so calls for several source databases
' merge into one tree. Option Compare Text makes the string equality and InStr tests in this
' module case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports TreeViewMS
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Windows.Forms
Partial Module CUSTOM

    ''' <summary>
    ''' Returns the full path of the database whose description matches DBDescr, or "None". The
    ''' search goes to the already loaded database objects, then the special Kbase description, then
    ''' the network list file, then the user list file. In each list file, the engineering, cost and
    ''' energy cost sections are searched in that order.
    ''' </summary>
    Public Function GetDBFileName(ByVal DBDescr As String) As String
        Dim Entry As String
        Dim EntriesFilename As String
        Dim EntriesLine As String
        Dim Heading As String
        Dim ListType As Integer
        Dim NumEngDB As Integer
        Dim NumCostDB As Integer
        Dim NumEnergyCostDB As Integer
        Dim IsEncryptFile As Boolean
        Dim InternalDBName As String
        Dim ErrNumber As Integer
        Dim DBNumber As Integer
        Dim FileNumber As Integer
        Dim NDB, NCstDB, NECDB As Integer

        ' DatabaseObj is indexed from 1, and entries whose FileName is "None" are skipped so that
        ' the list files below can supply a real path.
        For DBNumber = 1 To COMPDATA.NumDatabases
            If COMPDATA.DatabaseObj(DBNumber).Description = Trim(DBDescr) AndAlso COMPDATA.DatabaseObj(DBNumber).FileName <> "None" Then
                GetDBFileName = COMPDATA.DatabaseObj(DBNumber).FileName
                Exit Function
            End If
        Next DBNumber

        ' This description is answered only from the current scenario and is never looked up in
        ' the list files.
        If DBDescr = "Kbase Cost Information" Then
            With COMPDATA.ScenarioMgr.Scenario(COMPDATA.ScenarioMgr.CurrentNumber)
                If Not CommonStrings.EmptyString(.KBaseOutputFileName) Then
                    GetDBFileName = .KBaseOutputFileNameFullPath
                Else
                    GetDBFileName = "None"
                End If
            End With
            Exit Function
        End If

        ' The network list is scanned before the user list, so a name found in both resolves to
        ' the network file.
        For ListType = 1 To 2
            If ListType = 1 Then EntriesFilename = GlobalMod.NetworkAvailDBFileName
            If ListType = 2 Then EntriesFilename = GlobalMod.UserAvailDBFileName

            ' A new file number is taken on each pass; if the list file does not exist, the pass
            ' does nothing but close that number.
            FileNumber = FreeFile()
            If CommonFiles.FileExists(EntriesFilename) Then
                FileOpen(FileNumber, EntriesFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

                'Look for engineering databases:
                Heading = COMPDATA.DatabaseObj(1).GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering)
                FindHeading(FileNumber, Heading, ErrNumber, False, False)

                If ErrNumber = 0 Then
                    Heading = "Number"
                    ' Reads the count after the "Number" heading; exactly that many following
                    ' lines are treated as engineering file paths.
                    ReadNumberOfItems(FileNumber, Heading, NumEngDB, ErrNumber, False)    'Read the number of EngDBs
                    For NDB = 1 To NumEngDB
                        EntriesLine = LineInput(FileNumber)
                        'Prepend app root directory to filename if first character is a period:
                        If Left(EntriesLine, 1) = "." Then EntriesLine = BuildFilePath(EntriesLine, 1, 0)

                        ' Each entry is opened as a database so its first-line internal name can
                        ' be compared, not its file name.
                        Entry = Trim(EntriesLine)
                        InternalDBName = GetDBName(Entry)
                        If InternalDBName = Trim(DBDescr) Then
                            GetDBFileName = Trim(EntriesLine)
                            FileClose(FileNumber)
                            Exit Function
                        End If

                    Next NDB
                Else 'Otherwise look through the entries up to the end of the file
                    ' When there is no engineering heading, every remaining line up to end of file
                    ' is tried as a database path.
                    Do While Not EOF(FileNumber)
                        EntriesLine = LineInput(FileNumber)
                        Entry = Trim(EntriesLine)
                        InternalDBName = GetDBName(Entry)
                        If InternalDBName = Trim(DBDescr) Then
                            GetDBFileName = Trim(EntriesLine)
                            FileClose(FileNumber)
                            Exit Function
                        End If
                    Loop
                End If

                'Look for cost databases:
                Heading = COMPDATA.DatabaseObj(1).GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryCost)
                FindHeading(FileNumber, Heading, ErrNumber, False, False)

                If ErrNumber = 0 Then
                    Heading = "Number"
                    ReadNumberOfItems(FileNumber, Heading, NumCostDB, ErrNumber, False)    'Read the number of cost DBs
                    For NCstDB = 1 To NumCostDB
                        EntriesLine = LineInput(FileNumber)
                        ' Cost entries hold "file, linked engineering file, link description", as
                        ' written by WriteDatabaseLib, so only the text before the first comma is
                        ' kept. For example, "a.cst, b.dat, Steel" becomes "a.cst".
                        EntriesLine = VB.Left(EntriesLine, InStr(EntriesLine, ",") - 1)

                        'Prepend app root directory to filename if first character is a period:
                        If Left(EntriesLine, 1) = "." Then EntriesLine = BuildFilePath(EntriesLine, 1, 0)

                        ' A path containing ".mcd" anywhere marks the file as encrypted, so
                        ' GetDBName reads its name through GetEncryptLine instead of LineInput.
                        If InStr(EntriesLine, ".mcd") <> 0 Then
                            IsEncryptFile = True
                        Else
                            IsEncryptFile = False
                        End If
                        InternalDBName = GetDBName(EntriesLine, IsEncryptFile)
                        If InternalDBName = Trim(DBDescr) Then
                            ' Unlike the other two sections, the cost path is returned as cut at
                            ' the comma, without a final Trim.
                            GetDBFileName = EntriesLine
                            FileClose(FileNumber)
                            Exit Function
                        End If

                    Next NCstDB
                End If

                'Look for energy cost databases:
                Heading = COMPDATA.DatabaseObj(1).GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost)
                FindHeading(FileNumber, Heading, ErrNumber, False, False)

                If ErrNumber = 0 Then
                    Heading = "Number"
                    ReadNumberOfItems(FileNumber, Heading, NumEnergyCostDB, ErrNumber, False)    'Read the number of energy cost DBs
                    For NECDB = 1 To NumEnergyCostDB
                        EntriesLine = LineInput(FileNumber)
                        'Prepend app root directory to filename if first character is a period:
                        If Left(EntriesLine, 1) = "." Then EntriesLine = BuildFilePath(EntriesLine, 1, 0)

                        Entry = Trim(EntriesLine)
                        InternalDBName = GetDBName(Entry)
                        If InternalDBName = Trim(DBDescr) Then
                            GetDBFileName = Trim(EntriesLine)
                            FileClose(FileNumber)
                            Exit Function
                        End If

                    Next NECDB
                End If
                'Else - Warning messsage not needed here; it is presented later....
            End If
            ' Closed before the next list file is opened, so each pass uses its own file number.
            FileClose(FileNumber)
        Next ListType

        ' Reached only when neither list file yields a matching internal name.
        GetDBFileName = "None"
        FileClose(FileNumber)
    End Function

    ''' <summary>
    ''' Rewrites the user list file from the caller's arrays, which are indexed from 1 up to their
    ''' counts. Only engineering entries of source type NetworkUser, and cost or energy entries
    ''' whose library code is 4, are written. The engineering header is always written, even with a
    ''' count of 0. The cost and energy sections appear only when at least one entry qualifies.
    ''' </summary>
    Public Sub WriteDatabaseLib(ByRef NumEngDBs As Integer, ByRef EngDBFilename() As String, ByRef EngDBSourceType() As CDatabaseObject.dbsourcetypeEnum,
                                ByRef NumCostDBs As Integer, ByRef CostDBFilename As String(), ByRef CostDBEngLinkFilename As String(),
                                ByRef CostDBEngLinkDesc() As String, ByRef CostDBLibFile() As Integer, ByRef NumEnergyCostDBs As Integer,
                                ByRef EnergyDBFilename As String(), ByRef EnergyDBLibFile As Integer())
        'Writes to User dir dat file the specific Db entries associated with each program type.
        'Used to COMPDATA.DatabaseObj property to reinitialize the database object collection when the ScenarioMgr fails and  resets the Db info

        Dim ComSep As String
        Dim DBFileNumber As Integer
        Dim DBOutFilename As String
        Dim EngDB, FileCount As Integer

        ' In EXE mode, file errors are skipped; otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next

        'Save the current Engineering Database info in the USER's DB dir
        'and write the database filename versions (*.dat) to UserAvailDBFileName

        DBFileNumber = FreeFile()
        ' OpenMode.Output truncates any existing user list, so entries not passed in are lost.
        DBOutFilename = UserAvailDBFileName

        'REWRITES the physical database files for the external DBs:
        '----------------------------------------------------------------------
        FileOpen(DBFileNumber, DBOutFilename, OpenMode.Output)
        PrintLine(DBFileNumber, "AFT User Database Directory")
        PrintLine(DBFileNumber, "")
        PrintLine(DBFileNumber, COMPDATA.DatabaseObj(1).GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering))
        'Engineering databases:
        'Find how many engineering DBs are stored in the USER directory first:

        FileCount = 0
        For EngDB = 1 To NumEngDBs
            If EngDBSourceType(EngDB) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser Then FileCount = FileCount + 1
        Next EngDB
        ' The count is computed in a separate pass first because GetDBFileName reads exactly
        ' "Number=" lines after the heading.
        PrintLine(DBFileNumber, "Number= " & ToSTR(FileCount))
        For EngDB = 1 To NumEngDBs
            If EngDBSourceType(EngDB) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser Then PrintLine(DBFileNumber, EngDBFilename(EngDB))
        Next EngDB

        ' GetDBFileName keeps only the text before the first comma, so a cost file path containing
        ' a comma would be cut short when read back.
        ComSep = ", "
        'Attach info about program specific databases
        'Cost databases:
        FileCount = 0
        For EngDB = 1 To NumCostDBs
            If CostDBLibFile(EngDB) = 4 Then FileCount = FileCount + 1
        Next EngDB

        If FileCount > 0 Then
            PrintLine(DBFileNumber, "")
            PrintLine(DBFileNumber, COMPDATA.DatabaseObj(1).GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryCost))
            PrintLine(DBFileNumber, "Number= " & ToSTR(FileCount))
            For EngDB = 1 To NumCostDBs
                If CostDBLibFile(EngDB) = 4 Then
                    ' Writes file, link file and link description on one line; only the first
                    ' field is used when the name is resolved.
                    PrintLine(DBFileNumber, CostDBFilename(EngDB) & ComSep & CostDBEngLinkFilename(EngDB) & ComSep & CostDBEngLinkDesc(EngDB))
                End If
            Next EngDB
        End If

        'Energy cost databases:
        FileCount = 0
        For EngDB = 1 To NumEnergyCostDBs
            If EnergyDBLibFile(EngDB) = 4 Then FileCount = FileCount + 1
        Next EngDB

        If FileCount > 0 Then
            PrintLine(DBFileNumber, "")
            PrintLine(DBFileNumber, COMPDATA.DatabaseObj(1).GetCategoryHeader(CDatabaseObject.dbcategoryEnum.dbcategoryEnergyCost))
            PrintLine(DBFileNumber, "Number= " & ToSTR(FileCount))
            For EngDB = 1 To NumEnergyCostDBs
                ' Energy cost entries are single paths, read back without comma splitting.
                If EnergyDBLibFile(EngDB) = 4 Then PrintLine(DBFileNumber, EnergyDBFilename(EngDB))
            Next EngDB
        End If

        FileClose(DBFileNumber)
    End Sub

    ''' <summary>
    ''' Flag selects the dialog: 1 for engineering (*.dat), 2 for cost (*.cst and *.mcd), and 5 for
    ''' energy cost (*.ecd). Any other value returns "None" without showing a dialog. The chosen
    ''' path is returned, or "None" on cancel or error.
    ''' </summary>
    Public Function PromptForFileName(ByRef Flag As Integer) As String
        Dim Answer As DialogResult
        Dim ErrString As String

        With FORMMDI.CMDialogOpen
            If Flag = 1 Then
                .ReadOnlyChecked = True
                .CheckPathExists = True
                .Title = "Select Engineering Database"
                .Filter = "Database (*.dat)|*.dat|All (*.*)|*.*"
                .FilterIndex = 1
                .DefaultExt = ".dat"
                .FileName = "*.dat"
            ElseIf Flag = 2 Then
                .ReadOnlyChecked = True
                .CheckPathExists = True
                .Title = "Select Cost Database"
                .Filter = "Cost Database (*.cst;*.mcd)|*.cst;*.mcd|Means Cost Database (*.mcd)|*.mcd|All (*.*)|*.*"
                .FilterIndex = 1
                .DefaultExt = ".cst"
                .FileName = "*.cst"
            ElseIf Flag = 5 Then
                .ReadOnlyChecked = True
                .CheckPathExists = True
                .Title = "Select Energy Cost Database"
                .Filter = "Database (*.ecd)|*.ecd|All (*.*)|*.*"
                .FilterIndex = 1
                .DefaultExt = ".ecd"
                .FileName = "*.ecd"
            Else
                PromptForFileName = "None"
                Exit Function
            End If

            ' The same shared open dialog on FORMMDI is set up on each call, so settings from an
            ' earlier call never leak into this one.
            Answer = .ShowDialog()

        End With

        ' Cancel always maps to "None", the same value GetDBFileName uses for not found.
        If Answer = System.Windows.Forms.DialogResult.Cancel Then
            PromptForFileName = "None"
        Else
            ' A nonzero VB Err number is reported through CMDialogErrorCheck, and the path is
            ' discarded.
            If Err.Number <> 0 Then
                PromptForFileName = "None"
                ErrString = "The following error occurred while opening database:" & vbCrLf & vbCrLf
                ErrString = ErrString & Space(6) & CMDialogErrorCheck(Err.Number)
                MsgBox(ErrString, MsgBoxStyle.Exclamation, AFTAppName)
            Else
                PromptForFileName = FORMMDI.CMDialogOpen.FileName
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns the trimmed first line of the file as the internal database name. Returns "UNTITLED
    ''' DATABASE" when that line is empty or starts with "[", and "" when opening or reading throws.
    ''' For example, a first line of "  Pipe Data " gives "Pipe Data".
    ''' </summary>
    Public Function GetDBName(ByVal FileName As String, Optional ByRef IsEncryptFile As Boolean = False) As String
        Dim DBFileNum, ErrNum As Integer
        Dim InternalDBName As String

        GetDBName = ""
        DBFileNum = FreeFile()

        Try
            If IsEncryptFile Then
                FileOpen(DBFileNum, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                InternalDBName = GetEncryptLine(DBFileNum, 1, ErrNum)
            Else
                FileOpen(DBFileNum, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                InternalDBName = LineInput(DBFileNum)
            End If

            ' A first line starting with "[" is a section heading rather than a name, so the file
            ' counts as untitled.
            If Len(InternalDBName) > 0 And Left(InternalDBName, 1) <> "[" Then
                GetDBName = Trim(InternalDBName)
            Else
                GetDBName = "UNTITLED DATABASE"
            End If
            FileClose(DBFileNum)
        Catch excep As Exception
            ' The empty result lets callers tell an unreadable file apart from an untitled one.
            GetDBName = ""
            FileClose(DBFileNum)
        End Try

    End Function

    ''' <summary>
    ''' Returns the 1-based index of the first material whose name matches after ToUpperAFT on both
    ''' sides, or 0 when none does.
    ''' </summary>
    Public Function GetMatNameIndex(ByVal MatName As String) As Integer
        'Looks for a Material pointer index by name
        Dim N As Integer
        MatName = ToUpperAFT(MatName)
        GetMatNameIndex = 0
        For N = 1 To NumberOfPipeMaterials
            If MatName = ToUpperAFT(PipeMaterialList(N).Name) Then
                GetMatNameIndex = N
                Exit For
            End If
        Next N
    End Function

    ''' <summary>
    ''' Picks a level from 0 to 2 for the fluid. No fluid gives 0. FluidType of 2 or more gives 2
    ''' before any units are checked. Missing specific heat or reference enthalpy units ("None" or
    ''' empty) give 0. Missing thermal conductivity units give 1. Otherwise the result is 2.
    ''' </summary>
    Public Function HTModel(ByRef FluidObj As CFluid) As Integer

        If FluidObj Is Nothing Then
            HTModel = 0
        ElseIf FluidObj.FluidType >= 2 Then
            HTModel = 2
        ElseIf FluidObj.SpecificHeatUnits = "None" Or FluidObj.RefEnthalpyUnits = "None" Or Len(FluidObj.RefEnthalpyUnits) = 0 Then
            HTModel = 0
        ElseIf FluidObj.ThermalConductivityUnits = "None" Then
            HTModel = 1
        Else
            HTModel = 2
        End If
    End Function

    ''' <summary>
    ''' Returns 0 when TitleString has no connected database (index 0). Otherwise it returns the
    ''' database's IsDBFieldConnected result, which becomes -1 or 0 as an Integer.
    ''' </summary>
    Public Function IsDatabaseFieldUsed(ByRef TitleString As String, ByVal DBType As Integer) As Integer
        'Returns True (-1) if TitleString is connected to the database field specified by DBType
        Dim Indx As Integer
        IsDatabaseFieldUsed = False
        Indx = GetConnectedDBIndex(TitleString)
        If Indx = 0 Then Exit Function
        IsDatabaseFieldUsed = COMPDATA.DatabaseObj(Indx).IsDBFieldConnected(DBType)
    End Function

    ''' <summary>
    ''' Counts the non-empty BuildData strings for one source at the material (level 0), size (1)
    ''' and type (2) levels. For example, a material with data, plus two sizes with one type each
    ''' where one size and both types have data, gives 1 + 1 + 2 = 4.
    ''' </summary>
    Private Function NumMatEntries(ByRef SourceNumber As Integer) As Integer
        Dim MatCount, SizeCount, TypeCount As Integer

        NumMatEntries = 0
        For MatCount = 1 To NumberOfPipeMaterials
            With PipeMaterialList(MatCount)
                If Len(.BuildData(SourceNumber, 0)) > 0 Then
                    NumMatEntries = NumMatEntries + 1
                End If
                For SizeCount = 1 To .NumSizes

                    With .PipeSize(SizeCount)
                        If Len(.BuildData(SourceNumber, 1)) > 0 Then
                            NumMatEntries = NumMatEntries + 1
                        End If
                        For TypeCount = 1 To .NumTypes
                            If Len(.PipeType(TypeCount).BuildData(SourceNumber, 2)) > 0 Then
                                NumMatEntries = NumMatEntries + 1
                            End If
                        Next TypeCount
                    End With
                Next SizeCount

            End With
        Next MatCount
    End Function

    ''' <summary>
    ''' Parses one comma-separated line: geometry, material, size and type names, then fields that
    ''' depend on which names are present. A type name makes a type line, a size name alone makes a
    ''' size line, and otherwise it is a material line. Values are filled only when the incoming
    ''' value is positive and the stored one is missing, so the first source to supply a value keeps
    ''' it.
    ''' </summary>
    Public Sub PutMatInDB(ByRef DataLine As String, ByRef SourceNumber As Integer)
        'Reads Materials to LibMat collection
        Dim MatCount, SizeCount, TypeCount As Integer
        Dim PresentFlag As Boolean
        Dim ErrNumber As Integer
        Dim CmdPnt As Integer
        Dim IDUnits As String
        Dim TypeNum As Integer

        Dim wallFlag As Integer
        Dim NonCyl1Units, NonCyl2Units, WallThicknessUnits, MaterialName As String
        Dim sizeName, typeName As String
        Dim id, NonCyl1, NonCyl2, WallThickness As Single
        Dim matGeom As Integer
        Dim SepType As GlobalMod.sepTypeEnum = GlobalMod.sepTypeEnum.SepTypeComma

        ' CmdPnt is the shared read position, so every later Get call must follow the file's field
        ' order exactly.
        CmdPnt = 1
        GetIntegerData(DataLine, CmdPnt, SepType, matGeom, ErrNumber)                  'Pipe material geometry
        GetStringData(DataLine, CmdPnt, SepType, MaterialName, ErrNumber, True)        'material name
        GetStringData(DataLine, CmdPnt, SepType, sizeName, ErrNumber, True)            'pipe size name
        GetStringData(DataLine, CmdPnt, SepType, typeName, ErrNumber, True)            'pipe type name

        ' A line with an empty material name changes nothing.
        If Len(MaterialName) = 0 Then Exit Sub         'No name defined

        PresentFlag = False
        ' first, see if this is already in the collection
        For MatCount = 1 To COMPDATA.NumberOfPipeMaterials
            ' With Option Compare Text, names that differ only in case refer to the same material.
            If MaterialName = COMPDATA.PipeMaterialList(MatCount).Name Then
                ' found it
                PresentFlag = True
                Exit For
            End If
        Next MatCount

        If Not PresentFlag Then
            ' add it to the collection
            NumberOfPipeMaterials = NumberOfPipeMaterials + 1
            ' The array is grown by one, keeping existing materials, and the new material gets the
            ' next 1-based slot.
            ReDim Preserve PipeMaterialList(NumberOfPipeMaterials)
            PipeMaterialList(NumberOfPipeMaterials) = New CPipeMaterial
            With PipeMaterialList(NumberOfPipeMaterials)
                .Name = MaterialName
                .Geometry = matGeom
                .MSTSourceDBIndex = SourceNumber ' Material pointer to source DB
            End With
            ' Sets MatCount so both branches leave it pointing at the material to update; on a
            ' match, Exit For has already left it there.
            MatCount = NumberOfPipeMaterials
        Else
            ' Point the material to this source DB if it comes from a user database and the current source DB is of source type 2
            If COMPDATA.DatabaseObj(SourceNumber).DBSourceType = 3 AndAlso COMPDATA.DatabaseObj(PipeMaterialList(MatCount).MSTSourceDBIndex).DBSourceType = 2 Then
                ' Otherwise the material keeps the source that first defined it.
                PipeMaterialList(MatCount).MSTSourceDBIndex = SourceNumber
            End If

        End If

        ' now, all materials should be unique.  Add the other entries
        WallThickness = 0#
        ' These defaults make size lines, material lines and cylindrical types fail the "> 0" fill
        ' tests below.
        WallThicknessUnits = "None"
        NonCyl1 = 0#
        NonCyl1Units = "None"
        NonCyl2 = 0#
        NonCyl2Units = "None"
        If Len(typeName) > 0 Then
            ' size/type data line. Add or find the size
            ' add the size
            sizeCount = PipeMaterialList(MatCount).AddNewSize(sizeName)

            ' ID and wall thickness come next, each followed by its units field.
            GetSingleData(DataLine, CmdPnt, SepType, id, ErrNumber)
            GetStringData(DataLine, CmdPnt, SepType, IDUnits, ErrNumber, True)

            ' Read the Schedule (wall thickness)
            GetSingleData(DataLine, CmdPnt, SepType, WallThickness, ErrNumber)
            GetStringData(DataLine, CmdPnt, SepType, WallThicknessUnits, ErrNumber, True)

            wallFlag = matGeom
            ' Geometry 0 has no extra fields; any other geometry reads a type number and two
            ' dimensions, each with units.
            If wallFlag = 0 Then
            Else
                ' get the non-cylindrical dimensions
                GetIntegerData(DataLine, CmdPnt, SepType, TypeNum, ErrNumber)
                GetSingleData(DataLine, CmdPnt, SepType, NonCyl1, ErrNumber)
                GetStringData(DataLine, CmdPnt, SepType, NonCyl1Units, ErrNumber, True)
                GetSingleData(DataLine, CmdPnt, SepType, NonCyl2, ErrNumber)
                GetStringData(DataLine, CmdPnt, SepType, NonCyl2Units, ErrNumber, True)
            End If


            With PipeMaterialList(MatCount).PipeSize(SizeCount)


                ' add the type
                typeCount = .AddNewType(typeName)

                ' A negative index means no source has claimed this entry yet, so the first source
                ' to touch it takes it.
                If .MSTSourceDBIndex < 0 Then
                    .MSTSourceDBIndex = SourceNumber
                End If
                With .PipeType(typeCount)
                    ' For example, a stored ID of 2.0 with units is kept when another source later
                    ' gives 2.1.
                    If id > 0# And (.ID <= 0# Or .IDUnits = "None") Then
                        .ID = id
                        .IDUnits = IDUnits
                    End If
                    If WallThickness > 0 And (.WallThickness <= 0 Or .WallThicknessUnits = "None") Then
                        .WallThickness = WallThickness
                        .WallThicknessUnits = WallThicknessUnits
                    End If
                    If NonCyl1 > 0# And (.NonCylinder1 <= 0# Or .NonCylinder1Units = "None") Then
                        .NonCylinder1 = NonCyl1
                        .NonCylinder1Units = NonCyl1Units
                    End If
                    If NonCyl2 > 0# And (.NonCylinder2 <= 0# Or .NonCylinder2Units = "None") Then
                        .NonCylinder2 = NonCyl2
                        .NonCylinder2Units = NonCyl2Units
                    End If

                    ' Friction and insulation models are parsed from the same DataLine by the type
                    ' object.
                    .AddFrictionModels(DataLine, SourceNumber)    ' Adds new model to the CPipeType collection and increments NumFrictionModels
                    .AddInsulationModels(DataLine, SourceNumber)

                    If .MSTSourceDBIndex < 0 Then
                        .MSTSourceDBIndex = SourceNumber
                    End If
                End With
            End With


        ElseIf Len(sizeName) > 0 Then
            ' size data line. Add size if necessary

            ' Add or find the size
            sizeCount = PipeMaterialList(MatCount).AddNewSize(sizeName)
            ' A size line carries only models, which are attached at the size level.
            With PipeMaterialList(MatCount).PipeSize(sizeCount)
                .AddFrictionModels(DataLine, SourceNumber)    ' Adds new model to the collection and increments NumFrictionModels
                .AddInsulationModels(DataLine, SourceNumber)
                If .MSTSourceDBIndex < 0 Then
                    .MSTSourceDBIndex = SourceNumber
                End If
            End With

        Else
            ' just a name is given with optionally a geometry code
            With PipeMaterialList(MatCount)

                .AddFrictionModels(DataLine, SourceNumber)    ' Adds new model to the collection and increments NumFrictionModels
                .AddInsulationModels(DataLine, SourceNumber)
                ' Only material lines also carry physical properties.
                .ParsePhysicalProperties(DataLine, SourceNumber)
                If .MSTSourceDBIndex < 0 Then
                    .MSTSourceDBIndex = SourceNumber
                End If
            End With
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds the custom junction list from scratch. Existing entries are released and the count
    ''' is reset. Then each database that has field 2 connected is read, in database order, and
    ''' within it junction types 1 to 29 in ascending order, so the list follows that order.
    ''' </summary>
    Private Sub ReadCompNames()
        Dim N, ErrNumber As Integer
        Dim FileNumber As Integer
        Dim JctType As Integer
        Dim Heading As String

        If EXE_Mode Then On Error Resume Next

        'Custom junctions:
        ' first empty out the custom arrays
        For i As Integer = COMPDATA.NumCustomJcts To 1 Step -1
            ' Released from the top down; the array keeps its size, and only the count is reset.
            COMPDATA.CustomJctObj(i) = Nothing
        Next

        COMPDATA.NumCustomJcts = 0 ' reset the count of custom junctions

        ' Then, read the database files
        For N = 1 To COMPDATA.NumDatabases
            ' see if this database has a component type connected to it
            If COMPDATA.DatabaseObj(N).IsDBFieldConnected(2) Then
                FileNumber = FreeFile()
                ' Opened with shared access, and closed after all junction types have been tried.
                FileOpen(FileNumber, COMPDATA.DatabaseObj(N).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                '===============================================================
                For JctType = 1 To 29
                    ' see if this is a valid junction type for this app
                    If IsJctTypeValidForApp(JctType) Then
                        Heading = AllJctTypeObj.GetCustomHeader(JctType)
                        ' A junction type whose custom header is missing from the file is skipped
                        ' without error.
                        FindHeading(FileNumber, Heading, ErrNumber, False, False)
                        If ErrNumber = 0 Then ReadCustCompTypeFromFile(FileNumber, N, JctType, COMPDATA.CustomJctObj, COMPDATA.NumCustomJcts)
                    End If
                Next JctType
                FileClose(FileNumber)
            End If
        Next N

    End Sub
End Module
