' Reads older-model workspace display settings (name, number, size and schedule labels, plus
' custom colours) from scenario pipe and junction data strings, and turns each non-empty group
' into its own locked layer. GetOldModelPipeDisplaySettings and GetOldModelJctDisplaySettings
' refill the shared lists of object numbers, and CreateLayersFromOldWorkspaceDisplaySettings only
' reads those lists, so the two Get routines must run before it. With InitialAnalysis set, the
' creation routine and GetIndividualScenarioVRSettings only count or report what they would build.
' CurrentPipeSelectedParameters and CurrentJctSelectedParameters act as scratch state: each layer
' step clears and refills them before calling LayerUpdateSelectedTextParameters.
Option Strict Off
Option Explicit On

Partial Friend Class CScenarioManager

    ' Display-text parameters of the "Pipe Common" and "Junction Common" groups (paramGroupPipeSpecial,
    ' paramGroupJctSpecial) that the imported label layers show. 1 is the name, as
    ' Workspace_Layers_Module's object-name layer uses it; the symbol switches (pipe 5, junction 3)
    ' follow these.
    Friend Enum PipeSpecial
        pipeSpecialName = 1
        pipeSpecialNumber = 2
        pipeSpecialSize = 3
        pipeSpecialSchedule = 4
    End Enum

    ''' <summary>
    ''' JctSpecial has no size or schedule entries, so the junction side of the layer creation only
    ''' ever builds name and number text.
    ''' </summary>
    Friend Enum JctSpecial
        jctSpecialName = 1
        jctSpecialNumber = 2
    End Enum

    ' Layer IDs with a fixed meaning: the base layer ("[All Objects Layer]") is always layer 1.
    Friend Enum LayerType
        lyrTypeDefault = 1
    End Enum

    ' Objects whose workspace labels or colours older models set (read by GetOldModelPipeDisplaySettings
    ' and GetOldModelJctDisplaySettings, turned into layers by CreateLayersFromOldWorkspaceDisplaySettings).
    Friend PipesWithWSName As New List(Of Integer)
    ''' <summary>
    ''' Each list holds object numbers, and each number appears at most once, because the Get
    ''' routines check Contains before adding.
    ''' </summary>
    Friend PipesWithWSNumber As New List(Of Integer)
    Friend PipesWithWSSize As New List(Of Integer)
    Friend PipesWithWSSchedule As New List(Of Integer)
    Friend JctsWithWSName As New List(Of Integer)
    Friend JctsWithWSNumber As New List(Of Integer)
    ''' <summary>
    ''' PipesWithWSColor and PipeWSColorList are parallel lists. Index i of the colour list is the
    ''' colour of the pipe at index i of the number list. They stay aligned because both are
    ''' appended together, and only when the number is new.
    ''' </summary>
    Friend PipesWithWSColor As New List(Of Integer)
    Friend PipeWSColorList As New List(Of Color)
    ''' <summary>
    ''' These are the parallel junction equivalents of the pipe colour lists. The layer creation
    ''' pairs them by index in the same way.
    ''' </summary>
    Friend JctsWithWSColor As New List(Of Integer)
    Friend JctWSColorList As New List(Of Color)
    ''' <summary>
    ''' AllPipes and AllJcts are never reassigned by the Get routines, unlike the lists above.
    ''' Numbers therefore pile up across repeated calls instead of being reset.
    ''' </summary>
    Friend AllPipes As New List(Of Integer)
    Friend AllJcts As New List(Of Integer)

    '-----------------------------------------------------------------------------------------------
    ' created 10/27/11
    Friend Function CreateLayersFromOldWorkspaceDisplaySettings(Optional ByVal ScenarioIndex As Integer = -1, Optional ByVal InitialAnalysis As Boolean = False) As Integer
        ' this routine should ONLY be called after updating the current workspace data OR reading the command line file

        ' the objects in the workspace may be BROADER than the pipes listed in the scenario ... the scenario list is north of the workspace!!

        ' we need to create the layers & load them in order:
        '   default layer
        '   Imported Workspace: Pipe WS Name
        '   Imported Workspace: Pipe WS Number
        '   Imported Workspace: Pipe WS Color
        '   Imported Workspace: Pipe WS Size
        '   Imported Workspace Schedule - jcts don't have schedules, currently

        Dim DefaultParamComb As ParameterCombination
        Dim NewLayer As Workspace_Layers_DS.LayerRow
        Dim NewLayerName As String
        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim NumNewLayers As Integer

        ' When InitialAnalysis is True, only the counter below changes: no layer, parameter list
        ' or dataset is touched.
        NumNewLayers = 0
        If Not InitialAnalysis Then

            CurrentPipeSelectedParameters.Clear()
            CurrentJctSelectedParameters.Clear()

            DefaultParamComb = New ParameterCombination(OutputParamGroupEnum.paramGroupPipeSpecial, 5, "None")
            CurrentPipeSelectedParameters.Add(DefaultParamComb)

            ' ok ... we're going to assume this is the FIRST display with the new text, etc...
            ' if so, we want to update:
            ' 1. pipes display text in layer "1" (default)
            If Not DisplayTextSpecByLayer(LayerType.lyrTypeDefault).PipeParameterCombinations.Contains(DefaultParamComb) Then DisplayTextSpecByLayer(LayerType.lyrTypeDefault).PipeParameterCombinations.Add(New ParameterCombination(DefaultParamComb))
            ' 2. jcts display text in layer "1" (default)
            DefaultParamComb = New ParameterCombination(OutputParamGroupEnum.paramGroupJctSpecial, 3, "None")
            CurrentJctSelectedParameters.Add(DefaultParamComb)
            If Not DisplayTextSpecByLayer(LayerType.lyrTypeDefault).JunctionParameterCombinations.Contains(DefaultParamComb) Then DisplayTextSpecByLayer(LayerType.lyrTypeDefault).JunctionParameterCombinations.Add(New ParameterCombination(DefaultParamComb))

            ' This runs after both Current lists hold the symbol-switch entries, so layer 1 is
            ' synced with pipe and junction parameters together.
            Call LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.CurrentAppliedObjects, LayerType.lyrTypeDefault, True, False)
        End If

        ' (if this is the initial analysis in the "first-level-" ReadFile" routine, we just want the count ... we will NOT be making layers for each scenario...)
        If PipesWithWSName.Count > 0 Or JctsWithWSName.Count > 0 Then
            If Not InitialAnalysis Then
                ' fill in the NEW layer ... create name:
                NewLayerName = "[Imported Workspace Names]"
                ' Example: a scenario whose FullPath is "Base\Alt 1" yields "[Imported 'Base\Alt
                ' 1' Workspace Names]".
                If ScenarioIndex <> -1 Then NewLayerName = "[Imported '" & ScenarioMgr.Scenario(ScenarioIndex).FullPath & "' Workspace Names]"
                NewLayer = LayerInsert(NewLayerName, LayerCategoryEnum.Standard, False, False, True, False, True)
                ' Every imported layer built in one call gets the same sort value of 0, so they
                ' share the top position.
                NewLayer.LayerSort = 0 ' always first
                NewLayer.LayerEditable = False ' do NOT allow changes!!
                ' Turning off AppliedObjectsSameAsLayerObjects and emptying both tag collections
                ' limits this layer's text to exactly the objects added below.
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedObjectsSameAsLayerObjects = False
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedJctTags.Clear()
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedPipeTags.Clear()

                ' Both Current lists are cleared here so that entries from the default-layer step
                ' or an earlier layer do not carry into this layer's update.
                CurrentPipeSelectedParameters.Clear()
                CurrentJctSelectedParameters.Clear()

                ' are there pipes w/ this WS Name? if so, add in their WS name
                If PipesWithWSName.Count > 0 Then
                    ' The name combination goes into both CurrentPipeSelectedParameters and the
                    ' layer's own PipeParameterCombinations, the latter as a new object built from
                    ' DefaultParamComb.
                    DefaultParamComb = New ParameterCombination(OutputParamGroupEnum.paramGroupPipeSpecial, PipeSpecial.pipeSpecialName, "None")
                    CurrentPipeSelectedParameters.Add(DefaultParamComb)
                    DisplayTextSpecByLayer(NewLayer.LayerID).PipeParameterCombinations.Add(New ParameterCombination(DefaultParamComb))
                    ' add in the pipes NOW ...
                    For PipeIndex = 0 To PipesWithWSName.Count - 1
                        ' The key is the pipe number. PipesWithWSName holds each number once, so
                        ' no key is added twice to this fresh, cleared collection.
                        DisplayTextSpecByLayer(NewLayer.LayerID).AppliedPipeTags.Add(PipesWithWSName(PipeIndex), New ObjectDisplayText(True, PipesWithWSName(PipeIndex)))
                    Next PipeIndex
                End If

                ' are there joints w/ this WS name? if so, add in their name
                If JctsWithWSName.Count > 0 Then
                    ' DefaultParamComb is reused here for the junction name. The pipe entry was
                    ' already stored in the lists, so reassigning the variable does not affect it.
                    DefaultParamComb = New ParameterCombination(OutputParamGroupEnum.paramGroupJctSpecial, JctSpecial.jctSpecialName, "None")
                    CurrentJctSelectedParameters.Add(DefaultParamComb)
                    DisplayTextSpecByLayer(NewLayer.LayerID).JunctionParameterCombinations.Add(New ParameterCombination(DefaultParamComb))
                    ' add in the junctions NOW ...
                    For JctIndex = 0 To JctsWithWSName.Count - 1
                        DisplayTextSpecByLayer(NewLayer.LayerID).AppliedJctTags.Add(JctsWithWSName(JctIndex), New ObjectDisplayText(True, JctsWithWSName(JctIndex)))
                    Next JctIndex
                End If
                ' A single update covers both pipes and junctions, because both Current lists were
                ' filled before this call.
                Call LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.CurrentAppliedObjects, NewLayer.LayerID, True, False)
            End If
            NumNewLayers = NumNewLayers + 1
        End If
        ' Numbers follow the same steps as names, using the number parameter 2 of each enum and
        ' the ...WithWSNumber lists.
        If PipesWithWSNumber.Count > 0 Or JctsWithWSNumber.Count > 0 Then
            If Not InitialAnalysis Then
                NewLayerName = "[Imported Workspace Numbers]"
                If ScenarioIndex <> -1 Then NewLayerName = "[Imported '" & ScenarioMgr.Scenario(ScenarioIndex).FullPath & "' Workspace Numbers]"
                NewLayer = LayerInsert(NewLayerName, LayerCategoryEnum.Standard, False, False, True, False, True)
                NewLayer.LayerSort = 0 ' always first
                NewLayer.LayerEditable = False ' do NOT allow changes!!
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedObjectsSameAsLayerObjects = False
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedJctTags.Clear()
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedPipeTags.Clear()

                CurrentPipeSelectedParameters.Clear()
                CurrentJctSelectedParameters.Clear()

                ' are there pipes w/ a WS number? Then add in:
                If PipesWithWSNumber.Count > 0 Then
                    DefaultParamComb = New ParameterCombination(OutputParamGroupEnum.paramGroupPipeSpecial, PipeSpecial.pipeSpecialNumber, "None")
                    CurrentPipeSelectedParameters.Add(DefaultParamComb)
                    DisplayTextSpecByLayer(NewLayer.LayerID).PipeParameterCombinations.Add(New ParameterCombination(DefaultParamComb))
                    ' add in the pipes NOW ...
                    For PipeIndex = 0 To PipesWithWSNumber.Count - 1
                        DisplayTextSpecByLayer(NewLayer.LayerID).AppliedPipeTags.Add(PipesWithWSNumber(PipeIndex), New ObjectDisplayText(True, PipesWithWSNumber(PipeIndex)))
                    Next PipeIndex
                End If

                ' are there jcts w/ a WS number? Then add in:
                If JctsWithWSNumber.Count > 0 Then
                    DefaultParamComb = New ParameterCombination(OutputParamGroupEnum.paramGroupJctSpecial, JctSpecial.jctSpecialNumber, "None")
                    CurrentJctSelectedParameters.Add(DefaultParamComb)
                    DisplayTextSpecByLayer(NewLayer.LayerID).JunctionParameterCombinations.Add(New ParameterCombination(DefaultParamComb))
                    ' add in the junctions NOW ...
                    For JctIndex = 0 To JctsWithWSNumber.Count - 1
                        DisplayTextSpecByLayer(NewLayer.LayerID).AppliedJctTags.Add(JctsWithWSNumber(JctIndex), New ObjectDisplayText(True, JctsWithWSNumber(JctIndex)))
                    Next JctIndex
                End If
                Call LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.CurrentAppliedObjects, NewLayer.LayerID, True, False)
            End If
            NumNewLayers = NumNewLayers + 1
        End If

        ' are there pipes OR joints w/ a color? if so, add:
        If PipesWithWSColor.Count > 0 Or JctsWithWSColor.Count > 0 Then
            If Not InitialAnalysis Then
                NewLayerName = "[Imported Workspace Colors]"
                If ScenarioIndex <> -1 Then NewLayerName = "[Imported '" & ScenarioMgr.Scenario(ScenarioIndex).FullPath & "' Workspace Colors]"
                ' Only this layer passes True as the third LayerInsert argument; every other
                ' imported layer passes False.
                NewLayer = LayerInsert(NewLayerName, LayerCategoryEnum.Standard, True, False, True, False, True)
                NewLayer.LayerSort = 0 ' always first
                NewLayer.LayerEditable = False ' do NOT allow changes!!
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedObjectsSameAsLayerObjects = False
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedJctTags.Clear()
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedPipeTags.Clear()

                CurrentPipeSelectedParameters.Clear()
                CurrentJctSelectedParameters.Clear()

                If PipesWithWSColor.Count > 0 Then
                    ' add in the pipes NOW ...
                    For PipeIndex = 0 To PipesWithWSColor.Count - 1
                        ' The filter is built from integers. For example, LayerID 7 and pipe tag
                        ' 12 give "LayerID=7 AND LayerObjectType=<pipe type> AND
                        ' LayerObjectTag=12".
                        Dim ToFind() As DataRow = WorkspaceLayersDS.LayerObject.Select("LayerID=" & CStr(NewLayer.LayerID) & " AND LayerObjectType=" & CStr(objtypesEnum.objtypePipe) & " AND LayerObjectTag=" & CStr(PipesWithWSColor(PipeIndex)))
                        For i As Integer = 0 To ToFind.Length - 1 ' this should ALWAYS be 1 !!!  If we want to be TOTALLY careful, we should check to see if it's ZERO - should NEVER happen though)
                            Dim ThisLayerObjectRow As Workspace_Layers_DS.LayerObjectRow = ToFind(i)
                            ' ColorTranslator.ToOle turns the .NET Color into the OLE integer
                            ' stored in the row. PipeWSColorList is read at the same index as
                            ' PipesWithWSColor, which relies on their parallel order.
                            ThisLayerObjectRow.Color = ColorTranslator.ToOle(PipeWSColorList(PipeIndex))
                        Next i
                    Next PipeIndex
                End If
                If JctsWithWSColor.Count > 0 Then
                    ' add in the junctions NOW ...
                    For JctIndex = 0 To JctsWithWSColor.Count - 1
                        ' Same lookup as for pipes, filtered on the junction object type and
                        ' paired with JctWSColorList by index.
                        Dim ToFind() As DataRow = WorkspaceLayersDS.LayerObject.Select("LayerID=" & CStr(NewLayer.LayerID) & " AND LayerObjectType=" & CStr(objtypesEnum.objtypeJct) & " AND LayerObjectTag=" & CStr(JctsWithWSColor(JctIndex)))
                        For i As Integer = 0 To ToFind.Length - 1 ' this should ALWAYS be 1 !!!  If we want to be TOTALLY careful, we should check to see if it's ZERO - should NEVER happen though)
                            Dim ThisLayerObjectRow As Workspace_Layers_DS.LayerObjectRow = ToFind(i)
                            ThisLayerObjectRow.Color = ColorTranslator.ToOle(JctWSColorList(JctIndex))
                        Next i
                    Next JctIndex
                End If
                ' Both Current lists are empty at this point, so the update syncs the layer
                ' without any text parameters.
                Call LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.CurrentAppliedObjects, NewLayer.LayerID, True, False)
                ' Commits the colour edits made to LayerObject rows in this block, before the
                ' later layers are inserted.
                WorkspaceLayersDS.LayerObject.AcceptChanges()
            End If
            NumNewLayers = NumNewLayers + 1
        End If
        ' Sizes and schedules exist only for pipes, so these groups test only the pipe lists and
        ' never touch junction tags.
        If PipesWithWSSize.Count > 0 Then
            If Not InitialAnalysis Then
                NewLayerName = "[Imported Workspace Pipe Sizes]"
                If ScenarioIndex <> -1 Then NewLayerName = "[Imported '" & ScenarioMgr.Scenario(ScenarioIndex).FullPath & "' Workspace Pipe Sizes]"
                NewLayer = LayerInsert(NewLayerName, LayerCategoryEnum.Standard, False, False, True, False, True)
                NewLayer.LayerSort = 0 ' always first
                NewLayer.LayerEditable = False ' do NOT allow changes!!
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedObjectsSameAsLayerObjects = False
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedJctTags.Clear()
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedPipeTags.Clear()

                CurrentPipeSelectedParameters.Clear()
                CurrentJctSelectedParameters.Clear()

                ' add in the size NOW
                DefaultParamComb = New ParameterCombination(OutputParamGroupEnum.paramGroupPipeSpecial, PipeSpecial.pipeSpecialSize, "None")
                CurrentPipeSelectedParameters.Add(DefaultParamComb)
                DisplayTextSpecByLayer(NewLayer.LayerID).PipeParameterCombinations.Add(New ParameterCombination(DefaultParamComb))
                ' add in the pipes NOW ...
                For PipeIndex = 0 To PipesWithWSSize.Count - 1
                    DisplayTextSpecByLayer(NewLayer.LayerID).AppliedPipeTags.Add(PipesWithWSSize(PipeIndex), New ObjectDisplayText(True, PipesWithWSSize(PipeIndex)))
                Next PipeIndex
                Call LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.CurrentAppliedObjects, NewLayer.LayerID, True, False)
            End If
            NumNewLayers = NumNewLayers + 1
        End If
        ' Schedules follow the same steps as sizes, using pipeSpecialSchedule and
        ' PipesWithWSSchedule.
        If PipesWithWSSchedule.Count > 0 Then
            If Not InitialAnalysis Then
                NewLayerName = "[Imported Workspace Pipe Schedules]"
                If ScenarioIndex <> -1 Then NewLayerName = "[Imported '" & ScenarioMgr.Scenario(ScenarioIndex).FullPath & "' Workspace Pipe Schedules]"

                NewLayer = LayerInsert(NewLayerName, LayerCategoryEnum.Standard, False, False, True, False, True)
                NewLayer.LayerSort = 0 ' always first
                NewLayer.LayerEditable = False ' do NOT allow changes!!
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedObjectsSameAsLayerObjects = False
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedJctTags.Clear()
                DisplayTextSpecByLayer(NewLayer.LayerID).AppliedPipeTags.Clear()

                CurrentPipeSelectedParameters.Clear()
                CurrentJctSelectedParameters.Clear()

                ' add in the schedule NOW
                DefaultParamComb = New ParameterCombination(OutputParamGroupEnum.paramGroupPipeSpecial, PipeSpecial.pipeSpecialSchedule, "None")
                CurrentPipeSelectedParameters.Add(DefaultParamComb)
                DisplayTextSpecByLayer(NewLayer.LayerID).PipeParameterCombinations.Add(New ParameterCombination(DefaultParamComb))
                ' add in the pipes NOW ...
                For PipeIndex = 0 To PipesWithWSSchedule.Count - 1
                    DisplayTextSpecByLayer(NewLayer.LayerID).AppliedPipeTags.Add(PipesWithWSSchedule(PipeIndex), New ObjectDisplayText(True, PipesWithWSSchedule(PipeIndex)))
                Next PipeIndex
                Call LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.CurrentAppliedObjects, NewLayer.LayerID, True, False)
            End If
            NumNewLayers = NumNewLayers + 1
        End If

        ' The function name is assigned the result here, and the following commit step does not
        ' change it.
        CreateLayersFromOldWorkspaceDisplaySettings = NumNewLayers

        ' The dataset-wide commit happens only after a building pass. A counting pass leaves
        ' pending changes in WorkspaceLayersDS as they were.
        If Not InitialAnalysis Then
            WorkspaceLayersDS.LayerObject.AcceptChanges()
            WorkspaceLayersDS.AcceptChanges()

        End If

    End Function

    ''' <summary>
    ''' Resets the three junction lists and the colour list, then fills them from one scenario or
    ''' from all of them. With ScenarioIndex -1, scenarios 1 to mvarNumScenarios are read using
    ''' NumScenarioJcts and False. Otherwise only the given scenario is read, using
    ''' NumScenarioJctsTotal and True. Junctions repeated across scenarios are kept once, and the
    ''' first colour seen for a number is the one stored.
    ''' </summary>
    Friend Sub GetOldModelJctDisplaySettings(Optional ByVal ScenarioIndex As Integer = -1)

        JctsWithWSName = New List(Of Integer)
        JctsWithWSNumber = New List(Of Integer)
        JctsWithWSColor = New List(Of Integer)
        JctWSColorList = New List(Of Color)

        Dim JctDataString As String
        Dim TempJunction As CJctCommon
        If ScenarioIndex = -1 Then
            'Read through all scenarios to get the junction labels
            For ScenarioCount = 1 To mvarNumScenarios
                For JunctionCounter = 0 To mvarScenario(ScenarioCount).NumScenarioJcts - 1
                    TempJunction = New CJctCommon
                    JctDataString = mvarScenario(ScenarioCount).ScenarioJctListData(JunctionCounter, False)
                    If Not (JctDataString.Contains("DELETED") OrElse JctDataString.Contains(",,,,")) And Not JctDataString.StartsWith(",") And Not JctDataString.EndsWith(",") Then
                        ' ThisIsATempObj is set before ParseData, so the flag is already in place
                        ' while the string is parsed.
                        TempJunction.ThisIsATempObj = True
                        TempJunction.ParseData(JctDataString, True, appNumbers.appNumberCurrent, 0, -1)
                        ' Flag 2 feeds the name list and flag 1 the number list. These match
                        ' jctSpecialName and jctSpecialNumber when the layers are built.
                        If TempJunction.IsTextShownOnWksp(2) Then
                            If Not JctsWithWSName.Contains(TempJunction.Number) Then
                                JctsWithWSName.Add(TempJunction.Number)
                            End If
                        End If
                        If TempJunction.IsTextShownOnWksp(1) Then
                            If Not JctsWithWSNumber.Contains(TempJunction.Number) Then
                                JctsWithWSNumber.Add(TempJunction.Number)
                            End If
                        End If
                        ' A colour counts only if it is set and differs from the default colour
                        ' for that junction's type. For example, a junction whose colour equals
                        ' ToolboxData(JctType).UserDefaultColor is left out. AndAlso avoids the
                        ' ToolboxData lookup when the colour is Empty.
                        If TempJunction.WSLabelColor <> Color.Empty AndAlso TempJunction.WSLabelColor <> ToolboxData(TempJunction.JctType).UserDefaultColor Then
                            If Not JctsWithWSColor.Contains(TempJunction.Number) Then
                                JctsWithWSColor.Add(TempJunction.Number)
                                JctWSColorList.Add(TempJunction.WSLabelColor)
                            End If
                        End If
                        ' Every junction that passes the record filter is added here, whether or
                        ' not it has any label or colour setting.
                        If Not AllJcts.Contains(TempJunction.Number) Then
                            AllJcts.Add(TempJunction.Number)
                        End If
                    End If
                    ' A fresh CJctCommon is created on each pass, so no parsed values carry over
                    ' from one record to the next.
                    TempJunction = Nothing
                Next
            Next

        Else
            For JunctionCounter = 0 To mvarScenario(ScenarioIndex).NumScenarioJctsTotal - 1
                TempJunction = New CJctCommon
                JctDataString = mvarScenario(ScenarioIndex).ScenarioJctListData(JunctionCounter, True)
                If Not (JctDataString.Contains("DELETED") OrElse JctDataString.Contains(",,,,")) And Not JctDataString.StartsWith(",") And Not JctDataString.EndsWith(",") And JctDataString <> "" Then
                    TempJunction.ThisIsATempObj = True
                    TempJunction.ParseData(JctDataString, True, appNumbers.appNumberCurrent, 0, -1)
                    If TempJunction.IsTextShownOnWksp(2) Then
                        If Not JctsWithWSName.Contains(TempJunction.Number) Then
                            JctsWithWSName.Add(TempJunction.Number)
                        End If
                    End If
                    If TempJunction.IsTextShownOnWksp(1) Then
                        If Not JctsWithWSNumber.Contains(TempJunction.Number) Then
                            JctsWithWSNumber.Add(TempJunction.Number)
                        End If
                    End If
                    If TempJunction.WSLabelColor <> Color.Empty AndAlso TempJunction.WSLabelColor <> ToolboxData(TempJunction.JctType).UserDefaultColor Then
                        If Not JctsWithWSColor.Contains(TempJunction.Number) Then
                            JctsWithWSColor.Add(TempJunction.Number)
                            JctWSColorList.Add(TempJunction.WSLabelColor)
                        End If
                    End If
                    If Not AllJcts.Contains(TempJunction.Number) Then
                        AllJcts.Add(TempJunction.Number)
                    End If
                End If
                TempJunction = Nothing
            Next JunctionCounter
        End If

    End Sub

    ''' <summary>
    ''' The pipe equivalent of GetOldModelJctDisplaySettings. It resets the five pipe lists, reads
    ''' all scenarios or one scenario with the same count and flag choices, and additionally
    ''' collects sizes and schedules.
    ''' </summary>
    Friend Sub GetOldModelPipeDisplaySettings(Optional ByVal ScenarioIndex As Integer = -1)

        PipesWithWSName = New List(Of Integer)
        PipesWithWSNumber = New List(Of Integer)
        PipesWithWSSize = New List(Of Integer)
        PipesWithWSSchedule = New List(Of Integer)
        PipesWithWSColor = New List(Of Integer)
        PipeWSColorList = New List(Of Color)

        Dim PipeDataString As String
        Dim TempPipe As CPipe
        If ScenarioIndex = -1 Then
            'Read through all scenarios to get the pipe labels
            For ScenarioCount = 1 To mvarNumScenarios
                For PipeCounter = 0 To mvarScenario(ScenarioCount).NumScenarioPipes - 1
                    TempPipe = New CPipe
                    PipeDataString = mvarScenario(ScenarioCount).ScenarioPipeListData(PipeCounter, False)
                    ' Uses the same record filter as for junctions. Here ParseData takes three
                    ' arguments, not the five the junction parse uses.
                    If Not (PipeDataString.Contains("DELETED") OrElse PipeDataString.Contains(",,,,")) And Not PipeDataString.StartsWith(",") And Not PipeDataString.EndsWith(",") Then
                        TempPipe.ThisIsATempObj = True
                        TempPipe.ParseData(PipeDataString, appNumbers.appNumberCurrent, 0)
                        ' Flags 2, 1, 4 and 8 feed the name, number, size and schedule lists,
                        ' which map to PipeSpecial values 1 to 4 when the layers are built.
                        If TempPipe.IsTextShownOnWksp(2) Then
                            If Not PipesWithWSName.Contains(TempPipe.Number) Then
                                PipesWithWSName.Add(TempPipe.Number)
                            End If
                        End If
                        If TempPipe.IsTextShownOnWksp(1) Then
                            If Not PipesWithWSNumber.Contains(TempPipe.Number) Then
                                PipesWithWSNumber.Add(TempPipe.Number)
                            End If
                        End If
                        If TempPipe.IsTextShownOnWksp(4) Then
                            If Not PipesWithWSSize.Contains(TempPipe.Number) Then
                                PipesWithWSSize.Add(TempPipe.Number)
                            End If
                        End If
                        If TempPipe.IsTextShownOnWksp(8) Then
                            If Not PipesWithWSSchedule.Contains(TempPipe.Number) Then
                                PipesWithWSSchedule.Add(TempPipe.Number)
                            End If
                        End If
                        ' Pipes are compared with the single WorkspacePref.PipeColor, not with a
                        ' per-type default as junctions are. For example, a pipe coloured the same
                        ' as that preference is not added.
                        If TempPipe.PipeColor <> Color.Empty AndAlso TempPipe.PipeColor <> WorkspacePref.PipeColor Then
                            If Not PipesWithWSColor.Contains(TempPipe.Number) Then
                                PipesWithWSColor.Add(TempPipe.Number)
                                PipeWSColorList.Add(TempPipe.PipeColor)
                            End If
                        End If
                        If Not AllPipes.Contains(TempPipe.Number) Then
                            AllPipes.Add(TempPipe.Number)
                        End If
                    End If
                    TempPipe = Nothing
                Next
            Next

        Else
            ' This branch reads up to NumScenarioPipesTotal and passes True to
            ' ScenarioPipeListData, unlike the all-scenarios loop.
            For PipeCounter = 0 To mvarScenario(ScenarioIndex).NumScenarioPipesTotal - 1
                TempPipe = New CPipe
                PipeDataString = mvarScenario(ScenarioIndex).ScenarioPipeListData(PipeCounter, True)
                ' Unlike the all-scenarios branch, this one also rejects an empty data string.
                If Not (PipeDataString.Contains("DELETED") OrElse PipeDataString.Contains(",,,,")) And Not PipeDataString.StartsWith(",") And Not PipeDataString.EndsWith(",") And PipeDataString <> "" Then
                    TempPipe.ThisIsATempObj = True
                    TempPipe.ParseData(PipeDataString, appNumbers.appNumberCurrent, 0)
                    If TempPipe.IsTextShownOnWksp(2) Then
                        If Not PipesWithWSName.Contains(TempPipe.Number) Then
                            PipesWithWSName.Add(TempPipe.Number)
                        End If
                    End If
                    If TempPipe.IsTextShownOnWksp(1) Then
                        If Not PipesWithWSNumber.Contains(TempPipe.Number) Then
                            PipesWithWSNumber.Add(TempPipe.Number)
                        End If
                    End If
                    If TempPipe.IsTextShownOnWksp(4) Then
                        If Not PipesWithWSSize.Contains(TempPipe.Number) Then
                            PipesWithWSSize.Add(TempPipe.Number)
                        End If
                    End If
                    If TempPipe.IsTextShownOnWksp(8) Then
                        If Not PipesWithWSSchedule.Contains(TempPipe.Number) Then
                            PipesWithWSSchedule.Add(TempPipe.Number)
                        End If
                    End If
                    If TempPipe.PipeColor <> Color.Empty AndAlso TempPipe.PipeColor <> WorkspacePref.PipeColor Then
                        If Not PipesWithWSColor.Contains(TempPipe.Number) Then
                            PipesWithWSColor.Add(TempPipe.Number)
                            PipeWSColorList.Add(TempPipe.PipeColor)
                        End If
                    End If
                    If Not AllPipes.Contains(TempPipe.Number) Then
                        AllPipes.Add(TempPipe.Number)
                    End If
                End If
                ' Clearing TempPipe before the next New keeps each record's parse independent of
                ' the previous one.
                TempPipe = Nothing
            Next PipeCounter
        End If

    End Sub

    ''' <summary>
    ''' Returns a pair of flags: whether the scenario's VR parameters produced display-text
    ''' parameters, and whether it produced a colour map. For example, a scenario with parameters
    ''' but no colour map gives (True, False). With InitialAnalysis set, no layer is created but
    ''' both flags are still reported.
    ''' </summary>
    Friend Function GetIndividualScenarioVRSettings(ByVal ScenarioIndex As Integer, Optional InitialAnalysis As Boolean = False) As Tuple(Of Boolean, Boolean)
        Dim ScenarioVRParamOK As Boolean = False
        Dim ScenarioVRColorMapOK As Boolean = False

        ' VRParamsConvertedForLayers is a shared field reset to empty here. The count check that
        ' follows relies on the conversion call adding to this list.
        VRParamsConvertedForLayers = New List(Of ParameterCombination)
        ScenarioMgr.Scenario(ScenarioIndex).ConvertScenarioVRParamsToDisplayTextLayerParams()
        If VRParamsConvertedForLayers.Count > 0 Then
            ' The converted parameters become a layer named from the scenario's FullPath. The two
            ' True arguments are passed unchanged to CreateLayerFromConvertedParams.
            If Not InitialAnalysis Then CreateLayerFromConvertedParams(VRParamsConvertedForLayers, True, ScenarioMgr.Scenario(ScenarioIndex).FullPath, True)
            ScenarioVRParamOK = True
        End If
        ' A Nothing result means there is no colour map to import, and the second flag stays
        ' False.
        Dim TempColorMap As Graphics.ColorMapInfo = ScenarioMgr.Scenario(ScenarioIndex).ConvertScenarioVRColorMapToColorMapLayer()
        If TempColorMap IsNot Nothing Then
            If Not InitialAnalysis Then CreateImportedColorMapLayer(TempColorMap, ScenarioMgr.Scenario(ScenarioIndex).FullPath)
            ScenarioVRColorMapOK = True
        End If

        ' Both flags are computed independently, so either one can be True without the other.
        Return Tuple.Create(Of Boolean, Boolean)(ScenarioVRParamOK, ScenarioVRColorMapOK)
    End Function

End Class
