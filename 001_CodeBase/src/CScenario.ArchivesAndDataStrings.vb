Option Strict Off
Option Explicit On

Partial Friend Class CScenario

#Region "Fields"
    Public Notes As String
    Public DisconnectedFlag As Boolean
    Public ReadOnlyScenarioFlag As Integer
    Public IncludeInBatchFile As Boolean
    Public ScenarioDataSavedFlag As Boolean

    ''' <summary>
    ''' Order (1 up) and colour of this scenario in multi-scenario output. 0 means not shown.
    ''' </summary>
    Public OutputDisplayOrder As Integer
    Public OutputDisplayColor As System.Drawing.Color

    ''' <summary>
    ''' Used by the scenario manager tree while it is rebuilt: DoneFlag marks a scenario already
    ''' placed, TreeNodeIndex its node (-1 when not placed).
    ''' </summary>
    Public DoneFlag As Boolean
    Public TreeNodeIndex As Integer

    ''' <summary>
    ''' Index this scenario is written under when the manager writes a pruned list; 0 when it is
    ''' not part of it.
    ''' </summary>
    Public PrunedScenarioIndex As Integer

    Public ScenarioLayerPresetID As Integer

    ''' <summary>
    ''' File name (no folder) of the scenario's knowledge base output file; the file lies in the
    ''' model's folder.
    ''' </summary>
    Public KBaseOutputFileName As String

    Private mvarTransientOutputFileName As String

    ''' <summary>
    ''' Set once the full data strings of the total junction and pipe lists are built, so a
    ''' caller that reads many scenarios builds them only once. ClearScenarioPipeJctTotalDoneFlags
    ''' clears it.
    ''' </summary>
    Public ScenarioPipeJctTotalDone As Boolean
    Public ScenarioUDTslDone As Boolean
#End Region

#Region "Properties"
    Public ReadOnly Property KBaseOutputFileNameFullPath() As String
        Get
            If Len(KBaseOutputFileName) = 0 Then Return ""
            Return ProjectDir & "\" & KBaseOutputFileName
        End Get
    End Property

    ''' <summary>
    ''' File name (no folder) of the transient output file. Setting it also sets
    ''' TransientOutputFileNameFullPath to the file in the model's folder ("" for no file).
    ''' </summary>
    Public Property TransientOutputFileName() As String
        Get
            TransientOutputFileName = mvarTransientOutputFileName
        End Get
        Set(ByVal Value As String)
            mvarTransientOutputFileName = Value
            If Len(Value) > 0 Then
                mvarTransientOutputFileNameFullPath = ProjectDir & "\" & Value
            Else
                mvarTransientOutputFileNameFullPath = ""
            End If
        End Set
    End Property

    ''' <summary>
    ''' The scenario's groups, 1 to NumScenarioGroups.
    ''' </summary>
    Public ReadOnly Property ScenarioGroup(ByVal Index As Integer) As CGroup
        Get
            If Index > 0 And Index <= NumScenarioGroups Then ScenarioGroup = mvarScenarioGroup(Index)
        End Get
    End Property

    ''' <summary>
    ''' True when at least one set of results is archived for this scenario.
    ''' </summary>
    Public ReadOnly Property IsThereOutputDataAvailable() As Boolean
        Get
            IsThereOutputDataAvailable = (mvarNumArchiveSets > 0)
        End Get
    End Property

    ''' <summary>
    ''' True when the scenario's transient output file is on disk.
    ''' </summary>
    Public ReadOnly Property DoesOutFileExist() As Boolean
        Get
            If Len(mvarTransientOutputFileNameFullPath) = 0 Then Return False
            Return CBool(FileExists(mvarTransientOutputFileNameFullPath))
        End Get
    End Property

    ''' <summary>
    ''' Own data (Full False, 1 to NumScenarioJcts) or full data of the total list (Full True, 1
    ''' to NumScenarioJctsTotal) of a junction. Out of range gives "".
    ''' </summary>
    Public ReadOnly Property ScenarioJctData(ByVal Index As Integer, ByVal Full As Boolean) As String
        Get
            ScenarioJctData = ""
            If Full Then
                If Index > 0 And Index <= NumScenarioJctsTotal Then ScenarioJctData = mvarScenarioJctDataTotal(Index)
            Else
                If Index > 0 And Index <= NumScenarioJcts Then ScenarioJctData = mvarScenarioJctData(Index)
            End If
        End Get
    End Property

    Public ReadOnly Property ScenarioPipeData(ByVal Index As Integer, ByVal Full As Boolean) As String
        Get
            ScenarioPipeData = ""
            If Full Then
                If Index > 0 And Index <= NumScenarioPipesTotal Then ScenarioPipeData = mvarScenarioPipeDataTotal(Index)
            Else
                If Index > 0 And Index <= NumScenarioPipes Then ScenarioPipeData = mvarScenarioPipeData(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' The same data as ScenarioJctData, indexed from 0.
    ''' </summary>
    Public ReadOnly Property ScenarioJctListData(ByVal ListIndex As Integer, ByVal Full As Boolean) As String
        Get
            ScenarioJctListData = ScenarioJctData(ListIndex + 1, Full)
        End Get
    End Property

    Public ReadOnly Property ScenarioPipeListData(ByVal ListIndex As Integer, ByVal Full As Boolean) As String
        Get
            ScenarioPipeListData = ScenarioPipeData(ListIndex + 1, Full)
        End Get
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Reads the total junction list at Index (1 to NumScenarioJctsTotal): InfoType 1 gives the
    ''' tag, 2 the name and 3 the junction type. Anything else gives "".
    ''' </summary>
    Public Function GetJctTagAndName(ByVal Index As Integer, ByVal InfoType As Integer) As String
        GetJctTagAndName = ""
        If Index < 1 Or Index > NumScenarioJctsTotal Then Exit Function
        Select Case InfoType
            Case 1
                GetJctTagAndName = CStr(mvarScenarioJctTagsTotal(Index))
            Case 2
                GetJctTagAndName = mvarScenarioJctNameTotal(Index)
            Case 3
                GetJctTagAndName = CStr(mvarScenarioJctTypeTotal(Index))
        End Select
    End Function

    ''' <summary>
    ''' Reads the total pipe list at Index: InfoType 1 gives the tag and 2 the name.
    ''' </summary>
    Public Function GetPipeTagAndName(ByVal Index As Integer, ByVal InfoType As Integer) As String
        GetPipeTagAndName = ""
        If Index < 1 Or Index > NumScenarioPipesTotal Then Exit Function
        Select Case InfoType
            Case 1
                GetPipeTagAndName = CStr(mvarScenarioPipeTagsTotal(Index))
            Case 2
                GetPipeTagAndName = mvarScenarioPipeNameTotal(Index)
        End Select
    End Function

    ''' <summary>
    ''' FindScenarioArrayIndex counted from 0: -1 when the tag is not in the list.
    ''' </summary>
    Public Function FindObjIndexInScenarioList(ByVal ObjType As Integer, ByVal ObjTag As Integer, Optional ByVal ArrayType As Integer = 0) As Integer
        FindObjIndexInScenarioList = FindScenarioArrayIndex(ObjType, ObjTag, ArrayType) - 1
    End Function

    ''' <summary>
    ''' Drops every archived result set of this scenario.
    ''' </summary>
    Public Sub ClearAllArchives()

        mvarNumArchiveSets = 0
        mvarNumArchiveJcts = 0
        mvarNumArchivePipes = 0
        mvarNumArchiveLegs = 0
        mvarNumArchiveOptJcts = 0
        mvarNumArchiveOptPipes = 0
        mvarNumArchiveCostJcts = 0
        mvarNumArchiveCostPipes = 0
        mvarNumArchiveGSCVariables = 0
        mvarNumArchiveGSCGoals = 0

        Erase mvarJctArchiveData
        Erase mvarPipeArchiveData
        Erase mvarGeneralDataArchive
        Erase mvarSpecialValveChange
        Erase mvarGenOptDataArchive
        Erase mvarLegArchiveData
        Erase mvarTransientMessageArchiveNumber
        Erase mvarTransientMessageArchive
        Erase mvarTransientMessageArchiveJctTag
        Erase mvarTransientJctExtrapolation
        Erase mvarOptJctArchiveData
        Erase mvarOptPipeArchiveData
        Erase mvarCostJctArchiveData
        Erase mvarCostPipeArchiveData
        Erase mvarGSCVariableArchiveData
        Erase mvarGSCGoalArchiveData
        PipeResultsArchive = Nothing
        JctResultsArchive = Nothing
        PipeObjArchive = Nothing
        JctObjArchive = Nothing

    End Sub

    ''' <summary>
    ''' Makes this scenario's archived results a copy of those of the scenario at ScenarioIndex.
    ''' </summary>
    Public Sub CopyArchiveDataFrom(ByVal ScenarioIndex As Integer)

        Dim Source As CScenario

        If ScenarioIndex < 1 Or ScenarioIndex > COMPDATA.ScenarioMgr.NumScenarios Then Exit Sub
        Source = COMPDATA.ScenarioMgr.Scenario(ScenarioIndex)
        If Source Is Me Then Exit Sub

        ClearAllArchives()
        With Source
            mvarNumArchiveSets = .mvarNumArchiveSets
            mvarNumArchiveJcts = .mvarNumArchiveJcts
            mvarNumArchivePipes = .mvarNumArchivePipes
            mvarNumArchiveLegs = .mvarNumArchiveLegs
            mvarNumArchiveOptJcts = .mvarNumArchiveOptJcts
            mvarNumArchiveOptPipes = .mvarNumArchiveOptPipes
            mvarNumArchiveCostJcts = .mvarNumArchiveCostJcts
            mvarNumArchiveCostPipes = .mvarNumArchiveCostPipes
            mvarNumArchiveGSCVariables = .mvarNumArchiveGSCVariables
            mvarNumArchiveGSCGoals = .mvarNumArchiveGSCGoals

            If Not .mvarJctArchiveData Is Nothing Then mvarJctArchiveData = .mvarJctArchiveData.Clone
            If Not .mvarPipeArchiveData Is Nothing Then mvarPipeArchiveData = .mvarPipeArchiveData.Clone
            If Not .mvarGeneralDataArchive Is Nothing Then mvarGeneralDataArchive = .mvarGeneralDataArchive.Clone
            If Not .mvarSpecialValveChange Is Nothing Then mvarSpecialValveChange = .mvarSpecialValveChange.Clone
            If Not .mvarGenOptDataArchive Is Nothing Then mvarGenOptDataArchive = .mvarGenOptDataArchive.Clone
            If Not .mvarLegArchiveData Is Nothing Then mvarLegArchiveData = .mvarLegArchiveData.Clone
            If Not .mvarTransientMessageArchiveNumber Is Nothing Then mvarTransientMessageArchiveNumber = .mvarTransientMessageArchiveNumber.Clone
            If Not .mvarTransientMessageArchive Is Nothing Then mvarTransientMessageArchive = .mvarTransientMessageArchive.Clone
            If Not .mvarTransientMessageArchiveJctTag Is Nothing Then mvarTransientMessageArchiveJctTag = .mvarTransientMessageArchiveJctTag.Clone
            If Not .mvarTransientJctExtrapolation Is Nothing Then mvarTransientJctExtrapolation = .mvarTransientJctExtrapolation.Clone
            If Not .mvarOptJctArchiveData Is Nothing Then mvarOptJctArchiveData = .mvarOptJctArchiveData.Clone
            If Not .mvarOptPipeArchiveData Is Nothing Then mvarOptPipeArchiveData = .mvarOptPipeArchiveData.Clone
            If Not .mvarCostJctArchiveData Is Nothing Then mvarCostJctArchiveData = .mvarCostJctArchiveData.Clone
            If Not .mvarCostPipeArchiveData Is Nothing Then mvarCostPipeArchiveData = .mvarCostPipeArchiveData.Clone
            If Not .mvarGSCVariableArchiveData Is Nothing Then mvarGSCVariableArchiveData = .mvarGSCVariableArchiveData.Clone
            If Not .mvarGSCGoalArchiveData Is Nothing Then mvarGSCGoalArchiveData = .mvarGSCGoalArchiveData.Clone
            PipeResultsArchive = .PipeResultsArchive
            JctResultsArchive = .JctResultsArchive
            PipeObjArchive = .PipeObjArchive
            JctObjArchive = .JctObjArchive
            SystemDataArchive = .SystemDataArchive
            FluidArchive = .FluidArchive
        End With

    End Sub

    ''' <summary>
    ''' Makes this scenario's own data (junction and pipe changes, the stored settings lines,
    ''' junction deltas and type) a copy of OtherScenario's, its notes too with CopyNotes (a clone
    ''' of a saved scenario); name, path, parent, output files and archives stay as they are.
    ''' </summary>
    Public Sub CopyMeFrom(ByVal OtherScenario As CScenario, ByVal CopyNotes As Boolean)

        If OtherScenario Is Nothing Or OtherScenario Is Me Then Exit Sub

        With OtherScenario
            If CopyNotes Then Notes = .Notes
            ScenarioTypeFlag = .ScenarioTypeFlag
            ScenarioCostCalcMode = .ScenarioCostCalcMode

            NumScenarioJcts = .NumScenarioJcts
            mvarScenarioJctTags = CopyOf(.mvarScenarioJctTags)
            mvarScenarioJctData = CopyOf(.mvarScenarioJctData)
            mvarScenarioJctDone = CopyOf(.mvarScenarioJctDone)
            NumScenarioPipes = .NumScenarioPipes
            mvarScenarioPipeTags = CopyOf(.mvarScenarioPipeTags)
            mvarScenarioPipeData = CopyOf(.mvarScenarioPipeData)
            mvarScenarioPipeDone = CopyOf(.mvarScenarioPipeDone)

            NumScenarioJctsTotal = .NumScenarioJctsTotal
            mvarScenarioJctTagsTotal = CopyOf(.mvarScenarioJctTagsTotal)
            mvarScenarioJctNameTotal = CopyOf(.mvarScenarioJctNameTotal)
            mvarScenarioJctTypeTotal = CopyOf(.mvarScenarioJctTypeTotal)
            mvarScenarioJctDataTotal = CopyOf(.mvarScenarioJctDataTotal)
            NumScenarioPipesTotal = .NumScenarioPipesTotal
            mvarScenarioPipeTagsTotal = CopyOf(.mvarScenarioPipeTagsTotal)
            mvarScenarioPipeNameTotal = CopyOf(.mvarScenarioPipeNameTotal)
            mvarScenarioPipeDataTotal = CopyOf(.mvarScenarioPipeDataTotal)

            mvarNumSysPropLines = .mvarNumSysPropLines
            mvarSysPropDataName = CopyOf(.mvarSysPropDataName)
            mvarSysPropDataLine = CopyOf(.mvarSysPropDataLine)
            mvarNumSettingsLines = .mvarNumSettingsLines
            mvarSettingsDataName = CopyOf(.mvarSettingsDataName)
            mvarSettingsDataLine = CopyOf(.mvarSettingsDataLine)
            mvarNumOutputLines = .mvarNumOutputLines
            mvarOutputDataName = CopyOf(.mvarOutputDataName)
            mvarOutputDataLine = CopyOf(.mvarOutputDataLine)
            mvarNumTransientControlLines = .mvarNumTransientControlLines
            mvarTransientControlDataName = CopyOf(.mvarTransientControlDataName)
            mvarTransientControlDataLine = CopyOf(.mvarTransientControlDataLine)
            mvarNumCostSettingsLines = .mvarNumCostSettingsLines
            mvarCostSettingsDataName = CopyOf(.mvarCostSettingsDataName)
            mvarCostSettingsDataLine = CopyOf(.mvarCostSettingsDataLine)
            mvarNumOptCtrlLines = .mvarNumOptCtrlLines
            mvarOptCtrlDataName = CopyOf(.mvarOptCtrlDataName)
            mvarOptCtrlDataLine = CopyOf(.mvarOptCtrlDataLine)
            mvarNumGSCCtrlLines = .mvarNumGSCCtrlLines
            mvarGSCCtrlDataName = CopyOf(.mvarGSCCtrlDataName)
            mvarGSCCtrlDataLine = CopyOf(.mvarGSCCtrlDataLine)
            mvarNumVRLines = .mvarNumVRLines
            mvarVRDataName = CopyOf(.mvarVRDataName)
            mvarVRDataLine = CopyOf(.mvarVRDataLine)
            mvarNumDBConnectionLines = .mvarNumDBConnectionLines
            mvarDBConnectionName = CopyOf(.mvarDBConnectionName)
            mvarDBConnectionLine = CopyOf(.mvarDBConnectionLine)

            NumScenarioGroupDataLines = .NumScenarioGroupDataLines
            mvarScenarioGroupDataLineTitle = CopyOf(.mvarScenarioGroupDataLineTitle)
            mvarScenarioGroupDataLine = CopyOf(.mvarScenarioGroupDataLine)
            mvarScenarioGroupDataOperation = CopyOf(.mvarScenarioGroupDataOperation)
            mvarScenarioGroupDataGroupName = CopyOf(.mvarScenarioGroupDataGroupName)
            mvarScenarioGroupDataGroupType = CopyOf(.mvarScenarioGroupDataGroupType)

            NumScenarioJctDeltas = .NumScenarioJctDeltas
            ScenarioJctDeltas = CopyOf(.ScenarioJctDeltas)
        End With

        ScenarioPipeJctTotalDone = False
        ScenarioDataSavedFlag = False

    End Sub

    ''' <summary>
    ''' Builds the full data of every object of this scenario into the total lists (sorted by tag):
    ''' the parent data the manager holds (ScenarioMgr.NumParentJcts / NumParentPipes) merged with this
    ''' scenario's own changes, parent objects this scenario deletes left out, objects only this
    ''' scenario has added as they are. NumJcts and NumPipes return the list lengths. OrigFileAppNum
    ''' and OrigFileVer give the format of the strings when they are read from an older file.
    ''' </summary>
    Public Sub SetFullDataStrings(ByRef NumJcts As Integer, ByRef NumPipes As Integer, ByVal Converting As Boolean, ByVal OrigFileAppNum As appNumbers, ByVal OrigFileVer As Single)

        Dim I, ArrayIndex, ObjTag As Integer
        Dim ParentData As String = ""
        Dim Status As String
        Dim Done() As Boolean
        Dim Entries As New SortedList(Of Integer, String)

        If EXE_Mode Then On Error Resume Next

        'junctions
        ReDim Done(NumScenarioJcts)
        For I = 1 To ScenarioMgr.NumParentJcts
            ScenarioMgr.GetParentJctInfo(I, ObjTag, ParentData)
            ArrayIndex = FindScenarioArrayIndex(1, ObjTag, 0)
            If ArrayIndex > 0 Then
                Done(ArrayIndex) = True
                Status = mvarScenarioJctData(ArrayIndex)
                If Left$(Status, 7) = "DELETED" Then
                    Status = ""
                Else
                    Status = ScenarioMgr.BuildJctScenarioData(1, ParentData, Status, "")
                End If
            Else
                Status = ParentData
            End If
            If Len(Status) > 0 And Not Entries.ContainsKey(ObjTag) Then Entries.Add(ObjTag, Status)
        Next I
        For I = 1 To NumScenarioJcts
            If Not Done(I) And Left$(mvarScenarioJctData(I), 7) <> "DELETED" Then
                If Not Entries.ContainsKey(mvarScenarioJctTags(I)) Then Entries.Add(mvarScenarioJctTags(I), mvarScenarioJctData(I))
            End If
        Next I

        NumScenarioJctsTotal = Entries.Count
        ReDim mvarScenarioJctTagsTotal(NumScenarioJctsTotal)
        ReDim mvarScenarioJctNameTotal(NumScenarioJctsTotal)
        ReDim mvarScenarioJctTypeTotal(NumScenarioJctsTotal)
        ReDim mvarScenarioJctDataTotal(NumScenarioJctsTotal)
        For I = 1 To NumScenarioJctsTotal
            Status = Entries.Values(I - 1)
            mvarScenarioJctTagsTotal(I) = Entries.Keys(I - 1)
            mvarScenarioJctNameTotal(I) = GetObjName(1, Status)
            mvarScenarioJctTypeTotal(I) = JctTypeOfData(Status)
            mvarScenarioJctDataTotal(I) = Status
        Next I

        'pipes
        Entries.Clear()
        ReDim Done(NumScenarioPipes)
        For I = 1 To ScenarioMgr.NumParentPipes
            ScenarioMgr.GetParentPipeInfo(I, ObjTag, ParentData)
            ArrayIndex = FindScenarioArrayIndex(2, ObjTag, 0)
            If ArrayIndex > 0 Then
                Done(ArrayIndex) = True
                Status = mvarScenarioPipeData(ArrayIndex)
                If Left$(Status, 7) = "DELETED" Then
                    Status = ""
                Else
                    Status = ScenarioMgr.BuildPipeScenarioData(1, ParentData, Status, "", Converting, OrigFileAppNum, OrigFileVer)
                End If
            Else
                Status = ParentData
            End If
            If Len(Status) > 0 And Not Entries.ContainsKey(ObjTag) Then Entries.Add(ObjTag, Status)
        Next I
        For I = 1 To NumScenarioPipes
            If Not Done(I) And Left$(mvarScenarioPipeData(I), 7) <> "DELETED" Then
                If Not Entries.ContainsKey(mvarScenarioPipeTags(I)) Then Entries.Add(mvarScenarioPipeTags(I), mvarScenarioPipeData(I))
            End If
        Next I

        NumScenarioPipesTotal = Entries.Count
        ReDim mvarScenarioPipeTagsTotal(NumScenarioPipesTotal)
        ReDim mvarScenarioPipeNameTotal(NumScenarioPipesTotal)
        ReDim mvarScenarioPipeDataTotal(NumScenarioPipesTotal)
        For I = 1 To NumScenarioPipesTotal
            Status = Entries.Values(I - 1)
            mvarScenarioPipeTagsTotal(I) = Entries.Keys(I - 1)
            mvarScenarioPipeNameTotal(I) = GetObjName(2, Status)
            mvarScenarioPipeDataTotal(I) = Status
        Next I

        NumJcts = NumScenarioJctsTotal
        NumPipes = NumScenarioPipesTotal

    End Sub

    ''' <summary>
    ''' The junction type: the first field of a junction's full data.
    ''' </summary>
    Private Function JctTypeOfData(ByVal DataString As String) As Integer
        Dim Position As Integer = 1
        Dim Coding As Integer
        Dim JctType As Integer
        GetIntegerData(DataString, Position, 0, JctType, Coding)
        JctTypeOfData = JctType
    End Function

    ''' <summary>
    ''' Rewrites the full data of the total lists in the current format: each string, written by
    ''' OrigFileAppNum / OrigFileVer, is read into a temporary object and built again.
    ''' </summary>
    Public Sub RebuildFullDataStrings(ByVal OrigFileAppNum As appNumbers, ByVal OrigFileVer As Single)

        Dim I As Integer
        Dim TempJct As CJctCommon
        Dim TempPipe As CPipe

        If EXE_Mode Then On Error Resume Next

        For I = 1 To NumScenarioJctsTotal
            TempJct = New CJctCommon
            TempJct.ThisIsATempObj = True
            TempJct.SetInteralToJctType(mvarScenarioJctTypeTotal(I), True)
            TempJct.ParseData(mvarScenarioJctDataTotal(I), False, OrigFileAppNum, OrigFileVer, -1)
            mvarScenarioJctDataTotal(I) = TempJct.BuildData(False)
        Next I
        For I = 1 To NumScenarioPipesTotal
            TempPipe = New CPipe
            TempPipe.ThisIsATempObj = True
            TempPipe.ParseData(mvarScenarioPipeDataTotal(I), OrigFileAppNum, OrigFileVer)
            mvarScenarioPipeDataTotal(I) = TempPipe.BuildData
        Next I
        ScenarioPipeJctTotalDone = True

    End Sub

    ''' <summary>
    ''' Makes sure the total lists hold this scenario's full data (built once until the manager
    ''' clears ScenarioPipeJctTotalDone). The manager's parent data is set back to the current
    ''' scenario's afterwards.
    ''' </summary>
    Public Sub UpdatePipeJctTotalLists()

        Dim ScenarioIndex, NumJcts, NumPipes As Integer

        If ScenarioPipeJctTotalDone Then Exit Sub
        ScenarioIndex = ScenarioMgr.GetScenarioIndex(FullPath)
        If ScenarioIndex = 0 Then Exit Sub

        ScenarioMgr.BuildParentData(ScenarioIndex, False)
        SetFullDataStrings(NumJcts, NumPipes, False, appNumbers.appNumberCurrent, 0)
        ScenarioPipeJctTotalDone = True
        If ScenarioMgr.CurrentNumber > 0 Then ScenarioMgr.BuildParentData(ScenarioMgr.CurrentNumber, False)

    End Sub

    Private mvarSavedJctTags() As Integer
    Private mvarSavedJctData() As String
    Private mvarSavedPipeTags() As Integer
    Private mvarSavedPipeData() As String
    Private mvarNumSavedJcts As Integer = -1
    Private mvarNumSavedPipes As Integer

    ''' <summary>
    ''' RestoreData False makes this scenario's own junction and pipe data its full data (with all
    ''' that its ancestors give it), so it can be written, or kept, as a scenario with no parent. Its
    ''' own data is kept aside unless KeepFullData is set; a following call with RestoreData True
    ''' puts it back. The manager's parent data is set back to the current scenario's.
    ''' </summary>
    Public Sub GetDataToWriteToFile(ByVal RestoreData As Boolean, ByVal KeepFullData As Boolean)

        Dim ScenarioIndex, NumJcts, NumPipes, I As Integer

        If RestoreData Then
            If mvarNumSavedJcts < 0 Then Exit Sub
            NumScenarioJcts = mvarNumSavedJcts
            mvarScenarioJctTags = mvarSavedJctTags
            mvarScenarioJctData = mvarSavedJctData
            ReDim mvarScenarioJctDone(NumScenarioJcts)
            NumScenarioPipes = mvarNumSavedPipes
            mvarScenarioPipeTags = mvarSavedPipeTags
            mvarScenarioPipeData = mvarSavedPipeData
            ReDim mvarScenarioPipeDone(NumScenarioPipes)
            mvarNumSavedJcts = -1
            Erase mvarSavedJctTags, mvarSavedJctData, mvarSavedPipeTags, mvarSavedPipeData
            ScenarioPipeJctTotalDone = False
            Exit Sub
        End If

        ScenarioIndex = ScenarioMgr.GetScenarioIndex(FullPath)
        If ScenarioIndex = 0 Then Exit Sub

        ScenarioMgr.BuildParentData(ScenarioIndex, False)
        SetFullDataStrings(NumJcts, NumPipes, False, appNumbers.appNumberCurrent, 0)

        If Not KeepFullData Then
            mvarNumSavedJcts = NumScenarioJcts
            mvarSavedJctTags = mvarScenarioJctTags
            mvarSavedJctData = mvarScenarioJctData
            mvarNumSavedPipes = NumScenarioPipes
            mvarSavedPipeTags = mvarScenarioPipeTags
            mvarSavedPipeData = mvarScenarioPipeData
        End If

        NumScenarioJcts = NumJcts
        ReDim mvarScenarioJctTags(NumJcts)
        ReDim mvarScenarioJctData(NumJcts)
        ReDim mvarScenarioJctDone(NumJcts)
        For I = 1 To NumJcts
            mvarScenarioJctTags(I) = mvarScenarioJctTagsTotal(I)
            mvarScenarioJctData(I) = mvarScenarioJctDataTotal(I)
        Next I
        NumScenarioPipes = NumPipes
        ReDim mvarScenarioPipeTags(NumPipes)
        ReDim mvarScenarioPipeData(NumPipes)
        ReDim mvarScenarioPipeDone(NumPipes)
        For I = 1 To NumPipes
            mvarScenarioPipeTags(I) = mvarScenarioPipeTagsTotal(I)
            mvarScenarioPipeData(I) = mvarScenarioPipeDataTotal(I)
        Next I
        ScenarioPipeJctTotalDone = True

        If ScenarioMgr.CurrentNumber > 0 Then ScenarioMgr.BuildParentData(ScenarioMgr.CurrentNumber, False)

    End Sub

    ''' <summary>
    ''' Puts archived result set SetNumber back into the model objects (junctions, pipes, their cost
    ''' and sizing results, goal seek variables and goals). UnarchiveLegsOnly leaves the objects as
    ''' they are.
    ''' </summary>
    Public Sub UnarchiveData(ByVal SetNumber As Integer, Optional ByVal UnarchiveLegsOnly As Boolean = False)

        Dim k As Integer

        If EXE_Mode Then On Error Resume Next
        If SetNumber < 1 Or SetNumber > mvarNumArchiveSets Then Exit Sub
        If UnarchiveLegsOnly Then Exit Sub

        For k = 1 To System.Math.Min(mvarNumArchiveJcts, MaxJctIndex)
            JctObj(k).UnarchiveOutput(mvarJctArchiveData(k, SetNumber))
        Next k
        If PipeResultsArchive IsNot Nothing Then
            SolveMod.PipeResults = CType(PipeResultsArchive.Clone, SolveMod.PipeResultInfo())
            SolveMod.JctResults = CType(JctResultsArchive.Clone, SolveMod.JctResultInfo())
            SolveMod.SetFluidModelState(FluidArchive)
        End If
        For k = 1 To System.Math.Min(mvarNumArchivePipes, MaxPipeIndex)
            PipeObj(k).UnarchiveOutput(mvarPipeArchiveData(k, SetNumber))
        Next k
        For k = 1 To System.Math.Min(mvarNumArchiveCostJcts, MaxJctIndex)
            JctObj(k).UnarchiveCostOutput(mvarCostJctArchiveData(k, SetNumber))
        Next k
        For k = 1 To System.Math.Min(mvarNumArchiveCostPipes, MaxPipeIndex)
            PipeObj(k).UnarchiveCostOutput(mvarCostPipeArchiveData(k, SetNumber))
        Next k
        For k = 1 To System.Math.Min(mvarNumArchiveOptPipes, MaxPipeIndex)
            PipeObj(k).UnarchiveOptimizationOutput(mvarOptPipeArchiveData(k, SetNumber))
        Next k
        For k = 1 To System.Math.Min(mvarNumArchiveGSCVariables, GSCManager.NumVariables)
            GSCManager.VariableObj(k).UnarchiveOutput(mvarGSCVariableArchiveData(k, SetNumber))
        Next k
        For k = 1 To System.Math.Min(mvarNumArchiveGSCGoals, GSCManager.NumGoals)
            GSCManager.GoalObj(k).UnarchiveOutput(mvarGSCGoalArchiveData(k, SetNumber))
        Next k

    End Sub

    ''' <summary>
    ''' Builds the scenario's settings structures (parent chain plus its own changes) once; the
    ''' manager's ClearScenarioUDTsDoneFlags makes the next call build them again.
    ''' </summary>
    Private Sub EnsureScenarioUDTs()
        If ScenarioUDTslDone Then Exit Sub
        BuildScenarioUDTs(True)
        ScenarioUDTslDone = True
    End Sub

    Public Function GetScenarioSysProps() As COMPDATA.SystemProperties
        EnsureScenarioUDTs()
        Return ScenarioSysProps
    End Function

    Public Function GetScenarioTransientControl() As COMPDATA.TransientControlStyle
        EnsureScenarioUDTs()
        Return ScenarioTransientControlData
    End Function

    Public Function GetScenarioSolutionControl() As COMPDATA.SolutionInfo
        EnsureScenarioUDTs()
        Return mvarScenarioSolutionCtrl
    End Function

    ''' <summary>
    ''' The analysis type stored with the scenario (GlobalMod.analysisTypeEnum value).
    ''' </summary>
    Public Function GetScenarioAnalysisType() As Integer
        Return ScenarioAnalysisType
    End Function

    ''' <summary>
    ''' Sets one group of the steady solution control in SolutionData back to the parent
    ''' scenario's values: 1 tolerances, 2 relaxation, 3 maximum iterations, 4 temperature and
    ''' pressure limits, 5 solution method, 6 balances and history, 7 advanced, 0 all of them.
    ''' </summary>
    Public Sub SetSettingsSameAsParent(ByVal SettingsGroup As Integer)

        If SettingsGroup = 0 Then
            SolutionData = mvarParentSolutionCtrl
            Exit Sub
        End If

        With mvarParentSolutionCtrl
            Select Case SettingsGroup
                Case 1
                    SolutionData.PressureType = .PressureType
                    SolutionData.AbsPressureType = .AbsPressureType
                    SolutionData.AbsPressure = .AbsPressure
                    SolutionData.PressureUnits = .PressureUnits
                    SolutionData.RelPressure = .RelPressure
                    SolutionData.UseExhaustivePressureTolerance = .UseExhaustivePressureTolerance
                    SolutionData.TemperatureEnthalpyType = .TemperatureEnthalpyType
                    SolutionData.AbsTemperatureEnthalpy = .AbsTemperatureEnthalpy
                    SolutionData.TemperatureEnthalpyUnits = .TemperatureEnthalpyUnits
                    SolutionData.RelTemperatureEnthalpy = .RelTemperatureEnthalpy
                    SolutionData.FlowType = .FlowType
                    SolutionData.AbsFlowType = .AbsFlowType
                    SolutionData.AbsFlow = .AbsFlow
                    SolutionData.FlowUnits = .FlowUnits
                    SolutionData.RelFlow = .RelFlow
                    SolutionData.ConcentrationType = .ConcentrationType
                    SolutionData.AbsConcentration = .AbsConcentration
                    SolutionData.ConcentrationUnits = .ConcentrationUnits
                    SolutionData.RelConcentration = .RelConcentration
                Case 2
                    SolutionData.RelaxationType = .RelaxationType
                    SolutionData.FlowRelaxation = .FlowRelaxation
                    SolutionData.PressureRelaxation = .PressureRelaxation
                    SolutionData.ResistanceRelaxation = .ResistanceRelaxation
                    SolutionData.UseAutoRelaxWhenFixed = .UseAutoRelaxWhenFixed
                Case 3
                    SolutionData.MaxIterations = .MaxIterations
                    SolutionData.Max_Local_Iterations = .Max_Local_Iterations
                    SolutionData.MaxLocalIterationRetries = .MaxLocalIterationRetries
                    SolutionData.SolverNonProgressIterations = .SolverNonProgressIterations
                Case 4
                    SolutionData.MaxTemperatureLimit = .MaxTemperatureLimit
                    SolutionData.MinTemperatureLimit = .MinTemperatureLimit
                    SolutionData.MaxMinTemperatureLimitUnits = .MaxMinTemperatureLimitUnits
                    SolutionData.MaxPressureLimit = .MaxPressureLimit
                    SolutionData.MinPressureLimit = .MinPressureLimit
                    SolutionData.MaxMinPressureLimitUnits = .MaxMinPressureLimitUnits
                Case 5
                    SolutionData.SolutionMethod = .SolutionMethod
                    SolutionData.LengthSegmentUnits = .LengthSegmentUnits
                    SolutionData.LengthSegments = .LengthSegments
                    SolutionData.MachSize = .MachSize
                    SolutionData.IsothermalTemperature = .IsothermalTemperature
                    SolutionData.IsothermalTemperatureUnits = .IsothermalTemperatureUnits
                    SolutionData.IsothermalTemperatureDegR = .IsothermalTemperatureDegR
                    SolutionData.UsePipeIsothermalWhenAvailable = .UsePipeIsothermalWhenAvailable
                    SolutionData.UseLumpedMethodToInitialize = .UseLumpedMethodToInitialize
                    SolutionData.NumInternalSectionsForSimpliedMethods = .NumInternalSectionsForSimpliedMethods
                Case 6
                    SolutionData.FlowBalance = .FlowBalance
                    SolutionData.EnergyBalance = .EnergyBalance
                    SolutionData.ConcentrationBalance = .ConcentrationBalance
                    SolutionData.KeepHistory = .KeepHistory
                Case 7
                    SolutionData.ToleranceOnLocalIteration = .ToleranceOnLocalIteration
                    SolutionData.MatrixMethod = .MatrixMethod
                    SolutionData.GSRelax = .GSRelax
                    SolutionData.MaxIterBetweenFlowChangeLowering = .MaxIterBetweenFlowChangeLowering
                    SolutionData.VsmMultiplier = .VsmMultiplier
                    SolutionData.NumPipeThermSections = .NumPipeThermSections
                    SolutionData.NumHEXThermSections = .NumHEXThermSections
                    SolutionData.CheckRelaxResistance = .CheckRelaxResistance
                    SolutionData.ResistanceTol = .ResistanceTol
                    SolutionData.DisableEnthalpyMatchLogic = .DisableEnthalpyMatchLogic
                    SolutionData.UseImprovedStagStaticMethod = .UseImprovedStagStaticMethod
                    SolutionData.PressureMinAllowed = .PressureMinAllowed
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Sets one tab of the output control in OutputData (and JctDeltas) back to the parent
    ''' scenario's: 1 pipe, 2 junction, 3 pipe transient and 4 junction transient parameters;
    ''' 5 pump, 6 valve, 7 heat exchanger and 8 tank summary parameters (with their transient
    ''' summaries); 9 pipe sizing and 10 cost report parameters; 11 the general tab (title,
    ''' reference and the general output sections); 12 the format and action tab; 13 the
    ''' junction deltas; 14 slurry parameters; 0 all of them.
    ''' </summary>
    Public Sub SetOutputDataSameAsParent(ByVal OutputTab As Integer)
        Dim I As Integer

        If EXE_Mode Then On Error Resume Next

        If OutputTab = 0 Then
            OutputData.CopyMeFrom(mvarParentOutputData)
        End If

        With mvarParentOutputData
            If OutputTab = 1 Then
                OutputData.NumPipeParamsUsed = .NumPipeParamsUsed
                OutputData.DisplayOrderPipe = CopyOf(.DisplayOrderPipe)
            End If
            If OutputTab = 2 Then
                OutputData.NumJctParamsUsed = .NumJctParamsUsed
                OutputData.DisplayOrderJct = CopyOf(.DisplayOrderJct)
            End If
            If OutputTab = 3 Then
                OutputData.NumPipeTransParamsUsed = .NumPipeTransParamsUsed
                OutputData.DisplayOrderPipeTrans = CopyOf(.DisplayOrderPipeTrans)
            End If
            If OutputTab = 4 Then
                OutputData.NumJctTransParamsUsed = .NumJctTransParamsUsed
                OutputData.DisplayOrderJctTrans = CopyOf(.DisplayOrderJctTrans)
            End If
            If OutputTab = 5 Then
                OutputData.NumPumpSumParamsUsed = .NumPumpSumParamsUsed
                OutputData.DisplayOrderPumpSum = CopyOf(.DisplayOrderPumpSum)
                OutputData.NumPumpTransSumParamsUsed = .NumPumpTransSumParamsUsed
                OutputData.DisplayOrderPumpTrans = CopyOf(.DisplayOrderPumpTrans)
            End If
            If OutputTab = 6 Then
                OutputData.NumValveSumParamsUsed = .NumValveSumParamsUsed
                OutputData.DisplayOrderValveSum = CopyOf(.DisplayOrderValveSum)
                OutputData.NumValveTransSumParamsUsed = .NumValveTransSumParamsUsed
                OutputData.DisplayOrderValveTrans = CopyOf(.DisplayOrderValveTrans)
            End If
            If OutputTab = 7 Then
                OutputData.NumHexSumParamsUsed = .NumHexSumParamsUsed
                OutputData.DisplayOrderHexSum = CopyOf(.DisplayOrderHexSum)
                OutputData.NumHexTransSumParamsUsed = .NumHexTransSumParamsUsed
                OutputData.DisplayOrderHexTrans = CopyOf(.DisplayOrderHexTrans)
            End If
            If OutputTab = 8 Then
                OutputData.NumTankSumParamsUsed = .NumTankSumParamsUsed
                OutputData.DisplayOrderTankSum = CopyOf(.DisplayOrderTankSum)
                OutputData.NumTankTransSumParamsUsed = .NumTankTransSumParamsUsed
                OutputData.DisplayOrderTankTrans = CopyOf(.DisplayOrderTankTrans)
            End If
            If OutputTab = 9 Then
                OutputData.NumPipeOptParamsUsed = .NumPipeOptParamsUsed
                OutputData.DisplayOrderPipeOpt = CopyOf(.DisplayOrderPipeOpt)
            End If
            If OutputTab = 10 Then
                OutputData.NumCostReportParamsUsed = .NumCostReportParamsUsed
                OutputData.DisplayOrderCostReport = CopyOf(.DisplayOrderCostReport)
            End If
            If OutputTab = 11 Then
                OutputData.Title = .Title
                OutputData.OutputReference = .OutputReference
                OutputData.TitleFileName = .TitleFileName
                OutputData.IterToler = .IterToler
                OutputData.ModFluid = .ModFluid
                OutputData.OverallPTF = .OverallPTF
                OutputData.PumpDetail = .PumpDetail
                OutputData.ValveDetail = .ValveDetail
                OutputData.ShowControlValves = .ShowControlValves
                OutputData.ShowReliefValves = .ShowReliefValves
                OutputData.ShowCheckValves = .ShowCheckValves
                OutputData.ShowRegularValves = .ShowRegularValves
                OutputData.ShowThreeWayValves = .ShowThreeWayValves
                OutputData.HexDetail = .HexDetail
                OutputData.TankDetail = .TankDetail
                OutputData.BalanceDetail = .BalanceDetail
                OutputData.DetailedOptControls = .DetailedOptControls
            End If
            If OutputTab = 12 Then
                OutputData.Digits = .Digits
                OutputData.Limit = .Limit
                OutputData.Exponential = .Exponential
                OutputData.DecAlign = .DecAlign
                OutputData.WrapHeaders = .WrapHeaders
                OutputData.OutputToPrinter = .OutputToPrinter
                OutputData.OutputToFile = .OutputToFile
                OutputData.AutoTransfer = .AutoTransfer
                OutputData.XferValveState = .XferValveState
                OutputData.SaveModel = .SaveModel
                OutputData.TimeFormat = .TimeFormat
                OutputData.TimeFormatIndex = .TimeFormatIndex
                OutputData.ShowOptOnly = .ShowOptOnly
                OutputData.HighlightOpt = .HighlightOpt
                OutputData.DontShowZeroCost = .DontShowZeroCost
                OutputData.GroupPipeCosts = .GroupPipeCosts
                OutputData.ShowSubTotalsOnly = .ShowSubTotalsOnly
                OutputData.UnitStyle = .UnitStyle
                OutputData.SubtotalNumDecimal = .SubtotalNumDecimal
                OutputData.ItemsNumDecimal = .ItemsNumDecimal
                OutputData.DesignAlertReverseColors = .DesignAlertReverseColors
                OutputData.DesignAlertBackColor = .DesignAlertBackColor
                OutputData.DesignAlertForeColor = .DesignAlertForeColor
                OutputData.ShowGridsBW = .ShowGridsBW
                OutputData.HeaderColor = .HeaderColor
                OutputData.FixedColColor = .FixedColColor
                OutputData.ShowResultsDiagCol = .ShowResultsDiagCol
                OutputData.MaxMinTransientType = .MaxMinTransientType
                OutputData.MaxMesagesPerJct = .MaxMesagesPerJct
            End If
            If OutputTab = 14 Then
                OutputData.NumSlurryParamsUsed = .NumSlurryParamsUsed
                OutputData.DisplayOrderSlurry = CopyOf(.DisplayOrderSlurry)
                OutputData.NumSlurryTransParamsUsed = .NumSlurryTransParamsUsed
                OutputData.DisplayOrderSlurryTrans = CopyOf(.DisplayOrderSlurryTrans)
            End If
        End With

        If OutputTab = 0 Or OutputTab = 13 Then
            NumJctDeltas = NumParentJctDeltas
            If NumJctDeltas > 0 Then
                ReDim JctDeltas(NumJctDeltas)
            Else
                ReDim JctDeltas(5)
            End If
            For I = 1 To NumJctDeltas
                JctDeltas(I) = ParentJctDeltas(I)
            Next I
        End If

    End Sub

    ''' <summary>
    ''' The 16 visual report show options as one comma-separated line, in the order the model
    ''' file's "VRShowOptions" line holds them (fields 1 to 4 are not used and written as 0).
    ''' </summary>
    Public Function BuildFullVRShowString(ByRef VRData As GRAPHICS.VisualPrefInfo) As String
        With VRData
            BuildFullVRShowString = "0,0,0,0," & ToSTR(.ShowTitle) & "," & ToSTR(.ShowFilename) & "," & ToSTR(.ShowComment) & "," &
                ToSTR(.ShowUnits) & "," & ToSTR(.ShowOnFirstPipe) & "," & ToSTR(.UseClosedSymbols) & "," & ToSTR(.UseClosedStyle) & "," &
                ToSTR(.ShowBackgroundPicture) & "," & ToSTR(.ShowGrid) & "," & ToSTR(.ShowScenarioName) & "," & ToSTR(.ShowTime) & "," &
                ToSTR(.VRShowLinkedPipes)
        End With
    End Function

    ''' <summary>
    ''' Applies the visual report lines of the scenario at ScenarioIndex (0 = this one) over
    ''' LocalVRDataUDT, which holds the values inherited so far.
    ''' </summary>
    Private Sub BuildVRControl(ByRef ScenarioIndex As Integer, ByRef LocalVRDataUDT As GRAPHICS.VisualPrefInfo, ByRef ErrLocation As String)
        Dim ParentShowString As String

        If EXE_Mode Then On Error Resume Next

        ParentShowString = BuildFullVRShowString(LocalVRDataUDT)
        If ScenarioIndex = 0 Then
            SendDataToReadMod(-2)
        Else
            ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(-2)
        End If
        IOFILES.BuildVRControlData(ScenarioIndex, LocalVRDataUDT, ParentShowString, ErrLocation)
    End Sub

    ''' <summary>
    ''' Makes the scenario's database connections the connected databases: the program's own
    ''' databases (1 to NumStaticDatabases) followed by a copy of each of the scenario's, its file
    ''' found by description in the database lists (the scenario keeps the name alone), and reads
    ''' the materials, components and costs of them all again, as the Database Manager's Close
    ''' does. Changed marks the model as changed (the connections were edited).
    ''' </summary>
    Public Sub SetUpDBConnections(ByVal Changed As Boolean)
        Dim I As Integer

        If EXE_Mode Then On Error Resume Next

        NumDatabases = NumStaticDatabases
        ReDim Preserve DatabaseObj(NumStaticDatabases + mvarNumScenarioDBConnects)
        For I = 1 To mvarNumScenarioDBConnects
            NumDatabases = NumDatabases + 1
            DatabaseObj(NumDatabases) = New CDatabaseObject
            DatabaseObj(NumDatabases).ParseDBInfo(ScenarioDBObjs(I).BuildDBString, GetDBFileName(ScenarioDBObjs(I).Description))
        Next I
        RebuildIndexes()
        If Changed Then ModelSavedFlag = False
    End Sub

    ''' <summary>
    ''' Takes the databases connected now (those after the program's own) as the connections this
    ''' scenario inherits, as a new model's base scenario starts with them.
    ''' </summary>
    Public Sub InitializeParentDBConnects()
        Dim I As Integer

        If EXE_Mode Then On Error Resume Next

        mvarNumParentDBConnects = System.Math.Max(NumDatabases - NumStaticDatabases, 0)
        ReDim mvarParentDBObjs(mvarNumParentDBConnects)
        For I = 1 To mvarNumParentDBConnects
            mvarParentDBObjs(I) = New CDatabaseObject
            mvarParentDBObjs(I).ParseDBInfo(DatabaseObj(NumStaticDatabases + I).BuildDBString, "")
        Next I
    End Sub

    ''' <summary>
    ''' Sets one part of the visual report options in VisualOutput back to the parent scenario's:
    ''' 1 pipe parameters and 2 junction parameters (of list InOutType, 0 input, 1 output),
    ''' 3 general display options, 6 colour maps, 7 title and legend locations, 8 everything.
    ''' The display parameter parts (4 and 5) are per object and held by the objects themselves.
    ''' </summary>
    Public Sub SetVRDataSameAsParent(ByVal VROption As Integer, ByVal InOutType As Integer)
        Dim i, j As Integer

        If EXE_Mode Then On Error Resume Next

        With mvarParentVRData
            Select Case VROption
                Case 8
                    VisualOutput.CopyMeFrom(mvarParentVRData)
                Case 1
                    VisualOutput.VRParamFilter(InOutType) = .VRParamFilter(InOutType)
                    VisualOutput.NumPipeParams(InOutType) = .NumPipeParams(InOutType)
                    For j = 0 To System.Math.Min(UBound(.PipeParameters, 2), UBound(VisualOutput.PipeParameters, 2))
                        VisualOutput.PipeParameters(InOutType, j) = .PipeParameters(InOutType, j)
                        VisualOutput.PipeUnits(InOutType, j) = .PipeUnits(InOutType, j)
                    Next j
                Case 2
                    VisualOutput.VRParamFilter(InOutType) = .VRParamFilter(InOutType)
                    VisualOutput.NumJctParams(InOutType) = .NumJctParams(InOutType)
                    For j = 0 To System.Math.Min(UBound(.JctParameters, 2), UBound(VisualOutput.JctParameters, 2))
                        VisualOutput.JctParameters(InOutType, j) = .JctParameters(InOutType, j)
                        VisualOutput.JctUnits(InOutType, j) = .JctUnits(InOutType, j)
                    Next j
                Case 3
                    VisualOutput.ShowTitle = .ShowTitle
                    VisualOutput.ShowFilename = .ShowFilename
                    VisualOutput.ShowScenarioName = .ShowScenarioName
                    VisualOutput.ShowComment = .ShowComment
                    VisualOutput.ShowTime = .ShowTime
                    VisualOutput.Font = .Font
                    VisualOutput.TitleFont = .TitleFont
                    VisualOutput.LegendFont = .LegendFont
                    VisualOutput.ShowUnits = .ShowUnits
                    VisualOutput.ShowOnFirstPipe = .ShowOnFirstPipe
                    VisualOutput.UseClosedSymbols = .UseClosedSymbols
                    VisualOutput.UseClosedStyle = .UseClosedStyle
                    VisualOutput.VRShowLinkedPipes = .VRShowLinkedPipes
                    VisualOutput.Digits = .Digits
                    VisualOutput.ShowBackgroundPicture = .ShowBackgroundPicture
                    VisualOutput.VRBackColor = .VRBackColor
                    VisualOutput.ShowGrid = .ShowGrid
                    VisualOutput.AutoRefresh = .AutoRefresh
                Case 6
                    VisualOutput.VRColorMapOptions = .VRColorMapOptions
                    VisualOutput.VRColorMaps = CType(.VRColorMaps.Clone, Integer())
                    VisualOutput.VRColorMapParam = CType(.VRColorMapParam.Clone, Integer())
                    VisualOutput.VRColorMapUnits = CType(.VRColorMapUnits.Clone, String())
                    VisualOutput.VRColorMapAbs = CType(.VRColorMapAbs.Clone, Integer())
                    VisualOutput.VRColorMapValue = CType(.VRColorMapValue.Clone, Single(,))
                    VisualOutput.VRColorMapOper = CType(.VRColorMapOper.Clone, Integer(,))
                    VisualOutput.VRColorMapColor = CType(.VRColorMapColor.Clone, Integer(,))
                Case 7
                    VisualOutput.VRTitleX = .VRTitleX
                    VisualOutput.VRTitleY = .VRTitleY
                    VisualOutput.VRLegendX = .VRLegendX
                    VisualOutput.VRLegendY = .VRLegendY
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Checks that every junction taken from a component database (one with a custom name) finds
    ''' its component among the connected databases' components (CustomJctObj). When some are
    ''' missing the user is told which and asked whether to go on: -1 means the user cancelled, 0
    ''' that loading goes on.
    ''' </summary>
    Private Function CheckCustomJctDBData() As Integer
        Dim Known As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim Missing As New List(Of String)
        Dim Key As String

        For k As Integer = 1 To NumCustomJcts
            If CustomJctObj(k) IsNot Nothing Then Known.Add(ToSTR(CustomJctObj(k).JctType) & "|" & Trim(CustomJctObj(k).CustomName))
        Next k
        For j As Integer = 1 To MaxJctIndex
            If JctObj(j) Is Nothing Then Continue For
            If EmptyString(JctObj(j).CustomName) OrElse Trim(JctObj(j).CustomName) = "None" Then Continue For
            Key = ToSTR(JctObj(j).JctType) & "|" & Trim(JctObj(j).CustomName)
            If Not Known.Contains(Key) AndAlso Not Missing.Contains(Trim(JctObj(j).CustomName)) Then Missing.Add(Trim(JctObj(j).CustomName))
        Next j
        If Missing.Count = 0 Or BatchMode Then Return 0

        If MsgBox("These database components used in the model are not in the connected databases:" & vbCrLf & vbCrLf &
                  String.Join(vbCrLf, Missing) & vbCrLf & vbCrLf & "The junctions keep their data. Continue loading?",
                  MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel, AFTAppName) = MsgBoxResult.Cancel Then Return -1
        Return 0
    End Function

    ''' <summary>
    ''' Checks that every fitting or loss a pipe takes from the fittings and losses library (by its
    ''' ID) is still found there (AddLossMgr). When some are missing the user is told which pipes
    ''' hold them and asked whether to go on: -1 means the user cancelled, 0 that loading goes on.
    ''' </summary>
    Private Function CheckCustomFittingsLosses() As Integer
        Dim Missing As New List(Of String)
        Dim Entry As String

        If AddLossMgr Is Nothing Then Return 0
        For i As Integer = 1 To MaxPipeIndex
            If PipeObj(i) Is Nothing Then Continue For
            With PipeObj(i).AddLossObj
                For k As Integer = 1 To .NumAddLosses
                    ' Special losses (area changes, added K: category 0) are not library items.
                    If .LossID(k) > 0 AndAlso .LossCategory(k) <> 0 AndAlso AddLossMgr.GetAddLossIndex(.LossID(k)) = 0 Then
                        Entry = "Pipe " & ToSTR(PipeObj(i).Number) & " (" & Trim(PipeObj(i).Name) & "): fitting/loss ID " & ToSTR(.LossID(k))
                        If Not Missing.Contains(Entry) Then Missing.Add(Entry)
                    End If
                Next k
            End With
        Next i
        If Missing.Count = 0 Or BatchMode Then Return 0

        If MsgBox("These fittings and losses used in the model are not in the fittings and losses library:" & vbCrLf & vbCrLf &
                  String.Join(vbCrLf, Missing) & vbCrLf & vbCrLf & "Continue loading?",
                  MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel, AFTAppName) = MsgBoxResult.Cancel Then Return -1
        Return 0
    End Function

    ''' <summary>
    ''' Pipe sectioning settings of the scenario. This version keeps one set for the whole model
    ''' (SectioningData), so every scenario gives that set.
    ''' </summary>
    Public Function GetScenarioSectioningProps() As COMPDATA.SectioningProperties
        Return SectioningData
    End Function

    ''' <summary>
    ''' The state the scenario stores for an add-on module (ModuleEnum value): the analysis type
    ''' for XTS, the GSC and PFA access codes, the slurry model code for SSL and the sizing mode
    ''' for APS and ANS. Nothing for any other module.
    ''' </summary>
    Public Function GetScenarioModuleStateValue(ByVal ModuleID As Integer) As Object
        Select Case ModuleID
            Case ModuleEnum.ModuleGSC
                Return ScenarioGscAccess
            Case ModuleEnum.ModuleXTS
                Return ScenarioAnalysisType
            Case ModuleEnum.ModuleSSL
                Return ScenarioSSLModel
            Case ModuleEnum.ModuleAPS, ModuleEnum.ModuleANS
                Return ScenarioSizingDesignType
            Case ModuleEnum.ModulePFA
                Return ScenarioPFAAccess
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Adds the scenario's Visual Report parameters to VRParamsConvertedForLayers as display-text
    ''' parameters of the workspace layers: the steady image's (1) pipe and junction parameters in
    ''' the pipe and junction output groups, the transient image's (2) in the transient groups (a
    ''' negative ID there is the minimum, the layers take its magnitude). Units are the stored
    ''' ones, else the output units of the parameter, else None.
    ''' </summary>
    Public Sub ConvertScenarioVRParamsToDisplayTextLayerParams()
        Dim VRImage, Row, ParamID As Integer
        Dim Group As OutputParamGroupEnum
        Dim ObjType As COMPDATA.objtypesEnum
        Dim Combo As Workspace_Layers_Module.ParameterCombination

        EnsureScenarioUDTs()
        With ScenarioVRData
            For VRImage = 1 To 2
                For Row = 1 To .NumPipeParams(VRImage)
                    ParamID = System.Math.Abs(.PipeParameters(VRImage, Row))
                    If ParamID = 0 Then Continue For
                    Group = If(VRImage = 1, OutputParamGroupEnum.paramGroupPipe, OutputParamGroupEnum.paramGroupPipeTransient)
                    ObjType = If(VRImage = 1, COMPDATA.objtypesEnum.objtypePipe, COMPDATA.objtypesEnum.objtypePipeTransient)
                    Combo = New Workspace_Layers_Module.ParameterCombination(Group, ParamID, VRParamUnits(.PipeUnits(VRImage, Row), ObjType, ParamID))
                    If Not VRParamsConvertedForLayers.Contains(Combo) Then VRParamsConvertedForLayers.Add(Combo)
                Next Row
                For Row = 1 To .NumJctParams(VRImage)
                    ParamID = System.Math.Abs(.JctParameters(VRImage, Row))
                    If ParamID = 0 Then Continue For
                    Group = If(VRImage = 1, OutputParamGroupEnum.paramGroupJct, OutputParamGroupEnum.paramGroupJctTransient)
                    ObjType = If(VRImage = 1, COMPDATA.objtypesEnum.objtypeJct, COMPDATA.objtypesEnum.objtypeJctTransient)
                    Combo = New Workspace_Layers_Module.ParameterCombination(Group, ParamID, VRParamUnits(.JctUnits(VRImage, Row), ObjType, ParamID))
                    If Not VRParamsConvertedForLayers.Contains(Combo) Then VRParamsConvertedForLayers.Add(Combo)
                Next Row
            Next VRImage
        End With
    End Sub

    Private Function VRParamUnits(ByVal StoredUnits As String, ByVal ObjType As COMPDATA.objtypesEnum, ByVal ParamID As Integer) As String
        If UnitsExist(StoredUnits) Then Return StoredUnits
        VRParamUnits = GetOutputUnitsForType(ObjType, ParamID)
        If Not UnitsExist(VRParamUnits) Then VRParamUnits = "None"
    End Function

    ''' <summary>
    ''' The scenario's Visual Report colour map as a workspace colour map layer's settings: the
    ''' steady image's map, or the transient image's when the steady one has no bands (a negative
    ''' parameter there is the minimum). Bits 1 and 2 of VRColorMapOptions (colour pipes, colour
    ''' labels) give what is coloured. Nothing when neither image has a band.
    ''' </summary>
    Public Function ConvertScenarioVRColorMapToColorMapLayer() As GRAPHICS.ColorMapInfo
        Dim VRImage, Band As Integer
        Dim Info As GRAPHICS.ColorMapInfo
        Dim BandColor As AFTHSLColor

        EnsureScenarioUDTs()
        With ScenarioVRData
            VRImage = 1
            If .VRColorMaps(VRImage) <= 0 Then VRImage = 2
            If .VRColorMaps(VRImage) <= 0 Or .VRColorMapParam(VRImage) = 0 Then Return Nothing

            Info = New GRAPHICS.ColorMapInfo
            Info.AutoChooseParameter = False
            Info.UserInputExists = True
            Info.ParamID = System.Math.Abs(.VRColorMapParam(VRImage))
            Info.Group = If(VRImage = 1, OutputParamGroupEnum.paramGroupPipe, OutputParamGroupEnum.paramGroupPipeTransient)
            Info.Units = If(UnitsExist(.VRColorMapUnits(VRImage)), .VRColorMapUnits(VRImage), "None")
            Info.DisplayAbsValue = (.VRColorMapAbs(VRImage) <> 0)
            If GetBit(1, .VRColorMapOptions) <> 0 And GetBit(2, .VRColorMapOptions) <> 0 Then
                Info.ColorOption = GRAPHICS.ColorMapInfo.ColorOptions.Both
            ElseIf GetBit(2, .VRColorMapOptions) <> 0 Then
                Info.ColorOption = GRAPHICS.ColorMapInfo.ColorOptions.Labels
            Else
                Info.ColorOption = GRAPHICS.ColorMapInfo.ColorOptions.Pipes
            End If
            For Band = 1 To .VRColorMaps(VRImage)
                BandColor = New AFTHSLColor(ColorTranslator.FromOle(.VRColorMapColor(VRImage, Band)))
                If Not Info.ColorMap.ContainsKey(BandColor) Then
                    Info.ColorMap.Add(BandColor, New Tuple(Of GRAPHICS.ColorMapInfo.Operators, Single)(CType(.VRColorMapOper(VRImage, Band), GRAPHICS.ColorMapInfo.Operators), .VRColorMapValue(VRImage, Band)))
                End If
            Next Band
            Info.NumberOfConditions = Info.ColorMap.Count
        End With
        Return Info
    End Function

    Private Shared Function CopyOf(Of T)(ByVal Source() As T) As T()
        If Source Is Nothing Then Return Nothing
        Return CType(Source.Clone, T())
    End Function
#End Region

End Class
