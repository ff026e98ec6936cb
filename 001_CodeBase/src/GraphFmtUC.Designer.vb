<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphFmtUC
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
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtLegendText = New System.Windows.Forms.TextBox
        Me.btnLineColor = New System.Windows.Forms.Button
        Me.cmbLineStyle = New CodeBase.AFTComboBox
        Me.tbLineThick = New CodeBase.AFTTrackBar
        Me.chkShowMarker = New System.Windows.Forms.CheckBox
        Me.cmbShapeStyle = New CodeBase.AFTComboBox
        Me.chkShowSeries = New System.Windows.Forms.CheckBox
        Me.btnShapeColor = New System.Windows.Forms.Button
        Me.AftPanel1 = New CodeBase.AFTPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblLineThick = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.AftPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtLegendText
        '
        Me.txtLegendText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLegendText.Location = New System.Drawing.Point(21, 4)
        Me.txtLegendText.Name = "txtLegendText"
        Me.txtLegendText.Size = New System.Drawing.Size(166, 20)
        Me.txtLegendText.TabIndex = 27
        Me.txtLegendText.Text = "Series"
        Me.ToolTip1.SetToolTip(Me.txtLegendText, "Legend Text")
        '
        'btnLineColor
        '
        Me.btnLineColor.BackColor = System.Drawing.SystemColors.Control
        Me.btnLineColor.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLineColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLineColor.Location = New System.Drawing.Point(189, 4)
        Me.btnLineColor.Name = "btnLineColor"
        Me.btnLineColor.Size = New System.Drawing.Size(13, 20)
        Me.btnLineColor.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.btnLineColor, "Line Color")
        Me.btnLineColor.UseVisualStyleBackColor = False
        '
        'cmbLineStyle
        '
        Me.cmbLineStyle.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbLineStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLineStyle.FormattingEnabled = True
        Me.cmbLineStyle.Location = New System.Drawing.Point(204, 4)
        Me.cmbLineStyle.Name = "cmbLineStyle"
        Me.cmbLineStyle.Size = New System.Drawing.Size(54, 21)
        Me.cmbLineStyle.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.cmbLineStyle, "Marker Shape")
        '
        'tbLineThick
        '
        Me.tbLineThick.BackColor = System.Drawing.SystemColors.Control
        Me.tbLineThick.BorderRoundRectSize = New System.Drawing.Size(1, 1)
        Me.tbLineThick.ColorBarInner = System.Drawing.SystemColors.Control
        Me.tbLineThick.ColorBarOuter = System.Drawing.SystemColors.Control
        Me.tbLineThick.ColorBarPen = System.Drawing.SystemColors.ControlDark
        Me.tbLineThick.ColorElapsedInner = System.Drawing.Color.LawnGreen
        Me.tbLineThick.ColorElapsedOuter = System.Drawing.Color.LimeGreen
        Me.tbLineThick.ColorScheme = CodeBase.AFTTrackBar.ColorSchemes.AFTGreen
        Me.tbLineThick.ColorThumbInner = System.Drawing.SystemColors.ControlLight
        Me.tbLineThick.ColorThumbOuter = System.Drawing.SystemColors.Control
        Me.tbLineThick.ColorThumbPen = System.Drawing.SystemColors.ControlDarkDark
        Me.tbLineThick.Dock = System.Windows.Forms.DockStyle.Right
        Me.tbLineThick.LargeChange = CType(1, UInteger)
        Me.tbLineThick.Location = New System.Drawing.Point(258, 4)
        Me.tbLineThick.Maximum = 10
        Me.tbLineThick.Minimum = 1
        Me.tbLineThick.MouseWheelBarPartitions = 1
        Me.tbLineThick.Name = "tbLineThick"
        Me.tbLineThick.Size = New System.Drawing.Size(41, 20)
        Me.tbLineThick.SmallChange = CType(1, UInteger)
        Me.tbLineThick.TabIndex = 29
        Me.tbLineThick.ThumbRoundRectSize = New System.Drawing.Size(1, 1)
        Me.ToolTip1.SetToolTip(Me.tbLineThick, "Line Thickness")
        Me.tbLineThick.Value = 2
        '
        'chkShowMarker
        '
        Me.chkShowMarker.AutoSize = True
        Me.chkShowMarker.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowMarker.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkShowMarker.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkShowMarker.Location = New System.Drawing.Point(319, 4)
        Me.chkShowMarker.Name = "chkShowMarker"
        Me.chkShowMarker.Size = New System.Drawing.Size(15, 20)
        Me.chkShowMarker.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.chkShowMarker, "Marker Visible")
        Me.chkShowMarker.UseVisualStyleBackColor = False
        '
        'cmbShapeStyle
        '
        Me.cmbShapeStyle.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmbShapeStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbShapeStyle.FormattingEnabled = True
        Me.cmbShapeStyle.Location = New System.Drawing.Point(334, 4)
        Me.cmbShapeStyle.Name = "cmbShapeStyle"
        Me.cmbShapeStyle.Size = New System.Drawing.Size(70, 21)
        Me.cmbShapeStyle.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.cmbShapeStyle, "Marker Shape")
        '
        'chkShowSeries
        '
        Me.chkShowSeries.AutoSize = True
        Me.chkShowSeries.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowSeries.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkShowSeries.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkShowSeries.Location = New System.Drawing.Point(4, 4)
        Me.chkShowSeries.Name = "chkShowSeries"
        Me.chkShowSeries.Size = New System.Drawing.Size(15, 20)
        Me.chkShowSeries.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.chkShowSeries, "Marker Visible")
        Me.chkShowSeries.UseVisualStyleBackColor = False
        Me.chkShowSeries.Visible = False
        '
        'btnShapeColor
        '
        Me.btnShapeColor.BackColor = System.Drawing.SystemColors.Control
        Me.btnShapeColor.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnShapeColor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShapeColor.Location = New System.Drawing.Point(406, 4)
        Me.btnShapeColor.Name = "btnShapeColor"
        Me.btnShapeColor.Size = New System.Drawing.Size(13, 20)
        Me.btnShapeColor.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.btnShapeColor, "Marker Color")
        Me.btnShapeColor.UseVisualStyleBackColor = False
        '
        'AftPanel1
        '
        Me.AftPanel1.BorderColorDark = System.Drawing.Color.Empty
        Me.AftPanel1.BorderColorLight = System.Drawing.Color.Empty
        Me.AftPanel1.BorderShowBottom = False
        Me.AftPanel1.BorderShowLeft = False
        Me.AftPanel1.BorderShowRight = False
        Me.AftPanel1.Caption = ""
        Me.AftPanel1.Controls.Add(Me.txtLegendText)
        Me.AftPanel1.Controls.Add(Me.Label1)
        Me.AftPanel1.Controls.Add(Me.btnLineColor)
        Me.AftPanel1.Controls.Add(Me.Label4)
        Me.AftPanel1.Controls.Add(Me.cmbLineStyle)
        Me.AftPanel1.Controls.Add(Me.tbLineThick)
        Me.AftPanel1.Controls.Add(Me.Label2)
        Me.AftPanel1.Controls.Add(Me.lblLineThick)
        Me.AftPanel1.Controls.Add(Me.chkShowMarker)
        Me.AftPanel1.Controls.Add(Me.cmbShapeStyle)
        Me.AftPanel1.Controls.Add(Me.chkShowSeries)
        Me.AftPanel1.Controls.Add(Me.Label3)
        Me.AftPanel1.Controls.Add(Me.btnShapeColor)
        Me.AftPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AftPanel1.GradientAngle = 90.0!
        Me.AftPanel1.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.AftPanel1.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.AftPanel1.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.AftPanel1.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.AftPanel1.Location = New System.Drawing.Point(0, 0)
        Me.AftPanel1.Name = "AftPanel1"
        Me.AftPanel1.Padding = New System.Windows.Forms.Padding(4)
        Me.AftPanel1.Size = New System.Drawing.Size(423, 28)
        Me.AftPanel1.TabIndex = 27
        Me.AftPanel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label1.Location = New System.Drawing.Point(187, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(2, 20)
        Me.Label1.TabIndex = 33
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label4.Location = New System.Drawing.Point(202, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(2, 20)
        Me.Label4.TabIndex = 36
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Location = New System.Drawing.Point(19, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(2, 20)
        Me.Label2.TabIndex = 34
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLineThick
        '
        Me.lblLineThick.BackColor = System.Drawing.SystemColors.Control
        Me.lblLineThick.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblLineThick.Location = New System.Drawing.Point(299, 4)
        Me.lblLineThick.Name = "lblLineThick"
        Me.lblLineThick.Size = New System.Drawing.Size(20, 20)
        Me.lblLineThick.TabIndex = 28
        Me.lblLineThick.Text = "10"
        Me.lblLineThick.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label3.Location = New System.Drawing.Point(404, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(2, 20)
        Me.Label3.TabIndex = 35
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GraphFmtUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.AftPanel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "GraphFmtUC"
        Me.Size = New System.Drawing.Size(423, 28)
        Me.AftPanel1.ResumeLayout(False)
        Me.AftPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnLineColor As System.Windows.Forms.Button
    Friend WithEvents cmbShapeStyle As AFTComboBox
    Friend WithEvents btnShapeColor As System.Windows.Forms.Button
    Friend WithEvents AftPanel1 As CodeBase.AFTPanel
    Friend WithEvents txtLegendText As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblLineThick As System.Windows.Forms.Label
    Friend WithEvents tbLineThick As AFTTrackBar
    Friend WithEvents chkShowMarker As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowSeries As System.Windows.Forms.CheckBox
    Friend WithEvents cmbLineStyle As AFTComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
