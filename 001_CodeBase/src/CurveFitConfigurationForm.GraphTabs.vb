Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports VB = Microsoft.VisualBasic

Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CurveFitConfigurationForm))
        Me.FRM_DensityPressures.Location = New System.Drawing.Point(13, 170)
        Me.FRM_DensityPressures.Name = "FRM_DensityPressures"
        Me.FRM_DensityPressures.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_DensityPressures.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_DensityPressures.Size = New System.Drawing.Size(310, 152)
        Me.FRM_DensityPressures.TabIndex = 102
        Me.FRM_DensityPressures.TabStop = False
        Me.FRM_DensityPressures.Text = "Pressure Data Points for Density Curve Fit:"
        Me.FRM_DensityPressures.Visible = False
        '
        'PIC_EditDensityPressures
        '
        Me.PIC_EditDensityPressures.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_EditDensityPressures.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_EditDensityPressures.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_EditDensityPressures.Image = CType(resources.GetObject("PIC_EditDensityPressures.Image"), System.Drawing.Image)
        Me.PIC_EditDensityPressures.Location = New System.Drawing.Point(223, 24)
        Me.PIC_EditDensityPressures.Name = "PIC_EditDensityPressures"
        Me.PIC_EditDensityPressures.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_EditDensityPressures.Size = New System.Drawing.Size(15, 9)
        Me.PIC_EditDensityPressures.TabIndex = 104
        Me.PIC_EditDensityPressures.TabStop = False
        '
        'BTN_EditDensityPressures
        '
        Me.BTN_EditDensityPressures.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditDensityPressures.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditDensityPressures.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditDensityPressures.Location = New System.Drawing.Point(162, 17)
        Me.BTN_EditDensityPressures.Name = "BTN_EditDensityPressures"
        Me.BTN_EditDensityPressures.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditDensityPressures.Size = New System.Drawing.Size(83, 21)
        Me.BTN_EditDensityPressures.TabIndex = 103
        Me.BTN_EditDensityPressures.Text = " E&dit Table      "
        Me.BTN_EditDensityPressures.UseVisualStyleBackColor = False
        '
        'GRD_PressDensity
        '
        Me.GRD_PressDensity.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_PressDensity.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_PressDensity.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_PressDensity.ExtendLastCol = True
        Me.GRD_PressDensity.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PressDensity.Location = New System.Drawing.Point(10, 17)
        Me.GRD_PressDensity.Name = "GRD_PressDensity"
        Me.GRD_PressDensity.NodeClosedPicture = Nothing
        Me.GRD_PressDensity.NodeOpenPicture = Nothing
        Me.GRD_PressDensity.OutlineCol = -1
        Me.GRD_PressDensity.Size = New System.Drawing.Size(150, 103)
        Me.GRD_PressDensity.TabBehavior = C1.Win.C1FlexGrid.Classic.TabBehaviorSettings.flexTabCells
        Me.GRD_PressDensity.TabIndex = 107
        Me.GRD_PressDensity.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_PressDensityUnits
        '
        Me.LBL_PressDensityUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_PressDensityUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PressDensityUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PressDensityUnits.Location = New System.Drawing.Point(10, 129)
        Me.LBL_PressDensityUnits.Name = "LBL_PressDensityUnits"
        Me.LBL_PressDensityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PressDensityUnits.Size = New System.Drawing.Size(148, 13)
        Me.LBL_PressDensityUnits.TabIndex = 108
        Me.LBL_PressDensityUnits.Text = "Pressure Units:"
        '
        'FRM_PoissonRatio
        '
        Me.FRM_PoissonRatio.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_PoissonRatio.Controls.Add(Me.TXT_PoissonRatio)
        Me.FRM_PoissonRatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_PoissonRatio.Location = New System.Drawing.Point(13, 322)
        Me.FRM_PoissonRatio.Name = "FRM_PoissonRatio"
        Me.FRM_PoissonRatio.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_PoissonRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_PoissonRatio.Size = New System.Drawing.Size(205, 56)
        Me.FRM_PoissonRatio.TabIndex = 128
        Me.FRM_PoissonRatio.TabStop = False
        Me.FRM_PoissonRatio.Text = "Poi&sson Ratio"
        Me.FRM_PoissonRatio.Visible = False
        '
        'TXT_PoissonRatio
        '
        Me.TXT_PoissonRatio.AcceptsReturn = True
        Me.TXT_PoissonRatio.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PoissonRatio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PoissonRatio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PoissonRatio.Location = New System.Drawing.Point(13, 21)
        Me.TXT_PoissonRatio.MaxLength = 0
        Me.TXT_PoissonRatio.Name = "TXT_PoissonRatio"
        Me.TXT_PoissonRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PoissonRatio.Size = New System.Drawing.Size(78, 20)
        Me.TXT_PoissonRatio.TabIndex = 129
        '
        'FRM_Constants
        '
        Me.FRM_Constants.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Constants.Controls.Add(Me.BTN_FluidConstantsInfo)
        Me.FRM_Constants.Controls.Add(Me.GRD_FluidConstants)
        Me.FRM_Constants.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Constants.Location = New System.Drawing.Point(13, 7)
        Me.FRM_Constants.Name = "FRM_Constants"
        Me.FRM_Constants.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Constants.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Constants.Size = New System.Drawing.Size(310, 157)
        Me.FRM_Constants.TabIndex = 99
        Me.FRM_Constants.TabStop = False
        Me.FRM_Constants.Text = "Constants"
        Me.FRM_Constants.Visible = False
        '
        'GRD_FluidConstants
        '
        Me.GRD_FluidConstants.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_FluidConstants.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_FluidConstants.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_FluidConstants.ExtendLastCol = True
        Me.GRD_FluidConstants.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_FluidConstants.Location = New System.Drawing.Point(10, 17)
        Me.GRD_FluidConstants.Name = "GRD_FluidConstants"
        Me.GRD_FluidConstants.NodeClosedPicture = Nothing
        Me.GRD_FluidConstants.NodeOpenPicture = Nothing
        Me.GRD_FluidConstants.OutlineCol = -1
        Me.GRD_FluidConstants.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenEditing
        Me.GRD_FluidConstants.Size = New System.Drawing.Size(291, 118)
        Me.GRD_FluidConstants.TabIndex = 101
        Me.GRD_FluidConstants.TreeColor = System.Drawing.Color.DarkGray
        '
        'TAB_Graph_0
        '
        Me.TAB_Graph_0.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Graph_0.Controls.Add(Me.GRA_Curve_0)
        Me.TAB_Graph_0.Controls.Add(Me.PNL_Graph_0_Controls)
        Me.TAB_Graph_0.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Graph_0.Name = "TAB_Graph_0"
        Me.TAB_Graph_0.Size = New System.Drawing.Size(790, 368)
        Me.TAB_Graph_0.TabIndex = 3
        Me.TAB_Graph_0.Text = "Composite Graph"
        '
        'GRA_Curve_0
        '
        Me.GRA_Curve_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRA_Curve_0.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GRA_Curve_0.Location = New System.Drawing.Point(0, 0)
        Me.GRA_Curve_0.Name = "GRA_Curve_0"
        Me.GRA_Curve_0.PropBag = resources.GetString("GRA_Curve_0.PropBag")
        Me.GRA_Curve_0.Size = New System.Drawing.Size(790, 317)
        Me.GRA_Curve_0.TabIndex = 97
        '
        'PNL_Graph_0_Controls
        '
        Me.PNL_Graph_0_Controls.Controls.Add(Me.BTN_CustomGraph_0)
        Me.PNL_Graph_0_Controls.Controls.Add(Me.BTN_PrintGraph_0)
        Me.PNL_Graph_0_Controls.Controls.Add(Me.BTN_UpdateGraph_0)
        Me.PNL_Graph_0_Controls.Controls.Add(Me.TXT_MaxX_0)
        Me.PNL_Graph_0_Controls.Controls.Add(Me.LBL_MaxX_0)
        Me.PNL_Graph_0_Controls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Graph_0_Controls.Location = New System.Drawing.Point(0, 317)
        Me.PNL_Graph_0_Controls.Name = "PNL_Graph_0_Controls"
        Me.PNL_Graph_0_Controls.Size = New System.Drawing.Size(790, 51)
        Me.PNL_Graph_0_Controls.TabIndex = 98
        '
        'BTN_CustomGraph_0
        '
        Me.BTN_CustomGraph_0.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_CustomGraph_0.Location = New System.Drawing.Point(656, 14)
        Me.BTN_CustomGraph_0.Name = "BTN_CustomGraph_0"
        Me.BTN_CustomGraph_0.Size = New System.Drawing.Size(120, 21)
        Me.BTN_CustomGraph_0.TabIndex = 4
        Me.BTN_CustomGraph_0.Text = "Customize Graph..."
        Me.BTN_CustomGraph_0.UseVisualStyleBackColor = True
        '
        'BTN_PrintGraph_0
        '
        Me.BTN_PrintGraph_0.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_PrintGraph_0.Location = New System.Drawing.Point(560, 15)
        Me.BTN_PrintGraph_0.Name = "BTN_PrintGraph_0"
        Me.BTN_PrintGraph_0.Size = New System.Drawing.Size(90, 21)
        Me.BTN_PrintGraph_0.TabIndex = 3
        Me.BTN_PrintGraph_0.Text = "Print Graph"
        Me.BTN_PrintGraph_0.UseVisualStyleBackColor = True
        '
        'BTN_UpdateGraph_0
        '
        Me.BTN_UpdateGraph_0.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_UpdateGraph_0.Location = New System.Drawing.Point(464, 15)
        Me.BTN_UpdateGraph_0.Name = "BTN_UpdateGraph_0"
        Me.BTN_UpdateGraph_0.Size = New System.Drawing.Size(90, 21)
        Me.BTN_UpdateGraph_0.TabIndex = 2
        Me.BTN_UpdateGraph_0.Text = "Update Graph"
        Me.BTN_UpdateGraph_0.UseVisualStyleBackColor = True
        '
        'TXT_MaxX_0
        '
        Me.TXT_MaxX_0.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.TXT_MaxX_0.Location = New System.Drawing.Point(390, 16)
        Me.TXT_MaxX_0.Name = "TXT_MaxX_0"
        Me.TXT_MaxX_0.Size = New System.Drawing.Size(68, 20)
        Me.TXT_MaxX_0.TabIndex = 1
        '
        'LBL_MaxX_0
        '
        Me.LBL_MaxX_0.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.LBL_MaxX_0.AutoSize = True
        Me.LBL_MaxX_0.Location = New System.Drawing.Point(292, 19)
        Me.LBL_MaxX_0.Name = "LBL_MaxX_0"
        Me.LBL_MaxX_0.Size = New System.Drawing.Size(92, 13)
        Me.LBL_MaxX_0.TabIndex = 0
        Me.LBL_MaxX_0.Text = "Max X-Axis Value:"
        '
        'TAB_Graph_1
        '
        Me.TAB_Graph_1.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Graph_1.Controls.Add(Me.GRA_Curve_1)
        Me.TAB_Graph_1.Controls.Add(Me.PNL_Graph_1_Controls)
        Me.TAB_Graph_1.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Graph_1.Name = "TAB_Graph_1"
        Me.TAB_Graph_1.Size = New System.Drawing.Size(790, 368)
        Me.TAB_Graph_1.TabIndex = 4
        Me.TAB_Graph_1.Text = "Pump &Graph"
        '
        'GRA_Curve_1
        '
        Me.GRA_Curve_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRA_Curve_1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GRA_Curve_1.Location = New System.Drawing.Point(0, 0)
        Me.GRA_Curve_1.Name = "GRA_Curve_1"
        Me.GRA_Curve_1.PropBag = resources.GetString("GRA_Curve_1.PropBag")
        Me.GRA_Curve_1.Size = New System.Drawing.Size(790, 317)
        Me.GRA_Curve_1.TabIndex = 99
        '
        'PNL_Graph_1_Controls
        '
        Me.PNL_Graph_1_Controls.Controls.Add(Me.BTN_CustomGraph_1)
        Me.PNL_Graph_1_Controls.Controls.Add(Me.BTN_PrintGraph_1)
        Me.PNL_Graph_1_Controls.Controls.Add(Me.BTN_UpdateGraph_1)
        Me.PNL_Graph_1_Controls.Controls.Add(Me.TXT_MaxX_1)
        Me.PNL_Graph_1_Controls.Controls.Add(Me.LBL_MaxX_1)
        Me.PNL_Graph_1_Controls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Graph_1_Controls.Location = New System.Drawing.Point(0, 317)
        Me.PNL_Graph_1_Controls.Name = "PNL_Graph_1_Controls"
        Me.PNL_Graph_1_Controls.Size = New System.Drawing.Size(790, 51)
        Me.PNL_Graph_1_Controls.TabIndex = 100
        '
        'BTN_CustomGraph_1
        '
        Me.BTN_CustomGraph_1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_CustomGraph_1.Location = New System.Drawing.Point(656, 14)
        Me.BTN_CustomGraph_1.Name = "BTN_CustomGraph_1"
        Me.BTN_CustomGraph_1.Size = New System.Drawing.Size(120, 21)
        Me.BTN_CustomGraph_1.TabIndex = 4
        Me.BTN_CustomGraph_1.Text = "Customize Graph..."
        Me.BTN_CustomGraph_1.UseVisualStyleBackColor = True
        '
        'BTN_PrintGraph_1
        '
        Me.BTN_PrintGraph_1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_PrintGraph_1.Location = New System.Drawing.Point(560, 15)
        Me.BTN_PrintGraph_1.Name = "BTN_PrintGraph_1"
        Me.BTN_PrintGraph_1.Size = New System.Drawing.Size(90, 21)
        Me.BTN_PrintGraph_1.TabIndex = 3
        Me.BTN_PrintGraph_1.Text = "Print Graph"
        Me.BTN_PrintGraph_1.UseVisualStyleBackColor = True
        '
        'BTN_UpdateGraph_1
        '
        Me.BTN_UpdateGraph_1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_UpdateGraph_1.Location = New System.Drawing.Point(464, 15)
        Me.BTN_UpdateGraph_1.Name = "BTN_UpdateGraph_1"
        Me.BTN_UpdateGraph_1.Size = New System.Drawing.Size(90, 21)
        Me.BTN_UpdateGraph_1.TabIndex = 2
        Me.BTN_UpdateGraph_1.Text = "Update Graph"
        Me.BTN_UpdateGraph_1.UseVisualStyleBackColor = True
        '
        'TXT_MaxX_1
        '
        Me.TXT_MaxX_1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.TXT_MaxX_1.Location = New System.Drawing.Point(390, 16)
        Me.TXT_MaxX_1.Name = "TXT_MaxX_1"
        Me.TXT_MaxX_1.Size = New System.Drawing.Size(68, 20)
        Me.TXT_MaxX_1.TabIndex = 1
        '
        'LBL_MaxX_1
        '
        Me.LBL_MaxX_1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.LBL_MaxX_1.AutoSize = True
        Me.LBL_MaxX_1.Location = New System.Drawing.Point(292, 19)
        Me.LBL_MaxX_1.Name = "LBL_MaxX_1"
        Me.LBL_MaxX_1.Size = New System.Drawing.Size(92, 13)
        Me.LBL_MaxX_1.TabIndex = 0
        Me.LBL_MaxX_1.Text = "Max X-Axis Value:"
        '
        'TAB_Graph_2
        '
        Me.TAB_Graph_2.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Graph_2.Controls.Add(Me.GRA_Curve_2)
        Me.TAB_Graph_2.Controls.Add(Me.PNL_Graph_2_Controls)
        Me.TAB_Graph_2.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Graph_2.Name = "TAB_Graph_2"
        Me.TAB_Graph_2.Size = New System.Drawing.Size(790, 368)
        Me.TAB_Graph_2.TabIndex = 5
        Me.TAB_Graph_2.Text = "NPSH Graph"
        '
        'GRA_Curve_2
        '
        Me.GRA_Curve_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRA_Curve_2.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GRA_Curve_2.Location = New System.Drawing.Point(0, 0)
        Me.GRA_Curve_2.Name = "GRA_Curve_2"
        Me.GRA_Curve_2.PropBag = resources.GetString("GRA_Curve_2.PropBag")
        Me.GRA_Curve_2.Size = New System.Drawing.Size(790, 317)
        Me.GRA_Curve_2.TabIndex = 99
        '
        'PNL_Graph_2_Controls
        '
        Me.PNL_Graph_2_Controls.Controls.Add(Me.BTN_CustomGraph_2)
        Me.PNL_Graph_2_Controls.Controls.Add(Me.BTN_PrintGraph_2)
        Me.PNL_Graph_2_Controls.Controls.Add(Me.BTN_UpdateGraph_2)
        Me.PNL_Graph_2_Controls.Controls.Add(Me.TXT_MaxX_2)
        Me.PNL_Graph_2_Controls.Controls.Add(Me.LBL_MaxX_2)
        Me.PNL_Graph_2_Controls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Graph_2_Controls.Location = New System.Drawing.Point(0, 317)
        Me.PNL_Graph_2_Controls.Name = "PNL_Graph_2_Controls"
        Me.PNL_Graph_2_Controls.Size = New System.Drawing.Size(790, 51)
        Me.PNL_Graph_2_Controls.TabIndex = 100
        '
        'BTN_CustomGraph_2
        '
        Me.BTN_CustomGraph_2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_CustomGraph_2.Location = New System.Drawing.Point(656, 14)
        Me.BTN_CustomGraph_2.Name = "BTN_CustomGraph_2"
        Me.BTN_CustomGraph_2.Size = New System.Drawing.Size(120, 21)
        Me.BTN_CustomGraph_2.TabIndex = 4
        Me.BTN_CustomGraph_2.Text = "Customize Graph..."
        Me.BTN_CustomGraph_2.UseVisualStyleBackColor = True
        '
        'BTN_PrintGraph_2
        '
        Me.BTN_PrintGraph_2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_PrintGraph_2.Location = New System.Drawing.Point(560, 15)
        Me.BTN_PrintGraph_2.Name = "BTN_PrintGraph_2"
        Me.BTN_PrintGraph_2.Size = New System.Drawing.Size(90, 21)
        Me.BTN_PrintGraph_2.TabIndex = 3
        Me.BTN_PrintGraph_2.Text = "Print Graph"
        Me.BTN_PrintGraph_2.UseVisualStyleBackColor = True
        '
        'BTN_UpdateGraph_2
        '
        Me.BTN_UpdateGraph_2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_UpdateGraph_2.Location = New System.Drawing.Point(464, 15)
        Me.BTN_UpdateGraph_2.Name = "BTN_UpdateGraph_2"
        Me.BTN_UpdateGraph_2.Size = New System.Drawing.Size(90, 21)
        Me.BTN_UpdateGraph_2.TabIndex = 2
        Me.BTN_UpdateGraph_2.Text = "Update Graph"
        Me.BTN_UpdateGraph_2.UseVisualStyleBackColor = True
        '
        'TXT_MaxX_2
        '
        Me.TXT_MaxX_2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.TXT_MaxX_2.Location = New System.Drawing.Point(390, 16)
        Me.TXT_MaxX_2.Name = "TXT_MaxX_2"
        Me.TXT_MaxX_2.Size = New System.Drawing.Size(68, 20)
        Me.TXT_MaxX_2.TabIndex = 1
        '
        'LBL_MaxX_2
        '
        Me.LBL_MaxX_2.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.LBL_MaxX_2.AutoSize = True
        Me.LBL_MaxX_2.Location = New System.Drawing.Point(292, 19)
        Me.LBL_MaxX_2.Name = "LBL_MaxX_2"
        Me.LBL_MaxX_2.Size = New System.Drawing.Size(92, 13)
        Me.LBL_MaxX_2.TabIndex = 0
        Me.LBL_MaxX_2.Text = "Max X-Axis Value:"
        '
        'TAB_Graph_3
        '
        Me.TAB_Graph_3.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Graph_3.Controls.Add(Me.GRA_Curve_3)
        Me.TAB_Graph_3.Controls.Add(Me.PNL_Graph_3_Controls)
        Me.TAB_Graph_3.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Graph_3.Name = "TAB_Graph_3"
        Me.TAB_Graph_3.Size = New System.Drawing.Size(790, 368)
        Me.TAB_Graph_3.TabIndex = 6
        Me.TAB_Graph_3.Text = "Efficiency Graph"
        '
        'GRA_Curve_3
        '
        Me.GRA_Curve_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRA_Curve_3.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GRA_Curve_3.Location = New System.Drawing.Point(0, 0)
        Me.GRA_Curve_3.Name = "GRA_Curve_3"
        Me.GRA_Curve_3.PropBag = resources.GetString("GRA_Curve_3.PropBag")
        Me.GRA_Curve_3.Size = New System.Drawing.Size(790, 317)
        Me.GRA_Curve_3.TabIndex = 99
        '
        'PNL_Graph_3_Controls
        '
        Me.PNL_Graph_3_Controls.Controls.Add(Me.BTN_CustomGraph_3)
        Me.PNL_Graph_3_Controls.Controls.Add(Me.BTN_PrintGraph_3)
        Me.PNL_Graph_3_Controls.Controls.Add(Me.BTN_UpdateGraph_3)
        Me.PNL_Graph_3_Controls.Controls.Add(Me.TXT_MaxX_3)
        Me.PNL_Graph_3_Controls.Controls.Add(Me.LBL_MaxX_3)
        Me.PNL_Graph_3_Controls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Graph_3_Controls.Location = New System.Drawing.Point(0, 317)
        Me.PNL_Graph_3_Controls.Name = "PNL_Graph_3_Controls"
        Me.PNL_Graph_3_Controls.Size = New System.Drawing.Size(790, 51)
        Me.PNL_Graph_3_Controls.TabIndex = 100
        '
        'BTN_CustomGraph_3
        '
        Me.BTN_CustomGraph_3.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_CustomGraph_3.Location = New System.Drawing.Point(656, 14)
        Me.BTN_CustomGraph_3.Name = "BTN_CustomGraph_3"
        Me.BTN_CustomGraph_3.Size = New System.Drawing.Size(120, 21)
        Me.BTN_CustomGraph_3.TabIndex = 4
        Me.BTN_CustomGraph_3.Text = "Customize Graph..."
        Me.BTN_CustomGraph_3.UseVisualStyleBackColor = True
        '
        'BTN_PrintGraph_3
        '
        Me.BTN_PrintGraph_3.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_PrintGraph_3.Location = New System.Drawing.Point(560, 15)
        Me.BTN_PrintGraph_3.Name = "BTN_PrintGraph_3"
        Me.BTN_PrintGraph_3.Size = New System.Drawing.Size(90, 21)
        Me.BTN_PrintGraph_3.TabIndex = 3
        Me.BTN_PrintGraph_3.Text = "Print Graph"
        Me.BTN_PrintGraph_3.UseVisualStyleBackColor = True
        '
        'BTN_UpdateGraph_3
        '
        Me.BTN_UpdateGraph_3.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_UpdateGraph_3.Location = New System.Drawing.Point(464, 15)
        Me.BTN_UpdateGraph_3.Name = "BTN_UpdateGraph_3"
        Me.BTN_UpdateGraph_3.Size = New System.Drawing.Size(90, 21)
        Me.BTN_UpdateGraph_3.TabIndex = 2
        Me.BTN_UpdateGraph_3.Text = "Update Graph"
        Me.BTN_UpdateGraph_3.UseVisualStyleBackColor = True
        '
        'TXT_MaxX_3
        '
        Me.TXT_MaxX_3.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.TXT_MaxX_3.Location = New System.Drawing.Point(390, 16)
        Me.TXT_MaxX_3.Name = "TXT_MaxX_3"
        Me.TXT_MaxX_3.Size = New System.Drawing.Size(68, 20)
        Me.TXT_MaxX_3.TabIndex = 1
        '
        'LBL_MaxX_3
        '
        Me.LBL_MaxX_3.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.LBL_MaxX_3.AutoSize = True
        Me.LBL_MaxX_3.Location = New System.Drawing.Point(292, 19)
        Me.LBL_MaxX_3.Name = "LBL_MaxX_3"
        Me.LBL_MaxX_3.Size = New System.Drawing.Size(92, 13)
        Me.LBL_MaxX_3.TabIndex = 0
        Me.LBL_MaxX_3.Text = "Max X-Axis Value:"
        '
        'TAB_Graph_4
        '
        Me.TAB_Graph_4.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Graph_4.Controls.Add(Me.GRA_Curve_4)
        Me.TAB_Graph_4.Controls.Add(Me.PNL_Graph_4_Controls)
        Me.TAB_Graph_4.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Graph_4.Name = "TAB_Graph_4"
        Me.TAB_Graph_4.Size = New System.Drawing.Size(790, 368)
        Me.TAB_Graph_4.TabIndex = 7
        Me.TAB_Graph_4.Text = "Tab 7"
        '
        'GRA_Curve_4
        '
        Me.GRA_Curve_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRA_Curve_4.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GRA_Curve_4.Location = New System.Drawing.Point(0, 0)
        Me.GRA_Curve_4.Name = "GRA_Curve_4"
        Me.GRA_Curve_4.PropBag = resources.GetString("GRA_Curve_4.PropBag")
        Me.GRA_Curve_4.Size = New System.Drawing.Size(790, 317)
        Me.GRA_Curve_4.TabIndex = 99
        '
        'PNL_Graph_4_Controls
        '
        Me.PNL_Graph_4_Controls.Controls.Add(Me.BTN_CustomGraph_4)
        Me.PNL_Graph_4_Controls.Controls.Add(Me.BTN_PrintGraph_4)
        Me.PNL_Graph_4_Controls.Controls.Add(Me.BTN_UpdateGraph_4)
        Me.PNL_Graph_4_Controls.Controls.Add(Me.TXT_MaxX_4)
        Me.PNL_Graph_4_Controls.Controls.Add(Me.LBL_MaxX_4)
        Me.PNL_Graph_4_Controls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Graph_4_Controls.Location = New System.Drawing.Point(0, 317)
        Me.PNL_Graph_4_Controls.Name = "PNL_Graph_4_Controls"
        Me.PNL_Graph_4_Controls.Size = New System.Drawing.Size(790, 51)
        Me.PNL_Graph_4_Controls.TabIndex = 100
        '
        'BTN_CustomGraph_4
        '
        Me.BTN_CustomGraph_4.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_CustomGraph_4.Location = New System.Drawing.Point(656, 14)
        Me.BTN_CustomGraph_4.Name = "BTN_CustomGraph_4"
        Me.BTN_CustomGraph_4.Size = New System.Drawing.Size(120, 21)
        Me.BTN_CustomGraph_4.TabIndex = 4
        Me.BTN_CustomGraph_4.Text = "Customize Graph..."
        Me.BTN_CustomGraph_4.UseVisualStyleBackColor = True
        '
        'BTN_PrintGraph_4
        '
        Me.BTN_PrintGraph_4.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_PrintGraph_4.Location = New System.Drawing.Point(560, 15)
        Me.BTN_PrintGraph_4.Name = "BTN_PrintGraph_4"
        Me.BTN_PrintGraph_4.Size = New System.Drawing.Size(90, 21)
        Me.BTN_PrintGraph_4.TabIndex = 3
        Me.BTN_PrintGraph_4.Text = "Print Graph"
        Me.BTN_PrintGraph_4.UseVisualStyleBackColor = True
        '
        'BTN_UpdateGraph_4
        '
        Me.BTN_UpdateGraph_4.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_UpdateGraph_4.Location = New System.Drawing.Point(464, 15)
        Me.BTN_UpdateGraph_4.Name = "BTN_UpdateGraph_4"
        Me.BTN_UpdateGraph_4.Size = New System.Drawing.Size(90, 21)
        Me.BTN_UpdateGraph_4.TabIndex = 2
        Me.BTN_UpdateGraph_4.Text = "Update Graph"
        Me.BTN_UpdateGraph_4.UseVisualStyleBackColor = True
        '
        'TXT_MaxX_4
        '
        Me.TXT_MaxX_4.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.TXT_MaxX_4.Location = New System.Drawing.Point(390, 16)
        Me.TXT_MaxX_4.Name = "TXT_MaxX_4"
        Me.TXT_MaxX_4.Size = New System.Drawing.Size(68, 20)
        Me.TXT_MaxX_4.TabIndex = 1
        '
        'LBL_MaxX_4
        '
        Me.LBL_MaxX_4.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.LBL_MaxX_4.AutoSize = True
        Me.LBL_MaxX_4.Location = New System.Drawing.Point(292, 19)
        Me.LBL_MaxX_4.Name = "LBL_MaxX_4"
        Me.LBL_MaxX_4.Size = New System.Drawing.Size(92, 13)
        Me.LBL_MaxX_4.TabIndex = 0
        Me.LBL_MaxX_4.Text = "Max X-Axis Value:"
        '
        'TAB_Graph_5
        '
        Me.TAB_Graph_5.Controls.Add(Me.GRA_Curve_5)
        Me.TAB_Graph_5.Controls.Add(Me.PNL_Graph_5_Controls)
        Me.TAB_Graph_5.Location = New System.Drawing.Point(2, 25)
        Me.TAB_Graph_5.Name = "TAB_Graph_5"
        Me.TAB_Graph_5.Size = New System.Drawing.Size(790, 368)
        Me.TAB_Graph_5.TabIndex = 8
        Me.TAB_Graph_5.Text = "Tab 8"
        '
        'GRA_Curve_5
        '
        Me.GRA_Curve_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRA_Curve_5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.GRA_Curve_5.Location = New System.Drawing.Point(0, 0)
        Me.GRA_Curve_5.Name = "GRA_Curve_5"
        Me.GRA_Curve_5.PropBag = resources.GetString("GRA_Curve_5.PropBag")
        Me.GRA_Curve_5.Size = New System.Drawing.Size(790, 317)
        Me.GRA_Curve_5.TabIndex = 102
        '
        'PNL_Graph_5_Controls
        '
        Me.PNL_Graph_5_Controls.Controls.Add(Me.BTN_CustomGraph_5)
        Me.PNL_Graph_5_Controls.Controls.Add(Me.BTN_PrintGraph_5)
        Me.PNL_Graph_5_Controls.Controls.Add(Me.BTN_UpdateGraph_5)
        Me.PNL_Graph_5_Controls.Controls.Add(Me.TXT_MaxX_5)
        Me.PNL_Graph_5_Controls.Controls.Add(Me.LBL_MaxX_5)
        Me.PNL_Graph_5_Controls.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Graph_5_Controls.Location = New System.Drawing.Point(0, 317)
        Me.PNL_Graph_5_Controls.Name = "PNL_Graph_5_Controls"
        Me.PNL_Graph_5_Controls.Size = New System.Drawing.Size(790, 51)
        Me.PNL_Graph_5_Controls.TabIndex = 101
        '
        'BTN_CustomGraph_5
        '
        Me.BTN_CustomGraph_5.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_CustomGraph_5.Location = New System.Drawing.Point(656, 14)
        Me.BTN_CustomGraph_5.Name = "BTN_CustomGraph_5"
        Me.BTN_CustomGraph_5.Size = New System.Drawing.Size(120, 21)
        Me.BTN_CustomGraph_5.TabIndex = 4
        Me.BTN_CustomGraph_5.Text = "Customize Graph..."
        Me.BTN_CustomGraph_5.UseVisualStyleBackColor = True
        '
        'BTN_PrintGraph_5
        '
        Me.BTN_PrintGraph_5.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_PrintGraph_5.Location = New System.Drawing.Point(560, 15)
        Me.BTN_PrintGraph_5.Name = "BTN_PrintGraph_5"
        Me.BTN_PrintGraph_5.Size = New System.Drawing.Size(90, 21)
        Me.BTN_PrintGraph_5.TabIndex = 3
        Me.BTN_PrintGraph_5.Text = "Print Graph"
        Me.BTN_PrintGraph_5.UseVisualStyleBackColor = True
        '
        'BTN_UpdateGraph_5
        '
        Me.BTN_UpdateGraph_5.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_UpdateGraph_5.Location = New System.Drawing.Point(464, 15)
        Me.BTN_UpdateGraph_5.Name = "BTN_UpdateGraph_5"
        Me.BTN_UpdateGraph_5.Size = New System.Drawing.Size(90, 21)
        Me.BTN_UpdateGraph_5.TabIndex = 2
        Me.BTN_UpdateGraph_5.Text = "Update Graph"
        Me.BTN_UpdateGraph_5.UseVisualStyleBackColor = True
        '
        'TXT_MaxX_5
        '
        Me.TXT_MaxX_5.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.TXT_MaxX_5.Location = New System.Drawing.Point(390, 16)
        Me.TXT_MaxX_5.Name = "TXT_MaxX_5"
        Me.TXT_MaxX_5.Size = New System.Drawing.Size(68, 20)
        Me.TXT_MaxX_5.TabIndex = 1
        '
        'LBL_MaxX_5
        '
        Me.LBL_MaxX_5.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.LBL_MaxX_5.AutoSize = True
        Me.LBL_MaxX_5.Location = New System.Drawing.Point(292, 19)
        Me.LBL_MaxX_5.Name = "LBL_MaxX_5"
        Me.LBL_MaxX_5.Size = New System.Drawing.Size(92, 13)
        Me.LBL_MaxX_5.TabIndex = 0
        Me.LBL_MaxX_5.Text = "Max X-Axis Value:"
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Location = New System.Drawing.Point(691, 10)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 21)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Location = New System.Drawing.Point(787, 10)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(883, 10)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Help.TabIndex = 2
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Create
        '
        Me.BTN_Create.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Create.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Create.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Create.Location = New System.Drawing.Point(3, 191)
        Me.BTN_Create.Name = "BTN_Create"
        Me.BTN_Create.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Create.Size = New System.Drawing.Size(74, 21)
        Me.BTN_Create.TabIndex = 37
        Me.BTN_Create.Text = "&Create"
        Me.BTN_Create.UseVisualStyleBackColor = False
        '
        'BTN_Delete
        '
        Me.BTN_Delete.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Delete.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Delete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Delete.Location = New System.Drawing.Point(89, 191)
        Me.BTN_Delete.Name = "BTN_Delete"
        Me.BTN_Delete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Delete.Size = New System.Drawing.Size(74, 21)
        Me.BTN_Delete.TabIndex = 38
        Me.BTN_Delete.Text = "De&lete"
        Me.BTN_Delete.UseVisualStyleBackColor = False
        '
        'TVW_PumpConfigs
        '
        Me.TVW_PumpConfigs.HideSelection = False
        Me.TVW_PumpConfigs.Location = New System.Drawing.Point(3, 30)
        Me.TVW_PumpConfigs.Name = "TVW_PumpConfigs"
        Me.TVW_PumpConfigs.Size = New System.Drawing.Size(164, 154)
        Me.TVW_PumpConfigs.TabIndex = 36
        '
        'FRM_Optional
        '
        Me.FRM_Optional.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Optional.Controls.Add(Me.CMB_ImpellerDia)
        Me.FRM_Optional.Controls.Add(Me.CMB_RPM)
        Me.FRM_Optional.Controls.Add(Me.TXT_ConfigName)
        Me.FRM_Optional.Controls.Add(Me.CMB_ImpellerDiaUnits)
        Me.FRM_Optional.Controls.Add(Me.LBL_ConfigName)
        Me.FRM_Optional.Controls.Add(Me.LBL_RPM)
        Me.FRM_Optional.Controls.Add(Me.LBL_ImpellerDia)
        Me.FRM_Optional.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Optional.Location = New System.Drawing.Point(3, 225)
        Me.FRM_Optional.Name = "FRM_Optional"
        Me.FRM_Optional.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Optional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Optional.Size = New System.Drawing.Size(164, 132)
        Me.FRM_Optional.TabIndex = 39
        Me.FRM_Optional.TabStop = False
        Me.FRM_Optional.Text = "Configuration &Information"
        '
        'TXT_ConfigName
        '
        Me.TXT_ConfigName.AcceptsReturn = True
        Me.TXT_ConfigName.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ConfigName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ConfigName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ConfigName.Location = New System.Drawing.Point(12, 103)
        Me.TXT_ConfigName.MaxLength = 0
        Me.TXT_ConfigName.Name = "TXT_ConfigName"
        Me.TXT_ConfigName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ConfigName.Size = New System.Drawing.Size(141, 20)
        Me.TXT_ConfigName.TabIndex = 46
        '
        'LBL_ConfigName
        '
        Me.LBL_ConfigName.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ConfigName.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConfigName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConfigName.Location = New System.Drawing.Point(12, 89)
        Me.LBL_ConfigName.Name = "LBL_ConfigName"
        Me.LBL_ConfigName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConfigName.Size = New System.Drawing.Size(64, 16)
        Me.LBL_ConfigName.TabIndex = 45
        Me.LBL_ConfigName.Text = "Description:"
        '
        'LBL_RPM
        '
        Me.LBL_RPM.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_RPM.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RPM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RPM.Location = New System.Drawing.Point(12, 18)
        Me.LBL_RPM.Name = "LBL_RPM"
        Me.LBL_RPM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RPM.Size = New System.Drawing.Size(33, 16)
        Me.LBL_RPM.TabIndex = 40
        Me.LBL_RPM.Text = "RPM:"
        '
        'LBL_ImpellerDia
        '
        Me.LBL_ImpellerDia.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ImpellerDia.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ImpellerDia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ImpellerDia.Location = New System.Drawing.Point(12, 45)
        Me.LBL_ImpellerDia.Name = "LBL_ImpellerDia"
        Me.LBL_ImpellerDia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ImpellerDia.Size = New System.Drawing.Size(53, 31)
        Me.LBL_ImpellerDia.TabIndex = 42
        Me.LBL_ImpellerDia.Text = "Impeller Diameter:"
        '
        'TXT_Name
        '
        Me.TXT_Name.AcceptsReturn = True
        Me.TXT_Name.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Name.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Name.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Name.Location = New System.Drawing.Point(126, 10)
        Me.TXT_Name.MaxLength = 0
        Me.TXT_Name.Name = "TXT_Name"
        Me.TXT_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Name.Size = New System.Drawing.Size(208, 20)
        Me.TXT_Name.TabIndex = 50
        '
        'FRM_SolidConstants
        '
        Me.FRM_SolidConstants.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_SolidConstants.Controls.Add(Me.TXT_SolidBulkMod)
        Me.FRM_SolidConstants.Controls.Add(Me.CMB_SolidBulkModUnits)
        Me.FRM_SolidConstants.Controls.Add(Me.LBL_SolidBulkMod)
        Me.FRM_SolidConstants.Controls.Add(Me.CHK_ConstantSolidProps)
        Me.FRM_SolidConstants.Controls.Add(Me.TXT_SolidDensity)
        Me.FRM_SolidConstants.Controls.Add(Me.CMB_SolidDensityUnits)
        Me.FRM_SolidConstants.Controls.Add(Me.TXT_SolidSpecificHeat)
        Me.FRM_SolidConstants.Controls.Add(Me.CMB_SolidSpecificHeatUnits)
        Me.FRM_SolidConstants.Controls.Add(Me.TXT_SolidConductivity)
        Me.FRM_SolidConstants.Controls.Add(Me.CMB_SolidConductivityUnits)
        Me.FRM_SolidConstants.Controls.Add(Me.TXT_SolidName)
        Me.FRM_SolidConstants.Controls.Add(Me.CMB_SolidTemperatureUnits)
        Me.FRM_SolidConstants.Controls.Add(Me.LBL_SolidDensity)
        Me.FRM_SolidConstants.Controls.Add(Me.LBL_SolidSpecifiHeat)
        Me.FRM_SolidConstants.Controls.Add(Me.LBL_SolidConductivity)
        Me.FRM_SolidConstants.Controls.Add(Me.LBL_SolidName)
        Me.FRM_SolidConstants.Controls.Add(Me.LBL_SolidTempUnits)
        Me.FRM_SolidConstants.Controls.Add(Me.LBL_PropNote)
        Me.FRM_SolidConstants.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SolidConstants.Location = New System.Drawing.Point(3, 3)
        Me.FRM_SolidConstants.Name = "FRM_SolidConstants"
        Me.FRM_SolidConstants.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SolidConstants.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SolidConstants.Size = New System.Drawing.Size(785, 111)
        Me.FRM_SolidConstants.TabIndex = 130
        Me.FRM_SolidConstants.TabStop = False
        Me.FRM_SolidConstants.Text = "Solid Property Values"
        Me.FRM_SolidConstants.Visible = False
        '
        'TXT_SolidBulkMod
        '
        Me.TXT_SolidBulkMod.AcceptsReturn = True
        Me.TXT_SolidBulkMod.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_SolidBulkMod.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_SolidBulkMod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SolidBulkMod.Location = New System.Drawing.Point(564, 82)
        Me.TXT_SolidBulkMod.MaxLength = 0
        Me.TXT_SolidBulkMod.Name = "TXT_SolidBulkMod"
        Me.TXT_SolidBulkMod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SolidBulkMod.Size = New System.Drawing.Size(65, 20)
        Me.TXT_SolidBulkMod.TabIndex = 147
        '
        'LBL_SolidBulkMod
        '
        Me.LBL_SolidBulkMod.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_SolidBulkMod.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SolidBulkMod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SolidBulkMod.Location = New System.Drawing.Point(562, 67)
        Me.LBL_SolidBulkMod.Name = "LBL_SolidBulkMod"
        Me.LBL_SolidBulkMod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SolidBulkMod.Size = New System.Drawing.Size(149, 14)
        Me.LBL_SolidBulkMod.TabIndex = 148
        Me.LBL_SolidBulkMod.Text = "Bulk Modulus:"
        '
        'CHK_ConstantSolidProps
        '
        Me.CHK_ConstantSolidProps.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ConstantSolidProps.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ConstantSolidProps.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ConstantSolidProps.Location = New System.Drawing.Point(12, 50)
        Me.CHK_ConstantSolidProps.Name = "CHK_ConstantSolidProps"
        Me.CHK_ConstantSolidProps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ConstantSolidProps.Size = New System.Drawing.Size(145, 18)
        Me.CHK_ConstantSolidProps.TabIndex = 139
        Me.CHK_ConstantSolidProps.Text = "Use Constant Properties"
        Me.CHK_ConstantSolidProps.UseVisualStyleBackColor = False
        '
        'TXT_SolidDensity
        '
        Me.TXT_SolidDensity.AcceptsReturn = True
        Me.TXT_SolidDensity.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_SolidDensity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_SolidDensity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SolidDensity.Location = New System.Drawing.Point(12, 82)
        Me.TXT_SolidDensity.MaxLength = 0
        Me.TXT_SolidDensity.Name = "TXT_SolidDensity"
        Me.TXT_SolidDensity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SolidDensity.Size = New System.Drawing.Size(65, 20)
        Me.TXT_SolidDensity.TabIndex = 138
        '
        'TXT_SolidSpecificHeat
        '
        Me.TXT_SolidSpecificHeat.AcceptsReturn = True
        Me.TXT_SolidSpecificHeat.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_SolidSpecificHeat.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_SolidSpecificHeat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SolidSpecificHeat.Location = New System.Drawing.Point(182, 82)
        Me.TXT_SolidSpecificHeat.MaxLength = 0
        Me.TXT_SolidSpecificHeat.Name = "TXT_SolidSpecificHeat"
        Me.TXT_SolidSpecificHeat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SolidSpecificHeat.Size = New System.Drawing.Size(65, 20)
        Me.TXT_SolidSpecificHeat.TabIndex = 136
        '
        'TXT_SolidConductivity
        '
        Me.TXT_SolidConductivity.AcceptsReturn = True
        Me.TXT_SolidConductivity.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_SolidConductivity.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_SolidConductivity.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SolidConductivity.Location = New System.Drawing.Point(364, 82)
        Me.TXT_SolidConductivity.MaxLength = 0
        Me.TXT_SolidConductivity.Name = "TXT_SolidConductivity"
        Me.TXT_SolidConductivity.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SolidConductivity.Size = New System.Drawing.Size(65, 20)
        Me.TXT_SolidConductivity.TabIndex = 134
        '
        'TXT_SolidName
        '
        Me.TXT_SolidName.AcceptsReturn = True
        Me.TXT_SolidName.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_SolidName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_SolidName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SolidName.Location = New System.Drawing.Point(91, 21)
        Me.TXT_SolidName.MaxLength = 0
        Me.TXT_SolidName.Name = "TXT_SolidName"
        Me.TXT_SolidName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SolidName.Size = New System.Drawing.Size(165, 20)
        Me.TXT_SolidName.TabIndex = 132
        '
        'LBL_SolidDensity
        '
        Me.LBL_SolidDensity.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_SolidDensity.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SolidDensity.ForeColor = System.Drawing.SystemColors.ControlText
    End Sub
End Class
