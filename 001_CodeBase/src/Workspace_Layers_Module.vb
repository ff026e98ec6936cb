Option Explicit On

Imports System.ComponentModel
Imports System.Text

Module Workspace_Layers_Module
    Friend WorkspaceLayersDS As New Workspace_Layers_DS
    Friend WorkspaceLayersDSTemp As New Workspace_Layers_DS
    ''Global variables holding lists of layer-agnostic information (i.e. display settings and sizes) by objtype (pipe/junction)
    Friend GlobalLayerSettings As New WorkspaceLayers_GlobalSettings 'Applied to all layers (set to Prefs here, but copied from Prefs if coming from File)
    Friend GlobalLayerPrefs As New WorkspaceLayers_GlobalSettings 'Copied from File on Layer file read in; From Prefs on startup/new scenario

    ''' <summary>
    ''' Set to True on every layer apply. Nothing in this module sets it back to False.
    ''' </summary>
    Friend Property LayersPipeAndJunctionsInUse As Boolean
    Friend Property JunctionSizes As New Dictionary(Of Integer, Integer)
    Friend Property JunctionSizesPct As New Dictionary(Of Integer, Integer)

    ''' <summary>
    ''' Tags that already have layer rows, keyed by object tag, with the model index at first
    ''' sighting as the value. Only tags missing here get new layer rows.
    ''' </summary>
    Private HTJct As New Hashtable
    Private HTPipe As New Hashtable
    ''' <summary>
    ''' Tags taken from the pipe and junction tag registers. A tag held here keeps its layer rows
    ''' and label entries even after its object leaves the model.
    ''' </summary>
    Private HTJctNotInScenario As New Hashtable
    Private HTPipeNotInScenario As New Hashtable
    Private LayersInitialized As Boolean
    Private HTAnnot As New Hashtable

    ''' <summary>
    ''' These map a new object's tag to the tag it was copied from, so the copy can take the
    ''' source's style on each layer. The pipe and junction maps are cleared at the end of every
    ''' LayerAddOrRemoveItems pass.
    ''' </summary>
    Friend LayerCopiedTagMapJcts As New Dictionary(Of Integer, Integer)
    Friend LayerCopiedTagMapPipes As New Dictionary(Of Integer, Integer)
    Friend LayerCopiedTagMapAnnots As New Dictionary(Of Integer, Integer)

    ''' <summary>
    ''' The application and version that wrote the model file last opened (as the file reader finds
    ''' them in its version line), for the import of an older model's display settings into layers.
    ''' </summary>
    Friend OriginalFileAppNum As appNumbers
    Friend OriginalFileVersion As Single

    Public UseOldModelPipeColors As Boolean = False
    Public UseOldModelJctColors As Boolean = False

    ''' <summary>
    ''' Cleared at the end of every LayerAddOrRemoveItems pass, together with
    ''' DuplicateSpecial_CopyLayerStyle.
    ''' </summary>
    ''' <summary>
    ''' Set by a duplicate-special that copies layer styles: new objects then take the layer style
    ''' of their source object instead of the layer's defaults.
    ''' </summary>
    Public DuplicateSpecial_CopyLayerStyle As Boolean = False
    Public DuplicateSpecialPipes_SourceTagsByNewTags As New Dictionary(Of Integer, Integer)
    Public DuplicateSpecialJcts_SourceTagsByNewTags As New Dictionary(Of Integer, Integer)

    Private BWInitialized As Boolean = False
    Private BW As New BackgroundWorker

    ''' <summary>
    ''' Layer-independent display settings, saved as one '|'-separated line holding the digits, the
    ''' text option flags, three fonts and four locations.
    ''' </summary>
    Friend Class WorkspaceLayers_GlobalSettings
        ''' <summary>
        ''' These are field positions in the saved line. Changing their order breaks reading of
        ''' existing files.
        ''' </summary>
        Private Enum DataField
            NumDigits
            TextOptions
            LabelFont
            TitleFont
            LegendFont
            TitleLocation
            LegendLocation
            ColorMapLegendLocation
            AnimationTimeLabelLocation
        End Enum

        ''' <summary>
        ''' Options are saved and read by position. Members must stay in place, and the _DEAD
        ''' members hold the positions of the ones after them.
        ''' </summary>
        Friend Enum textoptEnum
            textoptTitle
            textoptFileName
            textoptComment_DEAD
            textoptLegendUnits
            textoptScenarioName
            textoptGrid_DEAD
            textoptBackPicture_DEAD
            textoptClosedSymbols_DEAD
            textoptClosedStyle_DEAD
            textoptXTSTime
            textoptLinkedPipes_DEAD
            textoptWkspcSymbols_DEAD
        End Enum

        Friend TextOptions As New Dictionary(Of textoptEnum, Boolean)
        Friend NumDigits As Integer
        Friend LabelFont As Font
        Friend TitleFont As Font
        Friend LegendFont As Font
        Friend TitleLocation As PointF
        Friend LegendLocation As PointF
        Friend ColorMapLegendLocation As PointF
        Friend AnimationTimeLabelLocation As PointF

        Public Sub New()
            ' Every option gets an entry, and all of them start False.
            For Each TextOption As textoptEnum In [Enum].GetValues(GetType(textoptEnum))
                TextOptions.Add(TextOption, TextOptionDefaultValue(TextOption))
            Next
            NumDigits = 2
            ' Fonts derive from the workspace preference font: the label keeps its size, the title
            ' is 14 points and the legend 12, all in the same family and style.
            LabelFont = New Font(WorkspacePref.Font, WorkspacePref.Font.Style)
            TitleFont = New Font(WorkspacePref.Font.FontFamily, 14, WorkspacePref.Font.Style)
            LegendFont = New Font(WorkspacePref.Font.FontFamily, 12, WorkspacePref.Font.Style)
            TitleLocation = New PointF(0, 0)
            LegendLocation = New PointF(0, 0)
            ColorMapLegendLocation = New PointF(0, 0)
            AnimationTimeLabelLocation = New PointF(180, 0)
        End Sub

        Public Sub New(ByVal BuildStr As String)
            Me.New()

            ' Expects at least the first seven fields in DataField order. The color map legend and
            ' animation time locations are optional, so older lines keep the defaults from New().
            Dim StrArray As String() = BuildStr.Split("|"c)
            NumDigits = CInt(StrArray(CInt(DataField.NumDigits)))

            Dim OptionsSplit As String() = StrArray(CInt(DataField.TextOptions)).Split(","c)
            ' Flags are matched to options by position, so a line with fewer flags leaves the
            ' remaining options False.
            For OptionIndex As Integer = 0 To OptionsSplit.Length - 1
                TextOptions(CType(OptionIndex, textoptEnum)) = CBool(OptionsSplit(OptionIndex))
            Next

            ' Each font is "name,size,style", with style as the FontStyle integer. E.g.
            ' "name,12,1" is a 12-point bold font.
            Dim FontSplit As String() = StrArray(CInt(DataField.LabelFont)).Split(","c)
            LabelFont = New Font(FontSplit(0), CSingle(FontSplit(1), False, False), CType(CInt(FontSplit(2)), FontStyle))
            FontSplit = StrArray(CInt(DataField.TitleFont)).Split(","c)
            TitleFont = New Font(FontSplit(0), CSingle(FontSplit(1), False, False), CType(CInt(FontSplit(2)), FontStyle))
            FontSplit = StrArray(CInt(DataField.LegendFont)).Split(","c)
            LegendFont = New Font(FontSplit(0), CSingle(FontSplit(1), False, False), CType(CInt(FontSplit(2)), FontStyle))

            Dim PointSplit As String() = StrArray(CInt(DataField.TitleLocation)).Split(","c)
            TitleLocation = New PointF(CSng(PointSplit(0)), CSng(PointSplit(1)))
            PointSplit = StrArray(CInt(DataField.LegendLocation)).Split(","c)
            LegendLocation = New PointF(CSng(PointSplit(0)), CSng(PointSplit(1)))
            If StrArray.Length > CInt(DataField.ColorMapLegendLocation) Then
                PointSplit = StrArray(CInt(DataField.ColorMapLegendLocation)).Split(","c)
                ColorMapLegendLocation = New PointF(CSng(PointSplit(0)), CSng(PointSplit(1)))
            End If
            If StrArray.Length > CInt(DataField.AnimationTimeLabelLocation) Then
                PointSplit = StrArray(CInt(DataField.AnimationTimeLabelLocation)).Split(","c)
                AnimationTimeLabelLocation = New PointF(CSng(PointSplit(0)), CSng(PointSplit(1)))
            End If
        End Sub

        Friend Sub WriteToFile(ByVal sb As StringBuilder)
            Dim WriteStr As String
            WriteStr = "GlobalLayerSettings="
            WriteStr &= CStr(NumDigits)
            WriteStr &= "|"

            ' True only before the first flag, so commas go between flags and none goes in front.
            Dim NotFirstInString As Boolean = True
            For Each TextOption As textoptEnum In [Enum].GetValues(GetType(textoptEnum))
                If Not NotFirstInString Then WriteStr &= ","
                WriteStr &= CBooleanWrite(TextOptions(TextOption))
                NotFirstInString = False
            Next

            Dim allFonts As List(Of Font)
            allFonts = New List(Of Font)(New Font() {LabelFont, TitleFont, LegendFont})

            For Each curFont As Font In allFonts
                With curFont
                    WriteStr &= "|" & .Name & "," & .Size & "," & CStr(CInt(.Style))
                End With
            Next

            ' The order here must match DataField, which the reading constructor relies on.
            WriteStr &= "|" & TitleLocation.X & "," & TitleLocation.Y _
                & "|" & LegendLocation.X & "," & LegendLocation.Y
            WriteStr &= "|" & ColorMapLegendLocation.X & "," & ColorMapLegendLocation.Y
            WriteStr &= "|" & AnimationTimeLabelLocation.X & "," & AnimationTimeLabelLocation.Y

            sb.AppendLine(WriteStr)
        End Sub

        Private Function TextOptionDefaultValue(ByVal TextOption As textoptEnum) As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Copies the digits, text options and three fonts. The four locations keep this instance's
        ''' values, and the fonts are shared references.
        ''' </summary>
        Public Sub CopyMeFrom(ByVal OtherGlobalSettings As WorkspaceLayers_GlobalSettings)
            With OtherGlobalSettings
                NumDigits = .NumDigits
                For TextOptionIndex As Integer = 0 To TextOptions.Count - 1
                    TextOptions(CType(TextOptionIndex, textoptEnum)) = .TextOptions(CType(TextOptionIndex, textoptEnum))
                Next
                LabelFont = .LabelFont
                TitleFont = .TitleFont
                LegendFont = .LegendFont
            End With
        End Sub

    End Class

    ''' <summary>
    ''' JunctionSizes maps a stored size index (0 to 6) to the drawn image size, and
    ''' JunctionSizesPct maps a preference size back to an index. Both are filled only while empty,
    ''' so later calls change nothing. E.g. index 5 draws at 150, and a preference of 150 stores
    ''' index 5.
    ''' </summary>
    Public Sub InitializeJunctionSizes()
        If JunctionSizes.Count = 0 Then
            With JunctionSizes
                .Add(6, 200)
                .Add(5, 150)
                .Add(4, 100)
                .Add(3, 75)
                .Add(2, 50)
                .Add(1, 25)
                .Add(0, 0)
            End With
        End If
        If JunctionSizesPct.Count = 0 Then
            With JunctionSizesPct
                .Add(200, 6)
                .Add(150, 5)
                .Add(100, 4)
                .Add(75, 3)
                .Add(50, 2)
                .Add(25, 1)
                .Add(0, 0)
                ' A preference of -1 is stored as index 3, which draws at 75.
                .Add(-1, 3)
            End With
        End If
    End Sub

    ''' <summary>
    ''' AcceptChanges commits pending edits and drops deleted rows before writing. Returns False on
    ''' cancel, or after showing the error text on any failure.
    ''' </summary>
    Public Function WorkspaceLayersDSSave() As Boolean
        Try
            Dim SaveFile As New SaveFileDialog
            SaveFile.Filter = "XML Document|*.xml"

            If SaveFile.ShowDialog() = DialogResult.OK Then
                WorkspaceLayersDS.AcceptChanges()
                WorkspaceLayersDS.WriteXml(SaveFile.FileName)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The layers are cleared without a base layer first, so the file is read into an empty
    ''' dataset.
    ''' </summary>
    Public Function WorkspaceLayersDSLoad() As Boolean
        Try

            Dim LoadFile As New OpenFileDialog
            LoadFile.Filter = "XML Document|*.xml"
            If LoadFile.ShowDialog() = DialogResult.OK Then
                InitializeLayers(False)
                WorkspaceLayersDS.ReadXml(LoadFile.FileName)
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sorts the children of the second top-level node by the sort column in ascending order.
    ''' </summary>
    Public Sub SortNodes()
        FORMMDI.WorkspaceLayers.TreeList_Layer.Sort(FORMMDI.WorkspaceLayers.TreeList_Layer.Nodes.Item(1), FORMMDI.WorkspaceLayers.cl_LayerSort, SortOrder.Ascending, False)
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ''       PROCEDURE: LayerAddOrRemoveItems
    ''       PURPOSE: Called from RENVEVIAUrger.RENVEVIAGraph&_modelchanged OR when layers are being imported or grabbed from the workspace; 
    ''       Looks at pipes/jcts/annotations in the model, and if any are not present in the layers, adds them to the base layer (if BaseLayerOnly is true)
    ''       or to ALL layers (if BaseLayerOnly is false)
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub LayerAddOrRemoveItems(ByVal BaseLayerOnly As Boolean, Optional ByVal OldMorphTag As Integer = -1)
        ' Only objects first added to the tracking tables during this call land in these lists, so
        ' each pass creates layer rows only for objects it sees for the first time.
        Dim tempPipeList As New List(Of Integer)
        Dim tempJctList As New List(Of Integer)
        Dim tempAnnotList As New List(Of Integer)
        Dim PipesNotInModel As New List(Of Integer)
        Dim JctsNotInModel As New List(Of Integer)
        Dim AnnotsNotInModel As New List(Of Integer)

        '''' To fix the case where data was loaded into memory from a scenario (bypassing the above code), make sure we have all 
        '''' object tags in the scenario present in the hashtable representing objects in the current scenario.
        '''' First, check the global [Not] HashTable to see if we need to add objects to it.
        For Each Key As Integer In JctTagRegister.GetTagDictionary(True, True).Keys
            ' Register tags are only ever added here. They decide which objects missing from the
            ' model keep their layer rows below.
            If HTJctNotInScenario.ContainsKey(Key) Then
                'Do nothing, already in table.
            Else
                HTJctNotInScenario.Add(Key, Key)
            End If
        Next

        For Each Key As Integer In PipeTagRegister.GetTagDictionary(True, True).Keys
            If HTPipeNotInScenario.ContainsKey(Key) Then
                'Do nothing, already in table.
            Else
                HTPipeNotInScenario.Add(Key, Key)
            End If
        Next

        ' With no junction array, junctions are neither added nor removed in this pass.
        If JctObj Is Nothing Then

        Else
            For JctIndex As Integer = 1 To MaxJctIndex
                If HTJct.ContainsKey(JctObj(JctIndex).Number) Then
                Else
                    HTJct.Add(JctObj(JctIndex).Number, JctIndex)
                    tempJctList.Add(JctObj(JctIndex).Number)
                End If
            Next

            'check to see if there are any junctions that have been deleted from the model but are still in the hash table
            For Each Key As Integer In HTJct.Keys
                ' A lookup result of 0 means the tag no longer exists in the model.
                If JctIndexFromTag(Key) = 0 Then
                    JctsNotInModel.Add(Key)
                End If
            Next
        End If

        If PipeObj Is Nothing Then
        Else
            For PipeIndex As Integer = 1 To MaxPipeIndex
                If HTPipe.ContainsKey(PipeObj(PipeIndex).Number) Then
                Else
                    HTPipe.Add(PipeObj(PipeIndex).Number, PipeIndex)
                    tempPipeList.Add(PipeObj(PipeIndex).Number)
                End If
            Next
            'check to see if there are any pipes that have been deleted from the model but are still in the hash table
            For Each Key As Integer In HTPipe.Keys
                If PipeIndexFromTag(Key) = 0 Then
                    PipesNotInModel.Add(Key)
                End If
            Next
        End If

        If AnnotationMgr Is Nothing Then
        Else
            For AnnotationIndex As Integer = 1 To AnnotationMgr.NumAnnotations
                ' An ID of 0 or less is replaced with one above the current maximum. This happens
                ' before the hash loop because annotation layer rows are keyed by this ID.
                If AnnotationMgr(AnnotationIndex).ID <= 0 Then
                    AnnotationMgr(AnnotationIndex).ID = AnnotationMgr.GetMaxID() + 1
                End If
            Next

            For AnnotationIndex As Integer = 1 To AnnotationMgr.NumAnnotations
                If HTAnnot.ContainsKey(AnnotationMgr(AnnotationIndex).ID) Then
                Else
                    HTAnnot.Add(AnnotationMgr(AnnotationIndex).ID, AnnotationIndex)
                    tempAnnotList.Add(AnnotationMgr(AnnotationIndex).ID)
                End If
            Next
            'check to see if there are any annotations that have been deleted from the model but are still in the hash table
            For Each Key As Integer In HTAnnot.Keys
                If AnnotationMgr.GetAnnotationByID(Key) Is Nothing Then
                    AnnotsNotInModel.Add(Key)
                End If
            Next
        End If

        ' Removal waits until the key loops above have finished, because a Hashtable cannot change
        ' while its Keys are being enumerated.
        For Each tag As Integer In PipesNotInModel
            'If the object isn't in the model, but is in another parent scenario, we don't want to delete it.  
            If HTPipeNotInScenario.Contains(tag) Then Continue For
            HTPipe.Remove(tag)
        Next

        For Each tag As Integer In JctsNotInModel
            'If the object isn't in the model, but is in another parent scenario, we don't want to delete it.  
            If HTJctNotInScenario.Contains(tag) Then Continue For
            HTJct.Remove(tag)
        Next

        For Each tag As Integer In AnnotsNotInModel
            'annotations will never be in a parent scenario, so they are always removed
            HTAnnot.Remove(tag)
        Next

        ' Every layer row is processed, whatever its category.
        For Each ExistingLayer As Workspace_Layers_DS.LayerRow In WorkspaceLayersDS.Layer.Rows   'Loop through each layer..
            Dim layersettingpipesjunctions As Workspace_Layers_DS.LayerSettingPipesJunctionsRow = WorkspaceLayersDS.LayerSettingPipesJunctions.FindByLayerID(ExistingLayer.LayerID)

            For Each tag As Integer In tempPipeList 'Loop through all pipes added to the model above..
                If WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(ExistingLayer.LayerID, objtypesEnum.objtypePipe, tag) Is Nothing Then  'If a LayerObject for this pipe does NOT yet exist for the current layer in the loop..

                    Dim CurrentTempLayerObject As Workspace_Layers_DS.LayerObjectRow
                    Dim CurrentTempLayerObjectSource As Workspace_Layers_DS.LayerObjectRow = Nothing
                    Dim PipeSourceTag As Integer = 0
                    ' With no copy mapping, the source tag stays 0 and the find looks for a row
                    ' with tag 0.
                    If LayerCopiedTagMapPipes.ContainsKey(tag) Then PipeSourceTag = LayerCopiedTagMapPipes(tag)
                    CurrentTempLayerObject = WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(ExistingLayer.LayerID, objtypesEnum.objtypePipe, PipeSourceTag)

                    Dim NewLayerObject As Workspace_Layers_DS.LayerObjectRow 'Create a LayerObject...
                    NewLayerObject = WorkspaceLayersDS.LayerObject.NewLayerObjectRow
                    NewLayerObject.LayerID = ExistingLayer.LayerID
                    NewLayerObject.LayerObjectType = objtypesEnum.objtypePipe
                    NewLayerObject.LayerObjectTag = tag

                    If CurrentTempLayerObject Is Nothing Then       'if a layerobject for the source pipe does NOT yet exist for the current layer in the loop..
                        ' Without a style-copy request, a new pipe takes the layer's default color
                        ' and thickness. It takes its old-model color instead when
                        ' UseOldModelPipeColors is set and the pipe has a color.
                        If Not DuplicateSpecial_CopyLayerStyle Then
                            'set from default layer settings if the source isn't found

                            'by default, set the pipe color to its color from the .ftf files, if it is not empty, and the appropriate global setting is set
                            If UseOldModelPipeColors And Not PipeObj(PipeIndexFromTag(NewLayerObject.LayerObjectTag)).PipeColor = Color.Empty Then
                                NewLayerObject.Color = ColorTranslator.ToOle(PipeObj(PipeIndexFromTag(NewLayerObject.LayerObjectTag)).PipeColor)
                            Else
                                NewLayerObject.Color = layersettingpipesjunctions.PipeColor
                            End If
                            NewLayerObject.Size = layersettingpipesjunctions.PipeThickness
                            NewLayerObject.Visible = True
                            ' Layer 1 is the base layer, and new objects always start visible
                            ' there. On other layers they start hidden only when the layer is not
                            ' editable.
                            If ExistingLayer.LayerID = 1 Then 'make the new pipe visible if its the base layer
                            Else
                                If Not ExistingLayer.LayerEditable Then 'if its a restricted layer then the new pipes style will be set to invisible
                                    NewLayerObject.Visible = False
                                End If
                            End If
                        Else 'copy the style of the pipe this one was duplicated from, if it can be found
                            Dim tempPipe As Integer = PipeIndexFromTag(NewLayerObject.LayerObjectTag)
                            Dim LayerSourcePipeIndex = 0
                            Dim LayerSourcePipeTag = PipeObj(tempPipe).SourcePipeNumber
                            LayerSourcePipeIndex = PipeIndexFromTag(LayerSourcePipeTag)
                            ' The source pipe must resolve to an index from 1 to MaxPipeIndex - 1.
                            ' Otherwise the layer defaults below are used.
                            If LayerSourcePipeIndex > 0 And LayerSourcePipeIndex < MaxPipeIndex Then
                                CurrentTempLayerObjectSource = WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(ExistingLayer.LayerID, objtypesEnum.objtypePipe, LayerSourcePipeTag)
                            End If

                            If CurrentTempLayerObjectSource IsNot Nothing Then
                                NewLayerObject.Color = CurrentTempLayerObjectSource.Color
                                NewLayerObject.Size = CurrentTempLayerObjectSource.Size
                                NewLayerObject.Visible = CurrentTempLayerObjectSource.Visible
                            Else
                                NewLayerObject.Color = layersettingpipesjunctions.PipeColor
                                NewLayerObject.Size = layersettingpipesjunctions.PipeThickness
                                NewLayerObject.Visible = True
                            End If

                            If ExistingLayer.LayerID = 1 Then 'make the new pipe visible if its the base layer
                            Else
                                If Not ExistingLayer.LayerEditable Then 'if its a restricted layer then the new pipes style will be set to invisible
                                    NewLayerObject.Visible = False
                                End If
                            End If

                        End If
                    Else
                        ' A copy-mapped source row on this layer supplies color, size and
                        ' visibility unchanged, so the copy looks like its source on every layer.
                        NewLayerObject.Color = CurrentTempLayerObject.Color
                        NewLayerObject.Size = CurrentTempLayerObject.Size
                        NewLayerObject.Visible = CurrentTempLayerObject.Visible
                    End If
                    WorkspaceLayersDS.LayerObject.AddLayerObjectRow(NewLayerObject)

                    ' The label decision uses the row the style came from: the duplicated-from row
                    ' if one was found, otherwise the copy-mapped row.
                    If CurrentTempLayerObjectSource IsNot Nothing Then
                        CurrentTempLayerObject = CurrentTempLayerObjectSource
                    End If
                    If CurrentTempLayerObject IsNot Nothing Then
                        If CopiedObjNeedsLabel(CurrentTempLayerObject) Then
                            LayerAddObjectToDisplayTextRecord(objtypesEnum.objtypePipe, tag, NewLayerObject.LayerID)
                        End If
                    Else
                        ' With no source row, a label is added only on editable layers and the
                        ' base layer, which are the layers where the new object starts visible.
                        If (ExistingLayer.LayerEditable) Or (ExistingLayer.LayerID = 1) Then
                            LayerAddObjectToDisplayTextRecord(objtypesEnum.objtypePipe, tag, NewLayerObject.LayerID)
                        End If
                    End If

                End If

            Next

            ' This is cleared inside the layer loop. Old-model pipe colors therefore reach only
            ' the first layer in row order, and later layers fall back to the layer default color.
            If UseOldModelPipeColors Then
                UseOldModelPipeColors = False
            End If

            For Each tag As Integer In tempJctList 'Loop through all Jcts added to the model above..
                If WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(ExistingLayer.LayerID, objtypesEnum.objtypeJct, tag) Is Nothing Then  'If a LayerObject for this Jct does NOT yet exist for the current layer in the loop..
                    Dim CurrentTempLayerObject As Workspace_Layers_DS.LayerObjectRow
                    Dim CurrentTempLayerObjectSource As Workspace_Layers_DS.LayerObjectRow = Nothing
                    Dim JctSourceTag As Integer = 0
                    ' A copy mapping wins over OldMorphTag. OldMorphTag is used only for a
                    ' junction that has no mapping.
                    If LayerCopiedTagMapJcts.ContainsKey(tag) Then
                        JctSourceTag = LayerCopiedTagMapJcts(tag)
                    ElseIf OldMorphTag > -1 Then
                        JctSourceTag = OldMorphTag
                    End If
                    CurrentTempLayerObject = WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(ExistingLayer.LayerID, objtypesEnum.objtypeJct, JctSourceTag)

                    Dim NewLayerObject As Workspace_Layers_DS.LayerObjectRow 'Create a LayerObject...
                    NewLayerObject = WorkspaceLayersDS.LayerObject.NewLayerObjectRow
                    NewLayerObject.LayerID = ExistingLayer.LayerID
                    NewLayerObject.LayerObjectType = objtypesEnum.objtypeJct
                    NewLayerObject.LayerObjectTag = tag

                    If CurrentTempLayerObject Is Nothing Then       'if a layerobject for the source jct does NOT yet exist for the current layer in the loop..

                        If Not DuplicateSpecial_CopyLayerStyle Then
                            'set from default layer settings if the source isn't found

                            'by default, set the jct image color to its color from the .ftf files, if it is not empty, and the appropriate global setting is set
                            'if it IS empty(i.e. black), go with the default layer color
                            If UseOldModelJctColors And Not JctObj(JctIndexFromTag(NewLayerObject.LayerObjectTag)).WSLabelColor = Color.Empty Then
                                NewLayerObject.Color = ColorTranslator.ToOle(JctObj(JctIndexFromTag(NewLayerObject.LayerObjectTag)).WSLabelColor)
                            Else
                                ' A layer junction color of -1 means the per-type default color
                                ' from ToolboxData.
                                If layersettingpipesjunctions.JunctionColor = -1 Then
                                    NewLayerObject.Color = ColorTranslator.ToOle(ToolboxData(JctObj(JctIndexFromTag(tag)).JctType).UserDefaultColor)
                                Else
                                    NewLayerObject.Color = layersettingpipesjunctions.JunctionColor
                                End If
                            End If
                            NewLayerObject.Size = layersettingpipesjunctions.JunctionSize
                            NewLayerObject.Visible = True
                            If ExistingLayer.LayerID = 1 Then 'make the new jct visible if its the base layer
                            Else
                                If Not ExistingLayer.LayerEditable Then 'if its a restricted layer then the new jcts style will be set to invisible
                                    NewLayerObject.Visible = False
                                End If
                            End If

                        Else 'copy the style of the junction this one was duplicated from, if it can be found
                            Dim tempJct As Integer = JctIndexFromTag(NewLayerObject.LayerObjectTag)
                            Dim LayerSourceJctIndex = 0
                            Dim LayerSourceJctTag = JctObj(tempJct).SourceJctNumber
                            LayerSourceJctIndex = JctIndexFromTag(LayerSourceJctTag)
                            If LayerSourceJctIndex > 0 And LayerSourceJctIndex < MaxJctIndex Then
                                CurrentTempLayerObjectSource = WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(ExistingLayer.LayerID, objtypesEnum.objtypeJct, LayerSourceJctTag)
                            End If

                            If CurrentTempLayerObjectSource IsNot Nothing Then
                                NewLayerObject.Color = CurrentTempLayerObjectSource.Color
                                NewLayerObject.Size = CurrentTempLayerObjectSource.Size
                                NewLayerObject.Visible = CurrentTempLayerObjectSource.Visible
                            Else
                                ' This may store -1, which setJctImage draws in the type's default
                                ' color.
                                NewLayerObject.Color = layersettingpipesjunctions.JunctionColor
                                NewLayerObject.Size = layersettingpipesjunctions.JunctionSize
                                NewLayerObject.Visible = True
                            End If

                            If ExistingLayer.LayerID = 1 Then 'make the new jct visible if its the base layer
                            Else
                                If Not ExistingLayer.LayerEditable Then 'if its a restricted layer then the new jcts style will be set to invisible
                                    NewLayerObject.Visible = False
                                End If
                            End If
                        End If
                    Else
                        ' When a junction is replaced (OldMorphTag given), only visibility carries
                        ' over from the old junction's row. Color resets to the new type's default
                        ' and size to the layer's junction size.
                        If OldMorphTag = -1 Then
                            NewLayerObject.Color = CurrentTempLayerObject.Color
                            NewLayerObject.Size = CurrentTempLayerObject.Size
                        Else
                            NewLayerObject.Color = ColorTranslator.ToOle(ToolboxData(JctObj(JctIndexFromTag(tag)).JctType).UserDefaultColor)
                            NewLayerObject.Size = layersettingpipesjunctions.JunctionSize
                        End If
                        NewLayerObject.Visible = CurrentTempLayerObject.Visible
                    End If

                    WorkspaceLayersDS.LayerObject.AddLayerObjectRow(NewLayerObject)
                    If CurrentTempLayerObjectSource IsNot Nothing Then
                        CurrentTempLayerObject = CurrentTempLayerObjectSource
                    End If
                    If CurrentTempLayerObject IsNot Nothing Then
                        If CopiedObjNeedsLabel(CurrentTempLayerObject) Then
                            LayerAddObjectToDisplayTextRecord(objtypesEnum.objtypeJct, tag, NewLayerObject.LayerID)
                        End If
                    Else
                        If (ExistingLayer.LayerEditable) Or (ExistingLayer.LayerID = 1) Then
                            LayerAddObjectToDisplayTextRecord(objtypesEnum.objtypeJct, tag, NewLayerObject.LayerID)
                        End If
                    End If
                End If
            Next

            ' Cleared inside the layer loop, like the pipe flag, so old-model junction colors
            ' reach only the first layer in row order.
            If UseOldModelJctColors Then
                UseOldModelJctColors = False
            End If

            For Each tag As Integer In tempAnnotList 'Loop through all Annotations added to the model above..
                If WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(ExistingLayer.LayerID, objtypesEnum.objtypeAnnotation, tag) Is Nothing Then  'If a LayerObject for this annot does NOT yet exist for the current layer in the loop..

                    Dim NewLayerObject As Workspace_Layers_DS.LayerObjectRow 'Create a LayerObject...
                    NewLayerObject = WorkspaceLayersDS.LayerObject.NewLayerObjectRow
                    NewLayerObject.LayerID = ExistingLayer.LayerID
                    NewLayerObject.LayerObjectType = objtypesEnum.objtypeAnnotation
                    NewLayerObject.LayerObjectTag = tag
                    ' Annotation rows carry no color or size. Only Visible is used when layers are
                    ' applied.
                    NewLayerObject.Color = 0
                    NewLayerObject.Size = 0
                    NewLayerObject.Visible = True
                    If ExistingLayer.LayerID = 1 Then 'make the new annot visible if its the base layer
                    Else
                        If Not ExistingLayer.LayerEditable Then 'if its a restricted layer then the new annot style will be set to invisible
                            NewLayerObject.Visible = False
                        End If
                    End If

                    WorkspaceLayersDS.LayerObject.AddLayerObjectRow(NewLayerObject)
                    If (ExistingLayer.LayerEditable) Or (ExistingLayer.LayerID = 1) Then
                        LayerAddObjectToDisplayTextRecord(objtypesEnum.objtypeAnnotation, tag, NewLayerObject.LayerID)
                    End If

                End If

            Next

            ' Tags still held in the register tables keep their layer rows and label entries.
            For Each tag As Integer In PipesNotInModel 'Loop through all pipes not there

                'If the object isn't in the model, but is in another parent scenario, we don't want to delete it.  
                If HTPipeNotInScenario.Contains(tag) Then Continue For

                Dim layerobjectrow As Workspace_Layers_DS.LayerObjectRow = WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(ExistingLayer.LayerID, objtypesEnum.objtypePipe, tag)
                If layerobjectrow Is Nothing Then
                    'no pipes to delete..
                Else
                    layerobjectrow.Delete()
                End If
                LayerRemoveObjectFromDisplayTextRecord(objtypesEnum.objtypePipe, tag, ExistingLayer.LayerID)
            Next

            For Each tag As Integer In JctsNotInModel 'Loop through all junctions not there

                'If the object isn't in the model, but is in another parent scenario, we don't want to delete it.  
                If HTJctNotInScenario.Contains(tag) Then Continue For

                Dim layerobjectrow As Workspace_Layers_DS.LayerObjectRow = WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(ExistingLayer.LayerID, objtypesEnum.objtypeJct, tag)
                If layerobjectrow Is Nothing Then
                    'no junctions to delete..
                Else
                    layerobjectrow.Delete()
                End If
                LayerRemoveObjectFromDisplayTextRecord(objtypesEnum.objtypeJct, tag, ExistingLayer.LayerID)
            Next

            ' Annotations are removed from every layer without a register check.
            For Each tag As Integer In AnnotsNotInModel 'Loop through all annots not there

                Dim layerobjectrow As Workspace_Layers_DS.LayerObjectRow = WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(ExistingLayer.LayerID, objtypesEnum.objtypeAnnotation, tag)
                If layerobjectrow Is Nothing Then
                    'no annotations to delete..
                Else
                    layerobjectrow.Delete()
                End If
            Next

        Next


        ' AcceptChanges turns the rows marked by Delete() above into actual removals.
        WorkspaceLayersDS.AcceptChanges()
        ' The style-copy flag and the tag maps are one-shot and describe only objects added in
        ' this pass.
        DuplicateSpecial_CopyLayerStyle = False
        DuplicateSpecialPipes_SourceTagsByNewTags.Clear()
        DuplicateSpecialJcts_SourceTagsByNewTags.Clear()
        LayerCopiedTagMapJcts.Clear()
        LayerCopiedTagMapPipes.Clear()

        ' The setup form is reloaded for the focused layer only while it is open.
        If FORMMDI.WorkspaceLayers.frmWorkspaceLayersSetup Is Nothing Then
        Else
            If FORMMDI.WorkspaceLayers.frmWorkspaceLayersSetup.Visible Then
                FORMMDI.WorkspaceLayers.frmWorkspaceLayersSetup.SettingsLoad(FORMMDI.WorkspaceLayers.TreeList_Layer.FocusedNode)
            End If
        End If

        ApplyPipeAndJunctionLayers()
        LayerApplySelectedTextParameters() 'This will also re-create text for the label LBL_Title

        ' The color map or animation layer is applied again here because the layer pass above
        ' resets every pipe's LayerColor and ColorBlend.
        Dim AnimationLayerID As Integer = FORMMDI.WorkspaceLayers.CurrentColorMapLayerID
        If AnimationLayerID > 0 Then
            If ColorMapInfoByLayer.ContainsKey(AnimationLayerID) Then
                ColorMapInfoByLayer.Item(AnimationLayerID).ApplyMapOrAnimationToWorkspace(False)
                FORMMDI.WorkspaceLayers.AnimLayerVisibleCheck()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True when labels follow layer objects and the source row is visible, or when labels
    ''' use an explicit list that contains the source tag. Any type other than pipe is checked
    ''' against the junction list. The row's layer must already have a label entry.
    ''' </summary>
    Private Function CopiedObjNeedsLabel(ByVal ObjRow As Workspace_Layers_DS.LayerObjectRow) As Boolean
        Dim LabelNotEmpty As Boolean = False
        If ObjRow.LayerObjectType = objtypesEnum.objtypePipe Then
            If DisplayTextSpecByLayer(ObjRow.LayerID).AppliedPipeTags.ContainsKey(ObjRow.LayerObjectTag) Then
                'the pipe originally had a label
                LabelNotEmpty = True
            End If
        Else 'Jct
            If DisplayTextSpecByLayer(ObjRow.LayerID).AppliedJctTags.ContainsKey(ObjRow.LayerObjectTag) Then
                'the junction originally had a label
                LabelNotEmpty = True
            End If
        End If

        If (ObjRow.Visible AndAlso DisplayTextSpecByLayer(ObjRow.LayerID).AppliedObjectsSameAsLayerObjects) _
            OrElse (Not DisplayTextSpecByLayer(ObjRow.LayerID).AppliedObjectsSameAsLayerObjects AndAlso LabelNotEmpty) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Moves layer rows and label entries from OldNumber to NewNumber on every layer. An unchanged
    ''' number or an OldNumber of 0 does nothing.
    ''' </summary>
    Friend Sub LayerRenumberObject(ByVal OldNumber As Integer, ByVal NewNumber As Integer, ByVal isPipe As Boolean)
        If OldNumber = NewNumber Or OldNumber = 0 Then Exit Sub
        For Each CurrentLayer As Workspace_Layers_DS.LayerRow In WorkspaceLayersDS.Layer.Rows
            'update all the objects in the layers that use this tag
            Dim CurrentLayerObjects() As System.Data.DataRow = WorkspaceLayersDS.LayerObject.Select("LayerObjectTag =" & CStr(OldNumber) & "AND " & "LayerObjectType =" _
                                                                                                    & CStr(If(isPipe, objtypesEnum.objtypePipe, objtypesEnum.objtypeJct)) & "AND " _
                                                                                                    & "LayerID =" & CStr(CurrentLayer.LayerID))

            For jj As Integer = 0 To CurrentLayerObjects.Length - 1
                Dim Curobject = CType(CurrentLayerObjects(jj), Workspace_Layers_DS.LayerObjectRow)
                ' If a row with NewNumber already exists on this layer, the old row stays under
                ' OldNumber. This keeps the layer, type and tag key unique.
                If WorkspaceLayersDS.LayerObject.Select("LayerObjectTag =" & CStr(NewNumber) & _
                    "AND " & "LayerObjectType =" & CStr(If(isPipe, objtypesEnum.objtypePipe, objtypesEnum.objtypeJct)) & "AND LayerID =" & CStr(CurrentLayer.LayerID)).Count > 0 Then
                    'don't rename if the new tag exists AND the old tag still exists
                    'in another parent scenario.
                Else
                    Curobject.LayerObjectTag = NewNumber
                End If
                ' When the old row was renamed but a parent scenario still uses OldNumber, a copy
                ' of its style is added back under OldNumber so that scenario keeps its display.
                If (If(isPipe, PipeTagRegister, JctTagRegister)).IsTagUsedInAParentScenario(OldNumber) Then
                    If WorkspaceLayersDS.LayerObject.Select("LayerObjectTag =" & CStr(OldNumber) & "AND " & _
                        "LayerObjectType =" & CStr(If(isPipe, objtypesEnum.objtypePipe, objtypesEnum.objtypeJct)) & "AND LayerID =" & CStr(CurrentLayer.LayerID)).Count > 0 Then
                        'don't add anything if the old tag exists in another parent scenario

                    Else
                        'OK, so the old tag exists in a parent scenario, but it doesn't exist in this layer yet.
                        'Therefore, create a copy of the current LayerObject wit the old tag,
                        'so the new number will still be displayed from the old tag on the parent scenario.
                        Dim NewLayerObject = WorkspaceLayersDS.LayerObject.NewLayerObjectRow()
                        NewLayerObject.LayerID = CurrentLayer.LayerID
                        NewLayerObject.LayerObjectType = If(isPipe, objtypesEnum.objtypePipe, objtypesEnum.objtypeJct)
                        NewLayerObject.LayerObjectTag = OldNumber
                        NewLayerObject.Color = Curobject.Color
                        NewLayerObject.Size = Curobject.Size
                        NewLayerObject.Visible = Curobject.Visible
                        WorkspaceLayersDS.LayerObject.AddLayerObjectRow(NewLayerObject)
                    End If
                End If

                'update the dictionary that holds info about applied objects to display text (and their correct pipe tags)
                If isPipe Then
                    If DisplayTextSpecByLayer.ContainsKey(CurrentLayer.LayerID) Then
                        If DisplayTextSpecByLayer(CurrentLayer.LayerID).AppliedPipeTags.ContainsKey(OldNumber) Then
                            With DisplayTextSpecByLayer(CurrentLayer.LayerID).AppliedPipeTags
                                If Not .ContainsKey(NewNumber) Then .Add(NewNumber, Nothing)
                                ' The entry is copied, not shared. The OldNumber entry is dropped
                                ' only when no parent scenario uses that tag.
                                .Item(NewNumber) = New ObjectDisplayText(.Item(OldNumber))
                                .Item(NewNumber).ObjTag = NewNumber
                                If Not PipeTagRegister.IsTagUsedInAParentScenario(OldNumber) Then
                                    .Remove(OldNumber)
                                End If
                            End With
                        End If
                    End If
                Else
                    If DisplayTextSpecByLayer.ContainsKey(CurrentLayer.LayerID) Then
                        If DisplayTextSpecByLayer(CurrentLayer.LayerID).AppliedJctTags.ContainsKey(OldNumber) Then
                            With DisplayTextSpecByLayer(CurrentLayer.LayerID).AppliedJctTags
                                If Not .ContainsKey(NewNumber) Then .Add(NewNumber, Nothing)
                                .Item(NewNumber) = New ObjectDisplayText(.Item(OldNumber))
                                .Item(NewNumber).ObjTag = NewNumber
                                If Not JctTagRegister.IsTagUsedInAParentScenario(OldNumber) Then
                                    .Remove(OldNumber)
                                End If
                            End With
                        End If
                    End If
                End If
            Next
        Next
    End Sub

    Public Sub ApplyPipeAndJunctionLayers()
        ApplyPipeAndJunctionLayersStandard()
    End Sub

    ''' <summary>
    ''' Builds one combined row per object from the visible standard layers, hides every object, and
    ''' then shows only the objects that have a combined row.
    ''' </summary>
    Public Sub ApplyPipeAndJunctionLayersStandard()
        Dim CurrentLayers() As System.Data.DataRow

        Try
            Cursor.Current = Cursors.WaitCursor

            WorkspaceLayersDS.LayerSettingPipesJunctionsCombined.Rows.Clear()
            LayersPipeAndJunctionsInUse = True

            ' Layers are read in ascending layersort. The first visible standard layer that has a
            ' visible row for an object sets that object's color and size. Later layers are
            ' skipped for that object.
            CurrentLayers = WorkspaceLayersDS.Layer.Select("", "layersort asc")

            'Loop through all the layers that are visible to get the list of pipes/jcts/annot in each layer that should be visible.
            For LayerIndex As Integer = 0 To CurrentLayers.Length - 1
                Dim CurrentLayer As Workspace_Layers_DS.LayerRow = CType(CurrentLayers(LayerIndex), Workspace_Layers_DS.LayerRow)

                If CurrentLayer.LayerCategory = Workspace_Layers_Module.LayerCategoryEnum.Standard And CurrentLayer.LayerVisible Then

                    Dim pipeRows() As System.Data.DataRow = WorkspaceLayersDS.LayerObject.Select("LayerID = " & CurrentLayer.LayerID & "and LayerObjectType = " & objtypesEnum.objtypePipe & " and visible = True ")

                    For rowIndex As Integer = 0 To pipeRows.Length - 1
                        Dim pipeRow As Workspace_Layers_DS.LayerObjectRow = CType(pipeRows(rowIndex), Workspace_Layers_DS.LayerObjectRow)
                        ' The combined table is keyed by type and tag, so only the first match is
                        ' kept.
                        If WorkspaceLayersDS.LayerSettingPipesJunctionsCombined.FindByObjectTypeObjectTag(objtypesEnum.objtypePipe, pipeRow.LayerObjectTag) Is Nothing Then
                            WorkspaceLayersDS.LayerSettingPipesJunctionsCombined.AddLayerSettingPipesJunctionsCombinedRow(objtypesEnum.objtypePipe, pipeRow.LayerObjectTag, pipeRow.Color, pipeRow.Size)
                        End If
                    Next

                    Dim jctRows() As System.Data.DataRow = WorkspaceLayersDS.LayerObject.Select("LayerID = " & CurrentLayer.LayerID & "and LayerObjectType = " & objtypesEnum.objtypeJct & " and visible = True ")

                    For rowIndex As Integer = 0 To jctRows.Length - 1
                        Dim jctRow As Workspace_Layers_DS.LayerObjectRow = CType(jctRows(rowIndex), Workspace_Layers_DS.LayerObjectRow)
                        If WorkspaceLayersDS.LayerSettingPipesJunctionsCombined.FindByObjectTypeObjectTag(objtypesEnum.objtypeJct, jctRow.LayerObjectTag) Is Nothing Then
                            WorkspaceLayersDS.LayerSettingPipesJunctionsCombined.AddLayerSettingPipesJunctionsCombinedRow(objtypesEnum.objtypeJct, jctRow.LayerObjectTag, jctRow.Color, jctRow.Size)
                        End If
                    Next

                    Dim annotRows() As System.Data.DataRow = WorkspaceLayersDS.LayerObject.Select("LayerID = " & CurrentLayer.LayerID & "and LayerObjectType = " & objtypesEnum.objtypeAnnotation & " and visible = True ")

                    For rowIndex As Integer = 0 To annotRows.Length - 1
                        Dim annotRow As Workspace_Layers_DS.LayerObjectRow = CType(annotRows(rowIndex), Workspace_Layers_DS.LayerObjectRow)
                        If WorkspaceLayersDS.LayerSettingPipesJunctionsCombined.FindByObjectTypeObjectTag(objtypesEnum.objtypeAnnotation, annotRow.LayerObjectTag) Is Nothing Then
                            WorkspaceLayersDS.LayerSettingPipesJunctionsCombined.AddLayerSettingPipesJunctionsCombinedRow(objtypesEnum.objtypeAnnotation, annotRow.LayerObjectTag, annotRow.Color, annotRow.Size)
                        End If
                    Next
                End If
            Next

            ' Updates stay suspended until Finally, so the document redraws once instead of after
            ' every object change.
            FORMWorkspace.DiagramWS.Document.SuspendsUpdates = True 'Turn off updates so that changes don't need to be redrawn for every layer

            'Start with a default layer for objects then apply all layers to the objects listed above to set their values.

            For PipeIndex As Integer = 1 To MaxPipeIndex
                'set all pipes to the default for the layer
                PipeObj(PipeIndex).GoPipe.LayerColor = Color.Transparent
                PipeObj(PipeIndex).GoPipe.ColorBlend = Nothing
                PipeObj(PipeIndex).GoPipe.LayerThickness = -1
                ' A pipe drawn since the layers were loaded has no row in the base layer yet and
                ' stays shown, as the base layer shows every object.
                PipeObj(PipeIndex).GoPipe.VisibleInLayer = WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(1, objtypesEnum.objtypePipe, PipeObj(PipeIndex).Number) Is Nothing
                PipeObj(PipeIndex).GoPipe.AFTLabel.Visible = False
            Next

            For JctIndex As Integer = 1 To MaxJctIndex
                'set all jcts to the default for the layer.
                JctObj(JctIndex).GoJunction.VisibleInLayer = WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(1, objtypesEnum.objtypeJct, JctObj(JctIndex).Number) Is Nothing
                JctObj(JctIndex).GoJunction.RENVEVIALabel.Visible = False
            Next

            ' Annotations have no layer style. They are only hidden here (but for one drawn since
            ' the layers were loaded) and shown again below.
            For AnnotationIndex As Integer = 1 To AnnotationMgr.NumAnnotations
                AnnotationMgr(AnnotationIndex).GoAnnotation.Visible = WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(1, objtypesEnum.objtypeAnnotation, AnnotationMgr(AnnotationIndex).ID) Is Nothing
            Next

            WorkspaceLayersDS.LayerSettingPipesJunctionsCombined.AcceptChanges()

            For Each CombinedRowUnknown As System.Data.DataRow In WorkspaceLayersDS.LayerSettingPipesJunctionsCombined.Rows
                Dim CombinedRow As Workspace_Layers_DS.LayerSettingPipesJunctionsCombinedRow = CType(CombinedRowUnknown, Workspace_Layers_DS.LayerSettingPipesJunctionsCombinedRow)

                'check if row if for a pipe, junction, or annotation, and make appropriate changes to each individual object

                If CombinedRow.ObjectType = objtypesEnum.objtypePipe Then
                    Dim tempnum As Integer = PipeIndexFromTag(CombinedRow.ObjectTag)
                    ' A tag without a model object (index 0) is skipped.
                    If tempnum > 0 Then
                        PipeObj(tempnum).GoPipe.LayerColor = ColorTranslator.FromOle(CombinedRow.Color)
                        PipeObj(tempnum).GoPipe.LayerThickness = CombinedRow.Size
                        'if the pipe's color is transparent, leave it hidden
                        If PipeObj(tempnum).GoPipe.LayerColor.Equals(Color.Transparent) Then
                        Else
                            PipeObj(tempnum).GoPipe.VisibleInLayer = True
                            PipeObj(tempnum).GoPipe.AFTLabel.Visible = True
                        End If
                    End If
                ElseIf CombinedRow.ObjectType = objtypesEnum.objtypeJct Then
                    Dim tempnum As Integer = JctIndexFromTag(CombinedRow.ObjectTag)
                    If tempnum > 0 Then
                        ' Size holds an index into JunctionSizes, so it must be 0 to 6 and
                        ' InitializeJunctionSizes must have run. E.g. index 4 draws at 100.
                        JctObj(tempnum).ImageSize = JunctionSizes(CombinedRow.Size)
                        JctObj(tempnum).GoJunction.VisibleInLayer = True
                        JctObj(tempnum).GoJunction.RENVEVIALabel.Visible = True
                        setJctImage(JctObj(tempnum), CombinedRow.Color)
                    End If
                ElseIf CombinedRow.ObjectType = objtypesEnum.objtypeAnnotation Then
                    AnnotationMgr.GetAnnotationByID(CombinedRow.ObjectTag).GoAnnotation.Visible = True
                Else
                    Debugger.Break()
                End If
            Next

            WorkspaceLayersDS.LayerSettingPipesJunctionsCombined.AcceptChanges()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Errors in the pass are shown in a message. This line still runs, so the
            ' document is not left suspended.
            FORMWorkspace.DiagramWS.Document.SuspendsUpdates = False
            FORMWorkspace.DiagramWS.Invalidate()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Redraws a junction's icon in the given OLE color, where -1 means the type's default color.
    ''' It then copies that color into WSLabelColor so the label matches.
    ''' </summary>
    Function setJctImage(ByVal jct As CJctCommon, ByVal newColor As Integer) As Image

        'This is an adaptation of UpdateAppearanceOfSelectedObjects
        With jct
            Dim cnvColor As Color = ToolboxData(.JctType).UserDefaultColor
            If newColor = -1 Then
                'use the database color
            Else
                cnvColor = ColorTranslator.FromOle(newColor)
            End If

            ' A negative stored rotation means the type's default rotation.
            Dim rot As RotateFlipType = CType(.IconRotation, RotateFlipType)
            If CInt(rot) < 0 Then
                rot = CType(ToolboxData(.JctType).UserDefaultRotation, RotateFlipType)
            End If

            'This code BASICALLY calls AssignJctimage subroutine
            If jct.IconIndex = -1 Then
                ' An IconIndex of -1 selects the type's default icon.
                .GoJunction.Image.Image = GetJunctionIcon(CType(.JctType, JunctionTypeEnum), ToolboxData(.JctType).UserDefaultIcon, rot, cnvColor, False)
            Else
                .GoJunction.Image.Image = GetJunctionIcon(CType(.JctType, JunctionTypeEnum), jct.IconIndex, rot, cnvColor, False)
            End If

            jct.WSLabelColor = cnvColor
        End With

    End Function

    ''' <summary>
    ''' Returns True only for a visible row, so a hidden row counts as not in the layer.
    ''' </summary>
    Friend Function PipeExistsInLayer(ByVal LayerID As Integer, ByVal PipeTag As Integer) As Boolean

        Dim LayerObjRows() As System.Data.DataRow = WorkspaceLayersDS.LayerObject.Select("LayerID = " & LayerID & "AND LayerObjectTag = " & PipeTag & "AND LayerObjectType = " & objtypesEnum.objtypePipe)
        For LayerObjIndex As Integer = 0 To LayerObjRows.Length - 1
            Dim LayerObjRow As Workspace_Layers_DS.LayerObjectRow = CType(LayerObjRows(LayerObjIndex), Workspace_Layers_DS.LayerObjectRow)
            If LayerObjRow.Visible Then Return True
        Next
        Return False
    End Function

    Friend Function JctExistsInLayer(ByVal LayerID As Integer, ByVal JctTag As Integer) As Boolean

        Dim LayerObjRows() As System.Data.DataRow = WorkspaceLayersDS.LayerObject.Select("LayerID = " & LayerID & "AND LayerObjectTag = " & JctTag & "AND LayerObjectType = " & objtypesEnum.objtypeJct)
        For LayerObjIndex As Integer = 0 To LayerObjRows.Length - 1
            Dim LayerObjRow As Workspace_Layers_DS.LayerObjectRow = CType(LayerObjRows(LayerObjIndex), Workspace_Layers_DS.LayerObjectRow)
            If LayerObjRow.Visible Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Only visible rows are returned, and the whole LayerObject table is scanned on each call.
    ''' </summary>
    Friend Function GetAllPipeTagsInLayer(ByVal LayerID As Integer) As List(Of Integer)
        Dim ReturnList As New List(Of Integer)
        For Each tempRow As Workspace_Layers_DS.LayerObjectRow In WorkspaceLayersDS.LayerObject.Rows
            If tempRow.LayerID = LayerID AndAlso tempRow.LayerObjectType = objtypesEnum.objtypePipe _
                AndAlso tempRow.Visible Then
                ReturnList.Add(tempRow.LayerObjectTag)
            End If
        Next
        Return ReturnList
    End Function

    Friend Function GetAllJctTagsInLayer(ByVal LayerID As Integer) As List(Of Integer)
        Dim ReturnList As New List(Of Integer)
        For Each tempRow As Workspace_Layers_DS.LayerObjectRow In WorkspaceLayersDS.LayerObject.Rows
            If tempRow.LayerID = LayerID AndAlso tempRow.LayerObjectType = objtypesEnum.objtypeJct _
                AndAlso tempRow.Visible Then
                ReturnList.Add(tempRow.LayerObjectTag)
            End If
        Next
        Return ReturnList
    End Function

    ''' <summary>
    ''' The output parameter array of an output group (the module's own array, not a copy).
    ''' Groups with no array here (the design requirement groups and the pipe and junction common
    ''' groups, which this program's COMPDATA does not hold) give Nothing.
    ''' </summary>
    Friend Function GetOutputParamGroupFromGroupNumber(ByVal OutputParamGroup As OutputParamGroupEnum) As COutputParam()
        Select Case OutputParamGroup
            Case OutputParamGroupEnum.paramGroupPipe
                Return PipeOutputParams
            Case OutputParamGroupEnum.paramGroupPipeTransient
                Return PipeTransOutputParams
            Case OutputParamGroupEnum.paramGroupPipeHT
                Return PipeHTOutputParams
            Case OutputParamGroupEnum.paramGroupPipeSizing
                Return PipeOptOutputParams
            Case OutputParamGroupEnum.paramGroupSlurry
                Return SlurryOutputParams
            Case OutputParamGroupEnum.paramGroupSlurryTransient
                Return SlurryTransOutputParams
            Case OutputParamGroupEnum.paramGroupForces
                Return ForceSumOutputParams
            Case OutputParamGroupEnum.paramGroupJct
                Return JctOutputParams
            Case OutputParamGroupEnum.paramGroupJctTransient
                Return JctTransOutputParams
            Case OutputParamGroupEnum.paramGroupPmpSmry
                Return PumpSumOutputParams
            Case OutputParamGroupEnum.paramGroupPmpTransient
                Return PumpTransSumOutputParams
            Case OutputParamGroupEnum.paramGroupValveSmry
                Return ValveSumOutputParams
            Case OutputParamGroupEnum.paramGroupValveTransient
                Return ValveTransSumOutputParams
            Case OutputParamGroupEnum.paramGroupHexSmry
                Return HexSumOutputParams
            Case OutputParamGroupEnum.paramGroupHexTransient
                Return HexTransSumOutputParams
            Case OutputParamGroupEnum.paramGroupTankSmry
                Return TankSumOutputParams
            Case OutputParamGroupEnum.paramGroupTankTransient
                Return TankTransSumOutputParams
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' The name of an output group as the legends title it. Pump and tank groups read
    ''' Compressor/Fan and Tank in Arrow and Fathom, Pump and Reservoir otherwise. An unknown group
    ''' gives "".
    ''' </summary>
    Friend Function GetOutputGroupNameFromGroupNumber(ByVal OutputParamGroup As OutputParamGroupEnum) As String
        Dim ArrowOrFathom As Boolean = (GetAppNumber("") = appNumbers.appNumberArrow Or GetAppNumber("") = appNumbers.appNumberFathom)
        Select Case OutputParamGroup
            Case OutputParamGroupEnum.paramGroupPipe
                Return "Pipe"
            Case OutputParamGroupEnum.paramGroupPipeTransient
                Return "Pipe Transient"
            Case OutputParamGroupEnum.paramGroupPipeHT
                Return "Pipe Heat Transfer"
            Case OutputParamGroupEnum.paramGroupPipeSizing
                Return "Pipe Sizing"
            Case OutputParamGroupEnum.paramGroupSlurry
                Return "Pipe Slurry"
            Case OutputParamGroupEnum.paramGroupSlurryTransient
                Return "Pipe Slurry Transient"
            Case OutputParamGroupEnum.paramGroupForces
                Return "Pipe Forces"
            Case OutputParamGroupEnum.paramGroupJct
                Return "Junction"
            Case OutputParamGroupEnum.paramGroupJctTransient
                Return "Junction Transient"
            Case OutputParamGroupEnum.paramGroupPmpSmry
                Return If(ArrowOrFathom, "Compressor/Fan", "Pump")
            Case OutputParamGroupEnum.paramGroupPmpTransient
                Return If(ArrowOrFathom, "Compressor/Fan Transient", "Pump Transient")
            Case OutputParamGroupEnum.paramGroupValveSmry
                Return "Valve"
            Case OutputParamGroupEnum.paramGroupValveTransient
                Return "Valve Transient"
            Case OutputParamGroupEnum.paramGroupHexSmry
                Return "Heat Exchanger"
            Case OutputParamGroupEnum.paramGroupHexTransient
                Return "Heat Exchanger Transient"
            Case OutputParamGroupEnum.paramGroupTankSmry
                Return If(ArrowOrFathom, "Tank", "Reservoir")
            Case OutputParamGroupEnum.paramGroupTankTransient
                Return If(ArrowOrFathom, "Tank Transient", "Reservoir Transient")
            Case OutputParamGroupEnum.paramGroupPipeSpecial
                Return "Pipe Common"
            Case OutputParamGroupEnum.paramGroupJctSpecial
                Return "Junction Common"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Returns GroupInvalid when the group has no parameter array. Otherwise the first parameter
    ''' with this ID decides: it is valid only with a non-negative DisplayStatus and a control name
    ''' that is neither empty nor "UNDEFINED" in any letter case.
    ''' </summary>
    Friend Function IsDTParamValidForApp(ByVal paramID As Integer, ByVal OutputGroup As OutputParamGroupEnum) As ParamValidEnum

        'Check whether a particular output param ID is valid for a given output group (i.e. if the param ID is present in a particular group)
        Dim OutputParamGroup As COutputParam() = GetOutputParamGroupFromGroupNumber(OutputGroup)
        If OutputParamGroup Is Nothing Then
            Return ParamValidEnum.GroupInvalid
        End If

        ' create a list of the output params
        Dim outputparamList As New List(Of COutputParam)
        outputparamList.AddRange(OutputParamGroup)

        ' using a LINQ expression, check if the paramID matches any of the output params
        Dim filteredParams As Object = From param As COutputParam In outputparamList _
                             Where (Not param Is Nothing) AndAlso param.ID = paramID _
                             Select param

        If filteredParams IsNot Nothing Then
            For Each par As COutputParam In filteredParams
                If par.DisplayStatus >= 0 _
                AndAlso Not String.IsNullOrEmpty(par.OutputCtrlName) _
                AndAlso Not par.OutputCtrlName.ToUpper = "UNDEFINED" Then
                    Return ParamValidEnum.ParamValid
                Else
                    Return ParamValidEnum.ParamInvalid
                End If
            Next
        End If
        Return ParamValidEnum.ParamInvalid
    End Function

    ''' <summary>
    ''' Reset the SelectedDisplayTextForSelectedObj record to match what's currently selected in the Display Text tab 
    ''' using the type of objects you want to affect (pipe/jct/both)
    ''' </summary>
    Public Sub LayerUpdateSelectedTextParameters(Optional ByVal SyncType As LayerDisplayTextSyncType = LayerDisplayTextSyncType.CurrentLayerObjects, _
                                                 Optional ByVal LayerID As Integer = -999, Optional ByVal SkipWorkspaceUpdate As Boolean = False, _
                                                 Optional ByVal SettingUpBlank As Boolean = False)

        'Information can only come from the currently focused node in the Layer Treelist (can't grab Display Text data from the other node entries>??)
        'This information gets dumped into the global current selected info records (params and tags), then copied accordingly into Layer-specific info records
        If LayerID = -999 Then
            ' -999 means no layer was given, so the focused tree node's layer is used. A layer
            ' node must then be focused.
            LayerID = CType(FORMMDI.WorkspaceLayers.TreeList_Layer.FocusedNode.Tag, Workspace_Layers_DS.LayerRow).LayerID
        End If

        ' A layer without an entry gets an empty one, whose labels follow layer objects by
        ' default.
        If Not DisplayTextSpecByLayer.ContainsKey(LayerID) Then
            DisplayTextSpecByLayer.Add(LayerID, New LayerDisplayTextSpecification)
        End If

        'load the global current parameters selected from the appropriate layer record
        If SettingUpBlank Then
            'when a new entry is added to the info previously set up to be blank, clear the global current records
            CurrentDisplayTextApplyPipeTags.Clear()
            CurrentDisplayTextApplyJctTags.Clear()
            CurrentPipeSelectedParameters.Clear()
            CurrentJctSelectedParameters.Clear()

        Else
            ' These branches load the global lists from the layer. The code after them writes the
            ' global lists back into the layer, replacing its parameters and applied tags.
            If SyncType = LayerDisplayTextSyncType.CurrentAppliedObjects Then
                CurrentDisplayTextApplyPipeTags.Clear()
                CurrentDisplayTextApplyJctTags.Clear()

                If DisplayTextSpecByLayer(LayerID).AppliedObjectsSameAsLayerObjects Then
                    For Each PipeTag As Integer In GetAllPipeTagsInLayer(LayerID)
                        CurrentDisplayTextApplyPipeTags.Add(PipeTag)
                    Next
                    For Each JctTag As Integer In GetAllJctTagsInLayer(LayerID)
                        CurrentDisplayTextApplyJctTags.Add(JctTag)
                    Next
                Else
                    For Each PipeTag As Integer In DisplayTextSpecByLayer(LayerID).AppliedPipeTags.Keys
                        CurrentDisplayTextApplyPipeTags.Add(PipeTag)
                    Next
                    For Each JctTag As Integer In DisplayTextSpecByLayer(LayerID).AppliedJctTags.Keys
                        CurrentDisplayTextApplyJctTags.Add(JctTag)
                    Next
                End If

            ElseIf SyncType = LayerDisplayTextSyncType.CurrentSelectedParameters Then
                CurrentPipeSelectedParameters.Clear()
                CurrentJctSelectedParameters.Clear()

                For Each ParamCombo As ParameterCombination In DisplayTextSpecByLayer(LayerID).PipeParameterCombinations
                    CurrentPipeSelectedParameters.Add(New ParameterCombination(ParamCombo))
                Next

                For Each ParamCombo As ParameterCombination In DisplayTextSpecByLayer(LayerID).JunctionParameterCombinations
                    CurrentJctSelectedParameters.Add(New ParameterCombination(ParamCombo))
                Next

            ElseIf SyncType = LayerDisplayTextSyncType.CurrentLayerObjects Then
                'if the "selected objects" sync type is used, then we are copying from layer to the selected objects
                ' 1. We would want to clear the selection if no objects are selected, so that global settings do not apply
                ' 2. And if there is an active selection, copy the "default" settings to the selected objects.
                If DisplayTextSpecByLayer(LayerID).AppliedObjectsSameAsLayerObjects Then
                    ' When labels use an explicit list, this branch changes nothing. The layer
                    ' then receives whatever the global lists already hold.
                    CurrentDisplayTextApplyPipeTags.Clear()
                    CurrentDisplayTextApplyJctTags.Clear()

                    For Each PipeTag As Integer In GetAllPipeTagsInLayer(LayerID)
                        CurrentDisplayTextApplyPipeTags.Add(PipeTag)
                    Next
                    For Each JctTag As Integer In GetAllJctTagsInLayer(LayerID)
                        CurrentDisplayTextApplyJctTags.Add(JctTag)
                    Next
                End If
            ElseIf SyncType = LayerDisplayTextSyncType.SelectedWorkspaceObjects Then
                ' Fills the applied tags from the layer's visible objects without checking the
                ' flag. This is the path for layers built from a workspace selection.
                CurrentDisplayTextApplyPipeTags.Clear()
                CurrentDisplayTextApplyJctTags.Clear()

                For Each PipeTag As Integer In GetAllPipeTagsInLayer(LayerID)
                    CurrentDisplayTextApplyPipeTags.Add(PipeTag)
                Next
                For Each JctTag As Integer In GetAllJctTagsInLayer(LayerID)
                    CurrentDisplayTextApplyJctTags.Add(JctTag)
                Next
            End If
        End If

        'Load all parameters from the global current parameters record into the appropriate layer record
        DisplayTextSpecByLayer(LayerID).PipeParameterCombinations.Clear()
        ' Combinations are copied so that later edits to the global lists do not reach the layer.
        For Each CurrentParamCombo As ParameterCombination In CurrentPipeSelectedParameters
            DisplayTextSpecByLayer(LayerID).PipeParameterCombinations.Add(New ParameterCombination(CurrentParamCombo))
        Next
        DisplayTextSpecByLayer(LayerID).JunctionParameterCombinations.Clear()
        For Each CurrentParamCombo As ParameterCombination In CurrentJctSelectedParameters
            DisplayTextSpecByLayer(LayerID).JunctionParameterCombinations.Add(New ParameterCombination(CurrentParamCombo))
        Next

        ' Applied entries are rebuilt with empty DisplayTexts. Text generated earlier is gone
        ' until labels are generated again.
        DisplayTextSpecByLayer(LayerID).AppliedPipeTags.Clear()
        For Each SelectedTag As Integer In CurrentDisplayTextApplyPipeTags
            DisplayTextSpecByLayer(LayerID).AppliedPipeTags.Add(SelectedTag, New ObjectDisplayText(True, SelectedTag))
        Next
        DisplayTextSpecByLayer(LayerID).AppliedJctTags.Clear()
        For Each SelectedTag As Integer In CurrentDisplayTextApplyJctTags
            DisplayTextSpecByLayer(LayerID).AppliedJctTags.Add(SelectedTag, New ObjectDisplayText(True, SelectedTag))
        Next


        ' Callers changing several layers can skip the redraw here and apply once at the end.
        If SkipWorkspaceUpdate Then Exit Sub

        LayerApplySelectedTextParameters(objtypesEnum.objtypeBoth)

    End Sub

    ''' <summary>
    ''' UPDATE ALL LAYER CURRENT PARAMETERS ON UNITS CHANGE
    ''' </summary>
    Friend Sub UpdateAllLayerParametersOnUnitsysChange()

        ' Parameter unit system 1 hides SI units and 2 hides US units. Uncommon units are hidden
        ' when the filter is set to common and no industries are chosen.
        SkipSIUnits = (ParameterData.UnitSystem = 1)                    'do not convert to SI units
        SkipImpUnits = (ParameterData.UnitSystem = 2)                   'do not convert to US units
        SkipUncommonUnits = (ParameterData.UnitFilter = unitcommonlevelEnum.unitcommonlevelCommon And ParameterData.UnitIndustries.Count <= 0)


        For Each currentLayer As Workspace_Layers_DS.LayerRow In WorkspaceLayersDS.Layer
            Dim currentLayerID As Integer = currentLayer.LayerID

            ' Expects a label entry for every layer row.
            For Each ParamCombo As ParameterCombination In DisplayTextSpecByLayer(currentLayer.LayerID).PipeParameterCombinations
                ' "None" marks a parameter without units, and such a parameter is left as it is.
                If ParamCombo.Units = "None" Then
                    ' do not update, but leave in the layer
                Else
                    'update the current layer parameters with the global current parameters being used.
                    UpdateParameterUnitsUnitSysDefaults(ParamCombo)
                End If
            Next

            For Each ParamCombo As ParameterCombination In DisplayTextSpecByLayer(currentLayer.LayerID).JunctionParameterCombinations
                If ParamCombo.Units = "None" Then
                    ' do not update, but leave in the layer
                Else
                    'update the current layer parameters with the global current parameters being used.
                    UpdateParameterUnitsUnitSysDefaults(ParamCombo)
                End If
            Next

        Next

        LayerApplySelectedTextParameters(objtypesEnum.objtypeBoth)
    End Sub

    ''' <summary>
    ''' Sets Param.Units to the family's default for the current unit system, but only if that
    ''' default is an allowed unit; otherwise Units stay unchanged. With system 0 and SIDefault set,
    ''' the SI default is used.
    ''' </summary>
    Private Sub UpdateParameterUnitsUnitSysDefaults(ByVal Param As ParameterCombination)

        Dim UnitFamilyIndex As Integer = GetUnitFamilyIndexFromUnitName(Param.Units)

        Dim tempNumUnits As Integer
        tempNumUnits = UnitFamily(UnitFamilyIndex).NumUnits
        For UnitIndex As Integer = 1 To tempNumUnits
            'if the unit is not allowed for the current unit level, then do not allow it to be set
            If UnitFamily(UnitFamilyIndex).UnitType(UnitIndex).UnitSystem = 2 And SkipSIUnits Then
            ElseIf UnitFamily(UnitFamilyIndex).UnitType(UnitIndex).UnitSystem = 1 And SkipImpUnits Then
            ElseIf (Not UnitFamily(UnitFamilyIndex).UnitType(UnitIndex).CommonLevel = unitcommonlevelEnum.unitcommonlevelCommon) And SkipUncommonUnits Then
            Else
                If UnitFamily(UnitFamilyIndex).UnitType(UnitIndex).Name = If(ParameterData.UnitSystem = 0 AndAlso ParameterData.SIDefault, UnitFamily(UnitFamilyIndex)(unitsystemEnum.unitsystemSI), UnitFamily(UnitFamilyIndex)(CType(ParameterData.UnitSystem, unitsystemEnum))) Then
                    Param.Units = UnitFamily(UnitFamilyIndex).UnitType(UnitIndex).Name
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Does nothing when the layer has no label entry or the tag is already listed. New entries
    ''' start with no text.
    ''' </summary>
    Friend Sub LayerAddObjectToDisplayTextRecord(ByVal ObjType As objtypesEnum, ByVal ObjTag As Integer, ByVal LayerID As Integer)
        If Not DisplayTextSpecByLayer.ContainsKey(LayerID) Then
            'the layer isn't in the dictionary yet, terminate
            Exit Sub
        End If
        If ObjType = objtypesEnum.objtypePipe Then 'add an empty display text object to the pipe tags list to be applied
            If Not DisplayTextSpecByLayer(LayerID).AppliedPipeTags.ContainsKey(ObjTag) Then
                DisplayTextSpecByLayer(LayerID).AppliedPipeTags.Add(ObjTag, New ObjectDisplayText(True, ObjTag))
            End If
        Else 'add an empty display text object to the jct tags list to be applied
            If Not DisplayTextSpecByLayer(LayerID).AppliedJctTags.ContainsKey(ObjTag) Then
                ' Junction entries are made with isPipe False.
                DisplayTextSpecByLayer(LayerID).AppliedJctTags.Add(ObjTag, New ObjectDisplayText(False, ObjTag))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Does nothing when the layer has no label entry or the tag is not listed.
    ''' </summary>
    Friend Sub LayerRemoveObjectFromDisplayTextRecord(ByVal ObjType As objtypesEnum, ByVal ObjTag As Integer, ByVal LayerID As Integer)
        If Not DisplayTextSpecByLayer.ContainsKey(LayerID) Then
            'the layer isn't in the dictionary yet, terminate
            Exit Sub
        End If
        If ObjType = objtypesEnum.objtypePipe Then 'remove the relevant pipe tag object from the applied list
            If DisplayTextSpecByLayer(LayerID).AppliedPipeTags.ContainsKey(ObjTag) Then
                DisplayTextSpecByLayer(LayerID).AppliedPipeTags.Remove(ObjTag)
            End If
        Else 'remove the relevant jct tag object from the applied list
            If DisplayTextSpecByLayer(LayerID).AppliedJctTags.ContainsKey(ObjTag) Then
                DisplayTextSpecByLayer(LayerID).AppliedJctTags.Remove(ObjTag)
            End If
        End If
    End Sub

    ''' <summary>
    ''' FOR OBJECTS PLACED ON THE WORKSPACE, ADD DATA TO DICTIONARY FOR AN OBJECT NAME LAYER IN CASE NAMING IS LATER APPLIED
    ''' </summary>
    ''' <param name="ObjType">PIPE/JCT</param>
    ''' <param name="objTag">OBJECT TAG</param>
    Friend Sub LayerAddObjectToNameLayer(ByVal ObjType As objtypesEnum, ByVal objTag As Integer)
        'add to the Object Name layer, names applicable only if an Object Name layer currently exists
        Const tempLayerName As String = "[Object Names]"

        'add the [Object Names] layer if it doesn't exist
        If WorkspaceLayersDS.Layer.Select("LayerName = '" & tempLayerName & "'").Count = 0 Then
            ' The name layer starts with every object hidden, so it draws nothing itself and only
            ' carries labels. Sort 0 puts it ahead of layers made by LayerInsert, which always get
            ' sort 1.
            Dim tempLayer = LayerInsert(tempLayerName, LayerCategoryEnum.Standard, False, False)
            tempLayer.LayerSort = 0

            'set it up to exclude all objects and not allow parameters
            DisplayTextSpecByLayer(tempLayer.LayerID).AppliedObjectsSameAsLayerObjects = False
            DisplayTextSpecByLayer(tempLayer.LayerID).AppliedJctTags.Clear()
            DisplayTextSpecByLayer(tempLayer.LayerID).AppliedPipeTags.Clear()

            ' Cleared so that the LayerUpdateSelectedTextParameters call below, which replaces the
            ' layer's parameters with the global lists, leaves only the name parameter on a
            ' freshly created layer.
            CurrentPipeSelectedParameters.Clear()
            CurrentJctSelectedParameters.Clear()

            WorkspaceLayersDS.Layer.AcceptChanges()
            WorkspaceLayersDS.AcceptChanges()

            Dim tempNode As DevExpress.XtraTreeList.Nodes.TreeListNode = FORMMDI.WorkspaceLayers.AddLayerNode(tempLayer.LayerID, tempLayer.LayerSort, CType(tempLayer.LayerCategory, LayerCategoryEnum), tempLayer.LayerName, _
                                                                     tempLayer.LayerVisible, tempLayer.LayerEditable)
            tempNode.Tag = tempLayer 'give layer node a reference to its corresponding layer row

            'Need to add all layer columns now that a layer is added

            For Each LayerSetNode As DevExpress.XtraTreeList.Nodes.TreeListNode In FORMMDI.WorkspaceLayers.TreeList_LayerSet.Nodes
                'modify the LayerStatesDict to accomodate the new layer and new node, the "cl_LayerSnapshotObj" column as well.
                Dim SnapshotShot As LayerSnapshot = DirectCast(LayerSetNode.GetValue(FORMMDI.WorkspaceLayers.TreeList_LayerSet.Columns.ColumnByName("cl_LayerSnapshotObj")), LayerSnapshot)
                Dim key = LayerSnapshotList.IndexOf(SnapshotShot)
                ' Every saved preset gets a hidden, non-editable state for the new layer, so each
                ' preset holds a state for every layer ID.
                SnapshotShot.LayerStatesDict.Add(tempLayer.LayerID, System.Tuple.Create(Of Boolean, Boolean)(False, False))
                tempNode.SetValue(FORMMDI.WorkspaceLayers.TreeList_LayerSet.Columns.ColumnByName("cl_LayerSnapshotObj"), SnapshotShot)
                LayerSnapshotList(key) = SnapshotShot
            Next

        End If

        Dim tempLayerID As Integer
        ' If several layers carry this name, the last one returned is used.
        For Each row As Workspace_Layers_DS.LayerRow In WorkspaceLayersDS.Layer.Select("LayerName = '" & tempLayerName & "'")
            tempLayerID = row.LayerID
        Next

        ' Tags or types of 0 or less add nothing, but the name layer is still created if it is
        ' missing.
        If objTag > 0 AndAlso ObjType > 0 Then
            'add to the object table so that the object label will be displayed
            If ObjType = objtypesEnum.objtypePipe Then
                'add the selected text parameters so that Object Name will be displayed
                Dim tempParamCombo = New ParameterCombination(OutputParamGroupEnum.paramGroupPipeSpecial, 1, "None")

                ' Contains compares group, ID and units through ParameterCombination.Equals, so
                ' the name parameter is added only once.
                If Not DisplayTextSpecByLayer(tempLayerID).PipeParameterCombinations.Contains(tempParamCombo) Then
                    CurrentPipeSelectedParameters.Add(tempParamCombo)
                    DisplayTextSpecByLayer(tempLayerID).PipeParameterCombinations.Add(New ParameterCombination(tempParamCombo))
                    LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.CurrentAppliedObjects, tempLayerID)
                End If

                ' Dictionary.Add throws if the tag is already listed, so each object is expected
                ' to be added once.
                DisplayTextSpecByLayer(tempLayerID).AppliedPipeTags.Add(objTag, New ObjectDisplayText(True, objTag))

            Else
                'add the selected text parameters so that Object Name will be displayed
                Dim tempParamCombo = New ParameterCombination(OutputParamGroupEnum.paramGroupJctSpecial, 1, "None")

                If Not DisplayTextSpecByLayer(tempLayerID).JunctionParameterCombinations.Contains(tempParamCombo) Then
                    CurrentJctSelectedParameters.Add(tempParamCombo)
                    DisplayTextSpecByLayer(tempLayerID).JunctionParameterCombinations.Add(New ParameterCombination(tempParamCombo))
                    LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.CurrentAppliedObjects, tempLayerID)
                End If

                DisplayTextSpecByLayer(tempLayerID).AppliedJctTags.Add(objTag, New ObjectDisplayText(True, objTag))

            End If

        End If

    End Sub

    ''' <summary>
    ''' The global lists are cleared first, so a layer without an entry leaves them empty.
    ''' </summary>
    Friend Sub LayerDisplayTextSyncCurrentObjectsToLayerID(ByVal LayerID As Integer)
        CurrentDisplayTextApplyJctTags.Clear()
        CurrentDisplayTextApplyPipeTags.Clear()
        CurrentJctSelectedParameters.Clear()
        CurrentPipeSelectedParameters.Clear()
        If DisplayTextSpecByLayer.ContainsKey(LayerID) Then

            With DisplayTextSpecByLayer(LayerID)

                For Each tempTag As Integer In .AppliedJctTags.Keys
                    CurrentDisplayTextApplyJctTags.Add(tempTag)
                Next

                For Each tempTag As Integer In .AppliedPipeTags.Keys
                    CurrentDisplayTextApplyPipeTags.Add(tempTag)
                Next

                For Each tempParam As ParameterCombination In .JunctionParameterCombinations
                    CurrentJctSelectedParameters.Add(New ParameterCombination(tempParam))
                Next

                For Each tempParam As ParameterCombination In .PipeParameterCombinations
                    CurrentPipeSelectedParameters.Add(New ParameterCombination(tempParam))
                Next

            End With
        End If

    End Sub

    ''' <summary>
    ''' Pipe special parameter 5 and junction special parameter 3 are the ones that switch symbols
    ''' on for a layer.
    ''' </summary>
    Private Function PipeSpecialSymbolsInList(ByVal List As List(Of ParameterCombination)) As Boolean
        For Each TempParam In List
            If TempParam.Group = OutputParamGroupEnum.paramGroupPipeSpecial And TempParam.ID = 5 Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Function JctSpecialSymbolsInList(ByVal List As List(Of ParameterCombination))

        For Each TempParam In List
            If TempParam.Group = OutputParamGroupEnum.paramGroupJctSpecial And TempParam.ID = 3 Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Fills the DisplayTexts of every object a layer labels: one line per selected parameter, in
    ''' the order of the layer's parameter list, as the parameter's workspace text, its value and
    ''' units (for example "V=12.5 feet/sec"). Values come from the pipe and junction result and
    ''' input tables; with TimeStep other than -1, from that time step. Parameters of the other
    ''' groups, and result parameters while there is no output, give no line.
    ''' </summary>
    Friend Sub GenerateAllSelectedDisplayTextValues(Optional ByVal TimeStep As Integer = -1)
        If EXE_Mode Then On Error Resume Next

        For Each Spec As LayerDisplayTextSpecification In DisplayTextSpecByLayer.Values
            For Each Entry As ObjectDisplayText In Spec.AppliedPipeTags.Values
                Entry.DisplayTexts.Clear()
            Next
            For Each Entry As ObjectDisplayText In Spec.AppliedJctTags.Values
                Entry.DisplayTexts.Clear()
            Next

            For Each Param As ParameterCombination In Spec.PipeParameterCombinations
                Dim Values() As Double = GetDisplayTextValues(Param, True, TimeStep)
                If Values Is Nothing Then Continue For
                For Each Entry As ObjectDisplayText In Spec.AppliedPipeTags.Values
                    Dim PipeIndex As Integer = PipeIndexFromTag(Entry.ObjTag)
                    If PipeIndex > 0 And PipeIndex <= UBound(Values) Then
                        Entry.DisplayTexts.Add(GetDisplayTextLine(Param, Values(PipeIndex)))
                    End If
                Next
            Next

            For Each Param As ParameterCombination In Spec.JunctionParameterCombinations
                Dim Values() As Double = GetDisplayTextValues(Param, False, TimeStep)
                If Values Is Nothing Then Continue For
                For Each Entry As ObjectDisplayText In Spec.AppliedJctTags.Values
                    Dim JctIndex As Integer = JctIndexFromTag(Entry.ObjTag)
                    If JctIndex > 0 And JctIndex <= UBound(Values) Then
                        Entry.DisplayTexts.Add(GetDisplayTextLine(Param, Values(JctIndex)))
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' The values of one label parameter for every pipe (IsPipe) or junction, in Param.Units, or
    ''' Nothing when the parameter gives no label line (see GenerateAllSelectedDisplayTextValues).
    ''' </summary>
    Private Function GetDisplayTextValues(ByVal Param As ParameterCombination, ByVal IsPipe As Boolean, ByVal TimeStep As Integer) As Double()
        Dim GroupParams As COutputParam() = GetOutputParamGroupFromGroupNumber(Param.Group)
        If GroupParams Is Nothing Then Return Nothing
        If Math.Abs(Param.ID) < 1 Or Math.Abs(Param.ID) > UBound(GroupParams) Then Return Nothing
        If GroupParams(Math.Abs(Param.ID)) Is Nothing Then Return Nothing
        If OutputData.IsThereOutput = 0 And Not GroupParams(Math.Abs(Param.ID)).InputType Then Return Nothing

        Dim Values() As Double = Nothing
        Dim Units As String = Param.Units
        Dim ParamID As Integer = Param.ID
        If IsPipe And Param.Group = OutputParamGroupEnum.paramGroupPipe Then
            ReDim Values(MaxPipeIndex)
            GetPipeOutputVars(Values, ParamID, Units, -1, False, True, TimeStep)
        ElseIf Not IsPipe And Param.Group = OutputParamGroupEnum.paramGroupJct Then
            ReDim Values(MaxJctIndex)
            GetJctOutputVars(Values, ParamID, Units, -1, True, TimeStep)
        End If
        Return Values
    End Function

    ''' <summary>
    ''' One label line: the parameter's workspace text, the value, and the units when it has any.
    ''' </summary>
    Private Function GetDisplayTextLine(ByVal Param As ParameterCombination, ByVal Value As Double) As String
        With GetOutputParamGroupFromGroupNumber(Param.Group)(Math.Abs(Param.ID))
            If .UsesUnits And UnitsExist(Param.Units) Then
                Return .VRText & ToSTR(CSng(Value)) & " " & Param.Units
            Else
                Return .VRText & ToSTR(CSng(Value))
            End If
        End With
    End Function

    ''' <summary>
    ''' The label text with the lines the visible standard layers give the pipe (IsPipe) or
    ''' junction of tag Tag (GenerateAllSelectedDisplayTextValues) added below it, layer by layer,
    ''' then, for a pipe, the value of the visible colour map when it shows its value on the
    ''' workspace.
    ''' </summary>
    Friend Function AddLayerDisplayText(ByVal LabelStr As String, ByVal IsPipe As Boolean, ByVal Tag As Integer) As String
        For Each Layer As Workspace_Layers_DS.LayerRow In WorkspaceLayersDS.Layer.Select("", "layersort asc")
            If Layer.LayerCategory <> LayerCategoryEnum.Standard Or Not Layer.LayerVisible Or Not DisplayTextSpecByLayer.ContainsKey(Layer.LayerID) Then Continue For
            Dim Applied As Dictionary(Of Integer, ObjectDisplayText) = If(IsPipe, DisplayTextSpecByLayer(Layer.LayerID).AppliedPipeTags, DisplayTextSpecByLayer(Layer.LayerID).AppliedJctTags)
            If Not Applied.ContainsKey(Tag) Then Continue For
            For Each Line As String In Applied(Tag).DisplayTexts
                If Len(LabelStr) > 0 Then LabelStr = LabelStr & vbCrLf
                LabelStr = LabelStr & Line
            Next
        Next
        Dim Map As ColorMapInfo = Nothing
        If IsPipe AndAlso ColorMapInfoByLayer.TryGetValue(FORMMDI.WorkspaceLayers.CurrentColorMapLayerID(), Map) AndAlso Map.AddValueToWorkspace Then
            Dim Values() As Double = Map.PipeValues()
            If Values IsNot Nothing AndAlso PipeIndexFromTag(Tag) > 0 Then
                If Len(LabelStr) > 0 Then LabelStr = LabelStr & vbCrLf
                LabelStr = LabelStr & GetDisplayTextLine(New ParameterCombination(Map.Group, Map.ParamID, Map.Units), Values(PipeIndexFromTag(Tag)))
            End If
        End If
        Return LabelStr
    End Function

    Public Sub LayerApplySelectedTextParameters(Optional ByVal ObjType As objtypesEnum = objtypesEnum.objtypeBoth, _
                                                Optional ByVal TimeStep As Integer = -1)

        ' Nothing is generated before a scenario manager exists.
        If ScenarioMgr Is Nothing Then Exit Sub
        'Optionally, if TimeStep <> -1, only the values at the chosen timestep will be created

        GenerateAllSelectedDisplayTextValues(TimeStep)
        LayerRefreshTitleLegend()

        Dim CurrentLayers() As System.Data.DataRow
        CurrentLayers = WorkspaceLayersDS.Layer.Select("", "layersort asc")
        For LayerIndex As Integer = 0 To CurrentLayers.Length - 1

            Dim CurrentLayer As Workspace_Layers_DS.LayerRow = CType(CurrentLayers(LayerIndex), Workspace_Layers_DS.LayerRow)
            Dim iID As Integer = CurrentLayer.LayerID

            If CurrentLayer.LayerCategory = LayerCategoryEnum.Standard Then
                If Not DisplayTextSpecByLayer.ContainsKey(iID) Then
                Else

                    ' Symbol flags are worked out from the parameter lists on every apply, for
                    ' standard layers that have an entry.
                    DisplayTextSpecByLayer(iID).ShowPipeSymbols = PipeSpecialSymbolsInList(DisplayTextSpecByLayer(iID).PipeParameterCombinations)
                    DisplayTextSpecByLayer(iID).ShowJctSymbols = JctSpecialSymbolsInList(DisplayTextSpecByLayer(iID).JunctionParameterCombinations)
                End If
            End If
        Next

        If ObjType = objtypesEnum.objtypePipe Or ObjType = objtypesEnum.objtypeBoth Then
            Dim tt As Object = FORMMDI.WorkspaceLayers.CurrentColorMapLayerID()
            'Set the generalized color of all pipes that have no color set.
            For PipeIndex As Integer = 1 To MaxPipeIndex
                If tt = -1 Then 'If there is no color map currently applied, set the pipe label color to the selected global.  Otherwise, assume the label color is determined by the color map and will be set in a different part of the code.
                    PipeObj(PipeIndex).WSLabelColor = WorkspacePref.PipeLabelColor
                End If
                PipeObj(PipeIndex).WSLabelFont = GlobalLayerSettings.LabelFont
                PipeObj(PipeIndex).UpdateLabel(True)
            Next

        End If

        If ObjType = objtypesEnum.objtypeJct Or ObjType = objtypesEnum.objtypeBoth Then
            'Set the generalized font of all jcts.
            For JctIndex As Integer = 1 To MaxJctIndex
                JctObj(JctIndex).WSLabelFont = GlobalLayerSettings.LabelFont
                JctObj(JctIndex).UpdateJctLabel(True)
            Next


        End If

    End Sub


    ''' <summary>
    ''' Apply every current layer to the workspace and the legends and animations
    ''' </summary>
    Friend Sub ApplyCurrentLayersToWorkspace()
        ApplyPipeAndJunctionLayers()
        LayerApplySelectedTextParameters(objtypesEnum.objtypeBoth)
        Dim AnimationLayerID As Integer = FORMMDI.WorkspaceLayers.CurrentColorMapLayerID
        If AnimationLayerID > 0 Then
            If ColorMapInfoByLayer.ContainsKey(AnimationLayerID) Then
                ColorMapInfoByLayer.Item(AnimationLayerID).ApplyMapOrAnimationToWorkspace(False)
                FORMMDI.WorkspaceLayers.AnimLayerVisibleCheck()
            End If
        End If
        LoadColorMapLegend(AnimationLayerID)
        LoadAnimationLegends(AnimationLayerID)
    End Sub

    Friend WithEvents LBL_Title As New GoAFTText
    Friend WithEvents LBL_Legend As New GoAFTLegend
    Friend WithEvents LBL_ColorMapLegend As New GoAFTLegend
    Friend WithEvents LBL_AnimationLegend As New RENVEVIAAnimationScaleAnnotation
    Friend WithEvents lbl_AnimationTimeLegend As New RENVEVIAAnimationTimestepAnnotation

    ''' <summary>
    ''' Load the title text from the global settings dictionary, and the legend units from the
    ''' selected text dictionary and set its position from the global settings dictionary.
    ''' </summary>
    Friend Sub LayerRefreshTitleLegend()

        ' The legend is added to the document once, and its text is rebuilt on every refresh.
        If GlobalLayerSettings.TextOptions(WorkspaceLayers_GlobalSettings.textoptEnum.textoptLegendUnits) Then
            If Not FORMWorkspace.DiagramWS.Document.Contains(LBL_Legend) Then FORMWorkspace.DiagramWS.Document.Add(LBL_Legend)

            LBL_Legend.ClearText()
            AddAllLegendText()
            LBL_Legend.Visible = True
        Else
            LBL_Legend.Visible = False
        End If

        PlaceTitleTextOnWorkspace()

        If LBL_Title.Visible And LBL_Legend.Visible Then
            ' When title and legend both sit at the origin, the legend moves below the title. E.g.
            ' a title 40 high puts the legend's top at 60.
            If LBL_Title.Location.X = 0 And LBL_Title.Location.Y = 0 _
                AndAlso LBL_Legend.Location.X = 0 And LBL_Legend.Location.Y = 0 Then
                LBL_Legend.Top = LBL_Title.Height + 20
            End If
        End If


    End Sub

    ''' <summary>
    ''' Load the title text from the global settings dictionary and set its location from the global settings dictionary.
    ''' </summary>
    Friend Sub PlaceTitleTextOnWorkspace()
        Dim tempZoom As Single = FORMWorkspace.Zoom
        ' Parts are stacked in the order title, file path, scenario path, time. A newline is
        ' inserted only after text that is already present.
        Dim tempText As String = ""
        Dim TextOptionApplied As Boolean = False

        If GlobalLayerSettings.TextOptions(WorkspaceLayers_GlobalSettings.textoptEnum.textoptTitle) Then
            tempText = OutputData.Title
            TextOptionApplied = True
        End If

        If GlobalLayerSettings.TextOptions(WorkspaceLayers_GlobalSettings.textoptEnum.textoptFileName) Then
            If Not String.IsNullOrEmpty(tempText) Then tempText &= vbNewLine
            tempText &= ProjectPathName
            TextOptionApplied = True
        End If

        If GlobalLayerSettings.TextOptions(WorkspaceLayers_GlobalSettings.textoptEnum.textoptScenarioName) Then
            If Not String.IsNullOrEmpty(tempText) Then tempText &= vbNewLine
            tempText &= ScenarioMgr.CurrentPathName
            TextOptionApplied = True
        End If

        If GlobalLayerSettings.TextOptions(WorkspaceLayers_GlobalSettings.textoptEnum.textoptXTSTime) Then
            If Not String.IsNullOrEmpty(tempText) Then tempText &= vbNewLine
            tempText &= FORMOutput.CurrentTimeText(FORMWorkspace.CurrentStep, True)
            TextOptionApplied = True
        End If

        With LBL_Title
            .Text = tempText
            .Font = GlobalLayerSettings.TitleFont
            If TextOptionApplied Then
                If Not FORMWorkspace.DiagramWS.Document.Contains(LBL_Title) Then FORMWorkspace.DiagramWS.Document.Add(LBL_Title)

                LBL_Title.Location = GlobalLayerSettings.TitleLocation
                .TextColor = TextColor()
                ' With a report background color set, the text color is chosen to contrast with
                ' it.
                If Not VisualOutput.VRBackColor.IsEmpty Then
                    .TextColor = JunctionImages.IdealTextColor(VisualOutput.VRBackColor)
                End If
                .Visible = True
            Else
                .Visible = False
            End If
        End With
    End Sub

    Private Sub AddAllLegendText()

        Dim LegendPadding As New Padding(8, 12, 8, 4)
        Dim LinePadding As New Padding(8, 0, 8, 0)
        Dim curFont As Font = GlobalLayerSettings.LegendFont
        Dim isBold As Boolean = curFont.Bold
        Dim LegendSort As New Dictionary(Of OutputParamGroupEnum, List(Of ParameterCombination))
        ' Parameters are gathered from visible standard layers in ascending sort order, pipes
        ' first and then junctions. Equal combinations appear only once.
        Dim CurrentLayers() As System.Data.DataRow = WorkspaceLayersDS.Layer.Select("", "layersort asc")
        For LayerIndex As Integer = 0 To CurrentLayers.Length - 1
            Dim CurrentLayer As Workspace_Layers_DS.LayerRow = CType(CurrentLayers(LayerIndex), Workspace_Layers_DS.LayerRow)
            Dim LayerID As Integer = CurrentLayer.LayerID
            If CurrentLayer.LayerCategory = LayerCategoryEnum.Standard _
                And CurrentLayer.LayerVisible _
                AndAlso DisplayTextSpecByLayer.ContainsKey(LayerID) Then
                For Each Param As ParameterCombination In DisplayTextSpecByLayer(LayerID).PipeParameterCombinations
                    If Not LegendSort.ContainsKey(Param.Group) Then LegendSort.Add(Param.Group, New List(Of ParameterCombination))
                    If Not LegendSort(Param.Group).Contains(Param) Then LegendSort(Param.Group).Add(New ParameterCombination(Param))
                Next
            End If
        Next
        Dim CurrentJctLayers() As System.Data.DataRow = WorkspaceLayersDS.Layer.Select("", "layersort asc")
        For LayerIndex As Integer = 0 To CurrentJctLayers.Length - 1
            Dim CurrentLayer As Workspace_Layers_DS.LayerRow = CType(CurrentJctLayers(LayerIndex), Workspace_Layers_DS.LayerRow)
            Dim LayerID As Integer = CurrentLayer.LayerID
            If CurrentLayer.LayerCategory = LayerCategoryEnum.Standard _
                And CurrentLayer.LayerVisible _
                AndAlso DisplayTextSpecByLayer.ContainsKey(LayerID) Then
                For Each Param As ParameterCombination In DisplayTextSpecByLayer(LayerID).JunctionParameterCombinations
                    If Not LegendSort.ContainsKey(Param.Group) Then LegendSort.Add(Param.Group, New List(Of ParameterCombination))
                    If Not LegendSort(Param.Group).Contains(Param) Then LegendSort(Param.Group).Add(New ParameterCombination(Param))
                Next
            End If
        Next
        For Each GroupKey As OutputParamGroupEnum In LegendSort.Keys
            Dim titletext As String = GetOutputGroupNameFromGroupNumber(GroupKey) & " Units"
            Dim CurrentGroupParamArray As COutputParam() = GetOutputParamGroupFromGroupNumber(GroupKey)
            Dim LegendLines As New List(Of String)
            For Each SelectedParam As ParameterCombination In LegendSort(GroupKey)
                ' The ID's absolute value indexes the parameter array, because transient pipe IDs
                ' are signed.
                Dim ParamVRText As String = CurrentGroupParamArray(Math.Abs(SelectedParam.ID)).VRText.Replace("=", "").Trim
                ' append any component appropriate time variables
                If GroupKey = OutputParamGroupEnum.paramGroupPipeTransient Then
                    ' A positive ID gets the maximum suffix and a negative one gets the minimum
                    ' suffix.
                    If SelectedParam.ID > 0 Then            'MxTr
                        ParamVRText &= " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "MxTr", "", "", "", "", "", "")
                    Else                                    'MnTr
                        ParamVRText &= " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "MnTr", "", "", "", "", "", "")
                    End If
                End If

                With CurrentGroupParamArray(Math.Abs(SelectedParam.ID))
                    ' Parameters without units get no legend line.
                    If Not .UsesUnits Then
                    Else
                        LegendLines.Add(.OutputCtrlName & " " & AddParen(ParamVRText, False) & " = " _
                                       & GetCustomDisplayUnit(.UnitType, SelectedParam.Units))
                    End If
                End With
            Next
            ' A group header is added only when the group has at least one line, and it is always
            ' bold. Lines follow the font's own boldness.
            If LegendLines.Count > 0 Then LBL_Legend.AddText(titletext.ToUpper, curFont, _
                    True, ContentAlignment.MiddleCenter, Color.Black, Color.Empty, LegendPadding)

            For Each line As String In LegendLines
                LBL_Legend.AddText(line, curFont, _
                    isBold, ContentAlignment.MiddleLeft, Color.Black, Color.Empty, LinePadding)
            Next
        Next

        LBL_Legend.Location = GlobalLayerSettings.LegendLocation
    End Sub

    ''' <summary>
    ''' Generates the Animation timestep and scale labels
    ''' </summary>
    ''' <param name="ColorMapLayerID">pass in "-1" to hide the animations legend</param>
    ''' <remarks></remarks>
    Friend Sub LoadAnimationLegends(ByVal ColorMapLayerID As Integer)

        ' -1, or a layer without color map info, hides both animation labels.
        If ColorMapLayerID > -1 AndAlso ColorMapInfoByLayer.ContainsKey(ColorMapLayerID) Then
            Dim AnimationInfoRecord As ColorMapInfo = ColorMapInfoByLayer(ColorMapLayerID)

            ' Shown only for an animation layer when output exists and the analysis is transient.
            If AnimationInfoRecord.IsAnimLayer AndAlso OutputData.IsThereOutput AndAlso FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then

                ' the LBL_AnimationLegend is an invisible annotation thats purpose is to use the highest zOrder so that the 
                ' VR bar can be brought in front of all other annotations that appear on the workspace.
                If Not FORMWorkspace.DiagramWS.Document.Contains(LBL_AnimationLegend) Then FORMWorkspace.DiagramWS.Document.Add(LBL_AnimationLegend)
                If Not FORMWorkspace.DiagramWS.Document.Contains(lbl_AnimationTimeLegend) Then FORMWorkspace.DiagramWS.Document.Add(lbl_AnimationTimeLegend)
                LBL_AnimationLegend.Location = GlobalLayerSettings.ColorMapLegendLocation
                lbl_AnimationTimeLegend.Location = GlobalLayerSettings.AnimationTimeLabelLocation
                LBL_AnimationLegend.Visible = True
                lbl_AnimationTimeLegend.Visible = True
            Else
                LBL_AnimationLegend.Visible = False
                lbl_AnimationTimeLegend.Visible = False
            End If

        Else
            LBL_AnimationLegend.Visible = False
            lbl_AnimationTimeLegend.Visible = False
        End If
    End Sub

    Friend Sub ResetAnimBarAndLabels()

        ' Both labels are taken out of the document, not just hidden, so the next
        ' LoadAnimationLegends adds them again.
        If FORMWorkspace.DiagramWS.Document.Contains(LBL_AnimationLegend) Then FORMWorkspace.DiagramWS.Document.Remove(LBL_AnimationLegend)
        If FORMWorkspace.DiagramWS.Document.Contains(lbl_AnimationTimeLegend) Then FORMWorkspace.DiagramWS.Document.Remove(lbl_AnimationTimeLegend)

        If FORMWorkspace.BAR_Animation.Visible Then
            FORMWorkspace.BAR_Animation.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Generate the LBL_ColorMapLegend legend label
    ''' The legend label is an RENVEVIALegend object which is a derived class of RENVEVIAText so that it can be individually manipulated /sized/positioned.
    ''' </summary>
    ''' <param name="ColorMapLayerID">pass in "-1" to hide the color map legend</param>
    ''' <remarks></remarks>
    Friend Sub LoadColorMapLegend(ByVal ColorMapLayerID As Integer)

        If ColorMapLayerID > -1 AndAlso ColorMapInfoByLayer.ContainsKey(ColorMapLayerID) Then
            Dim ColorMapInfoRecord As ColorMapInfo = ColorMapInfoByLayer(ColorMapLayerID)
            ' Animation layers get no color map legend; LoadAnimationLegends handles their labels.
            If Not ColorMapInfoRecord.IsAnimLayer Then

                If Not FORMWorkspace.DiagramWS.Document.Contains(LBL_ColorMapLegend) Then FORMWorkspace.DiagramWS.Document.Add(LBL_ColorMapLegend)

                LBL_ColorMapLegend.ClearText()

                Dim LegendPadding As New Padding(8, 12, 8, 4)
                Dim LinePadding As New Padding(8, 0, 8, 0)
                Dim curFont As Font = GlobalLayerSettings.LegendFont
                Dim isBold As Boolean = curFont.Bold

                Dim TempString = CommonStrings.ToUpperAFT(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Colors", "", "", "", "", "", ""))
                LBL_ColorMapLegend.AddText(TempString, curFont, True, ContentAlignment.MiddleCenter, Color.Black, Color.Empty, LegendPadding)

                'Add Parameter VRText
                If ColorMapInfoRecord.Group = OutputParamGroupEnum.paramGroupPipe Then
                    ' Pipe group names come from the steady-state list. For any other group, a
                    ' negative ID selects Min and a positive one Max, and the absolute value
                    ' indexes the transient list.
                    TempString = PipeOutputParams(ColorMapInfoRecord.ParamID).OutputCtrlName
                ElseIf ColorMapInfoRecord.ParamID < 0 Then 'MIN
                    TempString = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Min", "", "", "", "", "", "") & " " & PipeTransOutputParams(Math.Abs(ColorMapInfoRecord.ParamID)).OutputCtrlName

                Else            'MAX
                    TempString = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Max", "", "", "", "", "", "") & " " & PipeTransOutputParams(Math.Abs(ColorMapInfoRecord.ParamID)).OutputCtrlName

                End If
                LBL_ColorMapLegend.AddText(TempString, curFont, False, ContentAlignment.MiddleCenter, Color.Black, Color.Empty, LinePadding)

                ' Add Units
                If UnitsExist(ColorMapInfoRecord.Units) Then
                    TempString = "(" & GetCustomDisplayUnit(GetOutputParamGroupFromGroupNumber(ColorMapInfoRecord.Group)(Math.Abs(ColorMapInfoRecord.ParamID)).UnitType, ColorMapInfoRecord.Units) & ")"
                    LBL_ColorMapLegend.AddText(TempString, curFont, False, ContentAlignment.MiddleCenter, Color.Black, Color.Empty, LinePadding)
                End If

                'If it is an input value or if there is output add the color map operator entries
                If OutputData.IsThereOutput Or GetOutputParamGroupFromGroupNumber(ColorMapInfoRecord.Group)(Math.Abs(ColorMapInfoRecord.ParamID)).InputType Then

                    ' Color entries are listed only when output exists or the mapped parameter is
                    ' an input value.
                    For Each CurColor As AFTHSLColor In ColorMapInfoRecord.ColorMap.Keys

                        'Add Color Map Info
                        Dim colInt As Integer = ColorTranslator.ToOle(CType(CurColor, Color))
                        TempString = ColorMapInfo.OperatorText(ColorMapInfoRecord.ColorMap(CurColor).Item1)
                        TempString += " " & ColorMapInfoRecord.ColorMap(CurColor).Item2
                        LBL_ColorMapLegend.AddText(TempString, curFont, False, ContentAlignment.MiddleLeft, Color.Black, ColorTranslator.FromOle(colInt), LinePadding)

                    Next
                End If

                LBL_ColorMapLegend.Location = GlobalLayerSettings.ColorMapLegendLocation
                LBL_ColorMapLegend.Visible = True
            Else
                LBL_ColorMapLegend.Visible = False
            End If
        Else
            LBL_ColorMapLegend.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' UPDATE CUSTOM DISPLAY LAYER
    ''' RESET SELECTED TEXT SETTINGS TO DEFAULTS
    ''' </summary>
    ''' <remarks>selects objects derived from input values</remarks>
    Public Sub LayerSetCurrentDisplayTextToDefaults(ByVal LayerID As Integer, Optional ByVal SetFromWSSelectionLayerCreation As Boolean = False)
        ' Replaces the global parameter lists with the workspace label preferences and then writes
        ' them into the layer.
        CurrentPipeSelectedParameters.Clear()

        For Each outputgroup As OutputParamGroupEnum In WorkspaceLabelsPref.PipeParameters.Keys
            For Each combo As Tuple(Of Integer, String) In WorkspaceLabelsPref.PipeParameters(outputgroup)
                CurrentPipeSelectedParameters.Add(New ParameterCombination(outputgroup, combo.Item1, combo.Item2))
            Next
        Next

        CurrentJctSelectedParameters.Clear()

        For Each outputgroup As OutputParamGroupEnum In WorkspaceLabelsPref.JctParameters.Keys
            For Each combo As Tuple(Of Integer, String) In WorkspaceLabelsPref.JctParameters(outputgroup)
                CurrentJctSelectedParameters.Add(New ParameterCombination(outputgroup, combo.Item1, combo.Item2))
            Next
        Next

        'If we are setting from the selected objects then create the entry for the global current parameters record for the layer.
        'otherwise update the existing info.
        If SetFromWSSelectionLayerCreation Then
            ' A layer made from a workspace selection takes its applied tags from its visible
            ' objects, whatever its label mode.
            LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.SelectedWorkspaceObjects, LayerID)
        Else
            LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.CurrentLayerObjects, LayerID)
        End If

    End Sub

    ''' <summary>
    ''' Resets all per-layer label, color map and preset state and restores the global settings from
    ''' the preferences. The layer dataset itself is left alone.
    ''' </summary>
    Friend Sub LayerClearSettingsObjects()
        CurrentPipeSelectedParameters.Clear()
        CurrentJctSelectedParameters.Clear()
        CurrentDisplayTextApplyPipeTags.Clear()
        CurrentDisplayTextApplyJctTags.Clear()
        DisplayTextSpecByLayer.Clear()
        ColorMapInfoByLayer.Clear()
        LayerSnapshotList.Clear()
        FORMMDI.WorkspaceLayers.FillSnapshotTreeList()
        GlobalLayerSettings.CopyMeFrom(GlobalLayerPrefs)
    End Sub

    Friend Sub LayerDisplayTextParseDataStrings(ByVal DisplayTextInputStringsByLayerID As Dictionary(Of Integer, Tuple(Of String, String)), Optional ByRef OnConversion As Boolean = False)
        For Each LayerID As Integer In DisplayTextInputStringsByLayerID.Keys
            ' A layer without a line in the file gets no entry.
            If DisplayTextInputStringsByLayerID(LayerID) Is Nothing Then

            Else
                ' Add throws if the layer already has an entry, so DisplayTextSpecByLayer must not
                ' hold these IDs yet.
                DisplayTextSpecByLayer.Add(LayerID, New LayerDisplayTextSpecification(DisplayTextInputStringsByLayerID(LayerID).Item1, _
                                                                                      DisplayTextInputStringsByLayerID(LayerID).Item2, LayerID, OnConversion))
                ' For app numbers 1 and 6, every transient group is removed from the loaded lists.
                If GetAppNumber("") = appNumbers.appNumberFathom Or GetAppNumber("") = appNumbers.appNumberArrow Then
                    RemoveAllXTSTransientParams(DisplayTextSpecByLayer(LayerID))
                End If
            End If
        Next
    End Sub

    Private Function RemoveAllXTSTransientParams(ByVal DTSpec As LayerDisplayTextSpecification)
        Dim XTSpipeParamsGroups As New List(Of OutputParamGroupEnum)({OutputParamGroupEnum.paramGroupPipeTransient, OutputParamGroupEnum.paramGroupSlurryTransient,
                                                                      OutputParamGroupEnum.paramGroupHexTransient, OutputParamGroupEnum.paramGroupJctTransient,
                                                                      OutputParamGroupEnum.paramGroupPmpTransient, OutputParamGroupEnum.paramGroupTankTransient,
                                                                      OutputParamGroupEnum.paramGroupValveTransient})
        ' Matches are collected first because a List cannot change while it is being enumerated.
        ' Remove then matches by Equals.
        Dim pipeParamList As New List(Of ParameterCombination)
        For Each param In DTSpec.PipeParameterCombinations
            If XTSpipeParamsGroups.Contains(param.Group) Then
                pipeParamList.Add(param)
            End If
        Next

        For Each param In pipeParamList
            DTSpec.PipeParameterCombinations.Remove(param)
        Next

        Dim JctParamList As New List(Of ParameterCombination)
        For Each param In DTSpec.JunctionParameterCombinations
            If XTSpipeParamsGroups.Contains(param.Group) Then
                JctParamList.Add(param)
            End If
        Next

        For Each param In JctParamList
            DTSpec.JunctionParameterCombinations.Remove(param)
        Next

    End Function

    Friend Sub LayerColorMapParseDataStrings(ByVal ColorMapStringsByLayerID As Dictionary(Of Integer, String))
        For Each LayerID As Integer In ColorMapStringsByLayerID.Keys
            ' Add throws on a duplicate layer ID.
            ColorMapInfoByLayer.Add(LayerID, New ColorMapInfo(ColorMapStringsByLayerID(LayerID)))
        Next
    End Sub

    ''' <summary>
    ''' Saves the user's global layer preferences (GlobalLayerPrefs) in the INI file, as the
    ''' GlobalLayerSettings line the model file holds, under [GLOBAL LAYER PREFERENCES].
    ''' </summary>
    Friend Sub Write_INI_GlobalLayerPrefs()
        Dim sb As New StringBuilder
        GlobalLayerPrefs.WriteToFile(sb)
        Dim Line As String = sb.ToString.Trim
        Dim rc As Integer = WritePrivateProfileString("GLOBAL LAYER PREFERENCES", "GlobalLayerSettings", Line.Substring(Line.IndexOf("="c) + 1), INI_FileName)
        If rc = 0 Then MsgBox("The global layer preferences could not be saved in " & INI_FileName & ".", MsgBoxStyle.Exclamation, AFTAppName)
    End Sub

    Friend Sub LayerAddColorMapInfo(ByVal NewColorMapInfo As ColorMapInfo)

        ' The info is stored under the focused layer and replaces any earlier info for that layer.
        Dim LayerID As Integer = CType(FORMMDI.WorkspaceLayers.TreeList_Layer.FocusedNode.Tag, Workspace_Layers_DS.LayerRow).LayerID
        If Not ColorMapInfoByLayer.ContainsKey(LayerID) Then
            ColorMapInfoByLayer.Add(LayerID, NewColorMapInfo)
        Else
            ColorMapInfoByLayer(LayerID) = NewColorMapInfo
        End If

    End Sub

    Friend Sub ApplyColorMapLayer(ByVal LayerID As Integer)
        If ColorMapInfoByLayer.ContainsKey(LayerID) Then
            ColorMapInfoByLayer(LayerID).ApplyMapOrAnimationToWorkspace(False)
        End If
    End Sub

    Friend Function LayerGetColorMapInfoForCurrentLayer(ByVal LayerID As Integer) As ColorMapInfo
        If Not ColorMapInfoByLayer.ContainsKey(LayerID) Then

            Return Nothing
        Else
            Return ColorMapInfoByLayer(LayerID)

        End If
    End Function

    ''' <summary>
    ''' Initialize the Workspace Layers window: clear out everything in the layers dataset, treelist and dictionary.
    ''' </summary>
    Friend Sub InitializeLayers(ByVal InsertBase As Boolean, Optional ByVal InitializeConverted As Boolean = False)
        ' Also resets the preset counter to 1 and hides the import flyout. The tracking tables are
        ' cleared so that every model object counts as new on the next LayerAddOrRemoveItems.
        CanShowLayersImportFlyout = False
        NextPresetID = 1
        FORMMDI.WorkspaceLayers.HideImportInfoFlyout()
        WorkspaceLayersDS.Clear()
        If InsertBase Then
            ' The base layer gets ID 1, which LayerAddOrRemoveItems treats as the layer where new
            ' objects always start visible.
            LayerInsert("[All Objects Layer]", LayerCategoryEnum.Standard, True, True, InitializeConverted)
            FORMMDI.WorkspaceLayers.LoadNodes()
        End If

        HTPipe.Clear()
        HTJct.Clear()
        HTAnnot.Clear()
        HTPipeNotInScenario.Clear()
        HTJctNotInScenario.Clear()

    End Sub

    ''' <summary>
    ''' Create and return a new layer for Pipes and Junctions
    ''' </summary>
    ''' <param name="NewName">Name to give the layer</param>
    ''' <returns>DataRow or nothing</returns>
    ''' <remarks></remarks>
    Friend Function LayerInsert(ByVal NewName As String, ByVal Category As LayerCategoryEnum, ByVal IncludePipesAndJunctions As Boolean, _
                                ByVal isBase As Boolean, Optional ByVal InitializeConverted As Boolean = False, Optional ByVal InitializeObjsFromWS As Boolean = False, _
                                Optional SkipWSUpdate As Boolean = False) As Workspace_Layers_DS.LayerRow

        ' An empty name inserts nothing and returns Nothing.
        If NewName > "" Then

            Try
                ' Insert a new layer row
                Dim NewLayer As Workspace_Layers_DS.LayerRow
                NewLayer = CType(WorkspaceLayersDS.Layer.NewRow(), Workspace_Layers_DS.LayerRow)

                ' E.g. layer IDs 1, 2 and 5 give the new layer ID 6. Deleted IDs below the maximum
                ' are not reused. The base layer always gets ID 1, which expects a table without a
                ' row 1, as after InitializeLayers.
                Dim MaxLayerID As Integer = 1
                If isBase Then
                    MaxLayerID = 0
                Else
                    If WorkspaceLayersDS.Layer.Rows.Count > 0 Then
                        MaxLayerID = Convert.ToInt32(WorkspaceLayersDS.Layer.Compute("max([LayerId])", String.Empty))
                    End If
                End If

                Dim MaxLayerSort As Integer = 0

                NewLayer.LayerCategory = Category
                NewLayer.LayerID = MaxLayerID + 1
                If isBase Then
                    NewLayer.LayerName = "[All Objects Layer]"
                    NewLayer.LayerEditable = True
                Else
                    NewLayer.LayerName = NewName
                    NewLayer.LayerEditable = True
                End If

                ' MaxLayerSort stays 0, so every inserted layer gets sort 1.
                NewLayer.LayerSort = MaxLayerSort + 1
                NewLayer.LayerVisible = True
                WorkspaceLayersDS.Layer.Rows.Add(NewLayer)

                Dim NewDefaultLayer As Workspace_Layers_DS.LayerSettingPipesJunctionsRow
                NewDefaultLayer = CType(WorkspaceLayersDS.LayerSettingPipesJunctions.NewRow(), Workspace_Layers_DS.LayerSettingPipesJunctionsRow)
                NewDefaultLayer.LayerID = MaxLayerID + 1
                NewDefaultLayer.PipeColor = ColorTranslator.ToOle(WorkspacePref.PipeColor)
                NewDefaultLayer.PipeThickness = WorkspacePref.PipeLineThickness
                NewDefaultLayer.JunctionColor = -1 'use the global junction color
                ' The preference holds a size (200, 150, 100, 75, 50, 25, 0 or -1), and the layer
                ' stores its index. E.g. 100 stores 4. Any other preference value throws.
                NewDefaultLayer.JunctionSize = JunctionSizesPct(WorkspacePref.JunctionIconSize)
                WorkspaceLayersDS.LayerSettingPipesJunctions.Rows.Add(NewDefaultLayer)

                'Add pipes to the new layer with default settings
                If PipeObj Is Nothing Then
                Else
                    For PipeIndex As Integer = 1 To MaxPipeIndex    'Add Pipe to the new layer and add it to the table LayerObject, with visibility either true or false
                        Dim NewLayerObject As Workspace_Layers_DS.LayerObjectRow 'Create a LayerObject...

                        NewLayerObject = WorkspaceLayersDS.LayerObject.NewLayerObjectRow
                        NewLayerObject.LayerID = NewLayer.LayerID
                        NewLayerObject.LayerObjectType = objtypesEnum.objtypePipe
                        NewLayerObject.LayerObjectTag = PipeObj(PipeIndex).Number
                        NewLayerObject.Color = ColorTranslator.ToOle(WorkspacePref.PipeColor) 'Set its color and size
                        NewLayerObject.Size = WorkspacePref.PipeLineThickness
                        ' Objects start visible only when IncludePipesAndJunctions is set.
                        NewLayerObject.Visible = IncludePipesAndJunctions

                        WorkspaceLayersDS.LayerObject.AddLayerObjectRow(NewLayerObject)

                    Next
                End If

                If JctObj Is Nothing Then
                Else
                    For JctIndex As Integer = 1 To MaxJctIndex
                        Dim NewLayerObject As Workspace_Layers_DS.LayerObjectRow  'Create a LayerObject...
                        NewLayerObject = WorkspaceLayersDS.LayerObject.NewLayerObjectRow
                        NewLayerObject.LayerID = NewLayer.LayerID
                        NewLayerObject.LayerObjectType = objtypesEnum.objtypeJct
                        NewLayerObject.LayerObjectTag = JctObj(JctIndex).Number
                        NewLayerObject.Size = JunctionSizesPct(WorkspacePref.JunctionIconSize)
                        NewLayerObject.Color = ColorTranslator.ToOle(ToolboxData(JctObj(JctIndex).JctType).UserDefaultColor)
                        NewLayerObject.Visible = IncludePipesAndJunctions

                        WorkspaceLayersDS.LayerObject.AddLayerObjectRow(NewLayerObject)

                    Next

                End If

                If AnnotationMgr Is Nothing Then
                Else
                    For AnnotationIndex As Integer = 1 To AnnotationMgr.NumAnnotations
                        Dim NewLayerObject As Workspace_Layers_DS.LayerObjectRow  'Create a LayerObject...
                        NewLayerObject = WorkspaceLayersDS.LayerObject.NewLayerObjectRow
                        NewLayerObject.LayerID = NewLayer.LayerID
                        NewLayerObject.LayerObjectType = objtypesEnum.objtypeAnnotation
                        NewLayerObject.LayerObjectTag = AnnotationMgr(AnnotationIndex).ID
                        NewLayerObject.Size = 0
                        NewLayerObject.Color = 0
                        NewLayerObject.Visible = IncludePipesAndJunctions

                        WorkspaceLayersDS.LayerObject.AddLayerObjectRow(NewLayerObject)

                    Next
                End If

                'if a new layer is created by selecting objects in the workspace, then set those objects "Visble" to true
                'the rest will start out invisible.
                If InitializeObjsFromWS Then
                    For Each obj In FORMWorkspace.DiagramWS.Selection
                        If TypeOf (obj) Is AFTDiagramPipe Then
                            Dim tempRENVEVIAViewPipe As AFTDiagramPipe = CType(obj, AFTDiagramPipe)
                            ' The filter matches the tag on any type because pipe, junction and
                            ' annotation tags can share numbers. The type is checked inside the
                            ' loop.
                            Dim CheckLayerObject = WorkspaceLayersDS.LayerObject.Select("LayerObjectTag = " & tempRENVEVIAViewPipe.AFTPipe.Number & " AND LayerID = " & NewLayer.LayerID)
                            For Each LayerObject As Workspace_Layers_DS.LayerObjectRow In CheckLayerObject
                                If LayerObject.LayerObjectType = objtypesEnum.objtypePipe Then
                                    LayerObject.Visible = True
                                End If
                            Next
                        ElseIf TypeOf (obj) Is RENVEVIADiagramJunction Or TypeOf (obj) Is AFTDiagramImage Then 'This condition happens when the actual image is selected on the workspace
                            Dim tempRENVEVIAViewJct As RENVEVIADiagramJunction
                            If TypeOf (obj) Is RENVEVIADiagramJunction Then
                                tempRENVEVIAViewJct = CType(obj, RENVEVIADiagramJunction)
                            Else
                                ' Selecting a junction's image yields the image object, whose
                                ' parent is the junction view.
                                tempRENVEVIAViewJct = CType(CType(obj, AFTDiagramImage).Parent, RENVEVIADiagramJunction)
                            End If
                            Dim CheckLayerObject = WorkspaceLayersDS.LayerObject.Select("LayerObjectTag = " & tempRENVEVIAViewJct.RENVEVIAJunction.Number & " AND LayerID = " & NewLayer.LayerID)
                            For Each LayerObject As Workspace_Layers_DS.LayerObjectRow In CheckLayerObject
                                If LayerObject.LayerObjectType = objtypesEnum.objtypeJct Then
                                    LayerObject.Visible = True
                                End If
                            Next
                        ElseIf TypeOf (obj) Is AFTDiagramAnnotation Then
                            Dim tempRENVEVIAAnnot As AFTDiagramAnnotation = CType(obj, AFTDiagramAnnotation)
                            Dim CheckLayerObject = WorkspaceLayersDS.LayerObject.Select("LayerObjectTag = " & tempRENVEVIAAnnot.AFTAnnotation.ID & " AND LayerID = " & NewLayer.LayerID)
                            For Each LayerObject As Workspace_Layers_DS.LayerObjectRow In CheckLayerObject
                                If LayerObject.LayerObjectType = objtypesEnum.objtypeAnnotation Then
                                    LayerObject.Visible = True
                                End If
                            Next
                        End If

                    Next
                End If

                WorkspaceLayersDS.LayerObject.AcceptChanges()
                WorkspaceLayersDS.AcceptChanges()

                ' A converted layer starts with empty label parameters and applied tags. Any other
                ' layer takes the label preferences.
                If Not InitializeConverted Then
                    LayerSetCurrentDisplayTextToDefaults(NewLayer.LayerID, InitializeObjsFromWS)
                Else
                    LayerUpdateSelectedTextParameters(LayerDisplayTextSyncType.CurrentSelectedParameters, NewLayer.LayerID, SkipWSUpdate, True)
                End If


                LayerInsert = NewLayer

            Catch ex As Exception
                MsgBox(ex.ToString)
                LayerInsert = Nothing
            End Try
        Else

        End If


    End Function

    Friend Function LayerDelete(ByVal LayerRow As Workspace_Layers_DS.LayerRow) As Boolean
        ' Delete a Layer row given its data layer row

        Try

            ' Get the Layer's default layer from LayerSettingPipesJunctionsRow datatable and find the associated rows and delete them
            Dim layerSetting As Workspace_Layers_DS.LayerSettingPipesJunctionsRow() = CType(WorkspaceLayersDS.LayerSettingPipesJunctions.Select("LayerID = " & CStr(LayerRow.LayerID)), Workspace_Layers_DS.LayerSettingPipesJunctionsRow())
            ' Settings and object rows are deleted before the layer row they refer to.
            ' AcceptChanges at the end removes them all.
            For Each Row As Workspace_Layers_DS.LayerSettingPipesJunctionsRow In layerSetting
                Row.Delete()
            Next

            ' Get all the layer objects for the layer and delete them
            Dim DescriptionRows As Workspace_Layers_DS.LayerObjectRow() = CType(WorkspaceLayersDS.LayerObject.Select("LayerID = " & CStr(LayerRow.LayerID)), Workspace_Layers_DS.LayerObjectRow())
            For Each Row As Workspace_Layers_DS.LayerObjectRow In DescriptionRows
                Row.Delete()
            Next

            DisplayTextSpecByLayer.Remove(LayerRow.LayerID)

            LayerRow.Delete()

            WorkspaceLayersDS.AcceptChanges()

            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Copy a layer row and return copied data row object
    ''' </summary>
    ''' <param name="LayerRow">Layer data row to copy</param>
    ''' <param name="NewName">name of the new layer</param>
    ''' <returns>layer row object of the new layer</returns>
    ''' <remarks></remarks>
    Public Function LayerCopy(ByVal LayerRow As Workspace_Layers_DS.LayerRow, ByVal NewName As String) As Workspace_Layers_DS.LayerRow
        Try
            Dim NewLayerRow As Workspace_Layers_DS.LayerRow

            ' The copy starts with every object hidden. Styles and visibility are then taken
            ' object by object from the source.
            NewLayerRow = LayerInsert(NewName, CType(LayerRow.LayerCategory, LayerCategoryEnum), False, False)

            ' Copy all the Pipes/Jcts settings in the Pipe/Jcts from the layer being copied to the new layer
            Dim LayerSettingPipesJunctions As Workspace_Layers_DS.LayerSettingPipesJunctionsRow = WorkspaceLayersDS.LayerSettingPipesJunctions.FindByLayerID(LayerRow.LayerID)

            Dim NewLayerSettingPipesJunctions As Workspace_Layers_DS.LayerSettingPipesJunctionsRow = WorkspaceLayersDS.LayerSettingPipesJunctions.FindByLayerID(NewLayerRow.LayerID)
            NewLayerSettingPipesJunctions.PipeColor = LayerSettingPipesJunctions.PipeColor
            NewLayerSettingPipesJunctions.PipeThickness = LayerSettingPipesJunctions.PipeThickness
            NewLayerSettingPipesJunctions.JunctionColor = LayerSettingPipesJunctions.JunctionColor
            NewLayerSettingPipesJunctions.JunctionSize = LayerSettingPipesJunctions.JunctionSize

            'Assign Pipes/Jcts visibility from the layer being copied to the new layer
            Dim OriginalLayerObjects() As Workspace_Layers_DS.LayerObjectRow = CType(WorkspaceLayersDS.LayerObject.Select("LayerID = " & CStr(LayerRow.LayerID)), Workspace_Layers_DS.LayerObjectRow())
            Dim TempLayerObjects() As Workspace_Layers_DS.LayerObjectRow = CType(WorkspaceLayersDS.LayerObject.Select("LayerID = " & CStr(NewLayerRow.LayerID)), Workspace_Layers_DS.LayerObjectRow())

            ' Objects are matched by type and tag. An object with no match in the source stays
            ' hidden with preference styles.
            For Each TempLayerObject As Workspace_Layers_DS.LayerObjectRow In TempLayerObjects
                For Each OriginalLayerObject As Workspace_Layers_DS.LayerObjectRow In OriginalLayerObjects
                    If TempLayerObject.LayerObjectTag = OriginalLayerObject.LayerObjectTag AndAlso TempLayerObject.LayerObjectType = OriginalLayerObject.LayerObjectType Then
                        TempLayerObject.Visible = OriginalLayerObject.Visible
                        TempLayerObject.Color = OriginalLayerObject.Color
                        TempLayerObject.Size = OriginalLayerObject.Size
                    End If
                Next
            Next

            WorkspaceLayersDS.AcceptChanges()

            'Copy the layer text settings
            If DisplayTextSpecByLayer(LayerRow.LayerID).AppliedObjectsSameAsLayerObjects Then
                DisplayTextSpecByLayer(NewLayerRow.LayerID).AppliedObjectsSameAsLayerObjects = True
            Else
                DisplayTextSpecByLayer(NewLayerRow.LayerID).AppliedObjectsSameAsLayerObjects = False
            End If

            ' These are new containers, but the ObjectDisplayText and ParameterCombination items
            ' are the same instances as in the source layer. Editing one of them in place changes
            ' both layers.
            DisplayTextSpecByLayer(NewLayerRow.LayerID).AppliedPipeTags = _
                New Dictionary(Of Integer, ObjectDisplayText)(DisplayTextSpecByLayer(LayerRow.LayerID).AppliedPipeTags)
            DisplayTextSpecByLayer(NewLayerRow.LayerID).AppliedJctTags = _
            New Dictionary(Of Integer, ObjectDisplayText)(DisplayTextSpecByLayer(LayerRow.LayerID).AppliedJctTags)

            DisplayTextSpecByLayer(NewLayerRow.LayerID).PipeParameterCombinations = _
                New List(Of ParameterCombination)(DisplayTextSpecByLayer(LayerRow.LayerID).PipeParameterCombinations)
            DisplayTextSpecByLayer(NewLayerRow.LayerID).JunctionParameterCombinations = _
            New List(Of ParameterCombination)(DisplayTextSpecByLayer(LayerRow.LayerID).JunctionParameterCombinations)

            LayerCopy = NewLayerRow

        Catch ex As Exception
            MsgBox(ex.ToString)
            LayerCopy = Nothing
        End Try

    End Function

    Public Function DatasetToCSV(ByVal DS As DataSet) As StringBuilder
    End Function

    ''' <summary>
    ''' This function is used when writing layer objects to the workspace ONLY
    ''' It will determine if the specific param argument can be interpreted 'by default' as a Name
    ''' for objects placed on the workspace.
    ''' </summary>
    ''' <remarks>ALL PARAMETERS USED AS NAMES IN OBJECT TOOLTIPS SHOULD ALSO RETURN TRUE</remarks>
    Public Function IsNameParam(ByVal Group As OutputParamGroupEnum, ByVal ParamID As Integer) As Boolean

        ' Which ID counts as the name parameter depends on the group. For the pipe transient group
        ' it also depends on the app number.
        Select Case Group
            Case OutputParamGroupEnum.paramGroupPipe 'set to PIPE_TAG
                Return ParamID = 114

            Case OutputParamGroupEnum.paramGroupPipeTransient
                If GetAppNumber("") = appNumbers.appNumberFathom Or GetAppNumber("") = appNumbers.appNumberArrow Then
                    Return ParamID = 114
                Else
                    Return ParamID = 27
                End If

            Case OutputParamGroupEnum.paramGroupPipeHT
                Return ParamID = 1

            Case OutputParamGroupEnum.paramGroupSlurry, OutputParamGroupEnum.paramGroupSlurryTransient
                Return ParamID = 1

            Case OutputParamGroupEnum.paramGroupPipeSizing
                Return ParamID = 8

            Case OutputParamGroupEnum.paramGroupJct, OutputParamGroupEnum.paramGroupJctTransient
                'Set to the name tooltip in jct on workspace..."ToolTipComp3"
                Return ParamID = 40

            Case OutputParamGroupEnum.paramGroupPmpSmry, OutputParamGroupEnum.paramGroupPmpTransient
                'Set to pump MODEL
                Return ParamID = 15

            Case OutputParamGroupEnum.paramGroupValveSmry, OutputParamGroupEnum.paramGroupValveTransient
                'Set to the next component name (like it would be)
                Return ParamID = 12

            Case OutputParamGroupEnum.paramGroupHexSmry, OutputParamGroupEnum.paramGroupHexTransient
                'Set to the next component name (like it would be)
                Return ParamID = 8

            Case OutputParamGroupEnum.paramGroupTankSmry, OutputParamGroupEnum.paramGroupTankTransient
                Return ParamID = 1
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' Serilaize list of all layers and the objects
    ''' </summary>
    ''' <param name="FileNum"></param>
    ''' <remarks></remarks>
    Friend Sub SaveAllLayers(ByRef FileNum As Integer)
        ' Writes the [Layer] section: the three tables, label settings per standard layer, color
        ' map settings per other layer, presets and global settings. The keys written here are the
        ' ones ReadAllLayers looks up.
        Try

            Dim sb As New StringBuilder

            Dim serializedata As New SortedDictionary(Of Integer, String)

            'Layer Table
            Dim tablestr As String = ""
            sb.AppendLine("")
            sb.AppendLine("[" & "Layer" & "]")
            sb.AppendLine("Version=" & "1")
            sb.AppendLine("")

            ' Layer rows are written in descending layersort order.
            serializedata = SaveLayerTable(New DataView(WorkspaceLayersDS.Layer, "", "layersort desc", DataViewRowState.CurrentRows))
            sb.AppendLine("LayerCount=" & serializedata.Count.ToString)
            For Each LayerTabledata As String In serializedata.Values
                sb.AppendLine(LayerTabledata)
            Next

            'LayerSettingPipesJunctions
            serializedata = SaveLayerTable(New DataView(WorkspaceLayersDS.LayerSettingPipesJunctions))
            sb.AppendLine("")
            sb.AppendLine("LayerSettingPipesJunctionsCount=" & serializedata.Count.ToString)
            For Each tableData As String In serializedata.Values
                sb.AppendLine(tableData)
            Next

            'LayerObject
            serializedata = SaveLayerTable(New DataView(WorkspaceLayersDS.LayerObject))
            sb.AppendLine("")
            sb.AppendLine("LayerObjectCount=" & serializedata.Count.ToString)
            For Each tableData As String In serializedata.Values
                sb.AppendLine(tableData)
            Next

            sb.AppendLine("")
            Dim NormalLayerIDs As New List(Of Integer)
            Dim SpecialLayerIDs As New List(Of Integer)
            For Each LayerEntry As Workspace_Layers_DS.LayerRow In WorkspaceLayersDS.Layer.Rows
                If LayerEntry.LayerCategory = LayerCategoryEnum.Standard Then
                    NormalLayerIDs.Add(LayerEntry.LayerID)
                Else
                    SpecialLayerIDs.Add(LayerEntry.LayerID)
                End If

            Next

            sb.AppendLine("")
            ' Every standard layer gets a line, with a placeholder when it has no entry, so the
            ' count matches the lines.
            sb.AppendLine("LayerDisplayTextSelectedParameters=" & CStr(NormalLayerIDs.Count))
            For Each LayerID As Integer In NormalLayerIDs
                If DisplayTextSpecByLayer.ContainsKey(LayerID) Then
                    sb.Append(CStr(LayerID) & "=")
                    DisplayTextSpecByLayer(LayerID).WriteSelectedParamsToFile(sb)
                Else
                    ' A lone ':' stands for an empty pipe list and an empty junction list.
                    sb.AppendLine(CStr(LayerID) & "=:")
                End If
            Next

            sb.AppendLine("")
            sb.AppendLine("LayerDisplayTextAppliedObjects=" & CStr(NormalLayerIDs.Count))
            For Each LayerID As Integer In NormalLayerIDs
                If DisplayTextSpecByLayer.ContainsKey(LayerID) Then
                    sb.Append(CStr(LayerID) & "=")
                    DisplayTextSpecByLayer(LayerID).WriteAppliedObjectsToFile(sb)
                Else
                    ' This is a flag of -1 followed by empty pipe and junction tag lists.
                    sb.AppendLine(CStr(LayerID) & "=-1|:")
                End If
            Next

            sb.AppendLine("")
            sb.AppendLine("LayerColorMapSettings=" & CStr(SpecialLayerIDs.Count))

            For Each LayerID As Integer In SpecialLayerIDs
                If ColorMapInfoByLayer.ContainsKey(LayerID) Then
                    sb.Append(CStr(LayerID) & "=")
                    ColorMapInfoByLayer(LayerID).WriteToFile(sb)
                Else
                    ' A layer without color map info gets an empty value.
                    sb.AppendLine(CStr(LayerID) & "=")
                End If
            Next

            sb.AppendLine("")
            ' Saved so that presets created after loading do not reuse IDs.
            sb.AppendLine("NextPresetID=" & CStr(NextPresetID))
            sb.AppendLine("NumberOfSnapshots=" & CStr(LayerSnapshotList.Count))
            Dim identifyingNumber As Integer = 1
            For Each CurrentLayerSnapshot As LayerSnapshot In LayerSnapshotList
                sb.AppendLine(CurrentLayerSnapshot.GetSnapshotFileWriteLine(identifyingNumber))
                identifyingNumber += 1
            Next

            sb.AppendLine("")
            GlobalLayerSettings.WriteToFile(sb)

            PrintLine(FileNum, sb.ToString)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Rows next to each other with the same LayerID go on one line. Lines are numbered by group,
    ''' not by layer ID. E.g. rows for layers 1, 1, 2 give "LayerObject1=r;r;r,r;r;r" and
    ''' "LayerObject2=r;r;r", while rows for 1, 2, 1 give three lines. An empty view gives no lines.
    ''' </summary>
    Function SaveLayerTable(ByVal DV As DataView) As SortedDictionary(Of Integer, String)
        Dim serializedataTemp As New SortedDictionary(Of Integer, String)
        Dim strTemp As String = ""
        If DV.Count > 0 Then
            Dim temp As Integer = CInt(DV(0)("LayerID"))
            strTemp = ""
            For ii = 0 To DV.Count - 1
                Dim DR As DataRowView = DV(ii)
                If temp <> DR("LayerID") Then
                    serializedataTemp.Add(serializedataTemp.Count + 1, DV.Table.TableName & CStr(serializedataTemp.Count + 1) _
                                                     & "=" & strTemp.Substring(0, strTemp.Length - 1))
                    temp = CInt(DR("LayerID"))
                    strTemp = ""
                End If
                For k = 0 To DV.Table.Columns.Count - 1
                    If k < DV.Table.Columns.Count - 1 Then
                        ' Fields are separated by ';' and rows by ','. The trailing separator is
                        ' cut off before each line is stored.
                        strTemp &= RemoveFluidComma(DR(k).ToString, "", True) & ";"
                    Else
                        strTemp &= RemoveFluidComma(DR(k).ToString, "", True) & ","
                    End If
                Next
            Next
            serializedataTemp.Add(serializedataTemp.Count + 1, DV.Table.TableName & CStr(serializedataTemp.Count + 1) _
                                                              & "=" & strTemp.Substring(0, strTemp.Length - 1))
        End If
        Return serializedataTemp
    End Function

    Friend Sub ReadAllLayers(ByRef FileNum As Integer, ByRef ErrLocation As String, Optional ByRef OnConversion As Boolean = False)

        Dim FileVersion As Integer = 0
        Dim ConvertStat As Integer = 0
        Dim ConvertString As String = ""
        Dim tcount As Integer = 0
        Dim tkey As String = ""

        ' In EXE_Mode a failing statement is skipped and reading carries on with the next one.
        If EXE_Mode Then On Error Resume Next

        ErrLocation = ""

        Dim sArray() As String
        Dim sArray2() As String

        Dim LayerTable As New SortedDictionary(Of Integer, Workspace_Layers_DS.LayerRow)
        Dim LayerSettingPipesJunctionsTable As New SortedDictionary(Of Integer, String)
        Dim LayerObjectTable As New SortedDictionary(Of Integer, String)

        ' Clears the dataset and tracking tables without a base layer, because the file holds the
        ' base layer's rows.
        InitializeLayers(False)

        GetInputLine("Version", ConvertStat, ConvertString, ErrLocation)
        If ConvertStat > 0 Then _
            FileVersion = CInteger(ConvertString, False)

        GetInputLine("LayerCount", ConvertStat, ConvertString, ErrLocation)
        If ConvertStat > 0 Then _
            tcount = CInteger(ConvertString, False)

        For Lcount = 1 To tcount
            tkey = "Layer" & Lcount.ToString
            GetInputLine(tkey, ConvertStat, ConvertString, ErrLocation)
            If ConvertStat > 0 Then
                ' Each numbered line may hold several rows split on ',', with fields split on ';',
                ' as SaveLayerTable wrote them.
                sArray = ConvertString.Split(CType(",", Char))
                For Each LayerEntry As String In sArray
                    sArray2 = LayerEntry.Split(CType(";", Char))
                    Dim tempRow As Workspace_Layers_DS.LayerRow = WorkspaceLayersDS.Layer.AddLayerRow(CInt(sArray2(0)), CInt(sArray2(1)), _
                                                                                                 CInt(sArray2(2)), AddFluidComma(sArray2(3), True), _
                                                                                                 CBool(sArray2(4)), CBool(sArray2(5)))
                    ' Rows are kept by layer ID so settings and object rows can be attached to
                    ' their layer. A duplicate ID throws.
                    LayerTable.Add(tempRow.LayerID, tempRow)
                Next
            End If
        Next

        GetInputLine("LayerSettingPipesJunctionsCount", ConvertStat, ConvertString, ErrLocation)
        If ConvertStat > 0 Then _
            tcount = CInteger(ConvertString, False)

        For Lcount = 1 To tcount
            tkey = "LayerSettingPipesJunctions" & Lcount.ToString
            GetInputLine(tkey, ConvertStat, ConvertString, ErrLocation)
            If ConvertStat > 0 Then
                sArray = ConvertString.Split(CType(",", Char))
                For Each SettingEntry As String In sArray
                    sArray2 = SettingEntry.Split(CType(";", Char))
                    WorkspaceLayersDS.LayerSettingPipesJunctions.AddLayerSettingPipesJunctionsRow(LayerTable(CInt(sArray2(0))), _
                                                                                                  CInt(sArray2(1)), CInt(sArray2(2)), _
                                                                                                  CInt(sArray2(3)), CInt(sArray2(4)))
                Next
            End If
        Next

        GetInputLine("LayerObjectCount", ConvertStat, ConvertString, ErrLocation)
        If ConvertStat > 0 Then
            tcount = CInteger(ConvertString, False)
        End If

        For Lcount = 1 To tcount
            tkey = "LayerObject" & Lcount.ToString
            GetInputLine(tkey, ConvertStat, ConvertString, ErrLocation)
            If ConvertStat > 0 Then
                sArray = ConvertString.Split(CType(",", Char))
                For Each ObjectEntry As String In sArray
                    sArray2 = ObjectEntry.Split(CType(";", Char))

                    Dim TempObjectType As Integer = CInt(sArray2(4))
                    ' A stored object type of 0 is read as 4.
                    If TempObjectType = 0 Then TempObjectType = 4

                    Dim tempVisible As Boolean = True
                    ' Rows with only five fields carry no visibility and load as visible.
                    If sArray2.Length > 5 Then tempVisible = CBool(sArray2(5))
                    WorkspaceLayersDS.LayerObject.AddLayerObjectRow(LayerTable(CInt(sArray2(0))), _
                                                                          CInt(sArray2(1)), CInt(sArray2(2)), _
                                                                          CInt(sArray2(3)), TempObjectType, tempVisible)
                Next
            End If
        Next

        WorkspaceLayersDS.AcceptChanges()

        Dim NormalLayerIDs As New List(Of Integer)
        Dim SpecialLayerIDs As New List(Of Integer)
        For Each LayerEntry As Workspace_Layers_DS.LayerRow In WorkspaceLayersDS.Layer.Rows
            If LayerEntry.LayerCategory = LayerCategoryEnum.Standard Then
                NormalLayerIDs.Add(LayerEntry.LayerID)
            Else
                SpecialLayerIDs.Add(LayerEntry.LayerID)
            End If

        Next

        ' Every standard layer starts as Nothing, and a layer with no line stays that way and gets
        ' no label entry.
        Dim DisplayTextInputStringsByLayerID As New Dictionary(Of Integer, Tuple(Of String, String))
        For Each LayerID As Integer In NormalLayerIDs
            DisplayTextInputStringsByLayerID.Add(LayerID, Nothing)
        Next

        Dim tempCscanResult As Integer = -1
        GetInputLine("LayerDisplayTextSelectedParameters", ConvertStat, ConvertString, ErrLocation)
        If ConvertStat > 0 Then
            tcount = CInteger(ConvertString, False)
            tempCscanResult = ConvertStat
        Else
            tcount = 0
        End If

        For Lcount = 1 To tcount
            ' Each layer's line is read with the status returned by the section's header read.
            ConvertStat = tempCscanResult
            Dim tempLayerID As Integer = NormalLayerIDs(Lcount - 1)
            tkey = CStr(tempLayerID)
            GetInputLine(tkey, ConvertStat, ConvertString, ErrLocation)
            If ConvertStat > 0 Then
                DisplayTextInputStringsByLayerID(tempLayerID) = Tuple.Create(ConvertString, "")
            End If
        Next

        tempCscanResult = -1
        GetInputLine("LayerDisplayTextAppliedObjects", ConvertStat, ConvertString, ErrLocation)
        If ConvertStat > 0 Then
            tcount = CInteger(ConvertString, False)
            tempCscanResult = ConvertStat
        Else
            tcount = 0
        End If

        For Lcount = 1 To tcount
            ConvertStat = tempCscanResult
            Dim tempLayerID As Integer = NormalLayerIDs(Lcount - 1)
            tkey = CStr(tempLayerID)
            GetInputLine(tkey, ConvertStat, ConvertString, ErrLocation)
            If ConvertStat > 0 Then
                DisplayTextInputStringsByLayerID(tempLayerID) = Tuple.Create(DisplayTextInputStringsByLayerID(tempLayerID).Item1, ConvertString)
            End If
        Next

        ' Parsed only after the LayerObject rows are loaded and accepted. A layer whose labels
        ' follow its objects builds its applied tags from the visible rows in that table.
        LayerDisplayTextParseDataStrings(DisplayTextInputStringsByLayerID, OnConversion)

        Dim ColorMapInputStringsByLayerID As New Dictionary(Of Integer, String)

        GetInputLine("LayerColorMapSettings", ConvertStat, ConvertString, ErrLocation)
        If ConvertStat > 0 Then
            tcount = CInteger(ConvertString, False)
        Else
            tcount = 0
        End If

        For Lcount = 1 To tcount
            Dim tempLayerID As Integer = SpecialLayerIDs(Lcount - 1)
            tkey = CStr(tempLayerID)
            GetInputLine(tkey, ConvertStat, ConvertString, ErrLocation)
            If ConvertStat > 0 Then
                ColorMapInputStringsByLayerID.Add(tempLayerID, ConvertString)
            End If
        Next

        LayerColorMapParseDataStrings(ColorMapInputStringsByLayerID)

        ' Without this line, the current global settings are kept.
        GetInputLine("GlobalLayerSettings", ConvertStat, ConvertString, ErrLocation)
        If ConvertStat > 0 Then
            GlobalLayerSettings = New WorkspaceLayers_GlobalSettings(ConvertString)
        End If

        GetInputLine("NextPresetID", ConvertStat, ConvertString, ErrLocation)
        If ConvertStat > 0 Then
            NextPresetID = CInt(ConvertString)
        Else
            ' A file without this key sets the counter to 1.
            NextPresetID = 1
        End If
        GetInputLine("NumberOfSnapshots", ConvertStat, ConvertString, ErrLocation)
        If ConvertStat > 0 Then
            Dim NumberOfSnapshots = CInt(ConvertString)
            For SnapshotIndex As Integer = 1 To NumberOfSnapshots
                tkey = "Snapshot" & CStr(SnapshotIndex)
                GetInputLine(tkey, ConvertStat, ConvertString, ErrLocation)
                If ConvertStat > 0 Then
                    ' Presets read from the file keep their stored IDs and use up none from the
                    ' counter.
                    LayerSnapshotList.Add(New LayerSnapshot(ConvertString))
                End If
            Next
            FORMMDI.WorkspaceLayers.FillSnapshotTreeList()
        End If

        ErrLocation = ""

    End Sub

    ''' <summary>
    ''' Fill passed ListControl
    ''' </summary>
    ''' <param name="LocalListControl">List Control To Fill</param>
    ''' <param name="LayerCategory">Layer category to fill on list</param>
    ''' <remarks></remarks>
    Friend Sub FillLayersRENVEVIAListControl(ByRef LocalListControl As AFTListControl, ByVal LayerCategory As Workspace_Layers_Module.LayerCategoryEnum)

        LocalListControl.BindStart()

        ' The control's concrete type selects the add call. Any other list control type gets
        ' nothing between BindStart and BindEnd.
        Select Case True
            Case TypeOf LocalListControl Is AFTComboBox
                ' ADD CONTENTS TO LIST CONTROL:
                For Each row In getLayerRows(LayerCategory)
                    CType(LocalListControl, AFTComboBox).AFTListAdd(row.LayerName, row.LayerID)
                Next

            Case TypeOf LocalListControl Is AFTListBox
                ' ADD CONTENTS TO LIST CONTROL:
                For Each row In getLayerRows(LayerCategory)
                    CType(LocalListControl, AFTListBox).AFTListAdd(row.LayerName, row.LayerID)
                Next

            Case TypeOf LocalListControl Is AFTCheckedListBox
                ' ADD CONTENTS TO LIST CONTROL:
                For Each row In getLayerRows(LayerCategory)
                    CType(LocalListControl, AFTCheckedListBox).AFTListAdd(row.LayerName, row.LayerID)
                Next
        End Select

        LocalListControl.BindEnd()

    End Sub

    ''' <summary>
    ''' Standard is 0, so asking for Standard falls into the unfiltered branch and returns layers of
    ''' every category. Only ColorResultsAnimations and ScenarioComparison filter. Any error returns
    ''' Nothing.
    ''' </summary>
    Friend Function getLayerRows(ByVal LayerCategory As LayerCategoryEnum) As Workspace_Layers_DS.LayerRow()
        Dim RowArray As Workspace_Layers_DS.LayerRow() = Nothing
        Try
            ' GET LAYER INFORMATION FROM DATATABLE
            If LayerCategory > 0 Then
                RowArray = CType(WorkspaceLayersDS.Layer.Select("LayerCategory = " & CInt(LayerCategory)), Workspace_Layers_DS.LayerRow())
            Else
                RowArray = CType(WorkspaceLayersDS.Layer.Select(), Workspace_Layers_DS.LayerRow())
            End If
        Catch ex As Exception

        End Try
        Return RowArray
    End Function

    ''' <param name="InitialAnalysis">If this is the initial analysis, this boolean will be true and controls will not be imported</param>
    Public Function ImportLayersFromAssistant(Optional InitialAnalysis As Boolean = False) As Integer()

        ' Returns five counts: [0] layers created across all scenarios, [1] scenarios counted in
        ' NumberOfVRLayers, [2] scenarios counted in NumberOfGraphLayers, and [3] scenarios
        ' imported. [4] stays 0.
        LayersImportStarted(InitialAnalysis)
        Dim retvals(4) As Integer

        Dim ScenarioCount As Integer
        Dim LayerIDsByPresetID(ScenarioMgr.NumScenarios) As Integer
        Dim TotalNumberLayersCreated As Integer = 0
        Dim NumberOfVRLayers As Integer = 0
        Dim NumberOfGraphLayers As Integer = 0
        Dim IDofNewLayerForActiveScenario As Integer = 0
        ' An initial analysis never clears. Otherwise ClearBeforeImport resets the layers to a
        ' lone base layer.
        If Not InitialAnalysis AndAlso ClearBeforeImport Then
            InitializeLayers(True, True)
        End If

        ScenarioMgr.RecurseAndBuildFullDataStrings(1, OriginalFileAppNum, OriginalFileVersion, ScenarioCount, LayerIDsByPresetID, False, True)
        If Not InitialAnalysis Then FORMMDI.displayStatus("Full Data rebuilt, beginning Layers import...")

        'Loop once/pass for every scenario that's checked on the assistant's 1st page
        'VR and Graphs will be added to the top of the scenario if new layers are created
        For ScenarioIndex As Integer = 0 To ScenariosToImport.Count - 1
            If Not InitialAnalysis Then
                FORMMDI.displayStatus("Importing Layers for Scenario " & CStr(ScenarioIndex + 1) & " of " & CStr(ScenariosToImport.Count) & "...")

                ' Creating the preset takes the next preset ID.
                NewImportPreset = New LayerSnapshot(False)
                NewImportPreset.LayerSnapshotName = "[Imported '" & ScenarioMgr.Scenario(ScenariosToImport(ScenarioIndex)).FullPath & "' Workspace]"
                ' Paths are compared to find the active scenario, whose preset is activated at the
                ' end.
                If ScenarioMgr.Scenario(ScenariosToImport(ScenarioIndex)).FullPath = ScenarioMgr.ActiveScenario.FullPath Then
                    'keep track of the preset ID of the new preset of the current scenario being loaded into the workspace so it can be applied
                    IDofNewLayerForActiveScenario = NewImportPreset.LayerPresetID
                End If
            End If

            ScenarioMgr.GetOldModelJctDisplaySettings(ScenariosToImport(ScenarioIndex)) 'ScenarioIndex is IMPORTED scenario index
            ScenarioMgr.GetOldModelPipeDisplaySettings(ScenariosToImport(ScenarioIndex)) 'ScenarioIndex is IMPORTED scenario index

            'First hide everything that's not essential for the import process
            'so that as little computing time is wasted writing objects to the workspace that will be
            'deleted during the generation of labels and adding icons.

            If Not InitialAnalysis Then
                ' Outside an initial analysis, every layer but the base is hidden before each
                ' scenario. The preset captured after creation then holds only the base layer plus
                ' what this scenario's pass leaves visible.
                For Each EntryRow As Workspace_Layers_DS.LayerRow In WorkspaceLayersDS.Layer.Rows
                    If EntryRow.LayerID <> 1 Then
                        EntryRow.LayerVisible = False
                    End If
                Next
            End If

            Dim ScenarioSettings As Tuple(Of Boolean, Boolean) = ScenarioMgr.GetIndividualScenarioVRSettings(ScenariosToImport(ScenarioIndex), InitialAnalysis)

            If ScenarioSettings.Item1 Then NumberOfVRLayers += 1
            If ScenarioSettings.Item2 Then NumberOfGraphLayers += 1

            'With the individual layer visible settings set up per scenario, create the layers from the old workspace display settings
            TotalNumberLayersCreated = ScenarioMgr.CreateLayersFromOldWorkspaceDisplaySettings(ScenariosToImport(ScenarioIndex), InitialAnalysis)
            If Not InitialAnalysis Then
                FORMMDI.WorkspaceLayers.LoadNodes()
                'Create a restore point from the current layers visibility
                NewImportPreset.CaptureSnapshot(FORMMDI.WorkspaceLayers.TreeList_Layer)
                LayerSnapshotList.Add(NewImportPreset)
                ScenarioMgr.Scenario(ScenariosToImport(ScenarioIndex)).ScenarioLayerPresetID = NewImportPreset.LayerPresetID
            End If

            ' The layer counts from every scenario are summed.
            retvals(0) += TotalNumberLayersCreated
        Next

        retvals(1) = NumberOfVRLayers
        retvals(2) = NumberOfGraphLayers
        retvals(3) = ScenariosToImport.Count

        If Not InitialAnalysis Then
            ' Presets are appended in scenario order, and reversing puts the newest first. Presets
            ' that existed before the import are reversed too.
            LayerSnapshotList.Reverse() 'newest at top
            FORMMDI.WorkspaceLayers.FillSnapshotTreeList()
            ' An ID of 0 means the active scenario was not among those imported.
            If IDofNewLayerForActiveScenario > 0 Then FORMMDI.WorkspaceLayers.ActivatePresetByID(IDofNewLayerForActiveScenario, True)

            If FORMMDI.WorkspaceLayers.GetImportInfoFlyoutState Then FORMMDI.WorkspaceLayers.HideImportInfoFlyout() 'Hide the import numbers so that it's not confused with the 'real' import numbers

            ScenarioMgr.LoadNewScenario(ScenarioMgr.ActiveScenario.FullPath, False, False)
        End If

        If InitialAnalysis Then
            FORMMDI.displayStatus("Scenarios successfully analyzed for import")
        Else
            FORMMDI.displayStatus("Layers import finished")
        End If

        ' This must run on every path that called LayersImportStarted, because it re-enables what
        ' that call disabled.
        LayersImportFinished(InitialAnalysis)
        Return retvals

    End Function

    ''' <summary>
    ''' Shows a topmost wait form and disables the workspace, the controls, both toolbars and the
    ''' docked windows. LayersImportFinished undoes each of these, so anything disabled here needs a
    ''' matching line there.
    ''' </summary>
    Private Sub LayersImportStarted(Optional ByVal InitialAnalysis As Boolean = False)
        formCancel = New CancelForm
        formCancel.Show()
        Dim tempMessage As String = "Importing visual settings to Workspace Layers. This may take a minute..."
        If InitialAnalysis Then tempMessage = "Analyzing selected scenarios to determine number of layers to import. One moment..."
        formCancel.ShowGenericMessage(AFTAppName, tempMessage, False)

        formCancel.BringToFront()
        formCancel.TopMost = True

        LayersImported = False
        LayersImportInProgress = True
        formCancel.Cursor = Cursors.WaitCursor

        ''' ENABLE/DISABLE APPLICATION FEATURES DURING THIS PROCESS:
        ' DISABLE FORMS:
        FORMWorkspace.Enabled = False
        FORMMDIControls.Enabled = False

        ' DISABLE TOOLBARS:
        AFTBarEnable(FORMMDI.ts_Main, False)
        AFTBarEnable(FORMMDI.tsb_Common, False)

        ' DO NOT ACTIVATE OTHER FORMS:
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.[False]
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.[False]
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.[False]
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.[False]
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.[False]
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.[False]
    End Sub

    Private Sub LayersImportFinished(Optional ByVal InitialAnalysis As Boolean = False)
        LayersImportInProgress = False
        LayersImported = True
        formCancel.Cursor = Cursors.Default

        ''' ENABLE/DISABLE APPLICATION DISABLED AT START OF PROCESS:
        ' ENABLE PREVIOUSLY DISABLED FORMS:
        FORMWorkspace.Enabled = True
        FORMMDIControls.Enabled = True

        ' ENABLE TOOLBARS:
        AFTBarEnable(FORMMDI.ts_Main, True)
        AFTBarEnable(FORMMDI.tsb_Common, True)

        ' ACTIVATE OTHER FORMS:
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.[True]
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.MODEL_DATA_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.[True]
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.OUTPUT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.[True]
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.VISUAL_REPORT_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.[True]
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.[True]
        FORMMDI.DockLayer.GetDocument(PrimaryWindowEnum.SIZING_WINDOW).Properties.AllowActivate = DevExpress.Utils.DefaultBoolean.[True]

        If Not InitialAnalysis Then
            LayerApplySelectedTextParameters()
        End If

        If formCancel Is Nothing Then
        Else
            formCancel.Close()
        End If
    End Sub

    Friend Sub CreateImportedColorMapLayer(ByVal LocalInfo As ColorMapInfo, ByVal ScenarioPath As String)
        Dim NewLayer As Workspace_Layers_DS.LayerRow = LayerInsert("[Imported '" & ScenarioPath & "' Color Map]", LayerCategoryEnum.ColorResultsAnimations, False, False)
        NewLayer.LayerVisible = False 'WARNING: this might only work if called right when LayerInsert returns!
        WorkspaceLayersDS.AcceptChanges()
        ' Add throws if the new layer ID already has color map info.
        ColorMapInfoByLayer.Add(NewLayer.LayerID, LocalInfo)
    End Sub

    Friend Function PromptUserToImportLayersOnSave() As Boolean
        ' Returns True only when an old model has not been imported and the user chooses Yes. Any
        ' other outcome clears the old-model flags, so the prompt does not come back.
        If IsOldModel AndAlso Not LayersImported Then
            ' Show Layers prompt if "LayersImported" = false
            Dim msgResult2 As DialogResult = MessageBox.Show(FORMMDI, "This model was created before Workspace Layers were introduced, and may have visual settings that have not been carried over. The Workspace Layers Import Assistant may help to preserve some or all of these visual settings." & vbNewLine & vbNewLine _
                  & "NOTE: saving without using the assistant means some visual settings will be lost." & vbNewLine & vbNewLine & _
                        "Would you like to open the Workspace Layers Import Assistant?", "RENVEVIA " & GetAppNameFromNumber(CType(GetAppNumber(""), appNumbers)) & " " & CStr(GetAppVersion("")), MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If msgResult2 = Windows.Forms.DialogResult.Yes Then
                Return True
            End If
        End If

        'The following is considered a canceled save aside from the check for backup file dates and changes made
        IsOldModel = False
        LayersImported = True
        CanShowLayersImportFlyout = False
        FORMMDI.WorkspaceLayers.HideImportInfoFlyout()
        Return False
    End Function

    Friend Sub PromptUserToCreateBackup()
        Dim MsgResult As DialogResult
        ' E.g. a version of 10 gives ".bak_A10". Format "##" drops a zero, so a version of 0 gives
        ' just ".bak_A".
        Dim sBackupextname As String = ".bak_A" & OriginalFileVersion.ToString("##")
        Dim tempstr1 As String = ProjectName + " was created in RENVEVIA " + GetAppNameFromNumber(OriginalFileAppNum) + " " + CStr(OriginalFileVersion) + _
            ", and may have some incompatible data/settings with this version." & vbNewLine & vbNewLine & "Would you like to create a backup of this model before continuing? " & _
            "(A copy of the original file will be created with the extension '" + sBackupextname + "')"

        MsgResult = ShowMessage(tempstr1, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Nothing, CType(-1, HelpSource.HelpEnum), MessageBoxDefaultButton.Button1, Nothing)

        If MsgResult = DialogResult.Yes Then
            'copy file with old version
            Call FileCopy(ProjectPathName, ProjectPathNameNoExt() + sBackupextname)
            BackupCreated = True
        End If
    End Sub

    Friend Enum LayerCategoryEnum
        Standard = 0 ' Standard object highlighting layer 
        ColorResultsAnimations = 1 ' This category will contain colormap and animations
        ScenarioComparison = 2 '  new layers that are added to for scenario color comparisons and display of a scenario
        Archetype = 3 ' archetype and hyperlink layers: categories the layer list tests for; nothing here creates them
        layerCatHyperlink = 4
    End Enum

    Friend Enum ParamValidEnum
        ParamValid = 1
        ParamInvalid = 2
        GroupInvalid = 3
    End Enum

    ''' <summary>
    ''' Maps 0 to 4 onto LessThan, LessThanEqual, Equal, GreaterThanEqual and GreaterThan. Any other
    ''' value returns Nothing, which converts to the enum's zero value.
    ''' </summary>
    Friend Function GetColorMapOperatorFromInteger(ByVal value As Integer) As ColorMapInfo.Operators

        Select Case value
            Case 0
                Return ColorMapInfo.Operators.LessThan
            Case 1
                Return ColorMapInfo.Operators.LessThanEqual
            Case 2
                Return ColorMapInfo.Operators.Equal
            Case 3
                Return ColorMapInfo.Operators.GreaterThanEqual
            Case 4
                Return ColorMapInfo.Operators.GreaterThan
        End Select
        Return Nothing

    End Function

    ''' <summary>
    ''' Group, ID and units of one label parameter, saved as "group,id,units".
    ''' </summary>
    Friend Class ParameterCombination
        Friend Group As ComponentData.OutputParamGroupEnum
        Friend ID As Integer
        Friend Units As String
        Public Sub New(ByVal GroupIn As ComponentData.OutputParamGroupEnum, ByVal IDIn As Integer, ByVal UnitsIn As String)
            Group = GroupIn
            ID = IDIn
            Units = UnitsIn
        End Sub
        Public Sub New(ByVal ParameterComboIn As ParameterCombination)
            With ParameterComboIn
                Group = .Group
                ID = .ID
                Units = .Units
            End With
        End Sub
        Public Sub New(ByVal ParameterTupleIn As Tuple(Of ComponentData.OutputParamGroupEnum, Integer, String))
            With ParameterTupleIn
                Group = .Item1
                ID = .Item2
                Units = .Item3
            End With
        End Sub

        ''' <summary>
        ''' Two combinations are equal when group, ID and units all match. List.Contains and
        ''' List.Remove on parameter lists rely on this.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If obj Is Nothing Then
                Return False
            Else
                Dim objx = TryCast(obj, ParameterCombination)
                If objx Is Nothing Then
                    Return False
                Else
                    If Group = objx.Group And ID = objx.ID And Units = objx.Units Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End If
        End Function
    End Class

    Friend Enum LayerDisplayTextSyncType
        CurrentAppliedObjects = 0
        CurrentSelectedParameters = 1
        CurrentLayerObjects = 2
        SelectedWorkspaceObjects = 3
    End Enum

    ''' <summary>
    ''' One layer's label setup: the parameters shown for pipes and junctions and the objects that
    ''' get labels. When AppliedObjectsSameAsLayerObjects is True, the applied tags mirror the
    ''' layer's visible objects.
    ''' </summary>
    Friend Class LayerDisplayTextSpecification
        Friend PipeParameterCombinations As List(Of ParameterCombination)
        Friend JunctionParameterCombinations As List(Of ParameterCombination)
        Friend ShowPipeSymbols As Boolean
        Friend ShowJctSymbols As Boolean
        Friend AppliedObjectsSameAsLayerObjects As Boolean
        Friend AppliedPipeTags As Dictionary(Of Integer, ObjectDisplayText)
        Friend AppliedJctTags As Dictionary(Of Integer, ObjectDisplayText)

        Public Sub New()
            PipeParameterCombinations = New List(Of ParameterCombination)
            JunctionParameterCombinations = New List(Of ParameterCombination)
            ShowPipeSymbols = False
            ShowJctSymbols = False
            AppliedObjectsSameAsLayerObjects = True
            AppliedPipeTags = New Dictionary(Of Integer, ObjectDisplayText)
            AppliedJctTags = New Dictionary(Of Integer, ObjectDisplayText)
        End Sub

        ''' <summary>
        ''' Parameters come as "group,id,units|...:group,id,units|...", with pipes before the ':',
        ''' e.g. "21,1,None:22,3,None". Applied objects come as "flag|pipeTag,pipeTag:jctTag". Empty
        ''' entries are skipped.
        ''' </summary>
        Public Sub New(ByVal SelectedParametersBuildStr As String, ByVal AppliedObjectsBuildStr As String, ByVal LayerID As Integer, Optional ByVal OnConversion As Boolean = False)
            Me.New()

            Dim PipeParamBuildStr As String = SelectedParametersBuildStr.Split(":"c)(0)
            Dim JctParamBuildStr As String = SelectedParametersBuildStr.Split(":"c)(1)
            Dim PipeParamBuildArr As String() = PipeParamBuildStr.Split("|"c)
            Dim JctParamBuildArr As String() = JctParamBuildStr.Split("|"c)
            For Each ParamSpecString As String In PipeParamBuildArr
                If String.IsNullOrEmpty(ParamSpecString) Then Continue For
                Dim tempString = ParamSpecString.Split(","c)
                ' On conversion, only pipe parameters of group 21 and junction parameters of group
                ' 22 are kept.
                If OnConversion AndAlso Not CInt(tempString(0)) = 21 Then Continue For
                PipeParameterCombinations.Add(New ParameterCombination(CType(CInt(tempString(0)), OutputParamGroupEnum), CInt(tempString(1)), tempString(2)))
            Next
            For Each ParamSpecString As String In JctParamBuildArr
                If String.IsNullOrEmpty(ParamSpecString) Then Continue For
                Dim tempString = ParamSpecString.Split(","c)
                If OnConversion AndAlso Not CInt(tempString(0)) = 22 Then Continue For
                JunctionParameterCombinations.Add(New ParameterCombination(CType(CInt(tempString(0)), OutputParamGroupEnum), CInt(tempString(1)), tempString(2)))
            Next

            AppliedObjectsSameAsLayerObjects = CBoolean(AppliedObjectsBuildStr.Split("|"c)(0))
            Dim AppliedPipeObjectsBuildStr As String = AppliedObjectsBuildStr.Split("|"c)(1).Split(":"c)(0)
            ' Both strings need their ':' divider. The writers below and the placeholders in
            ' SaveAllLayers always include it.
            Dim AppliedJctObjectsBuildStr As String = AppliedObjectsBuildStr.Split("|"c)(1).Split(":"c)(1)

            Dim PipeTagArray As String() = AppliedPipeObjectsBuildStr.Split(","c)
            Dim JctTagArray As String() = AppliedJctObjectsBuildStr.Split(","c)

            ' With the flag set, the tags stored in the file are ignored. They are rebuilt from
            ' the layer's visible LayerObject rows, so those rows must already be loaded.
            If AppliedObjectsSameAsLayerObjects Then
                For Each tempTag As Integer In GetAllPipeTagsInLayer(LayerID)
                    AppliedPipeTags.Add(tempTag, New ObjectDisplayText(True, tempTag))
                Next
                For Each tempTag As Integer In GetAllJctTagsInLayer(LayerID)
                    AppliedJctTags.Add(tempTag, New ObjectDisplayText(True, tempTag))
                Next
            Else
                For Each tempTag As String In PipeTagArray
                    If String.IsNullOrEmpty(tempTag) Then Continue For
                    AppliedPipeTags.Add(CInt(tempTag), New ObjectDisplayText(True, CInt(tempTag)))
                Next
                For Each tempTag As String In JctTagArray
                    If String.IsNullOrEmpty(tempTag) Then Continue For
                    AppliedJctTags.Add(CInt(tempTag), New ObjectDisplayText(False, CInt(tempTag)))
                Next

            End If

        End Sub

        ''' <summary>
        ''' Writes the format the constructor reads, e.g. "21,1,None|21,5,None:22,3,None".
        ''' </summary>
        Public Sub WriteSelectedParamsToFile(ByVal sb As StringBuilder)
            Dim NotFirstInString As Boolean

            NotFirstInString = True
            For Each PipeParamCombo As ParameterCombination In PipeParameterCombinations
                If Not NotFirstInString Then sb.Append("|")
                sb.Append(CInt(PipeParamCombo.Group) & "," & PipeParamCombo.ID & "," & PipeParamCombo.Units)
                NotFirstInString = False
            Next
            sb.Append(":") 'pipes/jct divider

            NotFirstInString = True
            For Each JctParamCombo As ParameterCombination In JunctionParameterCombinations
                If Not NotFirstInString Then sb.Append("|")
                sb.Append(CInt(JctParamCombo.Group) & "," & JctParamCombo.ID & "," & JctParamCombo.Units)
                NotFirstInString = False
            Next

            sb.AppendLine("")
        End Sub

        ''' <summary>
        ''' E.g. "flag|12,14:3" for pipes 12 and 14 and junction 3. Both lists are written even when
        ''' labels follow layer objects.
        ''' </summary>
        Public Sub WriteAppliedObjectsToFile(ByVal sb As StringBuilder)
            Dim LayerObjectTagString As String = CBooleanWrite(AppliedObjectsSameAsLayerObjects) & "|"
            Dim NotFirstInString As Boolean = True
            For Each tempTag As Integer In AppliedPipeTags.Keys
                LayerObjectTagString &= If(NotFirstInString, "", ",") & CStr(tempTag)
                NotFirstInString = False
            Next
            LayerObjectTagString &= ":" 'pipes/jct divider

            NotFirstInString = True
            For Each tempTag As Integer In AppliedJctTags.Keys
                LayerObjectTagString &= If(NotFirstInString, "", ",") & CStr(tempTag)
                NotFirstInString = False
            Next

            sb.AppendLine(LayerObjectTagString)
        End Sub

    End Class

    ''' <summary>
    ''' Holds the label lines for one object. The copy constructor makes a new list.
    ''' </summary>
    Friend Class ObjectDisplayText
        Friend isPipe As Boolean
        Friend ObjTag As Integer
        Friend DisplayTexts As List(Of String)

        Public Sub New(ByVal isPipeIn As Boolean, ByVal ObjTagIn As Integer)
            isPipe = isPipeIn
            ObjTag = ObjTagIn
            DisplayTexts = New List(Of String)
        End Sub

        Public Sub New(ByVal CopyObj As ObjectDisplayText)
            With CopyObj
                isPipe = .isPipe
                ObjTag = .ObjTag
                DisplayTexts = New List(Of String)(.DisplayTexts)
            End With
        End Sub
    End Class

    Friend CurrentPipeSelectedParameters As New List(Of ParameterCombination) 'All of the current Pipe parameters user has selected for display label
    Friend CurrentJctSelectedParameters As New List(Of ParameterCombination) 'All of the current Jct parameters user has selected for display label
    Friend CurrentDisplayTextApplyPipeTags As New List(Of Integer) 'All of the current Pipe Tags user has selected to apply display label
    Friend CurrentDisplayTextApplyJctTags As New List(Of Integer) 'All of the current Jct Tags user has selected to apply display label

    Friend DisplayTextSpecByLayer As New Dictionary(Of Integer, LayerDisplayTextSpecification)

    ''' <summary>
    ''' The unit filter levels of the parameter lists (ParameterSpecs.UnitFilter) and of each unit
    ''' (CUnitType.CommonLevel): common units only, or the complete list. A unit whose level was
    ''' never set counts as common.
    ''' </summary>
    Friend Enum unitcommonlevelEnum
        unitcommonlevelCommon = 0
        unitcommonlevelComplete = 1
    End Enum

    Dim SkipSIUnits As Boolean 'Do not convert any units to SI (used for the UpdateAllLayerParametersOnUnitsysChange)
    Dim SkipImpUnits As Boolean 'Do not convert any units to  US  (used for the UpdateAllLayerParametersOnUnitsysChange)
    Dim SkipUncommonUnits As Boolean 'Only use common units (used for the UpdateAllLayerParametersOnUnitsysChange)

#Region "COLORMAP and ANIMATION LAYER INFO, LOGIC and MANIPULATION"
    Friend ColorMapInfoByLayer As New Dictionary(Of Integer, ColorMapInfo)
#End Region

#Region "LAYER SNAPSHOT INFORMATION AND MANIPULATION"
    Friend LayerSnapshotList As New List(Of LayerSnapshot)
    Private NextPresetID As Integer = 1

    Friend Class LayerSnapshot
        'A layer snapshot should have ALL of the information needed to apply or save (if from file)/save (if to file)
        'a snapshot of the visible layers in a workspace. This info includes:
        ' 1. A layer identifying name
        ' 2. The layers in the snapshot, and their Visibel/Editable settings
        ' 3. If the snapshot should restore the workspace position and zoom when applied (should be stored in file, not global dictionary)

        Private SnapshotName As String
        Private PresetID As Integer
        Private LayerStates As New Dictionary(Of Integer, Tuple(Of Boolean, Boolean))
        Private WorkspaceLocation As Tuple(Of PointF, Single) = Tuple.Create(Of PointF, Single)(New PointF(0, 0), 100)
        Private UseWorkspaceInfo As Boolean = False

        ''' <summary>
        ''' A new preset takes the next ID from NextPresetID. One read from a file starts at 0 and
        ''' gets its ID from the file line.
        ''' </summary>
        Public Sub New(Optional ByVal FromFile As Boolean = False)
            SnapshotName = ""
            If FromFile Then
                PresetID = 0
            Else
                PresetID = GetNewPresetID()
            End If
        End Sub

        ''' <summary>
        ''' E.g. "name,2,1,True,True,3,False,True,0,0,100,False,7" holds the name and the layer
        ''' count, then ID, visible and editable for each layer, then x, y, scale, the use-location
        ''' flag and the preset ID.
        ''' </summary>
        Public Sub New(ByVal SnapFromFile As String)
            Me.New(True)
            Dim s1 As String() = SnapFromFile.Split(","c)
            SnapshotName = AddFluidComma(s1(0), True)
            Dim locInt As Integer = CInt(s1(1))
            Dim itemCount = 2
            For layerCounter As Integer = 0 To locInt - 1
                LayerStates.Add(CInt(s1(itemCount)), Tuple.Create(CBool(s1(itemCount + 1)), CBool(s1(itemCount + 2))))
                itemCount += 3
            Next
            WorkspaceLocation = Tuple.Create(New PointF(CSng(s1(itemCount)), CSng(s1(itemCount + 1))), CSng(s1(itemCount + 2)))
            UseWorkspaceInfo = CBool(s1(itemCount + 3))
            PresetID = CInt(s1(itemCount + 4))
        End Sub

        Public Property LayerStatesDict As Dictionary(Of Integer, Tuple(Of Boolean, Boolean))
            Get
                Return LayerStates
            End Get
            Set(value As Dictionary(Of Integer, Tuple(Of Boolean, Boolean)))
                LayerStates = value
            End Set
        End Property

        '<PointF, float>
        Public Property WorkspaceLocationInfo As Tuple(Of PointF, Single)
            Get
                Return WorkspaceLocation
            End Get
            Set(value As Tuple(Of PointF, Single))
                WorkspaceLocation = value
            End Set
        End Property

        Public Property UseWorkspaceLocation As Boolean
            Get
                Return UseWorkspaceInfo
            End Get
            Set(value As Boolean)
                UseWorkspaceInfo = value
            End Set
        End Property

        Public Property LayerSnapshotName As String
            Get
                Return SnapshotName
            End Get
            Set(value As String)
                SnapshotName = value
            End Set
        End Property

        Public Property LayerPresetID() As Integer
            Get
                Return PresetID
            End Get
            Set(ByVal Value As Integer)
                PresetID = Value
            End Set
        End Property

        Public Sub CaptureSnapshot(ByVal TreeList As DevExpress.XtraTreeList.TreeList)

            'Update the global layerstates record (which is what we apply) with the current state of the treelist
            LayerStates.Clear()

            Dim NodeList As List(Of DevExpress.XtraTreeList.Nodes.TreeListNode) = TreeList.GetNodeList() 'GetAllNodes
            For Each node In NodeList
                ' Only nodes below the top level are layers. Their states come from the layer rows
                ' the nodes point to.
                If node.Level > 0 Then
                    With CType(node.Tag, Workspace_Layers_DS.LayerRow)
                        LayerStates.Add(.LayerID, Tuple.Create(.LayerVisible, .LayerEditable))
                    End With
                End If
            Next

            WorkspaceLocation = Tuple.Create(FORMWorkspace.DiagramWS.DocPosition, FORMWorkspace.DiagramWS.DocScale)

        End Sub

        Private Function GetNewPresetID() As Integer
            GetNewPresetID = NextPresetID
            NextPresetID += 1
        End Function

        ''' <summary>
        ''' Copies the name, layer states, location and location flag. The target keeps its own
        ''' preset ID.
        ''' </summary>
        Public Sub CopyTo(ByVal OtherSnapshot As LayerSnapshot)
            Dim tempNewName As String = Me.SnapshotName
            Dim tempNewLayerStates As New Dictionary(Of Integer, Tuple(Of Boolean, Boolean))
            For index As Integer = 0 To Me.LayerStates.Count - 1
                Dim TempID As Integer = Me.LayerStates.Keys(index)
                tempNewLayerStates.Add(TempID, Tuple.Create(Of Boolean, Boolean)(Me.LayerStates(TempID).Item1, Me.LayerStates(TempID).Item2))
            Next
            Dim tempNewWSLocation As Tuple(Of PointF, Single) = Tuple.Create(Of PointF, Single)(Me.WorkspaceLocation.Item1, Me.WorkspaceLocation.Item2)
            Dim tempNewuseWSLocation As Boolean = Me.UseWorkspaceLocation
            With OtherSnapshot
                .LayerSnapshotName = tempNewName
                .LayerStatesDict = tempNewLayerStates
                .WorkspaceLocationInfo = tempNewWSLocation
                .UseWorkspaceLocation = tempNewuseWSLocation
            End With

        End Sub

        ''' <summary>
        ''' Writes the line the file constructor parses. The name goes through RemoveFluidComma to
        ''' match AddFluidComma on read.
        ''' </summary>
        Friend Function GetSnapshotFileWriteLine(ByVal IdentifierNum As Integer) As String
            Dim FileLine As New StringBuilder
            FileLine.Append("Snapshot" & CStr(IdentifierNum) & "=")
            FileLine.Append(RemoveFluidComma(SnapshotName, "", True) & ",")
            FileLine.Append(CStr(LayerStates.Count) & ",")
            For Each TempID As Integer In LayerStates.Keys
                FileLine.Append(CStr(TempID) & "," & CStr(LayerStates(TempID).Item1) & "," & CStr(LayerStates(TempID).Item2) & ",")
            Next
            FileLine.Append(CStr(WorkspaceLocation.Item1.X) & "," & CStr(WorkspaceLocation.Item1.Y) & "," & CStr(WorkspaceLocation.Item2) & ",")
            FileLine.Append(CStr(UseWorkspaceLocation) & ",")
            FileLine.Append(PresetID)
            Return FileLine.ToString
        End Function
    End Class

#End Region

#Region "LAYER IMPORT RIGHT PANE CHECKBOX IMPLEMENTATION - ALL ITEMS, OR ONLY SELECT ITEMS TO IMPORT/APPLY AND SAVE CONTROL SETTINGS SEPARATELY FROM PROGRAM STATE SAVE"


    'All this gives the user the option to pick individual "big buckets" of objects(i.e. pipes/jct/annotation),
    'These enums correspond to the various layers/attributes contained in layers/layer objects


    ''' <summary>
    ''' Value of attribute in Layer-Layer Object datasets in the LayerType field, and the option number it should refer to.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Enum LayersImportItems
        Numbers = 1
        Names = 2
        Sizes = 3
        Schedules = 4
        Styles = 5
    End Enum

    ''' <summary>
    ''' List of layers to import into the current workspace
    ''' </summary>
    ''' <remarks></remarks>
    Friend ScenariosToImport As List(Of Integer)

    ''' <summary>
    ''' List of objects with which to create (and possibly label?) a layer 'bucket'
    ''' </summary>
    ''' <remarks></remarks>
    Friend ItemsToImport As List(Of Integer)

    ''' <summary>
    ''' If there's a new snapshot to be created during the import process, this is it
    ''' </summary>
    ''' <remarks></remarks>
    Friend NewImportPreset As LayerSnapshot
#End Region

#Region "End of Layer Code"
    Friend VersionNumForLayersImport As Integer
    Private formCancel As CancelForm
    Friend CanShowLayersImportFlyout As Boolean = False
    Friend IsLayersImportFlyoutShown As Boolean = False
    Friend LayersImportInProgress As Boolean = False 'Used in program state saves
    Friend IsOldModel As Boolean = False 'Read directly on MDI_FormMainFile to determine if import assistant should be ignored
    Friend LayersImported As Boolean = False 'Set to true ONLY via import or by opening the assistant with via save prompt with the ignore option clicked
    Friend ClearBeforeImport As Boolean = False
    Friend BackupCreated As Boolean = False
#End Region

End Module
