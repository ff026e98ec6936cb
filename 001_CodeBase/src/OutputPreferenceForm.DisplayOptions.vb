' Handles events for an output preferences form and keeps its controls in step with one another.
' The filter check boxes rebuild the parameter grid by replaying the output type tab click, but
' only once FormIsLoaded is set. The display type, pipe and junction radio buttons act only for
' the button that becomes checked; they enable the scenario controls or refill and trim the item
' lists. The parameter context menu saves the form's selections, resets one group of scenario
' output data from the parent scenario, and then reloads the form. The colour buttons share one
' colour dialog held on FORMMDI.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Members start at 0, so genoutputMax equals 14 and the list has 15 entries; a new entry added
    ''' after genoutputDetailedOptControls needs genoutputMax moved onto it, or loops bounded by
    ''' genoutputMax will skip it.
    ''' </summary>
    Private Enum genoutputOptions
        genoutputTitleFileName          'used to designated the entries in the general parameters list
        genoutputIterToler
        genoutputModFluid
        genoutputOverallPTF
        genoutputPumpDetail
        genoutputValveDetail
        genoutputControlValves
        genoutputReliefValves
        genoutputCheckValves
        genoutputValves
        genoutputThreeWayValves
        genoutputHexDetail
        genoutputTankDetail
        genoutputBalanceDetail
        genoutputDetailedOptControls
        genoutputMax = genoutputDetailedOptControls                     'max index for this enumeration
    End Enum
    ''' <summary>
    ''' ocbuttonNothing is -1 so that "no button" sits outside the 0 to 19 range the real buttons
    ''' use.
    ''' </summary>
    Public Enum ocbuttonIconsEnum
        ocbuttonNothing = -1
        ocbuttonPipeOutput = 0
        ocbuttonJctOutput = 1
        ocbuttonPumps = 2
        ocbuttonValves = 3
        ocbuttonHEX = 4
        ocbuttonReservoirs = 5
        ocbuttonTankOutput = 6
        ocbuttonCostReport = 7
        ocbuttonPipeHT = 8
        ocbuttonPipeTrans = 9
        ocbuttonJctTrans = 10
        ocbuttonPumpTrans = 11
        ocbuttonValveTrans = 12
        ocbuttonHEXTrans = 13
        ocbuttonReservoirTrans = 14
        ocbuttonTankTrans = 15
        ocbuttonSlurryOutput = 16
        ocbuttonSlurryTrans = 17
        ocbuttonPipeOpt = 18
        ocbuttonForces = 19
    End Enum
    ''' <summary>
    ''' Column indexes of the shown parameters grid, in order from the left.
    ''' </summary>
    Private Enum outtypegridcolEnum
        outtypegridcolMoveItem = 0
        outtypegridcolParam = 1
        outtypegridcolUnits = 2
    End Enum

    ''' <summary>
    ''' The FormIsLoaded guard stops the grid being rebuilt while the check boxes are set during
    ''' loading; afterwards every filter change regenerates the grid through the tab click handler.
    ''' </summary>
    Private Sub CHK_OutputFilter_Average_CheckStateChanged( _
  ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_OutputFilter_Average.CheckStateChanged
        If FormIsLoaded Then TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())
    End Sub

    Private Sub CHK_OutputFilter_Inlet_CheckStateChanged( _
  ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_OutputFilter_Inlet.CheckStateChanged
        If FormIsLoaded Then TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())
    End Sub
    Private Sub CHK_OutputFilter_Other_CheckStateChanged( _
  ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_OutputFilter_Other.CheckStateChanged
        If FormIsLoaded Then TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())
    End Sub
    Private Sub CHK_OutputFilter_Outlet_CheckStateChanged( _
  ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_OutputFilter_Outlet.CheckStateChanged
        If FormIsLoaded Then TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the option losing its check as well as the one gaining it, so the
    ''' early exit lets only the newly checked option act; here status False turns off every
    ''' scenario list control.
    ''' </summary>
    Private Sub OPT_DisplayType_CurrentScenario_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DisplayType_CurrentScenario.CheckedChanged
        Dim status As Boolean = False
        If OPT_DisplayType_CurrentScenario.Checked = False Then Exit Sub
        BTN_SelectScenarios.Enabled = status
        LBL_ScenarioColor.Enabled = status
        CommonControls.EnableGrid(GRD_ScenarioColors, status, False)
        BTN_MoveScenario_Up.Enabled = status
        BTN_MoveScenario_Down.Enabled = status
        BTN_ChangeColor.Enabled = status
        BTN_ResetColor.Enabled = status
        BTN_ClearColors.Enabled = status
        ' Both frames are switched with the same status, so they are enabled or disabled together
        ' with the buttons above.
        Call CommonControls.EnableControlsInContainer(Me, FRM_NameFormat, status, False, True)      'do not include first container in count
        Call CommonControls.EnableControlsInContainer(Me, FRM_DisplayCurrentScenario, status, False, True)      'do not include first container in count
    End Sub
    Private Sub OPT_DisplayType_SelectedScenarios_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DisplayType_SelectedScenarios.CheckedChanged
        Dim status As Boolean = True
        If OPT_DisplayType_SelectedScenarios.Checked = False Then Exit Sub
        BTN_SelectScenarios.Enabled = status
        LBL_ScenarioColor.Enabled = status
        CommonControls.EnableGrid(GRD_ScenarioColors, status, False)
        BTN_MoveScenario_Up.Enabled = status
        BTN_MoveScenario_Down.Enabled = status
        BTN_ChangeColor.Enabled = status
        BTN_ResetColor.Enabled = status
        BTN_ClearColors.Enabled = status
        Call CommonControls.EnableControlsInContainer(Me, FRM_NameFormat, status, False, True)      'do not include first container in count
        Call CommonControls.EnableControlsInContainer(Me, FRM_DisplayCurrentScenario, status, False, True)      'do not include first container in count
        ' Selected-scenario mode always resets the current-scenario ordering to the order-listed
        ' choice.
        OPT_DisplayCurrentScenario_OrderListed.Checked = True
        ' Rows equal to 1 leaves only the grid's header row, so the scenario selector opens by
        ' itself only when no scenarios are listed yet and the form is on screen, not when this
        ' option is set in code while the form is hidden.
        If GRD_ScenarioColors.Rows = 1 And Me.Visible = True Then BTN_SelectScenarios_Click(BTN_SelectScenarios, New System.EventArgs())      'if this is the first time and the output display wizard is visible, bring up the scenario selector
    End Sub
    Private Sub OPT_DisplayPipes_All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DisplayPipes_All.CheckedChanged
        ' Errors are skipped only when EXE_Mode is True; otherwise they propagate to the caller.
        If EXE_Mode = True Then On Error Resume Next
        If OPT_DisplayPipes_All.Checked = False Then Exit Sub
        ' Refills the pipe list with every pipe before the selection is cleared, so the list shows
        ' all pipes with none highlighted.
        LoadPipesIntoListAndSelect()
        Me.LST_ShowPipes.ClearSelected()

        ' The count label is built against MaxPipeIndex, so it reflects the selected items against
        ' the full pipe total.
        LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub
    Private Sub OPT_DisplayPipes_Selected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DisplayPipes_Selected.CheckedChanged
        If EXE_Mode = True Then On Error Resume Next
        If OPT_DisplayPipes_Selected.Checked = False Then Exit Sub

        ' Selected mode trims the list down to the pipes the user had highlighted, then clears the
        ' highlight so the remaining items become the display set.
        CommonControls.RemoveListBoxUnselectedItems(LST_ShowPipes)
        Me.LST_ShowPipes.ClearSelected()
        LBL_PipeCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub
    Private Sub OPT_DisplayJcts_All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DisplayJcts_All.CheckedChanged
        If EXE_Mode = True Then On Error Resume Next

        If OPT_DisplayJcts_All.Checked = False Then Exit Sub
        LoadJctsIntoListAndSelect()

        ' Setting SelectedIndex to -1 clears the selection, matching what ClearSelected does for
        ' the pipe list.
        LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub
    Private Sub OPT_DisplayJcts_Selected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DisplayJcts_Selected.CheckedChanged
        If EXE_Mode = True Then On Error Resume Next
        If OPT_DisplayJcts_Selected.Checked = False Then Exit Sub
        CommonControls.RemoveListBoxUnselectedItems(LST_ShowJcts)
        LST_ShowJcts.SelectedIndex = -1
        LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub
    ''' <summary>
    ''' Maps the clicked menu item to a group code from 0 to 14, where 0 means all parameters; a
    ''' name matching no case leaves setResult at its default of 0.
    ''' </summary>
    Private Sub cmParam_ItemClicked( _
  ByVal sender As System.Object, _
  ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmParam.ItemClicked
        Dim setResult As Integer
        Me.Cursor = Cursors.WaitCursor

        Select Case e.ClickedItem.Name   'this case statement sets the push or pull to scenario level
            Case m1PipeParameters.Name : setResult = 1
            Case m2JunctionParameters.Name : setResult = 2
            Case m3PipeTransientParameters.Name : setResult = 3
            Case m4JctTransientParameters.Name : setResult = 4
            Case m5PumpSummaryParameter.Name : setResult = 5
            Case m6ValveSummaryParameters.Name : setResult = 6
            Case m7HeatExchangeSummaryParameters.Name : setResult = 7
            Case m8ReservoirSummaryParameters.Name : setResult = 8
            Case m9PipeOPtimizationParameters.Name : setResult = 9
            Case m10CostReportParameters.Name : setResult = 10
            Case m11GeneralParameters.Name : setResult = 11
            Case m12FormatAndAction.Name : setResult = 12
            Case m13JunctionDeltas.Name : setResult = 13
            Case m14SlurryParameters.Name : setResult = 14
            Case m0AllParameters.Name : setResult = 0
        End Select

        ' The order matters: current selections are written to the scenario first so they are not
        ' lost, then the chosen group is copied from the parent, then the form is reloaded from
        ' the updated scenario.
        Transfer_OutputData(False)                                                              'record current output selections to scenario data
        ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).SetOutputDataSameAsParent(setResult)       'set indicated tab data same as parent
        LoadOutputData(False)                                                                   'load outputselection data
        ' LoadFlag is True only for the grid rebuild and is cleared straight after it.
        LoadFlag = True
        TBS_OutputType_Click(Me.TBS_OutputType, New System.EventArgs())     'reload grid with parameters
        LoadFlag = False
        Me.Cursor = Cursors.Default
        ' Focus goes to the OK button only when it can take focus.
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With

    End Sub
    Private Sub GRD_OutputTypeParamsShown_MouseUp( _
  ByVal sender As System.Object, _
  ByVal e As System.Windows.Forms.MouseEventArgs) Handles GRD_OutputTypeParamsShown.MouseUp
    End Sub
    ''' <summary>
    ''' Row 0 is the header, so nothing happens when there are no data rows or the header is the
    ''' current row.
    ''' </summary>
    Private Sub GRD_OutputTypeParamsShown_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_OutputTypeParamsShown.RowColChange
        If GRD_OutputTypeParamsShown.Rows <= 1 Then Exit Sub
        If GRD_OutputTypeParamsShown.Row < 1 Then Exit Sub

        If CHK_ShowDescriptions.Checked = True Then
            LVW_OutParamDescription.Items.Clear()
            ' RowData of each row holds the parameter identifier, which is passed as an Integer to
            ' fetch its description.
            ShowOutputParamDiscription(CInt(GRD_OutputTypeParamsShown.RowData(GRD_OutputTypeParamsShown.Row)))
        End If
        ' Row dragging is switched on once a data row has been selected, letting the user reorder
        ' the shown parameters.
        GRD_OutputTypeParamsShown.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.Rows       'allows the user to reoder the rows in grid
    End Sub
    Private Sub GRD_OutputTypeParamsShown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRD_OutputTypeParamsShown.Click
        ' Keeps the clicked row so later move operations know which parameter to shift.
        WorkingShownParamRow = GRD_OutputTypeParamsShown.Row            'gets the current row
    End Sub
    ''' <summary>
    ''' Inverse and back colour form a pair: each enables or disables the colour box and its button
    ''' only when it becomes checked.
    ''' </summary>
    Private Sub OPT_DesignAlertInverse_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DesignAlertInverse.CheckedChanged
        If OPT_DesignAlertInverse.Checked Then
            TXT_DesignAlertBackColor.Enabled = False
            Me.BTN_DesignAlertSetColor.Enabled = False
        End If
    End Sub

    Private Sub OPT_DesignAlertBackColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DesignAlertBackColor.CheckedChanged
        If OPT_DesignAlertBackColor.Checked Then
            TXT_DesignAlertBackColor.Enabled = True
            Me.BTN_DesignAlertSetColor.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The dialog opens on the box's current colour; Cancel leaves the colour unchanged, and any
    ''' exception simply ends the handler without a message.
    ''' </summary>
    Private Sub BTN_DesignAlertSetColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DesignAlertSetColor.Click
        Dim res As DialogResult
        Try
            With FORMMDI.CMDialogColor
                .Color = TXT_DesignAlertBackColor.BackColor
                .FullOpen = True
                res = .ShowDialog()
                If res = DialogResult.Cancel Then Exit Sub
                TXT_DesignAlertBackColor.BackColor = .Color
            End With
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Coloured headers enable the colour box and button; the black and white option below disables
    ''' them.
    ''' </summary>
    Private Sub OPT_GridHeaderColor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_GridHeaderColor.CheckedChanged
        If OPT_GridHeaderColor.Checked Then
            TXT_GridHeaderColor.Enabled = True
            BTN_SetGridHeaderColor.Enabled = True
        End If
    End Sub

    Private Sub OPT_GridHeaderBW_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_GridHeaderBW.CheckedChanged
        If OPT_GridHeaderBW.Checked Then
            TXT_GridHeaderColor.Enabled = False
            BTN_SetGridHeaderColor.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the design alert colour: seed from the box, keep the old colour on Cancel, and
    ''' stop quietly on any exception.
    ''' </summary>
    Private Sub BTN_SetGridHeaderColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SetGridHeaderColor.Click
        Dim res As DialogResult
        Try
            With FORMMDI.CMDialogColor
                .Color = TXT_GridHeaderColor.BackColor
                .FullOpen = True
                res = .ShowDialog()
                If res = DialogResult.Cancel Then Exit Sub
                TXT_GridHeaderColor.BackColor = .Color
            End With
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Fills the maximum messages combo with six fixed counts between BindStart and BindEnd; index
    ''' 1 selects 10 as the default.
    ''' </summary>
    Private Sub Load_MaxMessage_Box()
        With CMB_MaxMessages
            .BindStart()
            .AFTListAdd("1", 1)
            .AFTListAdd("10", 10)
            .AFTListAdd("25", 25)
            .AFTListAdd("50", 50)
            .AFTListAdd("100", 100)
            .AFTListAdd("1000", 1000)
            .BindEnd()
            .SelectedIndex = 1                  'set default
        End With
    End Sub

End Class
