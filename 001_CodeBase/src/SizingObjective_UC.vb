' A user control that edits the sizing objective: it loads stored optimization settings into radio
' buttons, a cost-type grid, text boxes and unit combos, and writes user edits back through its
' Leave and CheckedChanged handlers. On load it fills the lists and grid, copies the stored data
' into the controls, applies the lock state, and only then clears its guard flags. LoadFlag makes
' the edit handlers return at once while controls are being set from code. StatusUpdateQueued
' keeps those handlers from calling SetOptControlStatus. LockStatusChangingFlag stops a change
' from marking the model as needing a save.
Partial Class SizingObjective_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared WithEvents so handler methods in the class can attach with Handles clauses; the
    ''' Public buttons can be reached from outside the assembly, while the Friend fields can be
    ''' reached only inside it.
    ''' </summary>
    Public WithEvents BTN_Help_LockAftrRn As System.Windows.Forms.Button
    Friend WithEvents PIC_LockMouseIcon As System.Windows.Forms.PictureBox
    Friend WithEvents TIM_ShowLock As System.Windows.Forms.Timer
    Friend WithEvents FRM_Locking As System.Windows.Forms.GroupBox
    Public WithEvents BTN_LockGetDefaults As System.Windows.Forms.Button
    Public WithEvents BTN_LockSetDefault As System.Windows.Forms.Button
    Friend WithEvents FRM_DDC As System.Windows.Forms.GroupBox
    Public WithEvents BTN_Help_DDC As System.Windows.Forms.Button
    Public WithEvents CHK_EnableDDC As System.Windows.Forms.CheckBox
    Friend WithEvents LBL_MaxWarning As System.Windows.Forms.Label
    Friend WithEvents PNL_SizingOff As System.Windows.Forms.Panel
    Friend WithEvents BTN_TurnOnANS As System.Windows.Forms.Button
    Friend WithEvents LBL_SizingOffInfo As System.Windows.Forms.Label

    ''' <summary>
    ''' Fills each unit combo with its list of choices: time units for system life and rate period,
    ''' monetary units for energy and maximum initial cost, and energy units for the energy cost
    ''' basis.
    ''' </summary>
    Private Sub LoadUnits()
        Units_Mod.Load_Time_Long_Units(CMB_SystemLifeUnits)
        Units_Mod.Load_Time_Long_Units(CMB_RatePerPeriod)
        Units_Mod.Load_Monetary_Units(CMB_EnergyMonetaryUnit)
        Units_Mod.Load_Energy_Units(CMB_EnergyCostPerUnits)
        Units_Mod.Load_Monetary_Units(CMB_MaxInitialCostUnits)

    End Sub

    ''' <summary>
    ''' Load sequence: both guard flags are raised first, lists and grid are built, stored data is
    ''' copied in, and lock state is applied. The flags are then cleared in order:
    ''' StatusUpdateQueued before LockStatusChanged runs, and LoadFlag near the end.
    ''' </summary>
    Private Sub SizingObjectiveUC_Load(sender As Object, e As EventArgs)

        LoadFlag = True    'fix problem with entrychanged properties when opt types lock radios is triggered below
        StatusUpdateQueued = True

        ' Runs before Load_OptimizationData, so the unit combos already have their lists when the
        ' later loading steps run.
        LoadUnits()

        ' The items are added in the order Minimize, Maximize, which gives them indexes 0 and 1.
        ' Load_OptimizationData later sets SelectedIndex straight from the stored MinMaxFlag, so
        ' the flag's value must match this order.
        With CMB_MinOrMax
            .BindStart()
            .AFTListAdd("Minimize", 0)
            .AFTListAdd("Maximize", 1)
            .BindEnd()

            .SelectedIndex = 0
        End With

        ' Text boxes are cleared before the stored data is loaded, so a field that receives no
        ' stored value stays blank.
        TXT_EnergyCost.Text = ""
        TXT_Life.Text = "" : TXT_InterestRate.Text = "" : TXT_InflationRate.Text = "" : TXT_MaxInitialCost.Text = ""

        ' The four profiles are added in a fixed order; their positions are the indexes seen by
        ' LSB_CostProfiles_SelectedIndexChanged.
        LSB_CostProfiles.Items.Add("Size for Initial Cost")
        LSB_CostProfiles.Items.Add("Size for Initial Cost, Show Energy Costs")
        LSB_CostProfiles.Items.Add("Size for Initial and Recurring Costs")
        LSB_CostProfiles.Items.Add("User Specified")

        SetupCostGrid()
        Load_OptimizationData()
        UpdateMaxMinCostText()

        ' The selection handler is called directly with placeholder arguments, so its text update
        ' runs once even though no selection event has fired.
        LSB_CostProfiles_SelectedIndexChanged(New Object, New EventArgs)    'Update selection text

        'rev 3.2.014 hide the col setup frame based on whether "Size Selected Variables" or "don't size at all"
        If OPT_NoSizing.Checked Then FRM_Objective.Visible = False

        'rev 3.2.038 - always disable cost information setup when cost report is selected
        If OPT_CostReport.Checked Then LSB_CostProfiles.Enabled = False
        ' Runs after the sizing level and cost-report checks above, so the grid columns match the
        ' radio state Load_OptimizationData just set.
        RefreshGridColumnsEnabled()

        'hack to fix both sizing and cost names not updating in sizing pan
        FORMSizingPanel.ObjectiveTypeChanged(If(OPT_Obj_Monetary.Checked, Optimization_Mod.optobjCategoryEnum.optobjCatMonetary, Optimization_Mod.optobjCategoryEnum.optobjCatEngineering))
        FORMSizingPanel.OptLevelChanged()
        SetSizingLevelButtonColors()
        FRM_InitialCostLimit.RENVEVIACheckBox.BackColor = Drawing.Color.FromArgb(255, 235, 236, 239)

        'rev 3.2.006 clean up locking and add sizing summary
        LockState = OptimizationData.PanelLockStatus(0)  'sizing lock is always the first element
        ' The navigation bar text and control enabling both come from the same LockState read just
        ' above, so they agree before the summary update.
        FORMSizingPanel.SetNavBarLockText(LockState)
        SetOptControlStatus()   'disable controls if opt is locked

        StatusUpdateQueued = False  'this will call the lock status changed which will update sizing summary

        LockStatusChanged()
        'rev 3.2.035 save locking setup in optinfo
        CHK_LockAll.Checked = OptimizationData.LockAfterRun

        ' LoadFlag is cleared only here. Load_OptimizationData sets it but never clears it, so its
        ' callers have to.
        LoadFlag = False

        ' HighlightOn is computed before the simulated F2 key press, so the key handler works from
        ' the current highlight setting.
        HighlightOn = CheckHighlight()
        SizingObjectiveUC_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2)) 'spaghetti - toggle highlight if settings menu is open.
    End Sub

    ''' <summary>
    ''' Copies OptimizationData and CostSettings into the controls. It sets the sizing level radio,
    ''' then either the monetary cost grid or one physical objective radio, then the min/max choice,
    ''' the warning checkbox, the level button images and the dependent design case checkbox.
    ''' </summary>
    Private Sub Load_OptimizationData()
        ' When EXE_Mode is true, On Error Resume Next is active for the rest of the method, so a
        ' statement that raises an error is skipped and loading carries on with the next one.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim j As Integer, CostLib As Boolean, InstallLib As Boolean, MainLib As Boolean, OperLib As Boolean

        LoadFlag = True
        FRM_CostSettings.Visible = False


        'sizing type
        With OptimizationData
            ' The limited and full sizing levels both map to OPT_Size, so a level read back from
            ' the radios cannot tell them apart.
            Select Case OptimizationData.OptimizeLevel
                Case Optimization_Mod.optSizingLevelEnum.optSizeLevelNoOptimization
                    OPT_NoSizing.Checked = True

                Case Optimization_Mod.optSizingLevelEnum.optSizeLevelCostOnly
                    OPT_CostReport.Checked = True

                Case Optimization_Mod.optSizingLevelEnum.optSizeLevelLimited
                    OPT_Size.Checked = True

                Case Optimization_Mod.optSizingLevelEnum.optSizeLevelFull
                    OPT_Size.Checked = True
            End Select

            Select Case .ObjectiveCategory
                Case Optimization_Mod.optobjCategoryEnum.optobjCatMonetary
                    oldCat = Optimization_Mod.optobjCategoryEnum.optobjCatMonetary : newCat = Optimization_Mod.optobjCategoryEnum.optobjCatMonetary
                    OPT_Obj_Monetary.Checked = True

                    ' The cost settings frame is shown for every level except no optimization; it
                    ' was hidden at the top of the method, so no-sizing cases keep it hidden.
                    FRM_CostSettings.Visible = .OptimizeLevel <> Optimization_Mod.optSizingLevelEnum.optSizeLevelNoOptimization
                    LoadFlag = True

                    Call LoadSysLifeAndEnergyData(False)

                    ' The four flags record which cost types appear in the objective list. The
                    ' list is read from index 1 to NumObjectiveCostTypes, so a count of zero
                    ' leaves every flag False.
                    CostLib = False : InstallLib = False : MainLib = False : OperLib = False

                    For j = 1 To .NumObjectiveCostTypes

                        Select Case .ObjectiveCostType(j)

                            Case GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaterial
                                CostLib = True
                            Case GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInstallation
                                InstallLib = True
                            Case GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaintenance
                                MainLib = True
                            Case GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeOperation
                                OperLib = True

                        End Select

                    Next j

                    ' Each cost type in the grid gets exactly one of three choices. The first
                    ' number picks the type's position (2 material, 3 installation, 5 operation, 6
                    ' maintenance). The second number is 1 if the type is in the objective list, 2
                    ' if it is only in InfoOnlyCostTypes, and 3 otherwise. For example, operation
                    ' listed only as info-only gives position 5, choice 2.
                    If CostLib Then
                        CommonControls.SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 2, 1)
                    Else
                        If .InfoOnlyCostTypes.Contains(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaterial) Then
                            CommonControls.SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 2, 2)
                        Else
                            CommonControls.SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 2, 3)
                        End If
                    End If

                    If InstallLib Then
                        CommonControls.SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 3, 1)
                    Else
                        If .InfoOnlyCostTypes.Contains(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInstallation) Then
                            CommonControls.SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 3, 2)
                        Else
                            CommonControls.SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 3, 3)
                        End If
                    End If

                    If OperLib Then
                        CommonControls.SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 5, 1)
                    Else
                        If .InfoOnlyCostTypes.Contains(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeOperation) Then
                            CommonControls.SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 5, 2)
                        Else
                            CommonControls.SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 5, 3)
                        End If
                    End If

                    If MainLib Then
                        CommonControls.SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 6, 1)
                    Else
                        If .InfoOnlyCostTypes.Contains(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeMaintenance) Then
                            CommonControls.SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 6, 2)
                        Else
                            CommonControls.SetGridRadioButtonState(GRD_CostTypes, C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked, 6, 3)
                        End If
                    End If

                    ' Runs once, after all four positions are set, so the grid's dependent state
                    ' is computed from the complete selection.
                    GridSelectionChanged(False)

                    FRM_CostSettings.Enabled = True

                    ' The energy inputs start disabled and are re-enabled below only when the
                    ' energy cost comes from the case file.
                    TXT_EnergyCost.Enabled = False
                    CMB_EnergyCostPerUnits.Enabled = False
                    CMB_EnergyMonetaryUnit.Enabled = False

                    ' The energy source radios are set only when operation is marked in choice 1
                    ' or 2. If operation sits in choice 3, neither radio is changed here.
                    If CommonControls.GetGridRadioButtonState(GRD_CostTypes, 5, 1) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Or CommonControls.GetGridRadioButtonState(GRD_CostTypes, 5, 2) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then

                        If CostSettings.EnergyCostSource = Optimization_Mod.optobjEnergyCostSourceEnum.optobjEnergyCostFromDatabases Then
                            OPT_EnergyCostSource_CostDatabases.Checked = True

                        ElseIf CostSettings.EnergyCostSource = Optimization_Mod.optobjEnergyCostSourceEnum.optobjEnergyCostFromCaseFile Then
                            OPT_EnergyCostSource_ThisInformation.Checked = True

                            TXT_EnergyCost.Enabled = True
                            CMB_EnergyCostPerUnits.Enabled = True
                            CMB_EnergyMonetaryUnit.Enabled = True

                        End If

                    End If

                Case Optimization_Mod.optobjCategoryEnum.optobjCatEngineering
                    oldCat = Optimization_Mod.optobjCategoryEnum.optobjCatEngineering : newCat = Optimization_Mod.optobjCategoryEnum.optobjCatEngineering
                    Dim PhysicalLib As Boolean = False
                    Dim PhysicalCostType As GlobalDeclarations.optobjCostTypeEnum = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeWeight

                    ' Only the first objective cost type is examined, and only at the limited or
                    ' full level. At the no-optimization or cost-only level, this block is
                    ' skipped.
                    If OptimizationData.OptimizeLevel = Optimization_Mod.optSizingLevelEnum.optSizeLevelLimited Or _
                        OptimizationData.OptimizeLevel = Optimization_Mod.optSizingLevelEnum.optSizeLevelFull Then
                        Select Case .ObjectiveCostType(1)

                            Case GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeFlowVolume
                                PhysicalCostType = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeFlowVolume
                                PhysicalLib = True
                            Case GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInnerSurface
                                PhysicalCostType = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInnerSurface
                                PhysicalLib = True
                            Case GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeWeight
                                PhysicalCostType = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeWeight
                                PhysicalLib = True
                            Case GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                                PhysicalCostType = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                                PhysicalLib = True
                        End Select

                    End If

                    'rev 1.5 - add selection of info only cost type in eng data
                    If Not PhysicalLib And Not OptimizationData.OptimizeLevel = Optimization_Mod.optSizingLevelEnum.optSizeLevelNoOptimization Then
                        If OptimizationData.InfoOnlyCostTypes.Contains(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeWeight) Then
                            PhysicalCostType = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeWeight
                            PhysicalLib = True
                        ElseIf OptimizationData.InfoOnlyCostTypes.Contains(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeFluidWeight) Then
                            PhysicalCostType = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                            PhysicalLib = True
                        ElseIf OptimizationData.InfoOnlyCostTypes.Contains(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeFlowVolume) Then
                            PhysicalCostType = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeFlowVolume
                            PhysicalLib = True
                        ElseIf OptimizationData.InfoOnlyCostTypes.Contains(GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInnerSurface) Then
                            PhysicalCostType = GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInnerSurface
                            PhysicalLib = True
                        End If
                    End If

                    ' Old and new values start out equal, so later code comparing them sees no
                    ' change right after loading. If nothing matched above, both stay at the pipe
                    ' weight default.
                    oldCostType = PhysicalCostType : newCostType = PhysicalCostType

                    Select Case PhysicalCostType

                        Case GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeWeight
                            OPT_Obj_PipeWeight.Checked = True
                        Case GlobalDeclarations.optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                            OPT_Obj_PipeAndFluidWeight.Checked = True
                        Case GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeFlowVolume
                            OPT_Obj_FlowVolume.Checked = True
                        Case GlobalDeclarations.optobjCostTypeEnum.optobjCostTypeInnerSurface
                            OPT_Obj_SurfaceArea.Checked = True
                    End Select

                    ' The monetary cost settings frame is disabled for engineering objectives,
                    ' though it may still be visible.
                    FRM_CostSettings.Enabled = False

            End Select

            ' Assigns the stored flag directly as a list index. A value outside 0 to 1 does not
            ' match either of the two items added at load.
            CMB_MinOrMax.SelectedIndex = .MinMaxFlag

            ' The frame caption follows MinMaxFlag; any other value leaves the caption unchanged.
            Select Case OptimizationData.MinMaxFlag
                Case Optimization_Mod.optMinMaxTypeEnum.optobjMinimize
                    FRM_CostSettings.Text = "Options to Minimize Monetary Cost"

                Case Optimization_Mod.optMinMaxTypeEnum.optobjMaximize
                    FRM_CostSettings.Text = "Options to Maximize Monetary Cost"
            End Select

            'rev 2.3.015 - allow individual turn off of cost warnings
            With CostSettings
                ' Any nonzero stored value checks the box; only zero unchecks it.
                If .WarnForNoPipeSubCosts <> 0 Then
                    CHK_AlwaysWarn.CheckState = System.Windows.Forms.CheckState.Checked
                Else
                    CHK_AlwaysWarn.CheckState = System.Windows.Forms.CheckState.Unchecked
                End If
            End With

            ' The first checked objective radio sets costString, the do-not-size label and the
            ' three level button images. FORMSizingPanel.OptLevelChanged is then called in every
            ' branch to refresh its tooltips.
            If OPT_Obj_Monetary.Checked Then
                costString = "Cost"
                Label2.Text = "Calculate Cost, Do Not Size"
                OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn
                OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly
                OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing
                'rev 1.5 update sizing button tooltips
                FORMSizingPanel.OptLevelChanged()

            ElseIf OPT_Obj_PipeWeight.Checked Then
                costString = "Pipe Weight"
                Label2.Text = "Calculate Weight, Do Not Size"
                OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_PipeWeight
                OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_PipeWeight
                OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_PipeWeight
                'rev 1.5 update sizing button tooltips
                FORMSizingPanel.OptLevelChanged()

            ElseIf OPT_Obj_PipeAndFluidWeight.Checked Then
                costString = "Pipe and Fluid Weight"
                Label2.Text = "Calculate Weight, Do Not Size"
                OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_PipeFluidWeight
                OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_PipeFluidWeight
                OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_PipeWeight
                'rev 1.5 update sizing button tooltips
                FORMSizingPanel.OptLevelChanged()

            ElseIf OPT_Obj_FlowVolume.Checked Then
                costString = "Flow Volume"
                Label2.Text = "Calculate Volume, Do Not Size"
                OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_Volume
                OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_Volume
                OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_Volume
                'rev 1.5 update sizing button tooltips
                FORMSizingPanel.OptLevelChanged()

            ElseIf OPT_Obj_SurfaceArea.Checked Then
                costString = "Pipe Inner Surface Area"
                Label2.Text = "Calculate Area, Do Not Size"
                OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_SArea
                OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_SArea
                OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_SArea
                'rev 1.5 update sizing button tooltips
                FORMSizingPanel.OptLevelChanged()
            End If
            ' The checkbox is checked whenever DependentDesignCase is nonzero. The navigation
            ' button and the checkbox enabling are then updated from that state, in that order.
            CHK_EnableDDC.Checked = OptimizationData.DependentDesignCase <> 0          'WaterHammer 3.2.003a disable DDC checkbox if this variable not found
            FORMSizingPanel.ShowOrHideDDCButton()
            CheckToDisableDDCCheckbox()
        End With

    End Sub

    ''' <summary>
    ''' Checks the system life entry when focus leaves the box. During load, LoadFlag makes it
    ''' return without doing anything.
    ''' </summary>
    Private Sub TXT_Life_Leave(eventSender As Object, eventArgs As EventArgs)
        Dim Cancel As Boolean
        If LoadFlag Then Exit Sub

        Cancel = False

        ' Life must be strictly positive and has no upper bound. The code reads Cancel after the
        ' call as the result of the check: for example, "0" fails, focus goes back to the box and
        ' the sizing period data is not updated.
        CommonControls.CheckParameterMagnitude(TXT_Life, "System Life", 0, GlobalDeclarations.magnitudeValueTypeEnum.MustBePositive, 0, GlobalDeclarations.magnitudeValueTypeEnum.NoLimit, Cancel, False)
        If Cancel = False Then
            UpdateSizingPeriodData()
        Else
            TXT_Life.Focus()
        End If

        ' Control status is refreshed only when no update is queued. Load clears
        ' StatusUpdateQueued partway through, so edits made after load always refresh it.
        If Not StatusUpdateQueued Then SetOptControlStatus()

        ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Same flow as TXT_Life_Leave, except that zero is allowed here (non-negative rather than
    ''' positive) and a valid entry also updates the initial cost limit.
    ''' </summary>
    Private Sub TXT_MaxInitialCost_Leave(eventSender As Object, eventArgs As EventArgs)
        Dim Cancel As Boolean

        If LoadFlag Then Exit Sub

        Cancel = False
        CommonControls.CheckParameterMagnitude(TXT_MaxInitialCost, "Max Initial Cost", 0, GlobalDeclarations.magnitudeValueTypeEnum.MustBeNonNegative, 0, GlobalDeclarations.magnitudeValueTypeEnum.NoLimit, Cancel, False)

        If Cancel = False Then
            ' The period data is updated before the initial cost limit, so the limit update runs
            ' after the new value has been stored.
            UpdateSizingPeriodData()
            UpdateInitialCostLimit()
        Else
            TXT_MaxInitialCost.Focus()
        End If

        If Not StatusUpdateQueued Then SetOptControlStatus()

        ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Both energy source radios raise CheckedChanged when the selection moves; the Checked guard
    ''' lets only the newly selected one act, so the work runs once per switch.
    ''' </summary>
    Private Sub OPT_EnergyCostSource_CostDatabases_CheckedChanged(sender As Object, e As EventArgs)
        If LoadFlag Then Exit Sub
        If Not OPT_EnergyCostSource_CostDatabases.Checked Then Exit Sub

        ' The model is marked for saving only when the change does not come from a lock status
        ' change.
        If Not LockStatusChangingFlag Then FORMSizingPanel.SetModelSaveFlag()

        LBL_EnergyExplanation.Text = "Set costs in 'Energy Cost Libraries' and enable them using the Library Manager."

        ' With the databases as the source, the fixed-cost label, box and unit combos are all
        ' disabled, so values stay in the box but can't be edited.
        LBL_EnergyCost.Enabled = False
        TXT_EnergyCost.Enabled = False
        CMB_EnergyMonetaryUnit.Enabled = False
        LBL_EnergyPer.Enabled = False
        CMB_EnergyCostPerUnits.Enabled = False

        'info
        With TXT_EnergyCost
            If .Visible And .Enabled Then .Focus()
        End With

        'rev 3.2.008: update cost settings with card
        UpdateEnergyCostData()

        If Not StatusUpdateQueued Then SetOptControlStatus()

        ToggleHighlightTwice()

    End Sub


    ''' <summary>
    ''' Mirror of the database handler: it enables the fixed energy cost box and its unit combos,
    ''' and gives the box focus when it is visible.
    ''' </summary>
    Private Sub OPT_EnergyCostSource_ThisInformation_CheckedChanged(sender As Object, e As EventArgs)

        If LoadFlag Then Exit Sub
        If Not OPT_EnergyCostSource_ThisInformation.Checked Then Exit Sub

        ' As in the database handler, a switch that comes from a lock status change does not mark
        ' the model for saving.
        If Not LockStatusChangingFlag Then FORMSizingPanel.SetModelSaveFlag()

        LBL_EnergyExplanation.Text = "Only this fixed energy cost set here will be used. All Energy Cost settings in the Library Manager will be ignored."

        LBL_EnergyCost.Enabled = True
        TXT_EnergyCost.Enabled = True
        CMB_EnergyMonetaryUnit.Enabled = True
        LBL_EnergyPer.Enabled = True
        CMB_EnergyCostPerUnits.Enabled = True

        'info
        With TXT_EnergyCost
            If .Visible And .Enabled Then .Focus()
        End With

        'rev 3.2.008: update cost settings with card
        UpdateEnergyCostData()

        If Not StatusUpdateQueued Then SetOptControlStatus()

        ToggleHighlightTwice()

    End Sub

End Class
