' Handles mouse and keyboard events for the pipe result grids, the general output list and the
' warnings tree on the output form. Each grid's double-click handler branches on the row and
' column where the mouse went down. The header corner toggles collapse of the whole grid. A row
' header opens the data-review spec window for the pipe number stored in that row's data. A column
' header opens the change-units dialog for the parameter in that column. Column drags pass the
' display order array to ReorderOutputColumns, MouseUp records the pointer Y in PipeTopShow (which
' BeforeCollapse resets), and the warnings tree builds a context menu whose item Tags tell
' CopyWarningsTree what to copy.
Partial Friend Class Output_Form
	Inherits System.Windows.Forms.Form

#Region "Pipe output events"
  ''' <summary>
  ''' Unlike the other pipe grids, a double-click on a data cell here opens ResultsDiagram_Form for
  ''' that row's pipe, and grid columns are shifted by ShowResultsDiagCol before any parameter
  ''' lookup.
  ''' </summary>
  Private Sub GRD_PipeHeatTransfer_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeHeatTransfer.DoubleClick
    With GRD_PipeHeatTransfer

      ' A negative MouseDown row or column exits here, so every branch below sees only values of 0
      ' or more.
      If .MouseDownRow < 0 Or .MouseDownCol < 0 Then Exit Sub
      ' This offset is subtracted from the grid column before the parameter lookup. When it is 1,
      ' grid column 3 maps to parameter column 2, and grid column 1 is the extra column that the
      ' header branch skips.
      Dim ShowFirstColInd As Integer = OutputData.ShowResultsDiagCol

      If .MouseDownRow > 0 And .MouseDownCol > 0 Then
        ' RowData holds the pipe number for the row. Rows whose value is 0 or less open nothing.
        Dim pipeNum As Integer = .get_RowData(.MouseDownRow)
        If pipeNum <= 0 Then Exit Sub
        Dim ResultsDiagFORM As New ResultsDiagram_Form
        ResultsDiagFORM.SetupPipeHeatTransfer(pipeNum)
        ResultsDiagFORM.ShowDialog(FORMOutput)
      ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then 'Collapse/Expand Grid
        ' GridCollapsed is flipped together with the grid's rows, so the next corner double-click
        ' does the opposite action.
        If .GridCollapsed Then
          CommonControls.ExpandEntireGrid(GRD_PipeHeatTransfer)
          .GridCollapsed = False
        Else
          CommonControls.CollapseEntireGrid(GRD_PipeHeatTransfer)
          .GridCollapsed = True
        End If
        ' This returns the selection to the corner cell after every row has been expanded or
        ' collapsed.
        .Select(0, 0)
      ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then
        Dim CurRow As Integer = .MouseDownRow
        Dim CurCol As Integer = .MouseDownCol
        Dim pipeNum As Integer = .get_RowData(CurRow)
        If pipeNum > 0 Then
          With FORMWorkspace
            ' The junction index is cleared and the pipe index set before OpenSpecWindow runs in
            ' data-review mode. The same sequence is repeated in every pipe grid's row-header
            ' branch.
            .WorkspaceJctIndex = 0
            .WorkspacePipeIndex = pipeNum
          End With
          OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
        End If
      ElseIf .MouseDownRow = 0 And .MouseDownCol > 0 Then 'Change Units
        Dim ChangeColumn As Integer = .MouseDownCol
        ' When the diagram column is shown, its header at grid column 1 has no parameter behind
        ' it, so no units dialog opens.
        If ChangeColumn = 1 And ShowFirstColInd = 1 Then Exit Sub
        Dim ObjType As objtypesEnum = objtypesEnum.objtypePipeHTOutput
        ' GetOutputParameterIndex returns -1 when the column maps to no parameter. That case
        ' leaves without creating the dialog.
        Dim ObjIndex As Integer = GetOutputParameterIndex(ObjType, ChangeColumn - ShowFirstColInd)
        If ObjIndex = -1 Then Exit Sub
        Dim Change_UnitsForm As New ChangeUnits_Form
        With Change_UnitsForm
          .ObjType = ObjectTypeEnum.ObjRightPipeHTOutput
          .UsesUnits = PipeHTOutputParams(ObjIndex).UsesUnits
          ' The display order index is computed from the same shifted column as ObjIndex, so both
          ' point at the same displayed parameter.
          .DisplayOrderIndex = GetDisplayIndexFromColumn(OutputData.NumPipeHTParamsUsed, OutputData.DisplayOrderPipeHT, ChangeColumn - ShowFirstColInd)
          .OutputParameter = ObjIndex
          .LocalTabIndex = TAB_PipeOutput.SelectedIndex
          .ChangeColumn = ChangeColumn
        End With
        ' The current row is moved to the header row before the modal units dialog opens.
        GRD_PipeHeatTransfer.Row = 0
        Change_UnitsForm.ShowDialog(Me)
      End If


    End With
  End Sub

  ''' <summary>
  ''' This follows the same dispatch as the heat-transfer grid but has no column offset. Data-cell
  ''' double-clicks do nothing, and negative row or column values match no branch.
  ''' </summary>
  Private Sub GRD_PipeInternal_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_PipeInternal.DoubleClick
    With GRD_PipeInternal
      If .MouseDownRow > 0 And .MouseDownCol > 0 Then
        Exit Sub
      ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then 'Collapse/Expand Grid
        If .GridCollapsed Then
          CommonControls.ExpandEntireGrid(GRD_PipeInternal)
          .GridCollapsed = False
        Else
          CommonControls.CollapseEntireGrid(GRD_PipeInternal)
          .GridCollapsed = True
        End If
        .Select(0, 0)
      ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then
        Dim CurRow As Integer = .MouseDownRow
        Dim CurCol As Integer = .MouseDownCol
        Dim pipeNum As Integer = .get_RowData(CurRow)
        If pipeNum > 0 Then
          With FORMWorkspace
            .WorkspaceJctIndex = 0
            .WorkspacePipeIndex = pipeNum
          End With
          OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
        End If
      ElseIf .MouseDownRow = 0 And .MouseDownCol > 0 Then 'Change Units
        Dim ChangeColumn As Integer = .MouseDownCol
        Dim ObjType As objtypesEnum = objtypesEnum.objtypePipeInternal
        ' The grid column is used directly as the lookup column because this grid has no extra
        ' leading column.
        Dim ObjIndex As Integer = GetOutputParameterIndex(ObjType, ChangeColumn)
        If ObjIndex = -1 Then Exit Sub
        Dim Change_UnitsForm As New ChangeUnits_Form
        With Change_UnitsForm
          .ObjType = ObjectTypeEnum.ObjRightPipeInternal
          .UsesUnits = PipeInternalParams(ObjIndex).UsesUnits
          .DisplayOrderIndex = GetDisplayIndexFromColumn(OutputData.NumPipeInternalParamsUsed, OutputData.DisplayOrderPipeInternal, ChangeColumn)
          .OutputParameter = ObjIndex
          .LocalTabIndex = TAB_PipeOutput.SelectedIndex
          .ChangeColumn = ChangeColumn
        End With
        GRD_PipeInternal.Row = 0
        Change_UnitsForm.ShowDialog(Me)
      End If
    End With
  End Sub
  ''' <summary>
  ''' PipeTopShow is overwritten with the pointer's Y on every mouse release. The BeforeCollapse
  ''' handlers set it back to 0.
  ''' </summary>
  Private Sub GRD_PipeInternal_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeInternal.MouseUp

    PipeTopShow = eventArgs.Y
    If GRD_PipeInternal.MouseDownCol = 0 And GRD_PipeInternal.MouseDownRow > 0 Then
      ' Releasing the right button on a row header hides the shared globalToolTip.
      If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
        globalToolTip.Hide()
      End If
    End If
  End Sub

  ''' <summary>
  ''' eventArgs.Col gives the column's new position and eventArgs.Position the one it was dragged
  ''' from.
  ''' </summary>
  Private Sub GRD_PipeOptOutput_AfterDragColumn(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_PipeOptOutput.AfterDragColumn
    Dim NewPosition As Integer = eventArgs.Col
    Dim FromPosition As Integer = eventArgs.Position
    Dim DRID As RENVEVIAGrid = CType(eventSender, RENVEVIAGrid)

    Dim NumPipeOptParamsUsed As Integer = OutputData.NumPipeOptParamsUsed

    ' The array is declared with NumPipeOptParamsUsed + 1 slots. The next line then points the
    ' variable at OutputData's own array, so ReorderOutputColumns works on the array stored in
    ' OutputData.
    Dim HoldDisplayOrderPipeOpt(NumPipeOptParamsUsed) As OutputDisplayStruct
    HoldDisplayOrderPipeOpt = OutputData.DisplayOrderPipeOpt

    Call ReorderOutputColumns(DRID, NewPosition, FromPosition, NumPipeOptParamsUsed, HoldDisplayOrderPipeOpt, False)
  End Sub
  ''' <summary>
  ''' This grid has no header-corner branch, so a corner double-click matches nothing and the grid
  ''' cannot be collapsed this way.
  ''' </summary>
  Private Sub GRD_PipeOptOutput_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeOptOutput.DoubleClick
    With GRD_PipeOptOutput
      If .MouseDownRow > 0 And .MouseDownCol > 0 Then
        Exit Sub
      ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then
        Dim CurRow As Integer = .MouseDownRow
        Dim CurCol As Integer = .MouseDownCol
        Dim pipeNum As Integer = .get_RowData(CurRow)
        If pipeNum > 0 Then
          With FORMWorkspace
            .WorkspaceJctIndex = 0
            .WorkspacePipeIndex = pipeNum
          End With
          OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
        End If
      ElseIf .MouseDownRow = 0 And .MouseDownCol > 0 Then 'Change Units
        Dim CurRow As Integer = .MouseDownRow
        Dim CurCol As Integer = .MouseDownCol
        Dim ChangeColumn As Integer = CurCol
        If ChangeColumn = 0 Then Exit Sub
        Dim ObjType As objtypesEnum = objtypesEnum.objtypePipeOptOutput
        Dim ObjIndex As Integer = GetOutputParameterIndex(ObjType, ChangeColumn)
        If ObjIndex = -1 Then Exit Sub
        Dim Change_UnitsForm As New ChangeUnits_Form
        With Change_UnitsForm
          .ObjType = ObjectTypeEnum.ObjRightPipeOptOutput
          .UsesUnits = PipeOptOutputParams(ObjIndex).UsesUnits
          .DisplayOrderIndex = GetDisplayIndexFromColumn(OutputData.NumPipeOptParamsUsed, OutputData.DisplayOrderPipeOpt, ChangeColumn)
          .OutputParameter = ObjIndex
          .LocalTabIndex = TAB_PipeOutput.SelectedIndex
          .ChangeColumn = ChangeColumn
        End With
        GRD_PipeOptOutput.Row = 0
        Change_UnitsForm.ShowDialog(Me)
      End If


    End With
  End Sub
  Private Sub GRD_PipeOptOutput_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeOptOutput.MouseUp

    PipeTopShow = eventArgs.Y
    If GRD_PipeOptOutput.MouseDownCol = 0 And GRD_PipeOptOutput.MouseDownRow > 0 Then
      If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
        globalToolTip.Hide()
      End If
    End If
  End Sub

  ''' <summary>
  ''' This uses the same drag pattern as the optimisation grid, but with the main pipe display order
  ''' and its parameter count.
  ''' </summary>
  Private Sub GRD_PipeOutput_AfterDragColumn(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_PipeOutput.AfterDragColumn
    Dim NewPosition As Integer = eventArgs.Col
    Dim FromPosition As Integer = eventArgs.Position
    Dim DRID As RENVEVIAGrid = CType(eventSender, RENVEVIAGrid)

    Dim NumPipeParamsUsed As Integer = OutputData.NumPipeParamsUsed
    ' Arrays are reference types, so after the following assignment HoldDisplayOrderPipe is
    ' OutputData.DisplayOrderPipe itself rather than a copy.
    Dim HoldDisplayOrderPipe(NumPipeParamsUsed) As OutputDisplayStruct
    HoldDisplayOrderPipe = OutputData.DisplayOrderPipe

    Call ReorderOutputColumns(DRID, NewPosition, FromPosition, NumPipeParamsUsed, HoldDisplayOrderPipe, False)
  End Sub
  Private Sub GRD_PipeOutput_BeforeCollapse(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeOutput.BeforeCollapse
    PipeTopShow = 0 'turn off showing toolip on first double click
    ' Moving the current column to the row-header column happens before the grid's rows collapse.
    GRD_PipeOutput.Col = 0
  End Sub
  Private Sub GRD_PipeOutput_DataBindingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_PipeOutput.DataBindingComplete
  End Sub

  ''' <summary>
  ''' In this grid, a corner double-click outside EXE_Mode first runs a two-prompt lookup of one
  ''' pipe's single output value and shows it in a message box. The grid's collapse state is toggled
  ''' afterwards.
  ''' </summary>
  Private Sub GRD_PipeOutput_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeOutput.DoubleClick
    With GRD_PipeOutput
      If .MouseDownRow > 0 And .MouseDownCol > 0 Then
        Exit Sub
      ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then 'Collapse/Expand Grid
        If Not EXE_Mode Then
          Dim General_Textbox_FORM As New General_Textbox_Form
          Dim TextboxData_s As String
          With General_Textbox_FORM
            .LBL_Header.Text = "Enter Pipe Number"
            .ShowDialog()
            ' Cancelling either prompt leaves the whole handler, so the grid is not expanded or
            ' collapsed either.
            If .DialogResult = System.Windows.Forms.DialogResult.Cancel Then
              Exit Sub
            End If
            TextboxData_s = General_Textbox_FORM.TXT_Name.Text
          End With
          ' The typed text becomes an integer and PipeIndexFromTag turns it into a pipe index.
          ' Only indexes from 1 to MaxPipeIndex continue; any other value ends the handler without
          ' a toggle.
          Dim CurPipeNum As Integer = PipeIndexFromTag(CommonNumbers.CInteger(TextboxData_s, False))
          If CurPipeNum <= 0 Then Exit Sub
          If CurPipeNum > MaxPipeIndex Then Exit Sub
          ' A fresh form instance is used for the second prompt.
          General_Textbox_FORM = New General_Textbox_Form
          With General_Textbox_FORM
            .LBL_Header.Text = "Enter Pipe Output Parameter Number"
            .ShowDialog()
            If .DialogResult = System.Windows.Forms.DialogResult.Cancel Then
              Exit Sub
            End If
            TextboxData_s = General_Textbox_FORM.TXT_Name.Text
          End With
          Dim CurOutputParam As PipeOutputParameters = CommonNumbers.CInteger(TextboxData_s, False)
          ' The parameter number must lie within the bounds of PipeOutputParams, which the message
          ' below indexes.
          If CurOutputParam < LBound(PipeOutputParams) Or CurOutputParam > UBound(PipeOutputParams) Then Exit Sub
          ' The array has a slot for every pipe index so GetPipeOutputVars can fill by index. Only
          ' the CurPipeNum entry is read afterwards.
          Dim PipeOutputList(MaxPipeIndex) As Double
          Dim CurOutputUnits As String = ""
          Dim computeUnits As Boolean
          ' Length and diameter parameters use the preferred length units, S/IL/OL use
          ' force-over-length, and slope and the enum value after it use "psi/ft". Slurry flow,
          ' the critical code and all other parameters keep an empty units string.
          Select Case CurOutputParam
            Case PipeOutputParameters.displayPipeLength, PipeOutputParameters.displayPipeNVDiam, PipeOutputParameters.displayPipeVDiam
              CurOutputUnits = ParameterData.PreferredUnits(DimEnumType.LengthType)
            Case PipeOutputParameters.displayPipeS, PipeOutputParameters.displayPipeIL, PipeOutputParameters.displayPipeOL
              CurOutputUnits = ParameterData.PreferredUnits(DimEnumType.ForceOverLengthType)
            Case PipeOutputParameters.displayPipeSlope To PipeOutputParameters.displayPipeSlope + 1
              CurOutputUnits = "psi/ft"
            Case PipeOutputParameters.displayPipeSlurryFlow
            Case PipeOutputParameters.displayPipeCriticalCode
          End Select
          computeUnits = True
          GetPipeOutputVars(PipeOutputList, CurOutputParam, CurOutputUnits, CurPipeNum, False, computeUnits, -1, False)
          ' The message joins the pipe's number and name, the parameter header without units, the
          ' value and the units text, which may be blank.
          MsgBox("Pipe " & PipeObj(CurPipeNum).NumberAndName(True, 1, False) & " " & PipeOutputParams(CurOutputParam).HeaderNoUnits & " = " & PipeOutputList(CurPipeNum).ToString & " " & CurOutputUnits)
        End If

        ' This toggle runs after a completed lookup, or straight away in EXE_Mode.
        If .GridCollapsed Then
          CommonControls.ExpandEntireGrid(GRD_PipeOutput)
          .GridCollapsed = False
        Else
          CommonControls.CollapseEntireGrid(GRD_PipeOutput)
          .GridCollapsed = True
        End If
        .Select(0, 0)
      ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then
        Dim CurRow As Integer = .MouseDownRow
        Dim CurCol As Integer = .MouseDownCol
        Dim pipeNum As Integer = .get_RowData(CurRow)
        If pipeNum > 0 Then
          With FORMWorkspace
            .WorkspaceJctIndex = 0
            .WorkspacePipeIndex = pipeNum
          End With
          OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
        End If
      Else
        ' This branch receives every combination not handled above, including header clicks on
        ' data columns and negative row or column values. Only column 0 and negative rows are
        ' filtered here.
        Dim CurRow As Integer = .MouseDownRow
        Dim CurCol As Integer = .MouseDownCol
        Dim ChangeColumn As Integer = CurCol
        If ChangeColumn = 0 Or CurRow < 0 Then Exit Sub
        Dim ObjType As objtypesEnum = objtypesEnum.objtypePipe
        Dim ObjIndex As Integer = GetOutputParameterIndex(ObjType, ChangeColumn)
        If ObjIndex = -1 Then Exit Sub
        Dim Change_UnitsForm As New ChangeUnits_Form
        With Change_UnitsForm
          .ObjType = ObjectTypeEnum.ObjRightPipeOutput
          .UsesUnits = PipeOutputParams(ObjIndex).UsesUnits
          ' Both the display order index and ObjIndex come from the unshifted grid column.
          .DisplayOrderIndex = GetDisplayIndexFromColumn(OutputData.NumPipeParamsUsed, OutputData.DisplayOrderPipe, ChangeColumn)
          .OutputParameter = ObjIndex
          .LocalTabIndex = TAB_PipeOutput.SelectedIndex
          .ChangeColumn = ChangeColumn
        End With
        GRD_PipeOutput.Row = 0
        Change_UnitsForm.ShowDialog(Me)
      End If


    End With
  End Sub
  Private Sub GRD_PipeOutput_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_PipeOutput.MouseUp

    PipeTopShow = eventArgs.Y
    If GRD_PipeOutput.MouseDownCol = 0 And GRD_PipeOutput.MouseDownRow > 0 Then
      If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
        globalToolTip.Hide()
      End If
    End If
  End Sub

  ''' <summary>
  ''' The transient max/min grid ignores double-clicks. Only its MouseUp below does any work.
  ''' </summary>
  Private Sub GRD_TransientPipeMaxMin_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GRD_TransientPipeMaxMin.DoubleClick
  End Sub
  Private Sub GRD_TransientPipeMaxMin_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientPipeMaxMin.MouseUp

    PipeTopShow = eventArgs.Y
    If GRD_TransientPipeMaxMin.MouseDownCol = 0 And GRD_TransientPipeMaxMin.MouseDownRow > 0 Then
      If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
        globalToolTip.Hide()
      End If
    End If
  End Sub


  ''' <summary>
  ''' The transient grid's drag works the same way, using the transient display order and its
  ''' parameter count.
  ''' </summary>
  Private Sub GRD_TransientPipeOutput_AfterDragColumn(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_TransientPipeOutput.AfterDragColumn
    Dim NewPosition As Integer = eventArgs.Col
    Dim FromPosition As Integer = eventArgs.Position
    Dim DRID As RENVEVIAGrid = CType(eventSender, RENVEVIAGrid)

    Dim NumPipeTransParamsUsed As Integer = OutputData.NumPipeTransParamsUsed

    Dim HoldDisplayOrderPipeTrans(NumPipeTransParamsUsed) As OutputDisplayStruct
    HoldDisplayOrderPipeTrans = OutputData.DisplayOrderPipeTrans

    Call ReorderOutputColumns(DRID, NewPosition, FromPosition, NumPipeTransParamsUsed, HoldDisplayOrderPipeTrans, False)
	End Sub
  Private Sub GRD_TransientPipeOutput_BeforeCollapse(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientPipeOutput.BeforeCollapse
    PipeTopShow = 0 'turn off showing toolip on first double click
    GRD_TransientPipeOutput.Col = 0
  End Sub
  ''' <summary>
  ''' Here the final Else also gets header clicks on data columns and any negative column. Only
  ''' negative rows are filtered.
  ''' </summary>
  Private Sub GRD_TransientPipeOutput_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GRD_TransientPipeOutput.DoubleClick
    With GRD_TransientPipeOutput
      If .MouseDownRow > 0 And .MouseDownCol > 0 Then
        Exit Sub
      ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then 'Collapse/Expand Grid
        If .GridCollapsed Then
          CommonControls.ExpandEntireGrid(GRD_TransientPipeOutput)
          .GridCollapsed = False
        Else
          CommonControls.CollapseEntireGrid(GRD_TransientPipeOutput)
          .GridCollapsed = True
        End If
        .Select(0, 0)
      ElseIf .MouseDownRow > 0 And .MouseDownCol = 0 Then
        Dim CurRow As Integer = .MouseDownRow
        Dim CurCol As Integer = .MouseDownCol
        Dim pipeNum As Integer = .get_RowData(CurRow)
        If pipeNum > 0 Then
          With FORMWorkspace
            .WorkspaceJctIndex = 0
            .WorkspacePipeIndex = pipeNum
          End With
          OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
        End If
      Else
        Dim CurRow As Integer = .MouseDownRow
        If CurRow < 0 Then Exit Sub
        Dim CurCol As Integer = .MouseDownCol
        Dim ObjType As objtypesEnum = objtypesEnum.objtypePipeTransient
        ' A negative CurCol is passed straight to the lookup. The units dialog opens only when the
        ' lookup returns an index other than -1.
        Dim ObjIndex As Integer = GetOutputParameterIndex(ObjType, CurCol)
        If ObjIndex = -1 Then Exit Sub
        Dim Change_UnitsForm As New ChangeUnits_Form
        With Change_UnitsForm
          .ObjType = ObjectTypeEnum.ObjRightPipeTransient
          .UsesUnits = PipeTransOutputParams(ObjIndex).UsesUnits
          .OutputParameter = ObjIndex
          .DisplayOrderIndex = GetDisplayIndexFromColumn(OutputData.NumPipeTransParamsUsed, OutputData.DisplayOrderPipeTrans, CurCol)
          .LocalTabIndex = TAB_PipeOutput.SelectedIndex
          .ChangeColumn = CurCol
        End With
        GRD_TransientPipeOutput.Row = 0
        Change_UnitsForm.ShowDialog(Me)
      End If

    End With
  End Sub

  Private Sub GRD_TransientPipeOutput_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientPipeOutput.MouseUp

    PipeTopShow = eventArgs.Y
    If GRD_TransientPipeOutput.MouseDownCol = 0 And GRD_TransientPipeOutput.MouseDownRow > 0 Then
      If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
        globalToolTip.Hide()
      End If
    End If
	End Sub

#End Region

	''' <summary>
	''' Clearing both SelectedIndex and each item's selected state means no item stays highlighted
	''' after focus leaves the list.
	''' </summary>
	Private Sub LST_GeneralOutput_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles LST_GeneralOutput.Leave
    LST_GeneralOutput.SelectedIndex = -1
    Dim List As Integer
    For List = 0 To LST_GeneralOutput.Items.Count - 1
      LST_GeneralOutput.SetSelected(List, False)
    Next List
	End Sub
  ''' <summary>
  ''' This builds 10 tab stops, the first at 10 and each later one 55 further on: 10, 65, 120 … up
  ''' to 10 + 9 × 55 = 505.
  ''' </summary>
  Private Sub SetListTabs()
    Dim L_Temp As Integer
    Dim NumTabStops As Integer = 10
    Dim SpaceBetween As Integer = 55   'approx 1/2 inch
    Dim TabStops(NumTabStops - 1) As Integer
    TabStops(0) = 10
    For L_Temp = 1 To NumTabStops - 1
      TabStops(L_Temp) = TabStops(L_Temp - 1) + SpaceBetween
    Next L_Temp
    CommonControls.SetTabStopsInListBox(LST_GeneralOutput, TabStops)
  End Sub

  ''' <summary>
  ''' On a right-click, the node under the pointer becomes the only selection. A fresh context menu
  ''' is then built and attached, so the menu always reflects the message counts at that moment.
  ''' </summary>
  Private Sub TREE_Warnings_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TREE_Warnings.MouseDown
    If e.Button = System.Windows.Forms.MouseButtons.Right Then
      Dim hi As DevExpress.XtraTreeList.TreeListHitInfo = TREE_Warnings.CalcHitInfo(e.Location)
      If Not hi.Node Is Nothing Then
        CType(TREE_Warnings.Selection, DevExpress.XtraTreeList.TreeListMultiSelection).UnselectAll()
        CType(TREE_Warnings.Selection, DevExpress.XtraTreeList.TreeListMultiSelection).SelectNode(hi.Node)
      End If


      ' If nothing is selected after the hit test, the first top-level node is selected so that
      ' "Copy Selected Message" has a target.
      If CType(TREE_Warnings.Selection, DevExpress.XtraTreeList.TreeListMultiSelection).Count = 0 Then CType(TREE_Warnings.Selection, DevExpress.XtraTreeList.TreeListMultiSelection).SelectNode(TREE_Warnings.Nodes(0))
      Dim CurContextMenu As New ContextMenu
      If MessageManager.NumMessages > 0 Then
        Dim MenuItem As New MenuItem
        MenuItem.Text = "Copy All Messages"
        ' Tag -1 means all messages and Tag 0 means the selected message. Each per-level item
        ' below carries its warninglevelEnum value, so a level whose value is -1 or 0 would be
        ' read by CopyWarningsTree as one of those two cases.
        MenuItem.Tag = -1
        AddHandler MenuItem.Click, AddressOf CopyWarningsTree
        CurContextMenu.MenuItems.Add(MenuItem)
      End If
      Dim L_Level As warninglevelEnum
      ' One item is added per level from Info to LASTERROR, and only for levels that have at least
      ' one message.
      For L_Level = warninglevelEnum.warninglevelInfo To warninglevelEnum.warninglevelLASTERROR
        If MessageManager.NumMessagesOfLevel(L_Level) > 0 Then
          Dim MenuItem As New MenuItem
          ' The item text uses the localized level name, looked up with the upper-cased text from
          ' GetWarningLevelText as its key.
          MenuItem.Text = "Copy All " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, GetWarningLevelText(L_Level).ToUpper, "", "", "", "", "", "") & " Messages"
          MenuItem.Tag = L_Level
          AddHandler MenuItem.Click, AddressOf CopyWarningsTree
          CurContextMenu.MenuItems.Add(MenuItem)
        End If
      Next
      Dim MenuItem0 As New MenuItem
      MenuItem0.Text = "Copy Selected Message"
      MenuItem0.Tag = 0
      AddHandler MenuItem0.Click, AddressOf CopyWarningsTree
      CurContextMenu.MenuItems.Add(MenuItem0)

      TREE_Warnings.ContextMenu = CurContextMenu
    End If
  End Sub

  Private Sub TREE_Warnings_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TREE_Warnings.KeyDown
    Dim KeyCode As Integer = eventArgs.KeyCode
    Dim Shift As Integer = eventArgs.KeyData \ &H10000
    Select Case KeyCode
      Case System.Windows.Forms.Keys.F1
        ' F1 opens the warnings help file. Every other key is ignored.
        HelpSource.AFTHelp(HelpSource.HelpEnum.Warnings).OpenHelpFile()
    End Select
  End Sub

  Private Sub TAB_Warnings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TAB_Warnings.KeyDown
    Dim KeyCode As Integer = e.KeyCode
    Dim Shift As Integer = e.KeyData \ &H10000
    Select Case KeyCode
      Case System.Windows.Forms.Keys.F1
        ' The warnings tab gives the same F1 help as the tree, so help works whichever of the two
        ' has focus.
        HelpSource.AFTHelp(HelpSource.HelpEnum.Warnings).OpenHelpFile()
    End Select

  End Sub
  ''' <summary>
  ''' The sender's Tag is read through late binding (s.tag). Any exception while gathering the text
  ''' ends the method without touching the clipboard.
  ''' </summary>
  Private Sub CopyWarningsTree(ByVal s As Object, ByVal e As System.EventArgs)
    Dim OutputSt As String = ""
    Try
      If s.tag = -1 Then
        Dim First As Boolean = True
        ' For Tag -1, the text of each top-level node from GetNodeText(Node, 0) is joined with
        ' CRLF between entries and no trailing line break.
        For Each Node As DevExpress.XtraTreeList.Nodes.TreeListNode In TREE_Warnings.Nodes
          If First Then
            First = False
          Else
            OutputSt &= vbCrLf
          End If
          OutputSt &= GetNodeText(Node, 0)
        Next
      ElseIf s.tag = 0 Then
        If CType(TREE_Warnings.Selection, DevExpress.XtraTreeList.TreeListMultiSelection).Count <> 0 Then
          ' For Tag 0, only column 0 of the first selected node's display text is copied.
          OutputSt = TREE_Warnings.Selection(0).GetDisplayText(0)
        End If
      Else
        ' For a level Tag, the loop copies only the first top-level node that matches the level's
        ' localized name and then stops.
        For Each Node As DevExpress.XtraTreeList.Nodes.TreeListNode In TREE_Warnings.Nodes
          ' For the warning level, the node text must equal the localized name exactly. For every
          ' other level, the node text only has to contain it.
          If s.tag = warninglevelEnum.warninglevelWarning Then
            If Node.GetDisplayText(0) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, GetWarningLevelText(s.tag).ToUpper, "", "", "", "", "", "") Then
              OutputSt &= GetNodeText(Node, 0)
              Exit For
            End If
          ElseIf Node.GetDisplayText(0).Contains(LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, GetWarningLevelText(s.tag).ToUpper, "", "", "", "", "", "")) Then
            OutputSt &= GetNodeText(Node, 0)
            Exit For
          End If
        Next
      End If

    Catch ex As Exception
      Exit Sub
    End Try
    ' An empty result leaves the clipboard unchanged. Clipboard.SetText throws on an empty string.
    If Not String.IsNullOrEmpty(OutputSt) Then
			My.Computer.Clipboard.SetText(OutputSt)
		End If
	End Sub
End Class
