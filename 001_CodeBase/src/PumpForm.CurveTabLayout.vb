Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.
        'Do not modify it using the code editor.
        Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(PumpForm))
        Me.FRM_SubmergedPump.Controls.Add(Me.OPT_SubmergedPressureType_Head)
        Me.FRM_SubmergedPump.Controls.Add(Me.OPT_SubmergedPressureType_Pressure)
        Me.FRM_SubmergedPump.Controls.Add(Me.LBL_SubmergedPressure)
        Me.FRM_SubmergedPump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SubmergedPump.Location = New System.Drawing.Point(305, 290)
        Me.FRM_SubmergedPump.Name = "FRM_SubmergedPump"
        Me.FRM_SubmergedPump.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SubmergedPump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SubmergedPump.Size = New System.Drawing.Size(296, 99)
        Me.FRM_SubmergedPump.TabIndex = 132
        Me.FRM_SubmergedPump.TabStop = False
        '
        'TXT_SubmergedTemperature
        '
        Me.TXT_SubmergedTemperature.AcceptsReturn = True
        Me.TXT_SubmergedTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_SubmergedTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_SubmergedTemperature.Enabled = False
        Me.TXT_SubmergedTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SubmergedTemperature.Location = New System.Drawing.Point(121, 69)
        Me.TXT_SubmergedTemperature.MaxLength = 0
        Me.TXT_SubmergedTemperature.Name = "TXT_SubmergedTemperature"
        Me.TXT_SubmergedTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SubmergedTemperature.Size = New System.Drawing.Size(67, 20)
        Me.TXT_SubmergedTemperature.TabIndex = 139
        '
        'CMB_SubmergedTemperatureUnits
        '
        Me.CMB_SubmergedTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_SubmergedTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SubmergedTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SubmergedTemperatureUnits.Enabled = False
        Me.CMB_SubmergedTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SubmergedTemperatureUnits.Location = New System.Drawing.Point(193, 69)
        Me.CMB_SubmergedTemperatureUnits.Name = "CMB_SubmergedTemperatureUnits"
        Me.CMB_SubmergedTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SubmergedTemperatureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_SubmergedTemperatureUnits.TabIndex = 138
        '
        'LBL_SubmergedTemperature
        '
        Me.LBL_SubmergedTemperature.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SubmergedTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SubmergedTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SubmergedTemperature.Location = New System.Drawing.Point(10, 71)
        Me.LBL_SubmergedTemperature.Name = "LBL_SubmergedTemperature"
        Me.LBL_SubmergedTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SubmergedTemperature.Size = New System.Drawing.Size(111, 18)
        Me.LBL_SubmergedTemperature.TabIndex = 140
        Me.LBL_SubmergedTemperature.Text = "Suction Temperature:"
        '
        'TXT_SubmergedPressure
        '
        Me.TXT_SubmergedPressure.AcceptsReturn = True
        Me.TXT_SubmergedPressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_SubmergedPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_SubmergedPressure.Enabled = False
        Me.TXT_SubmergedPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SubmergedPressure.Location = New System.Drawing.Point(121, 43)
        Me.TXT_SubmergedPressure.MaxLength = 0
        Me.TXT_SubmergedPressure.Name = "TXT_SubmergedPressure"
        Me.TXT_SubmergedPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SubmergedPressure.Size = New System.Drawing.Size(67, 20)
        Me.TXT_SubmergedPressure.TabIndex = 136
        '
        'CMB_SubmergedPressureUnits
        '
        Me.CMB_SubmergedPressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_SubmergedPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SubmergedPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SubmergedPressureUnits.Enabled = False
        Me.CMB_SubmergedPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SubmergedPressureUnits.Location = New System.Drawing.Point(193, 43)
        Me.CMB_SubmergedPressureUnits.Name = "CMB_SubmergedPressureUnits"
        Me.CMB_SubmergedPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SubmergedPressureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_SubmergedPressureUnits.TabIndex = 135
        '
        'OPT_SubmergedPressureType_Head
        '
        Me.OPT_SubmergedPressureType_Head.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SubmergedPressureType_Head.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SubmergedPressureType_Head.Enabled = False
        Me.OPT_SubmergedPressureType_Head.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SubmergedPressureType_Head.Location = New System.Drawing.Point(12, 19)
        Me.OPT_SubmergedPressureType_Head.Name = "OPT_SubmergedPressureType_Head"
        Me.OPT_SubmergedPressureType_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SubmergedPressureType_Head.Size = New System.Drawing.Size(82, 20)
        Me.OPT_SubmergedPressureType_Head.TabIndex = 134
        Me.OPT_SubmergedPressureType_Head.TabStop = True
        Me.OPT_SubmergedPressureType_Head.Tag = "0"
        Me.OPT_SubmergedPressureType_Head.Text = "Hea&d (HGL)"
        Me.OPT_SubmergedPressureType_Head.UseVisualStyleBackColor = False
        '
        'OPT_SubmergedPressureType_Pressure
        '
        Me.OPT_SubmergedPressureType_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SubmergedPressureType_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SubmergedPressureType_Pressure.Enabled = False
        Me.OPT_SubmergedPressureType_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SubmergedPressureType_Pressure.Location = New System.Drawing.Point(107, 19)
        Me.OPT_SubmergedPressureType_Pressure.Name = "OPT_SubmergedPressureType_Pressure"
        Me.OPT_SubmergedPressureType_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SubmergedPressureType_Pressure.Size = New System.Drawing.Size(79, 20)
        Me.OPT_SubmergedPressureType_Pressure.TabIndex = 133
        Me.OPT_SubmergedPressureType_Pressure.TabStop = True
        Me.OPT_SubmergedPressureType_Pressure.Tag = "1"
        Me.OPT_SubmergedPressureType_Pressure.Text = "Pre&ssu&re"
        Me.OPT_SubmergedPressureType_Pressure.UseVisualStyleBackColor = False
        '
        'LBL_SubmergedPressure
        '
        Me.LBL_SubmergedPressure.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SubmergedPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SubmergedPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SubmergedPressure.Location = New System.Drawing.Point(10, 45)
        Me.LBL_SubmergedPressure.Name = "LBL_SubmergedPressure"
        Me.LBL_SubmergedPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SubmergedPressure.Size = New System.Drawing.Size(107, 14)
        Me.LBL_SubmergedPressure.TabIndex = 137
        Me.LBL_SubmergedPressure.Text = "&Suction Pressure:"
        '
        'CHK_CheckValve
        '
        Me.CHK_CheckValve.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_CheckValve.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_CheckValve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_CheckValve.Location = New System.Drawing.Point(20, 235)
        Me.CHK_CheckValve.Name = "CHK_CheckValve"
        Me.CHK_CheckValve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_CheckValve.Size = New System.Drawing.Size(262, 20)
        Me.CHK_CheckValve.TabIndex = 52
        Me.CHK_CheckValve.Text = "Chec&k Valve at Discharge (No Backflow Allowed)"
        Me.CHK_CheckValve.UseVisualStyleBackColor = False
        '
        'CHK_PreventBackRotation
        '
        Me.CHK_PreventBackRotation.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_PreventBackRotation.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_PreventBackRotation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_PreventBackRotation.Location = New System.Drawing.Point(12, 216)
        Me.CHK_PreventBackRotation.Name = "CHK_PreventBackRotation"
        Me.CHK_PreventBackRotation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_PreventBackRotation.Size = New System.Drawing.Size(241, 19)
        Me.CHK_PreventBackRotation.TabIndex = 139
        Me.CHK_PreventBackRotation.Text = "Do Not Allow Backwards Rotation"
        Me.CHK_PreventBackRotation.UseVisualStyleBackColor = False
        '
        'FRM_CloseVelocity
        '
        Me.FRM_CloseVelocity.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_CloseVelocity.Controls.Add(Me.OPT_DeltaPressureType_Head)
        Me.FRM_CloseVelocity.Controls.Add(Me.OPT_DeltaPressureType_Pressure)
        Me.FRM_CloseVelocity.Controls.Add(Me.CMB_CloseVelocityUnits)
        Me.FRM_CloseVelocity.Controls.Add(Me.TXT_CloseVelocity)
        Me.FRM_CloseVelocity.Controls.Add(Me.TXT_DeltaPressure)
        Me.FRM_CloseVelocity.Controls.Add(Me.CMB_DeltaPressureUnits)
        Me.FRM_CloseVelocity.Controls.Add(Me.LBL_CloseVelocity)
        Me.FRM_CloseVelocity.Controls.Add(Me.LBL_DeltaPressure)
        Me.FRM_CloseVelocity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_CloseVelocity.Location = New System.Drawing.Point(12, 237)
        Me.FRM_CloseVelocity.Name = "FRM_CloseVelocity"
        Me.FRM_CloseVelocity.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_CloseVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_CloseVelocity.Size = New System.Drawing.Size(276, 124)
        Me.FRM_CloseVelocity.TabIndex = 123
        Me.FRM_CloseVelocity.TabStop = False
        '
        'OPT_DeltaPressureType_Head
        '
        Me.OPT_DeltaPressureType_Head.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DeltaPressureType_Head.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DeltaPressureType_Head.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DeltaPressureType_Head.Location = New System.Drawing.Point(17, 79)
        Me.OPT_DeltaPressureType_Head.Name = "OPT_DeltaPressureType_Head"
        Me.OPT_DeltaPressureType_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DeltaPressureType_Head.Size = New System.Drawing.Size(79, 17)
        Me.OPT_DeltaPressureType_Head.TabIndex = 129
        Me.OPT_DeltaPressureType_Head.TabStop = True
        Me.OPT_DeltaPressureType_Head.Tag = "0"
        Me.OPT_DeltaPressureType_Head.Text = "Hea&d"
        Me.OPT_DeltaPressureType_Head.UseVisualStyleBackColor = False
        '
        'OPT_DeltaPressureType_Pressure
        '
        Me.OPT_DeltaPressureType_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DeltaPressureType_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DeltaPressureType_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DeltaPressureType_Pressure.Location = New System.Drawing.Point(17, 97)
        Me.OPT_DeltaPressureType_Pressure.Name = "OPT_DeltaPressureType_Pressure"
        Me.OPT_DeltaPressureType_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DeltaPressureType_Pressure.Size = New System.Drawing.Size(79, 19)
        Me.OPT_DeltaPressureType_Pressure.TabIndex = 128
        Me.OPT_DeltaPressureType_Pressure.TabStop = True
        Me.OPT_DeltaPressureType_Pressure.Tag = "1"
        Me.OPT_DeltaPressureType_Pressure.Text = "Pressu&re"
        Me.OPT_DeltaPressureType_Pressure.UseVisualStyleBackColor = False
        '
        'CMB_CloseVelocityUnits
        '
        Me.CMB_CloseVelocityUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_CloseVelocityUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_CloseVelocityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_CloseVelocityUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_CloseVelocityUnits.Location = New System.Drawing.Point(175, 23)
        Me.CMB_CloseVelocityUnits.Name = "CMB_CloseVelocityUnits"
        Me.CMB_CloseVelocityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_CloseVelocityUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_CloseVelocityUnits.TabIndex = 127
        '
        'TXT_CloseVelocity
        '
        Me.TXT_CloseVelocity.AcceptsReturn = True
        Me.TXT_CloseVelocity.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_CloseVelocity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_CloseVelocity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_CloseVelocity.Location = New System.Drawing.Point(103, 23)
        Me.TXT_CloseVelocity.MaxLength = 0
        Me.TXT_CloseVelocity.Name = "TXT_CloseVelocity"
        Me.TXT_CloseVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_CloseVelocity.Size = New System.Drawing.Size(67, 20)
        Me.TXT_CloseVelocity.TabIndex = 126
        '
        'TXT_DeltaPressure
        '
        Me.TXT_DeltaPressure.AcceptsReturn = True
        Me.TXT_DeltaPressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DeltaPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DeltaPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DeltaPressure.Location = New System.Drawing.Point(103, 83)
        Me.TXT_DeltaPressure.MaxLength = 0
        Me.TXT_DeltaPressure.Name = "TXT_DeltaPressure"
        Me.TXT_DeltaPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DeltaPressure.Size = New System.Drawing.Size(67, 20)
        Me.TXT_DeltaPressure.TabIndex = 125
        '
        'CMB_DeltaPressureUnits
        '
        Me.CMB_DeltaPressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DeltaPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DeltaPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DeltaPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DeltaPressureUnits.Location = New System.Drawing.Point(175, 83)
        Me.CMB_DeltaPressureUnits.Name = "CMB_DeltaPressureUnits"
        Me.CMB_DeltaPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DeltaPressureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_DeltaPressureUnits.TabIndex = 124
        '
        'LBL_CloseVelocity
        '
        Me.LBL_CloseVelocity.BackColor = System.Drawing.Color.Transparent
        Me.LBL_CloseVelocity.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CloseVelocity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CloseVelocity.Location = New System.Drawing.Point(14, 21)
        Me.LBL_CloseVelocity.Name = "LBL_CloseVelocity"
        Me.LBL_CloseVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CloseVelocity.Size = New System.Drawing.Size(89, 29)
        Me.LBL_CloseVelocity.TabIndex = 131
        Me.LBL_CloseVelocity.Text = "For&ward Velocity to Close Valve:"
        '
        'LBL_DeltaPressure
        '
        Me.LBL_DeltaPressure.BackColor = System.Drawing.Color.Transparent
        Me.LBL_DeltaPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DeltaPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DeltaPressure.Location = New System.Drawing.Point(14, 62)
        Me.LBL_DeltaPressure.Name = "LBL_DeltaPressure"
        Me.LBL_DeltaPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DeltaPressure.Size = New System.Drawing.Size(235, 19)
        Me.LBL_DeltaPressure.TabIndex = 130
        Me.LBL_DeltaPressure.Text = "Delta Pressure/Head to Re-Open:"
        '
        'CHK_ImpellerRatio
        '
        Me.CHK_ImpellerRatio.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ImpellerRatio.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ImpellerRatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ImpellerRatio.Location = New System.Drawing.Point(20, 203)
        Me.CHK_ImpellerRatio.Name = "CHK_ImpellerRatio"
        Me.CHK_ImpellerRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ImpellerRatio.Size = New System.Drawing.Size(128, 20)
        Me.CHK_ImpellerRatio.TabIndex = 37
        Me.CHK_ImpellerRatio.Text = "Impeller Modifications"
        Me.CHK_ImpellerRatio.UseVisualStyleBackColor = False
        '
        'FRM_Type
        '
        Me.FRM_Type.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Type.Controls.Add(Me.OPT_Type_FixedCompressionRatio)
        Me.FRM_Type.Controls.Add(Me.FRM_Stagnation)
        Me.FRM_Type.Controls.Add(Me.BTN_PumpConfig)
        Me.FRM_Type.Controls.Add(Me.OPT_Type_PressureRiseFixed)
        Me.FRM_Type.Controls.Add(Me.OPT_Type_HeadRiseFixed)
        Me.FRM_Type.Controls.Add(Me.OPT_Type_PumpCurve)
        Me.FRM_Type.Controls.Add(Me.OPT_Type_VolumetricFlowFixed)
        Me.FRM_Type.Controls.Add(Me.OPT_Type_MassFlowFixed)
        Me.FRM_Type.Controls.Add(Me.CMB_PumpConfig_RPM)
        Me.FRM_Type.Controls.Add(Me.CMB_PumpConfig_Impeller)
        Me.FRM_Type.Controls.Add(Me.LBL_ConfigName)
        Me.FRM_Type.Controls.Add(Me.LBL_ConfigNameHeader)
        Me.FRM_Type.Controls.Add(Me.LBL_ImpellerDia)
        Me.FRM_Type.Controls.Add(Me.LBL_RPM)
        Me.FRM_Type.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Type.Location = New System.Drawing.Point(12, 8)
        Me.FRM_Type.Name = "FRM_Type"
        Me.FRM_Type.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Type.Size = New System.Drawing.Size(274, 231)
        Me.FRM_Type.TabIndex = 23
        Me.FRM_Type.TabStop = False
        Me.FRM_Type.Text = "Pump Model"
        '
        'OPT_Type_FixedCompressionRatio
        '
        Me.OPT_Type_FixedCompressionRatio.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_FixedCompressionRatio.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_FixedCompressionRatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_FixedCompressionRatio.Location = New System.Drawing.Point(157, 161)
        Me.OPT_Type_FixedCompressionRatio.Name = "OPT_Type_FixedCompressionRatio"
        Me.OPT_Type_FixedCompressionRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_FixedCompressionRatio.Size = New System.Drawing.Size(149, 18)
        Me.OPT_Type_FixedCompressionRatio.TabIndex = 121
        Me.OPT_Type_FixedCompressionRatio.TabStop = True
        Me.OPT_Type_FixedCompressionRatio.Tag = "5"
        Me.OPT_Type_FixedCompressionRatio.Text = "Fixed Compression Ratio"
        Me.OPT_Type_FixedCompressionRatio.UseVisualStyleBackColor = False
        Me.OPT_Type_FixedCompressionRatio.Visible = False
        '
        'FRM_Stagnation
        '
        Me.FRM_Stagnation.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Stagnation.Controls.Add(Me.OPT_Stagnation_Stagnation)
        Me.FRM_Stagnation.Controls.Add(Me.OPT_Stagnation_Static)
        Me.FRM_Stagnation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Stagnation.Location = New System.Drawing.Point(15, 185)
        Me.FRM_Stagnation.Name = "FRM_Stagnation"
        Me.FRM_Stagnation.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Stagnation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Stagnation.Size = New System.Drawing.Size(242, 41)
        Me.FRM_Stagnation.TabIndex = 120
        Me.FRM_Stagnation.TabStop = False
        Me.FRM_Stagnation.Text = "Added Pressure"
        '
        'OPT_Stagnation_Stagnation
        '
        Me.OPT_Stagnation_Stagnation.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Stagnation_Stagnation.Checked = True
        Me.OPT_Stagnation_Stagnation.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Stagnation_Stagnation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Stagnation_Stagnation.Location = New System.Drawing.Point(16, 17)
        Me.OPT_Stagnation_Stagnation.Name = "OPT_Stagnation_Stagnation"
        Me.OPT_Stagnation_Stagnation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Stagnation_Stagnation.Size = New System.Drawing.Size(99, 18)
        Me.OPT_Stagnation_Stagnation.TabIndex = 122
        Me.OPT_Stagnation_Stagnation.TabStop = True
        Me.OPT_Stagnation_Stagnation.Tag = "0"
        Me.OPT_Stagnation_Stagnation.Text = "Sta&gnation"
        Me.OPT_Stagnation_Stagnation.UseVisualStyleBackColor = False
        '
        'OPT_Stagnation_Static
        '
        Me.OPT_Stagnation_Static.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Stagnation_Static.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Stagnation_Static.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Stagnation_Static.Location = New System.Drawing.Point(122, 17)
        Me.OPT_Stagnation_Static.Name = "OPT_Stagnation_Static"
        Me.OPT_Stagnation_Static.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Stagnation_Static.Size = New System.Drawing.Size(79, 18)
        Me.OPT_Stagnation_Static.TabIndex = 121
        Me.OPT_Stagnation_Static.TabStop = True
        Me.OPT_Stagnation_Static.Tag = "1"
        Me.OPT_Stagnation_Static.Text = "Stat&ic"
        Me.OPT_Stagnation_Static.UseVisualStyleBackColor = False
        '
        'BTN_PumpConfig
        '
        Me.BTN_PumpConfig.AutoSize = True
        Me.BTN_PumpConfig.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_PumpConfig.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_PumpConfig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_PumpConfig.Location = New System.Drawing.Point(157, 13)
        Me.BTN_PumpConfig.MaximumSize = New System.Drawing.Size(108, 23)
        Me.BTN_PumpConfig.MinimumSize = New System.Drawing.Size(108, 23)
        Me.BTN_PumpConfig.Name = "BTN_PumpConfig"
        Me.BTN_PumpConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_PumpConfig.Size = New System.Drawing.Size(108, 23)
        Me.BTN_PumpConfig.TabIndex = 25
        Me.BTN_PumpConfig.Text = "E&nter Curve Data..."
        Me.BTN_PumpConfig.UseVisualStyleBackColor = False
        '
        'OPT_Type_PressureRiseFixed
        '
        Me.OPT_Type_PressureRiseFixed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_PressureRiseFixed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_PressureRiseFixed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_PressureRiseFixed.Location = New System.Drawing.Point(15, 167)
        Me.OPT_Type_PressureRiseFixed.Name = "OPT_Type_PressureRiseFixed"
        Me.OPT_Type_PressureRiseFixed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_PressureRiseFixed.Size = New System.Drawing.Size(214, 18)
        Me.OPT_Type_PressureRiseFixed.TabIndex = 35
        Me.OPT_Type_PressureRiseFixed.TabStop = True
        Me.OPT_Type_PressureRiseFixed.Tag = "4"
        Me.OPT_Type_PressureRiseFixed.Text = "Pressure Rise Fixed"
        Me.OPT_Type_PressureRiseFixed.UseVisualStyleBackColor = False
        '
        'OPT_Type_HeadRiseFixed
        '
        Me.OPT_Type_HeadRiseFixed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_HeadRiseFixed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_HeadRiseFixed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_HeadRiseFixed.Location = New System.Drawing.Point(15, 149)
        Me.OPT_Type_HeadRiseFixed.Name = "OPT_Type_HeadRiseFixed"
        Me.OPT_Type_HeadRiseFixed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_HeadRiseFixed.Size = New System.Drawing.Size(214, 18)
        Me.OPT_Type_HeadRiseFixed.TabIndex = 34
        Me.OPT_Type_HeadRiseFixed.TabStop = True
        Me.OPT_Type_HeadRiseFixed.Tag = "3"
        Me.OPT_Type_HeadRiseFixed.Text = "Head Rise Fixed"
        Me.OPT_Type_HeadRiseFixed.UseVisualStyleBackColor = False
        '
        'OPT_Type_PumpCurve
        '
        Me.OPT_Type_PumpCurve.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_PumpCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_PumpCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_PumpCurve.Location = New System.Drawing.Point(15, 19)
        Me.OPT_Type_PumpCurve.Name = "OPT_Type_PumpCurve"
        Me.OPT_Type_PumpCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_PumpCurve.Size = New System.Drawing.Size(134, 18)
        Me.OPT_Type_PumpCurve.TabIndex = 24
        Me.OPT_Type_PumpCurve.TabStop = True
        Me.OPT_Type_PumpCurve.Tag = "0"
        Me.OPT_Type_PumpCurve.Text = "P&ump Curve"
        Me.OPT_Type_PumpCurve.UseVisualStyleBackColor = False
        '
        'OPT_Type_VolumetricFlowFixed
        '
        Me.OPT_Type_VolumetricFlowFixed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_VolumetricFlowFixed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_VolumetricFlowFixed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_VolumetricFlowFixed.Location = New System.Drawing.Point(15, 111)
        Me.OPT_Type_VolumetricFlowFixed.Name = "OPT_Type_VolumetricFlowFixed"
        Me.OPT_Type_VolumetricFlowFixed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_VolumetricFlowFixed.Size = New System.Drawing.Size(211, 18)
        Me.OPT_Type_VolumetricFlowFixed.TabIndex = 32
        Me.OPT_Type_VolumetricFlowFixed.TabStop = True
        Me.OPT_Type_VolumetricFlowFixed.Tag = "1"
        Me.OPT_Type_VolumetricFlowFixed.Text = "Volumetric Flow Rate Fixed"
        Me.OPT_Type_VolumetricFlowFixed.UseVisualStyleBackColor = False
        '
        'OPT_Type_MassFlowFixed
        '
        Me.OPT_Type_MassFlowFixed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_MassFlowFixed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_MassFlowFixed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_MassFlowFixed.Location = New System.Drawing.Point(15, 130)
        Me.OPT_Type_MassFlowFixed.Name = "OPT_Type_MassFlowFixed"
        Me.OPT_Type_MassFlowFixed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_MassFlowFixed.Size = New System.Drawing.Size(214, 18)
        Me.OPT_Type_MassFlowFixed.TabIndex = 33
        Me.OPT_Type_MassFlowFixed.TabStop = True
        Me.OPT_Type_MassFlowFixed.Tag = "2"
        Me.OPT_Type_MassFlowFixed.Text = "Mass Flow Rate Fixed"
        Me.OPT_Type_MassFlowFixed.UseVisualStyleBackColor = False
        '
        'CMB_PumpConfig_RPM
        '
        Me.CMB_PumpConfig_RPM.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_PumpConfig_RPM.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_PumpConfig_RPM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PumpConfig_RPM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_PumpConfig_RPM.Location = New System.Drawing.Point(96, 41)
        Me.CMB_PumpConfig_RPM.Name = "CMB_PumpConfig_RPM"
        Me.CMB_PumpConfig_RPM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_PumpConfig_RPM.Size = New System.Drawing.Size(166, 21)
        Me.CMB_PumpConfig_RPM.TabIndex = 27
        Me.CMB_PumpConfig_RPM.Visible = False
        '
        'CMB_PumpConfig_Impeller
        '
        Me.CMB_PumpConfig_Impeller.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_PumpConfig_Impeller.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_PumpConfig_Impeller.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PumpConfig_Impeller.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_PumpConfig_Impeller.Location = New System.Drawing.Point(96, 65)
        Me.CMB_PumpConfig_Impeller.Name = "CMB_PumpConfig_Impeller"
        Me.CMB_PumpConfig_Impeller.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_PumpConfig_Impeller.Size = New System.Drawing.Size(166, 21)
        Me.CMB_PumpConfig_Impeller.TabIndex = 29
        Me.CMB_PumpConfig_Impeller.Visible = False
        '
        'LBL_ConfigName
        '
        Me.LBL_ConfigName.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ConfigName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_ConfigName.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConfigName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConfigName.Location = New System.Drawing.Point(96, 90)
        Me.LBL_ConfigName.Name = "LBL_ConfigName"
        Me.LBL_ConfigName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConfigName.Size = New System.Drawing.Size(166, 18)
        Me.LBL_ConfigName.TabIndex = 31
        Me.LBL_ConfigName.Text = "Configuration Name"
        Me.LBL_ConfigName.Visible = False
        '
        'LBL_ConfigNameHeader
        '
        Me.LBL_ConfigNameHeader.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ConfigNameHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConfigNameHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConfigNameHeader.Location = New System.Drawing.Point(35, 92)
        Me.LBL_ConfigNameHeader.Name = "LBL_ConfigNameHeader"
        Me.LBL_ConfigNameHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConfigNameHeader.Size = New System.Drawing.Size(68, 16)
        Me.LBL_ConfigNameHeader.TabIndex = 30
        Me.LBL_ConfigNameHeader.Text = "Description:"
        Me.LBL_ConfigNameHeader.Visible = False
        '
        'LBL_ImpellerDia
        '
        Me.LBL_ImpellerDia.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ImpellerDia.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ImpellerDia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ImpellerDia.Location = New System.Drawing.Point(35, 68)
        Me.LBL_ImpellerDia.Name = "LBL_ImpellerDia"
        Me.LBL_ImpellerDia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ImpellerDia.Size = New System.Drawing.Size(55, 18)
        Me.LBL_ImpellerDia.TabIndex = 28
        Me.LBL_ImpellerDia.Text = "&Impeller:"
        Me.LBL_ImpellerDia.Visible = False
        '
        'LBL_RPM
        '
        Me.LBL_RPM.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_RPM.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RPM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RPM.Location = New System.Drawing.Point(35, 45)
        Me.LBL_RPM.Name = "LBL_RPM"
        Me.LBL_RPM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RPM.Size = New System.Drawing.Size(38, 13)
        Me.LBL_RPM.TabIndex = 26
        Me.LBL_RPM.Text = "&RPM:"
        Me.LBL_RPM.Visible = False
        '
        'TAB_Curve
        '
        Me.TAB_Curve.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_PumpGraph)
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_NPSHRGraph)
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_EfficiencyGraph)
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_ParametersAndConstants)
        Me.TAB_Curve.Location = New System.Drawing.Point(305, 14)
        Me.TAB_Curve.Name = "TAB_Curve"
        Me.TAB_Curve.Size = New System.Drawing.Size(456, 245)
        Me.TAB_Curve.TabIndex = 54
        Me.TAB_Curve.TabsSpacing = 0
        Me.TAB_Curve.TabStyle = CType(2, C1.Win.C1Command.TabStyleEnum)
        Me.TAB_Curve.VisualStyle = CType(12, C1.Win.C1Command.VisualStyle)
        Me.TAB_Curve.VisualStyleBase = CType(12, C1.Win.C1Command.VisualStyle)
        '
        'TAB_Curve_PumpGraph
        '
        Me.TAB_Curve_PumpGraph.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_PumpGraph.Controls.Add(Me.GRA_Curve)
        Me.TAB_Curve_PumpGraph.Controls.Add(Me.LBL_MaxAxis_Pump)
        Me.TAB_Curve_PumpGraph.Controls.Add(Me.BTN_UpdateGraph_Pump)
        Me.TAB_Curve_PumpGraph.Controls.Add(Me.TXT_MaxAxisValue_Pump)
        Me.TAB_Curve_PumpGraph.Location = New System.Drawing.Point(2, 2)
        Me.TAB_Curve_PumpGraph.Name = "TAB_Curve_PumpGraph"
        Me.TAB_Curve_PumpGraph.Size = New System.Drawing.Size(452, 218)
        Me.TAB_Curve_PumpGraph.TabIndex = 0
        Me.TAB_Curve_PumpGraph.Text = "Pump  Graph"
        '
        'GRA_Curve
        '
        Me.GRA_Curve.BackColor = System.Drawing.SystemColors.Window
        Me.GRA_Curve.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GRA_Curve.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GRA_Curve.Location = New System.Drawing.Point(14, 33)
        Me.GRA_Curve.Name = "GRA_Curve"
        Me.GRA_Curve.PropBag = resources.GetString("GRA_Curve.PropBag")
        Me.GRA_Curve.Size = New System.Drawing.Size(425, 179)
        Me.GRA_Curve.TabIndex = 58
        '
        'LBL_MaxAxis_Pump
        '
        Me.LBL_MaxAxis_Pump.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MaxAxis_Pump.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxAxis_Pump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxAxis_Pump.Location = New System.Drawing.Point(20, 6)
        Me.LBL_MaxAxis_Pump.Name = "LBL_MaxAxis_Pump"
        Me.LBL_MaxAxis_Pump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxAxis_Pump.Size = New System.Drawing.Size(101, 13)
        Me.LBL_MaxAxis_Pump.TabIndex = 55
        Me.LBL_MaxAxis_Pump.Text = "Max X-Axis Value:"
        Me.LBL_MaxAxis_Pump.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BTN_UpdateGraph_Pump
        '
        Me.BTN_UpdateGraph_Pump.AutoSize = True
        Me.BTN_UpdateGraph_Pump.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UpdateGraph_Pump.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UpdateGraph_Pump.Enabled = False
        Me.BTN_UpdateGraph_Pump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UpdateGraph_Pump.Location = New System.Drawing.Point(196, 5)
        Me.BTN_UpdateGraph_Pump.Name = "BTN_UpdateGraph_Pump"
        Me.BTN_UpdateGraph_Pump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UpdateGraph_Pump.Size = New System.Drawing.Size(111, 23)
        Me.BTN_UpdateGraph_Pump.TabIndex = 57
        Me.BTN_UpdateGraph_Pump.Text = "Update &Graph"
        Me.BTN_UpdateGraph_Pump.UseVisualStyleBackColor = False
        '
        'TXT_MaxAxisValue_Pump
        '
        Me.TXT_MaxAxisValue_Pump.AcceptsReturn = True
        Me.TXT_MaxAxisValue_Pump.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxAxisValue_Pump.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxAxisValue_Pump.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxAxisValue_Pump.Location = New System.Drawing.Point(127, 5)
        Me.TXT_MaxAxisValue_Pump.MaxLength = 0
        Me.TXT_MaxAxisValue_Pump.Name = "TXT_MaxAxisValue_Pump"
        Me.TXT_MaxAxisValue_Pump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxAxisValue_Pump.Size = New System.Drawing.Size(61, 20)
        Me.TXT_MaxAxisValue_Pump.TabIndex = 56
        '
        'TAB_Curve_NPSHRGraph
        '
        Me.TAB_Curve_NPSHRGraph.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_NPSHRGraph.Controls.Add(Me.GRA_NPSHR)
        Me.TAB_Curve_NPSHRGraph.Controls.Add(Me.LBL_MaxAxis_NPSHR)
        Me.TAB_Curve_NPSHRGraph.Controls.Add(Me.TXT_MaxAxisValue_NPSHR)
        Me.TAB_Curve_NPSHRGraph.Controls.Add(Me.BTN_UpdateGraph_NPSHR)
        Me.TAB_Curve_NPSHRGraph.Location = New System.Drawing.Point(2, 2)
        Me.TAB_Curve_NPSHRGraph.Name = "TAB_Curve_NPSHRGraph"
        Me.TAB_Curve_NPSHRGraph.Size = New System.Drawing.Size(452, 218)
        Me.TAB_Curve_NPSHRGraph.TabIndex = 1
        Me.TAB_Curve_NPSHRGraph.Text = "NPSHR Graph"
        '
        'GRA_NPSHR
        '
        Me.GRA_NPSHR.BackColor = System.Drawing.SystemColors.Window
        Me.GRA_NPSHR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GRA_NPSHR.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GRA_NPSHR.Location = New System.Drawing.Point(14, 33)
        Me.GRA_NPSHR.Name = "GRA_NPSHR"
        Me.GRA_NPSHR.PropBag = resources.GetString("GRA_NPSHR.PropBag")
        Me.GRA_NPSHR.Size = New System.Drawing.Size(425, 179)
        Me.GRA_NPSHR.TabIndex = 62
        '
        'LBL_MaxAxis_NPSHR
        '
        Me.LBL_MaxAxis_NPSHR.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MaxAxis_NPSHR.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxAxis_NPSHR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxAxis_NPSHR.Location = New System.Drawing.Point(20, 6)
        Me.LBL_MaxAxis_NPSHR.Name = "LBL_MaxAxis_NPSHR"
        Me.LBL_MaxAxis_NPSHR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxAxis_NPSHR.Size = New System.Drawing.Size(101, 13)
        Me.LBL_MaxAxis_NPSHR.TabIndex = 59
        Me.LBL_MaxAxis_NPSHR.Text = "Max X-Axis Value:"
        Me.LBL_MaxAxis_NPSHR.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TXT_MaxAxisValue_NPSHR
        '
        Me.TXT_MaxAxisValue_NPSHR.AcceptsReturn = True
        Me.TXT_MaxAxisValue_NPSHR.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxAxisValue_NPSHR.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxAxisValue_NPSHR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxAxisValue_NPSHR.Location = New System.Drawing.Point(127, 5)
        Me.TXT_MaxAxisValue_NPSHR.MaxLength = 0
        Me.TXT_MaxAxisValue_NPSHR.Name = "TXT_MaxAxisValue_NPSHR"
        Me.TXT_MaxAxisValue_NPSHR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxAxisValue_NPSHR.Size = New System.Drawing.Size(61, 20)
        Me.TXT_MaxAxisValue_NPSHR.TabIndex = 60
        '
        'BTN_UpdateGraph_NPSHR
        '
        Me.BTN_UpdateGraph_NPSHR.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UpdateGraph_NPSHR.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UpdateGraph_NPSHR.Enabled = False
        Me.BTN_UpdateGraph_NPSHR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UpdateGraph_NPSHR.Location = New System.Drawing.Point(196, 5)
        Me.BTN_UpdateGraph_NPSHR.Name = "BTN_UpdateGraph_NPSHR"
        Me.BTN_UpdateGraph_NPSHR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UpdateGraph_NPSHR.Size = New System.Drawing.Size(110, 23)
        Me.BTN_UpdateGraph_NPSHR.TabIndex = 61
        Me.BTN_UpdateGraph_NPSHR.Text = "Update Graph"
        Me.BTN_UpdateGraph_NPSHR.UseVisualStyleBackColor = False
        '
        'TAB_Curve_EfficiencyGraph
        '
        Me.TAB_Curve_EfficiencyGraph.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_EfficiencyGraph.Controls.Add(Me.GRA_Efficiency)
        Me.TAB_Curve_EfficiencyGraph.Controls.Add(Me.LBL_MaxAxis_Efficiency)
        Me.TAB_Curve_EfficiencyGraph.Controls.Add(Me.TXT_MaxAxisValue_Efficiency)
        Me.TAB_Curve_EfficiencyGraph.Controls.Add(Me.BTN_UpdateGraph_Efficiency)
        Me.TAB_Curve_EfficiencyGraph.Location = New System.Drawing.Point(2, 2)
        Me.TAB_Curve_EfficiencyGraph.Name = "TAB_Curve_EfficiencyGraph"
        Me.TAB_Curve_EfficiencyGraph.Size = New System.Drawing.Size(452, 218)
        Me.TAB_Curve_EfficiencyGraph.TabIndex = 2
        Me.TAB_Curve_EfficiencyGraph.Text = "Efficiency  Graph"
        '
        'GRA_Efficiency
        '
        Me.GRA_Efficiency.BackColor = System.Drawing.SystemColors.Window
        Me.GRA_Efficiency.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GRA_Efficiency.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GRA_Efficiency.Location = New System.Drawing.Point(14, 33)
        Me.GRA_Efficiency.Name = "GRA_Efficiency"
        Me.GRA_Efficiency.PropBag = resources.GetString("GRA_Efficiency.PropBag")
        Me.GRA_Efficiency.Size = New System.Drawing.Size(425, 179)
        Me.GRA_Efficiency.TabIndex = 66
        '
        'LBL_MaxAxis_Efficiency
        '
        Me.LBL_MaxAxis_Efficiency.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MaxAxis_Efficiency.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxAxis_Efficiency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxAxis_Efficiency.Location = New System.Drawing.Point(20, 6)
        Me.LBL_MaxAxis_Efficiency.Name = "LBL_MaxAxis_Efficiency"
        Me.LBL_MaxAxis_Efficiency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxAxis_Efficiency.Size = New System.Drawing.Size(101, 13)
        Me.LBL_MaxAxis_Efficiency.TabIndex = 63
        Me.LBL_MaxAxis_Efficiency.Text = "Max X-Axis Value:"
        Me.LBL_MaxAxis_Efficiency.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TXT_MaxAxisValue_Efficiency
        '
        Me.TXT_MaxAxisValue_Efficiency.AcceptsReturn = True
        Me.TXT_MaxAxisValue_Efficiency.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxAxisValue_Efficiency.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxAxisValue_Efficiency.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxAxisValue_Efficiency.Location = New System.Drawing.Point(127, 5)
        Me.TXT_MaxAxisValue_Efficiency.MaxLength = 0
        Me.TXT_MaxAxisValue_Efficiency.Name = "TXT_MaxAxisValue_Efficiency"
        Me.TXT_MaxAxisValue_Efficiency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxAxisValue_Efficiency.Size = New System.Drawing.Size(61, 20)
        Me.TXT_MaxAxisValue_Efficiency.TabIndex = 64
        '
        'BTN_UpdateGraph_Efficiency
        '
        Me.BTN_UpdateGraph_Efficiency.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UpdateGraph_Efficiency.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UpdateGraph_Efficiency.Enabled = False
        Me.BTN_UpdateGraph_Efficiency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UpdateGraph_Efficiency.Location = New System.Drawing.Point(196, 5)
        Me.BTN_UpdateGraph_Efficiency.Name = "BTN_UpdateGraph_Efficiency"
        Me.BTN_UpdateGraph_Efficiency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UpdateGraph_Efficiency.Size = New System.Drawing.Size(110, 23)
        Me.BTN_UpdateGraph_Efficiency.TabIndex = 65
        Me.BTN_UpdateGraph_Efficiency.Text = "Update Graph"
        Me.BTN_UpdateGraph_Efficiency.UseVisualStyleBackColor = False
        '
        'TAB_Curve_ParametersAndConstants
        '
        Me.TAB_Curve_ParametersAndConstants.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_ParametersAndConstants.Controls.Add(Me.LBL_AffinityExponent)
        Me.TAB_Curve_ParametersAndConstants.Controls.Add(Me.LBL_EndofCurve)
        Me.TAB_Curve_ParametersAndConstants.Controls.Add(Me.IMG_Equation)
        Me.TAB_Curve_ParametersAndConstants.Controls.Add(Me.GRD_Constants)
        Me.TAB_Curve_ParametersAndConstants.Location = New System.Drawing.Point(2, 2)
        Me.TAB_Curve_ParametersAndConstants.Name = "TAB_Curve_ParametersAndConstants"
        Me.TAB_Curve_ParametersAndConstants.Size = New System.Drawing.Size(452, 218)
        Me.TAB_Curve_ParametersAndConstants.TabIndex = 3
        Me.TAB_Curve_ParametersAndConstants.Text = "Parameters and Constants"
        '
        'LBL_AffinityExponent
        '
        Me.LBL_AffinityExponent.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_AffinityExponent.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AffinityExponent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AffinityExponent.Location = New System.Drawing.Point(284, 119)
        Me.LBL_AffinityExponent.Name = "LBL_AffinityExponent"
        Me.LBL_AffinityExponent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AffinityExponent.Size = New System.Drawing.Size(97, 45)
        Me.LBL_AffinityExponent.TabIndex = 69
        Me.LBL_AffinityExponent.Text = "Affinity Exponent:"
        '
        'LBL_EndofCurve
        '
        Me.LBL_EndofCurve.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_EndofCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EndofCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EndofCurve.Location = New System.Drawing.Point(284, 62)
        Me.LBL_EndofCurve.Name = "LBL_EndofCurve"
        Me.LBL_EndofCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EndofCurve.Size = New System.Drawing.Size(97, 41)
        Me.LBL_EndofCurve.TabIndex = 68
        Me.LBL_EndofCurve.Text = "End of Curve:"
        '
        'IMG_Equation
        '
        Me.IMG_Equation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Equation.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Equation.Location = New System.Drawing.Point(15, 7)
        Me.IMG_Equation.Name = "IMG_Equation"
        Me.IMG_Equation.Size = New System.Drawing.Size(263, 23)
        Me.IMG_Equation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.IMG_Equation.TabIndex = 70
        Me.IMG_Equation.TabStop = False
        '
        'GRD_Constants
        '
        Me.GRD_Constants.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.None
        Me.GRD_Constants.Cols = 2
        Me.GRD_Constants.ColumnInfo = "2,1,0,0,0,95,Columns:"
        Me.GRD_Constants.ExtendLastCol = True
        Me.GRD_Constants.FixedRows = 0
        Me.GRD_Constants.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_Constants.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_Constants.Location = New System.Drawing.Point(15, 38)
        Me.GRD_Constants.Name = "GRD_Constants"
        Me.GRD_Constants.NodeClosedPicture = Nothing
        Me.GRD_Constants.NodeOpenPicture = Nothing
        Me.GRD_Constants.OutlineCol = -1
        Me.GRD_Constants.ShowButtons = CType(2, C1.Win.C1FlexGrid.ShowButtonsEnum)
        Me.GRD_Constants.ShowSortPosition = CType(0, C1.Win.C1FlexGrid.ShowSortPositionEnum)
        Me.GRD_Constants.Size = New System.Drawing.Size(263, 174)
        Me.GRD_Constants.TabIndex = 67
        Me.GRD_Constants.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_CompressionThermodynamics
        '
        Me.FRM_CompressionThermodynamics.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_CompressionThermodynamics.Controls.Add(Me.TXT_PolytropicConstant)
        Me.FRM_CompressionThermodynamics.Controls.Add(Me.OPT_Thermal_Polytropic)
        Me.FRM_CompressionThermodynamics.Controls.Add(Me.OPT_Thermal_Adiabatic)
        Me.FRM_CompressionThermodynamics.Controls.Add(Me.OPT_Thermal_FromEfficiencyData)
        Me.FRM_CompressionThermodynamics.Controls.Add(Me.LBL_PolytropicConstant)
        Me.FRM_CompressionThermodynamics.Controls.Add(Me.LBL_ThermalComment)
        Me.FRM_CompressionThermodynamics.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_CompressionThermodynamics.Location = New System.Drawing.Point(12, 242)
        Me.FRM_CompressionThermodynamics.Name = "FRM_CompressionThermodynamics"
        Me.FRM_CompressionThermodynamics.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_CompressionThermodynamics.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_CompressionThermodynamics.Size = New System.Drawing.Size(274, 110)
        Me.FRM_CompressionThermodynamics.TabIndex = 108
        Me.FRM_CompressionThermodynamics.TabStop = False
        Me.FRM_CompressionThermodynamics.Text = "Compression Process Thermodynamics"
        '
        'TXT_PolytropicConstant
        '
        Me.TXT_PolytropicConstant.AcceptsReturn = True
        Me.TXT_PolytropicConstant.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PolytropicConstant.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PolytropicConstant.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PolytropicConstant.Location = New System.Drawing.Point(153, 37)
        Me.TXT_PolytropicConstant.MaxLength = 0
        Me.TXT_PolytropicConstant.Name = "TXT_PolytropicConstant"
        Me.TXT_PolytropicConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
    End Sub

End Class
