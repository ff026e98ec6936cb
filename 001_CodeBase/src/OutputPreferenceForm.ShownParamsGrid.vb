' Handles user actions on the output-preference form: the shown-parameters grid, the
' scenario-colour grid, the pipe and junction selection lists, and adding junction deltas. In the
' shown-parameters grid, BeforeEdit allows editing only in column 2 and fills its combo from the
' parameter index stored as data in column 0. AfterEdit then writes the chosen units into the
' display-order array picked by WorkingOutputType, at the edited row. Both handlers clear
' ColOnFocusSummary and RowOnFocusSummary. BeforeMouseDown stores TopCoord, which DoubleClick
' later reads. Grid-row edits and the Add Delta button keep form-level arrays (OutputData display
' orders, TempDelta) in step with what the controls show.
#Region "Option Statements"
Option Strict On
Option Explicit On
#End Region

#Region "Imports Statements"
Imports C1.Win.C1FlexGrid.Classic
Imports AFTExtensions
Imports System.Collections.Generic
#End Region

Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

#Region "Form-level variables"

#End Region

#Region "Controls"
#End Region

#Region "Grid GRD_OutputTypeParamsShown control event handlers"
    ''' <summary>
    ''' Row N of the grid is written to element N of the chosen display-order array, so grid rows
    ''' and array entries must line up one to one.
    ''' </summary>
    Private Sub GRD_OutputTypeParamsShown_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_OutputTypeParamsShown.AfterEdit

        ' When EXE_Mode is True, any runtime error in this handler, such as a row outside the
        ' array, is skipped and execution continues at the next statement.
        If EXE_Mode = True Then On Error Resume Next

        ' During a row move the edit is undone: UnitsForMoveReset goes back into the cell, stored
        ' focus is cleared and the flag dropped, and no display-order array is touched.
        If MovingSummaryRows Then
            With GRD_OutputTypeParamsShown
                .TextMatrix(eventArgs.Row, eventArgs.Col) = UnitsForMoveReset
                ColOnFocusSummary = 0
                RowOnFocusSummary = 0
                MovingSummaryRows = False
            End With
            Exit Sub
        End If

        Dim SelectedDisplayUnitsString As String
        Dim ThisOrderNumber As Integer

        With GRD_OutputTypeParamsShown
            SelectedDisplayUnitsString = .TextMatrix(eventArgs.Row, eventArgs.Col)
            ' An output type with no matching case changes no array but still has its focus reset
            ' below.
            Select Case WorkingOutputType
                Case COMPDATA.objtypesEnum.objtypePipe
                    OutputData.DisplayOrderPipe(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypePipeTransient
                    OutputData.DisplayOrderPipeTrans(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypePipeHTOutput
                    OutputData.DisplayOrderPipeHT(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypeJct
                    OutputData.DisplayOrderJct(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypeJctTransient
                    OutputData.DisplayOrderJctTrans(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypePumpSummary
                    OutputData.DisplayOrderPumpSum(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypePumpTransient
                    OutputData.DisplayOrderPumpTrans(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypeValveSummary
                    OutputData.DisplayOrderValveSum(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypeValveTransient
                    OutputData.DisplayOrderValveTrans(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypeHexSummary
                    OutputData.DisplayOrderHexSum(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypeHexTransient
                    OutputData.DisplayOrderHexTrans(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypeTankSummary
                    OutputData.DisplayOrderTankSum(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypeTankTransient
                    OutputData.DisplayOrderTankTrans(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypePipeOptOutput
                    OutputData.DisplayOrderPipeOpt(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypeCostReport
                    OutputData.DisplayOrderCostReport(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                    ' Only the cost report also reads the order number kept as data in column 0
                    ' and passes it, with the new units and False, to SetAllUnitsForFamily.
                    ThisOrderNumber = CInt(.Cell(CellPropertySettings.flexcpData, eventArgs.Row, 0, eventArgs.Row, 0))
                    SetAllUnitsForFamily(ThisOrderNumber, SelectedDisplayUnitsString, False)
                Case COMPDATA.objtypesEnum.objtypeSlurryOutput
                    OutputData.DisplayOrderSlurry(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypeSlurryTransient
                    OutputData.DisplayOrderSlurryTrans(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
                Case COMPDATA.objtypesEnum.objtypeForceSet
                    OutputData.DisplayOrderForceSum(eventArgs.Row).OutputDisplayUnits = SelectedDisplayUnitsString
            End Select
            ColOnFocusSummary = 0
            RowOnFocusSummary = 0
        End With
    End Sub
    Private Sub GRD_OutputTypeParamsShown_AfterDragRow(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles GRD_OutputTypeParamsShown.AfterDragRow
        ' Dropping a row onto its own position does nothing; otherwise MoveShownParam gets the old
        ' and new positions and the moved row is selected again at its new place in column 0.
        If eventArgs.Row = eventArgs.Position Then
            Exit Sub
        End If

        MoveShownParam(eventArgs.Row, eventArgs.Position)
        GRD_OutputTypeParamsShown.Select(eventArgs.Position, 0)
    End Sub
    Private Sub GRD_OutputTypeParamsShown_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_OutputTypeParamsShown.BeforeEdit

        If EXE_Mode = True Then On Error Resume Next

        ' Clearing the combo list and the cancel flag first stops a combo left from an earlier
        ' edit from appearing in a column that should not have one.
        GRD_OutputTypeParamsShown.ComboList = ""
        eventArgs.Cancel = False
        WorkingShownParamRow = 0

        Dim ParamIndex As Integer

        With GRD_OutputTypeParamsShown
            ' Columns beyond 2 match no case, so they stay editable with an empty combo list.
            Select Case eventArgs.Col
                ' The first two columns are read-only.
                Case 0, 1
                    ColOnFocusSummary = 0
                    RowOnFocusSummary = 0
                    eventArgs.Cancel = True
                Case 2
                    ' Column 0 data holds the parameter index; a negative value marks a comment
                    ' header row. For example, -1 cancels the edit, while 5 loads the combo from
                    ' UNITS.GetGridComboUnitString(5).
                    ParamIndex = CInt(.Cell(CellPropertySettings.flexcpData, eventArgs.Row, 0, eventArgs.Row, 0))
                    If ParamIndex < 0 Then
                        'This is a commented header line, continue with comment
                        ColOnFocusSummary = 0
                        RowOnFocusSummary = 0
                        eventArgs.Cancel = True
                        Exit Sub
                    Else
                        .ComboList = UNITS.GetGridComboUnitString(ParamIndex)
                    End If
            End Select
        End With
    End Sub
    Private Sub GRD_OutputTypeParamsShown_BeforeDragRow(
        sender As Object,
        e As C1.Win.C1FlexGrid.DragRowColEventArgs) _
        Handles GRD_OutputTypeParamsShown.BeforeDragRow

    End Sub
    ''' <summary>
    ''' A press in column 0 selects the whole row across columns 0 to 2. Moving the selection to the
    ''' top-left cell first drops any earlier range before the row range is set.
    ''' </summary>
    Private Sub GRD_OutputTypeParamsShown_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_OutputTypeParamsShown.MouseDown
        With GRD_OutputTypeParamsShown
            If .MouseCol = 0 Then
                .Select(0, 0)
                .Select(.MouseRow, 0, .MouseRow, 2)
            End If
        End With
    End Sub
#End Region

#Region "Grid GRD_ScenarioColors control event handlers"
    Private Sub GRD_ScenarioColors_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScenarioColors.BeforeEdit
        ' Only column 1 of data rows can be edited, and a ComboList of "..." gives it an ellipsis
        ' button that raises CellButtonClick. Row 0 and the other columns are cancelled.
        If eventArgs.Col = 1 And eventArgs.Row <> 0 Then
            GRD_ScenarioColors.ComboList = "..."
        Else
            GRD_ScenarioColors.ComboList = ""
            eventArgs.Cancel = True
        End If
        With GRD_ScenarioColors
            ' Up is disabled on the first data row and Down on the last row. With 4 rows, editing
            ' row 3 disables Down.
            If eventArgs.Row = 1 Then
                BTN_MoveScenario_Up.Enabled = False
            Else
                BTN_MoveScenario_Up.Enabled = True
            End If
            If eventArgs.Row = (.Rows - 1) Then
                BTN_MoveScenario_Down.Enabled = False
            Else
                BTN_MoveScenario_Down.Enabled = True
            End If
        End With
    End Sub
    Private Sub GRD_ScenarioColors_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_ScenarioColors.BeforeMouseDown
        ' The press position is kept so that DoubleClick can tell whether the click fell below the
        ' header row.
        TopCoord = eventArgs.Y

        With GRD_ScenarioColors
            ' Pressing inside column 0 gives a full highlight with no focus rectangle; elsewhere
            ' there is no highlight and a light focus rectangle.
            If eventArgs.X < .ColWidth(0) Then
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.flexHighlightAlways
                .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.flexFocusNone
            Else
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.flexHighlightNever
                .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.flexFocusLight
            End If
        End With
    End Sub
    Private Sub GRD_ScenarioColors_CellButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScenarioColors.CellButtonClick
        If eventArgs.Col = 1 Then
            ' The cell button in column 1 runs the same colour change as the form's
            ' BTN_ChangeColor button.
            BTN_ChangeColor_Click(BTN_ChangeColor, New System.EventArgs())
        End If
    End Sub
    Private Sub GRD_ScenarioColors_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_ScenarioColors.DoubleClick
        With GRD_ScenarioColors
            If .Row = 0 Then Exit Sub
            ' A double-click on the header height does nothing. Otherwise, a column 1 cell is
            ' moved to column 0 and the row-highlight look is set before the colour change runs.
            If TopCoord >= .RowHeight(0) Then
                If .Col = 1 Then
                    .Col = 0
                    .Select(.Row, .Col)
                End If
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.flexHighlightAlways
                .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.flexFocusNone
                BTN_ChangeColor_Click(BTN_ChangeColor, New System.EventArgs())
            End If
        End With
    End Sub
#End Region

#Region "List LST_ShowJcts control event handlers"
    Private Sub LST_ShowJcts_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_ShowJcts.SelectedIndexChanged
        ' The label is rebuilt on every selection change against MaxJctIndex.
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub
#End Region

#Region "List LST_ShowPipes control event handlers"
    Private Sub LST_ShowPipes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_ShowPipes.SelectedIndexChanged
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub
#End Region

#Region "Subroutines"
    Private Sub LoadPipesIntoListAndSelect()
        If EXE_Mode = True Then On Error Resume Next
        Dim PreviousSelectionCount As Integer
        ' Nothing happens while LoadFlag is set or when MaxPipeIndex is 0, and the rebuild runs
        ' only once the form is loaded.
        If LoadFlag Or MaxPipeIndex = 0 Then Exit Sub

        If FormIsLoaded Then
            ' The order matters: the list count and the selected numbers are saved before
            ' LoadPipesIntoList rebuilds the list, then used to select the same items again.
            PreviousSelectionCount = LST_ShowPipes.AFTList.Count
            Dim PipeNums(1) As Integer
            CommonControls.SaveItemsInListToArray(LST_ShowPipes, PipeNums, True)
            PIPEMod.LoadPipesIntoList(LST_ShowPipes, False, False, False)
            CommonControls.SelectItemsInListFromArray(LST_ShowPipes, PipeNums, PreviousSelectionCount, False)
            LST_ShowPipes.ClearSelected()
            LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
        End If

    End Sub
    Private Sub LoadJctsIntoListAndSelect()
        If EXE_Mode = True Then On Error Resume Next
        Dim PreviousSelectionCount As Integer
        ' This follows the same guard and the same save, reload and reselect order as the pipe
        ' list, keyed on MaxJctIndex.
        If LoadFlag Or MaxJctIndex = 0 Then Exit Sub

        If FormIsLoaded Then
            PreviousSelectionCount = LST_ShowJcts.AFTList.Count
            Dim JctNums(1) As Integer
            CommonControls.SaveItemsInListToArray(LST_ShowJcts, JctNums, True)
            JUNCTION.LoadJctsIntoList(LST_ShowJcts, 0, False, 0, False, False, True, True)
            CommonControls.SelectItemsInListFromArray(LST_ShowJcts, JctNums, PreviousSelectionCount, False)
            ' The reselect step comes first, and the ListBox's SelectedIndex is set to -1
            ' afterwards.
            CType(LST_ShowJcts, System.Windows.Forms.ListBox).SelectedIndex = -1

            LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
        End If

    End Sub
#End Region

#Region "Click Event Handler for Button: TBS_Parameters.Tab(1).FRA_Output.PIC_ButtonImage(2)"
    Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
        ' Clicking the picture does the same as clicking BTN_SameAsParent.
        BTN_SameAsParent_Click(BTN_SameAsParent, New System.EventArgs())
    End Sub
#End Region

#Region "Click Event Handler for Button: TBS_Parameters.Tab(1).FRA_Output.BTN_AddDelta"
    Private Sub BTN_AddDelta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddDelta.Click
        Dim UpOne As Integer
        Dim DownOne As Integer

        ' A delta needs one junction chosen in each list, and the two must be different junctions;
        ' otherwise nothing is added.
        If LST_JctList_Upstream.SelectedIndex < 0 Then Exit Sub
        If LST_JctList_Downstream.SelectedIndex < 0 Then Exit Sub

        UpOne = JctObj(LST_JctList_Upstream.AFTListSelectedValue).Number
        DownOne = JctObj(LST_JctList_Downstream.AFTListSelectedValue).Number
        If UpOne = DownOne Then Exit Sub

        ' TempDelta grows in chunks. When the new count passes the upper bound, it is resized to
        ' count+5 while keeping its entries. For example, an upper bound of 3 and a count of 4
        ' gives 0..9, so the next five adds need no resize.
        TempNumDeltas = TempNumDeltas + 1
        If UBound(TempDelta) < TempNumDeltas Then
            ReDim Preserve TempDelta(TempNumDeltas + 5)
        End If
        TempDelta(TempNumDeltas).DeltaType = CMB_Parameters.AFTListSelectedValue
        TempDelta(TempNumDeltas).JctDeltaUnits = CMB_Units.AFTListSelectedNameText

        ' JctDeltas(0) is a scratch entry overwritten on every add. It only gives
        ' BuildDeltaString(0) something to format for the list text.
        ' A new model has no deltas stored yet.
        If JctDeltas Is Nothing Then ReDim JctDeltas(0)
        JctDeltas(0).DeltaType = CMB_Parameters.AFTListSelectedValue
        JctDeltas(0).JctDeltaUnits = CMB_Units.AFTListSelectedNameText

        ' The sign records the inlet options: the junction number is stored positive when the
        ' option is checked and negated otherwise. For example, junction 12 with the option
        ' unchecked becomes -12, in both the stored entry and the scratch entry.
        If OPT_Inlet_Upstream.Checked Then
            TempDelta(TempNumDeltas).UpJct = UpOne
            JctDeltas(0).UpJct = UpOne
        Else
            TempDelta(TempNumDeltas).UpJct = -UpOne
            JctDeltas(0).UpJct = -UpOne
        End If
        If OPT_Inlet_Downstream.Checked Then
            TempDelta(TempNumDeltas).DownJct = DownOne
            JctDeltas(0).DownJct = DownOne
        Else
            TempDelta(TempNumDeltas).DownJct = -DownOne
            JctDeltas(0).DownJct = -DownOne
        End If

        ' The text shown in the list comes from the scratch entry, while the item's value is the
        ' delta type.
        LST_Deltas.AFTListAdd(BuildDeltaString(0), TempDelta(TempNumDeltas).DeltaType)

        ' A WinForms scrollbar can only reach Maximum - LargeChange + 1, so this makes the highest
        ' reachable value count-1. With 10 items and LargeChange 3, Maximum is 11 and the top
        ' reachable value is 9.
        VSC_DeltaList.Maximum = LST_Deltas.AFTList.Count - 1 + VSC_DeltaList.LargeChange - 1

    End Sub
#End Region

End Class
