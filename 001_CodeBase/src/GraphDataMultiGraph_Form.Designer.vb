<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GraphDataMultiGraph_Form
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.btnPrimarySecondary = New System.Windows.Forms.ToolStripButton()
        Me.btnUp = New System.Windows.Forms.ToolStripButton()
        Me.btnDown = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btAdd = New System.Windows.Forms.ToolStripSplitButton()
        Me.mAddToTop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mAddInsertAbove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mAddInsertBelow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mAddToBottom = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mAddInsertSecondaryY = New System.Windows.Forms.ToolStripMenuItem()
        Me.tvw_Params = New DevExpress.XtraTreeList.TreeList()
        Me.clYAxis = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.clParameter = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.cmbParameters = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.clUnitsDisp = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.cmbUnits = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.clMax = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.chkMax = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.clMin = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.chkMin = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.clSS = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.chkSS = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.clDA = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.chkDA = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.clFormatIndex = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.clUnitsI = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.btn_Plots = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ParametersAndUnits = New System.Data.DataSet()
        Me.DataTable1 = New System.Data.DataTable()
        Me.DataColumn1 = New System.Data.DataColumn()
        Me.DataColumn2 = New System.Data.DataColumn()
        Me.DataColumn5 = New System.Data.DataColumn()
        Me.DataTable2 = New System.Data.DataTable()
        Me.DataColumn3 = New System.Data.DataColumn()
        Me.DataColumn4 = New System.Data.DataColumn()
        Me.DataColumn6 = New System.Data.DataColumn()
        Me.DataColumn7 = New System.Data.DataColumn()
        Me.DataColumn8 = New System.Data.DataColumn()
        Me.pnlCommands = New System.Windows.Forms.Panel()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BehaviorManager1 = New DevExpress.Utils.Behaviors.BehaviorManager(Me.components)
        Me.ToolStrip1.SuspendLayout()
        CType(Me.tvw_Params, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkSS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkDA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_Plots, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ParametersAndUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCommands.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripLabel2, Me.btnPrimarySecondary, Me.btnUp, Me.btnDown, Me.btnDelete, Me.btAdd})
        Me.ToolStrip1.Location = New System.Drawing.Point(1, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Size = New System.Drawing.Size(293, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(89, 22)
        Me.ToolStripLabel1.Text = "Select Parameter"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel2.AutoSize = False
        Me.ToolStripLabel2.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(5, 22)
        Me.ToolStripLabel2.Text = " "
        '
        'btnPrimarySecondary
        '
        Me.btnPrimarySecondary.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnPrimarySecondary.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrimarySecondary.Image = My.Resources.Resources.renvevia16_indentout
        Me.btnPrimarySecondary.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrimarySecondary.Name = "btnPrimarySecondary"
        Me.btnPrimarySecondary.Size = New System.Drawing.Size(23, 22)
        Me.btnPrimarySecondary.ToolTipText = "Set as Primary Y Parameter"
        '
        'btnUp
        '
        Me.btnUp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUp.Image = My.Resources.Resources.renvevia16_Arrowblueup
        Me.btnUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(23, 22)
        Me.btnUp.Text = "Move Up"
        '
        'btnDown
        '
        Me.btnDown.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDown.Image = My.Resources.Resources.renvevia16_Arrowbluedown
        Me.btnDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(23, 22)
        Me.btnDown.Text = "Move Down"
        '
        'btnDelete
        '
        Me.btnDelete.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnDelete.Image = My.Resources.Resources.renvevia16_Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(66, 22)
        Me.btnDelete.Text = "Remove"
        Me.btnDelete.ToolTipText = "Remove Graph"
        '
        'btAdd
        '
        Me.btAdd.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btAdd.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mAddToTop, Me.mAddInsertAbove, Me.ToolStripSeparator1, Me.mAddInsertBelow, Me.mAddToBottom, Me.ToolStripSeparator2, Me.mAddInsertSecondaryY})
        Me.btAdd.Image = My.Resources.Resources.renvevia16_plusgreensmall
        Me.btAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(59, 22)
        Me.btAdd.Text = "Add"
        '
        'mAddToTop
        '
        Me.mAddToTop.Image = My.Resources.Resources.renvevia16_plusgreensmallup
        Me.mAddToTop.Name = "mAddToTop"
        Me.mAddToTop.Size = New System.Drawing.Size(193, 22)
        Me.mAddToTop.Text = "Add To Top"
        '
        'mAddInsertAbove
        '
        Me.mAddInsertAbove.Image = My.Resources.Resources.renvevia16_Table_Insert_Row_Above
        Me.mAddInsertAbove.Name = "mAddInsertAbove"
        Me.mAddInsertAbove.Size = New System.Drawing.Size(193, 22)
        Me.mAddInsertAbove.Text = "Insert Above Selected"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(190, 6)
        '
        'mAddInsertBelow
        '
        Me.mAddInsertBelow.Image = My.Resources.Resources.renvevia16_Table_Insert_Row_Below
        Me.mAddInsertBelow.Name = "mAddInsertBelow"
        Me.mAddInsertBelow.Size = New System.Drawing.Size(193, 22)
        Me.mAddInsertBelow.Text = "Insert Below Selected"
        '
        'mAddToBottom
        '
        Me.mAddToBottom.Image = My.Resources.Resources.renvevia16_plusgreensmall
        Me.mAddToBottom.Name = "mAddToBottom"
        Me.mAddToBottom.Size = New System.Drawing.Size(193, 22)
        Me.mAddToBottom.Text = "Add To Bottom"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(190, 6)
        '
        'mAddInsertSecondaryY
        '
        Me.mAddInsertSecondaryY.Image = My.Resources.Resources.renvevia16_chartY2
        Me.mAddInsertSecondaryY.Name = "mAddInsertSecondaryY"
        Me.mAddInsertSecondaryY.Size = New System.Drawing.Size(193, 22)
        Me.mAddInsertSecondaryY.Text = "Insert Secondary Y-Axis"
        '
        'tvw_Params
        '
        Me.tvw_Params.Appearance.HorzLine.BackColor = System.Drawing.Color.LightGray
        Me.tvw_Params.Appearance.HorzLine.Options.UseBackColor = True
        Me.tvw_Params.Appearance.VertLine.BackColor = System.Drawing.Color.LightGray
        Me.tvw_Params.Appearance.VertLine.Options.UseBackColor = True
        Me.tvw_Params.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.tvw_Params.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.clYAxis, Me.clParameter, Me.clUnitsDisp, Me.clMax, Me.clMin, Me.clSS, Me.clDA, Me.clFormatIndex, Me.clUnitsI})
        Me.tvw_Params.Cursor = System.Windows.Forms.Cursors.Default
        Me.tvw_Params.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvw_Params.Location = New System.Drawing.Point(0, 25)
        Me.tvw_Params.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.tvw_Params.LookAndFeel.UseDefaultLookAndFeel = False
        Me.tvw_Params.Name = "tvw_Params"
        Me.tvw_Params.BeginUnboundLoad()
        Me.tvw_Params.AppendNode(New Object(8) {}, -1)
        Me.tvw_Params.AppendNode(New Object(8) {}, 0)
        Me.tvw_Params.AppendNode(New Object(8) {}, -1)
        Me.tvw_Params.AppendNode(New Object(8) {}, 2)
        Me.tvw_Params.AppendNode(New Object(8) {}, -1)
        Me.tvw_Params.AppendNode(New Object(8) {}, 4)
        Me.tvw_Params.EndUnboundLoad()
        Me.tvw_Params.OptionsBehavior.AllowExpandOnDblClick = False
        Me.tvw_Params.OptionsBehavior.PopulateServiceColumns = True
        Me.tvw_Params.OptionsClipboard.AllowCopy = DevExpress.Utils.DefaultBoolean.[False]
        Me.tvw_Params.OptionsCustomization.AllowFilter = False
        Me.tvw_Params.OptionsDragAndDrop.DragNodesMode = DevExpress.XtraTreeList.DragNodesMode.[Single]
        Me.tvw_Params.OptionsMenu.EnableColumnMenu = False
        Me.tvw_Params.OptionsMenu.EnableFooterMenu = False
        Me.tvw_Params.OptionsMenu.ShowAutoFilterRowItem = False
        Me.tvw_Params.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.tvw_Params.OptionsSelection.UseIndicatorForSelection = True
        Me.tvw_Params.OptionsView.CheckBoxStyle = DevExpress.XtraTreeList.DefaultNodeCheckBoxStyle.Check
        Me.tvw_Params.OptionsView.ShowFilterPanelMode = DevExpress.XtraTreeList.ShowFilterPanelMode.Never
        Me.tvw_Params.OptionsView.ShowRoot = False
        Me.tvw_Params.OptionsView.TreeLineStyle = DevExpress.XtraTreeList.LineStyle.Percent50
        Me.tvw_Params.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.chkMax, Me.chkMin, Me.chkSS, Me.chkDA, Me.btn_Plots, Me.cmbParameters, Me.cmbUnits})
        Me.tvw_Params.Size = New System.Drawing.Size(295, 79)
        Me.tvw_Params.TabIndex = 0
        Me.tvw_Params.ToolTipController = Me.ToolTipController1
        '
        'clYAxis
        '
        Me.clYAxis.Caption = "YAxis"
        Me.clYAxis.FieldName = "YAxis"
        Me.clYAxis.Name = "clYAxis"
        Me.clYAxis.Width = 142
        '
        'clParameter
        '
        Me.clParameter.Caption = "Parameter"
        Me.clParameter.ColumnEdit = Me.cmbParameters
        Me.clParameter.FieldName = "Parameter"
        Me.clParameter.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.clParameter.MinWidth = 83
        Me.clParameter.Name = "clParameter"
        Me.clParameter.OptionsColumn.AllowMove = False
        Me.clParameter.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.clParameter.OptionsColumn.AllowSort = False
        Me.clParameter.OptionsColumn.ShowInCustomizationForm = False
        Me.clParameter.OptionsColumn.ShowInExpressionEditor = False
        Me.clParameter.ShowButtonMode = DevExpress.XtraTreeList.ShowButtonModeEnum.ShowAlways
        Me.clParameter.Visible = True
        Me.clParameter.VisibleIndex = 0
        Me.clParameter.Width = 261
        '
        'cmbParameters
        '
        Me.cmbParameters.AutoHeight = False
        Me.cmbParameters.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        Me.cmbParameters.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbParameters.Columns.AddRange(New DevExpress.XtraEditors.Controls.LookUpColumnInfo() {New DevExpress.XtraEditors.Controls.LookUpColumnInfo("Parameter", "Parameter"), New DevExpress.XtraEditors.Controls.LookUpColumnInfo("ParameterValue", "ParameterValue", 20, DevExpress.Utils.FormatType.None, "", False, DevExpress.Utils.HorzAlignment.[Default], DevExpress.Data.ColumnSortOrder.None, DevExpress.Utils.DefaultBoolean.[Default])})
        Me.cmbParameters.DisplayMember = "Parameter"
        Me.cmbParameters.Name = "cmbParameters"
        Me.cmbParameters.ShowFooter = False
        Me.cmbParameters.ShowHeader = False
        Me.cmbParameters.ShowLines = False
        Me.cmbParameters.ValueMember = "ParameterValue"
        '
        'clUnitsDisp
        '
        Me.clUnitsDisp.Caption = "Units"
        Me.clUnitsDisp.ColumnEdit = Me.cmbUnits
        Me.clUnitsDisp.FieldName = "UnitCustomName"
        Me.clUnitsDisp.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.clUnitsDisp.MinWidth = 50
        Me.clUnitsDisp.Name = "clUnitsDisp"
        Me.clUnitsDisp.OptionsColumn.AllowMove = False
        Me.clUnitsDisp.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.clUnitsDisp.OptionsColumn.AllowSort = False
        Me.clUnitsDisp.OptionsColumn.ShowInCustomizationForm = False
        Me.clUnitsDisp.OptionsColumn.ShowInExpressionEditor = False
        Me.clUnitsDisp.ShowButtonMode = DevExpress.XtraTreeList.ShowButtonModeEnum.ShowAlways
        Me.clUnitsDisp.Visible = True
        Me.clUnitsDisp.VisibleIndex = 1
        Me.clUnitsDisp.Width = 169
        '
        'cmbUnits
        '
        Me.cmbUnits.AutoHeight = False
        Me.cmbUnits.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cmbUnits.Name = "cmbUnits"
        Me.cmbUnits.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'clMax
        '
        Me.clMax.AppearanceHeader.Options.UseTextOptions = True
        Me.clMax.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clMax.Caption = "Mx"
        Me.clMax.ColumnEdit = Me.chkMax
        Me.clMax.FieldName = "mx"
        Me.clMax.MinWidth = 24
        Me.clMax.Name = "clMax"
        Me.clMax.OptionsColumn.AllowMove = False
        Me.clMax.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.clMax.OptionsColumn.AllowSort = False
        Me.clMax.OptionsColumn.FixedWidth = True
        Me.clMax.OptionsColumn.ShowInCustomizationForm = False
        Me.clMax.OptionsColumn.ShowInExpressionEditor = False
        Me.clMax.ToolTip = "Plot Maximum"
        Me.clMax.Visible = True
        Me.clMax.VisibleIndex = 2
        Me.clMax.Width = 24
        '
        'chkMax
        '
        Me.chkMax.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.chkMax.LookAndFeel.UseDefaultLookAndFeel = False
        Me.chkMax.LookAndFeel.UseWindowsXPTheme = True
        Me.chkMax.Name = "chkMax"
        '
        'clMin
        '
        Me.clMin.AppearanceHeader.Options.UseTextOptions = True
        Me.clMin.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clMin.Caption = "Mn"
        Me.clMin.ColumnEdit = Me.chkMin
        Me.clMin.FieldName = "mn"
        Me.clMin.MinWidth = 24
        Me.clMin.Name = "clMin"
        Me.clMin.OptionsColumn.AllowMove = False
        Me.clMin.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.clMin.OptionsColumn.AllowSort = False
        Me.clMin.OptionsColumn.FixedWidth = True
        Me.clMin.OptionsColumn.ShowInCustomizationForm = False
        Me.clMin.OptionsColumn.ShowInExpressionEditor = False
        Me.clMin.ToolTip = "Plot Minimum"
        Me.clMin.Visible = True
        Me.clMin.VisibleIndex = 3
        Me.clMin.Width = 24
        '
        'chkMin
        '
        Me.chkMin.AutoHeight = False
        Me.chkMin.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.chkMin.LookAndFeel.UseDefaultLookAndFeel = False
        Me.chkMin.LookAndFeel.UseWindowsXPTheme = True
        Me.chkMin.Name = "chkMin"
        '
        'clSS
        '
        Me.clSS.AppearanceHeader.Options.UseTextOptions = True
        Me.clSS.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clSS.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clSS.Caption = "SS"
        Me.clSS.ColumnEdit = Me.chkSS
        Me.clSS.FieldName = "Steady"
        Me.clSS.MinWidth = 24
        Me.clSS.Name = "clSS"
        Me.clSS.OptionsColumn.AllowMove = False
        Me.clSS.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.clSS.OptionsColumn.AllowSort = False
        Me.clSS.OptionsColumn.FixedWidth = True
        Me.clSS.OptionsColumn.ShowInCustomizationForm = False
        Me.clSS.OptionsColumn.ShowInExpressionEditor = False
        Me.clSS.ToolTip = "Plot Steady State"
        Me.clSS.Visible = True
        Me.clSS.VisibleIndex = 4
        Me.clSS.Width = 24
        '
        'chkSS
        '
        Me.chkSS.AutoHeight = False
        Me.chkSS.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.chkSS.LookAndFeel.UseDefaultLookAndFeel = False
        Me.chkSS.LookAndFeel.UseWindowsXPTheme = True
        Me.chkSS.Name = "chkSS"
        '
        'clDA
        '
        Me.clDA.AppearanceHeader.Options.UseTextOptions = True
        Me.clDA.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clDA.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.clDA.Caption = "DA"
        Me.clDA.ColumnEdit = Me.chkDA
        Me.clDA.FieldName = "Design Alerts"
        Me.clDA.MinWidth = 24
        Me.clDA.Name = "clDA"
        Me.clDA.OptionsColumn.AllowMove = False
        Me.clDA.OptionsColumn.AllowMoveToCustomizationForm = False
        Me.clDA.OptionsColumn.AllowSort = False
        Me.clDA.OptionsColumn.FixedWidth = True
        Me.clDA.OptionsColumn.ShowInCustomizationForm = False
        Me.clDA.OptionsColumn.ShowInExpressionEditor = False
        Me.clDA.ToolTip = "Plot Design Alerts"
        Me.clDA.Visible = True
        Me.clDA.VisibleIndex = 5
        Me.clDA.Width = 24
        '
        'chkDA
        '
        Me.chkDA.AutoHeight = False
        Me.chkDA.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.chkDA.LookAndFeel.UseDefaultLookAndFeel = False
        Me.chkDA.LookAndFeel.UseWindowsXPTheme = True
        Me.chkDA.Name = "chkDA"
        '
        'clFormatIndex
        '
        Me.clFormatIndex.Caption = "FormatIndex"
        Me.clFormatIndex.FieldName = "FormatIndex"
        Me.clFormatIndex.Name = "clFormatIndex"
        '
        'clUnitsI
        '
        Me.clUnitsI.Caption = "UnitsI"
        Me.clUnitsI.FieldName = "UnitsI"
        Me.clUnitsI.Name = "clUnitsI"
        '
        'btn_Plots
        '
        Me.btn_Plots.AutoHeight = False
        Me.btn_Plots.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.btn_Plots.Name = "btn_Plots"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ParametersAndUnits
        '
        Me.ParametersAndUnits.DataSetName = "NewDataSet"
        Me.ParametersAndUnits.Tables.AddRange(New System.Data.DataTable() {Me.DataTable1, Me.DataTable2})
        '
        'DataTable1
        '
        Me.DataTable1.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn5})
        Me.DataTable1.Constraints.AddRange(New System.Data.Constraint() {New System.Data.UniqueConstraint("Constraint1", New String() {"ParameterValue"}, True)})
        Me.DataTable1.PrimaryKey = New System.Data.DataColumn() {Me.DataColumn2}
        Me.DataTable1.TableName = "Parameters"
        '
        'DataColumn1
        '
        Me.DataColumn1.ColumnName = "Parameter"
        '
        'DataColumn2
        '
        Me.DataColumn2.AllowDBNull = False
        Me.DataColumn2.ColumnName = "ParameterValue"
        Me.DataColumn2.DataType = GetType(Integer)
        '
        'DataColumn5
        '
        Me.DataColumn5.ColumnName = "UnitType"
        Me.DataColumn5.DataType = GetType(Integer)
        '
        'DataTable2
        '
        Me.DataTable2.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn3, Me.DataColumn4, Me.DataColumn6, Me.DataColumn7, Me.DataColumn8})
        Me.DataTable2.Constraints.AddRange(New System.Data.Constraint() {New System.Data.UniqueConstraint("Constraint1", New String() {"Unit", "UnitType"}, True)})
        Me.DataTable2.PrimaryKey = New System.Data.DataColumn() {Me.DataColumn3, Me.DataColumn6}
        Me.DataTable2.TableName = "Units"
        '
        'DataColumn3
        '
        Me.DataColumn3.AllowDBNull = False
        Me.DataColumn3.ColumnName = "Unit"
        '
        'DataColumn4
        '
        Me.DataColumn4.ColumnName = "UnitValue"
        Me.DataColumn4.DataType = GetType(Integer)
        '
        'DataColumn6
        '
        Me.DataColumn6.AllowDBNull = False
        Me.DataColumn6.ColumnName = "UnitType"
        Me.DataColumn6.DataType = GetType(Integer)
        '
        'DataColumn7
        '
        Me.DataColumn7.ColumnName = "TypeValue"
        '
        'DataColumn8
        '
        Me.DataColumn8.ColumnName = "UnitCustomName"
        '
        'pnlCommands
        '
        Me.pnlCommands.BackColor = System.Drawing.Color.White
        Me.pnlCommands.Controls.Add(Me.ToolStrip1)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCommands.Location = New System.Drawing.Point(0, 0)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.pnlCommands.Size = New System.Drawing.Size(295, 25)
        Me.pnlCommands.TabIndex = 304
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'GraphDataMultiGraph_Form
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.Controls.Add(Me.tvw_Params)
        Me.Controls.Add(Me.pnlCommands)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(295, 0)
        Me.Name = "GraphDataMultiGraph_Form"
        Me.Size = New System.Drawing.Size(295, 104)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.tvw_Params, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbParameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbUnits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkSS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkDA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_Plots, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ParametersAndUnits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCommands.ResumeLayout(False)
        Me.pnlCommands.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tvw_Params As DevExpress.XtraTreeList.TreeList
    Friend WithEvents btn_Plots As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents chkMax As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents chkMin As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents chkSS As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents chkDA As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents cmbParameters As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents cmbUnits As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnPrimarySecondary As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents clParameter As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents clUnitsDisp As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents clMax As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents clMin As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents clSS As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents clDA As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents ParametersAndUnits As System.Data.DataSet
    Friend WithEvents DataTable1 As System.Data.DataTable
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    Friend WithEvents DataTable2 As System.Data.DataTable
    Friend WithEvents DataColumn3 As System.Data.DataColumn
    Friend WithEvents DataColumn4 As System.Data.DataColumn
    Friend WithEvents DataColumn5 As System.Data.DataColumn
    Friend WithEvents DataColumn6 As System.Data.DataColumn
    Friend WithEvents DataColumn7 As System.Data.DataColumn
    Friend WithEvents clYAxis As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btAdd As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents mAddToTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mAddInsertAbove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddInsertBelow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mAddInsertSecondaryY As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddToBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents clFormatIndex As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents DataColumn8 As System.Data.DataColumn
    Friend WithEvents BehaviorManager1 As DevExpress.Utils.Behaviors.BehaviorManager
    Friend WithEvents clUnitsI As DevExpress.XtraTreeList.Columns.TreeListColumn

End Class
