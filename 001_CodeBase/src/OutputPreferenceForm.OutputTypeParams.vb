' Fills the output-preference screen for one object type: the list and tree of available
' parameters, and the grid of parameters chosen for display. LoadOutputTypeParams resets the grid
' to its header row and picks the parameter array and display-order array that belong to the type.
' It loads every available parameter through LoadAvailParamsForType, then passes each
' display-order entry with its matching parameter to LoadShownParamsForType.
' LoadShownParamsForType appends or inserts one grid row, storing the parameter ID as row data,
' the unit type in column 0's cell data and an eOutputSettingImageID flag in the units cell. Both
' methods set the form's WorkingShownParamRow, which ends on the last row loaded.
Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

    'This assumes that all the parameters in the selection list are sorted properly
    'based on the value of the group number.

    Private Sub LoadOutputTypeParams(ByRef LocalObjType As COMPDATA.objtypesEnum)

        'Loads the two lists for the specified object type. LoadObjectType() has to be called
        'first for this to work correctly.

        Dim RowIndex As Integer
        Dim NewNode As System.Windows.Forms.TreeNode
        ' x walks the output group numbers 1 to 12; i walks parameter indexes, display-order
        ' entries and, at the end, grid rows.
        Dim x As Integer
        Dim i As Integer

        'Normally the error handler is enable for all procedures,
        'however for this procedure there is one small variation
        'that produces a runtime error but is handled within the procedre
        'because it is system resource dependent and does
        'not respond to the normally generated error message. In this
        'situation enable the error handler only in the EXE mode so
        'that run time prompts do not interfere with the debug mode
        If EXE_Mode Then On Error Resume Next

        'Clear the list box and tree view parameter selection list box
        GRD_OutputTypeParamsShown.Visible = False
        ' The grid and the list stay hidden while they are rebuilt and are shown again at the end
        ' of the method; in EXE mode a failing statement is skipped, so execution still reaches
        ' those closing lines.
        LST_OutputTypeParameters.Visible = False
        LST_OutputTypeParameters.BindStart()
        LST_OutputTypeParameters.BindEnd()
        TVW_OutputTypeParameters.Nodes.Clear()

        'Setup the list box for the selected items
        With GRD_OutputTypeParamsShown
            ' Cutting the grid to one row drops every row left from the previously loaded type and
            ' keeps only the header; the three columns are the move handle, the parameter name and
            ' its units.
            .Rows = 1
            .Cols = 3
            .TextMatrix(0, 1) = "Parameter"
            'Change name to "Table Units" only if the listbox is a cost category
            'otherwise change the name back to normal "Units".
            If LocalObjType = COMPDATA.objtypesEnum.objtypeCostReport Then
                .TextMatrix(0, 2) = "Table Units"
            Else
                .TextMatrix(0, 2) = "Units"
            End If
            ' The header's column-0 data gets -1, the same value LoadShownParamsForType stores in
            ' that cell for a parameter without units.
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, 0, 0, 0, 0) = -1
            ' Only the units column can be edited; the handle and name columns are fixed.
            .ColumnCollection(0).AllowEditing = False
            .ColumnCollection(1).AllowEditing = False
            .ColumnCollection(2).AllowEditing = True
        End With
        ' No row of the type's list is chosen yet (the loads below choose the last), so an add to
        ' an empty list goes to its first row.
        WorkingShownParamRow = 0

        'Sort the treeview
        TVW_OutputTypeParameters.Sort()

        '************** NODE LEVEL SELECTION *****************
        Select Case LocalObjType

            ' Pipe and junction are the only types that show the categorized tab and build group
            ' nodes, one per group number from 1 to 12 that IsOutputGroupUsed reports, with the
            ' group name as both key and text.
            Case COMPDATA.objtypesEnum.objtypePipe  'First create the nodes in the treeview
                TAB_OutputTypeParameters_Categorized.TabVisible = True
                With TVW_OutputTypeParameters.Nodes
                    .Clear()
                    For x = 1 To 12
                        If (IsOutputGroupUsed(x, COMPDATA.objtypesEnum.objtypePipe)) Then NewNode = TVW_OutputTypeParameters.Nodes.Add(GetOutputGroupName(x), GetOutputGroupName(x))
                    Next x
                End With
                ' Every available parameter is loaded first, reading entries 1 to 167 of
                ' PipeOutputParams, before the shown rows are built.
                For i = 1 To 167
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypePipe, PipeOutputParams(i))
                Next i
                ' Shown rows are added in display order, and each entry's ParamID indexes the same
                ' parameter array. For example, if DisplayOrderPipe(1).ParamID is 5, grid row 1
                ' shows PipeOutputParams(5) and keeps 5 as its row data. NewRow is omitted, so
                ' each row is appended.
                For i = 1 To COMPDATA.OutputData.NumPipeParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderPipe(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypePipe, PipeOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderPipe(i))
                Next i

            ' The transient pipe reads the same count of entries as the pipe, but from its own
            ' array and display order, and it builds no group nodes.
            Case COMPDATA.objtypesEnum.objtypePipeTransient
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 167
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypePipeTransient, PipeTransOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumPipeTransParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderPipeTrans(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypePipeTransient, PipeTransOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderPipeTrans(i))
                Next i

            Case COMPDATA.objtypesEnum.objtypePipeHTOutput
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 22
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypePipeHTOutput, PipeHTOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumPipeHTParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderPipeHT(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypePipeHTOutput, PipeHTOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderPipeHT(i))
                Next i

            ' Junctions repeat the pipe pattern with group nodes, but read 66 entries from
            ' JctOutputParams.
            Case COMPDATA.objtypesEnum.objtypeJct
                TAB_OutputTypeParameters_Categorized.TabVisible = True
                With TVW_OutputTypeParameters.Nodes
                    .Clear()
                    For x = 1 To 12
                        If (IsOutputGroupUsed(x, COMPDATA.objtypesEnum.objtypeJct)) Then NewNode = TVW_OutputTypeParameters.Nodes.Add(GetOutputGroupName(x), GetOutputGroupName(x))
                    Next x
                End With
                For i = 1 To 66
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeJct, JctOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumJctParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderJct(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeJct, JctOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderJct(i))
                Next i

            Case COMPDATA.objtypesEnum.objtypeJctTransient
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 66
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeJctTransient, JctTransOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumJctTransParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderJctTrans(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeJctTransient, JctTransOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderJctTrans(i))
                Next i

            ' The remaining cases differ only in the parameter array, its entry count, the count
            ' of used entries and the display-order array; all of them hide the categorized tab
            ' and leave the tree empty.
            Case COMPDATA.objtypesEnum.objtypePumpSummary
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 46
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypePumpSummary, PumpSumOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumPumpSumParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderPumpSum(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypePumpSummary, PumpSumOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderPumpSum(i))
                Next i

            Case COMPDATA.objtypesEnum.objtypePumpTransient
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 46
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypePumpTransient, PumpTransSumOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumPumpTransSumParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderPumpTrans(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypePumpTransient, PumpTransSumOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderPumpTrans(i))
                Next i

            Case COMPDATA.objtypesEnum.objtypeValveSummary
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 24
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeValveSummary, ValveSumOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumValveSumParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderValveSum(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeValveSummary, ValveSumOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderValveSum(i))
                Next i

            Case COMPDATA.objtypesEnum.objtypeValveTransient
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 24
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeValveTransient, ValveTransSumOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumValveTransSumParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderValveTrans(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeValveTransient, ValveTransSumOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderValveTrans(i))
                Next i

            Case COMPDATA.objtypesEnum.objtypeHexSummary
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 22
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeHexSummary, HexSumOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumHexSumParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderHexSum(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeHexSummary, HexSumOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderHexSum(i))
                Next i

            Case COMPDATA.objtypesEnum.objtypeHexTransient
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 22
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeHexTransient, HexTransSumOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumHexTransSumParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderHexTrans(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeHexTransient, HexTransSumOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderHexTrans(i))
                Next i

            Case COMPDATA.objtypesEnum.objtypeTankSummary
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 14
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeTankSummary, TankSumOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumTankSumParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderTankSum(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeTankSummary, TankSumOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderTankSum(i))
                Next i

            Case COMPDATA.objtypesEnum.objtypeTankTransient
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 14
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeTankTransient, TankTransSumOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumTankTransSumParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderTankTrans(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeTankTransient, TankTransSumOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderTankTrans(i))
                Next i

            Case COMPDATA.objtypesEnum.objtypePipeOptOutput
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 16
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypePipeOptOutput, PipeOptOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumPipeOptParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderPipeOpt(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypePipeOptOutput, PipeOptOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderPipeOpt(i))
                Next i

            ' The cost report is also the type whose units header reads "Table Units", as set
            ' above.
            Case COMPDATA.objtypesEnum.objtypeCostReport
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 23
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeCostReport, CostReportOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumCostReportParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderCostReport(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeCostReport, CostReportOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderCostReport(i))
                Next i

            Case COMPDATA.objtypesEnum.objtypeSlurryOutput
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 52
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeSlurryOutput, SlurryOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumSlurryParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderSlurry(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeSlurryOutput, SlurryOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderSlurry(i))
                Next i

            Case COMPDATA.objtypesEnum.objtypeSlurryTransient
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 52
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeSlurryTransient, SlurryTransOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumSlurryTransParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderSlurryTrans(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeSlurryTransient, SlurryTransOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderSlurryTrans(i))
                Next i

            ' The force set is the only type that shows the friction and momentum check boxes
            ' below.
            Case COMPDATA.objtypesEnum.objtypeForceSet
                TAB_OutputTypeParameters_Categorized.TabVisible = False
                TVW_OutputTypeParameters.Nodes.Clear()
                For i = 1 To 16
                    LoadAvailParamsForType(COMPDATA.objtypesEnum.objtypeForceSet, ForceSumOutputParams(i))
                Next i
                For i = 1 To COMPDATA.OutputData.NumForceSumParamsUsed
                    RowIndex = COMPDATA.OutputData.DisplayOrderForceSum(i).ParamID
                    LoadShownParamsForType(COMPDATA.objtypesEnum.objtypeForceSet, ForceSumOutputParams(RowIndex), RowIndex, COMPDATA.OutputData.DisplayOrderForceSum(i))
                Next i

        End Select

        '*************************************************************
        'Set the drilldown flag on the grid if the length of the items in
        'the units column is > 0
        With GRD_OutputTypeParamsShown
            ' Row 0 is the header, so the scan starts at 1; with no shown parameters Rows - 1 is 0
            ' and the loop does not run.
            For i = 1 To .Rows - 1
                ' Len gives the length of the units text, and any nonzero length counts as True.
                ' For example, a units cell holding 4 characters gets the drop-down flag, while an
                ' empty cell (Len 0) gets None.
                If Len(.TextMatrix(i, 2)) Then
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, i, 2, i, 2) = eOutputSettingImageID.oeqIconDropDown
                Else
                    .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, i, 2, i, 2) = eOutputSettingImageID.oeqIconNone
                End If
            Next i

            ' Column 0 is set as wide as the header row is high, so the move icon sits in a
            ' roughly square cell.
            .ColumnCollection(0).Width = .RowHeight(0)
            .ColumnCollection(1).Width = 210
            .ColumnCollection(2).Width = 110
        End With
        ' The first tab is selected and no available parameter is left selected, whichever type
        ' was shown before.
        TAB_OutputTypeParameters.SelectedIndex = 0
        LST_OutputTypeParameters.SelectedIndex = -1

        ' The inlet, outlet, average and other filter boxes are shown only for pipes and
        ' junctions, the same two types that get group nodes.
        If LocalObjType = COMPDATA.objtypesEnum.objtypePipe Or LocalObjType = COMPDATA.objtypesEnum.objtypeJct Then
            CHK_OutputFilter_Inlet.Visible = True
            CHK_OutputFilter_Outlet.Visible = True
            CHK_OutputFilter_Average.Visible = True
            CHK_OutputFilter_Other.Visible = True
        Else
            CHK_OutputFilter_Inlet.Visible = False
            CHK_OutputFilter_Outlet.Visible = False
            CHK_OutputFilter_Average.Visible = False
            CHK_OutputFilter_Other.Visible = False
        End If
        If LocalObjType = COMPDATA.objtypesEnum.objtypeForceSet Then
            CHK_IncFriction.Visible = True
            CHK_IncMomentum.Visible = True
        Else
            CHK_IncFriction.Visible = False
            CHK_IncMomentum.Visible = False
        End If

        ' Shows the two controls hidden at the start, now that both are filled.
        GRD_OutputTypeParamsShown.Visible = True
        LST_OutputTypeParameters.Visible = True

    End Sub

    ''' <summary>
    ''' Adds one parameter to the shown grid. When NewRow is omitted, zero or negative the row is
    ''' appended; otherwise it is inserted at that index. NewRow is ByRef, so a caller that passes a
    ''' variable gets back the row actually used.
    ''' </summary>
    Private Sub LoadShownParamsForType(ByRef LocalObjType As COMPDATA.objtypesEnum, ByRef LocalOutputObj As COutputParam, ByRef LocalParamID As Integer, ByRef LocalDispOrder As COMPDATA.OutputDisplayStruct, Optional ByRef NewRow As Integer = -1)

        ' TempStr becomes the tab-separated row text; its three fields fill the handle, name and
        ' units columns.
        Dim TempStr As String
        Dim TempUnits As String
        Dim LocalUnitType As Integer

        'Normally the error handler is enable for all procedures,
        'however for this procedure there is one small variation
        'that produces a runtime error but is handled within the procedre
        'because it is system resource dependent and does
        'not respond to the normally generated error message. In this
        'situation enable the error handler only in the EXE mode so
        'that run time prompts do not interfere with the debug mode
        If EXE_Mode Then On Error Resume Next


        'Load the list box with the available parameters
        TempStr = LocalOutputObj.OutputCtrlName
        ' Three cases set the units. Stored display units are used when UnitsExist accepts them
        ' and the parameter uses units. Otherwise the preferred units for the parameter's unit
        ' type are used. A parameter with no units gets none. And evaluates both sides in every
        ' case.
        If UnitsExist(LocalDispOrder.OutputDisplayUnits) And LocalOutputObj.UsesUnits Then
            ' The leading tab leaves column 0 empty so that the name lands in column 1 and the
            ' units in column 2.
            TempStr = vbTab & TempStr & vbTab & LocalDispOrder.OutputDisplayUnits
            LocalUnitType = LocalOutputObj.UnitType
        ElseIf LocalOutputObj.UsesUnits Then
            ' PreferredUnits is indexed by the parameter's unit type, giving the default when no
            ' accepted units are stored.
            TempUnits = ParameterData.PreferredUnits(LocalOutputObj.UnitType)
            TempStr = vbTab & TempStr & vbTab & TempUnits
            ' The chosen default is written into the ByRef display-order argument as well as the
            ' row.
            LocalDispOrder.OutputDisplayUnits = TempUnits
            LocalUnitType = LocalOutputObj.UnitType
        Else
            TempStr = vbTab & TempStr & vbTab
            LocalUnitType = -1
            ' Without units, the units field stays empty, the unit type becomes -1 and the display
            ' order records "None".
            LocalDispOrder.OutputDisplayUnits = "None"
        End If
        With GRD_OutputTypeParamsShown
            ' Zero is treated like -1 because row 0 is the header, so nothing is ever inserted
            ' above it.
            If (NewRow <= 0) Then
                .AddItem(TempStr)
                ' After an append the new row is the last one. For example, a grid holding only
                ' its header has Rows 1; AddItem makes it 2, so NewRow is 1.
                NewRow = .Rows - 1
            Else
                ' Inserting at NewRow pushes the row that held that index, and all rows after it,
                ' down by one.
                .AddItem(TempStr, NewRow)
            End If
            ' The parameter ID rides on the row itself, so the row maps back to its entry in the
            ' parameter array wherever it ends up.
            .RowData(NewRow) = LocalParamID
            ' Column 0's cell data holds the unit type, or -1 when the parameter has no units.
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, NewRow, 0, NewRow, 0) = LocalUnitType
            ' Column 0 shows the move icon, centred in the cell.
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPicture, NewRow, 0) = My.Resources.MoveItem
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, NewRow, 0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            ' Same rule as the final scan in LoadOutputTypeParams: non-empty units text gets the
            ' drop-down flag.
            If Len(.TextMatrix(NewRow, 2)) Then
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, NewRow, 2, NewRow, 2) = eOutputSettingImageID.oeqIconDropDown
            Else
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, NewRow, 2, NewRow, 2) = eOutputSettingImageID.oeqIconNone
            End If
        End With
        ' The working row follows the last row added or inserted, so after a full load it is the
        ' grid's last row.
        WorkingShownParamRow = NewRow

    End Sub

    ''' <summary>
    ''' Marks a units cell of GRD_OutputTypeParamsShown that offers a units drop-down.
    ''' </summary>
    Private Enum eOutputSettingImageID
        ''' <summary>
        ''' Stored in a units cell whose text is empty.
        ''' </summary>
        oeqIconNone = 0
        ''' <summary>
        ''' Stored in a units cell that holds units text.
        ''' </summary>
        oeqIconDropDown = 1
    End Enum

End Class
