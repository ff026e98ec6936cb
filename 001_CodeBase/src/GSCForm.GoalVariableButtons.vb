' Code for a form that edits two grids, goals and variables, plus solution control options; it
' also resolves signed sorted indices to junction or pipe labels, types and tags. SetInitialInfo
' must run first. It cleans the tag registers, takes a backup of the data, builds and loads both
' grids, and holds LoadFlag True while it does so. Cancel later relies on that backup through
' RestoreData. The Duplicate handlers call the matching New handler and then copy the source row
' into the grid's last row. The Delete handlers renumber rows through ResetGridIndices.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Partial Friend Class GSCForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents PIC_ButtonImage As System.Windows.Forms.PictureBox
    Public WithEvents BTN_MoveVariable_Down As System.Windows.Forms.Button
    Public WithEvents BTN_MoveVariable_Up As System.Windows.Forms.Button
    Public WithEvents BTN_MoveGoal_Down As System.Windows.Forms.Button
    Public WithEvents BTN_MoveGoal_Up As System.Windows.Forms.Button
    Public WithEvents LBL_BetaInitial As System.Windows.Forms.Label
    Public WithEvents CMB_GoalSeekingMethod As AFTComboBox
    Public WithEvents LBL_GoalSeekingMethod As System.Windows.Forms.Label
    Public WithEvents CMB_SearchMethod As AFTComboBox
    Public WithEvents LBL_SearchMethod As System.Windows.Forms.Label
    Public WithEvents TXT_BetaInitial As System.Windows.Forms.TextBox

#End Region
	
	''' <summary>
	''' GSCData is copied into UserDefaults before TransferGSCOptParameters and
	''' Write_INI_GSCPreferences run, and is copied back afterwards. Any change those two calls make
	''' to GSCData is therefore undone, so the current settings are only written out as preferences.
	''' </summary>
	Private Sub BTN_SetAsDefault_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetAsDefault.Click
		Dim RetVal As Integer
		Dim UserDefaults As Optimization.OptimizationInfo
		
		UserDefaults.Initialize()
		
        ' Errors are ignored for the rest of the handler only when EXE_Mode is set; otherwise they
        ' propagate to the caller.
        If EXE_Mode Then On Error Resume Next
		
		Dim S As String
		S = "Setting current window solution control preferences as the default will erase all previous user default settings."
		S = S & " Are you sure you want to change the user defaults?"
		
		RetVal = MsgBox(S, MsgBoxStyle.YesNo + MsgBoxStyle.Question, AFTAppName)
		
		If RetVal = MsgBoxResult.No Then Exit Sub
		
		System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
		
		UserDefaults.CopyMeFrom(GSCData)
		
		Call TransferGSCOptParameters()
		
		Call Write_INI_GSCPreferences()
		
		GSCData.CopyMeFrom(UserDefaults)
		
		System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
		
		With BTN_OK
			If .Visible And .Enabled Then .Focus()
		End With
	End Sub
	
	''' <summary>
	''' Index sign picks the source. Positive reads the live object. Negative reads the tag register
	''' at the absolute index; for example, -4 on a junction gives "J", then
	''' JctTagRegister(4).TagNumber, three spaces and "(*)". Zero takes the first positive entry in
	''' the sorted index list. If that list has no positive entry, or ObjType is neither junction
	''' nor pipe, RetVal is never assigned and Nothing is returned.
	''' </summary>
	Private Function GetObjNameAndNumber(ByRef ObjType As COMPDATA.objtypesEnum, ByRef ObjIndex As Integer) As String
		Dim RetVal As String
		
		Dim Junction As CJctCommon
		Dim Pipe As CPipe
		
		Dim j As Integer
		
		Select Case ObjType
			Case COMPDATA.objtypesEnum.objtypeJct
				If ObjIndex > 0 Then
					Junction = JctObj(ObjIndex)
					RetVal = Junction.NumberAndName(True, 1, False)
				ElseIf ObjIndex < 0 Then 
					RetVal = "J" & ToSTR(JctTagRegister(System.Math.Abs(ObjIndex)).TagNumber) & Space(3) & "(*)"
				Else 
					For j = 1 To NumJctIndices
						If JctIndicesSorted(j) > 0 Then
							Junction = JctObj(JctIndicesSorted(j))
							RetVal = Junction.NumberAndName(True, 1, False)
							Exit For
						End If
					Next j
				End If
			Case COMPDATA.objtypesEnum.objtypePipe
				If ObjIndex > 0 Then
					Pipe = PipeObj(ObjIndex)
					RetVal = Pipe.NumberAndName(True, 3, False)
				ElseIf ObjIndex < 0 Then 
					RetVal = "P" & ToSTR(PipeTagRegister(System.Math.Abs(ObjIndex)).TagNumber) & Space(3) & "(*)"
				Else 
					For j = 1 To NumPipeIndices
						If PipeIndicesSorted(j) > 0 Then
							Pipe = PipeObj(PipeIndicesSorted(j))
							RetVal = Pipe.NumberAndName(True, 3, False)
							Exit For
						End If
					Next j
				End If
		End Select
		
		GetObjNameAndNumber = RetVal
	End Function
	
	''' <summary>
	''' Follows the same sign convention as GetObjNameAndNumber, but zero yields type 0 instead of a
	''' search through the sorted list.
	''' </summary>
	Private Function GetSortedJctType(ByRef JctIndex As Integer) As Integer
		Dim Junction As CJctCommon
		
		If JctIndex > 0 Then
			Junction = JctObj(JctIndex)
			GetSortedJctType = Junction.JctType
		ElseIf JctIndex < 0 Then 
			GetSortedJctType = JctTagRegister(System.Math.Abs(JctIndex)).ObjJctType
		Else 
			GetSortedJctType = 0
		End If
	End Function
	
	''' <summary>
	''' Positive indices return the object's Number and negative ones the tag register's TagNumber.
	''' Zero, or an object type other than junction or pipe, leaves the Integer result at its
	''' default of 0.
	''' </summary>
	Private Function GetSortedObjTag(ByRef ObjType As COMPDATA.objtypesEnum, ByRef ObjIndex As Integer) As Integer
		Dim Junction As CJctCommon
		Dim Pipe As CPipe
		
		Select Case ObjType
			Case COMPDATA.objtypesEnum.objtypeJct
				If ObjIndex > 0 Then
					Junction = JctObj(ObjIndex)
					GetSortedObjTag = Junction.Number
				ElseIf ObjIndex < 0 Then 
					GetSortedObjTag = JctTagRegister(System.Math.Abs(ObjIndex)).TagNumber
				Else 
					GetSortedObjTag = 0
				End If
			Case COMPDATA.objtypesEnum.objtypePipe
				If ObjIndex > 0 Then
					Pipe = PipeObj(ObjIndex)
					GetSortedObjTag = Pipe.Number
				ElseIf ObjIndex < 0 Then 
					GetSortedObjTag = PipeTagRegister(System.Math.Abs(ObjIndex)).TagNumber
				Else 
					GetSortedObjTag = 0
				End If
		End Select
	End Function
	
	''' <summary>
	''' LoadFlag stays True for the whole load and is cleared only on the last line.
	''' </summary>
	Friend Sub SetInitialInfo()
		
		TAB_Specs.SelectedTab = TAB_Variables
		LoadFlag = True
		

        SetFormStyles(Me, 0)
		JunctionConstant = "Junction"
		PipeConstant = "Pipe"
		GroupConstant = "Group"
		GroupMaxMinConstant = "Group Max/Min"
		GroupSumConstant = "Group Sum"
		NullConstant = "(None)"
		PointConstant = "Point"
		DifferentialConstant = "Differential"
		InletConstant = "Inlet"
		OutletConstant = "Outlet"
		EqualConstant = "="
		GreaterConstant = ">="
		LesserConstant = "<="
		NAConstant = "NA"
		OPT_DisplayVariables_All.Checked = True
		OPT_DisplayGoals_All.Checked = True
		
		GSCOptimizationBack.Initialize()
		
		BTN_Defaults.Text = Trim(AppName) & " Default"
		
		' Deleted tags are purged before BackupData, so the backup that Cancel restores already
		' excludes them.
		COMPDATA.JctTagRegister.CleanUpDeletedTags(False)
		COMPDATA.PipeTagRegister.CleanUpDeletedTags(False)
		
		GSCManager.ClearAllUnusedTags()
		
		Call BackupData()
		
		' The sorted object lists and the grid layouts are built before any rows are loaded into
		' the grids.
		Call SetupSortedObjects()
		
		Call SetupGridVariable()
		Call SetupGridGoal()
		
		Call LoadGSCVariables()
		Call LoadGSCGoals()
		Call LoadGSCOptParameters()
		
		With GRD_Goals
			' Goal column 12 is loaded but kept hidden from the user.
			.ColHidden(12) = True
		End With
		
		With GRD_Variables
			' Row 0 is the header, so the first data row is selected only when at least one
			' exists.
			If .Rows > 1 Then .Select(1, 1)
		End With
		
		With GRD_Goals
			If .Rows > 1 Then .Select(1, 1)
		End With
		
		' In the viewer build OK is removed, and Cancel, relabelled "Close", still calls
		' RestoreData.
		If ViewerVersion Then
			With BTN_OK
				.Enabled = False
				.Visible = False
			End With
			BTN_Cancel.Text = "Close"
			LBL_ReadOnly.Visible = True
		End If
		
		LoadFlag = False
	End Sub
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		
		' Reverts to the state saved by BackupData in SetInitialInfo before closing.
		Call RestoreData()
		
		Call Me.Close()
	End Sub
	
	Private Sub BTN_DeleteAllGoals_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteAllGoals.Click
		Dim MsgStr As String
		Dim response As Integer
		
		With GRD_Goals
			If .Rows > 1 Then
				MsgStr = "Delete all goals?"
				response = MsgBox(MsgStr, MsgBoxStyle.OKCancel + MsgBoxStyle.Question, AFTAppName)
				If response = MsgBoxResult.Ok Then
					' Setting Rows to 1 keeps only the header row, which drops every goal.
					.Rows = 1
				End If
			End If
			
			' The info label is shown only while at least one data row remains, including when the
			' user cancelled.
			If .Rows >= 2 Then
				LBL_GoalInfo.Visible = True
			Else
				LBL_GoalInfo.Visible = False
			End If
		End With
	End Sub
	
	Private Sub BTN_DeleteAllVariables_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteAllVariables.Click
		Dim MsgStr As String
		Dim response As Integer
		
		With GRD_Variables
			If .Rows > 1 Then
				MsgStr = "Delete all variables?"
				response = MsgBox(MsgStr, MsgBoxStyle.OKCancel + MsgBoxStyle.Question, AFTAppName)
				If response = MsgBoxResult.Ok Then
					.Rows = 1
				End If
			End If
			
			If .Rows >= 2 Then
				LBL_VariableInfo.Visible = True
			Else
				LBL_VariableInfo.Visible = False
			End If
			
			' With at most one variable left (Rows of 2 or fewer), the goal seeking method combo
			' is reset to its first item.
			If .Rows <= 2 Then
				CMB_GoalSeekingMethod.AFTListSetSelectedItem(0, True)
			End If
		End With
	End Sub
	
	Private Sub BTN_DeleteGoal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteGoal.Click
		Dim MsgStr As String
		Dim response As Integer
		
		With GRD_Goals
			' Row 0 is the header, so a positive Row means a data row is selected.
			If .Row > 0 Then
				MsgStr = "Delete Row " & ToSTR(.Row) & "?"
				response = MsgBox(MsgStr, MsgBoxStyle.OKCancel + MsgBoxStyle.Question, AFTAppName)
				If response = MsgBoxResult.Ok Then
					.RemoveItem(.Row)
					' Renumbers the remaining rows after the removal.
					Call ResetGridIndices(GRD_Goals)
				End If
			Else
				MsgStr = "No row is selected for deletion."
				MsgBox(MsgStr, MsgBoxStyle.Information, AFTAppName)
			End If
			
			If .Rows >= 2 Then
				LBL_GoalInfo.Visible = True
			Else
				LBL_GoalInfo.Visible = False
			End If
		End With
	End Sub
	
	Private Sub BTN_DeleteVariable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteVariable.Click
		Dim MsgStr As String
		Dim response As Integer
		
		With GRD_Variables
			If .Row > 0 Then
				MsgStr = "Delete Row " & ToSTR(.Row) & "?"
				response = MsgBox(MsgStr, MsgBoxStyle.OKCancel + MsgBoxStyle.Question, AFTAppName)
				If response = MsgBoxResult.Ok Then
					.RemoveItem(.Row)
					Call ResetGridIndices(GRD_Variables)
				End If
			Else
				MsgStr = "No row is selected for deletion."
				MsgBox(MsgStr, MsgBoxStyle.Information, AFTAppName)
			End If
			
			If .Rows >= 2 Then
				LBL_VariableInfo.Visible = True
			Else
				LBL_VariableInfo.Visible = False
			End If
			
			' Matches the delete-all handler: one or no remaining variable resets the method combo
			' to item 0.
			If .Rows <= 2 Then
				CMB_GoalSeekingMethod.AFTListSetSelectedItem(0, True)
			End If
		End With
	End Sub
	
	Private Sub BTN_DuplicateGoal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DuplicateGoal.Click
		Dim c As Integer
		Dim r1 As Integer
		Dim Source As Integer
		With GRD_Goals
			' Rows of 1 means no data rows. With several rows and none selected the source is
			' ambiguous. With exactly one row and none selected, that single row is used as the
			' source.
			If .Rows = 1 Then
				MsgBox("Nothing to duplicate!", MsgBoxStyle.Information, AFTAppName)
				Exit Sub
			ElseIf .Row = 0 And .Rows > 2 Then 
				MsgBox("Please first select a row to duplicate.", MsgBoxStyle.Information, AFTAppName)
				Exit Sub
			End If
			If .Row = 0 And .Rows = 2 Then
				Source = 1
			Else
				Source = .Row
			End If
			
			Call BTN_NewGoal_Click(BTN_NewGoal, New System.EventArgs())
			
			'Copy the entire row (but row # and unique # to the new row
			r1 = .Rows - 1
			' The copy targets the last row, where the code takes the newly added row to be. For
			' example, with Rows 4 and Row 2, the source is 2; after the add, Rows is 5, so r1 is
			' 4. Column 1 copies only its Data, so the new row keeps its own row-number text.
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, r1, 1, r1, 1) = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Source, 1, Source, 1)
			' Columns 2 to 13 get both the raw text and the displayed text, so combo-style cells
			' show the same label as the source.
			For c = 2 To 13
				.TextMatrix(r1, c) = .TextMatrix(Source, c)
				.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpTextDisplay, r1, c, r1, c) = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpTextDisplay, Source, c, Source, c)
			Next c
		End With
	End Sub
	
	Private Sub BTN_DuplicateVariable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DuplicateVariable.Click
		Dim c As Integer
		Dim r1 As Integer
		Dim Source As Integer
		With GRD_Variables
			If .Rows = 1 Then
				MsgBox("Nothing to duplicate!", MsgBoxStyle.Information, AFTAppName)
				Exit Sub
			' Same three cases as the goal grid: no rows, an unselected multi-row grid, or the
			' single row used as the default source.
			ElseIf .Row = 0 And .Rows > 2 Then 
				MsgBox("Please first select a row to duplicate.", MsgBoxStyle.Information, AFTAppName)
				Exit Sub
			End If
			If .Row = 0 And .Rows = 2 Then
				Source = 1
			Else
				Source = .Row
			End If
			
			Call BTN_NewVariable_Click(BTN_NewVariable, New System.EventArgs())
			
			'Copy the entire row (but row # and unique # to the new row
			r1 = .Rows - 1
			' r1 is the row appended by BTN_NewVariable_Click. Column 1 takes only the source's
			' Data, leaving the new row's number text in place.
			.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, r1, 1, r1, 1) = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, Source, 1, Source, 1)
			' The variable grid has fewer columns, so only columns 2 to 8 are copied, text and
			' display text alike.
			For c = 2 To 8
				.TextMatrix(r1, c) = .TextMatrix(Source, c)
				.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpTextDisplay, r1, c, r1, c) = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpTextDisplay, Source, c, Source, c)
			Next c
		End With
	End Sub
	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		
		Call Get_Help(4003)
	End Sub
End Class
