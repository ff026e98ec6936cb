' Handles the buttons, lock toggle, lock-icon fade and column menu on the sizing cost database
' panel. After a cost or energy database is added, or the library manager is opened, each click
' handler resets FlashTicks, starts TIM_Flash and rebuilds the grids; TIM_Flash then blinks
' whichever add buttons have their flash flag set. ShowLockNearMouse places a lock picture on a
' grid and starts TIM_ShowLock, and timer_tick fades it out step by step. SetupMenu builds a popup
' under a GRD_DBAssignments column header, and MenuClick reads each item's Tag to check or uncheck
' that cost library on every pipe and range-set row.
Option Compare Text


Imports C1.Win.C1FlexGrid

Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraBars.Alerter

Imports System.Drawing
Imports System.Windows.Forms

Imports GlobalDeclarations
Imports CodeBase.Graphics
Imports Extra
Imports ArrowGlobal.AFT_DB
Imports ArrowGlobal.Constants.Conversion

Partial Class SizingCostDatabase_UC
    Inherits System.Windows.Forms.UserControl

    Public WithEvents BTN_AddEDB As System.Windows.Forms.Button
    Public WithEvents BTN_AddCDB As System.Windows.Forms.Button
    Friend WithEvents TIM_Flash As System.Windows.Forms.Timer
    Friend WithEvents CHK_Lock As System.Windows.Forms.CheckBox
    Friend WithEvents TIM_ShowLock As System.Windows.Forms.Timer
    Friend WithEvents PIC_LockMouseIcon As System.Windows.Forms.PictureBox
    Friend WithEvents MNU_SizingCDBOptions As System.Windows.Forms.ContextMenuStrip

    ''' <summary>
    ''' The two Flash flags choose which add button blinks, the FlashState values hold each button's
    ''' next colour, and FlashTicks counts ticks since the flashing was restarted.
    ''' </summary>
    Private FlashCDBs As Boolean
    Private FlashEDBs As Boolean
    Private FlashStateCDB As Boolean
    Private FlashStateEDB As Boolean
    Private FlashTicks As Integer

    ''' <summary>
    ''' LockShowDelay counts fade steps down from 20 to 0, and LockDelayMax is the divisor that
    ''' turns the remaining steps into an alpha value.
    ''' </summary>
    Private LockShowDelay As Integer
    Private LockDelayMax As Integer

    ''' <summary>
    ''' Creates a cost database and then restarts the flash counter and rebuilds the grids for the
    ''' selected tab, so the new library shows up at once.
    ''' </summary>
    Private Sub BTN_AddCBD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Version.CostDBCreate()
        FlashTicks = 0
        TIM_Flash.Start()
        Setup_Grids(selectedTab)
    End Sub

    Private Sub BTN_AddEDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ECDB As New DBCreate_EnergyCost_Form
        ' The dialog is modal, so the flash and grid rebuild only run after it closes, and it is
        ' disposed right after.
        ECDB.ShowDialog(Me)
        ECDB.Dispose()
        FlashTicks = 0
        TIM_Flash.Start()
        Setup_Grids(selectedTab)
    End Sub

    Private Sub BTN_DBManager_Click(sender As Object, e As EventArgs)
        FORMMDI.MNU_DatabaseLibraryManager()
        FlashTicks = 0
        TIM_Flash.Start()
        Setup_Grids(selectedTab)
    End Sub

    Private Sub TIM_Flash_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' When both buttons blink, the CDB state is copied from the EDB state so the two alternate
        ' together rather than out of phase.
        If FlashCDBs And FlashEDBs Then
            'Sync the 2
            If FlashStateCDB <> FlashStateEDB Then
                FlashStateCDB = FlashStateEDB
            End If
        End If
        If FlashCDBs Then
            ' Each tick swaps the button between AntiqueWhite and the normal control colour, and
            ' flips the state for the next tick.
            If FlashStateCDB Then
                BTN_AddCDB.BackColor = Color.AntiqueWhite
                FlashStateCDB = False
            Else
                BTN_AddCDB.BackColor = SystemColors.Control
                FlashStateCDB = True
            End If
        Else
            BTN_AddCDB.BackColor = SystemColors.Control
        End If

        If FlashEDBs Then
            If FlashStateEDB Then
                BTN_AddEDB.BackColor = Color.AntiqueWhite
                FlashStateEDB = False
            Else
                BTN_AddEDB.BackColor = SystemColors.Control
                FlashStateEDB = True
            End If
        Else
            BTN_AddEDB.BackColor = SystemColors.Control
        End If

        FlashTicks += 1
        ' The test is strictly greater than 20, so the 21st tick (FlashTicks = 21) restores both
        ' colours and clears the flags. Later ticks then leave both buttons at the control colour
        ' until a flag is set again.
        If FlashTicks > 20 Then
            BTN_AddCDB.BackColor = SystemColors.Control
            BTN_AddEDB.BackColor = SystemColors.Control
            FlashCDBs = False
            FlashEDBs = False
        End If
    End Sub

    Private Sub SPL_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs)
        ' The splitter position is only stored while pnlClickFlag is False, so a move made while
        ' the flag is set keeps the earlier saved position.
        If pnlClickFlag = False Then
            previousSplitterPosition = SPL.SplitPosition
        End If
    End Sub

    Private Sub CHK_Lock_CheckedChanged(sender As Object, e As EventArgs)
        ' Sends the checkbox state to the sizing panel, updates the icon and tint to match, and
        ' then refreshes the optimisation controls.
        FORMSizingPanel.SetLockStatus(4, CHK_Lock.Checked)
        If CHK_Lock.Checked Then
            CHK_Lock.Image = My.Resources.Sizing_16x16_Locked
            CHK_Lock.BackColor = ControlPaint.Light(SystemColors.Info)
        Else
            CHK_Lock.Image = My.Resources.Sizing_16x16_Unlocked
            CHK_Lock.BackColor = SystemColors.ControlLight
        End If
        Optimization_Mod.SetOptControlStatus()
    End Sub

    Private Sub ShowLockNearMouse(grid As gridTypeEnum)
        ' Restarts the fade at 20 steps, with a fully locked image, each time the icon is shown.
        LockShowDelay = 20
        PIC_LockMouseIcon.Image = My.Resources.Sizing_16x16_Locked
        If grid = gridTypeEnum.Assign Then
            ' The picture box is moved into the target grid's Controls so the stored mouse
            ' coordinates are read in that grid's client space.
            GRD_DBAssignments.Controls.Add(PIC_LockMouseIcon)
            PIC_LockMouseIcon.Location = New Point(MouseX_Assign, MouseY_Assign)
        ElseIf grid = gridTypeEnum.Modify Then
            GRD_DBModify.Controls.Add(PIC_LockMouseIcon)
            PIC_LockMouseIcon.Location = New Point(MouseX_Mod, MouseY_Mod)
        End If
        PIC_LockMouseIcon.Visible = True
        TIM_ShowLock.Start()
    End Sub

    Private Sub HideLockNearMouse()
        PIC_LockMouseIcon.Visible = False
    End Sub

    Private Sub timer_tick()             'handles the fading of the LockMouseIcon
        Dim oldImage As System.Drawing.Image = PIC_LockMouseIcon.Image
        Dim lockBitmap As System.Drawing.Bitmap = My.Resources.Sizing_16x16_Locked
        ' Alpha is LockShowDelay / LockDelayMax * 255, rounded down, using floating-point
        ' division. For example, with LockDelayMax equal to 20, step 20 gives 255, step 10 gives
        ' 127 and step 1 gives 12.
        PIC_LockMouseIcon.Image = GetTranslucentImageFromBitmap(lockBitmap, CInt(Math.Floor(LockShowDelay / LockDelayMax * 255)))
        ' The resource bitmap only serves as the source for the translucent copy, and the old
        ' displayed image is released once it has been replaced, so each tick frees the image from
        ' the previous step.
        lockBitmap.Dispose()
        If oldImage IsNot Nothing Then oldImage.Dispose()
        LockShowDelay -= 1
        ' After the step at 1, the count reaches 0, so the timer stops and the icon is hidden.
        If LockShowDelay = 0 Then
            TIM_ShowLock.Stop()
            HideLockNearMouse()
        End If
    End Sub

    Friend Sub LockStatusChanged()
        Optimization_Mod.SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' col is the GRD_DBAssignments column that was clicked. Column 2 is the "all libraries"
    ''' column, and any other column maps to CostDBs index col - 4.
    ''' </summary>
    Friend Sub SetupMenu(ByVal col As Integer)

        'Setup Sizing Pipe Shortcut Menu Strip
        MNU_SizingCDBOptions.Items.Clear()
        ' Anchors the menu at the left edge of row 1 of the column, just below that cell, so it
        ' opens under the header.
        Dim p As New Point(GRD_DBAssignments.GetCellRect(1, col).X, GRD_DBAssignments.GetCellRect(1, col).Y + GRD_DBAssignments.GetCellRect(1, col).Height)
        Dim popUpItem1 As ToolStripMenuItem
        Dim popUpItem2 As ToolStripMenuItem

        Select Case col
            Case 2
                popUpItem1 = New ToolStripMenuItem()
                popUpItem1.Text = "Select 'All Cost Libraries' on All Pipes"
                ' A Tag is read as "selection|index": 1 checks and 0 unchecks, and index -1 means
                ' every library.
                popUpItem1.Tag = 1 & "|" & -1
                AddHandler popUpItem1.Click, AddressOf MenuClick
                MNU_SizingCDBOptions.Items.Add(popUpItem1)
                MNU_SizingCDBOptions.Show(GRD_DBAssignments, p)
            Case Else
                popUpItem1 = New ToolStripMenuItem
                ' For example, col 5 refers to CostDBs(1), and both of its items are tagged "1|1"
                ' and "0|1".
                popUpItem1.Text = "Select '" & CostDBs(col - 3 - 1) & "' on All Pipes"
                popUpItem1.Tag = 1 & "|" & col - 3 - 1
                AddHandler popUpItem1.Click, AddressOf MenuClick
                popUpItem2 = New ToolStripMenuItem
                popUpItem2.Text = "Deselect '" & CostDBs(col - 3 - 1) & "' on All Pipes"
                popUpItem2.Tag = 0 & "|" & col - 3 - 1
                AddHandler popUpItem2.Click, AddressOf MenuClick
                MNU_SizingCDBOptions.Items.Add(popUpItem1)
                MNU_SizingCDBOptions.Items.Add(popUpItem2)
                MNU_SizingCDBOptions.Show(GRD_DBAssignments, p)

        End Select

    End Sub

    ''' <summary>
    ''' Splits the clicked item's Tag back into the selection and the library index, then applies it
    ''' row by row from grid row 2 down. Only range-set and pipe rows are changed, and pipeCdb is
    ''' True for range sets and False for pipes.
    ''' </summary>
    Private Sub MenuClick(ByVal s As Object, ByVal e As System.EventArgs)
        Dim popUpItem1 As ToolStripMenuItem = s     'Sets up the popUpItem as the object that sent the message
        Dim Selection As Integer = CInt(popUpItem1.Tag.split("|")(0))         '1 = Set to True, 0 = Set to false
        Dim col As Integer = CInt(popUpItem1.Tag.split("|")(1))               'No. of cdb or edb
        Dim pipeCdb As Boolean

        Select Case Selection          '1 = Set to True, 0 = Set to false
            Case 0          'Setting it to False
                ' An index of -1 is only offered with selection 1, so unchecking with -1 changes
                ' nothing.
                If col >= 0 Then
                    For x As Integer = 2 To GRD_DBAssignments.Rows - 1
                        If GRD_DBAssignments.RowData(x) = dbGRDAssignPipeRowTypeEnum.rowRangeSet Then
                            pipeCdb = True
                        ElseIf GRD_DBAssignments.RowData(x) = dbGRDAssignPipeRowTypeEnum.rowPipe Then
                            pipeCdb = False
                        Else
                            Continue For
                        End If
                        GRD_DBAssignments.SetCellCheck(x, col + 3 + 1, CheckEnum.Unchecked)
                        UpdateObjectField(dbChangeType.dbAssignCDBUncheckSingle, x, col + 3 + 1, "", pipeCdb, CostDBs(col), col)

                        ' Unchecking one library puts the row into selected-libraries mode: the
                        ' column 2 radio is cleared and column 3 is set. The row is then
                        ' validated.
                        SetGridRadioButtonState(GRD_DBAssignments, Classic.CellCheckedSettings.flexUnchecked, x, 2)
                        SetGridRadioButtonState(GRD_DBAssignments, Classic.CellCheckedSettings.flexChecked, x, 3)
                        CheckForInvalidCDBSelectionByRow(x)

                    Next x
                End If

            Case 1
                For x As Integer = 2 To GRD_DBAssignments.Rows - 1
                    Dim objIndex As Integer
                    If GRD_DBAssignments.RowData(x) = dbGRDAssignPipeRowTypeEnum.rowRangeSet Then
                        pipeCdb = True
                        ' Range-set rows map to object index x - 2, while pipe rows take their
                        ' object index from the value in column 0.
                        objIndex = x - 2
                    ElseIf GRD_DBAssignments.RowData(x) = dbGRDAssignPipeRowTypeEnum.rowPipe Then
                        pipeCdb = False
                        objIndex = CommonControls.GetGridCellDataInteger(GRD_DBAssignments, x, 0)
                    Else
                        Continue For
                    End If
                    If col >= 0 Then 'No. of column to check
                        UpdateObjectField(dbChangeType.dbAssignCBDCheckSingle, x, col + 3 + 1, "", pipeCdb, CostDBs(col), col)
                        ' After the object is updated, the row's checkboxes are reloaded from it
                        ' before the all-checked scan below.
                        LoadAssignGridCDBCheckBoxesByRow(objIndex, x, True, pipeCdb)
                        ' This stays True only if every library column, 4 through 3 +
                        ' CostDBs.Count, is checked. With three libraries, that means columns 4 to
                        ' 6.
                        Dim AnyOtherUnchecked As Boolean = True
                        For y As Integer = 4 To 3 + CostDBs.Count
                            If GRD_DBAssignments.GetCellCheck(x, y) <> CheckEnum.Checked Then AnyOtherUnchecked = False
                        Next
                        If AnyOtherUnchecked Then
                            UpdateObjectField(dbChangeType.dbAssignCBDAll, x, 2, "", pipeCdb, "", 0)
                            SetGridRadioButtonState(GRD_DBAssignments, Classic.CellCheckedSettings.flexChecked, x, 2)
                            SetGridRadioButtonState(GRD_DBAssignments, Classic.CellCheckedSettings.flexUnchecked, x, 3)
                        Else
                            UpdateObjectField(dbChangeType.dbAssignCBDSelected, x, 2, "", pipeCdb, "", 0)
                            SetGridRadioButtonState(GRD_DBAssignments, Classic.CellCheckedSettings.flexUnchecked, x, 2)
                            SetGridRadioButtonState(GRD_DBAssignments, Classic.CellCheckedSettings.flexChecked, x, 3)
                        End If

                    Else
                        ' With index -1, the row is set to all libraries, every library box is
                        ' checked, the radios switch to column 2 and the row is validated.
                        UpdateObjectField(dbChangeType.dbAssignCBDAll, x, 2, "", pipeCdb, "", 0)
                        For y As Integer = 4 To 3 + CostDBs.Count
                            GRD_DBAssignments.SetCellCheck(x, y, CheckEnum.Checked)
                        Next
                        SetGridRadioButtonState(GRD_DBAssignments, Classic.CellCheckedSettings.flexChecked, x, 2)
                        SetGridRadioButtonState(GRD_DBAssignments, Classic.CellCheckedSettings.flexUnchecked, x, 3)
                        CheckForInvalidCDBSelectionByRow(x)
                    End If


                Next x


        End Select

    End Sub

End Class
