' Applies the edits made in the graph formatting window to the chart of FORMGraphChild. Text
' boxes, auto-scale check boxes and five font-size track bars all lead into UpdateGraph, which
' uses the sending control's name to pick the one chart property to change, then refreshes the
' five font-size labels. The shared loading flag makes UpdateGraph and the Leave handler do
' nothing while controls are filled from code; it is raised on Load and around the auto-scale
' resets. Changes committed by Enter, Leave, the plus and minus buttons or releasing a track bar
' are followed by FormatStackedGraphs.
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Designer
Imports System.Drawing.Printing

Partial Friend Class GraphFormattingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the one setting tied to ctrl, matched by its control name; On Error Resume Next
    ''' makes any runtime error continue with the next statement instead of raising.
    ''' </summary>
    Sub UpdateGraph(ctrl As Control)
        On Error Resume Next
        Dim n As Integer
        Dim LimitChanged As Boolean
        Dim t As String
        Dim tb As AFTTrackBar
        ' Returns at once while controls are being filled from code, so those values are not
        ' written back to the chart.
        If loading = True Then Exit Sub
        t = If(ctrl Is Nothing, "", ctrl.Name)
        Select Case ctrl.Name
            Case txtHeader.Name, ""
                ' Only the first line of the header is edited here: when the header has several
                ' lines, the text from the first line break onward is kept and txtHeader replaces
                ' what comes before it. For example, header "Flow" + newline + "Case 2" with
                ' txtHeader "Head" gives "Head" + newline + "Case 2".
                If FORMGraphChild.GraphHeader.Text.Contains(vbNewLine) Then
                    FORMGraphChild.GraphHeader.Text = txtHeader.Text & FORMGraphChild.GraphHeader.Text.Substring(FORMGraphChild.GraphHeader.Text.IndexOf(vbNewLine))
                Else
                    FORMGraphChild.GraphHeader.Text = txtHeader.Text
                End If
            Case txtY.Name, ""
                ' The axis Tag text is appended after a space to the typed title, so the text box
                ' holds only the leading part of the title.
                FORMGraphChild.GraphAxisY.Title.Text = txtY.Text.Trim & " " & FORMGraphChild.GraphAxisY.Tag.ToString
            Case txtX.Name, ""
                FORMGraphChild.GraphAxisX.Title.Text = txtX.Text.Trim & " " & FORMGraphChild.GraphAxisX.Tag.ToString
            Case txtY2.Name, ""
                FORMGraphChild.GraphAxisY2.Title.Text = txtY2.Text.Trim & " " & FORMGraphChild.GraphAxisY2.Tag.ToString
            Case tbHHeader.Name, ""
                tb = tbHHeader
                ' The comparison font uses the track bar size in the same family but regular
                ' style, so GraphSetFonts is skipped only when the current font matches that
                ' exactly; the new font keeps the current style.
                If FORMGraphChild.GraphHeader.Font.Equals(New Font(FORMGraphChild.GraphHeader.Font.FontFamily, tb.Value)) Then
                Else
                    FORMGraphChild.GraphSetFonts(GraphForm.GraphAreaEnum.Header, New Font(FORMGraphChild.GraphHeader.Font.FontFamily, tb.Value, FORMGraphChild.GraphHeader.Font.Style))
                End If
            Case tbHX.Name, ""
                tb = tbHX
                If FORMGraphChild.GraphAxisX.Title.Font.Equals(New Font(FORMGraphChild.GraphAxisX.Title.Font.FontFamily, tb.Value)) Then
                Else
                    FORMGraphChild.GraphSetFonts(GraphForm.GraphAreaEnum.XAxis, New Font(FORMGraphChild.GraphAxisX.Title.Font.FontFamily, tb.Value, FORMGraphChild.GraphAxisX.Title.Font.Style))
                End If
            Case tbHY.Name, ""
                tb = tbHY
                If FORMGraphChild.GraphAxisY.Title.Font.Equals(New Font(FORMGraphChild.GraphAxisY.Title.Font.FontFamily, tb.Value)) Then
                Else
                    FORMGraphChild.GraphSetFonts(GraphForm.GraphAreaEnum.YAxis, New Font(FORMGraphChild.GraphAxisY.Title.Font.FontFamily, tb.Value, FORMGraphChild.GraphAxisY.Title.Font.Style))
                End If
            Case tbHY2.Name, ""
                tb = tbHY2
                If FORMGraphChild.GraphAxisY2.Title.Font.Equals(New Font(FORMGraphChild.GraphAxisY2.Title.Font.FontFamily, tb.Value)) Then
                Else
                    FORMGraphChild.GraphSetFonts(GraphForm.GraphAreaEnum.YAxis2, New Font(FORMGraphChild.GraphAxisY2.Title.Font.FontFamily, tb.Value, FORMGraphChild.GraphAxisY2.Title.Font.Style))
                End If
            Case tbL.Name, ""
                tb = tbL
                ' The legend is compared by size only, rounded with CInt, which rounds halves to
                ' even: 10.5 pt becomes 10, so a bar value of 10 leaves the legend font alone.
                If CInt(FORMGraphChild.GRA_Data.Legend.Font.SizeInPoints) = tb.Value Then
                Else
                    FORMGraphChild.GraphSetFonts(GraphForm.GraphAreaEnum.Legend, New Font(FORMGraphChild.GRA_Data.Legend.Font.FontFamily, tb.Value, FORMGraphChild.GRA_Data.Legend.Font.Style))
                End If
            Case txtMaxX.Name
                ' Val reads the leading number of the text, so "12abc" gives 12 and an empty box
                ' gives 0; every limit edit sets LimitChanged so the visual ranges are reset
                ' below.
                FORMGraphChild.GraphAxisX.WholeRange.MaxValue = Val(txtMaxX.Text)
                LimitChanged = True
            Case txtMinX.Name
                FORMGraphChild.GraphAxisX.WholeRange.MinValue = Val(txtMinX.Text)
                LimitChanged = True
            Case txtMaxY.Name
                FORMGraphChild.GraphAxisY.WholeRange.MaxValue = Val(txtMaxY.Text)
                LimitChanged = True
            Case txtMinY.Name
                FORMGraphChild.GraphAxisY.WholeRange.MinValue = Val(txtMinY.Text)
                LimitChanged = True
            Case txtMaxY2.Name
                FORMGraphChild.GraphAxisY2.WholeRange.MaxValue = Val(txtMaxY2.Text)
                LimitChanged = True
            Case txtMinY2.Name
                FORMGraphChild.GraphAxisY2.WholeRange.MinValue = Val(txtMinY2.Text)
                LimitChanged = True
            Case txtMajorX.Name
                ' A spacing of 0 from an empty or non-numeric box is replaced by 1.
                FORMGraphChild.GraphAxisX.NumericScaleOptions.GridSpacing = If(Val(txtMajorX.Text) = 0, 1, Val(txtMajorX.Text))
                LimitChanged = True
            Case txtMinorX.Name
                ' Minor entries go through GraphAxisTickCountSet with the axis area instead of
                ' setting a chart property directly.
                FORMGraphChild.GraphAxisTickCountSet(GraphForm.GraphAreaEnum.XAxis, Val(txtMinorX.Text))
                LimitChanged = True
            Case txtMajorY.Name
                FORMGraphChild.GraphAxisY.NumericScaleOptions.GridSpacing = If(Val(txtMajorY.Text) = 0, 1, Val(txtMajorY.Text))
                LimitChanged = True
            Case txtMinorY.Name
                FORMGraphChild.GraphAxisTickCountSet(GraphForm.GraphAreaEnum.YAxis, Val(txtMinorY.Text))
                LimitChanged = True
            Case txtMajorY2.Name
                FORMGraphChild.GraphAxisY2.NumericScaleOptions.GridSpacing = If(Val(txtMajorY2.Text) = 0, 1, Val(txtMajorY2.Text))
                LimitChanged = True
            Case txtMinorY2.Name
                FORMGraphChild.GraphAxisTickCountSet(GraphForm.GraphAreaEnum.YAxis2, Val(txtMinorY2.Text))
                LimitChanged = True
            Case chkAutoScaleX.Name
                ' Turning auto scale on resets the axis scale and copies the resulting range and
                ' spacing back into the text boxes; loading is raised meanwhile so those writes
                ' are not treated as user edits. Turning it off only clears the flags below and
                ' keeps the current range.
                If chkAutoScaleX.Checked = True Then
                    loading = True
                    FORMGraphChild.GraphReset(GraphForm.GraphAreaEnum.XAxisScale)
                    txtMinX.Text = FORMGraphChild.GraphAxisX.WholeRange.MinValue
                    txtMaxX.Text = FORMGraphChild.GraphAxisX.WholeRange.MaxValue
                    txtMajorX.Text = FORMGraphChild.GraphAxisX.NumericScaleOptions.GridSpacing
                    loading = False
                End If
                ' The flag is stored both in the graph set's Format and on the graph form itself.
                FORMGraphChild.GraphGraphset.Format.AutoScaleX = chkAutoScaleX.Checked
                FORMGraphChild.AutoScaleX = chkAutoScaleX.Checked
            Case chkAutoScaleY.Name
                If chkAutoScaleY.Checked = True Then
                    loading = True
                    FORMGraphChild.GraphReset(GraphForm.GraphAreaEnum.YAxisScale)
                    txtMinY.Text = FORMGraphChild.GraphAxisY.WholeRange.MinValue
                    txtMaxY.Text = FORMGraphChild.GraphAxisY.WholeRange.MaxValue
                    txtMajorY.Text = FORMGraphChild.GraphAxisY.NumericScaleOptions.GridSpacing
                    loading = False
                End If
                FORMGraphChild.GraphGraphset.Format.AutoScaleY = chkAutoScaleY.Checked
                FORMGraphChild.AutoScaleY = chkAutoScaleY.Checked
            Case chkAutoScaleY2.Name
                If chkAutoScaleY2.Checked = True Then
                    loading = True
                    FORMGraphChild.GraphReset(GraphForm.GraphAreaEnum.Yaxis2Scale)
                    txtMinY2.Text = FORMGraphChild.GraphAxisY2.WholeRange.MinValue
                    txtMaxY2.Text = FORMGraphChild.GraphAxisY2.WholeRange.MaxValue
                    txtMajorY2.Text = FORMGraphChild.GraphAxisY2.NumericScaleOptions.GridSpacing
                    loading = False
                End If
                FORMGraphChild.GraphGraphset.Format.AutoScaleY2 = chkAutoScaleY2.Checked
                FORMGraphChild.AutoScaleY2 = chkAutoScaleY2.Checked
        End Select
        ' The size labels are refreshed after every call, whichever branch ran.
        lH.Text = FORMGraphChild.GraphHeader.Font.SizeInPoints
        lYL.Text = FORMGraphChild.GraphAxisY.Title.Font.SizeInPoints
        lX.Text = FORMGraphChild.GraphAxisX.Title.Font.SizeInPoints
        lYR.Text = FORMGraphChild.GraphAxisY2.Title.Font.SizeInPoints
        lL.Text = FORMGraphChild.GRA_Data.Legend.Font.SizeInPoints
        ' After any limit or spacing change, the X and Y visual ranges are switched back to
        ' automatic; the Y2 visual range is not touched here.
        If LimitChanged Then
            FORMGraphChild.GraphAxisX.VisualRange.Auto = True
            FORMGraphChild.GraphAxisY.VisualRange.Auto = True
        End If
        n = 0
        On Error Resume Next
    End Sub


    ''' <summary>
    ''' Moves all five font bars by the scroll delta, so a move from 10 to 12 adds 2 to each bar;
    ''' SetValue clamps each bar to its range.
    ''' </summary>
    Private Sub tbAll_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs)
        Dim n As Integer = e.NewValue - e.OldValue
        SetValue(tbHHeader, tbHHeader.Value + n)
        SetValue(tbHX, tbHX.Value + n)
        SetValue(tbHY, tbHY.Value + n)
        SetValue(tbHY2, tbHY2.Value + n)
        SetValue(tbL, tbL.Value + n)
        UpdateGraph(sender)
    End Sub

    ''' <summary>
    ''' Each bar drops one step, clamped by SetValue, and then the stacked graphs are reformatted
    ''' once.
    ''' </summary>
    Private Sub btnMinus_Click(sender As System.Object, e As System.EventArgs) Handles btnMinus.Click
        SetValue(tbHHeader, tbHHeader.Value - 1)
        SetValue(tbHX, tbHX.Value - 1)
        SetValue(tbHY, tbHY.Value - 1)
        SetValue(tbHY2, tbHY2.Value - 1)
        SetValue(tbL, tbL.Value - 1)
        FORMGraphChild.FormatStackedGraphs()
    End Sub

    Private Sub btnPlus_Click(sender As System.Object, e As System.EventArgs) Handles btnPlus.Click
        SetValue(tbHHeader, tbHHeader.Value + 1)
        SetValue(tbHX, tbHX.Value + 1)
        SetValue(tbHY, tbHY.Value + 1)
        SetValue(tbHY2, tbHY2.Value + 1)
        SetValue(tbL, tbL.Value + 1)
        FORMGraphChild.FormatStackedGraphs()
    End Sub

    ''' <summary>
    ''' Clamps value into the bar's range. An out-of-range value sets the bar to the nearest bound
    ''' and returns without calling UpdateGraph; for example, with Maximum 30 a request of 33 sets
    ''' 30, and the chart font changes only if another path calls UpdateGraph.
    ''' </summary>
    Public Sub SetValue(tb As AFTTrackBar, value As Integer)
        If value < tb.Minimum Then tb.Value = tb.Minimum : Exit Sub
        If value > tb.Maximum Then tb.Value = tb.Maximum : Exit Sub
        tb.Value = value
        UpdateGraph(tb)
    End Sub


    ''' <summary>
    ''' One handler serves all five bars: the chart font follows while dragging, and
    ''' FormatStackedGraphs waits until the mouse is released.
    ''' </summary>
    Private Sub tbHHeader_Scroll(sender As Object, e As System.EventArgs) Handles tbHHeader.Scroll, tbHX.Scroll, tbHY.Scroll, tbHY2.Scroll, tbL.Scroll
        UpdateGraph(sender)
    End Sub

    Private Sub tbHHeader_MouseUp(sender As System.Object, e As System.EventArgs) Handles tbHHeader.MouseUp, tbHX.MouseUp, tbHY.MouseUp, tbHY2.MouseUp, tbL.MouseUp
        FORMGraphChild.FormatStackedGraphs()
    End Sub

    Private Sub txtHeader_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtHeader.KeyDown, txtY.KeyDown, txtX.KeyDown, txtY2.KeyDown,
            txtMaxX.KeyDown, txtMaxY.KeyDown, txtMaxY2.KeyDown, txtMinX.KeyDown, txtMinY.KeyDown, txtMinY2.KeyDown, txtMajorX.KeyDown, txtMajorY.KeyDown, txtMajorY2.KeyDown, txtMinorX.KeyDown,
            txtMinorY.KeyDown, txtMinorY2.KeyDown
        ' Enter applies the box at once, without the numeric check that the Leave handler makes.
        If e.KeyCode = Keys.Enter Then
            UpdateGraph(sender)
            FORMGraphChild.FormatStackedGraphs()
        End If
    End Sub

    ''' <summary>
    ''' Runs on Leave despite its name. Before applying anything, it keeps each axis minimum from
    ''' exceeding its maximum by copying the maximum text into the minimum box, so max 5 and min 8
    ''' leaves min 5; that copied value reaches the chart only when the minimum box itself is
    ''' applied.
    ''' </summary>
    Private Sub txtHeader_TextChanged(sender As Object, e As System.EventArgs) Handles txtHeader.Leave, txtY.Leave, txtX.Leave, txtY2.Leave,
            txtMaxX.Leave, txtMaxY.Leave, txtMaxY2.Leave, txtMinX.Leave, txtMinY.Leave, txtMinY2.Leave, txtMajorX.Leave, txtMajorY.Leave, txtMajorY2.Leave, txtMinorX.Leave,
            txtMinorY.Leave, txtMinorY2.Leave
        Dim s As String
        If loading Then Exit Sub
        If Val(txtMaxX.Text) < Val(txtMinX.Text) Then txtMinX.Text = txtMaxX.Text
        If Val(txtMaxY.Text) < Val(txtMinY.Text) Then txtMinY.Text = txtMaxY.Text
        If Val(txtMaxY2.Text) < Val(txtMinY2.Text) Then txtMinY2.Text = txtMaxY2.Text
        Select Case DirectCast(sender, Control).Name
            Case txtMajorX.Name, txtMajorY.Name, txtMajorY2.Name, txtMaxX.Name, txtMaxY.Name, txtMaxY2.Name,
             txtMinorX.Name, txtMinorY.Name, txtMinorY2.Name, txtMinX.Name, txtMinY.Name, txtMinY2.Name
                s = DirectCast(sender, TextBox).Text
                ' Numeric boxes are applied only when their text is numeric, so a half-typed value
                ' is ignored; title boxes are always applied.
                If IsNumeric(s) Then
                    UpdateGraph(sender)
                    FORMGraphChild.FormatStackedGraphs()
                End If
            Case Else
                UpdateGraph(sender)
                FORMGraphChild.FormatStackedGraphs()
        End Select

    End Sub

    Private Sub GraphFormattingForm_BackColorChanged(sender As Object, e As System.EventArgs) Handles Me.BackColorChanged
    End Sub

    Private Sub GraphFormattingForm_Deactivate(sender As Object, e As System.EventArgs) Handles Me.Deactivate
    End Sub

    Private Sub GraphFormattingForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' loading is raised before any control is filled, so their change handlers leave the chart
        ' alone.
        loading = True
        BackColor = FORMMenus.MDIBackColor
        BTN_AppDefaults.Text = AppName.Trim & " &Default"

        SetFonts(Me)

        ResizeMe()

        ' Two GraphFmtSeries forms are hosted as borderless child controls filling their tabs,
        ' with their own OK and Cancel buttons hidden.
        frmLines = New GraphFmtSeries
        With frmLines
            .TopLevel = False
            .Dock = DockStyle.Fill
            .FormBorderStyle = Windows.Forms.FormBorderStyle.None
            .btnOK.Visible = False
            .BtnCancel.Visible = False
            Tab_Lines.Controls.Add(frmLines)
            .Show()
        End With
        frmLinesKey = New GraphFmtSeries
        With frmLinesKey
            .TopLevel = False
            .Dock = DockStyle.Fill
            .FormBorderStyle = Windows.Forms.FormBorderStyle.None
            .btnOK.Visible = False
            .BtnCancel.Visible = False
            tab_LinesbyKey.Controls.Add(frmLinesKey)
            .Show()
        End With
        reInit()
    End Sub

End Class
