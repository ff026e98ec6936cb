Partial Class ReliefValveForm
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponentPart2()
		'
		'OPT_CloseType_Never
		'
		Me.OPT_CloseType_Never.Name = "OPT_CloseType_Never"
		Me.OPT_CloseType_Never.Size = new System.Drawing.Size(54, 17)
		Me.OPT_CloseType_Never.TabIndex = 8
		Me.OPT_CloseType_Never.TabStop = true
		Me.OPT_CloseType_Never.Tag = "3"
		Me.OPT_CloseType_Never.Text = "Never"
		Me.OPT_CloseType_Never.UseVisualStyleBackColor = true
		'
		'OPT_CloseType_Time
		'
		Me.OPT_CloseType_Time.AutoSize = true
		Me.OPT_CloseType_Time.Location = new System.Drawing.Point(11, 37)
		Me.OPT_CloseType_Time.Name = "OPT_CloseType_Time"
		Me.OPT_CloseType_Time.Size = new System.Drawing.Size(48, 17)
		Me.OPT_CloseType_Time.TabIndex = 7
		Me.OPT_CloseType_Time.TabStop = true
		Me.OPT_CloseType_Time.Tag = "1"
		Me.OPT_CloseType_Time.Text = "Time"
		Me.OPT_CloseType_Time.UseVisualStyleBackColor = true
		'
		'OPT_CloseType_Snap
		'
		Me.OPT_CloseType_Snap.AutoSize = true
		Me.OPT_CloseType_Snap.Location = new System.Drawing.Point(11, 18)
		Me.OPT_CloseType_Snap.Name = "OPT_CloseType_Snap"
		Me.OPT_CloseType_Snap.Size = new System.Drawing.Size(57, 17)
		Me.OPT_CloseType_Snap.TabIndex = 5
		Me.OPT_CloseType_Snap.TabStop = true
		Me.OPT_CloseType_Snap.Tag = "0"
		Me.OPT_CloseType_Snap.Text = "Instant"
		Me.OPT_CloseType_Snap.UseVisualStyleBackColor = true
		'
		'OPT_CloseType_Pressure
		'
		Me.OPT_CloseType_Pressure.AutoSize = true
		Me.OPT_CloseType_Pressure.Location = new System.Drawing.Point(11, 56)
		Me.OPT_CloseType_Pressure.Name = "OPT_CloseType_Pressure"
		Me.OPT_CloseType_Pressure.Size = new System.Drawing.Size(66, 17)
		Me.OPT_CloseType_Pressure.TabIndex = 6
		Me.OPT_CloseType_Pressure.TabStop = true
		Me.OPT_CloseType_Pressure.Tag = "2"
		Me.OPT_CloseType_Pressure.Text = "Pressure"
		Me.OPT_CloseType_Pressure.UseVisualStyleBackColor = true
		'
		'LBL_InlineExit
		'
		Me.LBL_InlineExit.AutoSize = true
		Me.LBL_InlineExit.Location = new System.Drawing.Point(170, 74)
		Me.LBL_InlineExit.Name = "LBL_InlineExit"
		Me.LBL_InlineExit.Size = new System.Drawing.Size(52, 13)
		Me.LBL_InlineExit.TabIndex = 26
		Me.LBL_InlineExit.Text = "Inline Exit"
		'
		'LBL_Exit
		'
		Me.LBL_Exit.AutoSize = true
		Me.LBL_Exit.Location = new System.Drawing.Point(107, 74)
		Me.LBL_Exit.Name = "LBL_Exit"
		Me.LBL_Exit.Size = new System.Drawing.Size(24, 13)
		Me.LBL_Exit.TabIndex = 25
		Me.LBL_Exit.Text = "Exit"
		'
		'LBL_Internal
		'
		Me.LBL_Internal.AutoSize = true
		Me.LBL_Internal.Location = new System.Drawing.Point(25, 74)
		Me.LBL_Internal.Name = "LBL_Internal"
		Me.LBL_Internal.Size = new System.Drawing.Size(42, 13)
		Me.LBL_Internal.TabIndex = 24
		Me.LBL_Internal.Text = "Internal"
		'
		'OPT_ValveType_InlineExit
		'
		Me.OPT_ValveType_InlineExit.Appearance = System.Windows.Forms.Appearance.Button
		Me.OPT_ValveType_InlineExit.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ValveType_InlineExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ValveType_InlineExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ValveType_InlineExit.Location = new System.Drawing.Point(167, 13)
		Me.OPT_ValveType_InlineExit.Name = "OPT_ValveType_InlineExit"
		Me.OPT_ValveType_InlineExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ValveType_InlineExit.Size = new System.Drawing.Size(60, 60)
		Me.OPT_ValveType_InlineExit.TabIndex = 23
		Me.OPT_ValveType_InlineExit.TabStop = true
		Me.OPT_ValveType_InlineExit.Tag = "3"
		Me.OPT_ValveType_InlineExit.UseVisualStyleBackColor = false
		'
		'OPT_ValveType_Internal
		'
		Me.OPT_ValveType_Internal.Appearance = System.Windows.Forms.Appearance.Button
		Me.OPT_ValveType_Internal.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ValveType_Internal.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ValveType_Internal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ValveType_Internal.Location = new System.Drawing.Point(15, 13)
		Me.OPT_ValveType_Internal.Name = "OPT_ValveType_Internal"
		Me.OPT_ValveType_Internal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ValveType_Internal.Size = new System.Drawing.Size(60, 60)
		Me.OPT_ValveType_Internal.TabIndex = 21
		Me.OPT_ValveType_Internal.TabStop = true
		Me.OPT_ValveType_Internal.Tag = "1"
		Me.OPT_ValveType_Internal.UseVisualStyleBackColor = false
		'
		'OPT_ValveType_Exit
		'
		Me.OPT_ValveType_Exit.Appearance = System.Windows.Forms.Appearance.Button
		Me.OPT_ValveType_Exit.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ValveType_Exit.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ValveType_Exit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ValveType_Exit.Location = new System.Drawing.Point(90, 13)
		Me.OPT_ValveType_Exit.Name = "OPT_ValveType_Exit"
		Me.OPT_ValveType_Exit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ValveType_Exit.Size = new System.Drawing.Size(60, 60)
		Me.OPT_ValveType_Exit.TabIndex = 22
		Me.OPT_ValveType_Exit.TabStop = true
		Me.OPT_ValveType_Exit.Tag = "2"
		Me.OPT_ValveType_Exit.UseVisualStyleBackColor = false
		'
		'FRM_ValveSetpoints
		'
		Me.FRM_ValveSetpoints.Controls.Add(Me.CHK_RemoteSensing)
		Me.FRM_ValveSetpoints.Controls.Add(Me.LBL_PressureControlType)
		Me.FRM_ValveSetpoints.Controls.Add(Me.FRM_ExitPressure)
		Me.FRM_ValveSetpoints.Controls.Add(Me.FRM_Pressure)
		Me.FRM_ValveSetpoints.Controls.Add(Me.OPT_PressureControlType_Pressure)
		Me.FRM_ValveSetpoints.Controls.Add(Me.OPT_PressureControlType_Head)
		Me.FRM_ValveSetpoints.Controls.Add(Me.FRM_RemoteSensing)
		Me.FRM_ValveSetpoints.Location = new System.Drawing.Point(15, 256)
		Me.FRM_ValveSetpoints.Name = "FRM_ValveSetpoints"
		Me.FRM_ValveSetpoints.Size = new System.Drawing.Size(648, 214)
		Me.FRM_ValveSetpoints.TabIndex = 32
		Me.FRM_ValveSetpoints.TabStop = false
		Me.FRM_ValveSetpoints.Text = "Valve Setpoints"
		'
		'CHK_RemoteSensing
		'
		Me.CHK_RemoteSensing.AutoSize = true
		Me.CHK_RemoteSensing.Location = new System.Drawing.Point(369, 37)
		Me.CHK_RemoteSensing.Name = "CHK_RemoteSensing"
		Me.CHK_RemoteSensing.Size = new System.Drawing.Size(104, 17)
		Me.CHK_RemoteSensing.TabIndex = 111
		Me.CHK_RemoteSensing.Text = "Remote Sensing"
		Me.CHK_RemoteSensing.UseVisualStyleBackColor = true
		'
		'LBL_PressureControlType
		'
		Me.LBL_PressureControlType.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_PressureControlType.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_PressureControlType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_PressureControlType.Location = new System.Drawing.Point(11, 21)
		Me.LBL_PressureControlType.Name = "LBL_PressureControlType"
		Me.LBL_PressureControlType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_PressureControlType.Size = new System.Drawing.Size(80, 14)
		Me.LBL_PressureControlType.TabIndex = 99
		Me.LBL_PressureControlType.Text = "Pressure Type:"
		'
		'FRM_ExitPressure
		'
		Me.FRM_ExitPressure.Controls.Add(Me.TXT_BackPressure)
		Me.FRM_ExitPressure.Controls.Add(Me.CMB_BackPressureUnits)
		Me.FRM_ExitPressure.Controls.Add(Me.LBL_BackPressure)
		Me.FRM_ExitPressure.Location = new System.Drawing.Point(11, 38)
		Me.FRM_ExitPressure.Name = "FRM_ExitPressure"
		Me.FRM_ExitPressure.Size = new System.Drawing.Size(334, 38)
		Me.FRM_ExitPressure.TabIndex = 98
		Me.FRM_ExitPressure.TabStop = false
		'
		'TXT_BackPressure
		'
		Me.TXT_BackPressure.AcceptsReturn = true
		Me.TXT_BackPressure.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_BackPressure.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_BackPressure.Enabled = false
		Me.TXT_BackPressure.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_BackPressure.Location = new System.Drawing.Point(87, 12)
		Me.TXT_BackPressure.MaxLength = 0
		Me.TXT_BackPressure.Name = "TXT_BackPressure"
		Me.TXT_BackPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_BackPressure.Size = new System.Drawing.Size(67, 20)
		Me.TXT_BackPressure.TabIndex = 87
		'
		'LBL_BackPressure
		'
		Me.LBL_BackPressure.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_BackPressure.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_BackPressure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_BackPressure.Location = new System.Drawing.Point(10, 16)
		Me.LBL_BackPressure.Name = "LBL_BackPressure"
		Me.LBL_BackPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_BackPressure.Size = new System.Drawing.Size(113, 13)
		Me.LBL_BackPressure.TabIndex = 89
		Me.LBL_BackPressure.Text = "Exit Press&ure:"
		'
		'FRM_Pressure
		'
		Me.FRM_Pressure.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Pressure.Controls.Add(Me.CHK_ConstantBackpressure)
		Me.FRM_Pressure.Controls.Add(Me.FRM_CrackingPressures)
		Me.FRM_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Pressure.Location = new System.Drawing.Point(11, 75)
		Me.FRM_Pressure.Name = "FRM_Pressure"
		Me.FRM_Pressure.Padding = new System.Windows.Forms.Padding(0)
		Me.FRM_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Pressure.Size = new System.Drawing.Size(334, 127)
		Me.FRM_Pressure.TabIndex = 31
		Me.FRM_Pressure.TabStop = false
		'
		'CHK_ConstantBackpressure
		'
		Me.CHK_ConstantBackpressure.AutoSize = true
		Me.CHK_ConstantBackpressure.Location = new System.Drawing.Point(10, 13)
		Me.CHK_ConstantBackpressure.Name = "CHK_ConstantBackpressure"
		Me.CHK_ConstantBackpressure.Size = new System.Drawing.Size(190, 17)
		Me.CHK_ConstantBackpressure.TabIndex = 5
		Me.CHK_ConstantBackpressure.Text = "Constant Backpressure (Balanced)"
		Me.CHK_ConstantBackpressure.UseVisualStyleBackColor = true
		'
		'FRM_CrackingPressures
		'
		Me.FRM_CrackingPressures.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_CrackingPressures.Controls.Add(Me.PIC_Overpressure)
		Me.FRM_CrackingPressures.Controls.Add(Me.PIC_SetPressure)
		Me.FRM_CrackingPressures.Controls.Add(Me.PIC_Blowdown)
		Me.FRM_CrackingPressures.Controls.Add(Me.CMB_PressureUnits)
		Me.FRM_CrackingPressures.Controls.Add(Me.TXT_Pressure)
		Me.FRM_CrackingPressures.Controls.Add(Me.LBL_OverPressure)
		Me.FRM_CrackingPressures.Controls.Add(Me.TXT_Overpressure)
		Me.FRM_CrackingPressures.Controls.Add(Me.LBL_PressureControl)
		Me.FRM_CrackingPressures.Controls.Add(Me.CMB_OverpressureUnits)
		Me.FRM_CrackingPressures.Controls.Add(Me.TXT_BlowdownPressure)
		Me.FRM_CrackingPressures.Controls.Add(Me.LBL_BlowdownPressure)
		Me.FRM_CrackingPressures.Controls.Add(Me.CMB_BlowdownPressureUnits)
		Me.FRM_CrackingPressures.Cursor = System.Windows.Forms.Cursors.Default
		Me.FRM_CrackingPressures.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_CrackingPressures.Location = new System.Drawing.Point(3, 34)
		Me.FRM_CrackingPressures.Name = "FRM_CrackingPressures"
		Me.FRM_CrackingPressures.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_CrackingPressures.Size = new System.Drawing.Size(328, 86)
		Me.FRM_CrackingPressures.TabIndex = 83
		Me.FRM_CrackingPressures.Text = "Frame1"
		'
		'PIC_Overpressure
		'
		Me.PIC_Overpressure.BackColor = System.Drawing.Color.Red
		Me.PIC_Overpressure.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PIC_Overpressure.Location = new System.Drawing.Point(9, 9)
		Me.PIC_Overpressure.Name = "PIC_Overpressure"
		Me.PIC_Overpressure.Size = new System.Drawing.Size(15, 15)
		Me.PIC_Overpressure.TabIndex = 114
		Me.PIC_Overpressure.TabStop = false
		'
		'PIC_SetPressure
		'
		Me.PIC_SetPressure.BackColor = System.Drawing.Color.Green
		Me.PIC_SetPressure.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PIC_SetPressure.Location = new System.Drawing.Point(9, 35)
		Me.PIC_SetPressure.Name = "PIC_SetPressure"
		Me.PIC_SetPressure.Size = new System.Drawing.Size(15, 15)
		Me.PIC_SetPressure.TabIndex = 113
		Me.PIC_SetPressure.TabStop = false
		'
		'PIC_Blowdown
		'
		Me.PIC_Blowdown.BackColor = System.Drawing.Color.Blue
		Me.PIC_Blowdown.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PIC_Blowdown.Location = new System.Drawing.Point(9, 61)
		Me.PIC_Blowdown.Name = "PIC_Blowdown"
		Me.PIC_Blowdown.Size = new System.Drawing.Size(15, 15)
		Me.PIC_Blowdown.TabIndex = 112
		Me.PIC_Blowdown.TabStop = false
		'
		'TXT_Pressure
		'
		Me.TXT_Pressure.AcceptsReturn = true
		Me.TXT_Pressure.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Pressure.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Pressure.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Pressure.Location = new System.Drawing.Point(152, 33)
		Me.TXT_Pressure.MaxLength = 0
		Me.TXT_Pressure.Name = "TXT_Pressure"
		Me.TXT_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Pressure.Size = new System.Drawing.Size(67, 20)
		Me.TXT_Pressure.TabIndex = 84
		'
		'LBL_OverPressure
		'
		Me.LBL_OverPressure.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_OverPressure.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_OverPressure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_OverPressure.Location = new System.Drawing.Point(26, 9)
		Me.LBL_OverPressure.Name = "LBL_OverPressure"
		Me.LBL_OverPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_OverPressure.Size = new System.Drawing.Size(111, 14)
		Me.LBL_OverPressure.TabIndex = 91
		Me.LBL_OverPressure.Text = "Overpressure (dP):"
		'
		'TXT_Overpressure
		'
		Me.TXT_Overpressure.AcceptsReturn = true
		Me.TXT_Overpressure.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Overpressure.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Overpressure.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Overpressure.Location = new System.Drawing.Point(152, 7)
		Me.TXT_Overpressure.MaxLength = 0
		Me.TXT_Overpressure.Name = "TXT_Overpressure"
		Me.TXT_Overpressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Overpressure.Size = new System.Drawing.Size(67, 20)
		Me.TXT_Overpressure.TabIndex = 89
		'
		'LBL_PressureControl
		'
		Me.LBL_PressureControl.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_PressureControl.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_PressureControl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_PressureControl.Location = new System.Drawing.Point(26, 35)
		Me.LBL_PressureControl.Name = "LBL_PressureControl"
		Me.LBL_PressureControl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_PressureControl.Size = new System.Drawing.Size(111, 14)
		Me.LBL_PressureControl.TabIndex = 88
		Me.LBL_PressureControl.Text = "Set Pressure (dP):"
		'
		'TXT_BlowdownPressure
		'
		Me.TXT_BlowdownPressure.AcceptsReturn = true
		Me.TXT_BlowdownPressure.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_BlowdownPressure.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_BlowdownPressure.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_BlowdownPressure.Location = new System.Drawing.Point(152, 59)
		Me.TXT_BlowdownPressure.MaxLength = 0
		Me.TXT_BlowdownPressure.Name = "TXT_BlowdownPressure"
		Me.TXT_BlowdownPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_BlowdownPressure.Size = new System.Drawing.Size(67, 20)
		Me.TXT_BlowdownPressure.TabIndex = 92
		'
		'LBL_BlowdownPressure
		'
		Me.LBL_BlowdownPressure.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_BlowdownPressure.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_BlowdownPressure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_BlowdownPressure.Location = new System.Drawing.Point(26, 61)
		Me.LBL_BlowdownPressure.Name = "LBL_BlowdownPressure"
		Me.LBL_BlowdownPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_BlowdownPressure.Size = new System.Drawing.Size(128, 14)
		Me.LBL_BlowdownPressure.TabIndex = 94
		Me.LBL_BlowdownPressure.Text = "Blowdown Pressure (dP):"
		'
		'OPT_PressureControlType_Pressure
		'
		Me.OPT_PressureControlType_Pressure.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_PressureControlType_Pressure.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_PressureControlType_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_PressureControlType_Pressure.Location = new System.Drawing.Point(178, 20)
		Me.OPT_PressureControlType_Pressure.Name = "OPT_PressureControlType_Pressure"
		Me.OPT_PressureControlType_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_PressureControlType_Pressure.Size = new System.Drawing.Size(69, 17)
		Me.OPT_PressureControlType_Pressure.TabIndex = 85
		Me.OPT_PressureControlType_Pressure.TabStop = true
		Me.OPT_PressureControlType_Pressure.Tag = "1"
		Me.OPT_PressureControlType_Pressure.Text = "Pressure"
		Me.OPT_PressureControlType_Pressure.UseVisualStyleBackColor = false
		'
		'OPT_PressureControlType_Head
		'
		Me.OPT_PressureControlType_Head.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_PressureControlType_Head.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_PressureControlType_Head.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_PressureControlType_Head.Location = new System.Drawing.Point(92, 20)
		Me.OPT_PressureControlType_Head.Name = "OPT_PressureControlType_Head"
		Me.OPT_PressureControlType_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_PressureControlType_Head.Size = new System.Drawing.Size(84, 17)
		Me.OPT_PressureControlType_Head.TabIndex = 84
		Me.OPT_PressureControlType_Head.TabStop = true
		Me.OPT_PressureControlType_Head.Tag = "0"
		Me.OPT_PressureControlType_Head.Text = "Head (HGL)"
		Me.OPT_PressureControlType_Head.UseVisualStyleBackColor = false
		'
		'FRM_RemoteSensing
		'
		Me.FRM_RemoteSensing.Controls.Add(Me.OPT_RemoteOutlet)
		Me.FRM_RemoteSensing.Controls.Add(Me.OPT_RemoteInlet)
		Me.FRM_RemoteSensing.Controls.Add(Me.CMB_RemotePipe)
		Me.FRM_RemoteSensing.Controls.Add(Me.LBL_RemotePipe)
		Me.FRM_RemoteSensing.Controls.Add(Me.FRM_RemoteSetPoints)
		Me.FRM_RemoteSensing.Location = new System.Drawing.Point(359, 38)
		Me.FRM_RemoteSensing.Name = "FRM_RemoteSensing"
		Me.FRM_RemoteSensing.Size = new System.Drawing.Size(275, 164)
		Me.FRM_RemoteSensing.TabIndex = 97
		Me.FRM_RemoteSensing.TabStop = false
		'
		'OPT_RemoteOutlet
		'
		Me.OPT_RemoteOutlet.AutoSize = true
		Me.OPT_RemoteOutlet.Location = new System.Drawing.Point(105, 139)
		Me.OPT_RemoteOutlet.Name = "OPT_RemoteOutlet"
		Me.OPT_RemoteOutlet.Size = new System.Drawing.Size(53, 17)
		Me.OPT_RemoteOutlet.TabIndex = 105
		Me.OPT_RemoteOutlet.TabStop = true
		Me.OPT_RemoteOutlet.Tag = "1"
		Me.OPT_RemoteOutlet.Text = "Outlet"
		Me.OPT_RemoteOutlet.UseVisualStyleBackColor = true
		'
		'OPT_RemoteInlet
		'
		Me.OPT_RemoteInlet.AutoSize = true
		Me.OPT_RemoteInlet.Location = new System.Drawing.Point(50, 139)
		Me.OPT_RemoteInlet.Name = "OPT_RemoteInlet"
		Me.OPT_RemoteInlet.Size = new System.Drawing.Size(45, 17)
		Me.OPT_RemoteInlet.TabIndex = 104
		Me.OPT_RemoteInlet.TabStop = true
		Me.OPT_RemoteInlet.Tag = "0"
		Me.OPT_RemoteInlet.Text = "Inlet"
		Me.OPT_RemoteInlet.UseVisualStyleBackColor = true
		'
		'LBL_RemotePipe
		'
		Me.LBL_RemotePipe.AutoSize = true
		Me.LBL_RemotePipe.Location = new System.Drawing.Point(8, 119)
		Me.LBL_RemotePipe.Name = "LBL_RemotePipe"
		Me.LBL_RemotePipe.Size = new System.Drawing.Size(31, 13)
		Me.LBL_RemotePipe.TabIndex = 99
		Me.LBL_RemotePipe.Text = "Pipe:"
		'
		'FRM_RemoteSetPoints
		'
		Me.FRM_RemoteSetPoints.Controls.Add(Me.LBL_SurgeAnticipation)
		Me.FRM_RemoteSetPoints.Controls.Add(Me.CHK_SurgeAnticipation)
		Me.FRM_RemoteSetPoints.Controls.Add(Me.LBL_RemoteSetpoint_Low)
		Me.FRM_RemoteSetPoints.Controls.Add(Me.TXT_RemoteSetpoint_Low)
		Me.FRM_RemoteSetPoints.Controls.Add(Me.LBL_RemoteSetpoint_High)
		Me.FRM_RemoteSetPoints.Controls.Add(Me.CMB_RemoteSetpointUnits_Low)
		Me.FRM_RemoteSetPoints.Controls.Add(Me.TXT_RemoteSetpoint_High)
		Me.FRM_RemoteSetPoints.Controls.Add(Me.CMB_RemoteSetpointUnits_High)
		Me.FRM_RemoteSetPoints.Location = new System.Drawing.Point(8, 20)
		Me.FRM_RemoteSetPoints.Name = "FRM_RemoteSetPoints"
		Me.FRM_RemoteSetPoints.Size = new System.Drawing.Size(257, 89)
		Me.FRM_RemoteSetPoints.TabIndex = 124
		Me.FRM_RemoteSetPoints.TabStop = false
		Me.FRM_RemoteSetPoints.Text = "Setpoints"
		'
		'LBL_SurgeAnticipation
		'
		Me.LBL_SurgeAnticipation.AutoSize = true
		Me.LBL_SurgeAnticipation.Location = new System.Drawing.Point(28, 68)
		Me.LBL_SurgeAnticipation.Name = "LBL_SurgeAnticipation"
		Me.LBL_SurgeAnticipation.Size = new System.Drawing.Size(99, 13)
		Me.LBL_SurgeAnticipation.TabIndex = 125
		Me.LBL_SurgeAnticipation.Text = "(Surge Anticipation)"
		'
		'CHK_SurgeAnticipation
		'
		Me.CHK_SurgeAnticipation.AutoSize = true
		Me.CHK_SurgeAnticipation.Location = new System.Drawing.Point(6, 50)
		Me.CHK_SurgeAnticipation.Name = "CHK_SurgeAnticipation"
		Me.CHK_SurgeAnticipation.Size = new System.Drawing.Size(15, 14)
		Me.CHK_SurgeAnticipation.TabIndex = 124
		Me.CHK_SurgeAnticipation.UseVisualStyleBackColor = true
		'
		'LBL_RemoteSetpoint_Low
		'
		Me.LBL_RemoteSetpoint_Low.AutoSize = true
		Me.LBL_RemoteSetpoint_Low.Location = new System.Drawing.Point(21, 50)
		Me.LBL_RemoteSetpoint_Low.Name = "LBL_RemoteSetpoint_Low"
		Me.LBL_RemoteSetpoint_Low.Size = new System.Drawing.Size(74, 13)
		Me.LBL_RemoteSetpoint_Low.TabIndex = 123
		Me.LBL_RemoteSetpoint_Low.Text = "Low Pressure:"
		'
		'TXT_RemoteSetpoint_Low
		'
		Me.TXT_RemoteSetpoint_Low.AcceptsReturn = true
		Me.TXT_RemoteSetpoint_Low.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_RemoteSetpoint_Low.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_RemoteSetpoint_Low.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_RemoteSetpoint_Low.Location = new System.Drawing.Point(98, 47)
		Me.TXT_RemoteSetpoint_Low.MaxLength = 0
		Me.TXT_RemoteSetpoint_Low.Name = "TXT_RemoteSetpoint_Low"
		Me.TXT_RemoteSetpoint_Low.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_RemoteSetpoint_Low.Size = new System.Drawing.Size(55, 20)
		Me.TXT_RemoteSetpoint_Low.TabIndex = 120
		'
		'LBL_RemoteSetpoint_High
		'
		Me.LBL_RemoteSetpoint_High.AutoSize = true
		Me.LBL_RemoteSetpoint_High.Location = new System.Drawing.Point(19, 24)
		Me.LBL_RemoteSetpoint_High.Name = "LBL_RemoteSetpoint_High"
		Me.LBL_RemoteSetpoint_High.Size = new System.Drawing.Size(76, 13)
		Me.LBL_RemoteSetpoint_High.TabIndex = 122
		Me.LBL_RemoteSetpoint_High.Text = "High Pressure:"
		'
		'CMB_RemoteSetpointUnits_Low
		'
		Me.CMB_RemoteSetpointUnits_Low.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_RemoteSetpointUnits_Low.Location = new System.Drawing.Point(160, 46)
		Me.CMB_RemoteSetpointUnits_Low.Name = "CMB_RemoteSetpointUnits_Low"
		Me.CMB_RemoteSetpointUnits_Low.Size = new System.Drawing.Size(88, 21)
		Me.CMB_RemoteSetpointUnits_Low.TabIndex = 121
		'
		'TXT_RemoteSetpoint_High
		'
		Me.TXT_RemoteSetpoint_High.AcceptsReturn = true
		Me.TXT_RemoteSetpoint_High.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_RemoteSetpoint_High.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_RemoteSetpoint_High.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_RemoteSetpoint_High.Location = new System.Drawing.Point(98, 21)
		Me.TXT_RemoteSetpoint_High.MaxLength = 0
		Me.TXT_RemoteSetpoint_High.Name = "TXT_RemoteSetpoint_High"
		Me.TXT_RemoteSetpoint_High.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_RemoteSetpoint_High.Size = new System.Drawing.Size(55, 20)
		Me.TXT_RemoteSetpoint_High.TabIndex = 118
		'
		'CMB_RemoteSetpointUnits_High
		'
		Me.CMB_RemoteSetpointUnits_High.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_RemoteSetpointUnits_High.Location = new System.Drawing.Point(160, 21)
		Me.CMB_RemoteSetpointUnits_High.Name = "CMB_RemoteSetpointUnits_High"
		Me.CMB_RemoteSetpointUnits_High.Size = new System.Drawing.Size(88, 21)
		Me.CMB_RemoteSetpointUnits_High.TabIndex = 119
		'
		'TAB_LossModel
		'
		Me.TAB_LossModel.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_LossModel.Controls.Add(Me.FRM_RateLimits)
		Me.TAB_LossModel.Controls.Add(Me.TXT_BaseArea)
		Me.TAB_LossModel.Controls.Add(Me.FRM_LossModel)
		Me.TAB_LossModel.Controls.Add(Me.TAB_Curve)
		Me.TAB_LossModel.Controls.Add(Me.FRM_BaseAreaType)
		Me.TAB_LossModel.Controls.Add(Me.FRM_RestrictedArea)
		Me.TAB_LossModel.Controls.Add(Me.FRM_Loss)
		Me.TAB_LossModel.Location = new System.Drawing.Point(2, 25)
		Me.TAB_LossModel.Name = "TAB_LossModel"
		Me.TAB_LossModel.Size = new System.Drawing.Size(675, 483)
		Me.TAB_LossModel.TabIndex = 6
		Me.TAB_LossModel.Text = "Loss Model"
		'
		'FRM_RateLimits
		'
		Me.FRM_RateLimits.Controls.Add(Me.BTN_ClearRateLimitTable)
		Me.FRM_RateLimits.Controls.Add(Me.FRM_ApplyLimits)
		Me.FRM_RateLimits.Controls.Add(Me.CMB_NumRatePoints)
		Me.FRM_RateLimits.Controls.Add(Me.Label3)
		Me.FRM_RateLimits.Controls.Add(Me.GRD_RateLimits)
		Me.FRM_RateLimits.Location = new System.Drawing.Point(198, 289)
		Me.FRM_RateLimits.Name = "FRM_RateLimits"
		Me.FRM_RateLimits.Size = new System.Drawing.Size(475, 188)
		Me.FRM_RateLimits.TabIndex = 0
		Me.FRM_RateLimits.TabStop = false
		Me.FRM_RateLimits.Text = "Opening/Closing Rate Limits"
		'
		'BTN_ClearRateLimitTable
		'
		Me.BTN_ClearRateLimitTable.AutoSize = true
		Me.BTN_ClearRateLimitTable.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ClearRateLimitTable.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ClearRateLimitTable.Enabled = false
		Me.BTN_ClearRateLimitTable.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ClearRateLimitTable.Location = new System.Drawing.Point(385, 16)
		Me.BTN_ClearRateLimitTable.Name = "BTN_ClearRateLimitTable"
		Me.BTN_ClearRateLimitTable.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ClearRateLimitTable.Size = new System.Drawing.Size(84, 23)
		Me.BTN_ClearRateLimitTable.TabIndex = 211
		Me.BTN_ClearRateLimitTable.Text = "Clear All Data"
		Me.BTN_ClearRateLimitTable.UseVisualStyleBackColor = false
		'
		'FRM_ApplyLimits
		'
		Me.FRM_ApplyLimits.Controls.Add(Me.CHK_ApplyClosingRate)
		Me.FRM_ApplyLimits.Controls.Add(Me.CHK_ApplyOpeningRate)
		Me.FRM_ApplyLimits.Controls.Add(Me.FRM_OpeningLimit)
		Me.FRM_ApplyLimits.Location = new System.Drawing.Point(6, 36)
		Me.FRM_ApplyLimits.Name = "FRM_ApplyLimits"
		Me.FRM_ApplyLimits.Size = new System.Drawing.Size(143, 111)
		Me.FRM_ApplyLimits.TabIndex = 210
		Me.FRM_ApplyLimits.TabStop = false
		'
		'CHK_ApplyClosingRate
		'
		Me.CHK_ApplyClosingRate.AutoSize = true
		Me.CHK_ApplyClosingRate.Location = new System.Drawing.Point(13, 16)
		Me.CHK_ApplyClosingRate.Name = "CHK_ApplyClosingRate"
		Me.CHK_ApplyClosingRate.Size = new System.Drawing.Size(113, 17)
		Me.CHK_ApplyClosingRate.TabIndex = 204
		Me.CHK_ApplyClosingRate.Text = "Apply Closing Limit"
		Me.CHK_ApplyClosingRate.UseVisualStyleBackColor = true
		'
		'CHK_ApplyOpeningRate
		'
		Me.CHK_ApplyOpeningRate.AutoSize = true
		Me.CHK_ApplyOpeningRate.Location = new System.Drawing.Point(13, 36)
		Me.CHK_ApplyOpeningRate.Name = "CHK_ApplyOpeningRate"
		Me.CHK_ApplyOpeningRate.Size = new System.Drawing.Size(119, 17)
		Me.CHK_ApplyOpeningRate.TabIndex = 204
		Me.CHK_ApplyOpeningRate.Text = "Apply Opening Limit"
		Me.CHK_ApplyOpeningRate.UseVisualStyleBackColor = true
		'
		'FRM_OpeningLimit
		'
		Me.FRM_OpeningLimit.Controls.Add(Me.OPT_OpeningLimit_SurgeAnticipation)
		Me.FRM_OpeningLimit.Controls.Add(Me.OPT_OpeningLimit_Always)
		Me.FRM_OpeningLimit.Location = new System.Drawing.Point(6, 38)
		Me.FRM_OpeningLimit.Name = "FRM_OpeningLimit"
		Me.FRM_OpeningLimit.Size = new System.Drawing.Size(131, 66)
		Me.FRM_OpeningLimit.TabIndex = 214
		Me.FRM_OpeningLimit.TabStop = false
		'
		'OPT_OpeningLimit_SurgeAnticipation
		'
		Me.OPT_OpeningLimit_SurgeAnticipation.AutoSize = true
		Me.OPT_OpeningLimit_SurgeAnticipation.Location = new System.Drawing.Point(16, 31)
		Me.OPT_OpeningLimit_SurgeAnticipation.Name = "OPT_OpeningLimit_SurgeAnticipation"
		Me.OPT_OpeningLimit_SurgeAnticipation.Size = new System.Drawing.Size(111, 30)
		Me.OPT_OpeningLimit_SurgeAnticipation.TabIndex = 213
		Me.OPT_OpeningLimit_SurgeAnticipation.TabStop = true
		Me.OPT_OpeningLimit_SurgeAnticipation.Tag = "1"
		Me.OPT_OpeningLimit_SurgeAnticipation.Text = "Surge Anticipation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Only"
		Me.OPT_OpeningLimit_SurgeAnticipation.UseVisualStyleBackColor = true
		'
		'OPT_OpeningLimit_Always
		'
		Me.OPT_OpeningLimit_Always.AutoSize = true
		Me.OPT_OpeningLimit_Always.Location = new System.Drawing.Point(16, 16)
		Me.OPT_OpeningLimit_Always.Name = "OPT_OpeningLimit_Always"
		Me.OPT_OpeningLimit_Always.Size = new System.Drawing.Size(58, 17)
		Me.OPT_OpeningLimit_Always.TabIndex = 212
		Me.OPT_OpeningLimit_Always.TabStop = true
		Me.OPT_OpeningLimit_Always.Tag = "0"
		Me.OPT_OpeningLimit_Always.Text = "Always"
		Me.OPT_OpeningLimit_Always.UseVisualStyleBackColor = true
		'
		'CMB_NumRatePoints
		'
		Me.CMB_NumRatePoints.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_NumRatePoints.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_NumRatePoints.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_NumRatePoints.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_NumRatePoints.Location = new System.Drawing.Point(270, 16)
		Me.CMB_NumRatePoints.Name = "CMB_NumRatePoints"
		Me.CMB_NumRatePoints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_NumRatePoints.Size = new System.Drawing.Size(42, 21)
		Me.CMB_NumRatePoints.TabIndex = 209
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = new System.Drawing.Point(151, 20)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = new System.Drawing.Size(118, 15)
		Me.Label3.TabIndex = 208
		Me.Label3.Text = "Number of Data Points:"
		'
		'GRD_RateLimits
		'
		Me.GRD_RateLimits.Cols = 4
		Me.GRD_RateLimits.ColumnInfo = "4,0,0,0,0,95,Columns:"
		Me.GRD_RateLimits.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		Me.GRD_RateLimits.ExtendLastCol = true
		Me.GRD_RateLimits.FixedCols = 0
		Me.GRD_RateLimits.GridColorFixed = System.Drawing.SystemColors.ControlDark
		Me.GRD_RateLimits.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.GRD_RateLimits.Location = new System.Drawing.Point(154, 41)
		Me.GRD_RateLimits.Name = "GRD_RateLimits"
		Me.GRD_RateLimits.NodeClosedPicture = Nothing
		Me.GRD_RateLimits.NodeOpenPicture = Nothing
		Me.GRD_RateLimits.OutlineCol = -1
		Me.GRD_RateLimits.Rows = 5
		Me.GRD_RateLimits.Size = new System.Drawing.Size(315, 116)
		Me.GRD_RateLimits.TabIndex = 207
		Me.GRD_RateLimits.TreeColor = System.Drawing.Color.DarkGray
		'
		'TXT_BaseArea
		'
		Me.TXT_BaseArea.BackColor = System.Drawing.SystemColors.Control
		Me.TXT_BaseArea.HideSelection = false
		Me.TXT_BaseArea.Location = new System.Drawing.Point(10, 342)
		Me.TXT_BaseArea.MaxLength = 0
		Me.TXT_BaseArea.Multiline = true
		Me.TXT_BaseArea.Name = "TXT_BaseArea"
		Me.TXT_BaseArea.ReadOnly = true
		Me.TXT_BaseArea.Size = new System.Drawing.Size(183, 37)
		Me.TXT_BaseArea.TabIndex = 125
		Me.TXT_BaseArea.Text = "Base Area: Upstream pipe not specified"
		'
		'FRM_LossModel
		'
		Me.FRM_LossModel.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_LossModel.Controls.Add(Me.BTN_ConstantsArrow)
		Me.FRM_LossModel.Controls.Add(Me.FRM_VariableLossData)
		Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_KvVariable)
		Me.FRM_LossModel.Controls.Add(Me.BTN_CVInfo)
		Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_KvConstant)
		Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_CvVariable)
		Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_ResistanceCurve)
		Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_KConstant)
		Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_CvConstant)
		Me.FRM_LossModel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_LossModel.Location = new System.Drawing.Point(10, 13)
		Me.FRM_LossModel.Name = "FRM_LossModel"
		Me.FRM_LossModel.Padding = new System.Windows.Forms.Padding(0)
		Me.FRM_LossModel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_LossModel.Size = new System.Drawing.Size(183, 252)
		Me.FRM_LossModel.TabIndex = 24
		Me.FRM_LossModel.TabStop = false
		Me.FRM_LossModel.Text = "Loss Model"
		'
		'BTN_ConstantsArrow
		'
		Me.BTN_ConstantsArrow.AutoSize = true
		Me.BTN_ConstantsArrow.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ConstantsArrow.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ConstantsArrow.Enabled = false
		Me.BTN_ConstantsArrow.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ConstantsArrow.Location = new System.Drawing.Point(34, 92)
		Me.BTN_ConstantsArrow.Name = "BTN_ConstantsArrow"
		Me.BTN_ConstantsArrow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ConstantsArrow.Size = new System.Drawing.Size(108, 23)
		Me.BTN_ConstantsArrow.TabIndex = 196
		Me.BTN_ConstantsArrow.Text = "&Enter Curve Data..."
		Me.BTN_ConstantsArrow.UseVisualStyleBackColor = false
		'
		'FRM_VariableLossData
		'
		Me.FRM_VariableLossData.Controls.Add(Me.BTN_Constants)
		Me.FRM_VariableLossData.Controls.Add(Me.TXT_FullOpenLoss)
		Me.FRM_VariableLossData.Controls.Add(Me.OPT_LinearLoss)
		Me.FRM_VariableLossData.Controls.Add(Me.LBL_FullOpenLoss)
		Me.FRM_VariableLossData.Controls.Add(Me.OPT_NonlinearLoss)
		Me.FRM_VariableLossData.Location = new System.Drawing.Point(7, 132)
		Me.FRM_VariableLossData.Name = "FRM_VariableLossData"
		Me.FRM_VariableLossData.Size = new System.Drawing.Size(168, 113)
		Me.FRM_VariableLossData.TabIndex = 60
		Me.FRM_VariableLossData.TabStop = false
		Me.FRM_VariableLossData.Text = "Variable Data"
		'
		'BTN_Constants
		'
		Me.BTN_Constants.AutoSize = true
		Me.BTN_Constants.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Constants.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Constants.Enabled = false
		Me.BTN_Constants.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Constants.Location = new System.Drawing.Point(27, 83)
		Me.BTN_Constants.Name = "BTN_Constants"
		Me.BTN_Constants.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Constants.Size = new System.Drawing.Size(108, 23)
		Me.BTN_Constants.TabIndex = 30
		Me.BTN_Constants.Text = "&Enter Curve Data..."
		Me.BTN_Constants.UseVisualStyleBackColor = false
		'
		'TXT_FullOpenLoss
		'
		Me.TXT_FullOpenLoss.AcceptsReturn = true
		Me.TXT_FullOpenLoss.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_FullOpenLoss.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_FullOpenLoss.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_FullOpenLoss.Location = new System.Drawing.Point(95, 40)
		Me.TXT_FullOpenLoss.MaxLength = 0
		Me.TXT_FullOpenLoss.Name = "TXT_FullOpenLoss"
		Me.TXT_FullOpenLoss.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_FullOpenLoss.Size = new System.Drawing.Size(67, 20)
		Me.TXT_FullOpenLoss.TabIndex = 83
		'
		'OPT_LinearLoss
		'
		Me.OPT_LinearLoss.Location = new System.Drawing.Point(8, 19)
		Me.OPT_LinearLoss.Name = "OPT_LinearLoss"
		Me.OPT_LinearLoss.Size = new System.Drawing.Size(150, 17)
		Me.OPT_LinearLoss.TabIndex = 60
		Me.OPT_LinearLoss.TabStop = true
		Me.OPT_LinearLoss.Tag = "0"
		Me.OPT_LinearLoss.Text = "Linear based on setpoints"
		Me.OPT_LinearLoss.UseVisualStyleBackColor = true
		'
		'LBL_FullOpenLoss
		'
		Me.LBL_FullOpenLoss.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_FullOpenLoss.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_FullOpenLoss.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_FullOpenLoss.Location = new System.Drawing.Point(24, 43)
		Me.LBL_FullOpenLoss.Name = "LBL_FullOpenLoss"
		Me.LBL_FullOpenLoss.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_FullOpenLoss.Size = new System.Drawing.Size(72, 15)
		Me.LBL_FullOpenLoss.TabIndex = 84
		Me.LBL_FullOpenLoss.Text = "Full Open Cv:"
		'
		'OPT_NonlinearLoss
		'
		Me.OPT_NonlinearLoss.AutoSize = true
		Me.OPT_NonlinearLoss.Location = new System.Drawing.Point(8, 64)
		Me.OPT_NonlinearLoss.Name = "OPT_NonlinearLoss"
		Me.OPT_NonlinearLoss.Size = new System.Drawing.Size(73, 17)
		Me.OPT_NonlinearLoss.TabIndex = 61
		Me.OPT_NonlinearLoss.TabStop = true
		Me.OPT_NonlinearLoss.Tag = "1"
		Me.OPT_NonlinearLoss.Text = "Non-linear"
		Me.OPT_NonlinearLoss.UseVisualStyleBackColor = true
		'
		'OPT_Loss_KvVariable
		'
		Me.OPT_Loss_KvVariable.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Loss_KvVariable.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Loss_KvVariable.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Loss_KvVariable.Location = new System.Drawing.Point(12, 106)
		Me.OPT_Loss_KvVariable.Name = "OPT_Loss_KvVariable"
		Me.OPT_Loss_KvVariable.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Loss_KvVariable.Size = new System.Drawing.Size(111, 19)
		Me.OPT_Loss_KvVariable.TabIndex = 195
		Me.OPT_Loss_KvVariable.TabStop = true
		Me.OPT_Loss_KvVariable.Tag = "8"
		Me.OPT_Loss_KvVariable.Text = "&Kv (Variable)"
		Me.OPT_Loss_KvVariable.UseVisualStyleBackColor = false
		'
		'BTN_CVInfo
		'
		Me.BTN_CVInfo.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_CVInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_CVInfo.Font = new System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BTN_CVInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_CVInfo.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.BTN_CVInfo.Location = new System.Drawing.Point(107, 24)
		Me.BTN_CVInfo.Name = "BTN_CVInfo"
		Me.BTN_CVInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_CVInfo.Size = new System.Drawing.Size(20, 20)
		Me.BTN_CVInfo.TabIndex = 90
		Me.BTN_CVInfo.Text = "?"
		Me.BTN_CVInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.BTN_CVInfo.UseVisualStyleBackColor = false
		'
		'OPT_Loss_KvConstant
		'
		Me.OPT_Loss_KvConstant.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Loss_KvConstant.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Loss_KvConstant.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Loss_KvConstant.Location = new System.Drawing.Point(12, 34)
		Me.OPT_Loss_KvConstant.Name = "OPT_Loss_KvConstant"
		Me.OPT_Loss_KvConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Loss_KvConstant.Size = new System.Drawing.Size(118, 18)
		Me.OPT_Loss_KvConstant.TabIndex = 194
		Me.OPT_Loss_KvConstant.TabStop = true
		Me.OPT_Loss_KvConstant.Tag = "7"
		Me.OPT_Loss_KvConstant.Text = "K&v (Constant)"
		Me.OPT_Loss_KvConstant.UseVisualStyleBackColor = false
		'
		'OPT_Loss_CvVariable
		'
		Me.OPT_Loss_CvVariable.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Loss_CvVariable.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Loss_CvVariable.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Loss_CvVariable.Location = new System.Drawing.Point(12, 88)
		Me.OPT_Loss_CvVariable.Name = "OPT_Loss_CvVariable"
		Me.OPT_Loss_CvVariable.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Loss_CvVariable.Size = new System.Drawing.Size(111, 19)
		Me.OPT_Loss_CvVariable.TabIndex = 29
		Me.OPT_Loss_CvVariable.TabStop = true
		Me.OPT_Loss_CvVariable.Tag = "5"
		Me.OPT_Loss_CvVariable.Text = "&Cv (Variable)"
		Me.OPT_Loss_CvVariable.UseVisualStyleBackColor = false
		'
		'OPT_Loss_ResistanceCurve
		'
		Me.OPT_Loss_ResistanceCurve.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Loss_ResistanceCurve.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Loss_ResistanceCurve.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Loss_ResistanceCurve.Location = new System.Drawing.Point(12, 70)
		Me.OPT_Loss_ResistanceCurve.Name = "OPT_Loss_ResistanceCurve"
		Me.OPT_Loss_ResistanceCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Loss_ResistanceCurve.Size = new System.Drawing.Size(113, 19)
		Me.OPT_Loss_ResistanceCurve.TabIndex = 28
		Me.OPT_Loss_ResistanceCurve.TabStop = true
		Me.OPT_Loss_ResistanceCurve.Tag = "3"
		Me.OPT_Loss_ResistanceCurve.Text = "&Resistance Curve"
		Me.OPT_Loss_ResistanceCurve.UseVisualStyleBackColor = false
		'
		'OPT_Loss_KConstant
		'
		Me.OPT_Loss_KConstant.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Loss_KConstant.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Loss_KConstant.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Loss_KConstant.Location = new System.Drawing.Point(12, 52)
		Me.OPT_Loss_KConstant.Name = "OPT_Loss_KConstant"
		Me.OPT_Loss_KConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Loss_KConstant.Size = new System.Drawing.Size(113, 19)
		Me.OPT_Loss_KConstant.TabIndex = 26
		Me.OPT_Loss_KConstant.TabStop = true
		Me.OPT_Loss_KConstant.Tag = "1"
		Me.OPT_Loss_KConstant.Text = "K &Factor (Constant)"
		Me.OPT_Loss_KConstant.UseVisualStyleBackColor = false
		'
		'OPT_Loss_CvConstant
		'
		Me.OPT_Loss_CvConstant.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Loss_CvConstant.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Loss_CvConstant.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Loss_CvConstant.Location = new System.Drawing.Point(12, 16)
		Me.OPT_Loss_CvConstant.Name = "OPT_Loss_CvConstant"
		Me.OPT_Loss_CvConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Loss_CvConstant.Size = new System.Drawing.Size(113, 19)
		Me.OPT_Loss_CvConstant.TabIndex = 25
		Me.OPT_Loss_CvConstant.TabStop = true
		Me.OPT_Loss_CvConstant.Tag = "0"
		Me.OPT_Loss_CvConstant.Text = "Cv (Co&nstant)"
		Me.OPT_Loss_CvConstant.UseVisualStyleBackColor = false
		'
		'TAB_Curve
		'
		Me.TAB_Curve.Alignment = System.Windows.Forms.TabAlignment.Bottom
		Me.TAB_Curve.Controls.Add(Me.TAB_Curve_LossMultipliers)
		Me.TAB_Curve.Controls.Add(Me.TAB_Curve_Graph)
		Me.TAB_Curve.Controls.Add(Me.TAB_Curve_ParametersAndConstants)
		Me.TAB_Curve.Location = new System.Drawing.Point(239, 20)
		Me.TAB_Curve.Name = "TAB_Curve"
		Me.TAB_Curve.Size = new System.Drawing.Size(356, 245)
		Me.TAB_Curve.TabIndex = 39
		Me.TAB_Curve.TabsSpacing = 0
		Me.TAB_Curve.TabStyle = CType(2, C1.Win.C1Command.TabStyleEnum)
		Me.TAB_Curve.VisualStyle = C1.Win.C1Command.VisualStyle.Custom
		Me.TAB_Curve.VisualStyleBase = CType(12, C1.Win.C1Command.VisualStyle)
		'
		'TAB_Curve_LossMultipliers
		'
		Me.TAB_Curve_LossMultipliers.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Curve_LossMultipliers.Controls.Add(Me.LBL_MultiplierDiameterUnits)
		Me.TAB_Curve_LossMultipliers.Controls.Add(Me.LBL_OptionalColor)
		Me.TAB_Curve_LossMultipliers.Controls.Add(Me.GRD_LossMultiplier)
		Me.TAB_Curve_LossMultipliers.Controls.Add(Me._PIC_ButtonImage_1)
		Me.TAB_Curve_LossMultipliers.Controls.Add(Me.CMB_MultiplierDiameterUnits)
		Me.TAB_Curve_LossMultipliers.Controls.Add(Me.TXT_Check)
		Me.TAB_Curve_LossMultipliers.Controls.Add(Me.BTN_ScaleMultiplier)
		Me.TAB_Curve_LossMultipliers.Controls.Add(Me.BTN_GetNominalID)
		Me.TAB_Curve_LossMultipliers.Controls.Add(Me.BTN_EditLossGrid)
		Me.TAB_Curve_LossMultipliers.Location = new System.Drawing.Point(2, 2)
		Me.TAB_Curve_LossMultipliers.Name = "TAB_Curve_LossMultipliers"
		Me.TAB_Curve_LossMultipliers.Size = new System.Drawing.Size(352, 218)
		Me.TAB_Curve_LossMultipliers.TabBackColorSelected = System.Drawing.SystemColors.Control
		Me.TAB_Curve_LossMultipliers.TabIndex = 0
		Me.TAB_Curve_LossMultipliers.Text = "Loss Multi&pliers"
		'
		'LBL_MultiplierDiameterUnits
		'
		Me.LBL_MultiplierDiameterUnits.BackColor = System.Drawing.SystemColors.Control
	End Sub

End Class
