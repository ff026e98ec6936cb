' Handles mouse, keyboard and column-drag events for the output form's junction output grids,
' equipment summary grids and slurry pipe grids. Mouse-down and mouse-up store the cell under the
' pointer in the grid's MouseDownRow and MouseDownCol. The double-click handlers read those values
' to pick an action: the corner cell toggles collapse of the whole grid, a row header opens the
' spec window for that row's junction or pipe, and a column header opens UnitChangeForm for that
' column's output parameter. Right-click builds the mQuickGraphUnits popup, with its items shown
' or hidden by grid type and by whether the parameter uses units. Column drags pass the grid's
' display order to ReorderOutputColumns.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Command
Imports CodeBase.CommonControls
Imports CodeBase.ZedGraphCommon
Imports CodeBase.OUTPUT
Imports CodeBase.Mod_QuickLibrary
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraEditors
Partial Friend Class OutputForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Picks one of four cases from the cell stored at mouse-down or mouse-up: a data cell, the
	''' corner cell (0,0), a row header (column 0), or any other position such as a column header.
	''' </summary>
	Private Sub JunctionOutputGrid_DoubleClick(ByVal sender As Object, ByVal eventArgs As System.EventArgs)
		
		Dim JunctionOutputGrid As JunctionOutputGrid = New JunctionOutputGrid
		' The sender replaces the new instance, so every step below works on the grid that raised
		' the event.
		JunctionOutputGrid = sender
		
		Dim JctNum As Integer
		
		Dim MatchRNum As Integer
		Dim GridCol As Integer
		Dim GridRow As Integer
		Dim ResultsDiagramForm As ResultsDiagramForm
		
		With JunctionOutputGrid
			
			If (.MouseDownRow > 0) And (.MouseDownCol > 0) Then
				GridRow = .MouseDownRow
				
				' Row data holds the junction number, and Math.Abs drops its sign, so a row
				' storing -7 still indexes junction 7 in JctObj.
				JctNum = Math.Abs(.get_RowData(GridRow))
				' Only booster junctions respond to a data-cell double-click; other junction types
				' do nothing here.
				Select Case JctObj(JctNum).JctType
					Case COMPDATA.EquipType.etypeBooster
						ResultsDiagramForm = New ResultsDiagramForm
						Call ResultsDiagramForm.SetupPumpData(JctNum, GridRow)
						Call ResultsDiagramForm.ShowDialog(FORMOutput)
						' The form is shown modally, so it is disposed only after the user closes
						' it.
						ResultsDiagramForm.Dispose()
				End Select
			ElseIf (.MouseDownRow = 0) And (.MouseDownCol = 0) Then
				' GridCollapsed holds the current state and is flipped after each expand or
				' collapse, so repeated corner double-clicks alternate between the two.
				If .GridCollapsed = True Then
					Call ExpandEntireGrid(JunctionOutputGrid)
					.GridCollapsed = False
				Else
					Call CollapseEntireGrid(JunctionOutputGrid)
					.GridCollapsed = True
				End If
				' Moves the selection back to the corner cell after the toggle.
				.Select(0, 0)
			ElseIf (.MouseDownRow > 0) And (.MouseDownCol = 0) Then
				GridCol = .MouseDownCol
				GridRow = .MouseDownRow
				JctNum = Math.Abs(.get_RowData(GridRow))
				If JctNum > 0 Then
					' The junction index is set and the pipe index cleared before the spec form
					' opens, so the workspace points at this junction alone.
					FORMWorkspace.WorkspaceJctIndex = JctNum
					FORMWorkspace.WorkspacePipeIndex = 0
					
					Call WORKMOD.ShowJctSpecForm(1, True, GlobalMod.specwinUsageEnum.specwinUsageDataReview, JctNum)
				End If
			Else
				' Reached for a column header, meaning row 0 with a column above 0.
				' GetOutputParameterIndex maps the grid column to a junction output parameter, and
				' -1 means the column has none, so no dialog opens.
				GridCol = .MouseDownCol
				GridRow = .MouseDownRow
				
				MatchRNum = FORMOutput.GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypeJct, GridCol)
				
				If MatchRNum = - 1 Then Exit Sub
				
				Dim NewChangeForm As New UnitChangeForm
				With NewChangeForm
					.ObjType = COMPDATA.objtypesEnum.objtypeJct
					.UsesUnits = JctOutputParams(MatchRNum).UsesUnits
					.OutputParameter = MatchRNum
					' The display slot is found apart from the parameter index because a column's
					' position follows the user's display order, not the parameter numbering.
					.DisplayOrderIndex = GetDisplayIndexFromColumn(OutputData.NumJctParamsUsed, OutputData.DisplayOrderJct, GridCol)
					.LocalTabIndex = FORMOutput.TAB_JunctionOutput.SelectedIndex
					.ChangeColumn = GridCol
				End With
				
				' The current row is moved to the header row before the dialog opens.
				.Row = 0
				
				Call NewChangeForm.ShowDialog(Me)
				NewChangeForm.Dispose()
				
			End If
		End With
	End Sub
	
	
	''' <summary>
	''' Enter moves down one row and stops at the last row. For example, with Rows = 10 and Row = 9
	''' the row stays at 9. Other keys are left unhandled for the grid's default behaviour.
	''' </summary>
	Private Sub JunctionOutputGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		
		Dim JunctionOutputGrid As JunctionOutputGrid = New JunctionOutputGrid
		JunctionOutputGrid = sender
		
		If e.KeyCode = System.Windows.Forms.Keys.Enter Then
			If JunctionOutputGrid.Row < JunctionOutputGrid.Rows - 1 Then
				JunctionOutputGrid.Row += 1
			Else
				JunctionOutputGrid.Row = JunctionOutputGrid.Rows - 1
			End If
			e.Handled = True
		Else
			e.Handled = False
			Exit Sub
		End If
		
	End Sub
	
	''' <summary>
	''' Focus is taken first so that later key presses such as Enter reach this grid's KeyDown
	''' handler. The cell under the pointer is stored for DoubleClick to read.
	''' </summary>
	Private Sub JunctionOutputGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		CType(sender, System.Windows.Forms.Control).Focus()
		Dim JunctionColumn As Integer
		
		Dim JunctionOutputGrid As JunctionOutputGrid = New JunctionOutputGrid
		JunctionOutputGrid = sender
		
		JunctionOutputGrid.MouseDownRow = JunctionOutputGrid.MouseRow
		JunctionOutputGrid.MouseDownCol = JunctionOutputGrid.MouseCol
		
		' When Popup is -1, no context menu or tooltip opens, but the clicked cell is still stored
		' above.
		If FORMOutput.Popup = - 1 Then Exit Sub
		
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			
			With JunctionOutputGrid
				
				' A right-click on a row header shows the junction tooltip. A right-click anywhere
				' else tries to open the quick graph and units menu.
				If (.MouseDownCol = 0) And (.MouseDownRow > 0) Then
					Dim CurrentNumber As Integer
					' GridPipeNumber turns the pointer's Y position into a junction index. A
					' junction Number of 0 means no junction there, so no tooltip is shown.
					CurrentNumber = JctObj(GridPipeNumber(JunctionOutputGrid, e.Y)).Number
					If CurrentNumber = 0 Then Exit Sub
					Call WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypeJct, CurrentNumber, JunctionOutputGrid, PopUpConstants.popupSelectData, False)
				Else
					
					' QuickGrid is set before SetupQuickGraph so that later menu actions know
					' which grid the menu was opened on.
					FORMOutput.QuickGrid = JunctionOutputGrid
					JunctionColumn = GridPipeNumber(JunctionOutputGrid, e.Y)
					
					If JunctionColumn = 0 Then Exit Sub
					If FORMOutput.SetupQuickGraph(JunctionOutputGrid, COMPDATA.objtypesEnum.objtypeJct, JunctionColumn) Then
						Dim XCoord As Integer
						Dim YCoord As Integer
						
						Dim Column As Integer
						Dim MatchRNum As Integer
						
						' The parameter lookup uses the grid's current column (.Col), not the
						' stored MouseDownCol.
						Column = .Col
						MatchRNum = FORMOutput.GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypeJct, Column)
						
						If MatchRNum = - 1 Then Exit Sub
						' The menu opens only for columns whose parameter uses units; other
						' columns get no menu.
						If JctOutputParams(MatchRNum).UsesUnits = False Then Exit Sub
						
						XCoord = e.X
						YCoord = e.Y
						
						With mQuickGraphUnits
							' The quick graph and mPipeHxResultsDiagram items are hidden, so the
							' menu offers only its remaining items for a junction column.
							mQuickGraph.Visible = False
							mPipeHxResultsDiagram.Visible = False
							.Show(sender, XCoord, YCoord)
						End With
						
					End If
				End If
			End With
		End If
	End Sub
	
	''' <summary>
	''' Stores the cell again on release, so a later DoubleClick sees the cell where the button came
	''' up. Releasing the right button over a row header hides the tooltip shown at mouse-down.
	''' </summary>
	Private Sub JunctionOutputGrid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		
		Dim JunctionOutputGrid As JunctionOutputGrid = New JunctionOutputGrid
		JunctionOutputGrid = sender
		JunctionOutputGrid.MouseDownRow = JunctionOutputGrid.MouseRow
		JunctionOutputGrid.MouseDownCol = JunctionOutputGrid.MouseCol
		
		FORMOutput.JctTopShow = e.Y
		
		If (JunctionOutputGrid.MouseDownCol = 0) And (JunctionOutputGrid.MouseDownRow > 0) Then
			If e.Button = System.Windows.Forms.MouseButtons.Right Then
				globalToolTip.Hide()
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Before a row group collapses, SummaryTopShow is reset to 0 and the current column moves to
	''' 0. The form is then repainted.
	''' </summary>
	Private Sub SummaryGrid_BeforeCollapse(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
		
		FORMOutput.SummaryTopShow = 0
		
		Dim CurrGrid As SummaryGrid
		CurrGrid = sender
		
		CurrGrid.Col = 0
		
		Me.Refresh()
		
	End Sub
	
	''' <summary>
	''' Works like the junction double-click, with one difference: the summary grids share this
	''' handler, so column lookups depend on SummaryGridIndex. A negative stored row or column exits
	''' at once.
	''' </summary>
	Private Sub SummaryGrid_DoubleClick(ByVal sender As Object, ByVal eventArgs As System.EventArgs)
		
		Dim SummaryGrid As SummaryGrid
		SummaryGrid = sender
		
		Dim JctNum As Integer
		Dim GridCol As Integer
		Dim GridRow As Integer
		Dim Column As Integer
		Dim ParamID As Integer
		Dim DisplayIndex As Integer
		Dim UsesUnits As Boolean
		Dim ResultsDiagramForm As ResultsDiagramForm
		
		With SummaryGrid
			If ((.MouseDownRow < 0) Or (.MouseDownCol < 0)) Then Exit Sub
			' The pump summary grid has ShowResultsDiagCol extra leading columns, so its grid
			' columns are shifted by this count before lookup. For example, with Column = 1, grid
			' column 3 maps to display column 2.
			Column = OutputData.ShowResultsDiagCol
			
			
			' A booster data cell opens the pump diagram and exits. A non-booster data cell falls
			' through to the Else branch below, so it opens the unit change dialog for its column.
			If .MouseDownRow > 0 And .MouseDownCol > 0 Then
				GridRow = .MouseDownRow
				
				JctNum = Math.Abs(.get_RowData(GridRow))
				Select Case JctObj(JctNum).JctType
					Case COMPDATA.EquipType.etypeBooster
						ResultsDiagramForm = New ResultsDiagramForm
						Call ResultsDiagramForm.SetupPumpData(JctNum, GridRow)
						Call ResultsDiagramForm.ShowDialog(FORMOutput)
						ResultsDiagramForm.Dispose()
						Exit Sub
				End Select
			End If
			
			If (.MouseDownRow = 0) And (.MouseDownCol = 0) Then
				If .GridCollapsed = True Then
					Call ExpandEntireGrid(SummaryGrid)
					.GridCollapsed = False
				Else
					Call CollapseEntireGrid(SummaryGrid)
					.GridCollapsed = True
				End If
				.Select(0, 0)
			ElseIf ((.MouseDownRow > 0) And (.MouseDownCol = 0)) Then
				GridCol = .MouseDownCol
				GridRow = .MouseDownRow
				JctNum = Math.Abs(.get_RowData(GridRow))
				If JctNum > 0 Then
					FORMWorkspace.WorkspaceJctIndex = JctNum
					FORMWorkspace.WorkspacePipeIndex = 0
					
					Call WORKMOD.ShowJctSpecForm(1, True, GlobalMod.specwinUsageEnum.specwinUsageDataReview, JctNum)
				End If
			Else
				
				If (.MouseDownRow = 0) And (.MouseDownCol = 0) Then
					If .GridCollapsed = True Then
						Call ExpandEntireGrid(SummaryGrid)
						.GridCollapsed = False
					Else
						Call CollapseEntireGrid(SummaryGrid)
						.GridCollapsed = True
					End If
					.Select(0, 0)
					Exit Sub
				End If
				
				GridCol = .MouseDownCol
				ParamID = -1
				' Each summary grid has its own display order and parameter table. Only the pump
				' summary shifts the column by ShowResultsDiagCol; the others use the grid column
				' as it is.
				Select Case .SummaryGridIndex
					Case summarygridEnum.summarygridPump
						' When Column is 1, grid column 1 holds no parameter, so double-clicking
						' it does nothing.
						If GridCol = 1 And Column = 1 Then
							Exit Sub
						Else
							DisplayIndex = GetDisplayIndexFromColumn(OutputData.NumPumpSumParamsUsed, OutputData.DisplayOrderPumpSum, GridCol - Column)
							ParamID = OutputData.DisplayOrderPumpSum(DisplayIndex).ParamID
						End If
						UsesUnits = PumpSumOutputParams(ParamID).UsesUnits
					Case summarygridEnum.summarygridValve
						DisplayIndex = GetDisplayIndexFromColumn(OutputData.NumValveSumParamsUsed, OutputData.DisplayOrderValveSum, GridCol)
						ParamID = OutputData.DisplayOrderValveSum(DisplayIndex).ParamID
						UsesUnits = ValveSumOutputParams(ParamID).UsesUnits
					Case summarygridEnum.summarygridHex
						DisplayIndex = GetDisplayIndexFromColumn(OutputData.NumHexSumParamsUsed, OutputData.DisplayOrderHexSum, GridCol)
						ParamID = OutputData.DisplayOrderHexSum(DisplayIndex).ParamID
						UsesUnits = HexSumOutputParams(ParamID).UsesUnits
					Case summarygridEnum.summarygridTank
						DisplayIndex = GetDisplayIndexFromColumn(OutputData.NumTankSumParamsUsed, OutputData.DisplayOrderTankSum, GridCol)
						ParamID = OutputData.DisplayOrderTankSum(DisplayIndex).ParamID
						UsesUnits = TankSumOutputParams(ParamID).UsesUnits
					Case summarygridEnum.summarygridPumpTrans
						DisplayIndex = GetDisplayIndexFromColumn(OutputData.NumPumpTransSumParamsUsed, OutputData.DisplayOrderPumpTrans, GridCol)
						ParamID = OutputData.DisplayOrderPumpTrans(DisplayIndex).ParamID
						UsesUnits = PumpTransSumOutputParams(ParamID).UsesUnits
					Case summarygridEnum.summarygridValveTrans
						DisplayIndex = GetDisplayIndexFromColumn(OutputData.NumValveTransSumParamsUsed, OutputData.DisplayOrderValveTrans, GridCol)
						ParamID = OutputData.DisplayOrderValveTrans(DisplayIndex).ParamID
						UsesUnits = ValveTransSumOutputParams(ParamID).UsesUnits
					Case summarygridEnum.summarygridHexTrans
						DisplayIndex = GetDisplayIndexFromColumn(OutputData.NumHexTransSumParamsUsed, OutputData.DisplayOrderHexTrans, GridCol)
						ParamID = OutputData.DisplayOrderHexTrans(DisplayIndex).ParamID
						UsesUnits = HexTransSumOutputParams(ParamID).UsesUnits
					Case summarygridEnum.summarygridTankTrans
						DisplayIndex = GetDisplayIndexFromColumn(OutputData.NumTankTransSumParamsUsed, OutputData.DisplayOrderTankTrans, GridCol)
						ParamID = OutputData.DisplayOrderTankTrans(DisplayIndex).ParamID
						UsesUnits = TankTransSumOutputParams(ParamID).UsesUnits
				End Select
				
				' ParamID stays -1 only when SummaryGridIndex matches none of the cases above.
				If ParamID = - 1 Then Exit Sub
				
				Dim NewChangeForm As New UnitChangeForm
				With NewChangeForm
					' Every summary grid passes the same ObjType, and SummaryGridIndex tells the
					' dialog which summary table the parameter belongs to.
					.ObjType = outputgridEnum.OutputSumGrid
					.UsesUnits = UsesUnits
					.SummaryGridIndex = SummaryGrid.SummaryGridIndex
					.OutputParameter = ParamID
					.DisplayOrderIndex = DisplayIndex
					' The tab index comes from the general output tab, where the summary grids
					' are, not from the junction tab.
					.LocalTabIndex = FORMOutput.TAB_GeneralOutput.SelectedIndex
					.ChangeColumn = GridCol
				End With
				
				.Row = 0
				
				Call NewChangeForm.ShowDialog(Me)
			End If
		End With
		
	End Sub
	''' <summary>
	''' Enter moves down one row and stops at the last row, the same as the junction grid. Other
	''' keys pass through unhandled.
	''' </summary>
	Private Sub SummaryGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
		
		Dim SummaryGrid As SummaryGrid
		SummaryGrid = sender
		
		If e.KeyCode = System.Windows.Forms.Keys.Enter Then
			If SummaryGrid.Row < SummaryGrid.Rows - 1 Then
				SummaryGrid.Row = SummaryGrid.Row + 1
			Else
				SummaryGrid.Row = SummaryGrid.Rows - 1
			End If
			e.Handled = True
		Else
			e.Handled = False
			Exit Sub
		End If
		
	End Sub
	
	''' <summary>
	''' Builds the right-click popup for the summary grids. SummaryGridIndex picks the object type
	''' for the quick graph and parameter lookup, and an unknown index exits before any menu
	''' appears.
	''' </summary>
	Private Sub SummaryGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		CType(sender, System.Windows.Forms.Control).Focus()
		Dim JctColumn As Integer
		Dim MatchRNum As Integer
		Dim XCoord As Integer
		Dim YCoord As Integer
		Dim Column As Integer
		Dim ColNum As Integer
		Dim CurrentObjtype As COMPDATA.objtypesEnum = Nothing
		Dim UnitsOK As Boolean = True
		Dim ResultsDiagAtZero As Boolean
		Dim ShowDiagram As Boolean = False
		
		Dim SummaryGrid As SummaryGrid
		SummaryGrid = sender
		
		' The column shift for the pump summary's leading columns, used below when looking up the
		' parameter.
		Column = OutputData.ShowResultsDiagCol
		
		With SummaryGrid
			.MouseDownRow = .MouseRow
			.MouseDownCol = .MouseCol
			
			If e.Button = System.Windows.Forms.MouseButtons.Right Then
				' Both diagram items are reset on every right-click, so a choice left over from
				' another grid does not carry over. Only the pump summary turns the pump item
				' back on.
				mPumpResultsDiagram.Visible = False
				mPipeHxResultsDiagram.Visible = False
				Select Case .SummaryGridIndex
					Case summarygridEnum.summarygridPump
						CurrentObjtype = COMPDATA.objtypesEnum.objtypePumpSummary
						mPumpResultsDiagram.Visible = True
						ShowDiagram = True
					Case summarygridEnum.summarygridValve
						CurrentObjtype = COMPDATA.objtypesEnum.objtypeValveSummary
					Case summarygridEnum.summarygridHex
						CurrentObjtype = COMPDATA.objtypesEnum.objtypeHexSummary
					Case summarygridEnum.summarygridTank
						CurrentObjtype = COMPDATA.objtypesEnum.objtypeTankSummary
					Case summarygridEnum.summarygridPumpTrans
						CurrentObjtype = COMPDATA.objtypesEnum.objtypePumpTransient
					Case summarygridEnum.summarygridValveTrans
						CurrentObjtype = COMPDATA.objtypesEnum.objtypeValveTransient
					Case summarygridEnum.summarygridHexTrans
						CurrentObjtype = COMPDATA.objtypesEnum.objtypeHexTransient
					Case summarygridEnum.summarygridTankTrans
						CurrentObjtype = COMPDATA.objtypesEnum.objtypeTankTransient
					Case Else
						Exit Sub
				End Select
				
				' Row-header tooltips use the junction object type for every summary grid, with
				' JUNCTION.GridPipeNumber giving the row's junction.
				If (.MouseDownCol = 0) And (.MouseDownRow > 0) Then
					Dim CurrentNumber As Integer
					CurrentNumber = JctObj(JUNCTION.GridPipeNumber(SummaryGrid, e.Y)).Number
					If CurrentNumber = 0 Then Exit Sub
					Call WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypeJct, CurrentNumber, SummaryGrid, PopUpConstants.popupSelectData, False)
				Else
					
					FORMOutput.QuickGrid = SummaryGrid
					JctColumn = GridPipeNumber(SummaryGrid, e.Y)
					
					If JctColumn = 0 Then Exit Sub
					
					If FORMOutput.SetupQuickGraph(SummaryGrid, CurrentObjtype, JctColumn) = True Then
						' QuickGrid was set to this grid above, so its MouseDownCol is the column
						' stored at the start of this handler. Only the pump summary subtracts the
						' shift.
						ColNum = FORMOutput.QuickGrid.MouseDownCol
						If .SummaryGridIndex = summarygridEnum.summarygridPump Then
							MatchRNum = FORMOutput.GetOutputParameterIndex(CurrentObjtype, ColNum - Column)
						Else
							MatchRNum = FORMOutput.GetOutputParameterIndex(CurrentObjtype, ColNum)
						End If
						
						If MatchRNum = - 1 Then Exit Sub
						
						' Steady summaries decide by UsesUnits, while transient summaries decide
						' by TextOnlyOutput. For example, a transient column with TextOnlyOutput =
						' True hides the unit change item.
						Select Case .SummaryGridIndex
							Case summarygridEnum.summarygridPump
								If PumpSumOutputParams(MatchRNum).UsesUnits = False Then UnitsOK = False
							Case summarygridEnum.summarygridPumpTrans
								If PumpTransSumOutputParams(MatchRNum).TextOnlyOutput = True Then UnitsOK = False
							Case summarygridEnum.summarygridValve
								If ValveSumOutputParams(MatchRNum).UsesUnits = False Then UnitsOK = False
							Case summarygridEnum.summarygridValveTrans
								If ValveTransSumOutputParams(MatchRNum).TextOnlyOutput = True Then UnitsOK = False
							Case summarygridEnum.summarygridHex
								If HexSumOutputParams(MatchRNum).UsesUnits = False Then UnitsOK = False
							Case summarygridEnum.summarygridHexTrans
								If HexTransSumOutputParams(MatchRNum).TextOnlyOutput = True Then UnitsOK = False
							Case summarygridEnum.summarygridTank
								If TankSumOutputParams(MatchRNum).UsesUnits = False Then UnitsOK = False
							Case summarygridEnum.summarygridTankTrans
								If TankTransSumOutputParams(MatchRNum).TextOnlyOutput = True Then UnitsOK = False
						End Select
						
						If UnitsOK = True Then
							mChangeUnits.Visible = True
						Else
							mChangeUnits.Visible = False
						End If
						
						' Quick graph is offered only on transient grids. ResultsDiagAtZero
						' records that case for the exit check below.
						Select Case .SummaryGridIndex
							Case summarygridEnum.summarygridPump, summarygridEnum.summarygridValve, summarygridEnum.summarygridHex, summarygridEnum.summarygridTank
								mQuickGraph.Visible = False
								ResultsDiagAtZero = False
							Case summarygridEnum.summarygridPumpTrans, summarygridEnum.summarygridHexTrans, summarygridEnum.summarygridTankTrans, summarygridEnum.summarygridValveTrans
								mQuickGraph.Visible = True
								ResultsDiagAtZero = True
						End Select
						
						' The menu appears if any item in it is usable: unit change when units
						' apply, quick graph on transient grids, or the pump diagram on the pump
						' summary.
						If UnitsOK = False And ResultsDiagAtZero = False And ShowDiagram = False Then Exit Sub
						
						XCoord = e.X
						YCoord = e.Y
						
						
						mQuickGraphUnits.Show(sender, XCoord, YCoord)
						
					End If
				End If
			End If
		End With
	End Sub
	
	''' <summary>
	''' Stores the release cell and pointer Y the same way as the junction grid, and also saves Y in
	''' SummaryTopShow.
	''' </summary>
	Private Sub SummaryGrid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		
		Dim SummaryGrid As SummaryGrid
		SummaryGrid = sender
		SummaryGrid.MouseDownRow = SummaryGrid.MouseRow
		SummaryGrid.MouseDownCol = SummaryGrid.MouseCol
		
		FORMOutput.JctTopShow = e.Y
		
		
		If (SummaryGrid.MouseDownCol = 0) And (SummaryGrid.MouseDownRow > 0) Then
			If e.Button = System.Windows.Forms.MouseButtons.Right Then
				globalToolTip.Hide()
			End If
		End If
		
		FORMOutput.SummaryTopShow = e.Y
		
	End Sub
	
	''' <summary>
	''' After a column is dragged in the slurry grid, the dragged column, its new position, the
	''' parameter count and the display order are handed to ReorderOutputColumns. Assigning the
	''' array makes DisplayOrder refer to OutputData.DisplayOrderSlurry itself, not to a copy, so
	''' the array sized on the line above is dropped.
	''' </summary>
	Private Sub GRD_PipeSlurry_AfterDragColumn(ByVal eventSender As System.Object, ByVal EventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_PipeSlurry.AfterDragColumn
		Dim Col As Integer = EventArgs.Col
		Dim Position As Integer = EventArgs.Position
		Dim CurrentGrid As RENVEVIAGrid = eventSender
		Dim NumParams As Integer = OutputData.NumSlurryParamsUsed
		Dim DisplayOrder(NumParams) As COMPDATA.OutputDisplayStruct
		DisplayOrder = OutputData.DisplayOrderSlurry
		ReorderOutputColumns(CurrentGrid, Col, Position, NumParams, DisplayOrder, False)
	End Sub
	
	''' <summary>
	''' Unlike the junction grid, a data-cell double-click does nothing. Row data is used without
	''' Math.Abs and is treated as a pipe index. A column header opens the unit change dialog.
	''' </summary>
	Private Sub GRD_PipeSlurry_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeSlurry.DoubleClick
		Dim JctNum As Integer
		Dim MatchRNum As Integer
		Dim GridCol As Integer
		Dim GridRow As Integer
		
		
		With GRD_PipeSlurry 
			If (.MouseDownRow > 0) And (.MouseDownCol > 0) Then
			ElseIf (.MouseDownRow = 0) And (.MouseDownCol = 0) Then
				If .GridCollapsed = True Then
					Call ExpandEntireGrid(GRD_PipeSlurry)
					.GridCollapsed = False
				Else
					Call CollapseEntireGrid(GRD_PipeSlurry)
					.GridCollapsed = True
				End If
				.Select(0, 0)
			ElseIf (.MouseDownRow > 0) And (.MouseDownCol = 0) Then
				GridCol = .MouseDownCol
				GridRow = .MouseDownRow
				JctNum = .get_RowData(GridRow)
				If JctNum > 0 Then
					' The junction index is cleared and the pipe index set, so the spec window
					' opens on the pipe.
					FORMWorkspace.WorkspaceJctIndex = 0
					FORMWorkspace.WorkspacePipeIndex = JctNum
					
					Call WORKMOD.OpenSpecWindow(- 1, - 1, GlobalMod.specwinUsageEnum.specwinUsageDataReview)
				End If
			ElseIf (.MouseDownRow = 0) And (.MouseDownCol > 0) Then
				GridCol = .MouseDownCol
				
				' Slurry columns are looked up in the slurry output parameters, and -1 means the
				' column maps to none.
				MatchRNum = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypeSlurryOutput, GridCol)
				
				If MatchRNum = - 1 Then Exit Sub
				
				Dim NewChangeForm As New UnitChangeForm
				With NewChangeForm
					.ObjType = COMPDATA.objtypesEnum.objtypeSlurryOutput
					.UsesUnits = SlurryOutputParams(MatchRNum).UsesUnits
					.DisplayOrderIndex = GetDisplayIndexFromColumn(OutputData.NumSlurryParamsUsed, OutputData.DisplayOrderSlurry, GridCol)
					.OutputParameter = MatchRNum
					.LocalTabIndex = TAB_PipeOutput.SelectedIndex
					.ChangeColumn = GridCol
				End With
				
				.Row = 0
				
				Call NewChangeForm.ShowDialog(Me)
				
			End If
		End With
	End Sub
	
	''' <summary>
	''' Here the Popup check runs before the cell is stored, so with Popup at -1 this handler leaves
	''' MouseDownRow and MouseDownCol unchanged.
	''' </summary>
	Private Sub GRD_PipeSlurry_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeSlurry.MouseDown
		CType(eventSender, System.Windows.Forms.Control).Focus()
		Dim JctColumn As Integer
		Dim MatchRNum As Integer
		Dim ColNum As Integer
		Dim XCoord As Integer
		Dim YCoord As Integer
		
		If Popup = - 1 Then Exit Sub
		
		GRD_PipeSlurry.MouseDownRow = GRD_PipeSlurry.MouseRow
		GRD_PipeSlurry.MouseDownCol = GRD_PipeSlurry.MouseCol
		
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
			
			QuickGrid = GRD_PipeSlurry
			JctColumn = GridPipeNumber(GRD_PipeSlurry, eventArgs.Y)
			
			If JctColumn = 0 Then Exit Sub
			
			' The quick graph is set up with the pipe object type, while the column's parameter is
			' looked up in the slurry output table.
			If SetupQuickGraph(GRD_PipeSlurry, COMPDATA.objtypesEnum.objtypePipe, JctColumn) = True Then
				ColNum = GRD_PipeSlurry.Col
				MatchRNum = GetOutputParameterIndex(COMPDATA.objtypesEnum.objtypeSlurryOutput, ColNum)
				
				If MatchRNum = - 1 Then Exit Sub
				
				' Slurry columns without units get no menu.
				If SlurryOutputParams(MatchRNum).UsesUnits = False Then Exit Sub
				
				XCoord = eventArgs.X
				YCoord = eventArgs.Y
				
				With mQuickGraphUnits
					' The quick graph and both diagram items are hidden, so the menu offers only
					' its remaining items.
					mQuickGraph.Visible = False
					mPipeHxResultsDiagram.Visible = False
					mPumpResultsDiagram.Visible = False
					.Show(eventSender, XCoord, YCoord)
				End With
				
			End If
			
		End If
	End Sub
	
	''' <summary>
	''' Same as the steady slurry drag handler, but uses the transient slurry parameter count and
	''' display order.
	''' </summary>
	Private Sub GRD_PipeSlurryTransient_AfterDragColumn(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_PipeSlurryTransient.AfterDragColumn
		Dim Col As Integer = eventArgs.Col
		Dim Position As Integer = eventArgs.Position
		Dim CurrentGrid As RENVEVIAGrid = eventSender
		Dim NumParams As Integer = OutputData.NumSlurryTransParamsUsed
		Dim DisplayOrder(NumParams) As COMPDATA.OutputDisplayStruct
		DisplayOrder = OutputData.DisplayOrderSlurryTrans
		ReorderOutputColumns(CurrentGrid, Col, Position, NumParams, DisplayOrder, False)
	End Sub
	
	
End Class
