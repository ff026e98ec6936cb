Partial Class VisualOptionsForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VisualOptionsForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_SetColors = New System.Windows.Forms.Button()
        Me.BTN_SetAsDefault = New System.Windows.Forms.Button()
        Me.BTN_UserDefault = New System.Windows.Forms.Button()
        Me.CHK_AutoRefresh = New System.Windows.Forms.CheckBox()
        Me.PIC_ButtonImage = New System.Windows.Forms.PictureBox()
        Me.FRM_InputOutputMode = New System.Windows.Forms.GroupBox()
        Me.OPT_InputOutput_TransientOutput = New System.Windows.Forms.RadioButton()
        Me.OPT_InputOutput_Output = New System.Windows.Forms.RadioButton()
        Me.OPT_InputOutput_Input = New System.Windows.Forms.RadioButton()
        Me.CHK_DB = New System.Windows.Forms.CheckBox()
        Me.BTN_DefaultLocation = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_RecallOptions = New System.Windows.Forms.Button()
        Me.BTN_SaveOptions = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Show = New System.Windows.Forms.Button()
        Me.BTN_SameAsParent = New System.Windows.Forms.Button()
        Me.cmParams = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPipeParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mJunctionParameters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mGeneralDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mPipeDisplayOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mJunctionDisplayOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mColorMap = New System.Windows.Forms.ToolStripMenuItem()
        Me.mLabelLocations = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mAllData = New System.Windows.Forms.ToolStripMenuItem()
        Me.TAB_ColorMap = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel()
        Me.ButtonReverseColorSpread = New System.Windows.Forms.Button()
        Me.GroupBoxDataOptions = New System.Windows.Forms.GroupBox()
        Me.CHK_Absolute = New System.Windows.Forms.CheckBox()
        Me.LBL_Units = New System.Windows.Forms.Label()
        Me.LBL_Prameter = New System.Windows.Forms.Label()
        Me.CMB_Parameter = New AFTComboBox()
        Me.CMB_Units = New AFTComboBox()
        Me.RadioBtnAutoColorMap = New System.Windows.Forms.RadioButton()
        Me.RadioBtnUserColorMap = New System.Windows.Forms.RadioButton()
        Me.GrpBoxAutoColorMap = New System.Windows.Forms.GroupBox()
        Me.ButtonGenerateColorMap = New System.Windows.Forms.Button()
        Me.LabelHeaderColorMapMax = New System.Windows.Forms.Label()
        Me.LabelColorMapMaxValue = New System.Windows.Forms.Label()
        Me.LabelColorMapMinValue = New System.Windows.Forms.Label()
        Me.LabelHeaderColorMapMin = New System.Windows.Forms.Label()
        Me.LabelNumberofConditions = New System.Windows.Forms.Label()
        Me.ComboBoxNumberofConditions = New AFTComboBox()
        Me.FRM_Parameters = New System.Windows.Forms.GroupBox()
        Me.BTN_AddColor = New System.Windows.Forms.Button()
        Me.FRM_ColorValue = New System.Windows.Forms.GroupBox()
        Me.OPT_Operation_GreaterThan = New System.Windows.Forms.RadioButton()
        Me.OPT_Operation_GreaterThanEqualTo = New System.Windows.Forms.RadioButton()
        Me.OPT_Operation_Equal = New System.Windows.Forms.RadioButton()
        Me.OPT_Operation_LessThanEqualTo = New System.Windows.Forms.RadioButton()
        Me.OPT_Operation_LessThan = New System.Windows.Forms.RadioButton()
        Me.TXT_Value = New System.Windows.Forms.TextBox()
        Me.LBL_ColorMapUnits = New System.Windows.Forms.Label()
        Me.LBL_Operation = New System.Windows.Forms.Label()
        Me.SHP_ColorForMap = New System.Windows.Forms.Panel()
        Me.GRD_ColorMap = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.FRM_MapOptions = New System.Windows.Forms.GroupBox()
        Me.CHK_MapOptions_DisplayInLegend = New System.Windows.Forms.CheckBox()
        Me.CHK_MapOptions_ColorPipes = New System.Windows.Forms.CheckBox()
        Me.CHK_MapOptions_ColorPipeLabels = New System.Windows.Forms.CheckBox()
        Me.CHK_MapOptions_PrintBW = New System.Windows.Forms.CheckBox()
        Me.BTN_RemoveColor_ClearAll = New System.Windows.Forms.Button()
        Me.LBL_InOutDescription_ColorMap = New System.Windows.Forms.Label()
        Me.BTN_RemoveColor_RemoveSetting = New System.Windows.Forms.Button()
        Me.TAB_ShowSelected = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel()
        Me.FRA_ShowJcts = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BTN_SelectSpecialJcts = New System.Windows.Forms.Button()
        Me.BTN_SelectJcts_None = New System.Windows.Forms.Button()
        Me.BTN_SelectJcts_All = New System.Windows.Forms.Button()
        Me.BTN_SelectJcts_Invert = New System.Windows.Forms.Button()
        Me.BTN_SelectJcts_Workspace = New System.Windows.Forms.Button()
        Me.BTN_WorkSpcJct = New System.Windows.Forms.Button()
        Me.LST_ShowJcts = New AFTListBox()
        Me.CHK_Object_Junction = New System.Windows.Forms.CheckBox()
        Me.CHK_Number_Junction = New System.Windows.Forms.CheckBox()
        Me.CHK_Name_Junction = New System.Windows.Forms.CheckBox()
        Me.CHK_Data_Junction = New System.Windows.Forms.CheckBox()
        Me.FRA_ShowPipes = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BTN_SelectPipes_All = New System.Windows.Forms.Button()
        Me.BTN_SelectPipes_None = New System.Windows.Forms.Button()
        Me.BTN_SelectSpecialPipes = New System.Windows.Forms.Button()
        Me.BTN_SelectPipes_Invert = New System.Windows.Forms.Button()
        Me.BTN_SelectPipes_Workspace = New System.Windows.Forms.Button()
        Me.BTN_WorkSpcPipe = New System.Windows.Forms.Button()
        Me.LST_ShowPipes = New AFTListBox()
        Me.CHK_Data_Pipe = New System.Windows.Forms.CheckBox()
        Me.CHK_Name_Pipe = New System.Windows.Forms.CheckBox()
        Me.CHK_Number_Pipe = New System.Windows.Forms.CheckBox()
        Me.CHK_Object_Pipe = New System.Windows.Forms.CheckBox()
        Me.LBL_InOutDescription_ShowSelected = New System.Windows.Forms.Label()
        Me.TAB_GeneralDisplay = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel()
        Me.FRM_TextOptions = New System.Windows.Forms.GroupBox()
        Me.LST_TextOptions = New AFTCheckedListBox()
        Me.FRM_Font = New System.Windows.Forms.GroupBox()
        Me.BTN_Fonts_Data = New System.Windows.Forms.Button()
        Me.BTN_Fonts_Title = New System.Windows.Forms.Button()
        Me.BTN_Fonts_Legend = New System.Windows.Forms.Button()
        Me.LBL_Font_Data = New System.Windows.Forms.Label()
        Me.LBL_Font_Title = New System.Windows.Forms.Label()
        Me.LBL_Font_Legend = New System.Windows.Forms.Label()
        Me.LBL_LegendFontCaption = New System.Windows.Forms.Label()
        Me.LBL_TitleFontCaption = New System.Windows.Forms.Label()
        Me.LBL_TextFontCaption = New System.Windows.Forms.Label()
        Me.FRM_NumberFormat = New System.Windows.Forms.GroupBox()
        Me.CMB_Digits = New AFTComboBox()
        Me.LBL_Digits = New System.Windows.Forms.Label()
        Me.LBL_InOutDescription_GeneralDisplay = New System.Windows.Forms.Label()
        Me.TAB_DisplayParameters = New C1.Win.C1Command.C1DockingTabPage()
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel()
        Me.LVW_OutParamDescription = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FRM_JctResults = New System.Windows.Forms.GroupBox()
        Me.BTN_SelectJctParameters_None = New System.Windows.Forms.Button()
        Me.BTN_SelectJctParameters_All = New System.Windows.Forms.Button()
        Me.BTN_SelectJctParameters_Invert = New System.Windows.Forms.Button()
        Me.LST_JctResults = New AFTCheckedListBox()
        Me.FRM_PipeResults = New System.Windows.Forms.GroupBox()
        Me.BTN_SelectPipeParameters_None = New System.Windows.Forms.Button()
        Me.BTN_SelectPipeParameters_All = New System.Windows.Forms.Button()
        Me.BTN_SelectPipeParameters_Invert = New System.Windows.Forms.Button()
        Me.LST_PipeResults = New AFTCheckedListBox()
        Me.FRM_FilterParams = New System.Windows.Forms.GroupBox()
        Me.OPT_FilterParams_OutputControl = New System.Windows.Forms.RadioButton()
        Me.OPT_FilterParams_AllAvailable = New System.Windows.Forms.RadioButton()
        Me.LBL_InOutDescription_DisplayParameters = New System.Windows.Forms.Label()
        Me.TAB_Output = New C1.Win.C1Command.C1DockingTab()
        CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_InputOutputMode.SuspendLayout()
        Me.cmParams.SuspendLayout()
        Me.TAB_ColorMap.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.GroupBoxDataOptions.SuspendLayout()
        Me.GrpBoxAutoColorMap.SuspendLayout()
        Me.FRM_Parameters.SuspendLayout()
        Me.FRM_ColorValue.SuspendLayout()
        CType(Me.GRD_ColorMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_MapOptions.SuspendLayout()
        Me.TAB_ShowSelected.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRA_ShowJcts.SuspendLayout()
        Me.FRA_ShowPipes.SuspendLayout()
        Me.TAB_GeneralDisplay.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_TextOptions.SuspendLayout()
        Me.FRM_Font.SuspendLayout()
        Me.FRM_NumberFormat.SuspendLayout()
        Me.TAB_DisplayParameters.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        Me.FRM_JctResults.SuspendLayout()
        Me.FRM_PipeResults.SuspendLayout()
        Me.FRM_FilterParams.SuspendLayout()
        CType(Me.TAB_Output, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Output.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_SetColors
        '
        Me.BTN_SetColors.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetColors.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetColors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetColors.Image = My.Resources.Resources.aft16_Color_Mode_Spot_Color
        Me.BTN_SetColors.Location = New System.Drawing.Point(269, 98)
        Me.BTN_SetColors.Name = "BTN_SetColors"
        Me.BTN_SetColors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetColors.Size = New System.Drawing.Size(21, 21)
        Me.BTN_SetColors.TabIndex = 83
        Me.ToolTip1.SetToolTip(Me.BTN_SetColors, "Select Color")
        Me.BTN_SetColors.UseVisualStyleBackColor = False
        '
        'BTN_SetAsDefault
        '
        Me.BTN_SetAsDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetAsDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetAsDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetAsDefault.Location = New System.Drawing.Point(310, 592)
        Me.BTN_SetAsDefault.Name = "BTN_SetAsDefault"
        Me.BTN_SetAsDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetAsDefault.Size = New System.Drawing.Size(110, 21)
        Me.BTN_SetAsDefault.TabIndex = 103
        Me.BTN_SetAsDefault.Text = "&Set as Default"
        Me.BTN_SetAsDefault.UseVisualStyleBackColor = False
        '
        'BTN_UserDefault
        '
        Me.BTN_UserDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UserDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UserDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UserDefault.Location = New System.Drawing.Point(310, 565)
        Me.BTN_UserDefault.Name = "BTN_UserDefault"
        Me.BTN_UserDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UserDefault.Size = New System.Drawing.Size(110, 21)
        Me.BTN_UserDefault.TabIndex = 102
        Me.BTN_UserDefault.Text = "&User Default"
        Me.BTN_UserDefault.UseVisualStyleBackColor = False
        '
        'CHK_AutoRefresh
        '
        Me.CHK_AutoRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_AutoRefresh.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_AutoRefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_AutoRefresh.Location = New System.Drawing.Point(280, 22)
        Me.CHK_AutoRefresh.Name = "CHK_AutoRefresh"
        Me.CHK_AutoRefresh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_AutoRefresh.Size = New System.Drawing.Size(251, 18)
        Me.CHK_AutoRefresh.TabIndex = 5
        Me.CHK_AutoRefresh.Text = "Automatically Refresh Visual Report After Run"
        Me.CHK_AutoRefresh.UseVisualStyleBackColor = False
        '
        'PIC_ButtonImage
        '
        Me.PIC_ButtonImage.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_ButtonImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_ButtonImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_ButtonImage.Image = CType(resources.GetObject("PIC_ButtonImage.Image"), System.Drawing.Image)
        Me.PIC_ButtonImage.Location = New System.Drawing.Point(108, 599)
        Me.PIC_ButtonImage.Name = "PIC_ButtonImage"
        Me.PIC_ButtonImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_ButtonImage.Size = New System.Drawing.Size(15, 9)
        Me.PIC_ButtonImage.TabIndex = 99
        Me.PIC_ButtonImage.TabStop = False
        '
        'FRM_InputOutputMode
        '
        Me.FRM_InputOutputMode.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_InputOutputMode.Controls.Add(Me.OPT_InputOutput_TransientOutput)
        Me.FRM_InputOutputMode.Controls.Add(Me.OPT_InputOutput_Output)
        Me.FRM_InputOutputMode.Controls.Add(Me.OPT_InputOutput_Input)
        Me.FRM_InputOutputMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_InputOutputMode.Location = New System.Drawing.Point(13, 8)
        Me.FRM_InputOutputMode.Name = "FRM_InputOutputMode"
        Me.FRM_InputOutputMode.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_InputOutputMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_InputOutputMode.Size = New System.Drawing.Size(257, 39)
        Me.FRM_InputOutputMode.TabIndex = 2
        Me.FRM_InputOutputMode.TabStop = False
        Me.FRM_InputOutputMode.Text = "Display Mode"
        '
        'OPT_InputOutput_TransientOutput
        '
        Me.OPT_InputOutput_TransientOutput.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InputOutput_TransientOutput.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InputOutput_TransientOutput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InputOutput_TransientOutput.Location = New System.Drawing.Point(144, 16)
        Me.OPT_InputOutput_TransientOutput.Name = "OPT_InputOutput_TransientOutput"
        Me.OPT_InputOutput_TransientOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_InputOutput_TransientOutput.Size = New System.Drawing.Size(108, 17)
        Me.OPT_InputOutput_TransientOutput.TabIndex = 100
        Me.OPT_InputOutput_TransientOutput.TabStop = True
        Me.OPT_InputOutput_TransientOutput.Tag = "2"
        Me.OPT_InputOutput_TransientOutput.Text = "Transient &Output"
        Me.OPT_InputOutput_TransientOutput.UseVisualStyleBackColor = False
        '
        'OPT_InputOutput_Output
        '
        Me.OPT_InputOutput_Output.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InputOutput_Output.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InputOutput_Output.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InputOutput_Output.Location = New System.Drawing.Point(74, 16)
        Me.OPT_InputOutput_Output.Name = "OPT_InputOutput_Output"
        Me.OPT_InputOutput_Output.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_InputOutput_Output.Size = New System.Drawing.Size(60, 17)
        Me.OPT_InputOutput_Output.TabIndex = 4
        Me.OPT_InputOutput_Output.TabStop = True
        Me.OPT_InputOutput_Output.Tag = "1"
        Me.OPT_InputOutput_Output.Text = "&Output"
        Me.OPT_InputOutput_Output.UseVisualStyleBackColor = False
        '
        'OPT_InputOutput_Input
        '
        Me.OPT_InputOutput_Input.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InputOutput_Input.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InputOutput_Input.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InputOutput_Input.Location = New System.Drawing.Point(10, 16)
        Me.OPT_InputOutput_Input.Name = "OPT_InputOutput_Input"
        Me.OPT_InputOutput_Input.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_InputOutput_Input.Size = New System.Drawing.Size(55, 17)
        Me.OPT_InputOutput_Input.TabIndex = 3
        Me.OPT_InputOutput_Input.TabStop = True
        Me.OPT_InputOutput_Input.Tag = "0"
        Me.OPT_InputOutput_Input.Text = "&Input"
        Me.OPT_InputOutput_Input.UseVisualStyleBackColor = False
        '
        'CHK_DB
        '
        Me.CHK_DB.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DB.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DB.Location = New System.Drawing.Point(9, 548)
        Me.CHK_DB.Name = "CHK_DB"
        Me.CHK_DB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DB.Size = New System.Drawing.Size(383, 17)
        Me.CHK_DB.TabIndex = 6
        Me.CHK_DB.Text = "Data&base"
        Me.CHK_DB.UseVisualStyleBackColor = False
        '
        'BTN_DefaultLocation
        '
        Me.BTN_DefaultLocation.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DefaultLocation.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DefaultLocation.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_DefaultLocation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DefaultLocation.Location = New System.Drawing.Point(453, 565)
        Me.BTN_DefaultLocation.Name = "BTN_DefaultLocation"
        Me.BTN_DefaultLocation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DefaultLocation.Size = New System.Drawing.Size(120, 21)
        Me.BTN_DefaultLocation.TabIndex = 10
        Me.BTN_DefaultLocation.Text = "Reset &Locations"
        Me.BTN_DefaultLocation.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(453, 592)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(120, 21)
        Me.BTN_Help.TabIndex = 11
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_RecallOptions
        '
        Me.BTN_RecallOptions.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RecallOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RecallOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_RecallOptions.Location = New System.Drawing.Point(157, 592)
        Me.BTN_RecallOptions.Name = "BTN_RecallOptions"
        Me.BTN_RecallOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RecallOptions.Size = New System.Drawing.Size(120, 21)
        Me.BTN_RecallOptions.TabIndex = 9
        Me.BTN_RecallOptions.Text = "Load Options..."
        Me.BTN_RecallOptions.UseVisualStyleBackColor = False
        '
        'BTN_SaveOptions
        '
        Me.BTN_SaveOptions.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SaveOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SaveOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SaveOptions.Location = New System.Drawing.Point(157, 565)
        Me.BTN_SaveOptions.Name = "BTN_SaveOptions"
        Me.BTN_SaveOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SaveOptions.Size = New System.Drawing.Size(120, 21)
        Me.BTN_SaveOptions.TabIndex = 8
        Me.BTN_SaveOptions.Text = "Sa&ve Options..."
        Me.BTN_SaveOptions.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(603, 592)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(120, 21)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Show
        '
        Me.BTN_Show.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Show.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Show.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Show.Location = New System.Drawing.Point(603, 565)
        Me.BTN_Show.Name = "BTN_Show"
        Me.BTN_Show.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Show.Size = New System.Drawing.Size(120, 21)
        Me.BTN_Show.TabIndex = 0
        Me.BTN_Show.Text = "&Show"
        Me.BTN_Show.UseVisualStyleBackColor = False
        '
        'BTN_SameAsParent
        '
        Me.BTN_SameAsParent.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SameAsParent.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SameAsParent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SameAsParent.Location = New System.Drawing.Point(10, 592)
        Me.BTN_SameAsParent.Name = "BTN_SameAsParent"
        Me.BTN_SameAsParent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SameAsParent.Size = New System.Drawing.Size(119, 21)
        Me.BTN_SameAsParent.TabIndex = 7
        Me.BTN_SameAsParent.Text = "Same As Paren&t    "
        Me.BTN_SameAsParent.UseVisualStyleBackColor = False
        '
        'cmParams
        '
        Me.cmParams.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPipeParameters, Me.mJunctionParameters, Me.mGeneralDisplay, Me.ToolStripSeparator1, Me.mPipeDisplayOptions, Me.mJunctionDisplayOptions, Me.ToolStripSeparator2, Me.mColorMap, Me.mLabelLocations, Me.ToolStripSeparator3, Me.mAllData})
        Me.cmParams.Name = "cmParams"
        Me.cmParams.Size = New System.Drawing.Size(206, 198)
        '
        'mPipeParameters
        '
        Me.mPipeParameters.Name = "mPipeParameters"
        Me.mPipeParameters.Size = New System.Drawing.Size(205, 22)
        Me.mPipeParameters.Text = "&Pipe Parameters"
        '
        'mJunctionParameters
        '
        Me.mJunctionParameters.Name = "mJunctionParameters"
        Me.mJunctionParameters.Size = New System.Drawing.Size(205, 22)
        Me.mJunctionParameters.Text = "&Junction Parameters"
        '
        'mGeneralDisplay
        '
        Me.mGeneralDisplay.Name = "mGeneralDisplay"
        Me.mGeneralDisplay.Size = New System.Drawing.Size(205, 22)
        Me.mGeneralDisplay.Text = "&General Display"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(202, 6)
        '
        'mPipeDisplayOptions
        '
        Me.mPipeDisplayOptions.Name = "mPipeDisplayOptions"
        Me.mPipeDisplayOptions.Size = New System.Drawing.Size(205, 22)
        Me.mPipeDisplayOptions.Text = "&Pipe Display Options"
        '
        'mJunctionDisplayOptions
        '
        Me.mJunctionDisplayOptions.Name = "mJunctionDisplayOptions"
        Me.mJunctionDisplayOptions.Size = New System.Drawing.Size(205, 22)
        Me.mJunctionDisplayOptions.Text = "&Junction Display Options"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(202, 6)
        '
        'mColorMap
        '
        Me.mColorMap.Name = "mColorMap"
        Me.mColorMap.Size = New System.Drawing.Size(205, 22)
        Me.mColorMap.Text = "&Color Map"
        '
        'mLabelLocations
        '
        Me.mLabelLocations.Name = "mLabelLocations"
        Me.mLabelLocations.Size = New System.Drawing.Size(205, 22)
        Me.mLabelLocations.Text = "&Label Locations"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(202, 6)
        '
        'mAllData
        '
        Me.mAllData.Name = "mAllData"
        Me.mAllData.Size = New System.Drawing.Size(205, 22)
        Me.mAllData.Text = "&All Data"
        '
        'TAB_ColorMap
        '
        Me.TAB_ColorMap.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_ColorMap.Controls.Add(Me._FRM_TabFolder_3)
        Me.TAB_ColorMap.Location = New System.Drawing.Point(2, 25)
        Me.TAB_ColorMap.Name = "TAB_ColorMap"
        Me.TAB_ColorMap.Size = New System.Drawing.Size(719, 459)
        Me.TAB_ColorMap.TabIndex = 3
        Me.TAB_ColorMap.Text = "  &Color Map  "
        '
        '_FRM_TabFolder_3
        '
        Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_3.Controls.Add(Me.ButtonReverseColorSpread)
        Me._FRM_TabFolder_3.Controls.Add(Me.GroupBoxDataOptions)
        Me._FRM_TabFolder_3.Controls.Add(Me.RadioBtnAutoColorMap)
        Me._FRM_TabFolder_3.Controls.Add(Me.RadioBtnUserColorMap)
        Me._FRM_TabFolder_3.Controls.Add(Me.GrpBoxAutoColorMap)
        Me._FRM_TabFolder_3.Controls.Add(Me.FRM_Parameters)
        Me._FRM_TabFolder_3.Controls.Add(Me.GRD_ColorMap)
        Me._FRM_TabFolder_3.Controls.Add(Me.FRM_MapOptions)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_RemoveColor_ClearAll)
        Me._FRM_TabFolder_3.Controls.Add(Me.LBL_InOutDescription_ColorMap)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_RemoveColor_RemoveSetting)
        Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_3.Size = New System.Drawing.Size(716, 456)
        Me._FRM_TabFolder_3.TabIndex = 72
        '
        'ButtonReverseColorSpread
        '
        Me.ButtonReverseColorSpread.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonReverseColorSpread.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonReverseColorSpread.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonReverseColorSpread.Location = New System.Drawing.Point(595, 411)
        Me.ButtonReverseColorSpread.Name = "ButtonReverseColorSpread"
        Me.ButtonReverseColorSpread.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonReverseColorSpread.Size = New System.Drawing.Size(104, 21)
        Me.ButtonReverseColorSpread.TabIndex = 102
        Me.ButtonReverseColorSpread.Text = "Reverse Colors"
        Me.ButtonReverseColorSpread.UseVisualStyleBackColor = False
        '
        'GroupBoxDataOptions
        '
        Me.GroupBoxDataOptions.Controls.Add(Me.CHK_Absolute)
        Me.GroupBoxDataOptions.Controls.Add(Me.LBL_Units)
        Me.GroupBoxDataOptions.Controls.Add(Me.LBL_Prameter)
        Me.GroupBoxDataOptions.Controls.Add(Me.CMB_Parameter)
        Me.GroupBoxDataOptions.Controls.Add(Me.CMB_Units)
        Me.GroupBoxDataOptions.Location = New System.Drawing.Point(12, 57)
        Me.GroupBoxDataOptions.Name = "GroupBoxDataOptions"
        Me.GroupBoxDataOptions.Size = New System.Drawing.Size(338, 81)
        Me.GroupBoxDataOptions.TabIndex = 101
        Me.GroupBoxDataOptions.TabStop = False
        Me.GroupBoxDataOptions.Text = "Data Options"
        '
        'CHK_Absolute
        '
        Me.CHK_Absolute.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Absolute.Location = New System.Drawing.Point(6, 18)
        Me.CHK_Absolute.Name = "CHK_Absolute"
        Me.CHK_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Absolute.Size = New System.Drawing.Size(160, 17)
        Me.CHK_Absolute.TabIndex = 84
        Me.CHK_Absolute.Text = "Display Absolute Value"
        Me.CHK_Absolute.UseVisualStyleBackColor = False
        '
        'LBL_Units
        '
        Me.LBL_Units.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Units.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Units.Location = New System.Drawing.Point(214, 38)
        Me.LBL_Units.Name = "LBL_Units"
        Me.LBL_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Units.Size = New System.Drawing.Size(34, 13)
        Me.LBL_Units.TabIndex = 81
        Me.LBL_Units.Text = "&Units:"
        '
        'LBL_Prameter
        '
        Me.LBL_Prameter.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Prameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Prameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Prameter.Location = New System.Drawing.Point(6, 38)
        Me.LBL_Prameter.Name = "LBL_Prameter"
        Me.LBL_Prameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Prameter.Size = New System.Drawing.Size(62, 13)
        Me.LBL_Prameter.TabIndex = 79
        Me.LBL_Prameter.Text = "Para&meter:"
        '
        'CMB_Parameter
        '
        Me.CMB_Parameter.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Parameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Parameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Parameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Parameter.Location = New System.Drawing.Point(6, 53)
        Me.CMB_Parameter.Name = "CMB_Parameter"
        Me.CMB_Parameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Parameter.Size = New System.Drawing.Size(199, 21)
        Me.CMB_Parameter.Sorted = True
        Me.CMB_Parameter.TabIndex = 80
        Me.CMB_Parameter.Tag = "PipeUnits"
        '
        'CMB_Units
        '
        Me.CMB_Units.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Units.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Units.Location = New System.Drawing.Point(214, 53)
        Me.CMB_Units.Name = "CMB_Units"
        Me.CMB_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Units.Size = New System.Drawing.Size(97, 21)
        Me.CMB_Units.TabIndex = 82
        '
        'RadioBtnAutoColorMap
        '
        Me.RadioBtnAutoColorMap.AutoSize = True
        Me.RadioBtnAutoColorMap.Location = New System.Drawing.Point(12, 144)
        Me.RadioBtnAutoColorMap.Name = "RadioBtnAutoColorMap"
        Me.RadioBtnAutoColorMap.Size = New System.Drawing.Size(98, 17)
        Me.RadioBtnAutoColorMap.TabIndex = 100
        Me.RadioBtnAutoColorMap.Text = "Auto Color Map"
        Me.RadioBtnAutoColorMap.UseVisualStyleBackColor = True
        '
        'RadioBtnUserColorMap
        '
        Me.RadioBtnUserColorMap.AutoSize = True
        Me.RadioBtnUserColorMap.Checked = True
        Me.RadioBtnUserColorMap.Location = New System.Drawing.Point(12, 259)
        Me.RadioBtnUserColorMap.Name = "RadioBtnUserColorMap"
        Me.RadioBtnUserColorMap.Size = New System.Drawing.Size(98, 17)
        Me.RadioBtnUserColorMap.TabIndex = 99
        Me.RadioBtnUserColorMap.TabStop = True
        Me.RadioBtnUserColorMap.Text = "User Color Map"
        Me.RadioBtnUserColorMap.UseVisualStyleBackColor = True
        '
        'GrpBoxAutoColorMap
        '
        Me.GrpBoxAutoColorMap.BackColor = System.Drawing.SystemColors.Control
        Me.GrpBoxAutoColorMap.Controls.Add(Me.ButtonGenerateColorMap)
        Me.GrpBoxAutoColorMap.Controls.Add(Me.LabelHeaderColorMapMax)
        Me.GrpBoxAutoColorMap.Controls.Add(Me.LabelColorMapMaxValue)
        Me.GrpBoxAutoColorMap.Controls.Add(Me.LabelColorMapMinValue)
        Me.GrpBoxAutoColorMap.Controls.Add(Me.LabelHeaderColorMapMin)
        Me.GrpBoxAutoColorMap.Controls.Add(Me.LabelNumberofConditions)
        Me.GrpBoxAutoColorMap.Controls.Add(Me.ComboBoxNumberofConditions)
        Me.GrpBoxAutoColorMap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GrpBoxAutoColorMap.Location = New System.Drawing.Point(12, 167)
        Me.GrpBoxAutoColorMap.Name = "GrpBoxAutoColorMap"
        Me.GrpBoxAutoColorMap.Padding = New System.Windows.Forms.Padding(0)
        Me.GrpBoxAutoColorMap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GrpBoxAutoColorMap.Size = New System.Drawing.Size(338, 86)
        Me.GrpBoxAutoColorMap.TabIndex = 95
        Me.GrpBoxAutoColorMap.TabStop = False
        Me.GrpBoxAutoColorMap.Text = "Color Parameter"
        '
        'ButtonGenerateColorMap
        '
        Me.ButtonGenerateColorMap.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonGenerateColorMap.Cursor = System.Windows.Forms.Cursors.Default
        Me.ButtonGenerateColorMap.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonGenerateColorMap.Location = New System.Drawing.Point(247, 14)
        Me.ButtonGenerateColorMap.Name = "ButtonGenerateColorMap"
        Me.ButtonGenerateColorMap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ButtonGenerateColorMap.Size = New System.Drawing.Size(71, 21)
        Me.ButtonGenerateColorMap.TabIndex = 95
        Me.ButtonGenerateColorMap.Text = "Generate"
        Me.ButtonGenerateColorMap.UseVisualStyleBackColor = False
        '
        'LabelHeaderColorMapMax
        '
        Me.LabelHeaderColorMapMax.BackColor = System.Drawing.Color.Transparent
        Me.LabelHeaderColorMapMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelHeaderColorMapMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelHeaderColorMapMax.Location = New System.Drawing.Point(164, 44)
        Me.LabelHeaderColorMapMax.Name = "LabelHeaderColorMapMax"
        Me.LabelHeaderColorMapMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelHeaderColorMapMax.Size = New System.Drawing.Size(63, 13)
        Me.LabelHeaderColorMapMax.TabIndex = 99
        Me.LabelHeaderColorMapMax.Text = "Max Value:"
        '
        'LabelColorMapMaxValue
        '
        Me.LabelColorMapMaxValue.BackColor = System.Drawing.Color.Transparent
        Me.LabelColorMapMaxValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelColorMapMaxValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelColorMapMaxValue.Location = New System.Drawing.Point(164, 62)
        Me.LabelColorMapMaxValue.Name = "LabelColorMapMaxValue"
        Me.LabelColorMapMaxValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelColorMapMaxValue.Size = New System.Drawing.Size(145, 13)
        Me.LabelColorMapMaxValue.TabIndex = 98
        Me.LabelColorMapMaxValue.Text = "Max"
        '
        'LabelColorMapMinValue
        '
        Me.LabelColorMapMinValue.BackColor = System.Drawing.Color.Transparent
        Me.LabelColorMapMinValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelColorMapMinValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelColorMapMinValue.Location = New System.Drawing.Point(13, 62)
        Me.LabelColorMapMinValue.Name = "LabelColorMapMinValue"
        Me.LabelColorMapMinValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelColorMapMinValue.Size = New System.Drawing.Size(145, 13)
        Me.LabelColorMapMinValue.TabIndex = 97
        Me.LabelColorMapMinValue.Text = "Min"
        '
        'LabelHeaderColorMapMin
        '
        Me.LabelHeaderColorMapMin.BackColor = System.Drawing.Color.Transparent
        Me.LabelHeaderColorMapMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelHeaderColorMapMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelHeaderColorMapMin.Location = New System.Drawing.Point(13, 44)
        Me.LabelHeaderColorMapMin.Name = "LabelHeaderColorMapMin"
        Me.LabelHeaderColorMapMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelHeaderColorMapMin.Size = New System.Drawing.Size(61, 13)
        Me.LabelHeaderColorMapMin.TabIndex = 96
        Me.LabelHeaderColorMapMin.Text = "Min Value:"
        '
        'LabelNumberofConditions
        '
        Me.LabelNumberofConditions.BackColor = System.Drawing.Color.Transparent
        Me.LabelNumberofConditions.Cursor = System.Windows.Forms.Cursors.Default
        Me.LabelNumberofConditions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LabelNumberofConditions.Location = New System.Drawing.Point(13, 17)
        Me.LabelNumberofConditions.Name = "LabelNumberofConditions"
        Me.LabelNumberofConditions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LabelNumberofConditions.Size = New System.Drawing.Size(111, 13)
        Me.LabelNumberofConditions.TabIndex = 95
        Me.LabelNumberofConditions.Text = "Number of Conditions:"
        '
        'ComboBoxNumberofConditions
        '
        Me.ComboBoxNumberofConditions.AutoCompleteCustomSource.AddRange(New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBoxNumberofConditions.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxNumberofConditions.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBoxNumberofConditions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBoxNumberofConditions.FormattingEnabled = True
        Me.ComboBoxNumberofConditions.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBoxNumberofConditions.Location = New System.Drawing.Point(130, 14)
        Me.ComboBoxNumberofConditions.MaxDropDownItems = 10
        Me.ComboBoxNumberofConditions.Name = "ComboBoxNumberofConditions"
        Me.ComboBoxNumberofConditions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBoxNumberofConditions.Size = New System.Drawing.Size(97, 21)
        Me.ComboBoxNumberofConditions.TabIndex = 95
        '
        'FRM_Parameters
        '
        Me.FRM_Parameters.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Parameters.Controls.Add(Me.BTN_SetColors)
        Me.FRM_Parameters.Controls.Add(Me.BTN_AddColor)
        Me.FRM_Parameters.Controls.Add(Me.FRM_ColorValue)
        Me.FRM_Parameters.Controls.Add(Me.SHP_ColorForMap)
        Me.FRM_Parameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Parameters.Location = New System.Drawing.Point(12, 282)
        Me.FRM_Parameters.Name = "FRM_Parameters"
        Me.FRM_Parameters.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Parameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Parameters.Size = New System.Drawing.Size(338, 150)
        Me.FRM_Parameters.TabIndex = 78
        Me.FRM_Parameters.TabStop = False
        Me.FRM_Parameters.Text = "Color Parameter"
        '
        'BTN_AddColor
        '
        Me.BTN_AddColor.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AddColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AddColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AddColor.Location = New System.Drawing.Point(104, 125)
        Me.BTN_AddColor.Name = "BTN_AddColor"
        Me.BTN_AddColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AddColor.Size = New System.Drawing.Size(115, 21)
        Me.BTN_AddColor.TabIndex = 94
        Me.BTN_AddColor.Text = "&Add to Map"
        Me.BTN_AddColor.UseVisualStyleBackColor = False
        '
        'FRM_ColorValue
        '
        Me.FRM_ColorValue.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ColorValue.Controls.Add(Me.OPT_Operation_GreaterThan)
        Me.FRM_ColorValue.Controls.Add(Me.OPT_Operation_GreaterThanEqualTo)
        Me.FRM_ColorValue.Controls.Add(Me.OPT_Operation_Equal)
        Me.FRM_ColorValue.Controls.Add(Me.OPT_Operation_LessThanEqualTo)
        Me.FRM_ColorValue.Controls.Add(Me.OPT_Operation_LessThan)
        Me.FRM_ColorValue.Controls.Add(Me.TXT_Value)
        Me.FRM_ColorValue.Controls.Add(Me.LBL_ColorMapUnits)
        Me.FRM_ColorValue.Controls.Add(Me.LBL_Operation)
        Me.FRM_ColorValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ColorValue.Location = New System.Drawing.Point(16, 16)
        Me.FRM_ColorValue.Name = "FRM_ColorValue"
        Me.FRM_ColorValue.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ColorValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ColorValue.Size = New System.Drawing.Size(291, 73)
        Me.FRM_ColorValue.TabIndex = 85
        Me.FRM_ColorValue.TabStop = False
        Me.FRM_ColorValue.Text = "Color Whe&n Value Is:"
        '
        'OPT_Operation_GreaterThan
        '
        Me.OPT_Operation_GreaterThan.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Operation_GreaterThan.Checked = True
        Me.OPT_Operation_GreaterThan.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Operation_GreaterThan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Operation_GreaterThan.Location = New System.Drawing.Point(15, 21)
        Me.OPT_Operation_GreaterThan.Name = "OPT_Operation_GreaterThan"
        Me.OPT_Operation_GreaterThan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Operation_GreaterThan.Size = New System.Drawing.Size(36, 17)
        Me.OPT_Operation_GreaterThan.TabIndex = 86
        Me.OPT_Operation_GreaterThan.TabStop = True
        Me.OPT_Operation_GreaterThan.Tag = "4"
        Me.OPT_Operation_GreaterThan.Text = ">"
        Me.OPT_Operation_GreaterThan.UseVisualStyleBackColor = False
        '
        'OPT_Operation_GreaterThanEqualTo
        '
        Me.OPT_Operation_GreaterThanEqualTo.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Operation_GreaterThanEqualTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Operation_GreaterThanEqualTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Operation_GreaterThanEqualTo.Location = New System.Drawing.Point(63, 21)
        Me.OPT_Operation_GreaterThanEqualTo.Name = "OPT_Operation_GreaterThanEqualTo"
        Me.OPT_Operation_GreaterThanEqualTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Operation_GreaterThanEqualTo.Size = New System.Drawing.Size(43, 17)
        Me.OPT_Operation_GreaterThanEqualTo.TabIndex = 87
        Me.OPT_Operation_GreaterThanEqualTo.TabStop = True
        Me.OPT_Operation_GreaterThanEqualTo.Tag = "3"
        Me.OPT_Operation_GreaterThanEqualTo.Text = ">="
        Me.OPT_Operation_GreaterThanEqualTo.UseVisualStyleBackColor = False
        '
        'OPT_Operation_Equal
        '
        Me.OPT_Operation_Equal.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Operation_Equal.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Operation_Equal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Operation_Equal.Location = New System.Drawing.Point(112, 21)
        Me.OPT_Operation_Equal.Name = "OPT_Operation_Equal"
        Me.OPT_Operation_Equal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Operation_Equal.Size = New System.Drawing.Size(36, 17)
        Me.OPT_Operation_Equal.TabIndex = 88
        Me.OPT_Operation_Equal.TabStop = True
        Me.OPT_Operation_Equal.Tag = "2"
        Me.OPT_Operation_Equal.Text = "="
        Me.OPT_Operation_Equal.UseVisualStyleBackColor = False
        '
        'OPT_Operation_LessThanEqualTo
        '
        Me.OPT_Operation_LessThanEqualTo.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Operation_LessThanEqualTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Operation_LessThanEqualTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Operation_LessThanEqualTo.Location = New System.Drawing.Point(160, 21)
        Me.OPT_Operation_LessThanEqualTo.Name = "OPT_Operation_LessThanEqualTo"
        Me.OPT_Operation_LessThanEqualTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Operation_LessThanEqualTo.Size = New System.Drawing.Size(43, 17)
        Me.OPT_Operation_LessThanEqualTo.TabIndex = 89
        Me.OPT_Operation_LessThanEqualTo.TabStop = True
        Me.OPT_Operation_LessThanEqualTo.Tag = "1"
        Me.OPT_Operation_LessThanEqualTo.Text = "<="
        Me.OPT_Operation_LessThanEqualTo.UseVisualStyleBackColor = False
        '
        'OPT_Operation_LessThan
        '
        Me.OPT_Operation_LessThan.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Operation_LessThan.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Operation_LessThan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Operation_LessThan.Location = New System.Drawing.Point(209, 21)
        Me.OPT_Operation_LessThan.Name = "OPT_Operation_LessThan"
        Me.OPT_Operation_LessThan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Operation_LessThan.Size = New System.Drawing.Size(45, 17)
        Me.OPT_Operation_LessThan.TabIndex = 90
        Me.OPT_Operation_LessThan.TabStop = True
        Me.OPT_Operation_LessThan.Tag = "0"
        Me.OPT_Operation_LessThan.Text = "<"
        Me.OPT_Operation_LessThan.UseVisualStyleBackColor = False
        '
        'TXT_Value
        '
        Me.TXT_Value.AcceptsReturn = True
        Me.TXT_Value.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Value.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Value.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Value.Location = New System.Drawing.Point(55, 44)
        Me.TXT_Value.MaxLength = 0
        Me.TXT_Value.Name = "TXT_Value"
        Me.TXT_Value.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Value.Size = New System.Drawing.Size(72, 20)
        Me.TXT_Value.TabIndex = 92
        Me.TXT_Value.Text = "Text1"
        '
        'LBL_ColorMapUnits
        '
        Me.LBL_ColorMapUnits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ColorMapUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ColorMapUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ColorMapUnits.Location = New System.Drawing.Point(137, 46)
        Me.LBL_ColorMapUnits.Name = "LBL_ColorMapUnits"
        Me.LBL_ColorMapUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ColorMapUnits.Size = New System.Drawing.Size(75, 16)
        Me.LBL_ColorMapUnits.TabIndex = 93
        Me.LBL_ColorMapUnits.Text = "Label1"
        Me.LBL_ColorMapUnits.Visible = False
        '
        'LBL_Operation
        '
        Me.LBL_Operation.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Operation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Operation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Operation.Location = New System.Drawing.Point(18, 45)
        Me.LBL_Operation.Name = "LBL_Operation"
        Me.LBL_Operation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Operation.Size = New System.Drawing.Size(31, 23)
        Me.LBL_Operation.TabIndex = 91
        Me.LBL_Operation.Text = ">"
        Me.LBL_Operation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SHP_ColorForMap
        '
        Me.SHP_ColorForMap.BackColor = System.Drawing.Color.White
        Me.SHP_ColorForMap.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SHP_ColorForMap.Location = New System.Drawing.Point(63, 98)
        Me.SHP_ColorForMap.Name = "SHP_ColorForMap"
        Me.SHP_ColorForMap.Size = New System.Drawing.Size(200, 21)
        Me.SHP_ColorForMap.TabIndex = 75
        '
        'GRD_ColorMap
        '
        Me.GRD_ColorMap.Cols = 4
        Me.GRD_ColorMap.ColumnInfo = "4,1,0,0,0,95,Columns:"
        Me.GRD_ColorMap.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_ColorMap.ExtendLastCol = True
        Me.GRD_ColorMap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GRD_ColorMap.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_ColorMap.Location = New System.Drawing.Point(375, 62)
        Me.GRD_ColorMap.Name = "GRD_ColorMap"
        Me.GRD_ColorMap.NodeClosedPicture = Nothing
        Me.GRD_ColorMap.NodeOpenPicture = Nothing
        Me.GRD_ColorMap.OutlineCol = -1
        Me.GRD_ColorMap.Rows = 1
        Me.GRD_ColorMap.Size = New System.Drawing.Size(324, 343)
        Me.GRD_ColorMap.StyleInfo = resources.GetString("GRD_ColorMap.StyleInfo")
        Me.GRD_ColorMap.TabIndex = 95
        Me.GRD_ColorMap.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_MapOptions
        '
        Me.FRM_MapOptions.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_MapOptions.Controls.Add(Me.CHK_MapOptions_DisplayInLegend)
        Me.FRM_MapOptions.Controls.Add(Me.CHK_MapOptions_ColorPipes)
        Me.FRM_MapOptions.Controls.Add(Me.CHK_MapOptions_ColorPipeLabels)
        Me.FRM_MapOptions.Controls.Add(Me.CHK_MapOptions_PrintBW)
        Me.FRM_MapOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_MapOptions.Location = New System.Drawing.Point(12, 8)
        Me.FRM_MapOptions.Name = "FRM_MapOptions"
        Me.FRM_MapOptions.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_MapOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_MapOptions.Size = New System.Drawing.Size(598, 41)
        Me.FRM_MapOptions.TabIndex = 73
        Me.FRM_MapOptions.TabStop = False
        Me.FRM_MapOptions.Text = "Color Options"
        '
        'CHK_MapOptions_DisplayInLegend
        '
        Me.CHK_MapOptions_DisplayInLegend.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_MapOptions_DisplayInLegend.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_MapOptions_DisplayInLegend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_MapOptions_DisplayInLegend.Location = New System.Drawing.Point(288, 15)
        Me.CHK_MapOptions_DisplayInLegend.Name = "CHK_MapOptions_DisplayInLegend"
        Me.CHK_MapOptions_DisplayInLegend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_MapOptions_DisplayInLegend.Size = New System.Drawing.Size(134, 18)
        Me.CHK_MapOptions_DisplayInLegend.TabIndex = 76
        Me.CHK_MapOptions_DisplayInLegend.Text = "&Display in Legend"
        Me.CHK_MapOptions_DisplayInLegend.UseVisualStyleBackColor = False
        '
        'CHK_MapOptions_ColorPipes
        '
        Me.CHK_MapOptions_ColorPipes.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_MapOptions_ColorPipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_MapOptions_ColorPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_MapOptions_ColorPipes.Location = New System.Drawing.Point(15, 15)
        Me.CHK_MapOptions_ColorPipes.Name = "CHK_MapOptions_ColorPipes"
        Me.CHK_MapOptions_ColorPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_MapOptions_ColorPipes.Size = New System.Drawing.Size(115, 18)
        Me.CHK_MapOptions_ColorPipes.TabIndex = 74
        Me.CHK_MapOptions_ColorPipes.Text = "Color &Pipes"
        Me.CHK_MapOptions_ColorPipes.UseVisualStyleBackColor = False
        '
        'CHK_MapOptions_ColorPipeLabels
        '
        Me.CHK_MapOptions_ColorPipeLabels.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_MapOptions_ColorPipeLabels.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_MapOptions_ColorPipeLabels.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_MapOptions_ColorPipeLabels.Location = New System.Drawing.Point(148, 15)
        Me.CHK_MapOptions_ColorPipeLabels.Name = "CHK_MapOptions_ColorPipeLabels"
        Me.CHK_MapOptions_ColorPipeLabels.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_MapOptions_ColorPipeLabels.Size = New System.Drawing.Size(122, 18)
        Me.CHK_MapOptions_ColorPipeLabels.TabIndex = 75
        Me.CHK_MapOptions_ColorPipeLabels.Text = "Color Pip&e Labels"
        Me.CHK_MapOptions_ColorPipeLabels.UseVisualStyleBackColor = False
        '
        'CHK_MapOptions_PrintBW
        '
        Me.CHK_MapOptions_PrintBW.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_MapOptions_PrintBW.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_MapOptions_PrintBW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_MapOptions_PrintBW.Location = New System.Drawing.Point(428, 15)
        Me.CHK_MapOptions_PrintBW.Name = "CHK_MapOptions_PrintBW"
        Me.CHK_MapOptions_PrintBW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_MapOptions_PrintBW.Size = New System.Drawing.Size(134, 18)
        Me.CHK_MapOptions_PrintBW.TabIndex = 77
        Me.CHK_MapOptions_PrintBW.Text = "Print Blac&k && White"
        Me.CHK_MapOptions_PrintBW.UseVisualStyleBackColor = False
        '
        'BTN_RemoveColor_ClearAll
        '
        Me.BTN_RemoveColor_ClearAll.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RemoveColor_ClearAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RemoveColor_ClearAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_RemoveColor_ClearAll.Location = New System.Drawing.Point(485, 411)
        Me.BTN_RemoveColor_ClearAll.Name = "BTN_RemoveColor_ClearAll"
        Me.BTN_RemoveColor_ClearAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RemoveColor_ClearAll.Size = New System.Drawing.Size(104, 21)
        Me.BTN_RemoveColor_ClearAll.TabIndex = 97
        Me.BTN_RemoveColor_ClearAll.Text = "Clear All"
        Me.BTN_RemoveColor_ClearAll.UseVisualStyleBackColor = False
        '
        'LBL_InOutDescription_ColorMap
        '
        Me.LBL_InOutDescription_ColorMap.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InOutDescription_ColorMap.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InOutDescription_ColorMap.ForeColor = System.Drawing.Color.Blue
        Me.LBL_InOutDescription_ColorMap.Location = New System.Drawing.Point(5, 435)
        Me.LBL_InOutDescription_ColorMap.Name = "LBL_InOutDescription_ColorMap"
        Me.LBL_InOutDescription_ColorMap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InOutDescription_ColorMap.Size = New System.Drawing.Size(568, 16)
        Me.LBL_InOutDescription_ColorMap.TabIndex = 98
        Me.LBL_InOutDescription_ColorMap.Text = "The features on this tab folder are specified for the output mode only."
        '
        'BTN_RemoveColor_RemoveSetting
        '
        Me.BTN_RemoveColor_RemoveSetting.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RemoveColor_RemoveSetting.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RemoveColor_RemoveSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_RemoveColor_RemoveSetting.Location = New System.Drawing.Point(375, 411)
        Me.BTN_RemoveColor_RemoveSetting.Name = "BTN_RemoveColor_RemoveSetting"
        Me.BTN_RemoveColor_RemoveSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RemoveColor_RemoveSetting.Size = New System.Drawing.Size(104, 21)
        Me.BTN_RemoveColor_RemoveSetting.TabIndex = 96
        Me.BTN_RemoveColor_RemoveSetting.Text = "Remove Setting"
        Me.BTN_RemoveColor_RemoveSetting.UseVisualStyleBackColor = False
        '
        'TAB_ShowSelected
        '
        Me.TAB_ShowSelected.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_ShowSelected.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_ShowSelected.Location = New System.Drawing.Point(2, 25)
        Me.TAB_ShowSelected.Name = "TAB_ShowSelected"
        Me.TAB_ShowSelected.Size = New System.Drawing.Size(719, 459)
        Me.TAB_ShowSelected.TabIndex = 2
        Me.TAB_ShowSelected.Text = "  Sho&w Selected Pipes/Junctions  "
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.FRA_ShowJcts)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRA_ShowPipes)
        Me._FRM_TabFolder_2.Controls.Add(Me.LBL_InOutDescription_ShowSelected)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(716, 456)
        Me._FRM_TabFolder_2.TabIndex = 46
        '
        'FRA_ShowJcts
        '
        Me.FRA_ShowJcts.BackColor = System.Drawing.SystemColors.Control
        Me.FRA_ShowJcts.Controls.Add(Me.Label6)
        Me.FRA_ShowJcts.Controls.Add(Me.Label5)
        Me.FRA_ShowJcts.Controls.Add(Me.Label4)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectSpecialJcts)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectJcts_None)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectJcts_All)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectJcts_Invert)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectJcts_Workspace)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_WorkSpcJct)
        Me.FRA_ShowJcts.Controls.Add(Me.LST_ShowJcts)
        Me.FRA_ShowJcts.Controls.Add(Me.CHK_Object_Junction)
        Me.FRA_ShowJcts.Controls.Add(Me.CHK_Number_Junction)
        Me.FRA_ShowJcts.Controls.Add(Me.CHK_Name_Junction)
        Me.FRA_ShowJcts.Controls.Add(Me.CHK_Data_Junction)
        Me.FRA_ShowJcts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRA_ShowJcts.Location = New System.Drawing.Point(409, 14)
        Me.FRA_ShowJcts.Name = "FRA_ShowJcts"
        Me.FRA_ShowJcts.Padding = New System.Windows.Forms.Padding(0)
        Me.FRA_ShowJcts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRA_ShowJcts.Size = New System.Drawing.Size(292, 309)
        Me.FRA_ShowJcts.TabIndex = 59
        Me.FRA_ShowJcts.TabStop = False
        Me.FRA_ShowJcts.Text = "Junction Display Options"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.DimGray
        Me.Label6.Location = New System.Drawing.Point(49, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(1, 18)
        Me.Label6.TabIndex = 74
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.DimGray
        Me.Label5.Location = New System.Drawing.Point(36, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(1, 32)
        Me.Label5.TabIndex = 73
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.DimGray
        Me.Label4.Location = New System.Drawing.Point(22, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1, 48)
        Me.Label4.TabIndex = 72
        '
        'BTN_SelectSpecialJcts
        '
        Me.BTN_SelectSpecialJcts.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectSpecialJcts.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectSpecialJcts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectSpecialJcts.Location = New System.Drawing.Point(216, 286)
        Me.BTN_SelectSpecialJcts.Name = "BTN_SelectSpecialJcts"
        Me.BTN_SelectSpecialJcts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectSpecialJcts.Size = New System.Drawing.Size(60, 21)
        Me.BTN_SelectSpecialJcts.TabIndex = 69
        Me.BTN_SelectSpecialJcts.Text = "Special..."
        Me.BTN_SelectSpecialJcts.UseVisualStyleBackColor = False
        '
        'BTN_SelectJcts_None
        '
        Me.BTN_SelectJcts_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJcts_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJcts_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJcts_None.Location = New System.Drawing.Point(56, 286)
        Me.BTN_SelectJcts_None.Name = "BTN_SelectJcts_None"
        Me.BTN_SelectJcts_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJcts_None.Size = New System.Drawing.Size(42, 21)
        Me.BTN_SelectJcts_None.TabIndex = 66
        Me.BTN_SelectJcts_None.Text = "&None"
        Me.BTN_SelectJcts_None.UseVisualStyleBackColor = False
        '
        'BTN_SelectJcts_All
        '
        Me.BTN_SelectJcts_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJcts_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJcts_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJcts_All.Location = New System.Drawing.Point(16, 286)
        Me.BTN_SelectJcts_All.Name = "BTN_SelectJcts_All"
        Me.BTN_SelectJcts_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJcts_All.Size = New System.Drawing.Size(40, 21)
        Me.BTN_SelectJcts_All.TabIndex = 65
        Me.BTN_SelectJcts_All.Text = "&All"
        Me.BTN_SelectJcts_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectJcts_Invert
        '
        Me.BTN_SelectJcts_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJcts_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJcts_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJcts_Invert.Location = New System.Drawing.Point(98, 286)
        Me.BTN_SelectJcts_Invert.Name = "BTN_SelectJcts_Invert"
        Me.BTN_SelectJcts_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJcts_Invert.Size = New System.Drawing.Size(44, 21)
        Me.BTN_SelectJcts_Invert.TabIndex = 67
        Me.BTN_SelectJcts_Invert.Text = "Invert"
        Me.BTN_SelectJcts_Invert.UseVisualStyleBackColor = False
        '
        'BTN_SelectJcts_Workspace
        '
        Me.BTN_SelectJcts_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJcts_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJcts_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJcts_Workspace.Location = New System.Drawing.Point(142, 286)
        Me.BTN_SelectJcts_Workspace.Name = "BTN_SelectJcts_Workspace"
        Me.BTN_SelectJcts_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJcts_Workspace.Size = New System.Drawing.Size(74, 21)
        Me.BTN_SelectJcts_Workspace.TabIndex = 68
        Me.BTN_SelectJcts_Workspace.Text = "Workspace"
        Me.BTN_SelectJcts_Workspace.UseVisualStyleBackColor = False
        '
        'BTN_WorkSpcJct
        '
        Me.BTN_WorkSpcJct.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_WorkSpcJct.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_WorkSpcJct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_WorkSpcJct.Location = New System.Drawing.Point(135, 19)
        Me.BTN_WorkSpcJct.Name = "BTN_WorkSpcJct"
        Me.BTN_WorkSpcJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_WorkSpcJct.Size = New System.Drawing.Size(141, 21)
        Me.BTN_WorkSpcJct.TabIndex = 70
        Me.BTN_WorkSpcJct.Text = "Wor&kspace Settings"
        Me.BTN_WorkSpcJct.UseVisualStyleBackColor = False
        '
        'LST_ShowJcts
        '
        Me.LST_ShowJcts.BackColor = System.Drawing.SystemColors.Window
        Me.LST_ShowJcts.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_ShowJcts.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LST_ShowJcts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_ShowJcts.ItemHeight = 14
        Me.LST_ShowJcts.Items.AddRange(New Object() {"X X X X 1 Junction"})
        Me.LST_ShowJcts.Location = New System.Drawing.Point(16, 97)
        Me.LST_ShowJcts.Name = "LST_ShowJcts"
        Me.LST_ShowJcts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_ShowJcts.SelectedIndexLast = 0
        Me.LST_ShowJcts.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.LST_ShowJcts.Size = New System.Drawing.Size(260, 186)
        Me.LST_ShowJcts.TabIndex = 64
        '
        'CHK_Object_Junction
        '
        Me.CHK_Object_Junction.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Object_Junction.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Object_Junction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Object_Junction.Location = New System.Drawing.Point(17, 22)
        Me.CHK_Object_Junction.Name = "CHK_Object_Junction"
        Me.CHK_Object_Junction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Object_Junction.Size = New System.Drawing.Size(85, 17)
        Me.CHK_Object_Junction.TabIndex = 60
        Me.CHK_Object_Junction.Text = " &Junction"
        Me.CHK_Object_Junction.UseVisualStyleBackColor = False
        '
        'CHK_Number_Junction
        '
        Me.CHK_Number_Junction.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Number_Junction.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Number_Junction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Number_Junction.Location = New System.Drawing.Point(30, 40)
        Me.CHK_Number_Junction.Name = "CHK_Number_Junction"
        Me.CHK_Number_Junction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Number_Junction.Size = New System.Drawing.Size(72, 17)
        Me.CHK_Number_Junction.TabIndex = 61
        Me.CHK_Number_Junction.Text = " N&umber"
        Me.CHK_Number_Junction.UseVisualStyleBackColor = False
        '
        'CHK_Name_Junction
        '
        Me.CHK_Name_Junction.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Name_Junction.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Name_Junction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Name_Junction.Location = New System.Drawing.Point(43, 58)
        Me.CHK_Name_Junction.Name = "CHK_Name_Junction"
        Me.CHK_Name_Junction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Name_Junction.Size = New System.Drawing.Size(100, 17)
        Me.CHK_Name_Junction.TabIndex = 62
        Me.CHK_Name_Junction.Text = " Na&me"
        Me.CHK_Name_Junction.UseVisualStyleBackColor = False
        '
        'CHK_Data_Junction
        '
        Me.CHK_Data_Junction.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Data_Junction.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Data_Junction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Data_Junction.Location = New System.Drawing.Point(60, 77)
        Me.CHK_Data_Junction.Name = "CHK_Data_Junction"
        Me.CHK_Data_Junction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Data_Junction.Size = New System.Drawing.Size(100, 17)
        Me.CHK_Data_Junction.TabIndex = 63
        Me.CHK_Data_Junction.Text = " &Data"
        Me.CHK_Data_Junction.UseVisualStyleBackColor = False
        '
        'FRA_ShowPipes
        '
        Me.FRA_ShowPipes.BackColor = System.Drawing.SystemColors.Control
        Me.FRA_ShowPipes.Controls.Add(Me.Label3)
        Me.FRA_ShowPipes.Controls.Add(Me.Label2)
        Me.FRA_ShowPipes.Controls.Add(Me.Label1)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_All)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_None)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectSpecialPipes)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_Invert)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_Workspace)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_WorkSpcPipe)
        Me.FRA_ShowPipes.Controls.Add(Me.LST_ShowPipes)
        Me.FRA_ShowPipes.Controls.Add(Me.CHK_Data_Pipe)
        Me.FRA_ShowPipes.Controls.Add(Me.CHK_Name_Pipe)
        Me.FRA_ShowPipes.Controls.Add(Me.CHK_Number_Pipe)
        Me.FRA_ShowPipes.Controls.Add(Me.CHK_Object_Pipe)
        Me.FRA_ShowPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRA_ShowPipes.Location = New System.Drawing.Point(12, 8)
        Me.FRA_ShowPipes.Name = "FRA_ShowPipes"
        Me.FRA_ShowPipes.Padding = New System.Windows.Forms.Padding(0)
        Me.FRA_ShowPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRA_ShowPipes.Size = New System.Drawing.Size(292, 309)
        Me.FRA_ShowPipes.TabIndex = 47
        Me.FRA_ShowPipes.TabStop = False
        Me.FRA_ShowPipes.Text = "Pipe Display Options"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(51, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(1, 14)
        Me.Label3.TabIndex = 61
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(36, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1, 32)
        Me.Label2.TabIndex = 60
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.DimGray
        Me.Label1.Location = New System.Drawing.Point(23, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1, 51)
        Me.Label1.TabIndex = 59
        '
        'BTN_SelectPipes_All
        '
        Me.BTN_SelectPipes_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_All.Location = New System.Drawing.Point(16, 286)
        Me.BTN_SelectPipes_All.Name = "BTN_SelectPipes_All"
        Me.BTN_SelectPipes_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_All.Size = New System.Drawing.Size(40, 21)
        Me.BTN_SelectPipes_All.TabIndex = 53
        Me.BTN_SelectPipes_All.Text = "&All"
        Me.BTN_SelectPipes_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipes_None
        '
        Me.BTN_SelectPipes_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_None.Location = New System.Drawing.Point(56, 286)
        Me.BTN_SelectPipes_None.Name = "BTN_SelectPipes_None"
        Me.BTN_SelectPipes_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_None.Size = New System.Drawing.Size(42, 21)
        Me.BTN_SelectPipes_None.TabIndex = 54
        Me.BTN_SelectPipes_None.Text = "&None"
        Me.BTN_SelectPipes_None.UseVisualStyleBackColor = False
        '
        'BTN_SelectSpecialPipes
        '
        Me.BTN_SelectSpecialPipes.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectSpecialPipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectSpecialPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectSpecialPipes.Location = New System.Drawing.Point(216, 286)
        Me.BTN_SelectSpecialPipes.Name = "BTN_SelectSpecialPipes"
        Me.BTN_SelectSpecialPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectSpecialPipes.Size = New System.Drawing.Size(60, 21)
        Me.BTN_SelectSpecialPipes.TabIndex = 57
        Me.BTN_SelectSpecialPipes.Text = "Special..."
        Me.BTN_SelectSpecialPipes.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipes_Invert
        '
        Me.BTN_SelectPipes_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_Invert.Location = New System.Drawing.Point(98, 286)
        Me.BTN_SelectPipes_Invert.Name = "BTN_SelectPipes_Invert"
        Me.BTN_SelectPipes_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_Invert.Size = New System.Drawing.Size(44, 21)
        Me.BTN_SelectPipes_Invert.TabIndex = 55
        Me.BTN_SelectPipes_Invert.Text = "Invert"
        Me.BTN_SelectPipes_Invert.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipes_Workspace
        '
        Me.BTN_SelectPipes_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_Workspace.Location = New System.Drawing.Point(142, 286)
        Me.BTN_SelectPipes_Workspace.Name = "BTN_SelectPipes_Workspace"
        Me.BTN_SelectPipes_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_Workspace.Size = New System.Drawing.Size(74, 21)
        Me.BTN_SelectPipes_Workspace.TabIndex = 56
        Me.BTN_SelectPipes_Workspace.Text = "Workspace"
        Me.BTN_SelectPipes_Workspace.UseVisualStyleBackColor = False
        '
        'BTN_WorkSpcPipe
        '
        Me.BTN_WorkSpcPipe.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_WorkSpcPipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_WorkSpcPipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_WorkSpcPipe.Location = New System.Drawing.Point(135, 19)
        Me.BTN_WorkSpcPipe.Name = "BTN_WorkSpcPipe"
        Me.BTN_WorkSpcPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_WorkSpcPipe.Size = New System.Drawing.Size(141, 21)
        Me.BTN_WorkSpcPipe.TabIndex = 58
        Me.BTN_WorkSpcPipe.Text = "Wor&kspace Settings"
        Me.BTN_WorkSpcPipe.UseVisualStyleBackColor = False
        '
        'LST_ShowPipes
        '
        Me.LST_ShowPipes.BackColor = System.Drawing.SystemColors.Window
        Me.LST_ShowPipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_ShowPipes.DisplayMember = "Name"
        Me.LST_ShowPipes.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LST_ShowPipes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_ShowPipes.ItemHeight = 14
        Me.LST_ShowPipes.Items.AddRange(New Object() {"X X X X 1 Pipe"})
        Me.LST_ShowPipes.Location = New System.Drawing.Point(16, 97)
        Me.LST_ShowPipes.Name = "LST_ShowPipes"
        Me.LST_ShowPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_ShowPipes.SelectedIndexLast = 0
        Me.LST_ShowPipes.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.LST_ShowPipes.Size = New System.Drawing.Size(260, 186)
        Me.LST_ShowPipes.TabIndex = 52
        Me.LST_ShowPipes.ValueMember = "Value"
        '
        'CHK_Data_Pipe
        '
        Me.CHK_Data_Pipe.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Data_Pipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Data_Pipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Data_Pipe.Location = New System.Drawing.Point(61, 77)
        Me.CHK_Data_Pipe.Name = "CHK_Data_Pipe"
        Me.CHK_Data_Pipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Data_Pipe.Size = New System.Drawing.Size(100, 17)
        Me.CHK_Data_Pipe.TabIndex = 51
        Me.CHK_Data_Pipe.Text = " &Data"
        Me.CHK_Data_Pipe.UseVisualStyleBackColor = False
        '
        'CHK_Name_Pipe
        '
        Me.CHK_Name_Pipe.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Name_Pipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Name_Pipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Name_Pipe.Location = New System.Drawing.Point(47, 58)
        Me.CHK_Name_Pipe.Name = "CHK_Name_Pipe"
        Me.CHK_Name_Pipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Name_Pipe.Size = New System.Drawing.Size(100, 17)
        Me.CHK_Name_Pipe.TabIndex = 50
        Me.CHK_Name_Pipe.Text = " Na&me"
        Me.CHK_Name_Pipe.UseVisualStyleBackColor = False
        '
        'CHK_Number_Pipe
        '
        Me.CHK_Number_Pipe.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Number_Pipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Number_Pipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Number_Pipe.Location = New System.Drawing.Point(32, 40)
        Me.CHK_Number_Pipe.Name = "CHK_Number_Pipe"
        Me.CHK_Number_Pipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Number_Pipe.Size = New System.Drawing.Size(69, 17)
        Me.CHK_Number_Pipe.TabIndex = 49
        Me.CHK_Number_Pipe.Text = " N&umber"
        Me.CHK_Number_Pipe.UseVisualStyleBackColor = False
        '
        'CHK_Object_Pipe
        '
        Me.CHK_Object_Pipe.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Object_Pipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Object_Pipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Object_Pipe.Location = New System.Drawing.Point(19, 22)
        Me.CHK_Object_Pipe.Name = "CHK_Object_Pipe"
        Me.CHK_Object_Pipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Object_Pipe.Size = New System.Drawing.Size(82, 17)
        Me.CHK_Object_Pipe.TabIndex = 48
        Me.CHK_Object_Pipe.Text = " &Pipe"
        Me.CHK_Object_Pipe.UseVisualStyleBackColor = False
        '
        'LBL_InOutDescription_ShowSelected
        '
        Me.LBL_InOutDescription_ShowSelected.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InOutDescription_ShowSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InOutDescription_ShowSelected.ForeColor = System.Drawing.Color.Blue
        Me.LBL_InOutDescription_ShowSelected.Location = New System.Drawing.Point(3, 440)
        Me.LBL_InOutDescription_ShowSelected.Name = "LBL_InOutDescription_ShowSelected"
        Me.LBL_InOutDescription_ShowSelected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InOutDescription_ShowSelected.Size = New System.Drawing.Size(568, 16)
        Me.LBL_InOutDescription_ShowSelected.TabIndex = 71
        Me.LBL_InOutDescription_ShowSelected.Text = "The features on this tab folder are common to both input and output modes."
        '
        'TAB_GeneralDisplay
        '
        Me.TAB_GeneralDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_GeneralDisplay.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_GeneralDisplay.Location = New System.Drawing.Point(2, 25)
        Me.TAB_GeneralDisplay.Name = "TAB_GeneralDisplay"
        Me.TAB_GeneralDisplay.Size = New System.Drawing.Size(719, 459)
        Me.TAB_GeneralDisplay.TabIndex = 1
        Me.TAB_GeneralDisplay.Text = "  &General Display  "
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_TextOptions)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Font)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_NumberFormat)
        Me._FRM_TabFolder_1.Controls.Add(Me.LBL_InOutDescription_GeneralDisplay)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(716, 456)
        Me._FRM_TabFolder_1.TabIndex = 29
        '
        'FRM_TextOptions
        '
        Me.FRM_TextOptions.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TextOptions.Controls.Add(Me.LST_TextOptions)
        Me.FRM_TextOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TextOptions.Location = New System.Drawing.Point(12, 8)
        Me.FRM_TextOptions.Name = "FRM_TextOptions"
        Me.FRM_TextOptions.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TextOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TextOptions.Size = New System.Drawing.Size(237, 161)
        Me.FRM_TextOptions.TabIndex = 30
        Me.FRM_TextOptions.TabStop = False
        Me.FRM_TextOptions.Text = "Te&xt and Graphics Options"
        '
        'LST_TextOptions
        '
        Me.LST_TextOptions.BackColor = System.Drawing.SystemColors.Window
        Me.LST_TextOptions.CheckOnClick = True
        Me.LST_TextOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_TextOptions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_TextOptions.Location = New System.Drawing.Point(19, 19)
        Me.LST_TextOptions.Name = "LST_TextOptions"
        Me.LST_TextOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_TextOptions.SelectedIndexLast = 0
        Me.LST_TextOptions.Size = New System.Drawing.Size(200, 124)
        Me.LST_TextOptions.TabIndex = 31
        '
        'FRM_Font
        '
        Me.FRM_Font.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Font.Controls.Add(Me.BTN_Fonts_Data)
        Me.FRM_Font.Controls.Add(Me.BTN_Fonts_Title)
        Me.FRM_Font.Controls.Add(Me.BTN_Fonts_Legend)
        Me.FRM_Font.Controls.Add(Me.LBL_Font_Data)
        Me.FRM_Font.Controls.Add(Me.LBL_Font_Title)
        Me.FRM_Font.Controls.Add(Me.LBL_Font_Legend)
        Me.FRM_Font.Controls.Add(Me.LBL_LegendFontCaption)
        Me.FRM_Font.Controls.Add(Me.LBL_TitleFontCaption)
        Me.FRM_Font.Controls.Add(Me.LBL_TextFontCaption)
        Me.FRM_Font.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Font.Location = New System.Drawing.Point(363, 18)
        Me.FRM_Font.Name = "FRM_Font"
        Me.FRM_Font.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Font.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Font.Size = New System.Drawing.Size(349, 161)
        Me.FRM_Font.TabIndex = 35
        Me.FRM_Font.TabStop = False
        Me.FRM_Font.Text = "Fonts"
        '
        'BTN_Fonts_Data
        '
        Me.BTN_Fonts_Data.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Fonts_Data.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Fonts_Data.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Fonts_Data.Location = New System.Drawing.Point(269, 24)
        Me.BTN_Fonts_Data.Name = "BTN_Fonts_Data"
        Me.BTN_Fonts_Data.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Fonts_Data.Size = New System.Drawing.Size(69, 21)
        Me.BTN_Fonts_Data.TabIndex = 38
        Me.BTN_Fonts_Data.Text = "Change..."
        Me.BTN_Fonts_Data.UseVisualStyleBackColor = False
        '
        'BTN_Fonts_Title
        '
        Me.BTN_Fonts_Title.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Fonts_Title.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Fonts_Title.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Fonts_Title.Location = New System.Drawing.Point(269, 74)
        Me.BTN_Fonts_Title.Name = "BTN_Fonts_Title"
        Me.BTN_Fonts_Title.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Fonts_Title.Size = New System.Drawing.Size(69, 21)
        Me.BTN_Fonts_Title.TabIndex = 41
        Me.BTN_Fonts_Title.Text = "Change..."
        Me.BTN_Fonts_Title.UseVisualStyleBackColor = False
        '
        'BTN_Fonts_Legend
        '
        Me.BTN_Fonts_Legend.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Fonts_Legend.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Fonts_Legend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Fonts_Legend.Location = New System.Drawing.Point(269, 124)
        Me.BTN_Fonts_Legend.Name = "BTN_Fonts_Legend"
        Me.BTN_Fonts_Legend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Fonts_Legend.Size = New System.Drawing.Size(69, 21)
        Me.BTN_Fonts_Legend.TabIndex = 44
        Me.BTN_Fonts_Legend.Text = "Change..."
        Me.BTN_Fonts_Legend.UseVisualStyleBackColor = False
        '
        'LBL_Font_Data
        '
        Me.LBL_Font_Data.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Font_Data.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_Font_Data.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Font_Data.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Font_Data.Location = New System.Drawing.Point(60, 20)
        Me.LBL_Font_Data.Name = "LBL_Font_Data"
        Me.LBL_Font_Data.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Font_Data.Size = New System.Drawing.Size(199, 29)
        Me.LBL_Font_Data.TabIndex = 37
        Me.LBL_Font_Data.Text = "Arial 10 Pt"
        '
        'LBL_Font_Title
        '
        Me.LBL_Font_Title.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Font_Title.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_Font_Title.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Font_Title.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Font_Title.Location = New System.Drawing.Point(60, 71)
        Me.LBL_Font_Title.Name = "LBL_Font_Title"
        Me.LBL_Font_Title.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Font_Title.Size = New System.Drawing.Size(199, 29)
        Me.LBL_Font_Title.TabIndex = 40
        Me.LBL_Font_Title.Text = "Arial 10 Pt"
        '
        'LBL_Font_Legend
        '
        Me.LBL_Font_Legend.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Font_Legend.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_Font_Legend.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Font_Legend.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Font_Legend.Location = New System.Drawing.Point(60, 121)
        Me.LBL_Font_Legend.Name = "LBL_Font_Legend"
        Me.LBL_Font_Legend.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Font_Legend.Size = New System.Drawing.Size(199, 29)
        Me.LBL_Font_Legend.TabIndex = 43
        Me.LBL_Font_Legend.Text = "Arial 10 Pt"
        '
        'LBL_LegendFontCaption
        '
        Me.LBL_LegendFontCaption.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_LegendFontCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LegendFontCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LegendFontCaption.Location = New System.Drawing.Point(9, 126)
        Me.LBL_LegendFontCaption.Name = "LBL_LegendFontCaption"
        Me.LBL_LegendFontCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LegendFontCaption.Size = New System.Drawing.Size(48, 17)
        Me.LBL_LegendFontCaption.TabIndex = 42
        Me.LBL_LegendFontCaption.Text = "Lege&nd:"
        '
        'LBL_TitleFontCaption
        '
        Me.LBL_TitleFontCaption.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_TitleFontCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TitleFontCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TitleFontCaption.Location = New System.Drawing.Point(18, 80)
        Me.LBL_TitleFontCaption.Name = "LBL_TitleFontCaption"
        Me.LBL_TitleFontCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TitleFontCaption.Size = New System.Drawing.Size(39, 13)
        Me.LBL_TitleFontCaption.TabIndex = 39
        Me.LBL_TitleFontCaption.Text = "Titl&e:"
        '
        'LBL_TextFontCaption
        '
        Me.LBL_TextFontCaption.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_TextFontCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TextFontCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TextFontCaption.Location = New System.Drawing.Point(18, 24)
        Me.LBL_TextFontCaption.Name = "LBL_TextFontCaption"
        Me.LBL_TextFontCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TextFontCaption.Size = New System.Drawing.Size(39, 27)
        Me.LBL_TextFontCaption.TabIndex = 36
        Me.LBL_TextFontCaption.Text = "&Data/ Text:"
        '
        'FRM_NumberFormat
        '
        Me.FRM_NumberFormat.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_NumberFormat.Controls.Add(Me.CMB_Digits)
        Me.FRM_NumberFormat.Controls.Add(Me.LBL_Digits)
        Me.FRM_NumberFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_NumberFormat.Location = New System.Drawing.Point(12, 174)
        Me.FRM_NumberFormat.Name = "FRM_NumberFormat"
        Me.FRM_NumberFormat.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_NumberFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_NumberFormat.Size = New System.Drawing.Size(237, 76)
        Me.FRM_NumberFormat.TabIndex = 32
        Me.FRM_NumberFormat.TabStop = False
        Me.FRM_NumberFormat.Text = "Numerical Formats"
        '
        'CMB_Digits
        '
        Me.CMB_Digits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Digits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Digits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Digits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Digits.Location = New System.Drawing.Point(16, 44)
        Me.CMB_Digits.Name = "CMB_Digits"
        Me.CMB_Digits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Digits.Size = New System.Drawing.Size(59, 21)
        Me.CMB_Digits.TabIndex = 34
        '
        'LBL_Digits
        '
        Me.LBL_Digits.AutoSize = True
        Me.LBL_Digits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Digits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Digits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Digits.Location = New System.Drawing.Point(16, 26)
        Me.LBL_Digits.Name = "LBL_Digits"
        Me.LBL_Digits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Digits.Size = New System.Drawing.Size(132, 13)
        Me.LBL_Digits.TabIndex = 33
        Me.LBL_Digits.Text = "&Minimum Number of Digits:"
        '
        'LBL_InOutDescription_GeneralDisplay
        '
        Me.LBL_InOutDescription_GeneralDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InOutDescription_GeneralDisplay.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InOutDescription_GeneralDisplay.ForeColor = System.Drawing.Color.Blue
        Me.LBL_InOutDescription_GeneralDisplay.Location = New System.Drawing.Point(3, 440)
        Me.LBL_InOutDescription_GeneralDisplay.Name = "LBL_InOutDescription_GeneralDisplay"
        Me.LBL_InOutDescription_GeneralDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InOutDescription_GeneralDisplay.Size = New System.Drawing.Size(568, 16)
        Me.LBL_InOutDescription_GeneralDisplay.TabIndex = 45
        Me.LBL_InOutDescription_GeneralDisplay.Text = "The features on this tab folder are common to both input and output modes."
        '
        'TAB_DisplayParameters
        '
        Me.TAB_DisplayParameters.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_DisplayParameters.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_DisplayParameters.Location = New System.Drawing.Point(2, 25)
        Me.TAB_DisplayParameters.Name = "TAB_DisplayParameters"
        Me.TAB_DisplayParameters.Size = New System.Drawing.Size(719, 459)
        Me.TAB_DisplayParameters.TabIndex = 0
        Me.TAB_DisplayParameters.Text = "  Displa&y Parameters  "
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.LVW_OutParamDescription)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_JctResults)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_PipeResults)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_FilterParams)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_InOutDescription_DisplayParameters)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(712, 456)
        Me._FRM_TabFolder_0.TabIndex = 13
        '
        'LVW_OutParamDescription
        '
        Me.LVW_OutParamDescription.BackColor = System.Drawing.SystemColors.Control
        Me.LVW_OutParamDescription.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.LVW_OutParamDescription.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LVW_OutParamDescription.Location = New System.Drawing.Point(12, 266)
        Me.LVW_OutParamDescription.MultiSelect = False
        Me.LVW_OutParamDescription.Name = "LVW_OutParamDescription"
        Me.LVW_OutParamDescription.ShowItemToolTips = True
        Me.LVW_OutParamDescription.Size = New System.Drawing.Size(688, 57)
        Me.LVW_OutParamDescription.TabIndex = 31
        Me.LVW_OutParamDescription.UseCompatibleStateImageBehavior = False
        Me.LVW_OutParamDescription.View = System.Windows.Forms.View.Details
        '
        'FRM_JctResults
        '
        Me.FRM_JctResults.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_JctResults.Controls.Add(Me.BTN_SelectJctParameters_None)
        Me.FRM_JctResults.Controls.Add(Me.BTN_SelectJctParameters_All)
        Me.FRM_JctResults.Controls.Add(Me.BTN_SelectJctParameters_Invert)
        Me.FRM_JctResults.Controls.Add(Me.LST_JctResults)
        Me.FRM_JctResults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_JctResults.Location = New System.Drawing.Point(408, 52)
        Me.FRM_JctResults.Name = "FRM_JctResults"
        Me.FRM_JctResults.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_JctResults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_JctResults.Size = New System.Drawing.Size(292, 211)
        Me.FRM_JctResults.TabIndex = 22
        Me.FRM_JctResults.TabStop = False
        Me.FRM_JctResults.Text = "&Junction Results"
        '
        'BTN_SelectJctParameters_None
        '
        Me.BTN_SelectJctParameters_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJctParameters_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJctParameters_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJctParameters_None.Location = New System.Drawing.Point(58, 175)
        Me.BTN_SelectJctParameters_None.Name = "BTN_SelectJctParameters_None"
        Me.BTN_SelectJctParameters_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJctParameters_None.Size = New System.Drawing.Size(42, 21)
        Me.BTN_SelectJctParameters_None.TabIndex = 25
        Me.BTN_SelectJctParameters_None.Text = "Non&e"
        Me.BTN_SelectJctParameters_None.UseVisualStyleBackColor = False
        '
        'BTN_SelectJctParameters_All
        '
        Me.BTN_SelectJctParameters_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJctParameters_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJctParameters_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJctParameters_All.Location = New System.Drawing.Point(16, 175)
        Me.BTN_SelectJctParameters_All.Name = "BTN_SelectJctParameters_All"
        Me.BTN_SelectJctParameters_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJctParameters_All.Size = New System.Drawing.Size(42, 21)
        Me.BTN_SelectJctParameters_All.TabIndex = 24
        Me.BTN_SelectJctParameters_All.Text = "All"
        Me.BTN_SelectJctParameters_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectJctParameters_Invert
        '
        Me.BTN_SelectJctParameters_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJctParameters_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJctParameters_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJctParameters_Invert.Location = New System.Drawing.Point(100, 175)
        Me.BTN_SelectJctParameters_Invert.Name = "BTN_SelectJctParameters_Invert"
        Me.BTN_SelectJctParameters_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJctParameters_Invert.Size = New System.Drawing.Size(44, 21)
        Me.BTN_SelectJctParameters_Invert.TabIndex = 26
        Me.BTN_SelectJctParameters_Invert.Text = "Invert"
        Me.BTN_SelectJctParameters_Invert.UseVisualStyleBackColor = False
        '
        'LST_JctResults
        '
        Me.LST_JctResults.BackColor = System.Drawing.SystemColors.Window
        Me.LST_JctResults.CheckOnClick = True
        Me.LST_JctResults.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_JctResults.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_JctResults.Location = New System.Drawing.Point(16, 16)
        Me.LST_JctResults.Name = "LST_JctResults"
        Me.LST_JctResults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_JctResults.SelectedIndexLast = 0
        Me.LST_JctResults.Size = New System.Drawing.Size(259, 154)
        Me.LST_JctResults.TabIndex = 23
        '
        'FRM_PipeResults
        '
        Me.FRM_PipeResults.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_PipeResults.Controls.Add(Me.BTN_SelectPipeParameters_None)
        Me.FRM_PipeResults.Controls.Add(Me.BTN_SelectPipeParameters_All)
        Me.FRM_PipeResults.Controls.Add(Me.BTN_SelectPipeParameters_Invert)
        Me.FRM_PipeResults.Controls.Add(Me.LST_PipeResults)
        Me.FRM_PipeResults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_PipeResults.Location = New System.Drawing.Point(12, 52)
        Me.FRM_PipeResults.Name = "FRM_PipeResults"
        Me.FRM_PipeResults.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_PipeResults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_PipeResults.Size = New System.Drawing.Size(292, 211)
        Me.FRM_PipeResults.TabIndex = 17
        Me.FRM_PipeResults.TabStop = False
        Me.FRM_PipeResults.Text = "&Pipe Results"
        '
        'BTN_SelectPipeParameters_None
        '
        Me.BTN_SelectPipeParameters_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipeParameters_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipeParameters_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipeParameters_None.Location = New System.Drawing.Point(58, 175)
        Me.BTN_SelectPipeParameters_None.Name = "BTN_SelectPipeParameters_None"
        Me.BTN_SelectPipeParameters_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipeParameters_None.Size = New System.Drawing.Size(42, 21)
        Me.BTN_SelectPipeParameters_None.TabIndex = 20
        Me.BTN_SelectPipeParameters_None.Text = "&None"
        Me.BTN_SelectPipeParameters_None.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipeParameters_All
        '
        Me.BTN_SelectPipeParameters_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipeParameters_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipeParameters_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipeParameters_All.Location = New System.Drawing.Point(16, 175)
        Me.BTN_SelectPipeParameters_All.Name = "BTN_SelectPipeParameters_All"
        Me.BTN_SelectPipeParameters_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipeParameters_All.Size = New System.Drawing.Size(42, 21)
        Me.BTN_SelectPipeParameters_All.TabIndex = 19
        Me.BTN_SelectPipeParameters_All.Text = "&All"
        Me.BTN_SelectPipeParameters_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipeParameters_Invert
        '
        Me.BTN_SelectPipeParameters_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipeParameters_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipeParameters_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipeParameters_Invert.Location = New System.Drawing.Point(100, 175)
        Me.BTN_SelectPipeParameters_Invert.Name = "BTN_SelectPipeParameters_Invert"
        Me.BTN_SelectPipeParameters_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipeParameters_Invert.Size = New System.Drawing.Size(44, 21)
        Me.BTN_SelectPipeParameters_Invert.TabIndex = 21
        Me.BTN_SelectPipeParameters_Invert.Text = "Invert"
        Me.BTN_SelectPipeParameters_Invert.UseVisualStyleBackColor = False
        '
        'LST_PipeResults
        '
        Me.LST_PipeResults.BackColor = System.Drawing.SystemColors.Window
        Me.LST_PipeResults.CheckOnClick = True
        Me.LST_PipeResults.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_PipeResults.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_PipeResults.Location = New System.Drawing.Point(16, 16)
        Me.LST_PipeResults.Name = "LST_PipeResults"
        Me.LST_PipeResults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_PipeResults.SelectedIndexLast = 0
        Me.LST_PipeResults.Size = New System.Drawing.Size(259, 154)
        Me.LST_PipeResults.TabIndex = 18
        '
        'FRM_FilterParams
        '
        Me.FRM_FilterParams.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_FilterParams.Controls.Add(Me.OPT_FilterParams_OutputControl)
        Me.FRM_FilterParams.Controls.Add(Me.OPT_FilterParams_AllAvailable)
        Me.FRM_FilterParams.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_FilterParams.Location = New System.Drawing.Point(203, 4)
        Me.FRM_FilterParams.Name = "FRM_FilterParams"
        Me.FRM_FilterParams.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_FilterParams.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_FilterParams.Size = New System.Drawing.Size(331, 42)
        Me.FRM_FilterParams.TabIndex = 14
        Me.FRM_FilterParams.TabStop = False
        Me.FRM_FilterParams.Text = "Parameter Filter"
        '
        'OPT_FilterParams_OutputControl
        '
        Me.OPT_FilterParams_OutputControl.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_FilterParams_OutputControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_FilterParams_OutputControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_FilterParams_OutputControl.Location = New System.Drawing.Point(16, 17)
        Me.OPT_FilterParams_OutputControl.Name = "OPT_FilterParams_OutputControl"
        Me.OPT_FilterParams_OutputControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_FilterParams_OutputControl.Size = New System.Drawing.Size(147, 17)
        Me.OPT_FilterParams_OutputControl.TabIndex = 15
        Me.OPT_FilterParams_OutputControl.TabStop = True
        Me.OPT_FilterParams_OutputControl.Tag = "0"
        Me.OPT_FilterParams_OutputControl.Text = "O&utput Control Parameters"
        Me.OPT_FilterParams_OutputControl.UseVisualStyleBackColor = False
        '
        'OPT_FilterParams_AllAvailable
        '
        Me.OPT_FilterParams_AllAvailable.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_FilterParams_AllAvailable.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_FilterParams_AllAvailable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_FilterParams_AllAvailable.Location = New System.Drawing.Point(181, 17)
        Me.OPT_FilterParams_AllAvailable.Name = "OPT_FilterParams_AllAvailable"
        Me.OPT_FilterParams_AllAvailable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_FilterParams_AllAvailable.Size = New System.Drawing.Size(147, 17)
        Me.OPT_FilterParams_AllAvailable.TabIndex = 16
        Me.OPT_FilterParams_AllAvailable.TabStop = True
        Me.OPT_FilterParams_AllAvailable.Tag = "1"
        Me.OPT_FilterParams_AllAvailable.Text = "All Availabl&e Parameters"
        Me.OPT_FilterParams_AllAvailable.UseVisualStyleBackColor = False
        '
        'LBL_InOutDescription_DisplayParameters
        '
        Me.LBL_InOutDescription_DisplayParameters.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InOutDescription_DisplayParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InOutDescription_DisplayParameters.ForeColor = System.Drawing.Color.Blue
        Me.LBL_InOutDescription_DisplayParameters.Location = New System.Drawing.Point(3, 440)
        Me.LBL_InOutDescription_DisplayParameters.Name = "LBL_InOutDescription_DisplayParameters"
        Me.LBL_InOutDescription_DisplayParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InOutDescription_DisplayParameters.Size = New System.Drawing.Size(568, 16)
        Me.LBL_InOutDescription_DisplayParameters.TabIndex = 28
        Me.LBL_InOutDescription_DisplayParameters.Text = "The features on this tab folder are specified for the output mode only."
        '
        'TAB_Output
        '
        Me.TAB_Output.Controls.Add(Me.TAB_DisplayParameters)
        Me.TAB_Output.Controls.Add(Me.TAB_GeneralDisplay)
        Me.TAB_Output.Controls.Add(Me.TAB_ShowSelected)
        Me.TAB_Output.Controls.Add(Me.TAB_ColorMap)
        Me.TAB_Output.Location = New System.Drawing.Point(9, 56)
        Me.TAB_Output.Name = "TAB_Output"
        Me.TAB_Output.SelectedIndex = 1
        Me.TAB_Output.Size = New System.Drawing.Size(723, 486)
        Me.TAB_Output.TabIndex = 12
        Me.TAB_Output.TabsSpacing = 0
        Me.TAB_Output.TabStyle = CType(2, C1.Win.C1Command.TabStyleEnum)
        Me.TAB_Output.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
        Me.TAB_Output.VisualStyleBase = CType(12, C1.Win.C1Command.VisualStyle)
        '
        'VisualOptionsForm
        '
        Me.AcceptButton = Me.BTN_Show
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(744, 622)
        Me.ControlBox = False
        Me.Controls.Add(Me.BTN_SetAsDefault)
        Me.Controls.Add(Me.BTN_UserDefault)
        Me.Controls.Add(Me.CHK_AutoRefresh)
        Me.Controls.Add(Me.PIC_ButtonImage)
        Me.Controls.Add(Me.FRM_InputOutputMode)
        Me.Controls.Add(Me.TAB_Output)
        Me.Controls.Add(Me.CHK_DB)
        Me.Controls.Add(Me.BTN_DefaultLocation)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_RecallOptions)
        Me.Controls.Add(Me.BTN_SaveOptions)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Show)
        Me.Controls.Add(Me.BTN_SameAsParent)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(128, 148)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VisualOptionsForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Visual Report Control"
        CType(Me.PIC_ButtonImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_InputOutputMode.ResumeLayout(False)
        Me.cmParams.ResumeLayout(False)
        Me.TAB_ColorMap.ResumeLayout(False)
        Me._FRM_TabFolder_3.ResumeLayout(False)
        Me._FRM_TabFolder_3.PerformLayout()
        Me.GroupBoxDataOptions.ResumeLayout(False)
        Me.GrpBoxAutoColorMap.ResumeLayout(False)
        Me.FRM_Parameters.ResumeLayout(False)
        Me.FRM_ColorValue.ResumeLayout(False)
        Me.FRM_ColorValue.PerformLayout()
        CType(Me.GRD_ColorMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_MapOptions.ResumeLayout(False)
        Me.TAB_ShowSelected.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me.FRA_ShowJcts.ResumeLayout(False)
        Me.FRA_ShowPipes.ResumeLayout(False)
        Me.TAB_GeneralDisplay.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me.FRM_TextOptions.ResumeLayout(False)
        Me.FRM_Font.ResumeLayout(False)
        Me.FRM_NumberFormat.ResumeLayout(False)
        Me.FRM_NumberFormat.PerformLayout()
        Me.TAB_DisplayParameters.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me.FRM_JctResults.ResumeLayout(False)
        Me.FRM_PipeResults.ResumeLayout(False)
        Me.FRM_FilterParams.ResumeLayout(False)
        CType(Me.TAB_Output, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Output.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
