Option Compare Text
Imports DevExpress.XtraEditors

Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Common Code"

    ' ###########################################################
    ' ################### Common Code ###########################
    ' ###########################################################


#Region "Initialization Code"

    ' Used to remember the information in the last graph parameters that was loaded (either via the GraphFastform LoadParams or by SelectActive)

#End Region

    Private Sub Btn_showclick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' ----------------------------------------------------
        ' Shows the form data in the graph and closes the form
        ' ----------------------------------------------------

        If ShowGraph("") Then
            ' bring it to the front
            FORMMDI.TopMost = True
            ' Setting TopMost and then clearing it raises the main window without leaving it
            ' pinned above other windows.
            FORMMDI.TopMost = False
        End If

    End Sub


    Sub SetComboBoxesProfile(ByVal param As GraphMultiParms)

        ' ---------------------------------------------------------
        ' Routine for updating the combo boxes based on the current
        ' parameters (selected by the user) or for resetting them into 
        ' an empty state
        ' ---------------------------------------------------------

        ' - SET Y1 Items
        cmb_ProfileParameters.AFTListSetSelectedItem(param.Y1, True)
        ' The units are set only after the parameter's change handler has run. Anything that
        ' handler does to the units combo therefore happens before the saved units are selected.
        cmb_ProfileParameters_SelectedIndexChanged(cmb_ProfileParameters, Nothing)
        cmb_ProfileYUnits.AFTListSetSelectedItem(param.Y1Units, True)
        ' - SET Y2 Items
        cmb_ProfileParametersY2.AFTListSetSelectedItem(param.Y2, True)
        cmb_ProfileParameters_SelectedIndexChanged(cmb_ProfileParametersY2, Nothing)
        cmb_ProfileY2Units.AFTListSetSelectedItem(param.Y2Units, True)
        ' A Y2 of -1 means there is no second axis, so only the Y1 flags decide the max/min
        ' choice.
        If param.Y2 = -1 Then
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                ' Max/min index mapping: 1 = both, 2 = maximum only, 3 = minimum only, 0 =
                ' neither.
                If param.Y1Maximum And param.Y1Minimum Then
                    cmb_ProfileMaxMin.SelectedIndex = 1
                ElseIf param.Y1Maximum Then
                    cmb_ProfileMaxMin.SelectedIndex = 2
                ElseIf param.Y1Minimum Then
                    cmb_ProfileMaxMin.SelectedIndex = 3
                Else
                    cmb_ProfileMaxMin.SelectedIndex = 0
                End If
                chk_ProfileSteadyState.Checked = param.Y1SteadyState
                chk_ProfileDesignAlerts.Checked = param.Y1DesignAlerts
            Else
                ' Outside transient analyses, max/min is always reset to index 0 and steady state
                ' is always checked.
                cmb_ProfileMaxMin.SelectedIndex = 0
                chk_ProfileSteadyState.Checked = True
                chk_ProfileDesignAlerts.Checked = param.Y1DesignAlerts
            End If

        Else
            If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                ' With a second axis, the flags are combined across both axes. For example,
                ' Y1Maximum together with Y2Minimum gives index 1.
                If (param.Y1Maximum Or param.Y2Maximum) And (param.Y1Minimum Or param.Y2Minimum) Then
                    cmb_ProfileMaxMin.SelectedIndex = 1
                ElseIf param.Y1Maximum Or param.Y2Maximum Then
                    cmb_ProfileMaxMin.SelectedIndex = 2
                ElseIf param.Y1Minimum Or param.Y2Minimum Then
                    cmb_ProfileMaxMin.SelectedIndex = 3
                Else
                    cmb_ProfileMaxMin.SelectedIndex = 0
                End If
                chk_ProfileSteadyState.Checked = param.Y1SteadyState Or param.Y2SteadyState
                chk_ProfileDesignAlerts.Checked = param.Y1DesignAlerts Or param.Y2DesignAlerts

            Else
                cmb_ProfileMaxMin.SelectedIndex = 0
                chk_ProfileSteadyState.Checked = True
                chk_ProfileDesignAlerts.Checked = param.Y1DesignAlerts Or param.Y2DesignAlerts
            End If
        End If
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            ' Parameter 15 on either axis forces steady state on in transient analyses, overriding
            ' the flags set above.
            If param.Y1 = 15 Or param.Y2 = 15 Then
                chk_ProfileSteadyState.Checked = True
            End If
        End If

    End Sub


    Sub SetComboBoxesTransientJct(ByVal param As GraphMultiParms)

        ' - SET Y1 Items
        cmb_TransientJunctionsParameter.AFTListSetSelectedItem(param.Y1, True)
        cmb_TransientJunctionsParameter_SelectedIndexChanged(cmb_TransientJunctionsParameter, Nothing)
        cmb_TransientJunctionsYUnits.AFTListSetSelectedItem(param.Y1Units, True)
        cmb_TransientJunctionsParameterY2.AFTListSetSelectedItem(param.Y2, True)
        cmb_TransientJunctionsParameter_SelectedIndexChanged(cmb_TransientJunctionsParameterY2, Nothing)
        cmb_TransientJunctionsY2Units.AFTListSetSelectedItem(param.Y2Units, True)
        ' Only the Y1 design-alert flag is used; Y2's flag has no effect on this checkbox.
        chk_TransientJunctionsDesignAlerts.Checked = param.Y1DesignAlerts

    End Sub

    Sub SetComboBoxesTransientPipe(ByVal param As GraphMultiParms)

        cmb_TransientPipeParameters.AFTListSetSelectedItem(param.Y1, True)
        cmb_TransientPipeParameters_SelectedIndexChanged(cmb_TransientPipeParameters, Nothing)
        cmb_TransientPipeYUnits.AFTListSetSelectedItem(param.Y1Units, True)
        cmb_TransientPipeParametersY2.AFTListSetSelectedItem(param.Y2, True)
        cmb_TransientPipeParameters_SelectedIndexChanged(cmb_TransientPipeParametersY2, Nothing)
        cmb_TransientPipeYUnitsY2.AFTListSetSelectedItem(param.Y2Units, True)
        CHK_TransientPipeDesignAlerts.Checked = param.Y1DesignAlerts

    End Sub

    Sub SetComboBoxesTransientXTS(ByVal param As GraphMultiParms)

        cmb_XTSParameterY.AFTListSetSelectedItem(param.Y1, True)
        cmb_XTSParameterY_SelectedIndexChanged(cmb_XTSParameterY, Nothing)
        cmb_XTSYUnits.AFTListSetSelectedItem(param.Y1Units, True)
        cmb_XTSParameterY2.AFTListSetSelectedItem(param.Y2, True)
        cmb_XTSParameterY_SelectedIndexChanged(cmb_XTSParameterY2, Nothing)
        cmb_XTSY2Units.AFTListSetSelectedItem(param.Y2Units, True)

    End Sub

    Function ShowGraph(ByVal GraphsetName As String) As Boolean

        ' -------------------------------------------------
        ' Handler for when the user presses the "Show Data"
        ' button on the toolbar
        ' -------------------------------------------------
        Dim first As Boolean = True
        Dim CurrentDock As GraphTilerUC = Nothing
        Dim CurrentTab As DevExpress.XtraBars.Docking2010.Views.BaseDocument = Nothing
        Dim GraphSet As CGraphSet = Nothing
        Dim FormatIndex As Integer
        Dim FormatList As New List(Of Integer)

        Dim items As List(Of GraphMultiParms)
        Dim AnimationType As paramValEnum

        If tab_Specs.SelectedTabPage Is tab_Profile Or tab_Specs.SelectedTabPage Is tab_TransientJct Or tab_Specs.SelectedTabPage Is tab_XTS Or tab_Specs.SelectedTabPage Is tab_TransientPipe Then

            ' When validation fails, a single graph is drawn instead, with format index -1.
            If ValidateMe() Then
                ' we need to clear all but the first one
                FORMGraph.docGraphTiler.GraphsAndChildren.Clear()

                ' Get a list
                If tab_Specs.SelectedTabPage Is tab_Profile Then items = tvw_ProfileParameters.GetGraphsForDisplay()
                ' The enclosing test guarantees one of the four tabs is selected, so items is
                ' always assigned.
                If tab_Specs.SelectedTabPage Is tab_TransientJct Then items = tvw_TransientJunctionParameters.GetGraphsForDisplay()
                If tab_Specs.SelectedTabPage Is tab_TransientPipe Then items = tvw_TransientPipeParameters.GetGraphsForDisplay()
                If tab_Specs.SelectedTabPage Is tab_XTS Then items = tvw_XTSParameters.GetGraphsForDisplay()

                ' First error will get assigned to the calling form
                first = True
                Dim GraphIndexInForm As Integer
                ' Keeps the main graph form, because Graph.SetGraphForm repoints FORMGraph at each
                ' new child. It is restored from here after the loop.
                Dim FORMGraphTemp As GraphForm = FORMGraph
                GraphIndexInForm = 0

                ' use Main Graph animation type
                AnimationType = FORMGraph.AnimationType

                Dim item As GraphMultiParms
                For Each item In items
                    ' Set the value in the class
                    ParameterCurrent = item

                    ' For each item, load the paramters into the form
                    If tab_Specs.SelectedTabPage Is tab_Profile Then SetComboBoxesProfile(item)
                    If tab_Specs.SelectedTabPage Is tab_TransientJct Then SetComboBoxesTransientJct(item)
                    If tab_Specs.SelectedTabPage Is tab_TransientPipe Then SetComboBoxesTransientPipe(item)
                    If tab_Specs.SelectedTabPage Is tab_XTS Then SetComboBoxesTransientXTS(item)

                    ' Remember the format index of this graph
                    FormatIndex = item.FormatIndex
                    FormatList.Add(FormatIndex)

                    ' Show the current graph and graph index
                    If first Then
                        first = False
                        ShowGraphSingle(GraphsetName)

                        ' Re-read after the first graph is shown, so every child copies the
                        ' animation type that the main graph ended up with.
                        AnimationType = FORMGraph.AnimationType

                        ' The first graph is drawn in the existing main form and registered under
                        ' key 0. Later graphs are keyed by the current count, so keys run 0, 1, 2
                        ' and so on.
                        FORMGraph.docGraphTiler.GraphsAndChildren.Add(0, FORMGraph)
                    Else

                        ' I need to create a new FORM here
                        Dim New_ChildGraphFORM As GraphForm = New GraphForm

                        ' The tiler and tab are taken from the main form once, before
                        ' Graph.SetGraphForm points FORMGraph at a child. Every child gets the
                        ' same tiler, so FORMGraph.docGraphTiler below still reaches the main
                        ' tiler after the switch.
                        If CurrentDock Is Nothing Then
                            CurrentDock = FORMGraph.docGraphTiler
                            CurrentTab = FORMGraph.docTabMain
                        End If

                        New_ChildGraphFORM.docGraphTiler = CurrentDock
                        New_ChildGraphFORM.AnimationType = AnimationType
                        New_ChildGraphFORM.docTabMain = CurrentTab

                        New_ChildGraphFORM.Dock = System.Windows.Forms.DockStyle.Top
                        ' Top-docked controls are laid out from the back of the z-order forward,
                        ' so bringing each new child to the front stacks it below the graphs
                        ' already added.
                        New_ChildGraphFORM.BringToFront()

                        New_ChildGraphFORM.Height = 100 ' This makes it shrink a little if there are a lot
                        FORMGraphTemp.pnlMultiGraph.Controls.Add(New_ChildGraphFORM)

                        ' The key is the count before the add. With graphs 0 and 1 already
                        ' present, this child is stored under key 2.
                        FORMGraph.docGraphTiler.GraphsAndChildren.Add(FORMGraph.docGraphTiler.GraphsAndChildren.Count, New_ChildGraphFORM)

                        ' change the current form (which sets the FORMgraph to the new Document). Then when we evaluate/change the graph we are evaluating/ausing the current Formgraph
                        Graph.SetGraphForm(New_ChildGraphFORM)

                        ' Any value other than -1 marks a child, so ShowGraphSingle skips applying
                        ' the whole-set format. The child's own format is applied just below
                        ' instead.
                        ShowGraphSingle("", FORMGraphTemp.pnlMultiGraph.Controls.Count)

                        'Try to get the Graphset from the last graph on a tree NODE (which should be a new graph format being created). If it is not null then assign it
                        If GraphsetName <> "" Then
                            Dim treenode As TreeNode = FindTreeNodeByText(FORMMDI.GraphList.lst_Current, GraphsetName)
                            If treenode IsNot Nothing Then
                                ' If the Tag cannot be cast, GraphSet keeps whatever value it
                                ' already had, which may come from an earlier pass of the loop.
                                Try
                                    GraphSet = treenode.Tag
                                Catch ex As Exception
                                End Try
                            End If
                            If GraphSet IsNot Nothing Then
                                ' Try and see if a format exists. If it does then exists, then set the graph using that format
                                If GraphSet.Format.FormatChildList.Count > 0 And GraphSet.Format.FormatChildList.Count > FORMGraphTemp.pnlMultiGraph.Controls.Count - 2 Then ' We created the form already and didn't destroy the first one. -1 for the base form and -1 for the zero based index
                                    ' Set the current format
                                    FORMGraph.GraphGraphset.Format.SetProperties(GraphSet.Format.FormatChildList(FORMGraphTemp.pnlMultiGraph.Controls.Count - 2).GetProperties)
                                    FORMGraph.GraphGraphset.Format.ApplyProperties(FORMGraph, True)
                                    FORMGraph.GraphGraphset.OriginalFormat = FORMGraph.GraphGraphset.Format.GetProperties
                                End If

                                GraphIndexInForm = GraphIndexInForm + 1
                            End If
                        End If
                    End If

                    If Me.FormUsageType = formusageEnum.formusageGraphProfile Then
                        Dim b As DevExpress.XtraCharts.Series
                        For Each b In FORMGraph.GRA_Data.Series

                        Next b
                    End If

                Next item

                ' set the current one to the MAIN GRAPH FORM
                Graph.SetGraphForm(FORMGraphTemp)

                ' Save the FORMAT indexes to the main formgraph for that form.
                For Each int As Integer In FormatList
                    ' Indexes are added in the order the graphs were drawn, so entry n belongs to
                    ' the graph stored under key n.
                    FORMGraph.GraphFormatIndexes.Add(int)
                Next

                ' It displayed successfully (or we don't know for now)
                ShowGraph = True
            Else
                ' We don't need to show more than one. Just use the one child form
                FORMGraph.GraphFormatIndexes.Add(-1)
                ShowGraph = ShowGraphSingle(GraphsetName)
            End If


        Else
            ' Not a MULTIGRAPH CHILD Form
            FORMGraph.GraphFormatIndexes.Add(-1)
            ShowGraph = ShowGraphSingle(GraphsetName)

        End If

    End Function

    ''' <summary>
    ''' Returns True only when the data was painted. A load error, a failed SaveGraph or an
    ''' exception all return False, and the Finally block runs on every path, including each Exit
    ''' Function.
    ''' </summary>
    Function ShowGraphSingle(ByVal GraphsetName As String, Optional ByVal Child As Integer = -1) As Boolean

        ' -------------------------------------------------
        ' Handler for when the user presses the "Show Data"
        ' button on the toolbar
        '
        ' FORMGRAPH is the graph we are SHOWING in this case, not the original form (should be parent)
        ' -------------------------------------------------

        Dim FormGraphS As CGraphSet
        Try
            ' Cleared first so that ErrorMessages(0) shown in the Finally block belongs to this
            ' attempt.
            FORMGraph.ErrorMessages.Clear()
            Me.lbl_Error.Visible = False

            ' Checked before SaveGraph, so parameters that failed to load are never saved over the
            ' graph set.
            If GraphParamsLoadError = "" Then
                ' show the form
                If SaveGraph() Then

                    ' mark the data as modified
                    ModelSavedFlag = False

                    ' prevent redraw
                    FORMGraph.GRA_Data.SuspendLayout()

                    ' Set up a GRAPHSET at the same time if we have paramters. This way we can use the SETPROPERTIES and GETPROPERTIES in the GRAPHSET with the control array for setting data
                    FORMGraph.GraphGraphset.Name = GraphsetName
                    FORMGraph.GraphGraphset.SetProperties(GraphParamsSave())

                    ' Paint
                    Dim temp As String
                    ' An empty string means the data was painted; any other text is the error to
                    ' show.
                    temp = FORMGraph.ShowData()
                    If temp = "" Then
                        FORMGraph.GraphExists = True
                        FORMGraph.pnlMultiGraph.Visible = True

                        ' If we have a selected node for the graph set and this is a MAIN FORMGraph, then we KNOW that it has been 
                        ' and we want to apply the format to the graph. IT actually happened a long time ago in ShowGraph for the graphs other than child forms. We just missed this one
                        ' FOR NOW WE ARE JUST IGNORING THE MISSING GRAPHSET 
                        If GraphsetName <> "" And Child = -1 Then
                            Dim treenode As TreeNode = FindTreeNodeByText(FORMMDI.GraphList.lst_Current, GraphsetName)
                            If treenode IsNot Nothing Then
                                Try
                                    FormGraphS = treenode.Tag
                                Catch ex As Exception
                                End Try
                            End If
                            If FormGraphS IsNot Nothing Then
                                ' A form docked Top is a child graph. Only the main form takes the
                                ' graph set's overall format here.
                                If FORMGraph.Dock <> DockStyle.Top Then
                                    ' Try and see if a format exists. If it does then exists, then set the graph using that format
                                    FORMGraph.GraphGraphset.Format.SetProperties(FormGraphS.Format.GetProperties)
                                    FORMGraph.GraphGraphset.Format.ApplyProperties(FORMGraph, True)
                                    ' The format is read back from the form after it is applied,
                                    ' and only then is OriginalFormat snapshotted.
                                    FORMGraph.GraphGraphset.Format.SetProperties(FORMGraph)
                                    FORMGraph.GraphGraphset.OriginalFormat = FORMGraph.GraphGraphset.Format.GetProperties
                                End If
                            End If
                        End If

                        ' re-enable the layout
                        FORMGraph.GRA_Data.ResumeLayout()

                        ' resize the child graph
                        FORMGraph.ResizeMe()

                        If SkippedData Then
                            FORMGraph.ErrorMessages.Add("This graph exceeded the limit of " & GraphMaxTotalPoints & " data points. " & ControlChars.CrLf & ControlChars.CrLf & "Some data points were skipped and some maximum or minimum values may be missing.")
                            ' The label shows the first message. Because the list was cleared at
                            ' the start, this is the first message unless something earlier in
                            ' this call added one.
                            FORMGraph.lblError.Text = FORMGraph.ErrorMessages(0)
                        End If
                        ' ADD JUNCTION SERIES
                        FORMGraph.AddJunctionLabels()
                        FORMGraph.ResetJunctionSeries()

                        ShowGraphSingle = True
                        Exit Function
                    Else
                        ' reset the current config
                        FORMGraph.GraphGraphset.Name = GraphsetName
                        ' Even when painting fails, the chosen parameters are stored in the graph
                        ' set so the user's selection is not lost.
                        FORMGraph.GraphGraphset.SetProperties(GraphParamsSave())

                        FORMGraph.lblError.Text = temp

                        ' re-enable the layout
                        FORMGraph.GRA_Data.ResumeLayout()
                        ' Clear out the series
                        FORMGraph.clear(True)

                        ' In ShowGraph() there would be many children. If one of them had a problem and failed then you have to redraw the graph
                        FORMGraph.ResizeMe()
                    End If

                Else
                    ' There was an error in the form validation, so keep the existing graph if there is one
                    If Not FORMGraph.GraphExists Then
                        FORMGraph.GraphGraphset.Name = GraphsetName
                        FORMGraph.GraphGraphset.SetProperties(GraphParamsSave())
                        FORMGraph.ErrorMessages.Add("There was an error loading the parameters for this graph. Please check your parameters and re-generate.")

                        ' Clear out the series
                        FORMGraph.clear(True)

                        FORMGraph.ResizeMe()
                    End If

                    ShowGraphSingle = False
                    Exit Function
                End If

            Else
                ' There was an error loading the parameters, so keep the existing graph if there is one
                If Not FORMGraph.GraphExists Then
                    FORMGraph.GraphGraphset.Name = GraphsetName
                    FORMGraph.GraphGraphset.SetProperties(GraphParamsSave())
                    FORMGraph.ErrorMessages.Add(GraphParamsLoadError)

                    ' Clear out the series
                    FORMGraph.clear(True)

                    FORMGraph.ResizeMe()
                End If

                ShowGraphSingle = False
                Exit Function

            End If


            Exit Function

        Catch ex As Exception

            MsgBox(ex.ToString)
            Exit Function

        Finally
            ' see if there were any error messages
            If FORMGraph.ErrorMessages.Count > 0 Then
                Me.lbl_Error.Text = FORMGraph.ErrorMessages(0)

                ' This makes the error show up in the correct tab
                Me.lbl_Error.Visible = True

                If Me.Modal Then
                    ' When modal, the label is moved into the selected tab page so the error shows
                    ' on the visible tab. Adding it to that page's controls takes it off its
                    ' previous parent.
                    Me.tab_Specs.SelectedTabPage.Controls.Add(Me.lbl_Error)
                End If
                Me.lbl_Error.BringToFront()


            End If

            ' Runs in Finally so the layout suspended earlier is resumed even when an exception is
            ' raised after SuspendLayout.
            FORMGraph.GRA_Data.ResumeLayout()

            ' for some reason this does not appear to be being made visible
            FORMGraph.pnlMultiGraph.Visible = True

            Me.ResizeMe()

        End Try

    End Function

#End Region
End Class
