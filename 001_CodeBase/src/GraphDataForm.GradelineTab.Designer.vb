Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GraphDataForm))
        '
        'chk_ProfileSteadyState
        '
        Me.chk_ProfileSteadyState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_ProfileSteadyState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_ProfileSteadyState.Location = New System.Drawing.Point(157, 308)
        Me.chk_ProfileSteadyState.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_ProfileSteadyState.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_ProfileSteadyState.Name = "chk_ProfileSteadyState"
        Me.chk_ProfileSteadyState.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_ProfileSteadyState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_ProfileSteadyState.Size = New System.Drawing.Size(273, 21)
        Me.chk_ProfileSteadyState.TabIndex = 298
        Me.chk_ProfileSteadyState.Text = "Cross-Plot"
        Me.chk_ProfileSteadyState.UseVisualStyleBackColor = False
        Me.chk_ProfileSteadyState.Visible = False
        '
        'lbl_ProfileDesignAlert
        '
        Me.lbl_ProfileDesignAlert.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileDesignAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileDesignAlert.Location = New System.Drawing.Point(1, 330)
        Me.lbl_ProfileDesignAlert.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_ProfileDesignAlert.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileDesignAlert.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileDesignAlert.Name = "lbl_ProfileDesignAlert"
        Me.lbl_ProfileDesignAlert.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileDesignAlert.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileDesignAlert.TabIndex = 8
        Me.lbl_ProfileDesignAlert.Text = "Design Alert:"
        Me.lbl_ProfileDesignAlert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_ProfileDesignAlert.Visible = False
        '
        'chk_ProfileDesignAlerts
        '
        Me.chk_ProfileDesignAlerts.BackColor = System.Drawing.Color.White
        Me.chk_ProfileDesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_ProfileDesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_ProfileDesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_ProfileDesignAlerts.Location = New System.Drawing.Point(157, 330)
        Me.chk_ProfileDesignAlerts.Margin = New System.Windows.Forms.Padding(1)
        Me.chk_ProfileDesignAlerts.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_ProfileDesignAlerts.Name = "chk_ProfileDesignAlerts"
        Me.chk_ProfileDesignAlerts.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_ProfileDesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_ProfileDesignAlerts.Size = New System.Drawing.Size(273, 21)
        Me.chk_ProfileDesignAlerts.TabIndex = 215
        Me.chk_ProfileDesignAlerts.Text = "Cross-Plot"
        Me.chk_ProfileDesignAlerts.UseVisualStyleBackColor = False
        Me.chk_ProfileDesignAlerts.Visible = False
        '
        'tab_Gradeline
        '
        Me.tab_Gradeline.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Window
        Me.tab_Gradeline.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_Gradeline.AutoScroll = True
        Me.tab_Gradeline.Controls.Add(Me.pnl_Gradeline)
        Me.tab_Gradeline.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_Gradeline.Name = "tab_Gradeline"
        Me.tab_Gradeline.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_Gradeline.Size = New System.Drawing.Size(447, 582)
        Me.tab_Gradeline.Text = "&Gradeline"
        '
        'pnl_Gradeline
        '
        Me.pnl_Gradeline.AutoSize = True
        Me.pnl_Gradeline.Controls.Add(Me.tl_Gradeline)
        Me.pnl_Gradeline.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Gradeline.Location = New System.Drawing.Point(5, 5)
        Me.pnl_Gradeline.Name = "pnl_Gradeline"
        Me.pnl_Gradeline.Padding = New System.Windows.Forms.Padding(3)
        Me.pnl_Gradeline.Size = New System.Drawing.Size(437, 7)
        Me.pnl_Gradeline.TabIndex = 301
        '
        'tl_Gradeline
        '
        Me.tl_Gradeline.AFTCellHeight = 20
        Me.tl_Gradeline.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_Gradeline.AFTColorRight = System.Drawing.Color.White
        Me.tl_Gradeline.AFTControlborder = 1
        Me.tl_Gradeline.AFTControlPadding = 4
        Me.tl_Gradeline.AFTHeightAdjust = 1
        Me.tl_Gradeline.AFTPerformLayout = True
        Me.tl_Gradeline.BackColor = System.Drawing.Color.DarkGray
        Me.tl_Gradeline.ColumnCount = 2
        Me.tl_Gradeline.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 152.0!))
        Me.tl_Gradeline.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 279.0!))
        Me.tl_Gradeline.Controls.Add(Me.cmb_GradelineAnimationTimeUnits, 1, 8)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineAnimationTimeUnits, 0, 8)
        Me.tl_Gradeline.Controls.Add(Me.pnl_GradelineMaxMin, 1, 6)
        Me.tl_Gradeline.Controls.Add(Me.pnl_GradelineAnimate, 1, 7)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineSteadyState, 0, 9)
        Me.tl_Gradeline.Controls.Add(Me.chk_GradelineSteadyState, 1, 9)
        Me.tl_Gradeline.Controls.Add(Me.pnl_GradelineParameters, 1, 3)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelinePathType, 0, 0)
        Me.tl_Gradeline.Controls.Add(Me.pnl_GradelinePipesDDRight, 1, 1)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineMaxMin, 0, 6)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineAnimate, 0, 7)
        Me.tl_Gradeline.Controls.Add(Me.cmb_GradelinePathType, 1, 0)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineParametersDDLeft, 0, 3)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineDesignAlert, 0, 10)
        Me.tl_Gradeline.Controls.Add(Me.chk_GradelineDesignAlerts, 1, 10)
        Me.tl_Gradeline.Controls.Add(Me.pnl_GradelinePipes, 0, 1)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineXUnits, 0, 5)
        Me.tl_Gradeline.Controls.Add(Me.cmb_GradelineXUnits, 1, 5)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineYUnits, 0, 4)
        Me.tl_Gradeline.Controls.Add(Me.cmb_GradelineYUnits, 1, 4)
        Me.tl_Gradeline.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_Gradeline.Location = New System.Drawing.Point(3, 3)
        Me.tl_Gradeline.Name = "tl_Gradeline"
        Me.tl_Gradeline.RowCount = 11
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tl_Gradeline.Size = New System.Drawing.Size(431, 1)
        Me.tl_Gradeline.TabIndex = 300
        '
        'cmb_GradelineAnimationTimeUnits
        '
        Me.cmb_GradelineAnimationTimeUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_GradelineAnimationTimeUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_GradelineAnimationTimeUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_GradelineAnimationTimeUnits.FormattingEnabled = True
        Me.cmb_GradelineAnimationTimeUnits.Items.AddRange(New Object() {"None", "Maximum and Minimum", "Maximum", "Minimum"})
        Me.cmb_GradelineAnimationTimeUnits.Location = New System.Drawing.Point(153, 303)
        Me.cmb_GradelineAnimationTimeUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_GradelineAnimationTimeUnits.Name = "cmb_GradelineAnimationTimeUnits"
        Me.cmb_GradelineAnimationTimeUnits.Size = New System.Drawing.Size(277, 21)
        Me.cmb_GradelineAnimationTimeUnits.TabIndex = 306
        '
        'lbl_GradelineAnimationTimeUnits
        '
        Me.lbl_GradelineAnimationTimeUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineAnimationTimeUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_GradelineAnimationTimeUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineAnimationTimeUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_GradelineAnimationTimeUnits.Location = New System.Drawing.Point(1, 303)
        Me.lbl_GradelineAnimationTimeUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelineAnimationTimeUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineAnimationTimeUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineAnimationTimeUnits.Name = "lbl_GradelineAnimationTimeUnits"
        Me.lbl_GradelineAnimationTimeUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineAnimationTimeUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_GradelineAnimationTimeUnits.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelineAnimationTimeUnits.TabIndex = 307
        Me.lbl_GradelineAnimationTimeUnits.Text = "Animation Time Units:"
        Me.lbl_GradelineAnimationTimeUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl_GradelineMaxMin
        '
        Me.pnl_GradelineMaxMin.BackColor = System.Drawing.Color.White
        Me.pnl_GradelineMaxMin.Controls.Add(Me.chk_GradelineMin)
        Me.pnl_GradelineMaxMin.Controls.Add(Me.chk_GradelineMax)
        Me.pnl_GradelineMaxMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_GradelineMaxMin.Location = New System.Drawing.Point(153, 259)
        Me.pnl_GradelineMaxMin.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_GradelineMaxMin.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_GradelineMaxMin.MinimumSize = New System.Drawing.Size(21, 0)
        Me.pnl_GradelineMaxMin.Name = "pnl_GradelineMaxMin"
        Me.pnl_GradelineMaxMin.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.pnl_GradelineMaxMin.Size = New System.Drawing.Size(277, 21)
        Me.pnl_GradelineMaxMin.TabIndex = 306
        '
        'chk_GradelineMin
        '
        Me.chk_GradelineMin.BackColor = System.Drawing.Color.White
        Me.chk_GradelineMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_GradelineMin.Dock = System.Windows.Forms.DockStyle.Left
        Me.chk_GradelineMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_GradelineMin.Location = New System.Drawing.Point(74, 0)
        Me.chk_GradelineMin.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_GradelineMin.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_GradelineMin.Name = "chk_GradelineMin"
        Me.chk_GradelineMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_GradelineMin.Size = New System.Drawing.Size(68, 21)
        Me.chk_GradelineMin.TabIndex = 302
        Me.chk_GradelineMin.Tag = ""
        Me.chk_GradelineMin.Text = "Minimum"
        Me.chk_GradelineMin.UseVisualStyleBackColor = False
        '
        'chk_GradelineMax
        '
        Me.chk_GradelineMax.AutoSize = True
        Me.chk_GradelineMax.BackColor = System.Drawing.Color.White
        Me.chk_GradelineMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_GradelineMax.Dock = System.Windows.Forms.DockStyle.Left
        Me.chk_GradelineMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_GradelineMax.Location = New System.Drawing.Point(4, 0)
        Me.chk_GradelineMax.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_GradelineMax.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_GradelineMax.Name = "chk_GradelineMax"
        Me.chk_GradelineMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_GradelineMax.Size = New System.Drawing.Size(70, 21)
        Me.chk_GradelineMax.TabIndex = 303
        Me.chk_GradelineMax.Tag = ""
        Me.chk_GradelineMax.Text = "Maximum"
        Me.chk_GradelineMax.UseVisualStyleBackColor = False
        '
        'pnl_GradelineAnimate
        '
        Me.pnl_GradelineAnimate.BackColor = System.Drawing.Color.White
        Me.pnl_GradelineAnimate.Controls.Add(Me.OPT_GradelineAnimateSolver)
        Me.pnl_GradelineAnimate.Controls.Add(Me.OPT_GradelineAnimateOutput)
        Me.pnl_GradelineAnimate.Controls.Add(Me.OPT_GradelineAnimateNone)
        Me.pnl_GradelineAnimate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_GradelineAnimate.Location = New System.Drawing.Point(153, 281)
        Me.pnl_GradelineAnimate.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_GradelineAnimate.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_GradelineAnimate.MinimumSize = New System.Drawing.Size(21, 0)
        Me.pnl_GradelineAnimate.Name = "pnl_GradelineAnimate"
        Me.pnl_GradelineAnimate.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.pnl_GradelineAnimate.Size = New System.Drawing.Size(277, 21)
        Me.pnl_GradelineAnimate.TabIndex = 305
        '
        'OPT_GradelineAnimateSolver
        '
        Me.OPT_GradelineAnimateSolver.AutoSize = True
        Me.OPT_GradelineAnimateSolver.Dock = System.Windows.Forms.DockStyle.Left
        Me.OPT_GradelineAnimateSolver.Location = New System.Drawing.Point(113, 0)
        Me.OPT_GradelineAnimateSolver.Name = "OPT_GradelineAnimateSolver"
        Me.OPT_GradelineAnimateSolver.Size = New System.Drawing.Size(55, 21)
        Me.OPT_GradelineAnimateSolver.TabIndex = 2
        Me.OPT_GradelineAnimateSolver.Text = "Solver"
        Me.OPT_GradelineAnimateSolver.UseVisualStyleBackColor = True
        '
        'OPT_GradelineAnimateOutput
        '
        Me.OPT_GradelineAnimateOutput.AutoSize = True
        Me.OPT_GradelineAnimateOutput.Dock = System.Windows.Forms.DockStyle.Left
        Me.OPT_GradelineAnimateOutput.Location = New System.Drawing.Point(54, 0)
        Me.OPT_GradelineAnimateOutput.Name = "OPT_GradelineAnimateOutput"
        Me.OPT_GradelineAnimateOutput.Size = New System.Drawing.Size(59, 21)
        Me.OPT_GradelineAnimateOutput.TabIndex = 1
        Me.OPT_GradelineAnimateOutput.Text = "Output"
        Me.OPT_GradelineAnimateOutput.UseVisualStyleBackColor = True
        '
        'OPT_GradelineAnimateNone
        '
        Me.OPT_GradelineAnimateNone.AutoSize = True
        Me.OPT_GradelineAnimateNone.Checked = True
        Me.OPT_GradelineAnimateNone.Dock = System.Windows.Forms.DockStyle.Left
        Me.OPT_GradelineAnimateNone.Location = New System.Drawing.Point(4, 0)
        Me.OPT_GradelineAnimateNone.Name = "OPT_GradelineAnimateNone"
        Me.OPT_GradelineAnimateNone.Size = New System.Drawing.Size(50, 21)
        Me.OPT_GradelineAnimateNone.TabIndex = 0
        Me.OPT_GradelineAnimateNone.TabStop = True
        Me.OPT_GradelineAnimateNone.Text = "None"
        Me.OPT_GradelineAnimateNone.UseVisualStyleBackColor = True
        '
        'lbl_GradelineSteadyState
        '
        Me.lbl_GradelineSteadyState.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineSteadyState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineSteadyState.Location = New System.Drawing.Point(1, 325)
        Me.lbl_GradelineSteadyState.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelineSteadyState.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineSteadyState.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineSteadyState.Name = "lbl_GradelineSteadyState"
        Me.lbl_GradelineSteadyState.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineSteadyState.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelineSteadyState.TabIndex = 304
        Me.lbl_GradelineSteadyState.Text = "Steady-State:"
        Me.lbl_GradelineSteadyState.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chk_GradelineSteadyState
        '
        Me.chk_GradelineSteadyState.BackColor = System.Drawing.Color.White
        Me.chk_GradelineSteadyState.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_GradelineSteadyState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_GradelineSteadyState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_GradelineSteadyState.Location = New System.Drawing.Point(153, 325)
        Me.chk_GradelineSteadyState.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_GradelineSteadyState.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_GradelineSteadyState.Name = "chk_GradelineSteadyState"
        Me.chk_GradelineSteadyState.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_GradelineSteadyState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_GradelineSteadyState.Size = New System.Drawing.Size(277, 21)
        Me.chk_GradelineSteadyState.TabIndex = 271
        Me.chk_GradelineSteadyState.Tag = ""
        Me.chk_GradelineSteadyState.Text = "Cross-Plot"
        Me.chk_GradelineSteadyState.UseVisualStyleBackColor = False
        '
        'pnl_GradelineParameters
        '
        Me.pnl_GradelineParameters.BackColor = System.Drawing.Color.White
        Me.pnl_GradelineParameters.Controls.Add(Me.chklst_GradelineParameters)
        Me.pnl_GradelineParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_GradelineParameters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnl_GradelineParameters.Location = New System.Drawing.Point(153, 154)
        Me.pnl_GradelineParameters.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_GradelineParameters.Name = "pnl_GradelineParameters"
        Me.pnl_GradelineParameters.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_GradelineParameters.Size = New System.Drawing.Size(277, 60)
        Me.pnl_GradelineParameters.TabIndex = 273
        '
        'chklst_GradelineParameters
        '
        Me.chklst_GradelineParameters.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_GradelineParameters.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_GradelineParameters.CheckOnClick = True
        Me.chklst_GradelineParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_GradelineParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklst_GradelineParameters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_GradelineParameters.IntegralHeight = False
        Me.chklst_GradelineParameters.Items.AddRange(New Object() {"lp[l", "lp[l[p", "lp[l[pl"})
        Me.chklst_GradelineParameters.Location = New System.Drawing.Point(4, 4)
        Me.chklst_GradelineParameters.Name = "chklst_GradelineParameters"
        Me.chklst_GradelineParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_GradelineParameters.SelectedIndexLast = 0
        Me.chklst_GradelineParameters.Size = New System.Drawing.Size(269, 52)
        Me.chklst_GradelineParameters.Sorted = True
        Me.chklst_GradelineParameters.TabIndex = 195
        '
        'lbl_GradelinePathType
        '
        Me.lbl_GradelinePathType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_GradelinePathType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelinePathType.Location = New System.Drawing.Point(1, 1)
        Me.lbl_GradelinePathType.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelinePathType.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelinePathType.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelinePathType.Name = "lbl_GradelinePathType"
        Me.lbl_GradelinePathType.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelinePathType.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelinePathType.TabIndex = 223
        Me.lbl_GradelinePathType.Text = "Select Pipes:"
        Me.lbl_GradelinePathType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_GradelinePipesDDRight
        '
        Me.pnl_GradelinePipesDDRight.BackColor = System.Drawing.Color.White
        Me.pnl_GradelinePipesDDRight.Controls.Add(Me.GRD_GradelinePipes)
        Me.pnl_GradelinePipesDDRight.Controls.Add(Me.chklst_GradelinePipes)
        Me.pnl_GradelinePipesDDRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_GradelinePipesDDRight.Location = New System.Drawing.Point(153, 23)
        Me.pnl_GradelinePipesDDRight.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_GradelinePipesDDRight.Name = "pnl_GradelinePipesDDRight"
        Me.pnl_GradelinePipesDDRight.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_GradelinePipesDDRight.Size = New System.Drawing.Size(277, 130)
        Me.pnl_GradelinePipesDDRight.TabIndex = 10
        '
        'GRD_GradelinePipes
        '
        Me.GRD_GradelinePipes.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.GRD_GradelinePipes.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.GRD_GradelinePipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_GradelinePipes.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_GradelinePipes.EditOptions = C1.Win.C1FlexGrid.EditFlags.All
        Me.GRD_GradelinePipes.ExtendLastCol = True
        Me.GRD_GradelinePipes.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_GradelinePipes.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_GradelinePipes.Location = New System.Drawing.Point(4, 4)
        Me.GRD_GradelinePipes.Name = "GRD_GradelinePipes"
        Me.GRD_GradelinePipes.NodeClosedPicture = Nothing
        Me.GRD_GradelinePipes.NodeOpenPicture = Nothing
        Me.GRD_GradelinePipes.OutlineCol = -1
        Me.GRD_GradelinePipes.Size = New System.Drawing.Size(269, 122)
        Me.GRD_GradelinePipes.StyleInfo = resources.GetString("GRD_GradelinePipes.StyleInfo")
        Me.GRD_GradelinePipes.TabIndex = 206
        Me.GRD_GradelinePipes.TreeColor = System.Drawing.Color.DarkGray
        '
        'chklst_GradelinePipes
        '
        Me.chklst_GradelinePipes.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_GradelinePipes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_GradelinePipes.CheckOnClick = True
        Me.chklst_GradelinePipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_GradelinePipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklst_GradelinePipes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_GradelinePipes.HorizontalScrollbar = True
        Me.chklst_GradelinePipes.IntegralHeight = False
        Me.chklst_GradelinePipes.Location = New System.Drawing.Point(4, 4)
        Me.chklst_GradelinePipes.Margin = New System.Windows.Forms.Padding(1)
        Me.chklst_GradelinePipes.Name = "chklst_GradelinePipes"
        Me.chklst_GradelinePipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_GradelinePipes.SelectedIndexLast = 0
        Me.chklst_GradelinePipes.Size = New System.Drawing.Size(269, 122)
        Me.chklst_GradelinePipes.TabIndex = 0
        '
        'lbl_GradelineMaxMin
        '
        Me.lbl_GradelineMaxMin.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineMaxMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineMaxMin.Location = New System.Drawing.Point(1, 259)
        Me.lbl_GradelineMaxMin.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelineMaxMin.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineMaxMin.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineMaxMin.Name = "lbl_GradelineMaxMin"
        Me.lbl_GradelineMaxMin.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineMaxMin.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelineMaxMin.TabIndex = 2
        Me.lbl_GradelineMaxMin.Text = "Maximum/Minimum:"
        Me.lbl_GradelineMaxMin.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_GradelineAnimate
        '
        Me.lbl_GradelineAnimate.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineAnimate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineAnimate.Location = New System.Drawing.Point(1, 281)
        Me.lbl_GradelineAnimate.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelineAnimate.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineAnimate.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineAnimate.Name = "lbl_GradelineAnimate"
        Me.lbl_GradelineAnimate.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineAnimate.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelineAnimate.TabIndex = 12
        Me.lbl_GradelineAnimate.Text = "Animate Using:"
        Me.lbl_GradelineAnimate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmb_GradelinePathType
        '
        Me.cmb_GradelinePathType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.cmb_GradelinePathType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_GradelinePathType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_GradelinePathType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_GradelinePathType.FormattingEnabled = True
        Me.cmb_GradelinePathType.Items.AddRange(New Object() {"Plot Single Path", "Plot Multiple Paths Using Groups"})
        Me.cmb_GradelinePathType.Location = New System.Drawing.Point(153, 1)
        Me.cmb_GradelinePathType.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_GradelinePathType.Name = "cmb_GradelinePathType"
        Me.cmb_GradelinePathType.Size = New System.Drawing.Size(277, 21)
        Me.cmb_GradelinePathType.TabIndex = 300
        '
        'lbl_GradelineParametersDDLeft
        '
        Me.lbl_GradelineParametersDDLeft.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineParametersDDLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineParametersDDLeft.Location = New System.Drawing.Point(1, 154)
        Me.lbl_GradelineParametersDDLeft.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelineParametersDDLeft.Name = "lbl_GradelineParametersDDLeft"
        Me.lbl_GradelineParametersDDLeft.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineParametersDDLeft.Size = New System.Drawing.Size(151, 60)
        Me.lbl_GradelineParametersDDLeft.TabIndex = 303
        Me.lbl_GradelineParametersDDLeft.Text = "Parameters:"
        Me.lbl_GradelineParametersDDLeft.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_GradelineDesignAlert
        '
        Me.lbl_GradelineDesignAlert.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineDesignAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineDesignAlert.Location = New System.Drawing.Point(1, 347)
        Me.lbl_GradelineDesignAlert.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_GradelineDesignAlert.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineDesignAlert.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineDesignAlert.Name = "lbl_GradelineDesignAlert"
        Me.lbl_GradelineDesignAlert.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineDesignAlert.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelineDesignAlert.TabIndex = 8
        Me.lbl_GradelineDesignAlert.Text = "Desig&n Alert:"
        Me.lbl_GradelineDesignAlert.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chk_GradelineDesignAlerts
        '
        Me.chk_GradelineDesignAlerts.BackColor = System.Drawing.Color.White
        Me.chk_GradelineDesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_GradelineDesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_GradelineDesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_GradelineDesignAlerts.Location = New System.Drawing.Point(153, 347)
        Me.chk_GradelineDesignAlerts.Margin = New System.Windows.Forms.Padding(1)
        Me.chk_GradelineDesignAlerts.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_GradelineDesignAlerts.Name = "chk_GradelineDesignAlerts"
        Me.chk_GradelineDesignAlerts.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_GradelineDesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_GradelineDesignAlerts.Size = New System.Drawing.Size(277, 21)
        Me.chk_GradelineDesignAlerts.TabIndex = 196
        Me.chk_GradelineDesignAlerts.Text = "&Cross-Plot"
        Me.chk_GradelineDesignAlerts.UseVisualStyleBackColor = False
        '
        'pnl_GradelinePipes
        '
        Me.pnl_GradelinePipes.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_GradelinePipes.Controls.Add(Me.pnl_GradelinePipesCommands)
        Me.pnl_GradelinePipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_GradelinePipes.Location = New System.Drawing.Point(1, 23)
        Me.pnl_GradelinePipes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_GradelinePipes.Name = "pnl_GradelinePipes"
        Me.pnl_GradelinePipes.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_GradelinePipes.Size = New System.Drawing.Size(151, 130)
        Me.pnl_GradelinePipes.TabIndex = 305
        '
        'pnl_GradelinePipesCommands
        '
        Me.pnl_GradelinePipesCommands.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_GradelinePipesCommands.Controls.Add(Me.btn_GradelineSelectList_Special)
        Me.pnl_GradelinePipesCommands.Controls.Add(Me.btn_GradelineSelectList_Workspace)
        Me.pnl_GradelinePipesCommands.Controls.Add(Me.btn_GradelineSelectList_Invert)
        Me.pnl_GradelinePipesCommands.Controls.Add(Me.btn_GradelineSelectList_None)
        Me.pnl_GradelinePipesCommands.Controls.Add(Me.btn_GradelineSelectList_All)
        Me.pnl_GradelinePipesCommands.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl_GradelinePipesCommands.Location = New System.Drawing.Point(77, 4)
        Me.pnl_GradelinePipesCommands.Margin = New System.Windows.Forms.Padding(1)
        Me.pnl_GradelinePipesCommands.Name = "pnl_GradelinePipesCommands"
        Me.pnl_GradelinePipesCommands.Size = New System.Drawing.Size(70, 122)
        Me.pnl_GradelinePipesCommands.TabIndex = 221
        '
        'btn_GradelineSelectList_Special
        '
        Me.btn_GradelineSelectList_Special.AutoSize = True
        Me.btn_GradelineSelectList_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_GradelineSelectList_Special.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_GradelineSelectList_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_GradelineSelectList_Special.Location = New System.Drawing.Point(0, 92)
        Me.btn_GradelineSelectList_Special.MaximumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Special.MinimumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Special.Name = "btn_GradelineSelectList_Special"
        Me.btn_GradelineSelectList_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_GradelineSelectList_Special.Size = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Special.TabIndex = 192
        Me.btn_GradelineSelectList_Special.Text = "Special..."
        Me.btn_GradelineSelectList_Special.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_GradelineSelectList_Special, "Select Special")
        Me.btn_GradelineSelectList_Special.UseVisualStyleBackColor = False
        '
        'btn_GradelineSelectList_Workspace
        '
        Me.btn_GradelineSelectList_Workspace.AutoSize = True
        Me.btn_GradelineSelectList_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_GradelineSelectList_Workspace.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_GradelineSelectList_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_GradelineSelectList_Workspace.Location = New System.Drawing.Point(0, 69)
        Me.btn_GradelineSelectList_Workspace.MaximumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Workspace.MinimumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Workspace.Name = "btn_GradelineSelectList_Workspace"
        Me.btn_GradelineSelectList_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_GradelineSelectList_Workspace.Size = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Workspace.TabIndex = 194
        Me.btn_GradelineSelectList_Workspace.Text = "Workspace"
        Me.btn_GradelineSelectList_Workspace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_GradelineSelectList_Workspace, "Select Pipes selected on Workspace")
        Me.btn_GradelineSelectList_Workspace.UseVisualStyleBackColor = False
        '
        'btn_GradelineSelectList_Invert
        '
        Me.btn_GradelineSelectList_Invert.AutoSize = True
        Me.btn_GradelineSelectList_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_GradelineSelectList_Invert.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_GradelineSelectList_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_GradelineSelectList_Invert.Location = New System.Drawing.Point(0, 46)
        Me.btn_GradelineSelectList_Invert.MaximumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Invert.MinimumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Invert.Name = "btn_GradelineSelectList_Invert"
        Me.btn_GradelineSelectList_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_GradelineSelectList_Invert.Size = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Invert.TabIndex = 193
        Me.btn_GradelineSelectList_Invert.Text = "Invert"
        Me.btn_GradelineSelectList_Invert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_GradelineSelectList_Invert, "Invert Selection")
        Me.btn_GradelineSelectList_Invert.UseVisualStyleBackColor = False
        '
        'btn_GradelineSelectList_None
        '
        Me.btn_GradelineSelectList_None.AutoSize = True
        Me.btn_GradelineSelectList_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_GradelineSelectList_None.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_GradelineSelectList_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_GradelineSelectList_None.Location = New System.Drawing.Point(0, 23)
        Me.btn_GradelineSelectList_None.MaximumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_None.MinimumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_None.Name = "btn_GradelineSelectList_None"
        Me.btn_GradelineSelectList_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_GradelineSelectList_None.Size = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_None.TabIndex = 190
        Me.btn_GradelineSelectList_None.Text = "&None"
        Me.btn_GradelineSelectList_None.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_GradelineSelectList_None, "Select None")
        Me.btn_GradelineSelectList_None.UseVisualStyleBackColor = False
        '
        'btn_GradelineSelectList_All
        '
        Me.btn_GradelineSelectList_All.AutoSize = True
        Me.btn_GradelineSelectList_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_GradelineSelectList_All.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_GradelineSelectList_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_GradelineSelectList_All.Location = New System.Drawing.Point(0, 0)
        Me.btn_GradelineSelectList_All.MaximumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_All.MinimumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_All.Name = "btn_GradelineSelectList_All"
        Me.btn_GradelineSelectList_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_GradelineSelectList_All.Size = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_All.TabIndex = 191
        Me.btn_GradelineSelectList_All.Text = "&All"
        Me.btn_GradelineSelectList_All.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_GradelineSelectList_All, "Select All")
        Me.btn_GradelineSelectList_All.UseVisualStyleBackColor = False
        '
        'lbl_GradelineXUnits
        '
        Me.lbl_GradelineXUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_GradelineXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineXUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_GradelineXUnits.Location = New System.Drawing.Point(1, 237)
        Me.lbl_GradelineXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelineXUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineXUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineXUnits.Name = "lbl_GradelineXUnits"
        Me.lbl_GradelineXUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_GradelineXUnits.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelineXUnits.TabIndex = 200
        Me.lbl_GradelineXUnits.Text = "&X Axis Units:"
        Me.lbl_GradelineXUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmb_GradelineXUnits
        '
        Me.cmb_GradelineXUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_GradelineXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_GradelineXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_GradelineXUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_GradelineXUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_GradelineXUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_GradelineXUnits.Location = New System.Drawing.Point(153, 237)
        Me.cmb_GradelineXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_GradelineXUnits.Name = "cmb_GradelineXUnits"
        Me.cmb_GradelineXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_GradelineXUnits.Size = New System.Drawing.Size(277, 21)
        Me.cmb_GradelineXUnits.TabIndex = 186
        '
        'lbl_GradelineYUnits
        '
        Me.lbl_GradelineYUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_GradelineYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineYUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_GradelineYUnits.Location = New System.Drawing.Point(1, 215)
        Me.lbl_GradelineYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelineYUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineYUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineYUnits.Name = "lbl_GradelineYUnits"
        Me.lbl_GradelineYUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_GradelineYUnits.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelineYUnits.TabIndex = 199
        Me.lbl_GradelineYUnits.Text = "&Y Axis Units:"
        Me.lbl_GradelineYUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmb_GradelineYUnits
        '
        Me.cmb_GradelineYUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_GradelineYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_GradelineYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_GradelineYUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_GradelineYUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_GradelineYUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_GradelineYUnits.Location = New System.Drawing.Point(153, 215)
        Me.cmb_GradelineYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_GradelineYUnits.Name = "cmb_GradelineYUnits"
        Me.cmb_GradelineYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_GradelineYUnits.Size = New System.Drawing.Size(277, 21)
        Me.cmb_GradelineYUnits.TabIndex = 185
        '
        'tab_Solutions
        '
        Me.tab_Solutions.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Window
        Me.tab_Solutions.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_Solutions.AutoScroll = True
        Me.tab_Solutions.Controls.Add(Me.pnl_Solutions)
        Me.tab_Solutions.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_Solutions.Name = "tab_Solutions"
        Me.tab_Solutions.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_Solutions.Size = New System.Drawing.Size(447, 582)
        Me.tab_Solutions.Text = "S&olutions"
        '
        'pnl_Solutions
        '
        Me.pnl_Solutions.AutoSize = True
        Me.pnl_Solutions.Controls.Add(Me.tl_Solutions)
        Me.pnl_Solutions.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Solutions.Location = New System.Drawing.Point(5, 5)
        Me.pnl_Solutions.Name = "pnl_Solutions"
        Me.pnl_Solutions.Padding = New System.Windows.Forms.Padding(3)
        Me.pnl_Solutions.Size = New System.Drawing.Size(437, 7)
        Me.pnl_Solutions.TabIndex = 303
        '
        'tl_Solutions
        '
        Me.tl_Solutions.AFTCellHeight = 20
        Me.tl_Solutions.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_Solutions.AFTColorRight = System.Drawing.Color.White
        Me.tl_Solutions.AFTControlborder = 1
        Me.tl_Solutions.AFTControlPadding = 4
        Me.tl_Solutions.AFTHeightAdjust = 1
        Me.tl_Solutions.AFTPerformLayout = True
        Me.tl_Solutions.BackColor = System.Drawing.Color.DarkGray
        Me.tl_Solutions.ColumnCount = 2
        Me.tl_Solutions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.tl_Solutions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 323.0!))
        Me.tl_Solutions.Controls.Add(Me.cmb_SolutionsParameter, 1, 2)
        Me.tl_Solutions.Controls.Add(Me.lbl_SolutionsPipesOrJunctions, 0, 0)
        Me.tl_Solutions.Controls.Add(Me.pnl_SolutionsComponentsDDRight, 1, 1)
        Me.tl_Solutions.Controls.Add(Me.cmb_SolutionsComponentsFilter, 1, 0)
        Me.tl_Solutions.Controls.Add(Me.pnl_SolutionsParametersSelectedDDRight, 1, 3)
        Me.tl_Solutions.Controls.Add(Me.lbl_SolutionsParameterFilter, 0, 2)
        Me.tl_Solutions.Controls.Add(Me.pnl_SolutionsPipes, 0, 1)
        Me.tl_Solutions.Controls.Add(Me.cmb_SolutionsXUnits, 1, 5)
        Me.tl_Solutions.Controls.Add(Me.lbl_SolutionsXUnits, 0, 5)
        Me.tl_Solutions.Controls.Add(Me.cmb_SolutionsYUnits, 1, 4)
        Me.tl_Solutions.Controls.Add(Me.lbl_SolutionsYUnits, 0, 4)
        Me.tl_Solutions.Controls.Add(Me.pnl_SolutionsParameter, 0, 3)
        Me.tl_Solutions.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_Solutions.Location = New System.Drawing.Point(3, 3)
        Me.tl_Solutions.Name = "tl_Solutions"
        Me.tl_Solutions.RowCount = 6
        Me.tl_Solutions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Solutions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Solutions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Solutions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Solutions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Solutions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Solutions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tl_Solutions.Size = New System.Drawing.Size(431, 1)
        Me.tl_Solutions.TabIndex = 302
        '
        'cmb_SolutionsParameter
        '
        Me.cmb_SolutionsParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SolutionsParameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SolutionsParameter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SolutionsParameter.FormattingEnabled = True
        Me.cmb_SolutionsParameter.Items.AddRange(New Object() {"Output Control Parameters", "All Available Parameters"})
        Me.cmb_SolutionsParameter.Location = New System.Drawing.Point(109, 162)
        Me.cmb_SolutionsParameter.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SolutionsParameter.Name = "cmb_SolutionsParameter"
        Me.cmb_SolutionsParameter.Size = New System.Drawing.Size(321, 21)
        Me.cmb_SolutionsParameter.TabIndex = 304
        '
        'lbl_SolutionsPipesOrJunctions
        '
        Me.lbl_SolutionsPipesOrJunctions.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_SolutionsPipesOrJunctions.Dock = System.Windows.Forms.DockStyle.Fill
    End Sub

End Class
