<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsWkspPipes
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.FRM_PipeThickness = New System.Windows.Forms.GroupBox
        Me.CMB_Units = New CodeBase.AFTComboBox
        Me.TXT_MaxThick = New System.Windows.Forms.TextBox
        Me.TXT_MinThick = New System.Windows.Forms.TextBox
        Me.TXT_MaxDia = New System.Windows.Forms.TextBox
        Me.TXT_MinDia = New System.Windows.Forms.TextBox
        Me.OPT_PipeThickness_VaryUserSpecify = New System.Windows.Forms.RadioButton
        Me.OPT_PipeThickness_VaryWithDia = New System.Windows.Forms.RadioButton
        Me.OPT_PipeThickness_AllSame = New System.Windows.Forms.RadioButton
        Me.CMB_PipeThickness = New CodeBase.AFTComboBox
        Me.LBL_Thickness = New System.Windows.Forms.Label
        Me.LBL_Diameter = New System.Windows.Forms.Label
        Me.LBL_Max = New System.Windows.Forms.Label
        Me.LBL_Min = New System.Windows.Forms.Label
        Me.LBL_PipeThickness = New System.Windows.Forms.Label
        Me.LBL_Sample_PipeLine = New System.Windows.Forms.Label
        Me.FRM_ClosedPipe = New System.Windows.Forms.GroupBox
        Me.CMB_ClosedStyle = New CodeBase.AFTComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.LBL_Sample_ClosedLine = New System.Windows.Forms.Label
        Me.FRM_PipeArrow = New System.Windows.Forms.GroupBox
        Me.LBL_PctOfThick = New System.Windows.Forms.Label
        Me.CMB_PipeArrow = New CodeBase.AFTComboBox
        Me.OPT_PipeArrow_OnPipe = New System.Windows.Forms.RadioButton
        Me.OPT_PipeArrow_None = New System.Windows.Forms.RadioButton
        Me.FRM_PipeAdjust = New System.Windows.Forms.GroupBox
        Me.CHK_PipeAdjust = New System.Windows.Forms.CheckBox
        Me.FRM_PipeThickness.SuspendLayout()
        Me.FRM_ClosedPipe.SuspendLayout()
        Me.FRM_PipeArrow.SuspendLayout()
        Me.FRM_PipeAdjust.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_PipeThickness
        '
        Me.FRM_PipeThickness.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_PipeThickness.Controls.Add(Me.CMB_Units)
        Me.FRM_PipeThickness.Controls.Add(Me.TXT_MaxThick)
        Me.FRM_PipeThickness.Controls.Add(Me.TXT_MinThick)
        Me.FRM_PipeThickness.Controls.Add(Me.TXT_MaxDia)
        Me.FRM_PipeThickness.Controls.Add(Me.TXT_MinDia)
        Me.FRM_PipeThickness.Controls.Add(Me.OPT_PipeThickness_VaryUserSpecify)
        Me.FRM_PipeThickness.Controls.Add(Me.OPT_PipeThickness_VaryWithDia)
        Me.FRM_PipeThickness.Controls.Add(Me.OPT_PipeThickness_AllSame)
        Me.FRM_PipeThickness.Controls.Add(Me.CMB_PipeThickness)
        Me.FRM_PipeThickness.Controls.Add(Me.LBL_Thickness)
        Me.FRM_PipeThickness.Controls.Add(Me.LBL_Diameter)
        Me.FRM_PipeThickness.Controls.Add(Me.LBL_Max)
        Me.FRM_PipeThickness.Controls.Add(Me.LBL_Min)
        Me.FRM_PipeThickness.Controls.Add(Me.LBL_PipeThickness)
        Me.FRM_PipeThickness.Controls.Add(Me.LBL_Sample_PipeLine)
        Me.FRM_PipeThickness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_PipeThickness.Location = New System.Drawing.Point(20, 20)
        Me.FRM_PipeThickness.Name = "FRM_PipeThickness"
        Me.FRM_PipeThickness.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_PipeThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_PipeThickness.Size = New System.Drawing.Size(347, 203)
        Me.FRM_PipeThickness.TabIndex = 12
        Me.FRM_PipeThickness.TabStop = False
        Me.FRM_PipeThickness.Text = "Pipe Line Options"
        '
        'CMB_Units
        '
        Me.CMB_Units.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Units.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Units.Location = New System.Drawing.Point(227, 145)
        Me.CMB_Units.Name = "CMB_Units"
        Me.CMB_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Units.Size = New System.Drawing.Size(86, 21)
        Me.CMB_Units.TabIndex = 23
        '
        'TXT_MaxThick
        '
        Me.TXT_MaxThick.AcceptsReturn = True
        Me.TXT_MaxThick.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxThick.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxThick.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxThick.Location = New System.Drawing.Point(162, 172)
        Me.TXT_MaxThick.MaxLength = 0
        Me.TXT_MaxThick.Name = "TXT_MaxThick"
        Me.TXT_MaxThick.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxThick.Size = New System.Drawing.Size(58, 20)
        Me.TXT_MaxThick.TabIndex = 26
        '
        'TXT_MinThick
        '
        Me.TXT_MinThick.AcceptsReturn = True
        Me.TXT_MinThick.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MinThick.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MinThick.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MinThick.Location = New System.Drawing.Point(97, 172)
        Me.TXT_MinThick.MaxLength = 0
        Me.TXT_MinThick.Name = "TXT_MinThick"
        Me.TXT_MinThick.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MinThick.Size = New System.Drawing.Size(58, 20)
        Me.TXT_MinThick.TabIndex = 25
        '
        'TXT_MaxDia
        '
        Me.TXT_MaxDia.AcceptsReturn = True
        Me.TXT_MaxDia.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxDia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxDia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxDia.Location = New System.Drawing.Point(161, 146)
        Me.TXT_MaxDia.MaxLength = 0
        Me.TXT_MaxDia.Name = "TXT_MaxDia"
        Me.TXT_MaxDia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxDia.Size = New System.Drawing.Size(58, 20)
        Me.TXT_MaxDia.TabIndex = 22
        '
        'TXT_MinDia
        '
        Me.TXT_MinDia.AcceptsReturn = True
        Me.TXT_MinDia.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MinDia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MinDia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MinDia.Location = New System.Drawing.Point(97, 146)
        Me.TXT_MinDia.MaxLength = 0
        Me.TXT_MinDia.Name = "TXT_MinDia"
        Me.TXT_MinDia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MinDia.Size = New System.Drawing.Size(58, 20)
        Me.TXT_MinDia.TabIndex = 20
        '
        'OPT_PipeThickness_VaryUserSpecify
        '
        Me.OPT_PipeThickness_VaryUserSpecify.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PipeThickness_VaryUserSpecify.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PipeThickness_VaryUserSpecify.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PipeThickness_VaryUserSpecify.Location = New System.Drawing.Point(14, 106)
        Me.OPT_PipeThickness_VaryUserSpecify.Name = "OPT_PipeThickness_VaryUserSpecify"
        Me.OPT_PipeThickness_VaryUserSpecify.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PipeThickness_VaryUserSpecify.Size = New System.Drawing.Size(151, 21)
        Me.OPT_PipeThickness_VaryUserSpecify.TabIndex = 17
        Me.OPT_PipeThickness_VaryUserSpecify.TabStop = True
        Me.OPT_PipeThickness_VaryUserSpecify.Tag = "2"
        Me.OPT_PipeThickness_VaryUserSpecify.Text = "Vary &Thickness Using:"
        Me.OPT_PipeThickness_VaryUserSpecify.UseVisualStyleBackColor = False
        '
        'OPT_PipeThickness_VaryWithDia
        '
        Me.OPT_PipeThickness_VaryWithDia.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PipeThickness_VaryWithDia.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PipeThickness_VaryWithDia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PipeThickness_VaryWithDia.Location = New System.Drawing.Point(14, 86)
        Me.OPT_PipeThickness_VaryWithDia.Name = "OPT_PipeThickness_VaryWithDia"
        Me.OPT_PipeThickness_VaryWithDia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PipeThickness_VaryWithDia.Size = New System.Drawing.Size(276, 21)
        Me.OPT_PipeThickness_VaryWithDia.TabIndex = 16
        Me.OPT_PipeThickness_VaryWithDia.TabStop = True
        Me.OPT_PipeThickness_VaryWithDia.Tag = "1"
        Me.OPT_PipeThickness_VaryWithDia.Text = "&Vary Thickness With Pipe Diameter "
        Me.OPT_PipeThickness_VaryWithDia.UseVisualStyleBackColor = False
        '
        'OPT_PipeThickness_AllSame
        '
        Me.OPT_PipeThickness_AllSame.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PipeThickness_AllSame.Checked = True
        Me.OPT_PipeThickness_AllSame.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PipeThickness_AllSame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PipeThickness_AllSame.Location = New System.Drawing.Point(14, 66)
        Me.OPT_PipeThickness_AllSame.Name = "OPT_PipeThickness_AllSame"
        Me.OPT_PipeThickness_AllSame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PipeThickness_AllSame.Size = New System.Drawing.Size(276, 21)
        Me.OPT_PipeThickness_AllSame.TabIndex = 15
        Me.OPT_PipeThickness_AllSame.TabStop = True
        Me.OPT_PipeThickness_AllSame.Tag = "0"
        Me.OPT_PipeThickness_AllSame.Text = "&All PipesThe Same Thickness"
        Me.OPT_PipeThickness_AllSame.UseVisualStyleBackColor = False
        '
        'CMB_PipeThickness
        '
        Me.CMB_PipeThickness.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_PipeThickness.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_PipeThickness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PipeThickness.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_PipeThickness.Location = New System.Drawing.Point(194, 20)
        Me.CMB_PipeThickness.Name = "CMB_PipeThickness"
        Me.CMB_PipeThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_PipeThickness.Size = New System.Drawing.Size(49, 21)
        Me.CMB_PipeThickness.TabIndex = 13
        '
        'LBL_Thickness
        '
        Me.LBL_Thickness.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Thickness.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Thickness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Thickness.Location = New System.Drawing.Point(29, 175)
        Me.LBL_Thickness.Name = "LBL_Thickness"
        Me.LBL_Thickness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Thickness.Size = New System.Drawing.Size(64, 13)
        Me.LBL_Thickness.TabIndex = 24
        Me.LBL_Thickness.Text = "Thickn&ess"
        Me.LBL_Thickness.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_Diameter
        '
        Me.LBL_Diameter.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Diameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Diameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Diameter.Location = New System.Drawing.Point(29, 149)
        Me.LBL_Diameter.Name = "LBL_Diameter"
        Me.LBL_Diameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Diameter.Size = New System.Drawing.Size(61, 16)
        Me.LBL_Diameter.TabIndex = 18
        Me.LBL_Diameter.Text = "D&iameter"
        Me.LBL_Diameter.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_Max
        '
        Me.LBL_Max.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Max.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Max.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Max.Location = New System.Drawing.Point(163, 127)
        Me.LBL_Max.Name = "LBL_Max"
        Me.LBL_Max.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Max.Size = New System.Drawing.Size(62, 18)
        Me.LBL_Max.TabIndex = 21
        Me.LBL_Max.Text = "Maximum"
        '
        'LBL_Min
        '
        Me.LBL_Min.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Min.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Min.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Min.Location = New System.Drawing.Point(100, 127)
        Me.LBL_Min.Name = "LBL_Min"
        Me.LBL_Min.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Min.Size = New System.Drawing.Size(54, 18)
        Me.LBL_Min.TabIndex = 19
        Me.LBL_Min.Text = "Minimum"
        '
        'LBL_PipeThickness
        '
        Me.LBL_PipeThickness.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_PipeThickness.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PipeThickness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PipeThickness.Location = New System.Drawing.Point(15, 25)
        Me.LBL_PipeThickness.Name = "LBL_PipeThickness"
        Me.LBL_PipeThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PipeThickness.Size = New System.Drawing.Size(181, 13)
        Me.LBL_PipeThickness.TabIndex = 12
        Me.LBL_PipeThickness.Text = "Pipe Line Thickness (pi&xels):"
        '
        'LBL_Sample_PipeLine
        '
        Me.LBL_Sample_PipeLine.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Sample_PipeLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Sample_PipeLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Sample_PipeLine.Location = New System.Drawing.Point(37, 42)
        Me.LBL_Sample_PipeLine.Name = "LBL_Sample_PipeLine"
        Me.LBL_Sample_PipeLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Sample_PipeLine.Size = New System.Drawing.Size(57, 17)
        Me.LBL_Sample_PipeLine.TabIndex = 14
        Me.LBL_Sample_PipeLine.Text = "Sample:"
        '
        'FRM_ClosedPipe
        '
        Me.FRM_ClosedPipe.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ClosedPipe.Controls.Add(Me.CMB_ClosedStyle)
        Me.FRM_ClosedPipe.Controls.Add(Me.Label1)
        Me.FRM_ClosedPipe.Controls.Add(Me.LBL_Sample_ClosedLine)
        Me.FRM_ClosedPipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ClosedPipe.Location = New System.Drawing.Point(20, 229)
        Me.FRM_ClosedPipe.Name = "FRM_ClosedPipe"
        Me.FRM_ClosedPipe.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ClosedPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ClosedPipe.Size = New System.Drawing.Size(347, 75)
        Me.FRM_ClosedPipe.TabIndex = 28
        Me.FRM_ClosedPipe.TabStop = False
        Me.FRM_ClosedPipe.Text = "Closed Pipe Options"
        '
        'CMB_ClosedStyle
        '
        Me.CMB_ClosedStyle.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ClosedStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ClosedStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ClosedStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ClosedStyle.Location = New System.Drawing.Point(194, 22)
        Me.CMB_ClosedStyle.Name = "CMB_ClosedStyle"
        Me.CMB_ClosedStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ClosedStyle.Size = New System.Drawing.Size(114, 21)
        Me.CMB_ClosedStyle.TabIndex = 29
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(15, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(149, 13)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Closed Pipe &Line Style:"
        '
        'LBL_Sample_ClosedLine
        '
        Me.LBL_Sample_ClosedLine.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Sample_ClosedLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Sample_ClosedLine.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Sample_ClosedLine.Location = New System.Drawing.Point(37, 50)
        Me.LBL_Sample_ClosedLine.Name = "LBL_Sample_ClosedLine"
        Me.LBL_Sample_ClosedLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Sample_ClosedLine.Size = New System.Drawing.Size(57, 17)
        Me.LBL_Sample_ClosedLine.TabIndex = 30
        Me.LBL_Sample_ClosedLine.Text = "Sample:"
        '
        'FRM_PipeArrow
        '
        Me.FRM_PipeArrow.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_PipeArrow.Controls.Add(Me.LBL_PctOfThick)
        Me.FRM_PipeArrow.Controls.Add(Me.CMB_PipeArrow)
        Me.FRM_PipeArrow.Controls.Add(Me.OPT_PipeArrow_OnPipe)
        Me.FRM_PipeArrow.Controls.Add(Me.OPT_PipeArrow_None)
        Me.FRM_PipeArrow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_PipeArrow.Location = New System.Drawing.Point(20, 365)
        Me.FRM_PipeArrow.Name = "FRM_PipeArrow"
        Me.FRM_PipeArrow.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_PipeArrow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_PipeArrow.Size = New System.Drawing.Size(347, 76)
        Me.FRM_PipeArrow.TabIndex = 71
        Me.FRM_PipeArrow.TabStop = False
        Me.FRM_PipeArrow.Text = "Pipe Direction Arrows"
        '
        'LBL_PctOfThick
        '
        Me.LBL_PctOfThick.AutoSize = True
        Me.LBL_PctOfThick.Location = New System.Drawing.Point(218, 22)
        Me.LBL_PctOfThick.Name = "LBL_PctOfThick"
        Me.LBL_PctOfThick.Size = New System.Drawing.Size(109, 13)
        Me.LBL_PctOfThick.TabIndex = 74
        Me.LBL_PctOfThick.Text = "(% of Pipe Thickness)"
        '
        'CMB_PipeArrow
        '
        Me.CMB_PipeArrow.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_PipeArrow.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_PipeArrow.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PipeArrow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_PipeArrow.Location = New System.Drawing.Point(130, 19)
        Me.CMB_PipeArrow.Name = "CMB_PipeArrow"
        Me.CMB_PipeArrow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_PipeArrow.Size = New System.Drawing.Size(82, 21)
        Me.CMB_PipeArrow.TabIndex = 72
        '
        'OPT_PipeArrow_OnPipe
        '
        Me.OPT_PipeArrow_OnPipe.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PipeArrow_OnPipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PipeArrow_OnPipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PipeArrow_OnPipe.Location = New System.Drawing.Point(9, 18)
        Me.OPT_PipeArrow_OnPipe.Name = "OPT_PipeArrow_OnPipe"
        Me.OPT_PipeArrow_OnPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PipeArrow_OnPipe.Size = New System.Drawing.Size(122, 20)
        Me.OPT_PipeArrow_OnPipe.TabIndex = 71
        Me.OPT_PipeArrow_OnPipe.TabStop = True
        Me.OPT_PipeArrow_OnPipe.Tag = "1"
        Me.OPT_PipeArrow_OnPipe.Text = "Show Arrow Size"
        Me.OPT_PipeArrow_OnPipe.UseVisualStyleBackColor = False
        '
        'OPT_PipeArrow_None
        '
        Me.OPT_PipeArrow_None.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PipeArrow_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PipeArrow_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PipeArrow_None.Location = New System.Drawing.Point(9, 39)
        Me.OPT_PipeArrow_None.Name = "OPT_PipeArrow_None"
        Me.OPT_PipeArrow_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PipeArrow_None.Size = New System.Drawing.Size(122, 20)
        Me.OPT_PipeArrow_None.TabIndex = 73
        Me.OPT_PipeArrow_None.TabStop = True
        Me.OPT_PipeArrow_None.Tag = "0"
        Me.OPT_PipeArrow_None.Text = "Do Not Show Arrow"
        Me.OPT_PipeArrow_None.UseVisualStyleBackColor = False
        '
        'FRM_PipeAdjust
        '
        Me.FRM_PipeAdjust.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_PipeAdjust.Controls.Add(Me.CHK_PipeAdjust)
        Me.FRM_PipeAdjust.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_PipeAdjust.Location = New System.Drawing.Point(20, 310)
        Me.FRM_PipeAdjust.Name = "FRM_PipeAdjust"
        Me.FRM_PipeAdjust.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_PipeAdjust.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_PipeAdjust.Size = New System.Drawing.Size(347, 49)
        Me.FRM_PipeAdjust.TabIndex = 72
        Me.FRM_PipeAdjust.TabStop = False
        Me.FRM_PipeAdjust.Text = "Pipe Endpoint Adjustments"
        '
        'CHK_PipeAdjust
        '
        Me.CHK_PipeAdjust.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_PipeAdjust.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_PipeAdjust.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_PipeAdjust.Location = New System.Drawing.Point(13, 19)
        Me.CHK_PipeAdjust.Name = "CHK_PipeAdjust"
        Me.CHK_PipeAdjust.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_PipeAdjust.Size = New System.Drawing.Size(298, 20)
        Me.CHK_PipeAdjust.TabIndex = 34
        Me.CHK_PipeAdjust.Text = "Automatically Adjust Pipe Endpoints to Junction Centers"
        Me.CHK_PipeAdjust.UseVisualStyleBackColor = False
        '
        'OptionsWkspPipes
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.FRM_PipeAdjust)
        Me.Controls.Add(Me.FRM_PipeArrow)
        Me.Controls.Add(Me.FRM_ClosedPipe)
        Me.Controls.Add(Me.FRM_PipeThickness)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "OptionsWkspPipes"
        Me.Size = New System.Drawing.Size(383, 449)
        Me.FRM_PipeThickness.ResumeLayout(False)
        Me.FRM_PipeThickness.PerformLayout()
        Me.FRM_ClosedPipe.ResumeLayout(False)
        Me.FRM_PipeArrow.ResumeLayout(False)
        Me.FRM_PipeArrow.PerformLayout()
        Me.FRM_PipeAdjust.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents FRM_PipeThickness As System.Windows.Forms.GroupBox
    Public WithEvents CMB_Units As CodeBase.AFTComboBox
    Public WithEvents TXT_MaxThick As System.Windows.Forms.TextBox
    Public WithEvents TXT_MinThick As System.Windows.Forms.TextBox
    Public WithEvents TXT_MaxDia As System.Windows.Forms.TextBox
    Public WithEvents TXT_MinDia As System.Windows.Forms.TextBox
    Public WithEvents OPT_PipeThickness_VaryUserSpecify As System.Windows.Forms.RadioButton
    Public WithEvents OPT_PipeThickness_VaryWithDia As System.Windows.Forms.RadioButton
    Public WithEvents OPT_PipeThickness_AllSame As System.Windows.Forms.RadioButton
    Public WithEvents CMB_PipeThickness As CodeBase.AFTComboBox
    Public WithEvents LBL_Thickness As System.Windows.Forms.Label
    Public WithEvents LBL_Diameter As System.Windows.Forms.Label
    Public WithEvents LBL_Max As System.Windows.Forms.Label
    Public WithEvents LBL_Min As System.Windows.Forms.Label
    Public WithEvents LBL_PipeThickness As System.Windows.Forms.Label
    Public WithEvents LBL_Sample_PipeLine As System.Windows.Forms.Label
    Public WithEvents FRM_ClosedPipe As System.Windows.Forms.GroupBox
    Public WithEvents CMB_ClosedStyle As CodeBase.AFTComboBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents LBL_Sample_ClosedLine As System.Windows.Forms.Label
    Public WithEvents FRM_PipeArrow As System.Windows.Forms.GroupBox
    Public WithEvents CMB_PipeArrow As CodeBase.AFTComboBox
    Public WithEvents OPT_PipeArrow_OnPipe As System.Windows.Forms.RadioButton
    Public WithEvents OPT_PipeArrow_None As System.Windows.Forms.RadioButton
    Public WithEvents FRM_PipeAdjust As System.Windows.Forms.GroupBox
    Public WithEvents CHK_PipeAdjust As System.Windows.Forms.CheckBox
    Friend WithEvents LBL_PctOfThick As System.Windows.Forms.Label
End Class
