<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptionsUnitSystem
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
        Me.FRM_UnitSystem = New System.Windows.Forms.GroupBox()
        Me.OPT_UnitSystem_BothMetric = New System.Windows.Forms.RadioButton()
        Me.BTN_SetCustomUnits = New System.Windows.Forms.Button()
        Me.OPT_UnitSystem_BothUS = New System.Windows.Forms.RadioButton()
        Me.OPT_UnitSystem_US = New System.Windows.Forms.RadioButton()
        Me.OPT_UnitSystem_Metric = New System.Windows.Forms.RadioButton()
        Me.LBL_PreferredUnits = New System.Windows.Forms.Label()
        Me.GRD_PreferredUnits = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.FRM_UnitSystem.SuspendLayout()
        CType(Me.GRD_PreferredUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FRM_UnitSystem
        '
        Me.FRM_UnitSystem.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_UnitSystem.Controls.Add(Me.OPT_UnitSystem_BothMetric)
        Me.FRM_UnitSystem.Controls.Add(Me.BTN_SetCustomUnits)
        Me.FRM_UnitSystem.Controls.Add(Me.OPT_UnitSystem_BothUS)
        Me.FRM_UnitSystem.Controls.Add(Me.OPT_UnitSystem_US)
        Me.FRM_UnitSystem.Controls.Add(Me.OPT_UnitSystem_Metric)
        Me.FRM_UnitSystem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_UnitSystem.Location = New System.Drawing.Point(20, 20)
        Me.FRM_UnitSystem.Name = "FRM_UnitSystem"
        Me.FRM_UnitSystem.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_UnitSystem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_UnitSystem.Size = New System.Drawing.Size(315, 115)
        Me.FRM_UnitSystem.TabIndex = 46
        Me.FRM_UnitSystem.TabStop = False
        Me.FRM_UnitSystem.Text = "Unit System"
        '
        'OPT_UnitSystem_BothMetric
        '
        Me.OPT_UnitSystem_BothMetric.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_UnitSystem_BothMetric.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_UnitSystem_BothMetric.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_UnitSystem_BothMetric.Location = New System.Drawing.Point(113, 44)
        Me.OPT_UnitSystem_BothMetric.Name = "OPT_UnitSystem_BothMetric"
        Me.OPT_UnitSystem_BothMetric.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_UnitSystem_BothMetric.Size = New System.Drawing.Size(166, 20)
        Me.OPT_UnitSystem_BothMetric.TabIndex = 49
        Me.OPT_UnitSystem_BothMetric.Tag = "0"
        Me.OPT_UnitSystem_BothMetric.Text = "Both with Metric Defaults"
        Me.OPT_UnitSystem_BothMetric.UseVisualStyleBackColor = False
        '
        'BTN_SetCustomUnits
        '
        Me.BTN_SetCustomUnits.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetCustomUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetCustomUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetCustomUnits.Location = New System.Drawing.Point(16, 79)
        Me.BTN_SetCustomUnits.Name = "BTN_SetCustomUnits"
        Me.BTN_SetCustomUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetCustomUnits.Size = New System.Drawing.Size(114, 23)
        Me.BTN_SetCustomUnits.TabIndex = 49
        Me.BTN_SetCustomUnits.Text = "&Apply Default Units"
        Me.BTN_SetCustomUnits.UseVisualStyleBackColor = False
        '
        'OPT_UnitSystem_BothUS
        '
        Me.OPT_UnitSystem_BothUS.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_UnitSystem_BothUS.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_UnitSystem_BothUS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_UnitSystem_BothUS.Location = New System.Drawing.Point(113, 18)
        Me.OPT_UnitSystem_BothUS.Name = "OPT_UnitSystem_BothUS"
        Me.OPT_UnitSystem_BothUS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_UnitSystem_BothUS.Size = New System.Drawing.Size(166, 20)
        Me.OPT_UnitSystem_BothUS.TabIndex = 48
        Me.OPT_UnitSystem_BothUS.Tag = "0"
        Me.OPT_UnitSystem_BothUS.Text = "Both with US Defaults"
        Me.OPT_UnitSystem_BothUS.UseVisualStyleBackColor = False
        '
        'OPT_UnitSystem_US
        '
        Me.OPT_UnitSystem_US.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_UnitSystem_US.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_UnitSystem_US.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_UnitSystem_US.Location = New System.Drawing.Point(16, 18)
        Me.OPT_UnitSystem_US.Name = "OPT_UnitSystem_US"
        Me.OPT_UnitSystem_US.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_UnitSystem_US.Size = New System.Drawing.Size(91, 20)
        Me.OPT_UnitSystem_US.TabIndex = 46
        Me.OPT_UnitSystem_US.Tag = "1"
        Me.OPT_UnitSystem_US.Text = "US"
        Me.OPT_UnitSystem_US.UseVisualStyleBackColor = False
        '
        'OPT_UnitSystem_Metric
        '
        Me.OPT_UnitSystem_Metric.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_UnitSystem_Metric.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_UnitSystem_Metric.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_UnitSystem_Metric.Location = New System.Drawing.Point(16, 44)
        Me.OPT_UnitSystem_Metric.Name = "OPT_UnitSystem_Metric"
        Me.OPT_UnitSystem_Metric.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_UnitSystem_Metric.Size = New System.Drawing.Size(95, 20)
        Me.OPT_UnitSystem_Metric.TabIndex = 47
        Me.OPT_UnitSystem_Metric.Tag = "2"
        Me.OPT_UnitSystem_Metric.Text = "Metric"
        Me.OPT_UnitSystem_Metric.UseVisualStyleBackColor = False
        '
        'LBL_PreferredUnits
        '
        Me.LBL_PreferredUnits.AutoSize = True
        Me.LBL_PreferredUnits.Location = New System.Drawing.Point(17, 153)
        Me.LBL_PreferredUnits.Name = "LBL_PreferredUnits"
        Me.LBL_PreferredUnits.Size = New System.Drawing.Size(77, 13)
        Me.LBL_PreferredUnits.TabIndex = 51
        Me.LBL_PreferredUnits.Text = "Preferred Units"
        '
        'GRD_PreferredUnits
        '
        Me.GRD_PreferredUnits.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_PreferredUnits.Cols = 2
        Me.GRD_PreferredUnits.ColumnInfo = "2,1,0,0,0,95,Columns:0{AllowSorting:False;AllowDragging:False;AllowResizing:Fals" & _
    "e;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{AllowSorting:False;AllowDragging:False;AllowResizing:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.GRD_PreferredUnits.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_PreferredUnits.ExtendLastCol = True
        Me.GRD_PreferredUnits.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PreferredUnits.Location = New System.Drawing.Point(20, 169)
        Me.GRD_PreferredUnits.Name = "GRD_PreferredUnits"
        Me.GRD_PreferredUnits.NodeClosedPicture = Nothing
        Me.GRD_PreferredUnits.NodeOpenPicture = Nothing
        Me.GRD_PreferredUnits.OutlineCol = -1
        Me.GRD_PreferredUnits.Size = New System.Drawing.Size(315, 226)
        Me.GRD_PreferredUnits.TabIndex = 52
        Me.GRD_PreferredUnits.TreeColor = System.Drawing.Color.DarkGray
        '
        'OptionsUnitSystem
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.GRD_PreferredUnits)
        Me.Controls.Add(Me.LBL_PreferredUnits)
        Me.Controls.Add(Me.FRM_UnitSystem)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "OptionsUnitSystem"
        Me.Size = New System.Drawing.Size(389, 436)
        Me.FRM_UnitSystem.ResumeLayout(False)
        CType(Me.GRD_PreferredUnits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents FRM_UnitSystem As System.Windows.Forms.GroupBox
    Public WithEvents OPT_UnitSystem_BothUS As System.Windows.Forms.RadioButton
    Public WithEvents OPT_UnitSystem_US As System.Windows.Forms.RadioButton
    Public WithEvents OPT_UnitSystem_Metric As System.Windows.Forms.RadioButton
    Public WithEvents BTN_SetCustomUnits As System.Windows.Forms.Button
    Public WithEvents OPT_UnitSystem_BothMetric As System.Windows.Forms.RadioButton
    Friend WithEvents LBL_PreferredUnits As System.Windows.Forms.Label
    Friend WithEvents GRD_PreferredUnits As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
End Class
