' Rebuilds the graph data form's parameter choices from the current output and keeps them in step
' as the user picks parameters. ReInit hides the panels and shows directions when there is no
' output; otherwise it reloads the parameter trees, list boxes, unit combos and grids and resets
' the Dirty flags and graph state. The selection handlers share those flags: each marks titles,
' legend and axis dirty, reloads the units combo paired with the chosen parameter, and usually
' sets DirtySet and calls ValidateMe. ReInit sets GraphDataLoaded at its end, and a later call
' with output returns at once unless WkspGroups.Changed is True. Option Compare Text makes string
' equality in this file, such as the tab page name test, ignore case.
Option Compare Text

Imports C1.Win.C1Command
Imports DevExpress.XtraTab

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the form only when needed. With output present, data already loaded and WkspGroups
    ''' unchanged it returns before anything else. That test comes before UnloadGraphData is read,
    ''' so passing True does not force a rebuild in that case.
    ''' </summary>
    Public Sub ReInit(Optional ByVal UnloadGraphData As Boolean = False)


        If COMPDATA.OutputData.IsThereOutput = 0 Then
            'The Graph Data form may be out of date. Reinit anyway since there is no output now.

        ElseIf COMPDATA.OutputData.IsThereOutput <> 0 Then
            ' Reached only with output present. Data not yet loaded, or WkspGroups changed, falls
            ' through to the rebuild.
            If GraphDataLoaded = True Then
                If COMPDATA.WkspGroups.Changed = True Then
                    'Output exists. Graph Data form may be
                    'out of date. Reinit.
                Else

                    Exit Sub
                End If
            End If
        End If

        ' An embedded form is hidden while its controls are rebuilt. The Finally block shows it
        ' again, even after the Exit Sub inside the Try or an exception.
        If Me.TopLevel = False Then Me.Visible = False

        Try
            ' Clearing the flag here picks the branch below. It does not undo the early exit
            ' above.
            If UnloadGraphData = True Then GraphDataLoaded = False

            ' And is bitwise here: GraphDataLoaded = False yields -1 or 0. For example,
            ' IsThereOutput 1 with data not loaded gives 1 And -1 = 1, which is true, while any
            ' loaded state gives 0.
            If COMPDATA.OutputData.IsThereOutput And GraphDataLoaded = False Then
                Me.tab_Specs.Visible = True
                pnlBottom.Visible = True
                lbl_Directions.Visible = False
            ElseIf GraphDataLoaded = False Then
                Me.tab_Specs.Visible = False
                pnlBottom.Visible = False
                lbl_Directions.Visible = True
                lbl_Directions.Dock = DockStyle.Fill
                GraphDataLoaded = False
                Exit Sub
            End If

            Me.GRD_ForcesGraphData.Rows = 100 'clear contents of this grid
            Me.btn_Apply.Image = My.Resources.aft16_Check_Blue
            Dim setting As XtraTabPage

            ' Every spec page is made visible again first, because a non-XTS analysis hides page 7
            ' further down on each call.
            For Each setting In tab_Specs.TabPages
                setting.PageVisible = True
            Next setting
            ' The four parameter trees are filled by calling their load handler directly, with no
            ' sender or arguments.
            Me.tvw_ProfileParameters.GraphDatMultiGraph_Load(Nothing, Nothing)
            Me.tvw_TransientJunctionParameters.GraphDatMultiGraph_Load(Nothing, Nothing)
            Me.tvw_TransientPipeParameters.GraphDatMultiGraph_Load(Nothing, Nothing)
            Me.tvw_XTSParameters.GraphDatMultiGraph_Load(Nothing, Nothing)

            lst_TransientPipeSections.BindStart()
            lst_TransientPipeSections.BindEnd()

            lst_TransientJunctions.BindStart()
            lst_TransientJunctions.BindEnd()
            Dim pg As C1DockingTabPage
            ' The flag is only ever set True here, never cleared, so an earlier True survives when
            ' the max/min table page is absent.
            For Each pg In FORMOutput.TAB_PipeOutput.TabPages
                If pg.Name = "Transient_MaxMin_Table" Then
                    TransientDataExists = True
                    Exit For
                End If
            Next

            Me.ForeColor = SystemColors.WindowText
            ' -1 never matches a real graph type, so the next graph build treats the type as
            ' changed. The Dirty flags make it redraw titles, legend, colors and axis.
            GraphTypeLastTime = -1
            DirtyGraphTitle = True
            DirtyLeftTitle = True
            DirtyBottomTitle = True
            DirtyLegend = True
            DirtyColors = True
            DirtyYAxis = True
            GraphSetColors = False
            PropertySavedFlag = False
            ' LoadFlag stays True through the rest of the load and is cleared just before layout
            ' resumes.
            LoadFlag = True
            Me.ArrangeForm()
            AllStationsInOutput = True

            'Load units into units combobox
            UNITS.Load_MassFlowRate_Units(cmb_SystemXUnits)
            ' The label copies whatever unit the load left selected in the combo.
            LBL_SystemFlowUnits.Text = cmb_SystemXUnits.Text
            UNITS.Load_PressureDifferential_Units(cmb_SystemYUnits)
            UNITS.Load_MassFlowRate_Units(cmb_PvSXUnits)
            lbl_PvSFlowStartUnits.Text = cmb_PvSXUnits.Text
            UNITS.Load_PressureDifferential_Units(cmb_PvSYUnits)

            InitializeGraphTypes()
            If tab_Specs.TabPages(0).PageVisible = True Then 'PVS
                ShowGraphTypes(0) 'timeseries
                ' When this changes the selection, it raises LST_SinglePumps_SelectedIndexChanged,
                ' which sets the flow range option.
                If lst_PvSSinglePumps.Items.Count > 0 Then
                    lst_PvSSinglePumps.SelectedIndex = 0

                End If
            Else
                ShowGraphTypes(4) 'XTS
            End If

            ' Both path type combos start at their first entry. Only the XTS transient analysis
            ' keeps page 7 and loads the transient types.
            If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) Then
                cmb_ProfilePathType.SelectedIndex = 0
                cmb_GradelinePathType.SelectedIndex = 0
                LoadTransientTypes()
            Else
                tab_Specs.TabPages(7).PageVisible = False
                cmb_ProfilePathType.SelectedIndex = 0
                cmb_GradelinePathType.SelectedIndex = 0
            End If

            ' Changed is set True just before it is tested. The profile and gradeline grids are
            ' therefore set up unless something in between clears it, and the next ReInit with
            ' output will not take the early exit.
            COMPDATA.WkspGroups.Changed = True
            SizeGridGeneric(GRD_ForcesGraphData, 10, 0, False, False)
            SizeGridGeneric(GRD_GradelinePipes, 10, 0, False, False)
            SizeGridGeneric(GRD_ProfilePipes, 10, 0, False, False)
            ' Filling the solutions list here uses whichever parameter set and component filter
            ' are currently selected.
            Load_ListBoxes()
            DirtySet = False
            If COMPDATA.WkspGroups.Changed = True Then

                SetupProfileGrid()
                SetupGradelineGrid(False)


            End If
            ' The current animation choice is recorded, so later handlers can compare against it.
            LastUsageWasAnimation = AnimationSelected()
            LoadFlag = False
            Me.ResumeLayout()
            lbl_TransientPipeParameterY1.AFTCollapse = True
            lbl_TransientJunctionsParameterY1.AFTCollapse = True
            lbl_ProfileParameter.AFTCollapse = True
            lbl_XTSParameters.AFTCollapse = True

            ' Set last. An exception earlier in the Try leaves the flag as it was, so the next
            ' call rebuilds again.
            GraphDataLoaded = True

            ResizeMe()

        Catch ex As Exception
        Finally

            If Me.TopLevel = False Then Me.Visible = True

        End Try
        ' These profile control states are applied after the Try, so they apply even when the
        ' rebuild threw. The Exit Sub calls skip them.
        lbl_ProfileAnimate.Visible = False
        lbl_ProfileXUnits.Visible = True
        lbl_ProfileParameterY2.Visible = False
        lbl_ProfileParameter.Visible = False
        pnl_ProfileParameterY1.Visible = False
        pnl_ProfileParameterY2.Visible = False

        cmb_ProfileXUnits.Visible = True
        lbl_ProfileDesignAlert.Visible = False
        chk_ProfileDesignAlerts.Visible = False
        lbl_ProfileSteadyState.Visible = False
        chk_ProfileSteadyState.Visible = False
        tvw_ProfileParameters.Visible = True

        ' Animation controls and their time unit combos exist only for the XTS transient analysis.
        ' Other analyses hide them, and the max/min pair is hidden either way.
        If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) Then
            lbl_ProfileAnimate.Visible = True
            pnl_ProfileAnimate.Visible = True
            lbl_ProfileMaxMin.Visible = False
            cmb_ProfileMaxMin.Visible = False
            lbl_ProfileAnimationTimeUnits.Visible = True
            cmb_ProfileAnimationTimeUnits.Visible = True
            lbl_GradelineAnimationTimeUnits.Visible = True
            cmb_GradelineAnimationTimeUnits.Visible = True
            ' The animation's time units, the transient control's to begin with.
            Load_Time_Units(cmb_ProfileAnimationTimeUnits)
            Load_Time_Units(cmb_GradelineAnimationTimeUnits)
            cmb_ProfileAnimationTimeUnits.AFTListSetSelectedItem(TransientControl.TimeUnits, True)
            cmb_GradelineAnimationTimeUnits.AFTListSetSelectedItem(TransientControl.TimeUnits, True)

        Else
            lbl_ProfileAnimate.Visible = False
            pnl_ProfileAnimate.Visible = False
            lbl_ProfileMaxMin.Visible = False
            cmb_ProfileMaxMin.Visible = False
            lbl_ProfileAnimationTimeUnits.Visible = False
            cmb_ProfileAnimationTimeUnits.Visible = False
            lbl_GradelineAnimationTimeUnits.Visible = False
            cmb_GradelineAnimationTimeUnits.Visible = False

        End If
        tl_Profile.AFTHeightAdjust = 1

        ' Same bitwise And as above. When a graph already exists, its property set is loaded into
        ' the form so the current graph's settings show here.
        If COMPDATA.OutputData.IsThereOutput And FORMGraph.GraphExists = True Then
            Me.GraphParamsLoad(FORMGraph.GraphGraphset.GetProperties)
        End If

        ValidateMe()

    End Sub

    ''' <summary>
    ''' Backed by _LoadingTab. While True, the solutions parameter handler skips its consistency
    ''' check and units reload.
    ''' </summary>
    Public Property LoadingTab() As Boolean
        Get
            Return _LoadingTab
        End Get
        Set(ByVal Value As Boolean)
            _LoadingTab = Value
        End Set
    End Property

    ''' <summary>
    ''' Fills the combo with 14 values: 10 to 90 in steps of 10, then 100, 125, 150, 175 and 200.
    ''' Each item's value equals its number, and "10" is selected.
    ''' </summary>
    Private Sub LoadDataPointCombo(ByRef Combo1 As AFTComboBox)
        Dim Index As Integer

        With Combo1
            .BindStart()
            .AFTList.Clear()

            For Index = 10 To 90 Step 10
                .AFTListAdd(ToSTR(Index), Index)
            Next Index
            For Index = 100 To 200 Step 25
                .AFTListAdd(ToSTR(Index), Index)
            Next Index
            .SelectedIndex = Find_ComboBox_ListIndex(Combo1, "10", False, False)
            .BindEnd()
        End With


    End Sub

    Private Sub chklst_PvSMultiplePumps_ItemCheck(ByVal sender As System.Object, _
ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chklst_PvSMultiplePumps.ItemCheck

    End Sub


    ''' <summary>
    ''' Has no Handles clause; it runs from the MouseUp handler below. The suppress flag lets code
    ''' change the checks without triggering the recompute. If neither flow range option is checked,
    ''' automatic is chosen.
    ''' </summary>
    Private Sub chklst_PvSMultiplePumps_SelectedIndexChanged(ByVal eventSender As System.Object, _
                                                        ByVal eventArgs As System.EventArgs)
        If Me.suppressPvSMultiplePumpsCheck Then Exit Sub

        If opt_PvSFlowRangeAutomatic.Checked = False And opt_PvSFlowRangeUser.Checked = False Then
            opt_PvSFlowRangeAutomatic.Checked = True
        End If
        If opt_PvSFlowRangeAutomatic.Checked = True Then
            opt_PvSFlowRangeAutomatic_CheckedChanged(opt_PvSFlowRangeAutomatic, New System.EventArgs())
        End If

        ' The automatic range handler runs once more here whatever option is checked. With
        ' automatic checked, it therefore runs twice per call.
        DirtySet = True
        opt_PvSFlowRangeAutomatic_CheckedChanged(opt_PvSFlowRangeAutomatic, New System.EventArgs())
        ValidateMe()

    End Sub

    ''' <summary>
    ''' Every mouse release over the list reruns the update, so checking a box is handled even when
    ''' the selected index stays the same.
    ''' </summary>
    Private Sub chklst_PvSMultiplePumps_MouseUp(ByVal sender As System.Object, _
                                                ByVal e As System.Windows.Forms.MouseEventArgs) Handles chklst_PvSMultiplePumps.MouseUp
        chklst_PvSMultiplePumps_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Public Sub chk_PvSShowIndividualPumpCurvesEnabled(ByVal enable As Boolean)
        chk_PvSShowIndividualPumpCurves.Enabled = enable
    End Sub

    Public Sub chk_PvSShowCompositePumpCurvesEnabled(ByVal enable As Boolean)
        chk_PvSShowCompositePumpCurves.Enabled = enable
    End Sub

    Public Sub chk_PvSShowCompositeEfficiencyCurveEnabled(ByVal enable As Boolean)
        chk_PvSShowCompositeEfficiencyCurve.Enabled = enable
    End Sub

    ''' <summary>
    ''' Gradeline parameters carry no units combo, so only the flags are set.
    ''' </summary>
    Private Sub LST_ParametersGradeline_SelectedIndexChanged(ByVal eventSender As System.Object, _
                                                             ByVal eventArgs As System.EventArgs) Handles chklst_GradelineParameters.SelectedIndexChanged

        DirtyLeftTitle = True
        DirtyLegend = True
        DirtyGraphTitle = True
        DirtyYAxis = True
        DirtySet = True
    End Sub


    ''' <summary>
    ''' Serves both the Y1 and Y2 profile parameter combos, each paired with its own units combo by
    ''' the sender. An empty list or an entry whose value is -1 leaves the units combo cleared.
    ''' </summary>
    Private Sub cmb_ProfileParameters_SelectedIndexChanged(ByVal eventSender As System.Object, _
                                                           ByVal eventArgs As System.EventArgs) Handles cmb_ProfileParameters.SelectedIndexChanged, cmb_ProfileParametersY2.SelectedIndexChanged

        DirtyLeftTitle = True
        DirtyLegend = True
        DirtyGraphTitle = True
        DirtyYAxis = True
        Dim Param1 As AFTComboBox, Param2 As AFTComboBox
        If eventSender Is cmb_ProfileParameters Then
            Param1 = cmb_ProfileParameters
            Param2 = cmb_ProfileYUnits
        Else
            Param1 = cmb_ProfileParametersY2
            Param2 = cmb_ProfileY2Units
        End If

        If Param1.Items.Count = 0 Then
            Param2.AFTList.Clear()
            Exit Sub
        End If
        Dim CheckFlag As Boolean
        CheckFlag = False

        Dim strUnits As String
        Dim unitsParam As Integer
        Dim ParamNumber As Integer

        'save previous units
        Dim SavedUnits As String
        ' Read before any clearing, so the earlier unit text is still available to match in the
        ' reloaded list.
        SavedUnits = Param2.Text

        With Param1
            If .SelectedIndex >= 0 Then
                ParamNumber = CInt(Param1.SelectedItem.Value)
                If ParamNumber = -1 Then
                    Param2.SelectedIndex = -1
                    Param2.AFTList.Clear()
                    Exit Sub
                End If
                ' The parameter number indexes PipeProfileParameters, whose inlet pipe output type
                ' gives the unit type. A negative unit type loads with "None".
                unitsParam = COMPDATA.PipeOutputParams(GRAPHICS.PipeProfileParameters(ParamNumber).InletPipeOutputType).UnitType
                If unitsParam >= 0 Then

                    strUnits = COMPDATA.ParameterData.PreferredUnits(unitsParam)
                Else
                    Param2.SelectedIndex = -1
                    Param2.AFTList.Clear()
                    strUnits = "None"

                End If

                ' The water hammer transient loader takes the profile parameter number. The other
                ' loader takes the inlet pipe output type instead.
                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
                    LoadPipeTransientGraphComboBox(Param2, ParamNumber, strUnits)


                Else
                    LoadPipeComboBox(Param2, GRAPHICS.PipeProfileParameters(ParamNumber).InletPipeOutputType, strUnits)
                End If
                CheckFlag = Change_ComboBox_ListIndex(Param2, SavedUnits, False, False, False)

                DirtySet = True
                ValidateMe()
            End If

        End With
    End Sub

    ' A parameter checked from the keyboard (space) changes no selection, so the key's release
    ' loads its units as a click's selection does.
    Private Sub LST_ParametersSelectedSolutions_SelectedIndexChanged(ByVal eventSender As System.Object, _
                                                                     ByVal eventArgs As System.EventArgs) Handles chklst_SolutionsParameters.SelectedIndexChanged, chklst_SolutionsParameters.KeyUp

        DirtyLeftTitle = True
        DirtyLegend = True
        DirtyGraphTitle = True

        ' With nothing checked, only the title flags are set; DirtySet and ValidateMe are skipped.
        If chklst_SolutionsParameters.CheckedItems.Count = 0 Then
            Exit Sub
        End If
        Dim checkFlag As Boolean
        checkFlag = False
        If Me.LoadingTab = False Then
            ChkParamConsistency(checkFlag, chklst_SolutionsParameters)

            Dim paramNo As Integer, orderNo As Integer, strUnits As String
            Dim unitsNo As Integer
            strUnits = cmb_SolutionsYUnits.Text

            With chklst_SolutionsParameters
                ' Units follow the highlighted item, not the checked ones. Its value is the output
                ' parameter index stored by Load_ListBoxes. Filter 0 means pipes and 1 means
                ' junctions.
                If .SelectedIndex < 0 Then Exit Sub
                paramNo = chklst_SolutionsParameters.Items(.SelectedIndex).Value
                Select Case cmb_SolutionsComponentsFilter.SelectedIndex
                    Case 0
                        unitsNo = COMPDATA.PipeOutputParams(paramNo).UnitType
                        orderNo = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypePipe, paramNo)
                        strUnits = COMPDATA.OutputData.DisplayOrderPipe(orderNo).OutputDisplayUnits
                        LoadPipeComboBox(cmb_SolutionsYUnits, paramNo, strUnits)
                    Case 1
                        unitsNo = COMPDATA.JctOutputParams(paramNo).UnitType
                        orderNo = GetOutputParameterOrder(COMPDATA.objtypesEnum.objtypeJct, paramNo)
                        strUnits = COMPDATA.OutputData.DisplayOrderJct(orderNo).OutputDisplayUnits
                        LoadJctComboBox(cmb_SolutionsYUnits, paramNo, strUnits)
                End Select
            End With

            Select Case cmb_SolutionsComponentsFilter.SelectedIndex
                Case 0
                    ' The units label is named after the first checked item, which can differ from
                    ' the highlighted one.
                    lbl_SolutionsYUnits.Text = COMPDATA.PipeOutputParams(chklst_SolutionsParameters.CheckedItems(0).Value).OutputCtrlName & " Units:"
                Case 1
                    lbl_SolutionsYUnits.Text = COMPDATA.JctOutputParams(chklst_SolutionsParameters.CheckedItems(0).Value).OutputCtrlName & " Units:"
            End Select
        End If

        DirtySet = True
        ValidateMe()

    End Sub

    Private Sub cmb_TransientJunctionsParameter_SelectedIndexChanged(ByVal eventSender As System.Object, _
                                                                     ByVal eventArgs As System.EventArgs) Handles cmb_TransientJunctionsParameter.SelectedIndexChanged, cmb_TransientJunctionsParameterY2.SelectedIndexChanged
        Dim Param1 As AFTComboBox = CType(eventSender, AFTComboBox)
        Dim Param2 As AFTComboBox
        If Param1 Is cmb_TransientJunctionsParameter Then
            Param2 = cmb_TransientJunctionsYUnits
        Else
            Param2 = cmb_TransientJunctionsY2Units
        End If
        ' When EXE_Mode is True, any run-time error in the rest of this handler is passed over,
        ' and execution continues with the next statement.
        If EXE_Mode = True Then On Error Resume Next
        DirtyLeftTitle = True
        DirtyLegend = True
        DirtyGraphTitle = True
        DirtyYAxis = True


        If Param1.SelectedIndex = -1 And Param1.Items.Count > 0 Then Param1.SelectedIndex = 0 'for some reason when the combo box is reloaded through code, the selectedIndex is set to -1
        Dim CheckFlag As Boolean
        CheckFlag = False


        Dim jctTransIndex As Integer
        With Param1
            If .SelectedIndex < 0 Then Exit Sub
            jctTransIndex = CInt(Param1.Items(.SelectedIndex).Value)
            If jctTransIndex = -1 Then Exit Sub

            Dim unitsParam As Integer
            unitsParam = COMPDATA.JctTransGraphOutputParams(jctTransIndex).UnitType
            ' A parameter with unit type -1 gets no units list loaded.
            If unitsParam = -1 Then
                Param2.BindStart()
                Param2.BindEnd()
                Exit Sub
            End If
            ' The unit type number is passed as text; for example, unit type 3 reaches the loader
            ' as "3".
            Dim strUnits As Integer
            strUnits = COMPDATA.JctTransGraphOutputParams(jctTransIndex).UnitType
            LoadJctTransientComboBox(Param2, jctTransIndex, CStr(strUnits))
            CheckFlag = Change_ComboBox_ListIndex(Param1, "")
            DirtySet = True
        End With

    End Sub

    Private Sub cmb_TransientPipeParameters_SelectedIndexChanged(ByVal o As System.Object, _
                                                                 ByVal eventArgs As System.EventArgs) Handles cmb_TransientPipeParameters.SelectedIndexChanged, cmb_TransientPipeParametersY2.SelectedIndexChanged

        DirtyLeftTitle = True
        DirtyLegend = True
        DirtyGraphTitle = True
        DirtyYAxis = True
        Dim Param1 As AFTComboBox
        Dim Param2 As AFTComboBox
        If o Is cmb_TransientPipeParameters Then
            Param1 = cmb_TransientPipeParameters
            Param2 = cmb_TransientPipeYUnits
        Else
            Param1 = cmb_TransientPipeParametersY2
            Param2 = cmb_TransientPipeYUnitsY2
        End If

        ' An empty parameter list clears both transient pipe unit combos, not only the paired one.
        If Param1.Items.Count = 0 Then
            cmb_TransientPipeYUnits.AFTList.Clear()
            cmb_TransientPipeYUnitsY2.AFTList.Clear()
            Exit Sub
        End If
        Dim transIndex As Integer
        Dim unitsParam As Integer
        Dim outputheader As String
        'save previous units
        Dim SavedUnits As String

        ' The saved value is the selected item's name, or empty when nothing is selected.
        If Param2.SelectedIndex = -1 Then
            SavedUnits = ""
        Else
            SavedUnits = Param2.SelectedItem.name
        End If
        With Param1
            If .SelectedIndex > -1 Then
                transIndex = CInt(Param1.SelectedItem.value)
                If transIndex = -1 Then
                    Param2.AFTList.Clear()
                Else
                    unitsParam = COMPDATA.PipeTransOutputParams(transIndex).UnitType
                    outputheader = COMPDATA.PipeTransOutputParams(transIndex).HeaderNoUnits
                    ' Clearing here does not stop the load below, which runs with the parameter's
                    ' header text even for unit type -1.
                    If unitsParam = -1 Then
                        Param2.AFTList.Clear()
                    End If
                    LoadPipeTransientGraphComboBox(Param2, transIndex, outputheader)
                    Dim CheckFlag As Boolean
                    CheckFlag = Change_ComboBox_ListIndex(Param2, SavedUnits, False, False, False)
                End If
            End If
        End With
        DirtySet = True
    End Sub

    Private Sub Load_ListBoxes()

        Dim i As Integer
        chklst_SolutionsParameters.BindStart()

        Dim TypeToLoad As Boolean
        ' Index 0 lists parameters with DisplayStatus above 0. Index 1 also adds status 0.
        ' Negative status is never listed. For example, a pipe parameter with status 0 appears
        ' only with index 1.
        Select Case cmb_SolutionsParameter.SelectedIndex
            Case 0 'normal parameters
                TypeToLoad = False
            Case 1 'advanced parameters
                TypeToLoad = True
        End Select
        Select Case cmb_SolutionsComponentsFilter.SelectedIndex
            Case 0
                ' Pipe indices run 1 to 167 and junction indices 1 to 66. The listed enum cases
                ' are skipped, and each added item keeps its index as its value, for lookups in
                ' PipeOutputParams or JctOutputParams.
                For i = 1 To 167
                    With COMPDATA.PipeOutputParams(i)
                        If .DisplayStatus > 0 Or (TypeToLoad = True And .DisplayStatus >= 0) Then
                            Select Case i
                                Case COMPDATA.PipeOutputParamsEnum.PipeJunctionVelocityHead, COMPDATA.PipeOutputParamsEnum.PipeJunctionVelocityHead2
                                Case COMPDATA.PipeOutputParamsEnum.PipeWallStressSTG1
                                Case Else
                                    chklst_SolutionsParameters.AFTListAdd(.OutputCtrlName, i)
                            End Select
                        End If
                    End With
                Next i
            Case 1
                For i = 1 To 66
                    With COMPDATA.JctOutputParams(i)
                        If .DisplayStatus > 0 Or (TypeToLoad = True And .DisplayStatus >= 0) Then
                            Select Case i
                                Case COMPDATA.JctOutputParamsEnum.JctControlValveEquivLength, COMPDATA.JctOutputParamsEnum.JctGasFraction, COMPDATA.JctOutputParamsEnum.JctVelocityHead
                                Case Else
                                    chklst_SolutionsParameters.AFTListAdd(.OutputCtrlName, i)
                            End Select
                        End If
                    End With
                Next i

        End Select
        chklst_SolutionsParameters.BindEnd()

    End Sub

    Private Function IsSteadyCrossplotAllowed() As Boolean

    End Function

    ''' <summary>
    ''' Applies the same default flow range choice as the multiple pump list. It runs the automatic
    ''' handler at most once and does not set DirtySet.
    ''' </summary>
    Private Sub LST_SinglePumps_SelectedIndexChanged(ByVal eventSender As System.Object, _
                                                     ByVal eventArgs As System.EventArgs) Handles lst_PvSSinglePumps.SelectedIndexChanged
        If opt_PvSFlowRangeAutomatic.Checked = False And opt_PvSFlowRangeUser.Checked = False Then
            opt_PvSFlowRangeAutomatic.Checked = True
        End If
        If opt_PvSFlowRangeAutomatic.Checked = True Then
            opt_PvSFlowRangeAutomatic_CheckedChanged(opt_PvSFlowRangeAutomatic, New System.EventArgs())
        End If
        ValidateMe()


    End Sub

    ''' <summary>
    ''' Has no Handles clause. It sets DirtySet only while an object is selected.
    ''' </summary>
    Private Sub LST_TransientXTSObjects_SelectedIndexChanged(ByVal eventSender As System.Object, _
                                                             ByVal eventArgs As System.EventArgs)

        With chklst_XTSObjects
            If .SelectedIndex < 0 Then Exit Sub

        End With
        Me.DirtySet = True
    End Sub

    ''' <summary>
    ''' The object type comes from the value of the XTS type entry. It chooses which output
    ''' parameter table supplies the unit type for the Y1 or Y2 units combo.
    ''' </summary>
    Private Sub cmb_XTSParameterY_SelectedIndexChanged(ByVal Sender As System.Object, _
                                                       ByVal eventArgs As System.EventArgs) Handles cmb_XTSParameterY.SelectedIndexChanged, cmb_XTSParameterY2.SelectedIndexChanged
        Dim XTSCombo As AFTComboBox, XTSUnitsCombo As AFTComboBox
        If Sender Is Me.cmb_XTSParameterY Then
            XTSCombo = cmb_XTSParameterY
            XTSUnitsCombo = cmb_XTSYUnits
        Else 'Y2
            XTSCombo = cmb_XTSParameterY2
            XTSUnitsCombo = cmb_XTSY2Units

        End If
        If cmb_XTSTypes.SelectedIndex < 0 Then Exit Sub
        Dim XTSType As COMPDATA.objtypesEnum = CInt(cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value)
        If XTSType < 0 Then Exit Sub
        Me.DirtyLeftTitle = True
        Me.DirtyLegend = True
        Me.DirtyGraphTitle = True
        Me.DirtyYAxis = True
        'save previous units
        Dim SavedUnits As String
        SavedUnits = XTSUnitsCombo.Text
        With XTSCombo
            If .SelectedIndex < 0 Then Exit Sub
            ' A parameter value of -1 gets no units reload, DirtySet or ValidateMe.
            If .AFTListSelectedValue = -1 Then
                XTSUnitsCombo.BindStart()
                XTSUnitsCombo.BindEnd()
            Else
                Dim XTSIndex As Integer
                XTSIndex = CInt(XTSCombo.Items(.SelectedIndex).Value)
                Dim Params As COutputParam
                Select Case XTSType
                    Case COMPDATA.objtypesEnum.objtypePipeTransient
                        Params = COMPDATA.PipeTransOutputParams(XTSIndex)
                    Case COMPDATA.objtypesEnum.objtypeJctTransient
                        Params = COMPDATA.JctTransOutputParams(XTSIndex)
                    Case COMPDATA.objtypesEnum.objtypePumpTransient
                        Params = COMPDATA.PumpTransSumOutputParams(XTSIndex)
                    Case COMPDATA.objtypesEnum.objtypeValveTransient
                        Params = COMPDATA.ValveTransSumOutputParams(XTSIndex)
                    Case COMPDATA.objtypesEnum.objtypeHexTransient
                        Params = COMPDATA.HexTransSumOutputParams(XTSIndex)
                    Case COMPDATA.objtypesEnum.objtypeTankTransient
                        Params = COMPDATA.TankTransSumOutputParams(XTSIndex)

                End Select
                Dim unitsParam As Integer
                unitsParam = Params.UnitType
                Dim FixedUnits As String
                ' A negative unit type loads the units combo with "None" instead of a preferred
                ' unit.
                If unitsParam >= 0 Then
                    FixedUnits = COMPDATA.ParameterData.PreferredUnits(unitsParam)
                Else
                    FixedUnits = "None"
                End If
                LoadOutputUnitsCombo(XTSUnitsCombo, XTSType, XTSIndex, FixedUnits)

                Dim CheckFlag As Boolean
                CheckFlag = Change_ComboBox_ListIndex(XTSUnitsCombo, SavedUnits, False, False, False)
                DirtySet = True

                ValidateMe()
            End If
        End With

    End Sub


    ''' <summary>
    ''' A time simulation graph's object type: its objects and their parameters are listed.
    ''' </summary>
    Private Sub LST_TransientXTSTypes_SelectedIndexChanged(ByVal eventSender As System.Object, _
                                                           ByVal eventArgs As System.EventArgs) Handles cmb_XTSTypes.SelectedIndexChanged
        If cmb_XTSTypes.SelectedIndex < 0 Then Exit Sub
        ' The objects are reloaded first, then the filter handler is rerun, so the parameter list
        ' matches the new type.
        LoadTransientObjects()
        cmb_XTSParameterFilter_SelectedIndexChanged(cmb_XTSParameterFilter, Nothing)
    End Sub


End Class
