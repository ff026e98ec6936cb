Partial Class CostDatabaseForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_SaveAs = New System.Windows.Forms.Button()
        Me.BTN_OpenAny = New System.Windows.Forms.Button()
        Me.BTN_Save = New System.Windows.Forms.Button()
        Me.BTN_Open = New System.Windows.Forms.Button()
        Me.BTN_New = New System.Windows.Forms.Button()
        Me.BTN_Close = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.LBL_NoDBMessage = New System.Windows.Forms.Label()
        Me.BTN_NoneGlobal = New System.Windows.Forms.Button()
        Me.OPT_CostType_NonMonetary = New System.Windows.Forms.RadioButton()
        Me.OPT_CostType_Monetary = New System.Windows.Forms.RadioButton()
        Me.TXT_Association = New System.Windows.Forms.TextBox()
        Me.CMB_MonetaryUnit = New CodeBase.AFTComboBox()
        Me.TXT_Description = New System.Windows.Forms.TextBox()
        Me.TXT_Notes = New System.Windows.Forms.TextBox()
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.TVW_Materials = New System.Windows.Forms.TreeView()
        Me.TVW_Junctions = New System.Windows.Forms.TreeView()
        Me.LVW_ScaleTables = New System.Windows.Forms.ListView()
        Me.TVW_AddLoss = New System.Windows.Forms.TreeView()
        Me.TVW_Summary = New System.Windows.Forms.TreeView()
        Me.BTN_MaterialExport = New System.Windows.Forms.Button()
        Me.BTN_MaterialImport = New System.Windows.Forms.Button()
        Me.GRD_GlobalMultipliers = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.LBL_Global = New System.Windows.Forms.Label()
        Me.LBL_CostType = New System.Windows.Forms.Label()
        Me.LBL_Association = New System.Windows.Forms.Label()
        Me.LBL_MonetaryUnit = New System.Windows.Forms.Label()
        Me.LBL_Description = New System.Windows.Forms.Label()
        Me.LBL_Notes = New System.Windows.Forms.Label()
        Me.LBL_CostFilename2 = New System.Windows.Forms.Label()
        Me.LBL_EngineeringFilename2 = New System.Windows.Forms.Label()
        Me.LBL_EngineeringDescription2 = New System.Windows.Forms.Label()
        Me.LBL_EngineeringDescription = New System.Windows.Forms.Label()
        Me.LBL_EngineeringFilename = New System.Windows.Forms.Label()
        Me.LBL_CostFilename = New System.Windows.Forms.Label()
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel()
        Me.TAB_General = New C1.Win.C1Command.C1DockingTabPage()
        Me.BTN_ExpandTree_PipeMaterials = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree_PipeMaterials = New System.Windows.Forms.Button()
        Me.BTN_ExpandNode_PipeMaterials = New System.Windows.Forms.Button()
        Me.OPT_Sort_MaterialSizeType = New System.Windows.Forms.RadioButton()
        Me.OPT_Sort_MaterialTypeSize = New System.Windows.Forms.RadioButton()
        Me.FRM_Sort = New System.Windows.Forms.GroupBox()
        Me.GRD_MaterialCosts = New CodeBase.RENVEVIAGrid()
        Me.BTN_DeleteMaterialCost = New System.Windows.Forms.Button()
        Me.BTN_NewMaterialCost = New System.Windows.Forms.Button()
        Me.LBL_Diameter = New System.Windows.Forms.Label()
        Me.LBL_CurrentPipe = New System.Windows.Forms.Label()
        Me.LBL_MSTHeader = New System.Windows.Forms.Label()
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel()
        Me.TAB_PipeMaterials = New C1.Win.C1Command.C1DockingTabPage()
        Me.BTN_ExpandTree_Junctions = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree_Junctions = New System.Windows.Forms.Button()
        Me.BTN_ExpandNode_Junctions = New System.Windows.Forms.Button()
        Me.BTN_JctEngData = New System.Windows.Forms.Button()
        Me.BTN_NewJctCost = New System.Windows.Forms.Button()
        Me.BTN_DeleteJctCost = New System.Windows.Forms.Button()
        Me.GRD_JctCosts = New CodeBase.RENVEVIAGrid()
        Me.LBL_CurrentJunction = New System.Windows.Forms.Label()
        Me.LBL_JctList = New System.Windows.Forms.Label()
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel()
        Me.TAB_Junctions = New C1.Win.C1Command.C1DockingTabPage()
        Me.BTN_ExpandTree_FittingsLosses = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree_FittingsLosses = New System.Windows.Forms.Button()
        Me.BTN_ExpandNode_FittingsLosses = New System.Windows.Forms.Button()
        Me.BTN_DeleteAddLossCost = New System.Windows.Forms.Button()
        Me.BTN_NewAddLossCost = New System.Windows.Forms.Button()
        Me.LBL_Abbreviations_Miller = New System.Windows.Forms.Label()
        Me.LBL_Abbreviations_Crane = New System.Windows.Forms.Label()
        Me.LBL_Abbreviations_Degrees = New System.Windows.Forms.Label()
        Me.LBL_Abbreviations_AreaRatio = New System.Windows.Forms.Label()
        Me.LBL_Abbreviations_PctOpen = New System.Windows.Forms.Label()
        Me.LBL_Abbreviations_Diameter = New System.Windows.Forms.Label()
        Me.LBL_Abbreviations_Abbreviations = New System.Windows.Forms.Label()
        Me.FRM_ValveDef = New System.Windows.Forms.GroupBox()
        Me.GRD_AddLossCosts = New CodeBase.RENVEVIAGrid()
        Me.LBL_CurrentAddLoss = New System.Windows.Forms.Label()
        Me.LBL_AddLossList = New System.Windows.Forms.Label()
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel()
        Me.TAB_FittingsAndLosses = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel()
        Me.TAB_Flanges = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel()
        Me.TAB_Insulation = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_6 = New System.Windows.Forms.Panel()
        Me.TAB_Operational = New C1.Win.C1Command.C1DockingTabPage()
        Me.BTN_GetNominalID = New System.Windows.Forms.Button()
        Me.PIC_ButtonImage = New System.Windows.Forms.PictureBox()
        Me.BTN_ScaleMultiplier = New System.Windows.Forms.Button()
        Me.BTN_RenameScaleTable = New System.Windows.Forms.Button()
        Me.BTN_DeleteScaleTable = New System.Windows.Forms.Button()
        Me.CMB_ScaleTableUnits = New CodeBase.AFTComboBox()
        Me.BTN_AddScaleTable = New System.Windows.Forms.Button()
        Me.GRD_ScaleTable = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.BTN_EditTableGrid = New System.Windows.Forms.Button()
        Me.LBL_Tables = New System.Windows.Forms.Label()
        Me.LBL_OptionalColor = New System.Windows.Forms.Label()
        Me.LBL_TableUnits = New System.Windows.Forms.Label()
        Me._FRM_TabFolder_7 = New System.Windows.Forms.Panel()
        Me.TAB_Tables = New C1.Win.C1Command.C1DockingTabPage()
        Me.BTN_Copy = New System.Windows.Forms.Button()
        Me.BTN_File = New System.Windows.Forms.Button()
        Me.BTN_ExpandTree_Summary = New System.Windows.Forms.Button()
        Me.BTN_CollapseTree_Summary = New System.Windows.Forms.Button()
        Me.BTN_ExpandNode_Summary = New System.Windows.Forms.Button()
        Me._FRM_TabFolder_8 = New System.Windows.Forms.Panel()
        Me.TAB_Summary = New C1.Win.C1Command.C1DockingTabPage()
        Me.TAB_Specs = New C1.Win.C1Command.C1DockingTab()
        Me.LST_Summary = New CodeBase.AFTListBox()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.LBL_Legend = New System.Windows.Forms.Label()
        Me.LBL_DBInternalColor = New System.Windows.Forms.Label()
        Me.LBL_DBExternalColor = New System.Windows.Forms.Label()
        Me.LBL_DBLocalUserColor = New System.Windows.Forms.Label()
        Me.TAB_Specs.SuspendLayout()
        Me.SuspendLayout()
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TAB_Specs.Location = New System.Drawing.Point(4, 4)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.Size = New System.Drawing.Size(892, 560)
        Me.TAB_Specs.TabIndex = 0
        '
        'TAB_General
        '
        Me.TAB_General.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_General.Name = "TAB_General"
        Me.TAB_General.Text = "General"
        Me.TAB_General.CaptionText = "General"
        Me.TAB_General.TabVisible = True
        Me.TAB_Specs.Controls.Add(Me.TAB_General)
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        '
        'TAB_PipeMaterials
        '
        Me.TAB_PipeMaterials.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_PipeMaterials.Name = "TAB_PipeMaterials"
        Me.TAB_PipeMaterials.Text = "Pipe Materials"
        Me.TAB_PipeMaterials.CaptionText = "Pipe Materials"
        Me.TAB_PipeMaterials.TabVisible = True
        Me.TAB_Specs.Controls.Add(Me.TAB_PipeMaterials)
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        '
        'TAB_Junctions
        '
        Me.TAB_Junctions.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_Junctions.Name = "TAB_Junctions"
        Me.TAB_Junctions.Text = "Junctions"
        Me.TAB_Junctions.CaptionText = "Junctions"
        Me.TAB_Junctions.TabVisible = True
        Me.TAB_Specs.Controls.Add(Me.TAB_Junctions)
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        '
        'TAB_FittingsAndLosses
        '
        Me.TAB_FittingsAndLosses.Controls.Add(Me._FRM_TabFolder_3)
        Me.TAB_FittingsAndLosses.Name = "TAB_FittingsAndLosses"
        Me.TAB_FittingsAndLosses.Text = "Fittings & Losses"
        Me.TAB_FittingsAndLosses.CaptionText = "Fittings & Losses"
        Me.TAB_FittingsAndLosses.TabVisible = True
        Me.TAB_Specs.Controls.Add(Me.TAB_FittingsAndLosses)
        '
        '_FRM_TabFolder_3
        '
        Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        '
        'TAB_Flanges
        '
        Me.TAB_Flanges.Controls.Add(Me._FRM_TabFolder_4)
        Me.TAB_Flanges.Name = "TAB_Flanges"
        Me.TAB_Flanges.Text = "Flanges"
        Me.TAB_Flanges.CaptionText = "Flanges"
        Me.TAB_Flanges.TabVisible = True
        Me.TAB_Specs.Controls.Add(Me.TAB_Flanges)
        '
        '_FRM_TabFolder_4
        '
        Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
        '
        'TAB_Insulation
        '
        Me.TAB_Insulation.Controls.Add(Me._FRM_TabFolder_5)
        Me.TAB_Insulation.Name = "TAB_Insulation"
        Me.TAB_Insulation.Text = "Insulation"
        Me.TAB_Insulation.CaptionText = "Insulation"
        Me.TAB_Insulation.TabVisible = True
        Me.TAB_Specs.Controls.Add(Me.TAB_Insulation)
        '
        '_FRM_TabFolder_5
        '
        Me._FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
        '
        'TAB_Operational
        '
        Me.TAB_Operational.Controls.Add(Me._FRM_TabFolder_6)
        Me.TAB_Operational.Name = "TAB_Operational"
        Me.TAB_Operational.Text = "Operational"
        Me.TAB_Operational.CaptionText = "Operational"
        Me.TAB_Operational.TabVisible = True
        Me.TAB_Specs.Controls.Add(Me.TAB_Operational)
        '
        '_FRM_TabFolder_6
        '
        Me._FRM_TabFolder_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_6.Name = "_FRM_TabFolder_6"
        '
        'TAB_Tables
        '
        Me.TAB_Tables.Controls.Add(Me._FRM_TabFolder_7)
        Me.TAB_Tables.Name = "TAB_Tables"
        Me.TAB_Tables.Text = "Tables"
        Me.TAB_Tables.CaptionText = "Tables"
        Me.TAB_Tables.TabVisible = True
        Me.TAB_Specs.Controls.Add(Me.TAB_Tables)
        '
        '_FRM_TabFolder_7
        '
        Me._FRM_TabFolder_7.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_7.Name = "_FRM_TabFolder_7"
        '
        'TAB_Summary
        '
        Me.TAB_Summary.Controls.Add(Me._FRM_TabFolder_8)
        Me.TAB_Summary.Name = "TAB_Summary"
        Me.TAB_Summary.Text = "Summary"
        Me.TAB_Summary.CaptionText = "Summary"
        Me.TAB_Summary.TabVisible = True
        Me.TAB_Specs.Controls.Add(Me.TAB_Summary)
        '
        '_FRM_TabFolder_8
        '
        Me._FRM_TabFolder_8.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_8.Name = "_FRM_TabFolder_8"
        '
        'LBL_Description
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Description)
        Me.LBL_Description.Location = New System.Drawing.Point(12, 15)
        Me.LBL_Description.Name = "LBL_Description"
        Me.LBL_Description.Size = New System.Drawing.Size(150, 18)
        Me.LBL_Description.Text = "Description"
        '
        'TXT_Description
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Description)
        Me.TXT_Description.Location = New System.Drawing.Point(170, 12)
        Me.TXT_Description.Name = "TXT_Description"
        Me.TXT_Description.Size = New System.Drawing.Size(360, 22)
        Me.TXT_Description.TabIndex = 1
        '
        'LBL_Association
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Association)
        Me.LBL_Association.Location = New System.Drawing.Point(12, 45)
        Me.LBL_Association.Name = "LBL_Association"
        Me.LBL_Association.Size = New System.Drawing.Size(150, 18)
        Me.LBL_Association.Text = "Association"
        '
        'TXT_Association
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Association)
        Me.TXT_Association.Location = New System.Drawing.Point(170, 42)
        Me.TXT_Association.Name = "TXT_Association"
        Me.TXT_Association.Size = New System.Drawing.Size(360, 22)
        Me.TXT_Association.TabIndex = 2
        '
        'LBL_MonetaryUnit
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_MonetaryUnit)
        Me.LBL_MonetaryUnit.Location = New System.Drawing.Point(12, 75)
        Me.LBL_MonetaryUnit.Name = "LBL_MonetaryUnit"
        Me.LBL_MonetaryUnit.Size = New System.Drawing.Size(150, 18)
        Me.LBL_MonetaryUnit.Text = "Monetary Unit"
        '
        'CMB_MonetaryUnit
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_MonetaryUnit)
        Me.CMB_MonetaryUnit.Location = New System.Drawing.Point(170, 72)
        Me.CMB_MonetaryUnit.Name = "CMB_MonetaryUnit"
        Me.CMB_MonetaryUnit.Size = New System.Drawing.Size(360, 22)
        Me.CMB_MonetaryUnit.TabIndex = 3
        '
        'LBL_CostType
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_CostType)
        Me.LBL_CostType.Location = New System.Drawing.Point(12, 105)
        Me.LBL_CostType.Name = "LBL_CostType"
        Me.LBL_CostType.Size = New System.Drawing.Size(150, 18)
        Me.LBL_CostType.Text = "Cost Type"
        '
        'OPT_CostType_Monetary
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_CostType_Monetary)
        Me.OPT_CostType_Monetary.Location = New System.Drawing.Point(170, 102)
        Me.OPT_CostType_Monetary.Name = "OPT_CostType_Monetary"
        Me.OPT_CostType_Monetary.Size = New System.Drawing.Size(150, 20)
        Me.OPT_CostType_Monetary.Text = "Cost Type Monetary"
        Me.OPT_CostType_Monetary.TabIndex = 4
        Me.OPT_CostType_Monetary.Tag = "0"
        Me.OPT_CostType_Monetary.Checked = True
        '
        'OPT_CostType_NonMonetary
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_CostType_NonMonetary)
        Me.OPT_CostType_NonMonetary.Location = New System.Drawing.Point(330, 102)
        Me.OPT_CostType_NonMonetary.Name = "OPT_CostType_NonMonetary"
        Me.OPT_CostType_NonMonetary.Size = New System.Drawing.Size(180, 20)
        Me.OPT_CostType_NonMonetary.Text = "Cost Type Non Monetary"
        Me.OPT_CostType_NonMonetary.TabIndex = 5
        Me.OPT_CostType_NonMonetary.Tag = "1"
        '
        'LBL_Notes
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Notes)
        Me.LBL_Notes.Location = New System.Drawing.Point(12, 135)
        Me.LBL_Notes.Name = "LBL_Notes"
        Me.LBL_Notes.Size = New System.Drawing.Size(150, 18)
        Me.LBL_Notes.Text = "Notes"
        '
        'TXT_Notes
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Notes)
        Me.TXT_Notes.Location = New System.Drawing.Point(170, 132)
        Me.TXT_Notes.Name = "TXT_Notes"
        Me.TXT_Notes.Size = New System.Drawing.Size(360, 60)
        Me.TXT_Notes.TabIndex = 6
        Me.TXT_Notes.Multiline = True
        Me.TXT_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'LBL_CostFilename2
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_CostFilename2)
        Me.LBL_CostFilename2.Location = New System.Drawing.Point(12, 202)
        Me.LBL_CostFilename2.Name = "LBL_CostFilename2"
        Me.LBL_CostFilename2.Size = New System.Drawing.Size(150, 18)
        Me.LBL_CostFilename2.Text = "Cost Filename"
        '
        'LBL_CostFilename
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_CostFilename)
        Me.LBL_CostFilename.Location = New System.Drawing.Point(170, 202)
        Me.LBL_CostFilename.Name = "LBL_CostFilename"
        Me.LBL_CostFilename.Size = New System.Drawing.Size(680, 18)
        Me.LBL_CostFilename.Text = "Cost Filename"
        '
        'LBL_EngineeringFilename2
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EngineeringFilename2)
        Me.LBL_EngineeringFilename2.Location = New System.Drawing.Point(12, 226)
        Me.LBL_EngineeringFilename2.Name = "LBL_EngineeringFilename2"
        Me.LBL_EngineeringFilename2.Size = New System.Drawing.Size(150, 18)
        Me.LBL_EngineeringFilename2.Text = "Engineering Filename"
        '
        'LBL_EngineeringFilename
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EngineeringFilename)
        Me.LBL_EngineeringFilename.Location = New System.Drawing.Point(170, 226)
        Me.LBL_EngineeringFilename.Name = "LBL_EngineeringFilename"
        Me.LBL_EngineeringFilename.Size = New System.Drawing.Size(680, 18)
        Me.LBL_EngineeringFilename.Text = "Engineering Filename"
        '
        'LBL_EngineeringDescription2
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EngineeringDescription2)
        Me.LBL_EngineeringDescription2.Location = New System.Drawing.Point(12, 250)
        Me.LBL_EngineeringDescription2.Name = "LBL_EngineeringDescription2"
        Me.LBL_EngineeringDescription2.Size = New System.Drawing.Size(150, 18)
        Me.LBL_EngineeringDescription2.Text = "Engineering Description"
        '
        'LBL_EngineeringDescription
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EngineeringDescription)
        Me.LBL_EngineeringDescription.Location = New System.Drawing.Point(170, 250)
        Me.LBL_EngineeringDescription.Name = "LBL_EngineeringDescription"
        Me.LBL_EngineeringDescription.Size = New System.Drawing.Size(680, 18)
        Me.LBL_EngineeringDescription.Text = "Engineering Description"
        '
        'LBL_Global
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Global)
        Me.LBL_Global.Location = New System.Drawing.Point(12, 280)
        Me.LBL_Global.Name = "LBL_Global"
        Me.LBL_Global.Size = New System.Drawing.Size(300, 18)
        Me.LBL_Global.Text = "Global"
        '
        'GRD_GlobalMultipliers
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.GRD_GlobalMultipliers)
        Me.GRD_GlobalMultipliers.Location = New System.Drawing.Point(12, 302)
        Me.GRD_GlobalMultipliers.Name = "GRD_GlobalMultipliers"
        Me.GRD_GlobalMultipliers.Size = New System.Drawing.Size(600, 110)
        Me.GRD_GlobalMultipliers.TabIndex = 7
        '
        'BTN_NoneGlobal
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_NoneGlobal)
        Me.BTN_NoneGlobal.Location = New System.Drawing.Point(620, 302)
        Me.BTN_NoneGlobal.Name = "BTN_NoneGlobal"
        Me.BTN_NoneGlobal.Size = New System.Drawing.Size(120, 26)
        Me.BTN_NoneGlobal.Text = "None Global"
        Me.BTN_NoneGlobal.TabIndex = 8
        '
        'LBL_MSTHeader
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.LBL_MSTHeader)
        Me.LBL_MSTHeader.Location = New System.Drawing.Point(8, 8)
        Me.LBL_MSTHeader.Name = "LBL_MSTHeader"
        Me.LBL_MSTHeader.Size = New System.Drawing.Size(240, 18)
        Me.LBL_MSTHeader.Text = "MSTHeader"
        '
        'TVW_Materials
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.TVW_Materials)
        Me.TVW_Materials.Location = New System.Drawing.Point(8, 28)
        Me.TVW_Materials.Name = "TVW_Materials"
        Me.TVW_Materials.Size = New System.Drawing.Size(240, 400)
        Me.TVW_Materials.TabIndex = 9
        '
        'BTN_ExpandTree_PipeMaterials
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_ExpandTree_PipeMaterials)
        Me.BTN_ExpandTree_PipeMaterials.Location = New System.Drawing.Point(8, 434)
        Me.BTN_ExpandTree_PipeMaterials.Name = "BTN_ExpandTree_PipeMaterials"
        Me.BTN_ExpandTree_PipeMaterials.Size = New System.Drawing.Size(78, 26)
        Me.BTN_ExpandTree_PipeMaterials.Text = "Expand Tree Pipe Materials"
        Me.BTN_ExpandTree_PipeMaterials.TabIndex = 10
        '
        'BTN_CollapseTree_PipeMaterials
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_CollapseTree_PipeMaterials)
        Me.BTN_CollapseTree_PipeMaterials.Location = New System.Drawing.Point(90, 434)
        Me.BTN_CollapseTree_PipeMaterials.Name = "BTN_CollapseTree_PipeMaterials"
        Me.BTN_CollapseTree_PipeMaterials.Size = New System.Drawing.Size(78, 26)
        Me.BTN_CollapseTree_PipeMaterials.Text = "Collapse Tree Pipe Materials"
        Me.BTN_CollapseTree_PipeMaterials.TabIndex = 11
        '
        'BTN_ExpandNode_PipeMaterials
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_ExpandNode_PipeMaterials)
        Me.BTN_ExpandNode_PipeMaterials.Location = New System.Drawing.Point(172, 434)
        Me.BTN_ExpandNode_PipeMaterials.Name = "BTN_ExpandNode_PipeMaterials"
        Me.BTN_ExpandNode_PipeMaterials.Size = New System.Drawing.Size(78, 26)
        Me.BTN_ExpandNode_PipeMaterials.Text = "Expand Node Pipe Materials"
        Me.BTN_ExpandNode_PipeMaterials.TabIndex = 12
        '
        'LBL_CurrentPipe
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.LBL_CurrentPipe)
        Me.LBL_CurrentPipe.Location = New System.Drawing.Point(256, 8)
        Me.LBL_CurrentPipe.Name = "LBL_CurrentPipe"
        Me.LBL_CurrentPipe.Size = New System.Drawing.Size(600, 18)
        Me.LBL_CurrentPipe.Text = "Current Pipe"
        '
        'GRD_MaterialCosts
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.GRD_MaterialCosts)
        Me.GRD_MaterialCosts.Location = New System.Drawing.Point(256, 28)
        Me.GRD_MaterialCosts.Name = "GRD_MaterialCosts"
        Me.GRD_MaterialCosts.Size = New System.Drawing.Size(612, 400)
        Me.GRD_MaterialCosts.TabIndex = 13
        Me.GRD_MaterialCosts.ContextMenuStrip = Me.mEditGrid
        '
        'BTN_NewMaterialCost
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_NewMaterialCost)
        Me.BTN_NewMaterialCost.Location = New System.Drawing.Point(256, 434)
        Me.BTN_NewMaterialCost.Name = "BTN_NewMaterialCost"
        Me.BTN_NewMaterialCost.Size = New System.Drawing.Size(110, 26)
        Me.BTN_NewMaterialCost.Text = "New Material Cost"
        Me.BTN_NewMaterialCost.TabIndex = 14
        '
        'BTN_DeleteMaterialCost
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_DeleteMaterialCost)
        Me.BTN_DeleteMaterialCost.Location = New System.Drawing.Point(370, 434)
        Me.BTN_DeleteMaterialCost.Name = "BTN_DeleteMaterialCost"
        Me.BTN_DeleteMaterialCost.Size = New System.Drawing.Size(110, 26)
        Me.BTN_DeleteMaterialCost.Text = "Delete Material Cost"
        Me.BTN_DeleteMaterialCost.TabIndex = 15
        '
        'BTN_MaterialImport
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_MaterialImport)
        Me.BTN_MaterialImport.Location = New System.Drawing.Point(484, 434)
        Me.BTN_MaterialImport.Name = "BTN_MaterialImport"
        Me.BTN_MaterialImport.Size = New System.Drawing.Size(110, 26)
        Me.BTN_MaterialImport.Text = "Material Import"
        Me.BTN_MaterialImport.TabIndex = 16
        '
        'BTN_MaterialExport
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_MaterialExport)
        Me.BTN_MaterialExport.Location = New System.Drawing.Point(598, 434)
        Me.BTN_MaterialExport.Name = "BTN_MaterialExport"
        Me.BTN_MaterialExport.Size = New System.Drawing.Size(110, 26)
        Me.BTN_MaterialExport.Text = "Material Export"
        Me.BTN_MaterialExport.TabIndex = 17
        '
        'BTN_GetNominalID
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.BTN_GetNominalID)
        Me.BTN_GetNominalID.Location = New System.Drawing.Point(712, 434)
        Me.BTN_GetNominalID.Name = "BTN_GetNominalID"
        Me.BTN_GetNominalID.Size = New System.Drawing.Size(110, 26)
        Me.BTN_GetNominalID.Text = "Get Nominal ID"
        Me.BTN_GetNominalID.TabIndex = 18
        '
        'LBL_Diameter
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.LBL_Diameter)
        Me.LBL_Diameter.Location = New System.Drawing.Point(256, 466)
        Me.LBL_Diameter.Name = "LBL_Diameter"
        Me.LBL_Diameter.Size = New System.Drawing.Size(400, 18)
        Me.LBL_Diameter.Text = "Diameter"
        '
        'FRM_Sort
        '
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Sort)
        Me.FRM_Sort.Location = New System.Drawing.Point(8, 464)
        Me.FRM_Sort.Name = "FRM_Sort"
        Me.FRM_Sort.Size = New System.Drawing.Size(240, 52)
        Me.FRM_Sort.Text = "Sort"
        '
        'OPT_Sort_MaterialSizeType
        '
        Me.FRM_Sort.Controls.Add(Me.OPT_Sort_MaterialSizeType)
        Me.OPT_Sort_MaterialSizeType.Location = New System.Drawing.Point(8, 16)
        Me.OPT_Sort_MaterialSizeType.Name = "OPT_Sort_MaterialSizeType"
        Me.OPT_Sort_MaterialSizeType.Size = New System.Drawing.Size(110, 20)
        Me.OPT_Sort_MaterialSizeType.Text = "Sort Material Size Type"
        Me.OPT_Sort_MaterialSizeType.TabIndex = 19
        Me.OPT_Sort_MaterialSizeType.Tag = "0"
        Me.OPT_Sort_MaterialSizeType.Checked = True
        '
        'OPT_Sort_MaterialTypeSize
        '
        Me.FRM_Sort.Controls.Add(Me.OPT_Sort_MaterialTypeSize)
        Me.OPT_Sort_MaterialTypeSize.Location = New System.Drawing.Point(122, 16)
        Me.OPT_Sort_MaterialTypeSize.Name = "OPT_Sort_MaterialTypeSize"
        Me.OPT_Sort_MaterialTypeSize.Size = New System.Drawing.Size(110, 20)
        Me.OPT_Sort_MaterialTypeSize.Text = "Sort Material Type Size"
        Me.OPT_Sort_MaterialTypeSize.TabIndex = 20
        Me.OPT_Sort_MaterialTypeSize.Tag = "1"
        '
        'LBL_JctList
        '
        Me._FRM_TabFolder_2.Controls.Add(Me.LBL_JctList)
        Me.LBL_JctList.Location = New System.Drawing.Point(8, 8)
        Me.LBL_JctList.Name = "LBL_JctList"
        Me.LBL_JctList.Size = New System.Drawing.Size(240, 18)
        Me.LBL_JctList.Text = "Jct List"
        '
        'TVW_Junctions
        '
        Me._FRM_TabFolder_2.Controls.Add(Me.TVW_Junctions)
        Me.TVW_Junctions.Location = New System.Drawing.Point(8, 28)
        Me.TVW_Junctions.Name = "TVW_Junctions"
        Me.TVW_Junctions.Size = New System.Drawing.Size(240, 400)
        Me.TVW_Junctions.TabIndex = 21
        '
        'BTN_ExpandTree_Junctions
        '
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_ExpandTree_Junctions)
        Me.BTN_ExpandTree_Junctions.Location = New System.Drawing.Point(8, 434)
        Me.BTN_ExpandTree_Junctions.Name = "BTN_ExpandTree_Junctions"
        Me.BTN_ExpandTree_Junctions.Size = New System.Drawing.Size(78, 26)
        Me.BTN_ExpandTree_Junctions.Text = "Expand Tree Junctions"
        Me.BTN_ExpandTree_Junctions.TabIndex = 22
        '
        'BTN_CollapseTree_Junctions
        '
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_CollapseTree_Junctions)
        Me.BTN_CollapseTree_Junctions.Location = New System.Drawing.Point(90, 434)
        Me.BTN_CollapseTree_Junctions.Name = "BTN_CollapseTree_Junctions"
        Me.BTN_CollapseTree_Junctions.Size = New System.Drawing.Size(78, 26)
        Me.BTN_CollapseTree_Junctions.Text = "Collapse Tree Junctions"
        Me.BTN_CollapseTree_Junctions.TabIndex = 23
        '
        'BTN_ExpandNode_Junctions
        '
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_ExpandNode_Junctions)
        Me.BTN_ExpandNode_Junctions.Location = New System.Drawing.Point(172, 434)
        Me.BTN_ExpandNode_Junctions.Name = "BTN_ExpandNode_Junctions"
        Me.BTN_ExpandNode_Junctions.Size = New System.Drawing.Size(78, 26)
        Me.BTN_ExpandNode_Junctions.Text = "Expand Node Junctions"
        Me.BTN_ExpandNode_Junctions.TabIndex = 24
        '
        'LBL_CurrentJunction
        '
        Me._FRM_TabFolder_2.Controls.Add(Me.LBL_CurrentJunction)
        Me.LBL_CurrentJunction.Location = New System.Drawing.Point(256, 8)
        Me.LBL_CurrentJunction.Name = "LBL_CurrentJunction"
        Me.LBL_CurrentJunction.Size = New System.Drawing.Size(600, 18)
        Me.LBL_CurrentJunction.Text = "Current Junction"
        '
        'GRD_JctCosts
        '
        Me._FRM_TabFolder_2.Controls.Add(Me.GRD_JctCosts)
        Me.GRD_JctCosts.Location = New System.Drawing.Point(256, 28)
        Me.GRD_JctCosts.Name = "GRD_JctCosts"
        Me.GRD_JctCosts.Size = New System.Drawing.Size(612, 400)
        Me.GRD_JctCosts.TabIndex = 25
        Me.GRD_JctCosts.ContextMenuStrip = Me.mEditGrid
        '
        'BTN_NewJctCost
        '
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_NewJctCost)
        Me.BTN_NewJctCost.Location = New System.Drawing.Point(256, 434)
        Me.BTN_NewJctCost.Name = "BTN_NewJctCost"
        Me.BTN_NewJctCost.Size = New System.Drawing.Size(110, 26)
        Me.BTN_NewJctCost.Text = "New Jct Cost"
        Me.BTN_NewJctCost.TabIndex = 26
        '
        'BTN_DeleteJctCost
        '
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_DeleteJctCost)
        Me.BTN_DeleteJctCost.Location = New System.Drawing.Point(370, 434)
        Me.BTN_DeleteJctCost.Name = "BTN_DeleteJctCost"
        Me.BTN_DeleteJctCost.Size = New System.Drawing.Size(110, 26)
        Me.BTN_DeleteJctCost.Text = "Delete Jct Cost"
        Me.BTN_DeleteJctCost.TabIndex = 27
        '
        'BTN_JctEngData
        '
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_JctEngData)
        Me.BTN_JctEngData.Location = New System.Drawing.Point(484, 434)
        Me.BTN_JctEngData.Name = "BTN_JctEngData"
        Me.BTN_JctEngData.Size = New System.Drawing.Size(110, 26)
        Me.BTN_JctEngData.Text = "Jct Eng Data"
        Me.BTN_JctEngData.TabIndex = 28
        '
        'LBL_AddLossList
        '
        Me._FRM_TabFolder_3.Controls.Add(Me.LBL_AddLossList)
        Me.LBL_AddLossList.Location = New System.Drawing.Point(8, 8)
        Me.LBL_AddLossList.Name = "LBL_AddLossList"
        Me.LBL_AddLossList.Size = New System.Drawing.Size(240, 18)
        Me.LBL_AddLossList.Text = "Add Loss List"
        '
        'TVW_AddLoss
        '
        Me._FRM_TabFolder_3.Controls.Add(Me.TVW_AddLoss)
        Me.TVW_AddLoss.Location = New System.Drawing.Point(8, 28)
        Me.TVW_AddLoss.Name = "TVW_AddLoss"
        Me.TVW_AddLoss.Size = New System.Drawing.Size(240, 400)
        Me.TVW_AddLoss.TabIndex = 29
        '
        'BTN_ExpandTree_FittingsLosses
        '
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_ExpandTree_FittingsLosses)
        Me.BTN_ExpandTree_FittingsLosses.Location = New System.Drawing.Point(8, 434)
        Me.BTN_ExpandTree_FittingsLosses.Name = "BTN_ExpandTree_FittingsLosses"
        Me.BTN_ExpandTree_FittingsLosses.Size = New System.Drawing.Size(78, 26)
        Me.BTN_ExpandTree_FittingsLosses.Text = "Expand Tree Fittings Losses"
        Me.BTN_ExpandTree_FittingsLosses.TabIndex = 30
        '
        'BTN_CollapseTree_FittingsLosses
        '
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_CollapseTree_FittingsLosses)
        Me.BTN_CollapseTree_FittingsLosses.Location = New System.Drawing.Point(90, 434)
        Me.BTN_CollapseTree_FittingsLosses.Name = "BTN_CollapseTree_FittingsLosses"
        Me.BTN_CollapseTree_FittingsLosses.Size = New System.Drawing.Size(78, 26)
        Me.BTN_CollapseTree_FittingsLosses.Text = "Collapse Tree Fittings Losses"
        Me.BTN_CollapseTree_FittingsLosses.TabIndex = 31
        '
        'BTN_ExpandNode_FittingsLosses
        '
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_ExpandNode_FittingsLosses)
        Me.BTN_ExpandNode_FittingsLosses.Location = New System.Drawing.Point(172, 434)
        Me.BTN_ExpandNode_FittingsLosses.Name = "BTN_ExpandNode_FittingsLosses"
        Me.BTN_ExpandNode_FittingsLosses.Size = New System.Drawing.Size(78, 26)
        Me.BTN_ExpandNode_FittingsLosses.Text = "Expand Node Fittings Losses"
        Me.BTN_ExpandNode_FittingsLosses.TabIndex = 32
        '
        'LBL_CurrentAddLoss
        '
        Me._FRM_TabFolder_3.Controls.Add(Me.LBL_CurrentAddLoss)
        Me.LBL_CurrentAddLoss.Location = New System.Drawing.Point(256, 8)
        Me.LBL_CurrentAddLoss.Name = "LBL_CurrentAddLoss"
        Me.LBL_CurrentAddLoss.Size = New System.Drawing.Size(600, 18)
        Me.LBL_CurrentAddLoss.Text = "Current Add Loss"
        '
        'GRD_AddLossCosts
        '
        Me._FRM_TabFolder_3.Controls.Add(Me.GRD_AddLossCosts)
        Me.GRD_AddLossCosts.Location = New System.Drawing.Point(256, 28)
        Me.GRD_AddLossCosts.Name = "GRD_AddLossCosts"
        Me.GRD_AddLossCosts.Size = New System.Drawing.Size(612, 400)
        Me.GRD_AddLossCosts.TabIndex = 33
        Me.GRD_AddLossCosts.ContextMenuStrip = Me.mEditGrid
        '
        'BTN_NewAddLossCost
        '
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_NewAddLossCost)
        Me.BTN_NewAddLossCost.Location = New System.Drawing.Point(256, 434)
        Me.BTN_NewAddLossCost.Name = "BTN_NewAddLossCost"
        Me.BTN_NewAddLossCost.Size = New System.Drawing.Size(110, 26)
        Me.BTN_NewAddLossCost.Text = "New Add Loss Cost"
        Me.BTN_NewAddLossCost.TabIndex = 34
        '
        'BTN_DeleteAddLossCost
        '
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_DeleteAddLossCost)
        Me.BTN_DeleteAddLossCost.Location = New System.Drawing.Point(370, 434)
        Me.BTN_DeleteAddLossCost.Name = "BTN_DeleteAddLossCost"
        Me.BTN_DeleteAddLossCost.Size = New System.Drawing.Size(110, 26)
        Me.BTN_DeleteAddLossCost.Text = "Delete Add Loss Cost"
        Me.BTN_DeleteAddLossCost.TabIndex = 35
        '
        'FRM_ValveDef
        '
        Me._FRM_TabFolder_3.Controls.Add(Me.FRM_ValveDef)
        Me.FRM_ValveDef.Location = New System.Drawing.Point(484, 430)
        Me.FRM_ValveDef.Name = "FRM_ValveDef"
        Me.FRM_ValveDef.Size = New System.Drawing.Size(384, 86)
        Me.FRM_ValveDef.Text = "Valve Def"
        '
        'LBL_Abbreviations_Abbreviations
        '
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Abbreviations)
        Me.LBL_Abbreviations_Abbreviations.Location = New System.Drawing.Point(8, 14)
        Me.LBL_Abbreviations_Abbreviations.Name = "LBL_Abbreviations_Abbreviations"
        Me.LBL_Abbreviations_Abbreviations.Size = New System.Drawing.Size(180, 16)
        Me.LBL_Abbreviations_Abbreviations.Text = "Abbreviations Abbreviations"
        '
        'LBL_Abbreviations_Diameter
        '
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Diameter)
        Me.LBL_Abbreviations_Diameter.Location = New System.Drawing.Point(194, 14)
        Me.LBL_Abbreviations_Diameter.Name = "LBL_Abbreviations_Diameter"
        Me.LBL_Abbreviations_Diameter.Size = New System.Drawing.Size(180, 16)
        Me.LBL_Abbreviations_Diameter.Text = "Abbreviations Diameter"
        '
        'LBL_Abbreviations_PctOpen
        '
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_PctOpen)
        Me.LBL_Abbreviations_PctOpen.Location = New System.Drawing.Point(8, 31)
        Me.LBL_Abbreviations_PctOpen.Name = "LBL_Abbreviations_PctOpen"
        Me.LBL_Abbreviations_PctOpen.Size = New System.Drawing.Size(180, 16)
        Me.LBL_Abbreviations_PctOpen.Text = "Abbreviations Pct Open"
        '
        'LBL_Abbreviations_AreaRatio
        '
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_AreaRatio)
        Me.LBL_Abbreviations_AreaRatio.Location = New System.Drawing.Point(194, 31)
        Me.LBL_Abbreviations_AreaRatio.Name = "LBL_Abbreviations_AreaRatio"
        Me.LBL_Abbreviations_AreaRatio.Size = New System.Drawing.Size(180, 16)
        Me.LBL_Abbreviations_AreaRatio.Text = "Abbreviations Area Ratio"
        '
        'LBL_Abbreviations_Degrees
        '
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Degrees)
        Me.LBL_Abbreviations_Degrees.Location = New System.Drawing.Point(8, 48)
        Me.LBL_Abbreviations_Degrees.Name = "LBL_Abbreviations_Degrees"
        Me.LBL_Abbreviations_Degrees.Size = New System.Drawing.Size(180, 16)
        Me.LBL_Abbreviations_Degrees.Text = "Abbreviations Degrees"
        '
        'LBL_Abbreviations_Crane
        '
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Crane)
        Me.LBL_Abbreviations_Crane.Location = New System.Drawing.Point(194, 48)
        Me.LBL_Abbreviations_Crane.Name = "LBL_Abbreviations_Crane"
        Me.LBL_Abbreviations_Crane.Size = New System.Drawing.Size(180, 16)
        Me.LBL_Abbreviations_Crane.Text = "Abbreviations Crane"
        '
        'LBL_Abbreviations_Miller
        '
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Miller)
        Me.LBL_Abbreviations_Miller.Location = New System.Drawing.Point(8, 65)
        Me.LBL_Abbreviations_Miller.Name = "LBL_Abbreviations_Miller"
        Me.LBL_Abbreviations_Miller.Size = New System.Drawing.Size(180, 16)
        Me.LBL_Abbreviations_Miller.Text = "Abbreviations Miller"
        '
        'LBL_Tables
        '
        Me._FRM_TabFolder_7.Controls.Add(Me.LBL_Tables)
        Me.LBL_Tables.Location = New System.Drawing.Point(8, 8)
        Me.LBL_Tables.Name = "LBL_Tables"
        Me.LBL_Tables.Size = New System.Drawing.Size(300, 18)
        Me.LBL_Tables.Text = "Tables"
        '
        'LVW_ScaleTables
        '
        Me._FRM_TabFolder_7.Controls.Add(Me.LVW_ScaleTables)
        Me.LVW_ScaleTables.Location = New System.Drawing.Point(8, 28)
        Me.LVW_ScaleTables.Name = "LVW_ScaleTables"
        Me.LVW_ScaleTables.Size = New System.Drawing.Size(300, 360)
        Me.LVW_ScaleTables.TabIndex = 36
        Me.LVW_ScaleTables.View = System.Windows.Forms.View.Details
        Me.LVW_ScaleTables.FullRowSelect = True
        Me.LVW_ScaleTables.HideSelection = False
        Me.LVW_ScaleTables.MultiSelect = False
        '
        'BTN_AddScaleTable
        '
        Me._FRM_TabFolder_7.Controls.Add(Me.BTN_AddScaleTable)
        Me.BTN_AddScaleTable.Location = New System.Drawing.Point(8, 394)
        Me.BTN_AddScaleTable.Name = "BTN_AddScaleTable"
        Me.BTN_AddScaleTable.Size = New System.Drawing.Size(96, 26)
        Me.BTN_AddScaleTable.Text = "Add Scale Table"
        Me.BTN_AddScaleTable.TabIndex = 37
        '
        'BTN_RenameScaleTable
        '
        Me._FRM_TabFolder_7.Controls.Add(Me.BTN_RenameScaleTable)
        Me.BTN_RenameScaleTable.Location = New System.Drawing.Point(108, 394)
        Me.BTN_RenameScaleTable.Name = "BTN_RenameScaleTable"
        Me.BTN_RenameScaleTable.Size = New System.Drawing.Size(96, 26)
        Me.BTN_RenameScaleTable.Text = "Rename Scale Table"
        Me.BTN_RenameScaleTable.TabIndex = 38
        '
        'BTN_DeleteScaleTable
        '
        Me._FRM_TabFolder_7.Controls.Add(Me.BTN_DeleteScaleTable)
        Me.BTN_DeleteScaleTable.Location = New System.Drawing.Point(208, 394)
        Me.BTN_DeleteScaleTable.Name = "BTN_DeleteScaleTable"
        Me.BTN_DeleteScaleTable.Size = New System.Drawing.Size(96, 26)
        Me.BTN_DeleteScaleTable.Text = "Delete Scale Table"
        Me.BTN_DeleteScaleTable.TabIndex = 39
        '
        'LBL_TableUnits
        '
        Me._FRM_TabFolder_7.Controls.Add(Me.LBL_TableUnits)
        Me.LBL_TableUnits.Location = New System.Drawing.Point(320, 8)
        Me.LBL_TableUnits.Name = "LBL_TableUnits"
        Me.LBL_TableUnits.Size = New System.Drawing.Size(80, 18)
        Me.LBL_TableUnits.Text = "Table Units"
        '
        'CMB_ScaleTableUnits
        '
        Me._FRM_TabFolder_7.Controls.Add(Me.CMB_ScaleTableUnits)
        Me.CMB_ScaleTableUnits.Location = New System.Drawing.Point(404, 4)
        Me.CMB_ScaleTableUnits.Name = "CMB_ScaleTableUnits"
        Me.CMB_ScaleTableUnits.Size = New System.Drawing.Size(160, 22)
        Me.CMB_ScaleTableUnits.TabIndex = 40
        '
        'GRD_ScaleTable
        '
        Me._FRM_TabFolder_7.Controls.Add(Me.GRD_ScaleTable)
        Me.GRD_ScaleTable.Location = New System.Drawing.Point(320, 32)
        Me.GRD_ScaleTable.Name = "GRD_ScaleTable"
        Me.GRD_ScaleTable.Size = New System.Drawing.Size(548, 356)
        Me.GRD_ScaleTable.TabIndex = 41
        '
        'BTN_EditTableGrid
        '
        Me._FRM_TabFolder_7.Controls.Add(Me.BTN_EditTableGrid)
        Me.BTN_EditTableGrid.Location = New System.Drawing.Point(320, 394)
        Me.BTN_EditTableGrid.Name = "BTN_EditTableGrid"
        Me.BTN_EditTableGrid.Size = New System.Drawing.Size(110, 26)
        Me.BTN_EditTableGrid.Text = "Edit Table Grid"
        Me.BTN_EditTableGrid.TabIndex = 42
        '
        'PIC_ButtonImage
        '
        Me._FRM_TabFolder_7.Controls.Add(Me.PIC_ButtonImage)
        Me.PIC_ButtonImage.Location = New System.Drawing.Point(434, 396)
        Me.PIC_ButtonImage.Name = "PIC_ButtonImage"
        Me.PIC_ButtonImage.Size = New System.Drawing.Size(22, 22)
        '
        'BTN_ScaleMultiplier
        '
        Me._FRM_TabFolder_7.Controls.Add(Me.BTN_ScaleMultiplier)
        Me.BTN_ScaleMultiplier.Location = New System.Drawing.Point(460, 394)
        Me.BTN_ScaleMultiplier.Name = "BTN_ScaleMultiplier"
        Me.BTN_ScaleMultiplier.Size = New System.Drawing.Size(150, 26)
        Me.BTN_ScaleMultiplier.Text = "Scale Multiplier"
        Me.BTN_ScaleMultiplier.TabIndex = 43
        '
        'LBL_OptionalColor
        '
        Me._FRM_TabFolder_7.Controls.Add(Me.LBL_OptionalColor)
        Me.LBL_OptionalColor.Location = New System.Drawing.Point(620, 398)
        Me.LBL_OptionalColor.Name = "LBL_OptionalColor"
        Me.LBL_OptionalColor.Size = New System.Drawing.Size(240, 18)
        Me.LBL_OptionalColor.Text = "Optional Color"
        '
        'TVW_Summary
        '
        Me._FRM_TabFolder_8.Controls.Add(Me.TVW_Summary)
        Me.TVW_Summary.Location = New System.Drawing.Point(8, 8)
        Me.TVW_Summary.Name = "TVW_Summary"
        Me.TVW_Summary.Size = New System.Drawing.Size(860, 420)
        Me.TVW_Summary.TabIndex = 44
        '
        'BTN_ExpandTree_Summary
        '
        Me._FRM_TabFolder_8.Controls.Add(Me.BTN_ExpandTree_Summary)
        Me.BTN_ExpandTree_Summary.Location = New System.Drawing.Point(8, 434)
        Me.BTN_ExpandTree_Summary.Name = "BTN_ExpandTree_Summary"
        Me.BTN_ExpandTree_Summary.Size = New System.Drawing.Size(96, 26)
        Me.BTN_ExpandTree_Summary.Text = "Expand Tree Summary"
        Me.BTN_ExpandTree_Summary.TabIndex = 45
        '
        'BTN_CollapseTree_Summary
        '
        Me._FRM_TabFolder_8.Controls.Add(Me.BTN_CollapseTree_Summary)
        Me.BTN_CollapseTree_Summary.Location = New System.Drawing.Point(108, 434)
        Me.BTN_CollapseTree_Summary.Name = "BTN_CollapseTree_Summary"
        Me.BTN_CollapseTree_Summary.Size = New System.Drawing.Size(96, 26)
        Me.BTN_CollapseTree_Summary.Text = "Collapse Tree Summary"
        Me.BTN_CollapseTree_Summary.TabIndex = 46
        '
        'BTN_ExpandNode_Summary
        '
        Me._FRM_TabFolder_8.Controls.Add(Me.BTN_ExpandNode_Summary)
        Me.BTN_ExpandNode_Summary.Location = New System.Drawing.Point(208, 434)
        Me.BTN_ExpandNode_Summary.Name = "BTN_ExpandNode_Summary"
        Me.BTN_ExpandNode_Summary.Size = New System.Drawing.Size(96, 26)
        Me.BTN_ExpandNode_Summary.Text = "Expand Node Summary"
        Me.BTN_ExpandNode_Summary.TabIndex = 47
        '
        'BTN_Copy
        '
        Me._FRM_TabFolder_8.Controls.Add(Me.BTN_Copy)
        Me.BTN_Copy.Location = New System.Drawing.Point(320, 434)
        Me.BTN_Copy.Name = "BTN_Copy"
        Me.BTN_Copy.Size = New System.Drawing.Size(96, 26)
        Me.BTN_Copy.Text = "Copy"
        Me.BTN_Copy.TabIndex = 48
        '
        'BTN_File
        '
        Me._FRM_TabFolder_8.Controls.Add(Me.BTN_File)
        Me.BTN_File.Location = New System.Drawing.Point(420, 434)
        Me.BTN_File.Name = "BTN_File"
        Me.BTN_File.Size = New System.Drawing.Size(96, 26)
        Me.BTN_File.Text = "File"
        Me.BTN_File.TabIndex = 49
        '
        'LST_Summary
        '
        Me._FRM_TabFolder_8.Controls.Add(Me.LST_Summary)
        Me.LST_Summary.Location = New System.Drawing.Point(600, 434)
        Me.LST_Summary.Name = "LST_Summary"
        Me.LST_Summary.Size = New System.Drawing.Size(100, 26)
        Me.LST_Summary.TabIndex = 50
        Me.LST_Summary.Visible = False
        '
        'BTN_New
        '
        Me.Controls.Add(Me.BTN_New)
        Me.BTN_New.Location = New System.Drawing.Point(4, 570)
        Me.BTN_New.Name = "BTN_New"
        Me.BTN_New.Size = New System.Drawing.Size(96, 28)
        Me.BTN_New.Text = "New"
        Me.BTN_New.TabIndex = 51
        Me.BTN_New.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'BTN_Open
        '
        Me.Controls.Add(Me.BTN_Open)
        Me.BTN_Open.Location = New System.Drawing.Point(104, 570)
        Me.BTN_Open.Name = "BTN_Open"
        Me.BTN_Open.Size = New System.Drawing.Size(96, 28)
        Me.BTN_Open.Text = "Open"
        Me.BTN_Open.TabIndex = 52
        Me.BTN_Open.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'BTN_OpenAny
        '
        Me.Controls.Add(Me.BTN_OpenAny)
        Me.BTN_OpenAny.Location = New System.Drawing.Point(204, 570)
        Me.BTN_OpenAny.Name = "BTN_OpenAny"
        Me.BTN_OpenAny.Size = New System.Drawing.Size(96, 28)
        Me.BTN_OpenAny.Text = "Open Any"
        Me.BTN_OpenAny.TabIndex = 53
        Me.BTN_OpenAny.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'BTN_Save
        '
        Me.Controls.Add(Me.BTN_Save)
        Me.BTN_Save.Location = New System.Drawing.Point(304, 570)
        Me.BTN_Save.Name = "BTN_Save"
        Me.BTN_Save.Size = New System.Drawing.Size(96, 28)
        Me.BTN_Save.Text = "Save"
        Me.BTN_Save.TabIndex = 54
        Me.BTN_Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'BTN_SaveAs
        '
        Me.Controls.Add(Me.BTN_SaveAs)
        Me.BTN_SaveAs.Location = New System.Drawing.Point(404, 570)
        Me.BTN_SaveAs.Name = "BTN_SaveAs"
        Me.BTN_SaveAs.Size = New System.Drawing.Size(96, 28)
        Me.BTN_SaveAs.Text = "Save As"
        Me.BTN_SaveAs.TabIndex = 55
        Me.BTN_SaveAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'BTN_Close
        '
        Me.Controls.Add(Me.BTN_Close)
        Me.BTN_Close.Location = New System.Drawing.Point(504, 570)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.Size = New System.Drawing.Size(96, 28)
        Me.BTN_Close.Text = "Close"
        Me.BTN_Close.TabIndex = 56
        Me.BTN_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'BTN_Help
        '
        Me.Controls.Add(Me.BTN_Help)
        Me.BTN_Help.Location = New System.Drawing.Point(604, 570)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(96, 28)
        Me.BTN_Help.Text = "Help"
        Me.BTN_Help.TabIndex = 57
        Me.BTN_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'LBL_ReadOnly
        '
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(712, 576)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(90, 18)
        Me.LBL_ReadOnly.Text = "Read Only"
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Visible = False
        Me.LBL_ReadOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'LBL_Legend
        '
        Me.Controls.Add(Me.LBL_Legend)
        Me.LBL_Legend.Location = New System.Drawing.Point(4, 606)
        Me.LBL_Legend.Name = "LBL_Legend"
        Me.LBL_Legend.Size = New System.Drawing.Size(60, 18)
        Me.LBL_Legend.Text = "Legend"
        Me.LBL_Legend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'LBL_DBInternalColor
        '
        Me.Controls.Add(Me.LBL_DBInternalColor)
        Me.LBL_DBInternalColor.Location = New System.Drawing.Point(68, 606)
        Me.LBL_DBInternalColor.Name = "LBL_DBInternalColor"
        Me.LBL_DBInternalColor.Size = New System.Drawing.Size(150, 18)
        Me.LBL_DBInternalColor.Text = "DBInternal Color"
        Me.LBL_DBInternalColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'LBL_DBExternalColor
        '
        Me.Controls.Add(Me.LBL_DBExternalColor)
        Me.LBL_DBExternalColor.Location = New System.Drawing.Point(222, 606)
        Me.LBL_DBExternalColor.Name = "LBL_DBExternalColor"
        Me.LBL_DBExternalColor.Size = New System.Drawing.Size(150, 18)
        Me.LBL_DBExternalColor.Text = "DBExternal Color"
        Me.LBL_DBExternalColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'LBL_DBLocalUserColor
        '
        Me.Controls.Add(Me.LBL_DBLocalUserColor)
        Me.LBL_DBLocalUserColor.Location = New System.Drawing.Point(376, 606)
        Me.LBL_DBLocalUserColor.Name = "LBL_DBLocalUserColor"
        Me.LBL_DBLocalUserColor.Size = New System.Drawing.Size(150, 18)
        Me.LBL_DBLocalUserColor.Text = "DBLocal User Color"
        Me.LBL_DBLocalUserColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        'LBL_NoDBMessage
        '
        Me.Controls.Add(Me.LBL_NoDBMessage)
        Me.LBL_NoDBMessage.Location = New System.Drawing.Point(300, 280)
        Me.LBL_NoDBMessage.Name = "LBL_NoDBMessage"
        Me.LBL_NoDBMessage.Size = New System.Drawing.Size(300, 40)
        Me.LBL_NoDBMessage.Text = "No cost database is open. Open a database or make a new one."
        Me.LBL_NoDBMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mEditGrid
        '
        Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mCopy, Me.mPaste, Me.mClear, Me.mImport})
        Me.mEditGrid.Name = "mEditGrid"
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Text = "Copy"
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Text = "Paste"
        Me.mClear.Name = "mClear"
        Me.mClear.Text = "Clear"
        Me.mImport.Name = "mImport"
        Me.mImport.Text = "Import"
        '
        'CostDatabaseForm
        '
        Me.Controls.Add(Me.TAB_Specs)
        Me.LBL_NoDBMessage.BringToFront()
        Me.ClientSize = New System.Drawing.Size(900, 630)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "CostDatabaseForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cost Database"
        Me.TAB_Specs.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
