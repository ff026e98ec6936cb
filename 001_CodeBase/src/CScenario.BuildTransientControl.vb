' Lets a scenario write its stored input sections to an open file, set its own defaults when
' created, keep its junction and pipe tag lists in step when objects are removed or retagged, read
' transient control values through READMOD, and copy transient settings from its parent. Each
' writer emits a bracketed header followed by "Name= value" lines taken from parallel 1-based name
' and line arrays, and skips the section entirely when it holds no lines. Junctions and pipes are
' kept twice: the standard arrays pair each tag with a comma-separated data string and a done
' flag, while the "total" arrays pair each tag with a name (and, for junctions, a type). Removal
' and tag changes first locate an entry with FindScenarioArrayIndex and then update both sets of
' arrays.
Option Strict Off
Option Explicit On

Partial Friend Class CScenario

    ''' <summary>
    ''' Writes the stored VR section for this scenario; FileNum must already be open for output,
    ''' since PrintLine writes to it directly.
    ''' </summary>
    Public Sub WriteScenarioVRControl(ByRef FileNum As Int32, ByRef [ScenarioNum] As Int32)

        ' In EXE mode a failing statement is skipped and execution carries on with the next line,
        ' so a partial section can still be written; outside EXE mode errors propagate to the
        ' caller.
        If EXE_Mode Then On Error Resume Next

        Dim V As String
        Dim Vndx As Int32

        ' With no stored lines nothing is written, not even the header or the blank separator
        ' line.
        If mvarNumVRLines = 0 Then Exit Sub

        ' Scenario 1 takes the plain section header; later scenarios append their number and name
        ' and close the bracket here, giving the same "[... -- SCENARIO #n -- Name]" form the
        ' other writers build by hand.
        If ScenarioNum = 1 Then
            V = COMPDATA.DatabaseObj(1).GetDBSectionHeader(10, False)
        Else
            V = COMPDATA.DatabaseObj(1).GetDBSectionHeader(10, True) & " -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If
        ' A blank line separates this section from whatever was written before it.
        PrintLine(FileNum, "")
        PrintLine(FileNum, V)
        For Vndx = 1 To mvarNumVRLines
            ' Lines are rebuilt as name, "= ", value, so each stored value is written back exactly
            ' as kept, with a single space after the equals sign.
            V = mvarVRDataName(Vndx) & "= " & mvarVRDataLine(Vndx)
            PrintLine(FileNum, V)
        Next Vndx

    End Sub

    ''' <summary>
    ''' Same layout as the VR writer, but the header text is a literal rather than one fetched from
    ''' the database object.
    ''' </summary>
    Public Sub WriteScenarioDBConnects(ByRef FileNum As Int32, ByRef [ScenarioNum] As Int32)

        If EXE_Mode Then On Error Resume Next

        Dim V As String
        Dim DBcndx As Int32

        If mvarNumDBConnectionLines = 0 Then Exit Sub

        If ScenarioNum = 1 Then
            V = "[DATABASE CONNECTIONS]"
        Else
            V = "[DATABASE CONNECTIONS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If
        PrintLine(FileNum, "")
        PrintLine(FileNum, V)
        For DBcndx = 1 To mvarNumDBConnectionLines
            V = mvarDBConnectionName(DBcndx) & "= " & mvarDBConnectionLine(DBcndx)
            PrintLine(FileNum, V)
        Next DBcndx

    End Sub

    ''' <summary>
    ''' Unlike the section writers this has no header and no empty check: with zero pipes it still
    ''' writes "NumberOfPipes= 0", and each pipe's stored data string goes out unchanged, one per
    ''' line.
    ''' </summary>
    Public Sub WriteScenarioPipeData(ByRef FileNum As Int32)

        If EXE_Mode Then On Error Resume Next

        Dim Pndx As Int32

        PrintLine(FileNum, "NumberOfPipes= " & ToSTR(NumScenarioPipes))
        For Pndx = 1 To NumScenarioPipes
            PrintLine(FileNum, mvarScenarioPipeData(Pndx))
        Next Pndx

    End Sub

    ''' <summary>
    ''' Clears both junction delta counts while giving each array upper bound 5, so there is spare
    ''' room ahead of the first additions even though the counts say empty.
    ''' </summary>
    Private Sub SetJctDeltaDefaults()

        If EXE_Mode Then On Error Resume Next

        NumParentJctDeltas = 0
        ReDim ParentJctDeltas(5)
        NumScenarioJctDeltas = 0
        ReDim ScenarioJctDeltas(5)

    End Sub

    ''' <summary>
    ''' Sets per-scenario option defaults; the checklist entries use -1 and 0, the VB values of True
    ''' and False.
    ''' </summary>
    Private Sub SetOtherSettingDefaults()

        If EXE_Mode Then On Error Resume Next

        ScenarioChecklist(0) = -1
        ScenarioChecklist(1) = -1
        ScenarioChecklist(2) = 0
        ScenarioChecklist(3) = 0
        ScenarioChecklist(8) = 0 'xts
        ScenarioChecklist(5) = 0 'ansys
        ScenarioChecklist(4) = -1
        ScenarioChecklist(6) = -1
        ScenarioChecklist(7) = 0 'xcl/xoss

        ' Each default below depends on the matching global enabled flag, so a new scenario picks
        ' the richest mode that is currently available.
        If XTSEnabled = True Then
            ScenarioAnalysisType = 2
        Else
            ScenarioAnalysisType = 1
        End If

        If GSCEnabled = True Then
            ScenarioGscAccess = 2
        Else
            ScenarioGscAccess = 0
        End If

        If SSLEnabled = True Then
            ScenarioSSLModel = 2
        Else
            ScenarioSSLModel = 0
        End If

        ' ANSEnabled is checked before APSEnabled, so when both are set the design type is 3.
        If ANSEnabled = True Then
            ScenarioSizingDesignType = 3
        ElseIf APSEnabled = True Then
            ScenarioSizingDesignType = 2
        Else
            ScenarioSizingDesignType = 1
        End If

        ' The cost calculation mode is reset only for design type 1; for types 2 and 3 it keeps
        ' whatever value it already held.
        If ScenarioSizingDesignType = 1 Then
            ScenarioCostCalcMode = 0
        End If

        mvarScenarioOutputFileName = ""
        ScenarioLastWorkspaceXValue = 0.0F
        ScenarioLastWorkspaceYValue = 0.0F
        ScenarioLastZoom = 1.0F
        ScenarioBackgroundPicturePath = ""

        mvarParentBackgroundPicturePath = ""

    End Sub

    Public Sub WriteScenarioSettings(ByRef FileNum As Int32, ByRef [ScenarioNum] As Int32)

        If EXE_Mode Then On Error Resume Next

        Dim V As String
        Dim Sndx As Int32

        If mvarNumSettingsLines = 0 Then Exit Sub

        If ScenarioNum = 1 Then
            V = "[SETTINGS]"
        Else
            V = "[SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If
        PrintLine(FileNum, "")
        PrintLine(FileNum, V)
        For Sndx = 1 To mvarNumSettingsLines
            V = mvarSettingsDataName(Sndx) & "= " & mvarSettingsDataLine(Sndx)
            PrintLine(FileNum, V)
        Next Sndx

    End Sub


    ''' <summary>
    ''' Runs once from New and gives every settings structure its default values while setting each
    ''' matching line count to 0, so the writers above emit nothing until lines are loaded.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()

        'This is called when an instance of this class is created.
        'AKA a scenario is created....so it should set the defaults
        'needed when a scenario is created, including all data
        'structure UDT's
        If EXE_Mode Then On Error Resume Next

        DisconnectedFlag = False
        ReadOnlyScenarioFlag = 0
        ScenarioTypeFlag = 0 'steady state is default
        OutputDisplayOrder = 0
        OutputDisplayColor = System.Drawing.Color.White

        'Sets the solution control for the scenario to default values
        LoadSolutionCtrlPrefDefaults(mvarScenarioSolutionCtrl)

        SetOtherSettingDefaults()

        'set the main Settings struture to the defaults
        mvarNumSettingsLines = 0

        'Sets the system properties to the defaults
        LoadSysDataDefaults(ScenarioSysProps)
        mvarNumSysPropLines = 0

        'build the fluid group applied collection
        mvarParentFluidGroupApplied = New CDynArray
        ' Parent and scenario collections are separate CDynArray instances, so filling one does
        ' not change the other.
        ScenarioFluidGroupApplied = New CDynArray

        'Sets the output data defaults to none (ONLY IF OUTPUT IS NOT
        'BEING IMPORTED!!!!!)
        LoadOutputPrefDefaults(ScenarioOutputData, objtypesEnum.objtypeBoth, True)

        'Set up initial jctdelta array
        SetJctDeltaDefaults()
        mvarNumOutputLines = 0

        LoadTransientControlDefaults(ScenarioTransientControlData)
        mvarNumTransientControlLines = 0

        ' VR settings are reset through GRAPHICS and the optimization and goal-seek structures
        ' through Optimization; the goal-seek control uses the same loader as the optimizer
        ' control, but with different flags.
        GRAPHICS.ResetVRSettings(ScenarioVRData)
        mvarNumVRLines = 0

        Optimization.LoadOptControlDefaults(ScenarioOptCtrl, False, False, False)
        mvarNumOptCtrlLines = 0

        Optimization.LoadCostSettingsDefaults(ScenarioCostSettings)
        mvarNumCostSettingsLines = 0

        Optimization.LoadOptControlDefaults(ScenarioGSCCtrl, True, False, True)
        mvarNumGSCCtrlLines = 0
        mvarParentGSCGoals = New CDynArray
        mvarParentGSCVariables = New CDynArray
        ScenarioGSCGoals = New CDynArray
        ScenarioGSCVariables = New CDynArray

        NumScenarioJcts = 0
        NumScenarioPipes = 0

        NumScenarioJctsTotal = 0
        NumScenarioPipesTotal = 0

        Notes = ""

        mvarNumArchiveSets = 0

        mvarNumDBConnectionLines = 0

        ' A freshly built scenario counts as saved, so creating one alone does not mark unsaved
        ' changes.
        ScenarioDataSavedFlag = True
        IncludeInBatchFile = False

    End Sub

    Public Sub New()
        MyBase.New()

        ' Any exception raised during initialization is caught and discarded, so construction
        ' always returns; steps after the one that threw are not run.
        Try
            Class_Initialize_Renamed()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Linear search returning the first 1-based position whose tag equals ObjTag, or 0 when
    ''' nothing matches or ObjType/ArrayType is not 1 or 2 / 0 or 1. Example: junction tags (4, 9,
    ''' 7) searched for 9 return 2.
    ''' </summary>
    Public Function FindScenarioArrayIndex(ByRef ObjType As Int32, ByRef ObjTag As Int32, Optional ByRef ArrayType As Int32 = 0) As Int32
        If EXE_Mode Then On Error Resume Next
        ' ArrayType:
        '   0 -> standard (mvar) arrays
        '   1 -> total (mvar "total") arrays


        If ArrayType = 0 Then
            If ObjType = 1 Then
                For INdx As Integer = 1 To NumScenarioJcts
                    If mvarScenarioJctTags(INdx) = ObjTag Then
                        FindScenarioArrayIndex = INdx
                        Exit Function
                    End If
                Next INdx
            ElseIf ObjType = 2 Then
                For INdx As Integer = 1 To NumScenarioPipes
                    If mvarScenarioPipeTags(INdx) = ObjTag Then
                        FindScenarioArrayIndex = INdx
                        Exit Function
                    End If
                Next INdx
            End If
        ElseIf ArrayType = 1 Then
            If ObjType = 1 Then
                For INdx As Integer = 1 To NumScenarioJctsTotal
                    If mvarScenarioJctTagsTotal(INdx) = ObjTag Then
                        FindScenarioArrayIndex = INdx
                        Exit Function
                    End If
                Next INdx
            ElseIf ObjType = 2 Then
                For INdx As Integer = 1 To NumScenarioPipesTotal
                    If mvarScenarioPipeTagsTotal(INdx) = ObjTag Then
                        FindScenarioArrayIndex = INdx
                        Exit Function
                    End If
                Next INdx
            End If
        End If

        ' Reached only when no loop found a match, so 0 means "not present" to every caller.
        FindScenarioArrayIndex = 0

    End Function

    ''' <summary>
    ''' Removes one junction (ObjType 1) or pipe (ObjType 2) from both the standard and the total
    ''' arrays; a tag absent from one set is simply skipped there.
    ''' </summary>
    Public Sub RemoveScenarioJctPipe(ByRef ObjType As Int32, ByRef ObjTag As Int32)

        If EXE_Mode Then On Error Resume Next

        Dim JPndx As Int32, I As Int32

        'check the standard arrays first
        JPndx = FindScenarioArrayIndex(ObjType, ObjTag)

        If JPndx > 0 Then
            If ObjType = 1 Then
                ' Standard arrays remove by moving the last entry into the vacated slot, so order
                ' is not kept. Example: tags (4, 9, 7) with 9 removed become (4, 7), with 7's data
                ' and done flag moved along with its tag.
                mvarScenarioJctTags(JPndx) = mvarScenarioJctTags(NumScenarioJcts)
                mvarScenarioJctData(JPndx) = mvarScenarioJctData(NumScenarioJcts)
                mvarScenarioJctDone(JPndx) = mvarScenarioJctDone(NumScenarioJcts)
                NumScenarioJcts = NumScenarioJcts - 1
                ' When the count drops to 0 the arrays keep their old size; only the count marks
                ' them empty.
                If NumScenarioJcts > 0 Then
                    ReDim Preserve mvarScenarioJctTags(NumScenarioJcts)
                    ReDim Preserve mvarScenarioJctData(NumScenarioJcts)
                    ReDim Preserve mvarScenarioJctDone(NumScenarioJcts)
                End If
            ElseIf ObjType = 2 Then
                mvarScenarioPipeTags(JPndx) = mvarScenarioPipeTags(NumScenarioPipes)
                mvarScenarioPipeData(JPndx) = mvarScenarioPipeData(NumScenarioPipes)
                mvarScenarioPipeDone(JPndx) = mvarScenarioPipeDone(NumScenarioPipes)
                NumScenarioPipes = NumScenarioPipes - 1
                If NumScenarioPipes > 0 Then
                    ReDim Preserve mvarScenarioPipeTags(NumScenarioPipes)
                    ReDim Preserve mvarScenarioPipeData(NumScenarioPipes)
                    ReDim Preserve mvarScenarioPipeDone(NumScenarioPipes)
                End If
            End If
        End If

        'now check the total arrays

        JPndx = FindScenarioArrayIndex(ObjType, ObjTag, 1)  'included optional parameter "1" to act on the total arrays

        If JPndx > 0 Then
            If ObjType = 1 Then
                ' Total arrays remove by shifting every later entry down one place, so the
                ' remaining order is kept. Example: (4, 9, 7) with 9 removed becomes (4, 7) with
                ' names and junction types shifted in step.
                For I = JPndx + 1 To NumScenarioJctsTotal
                    mvarScenarioJctTagsTotal(I - 1) = mvarScenarioJctTagsTotal(I)
                    mvarScenarioJctNameTotal(I - 1) = mvarScenarioJctNameTotal(I)
                    mvarScenarioJctTypeTotal(I - 1) = mvarScenarioJctTypeTotal(I)
                Next I
                NumScenarioJctsTotal = NumScenarioJctsTotal - 1
                ' Here the arrays are resized even when the count reaches 0, leaving only element
                ' 0.
                ReDim Preserve mvarScenarioJctTagsTotal(NumScenarioJctsTotal)
                ReDim Preserve mvarScenarioJctNameTotal(NumScenarioJctsTotal)
                ReDim Preserve mvarScenarioJctTypeTotal(NumScenarioJctsTotal)
            ElseIf ObjType = 2 Then
                For I = JPndx + 1 To NumScenarioPipesTotal
                    mvarScenarioPipeTagsTotal(I - 1) = mvarScenarioPipeTagsTotal(I)
                    mvarScenarioPipeNameTotal(I - 1) = mvarScenarioPipeNameTotal(I)
                Next I
                NumScenarioPipesTotal = NumScenarioPipesTotal - 1
                ReDim Preserve mvarScenarioPipeTagsTotal(NumScenarioPipesTotal)
                ReDim Preserve mvarScenarioPipeNameTotal(NumScenarioPipesTotal)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Retags an object in both array sets; in the standard arrays the tag stored inside the data
    ''' string is rewritten as well, so the tag array and the data string agree.
    ''' </summary>
    Public Sub ChangeScenarioJctPipe(ByRef ObjType As objtypesEnum, ByRef OldTag As Int32, ByRef NewTag As Int32, ByRef ObjName As String, ByRef JctType As Int32)

        If EXE_Mode Then On Error Resume Next
        Dim INdx As Int32

        'check the standard arrays first
        INdx = FindScenarioArrayIndex(ObjType, OldTag)

        If INdx > 0 Then
            If ObjType = objtypesEnum.objtypeJct Then
                mvarScenarioJctTags(INdx) = NewTag
            ElseIf ObjType = objtypesEnum.objtypePipe Then
                mvarScenarioPipeTags(INdx) = NewTag
            End If
            ' Must run after the index is found with OldTag, since the data string is located by
            ' that same index.
            ChangeTagInDataString(ObjType, INdx, OldTag, NewTag)
        End If

        'now check the total arrays
        INdx = FindScenarioArrayIndex(ObjType, OldTag, 1)  'included optional parameter "1" to change the tag in the total arrays
        ' OldTag 0 with no entry in the total arrays is treated as a new object: it is appended
        ' with its name (and junction type; pipes pass 0) and nothing further is done.
        If OldTag = 0 And INdx = 0 Then
            If ObjType = objtypesEnum.objtypeJct Then
                AddTagNameToList(ObjType, NewTag, ObjName, JctType)
            ElseIf ObjType = objtypesEnum.objtypePipe Then
                AddTagNameToList(ObjType, NewTag, ObjName, 0)
            End If
            Exit Sub
        End If

        ' An existing total entry gets only its tag replaced; its name and type stay as they were.
        ' A nonzero OldTag that is not present changes nothing here.
        If INdx > 0 Then
            'if the object is in the arrays alread, just change it to the new tag
            'and do not change the name.
            If ObjType = objtypesEnum.objtypeJct Then
                mvarScenarioJctTagsTotal(INdx) = NewTag
            ElseIf ObjType = objtypesEnum.objtypePipe Then
                mvarScenarioPipeTagsTotal(INdx) = NewTag
            End If
        End If

    End Sub

    ''' <summary>
    ''' Replaces the tag field inside a comma-separated data string: the first field for pipes, the
    ''' second for junctions.
    ''' </summary>
    Private Sub ChangeTagInDataString(ByRef ObjType As Int32, ByRef ObjIndex As Int32, ByRef OldTag As Int32, ByRef NewTag As Int32)

        If EXE_Mode Then On Error Resume Next

        Dim DATA As String
        Dim CommaNdx1, CommaNdx2 As Int32

        If ObjType = 1 Then
            DATA = mvarScenarioJctData(ObjIndex)
        ElseIf ObjType = 2 Then
            DATA = mvarScenarioPipeData(ObjIndex)
        End If

        ' A "DELETED" prefix is skipped by starting the field search at character 9, past the
        ' seven letters and the character after them.
        If Left(DATA, 7) = "DELETED" Then
            CommaNdx2 = 9
        Else
            CommaNdx2 = 1
        End If
        ' CommaNdx2 marks where the tag field starts and CommaNdx1 the comma that ends it.
        CommaNdx1 = InStr(CommaNdx2, DATA, ",")
        ' For junctions the tag is the second field, so the start moves past the first comma and
        ' the end becomes the next comma. Example: "5,12,xyz" gives start 3 and end 5.
        If ObjType = 1 Then
            CommaNdx2 = CommaNdx1 + 1 'second comma
            CommaNdx1 = InStr(CommaNdx2, DATA, ",")
        End If
        Dim NewDataStr As String = ""
        ' Keeps everything before the tag field; when the field starts at position 1 there is
        ' nothing to keep.
        If CommaNdx2 > 1 Then
            NewDataStr = Left(DATA, CommaNdx2 - 1)
        End If
        ' The tail keeps the closing comma onward. Pipe "12,abc" with new tag 20: end 3, tail
        ' length 6-3+1 = 4, result "20,abc"; junction "5,12,xyz" becomes "5," & "20" & ",xyz".
        NewDataStr = NewDataStr & ToSTR(NewTag) & Right(DATA, Len(DATA) - CommaNdx1 + 1)

        If ObjType = 1 Then
            mvarScenarioJctData(ObjIndex) = NewDataStr
        ElseIf ObjType = 2 Then
            mvarScenarioPipeData(ObjIndex) = NewDataStr
        End If

    End Sub

    ''' <summary>
    ''' Releases the fluid entries and the goal, variable and fluid group collections created in
    ''' initialization.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        'This is called when an instance of this class is Destroyed.
        'Just sets the UDT's to 0, so all data is deleted
        Dim PFndx As Int32

        'I don't know if this is needed
        For PFndx = 1 To ScenarioSysProps.NumberOfProjectFluids
            ScenarioSysProps.ProjectFluid(PFndx) = Nothing
        Next PFndx

        mvarParentFluidGroupApplied = Nothing
        ScenarioFluidGroupApplied = Nothing

        mvarParentGSCGoals = Nothing
        mvarParentGSCVariables = Nothing
        ScenarioGSCGoals = Nothing
        ScenarioGSCVariables = Nothing

    End Sub


    ''' <summary>
    ''' Fills LocalTransientControlUDT from the transient section (block 5) of the parent
    ''' (ScenarioIndex 0, this object) or of the numbered scenario held by ScenarioMgr.
    ''' </summary>
    Private Sub BuildTransientControlData(ByRef ScenarioIndex As Int32, ByRef LocalTransientControlUDT As COMPDATA.TransientControlStyle, ByRef ErrLocation As String)

        If EXE_Mode Then On Error Resume Next

        Dim LineNum As Int32, V As String
        Dim PrevErrNumber As Int32
        Dim InputStr As String

        PrevErrNumber = 0
        ErrLocation = ""

        ' The chosen object must hand its data to READMOD first, since every GetInputLine call
        ' below searches that loaded data.
        If ScenarioIndex = 0 Then
            SendDataToReadMod(5)
        Else
            ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(5)
        End If

        InputStr = "StartTime"
        ' A LineNum above 0 means the keyword was found and V holds its value; a missing keyword
        ' leaves the matching field as it was, so defaults loaded earlier survive.
        READMOD.GetInputLine(InputStr, LineNum, V, ErrLocation)
        If LineNum = 0 And PrevErrNumber Then Exit Sub

        If LineNum > 0 Then
            LocalTransientControlUDT.StartTime = CommonNumbers.CSingle(V, True, False)
        End If

        InputStr = "StopTime"
        READMOD.GetInputLine(InputStr, LineNum, V, ErrLocation)
        If LineNum = 0 And PrevErrNumber Then Exit Sub

        If LineNum > 0 Then
            LocalTransientControlUDT.StopTime = CommonNumbers.CSingle(V, True, False)
        End If

        InputStr = "TimeStep"
        READMOD.GetInputLine(InputStr, LineNum, V, ErrLocation)
        If LineNum = 0 And PrevErrNumber Then Exit Sub

        If LineNum > 0 Then
            LocalTransientControlUDT.TimeStep = CommonNumbers.CSingle(V, True, False)
        End If

        InputStr = "TimeUnits"
        READMOD.GetInputLine(InputStr, LineNum, V, ErrLocation)
        If LineNum = 0 And PrevErrNumber Then Exit Sub

        If LineNum > 0 Then
            LocalTransientControlUDT.TimeUnits = V
        End If

        InputStr = "TimeStepUnits"
        READMOD.GetInputLine(InputStr, LineNum, V, ErrLocation)
        If LineNum = 0 And PrevErrNumber Then Exit Sub

        If LineNum > 0 Then
            LocalTransientControlUDT.TimeStepUnits = V
        End If

        'set others
        LocalTransientControlUDT.StartTimeSeconds = LocalTransientControlUDT.StartTime * UNITS.Convert_To_seconds(LocalTransientControlUDT.TimeUnits)
        ' The seconds values are computed only after both unit strings are read, because each
        ' multiplies a time by the factor for its units; if that factor is 60, for example, a
        ' StartTime of 2 becomes 120.
        LocalTransientControlUDT.StopTimeSeconds = LocalTransientControlUDT.StopTime * UNITS.Convert_To_seconds(LocalTransientControlUDT.TimeUnits)
        LocalTransientControlUDT.TimeStepSeconds = LocalTransientControlUDT.TimeStep * UNITS.Convert_To_seconds(LocalTransientControlUDT.TimeStepUnits)

        InputStr = "Frequency"
        READMOD.GetInputLine(InputStr, LineNum, V, ErrLocation)
        If LineNum = 0 And PrevErrNumber Then Exit Sub

        If LineNum > 0 Then
            LocalTransientControlUDT.Frequency = CommonNumbers.CInteger(V, False)
        End If

        'If it is set in the parent we don't let it be changed for now
        If ScenarioIndex = 0 AndAlso ScenarioTypeFlag = 1 Then
            LocalTransientControlUDT.Frequency = 1
        ElseIf ScenarioIndex > 0 AndAlso ScenarioMgr.Scenario(ScenarioIndex).ScenarioTypeFlag = 1 Then
            LocalTransientControlUDT.Frequency = 1
        End If


        InputStr = "TotalSteps"
        READMOD.GetInputLine(InputStr, LineNum, V, ErrLocation)
        If LineNum = 0 And PrevErrNumber Then Exit Sub

        If LineNum > 0 Then
            LocalTransientControlUDT.TotalTimeSteps = CommonNumbers.CInteger(V, False)
        End If

        InputStr = "DifferenceMethod"
        READMOD.GetInputLine(InputStr, LineNum, V, ErrLocation)
        If LineNum = 0 And PrevErrNumber Then Exit Sub

        If LineNum > 0 Then
            LocalTransientControlUDT.DifferenceMethod = CommonNumbers.CInteger(V, False)
        End If

        InputStr = "RelativeTolerance"
        READMOD.GetInputLine(InputStr, LineNum, V, ErrLocation)
        If LineNum = 0 And PrevErrNumber Then Exit Sub

        If LineNum > 0 Then
            LocalTransientControlUDT.RelativeTolerance = CommonNumbers.CSingle(V, True, False)
        End If

        InputStr = "AbsoluteTolerance"
        READMOD.GetInputLine(InputStr, LineNum, V, ErrLocation)
        If LineNum = 0 And PrevErrNumber Then Exit Sub

        If LineNum > 0 Then
            LocalTransientControlUDT.AbsoluteTolerance = CommonNumbers.CSingle(V, True, False)
        End If

        InputStr = "AbsoluteToleranceUnits"
        READMOD.GetInputLine(InputStr, LineNum, V, ErrLocation)
        If LineNum = 0 And PrevErrNumber Then Exit Sub

        If LineNum > 0 Then
            LocalTransientControlUDT.AbsoluteToleranceUnits = V
        End If

        InputStr = "MaxIterations"
        READMOD.GetInputLine(InputStr, LineNum, V, ErrLocation)
        If LineNum = 0 And PrevErrNumber Then Exit Sub

        If LineNum > 0 Then
            LocalTransientControlUDT.MaxIterations = CommonNumbers.CInteger(V, False)
        End If

        InputStr = "Relaxation"
        READMOD.GetInputLine(InputStr, LineNum, V, ErrLocation)
        If LineNum = 0 And PrevErrNumber Then Exit Sub

        If LineNum > 0 Then
            LocalTransientControlUDT.Relaxation = CommonNumbers.CSingle(V, True, False)
        End If

        ' Clears ErrLocation when no error number was recorded, so callers do not see a location
        ' left over from a lookup.
        If Not PrevErrNumber Then ErrLocation = ""

    End Sub
    Private Sub BuildPFAParameterData(ByRef ScenarioIndex As Int32, ByRef LocalPFAParametersUDT As COMPDATA.PFAParamsStruct, ByRef ErrLocation As String)



    End Sub

    ''' <summary>
    ''' Copies transient settings from the parent copy into this scenario: CopyLevel 0 copies every
    ''' group, 1 to 5 copy one group each, and any other value copies nothing.
    ''' </summary>
    Public Sub SetTransientControlSameAsParent(ByRef CopyLevel As Int32)

        If EXE_Mode Then On Error Resume Next

        If CopyLevel = 1 Or CopyLevel = 0 Then
            TransientControl.StartTime = mvarParentTransientControlData.StartTime
            TransientControl.TimeUnits = mvarParentTransientControlData.TimeUnits
            ' The seconds value is recomputed from the copied time and units rather than copied,
            ' so it matches the units now held here.
            TransientControl.StartTimeSeconds = TransientControl.StartTime * UNITS.Convert_To_seconds(TransientControl.TimeUnits)
        End If

        If CopyLevel = 2 Or CopyLevel = 0 Then
            TransientControl.StopTime = mvarParentTransientControlData.StopTime
            TransientControl.TimeUnits = mvarParentTransientControlData.TimeUnits
            TransientControl.StopTimeSeconds = TransientControl.StopTime * UNITS.Convert_To_seconds(TransientControl.TimeUnits)
        End If

        If CopyLevel = 3 Or CopyLevel = 0 Then
            TransientControl.TimeStep = mvarParentTransientControlData.TimeStep
            TransientControl.TimeStepUnits = mvarParentTransientControlData.TimeStepUnits
            TransientControl.TimeStepSeconds = TransientControl.TimeStep * UNITS.Convert_To_seconds(TransientControl.TimeStepUnits)
        End If

        If CopyLevel = 4 Or CopyLevel = 0 Then
            TransientControl.Frequency = mvarParentTransientControlData.Frequency
        End If

        ' Level 5 copies the solver group together: difference method, both tolerances with the
        ' absolute tolerance units, iteration limit and relaxation.
        If CopyLevel = 5 Or CopyLevel = 0 Then
            TransientControl.DifferenceMethod = mvarParentTransientControlData.DifferenceMethod
            TransientControl.RelativeTolerance = mvarParentTransientControlData.RelativeTolerance
            TransientControl.AbsoluteTolerance = mvarParentTransientControlData.AbsoluteTolerance
            TransientControl.AbsoluteToleranceUnits = mvarParentTransientControlData.AbsoluteToleranceUnits
            TransientControl.MaxIterations = mvarParentTransientControlData.MaxIterations
            TransientControl.Relaxation = mvarParentTransientControlData.Relaxation
        End If

    End Sub
    Public Sub SetPFAParametersSameAsParent(ByRef CopyLevel As Int32)


    End Sub

End Class
