' Wires up events on the output form. The three pipe grids send their mouse-down events to one
' shared handler, a menu item shows the Excel export manager as a modal dialog and then disposes
' it, and a toolbar item resets the zoom to 100 percent. SetUpWarningsTree builds the warnings
' tree with one visible hypertext Messages column and three hidden columns, and the tree's columns
' and message handlers exist only after it runs. Clicking a hyperlink in a message opens a help
' topic by number. Mouse-up and double-click on message text are passed to the tree's own
' mouse-down and double-click handlers.
Imports AFT.RTF
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraPrinting
Imports System.ComponentModel
Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Helpers
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet

Partial Friend Class Output_Form
    Inherits System.Windows.Forms.Form
    'Note: Even though this class only handles Model Summary Output, the class must be partial in order to also contain
    'both OutputPlot and Text Output code

    Private Sub GRD_PipeComposition_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeComposition.MouseDown
        Global_MouseDown(sender, e)
    End Sub

    Private Sub GRD_PipeConstraints_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeConstraints.MouseDown
        Global_MouseDown(sender, e)
    End Sub

    Private Sub GRD_PipeDBSource_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeDBSource.MouseDown
        Global_MouseDown(sender, e)
    End Sub

    Private Sub mExcelManage_Click(sender As Object, e As EventArgs) Handles mExcelManage.Click

        Dim ExcelExportManual As ExcelExportManager_Form

        ExcelExportManual = New ExcelExportManager_Form

        ' SetInitialInfo is called before the dialog is shown, so the form is filled in when it
        ' appears.
        ExcelExportManual.SetInitialInfo()
        ExcelExportManual.StartPosition = FormStartPosition.CenterScreen
        ' ShowDialog blocks until the manager closes, so the disposal below runs only after the
        ' user has finished with it.
        ExcelExportManual.ShowDialog(Me)
        '.Close() not actually required, DisposeControls will remove the form from memory
        CommonControls.DisposeControls(ExcelExportManual)

    End Sub

    Private Sub tb_Zoom100_ItemClick(sender As Object, e As ItemClickEventArgs) Handles tb_Zoom100.ItemClick
        tb_ZoomGlobalTrack.EditValue = 100
        ' The handler is called directly with Nothing for both sender and event args, so the zoom
        ' goes through the same path as moving the slider.
        tb_ZoomGlobalTrack_ValueChanged(Nothing, Nothing)
    End Sub

    Private Sub AftLabelPoweredBy1_ItemClick(sender As Object, e As ItemClickEventArgs) Handles AftLabelPoweredBy1.ItemClick
        Process.Start("https://www.vendor.example/product")
    End Sub

    Friend Sub SetUpWarningsTree()
        ' BeginInit and EndInit wrap all the column and option changes so the tree applies them
        ' together.
        TREE_Warnings.BeginInit()

        Dim Messages = TREE_Warnings.Columns.AddVisible("Messages")
        Dim Type = TREE_Warnings.Columns.AddVisible("Type")
        Dim ID = TREE_Warnings.Columns.AddVisible("ID")
        Dim Scenario = TREE_Warnings.Columns.AddVisible("Scenario")

        TREE_Warnings.AutoFillColumn = Messages 'Set the autofill column to only column visible
        TREE_Warnings.OptionsSelection.UseIndicatorForSelection = False
        TREE_Warnings.OptionsSelection.EnableAppearanceFocusedRow = False
        TREE_Warnings.OptionsView.ShowIndicator = False
        TREE_Warnings.OptionsView.AutoWidth = False
        TREE_Warnings.OptionsMenu.EnableColumnMenu = False
        TREE_Warnings.OptionsView.ShowHorzLines = False
        TREE_Warnings.OptionsView.ShowVertLines = False

        ' The hypertext label draws HTML in Messages cells and raises OpenHyperlink when a link is
        ' clicked.
        Dim TreeHyperLinkText As New DevExpress.XtraEditors.Repository.RepositoryItemHypertextLabel()

        Messages.ColumnEdit = TreeHyperLinkText
        Messages.ColumnEdit.AllowHtmlDraw = DefaultBoolean.True

        AddHandler TreeHyperLinkText.OpenHyperlink, AddressOf TreeHyperLinkClick
        AddHandler TreeHyperLinkText.MouseUp, AddressOf WarningMouseUp
        AddHandler TreeHyperLinkText.DoubleClick, AddressOf WarningDoubleClick

        ' This loop runs before the three columns are hidden, so the hidden columns also become
        ' read-only and cannot be sorted, moved or filtered.
        For Each Column As DevExpress.XtraTreeList.Columns.TreeListColumn In TREE_Warnings.Columns
            Column.OptionsColumn.AllowSort = False
            Column.OptionsColumn.ReadOnly = True
            Column.OptionsColumn.AllowMove = False
            Column.OptionsColumn.AllowMoveToCustomizationForm = False
            Column.OptionsFilter.AllowFilter = False
        Next

        Type.Visible = False
        ID.Visible = False
        Scenario.Visible = False

        TREE_Warnings.EndInit()

    End Sub

    Private Sub TreeHyperLinkClick(sender As Object, e As DevExpress.Utils.OpenHyperlinkEventArgs)
        ' CInt converts the link text to a help topic number, so a link that is not numeric throws
        ' InvalidCastException here.
        Call HelpSource.AFTHelp(CInt(DirectCast(e, DevExpress.Utils.HyperlinkClickEventArgs).Link)).OpenHelpFile()
    End Sub

    Private Sub WarningMouseUp(sender As Object, e As MouseEventArgs)
        'GO NAVIGATION
        Call TREE_Warnings_MouseDown(sender, e)
        ' Focus is cleared after the mouse-down handler runs, so no row stays focused.
        TREE_Warnings.FocusedNode = Nothing
    End Sub

    Private Sub WarningDoubleClick(sender As Object, e As MouseEventArgs)
        'Alternate go navigation
        Call TREE_Warnings_DoubleClick(sender, e)
    End Sub

End Class
