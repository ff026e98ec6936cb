' Prepares the pipe-editing form before it is shown. ArrangeForm hides the controls and tabs for
' features that are switched off and moves a few controls into the freed space. When automated
' sizing is not used anywhere, it turns the sizing tab into a cost-only tab in full-cost mode and
' hides that tab in any other mode. It also enables the copy-from-previous-pipe button only when
' that is possible. SetupPipeEquivLengthGrid fills the fittings grid with a header row and one row
' per fitting, but ArrangeForm keeps that grid and its related labels hidden.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that methods with Handles clauses can receive these controls' events.
    ''' </summary>
    Public WithEvents TXT_HeatFlux As System.Windows.Forms.TextBox
    Public WithEvents CMB_HeatFluxUnits As CodeBase.AFTComboBox
    Public WithEvents LBL_HeatFlux As System.Windows.Forms.Label
    Public WithEvents CMB_RefPressureUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_RefPressure As System.Windows.Forms.TextBox
    Public WithEvents CMB_RefPressureUpDown As CodeBase.AFTComboBox
    Public WithEvents OPT_RefPressure_Pressure As System.Windows.Forms.RadioButton
    Public WithEvents OPT_RefPressure_Head As System.Windows.Forms.RadioButton
    Private WithEvents LBL_CostDBDesc As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents BTN_DAInvert As System.Windows.Forms.Button
    Public WithEvents BTN_DAAll As System.Windows.Forms.Button
    Public WithEvents BTN_DANone As System.Windows.Forms.Button
    Public WithEvents BTN_DAManager As System.Windows.Forms.Button
    Public WithEvents LST_DesignAlerts As CodeBase.AFTCheckedListBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents LBL_PlusDynamicLosses As System.Windows.Forms.Label
    Public WithEvents GRD_Equivalent_Lengths As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Public WithEvents TXT_EquivLength_Total As System.Windows.Forms.TextBox
    Public WithEvents LBL_EquivLength_Total As System.Windows.Forms.Label
    Public WithEvents TXT_EquivLength_User As System.Windows.Forms.TextBox
    Public WithEvents LBL_EquivLength_User As System.Windows.Forms.Label
    Public WithEvents LBL_EquivLength_Units As System.Windows.Forms.Label
    Public WithEvents LBL_TotalEquivLength_Units As System.Windows.Forms.Label
    Public WithEvents LBL_AdditionalEquivLength_Units As System.Windows.Forms.Label
    Public WithEvents BTN_ClearAllEquivLength As System.Windows.Forms.Button

    ''' <summary>
    ''' Fills rows 0 to 7: a header in row 0, elbows in rows 1-3, one tee in row 4 and valves in
    ''' rows 5-7. The single counter irow runs on across all three loops. Each fitting row records
    ''' its group in RowData and its index within that group as cell data in column 1, so the row
    ''' can be traced back to its entry in the matching JUNCTION text array.
    ''' </summary>
    Private Sub SetupPipeEquivLengthGrid()

        Dim irow As Integer
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        With GRD_Equivalent_Lengths


            irow = 0
            .set_Cell(CellPropertySettings.flexcpText, irow, 0, "Fitting Type")
            .set_Cell(CellPropertySettings.flexcpText, irow, 1, "Quantity")
            .set_Cell(CellPropertySettings.flexcpText, irow, 2, "Equivalent Length" & vbNewLine & "(Table)")
            .set_Cell(CellPropertySettings.flexcpText, irow, 3, "Equivalent Length" & vbNewLine & "(Adjusted)")
            .set_Cell(CellPropertySettings.flexcpText, irow, 4, "Equivalent Length" & vbNewLine & "(Adjusted, Total)")

            'elbows
            For i = 0 To 2
                irow = irow + 1

                .set_Cell(CellPropertySettings.flexcpText, irow, 0, JUNCTION.EquivLengthLossTypeText_Elbows(i))
                ' The index is stored as flexcpData, separate from the cell's visible text, so
                ' whatever is typed into the Quantity column does not overwrite it.
                .set_Cell(CellPropertySettings.flexcpData, irow, 1, i)
                .set_RowData(irow, equivLengthFittingTypeEnum.equivLengthFittingTypeElbow)
                .Cell(CellPropertySettings.flexcpBackColor, irow, 0) = System.Drawing.Color.LightGoldenrodYellow
            Next i

            'Tees
            For j = 0 To 0
                irow = irow + 1

                .set_Cell(CellPropertySettings.flexcpText, irow, 0, JUNCTION.EquivLengthLossTypeText_Tees(j))
                .set_Cell(CellPropertySettings.flexcpData, irow, 1, j)
                .set_RowData(irow, equivLengthFittingTypeEnum.equivLengthFittingTypeTee)
                .Cell(CellPropertySettings.flexcpBackColor, irow, 0) = System.Drawing.Color.LightGreen
            Next j

            'Valves
            For k = 0 To 2
                irow = irow + 1

                .set_Cell(CellPropertySettings.flexcpText, irow, 0, JUNCTION.EquivLengthLossTypeText_Valves(k))
                .set_Cell(CellPropertySettings.flexcpData, irow, 1, k)
                .set_RowData(irow, equivLengthFittingTypeEnum.equivLengthFittingTypeValve)
                .Cell(CellPropertySettings.flexcpBackColor, irow, 0) = System.Drawing.Color.LightSkyBlue
            Next k

            'set formatting in row 0
            .Cell(CellPropertySettings.flexcpBackColor, 0, 0) = System.Drawing.Color.Wheat
            ' This range overload colours header cells (0,1) through (0,4) in one call. The cell
            ' at (0,0) keeps its wheat colour.
            .Cell(CellPropertySettings.flexcpBackColor, 0, 1, 0, 4) = System.Drawing.Color.LightGray

            .set_FixedAlignment(0, AlignmentSettings.flexAlignLeftCenter)
            .set_FixedAlignment(1, AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(2, AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(3, AlignmentSettings.flexAlignCenterCenter)
            .set_FixedAlignment(4, AlignmentSettings.flexAlignCenterCenter)

            .set_ColAlignment(1, AlignmentSettings.flexAlignCenterBottom)
            .set_ColAlignment(2, AlignmentSettings.flexAlignCenterBottom)
            .set_ColAlignment(3, AlignmentSettings.flexAlignCenterBottom)
            .set_ColAlignment(4, AlignmentSettings.flexAlignCenterBottom)

            ' The hard-coded bottom row 7 equals 3 elbows + 1 tee + 3 valves. If any loop bound
            ' changes, this range and the background colours would no longer match the rows.
            .Cell(CellPropertySettings.flexcpBackColor, 1, 2, 7, 4) = System.Drawing.SystemColors.ControlLight

            SizeGridGeneric(GRD_Equivalent_Lengths, 10, 0, False, False)

        End With


    End Sub

    ''' <summary>
    ''' Only sets visibility, text and positions from the current mode, complexity level and
    ''' previous pipe. It reads no pipe data into the controls.
    ''' </summary>
    Private Sub ArrangeForm()

        SetFormStyles(Me, 0)

        ' The box is set to Unchecked before it is hidden further down, so its value stays fixed
        ' even though the user can no longer change it.
        CHK_UsePipeElev.CheckState = System.Windows.Forms.CheckState.Unchecked


        'not using wall thickness
        LBL_WallThickness.Visible = False
        TXT_WallThickness.Visible = False
        CMB_WallThicknessUnits.Visible = False
        LBL_ModulusElasticity.Visible = False
        TXT_ModulusElasticity.Visible = False
        CMB_ModulusElasticityUnits.Visible = False
        LBL_PoissonRatio.Visible = False
        TXT_PoissonRatio.Visible = False

        'not using wavespeed currently
        FRM_Wavespeed.Visible = False
        ' Height is set directly to 229 once the wavespeed frame is hidden.
        FRM_Size.Height = 229

        LBL_PlusDynamicLosses.Visible = False

        'not using these
        GRD_Equivalent_Lengths.Visible = False
        LBL_EquivLength_Units.Visible = False
        LBL_EquivLength_Units.Visible = False
        LBL_AdditionalEquivLength_Units.Visible = False
        LBL_TotalEquivLength_Units.Visible = False
        BTN_ClearAllEquivLength.Visible = False
        TXT_EquivLength_User.Visible = False
        LBL_EquivLength_User.Visible = False
        TXT_EquivLength_Total.Visible = False
        LBL_EquivLength_Total.Visible = False

        'not using this
        CMB_FlowParameterType.Visible = False

        'always use elevation change
        FRM_PipeElev.Visible = False
        CHK_UsePipeElev.Visible = False

        'no partially full pipes
        FRM_PartiallyFull.Visible = False
        CHK_PartiallyFull.Visible = False

        'no pressure relative to a reference
        FRM_RefPressure.Visible = False

        'shift the Flow Units down a smidge
        TXT_InitialFlow.Top = 33
        CMB_InitialFlowUnits.Top = 33

        'show the static pressure boundary at one end only if available
        If PipeStaticPressureBoundaryAvailable Then
            ' Only ever makes the frame visible; when the boundary is not available, this leaves
            ' the frame's visibility unchanged.
            FRM_SpecialLoss.Visible = True
        End If

        SetListTabs()

        'set tabstops in the costs information list box
        Dim iret As Integer
        ' Passes a single tab stop of 55 for the costs list.
        iret = SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {55})

        'hide the Fluid Properties Tab
        TAB_FluidProperties.TabVisible = False

        'get a little space in the Heat Transfer Tab text
        TAB_HeatTransfer.Text = " Heat Trans&fer "

        'if sizing is not used at all...
        If Not IsAutomatedSizingUsedAny() Then
            'leave the tab visible if we're doing cost, but also
            'hide anything not relevant for cost
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "  Cost  "
                PNL_SizeLineGraphic.Visible = False
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                ' Each remaining option moves up 2 units after it is relabelled. The third option
                ' is hidden.
                OPT_IncludeCost_DoNotInclude.Top = OPT_IncludeCost_DoNotInclude.Top - 2
                OPT_IncludeCost_ReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_ReportOnly.Top = OPT_IncludeCost_ReportOnly.Top - 2
                OPT_IncludeCost_All.Visible = False
                FRM_Sizing.Height = 70
                FRM_Sizing.Text = "Cost Report"
                FRM_Cost.Top = 12
                FRM_Cost.Left = 2
                ' Fits the cost frame inside the 70-high sizing frame: top 12, left 2, height 70 -
                ' 18 = 52, width 4 less than the sizing frame.
                FRM_Cost.Height = FRM_Sizing.Height - 18
                FRM_Cost.Width = FRM_Sizing.Width - 4
                OPT_Optimize_DoNotOptimize.Visible = False
                OPT_Optimize_Optimize.Visible = False
            Else
                'otherwise hide the tab
                TAB_Sizing.TabVisible = False
            End If
            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False
            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False
            LST_CostsInfo.Height = 212
            ' Keeps the button 6 units below the resized list. For example, a list top of 20 puts
            ' the button at 20 + 212 + 6 = 238.
            BTN_SetPipeCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6
            LST_SizeRanges.Visible = False
            LBL_SizeRange.Visible = False
            FRM_Linking.Visible = False
            CHK_ZeroInitialCost.Visible = False
        End If

        ' Runs after the sizing block, so at level 100 or above the sizing tab is hidden even when
        ' it was just relabelled "Cost".
        If ComplexityLevel >= 100 Then
            TAB_FluidProperties.TabVisible = False
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
        End If

        'disable the viscosity data text box
        EnableTextBox(TXT_ViscosityData, False, False, False)

        'enable the "same as previous object" button if possible
        If PreviousPipeTag > 0 And PreviousPipeTag <> FormPipeObj.Number Then
            BTN_SameAsPrev.Enabled = True
            ' The tooltip names the source pipe. For example, a PreviousPipeTag of 5 gives "Copy
            ' Data From Previous Pipe 5".
            ToolTip1.SetToolTip(BTN_SameAsPrev, "Copy Data From Previous Pipe " & CStr(PreviousPipeTag))
        Else
            BTN_SameAsPrev.Enabled = False
        End If

    End Sub


End Class
