' Manages the model's scenarios, held in a 1-based array, and tracks which one is current by both
' full path and array index. It also records the previously current path, a list of selected
' scenario indices and an ordered list of scenarios for multi-scenario output. Full paths are
' built from segments joined by ScenarioPathSeparator, and parent/child relations are found by
' comparing those path strings. Other routines delete or name a scenario's output files, merge
' scenario data with parent data, register raw data files, and push junction/pipe tag changes to
' descendant scenarios. Whenever the array order or the current path changes, mvarCurrentNumber
' has to be recomputed from the path. With EXE_Mode set, most members switch to On Error Resume
' Next, so a failing step is skipped and execution carries on.
Option Strict Off
Option Explicit On

Imports EGIS.ShapeFileLib
Imports System.IO

Partial Friend Class CScenarioManager

#Region "***** Variables, Enums, Type declarations, structures ********************"

    ''' <summary>
    ''' Full path of the current scenario. The CurrentPathName setter and SwitchScenarioOrder keep
    ''' mvarCurrentNumber in step with it.
    ''' </summary>
    Private mvarCurrentPathName As String
    ''' <summary>
    ''' 1-based position in mvarScenario of the current scenario. Zero or out of range means there
    ''' is no current scenario, which ActiveScenario and ClearCurrentArchive test for.
    ''' </summary>
    Private mvarCurrentNumber As Integer

    Private mvarNumScenarios As Integer
    ''' <summary>
    ''' Filled from index 1 to mvarNumScenarios. Every loop in this class starts at 1, so slot 0 is
    ''' never read here.
    ''' </summary>
    Private mvarScenario() As CScenario

    Public NumParentJcts As Integer
    Private mvarParentJctTags() As Integer
    Private mvarParentJctData() As String

    Public NumParentPipes As Integer
    Private mvarParentPipeTags() As Integer
    Private mvarParentPipeData() As String

    Private mvarParentSysProps As COMPDATA.SystemProperties

    Public ScenarioPathSeparator As String
    Public InitialScenarioNum As Integer
    ''' <summary>
    ''' Path of the scenario that was current before the last real change of CurrentPathName.
    ''' </summary>
    Private mvarLastScenario As String

    Private mvarGeneration As Integer

    ''' <summary>
    ''' Next numeric suffix to try for a .kbc file name. GetNextKBaseFileName moves it past every ID
    ''' it tries.
    ''' </summary>
    Public NextKBaseFileID As Integer

    Private mvarNumberOfSelectedScenarios As Integer
    ''' <summary>
    ''' Selected scenario indices, stored from 1 to mvarNumberOfSelectedScenarios. Slot 0 is left
    ''' empty.
    ''' </summary>
    Private mvarSelectedScenarios() As Integer

    ''' <summary>
    ''' Suffix that marks a disconnected scenario's name. It only counts when it ends the name.
    ''' </summary>
    Private Const DisconnectedScenarioTag As String = " (*)"

    Private mvarNumMSOutputScenarios As Integer
    ''' <summary>
    ''' Maps an output position (1 to mvarNumMSOutputScenarios) to a scenario index. Readers check
    ''' both the position and the stored index before using it.
    ''' </summary>
    Private mvarMSOutputScenarioOrder() As Integer
    ''' <summary>
    ''' Error state for each output position, indexed the same way as mvarMSOutputScenarioOrder.
    ''' </summary>
    Private mvarMSOutputScenarioError() As GlobalMod.MultiScenErrorEnum

    Public MSOutputNameFormat As outscenNameEnum

    Public MSOutputDispCurrent As outscenDispCurrentEnum


#End Region

#Region "*** Functions/Subs related to data files ********************************"

    ''' <summary>
    ''' Makes sure no two scenarios share a transient output file. For each name that a later
    ''' scenario repeats, ignoring case, the later copies lose the name, and the first holder
    ''' deletes the file and clears its own name. Example: scenarios 1, 2 and 3 all use "A.OUT". At
    ''' SI=1, scenarios 2 and 3 are cleared, the file is deleted and scenario 1 is cleared. At SI=2
    ''' and 3 the names are empty, so they are skipped.
    ''' </summary>
    Public Sub ClearDuplicateOutFiles()

        If EXE_Mode Then On Error Resume Next
        Dim TempFileName As String

        Dim DupFound As Boolean
        Dim SI As Integer
        Dim SI_Check As Integer

        ' The open transient file is closed first so that Kill below can remove it.
        If TransOutFile IsNot Nothing Then TransOutFile.CloseFile(False)

        For SI = 1 To mvarNumScenarios
            ' Compared in upper case, so "a.out" and "A.OUT" count as the same file.
            TempFileName = ToUpperAFT(mvarScenario(SI).TransientOutputFileName)
            If Len(TempFileName) > 0 Then
                DupFound = False
                For SI_Check = SI + 1 To mvarNumScenarios
                    If ToUpperAFT(mvarScenario(SI_Check).TransientOutputFileName) = TempFileName Then
                        DupFound = True
                        ' Later duplicates are only un-named here. The shared file is deleted
                        ' once, through the first holder below.
                        mvarScenario(SI_Check).TransientOutputFileName = ""
                    End If
                Next SI_Check
                If DupFound Then
                    With mvarScenario(SI)
                        If FileExists(.TransientOutputFileNameFullPath) Then Kill(.TransientOutputFileNameFullPath)
                        .TransientOutputFileName = ""
                    End With
                End If
            End If
        Next SI

    End Sub

    ''' <summary>
    ''' Deletes the transient output file of each scenario whose ScenarioDataSavedFlag is False.
    ''' Scenarios with saved data keep their files.
    ''' </summary>
    Public Sub DeleteAllUnSavedOutFiles()

        If EXE_Mode Then On Error Resume Next
        Dim SI As Integer

        ' Closed before deleting so the file currently in use can also be removed.
        If TransOutFile IsNot Nothing Then TransOutFile.CloseFile(False)

        For SI = 1 To mvarNumScenarios
            With mvarScenario(SI)
                If Not .ScenarioDataSavedFlag Then
                    If Len(.TransientOutputFileNameFullPath) > 0 Then
                        If FileExists(.TransientOutputFileNameFullPath) Then
                            Kill(.TransientOutputFileNameFullPath)
                        End If
                    End If
                End If
            End With
        Next SI

    End Sub

    ''' <summary>
    ''' Swaps two scenarios' array slots. The index of the previous and current scenarios depends on
    ''' position, while their paths travel with the scenario objects. For that reason the path-based
    ''' fields are re-read and the current index is looked up again after the swap. Both indices are
    ''' only read, even though they are passed ByRef.
    ''' </summary>
    Public Sub SwitchScenarioOrder(ByRef Scenario1Index As Integer, ByRef Scenario2Index As Integer)

        If EXE_Mode Then On Error Resume Next
        Dim TempScenario As CScenario
        Dim LastScenIndex As Integer

        ' Looked up before the swap, so it gives the old position of the previous scenario.
        LastScenIndex = GetScenarioIndex(mvarLastScenario)
        TempScenario = mvarScenario(Scenario1Index)
        mvarScenario(Scenario1Index) = mvarScenario(Scenario2Index)
        mvarScenario(Scenario2Index) = TempScenario
        TempScenario = Nothing

        ' Update the data structure
        If LastScenIndex = Scenario1Index Then
            ' The scenario that sat at Scenario1Index now sits at Scenario2Index, so its path is
            ' read from the new slot.
            mvarLastScenario = mvarScenario(Scenario2Index).FullPath
        ElseIf LastScenIndex = Scenario2Index Then
            mvarLastScenario = mvarScenario(Scenario1Index).FullPath
        End If
        ' Recomputed from the path, because the current scenario may have been one of the two that
        ' moved.
        mvarCurrentNumber = GetScenarioIndex(mvarCurrentPathName)

    End Sub

    ''' <summary>
    ''' FileName without folder and extension; an empty FileName gives the model file's name.
    ''' </summary>
    Private Function FileNameWithoutExtension(ByVal FileName As String) As String
        If Len(FileName) = 0 Then FileName = Trim(ProjectName)
        FileNameWithoutExtension = System.IO.Path.GetFileNameWithoutExtension(FileName)
    End Function

    ''' <summary>
    ''' Gives the scenario a free .kbc name of the form &lt;model name&gt;_&lt;ID&gt;.kbc. It tries
    ''' successive IDs until the scenario's full path for that name does not exist. Example:
    ''' NextKBaseFileID is 4 and the _4 file exists but _5 does not. The result is the _5 name, and
    ''' the counter is left at 6.
    ''' </summary>
    Public Function GetNextKBaseFileName(ByRef ScenarioIndex As Integer) As String

        If EXE_Mode Then On Error Resume Next
        Dim FileName As String

        With mvarScenario(ScenarioIndex)

            Do
                FileName = FileNameWithoutExtension("") & "_" & ToSTR(NextKBaseFileID) & ".kbc"
                ' The loop condition tests the scenario's own full-path property, so each
                ' candidate is stored on the scenario before the existence check.
                .KBaseOutputFileName = FileName
                NextKBaseFileID = NextKBaseFileID + 1
            Loop While FileExists(.KBaseOutputFileNameFullPath)

        End With

        GetNextKBaseFileName = FileName

    End Function

#End Region

#Region "*** Functions to handle multiple scenarios **************************"

    Public ReadOnly Property NumberOfSelectedScenarios() As Integer
        Get
            If EXE_Mode Then On Error Resume Next
            NumberOfSelectedScenarios = mvarNumberOfSelectedScenarios
        End Get
    End Property

    ''' <summary>
    ''' Default property over the selection list, 1-based. An out-of-range index returns 0.
    ''' </summary>
    Default Public ReadOnly Property SelectedScenarios(ByVal Index As Integer) As Integer
        Get
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumberOfSelectedScenarios Then SelectedScenarios = mvarSelectedScenarios(Index)

        End Get
    End Property

    Public ReadOnly Property Generation() As Integer
        Get
            Generation = mvarGeneration
        End Get
    End Property

    Public ReadOnly Property CurrentNumber() As Integer
        Get
            CurrentNumber = mvarCurrentNumber
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing when Index is outside 1 to mvarNumScenarios.
    ''' </summary>
    Public ReadOnly Property Scenario(ByVal Index As Integer) As CScenario
        Get
            If EXE_Mode Then On Error Resume Next

            If Index > 0 And Index <= mvarNumScenarios Then Scenario = mvarScenario(Index)
        End Get
    End Property

    Public ReadOnly Property NumScenarios() As Integer
        Get
            NumScenarios = mvarNumScenarios
        End Get
    End Property

    Public Property CurrentPathName() As String
        Get
            CurrentPathName = mvarCurrentPathName
        End Get
        Set(ByVal Value As String)

            If EXE_Mode Then On Error Resume Next
            Dim Index As Integer

            ' Only a real change records the old path. Setting the same path again keeps the
            ' earlier previous scenario.
            If mvarCurrentPathName <> Value Then mvarLastScenario = mvarCurrentPathName

            mvarCurrentPathName = Value
            ' First match by exact full path wins. If no scenario matches, mvarCurrentNumber keeps
            ' its old value.
            For Index = 1 To mvarNumScenarios
                If mvarScenario(Index).FullPath = mvarCurrentPathName Then
                    mvarCurrentNumber = Index
                    Exit For
                End If
            Next Index

        End Set
    End Property
    Public ReadOnly Property ActiveScenario() As CScenario
        Get
            If EXE_Mode Then On Error Resume Next
            ' Returns Nothing when no valid current scenario is set.
            If mvarCurrentNumber > 0 And mvarCurrentNumber <= mvarNumScenarios Then ActiveScenario = mvarScenario(mvarCurrentNumber)
        End Get
    End Property

    ''' <summary>
    ''' Falls back to white when the output position, or the scenario index stored for it, is out of
    ''' range.
    ''' </summary>
    Public ReadOnly Property MSOutputScenarioColor(ByVal OrderIndex As Integer) As System.Drawing.Color
        Get
            Dim ScenIndex As Integer
            Dim Result As Drawing.Color = Color.White
            If OrderIndex > 0 And OrderIndex <= mvarNumMSOutputScenarios Then
                ScenIndex = mvarMSOutputScenarioOrder(OrderIndex)
                If ScenIndex > 0 And ScenIndex <= mvarNumScenarios Then Result = mvarScenario(ScenIndex).OutputDisplayColor
            End If
            Return Result
        End Get
    End Property

    Public Property MSOutputScenarioError(ByVal OrderIndex As Integer) As GlobalMod.MultiScenErrorEnum
        Get
            ' Out-of-range positions return the enum's default value, and the setter below ignores
            ' them.
            If OrderIndex > 0 And OrderIndex <= mvarNumMSOutputScenarios Then MSOutputScenarioError = mvarMSOutputScenarioError(OrderIndex)
        End Get
        Set(ByVal Value As GlobalMod.MultiScenErrorEnum)
            If OrderIndex > 0 And OrderIndex <= mvarNumMSOutputScenarios Then mvarMSOutputScenarioError(OrderIndex) = Value
        End Set
    End Property

    Public ReadOnly Property NumMSOutputScenarios() As Integer
        Get
            NumMSOutputScenarios = mvarNumMSOutputScenarios
        End Get
    End Property

    Public ReadOnly Property MSOutputScenarioIndex(ByVal OrderIndex As Integer) As Integer
        Get
            If OrderIndex > 0 And OrderIndex <= mvarNumMSOutputScenarios Then
                ' Out-of-range positions return 0.
                MSOutputScenarioIndex = mvarMSOutputScenarioOrder(OrderIndex)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gives the full path or just the name of the scenario at an output position. Returns an empty
    ''' string when either index is invalid.
    ''' </summary>
    Public ReadOnly Property MSOutputScenarioName(ByVal OrderIndex As Integer, ByVal ReturnFullPath As Boolean) As String
        Get
            Dim ScenIndex As Integer
            Dim ReturnName As String = ""
            If OrderIndex > 0 And OrderIndex <= mvarNumMSOutputScenarios Then
                ScenIndex = mvarMSOutputScenarioOrder(OrderIndex)
                If ScenIndex > 0 And ScenIndex <= mvarNumScenarios Then
                    If ReturnFullPath Then
                        ReturnName = mvarScenario(ScenIndex).FullPath
                    Else
                        ReturnName = mvarScenario(ScenIndex).Name
                    End If
                End If
            End If
            Return ReturnName
        End Get
    End Property

    ''' <summary>
    ''' Grows the array by one each call and keeps existing entries. Nothing checks for duplicates,
    ''' so the same index can be added twice.
    ''' </summary>
    Public Sub AddToSelectedScenarios(ByRef Index As Integer)

        If EXE_Mode Then On Error Resume Next

        mvarNumberOfSelectedScenarios = mvarNumberOfSelectedScenarios + 1

        ReDim Preserve mvarSelectedScenarios(mvarNumberOfSelectedScenarios)
        mvarSelectedScenarios(mvarNumberOfSelectedScenarios) = Index

    End Sub

    Public Sub ClearSelectedScenarios()

        If EXE_Mode Then On Error Resume Next

        mvarNumberOfSelectedScenarios = 0
        ' Reallocated to a single slot 0, which is never used because entries start at 1.
        ReDim mvarSelectedScenarios(0)

    End Sub

    ''' <summary>
    ''' Sets IncludeInBatchFile to False on every scenario.
    ''' </summary>
    Public Sub ClearBatchFlag()
        Dim Index As Integer
        For Index = 1 To mvarNumScenarios
            With mvarScenario(Index)
                .IncludeInBatchFile = False
            End With
        Next Index
    End Sub

    ''' <summary>
    ''' Returns the 1-based position of " (*)" only when it ends CheckName, otherwise 0. Example:
    ''' "Base (*)" has length 8 and the tag has length 4, so the tag must sit at 8-4+1 = 5, and 5 is
    ''' returned. InStr finds only the first occurrence, so "X (*) (*)" finds position 2, expects 6,
    ''' and returns 0.
    ''' </summary>
    Public Function FindDisconnectTagInName(ByRef CheckName As String) As Integer
        If EXE_Mode Then On Error Resume Next

        Dim FoundPos As Integer = InStr(CheckName, DisconnectedScenarioTag)
        If FoundPos > 0 Then
            If FoundPos = Len(CheckName) - Len(DisconnectedScenarioTag) + 1 Then
                'If the tag does appear it MUST appear at the end of the name
                FindDisconnectTagInName = FoundPos
                Exit Function
            End If
        End If

        FindDisconnectTagInName = 0 'No tag - scenario is not disconnected
    End Function

    ''' <summary>
    ''' Walks the scenario string and the parent string in step, and each field is compared by
    ''' CompareDataString to build ReturnString. RawDataOrigin starts as parent and ends as scenario
    ''' if any compared field takes the scenario's value. Field 2 and field 3 each go through
    ''' SetCounterFieldInfo. Their results, Pos1/PCounter and Pos2/PCounter2, then choose which
    ''' ranges of the trailing variable data CompareVariableDataString compares.
    ''' </summary>
    Public Function BuildRawDataScenarioData(ByRef ActionType As Integer, _
                                             ByRef IPos As Integer, _
                                             ByRef ScenarioString As String, _
                                             ByRef ParentPos As Integer, _
                                             ByRef ParentString As String, _
                                             ByRef SepType As Integer, _
                                             ByRef RawDataOrigin As GlobalMod.datasourceEnum, _
                                             ByRef OverallDataSource As GlobalMod.datasourceEnum, _
                                             Optional ByRef ScenarioName As String = "") As String

        If EXE_Mode Then On Error Resume Next

        Dim ReturnString As String = ""
        Dim ScenNotSpecFlag As Integer
        Dim ParentNotSpec As Integer
        Dim ScenarioNotSpec As Integer
        Dim Index As Integer
        Dim DataTaliedType As datasourceEnum
        Dim CharPos As Integer
        Dim Pos1 As Integer = 0
        Dim Pos2 As Integer = 0
        Dim PCounter As Integer = 0
        Dim PCounter2 As Integer = 0
        Dim DataString As String
        Dim ParentDataString As String

        RawDataOrigin = datasourceEnum.datasourceParent
        ' Fields 1 and 2. ScenNotSpecFlag is reset to 0 for field 1, and only field 2 goes through
        ' SetCounterFieldInfo.
        For Index = 1 To 2
            Call GetStringData(ScenarioString, IPos, SepType, DataString, ScenarioNotSpec, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentDataString, ParentNotSpec, True)
            If Index = 2 Then
                Call SetCounterFieldInfo(ActionType, 1, Pos1, IPos, ScenarioString, PCounter, ParentPos, ParentString, SepType, _
                                         DataString, ParentDataString, ScenarioNotSpec, ScenNotSpecFlag, 1)
            Else
                ScenNotSpecFlag = 0
            End If
            Call CompareDataString(ActionType, ReturnString, DataString, ParentDataString, DataTaliedType, _
                                   RawDataOrigin, ScenarioNotSpec, ParentNotSpec, ScenNotSpecFlag)
        Next Index

        'Save off whether sub data starts fresh
        Dim SubDataStartFresh As Boolean = False

        For Index = 3 To 3
            'Will need to change these names if we ever allow variable rows for second variable
            Call GetStringData(ScenarioString, IPos, SepType, DataString, ScenarioNotSpec, True)
            Call GetStringData(ParentString, ParentPos, SepType, ParentDataString, ParentNotSpec, True)

            If Index = 3 Then
                ' The sign of Pos1 does not change where field 3's counter starts: Pos1 = 4 and
                ' Pos1 = -4 both start at 5.
                If Pos1 >= 0 Then
                    Call SetCounterFieldInfo(ActionType, Pos1 + 1, Pos2, IPos, ScenarioString, PCounter2, ParentPos, ParentString, SepType, _
                                             DataString, ParentDataString, ScenarioNotSpec, ScenNotSpecFlag, 1)
                Else
                    Call SetCounterFieldInfo(ActionType, Math.Abs(Pos1) + 1, Pos2, IPos, ScenarioString, PCounter2, ParentPos, ParentString, SepType, _
                                             DataString, ParentDataString, ScenarioNotSpec, ScenNotSpecFlag, 1)
                End If

                'If the first sub data point in a range is 0 AND the action type ends up being Replace Range
                'then make the assumption that replace range places the ORIGINAL has an identifier to let us
                'know that it is being used!
                If ActionType = 3 And Val(DataString) = 0 And Val(ParentDataString) = 0 Then
                    SubDataStartFresh = True
                End If
            Else
                ScenNotSpecFlag = 0
            End If
            Call CompareDataString(ActionType, ReturnString, DataString, ParentDataString, DataTaliedType, _
                                   RawDataOrigin, ScenarioNotSpec, ParentNotSpec, ScenNotSpecFlag)
            If Index = 3 Then
                'Get rid of duplicates that may have come in due to scenario not specified on a change
                If RawDataOrigin = datasourceEnum.datasourceScenario And Pos1 < 0 And Pos1 > -9999 And Math.Abs(Pos1) <> PCounter Then
                    'OK! Duplicates could exist! Check for them!
                    'OK! These are always going to show up at the end so all we have to do is determine if
                    'the LAST element appears anywhere else in the data and if it does, remove it from that spot!
                    'look for duplicates!
                    CharPos = FindNthCharacterOccurrence(ReturnString, ",", 2)
                    DataString = Left(ReturnString, CharPos)
                    CharPos = FindNthCharacterOccurrence(ReturnString, ",", 3)
                    DataString = DataString & ToSTR(Math.Abs(Pos1)) & "," & RightX(ReturnString, CharPos)
                    ReturnString = DataString
                End If
            End If
        Next Index

        'Now, lets deal with the last index on variables (adjustment scope)
        If Pos1 >= 0 Then 'Adjust subsequent until the end of the scope
            Call CompareVariableDataString(ActionType, 6, 0, 1, ReturnString, Pos1 + 1, _
                                       IPos, ScenarioString, PCounter + 1, _
                                       ParentPos, ParentString, SepType, RawDataOrigin, _
                                       ScenarioName, ScenNotSpecFlag, False, -999)
            Call CompareVariableDataString(ActionType, 6, 0, Pos1 + 1, ReturnString, Pos2, _
                                        IPos, ScenarioString, PCounter2, _
                                        ParentPos, ParentString, SepType, RawDataOrigin, _
                                        ScenarioName, ScenNotSpecFlag, False, PCounter + 1)
        ElseIf Pos2 > 0 Then ' Adjust just the given scope
            Call CompareVariableDataString(ActionType, 6, 0, 1, ReturnString, Math.Abs(Pos1) + 1, _
                                           IPos, ScenarioString, PCounter + 1, _
                                           ParentPos, ParentString, SepType, RawDataOrigin, _
                                           ScenarioName, ScenNotSpecFlag, False, -999)
            Call CompareVariableDataString(ActionType, 6, 0, Math.Abs(Pos1) + 1, ReturnString, Pos2, _
                                           IPos, ScenarioString, PCounter2, _
                                           ParentPos, ParentString, SepType, RawDataOrigin, _
                                           ScenarioName, ScenNotSpecFlag, False, PCounter + 1)
        Else ' Adjust just the exact scope given
            Call CompareVariableDataString(ActionType, 6, 0, 1, ReturnString, Pos1 - 1, _
                                        IPos, ScenarioString, PCounter + 1, _
                                        ParentPos, ParentString, SepType, RawDataOrigin, _
                                        ScenarioName, ScenNotSpecFlag, False, -999)
            Call CompareVariableDataString(ActionType, 6, 0, PCounter + 1, ReturnString, Pos2, _
                                        IPos, ScenarioString, PCounter2, _
                                        ParentPos, ParentString, SepType, RawDataOrigin, _
                                        ScenarioName, ScenNotSpecFlag, False, -999)
        End If

        ' Counts the commas and replaces the whole string with that many commas alone. Every field
        ' is emptied but the field count stays the same, e.g. "1,2,,5" becomes ",,,". The origin
        ' goes back to parent.
        If SubDataStartFresh Then
            'Zero out ALL parent data since this range was started out of whole cloth
            CharPos = CInt(CountCharacterOccurence(ReturnString, ","))
            ReturnString = String.Empty.PadRight(CharPos, ","c)
            RawDataOrigin = datasourceEnum.datasourceParent
        End If

        ' OverallDataSource is only ever raised to scenario here, never lowered. A caller can
        ' therefore accumulate it over several calls.
        If RawDataOrigin = datasourceEnum.datasourceScenario Then
            OverallDataSource = datasourceEnum.datasourceScenario
        End If
        BuildRawDataScenarioData = ReturnString

    End Function

    ''' <summary>
    ''' Archives the output of the scenario at mvarCurrentNumber. CreateNewSet is passed straight to
    ''' ArchiveData.
    ''' </summary>
    Public Sub ArchiveOutput(ByRef CreateNewSet As Boolean)

        If EXE_Mode Then On Error Resume Next
        mvarScenario(mvarCurrentNumber).ArchiveData(CreateNewSet)

    End Sub

    ''' <summary>
    ''' Clears the current scenario's archives. When ClearChildren is set, it also clears every
    ''' descendant found by path comparison, except those with DisconnectedFlag.
    ''' </summary>
    Public Sub ClearCurrentArchive(ByRef ClearChildren As Boolean)

        If EXE_Mode Then On Error Resume Next
        Dim ScenNumber As Integer
        Dim Path As String

        ' Without a valid current scenario there is nothing to clear.
        If mvarCurrentNumber <= 0 Then Exit Sub

        Call mvarScenario(mvarCurrentNumber).ClearAllArchives()

        Path = mvarScenario(mvarCurrentNumber).FullPath
        If ClearChildren Then

            For ScenNumber = 1 To mvarNumScenarios
                With mvarScenario(ScenNumber)
                    If IsScenarioADescendantOf(.FullPath, Path) And Not .DisconnectedFlag Then
                        .ClearAllArchives()
                    End If
                End With
            Next ScenNumber

        End If

    End Sub

    Public Sub LoadScenariosIntoList(ByRef LocalList As AFTListBox, ByRef FillStyle As Integer)

        If EXE_Mode Then On Error Resume Next
        ' The list is filled by scenario 1's LoadScenarioIntoList, between BindStart and BindEnd.
        LocalList.BindStart()
        mvarScenario(1).LoadScenarioIntoList(LocalList, FillStyle)
        LocalList.BindEnd()

    End Sub

    Public Sub LoadScenariosIntoList(ByRef LocalList As AFTCheckedListBox, ByRef FillStyle As Integer)

        If EXE_Mode Then On Error Resume Next

        ' Same pattern as the AFTListBox overload, for a checked list.
        LocalList.BindStart()
        mvarScenario(1).LoadScenarioIntoList(LocalList, FillStyle)
        LocalList.BindEnd()

    End Sub

    ''' <summary>
    ''' Registers raw data file references with RawDataManager for one scenario, or for every
    ''' scenario when ScenarioIndex is 0. For each scenario junction, selector 3 of GetJctTagAndName
    ''' picks the case and selector 1 gives the tag. Case 17 registers each config's file. The
    ''' listed cases register the single file. Names equal to "None" are skipped.
    ''' </summary>
    Public Sub SetRawDataRefForScenarios(ByRef ScenarioIndex As Integer)

        If EXE_Mode Then On Error Resume Next
        Dim vTemp As Integer
        Dim CurScenJct As Integer
        Dim CurParentJct As Integer
        Dim ScenNum As Integer

        Dim LowBound As Integer
        Dim HiBound As Integer

        If ScenarioIndex = 0 Then
            LowBound = 1
            HiBound = mvarNumScenarios
        Else
            LowBound = ScenarioIndex
            HiBound = ScenarioIndex
        End If

        For ScenNum = LowBound To HiBound
            With mvarScenario(ScenNum)
                For CurScenJct = 1 To .NumScenarioJctsTotal

                    Select Case CInteger(.GetJctTagAndName(CurScenJct, 3), False)

                        Case 17

                            CurParentJct = CInteger(.GetJctTagAndName(CurScenJct, 1), False)
                            ' AllJctTypeObj is shared and gets overwritten for each junction, so
                            ' it has to be reloaded right before its file names are read.
                            Call SetAllJctDataObj(ScenNum, CurParentJct)
                            With AllJctTypeObj.JPump
                                For vTemp = 1 To .NumConfigs
                                    If .PumpConfig(vTemp).RawDataFileName <> "None" Then _
                                        RawDataManager.AddRawDataReference(.PumpConfig(vTemp).RawDataFileName, CurParentJct, ScenNum, 1)
                                Next vTemp
                            End With

                        Case 8, 10, 12, 13, 14, 15, 16, 20, 21

                            CurParentJct = CInteger(.GetJctTagAndName(CurScenJct, 1), False)
                            Call SetAllJctDataObj(ScenNum, CurParentJct)
                            If AllJctTypeObj.RawDataFileName <> "None" Then _
                                RawDataManager.AddRawDataReference(AllJctTypeObj.RawDataFileName, _
                                        CurParentJct, ScenNum, 1)
                    End Select
                Next CurScenJct
            End With
        Next ScenNum

    End Sub

    ''' <summary>
    ''' Builds one junction's effective data for a scenario. It walks the scenario's path from the
    ''' first segment down, and at each level whose scenario defines JctTag, merges that level's
    ''' data into HoldData with BuildJctScenarioData. The combined string is then parsed into the
    ''' shared AllJctTypeObj. Ancestors are merged first, so deeper levels are applied on top of
    ''' them.
    ''' </summary>
    Public Sub SetAllJctDataObj(ByVal CurrentScenarioIndex As Integer, _
                                ByVal JctTag As Integer)

        If EXE_Mode Then On Error Resume Next
        Dim ParentObjData As String
        Dim NewData As String
        Dim HoldData As String
        Dim ParentJct As Integer
        Dim Coding As Integer
        Dim JctTypeNum As Integer
        Dim ParentPos As Long = 1
        Dim SepCode As Integer = 5
        Dim SI As Integer
        Dim paths As String
        Dim PathPart As String
        Dim ParentName As String

        ' Uses the Scenario property, so an out-of-range index gives Nothing instead of reading
        ' the array directly.
        paths = Scenario(CurrentScenarioIndex).FullPath
        Call GetStringData(paths, ParentPos, SepCode, PathPart, Coding, True)
        ParentName = PathPart

        HoldData = ""
        ' Keeps going while GetStringData reports Coding = 0 and the growing path prefix names an
        ' existing scenario.
        Do While Coding = 0
            SI = GetScenarioIndex(ParentName)
            If SI = 0 Then Exit Do

            With Scenario(SI)

                        ' A result of 0 or less means this level does not define the junction, and
                        ' HoldData is left unchanged.
                        ParentJct = .FindScenarioArrayIndex(1, JctTag, 0)
                        If ParentJct > 0 Then
                            ParentObjData = .ScenarioJctData(ParentJct, False)
                            NewData = BuildJctScenarioData(4, HoldData, ParentObjData, .Name)
                            HoldData = NewData
                        End If

            End With

            Call GetStringData(paths, ParentPos, SepCode, PathPart, Coding, True)
            ' The prefix grows the same way full paths are built in ChangePathsOnRename: previous
            ' path, separator, next segment.
            ParentName = ParentName & ScenarioPathSeparator & PathPart
        Loop

        ' If no level supplied data, AllJctTypeObj keeps whatever was last parsed into it.
        If Len(HoldData) = 0 Then Exit Sub

        ParentPos = 1
        SepCode = 0
        ' The first integer of the combined data is the junction type number. It sets the object's
        ' internal type before ParseData reads the whole string.
        Call GetIntegerData(HoldData, ParentPos, SepCode, JctTypeNum, Coding)
        Coding = AllJctTypeObj.SetInteralToJctType(JctTypeNum, True)
        Call AllJctTypeObj.ParseData(HoldData, False, appNumbers.appNumberCurrent, 0, -1)

    End Sub

    Public Sub UnarchiveOutput(ByRef SetNumber As Integer, _
            Optional ByRef UnarchiveLegsOnly As Boolean = False)

        If EXE_Mode Then On Error Resume Next
        ' Restores archive set SetNumber into the scenario at mvarCurrentNumber.
        mvarScenario(mvarCurrentNumber).UnarchiveData(SetNumber, _
                UnarchiveLegsOnly)

    End Sub

    ''' <summary>
    ''' Applies a tag/name change to every scenario that IsScenarioADescendantOf places under
    ''' ScenarioPathName. The DisconnectedFlag is not checked here.
    ''' </summary>
    Public Sub ChangeChildrenTags(ByRef ObjType As Integer, _
                                  ByRef ScenarioPathName As String, _
                                  ByRef OldTag As Integer, _
                                  ByRef NewTag As Integer, _
                                  ByRef ObjName As String, _
                                  ByRef JctType As Integer)

        If EXE_Mode Then On Error Resume Next
        Dim ScenNumber As Integer

        For ScenNumber = 1 To mvarNumScenarios
            With mvarScenario(ScenNumber)
                If IsScenarioADescendantOf(.FullPath, ScenarioPathName) Then
                    Call .ChangeScenarioJctPipe(ObjType, _
                            OldTag, NewTag, ObjName, JctType)
                End If
            End With
        Next ScenNumber

    End Sub

    ''' <summary>
    ''' Removes the object from every scenario that IsScenarioADescendantOf places under
    ''' ScenarioPathName, with no DisconnectedFlag check.
    ''' </summary>
    Public Sub RemoveChildrenTags(ByRef ObjType As Integer, _
                                  ByRef ScenarioPathName As String, _
                                  ByRef ObjTag As Integer)

        If EXE_Mode Then On Error Resume Next
        Dim ScenNumber As Integer

        For ScenNumber = 1 To mvarNumScenarios
            With mvarScenario(ScenNumber)
                If IsScenarioADescendantOf(.FullPath, ScenarioPathName) Then
                    Call .RemoveScenarioJctPipe(ObjType, ObjTag)
                End If
            End With
        Next ScenNumber

    End Sub

    ''' <summary>
    ''' Moves every child of OldPath under NewPath, and recurses so that grandchildren follow. For
    ''' each child, the old FullPath is the key for UpdateCurrentName, the recursive call and the
    ''' registers, so FullPath is assigned last. Example: child "C" of OldPath becomes NewPath &amp;
    ''' separator &amp; "C", and its own children are then moved using C's old and new paths.
    ''' IgnoreScenIndex is passed down unchanged and is skipped at every level.
    ''' </summary>
    Private Sub ChangePathsOnRename(ByRef OldPath As String, _
                                    ByRef NewPath As String, ByRef CalledFromScenarioManagerForm As Boolean, ByVal IgnoreScenIndex As Integer)

        If EXE_Mode Then On Error Resume Next
        Dim Index As Integer
        Dim NewName As String

        For Index = 1 To mvarNumScenarios
            If mvarScenario(Index).Parent = OldPath And Index <> IgnoreScenIndex Then
                With mvarScenario(Index)
                    .Parent = NewPath
                    NewName = NewPath & ScenarioPathSeparator & .Name
                    Call UpdateCurrentName(.FullPath, NewName, CalledFromScenarioManagerForm)
                    Call ChangePathsOnRename(.FullPath, NewName, CalledFromScenarioManagerForm, IgnoreScenIndex)
                    Call JctTagRegister.ChangeScenarioName(.FullPath, NewName)
                    Call PipeTagRegister.ChangeScenarioName(.FullPath, NewName)
                    Call AnnotationMgr.ChangeScenarioName(.FullPath, NewName)
                    .FullPath = NewName
                End With
            End If
        Next Index

    End Sub


#End Region

End Class
