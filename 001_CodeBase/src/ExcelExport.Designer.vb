<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExcelExport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.C1ToolBar1 = New C1.Win.C1Command.C1ToolBar()
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.tb_ExpandAll = New C1.Win.C1Command.C1Command()
        Me.tb_CollapseAll = New C1.Win.C1Command.C1Command()
        Me.tb_SaveExportTemplate = New C1.Win.C1Command.C1Command()
        Me.tb_LoadExportTemplate = New C1.Win.C1Command.C1Command()
        Me.tb_ExpandAllLink = New C1.Win.C1Command.C1CommandLink()
        Me.tb_CollapseAllLink = New C1.Win.C1Command.C1CommandLink()
        Me.tb_SaveExportTemplateLink = New C1.Win.C1Command.C1CommandLink()
        Me.tb_LoadExportTemplateLink = New C1.Win.C1Command.C1CommandLink()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(130, 436)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 23)
        Me.btnExport.TabIndex = 0
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TreeView1.Location = New System.Drawing.Point(20, 44)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(305, 359)
        Me.TreeView1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(20, 403)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(4)
        Me.Label1.Size = New System.Drawing.Size(45, 21)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Status"
        '
        'C1ToolBar1
        '
        Me.C1ToolBar1.AccessibleName = "Tool Bar"
        Me.C1ToolBar1.AutoSize = False
        Me.C1ToolBar1.CommandHolder = Me.C1CommandHolder1
        Me.C1ToolBar1.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.tb_ExpandAllLink, Me.tb_CollapseAllLink, Me.tb_SaveExportTemplateLink, Me.tb_LoadExportTemplateLink})
        Me.C1ToolBar1.Dock = System.Windows.Forms.DockStyle.Top
        Me.C1ToolBar1.Location = New System.Drawing.Point(20, 20)
        Me.C1ToolBar1.Movable = False
        Me.C1ToolBar1.Name = "C1ToolBar1"
        Me.C1ToolBar1.Size = New System.Drawing.Size(305, 24)
        Me.C1ToolBar1.Text = "C1ToolBar1"
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.tb_ExpandAll)
        Me.C1CommandHolder1.Commands.Add(Me.tb_CollapseAll)
        Me.C1CommandHolder1.Commands.Add(Me.tb_SaveExportTemplate)
        Me.C1CommandHolder1.Commands.Add(Me.tb_LoadExportTemplate)
        Me.C1CommandHolder1.Owner = Me
        '
        'tb_ExpandAll
        '
        Me.tb_ExpandAll.Image = Global.CodeBase.My.Resources.Resources.tb_ExpandAllTree
        Me.tb_ExpandAll.Name = "tb_ExpandAll"
        Me.tb_ExpandAll.ShortcutText = ""
        Me.tb_ExpandAll.Text = "Expand All Children"
        '
        'tb_CollapseAll
        '
        Me.tb_CollapseAll.Image = Global.CodeBase.My.Resources.Resources.tb_CollapseTree
        Me.tb_CollapseAll.Name = "tb_CollapseAll"
        Me.tb_CollapseAll.ShortcutText = ""
        Me.tb_CollapseAll.Text = "Collapse All Children"
        '
        'tb_SaveExportTemplate
        '
        Me.tb_SaveExportTemplate.Image = Global.CodeBase.My.Resources.Resources.renvevia16_download
        Me.tb_SaveExportTemplate.Name = "tb_SaveExportTemplate"
        Me.tb_SaveExportTemplate.ShortcutText = ""
        Me.tb_SaveExportTemplate.Text = "Save Export Template"
        '
        'tb_LoadExportTemplate
        '
        Me.tb_LoadExportTemplate.Image = Global.CodeBase.My.Resources.Resources.renvevia16_upload
        Me.tb_LoadExportTemplate.Name = "tb_LoadExportTemplate"
        Me.tb_LoadExportTemplate.ShortcutText = ""
        Me.tb_LoadExportTemplate.Text = "Load Export Template"
        '
        'tb_ExpandAllLink
        '
        Me.tb_ExpandAllLink.Command = Me.tb_ExpandAll
        '
        'tb_CollapseAllLink
        '
        Me.tb_CollapseAllLink.Command = Me.tb_CollapseAll
        Me.tb_CollapseAllLink.SortOrder = 1
        '
        'tb_SaveExportTemplateLink
        '
        Me.tb_SaveExportTemplateLink.Command = Me.tb_SaveExportTemplate
        Me.tb_SaveExportTemplateLink.Delimiter = True
        Me.tb_SaveExportTemplateLink.SortOrder = 2
        '
        'tb_LoadExportTemplateLink
        '
        Me.tb_LoadExportTemplateLink.Command = Me.tb_LoadExportTemplate
        Me.tb_LoadExportTemplateLink.SortOrder = 3
        '
        'ExcelExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(345, 482)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.C1ToolBar1)
        Me.Controls.Add(Me.btnExport)
        Me.Name = "ExcelExport"
        Me.Padding = New System.Windows.Forms.Padding(20)
        Me.Text = "ExportExcel"
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents C1ToolBar1 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents tb_ExpandAll As C1.Win.C1Command.C1Command
    Friend WithEvents tb_ExpandAllLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_CollapseAll As C1.Win.C1Command.C1Command
    Friend WithEvents tb_SaveExportTemplate As C1.Win.C1Command.C1Command
    Friend WithEvents tb_LoadExportTemplate As C1.Win.C1Command.C1Command
    Friend WithEvents tb_CollapseAllLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_SaveExportTemplateLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_LoadExportTemplateLink As C1.Win.C1Command.C1CommandLink
End Class
