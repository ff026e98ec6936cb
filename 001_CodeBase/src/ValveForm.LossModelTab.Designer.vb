Partial Class ValveForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Visual Basic Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ValveForm))
        '
        'LBL_PctOpen
        '
        Me.LBL_PctOpen.Size = New System.Drawing.Size(49, 15)
        Me.LBL_PctOpen.TabIndex = 35
        Me.LBL_PctOpen.Text = "% &Open:"
        '
        'CMB_IDUnits
        '
        Me.CMB_IDUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_IDUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_IDUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IDUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_IDUnits.Location = New System.Drawing.Point(308, 359)
        Me.CMB_IDUnits.Name = "CMB_IDUnits"
        Me.CMB_IDUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_IDUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_IDUnits.TabIndex = 211
        '
        'TXT_ID
        '
        Me.TXT_ID.AcceptsReturn = True
        Me.TXT_ID.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ID.Location = New System.Drawing.Point(237, 359)
        Me.TXT_ID.MaxLength = 0
        Me.TXT_ID.Name = "TXT_ID"
        Me.TXT_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ID.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ID.TabIndex = 209
        '
        'BTN_IDInfo
        '
        Me.BTN_IDInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_IDInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_IDInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_IDInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_IDInfo.Location = New System.Drawing.Point(307, 337)
        Me.BTN_IDInfo.Name = "BTN_IDInfo"
        Me.BTN_IDInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_IDInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_IDInfo.TabIndex = 208
        Me.BTN_IDInfo.Text = "?"
        Me.BTN_IDInfo.UseVisualStyleBackColor = False
        '
        'BTN_FDInfo
        '
        Me.BTN_FDInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_FDInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_FDInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_FDInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_FDInfo.Location = New System.Drawing.Point(307, 317)
        Me.BTN_FDInfo.Name = "BTN_FDInfo"
        Me.BTN_FDInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_FDInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_FDInfo.TabIndex = 205
        Me.BTN_FDInfo.Text = "?"
        Me.BTN_FDInfo.UseVisualStyleBackColor = False
        '
        'BTN_FLInfo
        '
        Me.BTN_FLInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_FLInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_FLInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_FLInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_FLInfo.Location = New System.Drawing.Point(307, 295)
        Me.BTN_FLInfo.Name = "BTN_FLInfo"
        Me.BTN_FLInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_FLInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_FLInfo.TabIndex = 203
        Me.BTN_FLInfo.Text = "?"
        Me.BTN_FLInfo.UseVisualStyleBackColor = False
        '
        'BTN_CVGuide
        '
        Me.BTN_CVGuide.AutoSize = True
        Me.BTN_CVGuide.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CVGuide.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CVGuide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CVGuide.Location = New System.Drawing.Point(307, 256)
        Me.BTN_CVGuide.Name = "BTN_CVGuide"
        Me.BTN_CVGuide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CVGuide.Size = New System.Drawing.Size(94, 36)
        Me.BTN_CVGuide.TabIndex = 202
        Me.BTN_CVGuide.Text = "Guide for Xt, FL " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and FD..."
        Me.BTN_CVGuide.UseVisualStyleBackColor = False
        '
        'TXT_FD
        '
        Me.TXT_FD.AcceptsReturn = True
        Me.TXT_FD.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FD.Location = New System.Drawing.Point(237, 317)
        Me.TXT_FD.MaxLength = 0
        Me.TXT_FD.Name = "TXT_FD"
        Me.TXT_FD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FD.Size = New System.Drawing.Size(67, 20)
        Me.TXT_FD.TabIndex = 201
        '
        'TXT_FL
        '
        Me.TXT_FL.AcceptsReturn = True
        Me.TXT_FL.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FL.Location = New System.Drawing.Point(237, 294)
        Me.TXT_FL.MaxLength = 0
        Me.TXT_FL.Name = "TXT_FL"
        Me.TXT_FL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FL.Size = New System.Drawing.Size(67, 20)
        Me.TXT_FL.TabIndex = 199
        '
        'TXT_xt
        '
        Me.TXT_xt.AcceptsReturn = True
        Me.TXT_xt.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_xt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_xt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_xt.Location = New System.Drawing.Point(237, 271)
        Me.TXT_xt.MaxLength = 0
        Me.TXT_xt.Name = "TXT_xt"
        Me.TXT_xt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_xt.Size = New System.Drawing.Size(67, 20)
        Me.TXT_xt.TabIndex = 196
        '
        'CHK_Special
        '
        Me.CHK_Special.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Special.Location = New System.Drawing.Point(588, 301)
        Me.CHK_Special.Name = "CHK_Special"
        Me.CHK_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Special.Size = New System.Drawing.Size(172, 16)
        Me.CHK_Special.TabIndex = 195
        Me.CHK_Special.Text = "Use Flo&w Parameter Method"
        Me.CHK_Special.UseVisualStyleBackColor = False
        Me.CHK_Special.Visible = False
        '
        'FRM_RestrictedArea
        '
        Me.FRM_RestrictedArea.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_RestrictedArea.Controls.Add(Me.CMB_RestrictedAreaUnits)
        Me.FRM_RestrictedArea.Controls.Add(Me.TXT_RestrictedArea)
        Me.FRM_RestrictedArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_RestrictedArea.Location = New System.Drawing.Point(14, 392)
        Me.FRM_RestrictedArea.Name = "FRM_RestrictedArea"
        Me.FRM_RestrictedArea.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_RestrictedArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_RestrictedArea.Size = New System.Drawing.Size(180, 67)
        Me.FRM_RestrictedArea.TabIndex = 192
        Me.FRM_RestrictedArea.TabStop = False
        Me.FRM_RestrictedArea.Text = "Re&stricted Flow Area (optional)"
        '
        'CMB_RestrictedAreaUnits
        '
        Me.CMB_RestrictedAreaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_RestrictedAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_RestrictedAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RestrictedAreaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_RestrictedAreaUnits.Location = New System.Drawing.Point(78, 32)
        Me.CMB_RestrictedAreaUnits.Name = "CMB_RestrictedAreaUnits"
        Me.CMB_RestrictedAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_RestrictedAreaUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_RestrictedAreaUnits.TabIndex = 194
        '
        'TXT_RestrictedArea
        '
        Me.TXT_RestrictedArea.AcceptsReturn = True
        Me.TXT_RestrictedArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RestrictedArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RestrictedArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RestrictedArea.Location = New System.Drawing.Point(16, 32)
        Me.TXT_RestrictedArea.MaxLength = 0
        Me.TXT_RestrictedArea.Name = "TXT_RestrictedArea"
        Me.TXT_RestrictedArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RestrictedArea.Size = New System.Drawing.Size(54, 20)
        Me.TXT_RestrictedArea.TabIndex = 193
        '
        'TAB_Curve
        '
        Me.TAB_Curve.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_LossMultipliers)
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_Graph)
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_ParametersAndConstants)
        Me.TAB_Curve.Location = New System.Drawing.Point(406, 7)
        Me.TAB_Curve.Name = "TAB_Curve"
        Me.TAB_Curve.Size = New System.Drawing.Size(356, 250)
        Me.TAB_Curve.TabIndex = 59
        Me.TAB_Curve.TabsSpacing = 0
        Me.TAB_Curve.TabStyle = CType(2, C1.Win.C1Command.TabStyleEnum)
        Me.TAB_Curve.VisualStyle = CType(12, C1.Win.C1Command.VisualStyle)
        Me.TAB_Curve.VisualStyleBase = CType(12, C1.Win.C1Command.VisualStyle)
        '
        'TAB_Curve_LossMultipliers
        '
        Me.TAB_Curve_LossMultipliers.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.LBL_MultiplierDiameterUnits)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.LBL_OptionalColor)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.GRD_LossMultiplier)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.PIC_ButtonImage)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.CMB_MultiplierDiameterUnits)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.TXT_Check)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.BTN_ScaleMultiplier)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.BTN_GetNominalID)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.BTN_EditLossGrid)
        Me.TAB_Curve_LossMultipliers.Location = New System.Drawing.Point(2, 2)
        Me.TAB_Curve_LossMultipliers.Name = "TAB_Curve_LossMultipliers"
        Me.TAB_Curve_LossMultipliers.Size = New System.Drawing.Size(352, 223)
        Me.TAB_Curve_LossMultipliers.TabIndex = 0
        Me.TAB_Curve_LossMultipliers.Text = "  Loss Multi&pliers  "
        '
        'LBL_MultiplierDiameterUnits
        '
        Me.LBL_MultiplierDiameterUnits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MultiplierDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MultiplierDiameterUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MultiplierDiameterUnits.Location = New System.Drawing.Point(9, 160)
        Me.LBL_MultiplierDiameterUnits.Name = "LBL_MultiplierDiameterUnits"
        Me.LBL_MultiplierDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MultiplierDiameterUnits.Size = New System.Drawing.Size(79, 15)
        Me.LBL_MultiplierDiameterUnits.TabIndex = 63
        Me.LBL_MultiplierDiameterUnits.Text = "Diameter Units:"
        '
        'LBL_OptionalColor
        '
        Me.LBL_OptionalColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LBL_OptionalColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_OptionalColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OptionalColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_OptionalColor.Location = New System.Drawing.Point(238, 156)
        Me.LBL_OptionalColor.Name = "LBL_OptionalColor"
        Me.LBL_OptionalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OptionalColor.Size = New System.Drawing.Size(89, 15)
        Me.LBL_OptionalColor.TabIndex = 65
        Me.LBL_OptionalColor.Text = "Optional Data"
        Me.LBL_OptionalColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GRD_LossMultiplier
        '
        Me.GRD_LossMultiplier.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_LossMultiplier.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_LossMultiplier.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_LossMultiplier.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_LossMultiplier.Location = New System.Drawing.Point(12, 11)
        Me.GRD_LossMultiplier.Name = "GRD_LossMultiplier"
        Me.GRD_LossMultiplier.NodeClosedPicture = Nothing
        Me.GRD_LossMultiplier.NodeOpenPicture = Nothing
        Me.GRD_LossMultiplier.OutlineCol = -1
        Me.GRD_LossMultiplier.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_LossMultiplier.Size = New System.Drawing.Size(248, 137)
        Me.GRD_LossMultiplier.TabIndex = 60
        Me.GRD_LossMultiplier.TreeColor = System.Drawing.Color.DarkGray
        '
        'PIC_ButtonImage
        '
        Me.PIC_ButtonImage.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_ButtonImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_ButtonImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_ButtonImage.Image = CType(resources.GetObject("PIC_ButtonImage.Image"), System.Drawing.Image)
        Me.PIC_ButtonImage.Location = New System.Drawing.Point(325, 19)
        Me.PIC_ButtonImage.Name = "PIC_ButtonImage"
        Me.PIC_ButtonImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_ButtonImage.Size = New System.Drawing.Size(13, 6)
        Me.PIC_ButtonImage.TabIndex = 183
        Me.PIC_ButtonImage.TabStop = False
        '
        'CMB_MultiplierDiameterUnits
        '
        Me.CMB_MultiplierDiameterUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_MultiplierDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_MultiplierDiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MultiplierDiameterUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MultiplierDiameterUnits.Location = New System.Drawing.Point(94, 157)
        Me.CMB_MultiplierDiameterUnits.Name = "CMB_MultiplierDiameterUnits"
        Me.CMB_MultiplierDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_MultiplierDiameterUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_MultiplierDiameterUnits.TabIndex = 64
        '
        'TXT_Check
        '
        Me.TXT_Check.AcceptsReturn = True
        Me.TXT_Check.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Check.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Check.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Check.Location = New System.Drawing.Point(301, 61)
        Me.TXT_Check.MaxLength = 0
        Me.TXT_Check.Name = "TXT_Check"
        Me.TXT_Check.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Check.Size = New System.Drawing.Size(49, 20)
        Me.TXT_Check.TabIndex = 62
        Me.TXT_Check.Visible = False
        '
        'BTN_ScaleMultiplier
        '
        Me.BTN_ScaleMultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ScaleMultiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ScaleMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ScaleMultiplier.Location = New System.Drawing.Point(146, 191)
        Me.BTN_ScaleMultiplier.Name = "BTN_ScaleMultiplier"
        Me.BTN_ScaleMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ScaleMultiplier.Size = New System.Drawing.Size(126, 21)
        Me.BTN_ScaleMultiplier.TabIndex = 67
        Me.BTN_ScaleMultiplier.Text = "&Calculate Multipliers"
        Me.BTN_ScaleMultiplier.UseVisualStyleBackColor = False
        '
        'BTN_GetNominalID
        '
        Me.BTN_GetNominalID.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_GetNominalID.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_GetNominalID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_GetNominalID.Location = New System.Drawing.Point(12, 191)
        Me.BTN_GetNominalID.Name = "BTN_GetNominalID"
        Me.BTN_GetNominalID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_GetNominalID.Size = New System.Drawing.Size(129, 21)
        Me.BTN_GetNominalID.TabIndex = 66
        Me.BTN_GetNominalID.Text = "Get Nominal D&iameter..."
        Me.BTN_GetNominalID.UseVisualStyleBackColor = False
        '
        'BTN_EditLossGrid
        '
        Me.BTN_EditLossGrid.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditLossGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditLossGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditLossGrid.Location = New System.Drawing.Point(266, 11)
        Me.BTN_EditLossGrid.Name = "BTN_EditLossGrid"
        Me.BTN_EditLossGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditLossGrid.Size = New System.Drawing.Size(81, 21)
        Me.BTN_EditLossGrid.TabIndex = 61
        Me.BTN_EditLossGrid.Text = "Edit Table      "
        Me.BTN_EditLossGrid.UseVisualStyleBackColor = False
        '
        'TAB_Curve_Graph
        '
        Me.TAB_Curve_Graph.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_Graph.Controls.Add(Me.GRA_Curve)
        Me.TAB_Curve_Graph.Controls.Add(Me.TXT_MaxAxisValue)
        Me.TAB_Curve_Graph.Controls.Add(Me.BTN_UpdateGraph)
        Me.TAB_Curve_Graph.Controls.Add(Me.LBL_MaxAxis)
        Me.TAB_Curve_Graph.Location = New System.Drawing.Point(2, 2)
        Me.TAB_Curve_Graph.Name = "TAB_Curve_Graph"
        Me.TAB_Curve_Graph.Size = New System.Drawing.Size(352, 223)
        Me.TAB_Curve_Graph.TabIndex = 1
        Me.TAB_Curve_Graph.Text = "  &Graph  "
        '
        'GRA_Curve
        '
        Me.GRA_Curve.BackColor = System.Drawing.SystemColors.Window
        Me.GRA_Curve.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GRA_Curve.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GRA_Curve.Location = New System.Drawing.Point(14, 33)
        Me.GRA_Curve.Name = "GRA_Curve"
        Me.GRA_Curve.PropBag = resources.GetString("GRA_Curve.PropBag")
        Me.GRA_Curve.Size = New System.Drawing.Size(324, 175)
        Me.GRA_Curve.TabIndex = 71
        '
        'TXT_MaxAxisValue
        '
        Me.TXT_MaxAxisValue.AcceptsReturn = True
        Me.TXT_MaxAxisValue.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxAxisValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxAxisValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxAxisValue.Location = New System.Drawing.Point(128, 5)
        Me.TXT_MaxAxisValue.MaxLength = 0
        Me.TXT_MaxAxisValue.Name = "TXT_MaxAxisValue"
        Me.TXT_MaxAxisValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxAxisValue.Size = New System.Drawing.Size(61, 20)
        Me.TXT_MaxAxisValue.TabIndex = 69
        '
        'BTN_UpdateGraph
        '
        Me.BTN_UpdateGraph.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UpdateGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UpdateGraph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UpdateGraph.Location = New System.Drawing.Point(197, 5)
        Me.BTN_UpdateGraph.Name = "BTN_UpdateGraph"
        Me.BTN_UpdateGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UpdateGraph.Size = New System.Drawing.Size(110, 21)
        Me.BTN_UpdateGraph.TabIndex = 70
        Me.BTN_UpdateGraph.Text = "Up&date Graph"
        Me.BTN_UpdateGraph.UseVisualStyleBackColor = False
        '
        'LBL_MaxAxis
        '
        Me.LBL_MaxAxis.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MaxAxis.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxAxis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxAxis.Location = New System.Drawing.Point(21, 6)
        Me.LBL_MaxAxis.Name = "LBL_MaxAxis"
        Me.LBL_MaxAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxAxis.Size = New System.Drawing.Size(101, 12)
        Me.LBL_MaxAxis.TabIndex = 68
        Me.LBL_MaxAxis.Text = "Max &X-Axis Value:"
        Me.LBL_MaxAxis.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TAB_Curve_ParametersAndConstants
        '
        Me.TAB_Curve_ParametersAndConstants.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_ParametersAndConstants.Controls.Add(Me.GRD_Constants)
        Me.TAB_Curve_ParametersAndConstants.Controls.Add(Me.IMG_Equation)
        Me.TAB_Curve_ParametersAndConstants.Location = New System.Drawing.Point(2, 2)
        Me.TAB_Curve_ParametersAndConstants.Name = "TAB_Curve_ParametersAndConstants"
        Me.TAB_Curve_ParametersAndConstants.Size = New System.Drawing.Size(352, 223)
        Me.TAB_Curve_ParametersAndConstants.TabIndex = 2
        Me.TAB_Curve_ParametersAndConstants.Text = "  Parameter&s and Constants   "
        '
        'GRD_Constants
        '
        Me.GRD_Constants.Cols = 2
        Me.GRD_Constants.ColumnInfo = "2,1,0,0,0,95,Columns:"
        Me.GRD_Constants.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_Constants.ExtendLastCol = True
        Me.GRD_Constants.FixedRows = 0
        Me.GRD_Constants.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_Constants.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_Constants.Location = New System.Drawing.Point(16, 49)
        Me.GRD_Constants.Name = "GRD_Constants"
        Me.GRD_Constants.NodeClosedPicture = Nothing
        Me.GRD_Constants.NodeOpenPicture = Nothing
        Me.GRD_Constants.OutlineCol = -1
        Me.GRD_Constants.ShowButtons = CType(2, C1.Win.C1FlexGrid.ShowButtonsEnum)
        Me.GRD_Constants.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_Constants.Size = New System.Drawing.Size(272, 159)
        Me.GRD_Constants.TabIndex = 72
        Me.GRD_Constants.TreeColor = System.Drawing.Color.DarkGray
        '
        'IMG_Equation
        '
        Me.IMG_Equation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Equation.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Equation.Location = New System.Drawing.Point(16, 11)
        Me.IMG_Equation.Name = "IMG_Equation"
        Me.IMG_Equation.Size = New System.Drawing.Size(162, 22)
        Me.IMG_Equation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.IMG_Equation.TabIndex = 73
        Me.IMG_Equation.TabStop = False
        '
        'FRM_BaseAreaType
        '
        Me.FRM_BaseAreaType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_BaseAreaType.Controls.Add(Me.CMB_UserBaseAreaUnits)
        Me.FRM_BaseAreaType.Controls.Add(Me.TXT_UserBaseArea)
        Me.FRM_BaseAreaType.Controls.Add(Me.CMB_BaseAreaType)
        Me.FRM_BaseAreaType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_BaseAreaType.Location = New System.Drawing.Point(14, 274)
        Me.FRM_BaseAreaType.Name = "FRM_BaseAreaType"
        Me.FRM_BaseAreaType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_BaseAreaType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_BaseAreaType.Size = New System.Drawing.Size(180, 69)
        Me.FRM_BaseAreaType.TabIndex = 31
        Me.FRM_BaseAreaType.TabStop = False
        Me.FRM_BaseAreaType.Text = "Basis Area for Loss Model"
        '
        'CMB_UserBaseAreaUnits
        '
        Me.CMB_UserBaseAreaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_UserBaseAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_UserBaseAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_UserBaseAreaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_UserBaseAreaUnits.Location = New System.Drawing.Point(71, 41)
        Me.CMB_UserBaseAreaUnits.Name = "CMB_UserBaseAreaUnits"
        Me.CMB_UserBaseAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_UserBaseAreaUnits.Size = New System.Drawing.Size(94, 21)
        Me.CMB_UserBaseAreaUnits.TabIndex = 34
        '
        'TXT_UserBaseArea
        '
        Me.TXT_UserBaseArea.AcceptsReturn = True
        Me.TXT_UserBaseArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_UserBaseArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_UserBaseArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_UserBaseArea.Location = New System.Drawing.Point(13, 41)
        Me.TXT_UserBaseArea.MaxLength = 0
        Me.TXT_UserBaseArea.Name = "TXT_UserBaseArea"
        Me.TXT_UserBaseArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_UserBaseArea.Size = New System.Drawing.Size(54, 20)
        Me.TXT_UserBaseArea.TabIndex = 33
        '
        'CMB_BaseAreaType
        '
        Me.CMB_BaseAreaType.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_BaseAreaType.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_BaseAreaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_BaseAreaType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_BaseAreaType.Location = New System.Drawing.Point(13, 17)
        Me.CMB_BaseAreaType.Name = "CMB_BaseAreaType"
        Me.CMB_BaseAreaType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_BaseAreaType.Size = New System.Drawing.Size(152, 21)
        Me.CMB_BaseAreaType.TabIndex = 32
        '
        'FRM_ValveSource
        '
        Me.FRM_ValveSource.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ValveSource.Controls.Add(Me.OPT_ValveSource_EquivLength)
        Me.FRM_ValveSource.Controls.Add(Me.BTN_AltLossInfo)
        Me.FRM_ValveSource.Controls.Add(Me.CMB_AltLoss)
        Me.FRM_ValveSource.Controls.Add(Me.OPT_ValveSource_Darby3K)
        Me.FRM_ValveSource.Controls.Add(Me.CMB_GenericValves)
        Me.FRM_ValveSource.Controls.Add(Me.OPT_ValveSource_User)
        Me.FRM_ValveSource.Controls.Add(Me.OPT_ValveSource_Handbook)
        Me.FRM_ValveSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ValveSource.Location = New System.Drawing.Point(14, 6)
        Me.FRM_ValveSource.Name = "FRM_ValveSource"
        Me.FRM_ValveSource.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ValveSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ValveSource.Size = New System.Drawing.Size(356, 126)
        Me.FRM_ValveSource.TabIndex = 21
        Me.FRM_ValveSource.TabStop = False
        Me.FRM_ValveSource.Text = "Valve Data Source"
        '
        'OPT_ValveSource_EquivLength
        '
        Me.OPT_ValveSource_EquivLength.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveSource_EquivLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveSource_EquivLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveSource_EquivLength.Location = New System.Drawing.Point(146, 58)
        Me.OPT_ValveSource_EquivLength.Name = "OPT_ValveSource_EquivLength"
        Me.OPT_ValveSource_EquivLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveSource_EquivLength.Size = New System.Drawing.Size(188, 19)
        Me.OPT_ValveSource_EquivLength.TabIndex = 71
        Me.OPT_ValveSource_EquivLength.TabStop = True
        Me.OPT_ValveSource_EquivLength.Tag = "3"
        Me.OPT_ValveSource_EquivLength.Text = "Equivalent Length (English)"
        Me.OPT_ValveSource_EquivLength.UseVisualStyleBackColor = False
        '
        'BTN_AltLossInfo
        '
        Me.BTN_AltLossInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AltLossInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AltLossInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_AltLossInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AltLossInfo.Location = New System.Drawing.Point(322, 58)
        Me.BTN_AltLossInfo.Name = "BTN_AltLossInfo"
        Me.BTN_AltLossInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AltLossInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_AltLossInfo.TabIndex = 70
        Me.BTN_AltLossInfo.Text = "?"
        Me.BTN_AltLossInfo.UseVisualStyleBackColor = False
        '
        'CMB_AltLoss
        '
        Me.CMB_AltLoss.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_AltLoss.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_AltLoss.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_AltLoss.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_AltLoss.Location = New System.Drawing.Point(23, 78)
        Me.CMB_AltLoss.Name = "CMB_AltLoss"
        Me.CMB_AltLoss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_AltLoss.Size = New System.Drawing.Size(319, 21)
        Me.CMB_AltLoss.TabIndex = 26
        '
        'OPT_ValveSource_Darby3K
        '
        Me.OPT_ValveSource_Darby3K.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveSource_Darby3K.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveSource_Darby3K.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveSource_Darby3K.Location = New System.Drawing.Point(11, 59)
        Me.OPT_ValveSource_Darby3K.Name = "OPT_ValveSource_Darby3K"
        Me.OPT_ValveSource_Darby3K.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveSource_Darby3K.Size = New System.Drawing.Size(188, 19)
        Me.OPT_ValveSource_Darby3K.TabIndex = 25
        Me.OPT_ValveSource_Darby3K.TabStop = True
        Me.OPT_ValveSource_Darby3K.Tag = "2"
        Me.OPT_ValveSource_Darby3K.Text = "3-K (Darby)"
        Me.OPT_ValveSource_Darby3K.UseVisualStyleBackColor = False
        '
        'CMB_GenericValves
        '
        Me.CMB_GenericValves.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_GenericValves.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_GenericValves.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_GenericValves.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_GenericValves.Location = New System.Drawing.Point(23, 34)
        Me.CMB_GenericValves.Name = "CMB_GenericValves"
        Me.CMB_GenericValves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_GenericValves.Size = New System.Drawing.Size(319, 21)
        Me.CMB_GenericValves.TabIndex = 23
        '
        'OPT_ValveSource_User
        '
        Me.OPT_ValveSource_User.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveSource_User.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveSource_User.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveSource_User.Location = New System.Drawing.Point(11, 102)
        Me.OPT_ValveSource_User.Name = "OPT_ValveSource_User"
        Me.OPT_ValveSource_User.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveSource_User.Size = New System.Drawing.Size(188, 19)
        Me.OPT_ValveSource_User.TabIndex = 24
        Me.OPT_ValveSource_User.TabStop = True
        Me.OPT_ValveSource_User.Tag = "1"
        Me.OPT_ValveSource_User.Text = "&User Specified"
        Me.OPT_ValveSource_User.UseVisualStyleBackColor = False
        '
        'OPT_ValveSource_Handbook
        '
        Me.OPT_ValveSource_Handbook.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveSource_Handbook.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveSource_Handbook.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveSource_Handbook.Location = New System.Drawing.Point(11, 14)
        Me.OPT_ValveSource_Handbook.Name = "OPT_ValveSource_Handbook"
        Me.OPT_ValveSource_Handbook.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveSource_Handbook.Size = New System.Drawing.Size(188, 19)
        Me.OPT_ValveSource_Handbook.TabIndex = 22
        Me.OPT_ValveSource_Handbook.TabStop = True
        Me.OPT_ValveSource_Handbook.Tag = "0"
        Me.OPT_ValveSource_Handbook.Text = "Handbook &Data"
        Me.OPT_ValveSource_Handbook.UseVisualStyleBackColor = False
        '
        'TXT_Loss
        '
        Me.TXT_Loss.AcceptsReturn = True
        Me.TXT_Loss.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Loss.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Loss.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Loss.Location = New System.Drawing.Point(237, 248)
        Me.TXT_Loss.MaxLength = 0
        Me.TXT_Loss.Name = "TXT_Loss"
        Me.TXT_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Loss.Size = New System.Drawing.Size(67, 20)
        Me.TXT_Loss.TabIndex = 38
        '
        'FRM_LossModel
        '
        Me.FRM_LossModel.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_KvConstant)
        Me.FRM_LossModel.Controls.Add(Me.BTN_CVInfo)
        Me.FRM_LossModel.Controls.Add(Me.BTN_Constants)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_CvConstant)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_KConstant)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_ResistanceCurve)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_EquivLength)
        Me.FRM_LossModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_LossModel.Location = New System.Drawing.Point(14, 137)
        Me.FRM_LossModel.Name = "FRM_LossModel"
        Me.FRM_LossModel.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_LossModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_LossModel.Size = New System.Drawing.Size(180, 135)
        Me.FRM_LossModel.TabIndex = 25
        Me.FRM_LossModel.TabStop = False
        Me.FRM_LossModel.Text = "Loss Model"
        '
        'OPT_Loss_KvConstant
        '
        Me.OPT_Loss_KvConstant.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_KvConstant.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_KvConstant.Enabled = False
        Me.OPT_Loss_KvConstant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_KvConstant.Location = New System.Drawing.Point(11, 38)
        Me.OPT_Loss_KvConstant.Name = "OPT_Loss_KvConstant"
        Me.OPT_Loss_KvConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_KvConstant.Size = New System.Drawing.Size(139, 18)
        Me.OPT_Loss_KvConstant.TabIndex = 192
        Me.OPT_Loss_KvConstant.TabStop = True
        Me.OPT_Loss_KvConstant.Tag = "7"
        Me.OPT_Loss_KvConstant.Text = "K&v"
        Me.OPT_Loss_KvConstant.UseVisualStyleBackColor = False
        '
        'BTN_CVInfo
        '
        Me.BTN_CVInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CVInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CVInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_CVInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CVInfo.Location = New System.Drawing.Point(110, 17)
        Me.BTN_CVInfo.Name = "BTN_CVInfo"
        Me.BTN_CVInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CVInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_CVInfo.TabIndex = 191
        Me.BTN_CVInfo.Text = "?"
        Me.BTN_CVInfo.UseVisualStyleBackColor = False
        '
        'BTN_Constants
        '
        Me.BTN_Constants.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Constants.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Constants.Enabled = False
        Me.BTN_Constants.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Constants.Location = New System.Drawing.Point(30, 104)
        Me.BTN_Constants.Name = "BTN_Constants"
        Me.BTN_Constants.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Constants.Size = New System.Drawing.Size(118, 21)
        Me.BTN_Constants.TabIndex = 30
        Me.BTN_Constants.Text = "&Enter Curve Data..."
        Me.BTN_Constants.UseVisualStyleBackColor = False
        '
        'OPT_Loss_CvConstant
        '
        Me.OPT_Loss_CvConstant.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_CvConstant.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_CvConstant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_CvConstant.Location = New System.Drawing.Point(11, 17)
        Me.OPT_Loss_CvConstant.Name = "OPT_Loss_CvConstant"
        Me.OPT_Loss_CvConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_CvConstant.Size = New System.Drawing.Size(139, 18)
        Me.OPT_Loss_CvConstant.TabIndex = 26
        Me.OPT_Loss_CvConstant.TabStop = True
        Me.OPT_Loss_CvConstant.Tag = "0"
        Me.OPT_Loss_CvConstant.Text = "C&v"
        Me.OPT_Loss_CvConstant.UseVisualStyleBackColor = False
        '
        'OPT_Loss_KConstant
        '
        Me.OPT_Loss_KConstant.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_KConstant.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_KConstant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_KConstant.Location = New System.Drawing.Point(11, 59)
        Me.OPT_Loss_KConstant.Name = "OPT_Loss_KConstant"
        Me.OPT_Loss_KConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_KConstant.Size = New System.Drawing.Size(139, 18)
        Me.OPT_Loss_KConstant.TabIndex = 27
        Me.OPT_Loss_KConstant.TabStop = True
        Me.OPT_Loss_KConstant.Tag = "1"
        Me.OPT_Loss_KConstant.Text = "K &Factor"
        Me.OPT_Loss_KConstant.UseVisualStyleBackColor = False
        '
        'OPT_Loss_ResistanceCurve
        '
        Me.OPT_Loss_ResistanceCurve.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_ResistanceCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_ResistanceCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_ResistanceCurve.Location = New System.Drawing.Point(11, 80)
        Me.OPT_Loss_ResistanceCurve.Name = "OPT_Loss_ResistanceCurve"
        Me.OPT_Loss_ResistanceCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_ResistanceCurve.Size = New System.Drawing.Size(137, 18)
        Me.OPT_Loss_ResistanceCurve.TabIndex = 29
        Me.OPT_Loss_ResistanceCurve.TabStop = True
        Me.OPT_Loss_ResistanceCurve.Tag = "3"
        Me.OPT_Loss_ResistanceCurve.Text = "&Resistance Curve"
        Me.OPT_Loss_ResistanceCurve.UseVisualStyleBackColor = False
        '
        'OPT_Loss_EquivLength
        '
        Me.OPT_Loss_EquivLength.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_EquivLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_EquivLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_EquivLength.Location = New System.Drawing.Point(11, 102)
        Me.OPT_Loss_EquivLength.Name = "OPT_Loss_EquivLength"
        Me.OPT_Loss_EquivLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_EquivLength.Size = New System.Drawing.Size(137, 18)
        Me.OPT_Loss_EquivLength.TabIndex = 193
        Me.OPT_Loss_EquivLength.TabStop = True
        Me.OPT_Loss_EquivLength.Tag = "10"
        Me.OPT_Loss_EquivLength.Text = "Equivalent Length"
        Me.OPT_Loss_EquivLength.UseMnemonic = False
        Me.OPT_Loss_EquivLength.UseVisualStyleBackColor = False
        '
        'LBL_IDOptional
        '
        Me.LBL_IDOptional.BackColor = System.Drawing.Color.Transparent
        Me.LBL_IDOptional.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_IDOptional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_IDOptional.Location = New System.Drawing.Point(333, 340)
        Me.LBL_IDOptional.Name = "LBL_IDOptional"
        Me.LBL_IDOptional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_IDOptional.Size = New System.Drawing.Size(70, 15)
        Me.LBL_IDOptional.TabIndex = 210
        Me.LBL_IDOptional.Text = "(Optional)"
        '
        'LBL_ID
        '
        Me.LBL_ID.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ID.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ID.Location = New System.Drawing.Point(217, 341)
        Me.LBL_ID.Name = "LBL_ID"
        Me.LBL_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ID.Size = New System.Drawing.Size(69, 15)
        Me.LBL_ID.TabIndex = 207
        Me.LBL_ID.Text = "Valve &ID:"
        '
        'LBL_FDOptional
        '
        Me.LBL_FDOptional.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FDOptional.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FDOptional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FDOptional.Location = New System.Drawing.Point(333, 320)
        Me.LBL_FDOptional.Name = "LBL_FDOptional"
        Me.LBL_FDOptional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FDOptional.Size = New System.Drawing.Size(70, 15)
        Me.LBL_FDOptional.TabIndex = 206
        Me.LBL_FDOptional.Text = "(Optional)"
        '
        'LBL_FLOptional
        '
        Me.LBL_FLOptional.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FLOptional.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FLOptional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FLOptional.Location = New System.Drawing.Point(333, 297)
        Me.LBL_FLOptional.Name = "LBL_FLOptional"
        Me.LBL_FLOptional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FLOptional.Size = New System.Drawing.Size(70, 15)
        Me.LBL_FLOptional.TabIndex = 204
        Me.LBL_FLOptional.Text = "(Optional)"
        '
        'LBL_FD
        '
        Me.LBL_FD.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FD.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FD.Location = New System.Drawing.Point(203, 320)
        Me.LBL_FD.Name = "LBL_FD"
        Me.LBL_FD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FD.Size = New System.Drawing.Size(33, 15)
        Me.LBL_FD.TabIndex = 200
        Me.LBL_FD.Text = "F&D:"
        '
        'LBL_FL
        '
        Me.LBL_FL.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FL.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FL.Location = New System.Drawing.Point(203, 297)
        Me.LBL_FL.Name = "LBL_FL"
        Me.LBL_FL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FL.Size = New System.Drawing.Size(33, 15)
        Me.LBL_FL.TabIndex = 198
        Me.LBL_FL.Text = "F&L:"
        '
        'LBL_xt
        '
        Me.LBL_xt.BackColor = System.Drawing.Color.Transparent
        Me.LBL_xt.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_xt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_xt.Location = New System.Drawing.Point(203, 274)
        Me.LBL_xt.Name = "LBL_xt"
        Me.LBL_xt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_xt.Size = New System.Drawing.Size(33, 15)
        Me.LBL_xt.TabIndex = 197
        Me.LBL_xt.Text = "&Xt:"
        '
        'LBL_Loss
        '
        Me.LBL_Loss.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Loss.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Loss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Loss.Location = New System.Drawing.Point(203, 250)
        Me.LBL_Loss.Name = "LBL_Loss"
        Me.LBL_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Loss.Size = New System.Drawing.Size(36, 15)
        Me.LBL_Loss.TabIndex = 37
        Me.LBL_Loss.Text = "C&v:"
        '
        'FRM_ValveDef
        '
        Me.FRM_ValveDef.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Miller)
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Abbreviations)
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Dia)
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_PctOpen)
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_AreaRatio)
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Degrees)
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Crane)
        Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Idelchik)
        Me.FRM_ValveDef.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ValveDef.Location = New System.Drawing.Point(381, 6)
        Me.FRM_ValveDef.Name = "FRM_ValveDef"
        Me.FRM_ValveDef.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ValveDef.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ValveDef.Size = New System.Drawing.Size(357, 83)
        Me.FRM_ValveDef.TabIndex = 51
        Me.FRM_ValveDef.TabStop = False
        Me.FRM_ValveDef.Text = "Handbook Database List Definitions"
        Me.FRM_ValveDef.Visible = False
        '
        'LBL_Abbreviations_Miller
        '
        Me.LBL_Abbreviations_Miller.AutoSize = True
        Me.LBL_Abbreviations_Miller.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Abbreviations_Miller.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Abbreviations_Miller.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Abbreviations_Miller.Location = New System.Drawing.Point(229, 54)
        Me.LBL_Abbreviations_Miller.Name = "LBL_Abbreviations_Miller"
        Me.LBL_Abbreviations_Miller.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Abbreviations_Miller.Size = New System.Drawing.Size(58, 13)
        Me.LBL_Abbreviations_Miller.TabIndex = 59
        Me.LBL_Abbreviations_Miller.Text = "(M) = Miller"
        '
        'LBL_Abbreviations_Abbreviations
        '
        Me.LBL_Abbreviations_Abbreviations.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Abbreviations_Abbreviations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Abbreviations_Abbreviations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Abbreviations_Abbreviations.Location = New System.Drawing.Point(8, 17)
        Me.LBL_Abbreviations_Abbreviations.Name = "LBL_Abbreviations_Abbreviations"
        Me.LBL_Abbreviations_Abbreviations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Abbreviations_Abbreviations.Size = New System.Drawing.Size(123, 14)
        Me.LBL_Abbreviations_Abbreviations.TabIndex = 52
        Me.LBL_Abbreviations_Abbreviations.Text = "Abbreviations:"
        '
        'LBL_Abbreviations_Dia
        '
        Me.LBL_Abbreviations_Dia.AutoSize = True
        Me.LBL_Abbreviations_Dia.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Abbreviations_Dia.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Abbreviations_Dia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Abbreviations_Dia.Location = New System.Drawing.Point(13, 37)
        Me.LBL_Abbreviations_Dia.Name = "LBL_Abbreviations_Dia"
        Me.LBL_Abbreviations_Dia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Abbreviations_Dia.Size = New System.Drawing.Size(69, 13)
        Me.LBL_Abbreviations_Dia.TabIndex = 53
        Me.LBL_Abbreviations_Dia.Text = "D = Diameter"
        '
        'LBL_Abbreviations_PctOpen
        '
        Me.LBL_Abbreviations_PctOpen.AutoSize = True
        Me.LBL_Abbreviations_PctOpen.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Abbreviations_PctOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Abbreviations_PctOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Abbreviations_PctOpen.Location = New System.Drawing.Point(13, 54)
        Me.LBL_Abbreviations_PctOpen.Name = "LBL_Abbreviations_PctOpen"
        Me.LBL_Abbreviations_PctOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Abbreviations_PctOpen.Size = New System.Drawing.Size(100, 13)
        Me.LBL_Abbreviations_PctOpen.TabIndex = 54
        Me.LBL_Abbreviations_PctOpen.Text = "PO = Percent Open"
        '
        'LBL_Abbreviations_AreaRatio
        '
        Me.LBL_Abbreviations_AreaRatio.BackColor = System.Drawing.Color.Transparent
    End Sub

End Class
