' Drives the cost-category grid of the sizing objective panel, where each cost row (material,
' installation, energy, maintenance) acts as a group of radio buttons choosing sized, cost
' reported only, or not considered. Grid clicks, the cost profile list and the three sizing-level
' buttons all edit grid cells and then route through GridSelectionChanged. That method reads the
' grid back, picks the matching cost profile, enables the dependent frames, writes the per-cost
' optimization levels into OptimizationData and saves the grid state. Shared flags coordinate the
' handlers: LoadFlag suppresses most of them during file loading, StatusUpdateQueued defers
' SetOptControlStatus to the outermost caller, and listBoxSelectFlag stops the grid from rewriting
' a list selection. LockStatusChanged locks or unlocks the panel's controls to follow
' PanelLockStatus(0).
#Region "Imports"
Imports DevExpress.XtraBars.Docking2010.BaseButton
Imports DevExpress.XtraEditors
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms.Control
Imports System.Xml.Serialization
Imports RENVEVIA.CodeTimer
Imports Microsoft.Win32
Imports DevExpress.Utils.Extensions
Imports RENVEVIA
Imports ComponentData.clsPipeSystem
Imports DevExpress.XtraBars.Docking2010
Imports C1.Win.C1FlexGrid.Classic


#End Region

Partial Friend Class SizingObjective_UC
    Inherits System.Windows.Forms.UserControl


#Region "'Methods'"

#Region "Cost Categories"


    ''' <summary>
    ''' Acts on the cell last reported by GRD_CostTypes_MouseEnterCell (mouseRow, mouseCol) rather
    ''' than on the click position, and makes the clicked row behave as one radio group.
    ''' </summary>
    Private Sub GRD_CostTypes_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' While the panel is locked the click only shows the lock notice and the grid is left
        ' untouched.
        If OptimizationData.PanelLockStatus(0) Then
            ShowLockNearMouse()
            Exit Sub
        End If

        Dim MGd As RENVEVIAGrid = GRD_CostTypes
        With MGd
            ' These limits match the columns RefreshGridColumnsEnabled hatches: without sizing
            ' only column 3 is live, in cost-report mode columns 2 and 3, so clicks on hatched
            ' cells are ignored before anything changes.
            If OPT_NoSizing.Checked Then
                If mouseCol < 3 Then Exit Sub
            ElseIf OPT_CostReport.Checked Then
                If mouseCol < 2 Then Exit Sub
            End If
            ' Raised so the nested GridSelectionChanged skips its own SetOptControlStatus; it runs
            ' once below and the flag is then cleared.
            StatusUpdateQueued = True
            ' Row 0 is the header and column 0 is not a choice. The clicked cell is checked first
            ' and every other checked cell in the row is then cleared; e.g. energy checked in
            ' column 1, click column 2, and only column 2 stays checked.
            If mouseCol >= 1 And mouseCol <= 3 And mouseRow > 0 Then
                'The row, col are the par radio button of interest, the +/- 1 are
                'to describe disjoint radio buttons.
                CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, mouseRow, mouseCol)
                With GRD_CostTypes
                    Dim j As Integer = MGd.Cols - 1
                    For i = 1 To j
                        If Not i = mouseCol Then
                            If CommonControls.GetGridRadioButtonState(GRD_CostTypes, mouseRow, i) = CellCheckedSettings.flexChecked Then
                                CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, mouseRow, i)
                            End If
                        End If
                    Next
                End With
            End If
        End With
        MGd = Nothing
        GRD_CostTypes.Refresh()
        ' True marks the model as changed, unless a file is loading.
        GridSelectionChanged(True)
        If Not LoadFlag Then SetOptControlStatus()

        StatusUpdateQueued = False

    End Sub

    ''' <summary>
    ''' Central recalculation run after any grid change: reads the grid into a 4 by 3 state array,
    ''' derives the profile, frame enabling and optimization levels from it, then persists the grid
    ''' state.
    ''' </summary>
    Private Sub GridSelectionChanged(ByVal UpdateModelSaveFlag As Boolean)
        Dim MGd As RENVEVIAGrid = GRD_CostTypes
        Dim i As Integer, j As Integer

        ' Held raised for the whole recalculation and cleared as the last step.
        GridChangingFlag = True


        Dim YesCost As CellCheckedSettings = CellCheckedSettings.flexChecked
        ' Indexed (cost, column): costs 0 to 3 are material, installation, energy and maintenance,
        ' going by the levels written below; columns 0 to 2 are grid columns 1 to 3, i.e. sized,
        ' cost report only, none.
        Dim RENVEVIACost(3, 2) As CellCheckedSettings

        If UpdateModelSaveFlag And Not (LoadFlag) Then
            FORMSizingPanel.SetModelSaveFlag()
        End If

        Dim CostRepType As String 'X (or y) below stands for the row the obj. exists on.
        '    col1       col2      col3
        'row1	 X(!)       X(?)      y(?)                Note: This table pertains
        'row2	 X(!)       X(?)      y(?)                to a certain obj. row on
        'row3   X(!)       y(?)	   Y                   the grid. The (!) & (?)
        'row4   y(?)       Y         Y                   may be X or not, depending
        '                                                specific obj. on grid.
        'Table below pertains to whether each obj. row is chosen
        '0=no object selected on grid
        'X=Yes,Chosen & Cost only   ?=No, but Cost also reported
        Dim RowRepeat As Integer = 1
        With MGd
            ' Grid row 4 is not a cost row. Mapping: row 2 to index 0, row 3 to 1, row 4 skipped
            ' with RowRepeat raised to 2, row 5 to 2, row 6 to 3. The array bounds hold the grid
            ' to rows up to 6 and columns up to 3.
            For i = 2 To .Rows - 1
                If i <> 4 Then
                    For j = 1 To .Cols - 1
                        RENVEVIACost(i - 1 - RowRepeat, j - 1) = CommonControls.GetGridRadioButtonState(GRD_CostTypes, i, j)
                    Next
                Else
                    RowRepeat += 1
                End If
            Next
        End With
        MGd = Nothing

        ' Compares against the three presets LSB_CostProfiles_SelectedIndexChanged writes; any
        ' other combination selects index 3 and leaves CostSettingType as it was.
        ' listBoxSelectFlag keeps the selection untouched when the list box itself started this
        ' change.
        If ((RENVEVIACost(0, 0) = YesCost) And (RENVEVIACost(1, 0) = YesCost) And (RENVEVIACost(2, 2) = YesCost) And (RENVEVIACost(3, 2) = YesCost)) Then '("Initial Only")
            If Not listBoxSelectFlag Then LSB_CostProfiles.SelectedIndex = 0
            OptimizationData.CostSettingType = costsettingtypeEnum.costsettingtypeInitialCost
        ElseIf ((RENVEVIACost(0, 0) = YesCost) And (RENVEVIACost(1, 0) = YesCost) And (RENVEVIACost(2, 1) = YesCost) And (RENVEVIACost(3, 2) = YesCost)) Then '("Initial & Energy"
            If Not listBoxSelectFlag Then LSB_CostProfiles.SelectedIndex = 1
            OptimizationData.CostSettingType = costsettingtypeEnum.costsettingtypeInitialCostShowEnergy
        ElseIf ((RENVEVIACost(0, 0) = YesCost) And (RENVEVIACost(1, 0) = YesCost) And (RENVEVIACost(2, 0) = YesCost) And (RENVEVIACost(3, 2) = YesCost)) Then '("Initial + Subsequent Costs"
            If Not listBoxSelectFlag Then LSB_CostProfiles.SelectedIndex = 2
            ' The same grid pattern yields two setting types, picked by the initial cost limit
            ' checkbox.
            If FRM_InitialCostLimit.RENVEVIAChecked Then
                OptimizationData.CostSettingType = costsettingtypeEnum.costsettingtypeRecurringCostWithLimit
            Else
                OptimizationData.CostSettingType = costsettingtypeEnum.costsettingtypeRecurringCost
            End If
        Else
            'other cases not yet covered
            If Not listBoxSelectFlag Then LSB_CostProfiles.SelectedIndex = 3
        End If

        Dim ShowEnergyCostData As Boolean = False
        Dim ShowSystemLife As Boolean = False
        Dim ShowInitialCostLimit As Boolean = False

        ' Energy cost data is needed whenever energy is sized or reported.
        If ((RENVEVIACost(2, 0) = YesCost) Or (RENVEVIACost(2, 1) = YesCost)) Then 'Energy Cost Data needs to show/be enabled
            ShowEnergyCostData = True

            FRM_EnergyCost.Enabled = True

            If OPT_EnergyCostSource_CostDatabases.Checked Then
                ' During loading the entry controls are only enabled or disabled directly, without
                ' running the source option handlers; the database source turns manual entry off,
                ' this-information turns it on.
                If LoadFlag Then
                    'We're loading in data from a file, and don't want to set the checked state of these radio buttons 
                    'just yet.
                    LBL_EnergyCost.Enabled = False
                    TXT_EnergyCost.Enabled = False
                    CMB_EnergyMonetaryUnit.Enabled = False
                    LBL_EnergyPer.Enabled = False
                    CMB_EnergyCostPerUnits.Enabled = False
                Else
                    OPT_EnergyCostSource_CostDatabases_CheckedChanged(Nothing, Nothing)
                End If
            ElseIf OPT_EnergyCostSource_ThisInformation.Checked Then
                If LoadFlag Then
                    'We're loading in data from a file, and don't want to set the checked state of these radio buttons 
                    'just yet.
                    LBL_EnergyCost.Enabled = True
                    TXT_EnergyCost.Enabled = True
                    CMB_EnergyMonetaryUnit.Enabled = True
                    LBL_EnergyPer.Enabled = True
                    CMB_EnergyCostPerUnits.Enabled = True
                Else
                    OPT_EnergyCostSource_ThisInformation_CheckedChanged(Nothing, Nothing)
                End If
            Else
                ' When neither source is chosen, entering the information here becomes the
                ' default.
                OPT_EnergyCostSource_ThisInformation.Checked = True
            End If
        Else
            FRM_EnergyCost.Enabled = False
        End If

        ' System life is needed when energy or maintenance costs are sized or reported; the
        ' initial cost limit is offered only in sizing mode. When not needed the limit is also
        ' unchecked, so it cannot stay checked inside a disabled frame.
        If ((RENVEVIACost(2, 0) = YesCost) Or (RENVEVIACost(2, 1) = YesCost) Or (RENVEVIACost(3, 0) = YesCost) Or (RENVEVIACost(3, 1) = YesCost)) Then 'Life Data NeedsTo show/be enabled

            ShowSystemLife = True
            ShowInitialCostLimit = OPT_Size.Checked
            FRM_InitialCostLimit.Enabled = ShowInitialCostLimit
            FRM_SystemLife.Enabled = True

        Else
            FRM_SystemLife.Enabled = False
            FRM_InitialCostLimit.Enabled = False
            FRM_InitialCostLimit.RENVEVIAChecked = False

        End If

        'And finally, adjust the optimization level flags
        If RENVEVIACost(0, 0) = YesCost Then
            ' For each cost the first checked column wins; if a row has no checked cell its level
            ' keeps its previous value.
            OptimizationData.MaterialOptLevel = optlevelEnum.optlevelDiscrete
        ElseIf RENVEVIACost(0, 1) = YesCost Then
            OptimizationData.MaterialOptLevel = optlevelEnum.optlevelCostReportOnly
        ElseIf RENVEVIACost(0, 2) = YesCost Then
            OptimizationData.MaterialOptLevel = optlevelEnum.optlevelNone
        End If

        If RENVEVIACost(1, 0) = YesCost Then
            OptimizationData.InstallOptLevel = optlevelEnum.optlevelDiscrete
        ElseIf RENVEVIACost(1, 1) = YesCost Then
            OptimizationData.InstallOptLevel = optlevelEnum.optlevelCostReportOnly
        ElseIf RENVEVIACost(1, 2) = YesCost Then
            OptimizationData.InstallOptLevel = optlevelEnum.optlevelNone
        End If

        If RENVEVIACost(2, 0) = YesCost Then
            OptimizationData.EnergyOptLevel = optlevelEnum.optlevelDiscrete
        ElseIf RENVEVIACost(2, 1) = YesCost Then
            OptimizationData.EnergyOptLevel = optlevelEnum.optlevelCostReportOnly
        ElseIf RENVEVIACost(2, 2) = YesCost Then
            OptimizationData.EnergyOptLevel = optlevelEnum.optlevelNone
        End If

        If RENVEVIACost(3, 0) = YesCost Then
            OptimizationData.MaintOptLevel = optlevelEnum.optlevelDiscrete
        ElseIf RENVEVIACost(3, 1) = YesCost Then
            OptimizationData.MaintOptLevel = optlevelEnum.optlevelCostReportOnly
        ElseIf RENVEVIACost(3, 2) = YesCost Then
            OptimizationData.MaintOptLevel = optlevelEnum.optlevelNone
        End If

        UpdateObjectiveCostTypes()


        ' Skipped during loading, or when the calling handler has queued the status update for
        ' itself.
        If Not LoadFlag And Not StatusUpdateQueued Then SetOptControlStatus()
        ToggleHighlightTwice()
        ' Saved last, so the stored grid state includes every change made above.
        SaveObjectiveGridState()

        GridChangingFlag = False

    End Sub

    Private Sub GRD_CostTypes_MouseDown(sender As Object, e As MouseEventArgs)
        'facilitates construction of the tooltip
        MouseX = e.X + 7
        MouseY = e.Y - 7
    End Sub

    Private Sub GRD_CostTypes_MouseEnterCell(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs)
        ' Remembered here for GRD_CostTypes_Click, which reads these instead of the click
        ' location.
        mouseCol = e.Col
        mouseRow = e.Row
        ' In cost-report mode column 1 is the disabled one, and its tooltip text is the one set in
        ' OPT_CostReport_CheckedChanged. Without sizing, columns 1 and 2 each get their own text.
        If OPT_CostReport.Checked Then
            If e.Col = 1 Then
                TT_DisableInfo.Active = True
            Else
                TT_DisableInfo.Active = False
            End If
        ElseIf OPT_NoSizing.Checked Then
            If e.Col = 1 Then
                TT_DisableInfo.SetToolTip(GRD_CostTypes, "This cost option is currently unavailable. Select 'Perform Sizing' to enable.")
                TT_DisableInfo.Active = True
            ElseIf e.Col = 2 Then
                TT_DisableInfo.SetToolTip(GRD_CostTypes, "This cost option is currently unavailable. Select 'Calculate Cost, Do Not Size' or 'Perform Sizing' to enable.")
                TT_DisableInfo.Active = True
            Else
                TT_DisableInfo.Active = False
            End If
        Else
            TT_DisableInfo.Active = False
        End If

    End Sub
    Private Sub LSB_CostProfiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Skipped while loading, so loaded grid states are not replaced by a preset.
        If LoadFlag Then Exit Sub
        Dim MGd As RENVEVIAGrid = GRD_CostTypes
        Dim i As Integer, j As Integer

        ' Index 3 is the custom combination and keeps the grid as is. Any other index first clears
        ' every cell, so only the preset is left checked; an index outside 0 to 3 leaves the grid
        ' empty.
        If Not LSB_CostProfiles.SelectedIndex = 3 Then
            'Need to clear all the buttons, as the combined selections can become jumbled.
            With MGd
                For i = 1 To .Rows - 1
                    For j = 1 To .Cols - 1
                        CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, i, j)
                    Next
                Next
            End With
        End If

        ' Every preset sizes material and installation (rows 2 and 3, column 1) and ignores
        ' maintenance (row 6, column 3); only energy on row 5 differs. E.g. index 1 checks row 5
        ' column 2, read back as RENVEVIACost(2, 1), giving InitialCostShowEnergy.
        Select Case LSB_CostProfiles.SelectedIndex
            Case 0
                CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 2, 1)
                CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 3, 1)

                CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 5, 3)
                CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 6, 3)
            Case 1
                CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 2, 1)
                CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 3, 1)

                CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 5, 2)
                CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 6, 3)
            Case 2
                CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 2, 1)
                CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 3, 1)

                CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 5, 1)
                CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 6, 3)
            Case 3
                'Leave as is
        End Select

        MGd.Refresh()

        MGd = Nothing

        ' Raised only around this call so GridSelectionChanged does not write the index back.
        listBoxSelectFlag = True
        GridSelectionChanged(True)
        listBoxSelectFlag = False
    End Sub

#End Region

#Region "Sizing Levels, Info"

    ''' <summary>
    ''' CheckedChanged also fires when the option is unchecked, so work is done only on the button
    ''' becoming checked, and never while loading.
    ''' </summary>
    Private Sub OPT_NoSizing_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not OPT_NoSizing.Checked Then Exit Sub
        If LoadFlag Then Exit Sub

        'unique to this case:
        StatusUpdateQueued = True
        ' Marks a sizing-level switch in progress until the end of the handler.
        SizingLevelChanging = True
        TT_DisableInfo.SetToolTip(GRD_CostTypes, "This cost option is currently unavailable. Select 'Calculate Cost, Do Not Size' or 'Perform Sizing' to enable.")

        ' Level 0 is no sizing; cost report uses 2 and sizing 4 or 5.
        OptimizationData.OptimizeLevel = 0

        ' Forces every cost row to "none" and, through the GridSelectionChanged it calls, pushes
        ' those levels into OptimizationData.
        RefreshGridColumnsEnabled()
        FORMSizingPanel.OptLevelChanged()
        LSB_CostProfiles.Enabled = False

        SetSizingLevelButtonColors()


        ' Records the mode being entered as previousSizingLevel.
        previousSizingLevel = optlevelEnum.optlevelNone
        UpdateObjectiveCostTypes()

        If Not LoadFlag Then SetOptControlStatus()

        StatusUpdateQueued = False
        ' With no sizing the objective and cost settings are hidden.
        FRM_Objective.Visible = False
        FRM_CostSettings.Visible = False
        SizingLevelChanging = False
    End Sub

    ''' <summary>
    ''' Switches to calculating costs without sizing; guarded like the other level handlers.
    ''' </summary>
    Private Sub OPT_CostReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not OPT_CostReport.Checked Then Exit Sub
        If LoadFlag Then Exit Sub

        'unique to this case:
        StatusUpdateQueued = True
        SizingLevelChanging = True
        TT_DisableInfo.SetToolTip(GRD_CostTypes, "This cost option is currently unavailable. Select 'Perform Sizing' to enable.")

        OptimizationData.OptimizeLevel = 2

        RefreshGridColumnsEnabled()
        FORMSizingPanel.OptLevelChanged()

        SetSizingLevelButtonColors()
        LSB_CostProfiles.Enabled = False

        ' The grid state is restored after the columns are refreshed, then re-read with False so
        ' the model is not marked as changed.
        RestorePreviousGridState()
        previousSizingLevel = optlevelEnum.optlevelCostReportOnly

        GridSelectionChanged(False)
        UpdateObjectiveCostTypes()

        If Not LoadFlag Then SetOptControlStatus()

        StatusUpdateQueued = False
        FRM_Objective.Visible = True
        ' Cost settings are shown only for a monetary objective.
        If (OPT_Obj_Monetary.Checked) Then FRM_CostSettings.Visible = True
        SizingLevelChanging = False
    End Sub

    ''' <summary>
    ''' Switches to full sizing; the level and previousSizingLevel both follow OptLevelIsDiscrete.
    ''' </summary>
    Private Sub OPT_Size_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not OPT_Size.Checked Then Exit Sub
        If LoadFlag Then Exit Sub

        StatusUpdateQueued = True
        SizingLevelChanging = True
        ' Discrete sizing uses level 5, continuous 4.
        If OptimizationData.OptLevelIsDiscrete Then
            OptimizationData.OptimizeLevel = 5
        Else
            OptimizationData.OptimizeLevel = 4
        End If

        SetSizingLevelButtonColors()
        RefreshGridColumnsEnabled()
        FORMSizingPanel.OptLevelChanged()

        ' The cost profile list is enabled only in sizing mode; the other two modes disable it.
        LSB_CostProfiles.Enabled = True


        RestorePreviousGridState()
        If OptimizationData.OptLevelIsDiscrete Then
            previousSizingLevel = optlevelEnum.optlevelDiscrete
        Else
            previousSizingLevel = optlevelEnum.optlevelContinous
        End If


        GridSelectionChanged(False)
        UpdateObjectiveCostTypes()

        ' This is necessary! Engineering cost databases need to be initialized here when we first load up
        ' an input file with optimization set up. This problem came up when, after opening a file, pipe-by-pipe
        ' cost data was being lost.  See RT Program "OptimizationCostTesting.rtp".
        For Pipeindex = 1 To GlobalDeclarations.MaxPipeIndex
            With GlobalDeclarations.PipeObj(Pipeindex)
                ' Only pipes flagged for optimization are synced, using the range number looked up
                ' from the pipe's size range name.
                If .OptimizeFlag > 0 Then
                    Optimization_Mod.SyncSinglePipeCostDatabasesWithCandSetDBs(Pipeindex, GetPipeSizeRangeNumber(.PipeSizeRangeName))
                End If
            End With
        Next


        If Not LoadFlag Then SetOptControlStatus()

        StatusUpdateQueued = False

        FRM_Objective.Visible = True
        If (OPT_Obj_Monetary.Checked) Then FRM_CostSettings.Visible = True
        SizingLevelChanging = False

    End Sub
    ''' <summary>
    ''' All three buttons are reset before the checked one is highlighted; if none is checked they
    ''' all stay plain.
    ''' </summary>
    Private Sub SetSizingLevelButtonColors()
        OPT_Size.BackColor = SystemColors.ButtonFace
        OPT_CostReport.BackColor = SystemColors.ButtonFace
        OPT_NoSizing.BackColor = SystemColors.ButtonFace
        If OPT_Size.Checked Then
            OPT_Size.BackColor = Color.LightYellow
        ElseIf OPT_CostReport.Checked Then
            OPT_CostReport.BackColor = Color.LightYellow
        ElseIf OPT_NoSizing.Checked Then
            OPT_NoSizing.BackColor = Color.LightYellow
        End If
    End Sub
    ''' <summary>
    ''' Changes which grid columns are available for the current sizing level, moves checks out of
    ''' columns that become unavailable, then recalculates.
    ''' </summary>
    Private Sub RefreshGridColumnsEnabled()

        ' No sizing: each cost row is forced to column 3 and columns 1 and 2 lose their radio
        ' buttons.
        If OPT_NoSizing.Checked Then
            For i = 2 To GRD_CostTypes.Rows - 1
                If i <> 4 Then
                    CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, i, 3)
                    With GRD_CostTypes
                        For j = 1 To GRD_CostTypes.Cols - 1
                            If Not j = 3 Then
                                If CommonControls.GetGridRadioButtonState(GRD_CostTypes, i, j) = CellCheckedSettings.flexChecked Then
                                    CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, i, j)
                                End If
                            End If
                        Next
                    End With
                    ' Removing the checkbox and hatching the cell marks it unavailable; the click
                    ' handler rejects these columns too.
                    CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexNoCheckbox, i, 1)
                    CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexNoCheckbox, i, 2)
                    CommonControls.SetGridHatchStyle(GRD_CostTypes, Drawing2D.HatchStyle.LightDownwardDiagonal, i, 1)
                    CommonControls.SetGridHatchStyle(GRD_CostTypes, Drawing2D.HatchStyle.LightDownwardDiagonal, i, 2)
                    CommonControls.SetGridHatchForeColor(GRD_CostTypes, Color.Black, i, 1)
                    CommonControls.SetGridHatchForeColor(GRD_CostTypes, Color.Black, i, 2)
                End If
            Next
        ElseIf OPT_CostReport.Checked Then
            For i = 2 To GRD_CostTypes.Rows - 1
                If i <> 4 Then
                    ' Cost report: column 2 gets its button back unchecked and its hatching
                    ' removed, and a check in column 1 moves to column 2, so a sized cost becomes
                    ' report only.
                    If CommonControls.GetGridRadioButtonState(GRD_CostTypes, i, 2) = CellCheckedSettings.flexNoCheckbox Then
                        CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, i, 2)
                    End If
                    CommonControls.ClearGridHatching(GRD_CostTypes, i, 2)

                    If CommonControls.GetGridRadioButtonState(GRD_CostTypes, i, 1) = CellCheckedSettings.flexChecked Then
                        CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, i, 1)
                        CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, i, 2)
                    End If
                    CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexNoCheckbox, i, 1)
                    CommonControls.SetGridHatchStyle(GRD_CostTypes, Drawing2D.HatchStyle.LightDownwardDiagonal, i, 1)
                    CommonControls.SetGridHatchForeColor(GRD_CostTypes, Color.Black, i, 1)
                    ' While loading, UpdateObjectiveCostTypes runs per cost row with LoadFlag
                    ' lowered for the call and then restored.
                    If LoadFlag Then
                        LoadFlag = False
                        UpdateObjectiveCostTypes()
                        LoadFlag = True
                    End If
                End If
            Next
        Else
            ' Sizing: columns 1 and 2 regain unchecked buttons where they had none, lose hatching
            ' and are tinted with lightened sized and cost-only colours from SizingPrefs.
            For i = 2 To GRD_CostTypes.Rows - 1
                If CommonControls.GetGridRadioButtonState(GRD_CostTypes, i, 1) = CellCheckedSettings.flexNoCheckbox Then
                    CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, i, 1)
                End If
                If CommonControls.GetGridRadioButtonState(GRD_CostTypes, i, 2) = CellCheckedSettings.flexNoCheckbox Then
                    CommonControls.SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, i, 2)
                End If

                CommonControls.ClearGridHatching(GRD_CostTypes, i, 1)
                CommonControls.ClearGridHatching(GRD_CostTypes, i, 2)

                CommonControls.SetGridCellColor(GRD_CostTypes, System.Windows.Forms.ControlPaint.LightLight(ComponentData.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorSized)), i, 1)
                CommonControls.SetGridCellColor(GRD_CostTypes, System.Windows.Forms.ControlPaint.LightLight(ComponentData.SizingPrefs.SizingColors(sizingColorsEnum.sizingColorCostOnly)), i, 2)

            Next
        End If

        ' The model is marked as changed only outside loading.
        GridSelectionChanged(Not LoadFlag)
        GRD_CostTypes.Refresh()

    End Sub

#Region "Energy Cost"
    ''' <summary>
    ''' Skipped while loading. Unchecking the limit empties the maximum initial cost before the
    ''' limit is applied.
    ''' </summary>
    Private Sub FRM_InitialCostLimit_CheckedChanged()

        If LoadFlag Then Exit Sub
        If Not FRM_InitialCostLimit.RENVEVIAChecked Then
            TXT_MaxInitialCost.Text = ""
        End If

        UpdateInitialCostLimit()
        ToggleHighlightTwice()

    End Sub
#End Region

#End Region

#Region "Revs for Discrete Opt"

#End Region

#Region "Panel Lock State"
    ''' <summary>
    ''' Locks or unlocks the panel to match PanelLockStatus(0). Outside loading an unchanged state
    ''' exits at once; during loading it always runs.
    ''' </summary>
    Friend Sub LockStatusChanged()

        If Not (LoadFlag) Then
            If LockState = OptimizationData.PanelLockStatus(0) Then
                Exit Sub
            End If
        End If

        LockStatusChangingFlag = True

        ' Captured before any container is locked, so only sub-frames the grid had enabled are
        ' locked or unlocked.
        Dim EnergyCostFSRefState As Boolean = FRM_EnergyCost.Enabled
        Dim SysLifeRefState As Boolean = FRM_SystemLife.Enabled
        Dim InitialCostLimitRefState As Boolean = FRM_InitialCostLimit.Enabled

        ' Locked: the list, warning checkbox, upper panel and objective frame are disabled, plus
        ' the cost frame and its enabled sub-frames for a monetary objective.
        If OptimizationData.PanelLockStatus(0) Then 'Something got locked

            LSB_CostProfiles.Enabled = False
            CHK_AlwaysWarn.Enabled = False

            'Lock all the upper panel items
            CommonControls.LockControlsInContainer(Panel2, True)
            'Lock all the items in FRM_Objective
            CommonControls.LockControlsInContainer(FRM_Objective, True)

            'Lock all the items within the Objective sub-items
            If (OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary) Then

                'Lock the cost frame against any changes
                CommonControls.LockFrame(FRM_CostSettings, True)

                If EnergyCostFSRefState Then CommonControls.LockControlsInContainer(FRM_EnergyCost, True)
                If SysLifeRefState Then CommonControls.LockControlsInContainer(FRM_SystemLife, True)
                If InitialCostLimitRefState Then CommonControls.LockControlsInContainer(FRM_InitialCostLimit, True)

            End If
            ' The DDC checkbox is disabled while locked.
            CHK_EnableDDC.Enabled = False

            ToggleHighlightTwice()

        Else 'Something got unlocked

            'Un-Lock all the upper panel items
            CommonControls.LockControlsInContainer(Panel2, False, , Not LoadFlag)

            CommonControls.LockControlsInContainer(FRM_Objective, False, , Not LoadFlag)
            ' Re-enabled only in sizing mode, matching OPT_Size_CheckedChanged.
            If OPT_Size.Checked Then LSB_CostProfiles.Enabled = True

            'Un-lock all the items within the Objective sub-items
            If OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary Then

                'unlock the cost frame against any changes
                CommonControls.LockFrame(FRM_CostSettings, False)

                If EnergyCostFSRefState Then CommonControls.LockControlsInContainer(FRM_EnergyCost, False, , Not LoadFlag)
                If SysLifeRefState Then CommonControls.LockControlsInContainer(FRM_SystemLife, False, , Not LoadFlag)
                If InitialCostLimitRefState Then CommonControls.LockControlsInContainer(FRM_InitialCostLimit, False, , Not LoadFlag)

            End If

            'if locking has removed all objectives, add back in initial costs
            GridSelectionChanged(False)

            CHK_AlwaysWarn.Enabled = True
            ' Whether the DDC checkbox comes back is left to CheckToDisableDDCCheckbox.
            CheckToDisableDDCCheckbox()


            ToggleHighlightTwice()
        End If

        ' Recorded so the early exit above can detect an unchanged lock state.
        LockState = OptimizationData.PanelLockStatus(0)
        LockStatusChangingFlag = False

    End Sub

    ''' <summary>
    ''' Shows an explanation of the automatic lock after each run, naming the application.
    ''' </summary>
    Private Sub BTN_Help_LockAftrRn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Help_LockAftrRn.Click

        Dim StrArray As String
        StrArray = "In order to prevent the erasing of output results, which can occur as a result of changing settings, the " + GlobalDeclarations.AFTAppName + " ANS Module automatically locks all of the sizing panel settings after each run. To turn this feature off, please uncheck the checkbox."

        ShowMessage(StrArray, MessageBoxButtons.OK, MessageBoxIcon.Information, Me)

    End Sub

#End Region

#End Region

End Class
