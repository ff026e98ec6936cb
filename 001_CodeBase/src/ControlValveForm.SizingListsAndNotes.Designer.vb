Partial Friend Class ControlValveForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Private Sub InitializeComponentPart5()

        Me.CMB_LinkToCV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_LinkToCV.Size = New System.Drawing.Size(255, 21)
        Me.CMB_LinkToCV.TabIndex = 90
        Me.LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
        Me.LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_CostsInfo.Location = New System.Drawing.Point(328, 28)
        Me.LST_CostsInfo.Name = "LST_CostsInfo"
        Me.LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_CostsInfo.SelectedIndexLast = 0
        Me.LST_CostsInfo.Size = New System.Drawing.Size(372, 82)
        Me.LST_CostsInfo.TabIndex = 88
        Me.BTN_SetJctCost.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetJctCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetJctCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetJctCost.Location = New System.Drawing.Point(328, 116)
        Me.BTN_SetJctCost.Name = "BTN_SetJctCost"
        Me.BTN_SetJctCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetJctCost.Size = New System.Drawing.Size(155, 21)
        Me.BTN_SetJctCost.TabIndex = 87
        Me.BTN_SetJctCost.Text = "Cost Application..."
        Me.BTN_SetJctCost.UseVisualStyleBackColor = False
        Me.BTN_SelectConstraint_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_Invert.Location = New System.Drawing.Point(412, 263)
        Me.BTN_SelectConstraint_Invert.Name = "BTN_SelectConstraint_Invert"
        Me.BTN_SelectConstraint_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_Invert.Size = New System.Drawing.Size(42, 20)
        Me.BTN_SelectConstraint_Invert.TabIndex = 86
        Me.BTN_SelectConstraint_Invert.Text = "Invert"
        Me.BTN_SelectConstraint_Invert.UseVisualStyleBackColor = False
        Me.BTN_SelectConstraint_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_All.Location = New System.Drawing.Point(328, 263)
        Me.BTN_SelectConstraint_All.Name = "BTN_SelectConstraint_All"
        Me.BTN_SelectConstraint_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_All.Size = New System.Drawing.Size(42, 20)
        Me.BTN_SelectConstraint_All.TabIndex = 85
        Me.BTN_SelectConstraint_All.Text = "All"
        Me.BTN_SelectConstraint_All.UseVisualStyleBackColor = False
        Me.BTN_SelectConstraint_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_None.Location = New System.Drawing.Point(370, 263)
        Me.BTN_SelectConstraint_None.Name = "BTN_SelectConstraint_None"
        Me.BTN_SelectConstraint_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_None.Size = New System.Drawing.Size(42, 20)
        Me.BTN_SelectConstraint_None.TabIndex = 84
        Me.BTN_SelectConstraint_None.Text = "None"
        Me.BTN_SelectConstraint_None.UseVisualStyleBackColor = False
        Me.BTN_SizingSummary.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SizingSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SizingSummary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SizingSummary.Location = New System.Drawing.Point(328, 289)
        Me.BTN_SizingSummary.Name = "BTN_SizingSummary"
        Me.BTN_SizingSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SizingSummary.Size = New System.Drawing.Size(116, 21)
        Me.BTN_SizingSummary.TabIndex = 83
        Me.BTN_SizingSummary.Text = "Sizing Summar&y..."
        Me.BTN_SizingSummary.UseVisualStyleBackColor = False
        Me.BTN_Constraints.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Constraints.Location = New System.Drawing.Point(450, 289)
        Me.BTN_Constraints.Name = "BTN_Constraints"
        Me.BTN_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Constraints.Size = New System.Drawing.Size(118, 21)
        Me.BTN_Constraints.TabIndex = 82
        Me.BTN_Constraints.Text = "Sizing &Parameters..."
        Me.BTN_Constraints.UseVisualStyleBackColor = False
        Me.LBL_Constraints.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Constraints.Location = New System.Drawing.Point(328, 147)
        Me.LBL_Constraints.Name = "LBL_Constraints"
        Me.LBL_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Constraints.Size = New System.Drawing.Size(168, 14)
        Me.LBL_Constraints.TabIndex = 103
        Me.LBL_Constraints.Text = "Design Requirements:"
        Me.LBL_CostDBDesc.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CostDBDesc.Location = New System.Drawing.Point(328, 12)
        Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
        Me.LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
        Me.LBL_CostDBDesc.TabIndex = 102
        Me.LBL_CostDBDesc.Text = "Cost Information:"
        Me.LST_CVList.BackColor = System.Drawing.SystemColors.Window
        Me.LST_CVList.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_CVList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_CVList.Location = New System.Drawing.Point(15, 263)
        Me.LST_CVList.Name = "LST_CVList"
        Me.LST_CVList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_CVList.SelectedIndexLast = 0
        Me.LST_CVList.Size = New System.Drawing.Size(369, 69)
        Me.LST_CVList.TabIndex = 95
        Me.LST_CVList.Visible = False
        Me.LBL_CVList.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CVList.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CVList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CVList.Location = New System.Drawing.Point(15, 249)
        Me.LBL_CVList.Name = "LBL_CVList"
        Me.LBL_CVList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CVList.Size = New System.Drawing.Size(116, 22)
        Me.LBL_CVList.TabIndex = 104
        Me.LBL_CVList.Text = "Control Valve L&ist:"
        Me.LBL_CVList.Visible = False
        Me.TAB_Notes.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Notes.Controls.Add(_FRM_TabFolder_5)
        Me.TAB_Notes.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Notes.Name = "TAB_Notes"
        Me.TAB_Notes.Size = New System.Drawing.Size(747, 369)
        Me.TAB_Notes.TabIndex = 5
        Me.TAB_Notes.Text = "No&tes"
        _FRM_TabFolder_5.BackColor = System.Drawing.SystemColors.Control
        _FRM_TabFolder_5.Controls.Add(BTN_ClearText)
        _FRM_TabFolder_5.Controls.Add(TXT_Notes)
        _FRM_TabFolder_5.Cursor = System.Windows.Forms.Cursors.Default
        _FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
        _FRM_TabFolder_5.ForeColor = System.Drawing.SystemColors.ControlText
        _FRM_TabFolder_5.Location = New System.Drawing.Point(0, 0)
        _FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
        _FRM_TabFolder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        _FRM_TabFolder_5.Size = New System.Drawing.Size(747, 369)
        _FRM_TabFolder_5.TabIndex = 78
        _FRM_TabFolder_5.Text = "Frame1"
        BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
        BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
        BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_ClearText.Location = New System.Drawing.Point(352, 328)
        BTN_ClearText.Name = "BTN_ClearText"
        BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_ClearText.Size = New System.Drawing.Size(105, 21)
        BTN_ClearText.TabIndex = 80
        BTN_ClearText.Text = "Clear Te&xt"
        BTN_ClearText.UseVisualStyleBackColor = False
        TXT_Notes.AcceptsReturn = True
        TXT_Notes.BackColor = System.Drawing.SystemColors.Window
        TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_Notes.Location = New System.Drawing.Point(20, 27)
        TXT_Notes.MaxLength = 0
        TXT_Notes.Multiline = True
        TXT_Notes.Name = "TXT_Notes"
        TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_Notes.Size = New System.Drawing.Size(706, 281)
        TXT_Notes.TabIndex = 79
        TAB_Status.BackColor = System.Drawing.SystemColors.Control
        TAB_Status.Controls.Add(_FRM_TabFolder_6)
        TAB_Status.Location = New System.Drawing.Point(2, 25)
        TAB_Status.Name = "TAB_Status"
        TAB_Status.Size = New System.Drawing.Size(747, 369)
        TAB_Status.TabIndex = 6
        TAB_Status.Text = "S&tatus"
        _FRM_TabFolder_6.BackColor = System.Drawing.SystemColors.Control
        _FRM_TabFolder_6.Controls.Add(LST_Undefined)
        _FRM_TabFolder_6.Controls.Add(LBL_Undefined)
        _FRM_TabFolder_6.Cursor = System.Windows.Forms.Cursors.Default
        _FRM_TabFolder_6.Dock = System.Windows.Forms.DockStyle.Fill
        _FRM_TabFolder_6.ForeColor = System.Drawing.SystemColors.ControlText
        _FRM_TabFolder_6.Location = New System.Drawing.Point(0, 0)
        _FRM_TabFolder_6.Name = "_FRM_TabFolder_6"
        _FRM_TabFolder_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        _FRM_TabFolder_6.Size = New System.Drawing.Size(747, 369)
        _FRM_TabFolder_6.TabIndex = 75
        _FRM_TabFolder_6.Text = "Frame1"
        LST_Undefined.BackColor = System.Drawing.SystemColors.Window
        LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
        LST_Undefined.Location = New System.Drawing.Point(20, 33)
        LST_Undefined.Name = "LST_Undefined"
        LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        LST_Undefined.SelectedIndexLast = 0
        LST_Undefined.Size = New System.Drawing.Size(706, 277)
        LST_Undefined.TabIndex = 76
        LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
        LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_Undefined.Location = New System.Drawing.Point(17, 16)
        LBL_Undefined.Name = "LBL_Undefined"
        LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_Undefined.Size = New System.Drawing.Size(208, 13)
        LBL_Undefined.TabIndex = 77
        LBL_Undefined.Text = "Undefined Items:"
        LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        LBL_ReadOnly.Location = New System.Drawing.Point(256, 6)
        LBL_ReadOnly.Name = "LBL_ReadOnly"
        LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
        LBL_ReadOnly.TabIndex = 56
        LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        LBL_ReadOnly.Visible = False
        LBL_JctNumber.AutoSize = True
        LBL_JctNumber.BackColor = System.Drawing.Color.Transparent
        LBL_JctNumber.Cursor = System.Windows.Forms.Cursors.Default
        LBL_JctNumber.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_JctNumber.Location = New System.Drawing.Point(19, 16)
        LBL_JctNumber.Name = "LBL_JctNumber"
        LBL_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_JctNumber.Size = New System.Drawing.Size(47, 13)
        LBL_JctNumber.TabIndex = 4
        LBL_JctNumber.Text = "Num&ber:"
        LBL_JctNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        LBL_SameAs.AutoSize = True
        LBL_SameAs.BackColor = System.Drawing.Color.Transparent
        LBL_SameAs.Cursor = System.Windows.Forms.Cursors.Default
        LBL_SameAs.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_SameAs.Location = New System.Drawing.Point(19, 85)
        LBL_SameAs.Name = "LBL_SameAs"
        LBL_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_SameAs.Size = New System.Drawing.Size(109, 13)
        LBL_SameAs.TabIndex = 10
        LBL_SameAs.Text = "Copy Data From J&ct..."
        LBL_Name.AutoSize = True
        LBL_Name.BackColor = System.Drawing.Color.Transparent
        LBL_Name.Cursor = System.Windows.Forms.Cursors.Default
        LBL_Name.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_Name.Location = New System.Drawing.Point(19, 39)
        LBL_Name.Name = "LBL_Name"
        LBL_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_Name.Size = New System.Drawing.Size(38, 13)
        LBL_Name.TabIndex = 6
        LBL_Name.Text = "Na&me:"
        LBL_CustomList.AutoSize = True
        LBL_CustomList.BackColor = System.Drawing.Color.Transparent
        LBL_CustomList.Cursor = System.Windows.Forms.Cursors.Default
        LBL_CustomList.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_CustomList.Location = New System.Drawing.Point(19, 62)
        LBL_CustomList.Name = "LBL_CustomList"
        LBL_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_CustomList.Size = New System.Drawing.Size(75, 13)
        LBL_CustomList.TabIndex = 8
        LBL_CustomList.Text = "D&atabase List:"
        mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mPaste, mClear, mImport, mCopy, mAddTime, mCvVsTime, mCvVsOpenPct})
        mEditGrid.Name = "ContextMenuStrip1"
        mEditGrid.Size = New System.Drawing.Size(286, 158)
        mPaste.Image = CType(My.Resources.renvevia16_Paste, System.Drawing.Image)
        mPaste.Name = "mPaste"
        mPaste.Size = New System.Drawing.Size(285, 22)
        mPaste.Text = "&Paste"
        mClear.Image = CType(My.Resources.renvevia16_Eraser_2, System.Drawing.Image)
        mClear.Name = "mClear"
        mClear.Size = New System.Drawing.Size(285, 22)
        mClear.Text = "Clear All Data"
        mImport.Name = "mImport"
        mImport.Size = New System.Drawing.Size(285, 22)
        mImport.Text = "Import From File..."
        mCopy.Image = CType(My.Resources.renvevia16_Copy, System.Drawing.Image)
        mCopy.Name = "mCopy"
        mCopy.Size = New System.Drawing.Size(285, 22)
        mCopy.Text = "C&opy to Clipboard"
        mAddTime.Name = "mAddTime"
        mAddTime.Size = New System.Drawing.Size(285, 22)
        mAddTime.Text = "Add Time Offset"
        mCvVsTime.Name = "mCvVsTime"
        mCvVsTime.Size = New System.Drawing.Size(285, 22)
        mCvVsTime.Text = "Create Cv vs. Time from Open Percent..."
        mCvVsOpenPct.Name = "mCvVsOpenPct"
        mCvVsOpenPct.Size = New System.Drawing.Size(285, 22)
        mCvVsOpenPct.Text = "Create Cv vs. Open Percent..."
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(773, 524)
        Me.Controls.Add(BTN_OK)
        Me.Controls.Add(FRM_Elevation)
        Me.Controls.Add(FRM_Pipes)
        Me.Controls.Add(CMB_SameAs)
        Me.Controls.Add(BTN_Jump)
        Me.Controls.Add(CMB_Name)
        Me.Controls.Add(BTN_Cancel)
        Me.Controls.Add(BTN_Help)
        Me.Controls.Add(TXT_JctNumber)
        Me.Controls.Add(CMB_CustomList)
        Me.Controls.Add(TAB_Specs)
        Me.Controls.Add(LBL_ReadOnly)
        Me.Controls.Add(LBL_JctNumber)
        Me.Controls.Add(LBL_SameAs)
        Me.Controls.Add(LBL_Name)
        Me.Controls.Add(LBL_CustomList)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(48, 167)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ControlValveForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Control Valve Properties"
        FRM_Elevation.ResumeLayout(False)
        FRM_Elevation.PerformLayout()
        FRM_Pipes.ResumeLayout(False)
        FRM_Pipes.PerformLayout()
        CType(TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_Specs.ResumeLayout(False)
        TAB_ControlValveModel.ResumeLayout(False)
        _FRM_TabFolder_0.ResumeLayout(False)
        FRM_Override.ResumeLayout(False)
        FRM_Override.PerformLayout()
        FRM_OverrideStagnation.ResumeLayout(False)
        FRM_Control.ResumeLayout(False)
        FRM_Control.PerformLayout()
        FRM_Stag.ResumeLayout(False)
        FRM_Action.ResumeLayout(False)
        FRM_FailureInlet.ResumeLayout(False)
        FRM_FailureOutlet.ResumeLayout(False)
        FRM_ValveType.ResumeLayout(False)
        FRM_Loss.ResumeLayout(False)
        FRM_Loss.PerformLayout()
        FRM_LossSource.ResumeLayout(False)
        FRM_LossSource.PerformLayout()
        FRM_RateLimits.ResumeLayout(False)
        FRM_ApplyLimits.ResumeLayout(False)
        FRM_ApplyLimits.PerformLayout()
        CType(GRD_RateLimits, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_FailureTransient.ResumeLayout(False)
        _FRM_TabFolder_1.ResumeLayout(False)
        FRM_FailureTransientData.ResumeLayout(False)
        CType(TAB_FailureTransientData, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_FailureTransientData.ResumeLayout(False)
        TAB_FailureTransientData_ClosingTransient.ResumeLayout(False)
        FRM_FailureTransientTab_ClosingTransient.ResumeLayout(False)
        CType(PIC_FailureTransientButtonImage_ClosingTransient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GRD_FailureTransientData_ClosingTransient, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_FailureTransientData_OpeningTransient.ResumeLayout(False)
        FRM_FailureTransientTab_OpeningTransient.ResumeLayout(False)
        CType(PIC_FailureTransientButtonImage_OpeningTransient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GRD_FailureTransientData_OpeningTransient, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_Transient.ResumeLayout(False)
        _FRM_TabFolder_2.ResumeLayout(False)
        FRM_ControlTransientData.ResumeLayout(False)
        CType(TAB_ControlTransientData, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_ControlTransientData.ResumeLayout(False)
        TAB_ControlTransientData_FirstTransient.ResumeLayout(False)
        FRM_ControlTransientTab_FirstTransient.ResumeLayout(False)
        CType(PIC_ControlTransientButtonImage_FirstTransient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GRD_ControlTransientData_FirstTransient, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_ControlTransientData_SecondTransient.ResumeLayout(False)
        FRM_ControlTransientTab_SecondTransient.ResumeLayout(False)
        CType(PIC_ControlTransientButtonImage_SecondTransient, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GRD_ControlTransientData_SecondTransient, System.ComponentModel.ISupportInitialize).EndInit()
        FRM_Event.ResumeLayout(False)
        CType(TAB_Event, System.ComponentModel.ISupportInitialize).EndInit()
        TAB_Event.ResumeLayout(False)
        TAB_Event_FirstEvent.ResumeLayout(False)
        FRM_EventTab_FirstEvent.ResumeLayout(False)
        FRM_EventTab_FirstEvent.PerformLayout()
        TAB_Event_SecondEvent.ResumeLayout(False)
        FRM_EventTab_SecondEvent.ResumeLayout(False)
        FRM_EventTab_SecondEvent.PerformLayout()
        FRM_ApplyTransient.ResumeLayout(False)
        TAB_Optional.ResumeLayout(False)
        _FRM_TabFolder_3.ResumeLayout(False)
        FRM_OpenPct.ResumeLayout(False)
        FRM_OpenPct.PerformLayout()
        CType(PIC_PctOpenButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GRD_PctOpen, System.ComponentModel.ISupportInitialize).EndInit()
        FRM_Display.ResumeLayout(False)
        FRM_InitialPressure.ResumeLayout(False)
        FRM_InitialPressure.PerformLayout()
        FRM_Design.ResumeLayout(False)
        FRM_Design.PerformLayout()
        FRM_Icon.ResumeLayout(False)
        CType(IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        FRM_SpecialCondition.ResumeLayout(False)
        TAB_DesignAlerts.ResumeLayout(False)
        _FRM_DesignAlerts.ResumeLayout(False)
        TAB_Sizing.ResumeLayout(False)
        _FRM_TabFolder_4.ResumeLayout(False)
        FRM_Sizing.ResumeLayout(False)
        FRM_Linking.ResumeLayout(False)
        TAB_Notes.ResumeLayout(False)
        _FRM_TabFolder_5.ResumeLayout(False)
        _FRM_TabFolder_5.PerformLayout()
        TAB_Status.ResumeLayout(False)
        _FRM_TabFolder_6.ResumeLayout(False)
        mEditGrid.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
