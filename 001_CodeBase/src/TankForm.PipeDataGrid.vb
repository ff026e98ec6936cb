' Handles the tank form's keyboard shortcuts, its setup before loading, and the pipe data grid
' that lists the junction's pipes with editable loss factors in columns 2 and 3. F2 toggles
' highlighting of the input fields, F5 picks a junction to jump to, and F1 opens help. Jumps work
' through shared state: JumpToJctIndex or JumpToPipeIndex is set and BTN_Jump_Click is then
' invoked. Key handling stays inactive until SetupFormBeforeLoad sets isShown. Grid edits are
' limited to the loss-factor columns and are checked for non-negative numbers.
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class TankForm
	Inherits System.Windows.Forms.Form


	Private Sub TankForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Modifier flags sit above the low 16 bits of KeyData, so Shift+F5 (&H10074) gives 1 and
		' Ctrl+F5 gives 2.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000

		' Keys are ignored until SetupFormBeforeLoad has set isShown.
		If Not isShown Then Exit Sub

		If EXE_Mode Then
			' In EXE mode, runtime errors in the rest of this handler are skipped rather than
			' raised.
			On Error Resume Next
		End If

		If KeyCode = System.Windows.Forms.Keys.F2 Then 'F2 Key
			'Toggle highlight on/off
			HighlightOn = Not HighlightOn

			' When the toggled state no longer matches ParameterData.Highlight, the MDI menu
			' option is called with True.
			If HighlightOn <> ParameterData.Highlight Then
				FORMMDI.MNU_OptionsHighlight(True)
			End If

			Dim HighColor As System.Drawing.Color
			Dim GreyColor As System.Drawing.Color
			' Not on an Integer flips 0 and -1, so -1 is the highlighted state.
			If HighlightOn = -1 Then
				HighColor = GetHighlightColor() 'Highlight background
				GreyColor = HighColor
				' The FRM_Event option decides how many event boxes are highlighted: 1 colours
				' only the first, 2 or more colours both.
				If CommonControls.GetOption(FRM_Event, -1) >= 1 Then
					Me.TXT_EventValue_FirstEvent.BackColor = HighColor
				End If

				If CommonControls.GetOption(FRM_Event, -1) >= 2 Then
					Me.TXT_EventValue_SecondEvent.BackColor = HighColor
				End If
				' The needed-pipes label appears only while highlighting is on and the junction
				' has no pipes.
				If FormJctObj.NumberOfPipes = 0 Then LBL_NeededPipes.Visible = True
			Else
				HighColor = System.Drawing.SystemColors.Window
				GreyColor = System.Drawing.SystemColors.Control 'Set background as default control
				Me.TXT_EventValue_FirstEvent.BackColor = HighColor
				Me.TXT_EventValue_SecondEvent.BackColor = HighColor
				LBL_NeededPipes.Visible = False
			End If

			' These controls take HighColor in both states: the highlight colour when on, the
			' Window colour when off.
			Me.TXT_Elevation.BackColor = HighColor
			Me.TXT_TankPressure.BackColor = HighColor
			Me.TXT_TankTemperature.BackColor = HighColor
			Me.LBL_NeededPipes.BackColor = HighColor
			Me.CMB_TankFluid.BackColor = HighColor
		Else
			' Ctrl+K leaves this handler before the F5 and F1 checks.
			If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
				Exit Sub
			End If

			' Jumping needs more than one junction and a form usage other than
			' specwinUsageNormalNoJump.
			If KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And Me.FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then 'F5 (Jump)

				' Control negates the current index and Shift passes True, so the four modifier
				' combinations give four distinct FindNextJct calls.
				Select Case eventArgs.Modifiers

					Case System.Windows.Forms.Keys.Control
						JumpToJctIndex = JUNCTION.FindNextJct(-CurrentJctIndex, False)
					Case System.Windows.Forms.Keys.Shift
						JumpToJctIndex = JUNCTION.FindNextJct(CurrentJctIndex, True)
					Case System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift
						JumpToJctIndex = JUNCTION.FindNextJct(-CurrentJctIndex, True)
					Case Else
						JumpToJctIndex = JUNCTION.FindNextJct(CurrentJctIndex, False)
				End Select

				Me.BTN_Jump_Click(BTN_Jump, New System.EventArgs())

				KeyCode = 0
			ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
				Me.BTN_Help_Click(BTN_Help, New System.EventArgs())
				KeyCode = 0
			End If
		End If
	End Sub

	Public Sub SetupFormBeforeLoad()
		Cancelled = False
		JumpToJctIndex = 0
		JumpToPipeIndex = 0

		If Not AFTComboBoxesInitialized Then
		End If

		If Not AFTListBoxesInitialized Then
			Me.ForeColor = System.Drawing.SystemColors.WindowText
		End If

		SetFormObj()
		Me.Text = "Tank Properties"
		Call SetTabIconImages()
		TAB_Specs.ImageList = TabIcons

		' isShown is set before ArrangeForm and New_JctLoad, so key handling is live from then on.
		isShown = True
		ArrangeForm()
		Call New_JctLoad()

		'Set Up Grids
		With Me.GRD_PipeData
			' Editing is enabled for the whole grid, but BeforeEdit cancels it outside columns 2
			' and 3.
			.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
			.AllowEditing = True
			.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
			.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
			.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.None
			' The raw value -1 is cast straight into the dragging enum.
			.AllowDragging = CType(-1, C1.Win.C1FlexGrid.AllowDraggingEnum)
		End With
		Me.GRD_TankVolume.ColWidth(0) = 45
		Me.GRD_TankVolume.ColWidth(1) = 65
		Me.GRD_TankVolume.ColWidth(2) = 80
		Me.GRD_TankVolume.RowHeight(0) = 30


		Call UpdateReservoirFormLayout(True)

	End Sub

	Private Sub GRD_PipeData_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeData.DoubleClick
		If CurrentJctIndex = 0 Then Exit Sub
		' A double-click jumps only while GridLeftShow is within column 0's width.
		If GridLeftShow <= Me.GRD_PipeData.ColWidth(0) Then
			Dim PipeIndex As Integer
			With GRD_PipeData
				' RowData holds a pipe tag; 0 means the row has no pipe, and PipeIndexFromTag
				' converts the tag into the index used for the jump.
				PipeIndex = CInt(.RowData(.Row))
			End With

			If PipeIndex <> 0 Then
				JumpToPipeIndex = PipeIndexFromTag(PipeIndex)
				Me.BTN_Jump_Click(BTN_Jump, New System.EventArgs())
			End If
		End If
	End Sub

	Private Sub GRD_PipeData_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.AfterEdit
		' Clears the focus trackers once an edit completes.
		RowOnFocus = 0
		ColOnFocus = 0
	End Sub

	Private Sub GRD_PipeData_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.BeforeEdit
		Dim PipeIndex As String = "|"
		With GRD_PipeData
			' Only columns 2 and 3 are editable; any other column cancels the edit and clears the
			' focus trackers.
			If Not (eventArgs.Col = 2 Or eventArgs.Col = 3) Then
				ColOnFocus = 0
				RowOnFocus = 0
				eventArgs.Cancel = True
				Exit Sub
			End If
		End With
	End Sub

	Private Sub GRD_PipeData_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseDown
		Dim PipeIndex As Integer

		If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
			Try

				' Only a right-click in column 0, below the header row, on a loaded junction shows
				' the pipe tooltip; GridPipeNumber maps the Y position to a pipe.
				If eventArgs.X < Me.GRD_PipeData.ColWidth(0) And eventArgs.Y > Me.GRD_PipeData.RowHeight(0) And CurrentJctIndex > 0 Then
					PipeIndex = JUNCTION.GridPipeNumber(GRD_PipeData, eventArgs.Y)
					WORKMOD.globalToolTipShow(objtypesEnum.objtypePipe, PipeIndex, Me.GRD_PipeData, PopUpConstants.popupSelectData, False)
				End If
			Catch ex As System.Exception
			End Try
		End If
	End Sub


	Private Sub GRD_PipeData_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeData.MouseUp
		If EXE_Mode Then
			On Error Resume Next
		End If
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
			' Hides the tooltip that the right-button MouseDown showed.
			globalToolTip.Hide()
		End If
	End Sub

	Private Sub GRD_PipeData_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_PipeData.ValidateEdit
		Dim ErrorMsg As String
		With GRD_PipeData
			' A blank entry becomes "0", so deleting a value stores a zero loss factor.
			If VB.Len(.EditText) = 0 Then 'Enter zero if cell is blank and "delete" is hit
				.EditText = "0"
			Else
				If Not IsNumeric(.EditText) Then
					If eventArgs.Col = 2 Or eventArgs.Col = 3 Then
						ErrorMsg = "Only real numbers are allowed for loss factors."
						ErrorMsg = ErrorMsg & " Please enter a new loss factor."
					End If
					MsgBox(ErrorMsg, MsgBoxStyle.Exclamation, AFTAppName)
					eventArgs.Cancel = True
					Exit Sub
				Else
					' For example, "-1.5" passes IsNumeric but is rejected here, while "abc" is
					' rejected by the non-numeric check above.
					If CommonNumbers.CSingle((.EditText), False, False) < 0 Then
						ErrorMsg = "Loss factors cannot be negative."
						ErrorMsg = ErrorMsg & " Please enter a new loss factor."
						MsgBox(ErrorMsg, MsgBoxStyle.Exclamation, AFTAppName)
						eventArgs.Cancel = True
						Exit Sub
					End If
				End If
			End If
			eventArgs.Cancel = False
		End With
	End Sub


	Private Sub GRD_PipeData_SelChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeData.SelChange
		' Selection changes are ignored while loading or while Popup is -1.
		If LoadFlag = True Then Exit Sub

		' Check if selection change event should be processed.
		If Popup = -1 Then Exit Sub

		' GridCellChange stays True only while this handler runs.
		GridCellChange = True

		Dim grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic = GRD_PipeData
		With grid
			If grid.Visible = True And grid.Enabled = True Then grid.Focus()
			' The Make All Pipes Same button is enabled only on the loss-factor columns.
			Select Case grid.Col
				Case 2, 3
					BTN_MakePipesSame.Text = "Make All Pipes Same &K Factor"
					BTN_MakePipesSame.Enabled = True
				Case Else
					BTN_MakePipesSame.Enabled = False
			End Select

		End With
		GridCellChange = False
	End Sub
End Class
