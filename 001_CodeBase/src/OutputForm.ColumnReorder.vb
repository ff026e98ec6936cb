' Event handlers for the output form's result grids and the form's own layout. Each MouseDown
' handler stores the pressed cell in MouseDownRow/MouseDownCol, and the DoubleClick handlers read
' those values, so a press must be recorded before a double-click is handled. A double-click on
' the corner cell collapses or expands the whole grid, one on a row header opens the spec window
' for the pipe or junction in that row, and one on a column header opens a units dialog for that
' column's parameter. Each column-drag handler picks the parameter count and display-order array
' that match the dragged grid and hands them to ReorderOutputColumns. That method rewrites the
' shared display order in place so it matches the new column position. When a results-diagram
' column is shown in column 1, that column cannot be dragged, drops onto it are moved to column 2,
' and the reorder works with an offset of one.
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid

Partial Friend Class OutputForm
	Inherits System.Windows.Forms.Form

	'-----------------------------------------------------------------------------
	'------------------------                          ---------------------------
	'------------------------  PipeSlurryTransient   ---------------------------
	'------------------------                          ---------------------------
	'-----------------------------------------------------------------------------
	Private Sub GRD_PipeSlurryTransient_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeSlurryTransient.DoubleClick
		Dim Row As Integer
		Dim Col As Integer
		Dim L_J As Integer
		Dim LocalParamIndex As Integer

		' Dispatches on the cell recorded by the MouseDown handler, not on the current mouse
		' position. A double-click on a data cell takes no action; only the corner cell, row
		' headers and column headers are handled.
		With GRD_PipeSlurryTransient
			If .MouseDownRow > 0 And .MouseDownCol > 0 Then
				'Determine if user doubleclicked on data here
			ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then
				' GridCollapsed is flipped after each call, so the next corner double-click does
				' the opposite.
				If .GridCollapsed Then
					CommonControls.ExpandEntireGrid(GRD_PipeSlurryTransient)
					.GridCollapsed = False
				Else
					CommonControls.CollapseEntireGrid(GRD_PipeSlurryTransient)
					.GridCollapsed = True
				End If
				' Moves the selection back to the corner cell after the grid is collapsed or
				' expanded.
				.Select(0, 0)
			ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then
				Row = .MouseDownRow
				Col = .MouseDownCol

				' RowData carries the row's pipe number. Rows whose data converts to zero or less
				' are ignored, unlike the junction grid, which takes the absolute value.
				L_J = CInt(.RowData(Row))
				If L_J > 0 Then
					With FORMWorkspace
						' The junction index is cleared so that the spec window opened in
						' data-review mode uses only the pipe index set here.
						.WorkspaceJctIndex = 0
						.WorkspacePipeIndex = L_J
					End With
					WORKMOD.OpenSpecWindow(-1, -1, GlobalMod.specwinUsageEnum.specwinUsageDataReview)
				End If
			Else
				Row = .MouseDownRow
				Col = .MouseDownCol

				' A column that maps to no slurry transient parameter returns -1, and no units
				' dialog is shown for it.
				LocalParamIndex = FORMOutput.GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypeSlurryTransient, Col)
				If LocalParamIndex = -1 Then Exit Sub

				Dim UnitsForm As UnitChangeForm = New UnitChangeForm
				With UnitsForm
					.ObjType = COMPDATA.objtypesEnum.objtypeSlurryTransient
					.UsesUnits = COMPDATA.SlurryTransOutputParams(LocalParamIndex).UsesUnits
					' Gives the dialog the slot in DisplayOrderSlurryTrans that currently belongs
					' to this grid column, so the units change lands on the right entry even after
					' columns have been dragged.
					.DisplayOrderIndex = OUTPUT.GetDisplayIndexFromColumn(COMPDATA.OutputData.NumSlurryTransParamsUsed, COMPDATA.OutputData.DisplayOrderSlurryTrans, Col)
					.OutputParameter = LocalParamIndex
					.LocalTabIndex = TAB_PipeOutput.SelectedIndex
					.ChangeColumn = Col
				End With
				' Puts the grid's current row on the header row before the modal dialog opens.
				.Row = 0
				UnitsForm.ShowDialog(Me)
			End If
		End With
	End Sub
	Private Sub GRD_PipeSlurryTransient_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeSlurryTransient.MouseDown
		Dim Col As Integer
		Dim LocalParamIndex As Integer
		Dim XPos As Integer
		Dim YPos As Integer
		Dim L_J As Integer

		' Focus comes first, and the pressed cell is stored for every button, so the DoubleClick
		' handler sees the cell even when the popup is disabled.
		CType(eventSender, Control).Focus()
		GRD_PipeSlurryTransient.MouseDownRow = GRD_PipeSlurryTransient.MouseRow
		GRD_PipeSlurryTransient.MouseDownCol = GRD_PipeSlurryTransient.MouseCol

		' A Popup value of -1 suppresses every right-click menu; the recorded cell above stays
		' valid.
		If Popup = -1 Then Exit Sub

		If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
			QuickGrid = GRD_PipeSlurryTransient
			' GridPipeNumber maps the click's Y position to a pipe number. Zero means no pipe row
			' lies under the cursor.
			L_J = JUNCTION.GridPipeNumber(GRD_PipeSlurryTransient, eventArgs.Y)
			If L_J = 0 Then Exit Sub
			If Not SetupQuickGraph(GRD_PipeSlurryTransient, COMPDATA.objtypesEnum.objtypePipe, L_J) Then Exit Sub
			' Uses the grid's current column, not MouseDownCol, to find the parameter.
			Col = GRD_PipeSlurryTransient.Col
			LocalParamIndex = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypeSlurryTransient, Col)
			If LocalParamIndex = -1 Then Exit Sub

			' Only parameters that carry units get the quick-graph/units popup.
			If Not COMPDATA.SlurryTransOutputParams(LocalParamIndex).UsesUnits Then Exit Sub

			'Determine row and column of the clicked cell
			XPos = eventArgs.X
			YPos = eventArgs.Y

			'Display the popup menu
			With Me.mQuickGraphUnits
				' Of the three popup entries, only the quick-graph item is shown for this grid;
				' both diagram items are hidden.
				Me.mQuickGraph.Visible = True
				Me.mPipeHxResultsDiagram.Visible = False
				Me.mPumpResultsDiagram.Visible = False
				.Show(CType(eventSender, Control), XPos, YPos)
			End With
		End If
	End Sub
	'-----------------------------------------------------------------------------
	'------------------------                      ---------------------------
	'------------------------  Form Routines       ---------------------------
	'------------------------                      ---------------------------
	'-----------------------------------------------------------------------------
	Private Sub Form_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' KeyData holds modifier flags above the key code, so integer division by &H10000 leaves
		' only the modifier bits. For example, Ctrl+F2 is &H20071, which gives 2.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000

		Dim HelpFile As String
		If KeyCode = System.Windows.Forms.Keys.F10 And GlobalMod.EXE_Mode Then
			HelpFile = CommonFiles.BuildFilePath("DEVELOPERTITAN.TB", 1, 0)
		ElseIf KeyCode = System.Windows.Forms.Keys.F2 And GSCWarning And GlobalMod.FORMMDI.gscAccess = GlobalMod.gscAccessEnum.gscAccessUse Then
			ChangeGSCParameters()
		End If

	End Sub
	Public Sub SetupPrintFormatting()
		' Builds print formatting from the general, pipe and junction tab controls, passing
		' Nothing for the fourth argument.
		PrintFormat.Setup(Me.TAB_GeneralOutput, Me.TAB_PipeOutput, Me.TAB_JunctionOutput, Nothing, True)
	End Sub
	Public Sub SetDefaultOutputGridProperties(ByVal LocalGrid As C1FlexGridClassic)
		With LocalGrid
			' Turns off click-to-sort and its glyphs, so header clicks never reorder the grid's
			' rows.
			.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
			.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
		End With
	End Sub

	Public Sub RefreshForm()
		' Nothing is done when the panels are already in the order P3, s2, P2, s1, P1. Otherwise,
		' when all three panels are expanded, the BringToFront calls below move each control to
		' index 0 in turn, which rebuilds exactly that order.
		If pnlTabs.Controls(0) Is P3 And pnlTabs.Controls(1) Is s2 And pnlTabs.Controls(2) Is P2 And pnlTabs.Controls(3) Is s1 And pnlTabs.Controls(4) Is P1 Then
		ElseIf P1.IsExpanded And P2.IsExpanded And P3.IsExpanded Then
			P1.BringToFront()
			s1.BringToFront()
			P2.BringToFront()
			s2.BringToFront()
			P3.BringToFront()
		End If
		SetupPrintFormatting()
		' Matches the top label's background to the tab strip's area color.
		lbltop.BackColor = TAB_GeneralOutput.TabAreaBackColor
		' Shown, the open panels share the window's height as after a resize.
		RENVEVIAPanelXpand.ExpandAllPanels(pnlTabs, False)
	End Sub

	Private Sub Form_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		Try
			' The output toolbar button is widened to the form's width on every resize.
			FORMMenus.tsb_Output.Width = Me.Width
			' The panel box takes the window's client area below its top strip (the directions
			' label, when shown) and above the bars docked at the bottom, laid out last of them.
			pnlTabs.Dock = DockStyle.Fill
			pnlTabs.BringToFront()
			' Expanding again after the dock and z-order change spreads the open panels over the
			' new height.
			RENVEVIAPanelXpand.ExpandAllPanels(pnlTabs, False)
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Reorders the stored junction transient display order to follow a column drag in that grid.
	''' </summary>
	Private Sub GRD_JunctionTransient_AfterDragColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_JunctionTransient.AfterDragColumn
		Dim OldCol As Integer = eventArgs.Col
		Dim NewCol As Integer = eventArgs.Position
		Dim grid As RENVEVIAGrid = eventSender
		Dim LocalNumParams As Integer
		Dim LocalDisplayOrderStruct() As COMPDATA.OutputDisplayStruct

		LocalNumParams = COMPDATA.OutputData.NumJctTransParamsUsed
		ReDim LocalDisplayOrderStruct(LocalNumParams)
		' An array assignment copies the reference, so the local variable becomes the shared
		' DisplayOrderJctTrans array, and ReorderOutputColumns edits the stored order in place;
		' the array made by ReDim is dropped.
		LocalDisplayOrderStruct = COMPDATA.OutputData.DisplayOrderJctTrans

		Call ReorderOutputColumns(grid, OldCol, NewCol, LocalNumParams, LocalDisplayOrderStruct)
	End Sub
	Private Sub JunctionOutputGrid_AfterDragColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs)
		Dim OldCol As Integer = eventArgs.Col
		Dim NewCol As Integer = eventArgs.Position
		Dim grid As RENVEVIAGrid = eventSender
		Dim LocalNumParams As Integer
		Dim LocalDisplayOrderStruct() As COMPDATA.OutputDisplayStruct
		Dim GridJctIndex As Integer
		Dim ThisJct As Integer
		Dim TabCount As Integer
		Dim i As Integer

		' The parent tab page's Tag holds the grid's junction index. Zero and positive tags both
		' use the junction display order, while a negative tag leaves without any change.
		GridJctIndex = CommonNumbers.CInteger(grid.Parent.Tag, False)
		If GridJctIndex = 0 Then
			LocalNumParams = COMPDATA.OutputData.NumJctParamsUsed
			ReDim LocalDisplayOrderStruct(LocalNumParams)
			LocalDisplayOrderStruct = COMPDATA.OutputData.DisplayOrderJct
		ElseIf GridJctIndex > 0 Then
			LocalNumParams = COMPDATA.OutputData.NumJctParamsUsed
			ReDim LocalDisplayOrderStruct(LocalNumParams)
			LocalDisplayOrderStruct = COMPDATA.OutputData.DisplayOrderJct
		Else
			Exit Sub
		End If

		Call ReorderOutputColumns(grid, OldCol, NewCol, LocalNumParams, LocalDisplayOrderStruct)

		' Repeats the same column move on every other junction grid whose tab tag is zero or more,
		' so all junction grids keep one column layout to match the single shared display order.
		TabCount = FORMOutput.TAB_JunctionOutput.TabPages.Count - 1
		For i = 0 To TabCount
			ThisJct = CommonNumbers.CInteger(FORMOutput.TAB_JunctionOutput.TabPages(i).Tag, False)
			If ThisJct >= 0 And ThisJct <> CommonNumbers.CInteger(grid.Parent.Tag, False) Then
				FORMOutput.GRDLST_JunctionOutput(ThisJct).ColPosition(OldCol) = NewCol
				' Resets each updated grid's selection to the corner cell, as ReorderOutputColumns
				' does for the dragged grid.
				FORMOutput.GRDLST_JunctionOutput(ThisJct).Row = 0
				FORMOutput.GRDLST_JunctionOutput(ThisJct).Col = 0
				FORMOutput.GRDLST_JunctionOutput(ThisJct).ColSel = 0
			End If
		Next

	End Sub
	''' <summary>
	''' Blocks dragging column 1 of the pump summary grid while the results-diagram column sits
	''' there.
	''' </summary>
	Private Sub SummaryGrid_BeforeDragColumn(ByVal eventSender As System.Object, ByVal e As C1.Win.C1FlexGrid.DragRowColEventArgs)
		Dim grid As RENVEVIAGrid = eventSender
		If grid.Tag = FORMOutput.GridTagSummary(summarygridEnum.summarygridPump) Then
			If e.Col = 1 And COMPDATA.OutputData.ShowResultsDiagCol = 1 Then
				e.Cancel = True
			End If
		End If
	End Sub
	''' <summary>
	''' The grid is identified by comparing its Tag with each summary-grid tag. Each summary kind
	''' has its own count and display-order array, and an unmatched tag leaves the stored order
	''' untouched.
	''' </summary>
	Private Sub SummaryGrid_AfterDragColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs)
		Dim OldCol As Integer = eventArgs.Col
		Dim NewCol As Integer = eventArgs.Position
		Dim grid As RENVEVIAGrid = eventSender
		Dim LocalNumParams As Integer
		Dim LocalDisplayOrderStruct() As COMPDATA.OutputDisplayStruct
		Dim IsResultDiagShown As Boolean = False

		If grid.Tag = FORMOutput.GridTagSummary(summarygridEnum.summarygridPump) Then
			LocalNumParams = COMPDATA.OutputData.NumPumpSumParamsUsed
			ReDim LocalDisplayOrderStruct(LocalNumParams)
			LocalDisplayOrderStruct = COMPDATA.OutputData.DisplayOrderPumpSum
			If COMPDATA.OutputData.ShowResultsDiagCol = 1 Then
				IsResultDiagShown = True
				' With the diagram column shown, a drop at column 0 or 1 is moved to column 2 in
				' both the grid and NewCol, so the diagram column stays first. For example, a drop
				' at 1 becomes 2.
				If NewCol <= 1 Then
					grid.ColPosition(NewCol) = 2
					NewCol = 2
				End If
			End If
		ElseIf grid.Tag = FORMOutput.GridTagSummary(summarygridEnum.summarygridValve) Then
			LocalNumParams = COMPDATA.OutputData.NumValveSumParamsUsed
			ReDim LocalDisplayOrderStruct(LocalNumParams)
			LocalDisplayOrderStruct = COMPDATA.OutputData.DisplayOrderValveSum
		ElseIf grid.Tag = FORMOutput.GridTagSummary(summarygridEnum.summarygridHex) Then
			LocalNumParams = COMPDATA.OutputData.NumHexSumParamsUsed
			ReDim LocalDisplayOrderStruct(LocalNumParams)
			LocalDisplayOrderStruct = COMPDATA.OutputData.DisplayOrderHexSum
		ElseIf grid.Tag = FORMOutput.GridTagSummary(summarygridEnum.summarygridTank) Then
			LocalNumParams = COMPDATA.OutputData.NumTankSumParamsUsed
			ReDim LocalDisplayOrderStruct(LocalNumParams)
			LocalDisplayOrderStruct = COMPDATA.OutputData.DisplayOrderTankSum
		ElseIf grid.Tag = FORMOutput.GridTagSummary(summarygridEnum.summarygridPumpTrans) Then
			LocalNumParams = COMPDATA.OutputData.NumPumpTransSumParamsUsed
			ReDim LocalDisplayOrderStruct(LocalNumParams)
			LocalDisplayOrderStruct = COMPDATA.OutputData.DisplayOrderPumpTrans
		ElseIf grid.Tag = FORMOutput.GridTagSummary(summarygridEnum.summarygridValveTrans) Then
			LocalNumParams = COMPDATA.OutputData.NumValveTransSumParamsUsed
			ReDim LocalDisplayOrderStruct(LocalNumParams)
			LocalDisplayOrderStruct = COMPDATA.OutputData.DisplayOrderValveTrans
		ElseIf grid.Tag = FORMOutput.GridTagSummary(summarygridEnum.summarygridHexTrans) Then
			LocalNumParams = COMPDATA.OutputData.NumHexTransSumParamsUsed
			ReDim LocalDisplayOrderStruct(LocalNumParams)
			LocalDisplayOrderStruct = COMPDATA.OutputData.DisplayOrderHexTrans
		ElseIf grid.Tag = FORMOutput.GridTagSummary(summarygridEnum.summarygridTankTrans) Then
			LocalNumParams = COMPDATA.OutputData.NumTankTransSumParamsUsed
			ReDim LocalDisplayOrderStruct(LocalNumParams)
			LocalDisplayOrderStruct = COMPDATA.OutputData.DisplayOrderTankTrans
		Else
			Exit Sub
		End If

		Call ReorderOutputColumns(grid, OldCol, NewCol, LocalNumParams, LocalDisplayOrderStruct, IsResultDiagShown)
	End Sub
	''' <summary>
	''' Removes the moved entry from its display slot, shifts each slot between the old and new
	''' column one step toward the vacated slot, and then puts the saved entry in the last slot
	''' reached. Offset is 1 when a diagram column precedes the data columns and is subtracted to
	''' turn grid columns into data columns. For example, with no diagram, moving column 2 to column
	''' 4 shifts column 3's entry to column 2, then column 4's entry to column 3, and stores the
	''' moved entry as column 4.
	''' </summary>
	Private Sub ReorderOutputColumns(ByRef LocalGrid As RENVEVIAGrid, ByRef OldCol As Integer, ByVal NewCol As Integer, ByVal LocalNumParams As Integer, ByRef LocalDisplayOrderStruct() As COMPDATA.OutputDisplayStruct, Optional ByVal IsResultsDiagShown As Boolean = False)
		Dim TempColumnTracker As Integer = 0
		Dim TempStruct As COMPDATA.OutputDisplayStruct = New COMPDATA.OutputDisplayStruct
		Dim Displayindex As Integer
		Dim TempIndex As Integer
		Dim TempCol As Integer
		Dim Direction As Integer
		Dim Offset As Integer
		Try
			' A drop in place leaves immediately, before the selection reset at the end.
			If OldCol = NewCol Then Exit Sub
			If OldCol > NewCol Then
				Direction = -1
			Else
				Direction = 1
			End If
			If IsResultsDiagShown Then
				Offset = 1
			Else
				Offset = 0
			End If

			' Finds the display slot of the dragged column, after removing the diagram column from
			' the grid index.
			Displayindex = OUTPUT.GetDisplayIndexFromColumn(LocalNumParams, LocalDisplayOrderStruct, OldCol - Offset)

			TempStruct = LocalDisplayOrderStruct(Displayindex)
			TempColumnTracker = 0

			TempIndex = Displayindex
			TempCol = OldCol
			Displayindex = Displayindex + Offset
			' Each step copies the neighbouring slot in the drag direction. The loop stops when
			' the new column is reached or when a column or slot boundary would be crossed, so it
			' never reads past either end of the array.
			Do
				LocalDisplayOrderStruct(TempIndex) = LocalDisplayOrderStruct(TempIndex + Direction)
				' Only entries with a positive GridColumn are renumbered; entries at zero or below
				' are moved without changing their column.
				If LocalDisplayOrderStruct(TempIndex).GridColumn > 0 Then 'Need to adjust column indices if this is a variable column
					TempColumnTracker -= Direction
					LocalDisplayOrderStruct(TempIndex).GridColumn = LocalDisplayOrderStruct(TempIndex).GridColumn - Direction
				End If

				TempIndex = TempIndex + Direction
				TempCol += Direction
			Loop Until TempCol = NewCol Or TempCol = Offset Or TempCol = LocalGrid.Cols - 1 + Offset Or TempIndex + Direction = 0 Or TempIndex + Direction = LocalGrid.Cols - Offset

			' The saved entry fills the slot where the shift stopped, and its column is set to the
			' drop position less the diagram offset.
			LocalDisplayOrderStruct(TempIndex) = TempStruct
			LocalDisplayOrderStruct(TempIndex).GridColumn = NewCol - Offset

		Catch ex As Exception
		End Try

		' Runs after a completed or failed reorder, because exceptions are swallowed above, and
		' puts the grid's selection back on the corner cell.
		LocalGrid.Row = 0
		LocalGrid.Col = 0
		LocalGrid.ColSel = 0
	End Sub

	'-----------------------------------------------------------------------------
	'------------------------                         ---------------------------
	'------------------------  Junction Transient   ---------------------------
	'------------------------                         ---------------------------
	'-----------------------------------------------------------------------------

	Private Sub GRD_JunctionTransient_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_JunctionTransient.DoubleClick
		Dim Row As Integer
		Dim Col As Integer
		Dim L_J As Integer
		Dim LocalParamIndex As Integer

		' Follows the same dispatch as the slurry transient grid, but row headers open the
		' junction spec form instead of the pipe spec window.
		With GRD_JunctionTransient
			If .MouseDownRow > 0 And .MouseDownCol > 0 Then
				'Determine if user doubleclicked on data here
			ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then
				If .GridCollapsed Then
					CommonControls.ExpandEntireGrid(GRD_JunctionTransient)
					.GridCollapsed = False
				Else
					CommonControls.CollapseEntireGrid(GRD_JunctionTransient)
					.GridCollapsed = True
				End If
				.Select(0, 0)
			ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then
				Row = .MouseDownRow
				Col = .MouseDownCol

				' The absolute value lets a negative RowData still name its junction by magnitude;
				' zero is ignored.
				L_J = System.Math.Abs(.RowData(Row))
				If L_J > 0 Then
					With FORMWorkspace
						' The pipe index is cleared so the data-review spec form uses only this
						' junction.
						.WorkspaceJctIndex = L_J
						.WorkspacePipeIndex = 0
					End With
					WORKMOD.ShowJctSpecForm(1, True, GlobalMod.specwinUsageEnum.specwinUsageDataReview, L_J)
				End If
			Else
				Row = .MouseDownRow
				Col = .MouseDownCol

				LocalParamIndex = FORMOutput.GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypeJctTransient, Col)
				If LocalParamIndex = -1 Then Exit Sub

				Dim UnitsForm As UnitChangeForm = New UnitChangeForm
				With UnitsForm
					.ObjType = COMPDATA.objtypesEnum.objtypeJctTransient
					.UsesUnits = COMPDATA.JctTransOutputParams(LocalParamIndex).UsesUnits
					.OutputParameter = LocalParamIndex
					' Gives the dialog the display slot that currently belongs to this column in
					' DisplayOrderJctTrans, so the units change follows dragged columns.
					.DisplayOrderIndex = OUTPUT.GetDisplayIndexFromColumn(COMPDATA.OutputData.NumJctTransParamsUsed, COMPDATA.OutputData.DisplayOrderJctTrans, Col)
					.LocalTabIndex = FORMOutput.TAB_JunctionOutput.SelectedIndex
					.ChangeColumn = Col
				End With
				.Row = 0
				UnitsForm.ShowDialog(Me)
			End If
		End With
	End Sub
	Private Sub GRD_JunctionTransient_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_JunctionTransient.MouseDown
		Dim Col As Integer
		Dim LocalParamIndex As Integer
		Dim XPos As Integer
		Dim YPos As Integer
		Dim L_J As Integer

		CType(eventSender, Control).Focus()
		GRD_JunctionTransient.MouseDownRow = GRD_JunctionTransient.MouseRow
		GRD_JunctionTransient.MouseDownCol = GRD_JunctionTransient.MouseCol

		If Popup = -1 Then Exit Sub

		If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
			' A right-click on a row header shows the junction's tooltip, and the MouseUp handler
			' hides it again; a right-click elsewhere offers the quick graph.
			If GRD_JunctionTransient.MouseDownCol = 0 And GRD_JunctionTransient.MouseDownRow > 0 Then
				' GridPipeNumber is used here as an index into JctObj, and that junction's Number
				' is what the tooltip receives.
				L_J = JctObj(JUNCTION.GridPipeNumber(GRD_JunctionTransient, eventArgs.Y)).Number
				If L_J = 0 Then Exit Sub
				Call WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypeJct, L_J, GRD_JunctionTransient, PopUpConstants.popupSelectData, False)
			Else
				QuickGrid = GRD_JunctionTransient
				L_J = JUNCTION.GridPipeNumber(GRD_JunctionTransient, eventArgs.Y)
				If L_J = 0 Then Exit Sub
				If Not SetupQuickGraph(GRD_JunctionTransient, COMPDATA.objtypesEnum.objtypeJct, L_J) Then Exit Sub
				Col = GRD_JunctionTransient.Col
				LocalParamIndex = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypeJctTransient, Col)
				If LocalParamIndex = -1 Then Exit Sub

				' Parameters flagged as text-only output get no quick-graph popup.
				If COMPDATA.JctTransOutputParams(LocalParamIndex).TextOnlyOutput Then Exit Sub

				'Determine row and column of the clicked cell
				XPos = eventArgs.X
				YPos = eventArgs.Y

				'Display the popup menu
				With Me.mQuickGraphUnits
					Me.mQuickGraph.Visible = True
					Me.mPipeHxResultsDiagram.Visible = False
					Me.mPumpResultsDiagram.Visible = False
					.Show(CType(eventSender, Control), XPos, YPos)
				End With
			End If
		End If
	End Sub

	Private Sub GRD_JunctionTransient_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_JunctionTransient.MouseUp
		' Records the Y position of every mouse release on this grid in JctTopShow.
		JctTopShow = eventArgs.Y
		' Hides the tooltip only for a right-button release whose press was on a row header, which
		' is the case that showed it.
		If GRD_JunctionTransient.MouseDownCol = 0 And GRD_JunctionTransient.MouseDownRow > 0 Then
			If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
				WORKMOD.globalToolTip.Hide()
			End If
		End If
	End Sub

	'-----------------------------------------------------------------------------
	'------------------------                             ---------------------------
	'------------------------  Pipe Heat Transfer Output   ---------------------------
	'------------------------                             ---------------------------
	'-----------------------------------------------------------------------------

	Private Sub GRD_PipeHeatTransfer_BeforeDragColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_PipeHeatTransfer.BeforeDragColumn
		' Column 1 cannot be dragged while it holds the results-diagram column.
		If e.Col = 1 And COMPDATA.OutputData.ShowResultsDiagCol = 1 Then
			e.Cancel = True
		End If
	End Sub

	Private Sub GRD_PipeHeatTransfer_AfterDragColumn(ByVal eventSender As System.Object, ByVal e As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_PipeHeatTransfer.AfterDragColumn
		Dim OldCol As Integer = e.Col
		Dim NewCol As Integer = e.Position
		Dim grid As RENVEVIAGrid = eventSender
		Dim LocalNumParams As Integer
		Dim LocalDisplayOrderStruct() As COMPDATA.OutputDisplayStruct
		Dim IsResultsDiagShown As Boolean = False

		LocalNumParams = COMPDATA.OutputData.NumPipeHTParamsUsed
		ReDim LocalDisplayOrderStruct(LocalNumParams)
		LocalDisplayOrderStruct = COMPDATA.OutputData.DisplayOrderPipeHT
		' As in the pump summary grid, a drop onto column 0 or 1 is moved to column 2 while the
		' diagram column is shown.
		If COMPDATA.OutputData.ShowResultsDiagCol = 1 Then
			IsResultsDiagShown = True
			If NewCol <= 1 Then
				grid.ColPosition(NewCol) = 2
				NewCol = 2
			End If
		End If

		Call ReorderOutputColumns(grid, OldCol, NewCol, LocalNumParams, LocalDisplayOrderStruct, IsResultsDiagShown)
	End Sub

	Private Sub GRD_PipeHeatTransfer_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeHeatTransfer.BeforeEdit
		' Only data rows of the diagram column can be edited, and the "..." combo list turns them
		' into button cells. Every other edit is cancelled and the combo list is cleared, so the
		' rest of the grid stays read-only.
		If e.Col = 1 And e.Row > 0 And COMPDATA.OutputData.ShowResultsDiagCol = 1 Then
			GRD_PipeHeatTransfer.ComboList = "..."
		Else
			GRD_PipeHeatTransfer.ComboList = ""
			e.Cancel = True
		End If
	End Sub

	Private Sub GRD_PipeHeatTransfer_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeHeatTransfer.CellButtonClick
		With GRD_PipeHeatTransfer
			' Copies the clicked cell into MouseDownRow/MouseDownCol so the double-click handler
			' acts on the cell whose button was pressed.
			.MouseDownRow = e.Row
			.MouseDownCol = e.Col
		End With
		If e.Col = 1 Then
			GRD_PipeHeatTransfer_DoubleClick(sender, New System.EventArgs())
		End If
	End Sub

End Class
