<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class elPrivacy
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
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.txtData = New System.Windows.Forms.TextBox()
        Me.button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(10, 10)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(340, 13)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "The eLicense sends the following information to the license server:"
        '
        'txtData
        '
        Me.txtData.BackColor = System.Drawing.Color.White
        Me.txtData.Location = New System.Drawing.Point(10, 30)
        Me.txtData.Multiline = True
        Me.txtData.Name = "txtData"
        Me.txtData.ReadOnly = True
        Me.txtData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtData.Size = New System.Drawing.Size(484, 173)
        Me.txtData.TabIndex = 1
        Me.txtData.WordWrap = False
        '
        'button1
        '
        Me.button1.Location = New System.Drawing.Point(191, 215)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(122, 23)
        Me.button1.TabIndex = 2
        Me.button1.Text = "Close"
        Me.button1.UseVisualStyleBackColor = True
        '
        'elPrivacy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(504, 251)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me.button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "elPrivacy"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Privacy"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents lblInfo As System.Windows.Forms.Label
    Private WithEvents txtData As System.Windows.Forms.TextBox
    Private WithEvents button1 As System.Windows.Forms.Button
End Class
