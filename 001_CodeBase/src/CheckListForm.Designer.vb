Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckListForm
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents BTN_Close As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents LBL_NotDefined As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.BTN_Close = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.LBL_NotDefined = New System.Windows.Forms.Label
        Me.CheckListUC_OnForm = New CheckListUserControl
        Me.SuspendLayout()
        Me.BTN_Close.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Close.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Close.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Close.Location = New System.Drawing.Point(223, 11)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Close.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Close.TabIndex = 0
        Me.BTN_Close.Text = "&Close"
        Me.BTN_Close.UseVisualStyleBackColor = False
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(223, 38)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Help.TabIndex = 1
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        Me.LBL_NotDefined.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_NotDefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NotDefined.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_NotDefined.Location = New System.Drawing.Point(0, 220)
        Me.LBL_NotDefined.Name = "LBL_NotDefined"
        Me.LBL_NotDefined.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.LBL_NotDefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NotDefined.Size = New System.Drawing.Size(323, 35)
        Me.LBL_NotDefined.TabIndex = 15
        Me.LBL_NotDefined.Text = "This model cannot be run until the open checklist items shown above are completed" & _
            ". See Help for more information."
        Me.CheckListUC_OnForm.BackColor = System.Drawing.SystemColors.Control
        Me.CheckListUC_OnForm.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckListUC_OnForm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CheckListUC_OnForm.Location = New System.Drawing.Point(0, 0)
        Me.CheckListUC_OnForm.Name = "CheckListUC_OnForm"
        Me.CheckListUC_OnForm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckListUC_OnForm.Size = New System.Drawing.Size(197, 196)
        Me.CheckListUC_OnForm.TabIndex = 16
        Me.AcceptButton = Me.BTN_Close
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Close
        Me.ClientSize = New System.Drawing.Size(323, 255)
        Me.Controls.Add(Me.LBL_NotDefined)
        Me.Controls.Add(Me.CheckListUC_OnForm)
        Me.Controls.Add(Me.BTN_Close)
        Me.Controls.Add(Me.BTN_Help)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(183, 273)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CheckListForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Checklist"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents CheckListUC_OnForm As CheckListUserControl
#End Region
End Class
