Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.txt_SystemFlowStart.Location = New System.Drawing.Point(0, 2)
        Me.txt_SystemFlowStart.MaxLength = 0
        Me.txt_SystemFlowStart.Name = "txt_SystemFlowStart"
        Me.txt_SystemFlowStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_SystemFlowStart.Size = New System.Drawing.Size(76, 21)
        Me.txt_SystemFlowStart.TabIndex = 2
        Me.chk_SystemValveStateChanges.BackColor = System.Drawing.Color.White
        Me.chk_SystemValveStateChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_SystemValveStateChanges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_SystemValveStateChanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_SystemValveStateChanges.Location = New System.Drawing.Point(161, 136)
        Me.chk_SystemValveStateChanges.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_SystemValveStateChanges.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_SystemValveStateChanges.Name = "chk_SystemValveStateChanges"
        Me.chk_SystemValveStateChanges.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_SystemValveStateChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_SystemValveStateChanges.Size = New System.Drawing.Size(269, 21)
        Me.chk_SystemValveStateChanges.TabIndex = 0
        Me.chk_SystemValveStateChanges.Text = "Allow"
        Me.chk_SystemValveStateChanges.UseVisualStyleBackColor = False
        '
        'cmb_SystemDataPoints
        '
        Me.cmb_SystemDataPoints.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SystemDataPoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SystemDataPoints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SystemDataPoints.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SystemDataPoints.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SystemDataPoints.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SystemDataPoints.Location = New System.Drawing.Point(161, 158)
        Me.cmb_SystemDataPoints.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SystemDataPoints.Name = "cmb_SystemDataPoints"
        Me.cmb_SystemDataPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SystemDataPoints.Size = New System.Drawing.Size(269, 21)
        Me.cmb_SystemDataPoints.TabIndex = 3
        '
        'lbl_SystemDataPoints
        '
        Me.lbl_SystemDataPoints.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SystemDataPoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SystemDataPoints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SystemDataPoints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SystemDataPoints.Location = New System.Drawing.Point(1, 158)
        Me.lbl_SystemDataPoints.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SystemDataPoints.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SystemDataPoints.MinimumSize = New System.Drawing.Size(21, 21)
        Me.lbl_SystemDataPoints.Name = "lbl_SystemDataPoints"
        Me.lbl_SystemDataPoints.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SystemDataPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SystemDataPoints.Size = New System.Drawing.Size(159, 21)
        Me.lbl_SystemDataPoints.TabIndex = 0
        Me.lbl_SystemDataPoints.Text = "Data Points Per C&urve:"
        Me.lbl_SystemDataPoints.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SystemValveStateChanges
        '
        Me.lbl_SystemValveStateChanges.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SystemValveStateChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SystemValveStateChanges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SystemValveStateChanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SystemValveStateChanges.Location = New System.Drawing.Point(1, 136)
        Me.lbl_SystemValveStateChanges.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SystemValveStateChanges.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SystemValveStateChanges.MinimumSize = New System.Drawing.Size(21, 21)
        Me.lbl_SystemValveStateChanges.Name = "lbl_SystemValveStateChanges"
        Me.lbl_SystemValveStateChanges.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SystemValveStateChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SystemValveStateChanges.Size = New System.Drawing.Size(159, 21)
        Me.lbl_SystemValveStateChanges.TabIndex = 9
        Me.lbl_SystemValveStateChanges.Text = "Valve State Changes:"
        Me.lbl_SystemValveStateChanges.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SystemJunctions
        '
        Me.lbl_SystemJunctions.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SystemJunctions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SystemJunctions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SystemJunctions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SystemJunctions.Location = New System.Drawing.Point(1, 114)
        Me.lbl_SystemJunctions.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SystemJunctions.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SystemJunctions.MinimumSize = New System.Drawing.Size(21, 21)
        Me.lbl_SystemJunctions.Name = "lbl_SystemJunctions"
        Me.lbl_SystemJunctions.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SystemJunctions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SystemJunctions.Size = New System.Drawing.Size(159, 21)
        Me.lbl_SystemJunctions.TabIndex = 16
        Me.lbl_SystemJunctions.Text = "Relative Junction for Curve:"
        Me.lbl_SystemJunctions.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SystemFlowRate
        '
        Me.lbl_SystemFlowRate.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SystemFlowRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SystemFlowRate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SystemFlowRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SystemFlowRate.Location = New System.Drawing.Point(1, 89)
        Me.lbl_SystemFlowRate.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SystemFlowRate.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SystemFlowRate.MinimumSize = New System.Drawing.Size(21, 24)
        Me.lbl_SystemFlowRate.Name = "lbl_SystemFlowRate"
        Me.lbl_SystemFlowRate.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SystemFlowRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SystemFlowRate.Size = New System.Drawing.Size(159, 24)
        Me.lbl_SystemFlowRate.TabIndex = 14
        Me.lbl_SystemFlowRate.Text = "Flow Rate Start/End:"
        Me.lbl_SystemFlowRate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SystemPressureType
        '
        Me.lbl_SystemPressureType.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SystemPressureType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SystemPressureType.Location = New System.Drawing.Point(1, 45)
        Me.lbl_SystemPressureType.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SystemPressureType.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SystemPressureType.MinimumSize = New System.Drawing.Size(21, 21)
        Me.lbl_SystemPressureType.Name = "lbl_SystemPressureType"
        Me.lbl_SystemPressureType.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SystemPressureType.Size = New System.Drawing.Size(159, 21)
        Me.lbl_SystemPressureType.TabIndex = 9
        Me.lbl_SystemPressureType.Text = "Pressure or Head/Units:"
        Me.lbl_SystemPressureType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SystemFlowType
        '
        Me.lbl_SystemFlowType.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SystemFlowType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SystemFlowType.Location = New System.Drawing.Point(1, 23)
        Me.lbl_SystemFlowType.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SystemFlowType.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SystemFlowType.MinimumSize = New System.Drawing.Size(21, 21)
        Me.lbl_SystemFlowType.Name = "lbl_SystemFlowType"
        Me.lbl_SystemFlowType.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SystemFlowType.Size = New System.Drawing.Size(159, 21)
        Me.lbl_SystemFlowType.TabIndex = 0
        Me.lbl_SystemFlowType.Text = "Flow Type/Units:"
        Me.lbl_SystemFlowType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SystemSearchMethod
        '
        Me.lbl_SystemSearchMethod.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SystemSearchMethod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SystemSearchMethod.Location = New System.Drawing.Point(1, 67)
        Me.lbl_SystemSearchMethod.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SystemSearchMethod.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SystemSearchMethod.MinimumSize = New System.Drawing.Size(21, 21)
        Me.lbl_SystemSearchMethod.Name = "lbl_SystemSearchMethod"
        Me.lbl_SystemSearchMethod.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SystemSearchMethod.Size = New System.Drawing.Size(159, 21)
        Me.lbl_SystemSearchMethod.TabIndex = 10
        Me.lbl_SystemSearchMethod.Text = "SearchMethod:"
        Me.lbl_SystemSearchMethod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_SystemSearchMethod
        '
        Me.cmb_SystemSearchMethod.BackColor = System.Drawing.Color.White
        Me.cmb_SystemSearchMethod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SystemSearchMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SystemSearchMethod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SystemSearchMethod.FormattingEnabled = True
        Me.cmb_SystemSearchMethod.Location = New System.Drawing.Point(161, 67)
        Me.cmb_SystemSearchMethod.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SystemSearchMethod.Name = "cmb_SystemSearchMethod"
        Me.cmb_SystemSearchMethod.Size = New System.Drawing.Size(269, 21)
        Me.cmb_SystemSearchMethod.TabIndex = 22
        '
        'cmb_SystemJunctions
        '
        Me.cmb_SystemJunctions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SystemJunctions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SystemJunctions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SystemJunctions.FormattingEnabled = True
        Me.cmb_SystemJunctions.Location = New System.Drawing.Point(161, 114)
        Me.cmb_SystemJunctions.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SystemJunctions.Name = "cmb_SystemJunctions"
        Me.cmb_SystemJunctions.Size = New System.Drawing.Size(269, 21)
        Me.cmb_SystemJunctions.TabIndex = 23
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.cmb_SystemXUnits)
        Me.Panel8.Controls.Add(Me.cmb_SystemFlowType)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(161, 23)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel8.MaximumSize = New System.Drawing.Size(0, 21)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(269, 21)
        Me.Panel8.TabIndex = 24
        '
        'cmb_SystemXUnits
        '
        Me.cmb_SystemXUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SystemXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SystemXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SystemXUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SystemXUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SystemXUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SystemXUnits.Location = New System.Drawing.Point(91, 0)
        Me.cmb_SystemXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SystemXUnits.Name = "cmb_SystemXUnits"
        Me.cmb_SystemXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SystemXUnits.Size = New System.Drawing.Size(178, 21)
        Me.cmb_SystemXUnits.TabIndex = 4
        '
        'cmb_SystemFlowType
        '
        Me.cmb_SystemFlowType.BackColor = System.Drawing.Color.White
        Me.cmb_SystemFlowType.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmb_SystemFlowType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SystemFlowType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SystemFlowType.FormattingEnabled = True
        Me.cmb_SystemFlowType.Location = New System.Drawing.Point(0, 0)
        Me.cmb_SystemFlowType.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SystemFlowType.Name = "cmb_SystemFlowType"
        Me.cmb_SystemFlowType.Size = New System.Drawing.Size(91, 21)
        Me.cmb_SystemFlowType.TabIndex = 20
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.cmb_SystemYUnits)
        Me.Panel10.Controls.Add(Me.cmb_SystemPressureType)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(161, 45)
        Me.Panel10.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel10.MaximumSize = New System.Drawing.Size(0, 21)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(269, 21)
        Me.Panel10.TabIndex = 25
        '
        'cmb_SystemYUnits
        '
        Me.cmb_SystemYUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SystemYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SystemYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SystemYUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SystemYUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SystemYUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SystemYUnits.Location = New System.Drawing.Point(91, 0)
        Me.cmb_SystemYUnits.Margin = New System.Windows.Forms.Padding(1)
        Me.cmb_SystemYUnits.Name = "cmb_SystemYUnits"
        Me.cmb_SystemYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SystemYUnits.Size = New System.Drawing.Size(178, 21)
        Me.cmb_SystemYUnits.TabIndex = 5
        '
        'cmb_SystemPressureType
        '
        Me.cmb_SystemPressureType.BackColor = System.Drawing.Color.White
        Me.cmb_SystemPressureType.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmb_SystemPressureType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SystemPressureType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SystemPressureType.FormattingEnabled = True
        Me.cmb_SystemPressureType.Location = New System.Drawing.Point(0, 0)
        Me.cmb_SystemPressureType.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SystemPressureType.Name = "cmb_SystemPressureType"
        Me.cmb_SystemPressureType.Size = New System.Drawing.Size(91, 21)
        Me.cmb_SystemPressureType.TabIndex = 21
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.tl_System.SetColumnSpan(Me.Label3, 2)
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Location = New System.Drawing.Point(1, 1)
        Me.Label3.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.Label3.MaximumSize = New System.Drawing.Size(0, 21)
        Me.Label3.MinimumSize = New System.Drawing.Size(0, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Padding = New System.Windows.Forms.Padding(4)
        Me.Label3.Size = New System.Drawing.Size(430, 21)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = " System Curve"
        '
        'tab_TransientPipe
        '
        Me.tab_TransientPipe.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Window
        Me.tab_TransientPipe.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_TransientPipe.AutoScroll = True
        Me.tab_TransientPipe.Controls.Add(Me.pnl_TransientPipe)
        Me.tab_TransientPipe.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_TransientPipe.Name = "tab_TransientPipe"
        Me.tab_TransientPipe.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_TransientPipe.Size = New System.Drawing.Size(447, 582)
        Me.tab_TransientPipe.Text = "&Transient Pipe"
        '
        'pnl_TransientPipe
        '
        Me.pnl_TransientPipe.AutoSize = True
        Me.pnl_TransientPipe.Controls.Add(Me.AftTableLayout1)
        Me.pnl_TransientPipe.Controls.Add(Me.tvw_TransientPipeParameters)
        Me.pnl_TransientPipe.Controls.Add(Me.tl_TransientPipe)
        Me.pnl_TransientPipe.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_TransientPipe.Location = New System.Drawing.Point(5, 5)
        Me.pnl_TransientPipe.Name = "pnl_TransientPipe"
        Me.pnl_TransientPipe.Padding = New System.Windows.Forms.Padding(3)
        Me.pnl_TransientPipe.Size = New System.Drawing.Size(437, 71)
        Me.pnl_TransientPipe.TabIndex = 6
        '
        'AftTableLayout1
        '
        Me.AftTableLayout1.AFTCellHeight = 20
        Me.AftTableLayout1.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.AftTableLayout1.AFTColorRight = System.Drawing.Color.White
        Me.AftTableLayout1.AFTControlborder = 1
        Me.AftTableLayout1.AFTControlPadding = 4
        Me.AftTableLayout1.AFTHeightAdjust = -1
        Me.AftTableLayout1.AFTPerformLayout = True
        Me.AftTableLayout1.BackColor = System.Drawing.Color.DarkGray
        Me.AftTableLayout1.ColumnCount = 2
        Me.AftTableLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 203.0!))
        Me.AftTableLayout1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 228.0!))
        Me.AftTableLayout1.Controls.Add(Me.lbl_TransientPipeDesignAlerts, 0, 2)
        Me.AftTableLayout1.Controls.Add(Me.CHK_TransientPipeDesignAlerts, 1, 2)
        Me.AftTableLayout1.Controls.Add(Me.pnl_TransientPipeY2, 1, 1)
        Me.AftTableLayout1.Controls.Add(Me.lbl_TransientPipeParameterY1, 0, 0)
        Me.AftTableLayout1.Controls.Add(Me.pnl_TransientPipeY1, 1, 0)
        Me.AftTableLayout1.Controls.Add(Me.lbl_TransientPipeParameterY2, 0, 1)
        Me.AftTableLayout1.Dock = System.Windows.Forms.DockStyle.Top
        Me.AftTableLayout1.Location = New System.Drawing.Point(3, 68)
        Me.AftTableLayout1.Name = "AftTableLayout1"
        Me.AftTableLayout1.RowCount = 3
        Me.AftTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.AftTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.AftTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.AftTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.AftTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.AftTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.AftTableLayout1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.AftTableLayout1.Size = New System.Drawing.Size(431, 0)
        Me.AftTableLayout1.TabIndex = 4
        Me.AftTableLayout1.Visible = False
        '
        'lbl_TransientPipeDesignAlerts
        '
        Me.lbl_TransientPipeDesignAlerts.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_TransientPipeDesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientPipeDesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientPipeDesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientPipeDesignAlerts.Location = New System.Drawing.Point(1, 45)
        Me.lbl_TransientPipeDesignAlerts.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_TransientPipeDesignAlerts.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientPipeDesignAlerts.MinimumSize = New System.Drawing.Size(21, 21)
        Me.lbl_TransientPipeDesignAlerts.Name = "lbl_TransientPipeDesignAlerts"
        Me.lbl_TransientPipeDesignAlerts.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_TransientPipeDesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientPipeDesignAlerts.Size = New System.Drawing.Size(202, 21)
        Me.lbl_TransientPipeDesignAlerts.TabIndex = 9
        Me.lbl_TransientPipeDesignAlerts.Text = "Design Alerts:"
        Me.lbl_TransientPipeDesignAlerts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_TransientPipeDesignAlerts.Visible = False
        '
        'CHK_TransientPipeDesignAlerts
        '
        Me.CHK_TransientPipeDesignAlerts.BackColor = System.Drawing.Color.White
        Me.CHK_TransientPipeDesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_TransientPipeDesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CHK_TransientPipeDesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_TransientPipeDesignAlerts.Location = New System.Drawing.Point(204, 45)
        Me.CHK_TransientPipeDesignAlerts.Margin = New System.Windows.Forms.Padding(1)
        Me.CHK_TransientPipeDesignAlerts.MaximumSize = New System.Drawing.Size(0, 21)
        Me.CHK_TransientPipeDesignAlerts.MinimumSize = New System.Drawing.Size(0, 21)
        Me.CHK_TransientPipeDesignAlerts.Name = "CHK_TransientPipeDesignAlerts"
        Me.CHK_TransientPipeDesignAlerts.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.CHK_TransientPipeDesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_TransientPipeDesignAlerts.Size = New System.Drawing.Size(226, 21)
        Me.CHK_TransientPipeDesignAlerts.TabIndex = 2
        Me.CHK_TransientPipeDesignAlerts.Text = "Show"
        Me.CHK_TransientPipeDesignAlerts.UseVisualStyleBackColor = False
        Me.CHK_TransientPipeDesignAlerts.Visible = False
        '
        'pnl_TransientPipeY2
        '
        Me.pnl_TransientPipeY2.Controls.Add(Me.cmb_TransientPipeParametersY2)
        Me.pnl_TransientPipeY2.Controls.Add(Me.cmb_TransientPipeYUnitsY2)
        Me.pnl_TransientPipeY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_TransientPipeY2.Location = New System.Drawing.Point(204, 23)
        Me.pnl_TransientPipeY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_TransientPipeY2.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_TransientPipeY2.Name = "pnl_TransientPipeY2"
        Me.pnl_TransientPipeY2.Size = New System.Drawing.Size(226, 21)
        Me.pnl_TransientPipeY2.TabIndex = 8
        '
        'cmb_TransientPipeParametersY2
        '
        Me.cmb_TransientPipeParametersY2.BackColor = System.Drawing.Color.White
        Me.cmb_TransientPipeParametersY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_TransientPipeParametersY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_TransientPipeParametersY2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_TransientPipeParametersY2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_TransientPipeParametersY2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_TransientPipeParametersY2.Location = New System.Drawing.Point(0, 0)
        Me.cmb_TransientPipeParametersY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_TransientPipeParametersY2.Name = "cmb_TransientPipeParametersY2"
        Me.cmb_TransientPipeParametersY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_TransientPipeParametersY2.Size = New System.Drawing.Size(129, 21)
        Me.cmb_TransientPipeParametersY2.Sorted = True
        Me.cmb_TransientPipeParametersY2.TabIndex = 3
        '
        'cmb_TransientPipeYUnitsY2
        '
        Me.cmb_TransientPipeYUnitsY2.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_TransientPipeYUnitsY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_TransientPipeYUnitsY2.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb_TransientPipeYUnitsY2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_TransientPipeYUnitsY2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_TransientPipeYUnitsY2.Location = New System.Drawing.Point(129, 0)
        Me.cmb_TransientPipeYUnitsY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_TransientPipeYUnitsY2.Name = "cmb_TransientPipeYUnitsY2"
        Me.cmb_TransientPipeYUnitsY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_TransientPipeYUnitsY2.Size = New System.Drawing.Size(97, 21)
        Me.cmb_TransientPipeYUnitsY2.Sorted = True
        Me.cmb_TransientPipeYUnitsY2.TabIndex = 4
        '
        'lbl_TransientPipeParameterY1
        '
        Me.lbl_TransientPipeParameterY1.AFTCollapseControlLeft = Me.lbl_TransientPipeParameterY2
        Me.lbl_TransientPipeParameterY1.AFTCollapseControlRight = Me.pnl_TransientPipeY2
        Me.lbl_TransientPipeParameterY1.AFTCollapseText = "Parameter:"
        Me.lbl_TransientPipeParameterY1.AFTCollapseTip = "Show Secondary Y-Axis Parameter"
        Me.lbl_TransientPipeParameterY1.AFTDisplayAllItems = False
        Me.lbl_TransientPipeParameterY1.AFTExpandText = "Primary Parameter:"
        Me.lbl_TransientPipeParameterY1.AFTExpandTip = "Hide Secondary Y-Axis Parameter"
        Me.lbl_TransientPipeParameterY1.AFTListControl = Nothing
        Me.lbl_TransientPipeParameterY1.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_TransientPipeParameterY1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientPipeParameterY1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientPipeParameterY1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientPipeParameterY1.Location = New System.Drawing.Point(1, 1)
        Me.lbl_TransientPipeParameterY1.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_TransientPipeParameterY1.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientPipeParameterY1.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientPipeParameterY1.Name = "lbl_TransientPipeParameterY1"
        Me.lbl_TransientPipeParameterY1.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_TransientPipeParameterY1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientPipeParameterY1.Size = New System.Drawing.Size(202, 21)
        Me.lbl_TransientPipeParameterY1.SuppressButtonClick = False
        Me.lbl_TransientPipeParameterY1.TabIndex = 0
        Me.lbl_TransientPipeParameterY1.Text = "Parameter:"
        Me.lbl_TransientPipeParameterY1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_TransientPipeParameterY2
        '
        Me.lbl_TransientPipeParameterY2.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_TransientPipeParameterY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientPipeParameterY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientPipeParameterY2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientPipeParameterY2.Location = New System.Drawing.Point(1, 23)
        Me.lbl_TransientPipeParameterY2.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_TransientPipeParameterY2.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientPipeParameterY2.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientPipeParameterY2.Name = "lbl_TransientPipeParameterY2"
        Me.lbl_TransientPipeParameterY2.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_TransientPipeParameterY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientPipeParameterY2.Size = New System.Drawing.Size(202, 21)
        Me.lbl_TransientPipeParameterY2.TabIndex = 3
        Me.lbl_TransientPipeParameterY2.Text = "Secondary Parameter:"
        Me.lbl_TransientPipeParameterY2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_TransientPipeY1
        '
        Me.pnl_TransientPipeY1.Controls.Add(Me.cmb_TransientPipeParameters)
        Me.pnl_TransientPipeY1.Controls.Add(Me.cmb_TransientPipeYUnits)
        Me.pnl_TransientPipeY1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_TransientPipeY1.Location = New System.Drawing.Point(204, 1)
        Me.pnl_TransientPipeY1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_TransientPipeY1.Name = "pnl_TransientPipeY1"
        Me.pnl_TransientPipeY1.Size = New System.Drawing.Size(226, 21)
        Me.pnl_TransientPipeY1.TabIndex = 7
        '
        'cmb_TransientPipeParameters
        '
        Me.cmb_TransientPipeParameters.BackColor = System.Drawing.Color.White
        Me.cmb_TransientPipeParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_TransientPipeParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_TransientPipeParameters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_TransientPipeParameters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_TransientPipeParameters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_TransientPipeParameters.Location = New System.Drawing.Point(0, 0)
        Me.cmb_TransientPipeParameters.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_TransientPipeParameters.Name = "cmb_TransientPipeParameters"
        Me.cmb_TransientPipeParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_TransientPipeParameters.Size = New System.Drawing.Size(129, 21)
        Me.cmb_TransientPipeParameters.Sorted = True
        Me.cmb_TransientPipeParameters.TabIndex = 3
        '
        'cmb_TransientPipeYUnits
        '
        Me.cmb_TransientPipeYUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_TransientPipeYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_TransientPipeYUnits.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb_TransientPipeYUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_TransientPipeYUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_TransientPipeYUnits.Location = New System.Drawing.Point(129, 0)
        Me.cmb_TransientPipeYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_TransientPipeYUnits.Name = "cmb_TransientPipeYUnits"
        Me.cmb_TransientPipeYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_TransientPipeYUnits.Size = New System.Drawing.Size(97, 21)
        Me.cmb_TransientPipeYUnits.Sorted = True
        Me.cmb_TransientPipeYUnits.TabIndex = 4
        '
        'tvw_TransientPipeParameters
        '
        Me.tvw_TransientPipeParameters.RENVEVIADefaultParameter = 2
        Me.tvw_TransientPipeParameters.RENVEVIANeedsChecks = False
        Me.tvw_TransientPipeParameters.RENVEVIAShowDesignAlerts = True
        Me.tvw_TransientPipeParameters.RENVEVIAShowMaximum = False
        Me.tvw_TransientPipeParameters.RENVEVIAShowMinimum = False
        Me.tvw_TransientPipeParameters.RENVEVIAShowSteadyState = False
        Me.tvw_TransientPipeParameters.BackColor = System.Drawing.Color.DarkGray
        Me.tvw_TransientPipeParameters.Dock = System.Windows.Forms.DockStyle.Top
        Me.tvw_TransientPipeParameters.Location = New System.Drawing.Point(3, 4)
        Me.tvw_TransientPipeParameters.Name = "tvw_TransientPipeParameters"
        Me.tvw_TransientPipeParameters.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.tvw_TransientPipeParameters.Size = New System.Drawing.Size(431, 64)
        Me.tvw_TransientPipeParameters.TabIndex = 300
        '
        'tl_TransientPipe
        '
        Me.tl_TransientPipe.AFTCellHeight = 20
        Me.tl_TransientPipe.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_TransientPipe.AFTColorRight = System.Drawing.Color.White
        Me.tl_TransientPipe.AFTControlborder = 1
        Me.tl_TransientPipe.AFTControlPadding = 4
        Me.tl_TransientPipe.AFTHeightAdjust = 1
        Me.tl_TransientPipe.AFTPerformLayout = True
        Me.tl_TransientPipe.BackColor = System.Drawing.Color.DarkGray
        Me.tl_TransientPipe.ColumnCount = 2
        Me.tl_TransientPipe.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 203.0!))
        Me.tl_TransientPipe.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 228.0!))
        Me.tl_TransientPipe.Controls.Add(Me.cmb_TransientPipeXUnits, 1, 3)
        Me.tl_TransientPipe.Controls.Add(Me.tl_TransientPipeTimes, 1, 5)
        Me.tl_TransientPipe.Controls.Add(Me.lbl_TransientPipeSelectPipeStationsHeader, 0, 0)
        Me.tl_TransientPipe.Controls.Add(Me.lbl_TransientPipePipeStation, 1, 1)
        Me.tl_TransientPipe.Controls.Add(Me.lbl_TransientPipeXUnits, 0, 3)
        Me.tl_TransientPipe.Controls.Add(Me.lbl_TransientPipeSelect, 0, 1)
        Me.tl_TransientPipe.Controls.Add(Me.lbl_TransientPipeTimes, 0, 5)
        Me.tl_TransientPipe.Controls.Add(Me.lbl_TransientPipeTimeFrame, 0, 4)
        Me.tl_TransientPipe.Controls.Add(Me.lbl_TransientPipeSectionHeader, 1, 0)
        Me.tl_TransientPipe.Controls.Add(Me.pnl_TransientPipeSelect, 0, 2)
        Me.tl_TransientPipe.Controls.Add(Me.pnl_TransientPipeSelected, 1, 2)
        Me.tl_TransientPipe.Controls.Add(Me.pnl_TransientPipeTimeFrame, 1, 4)
        Me.tl_TransientPipe.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_TransientPipe.Location = New System.Drawing.Point(3, 3)
        Me.tl_TransientPipe.Name = "tl_TransientPipe"
        Me.tl_TransientPipe.RowCount = 8
        Me.tl_TransientPipe.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_TransientPipe.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_TransientPipe.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_TransientPipe.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_TransientPipe.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_TransientPipe.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_TransientPipe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tl_TransientPipe.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tl_TransientPipe.Size = New System.Drawing.Size(431, 1)
        Me.tl_TransientPipe.TabIndex = 3
        '
        'cmb_TransientPipeXUnits
        '
        Me.cmb_TransientPipeXUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_TransientPipeXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_TransientPipeXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_TransientPipeXUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_TransientPipeXUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_TransientPipeXUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_TransientPipeXUnits.Location = New System.Drawing.Point(204, 196)
        Me.cmb_TransientPipeXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_TransientPipeXUnits.Name = "cmb_TransientPipeXUnits"
        Me.cmb_TransientPipeXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_TransientPipeXUnits.Size = New System.Drawing.Size(226, 21)
        Me.cmb_TransientPipeXUnits.TabIndex = 2
        '
        'tl_TransientPipeTimes
        '
        Me.tl_TransientPipeTimes.BackColor = System.Drawing.Color.White
        Me.tl_TransientPipeTimes.ColumnCount = 2
        Me.tl_TransientPipeTimes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.08642!))
        Me.tl_TransientPipeTimes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.91358!))
        Me.tl_TransientPipeTimes.Controls.Add(Me.txt_TransientPipeStoptime, 1, 0)
        Me.tl_TransientPipeTimes.Controls.Add(Me.txt_TransientPipeStartTime, 0, 0)
        Me.tl_TransientPipeTimes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tl_TransientPipeTimes.Location = New System.Drawing.Point(204, 240)
        Me.tl_TransientPipeTimes.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.tl_TransientPipeTimes.Name = "tl_TransientPipeTimes"
        Me.tl_TransientPipeTimes.RowCount = 1
        Me.tl_TransientPipeTimes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tl_TransientPipeTimes.Size = New System.Drawing.Size(226, 21)
        Me.tl_TransientPipeTimes.TabIndex = 7
        '
        'txt_TransientPipeStoptime
        '
        Me.txt_TransientPipeStoptime.AcceptsReturn = True
        Me.txt_TransientPipeStoptime.BackColor = System.Drawing.SystemColors.Window
        Me.txt_TransientPipeStoptime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_TransientPipeStoptime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_TransientPipeStoptime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_TransientPipeStoptime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_TransientPipeStoptime.Location = New System.Drawing.Point(122, 3)
        Me.txt_TransientPipeStoptime.MaxLength = 0
        Me.txt_TransientPipeStoptime.Name = "txt_TransientPipeStoptime"
        Me.txt_TransientPipeStoptime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_TransientPipeStoptime.Size = New System.Drawing.Size(101, 14)
        Me.txt_TransientPipeStoptime.TabIndex = 3
        '
        'txt_TransientPipeStartTime
        '
        Me.txt_TransientPipeStartTime.AcceptsReturn = True
        Me.txt_TransientPipeStartTime.BackColor = System.Drawing.SystemColors.Window
        Me.txt_TransientPipeStartTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_TransientPipeStartTime.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_TransientPipeStartTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_TransientPipeStartTime.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_TransientPipeStartTime.Location = New System.Drawing.Point(8, 3)
        Me.txt_TransientPipeStartTime.Margin = New System.Windows.Forms.Padding(8, 3, 3, 3)
        Me.txt_TransientPipeStartTime.MaxLength = 0
        Me.txt_TransientPipeStartTime.Name = "txt_TransientPipeStartTime"
        Me.txt_TransientPipeStartTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_TransientPipeStartTime.Size = New System.Drawing.Size(108, 14)
        Me.txt_TransientPipeStartTime.TabIndex = 1
        '
        'lbl_TransientPipeSelectPipeStationsHeader
        '
        Me.lbl_TransientPipeSelectPipeStationsHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_TransientPipeSelectPipeStationsHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientPipeSelectPipeStationsHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientPipeSelectPipeStationsHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientPipeSelectPipeStationsHeader.Location = New System.Drawing.Point(1, 1)
        Me.lbl_TransientPipeSelectPipeStationsHeader.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_TransientPipeSelectPipeStationsHeader.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientPipeSelectPipeStationsHeader.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientPipeSelectPipeStationsHeader.Name = "lbl_TransientPipeSelectPipeStationsHeader"
        Me.lbl_TransientPipeSelectPipeStationsHeader.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_TransientPipeSelectPipeStationsHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientPipeSelectPipeStationsHeader.Size = New System.Drawing.Size(202, 21)
        Me.lbl_TransientPipeSelectPipeStationsHeader.TabIndex = 265
        Me.lbl_TransientPipeSelectPipeStationsHeader.Text = "Select Pipe Stations:"
        '
        'lbl_TransientPipePipeStation
        '
        Me.lbl_TransientPipePipeStation.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_TransientPipePipeStation.Controls.Add(Me.lbl_TransientPipeSection)
        Me.lbl_TransientPipePipeStation.Controls.Add(Me.lbl_TransientPipePipe)
        Me.lbl_TransientPipePipeStation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientPipePipeStation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientPipePipeStation.Location = New System.Drawing.Point(204, 23)
        Me.lbl_TransientPipePipeStation.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.lbl_TransientPipePipeStation.Name = "lbl_TransientPipePipeStation"
        Me.lbl_TransientPipePipeStation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientPipePipeStation.Size = New System.Drawing.Size(226, 21)
        Me.lbl_TransientPipePipeStation.TabIndex = 265
        Me.lbl_TransientPipePipeStation.Text = "Pipe Station Selection:"
        Me.lbl_TransientPipePipeStation.Visible = False
        '
        'lbl_TransientPipeSection
        '
        Me.lbl_TransientPipeSection.BackColor = System.Drawing.Color.Transparent
        Me.lbl_TransientPipeSection.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientPipeSection.Dock = System.Windows.Forms.DockStyle.Left
        Me.lbl_TransientPipeSection.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientPipeSection.Location = New System.Drawing.Point(44, 0)
        Me.lbl_TransientPipeSection.Name = "lbl_TransientPipeSection"
        Me.lbl_TransientPipeSection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientPipeSection.Size = New System.Drawing.Size(60, 21)
        Me.lbl_TransientPipeSection.TabIndex = 263
        Me.lbl_TransientPipeSection.Text = "Station:"
        Me.lbl_TransientPipeSection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_TransientPipePipe
        '
        Me.lbl_TransientPipePipe.BackColor = System.Drawing.Color.Transparent
        Me.lbl_TransientPipePipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientPipePipe.Dock = System.Windows.Forms.DockStyle.Left
        Me.lbl_TransientPipePipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientPipePipe.Location = New System.Drawing.Point(0, 0)
        Me.lbl_TransientPipePipe.Name = "lbl_TransientPipePipe"
        Me.lbl_TransientPipePipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientPipePipe.Size = New System.Drawing.Size(44, 21)
        Me.lbl_TransientPipePipe.TabIndex = 264
        Me.lbl_TransientPipePipe.Text = "P&ipe:"
        Me.lbl_TransientPipePipe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_TransientPipeXUnits
        '
        Me.lbl_TransientPipeXUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_TransientPipeXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientPipeXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientPipeXUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientPipeXUnits.Location = New System.Drawing.Point(1, 196)
        Me.lbl_TransientPipeXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_TransientPipeXUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientPipeXUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientPipeXUnits.Name = "lbl_TransientPipeXUnits"
        Me.lbl_TransientPipeXUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_TransientPipeXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientPipeXUnits.Size = New System.Drawing.Size(202, 21)
        Me.lbl_TransientPipeXUnits.TabIndex = 1
        Me.lbl_TransientPipeXUnits.Text = "Time Units:"
        Me.lbl_TransientPipeXUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_TransientPipeSelect
        '
        Me.lbl_TransientPipeSelect.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_TransientPipeSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientPipeSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientPipeSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientPipeSelect.Location = New System.Drawing.Point(1, 23)
        Me.lbl_TransientPipeSelect.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_TransientPipeSelect.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientPipeSelect.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientPipeSelect.Name = "lbl_TransientPipeSelect"
        Me.lbl_TransientPipeSelect.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_TransientPipeSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientPipeSelect.Size = New System.Drawing.Size(202, 21)
        Me.lbl_TransientPipeSelect.TabIndex = 264
        Me.lbl_TransientPipeSelect.Text = "Existing Stations:"
        Me.lbl_TransientPipeSelect.Visible = False
        '
        'lbl_TransientPipeTimes
        '
        Me.lbl_TransientPipeTimes.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_TransientPipeTimes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientPipeTimes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientPipeTimes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientPipeTimes.Location = New System.Drawing.Point(1, 240)
        Me.lbl_TransientPipeTimes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_TransientPipeTimes.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientPipeTimes.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientPipeTimes.Name = "lbl_TransientPipeTimes"
        Me.lbl_TransientPipeTimes.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_TransientPipeTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientPipeTimes.Size = New System.Drawing.Size(202, 21)
        Me.lbl_TransientPipeTimes.TabIndex = 0
        Me.lbl_TransientPipeTimes.Text = "Start/Stop Times:"
        Me.lbl_TransientPipeTimes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_TransientPipeTimeFrame
        '
        Me.lbl_TransientPipeTimeFrame.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_TransientPipeTimeFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientPipeTimeFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientPipeTimeFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientPipeTimeFrame.Location = New System.Drawing.Point(1, 218)
        Me.lbl_TransientPipeTimeFrame.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_TransientPipeTimeFrame.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientPipeTimeFrame.MinimumSize = New System.Drawing.Size(0, 21)
    End Sub

End Class
