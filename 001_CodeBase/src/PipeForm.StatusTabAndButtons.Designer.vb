Partial Class PipeForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PipeForm))
		Me._FRM_TabFolder_8.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_8.Name = "_FRM_TabFolder_8"
		Me._FRM_TabFolder_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_8.Size = New System.Drawing.Size(771, 368)
		Me._FRM_TabFolder_8.TabIndex = 176
		Me._FRM_TabFolder_8.Text = "Frame1"
		Me.LST_Undefined.BackColor = System.Drawing.SystemColors.Window
		Me.LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_Undefined.Location = New System.Drawing.Point(20, 36)
		Me.LST_Undefined.Name = "LST_Undefined"
		Me.LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_Undefined.SelectedIndexLast = 0
		Me.LST_Undefined.Size = New System.Drawing.Size(728, 264)
		Me.LST_Undefined.TabIndex = 178
		Me.LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Undefined.Location = New System.Drawing.Point(17, 17)
		Me.LBL_Undefined.Name = "LBL_Undefined"
		Me.LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Undefined.Size = New System.Drawing.Size(208, 14)
		Me.LBL_Undefined.TabIndex = 177
		Me.LBL_Undefined.Text = "Undefined Items:"
		Me.CMB_SameAs.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_SameAs.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_SameAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_SameAs.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_SameAs.Location = New System.Drawing.Point(136, 58)
		Me.CMB_SameAs.Name = "CMB_SameAs"
		Me.CMB_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_SameAs.Size = New System.Drawing.Size(246, 21)
		Me.CMB_SameAs.TabIndex = 9
		Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Jump.Location = New System.Drawing.Point(700, 60)
		Me.BTN_Jump.Name = "BTN_Jump"
		Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Jump.Size = New System.Drawing.Size(85, 21)
		Me.BTN_Jump.TabIndex = 2
		Me.BTN_Jump.Text = "&Jump..."
		Me.BTN_Jump.UseVisualStyleBackColor = False
		Me.CMB_Name.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Name.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Name.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Name.Location = New System.Drawing.Point(136, 35)
		Me.CMB_Name.Name = "CMB_Name"
		Me.CMB_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Name.Size = New System.Drawing.Size(246, 21)
		Me.CMB_Name.Sorted = True
		Me.CMB_Name.TabIndex = 7
		Me.FRM_Junctions.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Junctions.Controls.Add(Me.LBL_ConnectedJct_Upstream)
		Me.FRM_Junctions.Controls.Add(Me.LBL_ConnectedJct_Downstream)
		Me.FRM_Junctions.Controls.Add(Me.LBL_Downstream)
		Me.FRM_Junctions.Controls.Add(Me.LBL_Upstream)
		Me.FRM_Junctions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Junctions.Location = New System.Drawing.Point(388, 2)
		Me.FRM_Junctions.Name = "FRM_Junctions"
		Me.FRM_Junctions.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Junctions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Junctions.Size = New System.Drawing.Size(187, 50)
		Me.FRM_Junctions.TabIndex = 179
		Me.FRM_Junctions.TabStop = False
		Me.LBL_ConnectedJct_Upstream.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ConnectedJct_Upstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ConnectedJct_Upstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ConnectedJct_Upstream.Location = New System.Drawing.Point(141, 12)
		Me.LBL_ConnectedJct_Upstream.Name = "LBL_ConnectedJct_Upstream"
		Me.LBL_ConnectedJct_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ConnectedJct_Upstream.Size = New System.Drawing.Size(39, 14)
		Me.LBL_ConnectedJct_Upstream.TabIndex = 181
		Me.LBL_ConnectedJct_Upstream.Text = "1"
		Me.LBL_ConnectedJct_Upstream.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.LBL_ConnectedJct_Downstream.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ConnectedJct_Downstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ConnectedJct_Downstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ConnectedJct_Downstream.Location = New System.Drawing.Point(141, 30)
		Me.LBL_ConnectedJct_Downstream.Name = "LBL_ConnectedJct_Downstream"
		Me.LBL_ConnectedJct_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ConnectedJct_Downstream.Size = New System.Drawing.Size(39, 14)
		Me.LBL_ConnectedJct_Downstream.TabIndex = 183
		Me.LBL_ConnectedJct_Downstream.Text = "0"
		Me.LBL_ConnectedJct_Downstream.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.LBL_Downstream.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Downstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Downstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Downstream.Location = New System.Drawing.Point(6, 30)
		Me.LBL_Downstream.Name = "LBL_Downstream"
		Me.LBL_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Downstream.Size = New System.Drawing.Size(129, 14)
		Me.LBL_Downstream.TabIndex = 182
		Me.LBL_Downstream.Text = "Downstream Junction:"
		Me.LBL_Upstream.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Upstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Upstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Upstream.Location = New System.Drawing.Point(6, 12)
		Me.LBL_Upstream.Name = "LBL_Upstream"
		Me.LBL_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Upstream.Size = New System.Drawing.Size(123, 14)
		Me.LBL_Upstream.TabIndex = 180
		Me.LBL_Upstream.Text = "Upstream Junction:"
		Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Help.Location = New System.Drawing.Point(700, 87)
		Me.BTN_Help.Name = "BTN_Help"
		Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Help.Size = New System.Drawing.Size(85, 21)
		Me.BTN_Help.TabIndex = 3
		Me.BTN_Help.Text = "&Help"
		Me.BTN_Help.UseVisualStyleBackColor = False
		Me.TXT_PipeNumber.AcceptsReturn = True
		Me.TXT_PipeNumber.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_PipeNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_PipeNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_PipeNumber.Location = New System.Drawing.Point(136, 12)
		Me.TXT_PipeNumber.MaxLength = 0
		Me.TXT_PipeNumber.Name = "TXT_PipeNumber"
		Me.TXT_PipeNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_PipeNumber.Size = New System.Drawing.Size(65, 20)
		Me.TXT_PipeNumber.TabIndex = 5
		Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Cancel.Location = New System.Drawing.Point(700, 33)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Cancel.Size = New System.Drawing.Size(85, 21)
		Me.BTN_Cancel.TabIndex = 1
		Me.BTN_Cancel.Text = "Cancel"
		Me.BTN_Cancel.UseVisualStyleBackColor = False
		Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_OK.Location = New System.Drawing.Point(700, 5)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_OK.Size = New System.Drawing.Size(85, 21)
		Me.BTN_OK.TabIndex = 0
		Me.BTN_OK.Text = "&OK"
		Me.BTN_OK.UseVisualStyleBackColor = False
		Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
		Me.LBL_ReadOnly.Location = New System.Drawing.Point(255, 8)
		Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
		Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ReadOnly.Size = New System.Drawing.Size(91, 27)
		Me.LBL_ReadOnly.TabIndex = 184
		Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
		Me.LBL_ReadOnly.Visible = False
		Me.LBL_SameAs.AutoSize = True
		Me.LBL_SameAs.BackColor = System.Drawing.Color.Transparent
		Me.LBL_SameAs.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_SameAs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_SameAs.Location = New System.Drawing.Point(19, 62)
		Me.LBL_SameAs.Name = "LBL_SameAs"
		Me.LBL_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_SameAs.Size = New System.Drawing.Size(116, 13)
		Me.LBL_SameAs.TabIndex = 8
		Me.LBL_SameAs.Text = "Copy D&ata From Pipe..."
		Me.LBL_Name.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Name.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Name.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Name.Location = New System.Drawing.Point(19, 39)
		Me.LBL_Name.Name = "LBL_Name"
		Me.LBL_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Name.Size = New System.Drawing.Size(38, 13)
		Me.LBL_Name.TabIndex = 6
		Me.LBL_Name.Text = "Na&me:"
		Me.LBL_PipeNumber.BackColor = System.Drawing.Color.Transparent
		Me.LBL_PipeNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_PipeNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_PipeNumber.Location = New System.Drawing.Point(19, 16)
		Me.LBL_PipeNumber.Name = "LBL_PipeNumber"
		Me.LBL_PipeNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_PipeNumber.Size = New System.Drawing.Size(56, 14)
		Me.LBL_PipeNumber.TabIndex = 4
		Me.LBL_PipeNumber.Text = "Num&ber:"
		Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy})
		Me.mEditGrid.Name = "ContextMenuStrip1"
		Me.mEditGrid.Size = New System.Drawing.Size(172, 92)
		Me.mPaste.Image = CType(resources.GetObject("mPaste.Image"), System.Drawing.Image)
		Me.mPaste.Name = "mPaste"
		Me.mPaste.Size = New System.Drawing.Size(171, 22)
		Me.mPaste.Text = "&Paste"
		Me.mClear.Image = CType(resources.GetObject("mClear.Image"), System.Drawing.Image)
		Me.mClear.Name = "mClear"
		Me.mClear.Size = New System.Drawing.Size(171, 22)
		Me.mClear.Text = "Clear All Data"
		Me.mImport.Name = "mImport"
		Me.mImport.Size = New System.Drawing.Size(171, 22)
		Me.mImport.Text = "Import From File..."
		Me.mCopy.Image = CType(resources.GetObject("mCopy.Image"), System.Drawing.Image)
		Me.mCopy.Name = "mCopy"
		Me.mCopy.Size = New System.Drawing.Size(171, 22)
		Me.mCopy.Text = "C&opy to Clipboard"
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(797, 521)
		Me.Controls.Add(Me.BTN_SameAsPrev)
		Me.Controls.Add(Me.TAB_Specs)
		Me.Controls.Add(Me.CMB_SameAs)
		Me.Controls.Add(Me.BTN_Jump)
		Me.Controls.Add(Me.CMB_Name)
		Me.Controls.Add(Me.FRM_Junctions)
		Me.Controls.Add(Me.BTN_Help)
		Me.Controls.Add(Me.TXT_PipeNumber)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.LBL_SameAs)
		Me.Controls.Add(Me.LBL_ReadOnly)
		Me.Controls.Add(Me.LBL_Name)
		Me.Controls.Add(Me.LBL_PipeNumber)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(78, 156)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "PipeForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Pipe Properties"
		CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Specs.ResumeLayout(False)
		Me.TAB_PipeModel.ResumeLayout(False)
		Me._FRM_TabFolder_0.ResumeLayout(False)
		Me.FRM_Wavespeed.ResumeLayout(False)
		Me.FRM_Wavespeed.PerformLayout()
		Me.FRM_Size.ResumeLayout(False)
		Me.FRM_Size.PerformLayout()
		Me.FRM_Friction.ResumeLayout(False)
		Me.FRM_Friction.PerformLayout()
		Me.FRM_FrictionDatabase.ResumeLayout(False)
		Me.FRM_Length.ResumeLayout(False)
		Me.FRM_Length.PerformLayout()
		Me.TAB_FittingsAndLosses.ResumeLayout(False)
		Me._FRM_TabFolder_1.ResumeLayout(False)
		Me._FRM_TabFolder_1.PerformLayout()
		CType(Me.GRD_Equivalent_Lengths, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_Abbreviations.ResumeLayout(False)
		Me.TAB_HeatTransfer.ResumeLayout(False)
		Me._FRM_TabFolder_2.ResumeLayout(False)
		Me._FRM_TabFolder_2.PerformLayout()
		Me.FRM_Insulation.ResumeLayout(False)
		Me.FRM_Insulation.PerformLayout()
		Me.FRM_HeatTransfer.ResumeLayout(False)
		Me.FRM_HeatTransfer.PerformLayout()
		CType(Me.GRD_HeatTransfer, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_FluidProperties.ResumeLayout(False)
		Me._FRM_TabFolder_3.ResumeLayout(False)
		Me._FRM_TabFolder_3.PerformLayout()
		CType(Me.GRD_Fluid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_DesignAlerts.ResumeLayout(False)
		Me._FRM_TabFolder_4.ResumeLayout(False)
		Me.TAB_Optional.ResumeLayout(False)
		Me._FRM_TabFolder_5.ResumeLayout(False)
		Me.FRM_RefPressure.ResumeLayout(False)
		Me.FRM_RefPressure.PerformLayout()
		Me.FRM_PartiallyFull.ResumeLayout(False)
		Me.FRM_PartiallyFull.PerformLayout()
		Me.FRM_PipeElev.ResumeLayout(False)
		CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GRD_PipeElev, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_ParallelPipes.ResumeLayout(False)
		Me.FRM_ParallelPipes.PerformLayout()
		Me.FRM_SizeColor.ResumeLayout(False)
		Me.FRM_PipeLineSize.ResumeLayout(False)
		Me.FRM_Color.ResumeLayout(False)
		Me.FRM_PipeLineColor.ResumeLayout(False)
		Me.FRM_InitialFlow.ResumeLayout(False)
		Me.FRM_InitialFlow.PerformLayout()
		Me.FRM_SpecialCondition.ResumeLayout(False)
		Me.FRM_Design.ResumeLayout(False)
		Me.FRM_Design.PerformLayout()
		Me.FRM_Display.ResumeLayout(False)
		Me.FRM_SpecialLoss.ResumeLayout(False)
		Me.FRM_SpecialLoss.PerformLayout()
		Me.TAB_Sizing.ResumeLayout(False)
		Me._FRM_TabFolder_6.ResumeLayout(False)
		Me.FRM_Linking.ResumeLayout(False)
		Me.FRM_Sizing.ResumeLayout(False)
		Me.FRM_Cost.ResumeLayout(False)
		Me.TAB_Notes.ResumeLayout(False)
		Me._FRM_TabFolder_7.ResumeLayout(False)
		Me._FRM_TabFolder_7.PerformLayout()
		Me.TAB_Status.ResumeLayout(False)
		Me._FRM_TabFolder_8.ResumeLayout(False)
		Me.FRM_Junctions.ResumeLayout(False)
		Me.mEditGrid.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
