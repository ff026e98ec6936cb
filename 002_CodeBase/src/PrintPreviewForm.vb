' Shows a print preview of a document passed in as an object, lets the user move between pages and
' zoom, and prints it. The constructor binds the document to the preview control, hooks
' TurnLandscape to run before each page, and fills the zoom list. Keys, the wheel, buttons and the
' page box all move the preview's zero-based StartPage, while the page box shows it one-based. A
' shared Loading flag is raised whenever code writes the page box, so that box's TextChanged
' handler does not navigate a second time. Printing swaps in the nested controller just before
' Print is called.
Option Explicit On
Friend Class PrintPreviewForm

#Region "Private Variables"

    ''' <summary>
    ''' Starts True so that control events raised during construction are ignored; it is set False
    ''' at the end of the constructor.
    ''' </summary>
    Private Loading As Boolean = True
    ''' <summary>
    ''' Typed Object, so members such as PageCount are resolved at run time through late binding.
    ''' </summary>
    Private PrintDocument As Object
    Private TextBoxNormalColor, TextBoxErrorColor As Color

#End Region

#Region "Initialization"

    Friend Sub New(ByVal PrintDocument As Object)

        InitializeComponent()
        SetFonts(Me)
        KeyPreview = True
        ' Taken before maximizing, so the designed size becomes the smallest the window can be
        ' restored to.
        MinimumSize = Size
        WindowState = FormWindowState.Maximized

        TextBoxNormalColor = SystemColors.Window
        TextBoxErrorColor = Color.MistyRose

        Me.PrintDocument = PrintDocument
        PVW_PrintPreview.Document = CType(Me.PrintDocument, Printing.PrintDocument)
        AddHandler PVW_PrintPreview.Document.QueryPageSettings, AddressOf TurnLandscape
        PVW_PrintPreview.StartPage = 0
        TXT_Page.Text = "1"
        BTN_PrevPage.Left += 5
        TXT_Page.Left += 5
        ' Places the next button 7 pixels past the right edge of the page box.
        BTN_NextPage.Left = TXT_Page.Left + TXT_Page.Width + 7

        CMB_Zoom.BindStart()
        ' -1 is the marker for automatic zoom that the selection handler checks for.
        CMB_Zoom.AFTListAdd("Auto", -1)
        CMB_Zoom.AFTListAdd("500%", 500)
        CMB_Zoom.AFTListAdd("200%", 200)
        CMB_Zoom.AFTListAdd("100%", 100)
        CMB_Zoom.AFTListAdd("50%", 50)
        CMB_Zoom.AFTListAdd("25%", 25)
        CMB_Zoom.BindEnd()
        CMB_Zoom.AFTListSetSelectedItem(-1)
        PVW_PrintPreview.AutoZoom = True

        Loading = False

    End Sub

#End Region

#Region "PrintDocument Event Handlers" 'Not needed right now.

    Private Sub PrintDocument_OnEndPrint()

    End Sub

#End Region

#Region "KeyDown/MouseWheel Event Handlers"

    ''' <summary>
    ''' With KeyPreview on, the form sees these keys before the focused control does.
    ''' </summary>
    Private Sub PrintPreviewForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.PageUp, Keys.Up, Keys.Left
                PreviousPage()
            Case Keys.PageDown, Keys.Down, Keys.Right
                NextPage()
            Case Keys.Home
                FirstPage()
            Case Keys.End
                LastPage()
        End Select

    End Sub

    Private Sub PrintPreviewForm_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel

        ' A positive delta (wheel turned away) goes back a page; zero or negative goes forward.
        If e.Delta > 0 Then
            PreviousPage()
        Else
            NextPage()
        End If

    End Sub

#End Region

#Region "Print Preview Button Event Handlers"

    Private Sub BTN_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Close.Click

        Close()

    End Sub

    Private Sub FirstPage()

        Loading = True
        TXT_Page.Text = "1"
        PVW_PrintPreview.StartPage = 0
        Loading = False

    End Sub

    Private Sub LastPage()

        Loading = True
        TXT_Page.Text = PrintDocument.PageCount.ToString
        ' With PageCount 5, the box shows "5" and StartPage becomes 4.
        PVW_PrintPreview.StartPage = CInt(PrintDocument.PageCount - 1)
        Loading = False

    End Sub

    Private Sub PreviousPage()

        If PVW_PrintPreview.StartPage > 0 Then
            Loading = True
            ' StartPage is zero-based and the box is one-based, so the new index StartPage-1 shows
            ' as StartPage. From StartPage 3, the box shows "3" and StartPage becomes 2.
            TXT_Page.Text = (PVW_PrintPreview.StartPage - 1 + 1).ToString
            PVW_PrintPreview.StartPage -= 1
            Loading = False
        End If

    End Sub

    Private Sub NextPage()

        If PVW_PrintPreview.StartPage < PrintDocument.PageCount - 1 Then
            Loading = True
            TXT_Page.Text = (PVW_PrintPreview.StartPage + 1 + 1).ToString
            PVW_PrintPreview.StartPage += 1
            Loading = False
        End If

    End Sub

#End Region

#Region "PrintPreviewControl Event Handlers"

    Private Sub CMB_Zoom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CMB_Zoom.KeyDown

        Select Case e.KeyCode
            ' The form has already turned the page for these keys, so marking them handled stops
            ' the combo from also changing the zoom.
            Case Keys.PageUp, Keys.PageDown, Keys.End, Keys.Home, Keys.Left, Keys.Up, Keys.Right, Keys.Down
                e.Handled = True
        End Select

    End Sub

    Private Sub CMB_Zoom_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_Zoom.SelectionChangeCommitted

        If Loading = True Then Exit Sub

        If CMB_Zoom.AFTListSelectedValue = -1 Then
            PVW_PrintPreview.AutoZoom = True
        Else
            PVW_PrintPreview.AutoZoom = False
            ' A list value of 200 gives a zoom of 2.0.
            PVW_PrintPreview.Zoom = CMB_Zoom.AFTListSelectedValue / 100
        End If

    End Sub

#End Region

#Region "Printer Event Handlers"

    Private Sub BTN_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Print.Click

        Dim Dlg As New PrintDialog
        Dlg.Document = CType(PrintDocument, Printing.PrintDocument)

        If Dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The document keeps the settings chosen in the dialog.
            PrintDocument.PrinterSettings = Dlg.PrinterSettings
            ' Mono's preview leaves its own controller on the document.
            PrintDocument.PrintController = New PrinterController
            PrintDocument.Print()
        End If

    End Sub

    Private Sub BTN_NextPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_NextPage.Click

        NextPage()

    End Sub

    Private Sub BTN_PrevPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_PrevPage.Click

        PreviousPage()

    End Sub

    Private Sub TXT_Page_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_Page.TextChanged

        ' A page change made in code always leaves a valid number, so any error color is cleared.
        If Loading = True Then
            TXT_Page.BackColor = TextBoxNormalColor
            Exit Sub
        End If

        Dim pn As Integer
        ' With 5 pages, "3" moves to StartPage 2. "0", "9" or "abc" turn the box red and leave the
        ' page unchanged.
        If Int32.TryParse(TXT_Page.Text, pn) = True AndAlso _
            pn >= 1 AndAlso _
            pn <= PrintDocument.PageCount Then
            PVW_PrintPreview.StartPage = pn - 1
            TXT_Page.BackColor = TextBoxNormalColor
        Else
            TXT_Page.BackColor = TextBoxErrorColor
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Mono's preview draws each page on a sheet of the paper's upright size, and its printer lays a
    ''' landscape page's margins out turned: a landscape page is handed over as upright paper of the
    ''' turned size, with its margins kept.
    ''' </summary>
    Private Sub TurnLandscape(ByVal sender As Object, ByVal e As Printing.QueryPageSettingsEventArgs)
        ' Runs before each page is laid out; upright pages pass through untouched.
        If Not e.PageSettings.Landscape Then Return
        Dim Paper As Printing.PaperSize = e.PageSettings.PaperSize
        e.PageSettings.Landscape = False
        ' A landscape page on 850 by 1100 paper becomes an upright page on 1100 by 850 paper.
        e.PageSettings.PaperSize = New Printing.PaperSize(Paper.PaperName, Paper.Height, Paper.Width)
    End Sub

    ''' <summary>
    ''' Prints the pages on the printer. Mono's printer graphics set text in points whatever the page
    ''' unit, and keep one graphics for all pages: each page is drawn in points scaled to the
    ''' hundredths of an inch it is laid out in.
    ''' </summary>
    Private Class PrinterController
        Inherits Printing.StandardPrintController

        Public Overrides Function OnStartPage(ByVal document As Printing.PrintDocument, ByVal e As Printing.PrintPageEventArgs) As System.Drawing.Graphics
            Dim g As System.Drawing.Graphics = MyBase.OnStartPage(document, e)
            ' Clears the scale set for the previous page on the shared graphics, so it does not
            ' compound from page to page.
            g.ResetTransform()
            g.PageUnit = GraphicsUnit.Point
            ' 72 points make an inch, so one hundredth of an inch is 0.72 points; 100 units (one
            ' inch) are drawn as 72 points.
            g.ScaleTransform(0.72F, 0.72F)
            Return g
        End Function
    End Class

End Class
