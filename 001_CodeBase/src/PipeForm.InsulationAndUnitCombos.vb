' Handles the pipe form's optimization, cost, elevation-graph, insulation and unit-combo events,
' moving values between the on-screen controls and the working pipe object FormPipeObj.
' TransferOptimizationData turns the optimization option buttons, list and combo selections into
' flags and link data on FormPipeObj. BTN_SetPipeCost_Click calls it before copying the pipe into
' slot 0 of PipeObj for the cost dialog, and copies the edited result back on OK. The unit-combo
' handlers keep the previous unit in each combo's Tag, so a typed value can be converted whenever
' the unit changes. Most handlers consult LoadFlag so that filling the form does not move focus or
' clear loaded data.
Option Compare Text

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

Partial Friend Class PipeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the automated-sizing branch resets constraints, size range, link data and the
    ''' zero-initial-cost flag; when no sizing is used, only OptimizeFlag is written and the other
    ''' fields keep their values.
    ''' </summary>
    Private Sub TransferOptimizationData()
        Dim Restore As AFTListItem

        With FormPipeObj
            If IsAutomatedSizingUsedAny() Then
                .ClearConstraints()
                ' Every checked constraint item is added back by name after the clear, so the
                ' constraint set matches the checked list exactly.
                For Each Restore In LST_Constraints.CheckedItems
                    .AddConstraint(Restore.Name)
                Next
                .PipeSizeRangeName = "None"
                .LinkData = 0
                .ZeroCostIfOptIsInitial = 0

                'assume automation only skipping default flags
                If OPT_Optimize_DoNotOptimize.Checked And OPT_IncludeCost_DoNotInclude.Checked Then
                    .OptimizeFlag = PipeOptimizeEnum.DoNotOptimize_DoNotIncludeCost
                ElseIf OPT_Optimize_DoNotOptimize.Checked And OPT_IncludeCost_ReportOnly.Checked Then
                    .OptimizeFlag = PipeOptimizeEnum.DoNotOptimize_ReportCostOnly
                ElseIf OPT_Optimize_DoNotOptimize.Checked And OPT_IncludeCost_All.Checked Then
                    .OptimizeFlag = PipeOptimizeEnum.DoNotOptimize_IncludeAllCosts
                ElseIf OPT_Optimize_Optimize.Checked And OPT_Linking_DependentDesignCase.Checked Then
                    .OptimizeFlag = PipeOptimizeEnum.Optimize_UseAsDependentDesignCase
                    If LST_SizeRanges.SelectedIndex >= 0 Then .PipeSizeRangeName = LST_SizeRanges.Text
                    If CMB_LinkDependentToPipe.SelectedIndex < 0 Then
                        .LinkData = 0
                    Else
                        ' The pipe number is the text before the first space of the combo entry,
                        ' so an entry such as "12 Main Line" gives LinkData 12.
                        .LinkData = CInteger(Microsoft.VisualBasic.Left(CMB_LinkDependentToPipe.Text,
                                                             InStr(CMB_LinkDependentToPipe.Text, " ", CompareMethod.Text) - 1), False)
                    End If
                ElseIf OPT_Optimize_Optimize.Checked And OPT_IncludeCost_All.Checked Then
                    .OptimizeFlag = PipeOptimizeEnum.Optimize_IncludeAllCosts
                    If LST_SizeRanges.SelectedIndex >= 0 Then .PipeSizeRangeName = LST_SizeRanges.Text

                    If OPT_Linking_NoLink.Checked = True Then
                        .LinkData = 0
                    ElseIf OPT_Linking_LinkBasis.Checked = True Then
                        ' LinkData of -1 marks the link-basis choice, 0 means no link, and a
                        ' positive value is the linked pipe's number.
                        .LinkData = -1
                    Else
                        If CMB_LinkToPipe.SelectedIndex < 0 Then
                            .LinkData = 0
                        Else
                            .LinkData = CInteger(Microsoft.VisualBasic.Left(CMB_LinkToPipe.Text, InStr(CMB_LinkToPipe.Text, " ", CompareMethod.Text) - 1), False)
                        End If
                    End If

                    ' The flag was reset to 0 above, so it ends up True only when the box is
                    ' checked in this branch.
                    If CHK_ZeroInitialCost.CheckState = System.Windows.Forms.CheckState.Checked Then
                        .ZeroCostIfOptIsInitial = True
                    End If
                Else 'problem
                    ' No optimize flag matches this combination of options, so OptimizeFlag is
                    ' left as it was and only a log entry is written.
                    WriteLog()
                End If 'assume automation only

            ElseIf OPT_Optimize_DoNotOptimize.Checked And OPT_IncludeCost_DoNotInclude.Checked Then
                .OptimizeFlag = PipeOptimizeEnum.DoNotOptimize_DoNotIncludeCost
            ElseIf OPT_Optimize_DoNotOptimize.Checked And OPT_IncludeCost_ReportOnly.Checked Then
                .OptimizeFlag = PipeOptimizeEnum.DoNotOptimize_ReportCostOnly

            Else 'problem
                ' Any other combination without automated sizing falls back to not optimizing and
                ' reporting cost only.
                .OptimizeFlag = PipeOptimizeEnum.DoNotOptimize_ReportCostOnly
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shows image 4 on the optional tab when any optional input differs from its default, and
    ''' clears the image (index -1) when none do.
    ''' </summary>
    Private Sub CheckOptionalDataOnTab()

        With TAB_Optional
            .Text = Trim(TAB_Optional.Text)
            ' The design factors are compared as text against "1", so the test is on what was
            ' typed rather than on a parsed number.
            If TXT_DesignFactorPipe.Text <> "1" Then
                .ImageIndex = 4
            ElseIf TXT_DesignFactorPipeLosses.Text <> "1" Then
                .ImageIndex = 4
            ElseIf TXT_DesignFactorHeatTransfer.Text <> "1" And IsHeatTransferModeled() Then
                .ImageIndex = 4
            ElseIf GetOption(FRM_SpecialCondition, -1) >= 1 Then
                .ImageIndex = 4
            ElseIf CInteger(TXT_ParallelPipes.Text, False) > 1 Then
                .ImageIndex = 4
            ElseIf CHK_UsePipeElev.CheckState = System.Windows.Forms.CheckState.Checked Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If

        End With
    End Sub

    Private Sub BTN_SetPipeCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetPipeCost.Click

        Dim Response As System.Windows.Forms.DialogResult
        Dim laywind As CostApplyMgrForm

        ' PipeObj(0) serves as a scratch pipe for the cost dialog; it is refilled from the form
        ' only when a real pipe (index above 0) is being edited.
        If CurrentPipeIndex > 0 Then
            PipeObj(0) = Nothing
            PipeObj(0) = New CPipe

            ' Optimization settings are written into FormPipeObj first, so the copy handed to the
            ' dialog carries the current option choices.
            If IsAutomatedSizingUsedAny() Then
                TransferOptimizationData()
            End If

            PipeObj(0).CopyMeFrom(FormPipeObj, 2) 'all but a few elements
        End If

        laywind = New CostApplyMgrForm
        ' The dialog is set up for index 0 of the pipe objects, which is the scratch copy filled
        ' above.
        laywind.SetupForm(COMPDATA.objtypesEnum.objtypePipe, 0)
        Response = laywind.ShowDialog(Me)

        If Response = System.Windows.Forms.DialogResult.OK Then
            ' Changes are copied back only on OK, so cancelling leaves FormPipeObj and the cost
            ' list untouched.
            FormPipeObj.CopyMeFrom(PipeObj(0), 2)
            FillPipeCostInfo(LST_CostsInfo, FormPipeObj)
        End If
        laywind.Dispose()
    End Sub

    ''' <summary>
    ''' Builds an elevation-versus-length profile: the upstream junction at x 0, one point per
    ''' intermediate grid row, then the downstream junction at the total length.
    ''' </summary>
    Private Sub BTN_ShowElevGraph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ShowElevGraph.Click
        Dim MyDS As New CRawDataSet
        Dim vaj, Jind As Integer
        Dim x, y, ytemp As Single

        With MyDS
            x = 0.0#
            ' A junction label of 0 means no connected junction, and its end point is plotted at
            ' elevation 0.
            If FormPipeObj.UpstreamJctLabel > 0 Then
                Jind = JctIndexFromTag(FormPipeObj.UpstreamJctLabel)
                ' Junction elevations are kept in feet and are converted to the units chosen in
                ' the elevation combo.
                y = JctObj(Jind).PipeElevationFeet(FormPipeObj.Number) * Convert_From_Feet(CMB_ElevationUnits.Text)
            Else
                y = 0.0#
            End If
            .AddXYData(x, y, 1, 0, False)

            ' Column 1 of each grid row is a segment length added to a running total, and column 2
            ' is the elevation taken as entered; for example, lengths 100 and 50 place points at x
            ' 100 and x 150.
            For vaj = 1 To CInteger(CMB_NumIntermediateElevations.Text, False)
                x = x + CommonNumbers.CSingle(GRD_PipeElev.TextMatrix(vaj, 1), False, False)
                ytemp = CommonNumbers.CSingle(GRD_PipeElev.TextMatrix(vaj, 2), False, False)
                .AddXYData(x, ytemp, 1, 0, False)
            Next
            ' Row N+1 holds only the last segment length, from the last intermediate point to the
            ' downstream junction; with a final length of 30 the end point lands at x 180.
            x = x + CommonNumbers.CSingle(GRD_PipeElev.TextMatrix(CInteger(CMB_NumIntermediateElevations.Text, False) + 1, 1), False, False)
            If FormPipeObj.DownstreamJctLabel > 0 Then
                Jind = JctIndexFromTag(FormPipeObj.DownstreamJctLabel)
                y = JctObj(Jind).PipeElevationFeet(FormPipeObj.Number) * Convert_From_Feet(CMB_ElevationUnits.Text)
            Else
                y = 0.0#
            End If
            .AddXYData(x, y, 1, 0, False)
            .XUnits = "Length Along Pipe (" & CMB_Length.Text & ")"
            .YUnits(1) = "Elevation (" & CMB_ElevationUnits.Text & ")"
        End With
        DisplayQuickGraphData(Me, MyDS, "", "", "Pipe P" & ToSTR(FormPipeObj.Number) & " Elevation Along Length",
                              0, "", "", "", 1, -1, 100000, -1, -1)
    End Sub

    Private Sub BTN_ZeroCostInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ZeroCostInfo.Click
        Dim TempMsg As String

        TempMsg = "This feature should only be used if the pipe being modeled currently exists and"
        TempMsg = TempMsg & " the option of either leaving the pipe as is or replacing it with a new pipe is being considered."
        ' Two CR/LF pairs leave a blank line between the two paragraphs of the message.
        TempMsg = TempMsg & Chr(13) & Chr(10) & Chr(13) & Chr(10)
        TempMsg = TempMsg & "When this option is selected, the optimizer will not include any material or installation"
        TempMsg = TempMsg & " costs associated with the material, size and type/schedule selected in the Pipe Model tab."
        TempMsg = TempMsg & " This pipe specification is considered the initial or existing pipe’s properties."
        TempMsg = TempMsg & " Maintenance costs will still be calculated."

        MsgBox(TempMsg, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, AFTAppName)
    End Sub

    Private Sub CHK_PartiallyFull_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_PartiallyFull.CheckStateChanged

        ' Every control in the partially-full frame follows the check box, being enabled when it
        ' is checked and disabled otherwise.
        EnableControlsInContainer(Me, FRM_PartiallyFull, CHK_PartiallyFull.CheckState = System.Windows.Forms.CheckState.Checked, False, True)
        If CHK_PartiallyFull.CheckState = System.Windows.Forms.CheckState.Checked Then
            With TXT_PartiallyFull
                ' Checking the box resets the value to 100 and selects the whole text, so the
                ' first keystroke replaces it.
                .Text = "100"

                .SelectionStart = 0
                .SelectionLength = Len(.Text)

                ' Focus is only requested when the box is visible and enabled, since a hidden or
                ' disabled control cannot take focus.
                If (.Visible = True And .Enabled = True) Then
                    .Focus()
                End If
            End With

        End If
        ToggleHighlightTwice()

    End Sub

    Private Sub CHK_Scaling_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_Scaling.CheckStateChanged
        ' In EXE_Mode any runtime error in this handler skips the failing statement instead of
        ' stopping it.
        If EXE_Mode Then
            On Error Resume Next
        End If
        If CHK_Scaling.CheckState = System.Windows.Forms.CheckState.Checked Then

            EnableTextBox(TXT_ScalingFactor, True, False, False)
            LBL_Scaling2.Enabled = True
            With TXT_ScalingFactor
                ' The factor resets to 0 each time scaling is switched on, and focus moves to it
                ' only when the form is not loading.
                .Text = "0"
                If LoadFlag = False Then
                    If (.Visible = True And .Enabled = True) Then
                        .Focus()
                    End If
                End If
            End With
        Else
            EnableTextBox(TXT_ScalingFactor, False, True, True)
            LBL_Scaling2.Enabled = False
        End If

    End Sub

    Private Sub CHK_UseStaticDownstream_CheckStateChanged(ByVal eventSender As System.Object,
                                                          ByVal eventArgs As System.EventArgs) _
        Handles CHK_UseStaticDownstream.CheckStateChanged
        ' Only Checked and Unchecked are handled, so an indeterminate state leaves the angle
        ' controls unchanged.
        Select Case CHK_UseStaticDownstream.CheckState
            Case System.Windows.Forms.CheckState.Checked
                LBL_AngleDownstream.Enabled = True
                With TXT_AngleDownstream
                    .Enabled = True
                    ' Turning the option on defaults the angle to 90 and selects it for
                    ' replacement; turning it off blanks the angle.
                    .Text = "90"
                    'check for visible without causing an exception
                    If (TXT_AngleDownstream.Visible = True And TXT_AngleDownstream.Enabled = True) Then
                        .Focus()
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End If
                End With
            Case System.Windows.Forms.CheckState.Unchecked
                LBL_AngleDownstream.Enabled = False
                TXT_AngleDownstream.Enabled = False
                TXT_AngleDownstream.Text = ""
        End Select
    End Sub

    Private Sub CMB_InsulationDataName_SelectedIndexChanged(ByVal eventSender As System.Object,
                                                            ByVal eventArgs As System.EventArgs) _
        Handles CMB_InsulationDataName.SelectedIndexChanged
        Dim PJ, MaterialIndex As Integer
        Dim SizeIndex, TypeIndex As Integer
        Dim CalcThickness As Single

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' With the database as source, the thickness comes from the selected material, size and
        ' type, and the user cannot edit it.
        If KSourceIndex(CMB_InsulationDataSource.Text) = InsulationDataSetEnum.Database Then
            TXT_InsulationThickness.Enabled = True
            MaterialIndex = CMB_Material.AFTListSelectedValue()
            ' A missing size or type selection is passed on as index -1.
            If CMB_Size.SelectedItem Is Nothing Then
                SizeIndex = -1
            Else
                SizeIndex = CMB_Size.AFTListSelectedValue()
            End If
            If CMB_Type.SelectedItem Is Nothing Then
                TypeIndex = -1
            Else
                TypeIndex = CMB_Type.AFTListSelectedValue()
            End If
            With PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                ' A data-set index of 0 or less means the name was not found, so the calculated
                ' thickness stays 0.
                PJ = .InsulationDataSetIndex(CMB_InsulationDataName.Text, -1, True)
                If PJ > 0 Then
                    ' Stored thickness is in feet; for example 0.25 ft shown in inches (factor 12)
                    ' gives 3.
                    CalcThickness = .InsulationThicknessFeet(PJ) *
                        UNITS.Convert_From_Feet(CMB_InsulationThicknessUnits.Text)
                Else
                    CalcThickness = 0.0#
                End If
            End With
            ' A zero result keeps whatever thickness text is already there rather than writing 0.
            If CalcThickness > 0 Then TXT_InsulationThickness.Text = ToSTR(CalcThickness)
            TXT_InsulationThickness.Enabled = False
            LBL_InsulationThickness.Enabled = False
            CMB_InsulationThicknessUnits.Enabled = False

        Else
            If (LoadFlag = False) Then
                With TXT_InsulationThickness
                    ' Type index 0 needs no thickness entry, so the box only gets focus for an
                    ' insulated type.
                    If CMB_InsulationType.SelectedIndex = 0 Then

                    Else
                        If (.Enabled = True And .Visible = True) Then
                            .Focus()
                            .SelectionStart = 0
                            .SelectionLength = Len(.Text)
                        End If


                    End If

                End With
            End If
        End If

        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If

    End Sub

    Private Sub CMB_InsulationDataSource_SelectedIndexChanged(ByVal eventSender As System.Object,
                                                              ByVal eventArgs As System.EventArgs) _
        Handles CMB_InsulationDataSource.SelectedIndexChanged
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The name list is rebuilt for the new source before the thickness controls are set.
        SetupInsulationDataNames()

        ' Moving to source 0 from any other source clears the held conductivity text.
        If KSourceIndex(CMB_InsulationDataSource.Text) = 0 And PreviousInsulationDataSource <> 0 Then
            HoldHTConductivity = ""
        End If

        If KSourceIndex(CMB_InsulationDataSource.Text) = InsulationDataSetEnum.Database Then

            TXT_InsulationThickness.Enabled = False
            LBL_InsulationThickness.Enabled = False
            CMB_InsulationThicknessUnits.Enabled = False

        Else
            If (LoadFlag = False) Then
                With TXT_InsulationThickness
                    If CMB_InsulationType.SelectedIndex = 0 Then

                    Else

                        TXT_InsulationThickness.Enabled = True
                        LBL_InsulationThickness.Enabled = True
                        CMB_InsulationThicknessUnits.Enabled = True

                        If (.Enabled = True And .Visible = True) Then
                            .Focus()
                            .SelectionStart = 0
                            .SelectionLength = Len(.Text)
                        End If
                    End If

                End With
            End If
        End If
        ' The source is recorded only at the end, so the test above always compares the new source
        ' with the one before this change.
        PreviousInsulationDataSource = KSourceIndex(CMB_InsulationDataSource.Text)
        If HighlightOn = True Then
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub CMB_InsulationType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_InsulationType.SelectedIndexChanged
        Dim C1 As System.Drawing.Color
        Dim C2 As System.Drawing.Color

        If CMB_InsulationType.SelectedItem Is Nothing Then
            Exit Sub
        Else
            If EXE_Mode Then
                On Error Resume Next
            End If

            ' Changing the type clears the insulation and jacket heat-transfer resistances (the
            ' pipe has no jacket resistance here, JacketIndex 0, so only the insulation's).
            ' This is skipped while LoadFlag is set, so loaded values survive.
            If LoadFlag = False Then
                With FormPipeObj
                    .ClearHTResistance(InsulationIndex)

                    If JacketIndex > 0 Then .ClearHTResistance(JacketIndex)

                End With
            End If

            ' C1 is the back color that the thickness box gets when insulation is re-enabled: the
            ' highlight color when highlighting is on, otherwise the normal window color.
            If HighlightOn = True Then
                C1 = GetHighlightColor()
                C2 = C1
            Else
                C1 = System.Drawing.SystemColors.Window
                C2 = System.Drawing.SystemColors.Control
            End If
            ' Selecting "not insulated" empties the source and name combos with a
            ' BindStart/BindEnd pair and disables and clears every thickness control.
            If CMB_InsulationType.AFTListSelectedValue() = 0 Then 'enumerated pipeEnum.NotInsulated=0
                LBL_InsulationDataSource.Enabled = False
                CMB_InsulationDataSource.BindStart()
                CMB_InsulationDataSource.BindEnd()
                CMB_InsulationDataSource.Enabled = False
                LBL_InsulationDataName.Enabled = False
                CMB_InsulationDataName.BindStart()
                CMB_InsulationDataName.BindEnd()
                CMB_InsulationDataName.Enabled = False
                LBL_InsulationThickness.Enabled = False
                TXT_InsulationThickness.Text = ""
                TXT_InsulationThickness.Enabled = False
                TXT_InsulationThickness.BackColor = System.Drawing.SystemColors.Control
                CMB_InsulationThicknessUnits.Enabled = False
                ' Scaling is made available again once the pipe is not insulated, though not while
                ' the form is loading.
                If LoadFlag = False Then
                    If CHK_Scaling.Enabled = False Then
                        CHK_Scaling.Enabled = True
                    End If
                End If

            Else

                'If your original choice was not "Not Insulated" then
                If CMB_InsulationDataSource.Enabled = False Then
                    LBL_InsulationDataSource.Enabled = True
                    CMB_InsulationDataSource.Enabled = True
                    LBL_InsulationDataName.Enabled = False
                    CMB_InsulationDataName.Enabled = False
                    LBL_InsulationThickness.Enabled = True
                    TXT_InsulationThickness.Enabled = True
                    TXT_InsulationThickness.BackColor = C1
                    CMB_InsulationThicknessUnits.Enabled = True
                    SetupInsulationDataSources()
                End If

            End If
            If HighlightOn = True Then
                ToggleHighlightTwice()
            End If
            ' The insulation tab marker is rechecked only when heat transfer is not modeled.
            If OUTPUT.IsHeatTransferModeled() = False Then
                CheckInsulationOnTab()
            End If
        End If

    End Sub

    Private Sub CMB_ModulusElasticityUnits_SelectedIndexChanged(ByVal eventSender As System.Object,
                                                                ByVal eventArgs As System.EventArgs) _
        Handles CMB_ModulusElasticityUnits.SelectedIndexChanged
        Dim OldUnits, newunits As String
        Dim NewPressureVal As Single
        Dim OldValue As String
        Dim Pressure As Single
        Dim myComboBox As AFTComboBox

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' An unknown unit exits before the Tag is updated, so the last valid unit stays recorded.
        If UnitsExist(CMB_ModulusElasticityUnits.Text) = False Then Exit Sub

        myComboBox = CMB_ModulusElasticityUnits

        'If fields empty, still create new tag
        If Len(TXT_ModulusElasticity.Text) > 0 Then

            '*** convert OLD EDIT Box VALUE  TO MOST RECENT UNITS CLASS  ***
            If IsMSTSelected() Then
                newunits = myComboBox.Text
                OldUnits = CStr(myComboBox.Tag)
                OldValue = TXT_ModulusElasticity.Text
                Pressure = CommonNumbers.CSingle(OldValue, False, False)
                'Old Tag and New Tag
                If Len(OldUnits) > 0 And Len(newunits) > 0 Then
                    NewPressureVal = ConvertPressure(Pressure, OldUnits, newunits, -1)
                    TXT_ModulusElasticity.Text = ToSTR(NewPressureVal)
                Else
                    TXT_ModulusElasticity.Text = ""
                End If
            End If
        End If
        ' The Tag is updated even when the box is empty, so the next change converts from the unit
        ' now shown.
        myComboBox.Tag = myComboBox.Text
    End Sub

    Private Sub CMB_RestraintType_SelectedIndexChanged(ByVal eventSender As System.Object,
                                                       ByVal eventArgs As System.EventArgs) _
        Handles CMB_RestraintType.SelectedIndexChanged
        Dim Size, Wallthickness, poisson As Single
        Dim ID As Single
        ' A disabled restraint combo leaves the C1 text and box as they are.
        If (CMB_RestraintType.Enabled = False) Then
            Exit Sub
        Else
            'must be set
            If Len(CMB_WallThicknessUnits.Text) > 0 Then
                If Len(TXT_WallThickness.Text) > 0 Then
                    Wallthickness = CommonNumbers.CSingle(TXT_WallThickness.Text, False, False) * UNITS.Convert_To_Feet(
                        CMB_WallThicknessUnits.Text)
                End If
            End If
            If Len(CMB_InnerDiameterUnits.Text) > 0 Then
                ID = CommonNumbers.CSingle(TXT_InnerDiameter.Text, False, False) * UNITS.Convert_To_Feet(CMB_InnerDiameterUnits.Text)
            End If
            poisson = CommonNumbers.CSingle(TXT_PoissonRatio.Text, False, False)

            ' "(User Specified)" opens C1 for typing; any other selection computes C1 and locks
            ' the box.
            If CMB_RestraintType.Text = "(User Specified)" Then
                EnableTextBox(TXT_C1, True, False, False)
                With TXT_C1
                    If (.Enabled = True And .Visible = True) Then
                        .Focus()
                    End If
                End With

            Else
                If CMB_RestraintType.SelectedIndex >= 0 Then 'Some Selection made
                    Size = CalcC1(CMB_RestraintType.AFTListSelectedValue(), poisson, Wallthickness, ID)
                    TXT_C1.Text = ""
                    EnableTextBox(TXT_C1, False, False, False)
                    ' C1 is shown only when the result is positive, so a zero or negative result
                    ' leaves the box blank.
                    If (Size > 0) Then TXT_C1.Text = FormatStandard(Size, True)

                End If
            End If

            If HighlightOn = True Then
                ToggleHighlightTwice()
            End If

        End If
    End Sub

    Private Sub CMB_WallThicknessUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_WallThicknessUnits.SelectedIndexChanged
        Dim OldUnits, newunits As String
        Dim NewPressureVal As Single
        Dim OldValue As String
        Dim Pressure As Single
        Dim myComboBox As AFTComboBox

        If EXE_Mode Then
            On Error Resume Next
        End If

        If UnitsExist(CMB_WallThicknessUnits.Text) = False Then Exit Sub

        myComboBox = CMB_WallThicknessUnits

        'If fields empty, still create new tag
        If Len(TXT_WallThickness.Text) > 0 Then

            '*** convert OLD EDIT Box VALUE  TO MOST RECENT UNITS CLASS  ***
            If IsMSTSelected() Then
                newunits = myComboBox.Text
                OldUnits = CStr(myComboBox.Tag)
                OldValue = TXT_WallThickness.Text
                Pressure = CommonNumbers.CSingle(OldValue, False, False)
                'Old Tag and New Tag
                If Len(OldUnits) > 0 And Len(newunits) > 0 Then
                    ' The value is converted through feet; for example 0.5 in becomes about
                    ' 0.04167 ft and then 12.7 mm.
                    NewPressureVal = Pressure * UNITS.Convert_To_Feet(OldUnits) * UNITS.Convert_From_Feet(newunits)
                    TXT_WallThickness.Text = ToSTR(NewPressureVal)
                Else
                    TXT_WallThickness.Text = ""
                End If
            End If
        End If
        ' As with the other unit combos, the Tag always takes the new unit so that the next
        ' conversion starts from it.
        myComboBox.Tag = myComboBox.Text
    End Sub

    Private Sub CMB_WavespeedUnits_SelectedIndexChanged(ByVal eventSender As System.Object,
                                                        ByVal eventArgs As System.EventArgs) _
        Handles CMB_WavespeedUnits.SelectedIndexChanged
        Dim OldUnits, newunits As String
        Dim NewPressureVal As Single
        Dim OldValue As String
        Dim Pressure As Single
        Dim myComboBox As AFTComboBox

        If EXE_Mode Then
            On Error Resume Next
        End If

        If UnitsExist(CMB_WavespeedUnits.Text) = False Then Exit Sub

        myComboBox = CMB_WavespeedUnits

        'If fields empty, still create new tag
        If Len(TXT_Wavespeed.Text) > 0 And GetOption(FRM_Wavespeed, -1) = 1 Then

            newunits = myComboBox.Text
            OldUnits = CStr(myComboBox.Tag)
            OldValue = TXT_Wavespeed.Text
            Pressure = CommonNumbers.CSingle(OldValue, False, False)
            'Old Tag and New Tag
            If Len(OldUnits) > 0 And Len(newunits) > 0 Then

                ' The conversion goes through feet per second, using the old unit from the Tag and
                ' the new unit from the combo text.
                NewPressureVal = Pressure * UNITS.Convert_to_FPS(OldUnits) * UNITS.Convert_From_FPS(newunits)
                TXT_Wavespeed.Text = ToSTR(NewPressureVal)
            Else
                TXT_Wavespeed.Text = ""
            End If
        End If

        myComboBox.Tag = myComboBox.Text
    End Sub

    Private Sub GRD_Fluid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_Fluid.Click

        ' A click on the fluid grid opens the same fluid-properties handler as the button, passing
        ' the button as the sender.
        BTN_FluidProperties_Click(BTN_FluidProperties, New System.EventArgs())

    End Sub

End Class
