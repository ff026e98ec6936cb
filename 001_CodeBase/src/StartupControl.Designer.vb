Partial Class StartupControl
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StartupControl))
        Me.PNL_Actions = New CodeBase.AFTPanel()
        Me.LBL_StudentVersion = New System.Windows.Forms.Label()
        Me.BTN_BuildModel = New System.Windows.Forms.Button()
        Me.PNL_OpenModelContainer = New System.Windows.Forms.Panel()
        Me.PNL_OpenModelBanner = New CodeBase.AFTPanel()
        Me.PNL_OpenModel = New CodeBase.AFTPanel()
        Me.LLBL_File5 = New System.Windows.Forms.LinkLabel()
        Me.LLBL_File4 = New System.Windows.Forms.LinkLabel()
        Me.BTN_ShowExamples = New System.Windows.Forms.Button()
        Me.BTN_BrowseToFile = New System.Windows.Forms.Button()
        Me.LBL_OtherFilesHeader = New System.Windows.Forms.Label()
        Me.LLBL_File3 = New System.Windows.Forms.LinkLabel()
        Me.LLBL_File2 = New System.Windows.Forms.LinkLabel()
        Me.LBL_MyFilesHeader = New System.Windows.Forms.Label()
        Me.LLBL_File1 = New System.Windows.Forms.LinkLabel()
        Me.BTN_GoToWorkspace = New System.Windows.Forms.Button()
        Me.CHK_DontShowAgain = New System.Windows.Forms.CheckBox()
        Me.PNL_GettingStartedContainer = New System.Windows.Forms.Panel()
        Me.PNL_GettingStartedBanner = New CodeBase.AFTPanel()
        Me.PNL_GettingStarted = New CodeBase.AFTPanel()
        Me.LLBL_Subscriptions = New System.Windows.Forms.LinkLabel()
        Me.LBL_ExampleHelpSI = New System.Windows.Forms.LinkLabel()
        Me.LLBL_ExampleHelpEnglish = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LBL_OpenHelpFile = New System.Windows.Forms.Label()
        Me.LLBL_AppHelpFileEng = New System.Windows.Forms.LinkLabel()
        Me.LBL_QSVideo = New System.Windows.Forms.Label()
        Me.LBL_QuickStartGuide = New System.Windows.Forms.Label()
        Me.LBL_VideoHeader = New System.Windows.Forms.Label()
        Me.LBL_HelpFilesHeader = New System.Windows.Forms.Label()
        Me.LBL_VerAndDate = New System.Windows.Forms.Label()
        Me.LBL_CurrentlyUsing = New System.Windows.Forms.Label()
        Me.LLBL_QSVideoSI = New System.Windows.Forms.LinkLabel()
        Me.LLBL_QSVideoEnglish = New System.Windows.Forms.LinkLabel()
        Me.LLBL_QuickStartSI = New System.Windows.Forms.LinkLabel()
        Me.LLBL_LatestRelease = New System.Windows.Forms.LinkLabel()
        Me.LLBL_OnlineTutorials = New System.Windows.Forms.LinkLabel()
        Me.LBL_QuickStartHeader = New System.Windows.Forms.Label()
        Me.LLBL_QuickStartEnglish = New System.Windows.Forms.LinkLabel()
        Me.LBL_UserSetupHeader = New System.Windows.Forms.Label()
        Me.LLBL_CustomSetup = New System.Windows.Forms.LinkLabel()
        Me.PNL_FastTrackContainer = New System.Windows.Forms.Panel()
        Me.PNL_FastTrackBanner = New CodeBase.AFTPanel()
        Me.PNL_FastTrack = New CodeBase.AFTPanel()
        Me.LBL_PFA = New System.Windows.Forms.Label()
        Me.CHK_PFA = New System.Windows.Forms.CheckBox()
        Me.LBL_ANS = New System.Windows.Forms.Label()
        Me.CHK_ANS = New System.Windows.Forms.CheckBox()
        Me.LBL_APS = New System.Windows.Forms.Label()
        Me.CHK_APS = New System.Windows.Forms.CheckBox()
        Me.LBL_SSL = New System.Windows.Forms.Label()
        Me.LBL_GSC = New System.Windows.Forms.Label()
        Me.LBL_XTS = New System.Windows.Forms.Label()
        Me.CMB_RecentFluids = New CodeBase.AFTComboBox()
        Me.CMB_TemperatureUnits = New CodeBase.AFTComboBox()
        Me.OPT_NoFluid = New System.Windows.Forms.RadioButton()
        Me.CHK_SetDefaultUnits = New System.Windows.Forms.CheckBox()
        Me.CHK_SSL = New System.Windows.Forms.CheckBox()
        Me.CHK_GSC = New System.Windows.Forms.CheckBox()
        Me.CHK_XTS = New System.Windows.Forms.CheckBox()
        Me.LBL_ModulesHeader = New System.Windows.Forms.Label()
        Me.TXT_Temperature = New System.Windows.Forms.TextBox()
        Me.CHK_HeatTransfer = New System.Windows.Forms.CheckBox()
        Me.OPT_Water = New System.Windows.Forms.RadioButton()
        Me.OPT_RecentFluid = New System.Windows.Forms.RadioButton()
        Me.LBL_FluidTemperature = New System.Windows.Forms.Label()
        Me.FRM_Units = New System.Windows.Forms.GroupBox()
        Me.OPT_UnitSystem_BothMetric = New System.Windows.Forms.RadioButton()
        Me.OPT_UnitSystem_BothUS = New System.Windows.Forms.RadioButton()
        Me.OPT_UnitSystem_Metric = New System.Windows.Forms.RadioButton()
        Me.OPT_UnitSystem_US = New System.Windows.Forms.RadioButton()
        Me.LBL_WorkingFluidHeader = New System.Windows.Forms.Label()
        Me.LBL_UnitsHeader = New System.Windows.Forms.Label()
        Me.PNL_Banner = New CodeBase.AFTPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PNL_Actions.SuspendLayout()
        Me.PNL_OpenModelContainer.SuspendLayout()
        Me.PNL_OpenModel.SuspendLayout()
        Me.PNL_GettingStartedContainer.SuspendLayout()
        Me.PNL_GettingStarted.SuspendLayout()
        Me.PNL_FastTrackContainer.SuspendLayout()
        Me.PNL_FastTrack.SuspendLayout()
        Me.FRM_Units.SuspendLayout()
        Me.PNL_Banner.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PNL_Actions
        '
        Me.PNL_Actions.BorderColorDark = System.Drawing.Color.Black
        Me.PNL_Actions.BorderColorLight = System.Drawing.Color.Black
        Me.PNL_Actions.BorderColorShowDarkOnly = True
        Me.PNL_Actions.BorderShowBottom = False
        Me.PNL_Actions.BorderShowLeft = False
        Me.PNL_Actions.BorderShowRight = False
        Me.PNL_Actions.BorderShowTop = False
        Me.PNL_Actions.Caption = ""
        Me.PNL_Actions.Controls.Add(Me.LBL_StudentVersion)
        Me.PNL_Actions.Controls.Add(Me.BTN_BuildModel)
        Me.PNL_Actions.Controls.Add(Me.PNL_OpenModelContainer)
        Me.PNL_Actions.Controls.Add(Me.BTN_GoToWorkspace)
        Me.PNL_Actions.Controls.Add(Me.CHK_DontShowAgain)
        Me.PNL_Actions.Controls.Add(Me.PNL_GettingStartedContainer)
        Me.PNL_Actions.Controls.Add(Me.PNL_FastTrackContainer)
        Me.PNL_Actions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_Actions.GradientAngle = 90.0!
        Me.PNL_Actions.GradientButtonHoverDark = System.Drawing.SystemColors.Window
        Me.PNL_Actions.GradientButtonHoverLight = System.Drawing.SystemColors.Window
        Me.PNL_Actions.GradientButtonNormalDark = System.Drawing.SystemColors.Window
        Me.PNL_Actions.GradientButtonNormalLight = System.Drawing.SystemColors.Window
        Me.PNL_Actions.Location = New System.Drawing.Point(0, 75)
        Me.PNL_Actions.Name = "PNL_Actions"
        Me.PNL_Actions.Size = New System.Drawing.Size(1018, 665)
        Me.PNL_Actions.TabIndex = 0
        Me.PNL_Actions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL_StudentVersion
        '
        Me.LBL_StudentVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.LBL_StudentVersion.ForeColor = System.Drawing.Color.Red
        Me.LBL_StudentVersion.Location = New System.Drawing.Point(312, 625)
        Me.LBL_StudentVersion.Name = "LBL_StudentVersion"
        Me.LBL_StudentVersion.Size = New System.Drawing.Size(396, 29)
        Me.LBL_StudentVersion.TabIndex = 16
        Me.LBL_StudentVersion.Text = "NOT FOR COMMERCIAL USE"
        Me.LBL_StudentVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LBL_StudentVersion.Visible = False
        '
        'BTN_BuildModel
        '
        Me.BTN_BuildModel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_BuildModel.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_BuildModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_BuildModel.Location = New System.Drawing.Point(420, 556)
        Me.BTN_BuildModel.Name = "BTN_BuildModel"
        Me.BTN_BuildModel.Size = New System.Drawing.Size(193, 52)
        Me.BTN_BuildModel.TabIndex = 0
        Me.BTN_BuildModel.Text = "Start Building Model"
        Me.BTN_BuildModel.UseVisualStyleBackColor = False
        '
        'PNL_OpenModelContainer
        '
        Me.PNL_OpenModelContainer.Controls.Add(Me.PNL_OpenModelBanner)
        Me.PNL_OpenModelContainer.Controls.Add(Me.PNL_OpenModel)
        Me.PNL_OpenModelContainer.Location = New System.Drawing.Point(18, 17)
        Me.PNL_OpenModelContainer.Name = "PNL_OpenModelContainer"
        Me.PNL_OpenModelContainer.Size = New System.Drawing.Size(276, 600)
        Me.PNL_OpenModelContainer.TabIndex = 15
        '
        'PNL_OpenModelBanner
        '
        Me.PNL_OpenModelBanner.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_OpenModelBanner.BorderColorLight = System.Drawing.SystemColors.Window
        Me.PNL_OpenModelBanner.Caption = "OPEN A MODEL"
        Me.PNL_OpenModelBanner.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_OpenModelBanner.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PNL_OpenModelBanner.ForeColor = System.Drawing.Color.White
        Me.PNL_OpenModelBanner.GradientAngle = 90.0!
        Me.PNL_OpenModelBanner.GradientButtonHoverDark = System.Drawing.SystemColors.HotTrack
        Me.PNL_OpenModelBanner.GradientButtonHoverLight = System.Drawing.SystemColors.ControlDarkDark
        Me.PNL_OpenModelBanner.GradientButtonNormalDark = System.Drawing.SystemColors.HotTrack
        Me.PNL_OpenModelBanner.GradientButtonNormalLight = System.Drawing.SystemColors.ControlDarkDark
        Me.PNL_OpenModelBanner.Location = New System.Drawing.Point(0, 0)
        Me.PNL_OpenModelBanner.Name = "PNL_OpenModelBanner"
        Me.PNL_OpenModelBanner.Size = New System.Drawing.Size(276, 39)
        Me.PNL_OpenModelBanner.TabIndex = 1
        Me.PNL_OpenModelBanner.Text = "OPEN A MODEL"
        Me.PNL_OpenModelBanner.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PNL_OpenModel
        '
        Me.PNL_OpenModel.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_OpenModel.BorderColorLight = System.Drawing.Color.Empty
        Me.PNL_OpenModel.Caption = ""
        Me.PNL_OpenModel.Controls.Add(Me.LLBL_File5)
        Me.PNL_OpenModel.Controls.Add(Me.LLBL_File4)
        Me.PNL_OpenModel.Controls.Add(Me.BTN_ShowExamples)
        Me.PNL_OpenModel.Controls.Add(Me.BTN_BrowseToFile)
        Me.PNL_OpenModel.Controls.Add(Me.LBL_OtherFilesHeader)
        Me.PNL_OpenModel.Controls.Add(Me.LLBL_File3)
        Me.PNL_OpenModel.Controls.Add(Me.LLBL_File2)
        Me.PNL_OpenModel.Controls.Add(Me.LBL_MyFilesHeader)
        Me.PNL_OpenModel.Controls.Add(Me.LLBL_File1)
        Me.PNL_OpenModel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_OpenModel.ForeColor = System.Drawing.Color.White
        Me.PNL_OpenModel.GradientAngle = 90.0!
        Me.PNL_OpenModel.GradientButtonHoverDark = System.Drawing.SystemColors.Info
        Me.PNL_OpenModel.GradientButtonHoverLight = System.Drawing.SystemColors.Info
        Me.PNL_OpenModel.GradientButtonNormalDark = System.Drawing.SystemColors.Window
        Me.PNL_OpenModel.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.PNL_OpenModel.Location = New System.Drawing.Point(0, 0)
        Me.PNL_OpenModel.Name = "PNL_OpenModel"
        Me.PNL_OpenModel.Size = New System.Drawing.Size(276, 600)
        Me.PNL_OpenModel.TabIndex = 1
        Me.PNL_OpenModel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LLBL_File5
        '
        Me.LLBL_File5.AutoEllipsis = True
        Me.LLBL_File5.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_File5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_File5.ForeColor = System.Drawing.Color.Black
        Me.LLBL_File5.Location = New System.Drawing.Point(27, 328)
        Me.LLBL_File5.Name = "LLBL_File5"
        Me.LLBL_File5.Size = New System.Drawing.Size(216, 39)
        Me.LLBL_File5.TabIndex = 9
        Me.LLBL_File5.TabStop = True
        Me.LLBL_File5.Text = "C:\RENVEVIA Products\RENVEVIA Fathom 8.0\My Files\Cooling Ssytem.fth"
        Me.LLBL_File5.Visible = False
        '
        'LLBL_File4
        '
        Me.LLBL_File4.AutoEllipsis = True
        Me.LLBL_File4.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_File4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_File4.ForeColor = System.Drawing.Color.Black
        Me.LLBL_File4.Location = New System.Drawing.Point(27, 269)
        Me.LLBL_File4.Name = "LLBL_File4"
        Me.LLBL_File4.Size = New System.Drawing.Size(216, 39)
        Me.LLBL_File4.TabIndex = 8
        Me.LLBL_File4.TabStop = True
        Me.LLBL_File4.Text = "\\fileserver.example\Shared Projects\Large Model.fth"
        Me.LLBL_File4.Visible = False
        '
        'BTN_ShowExamples
        '
        Me.BTN_ShowExamples.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_ShowExamples.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_ShowExamples.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowExamples.Location = New System.Drawing.Point(42, 509)
        Me.BTN_ShowExamples.Name = "BTN_ShowExamples"
        Me.BTN_ShowExamples.Size = New System.Drawing.Size(193, 38)
        Me.BTN_ShowExamples.TabIndex = 7
        Me.BTN_ShowExamples.Text = "Browse to Examples..."
        Me.BTN_ShowExamples.UseVisualStyleBackColor = False
        '
        'BTN_BrowseToFile
        '
        Me.BTN_BrowseToFile.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_BrowseToFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_BrowseToFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_BrowseToFile.Location = New System.Drawing.Point(42, 443)
        Me.BTN_BrowseToFile.Name = "BTN_BrowseToFile"
        Me.BTN_BrowseToFile.Size = New System.Drawing.Size(193, 38)
        Me.BTN_BrowseToFile.TabIndex = 6
        Me.BTN_BrowseToFile.Text = "Browse to a File..."
        Me.BTN_BrowseToFile.UseVisualStyleBackColor = False
        '
        'LBL_OtherFilesHeader
        '
        Me.LBL_OtherFilesHeader.BackColor = System.Drawing.Color.Black
        Me.LBL_OtherFilesHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_OtherFilesHeader.Location = New System.Drawing.Point(15, 393)
        Me.LBL_OtherFilesHeader.Name = "LBL_OtherFilesHeader"
        Me.LBL_OtherFilesHeader.Size = New System.Drawing.Size(241, 23)
        Me.LBL_OtherFilesHeader.TabIndex = 5
        Me.LBL_OtherFilesHeader.Text = "  Other Files"
        Me.LBL_OtherFilesHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LLBL_File3
        '
        Me.LLBL_File3.AutoEllipsis = True
        Me.LLBL_File3.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_File3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_File3.ForeColor = System.Drawing.Color.Black
        Me.LLBL_File3.Location = New System.Drawing.Point(27, 215)
        Me.LLBL_File3.Name = "LLBL_File3"
        Me.LLBL_File3.Size = New System.Drawing.Size(216, 39)
        Me.LLBL_File3.TabIndex = 4
        Me.LLBL_File3.TabStop = True
        Me.LLBL_File3.Text = "D:\Fathom Data\Pump System.fth"
        Me.LLBL_File3.Visible = False
        '
        'LLBL_File2
        '
        Me.LLBL_File2.AutoEllipsis = True
        Me.LLBL_File2.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_File2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_File2.ForeColor = System.Drawing.Color.Black
        Me.LLBL_File2.Location = New System.Drawing.Point(27, 155)
        Me.LLBL_File2.Name = "LLBL_File2"
        Me.LLBL_File2.Size = New System.Drawing.Size(216, 39)
        Me.LLBL_File2.TabIndex = 3
        Me.LLBL_File2.TabStop = True
        Me.LLBL_File2.Text = "C:\RENVEVIA Products\RENVEVIA Fathom 8.0\My Files\Control Valve.fth"
        Me.LLBL_File2.Visible = False
        '
        'LBL_MyFilesHeader
        '
        Me.LBL_MyFilesHeader.BackColor = System.Drawing.Color.Black
        Me.LBL_MyFilesHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_MyFilesHeader.Location = New System.Drawing.Point(15, 55)
        Me.LBL_MyFilesHeader.Name = "LBL_MyFilesHeader"
        Me.LBL_MyFilesHeader.Size = New System.Drawing.Size(241, 23)
        Me.LBL_MyFilesHeader.TabIndex = 0
        Me.LBL_MyFilesHeader.Text = "  My Files"
        Me.LBL_MyFilesHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LLBL_File1
        '
        Me.LLBL_File1.AutoEllipsis = True
        Me.LLBL_File1.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_File1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_File1.ForeColor = System.Drawing.Color.Black
        Me.LLBL_File1.LinkColor = System.Drawing.Color.Black
        Me.LLBL_File1.Location = New System.Drawing.Point(27, 96)
        Me.LLBL_File1.Name = "LLBL_File1"
        Me.LLBL_File1.Size = New System.Drawing.Size(216, 39)
        Me.LLBL_File1.TabIndex = 1
        Me.LLBL_File1.TabStop = True
        Me.LLBL_File1.Text = "C:\RENVEVIA Products\fsfsdfs\sfsdf\\long name break\RENVEVIA Fathom 8.0\My Files\Test1.fth"
        Me.LLBL_File1.Visible = False
        Me.LLBL_File1.VisitedLinkColor = System.Drawing.Color.Black
        '
        'BTN_GoToWorkspace
        '
        Me.BTN_GoToWorkspace.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_GoToWorkspace.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_GoToWorkspace.Location = New System.Drawing.Point(779, 623)
        Me.BTN_GoToWorkspace.Name = "BTN_GoToWorkspace"
        Me.BTN_GoToWorkspace.Size = New System.Drawing.Size(221, 32)
        Me.BTN_GoToWorkspace.TabIndex = 11
        Me.BTN_GoToWorkspace.Text = "Just Go To The Workspace"
        Me.BTN_GoToWorkspace.UseVisualStyleBackColor = False
        Me.BTN_GoToWorkspace.Visible = False
        '
        'CHK_DontShowAgain
        '
        Me.CHK_DontShowAgain.AutoSize = True
        Me.CHK_DontShowAgain.Location = New System.Drawing.Point(18, 632)
        Me.CHK_DontShowAgain.Name = "CHK_DontShowAgain"
        Me.CHK_DontShowAgain.Size = New System.Drawing.Size(213, 17)
        Me.CHK_DontShowAgain.TabIndex = 12
        Me.CHK_DontShowAgain.Text = "Don't Show This Startup Window Again"
        Me.CHK_DontShowAgain.UseVisualStyleBackColor = True
        '
        'PNL_GettingStartedContainer
        '
        Me.PNL_GettingStartedContainer.Controls.Add(Me.PNL_GettingStartedBanner)
        Me.PNL_GettingStartedContainer.Controls.Add(Me.PNL_GettingStarted)
        Me.PNL_GettingStartedContainer.Location = New System.Drawing.Point(724, 17)
        Me.PNL_GettingStartedContainer.Name = "PNL_GettingStartedContainer"
        Me.PNL_GettingStartedContainer.Size = New System.Drawing.Size(276, 600)
        Me.PNL_GettingStartedContainer.TabIndex = 14
        '
        'PNL_GettingStartedBanner
        '
        Me.PNL_GettingStartedBanner.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_GettingStartedBanner.BorderColorLight = System.Drawing.SystemColors.Window
        Me.PNL_GettingStartedBanner.Caption = "GETTING STARTED"
        Me.PNL_GettingStartedBanner.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_GettingStartedBanner.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PNL_GettingStartedBanner.ForeColor = System.Drawing.Color.White
        Me.PNL_GettingStartedBanner.GradientAngle = 90.0!
        Me.PNL_GettingStartedBanner.GradientButtonHoverDark = System.Drawing.SystemColors.HotTrack
        Me.PNL_GettingStartedBanner.GradientButtonHoverLight = System.Drawing.SystemColors.ControlDarkDark
        Me.PNL_GettingStartedBanner.GradientButtonNormalDark = System.Drawing.SystemColors.HotTrack
        Me.PNL_GettingStartedBanner.GradientButtonNormalLight = System.Drawing.SystemColors.ControlDarkDark
        Me.PNL_GettingStartedBanner.Location = New System.Drawing.Point(0, 0)
        Me.PNL_GettingStartedBanner.Name = "PNL_GettingStartedBanner"
        Me.PNL_GettingStartedBanner.Size = New System.Drawing.Size(276, 39)
        Me.PNL_GettingStartedBanner.TabIndex = 0
        Me.PNL_GettingStartedBanner.Text = "GETTING STARTED"
        Me.PNL_GettingStartedBanner.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PNL_GettingStarted
        '
        Me.PNL_GettingStarted.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_GettingStarted.BorderColorLight = System.Drawing.Color.Empty
        Me.PNL_GettingStarted.Caption = ""
        Me.PNL_GettingStarted.Controls.Add(Me.LLBL_Subscriptions)
        Me.PNL_GettingStarted.Controls.Add(Me.LBL_ExampleHelpSI)
        Me.PNL_GettingStarted.Controls.Add(Me.LLBL_ExampleHelpEnglish)
        Me.PNL_GettingStarted.Controls.Add(Me.Label1)
        Me.PNL_GettingStarted.Controls.Add(Me.LBL_OpenHelpFile)
        Me.PNL_GettingStarted.Controls.Add(Me.LLBL_AppHelpFileEng)
        Me.PNL_GettingStarted.Controls.Add(Me.LBL_QSVideo)
        Me.PNL_GettingStarted.Controls.Add(Me.LBL_QuickStartGuide)
        Me.PNL_GettingStarted.Controls.Add(Me.LBL_VideoHeader)
        Me.PNL_GettingStarted.Controls.Add(Me.LBL_HelpFilesHeader)
        Me.PNL_GettingStarted.Controls.Add(Me.LBL_VerAndDate)
        Me.PNL_GettingStarted.Controls.Add(Me.LBL_CurrentlyUsing)
        Me.PNL_GettingStarted.Controls.Add(Me.LLBL_QSVideoSI)
        Me.PNL_GettingStarted.Controls.Add(Me.LLBL_QSVideoEnglish)
        Me.PNL_GettingStarted.Controls.Add(Me.LLBL_QuickStartSI)
        Me.PNL_GettingStarted.Controls.Add(Me.LLBL_LatestRelease)
        Me.PNL_GettingStarted.Controls.Add(Me.LLBL_OnlineTutorials)
        Me.PNL_GettingStarted.Controls.Add(Me.LBL_QuickStartHeader)
        Me.PNL_GettingStarted.Controls.Add(Me.LLBL_QuickStartEnglish)
        Me.PNL_GettingStarted.Controls.Add(Me.LBL_UserSetupHeader)
        Me.PNL_GettingStarted.Controls.Add(Me.LLBL_CustomSetup)
        Me.PNL_GettingStarted.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_GettingStarted.ForeColor = System.Drawing.Color.White
        Me.PNL_GettingStarted.GradientAngle = 90.0!
        Me.PNL_GettingStarted.GradientButtonHoverDark = System.Drawing.SystemColors.Info
        Me.PNL_GettingStarted.GradientButtonHoverLight = System.Drawing.SystemColors.Info
        Me.PNL_GettingStarted.GradientButtonNormalDark = System.Drawing.SystemColors.ScrollBar
        Me.PNL_GettingStarted.GradientButtonNormalLight = System.Drawing.SystemColors.Window
        Me.PNL_GettingStarted.Location = New System.Drawing.Point(0, 0)
        Me.PNL_GettingStarted.Name = "PNL_GettingStarted"
        Me.PNL_GettingStarted.Size = New System.Drawing.Size(276, 600)
        Me.PNL_GettingStarted.TabIndex = 2
        Me.PNL_GettingStarted.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LLBL_Subscriptions
        '
        Me.LLBL_Subscriptions.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_Subscriptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_Subscriptions.ForeColor = System.Drawing.Color.Black
        Me.LLBL_Subscriptions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LLBL_Subscriptions.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LLBL_Subscriptions.Location = New System.Drawing.Point(27, 181)
        Me.LLBL_Subscriptions.Name = "LLBL_Subscriptions"
        Me.LLBL_Subscriptions.Size = New System.Drawing.Size(224, 25)
        Me.LLBL_Subscriptions.TabIndex = 28
        Me.LLBL_Subscriptions.TabStop = True
        Me.LLBL_Subscriptions.Text = "Subscribe to Receive Notifications"
        '
        'LBL_ExampleHelpSI
        '
        Me.LBL_ExampleHelpSI.AutoEllipsis = True
        Me.LBL_ExampleHelpSI.AutoSize = True
        Me.LBL_ExampleHelpSI.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ExampleHelpSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_ExampleHelpSI.ForeColor = System.Drawing.Color.Black
        Me.LBL_ExampleHelpSI.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LBL_ExampleHelpSI.Location = New System.Drawing.Point(204, 412)
        Me.LBL_ExampleHelpSI.Name = "LBL_ExampleHelpSI"
        Me.LBL_ExampleHelpSI.Size = New System.Drawing.Size(52, 16)
        Me.LBL_ExampleHelpSI.TabIndex = 27
        Me.LBL_ExampleHelpSI.TabStop = True
        Me.LBL_ExampleHelpSI.Text = "(Metric)"
        '
        'LLBL_ExampleHelpEnglish
        '
        Me.LLBL_ExampleHelpEnglish.AutoEllipsis = True
        Me.LLBL_ExampleHelpEnglish.AutoSize = True
        Me.LLBL_ExampleHelpEnglish.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_ExampleHelpEnglish.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_ExampleHelpEnglish.ForeColor = System.Drawing.Color.Black
        Me.LLBL_ExampleHelpEnglish.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LLBL_ExampleHelpEnglish.Location = New System.Drawing.Point(173, 412)
        Me.LLBL_ExampleHelpEnglish.Name = "LLBL_ExampleHelpEnglish"
        Me.LLBL_ExampleHelpEnglish.Size = New System.Drawing.Size(35, 16)
        Me.LLBL_ExampleHelpEnglish.TabIndex = 26
        Me.LLBL_ExampleHelpEnglish.TabStop = True
        Me.LLBL_ExampleHelpEnglish.Text = "(US)"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(27, 412)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 37)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Open Example Help File with Descriptions"
        '
        'LBL_OpenHelpFile
        '
        Me.LBL_OpenHelpFile.AutoSize = True
        Me.LBL_OpenHelpFile.BackColor = System.Drawing.Color.Transparent
        Me.LBL_OpenHelpFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_OpenHelpFile.ForeColor = System.Drawing.Color.Black
        Me.LBL_OpenHelpFile.Location = New System.Drawing.Point(27, 379)
        Me.LBL_OpenHelpFile.Name = "LBL_OpenHelpFile"
        Me.LBL_OpenHelpFile.Size = New System.Drawing.Size(98, 16)
        Me.LBL_OpenHelpFile.TabIndex = 24
        Me.LBL_OpenHelpFile.Text = "Open Help File"
        '
        'LLBL_AppHelpFileEng
        '
        Me.LLBL_AppHelpFileEng.AutoEllipsis = True
        Me.LLBL_AppHelpFileEng.AutoSize = True
        Me.LLBL_AppHelpFileEng.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_AppHelpFileEng.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_AppHelpFileEng.ForeColor = System.Drawing.Color.Black
        Me.LLBL_AppHelpFileEng.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LLBL_AppHelpFileEng.Location = New System.Drawing.Point(173, 379)
        Me.LLBL_AppHelpFileEng.Name = "LLBL_AppHelpFileEng"
        Me.LLBL_AppHelpFileEng.Size = New System.Drawing.Size(86, 16)
        Me.LLBL_AppHelpFileEng.TabIndex = 22
        Me.LLBL_AppHelpFileEng.TabStop = True
        Me.LLBL_AppHelpFileEng.Text = "(US && Metric)"
        '
        'LBL_QSVideo
        '
        Me.LBL_QSVideo.BackColor = System.Drawing.Color.Transparent
        Me.LBL_QSVideo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_QSVideo.ForeColor = System.Drawing.Color.Black
        Me.LBL_QSVideo.Location = New System.Drawing.Point(27, 292)
        Me.LBL_QSVideo.Name = "LBL_QSVideo"
        Me.LBL_QSVideo.Size = New System.Drawing.Size(139, 34)
        Me.LBL_QSVideo.TabIndex = 21
        Me.LBL_QSVideo.Text = "Watch Video (internet)"
        '
        'LBL_QuickStartGuide
        '
        Me.LBL_QuickStartGuide.BackColor = System.Drawing.Color.Transparent
        Me.LBL_QuickStartGuide.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_QuickStartGuide.ForeColor = System.Drawing.Color.Black
        Me.LBL_QuickStartGuide.Location = New System.Drawing.Point(27, 262)
        Me.LBL_QuickStartGuide.Name = "LBL_QuickStartGuide"
        Me.LBL_QuickStartGuide.Size = New System.Drawing.Size(139, 16)
        Me.LBL_QuickStartGuide.TabIndex = 20
        Me.LBL_QuickStartGuide.Text = "Open PDF Guide"
        '
        'LBL_VideoHeader
        '
        Me.LBL_VideoHeader.BackColor = System.Drawing.Color.Black
        Me.LBL_VideoHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_VideoHeader.Location = New System.Drawing.Point(15, 473)
        Me.LBL_VideoHeader.Name = "LBL_VideoHeader"
        Me.LBL_VideoHeader.Size = New System.Drawing.Size(241, 23)
        Me.LBL_VideoHeader.TabIndex = 17
        Me.LBL_VideoHeader.Text = "  Video Tutorials"
        Me.LBL_VideoHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL_HelpFilesHeader
        '
        Me.LBL_HelpFilesHeader.BackColor = System.Drawing.Color.Black
        Me.LBL_HelpFilesHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_HelpFilesHeader.Location = New System.Drawing.Point(15, 335)
        Me.LBL_HelpFilesHeader.Name = "LBL_HelpFilesHeader"
        Me.LBL_HelpFilesHeader.Size = New System.Drawing.Size(241, 23)
        Me.LBL_HelpFilesHeader.TabIndex = 16
        Me.LBL_HelpFilesHeader.Text = "  Help Files"
        Me.LBL_HelpFilesHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL_VerAndDate
        '
        Me.LBL_VerAndDate.BackColor = System.Drawing.Color.Transparent
        Me.LBL_VerAndDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_VerAndDate.ForeColor = System.Drawing.Color.Black
        Me.LBL_VerAndDate.Location = New System.Drawing.Point(52, 137)
        Me.LBL_VerAndDate.Name = "LBL_VerAndDate"
        Me.LBL_VerAndDate.Size = New System.Drawing.Size(204, 44)
        Me.LBL_VerAndDate.TabIndex = 15
        Me.LBL_VerAndDate.Text = "Fathom 8.0 (2012.01.20)"
        '
        'LBL_CurrentlyUsing
        '
        Me.LBL_CurrentlyUsing.AutoSize = True
        Me.LBL_CurrentlyUsing.BackColor = System.Drawing.Color.Transparent
        Me.LBL_CurrentlyUsing.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_CurrentlyUsing.ForeColor = System.Drawing.Color.Black
        Me.LBL_CurrentlyUsing.Location = New System.Drawing.Point(52, 117)
        Me.LBL_CurrentlyUsing.Name = "LBL_CurrentlyUsing"
        Me.LBL_CurrentlyUsing.Size = New System.Drawing.Size(151, 16)
        Me.LBL_CurrentlyUsing.TabIndex = 14
        Me.LBL_CurrentlyUsing.Text = "You are Currently Using:"
        '
        'LLBL_QSVideoSI
        '
        Me.LLBL_QSVideoSI.AutoEllipsis = True
        Me.LLBL_QSVideoSI.AutoSize = True
        Me.LLBL_QSVideoSI.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_QSVideoSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_QSVideoSI.ForeColor = System.Drawing.Color.Black
        Me.LLBL_QSVideoSI.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LLBL_QSVideoSI.Location = New System.Drawing.Point(204, 292)
        Me.LLBL_QSVideoSI.Name = "LLBL_QSVideoSI"
        Me.LLBL_QSVideoSI.Size = New System.Drawing.Size(52, 16)
        Me.LLBL_QSVideoSI.TabIndex = 13
        Me.LLBL_QSVideoSI.TabStop = True
        Me.LLBL_QSVideoSI.Text = "(Metric)"
        '
        'LLBL_QSVideoEnglish
        '
        Me.LLBL_QSVideoEnglish.AutoEllipsis = True
        Me.LLBL_QSVideoEnglish.AutoSize = True
        Me.LLBL_QSVideoEnglish.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_QSVideoEnglish.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_QSVideoEnglish.ForeColor = System.Drawing.Color.Black
        Me.LLBL_QSVideoEnglish.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LLBL_QSVideoEnglish.Location = New System.Drawing.Point(173, 292)
        Me.LLBL_QSVideoEnglish.Name = "LLBL_QSVideoEnglish"
        Me.LLBL_QSVideoEnglish.Size = New System.Drawing.Size(35, 16)
        Me.LLBL_QSVideoEnglish.TabIndex = 12
        Me.LLBL_QSVideoEnglish.TabStop = True
        Me.LLBL_QSVideoEnglish.Text = "(US)"
        '
        'LLBL_QuickStartSI
        '
        Me.LLBL_QuickStartSI.AutoEllipsis = True
        Me.LLBL_QuickStartSI.AutoSize = True
        Me.LLBL_QuickStartSI.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_QuickStartSI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_QuickStartSI.ForeColor = System.Drawing.Color.Black
        Me.LLBL_QuickStartSI.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LLBL_QuickStartSI.Location = New System.Drawing.Point(204, 262)
        Me.LLBL_QuickStartSI.Name = "LLBL_QuickStartSI"
        Me.LLBL_QuickStartSI.Size = New System.Drawing.Size(52, 16)
        Me.LLBL_QuickStartSI.TabIndex = 11
        Me.LLBL_QuickStartSI.TabStop = True
        Me.LLBL_QuickStartSI.Text = "(Metric)"
        '
        'LLBL_LatestRelease
        '
        Me.LLBL_LatestRelease.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_LatestRelease.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_LatestRelease.ForeColor = System.Drawing.Color.Black
        Me.LLBL_LatestRelease.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LLBL_LatestRelease.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LLBL_LatestRelease.Location = New System.Drawing.Point(27, 93)
        Me.LLBL_LatestRelease.Name = "LLBL_LatestRelease"
        Me.LLBL_LatestRelease.Size = New System.Drawing.Size(224, 25)
        Me.LLBL_LatestRelease.TabIndex = 10
        Me.LLBL_LatestRelease.TabStop = True
        Me.LLBL_LatestRelease.Text = "Check for Latest Release"
        '
        'LLBL_OnlineTutorials
        '
        Me.LLBL_OnlineTutorials.AutoEllipsis = True
        Me.LLBL_OnlineTutorials.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_OnlineTutorials.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_OnlineTutorials.ForeColor = System.Drawing.Color.Black
        Me.LLBL_OnlineTutorials.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LLBL_OnlineTutorials.Location = New System.Drawing.Point(27, 517)
        Me.LLBL_OnlineTutorials.Name = "LLBL_OnlineTutorials"
        Me.LLBL_OnlineTutorials.Size = New System.Drawing.Size(216, 38)
        Me.LLBL_OnlineTutorials.TabIndex = 8
        Me.LLBL_OnlineTutorials.TabStop = True
        Me.LLBL_OnlineTutorials.Text = "Show List of Available Online Video Tutorials (internet)"
        '
        'LBL_QuickStartHeader
        '
        Me.LBL_QuickStartHeader.BackColor = System.Drawing.Color.Black
        Me.LBL_QuickStartHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_QuickStartHeader.Location = New System.Drawing.Point(15, 219)
        Me.LBL_QuickStartHeader.Name = "LBL_QuickStartHeader"
        Me.LBL_QuickStartHeader.Size = New System.Drawing.Size(241, 23)
        Me.LBL_QuickStartHeader.TabIndex = 5
        Me.LBL_QuickStartHeader.Text = "  Quick Start Guides"
        Me.LBL_QuickStartHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LLBL_QuickStartEnglish
        '
        Me.LLBL_QuickStartEnglish.AutoEllipsis = True
        Me.LLBL_QuickStartEnglish.AutoSize = True
        Me.LLBL_QuickStartEnglish.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_QuickStartEnglish.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_QuickStartEnglish.ForeColor = System.Drawing.Color.Black
        Me.LLBL_QuickStartEnglish.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LLBL_QuickStartEnglish.Location = New System.Drawing.Point(173, 262)
        Me.LLBL_QuickStartEnglish.Name = "LLBL_QuickStartEnglish"
        Me.LLBL_QuickStartEnglish.Size = New System.Drawing.Size(35, 16)
        Me.LLBL_QuickStartEnglish.TabIndex = 3
        Me.LLBL_QuickStartEnglish.TabStop = True
        Me.LLBL_QuickStartEnglish.Text = "(US)"
        '
        'LBL_UserSetupHeader
        '
        Me.LBL_UserSetupHeader.BackColor = System.Drawing.Color.Black
        Me.LBL_UserSetupHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_UserSetupHeader.Location = New System.Drawing.Point(15, 55)
        Me.LBL_UserSetupHeader.Name = "LBL_UserSetupHeader"
        Me.LBL_UserSetupHeader.Size = New System.Drawing.Size(241, 23)
        Me.LBL_UserSetupHeader.TabIndex = 0
        Me.LBL_UserSetupHeader.Text = " User Setup"
        Me.LBL_UserSetupHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LLBL_CustomSetup
        '
        Me.LLBL_CustomSetup.BackColor = System.Drawing.Color.Transparent
        Me.LLBL_CustomSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LLBL_CustomSetup.ForeColor = System.Drawing.Color.Black
        Me.LLBL_CustomSetup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LLBL_CustomSetup.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LLBL_CustomSetup.Location = New System.Drawing.Point(122, 558)
        Me.LLBL_CustomSetup.Name = "LLBL_CustomSetup"
        Me.LLBL_CustomSetup.Size = New System.Drawing.Size(224, 25)
        Me.LLBL_CustomSetup.TabIndex = 1
        Me.LLBL_CustomSetup.TabStop = True
        Me.LLBL_CustomSetup.Text = "Setup and Customization"
        Me.LLBL_CustomSetup.Visible = False
        '
        'PNL_FastTrackContainer
        '
        Me.PNL_FastTrackContainer.Controls.Add(Me.PNL_FastTrackBanner)
        Me.PNL_FastTrackContainer.Controls.Add(Me.PNL_FastTrack)
        Me.PNL_FastTrackContainer.Location = New System.Drawing.Point(309, 17)
        Me.PNL_FastTrackContainer.Name = "PNL_FastTrackContainer"
        Me.PNL_FastTrackContainer.Size = New System.Drawing.Size(400, 600)
        Me.PNL_FastTrackContainer.TabIndex = 13
        '
        'PNL_FastTrackBanner
        '
        Me.PNL_FastTrackBanner.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_FastTrackBanner.BorderColorLight = System.Drawing.SystemColors.Window
        Me.PNL_FastTrackBanner.Caption = "FAST TRACK MODELING"
        Me.PNL_FastTrackBanner.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_FastTrackBanner.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PNL_FastTrackBanner.ForeColor = System.Drawing.Color.White
        Me.PNL_FastTrackBanner.GradientAngle = 90.0!
        Me.PNL_FastTrackBanner.GradientButtonHoverDark = System.Drawing.SystemColors.HotTrack
        Me.PNL_FastTrackBanner.GradientButtonHoverLight = System.Drawing.SystemColors.ControlDarkDark
        Me.PNL_FastTrackBanner.GradientButtonNormalDark = System.Drawing.SystemColors.HotTrack
        Me.PNL_FastTrackBanner.GradientButtonNormalLight = System.Drawing.SystemColors.ControlDarkDark
        Me.PNL_FastTrackBanner.Location = New System.Drawing.Point(0, 0)
        Me.PNL_FastTrackBanner.Name = "PNL_FastTrackBanner"
        Me.PNL_FastTrackBanner.Size = New System.Drawing.Size(400, 39)
        Me.PNL_FastTrackBanner.TabIndex = 0
        Me.PNL_FastTrackBanner.Text = "FAST TRACK MODELING"
        Me.PNL_FastTrackBanner.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PNL_FastTrack
        '
        Me.PNL_FastTrack.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_FastTrack.BorderColorLight = System.Drawing.Color.Empty
        Me.PNL_FastTrack.Caption = ""
        Me.PNL_FastTrack.Controls.Add(Me.LBL_PFA)
        Me.PNL_FastTrack.Controls.Add(Me.CHK_PFA)
        Me.PNL_FastTrack.Controls.Add(Me.LBL_ANS)
        Me.PNL_FastTrack.Controls.Add(Me.CHK_ANS)
        Me.PNL_FastTrack.Controls.Add(Me.LBL_APS)
        Me.PNL_FastTrack.Controls.Add(Me.CHK_APS)
        Me.PNL_FastTrack.Controls.Add(Me.LBL_SSL)
        Me.PNL_FastTrack.Controls.Add(Me.LBL_GSC)
        Me.PNL_FastTrack.Controls.Add(Me.LBL_XTS)
        Me.PNL_FastTrack.Controls.Add(Me.CMB_RecentFluids)
        Me.PNL_FastTrack.Controls.Add(Me.CMB_TemperatureUnits)
        Me.PNL_FastTrack.Controls.Add(Me.OPT_NoFluid)
        Me.PNL_FastTrack.Controls.Add(Me.CHK_SetDefaultUnits)
        Me.PNL_FastTrack.Controls.Add(Me.CHK_SSL)
        Me.PNL_FastTrack.Controls.Add(Me.CHK_GSC)
        Me.PNL_FastTrack.Controls.Add(Me.CHK_XTS)
        Me.PNL_FastTrack.Controls.Add(Me.LBL_ModulesHeader)
        Me.PNL_FastTrack.Controls.Add(Me.TXT_Temperature)
        Me.PNL_FastTrack.Controls.Add(Me.CHK_HeatTransfer)
        Me.PNL_FastTrack.Controls.Add(Me.OPT_Water)
        Me.PNL_FastTrack.Controls.Add(Me.OPT_RecentFluid)
        Me.PNL_FastTrack.Controls.Add(Me.LBL_FluidTemperature)
        Me.PNL_FastTrack.Controls.Add(Me.FRM_Units)
        Me.PNL_FastTrack.Controls.Add(Me.LBL_WorkingFluidHeader)
        Me.PNL_FastTrack.Controls.Add(Me.LBL_UnitsHeader)
        Me.PNL_FastTrack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_FastTrack.ForeColor = System.Drawing.Color.White
        Me.PNL_FastTrack.GradientAngle = 90.0!
        Me.PNL_FastTrack.GradientButtonHoverDark = System.Drawing.SystemColors.Info
        Me.PNL_FastTrack.GradientButtonHoverLight = System.Drawing.SystemColors.Info
        Me.PNL_FastTrack.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.PNL_FastTrack.GradientButtonNormalLight = System.Drawing.SystemColors.Window
        Me.PNL_FastTrack.Location = New System.Drawing.Point(0, 0)
        Me.PNL_FastTrack.Name = "PNL_FastTrack"
        Me.PNL_FastTrack.Size = New System.Drawing.Size(400, 600)
        Me.PNL_FastTrack.TabIndex = 10
        Me.PNL_FastTrack.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL_PFA
        '
        Me.LBL_PFA.BackColor = System.Drawing.Color.Transparent
        Me.LBL_PFA.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PFA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PFA.Location = New System.Drawing.Point(198, 99)
        Me.LBL_PFA.Name = "LBL_PFA"
        Me.LBL_PFA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PFA.Size = New System.Drawing.Size(110, 15)
        Me.LBL_PFA.TabIndex = 36
        Me.LBL_PFA.Text = "[No license available]"
        Me.LBL_PFA.Visible = False
        '
        'CHK_PFA
        '
        Me.CHK_PFA.AutoSize = True
        Me.CHK_PFA.BackColor = System.Drawing.Color.Transparent
        Me.CHK_PFA.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHK_PFA.ForeColor = System.Drawing.Color.Black
        Me.CHK_PFA.Location = New System.Drawing.Point(30, 98)
        Me.CHK_PFA.Name = "CHK_PFA"
        Me.CHK_PFA.Size = New System.Drawing.Size(240, 20)
        Me.CHK_PFA.TabIndex = 35
        Me.CHK_PFA.Text = "PFA (Pulsation Frequency Analysis)"
        Me.CHK_PFA.UseVisualStyleBackColor = False
        '
        'LBL_ANS
        '
        Me.LBL_ANS.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ANS.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ANS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ANS.Location = New System.Drawing.Point(266, 183)
        Me.LBL_ANS.Name = "LBL_ANS"
        Me.LBL_ANS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ANS.Size = New System.Drawing.Size(110, 15)
        Me.LBL_ANS.TabIndex = 34
        Me.LBL_ANS.Text = "[No license available]"
        Me.LBL_ANS.Visible = False
        '
        'CHK_ANS
        '
        Me.CHK_ANS.AutoSize = True
        Me.CHK_ANS.BackColor = System.Drawing.Color.Transparent
        Me.CHK_ANS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHK_ANS.ForeColor = System.Drawing.Color.Black
        Me.CHK_ANS.Location = New System.Drawing.Point(30, 181)
        Me.CHK_ANS.Name = "CHK_ANS"
        Me.CHK_ANS.Size = New System.Drawing.Size(222, 20)
        Me.CHK_ANS.TabIndex = 33
        Me.CHK_ANS.Text = "ANS (Automated Network Sizing)"
        Me.CHK_ANS.UseVisualStyleBackColor = False
        '
        'LBL_APS
        '
        Me.LBL_APS.BackColor = System.Drawing.Color.Transparent
        Me.LBL_APS.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_APS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_APS.Location = New System.Drawing.Point(266, 160)
        Me.LBL_APS.Name = "LBL_APS"
        Me.LBL_APS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_APS.Size = New System.Drawing.Size(110, 15)
        Me.LBL_APS.TabIndex = 32
        Me.LBL_APS.Text = "[No license available]"
        Me.LBL_APS.Visible = False
        '
        'CHK_APS
        '
        Me.CHK_APS.AutoSize = True
        Me.CHK_APS.BackColor = System.Drawing.Color.Transparent
        Me.CHK_APS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHK_APS.ForeColor = System.Drawing.Color.Black
        Me.CHK_APS.Location = New System.Drawing.Point(30, 158)
        Me.CHK_APS.Name = "CHK_APS"
        Me.CHK_APS.Size = New System.Drawing.Size(221, 20)
        Me.CHK_APS.TabIndex = 31
        Me.CHK_APS.Text = "APS (Automated Pipeline Sizing)"
        Me.CHK_APS.UseVisualStyleBackColor = False
        '
        'LBL_SSL
        '
        Me.LBL_SSL.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SSL.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SSL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SSL.Location = New System.Drawing.Point(266, 137)
        Me.LBL_SSL.Name = "LBL_SSL"
        Me.LBL_SSL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SSL.Size = New System.Drawing.Size(110, 15)
        Me.LBL_SSL.TabIndex = 30
        Me.LBL_SSL.Text = "[No license available]"
        Me.LBL_SSL.Visible = False
        '
        'LBL_GSC
        '
        Me.LBL_GSC.BackColor = System.Drawing.Color.Transparent
        Me.LBL_GSC.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GSC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GSC.Location = New System.Drawing.Point(266, 114)
        Me.LBL_GSC.Name = "LBL_GSC"
        Me.LBL_GSC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GSC.Size = New System.Drawing.Size(110, 15)
        Me.LBL_GSC.TabIndex = 29
        Me.LBL_GSC.Text = "[No license available]"
        Me.LBL_GSC.Visible = False
        '
        'LBL_XTS
        '
        Me.LBL_XTS.BackColor = System.Drawing.Color.Transparent
        Me.LBL_XTS.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_XTS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_XTS.Location = New System.Drawing.Point(266, 91)
        Me.LBL_XTS.Name = "LBL_XTS"
        Me.LBL_XTS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_XTS.Size = New System.Drawing.Size(110, 15)
        Me.LBL_XTS.TabIndex = 28
        Me.LBL_XTS.Text = "[No license available]"
        Me.LBL_XTS.Visible = False
        '
        'CMB_RecentFluids
        '
        Me.CMB_RecentFluids.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RecentFluids.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMB_RecentFluids.FormattingEnabled = True
        Me.CMB_RecentFluids.Location = New System.Drawing.Point(46, 450)
        Me.CMB_RecentFluids.Name = "CMB_RecentFluids"
        Me.CMB_RecentFluids.Size = New System.Drawing.Size(326, 24)
        Me.CMB_RecentFluids.TabIndex = 27
        '
        'CMB_TemperatureUnits
        '
        Me.CMB_TemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TemperatureUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CMB_TemperatureUnits.FormattingEnabled = True
        Me.CMB_TemperatureUnits.Location = New System.Drawing.Point(218, 481)
        Me.CMB_TemperatureUnits.Name = "CMB_TemperatureUnits"
        Me.CMB_TemperatureUnits.Size = New System.Drawing.Size(90, 24)
        Me.CMB_TemperatureUnits.TabIndex = 26
        '
        'OPT_NoFluid
        '
        Me.OPT_NoFluid.AutoSize = True
        Me.OPT_NoFluid.BackColor = System.Drawing.Color.Transparent
        Me.OPT_NoFluid.Checked = True
        Me.OPT_NoFluid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OPT_NoFluid.ForeColor = System.Drawing.Color.Black
        Me.OPT_NoFluid.Location = New System.Drawing.Point(26, 386)
        Me.OPT_NoFluid.Name = "OPT_NoFluid"
        Me.OPT_NoFluid.Size = New System.Drawing.Size(160, 20)
        Me.OPT_NoFluid.TabIndex = 25
        Me.OPT_NoFluid.TabStop = True
        Me.OPT_NoFluid.Text = "I Will Select Fluid Later"
        Me.OPT_NoFluid.UseVisualStyleBackColor = False
        '
        'CHK_SetDefaultUnits
        '
        Me.CHK_SetDefaultUnits.AutoSize = True
        Me.CHK_SetDefaultUnits.BackColor = System.Drawing.Color.Transparent
        Me.CHK_SetDefaultUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHK_SetDefaultUnits.ForeColor = System.Drawing.Color.Black
        Me.CHK_SetDefaultUnits.Location = New System.Drawing.Point(26, 316)
        Me.CHK_SetDefaultUnits.Name = "CHK_SetDefaultUnits"
        Me.CHK_SetDefaultUnits.Size = New System.Drawing.Size(132, 20)
        Me.CHK_SetDefaultUnits.TabIndex = 24
        Me.CHK_SetDefaultUnits.Text = "Set As My Default"
        Me.CHK_SetDefaultUnits.UseVisualStyleBackColor = False
        '
        'CHK_SSL
        '
        Me.CHK_SSL.AutoSize = True
        Me.CHK_SSL.BackColor = System.Drawing.Color.Transparent
        Me.CHK_SSL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHK_SSL.ForeColor = System.Drawing.Color.Black
        Me.CHK_SSL.Location = New System.Drawing.Point(30, 135)
        Me.CHK_SSL.Name = "CHK_SSL"
        Me.CHK_SSL.Size = New System.Drawing.Size(155, 20)
        Me.CHK_SSL.TabIndex = 23
        Me.CHK_SSL.Text = "SSL (Settling Slurries)"
        Me.CHK_SSL.UseVisualStyleBackColor = False
        '
        'CHK_GSC
        '
        Me.CHK_GSC.AutoSize = True
        Me.CHK_GSC.BackColor = System.Drawing.Color.Transparent
        Me.CHK_GSC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHK_GSC.ForeColor = System.Drawing.Color.Black
        Me.CHK_GSC.Location = New System.Drawing.Point(30, 112)
        Me.CHK_GSC.Name = "CHK_GSC"
        Me.CHK_GSC.Size = New System.Drawing.Size(187, 20)
        Me.CHK_GSC.TabIndex = 22
        Me.CHK_GSC.Text = "GSC (Goal Seek && Control)"
        Me.CHK_GSC.UseVisualStyleBackColor = False
        '
        'CHK_XTS
        '
        Me.CHK_XTS.AutoSize = True
        Me.CHK_XTS.BackColor = System.Drawing.Color.Transparent
        Me.CHK_XTS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHK_XTS.ForeColor = System.Drawing.Color.Black
        Me.CHK_XTS.Location = New System.Drawing.Point(30, 89)
        Me.CHK_XTS.Name = "CHK_XTS"
        Me.CHK_XTS.Size = New System.Drawing.Size(160, 20)
        Me.CHK_XTS.TabIndex = 1
        Me.CHK_XTS.Text = "XTS (Time Simulation)"
        Me.CHK_XTS.UseVisualStyleBackColor = False
        '
        'LBL_ModulesHeader
        '
        Me.LBL_ModulesHeader.BackColor = System.Drawing.Color.Black
        Me.LBL_ModulesHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_ModulesHeader.Location = New System.Drawing.Point(15, 55)
        Me.LBL_ModulesHeader.Name = "LBL_ModulesHeader"
        Me.LBL_ModulesHeader.Size = New System.Drawing.Size(368, 23)
        Me.LBL_ModulesHeader.TabIndex = 0
        Me.LBL_ModulesHeader.Text = "  Set Active Modules (license needed)"
        Me.LBL_ModulesHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TXT_Temperature
        '
        Me.TXT_Temperature.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TXT_Temperature.Location = New System.Drawing.Point(152, 483)
        Me.TXT_Temperature.Name = "TXT_Temperature"
        Me.TXT_Temperature.Size = New System.Drawing.Size(61, 22)
        Me.TXT_Temperature.TabIndex = 17
        '
        'CHK_HeatTransfer
        '
        Me.CHK_HeatTransfer.AutoSize = True
        Me.CHK_HeatTransfer.BackColor = System.Drawing.Color.Transparent
        Me.CHK_HeatTransfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CHK_HeatTransfer.ForeColor = System.Drawing.Color.Black
        Me.CHK_HeatTransfer.Location = New System.Drawing.Point(26, 512)
        Me.CHK_HeatTransfer.Name = "CHK_HeatTransfer"
        Me.CHK_HeatTransfer.Size = New System.Drawing.Size(150, 20)
        Me.CHK_HeatTransfer.TabIndex = 16
        Me.CHK_HeatTransfer.Text = "Model Heat Transfer"
        Me.CHK_HeatTransfer.UseVisualStyleBackColor = False
        '
        'OPT_Water
        '
        Me.OPT_Water.AutoSize = True
        Me.OPT_Water.BackColor = System.Drawing.Color.Transparent
        Me.OPT_Water.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OPT_Water.ForeColor = System.Drawing.Color.Black
        Me.OPT_Water.Location = New System.Drawing.Point(26, 407)
        Me.OPT_Water.Name = "OPT_Water"
        Me.OPT_Water.Size = New System.Drawing.Size(239, 20)
        Me.OPT_Water.TabIndex = 15
        Me.OPT_Water.Text = "Use RENVEVIA Standard ""Water @ 1 atm"""
        Me.OPT_Water.UseVisualStyleBackColor = False
        '
        'OPT_RecentFluid
        '
        Me.OPT_RecentFluid.AutoSize = True
        Me.OPT_RecentFluid.BackColor = System.Drawing.Color.Transparent
        Me.OPT_RecentFluid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OPT_RecentFluid.ForeColor = System.Drawing.Color.Black
        Me.OPT_RecentFluid.Location = New System.Drawing.Point(26, 429)
        Me.OPT_RecentFluid.Name = "OPT_RecentFluid"
        Me.OPT_RecentFluid.Size = New System.Drawing.Size(229, 20)
        Me.OPT_RecentFluid.TabIndex = 14
        Me.OPT_RecentFluid.Text = "Select A Recently Used RENVEVIA Fluid"
        Me.OPT_RecentFluid.UseVisualStyleBackColor = False
        '
        'LBL_FluidTemperature
        '
        Me.LBL_FluidTemperature.AutoSize = True
        Me.LBL_FluidTemperature.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FluidTemperature.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_FluidTemperature.ForeColor = System.Drawing.Color.Black
        Me.LBL_FluidTemperature.Location = New System.Drawing.Point(23, 484)
        Me.LBL_FluidTemperature.Name = "LBL_FluidTemperature"
        Me.LBL_FluidTemperature.Size = New System.Drawing.Size(121, 16)
        Me.LBL_FluidTemperature.TabIndex = 13
        Me.LBL_FluidTemperature.Text = "Fluid Temperature:"
        '
        'FRM_Units
        '
        Me.FRM_Units.BackColor = System.Drawing.Color.Transparent
        Me.FRM_Units.Controls.Add(Me.OPT_UnitSystem_BothMetric)
        Me.FRM_Units.Controls.Add(Me.OPT_UnitSystem_BothUS)
        Me.FRM_Units.Controls.Add(Me.OPT_UnitSystem_Metric)
        Me.FRM_Units.Controls.Add(Me.OPT_UnitSystem_US)
        Me.FRM_Units.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FRM_Units.ForeColor = System.Drawing.Color.Black
        Me.FRM_Units.Location = New System.Drawing.Point(14, 241)
        Me.FRM_Units.Name = "FRM_Units"
        Me.FRM_Units.Size = New System.Drawing.Size(369, 72)
        Me.FRM_Units.TabIndex = 11
        Me.FRM_Units.TabStop = False
        Me.FRM_Units.Text = "Unit System"
        '
        'OPT_UnitSystem_BothMetric
        '
        Me.OPT_UnitSystem_BothMetric.AutoSize = True
        Me.OPT_UnitSystem_BothMetric.Location = New System.Drawing.Point(171, 43)
        Me.OPT_UnitSystem_BothMetric.Name = "OPT_UnitSystem_BothMetric"
        Me.OPT_UnitSystem_BothMetric.Size = New System.Drawing.Size(169, 20)
        Me.OPT_UnitSystem_BothMetric.TabIndex = 3
        Me.OPT_UnitSystem_BothMetric.Text = "Both with Metric Defaults"
        Me.OPT_UnitSystem_BothMetric.UseVisualStyleBackColor = True
        '
        'OPT_UnitSystem_BothUS
        '
        Me.OPT_UnitSystem_BothUS.AutoSize = True
        Me.OPT_UnitSystem_BothUS.Checked = True
        Me.OPT_UnitSystem_BothUS.Location = New System.Drawing.Point(171, 21)
        Me.OPT_UnitSystem_BothUS.Name = "OPT_UnitSystem_BothUS"
        Me.OPT_UnitSystem_BothUS.Size = New System.Drawing.Size(152, 20)
        Me.OPT_UnitSystem_BothUS.TabIndex = 2
        Me.OPT_UnitSystem_BothUS.TabStop = True
        Me.OPT_UnitSystem_BothUS.Text = "Both with US Defaults"
        Me.OPT_UnitSystem_BothUS.UseVisualStyleBackColor = True
        '
        'OPT_UnitSystem_Metric
        '
        Me.OPT_UnitSystem_Metric.AutoSize = True
        Me.OPT_UnitSystem_Metric.Location = New System.Drawing.Point(13, 43)
        Me.OPT_UnitSystem_Metric.Name = "OPT_UnitSystem_Metric"
        Me.OPT_UnitSystem_Metric.Size = New System.Drawing.Size(92, 20)
        Me.OPT_UnitSystem_Metric.TabIndex = 1
        Me.OPT_UnitSystem_Metric.Text = "Metric Only"
        Me.OPT_UnitSystem_Metric.UseVisualStyleBackColor = True
        '
        'OPT_UnitSystem_US
        '
        Me.OPT_UnitSystem_US.AutoSize = True
        Me.OPT_UnitSystem_US.Location = New System.Drawing.Point(13, 21)
        Me.OPT_UnitSystem_US.Name = "OPT_UnitSystem_US"
        Me.OPT_UnitSystem_US.Size = New System.Drawing.Size(75, 20)
        Me.OPT_UnitSystem_US.TabIndex = 0
        Me.OPT_UnitSystem_US.Text = "US Only"
        Me.OPT_UnitSystem_US.UseVisualStyleBackColor = True
        '
        'LBL_WorkingFluidHeader
        '
        Me.LBL_WorkingFluidHeader.BackColor = System.Drawing.Color.Black
        Me.LBL_WorkingFluidHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_WorkingFluidHeader.Location = New System.Drawing.Point(15, 352)
        Me.LBL_WorkingFluidHeader.Name = "LBL_WorkingFluidHeader"
        Me.LBL_WorkingFluidHeader.Size = New System.Drawing.Size(368, 23)
        Me.LBL_WorkingFluidHeader.TabIndex = 5
        Me.LBL_WorkingFluidHeader.Text = "  Set Working Fluid"
        Me.LBL_WorkingFluidHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL_UnitsHeader
        '
        Me.LBL_UnitsHeader.BackColor = System.Drawing.Color.Black
        Me.LBL_UnitsHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_UnitsHeader.Location = New System.Drawing.Point(15, 213)
        Me.LBL_UnitsHeader.Name = "LBL_UnitsHeader"
        Me.LBL_UnitsHeader.Size = New System.Drawing.Size(368, 23)
        Me.LBL_UnitsHeader.TabIndex = 2
        Me.LBL_UnitsHeader.Text = "  Set Unit System"
        Me.LBL_UnitsHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PNL_Banner
        '
        Me.PNL_Banner.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_Banner.BorderColorLight = System.Drawing.SystemColors.Window
        Me.PNL_Banner.Caption = ""
        Me.PNL_Banner.Controls.Add(Me.PictureBox1)
        Me.PNL_Banner.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_Banner.GradientAngle = 90.0!
        Me.PNL_Banner.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.PNL_Banner.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.PNL_Banner.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.PNL_Banner.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.PNL_Banner.Location = New System.Drawing.Point(0, 0)
        Me.PNL_Banner.Name = "PNL_Banner"
        Me.PNL_Banner.Size = New System.Drawing.Size(1018, 75)
        Me.PNL_Banner.TabIndex = 0
        Me.PNL_Banner.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1024, 75)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'StartupControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(1018, 740)
        Me.ControlBox = False
        Me.Controls.Add(Me.PNL_Actions)
        Me.Controls.Add(Me.PNL_Banner)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StartupControl"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.PNL_Actions.ResumeLayout(False)
        Me.PNL_Actions.PerformLayout()
        Me.PNL_OpenModelContainer.ResumeLayout(False)
        Me.PNL_OpenModel.ResumeLayout(False)
        Me.PNL_GettingStartedContainer.ResumeLayout(False)
        Me.PNL_GettingStarted.ResumeLayout(False)
        Me.PNL_GettingStarted.PerformLayout()
        Me.PNL_FastTrackContainer.ResumeLayout(False)
        Me.PNL_FastTrack.ResumeLayout(False)
        Me.PNL_FastTrack.PerformLayout()
        Me.FRM_Units.ResumeLayout(False)
        Me.FRM_Units.PerformLayout()
        Me.PNL_Banner.ResumeLayout(False)
        Me.PNL_Banner.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
