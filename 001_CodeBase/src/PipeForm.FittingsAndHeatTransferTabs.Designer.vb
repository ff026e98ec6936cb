Partial Class PipeForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
		Me.FRM_Friction.TabIndex = 34
		Me.FRM_Friction.TabStop = False
		Me.FRM_Friction.Text = "Fr&iction Model"
		Me.FRM_FrictionDatabase.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_FrictionDatabase.Controls.Add(CMB_FrictionDatabase)
		Me.FRM_FrictionDatabase.Controls.Add(OPT_FrictionDatabase_Unspecified)
		Me.FRM_FrictionDatabase.Controls.Add(OPT_FrictionDatabase_Database)
		Me.FRM_FrictionDatabase.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_FrictionDatabase.Location = New System.Drawing.Point(14, 15)
		Me.FRM_FrictionDatabase.Name = "FRM_FrictionDatabase"
		Me.FRM_FrictionDatabase.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_FrictionDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_FrictionDatabase.Size = New System.Drawing.Size(299, 67)
		Me.FRM_FrictionDatabase.TabIndex = 35
		Me.FRM_FrictionDatabase.TabStop = False
		Me.FRM_FrictionDatabase.Text = "Data Set"
		Me.CMB_FrictionDatabase.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_FrictionDatabase.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_FrictionDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_FrictionDatabase.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_FrictionDatabase.Location = New System.Drawing.Point(32, 37)
		Me.CMB_FrictionDatabase.Name = "CMB_FrictionDatabase"
		Me.CMB_FrictionDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_FrictionDatabase.Size = New System.Drawing.Size(257, 21)
		Me.CMB_FrictionDatabase.TabIndex = 38
		Me.OPT_FrictionDatabase_Unspecified.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_FrictionDatabase_Unspecified.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_FrictionDatabase_Unspecified.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_FrictionDatabase_Unspecified.Location = New System.Drawing.Point(14, 17)
		Me.OPT_FrictionDatabase_Unspecified.Name = "OPT_FrictionDatabase_Unspecified"
		Me.OPT_FrictionDatabase_Unspecified.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_FrictionDatabase_Unspecified.Size = New System.Drawing.Size(108, 19)
		Me.OPT_FrictionDatabase_Unspecified.TabIndex = 36
		Me.OPT_FrictionDatabase_Unspecified.TabStop = True
		Me.OPT_FrictionDatabase_Unspecified.Tag = "0"
		Me.OPT_FrictionDatabase_Unspecified.Text = "User Specified"
		Me.OPT_FrictionDatabase_Unspecified.UseVisualStyleBackColor = False
		Me.OPT_FrictionDatabase_Database.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_FrictionDatabase_Database.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_FrictionDatabase_Database.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_FrictionDatabase_Database.Location = New System.Drawing.Point(14, 37)
		Me.OPT_FrictionDatabase_Database.Name = "OPT_FrictionDatabase_Database"
		Me.OPT_FrictionDatabase_Database.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_FrictionDatabase_Database.Size = New System.Drawing.Size(20, 19)
		Me.OPT_FrictionDatabase_Database.TabIndex = 37
		Me.OPT_FrictionDatabase_Database.TabStop = True
		Me.OPT_FrictionDatabase_Database.Tag = "1"
		Me.OPT_FrictionDatabase_Database.UseVisualStyleBackColor = False
		Me.BTN_LoadDefaultFrictionDataSet.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_LoadDefaultFrictionDataSet.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_LoadDefaultFrictionDataSet.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_LoadDefaultFrictionDataSet.Location = New System.Drawing.Point(538, 20)
		Me.BTN_LoadDefaultFrictionDataSet.Name = "BTN_LoadDefaultFrictionDataSet"
		Me.BTN_LoadDefaultFrictionDataSet.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_LoadDefaultFrictionDataSet.Size = New System.Drawing.Size(98, 21)
		Me.BTN_LoadDefaultFrictionDataSet.TabIndex = 42
		Me.BTN_LoadDefaultFrictionDataSet.Text = "Load D&efault"
		Me.BTN_LoadDefaultFrictionDataSet.UseVisualStyleBackColor = False
		Me.CMB_FrictionUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_FrictionUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_FrictionUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_FrictionUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_FrictionUnits.Location = New System.Drawing.Point(414, 44)
		Me.CMB_FrictionUnits.Name = "CMB_FrictionUnits"
		Me.CMB_FrictionUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_FrictionUnits.Size = New System.Drawing.Size(102, 21)
		Me.CMB_FrictionUnits.TabIndex = 41
		Me.TXT_Friction.AcceptsReturn = True
		Me.TXT_Friction.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Friction.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Friction.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Friction.Location = New System.Drawing.Point(323, 44)
		Me.TXT_Friction.MaxLength = 0
		Me.TXT_Friction.Name = "TXT_Friction"
		Me.TXT_Friction.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Friction.Size = New System.Drawing.Size(87, 20)
		Me.TXT_Friction.TabIndex = 40
		Me.CMB_FrictionType.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_FrictionType.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_FrictionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_FrictionType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_FrictionType.Location = New System.Drawing.Point(323, 20)
		Me.CMB_FrictionType.Name = "CMB_FrictionType"
		Me.CMB_FrictionType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_FrictionType.Size = New System.Drawing.Size(193, 21)
		Me.CMB_FrictionType.TabIndex = 39
		Me.FRM_Length.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Length.Controls.Add(TXT_Length)
		Me.FRM_Length.Controls.Add(CMB_Length)
		Me.FRM_Length.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Length.Location = New System.Drawing.Point(357, 12)
		Me.FRM_Length.Name = "FRM_Length"
		Me.FRM_Length.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Length.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Length.Size = New System.Drawing.Size(217, 50)
		Me.FRM_Length.TabIndex = 43
		Me.FRM_Length.TabStop = False
		Me.FRM_Length.Text = "Le&ngth"
		Me.TXT_Length.AcceptsReturn = True
		Me.TXT_Length.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Length.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Length.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Length.Location = New System.Drawing.Point(16, 20)
		Me.TXT_Length.MaxLength = 0
		Me.TXT_Length.Name = "TXT_Length"
		Me.TXT_Length.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Length.Size = New System.Drawing.Size(75, 20)
		Me.TXT_Length.TabIndex = 44
		Me.CMB_Length.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Length.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Length.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Length.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Length.Location = New System.Drawing.Point(99, 20)
		Me.CMB_Length.Name = "CMB_Length"
		Me.CMB_Length.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Length.Size = New System.Drawing.Size(106, 21)
		Me.CMB_Length.TabIndex = 45
		Me.TAB_FittingsAndLosses.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_FittingsAndLosses.Controls.Add(_FRM_TabFolder_1)
		Me.TAB_FittingsAndLosses.Location = New System.Drawing.Point(2, 25)
		Me.TAB_FittingsAndLosses.Name = "TAB_FittingsAndLosses"
		Me.TAB_FittingsAndLosses.Size = New System.Drawing.Size(771, 368)
		Me.TAB_FittingsAndLosses.TabIndex = 1
		Me.TAB_FittingsAndLosses.Text = "  Fittings && Lo&sses  "
		Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_1.Controls.Add(BTN_ClearAllEquivLength)
		Me._FRM_TabFolder_1.Controls.Add(LBL_TotalEquivLength_Units)
		Me._FRM_TabFolder_1.Controls.Add(LBL_AdditionalEquivLength_Units)
		Me._FRM_TabFolder_1.Controls.Add(BTN_Losses)
		Me._FRM_TabFolder_1.Controls.Add(TXT_EquivLength_Total)
		Me._FRM_TabFolder_1.Controls.Add(LBL_EquivLength_Total)
		Me._FRM_TabFolder_1.Controls.Add(TXT_EquivLength_User)
		Me._FRM_TabFolder_1.Controls.Add(LBL_EquivLength_User)
		Me._FRM_TabFolder_1.Controls.Add(GRD_Equivalent_Lengths)
		Me._FRM_TabFolder_1.Controls.Add(LBL_PlusDynamicLosses)
		Me._FRM_TabFolder_1.Controls.Add(TXT_TotalLosses)
		Me._FRM_TabFolder_1.Controls.Add(LST_Summary)
		Me._FRM_TabFolder_1.Controls.Add(LBL_TotalHeader)
		Me._FRM_TabFolder_1.Controls.Add(LBL_QuantityTitle)
		Me._FRM_TabFolder_1.Controls.Add(LBL_KTitle)
		Me._FRM_TabFolder_1.Controls.Add(LBL_ComponentTitle)
		Me._FRM_TabFolder_1.Controls.Add(FRM_Abbreviations)
		Me._FRM_TabFolder_1.Controls.Add(LBL_EquivLength_Units)
		Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
		Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_1.Size = New System.Drawing.Size(771, 368)
		Me._FRM_TabFolder_1.TabIndex = 49
		Me._FRM_TabFolder_1.Text = "Frame1"
		Me.BTN_ClearAllEquivLength.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ClearAllEquivLength.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ClearAllEquivLength.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ClearAllEquivLength.Location = New System.Drawing.Point(26, 210)
		Me.BTN_ClearAllEquivLength.Name = "BTN_ClearAllEquivLength"
		Me.BTN_ClearAllEquivLength.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ClearAllEquivLength.Size = New System.Drawing.Size(79, 23)
		Me.BTN_ClearAllEquivLength.TabIndex = 206
		Me.BTN_ClearAllEquivLength.Text = "Clear All Data"
		Me.BTN_ClearAllEquivLength.UseVisualStyleBackColor = False
		Me.LBL_TotalEquivLength_Units.BackColor = System.Drawing.Color.Transparent
		Me.LBL_TotalEquivLength_Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TotalEquivLength_Units.ForeColor = System.Drawing.Color.Black
		Me.LBL_TotalEquivLength_Units.Location = New System.Drawing.Point(644, 321)
		Me.LBL_TotalEquivLength_Units.Name = "LBL_TotalEquivLength_Units"
		Me.LBL_TotalEquivLength_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TotalEquivLength_Units.Size = New System.Drawing.Size(75, 14)
		Me.LBL_TotalEquivLength_Units.TabIndex = 205
		Me.LBL_TotalEquivLength_Units.Text = "meters"
		Me.LBL_AdditionalEquivLength_Units.BackColor = System.Drawing.Color.Transparent
		Me.LBL_AdditionalEquivLength_Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_AdditionalEquivLength_Units.ForeColor = System.Drawing.Color.Black
		Me.LBL_AdditionalEquivLength_Units.Location = New System.Drawing.Point(644, 289)
		Me.LBL_AdditionalEquivLength_Units.Name = "LBL_AdditionalEquivLength_Units"
		Me.LBL_AdditionalEquivLength_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_AdditionalEquivLength_Units.Size = New System.Drawing.Size(75, 14)
		Me.LBL_AdditionalEquivLength_Units.TabIndex = 204
		Me.LBL_AdditionalEquivLength_Units.Text = "meters"
		Me.BTN_Losses.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Losses.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Losses.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Losses.Location = New System.Drawing.Point(483, 284)
		Me.BTN_Losses.Name = "BTN_Losses"
		Me.BTN_Losses.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Losses.Size = New System.Drawing.Size(155, 23)
		Me.BTN_Losses.TabIndex = 53
		Me.BTN_Losses.Text = "Specify Fittings && Losses..."
		Me.BTN_Losses.UseVisualStyleBackColor = False
		Me.TXT_EquivLength_Total.AcceptsReturn = True
		Me.TXT_EquivLength_Total.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_EquivLength_Total.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_EquivLength_Total.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TXT_EquivLength_Total.Location = New System.Drawing.Point(563, 317)
		Me.TXT_EquivLength_Total.MaxLength = 0
		Me.TXT_EquivLength_Total.Name = "TXT_EquivLength_Total"
		Me.TXT_EquivLength_Total.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_EquivLength_Total.Size = New System.Drawing.Size(75, 20)
		Me.TXT_EquivLength_Total.TabIndex = 201
		Me.LBL_EquivLength_Total.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EquivLength_Total.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EquivLength_Total.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EquivLength_Total.Location = New System.Drawing.Point(398, 321)
		Me.LBL_EquivLength_Total.Name = "LBL_EquivLength_Total"
		Me.LBL_EquivLength_Total.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EquivLength_Total.Size = New System.Drawing.Size(158, 14)
		Me.LBL_EquivLength_Total.TabIndex = 200
		Me.LBL_EquivLength_Total.Text = "Total Added Equivalent Length:"
		Me.TXT_EquivLength_User.AcceptsReturn = True
		Me.TXT_EquivLength_User.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_EquivLength_User.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_EquivLength_User.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TXT_EquivLength_User.Location = New System.Drawing.Point(563, 281)
		Me.TXT_EquivLength_User.MaxLength = 0
		Me.TXT_EquivLength_User.Name = "TXT_EquivLength_User"
		Me.TXT_EquivLength_User.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_EquivLength_User.Size = New System.Drawing.Size(75, 20)
		Me.TXT_EquivLength_User.TabIndex = 199
		Me.LBL_EquivLength_User.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EquivLength_User.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EquivLength_User.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EquivLength_User.Location = New System.Drawing.Point(408, 285)
		Me.LBL_EquivLength_User.Name = "LBL_EquivLength_User"
		Me.LBL_EquivLength_User.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EquivLength_User.Size = New System.Drawing.Size(149, 14)
		Me.LBL_EquivLength_User.TabIndex = 198
		Me.LBL_EquivLength_User.Text = "Additional Equivalent Length:"
		Me.GRD_Equivalent_Lengths.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
		Me.GRD_Equivalent_Lengths.AutoResize = True
		Me.GRD_Equivalent_Lengths.AutoSizeMode = C1.Win.C1FlexGrid.Classic.AutoSizeSettings.flexAutoSizeRowHeight
		Me.GRD_Equivalent_Lengths.Cols = 5
		Me.GRD_Equivalent_Lengths.ColumnInfo = "5,1,0,0,0,95,Columns:"
		Me.GRD_Equivalent_Lengths.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		Me.GRD_Equivalent_Lengths.ExtendLastCol = True
		Me.GRD_Equivalent_Lengths.GridColorFixed = System.Drawing.SystemColors.ControlDark
		Me.GRD_Equivalent_Lengths.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.GRD_Equivalent_Lengths.Location = New System.Drawing.Point(26, 41)
		Me.GRD_Equivalent_Lengths.Name = "GRD_Equivalent_Lengths"
		Me.GRD_Equivalent_Lengths.NodeClosedPicture = Nothing
		Me.GRD_Equivalent_Lengths.NodeOpenPicture = Nothing
		Me.GRD_Equivalent_Lengths.OutlineCol = -1
		Me.GRD_Equivalent_Lengths.Rows = 8
		Me.GRD_Equivalent_Lengths.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
		Me.GRD_Equivalent_Lengths.Size = New System.Drawing.Size(581, 167)
		Me.GRD_Equivalent_Lengths.TabIndex = 197
		Me.GRD_Equivalent_Lengths.TreeColor = System.Drawing.Color.DarkGray
		Me.LBL_PlusDynamicLosses.BackColor = System.Drawing.Color.Transparent
		Me.LBL_PlusDynamicLosses.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_PlusDynamicLosses.ForeColor = System.Drawing.Color.Blue
		Me.LBL_PlusDynamicLosses.Location = New System.Drawing.Point(639, 262)
		Me.LBL_PlusDynamicLosses.Name = "LBL_PlusDynamicLosses"
		Me.LBL_PlusDynamicLosses.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_PlusDynamicLosses.Size = New System.Drawing.Size(116, 14)
		Me.LBL_PlusDynamicLosses.TabIndex = 196
		Me.LBL_PlusDynamicLosses.Text = "+ Variable Losses"
		Me.TXT_TotalLosses.AcceptsReturn = True
		Me.TXT_TotalLosses.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_TotalLosses.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_TotalLosses.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.TXT_TotalLosses.Location = New System.Drawing.Point(563, 258)
		Me.TXT_TotalLosses.MaxLength = 0
		Me.TXT_TotalLosses.Name = "TXT_TotalLosses"
		Me.TXT_TotalLosses.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_TotalLosses.Size = New System.Drawing.Size(75, 20)
		Me.TXT_TotalLosses.TabIndex = 52
		Me.LST_Summary.BackColor = System.Drawing.SystemColors.Window
		Me.LST_Summary.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_Summary.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_Summary.Location = New System.Drawing.Point(73, 28)
		Me.LST_Summary.Name = "LST_Summary"
		Me.LST_Summary.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_Summary.SelectedIndexLast = 0
		Me.LST_Summary.Size = New System.Drawing.Size(565, 212)
		Me.LST_Summary.TabIndex = 47
		Me.LBL_TotalHeader.BackColor = System.Drawing.Color.Transparent
		Me.LBL_TotalHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TotalHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_TotalHeader.Location = New System.Drawing.Point(475, 262)
		Me.LBL_TotalHeader.Name = "LBL_TotalHeader"
		Me.LBL_TotalHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TotalHeader.Size = New System.Drawing.Size(159, 14)
		Me.LBL_TotalHeader.TabIndex = 51
		Me.LBL_TotalHeader.Text = "Total &K Factor:"
		Me.LBL_QuantityTitle.AutoSize = True
		Me.LBL_QuantityTitle.BackColor = System.Drawing.Color.Transparent
		Me.LBL_QuantityTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_QuantityTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_QuantityTitle.Location = New System.Drawing.Point(571, 13)
		Me.LBL_QuantityTitle.Name = "LBL_QuantityTitle"
		Me.LBL_QuantityTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_QuantityTitle.Size = New System.Drawing.Size(46, 13)
		Me.LBL_QuantityTitle.TabIndex = 50
		Me.LBL_QuantityTitle.Text = "Quantity"
		Me.LBL_KTitle.AutoSize = True
		Me.LBL_KTitle.BackColor = System.Drawing.Color.Transparent
		Me.LBL_KTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_KTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_KTitle.Location = New System.Drawing.Point(517, 13)
		Me.LBL_KTitle.Name = "LBL_KTitle"
		Me.LBL_KTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_KTitle.Size = New System.Drawing.Size(14, 13)
		Me.LBL_KTitle.TabIndex = 185
		Me.LBL_KTitle.Text = "K"
		Me.LBL_ComponentTitle.AutoSize = True
		Me.LBL_ComponentTitle.BackColor = System.Drawing.Color.Transparent
		Me.LBL_ComponentTitle.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ComponentTitle.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ComponentTitle.Location = New System.Drawing.Point(73, 13)
		Me.LBL_ComponentTitle.Name = "LBL_ComponentTitle"
		Me.LBL_ComponentTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ComponentTitle.Size = New System.Drawing.Size(137, 13)
		Me.LBL_ComponentTitle.TabIndex = 46
		Me.LBL_ComponentTitle.Text = "All Fittings && Losses in Pipe:"
		Me.FRM_Abbreviations.BackColor = System.Drawing.Color.Silver
		Me.FRM_Abbreviations.Controls.Add(LBL_Abbreviations_D_Po)
		Me.FRM_Abbreviations.Controls.Add(LBL_Abbreviations_Crane_Idelchik_Miller)
		Me.FRM_Abbreviations.Controls.Add(LBL_Abbreviations_C_I_M)
		Me.FRM_Abbreviations.Controls.Add(LBL_Abbreviations_AreaRatio_Deg)
		Me.FRM_Abbreviations.Controls.Add(LBL_Abbreviations_AR_Deg)
		Me.FRM_Abbreviations.Controls.Add(LBL_Abbreviations_Dia_PctOpen)
		Me.FRM_Abbreviations.Controls.Add(LBL_Abbreviations)
		Me.FRM_Abbreviations.Location = New System.Drawing.Point(73, 258)
		Me.FRM_Abbreviations.Name = "FRM_Abbreviations"
		Me.FRM_Abbreviations.Size = New System.Drawing.Size(379, 74)
		Me.FRM_Abbreviations.TabIndex = 195
		Me.LBL_Abbreviations_D_Po.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_D_Po.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_D_Po.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_D_Po.Location = New System.Drawing.Point(27, 32)
		Me.LBL_Abbreviations_D_Po.Name = "LBL_Abbreviations_D_Po"
		Me.LBL_Abbreviations_D_Po.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_D_Po.Size = New System.Drawing.Size(36, 26)
		Me.LBL_Abbreviations_D_Po.TabIndex = 187
		Me.LBL_Abbreviations_D_Po.Text = "D=  PO="
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.Location = New System.Drawing.Point(313, 12)
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.Name = "LBL_Abbreviations_Crane_Idelchik_Miller"
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.Size = New System.Drawing.Size(47, 55)
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.TabIndex = 192
		Me.LBL_Abbreviations_Crane_Idelchik_Miller.Text = "Crane  Idelchik  Miller  Darby"
		Me.LBL_Abbreviations_C_I_M.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_C_I_M.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_C_I_M.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_C_I_M.Location = New System.Drawing.Point(269, 12)
		Me.LBL_Abbreviations_C_I_M.Name = "LBL_Abbreviations_C_I_M"
		Me.LBL_Abbreviations_C_I_M.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_C_I_M.Size = New System.Drawing.Size(41, 55)
		Me.LBL_Abbreviations_C_I_M.TabIndex = 191
		Me.LBL_Abbreviations_C_I_M.Text = "(C)=  (I)=  (M)=  (D)="
		Me.LBL_Abbreviations_AreaRatio_Deg.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_AreaRatio_Deg.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_AreaRatio_Deg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_AreaRatio_Deg.Location = New System.Drawing.Point(195, 32)
		Me.LBL_Abbreviations_AreaRatio_Deg.Name = "LBL_Abbreviations_AreaRatio_Deg"
		Me.LBL_Abbreviations_AreaRatio_Deg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_AreaRatio_Deg.Size = New System.Drawing.Size(62, 28)
		Me.LBL_Abbreviations_AreaRatio_Deg.TabIndex = 190
		Me.LBL_Abbreviations_AreaRatio_Deg.Text = "Area Ratio  degrees"
		Me.LBL_Abbreviations_AR_Deg.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_AR_Deg.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_AR_Deg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_AR_Deg.Location = New System.Drawing.Point(155, 32)
		Me.LBL_Abbreviations_AR_Deg.Name = "LBL_Abbreviations_AR_Deg"
		Me.LBL_Abbreviations_AR_Deg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_AR_Deg.Size = New System.Drawing.Size(35, 28)
		Me.LBL_Abbreviations_AR_Deg.TabIndex = 189
		Me.LBL_Abbreviations_AR_Deg.Text = "AR=  deg.="
		Me.LBL_Abbreviations_Dia_PctOpen.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_Dia_PctOpen.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_Dia_PctOpen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_Dia_PctOpen.Location = New System.Drawing.Point(68, 32)
		Me.LBL_Abbreviations_Dia_PctOpen.Name = "LBL_Abbreviations_Dia_PctOpen"
		Me.LBL_Abbreviations_Dia_PctOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_Dia_PctOpen.Size = New System.Drawing.Size(74, 28)
		Me.LBL_Abbreviations_Dia_PctOpen.TabIndex = 188
		Me.LBL_Abbreviations_Dia_PctOpen.Text = "Diameter  Percent Open"
		Me.LBL_Abbreviations.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations.Location = New System.Drawing.Point(19, 15)
		Me.LBL_Abbreviations.Name = "LBL_Abbreviations"
		Me.LBL_Abbreviations.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations.Size = New System.Drawing.Size(123, 14)
		Me.LBL_Abbreviations.TabIndex = 186
		Me.LBL_Abbreviations.Text = "Abbreviations:"
		Me.LBL_EquivLength_Units.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EquivLength_Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EquivLength_Units.ForeColor = System.Drawing.Color.Black
		Me.LBL_EquivLength_Units.Location = New System.Drawing.Point(644, 262)
		Me.LBL_EquivLength_Units.Name = "LBL_EquivLength_Units"
		Me.LBL_EquivLength_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EquivLength_Units.Size = New System.Drawing.Size(75, 14)
		Me.LBL_EquivLength_Units.TabIndex = 203
		Me.LBL_EquivLength_Units.Text = "meters"
		Me.TAB_HeatTransfer.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_HeatTransfer.Controls.Add(_FRM_TabFolder_2)
		Me.TAB_HeatTransfer.Location = New System.Drawing.Point(2, 25)
		Me.TAB_HeatTransfer.Name = "TAB_HeatTransfer"
		Me.TAB_HeatTransfer.Size = New System.Drawing.Size(771, 368)
		Me.TAB_HeatTransfer.TabIndex = 2
		Me.TAB_HeatTransfer.Text = "  Heat Trans&fer  "
		Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_2.Controls.Add(FRM_Insulation)
		Me._FRM_TabFolder_2.Controls.Add(FRM_HeatTransfer)
		Me._FRM_TabFolder_2.Controls.Add(TXT_HTAreaRatio)
		Me._FRM_TabFolder_2.Controls.Add(LBL_HTAreaRatio)
		Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
		Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_2.Size = New System.Drawing.Size(771, 368)
		Me._FRM_TabFolder_2.TabIndex = 48
		Me._FRM_TabFolder_2.Text = "Frame1"
		Me.FRM_Insulation.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Insulation.Controls.Add(CMB_InsulationType)
		Me.FRM_Insulation.Controls.Add(CMB_InsulationDataName)
		Me.FRM_Insulation.Controls.Add(CMB_InsulationDataSource)
		Me.FRM_Insulation.Controls.Add(CMB_InsulationThicknessUnits)
		Me.FRM_Insulation.Controls.Add(TXT_InsulationThickness)
		Me.FRM_Insulation.Controls.Add(LBL_InsulationThickness)
		Me.FRM_Insulation.Controls.Add(LBL_InsulationDataName)
		Me.FRM_Insulation.Controls.Add(LBL_InsulationDataSource)
		Me.FRM_Insulation.Controls.Add(LBL_InsulationType)
		Me.FRM_Insulation.Cursor = System.Windows.Forms.Cursors.Default
		Me.FRM_Insulation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Insulation.Location = New System.Drawing.Point(4, 111)
		Me.FRM_Insulation.Name = "FRM_Insulation"
		Me.FRM_Insulation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Insulation.Size = New System.Drawing.Size(466, 104)
		Me.FRM_Insulation.TabIndex = 64
		Me.CMB_InsulationType.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_InsulationType.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_InsulationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_InsulationType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_InsulationType.Location = New System.Drawing.Point(155, 5)
		Me.CMB_InsulationType.Name = "CMB_InsulationType"
		Me.CMB_InsulationType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_InsulationType.Size = New System.Drawing.Size(267, 21)
		Me.CMB_InsulationType.TabIndex = 66
		Me.CMB_InsulationDataName.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_InsulationDataName.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_InsulationDataName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_InsulationDataName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_InsulationDataName.Location = New System.Drawing.Point(155, 53)
		Me.CMB_InsulationDataName.Name = "CMB_InsulationDataName"
		Me.CMB_InsulationDataName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_InsulationDataName.Size = New System.Drawing.Size(267, 21)
		Me.CMB_InsulationDataName.TabIndex = 70
		Me.CMB_InsulationDataSource.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_InsulationDataSource.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_InsulationDataSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_InsulationDataSource.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_InsulationDataSource.Location = New System.Drawing.Point(155, 29)
		Me.CMB_InsulationDataSource.Name = "CMB_InsulationDataSource"
		Me.CMB_InsulationDataSource.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_InsulationDataSource.Size = New System.Drawing.Size(267, 21)
		Me.CMB_InsulationDataSource.TabIndex = 68
		Me.CMB_InsulationThicknessUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_InsulationThicknessUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_InsulationThicknessUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_InsulationThicknessUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_InsulationThicknessUnits.Location = New System.Drawing.Point(212, 77)
		Me.CMB_InsulationThicknessUnits.Name = "CMB_InsulationThicknessUnits"
		Me.CMB_InsulationThicknessUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_InsulationThicknessUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_InsulationThicknessUnits.TabIndex = 73
		Me.TXT_InsulationThickness.AcceptsReturn = True
		Me.TXT_InsulationThickness.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_InsulationThickness.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_InsulationThickness.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_InsulationThickness.Location = New System.Drawing.Point(155, 77)
		Me.TXT_InsulationThickness.MaxLength = 0
		Me.TXT_InsulationThickness.Name = "TXT_InsulationThickness"
		Me.TXT_InsulationThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_InsulationThickness.Size = New System.Drawing.Size(54, 20)
		Me.TXT_InsulationThickness.TabIndex = 72
		Me.LBL_InsulationThickness.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_InsulationThickness.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_InsulationThickness.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_InsulationThickness.Location = New System.Drawing.Point(12, 81)
		Me.LBL_InsulationThickness.Name = "LBL_InsulationThickness"
		Me.LBL_InsulationThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_InsulationThickness.Size = New System.Drawing.Size(105, 14)
		Me.LBL_InsulationThickness.TabIndex = 71
		Me.LBL_InsulationThickness.Text = "Thickness:"
		Me.LBL_InsulationDataName.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_InsulationDataName.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_InsulationDataName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_InsulationDataName.Location = New System.Drawing.Point(12, 57)
		Me.LBL_InsulationDataName.Name = "LBL_InsulationDataName"
		Me.LBL_InsulationDataName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_InsulationDataName.Size = New System.Drawing.Size(105, 14)
		Me.LBL_InsulationDataName.TabIndex = 69
		Me.LBL_InsulationDataName.Text = "Data Source Name:"
		Me.LBL_InsulationDataSource.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_InsulationDataSource.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_InsulationDataSource.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_InsulationDataSource.Location = New System.Drawing.Point(12, 32)
		Me.LBL_InsulationDataSource.Name = "LBL_InsulationDataSource"
		Me.LBL_InsulationDataSource.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_InsulationDataSource.Size = New System.Drawing.Size(105, 14)
		Me.LBL_InsulationDataSource.TabIndex = 67
		Me.LBL_InsulationDataSource.Text = "Data Source:"
		Me.LBL_InsulationType.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_InsulationType.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_InsulationType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_InsulationType.Location = New System.Drawing.Point(12, 8)
		Me.LBL_InsulationType.Name = "LBL_InsulationType"
		Me.LBL_InsulationType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_InsulationType.Size = New System.Drawing.Size(112, 14)
		Me.LBL_InsulationType.TabIndex = 65
		Me.LBL_InsulationType.Text = "Insulation Type:"
		Me.FRM_HeatTransfer.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_HeatTransfer.Controls.Add(TXT_HeatFlux)
		Me.FRM_HeatTransfer.Controls.Add(CMB_HeatFluxUnits)
		Me.FRM_HeatTransfer.Controls.Add(LBL_HeatFlux)
		Me.FRM_HeatTransfer.Controls.Add(CMB_HeatTransferModel)
		Me.FRM_HeatTransfer.Controls.Add(TXT_TAmb)
		Me.FRM_HeatTransfer.Controls.Add(CMB_ConvectionCoefficientUnits)
		Me.FRM_HeatTransfer.Controls.Add(CMB_TAmbUnits)
		Me.FRM_HeatTransfer.Controls.Add(CMB_ConductivityUnits)
		Me.FRM_HeatTransfer.Controls.Add(CMB_ResistanceGeometry)
		Me.FRM_HeatTransfer.Controls.Add(CMB_ThicknessUnits)
		Me.FRM_HeatTransfer.Controls.Add(CMB_NumInsulations)
		Me.FRM_HeatTransfer.Controls.Add(BTN_LoadDefaultheatTransferData)
		Me.FRM_HeatTransfer.Controls.Add(GRD_HeatTransfer)
		Me.FRM_HeatTransfer.Controls.Add(LBL_InternalInsulation)
		Me.FRM_HeatTransfer.Controls.Add(LBL_ConvectionCoefficient)
		Me.FRM_HeatTransfer.Controls.Add(LBL_AmbientTemperature)
		Me.FRM_HeatTransfer.Controls.Add(LBL_HeatTransferModel)
		Me.FRM_HeatTransfer.Controls.Add(LBL_Conductivity)
		Me.FRM_HeatTransfer.Controls.Add(LBL_Resistance)
		Me.FRM_HeatTransfer.Controls.Add(LBL_Thickness)
		Me.FRM_HeatTransfer.Controls.Add(LBL_NumInsulations)
		Me.FRM_HeatTransfer.Cursor = System.Windows.Forms.Cursors.Default
		Me.FRM_HeatTransfer.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FRM_HeatTransfer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_HeatTransfer.Location = New System.Drawing.Point(0, 0)
		Me.FRM_HeatTransfer.Name = "FRM_HeatTransfer"
		Me.FRM_HeatTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_HeatTransfer.Size = New System.Drawing.Size(771, 368)
		Me.FRM_HeatTransfer.TabIndex = 54
		Me.TXT_HeatFlux.AcceptsReturn = True
		Me.TXT_HeatFlux.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_HeatFlux.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_HeatFlux.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_HeatFlux.Location = New System.Drawing.Point(472, 86)
		Me.TXT_HeatFlux.MaxLength = 0
		Me.TXT_HeatFlux.Name = "TXT_HeatFlux"
		Me.TXT_HeatFlux.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_HeatFlux.Size = New System.Drawing.Size(64, 20)
		Me.TXT_HeatFlux.TabIndex = 84
		Me.CMB_HeatFluxUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_HeatFluxUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_HeatFluxUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_HeatFluxUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_HeatFluxUnits.Location = New System.Drawing.Point(542, 85)
		Me.CMB_HeatFluxUnits.Name = "CMB_HeatFluxUnits"
		Me.CMB_HeatFluxUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_HeatFluxUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_HeatFluxUnits.TabIndex = 85
		Me.LBL_HeatFlux.BackColor = System.Drawing.Color.Transparent
		Me.LBL_HeatFlux.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_HeatFlux.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_HeatFlux.Location = New System.Drawing.Point(378, 88)
		Me.LBL_HeatFlux.Name = "LBL_HeatFlux"
		Me.LBL_HeatFlux.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_HeatFlux.Size = New System.Drawing.Size(125, 14)
		Me.LBL_HeatFlux.TabIndex = 83
		Me.LBL_HeatFlux.Text = "Heat Flu&x:"
		Me.CMB_HeatTransferModel.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_HeatTransferModel.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_HeatTransferModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_HeatTransferModel.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_HeatTransferModel.Location = New System.Drawing.Point(159, 16)
		Me.CMB_HeatTransferModel.Name = "CMB_HeatTransferModel"
		Me.CMB_HeatTransferModel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_HeatTransferModel.Size = New System.Drawing.Size(200, 21)
		Me.CMB_HeatTransferModel.TabIndex = 56
		Me.TXT_TAmb.AcceptsReturn = True
		Me.TXT_TAmb.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_TAmb.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_TAmb.Enabled = False
		Me.TXT_TAmb.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_TAmb.Location = New System.Drawing.Point(159, 39)
		Me.TXT_TAmb.MaxLength = 0
		Me.TXT_TAmb.Name = "TXT_TAmb"
		Me.TXT_TAmb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_TAmb.Size = New System.Drawing.Size(77, 20)
		Me.TXT_TAmb.TabIndex = 58
		Me.CMB_ConvectionCoefficientUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_ConvectionCoefficientUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_ConvectionCoefficientUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_ConvectionCoefficientUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_ConvectionCoefficientUnits.Location = New System.Drawing.Point(542, 14)
		Me.CMB_ConvectionCoefficientUnits.Name = "CMB_ConvectionCoefficientUnits"
		Me.CMB_ConvectionCoefficientUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_ConvectionCoefficientUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_ConvectionCoefficientUnits.TabIndex = 75
		Me.CMB_TAmbUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_TAmbUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_TAmbUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_TAmbUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_TAmbUnits.Location = New System.Drawing.Point(241, 39)
		Me.CMB_TAmbUnits.Name = "CMB_TAmbUnits"
		Me.CMB_TAmbUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_TAmbUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_TAmbUnits.TabIndex = 59
		Me.CMB_ConductivityUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_ConductivityUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_ConductivityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_ConductivityUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_ConductivityUnits.Location = New System.Drawing.Point(542, 37)
		Me.CMB_ConductivityUnits.Name = "CMB_ConductivityUnits"
		Me.CMB_ConductivityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_ConductivityUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_ConductivityUnits.TabIndex = 77
		Me.CMB_ResistanceGeometry.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_ResistanceGeometry.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_ResistanceGeometry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_ResistanceGeometry.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_ResistanceGeometry.Location = New System.Drawing.Point(159, 61)
		Me.CMB_ResistanceGeometry.Name = "CMB_ResistanceGeometry"
		Me.CMB_ResistanceGeometry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_ResistanceGeometry.Size = New System.Drawing.Size(136, 21)
		Me.CMB_ResistanceGeometry.TabIndex = 61
		Me.CMB_ThicknessUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_ThicknessUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_ThicknessUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_ThicknessUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_ThicknessUnits.Location = New System.Drawing.Point(542, 61)
		Me.CMB_ThicknessUnits.Name = "CMB_ThicknessUnits"
		Me.CMB_ThicknessUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_ThicknessUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_ThicknessUnits.TabIndex = 79
		Me.CMB_NumInsulations.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_NumInsulations.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_NumInsulations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_NumInsulations.Enabled = False
		Me.CMB_NumInsulations.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_NumInsulations.Location = New System.Drawing.Point(159, 85)
		Me.CMB_NumInsulations.Name = "CMB_NumInsulations"
		Me.CMB_NumInsulations.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_NumInsulations.Size = New System.Drawing.Size(136, 21)
		Me.CMB_NumInsulations.TabIndex = 63
		Me.BTN_LoadDefaultheatTransferData.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_LoadDefaultheatTransferData.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_LoadDefaultheatTransferData.Enabled = False
		Me.BTN_LoadDefaultheatTransferData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_LoadDefaultheatTransferData.Location = New System.Drawing.Point(653, 89)
		Me.BTN_LoadDefaultheatTransferData.Name = "BTN_LoadDefaultheatTransferData"
		Me.BTN_LoadDefaultheatTransferData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_LoadDefaultheatTransferData.Size = New System.Drawing.Size(101, 21)
		Me.BTN_LoadDefaultheatTransferData.TabIndex = 80
		Me.BTN_LoadDefaultheatTransferData.Text = "Load D&efault"
		Me.BTN_LoadDefaultheatTransferData.UseVisualStyleBackColor = False
		Me.GRD_HeatTransfer.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
		Me.GRD_HeatTransfer.ColumnInfo = "10,1,0,0,0,95,Columns:"
		Me.GRD_HeatTransfer.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		Me.GRD_HeatTransfer.GridColorFixed = System.Drawing.SystemColors.ControlDark
		Me.GRD_HeatTransfer.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.GRD_HeatTransfer.Location = New System.Drawing.Point(15, 114)
		Me.GRD_HeatTransfer.Name = "GRD_HeatTransfer"
		Me.GRD_HeatTransfer.NodeClosedPicture = Nothing
		Me.GRD_HeatTransfer.NodeOpenPicture = Nothing
		Me.GRD_HeatTransfer.OutlineCol = -1
		Me.GRD_HeatTransfer.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Never
		Me.GRD_HeatTransfer.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
		Me.GRD_HeatTransfer.Size = New System.Drawing.Size(739, 180)
		Me.GRD_HeatTransfer.TabIndex = 81
		Me.GRD_HeatTransfer.TreeColor = System.Drawing.Color.DarkGray
		Me.LBL_InternalInsulation.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_InternalInsulation.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_InternalInsulation.ForeColor = System.Drawing.Color.Blue
		Me.LBL_InternalInsulation.Location = New System.Drawing.Point(16, 297)
		Me.LBL_InternalInsulation.Name = "LBL_InternalInsulation"
		Me.LBL_InternalInsulation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_InternalInsulation.Size = New System.Drawing.Size(491, 31)
		Me.LBL_InternalInsulation.TabIndex = 82
	End Sub
#End Region 
End Class
