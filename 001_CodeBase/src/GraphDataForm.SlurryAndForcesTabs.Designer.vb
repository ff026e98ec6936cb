Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        '
        'btn_XTSObjects_Invert
        '
        Me.btn_XTSObjects_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_XTSObjects_Invert.Location = New System.Drawing.Point(0, 55)
        Me.btn_XTSObjects_Invert.Name = "btn_XTSObjects_Invert"
        Me.btn_XTSObjects_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_XTSObjects_Invert.Size = New System.Drawing.Size(68, 22)
        Me.btn_XTSObjects_Invert.TabIndex = 5
        Me.btn_XTSObjects_Invert.Text = "Invert"
        Me.btn_XTSObjects_Invert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_XTSObjects_Invert, "Invert Selection")
        Me.btn_XTSObjects_Invert.UseVisualStyleBackColor = False
        '
        'btn_XTSObjects_Workspace
        '
        Me.btn_XTSObjects_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.btn_XTSObjects_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_XTSObjects_Workspace.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btn_XTSObjects_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_XTSObjects_Workspace.Location = New System.Drawing.Point(0, 77)
        Me.btn_XTSObjects_Workspace.Name = "btn_XTSObjects_Workspace"
        Me.btn_XTSObjects_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_XTSObjects_Workspace.Size = New System.Drawing.Size(68, 22)
        Me.btn_XTSObjects_Workspace.TabIndex = 6
        Me.btn_XTSObjects_Workspace.Text = "Workspace"
        Me.btn_XTSObjects_Workspace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_XTSObjects_Workspace, "Select Items selected on Workspace")
        Me.btn_XTSObjects_Workspace.UseVisualStyleBackColor = False
        '
        'btn_XTSObjects_Special
        '
        Me.btn_XTSObjects_Special.BackColor = System.Drawing.SystemColors.Control
        Me.btn_XTSObjects_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_XTSObjects_Special.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btn_XTSObjects_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_XTSObjects_Special.Location = New System.Drawing.Point(0, 99)
        Me.btn_XTSObjects_Special.Name = "btn_XTSObjects_Special"
        Me.btn_XTSObjects_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_XTSObjects_Special.Size = New System.Drawing.Size(68, 22)
        Me.btn_XTSObjects_Special.TabIndex = 7
        Me.btn_XTSObjects_Special.Text = "Special..."
        Me.btn_XTSObjects_Special.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_XTSObjects_Special, "Select Special")
        Me.btn_XTSObjects_Special.UseVisualStyleBackColor = False
        '
        'lbl_XTSObjects
        '
        Me.lbl_XTSObjects.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSObjects.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_XTSObjects.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_XTSObjects.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl_XTSObjects.Location = New System.Drawing.Point(4, 4)
        Me.lbl_XTSObjects.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSObjects.Name = "lbl_XTSObjects"
        Me.lbl_XTSObjects.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSObjects.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_XTSObjects.Size = New System.Drawing.Size(139, 21)
        Me.lbl_XTSObjects.TabIndex = 1
        Me.lbl_XTSObjects.Text = "Pipes:"
        Me.lbl_XTSObjects.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_XTSParameters
        '
        Me.lbl_XTSParameters.AFTCollapseControlLeft = Me.lbl_XTSParameterY2
        Me.lbl_XTSParameters.AFTCollapseControlRight = Me.pnl_XTSParameterY2
        Me.lbl_XTSParameters.AFTCollapseText = "Parameter:"
        Me.lbl_XTSParameters.AFTCollapseTip = "Show Secondary Y-Axis Parameter"
        Me.lbl_XTSParameters.AFTDisplayAllItems = False
        Me.lbl_XTSParameters.AFTExpandText = "Primary Parameter:"
        Me.lbl_XTSParameters.AFTExpandTip = "Hide Secondary Y-Axis Parameter"
        Me.lbl_XTSParameters.AFTListControl = Nothing
        Me.lbl_XTSParameters.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSParameters.Location = New System.Drawing.Point(1, 174)
        Me.lbl_XTSParameters.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSParameters.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSParameters.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSParameters.Name = "lbl_XTSParameters"
        Me.lbl_XTSParameters.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSParameters.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSParameters.SuppressButtonClick = False
        Me.lbl_XTSParameters.TabIndex = 298
        Me.lbl_XTSParameters.Text = "Parameter:"
        Me.lbl_XTSParameters.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_XTSParameters.Visible = False
        '
        'lbl_XTSParameterY2
        '
        Me.lbl_XTSParameterY2.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSParameterY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_XTSParameterY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSParameterY2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_XTSParameterY2.Location = New System.Drawing.Point(1, 196)
        Me.lbl_XTSParameterY2.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSParameterY2.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSParameterY2.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSParameterY2.Name = "lbl_XTSParameterY2"
        Me.lbl_XTSParameterY2.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSParameterY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_XTSParameterY2.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSParameterY2.TabIndex = 1
        Me.lbl_XTSParameterY2.Text = "Secondary Parameter:"
        Me.lbl_XTSParameterY2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_XTSParameterY2.Visible = False
        '
        'lbl_XTSXUnits
        '
        Me.lbl_XTSXUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_XTSXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSXUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_XTSXUnits.Location = New System.Drawing.Point(1, 218)
        Me.lbl_XTSXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSXUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSXUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSXUnits.Name = "lbl_XTSXUnits"
        Me.lbl_XTSXUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_XTSXUnits.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSXUnits.TabIndex = 0
        Me.lbl_XTSXUnits.Text = "&X Axis Units:"
        Me.lbl_XTSXUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_XTSXUnits
        '
        Me.cmb_XTSXUnits.BackColor = System.Drawing.Color.White
        Me.cmb_XTSXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_XTSXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_XTSXUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XTSXUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XTSXUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_XTSXUnits.Location = New System.Drawing.Point(149, 218)
        Me.cmb_XTSXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_XTSXUnits.Name = "cmb_XTSXUnits"
        Me.cmb_XTSXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_XTSXUnits.Size = New System.Drawing.Size(281, 21)
        Me.cmb_XTSXUnits.Sorted = True
        Me.cmb_XTSXUnits.TabIndex = 2
        '
        'lbl_XTSTimes
        '
        Me.lbl_XTSTimes.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSTimes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSTimes.Location = New System.Drawing.Point(1, 262)
        Me.lbl_XTSTimes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSTimes.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSTimes.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSTimes.Name = "lbl_XTSTimes"
        Me.lbl_XTSTimes.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSTimes.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSTimes.TabIndex = 306
        Me.lbl_XTSTimes.Text = "Start/Stop Times:"
        Me.lbl_XTSTimes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_XTSDesignAlerts
        '
        Me.lbl_XTSDesignAlerts.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSDesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSDesignAlerts.Location = New System.Drawing.Point(1, 284)
        Me.lbl_XTSDesignAlerts.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSDesignAlerts.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSDesignAlerts.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSDesignAlerts.Name = "lbl_XTSDesignAlerts"
        Me.lbl_XTSDesignAlerts.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSDesignAlerts.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSDesignAlerts.TabIndex = 8
        Me.lbl_XTSDesignAlerts.Text = "Design Alert:"
        Me.lbl_XTSDesignAlerts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_XTSDesignAlerts.Visible = False
        '
        'chk_XTSDesignAlerts
        '
        Me.chk_XTSDesignAlerts.BackColor = System.Drawing.Color.White
        Me.chk_XTSDesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_XTSDesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_XTSDesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_XTSDesignAlerts.Location = New System.Drawing.Point(149, 284)
        Me.chk_XTSDesignAlerts.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_XTSDesignAlerts.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_XTSDesignAlerts.MinimumSize = New System.Drawing.Size(0, 21)
        Me.chk_XTSDesignAlerts.Name = "chk_XTSDesignAlerts"
        Me.chk_XTSDesignAlerts.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_XTSDesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_XTSDesignAlerts.Size = New System.Drawing.Size(281, 21)
        Me.chk_XTSDesignAlerts.TabIndex = 3
        Me.chk_XTSDesignAlerts.Text = "Cross-Plot"
        Me.chk_XTSDesignAlerts.UseVisualStyleBackColor = False
        Me.chk_XTSDesignAlerts.Visible = False
        '
        'lbl_XTSParameterFilter
        '
        Me.lbl_XTSParameterFilter.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSParameterFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSParameterFilter.Location = New System.Drawing.Point(1, 306)
        Me.lbl_XTSParameterFilter.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_XTSParameterFilter.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSParameterFilter.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSParameterFilter.Name = "lbl_XTSParameterFilter"
        Me.lbl_XTSParameterFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSParameterFilter.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSParameterFilter.TabIndex = 299
        Me.lbl_XTSParameterFilter.Text = "Parameter Filter:"
        Me.lbl_XTSParameterFilter.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmb_XTSParameterFilter
        '
        Me.cmb_XTSParameterFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_XTSParameterFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XTSParameterFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XTSParameterFilter.FormattingEnabled = True
        Me.cmb_XTSParameterFilter.Items.AddRange(New Object() {"Output Control Parameters", "All Available Parameters"})
        Me.cmb_XTSParameterFilter.Location = New System.Drawing.Point(149, 306)
        Me.cmb_XTSParameterFilter.Margin = New System.Windows.Forms.Padding(1)
        Me.cmb_XTSParameterFilter.Name = "cmb_XTSParameterFilter"
        Me.cmb_XTSParameterFilter.Size = New System.Drawing.Size(281, 21)
        Me.cmb_XTSParameterFilter.TabIndex = 305
        '
        'tab_SlurrySystem
        '
        Me.tab_SlurrySystem.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Window
        Me.tab_SlurrySystem.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_SlurrySystem.AutoScroll = True
        Me.tab_SlurrySystem.Controls.Add(Me.pnl_Slurry)
        Me.tab_SlurrySystem.Controls.Add(Me.lbl_SlurryInverseTime)
        Me.tab_SlurrySystem.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_SlurrySystem.Name = "tab_SlurrySystem"
        Me.tab_SlurrySystem.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_SlurrySystem.Size = New System.Drawing.Size(447, 582)
        Me.tab_SlurrySystem.Text = "&Slurry System Curve"
        '
        'pnl_Slurry
        '
        Me.pnl_Slurry.AutoSize = True
        Me.pnl_Slurry.Controls.Add(Me.tl_Slurry)
        Me.pnl_Slurry.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Slurry.Location = New System.Drawing.Point(5, 5)
        Me.pnl_Slurry.Name = "pnl_Slurry"
        Me.pnl_Slurry.Padding = New System.Windows.Forms.Padding(3)
        Me.pnl_Slurry.Size = New System.Drawing.Size(437, 29)
        Me.pnl_Slurry.TabIndex = 16
        '
        'tl_Slurry
        '
        Me.tl_Slurry.AFTCellHeight = 20
        Me.tl_Slurry.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_Slurry.AFTColorRight = System.Drawing.Color.White
        Me.tl_Slurry.AFTControlborder = 1
        Me.tl_Slurry.AFTControlPadding = 4
        Me.tl_Slurry.AFTHeightAdjust = 1
        Me.tl_Slurry.AFTPerformLayout = True
        Me.tl_Slurry.BackColor = System.Drawing.Color.DarkGray
        Me.tl_Slurry.ColumnCount = 2
        Me.tl_Slurry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tl_Slurry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 281.0!))
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryStartSystemCurve, 0, 5)
        Me.tl_Slurry.Controls.Add(Me.cmb_SlurryDataPoints, 1, 6)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryVsmHeader, 0, 4)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryOperatingPointHeader, 0, 3)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryVsm, 1, 4)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryOperatingPoint, 1, 3)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryPumpCurve, 0, 8)
        Me.tl_Slurry.Controls.Add(Me.chk_SlurryShowPumpCurve, 1, 8)
        Me.tl_Slurry.Controls.Add(Me.chk_SlurryShowWaterCurve, 1, 7)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryWaterSystemCurve, 0, 7)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryDataPoints, 0, 6)
        Me.tl_Slurry.Controls.Add(Me.Panel1, 1, 5)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryFlowParameter, 0, 1)
        Me.tl_Slurry.Controls.Add(Me.Panel6, 1, 1)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryPressureParameter, 0, 2)
        Me.tl_Slurry.Controls.Add(Me.Panel7, 1, 2)
        Me.tl_Slurry.Controls.Add(Me.Label5, 0, 0)
        Me.tl_Slurry.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_Slurry.Location = New System.Drawing.Point(3, 3)
        Me.tl_Slurry.Name = "tl_Slurry"
        Me.tl_Slurry.RowCount = 9
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.Size = New System.Drawing.Size(431, 23)
        Me.tl_Slurry.TabIndex = 7
        '
        'lbl_SlurryStartSystemCurve
        '
        Me.lbl_SlurryStartSystemCurve.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryStartSystemCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryStartSystemCurve.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryStartSystemCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryStartSystemCurve.Location = New System.Drawing.Point(1, 111)
        Me.lbl_SlurryStartSystemCurve.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SlurryStartSystemCurve.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryStartSystemCurve.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryStartSystemCurve.Name = "lbl_SlurryStartSystemCurve"
        Me.lbl_SlurryStartSystemCurve.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryStartSystemCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryStartSystemCurve.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryStartSystemCurve.TabIndex = 4
        Me.lbl_SlurryStartSystemCurve.Text = "Range Start/End:"
        Me.lbl_SlurryStartSystemCurve.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_SlurryDataPoints
        '
        Me.cmb_SlurryDataPoints.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SlurryDataPoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SlurryDataPoints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SlurryDataPoints.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SlurryDataPoints.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SlurryDataPoints.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SlurryDataPoints.Location = New System.Drawing.Point(151, 133)
        Me.cmb_SlurryDataPoints.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SlurryDataPoints.Name = "cmb_SlurryDataPoints"
        Me.cmb_SlurryDataPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SlurryDataPoints.Size = New System.Drawing.Size(279, 21)
        Me.cmb_SlurryDataPoints.TabIndex = 11
        '
        'lbl_SlurryVsmHeader
        '
        Me.lbl_SlurryVsmHeader.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryVsmHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryVsmHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryVsmHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryVsmHeader.Location = New System.Drawing.Point(1, 89)
        Me.lbl_SlurryVsmHeader.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SlurryVsmHeader.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryVsmHeader.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryVsmHeader.Name = "lbl_SlurryVsmHeader"
        Me.lbl_SlurryVsmHeader.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryVsmHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryVsmHeader.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryVsmHeader.TabIndex = 2
        Me.lbl_SlurryVsmHeader.Text = "Vsm:"
        Me.lbl_SlurryVsmHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SlurryOperatingPointHeader
        '
        Me.lbl_SlurryOperatingPointHeader.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryOperatingPointHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryOperatingPointHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryOperatingPointHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryOperatingPointHeader.Location = New System.Drawing.Point(1, 67)
        Me.lbl_SlurryOperatingPointHeader.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SlurryOperatingPointHeader.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryOperatingPointHeader.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryOperatingPointHeader.Name = "lbl_SlurryOperatingPointHeader"
        Me.lbl_SlurryOperatingPointHeader.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryOperatingPointHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryOperatingPointHeader.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryOperatingPointHeader.TabIndex = 0
        Me.lbl_SlurryOperatingPointHeader.Text = "Operating Point:"
        Me.lbl_SlurryOperatingPointHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SlurryVsm
        '
        Me.lbl_SlurryVsm.BackColor = System.Drawing.Color.White
        Me.lbl_SlurryVsm.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryVsm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryVsm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryVsm.Location = New System.Drawing.Point(151, 89)
        Me.lbl_SlurryVsm.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.lbl_SlurryVsm.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryVsm.Name = "lbl_SlurryVsm"
        Me.lbl_SlurryVsm.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.lbl_SlurryVsm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryVsm.Size = New System.Drawing.Size(279, 21)
        Me.lbl_SlurryVsm.TabIndex = 3
        Me.lbl_SlurryVsm.Text = "Label"
        '
        'lbl_SlurryOperatingPoint
        '
        Me.lbl_SlurryOperatingPoint.BackColor = System.Drawing.Color.White
        Me.lbl_SlurryOperatingPoint.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryOperatingPoint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryOperatingPoint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryOperatingPoint.Location = New System.Drawing.Point(151, 67)
        Me.lbl_SlurryOperatingPoint.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.lbl_SlurryOperatingPoint.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryOperatingPoint.Name = "lbl_SlurryOperatingPoint"
        Me.lbl_SlurryOperatingPoint.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.lbl_SlurryOperatingPoint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryOperatingPoint.Size = New System.Drawing.Size(279, 21)
        Me.lbl_SlurryOperatingPoint.TabIndex = 1
        Me.lbl_SlurryOperatingPoint.Text = "Label"
        '
        'lbl_SlurryPumpCurve
        '
        Me.lbl_SlurryPumpCurve.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryPumpCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryPumpCurve.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryPumpCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryPumpCurve.Location = New System.Drawing.Point(1, 177)
        Me.lbl_SlurryPumpCurve.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_SlurryPumpCurve.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryPumpCurve.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryPumpCurve.Name = "lbl_SlurryPumpCurve"
        Me.lbl_SlurryPumpCurve.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryPumpCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryPumpCurve.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryPumpCurve.TabIndex = 9
        Me.lbl_SlurryPumpCurve.Text = "Pump Curve:"
        Me.lbl_SlurryPumpCurve.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk_SlurryShowPumpCurve
        '
        Me.chk_SlurryShowPumpCurve.BackColor = System.Drawing.Color.White
        Me.chk_SlurryShowPumpCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_SlurryShowPumpCurve.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_SlurryShowPumpCurve.Enabled = False
        Me.chk_SlurryShowPumpCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_SlurryShowPumpCurve.Location = New System.Drawing.Point(151, 177)
        Me.chk_SlurryShowPumpCurve.Margin = New System.Windows.Forms.Padding(1)
        Me.chk_SlurryShowPumpCurve.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_SlurryShowPumpCurve.MinimumSize = New System.Drawing.Size(0, 21)
        Me.chk_SlurryShowPumpCurve.Name = "chk_SlurryShowPumpCurve"
        Me.chk_SlurryShowPumpCurve.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_SlurryShowPumpCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_SlurryShowPumpCurve.Size = New System.Drawing.Size(279, 21)
        Me.chk_SlurryShowPumpCurve.TabIndex = 1
        Me.chk_SlurryShowPumpCurve.Text = "Show"
        Me.chk_SlurryShowPumpCurve.UseVisualStyleBackColor = False
        '
        'chk_SlurryShowWaterCurve
        '
        Me.chk_SlurryShowWaterCurve.BackColor = System.Drawing.Color.White
        Me.chk_SlurryShowWaterCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_SlurryShowWaterCurve.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_SlurryShowWaterCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_SlurryShowWaterCurve.Location = New System.Drawing.Point(151, 155)
        Me.chk_SlurryShowWaterCurve.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_SlurryShowWaterCurve.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_SlurryShowWaterCurve.MinimumSize = New System.Drawing.Size(0, 21)
        Me.chk_SlurryShowWaterCurve.Name = "chk_SlurryShowWaterCurve"
        Me.chk_SlurryShowWaterCurve.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_SlurryShowWaterCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_SlurryShowWaterCurve.Size = New System.Drawing.Size(279, 21)
        Me.chk_SlurryShowWaterCurve.TabIndex = 0
        Me.chk_SlurryShowWaterCurve.Text = "Show"
        Me.chk_SlurryShowWaterCurve.UseVisualStyleBackColor = False
        '
        'lbl_SlurryWaterSystemCurve
        '
        Me.lbl_SlurryWaterSystemCurve.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryWaterSystemCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryWaterSystemCurve.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryWaterSystemCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryWaterSystemCurve.Location = New System.Drawing.Point(1, 155)
        Me.lbl_SlurryWaterSystemCurve.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SlurryWaterSystemCurve.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryWaterSystemCurve.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryWaterSystemCurve.Name = "lbl_SlurryWaterSystemCurve"
        Me.lbl_SlurryWaterSystemCurve.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryWaterSystemCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryWaterSystemCurve.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryWaterSystemCurve.TabIndex = 9
        Me.lbl_SlurryWaterSystemCurve.Text = "Water System Curve:"
        Me.lbl_SlurryWaterSystemCurve.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SlurryDataPoints
        '
        Me.lbl_SlurryDataPoints.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryDataPoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryDataPoints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryDataPoints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryDataPoints.Location = New System.Drawing.Point(1, 133)
        Me.lbl_SlurryDataPoints.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SlurryDataPoints.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryDataPoints.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryDataPoints.Name = "lbl_SlurryDataPoints"
        Me.lbl_SlurryDataPoints.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryDataPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryDataPoints.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryDataPoints.TabIndex = 9
        Me.lbl_SlurryDataPoints.Text = "Data Points Per Curve:"
        Me.lbl_SlurryDataPoints.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lbl_SlurryStart)
        Me.Panel1.Controls.Add(Me.txt_SlurryEnd)
        Me.Panel1.Controls.Add(Me.txt_SlurryStart)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(151, 111)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel1.MaximumSize = New System.Drawing.Size(0, 21)
        Me.Panel1.MinimumSize = New System.Drawing.Size(0, 21)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(279, 21)
        Me.Panel1.TabIndex = 16
        '
        'lbl_SlurryStart
        '
        Me.lbl_SlurryStart.BackColor = System.Drawing.Color.Transparent
        Me.lbl_SlurryStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryStart.Location = New System.Drawing.Point(136, 0)
        Me.lbl_SlurryStart.Name = "lbl_SlurryStart"
        Me.lbl_SlurryStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryStart.Size = New System.Drawing.Size(143, 21)
        Me.lbl_SlurryStart.TabIndex = 6
        Me.lbl_SlurryStart.Text = "Label5"
        Me.lbl_SlurryStart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_SlurryEnd
        '
        Me.txt_SlurryEnd.AcceptsReturn = True
        Me.txt_SlurryEnd.BackColor = System.Drawing.SystemColors.Window
        Me.txt_SlurryEnd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_SlurryEnd.Dock = System.Windows.Forms.DockStyle.Left
        Me.txt_SlurryEnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_SlurryEnd.Location = New System.Drawing.Point(68, 0)
        Me.txt_SlurryEnd.MaxLength = 0
        Me.txt_SlurryEnd.Name = "txt_SlurryEnd"
        Me.txt_SlurryEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_SlurryEnd.Size = New System.Drawing.Size(68, 21)
        Me.txt_SlurryEnd.TabIndex = 8
        '
        'txt_SlurryStart
        '
        Me.txt_SlurryStart.AcceptsReturn = True
        Me.txt_SlurryStart.BackColor = System.Drawing.SystemColors.Window
        Me.txt_SlurryStart.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_SlurryStart.Dock = System.Windows.Forms.DockStyle.Left
        Me.txt_SlurryStart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_SlurryStart.Location = New System.Drawing.Point(0, 0)
        Me.txt_SlurryStart.MaxLength = 0
        Me.txt_SlurryStart.Name = "txt_SlurryStart"
        Me.txt_SlurryStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_SlurryStart.Size = New System.Drawing.Size(68, 21)
        Me.txt_SlurryStart.TabIndex = 5
        '
        'lbl_SlurryFlowParameter
        '
        Me.lbl_SlurryFlowParameter.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryFlowParameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryFlowParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryFlowParameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryFlowParameter.Location = New System.Drawing.Point(1, 23)
        Me.lbl_SlurryFlowParameter.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SlurryFlowParameter.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryFlowParameter.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryFlowParameter.Name = "lbl_SlurryFlowParameter"
        Me.lbl_SlurryFlowParameter.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryFlowParameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryFlowParameter.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryFlowParameter.TabIndex = 0
        Me.lbl_SlurryFlowParameter.Text = "Flow Parameter:"
        Me.lbl_SlurryFlowParameter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.cmb_SlurryXUnits)
        Me.Panel6.Controls.Add(Me.cmb_SlurryFlowParameter)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(151, 23)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel6.MaximumSize = New System.Drawing.Size(0, 21)
        Me.Panel6.MinimumSize = New System.Drawing.Size(0, 21)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(279, 21)
        Me.Panel6.TabIndex = 17
        '
        'cmb_SlurryXUnits
        '
        Me.cmb_SlurryXUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SlurryXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SlurryXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SlurryXUnits.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb_SlurryXUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SlurryXUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SlurryXUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SlurryXUnits.Location = New System.Drawing.Point(106, 0)
        Me.cmb_SlurryXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SlurryXUnits.Name = "cmb_SlurryXUnits"
        Me.cmb_SlurryXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SlurryXUnits.Size = New System.Drawing.Size(173, 22)
        Me.cmb_SlurryXUnits.TabIndex = 2
        '
        'cmb_SlurryFlowParameter
        '
        Me.cmb_SlurryFlowParameter.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SlurryFlowParameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SlurryFlowParameter.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmb_SlurryFlowParameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SlurryFlowParameter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SlurryFlowParameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SlurryFlowParameter.Location = New System.Drawing.Point(0, 0)
        Me.cmb_SlurryFlowParameter.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SlurryFlowParameter.Name = "cmb_SlurryFlowParameter"
        Me.cmb_SlurryFlowParameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SlurryFlowParameter.Size = New System.Drawing.Size(106, 21)
        Me.cmb_SlurryFlowParameter.TabIndex = 1
        '
        'lbl_SlurryPressureParameter
        '
        Me.lbl_SlurryPressureParameter.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryPressureParameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryPressureParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryPressureParameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryPressureParameter.Location = New System.Drawing.Point(1, 45)
        Me.lbl_SlurryPressureParameter.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SlurryPressureParameter.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryPressureParameter.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryPressureParameter.Name = "lbl_SlurryPressureParameter"
        Me.lbl_SlurryPressureParameter.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryPressureParameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryPressureParameter.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryPressureParameter.TabIndex = 4
        Me.lbl_SlurryPressureParameter.Text = "Pressure/Head Parameter:"
        Me.lbl_SlurryPressureParameter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.cmb_SlurryYUnits)
        Me.Panel7.Controls.Add(Me.cmb_SlurryPressureParameter)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(151, 45)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel7.MaximumSize = New System.Drawing.Size(0, 21)
        Me.Panel7.MinimumSize = New System.Drawing.Size(0, 21)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(279, 21)
        Me.Panel7.TabIndex = 18
        '
        'cmb_SlurryYUnits
        '
        Me.cmb_SlurryYUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SlurryYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SlurryYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SlurryYUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SlurryYUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SlurryYUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SlurryYUnits.Location = New System.Drawing.Point(106, 0)
        Me.cmb_SlurryYUnits.Margin = New System.Windows.Forms.Padding(1)
        Me.cmb_SlurryYUnits.Name = "cmb_SlurryYUnits"
        Me.cmb_SlurryYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SlurryYUnits.Size = New System.Drawing.Size(173, 21)
        Me.cmb_SlurryYUnits.TabIndex = 6
        '
        'cmb_SlurryPressureParameter
        '
        Me.cmb_SlurryPressureParameter.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SlurryPressureParameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SlurryPressureParameter.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmb_SlurryPressureParameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SlurryPressureParameter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SlurryPressureParameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SlurryPressureParameter.Location = New System.Drawing.Point(0, 0)
        Me.cmb_SlurryPressureParameter.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SlurryPressureParameter.Name = "cmb_SlurryPressureParameter"
        Me.cmb_SlurryPressureParameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SlurryPressureParameter.Size = New System.Drawing.Size(106, 21)
        Me.cmb_SlurryPressureParameter.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.tl_Slurry.SetColumnSpan(Me.Label5, 2)
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(1, 1)
        Me.Label5.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.Label5.MaximumSize = New System.Drawing.Size(0, 21)
        Me.Label5.MinimumSize = New System.Drawing.Size(0, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(4)
        Me.Label5.Size = New System.Drawing.Size(430, 21)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = " Slurry System Curve"
        '
        'lbl_SlurryInverseTime
        '
        Me.lbl_SlurryInverseTime.BackColor = System.Drawing.Color.White
        Me.lbl_SlurryInverseTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryInverseTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryInverseTime.Location = New System.Drawing.Point(40, 40)
        Me.lbl_SlurryInverseTime.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.lbl_SlurryInverseTime.Name = "lbl_SlurryInverseTime"
        Me.lbl_SlurryInverseTime.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.lbl_SlurryInverseTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryInverseTime.Size = New System.Drawing.Size(26, 21)
        Me.lbl_SlurryInverseTime.TabIndex = 3
        Me.lbl_SlurryInverseTime.Text = "-1"
        Me.lbl_SlurryInverseTime.Visible = False
        '
        'tab_Forces
        '
        Me.tab_Forces.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Window
        Me.tab_Forces.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_Forces.AutoScroll = True
        Me.tab_Forces.Controls.Add(Me.pnl_ForcesAll)
        Me.tab_Forces.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_Forces.Name = "tab_Forces"
        Me.tab_Forces.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_Forces.Size = New System.Drawing.Size(447, 582)
        Me.tab_Forces.Text = "&Forces"
        '
        'pnl_ForcesAll
        '
        Me.pnl_ForcesAll.AutoSize = True
        Me.pnl_ForcesAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnl_ForcesAll.Controls.Add(Me.tl_Forces)
        Me.pnl_ForcesAll.Controls.Add(Me.pnl_ForceGrid)
        Me.pnl_ForcesAll.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_ForcesAll.Location = New System.Drawing.Point(5, 5)
        Me.pnl_ForcesAll.Name = "pnl_ForcesAll"
        Me.pnl_ForcesAll.Padding = New System.Windows.Forms.Padding(3)
        Me.pnl_ForcesAll.Size = New System.Drawing.Size(437, 168)
        Me.pnl_ForcesAll.TabIndex = 236
        '
        'tl_Forces
        '
        Me.tl_Forces.AFTCellHeight = 20
        Me.tl_Forces.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_Forces.AFTColorRight = System.Drawing.Color.White
        Me.tl_Forces.AFTControlborder = 1
        Me.tl_Forces.AFTControlPadding = 4
        Me.tl_Forces.AFTHeightAdjust = 1
        Me.tl_Forces.AFTPerformLayout = True
        Me.tl_Forces.BackColor = System.Drawing.Color.DarkGray
        Me.tl_Forces.ColumnCount = 2
        Me.tl_Forces.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.tl_Forces.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 291.0!))
        Me.tl_Forces.Controls.Add(Me.Label2, 1, 0)
        Me.tl_Forces.Controls.Add(Me.cmb_YUnits_ForcesY2, 1, 4)
        Me.tl_Forces.Controls.Add(Me.lbl_ForcesSets, 0, 0)
        Me.tl_Forces.Controls.Add(Me.lbl_ForcesYUnitsY2, 0, 4)
        Me.tl_Forces.Controls.Add(Me.tl_ForcesTimes, 1, 8)
        Me.tl_Forces.Controls.Add(Me.lbl_ForcesTimes, 0, 8)
        Me.tl_Forces.Controls.Add(Me.pnl_ForceSelected, 1, 1)
        Me.tl_Forces.Controls.Add(Me.frm_TimeFrameForce, 1, 6)
        Me.tl_Forces.Controls.Add(Me.lbl_ForcesTimeFrame, 0, 6)
        Me.tl_Forces.Controls.Add(Me.pnl_Forces, 0, 1)
        Me.tl_Forces.Controls.Add(Me.pnl_ForceWarningsList, 1, 2)
        Me.tl_Forces.Controls.Add(Me.pnl_ForcesWarnings, 0, 2)
        Me.tl_Forces.Controls.Add(Me.cmb_YUnits_Forces, 1, 3)
        Me.tl_Forces.Controls.Add(Me.lbl_ForcesYUnits, 0, 3)
        Me.tl_Forces.Controls.Add(Me.pnl_ForceComponentsChk, 1, 9)
        Me.tl_Forces.Controls.Add(Me.lbl_ForcesXUnits, 0, 5)
        Me.tl_Forces.Controls.Add(Me.cmb_XUnits_Forces, 1, 5)
        Me.tl_Forces.Controls.Add(Me.Panel3, 0, 9)
        Me.tl_Forces.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_Forces.Location = New System.Drawing.Point(3, 164)
        Me.tl_Forces.Name = "tl_Forces"
        Me.tl_Forces.RowCount = 10
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Forces.Size = New System.Drawing.Size(431, 1)
        Me.tl_Forces.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(141, 1)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Label2.MinimumSize = New System.Drawing.Size(21, 21)
    End Sub

End Class
