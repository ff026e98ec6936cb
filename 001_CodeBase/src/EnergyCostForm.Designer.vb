<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class EnergyCostForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Public ToolTip1 As System.Windows.Forms.ToolTip
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EnergyCostForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.BTN_Close = New System.Windows.Forms.Button
        Me.BTN_New = New System.Windows.Forms.Button
        Me.BTN_Open = New System.Windows.Forms.Button
        Me.BTN_Save = New System.Windows.Forms.Button
        Me.BTN_OpenAny = New System.Windows.Forms.Button
        Me.BTN_SaveAs = New System.Windows.Forms.Button
        Me.TAB_Specs = New C1.Win.C1Command.C1DockingTab
        Me.TAB_General = New C1.Win.C1Command.C1DockingTabPage
        Me.LBL_NoDBMessage = New System.Windows.Forms.Label
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
        Me.TXT_Notes = New System.Windows.Forms.TextBox
        Me.TXT_Description = New System.Windows.Forms.TextBox
        Me.CMB_MonetaryUnit = New AFTComboBox
        Me.TXT_Association = New System.Windows.Forms.TextBox
        Me.BTN_NoneGlobal = New System.Windows.Forms.Button
        Me.GRD_GlobalMultipliers = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_CostFilename = New System.Windows.Forms.Label
        Me.LBL_CostFilename2 = New System.Windows.Forms.Label
        Me.LBL_Notes = New System.Windows.Forms.Label
        Me.LBL_Description = New System.Windows.Forms.Label
        Me.LBL_MonetaryUnit = New System.Windows.Forms.Label
        Me.LBL_Association = New System.Windows.Forms.Label
        Me.LBL_Global = New System.Windows.Forms.Label
        Me.TAB_EnergyCosts = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
        Me.BTN_DeleteCost = New System.Windows.Forms.Button
        Me.BTN_NewCostItem = New System.Windows.Forms.Button
        Me.BTN_DeleteAllCosts = New System.Windows.Forms.Button
        Me.BTN_DuplicateCost = New System.Windows.Forms.Button
        Me.GRD_EnergyCosts = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_OptionalColor = New System.Windows.Forms.Label
        Me.LBL_Goals = New System.Windows.Forms.Label
        Me.TAB_ScaleTables = New C1.Win.C1Command.C1DockingTabPage
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
        Me.LVW_ScaleTables = New System.Windows.Forms.ListView
        Me.PIC_ButtonImage = New System.Windows.Forms.PictureBox
        Me.BTN_EditTableGrid = New System.Windows.Forms.Button
        Me.BTN_RenameScaleTable = New System.Windows.Forms.Button
        Me.BTN_DeleteScaleTable = New System.Windows.Forms.Button
        Me.CMB_ScaleTableUnits = New AFTComboBox
        Me.BTN_AddScaleTable = New System.Windows.Forms.Button
        Me.GRD_ScaleTable = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_Tables = New System.Windows.Forms.Label
        Me.LBL_TableUnits = New System.Windows.Forms.Label
        Me.LBL_ReadOnly = New System.Windows.Forms.Label
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mClear = New System.Windows.Forms.ToolStripMenuItem
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_General.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        CType(Me.GRD_GlobalMultipliers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_EnergyCosts.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        CType(Me.GRD_EnergyCosts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_ScaleTables.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_ScaleTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mEditGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(688, 451)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(96, 21)
        Me.BTN_Help.TabIndex = 5
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Close
        '
        Me.BTN_Close.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Close.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Close.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Close.Location = New System.Drawing.Point(688, 479)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Close.Size = New System.Drawing.Size(96, 21)
        Me.BTN_Close.TabIndex = 6
        Me.BTN_Close.Text = "Close"
        Me.BTN_Close.UseVisualStyleBackColor = False
        '
        'BTN_New
        '
        Me.BTN_New.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_New.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_New.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_New.Location = New System.Drawing.Point(358, 479)
        Me.BTN_New.Name = "BTN_New"
        Me.BTN_New.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_New.Size = New System.Drawing.Size(96, 21)
        Me.BTN_New.TabIndex = 0
        Me.BTN_New.Text = "Ne&w..."
        Me.BTN_New.UseVisualStyleBackColor = False
        '
        'BTN_Open
        '
        Me.BTN_Open.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Open.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Open.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Open.Location = New System.Drawing.Point(465, 451)
        Me.BTN_Open.Name = "BTN_Open"
        Me.BTN_Open.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Open.Size = New System.Drawing.Size(96, 21)
        Me.BTN_Open.TabIndex = 1
        Me.BTN_Open.Tag = "0"
        Me.BTN_Open.Text = "&Open Available..."
        Me.BTN_Open.UseVisualStyleBackColor = False
        '
        'BTN_Save
        '
        Me.BTN_Save.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Save.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Save.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Save.Location = New System.Drawing.Point(569, 451)
        Me.BTN_Save.Name = "BTN_Save"
        Me.BTN_Save.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Save.Size = New System.Drawing.Size(96, 21)
        Me.BTN_Save.TabIndex = 3
        Me.BTN_Save.Text = "&Save"
        Me.BTN_Save.UseVisualStyleBackColor = False
        '
        'BTN_OpenAny
        '
        Me.BTN_OpenAny.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OpenAny.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OpenAny.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OpenAny.Location = New System.Drawing.Point(465, 479)
        Me.BTN_OpenAny.Name = "BTN_OpenAny"
        Me.BTN_OpenAny.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OpenAny.Size = New System.Drawing.Size(96, 21)
        Me.BTN_OpenAny.TabIndex = 2
        Me.BTN_OpenAny.Tag = "1"
        Me.BTN_OpenAny.Text = "Ope&n Any..."
        Me.BTN_OpenAny.UseVisualStyleBackColor = False
        '
        'BTN_SaveAs
        '
        Me.BTN_SaveAs.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SaveAs.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SaveAs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SaveAs.Location = New System.Drawing.Point(569, 479)
        Me.BTN_SaveAs.Name = "BTN_SaveAs"
        Me.BTN_SaveAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SaveAs.Size = New System.Drawing.Size(96, 21)
        Me.BTN_SaveAs.TabIndex = 4
        Me.BTN_SaveAs.Text = "S&ave As..."
        Me.BTN_SaveAs.UseVisualStyleBackColor = False
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Controls.Add(Me.TAB_General)
        Me.TAB_Specs.Controls.Add(Me.TAB_EnergyCosts)
        Me.TAB_Specs.Controls.Add(Me.TAB_ScaleTables)
        Me.TAB_Specs.Location = New System.Drawing.Point(10, 6)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.SelectedIndex = 1
        Me.TAB_Specs.Size = New System.Drawing.Size(775, 435)
        Me.TAB_Specs.TabIndex = 7
        Me.TAB_Specs.TabsSpacing = 0
        Me.TAB_Specs.TabStyle = CType(2, C1.Win.C1Command.TabStyleEnum)
        Me.TAB_Specs.VisualStyle = CType(12, C1.Win.C1Command.VisualStyle)
        Me.TAB_Specs.VisualStyleBase = CType(12, C1.Win.C1Command.VisualStyle)
        '
        'TAB_General
        '
        Me.TAB_General.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_General.Controls.Add(Me.LBL_NoDBMessage)
        Me.TAB_General.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_General.Location = New System.Drawing.Point(2, 25)
        Me.TAB_General.Name = "TAB_General"
        Me.TAB_General.Size = New System.Drawing.Size(771, 408)
        Me.TAB_General.TabIndex = 0
        Me.TAB_General.Text = "  &General  "
        '
        'LBL_NoDBMessage
        '
        Me.LBL_NoDBMessage.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_NoDBMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NoDBMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_NoDBMessage.Location = New System.Drawing.Point(22, 67)
        Me.LBL_NoDBMessage.Name = "LBL_NoDBMessage"
        Me.LBL_NoDBMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NoDBMessage.Size = New System.Drawing.Size(510, 21)
        Me.LBL_NoDBMessage.TabIndex = 11
        Me.LBL_NoDBMessage.Text = "No energy cost database loaded. Create a new database or open an existing one usin" & _
            "g the buttons below."
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Notes)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Description)
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_MonetaryUnit)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Association)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_NoneGlobal)
        Me._FRM_TabFolder_0.Controls.Add(Me.GRD_GlobalMultipliers)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_CostFilename)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_CostFilename2)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Notes)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Description)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_MonetaryUnit)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Association)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Global)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(771, 408)
        Me._FRM_TabFolder_0.TabIndex = 8
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'TXT_Notes
        '
        Me.TXT_Notes.AcceptsReturn = True
        Me.TXT_Notes.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Notes.Location = New System.Drawing.Point(20, 240)
        Me.TXT_Notes.MaxLength = 0
        Me.TXT_Notes.Multiline = True
        Me.TXT_Notes.Name = "TXT_Notes"
        Me.TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Notes.Size = New System.Drawing.Size(729, 155)
        Me.TXT_Notes.TabIndex = 22
        '
        'TXT_Description
        '
        Me.TXT_Description.AcceptsReturn = True
        Me.TXT_Description.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Description.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Description.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Description.Location = New System.Drawing.Point(100, 45)
        Me.TXT_Description.MaxLength = 0
        Me.TXT_Description.Multiline = True
        Me.TXT_Description.Name = "TXT_Description"
        Me.TXT_Description.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Description.Size = New System.Drawing.Size(643, 20)
        Me.TXT_Description.TabIndex = 13
        '
        'CMB_MonetaryUnit
        '
        Me.CMB_MonetaryUnit.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_MonetaryUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_MonetaryUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MonetaryUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MonetaryUnit.Location = New System.Drawing.Point(100, 101)
        Me.CMB_MonetaryUnit.Name = "CMB_MonetaryUnit"
        Me.CMB_MonetaryUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_MonetaryUnit.Size = New System.Drawing.Size(153, 21)
        Me.CMB_MonetaryUnit.TabIndex = 15
        '
        'TXT_Association
        '
        Me.TXT_Association.AcceptsReturn = True
        Me.TXT_Association.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Association.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Association.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Association.Location = New System.Drawing.Point(100, 131)
        Me.TXT_Association.MaxLength = 0
        Me.TXT_Association.Name = "TXT_Association"
        Me.TXT_Association.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Association.Size = New System.Drawing.Size(153, 20)
        Me.TXT_Association.TabIndex = 17
        Me.TXT_Association.Visible = False
        '
        'BTN_NoneGlobal
        '
        Me.BTN_NoneGlobal.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_NoneGlobal.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_NoneGlobal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_NoneGlobal.Location = New System.Drawing.Point(496, 206)
        Me.BTN_NoneGlobal.Name = "BTN_NoneGlobal"
        Me.BTN_NoneGlobal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_NoneGlobal.Size = New System.Drawing.Size(134, 21)
        Me.BTN_NoneGlobal.TabIndex = 20
        Me.BTN_NoneGlobal.Text = "Set All &Multipliers to One"
        Me.BTN_NoneGlobal.UseVisualStyleBackColor = False
        '
        'GRD_GlobalMultipliers
        '
        Me.GRD_GlobalMultipliers.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_GlobalMultipliers.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_GlobalMultipliers.Location = New System.Drawing.Point(404, 103)
        Me.GRD_GlobalMultipliers.Name = "GRD_GlobalMultipliers"
        Me.GRD_GlobalMultipliers.NodeClosedPicture = Nothing
        Me.GRD_GlobalMultipliers.NodeOpenPicture = Nothing
        Me.GRD_GlobalMultipliers.OutlineCol = -1
        Me.GRD_GlobalMultipliers.Size = New System.Drawing.Size(192, 97)
        Me.GRD_GlobalMultipliers.TabIndex = 19
        Me.GRD_GlobalMultipliers.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_CostFilename
        '
        Me.LBL_CostFilename.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CostFilename.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CostFilename.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CostFilename.Location = New System.Drawing.Point(124, 21)
        Me.LBL_CostFilename.Name = "LBL_CostFilename"
        Me.LBL_CostFilename.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CostFilename.Size = New System.Drawing.Size(533, 24)
        Me.LBL_CostFilename.TabIndex = 10
        Me.LBL_CostFilename.Text = "None"
        '
        'LBL_CostFilename2
        '
        Me.LBL_CostFilename2.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CostFilename2.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CostFilename2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CostFilename2.Location = New System.Drawing.Point(22, 21)
        Me.LBL_CostFilename2.Name = "LBL_CostFilename2"
        Me.LBL_CostFilename2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CostFilename2.Size = New System.Drawing.Size(101, 16)
        Me.LBL_CostFilename2.TabIndex = 9
        Me.LBL_CostFilename2.Text = "Database Filename:"
        '
        'LBL_Notes
        '
        Me.LBL_Notes.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Notes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Notes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Notes.Location = New System.Drawing.Point(22, 222)
        Me.LBL_Notes.Name = "LBL_Notes"
        Me.LBL_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Notes.Size = New System.Drawing.Size(41, 16)
        Me.LBL_Notes.TabIndex = 21
        Me.LBL_Notes.Text = "Notes:"
        '
        'LBL_Description
        '
        Me.LBL_Description.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Description.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Description.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Description.Location = New System.Drawing.Point(22, 48)
        Me.LBL_Description.Name = "LBL_Description"
        Me.LBL_Description.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Description.Size = New System.Drawing.Size(72, 16)
        Me.LBL_Description.TabIndex = 12
        Me.LBL_Description.Text = "Description:"
        '
        'LBL_MonetaryUnit
        '
        Me.LBL_MonetaryUnit.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MonetaryUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MonetaryUnit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MonetaryUnit.Location = New System.Drawing.Point(22, 105)
        Me.LBL_MonetaryUnit.Name = "LBL_MonetaryUnit"
        Me.LBL_MonetaryUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MonetaryUnit.Size = New System.Drawing.Size(78, 16)
        Me.LBL_MonetaryUnit.TabIndex = 14
        Me.LBL_MonetaryUnit.Text = "Monetary Unit:"
        '
        'LBL_Association
        '
        Me.LBL_Association.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Association.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Association.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Association.Location = New System.Drawing.Point(22, 133)
        Me.LBL_Association.Name = "LBL_Association"
        Me.LBL_Association.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Association.Size = New System.Drawing.Size(69, 16)
        Me.LBL_Association.TabIndex = 16
        Me.LBL_Association.Text = "Association:"
        Me.LBL_Association.Visible = False
        '
        'LBL_Global
        '
        Me.LBL_Global.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Global.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Global.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Global.Location = New System.Drawing.Point(404, 88)
        Me.LBL_Global.Name = "LBL_Global"
        Me.LBL_Global.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Global.Size = New System.Drawing.Size(170, 14)
        Me.LBL_Global.TabIndex = 18
        Me.LBL_Global.Text = "Multipliers on Cost Items:"
        '
        'TAB_EnergyCosts
        '
        Me.TAB_EnergyCosts.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_EnergyCosts.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_EnergyCosts.Location = New System.Drawing.Point(2, 25)
        Me.TAB_EnergyCosts.Name = "TAB_EnergyCosts"
        Me.TAB_EnergyCosts.Size = New System.Drawing.Size(771, 408)
        Me.TAB_EnergyCosts.TabIndex = 1
        Me.TAB_EnergyCosts.Text = "  &Energy Costs "
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_DeleteCost)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_NewCostItem)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_DeleteAllCosts)
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_DuplicateCost)
        Me._FRM_TabFolder_1.Controls.Add(Me.GRD_EnergyCosts)
        Me._FRM_TabFolder_1.Controls.Add(Me.LBL_OptionalColor)
        Me._FRM_TabFolder_1.Controls.Add(Me.LBL_Goals)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(771, 408)
        Me._FRM_TabFolder_1.TabIndex = 23
        Me._FRM_TabFolder_1.Text = "Frame1"
        '
        'BTN_DeleteCost
        '
        Me.BTN_DeleteCost.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DeleteCost.Image = CType(resources.GetObject("BTN_DeleteCost.Image"), System.Drawing.Image)
        Me.BTN_DeleteCost.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_DeleteCost.Location = New System.Drawing.Point(223, 10)
        Me.BTN_DeleteCost.Name = "BTN_DeleteCost"
        Me.BTN_DeleteCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteCost.Size = New System.Drawing.Size(99, 36)
        Me.BTN_DeleteCost.TabIndex = 26
        Me.BTN_DeleteCost.Text = "Dele&te Cost"
        Me.BTN_DeleteCost.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_DeleteCost.UseVisualStyleBackColor = False
        '
        'BTN_NewCostItem
        '
        Me.BTN_NewCostItem.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_NewCostItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_NewCostItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_NewCostItem.Image = CType(resources.GetObject("BTN_NewCostItem.Image"), System.Drawing.Image)
        Me.BTN_NewCostItem.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_NewCostItem.Location = New System.Drawing.Point(10, 10)
        Me.BTN_NewCostItem.Name = "BTN_NewCostItem"
        Me.BTN_NewCostItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_NewCostItem.Size = New System.Drawing.Size(99, 36)
        Me.BTN_NewCostItem.TabIndex = 24
        Me.BTN_NewCostItem.Text = "Ne&w Cost"
        Me.BTN_NewCostItem.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_NewCostItem.UseVisualStyleBackColor = False
        '
        'BTN_DeleteAllCosts
        '
        Me.BTN_DeleteAllCosts.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteAllCosts.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteAllCosts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DeleteAllCosts.Image = CType(resources.GetObject("BTN_DeleteAllCosts.Image"), System.Drawing.Image)
        Me.BTN_DeleteAllCosts.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_DeleteAllCosts.Location = New System.Drawing.Point(328, 10)
        Me.BTN_DeleteAllCosts.Name = "BTN_DeleteAllCosts"
        Me.BTN_DeleteAllCosts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteAllCosts.Size = New System.Drawing.Size(108, 36)
        Me.BTN_DeleteAllCosts.TabIndex = 27
        Me.BTN_DeleteAllCosts.Text = "De&lete All Costs"
        Me.BTN_DeleteAllCosts.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_DeleteAllCosts.UseVisualStyleBackColor = False
        '
        'BTN_DuplicateCost
        '
        Me.BTN_DuplicateCost.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DuplicateCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DuplicateCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DuplicateCost.Image = CType(resources.GetObject("BTN_DuplicateCost.Image"), System.Drawing.Image)
        Me.BTN_DuplicateCost.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_DuplicateCost.Location = New System.Drawing.Point(115, 10)
        Me.BTN_DuplicateCost.Name = "BTN_DuplicateCost"
        Me.BTN_DuplicateCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DuplicateCost.Size = New System.Drawing.Size(102, 36)
        Me.BTN_DuplicateCost.TabIndex = 25
        Me.BTN_DuplicateCost.Text = "D&uplicate Cost"
        Me.BTN_DuplicateCost.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_DuplicateCost.UseVisualStyleBackColor = False
        '
        'GRD_EnergyCosts
        '
        Me.GRD_EnergyCosts.Cols = 8
        Me.GRD_EnergyCosts.ColumnInfo = "8,0,0,0,0,95,Columns:"
        Me.GRD_EnergyCosts.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_EnergyCosts.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.flexExNone
        Me.GRD_EnergyCosts.FixedCols = 0
        Me.GRD_EnergyCosts.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_EnergyCosts.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_EnergyCosts.Location = New System.Drawing.Point(10, 57)
        Me.GRD_EnergyCosts.Name = "GRD_EnergyCosts"
        Me.GRD_EnergyCosts.NodeClosedPicture = Nothing
        Me.GRD_EnergyCosts.NodeOpenPicture = Nothing
        Me.GRD_EnergyCosts.OutlineCol = -1
        Me.GRD_EnergyCosts.Rows = 1
        Me.GRD_EnergyCosts.ShowButtons = CType(2, C1.Win.C1FlexGrid.ShowButtonsEnum)
        Me.GRD_EnergyCosts.ShowSortPosition = CType(0, C1.Win.C1FlexGrid.ShowSortPositionEnum)
        Me.GRD_EnergyCosts.Size = New System.Drawing.Size(754, 317)
        Me.GRD_EnergyCosts.TabIndex = 28
        Me.GRD_EnergyCosts.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_OptionalColor
        '
        Me.LBL_OptionalColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LBL_OptionalColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_OptionalColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OptionalColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_OptionalColor.Location = New System.Drawing.Point(12, 383)
        Me.LBL_OptionalColor.Name = "LBL_OptionalColor"
        Me.LBL_OptionalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OptionalColor.Size = New System.Drawing.Size(91, 15)
        Me.LBL_OptionalColor.TabIndex = 42
        Me.LBL_OptionalColor.Text = "Optional Data"
        Me.LBL_OptionalColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LBL_Goals
        '
        Me.LBL_Goals.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Goals.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_Goals.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Goals.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Goals.Location = New System.Drawing.Point(490, 19)
        Me.LBL_Goals.Name = "LBL_Goals"
        Me.LBL_Goals.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Goals.Size = New System.Drawing.Size(212, 16)
        Me.LBL_Goals.TabIndex = 40
        Me.LBL_Goals.Text = "Energy Cost Items Defined in Database"
        Me.LBL_Goals.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TAB_ScaleTables
        '
        Me.TAB_ScaleTables.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_ScaleTables.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_ScaleTables.Location = New System.Drawing.Point(2, 25)
        Me.TAB_ScaleTables.Name = "TAB_ScaleTables"
        Me.TAB_ScaleTables.Size = New System.Drawing.Size(771, 408)
        Me.TAB_ScaleTables.TabIndex = 2
        Me.TAB_ScaleTables.Text = "  Scale Ta&bles  "
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.LVW_ScaleTables)
        Me._FRM_TabFolder_2.Controls.Add(Me.PIC_ButtonImage)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_EditTableGrid)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_RenameScaleTable)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_DeleteScaleTable)
        Me._FRM_TabFolder_2.Controls.Add(Me.CMB_ScaleTableUnits)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_AddScaleTable)
        Me._FRM_TabFolder_2.Controls.Add(Me.GRD_ScaleTable)
        Me._FRM_TabFolder_2.Controls.Add(Me.LBL_Tables)
        Me._FRM_TabFolder_2.Controls.Add(Me.LBL_TableUnits)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(771, 408)
        Me._FRM_TabFolder_2.TabIndex = 29
        Me._FRM_TabFolder_2.Text = "Frame1"
        '
        'LVW_ScaleTables
        '
        Me.LVW_ScaleTables.Location = New System.Drawing.Point(13, 45)
        Me.LVW_ScaleTables.Name = "LVW_ScaleTables"
        Me.LVW_ScaleTables.Size = New System.Drawing.Size(418, 210)
        Me.LVW_ScaleTables.TabIndex = 40
        Me.LVW_ScaleTables.UseCompatibleStateImageBehavior = False
        Me.LVW_ScaleTables.View = System.Windows.Forms.View.Details
        '
        'PIC_ButtonImage
        '
        Me.PIC_ButtonImage.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_ButtonImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_ButtonImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_ButtonImage.Image = CType(resources.GetObject("PIC_ButtonImage.Image"), System.Drawing.Image)
        Me.PIC_ButtonImage.Location = New System.Drawing.Point(709, 23)
        Me.PIC_ButtonImage.Name = "PIC_ButtonImage"
        Me.PIC_ButtonImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_ButtonImage.Size = New System.Drawing.Size(13, 9)
        Me.PIC_ButtonImage.TabIndex = 39
        Me.PIC_ButtonImage.TabStop = False
        Me.PIC_ButtonImage.Visible = False
        '
        'BTN_EditTableGrid
        '
        Me.BTN_EditTableGrid.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditTableGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditTableGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditTableGrid.Location = New System.Drawing.Point(650, 16)
        Me.BTN_EditTableGrid.Name = "BTN_EditTableGrid"
        Me.BTN_EditTableGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditTableGrid.Size = New System.Drawing.Size(81, 21)
        Me.BTN_EditTableGrid.TabIndex = 37
        Me.BTN_EditTableGrid.Text = "E&dit Table      "
        Me.BTN_EditTableGrid.UseVisualStyleBackColor = False
        Me.BTN_EditTableGrid.Visible = False
        '
        'BTN_RenameScaleTable
        '
        Me.BTN_RenameScaleTable.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RenameScaleTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RenameScaleTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_RenameScaleTable.Location = New System.Drawing.Point(200, 262)
        Me.BTN_RenameScaleTable.Name = "BTN_RenameScaleTable"
        Me.BTN_RenameScaleTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RenameScaleTable.Size = New System.Drawing.Size(107, 21)
        Me.BTN_RenameScaleTable.TabIndex = 34
        Me.BTN_RenameScaleTable.Text = "&Rename Table..."
        Me.BTN_RenameScaleTable.UseVisualStyleBackColor = False
        '
        'BTN_DeleteScaleTable
        '
        Me.BTN_DeleteScaleTable.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteScaleTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteScaleTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DeleteScaleTable.Location = New System.Drawing.Point(108, 262)
        Me.BTN_DeleteScaleTable.Name = "BTN_DeleteScaleTable"
        Me.BTN_DeleteScaleTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteScaleTable.Size = New System.Drawing.Size(82, 21)
        Me.BTN_DeleteScaleTable.TabIndex = 33
        Me.BTN_DeleteScaleTable.Text = "&Delete Table"
        Me.BTN_DeleteScaleTable.UseVisualStyleBackColor = False
        '
        'CMB_ScaleTableUnits
        '
        Me.CMB_ScaleTableUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ScaleTableUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ScaleTableUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ScaleTableUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ScaleTableUnits.Location = New System.Drawing.Point(520, 16)
        Me.CMB_ScaleTableUnits.Name = "CMB_ScaleTableUnits"
        Me.CMB_ScaleTableUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ScaleTableUnits.Size = New System.Drawing.Size(116, 21)
        Me.CMB_ScaleTableUnits.TabIndex = 36
        Me.CMB_ScaleTableUnits.Visible = False
        '
        'BTN_AddScaleTable
        '
        Me.BTN_AddScaleTable.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AddScaleTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AddScaleTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AddScaleTable.Location = New System.Drawing.Point(15, 262)
        Me.BTN_AddScaleTable.Name = "BTN_AddScaleTable"
        Me.BTN_AddScaleTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AddScaleTable.Size = New System.Drawing.Size(82, 21)
        Me.BTN_AddScaleTable.TabIndex = 32
        Me.BTN_AddScaleTable.Text = "N&ew Table..."
        Me.BTN_AddScaleTable.UseVisualStyleBackColor = False
        '
        'GRD_ScaleTable
        '
        Me.GRD_ScaleTable.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_ScaleTable.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_ScaleTable.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.flexExNone
        Me.GRD_ScaleTable.ExtendLastCol = True
        Me.GRD_ScaleTable.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_ScaleTable.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_ScaleTable.Location = New System.Drawing.Point(450, 45)
        Me.GRD_ScaleTable.Name = "GRD_ScaleTable"
        Me.GRD_ScaleTable.NodeClosedPicture = Nothing
        Me.GRD_ScaleTable.NodeOpenPicture = Nothing
        Me.GRD_ScaleTable.OutlineCol = -1
        Me.GRD_ScaleTable.ShowSortPosition = CType(0, C1.Win.C1FlexGrid.ShowSortPositionEnum)
        Me.GRD_ScaleTable.Size = New System.Drawing.Size(219, 210)
        Me.GRD_ScaleTable.TabIndex = 38
        Me.GRD_ScaleTable.TreeColor = System.Drawing.Color.DarkGray
        Me.GRD_ScaleTable.Visible = False
        '
        'LBL_Tables
        '
        Me.LBL_Tables.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Tables.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Tables.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Tables.Location = New System.Drawing.Point(15, 29)
        Me.LBL_Tables.Name = "LBL_Tables"
        Me.LBL_Tables.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Tables.Size = New System.Drawing.Size(128, 16)
        Me.LBL_Tables.TabIndex = 30
        Me.LBL_Tables.Text = "&Tables:"
        '
        'LBL_TableUnits
        '
        Me.LBL_TableUnits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_TableUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TableUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TableUnits.Location = New System.Drawing.Point(450, 20)
        Me.LBL_TableUnits.Name = "LBL_TableUnits"
        Me.LBL_TableUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TableUnits.Size = New System.Drawing.Size(81, 17)
        Me.LBL_TableUnits.TabIndex = 35
        Me.LBL_TableUnits.Text = "Table Units:"
        Me.LBL_TableUnits.Visible = False
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(248, 481)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(98, 17)
        Me.LBL_ReadOnly.TabIndex = 41
        Me.LBL_ReadOnly.Text = "Read-Only File"
        Me.LBL_ReadOnly.Visible = False
        '
        'mEditGrid
        '
        Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy})
        Me.mEditGrid.Name = "ContextMenuStrip1"
        Me.mEditGrid.Size = New System.Drawing.Size(172, 92)
        '
        'mPaste
        '
        Me.mPaste.Image = My.Resources.Resources.aft16_Paste
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Size = New System.Drawing.Size(171, 22)
        Me.mPaste.Text = "&Paste"
        '
        'mClear
        '
        Me.mClear.Image = My.Resources.Resources.aft16_Eraser_2
        Me.mClear.Name = "mClear"
        Me.mClear.Size = New System.Drawing.Size(171, 22)
        Me.mClear.Text = "Clear All Data"
        '
        'mImport
        '
        Me.mImport.Name = "mImport"
        Me.mImport.Size = New System.Drawing.Size(171, 22)
        Me.mImport.Text = "Import From File..."
        '
        'mCopy
        '
        Me.mCopy.Image = My.Resources.Resources.aft16_Copy
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Size = New System.Drawing.Size(171, 22)
        Me.mCopy.Text = "C&opy to Clipboard"
        '
        'EnergyCostForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Close
        Me.ClientSize = New System.Drawing.Size(792, 507)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Close)
        Me.Controls.Add(Me.BTN_New)
        Me.Controls.Add(Me.BTN_Open)
        Me.Controls.Add(Me.BTN_Save)
        Me.Controls.Add(Me.BTN_OpenAny)
        Me.Controls.Add(Me.BTN_SaveAs)
        Me.Controls.Add(Me.TAB_Specs)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EnergyCostForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Energy Cost Database"
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Specs.ResumeLayout(False)
        Me.TAB_General.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me._FRM_TabFolder_0.PerformLayout()
        CType(Me.GRD_GlobalMultipliers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_EnergyCosts.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        CType(Me.GRD_EnergyCosts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_ScaleTables.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_ScaleTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mEditGrid.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Close As System.Windows.Forms.Button
    Public WithEvents BTN_New As System.Windows.Forms.Button
    Public WithEvents BTN_Open As System.Windows.Forms.Button
    Public WithEvents BTN_Save As System.Windows.Forms.Button
    Public WithEvents BTN_OpenAny As System.Windows.Forms.Button
    Public WithEvents BTN_SaveAs As System.Windows.Forms.Button
    Public WithEvents LBL_NoDBMessage As System.Windows.Forms.Label
    Public WithEvents TXT_Notes As System.Windows.Forms.TextBox
    Public WithEvents TXT_Description As System.Windows.Forms.TextBox
    Public WithEvents CMB_MonetaryUnit As AFTComboBox
    Public WithEvents TXT_Association As System.Windows.Forms.TextBox
    Public WithEvents BTN_NoneGlobal As System.Windows.Forms.Button
    Public WithEvents GRD_GlobalMultipliers As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_CostFilename As System.Windows.Forms.Label
    Public WithEvents LBL_CostFilename2 As System.Windows.Forms.Label
    Public WithEvents LBL_Notes As System.Windows.Forms.Label
    Public WithEvents LBL_Description As System.Windows.Forms.Label
    Public WithEvents LBL_MonetaryUnit As System.Windows.Forms.Label
    Public WithEvents LBL_Association As System.Windows.Forms.Label
    Public WithEvents LBL_Global As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_0 As System.Windows.Forms.Panel
    Public WithEvents TAB_General As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents BTN_DeleteCost As System.Windows.Forms.Button
    Public WithEvents BTN_NewCostItem As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteAllCosts As System.Windows.Forms.Button
    Public WithEvents BTN_DuplicateCost As System.Windows.Forms.Button
    Public WithEvents GRD_EnergyCosts As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_OptionalColor As System.Windows.Forms.Label
    Public WithEvents LBL_Goals As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_1 As System.Windows.Forms.Panel
    Public WithEvents TAB_EnergyCosts As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents PIC_ButtonImage As System.Windows.Forms.PictureBox
    Public WithEvents BTN_EditTableGrid As System.Windows.Forms.Button
    Public WithEvents BTN_RenameScaleTable As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteScaleTable As System.Windows.Forms.Button
    Public WithEvents CMB_ScaleTableUnits As AFTComboBox
    Public WithEvents BTN_AddScaleTable As System.Windows.Forms.Button
    Public WithEvents GRD_ScaleTable As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents LBL_Tables As System.Windows.Forms.Label
    Public WithEvents LBL_TableUnits As System.Windows.Forms.Label
    Public WithEvents _FRM_TabFolder_2 As System.Windows.Forms.Panel
    Public WithEvents TAB_ScaleTables As C1.Win.C1Command.C1DockingTabPage
    Public WithEvents TAB_Specs As C1.Win.C1Command.C1DockingTab
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LVW_ScaleTables As System.Windows.Forms.ListView
End Class
