<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataAddForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents CMB_DataBase As AFTComboBox
    Public WithEvents TXT_Name As System.Windows.Forms.TextBox
    Public WithEvents LBL_JctName As System.Windows.Forms.Label
    Public WithEvents LBL_NameHeader As System.Windows.Forms.Label
    Public WithEvents LBL_JctNumber As System.Windows.Forms.Label
    Public WithEvents LBL_NumberHeader As System.Windows.Forms.Label
    Public WithEvents LBL_JctType As System.Windows.Forms.Label
    Public WithEvents LBL_TypeHeader As System.Windows.Forms.Label
    Public WithEvents FRM_Reference As System.Windows.Forms.GroupBox
    Public WithEvents LST_ExistingComponents As AFTListBox
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents LBL_DataBaseHdr As System.Windows.Forms.Label
    Public WithEvents LBL_Name As System.Windows.Forms.Label
    Public WithEvents LBL_ExistingComponents As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.CMB_DataBase = New AFTComboBox
        Me.TXT_Name = New System.Windows.Forms.TextBox
        Me.FRM_Reference = New System.Windows.Forms.GroupBox
        Me.LBL_JctName = New System.Windows.Forms.Label
        Me.LBL_NameHeader = New System.Windows.Forms.Label
        Me.LBL_JctNumber = New System.Windows.Forms.Label
        Me.LBL_NumberHeader = New System.Windows.Forms.Label
        Me.LBL_JctType = New System.Windows.Forms.Label
        Me.LBL_TypeHeader = New System.Windows.Forms.Label
        Me.LST_ExistingComponents = New AFTListBox
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.LBL_DataBaseHdr = New System.Windows.Forms.Label
        Me.LBL_Name = New System.Windows.Forms.Label
        Me.LBL_ExistingComponents = New System.Windows.Forms.Label
        Me.FRM_Reference.SuspendLayout()
        Me.SuspendLayout()
        '
        'CMB_DataBase
        '
        Me.CMB_DataBase.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DataBase.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DataBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DataBase.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DataBase.Location = New System.Drawing.Point(11, 28)
        Me.CMB_DataBase.Name = "CMB_DataBase"
        Me.CMB_DataBase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DataBase.Size = New System.Drawing.Size(263, 21)
        Me.CMB_DataBase.Sorted = True
        Me.CMB_DataBase.TabIndex = 4
        '
        'TXT_Name
        '
        Me.TXT_Name.AcceptsReturn = True
        Me.TXT_Name.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Name.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Name.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Name.Location = New System.Drawing.Point(12, 72)
        Me.TXT_Name.MaxLength = 0
        Me.TXT_Name.Name = "TXT_Name"
        Me.TXT_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Name.Size = New System.Drawing.Size(263, 20)
        Me.TXT_Name.TabIndex = 15
        '
        'FRM_Reference
        '
        Me.FRM_Reference.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Reference.Controls.Add(Me.LBL_JctName)
        Me.FRM_Reference.Controls.Add(Me.LBL_NameHeader)
        Me.FRM_Reference.Controls.Add(Me.LBL_JctNumber)
        Me.FRM_Reference.Controls.Add(Me.LBL_NumberHeader)
        Me.FRM_Reference.Controls.Add(Me.LBL_JctType)
        Me.FRM_Reference.Controls.Add(Me.LBL_TypeHeader)
        Me.FRM_Reference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Reference.Location = New System.Drawing.Point(12, 96)
        Me.FRM_Reference.Name = "FRM_Reference"
        Me.FRM_Reference.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Reference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Reference.Size = New System.Drawing.Size(263, 83)
        Me.FRM_Reference.TabIndex = 6
        Me.FRM_Reference.TabStop = False
        Me.FRM_Reference.Text = "Reference &Junction"
        '
        'LBL_JctName
        '
        Me.LBL_JctName.AutoSize = True
        Me.LBL_JctName.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_JctName.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_JctName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_JctName.Location = New System.Drawing.Point(64, 60)
        Me.LBL_JctName.Name = "LBL_JctName"
        Me.LBL_JctName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_JctName.Size = New System.Drawing.Size(49, 13)
        Me.LBL_JctName.TabIndex = 12
        Me.LBL_JctName.Text = "JctNa&me"
        '
        'LBL_NameHeader
        '
        Me.LBL_NameHeader.AutoSize = True
        Me.LBL_NameHeader.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_NameHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NameHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NameHeader.Location = New System.Drawing.Point(8, 60)
        Me.LBL_NameHeader.Name = "LBL_NameHeader"
        Me.LBL_NameHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NameHeader.Size = New System.Drawing.Size(38, 13)
        Me.LBL_NameHeader.TabIndex = 11
        Me.LBL_NameHeader.Text = "N&ame:"
        '
        'LBL_JctNumber
        '
        Me.LBL_JctNumber.AutoSize = True
        Me.LBL_JctNumber.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_JctNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_JctNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_JctNumber.Location = New System.Drawing.Point(64, 41)
        Me.LBL_JctNumber.Name = "LBL_JctNumber"
        Me.LBL_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_JctNumber.Size = New System.Drawing.Size(58, 13)
        Me.LBL_JctNumber.TabIndex = 10
        Me.LBL_JctNumber.Text = "JctNumbe&r"
        '
        'LBL_NumberHeader
        '
        Me.LBL_NumberHeader.AutoSize = True
        Me.LBL_NumberHeader.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_NumberHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumberHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumberHeader.Location = New System.Drawing.Point(8, 41)
        Me.LBL_NumberHeader.Name = "LBL_NumberHeader"
        Me.LBL_NumberHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumberHeader.Size = New System.Drawing.Size(47, 13)
        Me.LBL_NumberHeader.TabIndex = 9
        Me.LBL_NumberHeader.Text = "N&umber:"
        '
        'LBL_JctType
        '
        Me.LBL_JctType.AutoSize = True
        Me.LBL_JctType.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_JctType.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_JctType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_JctType.Location = New System.Drawing.Point(64, 22)
        Me.LBL_JctType.Name = "LBL_JctType"
        Me.LBL_JctType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_JctType.Size = New System.Drawing.Size(45, 13)
        Me.LBL_JctType.TabIndex = 8
        Me.LBL_JctType.Text = "Jc&tType"
        '
        'LBL_TypeHeader
        '
        Me.LBL_TypeHeader.AutoSize = True
        Me.LBL_TypeHeader.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_TypeHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TypeHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TypeHeader.Location = New System.Drawing.Point(8, 22)
        Me.LBL_TypeHeader.Name = "LBL_TypeHeader"
        Me.LBL_TypeHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TypeHeader.Size = New System.Drawing.Size(34, 13)
        Me.LBL_TypeHeader.TabIndex = 7
        Me.LBL_TypeHeader.Text = "T&ype:"
        '
        'LST_ExistingComponents
        '
        Me.LST_ExistingComponents.BackColor = System.Drawing.SystemColors.Window
        Me.LST_ExistingComponents.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_ExistingComponents.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_ExistingComponents.Location = New System.Drawing.Point(12, 208)
        Me.LST_ExistingComponents.Name = "LST_ExistingComponents"
        Me.LST_ExistingComponents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_ExistingComponents.SelectedIndexLast = 0
        Me.LST_ExistingComponents.Size = New System.Drawing.Size(263, 82)
        Me.LST_ExistingComponents.Sorted = True
        Me.LST_ExistingComponents.TabIndex = 14
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.DialogResult = System.Windows.Forms.DialogResult.None
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(290, 95)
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
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(290, 56)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "&Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(290, 27)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 23)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'LBL_DataBaseHdr
        '
        Me.LBL_DataBaseHdr.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_DataBaseHdr.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DataBaseHdr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DataBaseHdr.Location = New System.Drawing.Point(11, 10)
        Me.LBL_DataBaseHdr.Name = "LBL_DataBaseHdr"
        Me.LBL_DataBaseHdr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DataBaseHdr.Size = New System.Drawing.Size(264, 16)
        Me.LBL_DataBaseHdr.TabIndex = 3
        Me.LBL_DataBaseHdr.Text = "Database to Use:"
        '
        'LBL_Name
        '
        Me.LBL_Name.AutoSize = True
        Me.LBL_Name.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Name.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Name.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Name.Location = New System.Drawing.Point(12, 56)
        Me.LBL_Name.Name = "LBL_Name"
        Me.LBL_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Name.Size = New System.Drawing.Size(134, 13)
        Me.LBL_Name.TabIndex = 5
        Me.LBL_Name.Text = "&Name for Custom Junction:"
        '
        'LBL_ExistingComponents
        '
        Me.LBL_ExistingComponents.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ExistingComponents.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ExistingComponents.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ExistingComponents.Location = New System.Drawing.Point(12, 192)
        Me.LBL_ExistingComponents.Name = "LBL_ExistingComponents"
        Me.LBL_ExistingComponents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ExistingComponents.Size = New System.Drawing.Size(241, 15)
        Me.LBL_ExistingComponents.TabIndex = 13
        Me.LBL_ExistingComponents.Text = "&Existing Database Entries (For Reference):"
        '
        'DataAddForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(390, 301)
        Me.ControlBox = False
        Me.Controls.Add(Me.CMB_DataBase)
        Me.Controls.Add(Me.TXT_Name)
        Me.Controls.Add(Me.FRM_Reference)
        Me.Controls.Add(Me.LST_ExistingComponents)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.LBL_DataBaseHdr)
        Me.Controls.Add(Me.LBL_Name)
        Me.Controls.Add(Me.LBL_ExistingComponents)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(164, 153)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DataAddForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Component to Database"
        Me.FRM_Reference.ResumeLayout(False)
        Me.FRM_Reference.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
