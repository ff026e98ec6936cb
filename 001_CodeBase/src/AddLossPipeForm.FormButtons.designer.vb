Partial Class AddLossPipeForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponentPart5()
		'NOTE: The following procedure is required by the Windows Form Designer
		'It can be modified using the Windows Form Designer.
		'Do not modify it using the code editor.
        Me.LBL_TitleTotalK_Flanges.Size = New System.Drawing.Size(233, 14)

        Me.LBL_TitleTotalK_Flanges.TabIndex = 174
        Me.LBL_TitleTotalK_Flanges.Text = "Total K for Bends:"
        Me.LBL_TitleTotalK_Flanges.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LBL_TitleTotalK_Flanges.Visible = False

        Me.IMG_Component_Flanges.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Component_Flanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Component_Flanges.Location = New System.Drawing.Point(90, 299)
        Me.IMG_Component_Flanges.Name = "IMG_Component_Flanges"
        Me.IMG_Component_Flanges.Size = New System.Drawing.Size(90, 70)
        Me.IMG_Component_Flanges.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.IMG_Component_Flanges.TabIndex = 176
        Me.IMG_Component_Flanges.TabStop = False
        Me.IMG_Component_Flanges.Visible = False

        Me.LBL_ItemInfo_Flanges.AutoSize = True
        Me.LBL_ItemInfo_Flanges.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ItemInfo_Flanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ItemInfo_Flanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ItemInfo_Flanges.Location = New System.Drawing.Point(50, 227)
        Me.LBL_ItemInfo_Flanges.Name = "LBL_ItemInfo_Flanges"
        Me.LBL_ItemInfo_Flanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ItemInfo_Flanges.Size = New System.Drawing.Size(130, 13)
        Me.LBL_ItemInfo_Flanges.TabIndex = 173
        Me.LBL_ItemInfo_Flanges.Text = "Selected Item Information:"
        Me.LBL_ItemInfo_Flanges.Visible = False

        Me.LBL_ItemLossHeader_Flanges.AutoSize = True
        Me.LBL_ItemLossHeader_Flanges.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ItemLossHeader_Flanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ItemLossHeader_Flanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ItemLossHeader_Flanges.Location = New System.Drawing.Point(62, 241)
        Me.LBL_ItemLossHeader_Flanges.Name = "LBL_ItemLossHeader_Flanges"
        Me.LBL_ItemLossHeader_Flanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ItemLossHeader_Flanges.Size = New System.Drawing.Size(123, 13)
        Me.LBL_ItemLossHeader_Flanges.TabIndex = 172
        Me.LBL_ItemLossHeader_Flanges.Text = "Loss (at current pipe ID):"
        Me.LBL_ItemLossHeader_Flanges.Visible = False

        Me.LBL_ItemLoss_Flanges.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ItemLoss_Flanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ItemLoss_Flanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ItemLoss_Flanges.Location = New System.Drawing.Point(16, 262)
        Me.LBL_ItemLoss_Flanges.Name = "LBL_ItemLoss_Flanges"
        Me.LBL_ItemLoss_Flanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ItemLoss_Flanges.Size = New System.Drawing.Size(69, 14)
        Me.LBL_ItemLoss_Flanges.TabIndex = 171
        Me.LBL_ItemLoss_Flanges.Text = "K:"
        Me.LBL_ItemLoss_Flanges.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_ItemLoss_Flanges.Visible = False

        Me.LBL_LossK_Flanges.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_LossK_Flanges.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_LossK_Flanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LossK_Flanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LossK_Flanges.Location = New System.Drawing.Point(90, 260)
        Me.LBL_LossK_Flanges.Name = "LBL_LossK_Flanges"
        Me.LBL_LossK_Flanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LossK_Flanges.Size = New System.Drawing.Size(90, 18)
        Me.LBL_LossK_Flanges.TabIndex = 170
        Me.LBL_LossK_Flanges.Visible = False

        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(516, 500)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Help.TabIndex = 2
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False

        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(612, 500)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False

        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(612, 474)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 21)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False

        Me.IML_AreaChange.ColorDepth = System.Windows.Forms.ColorDepth.Depth4Bit
        Me.IML_AreaChange.ImageSize = New System.Drawing.Size(96, 71)
        Me.IML_AreaChange.TransparentColor = System.Drawing.Color.Transparent

        Me.BTN_UserDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UserDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UserDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UserDefault.Location = New System.Drawing.Point(366, 500)
        Me.BTN_UserDefault.Name = "BTN_UserDefault"
        Me.BTN_UserDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UserDefault.Size = New System.Drawing.Size(134, 21)
        Me.BTN_UserDefault.TabIndex = 10
        Me.BTN_UserDefault.Text = "Load Favorites"
        Me.BTN_UserDefault.UseVisualStyleBackColor = False

        Me.BTN_SetAsDefault.AutoSize = True
        Me.BTN_SetAsDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetAsDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetAsDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetAsDefault.Location = New System.Drawing.Point(366, 474)
        Me.BTN_SetAsDefault.Name = "BTN_SetAsDefault"
        Me.BTN_SetAsDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetAsDefault.Size = New System.Drawing.Size(134, 23)
        Me.BTN_SetAsDefault.TabIndex = 11
        Me.BTN_SetAsDefault.Text = "Save Favorites"
        Me.BTN_SetAsDefault.UseVisualStyleBackColor = False

        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(714, 533)
        Me.Controls.Add(Me.BTN_UserDefault)
        Me.Controls.Add(Me.BTN_SetAsDefault)
        Me.Controls.Add(Me.TAB_Losses)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.SHP_Outline)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(82, 148)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddLossPipeForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pipe Fittings & Losses"
        Me.SHP_Outline.ResumeLayout(False)
        CType(Me.TAB_Losses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Losses.ResumeLayout(False)
        Me.TAB_Summary.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me._FRM_TabFolder_0.PerformLayout()
        Me.FRA_PipeInfo.ResumeLayout(False)
        Me.FRA_PipeInfo.PerformLayout()
        Me.TAB_Bends.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me._FRM_TabFolder_1.PerformLayout()
        Me.FRM_Source_Bends.ResumeLayout(False)
        Me.FRM_Source_Bends.PerformLayout()
        CType(Me.GRD_AddLoss_Bends, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Component_Bends, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Valves.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me._FRM_TabFolder_2.PerformLayout()
        Me.FRM_Source_Valves.ResumeLayout(False)
        Me.FRM_Source_Valves.PerformLayout()
        CType(Me.GRD_AddLoss_Valves, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Butterfly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Component_Valves, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_CheckValves.ResumeLayout(False)
        Me._FRM_TabFolder_3.ResumeLayout(False)
        Me._FRM_TabFolder_3.PerformLayout()
        Me.FRM_Source_CheckValves.ResumeLayout(False)
        Me.FRM_Source_CheckValves.PerformLayout()
        CType(Me.GRD_AddLoss_CheckValves, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Component_CheckValves, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Orifices.ResumeLayout(False)
        Me._FRM_TabFolder_4.ResumeLayout(False)
        Me._FRM_TabFolder_4.PerformLayout()
        Me.FRM_Source_Orifices.ResumeLayout(False)
        Me.FRM_Source_Orifices.PerformLayout()
        CType(Me.GRD_AddLoss_Orifices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Component_Orifices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_AreaChanges.ResumeLayout(False)
        Me._FRM_TabFolder_5.ResumeLayout(False)
        Me._FRM_TabFolder_5.PerformLayout()
        Me.FRA_Available.ResumeLayout(False)
        Me.FRA_AreaChangeTypes.ResumeLayout(False)
        Me.FRA_AreaChangeTypes.PerformLayout()
        Me.FRA_AreaChangeShape.ResumeLayout(False)
        Me.FRA_AreaChangeShape.PerformLayout()
        CType(Me.IMG_Component_AreaChanges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_EntranceExits.ResumeLayout(False)
        Me._FRM_TabFolder_6.ResumeLayout(False)
        Me._FRM_TabFolder_6.PerformLayout()
        Me.FRM_Source_EntranceExits.ResumeLayout(False)
        Me.FRM_Source_EntranceExits.PerformLayout()
        CType(Me.GRD_AddLoss_EntranceExits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Component_EntranceExits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Others.ResumeLayout(False)
        Me._FRM_TabFolder_7.ResumeLayout(False)
        Me._FRM_TabFolder_7.PerformLayout()
        Me.FRM_Source_Others.ResumeLayout(False)
        Me.FRM_Source_Others.PerformLayout()
        CType(Me.GRD_AddLoss_Others, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Component_Others, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Flanges.ResumeLayout(False)
        Me._FRM_TabFolder_8.ResumeLayout(False)
        Me._FRM_TabFolder_8.PerformLayout()
        Me.FRM_Source_Flanges.ResumeLayout(False)
        Me.FRM_Source_Flanges.PerformLayout()
        CType(Me.GRD_AddLoss_Flanges, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Component_Flanges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
