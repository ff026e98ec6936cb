' Form-side logic for one pipe: it checks insulation thickness against the flow dimensions,
' computes the diameter and flow area shown on the additional-losses form, manages the elevation
' grid, toggles highlighting of required inputs, and loads the form. getGeometryIndex drives the
' branches in the insulation check, the diameter calculation and the highlighting, so the same
' geometry codes mean the same dimension fields in all three. RowOnFocus and ColOnFocus are shared
' by the grid handlers: BeforeEdit records the first cell edited, and AfterEdit or a refused edit
' clears both to zero. Text comparisons in this file ignore case because of Option Compare Text.
Option Compare Text
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.C1FlexGridBase
Imports C1.Win.C1FlexGrid.Classic
Imports AFTEmailFunc
Imports C1.Win.C1Chart
Imports C1.Win.C1Command
Partial Friend Class PipeForm
	Inherits System.Windows.Forms.Form
	'These are to be used to track which row and column is on focus, so that the control
	'can return to right selection after processing right mouse click
	'this is only used for manipulating grid.

	Private Sub CheckHydraulicDiameterForInternalInsulation(ByRef ErrorFlag As Boolean)
		' The flag starts False and is only ever set True below, so a geometry with no check (code
		' 2) always passes.
		ErrorFlag = False
		' In EXE mode a failed conversion, such as CSingle on a blank box, skips that statement
		' and execution continues, so the variable it would have set keeps its earlier value.
		If EXE_Mode Then On Error Resume Next
		Dim InsulationThickness As Single
		Dim TestHydraulicDiameter As Single
		Dim TestHydraulicWidth As Single
		Dim TestHydraulicHeight As Single
		
		InsulationThickness = 0
		' Heat transfer models 2 and 5 take insulation from the grid layers. Any other model uses
		' the single insulation box, but only when the insulation type is internal (value 2).
		If CMB_HeatTransferModel.AFTListSelectedValue() = 2 Or CMB_HeatTransferModel.AFTListSelectedValue() = 5 Then
			For RowIndex As Integer = 3 To 5
				With GRD_HeatTransfer
					' Only rows whose RowData is -1 count. Column 4 holds each layer's thickness
					' in the units chosen in CMB_ThicknessUnits, so two marked layers of 0.25 in
					' add up to 0.5 in, or about 0.0417 ft.
					If .RowData(RowIndex) = -1 Then
						InsulationThickness = InsulationThickness + CSingle(.TextMatrix(RowIndex, 4)) * Convert_To_Feet(Trim(CMB_ThicknessUnits.Text))
					End If
				End With
			Next RowIndex
		ElseIf CMB_InsulationType.AFTListSelectedValue() = 2 Then 'Internal Insulation
			' The entered thickness is converted to feet. Going through ToSTR and CSingle again
			' normalises the text value before scaling.
			InsulationThickness = CSingle(ToSTR(CSingle(TXT_InsulationThickness.Text))) * Convert_To_Feet(Trim(CMB_InsulationThicknessUnits.Text))
		End If
		
		' Every branch works in feet. Insulation lines the whole wall, so it is subtracted twice
		' from each affected dimension.
		Select Case getGeometryIndex()
			Case 0, 3
				' An empty diameter skips the check. For example, a 2 in bore (0.1667 ft) with 1
				' in of insulation gives 0.1667 - 2 × 0.0833 = 0, which is flagged.
				If Len(TXT_InnerDiameter.Text) > 0 Then
					'Check the area
					TestHydraulicDiameter = Convert_To_Feet(Trim(CMB_InnerDiameterUnits.Text)) * CSingle(ToSTR(CSingle(TXT_InnerDiameter.Text))) - 2.0 * InsulationThickness
					If TestHydraulicDiameter <= 0 Then ErrorFlag = True
				End If
			Case 1
				' Geometry 1 uses the first dimension minus twice the insulation, minus the second
				' dimension. This matches the annular area built from the same two fields in
				' FindCurrentPipeDia.
				TestHydraulicWidth = Convert_To_Feet(Trim(CMB_NonCylinder1Units.Text)) * CSingle(TXT_NonCylinder1.Text)
				TestHydraulicWidth = TestHydraulicWidth - 2.0 * InsulationThickness
				TestHydraulicHeight = Convert_To_Feet(Trim(CMB_NonCylinder2Units.Text)) * CSingle(TXT_NonCylinder2.Text)
				TestHydraulicDiameter = TestHydraulicWidth - TestHydraulicHeight
				If TestHydraulicDiameter <= 0 Then ErrorFlag = True
			Case 2
			Case 4
				TestHydraulicWidth = Convert_To_Feet(Trim(CMB_NonCylinder1Units.Text)) * CSingle(TXT_NonCylinder1.Text)
				TestHydraulicHeight = Convert_To_Feet(Trim(CMB_NonCylinder2Units.Text)) * CSingle(TXT_NonCylinder2.Text)
				TestHydraulicWidth = TestHydraulicWidth - 2.0 * InsulationThickness
				TestHydraulicHeight = TestHydraulicHeight - 2.0 * InsulationThickness
				' Rectangle: 2wh/(w+h). For example, 1 ft by 0.5 ft gives 2 × 0.5 / 1.5 ≈ 0.667
				' ft. The flag tests the reduced sides, not the result.
				TestHydraulicDiameter = 2 * TestHydraulicWidth * TestHydraulicHeight / (TestHydraulicWidth + TestHydraulicHeight)
				If TestHydraulicWidth <= 0 Or TestHydraulicHeight <= 0 Then ErrorFlag = True
		End Select
	End Sub
	
	Private Sub DiaChngEffect()
		' Losses are reloaded only after the form has finished loading and only when cached loss
		' data exists. The wait cursor covers the reload.
		If Not LoadFlag And Len(TempLossDataString) > 0 Then
			System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
			LoadAddLossLocal()
			System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
		End If
		' Cleared in every case, so a diameter change is processed at most once even if no reload
		' happened.
		DiameterChangeFlag = False
	End Sub
	
	''' <summary>
	''' Sets PipeDiameterFeet through ByRef. When the inner diameter box is empty, the parameter
	''' keeps whatever value the caller passed in, and the labels show zero values.
	''' </summary>
	Private Sub FindCurrentPipeDia(ByVal alForm As AddLossPipeForm, ByRef PipeDiameterFeet As Single, Optional ByRef ShowAddLossFormText As Boolean = True)
		If EXE_Mode Then On Error Resume Next
		
		Dim CalcArea As Single
		Dim CalcAreaUnits As String
		Dim CalcDia As Single
		Dim CalcDiaUnits As String
		Dim CalcWide As Single
		Dim CalcWideUnits As String
		Dim CalcHigh As Single
		Dim CalcHighUnits As String
		
		Select Case getGeometryIndex()
			Case 0, 3
				If Len(TXT_InnerDiameter.Text) > 0 Then
					If CHK_Scaling.CheckState = System.Windows.Forms.CheckState.Checked Then
						If Len(TXT_ScalingFactor.Text) > 0 Then
							' The scaling factor is a percentage removed from the bore. For
							' example, 2 in with 10 gives 2 × 90 / 100 = 1.8 in, and the scaled
							' value also feeds PipeDiameterFeet.
							CalcDia = CSingle(TXT_InnerDiameter.Text) * (100 - CSingle(TXT_ScalingFactor.Text)) / 100
						Else
							CalcDia = CSingle(TXT_InnerDiameter.Text)
						End If
					Else
						CalcDia = CSingle(TXT_InnerDiameter.Text)
					End If
					CalcDiaUnits = Trim(CMB_InnerDiameterUnits.Text)
					CalcAreaUnits = COMPDATA.ParameterData.PreferredUnits(1)
					' The area is computed in square feet and then expressed in the first
					' preferred area unit.
					CalcArea = 3.14159265 / 4 * (CalcDia * Convert_To_Feet(CalcDiaUnits)) ^ 2
					CalcArea = CalcArea * Convert_From_Feet_Squared(CalcAreaUnits)
					PipeDiameterFeet = Convert_To_Feet(CalcDiaUnits) * CalcDia
				End If
			Case 1
				If Len(TXT_InnerDiameter.Text) > 0 Then
					CalcHigh = CSingle(TXT_NonCylinder1.Text)
					CalcHighUnits = Trim(CMB_NonCylinder1Units.Text)
					CalcWide = CSingle(TXT_NonCylinder2.Text)
					CalcWideUnits = Trim(CMB_NonCylinder2Units.Text)
					CalcAreaUnits = COMPDATA.ParameterData.PreferredUnits(1)
					' Area of an annulus: π/4 × (first² − second²), with each dimension converted
					' to feet using its own unit box.
					CalcArea = 3.14159265 / 4 * ((CalcHigh * Convert_To_Feet(CalcHighUnits)) ^ 2 - (CalcWide * Convert_To_Feet(CalcWideUnits)) ^ 2)
					CalcArea = CalcArea * Convert_From_Feet_Squared(CalcAreaUnits)
					CalcDia = CSingle(TXT_InnerDiameter.Text)
					CalcDiaUnits = Trim(CMB_InnerDiameterUnits.Text)
					PipeDiameterFeet = Convert_To_Feet(CalcDiaUnits) * CalcDia
				End If
			Case 2
				CalcHigh = CSingle(TXT_NonCylinder1.Text)
				CalcHighUnits = Trim(CMB_NonCylinder1Units.Text)
				' For geometry 2 the first dimension box is taken as the area itself, along with
				' its own units, so no preferred-unit conversion happens here.
				CalcArea = CalcHigh
				CalcAreaUnits = CalcHighUnits
				If Len(TXT_InnerDiameter.Text) > 0 Then
					CalcDia = CSingle(TXT_InnerDiameter.Text)
					CalcDiaUnits = Trim(CMB_InnerDiameterUnits.Text)
					PipeDiameterFeet = Convert_To_Feet(CalcDiaUnits) * CalcDia
				End If
			Case 4
				If Len(TXT_InnerDiameter.Text) > 0 Then
					CalcHigh = CSingle(TXT_NonCylinder1.Text)
					CalcHighUnits = Trim(CMB_NonCylinder1Units.Text)
					CalcWide = CSingle(TXT_NonCylinder2.Text)
					CalcWideUnits = Trim(CMB_NonCylinder2Units.Text)
					CalcAreaUnits = COMPDATA.ParameterData.PreferredUnits(1)
					' Rectangular area is the product of the two dimensions in feet, then
					' converted to the preferred area unit.
					CalcArea = CalcHigh * Convert_To_Feet(CalcHighUnits) * CalcWide * Convert_To_Feet(CalcWideUnits)
					CalcArea = CalcArea * Convert_From_Feet_Squared(CalcAreaUnits)
					CalcDia = CSingle(TXT_InnerDiameter.Text)
					CalcDiaUnits = Trim(CMB_InnerDiameterUnits.Text)
					PipeDiameterFeet = Convert_To_Feet(CalcDiaUnits) * CalcDia
				End If
		End Select
		
		' Callers that pass False only need the diameter in feet. Nothing on alForm is touched,
		' not even its PipeDiameter.
		If ShowAddLossFormText Then
			alForm.LBL_PipeDiameter.Text = FormattedNumber(CalcDia, CalcDia, CalcDia, COMPDATA.OutputData.Digits) & " " & CalcDiaUnits
			alForm.LBL_BaseArea.Text = FormattedNumber(CalcArea, CalcArea, CalcArea, COMPDATA.OutputData.Digits) & " " & CalcAreaUnits
			alForm.LBL_Diameter_Feet.Text = ToSTR(PipeDiameterFeet)
			alForm.PipeDiameter = PipeDiameterFeet
		End If
	End Sub
	
	Private Sub CHK_UsePipeElev_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_UsePipeElev.CheckStateChanged

	End Sub
	
	Private Sub CMB_ElevationUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ElevationUnits.SelectedIndexChanged
	End Sub
	
	Private Sub CMB_NumIntermediateElevations_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_NumIntermediateElevations.SelectedIndexChanged

	End Sub
	
	Private Sub GRD_PipeElev_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeElev.AfterEdit

		' Clearing the trackers lets the next BeforeEdit record a new cell.
		RowOnFocus = 0
		ColOnFocus = 0
		With GRD_PipeElev
			' The last row is never edited by hand. It is rewritten after every edit with
			' LengthRemainder, so it always shows the leftover length.
			.TextMatrix(.Rows - 1, 1) = FormatStandard(LengthRemainder())
		End With
	End Sub

	
	Private Sub GRD_PipeElev_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeElev.BeforeEdit
		
		With GRD_PipeElev
			' Edits to the remainder row are refused and the trackers are cleared.
			If eventArgs.Row = .Rows - 1 Then
				'Don't allow the edit
				ColOnFocus = 0
				RowOnFocus = 0
				eventArgs.Cancel = True
			ElseIf ColOnFocus = 0 And RowOnFocus = 0 Then 
				ColOnFocus = eventArgs.Col
				RowOnFocus = eventArgs.Row
			End If
		End With
		
	End Sub
	
	Private Sub GRD_PipeElev_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_PipeElev.BeforeMouseDown
		' A right click opens the grid edit menu, and cancelling stops the grid from also acting
		' on the press.
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			mEditGrid.Show(sender, e.X, e.Y)
			e.Cancel = True
		End If
	End Sub
	
	'UPGRADE_WARNING: Event GRD_PipeElev.KeyDownEdit may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub GRD_PipeElev_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_PipeElev.KeyDownEdit

	End Sub
	
	Private Sub GRD_PipeElev_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeElev.SetupEditor
		' Attaching the same menu to the in-cell editor means a right click during an edit shows
		' it too.
		GRD_PipeElev.Editor.ContextMenuStrip = mEditGrid
	End Sub
	
	Private Sub GRD_PipeElev_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_PipeElev.ValidateEdit
		If EXE_Mode Then On Error Resume Next
		Dim ReportError As String
		
		With GRD_PipeElev
			' Empty text is accepted. Only non-empty entries are checked.
			If Len(.EditText) > 0 Then
				If Not IsNumeric(.EditText) Then
					ReportError = "Only real numbers are allowed."
					ReportError = ReportError & " Please enter a new value."
					MsgBox(ReportError, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
					eventArgs.Cancel = True
					Exit Sub
				End If
				
				'Point length should be positive
				If eventArgs.Col = 1 And CSingle(.EditText) < 0 Then
					ReportError = "Negative point to point lengths not allowed."
					ReportError = ReportError & " Please enter a new value."
					MsgBox(ReportError, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
					eventArgs.Cancel = True
					Exit Sub
				End If
			End If
		End With
		
		' Reached only when every check passed, so the edit is committed.
		eventArgs.Cancel = False
	End Sub
	
	Private Sub BTN_EditElevGrid_Click(ByVal Sender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditElevGrid.Click
		' The menu opens just below the button, at a Y offset equal to the button's height.
		mEditGrid.Show(Sender, 0, CType(Sender, System.Windows.Forms.Button).Height)
	End Sub
	
	Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
		BTN_EditElevGrid_Click(BTN_EditElevGrid, New System.EventArgs())
	End Sub
	
	Private Sub PipeForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
		' Double-clicking the form behaves like pressing F2 and toggles highlighting.
		PipeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
	End Sub
	
	Private Sub PipeForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim PressColor As System.Drawing.Color
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim ReleaseColor As System.Drawing.Color
		Dim FrictionType As Integer
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		
		If EXE_Mode Then On Error Resume Next
		
		If KeyCode = Keys.F2 Then
			HighlightOn = Not HighlightOn
			' If the new state differs from the stored highlight option, the main form's highlight
			' menu handler is called with True.
			If CInt(HighlightOn) <> COMPDATA.ParameterData.Highlight Then FORMMDI.MNU_OptionsHighlight(True)
			
			If HighlightOn Then
				PressColor = JUNCTION.GetHighlightColor
				' While highlighting is on, ReleaseColor matches PressColor, so the
				' connected-junction labels are highlighted as well.
				ReleaseColor = PressColor
				' When IsMSTSelected is True, the size fields are left out of highlighting.
				If Not IsMSTSelected Then
					Select Case getGeometryIndex()
						Case 0
							TXT_InnerDiameter.BackColor = PressColor
							If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH And GetOption(FRM_Wavespeed) = 1 Then
								TXT_WallThickness.BackColor = PressColor
								TXT_ModulusElasticity.BackColor = PressColor
								TXT_PoissonRatio.BackColor = PressColor
							End If
						Case 1, 2
							TXT_NonCylinder1.BackColor = PressColor
							TXT_NonCylinder2.BackColor = PressColor
						Case 3
							TXT_InnerDiameter.BackColor = PressColor
							TXT_NonCylinder1.BackColor = PressColor
						Case 4
							TXT_NonCylinder1.BackColor = PressColor
							TXT_NonCylinder2.BackColor = PressColor
					End Select
				End If
				
				' With no friction type chosen, type 0 is used, which falls in the highlighted
				' group.
				If CMB_FrictionType.SelectedItem Is Nothing Then
					FrictionType = 0
				Else
					FrictionType = CMB_FrictionType.AFTListSelectedValue
				End If
				
				Select Case FrictionType
					Case 0, 1, 3, 4, 10
						If OPT_FrictionDatabase_Unspecified.Checked Or Not IsMSTSelected Then
							TXT_Friction.BackColor = PressColor
						End If
				End Select
				
				If IsHeatTransferModeled Then
					Select Case CMB_HeatTransferModel.AFTListSelectedValue()
						Case 1
							TXT_TAmb.BackColor = PressColor
						Case 2
							TXT_TAmb.BackColor = PressColor
						Case 5
							TXT_TAmb.BackColor = PressColor
							TXT_HeatFlux.BackColor = PressColor
						Case 3, 4
							TXT_TAmb.BackColor = PressColor
							TXT_HTAreaRatio.BackColor = PressColor
					End Select
				End If
				If Not TXT_InsulationThickness.Enabled Then
					TXT_InsulationThickness.BackColor = System.Drawing.SystemColors.Control
				Else
					TXT_InsulationThickness.BackColor = PressColor
				End If
			Else
				'Release all boxes to standard entry boxes

				PressColor = System.Drawing.SystemColors.Window
				' With highlighting off, editable boxes go back to the window colour and fixed or
				' unavailable ones to the control colour.
				ReleaseColor = System.Drawing.SystemColors.Control
				If (OPT_FrictionDatabase_Unspecified.Checked Or Not IsMSTSelected) Then
					TXT_Friction.BackColor = PressColor
				Else
					TXT_Friction.BackColor = System.Drawing.SystemColors.Control
				End If
				Select Case getGeometryIndex()
					Case 0
						If Not IsMSTSelected Then
							TXT_InnerDiameter.BackColor = PressColor
							If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
								Select Case GetOption(FRM_Wavespeed)
									Case 0
										TXT_WallThickness.BackColor = System.Drawing.SystemColors.Control
										TXT_ModulusElasticity.BackColor = System.Drawing.SystemColors.Control
										TXT_PoissonRatio.BackColor = System.Drawing.SystemColors.Control
									Case 1
										TXT_WallThickness.BackColor = PressColor
										TXT_ModulusElasticity.BackColor = PressColor
										TXT_PoissonRatio.BackColor = PressColor
								End Select
							End If
						Else
							TXT_InnerDiameter.BackColor = System.Drawing.SystemColors.Control
							TXT_WallThickness.BackColor = System.Drawing.SystemColors.Control
							TXT_ModulusElasticity.BackColor = System.Drawing.SystemColors.Control
							TXT_PoissonRatio.BackColor = System.Drawing.SystemColors.Control
						End If
					Case 1, 2
						TXT_NonCylinder1.BackColor = PressColor
						TXT_NonCylinder2.BackColor = PressColor
					Case 3
						TXT_InnerDiameter.BackColor = PressColor
						TXT_NonCylinder1.BackColor = PressColor
					Case 4
						TXT_NonCylinder1.BackColor = PressColor
						TXT_NonCylinder2.BackColor = PressColor
				End Select
				
				TXT_TAmb.BackColor = PressColor
				TXT_HeatFlux.BackColor = PressColor
				If Not TXT_InsulationThickness.Enabled Then
					TXT_InsulationThickness.BackColor = System.Drawing.SystemColors.Control
				Else
					TXT_InsulationThickness.BackColor = PressColor
				End If
			End If
			
			' From here down, both states are handled: each box gets PressColor, which is the
			' highlight colour or the window colour.
			If CHK_PartiallyFull.CheckState = System.Windows.Forms.CheckState.Checked Then
				TXT_PartiallyFull.BackColor = PressColor
			Else
				TXT_PartiallyFull.BackColor = System.Drawing.SystemColors.Control
			End If
			
			If GetOption(FRM_Wavespeed) = 0 And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH Then
				TXT_Wavespeed.BackColor = PressColor
			End If
			
			TXT_C1.BackColor = System.Drawing.SystemColors.Control
			' C1 is coloured only for a water hammer transient with wavespeed option 1 and
			' restraint type 0. Otherwise it stays the control colour.
			If CMB_RestraintType.SelectedIndex >= 0 And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientWH And GetOption(FRM_Wavespeed) = 1 Then
				If CMB_RestraintType.AFTListSelectedValue = 0 Then
					TXT_C1.BackColor = PressColor
				End If
			End If
			
			LBL_ConnectedJct_Downstream.BackColor = ReleaseColor
			LBL_ConnectedJct_Upstream.BackColor = ReleaseColor
			
			' The length and area ratio boxes always get PressColor. This overrides the area ratio
			' colour chosen earlier for heat transfer.
			TXT_Length.BackColor = PressColor
			TXT_HTAreaRatio.BackColor = PressColor
			SetGridBackColors()
		ElseIf eventArgs.Modifiers = Keys.Control Or eventArgs.KeyCode = Keys.K Then 
			'Don't do anything to avoid annoying Ctrl-F5
			Exit Sub
		ElseIf KeyCode = Keys.F5 And MaxPipeIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then 
			If eventArgs.Modifiers = Keys.Control Then
				' F5 asks FindNextPipe for the next pipe, but only when more than one pipe exists
				' and the form's usage allows jumping. It then reuses the jump button's handler.
				JumpToPipeIndex = FindNextPipe(- CurrentPipeIndex)
			Else
				JumpToPipeIndex = FindNextPipe(CurrentPipeIndex)
			End If
			BTN_Jump_Click(BTN_Jump, New System.EventArgs())
			KeyCode = 0
		ElseIf KeyCode = Keys.F1 Then 
			' F1 goes through the help button's handler.
			BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyCode = 0
		End If
	End Sub
	
	Private Sub PipeForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		SetFonts(Me)
		' The form stays hidden while controls are filled and arranged, so no partly built state
		' is drawn.
		Visible = False
		Cancelled = False
		JumpToJctIndex = 0
		JumpToPipeIndex = 0
		FluidChangeFlag = False
		ForeColor = System.Drawing.SystemColors.WindowText
		' SetFormObj runs before any control is populated.
		SetFormObj()
		
		With CMB_PipeThickness
			.BindStart()
			' Fills thickness choices 1 to 10, each with item value -1. BindStart and BindEnd
			' bracket the additions.
			For Item As Integer = 1 To 10
				.AFTListAdd(ToSTR(Item), -1)
			Next Item
			.BindEnd()
		End With
		SetTabIconImages()
		TAB_Specs.ImageList = TabIcons
		' The layout is arranged before NewPipeLoad fills the pipe data, and the grids are sized
		' after it.
		ArrangeForm()
		NewPipeLoad()
		SizeGridGeneric(GRD_Fluid, 10)
		SizeGridGeneric(GRD_PipeElev, 10)
		' The pipe model tab is selected before the form is shown.
		TAB_Specs.SelectedTab = TAB_PipeModel
		Visible = True
	End Sub
End Class
