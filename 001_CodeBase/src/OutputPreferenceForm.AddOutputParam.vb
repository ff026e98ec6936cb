' Event handlers and helpers of the output preference form that edit the shared OutputData
' structure and the grids and lists that show it. Adding parameters appends a display-order entry
' for each selected list item to the array of the working output type. MoveShownParam then slides
' that entry to the chosen grid row, and LoadShownParamsForType fills the row, so array slot i and
' grid row i stay paired. Cancel restores OutputData from SaveOutputDataStructure, while the
' defaults button reloads defaults and redraws by calling the output-type tab click handler with
' LoadFlag set. SetAllUnitsForFamily walks every output type's display order through OUTPUT
' lookups, and the junction-delta helpers format and compact the JctDeltas list, whose live
' entries run from 1 to NumJctDeltas.
#Region "Imports"
Imports A = AFT
Imports System.Web
Imports AFT.Strings
Imports AFT.RegistryIO
Imports TableNameSpace

#End Region

Partial Friend Class OutputPreferenceForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds every parameter selected in LST_OutputTypeParameters to the shown-parameter display
    ''' order of WorkingOutputType, in selection order, starting at one grid row, and leaves the
    ''' last added row selected.
    ''' </summary>
    Private Sub BTN_AddOutputParam_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddOutputParam.Click
        ' In EXE_Mode a failing statement is skipped and the handler carries on with the next one;
        ' otherwise the error propagates to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim CurItem As Integer
        Dim OutputParamID As Integer
        Dim TempDisplayUnits As String
        Dim ErrString As String
        Dim I As Integer
        GRD_OutputTypeParamsShown.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionFree

        'First, make sure at least 1 param was selected
        If LST_OutputTypeParameters.SelectedIndex < 0 Then
            ErrString = "No parameters are selected for adding."
            MsgBox(ErrString, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        'Uncheck the DB box
        If CHK_DB.CheckState = 1 Then
            CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        'Next, see where we should start adding parameters in the grid    
        'If we are adding a parameter underneath a parameter not yet gridded the row would be somewhere other than 1 
        'NOTE: WorkingShownParamRow is a module level variable

        Dim GridRow As Integer
        ' A positive WorkingShownParamRow means insert just below that row. Otherwise start at
        ' .Rows, which is one past the last grid row, so the parameters are appended at the end.
        If (WorkingShownParamRow > 0) Then
            GridRow = WorkingShownParamRow + 1
        Else
            GridRow = GRD_OutputTypeParamsShown.Rows
        End If

        'Now add each parameter selected
        Dim ParamAddedCount As Integer = 0
        ' GridRow grows by one per item, so a multi-selection lands in consecutive rows in the
        ' order the list returns its selected items.
        For CurItem = 0 To LST_OutputTypeParameters.SelectedItems.Count - 1

            'Get the Index of the Param.
            OutputParamID = LST_OutputTypeParameters.SelectedItems(CurItem).Value

            ' This counts every loop pass, so it stays 0 only when the loop body never runs.
            ParamAddedCount += 1

            ' Each branch follows the same steps on its own count and array. It raises the count,
            ' grows the 1-based array so its upper bound equals the count, fills the new last
            ' slot, moves that slot to GridRow, then loads the grid row from slot GridRow, which
            ' now holds the new entry. An output type with no branch stores nothing.
            Select Case WorkingOutputType

                ' Example: three pipe parameters are shown and WorkingShownParamRow is 2, so
                ' GridRow is 3. The count becomes 4 and slot 4 is filled. MoveShownParam(4, 3)
                ' puts the new entry in slot 3 and shifts the old slot 3 to slot 4.
                Case objtypesEnum.objtypePipe
                    OutputData.NumPipeParamsUsed = OutputData.NumPipeParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderPipe(OutputData.NumPipeParamsUsed)
                    OutputData.DisplayOrderPipe(OutputData.NumPipeParamsUsed).GridColumn = 0                'Save grid info             
                    OutputData.DisplayOrderPipe(OutputData.NumPipeParamsUsed).ParamID = OutputParamID
                    ' When appending, GridRow equals the new count (three shown rows plus the
                    ' header give .Rows 4, and the count becomes 4), so MoveShownParam sees equal
                    ' indices and leaves the array as it is.
                    MoveShownParam(OutputData.NumPipeParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypePipe, _
                        PipeOutputParams(OutputParamID), OutputParamID, _
                  OutputData.DisplayOrderPipe(GridRow), GridRow)

                Case objtypesEnum.objtypePipeTransient
                    OutputData.NumPipeTransParamsUsed = OutputData.NumPipeTransParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderPipeTrans(OutputData.NumPipeTransParamsUsed)
                    OutputData.DisplayOrderPipeTrans(OutputData.NumPipeTransParamsUsed).GridColumn = 0
                    'Save grid info
                    OutputData.DisplayOrderPipeTrans(OutputData.NumPipeTransParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumPipeTransParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypePipeTransient, _
                        PipeTransOutputParams(OutputParamID), OutputParamID, _
                 OutputData.DisplayOrderPipeTrans(GridRow), GridRow)

                Case objtypesEnum.objtypePipeHTOutput
                    OutputData.NumPipeHTParamsUsed = OutputData.NumPipeHTParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderPipeHT(OutputData.NumPipeHTParamsUsed)
                    OutputData.DisplayOrderPipeHT(OutputData.NumPipeHTParamsUsed).GridColumn = 0
                    'Save grid info
                    OutputData.DisplayOrderPipeHT(OutputData.NumPipeHTParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumPipeHTParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypePipeHTOutput, _
                        PipeHTOutputParams(OutputParamID), OutputParamID, _
                 OutputData.DisplayOrderPipeHT(GridRow), GridRow)

                Case objtypesEnum.objtypeJct
                    OutputData.NumJctParamsUsed = OutputData.NumJctParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderJct(OutputData.NumJctParamsUsed)
                    OutputData.DisplayOrderJct(OutputData.NumJctParamsUsed).GridColumn = 0
                    'Save grid info                        
                    OutputData.DisplayOrderJct(OutputData.NumJctParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumJctParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypeJct, _
                        JctOutputParams(OutputParamID), OutputParamID, _
                  OutputData.DisplayOrderJct(GridRow), GridRow)

                Case objtypesEnum.objtypeJctTransient
                    OutputData.NumJctTransParamsUsed = OutputData.NumJctTransParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderJctTrans(OutputData.NumJctTransParamsUsed)
                    OutputData.DisplayOrderJctTrans(OutputData.NumJctTransParamsUsed).GridColumn = 0
                    'Save grid info 
                    OutputData.DisplayOrderJctTrans(OutputData.NumJctTransParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumJctTransParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypeJctTransient, _
                        JctTransOutputParams(OutputParamID), OutputParamID, _
                  OutputData.DisplayOrderJctTrans(GridRow), GridRow)

                Case objtypesEnum.objtypePumpSummary
                    OutputData.NumPumpSumParamsUsed = OutputData.NumPumpSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderPumpSum(OutputData.NumPumpSumParamsUsed)
                    OutputData.DisplayOrderPumpSum(OutputData.NumPumpSumParamsUsed).GridColumn = 0
                    'Save grid info
                    OutputData.DisplayOrderPumpSum(OutputData.NumPumpSumParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumPumpSumParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypePumpSummary, _
                        PumpSumOutputParams(OutputParamID), OutputParamID, _
                 OutputData.DisplayOrderPumpSum(GridRow), GridRow)

                ' The count field here is NumPumpTransSumParamsUsed while the array is
                ' DisplayOrderPumpTrans; when editing a branch, keep each count paired with its
                ' own array and parameter table.
                Case objtypesEnum.objtypePumpTransient
                    OutputData.NumPumpTransSumParamsUsed = OutputData.NumPumpTransSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderPumpTrans(OutputData.NumPumpTransSumParamsUsed)
                    OutputData.DisplayOrderPumpTrans(OutputData.NumPumpTransSumParamsUsed).GridColumn = 0
                    'Save grid info
                    OutputData.DisplayOrderPumpTrans(OutputData.NumPumpTransSumParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumPumpTransSumParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypePumpTransient, _
                        PumpTransSumOutputParams(OutputParamID), OutputParamID, _
                 OutputData.DisplayOrderPumpTrans(GridRow), GridRow)

                Case objtypesEnum.objtypeValveSummary
                    OutputData.NumValveSumParamsUsed = OutputData.NumValveSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderValveSum(OutputData.NumValveSumParamsUsed)
                    OutputData.DisplayOrderValveSum(OutputData.NumValveSumParamsUsed).GridColumn = 0
                    'Save grid info 
                    OutputData.DisplayOrderValveSum(OutputData.NumValveSumParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumValveSumParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypeValveSummary, _
                        ValveSumOutputParams(OutputParamID), OutputParamID, _
                  OutputData.DisplayOrderValveSum(GridRow), GridRow)

                Case objtypesEnum.objtypeValveTransient
                    OutputData.NumValveTransSumParamsUsed = OutputData.NumValveTransSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderValveTrans(OutputData.NumValveTransSumParamsUsed)
                    OutputData.DisplayOrderValveTrans(OutputData.NumValveTransSumParamsUsed).GridColumn = 0
                    'Save grid info 
                    OutputData.DisplayOrderValveTrans(OutputData.NumValveTransSumParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumValveTransSumParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypeValveTransient, _
                  ValveTransSumOutputParams(OutputParamID), OutputParamID, _
                   OutputData.DisplayOrderValveTrans(GridRow), GridRow)

                Case objtypesEnum.objtypeHexSummary
                    OutputData.NumHexSumParamsUsed = OutputData.NumHexSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderHexSum(OutputData.NumHexSumParamsUsed)
                    OutputData.DisplayOrderHexSum(OutputData.NumHexSumParamsUsed).GridColumn = 0
                    'Save grid info 
                    OutputData.DisplayOrderHexSum(OutputData.NumHexSumParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumHexSumParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypeHexSummary, _
                   HexSumOutputParams(OutputParamID), OutputParamID, _
                   OutputData.DisplayOrderHexSum(GridRow), GridRow)

                Case objtypesEnum.objtypeHexTransient
                    OutputData.NumHexTransSumParamsUsed = OutputData.NumHexTransSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderHexTrans(OutputData.NumHexTransSumParamsUsed)
                    OutputData.DisplayOrderHexTrans(OutputData.NumHexTransSumParamsUsed).GridColumn = 0
                    'Save grid info 
                    OutputData.DisplayOrderHexTrans(OutputData.NumHexTransSumParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumHexTransSumParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypeHexTransient, _
                     HexTransSumOutputParams(OutputParamID), OutputParamID, _
                    OutputData.DisplayOrderHexTrans(GridRow), GridRow)

                Case objtypesEnum.objtypeTankSummary
                    OutputData.NumTankSumParamsUsed = OutputData.NumTankSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderTankSum(OutputData.NumTankSumParamsUsed)
                    OutputData.DisplayOrderTankSum(OutputData.NumTankSumParamsUsed).GridColumn = 0
                    'Save grid info
                    OutputData.DisplayOrderTankSum(OutputData.NumTankSumParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumTankSumParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypeTankSummary, _
                    TankSumOutputParams(OutputParamID), OutputParamID, _
                  OutputData.DisplayOrderTankSum(GridRow), GridRow)
                Case objtypesEnum.objtypeTankTransient
                    OutputData.NumTankTransSumParamsUsed = OutputData.NumTankTransSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderTankTrans(OutputData.NumTankTransSumParamsUsed)
                    OutputData.DisplayOrderTankTrans(OutputData.NumTankTransSumParamsUsed).GridColumn = 0
                    'Save grid info
                    OutputData.DisplayOrderTankTrans(OutputData.NumTankTransSumParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumTankTransSumParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypeTankTransient, _
                    TankTransSumOutputParams(OutputParamID), OutputParamID, _
                  OutputData.DisplayOrderTankTrans(GridRow), GridRow)

                Case objtypesEnum.objtypePipeOptOutput
                    OutputData.NumPipeOptParamsUsed = OutputData.NumPipeOptParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderPipeOpt(OutputData.NumPipeOptParamsUsed)
                    OutputData.DisplayOrderPipeOpt(OutputData.NumPipeOptParamsUsed).GridColumn = 0
                    'Save grid info
                    OutputData.DisplayOrderPipeOpt(OutputData.NumPipeOptParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumPipeOptParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypePipeOptOutput, _
                    PipeOptOutputParams(OutputParamID), OutputParamID, _
                  OutputData.DisplayOrderPipeOpt(GridRow), GridRow)

                ' Cost report parameters get two extra rules: a parameter already in the display
                ' order is rejected, and parameters of one unit type can be made to share display
                ' units.
                Case objtypesEnum.objtypeCostReport
                    'Check to see if a grid column was already set up for this param
                    For I = 1 To OutputData.NumCostReportParamsUsed
                        ' Linear scan of slots 1 to the current count. An empty list skips the
                        ' loop.
                        If OutputData.DisplayOrderCostReport(I).ParamID = OutputParamID Then
                            'This one has already been added so exit the sub
                            ErrString = "Cost Report parameters can only be added once."
                            MsgBox(ErrString, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
                            ' Leaving here keeps any parameters added earlier in the same pass,
                            ' but skips the final row selection below.
                            Exit Sub
                        End If
                    Next I

                    'Default Ratio uses UnitType(20) so track the output display units for this unit type 
                    If CostReportOutputParams(OutputParamID).UnitType = 20 Then
                        ' The preferred units for that unit type are the fallback. The first cost
                        ' report entry already shown with the same unit type overrides them, so a
                        ' new entry takes the units already in use.
                        TempDisplayUnits = ParameterData.PreferredUnits(20)
                        For I = 1 To OutputData.NumCostReportParamsUsed
                            If CostReportOutputParams(OutputData.DisplayOrderCostReport(I).ParamID).UnitType = CostReportOutputParams(OutputParamID).UnitType Then
                                TempDisplayUnits = OutputData.DisplayOrderCostReport(I).OutputDisplayUnits
                                Exit For
                            End If
                        Next I
                    End If

                    ' Counting, growing and filling happen only after the checks above, so a
                    ' rejected duplicate leaves the count unchanged.
                    OutputData.NumCostReportParamsUsed = OutputData.NumCostReportParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderCostReport(OutputData.NumCostReportParamsUsed)
                    OutputData.DisplayOrderCostReport(OutputData.NumCostReportParamsUsed).GridColumn = 0 ' Save grid info
                    OutputData.DisplayOrderCostReport(OutputData.NumCostReportParamsUsed).ParamID = OutputParamID

                    ' Display units are stored only for parameters that use units. The others keep
                    ' whatever the new slot held.
                    If CostReportOutputParams(OutputParamID).UsesUnits = True Then
                        OutputData.DisplayOrderCostReport(OutputData.NumCostReportParamsUsed).OutputDisplayUnits = TempDisplayUnits
                    End If

                    MoveShownParam(OutputData.NumCostReportParamsUsed, GridRow)
                    LoadShownParamsForType(objtypesEnum.objtypeCostReport, _
                        CostReportOutputParams(OutputParamID), OutputParamID, _
                    OutputData.DisplayOrderCostReport(GridRow), GridRow)

                Case objtypesEnum.objtypeSlurryOutput
                    OutputData.NumSlurryParamsUsed = OutputData.NumSlurryParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderSlurry(OutputData.NumSlurryParamsUsed)
                    OutputData.DisplayOrderSlurry(OutputData.NumSlurryParamsUsed).GridColumn = 0   'Save grid info
                    OutputData.DisplayOrderSlurry(OutputData.NumSlurryParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumSlurryParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypeSlurryOutput, _
                        SlurryOutputParams(OutputParamID), OutputParamID, _
                  OutputData.DisplayOrderSlurry(GridRow), GridRow)

                Case objtypesEnum.objtypeSlurryTransient
                    OutputData.NumSlurryTransParamsUsed = OutputData.NumSlurryTransParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderSlurryTrans(OutputData.NumSlurryTransParamsUsed)
                    OutputData.DisplayOrderSlurryTrans(OutputData.NumSlurryTransParamsUsed).GridColumn = 0     'Save grid info
                    OutputData.DisplayOrderSlurryTrans(OutputData.NumSlurryTransParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumSlurryTransParamsUsed, GridRow)
                    '----Load the rest of the grid
                    LoadShownParamsForType(objtypesEnum.objtypeSlurryTransient, _
                        SlurryTransOutputParams(OutputParamID), OutputParamID, _
                 OutputData.DisplayOrderSlurryTrans(GridRow), GridRow)

                ' Force set parameters are stored in the ForceSum count and array.
                Case objtypesEnum.objtypeForceSet
                    OutputData.NumForceSumParamsUsed = OutputData.NumForceSumParamsUsed + 1
                    ReDim Preserve OutputData.DisplayOrderForceSum(OutputData.NumForceSumParamsUsed)
                    OutputData.DisplayOrderForceSum(OutputData.NumForceSumParamsUsed).GridColumn = 0
                    'Save grid info
                    OutputData.DisplayOrderForceSum(OutputData.NumForceSumParamsUsed).ParamID = OutputParamID
                    MoveShownParam(OutputData.NumForceSumParamsUsed, GridRow)
                    LoadShownParamsForType(objtypesEnum.objtypeForceSet, _
                    ForceSumOutputParams(OutputParamID), OutputParamID, _
                  OutputData.DisplayOrderForceSum(GridRow), GridRow)

            End Select

            'NO SORT BECAUSE WE WANT THE ORDER THEY SELECTED THE PARAMETERS TO BE PRESERVED - SORT CAN BE TURNED ON LATER WITH BUTTON

            GridRow = GridRow + 1
        Next CurItem

        ' Zero happens only when no selected item was processed, given how ParamAddedCount is
        ' counted.
        If ParamAddedCount = 0 Then
            ErrString = "No parameters were selected to Add."
            MsgBox(ErrString, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, AFTAppName)
        End If

        'make the last one selected the current selected row
        With GRD_OutputTypeParamsShown
            ' GridRow was advanced once past the last inserted row, so GridRow - 1 is the last
            ' added parameter. ShowCell scrolls the grid to bring it into view.
            .Row = GridRow - 1
            .ShowCell(GridRow - 1, 0)
        End With
    End Sub
	
	
    ''' <summary>
    ''' Discards every change made in the form by copying the saved snapshot back into OutputData,
    ''' then closes.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' SaveOutputDataStructure has to hold the state from before editing for this restore to
        ' undo the changes.
        OutputData.CopyMeFrom(SaveOutputDataStructure) 'Restore the data just in case anything was changed

        ' Pending delta edits are kept in TempDelta only until OK, so clearing it drops them.
        TempDelta = Nothing ''holder of temporary delta formula data - used until ok butoon is clicked

        Me.Close()
    End Sub

    ''' <summary>
    ''' Empties the delta list by setting the temporary count to 0 and rebinding LST_Deltas, then
    ''' resizes the scroll range.
    ''' </summary>
    Private Sub BTN_ClearAllDeltas_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearAllDeltas.Click
        TempNumDeltas = 0
        LST_Deltas.BindStart()
        LST_Deltas.BindEnd()
        ' A WinForms scroll bar can reach at most Maximum - LargeChange + 1. With this formula the
        ' top value is Count - 1. Example: Count 10 and LargeChange 5 give Maximum 13 and a top
        ' value of 9.
        VSC_DeltaList.Maximum = LST_Deltas.AFTList.Count - 1 + VSC_DeltaList.LargeChange - 1 'Adjustment to maximum so it can scroll 1 lest than the total count
    End Sub

     ''' <summary>
     ''' Replaces OutputData with the application defaults for all object types, then redraws the
     ''' type-specific grid and the general grid from it.
     ''' </summary>
     Private Sub BTN_AppDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AppDefaults.Click
         If EXE_Mode Then
             ' In EXE_Mode errors jump to the handler at the end of the routine, which reports
             ' them and resumes after the failing statement.
             On Error GoTo BTN_AppDefaults_Click_Error
         End If

         System.Windows.Forms.Cursor.Current = Cursors.WaitCursor  'Insert the Hourglass cursor

         'Uncheck the DB box
         If CHK_DB.CheckState = 1 Then
              CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        'Reload the output data with system defaults
        LoadOutputPrefDefaults(OutputData, objtypesEnum.objtypeBoth)

        'Force a LoadData
        LoadFlag = True 
        ' The tab click handler is called directly with LoadFlag set. The defaults must already be
        ' loaded into OutputData, because that redraw reads from it.
        TBS_OutputType_Click(TBS_OutputType, New System.EventArgs())
        ' LoadFlag is reset at once so that later tab clicks by the user take their usual path.
        LoadFlag = False

        ' The general output grid is refilled after the type grid, then sized to its new content.
        LoadOutputData(False)  'load the general Outputdata structure
        CommonControls.SizeGridGeneric(GRD_GeneralOutput, 10, 0, True, True) 'resize grid


        With BTN_OK
            ' Focus is given only when the button can take it.
            If .Visible = True And .Enabled = True Then .Focus()
        End With

        System.Windows.Forms.Cursor.Current = Cursors.Default
        ' Without this exit, the normal path would fall through into the error handler.
        Exit Sub

BTN_AppDefaults_Click_Error:
        ' Resume Next continues after the failed statement, so the rest of the routine, including
        ' the cursor reset, still runs.
        MsgBox("Error in AppDefaults Click Event." & Err.Description, MsgBoxStyle.Exclamation, "ERROR RESET")
        Resume Next
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        ' Opens the help topic with the given identifier.
        Get_Help(531)
    End Sub


    ''' <summary>
    ''' Moves the shown parameter at position SourceIndex of the working output type's display
    ''' order to position TargetIndex; the entries between shift one place toward SourceIndex.
    ''' Grid row i of GRD_OutputTypeParamsShown shows display order entry i.
    ''' </summary>
    Private Sub MoveShownParam(ByVal SourceIndex As Integer, ByVal TargetIndex As Integer)
        ' OUTPUT.GetDisplayOrderForType fills NumParamsUsed and DisplayOrder for the working type;
        ' the move works on the array it hands back.
        Dim NumParamsUsed As Integer
        Dim DisplayOrder() As COMPDATA.OutputDisplayStruct = Nothing
        Dim Moved As COMPDATA.OutputDisplayStruct
        Dim i As Integer

        ' Equal indices, an unknown type, or an index outside 1 to NumParamsUsed return without
        ' any change and without an error.
        If SourceIndex = TargetIndex Then Exit Sub
        If Not OUTPUT.GetDisplayOrderForType(WorkingOutputType, NumParamsUsed, DisplayOrder) Then Exit Sub
        If SourceIndex < 1 Or SourceIndex > NumParamsUsed Or TargetIndex < 1 Or TargetIndex > NumParamsUsed Then Exit Sub

        ' The source entry is held aside before the shift overwrites its slot.
        Moved = DisplayOrder(SourceIndex)
        ' Moving down shifts the entries between the two slots up one place. Example: source 2 and
        ' target 4 copy slot 3 to 2 and slot 4 to 3, then the held entry goes into slot 4.
        If SourceIndex < TargetIndex Then
            For i = SourceIndex To TargetIndex - 1
                DisplayOrder(i) = DisplayOrder(i + 1)
            Next i
        Else
            ' Moving up shifts entries down, walking backward so that no slot is overwritten
            ' before it is read. Example: source 5 and target 2 copy slot 4 to 5, 3 to 4 and 2 to
            ' 3, then the held entry goes into slot 2.
            For i = SourceIndex To TargetIndex + 1 Step -1
                DisplayOrder(i) = DisplayOrder(i - 1)
            Next i
        End If
        DisplayOrder(TargetIndex) = Moved

    End Sub

    ''' <summary>
    ''' Lists the name and description of parameter ParamID of the working output type.
    ''' </summary>
    Private Sub ShowOutputParamDiscription(ByVal ParamID As Integer)
        Dim Param As COutputParam

        If EXE_Mode Then On Error Resume Next
        ' In EXE_Mode a failing lookup is skipped, and an unknown parameter returns Nothing, which
        ' ends the routine with the list unchanged.
        Param = OUTPUT.GetOutputParameter(WorkingOutputType, ParamID)
        If Param Is Nothing Then Exit Sub
        ' Two rows are appended, Parameter and Description, each with its value as a subitem. Rows
        ' already in the list stay, so a caller wanting a fresh list clears it first.
        With LVW_OutParamDescription.Items
            .Add("Parameter").SubItems.Add(Param.OutputCtrlName)
            .Add("Description").SubItems.Add(Param.Description)
        End With
    End Sub

    ''' <summary>
    ''' Gives every shown parameter whose units belong to unit family FamilyType the units
    ''' NewUnits: in the working output type only, or in every output type. The rows of
    ''' GRD_OutputTypeParamsShown (column 0 data holds each row's unit family) are updated too.
    ''' </summary>
    Private Sub SetAllUnitsForFamily(ByVal FamilyType As Integer, ByVal NewUnits As String, ByVal CurrentTypeOnly As Boolean)
        ' The same output types that the add handler handles. A type added there needs adding here
        ' too, or its units will not follow family changes.
        Dim ObjTypes() As COMPDATA.objtypesEnum = {objtypesEnum.objtypePipe, objtypesEnum.objtypePipeTransient, objtypesEnum.objtypePipeHTOutput, _
            objtypesEnum.objtypeJct, objtypesEnum.objtypeJctTransient, objtypesEnum.objtypePumpSummary, objtypesEnum.objtypePumpTransient, _
            objtypesEnum.objtypeValveSummary, objtypesEnum.objtypeValveTransient, objtypesEnum.objtypeHexSummary, objtypesEnum.objtypeHexTransient, _
            objtypesEnum.objtypeTankSummary, objtypesEnum.objtypeTankTransient, objtypesEnum.objtypePipeOptOutput, objtypesEnum.objtypeCostReport, _
            objtypesEnum.objtypeSlurryOutput, objtypesEnum.objtypeSlurryTransient, objtypesEnum.objtypeForceSet}
        Dim ObjType As COMPDATA.objtypesEnum
        Dim NumParamsUsed As Integer
        Dim DisplayOrder() As COMPDATA.OutputDisplayStruct = Nothing
        Dim Param As COutputParam
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        For Each ObjType In ObjTypes
            ' With CurrentTypeOnly set, every type except WorkingOutputType is skipped.
            If CurrentTypeOnly And ObjType <> WorkingOutputType Then Continue For
            If Not OUTPUT.GetDisplayOrderForType(ObjType, NumParamsUsed, DisplayOrder) Then Continue For
            For i = 1 To NumParamsUsed
                ' Parameters that cannot be found are skipped. Only a parameter that uses units
                ' and whose UnitType equals FamilyType gets NewUnits.
                Param = OUTPUT.GetOutputParameter(ObjType, DisplayOrder(i).ParamID)
                If Param IsNot Nothing Then
                    If Param.UsesUnits And Param.UnitType = FamilyType Then DisplayOrder(i).OutputDisplayUnits = NewUnits
                End If
            Next i
        Next ObjType

        ' Row 0 is skipped as the header. Column 0 data holds the row's unit family, and column 2
        ' shows the units text.
        With GRD_OutputTypeParamsShown
            For i = 1 To .Rows - 1
                If CInt(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, i, 0, i, 0)) = FamilyType Then .TextMatrix(i, 2) = NewUnits
            Next i
        End With
    End Sub

    Private Sub SizeMultiScenColorGrid()
        ' Sizes the scenario colour grid with the shared generic grid sizer.
        SizeGridGeneric(GRD_ScenarioColors, 10)
    End Sub

    ''' <summary>
    ''' The list text of junction delta J (0 is the scratch entry of a new delta): the parameter,
    ''' its units and the two junctions, each marked inlet (positive number) or outlet (negative).
    ''' </summary>
    Private Function BuildDeltaString(ByVal J As Integer) As String
        ' Example: a delta type listed in CMB_Parameters with units "psi", UpJct 3 and DownJct -7
        ' gives "<name> (psi): J3 Inlet - J7 Outlet".
        Dim Result As String

        With JctDeltas(J)
            Result = ""
            ' A delta type not found in CMB_Parameters leaves the name empty, and the string then
            ' starts with the units or the colon.
            If CMB_Parameters.AFTListGetIndex(.DeltaType) >= 0 Then Result = CMB_Parameters.AFTList(CMB_Parameters.AFTListGetIndex(.DeltaType)).Name
            If UnitsExist(.JctDeltaUnits) Then Result = Result & " (" & .JctDeltaUnits & ")"
            Result = Result & ": J" & ToSTR(System.Math.Abs(.UpJct))
            ' Only a number above zero means Inlet; zero or a negative number shows Outlet. The
            ' sign is dropped from the number shown.
            If .UpJct > 0 Then Result = Result & " Inlet" Else Result = Result & " Outlet"
            Result = Result & " - J" & ToSTR(System.Math.Abs(.DownJct))
            If .DownJct > 0 Then Result = Result & " Inlet" Else Result = Result & " Outlet"
        End With
        Return Result
    End Function

    ''' <summary>
    ''' Drops the junction deltas whose upstream or downstream junction no longer exists, keeping
    ''' the others in order.
    ''' </summary>
    Private Sub CheckJctDeltas()
        ' Compacts JctDeltas in place. Kept is the next write slot and never passes J, so each
        ' entry is read before anything can overwrite it.
        Dim J As Integer
        Dim Kept As Integer
        Dim Up As Integer
        Dim Down As Integer

        Kept = 0
        For J = 1 To NumJctDeltas
            ' Deltas store signed junction numbers, so the absolute value is mapped to a junction
            ' index before the checks.
            Up = JctIndexFromTag(System.Math.Abs(JctDeltas(J).UpJct))
            Down = JctIndexFromTag(System.Math.Abs(JctDeltas(J).DownJct))
            ' A delta is kept only when both indices lie in 1 to MaxJctIndex and both junction
            ' objects exist. Example: with three deltas where delta 2 fails, delta 3 is copied to
            ' slot 2 and the count becomes 2.
            If Up >= 1 And Up <= MaxJctIndex And Down >= 1 And Down <= MaxJctIndex Then
                If JctObj(Up) IsNot Nothing And JctObj(Down) IsNot Nothing Then
                    Kept = Kept + 1
                    JctDeltas(Kept) = JctDeltas(J)
                End If
            End If
        Next J
        ' Slots above the new count keep stale entries but fall outside the live range of 1 to
        ' NumJctDeltas.
        NumJctDeltas = Kept
    End Sub

End Class
