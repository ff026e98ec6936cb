' Shows a print preview of the shared PrinterMod.PrinterDoc for the form's Diagram and lets the
' user change orientation, scale, page spread, maximum page count, selected-only printing and page
' layout, each change ending in a press of the preview's Reflow button so the pages are rendered
' again. Load lays out the toolbars and loads the scale trackbar from
' Diagram.RENVEVIAPageConfiguration. Shown attaches EndPrint, shrinks the scale so the diagram
' fits within six by six pages, assigns the document, and exports straight to PDF and closes when
' a file name is already set. FormClosing detaches the document handlers and writes margins,
' orientation, paper and scaling back into that configuration. Diagram must be assigned before the
' form loads, since Load reads it at once.
Imports C1.C1Preview
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Math
Imports CodeBase.PrinterMod

Partial Class PrinterForm
    Inherits System.Windows.Forms.Form
    Private mvarPrimaryWindow As Integer
    Private mvarCenterHorizontal As Boolean
    Private mvarCenterVertical As Boolean
    Private mvarPages As Integer
    Private mvarFitToPage As Boolean
    Private mvarPreview As Boolean
    Private mvarPageBorderPenWidth As Integer
    Private mvarTableBorderPenWidth As Integer
    Private mvarTablePenWidth As Integer
    Public ContentTitle As String
    Public Monochrome As Boolean
    Public PrintSelectedObjects As Boolean
    Public PrintHiddenObjects As Boolean
    Public PrintBackgroundPicture As Boolean
    Public PrintGrid As Boolean
    ''' <summary>
    ''' The diagram whose objects, print scale and page configuration this form reads and changes;
    ''' nearly every handler uses it without a null check.
    ''' </summary>
    Friend Property Diagram As AFTDiagram
    Private mvarSendTo As GlobalMod.SendToEnum
    Public ExportFileName As String
    Public Property BoxPosition As String = "Title Bottom"
    Public Property SendTo As GlobalMod.SendToEnum = GlobalMod.SendToEnum.SendToPDF

    Public Enum BoxPositionEnum
        None
        Top
        Bottom
    End Enum

    Public Enum LineCountEnum
        None
        SingleLine
        DoubleLine
    End Enum

    ''' <summary>
    ''' Page configuration sets in PrinterMod.PrintPageConfigs, as the settings file stores them.
    ''' </summary>
    Public Enum PageEnum
        ''' <summary>
        ''' Numbering starts at 1, so zero names no configuration set.
        ''' </summary>
        Draft = 1
        Final = 2
        Report = 3
        Manual1 = 4
        Manual2 = 5
    End Enum

    Public Property PrimaryWindow As Integer
        Get
            Return mvarPrimaryWindow
        End Get
        Set(value As Integer)
            mvarPrimaryWindow = value
        End Set
    End Property
    Public Property LineCount As LineCountEnum = LineCountEnum.SingleLine
    Public Property LineDashStyle As Drawing.Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
    Public Property LineColor As Color = Color.Black
    ''' <summary>
    ''' Becomes True partway through Load; handlers that test it do nothing before that point.
    ''' </summary>
    Dim loaded As Boolean
    ''' <summary>
    ''' Returns Cancel to the ShowDialog caller, the same result as tsbCancel.
    ''' </summary>
    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' PrinterDoc is module-level and outlives this form, so the handlers added to it must come off
    ''' here or a closed form would keep receiving its events. The settings are saved after that.
    ''' Scaling is stored as a whole percent, so a PrintScale of 0.75 is saved as 75.
    ''' </summary>
    Private Sub PrinterForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim doc As Printing.PrintDocument = PrinterMod.PrinterDoc
        RemoveHandler doc.QueryPageSettings, AddressOf QueryPageSettings
        RemoveHandler doc.EndPrint, AddressOf endPrint
        Diagram.RENVEVIAPageConfiguration.marginBottom = doc.DefaultPageSettings.Margins.Bottom
        Diagram.RENVEVIAPageConfiguration.marginLeft = doc.DefaultPageSettings.Margins.Left
        Diagram.RENVEVIAPageConfiguration.marginRight = doc.DefaultPageSettings.Margins.Right
        Diagram.RENVEVIAPageConfiguration.marginTop = doc.DefaultPageSettings.Margins.Top
        Diagram.RENVEVIAPageConfiguration.Landscape = doc.DefaultPageSettings.Landscape
        ' The paper is stored by casting its RawKind to PaperKind rather than by keeping the
        ' PaperSize object.
        Diagram.RENVEVIAPageConfiguration.PaperKind = CType(doc.DefaultPageSettings.PaperSize.RawKind, Printing.PaperKind)
        Diagram.RENVEVIAPageConfiguration.Scaling = CInt(Diagram.PrintScale * 100)
    End Sub

    Private Sub PrinterForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
        Dim rect As RectangleF = Diagram.Document.ComputeBounds
        With Me
            .Text = AFTAppName & " Print Preview"
            .Icon = FORMMDI.Icon
        End With
        C1PrintPreviewControl1.Dock = DockStyle.Fill
        C1PrintPreviewControl1.BringToFront()
        Dim doc As Printing.PrintDocument = PrinterMod.PrinterDoc
        C1PrintPreviewControl1.PreviewPane.BringToFront()
        ' Drops the second page of any TabControl in the preview's content panel; a control with
        ' fewer than two tabs throws, and that exception is ignored.
        For Each c As Control In C1PrintPreviewControl1.ContentPanel.Controls
            If TypeOf c Is TabControl Then
                Dim tctl As TabControl = CType(c, TabControl)
                Try
                    tctl.TabPages.Remove(tctl.TabPages(1))
                Catch ex As Exception
                End Try
            End If
        Next
        ' Places the File, Navigation, Page, Zoom and Text strips 100 pixels apart on one row,
        ' then hides the Open button and the Zoom and Text strips.
        C1PrintPreviewControl1.ToolBars.File.ToolStrip.Location = New System.Drawing.Point(0, 0)
        C1PrintPreviewControl1.ToolBars.File.Open.Visible = False
        C1PrintPreviewControl1.ToolBars.Navigation.ToolStrip.Location = New System.Drawing.Point(100, 0)
        C1PrintPreviewControl1.ToolBars.Page.ToolStrip.Location = New System.Drawing.Point(200, 0)
        C1PrintPreviewControl1.ToolBars.Zoom.ToolStrip.Location = New System.Drawing.Point(300, 0)
        C1PrintPreviewControl1.ToolBars.Zoom.ToolStrip.Visible = False
        C1PrintPreviewControl1.ToolBars.Text.ToolStrip.Location = New System.Drawing.Point(400, 0)
        C1PrintPreviewControl1.ToolBars.Text.ToolStrip.Visible = False
        Me.WindowState = FormWindowState.Maximized
        loaded = True
        Try
            ' Clamps the saved scaling to the trackbar maximum. A value below the minimum throws
            ' instead, and the Catch then also skips SetFitToPageText.
            If Diagram.RENVEVIAPageConfiguration.Scaling > Me.tbScaleing.Maximum Then
                Me.tbScaleing.Value = Me.tbScaleing.Maximum
            Else
                Me.tbScaleing.Value = Diagram.RENVEVIAPageConfiguration.Scaling
            End If
            SetFitToPageText()

        Catch ex As Exception
        End Try
        ' Keeps the two orientation buttons opposite each other, matching the document's current
        ' setting.
        If doc.DefaultPageSettings.Landscape Then
            Me.tsb_Landscape.Checked = True
            Me.tsb_Portrait.Checked = False
        Else
            Me.tsb_Landscape.Checked = False
            Me.tsb_Portrait.Checked = True
        End If
        AddHandler C1PrintPreviewControl1.PreviewPane.UserAction, AddressOf UserAction
        AddHandler C1PrintPreviewControl1.PreviewPane.PreviewAction, AddressOf PreviewAction
        AddHandler PrinterMod.PrinterDoc.QueryPageSettings, AddressOf QueryPageSettings
        ' Each scale menu item passes its Tag to FitToPages(String), so the Tag decides between a
        ' fixed page spread and the page dialog.
        For Each tsi As ToolStripItem In cmdDDScale.DropDownItems
            AddHandler tsi.Click, AddressOf mScaleclick
        Next
        AddHandler btSelectedOnly.Click, AddressOf SelectedOnlyClick
        For Each tsi As ToolStripItem In ddMax.DropDownItems
            AddHandler tsi.Click, AddressOf mMaxPageclick
        Next
        ' With no export nothing happens. A jpg export is fitted to a single page; Shown repeats
        ' this after the document is assigned. Any other format with no file name only shows a
        ' hint about saving.
        If Diagram.RENVEVIAPageConfiguration.ExportAs = PrinterMod.ExportEnum.none Then
        ElseIf Diagram.RENVEVIAPageConfiguration.ExportAs = PrinterMod.ExportEnum.jpg Then
            Me.FitToPages(1, 1)
        Else
            If Diagram.RENVEVIAPageConfiguration.Filename = "" Then
                MsgBox("You can save your document to PDF and other file formats.  Click the ""Save File"" Icon to choose your file name and document format.", MsgBoxStyle.OkOnly, AFTAppName)
            End If
        End If
        ' While a CurveFitConfigurationForm is open, the selected-only and max-page controls are
        ' hidden and the per-window setup below is skipped.
        Dim isCurve As Boolean = False
        For Each f As Form In My.Application.OpenForms
            If TypeOf f Is CurveFitConfigurationForm Then
                isCurve = True
            End If
        Next
        If isCurve Then
            btSelectedOnly.Visible = False
            ddMax.Visible = False
            Exit Sub
        End If
        ' The model data, output and graph windows lose the scaling controls and selected-only.
        ' The visual report window loses selected-only and max pages. The workspace loses max
        ' pages and disables selected-only when nothing is selected.
        Select Case FORMMDI.PrimaryWindowActive
            Case GlobalMod.PrimaryWindowEnum.MODEL_DATA_WINDOW, GlobalMod.PrimaryWindowEnum.OUTPUT_WINDOW, GlobalMod.PrimaryWindowEnum.GRAPH_RESULTS_WINDOW
                Me.tbScaleDefault.Visible = False
                Me.tbScaleing.Visible = False
                Me.cmdDDScale.Visible = False
                btSelectedOnly.Visible = False
            Case GlobalMod.PrimaryWindowEnum.VISUAL_REPORT_WINDOW
                btSelectedOnly.Visible = False
                ddMax.Visible = False
            Case GlobalMod.PrimaryWindowEnum.WORKSPACE_WINDOW
                ddMax.Visible = False
                If FORMWorkspace.DiagramWS.Selection.Count > 0 Then
                Else
                    btSelectedOnly.Enabled = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Checks only the clicked item, so every item in ddMax must be a ToolStripMenuItem for the
    ''' loop's conversion to succeed. A numeric Tag such as "4" sets RENVEVIAMaxPrintPages to 4 and
    ''' the label to "Max Pages: 4". Any other Tag stores -1 and shows "None". The reflow then
    ''' renders the pages again under the new limit.
    ''' </summary>
    Public Sub mMaxPageclick(o As Object, e As EventArgs)
        Dim tsi As ToolStripItem = o
        Dim tag As String = CStr(tsi.Tag)
        For Each ta As ToolStripMenuItem In ddMax.DropDownItems
            ta.Checked = False
        Next
        CType(o, ToolStripMenuItem).Checked = True
        If IsNumeric(tag) Then
            Me.Diagram.RENVEVIAMaxPrintPages = CInt(tag)
            ddMax.Text = "Max Pages: " & tag
        Else
            Me.Diagram.RENVEVIAMaxPrintPages = -1
            ddMax.Text = "Max Pages: None"
        End If
        C1PrintPreviewControl1.ToolBars.File.Reflow.PerformClick()

    End Sub

    ''' <summary>
    ''' A Tag like "2,3" fits the diagram to 2 columns by 3 rows; a Tag without a comma opens the
    ''' page-count dialog.
    ''' </summary>
    Public Sub mScaleclick(o As Object, e As EventArgs)
        Dim tsi As ToolStripItem = o
        Dim tag As String = CStr(tsi.Tag)
        FitToPages(tag)
    End Sub

    ''' <summary>
    ''' Only pipes, junctions and labels are affected; other document objects keep their visibility.
    ''' A label counts as selected when its parent junction is selected, and if that lookup throws
    ''' the label counts as unselected. When the button is checked, unselected objects are both
    ''' hidden and made non-printable. When it is unchecked, all three kinds are restored, whatever
    ''' they were before.
    ''' </summary>
    Public Sub SelectedOnlyClick(o As Object, e As EventArgs)
        Dim myEnum As Northwoods.Go.GoLayerCollectionObjectEnumerator = Me.Diagram.Document.GetEnumerator
        Do While myEnum.MoveNext
            If TypeOf myEnum.Current Is AFTDiagramPipe Or TypeOf myEnum.Current Is RENVEVIADiagramJunction Or TypeOf myEnum.Current Is AFTDiagramLabel Then
                Dim cselected As Boolean = False
                If TypeOf myEnum.Current Is AFTDiagramPipe Then cselected = CType(myEnum.Current, AFTDiagramPipe).AFTPipe.Selected
                If TypeOf myEnum.Current Is RENVEVIADiagramJunction Then cselected = CType(myEnum.Current, RENVEVIADiagramJunction).RENVEVIAJunction.Selected
                If TypeOf myEnum.Current Is AFTDiagramLabel Then
                    Try
                        cselected = CType(myEnum.Current, AFTDiagramLabel).ParentObj.RENVEVIAJunction.Selected
                    Catch ex As Exception
                    End Try
                End If
                If btSelectedOnly.Checked Then
                    If cselected Then
                        myEnum.Current.Visible = True
                        myEnum.Current.Printable = True
                    Else
                        myEnum.Current.Visible = False
                        myEnum.Current.Printable = False
                    End If
                Else
                    myEnum.Current.Visible = True
                    myEnum.Current.Printable = True
                End If
            End If
        Loop
        If btSelectedOnly.Checked Then
            btSelectedOnly.Image = My.Resources.iconCheckboxYes
        Else
            btSelectedOnly.Image = My.Resources.iconCheckboxNo
        End If
        Me.Diagram.Document.InvalidateViews()
        C1PrintPreviewControl1.ToolBars.File.Reflow.PerformClick()

    End Sub

    ''' <summary>
    ''' Shows the current PrintScale as a rounded percent; for example, 0.756 becomes "Fit to Page
    ''' (76%)".
    ''' </summary>
    Public Sub SetFitToPageText()
        If Diagram Is Nothing Then
            tbScaleDefault.Text = "Fit to Page"
        Else
            tbScaleDefault.Text = "Fit to Page (" & Format(Diagram.PrintScale * 100, "###") & "%)"
        End If
    End Sub

    Public Sub UserAction(o As Object, e As C1.Win.C1Preview.UserActionEventArgs)
    End Sub

    Public Sub PreviewAction(o As Object, e As C1.Win.C1Preview.DocumentActionEventArgs)
    End Sub

    ''' <summary>
    ''' Runs for each page before it prints. Only with custom page printing, it caps the margins at
    ''' 250 on the left and right and 300 at the top and bottom, in hundredths of an inch; for
    ''' example, a left margin of 300 becomes 250. Smaller margins are left as they are.
    ''' </summary>
    Public Sub QueryPageSettings(o As Object, e As System.Drawing.Printing.QueryPageSettingsEventArgs)
        If Me.Diagram.RENVEVIACustomPagePrinting Then
            If e.PageSettings.Margins.Left > 250 Then
                e.PageSettings.Margins.Left = 250
            End If
            If e.PageSettings.Margins.Right > 250 Then
                e.PageSettings.Margins.Right = 250
            End If
            If e.PageSettings.Margins.Top > 300 Then
                e.PageSettings.Margins.Top = 300
            End If
            If e.PageSettings.Margins.Bottom > 300 Then
                e.PageSettings.Margins.Bottom = 300
            End If

        End If
    End Sub
    Public Property BoxSize As Integer = 100
    Dim CurrentZoomFactor As Single = 1.0!
    Dim LastRows As Integer = 3
    Dim LastCols As Integer = 3
    ''' <summary>
    ''' Index 0 leaves the parsed value unset; any other entry parses the combo text as a Single,
    ''' and the result stays local to this method.
    ''' </summary>
    Private Sub ZoomView(ByRef ComboZoom As AFTComboBox)
        If Not loaded Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim ZoomFactor As Single
        Dim TimesThru As Single = 360
        Dim itm As Integer = ComboZoom.SelectedIndex
        Dim tDbl As Single
        Select Case itm
            Case 0
            Case Else
                Dim str As String = ComboZoom.Text
                tDbl = CommonNumbers.CSingle(str, False, False)
        End Select
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub


    Private Sub BTN_cmdPage_First_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub BTN_cmdPage_Last_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub BTN_cmdPage_Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    ''' <summary>
    ''' Both orientation buttons share this handler. The clicked button's checked state picks the
    ''' orientation, and the other button is set to the opposite. Nothing changes unless the preview
    ''' holds a PrintDocument, but the reflow runs either way.
    ''' </summary>
    Private Sub tsb_pl_Click(sender As Object, e As EventArgs) Handles tsb_Portrait.Click, tsb_Landscape.Click
        If Not loaded Then Exit Sub
        If TypeOf C1PrintPreviewControl1.Document Is Printing.PrintDocument Then
            Dim doc As Printing.PrintDocument = C1PrintPreviewControl1.Document
            If sender Is tsb_Landscape Then
                If Me.tsb_Landscape.Checked Then
                    doc.DefaultPageSettings.Landscape = True
                    Me.tsb_Portrait.Checked = False
                Else
                    doc.DefaultPageSettings.Landscape = False
                    Me.tsb_Portrait.Checked = True
                End If

            Else
                If Me.tsb_Portrait.Checked Then
                    doc.DefaultPageSettings.Landscape = False
                    Me.tsb_Landscape.Checked = False
                Else
                    doc.DefaultPageSettings.Landscape = True
                    Me.tsb_Landscape.Checked = True
                End If
            End If
        End If
        C1PrintPreviewControl1.ToolBars.File.Reflow.PerformClick()
    End Sub

    ''' <summary>
    ''' The dialog edits a clone, so cancelling leaves the diagram's configuration untouched, and on
    ''' OK a clone of the result replaces it. The dialog takes the paper width only in portrait, and
    ''' any width above 1200 is cut to 1100: 1400 becomes 1100, while 1150 stays.
    ''' </summary>
    Private Sub cmb_Title_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ts_opt.Click
        If Not loaded Then Exit Sub
        Dim configform As New PrintPageConfig
        configform.config = Diagram.RENVEVIAPageConfiguration.Clone

        If TypeOf C1PrintPreviewControl1.Document Is Printing.PrintDocument Then
            Dim doc As Printing.PrintDocument = C1PrintPreviewControl1.Document
            If doc.DefaultPageSettings.Landscape Then
            Else
                configform.Width = doc.DefaultPageSettings.PaperSize.Width
            End If
            If configform.Width > 1200 Then configform.Width = 1100
            configform.MarginLeft = doc.DefaultPageSettings.Margins.Left
            configform.MarginRight = doc.DefaultPageSettings.Margins.Right
            Dim res As DialogResult = configform.ShowDialog
            If res = Windows.Forms.DialogResult.OK Then
                Diagram.RENVEVIAPageConfiguration = configform.config.Clone
                C1PrintPreviewControl1.ToolBars.File.Reflow.PerformClick()
            End If
        End If
    End Sub

    Private Sub tsbCancel_Click(sender As Object, e As EventArgs) Handles tsbCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the preview to actual size and updates the zoom label to match.
    ''' </summary>
    Private Sub tb_Zoom100_Click(sender As Object, e As EventArgs) Handles tb_Zoom100.Click
        C1PrintPreviewControl1.PreviewPane.ZoomFactor = 1.0
        tb_Zoom100.Text = "100%"
    End Sub
    ''' <summary>
    ''' The trackbar gives a percent, so 150 sets a zoom factor of 1.5. The label reads the factor
    ''' back from the pane, so if setting it threw, the label shows the zoom still in effect.
    ''' </summary>
    Private Sub tb_ZoomGlobalTrack_ValueChanged(sender As Object, e As EventArgs) Handles tb_ZoomGlobalTrack.ValueChanged
        If Not loaded Then Exit Sub
        Try
            C1PrintPreviewControl1.PreviewPane.ZoomFactor = tb_ZoomGlobalTrack.Value / 100
        Catch ex As Exception
        End Try
        tb_Zoom100.Text = CInt(C1PrintPreviewControl1.PreviewPane.ZoomFactor * 100) & "%"
    End Sub

    ''' <summary>
    ''' The scale is applied only when the mouse is released, not on each ValueChanged, so dragging
    ''' does not reflow at every step. The configuration first records the scale in use before this
    ''' change; FormClosing later overwrites it with the current one.
    ''' </summary>
    Private Sub tbScaleing_MouseUp(sender As Object, e As MouseEventArgs) Handles tbScaleing.MouseUp
        If Not loaded Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            Diagram.RENVEVIAPageConfiguration.Scaling = CInt(Diagram.PrintScale * 100)
            Diagram.PrintScale = tbScaleing.Value / 100
            SetFitToPageText()
            C1PrintPreviewControl1.ToolBars.File.Reflow.PerformClick()
        Catch ex As Exception
        End Try
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' During a drag the label still shows PrintScale, which changes only on mouse release.
    ''' </summary>
    Private Sub tbScaleing_ValueChanged(sender As Object, e As EventArgs) Handles tbScaleing.ValueChanged
        SetFitToPageText()
    End Sub

    ''' <summary>
    ''' Fits the whole diagram onto a single page.
    ''' </summary>
    Private Sub tbScaleDefault_Click(sender As Object, e As EventArgs) Handles tbScaleDefault.Click
        If Not loaded Then Exit Sub
        FitToPages(1, 1)
    End Sub

    ''' <summary>
    ''' LastCols and LastRows hold list indexes. A chosen value is stored minus one, so the dialog
    ''' reopens on the same entry only while the combo lists run 1, 2, 3 in order. The default of 3
    ''' preselects the fourth entry. loadCombos has to run before the indexes are set.
    ''' </summary>
    Public Sub FitToPages(ByVal s As String)
        If s.Contains(",") Then
            Dim page() As String = s.Split(","c)
            FitToPages(CInt(page(0)), CInt(page(1)))
            Exit Sub
        End If
        Dim dlg As New PrinterFormPages
        dlg.loadCombos()
        dlg.ComboBox1.SelectedIndex = LastCols
        dlg.ComboBox2.SelectedIndex = LastRows

        Dim res As Windows.Forms.DialogResult = dlg.ShowDialog
        If res = Windows.Forms.DialogResult.OK Then
            LastCols = CInt(dlg.ComboBox1.SelectedItem) - 1
            LastRows = CInt(dlg.ComboBox2.SelectedItem) - 1
            FitToPages(CInt(dlg.ComboBox1.SelectedItem), CInt(dlg.ComboBox2.SelectedItem))
        End If
    End Sub

    ''' <summary>
    ''' The printable area is the page bounds minus the margins. The scale is the smaller of the two
    ''' fits, so the diagram spans at most cols by Rows pages. For example, with 850 by 1100 bounds
    ''' and 50 on each margin, the area is 750 by 1000. A 3000 by 1500 diagram on 2 columns and 1
    ''' row gives min(1500/3000, 1000/1500) = 0.5. A diagram no larger than 1 by 1 keeps its scale.
    ''' Any error is swallowed, and the cursor is always restored.
    ''' </summary>
    Public Sub FitToPages(ByVal cols As Integer, ByVal Rows As Integer)
        Try

            Me.Cursor = Cursors.WaitCursor
            Dim docSize As SizeF = Diagram.PrintDocumentSize
            If docSize.Width > 1 OrElse docSize.Height > 1 Then
                Dim bounds As Rectangle = CType(C1PrintPreviewControl1.Document, Printing.PrintDocument).DefaultPageSettings.Bounds
                Dim margins As Printing.Margins = CType(C1PrintPreviewControl1.Document, Printing.PrintDocument).DefaultPageSettings.Margins
                Dim marginWidth As Single = bounds.Width - (margins.Left + margins.Right)
                Dim marginHeight As Single = bounds.Height - (margins.Top + margins.Bottom)
                Dim scale1 As Single = (marginWidth * cols) / docSize.Width
                Dim scale2 As Single = (marginHeight * Rows) / docSize.Height
                Dim scale As Single = Math.Min(scale1, scale2)
                Diagram.PrintScale = scale
            End If
            C1PrintPreviewControl1.ToolBars.File.Reflow.PerformClick()
            ' The trackbar shows the new scale as a percent, clamped to its maximum.
            If Diagram.PrintScale * 100 > tbScaleing.Maximum Then
                tbScaleing.Value = tbScaleing.Maximum
            Else
                tbScaleing.Value = CInt(Diagram.PrintScale * 100)
            End If
            SetFitToPageText()
        Catch ex As Exception
        End Try
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Uses the same fit as FitToPages, with one count applied to both rows and columns. It returns
    ''' 1 when the diagram is no larger than 1 by 1 or when anything throws.
    ''' </summary>
    Public Function GetScale(ByVal doc As Printing.PrintDocument, ByVal RowsCols As Integer) As Single
        Try
            Dim docSize As SizeF = Diagram.PrintDocumentSize

            If docSize.Width > 1 OrElse docSize.Height > 1 Then
                Dim bounds As Rectangle = doc.DefaultPageSettings.Bounds
                Dim margins As Printing.Margins = doc.DefaultPageSettings.Margins

                'Determine real page width/height in hundredths inch.
                Dim marginWidth As Single = bounds.Width - (margins.Left + margins.Right)
                Dim marginHeight As Single = bounds.Height - (margins.Top + margins.Bottom)


                Dim scale1 As Single = (marginWidth * RowsCols) / docSize.Width
                Dim scale2 As Single = (marginHeight * RowsCols) / docSize.Height
                Dim scale As Single = Math.Min(scale1, scale2)
                GetScale = scale

            Else
                GetScale = 1
            End If

        Catch ex As Exception
            GetScale = 1
        End Try
    End Function

    ''' <summary>
    ''' Closes the print-cancel dialog once its message is unchanged between two ticks, on the
    ''' assumption that printing has stopped advancing. prevMSg keeps the text from the previous
    ''' tick.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If Not loaded Then Exit Sub
        If PrinterMod.PrinterCancel Is Nothing Then Exit Sub
        If PrinterMod.PrinterCancel.LBL_Info.Text = prevMSg Then
            PrinterMod.PrinterCancel.Close()
            PrinterMod.PrinterCancel = Nothing
        Else
            prevMSg = PrinterMod.PrinterCancel.LBL_Info.Text
        End If
    End Sub
    Dim prevMSg As String
    Dim Showed As Boolean = False
    ''' <summary>
    ''' EndPrint is attached here and removed in FormClosing. GetScale with 6 only shrinks the
    ''' scale, never enlarges it. For example, a PrintScale of 1 against a 6-page fit of 0.4 becomes
    ''' 0.4, while 0.2 stays 0.2. Assigning the document afterwards makes the preview render at that
    ''' scale.
    ''' </summary>
    Private Sub PrinterForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        AddHandler PrinterMod.PrinterDoc.EndPrint, AddressOf endPrint
        Diagram.RENVEVIACancelPrint = False
        Dim printScale As Single = Diagram.PrintScale
        Dim newscale As Single = GetScale(PrinterMod.PrinterDoc, 6)
        If newscale < printScale Then
            Diagram.PrintScale = newscale
        End If
        SetFitToPageText()
        C1PrintPreviewControl1.Document = PrinterMod.PrinterDoc

        ' Fitting to one page is done here again, now that the preview holds the document.
        If Diagram.RENVEVIAPageConfiguration.ExportAs = PrinterMod.ExportEnum.jpg Then
            FitToPages(1, 1)
        End If
        Try
            ' With a file name already set, the preview is exported to PDF with no options dialog,
            ' compressed and without embedded TrueType fonts, and the form then closes. If the
            ' export throws, the form stays open.
            If Diagram.RENVEVIAPageConfiguration.Filename <> "" Then
                Dim doc As Printing.PrintDocument = C1PrintPreviewControl1.Document
                Dim export As New C1.C1Preview.Export.PdfExporter
                export.ShowOptions = False

                export.EmbedTrueTypeFonts = False
                export.UseCompression = True
                export.Preview = False
                export.Document = doc
                export.Export(Diagram.RENVEVIAPageConfiguration.Filename)
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs after each print job on the shared document, so the next job starts with the diagram's
    ''' print counters reset.
    ''' </summary>
    Public Sub endPrint(ByVal o As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        Diagram.ResetPrintCounters()
    End Sub
End Class
