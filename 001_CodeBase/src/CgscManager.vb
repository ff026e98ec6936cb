' Holds the goal, variable and transient-table lists that a solver setup works from. Each list is
' a 1-based array whose slot 0 is unused, and whose public count field gives the last valid index.
' Items are appended by the Add functions and removed by moving the last item into the freed slot,
' so an index can change after a removal; the ID counters give each variable and goal an
' identifier that does not change. SaveAllData and ReadAllData write and read all three lists as
' keyed lines in one file section. Before solving, SetupSolver checks each applied item and the
' balance between goals and unlinked variables, then SetObjectIndices resolves tags to pipe and
' junction indexes that TransferSolverValuesToUser and SetupBoundsSolver depend on.
Option Strict Off
Option Explicit On

Friend Class CgscManager

    ''' <summary>
    ''' Count of variables and also the highest valid index into mvarVariableObj; AddVariable and
    ''' RemoveVariable keep the two in step, so writing this field directly would break the lookups
    ''' that bound their loops by it.
    ''' </summary>
    Public NumVariables As Integer 'local copy
    Private mvarVariableObj() As CgscVariable 'local copy
    ''' <summary>
    ''' Next identifier GetNextVaraibleIDToUse will hand out; it starts at 1 and is saved and
    ''' reloaded with the data so IDs keep increasing across sessions.
    ''' </summary>
    Private mvarNextVariableID As Integer 'local copy
    Public NumGoals As Integer 'local copy
    Private mvarGoalObj() As CgscGoal 'local copy
    Private mvarNextGoalID As Integer 'local copy
    Public NumTransientTables As Integer 'local copy
    Private mvarTransientTable() As CRawDataSet 'local copy

    ''' <summary>
    ''' Counts cached by SetupSolver; the NumApplied functions return these unless called with
    ''' Recalc set to True.
    ''' </summary>
    Private mvarNumAppliedUniqueVariables As Integer
    Private mvarNumAppliedGoals As Integer
    Private mvarNumAppliedVariables As Integer

    ''' <summary>
    ''' Linear search returning the 1-based index of the first applied variable matching all three
    ''' keys, or 0 when none does; variables whose Apply is False are never returned.
    ''' </summary>
    Function ActiveVariableIndex(ByRef LocalObjectType As Integer, ByRef LocalObjectTag As Integer, ByRef LocalParameterType As Integer) As Integer

        Dim TestVariableObj As CgscVariable
        Dim i As Integer

        ActiveVariableIndex = 0
        For i = 1 To NumVariables
            TestVariableObj = VariableObj(i)
            With TestVariableObj
                If .Apply Then If LocalObjectType = .ObjectType And LocalObjectTag = .ObjectTag And LocalParameterType = .ParameterType Then ActiveVariableIndex = i : Exit For
            End With
        Next i

    End Function

    Public Sub SetGSCStatus()
        On Error GoTo ErrHandler

        Dim GSCComplete As Boolean
        Dim ErrString As String

        'Modify the FormMDI menu item

        GSCComplete = True
        ' Goes through the shared GSCManager instance rather than Me, so the menu check and
        ' checklist item reflect that instance's data; CheckVariablesAndGoals returns False if any
        ' applied goal or variable fails its check.
        If Not GSCManager.CheckVariablesAndGoals(ErrString) Then GSCComplete = False

        FORMMDI.MnuGSCData.Checked = GSCComplete
        FORMMDI(ChecklistEnum.checkListGSCSettings) = GSCComplete

        Exit Sub
ErrHandler:
        ' Outside EXE_Mode, Resume re-runs the statement that raised the error; in EXE_Mode the
        ' error is reported with this method's name instead.
        If Not EXE_Mode Then Resume
        ReportError("CgscManager:SetGSCStatus")

    End Sub

    Public Sub ClearAllUnusedTags()

        Dim i As Integer
        Dim VarTag As Integer
        Dim TagFreeObj As Boolean

        On Error GoTo ErrHandler

        'Clear needs related tag
        i = 1
        ' Count-bounded Do loop instead of For, because RemoveGoal shrinks NumGoals during the
        ' scan.
        Do While i <= NumGoals
            With mvarGoalObj(i)
                Select Case .ObjectType
                    ' ObjectType 0 means the tag belongs to a pipe and any positive value to a
                    ' junction, the same split used by SetObjectIndices and ChangeObjTag.
                    Case Is = 0
                        VarTag = CInteger(.Object1Tag, False)
                        TagFreeObj = PipeTagRegister.IsTagOKToUse(VarTag)
                        ' A differential goal names two objects; the second tag is tested only
                        ' when the first is still in use, so the goal is dropped as soon as either
                        ' tag is free.
                        If Not TagFreeObj And .Differential Then VarTag = CInteger(.Object2Tag, False) : TagFreeObj = PipeTagRegister.IsTagOKToUse(VarTag)
                    Case Is > 0
                        VarTag = CInteger(.Object1Tag, False)
                        TagFreeObj = JctTagRegister.IsTagOKToUse(VarTag)
                        If Not TagFreeObj And .Differential Then VarTag = CInteger(.Object2Tag, False) : TagFreeObj = JctTagRegister.IsTagOKToUse(VarTag)
                End Select
            End With

            ' The index is not advanced after a removal, since RemoveGoal moves the last goal into
            ' slot i. With goals A, B, C and B's tag free, C moves to slot 2 and is tested on the
            ' next pass.
            If TagFreeObj Then RemoveGoal(i) Else i = i + 1
        Loop

        i = 1
        Do While i <= NumVariables
            With mvarVariableObj(i)
                Select Case .ObjectType
                    Case Is = 0
                        VarTag = .ObjectTag
                        TagFreeObj = PipeTagRegister.IsTagOKToUse(VarTag)
                    Case Is > 0
                        VarTag = .ObjectTag
                        TagFreeObj = JctTagRegister.IsTagOKToUse(VarTag)
                End Select
            End With

            If TagFreeObj Then RemoveVariable(i) Else i = i + 1
        Loop

        Exit Sub
ErrHandler:
        If Not EXE_Mode Then Resume
        ReportError("CgscManager:ClearAllUnusedTags")

    End Sub

    ''' <summary>
    ''' Returns the current ID and then advances the counter. Once the counter reaches
    ''' Integer.MaxValue it stops increasing, so that value is returned on every later call.
    ''' </summary>
    Public Function GetNextVaraibleIDToUse() As Integer

        GetNextVaraibleIDToUse = mvarNextVariableID
        If mvarNextVariableID < Integer.MaxValue Then mvarNextVariableID = mvarNextVariableID + 1

    End Function

    Public Function GetNextGoalIDToUse() As Integer

        GetNextGoalIDToUse = mvarNextGoalID
        If mvarNextGoalID < Integer.MaxValue Then mvarNextGoalID = mvarNextGoalID + 1

    End Function

    ''' <summary>
    ''' Linear search by stored VariableID; returns 0 when no variable has that ID, which callers
    ''' can treat as not found because valid indexes start at 1.
    ''' </summary>
    Public Function GetVariableIndexFromID(ByRef VarID As Integer) As Integer

        Dim i As Integer

        For i = 1 To NumVariables
            If mvarVariableObj(i).VariableID = VarID Then GetVariableIndexFromID = i : Exit Function
        Next i

        GetVariableIndexFromID = 0

    End Function


    ''' <summary>
    ''' Matches applied variables on tag and parameter type only, walking the shared GSCManager
    ''' instance; returns 0 if nothing matches, because the result is never assigned in that case.
    ''' </summary>
    Public Function GetVarIndexForJunction(ByRef JctTag As Integer, ByRef ParameterType As Integer) As Integer

        Dim j As Integer
        Dim Tobj As CgscVariable

        For j = 1 To GSCManager.NumVariables
            Tobj = GSCManager.VariableObj(j)
            With Tobj
                If .Apply Then
                    If .ObjectTag = JctTag Then
                        If .ParameterType = ParameterType Then
                            GetVarIndexForJunction = j
                            Exit For
                        End If
                    End If
                End If
            End With
        Next j

    End Function

    ''' <summary>
    ''' Same lookup as GetVariableIndexFromID but over goals, returning 0 when the ID is absent.
    ''' </summary>
    Public Function GetGoalIndexFromID(ByRef GoalID As Integer) As Integer

        Dim i As Integer

        For i = 1 To NumGoals
            If mvarGoalObj(i).GoalID = GoalID Then GetGoalIndexFromID = i : Exit Function
        Next i

        GetGoalIndexFromID = 0

    End Function

    ''' <summary>
    ''' Writes the lists in the order ReadAllData requests them back: variables, next variable ID,
    ''' goals, next goal ID, then transient tables, each item on a line keyed by its 1-based
    ''' position.
    ''' </summary>
    Public Sub SaveAllData(ByRef FileNum As Integer)

        Dim i As Integer
        Dim SepStr As String

        SepStr = GetSepTypeCharacter(sepTypeEnum.SepTypeComma)

        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[GSC DATA]")

        'Save Variable Managment System Data
        PrintLine(FileNum, "Number of Variables=" & ToSTR(NumVariables))
        For i = 1 To NumVariables
            ' Each line has the form "Variable #3= " followed by that object's BuildData text,
            ' which CgscVariable.ParseData turns back into an object on load.
            PrintLine(FileNum, "Variable #" & ToSTR(i) & "= " & mvarVariableObj(i).BuildData())
        Next i


        PrintLine(FileNum, "Next Variable ID=" & ToSTR(mvarNextVariableID))

        'Save Goal Managment System Data
        PrintLine(FileNum, "Number of Goals=" & ToSTR(NumGoals))
        For i = 1 To NumGoals
            PrintLine(FileNum, "Goal #" & ToSTR(i) & "= " & mvarGoalObj(i).BuildData())
        Next i

        PrintLine(FileNum, "Next Goal ID=" & ToSTR(mvarNextGoalID))

        'Save the transient data Sets

        PrintLine(FileNum, "Number of Transient Tables=" & ToSTR(NumTransientTables))
        For i = 1 To NumTransientTables
            ' The True flag is passed here and to ParseDataSetData on load, so a table is written
            ' and read back with the same setting.
            PrintLine(FileNum, "Table #" & ToSTR(i) & "= " & mvarTransientTable(i).BuildDataSetData(True))
        Next i

    End Sub

    ''' <summary>
    ''' Rebuilds the lists by appending new objects after zeroing each count. The old array slots
    ''' are not released first; AddVariable, AddGoal and AddTransientTable resize each array to the
    ''' count as it grows back.
    ''' </summary>
    Public Sub ReadAllData(ByRef FileNum As Integer, ByRef ErrLocation As String)
        On Error GoTo ErrHandler

        Dim TransNum As Integer
        Dim FileLine As Integer
        Dim MyVarPointer As Integer
        Dim ParseString As String
        Dim tempstring As String
        Dim LineLength As Integer
        Dim RecordLoc As Integer
        Dim i As Integer
        Dim NewRef As Integer

        FileLine = NORMAL_SCAN
        ErrLocation = ""
        i = 1

        'Read Variable Managment System Data
        NumVariables = 0

        tempstring = "Number of Variables"
        Call GetInputLine(tempstring, LineLength, ParseString, ErrLocation)
        ' When the count line has no text, TransNum keeps its current value instead of reading a
        ' number.
        If LineLength > 0 Then TransNum = CInteger(ParseString, False)
        For i = 1 To TransNum
            tempstring = "Variable #" & ToSTR(i)
            Call GetInputLine(tempstring, LineLength, ParseString, ErrLocation)
            ' Each stored item gets a fresh default object first, and ParseData then fills it from
            ' the saved text.
            MyVarPointer = AddVariable()
            mvarVariableObj(MyVarPointer).ParseData(ParseString)
        Next i

        ' Default for when the file has no "Next Variable ID" line: one past the loaded count, so
        ' 5 loaded variables give a next ID of 6.
        mvarNextVariableID = NumVariables + 1
        tempstring = "Next Variable ID"
        Call GetInputLine(tempstring, LineLength, ParseString, ErrLocation)
        If LineLength > 0 Then mvarNextVariableID = CInteger(ParseString, False)

        'Read Goal Managment System Data
        NumGoals = 0

        tempstring = "Number of Goals"
        Call GetInputLine(tempstring, LineLength, ParseString, ErrLocation)
        If LineLength > 0 Then TransNum = CInteger(ParseString, False)
        For i = 1 To TransNum
            tempstring = "Goal #" & ToSTR(i)
            Call GetInputLine(tempstring, LineLength, ParseString, ErrLocation)
            MyVarPointer = AddGoal()
            mvarGoalObj(MyVarPointer).ParseData(ParseString)
        Next i

        mvarNextGoalID = NumGoals + 1
        tempstring = "Next Goal ID"
        Call GetInputLine(tempstring, LineLength, ParseString, ErrLocation)
        If LineLength > 0 Then mvarNextGoalID = CInteger(ParseString, False)

        'Read Transient Dataset Data
        NumTransientTables = 0

        tempstring = "Number of Transient Tables"
        Call GetInputLine(tempstring, LineLength, ParseString, ErrLocation)
        If LineLength > 0 Then TransNum = CInteger(ParseString, False)
        For i = 1 To TransNum
            tempstring = "Table #" & ToSTR(i)
            Call GetInputLine(tempstring, LineLength, ParseString, ErrLocation)
            NewRef = AddTransientTable()
            ' RecordLoc is reset to 1 for every table and passed to ParseDataSetData, so each
            ' table is parsed starting from position 1 of its own line.
            RecordLoc = 1
            mvarTransientTable(NewRef).ParseDataSetData(ParseString, RecordLoc, True)
        Next i


        Exit Sub
ErrHandler:
        If Not EXE_Mode Then Resume

        ReportError("CgscManager:ReadAllData")


    End Sub

    ''' <summary>
    ''' Default property, so the manager can be indexed directly to reach a transient table;
    ''' out-of-range indexes, including 0, yield Nothing instead of raising an error.
    ''' </summary>
    Default Public ReadOnly Property TransientTable(ByVal Index As Integer) As CRawDataSet
        Get

            TransientTable = Nothing
            If Index > 0 And Index <= NumTransientTables Then TransientTable = mvarTransientTable(Index)

        End Get
    End Property

    Public ReadOnly Property VariableObj(ByVal Index As Integer) As CgscVariable
        Get

            VariableObj = Nothing
            If Index > 0 And Index <= NumVariables Then VariableObj = mvarVariableObj(Index)

        End Get
    End Property

    Public ReadOnly Property GoalObj(ByVal Index As Integer) As CgscGoal
        Get

            GoalObj = Nothing
            If Index > 0 And Index <= NumGoals Then GoalObj = mvarGoalObj(Index)

        End Get
    End Property

    ''' <summary>
    ''' Releases every variable, goal and transient table and zeroes the counts; the ID counters are
    ''' left unchanged.
    ''' </summary>
    Public Sub ClearAllData()

        ClearVariables()
        ClearGoals()
        ClearTransientTables()

    End Sub

    ''' <summary>
    ''' Runs every goal's and every variable's own setup even after a failure, passing the same
    ''' ErrorString each time, so one call can report several problems at once.
    ''' </summary>
    Public Function SetupSolver(ByRef ErrorString As String) As Boolean
        On Error GoTo ErrHandler

        Dim i As Integer

        ErrorString = ""
        SetupSolver = True
        For i = 1 To NumGoals
            If Not GoalObj(i).SetupSolver(ErrorString) Then SetupSolver = False
        Next i
        For i = 1 To NumVariables
            If Not VariableObj(i).SetupSolver(ErrorString) Then SetupSolver = False
        Next i

        ' Recalc is True so the cached counts are refreshed here; later calls with no argument
        ' return these values.
        mvarNumAppliedGoals = NumAppliedGoals(True)
        mvarNumAppliedUniqueVariables = NumAppliedUniqueVariables(True)
        mvarNumAppliedVariables = NumAppliedVariables(True)
        If mvarNumAppliedGoals <> mvarNumAppliedUniqueVariables Then
            ' The mismatch check is skipped when the testing-controls parameter equals 1.
            ' Otherwise, for example, 3 applied goals with 2 unlinked applied variables makes
            ' setup fail with that message.
            If Not Optimization.GSCData.DOTCtrlData(DOTCtrl_ItemIndex.JLIUTESTINGCONTROLS).ParamVal = 1 Then
                SetupSolver = False
                ErrorString = ErrorString & vbCrLf & "The number of applied goals " & AddParen(ToSTR(mvarNumAppliedGoals), False) & " and the number applied, unlinked variables " & AddParen(ToSTR(mvarNumAppliedUniqueVariables), False) & " do not match."
                ErrorString = ErrorString & " This may not yield a valid, unique result."
            End If
        End If

        ' Indices are resolved last, so the pipe and junction flags match the Apply states checked
        ' above.
        SetObjectIndices()

        Exit Function
ErrHandler:
        If Not EXE_Mode Then Resume
        ReportError("CgscGoal:SetupSolver")

    End Function

    ''' <summary>
    ''' Rebuilds the IsGSCVariable and IsGSCGoal flags on every junction and pipe from scratch, and
    ''' has each variable and goal resolve its tag to an object index.
    ''' </summary>
    Public Sub SetObjectIndices()
        On Error GoTo ErrHandler

        Dim i As Integer

        'Because we are only saving if an object is "used" I
        'will have to initialize every object before clearing
        'the entire Object

        For i = 1 To MaxJctIndex
            JctObj(i).IsGSCVariable = False
            JctObj(i).IsGSCGoal = False
        Next i
        For i = 1 To MaxPipeIndex
            PipeObj(i).IsGSCVariable = False
            PipeObj(i).IsGSCGoal = False
        Next i

        For i = 1 To NumVariables
            With VariableObj(i)
                .SetObjectIndices()
                ' Only applied variables whose tag resolved to an index above 0 mark an object; an
                ' unresolved tag leaves every flag False.
                If .Apply And .ObjectIndex > 0 Then
                    Select Case .ObjectType
                        Case Is > 0
                            JctObj(.ObjectIndex).IsGSCVariable = True
                        Case Is = 0
                            PipeObj(.ObjectIndex).IsGSCVariable = True
                    End Select
                End If
            End With
        Next i

        For i = 1 To NumGoals
            With GoalObj(i)
                .SetObjectIndices()
                ' Differential goals never set IsGSCGoal, even though they reference objects
                ' through both tags.
                If .Apply And Not .Differential And .ObjectIndex1 > 0 Then
                    Select Case .ObjectType
                        Case Is > 0
                            JctObj(.ObjectIndex1).IsGSCGoal = True
                        Case Is = 0
                            PipeObj(.ObjectIndex1).IsGSCGoal = True
                    End Select
                End If
            End With
        Next i

        Exit Sub
ErrHandler:
        If Not EXE_Mode Then Resume
        ReportError("CgscManager:SetObjectIndices")

    End Sub

    ''' <summary>
    ''' Goal tags are stored as strings and compared through CInt, while variable tags are integers;
    ''' a goal's second tag is changed only for differential goals, whose second tag is in use.
    ''' </summary>
    Public Sub ChangeObjTag(ByRef ObjType As Integer, ByRef OldTag As Integer, ByRef NewTag As Integer)
        On Error GoTo ErrHandler

        Dim i As Integer

        For i = 1 To NumGoals
            Select Case ObjType
                'Jctupdate
                Case Is = OBJ_TYPES.JUNCTION
                    With GoalObj(i)
                        If .ObjectType > 0 Then
                            ' Only goals whose kind matches ObjType are retagged, so a pipe and a
                            ' junction that share a tag number are kept apart.
                            If CInt(.Object1Tag) = OldTag Then
                                .Object1Tag = ToSTR(NewTag)
                            End If
                            If .Differential Then
                                If CInt(.Object2Tag) = OldTag Then
                                    .Object2Tag = ToSTR(NewTag)
                                End If
                            End If
                        End If
                    End With
                Case Is = OBJ_TYPES.PIPE
                    With GoalObj(i)
                        If .ObjectType = 0 Then
                            If CInt(.Object1Tag) = OldTag Then
                                .Object1Tag = ToSTR(NewTag)
                            End If
                            If .Differential Then
                                If CInt(.Object2Tag) = OldTag Then
                                    .Object2Tag = ToSTR(NewTag)
                                End If
                            End If
                        End If
                    End With
            End Select
        Next i

        ' Each kind of tag change retags the variables of its own kind.
        For i = 1 To NumVariables
            Select Case ObjType
                Case Is = OBJ_TYPES.JUNCTION
                    With VariableObj(i)
                        If .ObjectType > 0 And .ObjectTag = OldTag Then .ObjectTag = NewTag
                    End With
                Case Is = OBJ_TYPES.PIPE
                    With VariableObj(i)
                        If .ObjectType = 0 And .ObjectTag = OldTag Then .ObjectTag = NewTag
                    End With
            End Select
        Next i


        Exit Sub
ErrHandler:
        If Not EXE_Mode Then Resume
        ReportError("CgscManager:ChangeObjTag")

    End Sub

    ''' <summary>
    ''' Drops the references from the top down and zeroes the count; the array keeps its size until
    ''' the next AddGoal or RemoveGoal resizes it.
    ''' </summary>
    Private Sub ClearGoals()

        Dim i As Integer

        For i = NumGoals To 1 Step -1
            mvarGoalObj(i) = Nothing
        Next i
        NumGoals = 0

    End Sub

    Private Sub ClearVariables()

        Dim i As Integer

        For i = NumVariables To 1 Step -1
            mvarVariableObj(i) = Nothing
        Next i
        NumVariables = 0

    End Sub
    Private Sub ClearTransientTables()

        Dim i As Integer

        For i = NumTransientTables To 1 Step -1
            mvarTransientTable(i) = Nothing
        Next i
        NumTransientTables = 0

    End Sub
    ''' <summary>
    ''' IDs start at 1, leaving 0 free to mean not found in the index lookups.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        NumVariables = 0
        mvarNextVariableID = 1
        NumGoals = 0
        mvarNextGoalID = 1
        NumTransientTables = 0

    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Private Sub Class_Terminate_Renamed()

        ClearAllData()

    End Sub
    ''' <summary>
    ''' Appends a new default variable and returns its index, which is always the new NumVariables.
    ''' Slot 0 of the array stays unused.
    ''' </summary>
    Public Function AddVariable() As Integer


        NumVariables = NumVariables + 1

        ' ReDim Preserve sets the upper bound to the count, so the array length is always one more
        ' than the number of variables.
        ReDim Preserve mvarVariableObj(NumVariables)
        mvarVariableObj(NumVariables) = New CgscVariable

        AddVariable = NumVariables

    End Function

    Public Function AddGoal() As Integer


        NumGoals = NumGoals + 1

        ReDim Preserve mvarGoalObj(NumGoals)
        mvarGoalObj(NumGoals) = New CgscGoal
        AddGoal = NumGoals

    End Function

    Public Function AddTransientTable() As Integer


        NumTransientTables = NumTransientTables + 1

        ReDim Preserve mvarTransientTable(NumTransientTables)
        mvarTransientTable(NumTransientTables) = New CRawDataSet

        AddTransientTable = NumTransientTables

    End Function

    ''' <summary>
    ''' Removes by moving the last variable into Index, so the order is not kept and the last
    ''' variable's index changes. With 4 variables, removing 2 puts variable 4 in slot 2 and leaves
    ''' 3. No range check is done on Index.
    ''' </summary>
    Public Sub RemoveVariable(ByRef Index As Integer)

        mvarVariableObj(Index) = mvarVariableObj(NumVariables)
        'UPGRADE_NOTE: Object mvarVariableObj() may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mvarVariableObj(NumVariables) = Nothing
        NumVariables = NumVariables - 1
        ' When the last variable goes, the array itself becomes Nothing; AddVariable's ReDim
        ' Preserve then creates a new array.
        If NumVariables > 0 Then
            ReDim Preserve mvarVariableObj(NumVariables)
        Else
            'UPGRADE_NOTE: Object mvarVariableObj() may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            mvarVariableObj = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Same swap-with-last removal as RemoveVariable, used by ClearAllUnusedTags, which relies on
    ''' the moved goal landing at Index.
    ''' </summary>
    Public Sub RemoveGoal(ByRef Index As Integer)

        mvarGoalObj(Index) = mvarGoalObj(NumGoals)
        'UPGRADE_NOTE: Object mvarGoalObj() may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mvarGoalObj(NumGoals) = Nothing
        NumGoals = NumGoals - 1
        If NumGoals > 0 Then
            ReDim Preserve mvarGoalObj(NumGoals)
        Else
            'UPGRADE_NOTE: Object mvarGoalObj() may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
            mvarGoalObj = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Same swap-with-last removal for transient tables; a caller holding a table index must
    ''' refresh it after a removal.
    ''' </summary>
    Public Sub RemoveTransientTable(ByRef Index As Integer)

        mvarTransientTable(Index) = mvarTransientTable(NumTransientTables)
        'UPGRADE_NOTE: Object mvarTransientTable() may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        mvarTransientTable(NumTransientTables) = Nothing
        NumTransientTables = NumTransientTables - 1
        If NumTransientTables > 0 Then
            ReDim Preserve mvarTransientTable(NumTransientTables)
        Else
            mvarTransientTable = Nothing
        End If

    End Sub
    Private Sub SetTransientTablesToObjects()

    End Sub
    ''' <summary>
    ''' Without Recalc this returns the value cached by the last SetupSolver, which is 0 until
    ''' SetupSolver has run.
    ''' </summary>
    Public Function NumAppliedGoals(Optional ByRef Recalc As Boolean = False) As Integer
        If Not Recalc Then
            NumAppliedGoals = mvarNumAppliedGoals
        Else
            NumAppliedGoals = CalcNumAppliedGoals
        End If
    End Function
    Public Function NumAppliedUniqueVariables(Optional ByRef Recalc As Boolean = False) As Integer
        If Not Recalc Then
            NumAppliedUniqueVariables = mvarNumAppliedUniqueVariables
        Else
            NumAppliedUniqueVariables = CalcNumAppliedUniqueVariables
        End If
    End Function
    Public Function NumAppliedVariables(Optional ByRef Recalc As Boolean = False) As Integer
        If Not Recalc Then
            NumAppliedVariables = mvarNumAppliedVariables
        Else
            NumAppliedVariables = CalcNumAppliedVariables
        End If
    End Function

    Private Function CalcNumAppliedGoals() As Integer
        Dim i As Integer
        Dim TheCount As Integer
        TheCount = 0
        For i = 1 To NumGoals
            If GoalObj(i).Apply Then TheCount = TheCount + 1
        Next i
        CalcNumAppliedGoals = TheCount
    End Function
    Private Function CalcNumAppliedUniqueVariables() As Integer
        Dim i As Integer
        Dim TheCount As Integer
        TheCount = 0
        For i = 1 To NumVariables
            ' A variable counts as unique only when applied and its LinkTag is 0; SetupSolver
            ' compares this count with the applied goals.
            If VariableObj(i).Apply And VariableObj(i).LinkTag = 0 Then TheCount = TheCount + 1
        Next i
        CalcNumAppliedUniqueVariables = TheCount
    End Function
    Private Function CalcNumAppliedVariables() As Integer
        Dim i As Integer
        Dim TheCount As Integer
        TheCount = 0
        For i = 1 To NumVariables
            If VariableObj(i).Apply Then TheCount = TheCount + 1
        Next i
        CalcNumAppliedVariables = TheCount
    End Function

    ''' <summary>
    ''' Only applied goals are initialized; goals whose Apply is False keep their current state.
    ''' </summary>
    Public Sub InitializeGoals()

        Dim i As Integer

        On Error GoTo ErrHandler

        For i = 1 To NumGoals
            If GoalObj(i).Apply Then GoalObj(i).InitializeGoal()
        Next i

        Exit Sub
ErrHandler:
        If Not EXE_Mode Then Resume
        ReportError("CgscManager:InitializeGoals")

    End Sub

    ''' <summary>
    ''' Applied goals are checked against their first object and, if differential, their second.
    ''' Every failure appends to ErrorString and the scan continues, so the result is False if any
    ''' single check failed.
    ''' </summary>
    Public Function CheckVariablesAndGoals(ByRef ErrorString As String) As Boolean

        Dim i As Integer

        On Error GoTo ErrHandler

        ErrorString = ""
        CheckVariablesAndGoals = True
        For i = 1 To NumGoals
            With GoalObj(i)
                If .Apply Then
                    If Not .CheckGoal(ErrorString, .ObjectIndex1, .Object1Tag) Then CheckVariablesAndGoals = False
                    If .Differential Then
                        If Not .CheckGoal(ErrorString, .ObjectIndex2, .Object2Tag) Then CheckVariablesAndGoals = False
                    End If
                End If
            End With
        Next i
        For i = 1 To NumVariables
            With VariableObj(i)
                If .Apply Then
                    If Not .CheckVariable(ErrorString) Then CheckVariablesAndGoals = False
                End If
            End With
        Next i


        Exit Function
ErrHandler:
        If Not EXE_Mode Then Resume
        ReportError("CgscManager:CheckVariablesAndGoals")


    End Function
    ''' <summary>
    ''' Passes the same fixed arguments, 0 and False, to every applied variable and goal; items
    ''' whose Apply is False are not touched.
    ''' </summary>
    Public Sub UpdateFinalValues()

        Dim i As Integer

        For i = 1 To NumVariables
            With VariableObj(i)
                If .Apply Then .SetVariableValueSolver(0, False)
            End With
        Next i
        For i = 1 To NumGoals
            With GoalObj(i)
                If .Apply Then .SetGoalValueSolver(0, False)
            End With
        Next i


    End Sub
    ''' <summary>
    ''' Depends on ObjectIndex having been resolved by SetObjectIndices. Positive ObjectType sends
    ''' values to the junction and any other type to the pipe, tagged as GSC solver values.
    ''' </summary>
    Public Sub TransferSolverValuesToUser(Optional ByRef ResetFlag As Boolean = False)
        Dim i As Integer
        For i = 1 To NumVariables
            With VariableObj(i)
                If .Apply Then
                    If .ObjectType > 0 Then
                        JctObj(.ObjectIndex).TransferSolverValuesToUser(solverValueTypeEnum.solverValueTypeGSC, .ParameterType, ResetFlag)
                    Else
                        PipeObj(.ObjectIndex).TransferSolverValuesToUser(solverValueTypeEnum.solverValueTypeGSC, .ParameterType, ResetFlag)
                    End If
                End If
            End With
        Next i
    End Sub

    Public Sub SetupBoundsSolver()
        '-----------------------------------------------------------------------------
        'Purpose:
        'Called when solver first begins - initialized the bounds values
        '-----------------------------------------------------------------------------

        Dim i As Integer

        On Error GoTo ErrHandler

        'Initialize value fields
        SetObjectIndices()

        'Assuming that bounds data are stored as variable objects, initialize the bound values
        For i = 1 To NumVariables
            With VariableObj(i)
                ' Bounds are set up only for applied variables, after the SetObjectIndices call
                ' above has resolved their object indexes.
                If VariableObj(i).Apply Then .SetupBoundsSolver()
            End With
        Next i
        Exit Sub
ErrHandler:
        If Not EXE_Mode Then Resume
        ReportError("CgscManager:SetupBoundsSolver")

    End Sub
End Class
