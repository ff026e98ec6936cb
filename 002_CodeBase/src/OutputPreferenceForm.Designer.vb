<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutputPreferenceForm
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
        Me.TAB_OutputControl = New System.Windows.Forms.TabControl()
        Me.TAB_OutputControl_Page0 = New System.Windows.Forms.TabPage()
        Me.CMB_ParamUnits = New CodeBase.AFTComboBox()
        Me.LBL_Reorder = New System.Windows.Forms.Label()
        Me.BTN_MoveDown = New System.Windows.Forms.Button()
        Me.BTN_MoveUp = New System.Windows.Forms.Button()
        Me.LST_ShowParameters = New CodeBase.AFTListBox()
        Me.LST_UnusedParameters = New CodeBase.AFTListBox()
        Me.PNL_ParamDescription = New System.Windows.Forms.Panel()
        Me.LBL_DescriptionText = New System.Windows.Forms.Label()
        Me.LBL_ShortNameText = New System.Windows.Forms.Label()
        Me.LBL_ResultsHeaderText = New System.Windows.Forms.Label()
        Me.LBL_Description = New System.Windows.Forms.Label()
        Me.LBL_ShortName = New System.Windows.Forms.Label()
        Me.LBL_ResultsHeader = New System.Windows.Forms.Label()
        Me.BTN_UsePreferredUnits = New System.Windows.Forms.Button()
        Me.LBL_PipeUnits = New System.Windows.Forms.Label()
        Me.BTN_RemoveAll = New System.Windows.Forms.Button()
        Me.BTN_Remove = New System.Windows.Forms.Button()
        Me.BTN_Add = New System.Windows.Forms.Button()
        Me.LBL_UsedPipeParameters = New System.Windows.Forms.Label()
        Me.LBL_UnusedPipeParameters = New System.Windows.Forms.Label()
        Me.TAB_OutputControl_Page1 = New System.Windows.Forms.TabPage()
        Me.GBX_Formatting = New System.Windows.Forms.GroupBox()
        Me.CMB_MagnitudeLimit = New System.Windows.Forms.ComboBox()
        Me.LBL_MagnitudeLimit = New System.Windows.Forms.Label()
        Me.CMB_AlignmentOptions = New System.Windows.Forms.ComboBox()
        Me.CHK_UseExpNotation = New System.Windows.Forms.CheckBox()
        Me.CMB_MinimumDigits = New System.Windows.Forms.ComboBox()
        Me.LBL_Digits = New System.Windows.Forms.Label()
        Me.GBX_SingleFormat = New System.Windows.Forms.GroupBox()
        Me.PIC_SinglePointPreview = New System.Windows.Forms.PictureBox()
        Me.OPT_RowColOrder1 = New System.Windows.Forms.RadioButton()
        Me.OPT_RowColOrder0 = New System.Windows.Forms.RadioButton()
        Me.CHK_WrapHeaders0 = New System.Windows.Forms.CheckBox()
        Me.CHK_ShortNames0 = New System.Windows.Forms.CheckBox()
        Me.GBX_RangeFormat = New System.Windows.Forms.GroupBox()
        Me.PIC_RangePreview = New System.Windows.Forms.PictureBox()
        Me.OPT_RangeRowColOrder1 = New System.Windows.Forms.RadioButton()
        Me.OPT_RangeRowColOrder0 = New System.Windows.Forms.RadioButton()
        Me.CHK_WrapHeaders1 = New System.Windows.Forms.CheckBox()
        Me.CHK_ShortNames1 = New System.Windows.Forms.CheckBox()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_AppDefaults = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_UserDefaults = New System.Windows.Forms.Button()
        Me.BTN_SetAsDefault = New System.Windows.Forms.Button()
        Me.BTN_LoadFormat = New System.Windows.Forms.Button()
        Me.BTN_SaveFormat = New System.Windows.Forms.Button()
        Me.CMB_TempUnits = New CodeBase.AFTComboBox()
        Me.TAB_OutputControl.SuspendLayout()
        Me.TAB_OutputControl_Page0.SuspendLayout()
        Me.PNL_ParamDescription.SuspendLayout()
        Me.TAB_OutputControl_Page1.SuspendLayout()
        Me.GBX_Formatting.SuspendLayout()
        Me.GBX_SingleFormat.SuspendLayout()
        CType(Me.PIC_SinglePointPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GBX_RangeFormat.SuspendLayout()
        CType(Me.PIC_RangePreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TAB_OutputControl
        '
        Me.TAB_OutputControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TAB_OutputControl.Controls.Add(Me.TAB_OutputControl_Page0)
        Me.TAB_OutputControl.Controls.Add(Me.TAB_OutputControl_Page1)
        Me.TAB_OutputControl.Location = New System.Drawing.Point(12, 12)
        Me.TAB_OutputControl.Name = "TAB_OutputControl"
        Me.TAB_OutputControl.SelectedIndex = 0
        Me.TAB_OutputControl.Size = New System.Drawing.Size(704, 487)
        Me.TAB_OutputControl.TabIndex = 0
        Me.TAB_OutputControl.TabStop = False
        '
        'TAB_OutputControl_Page0
        '
        Me.TAB_OutputControl_Page0.BackColor = System.Drawing.Color.White
        Me.TAB_OutputControl_Page0.Controls.Add(Me.CMB_ParamUnits)
        Me.TAB_OutputControl_Page0.Controls.Add(Me.LBL_Reorder)
        Me.TAB_OutputControl_Page0.Controls.Add(Me.BTN_MoveDown)
        Me.TAB_OutputControl_Page0.Controls.Add(Me.BTN_MoveUp)
        Me.TAB_OutputControl_Page0.Controls.Add(Me.LST_ShowParameters)
        Me.TAB_OutputControl_Page0.Controls.Add(Me.LST_UnusedParameters)
        Me.TAB_OutputControl_Page0.Controls.Add(Me.PNL_ParamDescription)
        Me.TAB_OutputControl_Page0.Controls.Add(Me.BTN_UsePreferredUnits)
        Me.TAB_OutputControl_Page0.Controls.Add(Me.LBL_PipeUnits)
        Me.TAB_OutputControl_Page0.Controls.Add(Me.BTN_RemoveAll)
        Me.TAB_OutputControl_Page0.Controls.Add(Me.BTN_Remove)
        Me.TAB_OutputControl_Page0.Controls.Add(Me.BTN_Add)
        Me.TAB_OutputControl_Page0.Controls.Add(Me.LBL_UsedPipeParameters)
        Me.TAB_OutputControl_Page0.Controls.Add(Me.LBL_UnusedPipeParameters)
        Me.TAB_OutputControl_Page0.Location = New System.Drawing.Point(4, 22)
        Me.TAB_OutputControl_Page0.Name = "TAB_OutputControl_Page0"
        Me.TAB_OutputControl_Page0.Padding = New System.Windows.Forms.Padding(3)
        Me.TAB_OutputControl_Page0.Size = New System.Drawing.Size(696, 461)
        Me.TAB_OutputControl_Page0.TabIndex = 0
        Me.TAB_OutputControl_Page0.Text = "Property Output"
        '
        'CMB_ParamUnits
        '
        Me.CMB_ParamUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ParamUnits.FormattingEnabled = True
        Me.CMB_ParamUnits.Location = New System.Drawing.Point(540, 280)
        Me.CMB_ParamUnits.Name = "CMB_ParamUnits"
        Me.CMB_ParamUnits.Size = New System.Drawing.Size(116, 21)
        Me.CMB_ParamUnits.Sorted = True
        Me.CMB_ParamUnits.TabIndex = 0
        Me.CMB_ParamUnits.TabStop = False
        '
        'LBL_Reorder
        '
        Me.LBL_Reorder.AutoSize = True
        Me.LBL_Reorder.Location = New System.Drawing.Point(645, 7)
        Me.LBL_Reorder.Name = "LBL_Reorder"
        Me.LBL_Reorder.Size = New System.Drawing.Size(45, 13)
        Me.LBL_Reorder.TabIndex = 17
        Me.LBL_Reorder.Text = "Reorder"
        '
        'BTN_MoveDown
        '
        Me.BTN_MoveDown.Location = New System.Drawing.Point(658, 43)
        Me.BTN_MoveDown.Name = "BTN_MoveDown"
        Me.BTN_MoveDown.Size = New System.Drawing.Size(22, 22)
        Me.BTN_MoveDown.TabIndex = 0
        Me.BTN_MoveDown.TabStop = False
        Me.BTN_MoveDown.Text = "▼"
        Me.BTN_MoveDown.UseVisualStyleBackColor = True
        '
        'BTN_MoveUp
        '
        Me.BTN_MoveUp.Location = New System.Drawing.Point(658, 22)
        Me.BTN_MoveUp.Name = "BTN_MoveUp"
        Me.BTN_MoveUp.Size = New System.Drawing.Size(22, 22)
        Me.BTN_MoveUp.TabIndex = 0
        Me.BTN_MoveUp.TabStop = False
        Me.BTN_MoveUp.Text = "▲"
        Me.BTN_MoveUp.UseVisualStyleBackColor = True
        '
        'LST_ShowParameters
        '
        Me.LST_ShowParameters.FormattingEnabled = True
        Me.LST_ShowParameters.Location = New System.Drawing.Point(355, 23)
        Me.LST_ShowParameters.Name = "LST_ShowParameters"
        Me.LST_ShowParameters.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_ShowParameters.Size = New System.Drawing.Size(301, 251)
        Me.LST_ShowParameters.TabIndex = 0
        Me.LST_ShowParameters.TabStop = False
        '
        'LST_UnusedParameters
        '
        Me.LST_UnusedParameters.FormattingEnabled = True
        Me.LST_UnusedParameters.Location = New System.Drawing.Point(10, 23)
        Me.LST_UnusedParameters.Name = "LST_UnusedParameters"
        Me.LST_UnusedParameters.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_UnusedParameters.Size = New System.Drawing.Size(222, 251)
        Me.LST_UnusedParameters.Sorted = True
        Me.LST_UnusedParameters.TabIndex = 0
        Me.LST_UnusedParameters.TabStop = False
        '
        'PNL_ParamDescription
        '
        Me.PNL_ParamDescription.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PNL_ParamDescription.Controls.Add(Me.LBL_DescriptionText)
        Me.PNL_ParamDescription.Controls.Add(Me.LBL_ShortNameText)
        Me.PNL_ParamDescription.Controls.Add(Me.LBL_ResultsHeaderText)
        Me.PNL_ParamDescription.Controls.Add(Me.LBL_Description)
        Me.PNL_ParamDescription.Controls.Add(Me.LBL_ShortName)
        Me.PNL_ParamDescription.Controls.Add(Me.LBL_ResultsHeader)
        Me.PNL_ParamDescription.Location = New System.Drawing.Point(6, 335)
        Me.PNL_ParamDescription.Name = "PNL_ParamDescription"
        Me.PNL_ParamDescription.Size = New System.Drawing.Size(684, 119)
        Me.PNL_ParamDescription.TabIndex = 0
        '
        'LBL_DescriptionText
        '
        Me.LBL_DescriptionText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LBL_DescriptionText.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LBL_DescriptionText.Location = New System.Drawing.Point(68, 55)
        Me.LBL_DescriptionText.Name = "LBL_DescriptionText"
        Me.LBL_DescriptionText.Size = New System.Drawing.Size(604, 52)
        Me.LBL_DescriptionText.TabIndex = 0
        '
        'LBL_ShortNameText
        '
        Me.LBL_ShortNameText.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LBL_ShortNameText.Location = New System.Drawing.Point(72, 32)
        Me.LBL_ShortNameText.Name = "LBL_ShortNameText"
        Me.LBL_ShortNameText.Size = New System.Drawing.Size(600, 19)
        Me.LBL_ShortNameText.TabIndex = 0
        '
        'LBL_ResultsHeaderText
        '
        Me.LBL_ResultsHeaderText.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ResultsHeaderText.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.LBL_ResultsHeaderText.Location = New System.Drawing.Point(118, 10)
        Me.LBL_ResultsHeaderText.Name = "LBL_ResultsHeaderText"
        Me.LBL_ResultsHeaderText.Size = New System.Drawing.Size(554, 18)
        Me.LBL_ResultsHeaderText.TabIndex = 0
        '
        'LBL_Description
        '
        Me.LBL_Description.AutoSize = True
        Me.LBL_Description.Location = New System.Drawing.Point(7, 55)
        Me.LBL_Description.Name = "LBL_Description"
        Me.LBL_Description.Size = New System.Drawing.Size(63, 13)
        Me.LBL_Description.TabIndex = 0
        Me.LBL_Description.Text = "Description:"
        Me.LBL_Description.Visible = False
        '
        'LBL_ShortName
        '
        Me.LBL_ShortName.AutoSize = True
        Me.LBL_ShortName.Location = New System.Drawing.Point(7, 32)
        Me.LBL_ShortName.Name = "LBL_ShortName"
        Me.LBL_ShortName.Size = New System.Drawing.Size(66, 13)
        Me.LBL_ShortName.TabIndex = 0
        Me.LBL_ShortName.Text = "Short Name:"
        Me.LBL_ShortName.Visible = False
        '
        'LBL_ResultsHeader
        '
        Me.LBL_ResultsHeader.AutoSize = True
        Me.LBL_ResultsHeader.Location = New System.Drawing.Point(7, 10)
        Me.LBL_ResultsHeader.Name = "LBL_ResultsHeader"
        Me.LBL_ResultsHeader.Size = New System.Drawing.Size(113, 13)
        Me.LBL_ResultsHeader.TabIndex = 0
        Me.LBL_ResultsHeader.Text = "Results Table Header:"
        Me.LBL_ResultsHeader.Visible = False
        '
        'BTN_UsePreferredUnits
        '
        Me.BTN_UsePreferredUnits.Location = New System.Drawing.Point(540, 307)
        Me.BTN_UsePreferredUnits.Name = "BTN_UsePreferredUnits"
        Me.BTN_UsePreferredUnits.Size = New System.Drawing.Size(116, 22)
        Me.BTN_UsePreferredUnits.TabIndex = 0
        Me.BTN_UsePreferredUnits.TabStop = False
        Me.BTN_UsePreferredUnits.Text = "Us&e Preferred Units..."
        Me.BTN_UsePreferredUnits.UseVisualStyleBackColor = True
        '
        'LBL_PipeUnits
        '
        Me.LBL_PipeUnits.AutoSize = True
        Me.LBL_PipeUnits.Location = New System.Drawing.Point(505, 283)
        Me.LBL_PipeUnits.Name = "LBL_PipeUnits"
        Me.LBL_PipeUnits.Size = New System.Drawing.Size(34, 13)
        Me.LBL_PipeUnits.TabIndex = 0
        Me.LBL_PipeUnits.Text = "Units:"
        '
        'BTN_RemoveAll
        '
        Me.BTN_RemoveAll.Location = New System.Drawing.Point(249, 163)
        Me.BTN_RemoveAll.Name = "BTN_RemoveAll"
        Me.BTN_RemoveAll.Size = New System.Drawing.Size(90, 23)
        Me.BTN_RemoveAll.TabIndex = 0
        Me.BTN_RemoveAll.TabStop = False
        Me.BTN_RemoveAll.Text = "◀  Remove A&ll"
        Me.BTN_RemoveAll.UseVisualStyleBackColor = True
        '
        'BTN_Remove
        '
        Me.BTN_Remove.Location = New System.Drawing.Point(249, 98)
        Me.BTN_Remove.Name = "BTN_Remove"
        Me.BTN_Remove.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Remove.TabIndex = 0
        Me.BTN_Remove.TabStop = False
        Me.BTN_Remove.Text = "◀  Re&move"
        Me.BTN_Remove.UseVisualStyleBackColor = True
        '
        'BTN_Add
        '
        Me.BTN_Add.Location = New System.Drawing.Point(249, 69)
        Me.BTN_Add.Name = "BTN_Add"
        Me.BTN_Add.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Add.TabIndex = 0
        Me.BTN_Add.TabStop = False
        Me.BTN_Add.Text = "&Add  ▶"
        Me.BTN_Add.UseVisualStyleBackColor = True
        '
        'LBL_UsedPipeParameters
        '
        Me.LBL_UsedPipeParameters.AutoSize = True
        Me.LBL_UsedPipeParameters.Location = New System.Drawing.Point(352, 7)
        Me.LBL_UsedPipeParameters.Name = "LBL_UsedPipeParameters"
        Me.LBL_UsedPipeParameters.Size = New System.Drawing.Size(132, 13)
        Me.LBL_UsedPipeParameters.TabIndex = 2
        Me.LBL_UsedPipeParameters.Text = "Show Output in This Order"
        '
        'LBL_UnusedPipeParameters
        '
        Me.LBL_UnusedPipeParameters.AutoSize = True
        Me.LBL_UnusedPipeParameters.Location = New System.Drawing.Point(7, 7)
        Me.LBL_UnusedPipeParameters.Name = "LBL_UnusedPipeParameters"
        Me.LBL_UnusedPipeParameters.Size = New System.Drawing.Size(100, 13)
        Me.LBL_UnusedPipeParameters.TabIndex = 1
        Me.LBL_UnusedPipeParameters.Text = "Available Properties"
        '
        'TAB_OutputControl_Page1
        '
        Me.TAB_OutputControl_Page1.Controls.Add(Me.GBX_Formatting)
        Me.TAB_OutputControl_Page1.Controls.Add(Me.GBX_SingleFormat)
        Me.TAB_OutputControl_Page1.Controls.Add(Me.GBX_RangeFormat)
        Me.TAB_OutputControl_Page1.Location = New System.Drawing.Point(4, 22)
        Me.TAB_OutputControl_Page1.Name = "TAB_OutputControl_Page1"
        Me.TAB_OutputControl_Page1.Padding = New System.Windows.Forms.Padding(3)
        Me.TAB_OutputControl_Page1.Size = New System.Drawing.Size(696, 461)
        Me.TAB_OutputControl_Page1.TabIndex = 1
        Me.TAB_OutputControl_Page1.Text = "Formatting"
        Me.TAB_OutputControl_Page1.UseVisualStyleBackColor = True
        '
        'GBX_Formatting
        '
        Me.GBX_Formatting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GBX_Formatting.Controls.Add(Me.CMB_MagnitudeLimit)
        Me.GBX_Formatting.Controls.Add(Me.LBL_MagnitudeLimit)
        Me.GBX_Formatting.Controls.Add(Me.CMB_AlignmentOptions)
        Me.GBX_Formatting.Controls.Add(Me.CHK_UseExpNotation)
        Me.GBX_Formatting.Controls.Add(Me.CMB_MinimumDigits)
        Me.GBX_Formatting.Controls.Add(Me.LBL_Digits)
        Me.GBX_Formatting.Location = New System.Drawing.Point(6, 310)
        Me.GBX_Formatting.Name = "GBX_Formatting"
        Me.GBX_Formatting.Size = New System.Drawing.Size(337, 145)
        Me.GBX_Formatting.TabIndex = 0
        Me.GBX_Formatting.TabStop = False
        Me.GBX_Formatting.Text = "Number Formatting"
        '
        'CMB_MagnitudeLimit
        '
        Me.CMB_MagnitudeLimit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MagnitudeLimit.FormattingEnabled = True
        Me.CMB_MagnitudeLimit.Location = New System.Drawing.Point(230, 114)
        Me.CMB_MagnitudeLimit.Name = "CMB_MagnitudeLimit"
        Me.CMB_MagnitudeLimit.Size = New System.Drawing.Size(64, 21)
        Me.CMB_MagnitudeLimit.TabIndex = 12
        '
        'LBL_MagnitudeLimit
        '
        Me.LBL_MagnitudeLimit.AutoSize = True
        Me.LBL_MagnitudeLimit.Location = New System.Drawing.Point(99, 117)
        Me.LBL_MagnitudeLimit.Name = "LBL_MagnitudeLimit"
        Me.LBL_MagnitudeLimit.Size = New System.Drawing.Size(125, 13)
        Me.LBL_MagnitudeLimit.TabIndex = 4
        Me.LBL_MagnitudeLimit.Text = "Order of Magnitude Limit:"
        '
        'CMB_AlignmentOptions
        '
        Me.CMB_AlignmentOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_AlignmentOptions.FormattingEnabled = True
        Me.CMB_AlignmentOptions.Location = New System.Drawing.Point(12, 80)
        Me.CMB_AlignmentOptions.Name = "CMB_AlignmentOptions"
        Me.CMB_AlignmentOptions.Size = New System.Drawing.Size(282, 21)
        Me.CMB_AlignmentOptions.TabIndex = 11
        '
        'CHK_UseExpNotation
        '
        Me.CHK_UseExpNotation.AutoSize = True
        Me.CHK_UseExpNotation.Location = New System.Drawing.Point(13, 52)
        Me.CHK_UseExpNotation.Name = "CHK_UseExpNotation"
        Me.CHK_UseExpNotation.Size = New System.Drawing.Size(182, 17)
        Me.CHK_UseExpNotation.TabIndex = 10
        Me.CHK_UseExpNotation.Text = "Always Use E&xponential Notation"
        Me.CHK_UseExpNotation.UseVisualStyleBackColor = True
        '
        'CMB_MinimumDigits
        '
        Me.CMB_MinimumDigits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MinimumDigits.FormattingEnabled = True
        Me.CMB_MinimumDigits.Location = New System.Drawing.Point(148, 22)
        Me.CMB_MinimumDigits.Name = "CMB_MinimumDigits"
        Me.CMB_MinimumDigits.Size = New System.Drawing.Size(99, 21)
        Me.CMB_MinimumDigits.TabIndex = 9
        '
        'LBL_Digits
        '
        Me.LBL_Digits.AutoSize = True
        Me.LBL_Digits.Location = New System.Drawing.Point(10, 25)
        Me.LBL_Digits.Name = "LBL_Digits"
        Me.LBL_Digits.Size = New System.Drawing.Size(132, 13)
        Me.LBL_Digits.TabIndex = 0
        Me.LBL_Digits.Text = "Minimum Number of Digits:"
        '
        'GBX_SingleFormat
        '
        Me.GBX_SingleFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GBX_SingleFormat.Controls.Add(Me.PIC_SinglePointPreview)
        Me.GBX_SingleFormat.Controls.Add(Me.OPT_RowColOrder1)
        Me.GBX_SingleFormat.Controls.Add(Me.OPT_RowColOrder0)
        Me.GBX_SingleFormat.Controls.Add(Me.CHK_WrapHeaders0)
        Me.GBX_SingleFormat.Controls.Add(Me.CHK_ShortNames0)
        Me.GBX_SingleFormat.Location = New System.Drawing.Point(6, 6)
        Me.GBX_SingleFormat.Name = "GBX_SingleFormat"
        Me.GBX_SingleFormat.Size = New System.Drawing.Size(337, 298)
        Me.GBX_SingleFormat.TabIndex = 0
        Me.GBX_SingleFormat.TabStop = False
        Me.GBX_SingleFormat.Text = "Single Point Output Formatting"
        '
        'PIC_SinglePointPreview
        '
        Me.PIC_SinglePointPreview.Location = New System.Drawing.Point(44, 151)
        Me.PIC_SinglePointPreview.Name = "PIC_SinglePointPreview"
        Me.PIC_SinglePointPreview.Size = New System.Drawing.Size(250, 121)
        Me.PIC_SinglePointPreview.TabIndex = 5
        Me.PIC_SinglePointPreview.TabStop = False
        '
        'OPT_RowColOrder1
        '
        Me.OPT_RowColOrder1.AutoSize = True
        Me.OPT_RowColOrder1.Location = New System.Drawing.Point(13, 109)
        Me.OPT_RowColOrder1.Name = "OPT_RowColOrder1"
        Me.OPT_RowColOrder1.Size = New System.Drawing.Size(108, 17)
        Me.OPT_RowColOrder1.TabIndex = 4
        Me.OPT_RowColOrder1.TabStop = True
        Me.OPT_RowColOrder1.Text = "Proper&ties in Row"
        Me.OPT_RowColOrder1.UseVisualStyleBackColor = True
        '
        'OPT_RowColOrder0
        '
        Me.OPT_RowColOrder0.AutoSize = True
        Me.OPT_RowColOrder0.Location = New System.Drawing.Point(13, 86)
        Me.OPT_RowColOrder0.Name = "OPT_RowColOrder0"
        Me.OPT_RowColOrder0.Size = New System.Drawing.Size(121, 17)
        Me.OPT_RowColOrder0.TabIndex = 3
        Me.OPT_RowColOrder0.TabStop = True
        Me.OPT_RowColOrder0.Text = "Properties in &Column"
        Me.OPT_RowColOrder0.UseVisualStyleBackColor = True
        '
        'CHK_WrapHeaders0
        '
        Me.CHK_WrapHeaders0.AutoSize = True
        Me.CHK_WrapHeaders0.Location = New System.Drawing.Point(13, 48)
        Me.CHK_WrapHeaders0.Name = "CHK_WrapHeaders0"
        Me.CHK_WrapHeaders0.Size = New System.Drawing.Size(125, 17)
        Me.CHK_WrapHeaders0.TabIndex = 2
        Me.CHK_WrapHeaders0.Text = "Wrap Ta&ble Headers"
        Me.CHK_WrapHeaders0.UseVisualStyleBackColor = True
        '
        'CHK_ShortNames0
        '
        Me.CHK_ShortNames0.AutoSize = True
        Me.CHK_ShortNames0.Location = New System.Drawing.Point(13, 25)
        Me.CHK_ShortNames0.Name = "CHK_ShortNames0"
        Me.CHK_ShortNames0.Size = New System.Drawing.Size(160, 17)
        Me.CHK_ShortNames0.TabIndex = 1
        Me.CHK_ShortNames0.Text = "Use Short P&arameter Names"
        Me.CHK_ShortNames0.UseVisualStyleBackColor = True
        '
        'GBX_RangeFormat
        '
        Me.GBX_RangeFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GBX_RangeFormat.Controls.Add(Me.PIC_RangePreview)
        Me.GBX_RangeFormat.Controls.Add(Me.OPT_RangeRowColOrder1)
        Me.GBX_RangeFormat.Controls.Add(Me.OPT_RangeRowColOrder0)
        Me.GBX_RangeFormat.Controls.Add(Me.CHK_WrapHeaders1)
        Me.GBX_RangeFormat.Controls.Add(Me.CHK_ShortNames1)
        Me.GBX_RangeFormat.Location = New System.Drawing.Point(349, 6)
        Me.GBX_RangeFormat.Name = "GBX_RangeFormat"
        Me.GBX_RangeFormat.Size = New System.Drawing.Size(341, 298)
        Me.GBX_RangeFormat.TabIndex = 0
        Me.GBX_RangeFormat.TabStop = False
        Me.GBX_RangeFormat.Text = "Range Table Output Formatting"
        '
        'PIC_RangePreview
        '
        Me.PIC_RangePreview.Location = New System.Drawing.Point(47, 151)
        Me.PIC_RangePreview.Name = "PIC_RangePreview"
        Me.PIC_RangePreview.Size = New System.Drawing.Size(250, 121)
        Me.PIC_RangePreview.TabIndex = 6
        Me.PIC_RangePreview.TabStop = False
        '
        'OPT_RangeRowColOrder1
        '
        Me.OPT_RangeRowColOrder1.AutoSize = True
        Me.OPT_RangeRowColOrder1.Location = New System.Drawing.Point(13, 109)
        Me.OPT_RangeRowColOrder1.Name = "OPT_RangeRowColOrder1"
        Me.OPT_RangeRowColOrder1.Size = New System.Drawing.Size(146, 17)
        Me.OPT_RangeRowColOrder1.TabIndex = 8
        Me.OPT_RangeRowColOrder1.TabStop = True
        Me.OPT_RangeRowColOrder1.Text = "Rang&e Values in Columns"
        Me.OPT_RangeRowColOrder1.UseVisualStyleBackColor = True
        '
        'OPT_RangeRowColOrder0
        '
        Me.OPT_RangeRowColOrder0.AutoSize = True
        Me.OPT_RangeRowColOrder0.Location = New System.Drawing.Point(13, 86)
        Me.OPT_RangeRowColOrder0.Name = "OPT_RangeRowColOrder0"
        Me.OPT_RangeRowColOrder0.Size = New System.Drawing.Size(133, 17)
        Me.OPT_RangeRowColOrder0.TabIndex = 7
        Me.OPT_RangeRowColOrder0.TabStop = True
        Me.OPT_RangeRowColOrder0.Text = "Ran&ge Values in Rows"
        Me.OPT_RangeRowColOrder0.UseVisualStyleBackColor = True
        '
        'CHK_WrapHeaders1
        '
        Me.CHK_WrapHeaders1.AutoSize = True
        Me.CHK_WrapHeaders1.Location = New System.Drawing.Point(13, 48)
        Me.CHK_WrapHeaders1.Name = "CHK_WrapHeaders1"
        Me.CHK_WrapHeaders1.Size = New System.Drawing.Size(125, 17)
        Me.CHK_WrapHeaders1.TabIndex = 6
        Me.CHK_WrapHeaders1.Text = "&Wrap Table Headers"
        Me.CHK_WrapHeaders1.UseVisualStyleBackColor = True
        '
        'CHK_ShortNames1
        '
        Me.CHK_ShortNames1.AutoSize = True
        Me.CHK_ShortNames1.Location = New System.Drawing.Point(13, 25)
        Me.CHK_ShortNames1.Name = "CHK_ShortNames1"
        Me.CHK_ShortNames1.Size = New System.Drawing.Size(160, 17)
        Me.CHK_ShortNames1.TabIndex = 5
        Me.CHK_ShortNames1.Text = "Use Short Parameter &Names"
        Me.CHK_ShortNames1.UseVisualStyleBackColor = True
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.Location = New System.Drawing.Point(603, 511)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(110, 23)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.TabStop = False
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = True
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(603, 540)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(110, 23)
        Me.BTN_Cancel.TabIndex = 0
        Me.BTN_Cancel.TabStop = False
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = True
        '
        'BTN_AppDefaults
        '
        Me.BTN_AppDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_AppDefaults.Location = New System.Drawing.Point(487, 511)
        Me.BTN_AppDefaults.Name = "BTN_AppDefaults"
        Me.BTN_AppDefaults.Size = New System.Drawing.Size(110, 23)
        Me.BTN_AppDefaults.TabIndex = 0
        Me.BTN_AppDefaults.TabStop = False
        Me.BTN_AppDefaults.Text = "App &Defaults"
        Me.BTN_AppDefaults.UseVisualStyleBackColor = True
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.Location = New System.Drawing.Point(487, 540)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(110, 23)
        Me.BTN_Help.TabIndex = 0
        Me.BTN_Help.TabStop = False
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = True
        '
        'BTN_UserDefaults
        '
        Me.BTN_UserDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_UserDefaults.Location = New System.Drawing.Point(371, 511)
        Me.BTN_UserDefaults.Name = "BTN_UserDefaults"
        Me.BTN_UserDefaults.Size = New System.Drawing.Size(110, 23)
        Me.BTN_UserDefaults.TabIndex = 0
        Me.BTN_UserDefaults.TabStop = False
        Me.BTN_UserDefaults.Text = "&User Defaults"
        Me.BTN_UserDefaults.UseVisualStyleBackColor = True
        '
        'BTN_SetAsDefault
        '
        Me.BTN_SetAsDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SetAsDefault.Location = New System.Drawing.Point(371, 540)
        Me.BTN_SetAsDefault.Name = "BTN_SetAsDefault"
        Me.BTN_SetAsDefault.Size = New System.Drawing.Size(110, 23)
        Me.BTN_SetAsDefault.TabIndex = 0
        Me.BTN_SetAsDefault.TabStop = False
        Me.BTN_SetAsDefault.Text = "&Set as Default"
        Me.BTN_SetAsDefault.UseVisualStyleBackColor = True
        '
        'BTN_LoadFormat
        '
        Me.BTN_LoadFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_LoadFormat.Location = New System.Drawing.Point(240, 511)
        Me.BTN_LoadFormat.Name = "BTN_LoadFormat"
        Me.BTN_LoadFormat.Size = New System.Drawing.Size(125, 23)
        Me.BTN_LoadFormat.TabIndex = 0
        Me.BTN_LoadFormat.TabStop = False
        Me.BTN_LoadFormat.Text = "&Load Control Format..."
        Me.BTN_LoadFormat.UseVisualStyleBackColor = True
        '
        'BTN_SaveFormat
        '
        Me.BTN_SaveFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SaveFormat.Location = New System.Drawing.Point(240, 540)
        Me.BTN_SaveFormat.Name = "BTN_SaveFormat"
        Me.BTN_SaveFormat.Size = New System.Drawing.Size(125, 23)
        Me.BTN_SaveFormat.TabIndex = 0
        Me.BTN_SaveFormat.TabStop = False
        Me.BTN_SaveFormat.Text = "Sa&ve Control Format..."
        Me.BTN_SaveFormat.UseVisualStyleBackColor = True
        '
        'CMB_TempUnits
        '
        Me.CMB_TempUnits.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CMB_TempUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TempUnits.Enabled = False
        Me.CMB_TempUnits.FormattingEnabled = True
        Me.CMB_TempUnits.Location = New System.Drawing.Point(26, 525)
        Me.CMB_TempUnits.Name = "CMB_TempUnits"
        Me.CMB_TempUnits.Size = New System.Drawing.Size(121, 21)
        Me.CMB_TempUnits.TabIndex = 0
        Me.CMB_TempUnits.TabStop = False
        Me.CMB_TempUnits.Visible = False
        '
        'OutputPreferenceForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(728, 575)
        Me.ControlBox = False
        Me.Controls.Add(Me.CMB_TempUnits)
        Me.Controls.Add(Me.BTN_SaveFormat)
        Me.Controls.Add(Me.BTN_SetAsDefault)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_LoadFormat)
        Me.Controls.Add(Me.BTN_AppDefaults)
        Me.Controls.Add(Me.BTN_UserDefaults)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.TAB_OutputControl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OutputPreferenceForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Output Control"
        Me.TAB_OutputControl.ResumeLayout(False)
        Me.TAB_OutputControl_Page0.ResumeLayout(False)
        Me.TAB_OutputControl_Page0.PerformLayout()
        Me.PNL_ParamDescription.ResumeLayout(False)
        Me.PNL_ParamDescription.PerformLayout()
        Me.TAB_OutputControl_Page1.ResumeLayout(False)
        Me.GBX_Formatting.ResumeLayout(False)
        Me.GBX_Formatting.PerformLayout()
        Me.GBX_SingleFormat.ResumeLayout(False)
        Me.GBX_SingleFormat.PerformLayout()
        CType(Me.PIC_SinglePointPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GBX_RangeFormat.ResumeLayout(False)
        Me.GBX_RangeFormat.PerformLayout()
        CType(Me.PIC_RangePreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents TAB_OutputControl As System.Windows.Forms.TabControl
	Friend WithEvents TAB_OutputControl_Page0 As System.Windows.Forms.TabPage
	Friend WithEvents TAB_OutputControl_Page1 As System.Windows.Forms.TabPage
	Friend WithEvents GBX_RangeFormat As System.Windows.Forms.GroupBox
	Friend WithEvents GBX_SingleFormat As System.Windows.Forms.GroupBox
	Friend WithEvents OPT_RowColOrder1 As System.Windows.Forms.RadioButton
	Friend WithEvents OPT_RowColOrder0 As System.Windows.Forms.RadioButton
    Friend WithEvents CHK_WrapHeaders0 As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_ShortNames0 As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_WrapHeaders1 As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_ShortNames1 As System.Windows.Forms.CheckBox
    Friend WithEvents OPT_RangeRowColOrder1 As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_RangeRowColOrder0 As System.Windows.Forms.RadioButton
    Friend WithEvents GBX_Formatting As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_Digits As System.Windows.Forms.Label
    Friend WithEvents CMB_MinimumDigits As System.Windows.Forms.ComboBox
    Friend WithEvents CHK_UseExpNotation As System.Windows.Forms.CheckBox
    Friend WithEvents CMB_MagnitudeLimit As System.Windows.Forms.ComboBox
	Friend WithEvents LBL_MagnitudeLimit As System.Windows.Forms.Label
	Friend WithEvents CMB_AlignmentOptions As System.Windows.Forms.ComboBox
	Friend WithEvents BTN_OK As System.Windows.Forms.Button
	Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
	Friend WithEvents BTN_AppDefaults As System.Windows.Forms.Button
    Friend WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents BTN_UserDefaults As System.Windows.Forms.Button
    Friend WithEvents BTN_SetAsDefault As System.Windows.Forms.Button
    Friend WithEvents BTN_LoadFormat As System.Windows.Forms.Button
    Friend WithEvents BTN_SaveFormat As System.Windows.Forms.Button
    Friend WithEvents BTN_RemoveAll As System.Windows.Forms.Button
    Friend WithEvents BTN_Remove As System.Windows.Forms.Button
    Friend WithEvents BTN_Add As System.Windows.Forms.Button
    Friend WithEvents LBL_UsedPipeParameters As System.Windows.Forms.Label
    Friend WithEvents LBL_UnusedPipeParameters As System.Windows.Forms.Label
    Friend WithEvents LBL_PipeUnits As System.Windows.Forms.Label
    Friend WithEvents BTN_UsePreferredUnits As System.Windows.Forms.Button
    Friend WithEvents LST_ShowParameters As CodeBase.AFTListBox
    Friend WithEvents LST_UnusedParameters As CodeBase.AFTListBox
    Friend WithEvents BTN_MoveDown As System.Windows.Forms.Button
    Friend WithEvents BTN_MoveUp As System.Windows.Forms.Button
    Friend WithEvents LBL_Reorder As System.Windows.Forms.Label
    Friend WithEvents CMB_ParamUnits As CodeBase.AFTComboBox
    Friend WithEvents CMB_TempUnits As CodeBase.AFTComboBox
    Friend WithEvents PNL_ParamDescription As System.Windows.Forms.Panel
    Friend WithEvents LBL_DescriptionText As System.Windows.Forms.Label
    Friend WithEvents LBL_ShortNameText As System.Windows.Forms.Label
    Friend WithEvents LBL_ResultsHeaderText As System.Windows.Forms.Label
    Friend WithEvents LBL_Description As System.Windows.Forms.Label
    Friend WithEvents LBL_ShortName As System.Windows.Forms.Label
    Friend WithEvents LBL_ResultsHeader As System.Windows.Forms.Label
    Friend WithEvents PIC_SinglePointPreview As System.Windows.Forms.PictureBox
    Friend WithEvents PIC_RangePreview As System.Windows.Forms.PictureBox
End Class
