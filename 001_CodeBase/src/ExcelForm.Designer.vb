<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ExcelForm
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
    Public WithEvents GRD_ExportObjs As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents TAB_Components As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Specs As C1.Win.C1Command.C1DockingTab

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExcelForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TAB_Specs = New C1.Win.C1Command.C1DockingTab
        Me.TAB_Components = New C1.Win.C1Command.C1DockingTabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SpreadsheetControl1 = New DevExpress.XtraSpreadsheet.SpreadsheetControl
        Me.C1ToolBar1 = New C1.Win.C1Command.C1ToolBar
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder
        Me.tb_Ex_NewLink = New C1.Win.C1Command.C1Command
        Me.tb_Ex_DuplicateLink = New C1.Win.C1Command.C1Command
        Me.tb_Ex_DeleteLink = New C1.Win.C1Command.C1Command
        Me.tb_Ex_DeleteAllLinks = New C1.Win.C1Command.C1Command
        Me.tb_ex_export = New C1.Win.C1Command.C1Command
        Me.tb_ex_Path = New C1.Win.C1Command.C1Command
        Me.C1CommandLink5 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink6 = New C1.Win.C1Command.C1CommandLink
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.GRD_ExportObjs = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.CMB_ComponentEditor = New System.Windows.Forms.ComboBox
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mVariables = New System.Windows.Forms.ToolStripMenuItem
        Me.mComponents = New System.Windows.Forms.ToolStripMenuItem
        Me.mNumericalControl = New System.Windows.Forms.ToolStripMenuItem
        Me.mAllParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.tsb_Graph_Results = New C1.Win.C1Command.C1ToolBar
        Me.tb_Ex_NewLinkLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Ex_DuplicateLinkLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Ex_DeleteLinkLink = New C1.Win.C1Command.C1CommandLink
        Me.tb_Ex_DeleteAllLinksLink = New C1.Win.C1Command.C1CommandLink
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_Components.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_ExportObjs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mEditGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'TAB_Specs
        '
        Me.TAB_Specs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TAB_Specs.Controls.Add(Me.TAB_Components)
        Me.TAB_Specs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_Specs.Location = New System.Drawing.Point(0, 24)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.ShowSingleTab = False
        Me.TAB_Specs.Size = New System.Drawing.Size(484, 347)
        Me.TAB_Specs.TabIndex = 5
        Me.TAB_Specs.TabsSpacing = 0
        Me.TAB_Specs.TabStyle = CType(2, C1.Win.C1Command.TabStyleEnum)
        Me.TAB_Specs.VisualStyle = CType(12, C1.Win.C1Command.VisualStyle)
        Me.TAB_Specs.VisualStyleBase = CType(12, C1.Win.C1Command.VisualStyle)
        '
        'TAB_Components
        '
        Me.TAB_Components.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Components.Controls.Add(Me.Panel1)
        Me.TAB_Components.Controls.Add(Me.Splitter1)
        Me.TAB_Components.Controls.Add(Me.GRD_ExportObjs)
        Me.TAB_Components.Controls.Add(Me.CMB_ComponentEditor)
        Me.TAB_Components.Location = New System.Drawing.Point(0, 1)
        Me.TAB_Components.Name = "TAB_Components"
        Me.TAB_Components.Size = New System.Drawing.Size(484, 346)
        Me.TAB_Components.TabIndex = 0
        Me.TAB_Components.Text = "Export"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.SpreadsheetControl1)
        Me.Panel1.Controls.Add(Me.C1ToolBar1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 170)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(484, 176)
        Me.Panel1.TabIndex = 137
        '
        'SpreadsheetControl1
        '
        Me.SpreadsheetControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpreadsheetControl1.Location = New System.Drawing.Point(0, 24)
        Me.SpreadsheetControl1.Name = "SpreadsheetControl1"
        Me.SpreadsheetControl1.Size = New System.Drawing.Size(484, 152)
        Me.SpreadsheetControl1.TabIndex = 135
        Me.SpreadsheetControl1.Text = "SpreadsheetControl1"
        '
        'C1ToolBar1
        '
        Me.C1ToolBar1.AccessibleName = "Tool Bar"
        Me.C1ToolBar1.AutoSize = False
        Me.C1ToolBar1.CommandHolder = Me.C1CommandHolder1
        Me.C1ToolBar1.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink5, Me.C1CommandLink6})
        Me.C1ToolBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.C1ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.C1ToolBar1.Movable = False
        Me.C1ToolBar1.Name = "C1ToolBar1"
        Me.C1ToolBar1.Size = New System.Drawing.Size(484, 24)
        Me.C1ToolBar1.Text = "tsb_GraphResults"
        Me.C1ToolBar1.VisualStyle = CType(13, C1.Win.C1Command.VisualStyle)
        Me.C1ToolBar1.VisualStyleBase = CType(13, C1.Win.C1Command.VisualStyle)
        Me.C1ToolBar1.Wrap = True
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.tb_Ex_NewLink)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Ex_DuplicateLink)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Ex_DeleteLink)
        Me.C1CommandHolder1.Commands.Add(Me.tb_Ex_DeleteAllLinks)
        Me.C1CommandHolder1.Commands.Add(Me.tb_ex_export)
        Me.C1CommandHolder1.Commands.Add(Me.tb_ex_Path)
        Me.C1CommandHolder1.Owner = Me
        '
        'tb_Ex_NewLink
        '
        Me.tb_Ex_NewLink.Image = CType(resources.GetObject("tb_Ex_NewLink.Image"), System.Drawing.Image)
        Me.tb_Ex_NewLink.Name = "tb_Ex_NewLink"
        Me.tb_Ex_NewLink.ShortcutText = ""
        Me.tb_Ex_NewLink.Text = "New Link"
        '
        'tb_Ex_DuplicateLink
        '
        Me.tb_Ex_DuplicateLink.Image = CType(resources.GetObject("tb_Ex_DuplicateLink.Image"), System.Drawing.Image)
        Me.tb_Ex_DuplicateLink.Name = "tb_Ex_DuplicateLink"
        Me.tb_Ex_DuplicateLink.ShortcutText = ""
        Me.tb_Ex_DuplicateLink.Text = "Duplicate Link"
        '
        'tb_Ex_DeleteLink
        '
        Me.tb_Ex_DeleteLink.Image = CType(resources.GetObject("tb_Ex_DeleteLink.Image"), System.Drawing.Image)
        Me.tb_Ex_DeleteLink.Name = "tb_Ex_DeleteLink"
        Me.tb_Ex_DeleteLink.ShortcutText = ""
        Me.tb_Ex_DeleteLink.Text = "Delete Link"
        '
        'tb_Ex_DeleteAllLinks
        '
        Me.tb_Ex_DeleteAllLinks.Image = CType(resources.GetObject("tb_Ex_DeleteAllLinks.Image"), System.Drawing.Image)
        Me.tb_Ex_DeleteAllLinks.Name = "tb_Ex_DeleteAllLinks"
        Me.tb_Ex_DeleteAllLinks.ShortcutText = ""
        Me.tb_Ex_DeleteAllLinks.Text = "Delete All Links"
        '
        'tb_ex_export
        '
        Me.tb_ex_export.Name = "tb_ex_export"
        Me.tb_ex_export.ShortcutText = ""
        Me.tb_ex_export.Text = "Export"
        '
        'tb_ex_Path
        '
        Me.tb_ex_Path.Name = "tb_ex_Path"
        Me.tb_ex_Path.ShortcutText = ""
        Me.tb_ex_Path.Text = "Workbook Path: C:\Excel\workbook.xls"
        '
        'C1CommandLink5
        '
        Me.C1CommandLink5.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink5.Command = Me.tb_ex_Path
        Me.C1CommandLink5.Delimiter = True
        '
        'C1CommandLink6
        '
        Me.C1CommandLink6.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text
        Me.C1CommandLink6.Command = Me.tb_ex_export
        Me.C1CommandLink6.Delimiter = True
        Me.C1CommandLink6.SortOrder = 1
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 167)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(484, 3)
        Me.Splitter1.TabIndex = 136
        Me.Splitter1.TabStop = False
        '
        'GRD_ExportObjs
        '
        Me.GRD_ExportObjs.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_ExportObjs.AutoResize = True
        Me.GRD_ExportObjs.BorderStyle = CType(3, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.GRD_ExportObjs.ColumnInfo = resources.GetString("GRD_ExportObjs.ColumnInfo")
        Me.GRD_ExportObjs.Dock = System.Windows.Forms.DockStyle.Top
        Me.GRD_ExportObjs.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_ExportObjs.EditOptions = CType(106, C1.Win.C1FlexGrid.EditFlags)
        Me.GRD_ExportObjs.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.flexExNone
        Me.GRD_ExportObjs.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GRD_ExportObjs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GRD_ExportObjs.GridColorFixed = System.Drawing.Color.Black
        Me.GRD_ExportObjs.Location = New System.Drawing.Point(0, 0)
        Me.GRD_ExportObjs.Name = "GRD_ExportObjs"
        Me.GRD_ExportObjs.NodeClosedPicture = Nothing
        Me.GRD_ExportObjs.NodeOpenPicture = Nothing
        Me.GRD_ExportObjs.OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarNone
        Me.GRD_ExportObjs.OutlineCol = 0
        Me.GRD_ExportObjs.Rows = 101
        Me.GRD_ExportObjs.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.ShowScrollTips
        Me.GRD_ExportObjs.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionListBox
        Me.GRD_ExportObjs.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_ExportObjs.ShowErrors = True
        Me.GRD_ExportObjs.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_ExportObjs.Size = New System.Drawing.Size(484, 167)
        Me.GRD_ExportObjs.StyleInfo = resources.GetString("GRD_ExportObjs.StyleInfo")
        Me.GRD_ExportObjs.TabIndex = 12
        Me.GRD_ExportObjs.Tree.Column = 0
        Me.GRD_ExportObjs.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None
        Me.GRD_ExportObjs.TreeColor = System.Drawing.Color.DarkGray
        '
        'CMB_ComponentEditor
        '
        Me.CMB_ComponentEditor.FormattingEnabled = True
        Me.CMB_ComponentEditor.Location = New System.Drawing.Point(468, 67)
        Me.CMB_ComponentEditor.Name = "CMB_ComponentEditor"
        Me.CMB_ComponentEditor.Size = New System.Drawing.Size(137, 21)
        Me.CMB_ComponentEditor.TabIndex = 134
        '
        'mEditGrid
        '
        Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mVariables, Me.mComponents, Me.mNumericalControl, Me.mAllParameters})
        Me.mEditGrid.Name = "ContextMenuStrip1"
        Me.mEditGrid.Size = New System.Drawing.Size(173, 92)
        '
        'mVariables
        '
        Me.mVariables.Image = My.Resources.Resources.aft16_Paste
        Me.mVariables.Name = "mVariables"
        Me.mVariables.Size = New System.Drawing.Size(172, 22)
        Me.mVariables.Text = "Variables"
        '
        'mComponents
        '
        Me.mComponents.Image = My.Resources.Resources.aft16_Eraser_2
        Me.mComponents.Name = "mComponents"
        Me.mComponents.Size = New System.Drawing.Size(172, 22)
        Me.mComponents.Text = "Components"
        '
        'mNumericalControl
        '
        Me.mNumericalControl.Name = "mNumericalControl"
        Me.mNumericalControl.Size = New System.Drawing.Size(172, 22)
        Me.mNumericalControl.Text = "Numerical Control"
        '
        'mAllParameters
        '
        Me.mAllParameters.Image = My.Resources.Resources.aft16_Copy
        Me.mAllParameters.Name = "mAllParameters"
        Me.mAllParameters.Size = New System.Drawing.Size(172, 22)
        Me.mAllParameters.Text = "All Parameters"
        '
        'tsb_Graph_Results
        '
        Me.tsb_Graph_Results.AccessibleName = "Tool Bar"
        Me.tsb_Graph_Results.AutoSize = False
        Me.tsb_Graph_Results.CommandHolder = Me.C1CommandHolder1
        Me.tsb_Graph_Results.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_Ex_NewLinkLink, Me.tb_Ex_DuplicateLinkLink, Me.tb_Ex_DeleteLinkLink, Me.tb_Ex_DeleteAllLinksLink})
        Me.tsb_Graph_Results.Dock = System.Windows.Forms.DockStyle.Top
        Me.tsb_Graph_Results.Location = New System.Drawing.Point(0, 0)
        Me.tsb_Graph_Results.Movable = False
        Me.tsb_Graph_Results.Name = "tsb_Graph_Results"
        Me.tsb_Graph_Results.Size = New System.Drawing.Size(484, 24)
        Me.tsb_Graph_Results.Text = "tsb_GraphResults"
        Me.tsb_Graph_Results.VisualStyle = CType(13, C1.Win.C1Command.VisualStyle)
        Me.tsb_Graph_Results.VisualStyleBase = CType(13, C1.Win.C1Command.VisualStyle)
        Me.tsb_Graph_Results.Wrap = True
        '
        'tb_Ex_NewLinkLink
        '
        Me.tb_Ex_NewLinkLink.ButtonLook = CType((C1.Win.C1Command.ButtonLookFlags.Image Or C1.Win.C1Command.ButtonLookFlags.Text), C1.Win.C1Command.ButtonLookFlags)
        Me.tb_Ex_NewLinkLink.Command = Me.tb_Ex_NewLink
        '
        'tb_Ex_DuplicateLinkLink
        '
        Me.tb_Ex_DuplicateLinkLink.ButtonLook = CType((C1.Win.C1Command.ButtonLookFlags.Image Or C1.Win.C1Command.ButtonLookFlags.Text), C1.Win.C1Command.ButtonLookFlags)
        Me.tb_Ex_DuplicateLinkLink.Command = Me.tb_Ex_DuplicateLink
        Me.tb_Ex_DuplicateLinkLink.SortOrder = 1
        '
        'tb_Ex_DeleteLinkLink
        '
        Me.tb_Ex_DeleteLinkLink.ButtonLook = CType((C1.Win.C1Command.ButtonLookFlags.Image Or C1.Win.C1Command.ButtonLookFlags.Text), C1.Win.C1Command.ButtonLookFlags)
        Me.tb_Ex_DeleteLinkLink.Command = Me.tb_Ex_DeleteLink
        Me.tb_Ex_DeleteLinkLink.SortOrder = 2
        '
        'tb_Ex_DeleteAllLinksLink
        '
        Me.tb_Ex_DeleteAllLinksLink.ButtonLook = CType((C1.Win.C1Command.ButtonLookFlags.Image Or C1.Win.C1Command.ButtonLookFlags.Text), C1.Win.C1Command.ButtonLookFlags)
        Me.tb_Ex_DeleteAllLinksLink.Command = Me.tb_Ex_DeleteAllLinks
        Me.tb_Ex_DeleteAllLinksLink.SortOrder = 3
        '
        'ExcelForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(484, 371)
        Me.Controls.Add(Me.TAB_Specs)
        Me.Controls.Add(Me.tsb_Graph_Results)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ExcelForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Excel Link Manager"
        Me.TopMost = True
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Specs.ResumeLayout(False)
        Me.TAB_Components.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_ExportObjs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mEditGrid.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mVariables As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mNumericalControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAllParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMB_ComponentEditor As System.Windows.Forms.ComboBox
    Friend WithEvents tsb_Graph_Results As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents tb_Ex_NewLink As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Ex_DuplicateLink As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Ex_DeleteLink As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Ex_DeleteAllLinks As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Ex_NewLinkLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Ex_DuplicateLinkLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Ex_DeleteLinkLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_Ex_DeleteAllLinksLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_ex_export As C1.Win.C1Command.C1Command
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tb_ex_Path As C1.Win.C1Command.C1Command
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents SpreadsheetControl1 As DevExpress.XtraSpreadsheet.SpreadsheetControl
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents C1ToolBar1 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandLink5 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink6 As C1.Win.C1Command.C1CommandLink
End Class
