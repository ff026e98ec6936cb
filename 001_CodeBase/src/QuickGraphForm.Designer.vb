<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QuickGraphForm
    Inherits System.Windows.Forms.Form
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
    Public WithEvents BTN_CopyData As System.Windows.Forms.Button
    Public WithEvents BTN_Copy As System.Windows.Forms.Button
    Public WithEvents BTN_CustomGraph As System.Windows.Forms.Button
    Public WithEvents BTN_Print As System.Windows.Forms.Button
    Public WithEvents BTN_Close As System.Windows.Forms.Button
    Public WithEvents LBL_Text_7 As System.Windows.Forms.Label
    Public WithEvents LBL_Text_6 As System.Windows.Forms.Label
    Public WithEvents LBL_Text_5 As System.Windows.Forms.Label
    Public WithEvents LBL_Text_4 As System.Windows.Forms.Label
    Public WithEvents LBL_Text_3 As System.Windows.Forms.Label
    Public WithEvents LBL_Text_2 As System.Windows.Forms.Label
    Public WithEvents LBL_Text_1 As System.Windows.Forms.Label
    Public WithEvents LBL_Text_0 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuickGraphForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.BTN_CopyData = New System.Windows.Forms.Button
		Me.BTN_Copy = New System.Windows.Forms.Button
		Me.BTN_CustomGraph = New System.Windows.Forms.Button
		Me.BTN_Print = New System.Windows.Forms.Button
		Me.BTN_Close = New System.Windows.Forms.Button
		Me.LBL_Text_7 = New System.Windows.Forms.Label
		Me.LBL_Text_6 = New System.Windows.Forms.Label
		Me.LBL_Text_5 = New System.Windows.Forms.Label
		Me.LBL_Text_4 = New System.Windows.Forms.Label
		Me.LBL_Text_3 = New System.Windows.Forms.Label
		Me.LBL_Text_2 = New System.Windows.Forms.Label
		Me.LBL_Text_1 = New System.Windows.Forms.Label
		Me.LBL_Text_0 = New System.Windows.Forms.Label
		Me.GRA_Curve = New C1.Win.C1Chart.C1Chart
		CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'BTN_CopyData
		'
		Me.BTN_CopyData.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_CopyData.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_CopyData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_CopyData.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.BTN_CopyData.Location = New System.Drawing.Point(121, 6)
		Me.BTN_CopyData.Name = "BTN_CopyData"
		Me.BTN_CopyData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_CopyData.Size = New System.Drawing.Size(93, 45)
		Me.BTN_CopyData.TabIndex = 1
		Me.BTN_CopyData.Text = "Copy Data"
		Me.BTN_CopyData.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.BTN_CopyData.UseVisualStyleBackColor = False
		'
		'BTN_Copy
		'
		Me.BTN_Copy.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Copy.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Copy.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Copy.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.BTN_Copy.Location = New System.Drawing.Point(219, 6)
		Me.BTN_Copy.Name = "BTN_Copy"
		Me.BTN_Copy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Copy.Size = New System.Drawing.Size(93, 45)
		Me.BTN_Copy.TabIndex = 2
		Me.BTN_Copy.Text = "Copy Image"
		Me.BTN_Copy.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.BTN_Copy.UseVisualStyleBackColor = False
		'
		'BTN_CustomGraph
		'
		Me.BTN_CustomGraph.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_CustomGraph.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_CustomGraph.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_CustomGraph.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.BTN_CustomGraph.Location = New System.Drawing.Point(8, 6)
		Me.BTN_CustomGraph.Name = "BTN_CustomGraph"
		Me.BTN_CustomGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_CustomGraph.Size = New System.Drawing.Size(108, 45)
		Me.BTN_CustomGraph.TabIndex = 0
		Me.BTN_CustomGraph.Text = "Format Graph..."
		Me.BTN_CustomGraph.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.BTN_CustomGraph.UseVisualStyleBackColor = False
		'
		'BTN_Print
		'
		Me.BTN_Print.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Print.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Print.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Print.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.BTN_Print.Location = New System.Drawing.Point(318, 6)
		Me.BTN_Print.Name = "BTN_Print"
		Me.BTN_Print.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Print.Size = New System.Drawing.Size(93, 45)
		Me.BTN_Print.TabIndex = 3
		Me.BTN_Print.Text = "&Print Graph"
		Me.BTN_Print.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.BTN_Print.UseVisualStyleBackColor = False
		'
		'BTN_Close
		'
		Me.BTN_Close.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Close.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Close.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Close.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.BTN_Close.Location = New System.Drawing.Point(422, 6)
		Me.BTN_Close.Name = "BTN_Close"
		Me.BTN_Close.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Close.Size = New System.Drawing.Size(93, 45)
		Me.BTN_Close.TabIndex = 4
		Me.BTN_Close.Text = "&Close"
		Me.BTN_Close.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.BTN_Close.UseVisualStyleBackColor = False
		'
		'LBL_Text_7
		'
		Me.LBL_Text_7.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Text_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_Text_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Text_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Text_7.Location = New System.Drawing.Point(23, 386)
		Me.LBL_Text_7.Name = "LBL_Text_7"
		Me.LBL_Text_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Text_7.Size = New System.Drawing.Size(141, 17)
		Me.LBL_Text_7.TabIndex = 7
		Me.LBL_Text_7.Visible = False
		'
		'LBL_Text_6
		'
		Me.LBL_Text_6.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Text_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_Text_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Text_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Text_6.Location = New System.Drawing.Point(23, 386)
		Me.LBL_Text_6.Name = "LBL_Text_6"
		Me.LBL_Text_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Text_6.Size = New System.Drawing.Size(141, 17)
		Me.LBL_Text_6.TabIndex = 13
		Me.LBL_Text_6.Visible = False
		'
		'LBL_Text_5
		'
		Me.LBL_Text_5.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Text_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_Text_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Text_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Text_5.Location = New System.Drawing.Point(23, 386)
		Me.LBL_Text_5.Name = "LBL_Text_5"
		Me.LBL_Text_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Text_5.Size = New System.Drawing.Size(141, 17)
		Me.LBL_Text_5.TabIndex = 12
		Me.LBL_Text_5.Visible = False
		'
		'LBL_Text_4
		'
		Me.LBL_Text_4.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Text_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_Text_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Text_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Text_4.Location = New System.Drawing.Point(23, 386)
		Me.LBL_Text_4.Name = "LBL_Text_4"
		Me.LBL_Text_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Text_4.Size = New System.Drawing.Size(141, 17)
		Me.LBL_Text_4.TabIndex = 11
		Me.LBL_Text_4.Visible = False
		'
		'LBL_Text_3
		'
		Me.LBL_Text_3.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Text_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_Text_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Text_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Text_3.Location = New System.Drawing.Point(23, 386)
		Me.LBL_Text_3.Name = "LBL_Text_3"
		Me.LBL_Text_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Text_3.Size = New System.Drawing.Size(141, 17)
		Me.LBL_Text_3.TabIndex = 10
		Me.LBL_Text_3.Visible = False
		'
		'LBL_Text_2
		'
		Me.LBL_Text_2.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Text_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_Text_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Text_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Text_2.Location = New System.Drawing.Point(23, 386)
		Me.LBL_Text_2.Name = "LBL_Text_2"
		Me.LBL_Text_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Text_2.Size = New System.Drawing.Size(141, 17)
		Me.LBL_Text_2.TabIndex = 9
		Me.LBL_Text_2.Visible = False
		'
		'LBL_Text_1
		'
		Me.LBL_Text_1.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Text_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_Text_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Text_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Text_1.Location = New System.Drawing.Point(23, 386)
		Me.LBL_Text_1.Name = "LBL_Text_1"
		Me.LBL_Text_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Text_1.Size = New System.Drawing.Size(141, 17)
		Me.LBL_Text_1.TabIndex = 8
		Me.LBL_Text_1.Visible = False
		'
		'LBL_Text_0
		'
		Me.LBL_Text_0.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Text_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_Text_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Text_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Text_0.Location = New System.Drawing.Point(47, 390)
		Me.LBL_Text_0.Name = "LBL_Text_0"
		Me.LBL_Text_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Text_0.Size = New System.Drawing.Size(141, 17)
		Me.LBL_Text_0.TabIndex = 6
		Me.LBL_Text_0.Visible = False
		'
		'GRA_Curve
		'
		Me.GRA_Curve.BackColor = System.Drawing.SystemColors.Window
		Me.GRA_Curve.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.GRA_Curve.Font = New System.Drawing.Font("Arial", 8.0!)
		Me.GRA_Curve.ForeColor = System.Drawing.SystemColors.WindowText
		Me.GRA_Curve.Location = New System.Drawing.Point(8, 66)
		Me.GRA_Curve.Margin = New System.Windows.Forms.Padding(0)
		Me.GRA_Curve.Name = "GRA_Curve"
		Me.GRA_Curve.PropBag = resources.GetString("GRA_Curve.PropBag")
		Me.GRA_Curve.Size = New System.Drawing.Size(507, 337)
		Me.GRA_Curve.TabIndex = 14
		'
		'QuickGraphForm
		'
		Me.AcceptButton = Me.BTN_Close
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(522, 417)
		Me.ControlBox = False
		Me.Controls.Add(Me.GRA_Curve)
		Me.Controls.Add(Me.BTN_CopyData)
		Me.Controls.Add(Me.BTN_Copy)
		Me.Controls.Add(Me.BTN_CustomGraph)
		Me.Controls.Add(Me.BTN_Print)
		Me.Controls.Add(Me.BTN_Close)
		Me.Controls.Add(Me.LBL_Text_7)
		Me.Controls.Add(Me.LBL_Text_6)
		Me.Controls.Add(Me.LBL_Text_5)
		Me.Controls.Add(Me.LBL_Text_4)
		Me.Controls.Add(Me.LBL_Text_3)
		Me.Controls.Add(Me.LBL_Text_2)
		Me.Controls.Add(Me.LBL_Text_1)
		Me.Controls.Add(Me.LBL_Text_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Location = New System.Drawing.Point(100, 154)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "QuickGraphForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Graph Parameter"
		CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents GRA_Curve As C1.Win.C1Chart.C1Chart
#End Region 
End Class
