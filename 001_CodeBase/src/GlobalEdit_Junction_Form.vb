' Provides a global-edit dialog that copies one set of junction parameters onto many checked
' junctions at once. ShowForm fills the type and existing-junction combos, loads the junction
' list, chooses a starting mode from the workspace selection and shows the form modally. A dummy
' junction at index 0 is filled through a junction data window or copied from an existing
' junction, and FillEditGrid lays its values out in GRD_SpecificJctChanges. Apply copies the
' checked rows from junction 0 into every checked junction, using the mode stored in jcttypeUsage.
' OK releases the junction backup and Cancel restores it, and both destroy the dummy junction.
' Option Compare Text makes every string = in this file case-insensitive, including the CustomName
' = "None" tests.
Option Compare Text

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class GlobalEdit_Junction_Form
	Dim CloseFormFlag As Boolean
	''' <summary>
	''' Cleared in the Load handler and set on the first successful Apply. It makes the backup
	''' happen only once and makes Cancel ask before restoring.
	''' </summary>
	Dim ChangesMade As Boolean
	''' <summary>
	''' Holds 0, 1 or 2, matching jcttypeEnum. UpdateAppliedJcts sets it as a plain integer for the
	''' chosen mode, and ChangeJctData both branches on it and passes it to CopyDataFromGrid.
	''' </summary>
	Dim jcttypeUsage As Integer
	''' <summary>
	''' These focus trackers are reset to zero in the grid's AfterEdit, ComboCloseUp and BeforeEdit
	''' handlers.
	''' </summary>
	Dim ColOnFocusGEJct As Integer
	Dim RowOnFocusGEJct As Integer
	''' <summary>
	''' Stays True until the Load handler runs. While it is True, the Existing option and
	''' existing-junction combo handlers skip their grid setup, so ShowForm can preset those
	''' controls before the form is first displayed.
	''' </summary>
	Dim LoadFlag As Boolean = True
    ''' <summary>
    ''' Current directions step (1 to 5). BTN_Directions uses it to redraw the same step, and the
    ''' flash timer uses it to pick which number picture to blink.
    ''' </summary>
    Dim StepNumber = 1

    ''' <summary>
    ''' Indexes 0 to 5 map to pictures 1, 2, 3a, 3b, 4 and 5, in the order MakeNumberImageLists adds
    ''' them. Directions_SetupForNextStep indexes these lists directly, so they must be filled
    ''' before its first call.
    ''' </summary>
    Dim EnabledNumberImages As New List(Of Bitmap)
    Dim DisabledNumberImages As New List(Of Bitmap)
    ''' <summary>
    ''' Blink state for TIM_DirectionsFlash. FlashOn toggles on every tick, and NumFlashes counts
    ''' completed on/off cycles.
    ''' </summary>
    Dim FlashOn As Boolean = False
    Dim NumFlashes As Integer = 0
    ''' <summary>
    ''' The label colour marks the current step's heading, and the image colour is the back colour
    ''' behind the current step's number picture.
    ''' </summary>
    Dim CurrentStepColorLabel As Color = System.Drawing.Color.DarkTurquoise
    Dim CurrentStepColorImage As Color = ControlPaint.Light(Color.Turquoise)
    ''' <summary>
    ''' Clears the form's controls as it closes. Any exception is caught and only its message is
    ''' kept, so a closing error never reaches the caller.
    ''' </summary>
    Private Sub FrmClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try
            'Clear data from any controls on the form
            DisposeControls(Me)
        Catch exceptionErr As Exception
			Dim ErrMessage As String = exceptionErr.Message 'Created to handle a never ending error loop, which was observed during testing.
		End Try
	End Sub

    ''' <summary>
    ''' Members take the implicit values 0, 1 and 2. UpdateAppliedJcts assigns those integers
    ''' literally, so reordering the members would change which copy path ChangeJctData takes.
    ''' </summary>
    Private Enum jcttypeEnum
        jcttypeCommon 'Changes applied will be to all junction types
        jcttypeSpecific 'Changes applied will be to only those junctions (specified in the junction list window) of the same type as the current junction
        jcttypeExisting 'Changes applied will be to junctions that are all copies of a selected, existing junction
    End Enum

    ''' <summary>
    ''' Index -1 means the dialog was opened from the menu and the workspace selection decides the
    ''' starting mode. 0 starts in Common, and any other value is taken as a junction type to
    ''' preselect. The call blocks in ShowDialog until the form closes.
    ''' </summary>
    Friend Sub ShowForm(ByRef Index As Integer)
        ' In EXE_Mode every runtime error in this routine skips to the next statement instead of
        ' propagating.
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim cnt As Integer = 0
        Dim NumErrors As Integer
        Dim JctTypeUsed As Integer

        ' Must run before any Directions_SetupForNextStep call below, because that routine reads
        ' the image lists by index.
        MakeNumberImageLists()

        'Fill junction type combo list
        CMB_JunctionTypes.Sorted = False
        ' Keyed by display text, so the types come out alphabetically after the fixed "Common"
        ' entry. Types 1 to 29 are listed only if they are valid for the app and at least one
        ' junction of that type exists. SortedList.Add throws on a duplicate key, so two types
        ' with the same text would raise an error here.
        Dim JunctionTypeDict As New SortedList(Of String, Integer)
        For i = 1 To 29
            If IsJctTypeValidForApp(i) Then
                If NumberOfComponentTypes(i) > 0 Then
                    JunctionTypeDict.Add(JunctionTypeText(i), i)
                End If
            End If
        Next i
        ' Entries are added between BindStart and BindEnd so the combo is rebuilt as one batch.
        With CMB_JunctionTypes
            .BindStart()
            ' Value 0 is the Common entry. Elsewhere in the form, a selected value of 0 together
            ' with the Specific option means all junction types.
            .AFTListAdd("Common", 0)
            For Each kvp As KeyValuePair(Of String, Integer) In JunctionTypeDict
                .AFTListAdd(kvp.Key, kvp.Value)
            Next kvp
            .BindEnd()
        End With

        LoadExistingJunctions()

	    ' Uses the same arguments as the Common branch of UpdateAppliedJcts, so the list starts
	    ' with junctions of every type.
	    LoadJctsIntoList(LST_Junctions, 0, True, 0, False, False, True, True, -1)
        ' If this option was not already checked, the assignment raises its CheckedChanged
        ' handler, which reloads the list and keeps the checks.
        OPT_DisplayJcts_All.Checked = True

        'Get jcttypeUsage variable set based upon what junctions are selected
        Select Case Index
            ' Picks the starting mode from how many junctions are selected on the workspace.
            Case -1 'Selected 'Global Edit' from menu
                ' With nothing selected, the dialog starts at step 2 in Specific mode with the
                ' Common entry chosen.
                If SelectedObjs.NumSelectedJcts = 0 Then 'No junctions are selected in workspace
                    OPT_JunctionTypes_Specific.Checked = True
                    CMB_JunctionTypes.AFTListSetSelectedItem(0, True)
                    Directions_SetupForNextStep(2)
                ElseIf SelectedObjs.NumSelectedJcts = 1 Then 'A single junction is selected in workspace
                    ' With exactly one junction selected, the dialog starts at step 3 in Existing
                    ' mode, with that junction's type shown and the junction itself preset as the
                    ' copy source.
                    Dim singleJct As Integer = SelectedObjs.GetSelectedJct(1)
                    JctTypeUsed = JctObj(singleJct).JctType
                    Directions_SetupForNextStep(3)
                    CMB_JunctionTypes.SelectedIndex = CMB_JunctionTypes.AFTListGetIndex(JctTypeUsed)
                    OPT_JunctionTypes_Existing.Checked = True
                    CMB_ExistingJunctions.AFTListSetSelectedItem(singleJct, True)
                Else ' Multiple junctions are selected in workspace
                    ' JctTypeUsed stays 0 until the first selected junction sets it, and becomes
                    ' -1 as soon as a second type appears. For example, selected types 5, 5, 7
                    ' give 5, then 5, then -1, and the loop exits.
                    JctTypeUsed = 0
                    For i = 1 To SelectedObjs.NumSelectedJcts
                        If JctTypeUsed = 0 Then 'We haven't found a object, so don't worry about it
                            JctTypeUsed = JctObj(SelectedObjs.GetSelectedJct(i)).JctType
                        Else
                            If JctTypeUsed = JctObj(SelectedObjs.GetSelectedJct(i)).JctType Then 'The same object type as before; no change to variable keeping track
                            Else 'The objects are different
                                JctTypeUsed = -1
                                Exit For
                            End If
                        End If
                    Next i
                    Directions_SetupForNextStep(2)
                End If
                ' Runs for zero or several selected junctions. Mixed types (-1) or none (0) fall
                ' back to Common. A single shared type is preselected, and index 0 is used if that
                ' type has no entry in the combo.
                If SelectedObjs.NumSelectedJcts <> 1 Then
                    If JctTypeUsed <= 0 Then
                        OPT_JunctionTypes_Specific.Checked = True
                        CMB_JunctionTypes.AFTListSetSelectedItem(0, True)
                    Else
                        OPT_JunctionTypes_Specific.Checked = True
                        CMB_JunctionTypes.SelectedIndex = CMB_JunctionTypes.AFTListGetIndex(JctTypeUsed)
                        If CMB_JunctionTypes.SelectedIndex < 0 Then CMB_JunctionTypes.SelectedIndex = 0
                    End If
                End If
            ' Same start as an empty workspace selection: Specific mode on the Common entry, step
            ' 2.
            Case 0 'Chose a junction that is losing common data object
                OPT_JunctionTypes_Specific.Checked = True
                CMB_JunctionTypes.AFTListSetSelectedItem(0, True)
                Directions_SetupForNextStep(2)
            Case Else
                ' Index is used as a junction type value to select in the type combo.
                OPT_JunctionTypes_Specific.Checked = True
                CMB_JunctionTypes.AFTListSetSelectedItem(Index, True)
                Directions_SetupForNextStep(2)
        End Select
	    
        ' Parameter display starts with every grid row shown before the modal loop begins.
        OPT_ShowGEParams_All.Checked = True
        ShowDialog()
    End Sub


    ''' <summary>
    ''' Validates that at least one junction and at least one parameter row are checked, backs up
    ''' all junctions before the first apply, then copies the checked grid data into the checked
    ''' junctions.
    ''' </summary>
    Private Sub BTN_ApplyChanges_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ApplyChanges.Click
        If EXE_Mode Then On Error Resume Next

        Dim ErrMessage As String
        ' Starts False, so the parameter scan below always runs once a junction is checked.
        Dim ParamsIndexed As Boolean = False
        If Me.LST_Junctions.CheckedItems.Count = 0 Then
            ErrMessage = "No junctions are selected. First select at least one junction before making changes."
        Else
            If Not ParamsIndexed = True Then
                Dim x As Integer
                With GRD_SpecificJctChanges
                    x = 0
                    ' Stops at the first row whose column 1 check box is set. Unlike
                    ' NumPropertiesSetToApply, this scan starts at row 0 and does not skip heading
                    ' rows whose RowData is 0.
                    Do While ParamsIndexed = False And x <= (.Rows - 1)
                        If .Cell(CellPropertySettings.flexcpChecked, x, 1) = CellCheckedSettings.flexChecked Then ParamsIndexed = True
                        x = x + 1
                    Loop
                    If Not ParamsIndexed = True Then
                        ErrMessage = "No parameters are selected. First select at least one parameter before making changes."
                    End If
                End With
            End If
        End If
        ' ErrMessage is Nothing when both checks pass, and IsNullOrEmpty treats that as empty, so
        ' the apply branch runs.
        If Not String.IsNullOrEmpty(ErrMessage) Then
            ErrMessage = ErrMessage & " No changes were made."
            ShowMessage(ErrMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        Else
            ' The backup is taken only before the first apply, so Cancel returns every junction to
            ' its state from before the dialog opened, even after several applies.
            If Not ChangesMade Then
                ChangesMade = True
                ObjectBackup.SaveObjects(backupEnum.backupJunctions)
            End If
            Cursor.Current = Cursors.WaitCursor
            ChangeJctData() 'Apply Changes
            ' Repaints the workspace diagram so the changed junctions are redrawn.
            FORMWorkspace.DiagramWS.Invalidate()
            ChangesMade = True
            Cursor.Current = Cursors.Default
            FLY_ChangesApplied.ShowPopup()
            ' Moves the directions to step 5 and allows OK, which commits the changes.
            Directions_SetupForNextStep(5)
            BTN_OK.Enabled = True
        End If
	End Sub
	
	
    ''' <summary>
    ''' If changes were applied and the user confirms, restores the junction backup. Either way it
    ''' destroys the dummy junction and closes both this form and the common junction edit form.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

        Dim ErrMessage As String
        If ChangesMade Then
            ErrMessage = "Are you sure you want to cancel all global changes to junctions?"
            Dim response As System.Windows.Forms.DialogResult = ShowMessage(ErrMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

            If response = System.Windows.Forms.DialogResult.No Then
                ' Setting DialogResult to None keeps the dialog open when the user answers No.
                Me.DialogResult = System.Windows.Forms.DialogResult.None
                Exit Sub
            Else
                ObjectBackup.RestoreObjects(backupEnum.backupJunctions)
            End If
        Else
            'No changes have been made, so just exit.
        End If

        'MatTrans - destroy all components, other than actual Junctions
        DestroyJctObject(0, False, 0, True)

        ' Closing here runs FrmClosing, which clears the form's controls.
        Me.Close()

        ' Refers to the default instance of GlobalEdit_JctCommon_Form, which is also the instance
        ' BeforeEdit reads its text boxes from.
        Call GlobalEdit_JctCommon_Form.Close()

	End Sub
	
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        ' Opens the help topic for global junction editing, and F1 in the KeyDown handler reaches
        ' the same call.
        AFTHelp(HelpEnum.Global_Junction_Editing).OpenHelpFile()

    End Sub
	
	''' <summary>
	''' Commits the edit. It first checks for model output and leaves if a model is running.
	''' Otherwise it marks the model unsaved, releases the backup so the changes stay, refreshes the
	''' checked junctions' images and labels, destroys the dummy junction and closes.
	''' </summary>
	Private Sub BTN_OK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles BTN_OK.Click
		
		'Force looking for output and exiting on any button click on the form.
		Dim ModelRunning As Boolean
		' ModelRunning is read back after this call. When it is True the form stays open and
		' nothing is committed.
		Call ClearOutputWindows(False, True, True, ModelRunning, False)
		If ModelRunning Then Exit Sub
		
		ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
		Call SetModelStatus(False, False, True)
		
        ' Once released, the backup can no longer be restored, so the changes applied so far
        ' become permanent.
        ObjectBackup.ReleaseObjects(backupEnum.backupJunctions)

        Dim x As Integer
        Dim jctIndex As Integer
        ' Each list item's Value is the junction's array index. Only checked junctions get their
        ' image size and label refreshed.
        For x = 0 To LST_Junctions.AFTList.Count - 1
		    If LST_Junctions.GetItemChecked(x) Then
                jctIndex = LST_Junctions.AFTList(x).Value
				JctObj(jctIndex).UpdateJctImageSize()
			    JctObj(jctIndex).UpdateJctImageSize()
			    JctObj(jctIndex).UpdateJctLabel(True)
            End If
        Next x

        ' The dummy junction at index 0 is destroyed on the OK path too, so it never outlives the
        ' dialog.
        DestroyJctObject(0, False, 0, True)
        ' Reloads the undefined-objects lists, since applied data can change which junctions count
        ' as defined.
        FORMWorkspace.UndefinedObjectsForm1.LoadListBoxes()
        Me.Close()
	End Sub
	
    Private Sub LST_Junctions_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LST_Junctions.MouseUp
        ' Checking an item with the mouse can change the count of applied junctions, so the
        ' directions step is re-evaluated.
        CheckForStepFour()
    End Sub

    Private Sub LST_Junctions_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Junctions.SelectedIndexChanged

        ' The count label uses every junction (MaxJctIndex) as the total for Common, and the
        ' number of junctions of the chosen type otherwise. This test and label update are
        ' repeated after each list-changing action in the form.
        If OPT_JunctionTypes_Specific.Checked And Me.CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, MaxJctIndex, "Selected:")
        Else
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, NumberOfComponentTypes(Me.CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If

    End Sub
	
    ''' <summary>
    ''' Builds a fresh dummy junction of the chosen type at index 0, lets the user fill it in a data
    ''' window, then shows its values in the grid. If the window is cancelled, the grid is hidden
    ''' again and the dummy is destroyed.
    ''' </summary>
    Private Sub BTN_OpenSpecWindow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OpenSpecWindow.Click

	    ' The selected combo item's value is the junction type, or 0 for Common.
	    Dim jcttype As Integer = Me.CMB_JunctionTypes.SelectedItem.value
		Dim i As Integer
		Dim JctToNameAs As Integer
		
		
		' An empty junction list means there is nothing to edit, so the message names the chosen
		' type and no dummy is built.
		If LST_Junctions.AFTList.Count = 0 Then
			Cursor.Current = Cursors.Default
            Dim ErrMessage As String = "There are no " & JunctionTypeText(jcttype) & " junctions in this model. Cannot select data."
            ShowMessage(ErrMessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

        Else

            'MatTrans - destroy all components, other than actual Junctions
            DestroyJctObject(0, False, JctToNameAs, True)
            'Create a dummy junction to use the specific junction form for setup
            CreateJctObject("", 0, jcttype, False, JctToNameAs)
            'Initialize workspace variables to accommodate a dummy junction
            FORMWorkspace.WorkspaceJctIndex = 0

            'Show specific junction window
            Dim SpecFormCancelled As Boolean = False
            ' Common uses its own modal form for shared junction data. A Cancel result from that
            ' form counts as a cancelled setup.
            If OPT_JunctionTypes_Specific.Checked And Me.CMB_JunctionTypes.AFTListSelectedValue = 0 Then 'Show the common junction form
                Dim JctCommonEditForm As New GlobalEdit_JctCommon_Form
                Dim DialogResult As System.Windows.Forms.DialogResult = JctCommonEditForm.ShowDialog
                If DialogResult = System.Windows.Forms.DialogResult.Cancel Then SpecFormCancelled = True
            ElseIf OPT_JunctionTypes_Specific.Checked Then
                ' A specific type opens the normal junction data window in global-edit usage for
                ' the dummy junction.
                ShowJctSpecForm(1, SpecFormCancelled, specwinUsageEnum.specwinUsageGlobalEdit, 0)
            End If
            ' In Existing mode neither window is shown and SpecFormCancelled stays False, so the
            ' grid is always set up.
            If SpecFormCancelled And Not OPT_JunctionTypes_Existing.Checked Then
                'User cancelled from Specific Junction Data form; reset to don't show the grid
                GRD_SpecificJctChanges.Rows = 0
                GRD_SpecificJctChanges.Visible = False
                BTN_SelectData_All.Visible = False
                BTN_SelectData_Invert.Visible = False
                BTN_SelectData_None.Visible = False
                OPT_ShowGEParams_All.Visible = False
                OPT_ShowGEParams_Selected.Visible = False
                OPT_ShowGEParams_CollapseAll.Visible = False

                'MatTrans - destroy all components, other than actual Junctions
                DestroyJctObject(0, False, JctToNameAs, True)
            Else
                'User selected component type; set it up
                SetupEditGrid()
            End If

        End If
	End Sub
	
    ''' <summary>
    ''' Shows the parameter grid and its controls, fills the grid from junction 0 according to the
    ''' current mode, then formats the grid as an outline tree. Moves the directions to step 3.
    ''' </summary>
    Private Sub SetupEditGrid()
		
		Dim i As Integer
		
        Directions_SetupForNextStep(3)

        BTN_SelectData_All.Visible = True
        BTN_SelectData_Invert.Visible = True
        BTN_SelectData_None.Visible = True
        LBL_Parameters.Visible = True
		LBL_Parameters.Enabled = True
		BTN_ApplyChanges.Enabled = True
		OPT_ShowGEParams_All.Visible = True
		OPT_ShowGEParams_Selected.Visible = True
		OPT_ShowGEParams_CollapseAll.Visible = True
        GRD_SpecificJctChanges.Visible = True
        GRD_SpecificJctChanges.ColAlignment(3) = AlignmentSettings.flexAlignLeftCenter
        GRD_SpecificJctChanges.ColAlignment(4) = AlignmentSettings.flexAlignLeftCenter
		
        'Add the selected property names and component attribute values to the C1 grid on the Junction Data Edit Form
        Dim ReturnVal As Boolean
        ' The mode test here matches UpdateAppliedJcts: Specific with value 0 is Common, Specific
        ' with a type is a single type, and otherwise Existing.
        If OPT_JunctionTypes_Specific.Checked And Me.CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            JctObj(0).FillEditGridJctCommon(GRD_SpecificJctChanges, JctObj(0), True)
        ElseIf OPT_JunctionTypes_Specific.Checked Then
            ReturnVal = JctObj(0).FillEditGrid(GRD_SpecificJctChanges)
        ElseIf OPT_JunctionTypes_Existing.Checked Then
            ' In Existing mode, the dummy is rebuilt only when none exists. It is created with the
            ' selected type and copied from the chosen existing junction, unless the blank entry
            ' (value 0) is selected.
            If JctObj(0) Is Nothing Then
                DestroyJctObject(0, False, 0, True)
                Dim dummyString As String = ""
                Dim JctToNameAs As Integer
                CreateJctObject(dummyString, 0, CMB_JunctionTypes.AFTListSelectedValue, False, JctToNameAs)
                If CMB_ExistingJunctions.AFTListSelectedValue > 0 Then JctObj(0).CopyMeFrom(JctObj(CMB_ExistingJunctions.AFTListSelectedValue), 1)
            End If
            ReturnVal = JctObj(0).FillEditGrid(GRD_SpecificJctChanges)
        End If

        'Modify the grid display options
        With GRD_SpecificJctChanges
            ' Column 0 holds the outline tree with symbols, and cells merge by outline. The column
            ' sizing calls pass extra width arguments of 10, 20 and 5 for column 1, column 2 and
            ' the remaining columns.
            .ShowButtons = CType(2, ShowButtonsEnum)
            .MergeCells = MergeSettings.flexMergeOutline
            .GridLines = GridStyleSettings.flexGridFlatHorz
            .OutlineCol = 0
            .OutlineBar = OutlineBarSettings.flexOutlineBarSymbols
            .ColWidth(0) = 20
            .AutoSizeCols(1, 1, 10)
            .AutoSizeCols(2, 2, 20)
            .AutoSizeCols(3, .Cols - 1, 5)
        End With

        ' Puts the grid cursor on the top-left cell after the grid is rebuilt.
        GRD_SpecificJctChanges.Select(0, 0)

    End Sub

	''' <summary>
	''' Reloads the junction list for the current type while keeping the user's checks. It saves the
	''' checked items, reloads the list, then restores the checks for any items still present.
	''' Nothing happens when the model has no junctions.
	''' </summary>
	Private Sub LoadJctsIntoListAndSelect()
		If EXE_Mode Then On Error Resume Next
		
		Dim i As Integer
		' This is the item count before the reload, not the number checked, and it is passed on
		' when the checks are restored.
		Dim selectedJcts As Integer = Me.LST_Junctions.AFTList.Count
		Dim xSelectedType As Integer
		Dim SelectedJctArray(1) As Integer
		
		If MaxJctIndex = 0 Then GoTo Add_Exit
		
		Call SaveItemsInListToArray(LST_Junctions, SelectedJctArray, True)
	
        If OPT_JunctionTypes_Specific.Checked And Me.CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            xSelectedType = 0
        Else
            xSelectedType = Me.CMB_JunctionTypes.AFTListSelectedValue
        End If

        ' The two calls differ only in the eighth argument: True when every type is listed, False
        ' for a single type.
        If xSelectedType = 0 Then
            LoadJctsIntoList(LST_Junctions, xSelectedType, False, 0, False, False, True, True, -1)
        Else
            LoadJctsIntoList(LST_Junctions, xSelectedType, False, 0, False, False, True, False, -1)
        End If
        Call SelectItemsInListFromArray(Me.LST_Junctions, SelectedJctArray, selectedJcts, False)

        If OPT_JunctionTypes_Specific.Checked And Me.CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, MaxJctIndex, "Selected:")
        Else
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, NumberOfComponentTypes(Me.CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If

' Target of the early exit when MaxJctIndex is 0.
Add_Exit:
	End Sub

	''' <summary>
	''' Copies the checked grid rows from dummy junction 0 into each checked junction. In Specific
	''' and Existing modes it gathers per-junction errors and clears a junction's custom scenario
	''' name if its data changed. It then refreshes attached pipe elevations and the junction's
	''' view, marks the model unsolved, and lists any errors.
	''' </summary>
	Private Sub ChangeJctData()
		
		Dim i As Integer
        Dim jctIndex As Integer
        Dim RetVal As Boolean
		Dim JctDefinedStatus As Integer
		Dim xParamNumb As Integer
        Dim PipeIndex As Integer
        Dim StringToCompare As String = Nothing
        Dim AllAlerts As String
        Dim RetString As String
		Dim ErrorArray(1) As String
		If EXE_Mode Then On Error Resume Next
		
		Dim Cnt As Integer = 0
		Dim NumErrors As Integer
		' ErrorArray is filled from index 1. Cnt is the running error total, and xStart is the
		' next free slot. For example, a first junction with 2 errors fills slots 1 and 2 and sets
		' xStart to 3. A second junction with 3 errors fills slots 3 to 5 from its own errors 1 to
		' 3, since j - (xStart - 1) = 3 - 2 = 1.
		Dim xStart As Integer = 1
		Dim j As Integer
		Dim n As Integer
		
        For i = 0 To LST_Junctions.AFTList.Count - 1
		    If LST_Junctions.GetItemChecked(i) Then
                jctIndex = LST_Junctions.AFTList(i).Value
                Select Case jcttypeUsage
                    ' Common mode copies only and never sets StringToCompare. It stays Nothing,
                    ' which VB's = treats as equal to "", so the scenario comparison below is
                    ' skipped.
                    Case jcttypeEnum.jcttypeCommon
                        RetVal = JctObj(jctIndex).CopyDataFromGrid(JctObj(0), GRD_SpecificJctChanges, jcttypeUsage)
                    Case jcttypeEnum.jcttypeSpecific
                        ' Records the junction's data string before the copy, but only for
                        ' junctions with a custom name, so the comparison below can spot a change.
                        If Not JctObj(jctIndex).CustomName = "None" Then
                            StringToCompare = JctObj(jctIndex).BuildData(True, False)
                        Else
                            StringToCompare = ""
                        End If
                        RetVal = JctObj(jctIndex).CopyDataFromGrid(JctObj(0), GRD_SpecificJctChanges, jcttypeUsage)
                        ' Errors are gathered only when the copy reports success.
                        If RetVal = True Then
                            'add error checking to change data function for specific junctions
                            Cnt = Cnt + JctObj(jctIndex).GetNumErrorArray
                            ' ReDim Preserve grows the array to the new total while keeping the
                            ' errors already collected.
                            ReDim Preserve ErrorArray(Cnt)
                            For j = xStart To Cnt
                                ErrorArray(j) = JctObj(jctIndex).GetErrorArray(j - (xStart - 1))
                            Next j
                            xStart = Cnt + 1
                        End If
                    ' Existing mode follows the same snapshot, copy and error steps as Specific;
                    ' only jcttypeUsage passed to CopyDataFromGrid differs.
                    Case jcttypeEnum.jcttypeExisting
                        If Not JctObj(jctIndex).CustomName = "None" Then
                            StringToCompare = JctObj(jctIndex).BuildData(True, False)
                        Else
                            StringToCompare = ""
                        End If
                        RetVal = JctObj(jctIndex).CopyDataFromGrid(JctObj(0), GRD_SpecificJctChanges, jcttypeUsage)
                        If RetVal = True Then
                            'add error checking to change data function for specific junctions
                            Cnt = Cnt + JctObj(jctIndex).GetNumErrorArray
                            ReDim Preserve ErrorArray(Cnt)
                            For j = xStart To Cnt
                                ErrorArray(j) = JctObj(jctIndex).GetErrorArray(j - (xStart - 1))
                            Next j
                            xStart = Cnt + 1
                        End If
                End Select

                'check for changes in scenario data string
                If Not JctObj(jctIndex).CustomName = "None" And Not StringToCompare = "" Then
                    ' Rebuilds the data string after the copy and compares it with the snapshot.
                    ' If the comparison returns any non-null field, the junction no longer matches
                    ' its custom name, so that name is reset to "None".
                    Dim ScenarioDatatoCompare As String = JctObj(jctIndex).BuildData(True, False)
                    AllAlerts = ScenarioMgr.BuildJctScenarioData(3, StringToCompare, ScenarioDatatoCompare, "")
                    If Not AreAllFieldsNull(AllAlerts, 0) Then JctObj(jctIndex).CustomName = "None"
                End If
                ' Every checked junction is tagged with the current scenario path, whatever the
                ' mode.
                JctObj(jctIndex).ScenarioName = ScenarioMgr.CurrentPathName

                JctDefinedStatus = JctObj(jctIndex).IsJctDefined(False, False)

                'Update each junctions pipe's end elevations to show the effect of changing junction properties...
                If jctIndex > 0 Then
                    ' Pipes are walked from 1 to NumberOfPipes. A zero pipe index is skipped, and
                    ' the dummy junction at index 0 is never processed here.
                    For n = 1 To JctObj(jctIndex).NumberOfPipes
                        PipeIndex = JctObj(jctIndex).PipeIndex(n)
                        If PipeIndex > 0 Then
                            PipeObj(PipeIndex).SetEndElevationsToJcts()
                        End If
                    Next n
                End If
                'Refresh the display of the junction on the workspace
                JctObj(jctIndex).GoJunction.InvalidateViews()
			End If
        Next i
        ' set model defined status to False so user is forced to Solve Model again before saving
        SetModelDefinedStatus(0, True)
        'display errors if any
        If Cnt > 0 Then
            ' Duplicate error lines are removed first, and the list opens modally under the global
            ' junction editing help topic, unless the form already has a topic other than -1.
            Cursor.Current = Cursors.Default 'set cursor back to normal before showing errors
            Call RemDupsInStrArray(ErrorArray, Cnt, True)
            Dim NewForm As General_Info_Form = New General_Info_Form()
            With NewForm
                If .HelpTopic = -1 Then .HelpTopic = HelpEnum.Global_Junction_Editing
                .Text = "Junction Data Change Errors"
                .LBL_Header.Text = "List of Problem Junctions:"
                .ShowDataWithArray(0, 0, ErrorArray, Cnt, True, True)
            End With
            NewForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' A new type invalidates the current grid and list, so both are rebuilt for it.
    ''' </summary>
    Private Sub CMB_JunctionTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_JunctionTypes.SelectedIndexChanged
        UpdateAppliedJcts()

    End Sub
	
	''' <summary>
	''' F1 opens help the same way as the Help button. Ctrl+K is matched first and has no action.
	''' </summary>
	Private Sub GlobalJctForm_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
		ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then 'Open help section
			BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyCode = 0
		End If
	End Sub
	
	''' <summary>
	''' Sets Enter to press OK when the user preference asks for it, applies the form fonts and
	''' clears ChangesMade. Clearing LoadFlag here turns on the Existing-mode handlers.
	''' </summary>
	Private Sub GlobalJctForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        If GeneralPref.EnterToCloseForm = True Then
            Me.AcceptButton = BTN_OK
        Else
            Me.AcceptButton = Nothing
        End If
		AddOrRemoveControlBox(Me, False)
        SetFonts(Me)
		ChangesMade = False
        Me.ForeColor = SystemColors.WindowText
		Cursor.Current = Cursors.Default
		LoadFlag = False
		
	End Sub

    ''' <summary>
    ''' Only when the dummy junction's type is 17 does an edit pass its cell and new check state to
    ''' JPump.SetGlobalEditGridDependents, which can update related rows in the same grid.
    ''' </summary>
    Private Sub GRD_SpecificJctChanges_AfterEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificJctChanges.AfterEdit

        'Added GE junction type for use with the global GE grid fill routine (for setting elevation constraints manually in the 'Elevations' category)

        ColOnFocusGEJct = 0
        RowOnFocusGEJct = 0
        With GRD_SpecificJctChanges
            Dim changedValue As CellCheckedSettings
            If JctObj(0).JctType = 17 Then
                changedValue = CInt(.Cell(CellPropertySettings.flexcpChecked, eventArgs.Row, eventArgs.Col))
                JctObj(0).JPump.SetGlobalEditGridDependents(GRD_SpecificJctChanges, eventArgs.Row, eventArgs.Col, changedValue)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes the chosen combo text into the cell, then copies it into one of the shared
    ''' ge...ComboText variables. Which variable is chosen by the combo kind stored in the cell's
    ''' data.
    ''' </summary>
    Private Sub GRD_SpecificJctChanges_ComboCloseUp(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificJctChanges.ComboCloseUp
        ColOnFocusGEJct = 0
        RowOnFocusGEJct = 0

        With GRD_SpecificJctChanges
            'When a combo box closes, set the new text value in the cell...
            If Not .EditText = .TextMatrix(eventArgs.Row, eventArgs.Col) Then
                .TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText
                Dim ComboSourceForThisRow As Object = .Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col)

                Select Case ComboSourceForThisRow
                    Case geEditJctGridComboBoxesEnum.geJctShowOnWorkspaceCombo
                        geJctShowOnWorkspaceComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)
                    Case geEditJctGridComboBoxesEnum.geJctInitialPressureCombo
                        geJctInitialPressureComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)
                    Case geEditJctGridComboBoxesEnum.geJctInitialTemperatureCombo
                        geJctInitialTemperatureComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)
                    Case geEditJctGridComboBoxesEnum.geJctConstraintsCombo
                        geJctConstraintsComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)
                    Case geEditJctGridComboBoxesEnum.geJctNotesCombo
                        geJctNotesComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)
                    Case geEditJctGridComboBoxesEnum.geJctCostDBCombo
                        geJctCostDBComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)
                    Case geEditJctGridComboBoxesEnum.geJctEnergyCostDBCombo
                        geJctEnergyCostDBComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)
                    Case geEditJctGridComboBoxesEnum.geJctDesignLimitsCombo
                        geJctDesignLimitsComboText = .Cell(CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col)
                End Select
            End If
        End With

    End Sub

    ''' <summary>
    ''' Double-clicking toggles the outline node of the current row, expanding or collapsing the
    ''' rows under it.
    ''' </summary>
    Private Sub GRD_SpecificJctChanges_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles GRD_SpecificJctChanges.DoubleClick

        With GRD_SpecificJctChanges
            Dim i As Integer = .Row
            If .IsCollapsed(i) Then
                .IsCollapsed(i) = False
            Else
                .IsCollapsed(i) = True
            End If
        End With

    End Sub
    ''' <summary>
    ''' Decides whether a cell may be edited. Column 1 check boxes always may. Other columns except
    ''' 2 are cancelled, as are heading rows and cells without a combo kind. For a combo cell, it
    ''' builds the drop-down list, and NumErrors tells the list builder when the dummy junction's
    ''' own value does not support the edit.
    ''' </summary>
    Private Sub GRD_SpecificJctChanges_BeforeEdit(ByVal eventSender As Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificJctChanges.BeforeEdit
        eventArgs.Cancel = False

        Dim NumErrors As Integer

        'Since behavior of C1Input box when cancel is selected on LostFocus is problematic, need to put in some error checking to see if value in current cell is within range...
        Try
            'Add combo box list
            With GRD_SpecificJctChanges

                ' Cleared on every edit so a previous cell's drop-down list never carries over.
                .ComboList = ""
                If eventArgs.Col = 1 Then
                    ColOnFocusGEJct = 0
                    RowOnFocusGEJct = 0
                    Exit Sub
                ElseIf (eventArgs.Col <> 1 And eventArgs.Col <> 2) Then
                    ' Cancel is set but the code below still runs. Because it never sets Cancel
                    ' back to False, any earlier cancel stays in force, and only column 2 on a
                    ' parameter row with a combo can finish as editable.
                    eventArgs.Cancel = True
                End If

                'Make sure that row is a parameter value, not a description heading, when editing
                If .RowData(eventArgs.Row) = 0 Then eventArgs.Cancel = True

                ' The cell's data holds its combo kind, and geJctNoCombo marks a plain cell that
                ' is not edited here.
                If .Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col) <> geEditJctGridComboBoxesEnum.geJctNoCombo Then
                    NumErrors = 0

                    Select Case .Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col)
                        Case geEditJctGridComboBoxesEnum.geJctShowOnWorkspaceCombo
                            'Check for junction workspace value; if 'None' is selected, user should not be able to edit this cell
                            If JctObj(0).ShowNameNum = 0 Then NumErrors = 1
                        Case geEditJctGridComboBoxesEnum.geJctInitialPressureCombo
                            'Check for a value in the initial pressure field; if it's blank, user should not be able to edit this cell
                            If IsFormLoaded("Common Junction Data Edit") Then 'Common junction specific window is loaded...
                                If String.IsNullOrEmpty(GlobalEdit_JctCommon_Form.TXT_InitialPressure.Text) Then NumErrors = 1
                            Else
                                If JctObj(0).InitialPressure <= 0 Then NumErrors = 1
                            End If
                        Case geEditJctGridComboBoxesEnum.geJctInitialTemperatureCombo
                            'Check for a value in the initial temperature field; if it's blank, user should not be able to edit this cell
                            If IsFormLoaded("Common Junction Data Edit") Then 'Common junction specific window is loaded...
                                If String.IsNullOrEmpty(GlobalEdit_JctCommon_Form.TXT_InitialTemperature.Text) Then NumErrors = 1
                            Else
                                If JctObj(0).InitialTemperature <= 0 Then NumErrors = 1
                            End If
                        Case geEditJctGridComboBoxesEnum.geJctNotesCombo
                            'Check for a note in the junction Notes property for the current junction
                            If EmptyString(JctObj(0).Notes) Then NumErrors = 1
                        Case geEditJctGridComboBoxesEnum.geJctConstraintsCombo
                            ' The constraint combo depends on the value in column 4 of the same
                            ' row, and 0 there blocks the edit.
                            If .Cell(CellPropertySettings.flexcpValue, eventArgs.Row, 4) = 0 Then NumErrors = 1
                        Case geEditJctGridComboBoxesEnum.geJctCostDBCombo
                            'Check for a cost databases user data
                            Dim retVal As Boolean = False
                            'Only allow cost db current usage editing if 'All' database is selected
                            If JctObj(0).IsAllCostDBsSelected(retVal) Or JctObj(0).NumCostDBsUsed = 0 Then NumErrors = 1
                        Case geEditJctGridComboBoxesEnum.geJctEnergyCostDBCombo
                            'Check for a cost databases user data
                            Dim retVal As Boolean = True
                            'Only allow energy cost db current usage editing if 'All' database is selected
                            If JctObj(0).IsAllCostDBsSelected(retVal) Or JctObj(0).NumEnergyCostDBsUsed = 0 Then NumErrors = 1
                        Case geEditJctGridComboBoxesEnum.geJctDesignLimitsCombo
                            'Check for a design limit
                            If JctObj(0).NumDesignAlerts = 0 Then NumErrors = 1
                    End Select

                    ' The list is built from the combo kind and NumErrors together, so a blocked
                    ' cell still gets a list from the builder.
                    .ComboList = FillGEJctGridComboLists(CInt(.Cell(CellPropertySettings.flexcpData, eventArgs.Row, eventArgs.Col)), NumErrors)
                Else
                    eventArgs.Cancel = True
                End If
            End With
        Catch ex As Exception
            ' Exceptions are written to the debug file, and the edit goes ahead with whatever
            ' Cancel was already set.
            WriteDebugLineToFile(ex.ToString, 0, "", 1, 0, False)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the dialog whenever the target type or mode changes. It hides the grid and disables
    ''' Apply, reloads the junction list for the mode, sets jcttypeUsage and updates the data button
    ''' and hint text. In Specific and Existing modes it also destroys the dummy junction.
    ''' </summary>
    Private Sub UpdateAppliedJcts()
        'Remove formatting and code to update applied junctions if type of junctions that the changes are to be applied to has changed...
        With GRD_SpecificJctChanges
            .Rows = 0
            .Visible = False
        End With
        BTN_SelectData_All.Visible = False
        BTN_SelectData_Invert.Visible = False
        BTN_SelectData_None.Visible = False
        OPT_ShowGEParams_All.Visible = False
        OPT_ShowGEParams_Selected.Visible = False
        OPT_ShowGEParams_CollapseAll.Visible = False
        LBL_Parameters.Visible = False
        LBL_GridHidden.Visible = True
        BTN_ApplyChanges.Enabled = False

        Dim UserObjectSelectedtoLoad As Integer
        Dim xTempJct As Integer
        ' Common: all junctions are listed, jcttypeUsage is 0 and the count is out of MaxJctIndex.
        ' The dummy junction is left in place here.
        If OPT_JunctionTypes_Specific.Checked And Me.CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            LBL_ExistingInfo.Visible = False
            LBL_GridHidden.Visible = True
            LBL_GridHidden_Existing.Visible = False
            BTN_OpenSpecWindow.Enabled = True
            Call LoadJctsIntoList(LST_Junctions, 0, True, 0, False, False, True, True, -1) 'Select all junctions in list, as the grid is a common form that will be populated with all possible grid entries...
            jcttypeUsage = 0
            BTN_OpenSpecWindow.Text = "&Select Common Junction Data..."
            LBL_GridHidden.Text = "Click 'Select Common Junction Data...' to Specify Parameters"
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, MaxJctIndex, "Selected:")
        ElseIf OPT_JunctionTypes_Specific.Checked Then
            LBL_ExistingInfo.Visible = False
            LBL_GridHidden.Visible = True
            LBL_GridHidden_Existing.Visible = False
            BTN_OpenSpecWindow.Enabled = True
            ' Specific: the list holds only the chosen type, and jcttypeUsage is 1.
            UserObjectSelectedtoLoad = Me.CMB_JunctionTypes.SelectedItem.value
            Call LoadJctsIntoList(LST_Junctions, UserObjectSelectedtoLoad, True, 0, False, False, True, False, -1) 'Select all junctions in list
            ' Destroying the dummy makes the next data window build a new one of the newly chosen
            ' type.
            Call DestroyJctObject(0, False, xTempJct, True)
            jcttypeUsage = 1

            BTN_OpenSpecWindow.Text = "Select " & JunctionTypeText(UserObjectSelectedtoLoad) & " Data..."
            LBL_GridHidden.Text = "Click 'Select " & JunctionTypeText(UserObjectSelectedtoLoad) & " Data...' to Specify Parameters"

            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, NumberOfComponentTypes(Me.CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        ElseIf OPT_JunctionTypes_Existing.Checked Then
            LBL_GridHidden.Visible = False
            BTN_OpenSpecWindow.Enabled = False
            ' Existing: the type comes from the chosen source junction, or from the type combo
            ' while the blank entry is selected. jcttypeUsage is 2.
            If CMB_ExistingJunctions.AFTListSelectedValue > 0 Then
                UserObjectSelectedtoLoad = JctObj(CMB_ExistingJunctions.SelectedItem.value).JctType
                LBL_ExistingInfo.Visible = True
                ' The info label shows "J" followed by the source junction's name text from the
                ' combo.
                LBL_ExistingInfo.Text = "Data Copied From J" & CMB_ExistingJunctions.AFTListSelectedNameText
            Else
                UserObjectSelectedtoLoad = CMB_JunctionTypes.AFTListSelectedValue
            End If
            Call LoadJctsIntoList(LST_Junctions, UserObjectSelectedtoLoad, True, 0, False, False, True, False, -1)
            Call DestroyJctObject(0, False, xTempJct, True)
            jcttypeUsage = 2
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, NumberOfComponentTypes(UserObjectSelectedtoLoad), "Selected:")
            ' Keeps the type combo showing the source junction's type.
            CMB_JunctionTypes.AFTListSetSelectedItem(UserObjectSelectedtoLoad, True)
        End If
    End Sub

    ''' <summary>
    ''' Fires on both check and uncheck, and acts only when this option becomes checked. It restores
    ''' the full list for the current type and keeps existing checks.
    ''' </summary>
    Private Sub OPT_DisplayJcts_All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DisplayJcts_All.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_DisplayJcts_All.Checked = False Then Exit Sub
        Call LoadJctsIntoListAndSelect()
        If OPT_JunctionTypes_Specific.Checked And Me.CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, MaxJctIndex, "Selected:")
        Else
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, NumberOfComponentTypes(Me.CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If

    End Sub

    Private Sub OPT_DisplayJcts_Selected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DisplayJcts_Selected.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_DisplayJcts_Selected.Checked = False Then Exit Sub
        ' Trims the list using RemoveListBoxUnselectedItems. Switching back to All reloads the
        ' full list.
        Call RemoveListBoxUnselectedItems(LST_Junctions)
        If OPT_JunctionTypes_Specific.Checked And Me.CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, MaxJctIndex, "Selected:")
        Else
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, NumberOfComponentTypes(Me.CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
    End Sub

    ''' <summary>
    ''' Shows every grid row from row 1 and expands every outline node.
    ''' </summary>
    Private Sub OPT_ShowGEParams_All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ShowGEParams_All.CheckedChanged
        Dim i As Integer
        If OPT_ShowGEParams_All.Checked = False Then Exit Sub
        With GRD_SpecificJctChanges
            For i = 1 To .Rows - 1
                .RowHidden(i) = False
                .IsCollapsed(i) = False
            Next i
        End With
    End Sub

    Private Sub OPT_ShowGEParams_CollapseAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ShowGEParams_CollapseAll.CheckedChanged
        Dim i As Integer
        ' Collapses every outline node from row 1, leaving rows hidden by the Selected view
        ' hidden.
        If OPT_ShowGEParams_CollapseAll.Checked = False Then Exit Sub
        With GRD_SpecificJctChanges
            For i = 1 To .Rows - 1
                .IsCollapsed(i) = True
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Shows only checked parameters, group by group. A group ends at a heading row (RowData 0) or
    ''' the last row. If the group has a checked row, its unchecked rows are hidden; otherwise the
    ''' row at its start is collapsed. For rows H1, a, b(checked), H2, c: H1 closes an empty group
    ''' and collapses row 1, H2 hides a and shows b, and the last row c collapses row 5.
    ''' </summary>
    Private Sub OPT_ShowGEParams_Selected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ShowGEParams_Selected.CheckedChanged
        Dim i As Integer
        Dim j As Integer
        Dim EditGridStart As Integer
        Dim EndDataPoint As Integer
        Dim IncludesSelected As Boolean = False
        Dim IncludesStaticData As Boolean = False
        If OPT_ShowGEParams_Selected.Checked = False Then Exit Sub
        With GRD_SpecificJctChanges
            IncludesStaticData = False
            EditGridStart = 1
            ' The grid stays hidden while rows are expanded and hidden, and is shown again at the
            ' end.
            .Visible = False

            For i = 1 To .Rows - 1
                .IsCollapsed(i) = False
                .RowHidden(i) = False
            Next i

            For i = 1 To .Rows - 1 'First pass, hide any parameter items that are not selected
                If .Cell(CellPropertySettings.flexcpChecked, i, 1) = CellCheckedSettings.flexChecked Then
                    IncludesSelected = True
                ' A checked row takes the first branch, so a checked heading row or a checked last
                ' row does not close a group on that pass.
                ElseIf .RowData(i) = 0 Or i = .Rows - 1 Then 'Found a heading row
                    If i = .Rows - 1 Then 'It's the last data row
                        EndDataPoint = i
                    Else
                        EndDataPoint = i - 1
                    End If
                    IncludesStaticData = True
                End If
                If IncludesStaticData Then
                    If IncludesSelected Then
                        For j = EditGridStart To EndDataPoint
                            If .Cell(CellPropertySettings.flexcpChecked, j, 1) = CellCheckedSettings.flexUnchecked Then
                                .RowHidden(j) = True
                            Else 'Don't hide it
                                .RowHidden(j) = False
                            End If
                        Next
                    Else
                        .IsCollapsed(EditGridStart) = True
                    End If
                    EditGridStart = i + 1
                    IncludesStaticData = False
                    IncludesSelected = False
                End If
            Next i
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Runs on both check and uncheck. It locks both combos, rebuilds for the current mode and
    ''' returns to step 2.
    ''' </summary>
    Private Sub OPT_JunctionTypes_Common_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_JunctionTypes_Common.CheckedChanged
        CMB_JunctionTypes.Enabled = False
        CMB_ExistingJunctions.Enabled = False
        UpdateAppliedJcts()
        Directions_SetupForNextStep(2)
    End Sub

    Private Sub OPT_JunctionTypes_Specific_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_JunctionTypes_Specific.CheckedChanged
        ' Enables only the type combo, then rebuilds the list and grid for the chosen type.
        If OPT_JunctionTypes_Specific.Checked = False Then Exit Sub
        CMB_JunctionTypes.Enabled = True
        CMB_ExistingJunctions.Enabled = False
        UpdateAppliedJcts()
        Directions_SetupForNextStep(2)
    End Sub

    Private Sub BTN_Select_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_All.Click
        ' Each list button passes its own selection mode to ListSelect: -1 here, 1 for Invert, 0
        ' for None and 3 for Workspace. Then it refreshes the count and re-evaluates step 4.
        Call ListSelect(-1, LST_Junctions, True)
        If OPT_JunctionTypes_Specific.Checked And Me.CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, MaxJctIndex, "Selected:")
        Else
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, NumberOfComponentTypes(Me.CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
        CheckForStepFour()
    End Sub

    Private Sub BTN_Select_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Invert.Click
        Call ListSelect(1, LST_Junctions, True)
        If OPT_JunctionTypes_Specific.Checked And Me.CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, MaxJctIndex, "Selected:")
        Else
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, NumberOfComponentTypes(Me.CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
        CheckForStepFour()
    End Sub

    Private Sub BTN_Select_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_None.Click
        Call ListSelect(0, LST_Junctions, True)
        If OPT_JunctionTypes_Specific.Checked And Me.CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, MaxJctIndex, "Selected:")
        Else
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, NumberOfComponentTypes(Me.CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
        CheckForStepFour()
    End Sub

    ''' <summary>
    ''' Copies this list's checks into the select-special form for junctions present in both lists,
    ''' shows it, and on OK copies its checks back. Junctions missing from this list are ignored
    ''' both ways.
    ''' </summary>
    Private Sub BTN_Select_Special_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Special.Click
        Cursor.Current = Cursors.WaitCursor
        Dim usraccessory As Integer
        Dim xUserList As Integer
        Dim i As Integer

        Using SelectForm As New SelectSpecial_Form(False)
        With SelectForm
            ' The form is limited to object type 1 before its list is read.
            .AllowOnlyObjType = 1
            For i = 0 To .LST_ShowJcts.AFTList.Count - 1
                usraccessory = .LST_ShowJcts.AFTList(i).Value
                xUserList = Me.LST_Junctions.AFTListGetIndex(usraccessory)
                If Not xUserList < 0 Then
                    If LST_Junctions.GetItemChecked(xUserList) Then
                        .LST_ShowJcts.SetItemChecked(i, True)
                    Else
                        .LST_ShowJcts.SetItemChecked(i, False)
                    End If
                End If
            Next i
            Cursor.Current = Cursors.Default
            SelectForm.ShowDialog()
            ' Leaving inside Using still disposes the form. A cancel also skips the count refresh
            ' and step check below.
            If FormWasCancelled(SelectForm) Then Exit Sub
            ' The list is hidden during the bulk check changes and shown again afterwards.
            LST_Junctions.Visible = False
            For i = 0 To .LST_ShowJcts.AFTList.Count - 1
                usraccessory = .LST_ShowJcts.AFTList(i).Value
                xUserList = LST_Junctions.AFTListGetIndex(usraccessory)
                If Not xUserList < 0 Then
                    If .LST_ShowJcts.GetItemChecked(i) Then
                        LST_Junctions.SetItemChecked(xUserList, True)
                    Else
                        LST_Junctions.SetItemChecked(xUserList, False)
                    End If
                End If
            Next i
            LST_Junctions.Visible = True
        End With
        End Using
        If OPT_JunctionTypes_Specific.Checked And Me.CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, MaxJctIndex, "Selected:")
        Else
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, NumberOfComponentTypes(Me.CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
        CheckForStepFour()
    End Sub

    Private Sub BTN_Select_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Workspace.Click
        Call ListSelect(3, LST_Junctions, True)
        If OPT_JunctionTypes_Specific.Checked And Me.CMB_JunctionTypes.AFTListSelectedValue = 0 Then
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, MaxJctIndex, "Selected:")
        Else
            Me.LBL_JctCount.Text = BuildSelectedItemCountDescription(Me.LST_Junctions, NumberOfComponentTypes(Me.CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
        End If
        CheckForStepFour()
    End Sub

    Private Sub BTN_SelectData_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectData_All.Click
        ' Each data button passes its own mode to GridSelect (-1 All, 1 Invert, 0 None) for the
        ' grid's check boxes, then re-evaluates step 4.
        Call GridSelect(-1, GRD_SpecificJctChanges, True)
        GRD_SpecificJctChanges.Visible = True
        CheckForStepFour()
    End Sub

    Private Sub BTN_SelectData_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectData_Invert.Click
        Call GridSelect(1, GRD_SpecificJctChanges, True)
        GRD_SpecificJctChanges.Visible = True
        CheckForStepFour()
    End Sub

    Private Sub BTN_SelectData_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectData_None.Click
        Call GridSelect(0, GRD_SpecificJctChanges, True)
        GRD_SpecificJctChanges.Visible = True
        CheckForStepFour()
    End Sub

    Private Sub GRD_SpecificJctChanges_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_SpecificJctChanges.MouseClick
        ' Lets GridClickCheck handle a click on a check box cell, then re-evaluates step 4 from
        ' the new counts.
        Call GridClickCheck(GRD_SpecificJctChanges)
        CheckForStepFour()
    End Sub

    Private Sub BTN_Directions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_Directions.Click
        ' Toggles the directions popup. The step redraw afterwards shows or hides the number
        ' pictures to match the popup's new state.
        If FLY_Directions.IsPopupOpen Then
            FLY_Directions.HidePopup(True)
        Else
            FLY_Directions.ShowPopup()
        End If
        Call Directions_SetupForNextStep(StepNumber)
	End Sub

    ''' <summary>
    ''' Marks StepNumberIn as current. Its labels become bold, underlined and coloured, and its
    ''' picture switches to the enabled image; the other steps revert. Step 3 covers both 3a and 3b.
    ''' For step 2 the body text is chosen by mode, and each call restarts the flash.
    ''' </summary>
    Private Sub Directions_SetupForNextStep(ByVal StepNumberIn As Integer)
        StepNumber = StepNumberIn
        ' Each label gets a new Font built from its body label's name and size, so only the style
        ' differs between steps.
        LBL_Directions1.Font = New Font(LBL_Directions1_Body.Font.Name, LBL_Directions1_Body.Font.Size, If(StepNumberIn = 1, FontStyle.Bold Or FontStyle.Underline, FontStyle.Regular))
        LBL_Directions1.ForeColor = If(StepNumberIn = 1, CurrentStepColorLabel, Color.Blue)
        LBL_Directions2.Font = New Font(LBL_Directions2_Body.Font.Name, LBL_Directions2_Body.Font.Size, If(StepNumberIn = 2, FontStyle.Bold Or FontStyle.Underline, FontStyle.Regular))
        LBL_Directions2.ForeColor = If(StepNumberIn = 2, CurrentStepColorLabel, Color.Blue)
        LBL_Directions3a.Font = New Font(LBL_Directions3_Body.Font.Name, LBL_Directions3_Body.Font.Size, If(StepNumberIn = 3, FontStyle.Bold Or FontStyle.Underline, FontStyle.Regular))
        LBL_Directions3a.ForeColor = If(StepNumberIn = 3, CurrentStepColorLabel, Color.Blue)
        LBL_Directions3b.Font = New Font(LBL_Directions3_Body.Font.Name, LBL_Directions3_Body.Font.Size, If(StepNumberIn = 3, FontStyle.Bold Or FontStyle.Underline, FontStyle.Regular))
        LBL_Directions3b.ForeColor = If(StepNumberIn = 3, CurrentStepColorLabel, Color.Blue)
        LBL_Directions4.Font = New Font(LBL_Directions4_Body.Font.Name, LBL_Directions4_Body.Font.Size, If(StepNumberIn = 4, FontStyle.Bold Or FontStyle.Underline, FontStyle.Regular))
        LBL_Directions4.ForeColor = If(StepNumberIn = 4, CurrentStepColorLabel, Color.Blue)
        LBL_Directions5.Font = New Font(LBL_Directions5_Body.Font.Name, LBL_Directions5_Body.Font.Size, If(StepNumberIn = 5, FontStyle.Bold Or FontStyle.Underline, FontStyle.Regular))
        LBL_Directions5.ForeColor = If(StepNumberIn = 5, CurrentStepColorLabel, Color.Blue)
        PIC_1.Image = If(StepNumberIn = 1, EnabledNumberImages.Item(0), DisabledNumberImages.Item(0))
        PIC_2.Image = If(StepNumberIn = 2, EnabledNumberImages.Item(1), DisabledNumberImages.Item(1))
        PIC_3a.Image = If(StepNumberIn = 3, EnabledNumberImages.Item(2), DisabledNumberImages.Item(2))
        PIC_3b.Image = If(StepNumberIn = 3, EnabledNumberImages.Item(3), DisabledNumberImages.Item(3))
        PIC_4.Image = If(StepNumberIn = 4, EnabledNumberImages.Item(4), DisabledNumberImages.Item(4))
        PIC_5.Image = If(StepNumberIn = 5, EnabledNumberImages.Item(5), DisabledNumberImages.Item(5))
        ' The number pictures are shown only while the popup is open.
        If FLY_Directions.IsPopupOpen Then
            PIC_1.Visible = True
            PIC_2.Visible = True
            PIC_3a.Visible = True
            PIC_3b.Visible = True
            PIC_4.Visible = True
            PIC_5.Visible = True
        Else
            PIC_1.Visible = False
            PIC_2.Visible = False
            PIC_3a.Visible = False
            PIC_3b.Visible = False
            PIC_4.Visible = False
            PIC_5.Visible = False
        End If
        If StepNumberIn = 2 Then
            If OPT_JunctionTypes_Existing.Checked Then
                ' The step 2 text depends on Existing mode, where the user chooses a source
                ' junction instead of filling in a data window.
                LBL_Directions2_Body.Text = "Choose the desired junction" & Chr(13) & Chr(10) & "to copy data from" & Chr(13) & Chr(10) & _
                                            "in the junction drop down " & Chr(13) & Chr(10) & "list"
            Else
                LBL_Directions2_Body.Text = "Fill out the desired inputs" & vbCr & vbLf & _
                                            "in the junction property " & vbCr & vbLf & _
                                            "window" & vbCr & vbLf & _
                                            "('Select Junction Data')"
            End If
        End If
        Call FlashCurrentStep()
    End Sub

    ''' <summary>
    ''' The order of the adds fixes the index mapping used by Directions_SetupForNextStep. Each call
    ''' appends, so the lists are filled once per ShowForm.
    ''' </summary>
    Private Sub MakeNumberImageLists()
        EnabledNumberImages.Add(My.Resources.aft16_Number_1)
        EnabledNumberImages.Add(My.Resources.aft16_Number_2)
        EnabledNumberImages.Add(My.Resources.aft16_Number_3a)
        EnabledNumberImages.Add(My.Resources.aft16_Number_3b)
        EnabledNumberImages.Add(My.Resources.aft16_Number_4)
        EnabledNumberImages.Add(My.Resources.aft16_Number_5)
        DisabledNumberImages.Add(My.Resources.aft16_Number_1_Disabled)
        DisabledNumberImages.Add(My.Resources.aft16_Number_2_Disabled)
        DisabledNumberImages.Add(My.Resources.aft16_Number_3a_Disabled)
        DisabledNumberImages.Add(My.Resources.aft16_Number_3b_Disabled)
        DisabledNumberImages.Add(My.Resources.aft16_Number_4_Disabled)
        DisabledNumberImages.Add(My.Resources.aft16_Number_5_Disabled)
    End Sub

    Private Sub FlashCurrentStep()
        ' Resets the blink counters and starts the timer. The tick handler stops it again.
        NumFlashes = 0
        FlashOn = False
        TIM_DirectionsFlash.Start()
    End Sub

    ''' <summary>
    ''' Each tick toggles the current step's picture background, and each return to off counts one
    ''' flash. NumFlashes reaches 4 on the eighth tick, which stops the timer and leaves the current
    ''' step steadily highlighted.
    ''' </summary>
    Private Sub TIM_DirectionsFlash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TIM_DirectionsFlash.Tick
        FlashOn = Not FlashOn
        If Not FlashOn Then NumFlashes += 1
        PIC_1.BackColor = If(StepNumber = 1, If(FlashOn, CurrentStepColorImage, Color.FromKnownColor(KnownColor.Control)), (Color.FromKnownColor(KnownColor.Control)))
        PIC_2.BackColor = If(StepNumber = 2, If(FlashOn, CurrentStepColorImage, Color.FromKnownColor(KnownColor.Control)), (Color.FromKnownColor(KnownColor.Control)))
        PIC_3a.BackColor = If(StepNumber = 3, If(FlashOn, CurrentStepColorImage, Color.FromKnownColor(KnownColor.Control)), (Color.FromKnownColor(KnownColor.Control)))
        PIC_3b.BackColor = If(StepNumber = 3, If(FlashOn, CurrentStepColorImage, Color.FromKnownColor(KnownColor.Control)), (Color.FromKnownColor(KnownColor.Control)))
        PIC_4.BackColor = If(StepNumber = 4, If(FlashOn, CurrentStepColorImage, Color.FromKnownColor(KnownColor.Control)), (Color.FromKnownColor(KnownColor.Control)))
        PIC_5.BackColor = If(StepNumber = 5, If(FlashOn, CurrentStepColorImage, Color.FromKnownColor(KnownColor.Control)), (Color.FromKnownColor(KnownColor.Control)))
        If NumFlashes > 3 Then
            FlashOn = False
            NumFlashes = 0
            TIM_DirectionsFlash.Stop()
            PIC_1.BackColor = If(StepNumber = 1, (CurrentStepColorImage), (Color.FromKnownColor(KnownColor.Control)))
            PIC_2.BackColor = If(StepNumber = 2, (CurrentStepColorImage), (Color.FromKnownColor(KnownColor.Control)))
            PIC_3a.BackColor = If(StepNumber = 3, (CurrentStepColorImage), (Color.FromKnownColor(KnownColor.Control)))
            PIC_3b.BackColor = If(StepNumber = 3, (CurrentStepColorImage), (Color.FromKnownColor(KnownColor.Control)))
            PIC_4.BackColor = If(StepNumber = 4, (CurrentStepColorImage), (Color.FromKnownColor(KnownColor.Control)))
            PIC_5.BackColor = If(StepNumber = 5, (CurrentStepColorImage), (Color.FromKnownColor(KnownColor.Control)))
        End If
    End Sub

    ''' <summary>
    ''' Fills the existing-junction combo in junction number order, with a blank entry of value 0 at
    ''' the top. SortedList.Add throws on a duplicate key, so junction Numbers must be unique and
    ''' must not be 0, which is the blank entry's key.
    ''' </summary>
    Private Sub LoadExistingJunctions()
        Dim i As Integer
        Dim JunctionNumDict As New SortedList(Of Integer, Tuple(Of Integer, String))
        JunctionNumDict.Add(0, Tuple.Create(Of Integer, String)(0, ""))
        For i = 1 To MaxJctIndex
            JunctionNumDict.Add(JctObj(i).Number, Tuple.Create(Of Integer, String)(i, JctObj(i).NumberAndName(False, 1, False)))
        Next i
        CMB_ExistingJunctions.Sorted = False
        With CMB_ExistingJunctions
            .BindStart()
            For Each kvp As KeyValuePair(Of Integer, Tuple(Of Integer, String)) In JunctionNumDict
                ' The text shown is the junction's number and name, and the value is its array
                ' index, which the Existing-mode code uses to index JctObj.
                .AFTListAdd(kvp.Value.Item2, kvp.Value.Item1)
            Next kvp
            .BindEnd()
        End With
    End Sub

    ''' <summary>
    ''' Does nothing until Load has cleared LoadFlag, or when the option is being unchecked. With a
    ''' source junction chosen, it rebuilds for Existing mode and fills the grid from that junction.
    ''' SetupEditGrid then recreates dummy junction 0 as a copy when none exists, and refills the
    ''' grid from it.
    ''' </summary>
    Private Sub OPT_JunctionTypes_Existing_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles OPT_JunctionTypes_Existing.CheckedChanged
        If Not LoadFlag Then
            If Not OPT_JunctionTypes_Existing.Checked Then Exit Sub
            CMB_JunctionTypes.Enabled = False
            CMB_ExistingJunctions.Enabled = True
            If CMB_ExistingJunctions.AFTListSelectedValue > 0 Then
                UpdateAppliedJcts()
                JctObj(CMB_ExistingJunctions.AFTListSelectedValue).FillEditGrid(GRD_SpecificJctChanges)
                SetupEditGrid()
                Directions_SetupForNextStep(3)
            Else
                ' With no source chosen yet, a hint is shown and the directions stay at step 2.
                LBL_GridHidden_Existing.Visible = True
                Directions_SetupForNextStep(2)
            End If
        End If
    End Sub

    Private Sub CMB_ExistingJunctions_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles CMB_ExistingJunctions.SelectedIndexChanged
        If Not LoadFlag Then
            ' Same setup as choosing the Existing option with a source already picked, plus hiding
            ' the no-source hint.
            If CMB_ExistingJunctions.AFTListSelectedValue > 0 Then
                UpdateAppliedJcts()
                JctObj(CMB_ExistingJunctions.AFTListSelectedValue).FillEditGrid(GRD_SpecificJctChanges)
                SetupEditGrid()
                Directions_SetupForNextStep(3)
                LBL_GridHidden_Existing.Visible = False
            Else
                LBL_ExistingInfo.Visible = False
                LBL_GridHidden_Existing.Visible = True
                Directions_SetupForNextStep(2)
            End If
        End If
        ' LoadFlag is raised around clearing the text so any re-entry of this handler skips its
        ' setup. The handler always leaves LoadFlag False, whatever its value was on entry.
        LoadFlag = True
        CMB_ExistingJunctions.Text = ""
        LoadFlag = False
    End Sub

    Private Sub GRD_SpecificJctChanges_MouseEnter(sender As Object, e As EventArgs) Handles GRD_SpecificJctChanges.MouseEnter
        ' Giving the grid focus on mouse entry lets its MouseWheel handler receive wheel turns
        ' without a click.
        GRD_SpecificJctChanges.Focus()
    End Sub
    Private Function NumJctsAppliedSelected() As Integer
        ' Counts checked junctions, which is the first condition for step 4.
        Return LST_Junctions.CheckedItems.Count
    End Function
    ''' <summary>
    ''' Counts checked column 1 boxes on parameter rows only, skipping heading rows whose RowData is
    ''' 0.
    ''' </summary>
    Private Function NumPropertiesSetToApply() As Integer
        Dim SelectedProperties As Integer = 0
        For i As Integer = 0 To GRD_SpecificJctChanges.Rows - 1
            If Not GRD_SpecificJctChanges.RowData(i) = 0 Then
                If GRD_SpecificJctChanges.GetCellCheck(i, 1) = CheckEnum.Checked Then SelectedProperties += 1
            End If
        Next
        Return SelectedProperties
    End Function
    Private Sub CheckForStepFour()
        ' Step 4 needs at least one checked parameter and one checked junction. Otherwise the
        ' directions go back to step 3, including from step 5 after an apply.
        If NumPropertiesSetToApply() > 0 And NumJctsAppliedSelected() > 0 Then
            Directions_SetupForNextStep(4)
        Else
            Directions_SetupForNextStep(3)
        End If
    End Sub

    ''' <summary>
    ''' Scrolls five rows per wheel event. A positive delta scrolls up while TopRow is at least 1,
    ''' and a negative delta scrolls down while the last visible row is above the row count.
    ''' </summary>
    Private Sub GRD_SpecificJctChanges_MouseWheel(sender As Object, e As MouseEventArgs) Handles GRD_SpecificJctChanges.MouseWheel
        With GRD_SpecificJctChanges
            If e.Delta > 0 And .TopRow >= 1 Then
                .TopRow = .TopRow - 5
            ElseIf e.Delta < 0 And .BottomRow < .Rows Then
                .TopRow = .TopRow + 5
            End If
        End With
    End Sub
End Class
