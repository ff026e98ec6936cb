' Holds part of the output preferences dialog: it fills the parameter description list, filters
' parameter names by location words, builds the fixed general-output outline grid and the time
' format list, and handles row reordering, saving, loading and pipe and junction selection. The
' preference data travels in one direction when saved: Transfer_OutputData(False) copies the form
' into the shared data, and only then is it written to the INI defaults or a .dat file. Loading
' goes the other way: the data is read into OutputData, the current title and reference are put
' back, LoadOutputData(False) refills the controls, and TBS_OutputType_Click runs with LoadFlag
' set so that scroll-driven reordering ignores the refresh. A .dat file is written and read with
' the same section header from DatabaseObj(1), and the load rejects files that lack it. Option
' Compare Text makes the plain string comparisons here case-insensitive, such as the "=" test on
' the report abbreviation.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports RENVEVIAComboBox_NET
Imports RENVEVIACheckBox_NET
Imports RENVEVIACheckedListBox_NET
Imports CheckedListBoxControl_NET
Imports ComboBoxControl_NET
Imports ReorderClasses_NET
Imports OptionButtonControl_NET
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.String
Imports C1.Win.C1Ribbon
Imports System.Math


Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

#Region "SHARED ROUTINES - (OutputPreferenceForm)"

    ''' <summary>
    ''' Rebuilds the description list as three label/value rows: table header, visual report
    ''' abbreviation and description. UseItemStyleForSubItems is turned off on each item, because
    ''' otherwise the blue ForeColor set on the value subitem would be ignored. The parameter is
    ''' only read, even though it is passed ByRef.
    ''' </summary>
    Private Sub UpdateParamDescription(ByRef LocalOutParam As COutputParam)
        LVW_OutParamDescription.Items.Clear()
        With LocalOutParam
            Dim Lvw_Item As New ListViewItem
            Dim LVW_SubItem As New ListViewItem.ListViewSubItem
            With Lvw_Item
                .UseItemStyleForSubItems = False
                .Text = "Output Window Table Header: "
                ' The header is shown without units, after passing through Clean_String.
                LVW_SubItem.Text = Clean_String(LocalOutParam.HeaderNoUnits)
                LVW_SubItem.ForeColor = Color.Blue
                .SubItems.Add(LVW_SubItem)
                LVW_OutParamDescription.Items.Add(Lvw_Item)
            End With

            Dim Lvw_Item2 As New ListViewItem
            Dim LVW_SubItem2 As New ListViewItem.ListViewSubItem
            With Lvw_Item2
                .UseItemStyleForSubItems = False
                .Text = "Visual Report Abbreviation: "
                ' A trailing "=" on the abbreviation is dropped for display, so "DP=" shows as
                ' "DP", while a value without the sign is shown as it is.
                If VB.Right(LocalOutParam.VRText, 1) = "=" Then
                    LVW_SubItem2.Text = VB.Left(LocalOutParam.VRText, VB.Len(LocalOutParam.VRText) - 1)
                Else
                    LVW_SubItem2.Text = LocalOutParam.VRText
                End If
                LVW_SubItem2.ForeColor = Color.Blue
                .SubItems.Add(LVW_SubItem2)
                LVW_OutParamDescription.Items.Add(Lvw_Item2)
            End With
            ' Column 0 is fitted to the label text, and column 1 takes the rest of the list width
            ' less 10 pixels. For example, a 400-pixel list with a 150-pixel label column leaves
            ' 240 for the values. The same sizing is repeated after the description row is added.
            LVW_OutParamDescription.AutoResizeColumn(0, System.Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent)
            LVW_OutParamDescription.Columns(1).Width = LVW_OutParamDescription.Width - LVW_OutParamDescription.Columns(0).Width - 10

            Dim Lvw_Item3 As New ListViewItem
            Dim LVW_SubItem3 As New ListViewItem.ListViewSubItem
            With Lvw_Item3
                .UseItemStyleForSubItems = False
                .Text = "Description: "
                ' The full description is also put in the row tooltip, so the text is still
                ' available when it is wider than the value column.
                .ToolTipText = LocalOutParam.Description
                LVW_SubItem3.Text = LocalOutParam.Description
                LVW_SubItem3.ForeColor = Color.Blue
                .SubItems.Add(LVW_SubItem3)
                LVW_OutParamDescription.Items.Add(Lvw_Item3)
            End With
        End With
        LVW_OutParamDescription.AutoResizeColumn(0, System.Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent)
        LVW_OutParamDescription.Columns(1).Width = LVW_OutParamDescription.Width - LVW_OutParamDescription.Columns(0).Width - 10
    End Sub
    ''' <summary>
    ''' Returns False when the list text contains "inlet", "outlet" or "average" (in any case) and
    ''' the matching filter box is unchecked. The tests run in that order, and the first match
    ''' decides the result. Text that contains none of the three words is rejected only when the
    ''' Other box is unchecked. Example: with Inlet checked and Average unchecked, "Inlet Average
    ''' Pressure" fails the third test and is rejected. "Flow Rate" is rejected only if Other is
    ''' unchecked.
    ''' </summary>
    Private Function FilterAccept(ByRef ListText As String) As Boolean
        FilterAccept = True
        If CHK_OutputFilter_Inlet.CheckState = System.Windows.Forms.CheckState.Unchecked And InStr(ListText, "inlet", CompareMethod.Text) > 0 Then
            FilterAccept = False
        ElseIf CHK_OutputFilter_Outlet.CheckState = System.Windows.Forms.CheckState.Unchecked And InStr(ListText, "outlet", CompareMethod.Text) > 0 Then
            FilterAccept = False
        ElseIf CHK_OutputFilter_Average.CheckState = System.Windows.Forms.CheckState.Unchecked And InStr(ListText, "average", CompareMethod.Text) > 0 Then
            FilterAccept = False
        ElseIf CHK_OutputFilter_Other.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            If InStr(ListText, "inlet", CompareMethod.Text) = 0 And InStr(ListText, "outlet", CompareMethod.Text) = 0 And InStr(ListText, "average", CompareMethod.Text) = 0 Then
                FilterAccept = False
            End If
        End If
    End Function
    ''' <summary>
    ''' Builds a fixed 15-row outline. Column 0 holds an unchecked checkbox and column 1 holds the
    ''' caption. Rows 0-5 and 11-14 are level-0 subtotal headings. Rows 6-10 are the level-1 valve
    ''' types, indented and shown in blue, under the "Detailed Valve Information" heading. Each
    ''' section is addressed by its row number, so inserting or moving a row changes the index of
    ''' every row after it.
    ''' </summary>
    Private Sub SetupGeneralOutputGrid()

        Dim index As Integer
        With GRD_GeneralOutput
            ' The grid is cleared and emptied first, so that repeated calls do not add rows twice.
            .Clear()
            .Rows = 0
            For index = 0 To 14
                ' The two tab characters make one new row of empty tab-separated cells, which are
                ' filled in below.
                .AddItem(vbTab & vbTab)
                ' Each Cell call has the same start and end row and column, so it touches one cell
                ' only.
                .Cell(Classic.CellPropertySettings.flexcpChecked, index, 0, index, 0) = Classic.CellCheckedSettings.flexUnchecked
                .Cell(Classic.CellPropertySettings.flexcpPictureAlignment, index, 0, index, 0) = Classic.AlignmentSettings.flexAlignCenterCenter
            Next

            .Cell(Classic.CellPropertySettings.flexcpText, 0, 1, 0, 1) = "Title and File Name"
            .IsSubtotal(0) = True
            .RowOutlineLevel(0) = 0

            .Cell(Classic.CellPropertySettings.flexcpText, 1, 1, 1, 1) = "Iterations and Tolerances"
            .IsSubtotal(1) = True
            .RowOutlineLevel(1) = 0

            .Cell(Classic.CellPropertySettings.flexcpText, 2, 1, 2, 1) = "Model Fluid Data"
            .IsSubtotal(2) = True
            .RowOutlineLevel(2) = 0

            .Cell(Classic.CellPropertySettings.flexcpText, 3, 1, 3, 1) = "Overall Pressures, Temperatures and Flows"
            .IsSubtotal(3) = True
            .RowOutlineLevel(3) = 0

            .Cell(Classic.CellPropertySettings.flexcpText, 4, 1, 4, 1) = "Detailed Compressor/Fan Information"
            .IsSubtotal(4) = True
            .RowOutlineLevel(4) = 0

            .Cell(Classic.CellPropertySettings.flexcpText, 5, 1, 5, 1) = "Detailed Valve Information"
            .IsSubtotal(5) = True
            .RowOutlineLevel(5) = 0

            ' The leading tab indents the caption under its level-0 parent. IsSubtotal False marks
            ' the row as a child rather than a heading.
            .Cell(Classic.CellPropertySettings.flexcpText, 6, 1, 6, 1) = vbTab & "Control Valve"
            .RowOutlineLevel(6) = 1
            .IsSubtotal(6) = False

            .Cell(Classic.CellPropertySettings.flexcpText, 7, 1, 7, 1) = vbTab & "Relief Valve"
            .RowOutlineLevel(7) = 1
            .IsSubtotal(7) = False

            .Cell(Classic.CellPropertySettings.flexcpText, 8, 1, 8, 1) = vbTab & "Check Valve"
            .RowOutlineLevel(8) = 1
            .IsSubtotal(8) = False

            .Cell(Classic.CellPropertySettings.flexcpText, 9, 1, 9, 1) = vbTab & "Valve"
            .RowOutlineLevel(9) = 1
            .IsSubtotal(9) = False

            .Cell(Classic.CellPropertySettings.flexcpText, 10, 1, 10, 1) = vbTab & "Three-Way Valve"
            .RowOutlineLevel(10) = 1
            .IsSubtotal(10) = False

            .Cell(Classic.CellPropertySettings.flexcpText, 11, 1, 11, 1) = "Detailed Heat Exchanger Information"
            .RowOutlineLevel(11) = 0
            .IsSubtotal(11) = True

            .Cell(Classic.CellPropertySettings.flexcpText, 12, 1, 12, 1) = "Detailed Tank Information"
            .RowOutlineLevel(12) = 0
            .IsSubtotal(12) = True

            .Cell(Classic.CellPropertySettings.flexcpText, 13, 1, 13, 1) = "Show Solution Balance Summary"
            .RowOutlineLevel(13) = 0
            .IsSubtotal(13) = True

            ' Row 14 gets a different caption depending on whether automated sizing is used
            ' anywhere.
            If IsAutomatedSizingUsedAny() Then
                .Cell(Classic.CellPropertySettings.flexcpText, 14, 1, 14, 1) = "Show Detailed GSC Search Parameters" ' Missing in DB
            Else
                .Cell(Classic.CellPropertySettings.flexcpText, 14, 1, 14, 1) = "Show Detailed Sizing Parameters" ' Missing in DB
            End If
            .RowOutlineLevel(14) = 0
            .IsSubtotal(14) = True

            For index = 6 To 10
                .Cell(Classic.CellPropertySettings.flexcpForeColor, index, 1, index, 1) = Color.Blue
            Next index

            ' Row 14 stays visible if either GSC is enabled or automated sizing is in use, and it
            ' is hidden only when both are off.
            If GSCEnabled = False And Not (IsAutomatedSizingUsedAny()) Then
                .RowHidden(14) = True
            End If

            ' The Three-Way Valve row is always hidden, although it still exists and keeps its
            ' index 10.
            .RowHidden(10) = True

            ' The first row is left selected.
            .Select(0, 0)
        End With
    End Sub
    ''' <summary>
    ''' Fills the time format combo box between BindStart and BindEnd. Only active time units are
    ''' added, each with its unit index as item data. Three number-format entries follow, with data
    ''' 1 to 3. The preferred time unit is then selected, and if no item matches, the first item is
    ''' used.
    ''' </summary>
    Private Sub LoadTimeFormats()

        Dim index As Integer
        With CMB_TimeFormat
            Call .BindStart()
            For index = 1 To UnitFamily(TIME_UNITS).NumUnits
                If UnitFamily(TIME_UNITS).UnitType(index).Status = UNITS.unitstatusEnum.unitstatusActive Then
                    Call .AFTListAdd(UnitFamily(TIME_UNITS).UnitType(index).Name, index)
                End If
            Next index
            For index = 1 To 3 'only allow for showing/hiding hours
                Call .AFTListAdd(GetNumberFormatTextFromIndex(index), index)
            Next index
            Call .BindEnd()
            .SelectedItem = .AFTList((Find_ComboBox_ListIndex(CMB_TimeFormat, ParameterData.PreferredUnits(TIME_UNITS), False, False)))
            ' SelectedIndex is -1 when Find_ComboBox_ListIndex gave no usable match.
            If .SelectedIndex = -1 Then .SelectedItem = .AFTList(0)
        End With
    End Sub
    ''' <summary>
    ''' Only EndScroll is passed on, so VSC_DeltaList_Change runs once with the final position
    ''' rather than at every intermediate step of a drag.
    ''' </summary>
    Private Sub VSC_DeltaList_Scroll(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VSC_DeltaList.Scroll

        Select Case eventArgs.Type
            Case ScrollEventType.EndScroll
                Call VSC_DeltaList_Change(eventArgs.NewValue)
        End Select


    End Sub

    ''' <summary>
    ''' Uses the scrollbar arrows as move-up and move-down buttons for the selected row of shown
    ''' parameters. SmallDecrement moves the row up one place and SmallIncrement moves it down one
    ''' place. Other scroll types do nothing. The handler does nothing while LoadFlag is set, when
    ''' the grid has no row below row 0, or when ScrollFlag is 0.
    ''' </summary>
    Private Sub VSC_ReorderShowParams_Scroll(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles VSC_ReorderShowParams.Scroll

        Dim LoopIndex As Integer
        Dim SourceX, TargetX, DestinationX As Integer

        ' Run-time errors are ignored only in EXE_Mode. Otherwise they are raised.
        If EXE_Mode Then On Error Resume Next
        If LoadFlag = True Then Exit Sub
        If GRD_OutputTypeParamsShown.Rows <= 1 Or ScrollFlag = 0 Then Exit Sub
        ' Any manual reorder clears the database check box. BTN_LoadControlFormat_Click reads from
        ' the database file only while that box is checked.
        If CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        With GRD_OutputTypeParamsShown

            LoopIndex = .Row
            SourceX = LoopIndex

            Select Case eventArgs.Type
                Case ScrollEventType.SmallDecrement
                    ' Row 0 is never moved. Row 1 is the highest position a parameter can take,
                    ' and the last row is the lowest.
                    If .Row = 1 Then Exit Sub
                    ' Example: with row 3 selected, RowPosition(3) = 2 moves that row to position
                    ' 2. MoveShownParam(3, 2) then applies the same move to the shown-parameter
                    ' data, and selecting row 2 keeps the moved item current for the next click.
                    .RowPosition(.Row) = .Row - 1
                    .ShowCell(.Row, 0)
                    TargetX = SourceX - 1
                    Call MoveShownParam(SourceX, TargetX)
                    .Select(TargetX, 0, TargetX, 0)

                Case ScrollEventType.SmallIncrement
                    If .Row = .Rows - 1 Then Exit Sub
                    .RowPosition(.Row) = .Row + 1
                    .ShowCell(.Row, 0)
                    TargetX = SourceX + 1
                    Call MoveShownParam(SourceX, TargetX)
                    .Select(TargetX, 0, TargetX, 0)

            End Select
        End With
    End Sub
    ''' <summary>
    ''' Moves the selected scenario row down one place, then updates the arrow buttons from the
    ''' current row. Up is disabled at row 1 and Down is disabled at the last row. After Up is
    ''' disabled the handler exits, so the Down state is not changed in that case.
    ''' </summary>
    Private Sub BTN_MoveScenario_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MoveScenario_Down.Click

        If EXE_Mode Then On Error Resume Next
        If GRD_ScenarioColors.Rows <= 1 Then Exit Sub

        With GRD_ScenarioColors
            If .Row = .Rows - 1 Then Exit Sub
            .RowPosition(.Row) = .Row + 1
            .ShowCell(.Row, 0)
        End With

        With GRD_ScenarioColors
            If .Row = 1 Then
                BTN_MoveScenario_Up.Enabled = False
                Exit Sub
            Else : BTN_MoveScenario_Up.Enabled = True
            End If
            If .Row = .Rows - 1 Then
                BTN_MoveScenario_Down.Enabled = False
                Exit Sub
            Else : BTN_MoveScenario_Down.Enabled = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' This is the mirror of the move-down handler, moving the selected scenario row up one place.
    ''' It stops at row 1, because row 0 is not movable, and it uses the same button-state logic.
    ''' </summary>
    Private Sub BTN_MoveScenario_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MoveScenario_Up.Click

        If EXE_Mode Then On Error Resume Next
        If GRD_ScenarioColors.Rows <= 1 Then Exit Sub

        With GRD_ScenarioColors
            If .Row = 1 Then Exit Sub
            .RowPosition(.Row) = .Row - 1
            .ShowCell(.Row, 0)
        End With

        With GRD_ScenarioColors
            If .Row = 1 Then
                BTN_MoveScenario_Up.Enabled = False
                Exit Sub
            Else : BTN_MoveScenario_Up.Enabled = True
            End If
            If .Row = .Rows - 1 Then
                BTN_MoveScenario_Down.Enabled = False
                Exit Sub
            Else : BTN_MoveScenario_Down.Enabled = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' Overwrites the stored user defaults only after a Yes answer. Transfer_OutputData(False) must
    ''' run before Write_INI_OutputPref, so that the INI receives the form's current selections.
    ''' Option Strict Off lets the MsgBox result be stored in an Integer.
    ''' </summary>
    Private Sub BTN_SaveAsDefaults_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SaveAsDefaults.Click

        'PURPOSE:       Save the default output format
        'CALLING FROM:  Basic Data Forms and Control Room

        Dim estr As String
        Dim response As Integer

        estr = "Setting current window output selections as the default will erase all previous user default settings."
        estr = estr & " Are you sure you want to change the user defaults?"
        response = MsgBox(estr, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)
        If response = MsgBoxResult.No Then Exit Sub 'Msgbox Cancel button

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Call Transfer_OutputData(False)
        Call Write_INI_OutputPref()

        With BTN_OK
            If .Visible = True And .Enabled = True Then .Focus()
        End With

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub
    ''' <summary>
    ''' Saves the current preferences to a chosen .dat file. The first line is the application name
    ''' and version, followed by section header 4 from DatabaseObj(1), and then the body written by
    ''' SaveOutputPref. BTN_LoadControlFormat_Click looks for the same header when reading, so
    ''' changing it here makes the saved files unreadable there.
    ''' </summary>
    Private Sub BTN_SaveControlFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SaveControlFormat.Click

        Dim FF As Integer
        Dim LineOut As String
        Dim Response As System.Windows.Forms.DialogResult


        With FORMMDI.CMDialogSave
            .OverwritePrompt = True
            .CheckPathExists = True
            .ShowHelp = True
            .Title = "Save Output Preferences As"
            .Filter = "Data (*.dat)|*.dat"
            .FilterIndex = 1
            .DefaultExt = "dat"
            .FileName = "*.dat"
            Response = .ShowDialog
        End With

        Select Case Response
            ' Cancel leaves without writing anything. Any other result is checked against the VB
            ' error object before the file is opened.
            Case Windows.Forms.DialogResult.Cancel : Exit Sub
            Case Else
                If Err.Number <> 0 Then
                    LineOut = "The following error occurred while saving to file:" & vbCrLf & vbCrLf
                    LineOut = LineOut & Space(6) & CMDialogErrorCheck(Err.Number)
                    Call MsgBox(LineOut, MsgBoxStyle.Exclamation, AFTAppName)
                    Exit Sub
                End If
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The form contents are copied into the data before any file output, because
        ' SaveOutputPref writes from that data.
        Call Transfer_OutputData(False)

        ' FreeFile supplies an unused file number. The file is closed once the body is written.
        FF = FreeFile()
        Call FileOpen(FF, FORMMDI.CMDialogSave.FileName, OpenMode.Output)

        Call PrintLine(FF, AppNameVer & " Output Preferences")
        Call PrintLine(FF, DatabaseObj(1).GetDBSectionHeader(4, False))

        Call SaveOutputPref(FF)

        Call FileClose(FF)

        With BTN_OK
            If .Visible = True And .Enabled = True Then .Focus()
        End With


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Replaces the form's preferences with the user defaults from the INI while keeping the
    ''' current title and reference text. CheckINIFile sets index to -1 when the file cannot be
    ''' found or read, and the handler then stops before changing anything. CHK_DB is cleared,
    ''' because the selections no longer come from the database file.
    ''' </summary>
    Private Sub BTN_UserDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UserDefault.Click

        Dim OversizeMargin As Integer = 0
        Dim index As Integer
        Dim local_Title As String
        Dim local_OutputReference As String

        local_Title = VB.Trim(TXT_Title.Text)
        local_OutputReference = VB.Trim(TXT_ReferenceInfo.Text)
        Call CheckINIFile(index)

        If index = -1 Then Exit Sub  'Exit if error reading file or cannot find file

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked

        ' The INI data goes into OutputData first. The saved title and reference are put back
        ' before LoadOutputData(False) copies everything into the controls.
        Call Read_INI_OutputPref(0, OutputData)
        OutputData.Title = local_Title
        OutputData.OutputReference = local_OutputReference
        Call LoadOutputData(False)
        ' LoadFlag is held True while the output type tab refresh runs, so that the reorder scroll
        ' handler returns at once during that refresh.
        LoadFlag = True
        Call TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())
        LoadFlag = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        With BTN_OK
            If .Visible = True And .Enabled = True Then .Focus()
        End With


    End Sub
    ''' <summary>
    ''' Loads preferences either from a file the user picks or, when CHK_DB is enabled and checked,
    ''' from the database file of the DatabaseObj whose index is in CHK_DB.Tag. Every failure jumps
    ''' to Error_Handler at the end of the sub, which leaves OutputData and the form unchanged.
    ''' </summary>
    Private Sub BTN_LoadControlFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_LoadControlFormat.Click

        Dim ff As Integer 'File number to use
        Dim Title As String
        Dim Response As System.Windows.Forms.DialogResult
        Dim LineOut As String
        Dim DataBaseEnabled As Boolean = False
        Dim LoopIndex As Integer  'integer loop counter
        Dim HitCounter As Integer
        Dim index As Integer
        Dim db_index As Integer = 0
        Dim local_Title As String
        Dim local_OutputReference As String
        Dim LineNumber As Integer
        Dim FileName As String
        Dim VersionText As String

        ' The error object is cleared so that the Err.Number test after the open dialog reflects
        ' only that dialog.
        Err.Clear()

        If CHK_DB.Enabled = True Then
            If CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then
                DataBaseEnabled = True
            End If
        End If

        local_Title = VB.Trim(TXT_Title.Text)
        local_OutputReference = VB.Trim(TXT_ReferenceInfo.Text)

        If DataBaseEnabled = False Then

            With FORMMDI.CMDialogOpen
                .ShowReadOnly = False
                .CheckPathExists = True
                .ShowHelp = True
                .Title = "Recall Output Preferences"
                .Filter = "Data (*.dat)|*.dat|All (*.*)|*.*"
                .FilterIndex = 1
                .DefaultExt = "dat"
                .FileName = "*.dat"
                Response = .ShowDialog
            End With

            ' Any result other than OK, such as Cancel, ends the load with no message.
            If Response <> Windows.Forms.DialogResult.OK Then
                GoTo Error_Handler
            ElseIf Err.Number <> 0 Then
                LineOut = "The following error occurred while reading file:" & vbCrLf & vbCrLf
                LineOut = LineOut & Space(6) & CMDialogErrorCheck(Err.Number)
                Call MsgBox(LineOut, MsgBoxStyle.Exclamation, AFTAppName)
                GoTo Error_Handler
            Else
                FileName = FORMMDI.CMDialogOpen.FileName
            End If

        Else
            ' The Tag is converted to the database index. It starts at 0 and is used only on this
            ' branch.
            db_index = CInteger(CHK_DB.Tag, False)
            FileName = DatabaseObj(db_index).CheckDBFileName
        End If

        ' A missing file ends the load with no message.
        If FileExists(FileName) Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ff = FreeFile()
            FileOpen(ff, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Else
            GoTo Error_Handler
        End If

        ' LoadHeadingData searches the open file for the same section header that
        ' BTN_SaveControlFormat_Click writes. LineNumber stays 0 when it is not found, and the
        ' file is then closed and reported as an old format.
        Call LoadHeadingData(ff, DatabaseObj(1).GetDBSectionHeader(4, False), LineNumber, False, False)
        If LineNumber = 0 Then
            Call FileClose(ff)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Call MsgBox("Cannot open old format output preferences", MsgBoxStyle.Exclamation)
            GoTo Error_Handler
        End If

        index = 0
        ' BuildOutputData reads the rest of the open file into OutputData and returns the version
        ' text. The file is closed only after this read.
        Call BuildOutputData(-1, OutputData, VersionText)

        Call FileClose(ff)

        ' As with the user defaults, the title and reference typed on the form are kept instead of
        ' the loaded values.
        OutputData.Title = local_Title
        OutputData.OutputReference = local_OutputReference
        Call LoadOutputData(False)
        LoadFlag = True
        Call TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())
        LoadFlag = False

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        With BTN_OK
            If .Visible = True And .Enabled = True Then .Focus()
        End With


' This is the common exit for all failed paths. Nothing is undone here, because nothing has
' changed before a failure.
Error_Handler:


    End Sub

    ''' <summary>
    ''' Each pipe selection button passes its own code to ListSelect: -1 for All, 1 for Invert, 0
    ''' for None and 2 for Workspace. It then clears the list's current index and refreshes the
    ''' count label against MaxPipeIndex.
    ''' </summary>
    Private Sub BTN_SelectPipes_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_All.Click
        Call ListSelect(-1, LST_ShowPipes, True)
        LST_ShowPipes.SelectedIndex = -1
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectPipes_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Invert.Click
        Call ListSelect(1, LST_ShowPipes, True)
        LST_ShowPipes.SelectedIndex = -1
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectPipes_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_None.Click
        Call ListSelect(0, LST_ShowPipes, True)
        LST_ShowPipes.SelectedIndex = -1
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectPipes_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Workspace.Click
        Call ListSelect(2, LST_ShowPipes, True)
        LST_ShowPipes.SelectedIndex = -1
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub

    ''' <summary>
    ''' The junction buttons follow the same pattern with LST_ShowJcts and MaxJctIndex.
    ''' </summary>
    Private Sub BTN_SelectJcts_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_All.Click
        Call ListSelect(-1, LST_ShowJcts, True)
        LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectJcts_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_Invert.Click
        Call ListSelect(1, LST_ShowJcts, True)
        LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectJcts_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_None.Click
        Call ListSelect(0, LST_ShowJcts, True)
        LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

    Private Sub BTN_SelectJcts_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_Workspace.Click
        ' The junction Workspace button passes 3 to ListSelect, where the pipe Workspace button
        ' passes 2.
        Call ListSelect(3, LST_ShowJcts, True)
        LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

#End Region


End Class
