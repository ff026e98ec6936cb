<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphPropertiesForm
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
        Me.BTN_Format = New System.Windows.Forms.Button()
        Me.BTN_Print = New System.Windows.Forms.Button()
        Me.BTN_Copy = New System.Windows.Forms.Button()
        Me.BTN_Close = New System.Windows.Forms.Button()
        Me.BTN_Save = New System.Windows.Forms.Button()
        Me.GRA_Curve = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.CHK_UseSecondaryAxis = New System.Windows.Forms.CheckBox()
        Me.BTN_Parameters = New System.Windows.Forms.Button()
        Me.PNL_Parameters = New System.Windows.Forms.Panel()
        Me.BTN_Parameters_Apply = New System.Windows.Forms.Button()
        Me.PNL_XAxis = New System.Windows.Forms.Panel()
        Me.LBL_XAxis = New System.Windows.Forms.Label()
        Me.CMB_IndependentPropertyUnits = New CodeBase.AFTComboBox()
        Me.CMB_IndependentProperty = New CodeBase.AFTComboBox()
        Me.PNL_YAxis_Secondary = New System.Windows.Forms.Panel()
        Me.CMB_DependentProperty2 = New CodeBase.AFTComboBox()
        Me.CMB_DependentProperty2Units = New CodeBase.AFTComboBox()
        Me.CHK_UseStackedGraph = New System.Windows.Forms.CheckBox()
        Me.LBL_YAxis_Secondary = New System.Windows.Forms.Label()
        Me.PNL_YAxis_Primary = New System.Windows.Forms.Panel()
        Me.LBL_YAxis_Primary = New System.Windows.Forms.Label()
        Me.CMB_DependentProperty1Units = New CodeBase.AFTComboBox()
        Me.CMB_DependentProperty1 = New CodeBase.AFTComboBox()
        Me.BTN_Parameters_Cancel = New System.Windows.Forms.Button()
        CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_Parameters.SuspendLayout()
        Me.PNL_XAxis.SuspendLayout()
        Me.PNL_YAxis_Secondary.SuspendLayout()
        Me.PNL_YAxis_Primary.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_Format
        '
        Me.BTN_Format.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Format.Image = My.Resources.Resources.Window_Edit32
        Me.BTN_Format.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_Format.Location = New System.Drawing.Point(104, 12)
        Me.BTN_Format.Name = "BTN_Format"
        Me.BTN_Format.Padding = New System.Windows.Forms.Padding(0, 4, 0, 2)
        Me.BTN_Format.Size = New System.Drawing.Size(90, 86)
        Me.BTN_Format.TabIndex = 0
        Me.BTN_Format.TabStop = False
        Me.BTN_Format.Text = "&Format Graph"
        Me.BTN_Format.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_Format.UseVisualStyleBackColor = True
        '
        'BTN_Print
        '
        Me.BTN_Print.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Print.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Print.Image = My.Resources.Resources.Print32
        Me.BTN_Print.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_Print.Location = New System.Drawing.Point(703, 12)
        Me.BTN_Print.Name = "BTN_Print"
        Me.BTN_Print.Padding = New System.Windows.Forms.Padding(0, 4, 0, 2)
        Me.BTN_Print.Size = New System.Drawing.Size(72, 86)
        Me.BTN_Print.TabIndex = 0
        Me.BTN_Print.TabStop = False
        Me.BTN_Print.Text = "Print Graph"
        Me.BTN_Print.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_Print.UseVisualStyleBackColor = True
        '
        'BTN_Copy
        '
        Me.BTN_Copy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Copy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Copy.Image = My.Resources.Resources.Copy32
        Me.BTN_Copy.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_Copy.Location = New System.Drawing.Point(555, 12)
        Me.BTN_Copy.Name = "BTN_Copy"
        Me.BTN_Copy.Padding = New System.Windows.Forms.Padding(0, 4, 0, 2)
        Me.BTN_Copy.Size = New System.Drawing.Size(72, 86)
        Me.BTN_Copy.TabIndex = 0
        Me.BTN_Copy.TabStop = False
        Me.BTN_Copy.Text = "&Copy Image"
        Me.BTN_Copy.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_Copy.UseVisualStyleBackColor = True
        '
        'BTN_Close
        '
        Me.BTN_Close.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Close.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Close.Image = My.Resources.Resources.Delete32
        Me.BTN_Close.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_Close.Location = New System.Drawing.Point(777, 12)
        Me.BTN_Close.Name = "BTN_Close"
        Me.BTN_Close.Padding = New System.Windows.Forms.Padding(0, 4, 0, 10)
        Me.BTN_Close.Size = New System.Drawing.Size(72, 86)
        Me.BTN_Close.TabIndex = 0
        Me.BTN_Close.TabStop = False
        Me.BTN_Close.Text = "Close"
        Me.BTN_Close.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_Close.UseVisualStyleBackColor = True
        '
        'BTN_Save
        '
        Me.BTN_Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Save.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Save.Image = My.Resources.Resources.Save32
        Me.BTN_Save.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_Save.Location = New System.Drawing.Point(629, 12)
        Me.BTN_Save.Name = "BTN_Save"
        Me.BTN_Save.Padding = New System.Windows.Forms.Padding(0, 4, 0, 2)
        Me.BTN_Save.Size = New System.Drawing.Size(72, 86)
        Me.BTN_Save.TabIndex = 0
        Me.BTN_Save.TabStop = False
        Me.BTN_Save.Text = "&Save Image"
        Me.BTN_Save.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_Save.UseVisualStyleBackColor = True
        '
        'GRA_Curve
        '
        Me.GRA_Curve.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GRA_Curve.BorderlineColor = System.Drawing.Color.Black
        Me.GRA_Curve.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Me.GRA_Curve.Location = New System.Drawing.Point(12, 104)
        Me.GRA_Curve.Name = "GRA_Curve"
        Me.GRA_Curve.Size = New System.Drawing.Size(838, 560)
        Me.GRA_Curve.TabIndex = 0
        Me.GRA_Curve.TabStop = False
        Me.GRA_Curve.Text = "GRA_Curve"
        '
        'CHK_UseSecondaryAxis
        '
        Me.CHK_UseSecondaryAxis.AutoSize = True
        Me.CHK_UseSecondaryAxis.Location = New System.Drawing.Point(48, 24)
        Me.CHK_UseSecondaryAxis.Name = "CHK_UseSecondaryAxis"
        Me.CHK_UseSecondaryAxis.Size = New System.Drawing.Size(65, 17)
        Me.CHK_UseSecondaryAxis.TabIndex = 8
        Me.CHK_UseSecondaryAxis.Text = "Enabled"
        Me.CHK_UseSecondaryAxis.UseVisualStyleBackColor = True
        '
        'BTN_Parameters
        '
        Me.BTN_Parameters.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Parameters.Image = My.Resources.Resources.chart_line_edit_32
        Me.BTN_Parameters.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_Parameters.Location = New System.Drawing.Point(12, 12)
        Me.BTN_Parameters.Name = "BTN_Parameters"
        Me.BTN_Parameters.Padding = New System.Windows.Forms.Padding(0, 4, 0, 2)
        Me.BTN_Parameters.Size = New System.Drawing.Size(90, 86)
        Me.BTN_Parameters.TabIndex = 9
        Me.BTN_Parameters.TabStop = False
        Me.BTN_Parameters.Text = "Graph &Parameters"
        Me.BTN_Parameters.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_Parameters.UseVisualStyleBackColor = True
        '
        'PNL_Parameters
        '
        Me.PNL_Parameters.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PNL_Parameters.Controls.Add(Me.BTN_Parameters_Apply)
        Me.PNL_Parameters.Controls.Add(Me.PNL_XAxis)
        Me.PNL_Parameters.Controls.Add(Me.PNL_YAxis_Secondary)
        Me.PNL_Parameters.Controls.Add(Me.PNL_YAxis_Primary)
        Me.PNL_Parameters.Controls.Add(Me.BTN_Parameters_Cancel)
        Me.PNL_Parameters.Location = New System.Drawing.Point(12, 97)
        Me.PNL_Parameters.Name = "PNL_Parameters"
        Me.PNL_Parameters.Size = New System.Drawing.Size(525, 331)
        Me.PNL_Parameters.TabIndex = 10
        Me.PNL_Parameters.Visible = False
        '
        'BTN_Parameters_Apply
        '
        Me.BTN_Parameters_Apply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Parameters_Apply.Location = New System.Drawing.Point(439, 298)
        Me.BTN_Parameters_Apply.Name = "BTN_Parameters_Apply"
        Me.BTN_Parameters_Apply.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Parameters_Apply.TabIndex = 18
        Me.BTN_Parameters_Apply.Text = "Apply"
        Me.BTN_Parameters_Apply.UseVisualStyleBackColor = True
        '
        'PNL_XAxis
        '
        Me.PNL_XAxis.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PNL_XAxis.Controls.Add(Me.LBL_XAxis)
        Me.PNL_XAxis.Controls.Add(Me.CMB_IndependentPropertyUnits)
        Me.PNL_XAxis.Controls.Add(Me.CMB_IndependentProperty)
        Me.PNL_XAxis.Location = New System.Drawing.Point(172, 218)
        Me.PNL_XAxis.Name = "PNL_XAxis"
        Me.PNL_XAxis.Size = New System.Drawing.Size(157, 83)
        Me.PNL_XAxis.TabIndex = 17
        '
        'LBL_XAxis
        '
        Me.LBL_XAxis.AutoSize = True
        Me.LBL_XAxis.Location = New System.Drawing.Point(62, 5)
        Me.LBL_XAxis.Name = "LBL_XAxis"
        Me.LBL_XAxis.Size = New System.Drawing.Size(36, 13)
        Me.LBL_XAxis.TabIndex = 10
        Me.LBL_XAxis.Text = "X-Axis"
        '
        'CMB_IndependentPropertyUnits
        '
        Me.CMB_IndependentPropertyUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IndependentPropertyUnits.FormattingEnabled = True
        Me.CMB_IndependentPropertyUnits.Location = New System.Drawing.Point(48, 50)
        Me.CMB_IndependentPropertyUnits.Name = "CMB_IndependentPropertyUnits"
        Me.CMB_IndependentPropertyUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_IndependentPropertyUnits.Sorted = True
        Me.CMB_IndependentPropertyUnits.TabIndex = 2
        '
        'CMB_IndependentProperty
        '
        Me.CMB_IndependentProperty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IndependentProperty.FormattingEnabled = True
        Me.CMB_IndependentProperty.Location = New System.Drawing.Point(8, 23)
        Me.CMB_IndependentProperty.Name = "CMB_IndependentProperty"
        Me.CMB_IndependentProperty.Size = New System.Drawing.Size(140, 21)
        Me.CMB_IndependentProperty.Sorted = True
        Me.CMB_IndependentProperty.TabIndex = 1
        '
        'PNL_YAxis_Secondary
        '
        Me.PNL_YAxis_Secondary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PNL_YAxis_Secondary.Controls.Add(Me.CHK_UseSecondaryAxis)
        Me.PNL_YAxis_Secondary.Controls.Add(Me.CMB_DependentProperty2)
        Me.PNL_YAxis_Secondary.Controls.Add(Me.CMB_DependentProperty2Units)
        Me.PNL_YAxis_Secondary.Controls.Add(Me.CHK_UseStackedGraph)
        Me.PNL_YAxis_Secondary.Controls.Add(Me.LBL_YAxis_Secondary)
        Me.PNL_YAxis_Secondary.Location = New System.Drawing.Point(354, 76)
        Me.PNL_YAxis_Secondary.Name = "PNL_YAxis_Secondary"
        Me.PNL_YAxis_Secondary.Size = New System.Drawing.Size(160, 106)
        Me.PNL_YAxis_Secondary.TabIndex = 16
        '
        'CMB_DependentProperty2
        '
        Me.CMB_DependentProperty2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DependentProperty2.FormattingEnabled = True
        Me.CMB_DependentProperty2.Location = New System.Drawing.Point(9, 46)
        Me.CMB_DependentProperty2.Name = "CMB_DependentProperty2"
        Me.CMB_DependentProperty2.Size = New System.Drawing.Size(140, 21)
        Me.CMB_DependentProperty2.Sorted = True
        Me.CMB_DependentProperty2.TabIndex = 6
        '
        'CMB_DependentProperty2Units
        '
        Me.CMB_DependentProperty2Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DependentProperty2Units.FormattingEnabled = True
        Me.CMB_DependentProperty2Units.Location = New System.Drawing.Point(49, 73)
        Me.CMB_DependentProperty2Units.Name = "CMB_DependentProperty2Units"
        Me.CMB_DependentProperty2Units.Size = New System.Drawing.Size(100, 21)
        Me.CMB_DependentProperty2Units.Sorted = True
        Me.CMB_DependentProperty2Units.TabIndex = 7
        '
        'CHK_UseStackedGraph
        '
        Me.CHK_UseStackedGraph.AutoSize = True
        Me.CHK_UseStackedGraph.Location = New System.Drawing.Point(48, 102)
        Me.CHK_UseStackedGraph.Name = "CHK_UseStackedGraph"
        Me.CHK_UseStackedGraph.Size = New System.Drawing.Size(66, 17)
        Me.CHK_UseStackedGraph.TabIndex = 13
        Me.CHK_UseStackedGraph.Text = "Stacked"
        Me.CHK_UseStackedGraph.UseVisualStyleBackColor = True
        Me.CHK_UseStackedGraph.Visible = False
        '
        'LBL_YAxis_Secondary
        '
        Me.LBL_YAxis_Secondary.AutoSize = True
        Me.LBL_YAxis_Secondary.Location = New System.Drawing.Point(33, 5)
        Me.LBL_YAxis_Secondary.Name = "LBL_YAxis_Secondary"
        Me.LBL_YAxis_Secondary.Size = New System.Drawing.Size(90, 13)
        Me.LBL_YAxis_Secondary.TabIndex = 12
        Me.LBL_YAxis_Secondary.Text = "Secondary Y-Axis"
        '
        'PNL_YAxis_Primary
        '
        Me.PNL_YAxis_Primary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PNL_YAxis_Primary.Controls.Add(Me.LBL_YAxis_Primary)
        Me.PNL_YAxis_Primary.Controls.Add(Me.CMB_DependentProperty1Units)
        Me.PNL_YAxis_Primary.Controls.Add(Me.CMB_DependentProperty1)
        Me.PNL_YAxis_Primary.Location = New System.Drawing.Point(9, 88)
        Me.PNL_YAxis_Primary.Name = "PNL_YAxis_Primary"
        Me.PNL_YAxis_Primary.Size = New System.Drawing.Size(156, 83)
        Me.PNL_YAxis_Primary.TabIndex = 15
        '
        'LBL_YAxis_Primary
        '
        Me.LBL_YAxis_Primary.AutoSize = True
        Me.LBL_YAxis_Primary.Location = New System.Drawing.Point(39, 5)
        Me.LBL_YAxis_Primary.Name = "LBL_YAxis_Primary"
        Me.LBL_YAxis_Primary.Size = New System.Drawing.Size(73, 13)
        Me.LBL_YAxis_Primary.TabIndex = 11
        Me.LBL_YAxis_Primary.Text = "Primary Y-Axis"
        '
        'CMB_DependentProperty1Units
        '
        Me.CMB_DependentProperty1Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DependentProperty1Units.FormattingEnabled = True
        Me.CMB_DependentProperty1Units.Location = New System.Drawing.Point(46, 50)
        Me.CMB_DependentProperty1Units.Name = "CMB_DependentProperty1Units"
        Me.CMB_DependentProperty1Units.Size = New System.Drawing.Size(100, 21)
        Me.CMB_DependentProperty1Units.Sorted = True
        Me.CMB_DependentProperty1Units.TabIndex = 4
        '
        'CMB_DependentProperty1
        '
        Me.CMB_DependentProperty1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DependentProperty1.FormattingEnabled = True
        Me.CMB_DependentProperty1.Location = New System.Drawing.Point(6, 23)
        Me.CMB_DependentProperty1.Name = "CMB_DependentProperty1"
        Me.CMB_DependentProperty1.Size = New System.Drawing.Size(140, 21)
        Me.CMB_DependentProperty1.Sorted = True
        Me.CMB_DependentProperty1.TabIndex = 3
        '
        'BTN_Parameters_Cancel
        '
        Me.BTN_Parameters_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Parameters_Cancel.Location = New System.Drawing.Point(360, 298)
        Me.BTN_Parameters_Cancel.Name = "BTN_Parameters_Cancel"
        Me.BTN_Parameters_Cancel.Size = New System.Drawing.Size(75, 23)
        Me.BTN_Parameters_Cancel.TabIndex = 14
        Me.BTN_Parameters_Cancel.Text = "Cancel"
        Me.BTN_Parameters_Cancel.UseVisualStyleBackColor = True
        '
        'GraphPropertiesForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(862, 676)
        Me.Controls.Add(Me.PNL_Parameters)
        Me.Controls.Add(Me.BTN_Parameters)
        Me.Controls.Add(Me.GRA_Curve)
        Me.Controls.Add(Me.BTN_Save)
        Me.Controls.Add(Me.BTN_Close)
        Me.Controls.Add(Me.BTN_Copy)
        Me.Controls.Add(Me.BTN_Print)
        Me.Controls.Add(Me.BTN_Format)
        Me.MinimizeBox = False
        Me.Name = "GraphPropertiesForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Graph Properties"
        CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PNL_Parameters.ResumeLayout(False)
        Me.PNL_XAxis.ResumeLayout(False)
        Me.PNL_XAxis.PerformLayout()
        Me.PNL_YAxis_Secondary.ResumeLayout(False)
        Me.PNL_YAxis_Secondary.PerformLayout()
        Me.PNL_YAxis_Primary.ResumeLayout(False)
        Me.PNL_YAxis_Primary.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BTN_Format As System.Windows.Forms.Button
    Friend WithEvents BTN_Print As System.Windows.Forms.Button
    Friend WithEvents BTN_Copy As System.Windows.Forms.Button
    Friend WithEvents BTN_Close As System.Windows.Forms.Button
    Friend WithEvents BTN_Save As System.Windows.Forms.Button
    Friend WithEvents GRA_Curve As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents CMB_IndependentProperty As AFTComboBox
    Friend WithEvents CMB_DependentProperty1 As AFTComboBox
    Friend WithEvents CMB_IndependentPropertyUnits As AFTComboBox
    Friend WithEvents CMB_DependentProperty1Units As AFTComboBox
    Friend WithEvents CMB_DependentProperty2Units As AFTComboBox
    Friend WithEvents CMB_DependentProperty2 As AFTComboBox
    Friend WithEvents CHK_UseSecondaryAxis As System.Windows.Forms.CheckBox

    Friend WithEvents BTN_Parameters As System.Windows.Forms.Button
    Friend WithEvents PNL_Parameters As System.Windows.Forms.Panel
    Friend WithEvents LBL_XAxis As System.Windows.Forms.Label
    Friend WithEvents LBL_YAxis_Primary As System.Windows.Forms.Label
    Friend WithEvents LBL_YAxis_Secondary As System.Windows.Forms.Label
    Friend WithEvents CHK_UseStackedGraph As System.Windows.Forms.CheckBox
    Friend WithEvents BTN_Parameters_Cancel As System.Windows.Forms.Button
    Friend WithEvents PNL_YAxis_Primary As System.Windows.Forms.Panel
    Friend WithEvents PNL_YAxis_Secondary As System.Windows.Forms.Panel
    Friend WithEvents PNL_XAxis As System.Windows.Forms.Panel
    Friend WithEvents BTN_Parameters_Apply As System.Windows.Forms.Button
End Class
