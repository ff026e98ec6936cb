''' <summary>
''' A small window of quick information that the Layers panel opens from its help button and its
''' tooltip link (formUsageFromLayers): the model's layers in their order, each with its category
''' and whether it is shown and editable. It stays open beside the workspace until closed.
''' </summary>
Friend Class General_DropdownInfo_Form
    Inherits System.Windows.Forms.Form

    Friend Enum formUsageEnum
        formUsageFromLayers
    End Enum

    Private ReadOnly FormUsage As formUsageEnum
    Private WithEvents LST_Info As New ListView
    Private WithEvents BTN_Close As New Button

    Public Sub New(ByVal Usage As formUsageEnum)
        FormUsage = Usage
        Text = "Layers"
        FormBorderStyle = FormBorderStyle.SizableToolWindow
        StartPosition = FormStartPosition.CenterParent
        Size = New Size(420, 300)
        ShowInTaskbar = False
        LST_Info.Dock = DockStyle.Fill
        LST_Info.View = View.Details
        LST_Info.FullRowSelect = True
        LST_Info.Columns.Add("Layer", 180)
        LST_Info.Columns.Add("Category", 110)
        LST_Info.Columns.Add("Shown", 50)
        LST_Info.Columns.Add("Editable", 60)
        BTN_Close.Text = "Close"
        BTN_Close.Dock = DockStyle.Bottom
        Controls.Add(LST_Info)
        Controls.Add(BTN_Close)
        CancelButton = BTN_Close
    End Sub

    Private Sub General_DropdownInfo_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CommonControls.SetFonts(Me)
        Select Case FormUsage
            Case formUsageEnum.formUsageFromLayers
                For Each Row As System.Data.DataRow In WorkspaceLayersDS.Layer.Select("", "layersort asc")
                    Dim Layer As Workspace_Layers_DS.LayerRow = CType(Row, Workspace_Layers_DS.LayerRow)
                    Dim Item As New ListViewItem(Layer.LayerName)
                    Item.SubItems.Add(CType(Layer.LayerCategory, LayerCategoryEnum).ToString)
                    Item.SubItems.Add(If(Layer.LayerVisible, "Yes", "No"))
                    Item.SubItems.Add(If(Layer.LayerEditable, "Yes", "No"))
                    LST_Info.Items.Add(Item)
                Next
        End Select
    End Sub

    Private Sub BTN_Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Close.Click
        Close()
    End Sub

End Class
