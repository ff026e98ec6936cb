' Edits the cost database from this form: it builds the combo choices for the pipe material cost
' grid, sets up the grids and scale-table view, reads indices out of tree node tags, and writes
' the junction cost grid back into CostDB. Changes are tracked through shared flags such as
' MaterialGridChanged, JctGridChanged, ScaleTableGridChanged and CostDBSaved, with LoadFlag
' keeping form loading from counting as an edit. Switching to the Summary tab pushes every grid
' marked as changed into CostDB before the summary tree is filled, so the summary reflects unsaved
' edits. Junction costs are keyed by ActiveJctRefersTo and rebuilt by removing a group's items and
' adding one item per valid grid column.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Math
Partial Friend Class CostDatabaseForm
    Inherits System.Windows.Forms.Form
#Region "Grid Events and Methods"
    ''' <summary>
    ''' Chooses what editor each material cost cell gets, keyed on its fixed row: row 2 cost type,
    ''' row 8 cost basis, rows 9 and 10 units, row 13 scaling table. Rows that share a column depend
    ''' on each other, so a change to the row-2 or row-8 choice changes the lists offered in later
    ''' rows.
    ''' </summary>
    Private Sub GRD_MaterialCosts_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_MaterialCosts.BeforeEdit
        Dim GridRow As Integer
        Dim GridCol As Integer
        Dim UnitsType As Integer
        Dim RecurringCostItem As Boolean
        Dim SepChar As String       'Holds the "|" used in creating the combo string.
        Dim InString As String

        With GRD_MaterialCosts
            ' Starting from an empty list means any row not handled below is edited as plain text
            ' rather than keeping the combo of the previously edited cell.
            .ComboList = ""         ' Clears the combo list in case it isn't used.
            GridRow = eventArgs.Row
            GridCol = eventArgs.Col

            ' The scheme of the combo string is:
            '       display string|store string|display string|store string...
            '       e.g. cfs|1|m3/s|2
            SepChar = "|"

            ' Exit subroutine if column is 0 (titles in grid)
            If GridCol = 0 Then Exit Sub

            ' Cancel editing if entry is 'NA'
            If .TextMatrix(GridRow, GridCol) = "NA" Then
                ' Cells set to "NA" by the row-8 logic below become uneditable here, which is how
                ' the grid blocks units that make no sense for the chosen cost basis.
                eventArgs.Cancel = True
                Exit Sub
            End If

            Select Case GridRow
                Case 2  ' Cost item combo
                    ' Offers the cost type names, joined with "|", as the choices for row 2.
                    .ComboList = CostListMaterial()

                Case 8  ' Cost per 1 combo
                    InString = .TextMatrix(2, GridCol)
                    ' Whether the row-2 cost type recurs decides between the time-based and the
                    ' one-time cost-basis lists.
                    RecurringCostItem = Optimization.RecurringCostItem(InString)  ' Is cost item recurring?
                    .ComboList = CostPerListMaterial(RecurringCostItem)

                    ' Load the units combos for rows 9 and 10.
                    ' Also set the values of rows 9 and 10 (units rows) on the grid to the default application units.
                    InString = .TextMatrix(GridRow, GridCol)
                    ' Because this runs before the edit, it reads the cost basis already stored in
                    ' row 8 and makes rows 9 and 10 consistent with it when the user starts
                    ' editing that row.
                    UnitsType = UnitTypeForCost(InString)
                    ' A unit family of -1 (per-item costs) has no unit, so row 9 is marked "NA",
                    ' which the check above then makes uneditable.
                    If UnitsType = -1 Then
                        .TextMatrix(9, GridCol) = "NA"
                    Else
                        InString = .TextMatrix(9, GridCol)
                        ' A unit the user already picked is kept when it belongs to the needed
                        ' family; otherwise it is replaced by the application's preferred unit for
                        ' that family.
                        If Not IsUnitsInFamily(UnitsType, InString) Then .TextMatrix(9, GridCol) = ParameterData.PreferredUnits(UnitsType)
                    End If
                    ' Only recurring items use a second unit, so row 10 is set to "NA" and the
                    ' jump skips the second-unit check below.
                    If Not RecurringCostItem Then
                        .TextMatrix(10, GridCol) = "NA"
                        GoTo EndCheckGridData
                    End If
                    InString = .TextMatrix(GridRow, GridCol)
                    ' The same keep-or-replace rule as row 9, with Unit2TypeForCost supplying the
                    ' family and -1 again meaning no unit.
                    UnitsType = Unit2TypeForCost(InString)
                    If UnitsType = -1 Then
                        .TextMatrix(10, GridCol) = "NA"
                    Else
                        InString = .TextMatrix(10, GridCol)
                        If Not IsUnitsInFamily(UnitsType, InString) Then .TextMatrix(10, GridCol) = ParameterData.PreferredUnits(UnitsType)
                    End If

                Case 9  ' Units combo
                    InString = .TextMatrix(8, GridCol)
                    UnitsType = UnitTypeForCost(InString)
                    ' The units list follows the family of the cost basis in row 8; a -1 family
                    ' never reaches here because such a cell already holds "NA" and its edit was
                    ' cancelled.
                    .ComboList = GetGridComboUnitString(UnitsType)

                Case 10 ' Unit2 combo
                    InString = .TextMatrix(8, GridCol)
                    UnitsType = Unit2TypeForCost(InString)
                    .ComboList = GetGridComboUnitString(UnitsType)

                Case 13 ' Scaling table combo
                    ' Allowed only for recurring cost items.
                    InString = .TextMatrix(2, GridCol)
                    RecurringCostItem = Optimization.RecurringCostItem(InString)  ' Is cost item recurring?
                    If RecurringCostItem Then
                        ' Only time-based tables used as multipliers are offered as scaling
                        ' tables.
                        .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletableTime, tableUsageEnum.tableUsageMultiplier)
                    Else
                        ' A one-time cost cannot be scaled over time, so the edit is refused
                        ' outright.
                        eventArgs.Cancel = True
                        Exit Sub
                    End If

            End Select
        End With

' Target of the GoTo above; nothing follows it, so jumping here simply ends the handler.
EndCheckGridData:

    End Sub
    Private Sub GRD_MaterialCosts_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_MaterialCosts.MouseUp
        ' Recomputed on every mouse release, because clicking is what changes the selected column
        ' the delete button would act on.
        BTN_DeleteMaterialCost.Enabled = EnableDeleteCostButton(GRD_MaterialCosts)
    End Sub
    ''' <summary>
    ''' Any completed scale-table edit clears the remembered focus cell and marks the database
    ''' unsaved.
    ''' </summary>
    Private Sub GRD_ScaleTable_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScaleTable.AfterEdit
        RowOnFocusScaleTable = 0
        ColOnFocusScaleTable = 0
        CostDBSaved = False

        ' Flags grid as changed.
        If LoadFlag = False Then
            ' LoadFlag is checked so that filling the grid while loading does not mark it as
            ' changed and cause a needless UpdateScaleTable on the Summary tab.
            ScaleTableGridChanged = True
        End If

    End Sub
    Private Sub GRD_ScaleTable_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScaleTable.BeforeEdit

    End Sub
#End Region
#Region "Pipe/Junction Events"
    Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
        ' Clicking the image does exactly what clicking the edit-table button does.
        BTN_EditTableGrid_Click(BTN_EditTableGrid, New System.EventArgs())
    End Sub

#End Region
#Region "Events And Methods Unrelated To Specific Tabs Or Grids"
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged

        DisableTabs(TAB_Specs)
        Select Case TAB_Specs.SelectedIndex
            Case 7  'Scale Tables Tab
                With LVW_ScaleTables ' Make an item in the ScaleTable List selected
                    ' When the Scale Tables tab opens with tables present and no grid shown yet,
                    ' the first table is selected so the tab has a current table.
                    If .Items.Count > 0 And GRD_ScaleTable.Visible = False Then
                        .Items.Item(0).Selected = True
                    End If
                End With
            Case 8  'Summary Tab
                ' Update all the grids
                If MaterialGridChanged Then UpdatePipeMaterialCosts()
                ' Each update runs only when its grid has unsent edits; UpdateJunctionCosts clears
                ' JctGridChanged itself, so returning to this tab without new edits does not
                ' rebuild the junction items.
                If JctGridChanged Then UpdateJunctionCosts()
                If AddLossGridChanged Then UpdateAddLossCosts()
                If ScaleTableGridChanged Then UpdateScaleTable()
                ' Runs after the updates so the summary is built from data that already includes
                ' the grid edits.
                FillSummaryTree()
        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the add-loss tree from scratch out of the seven TempAddLossMgr slots, then shows
    ''' TAB_PipeMaterials only if the tree ended up with nodes. In EXE_Mode, runtime errors are
    ''' skipped rather than stopping the fill.
    ''' </summary>
    Private Sub FillAddLossTree()

        Dim ErrorCode As Integer
        Dim lg As Integer

        If EXE_Mode Then On Error Resume Next
        ErrorCode = 0

        'Populate AddLossTree with cost items for the loss methods
        TVW_AddLoss.Nodes.Clear()
        ' Slots 1 through 7 are visited in order; empty slots add nothing to the tree.
        For lg = 1 To 7
            If TempAddLossMgr(lg).count > 0 Then
                TempAddLossMgr(lg).FillLossTree(TVW_AddLoss)
            End If
        Next lg

        If ErrorCode < 0 Then
            WriteLog()
        Else
            If TVW_AddLoss.Nodes.Count > 0 Then
                TAB_PipeMaterials.Visible = True
            Else
                TAB_PipeMaterials.Visible = False
            End If
        End If


    End Sub

    Private Sub SetupGridsAndTables()

        Dim i As Integer
        Dim j As Integer

        ' The same SetupGrid routine lays out the pipe, junction and add-loss grids, differing
        ' only by grid type.
        SetupGrid(GRD_MaterialCosts, GridTypeEnum.gridTypePipe)
        SetupGrid(GRD_JctCosts, GridTypeEnum.gridTypeJct)
        SetupGrid(GRD_AddLossCosts, GridTypeEnum.gridTypeAddLoss)
        ' We won't save any values in row 12 of the grid.  Row 12 is a place holder that may be used for something someday.
        With GRD_MaterialCosts
            ' Row 12 stays in the grid layout but is hidden, so row numbers used elsewhere, such
            ' as 13 for the scaling table, keep their meaning.
            .RowHidden(12) = True
        End With

        With LVW_ScaleTables
            .Items.Clear()
            .Columns.Clear()
            .Columns.Add("Table")
            .Columns.Add("Type")
            .Columns.Add("Format")
        End With

        ' Setup Global multiplier grid
        With GRD_GlobalMultipliers
            'Set the size of the grid and protect title cells
            .Cols = 4
            ' One title row and one title column around a 3 by 3 body: the three object kinds
            ' (pipe materials, junctions, fittings/losses) by the three cost types (material,
            ' installation, maintenance).
            .Rows = 4
            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
            For j = 1 To .Cols - 1
                .FixedAlignment(j) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(j) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            Next j

            .TextMatrix(0, 0) = "Cost Items"
            .TextMatrix(1, 0) = "Pipe Materials"
            .TextMatrix(2, 0) = "Junctions"
            .TextMatrix(3, 0) = "Fittings/Losses"

            ' Headers reuse the cost type names and put "Multiplier" on a second line.
            .TextMatrix(0, 1) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, False) & vbCrLf & "Multiplier"
            .TextMatrix(0, 2) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeInstallation, False) & vbCrLf & "Multiplier"
            .TextMatrix(0, 3) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaintenance, False) & vbCrLf & "Multiplier"

            ' The multiplier cells are filled before sizing so the auto-size below measures real
            ' content.
            SetGlobalMultipliersToUnity(False)

            ' Size the column widths
            .AutoSizeCols(0, 0, .Rows - 1, .Cols - 1, 2, C1.Win.C1FlexGrid.AutoSizeFlags.None)
            ' The width is rebuilt as the sum of the auto-sized column widths so the whole grid
            ' shows without a horizontal scroll bar.
            .Width = 0
            For i = 0 To .Cols - 1
                .Width = .Width + .ColumnCollection(i).Width
            Next i
            ' This adds space for grid lines and scroll bar
            .Width = .Width + 5

            ' Size the row heights
            .Height = 0
            ' The height is summed row by row the same way, so the grid is exactly tall enough for
            ' its four rows.
            For j = 0 To .Rows - 1
                .Height = .Height + .RowHeight(j)
            Next j
            ' This adds space for grid lines
            .Height = .Height + 5

            ' Move the "No Global Multipliers" button
            BTN_NoneGlobal.Top = .Top + .Height + 5

        End With

    End Sub

    ''' <summary>
    ''' Returns the names of the cost types from material up through enum value 3, joined with "|"
    ''' in enum order, for use as a grid combo list. The junction grid uses the same list through
    ''' CostListJunction.
    ''' </summary>
    Private Function CostListMaterial() As String

        ' Find the types of pipe material cost-items.
        Dim ThisCostType As optobjCostTypeEnum
        Dim InString As String
        Dim SepChar As String       'Holds the "|" used in creating the combo string.
        SepChar = "|"
        InString = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, True)
        For ThisCostType = optobjCostTypeEnum.optobjCostTypeMaterial + 1 To 3
            InString = InString & SepChar & GetObjectiveCostTypeName(ThisCostType, True)
        Next
        CostListMaterial = InString

    End Function
    ''' <summary>
    ''' Recurring items get three time-based bases (per item, per length, per mass); one-time items
    ''' get per length and per weight. The flag is passed ByRef but only read.
    ''' </summary>
    Private Function CostPerListMaterial(ByRef RecurringCost As Boolean) As String
        ' Find the types of pipe material cost-items.
        Dim InString As String
        Dim SepChar As String       'Holds the "|" used in creating the combo string.
        SepChar = "|"
        If RecurringCost Then
            InString = GetCostPerText(costperEnum.costperTimeperItem)
            InString = InString & SepChar & GetCostPerText(costperEnum.costperTimeperLength)
            InString = InString & SepChar & GetCostPerText(costperEnum.costperTimeperMass)
        Else
            InString = GetCostPerText(costperEnum.costperLength)
            InString = InString & SepChar & GetCostPerText(costperEnum.costperWeight)
        End If
        CostPerListMaterial = InString
    End Function
    ''' <summary>
    ''' Maps the cost basis text to the unit family code used with IsUnitsInFamily, PreferredUnits
    ''' and GetGridComboUnitString, or -1 for per-item costs that carry no unit. A basis not named
    ''' in any case leaves the function's default of 0.
    ''' </summary>
    Private Function UnitTypeForCost(ByRef InString As String) As Integer
        ' Find the units for a particular cost item.
        ' Returns -1 if error encountered.

        Select Case GetCostPerFromText(InString)
            Case costperEnum.costperItem
                UnitTypeForCost = -1
            Case costperEnum.costperLength
                UnitTypeForCost = 0
            Case costperEnum.costperDiameter
                UnitTypeForCost = 10
            Case costperEnum.costperWeight
                UnitTypeForCost = 28
            Case costperEnum.costperPower
                UnitTypeForCost = 9
            Case costperEnum.costperTime, costperEnum.costperTimeperItem, costperEnum.costperTimeperLength, costperEnum.costperTimeperMass          '  Shouldn't have a time unit type for cost item.
                ' Every time-related basis maps to the same family code.
                UnitTypeForCost = 35
            Case costperEnum.costperEnergy
                UnitTypeForCost = 29
        End Select

    End Function

    ''' <summary>
    ''' Rebuilds the scale-table area for the table selected in LVW_ScaleTables: controls are hidden
    ''' when no tables exist; otherwise the grid gets row numbers, headers from the table's type and
    ''' format, and a units list that matches the table type.
    ''' </summary>
    Private Sub SetupScaleTable()
        ' Setup Scale Table Grid
        Dim w As Single
        Dim iRow As Integer
        Dim iCol As Integer
        Dim TableType As scaletableEnum
        Dim TableFormat As tableUsageEnum
        Dim TableIndex As Integer
        Const MinGridRows As Integer = 1

        w = 80

        If LVW_ScaleTables.Items.Count <> 0 Then
            With CostDB
                ' Needs a selected item whenever the list is not empty; SelectedItems.Item(0)
                ' fails if nothing is selected.
                TableIndex = .GetScaleTableIndex("", LVW_ScaleTables.SelectedItems.Item(0).Text)
                TableType = .GetScaleTableType(TableIndex)
                TableFormat = .GetScaleTableFormat(TableIndex)
            End With
        End If

        ' Set scale table visible properties for the listview
        If LVW_ScaleTables.Items.Count = 0 Then
            ' With no tables, the grid is cleared and every related control is hidden.
            With GRD_ScaleTable
                .Clear()
                .Visible = False
            End With
            CMB_ScaleTableUnits.Visible = False
            LBL_TableUnits.Visible = False
            BTN_EditTableGrid.Visible = False
            PIC_ButtonImage.Visible = False
            BTN_GetNominalID.Visible = False
        Else
            With GRD_ScaleTable
                .Clear()
                .Visible = True
            End With
            CMB_ScaleTableUnits.Visible = True
            LBL_TableUnits.Visible = True
            BTN_EditTableGrid.Visible = True
            PIC_ButtonImage.Visible = True
            ' Only size tables show the nominal ID button.
            If TableType = scaletableEnum.scaletableSize Then
                BTN_GetNominalID.Visible = True
            Else
                BTN_GetNominalID.Visible = False
            End If

            ' Set scale table grid properties
            GRD_ScaleTable.Cols = 3
            ' SetGridMaxRows sets the row count from the screen size, with at least one row.
            SetGridMaxRows(GRD_ScaleTable, MinGridRows)    'Set the max rows depending on the size of the screen

            With GRD_ScaleTable
                iCol = 0
                ' Put line numbers in column zero
                For iRow = 1 To .Rows - 1
                    ' Column 0 numbers the data rows from 1 and leaves header row 0 for the titles
                    ' set below.
                    .TextMatrix(iRow, iCol) = ToSTR(iRow)
                Next iRow
                iCol = 1
                .TextMatrix(0, iCol) = CostDB.TableTypeText(TableType)
                iCol = 2
                .TextMatrix(0, iCol) = CostDB.TableFormatText(TableFormat)
                If TableFormat = tableUsageEnum.tableUsageCost Then
                    ' Cost-format tables show the current monetary unit under the format name; for
                    ' example a combo showing "$" gives a header whose second line is "($)".
                    .TextMatrix(0, iCol) = .TextMatrix(0, iCol) & vbCrLf & "(" & CMB_MonetaryUnit.Text & ")"
                End If

                ' Setup the scale table units conbo box and setup the correct grid column formatting
                Select Case TableType
                    Case scaletableEnum.scaletableSize
                        Load_Diameter_Units(CMB_ScaleTableUnits)
                    Case scaletableEnum.scaletablePower
                        Load_Power_Units(CMB_ScaleTableUnits)
                    Case scaletableEnum.scaletableTime
                        Load_Time_Long_Units(CMB_ScaleTableUnits)
                    Case scaletableEnum.scaletableCv
                        Load_Cv_Units(CMB_ScaleTableUnits)
                End Select

                ' Set format of flexgrid
                .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
                For iCol = 0 To .Cols - 1
                    .FixedAlignment(iCol) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterTop
                    If iCol > 0 Then
                        .ColAlignment(iCol) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
                    End If
                Next iCol

                ' Size the column width for the flexgrid
                .AutoSizeCols(1, 2, 35)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Reads the type index from the selected material tree node's Tag, whose first character tells
    ''' the node kind. "o" gives -1; a "t" tag carries the index in its first field; "s" and "m"
    ''' tags give 0. Assumes a node is selected, and a Tag with another first character returns 0.
    ''' </summary>
    Private Function GetTypeIndexFromSelected() As Integer

        ' Returns:
        '   -1  'other' selected
        '   0..n    index of Type selected

        Dim LogicalField As Integer
        Dim intPosition As Integer
        Dim InString As String
        Dim KeyStringX As String = ""
        Dim SeparatorCharacterX As Integer = 1

        LogicalField = 1
        KeyStringX = CStr(TVW_Materials.SelectedNode.Tag)
        Select Case VB.Left(KeyStringX, 1)
            Case "o"
                GetTypeIndexFromSelected = -1
            Case "t"
                ' Field 1 is taken with the separator code in SeparatorCharacterX, and the number
                ' is read from it through RightX(…, 1) and CInteger.
                GetStringData(KeyStringX, LogicalField, SeparatorCharacterX, InString, intPosition, True)
                GetTypeIndexFromSelected = CInteger(RightX(InString, 1), False)
            Case "s"
                GetTypeIndexFromSelected = 0
            Case "m"
                GetTypeIndexFromSelected = 0
        End Select

    End Function
    ''' <summary>
    ''' Same tag rules as GetTypeIndexFromSelected, except the size index is in field 2 of a "t" tag
    ''' and field 1 of an "s" tag, and an "m" tag gives 0.
    ''' </summary>
    Private Function GetSizeIndexFromSelected() As Integer

        ' Returns:
        '   -1  'other' selected
        '   0..n    index of size selected

        Dim LogicalField As Integer
        Dim intPosition As Integer
        Dim InString As String
        Dim KeyStringX As String = ""
        Dim SeparatorCharacterX As Integer = 1

        LogicalField = 1
        KeyStringX = CStr(TVW_Materials.SelectedNode.Tag)
        Select Case VB.Left(KeyStringX, 1)
            Case "o"
                GetSizeIndexFromSelected = -1
            Case "t"
                ' GetFieldPosition locates field 2 and sets intPosition, so GetStringData reads
                ' that field rather than the first one.
                LogicalField = GetFieldPosition(KeyStringX, SeparatorCharacterX, 2, intPosition, 1)
                GetStringData(KeyStringX, LogicalField, SeparatorCharacterX, InString, intPosition, True)
                GetSizeIndexFromSelected = CInteger(RightX(InString, 1), False)
            Case "s"
                GetStringData(KeyStringX, LogicalField, SeparatorCharacterX, InString, intPosition, True)
                GetSizeIndexFromSelected = CInteger(RightX(InString, 1), False)
            Case "m"
                GetSizeIndexFromSelected = 0
        End Select

    End Function
    ''' <summary>
    ''' Material index: field 3 of a "t" tag, field 2 of an "s" tag, field 1 of an "m" tag. Type,
    ''' size and material tags therefore carry the material index at the end of their fields, after
    ''' their own type or size index.
    ''' </summary>
    Private Function GetMaterialIndexFromSelected() As Integer

        ' Returns:
        '   -1  'other' selected
        '   0..n    index of size selected

        Dim LogicalField As Integer
        Dim intPosition As Integer
        Dim InString As String
        Dim KeyStringX As String = ""
        Dim SeparatorCharacterX As Integer = 1

        LogicalField = 1
        KeyStringX = CStr(TVW_Materials.SelectedNode.Tag)
        Select Case VB.Left(KeyStringX, 1)
            Case "o"
                GetMaterialIndexFromSelected = -1
            Case "t"
                LogicalField = GetFieldPosition(KeyStringX, SeparatorCharacterX, 3, intPosition, 1)
                GetStringData(KeyStringX, LogicalField, SeparatorCharacterX, InString, intPosition, True)
                GetMaterialIndexFromSelected = CInteger(RightX(InString, 1), False)
            Case "s"
                LogicalField = GetFieldPosition(KeyStringX, SeparatorCharacterX, 2, intPosition, 1)
                GetStringData(KeyStringX, LogicalField, SeparatorCharacterX, InString, intPosition, True)
                GetMaterialIndexFromSelected = CInteger(RightX(InString, 1), False)
            Case "m"
                GetStringData(KeyStringX, LogicalField, SeparatorCharacterX, InString, intPosition, True)
                GetMaterialIndexFromSelected = CInteger(RightX(InString, 1), False)
        End Select

    End Function

    ''' <summary>
    ''' Rebuilds the junction cost items for ActiveJctRefersTo from GRD_JctCosts: the group's
    ''' existing items are removed, then every grid column that belongs to this group and passes the
    ''' checks is added through CostDB.AddJctCost. Each rejected column raises its own message box,
    ''' and the changed flag is cleared at the end either way.
    ''' </summary>
    Private Sub UpdateJunctionCosts()
        Dim i As Integer
        Dim InString As String
        Dim CProp As String
        Dim CStat As Integer
        Dim CStatGrid As Integer
        Dim iChr As Integer
        Dim OKtoAdd As Boolean
        Dim ErrorCode As Integer
        Dim ErrorString As String
        Dim TableIndex As Integer
        Dim CostValueAsSingle As Single
        Dim CostItem As String
        Dim CostPer As String
        Dim Units As String
        Dim Unit2 As String
        Dim Unit3 As String
        Dim MonetaryUnit As String
        Dim CostPointMPS As Integer
        Dim CostPointName As String
        Dim Unit2Name As String
        Dim CostPerEnum As costperEnum
        Dim CostTypeEnum As optobjCostTypeEnum
        Dim CostArrayColumnNumber As Integer

        ' With no junction reference there is no group to write to, so nothing is removed or
        ' added.
        If Len(ActiveJctRefersTo) = 0 Then Exit Sub 'Can't do anything unless there's a reference

        ' Set variables to a known state.
        Unit3 = "None"
        Unit2 = "None"
        Unit2Name = "None"
        CostPer = "None"

        ' Get the cost group of the selected junction/s.
        CStat = CostDB.FindCostGroupIndex(ActiveJctRefersTo, objtypesEnum.objtypeBoth)

        If CStat > 0 Then
            ' Delete all current junction cost-items from the cost group before re-adding the edited cost items.
            CostDB.RemoveAllCostItemsFromGroup(CStat)
        End If
        With GRD_JctCosts
            For i = 1 To .Cols - 1
                ' ColData may hold a tag with "-id"; the digits between its second character and
                ' "-id" give the column's group. For example "g12-id" has "-id" at position 4, so
                ' Mid reads 2 characters from position 2, giving 12.
                InString = CStr(.ColData(i))
                iChr = InStr(InString, "-id")
                CStatGrid = 0
                If iChr > 0 Then
                    CStatGrid = CInteger(Mid(InString, 2, iChr - 2), False)
                End If
                ' Columns tied to another cost group are skipped, while columns with no group tag
                ' (0) are treated as belonging to this one.
                If CStatGrid = 0 Or CStatGrid = CStat Then
                    ' OK to test this column data
                    OKtoAdd = True
                    If Len(.TextMatrix(1, i)) = 0 Then
                        CProp = ""
                    Else
                        CProp = Trim(.TextMatrix(1, i))
                    End If

                    ' Get cost type for this cost item.
                    CostTypeEnum = GetObjectiveCostTypeFromName(.TextMatrix(2, i), True)
                    ' Each check only clears OKtoAdd, so every problem ends with one message for
                    ' the column instead of an early exit.
                    If CostTypeEnum = 0 Then OKtoAdd = False

                    ' Get the grid row with a cost value
                    TableIndex = GetTableUsageFromText(.TextMatrix(6, i))
                    ' Row 6 decides which row holds the value: row 7 for no table and for cost
                    ' and multiplier tables, row 11 for time tables. Despite its name,
                    ' CostArrayColumnNumber is a row index.
                    Select Case TableIndex
                        Case tableUsageEnum.tableUsageNone, tableUsageEnum.tableUsageCost, tableUsageEnum.tableUsageMultiplier
                            CostArrayColumnNumber = 7
                        Case tableUsageEnum.tableUsageTime
                            CostArrayColumnNumber = 11
                    End Select
                    ' Get value of cost if it is a number.
                    If IsNumeric(.TextMatrix(CostArrayColumnNumber, i)) Then
                        ' The number is read from whichever row the table usage selected above.
                        CostValueAsSingle = CommonNumbers.CSingle(.TextMatrix(CostArrayColumnNumber, i), False, False)
                    Else
                        OKtoAdd = False
                    End If

                    ' Rows 3 to 5 are passed through unchanged; empty cells become "None" so that
                    ' AddJctCost never receives an empty string.
                    Unit3 = .TextMatrix(3, i)
                    Unit2 = .TextMatrix(4, i)
                    Unit2Name = .TextMatrix(5, i)
                    If EmptyString(Unit3) Then Unit3 = "None"
                    If EmptyString(Unit2) Then Unit2 = "None"
                    If EmptyString(Unit2Name) Then Unit2Name = "None"

                    ' Get cost per enum for this cost item.
                    CostPerEnum = GetCostPerFromText(.TextMatrix(8, i))
                    ' A cost basis text that matches nothing gives 0 and rejects the column.
                    If CostPerEnum = 0 Then OKtoAdd = False

                    CostItem = Trim(.TextMatrix(9, i))
                    If Len(CostItem) = 0 Then OKtoAdd = False
                    MonetaryUnit = Trim(CMB_MonetaryUnit.Text)
                    ' Row 12 holds the units and row 13 the cost point name, both defaulting to
                    ' "None" when blank.
                    Units = Trim(.TextMatrix(12, i))
                    If EmptyString(Units) Then Units = "None"
                    CostPointName = Trim(.TextMatrix(13, i))
                    If EmptyString(CostPointName) Then CostPointName = "None"
                    If OKtoAdd Then
                        ' The point code is "10", the two-digit cost type, the two-digit cost
                        ' basis, then "10"; for example cost type 2 with cost basis 5 gives
                        ' "10020510", which is 10020510. The CostPer string stays "None", so the
                        ' basis reaches AddJctCost only through this code.
                        InString = "10"
                        InString = InString & Format(CInt(CostTypeEnum), "0#")
                        InString = InString & Format(CInt(CostPerEnum), "0#")
                        InString = InString & "10"
                        CostPointMPS = CInt(InString)
                        ErrorCode = CostDB.AddJctCost(CostDBFilename, 1, ActiveJctRefersTo, CProp, CostPointMPS, Unit3, Unit2, Unit2Name, MonetaryUnit, CostItem, CostPer, TableIndex, CostValueAsSingle, Units, CostPointName)
                    Else
                        ' -999 is this routine's own code for a column that failed the checks
                        ' above; it is not returned by AddJctCost.
                        ErrorCode = -999
                    End If
                    ' Failures are reported one column at a time and the loop goes on, so the
                    ' valid columns are still added.
                    If ErrorCode <> 0 Then

                        Select Case ErrorCode
                            Case -1
                                ErrorString = "it was a duplicate cost item."
                            Case -2
                                ErrorString = "the material, size or type designation was invalid."
                            Case -999
                                ErrorString = "the data for the cost item was either invalid or incomplete."
                            Case Else
                                ErrorString = "of an unknown error adding cost item."
                        End Select

                        ' Notify the user that we have a problem.
                        ErrorString = "A cost item for the previous junction was not added because " & ErrorString
                        ErrorString = ErrorString & vbCrLf & vbCrLf & _
                          "Please reselect the previous junction and reenter the data as needed."
                        MsgBox(ErrorString, MsgBoxStyle.Exclamation, AFTAppName)
                    End If
                End If
            Next i
        End With
        ' The database is marked unsaved and the grid as clean even when some columns failed, so a
        ' failed column is not retried until the grid is edited again.
        CostDBSaved = False
        JctGridChanged = False

    End Sub
    ''' <summary>
    ''' Reads the custom junction index from the selected junction node's Tag: -1 when nothing is
    ''' selected or for a "T" node; a "C" node uses its own Tag and a "P" node uses its parent's
    ''' Tag, field 1 in both. Any other first character returns 0.
    ''' </summary>
    Private Function GetCustomJctIndex() As Integer

        ' Returns:
        '   -1  'other' selected
        '   0..n    index of size selected

        Dim LogicalField As Integer
        Dim intPosition As Integer
        Dim InString As String
        Dim KeyStringX As String = ""
        Dim SeparatorCharacterX As Integer = 1

        If TVW_Junctions.SelectedNode Is Nothing Then
            GetCustomJctIndex = -1
        Else
            LogicalField = 1
            KeyStringX = CStr(TVW_Junctions.SelectedNode.Tag)
            Select Case VB.Left(KeyStringX, 1)
                Case "T"
                    GetCustomJctIndex = -1
                Case "C"
                    KeyStringX = CStr(TVW_Junctions.SelectedNode.Tag)
                    GetStringData(KeyStringX, LogicalField, SeparatorCharacterX, InString, intPosition, True)
                    GetCustomJctIndex = CInteger(RightX(InString, 1), False)
                Case "P"
                    ' A "P" node holds no index of its own, so its parent's Tag is parsed instead.
                    KeyStringX = CStr(TVW_Junctions.SelectedNode.Parent.Tag)
                    GetStringData(KeyStringX, LogicalField, SeparatorCharacterX, InString, intPosition, True)
                    GetCustomJctIndex = CInteger(RightX(InString, 1), False)
            End Select
        End If

    End Function
    ''' <summary>
    ''' Junctions offer the same cost types as pipe materials.
    ''' </summary>
    Private Function CostListJunction() As String

        ' Find the types of pipe material cost-items.
        CostListJunction = CostListMaterial()

    End Function
    ''' <summary>
    ''' Builds the junction cost-basis combo string. Recurring items offer only the time basis.
    ''' Junction type 17 offers per item plus per power, types 2, 3, 4 and 19 offer per item only,
    ''' and every other type offers per item plus per diameter. PerItemOnly drops the second choice,
    ''' and none of the ByRef arguments are changed.
    ''' </summary>
    Private Function CostPerListJunction(ByRef RecurringCost As Boolean, _
                            Optional ByRef JctType As Integer = 0, _
                            Optional ByRef PerItemOnly As Boolean = False) As String
        ' Find the types of pipe material cost-items.
        Dim ThisCostPer As costperEnum
        Dim InString As String
        Dim SepChar As String       'Holds the "|" used in creating the combo string.
        SepChar = "|"
        If RecurringCost Then
            ThisCostPer = costperEnum.costperTime
            InString = GetCostPerText(ThisCostPer)
        Else
            Select Case JctType
                Case 17
                    ThisCostPer = costperEnum.costperItem
                    InString = GetCostPerText(ThisCostPer)
                    If Not PerItemOnly Then
                        ThisCostPer = costperEnum.costperPower
                        InString = InString & SepChar & GetCostPerText(ThisCostPer)
                    End If
                    'power cost based on peak power
                Case 2, 3, 4, 19
                    ThisCostPer = costperEnum.costperItem
                    InString = GetCostPerText(ThisCostPer)
                    ' Set up different costs per item based on diameter
                Case Else
                    ThisCostPer = costperEnum.costperItem
                    InString = GetCostPerText(ThisCostPer)
                    If Not PerItemOnly Then
                        ThisCostPer = costperEnum.costperDiameter
                        InString = InString & SepChar & GetCostPerText(ThisCostPer)
                    End If
            End Select
        End If
        CostPerListJunction = InString

    End Function
#End Region

End Class
