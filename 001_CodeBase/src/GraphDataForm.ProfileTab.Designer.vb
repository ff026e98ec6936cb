Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GraphDataForm))
        '
        'lst_TransientJunctionsSelect
        '
        Me.lst_TransientJunctionsSelect.TabIndex = 0
        '
        'pnl_TransientJunctionsBtns
        '
        Me.pnl_TransientJunctionsBtns.BackColor = System.Drawing.Color.White
        Me.pnl_TransientJunctionsBtns.Controls.Add(Me.btn_TransientJunctionsClearJunctions)
        Me.pnl_TransientJunctionsBtns.Controls.Add(Me.btn_TransientJunctionsRemoveJunction)
        Me.pnl_TransientJunctionsBtns.Controls.Add(Me.btn_TransientJunctionsAddJunction)
        Me.pnl_TransientJunctionsBtns.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl_TransientJunctionsBtns.Location = New System.Drawing.Point(166, 4)
        Me.pnl_TransientJunctionsBtns.Name = "pnl_TransientJunctionsBtns"
        Me.pnl_TransientJunctionsBtns.Padding = New System.Windows.Forms.Padding(4, 20, 0, 0)
        Me.pnl_TransientJunctionsBtns.Size = New System.Drawing.Size(35, 142)
        Me.pnl_TransientJunctionsBtns.TabIndex = 4
        '
        'btn_TransientJunctionsClearJunctions
        '
        Me.btn_TransientJunctionsClearJunctions.BackColor = System.Drawing.SystemColors.Control
        Me.btn_TransientJunctionsClearJunctions.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_TransientJunctionsClearJunctions.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_TransientJunctionsClearJunctions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_TransientJunctionsClearJunctions.Location = New System.Drawing.Point(4, 62)
        Me.btn_TransientJunctionsClearJunctions.Name = "btn_TransientJunctionsClearJunctions"
        Me.btn_TransientJunctionsClearJunctions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_TransientJunctionsClearJunctions.Size = New System.Drawing.Size(31, 21)
        Me.btn_TransientJunctionsClearJunctions.TabIndex = 225
        Me.btn_TransientJunctionsClearJunctions.Text = "<<"
        Me.ToolTip1.SetToolTip(Me.btn_TransientJunctionsClearJunctions, "Remove all Junctions from the right side list")
        Me.btn_TransientJunctionsClearJunctions.UseVisualStyleBackColor = False
        '
        'btn_TransientJunctionsRemoveJunction
        '
        Me.btn_TransientJunctionsRemoveJunction.BackColor = System.Drawing.SystemColors.Control
        Me.btn_TransientJunctionsRemoveJunction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_TransientJunctionsRemoveJunction.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_TransientJunctionsRemoveJunction.Enabled = False
        Me.btn_TransientJunctionsRemoveJunction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_TransientJunctionsRemoveJunction.Location = New System.Drawing.Point(4, 41)
        Me.btn_TransientJunctionsRemoveJunction.Name = "btn_TransientJunctionsRemoveJunction"
        Me.btn_TransientJunctionsRemoveJunction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_TransientJunctionsRemoveJunction.Size = New System.Drawing.Size(31, 21)
        Me.btn_TransientJunctionsRemoveJunction.TabIndex = 229
        Me.btn_TransientJunctionsRemoveJunction.Text = "<"
        Me.ToolTip1.SetToolTip(Me.btn_TransientJunctionsRemoveJunction, "Remove the selected Junction from the right side list")
        Me.btn_TransientJunctionsRemoveJunction.UseVisualStyleBackColor = False
        '
        'btn_TransientJunctionsAddJunction
        '
        Me.btn_TransientJunctionsAddJunction.BackColor = System.Drawing.SystemColors.Control
        Me.btn_TransientJunctionsAddJunction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_TransientJunctionsAddJunction.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_TransientJunctionsAddJunction.Enabled = False
        Me.btn_TransientJunctionsAddJunction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_TransientJunctionsAddJunction.Location = New System.Drawing.Point(4, 20)
        Me.btn_TransientJunctionsAddJunction.Name = "btn_TransientJunctionsAddJunction"
        Me.btn_TransientJunctionsAddJunction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_TransientJunctionsAddJunction.Size = New System.Drawing.Size(31, 21)
        Me.btn_TransientJunctionsAddJunction.TabIndex = 226
        Me.btn_TransientJunctionsAddJunction.Text = ">"
        Me.ToolTip1.SetToolTip(Me.btn_TransientJunctionsAddJunction, "Move the selected Junction to the right side list")
        Me.btn_TransientJunctionsAddJunction.UseVisualStyleBackColor = False
        '
        'lbl_TransientJunctionsXUnits
        '
        Me.lbl_TransientJunctionsXUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_TransientJunctionsXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientJunctionsXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientJunctionsXUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientJunctionsXUnits.Location = New System.Drawing.Point(1, 174)
        Me.lbl_TransientJunctionsXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_TransientJunctionsXUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientJunctionsXUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientJunctionsXUnits.Name = "lbl_TransientJunctionsXUnits"
        Me.lbl_TransientJunctionsXUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_TransientJunctionsXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientJunctionsXUnits.Size = New System.Drawing.Size(205, 21)
        Me.lbl_TransientJunctionsXUnits.TabIndex = 0
        Me.lbl_TransientJunctionsXUnits.Text = "Time Units:"
        Me.lbl_TransientJunctionsXUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_TransientJunctionsTimeFrame
        '
        Me.lbl_TransientJunctionsTimeFrame.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_TransientJunctionsTimeFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientJunctionsTimeFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientJunctionsTimeFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientJunctionsTimeFrame.Location = New System.Drawing.Point(1, 196)
        Me.lbl_TransientJunctionsTimeFrame.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_TransientJunctionsTimeFrame.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientJunctionsTimeFrame.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientJunctionsTimeFrame.Name = "lbl_TransientJunctionsTimeFrame"
        Me.lbl_TransientJunctionsTimeFrame.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_TransientJunctionsTimeFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientJunctionsTimeFrame.Size = New System.Drawing.Size(205, 21)
        Me.lbl_TransientJunctionsTimeFrame.TabIndex = 9
        Me.lbl_TransientJunctionsTimeFrame.Text = "Time Frame:"
        Me.lbl_TransientJunctionsTimeFrame.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tab_Profile
        '
        Me.tab_Profile.Appearance.PageClient.BackColor = System.Drawing.Color.White
        Me.tab_Profile.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_Profile.AutoScroll = True
        Me.tab_Profile.Controls.Add(Me.pnl_Profile)
        Me.tab_Profile.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_Profile.Name = "tab_Profile"
        Me.tab_Profile.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_Profile.Size = New System.Drawing.Size(447, 582)
        Me.tab_Profile.Tag = ""
        Me.tab_Profile.Text = "&Profile"
        '
        'pnl_Profile
        '
        Me.pnl_Profile.AutoSize = True
        Me.pnl_Profile.Controls.Add(Me.tvw_ProfileParameters)
        Me.pnl_Profile.Controls.Add(Me.tl_Profile)
        Me.pnl_Profile.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Profile.Location = New System.Drawing.Point(5, 5)
        Me.pnl_Profile.Name = "pnl_Profile"
        Me.pnl_Profile.Padding = New System.Windows.Forms.Padding(3)
        Me.pnl_Profile.Size = New System.Drawing.Size(437, 150)
        Me.pnl_Profile.TabIndex = 298
        '
        'tvw_ProfileParameters
        '
        Me.tvw_ProfileParameters.RENVEVIADefaultParameter = 2
        Me.tvw_ProfileParameters.RENVEVIANeedsChecks = False
        Me.tvw_ProfileParameters.RENVEVIAShowDesignAlerts = False
        Me.tvw_ProfileParameters.RENVEVIAShowMaximum = True
        Me.tvw_ProfileParameters.RENVEVIAShowMinimum = True
        Me.tvw_ProfileParameters.RENVEVIAShowSteadyState = True
        Me.tvw_ProfileParameters.BackColor = System.Drawing.Color.DarkGray
        Me.tvw_ProfileParameters.Dock = System.Windows.Forms.DockStyle.Top
        Me.tvw_ProfileParameters.Location = New System.Drawing.Point(3, 4)
        Me.tvw_ProfileParameters.Name = "tvw_ProfileParameters"
        Me.tvw_ProfileParameters.Size = New System.Drawing.Size(431, 143)
        Me.tvw_ProfileParameters.TabIndex = 299
        '
        'tl_Profile
        '
        Me.tl_Profile.AFTCellHeight = 20
        Me.tl_Profile.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_Profile.AFTColorRight = System.Drawing.Color.White
        Me.tl_Profile.AFTControlborder = 1
        Me.tl_Profile.AFTControlPadding = 4
        Me.tl_Profile.AFTHeightAdjust = 1
        Me.tl_Profile.AFTPerformLayout = True
        Me.tl_Profile.BackColor = System.Drawing.Color.DarkGray
        Me.tl_Profile.ColumnCount = 2
        Me.tl_Profile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 156.0!))
        Me.tl_Profile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 275.0!))
        Me.tl_Profile.Controls.Add(Me.Label1, 1, 0)
        Me.tl_Profile.Controls.Add(Me.pnl_ProfileParameterY2, 1, 7)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfilePipes, 0, 1)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfilePathType, 0, 0)
        Me.tl_Profile.Controls.Add(Me.pnl_ProfilePipesDDRight, 1, 2)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileParameterY2, 0, 7)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileParameter, 0, 6)
        Me.tl_Profile.Controls.Add(Me.pnl_ProfilePipes, 0, 2)
        Me.tl_Profile.Controls.Add(Me.pnl_ProfileParameterY1, 1, 6)
        Me.tl_Profile.Controls.Add(Me.cmb_ProfilePathType, 1, 1)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileXUnits, 0, 3)
        Me.tl_Profile.Controls.Add(Me.cmb_ProfileXUnits, 1, 3)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileAnimate, 0, 4)
        Me.tl_Profile.Controls.Add(Me.pnl_ProfileAnimate, 1, 4)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileAnimationTimeUnits, 0, 5)
        Me.tl_Profile.Controls.Add(Me.cmb_ProfileAnimationTimeUnits, 1, 5)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileMaxMin, 0, 8)
        Me.tl_Profile.Controls.Add(Me.cmb_ProfileMaxMin, 1, 8)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileSteadyState, 0, 9)
        Me.tl_Profile.Controls.Add(Me.chk_ProfileSteadyState, 1, 9)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileDesignAlert, 0, 10)
        Me.tl_Profile.Controls.Add(Me.chk_ProfileDesignAlerts, 1, 10)
        Me.tl_Profile.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_Profile.Location = New System.Drawing.Point(3, 3)
        Me.tl_Profile.Name = "tl_Profile"
        Me.tl_Profile.RowCount = 11
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tl_Profile.Size = New System.Drawing.Size(431, 1)
        Me.tl_Profile.TabIndex = 297
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(157, 1)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.Label1.Size = New System.Drawing.Size(273, 21)
        Me.Label1.TabIndex = 308
        Me.Label1.Text = "Plot Single or Multiple Paths:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Visible = False
        '
        'pnl_ProfileParameterY2
        '
        Me.pnl_ProfileParameterY2.Controls.Add(Me.cmb_ProfileParametersY2)
        Me.pnl_ProfileParameterY2.Controls.Add(Me.cmb_ProfileY2Units)
        Me.pnl_ProfileParameterY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ProfileParameterY2.Location = New System.Drawing.Point(157, 264)
        Me.pnl_ProfileParameterY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_ProfileParameterY2.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_ProfileParameterY2.MinimumSize = New System.Drawing.Size(0, 21)
        Me.pnl_ProfileParameterY2.Name = "pnl_ProfileParameterY2"
        Me.pnl_ProfileParameterY2.Size = New System.Drawing.Size(273, 21)
        Me.pnl_ProfileParameterY2.TabIndex = 306
        '
        'cmb_ProfileParametersY2
        '
        Me.cmb_ProfileParametersY2.BackColor = System.Drawing.Color.White
        Me.cmb_ProfileParametersY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_ProfileParametersY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_ProfileParametersY2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfileParametersY2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfileParametersY2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_ProfileParametersY2.Items.AddRange(New Object() {"Multiple Paths (Groups)", "Single Path"})
        Me.cmb_ProfileParametersY2.Location = New System.Drawing.Point(0, 0)
        Me.cmb_ProfileParametersY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfileParametersY2.Name = "cmb_ProfileParametersY2"
        Me.cmb_ProfileParametersY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ProfileParametersY2.Size = New System.Drawing.Size(193, 21)
        Me.cmb_ProfileParametersY2.Sorted = True
        Me.cmb_ProfileParametersY2.TabIndex = 297
        '
        'cmb_ProfileY2Units
        '
        Me.cmb_ProfileY2Units.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_ProfileY2Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_ProfileY2Units.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb_ProfileY2Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfileY2Units.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfileY2Units.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_ProfileY2Units.Location = New System.Drawing.Point(193, 0)
        Me.cmb_ProfileY2Units.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfileY2Units.Name = "cmb_ProfileY2Units"
        Me.cmb_ProfileY2Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ProfileY2Units.Size = New System.Drawing.Size(80, 21)
        Me.cmb_ProfileY2Units.Sorted = True
        Me.cmb_ProfileY2Units.TabIndex = 214
        '
        'lbl_ProfilePipes
        '
        Me.lbl_ProfilePipes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_ProfilePipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfilePipes.Location = New System.Drawing.Point(1, 23)
        Me.lbl_ProfilePipes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfilePipes.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfilePipes.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfilePipes.Name = "lbl_ProfilePipes"
        Me.lbl_ProfilePipes.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfilePipes.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfilePipes.TabIndex = 297
        Me.lbl_ProfilePipes.Text = "Select Pipes:"
        Me.lbl_ProfilePipes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_ProfilePathType
        '
        Me.lbl_ProfilePathType.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfilePathType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfilePathType.Location = New System.Drawing.Point(1, 1)
        Me.lbl_ProfilePathType.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfilePathType.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfilePathType.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfilePathType.Name = "lbl_ProfilePathType"
        Me.lbl_ProfilePathType.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfilePathType.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfilePathType.TabIndex = 223
        Me.lbl_ProfilePathType.Text = "Plot Single or Multiple Paths:"
        Me.lbl_ProfilePathType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_ProfilePathType.Visible = False
        '
        'pnl_ProfilePipesDDRight
        '
        Me.pnl_ProfilePipesDDRight.BackColor = System.Drawing.Color.White
        Me.pnl_ProfilePipesDDRight.Controls.Add(Me.GRD_ProfilePipes)
        Me.pnl_ProfilePipesDDRight.Controls.Add(Me.chklst_ProfilePipes)
        Me.pnl_ProfilePipesDDRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ProfilePipesDDRight.Location = New System.Drawing.Point(157, 45)
        Me.pnl_ProfilePipesDDRight.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_ProfilePipesDDRight.MaximumSize = New System.Drawing.Size(0, 130)
        Me.pnl_ProfilePipesDDRight.Name = "pnl_ProfilePipesDDRight"
        Me.pnl_ProfilePipesDDRight.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_ProfilePipesDDRight.Size = New System.Drawing.Size(273, 130)
        Me.pnl_ProfilePipesDDRight.TabIndex = 10
        '
        'GRD_ProfilePipes
        '
        Me.GRD_ProfilePipes.BackColorBkg = System.Drawing.Color.White
        Me.GRD_ProfilePipes.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.GRD_ProfilePipes.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.GRD_ProfilePipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_ProfilePipes.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_ProfilePipes.EditOptions = CType((((((C1.Win.C1FlexGrid.EditFlags.AutoSearch Or C1.Win.C1FlexGrid.EditFlags.CycleOnDoubleClick) _
                    Or C1.Win.C1FlexGrid.EditFlags.MultiCheck) _
                    Or C1.Win.C1FlexGrid.EditFlags.UseNumericEditor) _
                    Or C1.Win.C1FlexGrid.EditFlags.ExitOnLeftRightKeys) _
                    Or C1.Win.C1FlexGrid.EditFlags.DelayedCommit), C1.Win.C1FlexGrid.EditFlags)
        Me.GRD_ProfilePipes.ExtendLastCol = True
        Me.GRD_ProfilePipes.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_ProfilePipes.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_ProfilePipes.Location = New System.Drawing.Point(4, 4)
        Me.GRD_ProfilePipes.Name = "GRD_ProfilePipes"
        Me.GRD_ProfilePipes.NodeClosedPicture = Nothing
        Me.GRD_ProfilePipes.NodeOpenPicture = Nothing
        Me.GRD_ProfilePipes.OutlineCol = -1
        Me.GRD_ProfilePipes.Size = New System.Drawing.Size(265, 122)
        Me.GRD_ProfilePipes.StyleInfo = resources.GetString("GRD_ProfilePipes.StyleInfo")
        Me.GRD_ProfilePipes.TabIndex = 206
        Me.GRD_ProfilePipes.TreeColor = System.Drawing.Color.DarkGray
        '
        'chklst_ProfilePipes
        '
        Me.chklst_ProfilePipes.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_ProfilePipes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_ProfilePipes.CheckOnClick = True
        Me.chklst_ProfilePipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_ProfilePipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklst_ProfilePipes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_ProfilePipes.HorizontalScrollbar = True
        Me.chklst_ProfilePipes.IntegralHeight = False
        Me.chklst_ProfilePipes.Location = New System.Drawing.Point(4, 4)
        Me.chklst_ProfilePipes.Margin = New System.Windows.Forms.Padding(1)
        Me.chklst_ProfilePipes.Name = "chklst_ProfilePipes"
        Me.chklst_ProfilePipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_ProfilePipes.SelectedIndexLast = 0
        Me.chklst_ProfilePipes.Size = New System.Drawing.Size(265, 122)
        Me.chklst_ProfilePipes.TabIndex = 0
        Me.chklst_ProfilePipes.ThreeDCheckBoxes = True
        '
        'lbl_ProfileParameterY2
        '
        Me.lbl_ProfileParameterY2.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileParameterY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ProfileParameterY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileParameterY2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ProfileParameterY2.Location = New System.Drawing.Point(1, 264)
        Me.lbl_ProfileParameterY2.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfileParameterY2.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileParameterY2.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileParameterY2.Name = "lbl_ProfileParameterY2"
        Me.lbl_ProfileParameterY2.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileParameterY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ProfileParameterY2.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileParameterY2.TabIndex = 220
        Me.lbl_ProfileParameterY2.Text = "Secondary Parameter:"
        Me.lbl_ProfileParameterY2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_ProfileParameter
        '
        Me.lbl_ProfileParameter.AFTCollapseControlLeft = Me.lbl_ProfileParameterY2
        Me.lbl_ProfileParameter.AFTCollapseControlRight = Me.pnl_ProfileParameterY2
        Me.lbl_ProfileParameter.AFTCollapseText = "Parameter:"
        Me.lbl_ProfileParameter.AFTCollapseTip = "Show Secondary Y-Axis Parameter"
        Me.lbl_ProfileParameter.AFTDisplayAllItems = False
        Me.lbl_ProfileParameter.AFTExpandText = "Primary Parameter:"
        Me.lbl_ProfileParameter.AFTExpandTip = "Hide Secondary Y-Axis Parameter"
        Me.lbl_ProfileParameter.AFTListControl = Nothing
        Me.lbl_ProfileParameter.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileParameter.Location = New System.Drawing.Point(1, 242)
        Me.lbl_ProfileParameter.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfileParameter.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileParameter.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileParameter.Name = "lbl_ProfileParameter"
        Me.lbl_ProfileParameter.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileParameter.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileParameter.SuppressButtonClick = False
        Me.lbl_ProfileParameter.TabIndex = 298
        Me.lbl_ProfileParameter.Text = "Parameter:"
        Me.lbl_ProfileParameter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl_ProfilePipes
        '
        Me.pnl_ProfilePipes.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_ProfilePipes.Controls.Add(Me.pnl_ProfilePipeListCommands)
        Me.pnl_ProfilePipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ProfilePipes.Location = New System.Drawing.Point(1, 45)
        Me.pnl_ProfilePipes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_ProfilePipes.MaximumSize = New System.Drawing.Size(0, 130)
        Me.pnl_ProfilePipes.MinimumSize = New System.Drawing.Size(0, 130)
        Me.pnl_ProfilePipes.Name = "pnl_ProfilePipes"
        Me.pnl_ProfilePipes.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_ProfilePipes.Size = New System.Drawing.Size(155, 130)
        Me.pnl_ProfilePipes.TabIndex = 304
        '
        'pnl_ProfilePipeListCommands
        '
        Me.pnl_ProfilePipeListCommands.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_ProfilePipeListCommands.Controls.Add(Me.btn_ProfilePipesSelectList_Special)
        Me.pnl_ProfilePipeListCommands.Controls.Add(Me.btn_ProfilePipesSelectList_Workspace)
        Me.pnl_ProfilePipeListCommands.Controls.Add(Me.btn_ProfilePipesSelectList_Invert)
        Me.pnl_ProfilePipeListCommands.Controls.Add(Me.btn_ProfilePipesSelectList_None)
        Me.pnl_ProfilePipeListCommands.Controls.Add(Me.btn_ProfilePipesSelectList_All)
        Me.pnl_ProfilePipeListCommands.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl_ProfilePipeListCommands.Location = New System.Drawing.Point(77, 4)
        Me.pnl_ProfilePipeListCommands.Margin = New System.Windows.Forms.Padding(1)
        Me.pnl_ProfilePipeListCommands.Name = "pnl_ProfilePipeListCommands"
        Me.pnl_ProfilePipeListCommands.Size = New System.Drawing.Size(74, 122)
        Me.pnl_ProfilePipeListCommands.TabIndex = 221
        '
        'btn_ProfilePipesSelectList_Special
        '
        Me.btn_ProfilePipesSelectList_Special.AutoSize = True
        Me.btn_ProfilePipesSelectList_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ProfilePipesSelectList_Special.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ProfilePipesSelectList_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ProfilePipesSelectList_Special.Location = New System.Drawing.Point(0, 92)
        Me.btn_ProfilePipesSelectList_Special.MaximumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Special.MinimumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Special.Name = "btn_ProfilePipesSelectList_Special"
        Me.btn_ProfilePipesSelectList_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ProfilePipesSelectList_Special.Size = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Special.TabIndex = 208
        Me.btn_ProfilePipesSelectList_Special.Text = "Special..."
        Me.btn_ProfilePipesSelectList_Special.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ProfilePipesSelectList_Special, "Select Special")
        Me.btn_ProfilePipesSelectList_Special.UseVisualStyleBackColor = False
        '
        'btn_ProfilePipesSelectList_Workspace
        '
        Me.btn_ProfilePipesSelectList_Workspace.AutoSize = True
        Me.btn_ProfilePipesSelectList_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ProfilePipesSelectList_Workspace.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ProfilePipesSelectList_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ProfilePipesSelectList_Workspace.Location = New System.Drawing.Point(0, 69)
        Me.btn_ProfilePipesSelectList_Workspace.MaximumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Workspace.MinimumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Workspace.Name = "btn_ProfilePipesSelectList_Workspace"
        Me.btn_ProfilePipesSelectList_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ProfilePipesSelectList_Workspace.Size = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Workspace.TabIndex = 212
        Me.btn_ProfilePipesSelectList_Workspace.Text = "Workspace"
        Me.btn_ProfilePipesSelectList_Workspace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ProfilePipesSelectList_Workspace, "Select Pipes selected on Workspace")
        Me.btn_ProfilePipesSelectList_Workspace.UseVisualStyleBackColor = False
        '
        'btn_ProfilePipesSelectList_Invert
        '
        Me.btn_ProfilePipesSelectList_Invert.AutoSize = True
        Me.btn_ProfilePipesSelectList_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ProfilePipesSelectList_Invert.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ProfilePipesSelectList_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ProfilePipesSelectList_Invert.Location = New System.Drawing.Point(0, 46)
        Me.btn_ProfilePipesSelectList_Invert.MaximumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Invert.MinimumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Invert.Name = "btn_ProfilePipesSelectList_Invert"
        Me.btn_ProfilePipesSelectList_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ProfilePipesSelectList_Invert.Size = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Invert.TabIndex = 211
        Me.btn_ProfilePipesSelectList_Invert.Text = "Invert"
        Me.btn_ProfilePipesSelectList_Invert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ProfilePipesSelectList_Invert, "Invert Selection")
        Me.btn_ProfilePipesSelectList_Invert.UseVisualStyleBackColor = False
        '
        'btn_ProfilePipesSelectList_None
        '
        Me.btn_ProfilePipesSelectList_None.AutoSize = True
        Me.btn_ProfilePipesSelectList_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ProfilePipesSelectList_None.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ProfilePipesSelectList_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ProfilePipesSelectList_None.Location = New System.Drawing.Point(0, 23)
        Me.btn_ProfilePipesSelectList_None.MaximumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_None.MinimumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_None.Name = "btn_ProfilePipesSelectList_None"
        Me.btn_ProfilePipesSelectList_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ProfilePipesSelectList_None.Size = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_None.TabIndex = 210
        Me.btn_ProfilePipesSelectList_None.Text = "&None"
        Me.btn_ProfilePipesSelectList_None.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ProfilePipesSelectList_None, "Select None")
        Me.btn_ProfilePipesSelectList_None.UseVisualStyleBackColor = False
        '
        'btn_ProfilePipesSelectList_All
        '
        Me.btn_ProfilePipesSelectList_All.AutoSize = True
        Me.btn_ProfilePipesSelectList_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ProfilePipesSelectList_All.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ProfilePipesSelectList_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ProfilePipesSelectList_All.Location = New System.Drawing.Point(0, 0)
        Me.btn_ProfilePipesSelectList_All.MaximumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_All.MinimumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_All.Name = "btn_ProfilePipesSelectList_All"
        Me.btn_ProfilePipesSelectList_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ProfilePipesSelectList_All.Size = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_All.TabIndex = 209
        Me.btn_ProfilePipesSelectList_All.Text = "&All"
        Me.btn_ProfilePipesSelectList_All.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ProfilePipesSelectList_All, "Select All")
        Me.btn_ProfilePipesSelectList_All.UseVisualStyleBackColor = False
        '
        'pnl_ProfileParameterY1
        '
        Me.pnl_ProfileParameterY1.Controls.Add(Me.cmb_ProfileParameters)
        Me.pnl_ProfileParameterY1.Controls.Add(Me.cmb_ProfileYUnits)
        Me.pnl_ProfileParameterY1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ProfileParameterY1.Location = New System.Drawing.Point(157, 242)
        Me.pnl_ProfileParameterY1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_ProfileParameterY1.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_ProfileParameterY1.Name = "pnl_ProfileParameterY1"
        Me.pnl_ProfileParameterY1.Size = New System.Drawing.Size(273, 21)
        Me.pnl_ProfileParameterY1.TabIndex = 305
        '
        'cmb_ProfileParameters
        '
        Me.cmb_ProfileParameters.BackColor = System.Drawing.Color.White
        Me.cmb_ProfileParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_ProfileParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_ProfileParameters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfileParameters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfileParameters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_ProfileParameters.Items.AddRange(New Object() {"Multiple Paths (Groups)", "Single Path"})
        Me.cmb_ProfileParameters.Location = New System.Drawing.Point(0, 0)
        Me.cmb_ProfileParameters.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfileParameters.Name = "cmb_ProfileParameters"
        Me.cmb_ProfileParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ProfileParameters.Size = New System.Drawing.Size(193, 21)
        Me.cmb_ProfileParameters.Sorted = True
        Me.cmb_ProfileParameters.TabIndex = 297
        '
        'cmb_ProfileYUnits
        '
        Me.cmb_ProfileYUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_ProfileYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_ProfileYUnits.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb_ProfileYUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfileYUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfileYUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_ProfileYUnits.Location = New System.Drawing.Point(193, 0)
        Me.cmb_ProfileYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfileYUnits.Name = "cmb_ProfileYUnits"
        Me.cmb_ProfileYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ProfileYUnits.Size = New System.Drawing.Size(80, 21)
        Me.cmb_ProfileYUnits.Sorted = True
        Me.cmb_ProfileYUnits.TabIndex = 214
        '
        'cmb_ProfilePathType
        '
        Me.cmb_ProfilePathType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.cmb_ProfilePathType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_ProfilePathType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfilePathType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfilePathType.FormattingEnabled = True
        Me.cmb_ProfilePathType.Items.AddRange(New Object() {"Plot Single Path", "Plot Multiple Paths Using Groups"})
        Me.cmb_ProfilePathType.Location = New System.Drawing.Point(157, 23)
        Me.cmb_ProfilePathType.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfilePathType.Name = "cmb_ProfilePathType"
        Me.cmb_ProfilePathType.Size = New System.Drawing.Size(273, 21)
        Me.cmb_ProfilePathType.TabIndex = 300
        '
        'lbl_ProfileXUnits
        '
        Me.lbl_ProfileXUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ProfileXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileXUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ProfileXUnits.Location = New System.Drawing.Point(1, 176)
        Me.lbl_ProfileXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfileXUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileXUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileXUnits.Name = "lbl_ProfileXUnits"
        Me.lbl_ProfileXUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ProfileXUnits.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileXUnits.TabIndex = 219
        Me.lbl_ProfileXUnits.Text = "X Axis Units:"
        Me.lbl_ProfileXUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_ProfileXUnits
        '
        Me.cmb_ProfileXUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_ProfileXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_ProfileXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_ProfileXUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfileXUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfileXUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_ProfileXUnits.Location = New System.Drawing.Point(157, 176)
        Me.cmb_ProfileXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfileXUnits.Name = "cmb_ProfileXUnits"
        Me.cmb_ProfileXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ProfileXUnits.Size = New System.Drawing.Size(273, 21)
        Me.cmb_ProfileXUnits.TabIndex = 213
        '
        'lbl_ProfileAnimate
        '
        Me.lbl_ProfileAnimate.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileAnimate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileAnimate.Location = New System.Drawing.Point(1, 198)
        Me.lbl_ProfileAnimate.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfileAnimate.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileAnimate.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileAnimate.Name = "lbl_ProfileAnimate"
        Me.lbl_ProfileAnimate.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileAnimate.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileAnimate.TabIndex = 12
        Me.lbl_ProfileAnimate.Text = "Animate Using:"
        Me.lbl_ProfileAnimate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl_ProfileAnimate
        '
        Me.pnl_ProfileAnimate.BackColor = System.Drawing.Color.White
        Me.pnl_ProfileAnimate.Controls.Add(Me.Opt_ProfileAnimateSolver)
        Me.pnl_ProfileAnimate.Controls.Add(Me.Opt_ProfileAnimateOutput)
        Me.pnl_ProfileAnimate.Controls.Add(Me.opt_ProfileAnimateNone)
        Me.pnl_ProfileAnimate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ProfileAnimate.Location = New System.Drawing.Point(157, 198)
        Me.pnl_ProfileAnimate.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_ProfileAnimate.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_ProfileAnimate.MinimumSize = New System.Drawing.Size(21, 0)
        Me.pnl_ProfileAnimate.Name = "pnl_ProfileAnimate"
        Me.pnl_ProfileAnimate.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.pnl_ProfileAnimate.Size = New System.Drawing.Size(273, 21)
        Me.pnl_ProfileAnimate.TabIndex = 304
        '
        'Opt_ProfileAnimateSolver
        '
        Me.Opt_ProfileAnimateSolver.AutoSize = True
        Me.Opt_ProfileAnimateSolver.Dock = System.Windows.Forms.DockStyle.Left
        Me.Opt_ProfileAnimateSolver.Location = New System.Drawing.Point(113, 0)
        Me.Opt_ProfileAnimateSolver.Name = "Opt_ProfileAnimateSolver"
        Me.Opt_ProfileAnimateSolver.Size = New System.Drawing.Size(55, 21)
        Me.Opt_ProfileAnimateSolver.TabIndex = 2
        Me.Opt_ProfileAnimateSolver.Text = "Solver"
        Me.Opt_ProfileAnimateSolver.UseVisualStyleBackColor = True
        '
        'Opt_ProfileAnimateOutput
        '
        Me.Opt_ProfileAnimateOutput.AutoSize = True
        Me.Opt_ProfileAnimateOutput.Dock = System.Windows.Forms.DockStyle.Left
        Me.Opt_ProfileAnimateOutput.Location = New System.Drawing.Point(54, 0)
        Me.Opt_ProfileAnimateOutput.Name = "Opt_ProfileAnimateOutput"
        Me.Opt_ProfileAnimateOutput.Size = New System.Drawing.Size(59, 21)
        Me.Opt_ProfileAnimateOutput.TabIndex = 1
        Me.Opt_ProfileAnimateOutput.Text = "Output"
        Me.Opt_ProfileAnimateOutput.UseVisualStyleBackColor = True
        '
        'opt_ProfileAnimateNone
        '
        Me.opt_ProfileAnimateNone.AutoSize = True
        Me.opt_ProfileAnimateNone.Checked = True
        Me.opt_ProfileAnimateNone.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_ProfileAnimateNone.Location = New System.Drawing.Point(4, 0)
        Me.opt_ProfileAnimateNone.Name = "opt_ProfileAnimateNone"
        Me.opt_ProfileAnimateNone.Size = New System.Drawing.Size(50, 21)
        Me.opt_ProfileAnimateNone.TabIndex = 0
        Me.opt_ProfileAnimateNone.TabStop = True
        Me.opt_ProfileAnimateNone.Text = "None"
        Me.opt_ProfileAnimateNone.UseVisualStyleBackColor = True
        '
        'lbl_ProfileAnimationTimeUnits
        '
        Me.lbl_ProfileAnimationTimeUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileAnimationTimeUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ProfileAnimationTimeUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileAnimationTimeUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ProfileAnimationTimeUnits.Location = New System.Drawing.Point(1, 220)
        Me.lbl_ProfileAnimationTimeUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfileAnimationTimeUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileAnimationTimeUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileAnimationTimeUnits.Name = "lbl_ProfileAnimationTimeUnits"
        Me.lbl_ProfileAnimationTimeUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileAnimationTimeUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ProfileAnimationTimeUnits.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileAnimationTimeUnits.TabIndex = 305
        Me.lbl_ProfileAnimationTimeUnits.Text = "Animation Time Units:"
        Me.lbl_ProfileAnimationTimeUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_ProfileAnimationTimeUnits
        '
        Me.cmb_ProfileAnimationTimeUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_ProfileAnimationTimeUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfileAnimationTimeUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfileAnimationTimeUnits.FormattingEnabled = True
        Me.cmb_ProfileAnimationTimeUnits.Items.AddRange(New Object() {"None", "Maximum and Minimum", "Maximum", "Minimum"})
        Me.cmb_ProfileAnimationTimeUnits.Location = New System.Drawing.Point(157, 220)
        Me.cmb_ProfileAnimationTimeUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfileAnimationTimeUnits.Name = "cmb_ProfileAnimationTimeUnits"
        Me.cmb_ProfileAnimationTimeUnits.Size = New System.Drawing.Size(273, 21)
        Me.cmb_ProfileAnimationTimeUnits.TabIndex = 302
        '
        'lbl_ProfileMaxMin
        '
        Me.lbl_ProfileMaxMin.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileMaxMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileMaxMin.Location = New System.Drawing.Point(1, 286)
        Me.lbl_ProfileMaxMin.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfileMaxMin.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileMaxMin.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileMaxMin.Name = "lbl_ProfileMaxMin"
        Me.lbl_ProfileMaxMin.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileMaxMin.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileMaxMin.TabIndex = 2
        Me.lbl_ProfileMaxMin.Text = "Show Max/Min:"
        Me.lbl_ProfileMaxMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_ProfileMaxMin.Visible = False
        '
        'cmb_ProfileMaxMin
        '
        Me.cmb_ProfileMaxMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_ProfileMaxMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfileMaxMin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfileMaxMin.FormattingEnabled = True
        Me.cmb_ProfileMaxMin.Items.AddRange(New Object() {"None", "Maximum and Minimum", "Maximum", "Minimum"})
        Me.cmb_ProfileMaxMin.Location = New System.Drawing.Point(157, 286)
        Me.cmb_ProfileMaxMin.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfileMaxMin.Name = "cmb_ProfileMaxMin"
        Me.cmb_ProfileMaxMin.Size = New System.Drawing.Size(273, 21)
        Me.cmb_ProfileMaxMin.TabIndex = 301
        Me.cmb_ProfileMaxMin.Visible = False
        '
        'lbl_ProfileSteadyState
        '
        Me.lbl_ProfileSteadyState.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileSteadyState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileSteadyState.Location = New System.Drawing.Point(1, 308)
        Me.lbl_ProfileSteadyState.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfileSteadyState.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileSteadyState.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileSteadyState.Name = "lbl_ProfileSteadyState"
        Me.lbl_ProfileSteadyState.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileSteadyState.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileSteadyState.TabIndex = 303
        Me.lbl_ProfileSteadyState.Text = "Steady State:"
        Me.lbl_ProfileSteadyState.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_ProfileSteadyState.Visible = False
        '
        'chk_ProfileSteadyState
        '
        Me.chk_ProfileSteadyState.BackColor = System.Drawing.Color.White
        Me.chk_ProfileSteadyState.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

End Class
