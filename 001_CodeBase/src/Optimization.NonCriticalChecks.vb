Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports ARROW.ARROWGlobals
Imports FArrayFunctions
Imports System.Math

Partial Module Optimization

#Region "Check Model Setup"
    ''' <summary>
    ''' Runs the non-critical setup checks and returns their results as a sum of flags: 1 for linked
    ''' pipes that differ from their link pipe, 2 for missing friction data sets, 4 for empty
    ''' constraint sets, 8 for control valves, 16 for check valves and 32 for relief valves. Each
    ''' check adds its flag at most once, so the sum decodes uniquely. For example, an empty
    ''' constraint set plus an unconstrained check valve returns 4 + 16 = 20. Returns 0 without
    ''' checking anything when no automated sizing is used. The dialog opens only when ShowInfoForm
    ''' is True and at least one flag is set.
    ''' </summary>
    Public Function CheckModelSetupNonCritical(ByRef PipeIndexFromRow() As Integer, ByRef JctIndexFromRow() As Integer, _
   ByRef ShowInfoForm As Boolean) As Integer
        'Perform a check on model setup issues that are not critical to running the calculator or optimizer.
        'PipeIndexFromRow and JctIndexFromRow are arrays [1 to NumPipes] and [1 to NumJcts] containing the
        'pipe or junction index for each row in the report.

        ' --- Do discrete pipes have a friction data set for each discrete size? ---

        ' --- Are Constraint Sets Empty? ---
        'A named constraint set is empty if it does not contain any parameter constraints.

        ' --- Do control valves have specified minimum dP constraint values? ---
        'If a control valve does not have a minimum dP constraint value, then the control
        '  valve will be allowed to "cheat" and take pressure to maintain the flow rate, even
        '  if it must add pressure.

        'Big trouble if the form is not declared.
        Dim MyInfoForm As New InfoForm

        '---- Dimension local variables ----
        Dim PipeIndex As Integer

        ' --- Ignore any errors during model checking ---
        If EXE_Mode = True Then On Error Resume Next

        'Only check for problems during the optimization
        If IsAutomatedSizingUsedAny() = False Then Exit Function

        Dim i As Integer
        Dim ElementName As String

        Dim c As Integer

        Dim j As Integer
        Dim k As Integer

        Dim p As Integer
        Dim pp As Integer 'General counters

        Dim LinkPipeIndex As Integer

        Dim OK3 As Boolean

        Dim AllValvesHaveProperConstraints As Boolean

        Dim ProbCount As Integer 'Counter for items with problems
        Dim ProcProb() As Integer

        'Combined problem code
        Dim ProblemCode As Integer

        Dim Pipe As CPipe
        Dim PipeMat As Integer
        Dim PipeSize As Integer
        Dim PipeType As Integer

        Dim DiscreteUsed As Boolean

        Dim FrictionSetUsedInModel As String

        Dim HaveAtLeastOneProblemInDiscreteDataSetCheck As Boolean

        Dim RowIndex As Integer

        Dim DataSet As Long

        Dim SaveCursor As System.Windows.Forms.Cursor

        'Turn off cursor
        SaveCursor = Cursor.Current
        ' The early exit above happens before this point, so the cursor only needs restoring on
        ' the path that reaches the end of the function.
        Cursor.Current = Cursors.WaitCursor

        ' Default result when no check finds anything.
        CheckModelSetupNonCritical = 0

        'Combined problem display
        Dim CPD As Boolean

        ' --- INitialize Problem Flags ---
        'Initialize all problem count to false
        CPD = False

        ' This array is indexed by pipe index from 1 to MaxPipeIndex, and element 0 is never set.
        ' Any nonzero value marks that pipe for the report.
        ReDim ProcProb(MaxPipeIndex)
        ProbCount = 0

        ' --- Check that Discrete Pipes in the Model Have the Same Starting Material, Size and Type as Their Link Pipes ---
        If OptimizationUse = OptimizationUseEnum.OptimizationUseOptimize Then
            ' Loop through the pipes to find those with link pipes in different materials.
            For i = 1 To MaxPipeIndex

                'Extract the current pipe from the data structure to save typing.
                With PipeObj(i)
                    If .IsPipeDiscreteOrDependent Then
                        If .LinkData > 0 Then
                            ' Get the index of the ultimate link pipe.
                            LinkPipeIndex = .GetUltimateLinkPipeIndex(False)
                            ' A result of zero or less means no ultimate link pipe was found, so
                            ' the pipe is skipped.
                            If LinkPipeIndex > 0 Then

                                'Check the optimization flags of the pipe and of the pipe to which it is linked.
                                If PipeObj(LinkPipeIndex).LinkData = -1 Or .OptimizeFlag <> 5 Then
                                    If PipeObj(LinkPipeIndex).OptimizeFlag = 5 Then

                                        'Check if the materials between the link pipes do not match.
                                        If .Material <> PipeObj(LinkPipeIndex).Material Then

                                            'At least one problem was found, so increment the problem count.
                                            ProbCount = ProbCount + 1
                                            'Set the flag to indicate that the current pipe has a different starting material
                                            '  from the pipes to which it is linked.
                                            ProcProb(i) = 1
                                        End If

                                        'Check if the pipe sizes do not match.
                                        If .Size <> PipeObj(LinkPipeIndex).Size Then

                                            'If a problem was not previously found then increment the problem count.
                                            If ProcProb(i) = 0 Then ProbCount = ProbCount + 1

                                            'Set the flag to indicate that the current pipe has a different starting size
                                            '  from the pipes to which it is linked.
                                            ProcProb(i) = 2
                                        End If

                                        'Check if the material types between the link pipes do not match.
                                        If .MaterialType <> PipeObj(LinkPipeIndex).MaterialType Then

                                            'If a problem was not previously found then increment the problem count.
                                            If ProcProb(i) = 0 Then ProbCount = ProbCount + 1
                                            'Set the flag to indicate that the current pipe has a different starting type
                                            '  from the pipes to which it is linked.
                                            ProcProb(i) = 4
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End With
            Next i

            ' ProbCount counts pipes, not mismatches. The checks above raise it only while
            ' ProcProb(i) is still 0, so a pipe differing in material, size and type counts once.
            ' ProcProb(i) keeps the last code written (1, 2 or 4), but the report only tests it
            ' for a value above 0.
            If ProbCount > 0 Then

                'Indicate that at least one of the items was in error. for all checks.
                CPD = True

                ' ------------- Set up the Info form ------------------------------------------------------
                'Set up the form to display the error messages.
                With MyInfoForm
                    'Set up the first few lines
                    If .LST_Info.Items.Count > 0 Then
                        ' Blank lines are added only when earlier sections already wrote text, so
                        ' the first section starts at the top of the list.
                        For p = 1 To 3
                            .LST_Info.AFTListAdd("")
                        Next p
                    End If

                    ' The help topic is set only if nothing set it before, so an earlier value is
                    ' kept.
                    If .HelpTopic = 0 Then
                        .HelpTopic = 2516
                    End If

                    .LST_Info.AFTListAdd("These pipes have a different starting material, size and")
                    .LST_Info.AFTListAdd("type than the pipe to which they are linked. This may cause")
                    .LST_Info.AFTListAdd("constraint violations and an infeasible design after they")
                    .LST_Info.AFTListAdd("are set to the values of the linked pipe when the optimizer")
                    .LST_Info.AFTListAdd("is started. You may want to reevaluate the linking or set")
                    .LST_Info.AFTListAdd("the starting material, size and type equal to the linked pipe.")

                    .LST_Info.AFTListAdd(" ")

                    'Add messages for optimizing pipes that have a different materials than the link pipe to which they are linked.
                    For i = 1 To MaxPipeIndex
                        ' The loop walks report rows and maps each row to a pipe index. Listed
                        ' pipes therefore follow report order, not pipe index order.
                        ' PipeIndexFromRow must cover rows 1 to MaxPipeIndex.
                        If ProcProb(PipeIndexFromRow(i)) > 0 Then

                            Pipe = PipeObj(PipeIndexFromRow(i))
                            With Pipe
                                ElementName = .NumberAndName(True, 3, False) + "   [" + .Material + ", " + .Size + ", " + .MaterialType + "]"

                                ' This is recomputed per listed pipe because LinkPipeIndex still
                                ' holds the value from the last pipe of the search loop.
                                LinkPipeIndex = Pipe.GetUltimateLinkPipeIndex(False)

                                ' The enclosing With block already holds its own reference to the
                                ' pipe, so clearing the variable here does not end it. The lines
                                ' below read only the link pipe.
                                Pipe = Nothing
                                With PipeObj(LinkPipeIndex)
                                    ElementName = ElementName + " vs " + "[P" + ToSTR(.Number) + ": " + .Material + _
                                      ", " + .Size + ", " + .MaterialType + "]"
                                End With
                            End With

                            .LST_Info.AFTListAdd(ElementName)
                        End If
                    Next i
                End With

                ' This flag is added only in OptimizationUseOptimize mode, because the link check
                ' runs only there.
                ProblemCode = ProblemCode + 1
            End If
        End If


        ' --- Check #4b. Checking for pipes in the model that do not have friction data sets for all 
        '       discrete pipe sizes if the model pipe is associated with a pipe size range set. ---

        HaveAtLeastOneProblemInDiscreteDataSetCheck = True
        ' When there are no pipe size range sets, this loop does not run and flag 2 is never
        ' added. PipeSizeRange must hold at least NumberOfProjectPipeSizeRanges entries.
        For j = 1 To NumberOfProjectPipeSizeRanges
            'Loop through the pipes to find those pipes in the model associated with the
            '   current pipe size range set.
            For i = 1 To MaxPipeIndex
                ' Only unlinked pipes (LinkData <= 0) that are discrete or dependent and name this
                ' range set are checked. The range set's sizes are compared against that pipe's
                ' own friction data set.
                If PipeObj(i).IsPipeDiscreteOrDependent = True And PipeObj(i).LinkData <= 0 And _
                  PipeObj(i).PipeSizeRangeName = PipeSizeRange(j).Name Then
                    'Get the friction data set name being used for the model pipes.
                    FrictionSetUsedInModel = PipeObj(i).RoughnessDB

                    'Loop through the discrete sizes of the pipe size range set.
                    For DataSet = 1 To PipeSizeRange(j).NumDiscreteSizes
                        'Get the material, size and type indexes of the current discrete pipe size
                        '  of the pipe size range set.
                        GetPipeMST(PipeSizeRange(j).Material, PipeSizeRange(j).DiscreteSizeList(DataSet).MSize, _
                          PipeSizeRange(j).DiscreteSizeList(DataSet).MType, PipeMat, PipeSize, PipeType)

                        ' A discrete size whose material, size or type index is not positive is
                        ' skipped without any report line.
                        If PipeMat > 0 And PipeSize > 0 And PipeType > 0 Then
                            'Check if the pipe has a friction data set that is the same as the one
                            '  being used in the model for all sizes of this pipe.

                            With PipeMaterialList(PipeMat).PipeSize(PipeSize).PipeType(PipeType)
                                ' The flag is reset for every discrete size, so each size is
                                ' judged on its own.
                                DiscreteUsed = False
                                'Check if the size range has a matching discrete pipe size.
                                For pp = 1 To .NumFrictionDataSets(-1, -1)
                                    'If the current discrete size of the pipe size range set has a matching
                                    '  friction data set name, then flag the data set as being found.
                                    If .FrictionDescription(pp) = FrictionSetUsedInModel Then
                                        ' The first matching description is enough, so the search
                                        ' stops here.
                                        DiscreteUsed = True
                                        Exit For
                                    End If
                                Next pp

                                'Check if the current discrete pipe size of the pipe size range set does not have
                                '  a matching friction data set name.
                                If DiscreteUsed = False Then
                                    'Create a problem description if this case is found.
                                    With MyInfoForm
                                        '--------- Set up the report window
                                        If HaveAtLeastOneProblemInDiscreteDataSetCheck Then
                                            ' This flag starts True and means no problem has been
                                            ' found yet. Clearing it on the first missing set
                                            ' writes the header once for all range sets and pipes,
                                            ' and it later triggers flag 2.
                                            HaveAtLeastOneProblemInDiscreteDataSetCheck = False

                                            'Set up the first few lines
                                            If .LST_Info.Items.Count > 0 Then
                                                For p = 1 To 3
                                                    .LST_Info.AFTListAdd("")
                                                Next p
                                            End If

                                            .LST_Info.AFTListAdd("The following range set pipe sizes do not have a friction data set")
                                            .LST_Info.AFTListAdd("corresponding to the set used in the pipes in the model. The")
                                            .LST_Info.AFTListAdd("optimization can still be run, but the default friction data set")
                                            .LST_Info.AFTListAdd("will be used for these range set sizes. This may influence the")
                                            .LST_Info.AFTListAdd("the optimization.")

                                            .LST_Info.AFTListAdd(" ")
                                        End If
                                        '---------

                                        ElementName = "Pipe Size Range Set: " + PipeSizeRange(j).Name + _
                                          ", Pipe Size: " + PipeSizeRange(j).DiscreteSizeList(DataSet).MSize + _
                                          " " + PipeSizeRange(j).DiscreteSizeList(DataSet).MType

                                        ' The lookup is made on the text without the pipe number.
                                        ' The pipe number is appended only to the line that
                                        ' actually gets added.
                                        ElementName = ElementName + ", Missing Friction Data Set: " + FrictionSetUsedInModel
                                        'Add element name only if it is not in the list.
                                        If Not ListItemAlreadyExists(.LST_Info, ElementName) Then
                                            ElementName = ElementName + ", Used By Pipe #" + ToSTR(PipeObj(i).Number)
                                            .LST_Info.AFTListAdd(ElementName)
                                        End If
                                    End With
                                End If
                            End With
                        End If
                    Next DataSet
                End If
            Next i
        Next j


        'Adjust the problem code.
        If HaveAtLeastOneProblemInDiscreteDataSetCheck = False Then
            ' Flag 2 is added once, however many sizes are missing.
            ProblemCode += 2
        End If


        ' --- Check #6. Check for constraint sets which have no specified constraint parameters ---
        'This is not actually a problem and may even be the intent of the user.

        Dim HaveNoEmptyConstraintSets As Boolean = True

        ' All four constraint managers share HaveNoEmptyConstraintSets, so the empty-set header
        ' appears once even when sets from several managers are listed. A set counts as empty only
        ' when NumConstraintParams is exactly 0.
        For p = 1 To PipeConstraints.NumConstraintSets
            'Check if the current constraint set has no constraint parameters.
            If PipeConstraints.ConstraintSet(p).NumConstraintParams = 0 Then
                With MyInfoForm
                    If HaveNoEmptyConstraintSets Then
                        HaveNoEmptyConstraintSets = False
                        'Set up the first few lines
                        If .LST_Info.Items.Count > 0 Then
                            For pp = 1 To 3
                                .LST_Info.AFTListAdd("")
                            Next pp
                        End If

                        'This report is not simply indented, it is a header describing the problem
                        '  indicating another few lines are required for readability.
                        .LST_Info.AFTListAdd("The following constraint sets are empty and will thus have no")
                        .LST_Info.AFTListAdd("impact on the optimization.")

                        .LST_Info.AFTListAdd(" ")
                    End If

                    .LST_Info.AFTListAdd("Pipe Constraint Set: " & PipeConstraints.ConstraintSet(p).SetName)
                End With
            End If
        Next p

        ' Same empty-set test for pump constraint sets, sharing the header written by the pipe
        ' loop.
        For p = 1 To PumpConstraints.NumConstraintSets
            'Check if the current constraint set has no constraint parameters.
            If PumpConstraints.ConstraintSet(p).NumConstraintParams = 0 Then
                With MyInfoForm
                    If HaveNoEmptyConstraintSets Then
                        HaveNoEmptyConstraintSets = False
                        'Set up the first few lines
                        If .LST_Info.Items.Count > 0 Then
                            For pp = 1 To 3
                                .LST_Info.AFTListAdd("")
                            Next pp
                        End If

                        'This report is not simply indented, it is a header describing the problem
                        '  indicating another few lines are required for readability.
                        .LST_Info.AFTListAdd("The following constraint sets are empty and will thus have no")
                        .LST_Info.AFTListAdd("impact on the optimization.")

                        .LST_Info.AFTListAdd(" ")
                    End If

                    .LST_Info.AFTListAdd("Pump Constraint Set: " & PumpConstraints.ConstraintSet(p).SetName)
                End With
            End If
        Next p

        ' Same empty-set test for control valve constraint sets.
        For p = 1 To CVConstraints.NumConstraintSets
            'Check if the current constraint set has no constraint parameters.
            If CVConstraints.ConstraintSet(p).NumConstraintParams = 0 Then
                With MyInfoForm
                    If HaveNoEmptyConstraintSets Then
                        HaveNoEmptyConstraintSets = False
                        'Set up the first few lines
                        If .LST_Info.Items.Count > 0 Then
                            For pp = 1 To 3
                                .LST_Info.AFTListAdd("")
                            Next pp
                        End If

                        'This report is not simply indented, it is a header describing the problem
                        '  indicating another few lines are required for readability.
                        .LST_Info.AFTListAdd("The following constraint sets are empty and will thus have no")
                        .LST_Info.AFTListAdd("impact on the optimization.")

                        .LST_Info.AFTListAdd(" ")
                    End If

                    .LST_Info.AFTListAdd("Control Valve Constraint Set: " & CVConstraints.ConstraintSet(p).SetName)
                End With
            End If
        Next p

        ' Same empty-set test for general junction constraint sets.
        For p = 1 To JctConstraints.NumConstraintSets
            'Check if the current constraint set has no constraint parameters.
            If JctConstraints.ConstraintSet(p).NumConstraintParams = 0 Then
                With MyInfoForm
                    If HaveNoEmptyConstraintSets Then
                        HaveNoEmptyConstraintSets = False
                        'Set up the first few lines
                        If .LST_Info.Items.Count > 0 Then
                            For pp = 1 To 3
                                .LST_Info.AFTListAdd("")
                            Next pp
                        End If

                        'This report is not simply indented, it is a header describing the problem
                        '  indicating another few lines are required for readability.
                        .LST_Info.AFTListAdd("The following constraint sets are empty and will thus have no")
                        .LST_Info.AFTListAdd("impact on the optimization.")

                        .LST_Info.AFTListAdd(" ")
                    End If

                    .LST_Info.AFTListAdd("General Junction Constraint Set: " & JctConstraints.ConstraintSet(p).SetName)
                End With
            End If
        Next p

        'Adjust the problem code.
        If HaveNoEmptyConstraintSets = 0 Then ProblemCode = ProblemCode + 4


        ' --- Check #7. Check that all control valves have a constraint on minimum dP, Cv or open percentage. ---

        'Reset the problem flags for the junctions.
        ReDim ProcProb(MaxJctIndex)
        ' ReDim without Preserve clears every flag, so pipe results from the first check do not
        ' carry over. The array is now indexed by junction index.
        ProbCount = 0

        For pp = 1 To MaxJctIndex
            ' Only junctions of type 9 are tested here, using their JControlValve data.
            If JctObj(pp).JctType = 9 Then
                With JctObj(pp).JControlValve
                    ' Valves of ValveType 3, and any valve whose junction has a nonzero
                    ' SpecialCondition, are never flagged.
                    If .ValveType <> 3 And JctObj(pp).SpecialCondition = 0 Then

                        'Initialize the flag to indicate that the valve has no proper constraint.
                        OK3 = True

                        'Check every junction constraint of the control valve.
                        For p = 1 To .NumConstraints

                            'Do a check if the constraint set exists.
                            'First, get the index of the constraint set in the constraint set manager.
                            c = CVConstraints.GetConstraintSetIndex(.ConstraintName(p))
                            ' A constraint name that does not resolve to a set (index 0 or less)
                            ' contributes nothing. A valve whose only constraints are unresolved
                            ' names is still flagged.
                            If c > 0 Then

                                'Loop through the parameters in the constraint set.
                                For k = 1 To CVConstraints.ConstraintSet(c).NumConstraintParams

                                    ' OK3 True means no qualifying constraint has been seen yet.
                                    ' Any parameter of type 102, 103, 108 or 111 in any of the
                                    ' valve's sets clears the flag.
                                    Select Case CVConstraints.ConstraintType(CVConstraints.ConstraintSet(c)(k))
                                        Case 102
                                            OK3 = False
                                        Case 103
                                            OK3 = False
                                        Case 108
                                            OK3 = False
                                        Case 111
                                            OK3 = False
                                    End Select
                                Next k
                            End If
                        Next p

                        'Set the problem array to 1 if the valve does not have a proper constraint.
                        If OK3 = True Then
                            ' Marks the valve for the report, and each flagged valve is counted
                            ' once.
                            ProcProb(pp) = 1
                            ProbCount = ProbCount + 1
                        End If
                    End If
                End With

            End If
        Next pp


        If ProbCount > 0 Then

            ' ------------- Set up the Info form ------------------------------------------------------
            'Set up the form to display the error messages.
            With MyInfoForm
                'Set up the first few lines
                If .LST_Info.Items.Count > 0 Then
                    For pp = 1 To 3
                        .LST_Info.AFTListAdd("")
                    Next pp
                End If

                .LST_Info.AFTListAdd("The following control valves do not have a constraint on minimum dP, ")
                .LST_Info.AFTListAdd("or do not have a constraint on maximum Cv or Open Percentage. " & AFTAppName & " will")
                .LST_Info.AFTListAdd("allow these valve to operate at a condition to maintain control, even if")
                .LST_Info.AFTListAdd("the control valve has to add pressure (negative dP). A constraint should")
                .LST_Info.AFTListAdd("be added to avoid allowing this condition to exist as a final optimized")
                .LST_Info.AFTListAdd("solution. Choose Control Valve Optimization from the Optimization menu to")
                .LST_Info.AFTListAdd("define a constraint. Apply the constraint for each junction in the Junction")
                .LST_Info.AFTListAdd("Properties window in the Optimization tab.")
                .LST_Info.AFTListAdd(" ")

                'Report the junctions that have a problem.
                For pp = 1 To MaxJctIndex
                    ' The report runs in row order through JctIndexFromRow, which must cover rows
                    ' 1 to MaxJctIndex.
                    If ProcProb(JctIndexFromRow(pp)) > 0 Then
                        .LST_Info.AFTListAdd(JctObj(JctIndexFromRow(pp)).NumberAndName(True, 1, False))
                    End If
                Next pp

            End With

            ProblemCode = ProblemCode + 8
        End If

        ' --- Check #8. Check that all check valves are constrained on flow in the upstream or downstream pipe. ---

        'Reset the problem flags for the junctions.
        ReDim ProcProb(MaxJctIndex)
        ' The flags are cleared again so control valve results do not show up in the check valve
        ' list.
        ProbCount = 0

        For pp = 1 To MaxJctIndex
            ' Only junctions of type 10 are tested here, and only those with SpecialCondition 0.
            If JctObj(pp).JctType = 10 Then
                If JctObj(pp).SpecialCondition = 0 Then
                    ' This is reset for each valve, so one constrained valve does not clear the
                    ' next.
                    AllValvesHaveProperConstraints = False

                    'Check in both upstream and downstream pipes of the current check valve.
                    For PipeIndex = 1 To 2
                        'Get the index of the pipe connecting to the current junction
                        RowIndex = JctObj(pp).PipeIndex(PipeIndex)

                        'Check if the pipe actually exists.
                        If RowIndex > 0 Then

                            ' RowIndex holds a pipe index taken from the junction's connection
                            ' list, which is why it indexes PipeObj directly.
                            With PipeObj(RowIndex)

                                'Loop through the constraints of the pipe.
                                For p = 1 To .NumConstraints
                                    'Do a check if the constraint set exists.
                                    'First, get the index of the constraint set in the constraint set manager.
                                    c = PipeConstraints.GetConstraintSetIndex(.ConstraintName(p))
                                    If c > 0 Then

                                        'Loop through the parameters in the constraint set.
                                        For k = 1 To PipeConstraints.ConstraintSet(c).NumConstraintParams
                                            ' A parameter of type 8 or 10 in a constraint set of
                                            ' either connected pipe satisfies the valve.
                                            Select Case PipeConstraints.ConstraintType(PipeConstraints.ConstraintSet(c)(k))
                                                Case 8
                                                    AllValvesHaveProperConstraints = True
                                                Case 10
                                                    AllValvesHaveProperConstraints = True
                                            End Select
                                        Next k
                                    End If
                                Next p

                            End With

                        End If

                        'Do not continue to the next pipe if the current pipe has a proper constraint set.
                        If AllValvesHaveProperConstraints Then Exit For
                    Next PipeIndex
                    ' The valve is flagged only when neither connected pipe supplied a type 8 or
                    ' 10 parameter.
                    If AllValvesHaveProperConstraints = False Then
                        ProcProb(pp) = 1
                        ProbCount = ProbCount + 1
                    End If
                End If
            End If
        Next pp


        If ProbCount > 0 Then

            ' ------------- Set up the Info form ------------------------------------------------------
            'Set up the form to display the error messages.
            With MyInfoForm
                'Set up the first few lines
                If .LST_Info.Items.Count > 0 Then
                    For pp = 1 To 3
                        .LST_Info.AFTListAdd("")
                    Next pp
                End If

                .LST_Info.AFTListAdd("The following check valves do not have a constraint on minimum flow set in")
                .LST_Info.AFTListAdd("the upstream or downstream pipe. " & AFTAppName & " will permit reverse flow through")
                .LST_Info.AFTListAdd("these valves during the automated sizing. A constraint should be added")
                .LST_Info.AFTListAdd("to the upstream or downstream pipe to avoid allowing this condition to")
                .LST_Info.AFTListAdd("exist as a final sized solution. Choose Pipe Sizing from the")
                .LST_Info.AFTListAdd("Sizing menu to define a constraint. Apply the constraint to the pipes")
                .LST_Info.AFTListAdd("in the Pipe Properties window in the Sizing tab.")
                .LST_Info.AFTListAdd(" ")

                'Report the junctions that have a problem.
                For pp = 1 To MaxJctIndex
                    If ProcProb(JctIndexFromRow(pp)) > 0 Then
                        .LST_Info.AFTListAdd(JctObj(JctIndexFromRow(pp)).NumberAndName(True, 1, False))
                    End If
                Next pp

            End With

            ProblemCode = ProblemCode + 16
        End If


        ' --- Check #9. Check that all relief valves are constrained on pressure in the upstream pipe. ---

        'Reset the problem flags for the junctions.
        ReDim ProcProb(MaxJctIndex)
        ' The flags are cleared again before the relief valve check.
        ProbCount = 0

        For pp = 1 To MaxJctIndex
            'Check if the current junction is a relief valve.
            If JctObj(pp).JctType = 21 Then
                'Check whether the current relief valve has the proper valve type and is not in a special condition.
                With JctObj(pp).JReliefValve
                    ' Only relief valves of ValveType 1 or 2 with SpecialCondition 0 are checked.
                    ' Only the pipe at connection 1 is examined, and the pipe at connection 2 is
                    ' not.
                    If (.ValveType = 1 Or .ValveType = 2) And JctObj(pp).SpecialCondition = 0 Then
                        AllValvesHaveProperConstraints = False

                        'Check the upstream index.
                        RowIndex = JctObj(pp).PipeIndex(1)

                        'Check if the pipe exists.
                        If RowIndex > 0 Then

                            With PipeObj(RowIndex)
                                'Loop through the constraints of the pipe.
                                For p = 1 To .NumConstraints
                                    'Do a check if the constraint set exists.
                                    'First, get the index of the constraint set in the constraint set manager.
                                    c = PipeConstraints.GetConstraintSetIndex(.ConstraintName(p))
                                    If c > 0 Then

                                        'Loop through the parameters in the constraint set.
                                        For k = 1 To PipeConstraints.ConstraintSet(c).NumConstraintParams
                                            ' Parameter types 17, 18, 26 or 29 in the upstream
                                            ' pipe's constraint sets satisfy the valve.
                                            Select Case PipeConstraints.ConstraintType(PipeConstraints.ConstraintSet(c)(k))
                                                Case 17
                                                    AllValvesHaveProperConstraints = True
                                                Case 18
                                                    AllValvesHaveProperConstraints = True
                                                Case 26
                                                    AllValvesHaveProperConstraints = True
                                                Case 29
                                                    AllValvesHaveProperConstraints = True
                                            End Select
                                        Next k
                                    End If

                                Next p
                            End With

                        End If
                        ' A missing upstream pipe (RowIndex 0 or less) leaves the flag False, so
                        ' such a valve is always reported.
                        If AllValvesHaveProperConstraints = False Then
                            ProcProb(pp) = 1
                            ProbCount = ProbCount + 1
                        End If
                    End If
                End With
            End If
        Next pp

        If ProbCount > 0 Then

            ' ------------- Set up the Info form ------------------------------------------------------
            'Set up the form to display the error messages.
            With MyInfoForm
                'Set up the first few lines
                If .LST_Info.Items.Count > 0 Then
                    For pp = 1 To 3
                        .LST_Info.AFTListAdd("")
                    Next pp
                End If

                .LST_Info.AFTListAdd("The following relief valves do not have a constraint on maximum pressure")
                .LST_Info.AFTListAdd("set in the upstream pipe. " & AFTAppName & " will permit the pressure upstream of these")
                .LST_Info.AFTListAdd("valves to be greater than the cracking pressure during the automated sizing.")
                .LST_Info.AFTListAdd("A constraint should be added to the upstream pipe to avoid allowing")
                .LST_Info.AFTListAdd("this condition to exist as a final sized solution. Choose Pipe Sizing")
                .LST_Info.AFTListAdd("from the Sizing menu to define a constraint. Apply the constraint")
                .LST_Info.AFTListAdd("to the pipes in the Pipe Properties window in the Sizing tab.")
                .LST_Info.AFTListAdd(" ")
                'Report the junctions that have a problem.
                For pp = 1 To MaxJctIndex
                    If ProcProb(JctIndexFromRow(pp)) > 0 Then
                        .LST_Info.AFTListAdd(JctObj(JctIndexFromRow(pp)).NumberAndName(True, 1, False))
                    End If
                Next pp

            End With

            ' Flag 32 is the highest, so the largest possible result is 63.
            ProblemCode = ProblemCode + 32
        End If

        'Only display this form if there is something to report
        If ProblemCode > 0 And ShowInfoForm = True Then

            'Turn the cursor back to the default state
            Cursor.Current = Cursors.Default

            With MyInfoForm
                .Text = "Model Diagnostics"

                'Set up the info form
                .LBL_Header.Text = "The following problems were found with this model:"
                ' ShowDialog below is modal, so the code after it runs only once the form is
                ' closed.
                .ShowData(0, 0, True)
            End With

            'Display the form
            MyInfoForm.ShowDialog()

        ElseIf ShowInfoForm = True Then
        End If

        ' This restores the cursor whether or not the form was shown.
        Cursor.Current = SaveCursor

        MyInfoForm.Dispose()

        ' The flag sum is returned even when ShowInfoForm is False, so callers can act on the
        ' results without the dialog.
        CheckModelSetupNonCritical = ProblemCode

    End Function  ' CheckModelSetupNonCritical

#End Region

End Module
