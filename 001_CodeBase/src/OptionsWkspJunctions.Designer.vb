<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsWkspJunctions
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FRM_IconStyle = New System.Windows.Forms.GroupBox()
        Me.OPT_ClassicIcons = New System.Windows.Forms.RadioButton()
        Me.OPT_TransparentIcons = New System.Windows.Forms.RadioButton()
        Me.LBL_IconSize = New System.Windows.Forms.Label()
        Me.CMB_IconSize = New AFTComboBox()
        Me.FRM_SizeAndLabelLocation = New System.Windows.Forms.GroupBox()
        Me.OPT_LabelTopCenter = New System.Windows.Forms.RadioButton()
        Me.OPT_LabelTopRight = New System.Windows.Forms.RadioButton()
        Me.OPT_LabelRight = New System.Windows.Forms.RadioButton()
        Me.OPT_LabelBottomRight = New System.Windows.Forms.RadioButton()
        Me.OPT_LabelBottomCenter = New System.Windows.Forms.RadioButton()
        Me.OPT_LabelBottomLeft = New System.Windows.Forms.RadioButton()
        Me.OPT_LabelLeft = New System.Windows.Forms.RadioButton()
        Me.OPT_LabelTopLeft = New System.Windows.Forms.RadioButton()
        Me.CHK_ClosedJctOutline = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'FRM_IconStyle
        '
        Me.FRM_IconStyle.Controls.Add(Me.OPT_ClassicIcons)
        Me.FRM_IconStyle.Controls.Add(Me.OPT_TransparentIcons)
        Me.FRM_IconStyle.Location = New System.Drawing.Point(20, 20)
        Me.FRM_IconStyle.Name = "FRM_IconStyle"
        Me.FRM_IconStyle.Size = New System.Drawing.Size(296, 57)
        Me.FRM_IconStyle.Text = "Icon Style"
        '
        'OPT_ClassicIcons
        '
        Me.OPT_ClassicIcons.Location = New System.Drawing.Point(13, 22)
        Me.OPT_ClassicIcons.Name = "OPT_ClassicIcons"
        Me.OPT_ClassicIcons.Size = New System.Drawing.Size(120, 20)
        Me.OPT_ClassicIcons.Text = "Classic"
        '
        'OPT_TransparentIcons
        '
        Me.OPT_TransparentIcons.Location = New System.Drawing.Point(150, 22)
        Me.OPT_TransparentIcons.Name = "OPT_TransparentIcons"
        Me.OPT_TransparentIcons.Size = New System.Drawing.Size(120, 20)
        Me.OPT_TransparentIcons.Text = "Transparent"
        '
        'LBL_IconSize
        '
        Me.LBL_IconSize.Location = New System.Drawing.Point(20, 92)
        Me.LBL_IconSize.Name = "LBL_IconSize"
        Me.LBL_IconSize.Size = New System.Drawing.Size(100, 20)
        Me.LBL_IconSize.Text = "Icon Size"
        '
        'CMB_IconSize
        '
        Me.CMB_IconSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IconSize.Location = New System.Drawing.Point(130, 89)
        Me.CMB_IconSize.Name = "CMB_IconSize"
        Me.CMB_IconSize.Size = New System.Drawing.Size(100, 21)
        '
        'FRM_SizeAndLabelLocation
        '
        Me.FRM_SizeAndLabelLocation.Location = New System.Drawing.Point(20, 125)
        Me.FRM_SizeAndLabelLocation.Name = "FRM_SizeAndLabelLocation"
        Me.FRM_SizeAndLabelLocation.Size = New System.Drawing.Size(296, 110)
        Me.FRM_SizeAndLabelLocation.Text = "Label Location"
        '
        'OPT_LabelTopCenter
        '
        Me.OPT_LabelTopCenter.Location = New System.Drawing.Point(110, 20)
        Me.OPT_LabelTopCenter.Name = "OPT_LabelTopCenter"
        Me.OPT_LabelTopCenter.Size = New System.Drawing.Size(80, 20)
        Me.OPT_LabelTopCenter.Tag = "0"
        Me.OPT_LabelTopCenter.Text = "Top Center"
        Me.FRM_SizeAndLabelLocation.Controls.Add(Me.OPT_LabelTopCenter)
        '
        'OPT_LabelTopRight
        '
        Me.OPT_LabelTopRight.Location = New System.Drawing.Point(190, 20)
        Me.OPT_LabelTopRight.Name = "OPT_LabelTopRight"
        Me.OPT_LabelTopRight.Size = New System.Drawing.Size(80, 20)
        Me.OPT_LabelTopRight.Tag = "1"
        Me.OPT_LabelTopRight.Text = "Top Right"
        Me.FRM_SizeAndLabelLocation.Controls.Add(Me.OPT_LabelTopRight)
        '
        'OPT_LabelRight
        '
        Me.OPT_LabelRight.Location = New System.Drawing.Point(190, 50)
        Me.OPT_LabelRight.Name = "OPT_LabelRight"
        Me.OPT_LabelRight.Size = New System.Drawing.Size(80, 20)
        Me.OPT_LabelRight.Tag = "2"
        Me.OPT_LabelRight.Text = "Right"
        Me.FRM_SizeAndLabelLocation.Controls.Add(Me.OPT_LabelRight)
        '
        'OPT_LabelBottomRight
        '
        Me.OPT_LabelBottomRight.Location = New System.Drawing.Point(190, 80)
        Me.OPT_LabelBottomRight.Name = "OPT_LabelBottomRight"
        Me.OPT_LabelBottomRight.Size = New System.Drawing.Size(80, 20)
        Me.OPT_LabelBottomRight.Tag = "3"
        Me.OPT_LabelBottomRight.Text = "Bottom Right"
        Me.FRM_SizeAndLabelLocation.Controls.Add(Me.OPT_LabelBottomRight)
        '
        'OPT_LabelBottomCenter
        '
        Me.OPT_LabelBottomCenter.Location = New System.Drawing.Point(110, 80)
        Me.OPT_LabelBottomCenter.Name = "OPT_LabelBottomCenter"
        Me.OPT_LabelBottomCenter.Size = New System.Drawing.Size(80, 20)
        Me.OPT_LabelBottomCenter.Tag = "4"
        Me.OPT_LabelBottomCenter.Text = "Bottom Center"
        Me.FRM_SizeAndLabelLocation.Controls.Add(Me.OPT_LabelBottomCenter)
        '
        'OPT_LabelBottomLeft
        '
        Me.OPT_LabelBottomLeft.Location = New System.Drawing.Point(30, 80)
        Me.OPT_LabelBottomLeft.Name = "OPT_LabelBottomLeft"
        Me.OPT_LabelBottomLeft.Size = New System.Drawing.Size(80, 20)
        Me.OPT_LabelBottomLeft.Tag = "5"
        Me.OPT_LabelBottomLeft.Text = "Bottom Left"
        Me.FRM_SizeAndLabelLocation.Controls.Add(Me.OPT_LabelBottomLeft)
        '
        'OPT_LabelLeft
        '
        Me.OPT_LabelLeft.Location = New System.Drawing.Point(30, 50)
        Me.OPT_LabelLeft.Name = "OPT_LabelLeft"
        Me.OPT_LabelLeft.Size = New System.Drawing.Size(80, 20)
        Me.OPT_LabelLeft.Tag = "6"
        Me.OPT_LabelLeft.Text = "Left"
        Me.FRM_SizeAndLabelLocation.Controls.Add(Me.OPT_LabelLeft)
        '
        'OPT_LabelTopLeft
        '
        Me.OPT_LabelTopLeft.Location = New System.Drawing.Point(30, 20)
        Me.OPT_LabelTopLeft.Name = "OPT_LabelTopLeft"
        Me.OPT_LabelTopLeft.Size = New System.Drawing.Size(80, 20)
        Me.OPT_LabelTopLeft.Tag = "7"
        Me.OPT_LabelTopLeft.Text = "Top Left"
        Me.FRM_SizeAndLabelLocation.Controls.Add(Me.OPT_LabelTopLeft)
        '
        'CHK_ClosedJctOutline
        '
        Me.CHK_ClosedJctOutline.Location = New System.Drawing.Point(20, 245)
        Me.CHK_ClosedJctOutline.Name = "CHK_ClosedJctOutline"
        Me.CHK_ClosedJctOutline.Size = New System.Drawing.Size(296, 20)
        Me.CHK_ClosedJctOutline.Text = "Outline Closed Junctions"
        '
        'OptionsWkspJunctions
        '
        Me.Controls.Add(Me.FRM_IconStyle)
        Me.Controls.Add(Me.LBL_IconSize)
        Me.Controls.Add(Me.CMB_IconSize)
        Me.Controls.Add(Me.FRM_SizeAndLabelLocation)
        Me.Controls.Add(Me.CHK_ClosedJctOutline)
        Me.Name = "OptionsWkspJunctions"
        Me.Size = New System.Drawing.Size(340, 280)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FRM_IconStyle As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_ClassicIcons As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_TransparentIcons As System.Windows.Forms.RadioButton
    Friend WithEvents LBL_IconSize As System.Windows.Forms.Label
    Friend WithEvents CMB_IconSize As AFTComboBox
    Friend WithEvents FRM_SizeAndLabelLocation As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_LabelTopCenter As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_LabelTopRight As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_LabelRight As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_LabelBottomRight As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_LabelBottomCenter As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_LabelBottomLeft As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_LabelLeft As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_LabelTopLeft As System.Windows.Forms.RadioButton
    Friend WithEvents CHK_ClosedJctOutline As System.Windows.Forms.CheckBox
End Class
