Partial Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart7()
        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.
        'Do not modify it using the code editor.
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
        Me.TAB_Sizing.Controls.Add(Me._FRM_TabFolder_6)
        Me.TAB_Sizing.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Sizing.Name = "TAB_Sizing"
        Me.TAB_Sizing.Size = New System.Drawing.Size(772, 443)
        Me.TAB_Sizing.TabIndex = 6
        Me.TAB_Sizing.Text = "Si&zing"
        Me._FRM_TabFolder_6.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_6.Controls.Add(Me.FRM_Linking)
        Me._FRM_TabFolder_6.Controls.Add(Me.LST_Constraints)
        Me._FRM_TabFolder_6.Controls.Add(Me.FRM_Sizing)
        Me._FRM_TabFolder_6.Controls.Add(Me.LST_PumpList)
        Me._FRM_TabFolder_6.Controls.Add(Me.BTN_SetJctCost)
        Me._FRM_TabFolder_6.Controls.Add(Me.LST_CostsInfo)
        Me._FRM_TabFolder_6.Controls.Add(Me.BTN_SelectConstraint_Invert)
        Me._FRM_TabFolder_6.Controls.Add(Me.BTN_SelectConstraint_All)
        Me._FRM_TabFolder_6.Controls.Add(Me.BTN_SelectConstraint_None)
        Me._FRM_TabFolder_6.Controls.Add(Me.BTN_SizingSummary)
        Me._FRM_TabFolder_6.Controls.Add(Me.BTN_Constraints)
        Me._FRM_TabFolder_6.Controls.Add(Me.LBL_Constraints)
        Me._FRM_TabFolder_6.Controls.Add(Me.LBL_PumpList)
        Me._FRM_TabFolder_6.Controls.Add(Me.LBL_CostDBDesc)
        Me._FRM_TabFolder_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_6.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_6.Name = "_FRM_TabFolder_6"
        Me._FRM_TabFolder_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_6.Size = New System.Drawing.Size(772, 443)
        Me._FRM_TabFolder_6.TabIndex = 148
        Me._FRM_TabFolder_6.Text = "Frame1"
        Me.FRM_Linking.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Linking.Controls.Add(Me.OPT_Linking_LinkTo)
        Me.FRM_Linking.Controls.Add(Me.OPT_Linking_LinkBasis)
        Me.FRM_Linking.Controls.Add(Me.OPT_Linking_NoLink)
        Me.FRM_Linking.Controls.Add(Me.CMB_LinkToPump)
        Me.FRM_Linking.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Linking.Location = New System.Drawing.Point(18, 119)
        Me.FRM_Linking.Name = "FRM_Linking"
        Me.FRM_Linking.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Linking.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Linking.Size = New System.Drawing.Size(324, 90)
        Me.FRM_Linking.TabIndex = 164
        Me.FRM_Linking.TabStop = False
        Me.FRM_Linking.Text = "Linking"
        Me.FRM_Linking.Visible = False
        Me.OPT_Linking_LinkTo.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Linking_LinkTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Linking_LinkTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Linking_LinkTo.Location = New System.Drawing.Point(10, 63)
        Me.OPT_Linking_LinkTo.Name = "OPT_Linking_LinkTo"
        Me.OPT_Linking_LinkTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Linking_LinkTo.Size = New System.Drawing.Size(63, 17)
        Me.OPT_Linking_LinkTo.TabIndex = 168
        Me.OPT_Linking_LinkTo.TabStop = True
        Me.OPT_Linking_LinkTo.Tag = "2"
        Me.OPT_Linking_LinkTo.Text = "Lin&k to:"
        Me.OPT_Linking_LinkTo.UseVisualStyleBackColor = False
        Me.OPT_Linking_LinkBasis.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Linking_LinkBasis.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Linking_LinkBasis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Linking_LinkBasis.Location = New System.Drawing.Point(10, 43)
        Me.OPT_Linking_LinkBasis.Name = "OPT_Linking_LinkBasis"
        Me.OPT_Linking_LinkBasis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Linking_LinkBasis.Size = New System.Drawing.Size(198, 17)
        Me.OPT_Linking_LinkBasis.TabIndex = 167
        Me.OPT_Linking_LinkBasis.TabStop = True
        Me.OPT_Linking_LinkBasis.Tag = "1"
        Me.OPT_Linking_LinkBasis.Text = "&Use as a Link Basis Pump"
        Me.OPT_Linking_LinkBasis.UseVisualStyleBackColor = False
        Me.OPT_Linking_NoLink.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Linking_NoLink.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Linking_NoLink.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Linking_NoLink.Location = New System.Drawing.Point(10, 22)
        Me.OPT_Linking_NoLink.Name = "OPT_Linking_NoLink"
        Me.OPT_Linking_NoLink.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Linking_NoLink.Size = New System.Drawing.Size(198, 17)
        Me.OPT_Linking_NoLink.TabIndex = 166
        Me.OPT_Linking_NoLink.TabStop = True
        Me.OPT_Linking_NoLink.Tag = "0"
        Me.OPT_Linking_NoLink.Text = "&No Link"
        Me.OPT_Linking_NoLink.UseVisualStyleBackColor = False
        Me.CMB_LinkToPump.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_LinkToPump.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_LinkToPump.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_LinkToPump.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_LinkToPump.Location = New System.Drawing.Point(80, 62)
        Me.CMB_LinkToPump.Name = "CMB_LinkToPump"
        Me.CMB_LinkToPump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_LinkToPump.Size = New System.Drawing.Size(232, 21)
        Me.CMB_LinkToPump.TabIndex = 165
        Me.LST_Constraints.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Constraints.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Constraints.Location = New System.Drawing.Point(361, 201)
        Me.LST_Constraints.Name = "LST_Constraints"
        Me.LST_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Constraints.SelectedIndexLast = 0
        Me.LST_Constraints.Size = New System.Drawing.Size(387, 94)
        Me.LST_Constraints.Sorted = True
        Me.LST_Constraints.TabIndex = 163
        Me.FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Sizing.Controls.Add(Me.OPT_Optimize_Optimize)
        Me.FRM_Sizing.Controls.Add(Me.OPT_Optimize_DoNotOptimize)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_All)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_CostReportOnly)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_DoNotInclude)
        Me.FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Sizing.Location = New System.Drawing.Point(17, 19)
        Me.FRM_Sizing.Name = "FRM_Sizing"
        Me.FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Sizing.Size = New System.Drawing.Size(324, 87)
        Me.FRM_Sizing.TabIndex = 157
        Me.FRM_Sizing.TabStop = False
        Me.FRM_Sizing.Text = "Sizing and Cost"
        Me.OPT_Optimize_Optimize.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Optimize_Optimize.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Optimize_Optimize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Optimize_Optimize.Location = New System.Drawing.Point(231, 30)
        Me.OPT_Optimize_Optimize.Name = "OPT_Optimize_Optimize"
        Me.OPT_Optimize_Optimize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Optimize_Optimize.Size = New System.Drawing.Size(110, 19)
        Me.OPT_Optimize_Optimize.TabIndex = 162
        Me.OPT_Optimize_Optimize.TabStop = True
        Me.OPT_Optimize_Optimize.Tag = "1"
        Me.OPT_Optimize_Optimize.Text = "&Automated Size"
        Me.OPT_Optimize_Optimize.UseVisualStyleBackColor = False
        Me.OPT_Optimize_Optimize.Visible = False
        Me.OPT_Optimize_DoNotOptimize.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Optimize_DoNotOptimize.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Optimize_DoNotOptimize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Optimize_DoNotOptimize.Location = New System.Drawing.Point(231, 8)
        Me.OPT_Optimize_DoNotOptimize.Name = "OPT_Optimize_DoNotOptimize"
        Me.OPT_Optimize_DoNotOptimize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Optimize_DoNotOptimize.Size = New System.Drawing.Size(110, 19)
        Me.OPT_Optimize_DoNotOptimize.TabIndex = 161
        Me.OPT_Optimize_DoNotOptimize.TabStop = True
        Me.OPT_Optimize_DoNotOptimize.Tag = "0"
        Me.OPT_Optimize_DoNotOptimize.Text = "Do N&ot Size"
        Me.OPT_Optimize_DoNotOptimize.UseVisualStyleBackColor = False
        Me.OPT_Optimize_DoNotOptimize.Visible = False
        Me.OPT_IncludeCost_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IncludeCost_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IncludeCost_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IncludeCost_All.Location = New System.Drawing.Point(10, 60)
        Me.OPT_IncludeCost_All.Name = "OPT_IncludeCost_All"
        Me.OPT_IncludeCost_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IncludeCost_All.Size = New System.Drawing.Size(295, 19)
        Me.OPT_IncludeCost_All.TabIndex = 160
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
        Me.OPT_IncludeCost_CostReportOnly.Size = New System.Drawing.Size(276, 19)
        Me.OPT_IncludeCost_CostReportOnly.TabIndex = 159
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
        Me.OPT_IncludeCost_DoNotInclude.TabIndex = 158
        Me.OPT_IncludeCost_DoNotInclude.TabStop = True
        Me.OPT_IncludeCost_DoNotInclude.Tag = "0"
        Me.OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost"
        Me.OPT_IncludeCost_DoNotInclude.UseVisualStyleBackColor = False
        Me.LST_PumpList.BackColor = System.Drawing.SystemColors.Window
        Me.LST_PumpList.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_PumpList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_PumpList.Location = New System.Drawing.Point(14, 238)
        Me.LST_PumpList.Name = "LST_PumpList"
        Me.LST_PumpList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_PumpList.SelectedIndexLast = 0
        Me.LST_PumpList.Size = New System.Drawing.Size(329, 69)
        Me.LST_PumpList.TabIndex = 156
        Me.LST_PumpList.Visible = False
        Me.BTN_SetJctCost.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetJctCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetJctCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetJctCost.Location = New System.Drawing.Point(361, 142)
        Me.BTN_SetJctCost.Name = "BTN_SetJctCost"
        Me.BTN_SetJctCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetJctCost.Size = New System.Drawing.Size(155, 21)
        Me.BTN_SetJctCost.TabIndex = 155
        Me.BTN_SetJctCost.Text = "Cost Application..."
        Me.BTN_SetJctCost.UseVisualStyleBackColor = False
        Me.LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
        Me.LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_CostsInfo.Location = New System.Drawing.Point(361, 28)
        Me.LST_CostsInfo.Name = "LST_CostsInfo"
        Me.LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_CostsInfo.SelectedIndexLast = 0
        Me.LST_CostsInfo.Size = New System.Drawing.Size(387, 108)
        Me.LST_CostsInfo.TabIndex = 154
        Me.BTN_SelectConstraint_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_Invert.Location = New System.Drawing.Point(445, 301)
        Me.BTN_SelectConstraint_Invert.Name = "BTN_SelectConstraint_Invert"
        Me.BTN_SelectConstraint_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_Invert.Size = New System.Drawing.Size(42, 21)
        Me.BTN_SelectConstraint_Invert.TabIndex = 153
        Me.BTN_SelectConstraint_Invert.Text = "Invert"
        Me.BTN_SelectConstraint_Invert.UseVisualStyleBackColor = False
        Me.BTN_SelectConstraint_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_All.Location = New System.Drawing.Point(361, 301)
        Me.BTN_SelectConstraint_All.Name = "BTN_SelectConstraint_All"
        Me.BTN_SelectConstraint_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_All.Size = New System.Drawing.Size(42, 21)
        Me.BTN_SelectConstraint_All.TabIndex = 152
        Me.BTN_SelectConstraint_All.Text = "All"
        Me.BTN_SelectConstraint_All.UseVisualStyleBackColor = False
        Me.BTN_SelectConstraint_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_None.Location = New System.Drawing.Point(403, 301)
        Me.BTN_SelectConstraint_None.Name = "BTN_SelectConstraint_None"
        Me.BTN_SelectConstraint_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_None.Size = New System.Drawing.Size(42, 21)
        Me.BTN_SelectConstraint_None.TabIndex = 151
        Me.BTN_SelectConstraint_None.Text = "None"
        Me.BTN_SelectConstraint_None.UseVisualStyleBackColor = False
        Me.BTN_SizingSummary.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SizingSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SizingSummary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SizingSummary.Location = New System.Drawing.Point(361, 328)
        Me.BTN_SizingSummary.Name = "BTN_SizingSummary"
        Me.BTN_SizingSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SizingSummary.Size = New System.Drawing.Size(116, 21)
        Me.BTN_SizingSummary.TabIndex = 150
        Me.BTN_SizingSummary.Text = "Sizing Summar&y..."
        Me.BTN_SizingSummary.UseVisualStyleBackColor = False
        Me.BTN_Constraints.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Constraints.Location = New System.Drawing.Point(483, 328)
        Me.BTN_Constraints.Name = "BTN_Constraints"
        Me.BTN_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Constraints.Size = New System.Drawing.Size(118, 21)
        Me.BTN_Constraints.TabIndex = 149
        Me.BTN_Constraints.Text = "Sizing &Parameters..."
        Me.BTN_Constraints.UseVisualStyleBackColor = False
        Me.LBL_Constraints.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Constraints.Location = New System.Drawing.Point(361, 185)
        Me.LBL_Constraints.Name = "LBL_Constraints"
        Me.LBL_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Constraints.Size = New System.Drawing.Size(168, 14)
        Me.LBL_Constraints.TabIndex = 171
        Me.LBL_Constraints.Text = "Design Requirements:"
        Me.LBL_PumpList.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_PumpList.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PumpList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PumpList.Location = New System.Drawing.Point(16, 221)
        Me.LBL_PumpList.Name = "LBL_PumpList"
        Me.LBL_PumpList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PumpList.Size = New System.Drawing.Size(116, 15)
        Me.LBL_PumpList.TabIndex = 170
        Me.LBL_PumpList.Text = "Pump L&ist:"
        Me.LBL_PumpList.Visible = False
        Me.LBL_CostDBDesc.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CostDBDesc.Location = New System.Drawing.Point(361, 12)
        Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
        Me.LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
        Me.LBL_CostDBDesc.TabIndex = 169
        Me.LBL_CostDBDesc.Text = "Cost Information:"
        Me.TAB_Notes.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Notes.Controls.Add(Me._FRM_TabFolder_7)
        Me.TAB_Notes.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Notes.Name = "TAB_Notes"
        Me.TAB_Notes.Size = New System.Drawing.Size(772, 443)
        Me.TAB_Notes.TabIndex = 7
        Me.TAB_Notes.Text = "No&tes"
        Me._FRM_TabFolder_7.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_7.Controls.Add(Me.BTN_ClearText)
        Me._FRM_TabFolder_7.Controls.Add(Me.TXT_Notes)
        Me._FRM_TabFolder_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_7.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_7.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_7.Name = "_FRM_TabFolder_7"
        Me._FRM_TabFolder_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_7.Size = New System.Drawing.Size(772, 443)
        Me._FRM_TabFolder_7.TabIndex = 145
        Me._FRM_TabFolder_7.Text = "Frame1"
        Me.BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearText.Location = New System.Drawing.Point(333, 369)
        Me.BTN_ClearText.Name = "BTN_ClearText"
        Me.BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearText.Size = New System.Drawing.Size(105, 21)
        Me.BTN_ClearText.TabIndex = 147
        Me.BTN_ClearText.Text = "Clear T&ext"
        Me.BTN_ClearText.UseVisualStyleBackColor = False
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
        Me.TXT_Notes.Size = New System.Drawing.Size(728, 322)
        Me.TXT_Notes.TabIndex = 146
        Me.TAB_Status.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Status.Controls.Add(Me._FRM_TabFolder_8)
        Me.TAB_Status.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Status.Name = "TAB_Status"
        Me.TAB_Status.Size = New System.Drawing.Size(772, 443)
        Me.TAB_Status.TabIndex = 8
        Me.TAB_Status.Text = "S&tatus"
        Me._FRM_TabFolder_8.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_8.Controls.Add(Me.LST_Undefined)
        Me._FRM_TabFolder_8.Controls.Add(Me.LBL_Undefined)
        Me._FRM_TabFolder_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_8.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_8.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_8.Name = "_FRM_TabFolder_8"
        Me._FRM_TabFolder_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_8.Size = New System.Drawing.Size(772, 443)
        Me._FRM_TabFolder_8.TabIndex = 142
        Me._FRM_TabFolder_8.Text = "Frame1"
        Me.LST_Undefined.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Undefined.Location = New System.Drawing.Point(20, 36)
        Me.LST_Undefined.Name = "LST_Undefined"
        Me.LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Undefined.SelectedIndexLast = 0
        Me.LST_Undefined.Size = New System.Drawing.Size(728, 316)
        Me.LST_Undefined.TabIndex = 143
        Me.LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Undefined.Location = New System.Drawing.Point(17, 17)
        Me.LBL_Undefined.Name = "LBL_Undefined"
        Me.LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Undefined.Size = New System.Drawing.Size(207, 17)
        Me.LBL_Undefined.TabIndex = 144
        Me.LBL_Undefined.Text = "Undefined &Items:"
        Me.CMB_SameAs.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_SameAs.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SameAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SameAs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SameAs.Location = New System.Drawing.Point(126, 82)
        Me.CMB_SameAs.Name = "CMB_SameAs"
        Me.CMB_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SameAs.Size = New System.Drawing.Size(220, 21)
        Me.CMB_SameAs.TabIndex = 11
        Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Jump.Location = New System.Drawing.Point(700, 65)
        Me.BTN_Jump.Name = "BTN_Jump"
        Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Jump.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Jump.TabIndex = 2
        Me.BTN_Jump.Text = "&Jump..."
        Me.BTN_Jump.UseVisualStyleBackColor = False
        Me.CMB_Name.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Name.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Name.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Name.Location = New System.Drawing.Point(126, 35)
        Me.CMB_Name.Name = "CMB_Name"
        Me.CMB_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Name.Size = New System.Drawing.Size(220, 21)
        Me.CMB_Name.Sorted = True
        Me.CMB_Name.TabIndex = 7
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(700, 11)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(85, 21)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(700, 38)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(700, 92)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(85, 21)
        Me.BTN_Help.TabIndex = 3
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        Me.TXT_JctNumber.AcceptsReturn = True
        Me.TXT_JctNumber.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_JctNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_JctNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_JctNumber.Location = New System.Drawing.Point(126, 12)
        Me.TXT_JctNumber.MaxLength = 0
        Me.TXT_JctNumber.Name = "TXT_JctNumber"
        Me.TXT_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_JctNumber.Size = New System.Drawing.Size(65, 20)
        Me.TXT_JctNumber.TabIndex = 5
        Me.CMB_CustomList.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_CustomList.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_CustomList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_CustomList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_CustomList.Location = New System.Drawing.Point(126, 58)
        Me.CMB_CustomList.Name = "CMB_CustomList"
        Me.CMB_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_CustomList.Size = New System.Drawing.Size(220, 21)
        Me.CMB_CustomList.Sorted = True
        Me.CMB_CustomList.TabIndex = 9
        Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(252, 6)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
        Me.LBL_ReadOnly.TabIndex = 105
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
        Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy, Me.mAddTime})
        Me.mEditGrid.Name = "ContextMenuStrip1"
        Me.mEditGrid.Size = New System.Drawing.Size(172, 114)
        Me.mPaste.Image = My.Resources.Resources.aft16_Paste
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Size = New System.Drawing.Size(171, 22)
        Me.mPaste.Text = "&Paste"
        Me.mClear.Image = My.Resources.Resources.aft16_Eraser_2
        Me.mClear.Name = "mClear"
        Me.mClear.Size = New System.Drawing.Size(171, 22)
        Me.mClear.Text = "Clear All Data"
        Me.mImport.Name = "mImport"
        Me.mImport.Size = New System.Drawing.Size(171, 22)
        Me.mImport.Text = "Import From File..."
        Me.mCopy.Image = My.Resources.Resources.aft16_Copy
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Size = New System.Drawing.Size(171, 22)
        Me.mCopy.Text = "C&opy to Clipboard"
        Me.mAddTime.Name = "mAddTime"
        Me.mAddTime.Size = New System.Drawing.Size(171, 22)
        Me.mAddTime.Text = "Add Time Offset"
        Me.mForQuadCompare.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mHeadVsFlow, Me.mEfficiencyVsFlow, Me.mPowerVsFlow})
        Me.mForQuadCompare.Name = "mForQuadCompare"
        Me.mForQuadCompare.Size = New System.Drawing.Size(200, 70)
        Me.mHeadVsFlow.Name = "mHeadVsFlow"
        Me.mHeadVsFlow.Size = New System.Drawing.Size(199, 22)
        Me.mHeadVsFlow.Text = "Head vs. Flowrate..."
        Me.mEfficiencyVsFlow.Name = "mEfficiencyVsFlow"
        Me.mEfficiencyVsFlow.Size = New System.Drawing.Size(199, 22)
        Me.mEfficiencyVsFlow.Text = "Efficiency vs. Flowrate..."
        Me.mPowerVsFlow.Name = "mPowerVsFlow"
        Me.mPowerVsFlow.Size = New System.Drawing.Size(199, 22)
        Me.mPowerVsFlow.Text = "Power vs. Flowrate..."
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(798, 602)
        Me.Controls.Add(Me.TXT_Check)
        Me.Controls.Add(Me.FRM_Elevation)
        Me.Controls.Add(Me.FRM_Pipes)
        Me.Controls.Add(Me.TAB_Specs)
        Me.Controls.Add(Me.CMB_SameAs)
        Me.Controls.Add(Me.BTN_Jump)
        Me.Controls.Add(Me.CMB_Name)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.TXT_JctNumber)
        Me.Controls.Add(Me.CMB_CustomList)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.LBL_JctNumber)
        Me.Controls.Add(Me.LBL_SameAs)
        Me.Controls.Add(Me.LBL_Name)
        Me.Controls.Add(Me.LBL_CustomList)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(74, 210)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PumpForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Pump Properties"
        CType(Me.PIC_Compare4QuadImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_Compare4QuadImage_SecondTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_Elevation.ResumeLayout(False)
        Me.FRM_Elevation.PerformLayout()
        Me.FRM_Pipes.ResumeLayout(False)
        Me.FRM_Pipes.PerformLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Specs.ResumeLayout(False)
        Me.TAB_PumpModel.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me.FRM_PipingGroup.ResumeLayout(False)
        Me.FRM_SubmergedPump.ResumeLayout(False)
        Me.FRM_SubmergedPump.PerformLayout()
        Me.FRM_CloseVelocity.ResumeLayout(False)
        Me.FRM_CloseVelocity.PerformLayout()
        Me.FRM_Type.ResumeLayout(False)
        Me.FRM_Type.PerformLayout()
        Me.FRM_Stagnation.ResumeLayout(False)
        CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve.ResumeLayout(False)
        Me.TAB_Curve_PumpGraph.ResumeLayout(False)
        Me.TAB_Curve_PumpGraph.PerformLayout()
        CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve_NPSHRGraph.ResumeLayout(False)
        Me.TAB_Curve_NPSHRGraph.PerformLayout()
        CType(Me.GRA_NPSHR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve_EfficiencyGraph.ResumeLayout(False)
        Me.TAB_Curve_EfficiencyGraph.PerformLayout()
        CType(Me.GRA_Efficiency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve_ParametersAndConstants.ResumeLayout(False)
        Me.TAB_Curve_ParametersAndConstants.PerformLayout()
        CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_CompressionThermodynamics.ResumeLayout(False)
        Me.FRM_CompressionThermodynamics.PerformLayout()
        Me.FRM_AssignedFlowPressure.ResumeLayout(False)
        Me.FRM_AssignedFlowPressure.PerformLayout()
        Me.FRM_Density.ResumeLayout(False)
        Me.FRM_Density.PerformLayout()
        Me.FRM_ImpellerRatio.ResumeLayout(False)
        Me.FRM_ImpellerRatio.PerformLayout()
        Me.TAB_VariableSpeed.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me.FRM_Speed.ResumeLayout(False)
        Me.FRM_Speed.PerformLayout()
        Me.FRM_Control.ResumeLayout(False)
        Me.FRM_Control.PerformLayout()
        Me.FRM_ControlExceed.ResumeLayout(False)
        Me.FRM_StagnationControl.ResumeLayout(False)
        Me.TAB_Thermal.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me.FRM_Thermal.ResumeLayout(False)
        Me.FRM_Thermal.PerformLayout()
        Me.TAB_DeRating.ResumeLayout(False)
        Me._FRM_TabFolder_3.ResumeLayout(False)
        Me.FRM_UserDeratingFactors.ResumeLayout(False)
        Me.FRM_UserDeratingFactors.PerformLayout()
        Me.FRM_EffDerating.ResumeLayout(False)
        Me.FRM_EffDerating.PerformLayout()
        Me.FRM_DeratingMethod.ResumeLayout(False)
        Me.FRM_DeratingData.ResumeLayout(False)
        Me.FRM_DeratingData.PerformLayout()
        Me.TAB_Transient.ResumeLayout(False)
        Me._FRM_TabFolder_4.ResumeLayout(False)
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
        Me.FRM_Event.ResumeLayout(False)
        CType(Me.TAB_Event, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Event.ResumeLayout(False)
        Me.TAB_Event_FirstEvent.ResumeLayout(False)
        Me.FRM_EventTab_FirstEvent.ResumeLayout(False)
        Me.FRM_EventTab_FirstEvent.PerformLayout()
        Me.TAB_Event_SecondEvent.ResumeLayout(False)
        Me.FRM_EventTab_SecondEvent.ResumeLayout(False)
        Me.FRM_EventTab_SecondEvent.PerformLayout()
        Me.TAB_Event_InertialData.ResumeLayout(False)
        Me.FRM_EventTab_InertialData.ResumeLayout(False)
        Me.FRM_EventTab_InertialData.PerformLayout()
        Me.FRM_RatedConditions.ResumeLayout(False)
        CType(Me.IMG_AngleTypeDisabled_TypeB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_AngleTypeDisabled_TypeA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_AngleTypeEnabled_TypeA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_AngleTypeEnabled_TypeB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_ApplyTransient.ResumeLayout(False)
        Me.TAB_Optional.ResumeLayout(False)
        Me._FRM_TabFolder_5.ResumeLayout(False)
        Me.FRM_NumParallelPumps.ResumeLayout(False)
        Me.FRM_Design.ResumeLayout(False)
        Me.FRM_Design.PerformLayout()
        Me.FRM_InitialPressure.ResumeLayout(False)
        Me.FRM_InitialPressure.PerformLayout()
        Me.FRM_Display.ResumeLayout(False)
        Me.FRM_Icon.ResumeLayout(False)
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_Viscosity.ResumeLayout(False)
        Me.FRM_Viscosity.PerformLayout()
        Me.FRM_BEPFlow.ResumeLayout(False)
        Me.FRM_BEPFlow.PerformLayout()
        Me.FRM_AddEfficiencyData.ResumeLayout(False)
        CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_EfficiencyData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_SpecialCondition.ResumeLayout(False)
        Me.FRM_ImpellerDia.ResumeLayout(False)
        Me.FRM_ImpellerDia.PerformLayout()
        Me.FRM_ShaftSize.ResumeLayout(False)
        Me.FRM_ShaftSize.PerformLayout()
        Me.TAB_DesignAlerts.ResumeLayout(False)
        Me._FRM_DesignAlerts.ResumeLayout(False)
        Me.TAB_Sizing.ResumeLayout(False)
        Me._FRM_TabFolder_6.ResumeLayout(False)
        Me.FRM_Linking.ResumeLayout(False)
        Me.FRM_Sizing.ResumeLayout(False)
        Me.TAB_Notes.ResumeLayout(False)
        Me._FRM_TabFolder_7.ResumeLayout(False)
        Me._FRM_TabFolder_7.PerformLayout()
        Me.TAB_Status.ResumeLayout(False)
        Me._FRM_TabFolder_8.ResumeLayout(False)
        Me.mEditGrid.ResumeLayout(False)
        Me.mForQuadCompare.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
