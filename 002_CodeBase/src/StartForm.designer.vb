<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartForm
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
        Me.LBL_Release = New System.Windows.Forms.Label
        Me.LBL_Copyright = New System.Windows.Forms.Label
        Me.LBL_License = New System.Windows.Forms.Label
        Me.PIC_SplashScreen = New System.Windows.Forms.PictureBox
        CType(Me.PIC_SplashScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LBL_Release
        '
        Me.LBL_Release.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Release.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_Release.ForeColor = System.Drawing.Color.White
        Me.LBL_Release.Location = New System.Drawing.Point(18, 195)
        Me.LBL_Release.Name = "LBL_Release"
        Me.LBL_Release.Size = New System.Drawing.Size(250, 24)
        Me.LBL_Release.TabIndex = 0
        Me.LBL_Release.Text = "LBL_Release"
        Me.LBL_Release.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL_Copyright
        '
        Me.LBL_Copyright.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Copyright.ForeColor = System.Drawing.Color.White
        Me.LBL_Copyright.Location = New System.Drawing.Point(8, 232)
        Me.LBL_Copyright.Name = "LBL_Copyright"
        Me.LBL_Copyright.Size = New System.Drawing.Size(275, 108)
        Me.LBL_Copyright.TabIndex = 0
        Me.LBL_Copyright.Text = "LBL_Description"
        Me.LBL_Copyright.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'LBL_License
        '
        Me.LBL_License.BackColor = System.Drawing.Color.Transparent
        Me.LBL_License.ForeColor = System.Drawing.Color.White
        Me.LBL_License.Location = New System.Drawing.Point(296, 306)
        Me.LBL_License.Name = "LBL_License"
        Me.LBL_License.Size = New System.Drawing.Size(174, 42)
        Me.LBL_License.TabIndex = 0
        Me.LBL_License.Text = "LBL_License"
        Me.LBL_License.Visible = False
        '
        'PIC_SplashScreen
        '
        Me.PIC_SplashScreen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PIC_SplashScreen.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PIC_SplashScreen.Location = New System.Drawing.Point(0, 0)
        Me.PIC_SplashScreen.Name = "PIC_SplashScreen"
        Me.PIC_SplashScreen.Size = New System.Drawing.Size(500, 350)
        Me.PIC_SplashScreen.TabIndex = 6
        Me.PIC_SplashScreen.TabStop = False
        '
        'StartForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClientSize = New System.Drawing.Size(500, 350)
        Me.ControlBox = False
        Me.Controls.Add(Me.LBL_License)
        Me.Controls.Add(Me.LBL_Copyright)
        Me.Controls.Add(Me.LBL_Release)
        Me.Controls.Add(Me.PIC_SplashScreen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StartForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "StartForm"
        Me.TransparencyKey = System.Drawing.Color.LightSteelBlue
        CType(Me.PIC_SplashScreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LBL_Release As System.Windows.Forms.Label
    Friend WithEvents LBL_Copyright As System.Windows.Forms.Label
    Friend WithEvents LBL_License As System.Windows.Forms.Label
    Friend WithEvents PIC_SplashScreen As System.Windows.Forms.PictureBox
End Class
