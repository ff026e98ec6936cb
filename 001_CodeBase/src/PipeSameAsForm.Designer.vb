<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PipeSameAsForm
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
	Public WithEvents OPT_ShowSameAsParams_Used As System.Windows.Forms.RadioButton
	Public WithEvents OPT_ShowSameAsParams_All As System.Windows.Forms.RadioButton
	Public WithEvents OPT_ShowSameAsParams_Collapse As System.Windows.Forms.RadioButton
	Public WithEvents BTN_Select_Invert As System.Windows.Forms.Button
	Public WithEvents BTN_Select_None As System.Windows.Forms.Button
	Public WithEvents BTN_Select_All As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents GRD_SpecificPipeChanges As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
	Public WithEvents LST_Parameters As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PipeSameAsForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OPT_ShowSameAsParams_Used = New System.Windows.Forms.RadioButton
        Me.OPT_ShowSameAsParams_All = New System.Windows.Forms.RadioButton
        Me.OPT_ShowSameAsParams_Collapse = New System.Windows.Forms.RadioButton
        Me.BTN_Select_Invert = New System.Windows.Forms.Button
        Me.BTN_Select_None = New System.Windows.Forms.Button
        Me.BTN_Select_All = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.GRD_SpecificPipeChanges = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LST_Parameters = New System.Windows.Forms.Label
        CType(Me.GRD_SpecificPipeChanges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OPT_ShowSameAsParams_Used
        '
        Me.OPT_ShowSameAsParams_Used.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowSameAsParams_Used.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowSameAsParams_Used.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowSameAsParams_Used.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowSameAsParams_Used.Image = CType(resources.GetObject("OPT_ShowSameAsParams_Used.Image"), System.Drawing.Image)
        Me.OPT_ShowSameAsParams_Used.Location = New System.Drawing.Point(37, 454)
        Me.OPT_ShowSameAsParams_Used.Name = "OPT_ShowSameAsParams_Used"
        Me.OPT_ShowSameAsParams_Used.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowSameAsParams_Used.Size = New System.Drawing.Size(22, 22)
        Me.OPT_ShowSameAsParams_Used.TabIndex = 8
        Me.OPT_ShowSameAsParams_Used.TabStop = True
        Me.OPT_ShowSameAsParams_Used.Tag = "1"
        Me.OPT_ShowSameAsParams_Used.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_ShowSameAsParams_Used, "Show Parameters Selected by User")
        Me.OPT_ShowSameAsParams_Used.UseVisualStyleBackColor = False
        '
        'OPT_ShowSameAsParams_All
        '
        Me.OPT_ShowSameAsParams_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowSameAsParams_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowSameAsParams_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowSameAsParams_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowSameAsParams_All.Image = CType(resources.GetObject("OPT_ShowSameAsParams_All.Image"), System.Drawing.Image)
        Me.OPT_ShowSameAsParams_All.Location = New System.Drawing.Point(15, 454)
        Me.OPT_ShowSameAsParams_All.Name = "OPT_ShowSameAsParams_All"
        Me.OPT_ShowSameAsParams_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowSameAsParams_All.Size = New System.Drawing.Size(22, 22)
        Me.OPT_ShowSameAsParams_All.TabIndex = 7
        Me.OPT_ShowSameAsParams_All.TabStop = True
        Me.OPT_ShowSameAsParams_All.Tag = "0"
        Me.OPT_ShowSameAsParams_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_ShowSameAsParams_All, "Show All Parameters")
        Me.OPT_ShowSameAsParams_All.UseVisualStyleBackColor = False
        '
        'OPT_ShowSameAsParams_Collapse
        '
        Me.OPT_ShowSameAsParams_Collapse.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowSameAsParams_Collapse.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowSameAsParams_Collapse.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowSameAsParams_Collapse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowSameAsParams_Collapse.Image = CType(resources.GetObject("OPT_ShowSameAsParams_Collapse.Image"), System.Drawing.Image)
        Me.OPT_ShowSameAsParams_Collapse.Location = New System.Drawing.Point(59, 454)
        Me.OPT_ShowSameAsParams_Collapse.Name = "OPT_ShowSameAsParams_Collapse"
        Me.OPT_ShowSameAsParams_Collapse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowSameAsParams_Collapse.Size = New System.Drawing.Size(22, 22)
        Me.OPT_ShowSameAsParams_Collapse.TabIndex = 9
        Me.OPT_ShowSameAsParams_Collapse.TabStop = True
        Me.OPT_ShowSameAsParams_Collapse.Tag = "2"
        Me.OPT_ShowSameAsParams_Collapse.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_ShowSameAsParams_Collapse, "Collapse All Categories")
        Me.OPT_ShowSameAsParams_Collapse.UseVisualStyleBackColor = False
        '
        'BTN_Select_Invert
        '
        Me.BTN_Select_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Invert.Location = New System.Drawing.Point(485, 13)
        Me.BTN_Select_Invert.Name = "BTN_Select_Invert"
        Me.BTN_Select_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Invert.Size = New System.Drawing.Size(45, 23)
        Me.BTN_Select_Invert.TabIndex = 6
        Me.BTN_Select_Invert.Text = "&Invert"
        Me.BTN_Select_Invert.UseVisualStyleBackColor = False
        '
        'BTN_Select_None
        '
        Me.BTN_Select_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_None.Location = New System.Drawing.Point(440, 13)
        Me.BTN_Select_None.Name = "BTN_Select_None"
        Me.BTN_Select_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_None.Size = New System.Drawing.Size(45, 23)
        Me.BTN_Select_None.TabIndex = 5
        Me.BTN_Select_None.Text = "&None"
        Me.BTN_Select_None.UseVisualStyleBackColor = False
        '
        'BTN_Select_All
        '
        Me.BTN_Select_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_All.Location = New System.Drawing.Point(395, 13)
        Me.BTN_Select_All.Name = "BTN_Select_All"
        Me.BTN_Select_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_All.Size = New System.Drawing.Size(45, 23)
        Me.BTN_Select_All.TabIndex = 4
        Me.BTN_Select_All.Text = "&All"
        Me.BTN_Select_All.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(545, 44)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "&Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(545, 15)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 23)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'GRD_SpecificPipeChanges
        '
        Me.GRD_SpecificPipeChanges.Cols = 5
        Me.GRD_SpecificPipeChanges.ColumnInfo = "5,0,0,0,0,95,Columns:"
        Me.GRD_SpecificPipeChanges.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_SpecificPipeChanges.ExtendLastCol = True
        Me.GRD_SpecificPipeChanges.FixedCols = 0
        Me.GRD_SpecificPipeChanges.FixedRows = 0
        Me.GRD_SpecificPipeChanges.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GRD_SpecificPipeChanges.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_SpecificPipeChanges.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_SpecificPipeChanges.Location = New System.Drawing.Point(15, 38)
        Me.GRD_SpecificPipeChanges.Name = "GRD_SpecificPipeChanges"
        Me.GRD_SpecificPipeChanges.NodeClosedPicture = Nothing
        Me.GRD_SpecificPipeChanges.NodeOpenPicture = Nothing
        Me.GRD_SpecificPipeChanges.OutlineCol = 0
        Me.GRD_SpecificPipeChanges.Rows = 1
        Me.GRD_SpecificPipeChanges.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_SpecificPipeChanges.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_SpecificPipeChanges.Size = New System.Drawing.Size(515, 409)
        Me.GRD_SpecificPipeChanges.TabIndex = 3
        Me.GRD_SpecificPipeChanges.Tree.Column = 0
        Me.GRD_SpecificPipeChanges.TreeColor = System.Drawing.Color.DarkGray
        '
        'LST_Parameters
        '
        Me.LST_Parameters.BackColor = System.Drawing.SystemColors.Control
        Me.LST_Parameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Parameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LST_Parameters.Location = New System.Drawing.Point(16, 20)
        Me.LST_Parameters.Name = "LST_Parameters"
        Me.LST_Parameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Parameters.Size = New System.Drawing.Size(191, 16)
        Me.LST_Parameters.TabIndex = 2
        Me.LST_Parameters.Text = "Parameters to Change (Select in List):"
        '
        'PipeSameAsForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(647, 488)
        Me.Controls.Add(Me.LST_Parameters)
        Me.Controls.Add(Me.OPT_ShowSameAsParams_Used)
        Me.Controls.Add(Me.OPT_ShowSameAsParams_All)
        Me.Controls.Add(Me.OPT_ShowSameAsParams_Collapse)
        Me.Controls.Add(Me.BTN_Select_Invert)
        Me.Controls.Add(Me.BTN_Select_None)
        Me.Controls.Add(Me.BTN_Select_All)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.GRD_SpecificPipeChanges)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(36, 183)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PipeSameAsForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Copy Data From Pipe"
        CType(Me.GRD_SpecificPipeChanges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
