Option Strict Off
Option Explicit On
''' <summary>
''' Junction constraint sets for automated sizing: create, rename and delete sets and check the
''' constraint parameters each set applies. The junction property windows open it from their
''' Constraints button and reload their constraint lists afterwards. Cancel restores the sets as
''' they were when the dialog opened.
''' </summary>
Friend Class GeneralJunctionOptimizationForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Which constraint manager the dialog edits: the general junction sets, the control valve
	''' sets or (PipeOptimizationForm) the pipe sets.
	''' </summary>
	Public Enum FormUsageTypeEnum
		GeneralJunction = 0
		ControlValve = 1
		Pipe = 2
	End Enum
	
	Public FormUsageType As FormUsageTypeEnum = FormUsageTypeEnum.GeneralJunction
	
	Private mvarCurrentConstraintSet As Integer
	Private SaveConstraints As CConstraintManager
	
	''' <summary>
	''' The manager named by FormUsageType.
	''' </summary>
	Private ReadOnly Property Constraints() As CConstraintManager
		Get
			If FormUsageType = FormUsageTypeEnum.ControlValve Then
				Return Optimization.CVConstraints
			ElseIf FormUsageType = FormUsageTypeEnum.Pipe Then
				Return Optimization.PipeConstraints
			Else
				Return Optimization.JctConstraints
			End If
		End Get
	End Property
	
	''' <summary>
	''' The set type InitializeConstraintTypes was given for the manager at start.
	''' </summary>
	Private ReadOnly Property ConstraintSetType() As Integer
		Get
			If FormUsageType = FormUsageTypeEnum.ControlValve Then
				Return 9
			ElseIf FormUsageType = FormUsageTypeEnum.Pipe Then
				Return -1
			Else
				Return 0
			End If
		End Get
	End Property
	
	Private Sub GeneralJunctionOptimizationForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		If EXE_Mode Then On Error Resume Next
		
		If FormUsageType = FormUsageTypeEnum.ControlValve Then
			Me.Text = "Control Valve Constraint Sets"
		ElseIf FormUsageType = FormUsageTypeEnum.Pipe Then
			Me.Text = "Pipe Sizing Constraint Sets"
		Else
			Me.Text = "Junction Constraint Sets"
		End If
		
		BTN_OK.Visible = Not ViewerVersion
		
		' Snapshot of every set taken when the dialog opens; Cancel restores it.
		SaveConstraints = New CConstraintManager
		Constraints.StoreConstraintManager(SaveConstraints, ConstraintSetType)
		
		Call LoadConstraintTypes()
		mvarCurrentConstraintSet = 0
		Constraints.LoadConstraintList(LST_ConstraintDataSets, -2)
		LST_ConstraintDataSets.SelectedIndex = -1
		Call LoadConstraintSetInfo()
		
	End Sub
	
	''' <summary>
	''' One grid row per constraint type: Apply check box, name, value and units. RowData holds
	''' the constraint type.
	''' </summary>
	Private Sub LoadConstraintTypes()
		Dim i As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		With GRD_ConstraintParams
			.Cols = 4
			.FixedCols = 0
			.FixedRows = 1
			.Rows = Constraints.NumConstraintTypes + 1
			.set_TextMatrix(0, 0, "Apply")
			.set_TextMatrix(0, 1, "Constraint Name")
			.set_TextMatrix(0, 2, "Value")
			.set_TextMatrix(0, 3, "Units")
			For i = 1 To Constraints.NumConstraintTypes
				.set_TextMatrix(i, 1, Constraints.ConstraintTypeName(i))
				.set_RowData(i, Constraints.ConstraintType(i))
			Next i
			.set_ColWidth(0, 45)
			.set_ColWidth(1, 250)
			.set_ColWidth(2, 80)
			.set_ColWidth(3, 100)
		End With
		
	End Sub
	
	''' <summary>
	''' Shows the parameters of the current set in the grid; with no set the grid is cleared and
	''' disabled.
	''' </summary>
	Private Sub LoadConstraintSetInfo()
		Dim j As Integer
		Dim k As Integer
		Dim GridRow As Integer
		Dim ConstraintTypeID As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		With GRD_ConstraintParams
			For k = 1 To .Rows - 1
				.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, k, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
				.set_TextMatrix(k, 2, "")
				.set_TextMatrix(k, 3, "")
			Next k
			.Enabled = (mvarCurrentConstraintSet > 0)
		End With
		
		If mvarCurrentConstraintSet > 0 Then
			With Constraints.ConstraintSet(mvarCurrentConstraintSet)
				For j = 1 To .NumConstraintParams
					ConstraintTypeID = .ConstraintType(j)
					GridRow = 0
					For k = 1 To GRD_ConstraintParams.Rows - 1
						If GRD_ConstraintParams.get_RowData(k) = ConstraintTypeID Then
							GridRow = k
							Exit For
						End If
					Next k
					If GridRow > 0 Then
						GRD_ConstraintParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, GridRow, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
						GRD_ConstraintParams.set_TextMatrix(GridRow, 2, CStr(.ConstraintValue(j)))
						GRD_ConstraintParams.set_TextMatrix(GridRow, 3, .ConstraintUnits(j))
					End If
				Next j
			End With
		End If
		
		BTN_RenameConstraintSet.Enabled = (mvarCurrentConstraintSet > 0)
		BTN_DeleteConstraintSet.Enabled = (mvarCurrentConstraintSet > 0)
		
	End Sub
	
	''' <summary>
	''' Writes the grid back into the current set: a row is stored when it is checked and has
	''' both a value and units.
	''' </summary>
	Private Sub UpdatePreviousConstraintSet()
		Dim i As Integer
		Dim Response As Integer
		
		If EXE_Mode Then On Error Resume Next
		If mvarCurrentConstraintSet = 0 Then Exit Sub
		
		Constraints.ConstraintSet(mvarCurrentConstraintSet).ClearConstraintParams()
		With GRD_ConstraintParams
			For i = 1 To .Rows - 1
				If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, i, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
					If Len(.get_TextMatrix(i, 2)) > 0 And Len(.get_TextMatrix(i, 3)) > 0 Then
						Response = Constraints.ConstraintSet(mvarCurrentConstraintSet).AddConstraintParam(.get_RowData(i), .get_TextMatrix(i, 1), CSng(.get_TextMatrix(i, 2)), .get_TextMatrix(i, 3))
					End If
				End If
			Next i
		End With
		
	End Sub
	
	Private Sub LST_ConstraintDataSets_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_ConstraintDataSets.SelectedIndexChanged
		
		' The grid still holds the set being left, so it is stored there first.
		If mvarCurrentConstraintSet > 0 Then Call UpdatePreviousConstraintSet()
		
		If LST_ConstraintDataSets.SelectedIndex < 0 Then
			mvarCurrentConstraintSet = 0
		Else
			mvarCurrentConstraintSet = LST_ConstraintDataSets.AFTListSelectedValue()
		End If
		Call LoadConstraintSetInfo()
		
	End Sub
	
	Private Sub BTN_CreateConstraintSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CreateConstraintSet.Click
		Dim frm As NameForm
		Dim iSet As Integer
		
		If EXE_Mode Then On Error Resume Next
		If mvarCurrentConstraintSet > 0 Then Call UpdatePreviousConstraintSet()
		
		frm = New NameForm
		frm.Text = "New Constraint Set Name"
		frm.LBL_Header.Text = "Constraint Set Name:"
		If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
		
		If Constraints.CheckDupConstraintSetName(Trim(frm.TXT_Name.Text)) Then
			MsgBox("A constraint set with this name already exists.", MsgBoxStyle.Exclamation, AFTAppName)
			Exit Sub
		End If
		
		iSet = Constraints.CreateConstraintSet(Trim(frm.TXT_Name.Text))
		
		' The set is stored from the grid on the next selection change, so the current set is
		' cleared before the list is rebuilt.
		mvarCurrentConstraintSet = 0
		Constraints.LoadConstraintList(LST_ConstraintDataSets, -2)
		LST_ConstraintDataSets.AFTListSetSelectedItem(iSet, True)
		
	End Sub
	
	Private Sub BTN_RenameConstraintSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_RenameConstraintSet.Click
		Dim frm As NameForm
		Dim aName As String
		
		If EXE_Mode Then On Error Resume Next
		If mvarCurrentConstraintSet = 0 Then Exit Sub
		
		frm = New NameForm
		frm.Text = "Rename Constraint Set"
		frm.LBL_Header.Text = "Constraint Set Name:"
		frm.TXT_Name.Text = LST_ConstraintDataSets.AFTListSelectedNameText
		If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
		
		aName = Trim(frm.TXT_Name.Text)
		If aName = LST_ConstraintDataSets.AFTListSelectedNameText Then Exit Sub
		If Constraints.CheckDupConstraintSetName(aName) Then
			MsgBox("A constraint set with this name already exists.", MsgBoxStyle.Exclamation, AFTAppName)
			Exit Sub
		End If
		
		Constraints.ConstraintSet(mvarCurrentConstraintSet).SetName = aName
		LST_ConstraintDataSets.AFTListChangeNameText(LST_ConstraintDataSets.SelectedIndex, aName)
		
	End Sub
	
	Private Sub BTN_DeleteConstraintSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteConstraintSet.Click
		Dim iSet As Integer
		
		If EXE_Mode Then On Error Resume Next
		If mvarCurrentConstraintSet = 0 Then Exit Sub
		
		If MsgBox("Are you sure you want to delete the constraint set: " & LST_ConstraintDataSets.AFTListSelectedNameText & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, AFTAppName) <> MsgBoxResult.Yes Then Exit Sub
		
		' Junctions that name this set drop it when their windows reload the constraint list.
		iSet = mvarCurrentConstraintSet
		mvarCurrentConstraintSet = 0
		Constraints.DeleteConstraintSet(iSet)
		Constraints.LoadConstraintList(LST_ConstraintDataSets, -2)
		LST_ConstraintDataSets.SelectedIndex = -1
		Call LoadConstraintSetInfo()
		
	End Sub
	
	Private Sub GRD_ConstraintParams_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ConstraintParams.BeforeEdit
		Dim Index As Integer
		Dim UType As Integer
		
		If EXE_Mode Then On Error Resume Next
		GRD_ConstraintParams.ComboList = ""
		Select Case e.Col
			Case 1
				e.Cancel = True
			Case 2
				If GRD_ConstraintParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, e.Row, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked Then e.Cancel = True
			Case 3
				Index = Constraints.GetConstrintIndexFromID(GRD_ConstraintParams.get_RowData(e.Row))
				If Index > 0 Then
					UType = Constraints.ConstraintUnitType(Index)
					If UType < 0 Or GRD_ConstraintParams.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, e.Row, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked Then
						e.Cancel = True
					Else
						GRD_ConstraintParams.ComboList = GetGridComboUnitString(UType)
					End If
				End If
		End Select
		
	End Sub
	
	Private Sub GRD_ConstraintParams_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ConstraintParams.AfterEdit
		Dim Index As Integer
		Dim UType As Integer
		
		If EXE_Mode Then On Error Resume Next
		If e.Col <> 0 Then Exit Sub
		
		' Checking a row gives it the preferred units of its type ("N/A" when it has none);
		' unchecking clears the value and units.
		With GRD_ConstraintParams
			Index = Constraints.GetConstrintIndexFromID(.get_RowData(e.Row))
			If Index > 0 And .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, e.Row, 0) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked Then
				UType = Constraints.ConstraintUnitType(Index)
				If UType >= 0 Then
					.set_TextMatrix(e.Row, 3, ParameterData.PreferredUnits(UType))
				Else
					.set_TextMatrix(e.Row, 3, "N/A")
				End If
			Else
				.set_TextMatrix(e.Row, 2, "")
				.set_TextMatrix(e.Row, 3, "")
			End If
		End With
		
	End Sub
	
	Private Sub GRD_ConstraintParams_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_ConstraintParams.ValidateEdit
		
		If e.Col <> 2 Then Exit Sub
		If Len(GRD_ConstraintParams.EditText) = 0 Then Exit Sub
		
		If Not IsNumeric(GRD_ConstraintParams.EditText) Then
			Beep()
			MsgBox("Only real numbers allowed in this field.", MsgBoxStyle.Exclamation, AFTAppName)
			e.Cancel = True
		End If
		
	End Sub
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		Dim ErrorFound As Boolean
		
		If EXE_Mode Then On Error Resume Next
		If mvarCurrentConstraintSet > 0 Then Call UpdatePreviousConstraintSet()
		
		' Changed constraints make any shown output stale.
		ClearOutputWindows(False, True, True, ErrorFound, False)
		If ErrorFound Then Exit Sub
		
		ModelSavedFlag = False
		SaveConstraints = Nothing
		DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
		
	End Sub
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		
		If EXE_Mode Then On Error Resume Next
		Constraints.RestoreConstraintManager(SaveConstraints)
		SaveConstraints = Nothing
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
		
	End Sub
	
End Class
