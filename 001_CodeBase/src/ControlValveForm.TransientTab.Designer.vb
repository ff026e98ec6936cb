Partial Class ControlValveForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlValveForm))
        OPT_AbsoluteTransientFailure_Absolute.UseVisualStyleBackColor = False
        TAB_Transient.BackColor = System.Drawing.SystemColors.Control
        TAB_Transient.Controls.Add(_FRM_TabFolder_2)
        TAB_Transient.Location = New System.Drawing.Point(2, 25)
        TAB_Transient.Name = "TAB_Transient"
        TAB_Transient.Size = New System.Drawing.Size(747, 369)
        TAB_Transient.TabIndex = 2
        TAB_Transient.Text = "&Transient"
        _FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        _FRM_TabFolder_2.Controls.Add(FRM_ControlTransientData)
        _FRM_TabFolder_2.Controls.Add(FRM_Event)
        _FRM_TabFolder_2.Controls.Add(FRM_ApplyTransient)
        _FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        _FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        _FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        _FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        _FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        _FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        _FRM_TabFolder_2.Size = New System.Drawing.Size(747, 369)
        _FRM_TabFolder_2.TabIndex = 142
        _FRM_TabFolder_2.Text = "Frame1"
        FRM_ControlTransientData.BackColor = System.Drawing.SystemColors.Control
        FRM_ControlTransientData.Controls.Add(OPT_AbsoluteTransient_Relative)
        FRM_ControlTransientData.Controls.Add(OPT_AbsoluteTransient_Absolute)
        FRM_ControlTransientData.Controls.Add(TAB_ControlTransientData)
        FRM_ControlTransientData.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_ControlTransientData.Location = New System.Drawing.Point(351, 16)
        FRM_ControlTransientData.Name = "FRM_ControlTransientData"
        FRM_ControlTransientData.Padding = New System.Windows.Forms.Padding(0)
        FRM_ControlTransientData.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_ControlTransientData.Size = New System.Drawing.Size(284, 302)
        FRM_ControlTransientData.TabIndex = 180
        FRM_ControlTransientData.TabStop = False
        FRM_ControlTransientData.Text = "Transient Data"
        OPT_AbsoluteTransient_Relative.BackColor = System.Drawing.SystemColors.Control
        OPT_AbsoluteTransient_Relative.Cursor = System.Windows.Forms.Cursors.Default
        OPT_AbsoluteTransient_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_AbsoluteTransient_Relative.Location = New System.Drawing.Point(16, 36)
        OPT_AbsoluteTransient_Relative.Name = "OPT_AbsoluteTransient_Relative"
        OPT_AbsoluteTransient_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_AbsoluteTransient_Relative.Size = New System.Drawing.Size(193, 19)
        OPT_AbsoluteTransient_Relative.TabIndex = 182
        OPT_AbsoluteTransient_Relative.TabStop = True
        OPT_AbsoluteTransient_Relative.Tag = "1"
        OPT_AbsoluteTransient_Relative.Text = "Relative To Steady-State Val&ue"
        OPT_AbsoluteTransient_Relative.UseVisualStyleBackColor = False
        OPT_AbsoluteTransient_Absolute.BackColor = System.Drawing.SystemColors.Control
        OPT_AbsoluteTransient_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        OPT_AbsoluteTransient_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_AbsoluteTransient_Absolute.Location = New System.Drawing.Point(16, 17)
        OPT_AbsoluteTransient_Absolute.Name = "OPT_AbsoluteTransient_Absolute"
        OPT_AbsoluteTransient_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_AbsoluteTransient_Absolute.Size = New System.Drawing.Size(145, 19)
        OPT_AbsoluteTransient_Absolute.TabIndex = 181
        OPT_AbsoluteTransient_Absolute.TabStop = True
        OPT_AbsoluteTransient_Absolute.Tag = "0"
        OPT_AbsoluteTransient_Absolute.Text = "Absolute Val&ues"
        OPT_AbsoluteTransient_Absolute.UseVisualStyleBackColor = False
        TAB_ControlTransientData.Alignment = System.Windows.Forms.TabAlignment.Bottom
        TAB_ControlTransientData.Controls.Add(TAB_ControlTransientData_FirstTransient)
        TAB_ControlTransientData.Controls.Add(TAB_ControlTransientData_SecondTransient)
        TAB_ControlTransientData.Location = New System.Drawing.Point(13, 59)
        TAB_ControlTransientData.Name = "TAB_ControlTransientData"
        TAB_ControlTransientData.SelectedIndex = 1
        TAB_ControlTransientData.Size = New System.Drawing.Size(256, 230)
        TAB_ControlTransientData.TabIndex = 183
        TAB_ControlTransientData.TabsSpacing = 0
        TAB_ControlTransientData.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        TAB_ControlTransientData.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
        TAB_ControlTransientData.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Blue
        TAB_ControlTransientData_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        TAB_ControlTransientData_FirstTransient.Controls.Add(FRM_ControlTransientTab_FirstTransient)
        TAB_ControlTransientData_FirstTransient.Location = New System.Drawing.Point(2, 2)
        TAB_ControlTransientData_FirstTransient.Name = "TAB_ControlTransientData_FirstTransient"
        TAB_ControlTransientData_FirstTransient.Size = New System.Drawing.Size(252, 203)
        TAB_ControlTransientData_FirstTransient.TabIndex = 0
        TAB_ControlTransientData_FirstTransient.Text = "&First Transient"
        FRM_ControlTransientTab_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        FRM_ControlTransientTab_FirstTransient.Controls.Add(CHK_RepeatControlTransient_FirstTransient)
        FRM_ControlTransientTab_FirstTransient.Controls.Add(BTN_ShowControlGraph_FirstTransient)
        FRM_ControlTransientTab_FirstTransient.Controls.Add(PIC_ControlTransientButtonImage_FirstTransient)
        FRM_ControlTransientTab_FirstTransient.Controls.Add(GRD_ControlTransientData_FirstTransient)
        FRM_ControlTransientTab_FirstTransient.Controls.Add(BTN_EditControlTransGrid_FirstTransient)
        FRM_ControlTransientTab_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        FRM_ControlTransientTab_FirstTransient.Dock = System.Windows.Forms.DockStyle.Fill
        FRM_ControlTransientTab_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_ControlTransientTab_FirstTransient.Location = New System.Drawing.Point(0, 0)
        FRM_ControlTransientTab_FirstTransient.Name = "FRM_ControlTransientTab_FirstTransient"
        FRM_ControlTransientTab_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_ControlTransientTab_FirstTransient.Size = New System.Drawing.Size(252, 203)
        FRM_ControlTransientTab_FirstTransient.TabIndex = 190
        FRM_ControlTransientTab_FirstTransient.Text = "Frame1"
        CHK_RepeatControlTransient_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        CHK_RepeatControlTransient_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        CHK_RepeatControlTransient_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        CHK_RepeatControlTransient_FirstTransient.Location = New System.Drawing.Point(5, 182)
        CHK_RepeatControlTransient_FirstTransient.Name = "CHK_RepeatControlTransient_FirstTransient"
        CHK_RepeatControlTransient_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        CHK_RepeatControlTransient_FirstTransient.Size = New System.Drawing.Size(105, 23)
        CHK_RepeatControlTransient_FirstTransient.TabIndex = 193
        CHK_RepeatControlTransient_FirstTransient.Text = "&Repeat Transient"
        CHK_RepeatControlTransient_FirstTransient.UseVisualStyleBackColor = False
        BTN_ShowControlGraph_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        BTN_ShowControlGraph_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        BTN_ShowControlGraph_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_ShowControlGraph_FirstTransient.Location = New System.Drawing.Point(94, 160)
        BTN_ShowControlGraph_FirstTransient.Name = "BTN_ShowControlGraph_FirstTransient"
        BTN_ShowControlGraph_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_ShowControlGraph_FirstTransient.Size = New System.Drawing.Size(85, 21)
        BTN_ShowControlGraph_FirstTransient.TabIndex = 192
        BTN_ShowControlGraph_FirstTransient.Text = "Sho&w Graph..."
        BTN_ShowControlGraph_FirstTransient.UseVisualStyleBackColor = False
        PIC_ControlTransientButtonImage_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        PIC_ControlTransientButtonImage_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        PIC_ControlTransientButtonImage_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        PIC_ControlTransientButtonImage_FirstTransient.Image = CType(resources.GetObject("PIC_ControlTransientButtonImage_FirstTransient.Image"), System.Drawing.Image)
        PIC_ControlTransientButtonImage_FirstTransient.Location = New System.Drawing.Point(65, 167)
        PIC_ControlTransientButtonImage_FirstTransient.Name = "PIC_ControlTransientButtonImage_FirstTransient"
        PIC_ControlTransientButtonImage_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        PIC_ControlTransientButtonImage_FirstTransient.Size = New System.Drawing.Size(15, 9)
        PIC_ControlTransientButtonImage_FirstTransient.TabIndex = 191
        PIC_ControlTransientButtonImage_FirstTransient.TabStop = False
        GRD_ControlTransientData_FirstTransient.ColumnInfo = "10,1,0,0,0,95,Columns:"
        GRD_ControlTransientData_FirstTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        GRD_ControlTransientData_FirstTransient.ExtendLastCol = True
        GRD_ControlTransientData_FirstTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        GRD_ControlTransientData_FirstTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        GRD_ControlTransientData_FirstTransient.Location = New System.Drawing.Point(5, 5)
        GRD_ControlTransientData_FirstTransient.Name = "GRD_ControlTransientData_FirstTransient"
        GRD_ControlTransientData_FirstTransient.NodeClosedPicture = Nothing
        GRD_ControlTransientData_FirstTransient.NodeOpenPicture = Nothing
        GRD_ControlTransientData_FirstTransient.OutlineCol = -1
        GRD_ControlTransientData_FirstTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        GRD_ControlTransientData_FirstTransient.Size = New System.Drawing.Size(242, 152)
        GRD_ControlTransientData_FirstTransient.TabIndex = 195
        GRD_ControlTransientData_FirstTransient.TreeColor = System.Drawing.Color.DarkGray
        BTN_EditControlTransGrid_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        BTN_EditControlTransGrid_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        BTN_EditControlTransGrid_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_EditControlTransGrid_FirstTransient.Location = New System.Drawing.Point(5, 160)
        BTN_EditControlTransGrid_FirstTransient.Name = "BTN_EditControlTransGrid_FirstTransient"
        BTN_EditControlTransGrid_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_EditControlTransGrid_FirstTransient.Size = New System.Drawing.Size(81, 21)
        BTN_EditControlTransGrid_FirstTransient.TabIndex = 194
        BTN_EditControlTransGrid_FirstTransient.Text = "E&dit Table      "
        BTN_EditControlTransGrid_FirstTransient.UseVisualStyleBackColor = False
        TAB_ControlTransientData_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        TAB_ControlTransientData_SecondTransient.Controls.Add(FRM_ControlTransientTab_SecondTransient)
        TAB_ControlTransientData_SecondTransient.Location = New System.Drawing.Point(2, 2)
        TAB_ControlTransientData_SecondTransient.Name = "TAB_ControlTransientData_SecondTransient"
        TAB_ControlTransientData_SecondTransient.Size = New System.Drawing.Size(252, 203)
        TAB_ControlTransientData_SecondTransient.TabIndex = 1
        TAB_ControlTransientData_SecondTransient.Text = "S&econd Transient"
        FRM_ControlTransientTab_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        FRM_ControlTransientTab_SecondTransient.Controls.Add(PIC_ControlTransientButtonImage_SecondTransient)
        FRM_ControlTransientTab_SecondTransient.Controls.Add(BTN_ShowControlGraph_SecondTransient)
        FRM_ControlTransientTab_SecondTransient.Controls.Add(CHK_RepeatControlTransient_SecondTransient)
        FRM_ControlTransientTab_SecondTransient.Controls.Add(GRD_ControlTransientData_SecondTransient)
        FRM_ControlTransientTab_SecondTransient.Controls.Add(BTN_EditControlTransGrid_SecondTransient)
        FRM_ControlTransientTab_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        FRM_ControlTransientTab_SecondTransient.Dock = System.Windows.Forms.DockStyle.Fill
        FRM_ControlTransientTab_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_ControlTransientTab_SecondTransient.Location = New System.Drawing.Point(0, 0)
        FRM_ControlTransientTab_SecondTransient.Name = "FRM_ControlTransientTab_SecondTransient"
        FRM_ControlTransientTab_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_ControlTransientTab_SecondTransient.Size = New System.Drawing.Size(252, 203)
        FRM_ControlTransientTab_SecondTransient.TabIndex = 184
        FRM_ControlTransientTab_SecondTransient.Text = "Frame1"
        PIC_ControlTransientButtonImage_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        PIC_ControlTransientButtonImage_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        PIC_ControlTransientButtonImage_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        PIC_ControlTransientButtonImage_SecondTransient.Image = CType(resources.GetObject("PIC_ControlTransientButtonImage_SecondTransient.Image"), System.Drawing.Image)
        PIC_ControlTransientButtonImage_SecondTransient.Location = New System.Drawing.Point(65, 167)
        PIC_ControlTransientButtonImage_SecondTransient.Name = "PIC_ControlTransientButtonImage_SecondTransient"
        PIC_ControlTransientButtonImage_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        PIC_ControlTransientButtonImage_SecondTransient.Size = New System.Drawing.Size(15, 9)
        PIC_ControlTransientButtonImage_SecondTransient.TabIndex = 187
        PIC_ControlTransientButtonImage_SecondTransient.TabStop = False
        BTN_ShowControlGraph_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        BTN_ShowControlGraph_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        BTN_ShowControlGraph_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_ShowControlGraph_SecondTransient.Location = New System.Drawing.Point(94, 160)
        BTN_ShowControlGraph_SecondTransient.Name = "BTN_ShowControlGraph_SecondTransient"
        BTN_ShowControlGraph_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_ShowControlGraph_SecondTransient.Size = New System.Drawing.Size(85, 21)
        BTN_ShowControlGraph_SecondTransient.TabIndex = 186
        BTN_ShowControlGraph_SecondTransient.Text = "Sho&w Graph..."
        BTN_ShowControlGraph_SecondTransient.UseVisualStyleBackColor = False
        CHK_RepeatControlTransient_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        CHK_RepeatControlTransient_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        CHK_RepeatControlTransient_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        CHK_RepeatControlTransient_SecondTransient.Location = New System.Drawing.Point(5, 182)
        CHK_RepeatControlTransient_SecondTransient.Name = "CHK_RepeatControlTransient_SecondTransient"
        CHK_RepeatControlTransient_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        CHK_RepeatControlTransient_SecondTransient.Size = New System.Drawing.Size(105, 23)
        CHK_RepeatControlTransient_SecondTransient.TabIndex = 185
        CHK_RepeatControlTransient_SecondTransient.Text = "&Repeat Transient"
        CHK_RepeatControlTransient_SecondTransient.UseVisualStyleBackColor = False
        GRD_ControlTransientData_SecondTransient.ColumnInfo = "10,1,0,0,0,95,Columns:"
        GRD_ControlTransientData_SecondTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        GRD_ControlTransientData_SecondTransient.ExtendLastCol = True
        GRD_ControlTransientData_SecondTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        GRD_ControlTransientData_SecondTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        GRD_ControlTransientData_SecondTransient.Location = New System.Drawing.Point(5, 5)
        GRD_ControlTransientData_SecondTransient.Name = "GRD_ControlTransientData_SecondTransient"
        GRD_ControlTransientData_SecondTransient.NodeClosedPicture = Nothing
        GRD_ControlTransientData_SecondTransient.NodeOpenPicture = Nothing
        GRD_ControlTransientData_SecondTransient.OutlineCol = -1
        GRD_ControlTransientData_SecondTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        GRD_ControlTransientData_SecondTransient.Size = New System.Drawing.Size(242, 152)
        GRD_ControlTransientData_SecondTransient.TabIndex = 189
        GRD_ControlTransientData_SecondTransient.TreeColor = System.Drawing.Color.DarkGray
        BTN_EditControlTransGrid_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        BTN_EditControlTransGrid_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        BTN_EditControlTransGrid_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_EditControlTransGrid_SecondTransient.Location = New System.Drawing.Point(5, 160)
        BTN_EditControlTransGrid_SecondTransient.Name = "BTN_EditControlTransGrid_SecondTransient"
        BTN_EditControlTransGrid_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_EditControlTransGrid_SecondTransient.Size = New System.Drawing.Size(81, 21)
        BTN_EditControlTransGrid_SecondTransient.TabIndex = 188
        BTN_EditControlTransGrid_SecondTransient.Text = "E&dit Table      "
        BTN_EditControlTransGrid_SecondTransient.UseVisualStyleBackColor = False
        FRM_Event.BackColor = System.Drawing.SystemColors.Control
        FRM_Event.Controls.Add(OPT_StartTransient_DualSequential)
        FRM_Event.Controls.Add(OPT_StartTransient_Single)
        FRM_Event.Controls.Add(OPT_StartTransient_Time)
        FRM_Event.Controls.Add(OPT_StartTransient_DualCyclic)
        FRM_Event.Controls.Add(TAB_Event)
        FRM_Event.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_Event.Location = New System.Drawing.Point(11, 83)
        FRM_Event.Name = "FRM_Event"
        FRM_Event.Padding = New System.Windows.Forms.Padding(0)
        FRM_Event.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_Event.Size = New System.Drawing.Size(330, 235)
        FRM_Event.TabIndex = 146
        FRM_Event.TabStop = False
        FRM_Event.Text = "Initiation of Transient"
        OPT_StartTransient_DualSequential.BackColor = System.Drawing.SystemColors.Control
        OPT_StartTransient_DualSequential.Cursor = System.Windows.Forms.Cursors.Default
        OPT_StartTransient_DualSequential.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_StartTransient_DualSequential.Location = New System.Drawing.Point(118, 36)
        OPT_StartTransient_DualSequential.Name = "OPT_StartTransient_DualSequential"
        OPT_StartTransient_DualSequential.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_StartTransient_DualSequential.Size = New System.Drawing.Size(137, 19)
        OPT_StartTransient_DualSequential.TabIndex = 150
        OPT_StartTransient_DualSequential.TabStop = True
        OPT_StartTransient_DualSequential.Tag = "3"
        OPT_StartTransient_DualSequential.Text = "Dual Event Se&quential"
        OPT_StartTransient_DualSequential.UseVisualStyleBackColor = False
        OPT_StartTransient_Single.BackColor = System.Drawing.SystemColors.Control
        OPT_StartTransient_Single.Cursor = System.Windows.Forms.Cursors.Default
        OPT_StartTransient_Single.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_StartTransient_Single.Location = New System.Drawing.Point(22, 36)
        OPT_StartTransient_Single.Name = "OPT_StartTransient_Single"
        OPT_StartTransient_Single.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_StartTransient_Single.Size = New System.Drawing.Size(90, 19)
        OPT_StartTransient_Single.TabIndex = 149
        OPT_StartTransient_Single.TabStop = True
        OPT_StartTransient_Single.Tag = "1"
        OPT_StartTransient_Single.Text = "&Single Event"
        OPT_StartTransient_Single.UseVisualStyleBackColor = False
        OPT_StartTransient_Time.BackColor = System.Drawing.SystemColors.Control
        OPT_StartTransient_Time.Cursor = System.Windows.Forms.Cursors.Default
        OPT_StartTransient_Time.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_StartTransient_Time.Location = New System.Drawing.Point(22, 18)
        OPT_StartTransient_Time.Name = "OPT_StartTransient_Time"
        OPT_StartTransient_Time.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_StartTransient_Time.Size = New System.Drawing.Size(49, 19)
        OPT_StartTransient_Time.TabIndex = 148
        OPT_StartTransient_Time.TabStop = True
        OPT_StartTransient_Time.Tag = "0"
        OPT_StartTransient_Time.Text = "T&ime"
        OPT_StartTransient_Time.UseVisualStyleBackColor = False
        OPT_StartTransient_DualCyclic.BackColor = System.Drawing.SystemColors.Control
        OPT_StartTransient_DualCyclic.Cursor = System.Windows.Forms.Cursors.Default
        OPT_StartTransient_DualCyclic.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_StartTransient_DualCyclic.Location = New System.Drawing.Point(118, 18)
        OPT_StartTransient_DualCyclic.Name = "OPT_StartTransient_DualCyclic"
        OPT_StartTransient_DualCyclic.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_StartTransient_DualCyclic.Size = New System.Drawing.Size(153, 19)
        OPT_StartTransient_DualCyclic.TabIndex = 147
        OPT_StartTransient_DualCyclic.TabStop = True
        OPT_StartTransient_DualCyclic.Tag = "2"
        OPT_StartTransient_DualCyclic.Text = "Dual Event C&yclic"
        OPT_StartTransient_DualCyclic.UseVisualStyleBackColor = False
        TAB_Event.Alignment = System.Windows.Forms.TabAlignment.Bottom
        TAB_Event.Controls.Add(TAB_Event_FirstEvent)
        TAB_Event.Controls.Add(TAB_Event_SecondEvent)
        TAB_Event.Location = New System.Drawing.Point(16, 60)
        TAB_Event.Name = "TAB_Event"
        TAB_Event.Size = New System.Drawing.Size(298, 162)
        TAB_Event.TabIndex = 151
        TAB_Event.TabsSpacing = 0
        TAB_Event.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        TAB_Event.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
        TAB_Event.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Blue
        TAB_Event_FirstEvent.BackColor = System.Drawing.SystemColors.Control
        TAB_Event_FirstEvent.Controls.Add(FRM_EventTab_FirstEvent)
        TAB_Event_FirstEvent.Location = New System.Drawing.Point(2, 2)
        TAB_Event_FirstEvent.Name = "TAB_Event_FirstEvent"
        TAB_Event_FirstEvent.Size = New System.Drawing.Size(294, 135)
        TAB_Event_FirstEvent.TabIndex = 0
        TAB_Event_FirstEvent.Text = "First Event"
        FRM_EventTab_FirstEvent.BackColor = System.Drawing.SystemColors.Control
        FRM_EventTab_FirstEvent.Controls.Add(CMB_EventOperator_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(CMB_EventSecondObject_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(CMB_EventSecondLocation_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(CMB_EventFirstObject_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(CMB_EventFirstLocation_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(TXT_EventValue_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(CMB_EventValueUnits_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(CMB_EventParameter_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(LBL_Operator_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(LBL_EventSecondObject_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(LBL_EventFirstObject_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(LBL_EventValue_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(LBL_EventParameter_FirstEvent)
        FRM_EventTab_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        FRM_EventTab_FirstEvent.Dock = System.Windows.Forms.DockStyle.Fill
        FRM_EventTab_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_EventTab_FirstEvent.Location = New System.Drawing.Point(0, 0)
        FRM_EventTab_FirstEvent.Name = "FRM_EventTab_FirstEvent"
        FRM_EventTab_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_EventTab_FirstEvent.Size = New System.Drawing.Size(294, 135)
        FRM_EventTab_FirstEvent.TabIndex = 152
        CMB_EventOperator_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventOperator_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventOperator_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventOperator_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventOperator_FirstEvent.Location = New System.Drawing.Point(86, 37)
        CMB_EventOperator_FirstEvent.Name = "CMB_EventOperator_FirstEvent"
        CMB_EventOperator_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventOperator_FirstEvent.Size = New System.Drawing.Size(166, 21)
        CMB_EventOperator_FirstEvent.TabIndex = 160
        CMB_EventSecondObject_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventSecondObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventSecondObject_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventSecondObject_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventSecondObject_FirstEvent.Location = New System.Drawing.Point(86, 111)
        CMB_EventSecondObject_FirstEvent.Name = "CMB_EventSecondObject_FirstEvent"
        CMB_EventSecondObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventSecondObject_FirstEvent.Size = New System.Drawing.Size(115, 21)
        CMB_EventSecondObject_FirstEvent.TabIndex = 159
        CMB_EventSecondLocation_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventSecondLocation_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventSecondLocation_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventSecondLocation_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventSecondLocation_FirstEvent.Location = New System.Drawing.Point(204, 111)
        CMB_EventSecondLocation_FirstEvent.Name = "CMB_EventSecondLocation_FirstEvent"
        CMB_EventSecondLocation_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventSecondLocation_FirstEvent.Size = New System.Drawing.Size(83, 21)
        CMB_EventSecondLocation_FirstEvent.TabIndex = 158
        CMB_EventFirstObject_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventFirstObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventFirstObject_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventFirstObject_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventFirstObject_FirstEvent.Location = New System.Drawing.Point(86, 86)
        CMB_EventFirstObject_FirstEvent.Name = "CMB_EventFirstObject_FirstEvent"
        CMB_EventFirstObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventFirstObject_FirstEvent.Size = New System.Drawing.Size(115, 21)
        CMB_EventFirstObject_FirstEvent.TabIndex = 157
        CMB_EventFirstLocation_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventFirstLocation_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventFirstLocation_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventFirstLocation_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventFirstLocation_FirstEvent.Location = New System.Drawing.Point(204, 86)
        CMB_EventFirstLocation_FirstEvent.Name = "CMB_EventFirstLocation_FirstEvent"
        CMB_EventFirstLocation_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventFirstLocation_FirstEvent.Size = New System.Drawing.Size(83, 21)
        CMB_EventFirstLocation_FirstEvent.TabIndex = 156
        TXT_EventValue_FirstEvent.AcceptsReturn = True
        TXT_EventValue_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        TXT_EventValue_FirstEvent.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_EventValue_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_EventValue_FirstEvent.Location = New System.Drawing.Point(86, 61)
        TXT_EventValue_FirstEvent.MaxLength = 0
        TXT_EventValue_FirstEvent.Name = "TXT_EventValue_FirstEvent"
        TXT_EventValue_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_EventValue_FirstEvent.Size = New System.Drawing.Size(51, 20)
        TXT_EventValue_FirstEvent.TabIndex = 155
        CMB_EventValueUnits_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventValueUnits_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventValueUnits_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventValueUnits_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventValueUnits_FirstEvent.Location = New System.Drawing.Point(140, 61)
        CMB_EventValueUnits_FirstEvent.Name = "CMB_EventValueUnits_FirstEvent"
        CMB_EventValueUnits_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventValueUnits_FirstEvent.Size = New System.Drawing.Size(112, 21)
        CMB_EventValueUnits_FirstEvent.Sorted = True
        CMB_EventValueUnits_FirstEvent.TabIndex = 154
        CMB_EventParameter_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventParameter_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventParameter_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventParameter_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventParameter_FirstEvent.Location = New System.Drawing.Point(86, 13)
        CMB_EventParameter_FirstEvent.Name = "CMB_EventParameter_FirstEvent"
        CMB_EventParameter_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventParameter_FirstEvent.Size = New System.Drawing.Size(201, 21)
        CMB_EventParameter_FirstEvent.Sorted = True
        CMB_EventParameter_FirstEvent.TabIndex = 153
        LBL_Operator_FirstEvent.BackColor = System.Drawing.Color.Transparent
        LBL_Operator_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_Operator_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_Operator_FirstEvent.Location = New System.Drawing.Point(9, 41)
        LBL_Operator_FirstEvent.Name = "LBL_Operator_FirstEvent"
        LBL_Operator_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_Operator_FirstEvent.Size = New System.Drawing.Size(59, 16)
        LBL_Operator_FirstEvent.TabIndex = 165
        LBL_Operator_FirstEvent.Text = "Condition:"
        LBL_EventSecondObject_FirstEvent.BackColor = System.Drawing.Color.Transparent
        LBL_EventSecondObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_EventSecondObject_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_EventSecondObject_FirstEvent.Location = New System.Drawing.Point(9, 115)
        LBL_EventSecondObject_FirstEvent.Name = "LBL_EventSecondObject_FirstEvent"
        LBL_EventSecondObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_EventSecondObject_FirstEvent.Size = New System.Drawing.Size(77, 16)
        LBL_EventSecondObject_FirstEvent.TabIndex = 164
        LBL_EventSecondObject_FirstEvent.Text = "Second Pipe:"
        LBL_EventFirstObject_FirstEvent.BackColor = System.Drawing.Color.Transparent
        LBL_EventFirstObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_EventFirstObject_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_EventFirstObject_FirstEvent.Location = New System.Drawing.Point(9, 90)
        LBL_EventFirstObject_FirstEvent.Name = "LBL_EventFirstObject_FirstEvent"
        LBL_EventFirstObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_EventFirstObject_FirstEvent.Size = New System.Drawing.Size(79, 16)
        LBL_EventFirstObject_FirstEvent.TabIndex = 163
        LBL_EventFirstObject_FirstEvent.Text = "Junction:"
        LBL_EventValue_FirstEvent.BackColor = System.Drawing.Color.Transparent
        LBL_EventValue_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_EventValue_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_EventValue_FirstEvent.Location = New System.Drawing.Point(9, 65)
        LBL_EventValue_FirstEvent.Name = "LBL_EventValue_FirstEvent"
        LBL_EventValue_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_EventValue_FirstEvent.Size = New System.Drawing.Size(65, 16)
        LBL_EventValue_FirstEvent.TabIndex = 162
        LBL_EventValue_FirstEvent.Text = "Value:"
        LBL_EventParameter_FirstEvent.BackColor = System.Drawing.Color.Transparent
        LBL_EventParameter_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_EventParameter_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_EventParameter_FirstEvent.Location = New System.Drawing.Point(9, 17)
        LBL_EventParameter_FirstEvent.Name = "LBL_EventParameter_FirstEvent"
        LBL_EventParameter_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_EventParameter_FirstEvent.Size = New System.Drawing.Size(89, 16)
        LBL_EventParameter_FirstEvent.TabIndex = 161
        LBL_EventParameter_FirstEvent.Text = "Event Type:"
        TAB_Event_SecondEvent.BackColor = System.Drawing.SystemColors.Control
        TAB_Event_SecondEvent.Controls.Add(FRM_EventTab_SecondEvent)
        TAB_Event_SecondEvent.Location = New System.Drawing.Point(2, 2)
        TAB_Event_SecondEvent.Name = "TAB_Event_SecondEvent"
        TAB_Event_SecondEvent.Size = New System.Drawing.Size(294, 135)
        TAB_Event_SecondEvent.TabIndex = 1
        TAB_Event_SecondEvent.Text = "S&econd Event"
        FRM_EventTab_SecondEvent.BackColor = System.Drawing.SystemColors.Control
        FRM_EventTab_SecondEvent.Controls.Add(CMB_EventParameter_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(CMB_EventValueUnits_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(TXT_EventValue_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(CMB_EventFirstLocation_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(CMB_EventFirstObject_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(CMB_EventSecondLocation_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(CMB_EventSecondObject_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(CMB_EventOperator_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(LBL_EventParameter_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(LBL_EventValue_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(LBL_EventFirstObject_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(LBL_EventSecondObject_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(LBL_Operator_SecondEvent)
        FRM_EventTab_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        FRM_EventTab_SecondEvent.Dock = System.Windows.Forms.DockStyle.Fill
        FRM_EventTab_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_EventTab_SecondEvent.Location = New System.Drawing.Point(0, 0)
        FRM_EventTab_SecondEvent.Name = "FRM_EventTab_SecondEvent"
        FRM_EventTab_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_EventTab_SecondEvent.Size = New System.Drawing.Size(294, 135)
        FRM_EventTab_SecondEvent.TabIndex = 166
        CMB_EventParameter_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventParameter_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventParameter_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventParameter_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventParameter_SecondEvent.Location = New System.Drawing.Point(86, 13)
        CMB_EventParameter_SecondEvent.Name = "CMB_EventParameter_SecondEvent"
        CMB_EventParameter_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventParameter_SecondEvent.Size = New System.Drawing.Size(201, 21)
        CMB_EventParameter_SecondEvent.Sorted = True
        CMB_EventParameter_SecondEvent.TabIndex = 174
        CMB_EventValueUnits_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventValueUnits_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventValueUnits_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventValueUnits_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventValueUnits_SecondEvent.Location = New System.Drawing.Point(140, 61)
        CMB_EventValueUnits_SecondEvent.Name = "CMB_EventValueUnits_SecondEvent"
        CMB_EventValueUnits_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventValueUnits_SecondEvent.Size = New System.Drawing.Size(112, 21)
        CMB_EventValueUnits_SecondEvent.Sorted = True
        CMB_EventValueUnits_SecondEvent.TabIndex = 173
        TXT_EventValue_SecondEvent.AcceptsReturn = True
        TXT_EventValue_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        TXT_EventValue_SecondEvent.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_EventValue_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_EventValue_SecondEvent.Location = New System.Drawing.Point(86, 61)
        TXT_EventValue_SecondEvent.MaxLength = 0
        TXT_EventValue_SecondEvent.Name = "TXT_EventValue_SecondEvent"
        TXT_EventValue_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_EventValue_SecondEvent.Size = New System.Drawing.Size(51, 20)
        TXT_EventValue_SecondEvent.TabIndex = 172
        CMB_EventFirstLocation_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventFirstLocation_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventFirstLocation_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventFirstLocation_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventFirstLocation_SecondEvent.Location = New System.Drawing.Point(204, 86)
        CMB_EventFirstLocation_SecondEvent.Name = "CMB_EventFirstLocation_SecondEvent"
        CMB_EventFirstLocation_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventFirstLocation_SecondEvent.Size = New System.Drawing.Size(83, 21)
        CMB_EventFirstLocation_SecondEvent.TabIndex = 171
        CMB_EventFirstObject_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventFirstObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventFirstObject_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventFirstObject_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventFirstObject_SecondEvent.Location = New System.Drawing.Point(86, 86)
        CMB_EventFirstObject_SecondEvent.Name = "CMB_EventFirstObject_SecondEvent"
        CMB_EventFirstObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventFirstObject_SecondEvent.Size = New System.Drawing.Size(115, 21)
        CMB_EventFirstObject_SecondEvent.TabIndex = 170
        CMB_EventSecondLocation_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventSecondLocation_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventSecondLocation_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventSecondLocation_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventSecondLocation_SecondEvent.Location = New System.Drawing.Point(204, 111)
        CMB_EventSecondLocation_SecondEvent.Name = "CMB_EventSecondLocation_SecondEvent"
        CMB_EventSecondLocation_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventSecondLocation_SecondEvent.Size = New System.Drawing.Size(83, 21)
        CMB_EventSecondLocation_SecondEvent.TabIndex = 169
        CMB_EventSecondObject_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventSecondObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventSecondObject_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventSecondObject_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventSecondObject_SecondEvent.Location = New System.Drawing.Point(86, 111)
        CMB_EventSecondObject_SecondEvent.Name = "CMB_EventSecondObject_SecondEvent"
        CMB_EventSecondObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventSecondObject_SecondEvent.Size = New System.Drawing.Size(115, 21)
        CMB_EventSecondObject_SecondEvent.TabIndex = 168
        CMB_EventOperator_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventOperator_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventOperator_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventOperator_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventOperator_SecondEvent.Location = New System.Drawing.Point(86, 37)
        CMB_EventOperator_SecondEvent.Name = "CMB_EventOperator_SecondEvent"
        CMB_EventOperator_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventOperator_SecondEvent.Size = New System.Drawing.Size(166, 21)
        CMB_EventOperator_SecondEvent.TabIndex = 167
        LBL_EventParameter_SecondEvent.BackColor = System.Drawing.Color.Transparent
        LBL_EventParameter_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_EventParameter_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_EventParameter_SecondEvent.Location = New System.Drawing.Point(9, 17)
        LBL_EventParameter_SecondEvent.Name = "LBL_EventParameter_SecondEvent"
        LBL_EventParameter_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_EventParameter_SecondEvent.Size = New System.Drawing.Size(89, 16)
        LBL_EventParameter_SecondEvent.TabIndex = 179
        LBL_EventParameter_SecondEvent.Text = "Event Type:"
        LBL_EventValue_SecondEvent.BackColor = System.Drawing.Color.Transparent
        LBL_EventValue_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_EventValue_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_EventValue_SecondEvent.Location = New System.Drawing.Point(9, 65)
        LBL_EventValue_SecondEvent.Name = "LBL_EventValue_SecondEvent"
        LBL_EventValue_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_EventValue_SecondEvent.Size = New System.Drawing.Size(65, 16)
        LBL_EventValue_SecondEvent.TabIndex = 178
        LBL_EventValue_SecondEvent.Text = "Value:"
        LBL_EventFirstObject_SecondEvent.BackColor = System.Drawing.Color.Transparent
        LBL_EventFirstObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_EventFirstObject_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_EventFirstObject_SecondEvent.Location = New System.Drawing.Point(9, 90)
        LBL_EventFirstObject_SecondEvent.Name = "LBL_EventFirstObject_SecondEvent"
        LBL_EventFirstObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_EventFirstObject_SecondEvent.Size = New System.Drawing.Size(80, 16)
        LBL_EventFirstObject_SecondEvent.TabIndex = 177
        LBL_EventFirstObject_SecondEvent.Text = "Junction:"
        LBL_EventSecondObject_SecondEvent.BackColor = System.Drawing.Color.Transparent
        LBL_EventSecondObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_EventSecondObject_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_EventSecondObject_SecondEvent.Location = New System.Drawing.Point(9, 115)
        LBL_EventSecondObject_SecondEvent.Name = "LBL_EventSecondObject_SecondEvent"
        LBL_EventSecondObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_EventSecondObject_SecondEvent.Size = New System.Drawing.Size(77, 16)
        LBL_EventSecondObject_SecondEvent.TabIndex = 176
        LBL_EventSecondObject_SecondEvent.Text = "Second Pipe:"
        LBL_Operator_SecondEvent.BackColor = System.Drawing.Color.Transparent
        LBL_Operator_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_Operator_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_Operator_SecondEvent.Location = New System.Drawing.Point(9, 41)
        LBL_Operator_SecondEvent.Name = "LBL_Operator_SecondEvent"
        LBL_Operator_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_Operator_SecondEvent.Size = New System.Drawing.Size(59, 16)
        LBL_Operator_SecondEvent.TabIndex = 175
        LBL_Operator_SecondEvent.Text = "Condition:"
        FRM_ApplyTransient.BackColor = System.Drawing.SystemColors.Control
        FRM_ApplyTransient.Controls.Add(OPT_ApplyTransient_Ignore)
    End Sub
#End Region 
End Class
