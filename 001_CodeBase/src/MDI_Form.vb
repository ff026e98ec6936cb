Option Strict Off
Option Explicit On

''' <summary>
''' The main window. Its menu and toolbar half (the C1 commands, Command_Click, styles and zoom)
''' is in the MDIMenusTools.* pieces; this part holds the primary windows, the side panel, the
''' status bars, the common dialogs and the analysis mode state that the menus act on.
''' </summary>
Partial Public Class MDI_Form

#Region "Enums"

    ''' <summary>
    ''' Layouts of the Window menu. Reset puts every primary window back as a tab of one group.
    ''' </summary>
    Public Enum ArrangeWindowsEnum
        Reset = 0
        Vertical2 = 1
        Vertical3 = 2
        Horizontal2 = 3
        Horizontal3 = 4
        Tile4 = 5
    End Enum

    ''' <summary>
    ''' Where the side panel docks. The values are the dock states stored in ScenarioPanelDock.
    ''' </summary>
    Public Enum DockOptionsEnum
        DockLeftAutoHide = RENVEVIADock.Docking.DockState.DockLeftAutoHide
        DockRightAutoHide = RENVEVIADock.Docking.DockState.DockRightAutoHide
        DockLeft = RENVEVIADock.Docking.DockState.DockLeft
        DockRight = RENVEVIADock.Docking.DockState.DockRight
    End Enum

#End Region

#Region "Module level variables"

    ''' <summary>
    ''' One flag per checklist item (ChecklistEnum, 0 to checkListPFAParameters): True when that
    ''' part of the model is defined.
    ''' </summary>
    Private mvarFluidDefStatus(ChecklistEnum.checkListPFAParameters) As Boolean
    Private mvarPrimaryWindowActive As PrimaryWindowEnum = PrimaryWindowEnum.WORKSPACE_WINDOW
    Private mvarStatusText As String = ""

    ''' <summary>
    ''' Analysis mode state. The menus show it and the scenarios save and restore it.
    ''' </summary>
    Friend AnalysisType As analysisTypeEnum = analysisTypeEnum.analysisTypeSteady
    Friend costcalcMode As costcalcmodeEnum = costcalcmodeEnum.costcalcDoNotCalc
    Friend gscAccess As gscAccessEnum = gscAccessEnum.gscAccessUnavailable
    Friend pfaAccess As pfaAccessEnum = pfaAccessEnum.pfaAccessUnavailable
    Friend APS_ANS_SizingMode As aps_ans_sizingmodeEnum = aps_ans_sizingmodeEnum.aps_ans_sizingmodeUnavailable
    Friend SlurryModulesAccess As slurrymodulesAccessEnum = slurrymodulesAccessEnum.slurrymodulesUnavailable
    Friend NFPAMode As NFPAmodeEnum = NFPAmodeEnum.NFPAmodeUnavailable

    ''' <summary>
    ''' True once ShowMainForms has put the primary windows in place.
    ''' </summary>
    Public Loaded As Boolean
    ''' <summary>
    ''' The primary window the menus were last built for (set by ChangeMenus).
    ''' </summary>
    Public MenuIndex As Integer
    ''' <summary>
    ''' The form shown in the floating docking window that was activated last.
    ''' </summary>
    Public FloatingForm As Form
    ''' <summary>
    ''' The side panel page that was selected last.
    ''' </summary>
    Public LastActiveSideTab As DevExpress.XtraTab.XtraTabPage
    ''' <summary>
    ''' Colour of the window splitters; tool tips on the workspace take a light tint of it.
    ''' </summary>
    Public SplitterColor As System.Drawing.Color = System.Drawing.SystemColors.Control

    ''' <summary>
    ''' Controls of the side panel (MDIControls): scenarios, object properties, graph list and
    ''' renumbering, and the workspace layers.
    ''' </summary>
    Friend WithEvents ScenarioMgrControl1 As ScenarioMgrControl
    Friend WithEvents WrkspaceObjProps1 As WrkspaceObjProps
    Friend WithEvents GraphList As GraphListUC
    Friend WithEvents Renumberer As WrkspaceRenumberUC
    Friend WithEvents WorkspaceLayers As Workspace_Layers_UC

    ''' <summary>
    ''' 512 bytes without references, which Mono lays out after all of the form's references. The
    ''' form (over 10 KB) is a large object, and Mono 6.8's minor collection checks its 512-byte
    ''' cards stepping from its first byte, so the card with its last bytes goes unchecked whenever
    ''' the form starts late in a card: a new object stored into a field there alone (the status
    ''' text, a side panel control) was moved and the field left pointing at freed memory.
    ''' </summary>
    Private EndWithoutReferences As NoReferences
    <Runtime.InteropServices.StructLayout(Runtime.InteropServices.LayoutKind.Sequential, Size:=512)>
    Private Structure NoReferences
        Dim Unused As Byte
    End Structure

#End Region

#Region "Default property"

    ''' <summary>
    ''' Checklist status by ChecklistEnum index; FORMMDI(i) reads and sets it.
    ''' </summary>
    Default Public Property FluidDefStatus(ByVal Index As Integer) As Boolean
        Get
            Return mvarFluidDefStatus(Index)
        End Get
        Set(ByVal Value As Boolean)
            mvarFluidDefStatus(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' The same checklist flags under the names the older callers use.
    ''' </summary>
    Public Property ToolbarChecked(ByVal Index As Integer) As Boolean
        Get
            Return FluidDefStatus(Index)
        End Get
        Set(ByVal Value As Boolean)
            FluidDefStatus(Index) = Value
        End Set
    End Property

    Public Property Data(ByVal Index As Integer) As Boolean
        Get
            Return FluidDefStatus(Index)
        End Get
        Set(ByVal Value As Boolean)
            FluidDefStatus(Index) = Value
        End Set
    End Property

    Public Property MDICHildrenFlags(ByVal Index As Integer) As Boolean
        Get
            Return FluidDefStatus(Index)
        End Get
        Set(ByVal Value As Boolean)
            FluidDefStatus(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Pipes and junctions defined (checklist item checkListDefinePipesJcts).
    ''' </summary>
    Public Property IsEverythingDefined() As Boolean
        Get
            Return FluidDefStatus(ChecklistEnum.checkListDefinePipesJcts)
        End Get
        Set(ByVal Value As Boolean)
            FluidDefStatus(ChecklistEnum.checkListDefinePipesJcts) = Value
        End Set
    End Property

    ''' <summary>
    ''' True when every checklist item the model needs is defined: solution, output, system
    ''' properties and pipes and junctions always; optimization, transient, cost and goal seek
    ''' only when their module is in use.
    ''' </summary>
    Public ReadOnly Property ModelReady() As Boolean
        Get
            If Not FluidDefStatus(ChecklistEnum.checkListSolutionControl) Then Return False
            If Not FluidDefStatus(ChecklistEnum.checkListOutputControl) Then Return False
            If Not FluidDefStatus(ChecklistEnum.checkListSystemProperties) Then Return False
            If Not FluidDefStatus(ChecklistEnum.checkListDefinePipesJcts) Then Return False
            If APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodePipeline Or APS_ANS_SizingMode = aps_ans_sizingmodeEnum.aps_ans_sizingmodeNetwork Then
                If Not FluidDefStatus(ChecklistEnum.checkListOptimizationControl) Then Return False
            End If
            If AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                If Not FluidDefStatus(ChecklistEnum.checkListTransientControl) Then Return False
            End If
            If costcalcMode <> costcalcmodeEnum.costcalcDoNotCalc Then
                If Not FluidDefStatus(ChecklistEnum.checkListCostSettings) Then Return False
            End If
            If gscAccess = gscAccessEnum.gscAccessUse Then
                If Not FluidDefStatus(ChecklistEnum.checkListGSCSettings) Then Return False
            End If
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The active primary window.
    ''' </summary>
    Friend ReadOnly Property PrimaryWindowActive() As PrimaryWindowEnum
        Get
            Return mvarPrimaryWindowActive
        End Get
    End Property

#End Region

#Region "Primary windows"

    ''' <summary>
    ''' Creates the primary windows, the side panel and its controls, and the graph forms. The
    ''' windows are shown later by ShowMainForms.
    ''' </summary>
    Public Sub Initiialize()
        FORMWorkspace = New WorkspaceForm
        FORMInput = New InputForm
        FORMOutput = New OutputForm
        FORMVisual = New VisualForm
        FormGraphTabber = New GraphTabber
        FormChecklist = New CheckListForm
        FormOverview = New WrkspaceOV
        InitializeGraphForms()

        ScenarioMgrControl1 = New ScenarioMgrControl
        WrkspaceObjProps1 = New WrkspaceObjProps
        GraphList = New GraphListUC
        Renumberer = New WrkspaceRenumberUC
        WorkspaceLayers = New Workspace_Layers_UC

        ' The side panel pages hold the scenario manager, the properties, the graph control (graph
        ' list, graph parameters and quick formatting), the renumbering and the workspace layers; the
        ' bottom pages the overview and the checklist.
        With FORMMDIControls
            HostForm(ScenarioMgrControl1, .tbScenario)
            HostForm(WrkspaceObjProps1, .tbProperties)
            HostForm(GraphList, .MdiControlsGraph1.DockPanel1)
            HostForm(FORMGraphData, .MdiControlsGraph1.Dockpanel2)
            HostForm(FORMGraphFormatting, .MdiControlsGraph1.dockpanel3)
            HostForm(Renumberer, .tbRenumber)
            HostControl(WorkspaceLayers, .tbLayers)
            HostForm(FormOverview, .tbOverview)
            HostForm(FormChecklist, .GroupControl1)
        End With
        LastActiveSideTab = FORMMDIControls.tbScenario

        ' The primary windows go into the documents of the dock layer, the side panel into its
        ' scenario panel.
        With DockLayer
            HostForm(FORMWorkspace, .DockPanel1.ControlContainer)
            HostForm(FORMInput, .DockPanel2.ControlContainer)
            HostForm(FORMOutput, .DockPanel3.ControlContainer)
            HostForm(FormGraphTabber, .DockPanel4.ControlContainer)
            HostForm(FORMVisual, .DockPanel5.ControlContainer)
            HostForm(FORMSizingPanel, .DockPanel6.ControlContainer)
            HostForm(FORMMDIControls, .DockPanelScenario.ControlContainer)
        End With

        AddHandler DockPanelMain.ActiveContentChanged, AddressOf DockPanelMain_ActiveContentChanged

        ' The examples have no help file of their own here; they open the program's help.
        Application_Help.HelpNamespace = HelpFilePath
        Examples_Help_US.HelpNamespace = HelpFilePath
        Examples_Help_SI.HelpNamespace = HelpFilePath
    End Sub

    ''' <summary>
    ''' The graph window's forms: the first graph, its data and formatting forms and the guide.
    ''' </summary>
    Public Sub InitializeGraphForms()
        If FORMGraph Is Nothing OrElse FORMGraph.IsDisposed Then FORMGraph = FormGraphTabber.GetGraph()
        If FORMGraphData Is Nothing OrElse FORMGraphData.IsDisposed Then
            FORMGraphData = New GraphDataForm
            FORMGraphData.Init()
        End If
        If FORMGraphFormatting Is Nothing OrElse FORMGraphFormatting.IsDisposed Then FORMGraphFormatting = New GraphFormattingForm
        ' The graph window draws in its first tab.
        If FORMGraph.docGraphTiler Is Nothing Then FormGraphTabber.AddNewGraph(Nothing, Nothing, True)
    End Sub

    ''' <summary>
    ''' Makes sure every primary window exists and is shown (graphs and charts need a created
    ''' window), as before a model is cleared.
    ''' </summary>
    Public Sub InitializeMainForms()
        If FORMWorkspace Is Nothing Then Initiialize()
        InitializeGraphForms()
        For Each frm As Form In New Form() {FORMWorkspace, FORMInput, FORMOutput, FormGraphTabber, FORMVisual}
            If Not frm.Visible Then frm.Show()
        Next
    End Sub

    ''' <summary>
    ''' Shows the primary windows in their tabs, the side panel and the status bars, and makes the
    ''' workspace the active window.
    ''' </summary>
    Public Sub ShowMainForms()
        InitializeMainForms()
        If Not FORMMDIControls.Visible Then FORMMDIControls.Show()
        DockScenarioTab(False)
        ' The workspace comes to the front; its menus are built once the project exists (StartForm
        ' sets the active form again after SetupNewProject).
        DockLayer.TabbedView1.Controller.Activate(DockLayer.GetDocument(PrimaryWindowEnum.WORKSPACE_WINDOW))
        DockLayer.ActiveMDIChild = FORMWorkspace
        mvarPrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW
        UpdateStatusBarObjectInfo(True)
        Loaded = True
    End Sub

    ''' <summary>
    ''' Puts a form into a container as a borderless child filling it.
    ''' </summary>
    ' A user control filling a page of the side panel.
    Private Sub HostControl(ByVal ctl As Control, ByVal Container As Control)
        ctl.Dock = DockStyle.Fill
        Container.Controls.Add(ctl)
    End Sub

    Private Sub HostForm(ByVal frm As Form, ByVal Container As Control)
        frm.TopLevel = False
        frm.FormBorderStyle = FormBorderStyle.None
        frm.Dock = DockStyle.Fill
        Container.Controls.Add(frm)
        frm.Show()
    End Sub

    ''' <summary>
    ''' The primary window a form belongs to; forms of the graph window count as the graph window.
    ''' </summary>
    Private Function GetPrimaryWindow(ByVal frm As Control) As PrimaryWindowEnum
        If frm Is Nothing Then Return PrimaryWindowEnum.MDI_WINDOW
        If frm Is FORMWorkspace Then Return PrimaryWindowEnum.WORKSPACE_WINDOW
        If frm Is FORMInput Then Return PrimaryWindowEnum.MODEL_DATA_WINDOW
        If frm Is FORMOutput Then Return PrimaryWindowEnum.OUTPUT_WINDOW
        If frm Is FORMVisual Then Return PrimaryWindowEnum.VISUAL_REPORT_WINDOW
        If frm Is FormGraphTabber Or frm Is FORMGraph Or TypeOf frm Is GraphForm Then Return PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
        If frm Is FORMSizingPanel Then Return PrimaryWindowEnum.SIZING_WINDOW
        Return PrimaryWindowEnum.MDI_WINDOW
    End Function

    ''' <summary>
    ''' Brings a primary window to the front and makes it the active one.
    ''' </summary>
    Public Sub SetActiveForm(ByVal frm As Control)
        Dim Window As PrimaryWindowEnum = GetPrimaryWindow(frm)
        If Window = PrimaryWindowEnum.MDI_WINDOW Then Exit Sub
        Dim doc As DevExpress.XtraBars.Docking2010.Views.BaseDocument = DockLayer.GetDocument(Window)
        DockLayer.TabbedView1.Controller.Activate(doc)
        If Window = PrimaryWindowEnum.GRAPH_RESULTS_WINDOW Then
            DockLayer.ActiveMDIChild = FormGraphTabber
        Else
            DockLayer.ActiveMDIChild = frm
        End If
        ActiveContentChanged(frm)
    End Sub

    ''' <summary>
    ''' Called when another primary window becomes active: records it and rebuilds the menus, and
    ''' for the workspace its object counts, which are not kept up to date while it is not active.
    ''' </summary>
    Public Sub ActiveContentChanged(ByVal frm As Control)
        Dim Window As PrimaryWindowEnum = GetPrimaryWindow(frm)
        If Window = PrimaryWindowEnum.MDI_WINDOW Then Exit Sub
        mvarPrimaryWindowActive = Window
        ChangeMenus(CInt(Window))
        UpdateStatusBarObjectInfo(False)
    End Sub

    Public Sub DockPanelMain_ActiveContentChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ActiveContentChanged(DockPanelMain.ActiveContent)
    End Sub

    ''' <summary>
    ''' Arranges the primary windows as tabs of one group (Reset) or side by side, across
    ''' (Vertical) or down (Horizontal).
    ''' </summary>
    Public Sub WindowsSet(ByVal Arrange As ArrangeWindowsEnum)
        Dim Windows() As PrimaryWindowEnum = {PrimaryWindowEnum.WORKSPACE_WINDOW, PrimaryWindowEnum.OUTPUT_WINDOW, _
            PrimaryWindowEnum.GRAPH_RESULTS_WINDOW, PrimaryWindowEnum.MODEL_DATA_WINDOW}
        Dim NumGroups As Integer
        Dim Direction As Orientation = Orientation.Horizontal

        With DockLayer.TabbedView1.Controller
            .ResetLayout()
            Select Case Arrange
                Case ArrangeWindowsEnum.Reset
                    NumGroups = 1
                Case ArrangeWindowsEnum.Vertical2
                    NumGroups = 2
                Case ArrangeWindowsEnum.Vertical3
                    NumGroups = 3
                Case ArrangeWindowsEnum.Horizontal2
                    NumGroups = 2
                    Direction = Orientation.Vertical
                Case ArrangeWindowsEnum.Horizontal3
                    NumGroups = 3
                    Direction = Orientation.Vertical
                Case ArrangeWindowsEnum.Tile4
                    NumGroups = 4
            End Select
            For i As Integer = 1 To NumGroups - 1
                .CreateNewDocumentGroup(DockLayer.GetDocument(Windows(i)), Direction)
            Next
        End With
        SetActiveForm(FORMWorkspace)
    End Sub

    ''' <summary>
    ''' Docks the side panel on the side ScenarioPanelDock names, pinned or auto-hidden, and shows
    ''' it when Show is True.
    ''' </summary>
    Public Sub DockScenarioTab(ByVal Show As Boolean)
        With DockLayer.DockPanelScenario
            Select Case CType(ScenarioPanelDock, DockOptionsEnum)
                Case DockOptionsEnum.DockLeft, DockOptionsEnum.DockLeftAutoHide
                    .Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
                Case Else
                    .Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
            End Select
            Select Case CType(ScenarioPanelDock, DockOptionsEnum)
                Case DockOptionsEnum.DockLeftAutoHide, DockOptionsEnum.DockRightAutoHide
                    If Show Then
                        .Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                    Else
                        .Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
                    End If
                Case Else
                    .Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Alt keys pressed in a floating window go to the main window's menus.
    ''' </summary>
    Public Sub KeyDownRemote(ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.Activate()
        Me.OnKeyDown(e)
    End Sub

#End Region

#Region "Status bars"

    ''' <summary>
    ''' The status bars of the primary windows and of the side panel.
    ''' </summary>
    Private Function StatusBars() As List(Of C1.Win.C1Ribbon.C1StatusBar)
        Dim Bars As New List(Of C1.Win.C1Ribbon.C1StatusBar)
        If FORMWorkspace IsNot Nothing Then Bars.Add(FORMWorkspace.SBR)
        If FORMInput IsNot Nothing Then Bars.Add(FORMInput.SBR)
        If FORMOutput IsNot Nothing Then Bars.Add(FORMOutput.SBR)
        If FormGraphTabber IsNot Nothing Then Bars.Add(FormGraphTabber.SBR)
        If FORMVisual IsNot Nothing Then Bars.Add(FORMVisual.SBR)
        Bars.Add(FORMMDIControls.SBR1)
        Return Bars
    End Function

    ''' <summary>
    ''' Shows a message in the status text of every primary window.
    ''' </summary>
    Public Sub displayStatus(ByVal StatusText As String)
        mvarStatusText = StatusText
        If FORMWorkspace IsNot Nothing Then FORMWorkspace.SBR_Text.Text = StatusText
        If FORMInput IsNot Nothing Then FORMInput.SBR_Text.Text = StatusText
        If FORMOutput IsNot Nothing Then FORMOutput.SBR_Text.Text = StatusText
        If FormGraphTabber IsNot Nothing Then FormGraphTabber.SBR_Text.Text = StatusText
        If FORMVisual IsNot Nothing Then FORMVisual.SBR_Text.Text = StatusText
    End Sub

    Public Function GetCurrentStatusBarText() As String
        Return mvarStatusText
    End Function

    Public Sub SetSBRStyles(ByVal Style As C1.Win.C1Ribbon.VisualStyle)
        For Each Bar As C1.Win.C1Ribbon.C1StatusBar In StatusBars()
            Bar.VisualStyle = Style
        Next
    End Sub

    ''' <summary>
    ''' Shows the number of pipes and junctions, and how many are selected, on the workspace
    ''' status bar. Unless Force is set it is only done while the workspace is active (it is done
    ''' again as the workspace becomes active).
    ''' </summary>
    Public Sub UpdateStatusBarObjectInfo(Optional ByVal Force As Boolean = False)
        If FORMWorkspace Is Nothing Then Exit Sub
        If Not Force And PrimaryWindowActive <> PrimaryWindowEnum.WORKSPACE_WINDOW Then Exit Sub
        FORMWorkspace.SB_PipeInfo.Text = "Pipes: " & ToSTR(MaxPipeIndex) & " (" & ToSTR(NumberSelectedPipes) & " selected)"
        FORMWorkspace.SB_JunctionInfo.Text = "Junctions: " & ToSTR(MaxJctIndex) & " (" & ToSTR(NumberSelectedJunctions) & " selected)"
    End Sub

    ''' <summary>
    ''' Shows the alert button of each primary window while the output has warnings or design
    ''' alerts.
    ''' </summary>
    Public Sub DisplayAlerts()
        If FORMOutput Is Nothing Then Exit Sub
        Dim AlertText As String = ""
        If FORMOutput.WarningLevel > 0 Then AlertText = "Warnings"
        If FORMOutput.DesignAlertsExist Then
            If AlertText = "" Then AlertText = "Design Alerts" Else AlertText = AlertText & " and Design Alerts"
        End If
        For Each Btn As C1.Win.C1Ribbon.RibbonButton In New C1.Win.C1Ribbon.RibbonButton() {FORMWorkspace.BTN_AlertText, FORMInput.BTN_AlertText, FORMOutput.BTN_AlertText, FormGraphTabber.BTN_AlertText, FORMVisual.BTN_AlertText}
            Btn.Text = AlertText
            Btn.Visible = (AlertText <> "")
        Next
    End Sub

    ''' <summary>
    ''' The alert button on any status bar opens the output window, where the warnings and design
    ''' alerts are listed.
    ''' </summary>
    Public Sub BTN_AlertText_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetActiveForm(FORMOutput)
    End Sub

#End Region

#Region "Enabling"

    ''' <summary>
    ''' Enables or disables the menus, toolbars and windows, for example while a model loads.
    ''' </summary>
    Public Sub SetAppEnabled(ByVal Enable As Boolean)
        ts_Main.Enabled = Enable
        DockLayer.Enabled = Enable
        If Enable Then
            Cursor.Current = Cursors.Default
        Else
            Cursor.Current = Cursors.WaitCursor
        End If
    End Sub

    ''' <summary>
    ''' While objects are pasted into place, only the workspace takes input.
    ''' </summary>
    Public Sub SetForPrePaste(ByVal PrePasting As Boolean)
        ts_Main.Enabled = Not PrePasting
        FORMMDIControls.Enabled = Not PrePasting
    End Sub

    ''' <summary>
    ''' While renumbering, the menu keeps the items EnableMenuToolbarItemsForRenumber gives and the
    ''' renumber page of the side panel is shown.
    ''' </summary>
    Public Sub SetForRenumber(ByVal Renumbering As Boolean)
        EnableMenuToolbarItemsForRenumber(Not Renumbering)
        FORMMDIControls.tbRenumber.PageVisible = Renumbering
        If Renumbering Then
            FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbRenumber
            DockScenarioTab(True)
        ElseIf LastActiveSideTab IsNot Nothing Then
            FORMMDIControls.tabTop.SelectedTabPage = LastActiveSideTab
        End If
    End Sub

#End Region

#Region "Menus"

    ''' <summary>
    ''' Rebuilds the graph menus for the given graph.
    ''' </summary>
    Friend Sub UpdateGraphMenus(ByVal Graph As GraphForm)
        If PrimaryWindowActive = PrimaryWindowEnum.GRAPH_RESULTS_WINDOW Then
            ChangeMenus(CInt(PrimaryWindowEnum.GRAPH_RESULTS_WINDOW))
        End If
    End Sub

    ''' <summary>
    ''' After a language change: fills the recent file list again and rebuilds the menus.
    ''' </summary>
    Public Sub UpdateMenuTextAndLanguage(Optional ByVal ResetAll As Boolean = False)
        Update_LastFileOnMenus()
        ' Before the project's scenarios exist (InitializeProjectObjects sets the language first)
        ' there are no menus to fit to a model yet.
        If COMPDATA.ScenarioMgr IsNot Nothing Then ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

    ''' <summary>
    ''' Refreshes the toolbar selections that follow the model (the analysis and module modes).
    ''' </summary>
    Public Sub SetupAllToolbarCombos()
        ChangeMenus(CInt(PrimaryWindowActive))
    End Sub

#End Region

#Region "Closing"

    ''' <summary>
    ''' Closing the main window is File, Exit: Quit asks to save, and unless the user cancels the
    ''' program ends.
    ''' </summary>
    Private Sub MDI_Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel_Op As Boolean
        Quit(Cancel_Op)
        If Cancel_Op Then
            e.Cancel = True
        Else
            End
        End If
    End Sub

#End Region

#Region "Timers"

    Private Sub TIM_AutoSave_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TIM_AutoSave.Tick
        AutoSaveObj.Increment()
    End Sub

#End Region

End Class
