<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UnitPreferenceForm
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
        Me.TAB_UnitPrefs = New System.Windows.Forms.TabControl()
        Me.TAB_UnitPrefs_Page0 = New System.Windows.Forms.TabPage()
        Me.GBX_UnitDescription = New System.Windows.Forms.GroupBox()
        Me.LBL_UnitDescription = New System.Windows.Forms.Label()
        Me.GBX_UnitSystem = New System.Windows.Forms.GroupBox()
        Me.CHK_MetricDefaults = New System.Windows.Forms.CheckBox()
        Me.BTN_ApplyDefaultUnits = New System.Windows.Forms.Button()
        Me.OPT_UnitSystem0 = New System.Windows.Forms.RadioButton()
        Me.OPT_UnitSystem2 = New System.Windows.Forms.RadioButton()
        Me.OPT_UnitSystem1 = New System.Windows.Forms.RadioButton()
        Me.BTN_SetAsPreferred = New System.Windows.Forms.Button()
        Me.BTN_ClearAll = New System.Windows.Forms.Button()
        Me.BTN_SelectAll_Metric = New System.Windows.Forms.Button()
        Me.BTN_SelectAll_English = New System.Windows.Forms.Button()
        Me.LBL_UnitsUsed = New System.Windows.Forms.Label()
        Me.LBL_PrefUnits = New System.Windows.Forms.Label()
        Me.LBL_UnitFamily = New System.Windows.Forms.Label()
        Me.TAB_UnitPrefs_Page1 = New System.Windows.Forms.TabPage()
        Me.CMB_AtmosphericPressureUnits = New System.Windows.Forms.ComboBox()
        Me.TXT_AtmosphericPressure = New System.Windows.Forms.TextBox()
        Me.LBL_AtmosphericPressure = New System.Windows.Forms.Label()
        Me.BTN_LoadPrefs = New System.Windows.Forms.Button()
        Me.BTN_SavePrefs = New System.Windows.Forms.Button()
        Me.BTN_UserDefaults = New System.Windows.Forms.Button()
        Me.BTN_SetAsDefault = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_AppDefaults = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.LST_UnitFamily = New CodeBase.AFTListBox()
        Me.LST_UnitsUsed = New CodeBase.AFTCheckedListBox()
        Me.TAB_UnitPrefs.SuspendLayout()
        Me.TAB_UnitPrefs_Page0.SuspendLayout()
        Me.GBX_UnitDescription.SuspendLayout()
        Me.GBX_UnitSystem.SuspendLayout()
        Me.TAB_UnitPrefs_Page1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TAB_UnitPrefs
        '
        Me.TAB_UnitPrefs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TAB_UnitPrefs.Controls.Add(Me.TAB_UnitPrefs_Page0)
        Me.TAB_UnitPrefs.Controls.Add(Me.TAB_UnitPrefs_Page1)
        Me.TAB_UnitPrefs.Location = New System.Drawing.Point(12, 12)
        Me.TAB_UnitPrefs.Name = "TAB_UnitPrefs"
        Me.TAB_UnitPrefs.SelectedIndex = 0
        Me.TAB_UnitPrefs.Size = New System.Drawing.Size(693, 462)
        Me.TAB_UnitPrefs.TabIndex = 0
        Me.TAB_UnitPrefs.TabStop = False
        '
        'TAB_UnitPrefs_Page0
        '
        Me.TAB_UnitPrefs_Page0.Controls.Add(Me.LST_UnitFamily)
        Me.TAB_UnitPrefs_Page0.Controls.Add(Me.LST_UnitsUsed)
        Me.TAB_UnitPrefs_Page0.Controls.Add(Me.GBX_UnitDescription)
        Me.TAB_UnitPrefs_Page0.Controls.Add(Me.GBX_UnitSystem)
        Me.TAB_UnitPrefs_Page0.Controls.Add(Me.BTN_SetAsPreferred)
        Me.TAB_UnitPrefs_Page0.Controls.Add(Me.BTN_ClearAll)
        Me.TAB_UnitPrefs_Page0.Controls.Add(Me.BTN_SelectAll_Metric)
        Me.TAB_UnitPrefs_Page0.Controls.Add(Me.BTN_SelectAll_English)
        Me.TAB_UnitPrefs_Page0.Controls.Add(Me.LBL_UnitsUsed)
        Me.TAB_UnitPrefs_Page0.Controls.Add(Me.LBL_PrefUnits)
        Me.TAB_UnitPrefs_Page0.Controls.Add(Me.LBL_UnitFamily)
        Me.TAB_UnitPrefs_Page0.Location = New System.Drawing.Point(4, 22)
        Me.TAB_UnitPrefs_Page0.Name = "TAB_UnitPrefs_Page0"
        Me.TAB_UnitPrefs_Page0.Padding = New System.Windows.Forms.Padding(3)
        Me.TAB_UnitPrefs_Page0.Size = New System.Drawing.Size(685, 436)
        Me.TAB_UnitPrefs_Page0.TabIndex = 0
        Me.TAB_UnitPrefs_Page0.Text = "Unit Preferences"
        Me.TAB_UnitPrefs_Page0.UseVisualStyleBackColor = True
        '
        'GBX_UnitDescription
        '
        Me.GBX_UnitDescription.Controls.Add(Me.LBL_UnitDescription)
        Me.GBX_UnitDescription.Location = New System.Drawing.Point(338, 321)
        Me.GBX_UnitDescription.Name = "GBX_UnitDescription"
        Me.GBX_UnitDescription.Size = New System.Drawing.Size(200, 95)
        Me.GBX_UnitDescription.TabIndex = 0
        Me.GBX_UnitDescription.TabStop = False
        Me.GBX_UnitDescription.Text = "Unit Description"
        '
        'LBL_UnitDescription
        '
        Me.LBL_UnitDescription.Location = New System.Drawing.Point(11, 21)
        Me.LBL_UnitDescription.Name = "LBL_UnitDescription"
        Me.LBL_UnitDescription.Size = New System.Drawing.Size(179, 61)
        Me.LBL_UnitDescription.TabIndex = 0
        '
        'GBX_UnitSystem
        '
        Me.GBX_UnitSystem.Controls.Add(Me.CHK_MetricDefaults)
        Me.GBX_UnitSystem.Controls.Add(Me.BTN_ApplyDefaultUnits)
        Me.GBX_UnitSystem.Controls.Add(Me.OPT_UnitSystem0)
        Me.GBX_UnitSystem.Controls.Add(Me.OPT_UnitSystem2)
        Me.GBX_UnitSystem.Controls.Add(Me.OPT_UnitSystem1)
        Me.GBX_UnitSystem.Location = New System.Drawing.Point(18, 321)
        Me.GBX_UnitSystem.Name = "GBX_UnitSystem"
        Me.GBX_UnitSystem.Size = New System.Drawing.Size(314, 95)
        Me.GBX_UnitSystem.TabIndex = 0
        Me.GBX_UnitSystem.TabStop = False
        Me.GBX_UnitSystem.Text = "Default Unit System"
        '
        'CHK_MetricDefaults
        '
        Me.CHK_MetricDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CHK_MetricDefaults.AutoSize = True
        Me.CHK_MetricDefaults.Location = New System.Drawing.Point(197, 56)
        Me.CHK_MetricDefaults.Name = "CHK_MetricDefaults"
        Me.CHK_MetricDefaults.Size = New System.Drawing.Size(97, 17)
        Me.CHK_MetricDefaults.TabIndex = 4
        Me.CHK_MetricDefaults.Text = "Metric Defaults"
        Me.CHK_MetricDefaults.UseVisualStyleBackColor = True
        '
        'BTN_ApplyDefaultUnits
        '
        Me.BTN_ApplyDefaultUnits.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_ApplyDefaultUnits.Location = New System.Drawing.Point(186, 27)
        Me.BTN_ApplyDefaultUnits.Name = "BTN_ApplyDefaultUnits"
        Me.BTN_ApplyDefaultUnits.Size = New System.Drawing.Size(115, 23)
        Me.BTN_ApplyDefaultUnits.TabIndex = 5
        Me.BTN_ApplyDefaultUnits.Text = "&Apply Default Units"
        Me.BTN_ApplyDefaultUnits.UseVisualStyleBackColor = True
        '
        'OPT_UnitSystem0
        '
        Me.OPT_UnitSystem0.AutoSize = True
        Me.OPT_UnitSystem0.Location = New System.Drawing.Point(7, 66)
        Me.OPT_UnitSystem0.Name = "OPT_UnitSystem0"
        Me.OPT_UnitSystem0.Size = New System.Drawing.Size(137, 17)
        Me.OPT_UnitSystem0.TabIndex = 3
        Me.OPT_UnitSystem0.TabStop = True
        Me.OPT_UnitSystem0.Text = "&Both English and Metric"
        Me.OPT_UnitSystem0.UseVisualStyleBackColor = True
        '
        'OPT_UnitSystem2
        '
        Me.OPT_UnitSystem2.AutoSize = True
        Me.OPT_UnitSystem2.Location = New System.Drawing.Point(7, 43)
        Me.OPT_UnitSystem2.Name = "OPT_UnitSystem2"
        Me.OPT_UnitSystem2.Size = New System.Drawing.Size(54, 17)
        Me.OPT_UnitSystem2.TabIndex = 2
        Me.OPT_UnitSystem2.TabStop = True
        Me.OPT_UnitSystem2.Text = "&Metric"
        Me.OPT_UnitSystem2.UseVisualStyleBackColor = True
        '
        'OPT_UnitSystem1
        '
        Me.OPT_UnitSystem1.AutoSize = True
        Me.OPT_UnitSystem1.Location = New System.Drawing.Point(7, 20)
        Me.OPT_UnitSystem1.Name = "OPT_UnitSystem1"
        Me.OPT_UnitSystem1.Size = New System.Drawing.Size(59, 17)
        Me.OPT_UnitSystem1.TabIndex = 1
        Me.OPT_UnitSystem1.TabStop = True
        Me.OPT_UnitSystem1.Text = "&English"
        Me.OPT_UnitSystem1.UseVisualStyleBackColor = True
        '
        'BTN_SetAsPreferred
        '
        Me.BTN_SetAsPreferred.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SetAsPreferred.Location = New System.Drawing.Point(552, 149)
        Me.BTN_SetAsPreferred.Name = "BTN_SetAsPreferred"
        Me.BTN_SetAsPreferred.Size = New System.Drawing.Size(120, 23)
        Me.BTN_SetAsPreferred.TabIndex = 0
        Me.BTN_SetAsPreferred.TabStop = False
        Me.BTN_SetAsPreferred.Text = "Set as Pre&ferred Unit"
        Me.BTN_SetAsPreferred.UseVisualStyleBackColor = True
        '
        'BTN_ClearAll
        '
        Me.BTN_ClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_ClearAll.Location = New System.Drawing.Point(552, 98)
        Me.BTN_ClearAll.Name = "BTN_ClearAll"
        Me.BTN_ClearAll.Size = New System.Drawing.Size(120, 23)
        Me.BTN_ClearAll.TabIndex = 0
        Me.BTN_ClearAll.TabStop = False
        Me.BTN_ClearAll.Text = "C&lear All Selections"
        Me.BTN_ClearAll.UseVisualStyleBackColor = True
        '
        'BTN_SelectAll_Metric
        '
        Me.BTN_SelectAll_Metric.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SelectAll_Metric.Location = New System.Drawing.Point(552, 69)
        Me.BTN_SelectAll_Metric.Name = "BTN_SelectAll_Metric"
        Me.BTN_SelectAll_Metric.Size = New System.Drawing.Size(120, 23)
        Me.BTN_SelectAll_Metric.TabIndex = 0
        Me.BTN_SelectAll_Metric.TabStop = False
        Me.BTN_SelectAll_Metric.Text = "Sele&ct All Metric"
        Me.BTN_SelectAll_Metric.UseVisualStyleBackColor = True
        '
        'BTN_SelectAll_English
        '
        Me.BTN_SelectAll_English.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SelectAll_English.Location = New System.Drawing.Point(552, 40)
        Me.BTN_SelectAll_English.Name = "BTN_SelectAll_English"
        Me.BTN_SelectAll_English.Size = New System.Drawing.Size(120, 23)
        Me.BTN_SelectAll_English.TabIndex = 0
        Me.BTN_SelectAll_English.TabStop = False
        Me.BTN_SelectAll_English.Text = "Select All En&glish"
        Me.BTN_SelectAll_English.UseVisualStyleBackColor = True
        '
        'LBL_UnitsUsed
        '
        Me.LBL_UnitsUsed.AutoSize = True
        Me.LBL_UnitsUsed.Location = New System.Drawing.Point(335, 24)
        Me.LBL_UnitsUsed.Name = "LBL_UnitsUsed"
        Me.LBL_UnitsUsed.Size = New System.Drawing.Size(86, 13)
        Me.LBL_UnitsUsed.TabIndex = 0
        Me.LBL_UnitsUsed.Text = "Units to be Used"
        '
        'LBL_PrefUnits
        '
        Me.LBL_PrefUnits.AutoSize = True
        Me.LBL_PrefUnits.Location = New System.Drawing.Point(208, 24)
        Me.LBL_PrefUnits.Name = "LBL_PrefUnits"
        Me.LBL_PrefUnits.Size = New System.Drawing.Size(77, 13)
        Me.LBL_PrefUnits.TabIndex = 0
        Me.LBL_PrefUnits.Text = "Preferred Units"
        '
        'LBL_UnitFamily
        '
        Me.LBL_UnitFamily.AutoSize = True
        Me.LBL_UnitFamily.Location = New System.Drawing.Point(15, 24)
        Me.LBL_UnitFamily.Name = "LBL_UnitFamily"
        Me.LBL_UnitFamily.Size = New System.Drawing.Size(53, 13)
        Me.LBL_UnitFamily.TabIndex = 0
        Me.LBL_UnitFamily.Text = "Unit Type"
        '
        'TAB_UnitPrefs_Page1
        '
        Me.TAB_UnitPrefs_Page1.Controls.Add(Me.CMB_AtmosphericPressureUnits)
        Me.TAB_UnitPrefs_Page1.Controls.Add(Me.TXT_AtmosphericPressure)
        Me.TAB_UnitPrefs_Page1.Controls.Add(Me.LBL_AtmosphericPressure)
        Me.TAB_UnitPrefs_Page1.Location = New System.Drawing.Point(4, 22)
        Me.TAB_UnitPrefs_Page1.Name = "TAB_UnitPrefs_Page1"
        Me.TAB_UnitPrefs_Page1.Padding = New System.Windows.Forms.Padding(3)
        Me.TAB_UnitPrefs_Page1.Size = New System.Drawing.Size(685, 436)
        Me.TAB_UnitPrefs_Page1.TabIndex = 1
        Me.TAB_UnitPrefs_Page1.Text = "Other"
        Me.TAB_UnitPrefs_Page1.UseVisualStyleBackColor = True
        '
        'CMB_AtmosphericPressureUnits
        '
        Me.CMB_AtmosphericPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_AtmosphericPressureUnits.FormattingEnabled = True
        Me.CMB_AtmosphericPressureUnits.Location = New System.Drawing.Point(243, 20)
        Me.CMB_AtmosphericPressureUnits.Name = "CMB_AtmosphericPressureUnits"
        Me.CMB_AtmosphericPressureUnits.Size = New System.Drawing.Size(81, 21)
        Me.CMB_AtmosphericPressureUnits.TabIndex = 2
        '
        'TXT_AtmosphericPressure
        '
        Me.TXT_AtmosphericPressure.Location = New System.Drawing.Point(137, 20)
        Me.TXT_AtmosphericPressure.Name = "TXT_AtmosphericPressure"
        Me.TXT_AtmosphericPressure.Size = New System.Drawing.Size(100, 20)
        Me.TXT_AtmosphericPressure.TabIndex = 1
        Me.TXT_AtmosphericPressure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LBL_AtmosphericPressure
        '
        Me.LBL_AtmosphericPressure.AutoSize = True
        Me.LBL_AtmosphericPressure.Location = New System.Drawing.Point(19, 23)
        Me.LBL_AtmosphericPressure.Name = "LBL_AtmosphericPressure"
        Me.LBL_AtmosphericPressure.Size = New System.Drawing.Size(112, 13)
        Me.LBL_AtmosphericPressure.TabIndex = 0
        Me.LBL_AtmosphericPressure.Text = "Atmospheric Pressure:"
        '
        'BTN_LoadPrefs
        '
        Me.BTN_LoadPrefs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_LoadPrefs.Location = New System.Drawing.Point(167, 484)
        Me.BTN_LoadPrefs.Name = "BTN_LoadPrefs"
        Me.BTN_LoadPrefs.Size = New System.Drawing.Size(130, 23)
        Me.BTN_LoadPrefs.TabIndex = 0
        Me.BTN_LoadPrefs.TabStop = False
        Me.BTN_LoadPrefs.Text = "Load P&references..."
        Me.BTN_LoadPrefs.UseVisualStyleBackColor = True
        '
        'BTN_SavePrefs
        '
        Me.BTN_SavePrefs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SavePrefs.Location = New System.Drawing.Point(167, 513)
        Me.BTN_SavePrefs.Name = "BTN_SavePrefs"
        Me.BTN_SavePrefs.Size = New System.Drawing.Size(130, 23)
        Me.BTN_SavePrefs.TabIndex = 0
        Me.BTN_SavePrefs.TabStop = False
        Me.BTN_SavePrefs.Text = "Sa&ve Preferences..."
        Me.BTN_SavePrefs.UseVisualStyleBackColor = True
        '
        'BTN_UserDefaults
        '
        Me.BTN_UserDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_UserDefaults.Location = New System.Drawing.Point(303, 484)
        Me.BTN_UserDefaults.Name = "BTN_UserDefaults"
        Me.BTN_UserDefaults.Size = New System.Drawing.Size(130, 23)
        Me.BTN_UserDefaults.TabIndex = 0
        Me.BTN_UserDefaults.TabStop = False
        Me.BTN_UserDefaults.Text = "&User Defaults"
        Me.BTN_UserDefaults.UseVisualStyleBackColor = True
        '
        'BTN_SetAsDefault
        '
        Me.BTN_SetAsDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SetAsDefault.Location = New System.Drawing.Point(303, 513)
        Me.BTN_SetAsDefault.Name = "BTN_SetAsDefault"
        Me.BTN_SetAsDefault.Size = New System.Drawing.Size(130, 23)
        Me.BTN_SetAsDefault.TabIndex = 0
        Me.BTN_SetAsDefault.TabStop = False
        Me.BTN_SetAsDefault.Text = "&Set as Default"
        Me.BTN_SetAsDefault.UseVisualStyleBackColor = True
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.Location = New System.Drawing.Point(575, 484)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(130, 23)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.TabStop = False
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = True
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(575, 513)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(130, 23)
        Me.BTN_Cancel.TabIndex = 0
        Me.BTN_Cancel.TabStop = False
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = True
        '
        'BTN_AppDefaults
        '
        Me.BTN_AppDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_AppDefaults.Location = New System.Drawing.Point(439, 484)
        Me.BTN_AppDefaults.Name = "BTN_AppDefaults"
        Me.BTN_AppDefaults.Size = New System.Drawing.Size(130, 23)
        Me.BTN_AppDefaults.TabIndex = 0
        Me.BTN_AppDefaults.TabStop = False
        Me.BTN_AppDefaults.Text = "App &Defaults"
        Me.BTN_AppDefaults.UseVisualStyleBackColor = True
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.Location = New System.Drawing.Point(439, 513)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(130, 23)
        Me.BTN_Help.TabIndex = 0
        Me.BTN_Help.TabStop = False
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = True
        '
        'LST_UnitFamily
        '
        Me.LST_UnitFamily.FormattingEnabled = True
        Me.LST_UnitFamily.Location = New System.Drawing.Point(15, 40)
        Me.LST_UnitFamily.Name = "LST_UnitFamily"
        Me.LST_UnitFamily.Size = New System.Drawing.Size(317, 264)
        Me.LST_UnitFamily.Sorted = True
        Me.LST_UnitFamily.TabIndex = 0
        Me.LST_UnitFamily.TabStop = False
        '
        'LST_UnitsUsed
        '
        Me.LST_UnitsUsed.CheckOnClick = True
        Me.LST_UnitsUsed.FormattingEnabled = True
        Me.LST_UnitsUsed.IntegralHeight = False
        Me.LST_UnitsUsed.Location = New System.Drawing.Point(338, 40)
        Me.LST_UnitsUsed.Name = "LST_UnitsUsed"
        Me.LST_UnitsUsed.Size = New System.Drawing.Size(200, 264)
        Me.LST_UnitsUsed.TabIndex = 0
        Me.LST_UnitsUsed.TabStop = False
        '
        'UnitPreferenceForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(717, 548)
        Me.ControlBox = False
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_AppDefaults)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_SetAsDefault)
        Me.Controls.Add(Me.BTN_UserDefaults)
        Me.Controls.Add(Me.BTN_SavePrefs)
        Me.Controls.Add(Me.BTN_LoadPrefs)
        Me.Controls.Add(Me.TAB_UnitPrefs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UnitPreferenceForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Unit Preferences"
        Me.TAB_UnitPrefs.ResumeLayout(False)
        Me.TAB_UnitPrefs_Page0.ResumeLayout(False)
        Me.TAB_UnitPrefs_Page0.PerformLayout()
        Me.GBX_UnitDescription.ResumeLayout(False)
        Me.GBX_UnitSystem.ResumeLayout(False)
        Me.GBX_UnitSystem.PerformLayout()
        Me.TAB_UnitPrefs_Page1.ResumeLayout(False)
        Me.TAB_UnitPrefs_Page1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TAB_UnitPrefs As System.Windows.Forms.TabControl
    Friend WithEvents TAB_UnitPrefs_Page0 As System.Windows.Forms.TabPage
    Friend WithEvents TAB_UnitPrefs_Page1 As System.Windows.Forms.TabPage
    Friend WithEvents LBL_PrefUnits As System.Windows.Forms.Label
    Friend WithEvents LBL_UnitFamily As System.Windows.Forms.Label
    Friend WithEvents LBL_UnitsUsed As System.Windows.Forms.Label
    Friend WithEvents BTN_ClearAll As System.Windows.Forms.Button
    Friend WithEvents BTN_SelectAll_Metric As System.Windows.Forms.Button
    Friend WithEvents BTN_SelectAll_English As System.Windows.Forms.Button
    Friend WithEvents BTN_SetAsPreferred As System.Windows.Forms.Button
    Friend WithEvents GBX_UnitSystem As System.Windows.Forms.GroupBox
    Friend WithEvents GBX_UnitDescription As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_UnitSystem0 As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_UnitSystem2 As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_UnitSystem1 As System.Windows.Forms.RadioButton
    Friend WithEvents LBL_UnitDescription As System.Windows.Forms.Label
    Friend WithEvents BTN_ApplyDefaultUnits As System.Windows.Forms.Button
    Friend WithEvents CHK_MetricDefaults As System.Windows.Forms.CheckBox
    Friend WithEvents BTN_LoadPrefs As System.Windows.Forms.Button
    Friend WithEvents BTN_SavePrefs As System.Windows.Forms.Button
    Friend WithEvents BTN_UserDefaults As System.Windows.Forms.Button
    Friend WithEvents BTN_SetAsDefault As System.Windows.Forms.Button
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents BTN_AppDefaults As System.Windows.Forms.Button
    Friend WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents LBL_AtmosphericPressure As System.Windows.Forms.Label
    Friend WithEvents TXT_AtmosphericPressure As System.Windows.Forms.TextBox
    Friend WithEvents CMB_AtmosphericPressureUnits As System.Windows.Forms.ComboBox
    Friend WithEvents LST_UnitsUsed As CodeBase.AFTCheckedListBox
    Friend WithEvents LST_UnitFamily As CodeBase.AFTListBox
End Class
