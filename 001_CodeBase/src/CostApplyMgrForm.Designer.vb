Partial Friend Class CostApplyMgrForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GRD_CostApply = New CodeBase.RENVEVIAGrid()
        Me.LBL_ExpandCollapse = New System.Windows.Forms.Label()
        Me.CMB_ExpandCollapse = New CodeBase.AFTComboBox()
        Me.FRM_SortJcts = New System.Windows.Forms.GroupBox()
        Me.OPT_SortJcts_Type = New System.Windows.Forms.RadioButton()
        Me.OPT_SortJcts_Number = New System.Windows.Forms.RadioButton()
        Me.FRM_DataChange = New System.Windows.Forms.GroupBox()
        Me.FRM_DataToChange = New System.Windows.Forms.GroupBox()
        Me.OPT_DataToChange_CurrentItem = New System.Windows.Forms.RadioButton()
        Me.OPT_DataToChange_CurrentCategory = New System.Windows.Forms.RadioButton()
        Me.OPT_DataToChange_AllData = New System.Windows.Forms.RadioButton()
        Me.FRM_ApplyTo = New System.Windows.Forms.GroupBox()
        Me.OPT_ApplyTo_ThisObject = New System.Windows.Forms.RadioButton()
        Me.OPT_ApplyTo_AllObjectsInGroup = New System.Windows.Forms.RadioButton()
        Me.OPT_ApplyTo_AllObjects = New System.Windows.Forms.RadioButton()
        Me.BTN_ChangeData_UseCurrent = New System.Windows.Forms.Button()
        Me.BTN_ChangeData_ResetToDefault = New System.Windows.Forms.Button()
        Me.BTN_ResetCategory = New System.Windows.Forms.Button()
        Me.IMG_OptSelected = New System.Windows.Forms.PictureBox()
        Me.IMG_OptUnSelected = New System.Windows.Forms.PictureBox()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.FRM_SortJcts.SuspendLayout()
        Me.FRM_DataChange.SuspendLayout()
        Me.FRM_DataToChange.SuspendLayout()
        Me.FRM_ApplyTo.SuspendLayout()
        Me.SuspendLayout()
        '
        'GRD_CostApply
        '
        Me.GRD_CostApply.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GRD_CostApply.Location = New System.Drawing.Point(8, 36)
        Me.GRD_CostApply.Name = "GRD_CostApply"
        Me.GRD_CostApply.Size = New System.Drawing.Size(480, 480)
        Me.GRD_CostApply.TabIndex = 2
        '
        'LBL_ExpandCollapse
        '
        Me.LBL_ExpandCollapse.AutoSize = True
        Me.LBL_ExpandCollapse.Location = New System.Drawing.Point(8, 12)
        Me.LBL_ExpandCollapse.Name = "LBL_ExpandCollapse"
        Me.LBL_ExpandCollapse.Size = New System.Drawing.Size(40, 13)
        Me.LBL_ExpandCollapse.TabIndex = 0
        Me.LBL_ExpandCollapse.Text = "Show:"
        '
        'CMB_ExpandCollapse
        '
        Me.CMB_ExpandCollapse.Location = New System.Drawing.Point(56, 8)
        Me.CMB_ExpandCollapse.Name = "CMB_ExpandCollapse"
        Me.CMB_ExpandCollapse.Size = New System.Drawing.Size(200, 21)
        Me.CMB_ExpandCollapse.TabIndex = 1
        '
        'FRM_SortJcts
        '
        Me.FRM_SortJcts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FRM_SortJcts.Controls.Add(Me.OPT_SortJcts_Type)
        Me.FRM_SortJcts.Controls.Add(Me.OPT_SortJcts_Number)
        Me.FRM_SortJcts.Location = New System.Drawing.Point(496, 30)
        Me.FRM_SortJcts.Name = "FRM_SortJcts"
        Me.FRM_SortJcts.Size = New System.Drawing.Size(256, 64)
        Me.FRM_SortJcts.TabIndex = 3
        Me.FRM_SortJcts.TabStop = False
        Me.FRM_SortJcts.Text = "Sort Junctions"
        '
        'OPT_SortJcts_Type
        '
        Me.OPT_SortJcts_Type.Location = New System.Drawing.Point(12, 18)
        Me.OPT_SortJcts_Type.Name = "OPT_SortJcts_Type"
        Me.OPT_SortJcts_Type.Size = New System.Drawing.Size(230, 20)
        Me.OPT_SortJcts_Type.TabIndex = 0
        Me.OPT_SortJcts_Type.Tag = "0"
        Me.OPT_SortJcts_Type.Text = "By Junction Type"
        '
        'OPT_SortJcts_Number
        '
        Me.OPT_SortJcts_Number.Location = New System.Drawing.Point(12, 38)
        Me.OPT_SortJcts_Number.Name = "OPT_SortJcts_Number"
        Me.OPT_SortJcts_Number.Size = New System.Drawing.Size(230, 20)
        Me.OPT_SortJcts_Number.TabIndex = 1
        Me.OPT_SortJcts_Number.Tag = "1"
        Me.OPT_SortJcts_Number.Text = "By Junction Number"
        '
        'FRM_DataChange
        '
        Me.FRM_DataChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FRM_DataChange.Controls.Add(Me.FRM_DataToChange)
        Me.FRM_DataChange.Controls.Add(Me.FRM_ApplyTo)
        Me.FRM_DataChange.Controls.Add(Me.BTN_ChangeData_UseCurrent)
        Me.FRM_DataChange.Controls.Add(Me.BTN_ChangeData_ResetToDefault)
        Me.FRM_DataChange.Location = New System.Drawing.Point(496, 100)
        Me.FRM_DataChange.Name = "FRM_DataChange"
        Me.FRM_DataChange.Size = New System.Drawing.Size(256, 300)
        Me.FRM_DataChange.TabIndex = 4
        Me.FRM_DataChange.TabStop = False
        Me.FRM_DataChange.Text = "Change Data"
        '
        'FRM_DataToChange
        '
        Me.FRM_DataToChange.Controls.Add(Me.OPT_DataToChange_CurrentItem)
        Me.FRM_DataToChange.Controls.Add(Me.OPT_DataToChange_CurrentCategory)
        Me.FRM_DataToChange.Controls.Add(Me.OPT_DataToChange_AllData)
        Me.FRM_DataToChange.Location = New System.Drawing.Point(8, 18)
        Me.FRM_DataToChange.Name = "FRM_DataToChange"
        Me.FRM_DataToChange.Size = New System.Drawing.Size(240, 86)
        Me.FRM_DataToChange.TabIndex = 0
        Me.FRM_DataToChange.TabStop = False
        Me.FRM_DataToChange.Text = "Data to Change"
        '
        'OPT_DataToChange_CurrentItem
        '
        Me.OPT_DataToChange_CurrentItem.Checked = True
        Me.OPT_DataToChange_CurrentItem.Location = New System.Drawing.Point(10, 18)
        Me.OPT_DataToChange_CurrentItem.Name = "OPT_DataToChange_CurrentItem"
        Me.OPT_DataToChange_CurrentItem.Size = New System.Drawing.Size(224, 20)
        Me.OPT_DataToChange_CurrentItem.TabIndex = 0
        Me.OPT_DataToChange_CurrentItem.TabStop = True
        Me.OPT_DataToChange_CurrentItem.Tag = "0"
        Me.OPT_DataToChange_CurrentItem.Text = "Current Item --"
        '
        'OPT_DataToChange_CurrentCategory
        '
        Me.OPT_DataToChange_CurrentCategory.Location = New System.Drawing.Point(10, 40)
        Me.OPT_DataToChange_CurrentCategory.Name = "OPT_DataToChange_CurrentCategory"
        Me.OPT_DataToChange_CurrentCategory.Size = New System.Drawing.Size(224, 20)
        Me.OPT_DataToChange_CurrentCategory.TabIndex = 1
        Me.OPT_DataToChange_CurrentCategory.Tag = "1"
        Me.OPT_DataToChange_CurrentCategory.Text = "Current Category --"
        '
        'OPT_DataToChange_AllData
        '
        Me.OPT_DataToChange_AllData.Location = New System.Drawing.Point(10, 62)
        Me.OPT_DataToChange_AllData.Name = "OPT_DataToChange_AllData"
        Me.OPT_DataToChange_AllData.Size = New System.Drawing.Size(224, 20)
        Me.OPT_DataToChange_AllData.TabIndex = 2
        Me.OPT_DataToChange_AllData.Tag = "2"
        Me.OPT_DataToChange_AllData.Text = "All Cost Settings"
        '
        'FRM_ApplyTo
        '
        Me.FRM_ApplyTo.Controls.Add(Me.OPT_ApplyTo_ThisObject)
        Me.FRM_ApplyTo.Controls.Add(Me.OPT_ApplyTo_AllObjectsInGroup)
        Me.FRM_ApplyTo.Controls.Add(Me.OPT_ApplyTo_AllObjects)
        Me.FRM_ApplyTo.Location = New System.Drawing.Point(8, 110)
        Me.FRM_ApplyTo.Name = "FRM_ApplyTo"
        Me.FRM_ApplyTo.Size = New System.Drawing.Size(240, 86)
        Me.FRM_ApplyTo.TabIndex = 1
        Me.FRM_ApplyTo.TabStop = False
        Me.FRM_ApplyTo.Text = "Apply To"
        '
        'OPT_ApplyTo_ThisObject
        '
        Me.OPT_ApplyTo_ThisObject.Checked = True
        Me.OPT_ApplyTo_ThisObject.Location = New System.Drawing.Point(10, 18)
        Me.OPT_ApplyTo_ThisObject.Name = "OPT_ApplyTo_ThisObject"
        Me.OPT_ApplyTo_ThisObject.Size = New System.Drawing.Size(224, 20)
        Me.OPT_ApplyTo_ThisObject.TabIndex = 0
        Me.OPT_ApplyTo_ThisObject.TabStop = True
        Me.OPT_ApplyTo_ThisObject.Tag = "0"
        Me.OPT_ApplyTo_ThisObject.Text = "This Object --"
        '
        'OPT_ApplyTo_AllObjectsInGroup
        '
        Me.OPT_ApplyTo_AllObjectsInGroup.Location = New System.Drawing.Point(10, 40)
        Me.OPT_ApplyTo_AllObjectsInGroup.Name = "OPT_ApplyTo_AllObjectsInGroup"
        Me.OPT_ApplyTo_AllObjectsInGroup.Size = New System.Drawing.Size(224, 20)
        Me.OPT_ApplyTo_AllObjectsInGroup.TabIndex = 1
        Me.OPT_ApplyTo_AllObjectsInGroup.Tag = "1"
        Me.OPT_ApplyTo_AllObjectsInGroup.Text = "All Objects in Group --"
        '
        'OPT_ApplyTo_AllObjects
        '
        Me.OPT_ApplyTo_AllObjects.Location = New System.Drawing.Point(10, 62)
        Me.OPT_ApplyTo_AllObjects.Name = "OPT_ApplyTo_AllObjects"
        Me.OPT_ApplyTo_AllObjects.Size = New System.Drawing.Size(224, 20)
        Me.OPT_ApplyTo_AllObjects.TabIndex = 2
        Me.OPT_ApplyTo_AllObjects.Tag = "2"
        Me.OPT_ApplyTo_AllObjects.Text = "All Junctions"
        '
        'BTN_ChangeData_UseCurrent
        '
        Me.BTN_ChangeData_UseCurrent.Location = New System.Drawing.Point(8, 204)
        Me.BTN_ChangeData_UseCurrent.Name = "BTN_ChangeData_UseCurrent"
        Me.BTN_ChangeData_UseCurrent.Size = New System.Drawing.Size(240, 26)
        Me.BTN_ChangeData_UseCurrent.TabIndex = 2
        Me.BTN_ChangeData_UseCurrent.Text = "Use Current Data"
        '
        'BTN_ChangeData_ResetToDefault
        '
        Me.BTN_ChangeData_ResetToDefault.Location = New System.Drawing.Point(8, 236)
        Me.BTN_ChangeData_ResetToDefault.Name = "BTN_ChangeData_ResetToDefault"
        Me.BTN_ChangeData_ResetToDefault.Size = New System.Drawing.Size(240, 26)
        Me.BTN_ChangeData_ResetToDefault.TabIndex = 3
        Me.BTN_ChangeData_ResetToDefault.Text = "Reset to Defaults"
        '
        'BTN_ResetCategory
        '
        Me.BTN_ResetCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_ResetCategory.Location = New System.Drawing.Point(496, 408)
        Me.BTN_ResetCategory.Name = "BTN_ResetCategory"
        Me.BTN_ResetCategory.Size = New System.Drawing.Size(256, 26)
        Me.BTN_ResetCategory.TabIndex = 5
        Me.BTN_ResetCategory.Text = "Reset Category"
        '
        'IMG_OptSelected
        '
        Me.IMG_OptSelected.Location = New System.Drawing.Point(0, 0)
        Me.IMG_OptSelected.Name = "IMG_OptSelected"
        Me.IMG_OptSelected.Size = New System.Drawing.Size(13, 13)
        Me.IMG_OptSelected.TabStop = False
        Me.IMG_OptSelected.Visible = False
        '
        'IMG_OptUnSelected
        '
        Me.IMG_OptUnSelected.Location = New System.Drawing.Point(0, 0)
        Me.IMG_OptUnSelected.Name = "IMG_OptUnSelected"
        Me.IMG_OptUnSelected.Size = New System.Drawing.Size(13, 13)
        Me.IMG_OptUnSelected.TabStop = False
        Me.IMG_OptUnSelected.Visible = False
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LBL_ReadOnly.AutoSize = True
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(8, 528)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(60, 13)
        Me.LBL_ReadOnly.TabIndex = 9
        Me.LBL_ReadOnly.Text = "Read Only"
        Me.LBL_ReadOnly.Visible = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.Location = New System.Drawing.Point(496, 522)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.TabIndex = 6
        Me.BTN_OK.Text = "OK"
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(584, 522)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.TabIndex = 7
        Me.BTN_Cancel.Text = "Cancel"
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.Location = New System.Drawing.Point(672, 522)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Help.TabIndex = 8
        Me.BTN_Help.Text = "Help"
        '
        'CostApplyMgrForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(760, 556)
        Me.Controls.Add(Me.GRD_CostApply)
        Me.Controls.Add(Me.LBL_ExpandCollapse)
        Me.Controls.Add(Me.CMB_ExpandCollapse)
        Me.Controls.Add(Me.FRM_SortJcts)
        Me.Controls.Add(Me.FRM_DataChange)
        Me.Controls.Add(Me.BTN_ResetCategory)
        Me.Controls.Add(Me.IMG_OptSelected)
        Me.Controls.Add(Me.IMG_OptUnSelected)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "CostApplyMgrForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cost Settings"
        Me.FRM_SortJcts.ResumeLayout(False)
        Me.FRM_DataChange.ResumeLayout(False)
        Me.FRM_DataToChange.ResumeLayout(False)
        Me.FRM_ApplyTo.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
