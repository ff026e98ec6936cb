' Lets the user create, rename, delete, save and load named sets of pump constraints, and edit
' which constraint types each set applies, with what value and in what units. Selecting a set in
' the list loads it into the grid. The grid edits are copied back into that set only when
' UpdatePreviousConstraintSet runs, which happens before switching sets, creating a set, saving to
' file or pressing OK. Load takes a snapshot of the whole constraint manager, and the first delete
' or rename backs up the pump junctions. Cancel restores both, while OK releases the junction
' backup and keeps the changes. The current set index, the snapshot and the backup flag are the
' state that these handlers share.
Imports C1.Win.C1FlexGrid.Classic
Friend Class PumpOptimizationForm

    Private Enum ActionEnum
        ActionDelete = 1
        ActionRename = 2
        ActionSave = 3
        ActionSaveAll = 4
        ActionLoad = 5
    End Enum

    ''' <summary>
    ''' Index of the constraint set shown in the grid; 0 means none. Grid edits belong to this set
    ''' until UpdatePreviousConstraintSet copies them in, so it must still name the old set when
    ''' that call is made.
    ''' </summary>
    Private mvarCurrentConstraintSet As Integer
    Private RowOnFocus As Integer
    Private ColOnFocus As Integer
    ''' <summary>
    ''' Snapshot of the constraint manager taken at Load, so Cancel can undo every set change made
    ''' while the form was open, including sets loaded from file.
    ''' </summary>
    Private SaveConstraints As CConstraintManager
    ''' <summary>
    ''' Becomes True on the first delete or rename, once the junction backup exists, so the backup
    ''' is taken only once per session; OK releases that backup and Cancel restores it.
    ''' </summary>
    Private ItemsDeleted As Boolean

    Private Sub PumpOptimizationForm_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' Dividing the key data by &H10000 moves the modifier bits down into a small integer.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then
            KeyCode = 0
        ElseIf KeyCode = Keys.F1 Then
            BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If

    End Sub

    Private Sub PumpOptimizationForm_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        ' Title says it all.

        If EXE_Mode Then On Error Resume Next

        Cursor.Current = Cursors.Default

        SetFonts(Me)

        ItemsDeleted = False

        mvarCurrentConstraintSet = 0
        ' The grid stays disabled until a set is selected in the list, and
        ' LST_ConstraintDataSets_SelectedIndexChanged is the handler that enables it.
        EnableGrid(Me.GRD_ConstraintParams, False, False)
        TAB_PumpLists.TabVisible = False
        SSTab.SelectedTab = TAB_ConstraintSets

        ' A viewer build can look at the sets but cannot commit them, because OK is hidden and
        ' only Cancel remains.
        If ViewerVersion Then
            BTN_OK.Visible = False
            LBL_ReadOnly.Visible = True
        Else
            BTN_OK.Visible = True
            LBL_ReadOnly.Visible = False
        End If

        ' The grid rows have to exist before any set's values are written into them, so the
        ' constraint types are loaded first.
        Call LoadConstraintTypes()
        LoadPumpList(LST_PumpLists)
        PumpConstraints.LoadConstraintList(LST_ConstraintDataSets, -2)
        LST_ConstraintDataSets_Click(LST_ConstraintDataSets, New System.EventArgs())
        SetConstraintComboBoxIndices()

        ' Pump list stuff.
        LoadDBJctsIntoList(LST_AvailablePumps, 0, 17, False)

        ' The snapshot is taken after the list is filled and before any edit, so BTN_Cancel_Click
        ' can put the manager back exactly as it was when the form opened.
        SaveConstraints = New CConstraintManager
        PumpConstraints.StoreConstraintManager(SaveConstraints, 17)

        mDeleteSet.Image = My.Resources.renvevia16_Delete
        mRenameSet.Image = My.Resources.renvevia16_Label_Rename
        mSaveSet.Image = My.Resources.tl_Common_1004_save
        mSaveAllSets.Image = My.Resources.SaveAs
        mLoadSets.Image = My.Resources.renvevia16_load2

        Dim iconMonitor As Bitmap = My.Resources.ArrowDown
        ' Pixels of exactly this RGB color are made transparent, so the arrow blends into the
        ' button face.
        iconMonitor.MakeTransparent(System.Drawing.Color.FromArgb(212, 208, 200))
        BTN_EditConstraintSet.Image = iconMonitor
        BTN_EditConstraintSet.ImageAlign = ContentAlignment.MiddleRight


        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Removes the selected set from every pump that uses it, matching on the set's name, and then
    ''' removes the set from the manager. When no pump uses the set it is deleted without asking.
    ''' </summary>
    Private Sub DeleteConstraintSet()

        ' When a constraint set is deleted, it should also be deleted from all
        ' elements that are using the constraint set.

        If EXE_Mode Then On Error Resume Next

        Dim aName As String()
        Dim cnt As Integer
        Dim i As Integer
        Dim j As Long
        Dim anFlag As Integer
        Dim responseChoice As DialogResult
        Dim aMessage As String
        Dim InfoFrm As InfoForm

        ' Check to see if the selected constraint is used on other pumps
        cnt = 0
        ' First pass only counts the pumps that use the set and collects their labels for the
        ' dialog. aName is filled from index 1, so element 0 stays empty and cnt is its upper
        ' bound.
        For j = 1 To NumberOfComponentTypes(17)
            With JctPump(j).JPump
                For i = 1 To JctPump(j).JPump.NumConstraints
                    If .ConstraintName(i) = LST_ConstraintDataSets.AFTListSelectedNameText Then
                        cnt = cnt + 1
                        ReDim Preserve aName(cnt)
                        aName(cnt) = JctPump(j).NumberAndName(True, 1, False)
                    End If
                Next i
            End With
        Next j

        ' Ask user if they really want to delete the constraint set
        If cnt > 0 Then
            InfoFrm = New InfoForm
            With InfoFrm
                .HelpTopic = 2521
                .Text = "Delete Pump Constraint Set"
                .LBL_Header.Text = "Pump Constraint Set Info:"
                .LBL_Question.Text = "Are you sure you want to delete the pump constraint set: " _
                                     & LST_ConstraintDataSets.AFTListSelectedNameText() & "?"
                If cnt > 0 Then
                    With .LST_Info
                        If cnt = 1 Then
                            aMessage = "This pump constraint set is being used by 1 pump."
                        Else
                            aMessage = "This pump constraint set is being used by " & cnt & " pumps."
                        End If
                        .AFTListAdd(aMessage)

                        .AFTListAdd("If you delete this pump constraint set, " &
                                    "the pumps listed below will lose their constraint data.")
                        .AFTListAdd("")
                    End With
                    ' The pump labels are shown under the explanatory lines so the user can see
                    ' which pumps will lose their constraint data.
                    .ShowOKCancelWithArray(aName, cnt, False)
                Else
                    .ShowOKCancel()
                End If

                responseChoice = .ShowDialog(Me)

                If responseChoice = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

                ' Save the backup file with junction information
                If ItemsDeleted = False Then
                    ItemsDeleted = True
                    ObjectBackup.SaveObjects(backupEnum.backupJunctions)
                End If

                For j = 1 To NumberOfComponentTypes(17)
                    With JctPump(j).JPump
                        For i = 1 To .NumConstraints
                            If .ConstraintName(i) = LST_ConstraintDataSets.AFTListSelectedNameText Then
                                .DeleteConstraint(i)
                                ' The pump's defined state is checked again after it loses a
                                ' constraint.
                                anFlag = JctPump(j).IsJctDefined(False, True)
                            End If
                        Next i
                    End With
                Next j
            End With
        End If

        i = LST_ConstraintDataSets.AFTListSelectedValue
        With PumpConstraints
            .DeleteConstraintSet(i)
            ' The current set is reset before the list is reloaded. Any later
            ' UpdatePreviousConstraintSet call then returns early instead of writing grid rows
            ' into the index of the deleted set.
            mvarCurrentConstraintSet = 0
            .LoadConstraintList(LST_ConstraintDataSets, -2)
        End With

        Call LoadContraintSetInfo()
        Call EnableGrid(Me.GRD_ConstraintParams, False, False)
        Call EnableOptions(Me.OPT_ShowConstraintParams_All, False)
        Call EnableOptions(Me.OPT_ShowConstraintParams_Selected, False)
    End Sub

    ''' <summary>
    ''' Reads constraint sets from a user-chosen .dat file and refreshes the list. Errors are
    ''' trapped by On Error Resume Next and shown through Err.Number after the open dialog.
    ''' </summary>
    Private Sub LoadConstraintSet()

        On Error Resume Next

        Dim cnt As Integer
        Dim FileNum As Integer
        Dim DataFilePath As String
        Dim Response As DialogResult
        Dim aMsg As String

        With FORMMDI.CMDialogOpen
            .ShowReadOnly = False
            .CheckPathExists = True
            .Title = "Load Constraint Set"
            .Filter = "Data Files (*.dat)|*.dat|All Files (*.*)|*.*"
            .FilterIndex = 1
            .DefaultExt = "dat"
            .FileName = "*.dat"
            Response = .ShowDialog(Me)
        End With

        If Response = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        If Err.Number <> 0 Then
            aMsg = "The following error occurred while opening data file:" _
                   & vbNewLine & vbNewLine _
                   & Space(6) & CMDialogErrorCheck(Err.Number)
            Beep()
            MsgBox(aMsg, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        DataFilePath = FORMMDI.CMDialogOpen.FileName
        FileNum = newFreeFile()
        NewFileOpen(FileNum, DataFilePath, OpenMode.Input, OpenAccess.Default, OpenShare.Shared, Nothing)

        ' The file must contain the heading that SaveConstraintSet writes. A nonzero cnt from the
        ' search is treated as the wrong file type, and when cnt is zero it is passed on to the
        ' reader.
        NEWFindHeading(FileNum, "[PUMP CONSTRAINT SETS]", cnt, False, False)
        If cnt <> 0 Then
            ' This is not the correct file type
            Beep()
            MsgBox("This is not a valid Pump Constraint Set file", MsgBoxStyle.Exclamation, AFTAppName)
            NewFileClose(FileNum, Nothing, Nothing, Nothing, Nothing)
            Exit Sub
        End If

        ' Read the constraint set data.
        With PumpConstraints
            .ReadConstraintSetsFromFile(FileNum, cnt)
            .LoadConstraintList(LST_ConstraintDataSets, -2)
        End With

        NewFileClose(FileNum, Nothing, Nothing, Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Builds one grid row per constraint type under a header row. For example, 5 types give 6
    ''' rows. The type ID is stored as RowData, and both loading and saving a set match on it.
    ''' </summary>
    Private Sub LoadConstraintTypes()

        ' ****************************************************************
        '
        '  Load the grid with the constraint data and set grid formatting.
        '
        ' ****************************************************************

        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        With GRD_ConstraintParams
            .set_TextMatrix(0, 0, "Apply")
            .set_TextMatrix(0, 1, "Constraint Name")
            .set_TextMatrix(0, 2, "Value")
            .set_TextMatrix(0, 3, "Units")
            ' Set the first column to be a check box
            .Cell(CellPropertySettings.flexcpChecked, 1, 0, .Rows - 1, 0) = CellCheckedSettings.flexUnchecked
            .Rows = PumpConstraints.NumConstraintTypes + 1
            .set_ColAlignment(0, AlignmentSettings.flexAlignCenterCenter)
            .set_ColAlignment(1, AlignmentSettings.flexAlignLeftBottom)
            .set_ColAlignment(2, AlignmentSettings.flexAlignRightBottom)
            .set_ColAlignment(3, AlignmentSettings.flexAlignLeftBottom)
            For i = 0 To .Cols - 1
                .set_FixedAlignment(i, AlignmentSettings.flexAlignCenterCenter)
            Next i
            For i = 1 To PumpConstraints.NumConstraintTypes
                .set_TextMatrix(i, 1, PumpConstraints.ConstraintTypeName(i))
                .set_RowData(i, PumpConstraints.ConstraintType(i))
                .Cell(CellPropertySettings.flexcpPictureAlignment, i, 0) = PictureAlignmentSettings.flexPicAlignCenterCenter
            Next i
            .AutoSize(0)
            .AutoSize(1)
            .set_ColWidth(.Cols - 1, 100)

        End With
        ' The units column width is applied again after the generic sizing, so it ends up at 100.
        SizeGridGeneric(GRD_ConstraintParams, 10, 0, False, False)
        GRD_ConstraintParams.ColumnCollection(3).Width = 100
    End Sub

    ''' <summary>
    ''' Clears the check boxes and the Value and Units columns, then fills in the current set. Each
    ''' parameter's type is found by searching RowData, and the row is checked and given that
    ''' parameter's value and units. With no current set the grid is left blank.
    ''' </summary>
    Private Sub LoadContraintSetInfo()

        Dim j As Integer
        Dim k As Integer
        Dim [ctype] As Integer
        Dim GridRow As Integer

        If EXE_Mode Then On Error Resume Next

        ' Initialize the check boxes
        With GRD_ConstraintParams
            .Cell(CellPropertySettings.flexcpChecked, 1, 0, .Rows - 1, 0) = CellCheckedSettings.flexUnchecked
            .Cell(CellPropertySettings.flexcpText, 1, 2, .Rows - 1, 3) = ""
        End With

        If mvarCurrentConstraintSet > 0 Then
            With PumpConstraints.ConstraintSet(mvarCurrentConstraintSet)
                For j = 1 To .NumConstraintParams
                    ' The parameter stores an index into the type list, which is turned into the
                    ' type ID that LoadConstraintTypes put in RowData.
                    [ctype] = PumpConstraints.ConstraintType(.ConstraintIndex(j))
                    ' Find the correct row
                    GridRow = 0
                    For k = 1 To GRD_ConstraintParams.Rows - 1
                        If Me.GRD_ConstraintParams.get_RowData(k) = [ctype] Then
                            GridRow = k
                            Exit For
                        End If
                    Next k

                    ' A parameter whose type has no grid row is skipped without notice.
                    If GridRow > 0 Then
                        GRD_ConstraintParams.Cell(CellPropertySettings.flexcpChecked, GridRow, 0) = CellCheckedSettings.flexChecked
                        GRD_ConstraintParams.set_TextMatrix(GridRow, 2, CStr(.ConstraintValue(j)))
                        GRD_ConstraintParams.set_TextMatrix(GridRow, 3, .ConstraintUnits(j))
                    End If
                Next j
            End With
        End If

    End Sub

    ''' <summary>
    ''' Renames the selected set in the manager, on every pump that refers to it and in the list.
    ''' Pumps refer to sets by name, so all three must change together.
    ''' </summary>
    Private Sub RenameConstraintSet()

        Dim frm As NameForm
        Dim responseChoice As DialogResult
        Dim iSet As Integer
        Dim aFind As String
        Dim aName As String
        Dim i As Integer
        Dim j As Integer

        frm = New NameForm
        If EXE_Mode Then On Error Resume Next
        If LST_ConstraintDataSets.SelectedIndex < 0 Then Exit Sub

        ' Initialize and display the form
        frm.Text = "Rename Constraint Set"
        frm.LBL_Header.Text = "Constraint Set Name:"
        frm.TXT_Name.Text = LST_ConstraintDataSets.AFTListSelectedNameText

        responseChoice = frm.ShowDialog(Me)
        If FormWasCancelled(frm) Then Exit Sub

        ' The old name is read after the dialog but before the list text changes, because the
        ' pumps are matched on it.
        aFind = LST_ConstraintDataSets.AFTListSelectedNameText
        aName = Trim(frm.TXT_Name.Text)

        iSet = LST_ConstraintDataSets.AFTListSelectedValue

        ' Change the name of the constraint set.
        PumpConstraints.ConstraintSet(iSet).SetName = aName

        ' Now change the name of the constraint on all existing junctions. The junctions are
        ' backed up first, as for a delete, so that Cancel puts their old name back.
        If ItemsDeleted = False Then
            ItemsDeleted = True
            ObjectBackup.SaveObjects(backupEnum.backupJunctions)
        End If

        For j = 1 To NumberOfComponentTypes(17)
            With JctPump(j).JPump
                ' A pump that does not use the set gets 0 and is left alone; at most one matching
                ' constraint per pump is renamed.
                i = .GetConstraintIndexForJunction(aFind)
                If i > 0 Then .RenameConstraint(i, aName)
            End With
        Next j

        'Change the name of the constraint set in the constraint listbox.
        LST_ConstraintDataSets.AFTListChangeNameText(LST_ConstraintDataSets.SelectedIndex, aName)

    End Sub

    ''' <summary>
    ''' Writes either the selected set or all sets to a .dat file. The file holds a title line, the
    ''' heading that LoadConstraintSet looks for, a count line, and one block per set.
    ''' </summary>
    Private Sub SaveConstraintSet(ByVal Index As Integer)

        ' *****************************************************************
        '
        '  Prompts user for the constraint set data file.
        ' 
        '  Inputs:
        '     Index = 0 save selected constraint set, 1 save all
        ' *****************************************************************

        Dim FileNum As Integer
        Dim Response As DialogResult
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim DataFilePath As String
        Dim aMsg As String
        Dim aNumber As String

        On Error Resume Next

        ' Grid edits are copied into the current set first so that the file holds what the user
        ' sees.
        If mvarCurrentConstraintSet > 0 Then UpdatePreviousConstraintSet()
        If LST_ConstraintDataSets.SelectedIndex = -1 And Index = 0 Then Exit Sub


        With FORMMDI.CMDialogSave
            .OverwritePrompt = True
            .CheckPathExists = True
            .Title = "Save Constraint Sets"
            .Filter = "Data Files (*.dat)|*.dat|All Files (*.*)|*.*"
            .FilterIndex = 1
            .DefaultExt = "dat"
            .FileName = "*.dat"
            Response = .ShowDialog(Me)
        End With

        If Response = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        If Err.Number <> 0 Then
            aMsg = "The following error occurred while saving data:" _
                   & vbNewLine & vbNewLine _
                   & Space(6) & CMDialogErrorCheck(Err.Number)
            Beep()
            MsgBox(aMsg, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        DataFilePath = FORMMDI.CMDialogSave.FileName

        ' i to j is the range of set indices to write. Saving the selected set with list value 3
        ' gives i = j = 3 and a count of 1. Saving all of 4 sets gives i = 1, j = 4 and a count of
        ' 4. With no sets at all, j = 0 gives a count of 0 and the loop does not run.
        If Index = 0 Then
            ' Just the selected item
            i = LST_ConstraintDataSets.AFTListSelectedValue
            j = i
        Else
            ' All the sets
            i = 1
            j = PumpConstraints.NumConstraintSets
        End If

        FileNum = FreeFile()
        FileOpen(FileNum, DataFilePath, OpenMode.Output, OpenAccess.Default, OpenShare.Shared, -1)

        PrintLine(FileNum, AFTAppNameVer & " Constraint Sets")

        PrintLine(FileNum, "[PUMP CONSTRAINT SETS]")

        aNumber = "Number Constraint Sets =" & CStr(j - i + 1)
        PrintLine(FileNum, aNumber)
        For k = i To j
            ' Each set is written with a number counted from 1 within this file, so a single set
            ' at index 3 is written as number 1.
            PumpConstraints.WriteConstraintSet(k, FileNum, k - i + 1)
        Next k

        FileClose(FileNum)

    End Sub

    ''' <summary>
    ''' Puts a flag in the data slot of each row's units cell. The flag is 1 when the row is checked
    ''' or has both a value and units, and 0 otherwise. AfterEdit and Load refresh it.
    ''' </summary>
    Private Sub SetConstraintComboBoxIndices()

        '********************************************************************************
        '
        '  This subroutine is used to set the indices for the combo box on the
        '     constraint data grid to speed up combo listing.
        '     
        '********************************************************************************

        Dim iCol As Long
        Dim i As Long
        ' Set the index hidden column for the combo boxes
        With GRD_ConstraintParams
            iCol = 3
            For i = 1 To .Rows - 1
                If (Len(.get_TextMatrix(i, 2)) > 0 And Len(.get_TextMatrix(i, 3)) > 0) Or _
                      .Cell(CellPropertySettings.flexcpChecked, i, 0) = CellCheckedSettings.flexChecked Then
                    .Cell(CellPropertySettings.flexcpData, i, iCol) = 1
                Else
                    .Cell(CellPropertySettings.flexcpData, i, iCol) = 0
                End If
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Delete, rename, save and save-all need a selected set, so they follow the list selection.
    ''' Load is never disabled here, so sets can be loaded into an empty list.
    ''' </summary>
    Private Sub ToolbarEnableItems()

        ' Make appropriate items enabled / disabled based on current selection
        If Me.TAB_ConstraintSets.IsSelected Then
            If Me.LST_ConstraintDataSets.SelectedIndex >= 0 Then
                mDeleteSet.Enabled = True
                mRenameSet.Enabled = True
                mSaveSet.Enabled = True
                mSaveAllSets.Enabled = True
            Else
                mDeleteSet.Enabled = False
                mRenameSet.Enabled = False
                mSaveSet.Enabled = False
                mSaveAllSets.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the chosen drop-down action with a wait cursor. The menu is hidden first because
    ''' several of these actions open modal dialogs.
    ''' </summary>
    Private Sub mEditConstraint_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mEditConstraint.ItemClicked

        Me.Cursor = Cursors.WaitCursor

        'VERIFY EVENT IS OCCURRING ON THE CORRECT TAB
        If SSTab.SelectedTab Is TAB_ConstraintSets Then
            mEditConstraint.Hide()

            ' Actions are dispatched by item name, so renaming a menu item in the designer keeps
            ' it working.
            Select Case e.ClickedItem.Name
                Case mDeleteSet.Name
                    DeleteConstraintSet()
                Case mRenameSet.Name
                    RenameConstraintSet()
                Case mSaveSet.Name
                    SaveConstraintSet(0)
                Case mSaveAllSets.Name
                    SaveConstraintSet(1)
                Case mLoadSets.Name
                    LoadConstraintSet()

            End Select

        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Copies the grid back into the current set by clearing its parameters and adding one for
    ''' every checked row that has both a value and units. A checked row that lacks either is
    ''' dropped from the set.
    ''' </summary>
    Private Sub UpdatePreviousConstraintSet()

        Dim aValue As Single
        Dim iConstraintID As Integer
        Dim ctypeName As String
        Dim unitsText As String
        Dim Response As Integer
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next
        ' These routines save the store constraint set.
        If GRD_ConstraintParams.Rows < 2 Then Exit Sub
        If mvarCurrentConstraintSet = 0 Then Exit Sub
        PumpConstraints.ConstraintSet(mvarCurrentConstraintSet).ClearConstraintParams()
        With GRD_ConstraintParams
            For i = 1 To .Rows - 1
                If .Cell(CellPropertySettings.flexcpChecked, i, 0) = CellCheckedSettings.flexChecked Then
                    If Len(.get_TextMatrix(i, 2)) > 0 And Len(.get_TextMatrix(i, 3)) > 0 Then
                        ' RowData holds the constraint type ID set by LoadConstraintTypes.
                        iConstraintID = .get_RowData(i)
                        ctypeName = .get_TextMatrix(i, 1)
                        aValue = CSingle(.get_TextMatrix(i, 2), False, False)
                        unitsText = .get_TextMatrix(i, 3)
                        Response = PumpConstraints.ConstraintSet(mvarCurrentConstraintSet).AddConstraintParam(iConstraintID, _
                                                                                                             ctypeName, aValue, _
                                                                                                             unitsText)
                    End If
                End If
            Next i
        End With

    End Sub

    ''' <summary>
    ''' Discards every change by putting the manager snapshot back. The junction backup is restored
    ''' only when a delete or rename took one.
    ''' </summary>
    Private Sub BTN_Cancel_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_Cancel.Click
        ' Just close
        PumpConstraints.RestoreConstraintManager(SaveConstraints)
        SaveConstraints = Nothing
        If ItemsDeleted Then
            ObjectBackup.RestoreObjects(backupEnum.backupJunctions)
        End If
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()

    End Sub

    ''' <summary>
    ''' Asks for a name, creates an empty set with it, adds the set to the list and makes it
    ''' current.
    ''' </summary>
    Private Sub BTN_CreateConstraintSet_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_CreateConstraintSet.Click

        ' ********************************************************************************
        '
        '  Creates a new constraint set
        '
        ' ********************************************************************************

        Dim frm As NameForm
        Dim responseChoice As DialogResult
        Dim iSet As Integer

        If EXE_Mode Then On Error Resume Next
        ' The current set's edits are saved before the grid is cleared for the new set.
        If mvarCurrentConstraintSet > 0 Then UpdatePreviousConstraintSet()
        frm = New NameForm

        ' Initialize and display the form
        frm.Text = "New Constraint Set Name"
        frm.LBL_Header.Text = "Constraint Set Name:"

        responseChoice = frm.ShowDialog(Me)
        If responseChoice = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' Now set the current constraint to the newly-created one.
        mvarCurrentConstraintSet = 0
        LoadContraintSetInfo()

        ' This list center handles the actual form changing.
        With PumpConstraints
            iSet = .CreateConstraintSet(Trim(frm.TXT_Name.Text))
            LST_ConstraintDataSets.AFTListAdd(.ConstraintSet(iSet).SetName, iSet)
        End With

        ' After the item is added, select it in the list (it will be the last one in the list)
        With LST_ConstraintDataSets
            .AFTListSetSelectedItem(iSet, True)
            ' The handler is called directly so that the grid enables and loads the new set's
            ' empty parameters.
            LST_ConstraintDataSets_SelectedIndexChanged(Nothing, Nothing)
        End With

        mvarCurrentConstraintSet = iSet

    End Sub

    Private Sub BTN_EditConstraintSet_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_EditConstraintSet.Click

        'SHOW THE DROP DOWN MENU IF THE USER IS ON THE CONSTRAINT TAB
        If TAB_ConstraintSets.IsSelected Then
            Call ToolbarEnableItems()
            ' The menu opens just below the button. The sender is cast to Button for its height,
            ' so any caller has to pass the button, as PIC_ButtonImageConstraint_Click does.
            Me.mEditConstraint.Show(DirectCast(eventSender, Control), 0, DirectCast(eventSender, Button).Height)
        End If

    End Sub

    Private Sub BTN_Help_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_Help.Click
        Get_Help(2503)
    End Sub

    Private Sub BTN_OK_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_OK.Click

        ' ********************************************************************************
        '
        '  This code validates the data then takes the selected values and assigns them
        '     to the junction data object.
        '
        ' ********************************************************************************

        If EXE_Mode Then On Error Resume Next
        ' The grid's last edits go into the current set before the form commits.
        If mvarCurrentConstraintSet > 0 Then UpdatePreviousConstraintSet()

        Dim ErrorFound As Boolean
        ' If clearing the output windows reports an error, the form stays open and nothing is
        ' committed.
        ClearOutputWindows(False, True, True, ErrorFound, False)
        If ErrorFound Then Exit Sub

        ' Marks the model as changed since its last save.
        ModelSavedFlag = False
        If ItemsDeleted Then
            ' Releasing the backup keeps the deletions and renames; Cancel would have restored it
            ' instead.
            ObjectBackup.ReleaseObjects(backupEnum.backupJunctions)
        End If

        ' Dropping the snapshot makes the manager changes final.
        SaveConstraints = Nothing
        DialogResult = System.Windows.Forms.DialogResult.OK

        Close()

    End Sub

    ''' <summary>
    ''' When a check box changes, the row's units are filled in or cleared. Checking a row whose
    ''' type has a unit type shows that type's preferred units, and a type with no unit type shows
    ''' "N/A". Unchecking clears both value and units.
    ''' </summary>
    Private Sub GRD_ConstraintParams_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ConstraintParams.AfterEdit
        Dim ConstraintID As Integer
        Dim Index As Integer
        Dim UType As Integer

        If EXE_Mode Then On Error Resume Next
        With Me.GRD_ConstraintParams
            ' Set the correct units
            Select Case e.Col
                Case 0
                    ConstraintID = Me.GRD_ConstraintParams.get_RowData(e.Row)
                    Index = PumpConstraints.GetConstrintIndexFromID(ConstraintID)
                    If Index > 0 And .Cell(CellPropertySettings.flexcpChecked, e.Row, e.Col) = CellCheckedSettings.flexChecked Then
                        UType = PumpConstraints.ConstraintUnitType(Index)
                        If UType >= 0 Then
                            .set_TextMatrix(e.Row, 3, ParameterData.PreferredUnits(UType))
                        Else
                            .set_TextMatrix(e.Row, 3, "N/A")
                        End If
                    Else
                        .set_TextMatrix(e.Row, 3, "")
                        .set_TextMatrix(e.Row, 2, "")
                    End If
                Case 1  'Constraint name
                    ' Name edits leave without refreshing the row flags, and BeforeEdit cancels
                    ' them anyway.
                    Exit Sub
                Case 2  ' Constraint value
                    'do nothing
                Case 3  ' Constraint unit
                    ' do nothing
            End Select
        End With
        ' The flags are refreshed for the check box, value and units columns.
        SetConstraintComboBoxIndices()
    End Sub

    ''' <summary>
    ''' Decides which cells may be edited. Only checked rows accept a value, and the units column
    ''' gets a drop-down of units for the row's unit type.
    ''' </summary>
    Private Sub GRD_ConstraintParams_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ConstraintParams.BeforeEdit
        Dim ConstraintID As Integer
        Dim Index As Integer
        Dim UType As Integer

        If EXE_Mode Then On Error Resume Next
        ' The combo list is cleared for every edit so that only the units column shows a
        ' drop-down.
        Me.GRD_ConstraintParams.ComboList = ""
        Select Case e.Col
            Case 0   'Editing is the check box column
                'Do Nothing Here

            Case 1  'Constraint name
                e.Cancel = True

            Case 2   'Constraint value
                If Me.GRD_ConstraintParams.Cell(CellPropertySettings.flexcpChecked, e.Row, 0) = CellCheckedSettings.flexUnchecked Then e.Cancel = True
            Case 3   'Constraint units
                ConstraintID = Me.GRD_ConstraintParams.get_RowData(e.Row)
                Index = PumpConstraints.GetConstrintIndexFromID(ConstraintID)

                If Index > 0 Then
                    UType = PumpConstraints.ConstraintUnitType(Index)
                    ' A negative unit type means the constraint has no units, which AfterEdit
                    ' shows as "N/A", so it cannot be edited.
                    If UType < 0 Then
                        e.Cancel = True
                    ElseIf Me.GRD_ConstraintParams.Cell(CellPropertySettings.flexcpChecked, e.Row, 0) = CellCheckedSettings.flexUnchecked Then
                        'Constraint is unchecked, so skip the edit in this case
                        e.Cancel = True
                    ElseIf Not UnitsExist(Me.GRD_ConstraintParams.get_TextMatrix(e.Row, e.Col)) Then
                        Me.GRD_ConstraintParams.set_TextMatrix(e.Row, e.Col, ParameterData.PreferredUnits(UType))
                    End If
                    Me.GRD_ConstraintParams.ComboList = GetGridComboUnitString(UType)
                End If
            Case 4   'Constraint flag 
                e.Cancel = True
        End Select

    End Sub

    Private Sub GRD_ConstraintParams_MouseDown(sender As Object, e As MouseEventArgs) Handles GRD_ConstraintParams.MouseDown

        ' A click on the disabled grid on the sets tab guides the user. If no set exists, the user
        ' is offered a new one. Otherwise the first set is selected, and the selection change
        ' enables the grid.
        If Not GRD_ConstraintParams.Enabled And TAB_ConstraintSets.IsSelected Then
            If e.X >= GRD_ConstraintParams.Left And e.X <= GRD_ConstraintParams.Left + GRD_ConstraintParams.Width _
                     And e.Y >= GRD_ConstraintParams.Top And e.Y <= GRD_ConstraintParams.Top + GRD_ConstraintParams.Height Then
                'Check to see if constraint sets exist
                If Me.LST_ConstraintDataSets.AFTList.Count = 0 Then
                    Dim res As Long
                    res = MsgBox("You must first create a constraint set. Do you want to create one now?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, AFTAppName)
                    If res = MsgBoxResult.Yes Then BTN_CreateConstraintSet_Click(BTN_CreateConstraintSet, New System.EventArgs())
                Else
                    Me.LST_ConstraintDataSets.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

    Private Sub GRD_ConstraintParams_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_ConstraintParams.ValidateEdit

        Dim ErrMsg As String
        Dim BadValueTest As Boolean
        Dim PositiveValueTest As Boolean

        ErrMsg = "Error validating data."
        BadValueTest = False
        PositiveValueTest = False
        With Me.GRD_ConstraintParams

            ' An empty entry is accepted here. UpdatePreviousConstraintSet then leaves that row
            ' out of the set even when it is checked.
            If Len(.EditText) = 0 Then
                Exit Sub
            End If

            Select Case e.Col
                Case 0  ' check box
                    'Do nothing

                Case 1  'Constraint name
                    'Do nothing

                Case 2  ' Constraint value
                    ' Only the value column is checked, and it must parse as a number; cancelling
                    ' rejects the typed text.
                    If Not IsNumeric(.EditText) Then
                        BadValueTest = True
                    End If

                Case 3  ' Constraint unit
                    'do nothing

                Case 4  'Constraint flag
                    ' Do Nothing
            End Select

            If BadValueTest = True Or PositiveValueTest = True Then
                If BadValueTest Then
                    ErrMsg = "Only real numbers allowed in this field."
                ElseIf PositiveValueTest Then
                    ErrMsg = "Value must be greater than zero."
                End If

                Beep()
                MsgBox(ErrMsg, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
            End If

        End With
    End Sub

    Private Sub LST_ConstraintDataSets_Click(eventSender As Object, eventArgs As EventArgs) Handles LST_ConstraintDataSets.Click

    End Sub

    ''' <summary>
    ''' Shows every constraint type row.
    ''' </summary>
    Private Sub OPT_ShowConstraintParams_All_Click(eventSender As Object, eventArgs As EventArgs) Handles OPT_ShowConstraintParams_All.Click

        Dim i As Long

        With Me.GRD_ConstraintParams
            For i = 1 To .Rows - 1
                .set_RowHidden(i, False)
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Hides rows where both value and units are blank. A checked row always gets units from
    ''' AfterEdit, so it stays visible even with no value.
    ''' </summary>
    Private Sub OPT_ShowConstraintParams_Selected_Click(eventSender As Object, eventArgs As EventArgs) _
        Handles OPT_ShowConstraintParams_Selected.Click

        Dim i As Long

        With Me.GRD_ConstraintParams
            For i = 1 To .Rows - 1
                If Len(.get_TextMatrix(i, 2)) = 0 And Len(.get_TextMatrix(i, 3)) = 0 Then
                    .set_RowHidden(i, True)
                Else
                    .set_RowHidden(i, False)
                End If
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Forwards to the edit button's handler, passing the button itself so that its cast to Button
    ''' succeeds.
    ''' </summary>
    Private Sub PIC_ButtonImageConstraint_Click(eventSender As Object, eventArgs As EventArgs)
        BTN_EditConstraintSet_Click(BTN_EditConstraintSet, New System.EventArgs())

    End Sub

    ''' <summary>
    ''' Switches the grid to the newly selected set. The old set's edits are saved first, while
    ''' mvarCurrentConstraintSet still names it.
    ''' </summary>
    Private Sub LST_ConstraintDataSets_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) _
        Handles LST_ConstraintDataSets.SelectedIndexChanged

        If mvarCurrentConstraintSet > 0 Then UpdatePreviousConstraintSet()

        If Me.LST_ConstraintDataSets.SelectedIndex < 0 Then
            Call EnableGrid(Me.GRD_ConstraintParams, False, False)
            Call EnableOptions(Me.OPT_ShowConstraintParams_All, False)
            Call EnableOptions(Me.OPT_ShowConstraintParams_Selected, False)

            ' With nothing selected the index is cleared before reloading, so the grid is blanked
            ' rather than showing the old set.
            mvarCurrentConstraintSet = 0
            LoadContraintSetInfo()
        Else
            Call EnableGrid(Me.GRD_ConstraintParams, True, False)
            mvarCurrentConstraintSet = LST_ConstraintDataSets.AFTListSelectedValue()
            LoadContraintSetInfo()
            OPT_ShowConstraintParams_All.Enabled = True
            OPT_ShowConstraintParams_Selected.Enabled = True
            OPT_ShowConstraintParams_All.Checked = False
            OPT_ShowConstraintParams_Selected.Checked = False
            ' A set that already has parameters opens showing only its rows, and an empty set
            ' opens showing every type so that the user can choose some.
            If mvarCurrentConstraintSet > 0 Then
                If PumpConstraints.ConstraintSet(mvarCurrentConstraintSet).NumConstraintParams > 0 Then
                    OPT_ShowConstraintParams_Selected.Checked = True
                Else
                    OPT_ShowConstraintParams_All.Checked = True
                End If
            Else
                OPT_ShowConstraintParams_All.Checked = True
            End If

            ' Rows are hidden by their column 0 check box only when the Selected option was chosen
            ' above.
            Call HideGridUncheckedRows(Me.GRD_ConstraintParams, 0, OPT_ShowConstraintParams_Selected.Checked)
        End If
    End Sub
End Class
