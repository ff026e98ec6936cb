<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Workspace_Layers_Setup_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Workspace_Layers_Setup_Form))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PNL_SectionSpace = New System.Windows.Forms.Panel()
        Me.PNL_SectionUCSpace = New System.Windows.Forms.Panel()
        Me.PNL_TitleSeparator = New System.Windows.Forms.Panel()
        Me.PNL_NavSeparator = New System.Windows.Forms.Panel()
        Me.AccordionControl = New DevExpress.XtraBars.Navigation.AccordionControl()
        Me.GRP_PipesJunctions = New DevExpress.XtraBars.Navigation.AccordionControlElement()
        Me.ACC_PipeJcts = New DevExpress.XtraBars.Navigation.AccordionControlElement()
        Me.GRP_DisplayText = New DevExpress.XtraBars.Navigation.AccordionControlElement()
        Me.ACC_TextParameters_Pipe = New DevExpress.XtraBars.Navigation.AccordionControlElement()
        Me.ACC_TextParameters_Jct = New DevExpress.XtraBars.Navigation.AccordionControlElement()
        Me.ACC_DisplayText_Objects = New DevExpress.XtraBars.Navigation.AccordionControlElement()
        Me.GRP_AnnotationsDrawings = New DevExpress.XtraBars.Navigation.AccordionControlElement()
        Me.ACC_Annotations = New DevExpress.XtraBars.Navigation.AccordionControlElement()
        Me.ACC_Drawings = New DevExpress.XtraBars.Navigation.AccordionControlElement()
        Me.GRP_ColorMap = New DevExpress.XtraBars.Navigation.AccordionControlElement()
        Me.ACC_ColorMap = New DevExpress.XtraBars.Navigation.AccordionControlElement()
        Me.GRP_ScenarioComparison = New DevExpress.XtraBars.Navigation.AccordionControlElement()
        Me.ACC_ScenarioComparison = New DevExpress.XtraBars.Navigation.AccordionControlElement()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        Me.PNL_AnalysisSetup = New System.Windows.Forms.Panel()
        Me.PNL_Footer = New System.Windows.Forms.Panel()
        Me.PIC_FormGrip = New System.Windows.Forms.PictureBox()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.PNL_FooterSeparator = New System.Windows.Forms.Panel()
        Me.mSameAsParent = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mSimMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.mArrowSteadySolution = New System.Windows.Forms.ToolStripMenuItem()
        Me.mMOCSteadySolution = New System.Windows.Forms.ToolStripMenuItem()
        Me.mFluid = New System.Windows.Forms.ToolStripMenuItem()
        Me.mEnvProps = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPulsation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSectioning = New System.Windows.Forms.ToolStripMenuItem()
        Me.mMOCTransient = New System.Windows.Forms.ToolStripMenuItem()
        Me.mForces = New System.Windows.Forms.ToolStripMenuItem()
        Me.mAdvancedParams = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.menu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Vanilla = New System.Windows.Forms.ToolStripMenuItem()
        Me.GSC = New System.Windows.Forms.ToolStripMenuItem()
        Me.XTS = New System.Windows.Forms.ToolStripMenuItem()
        Me.SSL = New System.Windows.Forms.ToolStripMenuItem()
        Me.ANS = New System.Windows.Forms.ToolStripMenuItem()
        Me.PFA = New System.Windows.Forms.ToolStripMenuItem()
        Me.TIM_Highlight = New System.Windows.Forms.Timer(Me.components)
        Me.PAGE_General = New DevExpress.XtraBars.Navigation.NavigationPage()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.TIM_RefreshStatus = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.PNL_SectionSpace.SuspendLayout()
        Me.PNL_SectionUCSpace.SuspendLayout()
        CType(Me.AccordionControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_AnalysisSetup.SuspendLayout()
        Me.PNL_Footer.SuspendLayout()
        CType(Me.PIC_FormGrip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mSameAsParent.SuspendLayout()
        Me.menu.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PNL_SectionSpace)
        Me.Panel1.Controls.Add(Me.AccordionControl)
        Me.Panel1.Controls.Add(Me.SimpleButton1)
        Me.Panel1.Controls.Add(Me.CheckEdit1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1005, 594)
        Me.Panel1.TabIndex = 0
        '
        'PNL_SectionSpace
        '
        Me.PNL_SectionSpace.Controls.Add(Me.PNL_SectionUCSpace)
        Me.PNL_SectionSpace.Controls.Add(Me.PNL_NavSeparator)
        Me.PNL_SectionSpace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_SectionSpace.Location = New System.Drawing.Point(198, 0)
        Me.PNL_SectionSpace.Name = "PNL_SectionSpace"
        Me.PNL_SectionSpace.Size = New System.Drawing.Size(807, 594)
        Me.PNL_SectionSpace.TabIndex = 2
        '
        'PNL_SectionUCSpace
        '
        Me.PNL_SectionUCSpace.Controls.Add(Me.PNL_TitleSeparator)
        Me.PNL_SectionUCSpace.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_SectionUCSpace.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PNL_SectionUCSpace.Location = New System.Drawing.Point(2, 0)
        Me.PNL_SectionUCSpace.Name = "PNL_SectionUCSpace"
        Me.PNL_SectionUCSpace.Size = New System.Drawing.Size(805, 594)
        Me.PNL_SectionUCSpace.TabIndex = 8
        '
        'PNL_TitleSeparator
        '
        Me.PNL_TitleSeparator.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PNL_TitleSeparator.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_TitleSeparator.Location = New System.Drawing.Point(0, 0)
        Me.PNL_TitleSeparator.Name = "PNL_TitleSeparator"
        Me.PNL_TitleSeparator.Size = New System.Drawing.Size(805, 2)
        Me.PNL_TitleSeparator.TabIndex = 6
        '
        'PNL_NavSeparator
        '
        Me.PNL_NavSeparator.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PNL_NavSeparator.Dock = System.Windows.Forms.DockStyle.Left
        Me.PNL_NavSeparator.Location = New System.Drawing.Point(0, 0)
        Me.PNL_NavSeparator.Name = "PNL_NavSeparator"
        Me.PNL_NavSeparator.Size = New System.Drawing.Size(2, 594)
        Me.PNL_NavSeparator.TabIndex = 7
        '
        'AccordionControl
        '
        Me.AccordionControl.AnimationType = DevExpress.XtraBars.Navigation.AnimationType.[Default]
        Me.AccordionControl.Appearance.AccordionControl.BorderColor = System.Drawing.Color.Black
        Me.AccordionControl.Appearance.AccordionControl.Options.UseBorderColor = True
        Me.AccordionControl.DistanceBetweenRootGroups = 0
        Me.AccordionControl.Dock = System.Windows.Forms.DockStyle.Left
        Me.AccordionControl.Elements.AddRange(New DevExpress.XtraBars.Navigation.AccordionControlElement() {Me.GRP_PipesJunctions, Me.GRP_DisplayText, Me.GRP_AnnotationsDrawings, Me.GRP_ColorMap, Me.GRP_ScenarioComparison})
        Me.AccordionControl.ExpandGroupOnHeaderClick = False
        Me.AccordionControl.ExpandItemOnHeaderClick = False
        Me.AccordionControl.GroupHeight = 30
        Me.AccordionControl.ItemHeight = 25
        Me.AccordionControl.Location = New System.Drawing.Point(0, 0)
        Me.AccordionControl.LookAndFeel.UseDefaultLookAndFeel = False
        Me.AccordionControl.Name = "AccordionControl"
        Me.AccordionControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AccordionControl.ScrollBarMode = DevExpress.XtraBars.Navigation.ScrollBarMode.Auto
        Me.AccordionControl.Size = New System.Drawing.Size(198, 594)
        Me.AccordionControl.TabIndex = 0
        '
        'GRP_PipesJunctions
        '
        Me.GRP_PipesJunctions.Appearance.Normal.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GRP_PipesJunctions.Appearance.Normal.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.BackwardDiagonal
        Me.GRP_PipesJunctions.Appearance.Normal.Options.UseBackColor = True
        Me.GRP_PipesJunctions.Elements.AddRange(New DevExpress.XtraBars.Navigation.AccordionControlElement() {Me.ACC_PipeJcts})
        Me.GRP_PipesJunctions.Expanded = True
        Me.GRP_PipesJunctions.ImageOptions.Image = My.Resources.Resources.RENVEVIA16_Graph_ShowJctOverlay
        Me.GRP_PipesJunctions.Name = "GRP_PipesJunctions"
        Me.GRP_PipesJunctions.Text = "Pipes & Junctions"
        '
        'ACC_PipeJcts
        '
        Me.ACC_PipeJcts.HeaderTemplate.AddRange(New DevExpress.XtraBars.Navigation.HeaderElementInfo() {New DevExpress.XtraBars.Navigation.HeaderElementInfo(DevExpress.XtraBars.Navigation.HeaderElementType.ContextButtons), New DevExpress.XtraBars.Navigation.HeaderElementInfo(DevExpress.XtraBars.Navigation.HeaderElementType.Text, DevExpress.XtraBars.Navigation.HeaderElementAlignment.Left), New DevExpress.XtraBars.Navigation.HeaderElementInfo(DevExpress.XtraBars.Navigation.HeaderElementType.Image), New DevExpress.XtraBars.Navigation.HeaderElementInfo(DevExpress.XtraBars.Navigation.HeaderElementType.HeaderControl, DevExpress.XtraBars.Navigation.HeaderElementAlignment.Right)})
        Me.ACC_PipeJcts.Name = "ACC_PipeJcts"
        Me.ACC_PipeJcts.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.ACC_PipeJcts.Text = "       Show/Hide & Style"
        '
        'GRP_DisplayText
        '
        Me.GRP_DisplayText.Elements.AddRange(New DevExpress.XtraBars.Navigation.AccordionControlElement() {Me.ACC_TextParameters_Pipe, Me.ACC_TextParameters_Jct, Me.ACC_DisplayText_Objects})
        Me.GRP_DisplayText.Expanded = True
        Me.GRP_DisplayText.ImageOptions.Image = CType(resources.GetObject("GRP_DisplayText.ImageOptions.Image"), System.Drawing.Image)
        Me.GRP_DisplayText.Name = "GRP_DisplayText"
        Me.GRP_DisplayText.Text = "Label Control"
        '
        'ACC_TextParameters_Pipe
        '
        Me.ACC_TextParameters_Pipe.Name = "ACC_TextParameters_Pipe"
        Me.ACC_TextParameters_Pipe.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.ACC_TextParameters_Pipe.Text = "       Pipe Parameters"
        '
        'ACC_TextParameters_Jct
        '
        Me.ACC_TextParameters_Jct.Name = "ACC_TextParameters_Jct"
        Me.ACC_TextParameters_Jct.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.ACC_TextParameters_Jct.Text = "       Junction Parameters"
        '
        'ACC_DisplayText_Objects
        '
        Me.ACC_DisplayText_Objects.Name = "ACC_DisplayText_Objects"
        Me.ACC_DisplayText_Objects.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.ACC_DisplayText_Objects.Text = "       Show/Hide Labels"
        '
        'GRP_AnnotationsDrawings
        '
        Me.GRP_AnnotationsDrawings.Elements.AddRange(New DevExpress.XtraBars.Navigation.AccordionControlElement() {Me.ACC_Annotations, Me.ACC_Drawings})
        Me.GRP_AnnotationsDrawings.Expanded = True
        Me.GRP_AnnotationsDrawings.ImageOptions.Image = CType(resources.GetObject("GRP_AnnotationsDrawings.ImageOptions.Image"), System.Drawing.Image)
        Me.GRP_AnnotationsDrawings.Name = "GRP_AnnotationsDrawings"
        Me.GRP_AnnotationsDrawings.Text = "Annotations"
        '
        'ACC_Annotations
        '
        Me.ACC_Annotations.Name = "ACC_Annotations"
        Me.ACC_Annotations.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.ACC_Annotations.Text = "       Show/Hide Annotations"
        '
        'ACC_Drawings
        '
        Me.ACC_Drawings.Name = "ACC_Drawings"
        Me.ACC_Drawings.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.ACC_Drawings.Text = "       Drawings"
        Me.ACC_Drawings.Visible = False
        '
        'GRP_ColorMap
        '
        Me.GRP_ColorMap.Elements.AddRange(New DevExpress.XtraBars.Navigation.AccordionControlElement() {Me.ACC_ColorMap})
        Me.GRP_ColorMap.Expanded = True
        Me.GRP_ColorMap.ImageOptions.Image = My.Resources.Resources.ti_tb_Optimization_ColorLinks
        Me.GRP_ColorMap.Name = "GRP_ColorMap"
        Me.GRP_ColorMap.Text = "Color Map"
        '
        'ACC_ColorMap
        '
        Me.ACC_ColorMap.Name = "ACC_ColorMap"
        Me.ACC_ColorMap.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.ACC_ColorMap.Text = "       Color Map"
        '
        'GRP_ScenarioComparison
        '
        Me.GRP_ScenarioComparison.Elements.AddRange(New DevExpress.XtraBars.Navigation.AccordionControlElement() {Me.ACC_ScenarioComparison})
        Me.GRP_ScenarioComparison.Expanded = True
        Me.GRP_ScenarioComparison.ImageOptions.Image = My.Resources.Resources.ti_tb_P_ScenarioManager
        Me.GRP_ScenarioComparison.Name = "GRP_ScenarioComparison"
        Me.GRP_ScenarioComparison.Text = "Scenario Comparison"
        '
        'ACC_ScenarioComparison
        '
        Me.ACC_ScenarioComparison.Name = "ACC_ScenarioComparison"
        Me.ACC_ScenarioComparison.Style = DevExpress.XtraBars.Navigation.ElementStyle.Item
        Me.ACC_ScenarioComparison.Text = "       Scenario Comparison"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(29, 32)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(75, 23)
        Me.SimpleButton1.TabIndex = 1
        Me.SimpleButton1.Text = "SimpleButton1"
        '
        'CheckEdit1
        '
        Me.CheckEdit1.Location = New System.Drawing.Point(91, 5)
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Caption = "CheckEdit1"
        Me.CheckEdit1.Size = New System.Drawing.Size(75, 20)
        Me.CheckEdit1.TabIndex = 1
        '
        'PNL_AnalysisSetup
        '
        Me.PNL_AnalysisSetup.Controls.Add(Me.Panel1)
        Me.PNL_AnalysisSetup.Controls.Add(Me.PNL_Footer)
        Me.PNL_AnalysisSetup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_AnalysisSetup.Location = New System.Drawing.Point(0, 0)
        Me.PNL_AnalysisSetup.Name = "PNL_AnalysisSetup"
        Me.PNL_AnalysisSetup.Size = New System.Drawing.Size(1005, 629)
        Me.PNL_AnalysisSetup.TabIndex = 1
        '
        'PNL_Footer
        '
        Me.PNL_Footer.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PNL_Footer.Controls.Add(Me.PIC_FormGrip)
        Me.PNL_Footer.Controls.Add(Me.BTN_Help)
        Me.PNL_Footer.Controls.Add(Me.BTN_OK)
        Me.PNL_Footer.Controls.Add(Me.PNL_FooterSeparator)
        Me.PNL_Footer.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Footer.Location = New System.Drawing.Point(0, 594)
        Me.PNL_Footer.Name = "PNL_Footer"
        Me.PNL_Footer.Size = New System.Drawing.Size(1005, 35)
        Me.PNL_Footer.TabIndex = 1
        '
        'PIC_FormGrip
        '
        Me.PIC_FormGrip.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PIC_FormGrip.Image = My.Resources.Resources.FormGrip
        Me.PIC_FormGrip.Location = New System.Drawing.Point(997, 27)
        Me.PIC_FormGrip.Name = "PIC_FormGrip"
        Me.PIC_FormGrip.Size = New System.Drawing.Size(8, 8)
        Me.PIC_FormGrip.TabIndex = 154
        Me.PIC_FormGrip.TabStop = False
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Image = My.Resources.Resources.renvevia16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(271, 4)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(85, 27)
        Me.BTN_Help.TabIndex = 153
        Me.BTN_Help.Text = " &Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.BTN_OK.Image = My.Resources.Resources.renvevia16_close
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(921, 4)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(75, 27)
        Me.BTN_OK.TabIndex = 4
        Me.BTN_OK.Text = "   Close"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'PNL_FooterSeparator
        '
        Me.PNL_FooterSeparator.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PNL_FooterSeparator.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_FooterSeparator.Location = New System.Drawing.Point(0, 0)
        Me.PNL_FooterSeparator.Name = "PNL_FooterSeparator"
        Me.PNL_FooterSeparator.Size = New System.Drawing.Size(1005, 2)
        Me.PNL_FooterSeparator.TabIndex = 5
        '
        'mSameAsParent
        '
        Me.mSameAsParent.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mSimMode, Me.mArrowSteadySolution, Me.mMOCSteadySolution, Me.mFluid, Me.mEnvProps, Me.mPulsation, Me.mSectioning, Me.mMOCTransient, Me.mForces, Me.mAdvancedParams})
        Me.mSameAsParent.Name = "mSameAsParent"
        Me.mSameAsParent.Size = New System.Drawing.Size(240, 224)
        '
        'mSimMode
        '
        Me.mSimMode.Name = "mSimMode"
        Me.mSimMode.Size = New System.Drawing.Size(239, 22)
        Me.mSimMode.Text = "Simulation Mode"
        '
        'mArrowSteadySolution
        '
        Me.mArrowSteadySolution.Name = "mArrowSteadySolution"
        Me.mArrowSteadySolution.Size = New System.Drawing.Size(239, 22)
        Me.mArrowSteadySolution.Text = "RENVEVIA Arrow™ Steady Solution"
        '
        'mMOCSteadySolution
        '
        Me.mMOCSteadySolution.Name = "mMOCSteadySolution"
        Me.mMOCSteadySolution.Size = New System.Drawing.Size(239, 22)
        Me.mMOCSteadySolution.Text = "MOC Steady Solution"
        '
        'mFluid
        '
        Me.mFluid.Name = "mFluid"
        Me.mFluid.Size = New System.Drawing.Size(239, 22)
        Me.mFluid.Text = "Fluid"
        '
        'mEnvProps
        '
        Me.mEnvProps.Name = "mEnvProps"
        Me.mEnvProps.Size = New System.Drawing.Size(239, 22)
        Me.mEnvProps.Text = "Environmental Properties"
        '
        'mPulsation
        '
        Me.mPulsation.Name = "mPulsation"
        Me.mPulsation.Size = New System.Drawing.Size(239, 22)
        Me.mPulsation.Text = "Pulsation"
        '
        'mSectioning
        '
        Me.mSectioning.Name = "mSectioning"
        Me.mSectioning.Size = New System.Drawing.Size(239, 22)
        Me.mSectioning.Text = "Sectioning"
        '
        'mMOCTransient
        '
        Me.mMOCTransient.Name = "mMOCTransient"
        Me.mMOCTransient.Size = New System.Drawing.Size(239, 22)
        Me.mMOCTransient.Text = "MOC Transient"
        '
        'mForces
        '
        Me.mForces.Name = "mForces"
        Me.mForces.Size = New System.Drawing.Size(239, 22)
        Me.mForces.Text = "Forces"
        '
        'mAdvancedParams
        '
        Me.mAdvancedParams.Name = "mAdvancedParams"
        Me.mAdvancedParams.Size = New System.Drawing.Size(239, 22)
        Me.mAdvancedParams.Text = "Advanced Transient Parameters"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(157, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(178, 92)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 1)
        Me.Label10.TabIndex = 0
        '
        'menu
        '
        Me.menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Vanilla, Me.GSC, Me.XTS, Me.SSL, Me.ANS, Me.PFA})
        Me.menu.Name = "menu"
        Me.menu.Size = New System.Drawing.Size(109, 136)
        '
        'Vanilla
        '
        Me.Vanilla.Name = "Vanilla"
        Me.Vanilla.Size = New System.Drawing.Size(108, 22)
        Me.Vanilla.Text = "Vanilla"
        '
        'GSC
        '
        Me.GSC.Name = "GSC"
        Me.GSC.Size = New System.Drawing.Size(108, 22)
        Me.GSC.Text = "GSC"
        '
        'XTS
        '
        Me.XTS.Name = "XTS"
        Me.XTS.Size = New System.Drawing.Size(108, 22)
        Me.XTS.Text = "XTS"
        '
        'SSL
        '
        Me.SSL.Name = "SSL"
        Me.SSL.Size = New System.Drawing.Size(108, 22)
        Me.SSL.Text = "SSL"
        '
        'ANS
        '
        Me.ANS.Name = "ANS"
        Me.ANS.Size = New System.Drawing.Size(108, 22)
        Me.ANS.Text = "ANS"
        '
        'PFA
        '
        Me.PFA.Name = "PFA"
        Me.PFA.Size = New System.Drawing.Size(108, 22)
        Me.PFA.Text = "PFA"
        '
        'TIM_Highlight
        '
        Me.TIM_Highlight.Interval = 500
        '
        'PAGE_General
        '
        Me.PAGE_General.Caption = "PAGE_General"
        Me.PAGE_General.Name = "PAGE_General"
        Me.PAGE_General.Size = New System.Drawing.Size(785, 574)
        '
        'ToolTipController1
        '
        Me.ToolTipController1.AutoPopDelay = 50000
        Me.ToolTipController1.KeepWhileHovered = True
        Me.ToolTipController1.Rounded = True
        '
        'TIM_RefreshStatus
        '
        Me.TIM_RefreshStatus.Interval = 1000
        '
        'Workspace_Layers_Setup_Form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1005, 629)
        Me.Controls.Add(Me.PNL_AnalysisSetup)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1021, 430)
        Me.Name = "Workspace_Layers_Setup_Form"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Layer Setup"
        Me.Panel1.ResumeLayout(False)
        Me.PNL_SectionSpace.ResumeLayout(False)
        Me.PNL_SectionUCSpace.ResumeLayout(False)
        CType(Me.AccordionControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PNL_AnalysisSetup.ResumeLayout(False)
        Me.PNL_Footer.ResumeLayout(False)
        CType(Me.PIC_FormGrip, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mSameAsParent.ResumeLayout(False)
        Me.menu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents AccordionControl As DevExpress.XtraBars.Navigation.AccordionControl
    Friend WithEvents CheckEdit1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PNL_AnalysisSetup As System.Windows.Forms.Panel
    Friend WithEvents PNL_Footer As System.Windows.Forms.Panel
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents PNL_FooterSeparator As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents GRP_PipesJunctions As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents GRP_DisplayText As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents ACC_PipeJcts As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents menu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Vanilla As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GSC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XTS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SSL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ANS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PFA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TIM_Highlight As System.Windows.Forms.Timer
    Friend WithEvents PNL_SectionSpace As System.Windows.Forms.Panel
    Friend WithEvents PNL_NavSeparator As System.Windows.Forms.Panel
    Friend WithEvents PAGE_General As DevExpress.XtraBars.Navigation.NavigationPage
    Friend WithEvents PNL_SectionUCSpace As System.Windows.Forms.Panel
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents PIC_FormGrip As System.Windows.Forms.PictureBox
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents mSameAsParent As ContextMenuStrip
    Friend WithEvents mSimMode As ToolStripMenuItem
    Friend WithEvents mArrowSteadySolution As ToolStripMenuItem
    Friend WithEvents mMOCSteadySolution As ToolStripMenuItem
    Friend WithEvents mFluid As ToolStripMenuItem
    Friend WithEvents mEnvProps As ToolStripMenuItem
    Friend WithEvents mPulsation As ToolStripMenuItem
    Friend WithEvents mSectioning As ToolStripMenuItem
    Friend WithEvents mMOCTransient As ToolStripMenuItem
    Friend WithEvents mForces As ToolStripMenuItem
    Friend WithEvents mAdvancedParams As ToolStripMenuItem
    Friend WithEvents TIM_RefreshStatus As System.Windows.Forms.Timer
    Friend WithEvents GRP_AnnotationsDrawings As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents ACC_TextParameters_Pipe As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents ACC_DisplayText_Objects As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents ACC_Annotations As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents ACC_Drawings As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents ACC_TextParameters_Jct As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents PNL_TitleSeparator As Panel
    Friend WithEvents GRP_ColorMap As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents ACC_ColorMap As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents GRP_ScenarioComparison As DevExpress.XtraBars.Navigation.AccordionControlElement
    Friend WithEvents ACC_ScenarioComparison As DevExpress.XtraBars.Navigation.AccordionControlElement
End Class
