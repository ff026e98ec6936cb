' Keeps the objective and cost settings of the sizing control in step with its option buttons,
' cost-type grid, text boxes and combo boxes. Most edit handlers return at once while LoadFlag is
' set; otherwise they mark the model as needing a save and copy control values into
' OptimizationData or CostSettings through UpdateObjectiveCostTypes, UpdateEnergyCostData or
' UpdateSizingPeriodData. Most then call ToggleHighlightTwice, and SetOptControlStatus unless a
' status update is already queued. UpdateObjectiveCostTypes takes a snapshot of the objective
' before and after its rebuild, so VerifyUnitConsistency can compare the two and reset the cost
' report units when the objective changed. SaveObjectiveGridState and RestorePreviousGridState
' record, and later reapply, which grid column is checked for each of the four cost rows.
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class SizingObjective_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Receives the cancel result from ClearOutputWindows in AskForClearOutput_DEAD, which reloads
    ''' the optimization data when it is set.
    ''' </summary>
    Private UserCancel As Boolean

    ''' <summary>
    ''' Snapshots of the objective category and first objective cost type, taken before (old) and
    ''' after (new) UpdateObjectiveCostTypes rebuilds them. VerifyUnitConsistency compares the
    ''' pairs. A type is only overwritten when at least one objective cost type exists, so with zero
    ''' types it keeps its earlier value.
    ''' </summary>
    Private oldCat As Optimization_Mod.optobjCategoryEnum
    Private oldCostType As GlobalDeclarations.optobjCostTypeEnum
    Private newCat As Optimization_Mod.optobjCategoryEnum
    Private newCostType As GlobalDeclarations.optobjCostTypeEnum
    ''' <summary>
    ''' Sizing level in effect before the current change; RestorePreviousGridState reads it to
    ''' decide whether the saved grid layout should be reapplied.
    ''' </summary>
    Private previousSizingLevel As GlobalDeclarations.optlevelEnum
    ''' <summary>
    ''' Maps each of the four cost rows (material, installation, energy, maintenance) to the grid
    ''' column that was checked in it. Filled with Add, so a row with more than one checked column
    ''' would raise a duplicate-key exception. RestorePreviousGridState needs all four keys present.
    ''' </summary>
    Private previousGridConfig As Dictionary(Of costSelectionMtxCostCatEnum, costGridColEnum)
    ''' <summary>
    ''' While set, SaveObjectiveGridState leaves the saved layout untouched, so the layout from
    ''' before the level change survives until it is restored.
    ''' </summary>
    Private SizingLevelChanging As Boolean


    ''' <summary>
    ''' Rebuilds the objective category, the objective cost type list and the info-only list from
    ''' scratch, using the current option buttons and grid. Reset comes first, so earlier selections
    ''' never carry over.
    ''' </summary>
    Private Sub UpdateObjectiveCostTypes()

        Dim TypeIndex As Integer

        ' Skipped during loading, so filling the controls does not overwrite the data being
        ' loaded.
        If LoadFlag Then Exit Sub

        'Save initial state
        SetOldCostCategoryAndType()

        ' Zeroes every slot in use, 1 to NumObjectiveCostTypes, before the count is reset; stale
        ' types beyond the new count would otherwise stay in the array.
        With OptimizationData

            'Clear existing cost types
            'first turn off existing cost types
            For TypeIndex = 1 To .NumObjectiveCostTypes
                .ObjectiveCostType(TypeIndex) = 0
            Next TypeIndex

            .NumObjectiveCostTypes = 0

            .InfoOnlyCostTypes.Clear()

            'set cost category and cost types, based on option buttons
            If OPT_Obj_PipeWeight.Checked = True Then
                If OPT_Size.Checked Then
                    .ObjectiveCategory = Optimization_Mod.optobjCategoryEnum.optobjCatEngineering
                    .NumObjectiveCostTypes = 1
                    .ObjectiveCostType(.NumObjectiveCostTypes) = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeWeight
                ElseIf OPT_CostReport.Checked Then
                    'This area is only for cost report, just for FE Gas Pipeline
                    .ObjectiveCategory = Optimization_Mod.optobjCategoryEnum.optobjCatEngineering
                    .NumObjectiveCostTypes = 1
                    .ObjectiveCostType(.NumObjectiveCostTypes) = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeWeight
                    .InfoOnlyCostTypes.Add(optobjCostTypeEnum.optobjCostTypePipeWeight)
                End If
            ElseIf OPT_Obj_PipeAndFluidWeight.Checked = True Then
                If OPT_Size.Checked Then
                    .ObjectiveCategory = Optimization_Mod.optobjCategoryEnum.optobjCatEngineering
                    .NumObjectiveCostTypes = 1
                    .ObjectiveCostType(.NumObjectiveCostTypes) = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                ElseIf OPT_CostReport.Checked Then
                    'This area is only for cost report, just for FE Gas Pipeline
                    .ObjectiveCategory = Optimization_Mod.optobjCategoryEnum.optobjCatEngineering
                    .NumObjectiveCostTypes = 1
                    .ObjectiveCostType(.NumObjectiveCostTypes) = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                    .InfoOnlyCostTypes.Add(optobjCostTypeEnum.optobjCostTypePipeFluidWeight)
                End If
            ElseIf OPT_Obj_SurfaceArea.Checked = True Then
                If OPT_Size.Checked Then
                    .ObjectiveCategory = Optimization_Mod.optobjCategoryEnum.optobjCatEngineering
                    .NumObjectiveCostTypes = 1
                    .ObjectiveCostType(.NumObjectiveCostTypes) = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInnerSurface
                ElseIf OPT_CostReport.Checked Then
                    'This area is only for cost report, just for FE Gas Pipeline
                    .ObjectiveCategory = Optimization_Mod.optobjCategoryEnum.optobjCatEngineering
                    .NumObjectiveCostTypes = 1
                    .ObjectiveCostType(.NumObjectiveCostTypes) = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInnerSurface
                    .InfoOnlyCostTypes.Add(optobjCostTypeEnum.optobjCostTypeInnerSurface)
                End If
            ElseIf OPT_Obj_FlowVolume.Checked = True Then
                If OPT_Size.Checked Then
                    .ObjectiveCategory = Optimization_Mod.optobjCategoryEnum.optobjCatEngineering
                    .NumObjectiveCostTypes = 1
                    .ObjectiveCostType(.NumObjectiveCostTypes) = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeFlowVolume
                ElseIf OPT_CostReport.Checked Then
                    'This area is only for cost report, just for FE Gas Pipeline
                    .ObjectiveCategory = Optimization_Mod.optobjCategoryEnum.optobjCatEngineering
                    .NumObjectiveCostTypes = 1
                    .ObjectiveCostType(.NumObjectiveCostTypes) = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeFlowVolume
                    .InfoOnlyCostTypes.Add(optobjCostTypeEnum.optobjCostTypeFlowVolume)
                End If
            ElseIf OPT_Obj_Monetary.Checked = True Then
                .ObjectiveCategory = Optimization_Mod.optobjCategoryEnum.optobjCatMonetary
                If GetGridRadioButtonState(GRD_CostTypes, 2, 1) = CellCheckedSettings.flexChecked Then
                    ' The count was reset to 0 above, so these increments fill slots 1, 2, … in
                    ' the fixed row order material, installation, operation, maintenance.
                    .NumObjectiveCostTypes += 1
                    .ObjectiveCostType(.NumObjectiveCostTypes) = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaterial
                ElseIf GetGridRadioButtonState(GRD_CostTypes, 2, 2) = CellCheckedSettings.flexChecked Then
                    .InfoOnlyCostTypes.Add(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaterial)
                End If
                If GetGridRadioButtonState(GRD_CostTypes, 3, 1) = CellCheckedSettings.flexChecked Then
                    .NumObjectiveCostTypes += 1
                    .ObjectiveCostType(.NumObjectiveCostTypes) = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInstallation
                ElseIf GetGridRadioButtonState(GRD_CostTypes, 3, 2) = CellCheckedSettings.flexChecked Then
                    .InfoOnlyCostTypes.Add(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInstallation)
                End If
                If GetGridRadioButtonState(GRD_CostTypes, 5, 1) = CellCheckedSettings.flexChecked Then
                    .NumObjectiveCostTypes += 1
                    .ObjectiveCostType(.NumObjectiveCostTypes) = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeOperation
                ElseIf GetGridRadioButtonState(GRD_CostTypes, 5, 2) = CellCheckedSettings.flexChecked Then
                    .InfoOnlyCostTypes.Add(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeOperation)
                End If
                If GetGridRadioButtonState(GRD_CostTypes, 6, 1) = CellCheckedSettings.flexChecked Then
                    .NumObjectiveCostTypes += 1
                    .ObjectiveCostType(.NumObjectiveCostTypes) = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaintenance
                ElseIf GetGridRadioButtonState(GRD_CostTypes, 6, 2) = CellCheckedSettings.flexChecked Then
                    .InfoOnlyCostTypes.Add(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaintenance)
                End If
            End If

        End With

        'Save new cost category and cost type
        SetNewCostCategoryAndType()

        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If


    End Sub


    ''' <summary>
    ''' Writes the initial cost limit into CostSettings. "None" with -1.0 means no limit, and is the
    ''' same pair UpdateSizingPeriodData writes when the limit box is not checked.
    ''' </summary>
    Private Sub UpdateInitialCostLimit()

        If Not FRM_InitialCostLimit.RENVEVIAChecked Then
            CostSettings.MaxInitialCostUnits = "None"
            CostSettings.MaxInitialCost = -1.0
        Else
            CostSettings.MaxInitialCostUnits = CMB_MaxInitialCostUnits.SelectedItem.ToString
            CostSettings.MaxInitialCost = CSingle(TXT_MaxInitialCost.Text, False, False)
        End If


    End Sub

    ''' <summary>
    ''' Records the category and, when at least one exists, the first objective cost type, before
    ''' UpdateObjectiveCostTypes changes them.
    ''' </summary>
    Private Sub SetOldCostCategoryAndType()

        oldCat = OptimizationData.ObjectiveCategory

        If OptimizationData.NumObjectiveCostTypes > 0 Then
            oldCostType = OptimizationData.ObjectiveCostType(1)
        End If

    End Sub

    ''' <summary>
    ''' Records the category and first cost type after the rebuild; paired with
    ''' SetOldCostCategoryAndType.
    ''' </summary>
    Private Sub SetNewCostCategoryAndType()

        newCat = OptimizationData.ObjectiveCategory
        If OptimizationData.NumObjectiveCostTypes > 0 Then
            newCostType = OptimizationData.ObjectiveCostType(1)
        End If

    End Sub

    ''' <summary>
    ''' Resets the cost report and output cost units when the objective changed. It relies on both
    ''' snapshots being taken around UpdateObjectiveCostTypes.
    ''' </summary>
    Private Sub VerifyUnitConsistency()

        ' And binds tighter than Or, so units are reset in three cases: the category changed; the
        ' old category was engineering and its first cost type changed; or the new category is
        ' monetary. The last case always resets, even when nothing changed. VB evaluates every
        ' operand here without short-circuiting.
        If oldCat <> newCat Or oldCat = Optimization_Mod.optobjCategoryEnum.optobjCatEngineering And oldCostType <> newCostType Or newCat = Optimization_Mod.optobjCategoryEnum.optobjCatMonetary Then
            'Compressor models call DefaultCostReportUnits, FE gas pipeline models don't, but gets columns set up in column objective section (that has called again here).
            SetCostReportDefault(OutputData, -1, 0)
            SetOutputCostUnits(-1, 0)
        End If

        ' Runs whether or not the units were reset.
        ToggleHighlightTwice()

        If Not LoadFlag And Not StatusUpdateQueued Then SetOptControlStatus()


    End Sub

    ''' <summary>
    ''' Copies the energy cost source, value and units from the controls into CostSettings.
    ''' XferOptCostInfo is called only after all fields are written.
    ''' </summary>
    Private Sub UpdateEnergyCostData()

        With CostSettings

            ' Source is stored as 0 when the cost database option is checked and 1 for any other
            ' state of the buttons.
            If OPT_EnergyCostSource_CostDatabases.Checked = True Then
                .EnergyCostSource = 0
            Else
                .EnergyCostSource = 1
            End If

            .EnergyCostValue = CSng(ConvertToNumber(TXT_EnergyCost.Text))
            .EnergyCostUnits = CMB_EnergyMonetaryUnit.Text
            .EnergyCostPerUnits = CMB_EnergyCostPerUnits.Text

            XferOptCostInfo()

        End With

    End Sub

    ''' <summary>
    ''' Copies the system life, interest and inflation rates, rate period and initial cost limit
    ''' into CostSettings in one pass. Every handler that calls it therefore rewrites all of these
    ''' fields, not only the one that changed.
    ''' </summary>
    Private Sub UpdateSizingPeriodData()

        With CostSettings

            .SystemLife = CSng(ConvertToNumber(TXT_Life.Text))

            ' No selection (index -1) is stored as "None" rather than as the empty combo text.
            If CMB_SystemLifeUnits.SelectedIndex = -1 Then
                .SystemLifeUnits = "None"
            Else
                .SystemLifeUnits = CMB_SystemLifeUnits.Text
            End If

            .InterestRate = CSingle(TXT_InterestRate.Text, False, False)
            .InflationRate = CSingle(TXT_InflationRate.Text, False, False)
            .RatePerPeriod = CMB_RatePerPeriod.Text

            If FRM_InitialCostLimit.RENVEVIAChecked = True Then
                .MaxInitialCost = CSingle(TXT_MaxInitialCost.Text, False, False)
                ' A zero or negative limit is treated as no limit: entering 0 stores -1, the same
                ' value used when the limit box is unchecked.
                If .MaxInitialCost <= 0 Then
                    .MaxInitialCost = -1
                End If
                .MaxInitialCostUnits = CMB_MaxInitialCostUnits.Text
            Else
                .MaxInitialCost = -1
                .MaxInitialCostUnits = "None"
            End If

            XferOptCostInfo()

        End With

    End Sub

    ''' <summary>
    ''' Asks, through ClearOutputWindows, whether existing output may be cleared. Returns True to go
    ''' on; returns False when the user cancels.
    ''' </summary>
    Private Function AskForClearOutput_DEAD() As Boolean

        Dim isBatchReportOpen As Boolean = False
        Dim showInfo As Boolean = True
        Dim askToClear As Boolean = True
        Dim cancelUnload As Boolean = False

        ClearOutputWindows(isBatchReportOpen, showInfo, askToClear, UserCancel, cancelUnload)

        ' On cancel the control is reloaded from OptimizationData to drop the pending change.
        ' LoadFlag is held during the reload so the change events it fires exit early instead of
        ' writing back.
        If UserCancel Then
            LoadFlag = True
            Load_OptimizationData()
            LoadFlag = False

            AskForClearOutput_DEAD = False

        Else
            AskForClearOutput_DEAD = True

        End If

    End Function

    ''' <summary>
    ''' Marks the model changed and stores the new energy monetary unit.
    ''' </summary>
    Private Sub CMB_EnergyMonetaryUnit_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()

        UpdateEnergyCostData()

        ToggleHighlightTwice()

        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If

    End Sub


    ''' <summary>
    ''' Same as the monetary unit handler, but without ToggleHighlightTwice.
    ''' </summary>
    Private Sub CMB_EnergyCostPerUnits_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()

        UpdateEnergyCostData()

        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If

    End Sub

    ''' <summary>
    ''' On leaving the energy cost box, range-checks the text with CheckParameterMagnitude, which
    ''' reports failure through error_Renamed. Valid input is stored. Invalid input sends focus back
    ''' to the box and leaves CostSettings unchanged.
    ''' </summary>
    Private Sub TXT_EnergyCost_Leave(sender As System.Object, e As System.EventArgs)

        Dim error_Renamed As Boolean

        If LoadFlag Then Exit Sub

        CheckParameterMagnitude(TXT_EnergyCost, "Energy Cost", 0, MagnitudeValueTypeEnum.magnitudeGE, 0, MagnitudeValueTypeEnum.magnitudeGT, error_Renamed, False)

        If Not error_Renamed Then
            UpdateEnergyCostData()
        Else
            TXT_EnergyCost.Focus()
        End If

        ToggleHighlightTwice()

        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If

    End Sub

    ''' <summary>
    ''' Validates the interest rate on leaving the box. Bad input shows a message and sends focus
    ''' back without storing anything.
    ''' </summary>
    Private Sub TXT_InterestRate_Leave(sender As System.Object, e As System.EventArgs)

        If LoadFlag Then Exit Sub

        ' Both operands are evaluated (no short-circuit); an empty box fails the check either way.
        If IsNumeric(TXT_InterestRate.Text) And Not String.IsNullOrEmpty(TXT_InterestRate.Text) Then
            UpdateSizingPeriodData()
        Else
            ShowMessage("Invalid entry for Interest Rate.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
            TXT_InterestRate.Focus()
        End If

        ToggleHighlightTwice()

        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If

    End Sub

    ''' <summary>
    ''' Validates with Double.TryParse under the current culture instead of IsNumeric. An empty box
    ''' is rejected without parsing. Unlike most handlers here, it does not call
    ''' ToggleHighlightTwice.
    ''' </summary>
    Private Sub TXT_InflationRate_Leave(sender As System.Object, e As System.EventArgs)

        If LoadFlag Then Exit Sub

        Dim multVal As Double
        Dim convRC As Boolean

        If Not String.IsNullOrEmpty(TXT_InflationRate.Text) Then
            convRC = Double.TryParse(TXT_InflationRate.Text, multVal)
        Else
            convRC = False
        End If

        If convRC Then
            UpdateSizingPeriodData()
        Else
            ShowMessage("Invalid entry for Inflation Rate.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
            TXT_InflationRate.Focus()
        End If

        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If

    End Sub

    ''' <summary>
    ''' Marks the model changed and rewrites the sizing period data. A cleared selection is stored
    ''' as "None" by UpdateSizingPeriodData.
    ''' </summary>
    Private Sub CMB_SystemLifeUnits_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()

        UpdateSizingPeriodData()

        ToggleHighlightTwice()

        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If

    End Sub

    ''' <summary>
    ''' Marks the model changed and rewrites the sizing period data with the new rate period.
    ''' </summary>
    Private Sub CMB_RatePerPeriod_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()

        UpdateSizingPeriodData()

        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If

    End Sub

    ''' <summary>
    ''' Marks the model changed and rewrites the sizing period data; the units are stored only when
    ''' the limit box is checked.
    ''' </summary>
    Private Sub CMB_MaxInitialCostUnits_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)

        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()

        UpdateSizingPeriodData()

        ToggleHighlightTwice()

        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If

    End Sub

    ''' <summary>
    ''' Shows a fixed help text that describes each cost objective option.
    ''' </summary>
    Private Sub BTN_CostSettingsInfo_Click(sender As System.Object, e As System.EventArgs)

        Dim info As New System.Text.StringBuilder

        info.AppendLine("Initial Cost:")
        info.AppendLine("   Performs sizing calculations with the initial cost")
        info.AppendLine("   of the system as the objective. Both Material")
        info.AppendLine("   and Installation costs can be included.")
        info.AppendLine()
        info.AppendLine("Initial Cost, Show Energy (Info only):")
        info.AppendLine("   Performs sizing calculations with the initial cost")
        info.AppendLine("   of the system as the objective. The system energy")
        info.AppendLine("   costs are included for information only, and are not")
        info.AppendLine("   included as part of the sizing objective. Can include")
        info.AppendLine("   both Material and Installation costs.")
        info.AppendLine()
        info.AppendLine("Recurring Cost (Life Cycle):")
        info.AppendLine("   Performs sizing calculations with the both initial cost")
        info.AppendLine("   and the recurring costs of the system as the objective.")
        info.AppendLine("   Can include Material, Installation, Maintenance, and")
        info.AppendLine("   Operation/Energy costs.")
        info.AppendLine()
        info.AppendLine("Recurring Cost with Initial Cost Limit:")
        info.AppendLine("   Performs sizing calculations with the both initial cost")
        info.AppendLine("   and the recurring costs of the system as the objective,")
        info.AppendLine("   but includes a limit on the initial system cost.")
        info.AppendLine("   Can include Material, Installation, Maintenance, and")
        info.AppendLine("   Operation/Energy costs.")

        ShowMessage(info, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    ''' <summary>
    ''' Unlike the other handlers, this writes the setting even during loading; only the save flag
    ''' and the status update are skipped while LoadFlag is set.
    ''' </summary>
    Private Sub CHK_AlwaysWarn_CheckedChanged(sender As System.Object, e As System.EventArgs)

        If Not LoadFlag Then
            FORMSizingPanel.SetModelSaveFlag()
        End If

        With CostSettings

            ' Stored as -1 for checked and 0 otherwise, matching VB's integer values for True and
            ' False.
            If CHK_AlwaysWarn.CheckState = CheckState.Checked Then
                .WarnForNoPipeSubCosts = -1
            Else
                .WarnForNoPipeSubCosts = 0
            End If

        End With

        ToggleHighlightTwice()

        If Not LoadFlag And Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If

    End Sub


    ''' <summary>
    ''' The save flag is set on every keystroke, but the data is written only while the text is
    ''' numeric. An empty box, for example, marks the model changed and leaves the stored limit as
    ''' it was.
    ''' </summary>
    Private Sub TXT_MaxInitialCost_TextChanged(sender As System.Object, e As System.EventArgs)

        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()

        If IsNumeric(TXT_MaxInitialCost.Text) Then
            UpdateSizingPeriodData()
        End If

        ToggleHighlightTwice()

        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If

    End Sub

    ''' <summary>
    ''' Writes the energy cost only while the text is numeric; the save flag is set even when it is
    ''' not.
    ''' </summary>
    Private Sub TXT_EnergyCost_TextChanged(sender As System.Object, e As System.EventArgs)

        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()

        If IsNumeric(TXT_EnergyCost.Text) Then
            UpdateEnergyCostData()
        End If

        ToggleHighlightTwice()

        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If

    End Sub

    ''' <summary>
    ''' Stores the inflation rate only while the text is numeric; the Leave handler reports invalid
    ''' entries.
    ''' </summary>
    Private Sub TXT_InflationRate_TextChanged(sender As System.Object, e As System.EventArgs)

        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()

        If IsNumeric(TXT_InflationRate.Text) Then
            UpdateSizingPeriodData()
        End If

        ToggleHighlightTwice()

        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If

    End Sub

    ''' <summary>
    ''' Stores the interest rate only while the text is numeric; the Leave handler reports invalid
    ''' entries.
    ''' </summary>
    Private Sub TXT_InterestRate_TextChanged(sender As System.Object, e As System.EventArgs)

        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()

        If IsNumeric(TXT_InterestRate.Text) Then
            UpdateSizingPeriodData()
        End If

        ToggleHighlightTwice()

        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If


    End Sub

    ''' <summary>
    ''' Stores the system life only while the text is numeric; all other sizing period fields are
    ''' rewritten along with it.
    ''' </summary>
    Private Sub TXT_Life_TextChanged(sender As System.Object, e As System.EventArgs)

        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()

        If IsNumeric(TXT_Life.Text) Then
            UpdateSizingPeriodData()
        End If

        ToggleHighlightTwice()

        If Not StatusUpdateQueued Then
            SetOptControlStatus()
        End If


    End Sub

    ''' <summary>
    ''' Enables the custom energy cost controls only when the "this information" source is checked,
    ''' and disables all three otherwise.
    ''' </summary>
    Private Sub EnableOrDisableCustomEnergyCost_DEAD()

        If OPT_EnergyCostSource_ThisInformation.Checked = True Then
            TXT_EnergyCost.Enabled = True
            CMB_EnergyCostPerUnits.Enabled = True
            CMB_EnergyMonetaryUnit.Enabled = True
        Else
            TXT_EnergyCost.Enabled = False
            CMB_EnergyCostPerUnits.Enabled = False
            CMB_EnergyMonetaryUnit.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Cancels every in-place edit, so the cost type cells can never be typed into.
    ''' </summary>
    Private Sub GRD_CostTypes_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Records, for each of the four cost rows, which of columns 1 to 3 is checked, replacing any
    ''' earlier record. Does nothing while the sizing level is changing.
    ''' </summary>
    Private Sub SaveObjectiveGridState()
        Dim rowIndex As Integer

        If SizingLevelChanging Then
            Exit Sub
        End If

        previousGridConfig.Clear()

        ' rowIndex here steps through grid columns 1 to 3 of grid row 2, and the matching column
        ' number is stored as the value.
        For rowIndex = 1 To 3
            If GetGridRadioButtonState(GRD_CostTypes, 2, rowIndex) = CellCheckedSettings.flexChecked Then
                previousGridConfig.Add(costSelectionMtxCostCatEnum.costSelectionMtxMaterial, rowIndex)
            End If
        Next rowIndex

        For rowIndex = 1 To 3
            If GetGridRadioButtonState(GRD_CostTypes, 3, rowIndex) = CellCheckedSettings.flexChecked Then
                previousGridConfig.Add(costSelectionMtxCostCatEnum.costSelectionMtxInstallation, rowIndex)
            End If
        Next rowIndex

        For rowIndex = 1 To 3
            If GetGridRadioButtonState(GRD_CostTypes, 5, rowIndex) = CellCheckedSettings.flexChecked Then
                previousGridConfig.Add(costSelectionMtxCostCatEnum.costSelectionMtxEnergy, rowIndex)
            End If
        Next rowIndex

        For rowIndex = 1 To 3
            If GetGridRadioButtonState(GRD_CostTypes, 6, rowIndex) = CellCheckedSettings.flexChecked Then
                previousGridConfig.Add(costSelectionMtxCostCatEnum.costSelectionMtxMaintenance, rowIndex)
            End If
        Next rowIndex

    End Sub
    ''' <summary>
    ''' Reapplies the column layout recorded by SaveObjectiveGridState after a sizing level change,
    ''' rechecking and unchecking cells row by row.
    ''' </summary>
    Private Sub RestorePreviousGridState()
        Dim rowIndex As Integer

        'If previous configuration dictionary is not set up, nothing to do
        If previousGridConfig.Count < 4 Then
            Exit Sub
        End If

        'Handle the swap from Ineligible to Objective that can get missed because event not fired
        If OPT_CostReport.Checked Then
            'If not coming from cost report level quit
            If previousSizingLevel <> optlevelEnum.optlevelNominal Then
                Exit Sub
            End If

            ' Column 1 is not available at cost report level, so any row that sat in the objective
            ' column is moved to the cost report column before reapplying.
            If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxMaterial) = costGridColEnum.costGridColObjective Then
                previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxMaterial) = costGridColEnum.costGridColCostReport
            End If

            If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxInstallation) = costGridColEnum.costGridColObjective Then
                previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxInstallation) = costGridColEnum.costGridColCostReport
            End If

            If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxEnergy) = costGridColEnum.costGridColObjective Then
                previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxEnergy) = costGridColEnum.costGridColCostReport
            End If

            If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxMaintenance) = costGridColEnum.costGridColObjective Then
                previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxMaintenance) = costGridColEnum.costGridColCostReport
            End If

        Else
            'If not sizing level, quit
            If previousSizingLevel = optlevelEnum.optlevelContinous Or previousSizingLevel = optlevelEnum.optlevelDiscrete Then Exit Sub
        End If

        ' At cost report level the loops start at column 2 and leave column 1 as it is. A row
        ' counts as checked only when its saved column equals the loop column, which relies on
        ' costGridColEnum values matching grid column numbers.
        For rowIndex = If(OPT_CostReport.Checked, 2, 1) To 3
            If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxMaterial) = rowIndex Then
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 2, rowIndex)
            Else
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, 2, rowIndex)
            End If
        Next rowIndex

        For rowIndex = If(OPT_CostReport.Checked, 2, 1) To 3
            If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxInstallation) = rowIndex Then
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 3, rowIndex)
            Else
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, 3, rowIndex)
            End If
        Next rowIndex

        For rowIndex = If(OPT_CostReport.Checked, 2, 1) To 3
            If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxEnergy) = rowIndex Then
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 5, rowIndex)
            Else
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, 5, rowIndex)
            End If
        Next rowIndex

        For rowIndex = If(OPT_CostReport.Checked, 2, 1) To 3
            If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxMaintenance) = rowIndex Then
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 6, rowIndex)
            Else
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, 6, rowIndex)
            End If
        Next rowIndex

        ' Repaints the grid so all the cell changes above show at once.
        GRD_CostTypes.Refresh()

    End Sub

End Class
