<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsWkspGrid
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.FRM_DrawingGuides = New System.Windows.Forms.GroupBox
        Me.CHK_SnapToGrid = New System.Windows.Forms.CheckBox
        Me.CHK_Orthogonal = New System.Windows.Forms.CheckBox
        Me.FRM_Grid = New System.Windows.Forms.GroupBox
        Me.CHK_ShowGrid = New System.Windows.Forms.CheckBox
        Me.FRM_GridSize = New System.Windows.Forms.GroupBox
        Me.OPT_Grid_Medium = New System.Windows.Forms.RadioButton
        Me.OPT_Grid_Coarse = New System.Windows.Forms.RadioButton
        Me.OPT_Grid_Fine = New System.Windows.Forms.RadioButton
        Me.FRM_ShowGrid = New System.Windows.Forms.GroupBox
        Me.CMB_GridStyle = New AFTComboBox
        Me.LBL_Sample_GridLine = New System.Windows.Forms.Label
        Me.LBL_GridStyle = New System.Windows.Forms.Label
        Me.CHK_UseGrid = New System.Windows.Forms.CheckBox
        Me.FRM_DrawingGuides.SuspendLayout()
        Me.FRM_Grid.SuspendLayout()
        Me.FRM_GridSize.SuspendLayout()
        Me.FRM_ShowGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_DrawingGuides
        '
        Me.FRM_DrawingGuides.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DrawingGuides.Controls.Add(Me.CHK_SnapToGrid)
        Me.FRM_DrawingGuides.Controls.Add(Me.CHK_Orthogonal)
        Me.FRM_DrawingGuides.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_DrawingGuides.Location = New System.Drawing.Point(18, 210)
        Me.FRM_DrawingGuides.Name = "FRM_DrawingGuides"
        Me.FRM_DrawingGuides.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_DrawingGuides.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_DrawingGuides.Size = New System.Drawing.Size(206, 82)
        Me.FRM_DrawingGuides.TabIndex = 53
        Me.FRM_DrawingGuides.TabStop = False
        Me.FRM_DrawingGuides.Text = "Grid Options"
        '
        'CHK_SnapToGrid
        '
        Me.CHK_SnapToGrid.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_SnapToGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_SnapToGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_SnapToGrid.Location = New System.Drawing.Point(10, 26)
        Me.CHK_SnapToGrid.Name = "CHK_SnapToGrid"
        Me.CHK_SnapToGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_SnapToGrid.Size = New System.Drawing.Size(187, 20)
        Me.CHK_SnapToGrid.TabIndex = 54
        Me.CHK_SnapToGrid.Text = "Snap Objects To Grid"
        Me.CHK_SnapToGrid.UseVisualStyleBackColor = False
        '
        'CHK_Orthogonal
        '
        Me.CHK_Orthogonal.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Orthogonal.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Orthogonal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Orthogonal.Location = New System.Drawing.Point(10, 52)
        Me.CHK_Orthogonal.Name = "CHK_Orthogonal"
        Me.CHK_Orthogonal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Orthogonal.Size = New System.Drawing.Size(187, 20)
        Me.CHK_Orthogonal.TabIndex = 53
        Me.CHK_Orthogonal.Text = "Orthogonal Drawing"
        Me.CHK_Orthogonal.UseVisualStyleBackColor = False
        '
        'FRM_Grid
        '
        Me.FRM_Grid.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Grid.Controls.Add(Me.CHK_ShowGrid)
        Me.FRM_Grid.Controls.Add(Me.FRM_DrawingGuides)
        Me.FRM_Grid.Controls.Add(Me.FRM_GridSize)
        Me.FRM_Grid.Controls.Add(Me.FRM_ShowGrid)
        Me.FRM_Grid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Grid.Location = New System.Drawing.Point(20, 20)
        Me.FRM_Grid.Name = "FRM_Grid"
        Me.FRM_Grid.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Grid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Grid.Size = New System.Drawing.Size(244, 306)
        Me.FRM_Grid.TabIndex = 56
        Me.FRM_Grid.TabStop = False
        '
        'CHK_ShowGrid
        '
        Me.CHK_ShowGrid.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ShowGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ShowGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ShowGrid.Location = New System.Drawing.Point(29, 122)
        Me.CHK_ShowGrid.Name = "CHK_ShowGrid"
        Me.CHK_ShowGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ShowGrid.Size = New System.Drawing.Size(86, 17)
        Me.CHK_ShowGrid.TabIndex = 61
        Me.CHK_ShowGrid.Text = "Show Grid"
        Me.CHK_ShowGrid.UseVisualStyleBackColor = False
        '
        'FRM_GridSize
        '
        Me.FRM_GridSize.Controls.Add(Me.OPT_Grid_Medium)
        Me.FRM_GridSize.Controls.Add(Me.OPT_Grid_Coarse)
        Me.FRM_GridSize.Controls.Add(Me.OPT_Grid_Fine)
        Me.FRM_GridSize.Location = New System.Drawing.Point(18, 25)
        Me.FRM_GridSize.Name = "FRM_GridSize"
        Me.FRM_GridSize.Size = New System.Drawing.Size(206, 92)
        Me.FRM_GridSize.TabIndex = 62
        Me.FRM_GridSize.TabStop = False
        Me.FRM_GridSize.Text = "Grid Size"
        '
        'OPT_Grid_Medium
        '
        Me.OPT_Grid_Medium.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Grid_Medium.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Grid_Medium.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Grid_Medium.Location = New System.Drawing.Point(16, 39)
        Me.OPT_Grid_Medium.Name = "OPT_Grid_Medium"
        Me.OPT_Grid_Medium.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Grid_Medium.Size = New System.Drawing.Size(62, 20)
        Me.OPT_Grid_Medium.TabIndex = 58
        Me.OPT_Grid_Medium.TabStop = True
        Me.OPT_Grid_Medium.Tag = "2"
        Me.OPT_Grid_Medium.Text = "&Medium"
        Me.OPT_Grid_Medium.UseVisualStyleBackColor = False
        '
        'OPT_Grid_Coarse
        '
        Me.OPT_Grid_Coarse.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Grid_Coarse.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Grid_Coarse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Grid_Coarse.Location = New System.Drawing.Point(16, 61)
        Me.OPT_Grid_Coarse.Name = "OPT_Grid_Coarse"
        Me.OPT_Grid_Coarse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Grid_Coarse.Size = New System.Drawing.Size(62, 20)
        Me.OPT_Grid_Coarse.TabIndex = 59
        Me.OPT_Grid_Coarse.TabStop = True
        Me.OPT_Grid_Coarse.Tag = "3"
        Me.OPT_Grid_Coarse.Text = "Coa&rse"
        Me.OPT_Grid_Coarse.UseVisualStyleBackColor = False
        '
        'OPT_Grid_Fine
        '
        Me.OPT_Grid_Fine.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Grid_Fine.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Grid_Fine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Grid_Fine.Location = New System.Drawing.Point(16, 17)
        Me.OPT_Grid_Fine.Name = "OPT_Grid_Fine"
        Me.OPT_Grid_Fine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Grid_Fine.Size = New System.Drawing.Size(62, 20)
        Me.OPT_Grid_Fine.TabIndex = 57
        Me.OPT_Grid_Fine.TabStop = True
        Me.OPT_Grid_Fine.Tag = "1"
        Me.OPT_Grid_Fine.Text = "&Fine"
        Me.OPT_Grid_Fine.UseVisualStyleBackColor = False
        '
        'FRM_ShowGrid
        '
        Me.FRM_ShowGrid.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ShowGrid.Controls.Add(Me.CMB_GridStyle)
        Me.FRM_ShowGrid.Controls.Add(Me.LBL_Sample_GridLine)
        Me.FRM_ShowGrid.Controls.Add(Me.LBL_GridStyle)
        Me.FRM_ShowGrid.Enabled = False
        Me.FRM_ShowGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ShowGrid.Location = New System.Drawing.Point(18, 123)
        Me.FRM_ShowGrid.Name = "FRM_ShowGrid"
        Me.FRM_ShowGrid.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ShowGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ShowGrid.Size = New System.Drawing.Size(206, 80)
        Me.FRM_ShowGrid.TabIndex = 60
        Me.FRM_ShowGrid.TabStop = False
        '
        'CMB_GridStyle
        '
        Me.CMB_GridStyle.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_GridStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_GridStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_GridStyle.Enabled = False
        Me.CMB_GridStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_GridStyle.Location = New System.Drawing.Point(90, 25)
        Me.CMB_GridStyle.Name = "CMB_GridStyle"
        Me.CMB_GridStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_GridStyle.Size = New System.Drawing.Size(107, 21)
        Me.CMB_GridStyle.TabIndex = 63
        '
        'LBL_Sample_GridLine
        '
        Me.LBL_Sample_GridLine.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Sample_GridLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Sample_GridLine.Enabled = False
        Me.LBL_Sample_GridLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Sample_GridLine.Location = New System.Drawing.Point(10, 54)
        Me.LBL_Sample_GridLine.Name = "LBL_Sample_GridLine"
        Me.LBL_Sample_GridLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Sample_GridLine.Size = New System.Drawing.Size(57, 17)
        Me.LBL_Sample_GridLine.TabIndex = 64
        Me.LBL_Sample_GridLine.Text = "Sample:"
        '
        'LBL_GridStyle
        '
        Me.LBL_GridStyle.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_GridStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GridStyle.Enabled = False
        Me.LBL_GridStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GridStyle.Location = New System.Drawing.Point(10, 29)
        Me.LBL_GridStyle.Name = "LBL_GridStyle"
        Me.LBL_GridStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GridStyle.Size = New System.Drawing.Size(86, 18)
        Me.LBL_GridStyle.TabIndex = 62
        Me.LBL_GridStyle.Text = "Grid &Line Style:"
        '
        'CHK_UseGrid
        '
        Me.CHK_UseGrid.AutoSize = True
        Me.CHK_UseGrid.Location = New System.Drawing.Point(31, 18)
        Me.CHK_UseGrid.Name = "CHK_UseGrid"
        Me.CHK_UseGrid.Size = New System.Drawing.Size(125, 17)
        Me.CHK_UseGrid.TabIndex = 57
        Me.CHK_UseGrid.Text = "Use Workspace Grid"
        Me.CHK_UseGrid.UseVisualStyleBackColor = True
        '
        'OptionsWkspGrid
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.CHK_UseGrid)
        Me.Controls.Add(Me.FRM_Grid)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "OptionsWkspGrid"
        Me.Size = New System.Drawing.Size(383, 439)
        Me.FRM_DrawingGuides.ResumeLayout(False)
        Me.FRM_Grid.ResumeLayout(False)
        Me.FRM_GridSize.ResumeLayout(False)
        Me.FRM_ShowGrid.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents FRM_DrawingGuides As System.Windows.Forms.GroupBox
    Public WithEvents CHK_SnapToGrid As System.Windows.Forms.CheckBox
    Public WithEvents CHK_Orthogonal As System.Windows.Forms.CheckBox
    Public WithEvents FRM_Grid As System.Windows.Forms.GroupBox
    Friend WithEvents CHK_UseGrid As System.Windows.Forms.CheckBox
    Friend WithEvents FRM_GridSize As System.Windows.Forms.GroupBox
    Public WithEvents OPT_Grid_Medium As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Grid_Coarse As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Grid_Fine As System.Windows.Forms.RadioButton
    Public WithEvents FRM_ShowGrid As System.Windows.Forms.GroupBox
    Friend WithEvents CMB_GridStyle As AFTComboBox
    Public WithEvents LBL_Sample_GridLine As System.Windows.Forms.Label
    Public WithEvents CHK_ShowGrid As System.Windows.Forms.CheckBox
    Public WithEvents LBL_GridStyle As System.Windows.Forms.Label

End Class
