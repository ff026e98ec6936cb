' Writes the project's optimization data to file sections, reads control valve lists back, dumps
' per-object cost breakdowns to a debug CSV, sets display units for cost outputs, attaches cost
' database items to unique pipe sets, and maps cost type names back to enum values. The routines
' share module-level state: CVLists, PumpLists, PipeSizeRange, PipeObj and JctObj,
' COMPDATA.UniquePipeSet and the constraint objects. Each save routine writes a bracketed header,
' a "Number ... =" count line, then one header row per list followed by indented item rows.
' ReadCVListsFromFile parses the same "CV List n= name,count" layout that SaveCVOptParameters
' writes. Names pass through RemoveFluidComma when written and AddFluidComma when read.
Option Strict Off
Option Explicit On

Imports DevExpress.Spreadsheet
Imports DevExpress.Utils.Controls
Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System
Imports System.Management
Imports System.Data
Imports C1.Win.C1Report

Partial Module Optimization
#Region "   Data Definitions"

    'These are the user created control valve lists

    'Optimization Data begins

#End Region

    ''' <summary>
    ''' Does nothing unless optimization is on. It fills a 1-based cost type array from
    ''' OptimizationData and hands it to CalcAllCosts, which supplies ObjectiveValue. It then builds
    ''' one CSV row per costed pipe and per costed junction, and writes the total and the rows only
    ''' when ToFile is True.
    ''' </summary>
    Public Sub dbgPrintAllCosts(Optional ByRef ToFile As Boolean = False)
        'Prints the current Cost values for every pipe and junction 
        Dim TempStr As String
        Dim CostType() As GlobalMod.optobjCostTypeEnum
        Dim CostTypeIndex As Integer
        Dim FileNum As Integer
        Dim p As Integer
        Dim JointIndex As Integer
        Dim NumObjectiveCostTypes As Integer
        Dim i As Integer
        Dim ObjectiveValue As Double
        If OptimizationData.OptimizeLevel = 0 Then Exit Sub
        If ToFile Then
            FileNum = FreeFile()
            ' The first dump opens CostDebug.csv for Output, which truncates it, and sets
            ' CostDebugOpened. Later calls append, so one file gathers the dump from each call.
            If OptDebugControl.CostDebugOpened = False Then
                FileOpen(FileNum, BuildFilePath("CostDebug.csv", 7, 0), OpenMode.Output)
                OptDebugControl.CostDebugOpened = True
            Else
                FileOpen(FileNum, BuildFilePath("CostDebug.csv", 7, 0), OpenMode.Append)
            End If
        End If
        NumObjectiveCostTypes = OptimizationData.NumObjectiveCostTypes
        ' ReDim to N gives slots 0..N; slot 0 is left unused and the loop fills 1..N to match
        ' ObjectiveCostType's numbering.
        ReDim CostType(NumObjectiveCostTypes)
        For i = 1 To NumObjectiveCostTypes
            CostType(i) = OptimizationData.ObjectiveCostType(i)
        Next i
        'routine was not returning the total objective.  1/10/2013 SR85
        CalcAllCosts(NumObjectiveCostTypes, CostType, ObjectiveValue, False, True)
        If ToFile Then
            PrintLine(FileNum, "Total Objective = ," & ToSTR(ObjectiveValue))
        End If
        ' Only pipes with OptimizeFlag 3 or more get a row. For example, array index 4 holding
        ' pipe number 12 with two cost types gives "4,P12,a0,a1,a2", where a0 is
        ' CostTypeAmount(0).
        For p = 1 To MaxPipeIndex
            With PipeObj(p)
                If .OptimizeFlag >= 3 Then
                    TempStr = ToSTR(p) & ",P" & ToSTR(.Number)
                    TempStr = TempStr & "," & ToSTR(.CostTypeAmount(0))
                    ' Pipes take their cost type count from NumCostTypeAmounts indexed by the pipe
                    ' object type, while junctions below use the parameterless form.
                    For CostTypeIndex = 1 To .NumCostTypeAmounts(objtypesEnum.objtypePipe)
                        TempStr = TempStr & "," & ToSTR(.CostTypeAmount(CostTypeIndex))
                    Next CostTypeIndex
                    If ToFile Then PrintLine(FileNum, TempStr)
                End If
            End With
        Next p
        For JointIndex = 1 To MaxJctIndex
            With JctObj(JointIndex)
                ' Junction rows use the same layout with a "J" prefix, filtered by
                ' JctOptimizationLevel reaching OptimizeCosts rather than by a pipe-style flag.
                If .JctOptimizationLevel >= OptimizeLevelTypes.OptimizeCosts Then
                    TempStr = ToSTR(JointIndex) & ",J" & ToSTR(.Number)
                    TempStr = TempStr & "," & ToSTR(.CostTypeAmount(0))
                    For CostTypeIndex = 1 To .NumCostTypeAmounts
                        TempStr = TempStr & "," & ToSTR(.CostTypeAmount(CostTypeIndex))
                    Next CostTypeIndex
                    If ToFile Then PrintLine(FileNum, TempStr)
                End If
            End With
        Next JointIndex
        ' The file is closed only when ToFile opened it; FileNum is unset otherwise.
        If ToFile Then FileClose(FileNum)

    End Sub

    ''' <summary>
    ''' Parses the "[CONTROL VALVE LISTS]" layout that SaveCVOptParameters writes and appends each
    ''' list whose name is new to CVLists. Reading stops at the first line that does not start with
    ''' "CV List", and the lists already appended are kept.
    ''' </summary>
    Public Sub ReadCVListsFromFile(ByRef FileNum As Integer)
        ' With EXE_Mode on, a failing statement is skipped and parsing goes on with whatever
        ' values the variables already hold.
        If EXE_Mode Then On Error Resume Next
        Dim Junk As Integer = 0
        Dim ErrorReadingFile As Integer
        Dim Buffer As String
        Dim InputName As String
        Dim ListNameFound As Boolean
        Dim i As Integer
        Dim i1 As Integer
        Dim Position As Integer
        Dim cvi As Integer
        Dim NumberOfCVLists As Integer
        Dim index As Integer
        Dim temp As String
        ' If the count line is missing or unreadable, ErrorReadingFile is set and the routine
        ' returns without touching CVLists.
        NEWReadNumberOfItems(FileNum, "Number Control Valve Lists", NumberOfCVLists, ErrorReadingFile, False)
        If ErrorReadingFile Then Exit Sub
        For i = 1 To NumberOfCVLists
            Buffer = NewLineInput(FileNum)
            If Left(Buffer, 7) <> "CV List" Then Exit Sub
            ' Position points just past "=", so the list name and then its valve count are read in
            ' turn from the rest of the header.
            Position = InStr(Buffer, "=") + 1
            GetStringData(Buffer, Position, Junk, InputName, ErrorReadingFile, True)
            InputName = AddFluidComma(InputName, True)
            ListNameFound = False
            ' List names must be unique in the project, so a loaded name is compared with every
            ' list already present.
            For i1 = 1 To NumberOfProjectCVLists
                If CVLists(i1).ListName = InputName Then
                    ListNameFound = True
                    Exit For
                End If
            Next i1
            If ListNameFound Then
                MsgBox("Control Valve List: " & InputName & " already exists.", MsgBoxStyle.Exclamation, AFTAppName)
                ' For a duplicate, the valve count is still read so exactly that many row lines
                ' can be consumed. For example, a duplicate list with 3 valves discards the next 3
                ' lines, and the next read lands on the following "CV List" header.
                GetIntegerData(Buffer, Position, Junk, index, ErrorReadingFile)
                For i1 = 1 To index
                    Buffer = NewLineInput(FileNum)
                Next
            Else
                ' The list is appended after any existing lists, so its project index can differ
                ' from its position i in the file. Slot 0 of CVLists stays unused.
                NumberOfProjectCVLists = NumberOfProjectCVLists + 1
                ReDim Preserve CVLists(NumberOfProjectCVLists)
                With CVLists(NumberOfProjectCVLists)
                    .ListName = InputName
                    GetIntegerData(Buffer, Position, Junk, .NumCVsInList, ErrorReadingFile)
                    ' With a count of 0 the name arrays are not allocated, and the row loop does
                    ' not run.
                    If .NumCVsInList > 0 Then
                        ReDim .CVName(.NumCVsInList)
                        ReDim .CVCustomIndex(.NumCVsInList)
                        ReDim .CVSource(.NumCVsInList)
                    End If
                    For cvi = 1 To .NumCVsInList
                        Buffer = NewLineInput(FileNum)
                        Position = 1
                        ' Each row starts with the list's number as written by the save routine,
                        ' which is its position in the file. That is why the row number is
                        ' compared with i and not with NumberOfProjectCVLists. A mismatch empties
                        ' this list and stops reading its rows.
                        GetIntegerData(Buffer, Position, Junk, index, ErrorReadingFile)
                        If index <> i Then
                            .NumCVsInList = 0
                            Exit For
                        End If
                        GetStringData(Buffer, Position, Junk, temp, ErrorReadingFile, True)
                        temp = AddFluidComma(temp, True)
                        .CVName(cvi) = temp
                        ' The source number in the file only advances parsing. It is replaced
                        ' below: by the matching custom component's DBSourceNum when
                        ' GetCustomCompIndex finds the name, or by 0 otherwise.
                        GetIntegerData(Buffer, Position, Junk, .CVSource(cvi), ErrorReadingFile)
                        .CVCustomIndex(cvi) = GetCustomCompIndex(.CVName(cvi))
                        If .CVCustomIndex(cvi) > 0 Then
                            .CVSource(cvi) = COMPDATA.CustomJctObj(.CVCustomIndex(cvi)).DBSourceNum
                        Else
                            .CVSource(cvi) = 0
                        End If

                    Next cvi
                End With
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Writes every control valve list and then every control valve constraint set, in the layout
    ''' that ReadCVListsFromFile expects. For example, list 2 named Main with 3 valves gives "CV
    ''' List 2= Main,3" followed by three rows of the form "   2,name, source".
    ''' </summary>
    Public Sub SaveCVOptParameters(ByRef FileNum As Integer)
        'Output all Items in the Optimization Parameter Data Sets
        If EXE_Mode Then On Error Resume Next
        Dim TempStr As String
        Dim CVIndex As Integer
        Dim CVNameIndex As Integer
        Dim i As Integer
        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[CONTROL VALVE LISTS]")
        PrintLine(FileNum, "Number Control Valve Lists =" & ToSTR(NumberOfProjectCVLists))
        For CVIndex = 1 To NumberOfProjectCVLists
            With CVLists(CVIndex)
                TempStr = "CV List " & ToSTR(CVIndex) & "= " & RemoveFluidComma(.ListName, "", True)
                TempStr = TempStr & "," & ToSTR(.NumCVsInList)
                PrintLine(FileNum, TempStr)
                For CVNameIndex = 1 To .NumCVsInList
                    TempStr = Space(3) & ToSTR(CVIndex)
                    TempStr = TempStr & "," & RemoveFluidComma(.CVName(CVNameIndex), "", True)
                    TempStr = TempStr & ", " & ToSTR(.CVSource(CVNameIndex))
                    PrintLine(FileNum, TempStr)
                Next CVNameIndex
            End With
        Next CVIndex
        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[CONTROL VALVE CONSTRAINT SETS]")
        With CVConstraints
            PrintLine(FileNum, "Number Constraint Sets =" & ToSTR(.NumConstraintSets))
            For i = 1 To .NumConstraintSets
                ' All sets are written, so the source index and the number written to the file are
                ' the same i. SavePipeOptParameters renumbers them instead.
                .WriteConstraintSet(i, FileNum, i)
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Picks a units index for cost results and applies it to pipe output parameter 121, junction
    ''' output parameter 43 and, when automated sizing is used, pipe optimization output parameter
    ''' 6. Last, it stores the matching preferred units in CostSettings.UserCostUnits.
    ''' </summary>
    Public Sub SetOutputCostUnits(ByRef OptimizationCategory As Integer, ByRef OptimizationItem As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim pp As Integer
        Dim RevisedUnitsIndex As Integer
        Dim CostCategory As optobjCategoryEnum
        Dim CostItem As optobjCostTypeEnum
        Dim CostUnits As String
        ' A category of -1 means the category comes from CostSettings. A positive CostDataType is
        ' used as the category, and only the engineering case takes its item from CostType(1).
        ' Anything else falls back to monetary, so with CostDataType 0 the index becomes 20.
        If OptimizationCategory = -1 Then
            If CostSettings.CostDataType > 0 Then
                CostCategory = CostSettings.CostDataType
                Select Case CostCategory
                    Case optobjCategoryEnum.optobjCatEngineering
                        CostItem = CostSettings.CostType(1)
                End Select
            Else
                CostCategory = optobjCategoryEnum.optobjCatMonetary
            End If
        Else
            CostCategory = OptimizationCategory
            CostItem = OptimizationItem
        End If

        ' The mapping is flow volume to 2, inner surface to 1, pipe weight or pipe fluid weight to
        ' 28, and monetary to 20. Any other category or item leaves RevisedUnitsIndex at its
        ' default of 0.
        Select Case CostCategory
            Case optobjCategoryEnum.optobjCatEngineering
                Select Case CostItem
                    Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                        RevisedUnitsIndex = 2
                    Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                        RevisedUnitsIndex = 1
                    Case optobjCostTypeEnum.optobjCostTypePipeWeight, optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                        RevisedUnitsIndex = 28
                End Select
            Case optobjCategoryEnum.optobjCatMonetary
                RevisedUnitsIndex = 20
        End Select
        With PipeOutputParams(121)
            .UnitType = RevisedUnitsIndex
            CostUnits = OUTPUT.GetOutputUnitsForType(objtypesEnum.objtypePipe, 121)

            ' Units the user has already chosen are kept when they belong to the new unit family.
            ' Display units are switched to the preferred units only when they no longer fit the
            ' family.
            If IsUnitsInFamily(RevisedUnitsIndex, CostUnits) = True Then
                'Do NOthing
            Else 'Convert the Present Resutls.
                ' The display order arrays are indexed by display position, not by parameter
                ' number, so the position is looked up first.
                pp = OUTPUT.GetOutputParameterOrder(objtypesEnum.objtypePipe, 121)
                OutputData.DisplayOrderPipe(pp).OutputDisplayUnits = ParameterData.PreferredUnits(RevisedUnitsIndex)
            End If
        End With
        With JctOutputParams(43)
            .UnitType = RevisedUnitsIndex
            CostUnits = OUTPUT.GetOutputUnitsForType(objtypesEnum.objtypeJct, 43)

            If IsUnitsInFamily(RevisedUnitsIndex, CostUnits) = True Then
                'Do NOthing
            Else 'Convert the Present Resutls.
                pp = OUTPUT.GetOutputParameterOrder(objtypesEnum.objtypeJct, 43)
                OutputData.DisplayOrderJct(pp).OutputDisplayUnits = ParameterData.PreferredUnits(RevisedUnitsIndex)
            End If
        End With
        ' The sizing output parameter is adjusted only when some automated sizing is in use.
        If IsAutomatedSizingUsedAny() Then
            With PipeOptOutputParams(6)
                .UnitType = RevisedUnitsIndex
                CostUnits = OUTPUT.GetOutputUnitsForType(objtypesEnum.objtypePipeOptOutput, 6)

                If IsUnitsInFamily(RevisedUnitsIndex, CostUnits) = True Then
                    'Do NOthing
                Else 'Convert the Present Resutls.
                    pp = OUTPUT.GetOutputParameterOrder(objtypesEnum.objtypePipeOptOutput, 6)
                    OutputData.DisplayOrderPipeOpt(pp).OutputDisplayUnits = ParameterData.PreferredUnits(RevisedUnitsIndex)
                End If
            End With
        End If
        CostSettings.UserCostUnits = ParameterData.PreferredUnits(RevisedUnitsIndex)
    End Sub

    ''' <summary>
    ''' Does nothing for an engineering objective. For each unique pipe set, it clears
    ''' CostDataAvailable, then scans the pipe cost database and then the add loss cost database.
    ''' Every item that matches the set is passed to AddCost, not just the first one. An item counts
    ''' toward CostDataAvailable only when its RefersToType is 2.
    ''' </summary>
    Public Sub SetPipeCosts()
        Dim i As Integer
        Dim Index As Integer
        Dim FoundIndex As Integer
        Dim CostDB As CCostManager
        Dim Tag1 As Integer
        Dim Tag2 As Integer
        Dim MSTPartIndex As Integer
        Dim MSTPipeIndex As Integer
        Dim MSTCostItemIndex As Integer
        Dim PipeIndex As Integer
        Dim Tag2MstIndex As Integer
        Dim Tag3MstIndex As Integer
        Dim CostDBIndex As Integer  'either pipe cost database or add loss cost database
        Dim AddLossIDWanted As Integer
        Dim AddLossIDIndex As Integer
        Dim SIndex As Integer
        If EXE_Mode And ErrorTrap Then On Error Resume Next
        If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering Then Exit Sub
        'if kbasedata is selected, a cost database may or may not yet be assinged to the pipe
        'if no database is assigned, take the first one found that fits pipe
        'if a database has been assigned, take the first value in database with right size and database name
        For i = 1 To COMPDATA.UniquePipeSet.NumUniquePipes
            ' The set's three MST part indexes are read once here and compared with every cost
            ' item in both databases.
            With COMPDATA.UniquePipeSet.Item(i)
                MSTPartIndex = .GetMSTPartIndex(1)
                MSTPipeIndex = .GetMSTPartIndex(2)
                MSTCostItemIndex = .GetMSTPartIndex(3)
                .CostDataAvailable = False
            End With
            For CostDBIndex = 1 To 2
                Select Case CostDBIndex
                    Case 1
                        CostDB = PipeCostDatabase
                    Case 2
                        CostDB = AddLossCostDatabase
                End Select
                For Index = 1 To CostDB.NumberOfCostItems
                    FoundIndex = 0
                    If CostDB.CostItem(Index).IsKBaseCost Then
                        Tag1 = CostDB.CostItem(Index).ObjTag
                        With COMPDATA.UniquePipeSet.Item(i)
                            ' KBase items are matched by tag. A positive PipeNumber entry must
                            ' equal the item's tag. A negative entry names a size range by its
                            ' absolute value, and matches when the pipe carrying the tag belongs
                            ' to that range. For example, -3 compares PipeSizeRange(3).Name with
                            ' that pipe's PipeSizeRangeName.
                            For SIndex = 1 To .NumPipes
                                If .PipeNumber(SIndex) > 0 Then
                                    If Tag1 = .PipeNumber(SIndex) Then
                                        FoundIndex = Index
                                        Exit For
                                    End If
                                ElseIf .PipeNumber(SIndex) < 0 Then
                                    PipeIndex = PipeIndexFromTag(Tag1)
                                    If PipeObj(PipeIndex).PipeSizeRangeName = PipeSizeRange(System.Math.Abs(.PipeNumber(SIndex))).Name Then
                                        FoundIndex = Index
                                        Exit For
                                    End If
                                End If
                            Next SIndex
                        End With
                        If FoundIndex > 0 Then
                            ' A KBase match is dropped unless the set uses the item's cost
                            ' database description.
                            If COMPDATA.UniquePipeSet.Item(i).IsCostDBUsed(CostDB.CostItem(FoundIndex).CostDBDesc) = False Then
                                FoundIndex = 0
                            End If
                        End If
                    Else
                        With CostDB.CostItem(Index)
                            ' Non-KBase items are matched on MST parts, where 0 in the item acts
                            ' as a wildcard. Part 1 must be equal, or 0 to match every set. Part 2
                            ' must be equal, or 0, in which case part 3 is looked up with the
                            ' set's part 2 passed in. Part 3 must be equal or 0. For example, set
                            ' (4,7,2) matches item parts (4,7,0) or (4,7,2), but not (4,8,2).
                            Tag2 = .GetMSTPartIndex(1, 0) 'tag 2 item
                            If .IsKBaseCost Then
                                'skip this Cost item
                            ElseIf MSTPartIndex = Tag2 Then 'pipe index of cost is the same as pipe index of uniquepipeset
                                'if pipIndex is the same then find the pipeNumber
                                Tag2MstIndex = .GetMSTPartIndex(2, 0)
                                If MSTPipeIndex = Tag2MstIndex Then
                                    'both tag2s match
                                    Tag3MstIndex = .GetMSTPartIndex(3, 0)
                                    If MSTCostItemIndex = Tag3MstIndex Or Tag3MstIndex = 0 Then
                                        'both tag3s match
                                        FoundIndex = Index
                                    End If
                                ElseIf Tag2MstIndex = 0 Then
                                    Tag3MstIndex = .GetMSTPartIndex(3, MSTPipeIndex)
                                    If MSTCostItemIndex = Tag3MstIndex Or Tag3MstIndex = 0 Then
                                        'tag3 matches
                                        FoundIndex = Index
                                    End If
                                End If
                            ElseIf Tag2 = 0 Then
                                FoundIndex = Index
                            End If
                        End With
                        If FoundIndex > 0 Then
                            ' Only items of RefersToType 2 or 5 must also be under a cost database
                            ' description the set uses; other types skip this check.
                            Select Case CostDB.CostItem(FoundIndex).RefersToType
                                Case 2
                                    If COMPDATA.UniquePipeSet.Item(i).IsCostDBUsed(CostDB.CostItem(FoundIndex).CostDBDesc) = False Then
                                        FoundIndex = 0
                                    End If
                                Case 5
                                    If COMPDATA.UniquePipeSet.Item(i).IsCostDBUsed(CostDB.CostItem(FoundIndex).CostDBDesc) = False Then
                                        FoundIndex = 0
                                    End If
                            End Select
                        End If
                        If FoundIndex > 0 Then
                            ' A type 5 item names an add-loss ID in RefersToName, converted with
                            ' CInt. The item is kept only if that ID appears in the set's
                            ' AddLossID list.
                            If CostDB.CostItem(FoundIndex).RefersToType = 5 Then
                                AddLossIDWanted = CInt(CostDB.CostItem(FoundIndex).RefersToName)
                                AddLossIDIndex = 0
                                With COMPDATA.UniquePipeSet.Item(i)
                                    For SIndex = 1 To .NumAddLossIDs
                                        If .AddLossID(SIndex) = AddLossIDWanted Then
                                            AddLossIDIndex = SIndex
                                            Exit For
                                        End If
                                    Next SIndex
                                End With
                                If AddLossIDIndex = 0 Then FoundIndex = 0
                            End If
                        End If
                    End If
                    ' Add-loss items are added too, but only type 2 items set CostDataAvailable,
                    ' so a set matched only by type 5 items stays False.
                    If FoundIndex > 0 Then
                        COMPDATA.UniquePipeSet.Item(i).AddCost(CostDB.CostItem(FoundIndex), False)
                        If CostDB.CostItem(FoundIndex).RefersToType = 2 Then COMPDATA.UniquePipeSet.Item(i).CostDataAvailable = True
                    End If
                Next Index
            Next CostDBIndex
        Next i
    End Sub

    ''' <summary>
    ''' Writes only size ranges StartRange..EndRange and constraint sets
    ''' StartConstraint..EndConstraint, renumbered from 1; a section is skipped unless both of its
    ''' bounds are positive. For example, StartRange 3 and EndRange 5 give "Number Size Ranges =3"
    ''' and ranges numbered 1 to 3.
    ''' </summary>
    Public Sub SavePipeOptParameters(ByRef FileNum As Integer, ByRef StartRange As Integer, ByRef EndRange As Integer, ByRef StartConstraint As Integer, ByRef EndConstraint As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim TempStr As String
        Dim SRIndex As Integer
        Dim CostTypeIndex As Integer
        Dim ConstraintIndex As Integer
        If StartRange > 0 And EndRange > 0 Then
            PrintLine(FileNum, " ")
            PrintLine(FileNum, "[PIPE SIZE RANGES]")
            PrintLine(FileNum, "Number Size Ranges =" & ToSTR(EndRange - StartRange + 1))
            For SRIndex = StartRange To EndRange
                With PipeSizeRange(SRIndex)
                    TempStr = "Range " & ToSTR(SRIndex - StartRange + 1) & "= " & RemoveFluidComma(.Name, "", True)
                    TempStr = TempStr & "," & Str$(.DiameterVariation)
                    TempStr = TempStr & ", " & .Material
                    TempStr = TempStr & "," & Str$(.NumDiscreteSizes)
                    ' The three NA fields hold fixed column positions, so the cost database count
                    ' and descriptions stay at the same field offsets.
                    TempStr = TempStr & ",NA"
                    TempStr = TempStr & ",NA"
                    TempStr = TempStr & ",NA"
                    TempStr = TempStr & "," & ToSTR(.NumCostDBsUsed)
                    For CostTypeIndex = 1 To .NumCostDBsUsed
                        TempStr = TempStr & "," & RemoveFluidComma(.CostDBDesc(CostTypeIndex), "", True)
                    Next CostTypeIndex
                    PrintLine(FileNum, TempStr)
                    For i = 1 To .NumDiscreteSizes
                        With .DiscreteSizeList(i)
                            ' Each discrete size row carries the renumbered range index, not
                            ' SRIndex. Str$ puts a leading space before a non-negative number.
                            TempStr = Space(3) & Str$(SRIndex - StartRange + 1)
                            TempStr = TempStr & ", " & .MSize
                            TempStr = TempStr & ", " & .MType
                            TempStr = TempStr & "," & CDecimalWrite(ToSTR(.TrueDiameter))
                            TempStr = TempStr & "," & CDecimalWrite(ToSTR(.TrueDuctWidth))
                            TempStr = TempStr & "," & CDecimalWrite(ToSTR(.TrueDuctHeight))
                            TempStr = TempStr & "," & ToSTR(PipeSizeRange(SRIndex).Geometry)
                            PrintLine(FileNum, TempStr)
                        End With
                    Next i
                End With
            Next SRIndex
        End If
        If StartConstraint > 0 And EndConstraint > 0 Then
            PrintLine(FileNum, " ")
            PrintLine(FileNum, "[PIPE CONSTRAINT SETS]")
            With PipeConstraints
                PrintLine(FileNum, "Number Constraint Sets =" & ToSTR(EndConstraint - StartConstraint + 1))
                For ConstraintIndex = StartConstraint To EndConstraint
                    ' WriteConstraintSet receives the project index of the set to write and the
                    ' renumbered index to record in the file.
                    .WriteConstraintSet(ConstraintIndex, FileNum, ConstraintIndex - StartConstraint + 1)
                Next ConstraintIndex
            End With
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the control valve save, adding a pump power field to each pump row. All pump lists
    ''' and all pump constraint sets are written, with no renumbering.
    ''' </summary>
    Public Sub SavePumpOptParameters(ByRef FileNum As Integer)
        'Output all Items in the Optimization Parameter Data Sets
        If EXE_Mode Then On Error Resume Next
        Dim TempStr As String
        Dim PumpIndex As Integer
        Dim PumpNameIndex As Integer
        Dim i As Integer
        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[PUMP LISTS]")
        PrintLine(FileNum, "Number Pump Lists =" & ToSTR(NumberOfProjectPumpLists))
        For PumpIndex = 1 To NumberOfProjectPumpLists
            With PumpLists(PumpIndex)
                TempStr = "Pump List " & ToSTR(PumpIndex) & "= " & RemoveFluidComma(.ListName, "", True)
                TempStr = TempStr & "," & ToSTR(.NumPumpsInList)
                PrintLine(FileNum, TempStr)
                For PumpNameIndex = 1 To .NumPumpsInList
                    TempStr = Space(3) & ToSTR(PumpIndex)
                    TempStr = TempStr & "," & RemoveFluidComma(.PumpName(PumpNameIndex), "", True)
                    TempStr = TempStr & ", " & ToSTR(.PumpSource(PumpNameIndex))
                    TempStr = TempStr & ", " & .PumpPower(PumpNameIndex)
                    PrintLine(FileNum, TempStr)
                Next PumpNameIndex
            End With
        Next PumpIndex
        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[PUMP CONSTRAINT SETS]")
        With PumpConstraints
            ' Str$ here, unlike ToSTR in the other count lines, leaves a space after "=" for a
            ' non-negative count.
            PrintLine(FileNum, "Number Constraint Sets =" & Str$(.NumConstraintSets))
            For i = 1 To .NumConstraintSets
                .WriteConstraintSet(i, FileNum, i)
            Next i
        End With
    End Sub
    ''' <summary>
    ''' Scans the enum values from Material to Power in order and returns the first whose generated
    ''' name equals ObjName exactly, using the same AddRecurringText flag. It returns 0 when nothing
    ''' matches, so a name built with a different flag setting is not found.
    ''' </summary>
    Public Function GetObjectiveCostTypeFromName(ByRef ObjName As String, Optional ByRef AddRecurringText As Boolean = False) As GlobalMod.optobjCostTypeEnum
        If EXE_Mode Then On Error Resume Next
        Dim i As GlobalMod.optobjCostTypeEnum
        For i = GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial To GlobalMod.optobjCostTypeEnum.optobjCostTypePower
            If GetObjectiveCostTypeName(i, AddRecurringText) = ObjName Then
                GetObjectiveCostTypeFromName = i
                Exit Function
            End If
        Next
        GetObjectiveCostTypeFromName = 0
    End Function
End Module
