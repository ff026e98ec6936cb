' Sets up the relief valve form's grids, unit lists and starting control state. New_JctLoad drives
' the load: it copies the chosen junction, or junction 0 when editing globally, into FormJctObj.
' It then fills the combos through Load_Units and the list loaders, loads the valve data, and
' applies read-only and tab choices. LoadFlag stays True for the whole load, so code that checks
' it, such as ToggleHighlightTwice, does nothing until loading ends. SetUpRateLimitsGrid and
' LoadTransientGridHeaders label their grids from the current option buttons, so they must run
' after those options are set.
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Command

Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Builds the rate limits table with two fixed header rows above one data row per rate point,
    ''' so the row count is the CMB_NumRatePoints value plus 2; for example "3" gives rows 0-1 as
    ''' headers and rows 2-4 as data.
    ''' </summary>
    Private Sub SetUpRateLimitsGrid()
        Dim FPS As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = GRD_RateLimits
        With (FPS)
            ' Only fixed cells in row 0 merge, so each pair of identical captions becomes one
            ' heading spanning two columns: From/To under the percent heading and Closing/Opening
            ' under the change-rate heading.
            .MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeFixedOnly
            .MergeRow(0) = True
            .FixedRows = 2
            .Cols = 4
            .Rows = CommonNumbers.CInteger(CMB_NumRatePoints.Text, False) + 2

            ' The heading wording follows the Kv-variable option; any other state gets the Cv
            ' captions.
            If (OPT_Loss_KvVariable.Checked) Then
                .TextMatrix(0, 0) = "% Full Kv"
                .TextMatrix(0, 1) = "% Full Kv"
                .TextMatrix(0, 2) = "Max Kv change per second"
                .TextMatrix(0, 3) = "Max Kv change per second"
            Else
                .TextMatrix(0, 0) = "% Full Cv"
                .TextMatrix(0, 1) = "% Full Cv"
                .TextMatrix(0, 2) = "Max Cv change per second"
                .TextMatrix(0, 3) = "Max Cv change per second"
            End If

            .TextMatrix(1, 0) = "From"
            .TextMatrix(1, 1) = "To"
            .TextMatrix(1, 2) = "Closing"
            .TextMatrix(1, 3) = "Opening"

            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(3) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
            .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
            .ColAlignment(3) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom

            ' Seeds the first data row's From cell with 100 and the last row's To cell with 0.
            ' With 3 points that is cell (2,0) = "100" and cell (4,1) = "0", so the table runs
            ' from full opening down to zero.
            .TextMatrix(2, 0) = "100"
            .TextMatrix(.Rows - 1, 1) = "0"

        End With

        CommonControls.SizeGridGeneric(GRD_RateLimits, 10, 0, False, False)

        ' Colouring order matters: headers get ButtonFace, the From column Wheat, and the rest
        ' White. The last row's To cell is repainted Wheat afterwards, so the White fill must come
        ' before it or it would cover that cell.
        CommonControls.SetGridCellColor(GRD_RateLimits, SystemColors.ButtonFace, 0, 0, 1, FPS.Cols - 1)
        CommonControls.SetGridCellColor(GRD_RateLimits, Color.Wheat, 2, 0, FPS.Rows - 1, 0)
        CommonControls.SetGridCellColor(GRD_RateLimits, Color.White, 2, 1, FPS.Rows - 1, FPS.Cols - 1)
        CommonControls.SetGridCellColor(GRD_RateLimits, Color.Wheat, FPS.Rows - 1, 1, FPS.Rows - 1, 1)
        ' Only the local reference is released; the grid keeps all settings made above.
        FPS = Nothing
    End Sub

    ''' <summary>
    ''' Configures the opening grid (I = 0) and then the closing grid (I = 1) with identical logic,
    ''' so any change to one branch must be copied into the other. Row heights are sized only after
    ''' both grids are labelled.
    ''' </summary>
    Private Sub LoadTransientGridHeaders()

        Dim PointNum As Integer
        Dim I As Integer

        For I = 0 To 1

            Select Case I

                Case 0
                    With (GRD_TransientData_OpeningTransient)
                        .Cols = 3
                        ' The row count is set before the numbering loop below, which labels rows
                        ' 1 to .Rows - 1 with whatever count this call leaves.
                        CommonControls.SetGridMaxRows(GRD_TransientData_OpeningTransient, 1)
                        .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                        .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & COMPDATA.ParameterData.PreferredUnits(24) & ")"
                        ' Option 0 of FRM_TransientData means absolute values: fixed loss models
                        ' show their base unit, while variable ones show the bare coefficient
                        ' name. Any other option means percent of steady state, where fixed and
                        ' variable models share one caption. A loss model matching no Case leaves
                        ' the column 2 header unchanged.
                        If (CommonControls.GetOption(FRM_TransientData, -1) = 0) Then
                            'Steady State Values
                            Select Case CommonControls.GetOption(FRM_LossModel, -1)
                                Case LossModelEnum.CvVariable
                                    .TextMatrix(0, 2) = "Cv"
                                Case LossModelEnum.KvVariable
                                    .TextMatrix(0, 2) = "Kv"
                                Case LossModelEnum.K
                                    .TextMatrix(0, 2) = "K"
                                Case LossModelEnum.FixedCv
                                    .TextMatrix(0, 2) = "Cv" & vbCrLf & "(" & UnitFamily(UnitFamilyEnum.FlowCoefficient).BaseUnit & ")"
                                Case LossModelEnum.FixedKv
                                    .TextMatrix(0, 2) = "Kv" & vbCrLf & "(" & UnitFamily(UnitFamilyEnum.KFactor).BaseUnit & ")"
                            End Select
                        Else
                            'Percent of Steady State
                            Select Case CommonControls.GetOption(FRM_LossModel, -1)
                                Case LossModelEnum.CvVariable, LossModelEnum.FixedCv
                                    .TextMatrix(0, 2) = "% Cv of " & vbCrLf & "Steady State"
                                Case LossModelEnum.KvVariable, LossModelEnum.FixedKv
                                    .TextMatrix(0, 2) = "% Kv of " & vbCrLf & "Steady State"
                                Case LossModelEnum.K
                                    .TextMatrix(0, 2) = "% K of " & vbCrLf & "Steady State"
                            End Select
                        End If

                        For PointNum = 1 To .Rows - 1
                            .TextMatrix(PointNum, 0) = CommonStrings.ToSTR(PointNum)
                        Next

                        .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
                        .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
                    End With

                Case 1
                    With (GRD_TransientData_ClosingTransient)
                        .Cols = 3
                        CommonControls.SetGridMaxRows(GRD_TransientData_ClosingTransient, 1)
                        .TextMatrix(0, 0) = "Data" & vbCrLf & "Point"
                        .TextMatrix(0, 1) = "Time" & vbCrLf & "(" & COMPDATA.ParameterData.PreferredUnits(24) & ")"

                        If (CommonControls.GetOption(FRM_TransientData, -1) = 0) Then
                            'Steady State Values
                            Select Case CommonControls.GetOption(FRM_LossModel, -1)
                                Case LossModelEnum.CvVariable
                                    .TextMatrix(0, 2) = "Cv"
                                Case LossModelEnum.KvVariable
                                    .TextMatrix(0, 2) = "Kv"
                                Case LossModelEnum.K
                                    .TextMatrix(0, 2) = "K"
                                Case LossModelEnum.FixedCv
                                    .TextMatrix(0, 2) = "Cv" & vbCrLf & "(" & UnitFamily(UnitFamilyEnum.FlowCoefficient).BaseUnit & ")"
                                Case LossModelEnum.FixedKv
                                    .TextMatrix(0, 2) = "Kv" & vbCrLf & "(" & UnitFamily(UnitFamilyEnum.KFactor).BaseUnit & ")"
                            End Select
                        Else
                            'Percent of Steady State
                            Select Case CommonControls.GetOption(FRM_LossModel, -1)
                                Case LossModelEnum.CvVariable, LossModelEnum.FixedCv
                                    .TextMatrix(0, 2) = "% Cv of " & vbCrLf & "Steady State"
                                Case LossModelEnum.KvVariable, LossModelEnum.FixedKv
                                    .TextMatrix(0, 2) = "% Kv of " & vbCrLf & "Steady State"
                                Case LossModelEnum.K
                                    .TextMatrix(0, 2) = "% K of " & vbCrLf & "Steady State"
                            End Select
                        End If

                        For PointNum = 1 To .Rows - 1
                            .TextMatrix(PointNum, 0) = CommonStrings.ToSTR(PointNum)
                        Next

                        .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
                        .FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
                        .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
                        .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
                    End With
            End Select

        Next I

        ' Sizes only the top and bottom rows of each grid, once both have their final captions.
        CommonControls.SizeGridGenericTopBottomRowsOnly(GRD_TransientData_ClosingTransient, 10, 0)
        CommonControls.SizeGridGenericTopBottomRowsOnly(GRD_TransientData_OpeningTransient, 10, 0)
    End Sub

    ''' <summary>
    ''' Fills every unit combo on the form. In EXE_Mode, On Error Resume Next lets the remaining
    ''' combos load after one loader fails; otherwise errors propagate to the caller.
    ''' </summary>
    Private Sub Load_Units()

        If GlobalMod.EXE_Mode Then On Error Resume Next
        UNITS.Load_Area_Units(CMB_RestrictedAreaUnits)
        UNITS.Load_Temperature_Units(CMB_InitialTemperatureUnits)

        UNITS.Load_Diameter_Units(CMB_MultiplierDiameterUnits)

        UNITS.Load_Pressure_Units(CMB_BackPressureUnits)

        UNITS.Load_PressureDifferential_Units(CMB_PressureUnits)

        UNITS.Load_PressureDifferential_Units(CMB_OverpressureUnits)

        UNITS.Load_PressureDifferential_Units(CMB_BlowdownPressureUnits)

        UNITS.Load_Diameter_Units(CMB_IDUnits)

        ' CMB_NumRatePoints is filled with numbers bounded by 1 and MaxDataPointsInTables, and
        ' SetUpRateLimitsGrid reads its text to size the rate limits grid.
        CommonControls.FillComboNumbers(CMB_NumRatePoints, 1, COMPDATA.GeneralPref.MaxDataPointsInTables, 1, "", True)

    End Sub

    ''' <summary>
    ''' Loads the form from the junction array. CurrentJctIndex 0 means global edit: SetGlblEdt
    ''' blanks the number and pipe labels. In custom-junction review, all of junction 0 is copied;
    ''' otherwise only its icon index and rotation are copied.
    ''' </summary>
    Private Sub New_JctLoad()

        Dim JI As Integer
        Dim I As Integer = 0

        BTN_Cancel.Enabled = True

        LoadFlag = True

        If CurrentJctIndex = 0 Then

            SetGlblEdt()

            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                FormJctObj.IconIndex = JctObj(0).IconIndex
                FormJctObj.IconRotation = JctObj(0).IconRotation
            End If
        Else
            ' For a real junction, its connected pipes are refreshed before the copy so FormJctObj
            ' picks up current pipe links. ParentJctIndex is stored as the negated index.
            I = JctObj(CurrentJctIndex).SetConnectedPipes(True)
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = CommonStrings.ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        Load_Units()

        LoadCustomData(CMB_CustomList, JunctionEnum.ReliefValve)

        LoadPipeListCombo(CMB_RemotePipe)

        LoadJctsIntoCombo(CMB_SameAs, JunctionEnum.ReliefValve, False, FormJctObj.Number, False, False, True, False)

        LoadUserBaseAreaTypes(CMB_BaseAreaType, 0, False)

        ' In global edit this looks up junction 0's number. When the scenario manager returns a
        ' parent index above 0, a "Parent Junction Data" entry is put first in CMB_SameAs, and the
        ' selection is cleared so nothing is picked by default.
        JI = COMPDATA.ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If JI > 0 Then
            Call CMB_SameAs.AFTListInsert(0, "Parent Junction Data", JI)
            CMB_SameAs.SelectedIndex = -1
        End If

        ' Valve data loads only after every combo is filled, so stored selections have entries to
        ' match.
        Load_ReliefValveData()

        ' Both review usages and any read-only scenario make the form read-only. The no-jump usage
        ' only disables BTN_Jump and leaves editing on.
        If FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
            SetupReadOnly()
        ElseIf COMPDATA.ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            SetupReadOnly()
        ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
            BTN_Jump.Enabled = False
        End If

        ' With no loss multiplier points and the graph tab visible, the second tab opens first; in
        ' every other case the first tab does.
        If FormJctObj.JReliefValve.LossMultipliers.NumDataPoints = 0 And TAB_Curve_Graph.TabVisible = True Then
            TAB_Curve.SelectedIndex = 1
        Else
            TAB_Curve.SelectedIndex = 0
        End If

        ' The highlight state is read, then one F2 is sent to the key handler while LoadFlag is
        ' still True.
        HighlightOn = JUNCTION.CheckHighlight()
        ReliefValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))

        ' LoadFlag is cleared before the default elevation is applied and the controls are
        ' configured, so the handlers they trigger run normally.
        LoadFlag = False

        ' A default elevation is filled in only when the box is still empty after the junction
        ' data loaded.
        If Len(TXT_Elevation.Text) = 0 Then
            SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If

        Cursor.Current = Cursors.Default
        ConfigureReliefValveControls(False)
        Exit Sub
        System.Diagnostics.Debugger.Break()
        Resume Next
    End Sub

    ''' <summary>
    ''' Applies the shared pipe labels, then adjusts the downstream side. An exit-type valve has no
    ''' downstream pipe, so its label reads "None" and both labels are disabled; any other type
    ''' re-enables them but keeps the text set by SetPipeLabels.
    ''' </summary>
    Private Sub SetConnectedPipeLabels()

        Call JUNCTION.SetPipeLabels(Me, True)
        If OPT_ValveType_Exit.Checked Then
            LBL_ConnectedPipe_Downstream.Text = "None"
            LBL_ConnectedPipe_Downstream.Enabled = False
            LBL_DownstreamPipe.Enabled = False
        Else
            LBL_ConnectedPipe_Downstream.Enabled = True
            LBL_DownstreamPipe.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Global edit spans many junctions, so the number box, Jump button and connected-pipe labels
    ''' are blanked or disabled.
    ''' </summary>
    Private Sub SetGlblEdt()
        TXT_JctNumber.Text = ""
        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        BTN_Jump.Enabled = False

        LBL_UpstreamPipe.Enabled = False

        LBL_DownstreamPipe.Enabled = False

        LBL_ConnectedPipe_Upstream.Text = "None"
        LBL_ConnectedPipe_Upstream.Enabled = False

        LBL_ConnectedPipe_Downstream.Text = "None"
        LBL_ConnectedPipe_Downstream.Enabled = False

    End Sub

    ''' <summary>
    ''' Sends F2 to the form's key handler twice, and only after loading has finished. During
    ''' New_JctLoad the handler gets a single F2 instead.
    ''' </summary>
    Private Sub ToggleHighlightTwice()

        If LoadFlag = False Then
            ReliefValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
            ReliefValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
        End If

    End Sub

End Class
