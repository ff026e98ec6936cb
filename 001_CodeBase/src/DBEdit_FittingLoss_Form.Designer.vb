<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DBEdit_FittingLoss_Form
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
		Public WithEvents BTN_New As System.Windows.Forms.Button
		Public WithEvents BTN_Delete As System.Windows.Forms.Button
		Public WithEvents BTN_CancelEdit As System.Windows.Forms.Button
		Public WithEvents BTN_Accept As System.Windows.Forms.Button
		Public WithEvents BTN_Edit As System.Windows.Forms.Button
		Public WithEvents CMB_Source As AFTComboBox
		Public WithEvents CMB_Category As AFTComboBox
		Public WithEvents CMB_Type As AFTComboBox
		Public WithEvents CMB_SubType As AFTComboBox
		Public WithEvents CMB_Geometry As AFTComboBox
		Public WithEvents TXT_GeometryValue As System.Windows.Forms.TextBox
		Public WithEvents CMB_LossModel As AFTComboBox
		Public WithEvents TXT_LossValue As System.Windows.Forms.TextBox
		Public WithEvents TXT_Reference As System.Windows.Forms.TextBox
        Public WithEvents LBL_DBDesc As System.Windows.Forms.Label
        Public WithEvents LBL_DBDescHeader As System.Windows.Forms.Label
        Public WithEvents LBL_FileNameHeader As System.Windows.Forms.Label
        Public WithEvents LBL_FileName As System.Windows.Forms.Label
        Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
        Public WithEvents LBL_Source As System.Windows.Forms.Label
        Public WithEvents LBL_Categoty As System.Windows.Forms.Label
        Public WithEvents LBL_Type As System.Windows.Forms.Label
        Public WithEvents LBL_SubType As System.Windows.Forms.Label
        Public WithEvents LBL_Geometry As System.Windows.Forms.Label
        Public WithEvents LBL_GeometryValue As System.Windows.Forms.Label
        Public WithEvents LBL_LossModel As System.Windows.Forms.Label
        Public WithEvents LBL_LossValue As System.Windows.Forms.Label
        Public WithEvents LBL_Reference As System.Windows.Forms.Label
		Public WithEvents FRM_ItemInfo As System.Windows.Forms.GroupBox
		Public WithEvents BTN_ExpandTree As System.Windows.Forms.Button
		Public WithEvents BTN_CollapseTree As System.Windows.Forms.Button
        Public WithEvents BTN_ExpandNode As System.Windows.Forms.Button
        Public WithEvents LVL_TVHeader As System.Windows.Forms.Label
		'NOTE: The following procedure is required by the Windows Form Designer
		'It can be modified using the Windows Form Designer.
		'Do not modify it using the code editor.
		<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DBEdit_FittingLoss_Form))
            Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
            Me.BTN_ExpandTree = New System.Windows.Forms.Button()
            Me.BTN_CollapseTree = New System.Windows.Forms.Button()
            Me.BTN_ExpandNode = New System.Windows.Forms.Button()
            Me.BTN_New = New System.Windows.Forms.Button()
            Me.FRM_ItemInfo = New System.Windows.Forms.GroupBox()
            Me.BTN_Delete = New System.Windows.Forms.Button()
            Me.BTN_CancelEdit = New System.Windows.Forms.Button()
            Me.BTN_Accept = New System.Windows.Forms.Button()
            Me.BTN_Edit = New System.Windows.Forms.Button()
            Me.CMB_Source = New AFTComboBox
            Me.CMB_Category = New AFTComboBox
            Me.CMB_Type = New AFTComboBox
            Me.CMB_SubType = New AFTComboBox
            Me.CMB_Geometry = New AFTComboBox
            Me.TXT_GeometryValue = New System.Windows.Forms.TextBox()
            Me.CMB_LossModel = New AFTComboBox
            Me.TXT_LossValue = New System.Windows.Forms.TextBox()
            Me.TXT_Reference = New System.Windows.Forms.TextBox()
            Me.LBL_DBDesc = New System.Windows.Forms.Label()
            Me.LBL_DBDescHeader = New System.Windows.Forms.Label()
            Me.LBL_FileNameHeader = New System.Windows.Forms.Label()
            Me.LBL_FileName = New System.Windows.Forms.Label()
            Me.LBL_ReadOnly = New System.Windows.Forms.Label()
            Me.LBL_Source = New System.Windows.Forms.Label()
            Me.LBL_Categoty = New System.Windows.Forms.Label()
            Me.LBL_Type = New System.Windows.Forms.Label()
            Me.LBL_SubType = New System.Windows.Forms.Label()
            Me.LBL_Geometry = New System.Windows.Forms.Label()
            Me.LBL_GeometryValue = New System.Windows.Forms.Label()
            Me.LBL_LossModel = New System.Windows.Forms.Label()
            Me.LBL_LossValue = New System.Windows.Forms.Label()
            Me.LBL_Reference = New System.Windows.Forms.Label()
            Me.LVL_TVHeader = New System.Windows.Forms.Label()
            Me.TVW_AddLosses = New System.Windows.Forms.TreeView()
            Me.BTN_Import = New System.Windows.Forms.Button()
            Me.DIAG_Open = New System.Windows.Forms.OpenFileDialog()
            Me.FRM_ItemInfo.SuspendLayout()
            Me.SuspendLayout()
            '
            'BTN_ExpandTree
            '
            Me.BTN_ExpandTree.BackColor = System.Drawing.SystemColors.Control
            Me.BTN_ExpandTree.Cursor = System.Windows.Forms.Cursors.Default
            Me.BTN_ExpandTree.ForeColor = System.Drawing.SystemColors.ControlText
            Me.BTN_ExpandTree.Image = CType(resources.GetObject("BTN_ExpandTree.Image"), System.Drawing.Image)
            Me.BTN_ExpandTree.Location = New System.Drawing.Point(20, 500)
            Me.BTN_ExpandTree.Name = "BTN_ExpandTree"
            Me.BTN_ExpandTree.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.BTN_ExpandTree.Size = New System.Drawing.Size(24, 24)
            Me.BTN_ExpandTree.TabIndex = 3
            Me.BTN_ExpandTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
            Me.ToolTip1.SetToolTip(Me.BTN_ExpandTree, "Expand Entire Tree")
            Me.BTN_ExpandTree.UseVisualStyleBackColor = False
            '
            'BTN_CollapseTree
            '
            Me.BTN_CollapseTree.BackColor = System.Drawing.SystemColors.Control
            Me.BTN_CollapseTree.Cursor = System.Windows.Forms.Cursors.Default
            Me.BTN_CollapseTree.ForeColor = System.Drawing.SystemColors.ControlText
            Me.BTN_CollapseTree.Image = CType(resources.GetObject("BTN_CollapseTree.Image"), System.Drawing.Image)
            Me.BTN_CollapseTree.Location = New System.Drawing.Point(69, 500)
            Me.BTN_CollapseTree.Name = "BTN_CollapseTree"
            Me.BTN_CollapseTree.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.BTN_CollapseTree.Size = New System.Drawing.Size(24, 24)
            Me.BTN_CollapseTree.TabIndex = 5
            Me.BTN_CollapseTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
            Me.ToolTip1.SetToolTip(Me.BTN_CollapseTree, "Collapse Tree and All Branches")
            Me.BTN_CollapseTree.UseVisualStyleBackColor = False
            '
            'BTN_ExpandNode
            '
            Me.BTN_ExpandNode.BackColor = System.Drawing.SystemColors.Control
            Me.BTN_ExpandNode.Cursor = System.Windows.Forms.Cursors.Default
            Me.BTN_ExpandNode.ForeColor = System.Drawing.SystemColors.ControlText
            Me.BTN_ExpandNode.Image = CType(resources.GetObject("BTN_ExpandNode.Image"), System.Drawing.Image)
            Me.BTN_ExpandNode.Location = New System.Drawing.Point(44, 500)
            Me.BTN_ExpandNode.Name = "BTN_ExpandNode"
            Me.BTN_ExpandNode.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.BTN_ExpandNode.Size = New System.Drawing.Size(24, 24)
            Me.BTN_ExpandNode.TabIndex = 4
            Me.BTN_ExpandNode.TextAlign = System.Drawing.ContentAlignment.BottomCenter
            Me.ToolTip1.SetToolTip(Me.BTN_ExpandNode, "Expand Entire Branch")
            Me.BTN_ExpandNode.UseVisualStyleBackColor = False
            '
            'BTN_New
            '
            Me.BTN_New.BackColor = System.Drawing.SystemColors.Control
            Me.BTN_New.Cursor = System.Windows.Forms.Cursors.Default
            Me.BTN_New.ForeColor = System.Drawing.SystemColors.ControlText
            Me.BTN_New.Image = My.Resources.Resources.aft16_Database_New1
            Me.BTN_New.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.BTN_New.Location = New System.Drawing.Point(462, 508)
            Me.BTN_New.Name = "BTN_New"
            Me.BTN_New.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.BTN_New.Size = New System.Drawing.Size(140, 27)
            Me.BTN_New.TabIndex = 7
            Me.BTN_New.Text = "     Create New Loss Item"
            Me.BTN_New.UseVisualStyleBackColor = False
            '
            'FRM_ItemInfo
            '
            Me.FRM_ItemInfo.BackColor = System.Drawing.SystemColors.Control
            Me.FRM_ItemInfo.Controls.Add(Me.BTN_Delete)
            Me.FRM_ItemInfo.Controls.Add(Me.BTN_CancelEdit)
            Me.FRM_ItemInfo.Controls.Add(Me.BTN_Accept)
            Me.FRM_ItemInfo.Controls.Add(Me.BTN_Edit)
            Me.FRM_ItemInfo.Controls.Add(Me.CMB_Source)
            Me.FRM_ItemInfo.Controls.Add(Me.CMB_Category)
            Me.FRM_ItemInfo.Controls.Add(Me.CMB_Type)
            Me.FRM_ItemInfo.Controls.Add(Me.CMB_SubType)
            Me.FRM_ItemInfo.Controls.Add(Me.CMB_Geometry)
            Me.FRM_ItemInfo.Controls.Add(Me.TXT_GeometryValue)
            Me.FRM_ItemInfo.Controls.Add(Me.CMB_LossModel)
            Me.FRM_ItemInfo.Controls.Add(Me.TXT_LossValue)
            Me.FRM_ItemInfo.Controls.Add(Me.TXT_Reference)
            Me.FRM_ItemInfo.Controls.Add(Me.LBL_DBDesc)
            Me.FRM_ItemInfo.Controls.Add(Me.LBL_DBDescHeader)
            Me.FRM_ItemInfo.Controls.Add(Me.LBL_FileNameHeader)
            Me.FRM_ItemInfo.Controls.Add(Me.LBL_FileName)
            Me.FRM_ItemInfo.Controls.Add(Me.LBL_ReadOnly)
            Me.FRM_ItemInfo.Controls.Add(Me.LBL_Source)
            Me.FRM_ItemInfo.Controls.Add(Me.LBL_Categoty)
            Me.FRM_ItemInfo.Controls.Add(Me.LBL_Type)
            Me.FRM_ItemInfo.Controls.Add(Me.LBL_SubType)
            Me.FRM_ItemInfo.Controls.Add(Me.LBL_Geometry)
            Me.FRM_ItemInfo.Controls.Add(Me.LBL_GeometryValue)
            Me.FRM_ItemInfo.Controls.Add(Me.LBL_LossModel)
            Me.FRM_ItemInfo.Controls.Add(Me.LBL_LossValue)
            Me.FRM_ItemInfo.Controls.Add(Me.LBL_Reference)
            Me.FRM_ItemInfo.ForeColor = System.Drawing.SystemColors.ControlText
            Me.FRM_ItemInfo.Location = New System.Drawing.Point(354, 18)
            Me.FRM_ItemInfo.Name = "FRM_ItemInfo"
            Me.FRM_ItemInfo.Padding = New System.Windows.Forms.Padding(0)
            Me.FRM_ItemInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.FRM_ItemInfo.Size = New System.Drawing.Size(401, 477)
            Me.FRM_ItemInfo.TabIndex = 2
            Me.FRM_ItemInfo.TabStop = False
            Me.FRM_ItemInfo.Text = "Fitting/Loss Item Information"
            '
            'BTN_Delete
            '
            Me.BTN_Delete.BackColor = System.Drawing.SystemColors.Control
            Me.BTN_Delete.Cursor = System.Windows.Forms.Cursors.Default
            Me.BTN_Delete.ForeColor = System.Drawing.SystemColors.ControlText
            Me.BTN_Delete.Image = My.Resources.Resources.aft16_Delete
            Me.BTN_Delete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.BTN_Delete.Location = New System.Drawing.Point(296, 442)
            Me.BTN_Delete.Name = "BTN_Delete"
            Me.BTN_Delete.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.BTN_Delete.Size = New System.Drawing.Size(90, 27)
            Me.BTN_Delete.TabIndex = 26
            Me.BTN_Delete.Text = "   Delete"
            Me.BTN_Delete.UseVisualStyleBackColor = False
            '
            'BTN_CancelEdit
            '
            Me.BTN_CancelEdit.BackColor = System.Drawing.SystemColors.Control
            Me.BTN_CancelEdit.Cursor = System.Windows.Forms.Cursors.Default
            Me.BTN_CancelEdit.ForeColor = System.Drawing.SystemColors.ControlText
            Me.BTN_CancelEdit.Image = My.Resources.Resources.aft16_db_cancel_2
            Me.BTN_CancelEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.BTN_CancelEdit.Location = New System.Drawing.Point(202, 442)
            Me.BTN_CancelEdit.Name = "BTN_CancelEdit"
            Me.BTN_CancelEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.BTN_CancelEdit.Size = New System.Drawing.Size(90, 27)
            Me.BTN_CancelEdit.TabIndex = 25
            Me.BTN_CancelEdit.Text = "     Cancel Edit"
            Me.BTN_CancelEdit.UseVisualStyleBackColor = False
            '
            'BTN_Accept
            '
            Me.BTN_Accept.BackColor = System.Drawing.SystemColors.Control
            Me.BTN_Accept.Cursor = System.Windows.Forms.Cursors.Default
            Me.BTN_Accept.ForeColor = System.Drawing.SystemColors.ControlText
            Me.BTN_Accept.Image = My.Resources.Resources.aft16_check
            Me.BTN_Accept.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.BTN_Accept.Location = New System.Drawing.Point(108, 442)
            Me.BTN_Accept.Name = "BTN_Accept"
            Me.BTN_Accept.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.BTN_Accept.Size = New System.Drawing.Size(90, 27)
            Me.BTN_Accept.TabIndex = 24
            Me.BTN_Accept.Text = "    Accept"
            Me.BTN_Accept.UseVisualStyleBackColor = False
            '
            'BTN_Edit
            '
            Me.BTN_Edit.BackColor = System.Drawing.SystemColors.Control
            Me.BTN_Edit.Cursor = System.Windows.Forms.Cursors.Default
            Me.BTN_Edit.ForeColor = System.Drawing.SystemColors.ControlText
            Me.BTN_Edit.Image = My.Resources.Resources.aft16_database_edit2
            Me.BTN_Edit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.BTN_Edit.Location = New System.Drawing.Point(14, 442)
            Me.BTN_Edit.Name = "BTN_Edit"
            Me.BTN_Edit.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.BTN_Edit.Size = New System.Drawing.Size(90, 27)
            Me.BTN_Edit.TabIndex = 23
            Me.BTN_Edit.Text = "   Edit"
            Me.BTN_Edit.UseVisualStyleBackColor = False
            '
            'CMB_Source
            '
            Me.CMB_Source.BackColor = System.Drawing.SystemColors.Window
            Me.CMB_Source.Cursor = System.Windows.Forms.Cursors.Default
            Me.CMB_Source.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.CMB_Source.ForeColor = System.Drawing.SystemColors.WindowText
            Me.CMB_Source.Location = New System.Drawing.Point(99, 96)
            Me.CMB_Source.Name = "CMB_Source"
            Me.CMB_Source.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.CMB_Source.Size = New System.Drawing.Size(141, 21)
            Me.CMB_Source.TabIndex = 5
            '
            'CMB_Category
            '
            Me.CMB_Category.BackColor = System.Drawing.SystemColors.Window
            Me.CMB_Category.Cursor = System.Windows.Forms.Cursors.Default
            Me.CMB_Category.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.CMB_Category.ForeColor = System.Drawing.SystemColors.WindowText
            Me.CMB_Category.Location = New System.Drawing.Point(99, 128)
            Me.CMB_Category.Name = "CMB_Category"
            Me.CMB_Category.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.CMB_Category.Size = New System.Drawing.Size(141, 21)
            Me.CMB_Category.TabIndex = 7
            '
            'CMB_Type
            '
            Me.CMB_Type.BackColor = System.Drawing.SystemColors.Window
            Me.CMB_Type.Cursor = System.Windows.Forms.Cursors.Default
            Me.CMB_Type.ForeColor = System.Drawing.SystemColors.WindowText
            Me.CMB_Type.Location = New System.Drawing.Point(99, 160)
            Me.CMB_Type.Name = "CMB_Type"
            Me.CMB_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.CMB_Type.Size = New System.Drawing.Size(141, 21)
            Me.CMB_Type.TabIndex = 9
            '
            'CMB_SubType
            '
            Me.CMB_SubType.BackColor = System.Drawing.SystemColors.Window
            Me.CMB_SubType.Cursor = System.Windows.Forms.Cursors.Default
            Me.CMB_SubType.ForeColor = System.Drawing.SystemColors.WindowText
            Me.CMB_SubType.Location = New System.Drawing.Point(99, 192)
            Me.CMB_SubType.Name = "CMB_SubType"
            Me.CMB_SubType.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.CMB_SubType.Size = New System.Drawing.Size(141, 21)
            Me.CMB_SubType.TabIndex = 11
            '
            'CMB_Geometry
            '
            Me.CMB_Geometry.BackColor = System.Drawing.SystemColors.Window
            Me.CMB_Geometry.Cursor = System.Windows.Forms.Cursors.Default
            Me.CMB_Geometry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.CMB_Geometry.ForeColor = System.Drawing.SystemColors.WindowText
            Me.CMB_Geometry.Location = New System.Drawing.Point(99, 224)
            Me.CMB_Geometry.Name = "CMB_Geometry"
            Me.CMB_Geometry.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.CMB_Geometry.Size = New System.Drawing.Size(141, 21)
            Me.CMB_Geometry.TabIndex = 13
            '
            'TXT_GeometryValue
            '
            Me.TXT_GeometryValue.AcceptsReturn = True
            Me.TXT_GeometryValue.BackColor = System.Drawing.SystemColors.Window
            Me.TXT_GeometryValue.Cursor = System.Windows.Forms.Cursors.IBeam
            Me.TXT_GeometryValue.ForeColor = System.Drawing.SystemColors.WindowText
            Me.TXT_GeometryValue.Location = New System.Drawing.Point(118, 252)
            Me.TXT_GeometryValue.MaxLength = 0
            Me.TXT_GeometryValue.Name = "TXT_GeometryValue"
            Me.TXT_GeometryValue.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.TXT_GeometryValue.Size = New System.Drawing.Size(121, 20)
            Me.TXT_GeometryValue.TabIndex = 15
            Me.TXT_GeometryValue.Text = "Text1"
            '
            'CMB_LossModel
            '
            Me.CMB_LossModel.BackColor = System.Drawing.SystemColors.Window
            Me.CMB_LossModel.Cursor = System.Windows.Forms.Cursors.Default
            Me.CMB_LossModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.CMB_LossModel.ForeColor = System.Drawing.SystemColors.WindowText
            Me.CMB_LossModel.Location = New System.Drawing.Point(99, 284)
            Me.CMB_LossModel.Name = "CMB_LossModel"
            Me.CMB_LossModel.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.CMB_LossModel.Size = New System.Drawing.Size(141, 21)
            Me.CMB_LossModel.TabIndex = 17
            '
            'TXT_LossValue
            '
            Me.TXT_LossValue.AcceptsReturn = True
            Me.TXT_LossValue.BackColor = System.Drawing.SystemColors.Window
            Me.TXT_LossValue.Cursor = System.Windows.Forms.Cursors.IBeam
            Me.TXT_LossValue.ForeColor = System.Drawing.SystemColors.WindowText
            Me.TXT_LossValue.Location = New System.Drawing.Point(118, 312)
            Me.TXT_LossValue.MaxLength = 0
            Me.TXT_LossValue.Name = "TXT_LossValue"
            Me.TXT_LossValue.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.TXT_LossValue.Size = New System.Drawing.Size(121, 20)
            Me.TXT_LossValue.TabIndex = 19
            Me.TXT_LossValue.Text = "Text1"
            '
            'TXT_Reference
            '
            Me.TXT_Reference.AcceptsReturn = True
            Me.TXT_Reference.BackColor = System.Drawing.SystemColors.Window
            Me.TXT_Reference.Cursor = System.Windows.Forms.Cursors.IBeam
            Me.TXT_Reference.ForeColor = System.Drawing.SystemColors.WindowText
            Me.TXT_Reference.Location = New System.Drawing.Point(16, 358)
            Me.TXT_Reference.MaxLength = 0
            Me.TXT_Reference.Multiline = True
            Me.TXT_Reference.Name = "TXT_Reference"
            Me.TXT_Reference.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.TXT_Reference.Size = New System.Drawing.Size(365, 61)
            Me.TXT_Reference.TabIndex = 21
            Me.TXT_Reference.Text = "Text1"
            '
            'LBL_DBDesc
            '
            Me.LBL_DBDesc.BackColor = System.Drawing.SystemColors.Control
            Me.LBL_DBDesc.Cursor = System.Windows.Forms.Cursors.Default
            Me.LBL_DBDesc.ForeColor = System.Drawing.SystemColors.ControlText
            Me.LBL_DBDesc.Location = New System.Drawing.Point(112, 28)
            Me.LBL_DBDesc.Name = "LBL_DBDesc"
            Me.LBL_DBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LBL_DBDesc.Size = New System.Drawing.Size(286, 17)
            Me.LBL_DBDesc.TabIndex = 1
            Me.LBL_DBDesc.Text = "Lib. Description"
            '
            'LBL_DBDescHeader
            '
            Me.LBL_DBDescHeader.BackColor = System.Drawing.SystemColors.Control
            Me.LBL_DBDescHeader.Cursor = System.Windows.Forms.Cursors.Default
            Me.LBL_DBDescHeader.ForeColor = System.Drawing.SystemColors.ControlText
            Me.LBL_DBDescHeader.Location = New System.Drawing.Point(16, 28)
            Me.LBL_DBDescHeader.Name = "LBL_DBDescHeader"
            Me.LBL_DBDescHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LBL_DBDescHeader.Size = New System.Drawing.Size(107, 19)
            Me.LBL_DBDescHeader.TabIndex = 0
            Me.LBL_DBDescHeader.Text = "Library Description:"
            '
            'LBL_FileNameHeader
            '
            Me.LBL_FileNameHeader.BackColor = System.Drawing.SystemColors.Control
            Me.LBL_FileNameHeader.Cursor = System.Windows.Forms.Cursors.Default
            Me.LBL_FileNameHeader.ForeColor = System.Drawing.SystemColors.ControlText
            Me.LBL_FileNameHeader.Location = New System.Drawing.Point(16, 48)
            Me.LBL_FileNameHeader.Name = "LBL_FileNameHeader"
            Me.LBL_FileNameHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LBL_FileNameHeader.Size = New System.Drawing.Size(96, 19)
            Me.LBL_FileNameHeader.TabIndex = 2
            Me.LBL_FileNameHeader.Text = "Library File Name:"
            '
            'LBL_FileName
            '
            Me.LBL_FileName.BackColor = System.Drawing.SystemColors.Control
            Me.LBL_FileName.Cursor = System.Windows.Forms.Cursors.Default
            Me.LBL_FileName.ForeColor = System.Drawing.SystemColors.ControlText
            Me.LBL_FileName.Location = New System.Drawing.Point(112, 48)
            Me.LBL_FileName.Name = "LBL_FileName"
            Me.LBL_FileName.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LBL_FileName.Size = New System.Drawing.Size(285, 41)
            Me.LBL_FileName.TabIndex = 3
            Me.LBL_FileName.Text = "FileName"
            '
            'LBL_ReadOnly
            '
            Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
            Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
            Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
            Me.LBL_ReadOnly.Location = New System.Drawing.Point(16, 422)
            Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
            Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LBL_ReadOnly.Size = New System.Drawing.Size(126, 18)
            Me.LBL_ReadOnly.TabIndex = 22
            Me.LBL_ReadOnly.Text = "Read-Only Loss Item"
            Me.LBL_ReadOnly.Visible = False
            '
            'LBL_Source
            '
            Me.LBL_Source.BackColor = System.Drawing.SystemColors.Control
            Me.LBL_Source.Cursor = System.Windows.Forms.Cursors.Default
            Me.LBL_Source.ForeColor = System.Drawing.SystemColors.ControlText
            Me.LBL_Source.Location = New System.Drawing.Point(16, 98)
            Me.LBL_Source.Name = "LBL_Source"
            Me.LBL_Source.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LBL_Source.Size = New System.Drawing.Size(83, 19)
            Me.LBL_Source.TabIndex = 4
            Me.LBL_Source.Text = "Source:"
            '
            'LBL_Categoty
            '
            Me.LBL_Categoty.BackColor = System.Drawing.SystemColors.Control
            Me.LBL_Categoty.Cursor = System.Windows.Forms.Cursors.Default
            Me.LBL_Categoty.ForeColor = System.Drawing.SystemColors.ControlText
            Me.LBL_Categoty.Location = New System.Drawing.Point(16, 130)
            Me.LBL_Categoty.Name = "LBL_Categoty"
            Me.LBL_Categoty.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LBL_Categoty.Size = New System.Drawing.Size(79, 19)
            Me.LBL_Categoty.TabIndex = 6
            Me.LBL_Categoty.Text = "Category:"
            '
            'LBL_Type
            '
            Me.LBL_Type.BackColor = System.Drawing.SystemColors.Control
            Me.LBL_Type.Cursor = System.Windows.Forms.Cursors.Default
            Me.LBL_Type.ForeColor = System.Drawing.SystemColors.ControlText
            Me.LBL_Type.Location = New System.Drawing.Point(16, 162)
            Me.LBL_Type.Name = "LBL_Type"
            Me.LBL_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LBL_Type.Size = New System.Drawing.Size(79, 19)
            Me.LBL_Type.TabIndex = 8
            Me.LBL_Type.Text = "Type:"
            '
            'LBL_SubType
            '
            Me.LBL_SubType.BackColor = System.Drawing.SystemColors.Control
            Me.LBL_SubType.Cursor = System.Windows.Forms.Cursors.Default
            Me.LBL_SubType.ForeColor = System.Drawing.SystemColors.ControlText
            Me.LBL_SubType.Location = New System.Drawing.Point(16, 194)
            Me.LBL_SubType.Name = "LBL_SubType"
            Me.LBL_SubType.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LBL_SubType.Size = New System.Drawing.Size(79, 19)
            Me.LBL_SubType.TabIndex = 10
            Me.LBL_SubType.Text = "Sub Type:"
            '
            'LBL_Geometry
            '
            Me.LBL_Geometry.BackColor = System.Drawing.SystemColors.Control
            Me.LBL_Geometry.Cursor = System.Windows.Forms.Cursors.Default
            Me.LBL_Geometry.ForeColor = System.Drawing.SystemColors.ControlText
            Me.LBL_Geometry.Location = New System.Drawing.Point(16, 226)
            Me.LBL_Geometry.Name = "LBL_Geometry"
            Me.LBL_Geometry.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LBL_Geometry.Size = New System.Drawing.Size(79, 19)
            Me.LBL_Geometry.TabIndex = 12
            Me.LBL_Geometry.Text = "Geometry:"
            '
            'LBL_GeometryValue
            '
            Me.LBL_GeometryValue.BackColor = System.Drawing.SystemColors.Control
            Me.LBL_GeometryValue.Cursor = System.Windows.Forms.Cursors.Default
            Me.LBL_GeometryValue.ForeColor = System.Drawing.SystemColors.ControlText
            Me.LBL_GeometryValue.Location = New System.Drawing.Point(16, 254)
            Me.LBL_GeometryValue.Name = "LBL_GeometryValue"
            Me.LBL_GeometryValue.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LBL_GeometryValue.Size = New System.Drawing.Size(79, 19)
            Me.LBL_GeometryValue.TabIndex = 14
            Me.LBL_GeometryValue.Text = "Geometry Value:"
            '
            'LBL_LossModel
            '
            Me.LBL_LossModel.BackColor = System.Drawing.SystemColors.Control
            Me.LBL_LossModel.Cursor = System.Windows.Forms.Cursors.Default
            Me.LBL_LossModel.ForeColor = System.Drawing.SystemColors.ControlText
            Me.LBL_LossModel.Location = New System.Drawing.Point(16, 286)
            Me.LBL_LossModel.Name = "LBL_LossModel"
            Me.LBL_LossModel.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LBL_LossModel.Size = New System.Drawing.Size(79, 19)
            Me.LBL_LossModel.TabIndex = 16
            Me.LBL_LossModel.Text = "Loss Model:"
            '
            'LBL_LossValue
            '
            Me.LBL_LossValue.BackColor = System.Drawing.SystemColors.Control
            Me.LBL_LossValue.Cursor = System.Windows.Forms.Cursors.Default
            Me.LBL_LossValue.ForeColor = System.Drawing.SystemColors.ControlText
            Me.LBL_LossValue.Location = New System.Drawing.Point(16, 314)
            Me.LBL_LossValue.Name = "LBL_LossValue"
            Me.LBL_LossValue.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LBL_LossValue.Size = New System.Drawing.Size(79, 19)
            Me.LBL_LossValue.TabIndex = 18
            Me.LBL_LossValue.Text = "Loss Value:"
            '
            'LBL_Reference
            '
            Me.LBL_Reference.BackColor = System.Drawing.SystemColors.Control
            Me.LBL_Reference.Cursor = System.Windows.Forms.Cursors.Default
            Me.LBL_Reference.ForeColor = System.Drawing.SystemColors.ControlText
            Me.LBL_Reference.Location = New System.Drawing.Point(16, 342)
            Me.LBL_Reference.Name = "LBL_Reference"
            Me.LBL_Reference.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LBL_Reference.Size = New System.Drawing.Size(107, 19)
            Me.LBL_Reference.TabIndex = 20
            Me.LBL_Reference.Text = "Reference/Notes:"
            '
            'LVL_TVHeader
            '
            Me.LVL_TVHeader.BackColor = System.Drawing.SystemColors.Control
            Me.LVL_TVHeader.Cursor = System.Windows.Forms.Cursors.Default
            Me.LVL_TVHeader.ForeColor = System.Drawing.SystemColors.ControlText
            Me.LVL_TVHeader.Location = New System.Drawing.Point(22, 18)
            Me.LVL_TVHeader.Name = "LVL_TVHeader"
            Me.LVL_TVHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.LVL_TVHeader.Size = New System.Drawing.Size(197, 17)
            Me.LVL_TVHeader.TabIndex = 0
            Me.LVL_TVHeader.Text = "Fittings && Losses Defined:"
            '
            'TVW_AddLosses
            '
            Me.TVW_AddLosses.Location = New System.Drawing.Point(20, 34)
            Me.TVW_AddLosses.Name = "TVW_AddLosses"
            Me.TVW_AddLosses.Size = New System.Drawing.Size(311, 461)
            Me.TVW_AddLosses.TabIndex = 1
            '
            'BTN_Import
            '
            Me.BTN_Import.BackColor = System.Drawing.SystemColors.ButtonFace
            Me.BTN_Import.Image = My.Resources.Resources.aft16_load
            Me.BTN_Import.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
            Me.BTN_Import.Location = New System.Drawing.Point(368, 508)
            Me.BTN_Import.Name = "BTN_Import"
            Me.BTN_Import.Size = New System.Drawing.Size(90, 27)
            Me.BTN_Import.TabIndex = 9
            Me.BTN_Import.Text = "     Import"
            Me.BTN_Import.UseVisualStyleBackColor = False
            '
            'DIAG_Open
            '
            Me.DIAG_Open.FileName = "OpenFileDialog1"
            '
            'DBEdit_FittingLoss_Form
            '
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
            Me.BackColor = System.Drawing.SystemColors.Control
            Me.ClientSize = New System.Drawing.Size(794, 574)
            Me.ControlBox = False
            Me.Controls.Add(Me.BTN_Import)
            Me.Controls.Add(Me.TVW_AddLosses)
            Me.Controls.Add(Me.BTN_New)
            Me.Controls.Add(Me.FRM_ItemInfo)
            Me.Controls.Add(Me.BTN_ExpandTree)
            Me.Controls.Add(Me.BTN_CollapseTree)
            Me.Controls.Add(Me.BTN_ExpandNode)
            Me.Controls.Add(Me.LVL_TVHeader)
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.Location = New System.Drawing.Point(3, 22)
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.MinimumSize = New System.Drawing.Size(800, 580)
            Me.Name = "DBEdit_FittingLoss_Form"
            Me.RightToLeft = System.Windows.Forms.RightToLeft.No
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Fittings & Losses Edit"
            Me.FRM_ItemInfo.ResumeLayout(False)
            Me.FRM_ItemInfo.PerformLayout()
            Me.ResumeLayout(False)

        End Sub
		Friend WithEvents TVW_AddLosses As System.Windows.Forms.TreeView
		Friend WithEvents BTN_Import As System.Windows.Forms.Button
		Friend WithEvents DIAG_Open As System.Windows.Forms.OpenFileDialog
#End Region
End Class
