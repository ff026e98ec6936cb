' Fills the graph-formatting form's controls from the chart currently shown on FORMGraphChild, so
' the user sees the current title, axis titles, font sizes, axis limits, tick spacing and
' auto-scale settings before changing them. GetData reads these through FORMGraphChild's helpers
' (GraphTitleStripUnits, GraphAxisTickCountGet) and its header, axis and legend objects. It keeps
' the shared loading flag True while controls are being set and returns it to False on both exits.
' Under On Error Resume Next a failing line is skipped, so that control keeps whatever it showed
' before.
Option Strict Off
Partial Class GraphFormattingForm
    Inherits System.Windows.Forms.Form

    Public Sub GetData()

        loading = True

        'display the current state of the graph for the user to change
        On Error Resume Next
        ' With no diagram there is nothing to read, so loading is cleared here before leaving;
        ' otherwise the flag would stay True.
        If FORMGraphChild.GRA_Data.Diagram Is Nothing Then loading = False : Exit Sub

        'Graph Title
        If FORMGraphChild.GraphHeader.Text.Contains(vbCrLf) = True Then
            'If there is a sub-title, display only the header text before it
            txtHeader.Text = FORMGraphChild.GraphHeader.Text.Substring(0, FORMGraphChild.GraphHeader.Text.IndexOf(vbCrLf))
        Else
            'Otherwise, display the entirety of the header text
            txtHeader.Text = FORMGraphChild.GraphHeader.Text
        End If

        'Graph Axes
        'Y2 Axis
        If FORMGraphChild.GraphAxisY2.Title.Text = "" Or FORMGraphChild.SameYParameterCheck = True Then
            txtY2.Enabled = False
            tbHY2.Enabled = False
            txtMinorY2.Enabled = False
            lYR.Enabled = False
            lYR.ForeColor = Color.LightGray
            ' This clearing does not last for txtY2, because the axis-units step below writes the
            ' stripped Y2 title into it again.
            txtY2.Text = ""
            txtMaxY2.Text = ""
            txtMinY2.Text = ""
            txtMajorY2.Text = ""
            txtMinorY2.Text = ""
            chkAutoScaleY2.Enabled = False

            If FORMGraphChild.SameYParameterCheck = True Then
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

        'Graph Legend
        If FORMGraphChild.GRA_Data.Legend.Visibility = DevExpress.Utils.DefaultBoolean.True Then
        Else
            tbL.Enabled = False
            lL.Enabled = False
            lL.ForeColor = Color.LightGray
        End If

        'Axes Units
        txtX.Text = FORMGraphChild.GraphTitleStripUnits(GraphForm.GraphAreaEnum.XAxis)
        txtY2.Text = FORMGraphChild.GraphTitleStripUnits(GraphForm.GraphAreaEnum.YAxis2)
        txtY.Text = FORMGraphChild.GraphTitleStripUnits(GraphForm.GraphAreaEnum.YAxis)

        'Graph Font
        lblFont.Font = New Font(FORMGraphChild.GraphHeader.Font.FontFamily.Name, cmdFont.Font.SizeInPoints, FORMGraphChild.GraphHeader.Font.Style)
        lblFont.Text = FORMGraphChild.GraphHeader.Font.FontFamily.Name

        'Set Font Trackbars
        tbHHeader.Value = FORMGraphChild.GraphHeader.Font.SizeInPoints
        tbHX.Value = FORMGraphChild.GraphAxisX.Title.Font.SizeInPoints
        tbHY.Value = FORMGraphChild.GraphAxisY.Title.Font.SizeInPoints
        ' Any diagram other than XYDiagram is cast to SwiftPlotDiagram. With no secondary Y axes,
        ' the Y2 trackbar falls back to 16 and its label is left blank.
        If TypeOf (FORMGraphChild.GRA_Data.Diagram) Is DevExpress.XtraCharts.XYDiagram Then
            If CType(FORMGraphChild.GRA_Data.Diagram, DevExpress.XtraCharts.XYDiagram).SecondaryAxesY.Count = 0 Then
                tbHY2.Value = 16
            Else
                tbHY2.Value = FORMGraphChild.GraphAxisY2.Title.Font.SizeInPoints
            End If

            tbL.Value = FORMGraphChild.GRA_Data.Legend.Font.SizeInPoints

            'Set the labels for all the trackbars
            lH.Text = FORMGraphChild.GraphHeader.Font.SizeInPoints
            lYL.Text = FORMGraphChild.GraphAxisY.Title.Font.SizeInPoints
            lX.Text = FORMGraphChild.GraphAxisX.Title.Font.SizeInPoints
            If CType(FORMGraphChild.GRA_Data.Diagram, DevExpress.XtraCharts.XYDiagram).SecondaryAxesY.Count = 0 Then
                lYR.Text = ""
            Else
                lYR.Text = FORMGraphChild.GraphAxisY2.Title.Font.SizeInPoints
            End If
        Else
            If CType(FORMGraphChild.GRA_Data.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).SecondaryAxesY.Count = 0 Then
                tbHY2.Value = 16
            Else
                tbHY2.Value = FORMGraphChild.GraphAxisY2.Title.Font.SizeInPoints
            End If

            tbL.Value = FORMGraphChild.GRA_Data.Legend.Font.SizeInPoints

            'Set the labels for all the trackbars
            lH.Text = FORMGraphChild.GraphHeader.Font.SizeInPoints
            lYL.Text = FORMGraphChild.GraphAxisY.Title.Font.SizeInPoints
            lX.Text = FORMGraphChild.GraphAxisX.Title.Font.SizeInPoints
            If CType(FORMGraphChild.GRA_Data.Diagram, DevExpress.XtraCharts.SwiftPlotDiagram).SecondaryAxesY.Count = 0 Then
                lYR.Text = ""
            Else
                lYR.Text = FORMGraphChild.GraphAxisY2.Title.Font.SizeInPoints
            End If
        End If
        lL.Text = FORMGraphChild.GRA_Data.Legend.Font.SizeInPoints

        'Set Axes Limits
        txtMaxX.Text = Math.Round(FORMGraphChild.GraphAxisX.WholeRange.MaxValue, 4)
        txtMinX.Text = Math.Round(FORMGraphChild.GraphAxisX.WholeRange.MinValue, 4)
        txtMaxY.Text = Math.Round(FORMGraphChild.GraphAxisY.WholeRange.MaxValue, 4)
        txtMinY.Text = Math.Round(FORMGraphChild.GraphAxisY.WholeRange.MinValue, 4)

        ' The minor field gets the tick count from GraphAxisTickCountGet, while the major field
        ' gets the grid spacing from the axis scale options.
        txtMinorX.Text = FORMGraphChild.GraphAxisTickCountGet(GraphForm.GraphAreaEnum.XAxis)
        txtMajorX.Text = Math.Round(FORMGraphChild.GraphAxisX.NumericScaleOptions.GridSpacing, 4)

        txtMinorY.Text = FORMGraphChild.GraphAxisTickCountGet(GraphForm.GraphAreaEnum.YAxis)
        txtMajorY.Text = Math.Round(FORMGraphChild.GraphAxisY.NumericScaleOptions.GridSpacing, 4)
        If FORMGraphChild.GraphAxisY2.Title.Text = "" Or FORMGraphChild.SameYParameterCheck = True Then
            txtMaxY2.Text = "" : txtMinY2.Text = ""
            txtMinorY2.Text = "" : txtMajorY2.Text = ""
            txtMinorY2.Enabled = False
        Else
            ' Y2 limits are read from MaxValueInternal and MinValueInternal, whereas X and Y use
            ' MaxValue and MinValue.
            txtMaxY2.Text = Math.Round(FORMGraphChild.GraphAxisY2.WholeRange.MaxValueInternal, 4)
            txtMinY2.Text = Math.Round(FORMGraphChild.GraphAxisY2.WholeRange.MinValueInternal, 4)
            txtMinorY2.Text = FORMGraphChild.GraphAxisTickCountGet(GraphForm.GraphAreaEnum.YAxis2)
            txtMajorY2.Text = Math.Round(FORMGraphChild.GraphAxisY2.NumericScaleOptions.GridSpacing, 4)
            txtMinorY2.Enabled = True
        End If

        ' The auto-scale boxes reflect the graphset's stored format flags, not the axes' current
        ' range settings.
        chkAutoScaleX.Checked = FORMGraphChild.GraphGraphset.Format.AutoScaleX
        chkAutoScaleY.Checked = FORMGraphChild.GraphGraphset.Format.AutoScaleY
        chkAutoScaleY2.Checked = FORMGraphChild.GraphGraphset.Format.AutoScaleY2

        If CodeBase.EnableMisaVoFeatures Then
            tab_LinesbyKey.PageVisible = False
        Else
            tab_LinesbyKey.PageVisible = False
        End If

        ' Clearing the flag here ends the load on the normal path; the only other exit is the
        ' missing-diagram check above.
        loading = False

    End Sub

End Class
