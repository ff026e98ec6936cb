Option Compare Text
Option Strict Off
Option Explicit On

Partial Module CUSTOM

#Region "Databases"
    Public Sub FindMaterialDBs(ByRef NumEngDBs As Integer, ByRef EngDBFilename() As String, ByRef EngDBDescription() As String, ByRef EngDBSourceType() As CDatabaseObject.dbsourcetypeEnum)

        Dim DBFullFilename As String

        Dim EngMaterialsFilenames() As String
        Dim NumEngMaterialFiles As Integer
        Dim MatFileIndex As Integer
        Dim MatlsFolder As String

        ' List of Pipe Data files in Arrow
        NumEngMaterialFiles = 11
        ' This gives slots 0 to 11, but only 0 to 10 are filled and read by the loop below.
        ReDim EngMaterialsFilenames(NumEngMaterialFiles)

        ' Determine location of the folder containing the pipe data
        MatlsFolder = BuildFilePath("Pipe Material Databases", 1, 0) & "\"

        EngMaterialsFilenames(0) = "Steel - ANSI.dat"
        EngMaterialsFilenames(1) = "Steel - RENVEVIA Customary.dat"
        EngMaterialsFilenames(2) = "Stainless Steel - ANSI.dat"
        EngMaterialsFilenames(3) = "Stainless Tubing - RENVEVIA Customary.dat"
        EngMaterialsFilenames(4) = "Copper Pipe - ASTM.dat"
        EngMaterialsFilenames(5) = "Copper Tubing - ASTM.dat"
        EngMaterialsFilenames(6) = "Ductile Iron - ANSI.dat"
        EngMaterialsFilenames(7) = "HDPE - RENVEVIA Customary.dat"
        EngMaterialsFilenames(8) = "PVC - ASTM.dat"
        EngMaterialsFilenames(9) = "PVDF - RENVEVIA Customary.dat"
        EngMaterialsFilenames(10) = "Rectangular Duct - RENVEVIA Customary.dat"

        For MatFileIndex = 0 To NumEngMaterialFiles - 1

            ' Get fullfilename from the user's home Arrow folder
            DBFullFilename = MatlsFolder & EngMaterialsFilenames(MatFileIndex)

            ' See if file exists 
            If FileExists(DBFullFilename) Then
                ' NumEngDBs is not reset, so found files are appended after entries the caller
                ' already holds. Element 0 of each output array is never filled here.
                NumEngDBs = NumEngDBs + 1 ' increment tally
                ReDim Preserve EngDBFilename(NumEngDBs)
                ReDim Preserve EngDBDescription(NumEngDBs)
                ReDim Preserve EngDBSourceType(NumEngDBs)
                EngDBFilename(NumEngDBs) = DBFullFilename 'Preserve Full filename
                EngDBDescription(NumEngDBs) = GetDBName(DBFullFilename, False)
                EngDBSourceType(NumEngDBs) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork
            End If
        Next MatFileIndex

    End Sub
#End Region

#Region "Read and Initialize user data from databases"
    Private Sub ReadAddLosses()
        Dim j As Integer
        Dim Filenum As Integer
        Dim NumCustMats As Integer
        Dim PMatLine As String
        Dim FileOK As Integer
        Dim MatIndex As Integer
        Dim StartMarker As String
        Dim DataFound As Boolean
        Dim AddLossObj As CAddLoss
        Dim LoopIndex As Integer ' This is used to stop the loop, current index could be less than NumCustMats

        On Error Resume Next
        ' Outside EXE_Mode the existing manager is kept and only its database-loaded items are
        ' cleared. In EXE_Mode a fresh manager replaces it.
        If Not (EXE_Mode) Then
            'Check to see if DB Mat Mgr has been created
            If AddLossMgr Is Nothing Then
                AddLossMgr = New CAddLossMgr
            Else
                AddLossMgr.ClearDBLossItems()
            End If
        Else
            AddLossMgr = New CAddLossMgr
        End If

        AddLossMgr.SetCategoryParentMrg(AddLossMgr)

        ' Go through the list of databases and read in the additional lossess that are connected/associated with the database
        For j = 1 To NumDatabases
            If DatabaseObj(j).IsDBFieldConnected(20) Then   'Additional Losses Field = 20
                Filenum = FreeFile()
                FileOpen(Filenum, DatabaseObj(j).Filename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                StartMarker = DatabaseObj(1).GetDBSectionHeader(20, False)
                DataFound = False
                FindHeading(Filenum, StartMarker, FileOK, False, DataFound)
                If (FileOK = 0) Then
                    DataFound = False
                    ' Get number of additional losses listed in this file
                    ReadNumberOfItems(Filenum, "Number", NumCustMats, FileOK, DataFound)
                    If (FileOK = 0) Then
                        ' Exactly NumCustMats lines are read after the "Number" entry. Each line
                        ' is one loss item.
                        For LoopIndex = 1 To NumCustMats
                            ' Read in one line at a time and add it to the additional loss manager
                            PMatLine = LineInput(Filenum)
                            MatIndex = AddLossMgr.ParseDatabaseLineAndAdd(PMatLine, 1)
                            ' A non-positive index means the line was not added, so there is
                            ' nothing to tag.
                            If MatIndex > 0 Then ' Flag as being found in particular DB
                                AddLossObj = AddLossMgr.AddLossItem(MatIndex)
                                AddLossObj.DBSourceNum = j
                                ' Entries from the program's own database file are locked against
                                ' editing. Only other source types stay editable.
                                If DatabaseObj(j).DBSourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeFile Then
                                    AddLossObj.ReadOnly_AddLoss = True
                                Else
                                    AddLossObj.ReadOnly_AddLoss = False
                                End If
                                AddLossObj = Nothing
                            End If
                        Next LoopIndex


                    End If
                End If
                FileClose(Filenum)
            End If
        Next J

        Exit Sub
    End Sub

    Private Sub ReadPipeMaterialCosts()
        Dim Filenum As Integer
        Dim j As Integer

        On Error Resume Next
        ' Each call starts a new manager, so costs read earlier are dropped and rebuilt from every
        ' connected database.
        PipeCostDatabase = Nothing
        PipeCostDatabase = New CCostManager

        ' Go through list of databases and read in the pipe materials that are connected/associated with that database
        For j = 1 To NumDatabases
            If DatabaseObj(j).IsDBFieldConnected(12) Then   ' Pipe Materials Field is = 12
                Filenum = FreeFile()
                Err.Clear()
                FileOpen(Filenum, DatabaseObj(j).Filename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                If (Err.Number = 0) Then
                    PipeCostDatabase.ReadAllPipeMaterialCosts(PipeMaterialList, NumberOfPipeMaterials, DatabaseObj(j).Filename, Filenum, True, DatabaseObj(j).DBCategory)
                End If
                FileClose(Filenum)
            End If
        Next j
    End Sub

    Private Sub ReadAddLossCosts()
        Dim Filenum As Integer
        Dim j As Integer

        On Error Resume Next
        AddLossCostDatabase = Nothing
        AddLossCostDatabase = New CCostManager

        ' Go through list of databases and read in the additional loss costs that are connected/associated with that database
        For j = 1 To NumDatabases
            If DatabaseObj(j).IsDBFieldConnected(13) Then
                Filenum = FreeFile()
                Err.Clear()
                ' Only loss-coefficient and installation-factor databases carry these costs. The
                ' last flag is True only for installation factors.
                If DatabaseObj(j).DBCategory = 2 Then 'Loss Coeffs
                    FileOpen(Filenum, DatabaseObj(j).Filename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                    If (Err.Number = 0) Then
                        AddLossCostDatabase.ReadAllAddLossCosts(DatabaseObj(j).Filename, Filenum, True, False)
                    End If
                ElseIf DatabaseObj(j).DBCategory = 3 Then 'Installtion Factors
                    FileOpen(Filenum, DatabaseObj(j).Filename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                    If (Err.Number = 0) Then
                        AddLossCostDatabase.ReadAllAddLossCosts(DatabaseObj(j).Filename, Filenum, True, True)
                    End If
                End If
                FileClose(Filenum)
            End If
        Next j
    End Sub

    Private Sub ReadEnergyCosts()
        Dim Filenum As Integer
        Dim j As Integer

        On Error Resume Next

        EnergyCostDatabase = Nothing
        EnergyCostDatabase = New CCostManager

        For j = 1 To NumDatabases
            If DatabaseObj(j).IsDBFieldConnected(15) Then
                Filenum = FreeFile()
                Err.Clear()
                ' Only energy databases supply energy costs, even when field 15 is connected.
                If DatabaseObj(j).DBCategory = 5 Then 'Energy
                    FileOpen(Filenum, DatabaseObj(j).Filename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                    If (Err.Number = 0) Then
                        EnergyCostDatabase.ReadAllEnergyCosts(DatabaseObj(j).Filename, Filenum, True, False)
                    End If
                End If
                FileClose(Filenum)
            End If
        Next j

    End Sub

    Sub ReadComponentCosts()
        Dim Filenum As Integer
        Dim j As Integer

        On Error Resume Next

        JctCostDatabase = Nothing
        JctCostDatabase = New CCostManager

        For j = 1 To NumDatabases
            If DatabaseObj(j).IsDBFieldConnected(11) Then
                Filenum = FreeFile()
                Err.Clear()
                FileOpen(Filenum, DatabaseObj(j).Filename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                If (Err.Number = 0) Then
                    JctCostDatabase.ReadAllJctCosts(CustomJctObj, NumCustomJcts, DatabaseObj(j).Filename, Filenum, True, DatabaseObj(j).DBCategory)
                End If
                FileClose(Filenum)
            End If
        Next j

    End Sub

    ' Read scale files for all databases, 
    ' Read Global multiplier tables for databases that have same type of costs defined
    Private Sub ReadCostScaleTablesAndMultipliers()
        Dim Filenum As Integer
        Dim j As Integer

        On Error Resume Next
        CostScaleDatabase = Nothing
        CostScaleDatabase = New CCostManager

        ' Cycle through DB records to read cost scale tables
        For j = 1 To NumDatabases
            If DatabaseObj(j).DBCategory = 2 Then 'Loss Coeffs
                Filenum = FreeFile()
                Err.Clear()
                FileOpen(Filenum, DatabaseObj(j).Filename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                If (Err.Number = 0) Then
                    ' j is passed so each table stays tied to the database it came from.
                    CostScaleDatabase.ReadAllScaleTables(DatabaseObj(j).Filename, Filenum, False, j)
                End If
                FileClose(Filenum)
            ElseIf DatabaseObj(j).DBCategory = 3 Then 'Installtion Factors
                Filenum = FreeFile()
                Err.Clear()
                FileOpen(Filenum, DatabaseObj(j).Filename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                If (Err.Number = 0) Then
                    ' Installation-factor databases read their scale tables with the flag set.
                    ' Loss-coefficient and energy databases do not.
                    CostScaleDatabase.ReadAllScaleTables(DatabaseObj(j).Filename, Filenum, True, j)
                End If
                FileClose(Filenum)
            ElseIf DatabaseObj(j).DBCategory = 5 Then 'Energy
                Filenum = FreeFile()
                Err.Clear()
                FileOpen(Filenum, DatabaseObj(j).Filename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                If (Err.Number = 0) Then
                    CostScaleDatabase.ReadAllScaleTables(DatabaseObj(j).Filename, Filenum, False, j)
                End If
                FileClose(Filenum)
            End If
        Next j

        'Cycle Again Through Database file to read in loss multipliers and cost multipliers
        For j = 1 To NumDatabases
            If DatabaseObj(j).DBCategory = 2 Then 'Loss Coeffs
                Filenum = FreeFile()
                Err.Clear()
                FileOpen(Filenum, DatabaseObj(j).Filename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                If (Err.Number = 0) Then
                    CostScaleDatabase.ReadDBGlobalMultipliers(DatabaseObj(j).Filename, Filenum)
                End If
                FileClose(Filenum)
            End If
        Next j
    End Sub
#End Region

#Region "Remove Duplicates from databases"
    ''' <summary>
    ''' Gives the junctions JctIndexes(1 to NumJcts) the data of custom component CustomIndex, as a
    ''' junction window does when a custom component is chosen: the component's data is loaded
    ''' from its database and set into each junction of the component's type, and the junction takes
    ''' the component's name. The component's data is unloaded afterwards unless KeepLoaded is
    ''' set; RefreshLabels redraws the junctions' workspace labels.
    ''' </summary>
    Public Sub UpdateCustomJcts(ByVal CustomIndex As Integer, ByVal NumJcts As Integer, ByRef JctIndexes() As Integer, ByVal KeepLoaded As Boolean, ByVal RefreshLabels As Boolean)
        Dim ErrFlag As Integer
        Dim CName As String = ""
        Dim I As Integer
        Dim JctIndex As Integer

        If EXE_Mode Then On Error Resume Next

        If CustomIndex < 1 Or CustomIndex > NumCustomJcts Then Exit Sub

        For I = 1 To NumJcts
            JctIndex = JctIndexes(I)
            If JctIndex > 0 And JctIndex <= MaxJctIndex Then
                If JctObj(JctIndex).JctType = CustomJctObj(CustomIndex).JctType Then
                    ' Loaded afresh for each junction, so each junction gets its own copy of the
                    ' data (SetInternalToCustomJct takes the component's object itself).
                    CustomJctObj(CustomIndex).SetUpCustomData(ErrFlag, CName)
                    If ErrFlag <> 0 Then Exit For
                    JctObj(JctIndex).SetInternalToCustomJct(CustomJctObj(CustomIndex))
                    JctObj(JctIndex).CustomName = CustomJctObj(CustomIndex).CustomName
                    If RefreshLabels Then JctObj(JctIndex).UpdateJctLabel(False)
                End If
            End If
        Next I
        If Not KeepLoaded Then CustomJctObj(CustomIndex).UnloadCustomData()
    End Sub

    Public Function GetCustomCompIndex(ByVal CompName As String) As Integer
        Dim j As Integer

        On Error Resume Next
        CompName = ToUpperAFT(CompName)
        ' Go through the list of custom junctions and see if there is already a junction with this name
        ' Return an index to that junction
        If CompName <> "None" Then
            ' The first match wins. A result of 0 means not found, because the list is 1-based.
            For j = 1 To NumCustomJcts
                If ToUpperAFT(CustomJctObj(j).CustomName) = CompName Then
                    GetCustomCompIndex = j
                    Exit Function
                End If
            Next j
        End If
        GetCustomCompIndex = 0
    End Function

    Public Function GetCustomFluidIndex(ByVal FluidName As String) As Integer
        Dim j As Integer

        On Error Resume Next
        FluidName = ToUpperAFT(FluidName)
        ' The first match wins. 0 means no fluid has this name.
        For j = 1 To NumCustomFluids
            If ToUpperAFT(CustomFluidObj(j).FluidName) = FluidName Then
                GetCustomFluidIndex = j
                Exit Function
            End If
        Next j
        GetCustomFluidIndex = 0
    End Function

    Public Sub ReadCustCompTypeFromFile(ByRef FileNum As Integer, ByRef DBNum As Integer, ByRef JctType As Integer, ByRef TempCustomJct() As CCustomJct, ByRef NumTempCustomJcts As Integer)
        Dim StartMarker As String
        Dim FileOK As Integer
        Dim CompName As String
        Dim ReadLine As String
        Dim k As Integer
        Dim NumItems As Integer


        ' Get number of components listed in this file
        StartMarker = "Number"
        ReadNumberOfItems(FileNum, StartMarker, NumItems, FileOK, False)

        For k = 1 To NumItems
            ' Input reads only up to the first comma, the component name. LineInput below then
            ' takes the rest of that line.
            Input(FileNum, CompName)
            ' Entries are appended after any already in TempCustomJct, so several files and types
            ' can be gathered into one list.
            NumTempCustomJcts = NumTempCustomJcts + 1
            ReDim Preserve TempCustomJct(NumTempCustomJcts)
            TempCustomJct(NumTempCustomJcts) = New CCustomJct
            TempCustomJct(NumTempCustomJcts).CustomName = CompName
            TempCustomJct(NumTempCustomJcts).JctType = JctType
            TempCustomJct(NumTempCustomJcts).DBSourceNum = DBNum
            ReadLine = LineInput(FileNum)

            ' The raw data line is kept only for DBNum 0, rebuilt as name plus the remaining
            ' fields.
            If DBNum = 0 Then
                TempCustomJct(NumTempCustomJcts).DataLine = CompName & "," & ReadLine
            End If
        Next k
    End Sub

    ' Go through the list of custom junctions and find all names that have been duplicated
    Public Sub RemoveCustJctDups(ByRef NumDups As Integer, ByRef DupNames() As String, ByRef DupSourceFile() As String)
        Dim j As Integer
        Dim k As Integer
        Dim DupsFound As Boolean = False
        Dim ItemName As String
        Dim NumDeleted As Integer

        On Error Resume Next
        NumDeleted = 0

        ' Clear flags left over from any earlier run, so that only this pass decides what gets
        ' removed.
        For j = 1 To NumCustomJcts
            CustomJctObj(j).Duplicate = False
        Next j

        For j = 1 To NumCustomJcts
            ItemName = CustomJctObj(j).CustomName
            For k = j + 1 To NumCustomJcts
                ' Option Compare Text makes this match case-insensitive. The earlier copy in the
                ' list is kept only when its DBSourceNum is strictly lower. On equal DBSourceNum
                ' the earlier copy is marked and the later one survives.
                If (ItemName = CustomJctObj(k).CustomName) Then
                    DupsFound = True
                    If CustomJctObj(j).DBSourceNum < CustomJctObj(k).DBSourceNum Then
                        CustomJctObj(k).Duplicate = True
                    Else
                        CustomJctObj(j).Duplicate = True
                        ' Once item j is marked, stop scanning for it. Any later copies are
                        ' compared against each other when the outer loop reaches them.
                        Exit For
                    End If
                End If
            Next k
        Next j

        ' If there were dups found, go through list and remove dups and then redimension list
        If DupsFound Then
            For j = 1 To NumCustomJcts
                If CustomJctObj(j).Duplicate = True Then
                    NumDeleted = NumDeleted + 1
                    ' NumDups and the two lists are appended to, not reset. The component and
                    ' fluid passes can therefore share one report, which starts at index 1.
                    NumDups = NumDups + 1
                    ReDim Preserve DupNames(NumDups)
                    ReDim Preserve DupSourceFile(NumDups)
                    ' The junction type is added only to the reported name. The match above
                    ' compares names alone, across all types.
                    DupNames(NumDups) = CustomJctObj(j).CustomName & " (" & JunctionTypeText(CustomJctObj(j).JctType) & ")"
                    DupSourceFile(NumDups) = DatabaseObj(CustomJctObj(j).DBSourceNum).FileName
                    CustomJctObj(j) = Nothing
                ElseIf NumDeleted > 0 Then
                    ' Shift survivors left by the number removed so far. Example: items 1-5 with 2
                    ' and 4 marked gives 3→2 and 5→3, leaving a count of 3.
                    CustomJctObj(j - NumDeleted) = CustomJctObj(j)
                    CustomJctObj(j) = Nothing

                End If
            Next j
            NumCustomJcts = NumCustomJcts - NumDeleted
            ' Shrink the array to the new 1-based count. Slot 0 stays unused.
            ReDim Preserve CustomJctObj(NumCustomJcts)
        End If
    End Sub
    Public Sub RemoveCustFluidDups(ByRef NumDups As Integer, ByRef DupNames() As String, ByRef DupSourceFile() As String)
        Dim j As Integer
        Dim k As Integer
        Dim DupsFound As Boolean = False
        Dim ItemName As String
        Dim NumDeleted As Integer

        On Error Resume Next
        NumDeleted = 0

        For j = 1 To NumCustomFluids
            CustomFluidObj(j).Duplicate = False
        Next j

        For j = 1 To NumCustomFluids
            ItemName = CustomFluidObj(j).FluidName
            For k = j + 1 To NumCustomFluids
                If (ItemName = CustomFluidObj(k).FluidName) Then
                    DupsFound = True
                    ' Same rule as for components. The lower DBSourceNum wins, and on a tie the
                    ' later list entry survives.
                    If CustomFluidObj(j).DBSourceNum < CustomFluidObj(k).DBSourceNum Then
                        CustomFluidObj(k).Duplicate = True
                    Else
                        CustomFluidObj(j).Duplicate = True
                        Exit For
                    End If
                End If
            Next k
        Next j

        ' If there were dups found, go through list and remove dups and then redimension list
        If DupsFound Then
            For j = 1 To NumCustomFluids
                If CustomFluidObj(j).Duplicate = True Then
                    NumDeleted = NumDeleted + 1
                    NumDups = NumDups + 1
                    ReDim Preserve DupNames(NumDups)
                    ReDim Preserve DupSourceFile(NumDups)
                    DupNames(NumDups) = CustomFluidObj(j).FluidName
                    DupSourceFile(NumDups) = DatabaseObj(CustomFluidObj(j).DBSourceNum).FileName
                    CustomFluidObj(j) = Nothing
                ElseIf NumDeleted > 0 Then
                    ' Compact in place, as done for components.
                    CustomFluidObj(j - NumDeleted) = CustomFluidObj(j)
                    CustomFluidObj(j) = Nothing
                End If
            Next j
            NumCustomFluids = NumCustomFluids - NumDeleted
            ReDim Preserve CustomFluidObj(NumCustomFluids)
        End If
    End Sub
#End Region

End Module
