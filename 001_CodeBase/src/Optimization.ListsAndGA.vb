' Holds the optimization module's state for three jobs. It manages the cost database descriptions
' attached to each pipe size range set, reads and writes the project's pump and junction lists,
' and drives a discrete genetic-algorithm optimizer. InitializeGA must run before OptimizeGA. It
' snapshots the continuous solution, loads the control arrays from the stored GA control data, and
' sizes the flat population buffers from each design variable's count of discrete choices.
' OptimizeGA is then called repeatedly with a CallGA counter. Each call stores the current
' objective and constraints for the previous member, then loads the next member's discrete sizes
' into DesignVariableValue. When the counter passes the population size it returns to 0, so the
' next call runs vdocga on the whole generation.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Partial Module Optimization



    'these arrays are for each generation

    ''' =======================================================================================================
    ''' <summary>
    ''' Add a CostDB to a RangeSet.
    ''' </summary>
    ''' <param name="rangeSetIndex"></param>
    ''' <param name="DBDesc"></param>
    ''' <remarks></remarks>
    ''' =======================================================================================================
    Public Sub AddRangeSetCostDB(ByRef rangeSetIndex As Integer, ByRef DBDesc As String)

        ' IsIndex stays 0 when nothing matches; because entries are stored from index 1, 0 can
        ' only mean "not present".
        Dim i, IsIndex As Integer

        With PipeSizeRange(rangeSetIndex)

            'see if the Database has already been added
            IsIndex = 0
            ' Linear search over the 1-based entries; with an empty set the loop body never runs
            ' and the description is treated as new.
            For i = 1 To .NumCostDBsUsed
                If .CostDBDesc(i) = DBDesc Then
                    IsIndex = i
                    Exit For
                End If
            Next

            ' A description is appended only when absent, so duplicates are never stored. Example:
            ' with two entries, adding "X" raises the count to 3, grows the array to upper bound 3
            ' and puts "X" in slot 3, leaving slot 0 unused.
            If IsIndex = 0 Then
                .NumCostDBsUsed = .NumCostDBsUsed + 1
                ReDim Preserve .CostDBDesc(.NumCostDBsUsed)
                .CostDBDesc(.NumCostDBsUsed) = DBDesc
            End If
        End With

    End Sub
    ''' =======================================================================================================
    ''' <summary>
    ''' Determine if the Range set uses all possible cost DBs
    ''' </summary>
    ''' <param name="rangeSetIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' =======================================================================================================
    Public Function IsRangeSetAllCostDBsSelected(ByRef rangeSetIndex As Integer) As Boolean

        With PipeSizeRange(rangeSetIndex)
            ' The "%ALL%" marker counts only when it is the sole entry; if it sits alongside other
            ' descriptions this returns False.
            If .NumCostDBsUsed = 1 Then
                If .CostDBDesc(1) = "%ALL%" Then
                    IsRangeSetAllCostDBsSelected = True
                Else
                    IsRangeSetAllCostDBsSelected = False
                End If
            Else
                IsRangeSetAllCostDBsSelected = False
            End If
        End With

    End Function
    ''' =======================================================================================================
    ''' <summary>
    ''' Determine if CostDB in in Range set.
    ''' </summary>
    ''' <param name="rangeSetIndex"></param>
    ''' <param name="DBDesc"></param>
    ''' <returns>True if the database is in the Range set or all databases are selected
    ''' </returns>
    ''' <remarks></remarks>
    ''' =======================================================================================================
    Public Function IsRangeSetCostDBUsed(ByRef rangeSetIndex As Integer, ByRef DBDesc As String) As Boolean

        Dim i, IsIndex As Integer

        ' When every database is selected, any DBDesc is reported as used; IsIndex is set to 1
        ' only to make the final test true.
        If IsRangeSetAllCostDBsSelected(rangeSetIndex) Then
            IsIndex = 1
        Else

            With PipeSizeRange(rangeSetIndex)
                'see if the Database has already been added
                IsIndex = 0
                For i = 1 To .NumCostDBsUsed
                    If .CostDBDesc(i) = DBDesc Then
                        IsIndex = i
                        Exit For
                    End If
                Next
            End With
        End If

        ' IsIndex holds the matching position or 0, so any positive value means the description is
        ' in use.
        If IsIndex > 0 Then
            IsRangeSetCostDBUsed = True
        Else
            IsRangeSetCostDBUsed = False
        End If

    End Function

    ''' =======================================================================================================
    ''' <summary>
    ''' Remove a CostDB from a Range set
    ''' </summary>
    ''' <param name="rangeSetIndex"></param>
    ''' <param name="DBDesc"></param>
    ''' <remarks></remarks>
    ''' =======================================================================================================
    Public Sub RemoveRangeSetCostDB(ByRef rangeSetIndex As Integer, ByRef DBDesc As String)

        Dim i, IsIndex As Integer

        With PipeSizeRange(rangeSetIndex)

            'see if the Database has already been added
            IsIndex = 0
            For i = 1 To .NumCostDBsUsed
                If .CostDBDesc(i) = DBDesc Then
                    IsIndex = i
                    Exit For
                End If
            Next

            If IsIndex > 0 Then
                ' Removal moves the last entry into the freed slot instead of shifting, so order
                ' is not kept. Example: A,B,C with A removed becomes C,B with count 2; removing
                ' the last entry just copies it onto itself before the shrink. An absent
                ' description changes nothing.
                .CostDBDesc(IsIndex) = .CostDBDesc(.NumCostDBsUsed)
                .NumCostDBsUsed = .NumCostDBsUsed - 1
                ' Shrinks the array to the new count; when the count reaches 0 only the unused
                ' slot 0 remains.
                ReDim Preserve .CostDBDesc(.NumCostDBsUsed)
            End If
        End With

    End Sub
    ''' =======================================================================================================
    ''' <summary>
    '''  clear all cost DBs from a Range Set
    ''' </summary>
    ''' <param name="rangeSetIndex"></param>
    ''' <remarks></remarks>
    ''' =======================================================================================================
    Public Sub ClearAllRangeSetCostDBs(ByRef rangeSetIndex As Integer)

        With PipeSizeRange(rangeSetIndex)
            .NumCostDBsUsed = 0
            ' Erase drops the array entirely; a later AddRangeSetCostDB recreates it through ReDim
            ' Preserve.
            Erase .CostDBDesc
        End With

    End Sub
    ' ================================================================
    '   ReadPumpListsFromFile    Created 8/26/96
    '
    '   This routine reads the pump lists from the project file
    '
    ' ================================================================
    Public Sub ReadPumpListsFromFile(ByRef FileNum As Integer)

        Dim j, ival, ListNum, icut, irype, NumItems, PumpNum, ItemNum As Integer
        Dim PumpName As String, PumpPower As String
        Dim PumpListName As String, nline As String
        Dim PumpListExists As Boolean

        ' In EXE_Mode any runtime error is ignored and reading continues with the next statement,
        ' so a bad line leaves the affected variables as they were.
        If EXE_Mode Then On Error Resume Next
        ' The count of lists comes from the "Number Pump Lists" line; a nonzero status in ival
        ' ends the read without adding anything.
        READMOD.NEWReadNumberOfItems(FileNum, "Number Pump Lists", NumItems, ival, False)
        If ival <> 0 Then Exit Sub

        ' irype is only passed through to the parse helpers and stays 0 for every call here.
        irype = 0
        For ListNum = 1 To NumItems

            ' read the Pump list name, ID and number of pumps in the list
            nline = NewLineInput(FileNum)
            ' Each list must begin with a header starting with "Pump List". Otherwise reading
            ' stops, and lists already added are kept.
            If Left(nline, 9) <> "Pump List" Then
                Exit Sub
            End If
            ' Parsing of the header starts just past the first '=', where the list name and then
            ' the pump count are expected.
            icut = InStr(nline, "=") + 1
            GetStringData(nline, icut, irype, PumpListName, ival, True)
            ' Names are compared and stored in the form AddFluidComma returns, so the duplicate
            ' check below compares like with like.
            PumpListName = AddFluidComma(PumpListName, True)

            ' check if Pump list already exists in the model
            PumpListExists = False
            ' Duplicate detection is an exact match on the name against lists already in the
            ' project, including lists added earlier in this same read.
            For j = 1 To NumberOfProjectPumpLists
                If PumpLists(j).ListName = PumpListName Then
                    PumpListExists = True
                    Exit For
                End If
            Next j
            ' A duplicate list is announced and not loaded, but its detail lines are still read
            ' and discarded so the next header line is where reading resumes.
            If PumpListExists Then
                MsgBox("Pump List: " & PumpListName & " already exists.", vbExclamation + vbOKOnly, AFTAppName)
                GetIntegerData(nline, icut, irype, ItemNum, ival)
                For PumpNum = 1 To ItemNum
                    nline = NewLineInput(FileNum)
                Next
                Continue For
            End If
            ' New lists are appended after the existing ones, keeping PumpLists 1-based with
            ' NumberOfProjectPumpLists as its upper bound.
            NumberOfProjectPumpLists = NumberOfProjectPumpLists + 1
            ReDim Preserve PumpLists(NumberOfProjectPumpLists)
            With PumpLists(NumberOfProjectPumpLists)
                .ListName = PumpListName
                GetIntegerData(nline, icut, irype, .NumPumpsInList, ival)
                ' The per-pump arrays are sized only for a positive count; with a count of 0 the
                ' detail loop below does not run.
                If .NumPumpsInList > 0 Then
                    ReDim .PumpName(.NumPumpsInList)
                    ReDim .PumpCustomIndex(.NumPumpsInList)
                    ReDim .PumpSource(.NumPumpsInList)
                    ReDim .PumpPower(.NumPumpsInList)
                End If

                For j = 1 To .NumPumpsInList

                    ' Read the Pump data
                    nline = NewLineInput(FileNum)
                    ' Detail lines are parsed from column 1, starting with the list number they
                    ' belong to.
                    icut = 1
                    GetIntegerData(nline, icut, irype, ItemNum, ival)
                    ' Each detail line must carry ListNum, the list's position in the file rather
                    ' than its new index in PumpLists. Example: the third list read must have
                    ' details starting with 3, even if it becomes PumpLists(5). On a mismatch the
                    ' list is emptied and its remaining lines are not consumed.
                    If ItemNum <> ListNum Then
                        .NumPumpsInList = 0
                        Exit For
                    End If
                    GetStringData(nline, icut, irype, PumpName, ival, True)
                    PumpName = AddFluidComma(PumpName, True)
                    .PumpName(j) = PumpName
                    ' The source number read from the file is always replaced below. It becomes
                    ' the custom component's DBSourceNum when the name matches a custom component,
                    ' and 0 otherwise.
                    GetIntegerData(nline, icut, irype, .PumpSource(j), ival)
                    .PumpCustomIndex(j) = CUSTOM.GetCustomCompIndex(.PumpName(j))
                    If .PumpCustomIndex(j) > 0 Then
                        .PumpSource(j) = CustomJctObj(.PumpCustomIndex(j)).DBSourceNum
                    Else
                        .PumpSource(j) = 0
                    End If
                    ' The power value is kept as the text read, not converted to a number.
                    GetStringData(nline, icut, irype, PumpPower, ival, True)
                    .PumpPower(j) = PumpPower
                Next j
            End With
        Next ListNum

    End Sub


    ''' <summary>
    ''' Writes the junction lists and the junction constraint sets to the project file. The list
    ''' layout is the one ReadJctListsFromFile expects: a header "Jct List i= name,count" followed
    ''' by one indented "i,name, source" line per junction.
    ''' </summary>
    Public Sub SaveJctOptParameters(ByRef FileNum As Integer)

        Dim iJctConstraint, i, j As Integer
        Dim nline As String

        If EXE_Mode Then On Error Resume Next

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[JUNCTION LISTS]")
        ' This count line is what the reader looks for under "Number Junction Lists" to know how
        ' many list headers follow.
        PrintLine(FileNum, "Number Junction Lists =" & ToSTR(NumberOfProjectJctLists))
        For i = 1 To NumberOfProjectJctLists
            With JctLists(i)
                ' RemoveFluidComma produces the form that the reader turns back with AddFluidComma
                ' when the file is loaded.
                nline = "Jct List " & ToSTR(i) & "= " & RemoveFluidComma(.ListName, "", True)
                nline = nline & "," & ToSTR(.NumJctsInList)
                PrintLine(FileNum, nline)
                For j = 1 To .NumJctsInList
                    ' Detail lines start with the list's position i. Because lists are written in
                    ' order 1 to N, this matches the ListNum check the reader applies to each
                    ' detail line.
                    nline = Space(3) & ToSTR(i)
                    nline = nline & "," & RemoveFluidComma(.JctName(j), "", True)
                    nline = nline & ", " & ToSTR(.JctSource(j))
                    PrintLine(FileNum, nline)
                Next j
            End With
        Next

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[JUNCTION CONSTRAINT SETS]")

        With JctConstraints
            ' Save the Junction specified constraints
            PrintLine(FileNum, "Number Constraint Sets =" & Str(.NumConstraintSets))
            For iJctConstraint = 1 To .NumConstraintSets
                ' Each constraint set writes its own lines through JctConstraints, in index order
                ' from 1.
                .WriteConstraintSet(iJctConstraint, FileNum, iJctConstraint)
            Next iJctConstraint
        End With

    End Sub
    ''' <summary>
    ''' Reads the junction lists written by SaveJctOptParameters, using the same header and detail
    ''' checks, duplicate skipping and source lookup as the pump list reader, without a power field.
    ''' </summary>
    Public Sub ReadJctListsFromFile(ByRef FileNum As Integer)

        Dim j, ival, ListNum, icut, irype, NumItems, JctNum, ItemNum As Integer
        Dim JctName As String
        Dim JctListName As String, nline As String
        Dim JctListExists As Boolean

        If EXE_Mode Then On Error Resume Next
        READMOD.NEWReadNumberOfItems(FileNum, "Number Junction Lists", NumItems, ival, False)
        If ival <> 0 Then Exit Sub

        irype = 0
        For ListNum = 1 To NumItems

            ' read the Jct list name, ID and number of Jcts in the list
            nline = NewLineInput(FileNum)
            ' The header test compares the first 8 characters against "Jct List"; any other line
            ' stops the read and keeps the lists added so far.
            If Left(nline, 8) <> "Jct List" Then
                Exit Sub
            End If
            icut = InStr(nline, "=") + 1
            GetStringData(nline, icut, irype, JctListName, ival, True)
            JctListName = AddFluidComma(JctListName, True)

            ' check if Jct list already exists in the model
            JctListExists = False
            For j = 1 To NumberOfProjectJctLists
                If JctLists(j).ListName = JctListName Then
                    JctListExists = True
                    Exit For
                End If
            Next j
            ' Skipping a duplicate still consumes its detail lines, so the following list header
            ' is read next.
            If JctListExists Then
                MsgBox("Junction List: " & JctListName & " already exists.", vbExclamation + vbOKOnly, AFTAppName)
                GetIntegerData(nline, icut, irype, ItemNum, ival)
                For JctNum = 1 To ItemNum
                    nline = NewLineInput(FileNum)
                Next
                Continue For
            End If
            NumberOfProjectJctLists = NumberOfProjectJctLists + 1
            ReDim Preserve JctLists(NumberOfProjectJctLists)
            With JctLists(NumberOfProjectJctLists)
                .ListName = JctListName
                GetIntegerData(nline, icut, irype, .NumJctsInList, ival)
                If .NumJctsInList > 0 Then
                    ReDim .JctName(.NumJctsInList)
                    ReDim .JctCustomIndex(.NumJctsInList)
                    ReDim .JctSource(.NumJctsInList)
                End If

                For j = 1 To .NumJctsInList

                    ' Read the Jct data
                    nline = NewLineInput(FileNum)
                    icut = 1
                    GetIntegerData(nline, icut, irype, ItemNum, ival)
                    ' A detail line whose leading number differs from this list's position in the
                    ' file empties the list and leaves the rest of its lines unread.
                    If ItemNum <> ListNum Then
                        .NumJctsInList = 0
                        Exit For
                    End If
                    GetStringData(nline, icut, irype, JctName, ival, True)
                    JctName = AddFluidComma(JctName, True)
                    .JctName(j) = JctName
                    ' As with pumps, the stored source is overwritten: it becomes the matching
                    ' custom component's DBSourceNum, or 0 when the name is not a custom
                    ' component.
                    GetIntegerData(nline, icut, irype, .JctSource(j), ival)
                    .JctCustomIndex(j) = CUSTOM.GetCustomCompIndex(.JctName(j))
                    If .JctCustomIndex(j) > 0 Then
                        .JctSource(j) = CustomJctObj(.JctCustomIndex(j)).DBSourceNum
                    Else
                        .JctSource(j) = 0
                    End If
                Next j
            End With
        Next ListNum

    End Sub


    ' ******************************************************************
    '   LoadPipeOptList
    '
    '   Created: 10/05/00
    '
    ' ******************************************************************
    Sub LoadPipeOptList(ByRef SourceControl As AFTComboBox, Optional ByRef SelfPipeNumber As Integer = -1)

        ' Fills a combo box with every pipe whose OptimizeFlag is 4 or more, ordered by
        ' Sort_Integer_Array over pipe numbers, optionally leaving out one pipe.
        Dim i, ipipenum As Integer, PipesFound As Integer
        Dim isort() As Integer

        PipesFound = 0
        If EXE_Mode Then On Error Resume Next

        If MaxPipeIndex > 0 Then
            ReDim isort(MaxPipeIndex)
            For ipipenum = 1 To MaxPipeIndex
                ' isort collects pipe numbers, not array indices, so they must be mapped back
                ' through PipeIndexFromTag before use.
                If PipeObj(ipipenum).OptimizeFlag >= 4 Then
                    PipesFound = PipesFound + 1
                    isort(PipesFound) = PipeObj(ipipenum).Number
                End If
            Next ipipenum
        End If

        If PipesFound > 0 Then
            ' The array is trimmed to the pipes found before sorting, so the sort sees no unused
            ' trailing zeros.
            ReDim Preserve isort(PipesFound)
            Call Sort_Integer_Array(isort, PipesFound)
        End If

        With SourceControl
            .BindStart()
            .BindEnd()
            For i = 1 To PipesFound
                ' The excluded pipe is matched by number; with the default of -1, a pipe is left
                ' out only if its number is -1.
                If SelfPipeNumber = isort(i) Then
                Else
                    ' Each entry shows the pipe's number and name, and carries the pipe number as
                    ' its item value.
                    ipipenum = PipeIndexFromTag(isort(i))
                    SourceControl.AFTListAdd(PipeObj(ipipenum).NumberAndName(False, 3, False), isort(i))
                End If
            Next

        End With

    End Sub

    ' ******************************************************************
    '   InitializeGA
    '
    '   Created: 09/19/06
    '
    ' ******************************************************************
    Sub InitializeGA()
        ' Prepares the GA run. It saves the continuous solution, fills IPRM and RPRM from the GA
        ' control data, sets the per-variable choice counts in pDVMax, and derives the population
        ' size that sizes every buffer.
        Dim i As Integer

        Dim icomp As Long
        'save initial continuous solution
        If IsGAContinuousTypeMethod() Then
            ' The continuous objective, design variables and constraints are copied aside before
            ' the GA overwrites them. The constraint copy always has at least one element, even
            ' with no constraints.
            ReDim ContinuousDesignVariableValue(NumDesignVariables)
            If NumConstraints > 0 Then
                ReDim ContinuousConstraintValue(NumConstraints)
            Else
                ReDim ContinuousConstraintValue(1)
            End If
            ContinuousObjective = objective
            For i = 1 To NumDesignVariables
                ContinuousDesignVariableValue(i) = DesignVariableValue(i)
            Next
            For i = 1 To NumConstraints
                ContinuousConstraintValue(i) = ConstraintValue(i)
            Next
        End If

        'now initialize the GA
        Dim ipopGA As Long

        ' Slots 1 to 20 of the application control arrays and 0 to 9 of the GA arrays are cleared,
        ' so only values supplied by the control data below are nonzero.
        For i = 1 To 20
            RPRM(i) = 0
            IPRM(i) = 0
        Next i
        For i = 0 To 9
            RPRM_GA(i) = 0
            IPRM_GA(i) = 0
        Next i


        ReDim X_Ref(NumDesignVariables - 1)


        With OptimizationData
            For i = 1 To .NumGACtrlData
                With .GACtrlData(i)
                    ' ParamType 0 entries are rounded into the integer array and type 1 entries go
                    ' to the real array, at slot ParamIndex; any other type is ignored.
                    If .ParamType = 0 Then
                        IPRM(.ParamIndex) = NearLong(.ParamVal, True)
                    ElseIf .ParamType = 1 Then
                        RPRM(.ParamIndex) = .ParamVal
                    End If
                End With
            Next
        End With

        ' This value is provisional; icomp is recomputed from the final population size further
        ' down.
        icomp = IPRM(1)

        ipopGA = IPRM(2)

        'pass off the rest of the control numbers.  The last three are real valued.
        If OptimizationData.GACtrlData(5).ParamVal > 0 Then
            ' NConvergeGA is the number of generations without improvement that OptimizeGA
            ' tolerates. It comes from control entry 5 when positive, otherwise from IPRM(2).
            NConvergeGA = NearLong(OptimizationData.GACtrlData(5).ParamVal, True)
        Else
            NConvergeGA = IPRM(2)
        End If
        NDiscreteGA = NearLong(OptimizationData.GACtrlData(6).ParamVal, True)

        ' OptimizeGA only increments this counter once it is 0 or more, so while it stays at -1
        ' the no-improvement test there cannot end the run.
        NumGenSinceImproveGA = -1

        ' determine the maximum number of values that each design variable can take
        ' during Genetic algorithm optimization
        ReDim pDVMax(NumDesignVariables)
        Dim j As Integer, Num As Integer
        ' Method 5 lets each variable range over every discrete size. Methods 6 to 9 cap the
        ' choices at twice NDiscreteGA. For geometry 4, width and height are separate variables: a
        ' positive pointer selects widths, a negative one heights, and the absolute value is the
        ' pipe index.
        Select Case OptimizationData.Method
            Case 5
                For i = 1 To NumDesignVariables
                    j = Math.Abs(DesignVariablePointer(i))
                    Num = GetPipeSizeRangeNumber(PipeObj(j).PipeSizeRangeName)
                    If PipeSizeRange(Num).Geometry <> 4 Then
                        pDVMax(i) = PipeSizeRange(Num).NumDiscreteSizes
                    ElseIf PipeSizeRange(Num).Geometry = 4 Then
                        If DesignVariablePointer(i) > 0 Then
                            pDVMax(i) = PipeSizeRange(Num).NumDiscreteWidths
                        ElseIf DesignVariablePointer(i) < 0 Then
                            pDVMax(i) = PipeSizeRange(Num).NumDiscreteHeights
                        End If
                    End If
                Next i
            Case 6, 7, 8, 9
                For i = 1 To NumDesignVariables
                    j = Math.Abs(DesignVariablePointer(i))
                    Num = GetPipeSizeRangeNumber(PipeObj(j).PipeSizeRangeName)
                    If PipeSizeRange(Num).Geometry <> 4 Then
                        ' Example: with 30 sizes and NDiscreteGA = 5, the variable gets min(30,
                        ' 10) = 10 choices. A result of 0 is raised to 2 so the GA always has at
                        ' least two values.
                        pDVMax(i) = CInt(CommonNumbers.Minimum(PipeSizeRange(Num).NumDiscreteSizes, NDiscreteGA * 2))
                        If pDVMax(i) = 0 Then pDVMax(i) = 2
                        ' With the capped window, TransferGAVarsToApp adds the pipe's
                        ' RangeSetOffsetGA, or RangeSetOffsetGA2 for heights, to the GA index.
                        ' This lets the window start above the first size in the list.
                        CheckLowestDiscreteIndexGA(j)
                    ElseIf PipeSizeRange(Num).Geometry = 4 Then
                        If DesignVariablePointer(i) > 0 Then
                            pDVMax(i) = CInt(CommonNumbers.Minimum(PipeSizeRange(Num).NumDiscreteWidths, NDiscreteGA * 2))
                            If pDVMax(i) = 0 Then pDVMax(i) = 2
                            CheckLowestDiscreteIndexGA(j)
                        ElseIf DesignVariablePointer(i) < 0 Then
                            pDVMax(i) = CInt(CommonNumbers.Minimum(PipeSizeRange(Num).NumDiscreteHeights, NDiscreteGA * 2))
                            If pDVMax(i) = 0 Then pDVMax(i) = 2
                            CheckLowestDiscreteIndexGA(-j)
                        End If
                    End If
                Next i


        End Select

        SolveMod.GAFailed = False

        Dim SumK As Long
        SumK = 0
        ' SumK totals the discrete choices over all variables and scales the population. Example:
        ' counts 10, 10 and 8 give SumK = 28.
        For i = 1 To NumDesignVariables
            SumK = SumK + pDVMax(i)
        Next
        ' Population equals control entry 1 times SumK when that entry is positive. Otherwise it
        ' is any IPRM(1) already loaded, or 2 × SumK when that is 0. With SumK = 28 and factor 2,
        ' the population is 56.
        If OptimizationData.GACtrlData(1).ParamVal > 0 Then
            IPRM(1) = NearLong(OptimizationData.GACtrlData(1).ParamVal, True) * SumK
        Else
            If IPRM(1) = 0 Then IPRM(1) = 2 * SumK
        End If
        icomp = IPRM(1)

        ' The buffers are flat and 1-based: member m's item i is at (m - 1) × N + i, where N is
        ' the number of constraints or design variables. Example: with 4 design variables, member
        ' 3's second variable is pDesignGA(10). pConGA keeps at least one element.
        ReDim pObjGA(icomp)
        If NumConstraints * icomp > 0 Then
            ReDim pConGA(NumConstraints * icomp)
        Else
            ReDim pConGA(1)
        End If
        ReDim pDesignGA(NumDesignVariables * icomp)
        ReDim bestGADiscretes(NumDesignVariables)
        ReDim currentGADiscretes(NumDesignVariables)

        With GlobalMod.FORMIterate
            .LBL_OptMethod.Text = GetOptimizationMethodText(OptimizationData.Method, False)
            .LBL_OptMethod.Text = .LBL_OptMethod.Text & " - Population = " & ToSTR(icomp)
            ' The generation count is shown only when no positive convergence count was given in
            ' control entry 5.
            If NearLong(OptimizationData.GACtrlData(5).ParamVal, True) <= 0 Then
                .LBL_OptMethod.Text = .LBL_OptMethod.Text & ", Generations = " & ToSTR(NearLong(OptimizationData.GACtrlData(3).ParamVal, True))
            End If
        End With

        ' The control arrays are snapshotted into the save copies after all the adjustments above.
        Call Array.Copy(IPRM, IPRMSaveDiscrete, 20)
        Call Array.Copy(RPRM, RPRMSaveDiscrete, 20)
    End Sub

    ' ******************************************************************
    '   OptimizeGA
    '
    '   Created: 09/19/06
    '
    ' ******************************************************************
    Sub OptimizeGA(ByRef Info As Integer, ByRef CallGA As Integer)

        ' Available
        Dim RWORK As Single

        Dim NDV As Integer = 20, NPOP As Integer = 1, NOUT As Integer = 50

        'This is the real deal
        NumObjectives = 1
        NumObjectives = 2

        ' These work buffers are reallocated with fixed sizes on every call, discarding their
        ' previous contents.
        ReDim X_Ref(9)
        ReDim DiscreteSetArray(0)
        ReDim X_Generated(199)
        ReDim X_Objectives(39)

        ReDim IWK_GA(1369)
        ReDim WK_GA(999)


        ' All done GA setup

        If NumDiscreteDesignVariables > 0 And OptimizationData.OptimizeLevel = 5 Then

            ' CallGA = 0 marks the start of a generation. If Info is positive, the results for the
            ' last member, at index IPRM(1), are stored first; then vdocga runs on the whole
            ' population.
            If CallGA = 0 Then
                'initialization

                If Info > 0 Then
                    Call TransferAppVarsToGA(IPRM(1))
                End If

                'first call to the function evaluator will be with CALLGA =1
                Call vdocga(Info, NumDesignVariables, NumConstraints, IPRM(1), RPRM(1), pDVMax(1), pObjGA(1), pConGA(1), pDesignGA(1))
                'dimension of X is 2 * Population since iterations stop when the number of population is exceeded

                CallGA = 1
                ' Counts generations since the last improvement, but only once the counter has
                ' been started at 0 or more.
                If NumGenSinceImproveGA >= 0 Then NumGenSinceImproveGA = NumGenSinceImproveGA + 1

                ' The run converges when vdocga returns Info = 2, the stall limit is exceeded, or
                ' the user stops it. Member 1 is then loaded, and if that design violates
                ' constraints the saved best discretes are copied back over indices 0 to
                ' NumDesignVariables.
                If Info = 2 Or NumGenSinceImproveGA > NConvergeGA Or UserStopGA Then
                    'time to converge
                    Info = 0
                    Call TransferGAVarsToApp(1)
                    If ConstraintViolated(RWORK, True) Then
                        'put the previously determined best design back
                        Call Array.Copy(bestGADiscretes, DesignVariableValue, NumDesignVariables + 1)
                    End If
                End If
            End If

            ' This path also runs in the same call as initialization, since CallGA has just become
            ' 1. Trace with a population of 3: call 1 runs vdocga, loads member 1 and leaves
            ' CallGA at 2. Call 2 stores member 1, loads member 2 and leaves 3. Call 3 stores
            ' member 2, loads member 3, reaches 4 and resets to 0.
            If CallGA > 0 And Info > 0 Then

                'either initialize or call the function evaluator
                If CallGA > 1 Then
                    'store the discrete vars from previous call
                    Call TransferAppVarsToGA(CallGA - 1)
                End If


                'load a new population
                If CallGA <= IPRM(1) Then Call TransferGAVarsToApp(CallGA)


                'call the optimizer
                CallGA = CallGA + 1

                If CallGA > IPRM(1) Then
                    'reset the flag for population evaluation
                    CallGA = 0
                End If
            End If
        End If

        ' CurrentDiscreteDV is set to 1 whenever it is found at 0, with NewDiscreteDV raised to
        ' mark the change.
        If CurrentDiscreteDV = 0 Then
            NewDiscreteDV = True
            CurrentDiscreteDV = 1
        End If
    End Sub

    ''' <summary>
    ''' Loads one population member, CallGA, into the application: its discrete sizes into
    ''' DesignVariableValue and currentGADiscretes, and its stored constraints and objective.
    ''' </summary>
    Private Sub TransferGAVarsToApp(ByRef CallGA As Integer)

        ' Assign the application design variable values to the GA variables
        Dim i, k2, f, ipipe, Indx As Integer, popoff As Integer
        Dim PipeSizeRangeName As String

        'this is a genome-to-genome operation, meaning that the entire current pop replaces the old discretes and continuous
        'cycle through , finding the discretes - set the design variables to these
        ' set AppGenome to Pop(UserGenome+1: UserGenome+UserGenomeSize+1)
        popoff = (CallGA - 1) * NumDesignVariables

        Select Case OptimizationData.Method
            Case 5
                For i = 1 To NumDesignVariables
                    ipipe = Math.Abs(DesignVariablePointer(i))
                    PipeSizeRangeName = PipeObj(ipipe).PipeSizeRangeName
                    f = GetPipeSizeRangeNumber(PipeSizeRangeName)
                    Indx = i + popoff
                    ' Genes are 0-based choice numbers while the size lists are 1-based, hence the
                    ' +1: gene 0 selects the first listed size.
                    k2 = pDesignGA(Indx) + 1
                    If PipeSizeRange(f).Geometry <> 4 Then
                        DesignVariableValue(i) = PipeSizeRange(f).DiscreteSizeList(k2).TrueDiameter
                    ElseIf DesignVariablePointer(i) > 0 Then
                        DesignVariableValue(i) = PipeSizeRange(f).DiscreteWidthList(k2).TrueDuctWidth
                    Else
                        DesignVariableValue(i) = PipeSizeRange(f).DiscreteHeightList(k2).TrueDuctHeight
                    End If
                    'Save off the current discrete parameters
                    currentGADiscretes(i) = DesignVariableValue(i)
                Next i

            Case 6, 7, 8, 9


                For i = 1 To NumDesignVariables
                    ipipe = Math.Abs(DesignVariablePointer(i))
                    PipeSizeRangeName = PipeObj(ipipe).PipeSizeRangeName
                    f = GetPipeSizeRangeNumber(PipeSizeRangeName)
                    Indx = i + popoff
                    If PipeSizeRange(f).Geometry <> 4 Then
                        ' For methods 6 to 9 the gene indexes a window of the size list, so the
                        ' pipe's offset shifts it to the real list position. Heights use the
                        ' second offset.
                        k2 = pDesignGA(Indx) + 1 + PipeObj(ipipe).RangeSetOffsetGA
                        DesignVariableValue(i) = PipeSizeRange(f).DiscreteSizeList(k2).TrueDiameter
                    ElseIf DesignVariablePointer(i) > 0 Then
                        k2 = pDesignGA(Indx) + 1 + PipeObj(ipipe).RangeSetOffsetGA
                        DesignVariableValue(i) = PipeSizeRange(f).DiscreteWidthList(k2).TrueDuctWidth
                    Else
                        k2 = pDesignGA(Indx) + 1 + PipeObj(ipipe).RangeSetOffsetGA2
                        DesignVariableValue(i) = PipeSizeRange(f).DiscreteHeightList(k2).TrueDuctHeight
                    End If
                    'Save off the current discrete parameters
                    currentGADiscretes(i) = DesignVariableValue(i)
                Next i

        End Select

        ' The same member is then located in the constraint buffer, where each member holds
        ' NumConstraints slots.
        popoff = (CallGA - 1) * NumConstraints
        For i = 1 To NumConstraints
            Indx = i + popoff
            ConstraintValue(i) = pConGA(Indx)
        Next i


        ' Both the objective and the constraints come from whatever the buffers hold for this
        ' member.
        objective = pObjGA(CallGA)


    End Sub
    ''' <summary>
    ''' The reverse transfer stores only the current constraints and objective for member CallGA.
    ''' The design genes in pDesignGA are left as the GA set them.
    ''' </summary>
    Private Sub TransferAppVarsToGA(ByRef CallGA As Integer)

        Dim i, Indx, popoff As Integer

        'Send the constraints to the GA
        popoff = (CallGA - 1) * NumConstraints
        ' Constraint values go to member CallGA's block; with no constraints nothing is written
        ' and only the objective is stored.
        For i = 1 To NumConstraints
            Indx = i + popoff
            pConGA(Indx) = ConstraintValue(i)
        Next i

        'Send the objective to the GA
        pObjGA(CallGA) = objective

    End Sub


End Module
