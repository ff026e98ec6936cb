Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart9()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GraphDataForm))
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(289, 21)
        Me.Label2.TabIndex = 237
        Me.Label2.Text = "Graph Selected Force Sets:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_YUnits_ForcesY2
        '
        Me.cmb_YUnits_ForcesY2.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_YUnits_ForcesY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_YUnits_ForcesY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_YUnits_ForcesY2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_YUnits_ForcesY2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_YUnits_ForcesY2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_YUnits_ForcesY2.Location = New System.Drawing.Point(141, 257)
        Me.cmb_YUnits_ForcesY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_YUnits_ForcesY2.Name = "cmb_YUnits_ForcesY2"
        Me.cmb_YUnits_ForcesY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_YUnits_ForcesY2.Size = New System.Drawing.Size(289, 21)
        Me.cmb_YUnits_ForcesY2.TabIndex = 237
        '
        'lbl_ForcesSets
        '
        Me.lbl_ForcesSets.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_ForcesSets.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ForcesSets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesSets.Location = New System.Drawing.Point(1, 1)
        Me.lbl_ForcesSets.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ForcesSets.MinimumSize = New System.Drawing.Size(21, 21)
        Me.lbl_ForcesSets.Name = "lbl_ForcesSets"
        Me.lbl_ForcesSets.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ForcesSets.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesSets.Size = New System.Drawing.Size(139, 21)
        Me.lbl_ForcesSets.TabIndex = 10
        Me.lbl_ForcesSets.Text = "Force Sets:"
        Me.lbl_ForcesSets.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_ForcesYUnitsY2
        '
        Me.lbl_ForcesYUnitsY2.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ForcesYUnitsY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesYUnitsY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ForcesYUnitsY2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesYUnitsY2.Location = New System.Drawing.Point(1, 257)
        Me.lbl_ForcesYUnitsY2.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ForcesYUnitsY2.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ForcesYUnitsY2.MinimumSize = New System.Drawing.Size(0, 20)
        Me.lbl_ForcesYUnitsY2.Name = "lbl_ForcesYUnitsY2"
        Me.lbl_ForcesYUnitsY2.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ForcesYUnitsY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesYUnitsY2.Size = New System.Drawing.Size(139, 21)
        Me.lbl_ForcesYUnitsY2.TabIndex = 237
        Me.lbl_ForcesYUnitsY2.Text = "Force Units Secondary Y:"
        Me.lbl_ForcesYUnitsY2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tl_ForcesTimes
        '
        Me.tl_ForcesTimes.BackColor = System.Drawing.Color.White
        Me.tl_ForcesTimes.ColumnCount = 2
        Me.tl_ForcesTimes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.08642!))
        Me.tl_ForcesTimes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.91358!))
        Me.tl_ForcesTimes.Controls.Add(Me.txt_Stoptimeforce, 1, 0)
        Me.tl_ForcesTimes.Controls.Add(Me.txt_StartTimeForce, 0, 0)
        Me.tl_ForcesTimes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tl_ForcesTimes.Location = New System.Drawing.Point(141, 323)
        Me.tl_ForcesTimes.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.tl_ForcesTimes.Name = "tl_ForcesTimes"
        Me.tl_ForcesTimes.RowCount = 1
        Me.tl_ForcesTimes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tl_ForcesTimes.Size = New System.Drawing.Size(289, 21)
        Me.tl_ForcesTimes.TabIndex = 238
        '
        'txt_Stoptimeforce
        '
        Me.txt_Stoptimeforce.AcceptsReturn = True
        Me.txt_Stoptimeforce.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Stoptimeforce.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_Stoptimeforce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Stoptimeforce.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_Stoptimeforce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Stoptimeforce.Location = New System.Drawing.Point(156, 3)
        Me.txt_Stoptimeforce.MaxLength = 0
        Me.txt_Stoptimeforce.Name = "txt_Stoptimeforce"
        Me.txt_Stoptimeforce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Stoptimeforce.Size = New System.Drawing.Size(130, 14)
        Me.txt_Stoptimeforce.TabIndex = 106
        '
        'txt_StartTimeForce
        '
        Me.txt_StartTimeForce.AcceptsReturn = True
        Me.txt_StartTimeForce.BackColor = System.Drawing.SystemColors.Window
        Me.txt_StartTimeForce.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_StartTimeForce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_StartTimeForce.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_StartTimeForce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_StartTimeForce.Location = New System.Drawing.Point(3, 3)
        Me.txt_StartTimeForce.MaxLength = 0
        Me.txt_StartTimeForce.Name = "txt_StartTimeForce"
        Me.txt_StartTimeForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_StartTimeForce.Size = New System.Drawing.Size(147, 14)
        Me.txt_StartTimeForce.TabIndex = 105
        '
        'lbl_ForcesTimes
        '
        Me.lbl_ForcesTimes.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ForcesTimes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesTimes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ForcesTimes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesTimes.Location = New System.Drawing.Point(1, 323)
        Me.lbl_ForcesTimes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ForcesTimes.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ForcesTimes.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ForcesTimes.Name = "lbl_ForcesTimes"
        Me.lbl_ForcesTimes.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ForcesTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesTimes.Size = New System.Drawing.Size(139, 21)
        Me.lbl_ForcesTimes.TabIndex = 237
        Me.lbl_ForcesTimes.Text = "Start/Stop Times:"
        Me.lbl_ForcesTimes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl_ForceSelected
        '
        Me.pnl_ForceSelected.BackColor = System.Drawing.Color.White
        Me.pnl_ForceSelected.Controls.Add(Me.chklst_Forces)
        Me.pnl_ForceSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ForceSelected.Location = New System.Drawing.Point(141, 23)
        Me.pnl_ForceSelected.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_ForceSelected.Name = "pnl_ForceSelected"
        Me.pnl_ForceSelected.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_ForceSelected.Size = New System.Drawing.Size(289, 110)
        Me.pnl_ForceSelected.TabIndex = 237
        '
        'chklst_Forces
        '
        Me.chklst_Forces.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_Forces.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_Forces.CheckOnClick = True
        Me.chklst_Forces.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_Forces.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklst_Forces.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_Forces.IntegralHeight = False
        Me.chklst_Forces.Location = New System.Drawing.Point(4, 4)
        Me.chklst_Forces.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chklst_Forces.Name = "chklst_Forces"
        Me.chklst_Forces.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_Forces.SelectedIndexLast = 0
        Me.chklst_Forces.Size = New System.Drawing.Size(281, 102)
        Me.chklst_Forces.TabIndex = 236
        '
        'frm_TimeFrameForce
        '
        Me.frm_TimeFrameForce.BackColor = System.Drawing.Color.White
        Me.frm_TimeFrameForce.Controls.Add(Me.opt_StartStoptimeForce_UserSpecified)
        Me.frm_TimeFrameForce.Controls.Add(Me.opt_StartStoptimeForce_AllTimes)
        Me.frm_TimeFrameForce.Controls.Add(Me.TableLayoutPanel1)
        Me.frm_TimeFrameForce.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frm_TimeFrameForce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_TimeFrameForce.Location = New System.Drawing.Point(141, 301)
        Me.frm_TimeFrameForce.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.frm_TimeFrameForce.MaximumSize = New System.Drawing.Size(0, 21)
        Me.frm_TimeFrameForce.MinimumSize = New System.Drawing.Size(0, 21)
        Me.frm_TimeFrameForce.Name = "frm_TimeFrameForce"
        Me.frm_TimeFrameForce.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.frm_TimeFrameForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_TimeFrameForce.Size = New System.Drawing.Size(289, 21)
        Me.frm_TimeFrameForce.TabIndex = 101
        Me.frm_TimeFrameForce.Text = "Graph Time Frame"
        '
        'opt_StartStoptimeForce_UserSpecified
        '
        Me.opt_StartStoptimeForce_UserSpecified.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_StartStoptimeForce_UserSpecified.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_StartStoptimeForce_UserSpecified.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_StartStoptimeForce_UserSpecified.Location = New System.Drawing.Point(74, 0)
        Me.opt_StartStoptimeForce_UserSpecified.Name = "opt_StartStoptimeForce_UserSpecified"
        Me.opt_StartStoptimeForce_UserSpecified.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_StartStoptimeForce_UserSpecified.Size = New System.Drawing.Size(123, 21)
        Me.opt_StartStoptimeForce_UserSpecified.TabIndex = 102
        Me.opt_StartStoptimeForce_UserSpecified.TabStop = True
        Me.opt_StartStoptimeForce_UserSpecified.Tag = "1"
        Me.opt_StartStoptimeForce_UserSpecified.Text = "&User Specified"
        Me.opt_StartStoptimeForce_UserSpecified.UseVisualStyleBackColor = False
        '
        'opt_StartStoptimeForce_AllTimes
        '
        Me.opt_StartStoptimeForce_AllTimes.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_StartStoptimeForce_AllTimes.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_StartStoptimeForce_AllTimes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_StartStoptimeForce_AllTimes.Location = New System.Drawing.Point(4, 0)
        Me.opt_StartStoptimeForce_AllTimes.Name = "opt_StartStoptimeForce_AllTimes"
        Me.opt_StartStoptimeForce_AllTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_StartStoptimeForce_AllTimes.Size = New System.Drawing.Size(70, 21)
        Me.opt_StartStoptimeForce_AllTimes.TabIndex = 103
        Me.opt_StartStoptimeForce_AllTimes.TabStop = True
        Me.opt_StartStoptimeForce_AllTimes.Tag = "0"
        Me.opt_StartStoptimeForce_AllTimes.Text = "All Tim&es"
        Me.opt_StartStoptimeForce_AllTimes.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.08642!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.91358!))
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox2, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(20, 47)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(210, 21)
        Me.TableLayoutPanel1.TabIndex = 237
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsReturn = True
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1.Location = New System.Drawing.Point(114, 3)
        Me.TextBox1.MaxLength = 0
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(93, 14)
        Me.TextBox1.TabIndex = 3
        '
        'TextBox2
        '
        Me.TextBox2.AcceptsReturn = True
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2.Location = New System.Drawing.Point(8, 3)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(8, 3, 3, 3)
        Me.TextBox2.MaxLength = 0
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2.Size = New System.Drawing.Size(100, 14)
        Me.TextBox2.TabIndex = 1
        '
        'lbl_ForcesTimeFrame
        '
        Me.lbl_ForcesTimeFrame.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ForcesTimeFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesTimeFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ForcesTimeFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesTimeFrame.Location = New System.Drawing.Point(1, 301)
        Me.lbl_ForcesTimeFrame.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ForcesTimeFrame.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ForcesTimeFrame.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ForcesTimeFrame.Name = "lbl_ForcesTimeFrame"
        Me.lbl_ForcesTimeFrame.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ForcesTimeFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesTimeFrame.Size = New System.Drawing.Size(139, 21)
        Me.lbl_ForcesTimeFrame.TabIndex = 9
        Me.lbl_ForcesTimeFrame.Text = "Time Frame:"
        Me.lbl_ForcesTimeFrame.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_Forces
        '
        Me.pnl_Forces.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_Forces.Controls.Add(Me.pnl_ForcesBtns)
        Me.pnl_Forces.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnl_Forces.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Forces.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl_Forces.Location = New System.Drawing.Point(1, 23)
        Me.pnl_Forces.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_Forces.MaximumSize = New System.Drawing.Size(0, 110)
        Me.pnl_Forces.MinimumSize = New System.Drawing.Size(21, 110)
        Me.pnl_Forces.Name = "pnl_Forces"
        Me.pnl_Forces.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_Forces.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnl_Forces.Size = New System.Drawing.Size(139, 110)
        Me.pnl_Forces.TabIndex = 237
        '
        'pnl_ForcesBtns
        '
        Me.pnl_ForcesBtns.Controls.Add(Me.btn_ForcesDetails)
        Me.pnl_ForcesBtns.Controls.Add(Me.btn_ForcesInvert)
        Me.pnl_ForcesBtns.Controls.Add(Me.btn_ForcesNone)
        Me.pnl_ForcesBtns.Controls.Add(Me.btn_ForcesAll)
        Me.pnl_ForcesBtns.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl_ForcesBtns.Location = New System.Drawing.Point(82, 4)
        Me.pnl_ForcesBtns.Name = "pnl_ForcesBtns"
        Me.pnl_ForcesBtns.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.pnl_ForcesBtns.Size = New System.Drawing.Size(53, 102)
        Me.pnl_ForcesBtns.TabIndex = 4
        '
        'btn_ForcesDetails
        '
        Me.btn_ForcesDetails.AutoSize = True
        Me.btn_ForcesDetails.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ForcesDetails.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btn_ForcesDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ForcesDetails.Location = New System.Drawing.Point(0, 79)
        Me.btn_ForcesDetails.Name = "btn_ForcesDetails"
        Me.btn_ForcesDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ForcesDetails.Size = New System.Drawing.Size(53, 23)
        Me.btn_ForcesDetails.TabIndex = 92
        Me.btn_ForcesDetails.Text = "Details"
        Me.ToolTip1.SetToolTip(Me.btn_ForcesDetails, "Show Forces Grid")
        Me.btn_ForcesDetails.UseVisualStyleBackColor = False
        '
        'btn_ForcesInvert
        '
        Me.btn_ForcesInvert.BackColor = System.Drawing.SystemColors.Control
        Me.btn_ForcesInvert.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ForcesInvert.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ForcesInvert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ForcesInvert.Location = New System.Drawing.Point(0, 46)
        Me.btn_ForcesInvert.Name = "btn_ForcesInvert"
        Me.btn_ForcesInvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ForcesInvert.Size = New System.Drawing.Size(53, 23)
        Me.btn_ForcesInvert.TabIndex = 97
        Me.btn_ForcesInvert.Text = "Invert"
        Me.btn_ForcesInvert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ForcesInvert, "Invert Selection")
        Me.btn_ForcesInvert.UseVisualStyleBackColor = False
        '
        'btn_ForcesNone
        '
        Me.btn_ForcesNone.BackColor = System.Drawing.SystemColors.Control
        Me.btn_ForcesNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ForcesNone.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ForcesNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ForcesNone.Location = New System.Drawing.Point(0, 25)
        Me.btn_ForcesNone.Name = "btn_ForcesNone"
        Me.btn_ForcesNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ForcesNone.Size = New System.Drawing.Size(53, 21)
        Me.btn_ForcesNone.TabIndex = 3
        Me.btn_ForcesNone.Text = "&None"
        Me.btn_ForcesNone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ForcesNone, "Select None")
        Me.btn_ForcesNone.UseVisualStyleBackColor = False
        '
        'btn_ForcesAll
        '
        Me.btn_ForcesAll.BackColor = System.Drawing.SystemColors.Control
        Me.btn_ForcesAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ForcesAll.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ForcesAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ForcesAll.Location = New System.Drawing.Point(0, 4)
        Me.btn_ForcesAll.Name = "btn_ForcesAll"
        Me.btn_ForcesAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ForcesAll.Size = New System.Drawing.Size(53, 21)
        Me.btn_ForcesAll.TabIndex = 2
        Me.btn_ForcesAll.Text = "&All"
        Me.btn_ForcesAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ForcesAll, "Select All")
        Me.btn_ForcesAll.UseVisualStyleBackColor = False
        '
        'pnl_ForceWarningsList
        '
        Me.pnl_ForceWarningsList.BackColor = System.Drawing.Color.White
        Me.pnl_ForceWarningsList.Controls.Add(Me.lst_ForceWarnings)
        Me.pnl_ForceWarningsList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ForceWarningsList.Location = New System.Drawing.Point(141, 134)
        Me.pnl_ForceWarningsList.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_ForceWarningsList.Name = "pnl_ForceWarningsList"
        Me.pnl_ForceWarningsList.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_ForceWarningsList.Size = New System.Drawing.Size(289, 100)
        Me.pnl_ForceWarningsList.TabIndex = 238
        Me.pnl_ForceWarningsList.Visible = False
        '
        'lst_ForceWarnings
        '
        Me.lst_ForceWarnings.BackColor = System.Drawing.SystemColors.Window
        Me.lst_ForceWarnings.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst_ForceWarnings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_ForceWarnings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_ForceWarnings.ForeColor = System.Drawing.Color.Red
        Me.lst_ForceWarnings.HorizontalExtent = 1200
        Me.lst_ForceWarnings.HorizontalScrollbar = True
        Me.lst_ForceWarnings.IntegralHeight = False
        Me.lst_ForceWarnings.Location = New System.Drawing.Point(4, 4)
        Me.lst_ForceWarnings.Name = "lst_ForceWarnings"
        Me.lst_ForceWarnings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_ForceWarnings.SelectedIndexLast = 0
        Me.lst_ForceWarnings.Size = New System.Drawing.Size(281, 92)
        Me.lst_ForceWarnings.TabIndex = 88
        Me.lst_ForceWarnings.Visible = False
        '
        'pnl_ForcesWarnings
        '
        Me.pnl_ForcesWarnings.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_ForcesWarnings.Controls.Add(Me.btn_ForcesWarningHelp)
        Me.pnl_ForcesWarnings.Controls.Add(Me.lbl_ForcesWarningsHeader)
        Me.pnl_ForcesWarnings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ForcesWarnings.Location = New System.Drawing.Point(1, 134)
        Me.pnl_ForcesWarnings.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_ForcesWarnings.Name = "pnl_ForcesWarnings"
        Me.pnl_ForcesWarnings.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_ForcesWarnings.Size = New System.Drawing.Size(139, 100)
        Me.pnl_ForcesWarnings.TabIndex = 239
        Me.pnl_ForcesWarnings.Visible = False
        '
        'btn_ForcesWarningHelp
        '
        Me.btn_ForcesWarningHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ForcesWarningHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ForcesWarningHelp.Location = New System.Drawing.Point(2, 76)
        Me.btn_ForcesWarningHelp.Name = "btn_ForcesWarningHelp"
        Me.btn_ForcesWarningHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ForcesWarningHelp.Size = New System.Drawing.Size(20, 20)
        Me.btn_ForcesWarningHelp.TabIndex = 87
        Me.btn_ForcesWarningHelp.Text = "?"
        Me.btn_ForcesWarningHelp.UseVisualStyleBackColor = False
        Me.btn_ForcesWarningHelp.Visible = False
        '
        'lbl_ForcesWarningsHeader
        '
        Me.lbl_ForcesWarningsHeader.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ForcesWarningsHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesWarningsHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_ForcesWarningsHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesWarningsHeader.Location = New System.Drawing.Point(4, 4)
        Me.lbl_ForcesWarningsHeader.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ForcesWarningsHeader.MinimumSize = New System.Drawing.Size(21, 21)
        Me.lbl_ForcesWarningsHeader.Name = "lbl_ForcesWarningsHeader"
        Me.lbl_ForcesWarningsHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesWarningsHeader.Size = New System.Drawing.Size(131, 21)
        Me.lbl_ForcesWarningsHeader.TabIndex = 99
        Me.lbl_ForcesWarningsHeader.Text = "Force Set Warnings:"
        Me.lbl_ForcesWarningsHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_YUnits_Forces
        '
        Me.cmb_YUnits_Forces.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_YUnits_Forces.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_YUnits_Forces.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_YUnits_Forces.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_YUnits_Forces.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_YUnits_Forces.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_YUnits_Forces.Location = New System.Drawing.Point(141, 235)
        Me.cmb_YUnits_Forces.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_YUnits_Forces.Name = "cmb_YUnits_Forces"
        Me.cmb_YUnits_Forces.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_YUnits_Forces.Size = New System.Drawing.Size(289, 21)
        Me.cmb_YUnits_Forces.TabIndex = 99
        '
        'lbl_ForcesYUnits
        '
        Me.lbl_ForcesYUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ForcesYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ForcesYUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesYUnits.Location = New System.Drawing.Point(1, 235)
        Me.lbl_ForcesYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ForcesYUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ForcesYUnits.MinimumSize = New System.Drawing.Size(0, 20)
        Me.lbl_ForcesYUnits.Name = "lbl_ForcesYUnits"
        Me.lbl_ForcesYUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ForcesYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesYUnits.Size = New System.Drawing.Size(139, 21)
        Me.lbl_ForcesYUnits.TabIndex = 111
        Me.lbl_ForcesYUnits.Text = "Force Units Primary Y:"
        Me.lbl_ForcesYUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_ForceComponentsChk
        '
        Me.pnl_ForceComponentsChk.BackColor = System.Drawing.Color.White
        Me.pnl_ForceComponentsChk.Controls.Add(Me.btn_ForcesComponentsDefault)
        Me.pnl_ForceComponentsChk.Controls.Add(Me.chk_ForcesComponentsMomentum)
        Me.pnl_ForceComponentsChk.Controls.Add(Me.chk_ForcesComponentsFriction)
        Me.pnl_ForceComponentsChk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ForceComponentsChk.Location = New System.Drawing.Point(141, 345)
        Me.pnl_ForceComponentsChk.Margin = New System.Windows.Forms.Padding(1)
        Me.pnl_ForceComponentsChk.MaximumSize = New System.Drawing.Size(0, 40)
        Me.pnl_ForceComponentsChk.MinimumSize = New System.Drawing.Size(0, 40)
        Me.pnl_ForceComponentsChk.Name = "pnl_ForceComponentsChk"
        Me.pnl_ForceComponentsChk.Padding = New System.Windows.Forms.Padding(4, 2, 0, 0)
        Me.pnl_ForceComponentsChk.Size = New System.Drawing.Size(289, 40)
        Me.pnl_ForceComponentsChk.TabIndex = 242
        '
        'chk_ForcesComponentsMomentum
        '
        Me.chk_ForcesComponentsMomentum.BackColor = System.Drawing.Color.White
        Me.chk_ForcesComponentsMomentum.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_ForcesComponentsMomentum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_ForcesComponentsMomentum.Location = New System.Drawing.Point(4, 3)
        Me.chk_ForcesComponentsMomentum.Name = "chk_ForcesComponentsMomentum"
        Me.chk_ForcesComponentsMomentum.Size = New System.Drawing.Size(116, 19)
        Me.chk_ForcesComponentsMomentum.TabIndex = 93
        Me.chk_ForcesComponentsMomentum.Text = "Include Momentum"
        Me.chk_ForcesComponentsMomentum.UseVisualStyleBackColor = False
        '
        'chk_ForcesComponentsFriction
        '
        Me.chk_ForcesComponentsFriction.BackColor = System.Drawing.Color.White
        Me.chk_ForcesComponentsFriction.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_ForcesComponentsFriction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_ForcesComponentsFriction.Location = New System.Drawing.Point(4, 20)
        Me.chk_ForcesComponentsFriction.Name = "chk_ForcesComponentsFriction"
        Me.chk_ForcesComponentsFriction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_ForcesComponentsFriction.Size = New System.Drawing.Size(109, 19)
        Me.chk_ForcesComponentsFriction.TabIndex = 92
        Me.chk_ForcesComponentsFriction.Text = "Include Friction"
        Me.chk_ForcesComponentsFriction.UseVisualStyleBackColor = False
        '
        'lbl_ForcesXUnits
        '
        Me.lbl_ForcesXUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ForcesXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ForcesXUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesXUnits.Location = New System.Drawing.Point(1, 279)
        Me.lbl_ForcesXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ForcesXUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ForcesXUnits.MinimumSize = New System.Drawing.Size(0, 20)
        Me.lbl_ForcesXUnits.Name = "lbl_ForcesXUnits"
        Me.lbl_ForcesXUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ForcesXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesXUnits.Size = New System.Drawing.Size(139, 21)
        Me.lbl_ForcesXUnits.TabIndex = 112
        Me.lbl_ForcesXUnits.Text = "&X Axis Units:"
        Me.lbl_ForcesXUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmb_XUnits_Forces
        '
        Me.cmb_XUnits_Forces.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_XUnits_Forces.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_XUnits_Forces.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_XUnits_Forces.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XUnits_Forces.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XUnits_Forces.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_XUnits_Forces.Location = New System.Drawing.Point(141, 279)
        Me.cmb_XUnits_Forces.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_XUnits_Forces.Name = "cmb_XUnits_Forces"
        Me.cmb_XUnits_Forces.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_XUnits_Forces.Size = New System.Drawing.Size(289, 21)
        Me.cmb_XUnits_Forces.TabIndex = 100
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.btn_ForcesComponentsIncludeFrictionHelp)
        Me.Panel3.Controls.Add(Me.lbl_ForcesComponents)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(1, 345)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.Panel3.MaximumSize = New System.Drawing.Size(0, 40)
        Me.Panel3.MinimumSize = New System.Drawing.Size(0, 40)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel3.Size = New System.Drawing.Size(139, 40)
        Me.Panel3.TabIndex = 243
        '
        'btn_ForcesComponentsIncludeFrictionHelp
        '
        Me.btn_ForcesComponentsIncludeFrictionHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ForcesComponentsIncludeFrictionHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ForcesComponentsIncludeFrictionHelp.Location = New System.Drawing.Point(6, 17)
        Me.btn_ForcesComponentsIncludeFrictionHelp.Name = "btn_ForcesComponentsIncludeFrictionHelp"
        Me.btn_ForcesComponentsIncludeFrictionHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ForcesComponentsIncludeFrictionHelp.Size = New System.Drawing.Size(21, 21)
        Me.btn_ForcesComponentsIncludeFrictionHelp.TabIndex = 90
        Me.btn_ForcesComponentsIncludeFrictionHelp.Text = "?"
        Me.btn_ForcesComponentsIncludeFrictionHelp.UseVisualStyleBackColor = False
        '
        'lbl_ForcesComponents
        '
        Me.lbl_ForcesComponents.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ForcesComponents.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesComponents.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_ForcesComponents.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesComponents.Location = New System.Drawing.Point(4, 4)
        Me.lbl_ForcesComponents.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_ForcesComponents.MaximumSize = New System.Drawing.Size(0, 40)
        Me.lbl_ForcesComponents.MinimumSize = New System.Drawing.Size(0, 40)
        Me.lbl_ForcesComponents.Name = "lbl_ForcesComponents"
        Me.lbl_ForcesComponents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesComponents.Size = New System.Drawing.Size(131, 40)
        Me.lbl_ForcesComponents.TabIndex = 0
        Me.lbl_ForcesComponents.Text = "Force Balance Components:"
        Me.lbl_ForcesComponents.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_ForceGrid
        '
        Me.pnl_ForceGrid.AutoSize = True
        Me.pnl_ForceGrid.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnl_ForceGrid.BackColor = System.Drawing.Color.White
        Me.pnl_ForceGrid.Controls.Add(Me.Panel28)
        Me.pnl_ForceGrid.Controls.Add(Me.GRD_ForcesGraphData)
        Me.pnl_ForceGrid.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_ForceGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl_ForceGrid.Location = New System.Drawing.Point(3, 3)
        Me.pnl_ForceGrid.Name = "pnl_ForceGrid"
        Me.pnl_ForceGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnl_ForceGrid.Size = New System.Drawing.Size(431, 161)
        Me.pnl_ForceGrid.TabIndex = 234
        Me.pnl_ForceGrid.Text = "Select Force Sets to Plot:"
        Me.pnl_ForceGrid.Visible = False
        '
        'Panel28
        '
        Me.Panel28.BackColor = System.Drawing.SystemColors.Control
        Me.Panel28.Controls.Add(Me.Button1)
        Me.Panel28.Controls.Add(Me.opt_DisplayPairs_ShowAll)
        Me.Panel28.Controls.Add(Me.opt_DisplayPairs_ShowApplied)
        Me.Panel28.Controls.Add(Me.btn_SelectGridPair_Invert)
        Me.Panel28.Controls.Add(Me.btn_SelectGridPair_None)
        Me.Panel28.Controls.Add(Me.btn_SelectGridPair_All)
        Me.Panel28.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel28.Location = New System.Drawing.Point(0, 130)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.Panel28.Size = New System.Drawing.Size(431, 31)
        Me.Panel28.TabIndex = 110
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(383, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(48, 23)
        Me.Button1.TabIndex = 99
        Me.Button1.Text = "&Close"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btn_SelectGridPair_Invert
        '
        Me.btn_SelectGridPair_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.btn_SelectGridPair_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SelectGridPair_Invert.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn_SelectGridPair_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SelectGridPair_Invert.Location = New System.Drawing.Point(78, 4)
        Me.btn_SelectGridPair_Invert.Name = "btn_SelectGridPair_Invert"
        Me.btn_SelectGridPair_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SelectGridPair_Invert.Size = New System.Drawing.Size(46, 23)
        Me.btn_SelectGridPair_Invert.TabIndex = 96
        Me.btn_SelectGridPair_Invert.Text = "Invert"
        Me.btn_SelectGridPair_Invert.UseVisualStyleBackColor = False
        '
        'btn_SelectGridPair_None
        '
        Me.btn_SelectGridPair_None.BackColor = System.Drawing.SystemColors.Control
        Me.btn_SelectGridPair_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SelectGridPair_None.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn_SelectGridPair_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SelectGridPair_None.Location = New System.Drawing.Point(31, 4)
        Me.btn_SelectGridPair_None.Name = "btn_SelectGridPair_None"
        Me.btn_SelectGridPair_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SelectGridPair_None.Size = New System.Drawing.Size(47, 23)
        Me.btn_SelectGridPair_None.TabIndex = 95
        Me.btn_SelectGridPair_None.Text = "&None"
        Me.btn_SelectGridPair_None.UseVisualStyleBackColor = False
        '
        'btn_SelectGridPair_All
        '
        Me.btn_SelectGridPair_All.BackColor = System.Drawing.SystemColors.Control
        Me.btn_SelectGridPair_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SelectGridPair_All.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn_SelectGridPair_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SelectGridPair_All.Location = New System.Drawing.Point(0, 4)
        Me.btn_SelectGridPair_All.Name = "btn_SelectGridPair_All"
        Me.btn_SelectGridPair_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SelectGridPair_All.Size = New System.Drawing.Size(31, 23)
        Me.btn_SelectGridPair_All.TabIndex = 94
        Me.btn_SelectGridPair_All.Text = "&All"
        Me.btn_SelectGridPair_All.UseVisualStyleBackColor = False
        '
        'GRD_ForcesGraphData
        '
        Me.GRD_ForcesGraphData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.GRD_ForcesGraphData.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.GRD_ForcesGraphData.Dock = System.Windows.Forms.DockStyle.Top
        Me.GRD_ForcesGraphData.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_ForcesGraphData.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_ForcesGraphData.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_ForcesGraphData.Location = New System.Drawing.Point(0, 0)
        Me.GRD_ForcesGraphData.Name = "GRD_ForcesGraphData"
        Me.GRD_ForcesGraphData.NodeClosedPicture = Nothing
        Me.GRD_ForcesGraphData.NodeOpenPicture = Nothing
        Me.GRD_ForcesGraphData.OutlineCol = -1
        Me.GRD_ForcesGraphData.Size = New System.Drawing.Size(431, 130)
        Me.GRD_ForcesGraphData.StyleInfo = resources.GetString("GRD_ForcesGraphData.StyleInfo")
        Me.GRD_ForcesGraphData.TabIndex = 109
        Me.GRD_ForcesGraphData.TreeColor = System.Drawing.Color.DarkGray
        '
        'tab_PFA
        '
        Me.tab_PFA.Controls.Add(Me.Panel9)
        Me.tab_PFA.Name = "tab_PFA"
        Me.tab_PFA.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_PFA.Size = New System.Drawing.Size(447, 582)
        Me.tab_PFA.Text = "Frequency"
        '
        'Panel9
        '
        Me.Panel9.AutoSize = True
        Me.Panel9.Controls.Add(Me.AftTableLayout4)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(5, 5)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel9.Size = New System.Drawing.Size(437, 7)
        Me.Panel9.TabIndex = 7
        '
        'AftTableLayout4
        '
        Me.AftTableLayout4.AFTCellHeight = 20
        Me.AftTableLayout4.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.AftTableLayout4.AFTColorRight = System.Drawing.Color.White
        Me.AftTableLayout4.AFTControlborder = 1
        Me.AftTableLayout4.AFTControlPadding = 4
        Me.AftTableLayout4.AFTHeightAdjust = 1
        Me.AftTableLayout4.AFTPerformLayout = True
        Me.AftTableLayout4.BackColor = System.Drawing.Color.DarkGray
        Me.AftTableLayout4.ColumnCount = 2
        Me.AftTableLayout4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 203.0!))
        Me.AftTableLayout4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 228.0!))
        Me.AftTableLayout4.Controls.Add(Me.cmb_PFAFlowUnits, 1, 4)
        Me.AftTableLayout4.Controls.Add(Me.cmb_PFAPressureUnits, 1, 3)
        Me.AftTableLayout4.Controls.Add(Me.lbl_PFAPipeStationSelect, 0, 0)
        Me.AftTableLayout4.Controls.Add(Me.pnl_PFAPipeStationSelected, 1, 1)
        Me.AftTableLayout4.Controls.Add(Me.lbl_PFAPressureUnits, 0, 3)
        Me.AftTableLayout4.Controls.Add(Me.lbl_PFAPipeStationExisting, 0, 1)
        Me.AftTableLayout4.Controls.Add(Me.lbl_PFAPipeStationSelected, 1, 0)
        Me.AftTableLayout4.Controls.Add(Me.pnl_PFAPipeStationSelect, 0, 2)
        Me.AftTableLayout4.Controls.Add(Me.pnl_PFAPipeStationSelectedList, 1, 2)
        Me.AftTableLayout4.Controls.Add(Me.lbl_PFAFlowUnits, 0, 4)
        Me.AftTableLayout4.Dock = System.Windows.Forms.DockStyle.Top
        Me.AftTableLayout4.Location = New System.Drawing.Point(3, 3)
        Me.AftTableLayout4.Name = "AftTableLayout4"
        Me.AftTableLayout4.RowCount = 5
        Me.AftTableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.AftTableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.AftTableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.AftTableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.AftTableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.AftTableLayout4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.AftTableLayout4.Size = New System.Drawing.Size(431, 1)
        Me.AftTableLayout4.TabIndex = 3
        '
        'cmb_PFAFlowUnits
        '
        Me.cmb_PFAFlowUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_PFAFlowUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_PFAFlowUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_PFAFlowUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_PFAFlowUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_PFAFlowUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_PFAFlowUnits.Location = New System.Drawing.Point(204, 218)
        Me.cmb_PFAFlowUnits.Margin = New System.Windows.Forms.Padding(1)
        Me.cmb_PFAFlowUnits.Name = "cmb_PFAFlowUnits"
        Me.cmb_PFAFlowUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_PFAFlowUnits.Size = New System.Drawing.Size(226, 21)
        Me.cmb_PFAFlowUnits.TabIndex = 8
        '
        'cmb_PFAPressureUnits
        '
        Me.cmb_PFAPressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_PFAPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_PFAPressureUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_PFAPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_PFAPressureUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_PFAPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_PFAPressureUnits.Location = New System.Drawing.Point(204, 196)
        Me.cmb_PFAPressureUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_PFAPressureUnits.Name = "cmb_PFAPressureUnits"
        Me.cmb_PFAPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_PFAPressureUnits.Size = New System.Drawing.Size(226, 21)
        Me.cmb_PFAPressureUnits.TabIndex = 2
        '
        'lbl_PFAPipeStationSelect
        '
        Me.lbl_PFAPipeStationSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_PFAPipeStationSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PFAPipeStationSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PFAPipeStationSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PFAPipeStationSelect.Location = New System.Drawing.Point(1, 1)
        Me.lbl_PFAPipeStationSelect.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PFAPipeStationSelect.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PFAPipeStationSelect.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PFAPipeStationSelect.Name = "lbl_PFAPipeStationSelect"
        Me.lbl_PFAPipeStationSelect.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PFAPipeStationSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PFAPipeStationSelect.Size = New System.Drawing.Size(202, 21)
        Me.lbl_PFAPipeStationSelect.TabIndex = 265
        Me.lbl_PFAPipeStationSelect.Text = "Select Pipe Stations:"
        '
        'pnl_PFAPipeStationSelected
        '
        Me.pnl_PFAPipeStationSelected.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_PFAPipeStationSelected.Controls.Add(Me.lbl_PFAPipeStationSelectedStationHeader)
        Me.pnl_PFAPipeStationSelected.Controls.Add(Me.lbl_PFAPipeStationSelectedPipeHeader)
        Me.pnl_PFAPipeStationSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_PFAPipeStationSelected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl_PFAPipeStationSelected.Location = New System.Drawing.Point(204, 23)
        Me.pnl_PFAPipeStationSelected.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_PFAPipeStationSelected.Name = "pnl_PFAPipeStationSelected"
        Me.pnl_PFAPipeStationSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnl_PFAPipeStationSelected.Size = New System.Drawing.Size(226, 21)
        Me.pnl_PFAPipeStationSelected.TabIndex = 265
        Me.pnl_PFAPipeStationSelected.Text = "Pipe Station Selection:"
        Me.pnl_PFAPipeStationSelected.Visible = False
        '
        'lbl_PFAPipeStationSelectedStationHeader
        '
        Me.lbl_PFAPipeStationSelectedStationHeader.BackColor = System.Drawing.Color.Transparent
        Me.lbl_PFAPipeStationSelectedStationHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PFAPipeStationSelectedStationHeader.Dock = System.Windows.Forms.DockStyle.Left
        Me.lbl_PFAPipeStationSelectedStationHeader.ForeColor = System.Drawing.SystemColors.ControlText
    End Sub
End Class
