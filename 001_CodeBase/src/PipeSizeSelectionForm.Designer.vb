<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class PipeSizeSelectionForm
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

    Friend WithEvents LBL_ConstraintName As System.Windows.Forms.Label
    Friend WithEvents LBL_Material As System.Windows.Forms.Label
    Friend WithEvents CMB_PipeMaterials As CodeBase.AFTComboBox
    Friend WithEvents LBL_Available As System.Windows.Forms.Label
    Friend WithEvents LST_Available As System.Windows.Forms.ListBox
    Friend WithEvents BTN_Add As System.Windows.Forms.Button
    Friend WithEvents BTN_Remove As System.Windows.Forms.Button
    Friend WithEvents LBL_Selected As System.Windows.Forms.Label
    Friend WithEvents LST_PipeDataSet As CodeBase.AFTListBox
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LBL_ConstraintName = New System.Windows.Forms.Label()
        Me.LBL_Material = New System.Windows.Forms.Label()
        Me.CMB_PipeMaterials = New CodeBase.AFTComboBox()
        Me.LBL_Available = New System.Windows.Forms.Label()
        Me.LST_Available = New System.Windows.Forms.ListBox()
        Me.BTN_Add = New System.Windows.Forms.Button()
        Me.BTN_Remove = New System.Windows.Forms.Button()
        Me.LBL_Selected = New System.Windows.Forms.Label()
        Me.LST_PipeDataSet = New CodeBase.AFTListBox()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LBL_ConstraintName
        '
        Me.LBL_ConstraintName.AutoSize = True
        Me.LBL_ConstraintName.Font = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        Me.LBL_ConstraintName.Location = New System.Drawing.Point(8, 8)
        Me.LBL_ConstraintName.Name = "LBL_ConstraintName"
        '
        'LBL_Material
        '
        Me.LBL_Material.AutoSize = True
        Me.LBL_Material.Location = New System.Drawing.Point(8, 36)
        Me.LBL_Material.Name = "LBL_Material"
        Me.LBL_Material.Text = "Pipe Material:"
        '
        'CMB_PipeMaterials
        '
        Me.CMB_PipeMaterials.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PipeMaterials.Location = New System.Drawing.Point(100, 32)
        Me.CMB_PipeMaterials.Name = "CMB_PipeMaterials"
        Me.CMB_PipeMaterials.Size = New System.Drawing.Size(340, 21)
        Me.CMB_PipeMaterials.TabIndex = 0
        '
        'LBL_Available
        '
        Me.LBL_Available.AutoSize = True
        Me.LBL_Available.Location = New System.Drawing.Point(8, 64)
        Me.LBL_Available.Name = "LBL_Available"
        Me.LBL_Available.Text = "Available Sizes:"
        '
        'LST_Available
        '
        Me.LST_Available.Location = New System.Drawing.Point(8, 82)
        Me.LST_Available.Name = "LST_Available"
        Me.LST_Available.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_Available.Size = New System.Drawing.Size(200, 290)
        Me.LST_Available.TabIndex = 1
        '
        'BTN_Add
        '
        Me.BTN_Add.Location = New System.Drawing.Point(214, 180)
        Me.BTN_Add.Name = "BTN_Add"
        Me.BTN_Add.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Add.TabIndex = 2
        Me.BTN_Add.Text = "Add >>"
        '
        'BTN_Remove
        '
        Me.BTN_Remove.Location = New System.Drawing.Point(214, 212)
        Me.BTN_Remove.Name = "BTN_Remove"
        Me.BTN_Remove.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Remove.TabIndex = 3
        Me.BTN_Remove.Text = "<< Remove"
        '
        'LBL_Selected
        '
        Me.LBL_Selected.AutoSize = True
        Me.LBL_Selected.Location = New System.Drawing.Point(300, 64)
        Me.LBL_Selected.Name = "LBL_Selected"
        Me.LBL_Selected.Text = "Sizes in Set:"
        '
        'LST_PipeDataSet
        '
        Me.LST_PipeDataSet.Location = New System.Drawing.Point(300, 82)
        Me.LST_PipeDataSet.Name = "LST_PipeDataSet"
        Me.LST_PipeDataSet.Size = New System.Drawing.Size(200, 290)
        Me.LST_PipeDataSet.TabIndex = 4
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(336, 382)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(80, 26)
        Me.BTN_OK.TabIndex = 5
        Me.BTN_OK.Text = "OK"
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(420, 382)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(80, 26)
        Me.BTN_Cancel.TabIndex = 6
        Me.BTN_Cancel.Text = "Cancel"
        '
        'PipeSizeSelectionForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(510, 418)
        Me.Controls.Add(Me.LBL_ConstraintName)
        Me.Controls.Add(Me.LBL_Material)
        Me.Controls.Add(Me.CMB_PipeMaterials)
        Me.Controls.Add(Me.LBL_Available)
        Me.Controls.Add(Me.LST_Available)
        Me.Controls.Add(Me.BTN_Add)
        Me.Controls.Add(Me.BTN_Remove)
        Me.Controls.Add(Me.LBL_Selected)
        Me.Controls.Add(Me.LST_PipeDataSet)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PipeSizeSelectionForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Pipe Sizes"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
