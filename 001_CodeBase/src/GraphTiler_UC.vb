' Arranges several Graph_UC controls inside one user control and drives their shared animation
' toolbar. The first graph loaded becomes the main graph inside GraphTilerMainUC1. Later graphs
' are either stacked inside the main graph's pnlMultiGraph or placed in new DevExpress dock
' panels. Graphs are tracked in the Graphs hashtable under "DockPanelN" keys, and each dock
' panel's TabText holds the same key, so ResetGraphs and setLayout can put graphs back into their
' panels after a rebuild or layout restore. LoadGraphs must run after the graphs are placed: it
' builds the animation and time lists, picks ControllerGraph, and from then on the toolbar
' handlers read from and write to that controller.
Imports DevExpress.XtraTab
Imports DevExpress.XtraBars.Docking2010.Views.Tabbed
Imports DevExpress.XtraBars.Docking2010
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraBars.Docking2010.Views.WindowsUI
Imports DevExpress.XtraEditors

Friend Class GraphTiler_UC
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Held for callers; nothing in this class reads or writes it.
    ''' </summary>
    Friend Property GraphGroup As CGraphGroup
    ''' <summary>
    ''' Dock panels created by LoadGraph or ResetGraphs, in creation order; the placement rules
    ''' index into this list by position.
    ''' </summary>
    Private panels As New List(Of DockPanel)
    ''' <summary>
    ''' Keyed by "DockPanel" &amp; count at insert time, for example "DockPanel0", "DockPanel1". The
    ''' main graph loaded first is not added here.
    ''' </summary>
    Friend Property Graphs As New Hashtable
    ''' <summary>
    ''' Integer-keyed list of graphs. LoadGraphs refills it from each graph's GetGraphs, so it can
    ''' include child graphs that are not in Graphs.
    ''' </summary>
    Friend Property GraphsAndChildren As New Hashtable
    Friend Event ActiveGraphChanged(ByVal gf As Graph_UC)
    Friend Property ShowHeader As Boolean
    ''' <summary>
    ''' Set by the Docking event so that the click which ends a drag does not toggle a graph's
    ''' toolbar; PanelMouseClick resets it after skipping one click.
    ''' </summary>
    Dim SuppressMouseClick As Boolean

#Region "Loading"
    ''' <summary>
    ''' With no ActiveGraph yet, gr becomes the main graph and both hashtables are emptied.
    ''' Otherwise it is stacked inside the main graph or given its own dock panel. In every path gr
    ''' ends as ActiveGraph with DocPanel set.
    ''' </summary>
    Friend Sub LoadGraph(ByVal gr As Graph_UC, ByVal Stack As Boolean)
         Dim newPanel As DockPanel
        If ActiveGraph Is Nothing Then 'loads first graph
            GraphTilerMainUC1.Graph = gr
            GraphTilerMainUC1.AddMainGraph()
            GraphTilerMainUC1.SetGraphLocation(True)
            newPanel = GraphTilerMainUC1.DockPanel1
            gr.Dock = DockStyle.Fill
            ' Both tables start empty for a new main graph, so the next key handed out is
            ' "DockPanel0".
            Graphs.Clear()
            GraphsAndChildren.Clear()
        Else
            If Stack = True Then
                gr.Dock = DockStyle.Top
                gr.docGraphTiler = Me
                gr.DocPanel = GraphTilerMainUC1.DockPanel1
                newPanel = GraphTilerMainUC1.DockPanel1
                GraphTilerMainUC1.Graph.pnlMultiGraph.Controls.Add(gr)
                ' SendToBack with DockStyle.Top puts the newest stacked graph below the earlier
                ' ones.
                gr.SendToBack()
                ' The key is built from Graphs.Count before the Add, so the Tag and the hashtable
                ' key match. Hashtable.Add throws if the key already exists.
                gr.Tag = "DockPanel" & Graphs.Count
                Graphs.Add("DockPanel" & Graphs.Count, gr)
                GraphsAndChildren.Add(GraphsAndChildren.Count, gr)
            Else
                'add new dock panel or set as child of panel
                Select Case panels.Count
                    ' Placement by panel count: the first extra panel takes the right half (Width
                    ' 800 gives 400), the second splits that first panel, the third takes the
                    ' bottom half, and any later one splits the second-to-last panel.
                    Case 0
                        newPanel = DockManager1.AddPanel(DockingStyle.Right)
                        newPanel.Width = Me.Width \ 2
                    Case 1
                        newPanel = (DockManager1.Panels.Item(0)).AddPanel()
                    Case 2
                        newPanel = DockManager1.AddPanel(DockingStyle.Bottom)
                        newPanel.Height = Me.Height \ 2
                    Case Else
                        Dim maxWidth As DockPanel = Nothing
                        For Each p As DockPanel In panels
                            If maxWidth Is Nothing Then
                                maxWidth = p
                            Else
                                If p.Width > maxWidth.Width Then
                                    maxWidth = p
                                End If
                            End If
                        Next p
                        ' With 4 panels this picks panels(2), the bottom panel, and docks the new
                        ' one to its right.
                        newPanel = panels(panels.Count - 2).AddPanel()
                        newPanel.Dock = DockingStyle.Right
                End Select
                newPanel.Text = ""
                newPanel.TabText = ""
                ' TabText must equal the Graphs key, because setLayout matches restored panels to
                ' graphs by TabText.
                newPanel.TabText = "DockPanel" & Graphs.Count
                AddHandler newPanel.MouseClick, AddressOf PanelMouseClick
                gr.Tag = "DockPanel" & Graphs.Count
                newPanel.FloatSize = New Size(400, 300)

                panels.Add(newPanel)
                Dim wb As New WindowsUIButton
                wb.Image = My.Resources.ArrowDown

                newPanel.BackColor = Color.White
                newPanel.ControlContainer.Controls.Add(gr)
                Graphs.Add("DockPanel" & Graphs.Count, gr) 'Add to hashtable for easy tracking of graphs
                GraphsAndChildren.Add(GraphsAndChildren.Count, gr)
                newPanel.Options.ShowAutoHideButton = False
                newPanel.Options.ShowCloseButton = False
                newPanel.Options.ShowMaximizeButton = False
                GraphTilerMainUC1.SetGraphLocation(False)
                gr.Dock = DockStyle.Fill 'Dock the user control to panel
                AddHandler newPanel.Resize, AddressOf ResizeDockPanel

            End If


        End If
        ' Repaints the main graph after every load, and any exception from the repaint is
        ' discarded.
        If DockManager1.Panels.Count > 0 Then 'tries to repaint the form to get rid of the white background.  There is not an error, but if the graph area is resized a white box appears in place of the noraml background
            Try
                GraphTilerMainUC1.Graph.GraphPropertiesChanged(GraphTilerMainUC1.Graph.GraphGraphset)
            Catch ex As Exception

            End Try
        End If
        ActiveGraph = gr
        Graph.SetGraphForm(gr)
        gr.DocPanel = newPanel
    End Sub
    ''' <summary>
    ''' When a panel holding stacked graphs (more than one control in pnlMultiGraph) is resized, the
    ''' stack is re-laid out through that graph's own tiler.
    ''' </summary>
    Private Sub ResizeDockPanel(ByVal sender As Object, ByVal e As EventArgs)
        Dim s As DockPanel = sender
        If s.ControlContainer.Controls(0) Is Nothing Then Exit Sub
        If TypeOf s.ControlContainer.Controls(0) Is Graph_UC Then

            Dim g As Graph_UC = CType(s.ControlContainer.Controls(0), Graph_UC)

            If g.pnlMultiGraph.Controls.Count > 1 Then g.docGraphTiler.GraphTilerMainUC1.FormatStackedGraphs(g)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every dock panel from the Graphs table using the same placement rules as LoadGraph.
    ''' Hashtable enumeration order is not insertion order, so panel positions can differ from the
    ''' original layout. The last graph placed becomes ActiveGraph.
    ''' </summary>
    Friend Sub ResetGraphs()
        For Each gr As Graph_UC In Graphs.Values
            ' Detaches each graph from its old panel before DockManager1.Clear disposes the
            ' panels.
            gr.Parent = Nothing
        Next

        ' BeginUpdate and EndUpdate bracket the rebuild so the dock layout is applied once instead
        ' of after every panel.
        DockManager1.BeginUpdate()
        DockManager1.Clear()
        panels.Clear()
        Dim newPanel As DockPanel
        Dim g As Graph_UC
        Dim iCount As Integer
        For Each g In Graphs.Values
            Select Case iCount
                Case 0
                    newPanel = DockManager1.AddPanel(DockingStyle.Right)
                    newPanel.Width = Me.Width \ 2
                Case 1
                    newPanel = (DockManager1.Panels.Item(0)).AddPanel()
                Case 2
                    newPanel = DockManager1.AddPanel(DockingStyle.Bottom)
                    newPanel.Height = Me.Height \ 2
                Case Else
                    Dim maxWidth As DockPanel = Nothing
                    For Each p As DockPanel In panels
                        If maxWidth Is Nothing Then
                            maxWidth = p
                        Else
                            If p.Width > maxWidth.Width Then
                                maxWidth = p
                            End If
                        End If
                    Next p
                    newPanel = panels(panels.Count - 2).AddPanel()
                    newPanel.Dock = DockingStyle.Right
            End Select
            newPanel.Text = ""
            newPanel.TabText = ""
            ' The old Tag ("DockPanelN") is reused as TabText, which keeps the link between panel
            ' and hashtable key for setLayout.
            newPanel.TabText = CStr(g.Tag)
            newPanel.FloatSize = New Size(400, 300)
            panels.Add(newPanel) 'Add to panel list for easy tracking of panels
            newPanel.ControlContainer.Controls.Add(g)
            g.DocPanel = newPanel
            AddHandler newPanel.MouseClick, AddressOf PanelMouseClick


            newPanel.Options.ShowAutoHideButton = False
            newPanel.Options.ShowCloseButton = False
            newPanel.Options.ShowMaximizeButton = False
            newPanel.BackColor = Color.White
            If DockManager1.Panels.Count > 0 Then 'tries to repaint the form to get rid of the white background.  There is not an error, but if the graph area is resized a white box appears in place of the noraml background
                GraphTilerMainUC1.Graph.GraphPropertiesChanged(GraphTilerMainUC1.Graph.GraphGraphset)
            End If
            ActiveGraph = g
            Graph.SetGraphForm(g)
            g.Dock = DockStyle.Fill
            iCount += 1
            GraphTilerMainUC1.SetGraphLocation(False)
        Next
        DockManager1.EndUpdate()
        ' g still refers to the last graph from the loop and is Nothing only when Graphs was
        ' empty.
        If g IsNot Nothing Then GlobalDeclarations.FormGraphTabber.TabbedView1.ActivateDocument(g.docGraphTiler)
    End Sub

    ''' <summary>
    ''' Toggles the toolbar of the graph in the clicked panel. The graph is looked for as the
    ''' panel's first control or one level deeper.
    ''' </summary>
    Private Sub PanelMouseClick(ByVal sender As Object, ByVal e As MouseEventArgs)
        If SuppressMouseClick = True Then
            SuppressMouseClick = False
            Exit Sub
        End If

        Dim g As Graph_UC
        If CType(sender, DockPanel).ControlContainer.Controls.Count = 0 Then Exit Sub
        If TypeOf CType(sender, DockPanel).ControlContainer.Controls(0) Is Graph_UC Then
            g = CType(CType(sender, DockPanel).ControlContainer.Controls(0), Graph_UC)
        ElseIf TypeOf CType(sender, DockPanel).ControlContainer.Controls(0).Controls(0) Is Graph_UC Then
            g = CType(CType(sender, DockPanel).ControlContainer.Controls(0).Controls(0), Graph_UC)

        End If
        ' A graph hosted in a GraphTilerGroup_UC while Graphs is empty always shows its toolbar
        ' instead of toggling it.
        If TypeOf g.Parent Is GraphTilerGroup_UC And Graphs.Count = 0 Then
            g.ShowToolbar(True)
        Else
            g.ShowToolbar(Not g.tsb_Graph_Results.Visible)
        End If
    End Sub
#End Region

#Region "Graph Selection"
    Friend Property ActiveGraph() As Graph_UC
    Dim ImageCollection1 As New DevExpress.Utils.ImageCollection
    ''' <summary>
    ''' Runs on every layout pass and gives both dock managers the same controller; failures are
    ''' ignored.
    ''' </summary>
    Private Sub GraphTilerUC_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        Try
            DockManager1.Controller = GraphTilerMainUC1.BarAndDockingController1
            GraphTilerMainUC1.DockManager1.Controller = GraphTilerMainUC1.BarAndDockingController1
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Assumes the active panel's first control is a Graph_UC; a failed cast is caught, which skips
    ''' the event and Setcolors.
    ''' </summary>
    Private Sub DockManager1_ActivePanelChanged(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.ActivePanelChangedEventArgs) Handles DockManager1.ActivePanelChanged
        Try


            If e.Panel IsNot Nothing Then

                If e.Panel.ControlContainer.Controls.Count > 0 Then

                    ActiveGraph = CType(e.Panel.ControlContainer.Controls(0), Graph_UC)
                    RaiseEvent ActiveGraphChanged(ActiveGraph)
                End If
            End If
            Setcolors()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Tags a panel "Active" when the graphset name of its first graph equals the text of the node
    ''' selected in the main graph list. Only containers with more than one control are checked, and
    ''' any exception clears the tag.
    ''' </summary>
    Sub Setcolors()
        For Each dps As DockPanel In DockManager1.Panels
            Try
                If dps.ControlContainer Is Nothing Then Continue For
                If dps.ControlContainer.Controls.Count > 1 Then
                    If CType(dps.ControlContainer.Controls(0), Graph_UC).GraphGraphset.Name = FORMMDI.GraphList.lst_Current.SelectedNode.Text Then
                        dps.Tag = "Active"
                    Else
                        dps.Tag = ""
                    End If
                End If
            Catch ex As Exception
                dps.Tag = ""
            End Try

        Next
    End Sub
    Private Sub GraphTilerUC_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        AddHandler GraphTilerMainUC1.GraphActive, AddressOf MainGraphActive
        ' DockPanel1 belongs to the main graph and is not created by LoadGraph, so its click
        ' handler is attached here.
        AddHandler GraphTilerMainUC1.DockPanel1.MouseClick, AddressOf PanelMouseClick
        ImageCollection1.Images.Add(My.Resources.aft16_animationPlay)
        ImageCollection1.Images.Add(My.Resources.aft16_animationRecord)
        ImageCollection1.Images.Add(My.Resources.aft16_animationStop)
        ImageCollection1.Images.Add(My.Resources.aft16_animationPause)
        BarManager1.Images = ImageCollection1
    End Sub
#End Region

    Friend Sub MainGraphActive(ByVal gf As Graph_UC)
        ActiveGraph = gf
        RaiseEvent ActiveGraphChanged(gf)
    End Sub
    ''' <summary>
    ''' Serialises the dock layout to text; setLayout reverses this by encoding the string as UTF-8
    ''' and restoring from the stream.
    ''' </summary>
    Public Function GetLayout() As String
        Dim strm As New System.IO.MemoryStream
        DockManager1.SaveLayoutToStream(strm)
        strm.Seek(0, System.IO.SeekOrigin.Begin)
        Dim reader As New System.IO.StreamReader(strm)
        Return reader.ReadToEnd
    End Function

#Region "Loading future"

    Public Sub setLayout(ByVal layout As String)
        ' An empty layout string leaves the current layout unchanged.
        If layout = "" Then Exit Sub
        Dim strm As New System.IO.MemoryStream
        Dim utf8 As System.Text.UTF8Encoding = New System.Text.UTF8Encoding
        Dim strByte As Byte() = utf8.GetBytes(layout)
        strm.Write(strByte, 0, strByte.Length)
        strm.Seek(0, System.IO.SeekOrigin.Begin)
        DockManager1.RestoreLayoutFromStream(strm)
        DockManager1.Controller = GraphTilerMainUC1.BarAndDockingController1
        strm.Close()
        strm = Nothing

        'Adds graphs to panels
        Dim ht As New Hashtable
        For Each d As DockPanel In DockManager1.Panels
            ' Only panels whose restored TabText is a key in Graphs get a graph back. A panel with
            ' no match stays empty.
            If Graphs.ContainsKey(d.TabText) Then
                d.ControlContainer.Controls.Add(Graphs(d.TabText))
                ht.Add(d.TabText, Graphs(d.TabText))
                CType(Graphs(d.TabText), Graph_UC).DocPanel = d 'gives the graph a reference to the DockPanel that it is in
                ' Removing first makes sure the handler is attached only once, even if the panel
                ' already had it.
                RemoveHandler d.MouseClick, AddressOf PanelMouseClick
                AddHandler d.MouseClick, AddressOf PanelMouseClick
                d.BackColor = Color.White
            End If

        Next

        GraphTilerMainUC1.SetGraphLocation(False)
    End Sub

    ''' <summary>
    ''' Clears the main graph and every graph in Graphs and sets each one's animation mode to
    ''' terminate.
    ''' </summary>
    Friend Sub ClearGraphs()
        GraphTilerMainUC1.Graph.clear(False)
        GraphTilerMainUC1.Graph.GraphExists = False
        GraphTilerMainUC1.Graph.AnimationMode = AnimationModeEnum.AnimationModeTerminate
        For Each g As Graph_UC In Graphs.Values
            g.clear(False)
            g.GraphExists = False
            g.AnimationMode = AnimationModeEnum.AnimationModeTerminate
        Next
    End Sub

    ''' <summary>
    ''' Hides the toolbar of every tracked graph except ActiveGraph and repaints them, along with
    ''' the formatting screen's current tab.
    ''' </summary>
    Friend Sub DeactivateGraphs()
        GraphTilerMainUC1.Graph.pnlMultiGraph.Invalidate()
        For Each g As Graph_UC In Graphs.Values
            If ActiveGraph Is g Then Continue For
            g.ShowToolbar(False)
            g.pnlMultiGraph.Invalidate()
        Next
        FORMGraphFormatting.TAB_Specs.SelectedTabPage.Invalidate()
         'NOTE:When the selected graph is active, the fields in the graph formatting screen are updated for the selected graph
    End Sub
#End Region
#Region "Docking related"
    ''' <summary>
    ''' Any dock operation suppresses the next panel click. Fill docking is cancelled, so panels
    ''' cannot be docked into one another as tabs.
    ''' </summary>
    Private Sub DockManager1_Docking(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.DockingEventArgs) Handles DockManager1.Docking
        SuppressMouseClick = True
        If e.Dock = DockingStyle.Fill Then
            CType(e, DockPanelCancelEventArgs).Cancel = True
        End If
        e.Panel.Options.AllowDockAsTabbedDocument = False
        e.Panel.Options.AllowDockBottom = True
        e.Panel.Options.AllowDockFill = True
        e.Panel.Options.AllowDockLeft = True
        e.Panel.Options.AllowDockRight = True
        e.Panel.Options.AllowDockTop = True
        e.Panel.Options.AllowFloating = True
    End Sub
    Private Sub DockManager1_ShowingDockGuides(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.ShowingDockGuidesEventArgs) Handles DockManager1.ShowingDockGuides
        If e.TargetPanel Is Nothing Then Exit Sub
        ' Also hides the fill option on the dock guide of the target panel.
        e.TargetPanel.Options.AllowDockFill = False
    End Sub
#End Region

#Region "Animation Control"
    Friend Property ControllerGraph As Graph_UC 'Holds the animation controls for a group of animations
    ''' <summary>
    ''' Reports AnimationModeNotUsed when LoadGraphs found no animated graph.
    ''' </summary>
    Friend ReadOnly Property ControllerGraphAnimationMode As AnimationModeEnum
        Get

            If ControllerGraph Is Nothing Then
                Return AnimationModeEnum.AnimationModeNotUsed
            Else
                Return ControllerGraph.AnimationMode
            End If
        End Get
    End Property
    'Continuous animations (outfile and solver) and time-based plots use the animation toolbar.
    Dim gListAnimate As New Hashtable 'List of graphs with continuous animations
    Dim gListTime As New Hashtable 'List of graphs that are tied to a time step but have not animation
    Dim SolverUsed As Boolean             'Used to diable the animation toolbar if needed
    ''' <summary>
    ''' Rebuilds the animation and time lists from the main graph and every docked graph, then picks
    ''' ControllerGraph and sets up the animation toolbar. It must be called again after graphs are
    ''' added or moved.
    ''' </summary>
    Public Sub LoadGraphs()
        gListAnimate.Clear()
        gListTime.Clear()
        GraphsAndChildren.Clear()

        SolverUsed = False
        Dim counterAnimate As Integer = 0 'Counts the animated graphs
        Dim counterTime As Integer = 1 'Counts the time graphs
        ' The main graph, if animated, always gets key 0 in gListAnimate. Other animated graphs
        ' are keyed from 1 by j, so keys never collide.
        If GraphTilerMainUC1.Graph.AnimationType = paramValEnum.paramValAnimateOutfile Or GraphTilerMainUC1.Graph.AnimationType = paramValEnum.paramValAnimateSolver Then
            gListAnimate.Add(0, GraphTilerMainUC1.Graph)
            If GraphTilerMainUC1.Graph.AnimationType = paramValEnum.paramValAnimateSolver Then SolverUsed = True
        Else
            If GraphTilerMainUC1.Graph.GraphGraphset.GraphType = GraphData_Form.formusageEnum.formusageTransientWHForceData Or _
                GraphTilerMainUC1.Graph.GraphGraphset.GraphType = GraphData_Form.formusageEnum.formusageTransientWHJctData Or _
                    GraphTilerMainUC1.Graph.GraphGraphset.GraphType = GraphData_Form.formusageEnum.formusageTransientWHPipeData Or _
                 GraphTilerMainUC1.Graph.GraphGraphset.GraphType = GraphData_Form.formusageEnum.formusageTransientXTSData Then
                ' A time-based main graph takes key 1, and counterTime continues from 2 for the
                ' others.
                gListTime.Add(counterTime, GraphTilerMainUC1.Graph)
                counterTime += 1
            End If

        End If
        For Each g As Graph_UC In GraphTilerMainUC1.Graph.GetGraphs
            GraphsAndChildren.Add(counterAnimate, g)
            counterAnimate += 1
        Next

        'Add graphs from panels to list
        For Each dp As DockPanel In DockManager1.Panels
            Dim g As Graph_UC = Nothing
            ' The graph may sit two or three container levels below the dock panel, depending on
            ' how the panel was split.
            If TypeOf dp.Controls(0).Controls(0).Controls(0) Is Graph_UC Then
                g = dp.Controls(0).Controls(0).Controls(0)
            ElseIf TypeOf dp.Controls(0).Controls(0) Is Graph_UC Then
                g = dp.Controls(0).Controls(0)
            End If

            If g IsNot Nothing Then
                For Each g2 As Graph_UC In g.GetGraphs
                    GraphsAndChildren.Add(counterAnimate, g2)
                    counterAnimate += 1
                Next
            End If
        Next

        'Add graphs to animation and time lists if applicable
        Dim j As Integer = 1
        ' Each graph is sorted into at most one list: animated (outfile or solver) graphs go to
        ' gListAnimate, and graphs of the four transient/XTS types go to gListTime.
        For Each g As Graph_UC In GraphsAndChildren.Values
            g.ShowTime = False
            g.SetTimeLabel()
            If g.AnimationType = paramValEnum.paramValAnimateOutfile Or g.AnimationType = paramValEnum.paramValAnimateSolver Then
                gListAnimate.Add(j, g)
                j += 1
                If g.AnimationType = paramValEnum.paramValAnimateSolver Then SolverUsed = True
            Else
                If g.GraphGraphset.GraphType = GraphData_Form.formusageEnum.formusageTransientWHForceData Or _
                g.GraphGraphset.GraphType = GraphData_Form.formusageEnum.formusageTransientWHJctData Or _
                    g.GraphGraphset.GraphType = GraphData_Form.formusageEnum.formusageTransientWHPipeData Or _
                 g.GraphGraphset.GraphType = GraphData_Form.formusageEnum.formusageTransientXTSData Then
                    gListTime.Add(counterTime, g)
                    counterTime += 1
                End If
            End If

        Next

        ' Detaches the previous controller's step handler before ControllerGraph is chosen again.
        If ControllerGraph IsNot Nothing Then RemoveHandler ControllerGraph.AnimationStepped, AddressOf graphAnimated
        ControllerGraph = Nothing

        If gListAnimate.Count > 0 Then
            ' The first animated graph becomes the controller and all later ones are added to its
            ' GraphsToAnimate. A solver graph takes over from an outfile controller: it inherits
            ' that controller's list plus the old controller itself.
            For Each i As Integer In gListAnimate.Keys
                Dim g As Graph_UC = gListAnimate(i)
                If ControllerGraph Is Nothing Then
                    ControllerGraph = g
                    ControllerGraph.GraphsToAnimate.Clear()
                Else
                    If ControllerGraph.AnimationType = paramValEnum.paramValAnimateOutfile And g.AnimationType = paramValEnum.paramValAnimateSolver Then
                        g.GraphsToAnimate.Clear()
                        For Each og As Graph_UC In ControllerGraph.GraphsToAnimate
                            g.GraphsToAnimate.Add(og)
                        Next
                        g.GraphsToAnimate.Add(ControllerGraph)
                        ControllerGraph.GraphsToAnimate.Clear()
                        ControllerGraph = g
                    Else
                        ControllerGraph.GraphsToAnimate.Add(g)
                    End If

                End If
                Dim x As String = g.GraphName
            Next
            barAnimate.Visible = True
            ' Step and time boxes start editable only for outfile animation; UpdateToolbar then
            ' sets them from the controller's Play button.
            If ControllerGraph.AnimationType = paramValEnum.paramValAnimateOutfile Then
                RepositoryItemTextEdit2.ReadOnly = False
                RepositoryItemTextEdit5.ReadOnly = False
            Else
                RepositoryItemTextEdit2.ReadOnly = True
                RepositoryItemTextEdit5.ReadOnly = True
            End If
            RemoveHandler ControllerGraph.AnimationStepped, AddressOf graphAnimated 'Removes a handler in case it exists.  You cannot add a handler twice.
            AddHandler ControllerGraph.AnimationStepped, AddressOf graphAnimated
            UpdateToolbar(ControllerGraph)
        Else
            barAnimate.Visible = False
            ' Without an animated controller, time-based graphs are not driven at all.
            gListTime.Clear()
        End If

    End Sub

    Friend Sub graphAnimated(ByVal graph As Graph_UC, ByVal mode As AnimationModeEnum)
        UpdateToolbar(graph)
    End Sub
    ''' <summary>
    ''' Copies the controller graph's button states, slider ranges and labels onto this toolbar,
    ''' then repaints every animated graph. Each time-based graph gets a time label equal to
    ''' gr.CurrentTime converted to seconds.
    ''' </summary>
    Friend Sub UpdateToolbar(ByVal gr As Graph_UC)
        btnStop.Enabled = gr.btn_Stop.Enabled
        btnPause.Enabled = gr.BTN_Pause.Enabled
        btnPlay.Enabled = gr.BTN_Play.Enabled
        btnRecord.Enabled = gr.BTN_Record.Enabled
        lblStepVal.Enabled = True
        lblTime.Enabled = True
        RepositoryItemTextEdit2.ReadOnly = Not gr.BTN_Play.Enabled
        RepositoryItemTextEdit5.ReadOnly = Not gr.BTN_Play.Enabled

        tbStep.Enabled = True
        RepositoryItemZoomTrackBar1.SmallChange = 1
        RepositoryItemZoomTrackBar1.Maximum = gr.sld_AnimateTime.Maximum
        RepositoryItemZoomTrackBar1.Minimum = gr.sld_AnimateTime.Minimum
        tbStep.EditValue = gr.sld_AnimateTime.Value

        tbSpeed.Enabled = gr.sld_AnimateSpeed.Enabled
        RepositoryItemZoomTrackBar2.SmallChange = 1
        RepositoryItemZoomTrackBar2.Maximum = gr.sld_AnimateSpeed.Maximum
        RepositoryItemZoomTrackBar2.Minimum = gr.sld_AnimateSpeed.Minimum
        tbSpeed.EditValue = gr.sld_AnimateSpeed.Value

        ' Without the flag, setting lblTime would raise lblTime_EditValueChanged, which calls
        ' SetStep and then UpdateToolbar again.
        lblTimeEditing = True 'Stops infinite looping
        lblTime.EditValue = gr.LBL_Time.Text
        lblTimeEditing = False
        lblStepVal.EditValue = gr.LBL_TimeStep.Text

        If ControllerGraph IsNot Nothing Then
            ControllerGraph.pnlMultiGraph.Invalidate()
            ControllerGraph.GRA_Data.Invalidate()
        End If
        For Each g As Graph_UC In gListAnimate.Values
            g.pnlMultiGraph.Invalidate()
            g.GRA_Data.Invalidate()
        Next
        For Each g As Graph_UC In gListTime.Values
            g.AddTimeLabel(Units_Mod.Convert_To_seconds(ComponentData.TransientControl.TimeUnits) * gr.CurrentTime)
            g.pnlMultiGraph.Invalidate()
            g.GRA_Data.Invalidate()
        Next
    End Sub
    Private Sub btnPlay_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnPlay.ItemClick
        ' Errors in this handler are ignored only when EXE_Mode is set.
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        ControllerGraph.AnimationMode = AnimationModeEnum.AnimationModePlay
        Application.DoEvents()
    End Sub
    Private Sub btnRecord_ItemPress(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnRecord.ItemClick
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        ControllerGraph.BTN_Record_Click(Nothing, Nothing)
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Leaves the controller paused rather than stopped, then refreshes the toolbar from it.
    ''' </summary>
    Friend Sub btnStop_ItemPress(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnStop.ItemPress
        ControllerGraph.AnimationMode = AnimationModeEnum.AnimationModeStop 'Needed to reset so that the AnimationModeEnum.AnimationModePause command work properly
        ControllerGraph.AnimationMode = AnimationModeEnum.AnimationModePause
        Application.DoEvents()
        BarManager1.CloseMenus()
        UpdateToolbar(ControllerGraph)
    End Sub
    Private Sub btnPause_ItemPress(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnPause.ItemPress
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        ControllerGraph.AnimationMode = AnimationModeEnum.AnimationModePause
        Application.DoEvents()
        BarManager1.CloseMenus()
        UpdateToolbar(ControllerGraph)
    End Sub

    'Modifies the step
    Private Sub RepositoryItemZoomTrackBar1_EditValueChanging(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles RepositoryItemZoomTrackBar1.EditValueChanging
        ' Blocks some step changes when a solver animation is present. Moving to 1 is always
        ' allowed. Otherwise only a forward move of one is allowed: from 5 to 6 passes, while 5 to
        ' 3 is cancelled and a tooltip shows for 4000 ms.
        Try


            If e.NewValue = 1 Then Exit Sub 'The index starts at one.  This ignores 0.
            If SolverUsed = True Then
                If e.NewValue = 1 Then Exit Sub
                If e.NewValue = e.OldValue + 1 Then Exit Sub
                e.Cancel = True
                ToolTip1.Show("You can only use the ""+"" button when an animation uses Solver." & Chr(13) & Chr(10) & _
                              "Press the ""Stop"" button to reset to 0.", Me, Me.PointToClient(Cursor.Position), 4000)
            End If
        Catch ex As Exception

        End Try

    End Sub
    Private Sub tbStep_EditValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RepositoryItemZoomTrackBar1.EditValueChanged
        Try
            ' Ends the trackbar update, then copies the active bar editor's value into the
            ' controller slider only when it differs, so echoes from UpdateToolbar do not loop.
            tbStep.EndUpdate()
            If ControllerGraph.sld_AnimateTime.Value <> BarManager1.ActiveEditor.EditValue Then
                ControllerGraph.sld_AnimateTime.Value = CInt(BarManager1.ActiveEditor.EditValue)
                UpdateToolbar(ControllerGraph)
            End If
        Catch

        End Try

    End Sub
    Private Sub tbSpeed_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RepositoryItemZoomTrackBar2.EditValueChanged
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        ' Same pattern for animation speed: the slider is written only when the value differs.
        If ControllerGraph.sld_AnimateSpeed.Value <> BarManager1.ActiveEditor.EditValue Then
            ControllerGraph.sld_AnimateSpeed.Value = CInt(BarManager1.ActiveEditor.EditValue)
            UpdateToolbar(ControllerGraph)
        End If
    End Sub
    ''' <summary>
    ''' Resets the speed to 10 on both the toolbar and the controller's slider.
    ''' </summary>
    Private Sub btnDefault_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles btnDefault.ItemClick
        tbSpeed.EditValue = 10
        If EXE_Mode = True Then
            On Error Resume Next
        End If
        If ControllerGraph.sld_AnimateSpeed.Value <> 10 Then
            ControllerGraph.sld_AnimateSpeed.Value = 10
            UpdateToolbar(ControllerGraph)
        End If
        Application.DoEvents()
    End Sub

    'Used to modify AnimationModeEnum.AnimationModePause status of all graphs if using transient control or XTS data
    Private Sub lblStepVal_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblStepVal.EditValueChanged
        ' For solver animation the entry is the step itself. Otherwise it is divided by the
        ' transient frequency, and assigning the result to Long rounds half to even: 100 with
        ' frequency 10 gives step 10, and 25 gives 2.5, which rounds to 2.
        If IsNumeric(lblStepVal.EditValue) Then
            Dim stepValue As Long
            'Sets the step to the selected time
            If ControllerGraph.AnimationType = paramValEnum.paramValAnimateSolver Then
                stepValue = CLng(lblStepVal.EditValue)
            Else
                stepValue = (CLng(lblStepVal.EditValue) / ComponentData.TransientControl.Frequency)
            End If
            SetStep(stepValue)

        Else
            ' A non-numeric entry is replaced by the current trackbar step.
            lblStepVal.EditValue = tbStep.EditValue
        End If
    End Sub
    ''' <summary>
    ''' True while UpdateToolbar writes lblTime, so lblTime_EditValueChanged ignores its own
    ''' updates.
    ''' </summary>
    Dim lblTimeEditing As Boolean
    Private Sub lblTime_EditValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTime.EditValueChanged
        If lblTimeEditing = True Then Exit Sub
        If IsNumeric(lblTime.EditValue) Then
            Dim stepValue As Long
            'Sets the step to the selected time

            Dim t As Single
            ' Converts the entered time to seconds, then to a step: ((t - start) / time step) /
            ' frequency. With 2 s entered, start 0, time step 0.01 and frequency 10, the step is
            ' 200 / 10 = 20.
            t = (CSng(lblTime.EditValue)) * Units_Mod.Convert_To_seconds(ControllerGraph.AnimtaionTimeUnits)
            stepValue = (((t - ComponentData.TransientControl.StartTimeSeconds) / ComponentData.TransientControl.TimeStepSeconds) / ComponentData.TransientControl.Frequency)

            SetStep(stepValue)

        Else
            lblTime.EditValue = tbStep.EditValue
        End If
    End Sub


    ''' <summary>
    ''' Clamps NewVal to the trackbar range and writes the clamped value back to the caller through
    ''' ByRef. With a maximum of 50, a request of 80 becomes 50. With no controller, only the
    ''' trackbar moves.
    ''' </summary>
    Function SetStep(ByRef NewVal As Long) As Boolean
        If NewVal > RepositoryItemZoomTrackBar1.Maximum Then NewVal = RepositoryItemZoomTrackBar1.Maximum
        If NewVal < RepositoryItemZoomTrackBar1.Minimum Then NewVal = RepositoryItemZoomTrackBar1.Minimum
        tbStep.EditValue = NewVal
        If ControllerGraph Is Nothing Then Exit Function
        ' Moving the controller's slider drives the animation step, and UpdateToolbar then
        ' refreshes the labels and the time-based graphs.
        ControllerGraph.sld_AnimateTime.Value = CInt(tbStep.EditValue)
        UpdateToolbar(ControllerGraph)

    End Function
#End Region

End Class
