<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class ModuleSelectForm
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
	Public WithEvents CHK_ANS As System.Windows.Forms.CheckBox
	Public WithEvents CHK_SSL As System.Windows.Forms.CheckBox
	Public WithEvents CHK_XTS As System.Windows.Forms.CheckBox
	Public WithEvents CHK_GSC As System.Windows.Forms.CheckBox
	Public WithEvents CHK_APS As System.Windows.Forms.CheckBox
	Public WithEvents LBL_ANS As System.Windows.Forms.Label
	Public WithEvents LBL_SSL As System.Windows.Forms.Label
	Public WithEvents LBL_XTS As System.Windows.Forms.Label
	Public WithEvents LBL_GSC As System.Windows.Forms.Label
	Public WithEvents LBL_APS As System.Windows.Forms.Label
	Public WithEvents FRM_Modules As System.Windows.Forms.GroupBox
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents CHK_AlwaysShow As System.Windows.Forms.CheckBox
	Public WithEvents BTN_SetAsDefault As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FRM_Modules = New System.Windows.Forms.GroupBox
        Me.LBL_PFA = New System.Windows.Forms.Label
        Me.CHK_PFA = New System.Windows.Forms.CheckBox
        Me.CHK_ANS = New System.Windows.Forms.CheckBox
        Me.CHK_SSL = New System.Windows.Forms.CheckBox
        Me.CHK_XTS = New System.Windows.Forms.CheckBox
        Me.CHK_GSC = New System.Windows.Forms.CheckBox
        Me.CHK_APS = New System.Windows.Forms.CheckBox
        Me.LBL_ANS = New System.Windows.Forms.Label
        Me.LBL_SSL = New System.Windows.Forms.Label
        Me.LBL_XTS = New System.Windows.Forms.Label
        Me.LBL_GSC = New System.Windows.Forms.Label
        Me.LBL_APS = New System.Windows.Forms.Label
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.CHK_AlwaysShow = New System.Windows.Forms.CheckBox
        Me.BTN_SetAsDefault = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.FRM_Modules.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_Modules
        '
        Me.FRM_Modules.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Modules.Controls.Add(Me.LBL_PFA)
        Me.FRM_Modules.Controls.Add(Me.CHK_PFA)
        Me.FRM_Modules.Controls.Add(Me.CHK_ANS)
        Me.FRM_Modules.Controls.Add(Me.CHK_SSL)
        Me.FRM_Modules.Controls.Add(Me.CHK_XTS)
        Me.FRM_Modules.Controls.Add(Me.CHK_GSC)
        Me.FRM_Modules.Controls.Add(Me.CHK_APS)
        Me.FRM_Modules.Controls.Add(Me.LBL_ANS)
        Me.FRM_Modules.Controls.Add(Me.LBL_SSL)
        Me.FRM_Modules.Controls.Add(Me.LBL_XTS)
        Me.FRM_Modules.Controls.Add(Me.LBL_GSC)
        Me.FRM_Modules.Controls.Add(Me.LBL_APS)
        Me.FRM_Modules.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Modules.Location = New System.Drawing.Point(6, 7)
        Me.FRM_Modules.Name = "FRM_Modules"
        Me.FRM_Modules.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Modules.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Modules.Size = New System.Drawing.Size(325, 139)
        Me.FRM_Modules.TabIndex = 3
        Me.FRM_Modules.TabStop = False
        Me.FRM_Modules.Text = "RENVEVIA Fathom Modules"
        '
        'LBL_PFA
        '
        Me.LBL_PFA.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_PFA.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PFA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PFA.Location = New System.Drawing.Point(201, 36)
        Me.LBL_PFA.Name = "LBL_PFA"
        Me.LBL_PFA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PFA.Size = New System.Drawing.Size(110, 15)
        Me.LBL_PFA.TabIndex = 16
        Me.LBL_PFA.Text = "[No license available]"
        '
        'CHK_PFA
        '
        Me.CHK_PFA.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_PFA.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_PFA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_PFA.Location = New System.Drawing.Point(45, 31)
        Me.CHK_PFA.Name = "CHK_PFA"
        Me.CHK_PFA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_PFA.Size = New System.Drawing.Size(194, 20)
        Me.CHK_PFA.TabIndex = 15
        Me.CHK_PFA.Text = "&PFA (Pulsation Frequency Analysis)"
        Me.CHK_PFA.UseVisualStyleBackColor = False
        '
        'CHK_ANS
        '
        Me.CHK_ANS.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ANS.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ANS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ANS.Location = New System.Drawing.Point(14, 111)
        Me.CHK_ANS.Name = "CHK_ANS"
        Me.CHK_ANS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ANS.Size = New System.Drawing.Size(190, 20)
        Me.CHK_ANS.TabIndex = 13
        Me.CHK_ANS.Text = "&ANS (Automated Network Sizing)"
        Me.CHK_ANS.UseVisualStyleBackColor = False
        '
        'CHK_SSL
        '
        Me.CHK_SSL.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_SSL.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_SSL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_SSL.Location = New System.Drawing.Point(14, 67)
        Me.CHK_SSL.Name = "CHK_SSL"
        Me.CHK_SSL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_SSL.Size = New System.Drawing.Size(181, 20)
        Me.CHK_SSL.TabIndex = 11
        Me.CHK_SSL.Text = "&SSL (Settling Slurry Modeling)"
        Me.CHK_SSL.UseVisualStyleBackColor = False
        '
        'CHK_XTS
        '
        Me.CHK_XTS.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_XTS.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_XTS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_XTS.Location = New System.Drawing.Point(14, 45)
        Me.CHK_XTS.Name = "CHK_XTS"
        Me.CHK_XTS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_XTS.Size = New System.Drawing.Size(181, 20)
        Me.CHK_XTS.TabIndex = 8
        Me.CHK_XTS.Text = "&XTS (Extended Time Simulation)"
        Me.CHK_XTS.UseVisualStyleBackColor = False
        '
        'CHK_GSC
        '
        Me.CHK_GSC.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_GSC.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_GSC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_GSC.Location = New System.Drawing.Point(14, 23)
        Me.CHK_GSC.Name = "CHK_GSC"
        Me.CHK_GSC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_GSC.Size = New System.Drawing.Size(181, 20)
        Me.CHK_GSC.TabIndex = 6
        Me.CHK_GSC.Text = "&GSC (Goal Seek && Control)"
        Me.CHK_GSC.UseVisualStyleBackColor = False
        '
        'CHK_APS
        '
        Me.CHK_APS.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_APS.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_APS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_APS.Location = New System.Drawing.Point(14, 89)
        Me.CHK_APS.Name = "CHK_APS"
        Me.CHK_APS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_APS.Size = New System.Drawing.Size(181, 20)
        Me.CHK_APS.TabIndex = 4
        Me.CHK_APS.Text = "&APS (Automated Pipeline Sizing)"
        Me.CHK_APS.UseVisualStyleBackColor = False
        '
        'LBL_ANS
        '
        Me.LBL_ANS.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ANS.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ANS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ANS.Location = New System.Drawing.Point(209, 113)
        Me.LBL_ANS.Name = "LBL_ANS"
        Me.LBL_ANS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ANS.Size = New System.Drawing.Size(110, 15)
        Me.LBL_ANS.TabIndex = 14
        Me.LBL_ANS.Text = "[No license available]"
        '
        'LBL_SSL
        '
        Me.LBL_SSL.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_SSL.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SSL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SSL.Location = New System.Drawing.Point(209, 69)
        Me.LBL_SSL.Name = "LBL_SSL"
        Me.LBL_SSL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SSL.Size = New System.Drawing.Size(110, 15)
        Me.LBL_SSL.TabIndex = 12
        Me.LBL_SSL.Text = "[No license available]"
        '
        'LBL_XTS
        '
        Me.LBL_XTS.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_XTS.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_XTS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_XTS.Location = New System.Drawing.Point(209, 47)
        Me.LBL_XTS.Name = "LBL_XTS"
        Me.LBL_XTS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_XTS.Size = New System.Drawing.Size(110, 15)
        Me.LBL_XTS.TabIndex = 9
        Me.LBL_XTS.Text = "[No license available]"
        '
        'LBL_GSC
        '
        Me.LBL_GSC.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_GSC.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GSC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GSC.Location = New System.Drawing.Point(209, 25)
        Me.LBL_GSC.Name = "LBL_GSC"
        Me.LBL_GSC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GSC.Size = New System.Drawing.Size(110, 15)
        Me.LBL_GSC.TabIndex = 7
        Me.LBL_GSC.Text = "[No license available]"
        '
        'LBL_APS
        '
        Me.LBL_APS.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_APS.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_APS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_APS.Location = New System.Drawing.Point(209, 91)
        Me.LBL_APS.Name = "LBL_APS"
        Me.LBL_APS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_APS.Size = New System.Drawing.Size(110, 15)
        Me.LBL_APS.TabIndex = 5
        Me.LBL_APS.Text = "[No license available]"
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(339, 12)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(84, 23)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'CHK_AlwaysShow
        '
        Me.CHK_AlwaysShow.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_AlwaysShow.Checked = True
        Me.CHK_AlwaysShow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_AlwaysShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_AlwaysShow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_AlwaysShow.Location = New System.Drawing.Point(12, 152)
        Me.CHK_AlwaysShow.Name = "CHK_AlwaysShow"
        Me.CHK_AlwaysShow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_AlwaysShow.Size = New System.Drawing.Size(270, 20)
        Me.CHK_AlwaysShow.TabIndex = 10
        Me.CHK_AlwaysShow.Text = "&Always Show This Window At Startup"
        Me.CHK_AlwaysShow.UseVisualStyleBackColor = False
        '
        'BTN_SetAsDefault
        '
        Me.BTN_SetAsDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetAsDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetAsDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetAsDefault.Location = New System.Drawing.Point(339, 82)
        Me.BTN_SetAsDefault.Name = "BTN_SetAsDefault"
        Me.BTN_SetAsDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetAsDefault.Size = New System.Drawing.Size(84, 23)
        Me.BTN_SetAsDefault.TabIndex = 2
        Me.BTN_SetAsDefault.Text = "&Set as Default"
        Me.BTN_SetAsDefault.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(339, 41)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(84, 23)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'ModuleSelectForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(428, 183)
        Me.ControlBox = False
        Me.Controls.Add(Me.FRM_Modules)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.CHK_AlwaysShow)
        Me.Controls.Add(Me.BTN_SetAsDefault)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ModuleSelectForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Activate Modules"
        Me.FRM_Modules.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents LBL_PFA As System.Windows.Forms.Label
    Public WithEvents CHK_PFA As System.Windows.Forms.CheckBox
#End Region
End Class
