Partial Class ReliefValveForm
    Inherits System.Windows.Forms.Form

    ' Sets up and places the controls that InitializeComponentPart2 to Part4 leave alone: the
    ' junction's number, name, database and copy boxes, the buttons, the pipe and elevation frames,
    ' the tabs of TAB_Specs, the valve model tab (valve type, opening and closing types, profiles,
    ' pressure illustration and setpoints) and the unit combos and lists of the other tabs.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart1()
        '
        'TXT_JctNumber, CMB_Name, CMB_CustomList, CMB_SameAs
        '
        Me.TXT_JctNumber.Location = New System.Drawing.Point(128, 12)
        Me.TXT_JctNumber.Name = "TXT_JctNumber"
        Me.TXT_JctNumber.Size = New System.Drawing.Size(65, 20)
        Me.TXT_JctNumber.TabIndex = 5
        Me.CMB_Name.Location = New System.Drawing.Point(128, 35)
        Me.CMB_Name.Name = "CMB_Name"
        Me.CMB_Name.Size = New System.Drawing.Size(220, 21)
        Me.CMB_Name.Sorted = True
        Me.CMB_Name.TabIndex = 7
        Me.CMB_CustomList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_CustomList.Location = New System.Drawing.Point(128, 58)
        Me.CMB_CustomList.Name = "CMB_CustomList"
        Me.CMB_CustomList.Size = New System.Drawing.Size(220, 21)
        Me.CMB_CustomList.Sorted = True
        Me.CMB_CustomList.TabIndex = 9
        Me.CMB_SameAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SameAs.Location = New System.Drawing.Point(128, 82)
        Me.CMB_SameAs.Name = "CMB_SameAs"
        Me.CMB_SameAs.Size = New System.Drawing.Size(220, 21)
        Me.CMB_SameAs.TabIndex = 11
        '
        'BTN_OK, BTN_Cancel, BTN_Jump, BTN_Help
        '
        Me.BTN_OK.Location = New System.Drawing.Point(604, 11)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(85, 23)
        Me.BTN_OK.TabIndex = 61
        Me.BTN_OK.Text = "&OK"
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(604, 38)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(85, 23)
        Me.BTN_Cancel.TabIndex = 62
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Jump.Location = New System.Drawing.Point(604, 65)
        Me.BTN_Jump.Name = "BTN_Jump"
        Me.BTN_Jump.Size = New System.Drawing.Size(85, 23)
        Me.BTN_Jump.TabIndex = 63
        Me.BTN_Jump.Text = "&Jump..."
        Me.BTN_Help.Location = New System.Drawing.Point(604, 92)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(85, 23)
        Me.BTN_Help.TabIndex = 64
        Me.BTN_Help.Text = "&Help"
        '
        'FRM_Pipes
        '
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Downstream)
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Upstream)
        Me.FRM_Pipes.Controls.Add(Me.LBL_DownstreamPipe)
        Me.FRM_Pipes.Controls.Add(Me.LBL_UpstreamPipe)
        Me.FRM_Pipes.Location = New System.Drawing.Point(353, 2)
        Me.FRM_Pipes.Name = "FRM_Pipes"
        Me.FRM_Pipes.Size = New System.Drawing.Size(203, 45)
        Me.FRM_Pipes.TabIndex = 49
        Me.FRM_Pipes.TabStop = False
        Me.LBL_UpstreamPipe.AutoSize = True
        Me.LBL_UpstreamPipe.Location = New System.Drawing.Point(8, 11)
        Me.LBL_UpstreamPipe.Name = "LBL_UpstreamPipe"
        Me.LBL_UpstreamPipe.Size = New System.Drawing.Size(79, 13)
        Me.LBL_UpstreamPipe.TabIndex = 50
        Me.LBL_UpstreamPipe.Text = "Upstream Pipe:"
        Me.LBL_ConnectedPipe_Upstream.Location = New System.Drawing.Point(149, 11)
        Me.LBL_ConnectedPipe_Upstream.Name = "LBL_ConnectedPipe_Upstream"
        Me.LBL_ConnectedPipe_Upstream.Size = New System.Drawing.Size(43, 14)
        Me.LBL_ConnectedPipe_Upstream.TabIndex = 51
        Me.LBL_ConnectedPipe_Upstream.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LBL_DownstreamPipe.AutoSize = True
        Me.LBL_DownstreamPipe.Location = New System.Drawing.Point(8, 29)
        Me.LBL_DownstreamPipe.Name = "LBL_DownstreamPipe"
        Me.LBL_DownstreamPipe.Size = New System.Drawing.Size(93, 13)
        Me.LBL_DownstreamPipe.TabIndex = 52
        Me.LBL_DownstreamPipe.Text = "Downstream Pipe:"
        Me.LBL_ConnectedPipe_Downstream.Location = New System.Drawing.Point(149, 29)
        Me.LBL_ConnectedPipe_Downstream.Name = "LBL_ConnectedPipe_Downstream"
        Me.LBL_ConnectedPipe_Downstream.Size = New System.Drawing.Size(43, 14)
        Me.LBL_ConnectedPipe_Downstream.TabIndex = 53
        Me.LBL_ConnectedPipe_Downstream.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FRM_Elevation
        '
        Me.FRM_Elevation.Controls.Add(Me.TXT_Elevation)
        Me.FRM_Elevation.Controls.Add(Me.CMB_ElevationUnits)
        Me.FRM_Elevation.Controls.Add(Me.TXT_ElevationOut)
        Me.FRM_Elevation.Controls.Add(Me.CHK_ElevationSame)
        Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationIn)
        Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationOut)
        Me.FRM_Elevation.Location = New System.Drawing.Point(353, 50)
        Me.FRM_Elevation.Name = "FRM_Elevation"
        Me.FRM_Elevation.Size = New System.Drawing.Size(203, 67)
        Me.FRM_Elevation.TabIndex = 54
        Me.FRM_Elevation.TabStop = False
        Me.FRM_Elevation.Text = "Ele&vation"
        Me.LBL_ElevationIn.Location = New System.Drawing.Point(6, 21)
        Me.LBL_ElevationIn.Name = "LBL_ElevationIn"
        Me.LBL_ElevationIn.Size = New System.Drawing.Size(33, 15)
        Me.LBL_ElevationIn.TabIndex = 55
        Me.LBL_ElevationIn.Text = "Inlet:"
        Me.TXT_Elevation.Location = New System.Drawing.Point(41, 18)
        Me.TXT_Elevation.Name = "TXT_Elevation"
        Me.TXT_Elevation.Size = New System.Drawing.Size(63, 20)
        Me.TXT_Elevation.TabIndex = 56
        Me.CMB_ElevationUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ElevationUnits.Location = New System.Drawing.Point(107, 18)
        Me.CMB_ElevationUnits.Name = "CMB_ElevationUnits"
        Me.CMB_ElevationUnits.Size = New System.Drawing.Size(91, 21)
        Me.CMB_ElevationUnits.TabIndex = 57
        Me.LBL_ElevationOut.Location = New System.Drawing.Point(6, 45)
        Me.LBL_ElevationOut.Name = "LBL_ElevationOut"
        Me.LBL_ElevationOut.Size = New System.Drawing.Size(38, 15)
        Me.LBL_ElevationOut.TabIndex = 58
        Me.LBL_ElevationOut.Text = "Outlet:"
        Me.TXT_ElevationOut.Location = New System.Drawing.Point(41, 41)
        Me.TXT_ElevationOut.Name = "TXT_ElevationOut"
        Me.TXT_ElevationOut.Size = New System.Drawing.Size(63, 20)
        Me.TXT_ElevationOut.TabIndex = 59
        Me.CHK_ElevationSame.Location = New System.Drawing.Point(107, 46)
        Me.CHK_ElevationSame.Name = "CHK_ElevationSame"
        Me.CHK_ElevationSame.Size = New System.Drawing.Size(91, 17)
        Me.CHK_ElevationSame.TabIndex = 60
        Me.CHK_ElevationSame.Text = "Same as Inlet"
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Controls.Add(Me.TAB_ValveModel)
        Me.TAB_Specs.Controls.Add(Me.TAB_LossModel)
        Me.TAB_Specs.Controls.Add(Me.TAB_Transient)
        Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
        Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
        Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
        Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
        Me.TAB_Specs.Controls.Add(Me.TAB_Status)
        Me.TAB_Specs.Location = New System.Drawing.Point(10, 124)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.Size = New System.Drawing.Size(679, 510)
        Me.TAB_Specs.TabIndex = 65
        Me.TAB_Specs.TabsSpacing = 0
        '
        'TAB_ValveModel
        '
        Me.TAB_ValveModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_ValveModel.Location = New System.Drawing.Point(2, 25)
        Me.TAB_ValveModel.Name = "TAB_ValveModel"
        Me.TAB_ValveModel.Size = New System.Drawing.Size(675, 483)
        Me.TAB_ValveModel.TabIndex = 0
        Me.TAB_ValveModel.Text = "&Valve Model"
        '
        '_FRM_TabFolder_0: the valve type buttons are its own options (ValveType is read from it)
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_ValveType_Internal)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_ValveType_Exit)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_ValveType_InlineExit)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Internal)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Exit)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_InlineExit)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_OpeningType)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ClosingType)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_TimeDataNote)
        Me._FRM_TabFolder_0.Controls.Add(Me.PIC_PressureIllustration)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_PicturePressure)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_PictureCv)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Profiles)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ValveSetpoints)
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(675, 483)
        Me._FRM_TabFolder_0.TabIndex = 20
        '
        'FRM_OpeningType
        '
        Me.FRM_OpeningType.Controls.Add(Me.OPT_OpenType_Snap)
        Me.FRM_OpeningType.Controls.Add(Me.OPT_OpenType_Time)
        Me.FRM_OpeningType.Controls.Add(Me.OPT_OpenType_Pressure)
        Me.FRM_OpeningType.Location = New System.Drawing.Point(250, 8)
        Me.FRM_OpeningType.Name = "FRM_OpeningType"
        Me.FRM_OpeningType.Size = New System.Drawing.Size(110, 98)
        Me.FRM_OpeningType.TabIndex = 27
        Me.FRM_OpeningType.TabStop = False
        Me.FRM_OpeningType.Text = "Opening"
        Me.OPT_OpenType_Snap.AutoSize = True
        Me.OPT_OpenType_Snap.Location = New System.Drawing.Point(11, 18)
        Me.OPT_OpenType_Snap.Name = "OPT_OpenType_Snap"
        Me.OPT_OpenType_Snap.TabIndex = 1
        Me.OPT_OpenType_Snap.TabStop = True
        Me.OPT_OpenType_Snap.Tag = "0"
        Me.OPT_OpenType_Snap.Text = "Instant"
        Me.OPT_OpenType_Time.AutoSize = True
        Me.OPT_OpenType_Time.Location = New System.Drawing.Point(11, 37)
        Me.OPT_OpenType_Time.Name = "OPT_OpenType_Time"
        Me.OPT_OpenType_Time.TabIndex = 2
        Me.OPT_OpenType_Time.TabStop = True
        Me.OPT_OpenType_Time.Tag = "1"
        Me.OPT_OpenType_Time.Text = "Time"
        Me.OPT_OpenType_Pressure.AutoSize = True
        Me.OPT_OpenType_Pressure.Location = New System.Drawing.Point(11, 56)
        Me.OPT_OpenType_Pressure.Name = "OPT_OpenType_Pressure"
        Me.OPT_OpenType_Pressure.TabIndex = 3
        Me.OPT_OpenType_Pressure.TabStop = True
        Me.OPT_OpenType_Pressure.Tag = "2"
        Me.OPT_OpenType_Pressure.Text = "Pressure"
        '
        'FRM_ClosingType
        '
        Me.FRM_ClosingType.Controls.Add(Me.OPT_CloseType_Snap)
        Me.FRM_ClosingType.Controls.Add(Me.OPT_CloseType_Time)
        Me.FRM_ClosingType.Controls.Add(Me.OPT_CloseType_Pressure)
        Me.FRM_ClosingType.Controls.Add(Me.OPT_CloseType_Never)
        Me.FRM_ClosingType.Location = New System.Drawing.Point(370, 8)
        Me.FRM_ClosingType.Name = "FRM_ClosingType"
        Me.FRM_ClosingType.Size = New System.Drawing.Size(110, 98)
        Me.FRM_ClosingType.TabIndex = 28
        Me.FRM_ClosingType.TabStop = False
        Me.FRM_ClosingType.Text = "Closing"
        Me.OPT_CloseType_Never.Location = New System.Drawing.Point(11, 75)
        '
        'LBL_TimeDataNote: shown while opening or closing follows time
        '
        Me.LBL_TimeDataNote.Location = New System.Drawing.Point(250, 110)
        Me.LBL_TimeDataNote.Name = "LBL_TimeDataNote"
        Me.LBL_TimeDataNote.Size = New System.Drawing.Size(230, 28)
        Me.LBL_TimeDataNote.TabIndex = 29
        Me.LBL_TimeDataNote.Text = "The opening or closing times are entered on the Transient tab."
        '
        'PIC_PressureIllustration, LBL_PicturePressure, LBL_PictureCv
        '
        Me.PIC_PressureIllustration.Location = New System.Drawing.Point(495, 8)
        Me.PIC_PressureIllustration.Name = "PIC_PressureIllustration"
        Me.PIC_PressureIllustration.Size = New System.Drawing.Size(160, 141)
        Me.PIC_PressureIllustration.TabIndex = 30
        Me.PIC_PressureIllustration.TabStop = False
        Me.LBL_PicturePressure.AutoSize = True
        Me.LBL_PicturePressure.Location = New System.Drawing.Point(495, 152)
        Me.LBL_PicturePressure.Name = "LBL_PicturePressure"
        Me.LBL_PicturePressure.TabIndex = 31
        Me.LBL_PicturePressure.Text = "Pressure"
        Me.LBL_PictureCv.AutoSize = True
        Me.LBL_PictureCv.Location = New System.Drawing.Point(600, 152)
        Me.LBL_PictureCv.Name = "LBL_PictureCv"
        Me.LBL_PictureCv.TabIndex = 32
        Me.LBL_PictureCv.Text = "Cv"
        '
        'FRM_Profiles
        '
        Me.FRM_Profiles.Controls.Add(Me.LST_Profiles)
        Me.FRM_Profiles.Location = New System.Drawing.Point(15, 110)
        Me.FRM_Profiles.Name = "FRM_Profiles"
        Me.FRM_Profiles.Size = New System.Drawing.Size(225, 130)
        Me.FRM_Profiles.TabIndex = 33
        Me.FRM_Profiles.TabStop = False
        Me.FRM_Profiles.Text = "Profile"
        Me.LST_Profiles.Location = New System.Drawing.Point(11, 19)
        Me.LST_Profiles.Name = "LST_Profiles"
        Me.LST_Profiles.Size = New System.Drawing.Size(203, 100)
        Me.LST_Profiles.TabIndex = 34
        '
        'Unit combos of the setpoints
        '
        Me.CMB_OverpressureUnits.Location = New System.Drawing.Point(222, 7)
        Me.CMB_OverpressureUnits.Name = "CMB_OverpressureUnits"
        Me.CMB_OverpressureUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_PressureUnits.Location = New System.Drawing.Point(222, 33)
        Me.CMB_PressureUnits.Name = "CMB_PressureUnits"
        Me.CMB_PressureUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_BlowdownPressureUnits.Location = New System.Drawing.Point(222, 59)
        Me.CMB_BlowdownPressureUnits.Name = "CMB_BlowdownPressureUnits"
        Me.CMB_BlowdownPressureUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_BackPressureUnits.Location = New System.Drawing.Point(157, 12)
        Me.CMB_BackPressureUnits.Name = "CMB_BackPressureUnits"
        Me.CMB_BackPressureUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_RemotePipe.Location = New System.Drawing.Point(45, 115)
        Me.CMB_RemotePipe.Name = "CMB_RemotePipe"
        Me.CMB_RemotePipe.Size = New System.Drawing.Size(150, 21)
        '
        'Unit combos of the loss model tab
        '
        Me.CMB_IDUnits.Location = New System.Drawing.Point(110, 119)
        Me.CMB_IDUnits.Name = "CMB_IDUnits"
        Me.CMB_IDUnits.Size = New System.Drawing.Size(90, 21)
        Me.CMB_RestrictedAreaUnits.Location = New System.Drawing.Point(70, 27)
        Me.CMB_RestrictedAreaUnits.Name = "CMB_RestrictedAreaUnits"
        Me.CMB_RestrictedAreaUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_BaseAreaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_BaseAreaType.Location = New System.Drawing.Point(13, 17)
        Me.CMB_BaseAreaType.Name = "CMB_BaseAreaType"
        Me.CMB_BaseAreaType.Size = New System.Drawing.Size(160, 21)
        Me.CMB_UserBaseAreaUnits.Location = New System.Drawing.Point(70, 43)
        Me.CMB_UserBaseAreaUnits.Name = "CMB_UserBaseAreaUnits"
        Me.CMB_UserBaseAreaUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_MultiplierDiameterUnits.Location = New System.Drawing.Point(92, 170)
        Me.CMB_MultiplierDiameterUnits.Name = "CMB_MultiplierDiameterUnits"
        Me.CMB_MultiplierDiameterUnits.Size = New System.Drawing.Size(90, 21)
        '
        'Combos and lists of the optional, sizing and status tabs
        '
        Me.CMB_InitialPressureUnits.Location = New System.Drawing.Point(84, 35)
        Me.CMB_InitialPressureUnits.Name = "CMB_InitialPressureUnits"
        Me.CMB_InitialPressureUnits.Size = New System.Drawing.Size(110, 21)
        Me.CMB_InitialTemperatureUnits.Location = New System.Drawing.Point(84, 73)
        Me.CMB_InitialTemperatureUnits.Name = "CMB_InitialTemperatureUnits"
        Me.CMB_InitialTemperatureUnits.Size = New System.Drawing.Size(110, 21)
        Me.CMB_IconSize.Location = New System.Drawing.Point(133, 72)
        Me.CMB_IconSize.Name = "CMB_IconSize"
        Me.CMB_IconSize.Size = New System.Drawing.Size(60, 21)
        Me.LST_CostsInfo.Location = New System.Drawing.Point(290, 32)
        Me.LST_CostsInfo.Name = "LST_CostsInfo"
        Me.LST_CostsInfo.Size = New System.Drawing.Size(370, 82)
        Me.LST_Constraints.Location = New System.Drawing.Point(290, 171)
        Me.LST_Constraints.Name = "LST_Constraints"
        Me.LST_Constraints.Size = New System.Drawing.Size(370, 79)
        Me.LST_Undefined.Location = New System.Drawing.Point(17, 34)
        Me.LST_Undefined.Name = "LST_Undefined"
        Me.LST_Undefined.Size = New System.Drawing.Size(640, 430)
    End Sub
End Class
