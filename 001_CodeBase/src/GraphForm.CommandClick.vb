' Routes toolbar and context-menu command clicks on the graph control to their actions by matching
' the clicked command's name against the known command objects. Before the dispatch, any command
' except the graph guide hides the guide dialog. After the dispatch, the handler refreshes
' junction series, checks for changes and reformats stacked graphs. That refresh is skipped when a
' branch sets the skip flag or exits the method. Several branches act on every graph returned by
' GetGraphs, or on its first entry, rather than only on this instance. Toggle commands flip their
' own Checked state first and then apply that new state to the chart.
Imports DevExpress.XtraCharts
Imports System.Windows.Forms
Imports C1.Win.C1SuperTooltip
Imports C1.Win.C1Command
Imports C1.Win.C1Chart
Imports System.Drawing
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraCharts.Wizard
Imports EGIS.ShapeFileLib
Imports VectorSupport
Imports System.Web
Imports System.Xml

Partial Class GraphForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The command is read from e.CallerLink, so one handler serves every toolbar button or menu
    ''' item linked to a given C1Command.
    ''' </summary>
    Private Sub CommandClick(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs)
        Dim cmdName As String
        Dim cmd As C1.Win.C1Command.C1Command = e.CallerLink.Command
        ' The Then branch is empty, so clicking the guide button leaves the guide as it is. Any
        ' other command hides it before acting.
        If (cmd.Name = tb_gr_GraphGuide.Name) Then
        Else 'close the Graph formatting dialogs
            If Not FormGraphGuide Is Nothing Then
                FormGraphGuide.HideAndAnimate()
            End If
        End If

        ' Only the graph data selection branch sets this flag. When it is True, the trailing
        ' refresh calls are skipped.
        Dim fDontUpdateFromToolbarClick As Boolean = False
        cmdName = cmd.Name
        ' Several Case arms are empty. Those commands do nothing here except fall through to the
        ' common refresh at the end, as any unmatched name does.
        Select Case cmdName
            Case tb_gr_ShowPointMarkers.Name
                tb_gr_ShowPointMarkers.Checked = Not tb_gr_ShowPointMarkers.Checked
                ShowPoints(tb_gr_ShowPointMarkers.Checked, False)
            Case tb_GR_SelectGraphData.Name
                fDontUpdateFromToolbarClick = True
                Dim aForm As GraphForm
                ' Data selection is always run on the first graph from GetGraphs, even when the
                ' click came from another graph.
                aForm = GetGraphs()(0)
                aForm.SelectGraphData()
            Case tb_GR_Copy.Name
                FORMMDI.MNU_EditCopy()
            Case tb_GR_CopyData.Name, tb_gr_CopyDataMenu.Name, cmCopyData.Name
                Dim sStr As String = ""
                Dim aGraphs As List(Of GraphForm) = GetGraphs()
                ' With one graph, only this graph's data is copied. With several graphs, each
                ' block holds the graph's Tag text (Chr(20) characters turned into tabs), a blank
                ' line, the tab-separated data and then four line breaks, so two graphs give two
                ' such blocks one after the other. False leaves out headers.
                If aGraphs.Count = 1 Then
                    sStr = GRAPHICS.CopyGraphDataToStr(GRA_Data, Nothing, vbTab, False)
                Else
                    For Each aForm As GraphForm In aGraphs
                        sStr = sStr & aForm.Tag.replace(Chr(20), ControlChars.Tab) & vbCrLf & vbCrLf & GRAPHICS.CopyGraphDataToStr(aForm.GRA_Data, Nothing, vbTab, False) & vbCrLf & vbCrLf & vbCrLf & vbCrLf
                    Next
                End If
                My.Computer.Clipboard.SetText(sStr)
            ' This branch is the same as the plain copy except that CopyGraphDataToStr is passed
            ' True, so headers are included.
            Case tb_gr_CopyDataandHeaders.Name
                Dim sStr As String = ""
                Dim aGraphs As List(Of GraphForm) = GetGraphs()
                If aGraphs.Count = 1 Then
                    sStr = GRAPHICS.CopyGraphDataToStr(GRA_Data, Nothing, vbTab, True)
                Else
                    For Each aForm As GraphForm In aGraphs
                        sStr = sStr & aForm.Tag.replace(Chr(20), ControlChars.Tab) & vbCrLf & vbCrLf & GRAPHICS.CopyGraphDataToStr(aForm.GRA_Data, Nothing, vbTab, True) & vbCrLf & vbCrLf & vbCrLf & vbCrLf
                    Next
                End If
                My.Computer.Clipboard.SetText(sStr)
            Case tb_gr_ShowData.Name
                ' Checked and Pressed are kept equal, and the panel, splitter and list are shown
                ' or hidden together from that one state.
                tb_gr_ShowData.Checked = Not tb_gr_ShowData.Checked
                tb_gr_ShowData.Pressed = tb_gr_ShowData.Checked
                Me.panelData.Visible = tb_gr_ShowData.Checked
                Me.Splitter2.Visible = tb_gr_ShowData.Checked
                Me.lstData.Visible = tb_gr_ShowData.Checked

                ShowDataPointData(True)

                ' Bringing the splitter to the front changes its place in the z-order, which
                ' decides its docking order relative to the data panel.
                Splitter2.BringToFront()
                Splitter2.BackColor = System.Drawing.SystemColors.Control

            Case tb_Gr_Label.Name
                tb_Gr_Label_Click(sender, e)
            Case tb_Gr_ShowJctOverlay.Name
                tb_Gr_ShowJctOverlay.Checked = Not tb_Gr_ShowJctOverlay.Checked
                ShowJunctionLabels(tb_Gr_ShowJctOverlay.Checked)
            Case tb_GR_Legend.Name  'show/hide the legend
                ' The new state is the inverse of this graph's button. From a toolbar, that state
                ' is set (not toggled) on every graph from GetGraphs, so graphs that disagreed all
                ' end up the same. From a menu, only this graph toggles.
                Dim setLegOn As Boolean = Not tb_GR_Legend.Checked
                If TypeOf (e.CallerLink.Owner) Is C1.Win.C1Command.C1ToolBar Then 'propagate to child boxes
                    For Each aForm As GraphForm In GetGraphs()
                        aForm.tb_GR_Legend.Checked = setLegOn
                        ' IIf returns Object, and the result is converted to DefaultBoolean when
                        ' assigned.
                        aForm.GRA_Data.Legend.Visibility = IIf(setLegOn, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)
                    Next
                Else
                    tb_GR_Legend.Checked = Not tb_GR_Legend.Checked
                    GRA_Data.Legend.Visibility = IIf(tb_GR_Legend.Checked, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)
                End If
            Case tb_gr_SaveAs.Name 'save with a new name
                Dim aForm As GraphForm = GetGraphs()(0)
                ' menuNew returns the entered name. A blank or whitespace-only result is treated
                ' as cancel, and nothing is renamed or saved.
                Dim sName As String = FORMMDI.GraphList.menuNew()
                If sName.Trim <> "" Then  'ok was pressed
                    Dim errMsg As String = ""
                    aForm.GraphGraphset.Name = sName
                    aForm.saveGraph(errMsg)
                    ' OriginalFormat is the snapshot that tb_ResetLast restores, so after this
                    ' point a reset returns to the format that was just saved.
                    aForm.GraphGraphset.OriginalFormat = aForm.GraphGraphset.Format.GetProperties()
                    FormGraphTabber.SetTabStyles()
                    aForm.saveGraph(errMsg)
                    ' saveGraph writes any error text into errMsg. A message box appears only when
                    ' that text is non-empty.
                    If errMsg <> "" Then
                        MsgBox(errMsg, , AFTAppName)
                    End If
                End If
            Case tb_gr_Save.Name 'overwrite
                Dim aForm As GraphForm = GetGraphs()(0)
                Dim errMsg As String = ""
                aForm.saveGraph(errMsg)
                aForm.saveGraph(errMsg)
                If errMsg <> "" Then
                    MsgBox(errMsg, , AFTAppName)
                End If
            Case tb_gr_SaveOverwrite.Name
                Dim aForm As GraphForm = GetGraphs()(0)
                ' The target is the node selected in the graph list. Only a level-1 node is
                ' accepted, because its parent's text becomes the group and its Tag is cast to
                ' CGraphSet.
                Dim aNode As TreeNode = FORMMDI.GraphList.lst_Current.SelectedNode
                If aNode Is Nothing Then Exit Select
                If aNode.Level <> 1 Then Exit Select
                ' Properties come from the first graph's graphset and the format from this
                ' control, while the index and group come from the node's position in the tree.
                CType(aNode.Tag, CGraphSet).SetProperties(aForm.GraphGraphset.GetProperties)
                CType(aNode.Tag, CGraphSet).Format.SetProperties(Me)
                CType(aNode.Tag, CGraphSet).Index = aNode.Index
                CType(aNode.Tag, CGraphSet).Group = aNode.Parent.Text
                aForm.GraphGraphset.Name = aNode.Text
                aForm.GraphPropertiesChanged(GraphGraphset)
                FORMMDI.GraphList.GraphStateLoadList(aNode.Text)
                Dim errMsg As String = ""
                aForm.saveGraph(errMsg)
                If errMsg <> "" Then
                    MsgBox(errMsg, , AFTAppName)
                End If
                ' The format snapshot is retaken after saving, so that Reset Last returns to the
                ' overwritten state.
                aForm.GraphGraphset.OriginalFormat = aForm.GraphGraphset.Format.GetProperties()
                FormGraphTabber.SetTabStyles()
            Case tb_gr_LegendShowCheckMarks.Name
                tb_gr_LegendShowCheckMarks.Checked = Not tb_gr_LegendShowCheckMarks.Checked
                GRA_Data.Legend.UseCheckBoxes = tb_gr_LegendShowCheckMarks.Checked

            Case tb_gr_CrossHair.Name
                tb_gr_CrossHair.Checked = Not tb_gr_CrossHair.Checked
                GRA_Data.CrosshairEnabled = IIf(tb_gr_CrossHair.Checked, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)
            Case tb_gr_ShowRangeFinder.Name
                tb_gr_ShowRangeFinder.Checked = Not tb_gr_ShowRangeFinder.Checked
                ' The range control is visible exactly when the button is checked.
                Me.RangeControl1.Visible = IIf(tb_gr_ShowRangeFinder.Checked, True, False)
            Case tb_gr_Zoom100.Name
                Zoom100()
            Case cmFormat.Name
                MenuFormatEasy()
            Case tb_gr_FontGet.Name
                Dim dCom As New FontDialog
                dCom.Font = GraphHeader.Font
                If dCom.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Only the family and style are taken from the dialog; each area keeps its own
                    ' size. For example, choosing Arial Bold 20 with a 12-point header and 9-point
                    ' axis titles gives an Arial Bold 12 header and Arial Bold 9 axis titles.
                    GraphSetFonts(GraphAreaEnum.Header, New Font(dCom.Font.FontFamily.Name, GraphHeader.Font.Size, dCom.Font.Style))
                    GraphSetFonts(GraphAreaEnum.XAxis, New Font(dCom.Font.FontFamily.Name, GraphAxisX.Title.Font.Size, dCom.Font.Style))
                    GraphSetFonts(GraphAreaEnum.YAxis, New Font(dCom.Font.FontFamily.Name, GraphAxisY.Title.Font.Size, dCom.Font.Style))
                    GraphSetFonts(GraphAreaEnum.YAxis2, New Font(dCom.Font.FontFamily.Name, GraphAxisY2.Title.Font.Size, dCom.Font.Style))
                    GraphSetFonts(GraphAreaEnum.Legend, New Font(dCom.Font.FontFamily.Name, GRA_Data.Legend.Font.Size, dCom.Font.Style))
                End If
                ' The dialog is disposed whether or not OK was pressed.
                dCom.Dispose()

            Case cmGraph.Name
            Case cmGraphObject.Name
            Case tb_gr_LegendAlign.Name
            Case tb_gr_Font.Name
            Case tb_gr_Text.Name
            Case tb_gr_Scale.Name
            Case cmAnnot.Name
            Case tb_gr_DeleteAnnot.Name
                ' The branch acts only when the current graph object is an annotation. After
                ' confirmation, the selection is cleared so that later commands do not refer to
                ' the removed annotation.
                If TypeOf (Me.currentGraphObject) Is DevExpress.XtraCharts.Annotation Then
                    Dim aAnot As DevExpress.XtraCharts.Annotation = Me.currentGraphObject
                    If MsgBox("Are you sure you want to delete this annotation?", MsgBoxStyle.OkCancel, AFTAppName) = MsgBoxResult.Ok Then
                        GRA_Data.Annotations.Remove(aAnot)
                        currentGraphObject = Nothing
                    End If
                End If
            Case tb_ResetDefault.Name
                ' The area to reset is chosen from cmGraphObject.Text. Text that matches none of
                ' the listed names resets nothing.
                Select Case cmGraphObject.Text
                    Case "Legend"
                        GraphReset(GraphAreaEnum.Legend)
                    Case "AxisX"
                        GraphReset(GraphAreaEnum.XAxis)
                    Case "AxisY"
                        GraphReset(GraphAreaEnum.YAxis)
                    Case "AxisY2"
                        GraphReset(GraphAreaEnum.YAxis2)
                    Case "Header"
                        GraphReset(GraphAreaEnum.Header)
                    Case "Series"
                        GraphReset(GraphAreaEnum.Series)
                    Case "Graph"
                        GraphReset(GraphAreaEnum.Graph)
                End Select
                ' The default format scales the axis automatically.
                If cmGraphObject.Text.StartsWith("Axis") Then chkAutoScale.Checked = True
            Case tb_ResetLast.Name
                ' The saved snapshot is copied back into the format and then applied to this
                ' control.
                GraphGraphset.Format.SetProperties(GraphGraphset.OriginalFormat)
                GraphGraphset.Format.ApplyProperties(Me, True)
            Case tb_gr_Series.Name
                ' Setting the text to "Series" makes a later Reset Default act on the series.
                cmGraphObject.Text = "Series"
                Dim fmSer As New GraphFmtSeries
                fmSer.StartPosition = FormStartPosition.CenterScreen
                fmSer.SetSeries(Me.GRA_Data)
                fmSer.ShowDialog()
                fmSer.Dispose()

            Case tb_Gr_FmtTitle.Name
                Me.SetupFormatMenu(GraphAreaEnum.Header, False)
                ' The menu opens at one third of the chart's width and height. For example, a 600
                ' by 300 chart gives the point (200, 100).
                cmGraphObject.ShowContextMenu(Me.GRA_Data, New Point(CInt(Me.GRA_Data.Width / 3), CInt(Me.GRA_Data.Height / 3)))
            Case tb_Gr_FmtAxisX.Name
                Me.SetupFormatMenu(GraphAreaEnum.XAxis, False)
                cmGraphObject.ShowContextMenu(Me.GRA_Data, New Point(CInt(Me.GRA_Data.Width / 3), CInt(Me.GRA_Data.Height / 3)))
            Case tb_gr_FmtAxisY.Name
                Me.SetupFormatMenu(GraphAreaEnum.YAxis, False)
                cmGraphObject.ShowContextMenu(Me.GRA_Data, New Point(CInt(Me.GRA_Data.Width / 3), CInt(Me.GRA_Data.Height / 3)))
            Case tb_gr_FmtPlotLines.Name
                ' Plot lines only prepare the format menu, with True as the second argument, and
                ' no context menu is shown.
                Me.SetupFormatMenu(GraphAreaEnum.Series, True)
            Case tb_gr_BackColor.Name
                Dim dCom As New ColorDialog
                dCom.Color = Me.GraphBackColor
                dCom.FullOpen = True
                If dCom.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Assigning the property applies the colour. Cancelling the dialog leaves the
                    ' current colour unchanged.
                    GraphBackColor = dCom.Color
                End If
            Case tb_gr_FmtLegend.Name
                Me.SetupFormatMenu(GraphAreaEnum.Legend, False)
                cmGraphObject.ShowContextMenu(Me.GRA_Data, New Point(CInt(Me.GRA_Data.Width / 3), CInt(Me.GRA_Data.Height / 3)))
            Case tb_gr_FormatDetail.Name
                ' Pages are removed from the highest index down. Removing 3, then 2, then 0 keeps
                ' the earlier indices pointing at the intended pages, whereas removing 0 first
                ' would shift pages 2 and 3.
                Dim fm As New ChartWizard(Me.GRA_Data)
                Dim PG As WizardGroup = fm.Groups(0)
                PG.UnregisterPage(PG.Pages(3))
                PG.UnregisterPage(PG.Pages(2))
                PG.UnregisterPage(PG.Pages(0))
                fm.ShowDialog()

            Case tb_gr_showhide.Name
            Case tb_gr_FormatQuick.Name
                Me.MenuFormatEasy()
            Case tb_gr_AddNewTab.Name
                FormGraphTabber.AddNewGraph(Nothing, Nothing, True)

            Case cmData.Name
            Case tb_gr_CopyPoint.Name
                Try
                    If lstData.SelectedNode Is Nothing Then Exit Select
                    If lstData.SelectedNode.Level = 1 Then
                        ' For a level-1 data node, the text before the first space and the text
                        ' after the last space are copied with a tab between them. For example,
                        ' "t1 = 4.5" gives "t1" and "4.5". Text with no space makes Substring
                        ' throw, and the exception is swallowed.
                        Dim sDt As String = lstData.SelectedNode.Text.Trim.Substring(0, lstData.SelectedNode.Text.Trim.IndexOf(" ")).Trim
                        Dim sPt As String = lstData.SelectedNode.Text.Trim.Substring(lstData.SelectedNode.Text.Trim.LastIndexOf(" ")).Trim
                        Clipboard.SetText(sDt & vbTab & sPt)
                    End If
                Catch ex As Exception
                End Try

            Case tb_gr_FindMaximum.Name
                Try
                    ' For a point node, the search runs over its parent series node; otherwise it
                    ' runs over the selected node itself. The AfterSelect handler is then called
                    ' directly with TreeViewAction.ByMouse.
                    If lstData.SelectedNode Is Nothing Then
                    ElseIf lstData.SelectedNode.Level = 1 Then
                        lstData.SelectedNode = GetNodeMaxorMin(lstData.SelectedNode.Parent, True)
                    Else
                        lstData.SelectedNode = GetNodeMaxorMin(lstData.SelectedNode, True)
                    End If
                    lstData_AfterSelect(lstData, New TreeViewEventArgs(lstData.SelectedNode, TreeViewAction.ByMouse))
                Catch ex As Exception
                End Try
            Case tb_gr_FindMinimum.Name
                Try
                    ' Unlike the maximum search, the minimum search stops at once when nothing is
                    ' selected.
                    If lstData.SelectedNode Is Nothing Then Exit Select
                    If lstData.SelectedNode.Level = 1 Then
                        lstData.SelectedNode = GetNodeMaxorMin(lstData.SelectedNode.Parent, False)
                    Else
                        lstData.SelectedNode = GetNodeMaxorMin(lstData.SelectedNode, False)
                    End If
                    lstData_AfterSelect(lstData, New TreeViewEventArgs(lstData.SelectedNode, TreeViewAction.ByMouse))
                Catch ex As Exception
                End Try
            Case tb_gr_CreateAnnotationforPoint.Name
                CreateAnnotationfromPoint()

            Case tb_gr_CopySeries.Name
                Try
                    If lstData.SelectedNode Is Nothing Then Exit Select
                    Cursor = Cursors.WaitCursor
                    Dim str_Name As String
                    Dim aSeries As Series
                    ' A point node's series is taken from its parent's Tag, and a series node's
                    ' from its own Tag. Only that series is copied, without headers.
                    If lstData.SelectedNode.Level = 1 Then
                        aSeries = lstData.SelectedNode.Parent.Tag
                    Else
                        aSeries = lstData.SelectedNode.Tag
                    End If
                    str_Name = GRAPHICS.CopyGraphDataToStr(GRA_Data, aSeries, vbTab, False)
                    Clipboard.SetText(str_Name)
                Catch ex As Exception
                Finally
                    ' Finally restores the default cursor even when the copy throws.
                    Cursor = Cursors.Default
                End Try

            Case tbtest.Name
            Case tb_gr_FmtAxisY2.Name
                SetupFormatMenu(GraphAreaEnum.YAxis2, False)
                cmGraphObject.ShowContextMenu(GRA_Data, New Point(CInt(GRA_Data.Width / 3), CInt(GRA_Data.Height / 3)))
            Case tb_gr_GraphGuide.Name
                ' Exiting here skips the trailing refresh, so clicking the guide button changes
                ' nothing else.
                Exit Sub
            Case tb_gr_LegendDirection.Name
                ' The direction toggles between two values. Any direction other than LeftToRight
                ' becomes LeftToRight.
                If GRA_Data.Legend.Direction = LegendDirection.LeftToRight Then
                    GRA_Data.Legend.Direction = LegendDirection.TopToBottom
                Else
                    GRA_Data.Legend.Direction = LegendDirection.LeftToRight
                End If
            Case tb_gr_ExportExcel.Name
                Export(GRA_Data, "D:\graph.xls")
        End Select
        ' Every other command, including the empty arms and unmatched names, reaches the three
        ' refresh calls below, in this order.
        If fDontUpdateFromToolbarClick Then Exit Sub
        ResetJunctionSeries()
        CheckChanges()
        FormatStackedGraphs()
    End Sub

End Class
