Partial Class MDI_Form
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    ' The menu and toolbar half (MDIMenusTools.*) builds its commands in InitializeComponent and
    ' Part2 to Part8; this part adds the main window's own controls and is called last.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart9()
        If Me.components Is Nothing Then Me.components = New System.ComponentModel.Container()
        Me.CMDialogOpen = New System.Windows.Forms.OpenFileDialog()
        Me.CMDialogSave = New System.Windows.Forms.SaveFileDialog()
        Me.CMDialogColor = New System.Windows.Forms.ColorDialog()
        Me.CMDialogFont = New System.Windows.Forms.FontDialog()
        Me.CMDialogPrint = New System.Windows.Forms.PrintDialog()
        Me.TIM_AutoSave = New System.Windows.Forms.Timer(Me.components)
        Me.Application_Help = New System.Windows.Forms.HelpProvider()
        Me.Examples_Help_US = New System.Windows.Forms.HelpProvider()
        Me.Examples_Help_SI = New System.Windows.Forms.HelpProvider()
        Me.C1CommandDockTop = New C1.Win.C1Command.C1CommandDock()
        Me.DockPanelMain = New RENVEVIADock.Docking.DockPanel()
        Me.DockLayer = New MDIFormDockLayer()
        Me.MnuGSCData = New C1.Win.C1Command.C1Command()
        Me.tb_File_GISImport = New C1.Win.C1Command.C1Command()
        Me.tb_File_PrintNFPA = New C1.Win.C1Command.C1Command()
        Me.ts_sm_Analysis_AutoSize = New C1.Win.C1Command.C1CommandMenu()
        Me.tb_Analysis_AutoSize_NotUsed = New C1.Win.C1Command.C1Command()
        Me.tb_Analysis_AutoSize_SinglePipeline = New C1.Win.C1Command.C1Command()
        Me.tb_Analysis_AutoSize_Network = New C1.Win.C1Command.C1Command()
        Me.ts_sm_Analysis_NFPAConfig = New C1.Win.C1Command.C1CommandMenu()
        Me.tb_Analysis_NFPAConfig_Disabled = New C1.Win.C1Command.C1Command()
        Me.tb_Analysis_NFPAConfig_Exhaustive = New C1.Win.C1Command.C1Command()
        Me.tb_Analysis_NFPAConfig_Quick = New C1.Win.C1Command.C1Command()
        Me.tb_Analysis_ExtendedOpt = New C1.Win.C1Command.C1Command()
        Me.tb_Analysis_PulsationSetup = New C1.Win.C1Command.C1Command()
        Me.tb_Arrange_Isometric = New C1.Win.C1Command.C1Command()
        Me.tb_Help_AFTBlog = New C1.Win.C1Command.C1Command()
        Me.tb_Help_UserForum = New C1.Win.C1Command.C1Command()
        Me.tb_Optimization_OpenSizePanel = New C1.Win.C1Command.C1Command()
        Me.tb_Sizing_Summary = New C1.Win.C1Command.C1Command()
        Me.tb_Tools_DesignAlerts = New C1.Win.C1Command.C1Command()
        Me.tb_Tools_NFPAOptions = New C1.Win.C1Command.C1Command()
        Me.tb_tools_BandC = New C1.Win.C1Command.C1Command()
        Me.tb_gr_GFWProfile = New C1.Win.C1Command.C1CommandMenu()
        Me.tb_gr_GFWProfileLink = New C1.Win.C1Command.C1CommandLink()
        Me.tb_gr_GFWTransientJunction = New C1.Win.C1Command.C1CommandMenu()
        Me.tb_gr_GFWTransientJunctionLink = New C1.Win.C1Command.C1CommandLink()
        Me.tb_gr_GFWTransientPipe = New C1.Win.C1Command.C1CommandMenu()
        Me.tb_gr_GFWTransientPipeLink = New C1.Win.C1Command.C1CommandLink()
        Me.tb_gr_AddNewGroup = New C1.Win.C1Command.C1Command()
        Me.tb_gr_NewGroup = New C1.Win.C1Command.C1Command()
        Me.tb_gr_MovetoGroup = New C1.Win.C1Command.C1CommandMenu()
        Me.tb_gr_FolderCloseItems = New C1.Win.C1Command.C1Command()
        Me.tb_gr_FolderLoad = New C1.Win.C1Command.C1Command()
        Me.tb_gr_FolderLoadMenu = New C1.Win.C1Command.C1Command()
        Me.tb_gr_GraphDeleteItems = New C1.Win.C1Command.C1Command()
        Me.tb_gr_GraphMoveDown = New C1.Win.C1Command.C1Command()
        Me.tb_gr_GraphMoveUp = New C1.Win.C1Command.C1Command()
        Me.tb_gr_GraphSetCopy = New C1.Win.C1Command.C1Command()
        Me.tb_gr_GroupLoadLayout = New C1.Win.C1Command.C1Command()
        Me.tb_gr_GroupSaveLayout = New C1.Win.C1Command.C1Command()
        Me.tb_gr_LoadAllInSameGraph = New C1.Win.C1Command.C1Command()
        Me.tb_gr_LoadInNewTab = New C1.Win.C1Command.C1Command()
        Me.tb_Gr_LoadSetsInNewTabs = New C1.Win.C1Command.C1Command()
        Me.tb_gr_LoadSetsSame = New C1.Win.C1Command.C1Command()
        Me.tb_gr_MultiScenario = New C1.Win.C1Command.C1Command()
        Me.tb_gr_PrintAll = New C1.Win.C1Command.C1Command()
        Me.tb_graphAllLink = New C1.Win.C1Command.C1CommandLink()
        CType(Me.C1CommandDockTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TIM_AutoSave
        '
        Me.TIM_AutoSave.Interval = 60000
        '
        'C1CommandDockTop
        '
        Me.C1CommandDockTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.C1CommandDockTop.Name = "C1CommandDockTop"
        Me.C1CommandDockTop.Size = New System.Drawing.Size(958, 2)
        '
        'DockPanelMain
        '
        Me.DockPanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DockPanelMain.Name = "DockPanelMain"
        '
        'DockLayer
        '
        Me.DockLayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DockLayer.Name = "DockLayer"
        '
        'commands of the menus that the menu half does not declare
        '
        Me.MnuGSCData.Name = "MnuGSCData"
        Me.MnuGSCData.Text = "Goal Seek and Control Data"
        Me.tb_File_GISImport.Name = "tb_File_GISImport"
        Me.tb_File_GISImport.Text = "GIS Import..."
        Me.tb_File_PrintNFPA.Name = "tb_File_PrintNFPA"
        Me.tb_File_PrintNFPA.Text = "Print NFPA Report..."
        Me.ts_sm_Analysis_AutoSize.Name = "ts_sm_Analysis_AutoSize"
        Me.ts_sm_Analysis_AutoSize.Text = "Automatic Sizing"
        Me.tb_Analysis_AutoSize_NotUsed.Name = "tb_Analysis_AutoSize_NotUsed"
        Me.tb_Analysis_AutoSize_NotUsed.Text = "Not Used"
        Me.tb_Analysis_AutoSize_SinglePipeline.Name = "tb_Analysis_AutoSize_SinglePipeline"
        Me.tb_Analysis_AutoSize_SinglePipeline.Text = "Single Pipeline"
        Me.tb_Analysis_AutoSize_Network.Name = "tb_Analysis_AutoSize_Network"
        Me.tb_Analysis_AutoSize_Network.Text = "Network"
        Me.ts_sm_Analysis_NFPAConfig.Name = "ts_sm_Analysis_NFPAConfig"
        Me.ts_sm_Analysis_NFPAConfig.Text = "NFPA Configuration"
        Me.tb_Analysis_NFPAConfig_Disabled.Name = "tb_Analysis_NFPAConfig_Disabled"
        Me.tb_Analysis_NFPAConfig_Disabled.Text = "Disabled"
        Me.tb_Analysis_NFPAConfig_Exhaustive.Name = "tb_Analysis_NFPAConfig_Exhaustive"
        Me.tb_Analysis_NFPAConfig_Exhaustive.Text = "Exhaustive"
        Me.tb_Analysis_NFPAConfig_Quick.Name = "tb_Analysis_NFPAConfig_Quick"
        Me.tb_Analysis_NFPAConfig_Quick.Text = "Quick"
        Me.tb_Analysis_ExtendedOpt.Name = "tb_Analysis_ExtendedOpt"
        Me.tb_Analysis_ExtendedOpt.Text = "Extended Optimization"
        Me.tb_Analysis_PulsationSetup.Name = "tb_Analysis_PulsationSetup"
        Me.tb_Analysis_PulsationSetup.Text = "Pulsation Setup..."
        Me.tb_Arrange_Isometric.Name = "tb_Arrange_Isometric"
        Me.tb_Arrange_Isometric.Text = "Isometric"
        Me.tb_Help_AFTBlog.Name = "tb_Help_AFTBlog"
        Me.tb_Help_AFTBlog.Text = "Blog"
        Me.tb_Help_UserForum.Name = "tb_Help_UserForum"
        Me.tb_Help_UserForum.Text = "User Forum"
        Me.tb_Optimization_OpenSizePanel.Name = "tb_Optimization_OpenSizePanel"
        Me.tb_Optimization_OpenSizePanel.Text = "Sizing Panel"
        Me.tb_Sizing_Summary.Name = "tb_Sizing_Summary"
        Me.tb_Sizing_Summary.Text = "Sizing Summary"
        Me.tb_Tools_DesignAlerts.Name = "tb_Tools_DesignAlerts"
        Me.tb_Tools_DesignAlerts.Text = "Design Alerts..."
        Me.tb_Tools_NFPAOptions.Name = "tb_Tools_NFPAOptions"
        Me.tb_Tools_NFPAOptions.Text = "NFPA Options..."
        Me.tb_tools_BandC.Name = "tb_tools_BandC"
        Me.tb_tools_BandC.Text = "B and C"
        Me.tb_gr_GFWProfile.Name = "tb_gr_GFWProfile"
        Me.tb_gr_GFWProfile.Text = "Profile"
        Me.tb_gr_GFWProfileLink.Command = Me.tb_gr_GFWProfile
        Me.tb_gr_GFWTransientJunction.Name = "tb_gr_GFWTransientJunction"
        Me.tb_gr_GFWTransientJunction.Text = "Transient Junction"
        Me.tb_gr_GFWTransientJunctionLink.Command = Me.tb_gr_GFWTransientJunction
        Me.tb_gr_GFWTransientPipe.Name = "tb_gr_GFWTransientPipe"
        Me.tb_gr_GFWTransientPipe.Text = "Transient Pipe"
        Me.tb_gr_GFWTransientPipeLink.Command = Me.tb_gr_GFWTransientPipe
        Me.tb_gr_AddNewGroup.Name = "tb_gr_AddNewGroup"
        Me.tb_gr_AddNewGroup.Text = "Add New Folder"
        Me.tb_gr_NewGroup.Name = "tb_gr_NewGroup"
        Me.tb_gr_NewGroup.Text = "New Folder"
        Me.tb_gr_MovetoGroup.Name = "tb_gr_MovetoGroup"
        Me.tb_gr_MovetoGroup.Text = "Move to Folder"
        Me.tb_gr_FolderCloseItems.Name = "tb_gr_FolderCloseItems"
        Me.tb_gr_FolderCloseItems.Text = "Close Items"
        Me.tb_gr_FolderLoad.Name = "tb_gr_FolderLoad"
        Me.tb_gr_FolderLoad.Text = "Load"
        Me.tb_gr_FolderLoadMenu.Name = "tb_gr_FolderLoadMenu"
        Me.tb_gr_FolderLoadMenu.Text = "Load Folder"
        Me.tb_gr_GraphDeleteItems.Name = "tb_gr_GraphDeleteItems"
        Me.tb_gr_GraphDeleteItems.Text = "Delete Items"
        Me.tb_gr_GraphMoveDown.Name = "tb_gr_GraphMoveDown"
        Me.tb_gr_GraphMoveDown.Text = "Move Down"
        Me.tb_gr_GraphMoveUp.Name = "tb_gr_GraphMoveUp"
        Me.tb_gr_GraphMoveUp.Text = "Move Up"
        Me.tb_gr_GraphSetCopy.Name = "tb_gr_GraphSetCopy"
        Me.tb_gr_GraphSetCopy.Text = "Copy Graph"
        Me.tb_gr_GroupLoadLayout.Name = "tb_gr_GroupLoadLayout"
        Me.tb_gr_GroupLoadLayout.Text = "Load Layout"
        Me.tb_gr_GroupSaveLayout.Name = "tb_gr_GroupSaveLayout"
        Me.tb_gr_GroupSaveLayout.Text = "Save Layout"
        Me.tb_gr_LoadAllInSameGraph.Name = "tb_gr_LoadAllInSameGraph"
        Me.tb_gr_LoadAllInSameGraph.Text = "Load All in Same Graph"
        Me.tb_gr_LoadInNewTab.Name = "tb_gr_LoadInNewTab"
        Me.tb_gr_LoadInNewTab.Text = "Load in New Tab"
        Me.tb_Gr_LoadSetsInNewTabs.Name = "tb_Gr_LoadSetsInNewTabs"
        Me.tb_Gr_LoadSetsInNewTabs.Text = "Load Sets in New Tabs"
        Me.tb_gr_LoadSetsSame.Name = "tb_gr_LoadSetsSame"
        Me.tb_gr_LoadSetsSame.Text = "Load Sets in Same Tab"
        Me.tb_gr_MultiScenario.Name = "tb_gr_MultiScenario"
        Me.tb_gr_MultiScenario.Text = "Multiple Scenarios"
        Me.tb_gr_PrintAll.Name = "tb_gr_PrintAll"
        Me.tb_gr_PrintAll.Text = "Print All"
        '
        'MDI_Form
        '
        Me.Controls.Add(Me.DockLayer)
        Me.Controls.Add(Me.C1CommandDockTop)
        ' The filling dock layer goes first in the z-order, so it is laid out after the menus
        ' and toolbars docked at the top.
        Me.Controls.SetChildIndex(Me.DockLayer, 0)
        Me.IsMdiContainer = False
        Me.Name = "MDI_Form"
        Me.Size = New System.Drawing.Size(1024, 768)
        Me.Text = "MDI_Form"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.C1CommandDockTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents CMDialogOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CMDialogSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CMDialogColor As System.Windows.Forms.ColorDialog
    Friend WithEvents CMDialogFont As System.Windows.Forms.FontDialog
    Friend WithEvents CMDialogPrint As System.Windows.Forms.PrintDialog
    Friend WithEvents TIM_AutoSave As System.Windows.Forms.Timer
    Friend WithEvents Application_Help As System.Windows.Forms.HelpProvider
    Friend WithEvents Examples_Help_US As System.Windows.Forms.HelpProvider
    Friend WithEvents Examples_Help_SI As System.Windows.Forms.HelpProvider
    Friend WithEvents C1CommandDockTop As C1.Win.C1Command.C1CommandDock
    Friend WithEvents DockPanelMain As RENVEVIADock.Docking.DockPanel
    Friend WithEvents DockLayer As MDIFormDockLayer
    Friend WithEvents MnuGSCData As C1.Win.C1Command.C1Command
    Friend WithEvents tb_File_GISImport As C1.Win.C1Command.C1Command
    Friend WithEvents tb_File_PrintNFPA As C1.Win.C1Command.C1Command
    Friend WithEvents ts_sm_Analysis_AutoSize As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Analysis_AutoSize_NotUsed As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Analysis_AutoSize_SinglePipeline As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Analysis_AutoSize_Network As C1.Win.C1Command.C1Command
    Friend WithEvents ts_sm_Analysis_NFPAConfig As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_Analysis_NFPAConfig_Disabled As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Analysis_NFPAConfig_Exhaustive As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Analysis_NFPAConfig_Quick As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Analysis_ExtendedOpt As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Analysis_PulsationSetup As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Arrange_Isometric As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Help_AFTBlog As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Help_UserForum As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Optimization_OpenSizePanel As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Sizing_Summary As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Tools_DesignAlerts As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Tools_NFPAOptions As C1.Win.C1Command.C1Command
    Friend WithEvents tb_tools_BandC As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_GFWProfile As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_gr_GFWProfileLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_gr_GFWTransientJunction As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_gr_GFWTransientJunctionLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_gr_GFWTransientPipe As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_gr_GFWTransientPipeLink As C1.Win.C1Command.C1CommandLink
    Friend WithEvents tb_gr_AddNewGroup As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_NewGroup As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_MovetoGroup As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents tb_gr_FolderCloseItems As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_FolderLoad As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_FolderLoadMenu As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_GraphDeleteItems As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_GraphMoveDown As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_GraphMoveUp As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_GraphSetCopy As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_GroupLoadLayout As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_GroupSaveLayout As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_LoadAllInSameGraph As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_LoadInNewTab As C1.Win.C1Command.C1Command
    Friend WithEvents tb_Gr_LoadSetsInNewTabs As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_LoadSetsSame As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_MultiScenario As C1.Win.C1Command.C1Command
    Friend WithEvents tb_gr_PrintAll As C1.Win.C1Command.C1Command
    Friend WithEvents tb_graphAllLink As C1.Win.C1Command.C1CommandLink
End Class
