' Keeps the chart legend's position in step with a grid of nine alignment buttons, and applies
' typed axis limits to the chart. LegendSetAlignValue reads the legend's horizontal and vertical
' alignment and marks one button. LegendAlign_ValueChanged turns a button choice back into those
' two alignments, and both methods start by clearing every button through LegendClearAlignValues.
' The centre button encodes positions inside the plot, each edge button encodes the one free
' direction along an outside edge, and corner buttons carry no encoding. TextBoxTextChanged sends
' minimum, maximum and spacing text to whichever axis the object selector names, and
' CheckOtherGraphs reapplies a graphset's stored format unless the Generated flag tells it to skip
' that once.
Imports DevExpress.XtraCharts

Partial Class GraphForm
    Inherits System.Windows.Forms.UserControl

#Region "Form Drawing and Size Properties"


    ''' <summary>
    ''' Shows the chart's current legend position on the nine alignment buttons; the encoding must
    ''' match the one LegendAlign_ValueChanged reads back.
    ''' </summary>
    Public Function LegendSetAlignValue() As ContentAlignment
        Dim align As ContentAlignment
        ' Every button is cleared first so that only the one matched below shows a selection; a
        ' combination not listed here leaves all nine cleared.
        LegendClearAlignValues()
        Select Case GRA_Data.Legend.AlignmentHorizontal
            Case LegendAlignmentHorizontal.Center
                ' With an inside horizontal alignment, inside vertical positions go to the centre
                ' button as the matching cell. Outside top or bottom go to the edge buttons, where
                ' the top row (Left, Center, Right) carries the horizontal place; caBC also takes
                ' Top values because the handler reads them that way.
                Select Case GRA_Data.Legend.AlignmentVertical
                    Case LegendAlignmentVertical.Bottom
                        caMC.Value = ContentAlignment.BottomCenter
                    Case LegendAlignmentVertical.BottomOutside
                        caBC.Value = ContentAlignment.TopCenter
                    Case LegendAlignmentVertical.Center
                        caMC.Value = ContentAlignment.MiddleCenter
                    Case LegendAlignmentVertical.Top
                        caMC.Value = ContentAlignment.TopCenter
                    Case LegendAlignmentVertical.TopOutside
                        caTC.Value = ContentAlignment.TopCenter
                End Select
            Case LegendAlignmentHorizontal.Left
                Select Case GRA_Data.Legend.AlignmentVertical
                    Case LegendAlignmentVertical.Bottom
                        caMC.Value = ContentAlignment.BottomLeft
                    Case LegendAlignmentVertical.BottomOutside
                        caBC.Value = ContentAlignment.TopLeft
                    Case LegendAlignmentVertical.Center
                        caMC.Value = ContentAlignment.MiddleLeft
                    Case LegendAlignmentVertical.Top
                        caMC.Value = ContentAlignment.TopLeft
                    Case LegendAlignmentVertical.TopOutside
                        caTC.Value = ContentAlignment.TopLeft
                End Select
            Case LegendAlignmentHorizontal.LeftOutside
                ' Outside left: the left column of values on caML carries the vertical place. For
                ' example, LeftOutside with Top gives caML = TopLeft, which the handler maps back
                ' to Top and LeftOutside; the corners only get MiddleCenter as a marker.
                Select Case GRA_Data.Legend.AlignmentVertical
                    Case LegendAlignmentVertical.Bottom
                        caML.Value = ContentAlignment.BottomLeft
                    Case LegendAlignmentVertical.BottomOutside
                        caBL.Value = ContentAlignment.MiddleCenter
                    Case LegendAlignmentVertical.Center
                        caML.Value = ContentAlignment.MiddleLeft
                    Case LegendAlignmentVertical.Top
                        caML.Value = ContentAlignment.TopLeft
                    Case LegendAlignmentVertical.TopOutside
                        caTL.Value = ContentAlignment.MiddleCenter
                End Select
            Case LegendAlignmentHorizontal.Right
                Select Case GRA_Data.Legend.AlignmentVertical
                    Case LegendAlignmentVertical.Bottom
                        caMC.Value = ContentAlignment.BottomRight
                    Case LegendAlignmentVertical.BottomOutside
                        caBC.Value = ContentAlignment.TopRight
                    Case LegendAlignmentVertical.Center
                        caMC.Value = ContentAlignment.MiddleRight
                    Case LegendAlignmentVertical.Top
                        caMC.Value = ContentAlignment.TopRight
                    Case LegendAlignmentVertical.TopOutside
                        caTC.Value = ContentAlignment.TopRight
                End Select
            Case LegendAlignmentHorizontal.RightOutside
                ' Mirrors the LeftOutside case on the right-hand buttons, still using left-column
                ' values for caMR.
                Select Case GRA_Data.Legend.AlignmentVertical
                    Case LegendAlignmentVertical.Bottom
                        caMR.Value = ContentAlignment.BottomLeft
                    Case LegendAlignmentVertical.BottomOutside
                        caBR.Value = ContentAlignment.MiddleCenter
                    Case LegendAlignmentVertical.Center
                        caMR.Value = ContentAlignment.MiddleLeft
                    Case LegendAlignmentVertical.Top
                        caMR.Value = ContentAlignment.TopLeft
                    Case LegendAlignmentVertical.TopOutside
                        caTR.Value = ContentAlignment.MiddleCenter
                End Select
        End Select
        Return align
    End Function

    ''' <summary>
    ''' Works out which box raised the event by comparing control names, so one handler serves all
    ''' four boxes. Val reads the leading number, so empty or non-numeric text gives 0 and sets a
    ''' limit of 0.
    ''' </summary>
    Private Sub TextBoxTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinor.TextChanged, txtMajor.TextChanged, txtMin.TextChanged, txtMax.TextChanged
        ' Nothing is applied unless doTextchange is True.
        If doTextchange Then
            Try
                Select Case cmGraphObject.Text
                    Case "AxisX"
                        If CType(sender, Control).Name = txtMax.Name Then
                            GraphAxisX.WholeRange.MaxValue = Val(txtMax.Text)
                        End If
                        If CType(sender, Control).Name = txtMin.Name Then
                            GraphAxisX.WholeRange.MinValue = Val(txtMin.Text)
                        End If
                        If CType(sender, Control).Name = txtMajor.Name Then
                            ' A major spacing of 0 is replaced by 1. For example, text "abc" gives
                            ' Val 0 and so spacing 1, while "2.5" is used as is.
                            GraphAxisX.NumericScaleOptions.GridSpacing = IIf(Val(txtMajor.Text) = 0, 1, Val(txtMajor.Text))
                        End If
                        If CType(sender, Control).Name = txtMinor.Name Then
                            ' Negative minor counts become 1, but 0 passes through. For example,
                            ' "-3" gives 1 and "0" gives 0.
                            GraphAxisTickCountSet(GraphAreaEnum.XAxis, IIf(Val(txtMinor.Text) < 0, 1, Val(txtMinor.Text)))
                        End If
                    Case "AxisY"
                        If CType(sender, Control).Name = txtMax.Name Then
                            GraphAxisY.WholeRange.MaxValue = Val(txtMax.Text)
                        End If
                        If CType(sender, Control).Name = txtMin.Name Then
                            GraphAxisY.WholeRange.MinValue = Val(txtMin.Text)
                        End If
                        If CType(sender, Control).Name = txtMajor.Name Then
                            GraphAxisY.NumericScaleOptions.GridSpacing = IIf(Val(txtMajor.Text) = 0, 1, Val(txtMajor.Text))
                        End If
                        If CType(sender, Control).Name = txtMinor.Name Then
                            GraphAxisTickCountSet(GraphAreaEnum.YAxis, IIf(Val(txtMinor.Text) < 0, 1, Val(txtMinor.Text)))
                        End If
                        ' Only the primary Y axis triggers these follow-up calls, and they run
                        ' after whichever of its four values changed.
                        ResetJunctionSeries()
                        SameYParameterSetScale()
                    Case "AxisY2"
                        If CType(sender, Control).Name = txtMax.Name Then
                            GraphAxisY2.WholeRange.MaxValue = Val(txtMax.Text)
                        End If
                        If CType(sender, Control).Name = txtMin.Name Then
                            GraphAxisY2.WholeRange.MinValue = Val(txtMin.Text)
                        End If
                        If CType(sender, Control).Name = txtMajor.Name Then
                            GraphAxisY2.NumericScaleOptions.GridSpacing = IIf(Val(txtMajor.Text) = 0, 1, Val(txtMajor.Text))
                        End If
                        If CType(sender, Control).Name = txtMinor.Name Then
                            GraphAxisTickCountSet(GraphAreaEnum.YAxis2, IIf(Val(txtMinor.Text) < 0, 1, Val(txtMinor.Text)))
                        End If
                    ' The Header choice changes nothing.
                    Case "Header"
                End Select
            Catch x As Exception

            End Try
            ' Runs even when an assignment above threw, since the exception is caught and ignored.
            ' All three axes get automatic visual ranges whichever axis was edited.
            GraphAxisX.VisualRange.Auto = True
            GraphAxisY.VisualRange.Auto = True
            GraphAxisY2.VisualRange.Auto = True
            FormatStackedGraphs()
        End If
    End Sub


    ''' <summary>
    ''' Handles all nine buttons and writes the legend's horizontal and vertical alignment from the
    ''' clicked button's name and value, using the same encoding LegendSetAlignValue writes.
    ''' </summary>
    Private Sub LegendAlign_ValueChanged(ByVal o As AFTContentAlign) Handles caMC.ValueChanged, caMR.ValueChanged, caML.ValueChanged, caTC.ValueChanged, caBC.ValueChanged, caBR.ValueChanged, caBL.ValueChanged, caTR.ValueChanged, caTL.ValueChanged
        ' The value is read before clearing, because clearing also sets this button to -1. It is
        ' written back at the end so that the clicked button alone keeps its mark.
        Dim align As ContentAlignment = o.Value
        LegendClearAlignValues()
        Select Case o.Name
            Case caMC.Name
                LegendSetInsideAlign(align)
            Case caML.Name
                ' Only left-column values set the vertical place. Any other value keeps the
                ' previous vertical alignment but still moves the legend outside left.
                Select Case align
                    Case ContentAlignment.BottomLeft
                        GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Bottom
                    Case ContentAlignment.MiddleLeft
                        GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Center
                    Case ContentAlignment.TopLeft
                        GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Top
                End Select
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.LeftOutside
            Case caMR.Name
                Select Case align
                    Case ContentAlignment.BottomLeft
                        GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Bottom
                    Case ContentAlignment.MiddleLeft
                        GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Center
                    Case ContentAlignment.TopLeft
                        GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.Top
                End Select
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
            Case caTC.Name
                ' Only the top row is read here. For example, TopRight on caTC gives Right with
                ' TopOutside, while other values keep the previous horizontal alignment.
                Select Case align
                    Case ContentAlignment.TopLeft
                        GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Left
                    Case ContentAlignment.TopCenter
                        GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Center
                    Case ContentAlignment.TopRight
                        GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
                End Select
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.TopOutside

            Case caBC.Name
                Select Case align
                    Case ContentAlignment.TopLeft
                        GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Left
                    Case ContentAlignment.TopCenter
                        GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Center
                    Case ContentAlignment.TopRight
                        GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.Right
                End Select
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.BottomOutside

            ' Corner buttons ignore their value and fix both alignments.
            Case caTL.Name
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.LeftOutside
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.TopOutside
            Case caTR.Name
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.TopOutside
            Case caBR.Name
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.RightOutside
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.BottomOutside
            Case caBL.Name
                GRA_Data.Legend.AlignmentHorizontal = LegendAlignmentHorizontal.LeftOutside
                GRA_Data.Legend.AlignmentVertical = LegendAlignmentVertical.BottomOutside
        End Select
        o.Value = align
    End Sub

    Public Sub LegendClearAlignValues()
        ' Marks every alignment button as unselected with -1, which is not one of
        ' ContentAlignment's members. Only controls placed directly in TableLayoutPanel1 are
        ' reached, not ones nested deeper.
        For Each c As Control In Me.TableLayoutPanel1.Controls
            If TypeOf (c) Is AFTContentAlign Then
                CType(c, AFTContentAlign).Value = -1
            End If
        Next
    End Sub

    Public Sub MenuFormatEasy()
        ' With no graph made yet the window formats this one, as GraphProcessEnd sets it once one is.
        If FORMGraphChild Is Nothing Then Graph.SetGraphFormChild(Me)
        ' The dialog is modal, so this call blocks until it closes. A form shown with ShowDialog
        ' is not disposed when it closes, hence the explicit Dispose afterwards.
        Dim frmToDock As New GraphFormattingForm
        frmToDock.StartPosition = FormStartPosition.CenterScreen
        frmToDock.ShowDialog()
        frmToDock.Dispose()
    End Sub

    Private Sub Timrefresh_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimRefresh.Tick
        Try
        Catch ex As Exception

        Finally
            ' Stopping in Finally makes the timer fire a single tick per Start.
            TimRefresh.Stop()
        End Try

    End Sub

#End Region

#Region "Properties"

#Region "Generated"
    ''' <summary>
    ''' Set True before CheckOtherGraphs to skip reapplying the stored format on that call;
    ''' CheckOtherGraphs sets it back to False at its end.
    ''' </summary>
    Friend Property Generated() As Boolean
        Get
            Return _Generated
        End Get
        Set(ByVal value As Boolean)
            _Generated = value
        End Set
    End Property
#End Region

    Public Sub CheckOtherGraphs()
        ' Does nothing, and leaves Generated unchanged, unless GraphExists.
        If GraphExists Then
            GraphReset(GraphAreaEnum.Graph)
            If Generated Then
                'do nothing
            ElseIf GraphGraphset.Format.GetProperties() <> "" Then
                GraphGraphset.Format.ApplyProperties(Me, True)
                GraphGraphset.OriginalFormat = GraphGraphset.Format.GetProperties()
            End If
            FormatStackedGraphs()
            ' OriginalFormat is refreshed only if it already holds a value, and only after
            ' FormatStackedGraphs, so it picks up that pass's changes before CheckChanges runs; an
            ' empty one stays empty.
            If GraphGraphset.OriginalFormat = "" Then
                'No change is made if the protect original format is not already defined
            Else
                GraphGraphset.OriginalFormat = GraphGraphset.Format.GetProperties()
            End If
            CheckChanges()
            CheckedOtherGraphs = True
            ' Clearing the flag here limits the skip to a single call.
            Generated = False
        End If
    End Sub

#End Region

End Class
