' Handles the formatting form's buttons, text boxes, tabs and timer, which edit the graph held in
' FORMGraphChild: either a standalone graph or one graph in FORMGraph's multi-graph panel.
' Handlers that reload or change controls in code set the shared loading flag first, so
' cmb_Graph's SelectedIndexChanged ignores those changes. reInit and reInitAll pull values back
' from the graph with GetData, refresh the line editors and rebuild the graph combo, which also
' restarts the highlight blink. ResizeMe lays the form out one way when shown modally and another
' when embedded, and runs on every resize and tab change.
Partial Friend Class GraphFormattingForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rereads the graph preferences from the INI file, then reapplies them to the current graph.
    ''' An empty CurrentGraphFormat, or one equal to CurrentGraphFormatLoaded, resets the graph; any
    ''' other string is applied as properties.
    ''' </summary>
    Private Sub BTN_UserDefaults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_UserDefaults.Click
        'Load from INI file
        Read_INI_GraphPrefences(1)

        ' reInit clears loading itself only when the form is visible, so it is also cleared after
        ' the If to cover the hidden case.
        loading = True
        If FORMGraphChild.GraphExists Then
            If CurrentGraphFormat = CurrentGraphFormatLoaded Then CurrentGraphFormat = "" ' Reload Original graph
            If CurrentGraphFormat = "" Then
                FORMGraphChild.GraphReset(GraphForm.GraphAreaEnum.Graph)
            Else
                FORMGraphChild.GraphGraphset.Format.SetProperties(CurrentGraphFormat)
                FORMGraphChild.GraphGraphset.Format.ApplyProperties(FORMGraphChild, False)
            End If
            reInit()
        End If


        loading = False
        ' Runs even when no graph exists.
        FORMGraphChild.FormatStackedGraphs()
    End Sub

    ''' <summary>
    ''' Puts the graph back to the program's own default format: the user's default format is
    ''' set aside for this graph and the graph is reset.
    ''' </summary>
    Private Sub BTN_AppDefaults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_AppDefaults.Click
        loading = True
        If FORMGraphChild.GraphExists Then
            Dim UserFormat As String = CurrentGraphFormat
            CurrentGraphFormat = ""
            FORMGraphChild.GraphReset(GraphForm.GraphAreaEnum.Graph)
            ' Putting the saved string back means only this graph loses the user's format; later
            ' resets and the User Defaults button still use it.
            CurrentGraphFormat = UserFormat
            reInit()
        End If
        loading = False
        FORMGraphChild.FormatStackedGraphs()
    End Sub

    ''' <summary>Opens the help file's index at the graph entries.</summary>
    Private Sub BTN_Help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_Help.Click
        Help.ShowHelp(Me, FORMMDI.Application_Help.HelpNamespace, HelpNavigator.KeywordIndex, "Graph")
    End Sub

    ''' <summary>
    ''' Captures the graph's current look into its Format object, then keeps the title-free property
    ''' string as the user default.
    ''' </summary>
    Private Sub BTN_SetAsDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SetAsDefault.Click

        'Note this graph is already formatted --> Default

        FORMGraphChild.GraphGraphset.Format.SetProperties(FORMGraphChild)
        CurrentGraphFormat = FORMGraphChild.GraphGraphset.Format.GetPropertiesWithoutTitles

        ' A default identical to the loaded one is stored as empty on both sides, which
        ' BTN_UserDefaults reads as "just reset the graph".
        If CurrentGraphFormat = CurrentGraphFormatLoaded Then
            CurrentGraphFormat = ""
            CurrentGraphFormatLoaded = ""
        End If
        Write_INI_Graph()
    End Sub

    ''' <summary>
    ''' Shared by all twelve axis-scale boxes. Val keeps only the leading number, so "12abc" becomes
    ''' "12" and "abc" becomes "0", before the graph is updated from the box that lost focus.
    ''' </summary>
    Private Sub minmax_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMaxX.Leave, txtMinX.Leave, txtMajorX.Leave, txtMinorX.Leave, _
    txtMaxY.Leave, txtMinY.Leave, txtMajorY.Leave, txtMinorY.Leave, _
    txtMaxY2.Leave, txtMinY2.Leave, txtMajorY2.Leave, txtMinorY2.Leave
        ErrorProvider1.Clear()
        Dim txt As System.Windows.Forms.TextBox
        txt = sender
        Try
            txt.Text = Val(txt.Text)
        Catch ex As Exception

        End Try

        UpdateGraph(sender)
    End Sub

    ''' <summary>
    ''' Handles the same Click event as BTN_SetAsDefault_Click, so each click writes the INI
    ''' settings from both handlers.
    ''' </summary>
    Private Sub BTN_SetAsDefault_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SetAsDefault.Click
        Write_INI_Graph()
    End Sub

    ''' <summary>
    ''' Steps every size control by incr. Each step has its own Try, so a control that rejects its
    ''' new value does not stop the others. The graph is redrawn once at the end.
    ''' </summary>
    Private Sub ResizeFont(ByVal incr As Integer)

        Try
            tbHHeader.Value += (incr)
        Catch
        End Try


        Try
            tbHX.Value += incr
        Catch
        End Try

        Try
            tbHY.Value += incr
        Catch
        End Try

        Try
            tbHY2.Value += incr
        Catch
        End Try

        Try
            tbL.Value += incr
        Catch
        End Try

        UpdateGraph(Nothing)
    End Sub

    Private Sub cmdFontSmall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResizeFont(-1)
    End Sub

    Private Sub cmdFontBig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResizeFont(1)
    End Sub

    ''' <summary>
    ''' The dialog opens on lblFont's font. On OK, only family and style are taken; every graph
    ''' element keeps its own current size.
    ''' </summary>
    Private Sub cmdFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFont.Click
        Using FD As New FontDialog
        FD.Font = lblFont.Font

        FD.AllowVectorFonts = False
        Try
            If FD.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The sample label uses cmdFont's size, so it shows the chosen family at a fixed
                ' size rather than the dialog's size.
                lblFont.Font = New Font(FD.Font.FontFamily.Name, cmdFont.Font.SizeInPoints, FD.Font.Style)
                lblFont.Text = FD.Font.FontFamily.Name
                FORMGraphChild.GraphAxisX.Title.Font = New Font(FD.Font.FontFamily.Name, _
                         FORMGraphChild.GraphAxisX.Title.Font.SizeInPoints, _
                         FD.Font.Style)
                FORMGraphChild.GraphAxisY.Title.Font = New Font(FD.Font.FontFamily.Name, _
                           FORMGraphChild.GraphAxisY.Title.Font.SizeInPoints, FD.Font.Style)
                FORMGraphChild.GraphHeader.Font = New Font(FD.Font.FontFamily.Name, _
                                                        FORMGraphChild.GraphHeader.Font.SizeInPoints, FD.Font.Style)
                FORMGraphChild.GRA_Data.Legend.Font = New Font(FD.Font.FontFamily.Name, FORMGraphChild.GRA_Data.Legend.Font.SizeInPoints, FD.Font.Style)

                'Set all fonts to same type
                FORMGraphChild.GraphSetFonts(GraphForm.GraphAreaEnum.XAxis, New Font(FD.Font.FontFamily.Name, _
                         FORMGraphChild.GraphAxisX.Title.Font.SizeInPoints, _
                         FD.Font.Style))
                FORMGraphChild.GraphSetFonts(GraphForm.GraphAreaEnum.YAxis, New Font(FD.Font.FontFamily.Name, _
                           FORMGraphChild.GraphAxisY.Title.Font.SizeInPoints, FD.Font.Style))
                FORMGraphChild.GraphSetFonts(GraphForm.GraphAreaEnum.YAxis2, New Font(FD.Font.FontFamily.Name, _
                           FORMGraphChild.GraphAxisY2.Title.Font.SizeInPoints, FD.Font.Style))
                FORMGraphChild.FormatStackedGraphs()
            End If
        Catch ex As Exception
            ' Any failure while building or assigning fonts ends here, leaving whichever elements
            ' were already changed.
            MsgBox("Could not set Font Style for Graph", MsgBoxStyle.OkOnly, AFTAppName)
        End Try
        End Using
    End Sub


    ''' <summary>
    ''' Resets header, legend and all three axes. GetData then refreshes the form's controls to
    ''' match the reset graph.
    ''' </summary>
    Private Sub cmdResetScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdResetScale.Click
        FORMGraphChild.GraphReset(GraphForm.GraphAreaEnum.Header)
        FORMGraphChild.GraphReset(GraphForm.GraphAreaEnum.Legend)
        FORMGraphChild.GraphReset(GraphForm.GraphAreaEnum.XAxis)
        FORMGraphChild.GraphReset(GraphForm.GraphAreaEnum.YAxis)
        FORMGraphChild.GraphReset(GraphForm.GraphAreaEnum.YAxis2)

        GetData()
    End Sub

    Public Function ChartHasSymbols(ByVal chart As C1.Win.C1Chart.C1Chart) As Boolean
        Dim RetStr As Boolean = False

        Return RetStr
    End Function

    ''' <summary>
    ''' Modal: 10-pixel padding, docked top panel, and height fitted to the panels. For example, a
    ''' 300 top panel and 60 bottom panel give a client height of 10+300+60+10=380. Embedded: no
    ''' padding, and the bottom panel is 100 high when lblStacked.Tag is true (room for the stacked
    ''' label), else 60.
    ''' </summary>
    Public Sub ResizeMe()
        If Me.Modal Then
            Me.Padding = New System.Windows.Forms.Padding(10)
            pnlTop.Dock = DockStyle.Top
            Me.ClientSize = New System.Drawing.Size(Me.ClientSize.Width, Me.Padding.Top + pnlTop.Height + pnlBottom.Height + Me.Padding.Bottom)
            btnCancel.Visible = True
            btnClose.Visible = True
            Me.BackColor = FORMMDI.BackColor
            pnlBottom.Visible = True
        Else
            If lblStacked.Tag Then
                lblStacked.Visible = True
                pnlBottom.Height = 100
            Else
                pnlBottom.Height = 60
                lblStacked.Visible = False
            End If
            Me.Padding = New System.Windows.Forms.Padding(0)
            pnlTop.Dock = DockStyle.None
            pnlTop.Top = 8
            pnlTop.Left = -1
            ' The top panel overhangs the form slightly. A 500-high form with a 60 bottom panel
            ' gives 500+5-8-60=437.
            pnlTop.Width = Me.Width + 6
            pnlTop.Height = Me.Height + 5 - 8 - pnlBottom.Height
            pnlBottom.Visible = True
            pnlBottom.BackColor = Color.White
            btnCancel.Visible = False
            btnClose.Visible = False
            Me.BackColor = FORMMDI.BackColor
        End If

    End Sub

    ''' <summary>
    ''' In modal mode ResizeMe sets ClientSize, which can raise Resize again; the second pass
    ''' computes the same size.
    ''' </summary>
    Private Sub GraphFormattingForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeMe()
    End Sub

    ''' <summary>
    ''' Draws a coloured backdrop behind the tab's contents, only when embedded.
    ''' </summary>
    Private Sub TAB_Font_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles TAB_Font.Paint, Tab_Lines.Paint

        If Modal Then Exit Sub
        Dim CTL As Control
        CTL = sender

        Dim obox As Rectangle = New Rectangle
        'find the size of the control

        For Each ob As Control In CTL.Controls
            ' The loop keeps only the last child's bounds, not their union. A tab with no children
            ' has a zero width and is left unpainted.
            obox = ob.Bounds
        Next
        If obox.Width = 0 Then Exit Sub

        ' The colour comes from the master FORMGraph: an empty graphset name means a new format,
        ' ChangedFormat means an edited one, and otherwise the plain highlight is used.
        If FORMGraph.GraphGraphset.Name = "" Then

            Using br As New SolidBrush(GraphHighlightcolorEditNew)
                e.Graphics.FillRectangle(br, 5, 5, obox.Width + 6, obox.Height + 6)
            End Using
        ElseIf FORMGraph.GraphGraphset.ChangedFormat Then
            Using br As New SolidBrush(GraphHighlightcolorEdit)
                e.Graphics.FillRectangle(br, 5, 5, obox.Width + 6, obox.Height + 6)
            End Using
        Else
            Using br As New SolidBrush(GraphHighlightcolor)
                e.Graphics.FillRectangle(br, 5, 5, obox.Width + 6, obox.Height + 6)
            End Using
        End If

    End Sub

    Private Sub TAB_Specs_SelectedPageChanged(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageChangedEventArgs) Handles TAB_Specs.SelectedPageChanged

        ResizeMe()
        If e.Page Is Tab_Lines Then
            ' The lines editor gets the child graph's series each time its tab is shown. The
            ' by-key editor is given Nothing, and only while its page is visible.
            frmLines.SetSeries(FORMGraphChild.GRA_Data)
        End If
        If e.Page Is tab_LinesbyKey Then
            If tab_LinesbyKey.PageVisible Then
                frmLinesKey.SetSeries(Nothing)
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub chkAutoScaleX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoScaleX.CheckedChanged
        ' Auto-scaling disables min, max and major for the axis; the minor box stays editable.
        ' Only the X handler also reformats stacked graphs.
        txtMinX.Enabled = Not chkAutoScaleX.Checked
        txtMaxX.Enabled = Not chkAutoScaleX.Checked
        txtMajorX.Enabled = Not chkAutoScaleX.Checked
        UpdateGraph(sender)
        FORMGraphChild.FormatStackedGraphs()
    End Sub

    Private Sub chkAutoScaleY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoScaleY.CheckedChanged
        txtMinY.Enabled = Not chkAutoScaleY.Checked
        txtMaxY.Enabled = Not chkAutoScaleY.Checked
        txtMajorY.Enabled = Not chkAutoScaleY.Checked
        UpdateGraph(sender)
    End Sub

    Private Sub chkAutoScaleY2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoScaleY2.CheckedChanged
        txtMinY2.Enabled = Not chkAutoScaleY2.Checked
        txtMaxY2.Enabled = Not chkAutoScaleY2.Checked
        txtMajorY2.Enabled = Not chkAutoScaleY2.Checked
        UpdateGraph(sender)
    End Sub

    ''' <summary>
    ''' Items whose text contains Chr(20) are drawn as two columns split by a vertical line. Items
    ''' without it get only a background, and only the first two parts are used.
    ''' </summary>
    Private Sub cmb_Graph_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles cmb_Graph.DrawItem
        e.DrawBackground()
        If e.Index = -1 Then Exit Sub

        Dim GC As String

        GC = cmb_Graph.Items(e.Index)
        If Not GC.Contains(Chr(20)) Then Exit Sub
        Dim G1 As String = GC.Split(Chr(20))(0)
        Dim G2 As String = GC.Split(Chr(20))(1)

        Dim x1 As Integer = e.Bounds.Location.X
        Dim x2 As Integer = x1 + e.Bounds.Width
        ' This is half the item width, not an offset from x1. Integer assignment rounds the
        ' Double, so a width of 201 gives 100.5, which rounds to even: 100. The second column
        ' starts at 105.
        Dim x3 As Integer = (x2 - x1) / 2
        Dim y1 As Integer = e.Bounds.Location.Y
        Dim y2 As Integer = y1 + e.Bounds.Height

        TextRenderer.DrawText(e.Graphics, G1, e.Font, New Point(x1, y1), e.ForeColor)

        e.Graphics.DrawLine(SystemPens.ButtonFace, x3, y1, x3, y2)

        TextRenderer.DrawText(e.Graphics, G2, e.Font, New Point(x3 + 5, y1), e.ForeColor, TextFormatFlags.Default)

        e.DrawFocusRectangle()

    End Sub

    ''' <summary>
    ''' Finds the panel control whose Tag text matches the selection and makes it the graph being
    ''' formatted. Any control that is not a GraphForm is checked against the master FORMGraph's Tag
    ''' instead. Ignored while loading.
    ''' </summary>
    Private Sub cmb_Graph_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Graph.SelectedIndexChanged
        If loading Then Exit Sub
        Dim cntrl As Control
        For Each cntrl In FORMGraph.pnlMultiGraph.Controls
            If TypeOf (cntrl) Is GraphForm Then
                If cntrl.Tag.ToString = cmb_Graph.SelectedItem.ToString Then
                    Graph.SetGraphFormChild(cntrl)
                    reInit()
                    Exit Sub
                End If
            Else
                If FORMGraph.Tag = cmb_Graph.SelectedItem.ToString Then
                    Graph.SetGraphFormChild(FORMGraph)
                    reInit()
                    Exit Sub
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Ends the blink and returns the graph background, Panel1 and the format label to their plain
    ''' state.
    ''' </summary>
    Friend Sub TimHighliteStop()
        TimHighlite.Stop()
        FORMGraphChild.GRA_Data.BackColor = Color.White
        Panel1.BackColor = System.Drawing.SystemColors.Control
        FORMGraphChild.lblFormat.Visible = False
    End Sub

    ''' <summary>
    ''' While visible with more than one graph to choose from, each tick swaps the combo and the
    ''' graph's format label between hiliteColor and white. On the sixth tick the timer stops and
    ''' both are left in hiliteColor.
    ''' </summary>
    Private Sub TimHighlite_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimHighlite.Tick
        Timecount += 1
        If Visible And cmb_Graph.Items.Count > 1 Then
            If cmb_Graph.BackColor = hiliteColor Then
                cmb_Graph.BackColor = Color.White
                FORMGraphChild.lblFormat.BackColor = Color.White
            Else
                cmb_Graph.BackColor = hiliteColor
                FORMGraphChild.lblFormat.BackColor = hiliteColor
            End If
        End If
        If Timecount >= 6 Then
            TimHighlite.Stop()
            cmb_Graph.BackColor = hiliteColor
            FORMGraphChild.lblFormat.BackColor = hiliteColor
        End If
    End Sub

    Private Sub txtHeader_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHeader.TextChanged
    End Sub

    ''' <summary>
    ''' Does nothing but ResizeMe while hidden. When visible, loading stays True through GetData,
    ''' the editor refresh and the combo rebuild, so handlers fired by those changes do not write
    ''' back to the graph.
    ''' </summary>
    Public Sub reInit()

        If Visible Then
            loading = True
            GetData()

            frmLines.SetSeries(FORMGraphChild.GRA_Data)

            If tab_LinesbyKey.PageVisible Then
                frmLinesKey.SetSeries(Nothing)
            End If

            ' Set again before LoadCombo, which changes cmb_Graph's selection and so raises
            ' SelectedIndexChanged. That handler exits while loading is True.
            loading = True
            LoadCombo()
            ' Invalidating the two tabs makes TAB_Font_Paint redraw the backdrop in the colour for
            ' the current format state.
            TAB_Font.Invalidate()
            Tab_Lines.Invalidate()
            loading = False
        End If
        ResizeMe()
    End Sub

    ''' <summary>
    ''' Used when formatting a master graph to allow selecting a child graph to format.
    ''' </summary>
    Public Sub LoadCombo()
        Dim _Control As Control
        cmb_Graph.Items.Clear()
        For Each _Control In FORMGraph.pnlMultiGraph.Controls
            ' Inserting at index 0 lists the child graphs in reverse panel order. The master's tag
            ' is always appended last.
            If TypeOf _Control Is GraphForm Then cmb_Graph.Items.Insert(0, _Control.Tag)
        Next
        cmb_Graph.Items.Add(FORMGraph.Tag)
        ' Selects the current graph's entry. The Panel1 selector is shown only when there is more
        ' than one graph to choose from.
        cmb_Graph.SelectedItem = FORMGraphChild.Tag  ' Put the tag of the graph we are selecting for in the selected list
        If cmb_Graph.Items.Count > 1 Then
            Panel1.Visible = True
        Else
            Panel1.Visible = False
        End If
        SetVisibleControls()
    End Sub

    Sub SetVisibleControls()
        ' With one graph or no selection, every section is shown. Otherwise the selected text
        ' decides (case-sensitive, "Bottom" checked first): a bottom graph hides the title, a top
        ' graph hides the X sections, and any other graph hides both.
        If cmb_Graph.Items.Count <= 1 Or cmb_Graph.SelectedIndex = -1 Then
            pnlTitle.Visible = True
            lblTitle.Visible = True
            lblX.Visible = True
            pnlX.Visible = True
            lblXScale.Visible = True
            pnlXScale.Visible = True
        Else
            If cmb_Graph.SelectedItem.ToString.Contains("Bottom") Then
                pnlTitle.Visible = False
                lblTitle.Visible = False
                lblX.Visible = True
                pnlX.Visible = True
                lblXScale.Visible = True
                pnlXScale.Visible = True
            ElseIf cmb_Graph.SelectedItem.ToString.Contains("Top") Then
                pnlTitle.Visible = True
                lblTitle.Visible = True
                lblX.Visible = False
                pnlX.Visible = False
                lblXScale.Visible = False
                pnlXScale.Visible = False
            Else
                pnlTitle.Visible = False
                lblTitle.Visible = False
                lblX.Visible = False
                pnlX.Visible = False
                lblXScale.Visible = False
                pnlXScale.Visible = False
            End If
        End If
        ' Restarts the six-tick blink so the user notices the graph selector.
        Timecount = 0
        TimHighlite.Start()
        AftTableLayout1.PerformLayout()
    End Sub


    Friend Property Timecount As Integer
        Get
            Return _Timecount
        End Get
        Set(ByVal value As Integer)
            _Timecount = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike reInit, this runs even when the form is hidden, skips line editors that are Nothing,
    ''' and swallows errors after GetData.
    ''' </summary>
    Public Sub reInitAll()
        loading = True
        GetData()
        Try
            If frmLines Is Nothing Then
            Else
                frmLines.SetSeries(FORMGraphChild.GRA_Data)
            End If

            If frmLinesKey Is Nothing Then
            Else
                If tab_LinesbyKey.PageVisible Then
                    frmLinesKey.SetSeries(Nothing)
                End If
            End If

            loading = True
            LoadCombo()
            TAB_Font.Invalidate()
            Tab_Lines.Invalidate()
            loading = False
        Catch ex As Exception
        End Try
        ' Cleared outside the Try so that a failure inside it cannot leave loading set, which
        ' would make cmb_Graph ignore later selections.
        loading = False
        ResizeMe()
    End Sub

End Class
