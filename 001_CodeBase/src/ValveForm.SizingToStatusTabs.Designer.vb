Partial Class ValveForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
		Me.BTN_DAAll.Location = New System.Drawing.Point(28, 191)
		Me.BTN_DAAll.Name = "BTN_DAAll"
		Me.BTN_DAAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_DAAll.Size = New System.Drawing.Size(41, 21)
		Me.BTN_DAAll.TabIndex = 175
		Me.BTN_DAAll.Text = "All"
		Me.BTN_DAAll.UseVisualStyleBackColor = False
		Me.BTN_DANone.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_DANone.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_DANone.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_DANone.Location = New System.Drawing.Point(69, 191)
		Me.BTN_DANone.Name = "BTN_DANone"
		Me.BTN_DANone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_DANone.Size = New System.Drawing.Size(41, 21)
		Me.BTN_DANone.TabIndex = 176
		Me.BTN_DANone.Text = "None"
		Me.BTN_DANone.UseVisualStyleBackColor = False
		Me.BTN_DAManager.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_DAManager.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_DAManager.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_DAManager.Location = New System.Drawing.Point(342, 191)
		Me.BTN_DAManager.Name = "BTN_DAManager"
		Me.BTN_DAManager.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_DAManager.Size = New System.Drawing.Size(134, 21)
		Me.BTN_DAManager.TabIndex = 179
		Me.BTN_DAManager.Text = "Design Alert &Manager..."
		Me.BTN_DAManager.UseVisualStyleBackColor = False
		Me.LST_DesignAlerts.BackColor = System.Drawing.SystemColors.Window
		Me.LST_DesignAlerts.CheckOnClick = True
		Me.LST_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_DesignAlerts.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_DesignAlerts.HorizontalScrollbar = True
		Me.LST_DesignAlerts.Location = New System.Drawing.Point(28, 33)
		Me.LST_DesignAlerts.Name = "LST_DesignAlerts"
		Me.LST_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_DesignAlerts.SelectedIndexLast = 0
		Me.LST_DesignAlerts.Size = New System.Drawing.Size(448, 154)
		Me.LST_DesignAlerts.TabIndex = 174
		Me.TAB_Sizing.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Sizing.Controls.Add(Me._FRM_TabFolder_3)
		Me.TAB_Sizing.Location = New System.Drawing.Point(2, 25)
		Me.TAB_Sizing.Name = "TAB_Sizing"
		Me.TAB_Sizing.Size = New System.Drawing.Size(770, 472)
		Me.TAB_Sizing.TabIndex = 3
		Me.TAB_Sizing.Text = "Si&zing"
		Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_3.Controls.Add(Me.BTN_Constraints)
		Me._FRM_TabFolder_3.Controls.Add(Me.BTN_SizingSummary)
		Me._FRM_TabFolder_3.Controls.Add(Me.BTN_SelectConstraint_None)
		Me._FRM_TabFolder_3.Controls.Add(Me.BTN_SelectConstraint_All)
		Me._FRM_TabFolder_3.Controls.Add(Me.BTN_SelectConstraint_Invert)
		Me._FRM_TabFolder_3.Controls.Add(Me.LST_Constraints)
		Me._FRM_TabFolder_3.Controls.Add(Me.BTN_SetJctCost)
		Me._FRM_TabFolder_3.Controls.Add(Me.LST_CostsInfo)
		Me._FRM_TabFolder_3.Controls.Add(Me.FRM_Sizing)
		Me._FRM_TabFolder_3.Controls.Add(Me.LBL_Constraints)
		Me._FRM_TabFolder_3.Controls.Add(Me.LBL_CostDBDesc)
		Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
		Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_3.Size = New System.Drawing.Size(770, 472)
		Me._FRM_TabFolder_3.TabIndex = 157
		Me._FRM_TabFolder_3.Text = "Frame1"
		Me.BTN_Constraints.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Constraints.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Constraints.Location = New System.Drawing.Point(438, 271)
		Me.BTN_Constraints.Name = "BTN_Constraints"
		Me.BTN_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Constraints.Size = New System.Drawing.Size(118, 21)
		Me.BTN_Constraints.TabIndex = 171
		Me.BTN_Constraints.Text = "Sizing &Parameters..."
		Me.BTN_Constraints.UseVisualStyleBackColor = False
		Me.BTN_SizingSummary.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SizingSummary.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SizingSummary.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SizingSummary.Location = New System.Drawing.Point(316, 271)
		Me.BTN_SizingSummary.Name = "BTN_SizingSummary"
		Me.BTN_SizingSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SizingSummary.Size = New System.Drawing.Size(116, 21)
		Me.BTN_SizingSummary.TabIndex = 170
		Me.BTN_SizingSummary.Text = "Sizing Summar&y..."
		Me.BTN_SizingSummary.UseVisualStyleBackColor = False
		Me.BTN_SelectConstraint_None.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SelectConstraint_None.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SelectConstraint_None.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SelectConstraint_None.Location = New System.Drawing.Point(358, 245)
		Me.BTN_SelectConstraint_None.Name = "BTN_SelectConstraint_None"
		Me.BTN_SelectConstraint_None.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SelectConstraint_None.Size = New System.Drawing.Size(42, 20)
		Me.BTN_SelectConstraint_None.TabIndex = 168
		Me.BTN_SelectConstraint_None.Text = "None"
		Me.BTN_SelectConstraint_None.UseVisualStyleBackColor = False
		Me.BTN_SelectConstraint_All.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SelectConstraint_All.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SelectConstraint_All.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SelectConstraint_All.Location = New System.Drawing.Point(316, 245)
		Me.BTN_SelectConstraint_All.Name = "BTN_SelectConstraint_All"
		Me.BTN_SelectConstraint_All.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SelectConstraint_All.Size = New System.Drawing.Size(42, 20)
		Me.BTN_SelectConstraint_All.TabIndex = 167
		Me.BTN_SelectConstraint_All.Text = "All"
		Me.BTN_SelectConstraint_All.UseVisualStyleBackColor = False
		Me.BTN_SelectConstraint_Invert.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SelectConstraint_Invert.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SelectConstraint_Invert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SelectConstraint_Invert.Location = New System.Drawing.Point(400, 245)
		Me.BTN_SelectConstraint_Invert.Name = "BTN_SelectConstraint_Invert"
		Me.BTN_SelectConstraint_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SelectConstraint_Invert.Size = New System.Drawing.Size(42, 20)
		Me.BTN_SelectConstraint_Invert.TabIndex = 169
		Me.BTN_SelectConstraint_Invert.Text = "Invert"
		Me.BTN_SelectConstraint_Invert.UseVisualStyleBackColor = False
		Me.LST_Constraints.BackColor = System.Drawing.SystemColors.Window
		Me.LST_Constraints.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_Constraints.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_Constraints.Location = New System.Drawing.Point(316, 163)
		Me.LST_Constraints.Name = "LST_Constraints"
		Me.LST_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_Constraints.SelectedIndexLast = 0
		Me.LST_Constraints.Size = New System.Drawing.Size(334, 79)
		Me.LST_Constraints.Sorted = True
		Me.LST_Constraints.TabIndex = 166
		Me.BTN_SetJctCost.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SetJctCost.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SetJctCost.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SetJctCost.Location = New System.Drawing.Point(316, 112)
		Me.BTN_SetJctCost.Name = "BTN_SetJctCost"
		Me.BTN_SetJctCost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SetJctCost.Size = New System.Drawing.Size(155, 21)
		Me.BTN_SetJctCost.TabIndex = 164
		Me.BTN_SetJctCost.Text = "Cost Application..."
		Me.BTN_SetJctCost.UseVisualStyleBackColor = False
		Me.LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
		Me.LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_CostsInfo.Location = New System.Drawing.Point(316, 24)
		Me.LST_CostsInfo.Name = "LST_CostsInfo"
		Me.LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_CostsInfo.SelectedIndexLast = 0
		Me.LST_CostsInfo.Size = New System.Drawing.Size(334, 82)
		Me.LST_CostsInfo.TabIndex = 163
		Me.FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_All)
		Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_CostReportOnly)
		Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_DoNotInclude)
		Me.FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Sizing.Location = New System.Drawing.Point(17, 12)
		Me.FRM_Sizing.Name = "FRM_Sizing"
		Me.FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Sizing.Size = New System.Drawing.Size(268, 87)
		Me.FRM_Sizing.TabIndex = 158
		Me.FRM_Sizing.TabStop = False
		Me.FRM_Sizing.Text = "Sizing and Cost"
		Me.OPT_IncludeCost_All.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_All.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_All.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_All.Location = New System.Drawing.Point(10, 60)
		Me.OPT_IncludeCost_All.Name = "OPT_IncludeCost_All"
		Me.OPT_IncludeCost_All.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_All.Size = New System.Drawing.Size(249, 19)
		Me.OPT_IncludeCost_All.TabIndex = 161
		Me.OPT_IncludeCost_All.TabStop = True
		Me.OPT_IncludeCost_All.Tag = "2"
		Me.OPT_IncludeCost_All.Text = "&Include in Cost Report and Sizing Calculations"
		Me.OPT_IncludeCost_All.UseVisualStyleBackColor = False
		Me.OPT_IncludeCost_CostReportOnly.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_CostReportOnly.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_CostReportOnly.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_CostReportOnly.Location = New System.Drawing.Point(10, 40)
		Me.OPT_IncludeCost_CostReportOnly.Name = "OPT_IncludeCost_CostReportOnly"
		Me.OPT_IncludeCost_CostReportOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_CostReportOnly.Size = New System.Drawing.Size(249, 19)
		Me.OPT_IncludeCost_CostReportOnly.TabIndex = 160
		Me.OPT_IncludeCost_CostReportOnly.TabStop = True
		Me.OPT_IncludeCost_CostReportOnly.Tag = "1"
		Me.OPT_IncludeCost_CostReportOnly.Text = "Include Cost in Cost &Report Only"
		Me.OPT_IncludeCost_CostReportOnly.UseVisualStyleBackColor = False
		Me.OPT_IncludeCost_DoNotInclude.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_DoNotInclude.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_DoNotInclude.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_DoNotInclude.Location = New System.Drawing.Point(10, 19)
		Me.OPT_IncludeCost_DoNotInclude.Name = "OPT_IncludeCost_DoNotInclude"
		Me.OPT_IncludeCost_DoNotInclude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_DoNotInclude.Size = New System.Drawing.Size(169, 19)
		Me.OPT_IncludeCost_DoNotInclude.TabIndex = 159
		Me.OPT_IncludeCost_DoNotInclude.TabStop = True
		Me.OPT_IncludeCost_DoNotInclude.Tag = "0"
		Me.OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost"
		Me.OPT_IncludeCost_DoNotInclude.UseVisualStyleBackColor = False
		Me.LBL_Constraints.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Constraints.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Constraints.Location = New System.Drawing.Point(316, 147)
		Me.LBL_Constraints.Name = "LBL_Constraints"
		Me.LBL_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Constraints.Size = New System.Drawing.Size(168, 14)
		Me.LBL_Constraints.TabIndex = 165
		Me.LBL_Constraints.Text = "Design Requirements:"
		Me.LBL_CostDBDesc.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_CostDBDesc.Location = New System.Drawing.Point(316, 8)
		Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
		Me.LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
		Me.LBL_CostDBDesc.TabIndex = 162
		Me.LBL_CostDBDesc.Text = "Cost Information:"
		Me.TAB_Notes.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Notes.Controls.Add(Me._FRM_TabFolder_4)
		Me.TAB_Notes.Location = New System.Drawing.Point(2, 25)
		Me.TAB_Notes.Name = "TAB_Notes"
		Me.TAB_Notes.Size = New System.Drawing.Size(770, 472)
		Me.TAB_Notes.TabIndex = 4
		Me.TAB_Notes.Text = "No&tes"
		Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_4.Controls.Add(Me.TXT_Notes)
		Me._FRM_TabFolder_4.Controls.Add(Me.BTN_ClearText)
		Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
		Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_4.Size = New System.Drawing.Size(770, 472)
		Me._FRM_TabFolder_4.TabIndex = 172
		Me._FRM_TabFolder_4.Text = "Frame1"
		Me.TXT_Notes.AcceptsReturn = True
		Me.TXT_Notes.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Notes.Location = New System.Drawing.Point(20, 27)
		Me.TXT_Notes.MaxLength = 0
		Me.TXT_Notes.Multiline = True
		Me.TXT_Notes.Name = "TXT_Notes"
		Me.TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.TXT_Notes.Size = New System.Drawing.Size(725, 332)
		Me.TXT_Notes.TabIndex = 173
		Me.BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ClearText.Location = New System.Drawing.Point(337, 378)
		Me.BTN_ClearText.Name = "BTN_ClearText"
		Me.BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ClearText.Size = New System.Drawing.Size(105, 21)
		Me.BTN_ClearText.TabIndex = 174
		Me.BTN_ClearText.Text = "Clear Te&xt"
		Me.BTN_ClearText.UseVisualStyleBackColor = False
		Me.TAB_Status.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Status.Controls.Add(Me._FRM_TabFolder_5)
		Me.TAB_Status.Location = New System.Drawing.Point(2, 25)
		Me.TAB_Status.Name = "TAB_Status"
		Me.TAB_Status.Size = New System.Drawing.Size(770, 472)
		Me.TAB_Status.TabIndex = 5
		Me.TAB_Status.Text = "S&tatus"
		Me._FRM_TabFolder_5.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_5.Controls.Add(Me.LST_Undefined)
		Me._FRM_TabFolder_5.Controls.Add(Me.LBL_Undefined)
		Me._FRM_TabFolder_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_5.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
		Me._FRM_TabFolder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_5.Size = New System.Drawing.Size(770, 472)
		Me._FRM_TabFolder_5.TabIndex = 175
		Me._FRM_TabFolder_5.Text = "Frame1"
		Me.LST_Undefined.BackColor = System.Drawing.SystemColors.Window
		Me.LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_Undefined.Location = New System.Drawing.Point(20, 36)
		Me.LST_Undefined.Name = "LST_Undefined"
		Me.LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_Undefined.SelectedIndexLast = 0
		Me.LST_Undefined.Size = New System.Drawing.Size(725, 264)
		Me.LST_Undefined.TabIndex = 177
		Me.LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Undefined.Location = New System.Drawing.Point(17, 17)
		Me.LBL_Undefined.Name = "LBL_Undefined"
		Me.LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Undefined.Size = New System.Drawing.Size(208, 12)
		Me.LBL_Undefined.TabIndex = 176
		Me.LBL_Undefined.Text = "Undefined Items:"
		Me.IMG_LargeRedPortType.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.IMG_LargeRedPortType.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
		Me.IMG_LargeRedPortType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.IMG_LargeRedPortType.Location = New System.Drawing.Point(460, 246)
		Me.IMG_LargeRedPortType.Name = "IMG_LargeRedPortType"
		Me.IMG_LargeRedPortType.Size = New System.Drawing.Size(262, 212)
		Me.IMG_LargeRedPortType.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.IMG_LargeRedPortType.TabIndex = 217
		Me.IMG_LargeRedPortType.TabStop = False
		Me.IMG_LargeRedPortType.Visible = False
		Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
		Me.LBL_ReadOnly.Location = New System.Drawing.Point(257, 6)
		Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
		Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
		Me.LBL_ReadOnly.TabIndex = 184
		Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
		Me.LBL_ReadOnly.Visible = False
		Me.LBL_JctNumber.AutoSize = True
		Me.LBL_JctNumber.BackColor = System.Drawing.Color.Transparent
		Me.LBL_JctNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_JctNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_JctNumber.Location = New System.Drawing.Point(19, 16)
		Me.LBL_JctNumber.Name = "LBL_JctNumber"
		Me.LBL_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_JctNumber.Size = New System.Drawing.Size(47, 13)
		Me.LBL_JctNumber.TabIndex = 4
		Me.LBL_JctNumber.Text = "Num&ber:"
		Me.LBL_JctNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.LBL_SameAs.AutoSize = True
		Me.LBL_SameAs.BackColor = System.Drawing.Color.Transparent
		Me.LBL_SameAs.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_SameAs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_SameAs.Location = New System.Drawing.Point(19, 85)
		Me.LBL_SameAs.Name = "LBL_SameAs"
		Me.LBL_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_SameAs.Size = New System.Drawing.Size(109, 13)
		Me.LBL_SameAs.TabIndex = 10
		Me.LBL_SameAs.Text = "Copy Data From J&ct..."
		Me.LBL_Name.AutoSize = True
		Me.LBL_Name.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Name.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Name.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Name.Location = New System.Drawing.Point(19, 39)
		Me.LBL_Name.Name = "LBL_Name"
		Me.LBL_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Name.Size = New System.Drawing.Size(38, 13)
		Me.LBL_Name.TabIndex = 6
		Me.LBL_Name.Text = "Na&me:"
		Me.LBL_CustomList.AutoSize = True
		Me.LBL_CustomList.BackColor = System.Drawing.Color.Transparent
		Me.LBL_CustomList.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_CustomList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_CustomList.Location = New System.Drawing.Point(19, 62)
		Me.LBL_CustomList.Name = "LBL_CustomList"
		Me.LBL_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_CustomList.Size = New System.Drawing.Size(75, 13)
		Me.LBL_CustomList.TabIndex = 8
		Me.LBL_CustomList.Text = "D&atabase List:"
		Me.TXT_JctNumber.Location = New System.Drawing.Point(128, 12)
		Me.TXT_JctNumber.Name = "TXT_JctNumber"
		Me.TXT_JctNumber.Size = New System.Drawing.Size(65, 20)
		Me.TXT_JctNumber.TabIndex = 185
		Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy, Me.mAddTime, Me.mCvVsTime, Me.mCvVsOpenPct})
		Me.mEditGrid.Name = "ContextMenuStrip1"
		Me.mEditGrid.Size = New System.Drawing.Size(286, 158)
		Me.mPaste.Name = "mPaste"
		Me.mPaste.Size = New System.Drawing.Size(285, 22)
		Me.mPaste.Text = "&Paste"
		Me.mClear.Name = "mClear"
		Me.mClear.Size = New System.Drawing.Size(285, 22)
		Me.mClear.Text = "Clear All Data"
		Me.mImport.Name = "mImport"
		Me.mImport.Size = New System.Drawing.Size(285, 22)
		Me.mImport.Text = "Import From File..."
		Me.mCopy.Name = "mCopy"
		Me.mCopy.Size = New System.Drawing.Size(285, 22)
		Me.mCopy.Text = "C&opy to Clipboard"
		Me.mAddTime.Name = "mAddTime"
		Me.mAddTime.Size = New System.Drawing.Size(285, 22)
		Me.mAddTime.Text = "Add Time Offset..."
		Me.mCvVsTime.Name = "mCvVsTime"
		Me.mCvVsTime.Size = New System.Drawing.Size(285, 22)
		Me.mCvVsTime.Text = "Create Cv vs. Time from Open Percent..."
		Me.mCvVsOpenPct.Name = "mCvVsOpenPct"
		Me.mCvVsOpenPct.Size = New System.Drawing.Size(285, 22)
		Me.mCvVsOpenPct.Text = "Create Cv vs. Open Percent..."
		Me.CMB_SameAs.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_SameAs.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_SameAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_SameAs.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_SameAs.Location = New System.Drawing.Point(128, 82)
		Me.CMB_SameAs.Name = "CMB_SameAs"
		Me.CMB_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_SameAs.Size = New System.Drawing.Size(220, 21)
		Me.CMB_SameAs.TabIndex = 11
		Me.CMB_Name.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Name.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Name.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Name.Location = New System.Drawing.Point(128, 34)
		Me.CMB_Name.Name = "CMB_Name"
		Me.CMB_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Name.Size = New System.Drawing.Size(220, 21)
		Me.CMB_Name.Sorted = True
		Me.CMB_Name.TabIndex = 7
		Me.CMB_CustomList.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_CustomList.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_CustomList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_CustomList.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_CustomList.Location = New System.Drawing.Point(128, 58)
		Me.CMB_CustomList.Name = "CMB_CustomList"
		Me.CMB_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_CustomList.Size = New System.Drawing.Size(220, 21)
		Me.CMB_CustomList.Sorted = True
		Me.CMB_CustomList.TabIndex = 9
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(795, 635)
		Me.Controls.Add(Me.TXT_JctNumber)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.CMB_SameAs)
		Me.Controls.Add(Me.BTN_Jump)
		Me.Controls.Add(Me.CMB_Name)
		Me.Controls.Add(Me.FRM_Pipes)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.Controls.Add(Me.BTN_Help)
		Me.Controls.Add(Me.CMB_CustomList)
		Me.Controls.Add(Me.FRM_Elevation)
		Me.Controls.Add(Me.TAB_Specs)
		Me.Controls.Add(Me.LBL_ReadOnly)
		Me.Controls.Add(Me.LBL_JctNumber)
		Me.Controls.Add(Me.LBL_SameAs)
		Me.Controls.Add(Me.LBL_Name)
		Me.Controls.Add(Me.LBL_CustomList)
		Me.Controls.Add(Me.IMG_LargeRedPortType)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(107, 172)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "ValveForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Valve Properties"
		Me.FRM_Pipes.ResumeLayout(False)
		Me.FRM_Pipes.PerformLayout()
		Me.FRM_Elevation.ResumeLayout(False)
		Me.FRM_Elevation.PerformLayout()
		CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Specs.ResumeLayout(False)
		Me.TAB_LossModel.ResumeLayout(False)
		Me._FRM_TabFolder_0.ResumeLayout(False)
		Me._FRM_TabFolder_0.PerformLayout()
		Me.FRM_RedPortLoss.ResumeLayout(False)
		Me.FRM_RedPortLoss.PerformLayout()
		CType(Me.IMG_RedPortType, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_LossSource.ResumeLayout(False)
		Me.FRM_LossSource.PerformLayout()
		Me.FRM_RestrictedArea.ResumeLayout(False)
		Me.FRM_RestrictedArea.PerformLayout()
		CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Curve.ResumeLayout(False)
		Me.TAB_Curve_LossMultipliers.ResumeLayout(False)
		Me.TAB_Curve_LossMultipliers.PerformLayout()
		CType(Me.GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Curve_Graph.ResumeLayout(False)
		Me.TAB_Curve_Graph.PerformLayout()
		CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Curve_ParametersAndConstants.ResumeLayout(False)
		Me.TAB_Curve_ParametersAndConstants.PerformLayout()
		CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_BaseAreaType.ResumeLayout(False)
		Me.FRM_BaseAreaType.PerformLayout()
		Me.FRM_ValveSource.ResumeLayout(False)
		Me.FRM_LossModel.ResumeLayout(False)
		Me.FRM_ValveDef.ResumeLayout(False)
		Me.FRM_ValveDef.PerformLayout()
		Me.FRM_ExitValve.ResumeLayout(False)
		Me.FRM_ExitValve.PerformLayout()
		CType(Me.IMG_3KEquation, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Transient.ResumeLayout(False)
		Me._FRM_TabFolder_1.ResumeLayout(False)
		Me.FRM_ApplyTransient.ResumeLayout(False)
		Me.FRM_Event.ResumeLayout(False)
		CType(Me.TAB_Event, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Event.ResumeLayout(False)
		Me.TAB_Event_FirstEvent.ResumeLayout(False)
		Me.FRM_EventTab_FirstEvent.ResumeLayout(False)
		Me.FRM_EventTab_FirstEvent.PerformLayout()
		Me.TAB_Event_SecondEvent.ResumeLayout(False)
		Me.FRM_EventTab_SecondEvent.ResumeLayout(False)
		Me.FRM_EventTab_SecondEvent.PerformLayout()
		Me.FRM_TransientData.ResumeLayout(False)
		CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_TransientData.ResumeLayout(False)
		Me.TAB_TransientData_FirstTransient.ResumeLayout(False)
		Me.FRM_TransientTab_FirstTransient.ResumeLayout(False)
		CType(Me.PIC_TransientButtonImage_FirstTransient, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GRD_TransientData_FirstTransient, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_TransientData_SecondTransient.ResumeLayout(False)
		Me.FRM_TransientTab_SecondTransient.ResumeLayout(False)
		CType(Me.PIC_TransientButtonImage_SecondTransient, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GRD_TransientData_SecondTransient, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Optional.ResumeLayout(False)
		Me._FRM_TabFolder_2.ResumeLayout(False)
		Me.FRM_OpenPct.ResumeLayout(False)
		Me.FRM_OpenPct.PerformLayout()
		CType(Me.PIC_PctOpenButton, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GRD_PctOpen, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_SpecialCondition.ResumeLayout(False)
		Me.FRM_Display.ResumeLayout(False)
		Me.FRM_InitialPressure.ResumeLayout(False)
		Me.FRM_InitialPressure.PerformLayout()
		Me.FRM_Design.ResumeLayout(False)
		Me.FRM_Design.PerformLayout()
		Me.FRM_Icon.ResumeLayout(False)
		CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_GroveFlexFlo.ResumeLayout(False)
		Me.TAB_DesignAlerts.ResumeLayout(False)
		Me._FRM_DesignAlerts.ResumeLayout(False)
		Me.TAB_Sizing.ResumeLayout(False)
		Me._FRM_TabFolder_3.ResumeLayout(False)
		Me.FRM_Sizing.ResumeLayout(False)
		Me.TAB_Notes.ResumeLayout(False)
		Me._FRM_TabFolder_4.ResumeLayout(False)
		Me._FRM_TabFolder_4.PerformLayout()
		Me.TAB_Status.ResumeLayout(False)
		Me._FRM_TabFolder_5.ResumeLayout(False)
		CType(Me.IMG_LargeRedPortType, System.ComponentModel.ISupportInitialize).EndInit()
		Me.mEditGrid.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
