Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports C1.Win.C1FlexGrid.Classic

''' <summary>
''' Modal dialog that applies the data held in the edit object JctObj(0) to every checked junction.
''' Junctions are backed up before the first apply; OK releases the backup and Cancel restores it.
''' </summary>
Friend Class GlobalJctForm
	Inherits System.Windows.Forms.Form
	
	' Settings of ListSelect and GridSelect for the select buttons.
	Private Enum IndexListOptionEnum
		indexSelectAll = -1
		indexUnselectAll = 0
		indexInvert = 1
		indexSelectWorkspace = 2
	End Enum

	'DATA STRUCTURES --------------------------------------------------------------------
	
	'flag to close this form when the calling form (pressure sensor) is closed
	Private CloseFormFlag As Boolean
	
	'flag to indicate that changes have been made to the database
	Dim ChangesMade As Boolean
	
	'local variable to track the type of data change used (combo list value)
	Private jcttypeUsage As Integer
	
	'Variables to determine if we are in the middle of an edit.
	Private ColOnFocusGEJct, RowOnFocusGEJct As Integer
	
	''' <summary>
	''' Values 0 and 1 match the option index returned by GetOption(FRM_JunctionType) and the value
	''' kept in jcttypeUsage.
	''' </summary>
	Private Enum jcttypeEnum
		jcttypeCommon
		jcttypeSpecific
	End Enum

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		InitializeComponent()
		' Needs the controls created by InitializeComponent, so it must run after it.
		CommonControls.InitListControls(Me)
	End Sub
	
	'Show all junctions of the specified type
	Public Sub ShowForm(ByRef Index As Integer)
		' With EXE_Mode set, run-time errors are skipped and the next statement runs. Otherwise
		' they are raised to the caller.
		If EXE_Mode Then On Error Resume Next
		
		Dim PrevValue, i As Integer
		
        'fill the junction combo with current junction type names
        JUNCTION.LoadJctTypes(CMB_JunctionTypes, False)

        'fill the junction list with all junctions (both node and link)
        CodeBase.JUNCTION.LoadJctsIntoList(LST_Junctions, 0, True, 0, False, False, True, True)
		OPT_DisplayJcts_All.Checked = True
		
		'set the junction type of the form (common = 0 / specific = else)
		Select Case Index
			Case -1
				'Add similar checks to determine everything that is the same
				If NumberSelectedJunctions = 0 Then
					' Checking an option runs its CheckedChanged handler, which calls
					' UpdateAppliedJcts and reloads the junction list for that choice.
					OPT_JunctionTypes_Common.Checked = True
				Else
					'Determine if selected junctions are the same, used when opening from the network grid.
					PrevValue = 0
					' SelectJctArray is read from index 1 to NumberSelectedJunctions. The first
					' junction sets PrevValue, and the loop stops at the first junction of another
					' type.
					For i = 1 To NumberSelectedJunctions
						If PrevValue = 0 Then
							PrevValue = JctObj(SelectJctArray(i)).JctType
						Else
							'The selected junctions must all be the same for a specific junction.
							If JctObj(SelectJctArray(i)).JctType <> PrevValue Then
								PrevValue = -1
								Exit For
							End If
						End If
					Next 
				End If
				
				' PrevValue stays 0 when nothing is selected and becomes -1 when the selected
				' types differ; both cases open with common data. Any positive value is the one
				' type shared by all selected junctions.
				If PrevValue <= 0 Then
					OPT_JunctionTypes_Common.Checked = True
				Else
					OPT_JunctionTypes_Specific.Checked = True
					CMB_JunctionTypes.SelectedIndex = CMB_JunctionTypes.AFTListGetIndex(PrevValue)
					' If the shared type has no entry in the combo, the first entry of the sorted
					' list is used.
					If CMB_JunctionTypes.SelectedIndex < 0 Then
						CMB_JunctionTypes.SelectedIndex = 0
					End If
				End If
			Case 0
				OPT_JunctionTypes_Common.Checked = True
			Case Else 'Specific junction
				OPT_JunctionTypes_Specific.Checked = True
                ' Selecting the type raises the combo's SelectedIndexChanged, which reloads the
                ' list with junctions of that type.
                CMB_JunctionTypes.AFTListSetSelectedItem(Index, True) 'specific type
		End Select
		
		'select All parameters
		OPT_ShowGEParams_All.Checked = True
		
		'display this form as a modal dialog box
		Me.ShowDialog()
	End Sub
	
	Private Sub BTN_ApplyChanges_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ApplyChanges.Click
		If EXE_Mode Then On Error Resume Next
		
		'At least one junction must be selected & one parameter selected to change.
		
		Dim ErrorFound As Boolean = False
		Dim ErrorMessage As String
		
		If LST_Junctions.CheckedItems.Count = 0 Then
			ErrorMessage = "No junctions are selected. First select at least one junction before making changes."
		ElseIf Not ErrorFound Then
			Dim gr As C1FlexGridClassic = GRD_SpecificJctChanges
			
			Dim i As Integer = 0
			' Column 1 holds the parameter check boxes. The loop stops at the first checked row,
			' so here ErrorFound means a checked parameter was found.
			Do While (Not ErrorFound) And (i <= gr.Rows - 1)
				If gr.Cell(CellPropertySettings.flexcpChecked, i, 1, i, 1) = CellCheckedSettings.flexChecked Then
					ErrorFound = True
				End If
				i = i + 1
			Loop 
			If Not ErrorFound Then
				ErrorMessage = "No parameters are selected. First select at least one parameter before making changes."
			End If
		End If
		
		' ErrorMessage is assigned only on failure. Len of an unassigned string is 0, so the
		' success path falls through.
		If Len(ErrorMessage) > 0 Then
			ErrorMessage = ErrorMessage & " No changes were made."
			MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, AFTAppName)
			Exit Sub
		End If

        'Before making changes, close the data tables to make changes
        Dim SaveTables As Boolean = False
        ' When this returns True, nothing is applied and no backup is taken.
        If UserCancelCheck(SaveTables) Then
            Exit Sub
        End If

        ' The backup is taken only on the first apply. Cancel therefore restores the junctions to
        ' their state before the first apply, not before the latest one, and each later apply
        ' builds on the earlier ones.
        If Not ChangesMade Then
			ChangesMade = True
			ObjectBackup.SaveObjects(backupEnum.backupJunctions)
		End If
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		'make the junction changes
        ChangeJctData()

		'update the view
        FORMWorkspace.DiagramWS.Invalidate()

        'change the changes made flag to true
        ChangesMade = True

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'Changes completed.
        Dim ChangesFinished As String = "Changes completed."
        MsgBox(ChangesFinished, MsgBoxStyle.Information, AFTAppName)
        ' OK starts disabled and is enabled only after a completed apply, so the form cannot be
        ' confirmed without one.
        BTN_OK.Enabled = True
    End Sub
	
	''' <summary>
	''' Also reached by Escape, since this button is the form's CancelButton. The backup is restored
	''' only if at least one apply has happened.
	''' </summary>
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		Dim msg As String
		Dim Response As Integer
		Dim i As Integer
		
		'warn the user if changes were made that user wants to
		'cancel the transaction
		If ChangesMade Then
			msg = "Are you sure you want to cancel all global changes to junctions?"
			Response = MsgBox(msg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
			If Response = vbNo Then
				' BTN_Cancel carries DialogResult.Cancel, which would close the modal form.
				' Setting None keeps the form open when the user answers No.
				Me.DialogResult = System.Windows.Forms.DialogResult.None
				Exit Sub
			Else
				'restore the junctions
				ObjectBackup.RestoreObjects(backupEnum.backupJunctions)
			End If
		End If
		
		'clean up when the form is closed
        COMPDATA.DestroyJctObject(0, False, i, True)
        Me.Close()
        GlobalJctCommonForm.Close()
    End Sub
	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		Get_Help(520)
	End Sub
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		Dim ans, CurrentIndex, Index As Integer
		Dim SaveTables As Boolean
		
		Call ClearOutputWindows(False, True, True, SaveTables, False)
		
		' When SaveTables comes back True, the form stays open and nothing is committed.
		If SaveTables Then
			Exit Sub
		End If
		
		' The model is marked as unsaved before the checked junctions are redrawn with their new
		' data.
		ModelSavedFlag = False
        SetModelStatus(False, False, True)

        ' Releasing the backup keeps the applied changes as final.
        ObjectBackup.ReleaseObjects(backupEnum.backupJunctions)

        For CurrentIndex = 0 To LST_Junctions.AFTList.Count - 1
            If LST_Junctions.GetItemChecked(CurrentIndex) Then
                Index = LST_Junctions.AFTList.Item(CurrentIndex).Value
                JctObj(Index).UpdateJctImageSize()
                JctObj(Index).UpdateJctImageSize()
                JctObj(Index).UpdateJctLabel(True)
            End If
        Next CurrentIndex
        COMPDATA.DestroyJctObject(0, False, ans, True)
        Me.Close()
    End Sub
	
	Private Sub LST_Junctions_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Junctions.SelectedIndexChanged
		
		If CommonControls.GetOption(FRM_JunctionType, -1) = 0 Then
            ' The count is shown against MaxJctIndex for common data, or against the number of
            ' junctions of the chosen type.
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
        Else
            'add junction type information to selected count
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
    End Sub
	
	Private Sub BTN_OpenSpecWindow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OpenSpecWindow.Click
		
        ' The type is read from the combo even for common data. It also names the type in the
        ' message when the list is empty.
        Dim JunctionTypeInt As Integer = CMB_JunctionTypes.SelectedItem.value
		If LST_Junctions.AFTList.Count = 0 Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Dim ErrorMessage As String = "There are no " & JunctionTypeText(JunctionTypeInt) & " junctions in this model. Cannot select data."
			MsgBox(ErrorMessage, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, AFTAppName)
			Exit Sub
		End If
		
        Dim GridFilled As Boolean

        'Release the junction object from view of any changes
        Dim CurrentIndex, LoopIndex As Integer
        CurrentIndex = 0
        ' Any earlier edit object is released before a new one of JunctionTypeInt is created.
        COMPDATA.DestroyJctObject(0, False, CurrentIndex, True)

        'Need to set up the junction object to specific type
		Dim ObjectName As String = ""
        Dim NumOutputs As Integer = 0
		Dim OutputOption As Boolean = False
        COMPDATA.CreateJctObject(ObjectName, NumOutputs, JunctionTypeInt, OutputOption, CurrentIndex)

        'Turn off the workspace reference.
        'The global variable 'CurrentJctIndex' tracks the JctObj for the project.
        'The workspace link object is not used during global edit.
        FORMWorkspace.WorkspaceJctIndex = 0

		'Show the data box for the current junction type
		Dim SpecWinJunctionForm As GlobalJctCommonForm
		Dim Response As DialogResult
		Dim CancelFlag As Boolean
		CancelFlag = False
		
        If CommonControls.GetOption(FRM_JunctionType, -1) = 0 Then
            SpecWinJunctionForm = New GlobalJctCommonForm
            Response = SpecWinJunctionForm.ShowDialog()
            If Response = System.Windows.Forms.DialogResult.Cancel Then
                CancelFlag = True
            End If
        Else
            NumOutputs = 1
            LoopIndex = 0
            ShowJctSpecForm(NumOutputs, CancelFlag, specwinUsageEnum.specwinUsageGlobalEdit, LoopIndex)
        End If

        ' On cancel, the grid and its buttons are hidden and the edit object is released. Apply
        ' keeps its previous state; with no rows, it reports that no parameters are selected.
        If CancelFlag Then

            'The junction list should be refreshed to equal the grid.
            GRD_SpecificJctChanges.Rows = 0 'refresh everything
            GRD_SpecificJctChanges.Visible = False
            'DATA SELECT BUTTONS
            BTN_SelectData_All.Visible = False
            BTN_SelectData_Invert.Visible = False
            BTN_SelectData_None.Visible = False
            'Show GE PARAMETERS BUTTONS
            OPT_ShowGEParams_All.Visible = False 'Show Parameters Selected by User
            OPT_ShowGEParams_Selected.Visible = False
            OPT_ShowGEParams_CollapseAll.Visible = False
            COMPDATA.DestroyJctObject(0, False, CurrentIndex, True)
        Else
            'DATA SELECT BUTTONS
            BTN_SelectData_All.Visible = True
            BTN_SelectData_Invert.Visible = True
            BTN_SelectData_None.Visible = True
            'PARAMETER LABELS
            LBL_Parameters.Visible = True
            LBL_Parameters.Enabled = True
            BTN_ApplyChanges.Enabled = True
            'Show Parameters Selected By User BUTTONS
            OPT_ShowGEParams_All.Visible = True
            OPT_ShowGEParams_Selected.Visible = True
            OPT_ShowGEParams_CollapseAll.Visible = True

            GRD_SpecificJctChanges.Visible = True
            GRD_SpecificJctChanges.ColAlignment(3) = AlignmentSettings.flexAlignLeftCenter
            GRD_SpecificJctChanges.ColAlignment(4) = AlignmentSettings.flexAlignLeftCenter
            ' Common data uses FillEditGridJctCommon on JctObj(0); a specific type uses that
            ' object's own FillEditGrid.
            If CommonControls.GetOption(FRM_JunctionType, -1) = 0 Then
                JctObj(0).FillEditGridJctCommon(GRD_SpecificJctChanges, JctObj(0), True)
            Else
                GridFilled = JctObj(0).FillEditGrid(GRD_SpecificJctChanges)
            End If
            With GRD_SpecificJctChanges
                'Display and size settings for configuring rows.
                .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
                .MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeOutline
                .GridLines = C1.Win.C1FlexGrid.Classic.GridStyleSettings.flexGridFlatHorz
                .OutlineCol = 0
                .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSymbols
                ' Column 0 carries the outline symbols. The last argument of AutoSizeCols is extra
                ' width added to each column.
                .ColWidth(0) = 20
                .AutoSizeCols(1, 1, 10)
                .AutoSizeCols(2, 2, 20)
                .AutoSizeCols(3, .Cols - 1, 5)
            End With
            GRD_SpecificJctChanges.Select(0, 0)
        End If
    End Sub
	
	''' <summary>
	''' Keeps the checked state across a reload. Checked items are saved, the list is refilled for
	''' the current data type, and the saved items are checked again. Exits at once when MaxJctIndex
	''' is 0.
	''' </summary>
	Private Sub LoadJctsIntoListAndSelect()
		If EXE_Mode Then On Error Resume Next
		
		'This procedure loads the nodes into the list and sets the entries as they were previously listed.
		If MaxJctIndex = 0 Then Exit Sub
		
		Dim ListCount As Integer = LST_Junctions.AFTList.Count
		Dim prevNames(1) As Integer
        CommonControls.SaveItemsInListToArray(LST_Junctions, prevNames, True)
		Dim CurrentJctType As Integer
		
		If (GetOption(FRM_JunctionType, -1) = 0) Then
			CurrentJctType = 0
		Else
            CurrentJctType = CMB_JunctionTypes.AFTListSelectedValue()
		End If
		
		If CurrentJctType = 0 Then
            JUNCTION.LoadJctsIntoList(LST_Junctions, CurrentJctType, False, 0, False, False, True, True)
        Else
            JUNCTION.LoadJctsIntoList(LST_Junctions, CurrentJctType, False, 0, False, False, True, False)
        End If

        CommonControls.SelectItemsInListFromArray(LST_Junctions, prevNames, ListCount, False)

		'add junction type information to selected count
		If CommonControls.GetOption(FRM_JunctionType, -1) = 0 Then
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
        Else
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
    End Sub
	
	Private Sub ChangeJctData()
		Dim ErrorArray(1) As String
		Dim i, Index, PipeIndex As Integer
		Dim DataChangeOK As Boolean
		Dim newData, oldData As String
		Dim NumberErrors As Integer = 0
		Dim CurrentIndex As Integer
		Dim FirstError As Integer = 1
		Dim [Redim] As Boolean
        Dim custname As String
        Dim ScenarioNumber As Integer

        If EXE_Mode Then On Error Resume Next

        For CurrentIndex = 0 To LST_Junctions.AFTList.Count - 1
            If LST_Junctions.GetItemChecked(CurrentIndex) Then
                Index = LST_Junctions.AFTList.Item(CurrentIndex).Value

                Select Case jcttypeUsage
                    Case jcttypeEnum.jcttypeCommon
                        ' Each checked junction copies from JctObj(0), the object the grid was
                        ' filled from. jcttypeUsage tells CopyDataFromGrid whether common or
                        ' type-specific data applies.
                        DataChangeOK = JctObj(Index).CopyDataFromGrid(JctObj(0), GRD_SpecificJctChanges, jcttypeUsage)
                    Case jcttypeEnum.jcttypeSpecific
                        ' oldData is built before the copy so it can be compared with newData
                        ' afterwards. For a junction whose CustomName is "None" it is set to "",
                        ' which skips that comparison.
                        If JctObj(Index).CustomName <> "None" Then
                            oldData = JctObj(Index).BuildData(True)
                        Else
                            oldData = ""
                        End If

                        'Enable the 'SelectJct' to selected items.
                        DataChangeOK = JctObj(Index).CopyDataFromGrid(JctObj(0), GRD_SpecificJctChanges, jcttypeUsage)

                        If DataChangeOK Then
                            NumberErrors = NumberErrors + JctObj(Index).GetNumErrorArray
                            ReDim Preserve ErrorArray(NumberErrors)

                            ' ErrorArray is filled from index 1, and FirstError is the next free
                            ' slot. For example, a first junction with 2 errors fills slots 1 and
                            ' 2 and sets FirstError to 3. A second junction with 3 errors raises
                            ' NumberErrors to 5 and copies its own errors 1 to 3 into slots 3 to
                            ' 5.
                            For i = FirstError To NumberErrors
                                ErrorArray(i) = JctObj(Index).GetErrorArray(i - (FirstError - 1))
                            Next i
                            FirstError = NumberErrors + 1
                        End If
                End Select

                'Only update the scenario name if data has changed.  
                '08/19/2010
                If (JctObj(Index).CustomName <> "None") And (oldData <> "") Then
                    newData = JctObj(Index).BuildData(True)
                    custname = COMPDATA.ScenarioMgr.BuildJctScenarioData(3, oldData, newData, "")
                    ' When comparing old and new data yields any field that is not null, the
                    ' junction's CustomName is set to "None".
                    If Not AreAllFieldsNull(custname, 1) Then
                        JctObj(Index).CustomName = "None"
                    End If
                End If

                JctObj(Index).ScenarioName = ScenarioMgr.CurrentPathName

                ScenarioNumber = JctObj(Index).IsJctDefined(False, False)

                'update the associated pipes end elevations
                If Index > 0 Then
                    For i = 1 To JctObj(Index).NumberOfPipes
                        PipeIndex = JctObj(Index).PipeIndex(i)
                        If PipeIndex > 0 Then
                            PipeObj(PipeIndex).SetEndElevationsToJcts()
                        End If
                    Next i
                End If
				
				'Redraw junction
                JctObj(Index).GoJunction.InvalidateViews()
            End If
        Next CurrentIndex

        ' Called once, after all checked junctions are changed, not once per junction.
        Call SetModelDefinedStatus(0, True)

        If NumberErrors > 0 Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			[Redim] = True
            ' Duplicate messages are removed before the list is shown. [Redim] is True so the
            ' array may be resized.
            RemDupsInStrArray(ErrorArray, NumberErrors, [Redim])
			
			Dim InfoWindow As InfoForm 
			InfoWindow = New InfoForm 
			
			With InfoWindow
				' Falls back to the same help topic number that BTN_Help uses.
				If .HelpTopic = 0 Then .HelpTopic = 520
                .Text = "Junction Data Change Errors"
                .LBL_Header.Text = "List of Problem Junctions:"
                .ShowDataWithArray(0, 0, ErrorArray, NumberErrors, True, True)
            End With
			
			InfoWindow.ShowDialog()
			InfoWindow.Dispose()
		End If
		
	End Sub
	
	Private Sub CMB_JunctionTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_JunctionTypes.SelectedIndexChanged
        UpdateAppliedJcts()
    End Sub
	
	Private Sub GlobalJctForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		' KeyPreview is on, so these keys reach the form before the focused control. Ctrl+K takes
		' the empty branch and is ignored here; F1 opens help.
		If (eventArgs.Modifiers = Keys.Control) And (eventArgs.KeyCode = Keys.K) Then
		ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then 
			BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyCode = 0
		End If
	End Sub
	
	Private Sub GlobalJctForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CommonControls.AddOrRemoveControlBox(Me, False)
        CommonControls.SetFonts(Me)
		
		ChangesMade = False 'no changes reset flag
        Me.ForeColor = System.Drawing.SystemColors.WindowText 'turn off topmost panel
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
	
    Private Sub GRD_SpecificJctChanges_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificJctChanges.AfterEdit
        'FINAL DATA ENTRY IN THE EDIT GRID BOX
        ColOnFocusGEJct = 0
        RowOnFocusGEJct = 0
    End Sub
	
	Private Sub GRD_SpecificJctChanges_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificJctChanges.ComboCloseUp
		ColOnFocusGEJct = 0
		RowOnFocusGEJct = 0
		
		With GRD_SpecificJctChanges
			' Nothing changes when the chosen text equals the cell text. Otherwise the cell takes
			' the new text, and the text is stored in the global for the combo kind held in
			' flexcpData.
			If .EditText = .TextMatrix(eventArgs.Row, eventArgs.Col) Then
				Exit Sub
			End If
			
			Dim NewData As String = .EditText
			.TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText

            Select Case .Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
				
                Case geEditJctGridComboBoxesEnum.geJctShowOnWorkspaceCombo
                    geJctShowOnWorkspaceComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
				Case geEditJctGridComboBoxesEnum.geJctInitialPressureCombo
					geJctInitialPressureComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
				Case geEditJctGridComboBoxesEnum.geJctInitialTemperatureCombo
					geJctInitialTemperatureComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
				Case geEditJctGridComboBoxesEnum.geJctConstraintsCombo
					geJctConstraintsComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
				Case geEditJctGridComboBoxesEnum.geJctNotesCombo
					geJctNotesComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
				Case geEditJctGridComboBoxesEnum.geJctCostDBCombo
					geJctCostDBComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
				Case geEditJctGridComboBoxesEnum.geJctEnergyCostDBCombo
					geJctEnergyCostDBComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
				Case geEditJctGridComboBoxesEnum.geJctDesignLimitsCombo
					geJctDesignLimitsComboText = CStr(.Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col))
			End Select
		End With
	End Sub

    ''' <summary>
    ''' Double-click toggles the current row between collapsed and expanded.
    ''' </summary>
    Private Sub GRD_SpecificJctChanges_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_SpecificJctChanges.DoubleClick
        Dim row As Integer
        With GRD_SpecificJctChanges
            row = .Row
            If .IsCollapsed(row) Then
                .IsCollapsed(row) = False
            Else
                .IsCollapsed(row) = True
            End If
        End With 'GRD_SpecificJctChanges
    End Sub
	
	Private Sub GRD_SpecificJctChanges_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificJctChanges.BeforeEdit
		
		eventArgs.Cancel = False
		
		Try
			With GRD_SpecificJctChanges
				.ComboList = ""
				
				' Column 1 holds the check boxes and is always editable. Returning here leaves
				' Cancel False and skips the combo setup.
				If eventArgs.Col = 1 Then 'COPIED IN FROM TA CODE
					ColOnFocusGEJct = 0
					RowOnFocusGEJct = 0
					Exit Sub
				End If
                'Don't let the user edit parameter names
                If (eventArgs.Col <> 1) And (eventArgs.Col <> 2) Then
                    eventArgs.Cancel = True
                End If
                If .RowData(eventArgs.Row) = 0 Then
                    eventArgs.Cancel = True
                End If
				
				'Check for noedit combo, value = GridComboListEnum
				If .Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col) <> geEditJctGridComboBoxesEnum.geJctNoCombo Then
                    Dim ErrCode As Integer = 0
                    Select Case .Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
                        ' ErrCode becomes 1 when the edit source has no value for that parameter.
                        ' It is passed with the combo kind to FillGEJctGridComboLists to build the
                        ' choices.
                        Case geEditJctGridComboBoxesEnum.geJctShowOnWorkspaceCombo
                            If JctObj(0).ShowNameNum = 0 Then ErrCode = 1
                        Case geEditJctGridComboBoxesEnum.geJctInitialPressureCombo
                            ' While the common data form is open, its text boxes are checked;
                            ' otherwise the values already in JctObj(0) are checked.
                            If IsFormLoaded("Common Junction Data Edit") Then
                                If Len(GlobalJctCommonForm.TXT_InitialPressure.Text) <= 0 Then ErrCode = 1
                            Else
                                If JctObj(0).InitialPressure <= 0.0# Then ErrCode = 1
                            End If
                        Case geEditJctGridComboBoxesEnum.geJctInitialTemperatureCombo
                            If IsFormLoaded("Common Junction Data Edit") Then
                                If Len(GlobalJctCommonForm.TXT_InitialTemperature.Text) <= 0 Then ErrCode = 1
                            Else
                                If JctObj(0).InitialTemperature <= 0.0# Then ErrCode = 1
                            End If
                        Case geEditJctGridComboBoxesEnum.geJctNotesCombo
                            If EmptyString(JctObj(0).Notes) Then ErrCode = 1
                        Case geEditJctGridComboBoxesEnum.geJctConstraintsCombo
                            'IF NO CONSTRAINT CHOICE THEN INITIALIZE LIST
                            If .Cell(CellPropertySettings.flexcpValue, eventArgs.Row, 4, eventArgs.Row, 4) = 0 Then ErrCode = 1
                        Case geEditJctGridComboBoxesEnum.geJctCostDBCombo
                            If JctObj(0).IsAllCostDBsSelected(False) Or JctObj(0).NumCostDBsUsed = 0 Then ErrCode = 1
                        Case geEditJctGridComboBoxesEnum.geJctEnergyCostDBCombo
                            If JctObj(0).IsAllCostDBsSelected(True) Or JctObj(0).NumEnergyCostDBsUsed = 0 Then ErrCode = 1
                        Case geEditJctGridComboBoxesEnum.geJctDesignLimitsCombo
                            If JctObj(0).NumDesignAlerts = 0 Then ErrCode = 1
                    End Select
                    .ComboList = FillGEJctGridComboLists(.Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col), ErrCode)
                Else
                    eventArgs.Cancel = True
                End If
			End With
			
        Catch excep As System.Exception
            WriteDebugLineToFile(excep.ToString, 0, "", 1, 0, False)
        End Try


    End Sub

    Private Sub UpdateAppliedJcts()

        ' Any change of data type clears the grid and hides its controls. Parameters must then be
        ' chosen again with the spec window before Apply is enabled.
        GRD_SpecificJctChanges.Rows = 0
        GRD_SpecificJctChanges.Visible = False
        'DATA SELECTION BUTTONS
        BTN_SelectData_All.Visible = False
        BTN_SelectData_Invert.Visible = False
        BTN_SelectData_None.Visible = False
        'Show Parameters Selected By User BUTTONS
        OPT_ShowGEParams_All.Visible = False
        OPT_ShowGEParams_Selected.Visible = False
        OPT_ShowGEParams_CollapseAll.Visible = False
        LBL_Parameters.Visible = False
        LBL_GridHidden.Visible = True
        BTN_OpenSpecWindow.Enabled = True
        BTN_ApplyChanges.Enabled = False

        Dim Index, DataTypeUsage As Integer

        'get the original list of selected junctions
        If GetOption(FRM_JunctionType, -1) = 0 Then
            CodeBase.JUNCTION.LoadJctsIntoList(LST_Junctions, 0, True, 0, False, False, True, True)
            ' jcttypeUsage follows jcttypeEnum, 0 for common and 1 for specific, and ChangeJctData
            ' branches on it.
            jcttypeUsage = 0
            BTN_OpenSpecWindow.Text = "&Select Common Junction Data..."
            LBL_GridHidden.Text = "Click 'Select Common Junction Data...' to Specify Parameters"
            'junction count is the number of selected junctions; feed junction type to determine how to count
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
        Else
            DataTypeUsage = CMB_JunctionTypes.SelectedItem.value
            'Load junctions of specific type into the list
            CodeBase.JUNCTION.LoadJctsIntoList(LST_Junctions, DataTypeUsage, True, 0, False, False, True, False)
            'initialize a specific junction object
            COMPDATA.DestroyJctObject(0, False, Index, True)
            'the flag is to show specific form data
            jcttypeUsage = 1
            BTN_OpenSpecWindow.Text = "Select " & JunctionTypeText(DataTypeUsage) & " Data..."
            LBL_GridHidden.Text = "Click 'Select " & JunctionTypeText(DataTypeUsage) & " Data...' to Specify Parameters"
            'junction count is the number of selected junctions; feed junction type to determine how to count
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
    End Sub

    Private Sub OPT_DisplayJcts_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DisplayJcts_All.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_DisplayJcts_All.Checked = False Then Exit Sub
        'reload the list and select the previously selected items
        LoadJctsIntoListAndSelect()

        'add junction type information to selected count
        If CommonControls.GetOption(FRM_JunctionType, -1) = 0 Then
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
        Else
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, _
                                 NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
    End Sub

    ''' <summary>
    ''' Unchecked junctions are removed from the list. OPT_DisplayJcts_All reloads them and restores
    ''' the checks.
    ''' </summary>
    Private Sub OPT_DisplayJcts_Selected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DisplayJcts_Selected.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_DisplayJcts_Selected.Checked = False Then Exit Sub
        'remove the unselected junctions from the list
        RemoveListBoxUnselectedItems(LST_Junctions)

        'add junction type information to selected count
        If GetOption(FRM_JunctionType, -1) = 0 Then
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
        Else
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, _
                                NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If

	End Sub
	
	Private Sub OPT_ShowGEParams_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowGEParams_All.CheckedChanged
        Dim r As Integer
        Dim c As C1FlexGridClassic

        If OPT_ShowGEParams_All.Checked = False Then Exit Sub

        c = GRD_SpecificJctChanges
        ' The loop starts at row 1, so row 0 is left as it is.
        For r = 1 To c.Rows - 1
            c.RowHidden(r) = False
            c.IsCollapsed(r) = False
        Next r

    End Sub
	
	Private Sub OPT_ShowGEParams_CollapseAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowGEParams_CollapseAll.CheckedChanged
        Dim r As Integer
        Dim c As C1FlexGridClassic

        If OPT_ShowGEParams_CollapseAll.Checked = False Then Exit Sub

        c = GRD_SpecificJctChanges
        For r = 1 To c.Rows - 1
            c.IsCollapsed(r) = True
        Next r

    End Sub
	
	Private Sub OPT_ShowGEParams_Selected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowGEParams_Selected.CheckedChanged
        Dim ShowGEParamsSelected As Boolean
		Dim c As C1FlexGridClassic
		
		Dim FirstSelectedTypeRow, Row As Integer
		Dim ThisRow, LastRow As Integer
		
		'used to locate the end of each category of parameters
		Dim LookForChildren As Boolean
		
		If OPT_ShowGEParams_Selected.Checked = False Then Exit Sub
		
		'hide the grid temporarily
		c = GRD_SpecificJctChanges
		LookForChildren = False
		FirstSelectedTypeRow = 1
		c.Visible = False
				
		'first expand all rows so that they may be manipulated
		For Row = 1 To c.Rows - 1
			c.IsCollapsed(Row) = False
			c.RowHidden(Row) = False
		Next Row
				
		' Rows are walked in groups, each ending at the row before one whose RowData is 0, or at
		' the last row. When a group ends, its unchecked rows are hidden if any of its rows is
		' checked. If none is checked, the group's first row is collapsed instead.
		' FirstSelectedTypeRow then moves past the row that ended the group.
		For Row = 1 To c.Rows - 1
			'check to see if the row is checked (selected by the user)
			If c.Cell(CellPropertySettings.flexcpChecked, Row, 1, Row, 1) = CellCheckedSettings.flexChecked Then
				ShowGEParamsSelected = True
			End If
			If (c.RowData(Row) = 0 And c.Cell(CellPropertySettings.flexcpChecked, Row, 1, Row, 1) <> CellCheckedSettings.flexChecked) Or Row = c.Rows - 1 Then
				If Row = c.Rows - 1 Then
					LastRow = Row
				Else
					LastRow = Row - 1
				End If
				LookForChildren = True
			End If
			
			If LookForChildren = True Then
				If ShowGEParamsSelected Then
					For ThisRow = FirstSelectedTypeRow To LastRow
						If c.Cell(CellPropertySettings.flexcpChecked, ThisRow, 1, ThisRow, 1) = CellCheckedSettings.flexUnchecked Then
							c.RowHidden(ThisRow) = True
						Else
							c.RowHidden(ThisRow) = False
						End If
					Next ThisRow
				Else
					c.IsCollapsed(FirstSelectedTypeRow) = True
				End If
				FirstSelectedTypeRow = Row + 1
				LookForChildren = False
				ShowGEParamsSelected = False
			End If
		Next Row

        'Show the grid for proper updating of screen
        c.Visible = True

    End Sub
	
	''' <summary>
	''' Checked is not tested, so this runs on both check and uncheck. Switching the option
	''' therefore runs both this handler and the Specific one, and each calls UpdateAppliedJcts.
	''' </summary>
	Private Sub OPT_JunctionTypes_Common_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_JunctionTypes_Common.CheckedChanged
        CMB_JunctionTypes.Enabled = False 'choose common data is turned on
        UpdateAppliedJcts() 'update changeable list
        'Notes on how to use the common form
        Dim UsersGuide As String
        'a. To open the proper fill form with the global change junction data in the 'Select Data to Change' box
        UsersGuide = "1. Select the junctions you want to change in the 'Junction List' at the left."
        UsersGuide &= vbCrLf & "2. Enter the parameter data in the 'Common Parameters' area at the lower left."
		UsersGuide = UsersGuide & vbCrLf & "3. Select the parameters you want to change in the 'Parameters to Change' list at the right."
        UsersGuide &= vbCrLf & "4. Click the 'Apply Selections' button to actually change the junction data."
        LBL_Notes.Text = UsersGuide
        LBL_Notes.Visible = False

    End Sub
	
	Private Sub OPT_JunctionTypes_Specific_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_JunctionTypes_Specific.CheckedChanged
        CMB_JunctionTypes.Enabled = True 'choose specific data is turned on
        UpdateAppliedJcts() 'update changeable list
        'Notes on how to use the specific form
        Dim UsersGuide As String
        'a. To open the proper fill form with the global change junction data in the 'Select Data to Change' box
        UsersGuide = "1. Select the junctions you want to change in the 'Junction List' at the left."
        UsersGuide &= vbCrLf & "2. Click the 'Select Specific Junction Data' button to specify parameters you want to change."
        UsersGuide &= vbCrLf & "3. Select the parameters you want to change in the 'Parameters to Change' list at the right."
        UsersGuide &= vbCrLf & "4. Click the 'Apply Selections' button to actually change the junction data."
        LBL_Notes.Text = UsersGuide
        LBL_Notes.Visible = False
    End Sub
	
	Private Sub BTN_Select_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_All.Click
        ' Select all items in a checked list box
        ListSelect(IndexListOptionEnum.indexSelectAll, LST_Junctions, True)
        'Display number of selected junctions
        If CommonControls.GetOption(FRM_JunctionType, -1) = 0 Then
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
        Else
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
    End Sub
	
	Private Sub BTN_Select_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Invert.Click
        ' Invert all items in a checked list box
        ListSelect(IndexListOptionEnum.indexInvert, LST_Junctions, True)
        'Display number of selected junctions
        If CommonControls.GetOption(FRM_JunctionType, -1) = 0 Then
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
        Else
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
    End Sub
	
	Private Sub BTN_Select_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_None.Click
        ' Unselect all items in a checked list box
        ListSelect(IndexListOptionEnum.indexUnselectAll, LST_Junctions, True)
        'Display number of selected junctions
        If GetOption(FRM_JunctionType, -1) = 0 Then
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
        Else
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
    End Sub
	
	Private Sub BTN_Select_Special_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Special.Click
        Dim SelectSpecialWin As SelectSpecialForm
        Dim i, Value, Index As Integer

        'this may take a while
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        SelectSpecialWin = New SelectSpecialForm
		With SelectSpecialWin
			
			.AllowOnlyObjType = 1
			
			'copy in which junctions are already selected
			For i = 0 To .LST_ShowJcts.AFTList.Count - 1
				Value = .LST_ShowJcts.AFTList.Item(i).Value
				Index = LST_Junctions.AFTListGetIndex(Value)
				If Index >= 0 Then
					If LST_Junctions.GetItemChecked(Index) = True Then
						.LST_ShowJcts.SetItemChecked(i, True)
					Else
						.LST_ShowJcts.SetItemChecked(i, False)
					End If
				End If
			Next 

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            SelectSpecialWin.ShowDialog()
            ' On cancel, the list is left unchanged.
            If FormWasCancelled(SelectSpecialWin) Then
                SelectSpecialWin.Dispose()
                Exit Sub
            End If
            'turn off visibility for speed
            LST_Junctions.Visible = False

            'check and uncheck the newly selected items
            For i = 0 To .LST_ShowJcts.AFTList.Count - 1
                Value = .LST_ShowJcts.AFTList.Item(i).Value
                Index = LST_Junctions.AFTListGetIndex(Value)
                If Index >= 0 Then
                    If .LST_ShowJcts.GetItemChecked(i) = True Then
                        LST_Junctions.SetItemChecked(Index, True)
                    Else
                        LST_Junctions.SetItemChecked(Index, False)
                    End If
                End If
            Next
            LST_Junctions.Visible = True
        End With
        SelectSpecialWin.Dispose()

        'Display number of selected junctions
        If GetOption(FRM_JunctionType, -1) = 0 Then
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
        Else
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
    End Sub
	
	Private Sub BTN_Select_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Workspace.Click
        'Added 8.7.08 at customer request during beta testing
        ' select junctions selected on workspace in a checked list box
        ListSelect(IndexListOptionEnum.indexSelectWorkspace, LST_Junctions, True)
        'Display number of selected junctions
        If CommonControls.GetOption(FRM_JunctionType, -1) = 0 Then
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
        Else
            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_Junctions, NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
    End Sub
	
	Private Sub BTN_SelectData_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectData_All.Click
        'select all data in the grid
        GridSelect(IndexListOptionEnum.indexSelectAll, GRD_SpecificJctChanges, True)
        GRD_SpecificJctChanges.Visible = True
    End Sub
	
	Private Sub BTN_SelectData_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectData_Invert.Click
        'invert data selection in the grid
        GridSelect(IndexListOptionEnum.indexInvert, GRD_SpecificJctChanges, True)
        GRD_SpecificJctChanges.Visible = True
    End Sub
	
	Private Sub BTN_SelectData_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectData_None.Click
        'unselect all data in the grid
        GridSelect(IndexListOptionEnum.indexUnselectAll, GRD_SpecificJctChanges, True)
        GRD_SpecificJctChanges.Visible = True
    End Sub
	
	Private Sub GRD_SpecificJctChanges_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_SpecificJctChanges.MouseClick
        GridClickCheck(GRD_SpecificJctChanges)
    End Sub
End Class
