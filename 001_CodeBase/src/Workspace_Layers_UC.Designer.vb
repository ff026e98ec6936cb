Partial Class Workspace_Layers_UC
    Inherits DevExpress.XtraEditors.XtraUserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Workspace_Layers_UC))
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem61 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipSeparatorItem1 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipItem62 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipItem63 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipItem64 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipItem65 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipItem66 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem1 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipSeparatorItem2 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipItem67 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipItem68 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipItem69 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipItem70 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipItem71 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip3 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipTitleItem2 As DevExpress.Utils.ToolTipTitleItem = New DevExpress.Utils.ToolTipTitleItem()
        Dim ToolTipSeparatorItem3 As DevExpress.Utils.ToolTipSeparatorItem = New DevExpress.Utils.ToolTipSeparatorItem()
        Dim ToolTipItem72 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipItem73 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipItem74 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim ToolTipItem75 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim EditorButtonImageOptions17 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions18 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject5 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject6 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject7 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject8 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions19 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject9 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject10 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject11 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject12 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim EditorButtonImageOptions20 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim SerializableAppearanceObject13 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject14 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject15 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject16 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Me.ImageCollection1 = New DevExpress.Utils.ImageCollection(Me.components)
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.BarTop = New DevExpress.XtraBars.Bar()
        Me.bbNewLayerSet = New DevExpress.XtraBars.BarButtonItem()
        Me.bbRenameLayerSet = New DevExpress.XtraBars.BarButtonItem()
        Me.bbDuplicateLayerSet = New DevExpress.XtraBars.BarButtonItem()
        Me.bbDeleteLayerSet = New DevExpress.XtraBars.BarButtonItem()
        Me.PIC_PresetHelp = New DevExpress.XtraBars.BarStaticItem()
        Me.BarSubItem2 = New DevExpress.XtraBars.BarSubItem()
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem10 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem13 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarBottom = New DevExpress.XtraBars.Bar()
        Me.bbl_NewLayer = New DevExpress.XtraBars.BarButtonItem()
        Me.mLayerInsert = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.bbNewStandard = New DevExpress.XtraBars.BarButtonItem()
        Me.bbNewStandardFromWS = New DevExpress.XtraBars.BarButtonItem()
        Me.bbNewColorMapAnimation = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_CollapseExpandLayers = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_CollapseTree = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_MoveLayerUp = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_MoveLayerDown = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_RenameLayer = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_DuplicateLayer = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_DeleteLayer = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_ShowHideLayer = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_EditLayer = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_Settings = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_GlobalLayerSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_ShowAllPipesAndJunctions = New DevExpress.XtraBars.BarButtonItem()
        Me.PIC_LayersHelp = New DevExpress.XtraBars.BarStaticItem()
        Me.bbl_LayersHelp = New DevExpress.XtraBars.BarButtonItem()
        Me.StandaloneBarDockControl2 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem1 = New DevExpress.XtraBars.BarSubItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.bbNewScenarioComparison = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_HideLayer = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem11 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem12 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem14 = New DevExpress.XtraBars.BarButtonItem()
        Me.bbHelp = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_NewStandardLayer = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_NewColorMap = New DevExpress.XtraBars.BarButtonItem()
        Me.bbl_NewStandardFromWS = New DevExpress.XtraBars.BarButtonItem()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.pnlLayerGroup = New DevExpress.XtraEditors.GroupControl()
        Me.panelLayers = New System.Windows.Forms.Panel()
        Me.PanelLayer = New System.Windows.Forms.Panel()
        Me.Flyout_LayersImport = New DevExpress.Utils.FlyoutPanel()
        Me.FlyoutPanelControl1 = New DevExpress.Utils.FlyoutPanelControl()
        Me.BTN_OpenImportAssistant = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TreeList_Layer = New DevExpress.XtraTreeList.TreeList()
        Me.cl_Layer = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.cl_LayerID = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.cl_LayerSort = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.cl_LayerCategory = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.cl_EditIcon = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.PIC_PencilIcon = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.cl_LayerEditable = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.chkLayerEditable = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.cl_LayerVisible = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.chkLayerVisible = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.cl_Options = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreelistLayerSettingsEdit = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.treelistLayerImageEdit = New DevExpress.XtraEditors.Repository.RepositoryItemImageEdit()
        Me.RepositoryItemImageComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemImageComboBox()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.chkLayerOption = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.picAllObjEditImage = New DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit()
        Me.TreeList_Layer_ToolTipControler = New DevExpress.Utils.ToolTipController(Me.components)
        Me.DefaultToolTipController1 = New DevExpress.Utils.DefaultToolTipController(Me.components)
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.TreeList_LayerSet_TooltipController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.TabTop = New DevExpress.XtraTab.XtraTabControl()
        Me.tab2 = New DevExpress.XtraTab.XtraTabPage()
        Me.TreeList_LayerSet = New DevExpress.XtraTreeList.TreeList()
        Me.clLayerName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.cl_LoadPreset = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.treelistLayerSet_Load = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.clCapture = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.treelistLayerSetCapture = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.cl_LayerSnapshotObj = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.cl_WSLocation = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.Toggle_WSMovement = New DevExpress.XtraEditors.Repository.RepositoryItemToggleSwitch()
        Me.cl_LinkScenario = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.treelistLayerSet_LinkScenario = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemButtonEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.treelistLayerListKeepView = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.CHK_WSMovement = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.mLayerSets = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.mLayer = New DevExpress.XtraBars.PopupMenu(Me.components)
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mLayerInsert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlLayerGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLayerGroup.SuspendLayout()
        Me.panelLayers.SuspendLayout()
        Me.PanelLayer.SuspendLayout()
        CType(Me.Flyout_LayersImport, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Flyout_LayersImport.SuspendLayout()
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanelControl1.SuspendLayout()
        CType(Me.TreeList_Layer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_PencilIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLayerEditable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLayerVisible, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TreelistLayerSettingsEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.treelistLayerImageEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemImageComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkLayerOption, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAllObjEditImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabTop.SuspendLayout()
        Me.tab2.SuspendLayout()
        CType(Me.TreeList_LayerSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.treelistLayerSet_Load, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.treelistLayerSetCapture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Toggle_WSMovement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.treelistLayerSet_LinkScenario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.treelistLayerListKeepView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CHK_WSMovement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mLayerSets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mLayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageCollection1
        '
        Me.ImageCollection1.ImageStream = CType(resources.GetObject("ImageCollection1.ImageStream"), DevExpress.Utils.ImageCollectionStreamer)
        Me.ImageCollection1.Images.SetKeyName(0, "group2_16x16.png")
        Me.ImageCollection1.Images.SetKeyName(1, "palette_16x16.png")
        Me.ImageCollection1.Images.SetKeyName(2, "copymodeldifferences_16x16.png")
        Me.ImageCollection1.Images.SetKeyName(3, "differentfirstpage_16x16.png")
        Me.ImageCollection1.Images.SetKeyName(4, "about_16x16.png")
        Me.ImageCollection1.Images.SetKeyName(5, "clear_16x16.png")
        Me.ImageCollection1.Images.SetKeyName(6, "properties_16x16.png")
        Me.ImageCollection1.Images.SetKeyName(7, "10531174151543238880-16.png")
        Me.ImageCollection1.Images.SetKeyName(8, "8666649_eye_off_icon2.png")
        Me.ImageCollection1.Images.SetKeyName(9, "edit_16x16.png")
        Me.ImageCollection1.Images.SetKeyName(10, "2022-07-13_8-33-43.png")
        Me.ImageCollection1.Images.SetKeyName(11, "tran.png")
        Me.ImageCollection1.InsertImage(My.Resources.Resources.aft16_jctnotSelect, "aft16_jctnotSelect", GetType(My.Resources.Resources), 12)
        Me.ImageCollection1.Images.SetKeyName(12, "aft16_jctnotSelect")
        Me.ImageCollection1.InsertImage(My.Resources.Resources.aft16_AnalysisSetup_Undefined, "aft16_AnalysisSetup_Undefined", GetType(My.Resources.Resources), 13)
        Me.ImageCollection1.Images.SetKeyName(13, "aft16_AnalysisSetup_Undefined")
        Me.ImageCollection1.Images.SetKeyName(14, "5518752821543238880-16.png")
        Me.ImageCollection1.Images.SetKeyName(15, "edit_16x16_grayed.png")
        Me.ImageCollection1.Images.SetKeyName(16, "edit_16x16_locked.png")
        Me.ImageCollection1.Images.SetKeyName(17, "Pencil_ActiveLayer.png")
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl1.Manager = Me.BarManager1
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(400, 30)
        Me.StandaloneBarDockControl1.Text = "StandaloneBarDockControl1"
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.BarTop, Me.BarBottom})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl2)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.bbNewLayerSet, Me.bbRenameLayerSet, Me.bbDuplicateLayerSet, Me.bbDeleteLayerSet, Me.bbl_NewLayer, Me.bbl_MoveLayerUp, Me.bbl_MoveLayerDown, Me.bbl_EditLayer, Me.bbl_RenameLayer, Me.bbl_DuplicateLayer, Me.bbl_DeleteLayer, Me.BarButtonItem2, Me.BarButtonItem3, Me.BarButtonItem4, Me.BarSubItem1, Me.BarButtonItem1, Me.bbl_CollapseExpandLayers, Me.bbl_ShowHideLayer, Me.bbl_ShowAllPipesAndJunctions, Me.bbl_CollapseTree, Me.bbl_Settings, Me.BarButtonItem5, Me.BarButtonItem6, Me.BarButtonItem7, Me.bbNewColorMapAnimation, Me.bbNewStandard, Me.bbNewScenarioComparison, Me.BarButtonItem8, Me.BarButtonItem9, Me.BarButtonItem10, Me.BarSubItem2, Me.bbl_HideLayer, Me.BarButtonItem11, Me.BarButtonItem12, Me.BarButtonItem13, Me.bbl_GlobalLayerSettings, Me.BarButtonItem14, Me.bbHelp, Me.PIC_PresetHelp, Me.bbl_NewStandardLayer, Me.bbl_NewColorMap, Me.bbNewStandardFromWS, Me.bbl_NewStandardFromWS, Me.PIC_LayersHelp, Me.bbl_LayersHelp})
        Me.BarManager1.MaxItemId = 51
        Me.BarManager1.ToolTipController = Me.ToolTipController1
        '
        'BarTop
        '
        Me.BarTop.BarName = "Custom 3"
        Me.BarTop.DockCol = 0
        Me.BarTop.DockRow = 0
        Me.BarTop.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.BarTop.FloatLocation = New System.Drawing.Point(238, 172)
        Me.BarTop.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbNewLayerSet), New DevExpress.XtraBars.LinkPersistInfo(Me.bbRenameLayerSet, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbDuplicateLayerSet), New DevExpress.XtraBars.LinkPersistInfo(Me.bbDeleteLayerSet), New DevExpress.XtraBars.LinkPersistInfo(Me.PIC_PresetHelp), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem2)})
        Me.BarTop.OptionsBar.AllowQuickCustomization = False
        Me.BarTop.OptionsBar.DisableClose = True
        Me.BarTop.OptionsBar.DisableCustomization = True
        Me.BarTop.OptionsBar.DrawDragBorder = False
        Me.BarTop.OptionsBar.UseWholeRow = True
        Me.BarTop.StandaloneBarDockControl = Me.StandaloneBarDockControl1
        Me.BarTop.Text = "Custom 3"
        '
        'bbNewLayerSet
        '
        Me.bbNewLayerSet.Caption = "New Preset"
        Me.bbNewLayerSet.Id = 0
        Me.bbNewLayerSet.ImageOptions.SvgImage = CType(resources.GetObject("bbNewLayerSet.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.bbNewLayerSet.Name = "bbNewLayerSet"
        '
        'bbRenameLayerSet
        '
        Me.bbRenameLayerSet.Caption = "Rename Preset"
        Me.bbRenameLayerSet.Id = 1
        Me.bbRenameLayerSet.ImageOptions.Image = My.Resources.Resources.aft16_Label_Rename
        Me.bbRenameLayerSet.ImageOptions.LargeImage = CType(resources.GetObject("bbRenameLayerSet.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.bbRenameLayerSet.Name = "bbRenameLayerSet"
        '
        'bbDuplicateLayerSet
        '
        Me.bbDuplicateLayerSet.Caption = "Duplicate Preset"
        Me.bbDuplicateLayerSet.Id = 2
        Me.bbDuplicateLayerSet.ImageOptions.Image = My.Resources.Resources.AFT16_Graph_Copy
        Me.bbDuplicateLayerSet.Name = "bbDuplicateLayerSet"
        '
        'bbDeleteLayerSet
        '
        Me.bbDeleteLayerSet.Caption = "Delete Preset"
        Me.bbDeleteLayerSet.Id = 3
        Me.bbDeleteLayerSet.ImageOptions.Image = My.Resources.Resources.aft16_Delete
        Me.bbDeleteLayerSet.Name = "bbDeleteLayerSet"
        '
        'PIC_PresetHelp
        '
        Me.PIC_PresetHelp.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.PIC_PresetHelp.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PIC_PresetHelp.Id = 42
        Me.PIC_PresetHelp.ImageOptions.Image = My.Resources.Resources.ti_tb_Help_OptAssistant
        Me.PIC_PresetHelp.Name = "PIC_PresetHelp"
        Me.PIC_PresetHelp.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        ToolTipItem61.AllowHtmlText = DevExpress.Utils.DefaultBoolean.[True]
        ToolTipItem61.Text = "<b><size=10>Layer Presets Help</size></b>"
        ToolTipItem62.Text = resources.GetString("ToolTipItem62.Text")
        ToolTipItem63.ImageOptions.Image = CType(resources.GetObject("resource.Image"), System.Drawing.Image)
        ToolTipItem63.Text = "Load Preset - Set the shown/hidden states of current layers to the states when the" &
    " Preset was last updated. Double-clicking a Preset's name will also load it."
        ToolTipItem64.ImageOptions.Image = CType(resources.GetObject("resource.Image1"), System.Drawing.Image)
        ToolTipItem64.Text = "Update Preset - Save the shown/hidden states of all current Layers to the Preset."
        ToolTipItem65.ImageOptions.Image = CType(resources.GetObject("resource.Image2"), System.Drawing.Image)
        ToolTipItem65.Text = "Link Preset - Set a Preset to automatically load when the current active Scenario " &
    "is loaded."
        ToolTipItem66.Text = resources.GetString("ToolTipItem66.Text")
        SuperToolTip1.Items.Add(ToolTipItem61)
        SuperToolTip1.Items.Add(ToolTipSeparatorItem1)
        SuperToolTip1.Items.Add(ToolTipItem62)
        SuperToolTip1.Items.Add(ToolTipItem63)
        SuperToolTip1.Items.Add(ToolTipItem64)
        SuperToolTip1.Items.Add(ToolTipItem65)
        SuperToolTip1.Items.Add(ToolTipItem66)
        Me.PIC_PresetHelp.SuperTip = SuperToolTip1
        '
        'BarSubItem2
        '
        Me.BarSubItem2.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarSubItem2.Caption = "."
        Me.BarSubItem2.Id = 34
        Me.BarSubItem2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem9), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem8), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.BarButtonItem7, DevExpress.XtraBars.BarItemPaintStyle.Caption), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem10), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem13)})
        Me.BarSubItem2.Name = "BarSubItem2"
        Me.BarSubItem2.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BarButtonItem9
        '
        Me.BarButtonItem9.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarButtonItem9.Caption = "Test Data"
        Me.BarButtonItem9.Id = 32
        Me.BarButtonItem9.Name = "BarButtonItem9"
        '
        'BarButtonItem8
        '
        Me.BarButtonItem8.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarButtonItem8.Caption = "Save"
        Me.BarButtonItem8.Id = 31
        Me.BarButtonItem8.Name = "BarButtonItem8"
        '
        'BarButtonItem7
        '
        Me.BarButtonItem7.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarButtonItem7.Caption = "Load"
        Me.BarButtonItem7.Id = 27
        Me.BarButtonItem7.Name = "BarButtonItem7"
        '
        'BarButtonItem10
        '
        Me.BarButtonItem10.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarButtonItem10.Caption = "CSV"
        Me.BarButtonItem10.Id = 33
        Me.BarButtonItem10.Name = "BarButtonItem10"
        '
        'BarButtonItem13
        '
        Me.BarButtonItem13.Caption = "Tables"
        Me.BarButtonItem13.Id = 38
        Me.BarButtonItem13.Name = "BarButtonItem13"
        '
        'BarBottom
        '
        Me.BarBottom.BarName = "Custom 4"
        Me.BarBottom.DockCol = 0
        Me.BarBottom.DockRow = 0
        Me.BarBottom.DockStyle = DevExpress.XtraBars.BarDockStyle.Standalone
        Me.BarBottom.FloatLocation = New System.Drawing.Point(314, 364)
        Me.BarBottom.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_NewLayer), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_CollapseExpandLayers, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_CollapseTree), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_MoveLayerUp), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_MoveLayerDown), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_RenameLayer, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_DuplicateLayer), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_DeleteLayer), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_ShowHideLayer, True), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.None, False, Me.bbl_EditLayer, False), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_Settings), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_GlobalLayerSettings, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_ShowAllPipesAndJunctions), New DevExpress.XtraBars.LinkPersistInfo(Me.PIC_LayersHelp), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_LayersHelp)})
        Me.BarBottom.OptionsBar.AllowQuickCustomization = False
        Me.BarBottom.OptionsBar.DisableClose = True
        Me.BarBottom.OptionsBar.DisableCustomization = True
        Me.BarBottom.OptionsBar.DrawDragBorder = False
        Me.BarBottom.OptionsBar.UseWholeRow = True
        Me.BarBottom.StandaloneBarDockControl = Me.StandaloneBarDockControl2
        Me.BarBottom.Text = "Custom 4"
        '
        'bbl_NewLayer
        '
        Me.bbl_NewLayer.ActAsDropDown = True
        Me.bbl_NewLayer.AllowDrawArrow = False
        Me.bbl_NewLayer.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.bbl_NewLayer.Caption = "New Layer"
        Me.bbl_NewLayer.DropDownControl = Me.mLayerInsert
        Me.bbl_NewLayer.Id = 7
        Me.bbl_NewLayer.ImageOptions.SvgImage = CType(resources.GetObject("bbl_NewLayer.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.bbl_NewLayer.Name = "bbl_NewLayer"
        '
        'mLayerInsert
        '
        Me.mLayerInsert.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbNewStandard), New DevExpress.XtraBars.LinkPersistInfo(Me.bbNewStandardFromWS), New DevExpress.XtraBars.LinkPersistInfo(Me.bbNewColorMapAnimation, True)})
        Me.mLayerInsert.Manager = Me.BarManager1
        Me.mLayerInsert.Name = "mLayerInsert"
        '
        'bbNewStandard
        '
        Me.bbNewStandard.Caption = "Blank Layer"
        Me.bbNewStandard.Id = 29
        Me.bbNewStandard.ImageOptions.Image = CType(resources.GetObject("bbNewStandard.ImageOptions.Image"), System.Drawing.Image)
        Me.bbNewStandard.ImageOptions.LargeImage = CType(resources.GetObject("bbNewStandard.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.bbNewStandard.Name = "bbNewStandard"
        '
        'bbNewStandardFromWS
        '
        Me.bbNewStandardFromWS.Caption = "From Workspace Selections"
        Me.bbNewStandardFromWS.Id = 46
        Me.bbNewStandardFromWS.ImageOptions.Image = CType(resources.GetObject("bbNewStandardFromWS.ImageOptions.Image"), System.Drawing.Image)
        Me.bbNewStandardFromWS.ImageOptions.LargeImage = CType(resources.GetObject("bbNewStandardFromWS.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.bbNewStandardFromWS.Name = "bbNewStandardFromWS"
        '
        'bbNewColorMapAnimation
        '
        Me.bbNewColorMapAnimation.Caption = "Color Map"
        Me.bbNewColorMapAnimation.Id = 28
        Me.bbNewColorMapAnimation.ImageOptions.Image = CType(resources.GetObject("bbNewColorMapAnimation.ImageOptions.Image"), System.Drawing.Image)
        Me.bbNewColorMapAnimation.ImageOptions.LargeImage = CType(resources.GetObject("bbNewColorMapAnimation.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.bbNewColorMapAnimation.Name = "bbNewColorMapAnimation"
        '
        'bbl_CollapseExpandLayers
        '
        Me.bbl_CollapseExpandLayers.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.bbl_CollapseExpandLayers.Caption = "Collapse/Expand Tree"
        Me.bbl_CollapseExpandLayers.Id = 20
        Me.bbl_CollapseExpandLayers.ImageOptions.Image = My.Resources.Resources.tb_ExpandTree
        Me.bbl_CollapseExpandLayers.Name = "bbl_CollapseExpandLayers"
        Me.bbl_CollapseExpandLayers.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'bbl_CollapseTree
        '
        Me.bbl_CollapseTree.Caption = "Collapse Tree"
        Me.bbl_CollapseTree.Id = 23
        Me.bbl_CollapseTree.ImageOptions.Image = My.Resources.Resources.tb_CollapseTree
        Me.bbl_CollapseTree.Name = "bbl_CollapseTree"
        Me.bbl_CollapseTree.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'bbl_MoveLayerUp
        '
        Me.bbl_MoveLayerUp.Caption = "Move Layer Up"
        Me.bbl_MoveLayerUp.Id = 8
        Me.bbl_MoveLayerUp.ImageOptions.Image = My.Resources.Resources.aft16_Arrowblueup
        Me.bbl_MoveLayerUp.Name = "bbl_MoveLayerUp"
        '
        'bbl_MoveLayerDown
        '
        Me.bbl_MoveLayerDown.Caption = "Move Layer Down"
        Me.bbl_MoveLayerDown.Id = 9
        Me.bbl_MoveLayerDown.ImageOptions.Image = My.Resources.Resources.aft16_Arrowbluedown
        Me.bbl_MoveLayerDown.Name = "bbl_MoveLayerDown"
        '
        'bbl_RenameLayer
        '
        Me.bbl_RenameLayer.Caption = "Rename Layer"
        Me.bbl_RenameLayer.Id = 11
        Me.bbl_RenameLayer.ImageOptions.Image = My.Resources.Resources.aft16_Label_Rename
        Me.bbl_RenameLayer.ImageOptions.LargeImage = CType(resources.GetObject("bbl_RenameLayer.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.bbl_RenameLayer.Name = "bbl_RenameLayer"
        '
        'bbl_DuplicateLayer
        '
        Me.bbl_DuplicateLayer.Caption = "Duplicate Layer"
        Me.bbl_DuplicateLayer.Id = 12
        Me.bbl_DuplicateLayer.ImageOptions.Image = My.Resources.Resources.aft16_Copy
        Me.bbl_DuplicateLayer.Name = "bbl_DuplicateLayer"
        '
        'bbl_DeleteLayer
        '
        Me.bbl_DeleteLayer.Caption = "Delete Layer"
        Me.bbl_DeleteLayer.Id = 13
        Me.bbl_DeleteLayer.ImageOptions.Image = My.Resources.Resources.aft16_Delete
        Me.bbl_DeleteLayer.Name = "bbl_DeleteLayer"
        '
        'bbl_ShowHideLayer
        '
        Me.bbl_ShowHideLayer.Caption = "Show/Hide All Standard Layers"
        Me.bbl_ShowHideLayer.CausesValidation = True
        Me.bbl_ShowHideLayer.Id = 21
        Me.bbl_ShowHideLayer.ImageOptions.Image = CType(resources.GetObject("bbl_ShowHideLayer.ImageOptions.Image"), System.Drawing.Image)
        Me.bbl_ShowHideLayer.Name = "bbl_ShowHideLayer"
        '
        'bbl_EditLayer
        '
        Me.bbl_EditLayer.Caption = "No/Yes Pencil for All Standard Layers"
        Me.bbl_EditLayer.CausesValidation = True
        Me.bbl_EditLayer.Id = 10
        Me.bbl_EditLayer.ImageOptions.Image = CType(resources.GetObject("bbl_EditLayer.ImageOptions.Image"), System.Drawing.Image)
        Me.bbl_EditLayer.Name = "bbl_EditLayer"
        Me.bbl_EditLayer.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'bbl_Settings
        '
        Me.bbl_Settings.Caption = "Layer Settings"
        Me.bbl_Settings.Id = 24
        Me.bbl_Settings.ImageOptions.SvgImage = CType(resources.GetObject("bbl_Settings.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.bbl_Settings.Name = "bbl_Settings"
        '
        'bbl_GlobalLayerSettings
        '
        Me.bbl_GlobalLayerSettings.Caption = "Global Layer Settings"
        Me.bbl_GlobalLayerSettings.Id = 39
        Me.bbl_GlobalLayerSettings.ImageOptions.Image = My.Resources.Resources.doublegear_16x16
        Me.bbl_GlobalLayerSettings.Name = "bbl_GlobalLayerSettings"
        '
        'bbl_ShowAllPipesAndJunctions
        '
        Me.bbl_ShowAllPipesAndJunctions.Caption = "Show All Pipes and Junctions"
        Me.bbl_ShowAllPipesAndJunctions.Id = 22
        Me.bbl_ShowAllPipesAndJunctions.ImageOptions.Image = CType(resources.GetObject("bbl_ShowAllPipesAndJunctions.ImageOptions.Image"), System.Drawing.Image)
        Me.bbl_ShowAllPipesAndJunctions.Name = "bbl_ShowAllPipesAndJunctions"
        Me.bbl_ShowAllPipesAndJunctions.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'PIC_LayersHelp
        '
        Me.PIC_LayersHelp.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.PIC_LayersHelp.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.PIC_LayersHelp.Id = 49
        Me.PIC_LayersHelp.ImageOptions.Image = My.Resources.Resources.ti_tb_Help_OptAssistant
        Me.PIC_LayersHelp.Name = "PIC_LayersHelp"
        Me.PIC_LayersHelp.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        ToolTipTitleItem1.AllowHtmlText = DevExpress.Utils.DefaultBoolean.[True]
        ToolTipTitleItem1.Text = "<b><size=12>Workspace Layers</size></b>"
        ToolTipItem67.AllowHtmlText = DevExpress.Utils.DefaultBoolean.[True]
        ToolTipItem67.Text = resources.GetString("ToolTipItem67.Text")
        ToolTipItem68.ImageOptions.ImageIndex = 17
        ToolTipItem68.ImageOptions.Images = Me.ImageCollection1
        ToolTipItem68.Text = "The Pencil icon controls visibility of newly created objects on a layer. When ena" &
    "bled, new objects will be shown on the layer."
        ToolTipItem69.ImageOptions.Alignment = DevExpress.Utils.ToolTipImageAlignment.Left
        ToolTipItem69.ImageOptions.ImageIndex = 7
        ToolTipItem69.ImageOptions.Images = Me.ImageCollection1
        ToolTipItem69.Text = "The Eye icon controls visibility of a layer. When enabled, the layer and its sett" &
    "ings will be used with other visible layers to determine the appearance of the Workspace."
        ToolTipItem70.ImageOptions.ImageIndex = 6
        ToolTipItem70.ImageOptions.Images = Me.ImageCollection1
        ToolTipItem70.Text = "The Gear icon opens Layer Settings. Object visibility, style settings, and label " &
    "controls can be customized to control Workspace appearances and styles."
        ToolTipItem71.AllowHtmlText = DevExpress.Utils.DefaultBoolean.[True]
        ToolTipItem71.Text = Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please see the <a>full documentation</a> for more detailed information on Worksp" &
    "ace Layers."
        SuperToolTip2.Items.Add(ToolTipTitleItem1)
        SuperToolTip2.Items.Add(ToolTipSeparatorItem2)
        SuperToolTip2.Items.Add(ToolTipItem67)
        SuperToolTip2.Items.Add(ToolTipItem68)
        SuperToolTip2.Items.Add(ToolTipItem69)
        SuperToolTip2.Items.Add(ToolTipItem70)
        SuperToolTip2.Items.Add(ToolTipItem71)
        Me.PIC_LayersHelp.SuperTip = SuperToolTip2
        '
        'bbl_LayersHelp
        '
        Me.bbl_LayersHelp.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.bbl_LayersHelp.Id = 50
        Me.bbl_LayersHelp.ImageOptions.Image = My.Resources.Resources.ti_tb_Help_OptAssistant
        Me.bbl_LayersHelp.Name = "bbl_LayersHelp"
        Me.bbl_LayersHelp.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.bbl_LayersHelp.Visibility = DevExpress.XtraBars.BarItemVisibility.OnlyInCustomizing
        '
        'StandaloneBarDockControl2
        '
        Me.StandaloneBarDockControl2.CausesValidation = False
        Me.StandaloneBarDockControl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl2.Location = New System.Drawing.Point(0, 0)
        Me.StandaloneBarDockControl2.Manager = Me.BarManager1
        Me.StandaloneBarDockControl2.Name = "StandaloneBarDockControl2"
        Me.StandaloneBarDockControl2.Size = New System.Drawing.Size(396, 30)
        Me.StandaloneBarDockControl2.Text = "StandaloneBarDockControl2"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(400, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 486)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(400, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 486)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(400, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 486)
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "BarButtonItem2"
        Me.BarButtonItem2.Id = 15
        Me.BarButtonItem2.ImageOptions.SvgImage = CType(resources.GetObject("BarButtonItem2.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "BarButtonItem3"
        Me.BarButtonItem3.Id = 16
        Me.BarButtonItem3.ImageOptions.SvgImage = CType(resources.GetObject("BarButtonItem3.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarButtonItem4.Caption = "Combo/List"
        Me.BarButtonItem4.Id = 17
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarSubItem1
        '
        Me.BarSubItem1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarSubItem1.Caption = "."
        Me.BarSubItem1.Id = 18
        Me.BarSubItem1.Name = "BarSubItem1"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "Selections"
        Me.BarButtonItem1.Id = 19
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarButtonItem5.Caption = "DS"
        Me.BarButtonItem5.Id = 25
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'BarButtonItem6
        '
        Me.BarButtonItem6.Caption = "Reload Nodes"
        Me.BarButtonItem6.Id = 26
        Me.BarButtonItem6.Name = "BarButtonItem6"
        '
        'bbNewScenarioComparison
        '
        Me.bbNewScenarioComparison.Caption = "Scenario Comparison"
        Me.bbNewScenarioComparison.Id = 30
        Me.bbNewScenarioComparison.ImageOptions.Image = CType(resources.GetObject("bbNewScenarioComparison.ImageOptions.Image"), System.Drawing.Image)
        Me.bbNewScenarioComparison.ImageOptions.LargeImage = CType(resources.GetObject("bbNewScenarioComparison.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.bbNewScenarioComparison.Name = "bbNewScenarioComparison"
        '
        'bbl_HideLayer
        '
        Me.bbl_HideLayer.Caption = "Hide Layer"
        Me.bbl_HideLayer.Id = 35
        Me.bbl_HideLayer.Name = "bbl_HideLayer"
        '
        'BarButtonItem11
        '
        Me.BarButtonItem11.Caption = "BarButtonItem11"
        Me.BarButtonItem11.Id = 36
        Me.BarButtonItem11.Name = "BarButtonItem11"
        '
        'BarButtonItem12
        '
        Me.BarButtonItem12.Caption = "BarButtonItem12"
        Me.BarButtonItem12.Id = 37
        Me.BarButtonItem12.Name = "BarButtonItem12"
        '
        'BarButtonItem14
        '
        Me.BarButtonItem14.Caption = "BarButtonItem14"
        Me.BarButtonItem14.Id = 40
        Me.BarButtonItem14.Name = "BarButtonItem14"
        '
        'bbHelp
        '
        Me.bbHelp.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.bbHelp.Caption = "BarButtonItem15"
        Me.bbHelp.Id = 41
        Me.bbHelp.ImageOptions.Image = My.Resources.Resources.ti_tb_Help_OptAssistant
        Me.bbHelp.Name = "bbHelp"
        ToolTipTitleItem2.AllowHtmlText = DevExpress.Utils.DefaultBoolean.[True]
        ToolTipTitleItem2.Text = "<b><size=10>Layer Presets Help</size></b>"
        ToolTipItem72.Text = resources.GetString("ToolTipItem72.Text")
        ToolTipItem73.ImageOptions.ImageToTextDistance = 20
        ToolTipItem73.ImageOptions.SvgImage = CType(resources.GetObject("resource.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        ToolTipItem73.Text = "Update Preset - Save the shown/hidden states of all current layers as well as curr" &
    "ent Workspace View." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "  "
        ToolTipItem74.ImageOptions.Image = CType(resources.GetObject("resource.Image3"), System.Drawing.Image)
        ToolTipItem74.Text = "Workspace View - Toggles whether the Workspace is moved to the saved location and z" &
    "oom when the Preset is activated." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   "
        ToolTipItem75.Text = resources.GetString("ToolTipItem75.Text")
        SuperToolTip3.Items.Add(ToolTipTitleItem2)
        SuperToolTip3.Items.Add(ToolTipSeparatorItem3)
        SuperToolTip3.Items.Add(ToolTipItem72)
        SuperToolTip3.Items.Add(ToolTipItem73)
        SuperToolTip3.Items.Add(ToolTipItem74)
        SuperToolTip3.Items.Add(ToolTipItem75)
        Me.bbHelp.SuperTip = SuperToolTip3
        Me.bbHelp.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'bbl_NewStandardLayer
        '
        Me.bbl_NewStandardLayer.Caption = "New Blank Layer"
        Me.bbl_NewStandardLayer.Id = 43
        Me.bbl_NewStandardLayer.ImageOptions.Image = My.Resources.Resources.aft16_plusgreen
        Me.bbl_NewStandardLayer.Name = "bbl_NewStandardLayer"
        '
        'bbl_NewColorMap
        '
        Me.bbl_NewColorMap.Caption = "New Color Map Layer"
        Me.bbl_NewColorMap.Id = 44
        Me.bbl_NewColorMap.ImageOptions.Image = My.Resources.Resources.aft16_plusgreen
        Me.bbl_NewColorMap.Name = "bbl_NewColorMap"
        Me.bbl_NewColorMap.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'bbl_NewStandardFromWS
        '
        Me.bbl_NewStandardFromWS.Caption = "New Layer from WS Selections"
        Me.bbl_NewStandardFromWS.Id = 48
        Me.bbl_NewStandardFromWS.ImageOptions.Image = My.Resources.Resources.aft16_plusgreen
        Me.bbl_NewStandardFromWS.Name = "bbl_NewStandardFromWS"
        '
        'ToolTipController1
        '
        Me.ToolTipController1.Appearance.Options.UseFont = True
        Me.ToolTipController1.AppearanceTitle.Options.UseFont = True
        Me.ToolTipController1.AutoPopDelay = 120000
        Me.ToolTipController1.InitialDelay = 1
        Me.ToolTipController1.KeepWhileHovered = True
        '
        'pnlLayerGroup
        '
        Me.pnlLayerGroup.AppearanceCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.pnlLayerGroup.AppearanceCaption.ForeColor = System.Drawing.Color.DimGray
        Me.pnlLayerGroup.AppearanceCaption.Options.UseFont = True
        Me.pnlLayerGroup.AppearanceCaption.Options.UseForeColor = True
        Me.pnlLayerGroup.CaptionImageOptions.SvgImage = CType(resources.GetObject("pnlLayerGroup.CaptionImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.pnlLayerGroup.CaptionImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.pnlLayerGroup.Controls.Add(Me.panelLayers)
        Me.pnlLayerGroup.CustomHeaderButtonsLocation = DevExpress.Utils.GroupElementLocation.AfterText
        Me.pnlLayerGroup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLayerGroup.Location = New System.Drawing.Point(0, 158)
        Me.pnlLayerGroup.Name = "pnlLayerGroup"
        Me.pnlLayerGroup.Size = New System.Drawing.Size(400, 328)
        Me.pnlLayerGroup.TabIndex = 6
        Me.pnlLayerGroup.Text = "Layers"
        Me.pnlLayerGroup.ToolTipController = Me.DefaultToolTipController1.DefaultController
        '
        'panelLayers
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.panelLayers, DevExpress.Utils.DefaultBoolean.[Default])
        Me.panelLayers.Controls.Add(Me.PanelLayer)
        Me.panelLayers.Controls.Add(Me.StandaloneBarDockControl2)
        Me.panelLayers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelLayers.Location = New System.Drawing.Point(2, 23)
        Me.panelLayers.Name = "panelLayers"
        Me.panelLayers.Size = New System.Drawing.Size(396, 303)
        Me.panelLayers.TabIndex = 1
        '
        'PanelLayer
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.PanelLayer, DevExpress.Utils.DefaultBoolean.[Default])
        Me.PanelLayer.BackColor = System.Drawing.Color.White
        Me.PanelLayer.Controls.Add(Me.Flyout_LayersImport)
        Me.PanelLayer.Controls.Add(Me.TreeList_Layer)
        Me.PanelLayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLayer.Location = New System.Drawing.Point(0, 30)
        Me.PanelLayer.Name = "PanelLayer"
        Me.PanelLayer.Padding = New System.Windows.Forms.Padding(0, 10, 10, 0)
        Me.PanelLayer.Size = New System.Drawing.Size(396, 273)
        Me.PanelLayer.TabIndex = 3
        '
        'Flyout_LayersImport
        '
        Me.Flyout_LayersImport.AutoSize = True
        Me.Flyout_LayersImport.Controls.Add(Me.FlyoutPanelControl1)
        Me.Flyout_LayersImport.Location = New System.Drawing.Point(0, 168)
        Me.Flyout_LayersImport.Name = "Flyout_LayersImport"
        Me.Flyout_LayersImport.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.Bottom
        Me.Flyout_LayersImport.Options.CloseOnHidingOwner = False
        Me.Flyout_LayersImport.OptionsBeakPanel.BeakLocation = CType(2, DevExpress.Utils.BeakPanelBeakLocation)
        Me.Flyout_LayersImport.OptionsBeakPanel.CloseOnOuterClick = False
        Me.Flyout_LayersImport.OwnerControl = Me.PanelLayer
        Me.Flyout_LayersImport.Size = New System.Drawing.Size(398, 102)
        Me.Flyout_LayersImport.TabIndex = 2
        '
        'FlyoutPanelControl1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.FlyoutPanelControl1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.FlyoutPanelControl1.Controls.Add(Me.BTN_OpenImportAssistant)
        Me.FlyoutPanelControl1.Controls.Add(Me.Label1)
        Me.FlyoutPanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlyoutPanelControl1.FlyoutPanel = Me.Flyout_LayersImport
        Me.FlyoutPanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.FlyoutPanelControl1.Name = "FlyoutPanelControl1"
        Me.FlyoutPanelControl1.Size = New System.Drawing.Size(398, 102)
        Me.FlyoutPanelControl1.TabIndex = 0
        '
        'BTN_OpenImportAssistant
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.BTN_OpenImportAssistant, DevExpress.Utils.DefaultBoolean.[Default])
        Me.BTN_OpenImportAssistant.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BTN_OpenImportAssistant.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_OpenImportAssistant.Location = New System.Drawing.Point(99, 70)
        Me.BTN_OpenImportAssistant.Name = "BTN_OpenImportAssistant"
        Me.BTN_OpenImportAssistant.Size = New System.Drawing.Size(198, 26)
        Me.BTN_OpenImportAssistant.TabIndex = 1
        Me.BTN_OpenImportAssistant.Text = "Workspace Layers Import Assistant"
        Me.BTN_OpenImportAssistant.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Label1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(6, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(381, 58)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TreeList_Layer
        '
        Me.TreeList_Layer.AutoFillColumn = Me.cl_Layer
        Me.TreeList_Layer.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TreeList_Layer.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.cl_LayerID, Me.cl_LayerSort, Me.cl_LayerCategory, Me.cl_Layer, Me.cl_EditIcon, Me.cl_LayerEditable, Me.cl_LayerVisible, Me.cl_Options})
        Me.TreeList_Layer.CustomizationFormBounds = New System.Drawing.Rectangle(481, 307, 264, 272)
        Me.TreeList_Layer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeList_Layer.Location = New System.Drawing.Point(0, 10)
        Me.TreeList_Layer.LookAndFeel.SkinName = "Office 2019 White"
        Me.TreeList_Layer.LookAndFeel.UseDefaultLookAndFeel = False
        Me.TreeList_Layer.MenuManager = Me.BarManager1
        Me.TreeList_Layer.Name = "TreeList_Layer"
        Me.TreeList_Layer.BeginUnboundLoad()
        Me.TreeList_Layer.AppendNode(New Object() {"Pipes & Junctions", 5, Nothing, "Standard Layers", Nothing, Nothing, Nothing, Nothing}, -1)
        Me.TreeList_Layer.AppendNode(New Object(7) {}, 0)
        Me.TreeList_Layer.AppendNode(New Object(7) {}, 0)
        Me.TreeList_Layer.AppendNode(New Object(7) {}, 0)
        Me.TreeList_Layer.EndUnboundLoad()
        Me.TreeList_Layer.OptionsBehavior.AutoNodeHeight = False
        Me.TreeList_Layer.OptionsDragAndDrop.DragNodesMode = CType(1, DevExpress.XtraTreeList.DragNodesMode)
        Me.TreeList_Layer.OptionsLayout.AddNewColumns = False
        Me.TreeList_Layer.OptionsMenu.EnableColumnMenu = False
        Me.TreeList_Layer.OptionsMenu.EnableFooterMenu = False
        Me.TreeList_Layer.OptionsMenu.EnableNodeMenu = False
        Me.TreeList_Layer.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.TreeList_Layer.OptionsSelection.EnableAppearanceHotTrackedRow = DevExpress.Utils.DefaultBoolean.[True]
        Me.TreeList_Layer.OptionsView.FocusRectStyle = DevExpress.XtraTreeList.DrawFocusRectStyle.None
        Me.TreeList_Layer.OptionsView.RootCheckBoxStyle = DevExpress.XtraTreeList.NodeCheckBoxStyle.None
        Me.TreeList_Layer.OptionsView.RowImagesShowMode = DevExpress.XtraTreeList.RowImagesShowMode.SeparateColumn
        Me.TreeList_Layer.OptionsView.ShowColumns = False
        Me.TreeList_Layer.OptionsView.ShowFilterPanelMode = DevExpress.XtraTreeList.ShowFilterPanelMode.Never
        Me.TreeList_Layer.OptionsView.ShowHierarchyIndentationLines = DevExpress.Utils.DefaultBoolean.[True]
        Me.TreeList_Layer.OptionsView.ShowHorzLines = False
        Me.TreeList_Layer.OptionsView.ShowIndicator = False
        Me.TreeList_Layer.OptionsView.ShowTreeLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.TreeList_Layer.OptionsView.ShowVertLines = False
        Me.TreeList_Layer.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.TreelistLayerSettingsEdit, Me.treelistLayerImageEdit, Me.RepositoryItemImageComboBox1, Me.PIC_PencilIcon, Me.chkLayerEditable, Me.chkLayerVisible, Me.RepositoryItemTextEdit1, Me.chkLayerOption, Me.picAllObjEditImage})
        Me.TreeList_Layer.SelectImageList = Me.ImageCollection1
        Me.TreeList_Layer.ShowButtonMode = DevExpress.XtraTreeList.ShowButtonModeEnum.ShowAlways
        Me.TreeList_Layer.Size = New System.Drawing.Size(386, 263)
        Me.TreeList_Layer.StateImageList = Me.ImageCollection1
        Me.TreeList_Layer.TabIndex = 1
        Me.TreeList_Layer.ToolTipController = Me.TreeList_Layer_ToolTipControler
        '
        'cl_Layer
        '
        Me.cl_Layer.Caption = "Layer Name"
        Me.cl_Layer.FieldName = "LayerName"
        Me.cl_Layer.Name = "cl_Layer"
        Me.cl_Layer.OptionsColumn.AllowEdit = False
        Me.cl_Layer.Visible = True
        Me.cl_Layer.VisibleIndex = 0
        Me.cl_Layer.Width = 296
        '
        'cl_LayerID
        '
        Me.cl_LayerID.Caption = "Layer Id"
        Me.cl_LayerID.FieldName = "LayerId"
        Me.cl_LayerID.Name = "cl_LayerID"
        '
        'cl_LayerSort
        '
        Me.cl_LayerSort.Caption = "Layer Sort"
        Me.cl_LayerSort.FieldName = "LayerSort"
        Me.cl_LayerSort.Name = "cl_LayerSort"
        '
        'cl_LayerCategory
        '
        Me.cl_LayerCategory.Caption = "Layer Category"
        Me.cl_LayerCategory.FieldName = "LayerCategory"
        Me.cl_LayerCategory.Name = "cl_LayerCategory"
        '
        'cl_EditIcon
        '
        Me.cl_EditIcon.Caption = "TreeListColumn1"
        Me.cl_EditIcon.ColumnEdit = Me.PIC_PencilIcon
        Me.cl_EditIcon.FieldName = "Edit Icons"
        Me.cl_EditIcon.MaxWidth = 20
        Me.cl_EditIcon.Name = "cl_EditIcon"
        Me.cl_EditIcon.OptionsColumn.AllowFocus = False
        Me.cl_EditIcon.OptionsColumn.AllowMove = False
        Me.cl_EditIcon.OptionsColumn.AllowSize = False
        Me.cl_EditIcon.OptionsColumn.ReadOnly = True
        Me.cl_EditIcon.Visible = True
        Me.cl_EditIcon.VisibleIndex = 1
        Me.cl_EditIcon.Width = 20
        '
        'PIC_PencilIcon
        '
        Me.PIC_PencilIcon.Name = "PIC_PencilIcon"
        Me.PIC_PencilIcon.NullText = "   "
        Me.PIC_PencilIcon.ReadOnly = True
        '
        'cl_LayerEditable
        '
        Me.cl_LayerEditable.Caption = "Layer Editable"
        Me.cl_LayerEditable.ColumnEdit = Me.chkLayerEditable
        Me.cl_LayerEditable.FieldName = "LayerEditable"
        Me.cl_LayerEditable.MaxWidth = 20
        Me.cl_LayerEditable.Name = "cl_LayerEditable"
        Me.cl_LayerEditable.Width = 20
        '
        'chkLayerEditable
        '
        Me.chkLayerEditable.AllowGrayed = True
        Me.chkLayerEditable.AutoHeight = False
        Me.chkLayerEditable.CheckBoxOptions.Style = CType(3, DevExpress.XtraEditors.Controls.CheckBoxStyle)
        Me.chkLayerEditable.ImageOptions.ImageIndexChecked = 17
        Me.chkLayerEditable.ImageOptions.ImageIndexGrayed = 11
        Me.chkLayerEditable.ImageOptions.ImageIndexUnchecked = 11
        Me.chkLayerEditable.ImageOptions.Images = Me.ImageCollection1
        Me.chkLayerEditable.Name = "chkLayerEditable"
        '
        'cl_LayerVisible
        '
        Me.cl_LayerVisible.Caption = "Layer Visible"
        Me.cl_LayerVisible.ColumnEdit = Me.chkLayerVisible
        Me.cl_LayerVisible.FieldName = "LayerVisible"
        Me.cl_LayerVisible.MaxWidth = 20
        Me.cl_LayerVisible.Name = "cl_LayerVisible"
        Me.cl_LayerVisible.ToolTip = "Show/Hide Layer"
        Me.cl_LayerVisible.UnboundDataType = GetType(Boolean)
        Me.cl_LayerVisible.Visible = True
        Me.cl_LayerVisible.VisibleIndex = 2
        Me.cl_LayerVisible.Width = 20
        '
        'chkLayerVisible
        '
        Me.chkLayerVisible.AllowGrayed = True
        Me.chkLayerVisible.AutoHeight = False
        Me.chkLayerVisible.CheckBoxOptions.Style = CType(3, DevExpress.XtraEditors.Controls.CheckBoxStyle)
        Me.chkLayerVisible.ImageOptions.ImageIndexChecked = 7
        Me.chkLayerVisible.ImageOptions.ImageIndexGrayed = 11
        Me.chkLayerVisible.ImageOptions.ImageIndexUnchecked = 8
        Me.chkLayerVisible.ImageOptions.Images = Me.ImageCollection1
        Me.chkLayerVisible.ImageOptions.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.chkLayerVisible.Name = "chkLayerVisible"
        '
        'cl_Options
        '
        Me.cl_Options.Caption = "Options"
        Me.cl_Options.FieldName = "Select"
        Me.cl_Options.MaxWidth = 30
        Me.cl_Options.Name = "cl_Options"
        Me.cl_Options.OptionsColumn.AllowEdit = False
        Me.cl_Options.ToolTip = "Layer Settings"
        Me.cl_Options.Visible = True
        Me.cl_Options.VisibleIndex = 3
        Me.cl_Options.Width = 30
        '
        'TreelistLayerSettingsEdit
        '
        EditorButtonImageOptions17.SvgImageSize = New System.Drawing.Size(16, 16)
        Me.TreelistLayerSettingsEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions17, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.TreelistLayerSettingsEdit.Name = "TreelistLayerSettingsEdit"
        Me.TreelistLayerSettingsEdit.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'treelistLayerImageEdit
        '
        Me.treelistLayerImageEdit.AutoHeight = False
        Me.treelistLayerImageEdit.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo, "", -1, False, False, False, EditorButtonImageOptions18, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject5, SerializableAppearanceObject6, SerializableAppearanceObject7, SerializableAppearanceObject8, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.treelistLayerImageEdit.Images = Me.ImageCollection1
        Me.treelistLayerImageEdit.Name = "treelistLayerImageEdit"
        '
        'RepositoryItemImageComboBox1
        '
        Me.RepositoryItemImageComboBox1.AutoHeight = False
        Me.RepositoryItemImageComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemImageComboBox1.HtmlImages = Me.ImageCollection1
        Me.RepositoryItemImageComboBox1.Name = "RepositoryItemImageComboBox1"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        Me.RepositoryItemTextEdit1.ReadOnly = True
        '
        'chkLayerOption
        '
        Me.chkLayerOption.AutoHeight = False
        Me.chkLayerOption.CheckBoxOptions.Style = CType(3, DevExpress.XtraEditors.Controls.CheckBoxStyle)
        Me.chkLayerOption.ImageOptions.ImageIndexChecked = 6
        Me.chkLayerOption.ImageOptions.ImageIndexUnchecked = 11
        Me.chkLayerOption.ImageOptions.Images = Me.ImageCollection1
        Me.chkLayerOption.Name = "chkLayerOption"
        '
        'picAllObjEditImage
        '
        Me.picAllObjEditImage.HtmlImages = Me.ImageCollection1
        Me.picAllObjEditImage.Name = "picAllObjEditImage"
        '
        'TreeList_Layer_ToolTipControler
        '
        Me.TreeList_Layer_ToolTipControler.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'DefaultToolTipController1
        '
        Me.DefaultToolTipController1.DefaultController.KeepWhileHovered = True
        '
        'Splitter1
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me.Splitter1, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 155)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(400, 3)
        Me.Splitter1.TabIndex = 13
        Me.Splitter1.TabStop = False
        '
        'TreeList_LayerSet_TooltipController
        '
        Me.TreeList_LayerSet_TooltipController.KeepWhileHovered = True
        Me.TreeList_LayerSet_TooltipController.Rounded = True
        '
        'TabTop
        '
        Me.TabTop.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.TabTop.Appearance.BackColor2 = System.Drawing.SystemColors.Control
        Me.TabTop.Appearance.Options.UseBackColor = True
        Me.TabTop.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TabTop.BorderStylePage = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TabTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabTop.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Right
        Me.TabTop.Location = New System.Drawing.Point(0, 30)
        Me.TabTop.LookAndFeel.SkinMaskColor = System.Drawing.SystemColors.Control
        Me.TabTop.LookAndFeel.SkinMaskColor2 = System.Drawing.SystemColors.Control
        Me.TabTop.LookAndFeel.SkinName = "Office 2013"
        Me.TabTop.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
        Me.TabTop.LookAndFeel.UseDefaultLookAndFeel = False
        Me.TabTop.Name = "TabTop"
        Me.TabTop.SelectedTabPage = Me.tab2
        Me.TabTop.Size = New System.Drawing.Size(400, 125)
        Me.TabTop.TabIndex = 7
        Me.TabTop.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tab2})
        '
        'tab2
        '
        Me.tab2.Appearance.PageClient.BackColor = System.Drawing.Color.White
        Me.tab2.Appearance.PageClient.Options.UseBackColor = True
        Me.tab2.Controls.Add(Me.TreeList_LayerSet)
        Me.tab2.Name = "tab2"
        Me.tab2.Size = New System.Drawing.Size(400, 116)
        '
        'TreeList_LayerSet
        '
        Me.TreeList_LayerSet.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.TreeList_LayerSet.ColumnPanelRowHeight = 25
        Me.TreeList_LayerSet.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.clLayerName, Me.cl_LoadPreset, Me.clCapture, Me.cl_LayerSnapshotObj, Me.cl_WSLocation, Me.cl_LinkScenario})
        Me.TreeList_LayerSet.CustomizationFormBounds = New System.Drawing.Rectangle(481, 307, 264, 272)
        Me.TreeList_LayerSet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeList_LayerSet.HorzScrollStep = 1
        Me.TreeList_LayerSet.Location = New System.Drawing.Point(0, 0)
        Me.TreeList_LayerSet.LookAndFeel.SkinName = "Office 2019 White"
        Me.TreeList_LayerSet.LookAndFeel.UseDefaultLookAndFeel = False
        Me.TreeList_LayerSet.MenuManager = Me.BarManager1
        Me.TreeList_LayerSet.Name = "TreeList_LayerSet"
        Me.TreeList_LayerSet.OptionsBehavior.AllowExpandOnDblClick = False
        Me.TreeList_LayerSet.OptionsBehavior.AutoNodeHeight = False
        Me.TreeList_LayerSet.OptionsBehavior.ResizeNodes = False
        Me.TreeList_LayerSet.OptionsCustomization.AllowColumnMoving = False
        Me.TreeList_LayerSet.OptionsCustomization.AllowFilter = False
        Me.TreeList_LayerSet.OptionsLayout.AddNewColumns = False
        Me.TreeList_LayerSet.OptionsMenu.EnableColumnMenu = False
        Me.TreeList_LayerSet.OptionsMenu.EnableFooterMenu = False
        Me.TreeList_LayerSet.OptionsMenu.EnableNodeMenu = False
        Me.TreeList_LayerSet.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.TreeList_LayerSet.OptionsSelection.EnableAppearanceHotTrackedRow = DevExpress.Utils.DefaultBoolean.[True]
        Me.TreeList_LayerSet.OptionsView.FocusRectStyle = DevExpress.XtraTreeList.DrawFocusRectStyle.None
        Me.TreeList_LayerSet.OptionsView.RootCheckBoxStyle = DevExpress.XtraTreeList.NodeCheckBoxStyle.None
        Me.TreeList_LayerSet.OptionsView.RowImagesShowMode = DevExpress.XtraTreeList.RowImagesShowMode.SeparateColumn
        Me.TreeList_LayerSet.OptionsView.ShowBandsMode = DevExpress.Utils.DefaultBoolean.[False]
        Me.TreeList_LayerSet.OptionsView.ShowFilterPanelMode = DevExpress.XtraTreeList.ShowFilterPanelMode.Never
        Me.TreeList_LayerSet.OptionsView.ShowHierarchyIndentationLines = DevExpress.Utils.DefaultBoolean.[True]
        Me.TreeList_LayerSet.OptionsView.ShowHorzLines = False
        Me.TreeList_LayerSet.OptionsView.ShowIndicator = False
        Me.TreeList_LayerSet.OptionsView.ShowRoot = False
        Me.TreeList_LayerSet.OptionsView.ShowTreeLines = DevExpress.Utils.DefaultBoolean.[False]
        Me.TreeList_LayerSet.OptionsView.ShowVertLines = False
        Me.TreeList_LayerSet.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit2, Me.treelistLayerListKeepView, Me.treelistLayerSetCapture, Me.Toggle_WSMovement, Me.CHK_WSMovement, Me.treelistLayerSet_Load, Me.treelistLayerSet_LinkScenario})
        Me.TreeList_LayerSet.RowHeight = 25
        Me.TreeList_LayerSet.SelectImageList = Me.ImageCollection1
        Me.TreeList_LayerSet.ShowButtonMode = DevExpress.XtraTreeList.ShowButtonModeEnum.ShowAlways
        Me.TreeList_LayerSet.Size = New System.Drawing.Size(400, 116)
        Me.TreeList_LayerSet.StateImageList = Me.ImageCollection1
        Me.TreeList_LayerSet.TabIndex = 2
        Me.TreeList_LayerSet.ToolTipController = Me.TreeList_LayerSet_TooltipController
        '
        'clLayerName
        '
        Me.clLayerName.Caption = "Layer Preset"
        Me.clLayerName.FieldName = "LayerName"
        Me.clLayerName.Name = "clLayerName"
        Me.clLayerName.OptionsColumn.AllowEdit = False
        Me.clLayerName.OptionsColumn.ReadOnly = True
        Me.clLayerName.UnboundDataType = GetType(String)
        Me.clLayerName.Visible = True
        Me.clLayerName.VisibleIndex = 0
        Me.clLayerName.Width = 225
        '
        'cl_LoadPreset
        '
        Me.cl_LoadPreset.Caption = "Load"
        Me.cl_LoadPreset.ColumnEdit = Me.treelistLayerSet_Load
        Me.cl_LoadPreset.FieldName = "Load Preset"
        Me.cl_LoadPreset.MaxWidth = 50
        Me.cl_LoadPreset.MinWidth = 50
        Me.cl_LoadPreset.Name = "cl_LoadPreset"
        Me.cl_LoadPreset.OptionsColumn.AllowEdit = False
        Me.cl_LoadPreset.OptionsColumn.AllowSize = False
        Me.cl_LoadPreset.OptionsColumn.ReadOnly = True
        Me.cl_LoadPreset.Visible = True
        Me.cl_LoadPreset.VisibleIndex = 1
        Me.cl_LoadPreset.Width = 50
        '
        'treelistLayerSet_Load
        '
        Me.treelistLayerSet_Load.AutoHeight = False
        EditorButtonImageOptions19.Image = CType(resources.GetObject("EditorButtonImageOptions19.Image"), System.Drawing.Image)
        Me.treelistLayerSet_Load.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions19, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject9, SerializableAppearanceObject10, SerializableAppearanceObject11, SerializableAppearanceObject12, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.treelistLayerSet_Load.Name = "treelistLayerSet_Load"
        Me.treelistLayerSet_Load.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'clCapture
        '
        Me.clCapture.AppearanceCell.Options.UseTextOptions = True
        Me.clCapture.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.clCapture.Caption = "Update"
        Me.clCapture.ColumnEdit = Me.treelistLayerSetCapture
        Me.clCapture.FieldName = "Capture"
        Me.clCapture.MaxWidth = 50
        Me.clCapture.MinWidth = 50
        Me.clCapture.Name = "clCapture"
        Me.clCapture.OptionsColumn.AllowEdit = False
        Me.clCapture.OptionsColumn.AllowSize = False
        Me.clCapture.OptionsColumn.ReadOnly = True
        Me.clCapture.Visible = True
        Me.clCapture.VisibleIndex = 2
        Me.clCapture.Width = 50
        '
        'treelistLayerSetCapture
        '
        Me.treelistLayerSetCapture.AutoHeight = False
        EditorButtonImageOptions20.Image = CType(resources.GetObject("EditorButtonImageOptions20.Image"), System.Drawing.Image)
        EditorButtonImageOptions20.SvgImageSize = New System.Drawing.Size(16, 16)
        SerializableAppearanceObject13.Options.UseImage = True
        SerializableAppearanceObject13.Options.UseTextOptions = True
        SerializableAppearanceObject13.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.treelistLayerSetCapture.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions20, New DevExpress.Utils.KeyShortcut(System.Windows.Forms.Keys.None), SerializableAppearanceObject13, SerializableAppearanceObject14, SerializableAppearanceObject15, SerializableAppearanceObject16, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.[Default])})
        Me.treelistLayerSetCapture.Name = "treelistLayerSetCapture"
        Me.treelistLayerSetCapture.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'cl_LayerSnapshotObj
        '
        Me.cl_LayerSnapshotObj.Caption = "TreeListColumn1"
        Me.cl_LayerSnapshotObj.FieldName = "Layer Snapshot Object"
        Me.cl_LayerSnapshotObj.Name = "cl_LayerSnapshotObj"
        '
        'cl_WSLocation
        '
        Me.cl_WSLocation.Caption = "Workspace View"
        Me.cl_WSLocation.ColumnEdit = Me.Toggle_WSMovement
        Me.cl_WSLocation.FieldName = "Workspace View"
        Me.cl_WSLocation.Name = "cl_WSLocation"
        Me.cl_WSLocation.UnboundDataType = GetType(Boolean)
        Me.cl_WSLocation.Width = 100
        '
        'Toggle_WSMovement
        '
        Me.Toggle_WSMovement.AllowFocused = False
        Me.Toggle_WSMovement.AutoHeight = False
        Me.Toggle_WSMovement.Name = "Toggle_WSMovement"
        Me.Toggle_WSMovement.OffText = "Workspace Movement Disabled"
        Me.Toggle_WSMovement.OnText = "Workspace Movement Enabled"
        '
        'cl_LinkScenario
        '
        Me.cl_LinkScenario.Caption = "Link Scenario"
        Me.cl_LinkScenario.ColumnEdit = Me.treelistLayerSet_LinkScenario
        Me.cl_LinkScenario.FieldName = "Link Scenario"
        Me.cl_LinkScenario.MaxWidth = 75
        Me.cl_LinkScenario.MinWidth = 75
        Me.cl_LinkScenario.Name = "cl_LinkScenario"
        Me.cl_LinkScenario.OptionsColumn.AllowSize = False
        Me.cl_LinkScenario.Visible = True
        Me.cl_LinkScenario.VisibleIndex = 3
        '
        'treelistLayerSet_LinkScenario
        '
        Me.treelistLayerSet_LinkScenario.AutoHeight = False
        Me.treelistLayerSet_LinkScenario.CheckBoxOptions.Style = CType(3, DevExpress.XtraEditors.Controls.CheckBoxStyle)
        Me.treelistLayerSet_LinkScenario.ImageOptions.ImageChecked = CType(resources.GetObject("treelistLayerSet_LinkScenario.ImageOptions.ImageChecked"), System.Drawing.Image)
        Me.treelistLayerSet_LinkScenario.ImageOptions.ImageUnchecked = CType(resources.GetObject("treelistLayerSet_LinkScenario.ImageOptions.ImageUnchecked"), System.Drawing.Image)
        Me.treelistLayerSet_LinkScenario.Name = "treelistLayerSet_LinkScenario"
        Me.treelistLayerSet_LinkScenario.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Grayed
        '
        'RepositoryItemButtonEdit2
        '
        Me.RepositoryItemButtonEdit2.AutoHeight = False
        Me.RepositoryItemButtonEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemButtonEdit2.Name = "RepositoryItemButtonEdit2"
        '
        'treelistLayerListKeepView
        '
        Me.treelistLayerListKeepView.Name = "treelistLayerListKeepView"
        Me.treelistLayerListKeepView.NullStyle = DevExpress.XtraEditors.Controls.StyleIndeterminate.Grayed
        '
        'CHK_WSMovement
        '
        Me.CHK_WSMovement.AutoHeight = False
        Me.CHK_WSMovement.Name = "CHK_WSMovement"
        '
        'mLayerSets
        '
        Me.mLayerSets.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbNewLayerSet), New DevExpress.XtraBars.LinkPersistInfo(Me.bbRenameLayerSet, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbDuplicateLayerSet), New DevExpress.XtraBars.LinkPersistInfo(Me.bbDeleteLayerSet)})
        Me.mLayerSets.Manager = Me.BarManager1
        Me.mLayerSets.Name = "mLayerSets"
        '
        'mLayer
        '
        Me.mLayer.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_NewStandardLayer, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_NewStandardFromWS), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_NewColorMap), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_MoveLayerUp), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_MoveLayerDown), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_RenameLayer, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_DuplicateLayer), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_DeleteLayer), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_ShowHideLayer, True), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_EditLayer), New DevExpress.XtraBars.LinkPersistInfo(Me.bbl_Settings, True)})
        Me.mLayer.Manager = Me.BarManager1
        Me.mLayer.Name = "mLayer"
        '
        'Workspace_Layers_UC
        '
        Me.DefaultToolTipController1.SetAllowHtmlText(Me, DevExpress.Utils.DefaultBoolean.[Default])
        Me.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Appearance.Options.UseFont = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlLayerGroup)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.TabTop)
        Me.Controls.Add(Me.StandaloneBarDockControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "Workspace_Layers_UC"
        Me.Size = New System.Drawing.Size(400, 486)
        CType(Me.ImageCollection1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mLayerInsert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlLayerGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLayerGroup.ResumeLayout(False)
        Me.panelLayers.ResumeLayout(False)
        Me.PanelLayer.ResumeLayout(False)
        Me.PanelLayer.PerformLayout()
        CType(Me.Flyout_LayersImport, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Flyout_LayersImport.ResumeLayout(False)
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanelControl1.ResumeLayout(False)
        CType(Me.TreeList_Layer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_PencilIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLayerEditable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLayerVisible, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TreelistLayerSettingsEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.treelistLayerImageEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemImageComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkLayerOption, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAllObjEditImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabTop.ResumeLayout(False)
        Me.tab2.ResumeLayout(False)
        CType(Me.TreeList_LayerSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.treelistLayerSet_Load, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.treelistLayerSetCapture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Toggle_WSMovement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.treelistLayerSet_LinkScenario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.treelistLayerListKeepView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CHK_WSMovement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mLayerSets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mLayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
