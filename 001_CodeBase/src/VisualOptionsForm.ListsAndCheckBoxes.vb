' Loads and edits the visual report options on this form: per-pipe show flags, the color map grid,
' output parameter descriptions, text options and which result parameters are checked.
' LoadPipeSettings writes each pipe's flags into its list text as a prefix, and SetCheckBoxes
' reads that same prefix back from the selected items to set tri-state check boxes. Both must
' agree on the flag order object, number, name, data. Grid edits are validated first, then
' SortGridAndArrays removes the edited condition from the parallel ColorMapValue, ColorMapColor
' and ColorMapOperator arrays, reinserts it and rebuilds every grid row from those arrays.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Runtime.CompilerServices
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Partial Friend Class VisualOptionsForm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Rebuilds the text of every pipe list item as four flag characters followed by the pipe
	''' number and name, then refreshes the pipe check boxes from the selection. ResetToWorkspace
	''' takes part in a bitwise Or with a Boolean, so any nonzero value forces the reset branch for
	''' every pipe.
	''' </summary>
	Private Sub LoadPipeSettings(ByRef ResetToWorkspace As Integer)
		Dim j As Integer
		Dim PipeName As String
		For j = 0 To LST_ShowPipes.AFTList.Count - 1
			Dim i As Integer = LST_ShowPipes.AFTList(j).Value
			PipeName = ToSTR(PipeObj(i).Number) & " " & PipeObj(i).Name

			Dim RxN As Integer
			' A ShowOnVR of -1 gives True, which is -1, and -1 Or anything is nonzero; otherwise
			' the result is just ResetToWorkspace. So the reset runs for unset pipes or whenever a
			' reset is requested.
			If PipeObj(i).ShowOnVR = -1 Or ResetToWorkspace Then
				'Reset
				If PipeObj(i).ShowOnVR = -1 Then
					RxN = 0
					Call PutBit(1, 4, RxN)
				Else
					' On a reset of a pipe that has a stored setting, flag 4 is read from the
					' item's current text and only that flag is carried over. Every other flag is
					' rebuilt from the workspace settings below.
					RxN = GetShowValue((LST_ShowPipes.AFTList(j).Name))
					If GetBit(4, RxN) = 1 Then
						RxN = 0
						Call PutBit(1, 4, RxN)
					Else
						RxN = 0
					End If
				End If
				' The remaining flags copy the pipe's workspace display settings: ShowOnWorkspace
				' 5 turns on flag 5, and ShowNameNum 1, 2 or 3 turns on flag 1, flag 2 or both.
				If PipeObj(i).ShowOnWorkspace = 5 Then Call PutBit(1, 5, RxN)
				If PipeObj(i).ShowNameNum = 1 Then
					Call PutBit(1, 1, RxN)
				ElseIf PipeObj(i).ShowNameNum = 2 Then
					Call PutBit(1, 2, RxN)
				ElseIf PipeObj(i).ShowNameNum = 3 Then
					Call PutBit(1, 1, RxN)
					Call PutBit(1, 2, RxN)
				End If
			Else
				' Without a reset, the stored flag word is used unchanged.
				RxN = PipeObj(i).ShowOnVR
			End If
			' Each flag becomes "X" or "." followed by a space, in the order flag 5, 1, 2, 4. For
			' example, flags 5 and 4 give "X . . X ", so pipe 12 named Main becomes "X . . X 12
			' Main".
			Dim NewText As String = ""
			If GetBit(5, RxN) = 1 Then
				NewText = "X"
			Else
				NewText = "."
			End If
			NewText = NewText & " "
			If GetBit(1, RxN) = 1 Then
				NewText = NewText & "X"
			Else
				NewText = NewText & "."
			End If
			NewText = NewText & " "
			If GetBit(2, RxN) = 1 Then
				NewText = NewText & "X"
			Else
				NewText = NewText & "."
			End If
			NewText = NewText & " "
			If GetBit(4, RxN) = 1 Then
				NewText = NewText & "X"
			Else
				NewText = NewText & "."
			End If
			' The eight-character prefix is exactly what SetCheckBoxes strips two characters at a
			' time, so its layout must not change in one place only.
			LST_ShowPipes.AFTList(j).Name = NewText & " " & PipeName
			' ResetItem makes the bound list redraw the renamed entry.
			LST_ShowPipes.AFTList.ResetItem(j)
		Next
		' Index 0 selects the pipe check boxes in SetCheckBoxes.
		SetCheckBoxes(LST_ShowPipes, 0)
	End Sub

	''' <summary>
	''' Picks the in-cell editor for a color map cell. Row 0 is the header. Column 1 offers an
	''' operator list, column 3 shows the C1FlexGrid ellipsis button, and other columns use plain
	''' text.
	''' </summary>
	Private Sub GRD_ColorMap_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ColorMap.BeforeEdit
        If e.Row = 0 Then
            GRD_ColorMap.ComboList = ""
        Else
            ' ActiveMap records the row being edited, for code outside this handler.
            ActiveMap = e.Row
            If e.Col = 1 Then
                ' Only the last row may use "<=" or "<"; every earlier row is limited to ">", ">="
                ' and "=".
                If e.Row < GRD_ColorMap.Rows - 1 Then
                    GRD_ColorMap.ComboList = ">|>=|="
                    GRD_ColorMap.ComboItem(0)
                Else
                    GRD_ColorMap.ComboList = ">|>=|=|<=|<"
                    GRD_ColorMap.ComboItem(0)
                End If
            ElseIf e.Col = 3 Then
                GRD_ColorMap.ComboList = "..."
            Else
                GRD_ColorMap.ComboList = ""
            End If
        End If
    End Sub

	''' <summary>
	''' Validates an operator (column 1) or value (column 2) edit. Setting e.Cancel rejects the
	''' edit. An accepted change is moved into place by SortGridAndArrays.
	''' </summary>
	Private Sub GRD_ColorMap_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_ColorMap.ValidateEdit
        Dim Value As Single
        Dim AddedOperator As Integer
        Select Case e.Col
            Case 1 'Operator has changed
                ' An unchanged operator needs no re-sort.
                If GRD_ColorMap.Editor.Text = GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, 1) Then Exit Sub
                AddedOperator = DetermineOperatorInteger(GRD_ColorMap.Editor.Text)
                ' The duplicate check pairs the new operator with the row's current value from
                ' column 2.
                Value = CSng(GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, 2))
                If ValueIsDuplicate(Value, AddedOperator) Then
                    e.Cancel = True
                    Exit Sub
                Else
                    ' The operator is stored at the grid row number, so array index and grid row
                    ' are kept equal.
                    ColorMapOperator(e.Row) = AddedOperator
                End If
                SortGridAndArrays(e.Row, AddedOperator, Value)
            Case 2 ' Value has changed
                If GRD_ColorMap.Editor.Text = GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, 2) Then Exit Sub
                ' Non-numeric text makes CSng throw. The message is shown, the editor text is
                ' restored from the cell, and the edit is cancelled.
                Try
                    Value = CSng(GRD_ColorMap.Editor.Text)
                Catch ex As Exception
                    MsgBox("You must input a valid number.")
                    GRD_ColorMap.Editor.Text = GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, e.Col)
                    e.Cancel = True
                    Exit Sub
                End Try
                ' For a value edit, the duplicate check pairs the new value with the row's
                ' existing operator from column 1.
                AddedOperator = DetermineOperatorInteger(GRD_ColorMap.Cell(CellPropertySettings.flexcpText, e.Row, 1))
                If ValueIsDuplicate(Value, AddedOperator) Then
                    e.Cancel = True
                    Exit Sub
                End If
                ' The new value reaches the arrays only through this call; it is not written to
                ' ColorMapValue first.
                SortGridAndArrays(e.Row, AddedOperator, Value)
            Case Else 'Ignore
        End Select
    End Sub

	''' <summary>
	''' Maps operator text to the stored code: "&lt;" 0, "&lt;=" 1, "=" 2, "&gt;=" 3, "&gt;" 4. Any
	''' other text, including empty, also yields 0, the same as "&lt;".
	''' </summary>
	Private Function DetermineOperatorInteger(ByVal OperatorString As String) As Integer
        Dim tempDetermineString As Integer = 0
        Select Case OperatorString
            Case "<"
                tempDetermineString = 0
            Case "<="
                tempDetermineString = 1
            Case "="
                tempDetermineString = 2
            Case ">="
                tempDetermineString = 3
            Case ">"
                tempDetermineString = 4
        End Select
        DetermineOperatorInteger = tempDetermineString
    End Function

	''' <summary>
	''' Re-sorts after an edit. It removes the edited row's entry from the three parallel arrays,
	''' lets AddConditionToArrays insert the edited value and operator again, and then redraws grid
	''' rows 1 to NumMaps from the arrays.
	''' </summary>
	Private Sub SortGridAndArrays(ByVal EditedRowNumber As Integer, ByVal EditedOperator As Integer, ByVal EditedValue As Single)
        Dim OldEditedValue(ColorMapValue.Length - 1) As Single
        Dim OldColor(ColorMapColor.Length - 1) As Integer
        Dim OldOperator(ColorMapOperator.Length - 1) As Integer
        Dim NewEditedValue As Single
        Dim NewEditedColor As Integer
        Dim NewEditedOperator As Integer
        Dim i As Integer
        NewEditedValue = ColorMapValue(EditedRowNumber)
        NewEditedColor = ColorMapColor(EditedRowNumber)
        NewEditedOperator = ColorMapOperator(EditedRowNumber)

        ' Snapshots of all three arrays are taken before any shifting; only the color snapshot is
        ' used later.
        ColorMapValue.CopyTo(OldEditedValue, 0)
        ColorMapColor.CopyTo(OldColor, 0)
        ColorMapOperator.CopyTo(OldOperator, 0)

        ' All data rows are removed bottom-up, so the indices still to be removed stay valid; row
        ' 0, the header, stays.
        For i = GRD_ColorMap.Rows - 1 To 1 Step -1
            GRD_ColorMap.RemoveItem(i)
        Next
        ' Shifts later entries down over the edited index. For example, with NumMaps 4 and arrays
        ' of length 5 (index 0 unused by the grid), editing row 2 moves indices 3 and 4 to 2 and
        ' 3, and the ReDim below cuts the length to 4.
        For i = EditedRowNumber + 1 To ColorMapValue.Length - 1
            ColorMapValue(i - 1) = ColorMapValue(i)
            ColorMapColor(i - 1) = ColorMapColor(i)
            ColorMapOperator(i - 1) = ColorMapOperator(i)
        Next
        ReDim Preserve ColorMapValue(ColorMapValue.Length - 2)
        ReDim Preserve ColorMapColor(ColorMapColor.Length - 2)
        ReDim Preserve ColorMapOperator(ColorMapOperator.Length - 2)
        ' NumMaps drops by one to match the shortened arrays until AddConditionToArrays adds the
        ' condition back.
        NumMaps = NumMaps - 1
        Dim DuplicateColor As Integer = AddConditionToArrays(EditedValue, EditedOperator, True)
        ' Colors are restored by position from the snapshot, so each grid row keeps the color it
        ' had at that row number, not the color of the condition that moved.
        OldColor.CopyTo(ColorMapColor, 0)
        ' ActiveColor is set to the row's color right before each AddColorMapToGrid call, which
        ' takes only row indices.
        For i = 1 To NumMaps
            ActiveColor = ColorMapColor(i)
            AddColorMapToGrid(i, i)
        Next
    End Sub

	''' <summary>
	''' Shows the description of the selected junction result parameter. It does nothing while
	''' LoadFlag is set, for example during form loading.
	''' </summary>
	Private Sub LST_JctResults_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LST_JctResults.SelectedIndexChanged
        Dim OutParam As COutputParam = New COutputParam
        Dim OutputIndex As Integer
        Dim i As Integer
        If LoadFlag Then Exit Sub
        With LST_JctResults
            LVW_OutParamDescription.Items.Clear()
            If OPT_InputOutput_Input.Checked Then
                ' In input mode, and in output mode with all parameters shown, the item value is
                ' the parameter index itself.
                OutputIndex = LST_JctResults.AFTListSelectedValue
            ElseIf OPT_InputOutput_Output.Checked Then
                If OPT_FilterParams_AllAvailable.Checked Then
                    OutputIndex = LST_JctResults.AFTListSelectedValue
                Else
                    ' With an output filter active, the item value is a position in
                    ' DisplayOrderJct, and that entry's ParamID gives the parameter index.
                    i = LST_JctResults.AFTListSelectedValue
                    OutputIndex = COMPDATA.OutputData.DisplayOrderJct(i).ParamID
                End If
            ElseIf OPT_InputOutput_TransientOutput.Checked Then
            End If
            ' Index 0 or below means no parameter, and the description list stays empty after the
            ' Clear above.
            If OutputIndex > 0 Then
                OutParam = COMPDATA.JctOutputParams(OutputIndex)
                UpdateParamDescription(OutParam)
            End If
        End With
        ' Any change of selection unchecks CHK_DB.
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

	''' <summary>
	''' Same flow as the junction handler, using DisplayOrderPipe and PipeOutputParams.
	''' </summary>
	Private Sub LST_PipeResults_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LST_PipeResults.SelectedIndexChanged
        Dim OutParam As COutputParam = New COutputParam
        Dim OutputIndex As Integer
        Dim i As Integer
        If LoadFlag Then Exit Sub
        With LST_PipeResults
            LVW_OutParamDescription.Items.Clear()
            If OPT_InputOutput_Input.Checked Then
                OutputIndex = LST_PipeResults.AFTListSelectedValue
            ElseIf OPT_InputOutput_Output.Checked Then
                If OPT_FilterParams_AllAvailable.Checked Then
                    OutputIndex = LST_PipeResults.AFTListSelectedValue
                Else
                    i = LST_PipeResults.AFTListSelectedValue
                    OutputIndex = COMPDATA.OutputData.DisplayOrderPipe(i).ParamID
                End If
            ElseIf OPT_InputOutput_TransientOutput.Checked Then
            End If
            If OutputIndex > 0 Then
                OutParam = COMPDATA.PipeOutputParams(OutputIndex)
                UpdateParamDescription(OutParam)
            End If
        End With
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

	''' <summary>
	''' Fills the description list with three rows, each a label plus a blue value: table header,
	''' visual report abbreviation and description.
	''' </summary>
	Private Sub UpdateParamDescription(ByRef LocalOutParam As COutputParam)
        LVW_OutParamDescription.Items.Clear()
        With LocalOutParam
            Dim ItemToAdd As New System.Windows.Forms.ListViewItem
            Dim SubItemToAdd As New System.Windows.Forms.ListViewItem.ListViewSubItem
            With ItemToAdd
                ' With UseItemStyleForSubItems off, the ListView applies the subitem's own
                ' ForeColor, so the value shows in blue while the label keeps the item style.
                .UseItemStyleForSubItems = False
                .Text = "Output Window Table Header: "
                SubItemToAdd.Text = Clean_String(LocalOutParam.HeaderNoUnits)
                SubItemToAdd.ForeColor = Color.Blue
                .SubItems.Add(SubItemToAdd)
                LVW_OutParamDescription.Items.Add(ItemToAdd)
            End With
            Dim ItemToAdd1 As New System.Windows.Forms.ListViewItem
            Dim SubItemToAdd1 As New System.Windows.Forms.ListViewItem.ListViewSubItem
            With ItemToAdd1
                .UseItemStyleForSubItems = False
                .Text = "Visual Report Abbreviation: "
                ' One trailing "=" is dropped from the abbreviation, so "P=" is shown as "P".
                If Strings.Right(LocalOutParam.VRText, 1) = "=" Then
                    SubItemToAdd1.Text = Strings.Left(LocalOutParam.VRText, Len(LocalOutParam.VRText) - 1)
                Else
                    SubItemToAdd1.Text = LocalOutParam.VRText
                End If
                SubItemToAdd1.ForeColor = Color.Blue
                .SubItems.Add(SubItemToAdd1)
                LVW_OutParamDescription.Items.Add(ItemToAdd1)
            End With
            ' Column 0 is fitted to the labels, and column 1 takes the remaining width less 10
            ' pixels.
            LVW_OutParamDescription.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.ColumnContent)
            LVW_OutParamDescription.Columns.Item(1).Width = LVW_OutParamDescription.Width - LVW_OutParamDescription.Columns.Item(0).Width - 10
            Dim ItemToAdd2 As New System.Windows.Forms.ListViewItem
            Dim SubItemToAdd2 As New System.Windows.Forms.ListViewItem.ListViewSubItem
            With ItemToAdd2
                .UseItemStyleForSubItems = False
                .Text = "Description: "
                ' The full description is also set as the tooltip, which helps when the text is
                ' wider than the column.
                .ToolTipText = LocalOutParam.Description
                SubItemToAdd2.Text = LocalOutParam.Description
                SubItemToAdd2.ForeColor = Color.Blue
                .SubItems.Add(SubItemToAdd2)
                LVW_OutParamDescription.Items.Add(ItemToAdd2)
            End With
        End With
        ' Sizing is repeated after the last row is added, so the description row is included in
        ' the fit.
        LVW_OutParamDescription.AutoResizeColumn(0, ColumnHeaderAutoResizeStyle.ColumnContent)
        LVW_OutParamDescription.Columns.Item(1).Width = LVW_OutParamDescription.Width - LVW_OutParamDescription.Columns.Item(0).Width - 10
    End Sub

	Private Sub LST_ShowJcts_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LST_ShowJcts.SelectedIndexChanged
        If RefreshCheckBox Then SetCheckBoxes(LST_ShowJcts, 1)
    End Sub

	Private Sub LST_ShowPipes_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LST_ShowPipes.SelectedIndexChanged
        If RefreshCheckBox Then SetCheckBoxes(LST_ShowPipes, 0)
    End Sub

	Private Sub LST_TextOptions_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles LST_TextOptions.SelectedIndexChanged
        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
    End Sub

	''' <summary>
	''' Sets the four pipe check boxes (Index 0) or junction check boxes (Index 1) from the flag
	''' prefix of the selected items. The result is Checked when all selected items have "X",
	''' Unchecked when none do or nothing is selected, and Indeterminate when they differ.
	''' </summary>
	Private Sub SetCheckBoxes(ByRef ShowList As AFTListBox, ByRef Index As Integer)
        Dim RxN As Integer
        Dim Rxx As String

        Select Case Index
            Case 0
                ' CheckedByUser stays False while the boxes are set here and becomes True again at
                ' the end.
                CheckedByUser = False
                CHK_Object_Pipe.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_Number_Pipe.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_Name_Pipe.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_Data_Pipe.CheckState = System.Windows.Forms.CheckState.Unchecked

                ' RxN is -1 only for the first selected item and 0 afterwards. It marks the one
                ' item allowed to turn a box from Unchecked to Checked.
                RxN = -1
                Dim li As AFTListItem
                For Each li In ShowList.SelectedItems
                    Rxx = li.Name

                    If Strings.Left(Rxx, 1) = "X" Then
                        ' Comparison binds tighter than And, so this is RxN And (box is
                        ' Unchecked). It is true only for the first item. For later items, an "X"
                        ' on a still-unchecked box means an earlier item had ".", so the box
                        ' becomes Indeterminate.
                        If RxN And CHK_Object_Pipe.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Object_Pipe.CheckState = System.Windows.Forms.CheckState.Checked
                        ElseIf CHK_Object_Pipe.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Object_Pipe.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                        ' Two characters, the flag and its space, are removed so the next flag is
                        ' at the front.
                        Rxx = Strings.Right(Rxx, Len(Rxx) - 2)
                    Else
                        ' A "." on a box already Checked by an earlier item makes it
                        ' Indeterminate. An Indeterminate box never changes again in this loop.
                        If CHK_Object_Pipe.CheckState = System.Windows.Forms.CheckState.Checked Then
                            CHK_Object_Pipe.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                        Rxx = Strings.Right(Rxx, Len(Rxx) - 2)
                    End If

                    If Strings.Left(Rxx, 1) = "X" Then
                        If RxN And CHK_Number_Pipe.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Number_Pipe.CheckState = System.Windows.Forms.CheckState.Checked
                        ElseIf CHK_Number_Pipe.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Number_Pipe.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                        Rxx = Strings.Right(Rxx, Len(Rxx) - 2)
                    Else
                        If CHK_Number_Pipe.CheckState = System.Windows.Forms.CheckState.Checked Then
                            CHK_Number_Pipe.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                        Rxx = Strings.Right(Rxx, Len(Rxx) - 2)
                    End If

                    If Strings.Left(Rxx, 1) = "X" Then
                        If RxN And CHK_Name_Pipe.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Name_Pipe.CheckState = System.Windows.Forms.CheckState.Checked
                        ElseIf CHK_Name_Pipe.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Name_Pipe.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                        Rxx = Strings.Right(Rxx, Len(Rxx) - 2)
                    Else
                        If CHK_Name_Pipe.CheckState = System.Windows.Forms.CheckState.Checked Then
                            CHK_Name_Pipe.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                        Rxx = Strings.Right(Rxx, Len(Rxx) - 2)
                    End If

                    If Strings.Left(Rxx, 1) = "X" Then
                        If RxN And CHK_Data_Pipe.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Data_Pipe.CheckState = System.Windows.Forms.CheckState.Checked
                        ElseIf CHK_Data_Pipe.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Data_Pipe.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                    Else
                        If CHK_Data_Pipe.CheckState = System.Windows.Forms.CheckState.Checked Then
                            CHK_Data_Pipe.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                    End If
                    ' From here on, later items can only leave a box as it is or make it
                    ' Indeterminate.
                    RxN = 0
                Next
                CheckedByUser = True
            ' Same tri-state rules as the pipe case, applied to the junction boxes. For example,
            ' selected items "X . X ." and "X X . ." give Object Checked, Number and Name
            ' Indeterminate, and Data Unchecked.
            Case 1
                CheckedByUser = False
                CHK_Object_Junction.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_Number_Junction.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_Name_Junction.CheckState = System.Windows.Forms.CheckState.Unchecked
                CHK_Data_Junction.CheckState = System.Windows.Forms.CheckState.Unchecked

                RxN = -1
                Dim li2 As AFTListItem
                For Each li2 In ShowList.SelectedItems
                    Rxx = li2.Name

                    If Strings.Left(Rxx, 1) = "X" Then
                        If RxN And CHK_Object_Junction.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Object_Junction.CheckState = System.Windows.Forms.CheckState.Checked
                        ElseIf CHK_Object_Junction.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Object_Junction.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                        Rxx = Strings.Right(Rxx, Len(Rxx) - 2)
                    Else
                        If CHK_Object_Junction.CheckState = System.Windows.Forms.CheckState.Checked Then
                            CHK_Object_Junction.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                        Rxx = Strings.Right(Rxx, Len(Rxx) - 2)
                    End If

                    If Strings.Left(Rxx, 1) = "X" Then
                        If RxN And CHK_Number_Junction.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Number_Junction.CheckState = System.Windows.Forms.CheckState.Checked
                        ElseIf CHK_Number_Junction.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Number_Junction.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                        Rxx = Strings.Right(Rxx, Len(Rxx) - 2)
                    Else
                        If CHK_Number_Junction.CheckState = System.Windows.Forms.CheckState.Checked Then
                            CHK_Number_Junction.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                        Rxx = Strings.Right(Rxx, Len(Rxx) - 2)
                    End If

                    If Strings.Left(Rxx, 1) = "X" Then
                        If RxN And CHK_Name_Junction.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Name_Junction.CheckState = System.Windows.Forms.CheckState.Checked
                        ElseIf CHK_Name_Junction.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Name_Junction.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                        Rxx = Strings.Right(Rxx, Len(Rxx) - 2)
                    Else
                        If CHK_Name_Junction.CheckState = System.Windows.Forms.CheckState.Checked Then
                            CHK_Name_Junction.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                        Rxx = Strings.Right(Rxx, Len(Rxx) - 2)
                    End If

                    If Strings.Left(Rxx, 1) = "X" Then
                        If RxN And CHK_Data_Junction.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Data_Junction.CheckState = System.Windows.Forms.CheckState.Checked
                        ElseIf CHK_Data_Junction.CheckState = System.Windows.Forms.CheckState.Unchecked Then
                            CHK_Data_Junction.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                    Else
                        If CHK_Data_Junction.CheckState = System.Windows.Forms.CheckState.Checked Then
                            CHK_Data_Junction.CheckState = System.Windows.Forms.CheckState.Indeterminate
                        End If
                    End If
                    RxN = 0
                Next
                CheckedByUser = True
        End Select

    End Sub

	''' <summary>
	''' Copies the stored VisualOutput settings into the text option list, the digits combo, the
	''' auto-refresh box and the font labels.
	''' </summary>
	Private Sub LoadVisualControlOptions()
        ' Items are found by their RENVEVIA key rather than their position; key 2 is not set here.
        LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(0), VisualOutput.ShowTitle)
        LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(1), VisualOutput.ShowFilename)
        LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(4), VisualOutput.ShowScenarioName)
        LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(3), VisualOutput.ShowUnits)
        ' These items are set only when their condition holds; otherwise their checked state is
        ' left as it is.
        If WorkspacePref.ShowGrid Then LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(5), VisualOutput.ShowGrid)
        If FORMWorkspace.BackgroundPictureExists Then LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(6), VisualOutput.ShowBackgroundPicture)
        LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(7), VisualOutput.UseClosedSymbols)
        LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(8), VisualOutput.UseClosedStyle)
        If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(9), VisualOutput.ShowTime)
        If IsAutomatedSizingUsedAny() Then LST_TextOptions.SetItemChecked(LST_TextOptions.AFTListGetIndex(10), VisualOutput.VRShowLinkedPipes)

        ' The digits combo is matched by the text form of VisualOutput.Digits, not by index.
        CMB_Digits.SelectedIndex = Find_ComboBox_ListIndex(CMB_Digits, ToSTR(VisualOutput.Digits), False, False)
        If VisualOutput.AutoRefresh = True Then
            CHK_AutoRefresh.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CHK_AutoRefresh.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' FontArray slots 1 to 3 hold the data, title and legend fonts, and each label shows the
        ' matching font's text.
        FontArray(1) = VisualOutput.Font
        FontArray(2) = VisualOutput.TitleFont
        FontArray(3) = VisualOutput.LegendFont
        LBL_Font_Data.Text = GetFontString(FontArray(1))
        LBL_Font_Title.Text = GetFontString(FontArray(2))
        LBL_Font_Legend.Text = GetFontString(FontArray(3))
    End Sub

	''' <summary>
	''' Checks each pipe and junction result parameter that IsParameterShownInVR reports as shown
	''' for the current InOutType and the selected filter option.
	''' </summary>
	Private Sub LoadInOutTypeParameters()

        ' The filter is the selected option in FRM_FilterParams, with -1 passed to GetOption.
        Dim SelectedFilter As Integer = GetOption(FRM_FilterParams, -1)

        Dim j As Integer
        For j = 0 To LST_PipeResults.AFTList.Count - 1
            ' The first argument is 2 for pipes here and 1 for junctions below. Any result above 0
            ' counts as shown.
            If IsParameterShownInVR(2, InOutType, SelectedFilter, LST_PipeResults.AFTList(j).Value) > 0 Then
                LST_PipeResults.SetItemChecked(j, True)
            Else
                LST_PipeResults.SetItemChecked(j, False)
            End If
        Next
        ' Clearing the selection leaves no parameter selected after the reload.
        LST_PipeResults.SelectedIndex = -1


        For j = 0 To LST_JctResults.AFTList.Count - 1
            If IsParameterShownInVR(1, InOutType, SelectedFilter, LST_JctResults.AFTList(j).Value) > 0 Then
                LST_JctResults.SetItemChecked(j, True)
            Else
                LST_JctResults.SetItemChecked(j, False)
            End If
        Next
        LST_JctResults.SelectedIndex = -1

    End Sub
End Class
