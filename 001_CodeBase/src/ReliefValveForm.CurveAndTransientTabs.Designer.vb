Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReliefValveForm))
        '
        'LBL_MultiplierDiameterUnits
        '
        Me.LBL_MultiplierDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MultiplierDiameterUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MultiplierDiameterUnits.Location = New System.Drawing.Point(12, 174)
        Me.LBL_MultiplierDiameterUnits.Name = "LBL_MultiplierDiameterUnits"
        Me.LBL_MultiplierDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MultiplierDiameterUnits.Size = New System.Drawing.Size(78, 13)
        Me.LBL_MultiplierDiameterUnits.TabIndex = 43
        Me.LBL_MultiplierDiameterUnits.Text = "Diameter Units:"
        '
        'LBL_OptionalColor
        '
        Me.LBL_OptionalColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LBL_OptionalColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_OptionalColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OptionalColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_OptionalColor.Location = New System.Drawing.Point(207, 172)
        Me.LBL_OptionalColor.Name = "LBL_OptionalColor"
        Me.LBL_OptionalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OptionalColor.Size = New System.Drawing.Size(89, 15)
        Me.LBL_OptionalColor.TabIndex = 45
        Me.LBL_OptionalColor.Text = "Optional Data"
        Me.LBL_OptionalColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GRD_LossMultiplier
        '
        Me.GRD_LossMultiplier.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_LossMultiplier.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_LossMultiplier.Location = New System.Drawing.Point(12, 11)
        Me.GRD_LossMultiplier.Name = "GRD_LossMultiplier"
        Me.GRD_LossMultiplier.NodeClosedPicture = Nothing
        Me.GRD_LossMultiplier.NodeOpenPicture = Nothing
        Me.GRD_LossMultiplier.OutlineCol = -1
        Me.GRD_LossMultiplier.Size = New System.Drawing.Size(192, 179)
        Me.GRD_LossMultiplier.TabIndex = 40
        Me.GRD_LossMultiplier.TreeColor = System.Drawing.Color.DarkGray
        '
        '_PIC_ButtonImage_1
        '
        Me._PIC_ButtonImage_1.BackColor = System.Drawing.SystemColors.Control
        Me._PIC_ButtonImage_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._PIC_ButtonImage_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._PIC_ButtonImage_1.Image = CType(resources.GetObject("_PIC_ButtonImage_1.Image"), System.Drawing.Image)
        Me._PIC_ButtonImage_1.Location = New System.Drawing.Point(325, 19)
        Me._PIC_ButtonImage_1.Name = "_PIC_ButtonImage_1"
        Me._PIC_ButtonImage_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._PIC_ButtonImage_1.Size = New System.Drawing.Size(14, 10)
        Me._PIC_ButtonImage_1.TabIndex = 59
        Me._PIC_ButtonImage_1.TabStop = False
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
        Me.TXT_Check.TabIndex = 42
        Me.TXT_Check.Visible = False
        '
        'BTN_ScaleMultiplier
        '
        Me.BTN_ScaleMultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ScaleMultiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ScaleMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ScaleMultiplier.Location = New System.Drawing.Point(146, 196)
        Me.BTN_ScaleMultiplier.Name = "BTN_ScaleMultiplier"
        Me.BTN_ScaleMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ScaleMultiplier.Size = New System.Drawing.Size(126, 21)
        Me.BTN_ScaleMultiplier.TabIndex = 47
        Me.BTN_ScaleMultiplier.Text = "Calculate Multipliers"
        Me.BTN_ScaleMultiplier.UseVisualStyleBackColor = False
        '
        'BTN_GetNominalID
        '
        Me.BTN_GetNominalID.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_GetNominalID.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_GetNominalID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_GetNominalID.Location = New System.Drawing.Point(12, 196)
        Me.BTN_GetNominalID.Name = "BTN_GetNominalID"
        Me.BTN_GetNominalID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_GetNominalID.Size = New System.Drawing.Size(129, 21)
        Me.BTN_GetNominalID.TabIndex = 46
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
        Me.BTN_EditLossGrid.TabIndex = 41
        Me.BTN_EditLossGrid.Text = "Edit Table      "
        Me.BTN_EditLossGrid.UseVisualStyleBackColor = False
        '
        'TAB_Curve_Graph
        '
        Me.TAB_Curve_Graph.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_Graph.Controls.Add(Me.LBL_MaxXValue)
        Me.TAB_Curve_Graph.Controls.Add(Me.GRA_Curve)
        Me.TAB_Curve_Graph.Controls.Add(Me.TXT_MaxAxisValue)
        Me.TAB_Curve_Graph.Controls.Add(Me.BTN_UpdateGraph)
        Me.TAB_Curve_Graph.Location = New System.Drawing.Point(2, 2)
        Me.TAB_Curve_Graph.Name = "TAB_Curve_Graph"
        Me.TAB_Curve_Graph.Size = New System.Drawing.Size(352, 218)
        Me.TAB_Curve_Graph.TabIndex = 1
        Me.TAB_Curve_Graph.Text = "&Graph"
        '
        'LBL_MaxXValue
        '
        Me.LBL_MaxXValue.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MaxXValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxXValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxXValue.Location = New System.Drawing.Point(25, 7)
        Me.LBL_MaxXValue.Name = "LBL_MaxXValue"
        Me.LBL_MaxXValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxXValue.Size = New System.Drawing.Size(100, 16)
        Me.LBL_MaxXValue.TabIndex = 48
        Me.LBL_MaxXValue.Text = "Max &X-Axis Value:"
        Me.LBL_MaxXValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GRA_Curve
        '
        Me.GRA_Curve.BackColor = System.Drawing.SystemColors.Window
        Me.GRA_Curve.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GRA_Curve.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GRA_Curve.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GRA_Curve.Location = New System.Drawing.Point(18, 32)
        Me.GRA_Curve.Name = "GRA_Curve"
        Me.GRA_Curve.PropBag = resources.GetString("GRA_Curve.PropBag")
        Me.GRA_Curve.Size = New System.Drawing.Size(316, 178)
        Me.GRA_Curve.TabIndex = 51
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
        Me.TXT_MaxAxisValue.TabIndex = 49
        '
        'BTN_UpdateGraph
        '
        Me.BTN_UpdateGraph.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UpdateGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UpdateGraph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UpdateGraph.Location = New System.Drawing.Point(197, 5)
        Me.BTN_UpdateGraph.Name = "BTN_UpdateGraph"
        Me.BTN_UpdateGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UpdateGraph.Size = New System.Drawing.Size(110, 22)
        Me.BTN_UpdateGraph.TabIndex = 50
        Me.BTN_UpdateGraph.Text = "Up&date Graph"
        Me.BTN_UpdateGraph.UseVisualStyleBackColor = False
        '
        'TAB_Curve_ParametersAndConstants
        '
        Me.TAB_Curve_ParametersAndConstants.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_ParametersAndConstants.Controls.Add(Me.IMG_Equation)
        Me.TAB_Curve_ParametersAndConstants.Controls.Add(Me.GRD_Constants)
        Me.TAB_Curve_ParametersAndConstants.Location = New System.Drawing.Point(2, 2)
        Me.TAB_Curve_ParametersAndConstants.Name = "TAB_Curve_ParametersAndConstants"
        Me.TAB_Curve_ParametersAndConstants.Size = New System.Drawing.Size(352, 218)
        Me.TAB_Curve_ParametersAndConstants.TabIndex = 2
        Me.TAB_Curve_ParametersAndConstants.Text = "Parameter&s and Constants"
        '
        'IMG_Equation
        '
        Me.IMG_Equation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Equation.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Equation.Location = New System.Drawing.Point(16, 9)
        Me.IMG_Equation.Name = "IMG_Equation"
        Me.IMG_Equation.Size = New System.Drawing.Size(162, 22)
        Me.IMG_Equation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.IMG_Equation.TabIndex = 0
        Me.IMG_Equation.TabStop = False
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
        Me.GRD_Constants.Location = New System.Drawing.Point(16, 43)
        Me.GRD_Constants.Name = "GRD_Constants"
        Me.GRD_Constants.NodeClosedPicture = Nothing
        Me.GRD_Constants.NodeOpenPicture = Nothing
        Me.GRD_Constants.OutlineCol = -1
        Me.GRD_Constants.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_Constants.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_Constants.Size = New System.Drawing.Size(272, 170)
        Me.GRD_Constants.TabIndex = 52
        Me.GRD_Constants.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_BaseAreaType
        '
        Me.FRM_BaseAreaType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_BaseAreaType.Controls.Add(Me.CMB_BaseAreaType)
        Me.FRM_BaseAreaType.Controls.Add(Me.TXT_UserBaseArea)
        Me.FRM_BaseAreaType.Controls.Add(Me.CMB_UserBaseAreaUnits)
        Me.FRM_BaseAreaType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_BaseAreaType.Location = New System.Drawing.Point(10, 267)
        Me.FRM_BaseAreaType.Name = "FRM_BaseAreaType"
        Me.FRM_BaseAreaType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_BaseAreaType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_BaseAreaType.Size = New System.Drawing.Size(183, 69)
        Me.FRM_BaseAreaType.TabIndex = 34
        Me.FRM_BaseAreaType.TabStop = False
        Me.FRM_BaseAreaType.Text = "Basis Area for Loss Model"
        '
        'TXT_UserBaseArea
        '
        Me.TXT_UserBaseArea.AcceptsReturn = True
        Me.TXT_UserBaseArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_UserBaseArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_UserBaseArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_UserBaseArea.Location = New System.Drawing.Point(13, 43)
        Me.TXT_UserBaseArea.MaxLength = 0
        Me.TXT_UserBaseArea.Name = "TXT_UserBaseArea"
        Me.TXT_UserBaseArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_UserBaseArea.Size = New System.Drawing.Size(54, 20)
        Me.TXT_UserBaseArea.TabIndex = 36
        '
        'FRM_RestrictedArea
        '
        Me.FRM_RestrictedArea.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_RestrictedArea.Controls.Add(Me.CMB_RestrictedAreaUnits)
        Me.FRM_RestrictedArea.Controls.Add(Me.TXT_RestrictedArea)
        Me.FRM_RestrictedArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_RestrictedArea.Location = New System.Drawing.Point(10, 385)
        Me.FRM_RestrictedArea.Name = "FRM_RestrictedArea"
        Me.FRM_RestrictedArea.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_RestrictedArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_RestrictedArea.Size = New System.Drawing.Size(183, 60)
        Me.FRM_RestrictedArea.TabIndex = 61
        Me.FRM_RestrictedArea.TabStop = False
        Me.FRM_RestrictedArea.Text = "Re&stricted Flow Area (optional)"
        '
        'TXT_RestrictedArea
        '
        Me.TXT_RestrictedArea.AcceptsReturn = True
        Me.TXT_RestrictedArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RestrictedArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RestrictedArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RestrictedArea.Location = New System.Drawing.Point(13, 27)
        Me.TXT_RestrictedArea.MaxLength = 0
        Me.TXT_RestrictedArea.Name = "TXT_RestrictedArea"
        Me.TXT_RestrictedArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RestrictedArea.Size = New System.Drawing.Size(54, 20)
        Me.TXT_RestrictedArea.TabIndex = 62
        '
        'FRM_Loss
        '
        Me.FRM_Loss.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Loss.Controls.Add(Me.TXT_Loss)
        Me.FRM_Loss.Controls.Add(Me.TXT_xt)
        Me.FRM_Loss.Controls.Add(Me.TXT_FL)
        Me.FRM_Loss.Controls.Add(Me.TXT_FD)
        Me.FRM_Loss.Controls.Add(Me.TXT_ID)
        Me.FRM_Loss.Controls.Add(Me.CMB_IDUnits)
        Me.FRM_Loss.Controls.Add(Me.BTN_FLInfo)
        Me.FRM_Loss.Controls.Add(Me.BTN_FDInfo)
        Me.FRM_Loss.Controls.Add(Me.BTN_IDInfo)
        Me.FRM_Loss.Controls.Add(Me.BTN_CVGuide)
        Me.FRM_Loss.Controls.Add(Me.LBL_Loss)
        Me.FRM_Loss.Controls.Add(Me.LBL_xt)
        Me.FRM_Loss.Controls.Add(Me.LBL_FL)
        Me.FRM_Loss.Controls.Add(Me.LBL_FD)
        Me.FRM_Loss.Controls.Add(Me.LBL_ID)
        Me.FRM_Loss.Controls.Add(Me.LBL_FLOptional)
        Me.FRM_Loss.Controls.Add(Me.LBL_FDOptional)
        Me.FRM_Loss.Controls.Add(Me.LBL_IDOptional)
        Me.FRM_Loss.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_Loss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Loss.Location = New System.Drawing.Point(191, 19)
        Me.FRM_Loss.Name = "FRM_Loss"
        Me.FRM_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Loss.Size = New System.Drawing.Size(213, 155)
        Me.FRM_Loss.TabIndex = 64
        Me.FRM_Loss.Text = "Frame1"
        '
        'TXT_Loss
        '
        Me.TXT_Loss.AcceptsReturn = True
        Me.TXT_Loss.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Loss.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Loss.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Loss.Location = New System.Drawing.Point(40, 9)
        Me.TXT_Loss.MaxLength = 0
        Me.TXT_Loss.Name = "TXT_Loss"
        Me.TXT_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Loss.Size = New System.Drawing.Size(67, 20)
        Me.TXT_Loss.TabIndex = 74
        '
        'TXT_xt
        '
        Me.TXT_xt.AcceptsReturn = True
        Me.TXT_xt.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_xt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_xt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_xt.Location = New System.Drawing.Point(40, 32)
        Me.TXT_xt.MaxLength = 0
        Me.TXT_xt.Name = "TXT_xt"
        Me.TXT_xt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_xt.Size = New System.Drawing.Size(67, 20)
        Me.TXT_xt.TabIndex = 73
        '
        'TXT_FL
        '
        Me.TXT_FL.AcceptsReturn = True
        Me.TXT_FL.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FL.Location = New System.Drawing.Point(40, 54)
        Me.TXT_FL.MaxLength = 0
        Me.TXT_FL.Name = "TXT_FL"
        Me.TXT_FL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FL.Size = New System.Drawing.Size(67, 20)
        Me.TXT_FL.TabIndex = 72
        '
        'TXT_FD
        '
        Me.TXT_FD.AcceptsReturn = True
        Me.TXT_FD.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FD.Location = New System.Drawing.Point(40, 76)
        Me.TXT_FD.MaxLength = 0
        Me.TXT_FD.Name = "TXT_FD"
        Me.TXT_FD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FD.Size = New System.Drawing.Size(67, 20)
        Me.TXT_FD.TabIndex = 71
        '
        'TXT_ID
        '
        Me.TXT_ID.AcceptsReturn = True
        Me.TXT_ID.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ID.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ID.Location = New System.Drawing.Point(40, 119)
        Me.TXT_ID.MaxLength = 0
        Me.TXT_ID.Name = "TXT_ID"
        Me.TXT_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ID.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ID.TabIndex = 70
        '
        'BTN_FLInfo
        '
        Me.BTN_FLInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_FLInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_FLInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_FLInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_FLInfo.Location = New System.Drawing.Point(110, 52)
        Me.BTN_FLInfo.Name = "BTN_FLInfo"
        Me.BTN_FLInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_FLInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_FLInfo.TabIndex = 68
        Me.BTN_FLInfo.Text = "?"
        Me.BTN_FLInfo.UseVisualStyleBackColor = False
        '
        'BTN_FDInfo
        '
        Me.BTN_FDInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_FDInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_FDInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_FDInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_FDInfo.Location = New System.Drawing.Point(110, 75)
        Me.BTN_FDInfo.Name = "BTN_FDInfo"
        Me.BTN_FDInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_FDInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_FDInfo.TabIndex = 67
        Me.BTN_FDInfo.Text = "?"
        Me.BTN_FDInfo.UseVisualStyleBackColor = False
        '
        'BTN_IDInfo
        '
        Me.BTN_IDInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_IDInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_IDInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_IDInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_IDInfo.Location = New System.Drawing.Point(110, 97)
        Me.BTN_IDInfo.Name = "BTN_IDInfo"
        Me.BTN_IDInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_IDInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_IDInfo.TabIndex = 66
        Me.BTN_IDInfo.Text = "?"
        Me.BTN_IDInfo.UseVisualStyleBackColor = False
        '
        'BTN_CVGuide
        '
        Me.BTN_CVGuide.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CVGuide.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CVGuide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CVGuide.Location = New System.Drawing.Point(110, 8)
        Me.BTN_CVGuide.Name = "BTN_CVGuide"
        Me.BTN_CVGuide.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CVGuide.Size = New System.Drawing.Size(90, 36)
        Me.BTN_CVGuide.TabIndex = 65
        Me.BTN_CVGuide.Text = "&Guide for Xt, FL and FD..."
        Me.BTN_CVGuide.UseVisualStyleBackColor = False
        '
        'LBL_Loss
        '
        Me.LBL_Loss.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Loss.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Loss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Loss.Location = New System.Drawing.Point(10, 11)
        Me.LBL_Loss.Name = "LBL_Loss"
        Me.LBL_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Loss.Size = New System.Drawing.Size(33, 15)
        Me.LBL_Loss.TabIndex = 82
        Me.LBL_Loss.Text = "C&v:"
        '
        'LBL_xt
        '
        Me.LBL_xt.BackColor = System.Drawing.Color.Transparent
        Me.LBL_xt.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_xt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_xt.Location = New System.Drawing.Point(10, 34)
        Me.LBL_xt.Name = "LBL_xt"
        Me.LBL_xt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_xt.Size = New System.Drawing.Size(33, 15)
        Me.LBL_xt.TabIndex = 81
        Me.LBL_xt.Text = "&Xt:"
        '
        'LBL_FL
        '
        Me.LBL_FL.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FL.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FL.Location = New System.Drawing.Point(10, 57)
        Me.LBL_FL.Name = "LBL_FL"
        Me.LBL_FL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FL.Size = New System.Drawing.Size(33, 15)
        Me.LBL_FL.TabIndex = 80
        Me.LBL_FL.Text = "F&L:"
        '
        'LBL_FD
        '
        Me.LBL_FD.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FD.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FD.Location = New System.Drawing.Point(10, 79)
        Me.LBL_FD.Name = "LBL_FD"
        Me.LBL_FD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FD.Size = New System.Drawing.Size(33, 15)
        Me.LBL_FD.TabIndex = 79
        Me.LBL_FD.Text = "F&D:"
        '
        'LBL_ID
        '
        Me.LBL_ID.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ID.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ID.Location = New System.Drawing.Point(10, 102)
        Me.LBL_ID.Name = "LBL_ID"
        Me.LBL_ID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ID.Size = New System.Drawing.Size(69, 15)
        Me.LBL_ID.TabIndex = 78
        Me.LBL_ID.Text = "Valv&e ID:"
        '
        'LBL_FLOptional
        '
        Me.LBL_FLOptional.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FLOptional.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FLOptional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FLOptional.Location = New System.Drawing.Point(136, 57)
        Me.LBL_FLOptional.Name = "LBL_FLOptional"
        Me.LBL_FLOptional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FLOptional.Size = New System.Drawing.Size(70, 15)
        Me.LBL_FLOptional.TabIndex = 77
        Me.LBL_FLOptional.Text = "(Optional)"
        '
        'LBL_FDOptional
        '
        Me.LBL_FDOptional.BackColor = System.Drawing.Color.Transparent
        Me.LBL_FDOptional.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FDOptional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FDOptional.Location = New System.Drawing.Point(136, 80)
        Me.LBL_FDOptional.Name = "LBL_FDOptional"
        Me.LBL_FDOptional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FDOptional.Size = New System.Drawing.Size(70, 15)
        Me.LBL_FDOptional.TabIndex = 76
        Me.LBL_FDOptional.Text = "(Optional)"
        '
        'LBL_IDOptional
        '
        Me.LBL_IDOptional.BackColor = System.Drawing.Color.Transparent
        Me.LBL_IDOptional.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_IDOptional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_IDOptional.Location = New System.Drawing.Point(136, 102)
        Me.LBL_IDOptional.Name = "LBL_IDOptional"
        Me.LBL_IDOptional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_IDOptional.Size = New System.Drawing.Size(70, 15)
        Me.LBL_IDOptional.TabIndex = 75
        Me.LBL_IDOptional.Text = "(Optional)"
        '
        'TAB_Transient
        '
        Me.TAB_Transient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Transient.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_Transient.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Transient.Name = "TAB_Transient"
        Me.TAB_Transient.Size = New System.Drawing.Size(675, 483)
        Me.TAB_Transient.TabIndex = 1
        Me.TAB_Transient.Text = "&Transient"
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_ApplyTransient)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_TransientData)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(675, 483)
        Me._FRM_TabFolder_1.TabIndex = 134
        Me._FRM_TabFolder_1.Text = "Frame1"
        '
        'FRM_ApplyTransient
        '
        Me.FRM_ApplyTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_None)
        Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_Ignore)
        Me.FRM_ApplyTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ApplyTransient.Location = New System.Drawing.Point(16, 13)
        Me.FRM_ApplyTransient.Name = "FRM_ApplyTransient"
        Me.FRM_ApplyTransient.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ApplyTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ApplyTransient.Size = New System.Drawing.Size(161, 63)
        Me.FRM_ApplyTransient.TabIndex = 149
        Me.FRM_ApplyTransient.TabStop = False
        Me.FRM_ApplyTransient.Text = "Transient Special Condition"
        '
        'OPT_ApplyTransient_None
        '
        Me.OPT_ApplyTransient_None.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ApplyTransient_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ApplyTransient_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ApplyTransient_None.Location = New System.Drawing.Point(11, 17)
        Me.OPT_ApplyTransient_None.Name = "OPT_ApplyTransient_None"
        Me.OPT_ApplyTransient_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ApplyTransient_None.Size = New System.Drawing.Size(121, 19)
        Me.OPT_ApplyTransient_None.TabIndex = 151
        Me.OPT_ApplyTransient_None.TabStop = True
        Me.OPT_ApplyTransient_None.Tag = "0"
        Me.OPT_ApplyTransient_None.Text = "&None"
        Me.OPT_ApplyTransient_None.UseVisualStyleBackColor = False
        '
        'OPT_ApplyTransient_Ignore
        '
        Me.OPT_ApplyTransient_Ignore.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ApplyTransient_Ignore.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ApplyTransient_Ignore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ApplyTransient_Ignore.Location = New System.Drawing.Point(11, 36)
        Me.OPT_ApplyTransient_Ignore.Name = "OPT_ApplyTransient_Ignore"
        Me.OPT_ApplyTransient_Ignore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ApplyTransient_Ignore.Size = New System.Drawing.Size(129, 19)
        Me.OPT_ApplyTransient_Ignore.TabIndex = 150
        Me.OPT_ApplyTransient_Ignore.TabStop = True
        Me.OPT_ApplyTransient_Ignore.Tag = "1"
        Me.OPT_ApplyTransient_Ignore.Text = "I&gnore Transient Data"
        Me.OPT_ApplyTransient_Ignore.UseVisualStyleBackColor = False
        '
        'FRM_TransientData
        '
        Me.FRM_TransientData.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientData.Controls.Add(Me.OPT_AbsoluteTransient_Absolute)
        Me.FRM_TransientData.Controls.Add(Me.OPT_AbsoluteTransient_Relative)
        Me.FRM_TransientData.Controls.Add(Me.TAB_TransientData)
        Me.FRM_TransientData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientData.Location = New System.Drawing.Point(187, 13)
        Me.FRM_TransientData.Name = "FRM_TransientData"
        Me.FRM_TransientData.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TransientData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientData.Size = New System.Drawing.Size(305, 302)
        Me.FRM_TransientData.TabIndex = 135
        Me.FRM_TransientData.TabStop = False
        Me.FRM_TransientData.Text = "Transient Data"
        '
        'OPT_AbsoluteTransient_Absolute
        '
        Me.OPT_AbsoluteTransient_Absolute.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_AbsoluteTransient_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_AbsoluteTransient_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_AbsoluteTransient_Absolute.Location = New System.Drawing.Point(16, 17)
        Me.OPT_AbsoluteTransient_Absolute.Name = "OPT_AbsoluteTransient_Absolute"
        Me.OPT_AbsoluteTransient_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_AbsoluteTransient_Absolute.Size = New System.Drawing.Size(145, 19)
        Me.OPT_AbsoluteTransient_Absolute.TabIndex = 137
        Me.OPT_AbsoluteTransient_Absolute.TabStop = True
        Me.OPT_AbsoluteTransient_Absolute.Tag = "0"
        Me.OPT_AbsoluteTransient_Absolute.Text = "Absolute Val&ues"
        Me.OPT_AbsoluteTransient_Absolute.UseVisualStyleBackColor = False
        '
        'OPT_AbsoluteTransient_Relative
        '
        Me.OPT_AbsoluteTransient_Relative.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_AbsoluteTransient_Relative.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_AbsoluteTransient_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_AbsoluteTransient_Relative.Location = New System.Drawing.Point(16, 36)
        Me.OPT_AbsoluteTransient_Relative.Name = "OPT_AbsoluteTransient_Relative"
        Me.OPT_AbsoluteTransient_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_AbsoluteTransient_Relative.Size = New System.Drawing.Size(193, 19)
        Me.OPT_AbsoluteTransient_Relative.TabIndex = 136
        Me.OPT_AbsoluteTransient_Relative.TabStop = True
        Me.OPT_AbsoluteTransient_Relative.Tag = "1"
        Me.OPT_AbsoluteTransient_Relative.Text = "Relative To Steady-State Val&ue"
        Me.OPT_AbsoluteTransient_Relative.UseVisualStyleBackColor = False
        '
        'TAB_TransientData
        '
        Me.TAB_TransientData.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_TransientData.Controls.Add(Me.TAB_TransientData_OpeningTransient)
        Me.TAB_TransientData.Controls.Add(Me.TAB_TransientData_ClosingTransient)
        Me.TAB_TransientData.Location = New System.Drawing.Point(16, 59)
        Me.TAB_TransientData.Name = "TAB_TransientData"
        Me.TAB_TransientData.Size = New System.Drawing.Size(269, 230)
        Me.TAB_TransientData.TabIndex = 138
        Me.TAB_TransientData.TabsSpacing = 0
        Me.TAB_TransientData.TabStyle = C1.Win.C1Command.TabStyleEnum.Rounded
        Me.TAB_TransientData.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Silver
        Me.TAB_TransientData.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Silver
        '
        'TAB_TransientData_OpeningTransient
        '
        Me.TAB_TransientData_OpeningTransient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_TransientData_OpeningTransient.Controls.Add(Me.FRM_TransientTab_OpeningTransient)
        Me.TAB_TransientData_OpeningTransient.Location = New System.Drawing.Point(2, 2)
        Me.TAB_TransientData_OpeningTransient.Name = "TAB_TransientData_OpeningTransient"
        Me.TAB_TransientData_OpeningTransient.Size = New System.Drawing.Size(265, 203)
        Me.TAB_TransientData_OpeningTransient.TabIndex = 0
        Me.TAB_TransientData_OpeningTransient.Text = "Opening Transi&ent"
        '
        'FRM_TransientTab_OpeningTransient
        '
        Me.FRM_TransientTab_OpeningTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientTab_OpeningTransient.Controls.Add(Me.PIC_ButtonImage_OpeningTransient)
        Me.FRM_TransientTab_OpeningTransient.Controls.Add(Me.BTN_ShowGraph_OpeningTransient)
        Me.FRM_TransientTab_OpeningTransient.Controls.Add(Me.BTN_EditTransGrid_OpeningTransient)
        Me.FRM_TransientTab_OpeningTransient.Controls.Add(Me.GRD_TransientData_OpeningTransient)
        Me.FRM_TransientTab_OpeningTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_TransientTab_OpeningTransient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_TransientTab_OpeningTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientTab_OpeningTransient.Location = New System.Drawing.Point(0, 0)
        Me.FRM_TransientTab_OpeningTransient.Name = "FRM_TransientTab_OpeningTransient"
        Me.FRM_TransientTab_OpeningTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientTab_OpeningTransient.Size = New System.Drawing.Size(265, 203)
        Me.FRM_TransientTab_OpeningTransient.TabIndex = 139
        Me.FRM_TransientTab_OpeningTransient.Text = "Frame1"
        '
        'PIC_ButtonImage_OpeningTransient
        '
        Me.PIC_ButtonImage_OpeningTransient.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_ButtonImage_OpeningTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_ButtonImage_OpeningTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_ButtonImage_OpeningTransient.Image = CType(resources.GetObject("PIC_ButtonImage_OpeningTransient.Image"), System.Drawing.Image)
        Me.PIC_ButtonImage_OpeningTransient.Location = New System.Drawing.Point(66, 185)
        Me.PIC_ButtonImage_OpeningTransient.Name = "PIC_ButtonImage_OpeningTransient"
        Me.PIC_ButtonImage_OpeningTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_ButtonImage_OpeningTransient.Size = New System.Drawing.Size(15, 10)
        Me.PIC_ButtonImage_OpeningTransient.TabIndex = 141
        Me.PIC_ButtonImage_OpeningTransient.TabStop = False
        '
        'BTN_ShowGraph_OpeningTransient
        '
        Me.BTN_ShowGraph_OpeningTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowGraph_OpeningTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowGraph_OpeningTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowGraph_OpeningTransient.Location = New System.Drawing.Point(94, 178)
        Me.BTN_ShowGraph_OpeningTransient.Name = "BTN_ShowGraph_OpeningTransient"
        Me.BTN_ShowGraph_OpeningTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowGraph_OpeningTransient.Size = New System.Drawing.Size(86, 21)
        Me.BTN_ShowGraph_OpeningTransient.TabIndex = 140
        Me.BTN_ShowGraph_OpeningTransient.Text = "Sho&w Graph..."
        Me.BTN_ShowGraph_OpeningTransient.UseVisualStyleBackColor = False
        '
        'BTN_EditTransGrid_OpeningTransient
        '
        Me.BTN_EditTransGrid_OpeningTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditTransGrid_OpeningTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditTransGrid_OpeningTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditTransGrid_OpeningTransient.Location = New System.Drawing.Point(5, 178)
        Me.BTN_EditTransGrid_OpeningTransient.Name = "BTN_EditTransGrid_OpeningTransient"
        Me.BTN_EditTransGrid_OpeningTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditTransGrid_OpeningTransient.Size = New System.Drawing.Size(81, 21)
        Me.BTN_EditTransGrid_OpeningTransient.TabIndex = 143
        Me.BTN_EditTransGrid_OpeningTransient.Text = "E&dit Table      "
        Me.BTN_EditTransGrid_OpeningTransient.UseVisualStyleBackColor = False
        '
        'GRD_TransientData_OpeningTransient
        '
        Me.GRD_TransientData_OpeningTransient.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_TransientData_OpeningTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_TransientData_OpeningTransient.ExtendLastCol = True
        Me.GRD_TransientData_OpeningTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TransientData_OpeningTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_TransientData_OpeningTransient.Location = New System.Drawing.Point(5, 5)
        Me.GRD_TransientData_OpeningTransient.Name = "GRD_TransientData_OpeningTransient"
        Me.GRD_TransientData_OpeningTransient.NodeClosedPicture = Nothing
        Me.GRD_TransientData_OpeningTransient.NodeOpenPicture = Nothing
        Me.GRD_TransientData_OpeningTransient.OutlineCol = -1
        Me.GRD_TransientData_OpeningTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_TransientData_OpeningTransient.Size = New System.Drawing.Size(256, 170)
        Me.GRD_TransientData_OpeningTransient.TabIndex = 142
        Me.GRD_TransientData_OpeningTransient.TreeColor = System.Drawing.Color.DarkGray
        '
        'TAB_TransientData_ClosingTransient
        '
        Me.TAB_TransientData_ClosingTransient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_TransientData_ClosingTransient.Controls.Add(Me.FRM_TransientTab_ClosingTransient)
        Me.TAB_TransientData_ClosingTransient.Location = New System.Drawing.Point(2, 2)
        Me.TAB_TransientData_ClosingTransient.Name = "TAB_TransientData_ClosingTransient"
        Me.TAB_TransientData_ClosingTransient.Size = New System.Drawing.Size(265, 203)
        Me.TAB_TransientData_ClosingTransient.TabIndex = 1
        Me.TAB_TransientData_ClosingTransient.Text = "Closing Transi&ent"
        '
        'FRM_TransientTab_ClosingTransient
        '
        Me.FRM_TransientTab_ClosingTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientTab_ClosingTransient.Controls.Add(Me.BTN_ShowGraph_ClosingTransient)
        Me.FRM_TransientTab_ClosingTransient.Controls.Add(Me.PIC_ButtonImage_ClosingTransient)
        Me.FRM_TransientTab_ClosingTransient.Controls.Add(Me.BTN_EditTransGrid_ClosingTransient)
        Me.FRM_TransientTab_ClosingTransient.Controls.Add(Me.GRD_TransientData_ClosingTransient)
        Me.FRM_TransientTab_ClosingTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_TransientTab_ClosingTransient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_TransientTab_ClosingTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientTab_ClosingTransient.Location = New System.Drawing.Point(0, 0)
        Me.FRM_TransientTab_ClosingTransient.Name = "FRM_TransientTab_ClosingTransient"
        Me.FRM_TransientTab_ClosingTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientTab_ClosingTransient.Size = New System.Drawing.Size(265, 203)
        Me.FRM_TransientTab_ClosingTransient.TabIndex = 144
        Me.FRM_TransientTab_ClosingTransient.Text = "Frame1"
        '
        'BTN_ShowGraph_ClosingTransient
        '
        Me.BTN_ShowGraph_ClosingTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowGraph_ClosingTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowGraph_ClosingTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowGraph_ClosingTransient.Location = New System.Drawing.Point(94, 178)
        Me.BTN_ShowGraph_ClosingTransient.Name = "BTN_ShowGraph_ClosingTransient"
        Me.BTN_ShowGraph_ClosingTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowGraph_ClosingTransient.Size = New System.Drawing.Size(86, 21)
        Me.BTN_ShowGraph_ClosingTransient.TabIndex = 146
        Me.BTN_ShowGraph_ClosingTransient.Text = "Sho&w Graph..."
        Me.BTN_ShowGraph_ClosingTransient.UseVisualStyleBackColor = False
        '
        'PIC_ButtonImage_ClosingTransient
        '
        Me.PIC_ButtonImage_ClosingTransient.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_ButtonImage_ClosingTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_ButtonImage_ClosingTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_ButtonImage_ClosingTransient.Image = CType(resources.GetObject("PIC_ButtonImage_ClosingTransient.Image"), System.Drawing.Image)
        Me.PIC_ButtonImage_ClosingTransient.Location = New System.Drawing.Point(66, 185)
        Me.PIC_ButtonImage_ClosingTransient.Name = "PIC_ButtonImage_ClosingTransient"
        Me.PIC_ButtonImage_ClosingTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_ButtonImage_ClosingTransient.Size = New System.Drawing.Size(15, 9)
        Me.PIC_ButtonImage_ClosingTransient.TabIndex = 145
        Me.PIC_ButtonImage_ClosingTransient.TabStop = False
        '
        'BTN_EditTransGrid_ClosingTransient
        '
        Me.BTN_EditTransGrid_ClosingTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditTransGrid_ClosingTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditTransGrid_ClosingTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditTransGrid_ClosingTransient.Location = New System.Drawing.Point(5, 178)
        Me.BTN_EditTransGrid_ClosingTransient.Name = "BTN_EditTransGrid_ClosingTransient"
        Me.BTN_EditTransGrid_ClosingTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditTransGrid_ClosingTransient.Size = New System.Drawing.Size(81, 21)
        Me.BTN_EditTransGrid_ClosingTransient.TabIndex = 148
        Me.BTN_EditTransGrid_ClosingTransient.Text = "E&dit Table      "
        Me.BTN_EditTransGrid_ClosingTransient.UseVisualStyleBackColor = False
        '
        'GRD_TransientData_ClosingTransient
        '
        Me.GRD_TransientData_ClosingTransient.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_TransientData_ClosingTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_TransientData_ClosingTransient.ExtendLastCol = True
        Me.GRD_TransientData_ClosingTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TransientData_ClosingTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_TransientData_ClosingTransient.Location = New System.Drawing.Point(5, 5)
        Me.GRD_TransientData_ClosingTransient.Name = "GRD_TransientData_ClosingTransient"
        Me.GRD_TransientData_ClosingTransient.NodeClosedPicture = Nothing
        Me.GRD_TransientData_ClosingTransient.NodeOpenPicture = Nothing
        Me.GRD_TransientData_ClosingTransient.OutlineCol = -1
        Me.GRD_TransientData_ClosingTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_TransientData_ClosingTransient.Size = New System.Drawing.Size(256, 170)
        Me.GRD_TransientData_ClosingTransient.TabIndex = 147
        Me.GRD_TransientData_ClosingTransient.TreeColor = System.Drawing.Color.DarkGray
        '
        'TAB_Optional
        '
        Me.TAB_Optional.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_Optional.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Optional.Name = "TAB_Optional"
        Me.TAB_Optional.Size = New System.Drawing.Size(675, 483)
        Me.TAB_Optional.TabIndex = 2
        Me.TAB_Optional.Text = "O&ptional"
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Display)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_SpecialCondition)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_InitialPressure)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Design)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Icon)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(675, 483)
        Me._FRM_TabFolder_2.TabIndex = 112
        Me._FRM_TabFolder_2.Text = "Frame1"
        '
        'FRM_Display
        '
        Me.FRM_Display.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Display.Controls.Add(Me.CHK_DisplayName)
        Me.FRM_Display.Controls.Add(Me.CHK_DisplayNumber)
        Me.FRM_Display.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Display.Location = New System.Drawing.Point(236, 13)
        Me.FRM_Display.Name = "FRM_Display"
        Me.FRM_Display.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Display.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Display.Size = New System.Drawing.Size(149, 85)
        Me.FRM_Display.TabIndex = 130
        Me.FRM_Display.TabStop = False
        Me.FRM_Display.Text = "Display on Workspace"
        '
        'CHK_DisplayName
        '
        Me.CHK_DisplayName.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DisplayName.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DisplayName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DisplayName.Location = New System.Drawing.Point(16, 45)
        Me.CHK_DisplayName.Name = "CHK_DisplayName"
        Me.CHK_DisplayName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DisplayName.Size = New System.Drawing.Size(127, 19)
        Me.CHK_DisplayName.TabIndex = 132
        Me.CHK_DisplayName.Text = "J&unction Name"
        Me.CHK_DisplayName.UseVisualStyleBackColor = False
        '
        'CHK_DisplayNumber
        '
        Me.CHK_DisplayNumber.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DisplayNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DisplayNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DisplayNumber.Location = New System.Drawing.Point(16, 20)
        Me.CHK_DisplayNumber.Name = "CHK_DisplayNumber"
    End Sub

End Class
