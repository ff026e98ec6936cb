' Moves the advanced solution settings from this control into SolutionMethodData.fo, and keeps the
' tolerance, segment-increment and relaxation inputs consistent with the option button the user
' picks. TransferSpecial reads the heat-exchanger section count and a seven-row advanced-parameter
' grid, applies fallback defaults, and pushes the section count to every heat-exchanger junction.
' ArrangeForm sets visibility and read-only state, and reads the CalledFromMenu flag that
' ShowFromSolutionProgress clears. The two reload handlers save fo, repopulate the controls with
' Load_SolutionData, then assign the saved value back. Option Compare Text makes the grid's "Yes"
' comparisons case-insensitive, so "yes" or "YES" behave the same.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class AS_SolutionMethodUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Caption labels paired with the tolerance and relaxation text boxes; the option-button
    ''' handlers below enable or disable each label together with its box.
    ''' </summary>
    Public WithEvents LBL_Enthalpy_Tolerance_Absolute As System.Windows.Forms.Label
    Public WithEvents LBL_Enthalpy_Tolerance_Relative As System.Windows.Forms.Label
    Public WithEvents LBL_Concentration_Tolerance_Relative As System.Windows.Forms.Label
    Public WithEvents LBL_Concentration_Tolerance_Absolute As System.Windows.Forms.Label
    Public WithEvents LBL_Flowrate_Tolerance_Relative As System.Windows.Forms.Label
    Public WithEvents LBL_Flowrate_Tolerance_Absolute As System.Windows.Forms.Label
    Public WithEvents LBL_Pressure_Tolerance_Absolute As System.Windows.Forms.Label
    Public WithEvents LBL_Pressure_Tolerance_Relative As System.Windows.Forms.Label
    Public WithEvents LBL_ResistanceRelaxation As System.Windows.Forms.Label
    Public WithEvents LBL_PressureRelaxation As System.Windows.Forms.Label
    Public WithEvents LBL_FlowRelaxation As System.Windows.Forms.Label
    ''' <summary>
    ''' Hidden unconditionally by ArrangeForm.
    ''' </summary>
    Public WithEvents FRM_Disable As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Its tab is hidden unconditionally by ArrangeForm.
    ''' </summary>
    Public WithEvents SSTab_OptimizationSpecific As AFTTabPage
    ''' <summary>
    ''' Caption is built at run time in ArrangeForm from AppName.
    ''' </summary>
    Public WithEvents BTN_AppDefaults As System.Windows.Forms.Button
    ''' <summary>
    ''' ArrangeForm only ever makes this label visible and never hides it, so it keeps whatever
    ''' visibility it had before.
    ''' </summary>
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label


    ''' <summary>
    ''' Copies the heat-exchanger sectioning and the advanced-parameter grid into
    ''' SolutionMethodData.fo. Each grid row is found by object index (1 to 7) through
    ''' GridRowForObjIndex, not by row position, so reordering or sorting the grid does not change
    ''' which setting a row feeds. Column 1 holds a check state and column 2 holds text; a checked
    ''' column 1 always forces that row's default, whatever column 2 says.
    ''' </summary>
    Private Sub TransferSpecial()
        ' Declared Single despite the prefix, so parsed grid values are held at single precision
        ' before being stored.
        Dim dblTemp As Single
        Dim lngPipeIndex As Integer
        Dim lngJunctionIndex As Integer

        With SolutionMethodData.fo
            .NumHEXThermSections = CommonNumbers.CInteger(TXT_NumHEXThermSections.Text, False)
            ' Zero, negative or unparsable input falls back to 10 sections; for example "0" or
            ' "-3" both give 10.
            If .NumHEXThermSections <= 0 Then
                .NumHEXThermSections = 10
            End If
            ' Every heat-exchanger junction from 1 to MaxJctIndex gets the same section count,
            ' overwriting any per-junction value it held.
            For lngJunctionIndex = 1 To MaxJctIndex
                If JctObj(lngJunctionIndex).JctType = ComponentType.Heat_Ex Then
                    JctObj(lngJunctionIndex).JHeatExch.NumThermalHexSections = .NumHEXThermSections
                End If
            Next lngJunctionIndex
            lngPipeIndex = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, 1, 1)
            ' Row 1: either a checked column 1 or "Yes" in column 2 turns resistance relaxation
            ' checking on; anything else turns it off.
            If GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, lngPipeIndex, 1) = CellCheckedSettings.flexChecked Then
                .CheckRelaxResistance = True
            ElseIf GRD_AdvancedParams.TextMatrix(lngPipeIndex, 2) = "Yes" Then
                .CheckRelaxResistance = True
            Else
                .CheckRelaxResistance = False
            End If

            ' Row 2 is numeric: checked means the 0.001 default, otherwise the column 2 text is
            ' parsed and only a strictly positive value is kept.
            lngPipeIndex = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, 2, 1)
            If GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, lngPipeIndex, 1) = CellCheckedSettings.flexChecked Then
                .ResistanceTol = 0.001!
            Else
                dblTemp = CommonNumbers.CSingle(GRD_AdvancedParams.TextMatrix(lngPipeIndex, 2), False, False)
                ' For example "0.0005" is stored as is, while "0", "-1" or text that parses to
                ' zero all give 0.001.
                If dblTemp > 0.0! Then
                    .ResistanceTol = dblTemp
                Else
                    .ResistanceTol = 0.001!
                End If
            End If

            ' Rows 3 and 4 map the other way round: "Yes" in column 2 sets the flag False, while
            ' checked, blank or any other text sets it True.
            lngPipeIndex = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, 3, 1)
            If GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, lngPipeIndex, 1) = CellCheckedSettings.flexChecked Then
                .FlowBalance = True
            ElseIf GRD_AdvancedParams.TextMatrix(lngPipeIndex, 2) = "Yes" Then
                .FlowBalance = False
            Else
                .FlowBalance = True
            End If

            lngPipeIndex = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, 4, 1)
            If GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, lngPipeIndex, 1) = CellCheckedSettings.flexChecked Then
                .EnergyBalance = True
            ElseIf GRD_AdvancedParams.TextMatrix(lngPipeIndex, 2) = "Yes" Then
                .EnergyBalance = False
            Else
                .EnergyBalance = True
            End If

            ' Rows 5 and 6 map "Yes" to True; checked, blank or any other text gives False.
            lngPipeIndex = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, 5, 1)
            If GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, lngPipeIndex, 1) = CellCheckedSettings.flexChecked Then
                .DisableEnthalpyMatchLogic = False
            ElseIf GRD_AdvancedParams.TextMatrix(lngPipeIndex, 2) = "Yes" Then
                .DisableEnthalpyMatchLogic = True
            Else
                .DisableEnthalpyMatchLogic = False
            End If

            lngPipeIndex = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, 6, 1)
            If GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, lngPipeIndex, 1) = CellCheckedSettings.flexChecked Then
                .UseImprovedStagStaticMethod = False
            ElseIf GRD_AdvancedParams.TextMatrix(lngPipeIndex, 2) = "Yes" Then
                .UseImprovedStagStaticMethod = True
            Else
                .UseImprovedStagStaticMethod = False
            End If

            ' Row 7 follows the same positive-or-default rule as row 2, with a fallback of 0.0001;
            ' for example "0.5" is kept and "0" becomes 0.0001.
            lngPipeIndex = CommonControls.GridRowForObjIndex(GRD_AdvancedParams, 7, 1)
            If GRD_AdvancedParams.Cell(CellPropertySettings.flexcpChecked, lngPipeIndex, 1) = CellCheckedSettings.flexChecked Then
                .PressureMinAllowed = 0.0001!
            Else
                dblTemp = CommonNumbers.CSingle(GRD_AdvancedParams.TextMatrix(lngPipeIndex, 2), False, False)
                If dblTemp > 0.0! Then
                    .PressureMinAllowed = dblTemp
                Else
                    .PressureMinAllowed = 0.0001!
                End If
            End If
        End With
    End Sub

    '**********************************************************************
    '  Procedure:  ShowFromSolutionProgress
    '  ***  Called From Solution Progress Form  ***
    '  Allows disabling of these INPUT controls which recall
    '     the Solution Progress Form.
    '
    '  THIS ROUTINE MUST BE CALLED AFTER LOADING DATA INTO FORM
    '**********************************************************************
    Friend Sub ShowFromSolutionProgress()

        ' ArrangeForm reads CalledFromMenu to decide whether CHK_KeepHistory stays enabled, so
        ' clearing it here affects any later call to ArrangeForm.
        CalledFromMenu = False
        CHK_UseLumpedMethodFirst.Enabled = False
        CHK_AllowIsothermalPipeOverride.Enabled = False

    End Sub


    '**********************************************************************
    '  Procedure:  ArrangeForm
    '  Purpose:  Arrange form controls
    '**********************************************************************
    Private Sub ArrangeForm()
        ' In EXE_Mode any statement below that raises an error is skipped and execution continues
        ' with the next one, so a missing scenario or control leaves the rest of the layout
        ' applied.
        If EXE_Mode Then On Error Resume Next

        CommonControls.SetFormStyles(Me, FormStylesType.Input)

        SSTab_SpecialControls.TabVisible = True
        FRM_HTSectioning.Visible = True
        FRM_SlurryParams.Visible = False
        ' The slurry frame is hidden, so the heat-transfer sectioning frame takes over its
        ' position.
        FRM_HTSectioning.Top = FRM_SlurryParams.Top
        SSTab_OptimizationSpecific.TabVisible = False
        FRM_Disable.Visible = False
        ' Scenario number 1 has no parent scenario to copy from, so the same-as-parent button is
        ' disabled.
        If ComponentData.ScenarioMgr.CurrentNumber = 1 Then BTN_SameAsParent.Enabled = False

        If ViewerVersion Then
            LBL_ReadOnly.Visible = True
        ElseIf ComponentData.ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 And
                Not FORMMDI.pfaAccess = pfaAccessEnum.pfaAccessUse Then
            LBL_ReadOnly.Visible = True
        End If
        BTN_AppDefaults.Text = AppName.Trim & " Default"

        ' Disable the KeepHistory checkbox when not called from Menu.
        If CalledFromMenu = False Then CHK_KeepHistory.Enabled = False

    End Sub


    '**********************************************************************
    ' Procedure: BTN_UserDefault_Click1
    '
    ' Purpose:  Reads user's initialization file to get component settings
    '           values.  Then loads into form controls by calling
    '           Load_SolutionData
    '**********************************************************************

    Private Sub BTN_UserDefault_Click1(sender As System.Object, e As System.EventArgs)
        ' In EXE_Mode, errors are skipped, so a failure during the INI read or the load still
        ' reaches the restore of fo and the cursor reset.
        If EXE_Mode Then On Error Resume Next
        Dim SolInfo As ComponentData.SolutionInfo
        Dim INI_ID As Integer

        ' Check to see if INI file exists
        CheckINIFile(INI_ID)
        ' CheckINIFile reports a missing file by setting INI_ID to -1; in that case nothing is
        ' read and the controls keep their current values.
        If INI_ID = -1 Then Exit Sub

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        'Make a copy of the SolutionInfo structure currently in memory
        '   (so we don't wipe out junction def data
        SolInfo = SolutionMethodData.fo

        ' Write out default data to current solution info structures,
        ' then transfer to form controls.  Don't want to write out to INI
        ' until only after user presses Save button.
        Read_INI_SolutionPreferences(SolutionMethodData.fo)
        ' Load_SolutionData is called while fo holds the INI preferences, so the controls show
        ' those values; fo is then reassigned the value saved before the read.
        Load_SolutionData()

        'Put back momentum modeling info from before
        SolutionMethodData.fo = SolInfo

        ' Go back to default cursor
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Absolute-only pressure tolerance: the relative box is disabled and its text cleared, so no
    ''' stale relative value remains, and focus moves to the absolute box.
    ''' </summary>
    Private Sub OPT_PressureToleranceType_Absolute_CheckedChanged(sender As System.Object, e As System.EventArgs)

        CMB_Pressure_AbsToleranceUnits.Enabled = True
        TXT_Pressure_Tolerance_Relative.Enabled = False
        LBL_Pressure_Tolerance_Relative.Enabled = False
        TXT_Pressure_Tolerance_Absolute.Enabled = True
        LBL_Pressure_Tolerance_Absolute.Enabled = True
        TXT_Pressure_Tolerance_Relative.Text = ""
        With TXT_Pressure_Tolerance_Absolute
            ' Focus is only requested when the box is both enabled and visible, because focusing a
            ' hidden or disabled control does nothing useful.
            If CBool(.Enabled And .Visible) Then .Focus()
        End With

    End Sub

    ''' <summary>
    ''' Both and Either enable the two boxes and the units list without clearing either text, so
    ''' values typed earlier survive a switch between these two modes.
    ''' </summary>
    Private Sub OPT_PressureToleranceType_Both_CheckedChanged(sender As System.Object, e As System.EventArgs)

        CMB_Pressure_AbsToleranceUnits.Enabled = True
        TXT_Pressure_Tolerance_Relative.Enabled = True
        LBL_Pressure_Tolerance_Relative.Enabled = True
        TXT_Pressure_Tolerance_Absolute.Enabled = True
        LBL_Pressure_Tolerance_Absolute.Enabled = True
        With TXT_Pressure_Tolerance_Absolute
            If CBool(.Enabled And .Visible) Then .Focus()
        End With

    End Sub

    Private Sub OPT_PressureToleranceType_Either_CheckedChanged(sender As System.Object, e As System.EventArgs)

        CMB_Pressure_AbsToleranceUnits.Enabled = True
        TXT_Pressure_Tolerance_Relative.Enabled = True
        LBL_Pressure_Tolerance_Relative.Enabled = True
        TXT_Pressure_Tolerance_Absolute.Enabled = True
        LBL_Pressure_Tolerance_Absolute.Enabled = True
        With TXT_Pressure_Tolerance_Absolute
            If CBool(.Enabled And .Visible) Then .Focus()
        End With

    End Sub

    ''' <summary>
    ''' Relative-only pressure tolerance: the absolute box and its units list are disabled, and the
    ''' absolute text is cleared.
    ''' </summary>
    Private Sub OPT_PressureToleranceType_Relative_CheckedChanged(sender As System.Object, e As System.EventArgs)

        CMB_Pressure_AbsToleranceUnits.Enabled = False
        TXT_Pressure_Tolerance_Relative.Enabled = True
        LBL_Pressure_Tolerance_Relative.Enabled = True
        TXT_Pressure_Tolerance_Absolute.Enabled = False
        LBL_Pressure_Tolerance_Absolute.Enabled = False
        TXT_Pressure_Tolerance_Absolute.Text = ""
        With TXT_Pressure_Tolerance_Relative
            If CBool(.Enabled And .Visible) Then .Focus()
        End With

    End Sub

    ''' <summary>
    ''' Flow-rate counterpart of the pressure absolute handler, with the same enable, clear and
    ''' focus steps on the flow-rate controls.
    ''' </summary>
    Private Sub OPT_FlowToleranceType_Absolute_CheckedChanged(sender As System.Object, e As System.EventArgs)

        CMB_Flowrate_AbsToleranceUnits.Enabled = True
        TXT_Flowrate_Tolerance_Relative.Enabled = False
        LBL_Flowrate_Tolerance_Relative.Enabled = False
        TXT_Flowrate_Tolerance_Absolute.Enabled = True
        LBL_Flowrate_Tolerance_Absolute.Enabled = True
        TXT_Flowrate_Tolerance_Relative.Text = ""
        With TXT_Flowrate_Tolerance_Absolute
            If CBool(.Enabled And .Visible) Then .Focus()
        End With

    End Sub


    ''' <summary>
    ''' Enables both flow-rate boxes and the units list, keeping any text already entered.
    ''' </summary>
    Private Sub OPT_FlowToleranceType_Both_CheckedChanged(sender As System.Object, e As System.EventArgs)

        CMB_Flowrate_AbsToleranceUnits.Enabled = True
        TXT_Flowrate_Tolerance_Relative.Enabled = True
        LBL_Flowrate_Tolerance_Relative.Enabled = True
        TXT_Flowrate_Tolerance_Absolute.Enabled = True
        LBL_Flowrate_Tolerance_Absolute.Enabled = True
        With TXT_Flowrate_Tolerance_Absolute
            If CBool(.Enabled And .Visible) Then .Focus()
        End With

    End Sub


    ''' <summary>
    ''' Same enabling as the Both handler; the two modes differ only in the option that stays
    ''' checked.
    ''' </summary>
    Private Sub OPT_FlowToleranceType_Either_CheckedChanged(sender As System.Object, e As System.EventArgs)

        CMB_Flowrate_AbsToleranceUnits.Enabled = True
        TXT_Flowrate_Tolerance_Relative.Enabled = True
        LBL_Flowrate_Tolerance_Relative.Enabled = True
        TXT_Flowrate_Tolerance_Absolute.Enabled = True
        LBL_Flowrate_Tolerance_Absolute.Enabled = True
        With TXT_Flowrate_Tolerance_Absolute
            If CBool(.Enabled And .Visible) Then .Focus()
        End With

    End Sub


    ''' <summary>
    ''' Disables and clears the absolute flow-rate box and its units list, leaving only the relative
    ''' box active.
    ''' </summary>
    Private Sub OPT_FlowToleranceType_Relative_CheckedChanged(sender As System.Object, e As System.EventArgs)

        CMB_Flowrate_AbsToleranceUnits.Enabled = False
        TXT_Flowrate_Tolerance_Relative.Enabled = True
        LBL_Flowrate_Tolerance_Relative.Enabled = True
        TXT_Flowrate_Tolerance_Absolute.Enabled = False
        LBL_Flowrate_Tolerance_Absolute.Enabled = False
        TXT_Flowrate_Tolerance_Absolute.Text = ""
        With TXT_Flowrate_Tolerance_Relative
            If CBool(.Enabled And .Visible) Then .Focus()
        End With

    End Sub

    ''' <summary>
    ''' Enthalpy counterpart of the absolute handlers above: the relative box is disabled and
    ''' emptied.
    ''' </summary>
    Private Sub OPT_EnthalpyToleranceType_Absolute_CheckedChanged(sender As System.Object, e As System.EventArgs)

        CMB_Enthalpy_AbsToleranceUnits.Enabled = True
        TXT_Enthalpy_Tolerance_Relative.Enabled = False
        LBL_Enthalpy_Tolerance_Relative.Enabled = False
        TXT_Enthalpy_Tolerance_Absolute.Enabled = True
        LBL_Enthalpy_Tolerance_Absolute.Enabled = True
        TXT_Enthalpy_Tolerance_Relative.Text = ""
        With TXT_Enthalpy_Tolerance_Absolute
            If CBool(.Enabled And .Visible) Then .Focus()
        End With

    End Sub


    ''' <summary>
    ''' Enables both enthalpy boxes and the units list without clearing either value.
    ''' </summary>
    Private Sub OPT_EnthalpyToleranceType_Both_CheckedChanged(sender As System.Object, e As System.EventArgs)

        CMB_Enthalpy_AbsToleranceUnits.Enabled = True
        TXT_Enthalpy_Tolerance_Relative.Enabled = True
        LBL_Enthalpy_Tolerance_Relative.Enabled = True
        TXT_Enthalpy_Tolerance_Absolute.Enabled = True
        LBL_Enthalpy_Tolerance_Absolute.Enabled = True
        With TXT_Enthalpy_Tolerance_Absolute
            If CBool(.Enabled And .Visible) Then .Focus()
        End With

    End Sub


    ''' <summary>
    ''' Identical enabling to the enthalpy Both handler.
    ''' </summary>
    Private Sub OPT_EnthalpyToleranceType_Either_CheckedChanged(sender As System.Object, e As System.EventArgs)

        CMB_Enthalpy_AbsToleranceUnits.Enabled = True
        TXT_Enthalpy_Tolerance_Relative.Enabled = True
        LBL_Enthalpy_Tolerance_Relative.Enabled = True
        TXT_Enthalpy_Tolerance_Absolute.Enabled = True
        LBL_Enthalpy_Tolerance_Absolute.Enabled = True
        With TXT_Enthalpy_Tolerance_Absolute
            If CBool(.Enabled And .Visible) Then .Focus()
        End With

    End Sub


    ''' <summary>
    ''' Disables and empties the absolute enthalpy box and its units list.
    ''' </summary>
    Private Sub OPT_EnthalpyToleranceType_Relative_CheckedChanged(sender As System.Object, e As System.EventArgs)

        CMB_Enthalpy_AbsToleranceUnits.Enabled = False
        TXT_Enthalpy_Tolerance_Relative.Enabled = True
        LBL_Enthalpy_Tolerance_Relative.Enabled = True
        TXT_Enthalpy_Tolerance_Absolute.Enabled = False
        LBL_Enthalpy_Tolerance_Absolute.Enabled = False
        TXT_Enthalpy_Tolerance_Absolute.Text = ""
        With TXT_Enthalpy_Tolerance_Relative
            If CBool(.Enabled And .Visible) Then .Focus()
        End With

    End Sub

    ''' <summary>
    ''' Concentration tolerances have no units list, so only the boxes and labels change; the
    ''' relative text is cleared.
    ''' </summary>
    Private Sub OPT_ConcentrationToleranceType_Absolute_CheckedChanged(sender As System.Object, e As System.EventArgs)

        TXT_Concentration_Tolerance_Relative.Enabled = False
        LBL_Concentration_Tolerance_Relative.Enabled = False
        TXT_Concentration_Tolerance_Absolute.Enabled = True
        LBL_Concentration_Tolerance_Absolute.Enabled = True
        TXT_Concentration_Tolerance_Relative.Text = ""
        If CBool(TXT_Concentration_Tolerance_Absolute.Visible And TXT_Concentration_Tolerance_Absolute.Enabled) Then _
            TXT_Concentration_Tolerance_Absolute.Focus()

    End Sub


    ''' <summary>
    ''' Enables both concentration boxes and keeps their text.
    ''' </summary>
    Private Sub OPT_ConcentrationToleranceType_Both_CheckedChanged(sender As System.Object, e As System.EventArgs)

        TXT_Concentration_Tolerance_Relative.Enabled = True
        LBL_Concentration_Tolerance_Relative.Enabled = True
        TXT_Concentration_Tolerance_Absolute.Enabled = True
        LBL_Concentration_Tolerance_Absolute.Enabled = True
        If CBool(TXT_Concentration_Tolerance_Absolute.Visible And TXT_Concentration_Tolerance_Absolute.Enabled) Then _
            TXT_Concentration_Tolerance_Absolute.Focus()


    End Sub


    ''' <summary>
    ''' Same enabling as the concentration Both handler.
    ''' </summary>
    Private Sub OPT_ConcentrationToleranceType_Either_CheckedChanged(sender As System.Object, e As System.EventArgs)

        TXT_Concentration_Tolerance_Relative.Enabled = True
        LBL_Concentration_Tolerance_Relative.Enabled = True
        TXT_Concentration_Tolerance_Absolute.Enabled = True
        LBL_Concentration_Tolerance_Absolute.Enabled = True
        If CBool(TXT_Concentration_Tolerance_Absolute.Visible And TXT_Concentration_Tolerance_Absolute.Enabled) Then _
            TXT_Concentration_Tolerance_Absolute.Focus()

    End Sub


    ''' <summary>
    ''' Disables and clears the absolute concentration box; focus goes to the relative box when it
    ''' can take it.
    ''' </summary>
    Private Sub OPT_ConcentrationToleranceType_Relative_CheckedChanged(sender As System.Object, e As System.EventArgs)

        TXT_Concentration_Tolerance_Relative.Enabled = True
        LBL_Concentration_Tolerance_Relative.Enabled = True
        TXT_Concentration_Tolerance_Absolute.Enabled = False
        LBL_Concentration_Tolerance_Absolute.Enabled = False
        TXT_Concentration_Tolerance_Absolute.Text = ""
        If CBool(TXT_Concentration_Tolerance_Relative.Visible And TXT_Concentration_Tolerance_Relative.Enabled) Then _
            TXT_Concentration_Tolerance_Relative.Focus()

    End Sub

    ''' <summary>
    ''' Segment length is chosen by length: the unit list is reloaded through Load_Length_Units and
    ''' validation is rerun with no sender or event data.
    ''' </summary>
    Private Sub OPT_IncrementType_Length_CheckedChanged(sender As System.Object, e As System.EventArgs)

        TXT_NumSegments.Enabled = False
        TXT_LengthSegments.Enabled = True
        CMB_LengthUnits.Enabled = True
        Load_Length_Units(CMB_LengthUnits)
        ValidateControlInputs(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Segment length is chosen by count: the unit list is put through BindStart and BindEnd before
    ''' being disabled, then validation is rerun.
    ''' </summary>
    Private Sub OPT_IncrementType_Segment_CheckedChanged(sender As System.Object, e As System.EventArgs)

        CMB_LengthUnits.BindStart()
        CMB_LengthUnits.BindEnd()
        CMB_LengthUnits.Enabled = False
        TXT_LengthSegments.Enabled = False
        TXT_NumSegments.Enabled = True
        ValidateControlInputs(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the option is unchecked, so the body only runs for the newly
    ''' checked button.
    ''' </summary>
    Private Sub OPT_Relax_Automatic_CheckedChanged(sender As System.Object, e As System.EventArgs)
        If OPT_Relax_Automatic.Checked Then
            TXT_FlowRelaxation.Text = ""
            TXT_FlowRelaxation.Enabled = False
            LBL_FlowRelaxation.Enabled = False
            TXT_PressureRelaxation.Text = ""
            TXT_PressureRelaxation.Enabled = False
            LBL_PressureRelaxation.Enabled = False
            TXT_ResistanceRelaxation.Text = ""
            TXT_ResistanceRelaxation.Enabled = False
            LBL_ResistanceRelaxation.Enabled = False
            ' Automatic relaxation clears all three factors and forces the auto-relax checkbox off
            ' before disabling it, so no fixed value or auto flag stays set from the fixed mode.
            CHK_UseAutoRelax.CheckState = CheckState.Unchecked
            CHK_UseAutoRelax.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Each switch to fixed relaxation refills the factors with 0.1 for flow, 0.5 for pressure and
    ''' 1 for resistance, overwriting whatever was typed before, and turns the auto-relax checkbox
    ''' back on.
    ''' </summary>
    Private Sub OPT_Relax_Fixed_CheckedChanged(sender As System.Object, e As System.EventArgs)

        If OPT_Relax_Fixed.Checked Then
            TXT_FlowRelaxation.Enabled = True
            LBL_FlowRelaxation.Enabled = True
            With TXT_FlowRelaxation
                ' Focus is requested before the defaults are written into the boxes.
                If CBool(.Enabled And .Visible) Then .Focus()
            End With
            TXT_FlowRelaxation.Text = ToSTR(0.1)
            TXT_PressureRelaxation.Enabled = True
            LBL_PressureRelaxation.Enabled = True
            TXT_PressureRelaxation.Text = ToSTR(0.5)
            TXT_ResistanceRelaxation.Enabled = True
            LBL_ResistanceRelaxation.Enabled = True
            TXT_ResistanceRelaxation.Text = ToSTR(1)
            CHK_UseAutoRelax.Enabled = True
            CHK_UseAutoRelax.CheckState = CheckState.Checked
        End If

    End Sub

    ''' <summary>
    ''' Any item of the cmData menu triggers the same reload: the controls are refreshed from the
    ''' current fo without reading the INI file, and fo is reassigned the value saved beforehand,
    ''' matching the pattern in the user-default handler.
    ''' </summary>
    Private Sub cmData_ItemClicked(sender As System.Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmData.ItemClicked
        Dim SolInfo As ComponentData.SolutionInfo
        Me.Cursor = Cursors.WaitCursor
        SolInfo = SolutionMethodData.fo
        Load_SolutionData()
        SolutionMethodData.fo = SolInfo
        Me.Cursor = Cursors.Default
    End Sub

End Class
