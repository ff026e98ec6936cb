' Edits the sizing objective held in the shared Optimization module. The objective is either a
' monetary cost or one engineering quantity, and it is minimized or maximized. For monetary
' objectives the control also sets which cost kinds count, plus system life, interest, inflation,
' energy cost and an initial cost limit. On Load it fills its unit lists, then copies
' Optimization.OptimizationData and Optimization.CostSettings into its controls while LoadFlag is
' True, so the change handlers raised by that loading return at once. After Load, nearly every
' edit is written straight back into those shared structures, followed by
' Optimization.XferOptCostInfo or Optimization.SetOptControlStatus. The monetary cost list is
' rebuilt from the four cost checkboxes by UpdateMonetaryObjectiveCostTypes.
Imports System.Math
Imports System.Drawing
Imports VB = Microsoft.VisualBasic

Public Class SizingObjectiveUC

    ''' <summary>
    ''' True only while SizingObjectiveUC_Load runs. The guarded handlers exit when it is set, so
    ''' controls filled from the shared data during loading neither write back into it nor reset
    ''' other controls. CHK_AlwaysWarn_CheckedChanged has no guard and writes its value back during
    ''' load.
    ''' </summary>
    Dim LoadFlag As Boolean

    Private Sub LST_Objectives_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        SetMaxInitialCostFields()
    End Sub

    ''' <summary>
    ''' Fills the five unit combos: two share the long-time list and two share the monetary list.
    ''' Load calls this before Load_OptimizationData, which then selects stored units in these
    ''' lists.
    ''' </summary>
    Private Sub LoadUnits()
        UNITS.Load_Time_Long_Units(Me.CMB_SystemLifeUnits)
        UNITS.Load_Time_Long_Units(Me.CMB_RatePerPeriod)
        UNITS.Load_Monetary_Units(Me.CMB_EnergyMonetaryUnit)
        UNITS.Load_Energy_Units(Me.CMB_EnergyCostPerUnits)
        UNITS.Load_Monetary_Units(Me.CMB_MaxInitialCostUnits)
    End Sub

    ''' <summary>
    ''' Copies the stored objective into the controls. The category picks the radio button and frame
    ''' state, the cost type list and the info-only list decide the four cost boxes, and the min/max
    ''' flag picks the combo entry and the frame title. It is called only from Load, while LoadFlag
    ''' holds the handlers back.
    ''' </summary>
    Private Sub Load_OptimizationData()

        ' // Inputs:  Optimization.OptimizationData

        Dim Index As Integer
        Dim CostIndex As Integer
        Dim CostType As GlobalMod.optobjCostTypeEnum
        Dim HaveMaterial As Boolean
        Dim HaveInstall As Boolean
        Dim HaveMaintenance As Boolean
        Dim HaveEnergy As Boolean
        Dim EnergyOnly As Boolean

        If EXE_Mode Then

            ' In EXE_Mode a failing statement is skipped and the rest of the sub still runs, so
            ' one bad stored value leaves just its own control unset. Otherwise the error
            ' propagates to the caller.
            On Error Resume Next

        End If

        ' A category other than these two changes no objective button and leaves FRM_CostSettings
        ' as designed.
        Select Case Optimization.OptimizationData.ObjectiveCategory
            Case optobjCategoryEnum.optobjCatMonetary

                Me.OPT_Obj_Monetary.Checked = True

                ' Only the recurring-with-limit type shows the max-initial-cost frame. Every type
                ' except plain initial cost shows the energy and system-life frames. An unknown
                ' type leaves the frames as designed.
                Select Case Optimization.OptimizationData.CostSettingType
                    Case costsettingtypeEnum.costsettingtypeInitialCost
                        Me.OPT_CostType_Initial.Checked = True
                        Me.FRM_MaxInitialCost.Visible = False
                        Me.FRM_EnergyCost.Visible = False
                        Me.FRM_SystemLife.Visible = False
                    Case costsettingtypeEnum.costsettingtypeInitialCostShowEnergy
                        Me.OPT_CostType_InitialEnergy.Checked = True
                        Me.FRM_MaxInitialCost.Visible = False
                        Me.FRM_EnergyCost.Visible = True
                        Me.FRM_SystemLife.Visible = True
                    Case costsettingtypeEnum.costsettingtypeRecurringCost
                        Me.OPT_CostType_Recurring.Checked = True
                        Me.FRM_MaxInitialCost.Visible = False
                        Me.FRM_EnergyCost.Visible = True
                        Me.FRM_SystemLife.Visible = True
                    Case costsettingtypeEnum.costsettingtypeRecurringCostWithLimit
                        Me.OPT_CostType_RecurringWithLimit.Checked = True
                        Me.FRM_MaxInitialCost.Visible = True
                        Me.FRM_EnergyCost.Visible = True
                        Me.FRM_SystemLife.Visible = True
                End Select

                HaveMaterial = False
                HaveInstall = False
                HaveMaintenance = False
                HaveEnergy = False
                ' ObjectiveCostType is indexed from 1 to NumObjectiveCostTypes. Types held in
                ' InfoOnlyCostTypes also tick their boxes here.
                For CostIndex = 1 To Optimization.OptimizationData.NumObjectiveCostTypes
                    Select Case Optimization.OptimizationData.ObjectiveCostType(CostIndex)
                        Case optobjCostTypeEnum.optobjCostTypeMaterial
                            HaveMaterial = True
                        Case optobjCostTypeEnum.optobjCostTypeInstallation
                            HaveInstall = True
                        Case optobjCostTypeEnum.optobjCostTypeMaintenance
                            HaveMaintenance = True
                        Case optobjCostTypeEnum.optobjCostTypeOperation
                            HaveEnergy = True
                    End Select
                Next CostIndex
                ' The info-only list affects only the maintenance and energy boxes. Example: a
                ' stored list {Material, Installation} with count 2 and info-only {Operation}
                ' gives Material, Installation and Energy ticked, with Maintenance clear.
                For Each CostType In Optimization.OptimizationData.InfoOnlyCostTypes
                    Select Case CostType
                        Case optobjCostTypeEnum.optobjCostTypeMaintenance
                            HaveMaintenance = True
                        Case optobjCostTypeEnum.optobjCostTypeOperation
                            HaveEnergy = True
                    End Select
                Next CostType

                Me.CHK_MaterialCost.Checked = HaveMaterial
                Me.CHK_InstallationCost.Checked = HaveInstall
                Me.CHK_MaintenanceCost.Checked = HaveMaintenance
                Me.CHK_EnergyCost.Checked = HaveEnergy

                ' Life, rates, limit and energy fields are filled only for a monetary objective.
                ' For an engineering one they keep the blanks Load put in them.
                Call Me.LoadSysLifeAndEnergyData(False)

                Me.FRM_CostSettings.Enabled = True

            Case optobjCategoryEnum.optobjCatEngineering

                ' An engineering objective is read from entry 1 only. Each engineering radio
                ' handler below writes exactly that one entry, with a count of 1.
                Select Case Optimization.OptimizationData.ObjectiveCostType(1)
                    Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                        Me.OPT_Obj_FlowVolume.Checked = True
                    Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                        Me.OPT_Obj_SurfaceArea.Checked = True
                    Case optobjCostTypeEnum.optobjCostTypePipeWeight
                        Me.OPT_Obj_PipeWeight.Checked = True
                    Case optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                        Me.OPT_Obj_PipeAndFluidWeight.Checked = True
                End Select

                ' The frame is disabled here rather than hidden. The engineering radio handlers
                ' hide it instead, and the monetary handler both shows and enables it.
                Me.FRM_CostSettings.Enabled = False
        End Select

        ' The flag is used directly as the list index: 0 is Minimize and 1 is Maximize, matching
        ' the order in which Load adds them.
        Me.CMB_MinOrMax.SelectedIndex = Optimization.OptimizationData.MinMaxFlag

        ' Set here because CMB_MinOrMax_SelectedIndexChanged, which normally keeps this title in
        ' step, is blocked by LoadFlag. Keep both texts the same as in that handler.
        Select Case Optimization.OptimizationData.MinMaxFlag
            Case 0
                Me.FRM_CostSettings.Text = "Options to Minimize Monetary Cost"
            Case 1
                Me.FRM_CostSettings.Text = "Options to Maximize Monetary Cost"
        End Select

        ' Setting CheckState raises CHK_AlwaysWarn_CheckedChanged, which has no LoadFlag guard and
        ' simply stores the same value back.
        If Optimization.CostSettings.WarnForNoPipeSubCosts Then
            Me.CHK_AlwaysWarn.CheckState = CheckState.Checked
        Else
            Me.CHK_AlwaysWarn.CheckState = CheckState.Unchecked
        End If


    End Sub

    Private Sub Transfer_OptimizationData_DEAD()

    End Sub

    Private Sub LoadOptimizationObjectives_DEAD(Optional ByRef EnergyOnly As Boolean = False)

    End Sub

    ''' <summary>
    ''' True when maintenance or energy cost is ticked. It gates the max-initial-cost fields in
    ''' SetMaxInitialCostFields and the F2 highlight colour.
    ''' </summary>
    Private Function SystemLifeEnabled() As Boolean

        SystemLifeEnabled = False

        If (Me.CHK_MaintenanceCost.Checked Or Me.CHK_EnergyCost.Checked) Then
            SystemLifeEnabled = True
        End If

    End Function

    ''' <summary>
    ''' True only when energy cost is ticked and the fixed cost typed on this control is the chosen
    ''' source. F2 highlighting uses it to decide whether TXT_EnergyCost is marked.
    ''' </summary>
    Private Function EnergyFixedCostRequired() As Boolean

        EnergyFixedCostRequired = False

        If (Me.CHK_EnergyCost.Checked AndAlso Me.OPT_EnergyCostSource_ThisInformation.Checked) Then
            EnergyFixedCostRequired = True
        End If

    End Function

    Private Sub TXT_Life_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Life.Leave
        Dim Cancel As Boolean

        If LoadFlag Then

            Exit Sub

        End If

        ' Checks the life text against the bound 0 with the less-than-or-equal test and reports a
        ' rejection through Cancel. The sizing-period settings are stored only when Cancel stays
        ' False.
        Call CommonControls.CheckParameterMagnitude(Me.TXT_Life, "System Life", 0.0#, magnitudeValueTypeEnum.MagLessThanOrEqual, 0.0#, magnitudeValueTypeEnum.MagNone, Cancel, False)

        If Not Cancel Then

            Call UpdateSizingPeriodData()

        End If

    End Sub

    Private Sub TXT_MaxInitialCost_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxInitialCost.Leave
        Dim Cancel As Boolean

        If LoadFlag Then

            Exit Sub

        End If

        ' The same check as for system life, but with the strict less-than test against 0.
        ' Whatever is stored as 0 or below becomes -1 in UpdateSizingPeriodData.
        Call CommonControls.CheckParameterMagnitude(Me.TXT_MaxInitialCost, "Max Initial Cost", 0.0#, magnitudeValueTypeEnum.MagLessThan, 0.0#, magnitudeValueTypeEnum.MagNone, Cancel, False)

        If Not Cancel Then

            Call UpdateSizingPeriodData()

        End If

    End Sub

    ''' <summary>
    ''' Switches the energy cost to the cost databases. The fixed-cost fields are greyed out but
    ''' keep their text, and UpdateEnergyCostData still stores that text and the unit selections
    ''' along with the new source.
    ''' </summary>
    Private Sub OPT_EnergyCostSource_CostDatabases_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_EnergyCostSource_CostDatabases.CheckedChanged

        If LoadFlag Then

            Exit Sub

        End If

        ' The same text is set in LoadSysLifeAndEnergyData for this source; keep both in step.
        Me.LBL_EnergyExplanation.Text = "Set costs in 'Energy Cost Databases' and enable them using the Database Manager."
        Me.LBL_EnergyCost.Enabled = False
        Me.TXT_EnergyCost.Enabled = False
        Me.CMB_EnergyMonetaryUnit.Enabled = False
        Me.LBL_EnergyPer.Enabled = False
        Me.CMB_EnergyCostPerUnits.Enabled = False

        With Me.TXT_EnergyCost

            If .Visible And .Enabled Then

                .Focus()

            End If

        End With

        Call UpdateEnergyCostData()

    End Sub

    ''' <summary>
    ''' Switches the energy cost to the fixed value on this control and re-enables its fields. Focus
    ''' moves to the cost box when it is shown, and then UpdateEnergyCostData stores the source and
    ''' the current field values.
    ''' </summary>
    Private Sub OPT_EnergyCostSource_ThisInformation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_EnergyCostSource_ThisInformation.CheckedChanged

        If LoadFlag Then

            Exit Sub

        End If

        ' This text is shared with LoadSysLifeAndEnergyData for the fixed-cost source; keep both
        ' in step.
        Me.LBL_EnergyExplanation.Text = "Only this fixed energy cost set here will be used. All Energy Cost settings in the Database Manager will be ignored."
        Me.LBL_EnergyCost.Enabled = True
        Me.TXT_EnergyCost.Enabled = True
        Me.CMB_EnergyMonetaryUnit.Enabled = True
        Me.LBL_EnergyPer.Enabled = True
        Me.CMB_EnergyCostPerUnits.Enabled = True

        With Me.TXT_EnergyCost
            If .Visible And .Enabled Then

                .Focus()

            End If

        End With

        Call UpdateEnergyCostData()

    End Sub

    ''' <summary>
    ''' Copies Optimization.CostSettings into the life, rate, limit and energy fields. It is called
    ''' only from Load_OptimizationData, under LoadFlag, so the selections and radio changes made
    ''' here do not run the write-back handlers' bodies.
    ''' </summary>
    Private Sub LoadSysLifeAndEnergyData(ByRef EnergyOnly As Boolean)

        ' // Inputs:  Optimization.CostSettings

        If EXE_Mode Then

            On Error Resume Next

        End If

        ' System life is shown only when UnitsExist accepts its stored units. Otherwise the box is
        ' blank and the units combo keeps its current selection. UpdateSizingPeriodData stores
        ' "None" when no unit is picked.
        If UnitsExist(Optimization.CostSettings.SystemLifeUnits) Then
            Me.TXT_Life.Text = ConvertToString(Optimization.CostSettings.SystemLife)
            Call Me.CMB_SystemLifeUnits.AFTListSetSelectedItem(Optimization.CostSettings.SystemLifeUnits, True)
        Else
            Me.TXT_Life.Text = ""
        End If

        Me.TXT_InterestRate.Text = ToSTR(Optimization.CostSettings.InterestRate)
        Me.TXT_InflationRate.Text = ToSTR(Optimization.CostSettings.InflationRate)
        Dim Ret As Boolean
        ' Selects the entry matching the stored rate period. The energy unit combos below are set
        ' the same way.
        Ret = Change_ComboBox_ListIndex(Me.CMB_RatePerPeriod, Optimization.CostSettings.RatePerPeriod, False, False, False)

        Me.TXT_MaxInitialCost.Text = ""
        ' A limit of 0 or less is shown as a blank box. This includes the -1 that
        ' UpdateSizingPeriodData stores for no limit.
        If Optimization.CostSettings.MaxInitialCost > 0.0! Then
            Me.TXT_MaxInitialCost.Text = ToSTR(Optimization.CostSettings.MaxInitialCost)
        End If

        ' ClearOptions is applied to the energy frame before the source button is set. A source
        ' matching neither case below then sets no button and no explanation.
        Call ClearOptions(Me.FRM_EnergyCost)

        Select Case Optimization.CostSettings.EnergyCostSource
            Case costsettingsourceEnum.costsettingsourceListCosts
                Me.OPT_EnergyCostSource_CostDatabases.Checked = True
                Me.LBL_EnergyExplanation.Text = "Set costs in 'Energy Cost Databases' and enable them using the Database Manager."
            Case costsettingsourceEnum.costsettingsourceOtherInformation
                Me.OPT_EnergyCostSource_ThisInformation.Checked = True
                Me.LBL_EnergyExplanation.Text = "Only this fixed energy cost set here will be used. All Energy Cost settings in the Database Manager will be ignored."
        End Select

        ' Same rule as the limit: a stored energy cost of 0 or less shows blank.
        If Optimization.CostSettings.EnergyCostValue > 0.0! Then
            Me.TXT_EnergyCost.Text = ToSTR(Optimization.CostSettings.EnergyCostValue)
        Else
            Me.TXT_EnergyCost.Text = ""
        End If
        Ret = Change_ComboBox_ListIndex(Me.CMB_EnergyMonetaryUnit, Optimization.CostSettings.EnergyCostUnits, False, False, False)
        Ret = Change_ComboBox_ListIndex(Me.CMB_EnergyCostPerUnits, Optimization.CostSettings.EnergyCostPerUnits, False, False, False)

    End Sub

    ''' <summary>
    ''' Enables the max-initial-cost box, label and units only when all three conditions hold:
    ''' maintenance or energy is ticked, the system-life frame is enabled, and the
    ''' recurring-with-limit type is chosen. Example: the limit type is chosen but both recurring
    ''' boxes are cleared, so the fields are disabled. Only Enabled changes, not the text or the
    ''' stored limit.
    ''' </summary>
    Private Sub SetMaxInitialCostFields()

        If EXE_Mode Then

            On Error Resume Next

        End If

        If Me.SystemLifeEnabled And Me.FRM_SystemLife.Enabled And Me.OPT_CostType_RecurringWithLimit.Checked Then
            Me.TXT_MaxInitialCost.Enabled = True
            Me.LBL_MaxInitialCost.Enabled = True
            Me.CMB_MaxInitialCostUnits.Enabled = True
        Else
            Me.TXT_MaxInitialCost.Enabled = False
            Me.LBL_MaxInitialCost.Enabled = False
            Me.CMB_MaxInitialCostUnits.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The order matters. LoadFlag is set first so loading raises no write-backs. The unit lists
    ''' and the min/max list come next so stored selections can be found. Then the text boxes are
    ''' blanked and the stored data is loaded. The limit fields come last because they depend on the
    ''' boxes and radio buttons just set.
    ''' </summary>
    Private Sub SizingObjectiveUC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LoadFlag = True

        Call Me.LoadUnits()

        With CMB_MinOrMax
            .BindStart()
            .AFTListAdd("Minimize", 0)
            .AFTListAdd("Maximize", 1)
            .BindEnd()
            .SelectedIndex = 0
        End With

        ' Blanked so that fields Load_OptimizationData does not fill, as for engineering
        ' objectives, start empty.
        Me.TXT_EnergyCost.Text = ""
        Me.TXT_Life.Text = ""
        Me.TXT_InterestRate.Text = ""
        Me.TXT_InflationRate.Text = ""
        Me.TXT_MaxInitialCost.Text = ""

        Call Me.Load_OptimizationData()
        ' Runs after the data load because it reads the checkboxes and cost-type buttons set
        ' there. Their own handlers, which would otherwise call it, are blocked by LoadFlag.
        Call SetMaxInitialCostFields()

        ' From here on the guarded handlers write edits back into the shared data.
        Me.LoadFlag = False
    End Sub

    Private Sub CMB_ObjectiveType_SelectedIndexChanged_DEAD(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    ''' <summary>
    ''' F2 recolours the required fields. TXT_Life and TXT_MaxInitialCost are recoloured when
    ''' enabled, and TXT_EnergyCost when it is enabled and a fixed energy cost is needed.
    ''' </summary>
    Private Sub SizingObjectiveUC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Dim KeyCode As Integer
        Dim Shift As Boolean
        Dim PrevControlBackColor As Color
        Dim HighlightColor As Color

        KeyCode = e.KeyCode
        Shift = e.Control

        If Shift And (KeyCode = Keys.K Or KeyCode = Keys.K + 32) Then

        ElseIf KeyCode = Keys.F2 Then

            ' Updates the main form's highlight option before the flag below is read.
            Call FORMMDI.MNU_OptionsHighlight(True)

            PrevControlBackColor = SystemColors.Control
            ' The highlight colour is used only when highlighting is on and a recurring cost is
            ' ticked. Otherwise the plain control colour is used, which clears an earlier
            ' highlight. Example: with highlighting on and energy ticked using the database
            ' source, TXT_Life is highlighted and TXT_EnergyCost stays plain.
            If (COMPDATA.ParameterData.Highlight And Me.SystemLifeEnabled) Then
                HighlightColor = JUNCTION.GetHighlightColor()
            Else
                HighlightColor = PrevControlBackColor
            End If

            ' A disabled TXT_Life keeps whatever colour it had. The other two boxes are reset to
            ' the plain colour when they are not marked.
            If Me.TXT_Life.Enabled Then Me.TXT_Life.BackColor = HighlightColor
            If (Me.TXT_EnergyCost.Enabled And Me.EnergyFixedCostRequired) Then
                Me.TXT_EnergyCost.BackColor = HighlightColor
            Else
                Me.TXT_EnergyCost.BackColor = PrevControlBackColor
            End If
            If Me.TXT_MaxInitialCost.Enabled Then
                Me.TXT_MaxInitialCost.BackColor = HighlightColor
            Else
                Me.TXT_MaxInitialCost.BackColor = PrevControlBackColor
            End If

        ElseIf KeyCode = Keys.F1 Then

            KeyCode = 0

        End If

    End Sub

    Private Sub ToggleHighlightTwice_DEAD()

        SizingObjectiveUC_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Windows.Forms.Keys.F2))
        SizingObjectiveUC_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Windows.Forms.Keys.F2))

    End Sub

    Private Sub SizingObjectiveUC_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.LostFocus

    End Sub

    Private Sub SizingObjectiveUC_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged

    End Sub

    ''' <summary>
    ''' A new objective: its cost data handed on, the cost report's columns and cost units set for
    ''' it (as the sizing control window's OK sets them; the run shows its objective in these
    ''' units), and the checklist updated.
    ''' </summary>
    Private Sub ObjectiveChanged()
        Call Optimization.XferOptCostInfo()
        SetCostReportDefault(OutputData, -1, 0)
        SetOutputCostUnits(-1, 0)
        Call Optimization.SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' Acts only when the button becomes checked. Clearing this button is handled by the handler of
    ''' the newly chosen objective button.
    ''' </summary>
    Private Sub OPT_Obj_Monetary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Obj_Monetary.CheckedChanged

        ' // Outputs:  Optimization.OptimizationData

        If LoadFlag Then

            Exit Sub

        End If

        If OPT_Obj_Monetary.Checked Then

            Me.FRM_CostSettings.Visible = True
            Me.FRM_CostSettings.Enabled = True
            ' If Initial Cost was already checked, its handler does not fire, so CostSettingType
            ' is left as it was; the cost lists are rebuilt from the boxes below.
            Me.OPT_CostType_Initial.Checked = True
            ' Example: when Initial Cost has just become checked, its handler has already ticked
            ' Material and Installation and cleared the recurring boxes, so the rebuilt list is
            ' {Material, Installation} with a count of 2.
            Call UpdateMonetaryObjectiveCostTypes()

            ' The category is set after the list is rebuilt and before ObjectiveChanged, which
            ' passes both on.
            Optimization.OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary

            ObjectiveChanged()

        End If

    End Sub

    Private Sub OPT_Obj_FlowVolume_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Obj_FlowVolume.CheckedChanged

        ' // Outputs:  Optimization.OptimizationData

        If LoadFlag Then

            Exit Sub

        End If

        ' The count is set to 1 before the write because the index expression reads it, so the
        ' single entry lands in slot 1, where Load_OptimizationData reads an engineering
        ' objective. Only the category, the count and entry 1 change; the cost-setting type and
        ' the info-only list keep their values. The other three engineering handlers follow the
        ' same steps.
        If OPT_Obj_FlowVolume.Checked Then

            Me.FRM_CostSettings.Visible = False
            Optimization.OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
            Optimization.OptimizationData.NumObjectiveCostTypes = 1
            Optimization.OptimizationData.ObjectiveCostType(Optimization.OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypeFlowVolume
            ObjectiveChanged()

        End If

    End Sub

    Private Sub OPT_Obj_SurfaceArea_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Obj_SurfaceArea.CheckedChanged

        ' // Outputs:  Optimization.OptimizationData

        If LoadFlag Then

            Exit Sub

        End If

        If OPT_Obj_SurfaceArea.Checked Then

            Me.FRM_CostSettings.Visible = False
            Optimization.OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
            Optimization.OptimizationData.NumObjectiveCostTypes = 1
            Optimization.OptimizationData.ObjectiveCostType(Optimization.OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypeInnerSurface
            ObjectiveChanged()

        End If

    End Sub

    Private Sub OPT_Obj_PipeWeight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Obj_PipeWeight.CheckedChanged

        ' // Outputs:  Optimization.OptimizationData

        If LoadFlag Then

            Exit Sub

        End If

        If OPT_Obj_PipeWeight.Checked Then

            Me.FRM_CostSettings.Visible = False
            Optimization.OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
            Optimization.OptimizationData.NumObjectiveCostTypes = 1
            Optimization.OptimizationData.ObjectiveCostType(Optimization.OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypePipeWeight
            ObjectiveChanged()

        End If

    End Sub

    Private Sub OPT_Obj_PipeAndFluidWeight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Obj_PipeAndFluidWeight.CheckedChanged

        ' // Outputs:  Optimization.OptimizationData

        If LoadFlag Then

            Exit Sub

        End If

        If OPT_Obj_PipeAndFluidWeight.Checked Then

            Me.FRM_CostSettings.Visible = False
            Optimization.OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
            Optimization.OptimizationData.NumObjectiveCostTypes = 1
            Optimization.OptimizationData.ObjectiveCostType(Optimization.OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypePipeFluidWeight
            ObjectiveChanged()


        End If
    End Sub


    ''' <summary>
    ''' Initial cost: Material and Installation are ticked and enabled, while Maintenance and Energy
    ''' are cleared and disabled. Each box whose state actually changes raises its CheckedChanged
    ''' handler, which rebuilds the cost list at once. Because this button is already checked by
    ''' then, the recurring boxes are left out of that list.
    ''' </summary>
    Private Sub OPT_CostType_Initial_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_CostType_Initial.CheckedChanged

        If LoadFlag Then

            Exit Sub

        End If

        If OPT_CostType_Initial.Checked Then

            Me.LBL_RecurringCosts.Text = "Recurring Cost Settings:"
            Me.CHK_MaterialCost.Enabled = True
            Me.CHK_MaterialCost.Checked = True
            Me.CHK_InstallationCost.Enabled = True
            Me.CHK_InstallationCost.Checked = True

            Me.CHK_MaintenanceCost.Enabled = False
            Me.CHK_MaintenanceCost.Checked = False
            Me.CHK_EnergyCost.Enabled = False
            Me.CHK_EnergyCost.Checked = False

            Me.FRM_MaxInitialCost.Visible = False
            ' Clearing the text does not change CostSettings.MaxInitialCost. That value is
            ' rewritten only when UpdateSizingPeriodData next runs, where a result of 0 or less
            ' becomes -1.
            Me.TXT_MaxInitialCost.Text = ""
            Call SetMaxInitialCostFields()

            Me.FRM_EnergyCost.Visible = False
            Me.FRM_SystemLife.Visible = False

            ' CostSettingType is stored last, after the checkbox handlers above have rebuilt the
            ' cost list.
            Optimization.OptimizationData.CostSettingType = costsettingtypeEnum.costsettingtypeInitialCost

        End If

    End Sub

    ''' <summary>
    ''' Initial cost with energy shown: Energy is ticked, and Maintenance is offered but cleared.
    ''' This button is already checked when the box handlers run, so
    ''' UpdateMonetaryObjectiveCostTypes puts ticked Maintenance and Energy into the info-only list.
    ''' Example: Material, Installation and Energy ticked gives a count of 2 with {Material,
    ''' Installation} and info-only {Operation}.
    ''' </summary>
    Private Sub OPT_CostType_InitialEnergy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_CostType_InitialEnergy.CheckedChanged

        If LoadFlag Then

            Exit Sub

        End If

        If OPT_CostType_InitialEnergy.Checked Then

            Me.LBL_RecurringCosts.Text = "Recurring Cost Settings (Info Only):"
            Me.FRM_EnergyCost.Visible = True
            Me.FRM_SystemLife.Visible = True
            Me.CHK_MaterialCost.Enabled = True
            Me.CHK_MaterialCost.Checked = True
            Me.CHK_InstallationCost.Enabled = True
            Me.CHK_InstallationCost.Checked = True
            Me.CHK_MaintenanceCost.Enabled = True
            Me.CHK_MaintenanceCost.Checked = False
            Me.CHK_EnergyCost.Enabled = True
            Me.CHK_EnergyCost.Checked = True

            Me.FRM_MaxInitialCost.Visible = False
            Me.TXT_MaxInitialCost.Text = ""
            Call SetMaxInitialCostFields()

            Optimization.OptimizationData.CostSettingType = costsettingtypeEnum.costsettingtypeInitialCostShowEnergy

        End If
    End Sub

    ''' <summary>
    ''' Recurring cost: Maintenance is enabled but its tick is left as it was, so it counts only if
    ''' already ticked. The cost list is rebuilt only through the box handlers, which fire just for
    ''' boxes whose state changes here. A later tick change rebuilds it with every ticked box
    ''' counted; for example, all four ticked gives a count of 4.
    ''' </summary>
    Private Sub OPT_CostType_Recurring_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_CostType_Recurring.CheckedChanged

        If LoadFlag Then

            Exit Sub

        End If

        If OPT_CostType_Recurring.Checked Then

            Me.LBL_RecurringCosts.Text = "Recurring Cost Settings:"
            Me.FRM_EnergyCost.Visible = True
            Me.FRM_SystemLife.Visible = True
            Me.CHK_MaterialCost.Enabled = True
            Me.CHK_MaterialCost.Checked = True
            Me.CHK_InstallationCost.Enabled = True
            Me.CHK_InstallationCost.Checked = True
            Me.CHK_MaintenanceCost.Enabled = True
            Me.CHK_EnergyCost.Enabled = True
            Me.CHK_EnergyCost.Checked = True

            Me.FRM_MaxInitialCost.Visible = False
            Me.TXT_MaxInitialCost.Text = ""
            Call SetMaxInitialCostFields()

            Optimization.OptimizationData.CostSettingType = costsettingtypeEnum.costsettingtypeRecurringCost

        End If
    End Sub

    ''' <summary>
    ''' Same box set-up as recurring cost, but the limit frame is shown. SetMaxInitialCostFields
    ''' enables its fields because Energy has just been ticked, provided the system-life frame is
    ''' enabled.
    ''' </summary>
    Private Sub OPT_CostType_RecurringWithLimit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_CostType_RecurringWithLimit.CheckedChanged

        If LoadFlag Then

            Exit Sub

        End If

        If OPT_CostType_RecurringWithLimit.Checked Then

            Me.LBL_RecurringCosts.Text = "Recurring Cost Settings:"
            Me.FRM_EnergyCost.Visible = True
            Me.FRM_SystemLife.Visible = True
            Me.CHK_MaterialCost.Enabled = True
            Me.CHK_MaterialCost.Checked = True
            Me.CHK_InstallationCost.Enabled = True
            Me.CHK_InstallationCost.Checked = True
            Me.CHK_MaintenanceCost.Enabled = True
            Me.CHK_EnergyCost.Enabled = True
            Me.CHK_EnergyCost.Checked = True

            Me.FRM_MaxInitialCost.Visible = True
            Me.TXT_MaxInitialCost.Text = ""
            Call SetMaxInitialCostFields()

            Optimization.OptimizationData.CostSettingType = costsettingtypeEnum.costsettingtypeRecurringCostWithLimit

        End If
    End Sub

    ''' <summary>
    ''' Maintenance and Energy also decide SystemLifeEnabled, so the limit fields are refreshed
    ''' after the list rebuild. The Material and Installation handlers skip that step.
    ''' </summary>
    Private Sub CHK_MaintenanceCost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_MaintenanceCost.CheckedChanged

        If LoadFlag Then

            Exit Sub

        End If

        Call UpdateMonetaryObjectiveCostTypes()

        Call SetMaxInitialCostFields()

    End Sub

    Private Sub CHK_EnergyCost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_EnergyCost.CheckedChanged

        If LoadFlag Then

            Exit Sub

        End If

        Call UpdateMonetaryObjectiveCostTypes()

        Call SetMaxInitialCostFields()

    End Sub

    Private Sub CMB_MinOrMax_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_MinOrMax.SelectedIndexChanged

        If LoadFlag Then

            Exit Sub

        End If

        ' The list index is stored as the flag. With no entry selected it is -1, and the title
        ' below stays as it was.
        Optimization.OptimizationData.MinMaxFlag = Me.CMB_MinOrMax.SelectedIndex

        Select Case Optimization.OptimizationData.MinMaxFlag
            Case 0
                Me.FRM_CostSettings.Text = "Options to Minimize Monetary Cost"
            Case 1
                Me.FRM_CostSettings.Text = "Options to Maximize Monetary Cost"
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the monetary cost list from zero in a fixed order (Material, Installation,
    ''' Maintenance, Operation), filling slots 1 up to the count. Slots past the new count keep old
    ''' values, but the Load loop reads only up to the count. Maintenance and Energy go to the
    ''' info-only list under Initial Cost with Energy, are dropped under plain Initial Cost, and are
    ''' counted otherwise. XferOptCostInfo is not called here, only SetOptControlStatus.
    ''' </summary>
    Private Sub UpdateMonetaryObjectiveCostTypes()

        ' // Outputs:  Optimization.OptimizationData

        Optimization.OptimizationData.NumObjectiveCostTypes = 0
        Optimization.OptimizationData.InfoOnlyCostTypes.Clear()    'NEW Info Costs

        If Me.CHK_MaterialCost.Checked Then

            Optimization.OptimizationData.NumObjectiveCostTypes = Optimization.OptimizationData.NumObjectiveCostTypes + 1
            Optimization.OptimizationData.ObjectiveCostType(Optimization.OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypeMaterial

        End If

        If Me.CHK_InstallationCost.Checked Then

            Optimization.OptimizationData.NumObjectiveCostTypes = Optimization.OptimizationData.NumObjectiveCostTypes + 1
            Optimization.OptimizationData.ObjectiveCostType(Optimization.OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypeInstallation

        End If

        If Me.CHK_MaintenanceCost.Checked Then

            If Me.OPT_CostType_InitialEnergy.Checked Then

                Optimization.OptimizationData.InfoOnlyCostTypes.Add(optobjCostTypeEnum.optobjCostTypeMaintenance)

            ElseIf Me.OPT_CostType_Initial.Checked Then

            Else
                Optimization.OptimizationData.NumObjectiveCostTypes = Optimization.OptimizationData.NumObjectiveCostTypes + 1
                Optimization.OptimizationData.ObjectiveCostType(Optimization.OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypeMaintenance
            End If
        End If

        If Me.CHK_EnergyCost.Checked Then

            If Me.OPT_CostType_InitialEnergy.Checked Then

                Optimization.OptimizationData.InfoOnlyCostTypes.Add(optobjCostTypeEnum.optobjCostTypeOperation)

            ElseIf Me.OPT_CostType_Initial.Checked Then

            Else
                Optimization.OptimizationData.NumObjectiveCostTypes = Optimization.OptimizationData.NumObjectiveCostTypes + 1
                Optimization.OptimizationData.ObjectiveCostType(Optimization.OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypeOperation
            End If
        End If
        Call Optimization.SetOptControlStatus()

    End Sub

    Private Sub CHK_MaterialCost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_MaterialCost.CheckedChanged

        If LoadFlag Then

            Exit Sub

        End If

        Call UpdateMonetaryObjectiveCostTypes()

    End Sub

    Private Sub CHK_InstallationCost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_InstallationCost.CheckedChanged

        If LoadFlag Then

            Exit Sub

        End If

        Call UpdateMonetaryObjectiveCostTypes()

    End Sub

    ''' <summary>
    ''' Stores the energy source and the fixed-cost fields together. Any state other than the
    ''' database button being checked stores the fixed-cost source, including neither button being
    ''' checked. Units are stored as the combos' display text, which LoadSysLifeAndEnergyData looks
    ''' up when selecting them again.
    ''' </summary>
    Private Sub UpdateEnergyCostData()

        If Me.OPT_EnergyCostSource_CostDatabases.Checked Then

            Optimization.CostSettings.EnergyCostSource = costsettingsourceEnum.costsettingsourceListCosts

        Else

            Optimization.CostSettings.EnergyCostSource = costsettingsourceEnum.costsettingsourceOtherInformation

        End If

        Optimization.CostSettings.EnergyCostValue = CSng(ConvertToNumber(Me.TXT_EnergyCost.Text))
        Optimization.CostSettings.EnergyCostUnits = Me.CMB_EnergyMonetaryUnit.Text
        Optimization.CostSettings.EnergyCostPerUnits = Me.CMB_EnergyCostPerUnits.Text

        Call Optimization.XferOptCostInfo()

    End Sub

    ''' <summary>
    ''' Writes every life, rate and limit field at once, whichever control triggered the call, then
    ''' passes the settings on with XferOptCostInfo.
    ''' </summary>
    Private Sub UpdateSizingPeriodData()

        ' // Outputs: Optimization.CostSettings

        Optimization.CostSettings.SystemLife = CSng(ConvertToNumber(Me.TXT_Life.Text))
        ' With no unit chosen the string "None" is stored. LoadSysLifeAndEnergyData then shows the
        ' life only if UnitsExist accepts the stored units.
        If Me.CMB_SystemLifeUnits.SelectedIndex = -1 Then
            Optimization.CostSettings.SystemLifeUnits = "None"
        Else
            Optimization.CostSettings.SystemLifeUnits = Me.CMB_SystemLifeUnits.Text
        End If

        Optimization.CostSettings.InterestRate = CommonNumbers.CSingle(Me.TXT_InterestRate.Text, False, False)
        Optimization.CostSettings.InflationRate = CommonNumbers.CSingle(Me.TXT_InflationRate.Text, False, False)
        Optimization.CostSettings.RatePerPeriod = Me.CMB_RatePerPeriod.Text

        Optimization.CostSettings.MaxInitialCost = CommonNumbers.CSingle(Me.TXT_MaxInitialCost.Text, False, False)
        ' A limit of 0 or below is stored as -1. Example: typing 0 stores -1, which
        ' LoadSysLifeAndEnergyData later shows as a blank box.
        If Optimization.CostSettings.MaxInitialCost <= 0.0! Then
            Optimization.CostSettings.MaxInitialCost = -1.0!
        End If
        Optimization.CostSettings.MaxInitialCostUnits = Me.CMB_MaxInitialCostUnits.Text


        Call Optimization.XferOptCostInfo()

    End Sub

    ''' <summary>
    ''' A unit change stores the full set of energy settings, not just the changed unit.
    ''' </summary>
    Private Sub CMB_EnergyMonetaryUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EnergyMonetaryUnit.SelectedIndexChanged

        If LoadFlag Then

            Exit Sub

        End If

        Call UpdateEnergyCostData()

    End Sub

    Private Sub CMB_EnergyCostPerUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EnergyCostPerUnits.SelectedIndexChanged

        If LoadFlag Then

            Exit Sub

        End If

        Call UpdateEnergyCostData()

    End Sub

    ''' <summary>
    ''' The energy cost is stored when focus leaves the box, not while typing.
    ''' </summary>
    Private Sub TXT_EnergyCost_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_EnergyCost.Leave

        If LoadFlag Then

            Exit Sub

        End If

        Call UpdateEnergyCostData()

    End Sub

    ''' <summary>
    ''' Rates are stored on leaving the box, with no magnitude check, unlike life and limit.
    ''' </summary>
    Private Sub TXT_InterestRate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_InterestRate.Leave

        If LoadFlag Then

            Exit Sub

        End If

        Call UpdateSizingPeriodData()

    End Sub

    Private Sub TXT_InflationRate_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXT_InflationRate.Leave

        If LoadFlag Then

            Exit Sub

        End If

        Call UpdateSizingPeriodData()

    End Sub

    ''' <summary>
    ''' Any unit or period change stores all the sizing-period fields again.
    ''' </summary>
    Private Sub CMB_SystemLifeUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_SystemLifeUnits.SelectedIndexChanged

        If LoadFlag Then

            Exit Sub

        End If

        Call UpdateSizingPeriodData()

    End Sub

    Private Sub CMB_RatePerPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_RatePerPeriod.SelectedIndexChanged

        If LoadFlag Then

            Exit Sub

        End If

        Call UpdateSizingPeriodData()

    End Sub

    Private Sub CMB_MaxInitialCostUnits_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_MaxInitialCostUnits.SelectedIndexChanged

        If LoadFlag Then

            Exit Sub

        End If

        Call UpdateSizingPeriodData()

    End Sub

    ''' <summary>
    ''' Shows a fixed description of the four cost-setting types. It neither reads nor changes any
    ''' settings.
    ''' </summary>
    Private Sub BTN_CostSettingsInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CostSettingsInfo.Click
        Dim TMsg As String

        ' TMsg starts as Nothing, which VB string concatenation treats as an empty string.
        TMsg &= "Initial Cost:" & ControlChars.NewLine
        TMsg &= "   Performs sizing calculations with the initial cost" & ControlChars.NewLine
        TMsg &= "   of the system as the objective. Both Material" & ControlChars.NewLine
        TMsg &= "   and Installation costs can be included." & ControlChars.NewLine
        TMsg &= "" & ControlChars.NewLine

        TMsg &= "Initial Cost, Show Energy (Info only):" & ControlChars.NewLine
        TMsg &= "   Performs sizing calculations with the initial cost" & ControlChars.NewLine
        TMsg &= "   of the system as the objective. The system energy" & ControlChars.NewLine
        TMsg &= "   costs are included for information only, and are not" & ControlChars.NewLine
        TMsg &= "   included as part of the sizing objective. Can include" & ControlChars.NewLine
        TMsg &= "   both Material and Installation costs." & ControlChars.NewLine
        TMsg &= "" & ControlChars.NewLine

        TMsg &= "Recurring Cost (Life Cycle):" & ControlChars.NewLine
        TMsg &= "   Performs sizing calculations with the both initial cost" & ControlChars.NewLine
        TMsg &= "   and the recurring costs of the system as the objective." & ControlChars.NewLine
        TMsg &= "   Can include Material, Installation, Maintenance, and" & ControlChars.NewLine
        TMsg &= "   Operation/Energy costs." & ControlChars.NewLine
        TMsg &= "" & ControlChars.NewLine

        TMsg &= "Recurring Cost with Initial Cost Limit:" & ControlChars.NewLine
        TMsg &= "   Performs sizing calculations with the both initial cost" & ControlChars.NewLine
        TMsg &= "   and the recurring costs of the system as the objective," & ControlChars.NewLine
        TMsg &= "   but includes a limit on the initial system cost." & ControlChars.NewLine
        TMsg &= "   Can include Material, Installation, Maintenance, and" & ControlChars.NewLine
        TMsg &= "   Operation/Energy costs." & ControlChars.NewLine

        MsgBox(TMsg, MsgBoxStyle.Information, AFTAppName)


    End Sub

    ''' <summary>
    ''' Stores the warning option at once. There is no LoadFlag guard, so Load's setting of this box
    ''' writes the same value back.
    ''' </summary>
    Private Sub CHK_AlwaysWarn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_AlwaysWarn.CheckedChanged

        If Me.CHK_AlwaysWarn.CheckState = CheckState.Checked Then
            Optimization.CostSettings.WarnForNoPipeSubCosts = True
        Else
            Optimization.CostSettings.WarnForNoPipeSubCosts = False
        End If
    End Sub
End Class
