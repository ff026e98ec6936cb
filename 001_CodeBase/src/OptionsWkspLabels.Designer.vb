<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsWkspLabels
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
        Me.FRA_AutoInc = New System.Windows.Forms.GroupBox
        Me.CMB_JctAutoInc = New CodeBase.AFTComboBox
        Me.CMB_PipeAutoInc = New CodeBase.AFTComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblPipeAutoInc = New System.Windows.Forms.Label
        Me.FRM_ShowNameNum = New System.Windows.Forms.GroupBox
        Me.OPT_ShowNameNum_Both = New System.Windows.Forms.RadioButton
        Me.OPT_ShowNameNum_NameOnly = New System.Windows.Forms.RadioButton
        Me.OPT_ShowNameNum_NumberOnly = New System.Windows.Forms.RadioButton
        Me.FRM_LabelDrag = New System.Windows.Forms.GroupBox
        Me.OPT_LabelDrag_ShiftOnly = New System.Windows.Forms.RadioButton
        Me.OPT_LabelDrag_Always = New System.Windows.Forms.RadioButton
        Me.FRA_AutoInc.SuspendLayout()
        Me.FRM_ShowNameNum.SuspendLayout()
        Me.FRM_LabelDrag.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRA_AutoInc
        '
        Me.FRA_AutoInc.BackColor = System.Drawing.SystemColors.Control
        Me.FRA_AutoInc.Controls.Add(Me.CMB_JctAutoInc)
        Me.FRA_AutoInc.Controls.Add(Me.CMB_PipeAutoInc)
        Me.FRA_AutoInc.Controls.Add(Me.Label2)
        Me.FRA_AutoInc.Controls.Add(Me.lblPipeAutoInc)
        Me.FRA_AutoInc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRA_AutoInc.Location = New System.Drawing.Point(15, 20)
        Me.FRA_AutoInc.Name = "FRA_AutoInc"
        Me.FRA_AutoInc.Padding = New System.Windows.Forms.Padding(0)
        Me.FRA_AutoInc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRA_AutoInc.Size = New System.Drawing.Size(228, 73)
        Me.FRA_AutoInc.TabIndex = 44
        Me.FRA_AutoInc.TabStop = False
        Me.FRA_AutoInc.Text = "Auto Increment Labels"
        '
        'CMB_JctAutoInc
        '
        Me.CMB_JctAutoInc.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_JctAutoInc.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_JctAutoInc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_JctAutoInc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_JctAutoInc.Location = New System.Drawing.Point(142, 44)
        Me.CMB_JctAutoInc.Name = "CMB_JctAutoInc"
        Me.CMB_JctAutoInc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_JctAutoInc.Size = New System.Drawing.Size(71, 21)
        Me.CMB_JctAutoInc.TabIndex = 47
        '
        'CMB_PipeAutoInc
        '
        Me.CMB_PipeAutoInc.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_PipeAutoInc.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_PipeAutoInc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PipeAutoInc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_PipeAutoInc.Location = New System.Drawing.Point(142, 19)
        Me.CMB_PipeAutoInc.Name = "CMB_PipeAutoInc"
        Me.CMB_PipeAutoInc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_PipeAutoInc.Size = New System.Drawing.Size(71, 21)
        Me.CMB_PipeAutoInc.TabIndex = 45
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(14, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(113, 13)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Increment Junctions By:"
        '
        'lblPipeAutoInc
        '
        Me.lblPipeAutoInc.BackColor = System.Drawing.SystemColors.Control
        Me.lblPipeAutoInc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPipeAutoInc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPipeAutoInc.Location = New System.Drawing.Point(14, 25)
        Me.lblPipeAutoInc.Name = "lblPipeAutoInc"
        Me.lblPipeAutoInc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPipeAutoInc.Size = New System.Drawing.Size(113, 13)
        Me.lblPipeAutoInc.TabIndex = 44
        Me.lblPipeAutoInc.Text = "Increment Pipes By:"
        '
        'FRM_ShowNameNum
        '
        Me.FRM_ShowNameNum.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ShowNameNum.Controls.Add(Me.OPT_ShowNameNum_Both)
        Me.FRM_ShowNameNum.Controls.Add(Me.OPT_ShowNameNum_NameOnly)
        Me.FRM_ShowNameNum.Controls.Add(Me.OPT_ShowNameNum_NumberOnly)
        Me.FRM_ShowNameNum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ShowNameNum.Location = New System.Drawing.Point(15, 99)
        Me.FRM_ShowNameNum.Name = "FRM_ShowNameNum"
        Me.FRM_ShowNameNum.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ShowNameNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ShowNameNum.Size = New System.Drawing.Size(228, 87)
        Me.FRM_ShowNameNum.TabIndex = 75
        Me.FRM_ShowNameNum.TabStop = False
        Me.FRM_ShowNameNum.Text = "Pipe/Junction Default Display "
        '
        'OPT_ShowNameNum_Both
        '
        Me.OPT_ShowNameNum_Both.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowNameNum_Both.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowNameNum_Both.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowNameNum_Both.Location = New System.Drawing.Point(10, 62)
        Me.OPT_ShowNameNum_Both.Name = "OPT_ShowNameNum_Both"
        Me.OPT_ShowNameNum_Both.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowNameNum_Both.Size = New System.Drawing.Size(200, 20)
        Me.OPT_ShowNameNum_Both.TabIndex = 77
        Me.OPT_ShowNameNum_Both.TabStop = True
        Me.OPT_ShowNameNum_Both.Tag = "2"
        Me.OPT_ShowNameNum_Both.Text = "Show Both Name and Numbe&r"
        Me.OPT_ShowNameNum_Both.UseVisualStyleBackColor = False
        '
        'OPT_ShowNameNum_NameOnly
        '
        Me.OPT_ShowNameNum_NameOnly.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowNameNum_NameOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowNameNum_NameOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowNameNum_NameOnly.Location = New System.Drawing.Point(10, 42)
        Me.OPT_ShowNameNum_NameOnly.Name = "OPT_ShowNameNum_NameOnly"
        Me.OPT_ShowNameNum_NameOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowNameNum_NameOnly.Size = New System.Drawing.Size(200, 20)
        Me.OPT_ShowNameNum_NameOnly.TabIndex = 76
        Me.OPT_ShowNameNum_NameOnly.TabStop = True
        Me.OPT_ShowNameNum_NameOnly.Tag = "1"
        Me.OPT_ShowNameNum_NameOnly.Text = "Show &Name Only"
        Me.OPT_ShowNameNum_NameOnly.UseVisualStyleBackColor = False
        '
        'OPT_ShowNameNum_NumberOnly
        '
        Me.OPT_ShowNameNum_NumberOnly.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowNameNum_NumberOnly.Checked = True
        Me.OPT_ShowNameNum_NumberOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowNameNum_NumberOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowNameNum_NumberOnly.Location = New System.Drawing.Point(10, 22)
        Me.OPT_ShowNameNum_NumberOnly.Name = "OPT_ShowNameNum_NumberOnly"
        Me.OPT_ShowNameNum_NumberOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowNameNum_NumberOnly.Size = New System.Drawing.Size(200, 20)
        Me.OPT_ShowNameNum_NumberOnly.TabIndex = 75
        Me.OPT_ShowNameNum_NumberOnly.TabStop = True
        Me.OPT_ShowNameNum_NumberOnly.Tag = "0"
        Me.OPT_ShowNameNum_NumberOnly.Text = "Show Nu&mber Only"
        Me.OPT_ShowNameNum_NumberOnly.UseVisualStyleBackColor = False
        '
        'FRM_LabelDrag
        '
        Me.FRM_LabelDrag.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_LabelDrag.Controls.Add(Me.OPT_LabelDrag_ShiftOnly)
        Me.FRM_LabelDrag.Controls.Add(Me.OPT_LabelDrag_Always)
        Me.FRM_LabelDrag.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_LabelDrag.Location = New System.Drawing.Point(15, 201)
        Me.FRM_LabelDrag.Name = "FRM_LabelDrag"
        Me.FRM_LabelDrag.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_LabelDrag.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_LabelDrag.Size = New System.Drawing.Size(228, 69)
        Me.FRM_LabelDrag.TabIndex = 88
        Me.FRM_LabelDrag.TabStop = False
        Me.FRM_LabelDrag.Text = "Allowable Workspace Label Movements"
        '
        'OPT_LabelDrag_ShiftOnly
        '
        Me.OPT_LabelDrag_ShiftOnly.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_LabelDrag_ShiftOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_LabelDrag_ShiftOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_LabelDrag_ShiftOnly.Location = New System.Drawing.Point(10, 40)
        Me.OPT_LabelDrag_ShiftOnly.Name = "OPT_LabelDrag_ShiftOnly"
        Me.OPT_LabelDrag_ShiftOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_LabelDrag_ShiftOnly.Size = New System.Drawing.Size(198, 22)
        Me.OPT_LabelDrag_ShiftOnly.TabIndex = 89
        Me.OPT_LabelDrag_ShiftOnly.TabStop = True
        Me.OPT_LabelDrag_ShiftOnly.Tag = "1"
        Me.OPT_LabelDrag_ShiftOnly.Text = "Only When Holdin&g Shift Key"
        Me.OPT_LabelDrag_ShiftOnly.UseVisualStyleBackColor = False
        '
        'OPT_LabelDrag_Always
        '
        Me.OPT_LabelDrag_Always.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_LabelDrag_Always.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_LabelDrag_Always.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_LabelDrag_Always.Location = New System.Drawing.Point(10, 19)
        Me.OPT_LabelDrag_Always.Name = "OPT_LabelDrag_Always"
        Me.OPT_LabelDrag_Always.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_LabelDrag_Always.Size = New System.Drawing.Size(198, 17)
        Me.OPT_LabelDrag_Always.TabIndex = 88
        Me.OPT_LabelDrag_Always.TabStop = True
        Me.OPT_LabelDrag_Always.Tag = "0"
        Me.OPT_LabelDrag_Always.Text = "&Always"
        Me.OPT_LabelDrag_Always.UseVisualStyleBackColor = False
        '
        'OptionsWkspLabels
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.FRM_LabelDrag)
        Me.Controls.Add(Me.FRM_ShowNameNum)
        Me.Controls.Add(Me.FRA_AutoInc)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "OptionsWkspLabels"
        Me.Size = New System.Drawing.Size(383, 439)
        Me.FRA_AutoInc.ResumeLayout(False)
        Me.FRM_ShowNameNum.ResumeLayout(False)
        Me.FRM_LabelDrag.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents FRA_AutoInc As System.Windows.Forms.GroupBox
    Public WithEvents CMB_JctAutoInc As CodeBase.AFTComboBox
    Public WithEvents CMB_PipeAutoInc As CodeBase.AFTComboBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblPipeAutoInc As System.Windows.Forms.Label
    Public WithEvents FRM_ShowNameNum As System.Windows.Forms.GroupBox
    Public WithEvents OPT_ShowNameNum_Both As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowNameNum_NameOnly As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowNameNum_NumberOnly As System.Windows.Forms.RadioButton
    Public WithEvents FRM_LabelDrag As System.Windows.Forms.GroupBox
    Public WithEvents OPT_LabelDrag_ShiftOnly As System.Windows.Forms.RadioButton
    Public WithEvents OPT_LabelDrag_Always As System.Windows.Forms.RadioButton
End Class
