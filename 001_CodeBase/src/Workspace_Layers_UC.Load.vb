' Sets up the layers control on first load by styling the layer tree, fonts and captions, opening
' the second top tab with headers hidden, and possibly showing the import flyout, all while
' LoadFlag is raised.
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList.Columns
Partial Public Class Workspace_Layers_UC
    Inherits DevExpress.XtraEditors.XtraUserControl

    Private Sub Workspace_Layers_UC_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        LoadFlag = True
        ' Keeps the selected layer highlighted when the tree loses focus by reusing the
        ' focused-row appearance.
        TreeList_Layer.Appearance.HideSelectionRow.Assign(TreeList_Layer.ViewInfo.PaintAppearance.FocusedRow)
        ' This setting is global, so it affects every DevExpress control in the application.
        DevExpress.XtraEditors.WindowsFormsSettings.AllowHoverAnimation = DevExpress.Utils.DefaultBoolean.False
        CodeBase.CommonControls.SetFonts(Me)

        If GetAppNumber("") = appNumbers.appNumberImpulse Or GetAppNumber("") = appNumbers.appNumberXStream Then
            bbNewColorMapAnimation.Caption = "Color Map/Animation"
        End If
        TabTop.ShowTabHeader = DevExpress.Utils.DefaultBoolean.False
        TabTop.SelectedTabPageIndex = 1
        If CanShowLayersImportFlyout Then
            ShowImportInfoFlyout()
        End If
        LoadFlag = False
    End Sub
End Class
