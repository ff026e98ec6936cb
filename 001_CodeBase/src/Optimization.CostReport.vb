' Builds the cost report grid on the output form and adds cost summary lines to the general output
' list. DisplayCostReport first lays out one table slot per pipe, per pipe loss and per costed
' junction. It then walks those slots in order. Each time the slot type changes it opens a bold
' subtotal row, and it fills that row when the next group starts or the walk ends. While walking
' it keeps base-unit sums, split by whether an item counts toward sizing, plus sums for cost types
' that have no column; these feed the total rows inserted near the top. CalcAllCosts is called
' before any per-object cost is read.
Option Strict Off
Option Explicit On

Imports System.Math
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Module Optimization

    ''' <summary>
    ''' Each array maps a 1-based display position to a pipe index or a junction index, and so sets
    ''' the order in which items appear; both are only read here. Settings come from OutputData and
    ''' CostSettings, and all output goes to FORMOutput.GRD_CostReport and
    ''' FORMOutput.LST_GeneralOutput.
    ''' </summary>
    Public Sub DisplayCostReport(ByRef PipeIndexFromRow() As Integer, ByRef JctIndexFromRow() As Integer)
        ' KeptThisType(i) is True when display column i holds a cost type that is also one of the
        ' optimization objective cost types. For in-sizing items it routes that column's base
        ' amounts into the "opt" sums and turns on the light green highlight.
        Dim KeptThisType() As Boolean
        ' DispObjType maps each display column to its cost type. Columns that are not a single
        ' cost type get 0: the label columns and the aggregate columns 12, 16 and 17.
        Dim DispObjType() As optobjCostTypeEnum
        Dim FieldType() As Integer
        Dim DispColnNameArray() As String
        Dim DispColnUnitsArray() As String
        Dim UserUnitValue As Single
        ' NonRecurCostSub and NonRecurOptCostSub hold per-column base-unit sums over every slot,
        ' shown or hidden. The Opt array receives kept columns of in-sizing items and the other
        ' array receives everything else; they fill the "Items In Sizing" and "Items Not In
        ' Sizing" rows.
        Dim NonRecurCostSub() As Single
        Dim NonRecurOptCostSub() As Single
        Dim CostTypes() As optobjCostTypeEnum
        Dim k As Integer
        Dim TableAlreadyHasRows As Boolean
        Dim ColumnName As String
        Dim HeaderColumn As Integer
        Dim Found As Boolean
        Dim GroupPipeCosts As Boolean
        Dim ShowNonZerosOnly As Boolean
        Dim HighlightOptional As Boolean
        Dim ItemFormatString As String
        Dim ItemNumDec As Integer
        Dim jct As Integer
        ' FillJctTypeArray fills these, and only slots 1 to NumJctCols are read, so 29 is the
        ' upper bound on the junction types this report can list.
        Dim ColumnHeading(29) As String
        Dim ColIndex(29) As Integer

        ' Under EXE_Mode every runtime error is skipped and execution continues with the next
        ' statement, so a failure leaves a partly built grid instead of stopping the report.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim IT, NumberOfTableRows, i, NumFlds, NumCostTypes, NumJctCols, NumUsedColns As Integer
        Dim CurrentRowObjID() As Integer
        Dim CalculateCostOnlyFlag As Boolean
        Dim CurrentRowType() As Integer
        Dim PrevFieldValue As Integer
        Dim CompType As COMPDATA.objtypesEnum
        Dim row, j, p As Integer
        Dim GrowingName As String
        ' CostValueSum and OptCostSum are grand sums in base units, taken before any unit
        ' conversion, over shown and hidden slots alike. OptCostSum receives kept columns of
        ' in-sizing items and CostValueSum receives the rest; together with the unshown totals
        ' they make TOTAL OF ALL MODEL COSTS.
        Dim CostValueSum, OptCostSum As Single
        Dim CurrentRowDispFlag() As Boolean
        Dim ShowOptionalOnly As Boolean
        Dim PipeAdded As Boolean
        Dim SubtotalsOnly As Boolean
        Dim DispThisRow As Boolean
        Dim SubtotalFormatString As String
        Dim SubtotalNumDec, DispRowIndex As Integer
        Dim Units, NoCostItemIndex As String
        Dim OneCost, CostValue As Single
        Dim TotalObjective As Double
        Dim CostLabel As String
        Dim TempSingle As Single
        Dim DisplayingPipe As Boolean
        ' Index of the display column that receives the model-level totals, or -1 while no such
        ' column has been found.
        Dim CostValueTotal As Integer
        Dim ObjSubTotal As Single
        Dim ColTotal(), CostValueSub(), RowUnitCostArray() As Single
        Dim CostUnitsStyle As unitstyleEnum
        ' Base-unit sums for cost types that were calculated but have no display column, split the
        ' same way as OptCostSum and CostValueSum.
        Dim UnshownTotalCostAllTypes, UnshownTotalCostOptTypes As Single
        Dim TempColValue As String
        Dim CostValue1 As Single

        ' The Opt/Highlight/Zero/Group/Subtotal switches are read once here, and every branch
        ' below tests these local copies.
        ShowOptionalOnly = CBool(OutputData.ShowOptOnly)
        HighlightOptional = CBool(OutputData.HighlightOpt)
        ShowNonZerosOnly = CBool(OutputData.DontShowZeroCost)
        GroupPipeCosts = CBool(OutputData.GroupPipeCosts)
        SubtotalsOnly = CBool(OutputData.ShowSubTotalsOnly)

        CostUnitsStyle = OutputData.UnitStyle

        SubtotalNumDec = OutputData.SubtotalNumDecimal
        ItemNumDec = OutputData.ItemsNumDecimal
        SubtotalFormatString = BuildFormatString(SubtotalNumDec)
        ItemFormatString = BuildFormatString(ItemNumDec)

        ' PipeAdded is set True here and nothing below changes it, so every block guarded by it
        ' runs.
        PipeAdded = True

        ' Each pipe can add a pipe slot and a loss slot, and each junction adds one slot, so this
        ' is the largest slot count possible. Example: 10 pipes and 4 junctions give 24. The slot
        ' arrays are filled from index 1.
        NumberOfTableRows = 2 * MaxPipeIndex + MaxJctIndex

        ReDim CurrentRowType(NumberOfTableRows)
        ReDim CurrentRowObjID(NumberOfTableRows)
        ReDim CurrentRowDispFlag(NumberOfTableRows)

        NumUsedColns = 0
        OptCostSum = 0
        CostValueSum = 0
        TableAlreadyHasRows = False

        ' With cost level 0 the grid is cut back to its header row, and no cost is calculated or
        ' listed.
        If CostSettings.CostLevel = 0 Then
            With FORMOutput.GRD_CostReport
                .Clear()
                .Rows = 1
                .Col = 1
            End With
            Exit Sub
        End If

        ' Pipe slots come first, in display order, with type 2. With GroupPipeCosts a type-5 loss
        ' slot follows its own pipe when AddnlLossExist is True, so a run of pipes with losses
        ' reads 2, 5, 2, 5.
        For p = 1 To MaxPipeIndex
            row = PipeIndexFromRow(p)

            NumUsedColns = NumUsedColns + 1
            CurrentRowType(NumUsedColns) = 2
            CurrentRowObjID(NumUsedColns) = row
            ' A slot is shown only when the object's ShowInOutput is set. When ShowOptionalOnly is
            ' on, items with OptimizeFlag below 3 are hidden too. Hidden slots are still costed;
            ' their values are gathered into the "Unshown" rows.
            If PipeObj(row).ShowInOutput Then
                CurrentRowDispFlag(NumUsedColns) = True
            Else
                CurrentRowDispFlag(NumUsedColns) = False
            End If
            If PipeObj(row).OptimizeFlag < 3 And CurrentRowDispFlag(NumUsedColns) = True And ShowOptionalOnly = True Then CurrentRowDispFlag(NumUsedColns) = False

            If GroupPipeCosts = True Then
                If AddnlLossExist(row) Then
                    NumUsedColns = NumUsedColns + 1
                    CurrentRowType(NumUsedColns) = 5
                    CurrentRowObjID(NumUsedColns) = row
                    If PipeObj(row).ShowInOutput Then
                        CurrentRowDispFlag(NumUsedColns) = True
                    Else
                        CurrentRowDispFlag(NumUsedColns) = False
                    End If
                    If PipeObj(row).OptimizeFlag < 3 And CurrentRowDispFlag(NumUsedColns) = True And ShowOptionalOnly = True Then CurrentRowDispFlag(NumUsedColns) = False
                End If
            End If

        Next p

        ' Junction slots follow, grouped by junction type in the order FillJctTypeArray lists the
        ' types. Types with no components are skipped. Each junction slot stores its type id
        ' negated, and Abs recovers it for labels.
        FillJctTypeArray(NumJctCols, ColumnHeading, ColIndex, True, True, True)
        For IT = 1 To NumJctCols
            If NumberOfComponentTypes(ColIndex(IT)) > 0 Then
                For p = 1 To MaxJctIndex
                    jct = JctIndexFromRow(p)
                    If JctObj(jct).JctType = ColIndex(IT) Then
                        NumUsedColns = NumUsedColns + 1
                        CurrentRowType(NumUsedColns) = -ColIndex(IT)
                        CurrentRowObjID(NumUsedColns) = jct
                        If JctObj(jct).ShowInOutput Then
                            CurrentRowDispFlag(NumUsedColns) = True
                        Else
                            CurrentRowDispFlag(NumUsedColns) = False
                        End If
                        ' Junctions use JctOptimizationLevel in the same place where pipes use
                        ' OptimizeFlag.
                        If JctObj(jct).JctOptimizationLevel < 3 And CurrentRowDispFlag(NumUsedColns) = True And ShowOptionalOnly = True Then CurrentRowDispFlag(NumUsedColns) = False
                    End If
                Next p
            End If
        Next IT

        ' Without grouping, loss slots form a block of their own after all junctions, again in
        ' pipe display order.
        If GroupPipeCosts = False Then
            For p = 1 To MaxPipeIndex
                row = PipeIndexFromRow(p)
                If AddnlLossExist(row) Then
                    NumUsedColns = NumUsedColns + 1
                    CurrentRowType(NumUsedColns) = 5
                    CurrentRowObjID(NumUsedColns) = row
                    If PipeObj(row).ShowInOutput Then
                        CurrentRowDispFlag(NumUsedColns) = True
                    Else
                        CurrentRowDispFlag(NumUsedColns) = False
                    End If
                    If PipeObj(row).OptimizeFlag < 3 And CurrentRowDispFlag(NumUsedColns) = True And ShowOptionalOnly = True Then CurrentRowDispFlag(NumUsedColns) = False

                End If
            Next p
        End If

        ' When no slot was produced (no pipes and no costed junctions), only the header row
        ' remains.
        If NumUsedColns = 0 Then
            With FORMOutput.GRD_CostReport
                .Clear()
                .Rows = 1
                .Col = 1
            End With
            Exit Sub
        End If

        ' Picks the cost types to calculate. Monetary with automated sizing uses a fixed list of
        ' four: the loop gives values 1, 2 and 3 (i=1 gives 1+1-1=1), followed by Operation.
        ' Monetary without sizing uses the configured list. Engineering uses only the first
        ' configured type, which later also selects the total column and the unit conversion.
        Select Case CostSettings.CostDataType
            Case optobjCategoryEnum.optobjCatMonetary
                If IsAutomatedSizingUsedAny() Then
                    NumCostTypes = 4
                    ReDim CostTypes(NumCostTypes)
                    For i = 1 To NumCostTypes - 1
                        CostTypes(i) = CType(1 + i - 1, optobjCostTypeEnum)
                    Next i
                    CostTypes(NumCostTypes) = optobjCostTypeEnum.optobjCostTypeOperation
                Else
                    NumCostTypes = CostSettings.NumCostTypes
                    ReDim CostTypes(NumCostTypes)
                    For i = 1 To NumCostTypes
                        CostTypes(i) = CostSettings.CostType(i)
                    Next i
                End If
            Case optobjCategoryEnum.optobjCatEngineering
                NumCostTypes = 1
                ReDim CostTypes(NumCostTypes)
                CostTypes(NumCostTypes) = CostSettings.CostType(1)
        End Select

        ' This runs with the chosen types before any GetObjCostValue or GetCostForType read below.
        CalcAllCosts(NumCostTypes, CostTypes, TotalObjective, True, True)

        ' There is one display column per configured report parameter, and all per-column arrays
        ' are sized to that count.
        NumFlds = OutputData.NumCostReportParamsUsed
        ReDim FieldType(NumFlds)
        ReDim DispObjType(NumFlds)
        ReDim DispColnNameArray(NumFlds)
        ReDim KeptThisType(NumFlds)
        ReDim DispColnUnitsArray(NumFlds)

        Units = CostSettings.UserCostUnits

        ' When the stored user cost units are not recognized, SetUserCostReportUnits is called and
        ' the units are read again, so every column shares one Units string.
        If UnitsExist(Units) = False Then
            SetUserCostReportUnits()
            Units = CostSettings.UserCostUnits
        End If

        ' Each column's parameter id goes into FieldType, and the column number is written back as
        ' its GridColumn. Ids 10, 11, 13 and 15 map to monetary cost types, and ids 20 to 23 map
        ' to engineering types. Every other id, including 1, 2, 12, 16 and 17, gets 0.
        For i = 1 To NumFlds
            FieldType(i) = OutputData.DisplayOrderCostReport(i).ParamID
            DispColnUnitsArray(i) = Units
            OutputData.DisplayOrderCostReport(i).GridColumn = i    ' Set the GridColumn properties
            Select Case FieldType(i)
                Case 10
                    DispObjType(i) = optobjCostTypeEnum.optobjCostTypeMaterial
                Case 11
                    DispObjType(i) = optobjCostTypeEnum.optobjCostTypeInstallation
                Case 13
                    DispObjType(i) = optobjCostTypeEnum.optobjCostTypeMaintenance
                Case 15
                    DispObjType(i) = optobjCostTypeEnum.optobjCostTypeOperation
                Case 20
                    DispObjType(i) = optobjCostTypeEnum.optobjCostTypeFlowVolume
                Case 21
                    DispObjType(i) = optobjCostTypeEnum.optobjCostTypeInnerSurface
                Case 22
                    DispObjType(i) = optobjCostTypeEnum.optobjCostTypePipeWeight
                Case 23
                    DispObjType(i) = optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                Case Else
                    DispObjType(i) = 0   ' non cost field
            End Select
            ' For a cost column, KeptThisType comes from a linear search of the objective cost
            ' types. Example: with Material and Operation as objective types, columns 10 and 15
            ' are kept and columns 11 and 13 are not.
            If DispObjType(i) = 0 Then
                KeptThisType(i) = False
            Else
                KeptThisType(i) = False
                For k = 1 To OptimizationData.NumObjectiveCostTypes
                    If DispObjType(i) = OptimizationData.ObjectiveCostType(k) Then
                        KeptThisType(i) = True
                        Exit For
                    End If
                Next k
            End If
        Next i

        ' Per-group working arrays. CostValueSub holds converted values of the shown slots in the
        ' open group, RowUnitCostArray holds converted values of its hidden slots, and ColTotal
        ' adds up every subtotal that survives, for the shown-costs total row.
        ReDim CostValueSub(NumFlds)
        ReDim RowUnitCostArray(NumFlds)
        ReDim ColTotal(NumFlds)
        ReDim NonRecurOptCostSub(NumFlds)
        ReDim NonRecurCostSub(NumFlds)

        With FORMOutput.GRD_CostReport
            .MergeCells = MergeSettings.flexMergeSpill
            .GridLines = GridStyleSettings.flexGridFlatHorz
            .OutlineBar = OutlineBarSettings.flexOutlineBarSimple
            .OutlineCol = 0

            .Visible = False   ' turn off screen redraw ability during this entire add-row process for better speed

            .Clear()

            .InitAFTGrid(FORMOutput.Name, True)

            .Rows = 1
            ' In subtotals-only mode labels sit in column 0 and rows get no leading tab. Otherwise
            ' column 0 is a marker column and item text starts with a tab, so the label lands in
            ' column 1. Data column i always lands in grid column i + HeaderColumn - 1.
            If SubtotalsOnly = True Then
                NoCostItemIndex = ""
                HeaderColumn = 1
            Else
                NoCostItemIndex = Chr(9)
                HeaderColumn = 2
            End If
            .Cols = NumFlds + HeaderColumn

            ' Row 1 becomes the "Total of All Shown Costs" row. Its cells are written after the
            ' walk, from ColTotal.
            If PipeAdded = True Then
                .AddItem("")
                .InitCellDataStructForRow(.Rows - 1)
                .TextMatrix(.Rows - 1, HeaderColumn - 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total of All Shown Costs", "", "", "", "")
                SetGridCellAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, .Rows - 1, HeaderColumn - 1)
            End If

            ' Index 0 is cleared as well, though the sums use only columns 1 to NumFlds.
            For i = 0 To NumFlds
                ColTotal(i) = 0.0#
                NonRecurOptCostSub(i) = 0.0#
                NonRecurCostSub(i) = 0.0#
            Next i

            ' -9999 marks that no group is open yet. After that, PrevFieldValue holds the slot
            ' type of the open group.
            PrevFieldValue = -9999

            ' For each slot the walk may close the open group, may open a new group, and then
            ' costs the slot itself.
            For j = 1 To NumUsedColns
                DispThisRow = False

                ' With GroupPipeCosts, a type change starts a group except for a change from 2 to
                ' 5. PrevFieldValue changes only when a group starts, so it stays 2 through the
                ' loss slots. Example: for types 2, 5, 2, 5, -7 only the first and fifth slots
                ' start groups, so the losses fold into the pipe subtotal.
                If GroupPipeCosts = True Then
                    If PrevFieldValue = -9999 Then
                        DispThisRow = True
                    Else
                        If PrevFieldValue <> CurrentRowType(j) Then
                            If PrevFieldValue = 2 Then
                                If CurrentRowType(j) = 5 Then
                                    DispThisRow = False
                                Else
                                    DispThisRow = True
                                End If
                            Else    ' last row wasn't a pipe row .... and this new row has a new type.
                                DispThisRow = True
                            End If
                        Else
                            DispThisRow = False
                        End If
                    End If
                Else
                    ' Without grouping, any change of slot type starts a new group.
                    If PrevFieldValue <> CurrentRowType(j) Then DispThisRow = True
                End If

                If DispThisRow = True Then
                    ' Closing the open group. If any of its slots were hidden, an "Unshown ..."
                    ' row with their summed values is added at the end of the group, and those
                    ' values join the group subtotal. Text-only columns get an empty cell so later
                    ' values stay in their columns.
                    If PrevFieldValue <> -9999 And PipeAdded = True Then
                        If DisplayingPipe = True Then
                            If PrevFieldValue = 2 Then
                                CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown Pipe(s)", "", "", "", "")
                            ElseIf PrevFieldValue = 5 Then
                                CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown Losses", "", "", "", "")
                            Else
                                CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(Abs(PrevFieldValue)), "", "", "", "") & "(s)"
                            End If
                            ObjSubTotal = 0
                            For icol As Integer = 1 To NumFlds
                                If Not CostReportOutputParams(OutputData.DisplayOrderCostReport(icol).ParamID).TextOnlyOutput Then
                                    CostLabel = CostLabel & Chr(9) & FormatCostValue(RowUnitCostArray(icol), CostUnitsStyle, -1, ItemFormatString)
                                    CostValueSub(icol) = CostValueSub(icol) + RowUnitCostArray(icol)
                                    ObjSubTotal = ObjSubTotal + RowUnitCostArray(icol)
                                Else
                                    CostLabel = CostLabel & Chr(9)
                                End If

                            Next icol
                            ' The unshown row is not added in subtotals-only mode, or when its sum
                            ' is zero while zero rows are suppressed. Its values join CostValueSub
                            ' either way.
                            If (ObjSubTotal > 0 Or ShowNonZerosOnly = False) And SubtotalsOnly = False Then
                                .AddItem(NoCostItemIndex & CostLabel)
                                .InitCellDataStructForRow(.Rows - 1)
                            End If
                        End If
                        ' The subtotal row was added when the group opened, at DispRowIndex; its
                        ' cells now receive the group's converted sums. ObjSubTotal adds across
                        ' all columns, aggregates included, so it serves only as a nonzero test.
                        ObjSubTotal = 0
                        For i = 1 To NumFlds
                            If Not CostReportOutputParams(OutputData.DisplayOrderCostReport(i).ParamID).TextOnlyOutput Then
                                .TextMatrix(DispRowIndex, i + HeaderColumn - 1) = FormatCostValue(CostValueSub(i), CostUnitsStyle, -1, SubtotalFormatString)
                                ObjSubTotal = ObjSubTotal + CostValueSub(i)
                            End If

                        Next i

                        ' Under ShowNonZerosOnly a subtotal that sums to zero is removed and kept
                        ' out of ColTotal. Otherwise it is bolded and bordered, and its values
                        ' join the grand total. In subtotals-only mode only the first kept
                        ' subtotal gets the top border, because TableAlreadyHasRows is then True.
                        If ObjSubTotal > 0 Or ShowNonZerosOnly = False Then
                            SetGridCellBold(FORMOutput.GRD_CostReport, True, DispRowIndex, 0, DispRowIndex, .Cols - 1)
                            SetGridCellAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, DispRowIndex, HeaderColumn - 1)
                            If SubtotalsOnly = False Or TableAlreadyHasRows = False Then
                                .Select(DispRowIndex, 0, DispRowIndex, .Cols - 1)

                                If SubtotalsOnly = True Then
                                    .DrawTopBorder(DispRowIndex, 0, DispRowIndex, .Cols - 1, 2)
                                Else
                                    .DrawTopBorder(DispRowIndex, 0, DispRowIndex, .Cols - 1, 2)
                                    .DrawBottomBorder(DispRowIndex, 0, DispRowIndex, .Cols - 1, 1)
                                End If
                                TableAlreadyHasRows = True
                            End If
                            ' get column total to add to grand total.
                            For i = 1 To NumFlds
                                ColTotal(i) = ColTotal(i) + CostValueSub(i)
                            Next i
                        Else
                            .RemoveItem(DispRowIndex)
                        End If
                    End If
                End If   ' display subtotal

                ' Opening a group. The label follows the slot type, and the subtotal row is
                ' appended now so it sits above its item rows. The per-group arrays are cleared
                ' and DisplayingPipe is reset; it records whether this group has any hidden slot.
                If DispThisRow = True Then
                    ' start a new subtotal grouping
                    If PipeAdded = True Then
                        If CurrentRowType(j) = 2 Then
                            CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Pipe Subtotal", "", "", "", "")
                        ElseIf CurrentRowType(j) = 5 Then
                            CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Fitting Loss Subtotal", "", "", "", "")
                        Else
                            CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(Abs(CurrentRowType(j))), "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Subtotal", "", "", "", "")
                        End If

                        .AddItem("")
                        .InitCellDataStructForRow(.Rows - 1)
                        DispRowIndex = .Rows - 1
                        .TextMatrix(DispRowIndex, HeaderColumn - 1) = CostLabel
                        SetGridCellAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, DispRowIndex, HeaderColumn - 1)
                    End If

                    PrevFieldValue = CurrentRowType(j)
                    For i = 0 To NumFlds
                        CostValueSub(i) = 0.0#
                        RowUnitCostArray(i) = 0.0#
                    Next i

                    DisplayingPipe = False
                End If

                ' Pipe or loss slot. CompType passes the slot type, 2 or 5, on to GetObjCostValue
                ' together with the pipe index.
                If CurrentRowType(j) = 2 Or CurrentRowType(j) = 5 Then
                    ' pipe or pipe & add'l losses
                    If CurrentRowType(j) = 2 Then
                        CostLabel = "P" & ToSTR(PipeObj(CurrentRowObjID(j)).Number)
                    ElseIf CurrentRowType(j) = 5 Then
                        CostLabel = "P" & ToSTR(PipeObj(CurrentRowObjID(j)).Number) & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Losses", "", "", "", "") & ")"
                    End If
                    ObjSubTotal = 0
                    CompType = CurrentRowType(j)
                    ' An OptimizeFlag of 3 or more sends this pipe's kept-column amounts into the
                    ' in-sizing sums.
                    If PipeObj(CurrentRowObjID(j)).OptimizeFlag >= 3 Then
                        CalculateCostOnlyFlag = True
                    Else
                        CalculateCostOnlyFlag = False
                    End If
                    ' For each column, OneCost is the base-unit value used in the sums, CostValue
                    ' is the converted display value, and DispColnNameArray holds the cell text.
                    For icol As Integer = 1 To NumFlds
                        Select Case FieldType(icol)
                            ' Label columns carry no cost, and OneCost is zeroed so the sums below
                            ' add nothing for them.
                            Case 1   ' Pipe #
                                OneCost = 0.0#
                                If CurrentRowType(j) = 2 Then
                                    DispColnNameArray(icol) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipe", "", "", "", "")
                                ElseIf CurrentRowType(j) = 5 Then
                                    DispColnNameArray(icol) = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Fitting", "", "", "", "")
                                End If
                            Case 2   ' Name
                                OneCost = 0.0#
                                DispColnNameArray(icol) = PipeObj(CurrentRowObjID(j)).Name
                            ' Monetary columns are converted by multiplying by
                            ' Convert_From_USDollars for the column units. Engineering columns use
                            ' ConvertEngCostValue with their own cost type.
                            Case 10, 11, 13
                                OneCost = GetObjCostValue(0, COMPDATA.objtypesEnum.objtypePipe, CurrentRowObjID(j), DispObjType(icol), CompType)
                                CostValue = Convert_From_USDollars(DispColnUnitsArray(icol)) * OneCost
                                DispColnNameArray(icol) = FormatCostValue(CostValue, CostUnitsStyle, -1, ItemFormatString)
                            Case 20, 21, 22, 23
                                OneCost = GetObjCostValue(0, COMPDATA.objtypesEnum.objtypePipe, CurrentRowObjID(j), DispObjType(icol), CompType)
                                CostValue = ConvertEngCostValue(DispObjType(icol), OneCost, DispColnUnitsArray(icol))
                                DispColnNameArray(icol) = FormatCostValue(CostValue, CostUnitsStyle, -1, ItemFormatString)
                            ' Non-recurring sums the pipe's values for whichever of columns 10 and
                            ' 11 are displayed; a type with no column of its own is left out.
                            ' Example: material 100 and installation 40 in base units with a
                            ' factor of 1.5 give a cell of 210, and OneCost stays at 140 for the
                            ' sums.
                            Case 12   ' Non Recurring cost
                                TempSingle = 0
                                For k = 1 To NumFlds
                                    Select Case FieldType(k)
                                        Case 10, 11   ' just find it.. don't add it to total yet.
                                            OneCost = GetObjCostValue(0, COMPDATA.objtypesEnum.objtypePipe, CurrentRowObjID(j), DispObjType(k), CompType)
                                        Case Else
                                            OneCost = 0.0#
                                    End Select
                                    TempSingle = TempSingle + OneCost
                                Next k
                                CostValue = Convert_From_USDollars(DispColnUnitsArray(icol)) * TempSingle
                                DispColnNameArray(icol) = FormatCostValue(CostValue, CostUnitsStyle, -1, ItemFormatString)
                                OneCost = TempSingle
                            ' Pipe slots always show 0 in the operation column and add nothing to
                            ' it.
                            Case 15
                                OneCost = 0.0#
                                CostValue = 0.0#
                                DispColnNameArray(icol) = FormatCostValue(CostValue, CostUnitsStyle, -1, ItemFormatString)
                            ' For pipe slots the recurring subtotal takes only column 13.
                            ' Operation is not included, unlike for junctions.
                            Case 16   ' Recurring cost
                                TempSingle = 0
                                For k = 1 To NumFlds
                                    Select Case FieldType(k)
                                        Case 13   ' just find it.. don't add it to total yet.
                                            OneCost = GetObjCostValue(0, COMPDATA.objtypesEnum.objtypePipe, CurrentRowObjID(j), DispObjType(k), CompType)
                                        Case Else
                                            OneCost = 0.0#
                                    End Select
                                    TempSingle = TempSingle + OneCost
                                Next k
                                CostValue = Convert_From_USDollars(DispColnUnitsArray(icol)) * TempSingle
                                DispColnNameArray(icol) = FormatCostValue(CostValue, CostUnitsStyle, -1, ItemFormatString)
                                OneCost = TempSingle
                            ' The total takes columns 10, 11 and 13 directly, so the aggregate
                            ' column 12 is never added on top of its parts.
                            Case 17   ' Total
                                TempSingle = 0
                                For k = 1 To NumFlds
                                    Select Case FieldType(k)
                                        Case 10, 11, 13   ' just find it.. don't add it to total yet.
                                            OneCost = GetObjCostValue(0, COMPDATA.objtypesEnum.objtypePipe, CurrentRowObjID(j), DispObjType(k), CompType)
                                        Case Else    ' all others including FieldType(k)=12
                                            OneCost = 0.0#
                                    End Select
                                    TempSingle = TempSingle + OneCost
                                Next k
                                CostValue = Convert_From_USDollars(DispColnUnitsArray(icol)) * TempSingle
                                DispColnNameArray(icol) = FormatCostValue(CostValue, CostUnitsStyle, -1, ItemFormatString)
                                OneCost = TempSingle
                        End Select

                        ' A shown slot adds its converted value to the group subtotal and appends
                        ' its cell text, tab-separated, to the row label. A hidden slot adds to
                        ' RowUnitCostArray and sets DisplayingPipe so that the group closes with
                        ' an "Unshown" row.
                        If CurrentRowDispFlag(j) = True Then
                            CostValueSub(icol) = CostValueSub(icol) + CostValue
                            CostLabel = CostLabel & Chr(9) & DispColnNameArray(icol)
                            ObjSubTotal = ObjSubTotal + OneCost
                        Else
                            DisplayingPipe = True
                            RowUnitCostArray(icol) = RowUnitCostArray(icol) + CostValue
                        End If

                        ' The base-unit split ignores display: kept columns of in-sizing items go
                        ' to the Opt sums, and everything else goes to the other sums. Only
                        ' cost-type columns (DispObjType > 0) feed the grand sums, so aggregate
                        ' columns 12, 16 and 17 are not counted twice.
                        If CalculateCostOnlyFlag = True And KeptThisType(icol) = True Then
                            NonRecurOptCostSub(icol) = NonRecurOptCostSub(icol) + OneCost
                            If DispObjType(icol) > 0 Then OptCostSum = OptCostSum + OneCost

                        Else
                            NonRecurCostSub(icol) = NonRecurCostSub(icol) + OneCost
                            If DispObjType(icol) > 0 Then CostValueSum = CostValueSum + OneCost
                        End If
                    Next icol

                Else   ' junction row
                    ' Junction slot, following the same pattern as pipes. Junction costs are read
                    ' with objtypeJct and the junction index. Operation (15) has its own column
                    ' here and also counts in recurring and total. The engineering columns 20 to
                    ' 23 show 0.
                    CostLabel = "J" & ToSTR(JctObj(CurrentRowObjID(j)).Number)
                    ObjSubTotal = 0
                    If JctObj(CurrentRowObjID(j)).JctOptimizationLevel >= 3 Then
                        CalculateCostOnlyFlag = True
                    Else
                        CalculateCostOnlyFlag = False
                    End If
                    For icol As Integer = 1 To NumFlds
                        Select Case FieldType(icol)
                            Case 1   ' Pipe #
                                OneCost = 0.0#
                                ' For junction slots the "Pipe #" column shows the translated
                                ' junction type name.
                                DispColnNameArray(icol) = LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(Abs(CurrentRowType(j))), "", "", "", "")
                            Case 2   ' Name
                                OneCost = 0.0#
                                DispColnNameArray(icol) = JctObj(CurrentRowObjID(j)).Name
                            Case 10, 11, 13, 15
                                OneCost = GetObjCostValue(0, COMPDATA.objtypesEnum.objtypeJct, CurrentRowObjID(j), DispObjType(icol), COMPDATA.objtypesEnum.objtypePipe)
                                CostValue = Convert_From_USDollars(DispColnUnitsArray(icol)) * OneCost
                                DispColnNameArray(icol) = FormatCostValue(CostValue, CostUnitsStyle, -1, ItemFormatString)
                            Case 12   ' Non Recurring cost
                                TempSingle = 0
                                For k = 1 To NumFlds
                                    Select Case FieldType(k)
                                        Case 10, 11   ' just find it.. don't add it to total yet.
                                            OneCost = GetObjCostValue(0, COMPDATA.objtypesEnum.objtypeJct, CurrentRowObjID(j), DispObjType(k), COMPDATA.objtypesEnum.objtypePipe)
                                        Case Else
                                            OneCost = 0.0#
                                    End Select
                                    TempSingle = TempSingle + OneCost
                                Next k
                                CostValue = Convert_From_USDollars(DispColnUnitsArray(icol)) * TempSingle
                                DispColnNameArray(icol) = FormatCostValue(CostValue, CostUnitsStyle, -1, ItemFormatString)
                                OneCost = TempSingle
                            Case 16   ' Recurring operating cost costs
                                TempSingle = 0
                                For k = 1 To NumFlds
                                    Select Case FieldType(k)
                                        Case 13, 15
                                            OneCost = GetObjCostValue(0, COMPDATA.objtypesEnum.objtypeJct, CurrentRowObjID(j), DispObjType(k), COMPDATA.objtypesEnum.objtypePipe)
                                        Case Else
                                            OneCost = 0.0#
                                    End Select
                                    TempSingle = TempSingle + OneCost
                                Next k
                                CostValue = Convert_From_USDollars(DispColnUnitsArray(icol)) * TempSingle
                                DispColnNameArray(icol) = FormatCostValue(CostValue, CostUnitsStyle, -1, ItemFormatString)
                                OneCost = TempSingle
                            Case 17   ' Total
                                TempSingle = 0
                                For k = 1 To NumFlds
                                    Select Case FieldType(k)
                                        Case 10, 11, 13, 15
                                            OneCost = GetObjCostValue(0, COMPDATA.objtypesEnum.objtypeJct, CurrentRowObjID(j), DispObjType(k), COMPDATA.objtypesEnum.objtypePipe)
                                        Case Else
                                            OneCost = 0.0#
                                    End Select
                                    TempSingle = TempSingle + OneCost
                                Next k
                                CostValue = Convert_From_USDollars(DispColnUnitsArray(icol)) * TempSingle
                                DispColnNameArray(icol) = FormatCostValue(CostValue, CostUnitsStyle, -1, ItemFormatString)
                                OneCost = TempSingle
                            Case 20, 21, 22, 23
                                OneCost = 0.0#
                                CostValue = 0.0#
                                DispColnNameArray(icol) = FormatCostValue(CostValue, CostUnitsStyle, -1, ItemFormatString)
                        End Select
                        If CurrentRowDispFlag(j) = True Then
                            CostValueSub(icol) = CostValueSub(icol) + CostValue
                            CostLabel = CostLabel & Chr(9) & DispColnNameArray(icol)
                            ObjSubTotal = ObjSubTotal + OneCost
                        Else
                            DisplayingPipe = True
                            RowUnitCostArray(icol) = RowUnitCostArray(icol) + CostValue
                        End If

                        If CalculateCostOnlyFlag = True And KeptThisType(icol) = True Then
                            NonRecurOptCostSub(icol) = NonRecurOptCostSub(icol) + OneCost
                            If DispObjType(icol) > 0 Then OptCostSum = OptCostSum + OneCost
                        Else
                            NonRecurCostSub(icol) = NonRecurCostSub(icol) + OneCost
                            If DispObjType(icol) > 0 Then CostValueSum = CostValueSum + OneCost
                        End If
                    Next icol
                End If

                ' An item row is added only for a shown slot outside subtotals-only mode, and not
                ' when its base sum is zero while zero rows are suppressed. In-sizing items get
                ' "o" in the marker column. With HighlightOptional their kept columns turn light
                ' green.
                If CurrentRowDispFlag(j) = True And SubtotalsOnly = False Then
                    ' if it should be displayed...
                    If ObjSubTotal > 0 Or ShowNonZerosOnly = False Then
                        If CalculateCostOnlyFlag = True And SubtotalsOnly = False Then
                            .AddItem("o" & Chr(9) & CostLabel)
                        Else
                            .AddItem(NoCostItemIndex & CostLabel)
                        End If
                        .InitCellDataStructForRow(.Rows - 1)
                        ' highlighting to indicate these numbers do not go toward Grand total Cost Report cost
                        If CalculateCostOnlyFlag = True And HighlightOptional = True Then
                            For icol As Integer = 1 To NumFlds
                                If KeptThisType(icol) Then
                                    SetGridCellColor(FORMOutput.GRD_CostReport, System.Drawing.Color.LightGreen, .Rows - 1, icol + HeaderColumn - 1)
                                End If
                            Next icol
                        End If
                    End If
                End If
            Next j

            ' Add a Subtotal Row at the end of the list
            If DisplayingPipe = True And PipeAdded = True Then

                ' After the walk the last group is closed the same way as in the loop. If it has
                ' hidden slots, its "Unshown" row is added first.
                If PrevFieldValue = 2 Then
                    CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Pipes", "", "", "", "")
                ElseIf PrevFieldValue = 5 Then
                    CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Losses", "", "", "", "")
                Else
                    CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupJCT_TYPE, JunctionTypeText(Abs(PrevFieldValue)), "", "", "", "") & "(s)"
                End If
                ObjSubTotal = 0
                For k = 1 To NumFlds
                    If Not CostReportOutputParams(OutputData.DisplayOrderCostReport(k).ParamID).TextOnlyOutput Then
                        CostLabel = CostLabel & Chr(9) & FormatCostValue(RowUnitCostArray(k), CostUnitsStyle, -1, ItemFormatString)
                        CostValueSub(k) = CostValueSub(k) + RowUnitCostArray(k)
                        ObjSubTotal = ObjSubTotal + RowUnitCostArray(k)
                    Else
                        CostLabel = CostLabel & Chr(9)
                    End If
                Next k
                If (ObjSubTotal > 0 Or ShowNonZerosOnly = False) And SubtotalsOnly = False Then
                    .AddItem(NoCostItemIndex & CostLabel)
                    .InitCellDataStructForRow(.Rows - 1)
                End If
            End If   ' if table has unshown rows


            ' This fills the last group's subtotal row and keeps it or removes it under the same
            ' zero test used inside the loop.
            If PipeAdded = True Then
                ObjSubTotal = 0
                For i = 1 To NumFlds
                    If Not CostReportOutputParams(OutputData.DisplayOrderCostReport(i).ParamID).TextOnlyOutput Then
                        .TextMatrix(DispRowIndex, i + HeaderColumn - 1) = FormatCostValue(CostValueSub(i), CostUnitsStyle, -1, SubtotalFormatString)
                        ObjSubTotal = ObjSubTotal + CostValueSub(i)
                    End If

                Next i

                If ObjSubTotal > 0 Or ShowNonZerosOnly = False Then
                    SetGridCellBold(FORMOutput.GRD_CostReport, True, DispRowIndex, 0, DispRowIndex, .Cols - 1)
                    SetGridCellAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, DispRowIndex, 0)
                    If SubtotalsOnly = False Or TableAlreadyHasRows = False Then
                        .Select(DispRowIndex, 0, DispRowIndex, .Cols - 1)

                        If SubtotalsOnly = True Then
                            .DrawTopBorder(DispRowIndex, 0, DispRowIndex, .Cols - 1, 2)
                        Else
                            .DrawTopBorder(DispRowIndex, 0, DispRowIndex, .Cols - 1, 2)
                            .DrawBottomBorder(DispRowIndex, 0, DispRowIndex, .Cols - 1, 1)
                        End If
                        TableAlreadyHasRows = True
                    End If
                    .Select(0, 0, 0, 0)
                    ' get column total to add to grand total.
                    For i = 1 To NumFlds
                        ColTotal(i) = ColTotal(i) + CostValueSub(i)
                    Next i
                Else
                    .RemoveItem(DispRowIndex)
                End If
            End If   ' display subtotal

            ' Row 1 receives ColTotal, the sum of every kept subtotal, so its values are totals of
            ' the shown table.
            If PipeAdded = True Then
                For k = 1 To NumFlds
                    If Not CostReportOutputParams(OutputData.DisplayOrderCostReport(k).ParamID).TextOnlyOutput Then
                        .TextMatrix(1, k + HeaderColumn - 1) = FormatCostValue(ColTotal(k), CostUnitsStyle, -1, SubtotalFormatString)
                    End If
                Next k

                SetGridCellBold(FORMOutput.GRD_CostReport, True, 1, 0, 1, .Cols - 1)
                SetGridCellAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, 1, 1)          ' OK for negatives if we align the Col properly
                SetGridCellAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, 1, 2)

                .Select(0, 0, 0, 0)

                ' With automated sizing, rows 2 and 3 split the totals into items in sizing and
                ' items not in sizing. Their values are written in the column loop below.
                If IsAutomatedSizingUsedAny() = True Then
                    .AddGridRowAt("", 2)
                    .TextMatrix(2, HeaderColumn - 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items In Sizing", "", "", "", "")
                    SetGridCellAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, 2, HeaderColumn - 1)
                    .AddGridRowAt("", 3)
                    .TextMatrix(3, HeaderColumn - 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items Not In Sizing", "", "", "", "")
                    SetGridCellAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, 3, HeaderColumn - 1)
                End If

            End If

            ' Get the costs that are Sub Totaled to show Opt/Op costs
            For i = 1 To NumFlds
                If CostReportOutputParams(OutputData.DisplayOrderCostReport(i).ParamID).TextOnlyOutput Then Continue For
                ' The aggregate columns are rebuilt from their component columns' base sums: 12
                ' from 10 and 11, 16 from 13, 14 and 15, and 17 from 10, 11, 13, 14 and 15.
                ' Components that are not displayed add nothing. Component columns are never
                ' rebuilt, so the order of columns does not matter.
                If FieldType(i) = 12 Then   ' SubTotal all Nonrecurring costs
                    NonRecurOptCostSub(i) = 0.0#
                    NonRecurCostSub(i) = 0.0#
                    For k = 1 To NumFlds
                        Select Case FieldType(k)
                            Case 10, 11   '11/23/09 costs not used in sizing..
                            Case Else
                                Continue For
                        End Select
                        NonRecurOptCostSub(i) = NonRecurOptCostSub(i) + NonRecurOptCostSub(k)
                        NonRecurCostSub(i) = NonRecurCostSub(i) + NonRecurCostSub(k)
                    Next k
                ElseIf FieldType(i) = 16 Then   ' Subtotal all recurring and operating costs
                    NonRecurOptCostSub(i) = 0.0#
                    NonRecurCostSub(i) = 0.0#
                    For k = 1 To NumFlds
                        Select Case FieldType(k)
                            Case 13, 14, 15   '11/23/09 costs not used in sizing..
                            Case Else
                                Continue For
                        End Select
                        NonRecurOptCostSub(i) = NonRecurOptCostSub(i) + NonRecurOptCostSub(k)
                        NonRecurCostSub(i) = NonRecurCostSub(i) + NonRecurCostSub(k)
                    Next k
                ElseIf FieldType(i) = 17 Then   ' Subtotal all costs
                    NonRecurOptCostSub(i) = 0.0#
                    NonRecurCostSub(i) = 0.0#
                    For k = 1 To NumFlds
                        Select Case FieldType(k)
                            Case 10, 11, 13, 14, 15   '11/23/09 costs not used in sizing..
                            Case Else
                                Continue For
                        End Select
                        NonRecurOptCostSub(i) = NonRecurOptCostSub(i) + NonRecurOptCostSub(k)
                        NonRecurCostSub(i) = NonRecurCostSub(i) + NonRecurCostSub(k)
                    Next k
                End If
                ' Base sums are converted per column, by multiplication for monetary data or with
                ' ConvertEngCostValue for CostTypes(1) for engineering data. Row 2 gets the
                ' in-sizing sum and row 3 gets the rest.
                If IsAutomatedSizingUsedAny() = True Then
                    If PipeAdded = True Then
                        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
                            OneCost = Convert_From_USDollars(DispColnUnitsArray(i)) * NonRecurOptCostSub(i)
                        ElseIf CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering Then
                            OneCost = ConvertEngCostValue(CostTypes(1), NonRecurOptCostSub(i), DispColnUnitsArray(i))
                        End If
                        .TextMatrix(2, i + HeaderColumn - 1) = FormatCostValue(OneCost, CostUnitsStyle, -1, SubtotalFormatString)
                        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
                            OneCost = Convert_From_USDollars(DispColnUnitsArray(i)) * NonRecurCostSub(i)
                        ElseIf CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering Then
                            OneCost = ConvertEngCostValue(CostTypes(1), NonRecurCostSub(i), DispColnUnitsArray(i))
                        End If
                        .TextMatrix(3, i + HeaderColumn - 1) = FormatCostValue(OneCost, CostUnitsStyle, -1, SubtotalFormatString)
                    End If
                End If
            Next i

            If IsAutomatedSizingUsedAny() = True Then
                If PipeAdded = True Then
                    SetGridCellBold(FORMOutput.GRD_CostReport, True, 2, 0, 3, .Cols - 1)
                    SetGridCellAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, 2, HeaderColumn - 1)
                    SetGridCellAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, 3, HeaderColumn - 1)
                    .Select(0, 0, 0, 0)
                End If
            End If

            ' Cost types that are computed but have no column of their own are summed over every
            ' pipe (pipe and loss parts) and junction, shown or hidden, so the model totals still
            ' include them. Items whose costs are not calculated hold the N/A flag and add nothing.
            UnshownTotalCostOptTypes = 0.0#
            UnshownTotalCostAllTypes = 0.0#
            ' A cost type counts as shown when some column's DispObjType equals it. Only types
            ' without such a column are summed below.
            For k = 1 To NumCostTypes
                Found = False
                For i = 1 To NumFlds
                    If CostTypes(k) = DispObjType(i) Then
                        j = i
                        Found = True
                        Exit For
                    End If
                Next i

                If Found = False Then
                    ' With automated sizing, an amount counts toward sizing only when its type is
                    ' an objective type and the item's level is 3 or more. Each pipe contributes
                    ' its pipe part and its loss part together.
                    If IsAutomatedSizingUsedAny() = True Then

                        CalculateCostOnlyFlag = False
                        For i = 1 To OptimizationData.NumObjectiveCostTypes
                            If CostTypes(k) = OptimizationData.ObjectiveCostType(i) Then
                                CalculateCostOnlyFlag = True
                                Exit For
                            End If
                        Next i

                        For p = 1 To MaxPipeIndex
                            row = PipeIndexFromRow(p)
                            OneCost = PipeObj(row).GetCostForType(CostTypes(k), COMPDATA.objtypesEnum.objtypePipe)
                            OneCost = OneCost + PipeObj(row).GetCostForType(CostTypes(k), COMPDATA.objtypesEnum.objtypeAddLoss)
                            If OneCost < GetSpecialOutputFlags(0, True) Then OneCost = 0 ' not costed (the N/A flag)
                            If CalculateCostOnlyFlag = True And PipeObj(row).OptimizeFlag >= 3 Then
                                UnshownTotalCostOptTypes = UnshownTotalCostOptTypes + OneCost
                            Else
                                UnshownTotalCostAllTypes = UnshownTotalCostAllTypes + OneCost
                            End If
                        Next p
                        For p = 1 To MaxJctIndex
                            jct = JctIndexFromRow(p)
                            OneCost = JctObj(jct).GetCostForType(CostTypes(k))
                            If OneCost < GetSpecialOutputFlags(0, True) Then OneCost = 0 ' not costed (the N/A flag)
                            If CalculateCostOnlyFlag = True And JctObj(jct).JctOptimizationLevel >= 3 Then
                                UnshownTotalCostOptTypes = UnshownTotalCostOptTypes + OneCost
                            Else
                                UnshownTotalCostAllTypes = UnshownTotalCostAllTypes + OneCost
                            End If
                        Next p

                    Else    ' not automated Sizing is used all cost are both optimized and not.

                        ' Without automated sizing every amount goes to UnshownTotalCostAllTypes,
                        ' so UnshownTotalCostOptTypes stays 0.
                        For p = 1 To MaxPipeIndex
                            row = PipeIndexFromRow(p)
                            OneCost = PipeObj(row).GetCostForType(CostTypes(k), COMPDATA.objtypesEnum.objtypePipe)
                            OneCost = OneCost + PipeObj(row).GetCostForType(CostTypes(k), COMPDATA.objtypesEnum.objtypeAddLoss)
                            If OneCost < GetSpecialOutputFlags(0, True) Then OneCost = 0 ' not costed (the N/A flag)
                            UnshownTotalCostAllTypes = UnshownTotalCostAllTypes + OneCost
                        Next p
                        For p = 1 To MaxJctIndex
                            jct = JctIndexFromRow(p)
                            OneCost = JctObj(jct).GetCostForType(CostTypes(k))
                            If OneCost < GetSpecialOutputFlags(0, True) Then OneCost = 0 ' not costed (the N/A flag)
                            UnshownTotalCostAllTypes = UnshownTotalCostAllTypes + OneCost
                        Next p

                    End If
                End If  ' not found
            Next k

            ' Finds the column for model-level totals. For monetary data it is the first field 17;
            ' if there is none, a field 17 column is appended and the grid grows by one, with its
            ' header written later. For engineering data it is the column showing CostTypes(1); if
            ' there is none, the index stays -1 and the rows that need it are skipped.
            CostValueTotal = -1

            If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
                For i = 1 To NumFlds
                    If FieldType(i) = 17 Then
                        CostValueTotal = i
                        Exit For
                    End If
                Next i
                If CostValueTotal = -1 Then
                    .Cols = .Cols + 1
                    NumFlds = NumFlds + 1
                    CostValueTotal = NumFlds
                    ReDim Preserve FieldType(NumFlds), DispObjType(NumFlds), DispColnUnitsArray(NumFlds)
                    FieldType(NumFlds) = 17
                    DispObjType(NumFlds) = 0
                    DispColnUnitsArray(NumFlds) = Units
                End If

            ElseIf CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering Then

                For i = 1 To NumFlds
                    If DispObjType(i) = CostTypes(1) Then
                        CostValueTotal = i
                        Exit For
                    End If
                Next i
            End If

            ' If no big items exist that have some flow-dependant aspect, then
            ' the unshownOpt-dependant variable will equal zero.
            '
            ' However, there will be some general pieces of the
            ' cost function, like the heater, tank, and stack, that are independent
            ' of the mass flowrate and temperature rise during pipe sizing.
            '
            ' I want to make sure the user sees the cost of the "other" stuff
            ' in the flow-independant part of the cost function.
            '
            ' If this cost exists (but doesn't increase when the problem is optimized)
            ' make sure they see it.

            If UnshownTotalCostAllTypes > 0 And CostValueTotal > 0 And PipeAdded = True Then
                ' Each of these rows is added at row 1, ahead of the rows already there. The top
                ' reads TOTAL OF ALL MODEL COSTS, then unshown in objective, then unshown not in
                ' sizing, then the shown-costs total. Only the total column gets a value.
                .AddGridRowAt("", 1)
                If IsAutomatedSizingUsedAny() = True Then
                    CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items Not In Sizing", "", "", "", "")
                Else
                    CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items", "", "", "", "")
                End If
                .TextMatrix(1, HeaderColumn - 1) = CostLabel

                If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
                    OneCost = Convert_From_USDollars(DispColnUnitsArray(CostValueTotal)) * UnshownTotalCostAllTypes
                ElseIf CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering Then
                    OneCost = ConvertEngCostValue(CostTypes(1), UnshownTotalCostAllTypes, DispColnUnitsArray(CostValueTotal))
                End If
                .TextMatrix(1, CostValueTotal + HeaderColumn - 1) = FormatCostValue(OneCost, CostUnitsStyle, -1, SubtotalFormatString)

                SetGridCellBold(FORMOutput.GRD_CostReport, True, 1, 0, 1, .Cols - 1)
                SetGridCellAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, 1, HeaderColumn - 1)          ' OK for negatives if we align the Col properly
                .Select(0, 0, 0, 0)

            End If

            ' This row can only appear with automated sizing, because otherwise
            ' UnshownTotalCostOptTypes is 0.
            If UnshownTotalCostOptTypes > 0 And CostValueTotal > 0 And PipeAdded = True Then
                .AddGridRowAt("", 1)
                CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Unshown", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Items In Objective", "", "", "", "")
                .TextMatrix(1, HeaderColumn - 1) = CostLabel
                If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
                    OneCost = Convert_From_USDollars(DispColnUnitsArray(CostValueTotal)) * UnshownTotalCostOptTypes
                ElseIf CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering Then
                    OneCost = ConvertEngCostValue(CostTypes(1), UnshownTotalCostOptTypes, DispColnUnitsArray(CostValueTotal))
                End If
                .TextMatrix(1, CostValueTotal + HeaderColumn - 1) = FormatCostValue(OneCost, CostUnitsStyle, -1, SubtotalFormatString)
                SetGridCellBold(FORMOutput.GRD_CostReport, True, 1, 0, 1, .Cols - 1)
                SetGridCellAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, 1, HeaderColumn - 1)          ' OK for negatives if we align the Col properly
                .Select(0, 0, 0, 0)
            End If

            ' This is added for monetary data only. Example: OptCostSum 500, CostValueSum 300,
            ' unshown opt 50 and unshown all 150 give 1000 base units, which a factor of 0.9 shows
            ' as 900.
            If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary And PipeAdded = True Then
                .AddGridRowAt("", 1)
                CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "TOTAL OF ALL MODEL COSTS", "", "", "", "")
                .TextMatrix(1, HeaderColumn - 1) = CostLabel
                OneCost = OptCostSum + CostValueSum + UnshownTotalCostOptTypes + UnshownTotalCostAllTypes
                If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
                    OneCost = Convert_From_USDollars(DispColnUnitsArray(CostValueTotal)) * OneCost
                ElseIf CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering Then
                    OneCost = ConvertEngCostValue(CostTypes(1), OneCost, DispColnUnitsArray(CostValueTotal))
                End If
                .TextMatrix(1, CostValueTotal + HeaderColumn - 1) = FormatCostValue(OneCost, CostUnitsStyle, -1, SubtotalFormatString)
                .DrawBottomBorder(1, 0, 1, .Cols - 1, 2)
                SetGridCellBold(FORMOutput.GRD_CostReport, True, 1, 0, 1, .Cols - 1)
                SetGridCellAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, 1, HeaderColumn - 1)          ' OK for negatives if we align the Col properly
                .Select(0, 0, 0, 0)
            End If
        End With

        With FORMOutput.GRD_CostReport
            ' Header row 0. The label column shows the table units, with the unit style added
            ' unless whole units are used.
            SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.CenterBottom, 0, 1, TextAlignEnum.CenterCenter)
            TempColValue = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Table Units", "", "", "", "") & ":" & vbNewLine & Units

            If CostUnitsStyle <> unitstyleEnum.unitstyleWholeUnits Then
                TempColValue = TempColValue & " (" & GetUnitStyleText(CostUnitsStyle) & ")"
            End If
            .TextMatrix(0, HeaderColumn - 1) = TempColValue
            SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, HeaderColumn - 1, 1, TextAlignEnum.CenterCenter)

            ' Each column header follows its field type. Cost-type headers use the cost type name.
            ' With WrapHeaders set, SplitTextInTwo splits the name over two lines, and only the
            ' first part is passed through translation.
            For i = 1 To NumFlds
                Select Case FieldType(i)
                    Case 1   ' Pipe #
                        .TextMatrix(0, i + HeaderColumn - 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Type", "", "", "", "")
                        SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, i + HeaderColumn - 1, 1, TextAlignEnum.CenterCenter)
                    Case 2   ' Name
                        .TextMatrix(0, i + HeaderColumn - 1) = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Name", "", "", "", "")
                        SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.LeftBottom, i + HeaderColumn - 1, 1, TextAlignEnum.CenterCenter)
                    Case 10, 11, 13, 15, 20, 21, 22, 23   ' Fld dependant cost
                        If OutputData.WrapHeaders = 0 Then
                            CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, GetObjectiveCostTypeNameFromID(DispObjType(i), False), "", "", "", "")
                        Else
                            CostLabel = GetObjectiveCostTypeName(DispObjType(i), False)
                            SplitTextInTwo(CostLabel, ColumnName, GrowingName)
                            CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, ColumnName, "", "", "", "")
                            If Len(GrowingName) > 0 Then CostLabel = CostLabel & vbNewLine & GrowingName Else CostLabel = CostLabel
                        End If
                        .TextMatrix(0, i + HeaderColumn - 1) = CostLabel
                        SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, i + HeaderColumn - 1, 1, TextAlignEnum.CenterCenter)
                    Case 12   ' Non Recurring
                        If OutputData.WrapHeaders = 0 Then
                            CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Non-Recurring", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total", "", "", "", "")
                        Else
                            CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Non-Recurring", "", "", "", "") & vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total", "", "", "", "")
                        End If
                        .TextMatrix(0, i + HeaderColumn - 1) = CostLabel
                        SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, i + HeaderColumn - 1, 1, TextAlignEnum.CenterCenter)
                    Case 16
                        If OutputData.WrapHeaders = 0 Then
                            CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Recurring", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total", "", "", "", "")
                        Else
                            CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Recurring", "", "", "", "") & vbNewLine & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Sub Total", "", "", "", "")
                        End If
                        .TextMatrix(0, i + HeaderColumn - 1) = CostLabel
                        SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, i + HeaderColumn - 1, 1, TextAlignEnum.CenterCenter)
                    Case 17
                        If OutputData.WrapHeaders = 0 Then
                            CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "TOTAL", "", "", "", "")
                        Else
                            CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "TOTAL", "", "", "", "")
                        End If
                        .TextMatrix(0, i + HeaderColumn - 1) = CostLabel
                        SetGridColAlignment(FORMOutput.GRD_CostReport, TextAlignEnum.RightBottom, i + HeaderColumn - 1, 1, TextAlignEnum.CenterCenter)
                End Select
            Next i

            ' The marker column is frozen as a fixed column only when it exists, that is, outside
            ' subtotals-only mode.
            If HeaderColumn = 2 Then
                .FixedCols = 1
                SizeGridGeneric(FORMOutput.GRD_CostReport, 10, 0, False, False)
            Else
                .FixedCols = 0
            End If

            If FieldType(1) = 1 Or FieldType(1) = 2 Then   ' Pipe # or pipe name
                .MergeCells = MergeSettings.flexMergeSpill
                SizeGridGeneric(FORMOutput.GRD_CostReport, 10, 0, False, False)
            Else
                SizeGridGeneric(FORMOutput.GRD_CostReport, 10, 0, False, False)
            End If

            ' Clears the current cell and scrolls the view back to the first data row and column.
            .Row = -1
            .Col = -1

            .TopRow = 1
            .LeftCol = 1

        End With

        ' Adds summary lines to the general output list. Every base sum is multiplied by
        ' UserUnitValue. With automated sizing, "in sizing" is unshown opt plus OptCostSum, "not
        ' in sizing" is unshown all plus CostValueSum, and the total is all four.
        With FORMOutput.LST_GeneralOutput
            .Items.Add("")
            If IsAutomatedSizingUsedAny() = True Then
                CostLabel = Units
                If CostUnitsStyle <> unitstyleEnum.unitstyleWholeUnits Then
                    CostLabel = CostLabel & " (" & GetUnitStyleText(CostUnitsStyle) & ")"
                End If
                If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
                    ' UserUnitValue is the display value of one base unit and is applied as a
                    ' multiplier to the base-unit values below. For engineering costs it comes from
                    ' converting 1.0.
                    UserUnitValue = Convert_From_USDollars(Units)
                ElseIf CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering Then
                    UserUnitValue = ConvertEngCostValue(CostTypes(1), 1.0F, Units)
                End If
                ' Initial-design lines appear only at optimize level 4 or above. The continuous
                ' line appears only at level 5 when Method is not 5.
                If OptimizationData.OptimizeLevel >= 4 Then
                    If InitialObjectiveFeasible = True Then
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Initial design was feasible", "", "", "", "") & ".")
                    Else
                        .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Initial design was infeasible", "", "", "", "") & ".")
                    End If
                    CostValue1 = UserUnitValue * CSingle(InitialObjectiveValue, False, False)
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total Cost Of Items In Sizing", "", "", "", "") & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Initial Design", "", "", "", "") & ") = " & FormatCostValue(CostValue1, CostUnitsStyle, -1, SubtotalFormatString) & "  " & CostLabel)
                End If

                If OptimizationData.OptimizeLevel = 5 And Not (OptimizationData.Method = 5) Then
                    CostValue1 = UserUnitValue * ContinuousObjective * OptimizationData.ObjScaleFactor
                    .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total Cost Of Items In Sizing", "", "", "", "") & " (" & LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Continuous", "", "", "", "") & ") = " & FormatCostValue(CostValue1, CostUnitsStyle, -1, SubtotalFormatString) & "  " & CostLabel)
                End If
                CostValue1 = UnshownTotalCostOptTypes + OptCostSum
                CostValue1 = UserUnitValue * CostValue1
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total Cost Of Items In Sizing", "", "", "", "") & " = " & FormatCostValue(CostValue1, CostUnitsStyle, -1, SubtotalFormatString) & "  " & CostLabel)
                CostValue1 = UnshownTotalCostAllTypes + CostValueSum
                CostValue1 = UserUnitValue * CostValue1
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total Cost Of Items Not In Sizing", "", "", "", "") & " = " & FormatCostValue(CostValue1, CostUnitsStyle, -1, SubtotalFormatString) & "  " & CostLabel)
                CostValue1 = OptCostSum + CostValueSum + UnshownTotalCostOptTypes + UnshownTotalCostAllTypes
                CostValue1 = UserUnitValue * CostValue1
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total of All Model Costs", "", "", "", "") & " = " & FormatCostValue(CostValue1, CostUnitsStyle, -1, SubtotalFormatString) & "  " & CostLabel)
            Else
                CostLabel = Units
                If CostUnitsStyle <> unitstyleEnum.unitstyleWholeUnits Then
                    CostLabel = CostLabel & " (" & GetUnitStyleText(CostUnitsStyle) & ")"
                End If
                If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
                    UserUnitValue = Convert_From_USDollars(Units)
                ElseIf CostSettings.CostDataType = optobjCategoryEnum.optobjCatEngineering Then
                    UserUnitValue = ConvertEngCostValue(CostTypes(1), 1.0F, Units)
                End If
                CostValue1 = OptCostSum + CostValueSum + UnshownTotalCostOptTypes + UnshownTotalCostAllTypes
                CostValue1 = UserUnitValue * CostValue1
                .Items.Add(LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "Total of All Model Costs", "", "", "", "") & " = " & FormatCostValue(CostValue1, CostUnitsStyle, -1, SubtotalFormatString) & "  " & CostLabel)
            End If
        End With

        ' For monetary data, each workspace group whose cost types were set by a junction adds one
        ' line per such entry. DispThisRow is reused here so that a single blank separator line is
        ' written before the first of these entries.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            DispThisRow = True
            For j = 1 To COMPDATA.WkspGroups.NumGroups
                With COMPDATA.WkspGroups(j)
                    If .NumCostTypeJctIndex > 0 Then
                        If DispThisRow = True Then FORMOutput.LST_GeneralOutput.Items.Add("")
                        DispThisRow = False
                        For i = 1 To .NumCostTypeJctIndex
                            If .CostTypeJctIndex(i) > 0 Then
                                CostLabel = LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, "The group 'xxxx' cost for yyyy was set by junction zzzz", .GroupName, LanguageObj.GetLangString(LangGroupEnum.langgroupCOST_INFO, GetObjectiveCostTypeName(CostTypes(i), False), "", "", "", ""), JctObj(.CostTypeJctIndex(i)).NumberAndName(True, 2, False), "")
                                FORMOutput.LST_GeneralOutput.Items.Add(CostLabel)
                            End If
                        Next i
                    End If    ' cost given by junction
                End With
            Next j
        End If

    End Sub

End Module
