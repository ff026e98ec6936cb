' Tiles GraphForm instances in DevExpress dock panels and drives their shared animation toolbar.
' The first graph loaded becomes the main graph held by GraphTilerMainUC1; later graphs are either
' stacked inside the main graph's pnlMultiGraph or given their own dock panel, placed by how many
' panels exist. Graphs maps "DockPanelN" keys, which also serve as panel tab texts, to forms, and
' that match lets setLayout and ResetGraphs put graphs back into panels. LoadGraphs collects the
' graphs and their children, picks one animating graph as ControllerGraph, and the toolbar then
' drives it and mirrors its state onto the other animated and time-based graphs.
Option Explicit On

Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Docking

Public Class GraphTilerUC
#Region "Variables"
    Friend Property GraphGroup As CGraphGroup
    ''' <summary>
    ''' Keyed by "DockPanel" plus the count before the add, the same text used as the panel's
    ''' TabText. The main graph itself is never added, and loading a new main graph clears it.
    ''' </summary>
    Friend Property Graphs As New Hashtable
    ''' <summary>
    ''' Keyed by consecutive integers from its own Count. LoadGraph adds top-level extra graphs, and
    ''' LoadGraphs clears it and refills it with every GetGraphs result.
    ''' </summary>
    Friend Property GraphsAndChildren As New Hashtable
#End Region

#Region "Events"
    ''' <summary>
    ''' Raised when a dock panel becomes active and when the main control reports GraphActive.
    ''' </summary>
    Friend Event ActiveGraphChanged(ByVal gf As GraphForm)
#End Region


    Friend Property ShowHeader As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

    ''' <summary>
    ''' Side dock panels in creation order. Its Count chooses where the next panel goes, and the
    ''' fourth and later panels are attached to the entry second from the end.
    ''' </summary>
    Private panels As New List(Of DockPanel)
    ''' <summary>
    ''' Set when a drag-dock starts, so the click that ends the drag does not toggle a toolbar. The
    ''' next PanelMouseClick clears it.
    ''' </summary>
    Private SuppressMouseClick As Boolean

#Region "Form Window Procedures"
    ''' <summary>
    ''' Takes one of three paths. With no ActiveGraph, gr becomes the main graph. With Stack, it is
    ''' docked at the top of the main graph's pnlMultiGraph. Otherwise it gets its own side dock
    ''' panel. ActiveGraph is set at the end, so every later call skips the main-graph path.
    ''' </summary>
    Friend Sub LoadGraph(ByVal gr As GraphForm, Optional ByVal Stack As Boolean = False)
        Dim d As DockPanel
        If ActiveGraph Is Nothing Then
            GraphTilerMainUC1.Graph = gr
            GraphTilerMainUC1.AddMainGraph()
            GraphTilerMainUC1.SetGraphLocation(True)
            d = GraphTilerMainUC1.DockPanel1

            gr.Dock = DockStyle.Fill

            ' Keys restart at "DockPanel0" for the new main graph's extras.
            Graphs.Clear()
            GraphsAndChildren.Clear()
        Else
            If Stack Then
                gr.Dock = DockStyle.Top
                gr.docGraphTiler = Me
                d = GraphTilerMainUC1.DockPanel1
                gr.DocPanel = d
                GraphTilerMainUC1.Graph.pnlMultiGraph.Controls.Add(gr)
                ' With DockStyle.Top the z-order decides where in the stack the form lands, so
                ' this call sets its position among earlier stacked graphs.
                gr.SendToBack()
                ' Stacked graphs share the main DockPanel1 but still take a key. For example, if
                ' two graphs are already keyed, this one becomes "DockPanel2".
                gr.Tag = "DockPanel" & Graphs.Count
                Graphs.Add("DockPanel" & Graphs.Count, gr)
                GraphsAndChildren.Add(GraphsAndChildren.Count, gr)

            Else

                Dim prev_panel As DockPanel
                ' Placement by the number of panels already made. Panel 0 docks right at half
                ' width. Panel 1 is added inside panel 0. Panel 2 docks at the bottom at half
                ' height. With 4 panels, the next is added to panels(2) and docked right.
                Select Case panels.Count
                    Case 0
                        d = DockManager1.AddPanel(DockingStyle.Right)
                        d.Width = Me.Width \ 2

                    Case 1
                        d = DockManager1.Panels(0).AddPanel
                    Case 2
                        d = DockManager1.AddPanel(DockingStyle.Bottom)
                        d.Height = Me.Height \ 2
                    Case Else
                        For Each f In panels
                            If prev_panel Is Nothing Then
                                prev_panel = f
                            ElseIf f.Width > prev_panel.Width Then
                                prev_panel = f
                            End If
                        Next
                        d = panels(panels.Count - 2).AddPanel
                        d.Dock = DockingStyle.Right

                End Select

                d.Text = ""
                d.TabText = ""
                ' TabText must equal the Graphs key, because setLayout finds each panel's graph by
                ' looking up this text.
                d.TabText = "DockPanel" & Graphs.Count

                ' A click on the panel toggles the hosted graph's toolbar.
                AddHandler d.MouseClick, AddressOf PanelMouseClick

                gr.Tag = "DockPanel" & Graphs.Count
                d.FloatSize = New Size(400, 300)
                panels.Add(d)
                Dim b As New DevExpress.XtraBars.Docking2010.WindowsUIButton
                b.Image = My.Resources.ArrowDown
                d.BackColor = Color.White
                d.ControlContainer.Controls.Add(gr)
                Graphs.Add("DockPanel" & Graphs.Count, gr)
                GraphsAndChildren.Add(GraphsAndChildren.Count, gr)
                d.Options.ShowAutoHideButton = False
                d.Options.ShowCloseButton = False
                d.Options.ShowMaximizeButton = False

                ' Called with True only when the main graph is alone, and with False once side
                ' panels exist.
                GraphTilerMainUC1.SetGraphLocation(False)

                gr.Dock = DockStyle.Fill

                ' Resizing re-lays out the graph's stacked children.
                AddHandler d.Resize, AddressOf ResizeDockPanel
            End If

        End If
        ' Refreshes the main graph's properties once any side panel exists. Any exception is
        ' swallowed, so loading still completes.
        If DockManager1.Panels.Count > 0 Then
            Try
                GraphTilerMainUC1.Graph.GraphPropertiesChanged(GraphTilerMainUC1.Graph.GraphGraphset)
            Catch ex As Exception

            End Try
        End If
        ActiveGraph = gr
        Graph.SetGraphForm(gr)

        ' For the main and stacked paths, d is the main control's DockPanel1.
        gr.DocPanel = d

    End Sub

    ''' <summary>
    ''' Looks only at the first control in the panel's container. The stack is reformatted through
    ''' the graph's own tiler, and only when its pnlMultiGraph holds more than one child.
    ''' </summary>
    Private Sub ResizeDockPanel(sender As Object, e As EventArgs)
        Dim dp As DockPanel = sender

        If dp.ControlContainer.Controls.Item(0) Is Nothing Then
            Exit Sub
        End If
        If TypeOf (dp.ControlContainer.Controls.Item(0)) Is GraphForm Then
            Dim gr As GraphForm = dp.ControlContainer.Controls.Item(0)
            If gr.pnlMultiGraph.Controls.Count > 1 Then
                gr.docGraphTiler.GraphTilerMainUC1.FormatStackedGraphs(gr)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds every dock panel from Graphs, placing panels in the order Hashtable enumerates
    ''' it, which is not the order the graphs were added.
    ''' </summary>
    Friend Sub ResetGraphs()
        ' Detaches every graph first, so the forms are outside the panels that DockManager1.Clear
        ' removes and can be re-added below.
        For Each gf As GraphForm In Graphs.Values
            gf.Parent = Nothing
        Next

        ' BeginUpdate and EndUpdate batch all the panel changes into one layout pass.
        DockManager1.BeginUpdate()
        DockManager1.Clear()
        panels.Clear()
        Dim x As Integer = 0
        Dim gr As GraphForm

        For Each gr In Graphs.Values
            Dim d As DockPanel
            Dim prev_panel As DockPanel
            ' Uses the same placement rule as LoadGraph, with x equal to the number of panels made
            ' so far.
            Select Case x
                Case 0

                    d = DockManager1.AddPanel(DockingStyle.Right)
                    d.Width = Me.Width \ 2

                Case 1
                    d = DockManager1.Panels(0).AddPanel

                Case 2
                    d = DockManager1.AddPanel(DockingStyle.Bottom)
                    d.Height = Me.Height \ 2
                Case Else

                    For Each f In panels
                        If prev_panel Is Nothing Then
                            prev_panel = f
                        ElseIf f.Width > prev_panel.Width Then
                            prev_panel = f

                        End If
                    Next
                    d = panels(panels.Count - 2).AddPanel
                    d.Dock = DockingStyle.Right

            End Select

            d.Text = ""
            d.TabText = ""
            ' Reuses the Tag set in LoadGraph as the tab text, which keeps the
            ' TabText-to-Graphs-key match that setLayout relies on.
            d.TabText = CStr(gr.Tag)
            d.FloatSize = New Size(400, 300)
            panels.Add(d)

            d.ControlContainer.Controls.Add(gr)
            gr.DocPanel = d
            AddHandler d.MouseClick, AddressOf PanelMouseClick
            d.Options.ShowAutoHideButton = False
            d.Options.ShowCloseButton = False
            d.Options.ShowMaximizeButton = False
            d.BackColor = Color.White

            If DockManager1.Panels.Count > 0 Then
                GraphTilerMainUC1.Graph.GraphPropertiesChanged(GraphTilerMainUC1.Graph.GraphGraphset)
            End If

            ' Every pass makes its graph active, so after the loop the last graph enumerated is
            ' ActiveGraph.
            ActiveGraph = gr
            Graph.SetGraphForm(gr)
            gr.Dock = DockStyle.Fill
            x += 1
            GraphTilerMainUC1.SetGraphLocation(False)

        Next
        DockManager1.EndUpdate()
        ' gr stays Nothing when Graphs is empty, and then no document is activated.
        If gr IsNot Nothing Then
            FormGraphTabber.TabbedView1.ActivateDocument(gr.docGraphTiler)
        End If
    End Sub

    ''' <summary>
    ''' Finds the GraphForm either directly in the panel's container or one level deeper, then
    ''' toggles its toolbar. The main graph with no extra graphs always gets its toolbar shown
    ''' instead.
    ''' </summary>
    Private Sub PanelMouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' Consumes the click that ends a drag-dock, as flagged by DockManager1_Docking.
        If SuppressMouseClick Then
            SuppressMouseClick = False
            Exit Sub
        End If

        If CType(sender, DockPanel).ControlContainer.Controls.Count = 0 Then
            Exit Sub
        End If
        Dim gr As GraphForm
        If TypeOf (CType(sender, DockPanel).ControlContainer.Controls(0)) Is GraphForm Then
            gr = CType(sender, DockPanel).ControlContainer.Controls(0)
        ElseIf TypeOf (CType(sender, DockPanel).ControlContainer.Controls(0).Controls(0)) Is GraphForm Then
            gr = CType(sender, DockPanel).ControlContainer.Controls(0).Controls(0)
        End If

        If TypeOf (gr.Parent) Is GraphTilerGraphUC And Graphs.Count = 0 Then
            gr.ShowToolbar(True)
        Else
            gr.ShowToolbar(Not gr.C1CommandDockTop.Visible)
        End If

    End Sub

    ''' <summary>
    ''' Nothing until the first LoadGraph, which is what sends that call down the main-graph path.
    ''' </summary>
    Friend Property ActiveGraph As GraphForm

    ''' <summary>
    ''' Reassigns the main control's controller to both dock managers on every layout pass, so the
    ''' two share one look. Failures are ignored.
    ''' </summary>
    Private Sub GraphTilerUC_Layout(sender As Object, e As LayoutEventArgs) Handles Me.Layout
        Try
            DockManager1.Controller = GraphTilerMainUC1.BarAndDockingController1
            GraphTilerMainUC1.DockManager1.Controller = GraphTilerMainUC1.BarAndDockingController1

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Takes the first control of the newly active panel as the active graph. If that control is
    ''' not a GraphForm, the cast throws and the catch skips the event and Setcolors, so ActiveGraph
    ''' keeps its old value.
    ''' </summary>
    Private Sub DockManager1_ActivePanelChanged(sender As Object, e As ActivePanelChangedEventArgs) Handles DockManager1.ActivePanelChanged
        Try
            If e.Panel Is Nothing Then
            ElseIf e.Panel.ControlContainer.Controls.Count > 0 Then

                ActiveGraph = e.Panel.ControlContainer.Controls.Item(0)

                RaiseEvent ActiveGraphChanged(ActiveGraph)

            End If
            Setcolors()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Tags a panel "Active" when its first graph's graphset name equals the text of the node
    ''' selected in the graph list. Only panels holding more than one control are checked, and any
    ''' exception, such as no selected node, resets the tag to "".
    ''' </summary>
    Sub Setcolors()
        For Each x As DockPanel In DockManager1.Panels
            Try
                If x.ControlContainer Is Nothing Then
                ElseIf x.ControlContainer.Controls.Count > 1 Then
                    If CType(x.ControlContainer.Controls(0), GraphForm).GraphGraphset.Name = FORMMDI.GraphList.lst_Current.SelectedNode.Text Then
                        x.Tag = "Active"
                    Else
                        x.Tag = ""
                    End If
                End If
            Catch ex As Exception
                x.Tag = ""
            End Try

        Next
    End Sub

    Private Sub GraphTilerUC_Load(sender As Object, e As EventArgs) Handles Me.Load
        AddHandler GraphTilerMainUC1.GraphActive, AddressOf MainGraphActive
        AddHandler GraphTilerMainUC1.DockPanel1.MouseClick, AddressOf PanelMouseClick

        ' The add order fixes the image indexes: 0 play, 1 record, 2 stop, 3 pause.
        ImageCollection1.Images.Add(My.Resources.aft16_animationPlay)
        ImageCollection1.Images.Add(My.Resources.aft16_animationRecord)
        ImageCollection1.Images.Add(My.Resources.aft16_animationStop)
        ImageCollection1.Images.Add(My.Resources.aft16_animationPause)
    End Sub

    Friend Sub MainGraphActive(ByVal gf As GraphForm)
        ActiveGraph = gf

        RaiseEvent ActiveGraphChanged(gf)
    End Sub

    ''' <summary>
    ''' Saves the dock layout to memory, rewinds to the start, and returns it as text. setLayout
    ''' reads that text back as UTF-8 bytes.
    ''' </summary>
    Public Function GetLayout() As String
        Dim aStream As New System.IO.MemoryStream
        DockManager1.SaveLayoutToStream(aStream)
        aStream.Seek(0, IO.SeekOrigin.Begin)
        Dim r As New System.IO.StreamReader(aStream)
        GetLayout = r.ReadToEnd()

    End Function
    ''' <summary>
    ''' An empty string leaves the layout unchanged. After the restore, each panel whose TabText is
    ''' a Graphs key gets that graph back. Panels with any other text stay empty.
    ''' </summary>
    Public Sub setLayout(layout As String)
        If layout = "" Then
            Exit Sub
        End If

        Dim aStream As New System.IO.MemoryStream
        Dim encoding1 As New System.Text.UTF8Encoding()

        Dim bytes As Byte() = encoding1.GetBytes(layout)
        aStream.Write(bytes, 0, bytes.Length)
        aStream.Seek(0, System.IO.SeekOrigin.Begin)

        DockManager1.RestoreLayoutFromStream(aStream)
        DockManager1.Controller = GraphTilerMainUC1.BarAndDockingController1
        aStream.Close()
        aStream = Nothing
        Dim graphstemp As New Hashtable
        For Each dp As DockPanel In DockManager1.Panels
            If Graphs.ContainsKey(dp.TabText) Then
                dp.ControlContainer.Controls.Add(Graphs.Item(dp.TabText))
                graphstemp.Add(dp.TabText, Graphs.Item(dp.TabText))
                DirectCast(Graphs.Item(dp.TabText), GraphForm).DocPanel = dp
                ' Removing the handler before adding it keeps exactly one subscription, even if
                ' the panel already had one.
                RemoveHandler dp.MouseClick, AddressOf PanelMouseClick
                AddHandler dp.MouseClick, AddressOf PanelMouseClick
                dp.BackColor = Color.White
            End If

        Next

        GraphTilerMainUC1.SetGraphLocation(False)
    End Sub

    ''' <summary>
    ''' Clears the main graph and every graph in Graphs and sets each to AnimationModeTerminate.
    ''' Stacked children reached only through GraphsAndChildren are not visited.
    ''' </summary>
    Friend Sub ClearGraphs()
        GraphTilerMainUC1.Graph.clear(False)
        GraphTilerMainUC1.Graph.GraphExists = False
        GraphTilerMainUC1.Graph.AnimationMode = AnimationModeEnum.AnimationModeTerminate
        For Each g As GraphForm In Graphs.Values
            g.clear(False)
            g.GraphExists = False
            g.AnimationMode = AnimationModeEnum.AnimationModeTerminate

        Next

    End Sub

    ''' <summary>
    ''' Repaints the main graph and hides the toolbar of every graph in Graphs except ActiveGraph.
    ''' </summary>
    Friend Sub DeactivateGraphs()
        GraphTilerMainUC1.Graph.pnlMultiGraph.Invalidate()
        For Each g As GraphForm In Graphs.Values
            If Not ActiveGraph Is g Then
                g.ShowToolbar(False)
                g.pnlMultiGraph.Invalidate()
            End If
        Next
        FORMGraphFormatting.TAB_Specs.SelectedTabPage.Invalidate()
    End Sub

#End Region

#Region "Docking"

    Private Sub DockManager1_Docking(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.DockingEventArgs) Handles DockManager1.Docking
        ' Any drag-dock marks the next panel click for suppression.
        SuppressMouseClick = True
        ' Dropping a panel as fill onto another is refused. The remaining options are re-enabled
        ' on each drag.
        If e.Dock = DockingStyle.Fill Then e.Cancel = True
        e.Panel.Options.AllowDockAsTabbedDocument = False
        e.Panel.Options.AllowDockBottom = True
        e.Panel.Options.AllowDockFill = True
        e.Panel.Options.AllowDockLeft = True
        e.Panel.Options.AllowDockRight = True
        e.Panel.Options.AllowDockTop = True
        e.Panel.Options.AllowFloating = True

    End Sub

    Private Sub DockManager1_ShowingDockGuides(ByVal sender As Object, ByVal e As DevExpress.XtraBars.Docking.ShowingDockGuidesEventArgs) Handles DockManager1.ShowingDockGuides
        'if the target panel is not dock fill do not allow to dock fill
        e.TargetPanel.Options.AllowDockFill = False
    End Sub

#End Region
    Friend Property ControllerGraph As GraphForm

    ''' <summary>
    ''' AnimationModeNotUsed is reported when LoadGraphs found no animating graph.
    ''' </summary>
    Friend ReadOnly Property ControllerGraphAnimationMode() As AnimationModeEnum
        Get

            If ControllerGraph Is Nothing Then
                Return AnimationModeEnum.AnimationModeNotUsed

            End If
            Return ControllerGraph.AnimationMode
        End Get
    End Property

#Region "Toolbar"
    ''' <summary>
    ''' Key 0 is reserved for the main graph, and other animating graphs take keys from 1. gListTime
    ''' uses one running index, starting at 1, shared by the main graph and the rest.
    ''' </summary>
    Private gListAnimate As New Collections.Hashtable
    Private gListTime As New Collections.Hashtable

    ''' <summary>
    ''' True when any collected graph animates from the solver. In that case the step track bar
    ''' accepts only single forward steps.
    ''' </summary>
    Private SolverUsed As Boolean
    ''' <summary>
    ''' Clears and rebuilds the lists, then collects the main graph's and each panel's GetGraphs
    ''' results into GraphsAndChildren. Each graph is sorted as animating or time-based, and a
    ''' controller is chosen that the toolbar then drives. It should run again whenever graphs are
    ''' added or their animation type changes.
    ''' </summary>
    Public Sub LoadGraphs()
        gListAnimate.Clear()
        gListTime.Clear()
        GraphsAndChildren.Clear()
        SolverUsed = False
        Dim i As Integer
        Dim GraphCounter As Integer = 0
        Dim index As Integer = 1
        If GraphTilerMainUC1.Graph.AnimationType = paramValEnum.paramValAnimateOutfile Or
                GraphTilerMainUC1.Graph.AnimationType = paramValEnum.paramValAnimateSolver Then
            gListAnimate.Add(0, GraphTilerMainUC1.Graph)
            If GraphTilerMainUC1.Graph.AnimationType = paramValEnum.paramValAnimateSolver Then
                SolverUsed = True
            End If
        ElseIf GraphTilerMainUC1.Graph.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageTransientWHForceData Or
                GraphTilerMainUC1.Graph.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageTransientWHJctData Or
                GraphTilerMainUC1.Graph.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageTransientWHPipeData Or
                GraphTilerMainUC1.Graph.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageTransientXTSData Then
            gListTime.Add(index, GraphTilerMainUC1.Graph)
            index += 1
        End If


        For Each gr As GraphForm In GraphTilerMainUC1.Graph.GetGraphs()
            GraphsAndChildren.Add(GraphCounter, gr)
            GraphCounter += 1

        Next

        For Each dp As DockPanel In Me.DockManager1.Panels
            Dim gOuter As GraphForm = Nothing
            ' Looks three container levels deep first, then two. Panels where neither level holds
            ' a GraphForm add no graphs.
            If TypeOf (dp.Controls(0).Controls(0).Controls(0)) Is GraphForm Then

                gOuter = dp.Controls(0).Controls(0).Controls(0)
            ElseIf TypeOf (dp.Controls(0).Controls(0)) Is GraphForm Then
                gOuter = dp.Controls(0).Controls(0)

            End If
            If gOuter IsNot Nothing Then
                For Each gr As GraphForm In gOuter.GetGraphs()
                    GraphsAndChildren.Add(GraphCounter, gr)
                    GraphCounter += 1
                Next
            End If

        Next

        i = 1
        For Each gr As GraphForm In GraphsAndChildren.Values
            ' Each graph's time display is reset before sorting.
            gr.ShowTime = False
            gr.SetTimeLabel()

            If gr.AnimationType = paramValEnum.paramValAnimateOutfile Or
                    gr.AnimationType = paramValEnum.paramValAnimateSolver Then
                gListAnimate.Add(i, gr)
                i += 1
                If gr.AnimationType = paramValEnum.paramValAnimateSolver Then
                    SolverUsed = True
                End If
            ElseIf gr.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageTransientWHForceData Or
                    gr.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageTransientWHJctData Or
                    gr.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageTransientWHPipeData Or
                    gr.GraphGraphset.GraphType = GraphDataForm.formusageEnum.formusageTransientXTSData Then
                gListTime.Add(index, gr)
                index += 1

            End If
        Next
        ' Unhooks the previous controller so that a stale graph no longer updates the toolbar.
        If ControllerGraph IsNot Nothing Then
            RemoveHandler ControllerGraph.AnimationStepped, AddressOf graphAnimated
        End If
        ControllerGraph = Nothing


        If gListAnimate.Count > 0 Then

            ' Hashtable keys enumerate in no fixed order, and the first graph enumerated becomes
            ' the controller. A solver graph displaces an outfile controller and inherits its
            ' followers plus the old controller. For example, key 0 as outfile and key 1 as solver
            ' gives graph 1 as controller, with graph 0 animated by it.
            For Each t As Integer In gListAnimate.Keys
                Dim g As GraphForm = gListAnimate.Item(t)
                If ControllerGraph Is Nothing Then
                    ControllerGraph = g
                    ControllerGraph.GraphsToAnimate.Clear()
                ElseIf ControllerGraph.AnimationType = paramValEnum.paramValAnimateOutfile And g.AnimationType = paramValEnum.paramValAnimateSolver Then
                    g.GraphsToAnimate.Clear()
                    For Each f As GraphForm In ControllerGraph.GraphsToAnimate
                        g.GraphsToAnimate.Add(f)
                    Next
                    g.GraphsToAnimate.Add(ControllerGraph)
                    ControllerGraph.GraphsToAnimate.Clear()
                    ControllerGraph = g
                Else
                    ControllerGraph.GraphsToAnimate.Add(g)
                End If

                Dim test As String = g.GraphName
            Next

            Me.barAnimate.Visible = True
            ' Remove-then-add ensures the handler is attached once.
            RemoveHandler ControllerGraph.AnimationStepped, AddressOf graphAnimated
            AddHandler ControllerGraph.AnimationStepped, AddressOf graphAnimated
            UpdateToolbar(ControllerGraph)
        Else
            Me.barAnimate.Visible = False
            ' Without a controller nothing sets the time labels, so the time-based list is
            ' emptied.
            gListTime.Clear()

        End If

    End Sub

    ''' <summary>
    ''' Runs on each step of the controller's animation.
    ''' </summary>
    Friend Sub graphAnimated(ByVal graph As GraphForm, ByVal mode As AnimationModeEnum)
        UpdateToolbar(graph)
    End Sub
    ''' <summary>
    ''' Mirrors gr's button states, slider ranges and labels onto the toolbar, then repaints the
    ''' controller and every listed graph. Each time-based graph gets the product of
    ''' UNITS.Convert_To_seconds(TransientControl.TimeUnits) and gr.CurrentTime, so a factor of 60
    ''' with CurrentTime 2.5 gives 150.
    ''' </summary>
    Friend Sub UpdateToolbar(ByVal gr As GraphForm)
        Me.btnStop.Enabled = gr.btn_Stop.Enabled
        Me.btnPause.Enabled = gr.BTN_Pause.Enabled
        Me.btnPlay.Enabled = gr.BTN_Play.Enabled
        Me.btnRecord.Enabled = gr.BTN_Record.Enabled
        Me.tbStep.Enabled = True
        RepositoryItemZoomTrackBar1.SmallChange = 1
        ' The range is copied before EditValue, so the mirrored value falls inside it.
        RepositoryItemZoomTrackBar1.Maximum = gr.sld_AnimateTime.Maximum
        RepositoryItemZoomTrackBar1.Minimum = gr.sld_AnimateTime.Minimum
        Me.tbStep.EditValue = gr.sld_AnimateTime.Value
        Me.tbSpeed.Enabled = gr.sld_AnimateSpeed.Enabled
        RepositoryItemZoomTrackBar2.SmallChange = 1
        RepositoryItemZoomTrackBar2.Maximum = gr.sld_AnimateSpeed.Maximum
        RepositoryItemZoomTrackBar2.Minimum = gr.sld_AnimateSpeed.Minimum
        Me.tbSpeed.EditValue = gr.sld_AnimateSpeed.Value
        Me.lblTime.EditValue = gr.LBL_Time.Text
        Me.lblStepVal.EditValue = gr.LBL_TimeStep.Text

        If ControllerGraph Is Nothing Then
        Else
            ControllerGraph.pnlMultiGraph.Invalidate()
            ControllerGraph.GRA_Data.Invalidate()
        End If
        For Each g As GraphForm In gListAnimate.Values
            g.pnlMultiGraph.Invalidate()
            g.GRA_Data.Invalidate()

        Next
        For Each g As GraphForm In gListTime.Values
            g.AddTimeLabel(UNITS.Convert_To_seconds(TransientControl.TimeUnits) * gr.CurrentTime)
            g.pnlMultiGraph.Invalidate()
            g.GRA_Data.Invalidate()
        Next
    End Sub
    Private Sub btnPlay_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnPlay.ItemClick
        ' When EXE_Mode is set, an error in the following lines, such as ControllerGraph being
        ' Nothing, is skipped; otherwise it propagates.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ControllerGraph.AnimationMode = AnimationModeEnum.AnimationModePlay

        Application.DoEvents()
    End Sub

    Private Sub btnRecord_ItemPress(sender As Object, e As ItemClickEventArgs) Handles btnRecord.ItemClick

        If EXE_Mode Then
            On Error Resume Next
        End If

        ControllerGraph.BTN_Record_Click(Nothing, Nothing)

        Application.DoEvents()

    End Sub

    Friend Sub btnStop_ItemPress(sender As Object, e As ItemClickEventArgs) Handles btnStop.ItemPress
        ' Stop is set first and Pause after it, so the controller ends in Pause mode once it has
        ' passed through Stop.
        ControllerGraph.AnimationMode = AnimationModeEnum.AnimationModeStop
        ControllerGraph.AnimationMode = AnimationModeEnum.AnimationModePause

        Application.DoEvents()
        Me.BarManager1.CloseMenus()
        UpdateToolbar(ControllerGraph)


    End Sub

    Private Sub btnPause_ItemPress(sender As Object, e As ItemClickEventArgs) Handles btnPause.ItemPress
        If EXE_Mode Then
            On Error Resume Next
        End If

        ControllerGraph.AnimationMode = AnimationModeEnum.AnimationModePause

        Application.DoEvents()
        Me.BarManager1.CloseMenus()
        UpdateToolbar(ControllerGraph)

    End Sub

    ''' <summary>
    ''' A new value of 1 is always allowed. With a solver animation, only a step of exactly one is
    ''' accepted: from 5, 6 passes, but 8 is cancelled and a tooltip shows for 4000 ms.
    ''' </summary>
    Private Sub RepositoryItemZoomTrackBar1_EditValueChanging(sender As Object, e As DevExpress.XtraEditors.Controls.ChangingEventArgs) Handles RepositoryItemZoomTrackBar1.EditValueChanging
        Try
            If e.NewValue = 1 Then
                Exit Sub
            End If

            If SolverUsed Then
                If e.NewValue = 1 Then

                ElseIf e.NewValue = e.OldValue + 1 Then

                Else
                    e.Cancel = True
                    ToolTip1.Show("You can only use the ""+"" button when an animation uses Solver." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Press the ""Stop"" button to " &
                              "reset to 0.", Me, Me.PointToClient(Cursor.Position), 4000)
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the value only when it differs, because UpdateToolbar writes tbStep.EditValue back
    ''' and an unconditional copy would repeat the update. Errors, such as no controller, are
    ''' swallowed.
    ''' </summary>
    Private Sub tbStep_EditValueChanged(sender As Object, e As EventArgs) Handles RepositoryItemZoomTrackBar1.EditValueChanged
        Try
            tbStep.EndUpdate()


            If ControllerGraph.sld_AnimateTime.Value <> Me.BarManager1.ActiveEditor.EditValue Then
                ControllerGraph.sld_AnimateTime.Value = Me.BarManager1.ActiveEditor.EditValue
                UpdateToolbar(ControllerGraph)
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub tbSpeed_EditValueChanged(sender As Object, e As EventArgs) Handles RepositoryItemZoomTrackBar2.EditValueChanged
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Same guard as tbStep: the controller's speed slider changes only when the editor holds a
        ' different value, which avoids a repeat update.
        If ControllerGraph.sld_AnimateSpeed.Value <> Me.BarManager1.ActiveEditor.EditValue Then
            ControllerGraph.sld_AnimateSpeed.Value = Me.BarManager1.ActiveEditor.EditValue

            UpdateToolbar(ControllerGraph)

        End If
        Application.DoEvents()

    End Sub

    Private Sub btnDefault_ItemClick(sender As Object, e As ItemClickEventArgs) Handles btnDefault.ItemClick

        ' The toolbar shows 10 at once, and the controller's slider is moved to 10 only if it
        ' differs.
        Me.tbSpeed.EditValue = 10
        If EXE_Mode Then
            On Error Resume Next
        End If
        If ControllerGraph.sld_AnimateSpeed.Value <> 10 Then
            ControllerGraph.sld_AnimateSpeed.Value = 10
            UpdateToolbar(ControllerGraph)
        End If
        Application.DoEvents()

    End Sub


#End Region


End Class
