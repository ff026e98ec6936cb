' Drives the output form's transient time-step slider and a few output helpers. The slider's
' position is scaled by the output file's data frequency into CurrentStep and CurrentTime, which
' are shared form state. ValueChanged redraws results, or queues the redraw while results are
' still loading, but Scroll only refreshes the time label. SliderMouseMove is set on mouse down
' and cleared on mouse up or leave, so no redraw happens during a drag and mouse up replays the
' value change once. SetupSlider sets the range and ticks and lays out the navigation buttons,
' with SliderSetupActive blocking redraws while it assigns Value; the remaining routines copy tree
' text, format times, fill a pipe list and find a grid's row block for a quick graph.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports Units = CodeBase.Units_Mod
#Disable Warning IDE0130
#Enable Warning IDE0130
Partial Friend Class Output_Form
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Slider for the transient grid view; its Scroll handler writes the step and time into the
	''' grid's top-left cell rather than a label.
	''' </summary>
	Public WithEvents SLD_TransientGrid As System.Windows.Forms.TrackBar

    ''' <summary>
    ''' The sender's Tag picks the mode: 0 copies the first column of the first selected design
    ''' alert, and any other value copies every top-level node's text from GetNodeText. Any
    ''' exception abandons the copy, and an empty result leaves the clipboard untouched.
    ''' </summary>
    Private Sub CopyDATree(s As Object, e As EventArgs)
        Dim sText As String
        sText = ""
        Try
            If s.tag = 0 Then
                If Me.TREE_DesignAlerts.Selection.Count Then
                    sText = Me.TREE_DesignAlerts.Selection(0).GetDisplayText(0)
                End If
            Else
                ' firstNode puts a new line between entries but not before the first, so nodes A,
                ' B and C give "A", new line, "B", new line, "C".
                Dim firstNode As Boolean = True
                For Each node As TreeListNode In Me.TREE_DesignAlerts.Nodes
                    If firstNode Then
                        firstNode = False
                    Else
                        sText = sText & vbNewLine
                    End If
                    sText = sText & Output_Mod.GetNodeText(node, 0)
                Next
            End If
        Catch ex As Exception
            Return
        End Try
        If Not String.IsNullOrEmpty(sText) Then My.Computer.Clipboard.SetText(sText)
    End Sub

    ''' <summary>
    ''' Works like CopyDATree for any tree: the sender's parent Tag holds the TreeList. A sender Tag
    ''' of -1 copies all top-level nodes, 0 copies the first selected node, and any other value
    ''' copies nothing.
    ''' </summary>
    Private Sub CopyEventsTree(s As Object, e As EventArgs)
        Dim sText As String
        sText = ""
        Try
            ' CType throws if the parent Tag is not a TreeList; the Catch then returns without
            ' touching the clipboard.
            Dim tree = CType(s.parent.tag, TreeList)
            Dim clickTag As Object = s.tag
            If clickTag = -1 Then
                Dim firstNode As Boolean = True
                For Each node As TreeListNode In tree.Nodes
                    If firstNode Then
                        firstNode = False
                    Else
                        sText = sText & vbNewLine
                    End If
                    sText = sText & Output_Mod.GetNodeText(node, 0)
                Next
            ElseIf clickTag = 0 Then
                If tree.Selection.Count Then
                    sText = tree.Selection(0).GetDisplayText(0)
                End If
            End If
        Catch ex As Exception
            Return
        End Try

        If Not String.IsNullOrEmpty(sText) Then My.Computer.Clipboard.SetText(sText)
    End Sub

    ''' <summary>
    ''' Stretches the slider from its left edge to the picture box's right edge. A zero or negative
    ''' width is skipped when the box is narrower than the slider's offset.
    ''' </summary>
    Private Sub PIC_TimeStep_Resize(eventSender As Object, eventArgs As EventArgs) Handles PIC_TimeStep.Resize

        With Me.SLD_TimeStep
            Dim NewWidth As Single = Me.PIC_TimeStep.Width - .Left
            If NewWidth > 0 Then .Width = NewWidth
        End With

    End Sub

    Private Sub SLD_TimeStep_MouseDown(sender As Object, e As MouseEventArgs) Handles SLD_TimeStep.MouseDown
        'UPGRADE_WARNING: SetFocus has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        CType(sender, Control).Focus()
        ' Marks a drag in progress so ValueChange ignores each intermediate value while the thumb
        ' moves; Scroll still updates the label.
        SliderMouseMove = True
    End Sub

    Private Sub SLD_TimeStep_MouseUp(sender As Object, e As MouseEventArgs) Handles SLD_TimeStep.MouseUp
        ' Clearing the flag before the call lets ValueChange run once for the final position.
        SliderMouseMove = False
        'Put the call back in here that would have been called from below...
        SLD_TimeStep_ValueChange(SLD_TimeStep, New EventArgs())
    End Sub
    ''' <summary>
    ''' Leaving only clears the flag without redrawing, so the next value change redraws normally.
    ''' </summary>
    Private Sub SLD_TimeStep_MouseLeave(sender As Object, e As EventArgs) Handles SLD_TimeStep.MouseLeave
        'UPGRADE_WARNING: MouseUp event was not raised. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="3BECBD15-FDCD-4728-BE12-5202C4BE3FE7"'
        SliderMouseMove = False
    End Sub
    ''' <summary>
    ''' Converts the slider stop into a real step and time, then shows results for that step. For
    ''' example, Value 5 with data frequency 10 gives CurrentStep 50, and with 0.01 s per step and
    ''' start 0 gives CurrentTime 0.5.
    ''' </summary>
    Private Sub SLD_TimeStep_ValueChange(eventSender As Object, eventArgs As EventArgs) Handles SLD_TimeStep.ValueChanged
        If SliderMouseMove = True Then Exit Sub
        ' Saves the cursor so it can be restored after the wait cursor covers the redraw.
        Dim nCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        'UPGRADE_WARNING: Couldn't resolve default property of object eventSender. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        With Me.SLD_TimeStep
            CurrentStep = .Value * TransOutFile.GetFrequencyForData
            CurrentTime = CurrentStep * TransOutFile.GetTimeStepSecondsForData + TransOutFile.GetStartTimeSecondsForData()
        End With

        ' While results are loading, the request is queued as three False flags plus the step
        ' instead of being drawn now; while SetupSlider is running, no redraw happens at all.
        If LoadingResults Then
            ViewResultsQueue.Enqueue(Tuple.Create(False, False, False, CurrentStep))
        ElseIf Not SliderSetupActive Then
            ViewResults(False, False, False, CurrentStep)
        End If
        ' Refreshes the time label and then the zoom track through its handler, called with null
        ' arguments.
        SLD_TimeStep_Scroll(SLD_TimeStep, New EventArgs())
        tb_ZoomGlobalTrack_ValueChanged(Nothing, Nothing)
        Cursor.Current = nCursor
    End Sub

    ''' <summary>
    ''' Label-only update, cheap enough to run on every drag movement. iSeconds is a step number,
    ''' not seconds: CurrentTimeText converts it to time. The local CurrentTime shadows the form
    ''' field, so the shared value is not changed here.
    ''' </summary>
    Friend Sub SLD_TimeStep_Scroll(eventSender As Object, eventArgs As EventArgs) Handles SLD_TimeStep.Scroll
        Dim sString As String
        Dim iSeconds As Integer
        'UPGRADE_WARNING: Couldn't resolve default property of object eventSender. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        With Me.SLD_TimeStep
            iSeconds = .Value * TransOutFile.GetFrequencyForData
        End With
        sString = ""
        Dim CurrentTime As String = CurrentTimeText(iSeconds, True)
        sString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "", "", "") & ": " & CurrentTime
        Me.LBL_TimeStep.Text = sString

    End Sub
    'Needed for rounding the slider.
    Friend Sub SetupSlider(Optional ByRef TimeStep As Integer = -1)
        ' Stays True until the end so that assigning Value below does not reach ViewResults.
        SliderSetupActive = True
        ' -1 means keep the current step; because the parameter is ByRef, the caller's variable
        ' receives CurrentStep as well.
        If TimeStep = -1 Then TimeStep = CurrentStep
        Dim iTotalTimeSteps As Integer
        Dim DesiredMaxStops As Integer = 50
        With SLD_TimeStep
            Dim dividend As Integer = 0
            ' Finds the smallest tick interval giving at most 50 ticks. For example, 1000 steps at
            ' frequency 2 give 500 stops, so dividend climbs to 10; with 50 or fewer stops it
            ' stays at 1.
            Do
                dividend += 1
            Loop Until ComponentData.TransientControl.TotalTimeSteps / ComponentData.TransientControl.Frequency / dividend <= DesiredMaxStops
            .TickFrequency = dividend
            .Minimum = 0
            ' Maximum is the stop count rounded by NearLong, forced to at least 1 so the range is
            ' never empty.
            iTotalTimeSteps = NearLong(ComponentData.TransientControl.TotalTimeSteps / ComponentData.TransientControl.Frequency, False)
            If iTotalTimeSteps > 0 Then
                .Maximum = iTotalTimeSteps
            Else
                .Maximum = 1
            End If
            ' Integer division maps a step to its stop, so step 37 at frequency 10 lands on stop
            ' 3.
            .Value = TimeStep \ ComponentData.TransientControl.Frequency
        End With
        Dim iWidth As Integer
        iWidth = 1050
        ' Lays out the label, then four buttons left to right, each abutting the previous one,
        ' with 4-pixel gaps around the group; the slider takes the remaining width.
        Me.LBL_TimeStep.Top = Me.BTN_TimeStep_ToBeginning.Top
        Me.BTN_TimeStep_ToBeginning.Left = Me.LBL_TimeStep.Left + Me.LBL_TimeStep.Width + 4
        Me.BTN_TimeStep_BackOne.Left = Me.BTN_TimeStep_ToBeginning.Left + BTN_TimeStep_ToBeginning.Width
        Me.BTN_TimeStep_ForwardOne.Left = BTN_TimeStep_BackOne.Left + BTN_TimeStep_BackOne.Width
        BTN_TimeStep_ToEnd.Left = BTN_TimeStep_ForwardOne.Left + BTN_TimeStep_ForwardOne.Width
        SLD_TimeStep.Left = BTN_TimeStep_ToEnd.Left + BTN_TimeStep_ToEnd.Width + 4
        SLD_TimeStep.Width = PIC_TimeStep.Width - SLD_TimeStep.Left
        ' Refreshes the label explicitly, because an unchanged Value raises no ValueChanged.
        Me.SLD_TimeStep_Scroll(SLD_TimeStep, New EventArgs())
        SliderSetupActive = False
    End Sub
    ''' <summary>
    ''' Same step and time conversion as ValueChange but driven by the grid slider; it updates the
    ''' shared CurrentStep and CurrentTime and returns the time.
    ''' </summary>
    Private Function TimeFromSlider() As Single
        With Me.SLD_TransientGrid
            CurrentStep = .Value * TransOutFile.GetFrequencyForData
            CurrentTime = CurrentStep * TransOutFile.GetTimeStepSecondsForData + TransOutFile.GetStartTimeSecondsForData()
        End With
        Return CurrentTime
    End Function

    Private Sub SLD_TransientGrid_ValueChange(eventSender As Object, eventArgs As EventArgs)
    End Sub
    ''' <summary>
    ''' Builds the top-left cell header. With WrapHeaders on, a "Step: n" line comes first, then the
    ''' time in scientific format (0.5 shows as 5.00000E-01), then "Pipe -- Station". The time here
    ''' is computed locally and not stored.
    ''' </summary>
    Friend Sub SLD_TransientGrid_Scroll(eventSender As Object, eventArgs As EventArgs)
        Dim Ctime As Single
        Dim iSeconds As Integer
        Dim sString As String
        'UPGRADE_WARNING: Couldn't resolve default property of object eventSender. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
        With Me.SLD_TransientGrid
            iSeconds = .Value * TransOutFile.GetFrequencyForData
            Ctime = iSeconds * TransOutFile.GetTimeStepSecondsForData + TransOutFile.GetStartTimeSecondsForData()
        End With
        sString = ""
        If OutputData.WrapHeaders Then sString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Step", "", "", "", "", "", "") & ": " & ToSTR(iSeconds) & vbNewLine
        sString = sString & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "", "", "") & ": " & Format(Ctime, "0.00000E+00")
        Me.GRD_TransientPipeOutput.TextMatrix(0, 0) = sString & vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "", "", "") & " -- " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Station", "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' Clears the drag flag shared with the time-step slider when the mouse is released.
    ''' </summary>
    Private Sub SLD_TransientGrid_MouseUp(sender As Object, e As MouseEventArgs)
        SliderMouseMove = False
        SLD_TransientGrid_ValueChange(SLD_TransientGrid, New EventArgs())


    End Sub

    Private Sub SLD_TransientGrid_MouseLeave(sender As Object, e As EventArgs)
        SliderMouseMove = False
    End Sub

    ''' <summary>
    ''' Acts only when the requested state differs from the label's visibility. With multiple
    ''' scenarios displayed, the longer text is placed a quarter of the way down the form; otherwise
    ''' a single line sits at top 8. Both use 80% of the form width.
    ''' </summary>
    Friend Sub ShowLabelDirections(ByRef State As Boolean)
        'USE THIS ROUTINE TO SHOW THE DIRECTIONS FOR WHAT TO DO WHEN VIEW MENU IS SELECTED
        'WITH NO RUN DATA AVAILABLE.

        Dim DebugString As String
        Dim TempString As String
        Dim DebugNum As Integer
        ' Debug lines are written only when the general debug flag has the startup value.
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            DebugString = "In ShowLabelDirections: state = " & ToSTR(State)
            WriteDebugLineToFile(DebugString, 0, "", 1, 0, False)
        End If
        With Me.LBL_Directions
            If State = True And .Visible = False Then
                If OutputData.MultiScenDisplay = 1 Then
                    TempString = "To see output first complete the Checklist then choose Run Model from the Analysis Menu or toolbar."
                    TempString = TempString & vbNewLine & vbNewLine & "When multiple scenarios are displayed the current scenario must be run and have valid output."
                    TempString = TempString & vbNewLine & "Please run the current scenario or switch to one of the scenarios for which output is available."
                    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                        DebugString = "In ShowLabelDirections: setting multi-scenario caption"
                        WriteDebugLineToFile(DebugString, 0, "", 1, 0, False)
                    End If
                    .Text = TempString
                    .Top = Me.Height / 4
                    .Width = Me.Width * 0.8
                Else
                    If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                        DebugString = "In ShowLabelDirections: setting single-scenario caption"
                        WriteDebugLineToFile(DebugString, 0, "", 1, 0, False)
                    End If
                    .Text = "To see output first complete the Checklist then choose Run Model from the Analysis Menu or toolbar."
                    .Top = 8
                    .Width = Me.Width * 0.8

                End If
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    DebugString = "In ShowLabelDirections: setting visible"
                    WriteDebugLineToFile(DebugString, 0, "", 1, 0, False)
                End If
                .Visible = True

            ElseIf State = False And .Visible = True Then
                If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
                    DebugString = "In ShowLabelDirections: setting visible false"
                    WriteDebugLineToFile(DebugString, 0, "", 1, 0, False)
                End If
                .Visible = False
                ' Moves the hidden label above the visible area as well as hiding it.
                .Top = -33

            End If
        End With
        If GeneralDebugFlag = gendebugEnum.gendebugStatup Then
            DebugString = "Leaving ShowLabelDirections"
            WriteDebugLineToFile(DebugString, 0, "", 1, 0, False)
        End If
    End Sub

    ''' <summary>
    ''' Data type 0 always allows the time. Otherwise the time must fall inside one of the file's
    ''' ranges, where the X column is the start and the first Y column is the end. For example,
    ''' ranges (0,2) and (5,8) accept 6 and reject 3, and a file with no data points rejects
    ''' everything.
    ''' </summary>
    Friend Function ShowCurrentTimeInDetailedOutput(ByRef localTime As Single) As Boolean
        Dim localRow As Integer

        If TransientFileDataType = 0 Then
            ShowCurrentTimeInDetailedOutput = True
        Else
            ShowCurrentTimeInDetailedOutput = False
            With TransientFileData
                For localRow = 1 To .NumDataPoints
                    If localTime >= .XValueSolverUnits(localRow) And localTime <= .YValueSolverUnits(localRow, 1) Then
                        ShowCurrentTimeInDetailedOutput = True
                        Exit For
                    End If
                Next localRow
            End With
        End If
    End Function


    'Return a string containing the current time
    Friend Function CurrentTimeText(ByRef localTimeStep As Integer, Optional ByRef ShowTimeUnits As Boolean = False) As String
        Dim CurrentTime As Single
        Dim RetStr As String
        ' Step to seconds is step times seconds per step plus start time, so step 50 at 0.01 s per
        ' step with start 2 gives 2.5.
        CurrentTime = localTimeStep * TransOutFile.GetTimeStepSecondsForData + TransOutFile.GetStartTimeSecondsForData()

        Select Case ComponentData.OutputData.TimeFormatIndex
            ' The three clock and engineering formats go to TimeDisplay, which also receives the
            ' stop time; the flags select clock style and engineering style.
            Case CPipeUnits.TimeFormatEnum.TimeFormatEngineeringYears
                RetStr = Common_Mod.TimeDisplay(CurrentTime, False, False, -10, TransOutFile.GetStopTimeSecondsForData)
            Case CPipeUnits.TimeFormatEnum.TimeFormatClockYears
                RetStr = Common_Mod.TimeDisplay(CurrentTime, True, False, -10, TransOutFile.GetStopTimeSecondsForData)
            Case CPipeUnits.TimeFormatEnum.TimeFormatClockEngineering
                RetStr = Common_Mod.TimeDisplay(CurrentTime, True, True, -10, TransOutFile.GetStopTimeSecondsForData)
            Case Else
                ' Other formats multiply the seconds by the Convert_From_seconds factor for the
                ' chosen unit, format with the transient time format, trim trailing decimal zeroes
                ' and, on request, append the unit label.
                CurrentTime *= Units.Convert_From_seconds(ComponentData.OutputData.TimeFormat)
                RetStr = Format(CurrentTime, ComponentData.TransientControl.TimeFormat)
                RetStr = RemoveDecimalZeroes(RetStr, True)
                If ShowTimeUnits Then
                    RetStr &= " " & Units.GetCustomDisplayUnit(24, ComponentData.OutputData.TimeFormat)
                End If
        End Select
        Return RetStr
    End Function

    ''' <summary>
    ''' Lists the pipes marked ShowInOutput, with each item showing the pipe number and carrying the
    ''' pipe's index as item data. The arrays are 1-based and slot 0 stays unused.
    ''' </summary>
    Friend Sub FillPipeNumbers(ByRef LocalCombo As AFTComboBox)
        Dim iCount As Integer = 0
        Dim iCount2 As Integer
        Dim PipeIndices() As Integer
        Dim PipeNumbers() As Integer
        Dim i As Integer

        If MaxPipeIndex > 0 Then
            ReDim PipeIndices(MaxPipeIndex)
            ReDim PipeNumbers(MaxPipeIndex)
            For i = 1 To MaxPipeIndex
                If PipeObj(i).ShowInOutput Then
                    iCount = iCount + 1
                    PipeNumbers(iCount) = PipeObj(i).Number
                    PipeIndices(iCount) = i
                End If
            Next i
        End If
        ' Sorts the first iCount numbers together with their parallel indices, so each list entry
        ' still points at its own pipe.
        Sort_Integer_Array_With_IntegerData(PipeNumbers, PipeIndices, iCount, False)
        With LocalCombo
            .BindStart()
            For iCount2 = 1 To iCount
                .AFTListAdd(ToSTR(PipeNumbers(iCount2)), PipeIndices(iCount2))
            Next iCount2
            .BindEnd()
            ' An empty list hides the combo; otherwise the first entry is selected.
            If iCount > 0 Then
                .Visible = True
                .SelectedIndex = 0
            Else
                .Visible = False
            End If
        End With


    End Sub

    ''' <summary>
    ''' Uses the cell where the mouse went down, with X fixed at column 0 and Y set to the clicked
    ''' column. It then builds ObjectText for the object type and scans RowData both ways to find
    ''' the block of rows belonging to the same object. It returns True only when that block spans
    ''' more than one row.
    ''' </summary>
    Private Function SetupQuickGraph(ByRef Grid1 As RENVEVIAGrid, ByRef ObjType As objtypesEnum, ByRef ObjIndex As Integer) As Boolean
        Dim BadGraph As Boolean = False
        Dim iRow As Integer
        Dim iCol As Integer
        Dim CheckRow As Integer

        SetupQuickGraph = False 'This variable is used to see if QGraph is jumped to or is executed and then jumps back

        With Grid1
            iRow = .MouseDownRow
            iCol = .MouseDownCol
        End With
        ' A click on the header row or header column (index 0 or less) gives no graph.
        If iRow <= 0 Or iCol <= 0 Then GoTo AfrEndOfSub

        QuickColumnX = 0
        QuickColumnY = iCol

        'Define what the Y-axis is
        If QuickColumnY = QuickColumnX Then GoTo AfrEndOfSub
        ' Pipe types pass True as the last argument of NumberAndName, while plain junctions pass
        ' False. The remaining listed types leave ObjectText as the previous call set it.
        Select Case ObjType
            Case objtypesEnum.objtypePipe
                ObjectText = "Pipe " & PipeObj(ObjIndex).NumberAndName(False, 1, True)
            Case objtypesEnum.objtypePipeTransient
                ObjectText = "Pipe " & PipeObj(ObjIndex).NumberAndName(False, 1, True)
            Case objtypesEnum.objtypeJct
                ObjectText = "Junction " & JctObj(ObjIndex).NumberAndName(False, 1, False)
            Case objtypesEnum.objtypeJctTransient
                ObjectText = "Junction " & JctObj(ObjIndex).NumberAndName(False, 1, False)
            Case objtypesEnum.objtypePumpSummary, objtypesEnum.objtypePumpTransient
                ObjectText = JunctionTypeText(JctObj(ObjIndex).JctType) & " Junction " & JctObj(ObjIndex).NumberAndName(False, 1, True)
            Case objtypesEnum.objtypeValveSummary, objtypesEnum.objtypeValveTransient
                ObjectText = JunctionTypeText(JctObj(ObjIndex).JctType) & " Junction " & JctObj(ObjIndex).NumberAndName(False, 1, True)
            Case objtypesEnum.objtypeHexSummary, objtypesEnum.objtypeHexTransient
                ObjectText = JunctionTypeText(JctObj(ObjIndex).JctType) & " Junction " & JctObj(ObjIndex).NumberAndName(False, 1, True)
            Case objtypesEnum.objtypeTankSummary, objtypesEnum.objtypeTankTransient
                ObjectText = JunctionTypeText(JctObj(ObjIndex).JctType) & " Junction " & JctObj(ObjIndex).NumberAndName(False, 1, True)
            Case objtypesEnum.objtypeCostReport
            Case objtypesEnum.objtypePipeTransientForce
            Case objtypesEnum.objtypeSlurryOutput
            Case objtypesEnum.objtypeSurgeProtectionOutput
            Case objtypesEnum.objtypeCoolProgram
            Case objtypesEnum.objtypePipeHTOutput

        End Select

        'Find the row start for the pipe or junction being clicked on 
        CheckRow = iRow
        ' For example, if rows 3 to 6 share a RowData value and row 4 is clicked, the upward scan
        ' stops at row 2 and the downward scan at row 7. That gives QuickRowStart 3 and
        ' QuickRowEnd 6.
        With Grid1
            While CheckRow >= 0 AndAlso .RowData(CheckRow) = .RowData(iRow)
                CheckRow = CheckRow - 1
            End While
            QuickRowStart = CheckRow + 1
            'Find the row end for the pipe or junction being clicked on 
            CheckRow = iRow
            While CheckRow + 1 <= .Rows AndAlso .RowData(CheckRow) = .RowData(iRow)
                CheckRow = CheckRow + 1
            End While
            QuickRowEnd = CheckRow - 1
        End With
        ' A one-row block cannot be graphed; otherwise the clicked column becomes the current
        ' column before returning True.
        If QuickRowStart = QuickRowEnd Then
            GoTo AfrEndOfSub
        Else
            Grid1.Col = iCol
            SetupQuickGraph = True
        End If

AfrEndOfSub:
    End Function

End Class
