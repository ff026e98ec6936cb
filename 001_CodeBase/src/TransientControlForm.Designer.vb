<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TransientControlForm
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
	Public WithEvents LBL_StartTime As System.Windows.Forms.Label
	Public WithEvents TXT_StartTime As System.Windows.Forms.TextBox
	Public WithEvents LBL_StopTime As System.Windows.Forms.Label
	Public WithEvents TXT_StopTime As System.Windows.Forms.TextBox
	Public WithEvents CMB_TimeUnits As AFTComboBox
	Public WithEvents LBL_TimeStep As System.Windows.Forms.Label
	Public WithEvents TXT_TimeStep As System.Windows.Forms.TextBox
	Public WithEvents CMB_TimeStepUnits As AFTComboBox
	Public WithEvents LBL_Frequency As System.Windows.Forms.Label
	Public WithEvents TXT_Frequency As System.Windows.Forms.TextBox
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.LBL_StartTime = New System.Windows.Forms.Label
		Me.TXT_StartTime = New System.Windows.Forms.TextBox
		Me.LBL_StopTime = New System.Windows.Forms.Label
		Me.TXT_StopTime = New System.Windows.Forms.TextBox
		Me.CMB_TimeUnits = New AFTComboBox
		Me.LBL_TimeStep = New System.Windows.Forms.Label
		Me.TXT_TimeStep = New System.Windows.Forms.TextBox
		Me.CMB_TimeStepUnits = New AFTComboBox
		Me.LBL_Frequency = New System.Windows.Forms.Label
		Me.TXT_Frequency = New System.Windows.Forms.TextBox
		Me.BTN_OK = New System.Windows.Forms.Button
		Me.BTN_Cancel = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'LBL_StartTime
		'
		Me.LBL_StartTime.Location = New System.Drawing.Point(12, 17)
		Me.LBL_StartTime.Name = "LBL_StartTime"
		Me.LBL_StartTime.Size = New System.Drawing.Size(210, 18)
		Me.LBL_StartTime.TabIndex = 0
		Me.LBL_StartTime.Text = "&Start Time:"
		'
		'TXT_StartTime
		'
		Me.TXT_StartTime.Location = New System.Drawing.Point(228, 14)
		Me.TXT_StartTime.Name = "TXT_StartTime"
		Me.TXT_StartTime.Size = New System.Drawing.Size(80, 23)
		Me.TXT_StartTime.TabIndex = 1
		'
		'LBL_StopTime
		'
		Me.LBL_StopTime.Location = New System.Drawing.Point(12, 49)
		Me.LBL_StopTime.Name = "LBL_StopTime"
		Me.LBL_StopTime.Size = New System.Drawing.Size(210, 18)
		Me.LBL_StopTime.TabIndex = 2
		Me.LBL_StopTime.Text = "S&top Time:"
		'
		'TXT_StopTime
		'
		Me.TXT_StopTime.Location = New System.Drawing.Point(228, 46)
		Me.TXT_StopTime.Name = "TXT_StopTime"
		Me.TXT_StopTime.Size = New System.Drawing.Size(80, 23)
		Me.TXT_StopTime.TabIndex = 3
		'
		'CMB_TimeUnits
		'
		Me.CMB_TimeUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_TimeUnits.Location = New System.Drawing.Point(316, 46)
		Me.CMB_TimeUnits.Name = "CMB_TimeUnits"
		Me.CMB_TimeUnits.Size = New System.Drawing.Size(110, 23)
		Me.CMB_TimeUnits.TabIndex = 4
		'
		'LBL_TimeStep
		'
		Me.LBL_TimeStep.Location = New System.Drawing.Point(12, 81)
		Me.LBL_TimeStep.Name = "LBL_TimeStep"
		Me.LBL_TimeStep.Size = New System.Drawing.Size(210, 18)
		Me.LBL_TimeStep.TabIndex = 5
		Me.LBL_TimeStep.Text = "Time St&ep:"
		'
		'TXT_TimeStep
		'
		Me.TXT_TimeStep.Location = New System.Drawing.Point(228, 78)
		Me.TXT_TimeStep.Name = "TXT_TimeStep"
		Me.TXT_TimeStep.Size = New System.Drawing.Size(80, 23)
		Me.TXT_TimeStep.TabIndex = 6
		'
		'CMB_TimeStepUnits
		'
		Me.CMB_TimeStepUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_TimeStepUnits.Location = New System.Drawing.Point(316, 78)
		Me.CMB_TimeStepUnits.Name = "CMB_TimeStepUnits"
		Me.CMB_TimeStepUnits.Size = New System.Drawing.Size(110, 23)
		Me.CMB_TimeStepUnits.TabIndex = 7
		'
		'LBL_Frequency
		'
		Me.LBL_Frequency.Location = New System.Drawing.Point(12, 113)
		Me.LBL_Frequency.Name = "LBL_Frequency"
		Me.LBL_Frequency.Size = New System.Drawing.Size(210, 18)
		Me.LBL_Frequency.TabIndex = 8
		Me.LBL_Frequency.Text = "Save Output Every N Time Steps (&N):"
		'
		'TXT_Frequency
		'
		Me.TXT_Frequency.Location = New System.Drawing.Point(228, 110)
		Me.TXT_Frequency.Name = "TXT_Frequency"
		Me.TXT_Frequency.Size = New System.Drawing.Size(80, 23)
		Me.TXT_Frequency.TabIndex = 9
		'
		'BTN_OK
		'
		Me.BTN_OK.Location = New System.Drawing.Point(236, 150)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.Size = New System.Drawing.Size(90, 27)
		Me.BTN_OK.TabIndex = 10
		Me.BTN_OK.Text = "OK"
		'
		'BTN_Cancel
		'
		Me.BTN_Cancel.Location = New System.Drawing.Point(336, 150)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.Size = New System.Drawing.Size(90, 27)
		Me.BTN_Cancel.TabIndex = 11
		Me.BTN_Cancel.Text = "Cancel"
		'
		'TransientControlForm
		'
		Me.AcceptButton = Me.BTN_OK
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(440, 190)
		Me.Controls.Add(Me.LBL_StartTime)
		Me.Controls.Add(Me.TXT_StartTime)
		Me.Controls.Add(Me.LBL_StopTime)
		Me.Controls.Add(Me.TXT_StopTime)
		Me.Controls.Add(Me.CMB_TimeUnits)
		Me.Controls.Add(Me.LBL_TimeStep)
		Me.Controls.Add(Me.TXT_TimeStep)
		Me.Controls.Add(Me.CMB_TimeStepUnits)
		Me.Controls.Add(Me.LBL_Frequency)
		Me.Controls.Add(Me.TXT_Frequency)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "TransientControlForm"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Transient Control"
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region
End Class
