' Option Compare Text makes every string comparison in this file case-insensitive, such as the
' tests against "Pipe" and "(User Specified)". The code loads a single pipe into an editing dialog
' and writes the edited values back. NewPipeLoad raises LoadFlag, fills FormPipeObj and the
' controls either for global editing (CurrentPipeIndex 0) or from the stored pipe, then lowers
' LoadFlag so the event handlers react to user input again. TransferPipeData writes the controls
' back into FormPipeObj, substitutes defaults for blank fields, and sets GraphicsChange when a
' setting that affects drawing changes. The diameter and non-cylinder handlers validate input and
' recompute the hydraulic diameter.
Option Compare Text

Partial Friend Class PipeForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds the elevation grid: row 0 and column 0 are headers, and the last row is tinted Wheat
	''' to set it apart from the white body rows.
	''' </summary>
	Private Sub LoadElevGridHeader()

		Dim i, j As Integer

		With GRD_PipeElev
			.Cols = 3
			' One row per intermediate elevation plus two, so "3" gives 5 rows: the header row and
			' data rows 1 to 4.
			.Rows = CInteger(CMB_NumIntermediateElevations.Text, False) + 2
			.TextMatrix(0, 0) = ""
			.TextMatrix(0, 1) = "Point to Point" & vbCrLf & "Length " & AddParen(CMB_Length.Text, False)
			' Runs the elevation-units handler directly with a new EventArgs, after the column
			' count and first header are set, so anything it writes to the grid sees the 3-column
			' layout.
			Call CMB_ElevationUnits_SelectedIndexChanged(CMB_ElevationUnits, New System.EventArgs())
			For i = 0 To .Cols - 1
				.FixedAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
				' Columns at or beyond FixedCols hold data and are right-aligned; fixed columns
				' stay centered.
				If i >= .FixedCols Then
					.ColAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom
				Else
					.ColAlignment(i) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
				End If
			Next i
			' Numbers each data row 1 to Rows-1 in the label column.
			For j = 1 To .Rows - 1
				.TextMatrix(j, 0) = ToSTR(j)
			Next j
			' Paints the header row and the label column ButtonFace, body rows 1 to Rows-2 White,
			' and the final row Wheat from column 1.
			Call SetGridCellColor(GRD_PipeElev, System.Drawing.SystemColors.ButtonFace, 0, 0, 0, .Cols - 1)
			Call SetGridCellColor(GRD_PipeElev, System.Drawing.SystemColors.ButtonFace, 0, 0, .Rows - 1, 0)
			Call SetGridCellColor(GRD_PipeElev, System.Drawing.Color.White, 1, 1, .Rows - 2, .Cols - 1)
			Call SetGridCellColor(GRD_PipeElev, System.Drawing.Color.Wheat, .Rows - 1, 1, .Rows - 1, .Cols - 1)
		End With
		' Sizing runs after all text is set, so the multi-line header is included in the
		' measurement.
		Call SizeGridGeneric(GRD_PipeElev, 10, 0, False, False)
	End Sub
	Private Sub LoadUserMats()

		Call LoadPipeMaterialsIntoList(CMB_Material, True, False)
	End Sub
	''' <summary>
	''' Double-clicking the color swatch behaves exactly like pressing the set-colors button.
	''' </summary>
	Private Sub LBL_PipeColor_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LBL_PipeColor.DoubleClick
		Call BTN_SetColors_Click(BTN_SetColors, New System.EventArgs())
	End Sub
	Private Sub LST_SizeRanges_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_SizeRanges.SelectedIndexChanged

		If EXE_Mode Then On Error Resume Next
		' Selection changes raised while the form is loading are ignored; range materials are only
		' reloaded for user selections.
		If LoadFlag Then Exit Sub
		Call LoadPipeRangeMaterials()

	End Sub
	Private Sub LST_Summary_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Summary.DoubleClick

		' The double-click shortcut respects the Losses button's state, so a disabled button also
		' blocks this path.
		If BTN_Losses.Enabled = False Then Exit Sub
		Call BTN_Losses_Click(BTN_Losses, New System.EventArgs())

	End Sub
	''' <summary>
	''' Prepares the form for one pipe; every Load call runs under LoadFlag so handlers that test it
	''' stay quiet while controls are filled.
	''' </summary>
	Private Sub NewPipeLoad()

		Dim NumDownstreamJct As Integer
		Dim SameAsPrevNum, NumUpstreamJct, JctIndex As Integer

		If EXE_Mode Then On Error Resume Next

		' Captured before any loading, because HighlightOn is set from it near the end.
		JctIndex = JUNCTION.CheckHighlight()

		LoadFlag = True
		BTN_Cancel.Enabled = True

		' Index 0 means global editing, so there is no stored pipe to read and the per-pipe
		' controls are disabled instead.
		If CurrentPipeIndex = 0 Then   'Set Global Editing Settings
			SetGlblEdt()
		Else 'Load existing Data
			Dim Temp_PipeObj As CPipe = PipeObj(CurrentPipeIndex)
			' Connected junctions are refreshed on the stored pipe before FormPipeObj is loaded
			' from it, so the junction labels read below are current.
			SameAsPrevNum = Temp_PipeObj.SetConnectedJcts(True) 'get updated connected junctions
			FormPipeObj.CopyMeFrom(PipeObj(CurrentPipeIndex), 1)
			TXT_PipeNumber.Text = ToSTR(FormPipeObj.Number)
			' Set after CopyMeFrom, so FormPipeObj's index always matches CurrentPipeIndex.
			FormPipeObj.PipeIndex = CurrentPipeIndex
			NumUpstreamJct = FormPipeObj.UpstreamJctLabel
			NumDownstreamJct = FormPipeObj.DownstreamJctLabel
			' A label of 0 or less means no junction is connected, shown as "None".
			If NumUpstreamJct > 0 Then
				LBL_ConnectedJct_Upstream.Text = ToSTR(NumUpstreamJct)
			Else
				LBL_ConnectedJct_Upstream.Text = "None"
			End If
			If NumDownstreamJct > 0 Then
				LBL_ConnectedJct_Downstream.Text = ToSTR(NumDownstreamJct)
			Else
				LBL_ConnectedJct_Downstream.Text = "None"
			End If
		End If

		Call Load_Units()

		' Items are added between BindStart and BindEnd, and the selection is made only after
		' binding ends.
		With CMB_RefPressureUpDown
			.BindStart()
			.AFTListAdd("Upstream", 1)
			.AFTListAdd("Downstream", 2)
			Call .BindEnd()
			.AFTListSetSelectedItem(1, True)
		End With

		Call LoadOtherPipeNums()
		Call LoadPipeData()
		Call LoadAddLossLocal()

		' In steady analysis the wall thickness, elasticity and Poisson fields get the Control
		' background.
		If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady Then
			TXT_WallThickness.BackColor = System.Drawing.SystemColors.Control
			TXT_ModulusElasticity.BackColor = System.Drawing.SystemColors.Control
			TXT_PoissonRatio.BackColor = System.Drawing.SystemColors.Control
		End If

		' Data-review usage and a read-only active scenario both lead to the read-only layout;
		' NoJump usage only disables Jump.
		If FormUsage = specwinUsageEnum.specwinUsageDataReview Then
			Call SetupReadOnly()
		ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
			Call SetupReadOnly()
		ElseIf FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then
			BTN_Jump.Enabled = False
		End If

		CloseFormFlag = False

		' HighlightOn reflects whether a junction was highlighted at entry, and then the form's F2
		' key handler runs once, the same handler ToggleHighlightTwice sends twice.
		HighlightOn = (JctIndex <> 0)
		Call PipeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
		' TXT_InnerDiameter_TextChanged sets DiameterChangeFlag whenever the text changes,
		' including while loading, so it is cleared here so that only later user edits count.
		DiameterChangeFlag = False
		LoadFlag = False

		' A user-specified material with no inner diameter is filled from the last material data;
		' the text comparison ignores case.
		If CMB_Material.Text = "(User Specified)" And Len(TXT_InnerDiameter.Text) = 0 Then
			Call SetLastMaterialData()
		End If

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Hides OK, relabels Cancel as Close and moves the read-only label into OK's place, so Close
    ''' is the only way out.
    ''' </summary>
    Private Sub SetupReadOnly()

        BTN_OK.Visible = False
        BTN_Cancel.Text = "Close"
        BTN_Jump.Enabled = False
        CMB_SameAs.Enabled = False
        LBL_SameAs.Enabled = False
        BTN_SameAsPrev.Visible = False
        With LBL_ReadOnly
            .Left = BTN_OK.Left
            .Top = BTN_OK.Top
            .Visible = True
        End With

    End Sub
    ''' <summary>
    ''' Global editing applies to many pipes at once, so pipe number, jump, same-as-previous and the
    ''' junction labels are cleared or disabled.
    ''' </summary>
    Private Sub SetGlblEdt()
        TXT_PipeNumber.Text = ""
        TXT_PipeNumber.Enabled = False
        LBL_PipeNumber.Enabled = False
        BTN_Jump.Enabled = False
        BTN_SameAsPrev.Enabled = False 'don't allow indirect changes in editing fitting
        LBL_Upstream.Enabled = False
        LBL_Downstream.Enabled = False
        LBL_ConnectedJct_Upstream.Text = "None"
        LBL_ConnectedJct_Upstream.Enabled = False
        LBL_ConnectedJct_Downstream.Text = "None"
        LBL_ConnectedJct_Downstream.Enabled = False
    End Sub
    Private Sub SetListTabs()

        Dim TabArray(1) As Integer
        Dim STemp As Integer

        If EXE_Mode Then On Error Resume Next

        ' Two tab stops, at 290 and 340, line up the columns in the summary list.
        TabArray(0) = 290
        TabArray(1) = 340
        STemp = SetTabStopsInAFTListBox(LST_Summary, TabArray)

    End Sub
    Private Sub ToggleHighlightTwice()
        ' Two F2 presses leave the highlight in its starting state; nothing is sent while loading.
        If Not LoadFlag Then
            PipeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2)) 'turn highlight on then off
            PipeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        End If
	End Sub
	''' <summary>
	''' Writes all control values into FormPipeObj; blank fields get defaults rather than stale
	''' values.
	''' </summary>
	Private Sub TransferPipeData()

		Dim i, Ans, iGraph, j As Integer
        Dim sEquivLength, sMsg As String
        Dim currentClr As System.Drawing.Color
        Dim GraphicsChangeLocal As Integer
        Dim Temp_Cursor As System.Windows.Forms.Cursor
        Dim Temp_Single As Single
        Dim Temp_AFTListItem As AFTListItem

        If EXE_Mode Then On Error Resume Next
        ' Reset first, so GraphicsChange reflects only this transfer.
        GraphicsChange = False

        With FormPipeObj

            'Write all pipe data from text boxes in Form to temp Obj values
            .Number = CInteger(TXT_PipeNumber.Text, False)
            ' Asks to show the name only when a pipe still named "Pipe" is being renamed, the name
            ' is not already displayed, and the usage is normal; the cursor is switched to Default
            ' for the message box and restored afterwards.
            If (.Name <> CMB_Name.Text And .Name = "Pipe" And CHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Unchecked And mvarFormUsage = specwinUsageEnum.specwinUsageNormal) Then
                Temp_Cursor = System.Windows.Forms.Cursor.Current
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                sMsg = "Do you want to display the pipe name on the Workspace?"
                Ans = MsgBox(sMsg, vbYesNo, AFTAppName)
                If Ans = vbYes Then
                    CHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Checked
                End If
                System.Windows.Forms.Cursor.Current = Temp_Cursor
            End If
            .Name = CMB_Name.Text
            ' Segments are cleared first so at most one remains: a given length becomes a single
            ' segment with begin elevation 0, and a blank length leaves units "None" and no
            ' segment.
            .ClearAllLengthSegments()
            If Len(TXT_Length.Text) > 0 Then
                .LengthUnits = Trim(CMB_Length.Text)
                Call .AddLengthSegment(CSingle(TXT_Length.Text, False, False), 0)
                .BeginElevation = 0
            Else
                .LengthUnits = "None"
            End If
            Call TransferMSTandFrictionData(FormPipeObj, True)
            ' A blank initial flow stores 0 with units "None" and the flow type taken from
            ' ParameterData.
            If Len(TXT_InitialFlow.Text) > 0 Then
                .InitialFlow = CDouble(TXT_InitialFlow.Text, False, False)
                .InitialFlowUnits = Trim(CMB_InitialFlowUnits.Text)
                .InitialFlowType = CMB_FlowParameterType.AFTListSelectedValue()
            Else
                .InitialFlow = 0#
                .InitialFlowUnits = "None"
                .InitialFlowType = ParameterData.FlowType
            End If
            Call TransferHeatTransferData(FormPipeObj)
            Call .UpdateHTResistanceOrder()
            Call TransferOptimizationData()

            'See if any changes that will require graphics update
            iGraph = 0 'flag indicating change in Graphics
            'If .SpecialCondition<>-1 and changed then update
            If .SpecialCondition <> -1 Then
                GraphicsChangeLocal = .SpecialCondition
                If OPT_SpecialCondition_None.Checked = True Then
                    .SpecialCondition = 0
                Else
                    .SpecialCondition = 1
                End If
                If GraphicsChangeLocal <> .SpecialCondition Then iGraph = -1 'Jumps require a redraw
            End If
            'Update Display Options and set flag if change
            GraphicsChangeLocal = .ShowNameNum
            ' ShowNameNum is a sum of bits: number 1, name 2, size 4, schedule 8, so number plus
            ' size gives 5. A checked size or schedule always flags graphics, even when unchanged.
            .ShowNameNum = 0
            If CHK_DisplayNumber.CheckState = System.Windows.Forms.CheckState.Checked Then .ShowNameNum = 1
            If CHK_DisplayName.CheckState = System.Windows.Forms.CheckState.Checked Then .ShowNameNum = .ShowNameNum + 2
            If CHK_DisplaySize.CheckState = System.Windows.Forms.CheckState.Checked Then
                .ShowNameNum = .ShowNameNum + 4
                GraphicsChange = True
            End If
            If CHK_DisplaySchedule.CheckState = System.Windows.Forms.CheckState.Checked Then
                .ShowNameNum = .ShowNameNum + 8
                GraphicsChange = True
            End If
            If GraphicsChangeLocal <> .ShowNameNum Then GraphicsChange = True

            'update PipeThickness setting
            GraphicsChangeLocal = .PipeThickness
            ' -1 means default thickness; otherwise the combo index is offset by one, so index 2
            ' stores 3. Any other option result leaves the thickness unchanged.
            Select Case GetOption(FRM_SizeColor, -1)
                Case 0 'Pipe Thickness=default
                    .PipeThickness = -1
                Case 1 'Specified thickness
                    .PipeThickness = CMB_PipeThickness.SelectedIndex + 1
            End Select
            If GraphicsChangeLocal <> .PipeThickness Then GraphicsChange = True

            'update pipe color
            currentClr = .PipeColor
            ' Color.Empty marks the default color.
            Select Case GetOption(FRM_Color, -1)
                Case 0 'Use default color
                    .PipeColor = System.Drawing.Color.Empty 'use standard icons
                Case 1
                    .PipeColor = LBL_PipeColor.BackColor
            End Select
            If currentClr <> .PipeColor Then GraphicsChange = True

            ' Blank design factors default to 1, which leaves values unscaled.
            If Len(TXT_DesignFactorPipe.Text) > 0 Then
                .DesignFactor(diaChangeEnum.diaInput) = CSingle(TXT_DesignFactorPipe.Text, False, False)
            Else
                .DesignFactor(diaChangeEnum.diaInput) = 1
            End If
            If Len(TXT_DesignFactorPipeLosses.Text) > 0 Then
                .DesignFactorLosses = CSingle(TXT_DesignFactorPipeLosses.Text, False, False)
            Else
                .DesignFactorLosses = 1
            End If
            If Len(TXT_DesignFactorHeatTransfer.Text) > 0 Then
                .DesignFactorHeatTransfer = CSingle(TXT_DesignFactorHeatTransfer.Text, False, False)
            Else
                .DesignFactorHeatTransfer = 1
            End If
            ' The scaling factor is 0 when scaling is unchecked or its field is blank.
            If CHK_Scaling.CheckState = System.Windows.Forms.CheckState.Checked Then
                If Len(TXT_ScalingFactor.Text) > 0 Then
                    .ScalingFactor(diaChangeEnum.diaInput) = CSingle(TXT_ScalingFactor.Text, False, False)
                Else
                    .ScalingFactor(diaChangeEnum.diaInput) = 0
                End If
            Else
                .ScalingFactor(diaChangeEnum.diaInput) = 0
            End If

            If Len(TXT_ParallelPipes.Text) > 0 Then
                .NumParallelPipes = CInteger(TXT_ParallelPipes.Text, False)
            Else
                .NumParallelPipes = 1
            End If
            ' -1 means not partially full; it is used when the box is unchecked or the percentage
            ' is blank.
            If CHK_PartiallyFull.CheckState = System.Windows.Forms.CheckState.Unchecked Or Len(TXT_PartiallyFull.Text) = 0 Then
                .PartialFullPct = -1
            Else ' partially full checked; save current values
                .PartialFullPct = CSingle(TXT_PartiallyFull.Text, False, False)
            End If

            ' Alerts are rebuilt from scratch from the checked items, so unchecked ones are
            ' dropped.
            .ClearAllDesignAlerts()
            For Each Temp_AFTListItem In LST_DesignAlerts.CheckedItems
                Call .AddDesignAlert(Temp_AFTListItem.Value, 2)
            Next
            .Notes = RemoveNotesCRLF(TXT_Notes.Text, "", True)

            'totallosses in Data should be calculated if Equiv Lengths are required
            If (SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodNone) Or (SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethod3K) Then
                ' For the None and 3K methods the total losses and the raw loss string are stored
                ' as entered; blanks store 0 and "".
                If Len(TXT_TotalLosses.Text) > 0 Then
                    .Losses = CSingle(TXT_TotalLosses.Text, False, False)
                Else
                    .Losses = 0
                End If
                'Store all Pipe Loss data in string which will later be passed to Input tables using parse routine
                If Len(TempLossDataString) > 0 Then
                    .PipeLossString = TempLossDataString
                Else
                    .PipeLossString = ""
                End If
            Else 'equivalent length loss method - equiv lengths are set and streamed down to loss data in Calcs module (PipeCalcs.BAS)
                ' The equivalent-length controls are recomputed before they are read, so the
                ' stored values agree with the grid.
                Call Update_Pipe_EquivLengths_In_Form()
                .Losses = 0 'Not Stored in Data
                .PipeLossString = "" 'Not Stored in Data
                'Transfer Equivalent length data into temp object
                j = 0
                ' Without Preserve the array is new and zeroed, with slots 0 to 7: slot 0 holds
                ' the user value and slots 1 to 7 hold grid rows 1 to 7.
                ReDim .PipeEquivLengthTableQuantities(7)
                If Len(TXT_EquivLength_User.Text) > 0 Then
                    ' The user entry counts toward j only when positive, while any non-blank grid
                    ' cell counts, even 0. A user value of 5 plus grid rows 2 and 4 filled gives j
                    ' = 3.
                    If CSingle(TXT_EquivLength_User.Text, False, False) > 0 Then
                        j = j + 1
                        .PipeEquivLengthTableQuantities(0) = CSingle(TXT_EquivLength_User.Text, False, False)
                    Else
                        .PipeEquivLengthTableQuantities(0) = 0
                    End If
                End If
                For i = 1 To 7
                    sEquivLength = CStr(GRD_Equivalent_Lengths.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, i, 1))
                    If Len(sEquivLength) > 0 Then
                        j = j + 1
                        .PipeEquivLengthTableQuantities(i) = CSingle(sEquivLength, False, False)
                    Else
                        .PipeEquivLengthTableQuantities(i) = 0
                    End If
                Next
                .NumberOfEquivLengthTypes = j
                If Len(TXT_EquivLength_Total.Text) > 0 Then
                    Temp_Single = CSingle(TXT_EquivLength_Total.Text, False, False)
                Else
                    Temp_Single = 0
                End If
                ' English totals are already in feet; metric totals are multiplied by the
                ' meters-to-feet factor from Convert_To_Feet.
                If SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_English Then
                    .PipeTotalEquivLengthFeet = Temp_Single
                Else
                    .PipeTotalEquivLengthFeet = Convert_To_Feet("meters") * Temp_Single
                End If
            End If

            ' Both angles start at -1, so they stay unset unless a static pressure boundary is
            ' available and chosen.
            .StaticBoundaryAngle = -1
            .StaticBoundaryAngleDownstream = -1

            If PipeStaticPressureBoundaryAvailable = True Then
                'upstream boundary form check boxes
                Select Case GetOption(FRM_SpecialLoss, -1)
                    ' Cases 1 and 2 both take the upstream angle and differ only in the
                    ' mixing-loss flag, 0 or -1.
                    Case 1 'loss in pipe structure and momentum used for established angles
                        .StaticBoundaryAngle = CSingle(TXT_AngleUpstream.Text, False, False)
                        .MomentumMixingLossUpstream = 0
                    Case 2 'mixing loss in pipe structure and momentum used for established angles
                        .StaticBoundaryAngle = CSingle(TXT_AngleUpstream.Text, False, False)
                        .MomentumMixingLossUpstream = -1
                    Case Else
                        .StaticBoundaryAngle = -1
                        .MomentumMixingLossUpstream = 0 'no momentum loss
                End Select
                'downstream boundary form check box
                Select Case CHK_UseStaticDownstream.CheckState
                    Case System.Windows.Forms.CheckState.Checked
                        ' The downstream angle is read only when its box is checked; otherwise it
                        ' keeps the -1 set above.
                        .StaticBoundaryAngleDownstream = CSingle(TXT_AngleDownstream.Text, False, False)
                    Case Else
                End Select
            End If

        End With

        'set GraphicsChange and flags if any graphics changes.
        If iGraph = -1 Then GraphicsChange = True

    End Sub
	''' <summary>
	''' Runs on every tab change after load: it refreshes the status list or the equivalent lengths
	''' when their tab is shown, then runs each per-tab check.
	''' </summary>
	Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged

		If LoadFlag Then Exit Sub

		If TAB_Status.IsSelected Then Call UpdateStatusList()

		If TAB_FittingsAndLosses.IsSelected And (SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_English Or SystemData.AltLossFactorMethod = alternateLossMethodEnum.alternateLossMethodEquivLength_Metric) Then
			Call Update_Pipe_EquivLengths_In_Form()
		End If

        Call CheckAdditionalLossesOnTab()
        Call CheckHeatTransferOnTab()
        Call CheckInsulationOnTab()
        Call CheckOptionalDataOnTab()
        Call CheckDesignAlertsOnTab()

	End Sub
	Private Sub TXT_Friction_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_Friction.MouseUp

		' With database friction and an MST selection, a click leaves no text selected in the
		' friction field.
		If OPT_FrictionDatabase_Database.Checked = True And IsMSTSelected() Then TXT_Friction.SelectionLength = 0

	End Sub
	Private Sub TXT_InnerDiameter_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_InnerDiameter.TextChanged

		If EXE_Mode Then On Error Resume Next
		' Every text change marks the diameter as changed and applies its effect at once.
		DiameterChangeFlag = True
		Call DiaChngEffect()

	End Sub
	''' <summary>
	''' Key filter for the inner diameter: input passes when a material is chosen, and is refused
	''' for geometries 1 and 2, where the hydraulic diameter is derived.
	''' </summary>
	Private Sub TXT_InnerDiameter_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TXT_InnerDiameter.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        Dim sMsg As String

        If EXE_Mode Then On Error Resume Next

        '----- Only Permit edit if Material not selected
        If CMB_Material.SelectedIndex > 0 Then
        '----- Required for Hydraulic Diameter Calculation Only
        ElseIf getGeometryIndex() = 1 Or getGeometryIndex() = 2 Then
            sMsg = "The Hydraulic Diameter cannot be specfied directly." ' Set error message.
            sMsg = sMsg & " To determine the Hydraulic Diameter, enter the"
            ' Geometry 1 derives the hydraulic diameter from outer pipe ID and inner pipe OD, and
            ' geometry 2 from flow area and wetted perimeter.
            If getGeometryIndex() = 1 Then
                sMsg = sMsg & " Outer Pipe ID and Inner Pipe OD."
            Else
                sMsg = sMsg & " Flow Area and Wetted Perimeter."
            End If
            MsgBox(sMsg, MsgBoxStyle.Exclamation, AFTAppName) ' Display error message.
            ' A KeyAscii of 0 marks the key handled below, so the character never reaches the box;
            ' the cleared text is then passed through the NonCylinder1 leave handler to recompute
            ' the derived diameter.
            KeyAscii = 0 ' Set KeyAscii to 0 to return 0.
            TXT_InnerDiameter.Text = "" 'set to null
            Call TXT_NonCylinder1_Leave(TXT_NonCylinder1, New System.EventArgs())
        End If

        'return key if acceptable
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
	''' <summary>
	''' Validates on leaving: a blank field skips the checks, otherwise the diameter must be greater
	''' than 0 with no maximum.
	''' </summary>
	Private Sub TXT_InnerDiameter_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_InnerDiameter.Leave

		Dim CancelFlag As Boolean
        Dim sMsg2 As String

        If EXE_Mode Then On Error Resume Next

        Err.Clear()

        If Len(TXT_InnerDiameter.Text) > 0 Then
            Call CheckParameterMagnitude(TXT_InnerDiameter, "Diameter", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, CancelFlag, False)

            If CancelFlag Then GoTo FieldIsWrong

            ' Check to make sure Tube dia < Coil dia for coiled tube geomtries.
            If getGeometryIndex() = 3 And Len(TXT_NonCylinder1.Text) > 0 Then
                If (Convert_To_Feet(CMB_InnerDiameterUnits.Text) * CSingle(TXT_InnerDiameter.Text, False, False) >= Convert_To_Feet(CMB_NonCylinder1Units.Text) * CSingle(TXT_NonCylinder1.Text, False, False)) Then
                    sMsg2 = "A tube diameter greater than a coil diameter is not physically meaningful. Please"
                    sMsg2 = sMsg2 & " select a tube diameter that is smaller than the coil diameter."
                    GoTo FieldIsWrong
                End If
            End If
        End If

        ' The change effect runs only after valid input and only if the diameter actually changed.
        If DiameterChangeFlag Then Call DiaChngEffect()
        Exit Sub

FieldIsWrong:
        ' Only the coil check sets sMsg2, so a failed magnitude check shows no extra message here.
        If Len(sMsg2) > 0 Then MsgBox(sMsg2, MsgBoxStyle.Exclamation, AFTAppName)
        With TXT_InnerDiameter
            ' A negative entry is replaced by its absolute value and any other rejected entry is
            ' cleared; the field then gets focus with all its text selected.
            If CSingle(.Text, False, False) < 0 Then
                .Text = ToSTR(-CSingle(.Text, False, False))
            Else
                .Text = ""
            End If
            If .Enabled And .Visible = True Then .Focus()
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
        ' Keeps the form open after a rejected value.
        CloseFormFlag = False
    End Sub
	Private Sub TXT_InnerDiameter_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles TXT_InnerDiameter.MouseUp

		If EXE_Mode Then On Error Resume Next
		' While a type is selected and the type combo is enabled, a click leaves no text selected
		' in the diameter field.
		If CMB_Type.SelectedIndex >= 0 And CMB_Type.Enabled = True Then TXT_InnerDiameter.SelectionLength = 0

	End Sub
	Private Sub TXT_NonCylinder1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_NonCylinder1.Leave

		If EXE_Mode Then On Error Resume Next
		' Leaving either non-cylinder field recomputes the hydraulic diameter from the current
		' entries.
		Call UpdateHydraulicDiameter()

	End Sub
	Private Sub TXT_NonCylinder2_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_NonCylinder2.Leave

		If EXE_Mode Then On Error Resume Next
		Call UpdateHydraulicDiameter()

	End Sub
	Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
		' Hands the notes text to JUNCTION.CheckNotesOnTab together with the notes tab each time
		' the box is left.
		Call JUNCTION.CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
	End Sub
End Class
