' Stand-in for ComponentOne C1PrintPreviewControl: WinForms' PrintPreviewControl under the vendor's named toolbars.
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace C1.Win.C1Preview

    <Flags>
    Public Enum C1PreviewActionFlags
        None = 0
        All = &H7FFFFFFF
    End Enum

    Public Enum ImageSetEnum
        Official = 0
        Classic = 1
    End Enum

    Public Class ExporterOptions
        Public ReadOnly Property ProviderName As String
        Public ReadOnly Property OptionsFormTypeName As String
        Public ReadOnly Property Enabled As Boolean
        Public Sub New(ByVal providerName As String, ByVal optionsFormTypeName As String, ByVal enabled As Boolean, ByVal showOptions As Boolean, ByVal openFile As Boolean)
            Me.ProviderName = providerName
            Me.OptionsFormTypeName = optionsFormTypeName
            Me.Enabled = enabled
        End Sub
    End Class

    Public Class ExportOptionsHolder
        Public Property Content As ExporterOptions() = New ExporterOptions() {}
    End Class

    Public Class UserActionEventArgs
        Inherits EventArgs
        Public ReadOnly Property Action As String
        Public Property Cancel As Boolean
        Public Sub New(ByVal action As String)
            Me.Action = action
        End Sub
    End Class

    Public Class DocumentActionEventArgs
        Inherits EventArgs
        Public ReadOnly Property Action As String
        Public Sub New(ByVal action As String)
            Me.Action = action
        End Sub
    End Class

    ' The pane that shows the document's pages.
    Public Class C1PreviewPane
        Inherits PrintPreviewControl
        Implements ISupportInitialize

        Public Property ExportOptions As New ExportOptionsHolder
        Public Property IntegrateExternalTools As Boolean

        Public Event UserAction As EventHandler(Of UserActionEventArgs)
        Public Event PreviewAction As EventHandler(Of DocumentActionEventArgs)

        Public Sub New()
            UseAntiAlias = True
        End Sub

        Public Property ZoomFactor As Double
            Get
                Return Zoom
            End Get
            Set(ByVal value As Double)
                AutoZoom = False
                Zoom = value
            End Set
        End Property

        ' A toolbar command: UserAction may cancel it; PreviewAction follows when it ran.
        Friend Function Run(ByVal action As String, ByVal work As Action) As Boolean
            Dim e As New UserActionEventArgs(action)
            RaiseEvent UserAction(Me, e)
            If e.Cancel Then Return False
            work()
            RaiseEvent PreviewAction(Me, New DocumentActionEventArgs(action))
            Return True
        End Function

        ' Mono's preview draws each page on a sheet of the paper's upright size, and its printer lays
        ' a landscape page's margins out turned: while either draws, a landscape page is handed over
        ' as upright paper of the turned size, with its margins kept.
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If Document IsNot Nothing Then AddHandler Document.QueryPageSettings, AddressOf TurnLandscape
            Try
                MyBase.OnPaint(e)
            Finally
                If Document IsNot Nothing Then RemoveHandler Document.QueryPageSettings, AddressOf TurnLandscape
            End Try
        End Sub

        Friend Sub TurnLandscape(ByVal sender As Object, ByVal e As QueryPageSettingsEventArgs)
            If Not e.PageSettings.Landscape Then Return
            Dim Paper As PaperSize = e.PageSettings.PaperSize
            e.PageSettings.Landscape = False
            e.PageSettings.PaperSize = New PaperSize(Paper.PaperName, Paper.Height, Paper.Width)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1PreviewOutlineView
        Inherits TreeView
    End Class

    Public Class C1PreviewThumbnailView
        Inherits ListView
        Public Property UseImageAsThumbnail As Boolean
    End Class

    Public Class C1PreviewTextSearchPanel
        Inherits Panel
    End Class

    Public Class FileToolBar
        Public ReadOnly Property ToolStrip As New ToolStrip
        Public ReadOnly Property Open As New ToolStripButton("Open")
        Public ReadOnly Property Print As New ToolStripButton("Print")
        Public ReadOnly Property Save As New ToolStripButton("Save")
        Public ReadOnly Property PageSetup As New ToolStripButton("Page Setup")
        Public ReadOnly Property Reflow As New ToolStripButton("Reflow")
    End Class

    Public Class NavigationToolBar
        Public ReadOnly Property ToolStrip As New ToolStrip
        Public ReadOnly Property GoFirst As New ToolStripButton("|<")
        Public ReadOnly Property GoPrev As New ToolStripButton("<")
        Public ReadOnly Property GoNext As New ToolStripButton(">")
        Public ReadOnly Property GoLast As New ToolStripButton(">|")
        Public ReadOnly Property HistoryPrev As New ToolStripButton("Back")
        Public ReadOnly Property HistoryNext As New ToolStripButton("Forward")
        Public ReadOnly Property LblPage As New ToolStripLabel("Page")
        Public ReadOnly Property PageNo As New ToolStripTextBox With {.Width = 40}
        ''' <summary>
        ''' Nothing here updates this label, so it stays "of 0" unless set from outside, whereas
        ''' C1's navigation toolbar shows the document's page count.
        ''' </summary>
        Public ReadOnly Property LblOfPages As New ToolStripLabel("of 0")
        Public Property ToolTipPageNo As String
    End Class

    Public Class PageToolBar
        Public ReadOnly Property ToolStrip As New ToolStrip
        Public ReadOnly Property [Single] As New ToolStripButton("Single")
        Public ReadOnly Property Continuous As New ToolStripButton("Continuous")
        Public ReadOnly Property Facing As New ToolStripButton("Facing")
        Public ReadOnly Property FacingContinuous As New ToolStripButton("Facing Continuous")
    End Class

    Public Class TextToolBar
        Public ReadOnly Property ToolStrip As New ToolStrip
        Public ReadOnly Property Hand As New ToolStripButton("Hand")
        Public ReadOnly Property SelectText As New ToolStripButton("Select Text")
        Public ReadOnly Property Find As New ToolStripButton("Find")
    End Class

    Public Class ZoomToolBar
        Public ReadOnly Property ToolStrip As New ToolStrip
        Public ReadOnly Property ZoomIn As New ToolStripButton("+")
        Public ReadOnly Property ZoomOut As New ToolStripButton("-")
        Public ReadOnly Property ZoomFactor As New ToolStripTextBox With {.Width = 50}
        Public ReadOnly Property DropZoomFactor As New ToolStripDropDownButton
        Public ReadOnly Property ZoomTool As New ToolStripSplitButton("Zoom")
        Public ReadOnly Property ZoomInTool As New ToolStripMenuItem("Zoom In")
        Public ReadOnly Property ZoomOutTool As New ToolStripMenuItem("Zoom Out")
        Public Property ToolTipZoomIn As String
        Public Property ToolTipZoomOut As String
        Public Property ToolTipZoomFactor As String
        Public Property ToolTipZoomTool As String
        Public Property ToolTipToolZoomIn As String
        Public Property ToolTipToolZoomOut As String
    End Class

    Public Class PreviewToolBars
        Public ReadOnly Property File As New FileToolBar
        Public ReadOnly Property Navigation As New NavigationToolBar
        Public ReadOnly Property Page As New PageToolBar
        Public ReadOnly Property Text As New TextToolBar
        Public ReadOnly Property Zoom As New ZoomToolBar
    End Class

    Public Class C1PrintPreviewControl
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly _toolBars As New PreviewToolBars
        Private ReadOnly _barPanel As New ToolStripPanel With {.Dock = DockStyle.Top}
        Private ReadOnly _content As New Panel With {.Dock = DockStyle.Fill}
        Private ReadOnly _pane As New C1PreviewPane With {.Dock = DockStyle.Fill}
        Private ReadOnly _sideTabs As New TabControl With {.Dock = DockStyle.Left, .Width = 160, .Visible = False}
        Private ReadOnly _outline As New C1PreviewOutlineView With {.Dock = DockStyle.Fill}
        Private ReadOnly _thumbs As New C1PreviewThumbnailView With {.Dock = DockStyle.Fill}
        Private ReadOnly _search As New C1PreviewTextSearchPanel With {.Dock = DockStyle.Right, .Visible = False}
        Private _document As Object

        ''' <summary>
        ''' AvailablePreviewActions and ImageSet are only stored here: no button reads them. In C1's
        ''' control, the flags decide which preview actions the toolbars offer, and the image set
        ''' picks the toolbar icons.
        ''' </summary>
        Public Property AvailablePreviewActions As C1PreviewActionFlags = C1PreviewActionFlags.All
        Public Property ImageSet As ImageSetEnum
        Public Property OutlineViewCaption As String = ""

        Public Sub New()
            Dim tpThumbs As New TabPage("Thumbnails")
            tpThumbs.Controls.Add(_thumbs)
            Dim tpOutline As New TabPage("Outline")
            tpOutline.Controls.Add(_outline)
            _sideTabs.TabPages.Add(tpThumbs)
            _sideTabs.TabPages.Add(tpOutline)
            _content.Controls.Add(_pane)
            _content.Controls.Add(_search)
            _content.Controls.Add(_sideTabs)
            Controls.Add(_content)
            Controls.Add(_barPanel)
            With _toolBars
                For Each ts As ToolStrip In {.File.ToolStrip, .Navigation.ToolStrip, .Page.ToolStrip, .Zoom.ToolStrip, .Text.ToolStrip}
                    _barPanel.Controls.Add(ts)
                Next
                ' Open, Back, Forward, the text tools, the zoom-factor box, its drop-down and the
                ' zoom tool get no handler here, so clicking them does nothing, unlike C1's
                ' toolbars, where each runs its action.
                AddHandler .File.Print.Click, Sub(s, e) DoPrint()
                AddHandler .File.PageSetup.Click, Sub(s, e) DoPageSetup()
                AddHandler .File.Reflow.Click, Sub(s, e) _pane.Run("Reflow", Sub() _pane.InvalidatePreview())
                AddHandler .File.Save.Click, Sub(s, e) DoSave()
                AddHandler .Navigation.GoFirst.Click, Sub(s, e) GoPage(0)
                AddHandler .Navigation.GoPrev.Click, Sub(s, e) GoPage(_pane.StartPage - 1)
                AddHandler .Navigation.GoNext.Click, Sub(s, e) GoPage(_pane.StartPage + 1)
                AddHandler .Navigation.GoLast.Click, Sub(s, e) GoPage(Integer.MaxValue \ 2)
                AddHandler .Navigation.PageNo.KeyDown,
                    Sub(s, e)
                        Dim n As Integer
                        If e.KeyCode = Keys.Enter AndAlso Integer.TryParse(.Navigation.PageNo.Text, n) Then GoPage(n - 1)
                    End Sub
                AddHandler .Page.Single.Click, Sub(s, e) SetPageLayout(1, 1)
                ' Continuous only shows two rows of pages at a time here, not the scrolling run of
                ' pages that C1's control shows.
                AddHandler .Page.Continuous.Click, Sub(s, e) SetPageLayout(1, 2)
                AddHandler .Page.Facing.Click, Sub(s, e) SetPageLayout(2, 1)
                AddHandler .Page.FacingContinuous.Click, Sub(s, e) SetPageLayout(2, 2)
                AddHandler .Zoom.ZoomIn.Click, Sub(s, e) _pane.Run("ZoomIn", Sub() _pane.ZoomFactor *= 1.25)
                AddHandler .Zoom.ZoomOut.Click, Sub(s, e) _pane.Run("ZoomOut", Sub() _pane.ZoomFactor /= 1.25)
                AddHandler .Zoom.ZoomInTool.Click, Sub(s, e) _pane.Run("ZoomIn", Sub() _pane.ZoomFactor *= 1.25)
                AddHandler .Zoom.ZoomOutTool.Click, Sub(s, e) _pane.Run("ZoomOut", Sub() _pane.ZoomFactor /= 1.25)
                AddHandler _pane.StartPageChanged, Sub(s, e) .Navigation.PageNo.Text = (_pane.StartPage + 1).ToString()
            End With
        End Sub

        Public ReadOnly Property ToolBars As PreviewToolBars
            Get
                Return _toolBars
            End Get
        End Property

        Public ReadOnly Property PreviewPane As C1PreviewPane
            Get
                Return _pane
            End Get
        End Property

        Public ReadOnly Property ContentPanel As Panel
            Get
                Return _content
            End Get
        End Property

        Public ReadOnly Property PreviewOutlineView As C1PreviewOutlineView
            Get
                Return _outline
            End Get
        End Property

        Public ReadOnly Property PreviewThumbnailView As C1PreviewThumbnailView
            Get
                Return _thumbs
            End Get
        End Property

        Public ReadOnly Property PreviewTextSearchPanel As C1PreviewTextSearchPanel
            Get
                Return _search
            End Get
        End Property

        ' A PrintDocument to preview.
        Public Property Document As Object
            Get
                Return _document
            End Get
            Set(ByVal value As Object)
                _document = value
                ' Any value other than a PrintDocument is kept but previews nothing here, while
                ' C1's control also previews its own document types.
                _pane.Document = TryCast(value, PrintDocument)
                _toolBars.Navigation.PageNo.Text = "1"
            End Set
        End Property

        Private Sub GoPage(ByVal page As Integer)
            _pane.Run("GoPage", Sub() _pane.StartPage = Math.Max(0, page))
        End Sub

        Private Sub SetPageLayout(ByVal cols As Integer, ByVal rows As Integer)
            _pane.Run("PageLayout", Sub()
                                        _pane.Columns = cols
                                        _pane.Rows = rows
                                    End Sub)
        End Sub

        Private Sub DoPrint()
            Dim doc As PrintDocument = TryCast(_document, PrintDocument)
            If doc Is Nothing Then Return
            _pane.Run("Print", Sub()
                                   Using dlg As New PrintDialog With {.Document = doc, .UseEXDialog = True}
                                       If dlg.ShowDialog(FindForm()) = DialogResult.OK Then
                                           ' Mono's preview leaves its own controller on the document.
                                           doc.PrintController = New PrinterController
                                           AddHandler doc.QueryPageSettings, AddressOf _pane.TurnLandscape
                                           doc.Print()
                                           RemoveHandler doc.QueryPageSettings, AddressOf _pane.TurnLandscape
                                       End If
                                   End Using
                               End Sub)
        End Sub

        Private Sub DoPageSetup()
            Dim doc As PrintDocument = TryCast(_document, PrintDocument)
            If doc Is Nothing Then Return
            _pane.Run("PageSetup", Sub()
                                       Using dlg As New PageSetupDialog With {.Document = doc}
                                           If dlg.ShowDialog(FindForm()) = DialogResult.OK Then _pane.InvalidatePreview()
                                       End Using
                                   End Sub)
        End Sub

        Private Sub DoSave()
            If TypeOf _document IsNot PrintDocument Then Return
            _pane.Run("Save", Sub()
                                  ' Only PDF is offered and ExportOptions is never read, unlike
                                  ' C1's control, whose save dialog lists the export formats its
                                  ' options enable.
                                  Using dlg As New SaveFileDialog With {.Filter = "PDF files (*.pdf)|*.pdf", .DefaultExt = "pdf"}
                                      If dlg.ShowDialog(FindForm()) = DialogResult.OK Then
                                          Dim ex As New C1.C1Preview.Export.PdfExporter With {.Document = _document}
                                          ex.Export(dlg.FileName)
                                      End If
                                  End Using
                              End Sub)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ' Prints the pages on the printer. Mono's printer graphics set text in points whatever the page
        ' unit, and keep one graphics for all pages: each page is drawn in points scaled to the
        ' hundredths of an inch it is laid out in.
        Private Class PrinterController
            Inherits StandardPrintController

            Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
                Dim g As Graphics = MyBase.OnStartPage(document, e)
                g.ResetTransform()
                g.PageUnit = GraphicsUnit.Point
                g.ScaleTransform(0.72F, 0.72F)
                Return g
            End Function
        End Class
    End Class

End Namespace
