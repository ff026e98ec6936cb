Imports DevExpress.XtraTreeList.Nodes

''' <summary>
''' The Show/Hide Annotations section of the layer setup: the model's annotations, checked when the
''' layer shows them (the Visible flag of the layer's annotation rows). Checking or unchecking one
''' stores the flag and applies the layers to the workspace again.
''' </summary>
Public Class WorkspaceLayers_Annotations_UC

    ''' <summary>
    ''' True while the list is filled from code, so ItemCheck does not write back.
    ''' </summary>
    Private LoadFlag As Boolean = True

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub Me_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CodeBase.CommonControls.SetFonts(Me)
    End Sub

    Private _CurrentLayerRow As Workspace_Layers_DS.LayerRow
    Friend Property CurrentLayerRow As Workspace_Layers_DS.LayerRow
        Get
            Return _CurrentLayerRow
        End Get
        Set(value As Workspace_Layers_DS.LayerRow)
            _CurrentLayerRow = value
        End Set
    End Property

    ''' <summary>
    ''' Lists the annotations by ID, text and name, checked where the layer's row for the
    ''' annotation is visible.
    ''' </summary>
    Friend Sub SettingsLoad(ByVal LayerNode As TreeListNode)
        LoadFlag = True
        CurrentLayerRow = DirectCast(LayerNode.Tag, Workspace_Layers_DS.LayerRow)

        LST_Annotations.BindStart()
        For AnnotationIndex As Integer = 1 To AnnotationMgr.NumAnnotations
            With AnnotationMgr(AnnotationIndex)
                Dim Caption As String = ToSTR(.ID)
                If Len(Trim(.Text)) > 0 Then Caption = Caption & "  " & Trim(.Text)
                If Len(Trim(.Name)) > 0 Then Caption = Caption & "  (" & Trim(.Name) & ")"
                LST_Annotations.AFTListAdd(Caption, .ID)
            End With
        Next AnnotationIndex
        LST_Annotations.BindEnd()

        For Index As Integer = 0 To LST_Annotations.AFTList.Count - 1
            Dim ObjRow As Workspace_Layers_DS.LayerObjectRow = WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(CurrentLayerRow.LayerID, objtypesEnum.objtypeAnnotation, LST_Annotations.AFTList(Index).Value)
            LST_Annotations.SetItemChecked(Index, ObjRow IsNot Nothing AndAlso ObjRow.Visible)
        Next Index
        LoadFlag = False
    End Sub

    Private Sub LST_Annotations_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_Annotations.ItemCheck
        If LoadFlag Or CurrentLayerRow Is Nothing Then Exit Sub

        Dim ObjRow As Workspace_Layers_DS.LayerObjectRow = WorkspaceLayersDS.LayerObject.FindByLayerIDLayerObjectTypeLayerObjectTag(CurrentLayerRow.LayerID, objtypesEnum.objtypeAnnotation, LST_Annotations.AFTList(e.Index).Value)
        If ObjRow Is Nothing Then Exit Sub
        ObjRow.Visible = (e.NewValue = CheckState.Checked)
        ApplyPipeAndJunctionLayers()
    End Sub

End Class
