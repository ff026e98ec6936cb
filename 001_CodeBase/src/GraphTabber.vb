' Hosts every open graph in tabbed documents and keeps a pool of graph windows that closed tabs
' hand back for reuse. AddNewGraph takes a window from GetGraph, wraps it in a GraphTilerUC and
' adds it as a document. It also stores back-references to that document and tiler on the graph.
' Activation and tiler events pass the active graph to SetGraphForm and refresh the data and
' formatting forms through activeGraphChanged. SetTabStyles rebuilds GraphTabInfos, the name-keyed
' map of tab, folder and graph state that the tree list and the close prompt in DocumentClosing
' read. The context menu records its target document in CurrentDoc for the later menu actions.
Imports C1.Win.C1Ribbon
Imports C1.Win.C1Command
Imports DevExpress.XtraBars.Docking2010.Views.Tabbed
Imports DevExpress.XtraBars.Docking2010.Views
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraTab
Imports DevExpress.Utils.Frames
Imports DevExpress.XtraBars.Docking2010.Base

Public Class GraphTabber
    ''' <summary>
    ''' Pool of graph windows: each key is a GraphForm and its value is True while a tab uses it and
    ''' False once DocumentClosing has released it.
    ''' </summary>
    Dim GraphsAll As New Hashtable
    Dim FirstGraph As GraphForm
    ''' <summary>
    ''' Suffix for the next window name, so windows are named Graph1, Graph2 and so on; it only
    ''' grows, so names are not reused.
    ''' </summary>
    Dim ct As Integer = 1

    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf GraphTabber_Load
    End Sub

    ''' <summary>
    ''' Builds the tab list (GraphTabInfos) and tab colours for the tabs open when the window loads.
    ''' </summary>
    Private Sub GraphTabber_Load(ByVal sender As Object, ByVal e As EventArgs)
        SetTabStyles()
    End Sub

    ''' <summary>
    ''' retrieve and initialize a graph for the MDI window
    ''' </summary>
    Friend Function GetGraph() As GraphForm
        ' Walks the pool and reuses the first window marked False, marking it True at once. Its
        ' graph set is reset to empty properties and a new format, and it is cleared. If no window
        ' is free, a new one is added to the pool already marked True.
        If FirstGraph Is Nothing Then FirstGraph = New GraphForm

        For Each gr As GraphForm In GraphsAll.Keys
            If GraphsAll(gr) = False Then  'Available graph
                GraphsAll(gr) = True
                If gr.IsDisposed Then gr = New GraphForm
                gr.GraphGraphset.SetProperties("")
                gr.GraphGraphset.Format = New CGraphSetFormat
                gr.clear(False)
                Return gr
            End If
        Next

        Dim NewGr As New GraphForm
        GraphsAll.Add(NewGr, True)
        Return NewGr
    End Function

    ''' <summary>
    ''' One row of the tab map: Level 0 is a graph folder and Level 1 a graph. ParentKey is the
    ''' graph's own name for a top-level graph, or the folder's main graph name for a graph stacked
    ''' under it.
    ''' </summary>
    Friend Structure GraphTabInfo
        Public Level As Integer
        Public TextKey As String
        Public Active As Boolean
        Public Changed As Boolean
        Public Tab As BaseDocument
        Public Graph As GraphForm
        Public ParentKey As String
        Public StackedfromFolder As Boolean
    End Structure

    ''' <summary>
    ''' Rebuilt from scratch by SetTabStyles and keyed by folder or graph name, so a name that
    ''' appears twice keeps only the entry added first. Values are boxed copies of GraphTabInfo, not
    ''' live views of the tabs.
    ''' </summary>
    Friend Property GraphTabInfos As New Hashtable
    ''' <summary>
    ''' Set by the header buttons to "ACTION" or "SELECTION" and read by the next PopupMenuShowing,
    ''' which then clears it back to empty.
    ''' </summary>
    Dim MenuButtonClicked As String = ""
    ''' <summary>
    ''' While True, DocumentClosing closes tabs without asking about unsaved changes; ClearGraphs
    ''' raises it only for the length of its own call.
    ''' </summary>
    Dim IgnoreClosePrompt As Boolean
    ''' <summary>
    ''' Document the last context menu was opened for; the layout actions act on it.
    ''' </summary>
    Dim CurrentDoc As BaseDocument

    ''' <summary>
    ''' creates a new document and shows a graph for it
    ''' </summary>
    Friend Function AddNewGraph(ByVal gGroup As CGraphGroup, _
                                ByVal gGraph As CGraphSet, _
                                ByVal ActivateDoc As Boolean) As DevExpress.XtraBars.Docking2010.Views.BaseDocument
        ' The view update is held open while the tiler and document are built, so the tab appears
        ' in one step; activation waits until after EndUpdate.
        TabbedView1.BeginUpdate()

        Dim NewGr = GetGraph()
        NewGr.Name = "Graph" & ct
        NewGr.Text = ""
        ct += 1

        Dim TilerUC = New GraphTilerUC
        ' Subscribes before loading, so choosing a different graph inside this tiler later reaches
        ' activeGraphChanged and refreshes the side forms.
        AddHandler TilerUC.ActiveGraphChanged, AddressOf activeGraphChanged
        TilerUC.LoadGraph(NewGr)
        NewGr.clear(False)
        TilerUC.GraphGroup = gGroup
        SetGraphForm(TilerUC.ActiveGraph)

        Dim newDoc = TabbedView1.AddDocument(TilerUC)
        newDoc.Image = My.Resources.aft16_sqlightgrayedit
        newDoc.Caption = ""
        ' The Tag text becomes the tab tooltip in SetDocProperties and, up to its first line
        ' break, the caption in the tab selection menu.
        newDoc.Tag = "New Graph (empty)"
        newDoc.FloatSize = New Size(800, 600)
        NewGr.Show()
        ' These back-references let the close and split actions find the current graph's tab, and
        ' let activeGraphChanged find its folder group.
        NewGr.docTabMain = newDoc
        NewGr.docGraphTiler = TilerUC
        TabbedView1.EndUpdate()

        If ActivateDoc Then
            TabbedView1.Controller.Activate(newDoc)

        End If
        TilerUC.barAnimate.Visible = False
        Return newDoc
    End Function

    ''' <summary>
    ''' Makes gf the current graph and reloads the data form from its properties; a property string
    ''' starting with "-1" is loaded as empty.
    ''' </summary>
    Friend Sub activeGraphChanged(ByVal gf As GraphForm)
        SetGraphForm(gf)
        If FORMGraphData Is Nothing Then         'can be nothing when initializing form
        Else
            Dim props As String = FORMGraph.GraphGraphset.GetProperties
            If props.StartsWith("-1") Then props = ""
            FORMGraphData.GraphParamsLoad(props)
        End If
        If FORMGraphFormatting Is Nothing Then
        Else
            FORMGraphFormatting.reInit()
        End If
        If FORMGraphData IsNot Nothing Then FORMGraphData.lbl_Stacked.Visible = False
        If FORMGraphFormatting IsNot Nothing Then FORMGraphFormatting.lblStacked.Tag = False
        ' A graph is treated as stacked when GetGraphs returns at least two windows and the second
        ' has a name. In that case the data form is disabled and the stacked label shown;
        ' otherwise the data form is re-enabled.
        Dim lst = gf.GetGraphs
        If lst.Count > 1 Then
            If lst(1).GraphGraphset.Name <> "" Then
                If FORMGraphData Is Nothing Then
                Else
                    FORMGraphData.Enabled = False
                    FORMGraphData.lbl_Stacked.Visible = True
                    If FORMGraphFormatting IsNot Nothing Then FORMGraphFormatting.lblStacked.Tag = True
                End If
            Else
                If FORMGraphData Is Nothing Then
                Else
                    FORMGraphData.Enabled = True
                End If
            End If
        Else
            If FORMGraphData Is Nothing Then
            Else
                FORMGraphData.Enabled = True
            End If
        End If
        If FORMGraphData IsNot Nothing Then FORMGraphData.ResizeMe()
        If FORMGraphFormatting IsNot Nothing Then FORMGraphFormatting.ResizeMe()
        Dim n As TreeNode = Nothing
        ' Selects the matching tree node, preferring the folder name when the tiler has a group.
        ' An unnamed graph outside any group leaves the selection unchanged.
        If FORMMDI.GraphList Is Nothing Then
        ElseIf gf.docGraphTiler.GraphGroup IsNot Nothing Then
            n = FindTreeNodeByText(FORMMDI.GraphList.lst_Current, gf.docGraphTiler.GraphGroup.Name)
            FORMMDI.GraphList.lst_Current.SelectedNode = n
        ElseIf gf.GraphGraphset.Name <> "" Then      'single graph no group
            n = FindTreeNodeByText(FORMMDI.GraphList.lst_Current, gf.GraphGraphset.Name)
            FORMMDI.GraphList.lst_Current.SelectedNode = n
        End If


        SetTabStyles()
    End Sub

    Private Sub TabbedView1_ControlReleasing(sender As Object, e As DevExpress.XtraBars.Docking2010.Views.ControlReleasingEventArgs) Handles TabbedView1.ControlReleasing
        ' Keeps the tiler control alive when the view releases it, so its graph windows outlive
        ' the document and can go back to the pool.
        e.DisposeControl = False
    End Sub


    Private Sub TabbedView1_CustomHeaderButtonClick(sender As System.Object, e As DevExpress.XtraBars.Docking2010.Views.CustomHeaderButtonEventArgs) Handles TabbedView1.CustomHeaderButtonClick
        ' Buttons are told apart only by caption, so renaming a button in the designer disconnects
        ' it here.
        If e.Button.Caption = "<New Graph>" Then
            TabbedView1.Controller.Activate(e.Document)
            AddNewGraph(Nothing, Nothing, True)
        ElseIf e.Button.Caption = "<Tab Actions>" Then
            MenuButtonClicked = "ACTION"
            ' The menu is opened at the cursor; MenuButtonClicked tells PopupMenuShowing which
            ' menu to build.
            TabbedView1.Controller.ShowContextMenu(PointToClient(Cursor.Position))
        ElseIf e.Button.Caption = "Graph Tab Selection" Then
            MenuButtonClicked = "SELECTION"
            TabbedView1.Controller.ShowContextMenu(PointToClient(Cursor.Position))
        End If
    End Sub

    Private Sub TabbedView1_TabMouseActivating(sender As System.Object, e As DevExpress.XtraBars.Docking2010.Views.DocumentCancelEventArgs) Handles TabbedView1.TabMouseActivating
        Dim TilerUC As GraphTilerUC = e.Document.Control
        ' Makes the clicked tab's graph current before the view finishes activating it.
        SetGraphForm(TilerUC.ActiveGraph)
    End Sub


    Private Sub TabbedView1_DocumentDeactivated(sender As System.Object, e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.DocumentDeactivated
    End Sub


    Private Sub TabbedView1_Layout(sender As System.Object, e As System.EventArgs) Handles TabbedView1.Layout
    End Sub
    Private Sub TabbedView1_DocumentActivated(sender As System.Object, e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.DocumentActivated

        Dim TilerUC As GraphTilerUC = e.Document.Control
        SetGraphForm(TilerUC.ActiveGraph)
        FORMGraph.GraphExists = FORMGraph.GraphExists
        If FORMGraphData Is Nothing Then
        Else
            ' A failure while loading parameters is ignored, so the rest of the activation still
            ' runs.
            Try


                Dim props As String = FORMGraph.GraphGraphset.GetProperties
                If props.StartsWith("-1") Then props = ""
                FORMGraphData.GraphParamsLoad(props)

            Catch ex As Exception

            End Try
        End If
        If FORMGraphFormatting Is Nothing Then
        Else
            FORMGraphFormatting.reInit()
        End If
        ' activeGraphChanged reloads parameters and rebuilds tab styles again, so both steps run
        ' twice for each activation.
        activeGraphChanged(TilerUC.ActiveGraph)
        SetTabStyles()
        ' Shows floating panels for the newly active tab and hides those of the others.
        ShowFloatingWindows(True)
        TilerUC.LoadGraphs()

        FORMGraph.Tim_GraphGuide.Start()
    End Sub


    Public Sub SetTabStyles()
        ' The map is emptied first, so only documents that are still open appear in it. An
        ' exception anywhere below stops the rebuild silently and leaves only the entries added
        ' before it.
        GraphTabInfos.Clear()
        Try
            For Each bd As BaseDocument In TabbedView1.Documents
                Dim d As Document
                d = bd
                ' The fixed tab width applies only to docked documents; floating ones are not
                ' resized.
                d.Properties.TabWidth = 50
            Next

            For Each bd As BaseDocument In TabbedView1.Documents 'Sets up the TabInfos with the proper graph information.
                Dim d As Document
                d = bd
                SetDocProperties(d)
                AddToTabInfos(d)

            Next

            For Each bd In TabbedView1.FloatDocuments
                Dim d As Document = bd
                SetDocProperties(d)
                AddToTabInfos(d)
            Next

            ' Repaints the views that draw from GraphTabInfos so they match the rebuilt map.
            FORMMDI.GraphList.lst_Current.Invalidate()
            FORMGraph.pnlMultiGraph.Invalidate()

            ' Without a selected spec page there is nothing more to repaint, so the method returns
            ' early.
            If FORMGraphData.tab_Specs.SelectedTabPage Is Nothing Then
                Exit Sub
            End If
            FORMGraphData.tab_Specs.SelectedTabPage.Invalidate()
        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' Adds this document's rows to GraphTabInfos. Example: folder F with main graph M holds graph
    ''' A docked Fill and graph B not Fill. That gives F (level 0), A with parent A, B with parent M
    ''' and stacked, then M with parent M. M is also marked stacked and unchanged because of B.
    ''' </summary>
    Public Sub AddToTabInfos(ByVal doc As Document)
        Dim TilerUC As GraphTilerUC = doc.Control

        Dim x As GraphTabInfo
        ' A tiler that holds graphs is a folder tab; otherwise the else branch records a single
        ' graph.
        If TilerUC.Graphs.Count > 0 Then 'we have a graph folder with graphs in it
            x = New GraphTabInfo
            x.Level = 0
            x.TextKey = TilerUC.GraphGroup.Name
            If doc.IsActive Then
                x.Active = True
            Else
                x.Active = False
            End If
            x.Changed = False

            ' The folder row is added even when the group name is empty, unlike the graph rows
            ' below.
            If Not GraphTabInfos.Contains(x.TextKey) Then GraphTabInfos.Add(x.TextKey, x)


            Dim y As New GraphTabInfo
            Dim Parent As GraphForm
            Parent = TilerUC.GraphTilerMainUC1.Graph
            'add childnode for the parent graph itself.
            If Parent Is TilerUC.ActiveGraph And x.Active Then y.Active = True

            y.TextKey = Parent.GraphGraphset.Name
            y.ParentKey = Parent.GraphGraphset.Name
            y.Level = 1
            Dim gsl As List(Of GraphForm) = Parent.GetGraphs
            For Each g As GraphForm In gsl
                ' The main graph is flagged changed when any window returned by its GetGraphs has
                ' a changed format.
                If g.GraphGraphset.ChangedFormat Then y.Changed = True

            Next
            y.Tab = doc
            y.Graph = Parent
            For Each g As GraphForm In TilerUC.Graphs.Values
                Dim z As New GraphTabInfo
                If g Is TilerUC.ActiveGraph And x.Active Then z.Active = True
                z.Changed = g.GraphGraphset.ChangedFormat
                z.TextKey = g.GraphGraphset.Name

                ' A Fill-docked graph is its own parent row and takes its changed flag from its
                ' own stacked windows.
                If g.Dock = DockStyle.Fill Then 'add items that are maximized to the parent node(parent got set to the parent graph)
                    z.ParentKey = g.GraphGraphset.Name
                    z.StackedfromFolder = False
                    Dim sgl As List(Of GraphForm) = g.GetGraphs
                    For Each sg As GraphForm In sgl
                        If sg.GraphGraphset.ChangedFormat Then z.Changed = True

                    Next

                Else
                    ' Any graph that is not Fill becomes a child of the main graph and forces both
                    ' rows to stacked and unchanged. DocumentClosing then skips the
                    ' unsaved-changes check for such a main graph.
                    z.ParentKey = TilerUC.GraphTilerMainUC1.Graph.GraphGraphset.Name
                    y.StackedfromFolder = True
                    y.Changed = False
                    z.StackedfromFolder = True
                    z.Changed = False
                End If
                z.Level = 1
                z.Tab = doc
                z.Graph = g

                If Not z.TextKey = "" Then
                    If Not GraphTabInfos.Contains(z.TextKey) Then GraphTabInfos.Add(z.TextKey, z)
                End If

            Next
            ' The main graph row is added after the member rows, so a member with the same name
            ' takes the key.
            If Not y.TextKey = "" Then
                If Not GraphTabInfos.Contains(y.TextKey) Then GraphTabInfos.Add(y.TextKey, y)
            End If
        Else
            x = New GraphTabInfo
            x.Level = 1
            x.TextKey = TilerUC.GraphTilerMainUC1.Graph.GraphGraphset.Name
            x.ParentKey = TilerUC.GraphTilerMainUC1.Graph.GraphGraphset.Name
            If doc.IsActive Then
                x.Active = True
            Else
                x.Active = False
            End If

            x.Tab = doc
            x.Graph = TilerUC.GraphTilerMainUC1.Graph
            ' A single graph without a name gets no row, so DocumentClosing does not check it for
            ' changes.
            If TilerUC.GraphTilerMainUC1.Graph.GraphGraphset.Name <> "" Then

                Dim nd = CommonControls.FindTreeNodeByText(FORMMDI.GraphList.lst_Current, TilerUC.GraphTilerMainUC1.Graph.GraphGraphset.Name)
                Dim changed As Boolean = False
                For Each g As GraphForm In TilerUC.GraphTilerMainUC1.Graph.GetGraphs
                    If g.GraphGraphset.ChangedFormat Then changed = True
                Next
                x.Changed = changed
                If Not GraphTabInfos.Contains(x.TextKey) Then GraphTabInfos.Add(x.TextKey, x)
            End If

        End If
    End Sub


    Public Sub SetDocProperties(ByVal doc As Document)
        ' Throws if Tag is Nothing, before the try block; every tab built by AddNewGraph has a
        ' Tag.
        doc.Tooltip = doc.Tag.ToString

        Try
            ' Deactivates the tiler's graphs, then restyles the active graph's toolbars and menus
            ' to the current MDI visual style.
            CType(doc.Control, GraphTilerUC).DeactivateGraphs()
            Dim t As GraphForm = CType(doc.Control, GraphTilerUC).ActiveGraph
            t.tsb_Graph_Results.VisualStyle = FORMMenus.MDIStyle
            t.tsb_Graph_Results.Border.Width = 0
            t.tsb_Graph_Results.Dock = DockStyle.None
            t.tsb_Graph_Results.AutoSize = True

            t.tsb_GraphGuide.VisualStyle = FORMMenus.MDIStyle
            t.tsb_GraphGuide.Border.Width = 0

            t.C1CommandDockTop.BackColor = FORMMDI.MDIBackColor
            t.cmAnnot.VisualStyle = FORMMenus.MDIStyle
            t.cmGraph.VisualStyle = FORMMenus.MDIStyle
            t.cmGraphObject.VisualStyle = FORMMenus.MDIStyle
            t.cmFormat.VisualStyle = FORMMenus.MDIStyle
            t.docGraphTiler.GraphTilerMainUC1.BarAndDockingController1.LookAndFeel.UseDefaultLookAndFeel = False
            ' For the listed styles the skin mask is cleared; every other style tints the skin
            ' with a very light shade of the MDI back colour.
            Select Case FORMMDI.MDIStyle

                Case C1.Win.C1Command.VisualStyle.Custom, _
                     C1.Win.C1Command.VisualStyle.System, _
                     C1.Win.C1Command.VisualStyle.Office2007Black, _
                     C1.Win.C1Command.VisualStyle.Office2010Black, _
                     CType(11, C1.Win.C1Command.VisualStyle), _
                     CType(12, C1.Win.C1Command.VisualStyle), _
                     CType(13, C1.Win.C1Command.VisualStyle)
                    t.docGraphTiler.GraphTilerMainUC1.BarAndDockingController1.LookAndFeel.SkinMaskColor = Nothing

                Case Else
                    t.docGraphTiler.GraphTilerMainUC1.BarAndDockingController1.LookAndFeel.SkinMaskColor = ControlPaint.LightLight(FORMMenus.MDIBackColor)

            End Select


            ' Floating dock panels are shown only for the active tab, so panels from background
            ' tabs do not stay on screen.
            If doc.IsActive Then

                For Each dp As DockPanel In CType(doc.Control, GraphTilerUC).DockManager1.Panels
                    If dp.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float Then
                        dp.Visibility = DockVisibility.Visible
                    End If
                Next
            Else
                For Each dp As DockPanel In CType(doc.Control, GraphTilerUC).DockManager1.Panels
                    If dp.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float Then
                        dp.Visibility = DockVisibility.Hidden
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Activates the first tab, docked before floating, whose folder or graph name equals
    ''' CompareText, and stops there.
    ''' </summary>
    Public Sub ActiveTabSet(ByVal CompareText As String)

        Try
            For Each bd As BaseDocument In TabbedView1.Documents
                Dim d As Document
                d = bd

                If ActivateDoc(d, CompareText) Then Exit Sub

            Next

            For Each bd In TabbedView1.FloatDocuments
                Dim d As Document = bd
                If ActivateDoc(d, CompareText) Then Exit Sub
            Next
        Catch ex As Exception

        End Try
    End Sub


    Public Function ActivateDoc(ByVal doc As Document, _
                                ByVal comparetext As String) As Boolean
        Try
            ' A tab without a group matches only on its main graph name, and an empty CompareText
            ' never matches it. A grouped tab is checked by group name, then main graph name, then
            ' each member graph.
            If CType(doc.Control, GraphTilerUC).GraphGroup Is Nothing And comparetext <> "" Then
                If CType(doc.Control, GraphTilerUC).GraphTilerMainUC1.Graph.GraphGraphset.Name = comparetext Then
                    TabbedView1.Controller.Activate(doc)
                    Return True
                End If
            ElseIf CType(doc.Control, GraphTilerUC).GraphGroup IsNot Nothing Then
                If CType(doc.Control, GraphTilerUC).GraphGroup.Name = comparetext Then
                    TabbedView1.Controller.Activate(doc)
                    Return True
                End If
                If CType(doc.Control, GraphTilerUC).GraphTilerMainUC1.Graph.GraphGraphset.Name = comparetext Then
                    TabbedView1.Controller.Activate(doc)

                    ' On a main graph match, its panel is also made active so that graph is
                    ' brought forward within the folder tab.
                    CType(doc.Control, GraphTilerUC).GraphTilerMainUC1.DockManager1.ActivePanel = CType(doc.Control, GraphTilerUC).GraphTilerMainUC1.Graph.DocPanel
                    Return True
                End If
                For Each gf As GraphForm In CType(doc.Control, GraphTilerUC).Graphs.Values
                    If gf.GraphGraphset.Name = comparetext Then
                        TabbedView1.Controller.Activate(doc)
                        CType(doc.Control, GraphTilerUC).DockManager1.ActivePanel = gf.DocPanel
                        Return True
                    End If
                Next


            End If

        Catch ex As Exception
            ' Unlike the other lookups, an error here is reported in a message box before the
            ' function returns False.
            MsgBox(ex.ToString)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Only the main graph name is compared, not the folder or member names. If there is no active
    ''' docked document, the access throws and False is returned without checking the floating one.
    ''' </summary>
    Public Function TabCheckActive(ByVal GraphSetName As String) As Boolean
        Try
            Try
                If CType(TabbedView1.ActiveDocument.Control, GraphTilerUC).GraphTilerMainUC1.Graph.GraphGraphset.Name = GraphSetName Then Return True

                If CType(TabbedView1.ActiveDocument.Control, GraphTilerUC).GraphGroup Is Nothing Then

                Else

                End If
            Catch ex As Exception
                Return False
            End Try

            Try

                If CType(TabbedView1.ActiveFloatDocument.Control, GraphTilerUC).GraphTilerMainUC1.Graph.GraphGraphset.Name = GraphSetName Then
                    Return True
                End If

                If CType(TabbedView1.ActiveFloatDocument.Control, GraphTilerUC).GraphGroup Is Nothing Then

                Else
                End If
            Catch ex As Exception
                Return False
            End Try

        Catch ex As Exception
            Return False
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Reports whether any docked or floating tab has this main graph name. An error in the docked
    ''' loop returns False before the floating tabs are searched.
    ''' </summary>
    Public Function TabCheckExists(ByVal GraphSetName As String) As Boolean
        Try

            For Each doc As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document In TabbedView1.Documents

                If CType(doc.Control, GraphTilerUC).GraphTilerMainUC1.Graph.GraphGraphset.Name = GraphSetName Then Return True
                If CType(doc.Control, GraphTilerUC).GraphGroup Is Nothing Then

                Else

                End If

            Next
        Catch ex As Exception
            Return False
        End Try

        Try
            For Each doc As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document In TabbedView1.FloatDocuments
                If CType(doc.Control, GraphTilerUC).GraphTilerMainUC1.Graph.GraphGraphset.Name = GraphSetName Then
                    Return True
                End If
                If CType(doc.Control, GraphTilerUC).GraphGroup Is Nothing Then

                Else

                End If

            Next
        Catch ex As Exception
            Return False
        End Try

        Return False
    End Function
    Public Sub ClearGraphs(ByVal IgnorePrompt As Boolean)
        IgnoreClosePrompt = IgnorePrompt
        ' Opens a fresh empty tab without activating it and closes every other tab around it, with
        ' the close prompt suppressed by the flag set just above.
        FormGraphTabber.TabbedView1.Controller.CloseAllButThis(FormGraphTabber.AddNewGraph(Nothing, Nothing, False))
        FORMMDI.InitializeGraphForms()
        FORMGraphData.ReInit(True)
        FORMGraphFormatting.reInit()

        ' Reset so that later closes prompt again for unsaved changes.
        IgnoreClosePrompt = False
    End Sub
    Private Sub TabbedView1_Floating(sender As System.Object, e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.Floating

    End Sub

    ''' <summary>
    ''' For the active tab, floating panels follow show but an empty panel stays hidden. Every other
    ''' tab's floating panels are hidden.
    ''' </summary>
    Public Sub ShowFloatingWindows(ByVal show As Boolean)
        Try
            For Each doc As DevExpress.XtraBars.Docking2010.Views.Tabbed.Document In TabbedView1.Documents
                ' Each document has its own try block, so a failure on one tab does not stop the
                ' others.
                Try


                    If doc Is TabbedView1.ActiveDocument Then
                        For Each dp As DockPanel In CType(doc.Control, GraphTilerUC).DockManager1.Panels
                            If dp.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float Then

                                If dp.ControlContainer.Controls.Count = 0 Then
                                    dp.Visibility = DockVisibility.Hidden
                                Else
                                    dp.Visibility = IIf(show, DockVisibility.Visible, DockVisibility.Hidden)
                                End If
                            End If
                        Next


                    Else
                        For Each dp As DockPanel In CType(doc.Control, GraphTilerUC).DockManager1.Panels
                            If dp.Dock = DevExpress.XtraBars.Docking.DockingStyle.Float Then
                                dp.Visibility = DockVisibility.Hidden
                            End If
                        Next

                    End If
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TabbedView1_PopupMenuShowing(sender As System.Object, e As DevExpress.XtraBars.Docking2010.Views.PopupMenuShowingEventArgs) Handles TabbedView1.PopupMenuShowing
        Dim m As DXPopupMenu = e.Menu
        ' The view's default items are removed so only the items built below appear.
        CType(m, DXSubMenuItem).Items.Clear()
        CurrentDoc = e.GetDocument
        ' Opened from the "<Tab Actions>" button there is no clicked tab, so the active document
        ' is the target instead.
        If MenuButtonClicked = "ACTION" Then CurrentDoc = TabbedView1.ActiveDocument

        If MenuButtonClicked = "SELECTION" Then
            Dim d As BaseDocument
            Try


                For Each bd As BaseDocument In TabbedView1.Documents
                    Dim i As New DXMenuCheckItem
                    d = bd
                    Dim Tag As String = d.Tag.ToString
                    ' The entry for the tab holding the current graph is shown checked.
                    If FORMGraph.docGraphTiler Is d.Control Then i.Checked = True
                    ' The caption is the first line of the Tag with the prefix removed. For
                    ' example, "Graph List Item: Sales" followed by a line break and more text
                    ' becomes "Sales".
                    If Tag.Contains(vbCrLf) Then Tag = Tag.Substring(0, Tag.IndexOf(vbCrLf)).Replace("Graph List Item:", "").Trim
                    AddHandler CType(i, DXMenuItem).Click, AddressOf menuDocClick
                    CType(i, DXMenuItem).Caption = Tag
                    CType(i, DXMenuItem).Tag = d
                    CType(m, DXSubMenuItem).Items.Add(i)

                Next
                For Each bd In TabbedView1.FloatDocuments
                    Dim i As New DXMenuCheckItem
                    d = bd
                    Dim Tag As String = d.Tag.ToString
                    If FORMGraph.docGraphTiler Is d.Control Then i.Checked = True
                    If Tag.Contains(vbCrLf) Then Tag = Tag.Substring(0, Tag.IndexOf(vbCrLf)).Replace("Graph List Item:", "").Trim
                    AddHandler CType(i, DXMenuItem).Click, AddressOf menuDocClick
                    CType(i, DXMenuItem).Caption = Tag
                    CType(i, DXMenuItem).Tag = d
                    CType(m, DXSubMenuItem).Items.Add(i)


                Next
            Catch ex As Exception
            End Try


        ElseIf CurrentDoc Is Nothing Then
            e.Cancel = True
        Else

            Dim closeitem As New DXMenuItem("Close Active Tab", AddressOf CloseThis)
            Dim closeAllitem As New DXMenuItem("Close All Tabs", AddressOf CloseAll)
            Dim closeallbutitem As New DXMenuItem("Close All But The Active Tab", AddressOf CloseAllButThis)
            Dim vtab As New DXMenuItem("Two Vertical Tab Groups", AddressOf Vert)
            vtab.Image = My.Resources.aft16_Window_Tile_Vertical
            vtab.BeginGroup = True
            Dim htab As New DXMenuItem("Two Horizontal Tab Groups", AddressOf Horz)
            htab.Image = My.Resources.aft16_Window_Tile_Horizontal

            Dim rslayout As New DXMenuItem("Reset to Single Tab Group", AddressOf Reset)
            rslayout.Image = My.Resources.aft16_Window

            ' The split layouts are disabled when there are fewer than two docked and floating
            ' tabs combined.
            If TabbedView1.Documents.Count + TabbedView1.FloatDocuments.Count < 2 Then
                vtab.Enabled = False
                htab.Enabled = False
            End If
            CType(m, DXSubMenuItem).Items.Add(closeitem)
            CType(m, DXSubMenuItem).Items.Add(closeAllitem)
            CType(m, DXSubMenuItem).Items.Add(closeallbutitem)
            CType(m, DXSubMenuItem).Items.Add(vtab)
            CType(m, DXSubMenuItem).Items.Add(htab)
            CType(m, DXSubMenuItem).Items.Add(rslayout)
            ' Layout keep and reset items are offered only for tabs whose Tag starts with "Graph
            ' Folder".
            If CurrentDoc.Tag.ToString.Trim.StartsWith("Graph Folder") Then
                Dim keep As New DXMenuItem("Keep Group Layout", AddressOf SaveLayout)

                Dim reset As New DXMenuItem("Reset Group Layout", AddressOf ResetLayout)
                keep.BeginGroup = True
                CType(m, DXSubMenuItem).Items.Add(keep)
                CType(m, DXSubMenuItem).Items.Add(reset)
            End If

            'Add New Tabs options as Options

            Dim dtop As New DXMenuItem("Tabs on Top", AddressOf LocationTop)
            Dim dbottom As New DXMenuItem("Tabs on Bottom", AddressOf LocationBottom)
            Dim dleft As New DXMenuItem("Tabs on Left", AddressOf LocationLeft)
            Dim dright As New DXMenuItem("Tabs on Right", AddressOf LocationRight)
            dtop.BeginGroup = True
            ' Marks the current header position with a check image.
            Select Case TabbedView1.DocumentGroupProperties.HeaderLocation
                Case TabHeaderLocation.Bottom
                    dbottom.Image = My.Resources.aft16_check

                Case TabHeaderLocation.Left
                    dleft.Image = My.Resources.aft16_check
                Case TabHeaderLocation.Right
                    dright.Image = My.Resources.aft16_check
                Case TabHeaderLocation.Top
                    dtop.Image = My.Resources.aft16_check

            End Select

            CType(m, DXSubMenuItem).Items.Add(dtop)
            CType(m, DXSubMenuItem).Items.Add(dbottom)
            CType(m, DXSubMenuItem).Items.Add(dleft)
            CType(m, DXSubMenuItem).Items.Add(dright)

        End If
        ' Cleared so a later plain right-click builds the tab menu rather than repeating a header
        ' button's menu.
        MenuButtonClicked = ""

    End Sub

    Public Sub menuDocClick(ByVal o As Object, ByVal e As System.EventArgs)
        Try
            Dim i = CType(o, DXMenuCheckItem)

            ' Each item's Tag holds the document it stands for, stored when the selection menu was
            ' built.
            TabbedView1.Controller.Activate(CType(i, DXMenuItem).Tag)


        Catch ex As Exception

        End Try
    End Sub
    Public Sub ChangeColorSave()
        GraphHighlightcolor = GetColor(GraphHighlightcolor)
    End Sub
    Public Sub ChangeColorEdit()
        GraphHighlightcolorEdit = GetColor(GraphHighlightcolorEdit)
    End Sub
    Public Sub ChangeColorNew()
        GraphHighlightcolorEditNew = GetColor(GraphHighlightcolorEditNew)
    End Sub

    ''' <summary>
    ''' Returns the picked colour, or the given colour unchanged if the dialog is cancelled.
    ''' </summary>
    Public Function GetColor(ByVal clr As Color) As Color
        Dim colorPicker As New ColorDialog
        colorPicker.Color = clr
        If colorPicker.ShowDialog = Windows.Forms.DialogResult.OK Then
            Return colorPicker.Color
        End If
        Return clr

    End Function

    Public Function GetColoredBitmap(ByVal clr As Color) As Bitmap
        ' Fills a 16 by 16 bitmap pixel by pixel with one solid colour.
        Dim b As New Bitmap(16, 16)

        For i As Integer = 0 To 15
            For j As Integer = 0 To 15
                b.SetPixel(i, j, clr)
            Next
        Next
        Return b
    End Function
    Public Sub LocationTop()

        TabbedView1.DocumentGroupProperties.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Top

    End Sub
    Public Sub LocationBottom()

        TabbedView1.DocumentGroupProperties.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom

    End Sub
    Public Sub LocationLeft()

        TabbedView1.DocumentGroupProperties.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Left


    End Sub

    Public Sub LocationRight()
        TabbedView1.DocumentGroupProperties.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Right


    End Sub

    Public Sub HOrient()
        ' Switches between horizontal and vertical headers; any other value is left as it is.
        Select Case TabbedView1.DocumentGroupProperties.HeaderOrientation
            Case DevExpress.XtraTab.TabOrientation.Horizontal
                TabbedView1.DocumentGroupProperties.HeaderOrientation = DevExpress.XtraTab.TabOrientation.Vertical
            Case DevExpress.XtraTab.TabOrientation.Vertical
                TabbedView1.DocumentGroupProperties.HeaderOrientation = DevExpress.XtraTab.TabOrientation.Horizontal

        End Select
    End Sub

    Public Sub ResetLayout()
        Try
            ' These layout actions use CurrentDoc from the last context menu. Any error, such as
            ' no target or no group, is ignored.
            CType(CurrentDoc.Control, GraphTilerUC).ResetGraphs()
        Catch ex As Exception

        End Try
    End Sub

    Public Sub SaveLayout()
        Try
            FORMMDI.GraphList.SaveLayout(CType(CurrentDoc.Control, GraphTilerUC).GraphGroup, CType(CurrentDoc.Control, GraphTilerUC).GetLayout())
        Catch ex As Exception

        End Try

    End Sub
    Public Sub LoadLayout()
        Try
            Dim t As GraphTilerUC = CType(CurrentDoc.Control, GraphTilerUC)
            t.setLayout(t.GraphGroup.Layout)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' One-shot flag: the next close skips the change check and the prompt, and clears the flag
    ''' when it is used.
    ''' </summary>
    Friend Property CloseOverride As Boolean
    Private Sub TabbedView1_DocumentClosing(sender As System.Object, e As DevExpress.XtraBars.Docking2010.Views.DocumentCancelEventArgs) Handles TabbedView1.DocumentClosing


        Dim x = CType(e.Document.Control, GraphTilerUC)
        Dim ChangedCheck As Boolean = False
        If CloseOverride Then
            CloseOverride = False
            GoTo closing
        End If
        ' Changes are checked only for tabs whose main graph is a key in GraphTabInfos, and only
        ' for named graphs with a changed format. The main graph is checked first, then each
        ' member.
        If GraphTabInfos.ContainsKey(x.GraphTilerMainUC1.Graph.GraphGraphset.Name) Then

            'Check if parent is from folder and if so don't check the time stamp
            If GraphTabInfos.Item(x.GraphTilerMainUC1.Graph.GraphGraphset.Name).stackedFromFolder Then
            ElseIf Not x.GraphTilerMainUC1.Graph.GraphGraphset.Name = "" And x.GraphTilerMainUC1.Graph.GraphGraphset.ChangedFormat Then
                ChangedCheck = True
            Else
                For Each g As GraphForm In x.Graphs.Values
                    If Not g.GraphGraphset.Name = "" And g.GraphGraphset.ChangedFormat Then
                        ChangedCheck = True
                        Exit For
                    End If
                Next
            End If

        End If
        If IgnoreClosePrompt Then GoTo closing
        If ChangedCheck Then
            If MsgBox("Closing the graph will discard your changes.  Do you want to proceed?", MsgBoxStyle.OkCancel, "Closing Graph with unsaved changes") = MsgBoxResult.Ok Then
            Else
                e.Cancel = True
                ' Cancelling the prompt also sets the solver error to CANCEL_SOLVER, so callers in
                ' progress can tell the user stopped the close.
                SolverError = SolverErrorEnum.CANCEL_SOLVER
                GoTo notclosing
            End If
        End If

closing:
        ' The main graph is detached from the tiler and marked free, so GetGraph can hand it to a
        ' new tab.
        Dim ParentGraph As GraphForm = x.GraphTilerMainUC1.Graph
        x.GraphTilerMainUC1.Controls.Remove(ParentGraph)
        GraphsAll(ParentGraph) = False
notclosing:

    End Sub

    Private Sub TabbedView1_DocumentClosed(sender As System.Object, e As DevExpress.XtraBars.Docking2010.Views.DocumentEventArgs) Handles TabbedView1.DocumentClosed
        Try


            ' If the last tab has closed, a fresh empty one is opened so the view always keeps a
            ' graph.
            If TabbedView1.Documents.Count = 0 And TabbedView1.FloatDocuments.Count = 0 Then
                FormGraphTabber.TabbedView1.Controller.CloseAllButThis(FormGraphTabber.AddNewGraph(Nothing, Nothing, False))

            End If

            If TabbedView1.Documents.Count = 1 And TabbedView1.FloatDocuments.Count > 0 Then
                ' With one docked tab and some floating ones, the first floating tab's graph is
                ' made current. Its tiler is expected to hold the graph two control levels down.
                Dim x As GraphForm = CType(TabbedView1.FloatDocuments.Item(0).Control.Controls(0).Controls(0), GraphForm)
                SetGraphForm(x)
            End If
            SetTabStyles()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ToolTipController1_BeforeShow(sender As System.Object, e As DevExpress.Utils.ToolTipControllerShowEventArgs) Handles ToolTipController1.BeforeShow

    End Sub


    Private Sub rbNewTab_Click(sender As System.Object, e As System.EventArgs)
        Dim doc As BaseDocument = AddNewGraph(Nothing, Nothing, True)
    End Sub

    ''' <summary>
    ''' Close all tabs except the active graph
    ''' </summary>
    Private Sub CloseAllButThis(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' This and the close, float and split actions below act on the current graph's tab
            ' (docTabMain), not on CurrentDoc.
            FormGraphTabber.TabbedView1.Controller.CloseAllButThis(FORMGraph.docTabMain)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Closes active tab
    ''' </summary>
    Private Sub CloseThis(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            FormGraphTabber.TabbedView1.Controller.Close(FORMGraph.docTabMain)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Close all tabs
    ''' </summary>
    Private Sub CloseAll(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            FormGraphTabber.TabbedView1.Controller.CloseAll()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Vert(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The layout is reset to a single group before the current tab is split into a new
            ' group, so repeated use gives two groups, not more.
            FormGraphTabber.TabbedView1.Controller.ResetLayout()
            FormGraphTabber.TabbedView1.Controller.CreateNewDocumentGroup(CType(FORMGraph.docTabMain, Tabbed.Document), System.Windows.Forms.Orientation.Vertical)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Float(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            FormGraphTabber.TabbedView1.Controller.Float(FORMGraph.docTabMain)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Reset(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            FormGraphTabber.TabbedView1.Controller.ResetLayout()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Horz(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            FormGraphTabber.TabbedView1.Controller.ResetLayout()
            FormGraphTabber.TabbedView1.Controller.CreateNewDocumentGroup(CType(FORMGraph.docTabMain, Tabbed.Document), System.Windows.Forms.Orientation.Horizontal)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BTN_AlertText_Click(sender As System.Object, e As System.EventArgs) Handles BTN_AlertText.Click
        FORMMDI.BTN_AlertText_Click(sender, e)
    End Sub
End Class
