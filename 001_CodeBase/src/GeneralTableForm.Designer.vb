<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeneralTableForm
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
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents PIC_ButtonImage As System.Windows.Forms.PictureBox
	Public WithEvents GRD_Data As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
	Public WithEvents BTN_EditTransGrid As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GeneralTableForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.BTN_Cancel = New System.Windows.Forms.Button
		Me.BTN_OK = New System.Windows.Forms.Button
		Me.PIC_ButtonImage = New System.Windows.Forms.PictureBox
		Me.GRD_Data = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.BTN_EditTransGrid = New System.Windows.Forms.Button
		Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mPaste = New System.Windows.Forms.ToolStripMenuItem
		Me.mClear = New System.Windows.Forms.ToolStripMenuItem
		Me.mImport = New System.Windows.Forms.ToolStripMenuItem
		Me.mCopy = New System.Windows.Forms.ToolStripMenuItem
		CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GRD_Data, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.mEditGrid.SuspendLayout()
		Me.SuspendLayout()
		Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Cancel.Location = New System.Drawing.Point(278, 48)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Cancel.Size = New System.Drawing.Size(85, 21)
		Me.BTN_Cancel.TabIndex = 4
		Me.BTN_Cancel.Text = "Cancel"
		Me.BTN_Cancel.UseVisualStyleBackColor = False
		Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_OK.Location = New System.Drawing.Point(278, 21)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_OK.Size = New System.Drawing.Size(85, 21)
		Me.BTN_OK.TabIndex = 3
		Me.BTN_OK.Text = "&OK"
		Me.BTN_OK.UseVisualStyleBackColor = False
		Me.PIC_ButtonImage.BackColor = System.Drawing.SystemColors.Control
		Me.PIC_ButtonImage.Cursor = System.Windows.Forms.Cursors.Default
		Me.PIC_ButtonImage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.PIC_ButtonImage.Image = CType(resources.GetObject("PIC_ButtonImage.Image"), System.Drawing.Image)
		Me.PIC_ButtonImage.Location = New System.Drawing.Point(82, 210)
		Me.PIC_ButtonImage.Name = "PIC_ButtonImage"
		Me.PIC_ButtonImage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.PIC_ButtonImage.Size = New System.Drawing.Size(13, 6)
		Me.PIC_ButtonImage.TabIndex = 2
		Me.PIC_ButtonImage.TabStop = False
		Me.GRD_Data.AutoResize = True
		Me.GRD_Data.ColumnInfo = "10,1,0,0,0,95,Columns:"
		Me.GRD_Data.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		Me.GRD_Data.GridColorFixed = System.Drawing.SystemColors.ControlDark
		Me.GRD_Data.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.GRD_Data.Location = New System.Drawing.Point(21, 21)
		Me.GRD_Data.Name = "GRD_Data"
		Me.GRD_Data.NodeClosedPicture = Nothing
		Me.GRD_Data.NodeOpenPicture = Nothing
		Me.GRD_Data.OutlineCol = -1
		Me.GRD_Data.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Never
		Me.GRD_Data.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
		Me.GRD_Data.Size = New System.Drawing.Size(251, 174)
		Me.GRD_Data.TabIndex = 0
		Me.GRD_Data.TreeColor = System.Drawing.Color.DarkGray
		Me.BTN_EditTransGrid.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_EditTransGrid.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_EditTransGrid.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_EditTransGrid.Location = New System.Drawing.Point(20, 202)
		Me.BTN_EditTransGrid.Name = "BTN_EditTransGrid"
		Me.BTN_EditTransGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_EditTransGrid.Size = New System.Drawing.Size(81, 21)
		Me.BTN_EditTransGrid.TabIndex = 1
		Me.BTN_EditTransGrid.Text = "&Edit Table      "
		Me.BTN_EditTransGrid.UseVisualStyleBackColor = False
		Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy})
		Me.mEditGrid.Name = "ContextMenuStrip1"
		Me.mEditGrid.Size = New System.Drawing.Size(172, 114)
		Me.mPaste.Image = Global.CodeBase.My.Resources.Resources.aft16_Paste
		Me.mPaste.Name = "mPaste"
		Me.mPaste.Size = New System.Drawing.Size(171, 22)
		Me.mPaste.Text = "&Paste"
		Me.mClear.Image = Global.CodeBase.My.Resources.Resources.aft16_Eraser_2
		Me.mClear.Name = "mClear"
		Me.mClear.Size = New System.Drawing.Size(171, 22)
		Me.mClear.Text = "Clear All Data"
		Me.mImport.Name = "mImport"
		Me.mImport.Size = New System.Drawing.Size(171, 22)
		Me.mImport.Text = "Import From File..."
		Me.mCopy.Image = Global.CodeBase.My.Resources.Resources.aft16_Copy
		Me.mCopy.Name = "mCopy"
		Me.mCopy.Size = New System.Drawing.Size(171, 22)
		Me.mCopy.Text = "C&opy to Clipboard"
		Me.AcceptButton = Me.BTN_OK
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(371, 231)
		Me.Controls.Add(Me.PIC_ButtonImage)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.GRD_Data)
		Me.Controls.Add(Me.BTN_EditTransGrid)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "GeneralTableForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Table Data"
		CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GRD_Data, System.ComponentModel.ISupportInitialize).EndInit()
		Me.mEditGrid.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
#End Region
End Class
