<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsWkspOther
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
        Me.FRM_BackgroundScaling = New System.Windows.Forms.GroupBox()
        Me.TXT_BackgroundScaling = New System.Windows.Forms.TextBox()
        Me.LBL_BackgroundScaling = New System.Windows.Forms.Label()
        Me.FRM_Popup = New System.Windows.Forms.GroupBox()
        Me.CHK_Popup = New System.Windows.Forms.CheckBox()
        Me.GRD_Symbols = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.FRM_ReverseSelectionBehavior = New System.Windows.Forms.GroupBox()
        Me.CHK_ReverseSelectionBehavior = New System.Windows.Forms.CheckBox()
        Me.LBL_Symbols = New System.Windows.Forms.Label()
        Me.FRM_BackgroundScaling.SuspendLayout()
        Me.FRM_Popup.SuspendLayout()
        CType(Me.GRD_Symbols, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_ReverseSelectionBehavior.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_BackgroundScaling
        '
        Me.FRM_BackgroundScaling.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_BackgroundScaling.Controls.Add(Me.TXT_BackgroundScaling)
        Me.FRM_BackgroundScaling.Controls.Add(Me.LBL_BackgroundScaling)
        Me.FRM_BackgroundScaling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_BackgroundScaling.Location = New System.Drawing.Point(23, 168)
        Me.FRM_BackgroundScaling.Name = "FRM_BackgroundScaling"
        Me.FRM_BackgroundScaling.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_BackgroundScaling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_BackgroundScaling.Size = New System.Drawing.Size(333, 47)
        Me.FRM_BackgroundScaling.TabIndex = 95
        Me.FRM_BackgroundScaling.TabStop = False
        Me.FRM_BackgroundScaling.Text = "Background Picture Scaling"
        '
        'TXT_BackgroundScaling
        '
        Me.TXT_BackgroundScaling.AcceptsReturn = True
        Me.TXT_BackgroundScaling.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_BackgroundScaling.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_BackgroundScaling.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_BackgroundScaling.Location = New System.Drawing.Point(101, 20)
        Me.TXT_BackgroundScaling.MaxLength = 0
        Me.TXT_BackgroundScaling.Name = "TXT_BackgroundScaling"
        Me.TXT_BackgroundScaling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_BackgroundScaling.Size = New System.Drawing.Size(55, 20)
        Me.TXT_BackgroundScaling.TabIndex = 96
        '
        'LBL_BackgroundScaling
        '
        Me.LBL_BackgroundScaling.BackColor = System.Drawing.Color.Transparent
        Me.LBL_BackgroundScaling.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_BackgroundScaling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_BackgroundScaling.Location = New System.Drawing.Point(12, 22)
        Me.LBL_BackgroundScaling.Name = "LBL_BackgroundScaling"
        Me.LBL_BackgroundScaling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_BackgroundScaling.Size = New System.Drawing.Size(90, 16)
        Me.LBL_BackgroundScaling.TabIndex = 95
        Me.LBL_BackgroundScaling.Text = "Scale Multiplier:"
        '
        'FRM_Popup
        '
        Me.FRM_Popup.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Popup.Controls.Add(Me.CHK_Popup)
        Me.FRM_Popup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Popup.Location = New System.Drawing.Point(23, 276)
        Me.FRM_Popup.Name = "FRM_Popup"
        Me.FRM_Popup.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Popup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Popup.Size = New System.Drawing.Size(333, 43)
        Me.FRM_Popup.TabIndex = 96
        Me.FRM_Popup.TabStop = False
        Me.FRM_Popup.Text = "Popup Menu (Right Mouse)"
        Me.FRM_Popup.Visible = False
        '
        'CHK_Popup
        '
        Me.CHK_Popup.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Popup.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Popup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Popup.Location = New System.Drawing.Point(12, 17)
        Me.CHK_Popup.Name = "CHK_Popup"
        Me.CHK_Popup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Popup.Size = New System.Drawing.Size(90, 19)
        Me.CHK_Popup.TabIndex = 91
        Me.CHK_Popup.Text = "Enabled"
        Me.CHK_Popup.UseVisualStyleBackColor = False
        '
        'GRD_Symbols
        '
        Me.GRD_Symbols.AutoResize = True
        Me.GRD_Symbols.ColumnInfo = "10,0,0,0,0,95,Columns:"
        Me.GRD_Symbols.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_Symbols.ExtendLastCol = True
        Me.GRD_Symbols.FixedCols = 0
        Me.GRD_Symbols.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_Symbols.Location = New System.Drawing.Point(23, 36)
        Me.GRD_Symbols.Name = "GRD_Symbols"
        Me.GRD_Symbols.NodeClosedPicture = Nothing
        Me.GRD_Symbols.NodeOpenPicture = Nothing
        Me.GRD_Symbols.OutlineCol = -1
        Me.GRD_Symbols.Size = New System.Drawing.Size(333, 126)
        Me.GRD_Symbols.TabIndex = 97
        Me.GRD_Symbols.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_ReverseSelectionBehavior
        '
        Me.FRM_ReverseSelectionBehavior.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ReverseSelectionBehavior.Controls.Add(Me.CHK_ReverseSelectionBehavior)
        Me.FRM_ReverseSelectionBehavior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ReverseSelectionBehavior.Location = New System.Drawing.Point(23, 221)
        Me.FRM_ReverseSelectionBehavior.Name = "FRM_ReverseSelectionBehavior"
        Me.FRM_ReverseSelectionBehavior.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ReverseSelectionBehavior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ReverseSelectionBehavior.Size = New System.Drawing.Size(333, 49)
        Me.FRM_ReverseSelectionBehavior.TabIndex = 98
        Me.FRM_ReverseSelectionBehavior.TabStop = False
        Me.FRM_ReverseSelectionBehavior.Text = "Action When Drawing Selection Right To Left"
        Me.FRM_ReverseSelectionBehavior.Visible = False
        '
        'CHK_ReverseSelectionBehavior
        '
        Me.CHK_ReverseSelectionBehavior.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ReverseSelectionBehavior.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ReverseSelectionBehavior.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ReverseSelectionBehavior.Location = New System.Drawing.Point(13, 19)
        Me.CHK_ReverseSelectionBehavior.Name = "CHK_ReverseSelectionBehavior"
        Me.CHK_ReverseSelectionBehavior.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ReverseSelectionBehavior.Size = New System.Drawing.Size(298, 20)
        Me.CHK_ReverseSelectionBehavior.TabIndex = 32
        Me.CHK_ReverseSelectionBehavior.Text = "Select Items Completely and Partially In Selection Box"
        Me.CHK_ReverseSelectionBehavior.UseVisualStyleBackColor = False
        '
        'LBL_Symbols
        '
        Me.LBL_Symbols.AutoSize = True
        Me.LBL_Symbols.Location = New System.Drawing.Point(20, 20)
        Me.LBL_Symbols.Name = "LBL_Symbols"
        Me.LBL_Symbols.Size = New System.Drawing.Size(107, 13)
        Me.LBL_Symbols.TabIndex = 99
        Me.LBL_Symbols.Text = "Workspace Symbols:"
        '
        'OptionsWkspOther
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.LBL_Symbols)
        Me.Controls.Add(Me.FRM_ReverseSelectionBehavior)
        Me.Controls.Add(Me.GRD_Symbols)
        Me.Controls.Add(Me.FRM_Popup)
        Me.Controls.Add(Me.FRM_BackgroundScaling)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "OptionsWkspOther"
        Me.Size = New System.Drawing.Size(383, 439)
        Me.FRM_BackgroundScaling.ResumeLayout(False)
        Me.FRM_BackgroundScaling.PerformLayout()
        Me.FRM_Popup.ResumeLayout(False)
        CType(Me.GRD_Symbols, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_ReverseSelectionBehavior.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents FRM_BackgroundScaling As System.Windows.Forms.GroupBox
    Public WithEvents TXT_BackgroundScaling As System.Windows.Forms.TextBox
    Public WithEvents LBL_BackgroundScaling As System.Windows.Forms.Label
    Public WithEvents FRM_Popup As System.Windows.Forms.GroupBox
    Public WithEvents CHK_Popup As System.Windows.Forms.CheckBox
    Public WithEvents GRD_Symbols As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents FRM_ReverseSelectionBehavior As System.Windows.Forms.GroupBox
    Public WithEvents CHK_ReverseSelectionBehavior As System.Windows.Forms.CheckBox
    Friend WithEvents LBL_Symbols As System.Windows.Forms.Label
End Class
