' Handles mouse and keyboard events on the form's transient pipe output grid, its general output
' lists and its two time-step sliders, and builds the labels that show the current transient time.
' MouseDown records the clicked cell in MouseDownRow and MouseDownCol; DoubleClick and
' SetupQuickGraph then read that recorded cell instead of the live pointer. Both sliders set the
' shared SliderMouseMove flag while the mouse button is held, and call their ValueChanged handler
' directly on release. SetupSlider raises SliderSetupActive around its range changes so that
' setting the value does not reload results. Time text comes from CurrentTimeText, which turns a
' step index into seconds and formats it by the chosen time format.
Option Strict Off
Option Explicit On

Partial Friend Class OutputForm
    Inherits System.Windows.Forms.Form

    Private Sub GRD_TransientPipeOutput_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_TransientPipeOutput.DoubleClick
        With GRD_TransientPipeOutput
            ' The action depends on the cell recorded at mouse down. A data cell does nothing, the
            ' corner cell toggles collapse, and a row header opens the pipe's data. Any other
            ' cell, such as a column header, opens the unit change dialog.
            If .MouseDownRow > 0 And .MouseDownCol > 0 Then
                'actual data.  Don't allow editing in this form
            ElseIf .MouseDownRow = 0 And .MouseDownCol = 0 Then
                'top left cell.  This expands or collapses the data
                If .GridCollapsed Then
                    ExpandEntireGrid(GRD_TransientPipeOutput)
                    .GridCollapsed = False
                Else
                    CollapseEntireGrid(GRD_TransientPipeOutput)
                    .GridCollapsed = True
                End If
                ' After the toggle the selection is put back on the corner cell.
                .Select(0, 0)
            Else
                If .MouseDownRow > 0 And .MouseDownCol = 0 Then
                    Dim r As Integer = .MouseDownRow
                    Dim c As Integer = .MouseDownCol

                    Dim PipeNumber As Integer

                    ' RowData carries the pipe number for each grid row. Rows whose RowData is
                    ' zero or less open nothing.
                    PipeNumber = CInt(.RowData(r))

                    If PipeNumber > 0 Then
                        With FORMWorkspace
                            ' The workspace selection is set to this pipe with no junction before
                            ' the spec window opens in data review mode.
                            .WorkspaceJctIndex = 0
                            .WorkspacePipeIndex = PipeNumber
                        End With

                        OpenSpecWindow(-1, -1, specwinUsageEnum.specwinUsageDataReview)
                    End If
                Else
                    Dim r As Integer = .MouseDownRow
                    Dim c As Integer = .MouseDownCol

                    ' The grid column is mapped to an output parameter index. A value of -1 means
                    ' the column has no parameter, and a negative row is also rejected.
                    Dim ColIndex As Integer = GetOutputParameterIndex(objtypesEnum.objtypePipeTransient, c)

                    If ColIndex = -1 Or r < 0 Then Exit Sub

                    'changing units
                    Dim UnitChange As New UnitChangeForm
                    With UnitChange
                        .ObjType = 31
                        .UsesUnits = PipeTransOutputParams(ColIndex).UsesUnits
                        .OutputParameter = ColIndex
                        ' The display order position is found from the column, so the dialog can
                        ' change the column the user actually clicked.
                        .DisplayOrderIndex = GetDisplayIndexFromColumn(OutputData.NumPipeTransParamsUsed, OutputData.DisplayOrderPipeTrans, c)
                        .LocalTabIndex = TAB_PipeOutput.SelectedIndex
                        .ChangeColumn = c
                    End With
                    GRD_TransientPipeOutput.Row = 0
                    UnitChange.ShowDialog(Me)
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Focus is taken first. When Popup is -1 the handler stops before recording the cell, so later
    ''' handlers still see the previously recorded cell.
    ''' </summary>
    Private Sub GRD_TransientPipeOutput_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientPipeOutput.MouseDown
        'this is used to track the mouse button and the cell from which it was pressed
        'this is used for single point quick graphs

        CType(eventSender, System.Windows.Forms.Control).Focus()
        If Popup = -1 Then Exit Sub

        With GRD_TransientPipeOutput
            .MouseDownRow = .MouseRow
            .MouseDownCol = .MouseCol
        End With

        If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
            If GRD_TransientPipeOutput.MouseDownCol = 0 And GRD_TransientPipeOutput.MouseDownRow > 0 Then
                ' GridPipeNumber turns the pointer's Y position into a PipeObj index. An entry
                ' whose Number is 0 has no pipe, so no popup is shown.
                Dim ObjIndex As Integer = GridPipeNumber(GRD_TransientPipeOutput, eventArgs.Y)

                With PipeObj(ObjIndex)
                    If .Number = 0 Then Exit Sub


                    ' This popup stays up until the right button is released over a row header,
                    ' where the MouseUp handler hides it.
                    globalToolTipShow(objtypesEnum.objtypePipe, .Number, GRD_TransientPipeOutput, PopUpConstants.popupSelectData, False)

                End With
            Else
                Dim ColIndex As Integer 'column index
                Dim r As Integer 'row index

                QuickGrid = GRD_TransientPipeOutput
                r = GridPipeNumber(GRD_TransientPipeOutput, eventArgs.Y)
                ' A result of 0 means no pipe lies under the pointer, so no quick graph menu is
                ' offered.
                If r = 0 Then Exit Sub

                ' SetupQuickGraph succeeds only for a data cell. It fills the quick graph row
                ' range and sets the grid's Col to the clicked column, which is read on the next
                ' line.
                If SetupQuickGraph(GRD_TransientPipeOutput, objtypesEnum.objtypePipe, r) = True Then
                    Dim c As Integer 'the first column to plot
                    Dim XLoc, YLoc As Integer 'x and y locations to show the context menu
                    c = GRD_TransientPipeOutput.Col


                    ColIndex = GetOutputParameterIndex(objtypesEnum.objtypePipeTransient, c)
                    If ColIndex = -1 Then Exit Sub
                    With PipeTransOutputParams(ColIndex)
                        ' Columns holding only text cannot be plotted, so no menu appears for
                        ' them.
                        If .TextOnlyOutput = True Then Exit Sub

                        XLoc = eventArgs.X
                        YLoc = eventArgs.Y
                        With mQuickGraphUnits
                            ' Only the plain quick graph item is shown for pipe output. The heat
                            ' exchanger and pump diagram items are hidden before the menu opens at
                            ' the pointer position.
                            mQuickGraph.Visible = True
                            mPipeHxResultsDiagram.Visible = False
                            mPumpResultsDiagram.Visible = False


                            .Show(CType(eventSender, System.Windows.Forms.Control), XLoc, YLoc)

                        End With
                    End With
                End If
            End If
        End If


    End Sub
    Private Sub GRD_TransientPipeOutput_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_TransientPipeOutput.MouseUp
        'Purpose is to determine y location of the last mouse up event in a cell to show the
        'CellOption form.  Supports right clicking (inside cell or on the border.
        'Accounts for higher resolution monitors, when VSVIEW was clicked right on an edge
        'and could not determine what cell was selected and no options form was shown.

        PipeTopShow = eventArgs.Y
        ' Hides the pipe popup opened by a right-button MouseDown on a row header.
        If GRD_TransientPipeOutput.MouseDownCol = 0 And GRD_TransientPipeOutput.MouseDownRow > 0 Then
            If eventArgs.Button = Windows.Forms.MouseButtons.Right Then
                globalToolTip.Hide()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the list clears every selection. Resetting SelectedIndex alone would not clear all
    ''' items in a multi-select list, so each item is also deselected in turn.
    ''' </summary>
    Private Sub LST_GeneralOutput_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_GeneralOutput.Leave
        Dim i As Integer
        LST_GeneralOutput.SelectedIndex = -1
        For i = 0 To LST_GeneralOutput.Items.Count - 1
            LST_GeneralOutput.SetSelected(i, False)
        Next i
    End Sub

    ''' <summary>
    ''' Sets the tab stops of the general output list once the window is loaded.
    ''' </summary>
    Private Sub OutputForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetListTabs()
    End Sub

    ''' <summary>
    ''' Builds ten tab stops, the first at 10 and each later one 55 further on: 10, 65, 120 and so
    ''' on up to 10 + 9*55 = 505. These are then applied to the general output list.
    ''' </summary>
    Private Sub SetListTabs()
        Dim d As Integer
        Dim NumGeneralWarningTabs As Integer = 10
        Dim ListTabs(NumGeneralWarningTabs - 1) As Integer
        Dim i As Integer
        Dim TabSpacing As Integer

        TabSpacing = 55
        ListTabs(0) = 10
        For i = 1 To NumGeneralWarningTabs - 1
            ListTabs(i) = ListTabs(i - 1) + TabSpacing
        Next i
        d = SetTabStopsInListBox(LST_GeneralOutput, ListTabs)
    End Sub

    Private Sub LST_GeneralWarnings_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles LST_GeneralWarnings.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        ' F1 opens help topic 588 for the warnings list.
        If KeyCode = System.Windows.Forms.Keys.F1 Then
            Call Get_Help(588)
        End If
    End Sub


    ''' <summary>
    ''' The slider is stretched to fill the picture box to the right of its own left edge. The width
    ''' is only set when it is positive, so a very narrow box leaves the old width.
    ''' </summary>
    Private Sub PIC_TimeStep_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_TimeStep.Resize
        Dim NewWidth As Single
        With SLD_TimeStep
            NewWidth = PIC_TimeStep.Width - .Left
            If NewWidth > 0 Then .Width = NewWidth
        End With
    End Sub


    Private Sub SLD_TimeStep_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SLD_TimeStep.MouseDown
        CType(sender, System.Windows.Forms.Control).Focus()
        ' While the thumb is held, SliderMouseMove makes the ValueChanged handler return at once,
        ' so results are not reloaded for every intermediate position.
        SliderMouseMove = True
    End Sub
    Private Sub SLD_TimeStep_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SLD_TimeStep.MouseUp
        SliderMouseMove = False
        ' On release the ValueChanged handler is run once by hand, with the flag cleared, so the
        ' final position is loaded.
        SLD_TimeStep_ValueChange(SLD_TimeStep, New System.EventArgs())
    End Sub
    Private Sub SLD_TimeStep_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SLD_TimeStep.MouseLeave
        SliderMouseMove = False
    End Sub

    ''' <summary>
    ''' Each slider position stands for Frequency solver steps. For example, value 7 with Frequency
    ''' 10 gives CurrentStep 70 and CurrentTime = 70 * TimeStep + StartTime.
    ''' </summary>
    Private Sub SLD_TimeStep_ValueChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SLD_TimeStep.ValueChanged
        Dim OldCursor As Cursor
        If SliderMouseMove Then Exit Sub

        'set the cursor to indicate waiting, this can take some time
        OldCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        With SLD_TimeStep
            CurrentStep = .Value * TransientControl.Frequency
            CurrentTime = CurrentStep * TransientControl.TimeStep + TransientControl.StartTime
        End With

        ' During SetupSlider the value is set without reloading results, though CurrentStep and
        ' CurrentTime are still updated.
        If SliderSetupActive = False Then
            ViewResults(False, False, False, CurrentStep)
        End If
        ' The time label is refreshed through the Scroll handler, so it always matches the loaded
        ' step.
        SLD_TimeStep_Scroll(SLD_TimeStep, New System.EventArgs())
        Cursor.Current = OldCursor
    End Sub
    Public Sub SLD_TimeStep_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SLD_TimeStep.Scroll
        'updates the step number and time indicator when the slider changes
        Dim Index As Integer
        Dim NewTimeText As String
        Dim TimeStamp As String

        ' The slider value is converted to a solver step in the same way as in ValueChange, and
        ' the label shows that step's time with its units.
        Index = SLD_TimeStep.Value * TransientControl.Frequency

        TimeStamp = ""
        NewTimeText = CurrentTimeText(Index, True)
        TimeStamp = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ": " & NewTimeText

        LBL_TimeStep.Text = TimeStamp

    End Sub
    ''' <summary>
    ''' TimeStep is passed by reference. When it is left at -1 it is replaced with CurrentStep, and
    ''' a caller's variable holding -1 is overwritten.
    ''' </summary>
    Public Sub SetupSlider(Optional ByRef TimeStep As Integer = -1)
        Const MaxTicks As Integer = 50
        Dim DisplayFreq As Integer
        Dim Temp As Double
        Dim Total As Integer

        SliderSetupActive = True

        With SLD_TimeStep
            If TimeStep = -1 Then TimeStep = CurrentStep


            ' Finds the smallest tick spacing that keeps the ticks to at most 50. For example,
            ' 1000 total steps at Frequency 2 give 500 positions, and the loop stops at
            ' DisplayFreq 10 because 500/10 = 50. Floating division is used, so fractions count.
            DisplayFreq = 0
            Do
                DisplayFreq = DisplayFreq + 1
            Loop Until TransientControl.TotalTimeSteps / TransientControl.Frequency / DisplayFreq <= MaxTicks

            .TickFrequency = DisplayFreq

            .Minimum = 0
            Temp = TransientControl.TotalTimeSteps / TransientControl.Frequency
            ' The slider range is the rounded number of saved positions. A total of zero or less
            ' still gets a maximum of 1, so the slider has a usable range.
            Total = NearLong(Temp, False)

            If Total > 0 Then
                .Maximum = Total
            Else
                .Maximum = 1
            End If

            ' Integer division maps the step to a slider position by rounding down. For example,
            ' step 75 at Frequency 10 gives position 7.
            .Value = TimeStep \ TransientControl.Frequency

        End With

        Total = 1050

        ' Lays the row out left to right. The label comes first, then the four step buttons edge
        ' to edge, 4 pixels after the label. The slider starts 4 pixels after the last button and
        ' fills the rest of PIC_TimeStep.
        LBL_TimeStep.Top = BTN_TimeStep_ToBeginning.Top
        BTN_TimeStep_ToBeginning.Left = LBL_TimeStep.Left + LBL_TimeStep.Width + 4
        BTN_TimeStep_BackOne.Left = BTN_TimeStep_ToBeginning.Left + BTN_TimeStep_ToBeginning.Width
        BTN_TimeStep_ForwardOne.Left = BTN_TimeStep_BackOne.Left + BTN_TimeStep_BackOne.Width
        BTN_TimeStep_ToEnd.Left = BTN_TimeStep_ForwardOne.Left + BTN_TimeStep_ForwardOne.Width
        SLD_TimeStep.Left = BTN_TimeStep_ToEnd.Left + BTN_TimeStep_ToEnd.Width + 4
        SLD_TimeStep.Width = PIC_TimeStep.Width - SLD_TimeStep.Left
        SLD_TimeStep_Scroll(SLD_TimeStep, New System.EventArgs())

        SliderSetupActive = False
    End Sub

    Private Sub SLD_TransientGrid_ValueChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SLD_TransientGrid.ValueChanged
        'Scroll event does most of the updating (vbvertical scroll event)

    End Sub

    ''' <summary>
    ''' Writes the grid's corner cell header. It holds an optional step line, then the time in
    ''' scientific format with five decimals, then a "Pipe -- Station" line.
    ''' </summary>
    Public Sub SLD_TransientGrid_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SLD_TransientGrid.Scroll


        Dim Index As Integer
        Dim NewTime As Single
        Dim TimeText As String

        With GRD_TransientPipeOutput
            Index = SLD_TransientGrid.Value * TransientControl.Frequency
            ' The time here is built from SectioningData.TimeStep converted by the transient time
            ' units, not from CurrentTimeText, so its units may differ from the time slider's
            ' label.
            NewTime = Index * SectioningData.TimeStep * Convert_From_seconds(TransientControl.TimeUnits) + TransientControl.StartTime

            TimeText = ""

            ' The step number line is added only when header wrapping is on.
            If OutputData.WrapHeaders <> 0 Then
                TimeText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Step", "", "", "", "") & ": " & ToSTR(Index) & vbCrLf
            End If


            TimeText = TimeText & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ": " & Format(NewTime, "0.00000E+00")
            TimeText = TimeText & vbCrLf & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "") & " -- " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Station", "", "", "", "")

            .TextMatrix(0, 0) = TimeText

        End With

    End Sub

    Private Sub SLD_TransientGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SLD_TransientGrid.MouseDown
        CType(sender, System.Windows.Forms.Control).Focus()
        ' Sets the same shared SliderMouseMove flag as the time step slider.
        SliderMouseMove = True
    End Sub


    Private Sub SLD_TransientGrid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SLD_TransientGrid.MouseUp

        SliderMouseMove = False

        SLD_TransientGrid_ValueChange(SLD_TransientGrid, New System.EventArgs())
    End Sub


    Private Sub SLD_TransientGrid_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles SLD_TransientGrid.MouseLeave
        SliderMouseMove = False
    End Sub

    Public Sub ShowLabelDirections(ByRef State As Boolean)
        Dim Temp As String
        Dim InActionString As String = ""

        ' Progress lines are written to the debug file only when the startup debug flag is set.
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            InActionString = "In ShowLabelDirections: state = " & ToSTR(State)
            WriteDebugLineToFile(InActionString, 0, "", 1, 0, False)
        End If

        With LBL_Directions
            ' Showing acts only when the label is not shown, so repeated calls do not reset the text
            ' or layout. Hiding always acts: Visible reads False while the window itself is hidden
            ' (results are filled before the Output window is brought forward).
            If State = True And .Visible = False Then
                ' The longer multi-scenario message is placed a quarter of the way down the form.
                ' The single-scenario message sits near the top. Both use 80% of the form's width.
                If OutputData.MultiScenDisplay = 1 Then
                    Temp = "To see output first complete the Checklist then choose Run Model from the Analysis Menu or toolbar."
                    Temp = Temp & vbCrLf & vbCrLf & "When multiple scenarios are displayed the current scenario must be run and have valid output."
                    Temp = Temp & vbCrLf & "Please run the current scenario or switch to one of the scenarios for which output is available."
                    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                        InActionString = "In ShowLabelDirections: setting multi-scenario caption"
                        WriteDebugLineToFile(InActionString, 0, "", 1, 0, False)
                    End If

                    .Text = Temp
                    .Top = CInt(Me.Height / 4)
                    .Width = CInt(Me.Width * 0.8)
                Else

                    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                        InActionString = "In ShowLabelDirections: setting single-scenario caption"
                        WriteDebugLineToFile(InActionString, 0, "", 1, 0, False)
                    End If
                    .Text = "To see output first complete the Checklist then choose Run Model from the Analysis Menu or toolbar."

                    .Top = 8
                    .Width = CInt(Me.Width * 0.8)
                End If
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    InActionString = "In ShowLabelDirections: setting visible"
                    WriteDebugLineToFile(InActionString, 0, "", 1, 0, False)
                End If
                .Visible = True

            ElseIf State = False Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    InActionString = "In ShowLabelDirections: setting visible false"
                    WriteDebugLineToFile(InActionString, 0, "", 1, 0, False)
                End If
                .Visible = False
                ' When hidden, the label is also moved above the visible area.
                .Top = -33
            End If
        End With
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            InActionString = "Leaving ShowLabelDirections"
            WriteDebugLineToFile(InActionString, 0, "", 1, 0, False)
        End If
    End Sub

    Public Function ShowCurrentTimeInDetailedOutput(ByRef localTime As Single) As Boolean
        'This function returns true if we are viewing current transient output
        'or if our current localTime is with in the range of the selected output

        Dim Count As Integer

        ' Last-solution files always count as current.
        If TransientFileDataType = TransientFileTypes.TransientFile_LastSolution Then
            ShowCurrentTimeInDetailedOutput = True
            Exit Function
        End If

        ShowCurrentTimeInDetailedOutput = False

        With TransientFileData

            ' Each data point gives an inclusive time window: the X value is its start and the
            ' first Y column is its end. When NumDataPoints is zero the result stays False.
            For Count = 1 To .NumDataPoints
                If localTime >= .XValueSolverUnits(Count) And localTime <= .YValueSolverUnits(Count, 1) Then
                    ShowCurrentTimeInDetailedOutput = True
                    Exit Function
                End If
            Next Count
        End With

    End Function
    Public Function CurrentTimeText(ByRef localTimeStep As Integer, Optional ByRef ShowTimeUnits As Boolean = False) As String
        'Purpose is to determine the current time as a string using the proper format
        'Add the option to insert the time units

        Dim tempTime As Single
        Dim TEMP As String
        ' The step is converted to seconds from the start. For example, step 20 with 0.5-second
        ' steps and a start of 0 gives 10 seconds.
        tempTime = localTimeStep * TransientControl.TimeStepSeconds + TransientControl.StartTimeSeconds

        ' The three clock formats differ only in the day and month flags passed to TimeDisplay.
        ' Any other index converts the seconds to OutputData.TimeFormat units and formats them
        ' numerically.
        Select Case OutputData.TimeFormatIndex
            Case TimeFormatIndexes.HourTime
                TEMP = TimeDisplay(tempTime, False, False, -10, TransientControl.StopTimeSeconds)
            Case TimeFormatIndexes.DayTime
                TEMP = TimeDisplay(tempTime, True, False, -10, TransientControl.StopTimeSeconds)
            Case TimeFormatIndexes.MonthDayTime
                TEMP = TimeDisplay(tempTime, True, True, -10, TransientControl.StopTimeSeconds)
            Case Else

                tempTime = tempTime * Convert_From_seconds(OutputData.TimeFormat)
                TEMP = Format(tempTime, TransientControl.TimeFormat)
                TEMP = RemoveDecimalZeroes(TEMP, True)
                ' Units are appended only in the numeric branch; clock formats never get a unit
                ' suffix.
                If ShowTimeUnits = True Then
                    TEMP = TEMP & " " & OutputData.TimeFormat
                End If
        End Select

        CurrentTimeText = TEMP
    End Function

    Public Sub FillPipeNumbers(ByRef LocalCombo As AFTComboBox)
        'Purpose is to list the pipe numbers in order

        Dim Total As Integer
        Dim Count As Integer
        Dim TempList() As Integer
        Dim TempOrder() As Integer
        Total = 0
        ' Only pipes marked ShowInOutput are collected. Their numbers and their PipeObj indexes go
        ' into parallel 1-based arrays.
        If MaxPipeIndex > 0 Then
            ReDim TempList(MaxPipeIndex), TempOrder(MaxPipeIndex)
            For Count = 1 To MaxPipeIndex
                With PipeObj(Count)
                    If .ShowInOutput Then
                        Total = Total + 1
                        TempList(Total) = .Number
                        TempOrder(Total) = Count
                    End If
                End With
            Next Count
        End If
        ' Sorts the pipe numbers and carries each pipe's PipeObj index along with its number, so
        ' the pairs stay matched.
        Sort_Integer_Array_With_IntegerData(TempList, TempOrder, Total, False)
        With LocalCombo
            .BindStart()
            For Count = 1 To Total
                ' Each item shows the pipe number and carries the PipeObj index as its data.
                .AFTListAdd(ToSTR(TempList(Count)), TempOrder(Count))
            Next Count
            .BindEnd()
            ' An empty list hides the combo box; otherwise the first entry is selected.
            If Total > 0 Then
                .Visible = True
                .SelectedIndex = 0
            Else
                .Visible = False
            End If
        End With

    End Sub


    Private Function SetupQuickGraph(ByRef Grid1 As RENVEVIAGrid, ByRef ObjType As objtypesEnum, ByRef ObjIndex As Integer) As Boolean
        'Purpose is to determine the start and end rows, columns and the object text for quick graphs
        Dim r As Integer
        Dim c As Integer
        Dim rTemp As Integer

        SetupQuickGraph = False


        With Grid1
            r = .MouseDownRow
            c = .MouseDownCol
        End With

        ' Works only from a data cell recorded at mouse down. The row header column and the header
        ' row are rejected.
        If r <= 0 Or c <= 0 Then Exit Function

        QuickColumnX = 0
        QuickColumnY = c

        If QuickColumnY = QuickColumnX Then Exit Function

        'set the text
        With Grid1

            Select Case ObjType
                Case objtypesEnum.objtypePipe
                    ObjectText = "Pipe " & PipeObj(ObjIndex).NumberAndName(False, 1, True)
                Case objtypesEnum.objtypeJct
                    ObjectText = "Junction " & JctObj(ObjIndex).NumberAndName(False, 1, False)
                Case objtypesEnum.objtypePumpSummary, objtypesEnum.objtypePumpTransient
                    ObjectText = JunctionTypeText(JctObj(ObjIndex).JctType) & " Junction " & JctObj(ObjIndex).NumberAndName(False, 1, True)
                Case objtypesEnum.objtypeValveSummary, objtypesEnum.objtypeValveTransient
                    ObjectText = JunctionTypeText(JctObj(ObjIndex).JctType) & " Junction " & JctObj(ObjIndex).NumberAndName(False, 1, True)
                Case objtypesEnum.objtypeHexSummary, objtypesEnum.objtypeHexTransient
                    ObjectText = JunctionTypeText(JctObj(ObjIndex).JctType) & " Junction " & JctObj(ObjIndex).NumberAndName(False, 1, True)
                Case objtypesEnum.objtypeTankSummary, objtypesEnum.objtypeTankTransient
                    ObjectText = JunctionTypeText(JctObj(ObjIndex).JctType) & " Junction " & JctObj(ObjIndex).NumberAndName(False, 1, True)
            End Select

            'set the row range
            rTemp = r
            ' Walks upward while the rows share the clicked row's RowData, which finds the first
            ' row of that pipe's block. For example, with rows 4 to 7 holding the same pipe and
            ' row 5 clicked, the walk stops at 3, so the start is 4.
            Do While .RowData(rTemp) = .RowData(r)
                rTemp = rTemp - 1
                If rTemp < 0 Then Exit Do
            Loop
            QuickRowStart = rTemp + 1

            rTemp = r
            ' Walks downward the same way. In that example it stops at 8, so the end is 7. The
            ' walk also stops once the next index would pass the last grid row.
            Do While .RowData(rTemp) = .RowData(r)
                rTemp = rTemp + 1
                If rTemp + 1 > .Rows Then Exit Do
            Loop

            QuickRowEnd = rTemp - 1
            ' Setting Col here is what GRD_TransientPipeOutput_MouseDown reads as the column to
            ' plot.
            Grid1.Col = c
            SetupQuickGraph = True
        End With
    End Function

End Class
