<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GISMainUserControl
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
        Me.ButtonLoadPipes = New System.Windows.Forms.Button
        Me.LabelPipeFilePath = New System.Windows.Forms.Label
        Me.ButtonLoadJunctions = New System.Windows.Forms.Button
        Me.LabelJunctionFilePath = New System.Windows.Forms.Label
        Me.GroupBoxPipes = New System.Windows.Forms.GroupBox
        Me.GroupBoxJunctions = New System.Windows.Forms.GroupBox
        Me.CommitScalingButton = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.GisFileScalingUserControlJunctions = New CodeBase.GISFileScalingUserControl
        Me.GisFileScalingUserControlPipes = New CodeBase.GISFileScalingUserControl
        Me.GroupBoxPipes.SuspendLayout()
        Me.GroupBoxJunctions.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonLoadPipes
        '
        Me.ButtonLoadPipes.Location = New System.Drawing.Point(446, 19)
        Me.ButtonLoadPipes.Name = "ButtonLoadPipes"
        Me.ButtonLoadPipes.Size = New System.Drawing.Size(97, 23)
        Me.ButtonLoadPipes.TabIndex = 0
        Me.ButtonLoadPipes.Text = "Load Pipes"
        Me.ButtonLoadPipes.UseVisualStyleBackColor = True
        '
        'LabelPipeFilePath
        '
        Me.LabelPipeFilePath.AutoSize = True
        Me.LabelPipeFilePath.Location = New System.Drawing.Point(6, 24)
        Me.LabelPipeFilePath.Name = "LabelPipeFilePath"
        Me.LabelPipeFilePath.Size = New System.Drawing.Size(39, 13)
        Me.LabelPipeFilePath.TabIndex = 2
        Me.LabelPipeFilePath.Text = "Label1"
        '
        'ButtonLoadJunctions
        '
        Me.ButtonLoadJunctions.Location = New System.Drawing.Point(437, 20)
        Me.ButtonLoadJunctions.Name = "ButtonLoadJunctions"
        Me.ButtonLoadJunctions.Size = New System.Drawing.Size(97, 23)
        Me.ButtonLoadJunctions.TabIndex = 1
        Me.ButtonLoadJunctions.Text = "Load Junctions"
        Me.ButtonLoadJunctions.UseVisualStyleBackColor = True
        '
        'LabelJunctionFilePath
        '
        Me.LabelJunctionFilePath.AutoSize = True
        Me.LabelJunctionFilePath.Location = New System.Drawing.Point(6, 25)
        Me.LabelJunctionFilePath.Name = "LabelJunctionFilePath"
        Me.LabelJunctionFilePath.Size = New System.Drawing.Size(39, 13)
        Me.LabelJunctionFilePath.TabIndex = 3
        Me.LabelJunctionFilePath.Text = "Label2"
        '
        'GroupBoxPipes
        '
        Me.GroupBoxPipes.Controls.Add(Me.LabelPipeFilePath)
        Me.GroupBoxPipes.Controls.Add(Me.GisFileScalingUserControlPipes)
        Me.GroupBoxPipes.Controls.Add(Me.ButtonLoadPipes)
        Me.GroupBoxPipes.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxPipes.Name = "GroupBoxPipes"
        Me.GroupBoxPipes.Size = New System.Drawing.Size(549, 356)
        Me.GroupBoxPipes.TabIndex = 5
        Me.GroupBoxPipes.TabStop = False
        Me.GroupBoxPipes.Text = "Pipes"
        '
        'GroupBoxJunctions
        '
        Me.GroupBoxJunctions.Controls.Add(Me.GisFileScalingUserControlJunctions)
        Me.GroupBoxJunctions.Controls.Add(Me.ButtonLoadJunctions)
        Me.GroupBoxJunctions.Controls.Add(Me.LabelJunctionFilePath)
        Me.GroupBoxJunctions.Location = New System.Drawing.Point(3, 365)
        Me.GroupBoxJunctions.Name = "GroupBoxJunctions"
        Me.GroupBoxJunctions.Size = New System.Drawing.Size(549, 360)
        Me.GroupBoxJunctions.TabIndex = 6
        Me.GroupBoxJunctions.TabStop = False
        Me.GroupBoxJunctions.Text = "Junctions"
        '
        'CommitScalingButton
        '
        Me.CommitScalingButton.Enabled = False
        Me.CommitScalingButton.Location = New System.Drawing.Point(443, 731)
        Me.CommitScalingButton.Name = "CommitScalingButton"
        Me.CommitScalingButton.Size = New System.Drawing.Size(109, 23)
        Me.CommitScalingButton.TabIndex = 5
        Me.CommitScalingButton.Text = "Commit Scaling"
        Me.CommitScalingButton.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(3, 731)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(109, 23)
        Me.ButtonCancel.TabIndex = 7
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'GisFileScalingUserControlJunctions
        '
        Me.GisFileScalingUserControlJunctions.Location = New System.Drawing.Point(9, 47)
        Me.GisFileScalingUserControlJunctions.Name = "GisFileScalingUserControlJunctions"
        Me.GisFileScalingUserControlJunctions.Size = New System.Drawing.Size(427, 307)
        Me.GisFileScalingUserControlJunctions.TabIndex = 4
        '
        'GisFileScalingUserControlPipes
        '
        Me.GisFileScalingUserControlPipes.Location = New System.Drawing.Point(9, 44)
        Me.GisFileScalingUserControlPipes.Name = "GisFileScalingUserControlPipes"
        Me.GisFileScalingUserControlPipes.Size = New System.Drawing.Size(427, 307)
        Me.GisFileScalingUserControlPipes.TabIndex = 4
        '
        'GISMainUserControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.CommitScalingButton)
        Me.Controls.Add(Me.GroupBoxJunctions)
        Me.Controls.Add(Me.GroupBoxPipes)
        Me.Name = "GISMainUserControl"
        Me.Size = New System.Drawing.Size(563, 761)
        Me.GroupBoxPipes.ResumeLayout(False)
        Me.GroupBoxPipes.PerformLayout()
        Me.GroupBoxJunctions.ResumeLayout(False)
        Me.GroupBoxJunctions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonLoadPipes As System.Windows.Forms.Button
    Friend WithEvents LabelPipeFilePath As System.Windows.Forms.Label
    Friend WithEvents GisFileScalingUserControlPipes As CodeBase.GISFileScalingUserControl
    Friend WithEvents ButtonLoadJunctions As System.Windows.Forms.Button
    Friend WithEvents LabelJunctionFilePath As System.Windows.Forms.Label
    Friend WithEvents GroupBoxPipes As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxJunctions As System.Windows.Forms.GroupBox
    Friend WithEvents GisFileScalingUserControlJunctions As CodeBase.GISFileScalingUserControl
    Friend WithEvents CommitScalingButton As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

End Class
