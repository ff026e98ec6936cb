<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WorkspaceLayers_GlobalSettings_Form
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
        Me.FRM_BackColor = New System.Windows.Forms.GroupBox()
        Me.BTN_ResetBackColor = New System.Windows.Forms.Button()
        Me.BTN_BackColor = New System.Windows.Forms.Button()
        Me.LBL_BackColor = New System.Windows.Forms.Label()
        Me.FRM_TextOptions = New System.Windows.Forms.GroupBox()
        Me.LST_TextOptions = New CodeBase.AFTCheckedListBox()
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
        Me.PIC_GridInfo = New System.Windows.Forms.PictureBox()
        Me.CMB_Digits = New CodeBase.AFTComboBox()
        Me.LBL_Digits = New System.Windows.Forms.Label()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.MNU_SaveUserPrefs2 = New DevExpress.XtraBars.BarButtonItem()
        Me.MNU_LoadUserPrefs2 = New DevExpress.XtraBars.BarButtonItem()
        Me.MNU_AFTDefaults2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BTN_Defaults = New CodeBase.AFTButtonSplit()
        Me.MNU_Defaults = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MNU_SaveUserPrefs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MNU_AFTDefaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.MNU_LoadUserPrefs = New System.Windows.Forms.ToolStripMenuItem()
        Me.FRM_BackColor.SuspendLayout()
        Me.FRM_TextOptions.SuspendLayout()
        Me.FRM_Font.SuspendLayout()
        Me.FRM_NumberFormat.SuspendLayout()
        CType(Me.PIC_GridInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MNU_Defaults.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_BackColor
        '
        Me.FRM_BackColor.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_BackColor.Controls.Add(Me.BTN_ResetBackColor)
        Me.FRM_BackColor.Controls.Add(Me.BTN_BackColor)
        Me.FRM_BackColor.Controls.Add(Me.LBL_BackColor)
        Me.FRM_BackColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_BackColor.Location = New System.Drawing.Point(12, 286)
        Me.FRM_BackColor.Name = "FRM_BackColor"
        Me.FRM_BackColor.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_BackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_BackColor.Size = New System.Drawing.Size(349, 75)
        Me.FRM_BackColor.TabIndex = 50
        Me.FRM_BackColor.TabStop = False
        Me.FRM_BackColor.Text = "Background Color"
        Me.FRM_BackColor.Visible = False
        '
        'BTN_ResetBackColor
        '
        Me.BTN_ResetBackColor.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ResetBackColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ResetBackColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ResetBackColor.Location = New System.Drawing.Point(269, 45)
        Me.BTN_ResetBackColor.Name = "BTN_ResetBackColor"
        Me.BTN_ResetBackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ResetBackColor.Size = New System.Drawing.Size(69, 21)
        Me.BTN_ResetBackColor.TabIndex = 10
        Me.BTN_ResetBackColor.Text = "Reset"
        Me.BTN_ResetBackColor.UseVisualStyleBackColor = False
        '
        'BTN_BackColor
        '
        Me.BTN_BackColor.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_BackColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_BackColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_BackColor.Location = New System.Drawing.Point(269, 21)
        Me.BTN_BackColor.Name = "BTN_BackColor"
        Me.BTN_BackColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_BackColor.Size = New System.Drawing.Size(69, 21)
        Me.BTN_BackColor.TabIndex = 9
        Me.BTN_BackColor.Text = "Change..."
        Me.BTN_BackColor.UseVisualStyleBackColor = False
        '
        'LBL_BackColor
        '
        Me.LBL_BackColor.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_BackColor.Location = New System.Drawing.Point(60, 23)
        Me.LBL_BackColor.Name = "LBL_BackColor"
        Me.LBL_BackColor.Size = New System.Drawing.Size(199, 41)
        Me.LBL_BackColor.TabIndex = 0
        Me.LBL_BackColor.Text = "Same As Workspace"
        Me.LBL_BackColor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FRM_TextOptions
        '
        Me.FRM_TextOptions.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TextOptions.Controls.Add(Me.LST_TextOptions)
        Me.FRM_TextOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TextOptions.Location = New System.Drawing.Point(10, 12)
        Me.FRM_TextOptions.Name = "FRM_TextOptions"
        Me.FRM_TextOptions.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TextOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TextOptions.Size = New System.Drawing.Size(237, 161)
        Me.FRM_TextOptions.TabIndex = 47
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
        Me.LST_TextOptions.Size = New System.Drawing.Size(200, 109)
        Me.LST_TextOptions.TabIndex = 0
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
        Me.FRM_Font.Location = New System.Drawing.Point(267, 12)
        Me.FRM_Font.Name = "FRM_Font"
        Me.FRM_Font.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Font.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Font.Size = New System.Drawing.Size(349, 161)
        Me.FRM_Font.TabIndex = 49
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
        Me.BTN_Fonts_Data.TabIndex = 2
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
        Me.BTN_Fonts_Title.TabIndex = 5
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
        Me.BTN_Fonts_Legend.TabIndex = 8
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
        Me.LBL_Font_Data.TabIndex = 1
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
        Me.LBL_Font_Title.TabIndex = 4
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
        Me.LBL_Font_Legend.TabIndex = 7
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
        Me.LBL_LegendFontCaption.TabIndex = 6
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
        Me.LBL_TitleFontCaption.TabIndex = 3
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
        Me.LBL_TextFontCaption.TabIndex = 0
        Me.LBL_TextFontCaption.Text = "&Data/ Text:"
        '
        'FRM_NumberFormat
        '
        Me.FRM_NumberFormat.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_NumberFormat.Controls.Add(Me.PIC_GridInfo)
        Me.FRM_NumberFormat.Controls.Add(Me.CMB_Digits)
        Me.FRM_NumberFormat.Controls.Add(Me.LBL_Digits)
        Me.FRM_NumberFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_NumberFormat.Location = New System.Drawing.Point(10, 178)
        Me.FRM_NumberFormat.Name = "FRM_NumberFormat"
        Me.FRM_NumberFormat.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_NumberFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_NumberFormat.Size = New System.Drawing.Size(237, 76)
        Me.FRM_NumberFormat.TabIndex = 48
        Me.FRM_NumberFormat.TabStop = False
        Me.FRM_NumberFormat.Text = "Numerical Formats"
        '
        'PIC_GridInfo
        '
        Me.PIC_GridInfo.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_GridInfo.Image = My.Resources.Resources.ti_tb_Help_OptAssistant
        Me.PIC_GridInfo.Location = New System.Drawing.Point(214, 10)
        Me.PIC_GridInfo.Name = "PIC_GridInfo"
        Me.PIC_GridInfo.Size = New System.Drawing.Size(21, 16)
        Me.PIC_GridInfo.TabIndex = 158
        Me.PIC_GridInfo.TabStop = False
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
        Me.CMB_Digits.TabIndex = 1
        '
        'LBL_Digits
        '
        Me.LBL_Digits.AutoSize = True
        Me.LBL_Digits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Digits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Digits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Digits.Location = New System.Drawing.Point(16, 24)
        Me.LBL_Digits.Name = "LBL_Digits"
        Me.LBL_Digits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Digits.Size = New System.Drawing.Size(132, 13)
        Me.LBL_Digits.TabIndex = 0
        Me.LBL_Digits.Text = "&Minimum Number of Digits:"
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlDarkDark
        Me.BTN_OK.Image = My.Resources.Resources.aft16_close
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(550, 247)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(75, 27)
        Me.BTN_OK.TabIndex = 51
        Me.BTN_OK.Text = "     Close"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'MNU_SaveUserPrefs2
        '
        Me.MNU_SaveUserPrefs2.Caption = "Save As User Defaults"
        Me.MNU_SaveUserPrefs2.Id = 0
        Me.MNU_SaveUserPrefs2.Name = "MNU_SaveUserPrefs2"
        '
        'MNU_LoadUserPrefs2
        '
        Me.MNU_LoadUserPrefs2.Caption = "Load User Defaults"
        Me.MNU_LoadUserPrefs2.Id = 1
        Me.MNU_LoadUserPrefs2.Name = "MNU_LoadUserPrefs2"
        '
        'MNU_AFTDefaults2
        '
        Me.MNU_AFTDefaults2.Caption = "Load Fathom Defaults"
        Me.MNU_AFTDefaults2.Id = 2
        Me.MNU_AFTDefaults2.Name = "MNU_AFTDefaults2"
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.MNU_SaveUserPrefs2, Me.MNU_LoadUserPrefs2, Me.MNU_AFTDefaults2})
        Me.BarManager1.MaxItemId = 3
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(642, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 301)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(642, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 301)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(642, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 301)
        '
        'BTN_Defaults
        '
        Me.BTN_Defaults.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BTN_Defaults.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_Defaults.ContextMenuStrip = Me.MNU_Defaults
        Me.BTN_Defaults.Location = New System.Drawing.Point(467, 247)
        Me.BTN_Defaults.Name = "BTN_Defaults"
        Me.BTN_Defaults.Size = New System.Drawing.Size(75, 27)
        Me.BTN_Defaults.SplitMenu = Nothing
        Me.BTN_Defaults.SplitMenuStrip = Me.MNU_Defaults
        Me.BTN_Defaults.TabIndex = 58
        Me.BTN_Defaults.Text = "Defaults"
        Me.BTN_Defaults.UseVisualStyleBackColor = False
        '
        'MNU_Defaults
        '
        Me.MNU_Defaults.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MNU_Defaults.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MNU_SaveUserPrefs, Me.ToolStripSeparator1, Me.MNU_LoadUserPrefs, Me.MNU_AFTDefaults})
        Me.MNU_Defaults.Name = "MNU_Defaults"
        Me.MNU_Defaults.Size = New System.Drawing.Size(207, 98)
        '
        'MNU_SaveUserPrefs
        '
        Me.MNU_SaveUserPrefs.Name = "MNU_SaveUserPrefs"
        Me.MNU_SaveUserPrefs.Size = New System.Drawing.Size(206, 22)
        Me.MNU_SaveUserPrefs.Text = "Save As User Defaults"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(203, 6)
        '
        'MNU_AFTDefaults
        '
        Me.MNU_AFTDefaults.Name = "MNU_AFTDefaults"
        Me.MNU_AFTDefaults.Size = New System.Drawing.Size(206, 22)
        Me.MNU_AFTDefaults.Text = "Reset to Fathom Defaults"
        '
        'MNU_LoadUserPrefs
        '
        Me.MNU_LoadUserPrefs.Name = "MNU_LoadUserPrefs"
        Me.MNU_LoadUserPrefs.Size = New System.Drawing.Size(206, 22)
        Me.MNU_LoadUserPrefs.Text = "Load User Defaults"
        '
        'WorkspaceLayers_GlobalSettings_Form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(642, 301)
        Me.ControlBox = False
        Me.Controls.Add(Me.BTN_Defaults)
        Me.Controls.Add(Me.FRM_NumberFormat)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.FRM_BackColor)
        Me.Controls.Add(Me.FRM_TextOptions)
        Me.Controls.Add(Me.FRM_Font)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WorkspaceLayers_GlobalSettings_Form"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Global Layer Settings"
        Me.FRM_BackColor.ResumeLayout(False)
        Me.FRM_TextOptions.ResumeLayout(False)
        Me.FRM_Font.ResumeLayout(False)
        Me.FRM_NumberFormat.ResumeLayout(False)
        Me.FRM_NumberFormat.PerformLayout()
        CType(Me.PIC_GridInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MNU_Defaults.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents FRM_BackColor As System.Windows.Forms.GroupBox
    Public WithEvents BTN_ResetBackColor As System.Windows.Forms.Button
    Public WithEvents BTN_BackColor As System.Windows.Forms.Button
    Friend WithEvents LBL_BackColor As System.Windows.Forms.Label
    Public WithEvents FRM_TextOptions As System.Windows.Forms.GroupBox
    Friend WithEvents LST_TextOptions As AFTCheckedListBox
    Public WithEvents FRM_Font As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Fonts_Data As System.Windows.Forms.Button
    Public WithEvents BTN_Fonts_Title As System.Windows.Forms.Button
    Public WithEvents BTN_Fonts_Legend As System.Windows.Forms.Button
    Public WithEvents LBL_Font_Data As System.Windows.Forms.Label
    Public WithEvents LBL_Font_Title As System.Windows.Forms.Label
    Public WithEvents LBL_Font_Legend As System.Windows.Forms.Label
    Public WithEvents LBL_LegendFontCaption As System.Windows.Forms.Label
    Public WithEvents LBL_TitleFontCaption As System.Windows.Forms.Label
    Public WithEvents LBL_TextFontCaption As System.Windows.Forms.Label
    Public WithEvents FRM_NumberFormat As System.Windows.Forms.GroupBox
    Friend WithEvents CMB_Digits As CodeBase.AFTComboBox
    Public WithEvents LBL_Digits As System.Windows.Forms.Label
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents PIC_GridInfo As System.Windows.Forms.PictureBox
    Friend WithEvents MNU_SaveUserPrefs2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MNU_LoadUserPrefs2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MNU_AFTDefaults2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BTN_Defaults As CodeBase.AFTButtonSplit
    Friend WithEvents MNU_Defaults As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MNU_SaveUserPrefs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MNU_AFTDefaults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MNU_LoadUserPrefs As System.Windows.Forms.ToolStripMenuItem
End Class
