' Fills the graph-formatting form's controls from the chart currently shown in FORMGraphChild,
' reading its header, axis titles, font sizes, axis ranges, tick spacing and auto-scale flags.
' GetData is the only method here. It sets the shared loading flag on entry and clears it on every
' exit. It decides once whether a right-hand Y axis is in use, and that choice enables, hides or
' blanks the right-axis controls. It then handles XYDiagram and SwiftPlotDiagram charts by
' separate but matching branches.
Imports DevExpress.XtraCharts
Imports DevExpress.Utils


Partial Class GraphFormat_Form
    Inherits System.Windows.Forms.Form

    Sub GetData()
        ' loading stays True while controls are being filled and is cleared both on the early exit
        ' and at the end.
        loading = True

        ' A statement that raises an error is skipped and execution continues, so one unreadable
        ' chart property leaves its control unchanged instead of stopping the whole fill.
        On Error Resume Next

        ' With no diagram there is nothing to read, so loading is reset here before leaving.
        If FORMGraphChild.GRA_Data.Diagram Is Nothing Then loading = False : Exit Sub

        If FORMGraphChild.GraphHeader.Text.Contains(vbCrLf) Then
            ' Only the header's first line is edited; e.g. "Flow" & vbCrLf & "Run 2" gives "Flow".
            txtHeader.Text = FORMGraphChild.GraphHeader.Text.Substring(0, FORMGraphChild.GraphHeader.Text.IndexOf(vbCrLf))
        Else
            txtHeader.Text = FORMGraphChild.GraphHeader.Text
        End If

        ' The right axis counts as unused when its title is empty or both Y axes share a
        ' parameter; VB's Or evaluates both sides.
        If FORMGraphChild.GraphAxisY2.Title.Text = "" Or FORMGraphChild.SameYParameterCheck Then
            txtY2.Enabled = False
            tbHY2.Enabled = False
            txtMinorY2.Enabled = False
            lYR.Enabled = False
            lYR.ForeColor = Color.LightGray
            txtY2.Text = ""
            txtMaxY2.Text = ""
            txtMinY2.Text = ""
            txtMajorY2.Text = ""
            txtMinorY2.Text = ""
            chkAutoScaleY2.Enabled = False
            ' With a shared parameter the right-axis panels stay visible but disabled; with no
            ' right-axis title they are hidden.
            If FORMGraphChild.SameYParameterCheck Then
                pnlY2.Visible = True
                lblY2.Visible = True
                txtY2.Visible = True
                pnlY2Axis.Visible = True
                lblY2Axis.Visible = True
            Else
                pnlY2.Visible = False
                lblY2.Visible = False
                pnlY2Axis.Visible = False
                lblY2Axis.Visible = False
            End If
        Else
            chkAutoScaleY2.Enabled = True
            txtY2.Enabled = True
            tbHY2.Enabled = True
            txtMinorY2.Enabled = True
            lYR.Enabled = True
            lYR.ForeColor = Color.Black
            pnlY2.Visible = True
            lblY2.Visible = True
            pnlY2Axis.Visible = True
            lblY2Axis.Visible = True
        End If

        ' The Then branch is empty, so only a hidden legend changes anything, greying out its size
        ' controls.
        If FORMGraphChild.GRA_Data.Legend.Visibility = DefaultBoolean.True Then
        Else
            tbL.Enabled = False
            lL.Enabled = False
            lL.ForeColor = Color.LightGray

        End If

        txtX.Text = FORMGraphChild.GraphTitleStripUnits(Graph_UC.GraphAreaEnum.XAxis)
        txtY2.Text = FORMGraphChild.GraphTitleStripUnits(Graph_UC.GraphAreaEnum.YAxis2)
        txtY.Text = FORMGraphChild.GraphTitleStripUnits(Graph_UC.GraphAreaEnum.YAxis)


        ' The preview label takes the header's font family and style but the size of cmdFont's
        ' font.
        lblFont.Font = New Font(FORMGraphChild.GraphHeader.Font.FontFamily.Name, cmdFont.Font.SizeInPoints, FORMGraphChild.GraphHeader.Font.Style)
        lblFont.Text = FORMGraphChild.GraphHeader.Font.FontFamily.Name
        tbHHeader.Value = FORMGraphChild.GraphHeader.Font.SizeInPoints

        tbHX.Value = FORMGraphChild.GraphAxisX.Title.Font.SizeInPoints
        tbHY.Value = FORMGraphChild.GraphAxisY.Title.Font.SizeInPoints

        ' When no secondary Y axis exists, the right-title size defaults to 16 and its size label
        ' is blanked.
        If (TypeOf FORMGraphChild.GRA_Data.Diagram Is XYDiagram) Then
            If CType(FORMGraphChild.GRA_Data.Diagram, XYDiagram).SecondaryAxesY.Count = 0 Then
                tbHY2.Value = 16
            Else
                tbHY2.Value = FORMGraphChild.GraphAxisY2.Title.Font.SizeInPoints
            End If

            tbL.Value = FORMGraphChild.GRA_Data.Legend.Font.SizeInPoints

            ' Point sizes are Single values converted implicitly to text, e.g. 14 becomes "14".
            lH.Text = FORMGraphChild.GraphHeader.Font.SizeInPoints
            lYL.Text = FORMGraphChild.GraphAxisY.Title.Font.SizeInPoints
            lX.Text = FORMGraphChild.GraphAxisX.Title.Font.SizeInPoints
            If CType(FORMGraphChild.GRA_Data.Diagram, XYDiagram).SecondaryAxesY.Count = 0 Then
                lYR.Text = ""
            Else
                lYR.Text = FORMGraphChild.GraphAxisY2.Title.Font.SizeInPoints

            End If
        Else
            ' Any diagram that is not an XYDiagram is read as a SwiftPlotDiagram.
            If CType(FORMGraphChild.GRA_Data.Diagram, SwiftPlotDiagram).SecondaryAxesY.Count = 0 Then
                tbHY2.Value = 16
            Else
                tbHY2.Value = FORMGraphChild.GraphAxisY2.Title.Font.SizeInPoints
            End If

            tbL.Value = FORMGraphChild.GRA_Data.Legend.Font.SizeInPoints


            lH.Text = FORMGraphChild.GraphHeader.Font.SizeInPoints
            lYL.Text = FORMGraphChild.GraphAxisY.Title.Font.SizeInPoints
            lX.Text = FORMGraphChild.GraphAxisX.Title.Font.SizeInPoints
            If CType(FORMGraphChild.GRA_Data.Diagram, SwiftPlotDiagram).SecondaryAxesY.Count = 0 Then
                lYR.Text = ""
            Else
                lYR.Text = FORMGraphChild.GraphAxisY2.Title.Font.SizeInPoints

            End If
        End If

        lL.Text = FORMGraphChild.GRA_Data.Legend.Font.SizeInPoints


        ' Range limits are converted to text as they are, and minor counts come from
        ' GraphAxisTickCountGet. Major spacing is the axis GridSpacing.
        txtMaxX.Text = FORMGraphChild.GraphAxisX.WholeRange.MaxValue
        txtMinX.Text = FORMGraphChild.GraphAxisX.WholeRange.MinValue
        txtMaxY.Text = FORMGraphChild.GraphAxisY.WholeRange.MaxValue
        txtMinY.Text = FORMGraphChild.GraphAxisY.WholeRange.MinValue
        txtMinorX.Text = FORMGraphChild.GraphAxisTickCountGet(Graph_UC.GraphAreaEnum.XAxis)
        txtMajorX.Text = FORMGraphChild.GraphAxisX.NumericScaleOptions.GridSpacing
        txtMinorY.Text = FORMGraphChild.GraphAxisTickCountGet(Graph_UC.GraphAreaEnum.YAxis)
        txtMajorY.Text = FORMGraphChild.GraphAxisY.NumericScaleOptions.GridSpacing

        ' This checks the title and SameYParameterCheck. With a shared parameter, these boxes stay
        ' empty and txtMinorY2 stays disabled, like the other right-axis controls.
        If FORMGraphChild.GraphAxisY2.Title.Text = "" Or FORMGraphChild.SameYParameterCheck Then
            txtMaxY2.Text = ""
            txtMinY2.Text = ""
            txtMinorY2.Text = ""
            txtMajorY2.Text = ""
            txtMinorY2.Enabled = False
        Else
            txtMaxY2.Text = FORMGraphChild.GraphAxisY2.WholeRange.MaxValue
            txtMinY2.Text = FORMGraphChild.GraphAxisY2.WholeRange.MinValue
            txtMinorY2.Text = FORMGraphChild.GraphAxisTickCountGet(Graph_UC.GraphAreaEnum.YAxis2)
            txtMajorY2.Text = FORMGraphChild.GraphAxisY2.NumericScaleOptions.GridSpacing
            txtMinorY2.Enabled = True
        End If

        ' The auto-scale boxes are set even when chkAutoScaleY2 was disabled above, so its checked
        ' state still reflects the saved format.
        chkAutoScaleX.Checked = FORMGraphChild.GraphGraphset.Format.AutoScaleX
        chkAutoScaleY.Checked = FORMGraphChild.GraphGraphset.Format.AutoScaleY
        chkAutoScaleY2.Checked = FORMGraphChild.GraphGraphset.Format.AutoScaleY2

        If EnableMisaVoFeatures Then
            ' The lines-by-key tab is hidden whatever EnableMisaVoFeatures holds.
            tab_LinesbyKey.PageVisible = False
        Else
            tab_LinesbyKey.PageVisible = False
        End If

        loading = False

    End Sub

End Class
