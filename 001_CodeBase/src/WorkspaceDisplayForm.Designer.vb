<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class WorkspaceDisplayForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_JShiftRight As System.Windows.Forms.Button
    Public WithEvents BTN_JShiftLeft As System.Windows.Forms.Button
    Public WithEvents LST_ShowJcts As CodeBase.AFTListBox
    Public WithEvents BTN_SelectJcts_Special As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_None As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_All As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectJcts_Workspace As System.Windows.Forms.Button
    Public WithEvents LBL_DontShowJct As System.Windows.Forms.Label
    Public WithEvents LBL_ShowJctOutline As System.Windows.Forms.Label
    Public WithEvents LBL_ShowJctBox As System.Windows.Forms.Label
    Public WithEvents LBL_ShowJctIcon As System.Windows.Forms.Label
    Public WithEvents FRA_ShowJcts As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents LBL_Total_Junction As System.Windows.Forms.Label
    Public WithEvents LBL_TotalNum_Junction As System.Windows.Forms.Label
    Public WithEvents LBL_Shown_Junction As System.Windows.Forms.Label
    Public WithEvents LBL_ShownNum_Junction As System.Windows.Forms.Label
    Public WithEvents LBL_Total_Pipe As System.Windows.Forms.Label
    Public WithEvents LBL_TotalNum_Pipe As System.Windows.Forms.Label
    Public WithEvents LBL_Shown_Pipe As System.Windows.Forms.Label
    Public WithEvents LBL_ShownNum_Pipe As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_SelectJcts_Special = New System.Windows.Forms.Button
        Me.BTN_SelectJcts_Workspace = New System.Windows.Forms.Button
        Me.BTN_SelectPipes_Workspace = New System.Windows.Forms.Button
        Me.BTN_SelectPipes_Special = New System.Windows.Forms.Button
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.FRA_ShowJcts = New System.Windows.Forms.GroupBox
        Me.BTN_JShiftRight = New System.Windows.Forms.Button
        Me.BTN_JShiftLeft = New System.Windows.Forms.Button
        Me.LST_ShowJcts = New CodeBase.AFTListBox
        Me.BTN_SelectJcts_None = New System.Windows.Forms.Button
        Me.BTN_SelectJcts_All = New System.Windows.Forms.Button
        Me.BTN_SelectJcts_Invert = New System.Windows.Forms.Button
        Me.LBL_DontShowJct = New System.Windows.Forms.Label
        Me.LBL_ShowJctOutline = New System.Windows.Forms.Label
        Me.LBL_ShowJctBox = New System.Windows.Forms.Label
        Me.LBL_ShowJctIcon = New System.Windows.Forms.Label
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.LBL_Total_Junction = New System.Windows.Forms.Label
        Me.LBL_TotalNum_Junction = New System.Windows.Forms.Label
        Me.LBL_Shown_Junction = New System.Windows.Forms.Label
        Me.LBL_ShownNum_Junction = New System.Windows.Forms.Label
        Me.LBL_Total_Pipe = New System.Windows.Forms.Label
        Me.LBL_TotalNum_Pipe = New System.Windows.Forms.Label
        Me.LBL_Shown_Pipe = New System.Windows.Forms.Label
        Me.LBL_ShownNum_Pipe = New System.Windows.Forms.Label
        Me.LBL_ShowPipeAsLine = New System.Windows.Forms.Label
        Me.LBL_DontShowPipe = New System.Windows.Forms.Label
        Me.BTN_SelectPipes_Invert = New System.Windows.Forms.Button
        Me.BTN_SelectPipes_None = New System.Windows.Forms.Button
        Me.BTN_SelectPipes_All = New System.Windows.Forms.Button
        Me.LST_ShowPipes = New CodeBase.AFTListBox
        Me.BTN_PShiftLeft = New System.Windows.Forms.Button
        Me.BTN_PShiftRight = New System.Windows.Forms.Button
        Me.FRA_ShowPipes = New System.Windows.Forms.GroupBox
        Me.FRA_ShowJcts.SuspendLayout()
        Me.FRA_ShowPipes.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_SelectJcts_Special
        '
        Me.BTN_SelectJcts_Special.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJcts_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJcts_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJcts_Special.Location = New System.Drawing.Point(218, 328)
        Me.BTN_SelectJcts_Special.Name = "BTN_SelectJcts_Special"
        Me.BTN_SelectJcts_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJcts_Special.Size = New System.Drawing.Size(64, 18)
        Me.BTN_SelectJcts_Special.TabIndex = 24
        Me.BTN_SelectJcts_Special.Text = "Spe&cial..."
        Me.ToolTip1.SetToolTip(Me.BTN_SelectJcts_Special, "Opens Select Special Window")
        Me.BTN_SelectJcts_Special.UseVisualStyleBackColor = False
        '
        'BTN_SelectJcts_Workspace
        '
        Me.BTN_SelectJcts_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJcts_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJcts_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJcts_Workspace.Location = New System.Drawing.Point(143, 328)
        Me.BTN_SelectJcts_Workspace.Name = "BTN_SelectJcts_Workspace"
        Me.BTN_SelectJcts_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJcts_Workspace.Size = New System.Drawing.Size(75, 18)
        Me.BTN_SelectJcts_Workspace.TabIndex = 23
        Me.BTN_SelectJcts_Workspace.Text = "Workspace"
        Me.ToolTip1.SetToolTip(Me.BTN_SelectJcts_Workspace, "Selects In List Only What Is Selected On the Workspace")
        Me.BTN_SelectJcts_Workspace.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipes_Workspace
        '
        Me.BTN_SelectPipes_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_Workspace.Location = New System.Drawing.Point(141, 328)
        Me.BTN_SelectPipes_Workspace.Name = "BTN_SelectPipes_Workspace"
        Me.BTN_SelectPipes_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_Workspace.Size = New System.Drawing.Size(75, 18)
        Me.BTN_SelectPipes_Workspace.TabIndex = 10
        Me.BTN_SelectPipes_Workspace.Text = "Workspace"
        Me.ToolTip1.SetToolTip(Me.BTN_SelectPipes_Workspace, "Selects In List Only What Is Selected On the Workspace")
        Me.BTN_SelectPipes_Workspace.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipes_Special
        '
        Me.BTN_SelectPipes_Special.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_Special.Location = New System.Drawing.Point(216, 328)
        Me.BTN_SelectPipes_Special.Name = "BTN_SelectPipes_Special"
        Me.BTN_SelectPipes_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_Special.Size = New System.Drawing.Size(64, 18)
        Me.BTN_SelectPipes_Special.TabIndex = 11
        Me.BTN_SelectPipes_Special.Text = "Spe&cial..."
        Me.ToolTip1.SetToolTip(Me.BTN_SelectPipes_Special, "Opens Select Special Window")
        Me.BTN_SelectPipes_Special.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(347, 434)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 23)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'FRA_ShowJcts
        '
        Me.FRA_ShowJcts.BackColor = System.Drawing.SystemColors.Control
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_JShiftRight)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_JShiftLeft)
        Me.FRA_ShowJcts.Controls.Add(Me.LST_ShowJcts)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectJcts_Special)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectJcts_None)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectJcts_All)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectJcts_Invert)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectJcts_Workspace)
        Me.FRA_ShowJcts.Controls.Add(Me.LBL_DontShowJct)
        Me.FRA_ShowJcts.Controls.Add(Me.LBL_ShowJctOutline)
        Me.FRA_ShowJcts.Controls.Add(Me.LBL_ShowJctBox)
        Me.FRA_ShowJcts.Controls.Add(Me.LBL_ShowJctIcon)
        Me.FRA_ShowJcts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRA_ShowJcts.Location = New System.Drawing.Point(333, 13)
        Me.FRA_ShowJcts.Name = "FRA_ShowJcts"
        Me.FRA_ShowJcts.Padding = New System.Windows.Forms.Padding(0)
        Me.FRA_ShowJcts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRA_ShowJcts.Size = New System.Drawing.Size(302, 389)
        Me.FRA_ShowJcts.TabIndex = 14
        Me.FRA_ShowJcts.TabStop = False
        Me.FRA_ShowJcts.Text = "Junction Displa&y Options"
        '
        'BTN_JShiftRight
        '
        Me.BTN_JShiftRight.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_JShiftRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_JShiftRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_JShiftRight.Location = New System.Drawing.Point(155, 355)
        Me.BTN_JShiftRight.Name = "BTN_JShiftRight"
        Me.BTN_JShiftRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_JShiftRight.Size = New System.Drawing.Size(67, 23)
        Me.BTN_JShiftRight.TabIndex = 26
        Me.BTN_JShiftRight.Text = "Shift >&>"
        Me.BTN_JShiftRight.UseVisualStyleBackColor = False
        '
        'BTN_JShiftLeft
        '
        Me.BTN_JShiftLeft.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_JShiftLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_JShiftLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_JShiftLeft.Location = New System.Drawing.Point(80, 355)
        Me.BTN_JShiftLeft.Name = "BTN_JShiftLeft"
        Me.BTN_JShiftLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_JShiftLeft.Size = New System.Drawing.Size(67, 23)
        Me.BTN_JShiftLeft.TabIndex = 25
        Me.BTN_JShiftLeft.Text = "&<< Shift"
        Me.BTN_JShiftLeft.UseVisualStyleBackColor = False
        '
        'LST_ShowJcts
        '
        Me.LST_ShowJcts.BackColor = System.Drawing.SystemColors.Window
        Me.LST_ShowJcts.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_ShowJcts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_ShowJcts.Location = New System.Drawing.Point(16, 112)
        Me.LST_ShowJcts.Name = "LST_ShowJcts"
        Me.LST_ShowJcts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_ShowJcts.SelectedIndexLast = 0
        Me.LST_ShowJcts.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.LST_ShowJcts.Size = New System.Drawing.Size(271, 212)
        Me.LST_ShowJcts.TabIndex = 19
        '
        'BTN_SelectJcts_None
        '
        Me.BTN_SelectJcts_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJcts_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJcts_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJcts_None.Location = New System.Drawing.Point(56, 328)
        Me.BTN_SelectJcts_None.Name = "BTN_SelectJcts_None"
        Me.BTN_SelectJcts_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJcts_None.Size = New System.Drawing.Size(40, 18)
        Me.BTN_SelectJcts_None.TabIndex = 21
        Me.BTN_SelectJcts_None.Text = "&None"
        Me.BTN_SelectJcts_None.UseVisualStyleBackColor = False
        '
        'BTN_SelectJcts_All
        '
        Me.BTN_SelectJcts_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJcts_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJcts_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJcts_All.Location = New System.Drawing.Point(16, 328)
        Me.BTN_SelectJcts_All.Name = "BTN_SelectJcts_All"
        Me.BTN_SelectJcts_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJcts_All.Size = New System.Drawing.Size(40, 18)
        Me.BTN_SelectJcts_All.TabIndex = 20
        Me.BTN_SelectJcts_All.Text = "&All"
        Me.BTN_SelectJcts_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectJcts_Invert
        '
        Me.BTN_SelectJcts_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJcts_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJcts_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJcts_Invert.Location = New System.Drawing.Point(96, 328)
        Me.BTN_SelectJcts_Invert.Name = "BTN_SelectJcts_Invert"
        Me.BTN_SelectJcts_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJcts_Invert.Size = New System.Drawing.Size(47, 18)
        Me.BTN_SelectJcts_Invert.TabIndex = 22
        Me.BTN_SelectJcts_Invert.Text = "Invert"
        Me.BTN_SelectJcts_Invert.UseVisualStyleBackColor = False
        '
        'LBL_DontShowJct
        '
        Me.LBL_DontShowJct.BackColor = System.Drawing.SystemColors.Info
        Me.LBL_DontShowJct.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_DontShowJct.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DontShowJct.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_DontShowJct.Location = New System.Drawing.Point(58, 83)
        Me.LBL_DontShowJct.Name = "LBL_DontShowJct"
        Me.LBL_DontShowJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DontShowJct.Size = New System.Drawing.Size(115, 17)
        Me.LBL_DontShowJct.TabIndex = 18
        Me.LBL_DontShowJct.Text = " Don't Show Junction"
        '
        'LBL_ShowJctOutline
        '
        Me.LBL_ShowJctOutline.BackColor = System.Drawing.SystemColors.Info
        Me.LBL_ShowJctOutline.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_ShowJctOutline.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ShowJctOutline.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_ShowJctOutline.Location = New System.Drawing.Point(44, 61)
        Me.LBL_ShowJctOutline.Name = "LBL_ShowJctOutline"
        Me.LBL_ShowJctOutline.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ShowJctOutline.Size = New System.Drawing.Size(78, 17)
        Me.LBL_ShowJctOutline.TabIndex = 17
        Me.LBL_ShowJctOutline.Text = " As an Outline"
        '
        'LBL_ShowJctBox
        '
        Me.LBL_ShowJctBox.BackColor = System.Drawing.SystemColors.Info
        Me.LBL_ShowJctBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_ShowJctBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ShowJctBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_ShowJctBox.Location = New System.Drawing.Point(31, 39)
        Me.LBL_ShowJctBox.Name = "LBL_ShowJctBox"
        Me.LBL_ShowJctBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ShowJctBox.Size = New System.Drawing.Size(85, 17)
        Me.LBL_ShowJctBox.TabIndex = 16
        Me.LBL_ShowJctBox.Text = " As a Solid Bo&x"
        '
        'LBL_ShowJctIcon
        '
        Me.LBL_ShowJctIcon.BackColor = System.Drawing.SystemColors.Info
        Me.LBL_ShowJctIcon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_ShowJctIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ShowJctIcon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_ShowJctIcon.Location = New System.Drawing.Point(18, 17)
        Me.LBL_ShowJctIcon.Name = "LBL_ShowJctIcon"
        Me.LBL_ShowJctIcon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ShowJctIcon.Size = New System.Drawing.Size(66, 17)
        Me.LBL_ShowJctIcon.TabIndex = 15
        Me.LBL_ShowJctIcon.Text = " As an Icon"
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(547, 434)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Help.TabIndex = 2
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(443, 434)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'LBL_Total_Junction
        '
        Me.LBL_Total_Junction.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Total_Junction.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Total_Junction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Total_Junction.Location = New System.Drawing.Point(375, 408)
        Me.LBL_Total_Junction.Name = "LBL_Total_Junction"
        Me.LBL_Total_Junction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Total_Junction.Size = New System.Drawing.Size(42, 13)
        Me.LBL_Total_Junction.TabIndex = 31
        Me.LBL_Total_Junction.Text = "Total:"
        '
        'LBL_TotalNum_Junction
        '
        Me.LBL_TotalNum_Junction.BackColor = System.Drawing.Color.Transparent
        Me.LBL_TotalNum_Junction.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TotalNum_Junction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TotalNum_Junction.Location = New System.Drawing.Point(411, 408)
        Me.LBL_TotalNum_Junction.Name = "LBL_TotalNum_Junction"
        Me.LBL_TotalNum_Junction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TotalNum_Junction.Size = New System.Drawing.Size(33, 13)
        Me.LBL_TotalNum_Junction.TabIndex = 32
        Me.LBL_TotalNum_Junction.Text = "Label2"
        '
        'LBL_Shown_Junction
        '
        Me.LBL_Shown_Junction.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Shown_Junction.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Shown_Junction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Shown_Junction.Location = New System.Drawing.Point(463, 408)
        Me.LBL_Shown_Junction.Name = "LBL_Shown_Junction"
        Me.LBL_Shown_Junction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Shown_Junction.Size = New System.Drawing.Size(98, 13)
        Me.LBL_Shown_Junction.TabIndex = 33
        Me.LBL_Shown_Junction.Text = "Shown as icons:"
        '
        'LBL_ShownNum_Junction
        '
        Me.LBL_ShownNum_Junction.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ShownNum_Junction.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ShownNum_Junction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ShownNum_Junction.Location = New System.Drawing.Point(564, 408)
        Me.LBL_ShownNum_Junction.Name = "LBL_ShownNum_Junction"
        Me.LBL_ShownNum_Junction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ShownNum_Junction.Size = New System.Drawing.Size(33, 13)
        Me.LBL_ShownNum_Junction.TabIndex = 34
        Me.LBL_ShownNum_Junction.Text = "Label2"
        '
        'LBL_Total_Pipe
        '
        Me.LBL_Total_Pipe.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Total_Pipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Total_Pipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Total_Pipe.Location = New System.Drawing.Point(57, 408)
        Me.LBL_Total_Pipe.Name = "LBL_Total_Pipe"
        Me.LBL_Total_Pipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Total_Pipe.Size = New System.Drawing.Size(42, 13)
        Me.LBL_Total_Pipe.TabIndex = 27
        Me.LBL_Total_Pipe.Text = "Total:"
        '
        'LBL_TotalNum_Pipe
        '
        Me.LBL_TotalNum_Pipe.BackColor = System.Drawing.Color.Transparent
        Me.LBL_TotalNum_Pipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TotalNum_Pipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TotalNum_Pipe.Location = New System.Drawing.Point(94, 408)
        Me.LBL_TotalNum_Pipe.Name = "LBL_TotalNum_Pipe"
        Me.LBL_TotalNum_Pipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TotalNum_Pipe.Size = New System.Drawing.Size(33, 13)
        Me.LBL_TotalNum_Pipe.TabIndex = 28
        Me.LBL_TotalNum_Pipe.Text = "Label2"
        '
        'LBL_Shown_Pipe
        '
        Me.LBL_Shown_Pipe.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Shown_Pipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Shown_Pipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Shown_Pipe.Location = New System.Drawing.Point(146, 408)
        Me.LBL_Shown_Pipe.Name = "LBL_Shown_Pipe"
        Me.LBL_Shown_Pipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Shown_Pipe.Size = New System.Drawing.Size(87, 13)
        Me.LBL_Shown_Pipe.TabIndex = 29
        Me.LBL_Shown_Pipe.Text = "Shown as line:"
        '
        'LBL_ShownNum_Pipe
        '
        Me.LBL_ShownNum_Pipe.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ShownNum_Pipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ShownNum_Pipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ShownNum_Pipe.Location = New System.Drawing.Point(237, 408)
        Me.LBL_ShownNum_Pipe.Name = "LBL_ShownNum_Pipe"
        Me.LBL_ShownNum_Pipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ShownNum_Pipe.Size = New System.Drawing.Size(33, 13)
        Me.LBL_ShownNum_Pipe.TabIndex = 30
        Me.LBL_ShownNum_Pipe.Text = "Label2"
        '
        'LBL_ShowPipeAsLine
        '
        Me.LBL_ShowPipeAsLine.BackColor = System.Drawing.SystemColors.Info
        Me.LBL_ShowPipeAsLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_ShowPipeAsLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ShowPipeAsLine.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_ShowPipeAsLine.Location = New System.Drawing.Point(19, 61)
        Me.LBL_ShowPipeAsLine.Name = "LBL_ShowPipeAsLine"
        Me.LBL_ShowPipeAsLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ShowPipeAsLine.Size = New System.Drawing.Size(60, 17)
        Me.LBL_ShowPipeAsLine.TabIndex = 4
        Me.LBL_ShowPipeAsLine.Text = " As a &Line"
        '
        'LBL_DontShowPipe
        '
        Me.LBL_DontShowPipe.BackColor = System.Drawing.SystemColors.Info
        Me.LBL_DontShowPipe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_DontShowPipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DontShowPipe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_DontShowPipe.Location = New System.Drawing.Point(30, 83)
        Me.LBL_DontShowPipe.Name = "LBL_DontShowPipe"
        Me.LBL_DontShowPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DontShowPipe.Size = New System.Drawing.Size(95, 17)
        Me.LBL_DontShowPipe.TabIndex = 5
        Me.LBL_DontShowPipe.Text = " Don't Show Pipe "
        '
        'BTN_SelectPipes_Invert
        '
        Me.BTN_SelectPipes_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_Invert.Location = New System.Drawing.Point(94, 328)
        Me.BTN_SelectPipes_Invert.Name = "BTN_SelectPipes_Invert"
        Me.BTN_SelectPipes_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_Invert.Size = New System.Drawing.Size(47, 18)
        Me.BTN_SelectPipes_Invert.TabIndex = 9
        Me.BTN_SelectPipes_Invert.Text = "Invert"
        Me.BTN_SelectPipes_Invert.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipes_None
        '
        Me.BTN_SelectPipes_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_None.Location = New System.Drawing.Point(54, 328)
        Me.BTN_SelectPipes_None.Name = "BTN_SelectPipes_None"
        Me.BTN_SelectPipes_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_None.Size = New System.Drawing.Size(40, 18)
        Me.BTN_SelectPipes_None.TabIndex = 8
        Me.BTN_SelectPipes_None.Text = "&None"
        Me.BTN_SelectPipes_None.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipes_All
        '
        Me.BTN_SelectPipes_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_All.Location = New System.Drawing.Point(14, 328)
        Me.BTN_SelectPipes_All.Name = "BTN_SelectPipes_All"
        Me.BTN_SelectPipes_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_All.Size = New System.Drawing.Size(40, 18)
        Me.BTN_SelectPipes_All.TabIndex = 7
        Me.BTN_SelectPipes_All.Text = "&All"
        Me.BTN_SelectPipes_All.UseVisualStyleBackColor = False
        '
        'LST_ShowPipes
        '
        Me.LST_ShowPipes.BackColor = System.Drawing.SystemColors.Window
        Me.LST_ShowPipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_ShowPipes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_ShowPipes.Location = New System.Drawing.Point(14, 112)
        Me.LST_ShowPipes.Name = "LST_ShowPipes"
        Me.LST_ShowPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_ShowPipes.SelectedIndexLast = 0
        Me.LST_ShowPipes.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.LST_ShowPipes.Size = New System.Drawing.Size(275, 212)
        Me.LST_ShowPipes.TabIndex = 6
        '
        'BTN_PShiftLeft
        '
        Me.BTN_PShiftLeft.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_PShiftLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_PShiftLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_PShiftLeft.Location = New System.Drawing.Point(77, 355)
        Me.BTN_PShiftLeft.Name = "BTN_PShiftLeft"
        Me.BTN_PShiftLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_PShiftLeft.Size = New System.Drawing.Size(67, 23)
        Me.BTN_PShiftLeft.TabIndex = 12
        Me.BTN_PShiftLeft.Text = "<< &Shift"
        Me.BTN_PShiftLeft.UseVisualStyleBackColor = False
        '
        'BTN_PShiftRight
        '
        Me.BTN_PShiftRight.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_PShiftRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_PShiftRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_PShiftRight.Location = New System.Drawing.Point(152, 355)
        Me.BTN_PShiftRight.Name = "BTN_PShiftRight"
        Me.BTN_PShiftRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_PShiftRight.Size = New System.Drawing.Size(67, 23)
        Me.BTN_PShiftRight.TabIndex = 13
        Me.BTN_PShiftRight.Text = "Shi&ft >>"
        Me.BTN_PShiftRight.UseVisualStyleBackColor = False
        '
        'FRA_ShowPipes
        '
        Me.FRA_ShowPipes.BackColor = System.Drawing.SystemColors.Control
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_PShiftRight)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_PShiftLeft)
        Me.FRA_ShowPipes.Controls.Add(Me.LST_ShowPipes)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_All)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_None)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_Special)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_Invert)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_Workspace)
        Me.FRA_ShowPipes.Controls.Add(Me.LBL_DontShowPipe)
        Me.FRA_ShowPipes.Controls.Add(Me.LBL_ShowPipeAsLine)
        Me.FRA_ShowPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRA_ShowPipes.Location = New System.Drawing.Point(15, 13)
        Me.FRA_ShowPipes.Name = "FRA_ShowPipes"
        Me.FRA_ShowPipes.Padding = New System.Windows.Forms.Padding(0)
        Me.FRA_ShowPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRA_ShowPipes.Size = New System.Drawing.Size(302, 389)
        Me.FRA_ShowPipes.TabIndex = 3
        Me.FRA_ShowPipes.TabStop = False
        Me.FRA_ShowPipes.Text = "Pipe &Display Options"
        '
        'WorkspaceDisplayForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(652, 461)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.FRA_ShowPipes)
        Me.Controls.Add(Me.FRA_ShowJcts)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.LBL_Total_Junction)
        Me.Controls.Add(Me.LBL_TotalNum_Junction)
        Me.Controls.Add(Me.LBL_Shown_Junction)
        Me.Controls.Add(Me.LBL_ShownNum_Junction)
        Me.Controls.Add(Me.LBL_Total_Pipe)
        Me.Controls.Add(Me.LBL_TotalNum_Pipe)
        Me.Controls.Add(Me.LBL_Shown_Pipe)
        Me.Controls.Add(Me.LBL_ShownNum_Pipe)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(35, 148)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WorkspaceDisplayForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Display Pipes and Junctions"
        Me.FRA_ShowJcts.ResumeLayout(False)
        Me.FRA_ShowPipes.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents LBL_ShowPipeAsLine As System.Windows.Forms.Label
    Public WithEvents LBL_DontShowPipe As System.Windows.Forms.Label
    Public WithEvents BTN_SelectPipes_Workspace As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_Special As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_None As System.Windows.Forms.Button
    Public WithEvents BTN_SelectPipes_All As System.Windows.Forms.Button
    Public WithEvents LST_ShowPipes As CodeBase.AFTListBox
    Public WithEvents BTN_PShiftLeft As System.Windows.Forms.Button
    Public WithEvents BTN_PShiftRight As System.Windows.Forms.Button
    Public WithEvents FRA_ShowPipes As System.Windows.Forms.GroupBox
End Class
