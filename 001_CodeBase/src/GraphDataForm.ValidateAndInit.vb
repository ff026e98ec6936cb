' Builds the form's gradeline group grid, validates whichever graph tab is selected, and prepares
' the form for first or repeated use. SetupGradelineGrid turns each general pipe group into a flow
' path on FORMGraph.GraphGrTransObj and a matching grid row, so that object must exist (Init
' creates it) before the grid is filled. ValidateMe reads the controls of the selected tab only
' and marks bad input through ErrorProvider1SetError. Init runs ReLoad and then resets the shared
' graph objects, while ReinitializeForm runs ReLoad and then ReInit(True) without replacing them.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Math
Imports AFTExceptionLogTools
Imports EGIS.ShapeFileLib

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic


Imports DevExpress.XtraEditors
Imports DevExpress.XtraTreeList
Imports DevExpress.Utils

Imports C1.Win.C1Report   ' namespace for the control, printing engine and report classes
Imports C1.Win.C1List     ' namespace for the ValueListEditor control

Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "BUTTONS AND PROPERTIES"

    ''' <summary>
    ''' Rebuilds GRD_GradelinePipes and the gradeline flow paths together. Each group whose flow
    ''' path resolves without error adds exactly one grid row and one flow path in the same pass, so
    ''' they are appended in matching order and row r keeps its group index in RowData. A group that
    ''' fails FindFlowPath gets neither a row nor a flow path.
    ''' </summary>
    Private Sub SetupGradelineGrid(Optional ByRef AllTransientDataRequired As Boolean = False)
        ' This takes all the unique General Pipe Groups in the project and fills the Gradeline grid.
        Dim grd As C1FlexGridClassic
        ' Holds the error text from FindFlowPath or from a caught exception. A row is only added
        ' for the group when this is empty.
        Dim ErrStr As String
        Dim ThisGroupJcts() As Integer
        Dim ThisGroupPipes() As Integer
        Dim FlowPathPipes() As Integer
        Dim nPipes As Integer
        Dim i As Integer
        Dim Group As Integer
        Dim r As Integer


        ' The arrays are used from index 1 and are passed ByRef to GetPipeTagsFromGroup and
        ' FindFlowPath to be filled.
        ReDim ThisGroupPipes(1)
        ReDim FlowPathPipes(1)
        ReDim ThisGroupJcts(1)

        grd = GRD_GradelinePipes
        r = 0

        With grd
            ' Don't check for Shared Grid; as long as AnTypeGeneralGroup is correct, the grid is ours.
            .Rows = 1
            .Cols = 4

            'Update the longitudinal section plot, too
            Call FORMGraph.GraphGrTransObj.ClearGradelineFlowPaths(False)

            .TextMatrix(r, 0) = ""
            .TextMatrix(r, 1) = "Pipe Group"
            .TextMatrix(r, 2) = "Start Pipe"
            .TextMatrix(r, 3) = "Common"
            .ColumnCollection(0).AllowEditing = True
            .ColumnCollection(1).AllowEditing = False
            .ColumnCollection(2).AllowEditing = True
            .ColumnCollection(3).AllowEditing = True
            .ShowButtons = ShowButtonsEnum.WhenEditing


            ' Only general-type groups with at least one pipe are offered. Other group types are
            ' skipped without a row.
            For Group = 1 To WkspGroups.NumGroups
                If WkspGroups.Item(Group).NumPipes > 0 And WkspGroups.Item(Group).GroupType = CGroup.grouptypeEnum.grouptypeGeneral Then
                    ' (Check for one pipe or more just in case)
                    Call GetPipeTagsFromGroup(WkspGroups.Item(Group), ThisGroupPipes, nPipes)
                    Try
                        ' FindFlowPath orders the group's pipes into FlowPathPipes and its
                        ' junctions into ThisGroupJcts. An exception is turned into ErrStr so one
                        ' bad group does not stop the loop over the remaining groups.
                        Call FindFlowPath(ThisGroupPipes, nPipes, FlowPathPipes, ThisGroupJcts, ErrStr, False)
                    Catch ex As Exception
                        ErrStr = ex.Message
                    End Try


                    If Len(ErrStr) = 0 Then
                        .Rows = .Rows + 1
                        r = .Rows - 1
                        .TextMatrix(r, 1) = WkspGroups.Item(Group).GroupName
                        ' The checkbox in column 0 starts unchecked. ValidateMe later needs at
                        ' least one checked row when groups are the path type.
                        .Cell(CellPropertySettings.flexcpChecked, r, 0, r, 0) = CellCheckedSettings.flexUnchecked
                        .RowData(r) = Group

                        ' After AddGradelineFlowPath, NumGradelineFlowPaths is the index of the
                        ' new path, so every following use of that index refers to the path for
                        ' this row.
                        Call FORMGraph.GraphGrTransObj.AddGradelineFlowPath()
                        For i = 1 To nPipes
                            FORMGraph.GraphGrTransObj.GradelineFlowPaths(FORMGraph.GraphGrTransObj.NumGradelineFlowPaths).AddPipe(FlowPathPipes(i))
                        Next
                        ' When the new path has a first pipe index, its number and name are shown.
                        ' Otherwise the raw tag of the first flow-path pipe is shown as text. The
                        ' Common column starts with the same text as Start Pipe.
                        If FORMGraph.GraphGrTransObj.GradelineFlowPaths(FORMGraph.GraphGrTransObj.NumGradelineFlowPaths).PipeIndexFirst > 0 Then
                            .TextMatrix(r, 2) = PipeObj(FORMGraph.GraphGrTransObj.GradelineFlowPaths(FORMGraph.GraphGrTransObj.NumGradelineFlowPaths).PipeIndexFirst).NumberAndName(False, 1, True)
                            .TextMatrix(r, 3) = .TextMatrix(r, 2)
                        Else
                            .TextMatrix(r, 2) = CStr(FlowPathPipes(1))
                            .TextMatrix(r, 3) = .TextMatrix(r, 2)
                        End If

                        ' The common pipe defaults to the first pipe of the ordered flow path.
                        FORMGraph.GraphGrTransObj.GradelineFlowPaths(FORMGraph.GraphGrTransObj.NumGradelineFlowPaths).PipeTagCommon = FlowPathPipes(1)

                        ' A path of n pipes has n+1 junctions, so the loop runs one step further
                        ' than the pipe loop. For example, 3 pipes give junctions 1 to 4.
                        For i = 1 To nPipes + 1
                            FORMGraph.GraphGrTransObj.GradelineFlowPaths(FORMGraph.GraphGrTransObj.NumGradelineFlowPaths).AddJct(ThisGroupJcts(i))
                        Next
                        FORMGraph.GraphGrTransObj.GradelineFlowPaths(FORMGraph.GraphGrTransObj.NumGradelineFlowPaths).GroupName = .TextMatrix(r, 1)
                        ' Cell data on the Start and Common columns is 1 only when the path has
                        ' more than one pipe. A single-pipe path stores 0 in both.
                        If nPipes > 1 Then
                            .Cell(CellPropertySettings.flexcpData, r, 2, r, 2) = 1
                            .Cell(CellPropertySettings.flexcpData, r, 3, r, 3) = 1
                        Else
                            .Cell(CellPropertySettings.flexcpData, r, 2, r, 2) = 0
                            .Cell(CellPropertySettings.flexcpData, r, 3, r, 3) = 0
                        End If
                    End If
                End If
            Next

            ' Column formatting is applied only when at least one flow path was added. The picture
            ' alignment covers rows 1 to Rows-1, which are the data rows.
            If FORMGraph.GraphGrTransObj.NumGradelineFlowPaths > 0 Then
                'column 0 .. set checkbox type
                i = 0
                grd.ColAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                grd.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, 1, i, grd.Rows - 1, i) = C1.Win.C1FlexGrid.Classic.PictureAlignmentSettings.flexPicAlignCenterCenter
                grd.FixedAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                grd.AutoSize(i)

                'column 1
                i = 1
                grd.ColAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
                grd.FixedAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                'column 2
                i = 2
                grd.ColAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
                grd.FixedAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                'column 3
                i = 3
                grd.ColAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
                grd.FixedAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            Else
                ' With no gradeline flow paths, a profile path type of 1 (pipe groups) is switched
                ' back to 0 (selected pipes).
                If cmb_ProfilePathType.SelectedIndex = 1 Then cmb_ProfilePathType.SelectedIndex = 0
            End If
        End With

        ' The groups' change flag is cleared once the grid matches the current groups.
        Call WkspGroups.ClearChangeFlag()

    End Sub
    Public Property AutoRun As Boolean

    Public Sub PageVisibleChanged(ByVal o As Object, ByVal e As EventArgs)
        Dim page As DevExpress.XtraTab.XtraTabPage
        ' The sender is cast to the tab page whose visibility changed. Init attaches this handler
        ' to ten of the tab pages.
        page = CType(o, DevExpress.XtraTab.XtraTabPage)
    End Sub

    ''' <summary>
    ''' Checks the inputs of the currently selected tab only and returns True when no error was
    ''' found. Each failing control gets an error icon and message, and all checks on the tab still
    ''' run, so several problems can be flagged at once.
    ''' </summary>
    Public Function ValidateMe() As Boolean
        Dim ErrorsExist As Boolean
        Dim IsValid As Boolean

        ' While parameters are being loaded, validation is skipped and the form counts as valid,
        ' so the partly filled controls are not flagged.
        If LoadingParams Then Return True

        ' Layout is suspended while error icons are cleared and set, then resumed and repainted
        ' after the Select Case.
        tab_Specs.SuspendLayout()

        ' Errors from an earlier validation are cleared before the current tab is checked.
        ErrorProvider1.Clear()
        ErrorProvider1.SetIconAlignment(pnl_Apply, Windows.Forms.ErrorIconAlignment.TopRight)

        ErrorsExist = False

        ' Select Case True runs the first case whose condition holds, which here is the branch for
        ' the selected tab page. A tab with no case is treated as valid.
        Select Case True
            Case tab_Specs.SelectedTabPage Is tab_Gradeline
                ' Path type 0 means individually selected pipes. Any other index means pipe groups
                ' chosen in the grid.
                If cmb_GradelinePathType.SelectedIndex = 0 Then
                    'Selected Pipes
                    If chklst_GradelinePipes.CheckedItems.Count = 0 Then
                        ErrorProvider1SetError(chklst_GradelinePipes, "Pipe selection required")
                        ErrorsExist = True
                    End If
                Else
                    'Pipe Groups
                    Dim i As Integer
                    Dim GroupSelected As Boolean

                    GroupSelected = False

                    ' This loop starts at row 0, the header row, while the matching profile loop
                    ' starts at row 1. It sets the flag when any row's column-0 checkbox is
                    ' checked.
                    For i = 0 To GRD_GradelinePipes.Rows - 1
                        If GRD_GradelinePipes.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then GroupSelected = True
                    Next

                    If Not GroupSelected Then
                        ErrorProvider1SetError(GRD_GradelinePipes, "Group selection required")
                        ErrorsExist = True
                    End If
                End If

                'if animated its transient
                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                    ' For both transient analysis types, at least one of max, min or an animation
                    ' option is required. The error is shown on both the no-animation option and
                    ' the max checkbox.
                    If OPT_GradelineAnimateNone.Checked = True And chk_GradelineMax.Checked = False And chk_GradelineMin.Checked = False Then
                        ErrorsExist = True
                        ErrorProvider1SetError(OPT_GradelineAnimateNone, "Max, Min or Animation selection required.")
                        ErrorProvider1SetError(chk_GradelineMax, "Max, Min or Animation selection required.")
                    End If
                End If

                If chklst_GradelineParameters.CheckedItems.Count = 0 Then
                    ErrorProvider1SetError(chklst_GradelineParameters, "Parameter required")
                    ErrorsExist = True
                End If

            ' Profile validation relies on the parameter tree. IsValid records whether the tree
            ' passed and is used again below for transient analyses.
            Case tab_Specs.SelectedTabPage Is tab_Profile

                'if no animation is selected must include a max/min/steady state parameter for profile item
                If opt_ProfileAnimateNone.Checked = True And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                    tvw_ProfileParameters.RENVEVIANeedsChecks = True
                Else
                    tvw_ProfileParameters.RENVEVIANeedsChecks = False
                End If

                If tvw_ProfileParameters.ValidateMe() = True Then
                    IsValid = True
                Else
                    ErrorsExist = True
                End If


                ' Same path-type rule as the gradeline tab: index 0 uses the checked pipe list and
                ' any other index uses the group grid.
                If cmb_ProfilePathType.SelectedIndex = 0 Then
                    'Selected Pipes
                    If chklst_ProfilePipes.CheckedItems.Count = 0 Then
                        ErrorProvider1SetError(chklst_ProfilePipes, "Pipe selection required")
                        ErrorsExist = True
                    End If
                Else
                    'Pipe Groups 
                    Dim i As Integer
                    Dim GroupSelected As Boolean

                    GroupSelected = False

                    For i = 1 To GRD_ProfilePipes.Rows - 1
                        If GRD_ProfilePipes.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then GroupSelected = True
                    Next

                    If Not GroupSelected Then
                        ErrorProvider1SetError(GRD_ProfilePipes, "Group Selection required")
                        ErrorsExist = True
                    End If
                End If
                'If analysistype = transient then the validation must allow animation to use the max values, so steady state solution has to be available to transient
                If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Or FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                    'if animate none and not the min/max grid items selected
                    If opt_ProfileAnimateNone.Checked = True And IsValid = False Then
                        ErrorsExist = True
                        ErrorProvider1SetError(opt_ProfileAnimateNone, "Animation selection required when Max/Min/Steady-State not selected.")
                        ErrorProvider1SetError(lbl_ProfileMaxMin, "Animation selection required when Max/Min/Steady-State not selected.")
                    End If
                End If

            Case tab_Specs.SelectedTabPage Is tab_Solutions
                ' The filter's index 0 lists pipes and any other index lists junctions. The label
                ' is updated to match the filter as part of validation.
                If cmb_SolutionsComponentsFilter.SelectedIndex = 0 Then
                    lbl_SolutionsComponents.Text = "Pipes:"
                    If chklst_SolutionsComponents.CheckedItems.Count = 0 Then
                        ErrorProvider1SetError(chklst_SolutionsComponents, "Pipe Selection required")
                        ErrorsExist = True
                    End If
                Else
                    lbl_SolutionsComponents.Text = "Junctions:"
                    If chklst_SolutionsComponents.CheckedItems.Count = 0 Then
                        ErrorProvider1SetError(chklst_SolutionsComponents, "Junction selection required")
                        ErrorsExist = True
                    End If
                End If


                If chklst_SolutionsParameters.CheckedItems.Count = 0 Then
                    ErrorProvider1SetError(chklst_SolutionsParameters, "Parameter required")
                    ErrorsExist = True
                End If

            Case tab_Specs.SelectedTabPage Is tab_PvS
                ' An index above 0 uses the multiple-pump checked list. Index 0 needs a selected
                ' item in the single-pump list.
                If cmb_PvSCurveType.SelectedIndex > 0 Then
                    If chklst_PvSMultiplePumps.CheckedItems.Count = 0 Then
                        ErrorProvider1SetError(chklst_PvSMultiplePumps, "Pump selection required")
                        ErrorsExist = True
                    End If

                Else
                    If lst_PvSSinglePumps.SelectedItems.Count = 0 Then
                        ErrorProvider1SetError(lst_PvSSinglePumps, "Pump selection required")
                        ErrorsExist = True
                    End If

                End If

                ' The multi-pump parameter tree is validated only when EnableMisaVoFeatures is
                ' set.
                If EnableMisaVoFeatures Then
                    'Is the parameter selection valid (ie everything well ordered)
                    If tvw_PVSMultiPump.ValidateMe = True Then
                    Else
                        ErrorsExist = True
                    End If

                End If

                ' Runs on every validation of this tab, whether or not errors were found.
                Call ShowOrHidePVSControls()
            Case tab_Specs.SelectedTabPage Is tab_SystemCurve
                ' SelectedIndex -1 means no junction is chosen.
                If cmb_SystemJunctions.SelectedIndex = -1 Then
                    ErrorProvider1SetError(cmb_SystemJunctions, "Junction selection required")
                    ErrorsExist = True
                End If

                If IsNumeric(txt_SystemFlowStart.Text) = False Then
                    ErrorProvider1SetError(txt_SystemFlowStart, "Numeric Value required")
                    ErrorsExist = True
                End If

                If IsNumeric(txt_SystemFlowEnd.Text) = False Then
                    ErrorProvider1SetError(txt_SystemFlowEnd, "Numeric Value required")
                    ErrorsExist = True
                End If

                ' The range comparison runs only when both fields passed the numeric check,
                ' because CDbl on non-numeric text would throw. ErrorsExist can also be True from
                ' checks made earlier on this tab.
                If ErrorsExist Then
                    'do nothing .. error provider will inform user
                Else
                    ' The end flow must be strictly greater than the start. A start of 10 and an
                    ' end of 10 fails.
                    If CDbl(txt_SystemFlowEnd.Text) <= CDbl(txt_SystemFlowStart.Text) Then
                        ErrorProvider1SetError(txt_SystemFlowEnd, "Value must be greater than Start Flow")
                        ErrorsExist = True
                    End If
                End If

            Case tab_Specs.SelectedTabPage Is tab_SlurrySystem
                If IsNumeric(txt_SlurryEnd.Text) = False Then
                    ErrorProvider1SetError(txt_SlurryEnd, "Numeric Value required")
                    ErrorsExist = True
                End If
                If IsNumeric(txt_SlurryStart.Text) = False Then
                    ErrorProvider1SetError(txt_SlurryStart, "Numeric Value required")
                    ErrorsExist = True
                End If
                ' As with the system curve, the start/end comparison runs only after both values
                ' are known to be numeric.
                If ErrorsExist Then
                    'do nothing .. error provider will inform user

                Else
                    If CDbl(txt_SlurryEnd.Text) <= CDbl(txt_SlurryStart.Text) Then
                        ErrorProvider1SetError(txt_SlurryEnd, "Value must be greater than start value")
                        ErrorsExist = True
                    End If
                End If

            Case tab_Specs.SelectedTabPage Is tab_XTS
                ' A time range is checked only when the all-times option is not chosen. The stop
                ' time must then exceed the start time.
                If opt_XTSTimeRange_AllTimes.Checked = False Then
                    If IsNumeric(txt_XTSTimeRangeStart.Text) = False Then
                        ErrorProvider1SetError(txt_XTSTimeRangeStart, "Numeric Value required")
                        ErrorsExist = True
                    End If

                    If IsNumeric(txt_XTSTimeRangeStop.Text) = False Then
                        ErrorProvider1SetError(txt_XTSTimeRangeStop, "Numeric Value required")
                        ErrorsExist = True
                    End If

                    ' An empty Then branch means an earlier error on this tab skips the
                    ' stop-versus-start comparison.
                    If ErrorsExist Then
                    Else
                        If CDbl(txt_XTSTimeRangeStop.Text) <= CDbl(txt_XTSTimeRangeStart.Text) Then
                            ErrorProvider1SetError(txt_XTSTimeRangeStop, "Value must be greater than start value")
                            ErrorsExist = True
                        End If
                    End If
                End If

                ' At least one checked object is required whether or not a time range was entered.
                If chklst_XTSObjects.CheckedItems.Count <= 0 Then
                    ErrorProvider1SetError(chklst_XTSObjects, "Selection required")
                    ErrorsExist = True
                End If

            Case tab_Specs.SelectedTabPage Is tab_TransientJct
                ' make sure all parameters are valid
                If tvw_TransientJunctionParameters.ValidateMe = True Then
                Else
                    ErrorsExist = True
                End If

                If opt_TransientJunctionsTimeAllTimes.Checked = False Then
                    If IsNumeric(txt_TransientJunctionsStartTime.Text) = False Then
                        ErrorProvider1SetError(txt_TransientJunctionsStartTime, "Numeric Value required")
                        ErrorsExist = True
                    End If

                    If IsNumeric(txt_TransientJunctionsStoptime.Text) = False Then
                        ErrorProvider1SetError(txt_TransientJunctionsStoptime, "Numeric Value required")
                        ErrorsExist = True
                    End If

                    ' ErrorsExist also includes a failure of the parameter tree above, so a tree
                    ' error alone also skips the time comparison.
                    If ErrorsExist Then
                    Else
                        If CDbl(txt_TransientJunctionsStoptime.Text) <= CDbl(txt_TransientJunctionsStartTime.Text) Then
                            ErrorProvider1SetError(txt_TransientJunctionsStoptime, "Value must be greater than start value")
                            ErrorsExist = True
                        End If
                    End If
                End If
                'verify that at least one junction has been selected
                If lst_TransientJunctions.Items.Count > 0 Then
                Else
                    ErrorProvider1SetError(pnl_TransientJunctionsBtns, "Selection required")
                    ErrorsExist = True
                End If

            Case tab_Specs.SelectedTabPage Is tab_TransientPipe
                ' make sure all parameters are valid
                If tvw_TransientPipeParameters.ValidateMe = True Then
                Else
                    ErrorsExist = True
                End If

                If opt_TransientPipeStartStoptimeAllTimes.Checked = False Then
                    If IsNumeric(txt_TransientPipeStartTime.Text) = False Then
                        ErrorProvider1SetError(txt_TransientPipeStartTime, "Numeric Value required")
                        ErrorsExist = True
                    End If

                    If IsNumeric(txt_TransientPipeStoptime.Text) = False Then
                        ErrorProvider1SetError(txt_TransientPipeStoptime, "Numeric Value required")
                        ErrorsExist = True
                    End If

                    ' As on the junction tab, a parameter-tree failure also skips the
                    ' stop-versus-start comparison.
                    If ErrorsExist Then
                    Else
                        If CDbl(txt_TransientPipeStoptime.Text) <= CDbl(txt_TransientPipeStartTime.Text) Then
                            ErrorProvider1SetError(txt_TransientPipeStoptime, "Value must be greater than start value")
                            ErrorsExist = True
                        End If
                    End If
                End If
                'verify that at least one section has been selected
                If lst_TransientPipeSections.Items.Count > 0 Then
                Else
                    ErrorProvider1SetError(pnl_TransientPipeSelectBtns, "Selection required")
                    ErrorsExist = True
                End If

            Case tab_Specs.SelectedTabPage Is tab_PFA
                'must have a requisite number of stations slected
                If lst_PFAPipeStationSelected.Items.Count > 0 Then
                Else
                    ErrorProvider1SetError(pnl_PFAPipeStationSelectedList, "Selection required")
                    ErrorsExist = True
                End If
            Case tab_Specs.SelectedTabPage Is tab_Forces
                'force environment selected
                If chklst_Forces.CheckedItems.Count > 0 Then
                Else
                    ErrorProvider1SetError(chklst_Forces, "Selection required")
                    ErrorsExist = True
                End If
        End Select

        tab_Specs.ResumeLayout()
        tab_Specs.Invalidate()



        ' The result depends only on ErrorsExist. On the profile tab this replaces the earlier
        ' tree result held in IsValid.
        If ErrorsExist Then
            IsValid = False
        Else
            IsValid = True
        End If

        Return IsValid
    End Function

    ''' <summary>
    ''' Shared helper for all validation messages. The negative padding places the icon 16 pixels
    ''' inward, so it sits over the control's top-right corner instead of outside it.
    ''' </summary>
    Public Sub ErrorProvider1SetError(ByVal ctrl As System.Windows.Forms.Control, ByVal errmsg As String)
        ErrorProvider1.SetIconPadding(ctrl, -16)
        ErrorProvider1.SetIconAlignment(ctrl, Windows.Forms.ErrorIconAlignment.TopRight)

        ErrorProvider1.SetError(ctrl, errmsg)
    End Sub
    ''' <summary>
    ''' Refreshes the form's state and images from the current settings, and is called by both Init
    ''' and ReinitializeForm.
    ''' </summary>
    Public Sub ReLoad()
        lbl_Error.Text = ""

        ' A zero point limit is replaced by a default of 500000. Any non-zero value is kept.
        If GraphMaxTotalPoints = 0 Then
            GraphMaxTotalPoints = 500000
        End If

        ' The profile pipe list is drawn by the owner with variable item heights, so its drawing
        ' code runs instead of the default rendering.
        chklst_ProfilePipes.DrawMode = Windows.Forms.DrawMode.OwnerDrawVariable
        opt_DisplayPairs_ShowApplied.Image = My.Resources.aft16_showSelected
        opt_DisplayPairs_ShowAll.Image = My.Resources.aft16_showAll
        btn_Apply.Image = My.Resources.aft16_Check_Blue
        lbl_ProfileParameter.AFTCollapseButton.Visible = False
        lbl_ProfileParameter.SuppressButtonClick = True

        ' Click handlers are hooked up only when the form is not shown modally.
        If Modal Then
        Else
            Call InitializeClickHandlers()
        End If


        ' An empty parameter string leaves the dialog and its items as they are. Otherwise
        ' GraphParamsLoad restores the controls from that string.
        If GraphParametersString = "" Then
            'BLANK (OR "CUSTOM FROM DATA GRAPH" SO DO NOT CHANGE DIALOG BOX OR ITEMS SHOWING
        Else
            Call GraphParamsLoad(GraphParametersString)
        End If


    End Sub

    ''' <summary>
    ''' Full initialization: runs ReLoad, shows the directions label in place of the tabs, wires the
    ''' tab events and icons, applies styles, and replaces the shared graph objects with new ones.
    ''' </summary>
    Public Sub Init()
        ReLoad()

        ' The tab control and bottom panel stay hidden until other code shows them. Meanwhile the
        ' directions label fills the form.
        tab_Specs.Visible = False
        pnlBottom.Visible = False

        lbl_Directions.Visible = True
        lbl_Directions.Dock = DockStyle.Fill

        btn_Apply.Image = My.Resources.aft16_Check_Blue
        mnuGenerate.Image = My.Resources.aft16_Check_Blue

        ' Every handler is removed before it is added, so repeated calls to Init leave exactly one
        ' attachment per tab. Removing a handler that is not attached does nothing.
        RemoveHandler tab_PvS.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_SystemCurve.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_TransientPipe.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_TransientJct.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_Profile.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_Gradeline.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_Solutions.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_XTS.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_Forces.VisibleChanged, AddressOf PageVisibleChanged
        RemoveHandler tab_PFA.VisibleChanged, AddressOf PageVisibleChanged

        AddHandler tab_PvS.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_SystemCurve.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_TransientPipe.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_TransientJct.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_Profile.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_Gradeline.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_Solutions.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_XTS.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_Forces.VisibleChanged, AddressOf PageVisibleChanged
        AddHandler tab_PFA.VisibleChanged, AddressOf PageVisibleChanged

        ' Every image index is offset by GraphIconsloaded, so the eleven tab images are read from
        ' consecutive slots starting at that offset. The transient pipe and junction tabs take
        ' slots 2 and 3 respectively.
        tab_PvS.Image = GraphIcons.Images(0 + GraphIconsloaded)
        tab_SystemCurve.Image = GraphIcons.Images(1 + GraphIconsloaded)
        tab_TransientJct.Image = GraphIcons.Images(3 + GraphIconsloaded)
        tab_TransientPipe.Image = GraphIcons.Images(2 + GraphIconsloaded)
        tab_Profile.Image = GraphIcons.Images(4 + GraphIconsloaded)
        tab_Gradeline.Image = GraphIcons.Images(5 + GraphIconsloaded)
        tab_Solutions.Image = GraphIcons.Images(6 + GraphIconsloaded)
        tab_XTS.Image = GraphIcons.Images(7 + GraphIconsloaded)
        tab_SlurrySystem.Image = GraphIcons.Images(8 + GraphIconsloaded)
        tab_Forces.Image = GraphIcons.Images(9 + GraphIconsloaded)
        tab_PFA.Image = GraphIcons.Images(10 + GraphIconsloaded)

        SetFonts(Me)

        SetFormStyles(Me, 0)

        ' The four grids use the Custom visual style with a white background, which keeps them
        ' consistent with the styles just applied by SetFormStyles.
        GRD_GradelinePipes.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom
        GRD_ProfilePipes.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom
        grd_SolutionsComponents.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom
        GRD_ForcesGraphData.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom

        GRD_GradelinePipes.BorderStyle = CType(1, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        GRD_ProfilePipes.BorderStyle = CType(1, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        grd_SolutionsComponents.BorderStyle = CType(1, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        GRD_ForcesGraphData.BorderStyle = CType(1, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)

        GRD_GradelinePipes.BackColorBkg = Color.White
        GRD_ProfilePipes.BackColorBkg = Color.White
        grd_SolutionsComponents.BackColorBkg = Color.White
        GRD_ForcesGraphData.BackColorBkg = Color.White

        Me.ForeColor = SystemColors.WindowText

        ' -1 is not a valid graph type index, so no graph type matches the previous one after
        ' initialization.
        GraphTypeLastTime = -1

        DataGraphSet = New CGraphSet

        ' A new transient graph object replaces the old one. SetupGradelineGrid adds its flow
        ' paths to this object.
        FORMGraph.GraphGrTransObj = New cGraphTransient

        GraphDataLoaded = False
    End Sub

    ''' <summary>
    ''' A lighter re-initialization than Init: it refreshes through ReLoad and calls ReInit(True),
    ''' but does not replace the graph set, the transient graph object or the tab wiring.
    ''' </summary>
    Friend Sub ReinitializeForm()
        ReLoad()
        ReInit(True)
    End Sub

#End Region

End Class
