<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CPViewMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MNU_Main = New System.Windows.Forms.MenuStrip()
        Me.MNU_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_File_New = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_File_Open = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_File_Save = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_File_SaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_File_Sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MNU_File_PrintContent = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_File_ExportOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_File_SaveOutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_File_SaveOutputAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_File_Sep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MNU_File_LastFile0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_File_LastFile1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_File_LastFile2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_File_LastFile3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_File_Sep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MNU_File_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Fluid = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Fluid_SelectPure = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Fluid_CreateMixture = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Fluid_Remove = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Tools = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Tools_Calculate = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Tools_Graph = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Tools_Sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MNU_Tools_OutputControl = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Tools_UnitPrefs = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Help_Contents = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Help_Sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MNU_Help_LatestRelease = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Help_HomePage = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Help_MailSupport = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Help_Support = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Help_SysInfo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Help_Sep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MNU_Help_LicenseManager = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_Help_Sep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MNU_Help_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.TSB_Main = New System.Windows.Forms.ToolStrip()
        Me.TSB_New = New System.Windows.Forms.ToolStripButton()
        Me.TSB_Open = New System.Windows.Forms.ToolStripButton()
        Me.TSB_Save = New System.Windows.Forms.ToolStripButton()
        Me.TSB_Sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_PrintContent = New System.Windows.Forms.ToolStripButton()
        Me.TSB_SaveOutput = New System.Windows.Forms.ToolStripButton()
        Me.TSB_SaveOutputAs = New System.Windows.Forms.ToolStripButton()
        Me.TSB_Sep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_Calculate = New System.Windows.Forms.ToolStripButton()
        Me.TSB_Graph = New System.Windows.Forms.ToolStripButton()
        Me.TSB_Sep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_OutputControl = New System.Windows.Forms.ToolStripButton()
        Me.TSB_UnitPrefs = New System.Windows.Forms.ToolStripButton()
        Me.TSB_Sep4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TSB_Help = New System.Windows.Forms.ToolStripButton()
        Me.CM_MenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CM_MenuStrip_ClearRecentFluids = New System.Windows.Forms.ToolStripMenuItem()
        Me.GBX_Fluid = New System.Windows.Forms.GroupBox()
        Me.BTN_SelectFluid = New System.Windows.Forms.Button()
        Me.BTN_CreateMixture = New System.Windows.Forms.Button()
        Me.BTN_RemoveFluid = New System.Windows.Forms.Button()
        Me.LBL_RecentFluids = New System.Windows.Forms.Label()
        Me.CMB_RecentFluids = New System.Windows.Forms.ComboBox()
        Me.TVW_ProjectFluids = New System.Windows.Forms.TreeView()
        Me.LBL_Alias = New System.Windows.Forms.Label()
        Me.TXT_Alias = New System.Windows.Forms.TextBox()
        Me.BTN_SetAlias = New System.Windows.Forms.Button()
        Me.BTN_ResetAlias = New System.Windows.Forms.Button()
        Me.LBL_WidthTester = New System.Windows.Forms.Label()
        Me.GBX_Input = New System.Windows.Forms.GroupBox()
        Me.OPT_InputMode_Single = New System.Windows.Forms.RadioButton()
        Me.OPT_InputMode_TwoPoints = New System.Windows.Forms.RadioButton()
        Me.OPT_InputMode_Range = New System.Windows.Forms.RadioButton()
        Me.LBL_Property = New System.Windows.Forms.Label()
        Me.LBL_Value1 = New System.Windows.Forms.Label()
        Me.LBL_Value2 = New System.Windows.Forms.Label()
        Me.LBL_Increment = New System.Windows.Forms.Label()
        Me.LBL_Units = New System.Windows.Forms.Label()
        Me.CMB_Property1 = New CodeBase.AFTComboBox()
        Me.TXT_Property1Value1 = New System.Windows.Forms.TextBox()
        Me.TXT_Property1Value2 = New System.Windows.Forms.TextBox()
        Me.TXT_Property1Inc = New System.Windows.Forms.TextBox()
        Me.CMB_Property1Units = New CodeBase.AFTComboBox()
        Me.CMB_Property2 = New CodeBase.AFTComboBox()
        Me.TXT_Property2Value1 = New System.Windows.Forms.TextBox()
        Me.TXT_Property2Value2 = New System.Windows.Forms.TextBox()
        Me.TXT_Property2Inc = New System.Windows.Forms.TextBox()
        Me.CMB_Property2Units = New CodeBase.AFTComboBox()
        Me.BTN_Calculate = New System.Windows.Forms.Button()
        Me.LBL_DemoInfo = New System.Windows.Forms.Label()
        Me.GRD_Output = New System.Windows.Forms.DataGridView()
        Me.MNU_Main.SuspendLayout()
        Me.TSB_Main.SuspendLayout()
        Me.CM_MenuStrip.SuspendLayout()
        Me.GBX_Fluid.SuspendLayout()
        Me.GBX_Input.SuspendLayout()
        CType(Me.GRD_Output, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MNU_Main
        '
        Me.MNU_Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU_File, Me.MNU_Fluid, Me.MNU_Tools, Me.MNU_Help})
        Me.MNU_Main.Location = New System.Drawing.Point(0, 0)
        Me.MNU_Main.Name = "MNU_Main"
        Me.MNU_Main.Size = New System.Drawing.Size(894, 24)
        Me.MNU_Main.TabIndex = 1
        Me.MNU_Main.Text = "MenuStrip"
        '
        'MNU_File
        '
        Me.MNU_File.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU_File_New, Me.MNU_File_Open, Me.MNU_File_Save, Me.MNU_File_SaveAs, Me.MNU_File_Sep1, Me.MNU_File_PrintContent, Me.MNU_File_ExportOutput, Me.MNU_File_SaveOutput, Me.MNU_File_SaveOutputAs, Me.MNU_File_Sep2, Me.MNU_File_LastFile0, Me.MNU_File_LastFile1, Me.MNU_File_LastFile2, Me.MNU_File_LastFile3, Me.MNU_File_Sep3, Me.MNU_File_Exit})
        Me.MNU_File.Name = "MNU_File"
        Me.MNU_File.Size = New System.Drawing.Size(37, 20)
        Me.MNU_File.Text = "&File"
        '
        'MNU_File_New
        '
        Me.MNU_File_New.Image = Global.CodeBase.My.Resources.Resources.NewFile
        Me.MNU_File_New.Name = "MNU_File_New"
        Me.MNU_File_New.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.MNU_File_New.Size = New System.Drawing.Size(220, 22)
        Me.MNU_File_New.Text = "&New"
        '
        'MNU_File_Open
        '
        Me.MNU_File_Open.Image = Global.CodeBase.My.Resources.Resources.Open
        Me.MNU_File_Open.Name = "MNU_File_Open"
        Me.MNU_File_Open.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.MNU_File_Open.Size = New System.Drawing.Size(220, 22)
        Me.MNU_File_Open.Text = "&Open..."
        '
        'MNU_File_Save
        '
        Me.MNU_File_Save.Image = Global.CodeBase.My.Resources.Resources.Save
        Me.MNU_File_Save.Name = "MNU_File_Save"
        Me.MNU_File_Save.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.MNU_File_Save.Size = New System.Drawing.Size(220, 22)
        Me.MNU_File_Save.Text = "&Save"
        '
        'MNU_File_SaveAs
        '
        Me.MNU_File_SaveAs.Image = Global.CodeBase.My.Resources.Resources.SaveAs
        Me.MNU_File_SaveAs.Name = "MNU_File_SaveAs"
        Me.MNU_File_SaveAs.Size = New System.Drawing.Size(220, 22)
        Me.MNU_File_SaveAs.Text = "Save &As..."
        '
        'MNU_File_Sep1
        '
        Me.MNU_File_Sep1.Name = "MNU_File_Sep1"
        Me.MNU_File_Sep1.Size = New System.Drawing.Size(217, 6)
        '
        'MNU_File_PrintContent
        '
        Me.MNU_File_PrintContent.Image = Global.CodeBase.My.Resources.Resources.PrintContent
        Me.MNU_File_PrintContent.Name = "MNU_File_PrintContent"
        Me.MNU_File_PrintContent.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.MNU_File_PrintContent.Size = New System.Drawing.Size(220, 22)
        Me.MNU_File_PrintContent.Text = "&Print Content..."
        Me.MNU_File_PrintContent.Enabled = False
        '
        'MNU_File_ExportOutput
        '
        Me.MNU_File_ExportOutput.Name = "MNU_File_ExportOutput"
        Me.MNU_File_ExportOutput.Size = New System.Drawing.Size(220, 22)
        Me.MNU_File_ExportOutput.Text = "&Export Output..."
        Me.MNU_File_ExportOutput.Enabled = False
        '
        'MNU_File_SaveOutput
        '
        Me.MNU_File_SaveOutput.Image = Global.CodeBase.My.Resources.Resources.SaveOutput
        Me.MNU_File_SaveOutput.Name = "MNU_File_SaveOutput"
        Me.MNU_File_SaveOutput.Size = New System.Drawing.Size(220, 22)
        Me.MNU_File_SaveOutput.Text = "Save O&utput"
        Me.MNU_File_SaveOutput.Enabled = False
        '
        'MNU_File_SaveOutputAs
        '
        Me.MNU_File_SaveOutputAs.Image = Global.CodeBase.My.Resources.Resources.SaveOutputAs
        Me.MNU_File_SaveOutputAs.Name = "MNU_File_SaveOutputAs"
        Me.MNU_File_SaveOutputAs.Size = New System.Drawing.Size(220, 22)
        Me.MNU_File_SaveOutputAs.Text = "Save Output As..."
        Me.MNU_File_SaveOutputAs.Enabled = False
        '
        'MNU_File_Sep2
        '
        Me.MNU_File_Sep2.Name = "MNU_File_Sep2"
        Me.MNU_File_Sep2.Size = New System.Drawing.Size(217, 6)
        '
        'MNU_File_LastFile0
        '
        Me.MNU_File_LastFile0.Name = "MNU_File_LastFile0"
        Me.MNU_File_LastFile0.Size = New System.Drawing.Size(220, 22)
        Me.MNU_File_LastFile0.Text = "&1"
        Me.MNU_File_LastFile0.Visible = False
        '
        'MNU_File_LastFile1
        '
        Me.MNU_File_LastFile1.Name = "MNU_File_LastFile1"
        Me.MNU_File_LastFile1.Size = New System.Drawing.Size(220, 22)
        Me.MNU_File_LastFile1.Text = "&2"
        Me.MNU_File_LastFile1.Visible = False
        '
        'MNU_File_LastFile2
        '
        Me.MNU_File_LastFile2.Name = "MNU_File_LastFile2"
        Me.MNU_File_LastFile2.Size = New System.Drawing.Size(220, 22)
        Me.MNU_File_LastFile2.Text = "&3"
        Me.MNU_File_LastFile2.Visible = False
        '
        'MNU_File_LastFile3
        '
        Me.MNU_File_LastFile3.Name = "MNU_File_LastFile3"
        Me.MNU_File_LastFile3.Size = New System.Drawing.Size(220, 22)
        Me.MNU_File_LastFile3.Text = "&4"
        Me.MNU_File_LastFile3.Visible = False
        '
        'MNU_File_Sep3
        '
        Me.MNU_File_Sep3.Name = "MNU_File_Sep3"
        Me.MNU_File_Sep3.Size = New System.Drawing.Size(217, 6)
        Me.MNU_File_Sep3.Visible = False
        '
        'MNU_File_Exit
        '
        Me.MNU_File_Exit.Name = "MNU_File_Exit"
        Me.MNU_File_Exit.Size = New System.Drawing.Size(220, 22)
        Me.MNU_File_Exit.Text = "E&xit"
        '
        'MNU_Fluid
        '
        Me.MNU_Fluid.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU_Fluid_SelectPure, Me.MNU_Fluid_CreateMixture, Me.MNU_Fluid_Remove})
        Me.MNU_Fluid.Name = "MNU_Fluid"
        Me.MNU_Fluid.Size = New System.Drawing.Size(46, 20)
        Me.MNU_Fluid.Text = "F&luid"
        '
        'MNU_Fluid_SelectPure
        '
        Me.MNU_Fluid_SelectPure.Name = "MNU_Fluid_SelectPure"
        Me.MNU_Fluid_SelectPure.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Fluid_SelectPure.Text = "Select &Pure Fluid..."
        '
        'MNU_Fluid_CreateMixture
        '
        Me.MNU_Fluid_CreateMixture.Name = "MNU_Fluid_CreateMixture"
        Me.MNU_Fluid_CreateMixture.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Fluid_CreateMixture.Text = "Define &Mixture..."
        '
        'MNU_Fluid_Remove
        '
        Me.MNU_Fluid_Remove.Name = "MNU_Fluid_Remove"
        Me.MNU_Fluid_Remove.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Fluid_Remove.Text = "&Remove Fluid"
        '
        'MNU_Tools
        '
        Me.MNU_Tools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU_Tools_Calculate, Me.MNU_Tools_Graph, Me.MNU_Tools_Sep1, Me.MNU_Tools_OutputControl, Me.MNU_Tools_UnitPrefs})
        Me.MNU_Tools.Name = "MNU_Tools"
        Me.MNU_Tools.Size = New System.Drawing.Size(47, 20)
        Me.MNU_Tools.Text = "&Tools"
        '
        'MNU_Tools_Calculate
        '
        Me.MNU_Tools_Calculate.Image = Global.CodeBase.My.Resources.Resources.Calculate
        Me.MNU_Tools_Calculate.Name = "MNU_Tools_Calculate"
        Me.MNU_Tools_Calculate.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.MNU_Tools_Calculate.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Tools_Calculate.Text = "&Calculate"
        Me.MNU_Tools_Calculate.Enabled = False
        '
        'MNU_Tools_Graph
        '
        Me.MNU_Tools_Graph.Image = Global.CodeBase.My.Resources.Resources.CreateGraph
        Me.MNU_Tools_Graph.Name = "MNU_Tools_Graph"
        Me.MNU_Tools_Graph.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Tools_Graph.Text = "&Graph Results..."
        Me.MNU_Tools_Graph.Enabled = False
        '
        'MNU_Tools_Sep1
        '
        Me.MNU_Tools_Sep1.Name = "MNU_Tools_Sep1"
        Me.MNU_Tools_Sep1.Size = New System.Drawing.Size(217, 6)
        '
        'MNU_Tools_OutputControl
        '
        Me.MNU_Tools_OutputControl.Image = Global.CodeBase.My.Resources.Resources.OutputControl
        Me.MNU_Tools_OutputControl.Name = "MNU_Tools_OutputControl"
        Me.MNU_Tools_OutputControl.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Tools_OutputControl.Text = "&Output Control..."
        '
        'MNU_Tools_UnitPrefs
        '
        Me.MNU_Tools_UnitPrefs.Image = Global.CodeBase.My.Resources.Resources.UnitPrefs
        Me.MNU_Tools_UnitPrefs.Name = "MNU_Tools_UnitPrefs"
        Me.MNU_Tools_UnitPrefs.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Tools_UnitPrefs.Text = "&Unit Preferences..."
        '
        'MNU_Help
        '
        Me.MNU_Help.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU_Help_Contents, Me.MNU_Help_Sep1, Me.MNU_Help_LatestRelease, Me.MNU_Help_HomePage, Me.MNU_Help_MailSupport, Me.MNU_Help_Support, Me.MNU_Help_SysInfo, Me.MNU_Help_Sep2, Me.MNU_Help_LicenseManager, Me.MNU_Help_Sep3, Me.MNU_Help_About})
        Me.MNU_Help.Name = "MNU_Help"
        Me.MNU_Help.Size = New System.Drawing.Size(44, 20)
        Me.MNU_Help.Text = "&Help"
        '
        'MNU_Help_Contents
        '
        Me.MNU_Help_Contents.Image = Global.CodeBase.My.Resources.Resources.Contents
        Me.MNU_Help_Contents.Name = "MNU_Help_Contents"
        Me.MNU_Help_Contents.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.MNU_Help_Contents.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Help_Contents.Text = "&Contents"
        '
        'MNU_Help_Sep1
        '
        Me.MNU_Help_Sep1.Name = "MNU_Help_Sep1"
        Me.MNU_Help_Sep1.Size = New System.Drawing.Size(217, 6)
        '
        'MNU_Help_LatestRelease
        '
        Me.MNU_Help_LatestRelease.Name = "MNU_Help_LatestRelease"
        Me.MNU_Help_LatestRelease.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Help_LatestRelease.Text = "&Latest Release..."
        '
        'MNU_Help_HomePage
        '
        Me.MNU_Help_HomePage.Name = "MNU_Help_HomePage"
        Me.MNU_Help_HomePage.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Help_HomePage.Text = "&Home Page..."
        '
        'MNU_Help_MailSupport
        '
        Me.MNU_Help_MailSupport.Name = "MNU_Help_MailSupport"
        Me.MNU_Help_MailSupport.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Help_MailSupport.Text = "&Mail to Support..."
        '
        'MNU_Help_Support
        '
        Me.MNU_Help_Support.Name = "MNU_Help_Support"
        Me.MNU_Help_Support.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Help_Support.Text = "Technical &Support..."
        '
        'MNU_Help_SysInfo
        '
        Me.MNU_Help_SysInfo.Name = "MNU_Help_SysInfo"
        Me.MNU_Help_SysInfo.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Help_SysInfo.Text = "S&ystem Information..."
        '
        'MNU_Help_Sep2
        '
        Me.MNU_Help_Sep2.Name = "MNU_Help_Sep2"
        Me.MNU_Help_Sep2.Size = New System.Drawing.Size(217, 6)
        '
        'MNU_Help_LicenseManager
        '
        Me.MNU_Help_LicenseManager.Name = "MNU_Help_LicenseManager"
        Me.MNU_Help_LicenseManager.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Help_LicenseManager.Text = "License Ma&nager..."
        '
        'MNU_Help_Sep3
        '
        Me.MNU_Help_Sep3.Name = "MNU_Help_Sep3"
        Me.MNU_Help_Sep3.Size = New System.Drawing.Size(217, 6)
        '
        'MNU_Help_About
        '
        Me.MNU_Help_About.Name = "MNU_Help_About"
        Me.MNU_Help_About.Size = New System.Drawing.Size(220, 22)
        Me.MNU_Help_About.Text = "&About..."
        '
        'TSB_Main
        '
        Me.TSB_Main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSB_New, Me.TSB_Open, Me.TSB_Save, Me.TSB_Sep1, Me.TSB_PrintContent, Me.TSB_SaveOutput, Me.TSB_SaveOutputAs, Me.TSB_Sep2, Me.TSB_Calculate, Me.TSB_Graph, Me.TSB_Sep3, Me.TSB_OutputControl, Me.TSB_UnitPrefs, Me.TSB_Sep4, Me.TSB_Help})
        Me.TSB_Main.Location = New System.Drawing.Point(0, 24)
        Me.TSB_Main.Name = "TSB_Main"
        Me.TSB_Main.Size = New System.Drawing.Size(894, 25)
        Me.TSB_Main.TabIndex = 2
        Me.TSB_Main.Text = "ToolStrip"
        '
        'TSB_New
        '
        Me.TSB_New.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_New.Image = Global.CodeBase.My.Resources.Resources.NewFile
        Me.TSB_New.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_New.Name = "TSB_New"
        Me.TSB_New.Size = New System.Drawing.Size(23, 22)
        Me.TSB_New.Text = "New"
        Me.TSB_New.ToolTipText = "New"
        '
        'TSB_Open
        '
        Me.TSB_Open.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_Open.Image = Global.CodeBase.My.Resources.Resources.Open
        Me.TSB_Open.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Open.Name = "TSB_Open"
        Me.TSB_Open.Size = New System.Drawing.Size(23, 22)
        Me.TSB_Open.Text = "Open"
        Me.TSB_Open.ToolTipText = "Open"
        '
        'TSB_Save
        '
        Me.TSB_Save.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_Save.Image = Global.CodeBase.My.Resources.Resources.Save
        Me.TSB_Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Save.Name = "TSB_Save"
        Me.TSB_Save.Size = New System.Drawing.Size(23, 22)
        Me.TSB_Save.Text = "Save"
        Me.TSB_Save.ToolTipText = "Save"
        '
        'TSB_Sep1
        '
        Me.TSB_Sep1.Name = "TSB_Sep1"
        Me.TSB_Sep1.Size = New System.Drawing.Size(6, 25)
        '
        'TSB_PrintContent
        '
        Me.TSB_PrintContent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_PrintContent.Image = Global.CodeBase.My.Resources.Resources.PrintContent
        Me.TSB_PrintContent.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_PrintContent.Name = "TSB_PrintContent"
        Me.TSB_PrintContent.Size = New System.Drawing.Size(23, 22)
        Me.TSB_PrintContent.Text = "Print Content"
        Me.TSB_PrintContent.ToolTipText = "Print Content"
        Me.TSB_PrintContent.Enabled = False
        '
        'TSB_SaveOutput
        '
        Me.TSB_SaveOutput.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_SaveOutput.Image = Global.CodeBase.My.Resources.Resources.SaveOutput
        Me.TSB_SaveOutput.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_SaveOutput.Name = "TSB_SaveOutput"
        Me.TSB_SaveOutput.Size = New System.Drawing.Size(23, 22)
        Me.TSB_SaveOutput.Text = "Save Output"
        Me.TSB_SaveOutput.ToolTipText = "Save Output"
        Me.TSB_SaveOutput.Enabled = False
        '
        'TSB_SaveOutputAs
        '
        Me.TSB_SaveOutputAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_SaveOutputAs.Image = Global.CodeBase.My.Resources.Resources.SaveOutputAs
        Me.TSB_SaveOutputAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_SaveOutputAs.Name = "TSB_SaveOutputAs"
        Me.TSB_SaveOutputAs.Size = New System.Drawing.Size(23, 22)
        Me.TSB_SaveOutputAs.Text = "Save Output As"
        Me.TSB_SaveOutputAs.ToolTipText = "Save Output As"
        Me.TSB_SaveOutputAs.Enabled = False
        '
        'TSB_Sep2
        '
        Me.TSB_Sep2.Name = "TSB_Sep2"
        Me.TSB_Sep2.Size = New System.Drawing.Size(6, 25)
        '
        'TSB_Calculate
        '
        Me.TSB_Calculate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_Calculate.Image = Global.CodeBase.My.Resources.Resources.Calculate
        Me.TSB_Calculate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Calculate.Name = "TSB_Calculate"
        Me.TSB_Calculate.Size = New System.Drawing.Size(23, 22)
        Me.TSB_Calculate.Text = "Calculate"
        Me.TSB_Calculate.ToolTipText = "Calculate"
        Me.TSB_Calculate.Enabled = False
        '
        'TSB_Graph
        '
        Me.TSB_Graph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_Graph.Image = Global.CodeBase.My.Resources.Resources.CreateGraph
        Me.TSB_Graph.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Graph.Name = "TSB_Graph"
        Me.TSB_Graph.Size = New System.Drawing.Size(23, 22)
        Me.TSB_Graph.Text = "Graph Results"
        Me.TSB_Graph.ToolTipText = "Graph Results"
        Me.TSB_Graph.Enabled = False
        '
        'TSB_Sep3
        '
        Me.TSB_Sep3.Name = "TSB_Sep3"
        Me.TSB_Sep3.Size = New System.Drawing.Size(6, 25)
        '
        'TSB_OutputControl
        '
        Me.TSB_OutputControl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_OutputControl.Image = Global.CodeBase.My.Resources.Resources.OutputControl
        Me.TSB_OutputControl.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_OutputControl.Name = "TSB_OutputControl"
        Me.TSB_OutputControl.Size = New System.Drawing.Size(23, 22)
        Me.TSB_OutputControl.Text = "Output Control"
        Me.TSB_OutputControl.ToolTipText = "Output Control"
        '
        'TSB_UnitPrefs
        '
        Me.TSB_UnitPrefs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_UnitPrefs.Image = Global.CodeBase.My.Resources.Resources.UnitPrefs
        Me.TSB_UnitPrefs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_UnitPrefs.Name = "TSB_UnitPrefs"
        Me.TSB_UnitPrefs.Size = New System.Drawing.Size(23, 22)
        Me.TSB_UnitPrefs.Text = "Unit Preferences"
        Me.TSB_UnitPrefs.ToolTipText = "Unit Preferences"
        '
        'TSB_Sep4
        '
        Me.TSB_Sep4.Name = "TSB_Sep4"
        Me.TSB_Sep4.Size = New System.Drawing.Size(6, 25)
        '
        'TSB_Help
        '
        Me.TSB_Help.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSB_Help.Image = Global.CodeBase.My.Resources.Resources.Contents
        Me.TSB_Help.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSB_Help.Name = "TSB_Help"
        Me.TSB_Help.Size = New System.Drawing.Size(23, 22)
        Me.TSB_Help.Text = "Help Contents"
        Me.TSB_Help.ToolTipText = "Help Contents"
        '
        'CM_MenuStrip
        '
        Me.CM_MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CM_MenuStrip_ClearRecentFluids})
        Me.CM_MenuStrip.Name = "CM_MenuStrip"
        Me.CM_MenuStrip.Size = New System.Drawing.Size(181, 26)
        '
        'CM_MenuStrip_ClearRecentFluids
        '
        Me.CM_MenuStrip_ClearRecentFluids.Enabled = False
        Me.CM_MenuStrip_ClearRecentFluids.Name = "CM_MenuStrip_ClearRecentFluids"
        Me.CM_MenuStrip_ClearRecentFluids.Size = New System.Drawing.Size(180, 22)
        Me.CM_MenuStrip_ClearRecentFluids.Text = "Clear Recent Fluids"
        '
        'GBX_Fluid
        '
        Me.GBX_Fluid.Controls.Add(Me.BTN_SelectFluid)
        Me.GBX_Fluid.Controls.Add(Me.BTN_CreateMixture)
        Me.GBX_Fluid.Controls.Add(Me.BTN_RemoveFluid)
        Me.GBX_Fluid.Controls.Add(Me.LBL_RecentFluids)
        Me.GBX_Fluid.Controls.Add(Me.CMB_RecentFluids)
        Me.GBX_Fluid.Controls.Add(Me.TVW_ProjectFluids)
        Me.GBX_Fluid.Controls.Add(Me.LBL_Alias)
        Me.GBX_Fluid.Controls.Add(Me.TXT_Alias)
        Me.GBX_Fluid.Controls.Add(Me.BTN_SetAlias)
        Me.GBX_Fluid.Controls.Add(Me.BTN_ResetAlias)
        Me.GBX_Fluid.Controls.Add(Me.LBL_WidthTester)
        Me.GBX_Fluid.Location = New System.Drawing.Point(8, 56)
        Me.GBX_Fluid.Name = "GBX_Fluid"
        Me.GBX_Fluid.Size = New System.Drawing.Size(330, 300)
        Me.GBX_Fluid.TabIndex = 3
        Me.GBX_Fluid.TabStop = False
        Me.GBX_Fluid.Text = "Fluid"
        '
        'BTN_SelectFluid
        '
        Me.BTN_SelectFluid.Location = New System.Drawing.Point(10, 20)
        Me.BTN_SelectFluid.Name = "BTN_SelectFluid"
        Me.BTN_SelectFluid.Size = New System.Drawing.Size(100, 25)
        Me.BTN_SelectFluid.TabIndex = 4
        Me.BTN_SelectFluid.Text = "Pure Fluid..."
        Me.BTN_SelectFluid.UseVisualStyleBackColor = True
        '
        'BTN_CreateMixture
        '
        Me.BTN_CreateMixture.Location = New System.Drawing.Point(115, 20)
        Me.BTN_CreateMixture.Name = "BTN_CreateMixture"
        Me.BTN_CreateMixture.Size = New System.Drawing.Size(100, 25)
        Me.BTN_CreateMixture.TabIndex = 5
        Me.BTN_CreateMixture.Text = "Mixture..."
        Me.BTN_CreateMixture.UseVisualStyleBackColor = True
        '
        'BTN_RemoveFluid
        '
        Me.BTN_RemoveFluid.Location = New System.Drawing.Point(220, 20)
        Me.BTN_RemoveFluid.Name = "BTN_RemoveFluid"
        Me.BTN_RemoveFluid.Size = New System.Drawing.Size(100, 25)
        Me.BTN_RemoveFluid.TabIndex = 6
        Me.BTN_RemoveFluid.Text = "Remove"
        Me.BTN_RemoveFluid.UseVisualStyleBackColor = True
        '
        'LBL_RecentFluids
        '
        Me.LBL_RecentFluids.AutoSize = True
        Me.LBL_RecentFluids.Location = New System.Drawing.Point(10, 55)
        Me.LBL_RecentFluids.Name = "LBL_RecentFluids"
        Me.LBL_RecentFluids.Size = New System.Drawing.Size(60, 13)
        Me.LBL_RecentFluids.TabIndex = 7
        Me.LBL_RecentFluids.Text = "Recent fluids:"
        '
        'CMB_RecentFluids
        '
        Me.CMB_RecentFluids.ContextMenuStrip = Me.CM_MenuStrip
        Me.CMB_RecentFluids.DropDownHeight = 106
        Me.CMB_RecentFluids.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RecentFluids.FormattingEnabled = True
        Me.CMB_RecentFluids.IntegralHeight = False
        Me.CMB_RecentFluids.Location = New System.Drawing.Point(10, 72)
        Me.CMB_RecentFluids.Name = "CMB_RecentFluids"
        Me.CMB_RecentFluids.Size = New System.Drawing.Size(310, 21)
        Me.CMB_RecentFluids.TabIndex = 8
        '
        'TVW_ProjectFluids
        '
        Me.TVW_ProjectFluids.HideSelection = False
        Me.TVW_ProjectFluids.Location = New System.Drawing.Point(10, 102)
        Me.TVW_ProjectFluids.Name = "TVW_ProjectFluids"
        Me.TVW_ProjectFluids.Size = New System.Drawing.Size(310, 128)
        Me.TVW_ProjectFluids.TabIndex = 9
        '
        'LBL_Alias
        '
        Me.LBL_Alias.AutoSize = True
        Me.LBL_Alias.Enabled = False
        Me.LBL_Alias.Location = New System.Drawing.Point(10, 242)
        Me.LBL_Alias.Name = "LBL_Alias"
        Me.LBL_Alias.Size = New System.Drawing.Size(60, 13)
        Me.LBL_Alias.TabIndex = 10
        Me.LBL_Alias.Text = "Alias:"
        '
        'TXT_Alias
        '
        Me.TXT_Alias.Location = New System.Drawing.Point(50, 239)
        Me.TXT_Alias.Name = "TXT_Alias"
        Me.TXT_Alias.Size = New System.Drawing.Size(150, 20)
        Me.TXT_Alias.TabIndex = 11
        Me.TXT_Alias.Enabled = False
        '
        'BTN_SetAlias
        '
        Me.BTN_SetAlias.Location = New System.Drawing.Point(206, 237)
        Me.BTN_SetAlias.Name = "BTN_SetAlias"
        Me.BTN_SetAlias.Size = New System.Drawing.Size(54, 23)
        Me.BTN_SetAlias.TabIndex = 12
        Me.BTN_SetAlias.Text = "Set"
        Me.BTN_SetAlias.UseVisualStyleBackColor = True
        Me.BTN_SetAlias.Enabled = False
        '
        'BTN_ResetAlias
        '
        Me.BTN_ResetAlias.Location = New System.Drawing.Point(266, 237)
        Me.BTN_ResetAlias.Name = "BTN_ResetAlias"
        Me.BTN_ResetAlias.Size = New System.Drawing.Size(54, 23)
        Me.BTN_ResetAlias.TabIndex = 13
        Me.BTN_ResetAlias.Text = "Reset"
        Me.BTN_ResetAlias.UseVisualStyleBackColor = True
        Me.BTN_ResetAlias.Enabled = False
        '
        'LBL_WidthTester
        '
        Me.LBL_WidthTester.AutoSize = True
        Me.LBL_WidthTester.Location = New System.Drawing.Point(10, 272)
        Me.LBL_WidthTester.Name = "LBL_WidthTester"
        Me.LBL_WidthTester.Size = New System.Drawing.Size(60, 13)
        Me.LBL_WidthTester.TabIndex = 14
        Me.LBL_WidthTester.Text = ""
        Me.LBL_WidthTester.Visible = False
        '
        'GBX_Input
        '
        Me.GBX_Input.Controls.Add(Me.OPT_InputMode_Single)
        Me.GBX_Input.Controls.Add(Me.OPT_InputMode_TwoPoints)
        Me.GBX_Input.Controls.Add(Me.OPT_InputMode_Range)
        Me.GBX_Input.Controls.Add(Me.LBL_Property)
        Me.GBX_Input.Controls.Add(Me.LBL_Value1)
        Me.GBX_Input.Controls.Add(Me.LBL_Value2)
        Me.GBX_Input.Controls.Add(Me.LBL_Increment)
        Me.GBX_Input.Controls.Add(Me.LBL_Units)
        Me.GBX_Input.Controls.Add(Me.CMB_Property1)
        Me.GBX_Input.Controls.Add(Me.TXT_Property1Value1)
        Me.GBX_Input.Controls.Add(Me.TXT_Property1Value2)
        Me.GBX_Input.Controls.Add(Me.TXT_Property1Inc)
        Me.GBX_Input.Controls.Add(Me.CMB_Property1Units)
        Me.GBX_Input.Controls.Add(Me.CMB_Property2)
        Me.GBX_Input.Controls.Add(Me.TXT_Property2Value1)
        Me.GBX_Input.Controls.Add(Me.TXT_Property2Value2)
        Me.GBX_Input.Controls.Add(Me.TXT_Property2Inc)
        Me.GBX_Input.Controls.Add(Me.CMB_Property2Units)
        Me.GBX_Input.Controls.Add(Me.BTN_Calculate)
        Me.GBX_Input.Controls.Add(Me.LBL_DemoInfo)
        Me.GBX_Input.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBX_Input.Location = New System.Drawing.Point(346, 56)
        Me.GBX_Input.Name = "GBX_Input"
        Me.GBX_Input.Size = New System.Drawing.Size(540, 300)
        Me.GBX_Input.TabIndex = 15
        Me.GBX_Input.TabStop = False
        Me.GBX_Input.Text = "Input Properties"
        '
        'OPT_InputMode_Single
        '
        Me.OPT_InputMode_Single.AutoSize = True
        Me.OPT_InputMode_Single.Checked = True
        Me.OPT_InputMode_Single.Location = New System.Drawing.Point(10, 22)
        Me.OPT_InputMode_Single.Name = "OPT_InputMode_Single"
        Me.OPT_InputMode_Single.Size = New System.Drawing.Size(85, 17)
        Me.OPT_InputMode_Single.TabIndex = 16
        Me.OPT_InputMode_Single.TabStop = True
        Me.OPT_InputMode_Single.Text = "Single point"
        Me.OPT_InputMode_Single.UseVisualStyleBackColor = True
        '
        'OPT_InputMode_TwoPoints
        '
        Me.OPT_InputMode_TwoPoints.AutoSize = True
        Me.OPT_InputMode_TwoPoints.Location = New System.Drawing.Point(130, 22)
        Me.OPT_InputMode_TwoPoints.Name = "OPT_InputMode_TwoPoints"
        Me.OPT_InputMode_TwoPoints.Size = New System.Drawing.Size(85, 17)
        Me.OPT_InputMode_TwoPoints.TabIndex = 17
        Me.OPT_InputMode_TwoPoints.Text = "Two points"
        Me.OPT_InputMode_TwoPoints.UseVisualStyleBackColor = True
        '
        'OPT_InputMode_Range
        '
        Me.OPT_InputMode_Range.AutoSize = True
        Me.OPT_InputMode_Range.Location = New System.Drawing.Point(250, 22)
        Me.OPT_InputMode_Range.Name = "OPT_InputMode_Range"
        Me.OPT_InputMode_Range.Size = New System.Drawing.Size(85, 17)
        Me.OPT_InputMode_Range.TabIndex = 18
        Me.OPT_InputMode_Range.Text = "Range"
        Me.OPT_InputMode_Range.UseVisualStyleBackColor = True
        '
        'LBL_Property
        '
        Me.LBL_Property.AutoSize = True
        Me.LBL_Property.Location = New System.Drawing.Point(10, 54)
        Me.LBL_Property.Name = "LBL_Property"
        Me.LBL_Property.Size = New System.Drawing.Size(60, 13)
        Me.LBL_Property.TabIndex = 19
        Me.LBL_Property.Text = "Property"
        '
        'LBL_Value1
        '
        Me.LBL_Value1.AutoSize = True
        Me.LBL_Value1.Location = New System.Drawing.Point(180, 54)
        Me.LBL_Value1.Name = "LBL_Value1"
        Me.LBL_Value1.Size = New System.Drawing.Size(60, 13)
        Me.LBL_Value1.TabIndex = 20
        Me.LBL_Value1.Text = "Value"
        '
        'LBL_Value2
        '
        Me.LBL_Value2.AutoSize = True
        Me.LBL_Value2.Location = New System.Drawing.Point(260, 54)
        Me.LBL_Value2.Name = "LBL_Value2"
        Me.LBL_Value2.Size = New System.Drawing.Size(60, 13)
        Me.LBL_Value2.TabIndex = 21
        Me.LBL_Value2.Text = "Point 2"
        '
        'LBL_Increment
        '
        Me.LBL_Increment.AutoSize = True
        Me.LBL_Increment.Location = New System.Drawing.Point(340, 54)
        Me.LBL_Increment.Name = "LBL_Increment"
        Me.LBL_Increment.Size = New System.Drawing.Size(60, 13)
        Me.LBL_Increment.TabIndex = 22
        Me.LBL_Increment.Text = "Increment"
        '
        'LBL_Units
        '
        Me.LBL_Units.AutoSize = True
        Me.LBL_Units.Location = New System.Drawing.Point(420, 54)
        Me.LBL_Units.Name = "LBL_Units"
        Me.LBL_Units.Size = New System.Drawing.Size(60, 13)
        Me.LBL_Units.TabIndex = 23
        Me.LBL_Units.Text = "Units"
        '
        'CMB_Property1
        '
        Me.CMB_Property1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Property1.FormattingEnabled = True
        Me.CMB_Property1.Location = New System.Drawing.Point(10, 72)
        Me.CMB_Property1.Name = "CMB_Property1"
        Me.CMB_Property1.Size = New System.Drawing.Size(165, 21)
        Me.CMB_Property1.TabIndex = 24
        '
        'TXT_Property1Value1
        '
        Me.TXT_Property1Value1.Location = New System.Drawing.Point(180, 72)
        Me.TXT_Property1Value1.Name = "TXT_Property1Value1"
        Me.TXT_Property1Value1.Size = New System.Drawing.Size(75, 20)
        Me.TXT_Property1Value1.TabIndex = 25
        '
        'TXT_Property1Value2
        '
        Me.TXT_Property1Value2.Location = New System.Drawing.Point(260, 72)
        Me.TXT_Property1Value2.Name = "TXT_Property1Value2"
        Me.TXT_Property1Value2.Size = New System.Drawing.Size(75, 20)
        Me.TXT_Property1Value2.TabIndex = 26
        '
        'TXT_Property1Inc
        '
        Me.TXT_Property1Inc.Location = New System.Drawing.Point(340, 72)
        Me.TXT_Property1Inc.Name = "TXT_Property1Inc"
        Me.TXT_Property1Inc.Size = New System.Drawing.Size(75, 20)
        Me.TXT_Property1Inc.TabIndex = 27
        '
        'CMB_Property1Units
        '
        Me.CMB_Property1Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Property1Units.FormattingEnabled = True
        Me.CMB_Property1Units.Location = New System.Drawing.Point(420, 72)
        Me.CMB_Property1Units.Name = "CMB_Property1Units"
        Me.CMB_Property1Units.Size = New System.Drawing.Size(110, 21)
        Me.CMB_Property1Units.TabIndex = 28
        '
        'CMB_Property2
        '
        Me.CMB_Property2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Property2.FormattingEnabled = True
        Me.CMB_Property2.Location = New System.Drawing.Point(10, 102)
        Me.CMB_Property2.Name = "CMB_Property2"
        Me.CMB_Property2.Size = New System.Drawing.Size(165, 21)
        Me.CMB_Property2.TabIndex = 29
        '
        'TXT_Property2Value1
        '
        Me.TXT_Property2Value1.Location = New System.Drawing.Point(180, 102)
        Me.TXT_Property2Value1.Name = "TXT_Property2Value1"
        Me.TXT_Property2Value1.Size = New System.Drawing.Size(75, 20)
        Me.TXT_Property2Value1.TabIndex = 30
        '
        'TXT_Property2Value2
        '
        Me.TXT_Property2Value2.Location = New System.Drawing.Point(260, 102)
        Me.TXT_Property2Value2.Name = "TXT_Property2Value2"
        Me.TXT_Property2Value2.Size = New System.Drawing.Size(75, 20)
        Me.TXT_Property2Value2.TabIndex = 31
        '
        'TXT_Property2Inc
        '
        Me.TXT_Property2Inc.Location = New System.Drawing.Point(340, 102)
        Me.TXT_Property2Inc.Name = "TXT_Property2Inc"
        Me.TXT_Property2Inc.Size = New System.Drawing.Size(75, 20)
        Me.TXT_Property2Inc.TabIndex = 32
        '
        'CMB_Property2Units
        '
        Me.CMB_Property2Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Property2Units.FormattingEnabled = True
        Me.CMB_Property2Units.Location = New System.Drawing.Point(420, 102)
        Me.CMB_Property2Units.Name = "CMB_Property2Units"
        Me.CMB_Property2Units.Size = New System.Drawing.Size(110, 21)
        Me.CMB_Property2Units.TabIndex = 33
        '
        'BTN_Calculate
        '
        Me.BTN_Calculate.Location = New System.Drawing.Point(10, 140)
        Me.BTN_Calculate.Name = "BTN_Calculate"
        Me.BTN_Calculate.Size = New System.Drawing.Size(100, 30)
        Me.BTN_Calculate.TabIndex = 34
        Me.BTN_Calculate.Text = "Calculate"
        Me.BTN_Calculate.UseVisualStyleBackColor = True
        Me.BTN_Calculate.Enabled = False
        '
        'LBL_DemoInfo
        '
        Me.LBL_DemoInfo.AutoSize = True
        Me.LBL_DemoInfo.ForeColor = System.Drawing.Color.Red
        Me.LBL_DemoInfo.Location = New System.Drawing.Point(10, 182)
        Me.LBL_DemoInfo.Name = "LBL_DemoInfo"
        Me.LBL_DemoInfo.Size = New System.Drawing.Size(60, 13)
        Me.LBL_DemoInfo.TabIndex = 35
        Me.LBL_DemoInfo.Text = ""
        Me.LBL_DemoInfo.Visible = False
        '
        'GRD_Output
        '
        Me.GRD_Output.AllowUserToAddRows = False
        Me.GRD_Output.AllowUserToDeleteRows = False
        Me.GRD_Output.AllowUserToResizeRows = False
        Me.GRD_Output.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GRD_Output.BackgroundColor = System.Drawing.SystemColors.Window
        Me.GRD_Output.ColumnHeadersVisible = False
        Me.GRD_Output.Location = New System.Drawing.Point(8, 364)
        Me.GRD_Output.Name = "GRD_Output"
        Me.GRD_Output.ReadOnly = True
        Me.GRD_Output.RowHeadersVisible = False
        Me.GRD_Output.Size = New System.Drawing.Size(878, 290)
        Me.GRD_Output.TabIndex = 36
        '
        'CPViewMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(894, 662)
        Me.Controls.Add(Me.GRD_Output)
        Me.Controls.Add(Me.GBX_Input)
        Me.Controls.Add(Me.GBX_Fluid)
        Me.Controls.Add(Me.TSB_Main)
        Me.Controls.Add(Me.MNU_Main)
        Me.Icon = Global.CodeBase.My.Resources.Resources.ChempakIcon_ICO
        Me.MainMenuStrip = Me.MNU_Main
        Me.MinimumSize = New System.Drawing.Size(910, 500)
        Me.Name = "CPViewMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chempak Viewer"
        CType(Me.GRD_Output, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBX_Input.ResumeLayout(False)
        Me.GBX_Input.PerformLayout()
        Me.GBX_Fluid.ResumeLayout(False)
        Me.GBX_Fluid.PerformLayout()
        Me.CM_MenuStrip.ResumeLayout(False)
        Me.TSB_Main.ResumeLayout(False)
        Me.TSB_Main.PerformLayout()
        Me.MNU_Main.ResumeLayout(False)
        Me.MNU_Main.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MNU_Main As System.Windows.Forms.MenuStrip
    Friend WithEvents MNU_File As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_File_New As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_File_Open As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_File_Save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_File_SaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_File_Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MNU_File_PrintContent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_File_ExportOutput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_File_SaveOutput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_File_SaveOutputAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_File_Sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MNU_File_LastFile0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_File_LastFile1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_File_LastFile2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_File_LastFile3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_File_Sep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MNU_File_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Fluid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Fluid_SelectPure As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Fluid_CreateMixture As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Fluid_Remove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Tools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Tools_Calculate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Tools_Graph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Tools_Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MNU_Tools_OutputControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Tools_UnitPrefs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Help_Contents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Help_Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MNU_Help_LatestRelease As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Help_HomePage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Help_MailSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Help_Support As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Help_SysInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Help_Sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MNU_Help_LicenseManager As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_Help_Sep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MNU_Help_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSB_Main As System.Windows.Forms.ToolStrip
    Friend WithEvents TSB_New As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_Open As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_Save As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSB_PrintContent As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_SaveOutput As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_SaveOutputAs As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_Sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSB_Calculate As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_Graph As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_Sep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSB_OutputControl As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_UnitPrefs As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSB_Sep4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TSB_Help As System.Windows.Forms.ToolStripButton
    Friend WithEvents CM_MenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CM_MenuStrip_ClearRecentFluids As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GBX_Fluid As System.Windows.Forms.GroupBox
    Friend WithEvents BTN_SelectFluid As System.Windows.Forms.Button
    Friend WithEvents BTN_CreateMixture As System.Windows.Forms.Button
    Friend WithEvents BTN_RemoveFluid As System.Windows.Forms.Button
    Friend WithEvents LBL_RecentFluids As System.Windows.Forms.Label
    Friend WithEvents CMB_RecentFluids As System.Windows.Forms.ComboBox
    Friend WithEvents TVW_ProjectFluids As System.Windows.Forms.TreeView
    Friend WithEvents LBL_Alias As System.Windows.Forms.Label
    Friend WithEvents TXT_Alias As System.Windows.Forms.TextBox
    Friend WithEvents BTN_SetAlias As System.Windows.Forms.Button
    Friend WithEvents BTN_ResetAlias As System.Windows.Forms.Button
    Friend WithEvents LBL_WidthTester As System.Windows.Forms.Label
    Friend WithEvents GBX_Input As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_InputMode_Single As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_InputMode_TwoPoints As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_InputMode_Range As System.Windows.Forms.RadioButton
    Friend WithEvents LBL_Property As System.Windows.Forms.Label
    Friend WithEvents LBL_Value1 As System.Windows.Forms.Label
    Friend WithEvents LBL_Value2 As System.Windows.Forms.Label
    Friend WithEvents LBL_Increment As System.Windows.Forms.Label
    Friend WithEvents LBL_Units As System.Windows.Forms.Label
    Friend WithEvents CMB_Property1 As AFTComboBox
    Friend WithEvents TXT_Property1Value1 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Property1Value2 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Property1Inc As System.Windows.Forms.TextBox
    Friend WithEvents CMB_Property1Units As AFTComboBox
    Friend WithEvents CMB_Property2 As AFTComboBox
    Friend WithEvents TXT_Property2Value1 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Property2Value2 As System.Windows.Forms.TextBox
    Friend WithEvents TXT_Property2Inc As System.Windows.Forms.TextBox
    Friend WithEvents CMB_Property2Units As AFTComboBox
    Friend WithEvents BTN_Calculate As System.Windows.Forms.Button
    Friend WithEvents LBL_DemoInfo As System.Windows.Forms.Label
    Friend WithEvents GRD_Output As System.Windows.Forms.DataGridView
End Class
