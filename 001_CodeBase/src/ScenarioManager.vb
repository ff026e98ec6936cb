' Keeps the program's scenarios in a 1-based array, along with the path and slot of the current
' scenario, the previously current path, a selection list and an ordered list of scenarios for
' multi-scenario output. Most members walk every slot from 1 to mvarNumScenarios and use
' IsScenarioADescendantOf on full paths to act on a scenario and the scenarios below it, so full
' paths must stay in step with each scenario's Parent and Name. CurrentPathName selects a
' scenario, and the archive and unarchive members then act on the slot it found. A junction's data
' for a scenario is rebuilt by merging each ancestor's list data, from the root down, into the
' shared AllJctTypeObj, which SetRawDataRefForScenarios then reads to register raw data files.
' When EXE_Mode is set, most members skip runtime errors and carry on.
Partial Friend Class ScenarioManager

    Private mvarCurrentPathName As String
    ''' <summary>
    ''' Slot in mvarScenario of the scenario whose FullPath matched mvarCurrentPathName;
    ''' ActiveScenario treats 0 or a value past mvarNumScenarios as no active scenario.
    ''' </summary>
    Private mvarCurrentNumber As Integer
    Private mvarNumScenarios As Integer
    ''' <summary>
    ''' Scenarios occupy slots 1 through mvarNumScenarios; the loops here never read slot 0.
    ''' </summary>
    Private mvarScenario() As Scenario
    Friend NumParentJcts As Integer
    Private mvarParentJctTags() As Integer
    Private mvarParentJctData() As String
    Friend NumParentPipes As Integer
    Private mvarParentPipeTags() As Integer
    Private mvarParentPipeData() As String
    Private mvarParentSysProps As ComponentData.SystemProperties
    Friend ScenarioPathSeparator As String
    Friend InitialScenarioNum As Integer
    ''' <summary>
    ''' Full path of the scenario that was current before the last change made through
    ''' CurrentPathName.
    ''' </summary>
    Private mvarLastScenario As String
    Private mvarGeneration As Integer
    ''' <summary>
    ''' Counter shared by all scenarios for building .kbc file names in GetNextKBaseFileName; it
    ''' only ever grows.
    ''' </summary>
    Friend NextKBaseFileID As Integer
    Private mvarNumberOfSelectedScenarios As Integer
    ''' <summary>
    ''' 1-based list of scenario slots added by AddToSelectedScenarios; slot 0 is unused.
    ''' </summary>
    Private mvarSelectedScenarios() As Integer
    Private mvarNumMSOutputScenarios As Integer
    ''' <summary>
    ''' Maps an output order position (1 to mvarNumMSOutputScenarios) to a slot in mvarScenario;
    ''' mvarMSOutputScenarioError is indexed by the same positions.
    ''' </summary>
    Private mvarMSOutputScenarioOrder() As Integer
    Private mvarMSOutputScenarioError() As MultiScenErrorEnum

    ''' <summary>
    ''' Picks the interval from the scenario count: under 10 gives 2, 10 to 19 gives 5, 20 to 49
    ''' gives 10, and 50 or more gives 50. For example, 15 scenarios give 5.
    ''' </summary>
    Friend Sub UpdateDisplayInterval()
        If mvarNumScenarios < 10 Then
            DisplayInterval = 2
        ElseIf mvarNumScenarios < 20 Then
            DisplayInterval = 5
        ElseIf mvarNumScenarios < 50 Then
            DisplayInterval = 10
        Else
            DisplayInterval = 50
        End If
    End Sub

    ''' <summary>
    ''' Ensures that no two scenarios refer to the same transient output file, comparing names
    ''' without regard to case. When a name is shared, every scenario holding it loses the name and
    ''' the shared file is deleted, so afterwards each non-empty name belongs to one scenario only.
    ''' For example, if slots 1, 2 and 3 hold "run.out", "RUN.OUT" and "other.out", the first pass
    ''' blanks slot 2, deletes slot 1's file and blanks slot 1, while slot 3 keeps its name.
    ''' </summary>
    Friend Sub ClearDuplicateOutFiles()

        ' In EXE_Mode a runtime error, such as a failed delete, is skipped and execution continues
        ' with the next statement.
        If EXE_Mode Then On Error Resume Next

        ' If the Transient Output file is open, close it
        If Not TransOutFile Is Nothing Then
            TransOutFile.CloseFile(False)
        End If

        Dim InitialLoopIndex As Integer
        Dim SubsequentLoopIndex As Integer

        Dim DeleteFlag As Boolean

        Dim InitialFileName As String
        With Me
            For InitialLoopIndex = 1 To .mvarNumScenarios
                InitialFileName = ToUpperAFT(mvarScenario(InitialLoopIndex).TransientOutputFileName)

                ' Names blanked by an earlier pass are empty here, so they are not matched again
                ' or deleted twice.
                If Not String.IsNullOrEmpty(InitialFileName) Then
                    ' Set flag indicating no duplicates have been found
                    DeleteFlag = False

                    ' Look for duplicates
                    For SubsequentLoopIndex = InitialLoopIndex + 1 To .mvarNumScenarios
                        ' Only later slots are scanned, because any earlier slot with the same
                        ' name would already have blanked this one.
                        If ToUpperAFT(mvarScenario(SubsequentLoopIndex).TransientOutputFileName) = InitialFileName Then

                            ' Match - erase the name from the current scenario
                            DeleteFlag = True
                            mvarScenario(SubsequentLoopIndex).TransientOutputFileName = ""
                        End If
                    Next SubsequentLoopIndex

                    ' If a match is found, the file must be deleted and the initial file name reset
                    If DeleteFlag Then
                        ' The shared file is removed through the first holder's full path, and
                        ' that holder is blanked too, so no scenario is left pointing at the
                        ' deleted file.
                        With mvarScenario(InitialLoopIndex)
                            ' Kill (delete) the data file
                            If FileExists(.TransientOutputFileNameFullPath) Then
                                Kill(.TransientOutputFileNameFullPath)
                            End If
                            ' Set switch indicating file doesn't exist
                            .TransientOutputFileName = ""
                        End With
                    End If
                End If
            Next InitialLoopIndex
        End With

    End Sub

    ''' <summary>
    ''' Applies ClearChecklistFlag to each scenario that IsScenarioADescendantOf places under the
    ''' current path name, reaching the scenarios through ComponentData.ScenarioMgr rather than Me;
    ''' both parameters are passed on unchanged.
    ''' </summary>
    Friend Sub ClearChecklistFlagForAllChildren(ByRef LocalChecklistFlag As ChecklistEnum, ByRef ClearOutput As Boolean)

        With ComponentData.ScenarioMgr
            For ScenarioIndex As Integer = 1 To .NumScenarios
                If IsScenarioADescendantOf(.Scenario(ScenarioIndex).FullPath, .CurrentPathName) Then
                    .Scenario(ScenarioIndex).ClearChecklistFlag(LocalChecklistFlag, ClearOutput)
                End If
            Next ScenarioIndex
        End With
    End Sub

    ''' <summary>
    ''' Returns the dictionary field itself rather than a copy, so any change a caller makes shows
    ''' up in this manager.
    ''' </summary>
    Friend ReadOnly Property GetScenarioHierarchyDictionary() As Dictionary(Of String, List(Of String))
        Get
            Return mvarScenarioHierarchyDictionary
        End Get
    End Property

    ''' <summary>
    ''' Deletes the transient output file of every scenario whose ScenarioDataSavedFlag is False.
    ''' The names stay set, and scenarios with an empty path or no file on disk are skipped.
    ''' </summary>
    Friend Sub DeleteAllUnSavedOutFiles()

        If EXE_Mode Then On Error Resume Next

        ' If the Transient Output file is open, close it
        If Not TransOutFile Is Nothing Then
            TransOutFile.CloseFile(False)
        End If

        With Me
            For LoopIndex As Integer = 1 To .mvarNumScenarios
                With .mvarScenario(LoopIndex)
                    If Not .ScenarioDataSavedFlag Then
                        ' Make sure the new Transient output file
                        If Not String.IsNullOrEmpty(.TransientOutputFileNameFullPath) Then
                            If FileExists(.TransientOutputFileNameFullPath) Then
                                Kill(.TransientOutputFileNameFullPath)
                            End If
                        End If
                    End If
                End With 'CurrentScenario
            Next LoopIndex
        End With

    End Sub

    ''' <summary>
    ''' Swaps two slots of mvarScenario, then repairs every value that depends on slot positions:
    ''' the path-to-slot dictionary, mvarLastScenario and mvarCurrentNumber. The path strings do not
    ''' change; only the slot holding each scenario does.
    ''' </summary>
    Friend Sub SwitchScenarioOrder(ByRef Scenario1Index As Integer, ByRef Scenario2Index As Integer)

        If EXE_Mode Then On Error Resume Next

        With Me
            Dim TempScenario As Scenario
            TempScenario = .mvarScenario(Scenario1Index)
            .mvarScenario(Scenario1Index) = .mvarScenario(Scenario2Index)
            .mvarScenario(Scenario2Index) = TempScenario

            ' Update Dictionary with new scenario indexes
            .mvarScenarioNameIndexDictionary(.mvarScenario(Scenario1Index).FullPath) = Scenario1Index
            .mvarScenarioNameIndexDictionary(.mvarScenario(Scenario2Index).FullPath) = Scenario2Index

            TempScenario = Nothing

            ' Update LastScenario
            Dim LastScenarioIndex As Integer = .GetScenarioIndex(.mvarLastScenario)
            If LastScenarioIndex = Scenario1Index Then
                .mvarLastScenario = .mvarScenario(Scenario1Index).FullPath
            ElseIf LastScenarioIndex = Scenario2Index Then
                .mvarLastScenario = .mvarScenario(Scenario2Index).FullPath
            End If

            ' Update CurrentNumber
            .mvarCurrentNumber = .GetScenarioIndex(.mvarCurrentPathName)
        End With

    End Sub

    ''' <summary>
    ''' Tries names built from the text FileNameWithoutExtension returns, an underscore, the counter
    ''' and ".kbc", and returns the first whose full path does not exist on disk. Each candidate is
    ''' written to the scenario's KBaseOutputFileName before the check, because the full path tested
    ''' is read from that scenario, so the scenario ends up holding the returned name.
    ''' NextKBaseFileID advances after every try, whether or not the name is used. For example, with
    ''' the counter at 3 and a file for 3 already present, the name ends in "_4.kbc" and the counter
    ''' is left at 5.
    ''' </summary>
    Friend Function GetNextKBaseFileName(ByRef ScenarioIndex As Integer) As String

        If EXE_Mode Then On Error Resume Next

        Dim FileName As String

        With Me.mvarScenario(ScenarioIndex)
            Do
                ' construct the next file name, then
                ' validate to ensure it isn't already being
                ' used by this scenario
                FileName = FileNameWithoutExtension("") & "_" & ToSTR(NextKBaseFileID) & ".kbc"

                ' save it to the current scenario
                .KBaseOutputFileName = FileName

                ' enable next counter pass
                NextKBaseFileID += 1
            Loop Until Not FileExists(.KBaseOutputFileNameFullPath)
        End With

        GetNextKBaseFileName = FileName

    End Function

    ''' <summary>
    ''' Default property over the selection list; positions run from 1 to NumberOfSelectedScenarios,
    ''' and any other position returns 0.
    ''' </summary>
    Default Friend ReadOnly Property SelectedScenarios(ByVal Index As Integer) As Integer
        Get

            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumberOfSelectedScenarios Then
                SelectedScenarios = mvarSelectedScenarios(Index)
            End If

        End Get
    End Property

    Friend ReadOnly Property NumberOfSelectedScenarios() As Integer

        Get
            If EXE_Mode Then On Error Resume Next

            NumberOfSelectedScenarios = mvarNumberOfSelectedScenarios

        End Get
    End Property

    Friend ReadOnly Property Generation() As Integer
        Get
            Generation = mvarGeneration
        End Get
    End Property

    ''' <summary>
    ''' Setting it records the old path as mvarLastScenario only when the value actually changes. It
    ''' then searches the slots for an exactly equal FullPath to set mvarCurrentNumber; if no slot
    ''' matches, mvarCurrentNumber keeps its previous value.
    ''' </summary>
    Friend Property CurrentPathName() As String
        Get
            CurrentPathName = mvarCurrentPathName
        End Get
        Set(ByVal Value As String)

            If EXE_Mode Then On Error Resume Next

            Dim LoopIndex As Integer

            If mvarCurrentPathName <> Value Then
                mvarLastScenario = mvarCurrentPathName
            End If
            mvarCurrentPathName = Value
            For LoopIndex = 1 To mvarNumScenarios
                If mvarScenario(LoopIndex).FullPath = mvarCurrentPathName Then
                    mvarCurrentNumber = LoopIndex
                    Exit For
                End If
            Next LoopIndex

        End Set

    End Property

    Friend ReadOnly Property CurrentNumber() As Integer
        Get

            CurrentNumber = mvarCurrentNumber

        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing when mvarCurrentNumber is 0 or beyond the current scenario count.
    ''' </summary>
    Friend ReadOnly Property ActiveScenario() As Scenario
        Get

            If EXE_Mode Then On Error Resume Next

            If mvarCurrentNumber > 0 And mvarCurrentNumber <= mvarNumScenarios Then
                ActiveScenario = mvarScenario(mvarCurrentNumber)
            End If

        End Get
    End Property

    ''' <summary>
    ''' Slots are 1-based, so an index of 0, a negative index or one past NumScenarios returns
    ''' Nothing.
    ''' </summary>
    Friend ReadOnly Property Scenario(ByVal Index As Integer) As Scenario
        Get

            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumScenarios Then
                Scenario = mvarScenario(Index)
            End If

        End Get
    End Property

    Friend ReadOnly Property NumScenarios() As Integer
        Get
            NumScenarios = mvarNumScenarios
        End Get
    End Property

    ''' <summary>
    ''' Looks up through two levels: the output order position gives a scenario slot, and that
    ''' slot's OutputDisplayColor is returned. If either index is out of range, the result is White.
    ''' For example, if position 2 maps to slot 4, the color of scenario 4 is returned.
    ''' </summary>
    Friend ReadOnly Property MSOutputScenarioColor(OrderIndex As Integer) As Color
        Get
            Dim ColorOut As Color = Color.White

            If OrderIndex > 0 And OrderIndex <= mvarNumMSOutputScenarios Then
                Dim ScenarioIndex As Integer = mvarMSOutputScenarioOrder(OrderIndex)
                If ScenarioIndex > 0 And ScenarioIndex <= mvarNumScenarios Then
                    ColorOut = mvarScenario(ScenarioIndex).OutputDisplayColor
                End If
            End If

            Return ColorOut
        End Get
    End Property

    ''' <summary>
    ''' Positions outside 1 to NumMSOutputScenarios are ignored when setting and return the
    ''' enumeration's zero value when read.
    ''' </summary>
    Friend Property MSOutputScenarioError(OrderIndex As Integer) As MultiScenErrorEnum
        Get

            If OrderIndex > 0 And OrderIndex <= mvarNumMSOutputScenarios Then
                MSOutputScenarioError = mvarMSOutputScenarioError(OrderIndex)
            End If

        End Get
        Set(ByVal Value As MultiScenErrorEnum)

            If OrderIndex > 0 And OrderIndex <= mvarNumMSOutputScenarios Then
                mvarMSOutputScenarioError(OrderIndex) = Value
            End If

        End Set
    End Property

    Friend ReadOnly Property NumMSOutputScenarios() As Integer

        Get
            NumMSOutputScenarios = mvarNumMSOutputScenarios
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 for a position outside the output list.
    ''' </summary>
    Friend ReadOnly Property MSOutputScenarioIndex(ByVal OrderIndex As Integer) As Integer
        Get
            If OrderIndex > 0 And OrderIndex <= mvarNumMSOutputScenarios Then
                MSOutputScenarioIndex = mvarMSOutputScenarioOrder(OrderIndex)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Resolves the position to a slot as MSOutputScenarioColor does, then returns the full path
    ''' when ReturnFullPath is True and the short name otherwise. An empty string comes back when
    ''' either index is out of range.
    ''' </summary>
    Friend ReadOnly Property MSOutputScenarioName(ByVal OrderIndex As Integer, ByVal ReturnFullPath As Boolean) As String
        Get

            Dim ScenarioIndex As Integer

            MSOutputScenarioName = ""
            If OrderIndex > 0 And OrderIndex <= mvarNumMSOutputScenarios Then
                ScenarioIndex = mvarMSOutputScenarioOrder(OrderIndex)
                If ScenarioIndex > 0 And ScenarioIndex <= mvarNumScenarios Then
                    If ReturnFullPath Then
                        MSOutputScenarioName = mvarScenario(ScenarioIndex).FullPath
                    Else
                        MSOutputScenarioName = mvarScenario(ScenarioIndex).Name
                    End If

                End If
            End If

        End Get
    End Property

    Friend MSOutputNameFormat As outscenNameEnum

    Friend MSOutputDispCurrent As outscenDispCurrentEnum

    ''' <summary>
    ''' Grows the array by one on each call while keeping existing entries, so the new entry's
    ''' position equals the new count. Duplicates are not checked, so adding the same slot twice
    ''' lists it twice.
    ''' </summary>
    Friend Sub AddToSelectedScenarios(ByRef Index As Integer)

        If EXE_Mode Then On Error Resume Next

        mvarNumberOfSelectedScenarios += 1
        ReDim Preserve mvarSelectedScenarios(mvarNumberOfSelectedScenarios)
        mvarSelectedScenarios(mvarNumberOfSelectedScenarios) = Index

    End Sub

    ''' <summary>
    ''' Resets to a one-element array rather than Nothing, so the array stays allocated with only
    ''' the unused slot 0.
    ''' </summary>
    Friend Sub ClearSelectedScenarios()

        If EXE_Mode Then On Error Resume Next

        mvarNumberOfSelectedScenarios = 0
        ReDim mvarSelectedScenarios(0)

    End Sub

    ''' <summary>
    ''' Clears IncludeInBatchFile on every scenario, whatever its place in the tree.
    ''' </summary>
    Friend Sub ClearBatchFlag()

        For LoopIndex As Integer = 1 To mvarNumScenarios
            With mvarScenario(LoopIndex)
                .IncludeInBatchFile = False
            End With
        Next LoopIndex

    End Sub

    ''' <summary>
    ''' Suffix that marks a disconnected scenario's name; FindDisconnectTagInName accepts it only at
    ''' the very end of a name.
    ''' </summary>
    Private Const DisconnectedScenarioTag As String = " (*)"

    'RETURNS THE INDEX OF THE FIRST CHARACTER OF THE DISCONNECTED SCENARIO TAG
    '                OR  -1 IF THE TAG IS NOT FOUND
    '                OR  0 IF THE STRING IS EMPTY
    Friend Function FindDisconnectTagInName(ByVal CheckName As String) As Integer

        If EXE_Mode Then On Error Resume Next

        ' The empty case returns 0, which is also the result for a name that is exactly the tag,
        ' so callers cannot tell those two apart by the value alone.
        If String.IsNullOrEmpty(CheckName) Then Return 0

        'SEE IF THE TAG IS FOUND ANYWHERE IN THE STRING; IF SO, MAKE SURE IT IS AT THE END OF THE STRING
        Dim TagIndex As Integer = CheckName.IndexOf(DisconnectedScenarioTag)
        If TagIndex >= 0 AndAlso TagIndex = (CheckName.Length - DisconnectedScenarioTag.Length) Then
            Return TagIndex
        Else
            Return -1
        End If

    End Function

    ''' <summary>
    ''' Builds one comma-separated record for a scenario by reading fields from ScenarioString and
    ''' ParentString in step, advancing IPos and ParentPos through both strings, and handing each
    ''' pair of values, along with the record built so far, to CompareDataString or
    ''' CompareVariableDataString. RawDataOrigin is then updated by those helpers. OverallDataSource
    ''' is only ever raised to scenario here, never reset, so a caller can carry it across several
    ''' calls to learn whether any record came from the scenario.
    ''' </summary>
    Friend Function BuildRawDataScenarioData(ByRef ActionType As Integer, _
                                             ByRef IPos As Integer, ByRef ScenarioString As String, _
                                             ByRef ParentPos As Integer, ByRef ParentString As String, _
                                             ByRef SepType As Integer, _
                                             ByRef RawDataOrigin As datasourceEnum, _
                                             ByRef OverallDataSource As datasourceEnum, _
                                             Optional ByRef ScenarioName As String = "") As String

        If EXE_Mode Then On Error Resume Next

        Dim DesignTag, ParentDesignTag As String
        Dim ScenarioTag, ScenarioQualifier, ParentScenarioTag, ScenarioTag2, ScenarioQualifier2 As Integer

        BuildRawDataScenarioData = ""
        ' Default origin; only the helpers called below can move it to scenario, and the blanking
        ' step at the end moves it back.
        RawDataOrigin = datasourceEnum.datasourceParent

        'READ THE SCENARIO HEADER FIELDS, WRITING
        '   DESIGN TAG, SCENARIO TAG
        'TO THE SCENARIO FILE AND SAVING
        '   PARENT DESIGN TAG, SCENARIO TAG
        'INTO COMPARISON VARIABLES
        Dim CurrentField As Integer
        Dim ParentQualifierTag As Integer
        Dim FieldListType As Integer
        Dim Field_DataSourceOverall As datasourceEnum
        Dim IsNotEmpty As Boolean = False
        Dim pos As Integer

        ' Both header fields are read from both strings. Only the second also goes through
        ' SetCounterFieldInfo, which fills ScenarioTag and ParentScenarioTag, the values that size
        ' the later reads; the first is compared with FieldListType 0.
        For CurrentField = 1 To 2
            GetStringData(ScenarioString, IPos, SepType, DesignTag, ScenarioQualifier, True)
            GetStringData(ParentString, ParentPos, SepType, ParentDesignTag, ParentQualifierTag, True)
            If CurrentField = 2 Then
                SetCounterFieldInfo(ActionType, 1, ScenarioTag, IPos, ScenarioString, ParentScenarioTag, _
                                            ParentPos, ParentString, SepType, DesignTag, ParentDesignTag, _
                                            ScenarioQualifier, FieldListType, 1)
            Else
                FieldListType = 0
            End If
            CompareDataString(ActionType, BuildRawDataScenarioData, DesignTag, ParentDesignTag, _
                                       Field_DataSourceOverall, RawDataOrigin, ScenarioQualifier, _
                                       ParentQualifierTag, FieldListType)
        Next CurrentField

        'FOR ALL OTHER FIELDS EXCEPT THE UNITS/SCENARIO FIELD, READ THE NEXT
        ' VALUE FROM EACH FILE AND COMPARE THE VALUES
        For CurrentField = 3 To 3
            ' This loop runs once, for field 3. The count passed to SetCounterFieldInfo is the
            ' absolute value of ScenarioTag plus 1, so a tag of 4 and a tag of -4 both give 5.
            GetStringData(ScenarioString, IPos, SepType, DesignTag, ScenarioQualifier, True)
            GetStringData(ParentString, ParentPos, SepType, ParentDesignTag, ParentQualifierTag, True)
            If CurrentField = 3 Then

                If ScenarioTag >= 0 Then
                    SetCounterFieldInfo(ActionType, ScenarioTag + 1, _
                                                ScenarioTag2, IPos, ScenarioString, _
                                                ScenarioQualifier2, ParentPos, ParentString, SepType, _
                                                DesignTag, ParentDesignTag, ScenarioQualifier, _
                                                 FieldListType, 1)
                Else
                    SetCounterFieldInfo(ActionType, Math.Abs(ScenarioTag) + 1, _
                                                ScenarioTag2, IPos, ScenarioString, _
                                                ScenarioQualifier2, ParentPos, ParentString, SepType, _
                                                DesignTag, ParentDesignTag, ScenarioQualifier, _
                                                 FieldListType, 1)
                End If
                ' With ActionType 3 and both design tags reading as zero through Val, the record
                ' is marked to be blanked at the end.
                If ActionType = 3 _
                    And Val(DesignTag) = 0 And Val(ParentDesignTag) = 0 Then

                    IsNotEmpty = True
                End If

            Else

                FieldListType = 0

            End If
            CompareDataString(ActionType, BuildRawDataScenarioData, DesignTag, ParentDesignTag, _
                                        Field_DataSourceOverall, RawDataOrigin, ScenarioQualifier, _
                                        ParentQualifierTag, FieldListType)

            'IF A SCENARIO FIELD IS SPECIFIED HAS THIS FIELD COMES FROM THE SCENARIO, THEN
            'THE VALUE WILL BE *- 9999
            If CurrentField = 3 Then
                ' When the field came from the scenario, and ScenarioTag is negative, above -9999
                ' and different in magnitude from the parent's tag, the record's third field
                ' (after the second comma) is replaced by the absolute tag. For example, a tag of
                ' -4 against a parent tag of 2 puts 4 in that field.
                If RawDataOrigin = datasourceEnum.datasourceScenario And ScenarioTag < 0 _
                    And ScenarioTag > -9999 And Math.Abs(ScenarioTag) <> ParentScenarioTag Then

                    pos = FindNthCharacterOccurrence(BuildRawDataScenarioData, ",", 2)
                    DesignTag = BuildRawDataScenarioData.Substring(0, pos)
                    pos = FindNthCharacterOccurrence(BuildRawDataScenarioData, ",", 3)
                    DesignTag = DesignTag & ToSTR(Math.Abs(ScenarioTag)) & "," & RightX(BuildRawDataScenarioData, pos + 1)
                    BuildRawDataScenarioData = DesignTag

                End If
            End If

        Next CurrentField

        'BASED ON THE VALUES READ IN THE PREVIOUS SEGMENT (FROM THE HEADER), SET THE VALUES
        'FOR THE NEXT FIELDS
        If ScenarioTag >= 0 Then
            ' This field is not a defined variable
            CompareVariableDataString(ActionType, 6, 0, 1, BuildRawDataScenarioData, (ScenarioTag + 1), _
                                                    IPos, ScenarioString, _
                                                    (ParentScenarioTag + 1), ParentPos, ParentString, SepType, _
                                                    RawDataOrigin, ScenarioName, FieldListType, False, -999)
            ' Here ScenarioTag is zero or positive; the second comparison starts its count at
            ' ScenarioTag + 1 and is given ScenarioTag2 and ParentScenarioTag + 1.
            CompareVariableDataString(ActionType, 6, 0, (ScenarioTag + 1), _
                                                        BuildRawDataScenarioData, _
                                                    ScenarioTag2, _
                                                    IPos, ScenarioString, _
                                                    ScenarioQualifier2, ParentPos, _
                                                    ParentString, SepType, _
                                                    RawDataOrigin, _
                                                    ScenarioName, FieldListType, False, (ParentScenarioTag + 1))
        Else
            ' For a negative ScenarioTag, ScenarioTag2 decides the arguments. If it is above 0,
            ' the same pair of comparisons runs using the tag's absolute value; otherwise the
            ' first count is ScenarioTag - 1, and the second starts from ParentScenarioTag + 1 and
            ' ends with -999 instead of the parent value.
            If ScenarioTag2 > 0 Then
                CompareVariableDataString(ActionType, 6, 0, 1, BuildRawDataScenarioData, (Math.Abs(ScenarioTag) + 1), _
                                                        IPos, ScenarioString, _
                                                        (ParentScenarioTag + 1), ParentPos, ParentString, SepType, _
                                                        RawDataOrigin, ScenarioName, FieldListType, False, -999)
                CompareVariableDataString(ActionType, 6, 0, (Math.Abs(ScenarioTag) + 1), _
                                                    BuildRawDataScenarioData, _
                                                    ScenarioTag2, _
                                                        IPos, ScenarioString, _
                                                        ScenarioQualifier2, ParentPos, _
                                                        ParentString, SepType, _
                                                        RawDataOrigin, _
                                                        ScenarioName, FieldListType, False, (ParentScenarioTag + 1))
            Else
                CompareVariableDataString(ActionType, 6, 0, 1, BuildRawDataScenarioData, (ScenarioTag - 1), _
                                                        IPos, ScenarioString, _
                                                        (ParentScenarioTag + 1), ParentPos, ParentString, SepType, _
                                                        RawDataOrigin, ScenarioName, FieldListType, False, -999)
                CompareVariableDataString(ActionType, 6, 0, (ParentScenarioTag + 1), _
                                                    BuildRawDataScenarioData, _
                                                    ScenarioTag2, _
                                                        IPos, ScenarioString, _
                                                        ScenarioQualifier2, ParentPos, _
                                                        ParentString, SepType, _
                                                        RawDataOrigin, _
                                                        ScenarioName, FieldListType, False, -999)
            End If

        End If

        ' The record is replaced by commas alone, as many as it had, so the field positions
        ' survive while every value is empty; a record with five commas becomes ",,,,,". The
        ' origin is then reset to parent.
        If IsNotEmpty Then
            Dim seperater As String = ","
            pos = CountCharacterOccurence(BuildRawDataScenarioData, seperater)
            BuildRawDataScenarioData = String.Empty.PadRight(pos, ","c)
            RawDataOrigin = datasourceEnum.datasourceParent
        End If

        If RawDataOrigin = datasourceEnum.datasourceScenario Then
            OverallDataSource = datasourceEnum.datasourceScenario
        End If

    End Function

    ''' <summary>
    ''' Acts on the slot chosen through CurrentPathName, so mvarCurrentNumber must point at a valid
    ''' scenario before this is called.
    ''' </summary>
    Friend Sub ArchiveOutput(ByRef CreateNewSet As Boolean)

        If EXE_Mode Then On Error Resume Next

        mvarScenario(mvarCurrentNumber).ArchiveData(CreateNewSet)

    End Sub

    Friend Sub ArchiveMsgMgrOutput()

        If EXE_Mode Then On Error Resume Next

        mvarScenario(mvarCurrentNumber).ArchiveMsgMgrData()

    End Sub

    ''' <summary>
    ''' Does nothing when no scenario is current, that is, when mvarCurrentNumber is 0.
    ''' </summary>
    Friend Sub ClearCurrentArchive(ByRef ClearChildren As Boolean)

        If EXE_Mode Then On Error Resume Next

        If mvarCurrentNumber > 0 Then
            mvarScenario(mvarCurrentNumber).ClearAllArchives()
            ' The path is captured once, so the descendant test below compares against the current
            ' scenario throughout the loop.
            Dim CurrentPath As String = mvarScenario(mvarCurrentNumber).FullPath

            ' If clearing children, then examine every scenario, finding those that are children
            ' of the current scenario, then ensuring they are not disconnected (which have
            ' the same output data as their initial parent), clearing their archives
            If ClearChildren Then
                For ScenarioIndex As Integer = 1 To mvarNumScenarios
                    With mvarScenario(ScenarioIndex)
                        If IsScenarioADescendantOf(.FullPath, CurrentPath) And Not .DisconnectedFlag Then
                            .ClearAllArchives()
                        End If
                    End With
                Next ScenarioIndex
            End If
        End If

    End Sub

    'LOADS ALL SCENARIOS INTO A LIST BOX
    '     LOCALLIST=THE LIST BOX
    '     FILLSTYLE =  0 WHEN FILLING AN ARRAY OF IDS
    '                     I                    DESCRIPTIVE NAMES
    '                     J                    FULL NAMES
    Friend Sub LoadScenariosIntoList(ByRef LocalList As AFTListBox, ByRef FillStyle As Integer)

        If EXE_Mode Then On Error Resume Next

        ' The list is filled only through scenario 1's LoadScenarioIntoList, between BindStart and
        ' BindEnd, so at least one scenario must exist.
        LocalList.BindStart()
        mvarScenario(1).LoadScenarioIntoList(LocalList, FillStyle)
        LocalList.BindEnd()

    End Sub

    'LOADS ALL SCENARIOS INTO A CHECKED BOX LIST
    '     LOCALLIST=THE CHECKED BOX LIST
    '     FILLSTYLE =  0 WHEN FILLING AN ARRAY OF IDS
    '                     I                    DESCRIPTIVE NAMES
    '                     J                    FULL NAMES
    Friend Sub LoadScenariosIntoList(ByRef LocalList As AFTCheckedListBox, ByRef FillStyle As Integer)

        If EXE_Mode Then On Error Resume Next

        LocalList.BindStart()
        mvarScenario(1).LoadScenarioIntoList(LocalList, FillStyle)
        LocalList.BindEnd()

    End Sub

    ''' <summary>
    ''' Registers raw data file references with ComponentData.RawDataManager for one scenario, or
    ''' for every scenario when ScenarioIndex is 0. For each junction listed in a scenario, column 3
    ''' of the list gives the junction type and column 1 its tag. Type 17 is read through
    ''' AllJctTypeObj.JPump, with one reference per configuration; the other listed types are read
    ''' through a single RawDataFileName. Any name equal to "None" is skipped.
    ''' </summary>
    Friend Sub SetRawDataRefForScenarios(ByVal ScenarioIndex As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim ConfigIndex, ScenIndex, ListIndex, JctTag, FirstIndex, LastIndex As Integer

        If ScenarioIndex = 0 Then
            FirstIndex = 1
            LastIndex = mvarNumScenarios
        Else
            FirstIndex = ScenarioIndex
            LastIndex = ScenarioIndex
        End If

        For ScenIndex = FirstIndex To LastIndex
            With mvarScenario(ScenIndex)
                For ListIndex = 0 To .NumScenarioJctsTotal - 1
                    Select Case CInteger(.GetJctTagAndNameFromList(ListIndex, 3), False)
                        Case 17
                            JctTag = CInteger(.GetJctTagAndNameFromList(ListIndex, 1), False)
                            ' This must run before AllJctTypeObj is read, because that shared
                            ' object holds whichever junction was loaded last.
                            SetAllJctDataObj(ScenIndex, JctTag)
                            With AllJctTypeObj.JPump
                                For ConfigIndex = 1 To .NumConfigs
                                    If .PumpConfig(ConfigIndex).RawDataFileName <> "None" Then
                                        ComponentData.RawDataManager.AddRawDataReference(.PumpConfig(ConfigIndex).RawDataFileName, JctTag, ScenIndex, 1)
                                    End If
                                Next ConfigIndex
                            End With
                        Case 8, 10, 12, 13, 14, 15, 16, 20, 21
                            JctTag = CInteger(.GetJctTagAndNameFromList(ListIndex, 1), False)
                            SetAllJctDataObj(ScenIndex, JctTag)
                            If AllJctTypeObj.RawDataFileName <> "None" Then
                                ComponentData.RawDataManager.AddRawDataReference(AllJctTypeObj.RawDataFileName, JctTag, ScenIndex, 1)
                            End If
                    End Select
                Next ListIndex
            End With
        Next ScenIndex

    End Sub

    ''' <summary>
    ''' Rebuilds the data of one junction as seen by a scenario by walking the scenario's full path
    ''' from the root. Each prefix that names a scenario that lists the junction contributes its
    ''' list data, which BuildJctScenarioData merges onto what earlier levels gave. For example,
    ''' with separator "\" and path "Base\A\B", the prefixes tried are "Base", then "Base\A", and so
    ''' on. If no level lists the junction, AllJctTypeObj is left as it was.
    ''' </summary>
    Friend Sub SetAllJctDataObj(ByVal CurrentScenarioIndex As Integer, ByVal JctTag As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim FullPath, NextName, PathSoFar As String
        Dim ScenIndex As Integer
        Dim JctData, NewData, ListData As String
        Dim ListIndex, JctType As Integer
        Dim Pos As Long = 1
        Dim SepType As Integer = 5

        FullPath = Scenario(CurrentScenarioIndex).FullPath
        Dim EndFlag As Integer
        GetStringData(FullPath, Pos, SepType, NextName, EndFlag, True)
        PathSoFar = NextName
        JctData = ""

        Dim CurrentScenario As Scenario
        Do While EndFlag = 0
            ScenIndex = GetScenarioIndex(PathSoFar)
            ' A prefix that GetScenarioIndex does not find ends the walk, keeping whatever the
            ' levels above it contributed.
            If ScenIndex = 0 Then Exit Do

            CurrentScenario = Scenario(ScenIndex)
            ListIndex = CurrentScenario.FindObjIndexInScenarioList(1, JctTag, 0)
            If ListIndex > -1 Then
                ListData = CurrentScenario.ScenarioJctListData(ListIndex, False)
                NewData = BuildJctScenarioData(4, JctData, ListData, CurrentScenario.Name)
                JctData = NewData
            End If
            CurrentScenario = Nothing

            GetStringData(FullPath, Pos, SepType, NextName, EndFlag, True)
            PathSoFar = PathSoFar & ScenarioPathSeparator & NextName
        Loop

        If String.IsNullOrEmpty(JctData) Then Exit Sub

        Pos = 1
        SepType = 0
        ' The merged data is read with SepType 0. Its leading integer is the junction type, which
        ' must be set on AllJctTypeObj before ParseData reads the whole text.
        GetIntegerData(JctData, Pos, SepType, JctType, EndFlag)
        EndFlag = AllJctTypeObj.SetInternalToJctType(JctType, True)
        AllJctTypeObj.ParseData(JctData, False, appNumbers.appNumberCurrent, 0, -1)

    End Sub

    ''' <summary>
    ''' Restores archived set SetNumber into the scenario at mvarCurrentNumber, so a scenario must
    ''' be current; UnarchiveLegsOnly is passed through unchanged.
    ''' </summary>
    Friend Sub UnarchiveOutput(ByRef SetNumber As Integer, Optional ByRef UnarchiveLegsOnly As Boolean = False)

        If EXE_Mode Then On Error Resume Next

        mvarScenario(mvarCurrentNumber).UnarchiveData(SetNumber, UnarchiveLegsOnly)

    End Sub

    ''' <summary>
    ''' Passes a tag change to every scenario that IsScenarioADescendantOf places under
    ''' ScenarioPathName, so those scenarios' lists follow the renumbered junction or pipe.
    ''' </summary>
    Friend Sub ChangeChildrenTags(ByRef ObjType As Integer, ByRef ScenarioPathName As String, _
                                  ByRef OldTag As Integer, ByRef NewTag As Integer, _
                                  ByRef ObjName As String, ByRef JctType As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim LoopIndex As Integer
        For LoopIndex = 1 To mvarNumScenarios
            With mvarScenario(LoopIndex)
                If IsScenarioADescendantOf(.FullPath, ScenarioPathName) Then
                    .ChangeScenarioJctPipe(ObjType, OldTag, NewTag, ObjName, JctType)
                End If
            End With
        Next LoopIndex

    End Sub

    ''' <summary>
    ''' Removes the object from the lists of each scenario that IsScenarioADescendantOf places under
    ''' ScenarioPathName.
    ''' </summary>
    Friend Sub RemoveChildrenTags(ByRef ObjType As Integer, ByRef ScenarioPathName As String, ByRef ObjTag As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim LoopIndex As Integer
        For LoopIndex = 1 To mvarNumScenarios
            With mvarScenario(LoopIndex)
                If IsScenarioADescendantOf(.FullPath, ScenarioPathName) Then
                    .RemoveScenarioJctPipe(ObjType, ObjTag)
                End If
            End With
        Next LoopIndex

    End Sub

    ''' <summary>
    ''' Handles each scenario whose Parent equals OldPath, other than slot IgnoreScenIndex, in this
    ''' order: it points Parent at NewPath, builds the new full path, calls UpdateCurrentName,
    ''' recurses into the scenario's own children, renames its entries in the tag registers,
    ''' annotations and scenario dictionary, and only then stores the new FullPath. That store must
    ''' come last because the recursion and every rename call key on .FullPath, which still holds
    ''' the old path. For example, with separator "\", renaming "Base\A" to "Base\B" turns child
    ''' "Base\A\C" into "Base\B\C", and the recursion then finds the children whose Parent is
    ''' "Base\A\C".
    ''' </summary>
    Private Sub ChangePathsOnRename(ByRef OldPath As String, _
                                    ByRef NewPath As String, _
                                    ByRef CalledFromScenarioManagerForm As Boolean, _
                                    ByVal IgnoreScenIndex As Integer)
        'PURPOSE: THIS PROCEDURE RECURSIVELY UPDATES THE PARENT INFORMATION FOR SCENARIOS
        '           AND TAG REGISTER INFORMATION FOR JUNCTIONS AND PIPES

        If EXE_Mode Then On Error Resume Next

        Dim LoopIndex As Integer
        Dim NewFullPath As String

        With Me
            For LoopIndex = 1 To .mvarNumScenarios
                'APPLY NAME CHANGE - PARENT IS THE NAME OF THE EXISTING SCENARIO;
                '                    FULLPATH IS THE FULL PATH TO THE CURRENT SCENARIO
                '                    IF IT IS THE SOMETHING.OLDNAME.SO.ON, THEN REPLACE WITH THE NEW NAME
                If .mvarScenario(LoopIndex).Parent = OldPath And _
                        LoopIndex <> IgnoreScenIndex Then
                    With .mvarScenario(LoopIndex)
                        .Parent = NewPath
                        NewFullPath = NewPath & ScenarioPathSeparator & .Name
                        'UPDATE THE CURRENTPATHNAME PROPERTY
                        UpdateCurrentName(.FullPath, NewFullPath, CalledFromScenarioManagerForm)
                        'RECURSIVE CALL TO CHANGE ANY SCENARIOS THAT HAVE THIS ONE AS A PARENT
                        ChangePathsOnRename(.FullPath, NewFullPath, CalledFromScenarioManagerForm, _
                                                IgnoreScenIndex)
                        'UPDATE THE PATHS FOR THE TAGREGISTER JUNCTIONS
                        ComponentData.JctTagRegister.ChangeScenarioName(.FullPath, NewFullPath)
                        ComponentData.PipeTagRegister.ChangeScenarioName(.FullPath, NewFullPath)
                        ComponentData.AnnotationMgr.ChangeScenarioName(.FullPath, NewFullPath)
                        'CHANGE THE SCENARIO DICTIONARY KEY IN THE DATA STORE
                        RenameScenarioDictionaryName(LoopIndex, .FullPath, NewFullPath)
                        'UPDATE THE FULLPATH PROPERTY
                        .FullPath = NewFullPath
                    End With 'MVARSCENARIO(LOOPINDEX)
                End If
            Next LoopIndex
        End With 'SCENARIOS

    End Sub

End Class
