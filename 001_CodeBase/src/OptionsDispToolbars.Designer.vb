<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsDispToolbars
	Inherits System.Windows.Forms.UserControl
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'UserControl overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.FRM_IconDisplay = New System.Windows.Forms.GroupBox()
        Me.OPT_IconDisplayType_TextOnly = New System.Windows.Forms.RadioButton()
        Me.OPT_IconDisplayType_Right = New System.Windows.Forms.RadioButton()
        Me.OPT_IconDisplayType_Below = New System.Windows.Forms.RadioButton()
        Me.OPT_IconDisplayType_Default = New System.Windows.Forms.RadioButton()
        Me.FRM_Tooltips = New System.Windows.Forms.GroupBox()
        Me.CHK_TooltipsToolbar = New System.Windows.Forms.CheckBox()
        Me.CHK_TooltipsToolbox = New System.Windows.Forms.CheckBox()
        Me.CHK_TooltipsJunctions = New System.Windows.Forms.CheckBox()
        Me.FRM_MainMenu = New System.Windows.Forms.GroupBox()
        Me.CHK_DockableMainMenu = New System.Windows.Forms.CheckBox()
        Me.FRM_IconDisplay.SuspendLayout()
        Me.FRM_Tooltips.SuspendLayout()
        Me.FRM_MainMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_IconDisplay
        '
        Me.FRM_IconDisplay.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_IconDisplay.Controls.Add(Me.OPT_IconDisplayType_TextOnly)
        Me.FRM_IconDisplay.Controls.Add(Me.OPT_IconDisplayType_Right)
        Me.FRM_IconDisplay.Controls.Add(Me.OPT_IconDisplayType_Below)
        Me.FRM_IconDisplay.Controls.Add(Me.OPT_IconDisplayType_Default)
        Me.FRM_IconDisplay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_IconDisplay.Location = New System.Drawing.Point(20, 20)
        Me.FRM_IconDisplay.Name = "FRM_IconDisplay"
        Me.FRM_IconDisplay.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_IconDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_IconDisplay.Size = New System.Drawing.Size(199, 114)
        Me.FRM_IconDisplay.TabIndex = 4
        Me.FRM_IconDisplay.TabStop = False
        Me.FRM_IconDisplay.Text = "Toolbar Style"
        '
        'OPT_IconDisplayType_TextOnly
        '
        Me.OPT_IconDisplayType_TextOnly.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IconDisplayType_TextOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IconDisplayType_TextOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IconDisplayType_TextOnly.Location = New System.Drawing.Point(12, 85)
        Me.OPT_IconDisplayType_TextOnly.Name = "OPT_IconDisplayType_TextOnly"
        Me.OPT_IconDisplayType_TextOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IconDisplayType_TextOnly.Size = New System.Drawing.Size(159, 20)
        Me.OPT_IconDisplayType_TextOnly.TabIndex = 7
        Me.OPT_IconDisplayType_TextOnly.TabStop = True
        Me.OPT_IconDisplayType_TextOnly.Tag = "3"
        Me.OPT_IconDisplayType_TextOnly.Text = "Te&xt Only"
        Me.OPT_IconDisplayType_TextOnly.UseVisualStyleBackColor = False
        '
        'OPT_IconDisplayType_Right
        '
        Me.OPT_IconDisplayType_Right.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IconDisplayType_Right.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IconDisplayType_Right.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IconDisplayType_Right.Location = New System.Drawing.Point(12, 64)
        Me.OPT_IconDisplayType_Right.Name = "OPT_IconDisplayType_Right"
        Me.OPT_IconDisplayType_Right.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IconDisplayType_Right.Size = New System.Drawing.Size(159, 20)
        Me.OPT_IconDisplayType_Right.TabIndex = 6
        Me.OPT_IconDisplayType_Right.TabStop = True
        Me.OPT_IconDisplayType_Right.Tag = "2"
        Me.OPT_IconDisplayType_Right.Text = "Icons and Text (&Right)"
        Me.OPT_IconDisplayType_Right.UseVisualStyleBackColor = False
        '
        'OPT_IconDisplayType_Below
        '
        Me.OPT_IconDisplayType_Below.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IconDisplayType_Below.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IconDisplayType_Below.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IconDisplayType_Below.Location = New System.Drawing.Point(12, 43)
        Me.OPT_IconDisplayType_Below.Name = "OPT_IconDisplayType_Below"
        Me.OPT_IconDisplayType_Below.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IconDisplayType_Below.Size = New System.Drawing.Size(159, 20)
        Me.OPT_IconDisplayType_Below.TabIndex = 5
        Me.OPT_IconDisplayType_Below.TabStop = True
        Me.OPT_IconDisplayType_Below.Tag = "1"
        Me.OPT_IconDisplayType_Below.Text = "Icons and Text (&Below)"
        Me.OPT_IconDisplayType_Below.UseVisualStyleBackColor = False
        '
        'OPT_IconDisplayType_Default
        '
        Me.OPT_IconDisplayType_Default.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IconDisplayType_Default.Checked = True
        Me.OPT_IconDisplayType_Default.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IconDisplayType_Default.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IconDisplayType_Default.Location = New System.Drawing.Point(12, 22)
        Me.OPT_IconDisplayType_Default.Name = "OPT_IconDisplayType_Default"
        Me.OPT_IconDisplayType_Default.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IconDisplayType_Default.Size = New System.Drawing.Size(159, 20)
        Me.OPT_IconDisplayType_Default.TabIndex = 4
        Me.OPT_IconDisplayType_Default.TabStop = True
        Me.OPT_IconDisplayType_Default.Tag = "0"
        Me.OPT_IconDisplayType_Default.Text = "&Default (Icons or Text)"
        Me.OPT_IconDisplayType_Default.UseVisualStyleBackColor = False
        '
        'FRM_Tooltips
        '
        Me.FRM_Tooltips.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Tooltips.Controls.Add(Me.CHK_TooltipsToolbar)
        Me.FRM_Tooltips.Controls.Add(Me.CHK_TooltipsToolbox)
        Me.FRM_Tooltips.Controls.Add(Me.CHK_TooltipsJunctions)
        Me.FRM_Tooltips.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Tooltips.Location = New System.Drawing.Point(20, 140)
        Me.FRM_Tooltips.Name = "FRM_Tooltips"
        Me.FRM_Tooltips.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Tooltips.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Tooltips.Size = New System.Drawing.Size(199, 94)
        Me.FRM_Tooltips.TabIndex = 9
        Me.FRM_Tooltips.TabStop = False
        Me.FRM_Tooltips.Text = "Tooltips"
        '
        'CHK_TooltipsToolbar
        '
        Me.CHK_TooltipsToolbar.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_TooltipsToolbar.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_TooltipsToolbar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_TooltipsToolbar.Location = New System.Drawing.Point(10, 19)
        Me.CHK_TooltipsToolbar.Name = "CHK_TooltipsToolbar"
        Me.CHK_TooltipsToolbar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_TooltipsToolbar.Size = New System.Drawing.Size(186, 21)
        Me.CHK_TooltipsToolbar.TabIndex = 9
        Me.CHK_TooltipsToolbar.Text = "Show &Tooltips on Toolbar"
        Me.CHK_TooltipsToolbar.UseVisualStyleBackColor = False
        '
        'CHK_TooltipsToolbox
        '
        Me.CHK_TooltipsToolbox.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_TooltipsToolbox.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_TooltipsToolbox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_TooltipsToolbox.Location = New System.Drawing.Point(10, 41)
        Me.CHK_TooltipsToolbox.Name = "CHK_TooltipsToolbox"
        Me.CHK_TooltipsToolbox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_TooltipsToolbox.Size = New System.Drawing.Size(150, 21)
        Me.CHK_TooltipsToolbox.TabIndex = 10
        Me.CHK_TooltipsToolbox.Text = "Sho&w Tooltips on Toolbox"
        Me.CHK_TooltipsToolbox.UseVisualStyleBackColor = False
        '
        'CHK_TooltipsJunctions
        '
        Me.CHK_TooltipsJunctions.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_TooltipsJunctions.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_TooltipsJunctions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_TooltipsJunctions.Location = New System.Drawing.Point(10, 62)
        Me.CHK_TooltipsJunctions.Name = "CHK_TooltipsJunctions"
        Me.CHK_TooltipsJunctions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_TooltipsJunctions.Size = New System.Drawing.Size(181, 21)
        Me.CHK_TooltipsJunctions.TabIndex = 11
        Me.CHK_TooltipsJunctions.Text = "Show Tooltips on &Junction Icons"
        Me.CHK_TooltipsJunctions.UseVisualStyleBackColor = False
        '
        'FRM_MainMenu
        '
        Me.FRM_MainMenu.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_MainMenu.Controls.Add(Me.CHK_DockableMainMenu)
        Me.FRM_MainMenu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_MainMenu.Location = New System.Drawing.Point(20, 240)
        Me.FRM_MainMenu.Name = "FRM_MainMenu"
        Me.FRM_MainMenu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_MainMenu.Size = New System.Drawing.Size(199, 48)
        Me.FRM_MainMenu.TabIndex = 13
        Me.FRM_MainMenu.TabStop = False
        Me.FRM_MainMenu.Text = "Main Menu"
        '
        'CHK_DockableMainMenu
        '
        Me.CHK_DockableMainMenu.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DockableMainMenu.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DockableMainMenu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DockableMainMenu.Location = New System.Drawing.Point(10, 21)
        Me.CHK_DockableMainMenu.Name = "CHK_DockableMainMenu"
        Me.CHK_DockableMainMenu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DockableMainMenu.Size = New System.Drawing.Size(171, 17)
        Me.CHK_DockableMainMenu.TabIndex = 13
        Me.CHK_DockableMainMenu.Text = "Dockable &Main Menu"
        Me.CHK_DockableMainMenu.UseVisualStyleBackColor = False
        '
        'OptionsDispToolbars
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.FRM_MainMenu)
        Me.Controls.Add(Me.FRM_Tooltips)
        Me.Controls.Add(Me.FRM_IconDisplay)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "OptionsDispToolbars"
        Me.Size = New System.Drawing.Size(386, 439)
        Me.FRM_IconDisplay.ResumeLayout(False)
        Me.FRM_Tooltips.ResumeLayout(False)
        Me.FRM_MainMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
	Public WithEvents FRM_IconDisplay As System.Windows.Forms.GroupBox
	Public WithEvents OPT_IconDisplayType_TextOnly As System.Windows.Forms.RadioButton
	Public WithEvents OPT_IconDisplayType_Right As System.Windows.Forms.RadioButton
	Public WithEvents OPT_IconDisplayType_Below As System.Windows.Forms.RadioButton
	Public WithEvents OPT_IconDisplayType_Default As System.Windows.Forms.RadioButton
	Public WithEvents FRM_Tooltips As System.Windows.Forms.GroupBox
	Public WithEvents CHK_TooltipsToolbar As System.Windows.Forms.CheckBox
	Public WithEvents CHK_TooltipsToolbox As System.Windows.Forms.CheckBox
	Public WithEvents CHK_TooltipsJunctions As System.Windows.Forms.CheckBox
    Private WithEvents FRM_MainMenu As System.Windows.Forms.GroupBox
    Public WithEvents CHK_DockableMainMenu As System.Windows.Forms.CheckBox
#End Region
End Class
