<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParametricStudy_Form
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
        Me.BTN_Close = New System.Windows.Forms.Button()
        Me.BTN_Execute = New System.Windows.Forms.Button()
        Me.LBL_VarType = New System.Windows.Forms.Label()
        Me.CMB_VarType = New System.Windows.Forms.ComboBox()
        Me.CMB_VarTag = New System.Windows.Forms.ComboBox()
        Me.LBL_VarTag = New System.Windows.Forms.Label()
        Me.CMB_VarParam = New System.Windows.Forms.ComboBox()
        Me.LBL_VarParam = New System.Windows.Forms.Label()
        Me.CMB_ResType = New System.Windows.Forms.ComboBox()
        Me.LBL_ResType = New System.Windows.Forms.Label()
        Me.CMB_ResTag = New System.Windows.Forms.ComboBox()
        Me.LBL_ResTag = New System.Windows.Forms.Label()
        Me.CMB_ResParam = New System.Windows.Forms.ComboBox()
        Me.LBL_ResParam = New System.Windows.Forms.Label()
        Me.LBL_NumSteps = New System.Windows.Forms.Label()
        Me.LBL_MaxVal = New System.Windows.Forms.Label()
        Me.LBL_MinVal = New System.Windows.Forms.Label()
        Me.TXT_MinVal = New System.Windows.Forms.TextBox()
        Me.TXT_MaxVal = New System.Windows.Forms.TextBox()
        Me.TXT_NumSteps = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'BTN_Close
        '
        Me.BTN_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Close.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Close.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Close.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Close.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Close.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Close.Location = New System.Drawing.Point(221, 295)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Close.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Close.TabIndex = 26
        Me.BTN_Close.Text = "Close"
        Me.BTN_Close.UseVisualStyleBackColor = False
        '
        'BTN_Execute
        '
        Me.BTN_Execute.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Execute.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Execute.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Execute.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BTN_Execute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Execute.Image = My.Resources.Resources.aft16_check
        Me.BTN_Execute.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Execute.Location = New System.Drawing.Point(125, 295)
        Me.BTN_Execute.Name = "BTN_Execute"
        Me.BTN_Execute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Execute.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Execute.TabIndex = 25
        Me.BTN_Execute.Text = "Execute"
        Me.BTN_Execute.UseVisualStyleBackColor = False
        '
        'LBL_VarType
        '
        Me.LBL_VarType.AutoSize = True
        Me.LBL_VarType.Location = New System.Drawing.Point(12, 9)
        Me.LBL_VarType.Name = "LBL_VarType"
        Me.LBL_VarType.Size = New System.Drawing.Size(109, 13)
        Me.LBL_VarType.TabIndex = 27
        Me.LBL_VarType.Text = "Variable Object Type:"
        '
        'CMB_VarType
        '
        Me.CMB_VarType.FormattingEnabled = True
        Me.CMB_VarType.Location = New System.Drawing.Point(127, 6)
        Me.CMB_VarType.Name = "CMB_VarType"
        Me.CMB_VarType.Size = New System.Drawing.Size(184, 21)
        Me.CMB_VarType.TabIndex = 28
        '
        'CMB_VarTag
        '
        Me.CMB_VarTag.FormattingEnabled = True
        Me.CMB_VarTag.Location = New System.Drawing.Point(127, 33)
        Me.CMB_VarTag.Name = "CMB_VarTag"
        Me.CMB_VarTag.Size = New System.Drawing.Size(184, 21)
        Me.CMB_VarTag.TabIndex = 30
        '
        'LBL_VarTag
        '
        Me.LBL_VarTag.AutoSize = True
        Me.LBL_VarTag.Location = New System.Drawing.Point(12, 36)
        Me.LBL_VarTag.Name = "LBL_VarTag"
        Me.LBL_VarTag.Size = New System.Drawing.Size(104, 13)
        Me.LBL_VarTag.TabIndex = 29
        Me.LBL_VarTag.Text = "Variable Object Tag:"
        '
        'CMB_VarParam
        '
        Me.CMB_VarParam.FormattingEnabled = True
        Me.CMB_VarParam.Location = New System.Drawing.Point(127, 60)
        Me.CMB_VarParam.Name = "CMB_VarParam"
        Me.CMB_VarParam.Size = New System.Drawing.Size(184, 21)
        Me.CMB_VarParam.TabIndex = 32
        '
        'LBL_VarParam
        '
        Me.LBL_VarParam.AutoSize = True
        Me.LBL_VarParam.Location = New System.Drawing.Point(12, 63)
        Me.LBL_VarParam.Name = "LBL_VarParam"
        Me.LBL_VarParam.Size = New System.Drawing.Size(99, 13)
        Me.LBL_VarParam.TabIndex = 31
        Me.LBL_VarParam.Text = "Variable Parameter:"
        '
        'CMB_ResType
        '
        Me.CMB_ResType.FormattingEnabled = True
        Me.CMB_ResType.Location = New System.Drawing.Point(127, 101)
        Me.CMB_ResType.Name = "CMB_ResType"
        Me.CMB_ResType.Size = New System.Drawing.Size(184, 21)
        Me.CMB_ResType.TabIndex = 34
        '
        'LBL_ResType
        '
        Me.LBL_ResType.AutoSize = True
        Me.LBL_ResType.Location = New System.Drawing.Point(12, 104)
        Me.LBL_ResType.Name = "LBL_ResType"
        Me.LBL_ResType.Size = New System.Drawing.Size(101, 13)
        Me.LBL_ResType.TabIndex = 33
        Me.LBL_ResType.Text = "Result Object Type:"
        '
        'CMB_ResTag
        '
        Me.CMB_ResTag.FormattingEnabled = True
        Me.CMB_ResTag.Location = New System.Drawing.Point(127, 128)
        Me.CMB_ResTag.Name = "CMB_ResTag"
        Me.CMB_ResTag.Size = New System.Drawing.Size(184, 21)
        Me.CMB_ResTag.TabIndex = 36
        '
        'LBL_ResTag
        '
        Me.LBL_ResTag.AutoSize = True
        Me.LBL_ResTag.Location = New System.Drawing.Point(12, 131)
        Me.LBL_ResTag.Name = "LBL_ResTag"
        Me.LBL_ResTag.Size = New System.Drawing.Size(96, 13)
        Me.LBL_ResTag.TabIndex = 35
        Me.LBL_ResTag.Text = "Result Object Tag:"
        '
        'CMB_ResParam
        '
        Me.CMB_ResParam.FormattingEnabled = True
        Me.CMB_ResParam.Location = New System.Drawing.Point(127, 155)
        Me.CMB_ResParam.Name = "CMB_ResParam"
        Me.CMB_ResParam.Size = New System.Drawing.Size(184, 21)
        Me.CMB_ResParam.TabIndex = 38
        '
        'LBL_ResParam
        '
        Me.LBL_ResParam.AutoSize = True
        Me.LBL_ResParam.Location = New System.Drawing.Point(12, 158)
        Me.LBL_ResParam.Name = "LBL_ResParam"
        Me.LBL_ResParam.Size = New System.Drawing.Size(91, 13)
        Me.LBL_ResParam.TabIndex = 37
        Me.LBL_ResParam.Text = "Result Parameter:"
        '
        'LBL_NumSteps
        '
        Me.LBL_NumSteps.AutoSize = True
        Me.LBL_NumSteps.Location = New System.Drawing.Point(12, 260)
        Me.LBL_NumSteps.Name = "LBL_NumSteps"
        Me.LBL_NumSteps.Size = New System.Drawing.Size(87, 13)
        Me.LBL_NumSteps.TabIndex = 41
        Me.LBL_NumSteps.Text = "Number of Runs:"
        '
        'LBL_MaxVal
        '
        Me.LBL_MaxVal.AutoSize = True
        Me.LBL_MaxVal.Location = New System.Drawing.Point(12, 233)
        Me.LBL_MaxVal.Name = "LBL_MaxVal"
        Me.LBL_MaxVal.Size = New System.Drawing.Size(84, 13)
        Me.LBL_MaxVal.TabIndex = 40
        Me.LBL_MaxVal.Text = "Maximum Value:"
        '
        'LBL_MinVal
        '
        Me.LBL_MinVal.AutoSize = True
        Me.LBL_MinVal.Location = New System.Drawing.Point(12, 206)
        Me.LBL_MinVal.Name = "LBL_MinVal"
        Me.LBL_MinVal.Size = New System.Drawing.Size(81, 13)
        Me.LBL_MinVal.TabIndex = 39
        Me.LBL_MinVal.Text = "Minimum Value:"
        '
        'TXT_MinVal
        '
        Me.TXT_MinVal.Location = New System.Drawing.Point(127, 203)
        Me.TXT_MinVal.Name = "TXT_MinVal"
        Me.TXT_MinVal.Size = New System.Drawing.Size(184, 20)
        Me.TXT_MinVal.TabIndex = 42
        '
        'TXT_MaxVal
        '
        Me.TXT_MaxVal.Location = New System.Drawing.Point(127, 229)
        Me.TXT_MaxVal.Name = "TXT_MaxVal"
        Me.TXT_MaxVal.Size = New System.Drawing.Size(184, 20)
        Me.TXT_MaxVal.TabIndex = 43
        '
        'TXT_NumSteps
        '
        Me.TXT_NumSteps.Location = New System.Drawing.Point(127, 255)
        Me.TXT_NumSteps.Name = "TXT_NumSteps"
        Me.TXT_NumSteps.Size = New System.Drawing.Size(184, 20)
        Me.TXT_NumSteps.TabIndex = 44
        '
        'ParametricStudy_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(332, 345)
        Me.ControlBox = False
        Me.Controls.Add(Me.TXT_NumSteps)
        Me.Controls.Add(Me.TXT_MaxVal)
        Me.Controls.Add(Me.TXT_MinVal)
        Me.Controls.Add(Me.LBL_NumSteps)
        Me.Controls.Add(Me.LBL_MaxVal)
        Me.Controls.Add(Me.LBL_MinVal)
        Me.Controls.Add(Me.CMB_ResParam)
        Me.Controls.Add(Me.LBL_ResParam)
        Me.Controls.Add(Me.CMB_ResTag)
        Me.Controls.Add(Me.LBL_ResTag)
        Me.Controls.Add(Me.CMB_ResType)
        Me.Controls.Add(Me.LBL_ResType)
        Me.Controls.Add(Me.CMB_VarParam)
        Me.Controls.Add(Me.LBL_VarParam)
        Me.Controls.Add(Me.CMB_VarTag)
        Me.Controls.Add(Me.LBL_VarTag)
        Me.Controls.Add(Me.CMB_VarType)
        Me.Controls.Add(Me.LBL_VarType)
        Me.Controls.Add(Me.BTN_Close)
        Me.Controls.Add(Me.BTN_Execute)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "ParametricStudy_Form"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Parametric Study"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents BTN_Close As System.Windows.Forms.Button
    Public WithEvents BTN_Execute As System.Windows.Forms.Button
    Friend WithEvents LBL_VarType As System.Windows.Forms.Label
    Friend WithEvents CMB_VarType As System.Windows.Forms.ComboBox
    Friend WithEvents CMB_VarTag As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_VarTag As System.Windows.Forms.Label
    Friend WithEvents CMB_VarParam As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_VarParam As System.Windows.Forms.Label
    Friend WithEvents CMB_ResType As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_ResType As System.Windows.Forms.Label
    Friend WithEvents CMB_ResTag As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_ResTag As System.Windows.Forms.Label
    Friend WithEvents CMB_ResParam As System.Windows.Forms.ComboBox
    Friend WithEvents LBL_ResParam As System.Windows.Forms.Label
    Friend WithEvents LBL_NumSteps As System.Windows.Forms.Label
    Friend WithEvents LBL_MaxVal As System.Windows.Forms.Label
    Friend WithEvents LBL_MinVal As System.Windows.Forms.Label
    Friend WithEvents TXT_MinVal As System.Windows.Forms.TextBox
    Friend WithEvents TXT_MaxVal As System.Windows.Forms.TextBox
    Friend WithEvents TXT_NumSteps As System.Windows.Forms.TextBox
End Class
