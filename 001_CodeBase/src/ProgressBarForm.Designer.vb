<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProgressBarForm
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
        Me.ProgBar = New System.Windows.Forms.ProgressBar()
        Me.LBL_InfoText = New System.Windows.Forms.Label()
        Me.LBL_PercentageText = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ProgBar
        '
        Me.ProgBar.Location = New System.Drawing.Point(12, 49)
        Me.ProgBar.Name = "ProgBar"
        Me.ProgBar.Size = New System.Drawing.Size(451, 23)
        Me.ProgBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgBar.TabIndex = 0
        '
        'LBL_InfoText
        '
        Me.LBL_InfoText.AutoSize = True
        Me.LBL_InfoText.Location = New System.Drawing.Point(164, 13)
        Me.LBL_InfoText.Name = "LBL_InfoText"
        Me.LBL_InfoText.Size = New System.Drawing.Size(147, 13)
        Me.LBL_InfoText.TabIndex = 1
        Me.LBL_InfoText.Text = "Importing x out of x GIS files..."
        '
        'LBL_PercentageText
        '
        Me.LBL_PercentageText.AutoSize = True
        Me.LBL_PercentageText.BackColor = System.Drawing.Color.Transparent
        Me.LBL_PercentageText.Location = New System.Drawing.Point(227, 79)
        Me.LBL_PercentageText.Name = "LBL_PercentageText"
        Me.LBL_PercentageText.Size = New System.Drawing.Size(21, 13)
        Me.LBL_PercentageText.TabIndex = 2
        Me.LBL_PercentageText.Text = "0%"
        Me.LBL_PercentageText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBarForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(475, 100)
        Me.Controls.Add(Me.LBL_PercentageText)
        Me.Controls.Add(Me.LBL_InfoText)
        Me.Controls.Add(Me.ProgBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProgressBarForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importing GIS Files"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProgBar As System.Windows.Forms.ProgressBar
    Friend WithEvents LBL_InfoText As System.Windows.Forms.Label
    Friend WithEvents LBL_PercentageText As System.Windows.Forms.Label
End Class
