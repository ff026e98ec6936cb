Partial Class GraphFormattingForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GraphFormattingForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.AftTableLayout1 = New CodeBase.RENVEVIATableLayout
        Me.BTN_AppDefaults = New System.Windows.Forms.Button
        Me.BTN_SetAsDefault = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.BTN_UserDefaults = New System.Windows.Forms.Button
        Me.TAB_Specs = New DevExpress.XtraTab.XtraTabControl
        Me.TAB_Font = New DevExpress.XtraTab.XtraTabPage
        Me.RenveviaTableLayout1 = New RENVEVIATableLayout
        Me.Panel20 = New System.Windows.Forms.Panel
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Label24 = New System.Windows.Forms.Label
        Me.btnMinus = New System.Windows.Forms.Button
        Me.btnPlus = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmdFont = New System.Windows.Forms.Button
        Me.Panel18 = New System.Windows.Forms.Panel
        Me.txtMinorY = New System.Windows.Forms.TextBox
        Me.txtMajorY = New System.Windows.Forms.TextBox
        Me.txtMaxY = New System.Windows.Forms.TextBox
        Me.txtMinY = New System.Windows.Forms.TextBox
        Me.chkAutoScaleY = New System.Windows.Forms.CheckBox
        Me.pnlY2Axis = New System.Windows.Forms.Panel
        Me.txtMinorY2 = New System.Windows.Forms.TextBox
        Me.txtMajorY2 = New System.Windows.Forms.TextBox
        Me.txtMaxY2 = New System.Windows.Forms.TextBox
        Me.txtMinY2 = New System.Windows.Forms.TextBox
        Me.chkAutoScaleY2 = New System.Windows.Forms.CheckBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.pnlTitle = New System.Windows.Forms.Panel
        Me.txtHeader = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.tbHHeader = New AFTTrackBar
        Me.lH = New System.Windows.Forms.Label
        Me.pnlX = New System.Windows.Forms.Panel
        Me.txtX = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.tbHX = New AFTTrackBar
        Me.lX = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.txtY = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.tbHY = New AFTTrackBar
        Me.lYL = New System.Windows.Forms.Label
        Me.pnlY2 = New System.Windows.Forms.Panel
        Me.txtY2 = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.tbHY2 = New AFTTrackBar
        Me.lYR = New System.Windows.Forms.Label
        Me.lblY2 = New System.Windows.Forms.Label
        Me.lblY = New System.Windows.Forms.Label
        Me.lblX = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblY2Axis = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblXScale = New System.Windows.Forms.Label
        Me.pnlXScale = New System.Windows.Forms.Panel
        Me.txtMinorX = New System.Windows.Forms.TextBox
        Me.txtMajorX = New System.Windows.Forms.TextBox
        Me.txtMaxX = New System.Windows.Forms.TextBox
        Me.txtMinX = New System.Windows.Forms.TextBox
        Me.chkAutoScaleX = New System.Windows.Forms.CheckBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.cmdResetScale = New System.Windows.Forms.Button
        Me.pnlfont = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.Label30 = New System.Windows.Forms.Label
        Me.tbL = New AFTTrackBar
        Me.lL = New System.Windows.Forms.Label
        Me.lblLegend = New System.Windows.Forms.Label
        Me.Tab_Lines = New DevExpress.XtraTab.XtraTabPage
        Me.Panel15 = New System.Windows.Forms.Panel
        Me.tab_LinesbyKey = New DevExpress.XtraTab.XtraTabPage
        Me.lblFont = New System.Windows.Forms.Label
        Me.Panel16 = New System.Windows.Forms.Panel
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.lblStacked = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.cmb_Graph = New System.Windows.Forms.ComboBox
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.TimHighlite = New System.Windows.Forms.Timer(Me.components)
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_Font.SuspendLayout()
        Me.RenveviaTableLayout1.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.pnlY2Axis.SuspendLayout()
        Me.pnlTitle.SuspendLayout()
        Me.pnlX.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlY2.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.pnlXScale.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.pnlfont.SuspendLayout()
        Me.Tab_Lines.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_AppDefaults
        '
        Me.BTN_AppDefaults.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AppDefaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AppDefaults.Location = New System.Drawing.Point(13, 6)
        Me.BTN_AppDefaults.Name = "BTN_AppDefaults"
        Me.BTN_AppDefaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AppDefaults.Size = New System.Drawing.Size(110, 21)
        Me.BTN_AppDefaults.TabIndex = 2
        Me.BTN_AppDefaults.Text = "Fathom &Default"
        Me.BTN_AppDefaults.UseVisualStyleBackColor = False
        '
        'BTN_SetAsDefault
        '
        Me.BTN_SetAsDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetAsDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetAsDefault.Location = New System.Drawing.Point(129, 33)
        Me.BTN_SetAsDefault.Name = "BTN_SetAsDefault"
        Me.BTN_SetAsDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetAsDefault.Size = New System.Drawing.Size(110, 21)
        Me.BTN_SetAsDefault.TabIndex = 5
        Me.BTN_SetAsDefault.Text = "&Set as Default"
        Me.BTN_SetAsDefault.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(13, 33)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(110, 21)
        Me.BTN_Help.TabIndex = 3
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_UserDefaults
        '
        Me.BTN_UserDefaults.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UserDefaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UserDefaults.Location = New System.Drawing.Point(129, 6)
        Me.BTN_UserDefaults.Name = "BTN_UserDefaults"
        Me.BTN_UserDefaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UserDefaults.Size = New System.Drawing.Size(110, 21)
        Me.BTN_UserDefaults.TabIndex = 4
        Me.BTN_UserDefaults.Text = "&User Default"
        Me.BTN_UserDefaults.UseVisualStyleBackColor = False
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Specs.Appearance.Options.UseBackColor = True
        Me.TAB_Specs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_Specs.Location = New System.Drawing.Point(0, 40)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.SelectedTabPage = Me.TAB_Font
        Me.TAB_Specs.Size = New System.Drawing.Size(511, 370)
        Me.TAB_Specs.TabIndex = 45
        Me.TAB_Specs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_Font, Me.Tab_Lines, Me.tab_LinesbyKey})
        '
        'TAB_Font
        '
        Me.TAB_Font.AutoScroll = True
        Me.TAB_Font.Controls.Add(Me.RenveviaTableLayout1)
        Me.TAB_Font.Name = "TAB_Font"
        Me.TAB_Font.Padding = New System.Windows.Forms.Padding(8)
        Me.TAB_Font.Size = New System.Drawing.Size(505, 342)
        Me.TAB_Font.Text = "&Titles/Font/Scaling"
        '
        'RenveviaTableLayout1
        '
        Me.RenveviaTableLayout1.AFTCellHeight = 20
        Me.RenveviaTableLayout1.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.RenveviaTableLayout1.AFTColorRight = System.Drawing.Color.White
        Me.RenveviaTableLayout1.AFTControlborder = 1
        Me.RenveviaTableLayout1.AFTControlPadding = 4
        Me.RenveviaTableLayout1.AFTHeightAdjust = 1
        Me.RenveviaTableLayout1.AFTPerformLayout = True
        Me.RenveviaTableLayout1.BackColor = System.Drawing.Color.DarkGray
        Me.RenveviaTableLayout1.ColumnCount = 2
        Me.RenveviaTableLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
        Me.RenveviaTableLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 385.0!))
        Me.RenveviaTableLayout1.Controls.Add(Me.Panel20, 0, 13)
        Me.RenveviaTableLayout1.Controls.Add(Me.Panel10, 1, 6)
        Me.RenveviaTableLayout1.Controls.Add(Me.Panel18, 1, 10)
        Me.RenveviaTableLayout1.Controls.Add(Me.pnlY2Axis, 1, 11)
        Me.RenveviaTableLayout1.Controls.Add(Me.Label22, 0, 7)
        Me.RenveviaTableLayout1.Controls.Add(Me.Label21, 0, 6)
        Me.RenveviaTableLayout1.Controls.Add(Me.Label20, 0, 0)
        Me.RenveviaTableLayout1.Controls.Add(Me.pnlTitle, 1, 1)
        Me.RenveviaTableLayout1.Controls.Add(Me.pnlX, 1, 2)
        Me.RenveviaTableLayout1.Controls.Add(Me.Panel4, 1, 3)
        Me.RenveviaTableLayout1.Controls.Add(Me.pnlY2, 1, 4)
        Me.RenveviaTableLayout1.Controls.Add(Me.lblY2, 0, 4)
        Me.RenveviaTableLayout1.Controls.Add(Me.lblY, 0, 3)
        Me.RenveviaTableLayout1.Controls.Add(Me.lblX, 0, 2)
        Me.RenveviaTableLayout1.Controls.Add(Me.lblTitle, 0, 1)
        Me.RenveviaTableLayout1.Controls.Add(Me.lblY2Axis, 0, 11)
        Me.RenveviaTableLayout1.Controls.Add(Me.Label10, 0, 10)
        Me.RenveviaTableLayout1.Controls.Add(Me.Panel8, 1, 0)
        Me.RenveviaTableLayout1.Controls.Add(Me.Panel11, 1, 7)
        Me.RenveviaTableLayout1.Controls.Add(Me.Panel12, 1, 8)
        Me.RenveviaTableLayout1.Controls.Add(Me.lblXScale, 0, 9)
        Me.RenveviaTableLayout1.Controls.Add(Me.pnlXScale, 1, 9)
        Me.RenveviaTableLayout1.Controls.Add(Me.Label23, 0, 8)
        Me.RenveviaTableLayout1.Controls.Add(Me.Label19, 0, 12)
        Me.RenveviaTableLayout1.Controls.Add(Me.Panel7, 1, 12)
        Me.RenveviaTableLayout1.Controls.Add(Me.pnlfont, 1, 5)
        Me.RenveviaTableLayout1.Controls.Add(Me.lblLegend, 0, 5)
        Me.RenveviaTableLayout1.Dock = System.Windows.Forms.DockStyle.Top
        Me.RenveviaTableLayout1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RenveviaTableLayout1.Location = New System.Drawing.Point(8, 8)
        Me.RenveviaTableLayout1.MinimumSize = New System.Drawing.Size(0, 24)
        Me.RenveviaTableLayout1.Name = "RenveviaTableLayout1"
        Me.RenveviaTableLayout1.RowCount = 14
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.RenveviaTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.RenveviaTableLayout1.Size = New System.Drawing.Size(489, 323)
        Me.RenveviaTableLayout1.TabIndex = 39
        '
        'Panel20
        '
        Me.Panel20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel20.Location = New System.Drawing.Point(1, 323)
        Me.Panel20.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.Panel20.MaximumSize = New System.Drawing.Size(0, 1)
        Me.Panel20.MinimumSize = New System.Drawing.Size(0, 1)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel20.Size = New System.Drawing.Size(103, 1)
        Me.Panel20.TabIndex = 66
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.White
        Me.Panel10.Controls.Add(Me.Label24)
        Me.Panel10.Controls.Add(Me.btnMinus)
        Me.Panel10.Controls.Add(Me.btnPlus)
        Me.Panel10.Controls.Add(Me.Label7)
        Me.Panel10.Controls.Add(Me.cmdFont)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(105, 148)
        Me.Panel10.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel10.MinimumSize = New System.Drawing.Size(0, 24)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel10.Size = New System.Drawing.Size(383, 24)
        Me.Panel10.TabIndex = 64
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(253, 2)
        Me.Label24.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.Label24.MinimumSize = New System.Drawing.Size(50, 21)
        Me.Label24.Name = "Label24"
        Me.Label24.Padding = New System.Windows.Forms.Padding(4)
        Me.Label24.Size = New System.Drawing.Size(52, 21)
        Me.Label24.TabIndex = 40
        Me.Label24.Text = "Size All:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnMinus
        '
        Me.btnMinus.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMinus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMinus.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMinus.Location = New System.Drawing.Point(305, 2)
        Me.btnMinus.Name = "btnMinus"
        Me.btnMinus.Size = New System.Drawing.Size(30, 20)
        Me.btnMinus.TabIndex = 42
        Me.btnMinus.Text = "-"
        Me.btnMinus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnMinus.UseVisualStyleBackColor = True
        '
        'btnPlus
        '
        Me.btnPlus.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnPlus.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlus.Location = New System.Drawing.Point(335, 2)
        Me.btnPlus.Name = "btnPlus"
        Me.btnPlus.Size = New System.Drawing.Size(30, 20)
        Me.btnPlus.TabIndex = 41
        Me.btnPlus.Text = "+"
        Me.btnPlus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnPlus.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(365, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 20)
        Me.Label7.TabIndex = 39
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdFont
        '
        Me.cmdFont.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFont.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmdFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFont.Location = New System.Drawing.Point(2, 2)
        Me.cmdFont.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmdFont.Name = "cmdFont"
        Me.cmdFont.Size = New System.Drawing.Size(92, 20)
        Me.cmdFont.TabIndex = 37
        Me.cmdFont.Text = "Select Font..."
        Me.cmdFont.UseVisualStyleBackColor = False
        '
        'Panel18
        '
        Me.Panel18.BackColor = System.Drawing.Color.White
        Me.Panel18.Controls.Add(Me.txtMinorY)
        Me.Panel18.Controls.Add(Me.txtMajorY)
        Me.Panel18.Controls.Add(Me.txtMaxY)
        Me.Panel18.Controls.Add(Me.txtMinY)
        Me.Panel18.Controls.Add(Me.chkAutoScaleY)
        Me.Panel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel18.Location = New System.Drawing.Point(105, 248)
        Me.Panel18.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel18.MinimumSize = New System.Drawing.Size(0, 24)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel18.Size = New System.Drawing.Size(383, 24)
        Me.Panel18.TabIndex = 61
        '
        'txtMinorY
        '
        Me.txtMinorY.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtMinorY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinorY.Location = New System.Drawing.Point(195, 2)
        Me.txtMinorY.Name = "txtMinorY"
        Me.txtMinorY.Size = New System.Drawing.Size(42, 20)
        Me.txtMinorY.TabIndex = 47
        Me.txtMinorY.Tag = "Minor value cannot be more than Major value"
        '
        'txtMajorY
        '
        Me.txtMajorY.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtMajorY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMajorY.Location = New System.Drawing.Point(142, 2)
        Me.txtMajorY.Name = "txtMajorY"
        Me.txtMajorY.Size = New System.Drawing.Size(53, 20)
        Me.txtMajorY.TabIndex = 48
        Me.txtMajorY.Tag = "Major value cannot be less than Minor value"
        '
        'txtMaxY
        '
        Me.txtMaxY.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtMaxY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxY.Location = New System.Drawing.Point(88, 2)
        Me.txtMaxY.Name = "txtMaxY"
        Me.txtMaxY.Size = New System.Drawing.Size(54, 20)
        Me.txtMaxY.TabIndex = 37
        Me.txtMaxY.Tag = "Maximum value cannot be less than Minimum value"
        '
        'txtMinY
        '
        Me.txtMinY.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtMinY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinY.Location = New System.Drawing.Point(37, 2)
        Me.txtMinY.Name = "txtMinY"
        Me.txtMinY.Size = New System.Drawing.Size(51, 20)
        Me.txtMinY.TabIndex = 33
        Me.txtMinY.Tag = "Minimum value cannot be more than Maximum value"
        '
        'chkAutoScaleY
        '
        Me.chkAutoScaleY.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAutoScaleY.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkAutoScaleY.Location = New System.Drawing.Point(2, 2)
        Me.chkAutoScaleY.Name = "chkAutoScaleY"
        Me.chkAutoScaleY.Size = New System.Drawing.Size(35, 20)
        Me.chkAutoScaleY.TabIndex = 49
        Me.chkAutoScaleY.UseVisualStyleBackColor = True
        '
        'pnlY2Axis
        '
        Me.pnlY2Axis.BackColor = System.Drawing.Color.White
        Me.pnlY2Axis.Controls.Add(Me.txtMinorY2)
        Me.pnlY2Axis.Controls.Add(Me.txtMajorY2)
        Me.pnlY2Axis.Controls.Add(Me.txtMaxY2)
        Me.pnlY2Axis.Controls.Add(Me.txtMinY2)
        Me.pnlY2Axis.Controls.Add(Me.chkAutoScaleY2)
        Me.pnlY2Axis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlY2Axis.Location = New System.Drawing.Point(105, 273)
        Me.pnlY2Axis.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnlY2Axis.MinimumSize = New System.Drawing.Size(0, 24)
        Me.pnlY2Axis.Name = "pnlY2Axis"
        Me.pnlY2Axis.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlY2Axis.Size = New System.Drawing.Size(383, 24)
        Me.pnlY2Axis.TabIndex = 61
        '
        'txtMinorY2
        '
        Me.txtMinorY2.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtMinorY2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinorY2.Location = New System.Drawing.Point(195, 2)
        Me.txtMinorY2.Name = "txtMinorY2"
        Me.txtMinorY2.Size = New System.Drawing.Size(42, 20)
        Me.txtMinorY2.TabIndex = 49
        Me.txtMinorY2.Tag = "Minor value cannot be more than Major value"
        '
        'txtMajorY2
        '
        Me.txtMajorY2.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtMajorY2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMajorY2.Location = New System.Drawing.Point(142, 2)
        Me.txtMajorY2.Name = "txtMajorY2"
        Me.txtMajorY2.Size = New System.Drawing.Size(53, 20)
        Me.txtMajorY2.TabIndex = 50
        Me.txtMajorY2.Tag = "Major value cannot be less than Minor value"
        '
        'txtMaxY2
        '
        Me.txtMaxY2.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtMaxY2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxY2.Location = New System.Drawing.Point(88, 2)
        Me.txtMaxY2.Name = "txtMaxY2"
        Me.txtMaxY2.Size = New System.Drawing.Size(54, 20)
        Me.txtMaxY2.TabIndex = 44
        Me.txtMaxY2.Tag = "Maximum value cannot be less than Minimum value"
        '
        'txtMinY2
        '
        Me.txtMinY2.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtMinY2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinY2.Location = New System.Drawing.Point(37, 2)
        Me.txtMinY2.Name = "txtMinY2"
        Me.txtMinY2.Size = New System.Drawing.Size(51, 20)
        Me.txtMinY2.TabIndex = 42
        Me.txtMinY2.Tag = "Minimum value cannot be more than Maximum value"
        '
        'chkAutoScaleY2
        '
        Me.chkAutoScaleY2.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAutoScaleY2.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkAutoScaleY2.Location = New System.Drawing.Point(2, 2)
        Me.chkAutoScaleY2.Name = "chkAutoScaleY2"
        Me.chkAutoScaleY2.Size = New System.Drawing.Size(35, 20)
        Me.chkAutoScaleY2.TabIndex = 51
        Me.chkAutoScaleY2.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.Control
        Me.Label22.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(1, 173)
        Me.Label22.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.Label22.MinimumSize = New System.Drawing.Size(50, 21)
        Me.Label22.Name = "Label22"
        Me.Label22.Padding = New System.Windows.Forms.Padding(4)
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label22.Size = New System.Drawing.Size(103, 24)
        Me.Label22.TabIndex = 56
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.Control
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(1, 148)
        Me.Label21.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.Label21.MinimumSize = New System.Drawing.Size(50, 21)
        Me.Label21.Name = "Label21"
        Me.Label21.Padding = New System.Windows.Forms.Padding(4)
        Me.Label21.Size = New System.Drawing.Size(103, 24)
        Me.Label21.TabIndex = 41
        Me.Label21.Text = "Font:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.Control
        Me.Label20.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(1, 1)
        Me.Label20.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.Label20.MinimumSize = New System.Drawing.Size(50, 21)
        Me.Label20.Name = "Label20"
        Me.Label20.Padding = New System.Windows.Forms.Padding(4)
        Me.Label20.Size = New System.Drawing.Size(103, 21)
        Me.Label20.TabIndex = 41
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlTitle
        '
        Me.pnlTitle.BackColor = System.Drawing.Color.White
        Me.pnlTitle.Controls.Add(Me.txtHeader)
        Me.pnlTitle.Controls.Add(Me.Label26)
        Me.pnlTitle.Controls.Add(Me.tbHHeader)
        Me.pnlTitle.Controls.Add(Me.lH)
        Me.pnlTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTitle.Location = New System.Drawing.Point(105, 23)
        Me.pnlTitle.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnlTitle.MinimumSize = New System.Drawing.Size(0, 24)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlTitle.Size = New System.Drawing.Size(383, 24)
        Me.pnlTitle.TabIndex = 0
        '
        'txtHeader
        '
        Me.txtHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeader.Location = New System.Drawing.Point(2, 2)
        Me.txtHeader.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.txtHeader.Name = "txtHeader"
        Me.txtHeader.Size = New System.Drawing.Size(298, 20)
        Me.txtHeader.TabIndex = 7
        '
        'Label26
        '
        Me.Label26.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label26.Location = New System.Drawing.Point(300, 2)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(6, 20)
        Me.Label26.TabIndex = 26
        Me.Label26.Text = " "
        '
        'tbHHeader
        '
        Me.tbHHeader.BackColor = System.Drawing.Color.Transparent
        Me.tbHHeader.BorderRoundRectSize = New System.Drawing.Size(1, 1)
        Me.tbHHeader.ColorBarInner = System.Drawing.SystemColors.Control
        Me.tbHHeader.ColorBarOuter = System.Drawing.SystemColors.Control
        Me.tbHHeader.ColorBarPen = System.Drawing.SystemColors.ControlDark
        Me.tbHHeader.ColorElapsedInner = System.Drawing.Color.LawnGreen
        Me.tbHHeader.ColorElapsedOuter = System.Drawing.Color.LimeGreen
        Me.tbHHeader.ColorScheme = AFTTrackBar.ColorSchemes.AFTGreen
        Me.tbHHeader.ColorThumbInner = System.Drawing.SystemColors.ControlLight
        Me.tbHHeader.ColorThumbOuter = System.Drawing.SystemColors.Control
        Me.tbHHeader.ColorThumbPen = System.Drawing.SystemColors.ControlDarkDark
        Me.tbHHeader.Dock = System.Windows.Forms.DockStyle.Right
        Me.tbHHeader.LargeChange = CType(1, UInteger)
        Me.tbHHeader.Location = New System.Drawing.Point(306, 2)
        Me.tbHHeader.Maximum = 30
        Me.tbHHeader.Minimum = 8
        Me.tbHHeader.Name = "tbHHeader"
        Me.tbHHeader.Size = New System.Drawing.Size(56, 20)
        Me.tbHHeader.SmallChange = CType(1, UInteger)
        Me.tbHHeader.TabIndex = 14
        Me.tbHHeader.ThumbRoundRectSize = New System.Drawing.Size(1, 1)
        Me.tbHHeader.ThumbSize = 5
        Me.tbHHeader.Value = 10
        '
        'lH
        '
        Me.lH.Dock = System.Windows.Forms.DockStyle.Right
        Me.lH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lH.Location = New System.Drawing.Point(362, 2)
        Me.lH.Name = "lH"
        Me.lH.Size = New System.Drawing.Size(19, 20)
        Me.lH.TabIndex = 25
        Me.lH.Text = "10"
        Me.lH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlX
        '
        Me.pnlX.BackColor = System.Drawing.Color.White
        Me.pnlX.Controls.Add(Me.txtX)
        Me.pnlX.Controls.Add(Me.Label27)
        Me.pnlX.Controls.Add(Me.tbHX)
        Me.pnlX.Controls.Add(Me.lX)
        Me.pnlX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlX.Location = New System.Drawing.Point(105, 48)
        Me.pnlX.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnlX.MinimumSize = New System.Drawing.Size(0, 24)
        Me.pnlX.Name = "pnlX"
        Me.pnlX.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlX.Size = New System.Drawing.Size(383, 24)
        Me.pnlX.TabIndex = 1
        '
        'txtX
        '
        Me.txtX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtX.Location = New System.Drawing.Point(2, 2)
        Me.txtX.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.txtX.Name = "txtX"
        Me.txtX.Size = New System.Drawing.Size(298, 20)
        Me.txtX.TabIndex = 9
        '
        'Label27
        '
        Me.Label27.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label27.Location = New System.Drawing.Point(300, 2)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(6, 20)
        Me.Label27.TabIndex = 27
        Me.Label27.Text = " "
        '
        'tbHX
        '
        Me.tbHX.BackColor = System.Drawing.Color.Transparent
        Me.tbHX.BorderRoundRectSize = New System.Drawing.Size(1, 1)
        Me.tbHX.ColorBarInner = System.Drawing.SystemColors.Control
        Me.tbHX.ColorBarOuter = System.Drawing.SystemColors.Control
        Me.tbHX.ColorBarPen = System.Drawing.SystemColors.ControlDark
        Me.tbHX.ColorElapsedInner = System.Drawing.Color.LawnGreen
        Me.tbHX.ColorElapsedOuter = System.Drawing.Color.LimeGreen
        Me.tbHX.ColorScheme = AFTTrackBar.ColorSchemes.AFTGreen
        Me.tbHX.ColorThumbInner = System.Drawing.SystemColors.ControlLight
        Me.tbHX.ColorThumbOuter = System.Drawing.SystemColors.Control
        Me.tbHX.ColorThumbPen = System.Drawing.SystemColors.ControlDarkDark
        Me.tbHX.Dock = System.Windows.Forms.DockStyle.Right
        Me.tbHX.LargeChange = CType(1, UInteger)
        Me.tbHX.Location = New System.Drawing.Point(306, 2)
        Me.tbHX.Maximum = 30
        Me.tbHX.Minimum = 8
        Me.tbHX.Name = "tbHX"
        Me.tbHX.Size = New System.Drawing.Size(56, 20)
        Me.tbHX.SmallChange = CType(1, UInteger)
        Me.tbHX.TabIndex = 15
        Me.tbHX.ThumbRoundRectSize = New System.Drawing.Size(1, 1)
        Me.tbHX.ThumbSize = 5
        Me.tbHX.Value = 10
        '
        'lX
        '
        Me.lX.Dock = System.Windows.Forms.DockStyle.Right
        Me.lX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lX.Location = New System.Drawing.Point(362, 2)
        Me.lX.Name = "lX"
        Me.lX.Size = New System.Drawing.Size(19, 20)
        Me.lX.TabIndex = 26
        Me.lX.Text = "10"
        Me.lX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.txtY)
        Me.Panel4.Controls.Add(Me.Label28)
        Me.Panel4.Controls.Add(Me.tbHY)
        Me.Panel4.Controls.Add(Me.lYL)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(105, 73)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel4.MinimumSize = New System.Drawing.Size(0, 24)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel4.Size = New System.Drawing.Size(383, 24)
        Me.Panel4.TabIndex = 2
        '
        'txtY
        '
        Me.txtY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtY.Location = New System.Drawing.Point(2, 2)
        Me.txtY.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.txtY.Name = "txtY"
        Me.txtY.Size = New System.Drawing.Size(298, 20)
        Me.txtY.TabIndex = 11
        '
        'Label28
        '
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label28.Location = New System.Drawing.Point(300, 2)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(6, 20)
        Me.Label28.TabIndex = 28
        Me.Label28.Text = " "
        '
        'tbHY
        '
        Me.tbHY.BackColor = System.Drawing.Color.Transparent
        Me.tbHY.BorderRoundRectSize = New System.Drawing.Size(1, 1)
        Me.tbHY.ColorBarInner = System.Drawing.SystemColors.Control
        Me.tbHY.ColorBarOuter = System.Drawing.SystemColors.Control
        Me.tbHY.ColorBarPen = System.Drawing.SystemColors.ControlDark
        Me.tbHY.ColorElapsedInner = System.Drawing.Color.LawnGreen
        Me.tbHY.ColorElapsedOuter = System.Drawing.Color.LimeGreen
        Me.tbHY.ColorScheme = AFTTrackBar.ColorSchemes.AFTGreen
        Me.tbHY.ColorThumbInner = System.Drawing.SystemColors.ControlLight
        Me.tbHY.ColorThumbOuter = System.Drawing.SystemColors.Control
        Me.tbHY.ColorThumbPen = System.Drawing.SystemColors.ControlDarkDark
        Me.tbHY.Dock = System.Windows.Forms.DockStyle.Right
        Me.tbHY.LargeChange = CType(1, UInteger)
        Me.tbHY.Location = New System.Drawing.Point(306, 2)
        Me.tbHY.Maximum = 30
        Me.tbHY.Minimum = 8
        Me.tbHY.Name = "tbHY"
        Me.tbHY.Size = New System.Drawing.Size(56, 20)
        Me.tbHY.SmallChange = CType(1, UInteger)
        Me.tbHY.TabIndex = 16
        Me.tbHY.ThumbRoundRectSize = New System.Drawing.Size(1, 1)
        Me.tbHY.ThumbSize = 5
        Me.tbHY.Value = 10
        '
        'lYL
        '
        Me.lYL.Dock = System.Windows.Forms.DockStyle.Right
        Me.lYL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lYL.Location = New System.Drawing.Point(362, 2)
        Me.lYL.Name = "lYL"
        Me.lYL.Size = New System.Drawing.Size(19, 20)
        Me.lYL.TabIndex = 27
        Me.lYL.Text = "10"
        Me.lYL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlY2
        '
        Me.pnlY2.BackColor = System.Drawing.Color.White
        Me.pnlY2.Controls.Add(Me.txtY2)
        Me.pnlY2.Controls.Add(Me.Label29)
        Me.pnlY2.Controls.Add(Me.tbHY2)
        Me.pnlY2.Controls.Add(Me.lYR)
        Me.pnlY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlY2.Location = New System.Drawing.Point(105, 98)
        Me.pnlY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnlY2.MinimumSize = New System.Drawing.Size(0, 24)
        Me.pnlY2.Name = "pnlY2"
        Me.pnlY2.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlY2.Size = New System.Drawing.Size(383, 24)
        Me.pnlY2.TabIndex = 3
        '
        'txtY2
        '
        Me.txtY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtY2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtY2.Location = New System.Drawing.Point(2, 2)
        Me.txtY2.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.txtY2.Name = "txtY2"
        Me.txtY2.Size = New System.Drawing.Size(298, 20)
        Me.txtY2.TabIndex = 13
        '
        'Label29
        '
        Me.Label29.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label29.Location = New System.Drawing.Point(300, 2)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(6, 20)
        Me.Label29.TabIndex = 29
        Me.Label29.Text = " "
        '
        'tbHY2
        '
        Me.tbHY2.BackColor = System.Drawing.Color.Transparent
        Me.tbHY2.BorderRoundRectSize = New System.Drawing.Size(1, 1)
        Me.tbHY2.ColorBarInner = System.Drawing.SystemColors.Control
        Me.tbHY2.ColorBarOuter = System.Drawing.SystemColors.Control
        Me.tbHY2.ColorBarPen = System.Drawing.SystemColors.ControlDark
        Me.tbHY2.ColorElapsedInner = System.Drawing.Color.LawnGreen
        Me.tbHY2.ColorElapsedOuter = System.Drawing.Color.LimeGreen
        Me.tbHY2.ColorScheme = AFTTrackBar.ColorSchemes.AFTGreen
        Me.tbHY2.ColorThumbInner = System.Drawing.SystemColors.ControlLight
        Me.tbHY2.ColorThumbOuter = System.Drawing.SystemColors.Control
        Me.tbHY2.ColorThumbPen = System.Drawing.SystemColors.ControlDarkDark
        Me.tbHY2.Dock = System.Windows.Forms.DockStyle.Right
        Me.tbHY2.LargeChange = CType(1, UInteger)
        Me.tbHY2.Location = New System.Drawing.Point(306, 2)
        Me.tbHY2.Maximum = 30
        Me.tbHY2.Minimum = 8
        Me.tbHY2.Name = "tbHY2"
        Me.tbHY2.Size = New System.Drawing.Size(56, 20)
        Me.tbHY2.SmallChange = CType(1, UInteger)
        Me.tbHY2.TabIndex = 17
        Me.tbHY2.ThumbRoundRectSize = New System.Drawing.Size(1, 1)
        Me.tbHY2.ThumbSize = 5
        Me.tbHY2.Value = 10
        '
        'lYR
        '
        Me.lYR.Dock = System.Windows.Forms.DockStyle.Right
        Me.lYR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lYR.Location = New System.Drawing.Point(362, 2)
        Me.lYR.Name = "lYR"
        Me.lYR.Size = New System.Drawing.Size(19, 20)
        Me.lYR.TabIndex = 28
        Me.lYR.Text = "10"
        Me.lYR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblY2
        '
        Me.lblY2.BackColor = System.Drawing.SystemColors.Control
        Me.lblY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblY2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblY2.Location = New System.Drawing.Point(1, 98)
        Me.lblY2.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lblY2.MinimumSize = New System.Drawing.Size(50, 21)
        Me.lblY2.Name = "lblY2"
        Me.lblY2.Padding = New System.Windows.Forms.Padding(4)
        Me.lblY2.Size = New System.Drawing.Size(103, 24)
        Me.lblY2.TabIndex = 12
        Me.lblY2.Text = "Secondary Y-Axis:"
        Me.lblY2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblY
        '
        Me.lblY.BackColor = System.Drawing.SystemColors.Control
        Me.lblY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblY.Location = New System.Drawing.Point(1, 73)
        Me.lblY.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lblY.MinimumSize = New System.Drawing.Size(50, 21)
        Me.lblY.Name = "lblY"
        Me.lblY.Padding = New System.Windows.Forms.Padding(4)
        Me.lblY.Size = New System.Drawing.Size(103, 24)
        Me.lblY.TabIndex = 10
        Me.lblY.Text = "Primary Y-Axis:"
        Me.lblY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblX
        '
        Me.lblX.BackColor = System.Drawing.SystemColors.Control
        Me.lblX.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblX.Location = New System.Drawing.Point(1, 48)
        Me.lblX.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lblX.MinimumSize = New System.Drawing.Size(50, 21)
        Me.lblX.Name = "lblX"
        Me.lblX.Padding = New System.Windows.Forms.Padding(4)
        Me.lblX.Size = New System.Drawing.Size(103, 24)
        Me.lblX.TabIndex = 8
        Me.lblX.Text = "X-Axis:"
        Me.lblX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(1, 23)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lblTitle.MinimumSize = New System.Drawing.Size(50, 21)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Padding = New System.Windows.Forms.Padding(4)
        Me.lblTitle.Size = New System.Drawing.Size(103, 24)
        Me.lblTitle.TabIndex = 6
        Me.lblTitle.Text = "Title:"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblY2Axis
        '
        Me.lblY2Axis.BackColor = System.Drawing.SystemColors.Control
        Me.lblY2Axis.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblY2Axis.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblY2Axis.Location = New System.Drawing.Point(1, 273)
        Me.lblY2Axis.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lblY2Axis.MinimumSize = New System.Drawing.Size(50, 21)
        Me.lblY2Axis.Name = "lblY2Axis"
        Me.lblY2Axis.Padding = New System.Windows.Forms.Padding(4)
        Me.lblY2Axis.Size = New System.Drawing.Size(103, 24)
        Me.lblY2Axis.TabIndex = 43
        Me.lblY2Axis.Text = "Secondary Y-Axis:"
        Me.lblY2Axis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(1, 248)
        Me.Label10.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.Label10.MinimumSize = New System.Drawing.Size(50, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Padding = New System.Windows.Forms.Padding(4)
        Me.Label10.Size = New System.Drawing.Size(103, 24)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Primary Y-Axis:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel8.Controls.Add(Me.Label6)
        Me.Panel8.Controls.Add(Me.Label5)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(105, 1)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(383, 21)
        Me.Panel8.TabIndex = 23
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(289, 21)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Text"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(289, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 21)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Font Size"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel11.Controls.Add(Me.Label32)
        Me.Panel11.Controls.Add(Me.Label16)
        Me.Panel11.Controls.Add(Me.Label31)
        Me.Panel11.Controls.Add(Me.Label15)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(105, 173)
        Me.Panel11.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel11.MinimumSize = New System.Drawing.Size(0, 24)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel11.Size = New System.Drawing.Size(383, 24)
        Me.Panel11.TabIndex = 57
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.Silver
        Me.Label32.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label32.Location = New System.Drawing.Point(260, 2)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(1, 20)
        Me.Label32.TabIndex = 54
        Me.Label32.Text = " "
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Gainsboro
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(133, 2)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label16.Size = New System.Drawing.Size(127, 20)
        Me.Label16.TabIndex = 52
        Me.Label16.Text = "Increment"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.Silver
        Me.Label31.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label31.Location = New System.Drawing.Point(132, 2)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(1, 20)
        Me.Label31.TabIndex = 53
        Me.Label31.Text = " "
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Gainsboro
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(2, 2)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label15.Size = New System.Drawing.Size(130, 20)
        Me.Label15.TabIndex = 51
        Me.Label15.Text = "Scale"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel12.Controls.Add(Me.Label35)
        Me.Panel12.Controls.Add(Me.Label14)
        Me.Panel12.Controls.Add(Me.Label36)
        Me.Panel12.Controls.Add(Me.Label18)
        Me.Panel12.Controls.Add(Me.Label34)
        Me.Panel12.Controls.Add(Me.Label9)
        Me.Panel12.Controls.Add(Me.Label33)
        Me.Panel12.Controls.Add(Me.Label12)
        Me.Panel12.Controls.Add(Me.Label3)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.Location = New System.Drawing.Point(105, 198)
        Me.Panel12.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel12.MinimumSize = New System.Drawing.Size(0, 24)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel12.Size = New System.Drawing.Size(383, 24)
        Me.Panel12.TabIndex = 58
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.Silver
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label35.Location = New System.Drawing.Point(235, 2)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(1, 20)
        Me.Label35.TabIndex = 59
        Me.Label35.Text = " "
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(196, 2)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label14.Size = New System.Drawing.Size(39, 20)
        Me.Label14.TabIndex = 54
        Me.Label14.Text = "Ticks"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.Silver
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label36.Location = New System.Drawing.Point(195, 2)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(1, 20)
        Me.Label36.TabIndex = 58
        Me.Label36.Text = " "
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(143, 2)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label18.Size = New System.Drawing.Size(52, 20)
        Me.Label18.TabIndex = 53
        Me.Label18.Text = "Major Val"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.Silver
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label34.Location = New System.Drawing.Point(142, 2)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(1, 20)
        Me.Label34.TabIndex = 56
        Me.Label34.Text = " "
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(89, 2)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label9.Size = New System.Drawing.Size(53, 20)
        Me.Label9.TabIndex = 38
        Me.Label9.Text = "Maximum"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.Silver
        Me.Label33.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label33.Location = New System.Drawing.Point(88, 2)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(1, 20)
        Me.Label33.TabIndex = 55
        Me.Label33.Text = " "
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(37, 2)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label12.Size = New System.Drawing.Size(51, 20)
        Me.Label12.TabIndex = 39
        Me.Label12.Text = "Minimum"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(2, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label3.Size = New System.Drawing.Size(35, 20)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "Auto"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblXScale
        '
        Me.lblXScale.BackColor = System.Drawing.SystemColors.Control
        Me.lblXScale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblXScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblXScale.Location = New System.Drawing.Point(1, 223)
        Me.lblXScale.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lblXScale.MinimumSize = New System.Drawing.Size(50, 21)
        Me.lblXScale.Name = "lblXScale"
        Me.lblXScale.Padding = New System.Windows.Forms.Padding(4)
        Me.lblXScale.Size = New System.Drawing.Size(103, 24)
        Me.lblXScale.TabIndex = 32
        Me.lblXScale.Text = "X-Axis:"
        Me.lblXScale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlXScale
        '
        Me.pnlXScale.BackColor = System.Drawing.Color.White
        Me.pnlXScale.Controls.Add(Me.txtMinorX)
        Me.pnlXScale.Controls.Add(Me.txtMajorX)
        Me.pnlXScale.Controls.Add(Me.txtMaxX)
        Me.pnlXScale.Controls.Add(Me.txtMinX)
        Me.pnlXScale.Controls.Add(Me.chkAutoScaleX)
        Me.pnlXScale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlXScale.Location = New System.Drawing.Point(105, 223)
        Me.pnlXScale.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnlXScale.MinimumSize = New System.Drawing.Size(0, 24)
        Me.pnlXScale.Name = "pnlXScale"
        Me.pnlXScale.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlXScale.Size = New System.Drawing.Size(383, 24)
        Me.pnlXScale.TabIndex = 59
        '
        'txtMinorX
        '
        Me.txtMinorX.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtMinorX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinorX.Location = New System.Drawing.Point(195, 2)
        Me.txtMinorX.Name = "txtMinorX"
        Me.txtMinorX.Size = New System.Drawing.Size(42, 20)
        Me.txtMinorX.TabIndex = 45
        Me.txtMinorX.Tag = "Minor value cannot be more than Major value"
        '
        'txtMajorX
        '
        Me.txtMajorX.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtMajorX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMajorX.Location = New System.Drawing.Point(142, 2)
        Me.txtMajorX.Name = "txtMajorX"
        Me.txtMajorX.Size = New System.Drawing.Size(53, 20)
        Me.txtMajorX.TabIndex = 46
        Me.txtMajorX.Tag = "Major value cannot be less than Minor value"
        '
        'txtMaxX
        '
        Me.txtMaxX.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtMaxX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaxX.Location = New System.Drawing.Point(88, 2)
        Me.txtMaxX.Name = "txtMaxX"
        Me.txtMaxX.Size = New System.Drawing.Size(54, 20)
        Me.txtMaxX.TabIndex = 35
        Me.txtMaxX.Tag = "Maximum value cannot be less than Minimum value"
        '
        'txtMinX
        '
        Me.txtMinX.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtMinX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMinX.Location = New System.Drawing.Point(37, 2)
        Me.txtMinX.Name = "txtMinX"
        Me.txtMinX.Size = New System.Drawing.Size(51, 20)
        Me.txtMinX.TabIndex = 31
        Me.txtMinX.Tag = "Minimum value cannot be more than Maximum value"
        '
        'chkAutoScaleX
        '
        Me.chkAutoScaleX.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkAutoScaleX.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkAutoScaleX.Location = New System.Drawing.Point(2, 2)
        Me.chkAutoScaleX.Name = "chkAutoScaleX"
        Me.chkAutoScaleX.Size = New System.Drawing.Size(35, 20)
        Me.chkAutoScaleX.TabIndex = 47
        Me.chkAutoScaleX.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.Control
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(1, 198)
        Me.Label23.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.Label23.MinimumSize = New System.Drawing.Size(50, 21)
        Me.Label23.Name = "Label23"
        Me.Label23.Padding = New System.Windows.Forms.Padding(4)
        Me.Label23.Size = New System.Drawing.Size(103, 24)
        Me.Label23.TabIndex = 60
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.Control
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(1, 298)
        Me.Label19.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.Label19.MaximumSize = New System.Drawing.Size(0, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Padding = New System.Windows.Forms.Padding(4)
        Me.Label19.Size = New System.Drawing.Size(103, 24)
        Me.Label19.TabIndex = 62
        Me.Label19.Text = "Reset"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Controls.Add(Me.cmdResetScale)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(105, 298)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel7.MaximumSize = New System.Drawing.Size(0, 24)
        Me.Panel7.MinimumSize = New System.Drawing.Size(0, 24)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel7.Size = New System.Drawing.Size(383, 24)
        Me.Panel7.TabIndex = 63
        '
        'cmdResetScale
        '
        Me.cmdResetScale.AutoSize = True
        Me.cmdResetScale.BackColor = System.Drawing.SystemColors.Control
        Me.cmdResetScale.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmdResetScale.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResetScale.Location = New System.Drawing.Point(2, 2)
        Me.cmdResetScale.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmdResetScale.Name = "cmdResetScale"
        Me.cmdResetScale.Size = New System.Drawing.Size(161, 20)
        Me.cmdResetScale.TabIndex = 55
        Me.cmdResetScale.Text = "Reset Title/Font/Scale Values"
        Me.cmdResetScale.UseVisualStyleBackColor = False
        '
        'pnlfont
        '
        Me.pnlfont.BackColor = System.Drawing.Color.White
        Me.pnlfont.Controls.Add(Me.Panel9)
        Me.pnlfont.Controls.Add(Me.Label30)
        Me.pnlfont.Controls.Add(Me.tbL)
        Me.pnlfont.Controls.Add(Me.lL)
        Me.pnlfont.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlfont.Location = New System.Drawing.Point(105, 123)
        Me.pnlfont.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnlfont.MinimumSize = New System.Drawing.Size(0, 24)
        Me.pnlfont.Name = "pnlfont"
        Me.pnlfont.Padding = New System.Windows.Forms.Padding(2)
        Me.pnlfont.Size = New System.Drawing.Size(383, 24)
        Me.pnlfont.TabIndex = 4
        '
        'Panel9
        '
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(2, 2)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(3, 3, 6, 3)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(298, 20)
        Me.Panel9.TabIndex = 30
        '
        'Label30
        '
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label30.Location = New System.Drawing.Point(300, 2)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(6, 20)
        Me.Label30.TabIndex = 31
        Me.Label30.Text = " "
        '
        'tbL
        '
        Me.tbL.BackColor = System.Drawing.Color.Transparent
        Me.tbL.BorderRoundRectSize = New System.Drawing.Size(1, 1)
        Me.tbL.ColorBarInner = System.Drawing.SystemColors.Control
        Me.tbL.ColorBarOuter = System.Drawing.SystemColors.Control
        Me.tbL.ColorBarPen = System.Drawing.SystemColors.ControlDark
        Me.tbL.ColorElapsedInner = System.Drawing.Color.LawnGreen
        Me.tbL.ColorElapsedOuter = System.Drawing.Color.LimeGreen
        Me.tbL.ColorScheme = AFTTrackBar.ColorSchemes.AFTGreen
        Me.tbL.ColorThumbInner = System.Drawing.SystemColors.ControlLight
        Me.tbL.ColorThumbOuter = System.Drawing.SystemColors.Control
        Me.tbL.ColorThumbPen = System.Drawing.SystemColors.ControlDarkDark
        Me.tbL.Dock = System.Windows.Forms.DockStyle.Right
        Me.tbL.LargeChange = CType(1, UInteger)
        Me.tbL.Location = New System.Drawing.Point(306, 2)
        Me.tbL.Maximum = 30
        Me.tbL.Minimum = 8
        Me.tbL.Name = "tbL"
        Me.tbL.Size = New System.Drawing.Size(56, 20)
        Me.tbL.SmallChange = CType(1, UInteger)
        Me.tbL.TabIndex = 24
        Me.tbL.ThumbRoundRectSize = New System.Drawing.Size(1, 1)
        Me.tbL.ThumbSize = 5
        Me.tbL.Value = 10
        '
        'lL
        '
        Me.lL.Dock = System.Windows.Forms.DockStyle.Right
        Me.lL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lL.Location = New System.Drawing.Point(362, 2)
        Me.lL.Name = "lL"
        Me.lL.Size = New System.Drawing.Size(19, 20)
        Me.lL.TabIndex = 29
        Me.lL.Text = "10"
        Me.lL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLegend
        '
        Me.lblLegend.BackColor = System.Drawing.SystemColors.Control
        Me.lblLegend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLegend.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLegend.Location = New System.Drawing.Point(1, 123)
        Me.lblLegend.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lblLegend.MinimumSize = New System.Drawing.Size(50, 21)
        Me.lblLegend.Name = "lblLegend"
        Me.lblLegend.Padding = New System.Windows.Forms.Padding(4)
        Me.lblLegend.Size = New System.Drawing.Size(103, 24)
        Me.lblLegend.TabIndex = 22
        Me.lblLegend.Text = "Legend:"
        Me.lblLegend.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Tab_Lines
        '
        Me.Tab_Lines.Appearance.PageClient.BackColor = System.Drawing.Color.White
        Me.Tab_Lines.Appearance.PageClient.Options.UseBackColor = True
        Me.Tab_Lines.AutoScroll = True
        Me.Tab_Lines.Controls.Add(Me.Panel15)
        Me.Tab_Lines.Name = "Tab_Lines"
        Me.Tab_Lines.Padding = New System.Windows.Forms.Padding(8)
        Me.Tab_Lines.Size = New System.Drawing.Size(505, 342)
        Me.Tab_Lines.Text = "&Plot Line Style/Colors"
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.Color.White
        Me.Panel15.Location = New System.Drawing.Point(188, 562)
        Me.Panel15.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(356, 22)
        Me.Panel15.TabIndex = 61
        Me.Panel15.Visible = False
        '
        'tab_LinesbyKey
        '
        Me.tab_LinesbyKey.Appearance.PageClient.BackColor = System.Drawing.Color.White
        Me.tab_LinesbyKey.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_LinesbyKey.AutoScroll = True
        Me.tab_LinesbyKey.Name = "tab_LinesbyKey"
        Me.tab_LinesbyKey.Padding = New System.Windows.Forms.Padding(8)
        Me.tab_LinesbyKey.Size = New System.Drawing.Size(505, 342)
        Me.tab_LinesbyKey.Text = "Plot Line Style/Colors by Key"
        '
        'lblFont
        '
        Me.lblFont.BackColor = System.Drawing.Color.White
        Me.lblFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFont.Location = New System.Drawing.Point(37, 635)
        Me.lblFont.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.lblFont.Size = New System.Drawing.Size(158, 27)
        Me.lblFont.TabIndex = 38
        Me.lblFont.Text = "Label18"
        Me.lblFont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFont.Visible = False
        '
        'Panel16
        '
        Me.Panel16.BackColor = System.Drawing.Color.White
        Me.Panel16.Location = New System.Drawing.Point(325, 599)
        Me.Panel16.Margin = New System.Windows.Forms.Padding(1)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(356, 22)
        Me.Panel16.TabIndex = 61
        Me.Panel16.Visible = False
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        Me.ErrorProvider1.Icon = CType(resources.GetObject("ErrorProvider1.Icon"), System.Drawing.Icon)
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.lblStacked)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Controls.Add(Me.BTN_SetAsDefault)
        Me.pnlBottom.Controls.Add(Me.BTN_UserDefaults)
        Me.pnlBottom.Controls.Add(Me.BTN_Help)
        Me.pnlBottom.Controls.Add(Me.BTN_AppDefaults)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(10, 451)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(511, 90)
        Me.pnlBottom.TabIndex = 302
        '
        'lblStacked
        '
        Me.lblStacked.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStacked.ForeColor = System.Drawing.Color.Red
        Me.lblStacked.Location = New System.Drawing.Point(0, 53)
        Me.lblStacked.Name = "lblStacked"
        Me.lblStacked.Padding = New System.Windows.Forms.Padding(4)
        Me.lblStacked.Size = New System.Drawing.Size(511, 37)
        Me.lblStacked.TabIndex = 307
        Me.lblStacked.Text = "To keep formatting changes load each graph individually.  Formatting for Graphs S" & _
            "tacked from a Folder cannot be saved."
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(341, 33)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnCancel.Size = New System.Drawing.Size(110, 21)
        Me.btnCancel.TabIndex = 306
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnClose.Location = New System.Drawing.Point(341, 6)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnClose.Size = New System.Drawing.Size(110, 21)
        Me.btnClose.TabIndex = 305
        Me.btnClose.Text = "&OK"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'cmb_Graph
        '
        Me.cmb_Graph.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.cmb_Graph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_Graph.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb_Graph.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Graph.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmb_Graph.FormattingEnabled = True
        Me.cmb_Graph.Items.AddRange(New Object() {"Graph 1 (Bottom)"})
        Me.cmb_Graph.Location = New System.Drawing.Point(8, 8)
        Me.cmb_Graph.Name = "cmb_Graph"
        Me.cmb_Graph.Size = New System.Drawing.Size(495, 23)
        Me.cmb_Graph.TabIndex = 303
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.TAB_Specs)
        Me.pnlTop.Controls.Add(Me.Panel1)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(10, 10)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(511, 410)
        Me.pnlTop.TabIndex = 304
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.cmb_Graph)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(8)
        Me.Panel1.Size = New System.Drawing.Size(511, 40)
        Me.Panel1.TabIndex = 304
        '
        'TimHighlite
        '
        Me.TimHighlite.Interval = 250
        '
        'GraphFormattingForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(531, 551)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.lblFont)
        Me.Controls.Add(Me.Panel16)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GraphFormattingForm"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Quick Graph Formatting"
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Specs.ResumeLayout(False)
        Me.TAB_Font.ResumeLayout(False)
        Me.RenveviaTableLayout1.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        Me.pnlY2Axis.ResumeLayout(False)
        Me.pnlY2Axis.PerformLayout()
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlTitle.PerformLayout()
        Me.pnlX.ResumeLayout(False)
        Me.pnlX.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.pnlY2.ResumeLayout(False)
        Me.pnlY2.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.pnlXScale.ResumeLayout(False)
        Me.pnlXScale.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.pnlfont.ResumeLayout(False)
        Me.Tab_Lines.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


End Class
