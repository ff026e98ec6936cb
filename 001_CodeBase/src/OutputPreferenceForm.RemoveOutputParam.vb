' Event handlers of the output preference dialog, which apply the chosen output settings and edit
' the working lists of deltas, shown output parameters and shown junctions and pipes. The OK
' handler commits the edits through Transfer_OutputData, then either rebuilds the output window or
' clears it, depending on whether output exists. Removing output parameters keeps the grid and the
' matching OutputData display-order array in step, one row at a time. The two selection handlers
' copy check states out to a SelectSpecialForm and back again, matching items by their value. The
' delta list and the TempDelta array share the same order, with a one-based array behind a
' zero-based list.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class OutputPreferenceForm
	Inherits System.Windows.Forms.Form
#Region "Dimensions"
#End Region

#Region "Windows Form Designer generated code "
#End Region
	
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Dim tmpGeneralOutputActiveTab As String
        Dim tmpJctsOutputActiveTab As String
        Dim tmpPipesOutputActiveTab As String

		' In EXE_Mode any failing statement is skipped and the handler carries on, so the dialog
		' still closes.
		If EXE_Mode Then On Error Resume Next
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		' Settings are transferred before the output window is rebuilt, so the refresh below reads
		' the new preferences.
		Transfer_OutputData(True)
        OUTPUT.SetPipeInternalOutputs()

        ' An empty title is replaced by the default, so the output never shows a blank title.
        If Len(TXT_Title.Text) = 0 Then TXT_Title.Text = OUTPUT.GetDefaultTitle

		If OutputData.IsThereOutput Then
			Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			'stores the active tabs
            If FORMOutput.TAB_GeneralOutput.TabCount > 0 Then tmpGeneralOutputActiveTab = FORMOutput.TAB_GeneralOutput.SelectedTab.Name
            If FORMOutput.TAB_PipeOutput.TabCount > 0 Then tmpPipesOutputActiveTab = FORMOutput.TAB_PipeOutput.SelectedTab.Name
            If FORMOutput.TAB_JunctionOutput.TabCount > 0 Then tmpJctsOutputActiveTab = FORMOutput.TAB_JunctionOutput.SelectedTab.Name

            ' The time index, tooltip, formatting and label size are refreshed before ViewResults,
            ' so the results are drawn with current time settings.
            OUTPUT.UpdateTimeIndex()
            OUTPUT.UpdateTimeLabelTooltip(3)
            OUTPUT.UpdateTimeFormatting()
            OUTPUT.UpdateTimeLabelSize(3)
			ViewResults(False, False, True, -1)
			ArrangeFormOutput()
			ClearOutputDependentWindows()
			'restores the active tabs
            If Not tmpGeneralOutputActiveTab Is Nothing And FORMOutput.TAB_GeneralOutput.TabCount > 0 Then If FORMOutput.TAB_GeneralOutput.TabPages.Contains(FORMOutput.TAB_GeneralOutput.TabPages.Item(tmpGeneralOutputActiveTab)) Then FORMOutput.TAB_GeneralOutput.SelectedTab = FORMOutput.TAB_GeneralOutput.TabPages.Item(tmpGeneralOutputActiveTab)
            If Not tmpPipesOutputActiveTab Is Nothing And FORMOutput.TAB_PipeOutput.TabCount > 0 Then If FORMOutput.TAB_PipeOutput.TabPages.Contains(FORMOutput.TAB_PipeOutput.TabPages.Item(tmpPipesOutputActiveTab)) Then FORMOutput.TAB_PipeOutput.SelectedTab = FORMOutput.TAB_PipeOutput.TabPages.Item(tmpPipesOutputActiveTab)
            If Not tmpJctsOutputActiveTab Is Nothing And FORMOutput.TAB_JunctionOutput.TabCount > 0 Then If FORMOutput.TAB_JunctionOutput.TabPages.Contains(FORMOutput.TAB_JunctionOutput.TabPages.Item(tmpJctsOutputActiveTab)) Then FORMOutput.TAB_JunctionOutput.SelectedTab = FORMOutput.TAB_JunctionOutput.TabPages.Item(tmpJctsOutputActiveTab)
			Cursor.Current = System.Windows.Forms.Cursors.Default
		Else
			' With no output to show, the output windows are cleared instead of rebuilt.
			ClearOutputWindows(False, False, False, False, True)
		End If

		' Marks the model as changed, and TempDelta is released because its edits were committed
		' by the transfer above.
		ModelSavedFlag = False
        TempDelta = Nothing
		Close()
		Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	Private Sub BTN_RemoveDelta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_RemoveDelta.Click
		Dim k As Integer
		Dim DeltaIndex As Integer
		Dim PriorStr As String
		
		' SelectedIndex is -1 when nothing is picked, so the handler ends with a message and
		' changes nothing.
		If LST_Deltas.SelectedIndex < 0 Then
			PriorStr = "No deltas are selected for removing."
			MsgBox(PriorStr, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
			GoTo ExitLine
		End If
		
		' TempDelta is one-based while the list is zero-based, so list index 0 is delta 1.
		DeltaIndex = LST_Deltas.SelectedIndex + 1
		' Each later delta moves down one slot over the removed one; with 4 deltas and list index
		' 1 selected, DeltaIndex is 2, so 3 moves to 2 and 4 moves to 3, and the count drops to 3.
		For k = DeltaIndex + 1 To TempNumDeltas
			TempDelta(k - 1).DeltaType = TempDelta(k).DeltaType
			TempDelta(k - 1).JctDeltaUnits = TempDelta(k).JctDeltaUnits
			TempDelta(k - 1).UpJct = TempDelta(k).UpJct
			TempDelta(k - 1).DownJct = TempDelta(k).DownJct
		Next k
		TempNumDeltas = TempNumDeltas - 1
		LST_Deltas.AFTList.RemoveAt(DeltaIndex - 1)
		
		' A scroll bar's highest reachable Value is Maximum - LargeChange + 1, so this makes the
		' last reachable top item Count - 1; with 5 items and LargeChange 3, Maximum is 6 and
		' Value can reach 4.
		VSC_DeltaList.Maximum = LST_Deltas.AFTList.Count - 1 + VSC_DeltaList.LargeChange - 1
		
ExitLine: 
	End Sub
	
	Private Sub BTN_RemoveOutputParam_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_RemoveOutputParam.Click
		Dim LastIndex As Boolean
        Dim i, j, RemoveCount, Count, row As Integer
        Dim PriorStr As String

		If EXE_Mode Then On Error Resume Next
		' Row 0 is the grid's header row, so a current row of 0 or less means no parameter row is
		' picked.
		If GRD_OutputTypeParamsShown.Row <= 0 Then
			PriorStr = "No parameters are selected for removing."
           	MsgBox(PriorStr, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
			Exit Sub
		End If
		
		' Unchecking raises CHK_DB_CheckStateChanged, which sets ResetDBFlag; it is only done when
		' the box was checked.
		If CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then
			CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		
		RemoveCount = 0
		' Each selected data row is tagged with -9999 in RowData before any removal, because
		' removing rows shifts the indexes and would lose a selection taken during removal.
		For i = 1 To GRD_OutputTypeParamsShown.Rows - 1
			If GRD_OutputTypeParamsShown.IsSelected(i) Then 
				GRD_OutputTypeParamsShown.RowData(i) = -9999
				RemoveCount = RemoveCount + 1
			End If
		Next i
		If RemoveCount = 0 Then
			PriorStr = "No parameters are selected for removing."
           	MsgBox(PriorStr, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
		Else
		
		Count = 0
		j = 0
		LastIndex = False
		' After each removal Count goes back to 0, so the scan starts again from row 1 over the
		' shifted rows; it stops once j reaches RemoveCount, when all tagged rows are gone.
		Do Until LastIndex
			Count = Count + 1
			If GRD_OutputTypeParamsShown.RowData(Count) = -9999 Then 
				j = j + 1
				
				If j = RemoveCount Then LastIndex = True
				' The grid row number is kept before removal because it is also the one-based
				' position in the display-order array below.
				row = Count
				GRD_OutputTypeParamsShown.RemoveItem(row)
				
				Count = 0
				' WorkingOutputType chooses which display-order array lines up with the grid; each
				' case closes the gap at row the same way.
				Select Case WorkingOutputType
					Case COMPDATA.objtypesEnum.objtypePipe
						' With 5 parameters used and row 2 removed, entries 3, 4 and 5 move to 2,
						' 3 and 4, the count becomes 4, and ReDim Preserve cuts the array to upper
						' bound 4 while keeping those values.
						For i = row + 1 To OutputData.NumPipeParamsUsed
							OutputData.DisplayOrderPipe(i-1) = OutputData.DisplayOrderPipe(i)
						Next i
						OutputData.NumPipeParamsUsed = OutputData.NumPipeParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderPipe(OutputData.NumPipeParamsUsed)
					Case COMPDATA.objtypesEnum.objtypePipeTransient
						For i = row + 1 To OutputData.NumPipeTransParamsUsed
						    OutputData.DisplayOrderPipeTrans(i-1) = OutputData.DisplayOrderPipeTrans(i)
						Next i
						OutputData.NumPipeTransParamsUsed = OutputData.NumPipeTransParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderPipeTrans(OutputData.NumPipeTransParamsUsed)
					Case COMPDATA.objtypesEnum.objtypePipeHTOutput
						For i = row + 1 To OutputData.NumPipeHTParamsUsed
							OutputData.DisplayOrderPipeHT(i - 1) = OutputData.DisplayOrderPipeHT(i)
						Next i
						OutputData.NumPipeHTParamsUsed = OutputData.NumPipeHTParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderPipeHT(OutputData.NumPipeHTParamsUsed)
					Case COMPDATA.objtypesEnum.objtypeJct
						For i = row + 1 To OutputData.NumJctParamsUsed
							OutputData.DisplayOrderJct(i - 1) = OutputData.DisplayOrderJct(i)
						Next i
						OutputData.NumJctParamsUsed = OutputData.NumJctParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderJct(OutputData.NumJctParamsUsed)
					Case COMPDATA.objtypesEnum.objtypeJctTransient
						For i = row + 1 To OutputData.NumJctTransParamsUsed
							OutputData.DisplayOrderJctTrans(i-1) = OutputData.DisplayOrderJctTrans(i)
						Next i
						OutputData.NumJctTransParamsUsed = OutputData.NumJctTransParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderJctTrans(OutputData.NumJctTransParamsUsed)
					Case COMPDATA.objtypesEnum.objtypePumpSummary
						For i = row + 1 To OutputData.NumPumpSumParamsUsed
							OutputData.DisplayOrderPumpSum(i - 1) = OutputData.DisplayOrderPumpSum(i)
						Next i
						OutputData.NumPumpSumParamsUsed = OutputData.NumPumpSumParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderPumpSum(OutputData.NumPumpSumParamsUsed)

					Case COMPDATA.objtypesEnum.objtypePumpTransient
						For i = row + 1 To OutputData.NumPumpTransSumParamsUsed
							OutputData.DisplayOrderPumpTrans(i - 1) = OutputData.DisplayOrderPumpTrans(i)
						Next i
						OutputData.NumPumpTransSumParamsUsed = OutputData.NumPumpTransSumParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderPumpTrans(OutputData.NumPumpTransSumParamsUsed)

					Case COMPDATA.objtypesEnum.objtypeValveSummary
						For i = row + 1 To OutputData.NumValveSumParamsUsed
							OutputData.DisplayOrderValveSum(i - 1) = OutputData.DisplayOrderValveSum(i)
						Next i
						OutputData.NumValveSumParamsUsed = OutputData.NumValveSumParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderValveSum(OutputData.NumValveSumParamsUsed)

					Case COMPDATA.objtypesEnum.objtypeValveTransient
						For i = row + 1 To OutputData.NumValveTransSumParamsUsed
							OutputData.DisplayOrderValveTrans(i - 1) = OutputData.DisplayOrderValveTrans(i)
						Next i
						OutputData.NumValveTransSumParamsUsed = OutputData.NumValveTransSumParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderValveTrans(OutputData.NumValveTransSumParamsUsed)

					Case COMPDATA.objtypesEnum.objtypeHexSummary
						For i = row + 1 To OutputData.NumHexSumParamsUsed
							OutputData.DisplayOrderHexSum(i - 1) = OutputData.DisplayOrderHexSum(i)
						Next i
						OutputData.NumHexSumParamsUsed = OutputData.NumHexSumParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderHexSum(OutputData.NumHexSumParamsUsed)
					Case COMPDATA.objtypesEnum.objtypeHexTransient
						For i = row + 1 To OutputData.NumHexTransSumParamsUsed
							OutputData.DisplayOrderHexTrans(i - 1) = OutputData.DisplayOrderHexTrans(i)
						Next i
						OutputData.NumHexTransSumParamsUsed = OutputData.NumHexTransSumParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderHexTrans(OutputData.NumHexTransSumParamsUsed)
					Case COMPDATA.objtypesEnum.objtypeTankSummary
						For i = row + 1 To OutputData.NumTankSumParamsUsed
							OutputData.DisplayOrderTankSum(i - 1) = OutputData.DisplayOrderTankSum(i)
						Next i
						OutputData.NumTankSumParamsUsed = OutputData.NumTankSumParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderTankSum(OutputData.NumTankSumParamsUsed)
					Case COMPDATA.objtypesEnum.objtypeTankTransient
						For i = row + 1 To OutputData.NumTankTransSumParamsUsed
							OutputData.DisplayOrderTankTrans(i - 1) = OutputData.DisplayOrderTankTrans(i)
						Next i
						OutputData.NumTankTransSumParamsUsed = OutputData.NumTankTransSumParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderTankTrans(OutputData.NumTankTransSumParamsUsed)
					Case COMPDATA.objtypesEnum.objtypePipeOptOutput
						For i = row + 1 To OutputData.NumPipeOptParamsUsed
							OutputData.DisplayOrderPipeOpt(i - 1) = OutputData.DisplayOrderPipeOpt(i)
						Next i
						OutputData.NumPipeOptParamsUsed = OutputData.NumPipeOptParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderPipeOpt(OutputData.NumPipeOptParamsUsed)
					Case COMPDATA.objtypesEnum.objtypeCostReport
						For i = row + 1 To OutputData.NumCostReportParamsUsed
							OutputData.DisplayOrderCostReport(i - 1) = OutputData.DisplayOrderCostReport(i)
						Next i
						OutputData.NumCostReportParamsUsed = OutputData.NumCostReportParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderCostReport(OutputData.NumCostReportParamsUsed)
					Case COMPDATA.objtypesEnum.objtypeSlurryOutput
						For i = row + 1 To OutputData.NumSlurryParamsUsed
							OutputData.DisplayOrderSlurry(i - 1) = OutputData.DisplayOrderSlurry(i)
						Next
						OutputData.NumSlurryParamsUsed = OutputData.NumSlurryParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderSlurry(OutputData.NumSlurryParamsUsed)
					Case COMPDATA.objtypesEnum.objtypeSlurryTransient
						For i = row + 1 To OutputData.NumSlurryTransParamsUsed
							OutputData.DisplayOrderSlurryTrans(i - 1) = OutputData.DisplayOrderSlurryTrans(i)
						Next i
						OutputData.NumSlurryTransParamsUsed = OutputData.NumSlurryTransParamsUsed - 1
						ReDim Preserve OutputData.DisplayOrderSlurryTrans(OutputData.NumSlurryTransParamsUsed)
                    Case COMPDATA.objtypesEnum.objtypeForceSet
                        For i = row + 1 To OutputData.NumForceSumParamsUsed
                            OutputData.DisplayOrderForceSum(i - 1) = OutputData.DisplayOrderForceSum(i)
                        Next
                        OutputData.NumForceSumParamsUsed = OutputData.NumForceSumParamsUsed - 1
                        ReDim Preserve OutputData.DisplayOrderForceSum(OutputData.NumForceSumParamsUsed)

				End Select
			End If
		Loop 
		
		' The selection goes back to the header cell so that no stale data row stays selected
		' after removal.
		GRD_OutputTypeParamsShown.Select(0, 0)
		End If
		' Reset whether or not anything was removed, so no working shown-parameter row stays set.
		WorkingShownParamRow = 0
		
	End Sub
	
	
	Private Sub BTN_SelectSpecialJcts_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectSpecialJcts.Click
		Dim ObjType, Index As Integer
        Dim k, RowCount As Integer

		Dim Frm As SelectSpecialForm
		
		' The wait cursor covers the dialog setup and is put back before ShowDialog, so the user
		' never works in the dialog under it.
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		Frm = New SelectSpecialForm
		With Frm
			' The dialog is limited to junctions, and each of its items is checked only when this
			' form's list holds the same value and has it checked.
			.AllowOnlyObjType = COMPDATA.objtypesEnum.objtypeJct
			For k = 0 To .LST_ShowJcts.AFTList.Count - 1
				ObjType = .LST_ShowJcts.AFTList.Item(k).value
				' AFTListGetIndex finds the item by its value, since the two lists may differ in
				' order and content; a negative index means this form's list lacks it.
				Index = LST_ShowJcts.AFTListGetIndex(ObjType)
				If Index >= 0 AndAlso LST_ShowJcts.GetItemChecked(Index) Then 
					.LST_ShowJcts.SetItemChecked(k, True)
				Else
					.LST_ShowJcts.SetItemChecked(k, False)
				End If
			Next k
			Cursor.Current = System.Windows.Forms.Cursors.Default
			Frm.ShowDialog()
			' A cancelled dialog leaves this form's list as it was; it is only disposed.
			If FormWasCancelled(Frm) Then
				Frm.Dispose()
				Exit Sub
			End If
			
			' The list is hidden while it is refilled and rechecked, and shown again at the end.
			LST_ShowJcts.Visible = False
			' With Selected shown, the list holds only the chosen items: it is filled again so that
			' every item of the selection form has its place, and cut back to the chosen ones after.
			If OPT_DisplayJcts_Selected.Checked Then JUNCTION.LoadJctsIntoList(LST_ShowJcts, 0, False, 0, False, False, True, True)
			For k = 0 To .LST_ShowJcts.AFTList.Count - 1
				ObjType = .LST_ShowJcts.AFTList.Item(k).value
				Index = LST_ShowJcts.AFTListGetIndex(ObjType)
				' Each dialog item's state is written back to this form's item with the same
				' value.
				If .LST_ShowJcts.GetItemChecked(k) Then 
					LST_ShowJcts.SetItemChecked(Index, True)
				Else
					LST_ShowJcts.SetItemChecked(Index, False)
				End If
			Next k
			' Unchecked items are dropped again, so in Selected mode the list ends up holding only
			' the checked items.
			If OPT_DisplayJcts_Selected.Checked Then CommonControls.RemoveListBoxUnselectedItems(LST_ShowJcts)
			' No item stays highlighted after the checks are rewritten.
			LST_ShowJcts.SelectedIndex = -1
			LST_ShowJcts.Visible = True
			Frm.Dispose()
			
		End With
	End Sub
	
	
	''' <summary>
	''' Does for pipes what the junction handler does for junctions: it sends check states out to a
	''' pipe-only dialog, writes the dialog's states back by value, and refills and trims the list
	''' in Selected mode.
	''' </summary>
	Private Sub BTN_SelectSpecialPipes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectSpecialPipes.Click
		Dim ObjType, Index As Integer
        Dim k, RowCount As Integer

		Dim Frm As SelectSpecialForm
		
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		Frm = New SelectSpecialForm
		With Frm
			.AllowOnlyObjType = COMPDATA.objtypesEnum.objtypePipe
			For k = 0 To .LST_ShowPipes.AFTList.Count - 1
				ObjType = .LST_ShowPipes.AFTList.Item(k).value
				Index = LST_ShowPipes.AFTListGetIndex(ObjType)
				' Index >= 0 is tested first, and AndAlso skips GetItemChecked when this form's
				' list lacks the pipe.
				If Index >= 0 AndAlso LST_ShowPipes.GetItemChecked(Index) Then 
					.LST_ShowPipes.SetItemChecked(k, True)
				Else
					.LST_ShowPipes.SetItemChecked(k, False)
				End If
			Next k
			Cursor.Current = System.Windows.Forms.Cursors.Default
			Frm.ShowDialog()
			' Cancelling leaves LST_ShowPipes as it was.
			If FormWasCancelled(Frm) Then
				Frm.Dispose()
				Exit Sub
			End If
			
			LST_ShowPipes.Visible = False
			' With Selected shown, the list holds only the chosen items: it is filled again so that
			' every item of the selection form has its place, and cut back to the chosen ones after.
			If OPT_DisplayPipes_Selected.Checked Then PIPEMod.LoadPipesIntoList(LST_ShowPipes, False, False, False)
			For k = 0 To .LST_ShowPipes.AFTList.Count - 1
				ObjType = .LST_ShowPipes.AFTList.Item(k).value
				Index = LST_ShowPipes.AFTListGetIndex(ObjType)
				If .LST_ShowPipes.GetItemChecked(k) Then 
					LST_ShowPipes.SetItemChecked(Index, True)
				Else
					LST_ShowPipes.SetItemChecked(Index, False)
				End If
			Next k
			If OPT_DisplayPipes_Selected.Checked Then CommonControls.RemoveListBoxUnselectedItems(LST_ShowPipes)
			LST_ShowPipes.SelectedIndex = -1
			LST_ShowPipes.Visible = True
			Frm.Dispose()
			
		End With
	End Sub
	
	
	Private Sub BTN_UsePreferred_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UsePreferred.Click
		' Only when ChangeOutputControl(True) reports success is the output-type tab handler
		' called directly, with LoadFlag set for that call only and cleared afterwards.
		If ChangeOutputControl(True) Then 
			LoadFlag = True
			TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())
			LoadFlag = False
		End If
	End Sub
	
	
	Private Sub CHK_DB_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DB.CheckStateChanged
		' Every change of state sets the flag, including the uncheck made in code when parameters
		' are removed.
		ResetDBFlag = True
	End Sub
	
	
	Private Sub CMB_AlignmentOptions_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_AlignmentOptions.SelectedIndexChanged
		
		' The limit controls are enabled only from the third option on; the first two options and
		' no selection (-1) disable them.
		If CMB_AlignmentOptions.SelectedIndex <= 1 Then 
			CMB_Limit.Enabled = False
			LBL_Limit.Enabled = False
		Else
			CMB_Limit.Enabled = True
			LBL_Limit.Enabled = True
		End If
	End Sub
	
End Class
