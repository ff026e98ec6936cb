<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ApplyUnitsForm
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
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_SelectAll = New System.Windows.Forms.Button
        Me.BTN_SelectNone = New System.Windows.Forms.Button
        Me.BTN_SelectInvert = New System.Windows.Forms.Button
        Me.LBL_Header = New System.Windows.Forms.Label
        Me.LST_Units = New CodeBase.AFTCheckedListBox
        Me.SuspendLayout()
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.Location = New System.Drawing.Point(373, 38)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(80, 23)
        Me.BTN_OK.TabIndex = 1
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = True
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(373, 67)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 23)
        Me.BTN_Cancel.TabIndex = 2
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = True
        '
        'BTN_SelectAll
        '
        Me.BTN_SelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SelectAll.Location = New System.Drawing.Point(229, 15)
        Me.BTN_SelectAll.Name = "BTN_SelectAll"
        Me.BTN_SelectAll.Size = New System.Drawing.Size(42, 23)
        Me.BTN_SelectAll.TabIndex = 3
        Me.BTN_SelectAll.Text = "All"
        Me.BTN_SelectAll.UseVisualStyleBackColor = True
        '
        'BTN_SelectNone
        '
        Me.BTN_SelectNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SelectNone.Location = New System.Drawing.Point(270, 15)
        Me.BTN_SelectNone.Name = "BTN_SelectNone"
        Me.BTN_SelectNone.Size = New System.Drawing.Size(42, 23)
        Me.BTN_SelectNone.TabIndex = 4
        Me.BTN_SelectNone.Text = "None"
        Me.BTN_SelectNone.UseVisualStyleBackColor = True
        '
        'BTN_SelectInvert
        '
        Me.BTN_SelectInvert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SelectInvert.Location = New System.Drawing.Point(311, 15)
        Me.BTN_SelectInvert.Name = "BTN_SelectInvert"
        Me.BTN_SelectInvert.Size = New System.Drawing.Size(42, 23)
        Me.BTN_SelectInvert.TabIndex = 5
        Me.BTN_SelectInvert.Text = "Invert"
        Me.BTN_SelectInvert.UseVisualStyleBackColor = True
        '
        'LBL_Header
        '
        Me.LBL_Header.AutoSize = True
        Me.LBL_Header.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LBL_Header.Location = New System.Drawing.Point(12, 20)
        Me.LBL_Header.Name = "LBL_Header"
        Me.LBL_Header.Size = New System.Drawing.Size(75, 13)
        Me.LBL_Header.TabIndex = 6
        Me.LBL_Header.Text = "Units to Apply:"
        '
        'LST_Units
        '
        Me.LST_Units.CheckOnClick = True
        Me.LST_Units.FormattingEnabled = True
        Me.LST_Units.Location = New System.Drawing.Point(15, 38)
        Me.LST_Units.Name = "LST_Units"
        Me.LST_Units.Size = New System.Drawing.Size(338, 259)
        Me.LST_Units.TabIndex = 8
        '
        'ApplyUnitsForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(473, 314)
        Me.ControlBox = False
        Me.Controls.Add(Me.LST_Units)
        Me.Controls.Add(Me.LBL_Header)
        Me.Controls.Add(Me.BTN_SelectInvert)
        Me.Controls.Add(Me.BTN_SelectNone)
        Me.Controls.Add(Me.BTN_SelectAll)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ApplyUnitsForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Use Preferred Units"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents BTN_SelectAll As System.Windows.Forms.Button
    Friend WithEvents BTN_SelectNone As System.Windows.Forms.Button
    Friend WithEvents BTN_SelectInvert As System.Windows.Forms.Button
    Friend WithEvents LBL_Header As System.Windows.Forms.Label
    Friend WithEvents LST_Units As CodeBase.AFTCheckedListBox
End Class
