' Drives the cost side of the sizing-objective panel: it fills the energy, system-life and
' initial-cost fields from CostSettings, builds the cost-type grid of radio buttons, and reacts
' when the user picks an objective. Each objective handler follows the same sequence. It marks the
' model as changed, swaps the label and the three mode images, and pushes the change through
' UpdateObjectiveCostTypes, XferOptCostInfo and VerifyUnitConsistency. It then notifies
' FORMSizingPanel and refreshes control status and highlighting. LoadFlag silences the handlers
' while the panel loads, and StatusUpdateQueued stops the min/max handler from calling
' SetOptControlStatus itself. F2 highlighting state lives in HighlightOn and is refreshed by
' toggling it twice.
Partial Friend Class SizingObjective_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' When True, every change handler below exits at once, so filling controls programmatically
    ''' does not write back into the model or mark it as changed.
    ''' </summary>
    Private LoadFlag As Boolean
    ''' <summary>
    ''' Set only while an objective handler runs. CMB_MinOrMax_SelectedIndexChanged checks it and
    ''' skips its own SetOptControlStatus call, because the objective handler makes that call at its
    ''' end.
    ''' </summary>
    Private StatusUpdateQueued As Boolean
    ''' <summary>
    ''' Holds a VB-style Boolean as an Integer: 0 means highlighting is off and -1 means it is on.
    ''' Not flips between the two values.
    ''' </summary>
    Private HighlightOn As Integer
    ''' <summary>
    ''' The objective's display name ("Cost", "Flow Volume", "Pipe Weight" and so on), set by
    ''' whichever objective handler ran last.
    ''' </summary>
    Private costString As String

    Friend WithEvents FRM_EnergyCost As System.Windows.Forms.GroupBox
    Public WithEvents OPT_EnergyCostSource_ThisInformation As System.Windows.Forms.RadioButton
    Public WithEvents OPT_EnergyCostSource_CostDatabases As System.Windows.Forms.RadioButton
    Public WithEvents CMB_EnergyMonetaryUnit As CodeBase.AFTUnitComboBox
    Public WithEvents CMB_EnergyCostPerUnits As CodeBase.AFTUnitComboBox
    Public WithEvents TXT_EnergyCost As System.Windows.Forms.TextBox
    Public WithEvents LBL_EnergyExplanation As System.Windows.Forms.Label
    Public WithEvents CMB_MaxInitialCostUnits As CodeBase.AFTUnitComboBox
    Public WithEvents TXT_MaxInitialCost As System.Windows.Forms.TextBox
    Public WithEvents CMB_RatePerPeriod As CodeBase.AFTUnitComboBox
    Public WithEvents TXT_InflationRate As System.Windows.Forms.TextBox
    Public WithEvents TXT_InterestRate As System.Windows.Forms.TextBox
    Public WithEvents CMB_SystemLifeUnits As CodeBase.AFTUnitComboBox
    Public WithEvents TXT_Life As System.Windows.Forms.TextBox
    Public WithEvents LBL_MaxInitialCost As System.Windows.Forms.Label
    Public WithEvents FRM_Objective As System.Windows.Forms.GroupBox
    Public WithEvents OPT_Obj_Monetary As System.Windows.Forms.RadioButton
    Public WithEvents CMB_MinOrMax As CodeBase.AFTComboBox
    Public WithEvents OPT_Obj_PipeAndFluidWeight As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Obj_PipeWeight As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Obj_SurfaceArea As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Obj_FlowVolume As System.Windows.Forms.RadioButton
    Friend WithEvents FRM_CostSettings As System.Windows.Forms.GroupBox
    Public WithEvents CHK_AlwaysWarn As System.Windows.Forms.CheckBox
    Friend WithEvents LSB_CostProfiles As System.Windows.Forms.ListBox
    Public WithEvents GRD_CostTypes As CodeBase.RENVEVIAGrid
    Friend WithEvents OPT_NoSizing As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_CostReport As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_Size As System.Windows.Forms.RadioButton
    Friend WithEvents FRM_InitialCostLimit As CodeBase.AFTCheckedGroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label


#Region "Energy and System Life Settings"

    ''' <summary>
    ''' Copies CostSettings into the system-life, interest, inflation, initial-cost-limit and
    ''' energy-cost controls. The EnergyOnly argument is not read in this body, so every section is
    ''' always loaded.
    ''' </summary>
    Private Sub LoadSysLifeAndEnergyData(ByRef EnergyOnly As Boolean)

        ' In EXE_Mode a failing line is skipped and loading continues with the next one. A bad
        ' value therefore leaves that one control untouched instead of aborting the whole load.
        If EXE_Mode Then On Error Resume Next
        ' Receives the return value of each Change_ComboBox_ListIndex call. Nothing in this method
        ' reads it afterwards.
        Dim unitschanged As Boolean

        With CostSettings

            '========= System Life ==========
            If UnitsExist(.SystemLifeUnits) Then
                ' The life value is only shown when its units are recognised. Otherwise the box is
                ' blanked instead of showing a number in unknown units.
                TXT_Life.Text = ConvertToString(.SystemLife)
                CMB_SystemLifeUnits.AFTListSetSelectedItem(.SystemLifeUnits, True)
            Else
                TXT_Life.Text = ""
            End If

            'Interest Rate
            TXT_InterestRate.Text = ToSTR(.InterestRate)
            'Inflation
            TXT_InflationRate.Text = ToSTR(.InflationRate)

            'Rate Per Period
            unitschanged = Change_ComboBox_ListIndex(CMB_RatePerPeriod, .RatePerPeriod)

            '====== Initial Cost Limit ==========

            TXT_MaxInitialCost.Text = ""
            ' A positive MaxInitialCost means a limit is active. Zero or a negative value is shown
            ' as an unchecked, disabled limit with an empty text box. The positive branch does not
            ' set the Enabled state of the three controls.
            If .MaxInitialCost > 0 Then
                FRM_InitialCostLimit.AFTChecked = True
                TXT_MaxInitialCost.Text = ToSTR(.MaxInitialCost)
            Else
                FRM_InitialCostLimit.AFTChecked = False
                LBL_MaxInitialCost.Enabled = False
                CMB_MaxInitialCostUnits.Enabled = False
                TXT_MaxInitialCost.Enabled = False
            End If

            '========= Energy Cost ==============

            Call ClearOptions(FRM_EnergyCost)
            ' If EnergyCostSource matches neither case, no source button is checked here and
            ' LBL_EnergyExplanation keeps whatever text it had before.
            Select Case .EnergyCostSource
                Case optEnergyCostFrom.CostLibraries
                    OPT_EnergyCostSource_CostDatabases.Checked = True
                    LBL_EnergyExplanation.Text = _
                        "Set costs in 'Energy Cost Libraries' for different types and enable them in using the Library Manager."
                Case optEnergyCostFrom.ThisInformation
                    OPT_EnergyCostSource_ThisInformation.Checked = True
                    LBL_EnergyExplanation.Text = _
                        "Only the fixed energy cost set here will be used.  All settings in the Energy Cost sub-folder in the Library Manager will be ignored."
            End Select

            ' Zero or negative energy cost is shown as a blank box rather than "0".
            If .EnergyCostValue > 0 Then
                TXT_EnergyCost.Text = ToSTR(.EnergyCostValue)
            Else
                TXT_EnergyCost.Text = ""
            End If
            unitschanged = Change_ComboBox_ListIndex(CMB_EnergyMonetaryUnit, .EnergyCostUnits)
            unitschanged = Change_ComboBox_ListIndex(CMB_EnergyCostPerUnits, .EnergyCostPerUnits)

        End With

    End Sub

#End Region

#Region "DDC and Grid Drawing "

    ''' <summary>
    ''' Turns off the dependent-design-case checkbox if any pipe is marked optional or any junction
    ''' is marked as a dependent design case. Pipes are scanned first, and the junction scan only
    ''' runs when no optional pipe was found.
    ''' </summary>
    Private Sub CheckToDisableDDCCheckbox()
        'Disable the checkbox if any pipe is flagged as optional or any junction as a dependent design case.

        Dim OptionalFound As Boolean

        '-----------------

        OptionalFound = False

        With Me
            ' Both scans start at index 1 and run up to MaxPipeIndex or MaxJctIndex. Each stops at
            ' the first match, because one hit is enough to disable the box.
            For i As Integer = 1 To MaxPipeIndex
                If PipeObj(i).OptimizeFlag = optlevelEnum.optlevelOptional Then
                    OptionalFound = True
                    Exit For
                End If
            Next

            If Not OptionalFound Then
                For i As Integer = 1 To MaxJctIndex
                    If JctObj(i).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase Then
                        OptionalFound = True
                        Exit For
                    End If
                Next
            End If

            .CHK_EnableDDC.Enabled = Not OptionalFound
        End With

    End Sub


    ''' <summary>
    ''' Rebuilds GRD_CostTypes as a 7-row by 4-column table. Row 0 holds the headers, rows 1 and 4
    ''' are merged section titles ("Initial Costs" and "Recurring Costs"), and rows 2, 3, 5 and 6
    ''' are the four cost types. Columns 1 to 3 hold one radio button per cost type: include in the
    ''' objective, report only, or ignore.
    ''' </summary>
    Private Sub SetupCostGrid()

        If EXE_Mode Then On Error Resume Next

        Dim rng As C1.Win.C1FlexGrid.CellRange

        With GRD_CostTypes
            ' The grid stays hidden while it is cleared and restyled, and is shown again at the
            ' very end.
            .Visible = False
            .Clear()

            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
            .MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeFree
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .GridLinesFixed = C1.Win.C1FlexGrid.Classic.GridStyleSettings.flexGridNone

            ' No fixed rows or columns are used; the header look comes from explicit colours and
            ' borders set further down.
            .Rows = 7
            .FixedRows = 0
            .Cols = 4
            .FixedCols = 0

            .InitAFTGrid(Me.Name, True)

            .RowHeight(0) = 51

            ' The two section-title rows (1 and 4) are 21 high and the four cost rows are 40,
            ' beneath a 51-high header row.
            For i As Integer = 1 To 6
                If i = 1 Or i = 4 Then
                    .RowHeight(i) = 21
                Else
                    .RowHeight(i) = 40
                End If

            Next

            'Column Headers
            .ColWidth(0) = 99
            .ColWidth(1) = 60
            .ColWidth(2) = 55
            .ColWidth(3) = 50


            'cost types
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, 0) = "Cost Type"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, 1) = "Include in Sizing Objective"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, 2) = "Cost Report Only"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 0, 3) = "Ignore Cost"


            ' Merging a whole row and setting Data on the range spanning columns 0 to 3 makes the
            ' section title span the full grid width.
            .MergeRow(1) = True
            rng = .GetCellRange(1, 0, 1, .Cols - 1)
            rng.Data = "Initial Costs"
            SetGridCellBold(GRD_CostTypes, True, 1, 0)

            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, 0) = "Material"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 3, 0) = "Installation"

            .MergeRow(4) = True
            rng = .GetCellRange(4, 0, 4, .Cols - 1)
            rng.Data = "Recurring Costs"
            SetGridCellBold(GRD_CostTypes, True, 4, 0)

            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 5, 0) = "Energy"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 6, 0) = "Maintenance"

            ' Row 4 is skipped because it is a title row with no radio buttons. This leaves 4 cost
            ' rows × 3 columns = 12 radio cells, all starting unchecked. VerifyGridSelection later
            ' guarantees that each row has one checked cell.
            For i As Integer = 2 To .Rows - 1
                If i = 4 Then Continue For
                SetGridCellAlignment(GRD_CostTypes, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, i, 0)

                For j As Integer = 1 To .Cols - 1
                    SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked, i, j)
                Next
            Next

            For k As Integer = 0 To .Cols - 1
                SetGridCellAlignment(GRD_CostTypes, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, 0, k)
            Next

            SetGridCellAlignment(GRD_CostTypes, C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, 1, 0)
            SetGridCellAlignment(GRD_CostTypes, C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter, 4, 0)

            SetGridCellColor(GRD_CostTypes, System.Drawing.Color.LightGray, 0, 0)

            ' Header cells of columns 1 to 3 are tinted from the user's sizing colours, so each
            ' column's header matches the pale body colour set in the loop below.
            SetGridFixedBackColor(GRD_CostTypes, ControlPaint.Light(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorSized)), 0, 1)
            SetGridFixedBackColor(GRD_CostTypes, ControlPaint.LightLight(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorSized)), 0, 2)
            SetGridFixedBackColor(GRD_CostTypes, ControlPaint.Light(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotSized)), 0, 3)


            For i As Integer = 0 To .Rows - 1
                SetGridCellColor(GRD_CostTypes, ControlPaint.LightLight(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorSized)), i, 1)
                SetGridCellColor(GRD_CostTypes, ControlPaint.LightLight(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCostOnly)), i, 2)
                SetGridCellColor(GRD_CostTypes, ControlPaint.LightLight(SizingPrefs.SizingColors(sizingColorsEnum.sizingColorNotSized)), i, 3)
            Next


            ' Column 0 of the cost rows and the two title rows are set to grey after the column
            ' tints. This overwrites the tint in those cells, so the order of these calls matters.
            SetGridCellColor(GRD_CostTypes, Color.LightGray, 2, 0, 6, 0)

            SetGridCellColor(GRD_CostTypes, Color.LightGray, 1, 0, 1, .Cols - 1)
            SetGridCellColor(GRD_CostTypes, Color.LightGray, 4, 0, 4, .Cols - 1)

            'Control Borders
            For i As Integer = 0 To .Rows - 1
                ' Rows 1 and 4 are merged across all columns, so no divider is drawn after their
                ' first column.
                If i = 1 Or i = 4 Then Continue For

                .DrawRightBorder(i, 0, 1)
            Next

            For i As Integer = 0 To .Rows - 2
                ' The bottom border of row 3 is skipped because DrawTopBorder on row 4 below draws
                ' that same line.
                If i = 3 Then Continue For
                .DrawBottomBorder(i, 0, 1)
            Next

            For i As Integer = 0 To .Cols - 2
                .DrawRightBorder(0, i, 1)
            Next
            .DrawTopBorder(4, 0, 1)

            .DrawBottomBorder(0, 0, 0, .Cols - 1, 1)

            .Visible = True

        End With

    End Sub

#End Region

#Region "Highlighting"
    ''' <summary>
    ''' Runs the F2 handler twice so that HighlightOn ends where it started while the colours are
    ''' recomputed. For example, with HighlightOn = -1 the first call sets it to 0 and resets all
    ''' fields to Window, then the second sets it back to -1 and recolours them from the current
    ''' settings. Does nothing while loading.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If Not LoadFlag Then
            Call SizingObjectiveUC_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
            Call SizingObjectiveUC_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
        End If

    End Sub

    ''' <summary>
    ''' Handles highlighting. F2 (key code 113) flips HighlightOn and recolours the cost fields that
    ''' matter to the current objective. Ctrl+K returns early before any key is handled.
    ''' </summary>
    Private Sub SizingObjectiveUC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        'Control Highlight Handler

        Dim Code As Integer
        Dim ControlKeyState As Boolean
        Dim k As Integer

        Dim c As Color
        Dim cAlt As Color

        '-------------------------------------

        Code = e.KeyCode
        ControlKeyState = e.Control

        If ControlKeyState And (Code = AFTtoAsc("K") Or Code = AFTtoAsc("k")) Then
            Exit Sub
        End If

        Select Case Code
            Case 113 'F2
                ' Not on an Integer flips 0 to -1 and -1 to 0. If the result disagrees with
                ' ParameterData.Highlight, FORMMDI.MNU_OptionsHighlight is called.
                HighlightOn = Not (HighlightOn)
                If HighlightOn <> ParameterData.Highlight Then Call FORMMDI.MNU_OptionsHighlight(True)

                If HighlightOn = -1 Then
                    c = GetHighlightColor()
                    cAlt = c

                    With Optimization_Mod.OptimizationData
                        ' Fields are only tinted when OptimizeLevel is above zero. Otherwise
                        ' turning highlighting on leaves their colours as they were.
                        If .OptimizeLevel > 0 Then
                            TXT_Life.BackColor = SystemColors.Window
                            ' System life is highlighted when operation or maintenance costs take
                            ' part in any way, whether as an objective cost type or as info-only.
                            ' Both are recurring costs that depend on the life span.
                            For k = 1 To .NumObjectiveCostTypes
                                If .ObjectiveCostType(k) = optobjCostTypeEnum.optobjCostTypeOperation Or .ObjectiveCostType(k) = optobjCostTypeEnum.optobjCostTypeMaintenance Then
                                    TXT_Life.BackColor = c
                                End If
                            Next
                            If .InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeOperation) Or .InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeMaintenance) Then
                                TXT_Life.BackColor = c
                            End If

                            TXT_EnergyCost.BackColor = SystemColors.Window
                            ' Energy cost is highlighted only if operation cost is used and the
                            ' energy cost is typed in here (ThisInformation). With library-sourced
                            ' energy costs this box is not the value in use.
                            For k = 1 To .NumObjectiveCostTypes
                                If .ObjectiveCostType(k) = optobjCostTypeEnum.optobjCostTypeOperation Then
                                    If Optimization_Mod.CostSettings.EnergyCostSource = optEnergyCostFrom.ThisInformation Then TXT_EnergyCost.BackColor = c
                                End If
                            Next
                            If .InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeOperation) Then
                                If Optimization_Mod.CostSettings.EnergyCostSource = optEnergyCostFrom.ThisInformation Then TXT_EnergyCost.BackColor = c
                            End If

                            TXT_MaxInitialCost.BackColor = SystemColors.Window
                            ' The initial-cost box is highlighted only when the limit group is
                            ' both checked and enabled.
                            If FRM_InitialCostLimit.AFTChecked And FRM_InitialCostLimit.Enabled Then
                                TXT_MaxInitialCost.BackColor = c
                            Else
                                TXT_MaxInitialCost.BackColor = SystemColors.Window
                            End If

                        End If
                    End With
                Else
                    ' Turning highlighting off resets all three boxes to Window, whatever the
                    ' optimisation level.
                    c = SystemColors.Window
                    cAlt = SystemColors.Control

                    TXT_Life.BackColor = c
                    TXT_EnergyCost.BackColor = c
                    TXT_MaxInitialCost.BackColor = c
                End If

            ' F1 (key code 112) only sets Code to zero; it has no visible effect in this handler.
            Case 112 'F1

                Code = 0

        End Select

    End Sub

#End Region

#Region "Form Control"


    ''' <summary>
    ''' Ensures that each of the four cost rows has a checked radio button. When OPT_Size is
    ''' checked, columns 1 to 3 count, and the default is column 1 (include in objective). Otherwise
    ''' only columns 2 and 3 count, and the default is column 2 (report only). For example, when not
    ''' sizing and Material has only column 1 checked, the scan of columns 2 to 3 finds nothing, so
    ''' column 2 is checked.
    ''' </summary>
    Private Sub VerifyGridSelection()
        With GRD_CostTypes
            Dim selected As Boolean
            Dim radiobuttonstate As C1.Win.C1FlexGrid.Classic.CellCheckedSettings
            '-------

            'Material
            selected = False
            For j As Integer = If(OPT_Size.Checked, 1, 2) To 3
                radiobuttonstate = GetGridRadioButtonState(GRD_CostTypes, 2, j)
                If radiobuttonstate = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then selected = True
            Next
            If Not selected Then
                If OPT_Size.Checked Then
                    SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 2, 1)
                Else
                    Call SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 2, 2)
                End If
            End If

            'Installation
            selected = False
            For j As Integer = If(OPT_Size.Checked, 1, 2) To 3
                radiobuttonstate = GetGridRadioButtonState(GRD_CostTypes, 3, j)
                If radiobuttonstate = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then selected = True
            Next
            If Not selected Then
                If OPT_Size.Checked Then
                    SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 3, 1)
                Else
                    Call SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 3, 2)
                End If
            End If

            'Energy
            selected = False
            For j As Integer = If(OPT_Size.Checked, 1, 2) To 3
                radiobuttonstate = GetGridRadioButtonState(GRD_CostTypes, 5, j)
                If radiobuttonstate = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then selected = True
            Next
            If Not selected Then
                If OPT_Size.Checked Then
                    SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 5, 1)
                Else
                    Call SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 5, 2)
                End If
            End If


            'Maintenance
            selected = False
            For j As Integer = If(OPT_Size.Checked, 1, 2) To 3
                radiobuttonstate = GetGridRadioButtonState(GRD_CostTypes, 6, j)
                If radiobuttonstate = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then selected = True
            Next
            If Not selected Then
                If OPT_Size.Checked Then
                    SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 6, 1)
                Else
                    Call SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 6, 2)
                End If
            End If

            .Refresh()
        End With

        ' Passes True to GridSelectionChanged after the grid is repaired, so the rest of the panel
        ' sees the corrected choices.
        Call GridSelectionChanged(True)

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on the button being unchecked, so only the newly checked button
    ''' does any work. Unlike the engineering objectives, this one shows the cost settings, reloads
    ''' cost data, sets the monetary category and repairs the grid.
    ''' </summary>
    Private Sub OPT_Obj_Monetary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not OPT_Obj_Monetary.Checked Then Exit Sub
        If LoadFlag Then Exit Sub

        StatusUpdateQueued = True

        costString = "Cost"
        Label2.Text = "Calculate Cost, Do Not Size"


        OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn
        OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly
        OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing


        FORMSizingPanel.SetModelSaveFlag()

        FRM_CostSettings.Visible = True
        FRM_CostSettings.Enabled = True
        ' In sizing mode the cost-profile list is reset to its first entry.
        If OPT_Size.Checked Then LSB_CostProfiles.SelectedIndex = 0

        Call LoadSysLifeAndEnergyData(False)

        ' The category is set before UpdateObjectiveCostTypes and XferOptCostInfo run, so they
        ' work from the monetary objective.
        OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary

        UpdateObjectiveCostTypes()

        XferOptCostInfo()
        VerifyUnitConsistency()

        ' The grid is repaired before OptLevelChanged and the status refresh, so those see a
        ' complete selection.
        VerifyGridSelection()

        FORMSizingPanel.OptLevelChanged()

        Call UpdateMaxMinCostText()

        FORMSizingPanel.ObjectiveTypeChanged(optobjCategoryEnum.optobjCatMonetary)

        FORMSizingPanel.FillDescriptionText(SizingConfigPanel_Form.sizingpanelButtonsEnum.sizingpanelObjective, "")

        SetOptControlStatus()

        StatusUpdateQueued = False

        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Engineering objective handlers (flow volume, surface area, pipe weight, pipe-and-fluid
    ''' weight) share one pattern. They clear CHK_AlwaysWarn, hide the cost settings, set
    ''' costString, the label and the three images, push the change, report the engineering category
    ''' to FORMSizingPanel, then refresh status.
    ''' </summary>
    Private Sub OPT_Obj_FlowVolume_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not OPT_Obj_FlowVolume.Checked Then Exit Sub
        If LoadFlag Then Exit Sub

        StatusUpdateQueued = True

        ' The cost warning is cleared together with hiding the cost settings that contain it.
        CHK_AlwaysWarn.Checked = False
        FRM_CostSettings.Visible = False
        costString = "Flow Volume"
        Label2.Text = "Calculate Volume, Do Not Size"

        OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_Volume
        OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_Volume
        OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_Volume


        FORMSizingPanel.SetModelSaveFlag()

        UpdateObjectiveCostTypes()
        XferOptCostInfo()
        VerifyUnitConsistency()

        FORMSizingPanel.OptLevelChanged()

        Call UpdateMaxMinCostText()

        ToggleHighlightTwice()

        FORMSizingPanel.ObjectiveTypeChanged(optobjCategoryEnum.optobjCatEngineering)
        FORMSizingPanel.FillDescriptionText(SizingConfigPanel_Form.sizingpanelButtonsEnum.sizingpanelObjective, "")
        SetOptControlStatus()

        StatusUpdateQueued = False
    End Sub

    ''' <summary>
    ''' Same sequence as the flow-volume handler, with surface-area text and images.
    ''' </summary>
    Private Sub OPT_Obj_SurfaceArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not OPT_Obj_SurfaceArea.Checked Then Exit Sub
        If LoadFlag Then Exit Sub

        StatusUpdateQueued = True

        CHK_AlwaysWarn.Checked = False
        FRM_CostSettings.Visible = False
        costString = "Pipe Inner Surface Area"
        Label2.Text = "Calculate Area, Do Not Size"


        OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_SArea
        OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_SArea
        OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_SArea


        FORMSizingPanel.SetModelSaveFlag()

        UpdateObjectiveCostTypes()
        XferOptCostInfo()
        VerifyUnitConsistency()

        FORMSizingPanel.OptLevelChanged()

        Call UpdateMaxMinCostText()

        ToggleHighlightTwice()

        FORMSizingPanel.ObjectiveTypeChanged(optobjCategoryEnum.optobjCatEngineering)
        FORMSizingPanel.FillDescriptionText(SizingConfigPanel_Form.sizingpanelButtonsEnum.sizingpanelObjective, "")
        SetOptControlStatus()

        StatusUpdateQueued = False

    End Sub

    ''' <summary>
    ''' Same sequence as the flow-volume handler, with pipe-weight text and images.
    ''' </summary>
    Private Sub OPT_Obj_PipeWeight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not OPT_Obj_PipeWeight.Checked Then Exit Sub
        If LoadFlag Then Exit Sub

        StatusUpdateQueued = True

        CHK_AlwaysWarn.Checked = False
        FRM_CostSettings.Visible = False
        costString = "Pipe Weight"
        Label2.Text = "Calculate Weight, Do Not Size"

        OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_PipeWeight
        OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_PipeWeight
        OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_PipeWeight


        FORMSizingPanel.SetModelSaveFlag()

        UpdateObjectiveCostTypes()
        XferOptCostInfo()
        VerifyUnitConsistency()

        FORMSizingPanel.OptLevelChanged()

        Call UpdateMaxMinCostText()

        ToggleHighlightTwice()

        FORMSizingPanel.ObjectiveTypeChanged(optobjCategoryEnum.optobjCatEngineering)
        FORMSizingPanel.FillDescriptionText(SizingConfigPanel_Form.sizingpanelButtonsEnum.sizingpanelObjective, "")
        SetOptControlStatus()

        StatusUpdateQueued = False

    End Sub

    ''' <summary>
    ''' Same sequence as the other engineering handlers, with pipe-and-fluid-weight text and images.
    ''' Here VerifyUnitConsistency runs before XferOptCostInfo.
    ''' </summary>
    Private Sub OPT_Obj_PipeAndFluidWeight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not OPT_Obj_PipeAndFluidWeight.Checked Then Exit Sub
        If LoadFlag Then Exit Sub

        StatusUpdateQueued = True

        CHK_AlwaysWarn.Checked = False
        FRM_CostSettings.Visible = False
        costString = "Pipe and Fluid Weight"
        Label2.Text = "Calculate Weight, Do Not Size"

        OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_PipeFluidWeight
        OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_PipeFluidWeight
        OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_PipeFluidWeight

        FORMSizingPanel.SetModelSaveFlag()

        UpdateObjectiveCostTypes()
        VerifyUnitConsistency()
        XferOptCostInfo()

        FORMSizingPanel.OptLevelChanged()

        Call UpdateMaxMinCostText()

        ToggleHighlightTwice()

        FORMSizingPanel.ObjectiveTypeChanged(optobjCategoryEnum.optobjCatEngineering)
        FORMSizingPanel.FillDescriptionText(SizingConfigPanel_Form.sizingpanelButtonsEnum.sizingpanelObjective, "")
        SetOptControlStatus()

        StatusUpdateQueued = False

    End Sub

    ''' <summary>
    ''' Stores the combo's SelectedIndex directly as MinMaxFlag, so the list order must match the
    ''' maxmin_type values. Skips SetOptControlStatus while an objective handler has
    ''' StatusUpdateQueued set, because that handler calls it itself.
    ''' </summary>
    Private Sub CMB_MinOrMax_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If LoadFlag Then Exit Sub
        FORMSizingPanel.SetModelSaveFlag()
        OptimizationData.MinMaxFlag = CMB_MinOrMax.SelectedIndex

        Call UpdateMaxMinCostText()
        If Not StatusUpdateQueued Then SetOptControlStatus()

        ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Relabels the cost frame for the minimise or maximise direction and shows or hides the
    ''' maximisation warning. For maximise, FRM_Objective grows from 160 to 200 and FRM_CostSettings
    ''' moves from 302 to 342. That is the same 40 in both, so the gap between the two frames is
    ''' kept while room is made for the warning. Any other MinMaxFlag value changes nothing.
    ''' </summary>
    Private Sub UpdateMaxMinCostText()
        With FRM_CostSettings
            Select Case OptimizationData.MinMaxFlag
                Case maxmin_type.min 'Min
                    .Text = "Options to Minimize Monetary Cost"
                    Me.LBL_MaxWarning.Visible = False
                    Me.FRM_Objective.Height = 160
                    Me.FRM_CostSettings.Top = 302
                Case maxmin_type.max
                    .Text = "Options to Maximize Monetary Cost"
                    Me.LBL_MaxWarning.Text = "Note: Please ensure that maximization of " & GetSizingCostString(False).ToLower & " is the used objective of the sizing problem."
                    Me.LBL_MaxWarning.Visible = True
                    Me.FRM_Objective.Height = 200
                    Me.FRM_CostSettings.Top = 342
            End Select
        End With
    End Sub


#End Region


End Class
