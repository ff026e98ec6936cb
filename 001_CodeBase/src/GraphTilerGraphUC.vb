Option Strict Off
Option Explicit On


''' <summary>
''' The main graph area of a graph tab (GraphTilerUC): one dock panel filling the control that
''' holds the tab's main graph, with the graphs stacked under it. It lays the stacked graphs out
''' (FormatStackedGraphs), keeps their X ranges together (ZoomStackedGraphs) and tells the tiler
''' when the main graph is clicked (GraphActive).
''' </summary>
Friend Class GraphTilerGraphUC
    Inherits System.Windows.Forms.UserControl

    Friend Event GraphActive(ByVal gf As GraphForm)

    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents DockPanel1 As DevExpress.XtraBars.Docking.DockPanel
    Friend BarAndDockingController1 As DevExpress.XtraBars.BarAndDockingController

    Private mGraph As GraphForm

    Public Sub New()
        BarAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController
        DockManager1 = New DevExpress.XtraBars.Docking.DockManager
        DockManager1.Form = Me
        DockManager1.Controller = BarAndDockingController1
        DockPanel1 = DockManager1.AddPanel(DevExpress.XtraBars.Docking.DockingStyle.Fill)
        DockPanel1.Text = ""
        DockPanel1.Options.ShowAutoHideButton = False
        DockPanel1.Options.ShowCloseButton = False
        DockPanel1.Options.ShowMaximizeButton = False
        If DockPanel1.Parent Is Nothing Then Me.Controls.Add(DockPanel1)
    End Sub

    ''' <summary>The main graph of the tab.</summary>
    Friend Property Graph As GraphForm
        Get
            Return mGraph
        End Get
        Set(ByVal value As GraphForm)
            If mGraph IsNot Nothing Then RemoveHandler mGraph.GRA_Data.MouseDown, AddressOf MainGraph_MouseDown
            mGraph = value
            If mGraph IsNot Nothing Then AddHandler mGraph.GRA_Data.MouseDown, AddressOf MainGraph_MouseDown
        End Set
    End Property

    ''' <summary>
    ''' Puts the main graph into the dock panel, filling it.
    ''' </summary>
    Friend Sub AddMainGraph()
        If mGraph Is Nothing Then Exit Sub
        Dim host As Control = If(CType(DockPanel1.ControlContainer, Control), DockPanel1)
        host.Controls.Clear()
        mGraph.Dock = DockStyle.Fill
        mGraph.DocPanel = DockPanel1
        host.Controls.Add(mGraph)
        DockManager1.ActivePanel = DockPanel1
    End Sub

    ''' <summary>
    ''' With the main graph alone in the tab, its panel shows no caption; once other graphs are
    ''' tiled beside it, the panel is captioned with the main graph's name so the tiles can be told
    ''' apart.
    ''' </summary>
    Friend Sub SetGraphLocation(ByVal MainOnly As Boolean)
        DockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        If MainOnly Or mGraph Is Nothing Then
            DockPanel1.Text = ""
        Else
            DockPanel1.Text = mGraph.GraphName
        End If
    End Sub

    ''' <summary>
    ''' Lays out the graphs stacked in a graph: they share the height equally, only the top one
    ''' shows the header (when the tiler shows headers) and only the bottom one the X axis.
    ''' </summary>
    Friend Sub FormatStackedGraphs(ByVal gf As GraphForm)
        If gf Is Nothing Then Exit Sub
        Dim graphs As List(Of GraphForm) = gf.GetGraphs
        If graphs.Count <= 1 Then Exit Sub
        Dim children As New List(Of GraphForm)
        For i As Integer = 1 To graphs.Count - 1
            children.Add(graphs(i))
        Next
        ' The main graph keeps one share of the panel; the children share the rest.
        Dim share As Integer = Math.Max(gf.pnlMultiGraph.ClientSize.Height \ graphs.Count, 60)
        For Each child As GraphForm In children
            child.Height = share
        Next

        Dim showHeader As Boolean = True
        If gf.docGraphTiler IsNot Nothing Then showHeader = gf.docGraphTiler.ShowHeader
        ' Children are docked to the top in reverse z-order, so the last added is the lowest.
        Dim bottom As GraphForm = children(0)
        For Each g As GraphForm In graphs
            g.GraphHeader.Visibility = If(g Is gf And showHeader, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)
            g.GraphAxisX.Label.Visible = (g Is bottom)
            g.GraphAxisX.Title.Visibility = If(g Is bottom, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)
            g.Tag = If(g Is gf, "Top", If(g Is bottom, "Bottom", "Middle " & graphs.IndexOf(g)))
        Next
        ZoomStackedGraphs(gf)
    End Sub

    ''' <summary>
    ''' Gives every graph stacked with gf the X range gf shows.
    ''' </summary>
    Friend Sub ZoomStackedGraphs(ByVal gf As GraphForm)
        If gf Is Nothing Then Exit Sub
        Dim owner As GraphForm = gf
        If TypeOf gf.Parent Is Panel AndAlso gf.Parent.Parent IsNot Nothing AndAlso TypeOf gf.Parent.Parent Is GraphForm Then owner = CType(gf.Parent.Parent, GraphForm)
        For Each g As GraphForm In owner.GetGraphs
            If g Is gf Then Continue For
            g.GraphAxisX.VisualRange.Auto = gf.GraphAxisX.VisualRange.Auto
            If Not gf.GraphAxisX.VisualRange.Auto Then
                g.GraphAxisX.VisualRange.MinValue = gf.GraphAxisX.VisualRange.MinValue
                g.GraphAxisX.VisualRange.MaxValue = gf.GraphAxisX.VisualRange.MaxValue
            End If
            g.GRA_Data.Invalidate()
        Next
    End Sub

    Private Sub MainGraph_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        RaiseEvent GraphActive(mGraph)
    End Sub

End Class
