Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GraphDataForm))
        '
        'lbl_SolutionsPipesOrJunctions
        '
        Me.lbl_SolutionsPipesOrJunctions.Location = New System.Drawing.Point(1, 1)
        Me.lbl_SolutionsPipesOrJunctions.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SolutionsPipesOrJunctions.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsPipesOrJunctions.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsPipesOrJunctions.Name = "lbl_SolutionsPipesOrJunctions"
        Me.lbl_SolutionsPipesOrJunctions.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SolutionsPipesOrJunctions.Size = New System.Drawing.Size(107, 21)
        Me.lbl_SolutionsPipesOrJunctions.TabIndex = 223
        Me.lbl_SolutionsPipesOrJunctions.Text = "Pipes or Junctions:"
        Me.lbl_SolutionsPipesOrJunctions.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_SolutionsComponentsDDRight
        '
        Me.pnl_SolutionsComponentsDDRight.BackColor = System.Drawing.Color.White
        Me.pnl_SolutionsComponentsDDRight.Controls.Add(Me.chklst_SolutionsComponents)
        Me.pnl_SolutionsComponentsDDRight.Controls.Add(Me.grd_SolutionsComponents)
        Me.pnl_SolutionsComponentsDDRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SolutionsComponentsDDRight.Location = New System.Drawing.Point(109, 23)
        Me.pnl_SolutionsComponentsDDRight.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_SolutionsComponentsDDRight.MaximumSize = New System.Drawing.Size(0, 138)
        Me.pnl_SolutionsComponentsDDRight.Name = "pnl_SolutionsComponentsDDRight"
        Me.pnl_SolutionsComponentsDDRight.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_SolutionsComponentsDDRight.Size = New System.Drawing.Size(321, 138)
        Me.pnl_SolutionsComponentsDDRight.TabIndex = 10
        '
        'chklst_SolutionsComponents
        '
        Me.chklst_SolutionsComponents.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_SolutionsComponents.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_SolutionsComponents.CheckOnClick = True
        Me.chklst_SolutionsComponents.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_SolutionsComponents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklst_SolutionsComponents.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_SolutionsComponents.HorizontalScrollbar = True
        Me.chklst_SolutionsComponents.IntegralHeight = False
        Me.chklst_SolutionsComponents.Location = New System.Drawing.Point(4, 4)
        Me.chklst_SolutionsComponents.Margin = New System.Windows.Forms.Padding(1)
        Me.chklst_SolutionsComponents.MaximumSize = New System.Drawing.Size(0, 138)
        Me.chklst_SolutionsComponents.Name = "chklst_SolutionsComponents"
        Me.chklst_SolutionsComponents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_SolutionsComponents.SelectedIndexLast = 0
        Me.chklst_SolutionsComponents.Size = New System.Drawing.Size(313, 130)
        Me.chklst_SolutionsComponents.TabIndex = 0
        '
        'grd_SolutionsComponents
        '
        Me.grd_SolutionsComponents.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.grd_SolutionsComponents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd_SolutionsComponents.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.grd_SolutionsComponents.EditOptions = CType((((((C1.Win.C1FlexGrid.EditFlags.AutoSearch Or C1.Win.C1FlexGrid.EditFlags.CycleOnDoubleClick) _
            Or C1.Win.C1FlexGrid.EditFlags.MultiCheck) _
            Or C1.Win.C1FlexGrid.EditFlags.UseNumericEditor) _
            Or C1.Win.C1FlexGrid.EditFlags.ExitOnLeftRightKeys) _
            Or C1.Win.C1FlexGrid.EditFlags.DelayedCommit), C1.Win.C1FlexGrid.EditFlags)
        Me.grd_SolutionsComponents.ExtendLastCol = True
        Me.grd_SolutionsComponents.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.grd_SolutionsComponents.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.grd_SolutionsComponents.Location = New System.Drawing.Point(4, 4)
        Me.grd_SolutionsComponents.Name = "grd_SolutionsComponents"
        Me.grd_SolutionsComponents.NodeClosedPicture = Nothing
        Me.grd_SolutionsComponents.NodeOpenPicture = Nothing
        Me.grd_SolutionsComponents.OutlineCol = -1
        Me.grd_SolutionsComponents.Size = New System.Drawing.Size(313, 130)
        Me.grd_SolutionsComponents.StyleInfo = resources.GetString("grd_SolutionsComponents.StyleInfo")
        Me.grd_SolutionsComponents.TabIndex = 206
        Me.grd_SolutionsComponents.TreeColor = System.Drawing.Color.DarkGray
        '
        'cmb_SolutionsComponentsFilter
        '
        Me.cmb_SolutionsComponentsFilter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.cmb_SolutionsComponentsFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SolutionsComponentsFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SolutionsComponentsFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SolutionsComponentsFilter.FormattingEnabled = True
        Me.cmb_SolutionsComponentsFilter.Items.AddRange(New Object() {"Pipes", "Junctions"})
        Me.cmb_SolutionsComponentsFilter.Location = New System.Drawing.Point(109, 1)
        Me.cmb_SolutionsComponentsFilter.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SolutionsComponentsFilter.Name = "cmb_SolutionsComponentsFilter"
        Me.cmb_SolutionsComponentsFilter.Size = New System.Drawing.Size(321, 21)
        Me.cmb_SolutionsComponentsFilter.TabIndex = 300
        '
        'pnl_SolutionsParametersSelectedDDRight
        '
        Me.pnl_SolutionsParametersSelectedDDRight.BackColor = System.Drawing.Color.White
        Me.pnl_SolutionsParametersSelectedDDRight.Controls.Add(Me.chklst_SolutionsParameters)
        Me.pnl_SolutionsParametersSelectedDDRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SolutionsParametersSelectedDDRight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnl_SolutionsParametersSelectedDDRight.Location = New System.Drawing.Point(109, 184)
        Me.pnl_SolutionsParametersSelectedDDRight.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_SolutionsParametersSelectedDDRight.MaximumSize = New System.Drawing.Size(0, 80)
        Me.pnl_SolutionsParametersSelectedDDRight.Name = "pnl_SolutionsParametersSelectedDDRight"
        Me.pnl_SolutionsParametersSelectedDDRight.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_SolutionsParametersSelectedDDRight.Size = New System.Drawing.Size(321, 80)
        Me.pnl_SolutionsParametersSelectedDDRight.TabIndex = 273
        '
        'chklst_SolutionsParameters
        '
        Me.chklst_SolutionsParameters.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_SolutionsParameters.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_SolutionsParameters.CheckOnClick = True
        Me.chklst_SolutionsParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_SolutionsParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklst_SolutionsParameters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_SolutionsParameters.IntegralHeight = False
        Me.chklst_SolutionsParameters.Location = New System.Drawing.Point(4, 4)
        Me.chklst_SolutionsParameters.MaximumSize = New System.Drawing.Size(0, 80)
        Me.chklst_SolutionsParameters.Name = "chklst_SolutionsParameters"
        Me.chklst_SolutionsParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_SolutionsParameters.SelectedIndexLast = 0
        Me.chklst_SolutionsParameters.Size = New System.Drawing.Size(313, 72)
        Me.chklst_SolutionsParameters.Sorted = True
        Me.chklst_SolutionsParameters.TabIndex = 195
        '
        'lbl_SolutionsParameterFilter
        '
        Me.lbl_SolutionsParameterFilter.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SolutionsParameterFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SolutionsParameterFilter.Location = New System.Drawing.Point(1, 162)
        Me.lbl_SolutionsParameterFilter.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SolutionsParameterFilter.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsParameterFilter.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsParameterFilter.Name = "lbl_SolutionsParameterFilter"
        Me.lbl_SolutionsParameterFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SolutionsParameterFilter.Size = New System.Drawing.Size(107, 21)
        Me.lbl_SolutionsParameterFilter.TabIndex = 298
        Me.lbl_SolutionsParameterFilter.Text = "Parameter Filter:"
        Me.lbl_SolutionsParameterFilter.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_SolutionsPipes
        '
        Me.pnl_SolutionsPipes.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_SolutionsPipes.Controls.Add(Me.pnl_SolutionsComponentsCommands)
        Me.pnl_SolutionsPipes.Controls.Add(Me.lbl_SolutionsComponents)
        Me.pnl_SolutionsPipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SolutionsPipes.Location = New System.Drawing.Point(1, 23)
        Me.pnl_SolutionsPipes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_SolutionsPipes.MaximumSize = New System.Drawing.Size(0, 138)
        Me.pnl_SolutionsPipes.Name = "pnl_SolutionsPipes"
        Me.pnl_SolutionsPipes.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_SolutionsPipes.Size = New System.Drawing.Size(107, 138)
        Me.pnl_SolutionsPipes.TabIndex = 305
        '
        'pnl_SolutionsComponentsCommands
        '
        Me.pnl_SolutionsComponentsCommands.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_SolutionsComponentsCommands.Controls.Add(Me.btn_SolutionsComponentsSelectListSelected_Special)
        Me.pnl_SolutionsComponentsCommands.Controls.Add(Me.btn_SolutionsComponentsSelectListSelected_Workspace)
        Me.pnl_SolutionsComponentsCommands.Controls.Add(Me.btn_SolutionsComponentsSelectListSelected_Invert)
        Me.pnl_SolutionsComponentsCommands.Controls.Add(Me.btn_SolutionsComponentsSelectListSelected_None)
        Me.pnl_SolutionsComponentsCommands.Controls.Add(Me.btn_SolutionsComponentsSelectListSelected_All)
        Me.pnl_SolutionsComponentsCommands.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl_SolutionsComponentsCommands.Location = New System.Drawing.Point(23, 22)
        Me.pnl_SolutionsComponentsCommands.Margin = New System.Windows.Forms.Padding(1)
        Me.pnl_SolutionsComponentsCommands.Name = "pnl_SolutionsComponentsCommands"
        Me.pnl_SolutionsComponentsCommands.Size = New System.Drawing.Size(80, 112)
        Me.pnl_SolutionsComponentsCommands.TabIndex = 221
        '
        'btn_SolutionsComponentsSelectListSelected_Special
        '
        Me.btn_SolutionsComponentsSelectListSelected_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SolutionsComponentsSelectListSelected_Special.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_SolutionsComponentsSelectListSelected_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SolutionsComponentsSelectListSelected_Special.Location = New System.Drawing.Point(0, 88)
        Me.btn_SolutionsComponentsSelectListSelected_Special.Name = "btn_SolutionsComponentsSelectListSelected_Special"
        Me.btn_SolutionsComponentsSelectListSelected_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SolutionsComponentsSelectListSelected_Special.Size = New System.Drawing.Size(80, 22)
        Me.btn_SolutionsComponentsSelectListSelected_Special.TabIndex = 7
        Me.btn_SolutionsComponentsSelectListSelected_Special.Text = "Special..."
        Me.btn_SolutionsComponentsSelectListSelected_Special.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_SolutionsComponentsSelectListSelected_Special, "Select Special")
        Me.btn_SolutionsComponentsSelectListSelected_Special.UseVisualStyleBackColor = False
        '
        'btn_SolutionsComponentsSelectListSelected_Workspace
        '
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.Location = New System.Drawing.Point(0, 66)
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.Name = "btn_SolutionsComponentsSelectListSelected_Workspace"
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.Size = New System.Drawing.Size(80, 22)
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.TabIndex = 6
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.Text = "Workspace"
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_SolutionsComponentsSelectListSelected_Workspace, "Select items selected on Workspace")
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.UseVisualStyleBackColor = False
        '
        'btn_SolutionsComponentsSelectListSelected_Invert
        '
        Me.btn_SolutionsComponentsSelectListSelected_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SolutionsComponentsSelectListSelected_Invert.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_SolutionsComponentsSelectListSelected_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SolutionsComponentsSelectListSelected_Invert.Location = New System.Drawing.Point(0, 44)
        Me.btn_SolutionsComponentsSelectListSelected_Invert.Name = "btn_SolutionsComponentsSelectListSelected_Invert"
        Me.btn_SolutionsComponentsSelectListSelected_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SolutionsComponentsSelectListSelected_Invert.Size = New System.Drawing.Size(80, 22)
        Me.btn_SolutionsComponentsSelectListSelected_Invert.TabIndex = 5
        Me.btn_SolutionsComponentsSelectListSelected_Invert.Text = "Invert"
        Me.btn_SolutionsComponentsSelectListSelected_Invert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_SolutionsComponentsSelectListSelected_Invert, "Invert Selection")
        Me.btn_SolutionsComponentsSelectListSelected_Invert.UseVisualStyleBackColor = False
        '
        'btn_SolutionsComponentsSelectListSelected_None
        '
        Me.btn_SolutionsComponentsSelectListSelected_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SolutionsComponentsSelectListSelected_None.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_SolutionsComponentsSelectListSelected_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SolutionsComponentsSelectListSelected_None.Location = New System.Drawing.Point(0, 22)
        Me.btn_SolutionsComponentsSelectListSelected_None.Name = "btn_SolutionsComponentsSelectListSelected_None"
        Me.btn_SolutionsComponentsSelectListSelected_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SolutionsComponentsSelectListSelected_None.Size = New System.Drawing.Size(80, 22)
        Me.btn_SolutionsComponentsSelectListSelected_None.TabIndex = 4
        Me.btn_SolutionsComponentsSelectListSelected_None.Text = "&None"
        Me.btn_SolutionsComponentsSelectListSelected_None.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_SolutionsComponentsSelectListSelected_None, "Select None")
        Me.btn_SolutionsComponentsSelectListSelected_None.UseVisualStyleBackColor = False
        '
        'btn_SolutionsComponentsSelectListSelected_All
        '
        Me.btn_SolutionsComponentsSelectListSelected_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SolutionsComponentsSelectListSelected_All.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_SolutionsComponentsSelectListSelected_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SolutionsComponentsSelectListSelected_All.Location = New System.Drawing.Point(0, 0)
        Me.btn_SolutionsComponentsSelectListSelected_All.Name = "btn_SolutionsComponentsSelectListSelected_All"
        Me.btn_SolutionsComponentsSelectListSelected_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SolutionsComponentsSelectListSelected_All.Size = New System.Drawing.Size(80, 22)
        Me.btn_SolutionsComponentsSelectListSelected_All.TabIndex = 3
        Me.btn_SolutionsComponentsSelectListSelected_All.Text = "&All"
        Me.btn_SolutionsComponentsSelectListSelected_All.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_SolutionsComponentsSelectListSelected_All, "Select All")
        Me.btn_SolutionsComponentsSelectListSelected_All.UseVisualStyleBackColor = False
        '
        'lbl_SolutionsComponents
        '
        Me.lbl_SolutionsComponents.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SolutionsComponents.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_SolutionsComponents.Location = New System.Drawing.Point(4, 4)
        Me.lbl_SolutionsComponents.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SolutionsComponents.Name = "lbl_SolutionsComponents"
        Me.lbl_SolutionsComponents.Size = New System.Drawing.Size(99, 18)
        Me.lbl_SolutionsComponents.TabIndex = 297
        Me.lbl_SolutionsComponents.Text = "Pipes:"
        Me.lbl_SolutionsComponents.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmb_SolutionsXUnits
        '
        Me.cmb_SolutionsXUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SolutionsXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SolutionsXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SolutionsXUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SolutionsXUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SolutionsXUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SolutionsXUnits.Location = New System.Drawing.Point(109, 287)
        Me.cmb_SolutionsXUnits.Margin = New System.Windows.Forms.Padding(1)
        Me.cmb_SolutionsXUnits.Name = "cmb_SolutionsXUnits"
        Me.cmb_SolutionsXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SolutionsXUnits.Size = New System.Drawing.Size(321, 21)
        Me.cmb_SolutionsXUnits.TabIndex = 2
        '
        'lbl_SolutionsXUnits
        '
        Me.lbl_SolutionsXUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SolutionsXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SolutionsXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SolutionsXUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SolutionsXUnits.Location = New System.Drawing.Point(1, 287)
        Me.lbl_SolutionsXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_SolutionsXUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsXUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsXUnits.Name = "lbl_SolutionsXUnits"
        Me.lbl_SolutionsXUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SolutionsXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SolutionsXUnits.Size = New System.Drawing.Size(107, 21)
        Me.lbl_SolutionsXUnits.TabIndex = 0
        Me.lbl_SolutionsXUnits.Text = "&X Axis Units:"
        Me.lbl_SolutionsXUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmb_SolutionsYUnits
        '
        Me.cmb_SolutionsYUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SolutionsYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SolutionsYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SolutionsYUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SolutionsYUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SolutionsYUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SolutionsYUnits.Location = New System.Drawing.Point(109, 265)
        Me.cmb_SolutionsYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SolutionsYUnits.Name = "cmb_SolutionsYUnits"
        Me.cmb_SolutionsYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SolutionsYUnits.Size = New System.Drawing.Size(321, 21)
        Me.cmb_SolutionsYUnits.TabIndex = 3
        '
        'lbl_SolutionsYUnits
        '
        Me.lbl_SolutionsYUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SolutionsYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SolutionsYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SolutionsYUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SolutionsYUnits.Location = New System.Drawing.Point(1, 265)
        Me.lbl_SolutionsYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SolutionsYUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsYUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsYUnits.Name = "lbl_SolutionsYUnits"
        Me.lbl_SolutionsYUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SolutionsYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SolutionsYUnits.Size = New System.Drawing.Size(107, 21)
        Me.lbl_SolutionsYUnits.TabIndex = 1
        Me.lbl_SolutionsYUnits.Text = "&Y Axis Units:"
        Me.lbl_SolutionsYUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_SolutionsParameter
        '
        Me.pnl_SolutionsParameter.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_SolutionsParameter.Controls.Add(Me.lbl_SolutionsParameters)
        Me.pnl_SolutionsParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SolutionsParameter.Location = New System.Drawing.Point(1, 184)
        Me.pnl_SolutionsParameter.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_SolutionsParameter.MaximumSize = New System.Drawing.Size(0, 80)
        Me.pnl_SolutionsParameter.Name = "pnl_SolutionsParameter"
        Me.pnl_SolutionsParameter.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_SolutionsParameter.Size = New System.Drawing.Size(107, 80)
        Me.pnl_SolutionsParameter.TabIndex = 306
        '
        'lbl_SolutionsParameters
        '
        Me.lbl_SolutionsParameters.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SolutionsParameters.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_SolutionsParameters.Location = New System.Drawing.Point(4, 4)
        Me.lbl_SolutionsParameters.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SolutionsParameters.Name = "lbl_SolutionsParameters"
        Me.lbl_SolutionsParameters.Size = New System.Drawing.Size(99, 21)
        Me.lbl_SolutionsParameters.TabIndex = 299
        Me.lbl_SolutionsParameters.Text = "Parameters:"
        Me.lbl_SolutionsParameters.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tab_XTS
        '
        Me.tab_XTS.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Window
        Me.tab_XTS.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_XTS.AutoScroll = True
        Me.tab_XTS.Controls.Add(Me.pnl_XTS)
        Me.tab_XTS.ImagePadding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_XTS.Name = "tab_XTS"
        Me.tab_XTS.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_XTS.Size = New System.Drawing.Size(447, 582)
        Me.tab_XTS.Text = "&Transient"
        '
        'pnl_XTS
        '
        Me.pnl_XTS.AutoSize = True
        Me.pnl_XTS.Controls.Add(Me.tvw_XTSParameters)
        Me.pnl_XTS.Controls.Add(Me.tl_XTS)
        Me.pnl_XTS.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_XTS.Location = New System.Drawing.Point(5, 5)
        Me.pnl_XTS.Name = "pnl_XTS"
        Me.pnl_XTS.Padding = New System.Windows.Forms.Padding(3)
        Me.pnl_XTS.Size = New System.Drawing.Size(437, 74)
        Me.pnl_XTS.TabIndex = 299
        '
        'tvw_XTSParameters
        '
        Me.tvw_XTSParameters.RENVEVIADefaultParameter = 0
        Me.tvw_XTSParameters.RENVEVIANeedsChecks = False
        Me.tvw_XTSParameters.RENVEVIAShowDesignAlerts = False
        Me.tvw_XTSParameters.RENVEVIAShowMaximum = False
        Me.tvw_XTSParameters.RENVEVIAShowMinimum = False
        Me.tvw_XTSParameters.RENVEVIAShowSteadyState = False
        Me.tvw_XTSParameters.BackColor = System.Drawing.Color.DarkGray
        Me.tvw_XTSParameters.Dock = System.Windows.Forms.DockStyle.Top
        Me.tvw_XTSParameters.Location = New System.Drawing.Point(3, 4)
        Me.tvw_XTSParameters.Name = "tvw_XTSParameters"
        Me.tvw_XTSParameters.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.tvw_XTSParameters.Size = New System.Drawing.Size(431, 67)
        Me.tvw_XTSParameters.TabIndex = 302
        '
        'tl_XTS
        '
        Me.tl_XTS.AFTCellHeight = 20
        Me.tl_XTS.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_XTS.AFTColorRight = System.Drawing.Color.White
        Me.tl_XTS.AFTControlborder = 1
        Me.tl_XTS.AFTControlPadding = 4
        Me.tl_XTS.AFTHeightAdjust = 1
        Me.tl_XTS.AFTPerformLayout = True
        Me.tl_XTS.BackColor = System.Drawing.Color.DarkGray
        Me.tl_XTS.ColumnCount = 2
        Me.tl_XTS.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 148.0!))
        Me.tl_XTS.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 283.0!))
        Me.tl_XTS.Controls.Add(Me.tl_XTSTimes, 1, 6)
        Me.tl_XTS.Controls.Add(Me.pnl_XTSParameterY2, 1, 3)
        Me.tl_XTS.Controls.Add(Me.pnl_XTSParameterY, 1, 2)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSTimeRange, 0, 5)
        Me.tl_XTS.Controls.Add(Me.pnl_XTSTimeRange, 1, 5)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSTypes, 0, 0)
        Me.tl_XTS.Controls.Add(Me.pnl_XTSObjectsRight, 1, 1)
        Me.tl_XTS.Controls.Add(Me.cmb_XTSTypes, 1, 0)
        Me.tl_XTS.Controls.Add(Me.pnl_XTSObjectsLeft, 0, 1)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSParameters, 0, 2)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSParameterY2, 0, 3)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSXUnits, 0, 4)
        Me.tl_XTS.Controls.Add(Me.cmb_XTSXUnits, 1, 4)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSTimes, 0, 6)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSDesignAlerts, 0, 7)
        Me.tl_XTS.Controls.Add(Me.chk_XTSDesignAlerts, 1, 7)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSParameterFilter, 0, 8)
        Me.tl_XTS.Controls.Add(Me.cmb_XTSParameterFilter, 1, 8)
        Me.tl_XTS.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_XTS.Location = New System.Drawing.Point(3, 3)
        Me.tl_XTS.Name = "tl_XTS"
        Me.tl_XTS.RowCount = 9
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tl_XTS.Size = New System.Drawing.Size(431, 1)
        Me.tl_XTS.TabIndex = 298
        '
        'tl_XTSTimes
        '
        Me.tl_XTSTimes.BackColor = System.Drawing.Color.White
        Me.tl_XTSTimes.ColumnCount = 2
        Me.tl_XTSTimes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.08642!))
        Me.tl_XTSTimes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.91358!))
        Me.tl_XTSTimes.Controls.Add(Me.txt_XTSTimeRangeStop, 1, 0)
        Me.tl_XTSTimes.Controls.Add(Me.txt_XTSTimeRangeStart, 0, 0)
        Me.tl_XTSTimes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tl_XTSTimes.Location = New System.Drawing.Point(149, 262)
        Me.tl_XTSTimes.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.tl_XTSTimes.MaximumSize = New System.Drawing.Size(0, 21)
        Me.tl_XTSTimes.MinimumSize = New System.Drawing.Size(0, 21)
        Me.tl_XTSTimes.Name = "tl_XTSTimes"
        Me.tl_XTSTimes.RowCount = 1
        Me.tl_XTSTimes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tl_XTSTimes.Size = New System.Drawing.Size(281, 21)
        Me.tl_XTSTimes.TabIndex = 300
        '
        'txt_XTSTimeRangeStop
        '
        Me.txt_XTSTimeRangeStop.BackColor = System.Drawing.SystemColors.Window
        Me.txt_XTSTimeRangeStop.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_XTSTimeRangeStop.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_XTSTimeRangeStop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_XTSTimeRangeStop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_XTSTimeRangeStop.Location = New System.Drawing.Point(152, 3)
        Me.txt_XTSTimeRangeStop.MaxLength = 0
        Me.txt_XTSTimeRangeStop.Name = "txt_XTSTimeRangeStop"
        Me.txt_XTSTimeRangeStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_XTSTimeRangeStop.Size = New System.Drawing.Size(126, 14)
        Me.txt_XTSTimeRangeStop.TabIndex = 3
        '
        'txt_XTSTimeRangeStart
        '
        Me.txt_XTSTimeRangeStart.BackColor = System.Drawing.SystemColors.Window
        Me.txt_XTSTimeRangeStart.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_XTSTimeRangeStart.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_XTSTimeRangeStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_XTSTimeRangeStart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_XTSTimeRangeStart.Location = New System.Drawing.Point(3, 3)
        Me.txt_XTSTimeRangeStart.MaxLength = 0
        Me.txt_XTSTimeRangeStart.Name = "txt_XTSTimeRangeStart"
        Me.txt_XTSTimeRangeStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_XTSTimeRangeStart.Size = New System.Drawing.Size(143, 14)
        Me.txt_XTSTimeRangeStart.TabIndex = 2
        '
        'pnl_XTSParameterY2
        '
        Me.pnl_XTSParameterY2.Controls.Add(Me.cmb_XTSParameterY2)
        Me.pnl_XTSParameterY2.Controls.Add(Me.cmb_XTSY2Units)
        Me.pnl_XTSParameterY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_XTSParameterY2.Location = New System.Drawing.Point(149, 196)
        Me.pnl_XTSParameterY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_XTSParameterY2.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_XTSParameterY2.MinimumSize = New System.Drawing.Size(0, 21)
        Me.pnl_XTSParameterY2.Name = "pnl_XTSParameterY2"
        Me.pnl_XTSParameterY2.Size = New System.Drawing.Size(281, 21)
        Me.pnl_XTSParameterY2.TabIndex = 301
        Me.pnl_XTSParameterY2.Visible = False
        '
        'cmb_XTSParameterY2
        '
        Me.cmb_XTSParameterY2.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_XTSParameterY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_XTSParameterY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_XTSParameterY2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XTSParameterY2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XTSParameterY2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_XTSParameterY2.Location = New System.Drawing.Point(0, 0)
        Me.cmb_XTSParameterY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_XTSParameterY2.Name = "cmb_XTSParameterY2"
        Me.cmb_XTSParameterY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_XTSParameterY2.Size = New System.Drawing.Size(210, 21)
        Me.cmb_XTSParameterY2.Sorted = True
        Me.cmb_XTSParameterY2.TabIndex = 299
        '
        'cmb_XTSY2Units
        '
        Me.cmb_XTSY2Units.BackColor = System.Drawing.Color.White
        Me.cmb_XTSY2Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_XTSY2Units.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb_XTSY2Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XTSY2Units.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XTSY2Units.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_XTSY2Units.Location = New System.Drawing.Point(210, 0)
        Me.cmb_XTSY2Units.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_XTSY2Units.Name = "cmb_XTSY2Units"
        Me.cmb_XTSY2Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_XTSY2Units.Size = New System.Drawing.Size(71, 21)
        Me.cmb_XTSY2Units.Sorted = True
        Me.cmb_XTSY2Units.TabIndex = 3
        '
        'pnl_XTSParameterY
        '
        Me.pnl_XTSParameterY.Controls.Add(Me.cmb_XTSParameterY)
        Me.pnl_XTSParameterY.Controls.Add(Me.cmb_XTSYUnits)
        Me.pnl_XTSParameterY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_XTSParameterY.Location = New System.Drawing.Point(149, 174)
        Me.pnl_XTSParameterY.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_XTSParameterY.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_XTSParameterY.MinimumSize = New System.Drawing.Size(0, 21)
        Me.pnl_XTSParameterY.Name = "pnl_XTSParameterY"
        Me.pnl_XTSParameterY.Size = New System.Drawing.Size(281, 21)
        Me.pnl_XTSParameterY.TabIndex = 300
        Me.pnl_XTSParameterY.Visible = False
        '
        'cmb_XTSParameterY
        '
        Me.cmb_XTSParameterY.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_XTSParameterY.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_XTSParameterY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_XTSParameterY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XTSParameterY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XTSParameterY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_XTSParameterY.Location = New System.Drawing.Point(0, 0)
        Me.cmb_XTSParameterY.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_XTSParameterY.Name = "cmb_XTSParameterY"
        Me.cmb_XTSParameterY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_XTSParameterY.Size = New System.Drawing.Size(210, 21)
        Me.cmb_XTSParameterY.Sorted = True
        Me.cmb_XTSParameterY.TabIndex = 299
        '
        'cmb_XTSYUnits
        '
        Me.cmb_XTSYUnits.BackColor = System.Drawing.Color.White
        Me.cmb_XTSYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_XTSYUnits.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb_XTSYUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XTSYUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XTSYUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_XTSYUnits.Location = New System.Drawing.Point(210, 0)
        Me.cmb_XTSYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_XTSYUnits.Name = "cmb_XTSYUnits"
        Me.cmb_XTSYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_XTSYUnits.Size = New System.Drawing.Size(71, 21)
        Me.cmb_XTSYUnits.Sorted = True
        Me.cmb_XTSYUnits.TabIndex = 3
        '
        'lbl_XTSTimeRange
        '
        Me.lbl_XTSTimeRange.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSTimeRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_XTSTimeRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSTimeRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_XTSTimeRange.Location = New System.Drawing.Point(1, 240)
        Me.lbl_XTSTimeRange.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSTimeRange.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSTimeRange.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSTimeRange.Name = "lbl_XTSTimeRange"
        Me.lbl_XTSTimeRange.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSTimeRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_XTSTimeRange.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSTimeRange.TabIndex = 299
        Me.lbl_XTSTimeRange.Text = "Time Frame:"
        Me.lbl_XTSTimeRange.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_XTSTimeRange
        '
        Me.pnl_XTSTimeRange.BackColor = System.Drawing.Color.White
        Me.pnl_XTSTimeRange.Controls.Add(Me.pnl_XTSTimeRangeOption)
        Me.pnl_XTSTimeRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_XTSTimeRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnl_XTSTimeRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnl_XTSTimeRange.Location = New System.Drawing.Point(149, 240)
        Me.pnl_XTSTimeRange.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_XTSTimeRange.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_XTSTimeRange.MinimumSize = New System.Drawing.Size(0, 21)
        Me.pnl_XTSTimeRange.Name = "pnl_XTSTimeRange"
        Me.pnl_XTSTimeRange.Padding = New System.Windows.Forms.Padding(4, 2, 2, 2)
        Me.pnl_XTSTimeRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnl_XTSTimeRange.Size = New System.Drawing.Size(281, 21)
        Me.pnl_XTSTimeRange.TabIndex = 299
        '
        'pnl_XTSTimeRangeOption
        '
        Me.pnl_XTSTimeRangeOption.BackColor = System.Drawing.Color.White
        Me.pnl_XTSTimeRangeOption.Controls.Add(Me.opt_XTSTimeRange_UserSpecified)
        Me.pnl_XTSTimeRangeOption.Controls.Add(Me.opt_XTSTimeRange_AllTimes)
        Me.pnl_XTSTimeRangeOption.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_XTSTimeRangeOption.Location = New System.Drawing.Point(4, 2)
        Me.pnl_XTSTimeRangeOption.Name = "pnl_XTSTimeRangeOption"
        Me.pnl_XTSTimeRangeOption.Size = New System.Drawing.Size(275, 20)
        Me.pnl_XTSTimeRangeOption.TabIndex = 8
        '
        'opt_XTSTimeRange_UserSpecified
        '
        Me.opt_XTSTimeRange_UserSpecified.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_XTSTimeRange_UserSpecified.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_XTSTimeRange_UserSpecified.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_XTSTimeRange_UserSpecified.Location = New System.Drawing.Point(68, 0)
        Me.opt_XTSTimeRange_UserSpecified.Name = "opt_XTSTimeRange_UserSpecified"
        Me.opt_XTSTimeRange_UserSpecified.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_XTSTimeRange_UserSpecified.Size = New System.Drawing.Size(100, 20)
        Me.opt_XTSTimeRange_UserSpecified.TabIndex = 2
        Me.opt_XTSTimeRange_UserSpecified.TabStop = True
        Me.opt_XTSTimeRange_UserSpecified.Tag = "1"
        Me.opt_XTSTimeRange_UserSpecified.Text = "User Specified"
        Me.opt_XTSTimeRange_UserSpecified.UseVisualStyleBackColor = False
        '
        'opt_XTSTimeRange_AllTimes
        '
        Me.opt_XTSTimeRange_AllTimes.Checked = True
        Me.opt_XTSTimeRange_AllTimes.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_XTSTimeRange_AllTimes.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_XTSTimeRange_AllTimes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_XTSTimeRange_AllTimes.Location = New System.Drawing.Point(0, 0)
        Me.opt_XTSTimeRange_AllTimes.Name = "opt_XTSTimeRange_AllTimes"
        Me.opt_XTSTimeRange_AllTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_XTSTimeRange_AllTimes.Size = New System.Drawing.Size(68, 20)
        Me.opt_XTSTimeRange_AllTimes.TabIndex = 0
        Me.opt_XTSTimeRange_AllTimes.TabStop = True
        Me.opt_XTSTimeRange_AllTimes.Tag = "0"
        Me.opt_XTSTimeRange_AllTimes.Text = "All Tim&es"
        Me.opt_XTSTimeRange_AllTimes.UseVisualStyleBackColor = False
        '
        'lbl_XTSTypes
        '
        Me.lbl_XTSTypes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_XTSTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSTypes.Location = New System.Drawing.Point(1, 1)
        Me.lbl_XTSTypes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSTypes.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSTypes.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSTypes.Name = "lbl_XTSTypes"
        Me.lbl_XTSTypes.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSTypes.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSTypes.TabIndex = 223
        Me.lbl_XTSTypes.Text = "Pipes or Junctions:"
        Me.lbl_XTSTypes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl_XTSObjectsRight
        '
        Me.pnl_XTSObjectsRight.BackColor = System.Drawing.Color.White
        Me.pnl_XTSObjectsRight.Controls.Add(Me.chklst_XTSObjects)
        Me.pnl_XTSObjectsRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_XTSObjectsRight.Location = New System.Drawing.Point(149, 23)
        Me.pnl_XTSObjectsRight.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_XTSObjectsRight.MaximumSize = New System.Drawing.Size(0, 150)
        Me.pnl_XTSObjectsRight.Name = "pnl_XTSObjectsRight"
        Me.pnl_XTSObjectsRight.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_XTSObjectsRight.Size = New System.Drawing.Size(281, 150)
        Me.pnl_XTSObjectsRight.TabIndex = 10
        '
        'chklst_XTSObjects
        '
        Me.chklst_XTSObjects.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_XTSObjects.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_XTSObjects.CheckOnClick = True
        Me.chklst_XTSObjects.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_XTSObjects.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_XTSObjects.Location = New System.Drawing.Point(4, 4)
        Me.chklst_XTSObjects.Name = "chklst_XTSObjects"
        Me.chklst_XTSObjects.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_XTSObjects.SelectedIndexLast = 0
        Me.chklst_XTSObjects.Size = New System.Drawing.Size(385, 144)
        Me.chklst_XTSObjects.TabIndex = 2
        '
        'cmb_XTSTypes
        '
        Me.cmb_XTSTypes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.cmb_XTSTypes.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_XTSTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_XTSTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XTSTypes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XTSTypes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_XTSTypes.Items.AddRange(New Object() {"Multiple Paths (Groups)", "Single Path"})
        Me.cmb_XTSTypes.Location = New System.Drawing.Point(149, 1)
        Me.cmb_XTSTypes.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_XTSTypes.Name = "cmb_XTSTypes"
        Me.cmb_XTSTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_XTSTypes.Size = New System.Drawing.Size(281, 21)
        Me.cmb_XTSTypes.Sorted = True
        Me.cmb_XTSTypes.TabIndex = 297
        '
        'pnl_XTSObjectsLeft
        '
        Me.pnl_XTSObjectsLeft.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_XTSObjectsLeft.Controls.Add(Me.pnl_XTSObjectsCommands)
        Me.pnl_XTSObjectsLeft.Controls.Add(Me.lbl_XTSObjects)
        Me.pnl_XTSObjectsLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_XTSObjectsLeft.Location = New System.Drawing.Point(1, 23)
        Me.pnl_XTSObjectsLeft.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_XTSObjectsLeft.MaximumSize = New System.Drawing.Size(0, 150)
        Me.pnl_XTSObjectsLeft.Name = "pnl_XTSObjectsLeft"
        Me.pnl_XTSObjectsLeft.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_XTSObjectsLeft.Size = New System.Drawing.Size(147, 150)
        Me.pnl_XTSObjectsLeft.TabIndex = 304
        '
        'pnl_XTSObjectsCommands
        '
        Me.pnl_XTSObjectsCommands.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_XTSObjectsCommands.Controls.Add(Me.btn_XTSObjects_All)
        Me.pnl_XTSObjectsCommands.Controls.Add(Me.btn_XTSObjects_None)
        Me.pnl_XTSObjectsCommands.Controls.Add(Me.btn_XTSObjects_Invert)
        Me.pnl_XTSObjectsCommands.Controls.Add(Me.btn_XTSObjects_Workspace)
        Me.pnl_XTSObjectsCommands.Controls.Add(Me.btn_XTSObjects_Special)
        Me.pnl_XTSObjectsCommands.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl_XTSObjectsCommands.Location = New System.Drawing.Point(75, 25)
        Me.pnl_XTSObjectsCommands.Margin = New System.Windows.Forms.Padding(1)
        Me.pnl_XTSObjectsCommands.Name = "pnl_XTSObjectsCommands"
        Me.pnl_XTSObjectsCommands.Size = New System.Drawing.Size(68, 121)
        Me.pnl_XTSObjectsCommands.TabIndex = 221
        '
        'btn_XTSObjects_All
        '
        Me.btn_XTSObjects_All.BackColor = System.Drawing.SystemColors.Control
        Me.btn_XTSObjects_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_XTSObjects_All.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btn_XTSObjects_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_XTSObjects_All.Location = New System.Drawing.Point(0, 11)
        Me.btn_XTSObjects_All.Name = "btn_XTSObjects_All"
        Me.btn_XTSObjects_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_XTSObjects_All.Size = New System.Drawing.Size(68, 22)
        Me.btn_XTSObjects_All.TabIndex = 3
        Me.btn_XTSObjects_All.Text = "&All"
        Me.btn_XTSObjects_All.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_XTSObjects_All, "Select All")
        Me.btn_XTSObjects_All.UseVisualStyleBackColor = False
        '
        'btn_XTSObjects_None
        '
        Me.btn_XTSObjects_None.BackColor = System.Drawing.SystemColors.Control
        Me.btn_XTSObjects_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_XTSObjects_None.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btn_XTSObjects_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_XTSObjects_None.Location = New System.Drawing.Point(0, 33)
        Me.btn_XTSObjects_None.Name = "btn_XTSObjects_None"
        Me.btn_XTSObjects_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_XTSObjects_None.Size = New System.Drawing.Size(68, 22)
        Me.btn_XTSObjects_None.TabIndex = 4
        Me.btn_XTSObjects_None.Text = "&None"
        Me.btn_XTSObjects_None.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_XTSObjects_None, "Select None")
        Me.btn_XTSObjects_None.UseVisualStyleBackColor = False
        '
        'btn_XTSObjects_Invert
        '
        Me.btn_XTSObjects_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.btn_XTSObjects_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_XTSObjects_Invert.Dock = System.Windows.Forms.DockStyle.Bottom
    End Sub

End Class
