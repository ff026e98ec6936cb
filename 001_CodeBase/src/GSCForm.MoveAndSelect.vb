Option Strict Off
Option Explicit On

Partial Friend Class GSCForm
    Inherits System.Windows.Forms.Form

	'================================================================================================
	'Data Dimensions:

	'Combobox string values

	'================================================================================================
	'Global Data (Private to this Form/Class):

	'================================================================================================
	'================================================================================================
	Private Sub OPT_DisplayGoals_Selected_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_DisplayGoals_Selected.CheckedChanged
		'Was called to test if there are boundary variables selected for some purpose
		'Question:  What other purposes besides display boundary only goal variables are there for this function, and this button?
		If LoadFlag = True Then Exit Sub
		' Only column 1 checkboxes decide which goal rows are hidden.
		CommonControls.HideGridUncheckedRows(GRD_Goals, 1, True)
	End Sub
	'================================================================================================
	Private Sub BTN_SelectGridGoal_All_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectGridGoal_All.Click
		If EXE_Mode Then On Error Resume Next
		Dim j As Integer = 1
		' A single Cell call over rows 1 to Rows - 1 of column 1 checks the whole column and
		' leaves the header row alone.
		GRD_Goals.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, 1, j, GRD_Goals.Rows - 1, j) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
	End Sub
	'================================================================================================
	Private Sub BTN_SelectGridGoal_Invert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectGridGoal_Invert.Click
		If EXE_Mode Then On Error Resume Next
		Dim j As Integer = 1
		Dim Row As Integer
		With GRD_Goals
			For Row = 1 To .Rows - 1
				' Only a checked cell becomes unchecked. Any other state falls to the Else branch
				' and becomes checked.
				If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, j, Row, j) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
					.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, j, Row, j) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
				Else
					.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, j, Row, j) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
				End If
			Next Row
		End With
	End Sub
	'================================================================================================
	Private Sub BTN_SelectGridGoal_None_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectGridGoal_None.Click
		If EXE_Mode Then On Error Resume Next
		Dim j As Integer = 1
		GRD_Goals.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, 1, j, GRD_Goals.Rows - 1, j) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
	End Sub
	'================================================================================================
	Private Sub BTN_SelectGridVariable_All_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectGridVariable_All.Click
		If EXE_Mode Then On Error Resume Next
		Dim j As Integer = 1
		GRD_Variables.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, 1, j, GRD_Variables.Rows - 1, j) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
	End Sub
	'================================================================================================
	Private Sub BTN_SelectGridVariable_Invert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectGridVariable_Invert.Click
		If EXE_Mode Then On Error Resume Next
		Dim j As Integer = 1
		Dim Row As Integer
		With GRD_Variables
			For Row = 1 To .Rows - 1
				If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, j, Row, j) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
					.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, j, Row, j) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
				Else
					.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, Row, j, Row, j) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
				End If
			Next Row
		End With
	End Sub
	'================================================================================================
	Private Sub BTN_SelectGridVariable_None_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SelectGridVariable_None.Click
		If EXE_Mode Then On Error Resume Next
		Dim j As Integer = 1
		GRD_Variables.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, 1, j, GRD_Variables.Rows - 1, j) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
	End Sub
	'================================================================================================
	Private Sub BTN_UserDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UserDefault.Click
        Dim TmpGSCData As Optimization.OptimizationInfo     'Used to hold values while doing stuff
        TmpGSCData.Initialize()

		' Errors are only swallowed in EXE_Mode. Otherwise they are raised.
		If EXE_Mode Then On Error Resume Next
        LBL_Description.Text = ""
        LBL_Description.Visible = False
		
		Dim INIFile As Integer
		CheckINIFile(INIFile)
		' CheckINIFile sets -1 when no INI file can be used. In that case nothing is loaded and
		' the description label stays hidden.
		If INIFile = -1 Then
            Exit Sub
        End If

		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        'Backup the current data and then copy in the user default data
        TmpGSCData.CopyMeFrom(GSCData)
        Read_INI_GSCPreferences(GSCData)
        LoadGSCOptParameters()

        LBL_Description.Text = ""
        LBL_Description.Visible = True

		'Restore the backed up data
        Optimization.GSCData.CopyMeFrom(TmpGSCData)
		
		Cursor.Current = System.Windows.Forms.Cursors.Default
        If BTN_OK.Visible Then If BTN_OK.Enabled Then BTN_OK.Focus()
	End Sub
	'================================================================================================
	Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
        ' Clicking the picture does exactly what the Same As Parent button does, with that button
        ' passed as the sender.
        Call BTN_SameAsParent_Click(BTN_SameAsParent, New System.EventArgs())
	End Sub
	'================================================================================================
	Private Sub BTN_MoveGoal_Up_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_MoveGoal_Up.Click
		'Moves the currently selected row up one
        Dim MsgBoxString As String
		Dim Row As Long

		With GRD_Goals
			Row = .Row
			' Row 0 is the header, so 0 means no data row is selected. Row 1 cannot move up and
			' beeps instead.
			If .Row > 0 Then
				If .Row > 1 Then
					' RowPosition moves the whole row. Column 0 of the two swapped positions is
					' then rewritten so the numbers stay 1..n in display order. For example,
					' moving row 3 up writes "3" and "2" into rows 3 and 2.
					.RowPosition(Row) = Row - 1
					' Row is a Long, so it is converted with CInt wherever TextMatrix needs an
					' Integer index.
					.TextMatrix(CInt(Row), 0) = CStr(Row)
					.TextMatrix(CInt(Row - 1), 0) = CStr(Row - 1)
					' The selection follows the moved row, spanning columns 1 to 13 so the whole
					' goal row stays highlighted.
					.Row = Row - 1
					.RowSel = Row - 1
					.Col = 1
					.ColSel = 13
					.Focus()
				Else
					Beep()
				End If
			Else
                MsgBoxString = "No row is selected for moving."
                MsgBox(MsgBoxString, MsgBoxStyle.Information, AFTAppName)
			End If

		End With

        ' This runs after every click, even when no row was selected, so the arrows always match
        ' the current row. Up is disabled on the first data row and Down on the last.
        If GRD_Goals.Row = 1 Then
            BTN_MoveGoal_Up.Enabled = False
        Else
            BTN_MoveGoal_Up.Enabled = True
        End If
        If GRD_Goals.Row = GRD_Goals.Rows - 1 Then
            BTN_MoveGoal_Down.Enabled = False
        Else
            BTN_MoveGoal_Down.Enabled = True
        End If
	End Sub
	'================================================================================================
	Private Sub BTN_MoveGoal_Down_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_MoveGoal_Down.Click
		'Moves the currently selected row down one
        Dim MsgBoxString As String
		Dim Row As Long


		With GRD_Goals
			Row = .Row
			If .Row > 0 Then
				' The last data row is Rows - 1. It cannot move down and beeps instead.
				If .Row < .Rows - 1 Then
					.RowPosition(Row) = Row + 1
					.TextMatrix(CInt(Row), 0) = CStr(Row)
					.TextMatrix(CInt(Row + 1), 0) = CStr(Row + 1)
					.Row = Row + 1
					.RowSel = Row + 1
					.Col = 1
					.ColSel = 13
					.Focus()
				Else
					Beep()
				End If
			Else
                MsgBoxString = "No row is selected for moving."
                MsgBox(MsgBoxString, MsgBoxStyle.Information, AFTAppName)
			End If
		End With

        If GRD_Goals.Row = 1 Then
            BTN_MoveGoal_Up.Enabled = False
        Else
            BTN_MoveGoal_Up.Enabled = True
        End If
        If GRD_Goals.Row = GRD_Goals.Rows - 1 Then
            BTN_MoveGoal_Down.Enabled = False
        Else
            BTN_MoveGoal_Down.Enabled = True
        End If
	End Sub
	'================================================================================================
	Private Sub BTN_MoveVariable_Up_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_MoveVariable_Up.Click
		'Moves the currently selected row up one
        Dim MsgBoxString As String
		Dim Row As Long

		With GRD_Variables
			Row = .Row
			If .Row > 0 Then
				If .Row > 1 Then
					.RowPosition(Row) = Row - 1
					.TextMatrix(CInt(Row), 0) = CStr(Row)
					.TextMatrix(CInt(Row - 1), 0) = CStr(Row - 1)
					.Row = Row - 1
					.RowSel = Row - 1
                    .Col = 1
                    ' The variables grid only runs to column 8, so the highlight stops there
                    ' rather than at 13 as in the goals grid.
                    .ColSel = 8
					.Focus()
				Else
					Beep()
				End If
			Else
                MsgBoxString = "No row is selected for moving."
                MsgBox(MsgBoxString, MsgBoxStyle.Information, AFTAppName)
			End If


		End With

        If GRD_Variables.Row = 1 Then
            BTN_MoveVariable_Up.Enabled = False
        Else
            BTN_MoveVariable_Up.Enabled = True
        End If
        If GRD_Variables.Row = GRD_Variables.Rows - 1 Then
            BTN_MoveVariable_Down.Enabled = False
        Else
            BTN_MoveVariable_Down.Enabled = True
        End If
	End Sub
	'================================================================================================
	Private Sub BTN_MoveVariable_Down_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_MoveVariable_Down.Click
		'Moves the currently selected row down one
        Dim MsgBoxString As String
		Dim Row As Long

		With GRD_Variables
			Row = .Row
			If .Row > 0 Then
				If .Row < .Rows - 1 Then
					.RowPosition(Row) = Row + 1
					.TextMatrix(CInt(Row), 0) = CStr(Row)
					.TextMatrix(CInt(Row + 1), 0) = CStr(Row + 1)
					.Row = Row + 1
					.RowSel = Row + 1
                    .Col = 1
                    .ColSel = 8
					.Focus()
				Else
					Beep()
				End If
			Else
                MsgBoxString = "No row is selected for moving."
                MsgBox(MsgBoxString, MsgBoxStyle.Information, AFTAppName)
			End If


		End With

        If GRD_Variables.Row = 1 Then
            BTN_MoveVariable_Up.Enabled = False
        Else
            BTN_MoveVariable_Up.Enabled = True
        End If
        If GRD_Variables.Row = GRD_Variables.Rows - 1 Then
            BTN_MoveVariable_Down.Enabled = False
        Else
            BTN_MoveVariable_Down.Enabled = True
        End If
	End Sub
	'================================================================================================
    Private Sub CHK_UseWeightFactorsOnGoals_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_UseWeightFactorsOnGoals.CheckedChanged
        Select Case CHK_UseWeightFactorsOnGoals.Checked
            Case False
                ' Column 13 of the goals grid holds the weights. It is hidden rather than cleared,
                ' so weights typed earlier are still there when the box is ticked again.
                GRD_Goals.ColHidden(13) = True
                LBL_GoalWeighting.Visible = False
            Case True
                GRD_Goals.ColHidden(13) = False
                LBL_GoalWeighting.Visible = True
        End Select
        ' The description is refreshed with the number stored in the group box Tag.
        UpdateDescription(CInteger(FRM_GoalWeighting.Tag, False))
    End Sub

	'================================================================================================
    Private Sub CMB_GoalSeekingMethod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_GoalSeekingMethod.SelectedIndexChanged
		'=================================================================================================================================================================
		Select Case CMB_GoalSeekingMethod.AFTListSelectedValue
			Case 0
				' Method 0 disables the text box and both beta options. Any value other than 0 or
				' 1 leaves these controls as they were.
				EnableTextBox(TXT_BetaInitial, False, True, True)
				LBL_BetaInitial.Enabled = False
				OPT_BetaAuto.Enabled = False
				OPT_BetaUser.Enabled = False
			Case 1
				LBL_BetaInitial.Enabled = True
				OPT_BetaAuto.Enabled = True
				OPT_BetaUser.Enabled = True
				' Choosing method 1 always resets the choice to automatic. If OPT_BetaAuto was not
				' already checked, its CheckedChanged handler then disables the text box.
				OPT_BetaAuto.Checked = True
		End Select
	End Sub
	'================================================================================================
	Private Sub OPT_BetaAuto_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_BetaAuto.CheckedChanged
		'=================================================================================================================================================================
		If OPT_BetaAuto.Checked Then
			' When automatic is selected, the initial value cannot be edited.
			EnableTextBox(TXT_BetaInitial, False, True, True)
		End If
	End Sub
	'================================================================================================
	Private Sub OPT_BetaUser_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_BetaUser.CheckedChanged
		'=================================================================================================================================================================
		If OPT_BetaUser.Checked Then
			EnableTextBox(TXT_BetaInitial, True, True, False)
			' Every switch to the user option puts "1" back in the box, replacing any value typed
			' earlier.
			TXT_BetaInitial.Text = "1"
		End If
	End Sub
	'================================================================================================
    Private Function BuildComboListVariableObjects() As String

        Dim s As String = ""
        s &= PipeConstant & "|"
        s &= JunctionConstant
        BuildComboListVariableObjects = s
	End Function
	'================================================================================================
	Private Sub GRD_Variables_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Variables.SetupEditor
        Dim CurrentCursor As System.Windows.Forms.Cursor
		Dim k As Integer
        Dim Name As String
		Dim VarJctType As Integer
		Dim JctTypeName As String
		Dim ComboGraphics As System.Drawing.Graphics
        Dim widestring As Integer
        Dim s As String
        Dim TemplateJctNum As Integer

		' No list is built while the form is loading saved data.
		If LoadFlag = True Then Exit Sub

		' The caller's cursor is saved here and put back at the end.
		CurrentCursor = System.Windows.Forms.Cursor.Current
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		'=================================================================================================================================================================
		'Process key data entries for the variables grid
		'=================================================================================================================================================================
		'This one is called when one of the cells in the form is double clicked.
		FilledRow = eventArgs.Row
		FilledCol = eventArgs.Col

        ' One shared combobox edits several columns, so it is cleared before every edit and
        ' refilled for the column being opened. Columns with other editors are not touched.
        If GRD_Variables.ColumnCollection.Item(eventArgs.Col).Editor Is CMB_VariableEditor Then

            'Comboboxes are used to set the contents of other fields
            CMB_VariableEditor.Items.Clear()
            Select Case eventArgs.Col
                Case 1     'case 1 -  Variable to be optimized: just get the string
                    'No addition to the combobox is needed
                    'This case only for display in Reports
                    System.Windows.Forms.Cursor.Current = CurrentCursor
                    Exit Sub
                Case 2     'case 2 the junction type of the variable being optimized
                    'Two types of variables are possible: Junctions or Pipes
                    CMB_VariableEditor.Items.AddRange(BuildComboListVariableObjects.Split("|"c))

                Case 3     'case 3 - Junction type: either a valid junction type or Pipe if a pipe is to be optimized
                    ' Column 3 depends on column 2. If column 2 holds PipeConstant, nothing is
                    ' added and the list stays empty. Any other text gets the full list of
                    ' junction types.
                    Name = GRD_Variables.TextMatrix(eventArgs.Row, 2)
                    If Name = PipeConstant Then
                        'Case 1:  if pipe is variable being optimized: then junction type is a constant to "pipes" - because we know that we are optimizing a pipe
                        VarJctType = 0
                    Else
                        'Case 2: Junction of some type is selected: three possibilities:
                        'using the junction type of the variable being optimized create a list of available variables.
                        '2.1:  Get the junction type for this junction
                        '2.2:  Create a list of available variables for that junction type
                        '2.3:  fill the combobox with them (but only the ones of the same type as #2.1 above)
                        'NOTE:  Possible bug here - Junctions should be on higher level in the table so that they are the first thing selected
                        For k = 1 To NumJctTypesSortedValidVariables
                            ' The array is read from 1 to the count, so index 0 is never offered.
                            CMB_VariableEditor.Items.Add(JctTypesSortedValidVariables(k))
                        Next k
                    End If

                Case 4    '4 Variable being optimized; It may be one of: 1. Junction ID for pipe or 2. Junction ID for a junction
                    ' Columns 4 to 6 read column 2 (pipe or junction) and, for junctions, the type
                    ' name in column 3. So the lists are only right if the earlier columns of the
                    ' row are filled first.
                    Name = GRD_Variables.TextMatrix(eventArgs.Row, 2)
                    If Name = PipeConstant Then
                        'Case 1:  Pipe is selected; it knows what it is; get a list
                        VarJctType = 0
                        ' Pipes need no type number, so 0 is passed for both numeric arguments.
                        CMB_VariableEditor.Items.AddRange(BuildComboListVariables(COMPDATA.objtypesEnum.objtypePipe, 0, 0, False).Split("|"c))
                    Else
                        'Case 2: Some type of junction is selected - you must know what type of junction:
                        '2.1:  Get the junction type string (The user selected this in the prior column)
                        '2.2: Create the list of items 
                        Name = GRD_Variables.TextMatrix(eventArgs.Row, 3)
                        ' The junction type name chosen in column 3 is turned back into a type
                        ' number here, and that number filters the objects offered.
                        VarJctType = COMPDATA.GetJctTypeFromName(Name)
                        CMB_VariableEditor.Items.AddRange(BuildComboListVariables(COMPDATA.objtypesEnum.objtypeJct, VarJctType, 0, False).Split("|"c))
                    End If

                Case 5       'case 5 - in this case it is a pipe or junction parameter.
                    Name = GRD_Variables.TextMatrix(eventArgs.Row, 2)
                    If Name = PipeConstant Then
                        'Case 1:  Its a pipe
                        VarJctType = 0
                        ' The parameter list depends only on the object kind and, for junctions,
                        ' the type number from column 3.
                        CMB_VariableEditor.Items.AddRange(BuildComboListVariableParameters(COMPDATA.objtypesEnum.objtypePipe, 0).Split("|"c))
                    Else
                        'Case 2:  Its a junction, we must know what type the junction is
                        '2.1 Get the junction type from the varJctType (the user selection in the prior column)
                        Name = GRD_Variables.TextMatrix(eventArgs.Row, 3)
                        VarJctType = COMPDATA.GetJctTypeFromName(Name)
                        '2.2 Create the list of items
                        CMB_VariableEditor.Items.AddRange(BuildComboListVariableParameters(COMPDATA.objtypesEnum.objtypeJct, VarJctType).Split("|"c))
                    End If

                Case 6       'case 6 - in this case it is a pipe or junction parameter.
                    'must first get the Junction type or Pipe type
                    Name = GRD_Variables.TextMatrix(eventArgs.Row, 2)
                    If Name = PipeConstant Then
                        'Case 1:  Its a pipe.
                        VarJctType = 0
                        'Get the pipe number so that we are able to compare it to prior pipes 
                        Name = Trim(RemoveEndParentheticalString(GRD_Variables.TextMatrix(eventArgs.Row, 4)))
                        s = RightX(Name, 1)
                        TemplateJctNum = CInteger(s, False)
                        CMB_VariableEditor.Items.AddRange(BuildComboListVariables(COMPDATA.objtypesEnum.objtypePipe, 0, TemplateJctNum, True).Split("|"c))
                    Else
                        'Case 2:  Its a junction, we must know what jct type the junction is
                        '2.1 Get the jct type from the varJctType
                        Name = GRD_Variables.TextMatrix(eventArgs.Row, 3)
                        VarJctType = COMPDATA.GetJctTypeFromName(Name)
                        'Get the Junction so that we are able to compare it to prior junctions  - needed to create available variables check
                        Name = Trim(RemoveEndParentheticalString(GRD_Variables.TextMatrix(eventArgs.Row, 4)))
                        s = RightX(Name, 1)
                        TemplateJctNum = CInteger(s, False)
                        CMB_VariableEditor.Items.AddRange(BuildComboListVariables(COMPDATA.objtypesEnum.objtypeJct, VarJctType, TemplateJctNum, True).Split("|"c))
                    End If

                Case Else

            End Select

            'item;  Fix dropdown width for areas
            If CMB_VariableEditor.Items.Count > 0 Then
                ComboGraphics = CMB_VariableEditor.CreateGraphics
                ' The width is reset to 1 before measuring so the dropdown fits the widest item of
                ' this list, not one left from an earlier column. MeasureString gives a Single,
                ' which Option Strict Off converts to Integer implicitly.
                CMB_VariableEditor.DropDownWidth = 1
                ' Every item came from a Split, so each one is a String.
                For Each JctTypeName In CMB_VariableEditor.Items
                    widestring = ComboGraphics.MeasureString(JctTypeName, CMB_VariableEditor.Font).Width
                    If CMB_VariableEditor.DropDownWidth < widestring Then CMB_VariableEditor.DropDownWidth = widestring
                Next JctTypeName
                ComboGraphics.Dispose()
            End If
        End If
		System.Windows.Forms.Cursor.Current = CurrentCursor

    End Sub

End Class
