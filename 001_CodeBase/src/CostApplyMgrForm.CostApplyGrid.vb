' Builds and edits an outline grid of per-object cost settings for one pipe, one junction, all
' pipes and junctions, or a pipe size range set: which cost databases apply, plus multipliers,
' maximum cost groups and service duration. FillCostApplyGrid loads the database lists and builds
' rows through AddObjectCostRows, AddCostDBRows and AddCostApplyRow. Each row stores an ID in
' RowData, and the event handlers decode it into a category, an item string, a pipe-or-junction
' type code and an object index to find the object and field behind a cell. The type code is -1
' for the range set, 0 for a pipe and the junction type otherwise. Click handles the database
' checkboxes and BeforeEdit allows value edits and fills the drop-down lists. AfterEdit writes an
' edited value back into PipeObj, JctObj or the range set, and OwnerDrawCell greys database rows
' that an "all databases" choice overrides.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CostApplyMgrForm
    Inherits System.Windows.Forms.Form

    ' Database sections (CDatabaseObject.dbFieldTypes) that hold pipe, junction and energy
    ' costs, and the junction type counted for energy costs.
    Private Const pcstcntConstructionCost As Integer = CDatabaseObject.dbFieldTypes.dbFieldPipeMaterialCost
    Private Const pcstcntInstallationCost As Integer = CDatabaseObject.dbFieldTypes.dbFieldPipeMaterialCost
    Private Const jctcntPurchaseCost As Integer = CDatabaseObject.dbFieldTypes.dbFieldComponentCost
    Private Const enrgcntOMCost As Integer = CDatabaseObject.dbFieldTypes.dbFieldEnergyCosts
    Private Const pmpcompNumber As Integer = JunctionTypeEnum.PUMP

    ''' <summary>
    ''' Fills the grid with one outline per object group: the group row (pipes, one junction type,
    ''' or the range set), a row per object, a row per category and a row per item. Each row's
    ''' RowData holds its row ID (BuildRowID), and each editable cell holds its celltypeEnum as cell
    ''' data. Without full cost information only the pumps' energy cost databases are listed.
    ''' </summary>
    Private Sub FillCostApplyGrid()
        ' In EXE_Mode a failing statement is skipped and the fill goes on, so an error leaves the
        ' remaining rows still built rather than stopping the form.
        If EXE_Mode Then On Error Resume Next

        Dim PipeIndex As Integer
        Dim JctIndex As Integer
        Dim JctType As Integer
        Dim Row As Integer
        Dim JctsOfType As Boolean

        ' All three lists are loaded before any row is built, because AddCostDBRows lists pipe,
        ' junction or energy databases depending on the row.
        LoadCostDBs(COMPDATA.objtypesEnum.objtypePipe)
        LoadCostDBs(COMPDATA.objtypesEnum.objtypeJct)
        LoadCostDBs(COMPDATA.objtypesEnum.objtypeEnergy)

        With GRD_CostApply
            ' Drawing is off while rows are added and is turned back on after the columns are
            ' sized at the end. Setting Rows to 1 keeps only the header, so every fill starts from
            ' an empty grid.
            .Redraw = False
            .Rows = 1
            .Cols = 3
            .FixedRows = 1
            .FixedCols = 0
            .TextMatrix(0, grdcolObjType) = "Object"
            .TextMatrix(0, grdcolCatItemDesc) = "Item"
            .TextMatrix(0, grdcolCatItemValue) = "Value"
            ' The outline tree is drawn in the object column from the levels AddCostApplyRow
            ' gives: 0 for a group, 1 for an object, 2 for a category and 3 for an item. Owner
            ' drawing is what makes OwnerDrawCell run.
            .OutlineCol = grdcolObjType
            .OutlineBar = OutlineBarSettings.flexOutlineBarComplete
            .DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw

            ' A range set gets a group row with object index -1 and one row for the set itself,
            ' both with type code -1. It has only a database category, with no multipliers, groups
            ' or service rows.
            If mvarFormObjType = COMPDATA.objtypesEnum.objtypePipeRangeSet Then
                Row = AddCostApplyRow(-1, -1, catEnum.catNone, "", "Pipe Size Range Set " & PipeSizeRange(mvarFormObjIndex).Name, 0)
                Row = AddCostApplyRow(-1, mvarFormObjIndex, catEnum.catNone, "", PipeSizeRange(mvarFormObjIndex).Name, 1)
                AddCostDBRows(-1, mvarFormObjIndex, catEnum.catCostDBs)
            Else
                'PIPES
                If ShowFullCostInfo() And (mvarFormObjType = COMPDATA.objtypesEnum.objtypePipe Or mvarFormObjType = COMPDATA.objtypesEnum.objtypeBoth) Then
                    ' A non-negative index means the form was opened for one pipe, so only that
                    ' pipe is listed. With objtypeBoth every pipe from 1 to MaxPipeIndex is listed
                    ' instead, and with no pipes no "Pipes" group row is added at all.
                    If mvarFormObjIndex >= 0 And mvarFormObjType = COMPDATA.objtypesEnum.objtypePipe Then
                        Row = AddCostApplyRow(0, -1, catEnum.catNone, "", "Pipes", 0)
                        AddObjectCostRows(0, mvarFormObjIndex)
                    ElseIf MaxPipeIndex > 0 Then
                        Row = AddCostApplyRow(0, -1, catEnum.catNone, "", "Pipes", 0)
                        For PipeIndex = 1 To MaxPipeIndex
                            AddObjectCostRows(0, PipeIndex)
                        Next PipeIndex
                    End If
                End If

                'JUNCTIONS
                If mvarFormObjType = COMPDATA.objtypesEnum.objtypeJct Or mvarFormObjType = COMPDATA.objtypesEnum.objtypeBoth Then
                    ' For a single junction the group row uses that junction's type as its type
                    ' code and is labelled from JunctionTypeText.
                    If mvarFormObjIndex >= 0 And mvarFormObjType = COMPDATA.objtypesEnum.objtypeJct Then
                        JctType = JctObj(mvarFormObjIndex).JctType
                        Row = AddCostApplyRow(JctType, -1, catEnum.catNone, "", JunctionTypeText(JctType) & "s", 0)
                        AddObjectCostRows(JctType, mvarFormObjIndex)
                    ElseIf mvarJctSortType = jctsortEnum.jctsortByNumber Then
                        If MaxJctIndex > 0 Then
                            Row = AddCostApplyRow(AllJctFlag, -1, catEnum.catNone, "", "Junctions", 0)
                            For JctIndex = 1 To MaxJctIndex
                                If IsJctListedForCost(JctIndex) Then AddObjectCostRows(JctObj(JctIndex).JctType, JctIndex)
                            Next JctIndex
                        End If
                    Else
                        ' Sorted by type, every junction is scanned once per type. The type's
                        ' group row is added only on its first listed junction, so types with no
                        ' listed junction get no header. For example, indices 1 and 3 of one type
                        ' sit together under one header even when index 2 has another type.
                        For JctType = 1 To JunctionTypeEnum.MaxJctType
                            JctsOfType = False
                            For JctIndex = 1 To MaxJctIndex
                                If JctObj(JctIndex).JctType = JctType AndAlso IsJctListedForCost(JctIndex) Then
                                    If Not JctsOfType Then
                                        Row = AddCostApplyRow(JctType, -1, catEnum.catNone, "", JunctionTypeText(JctType) & "s", 0)
                                        JctsOfType = True
                                    End If
                                    AddObjectCostRows(JctType, JctIndex)
                                End If
                            Next JctIndex
                        Next JctType
                    End If
                End If
            End If

            .AutoSizeCols(0, .Cols - 1, 20)
            .Redraw = True
            ' The first data row is selected when there is one; a grid holding only its header is
            ' left without a selection.
            If .Rows > 1 Then .Row = 1
        End With

    End Sub

    ''' <summary>
    ''' Junctions listed in the manager: every junction with full cost information, otherwise only
    ''' pumps (their energy costs).
    ''' </summary>
    Private Function IsJctListedForCost(ByVal JctIndex As Integer) As Boolean
        ' Without full cost information only pumps are listed, which matches AddObjectCostRows
        ' giving such rows only the pump energy database category.
        If ShowFullCostInfo() Then Return True
        Return JctObj(JctIndex).JctType = JunctionTypeEnum.PUMP
    End Function

    ''' <summary>
    ''' Adds one row at the end of the grid with its row ID, outline level and label, and returns
    ''' its index. A label at level 3 goes in the item column, otherwise in the object column.
    ''' </summary>
    Private Function AddCostApplyRow(ByVal PipeOrJctType As Integer, ByVal ObjIndex As Integer, ByVal CatType As catEnum, ByVal ItemString As String, ByVal Label As String, ByVal Level As Integer) As Integer
        Dim Row As Integer
        With GRD_CostApply
            .AddItem("")
            Row = .Rows - 1
            ' The row ID written here is what GetCategoryFromID, GetItemStringFromID,
            ' GetPipeOrJctTypeFromID and GetObjIndexFromID later read back in the event handlers.
            .RowData(Row) = BuildRowID(PipeOrJctType, ObjIndex, CatType, -9999, ItemString)
            ' Levels 0 to 2 become outline nodes by being marked as subtotals with an outline
            ' level. Level 3 items are plain rows that fall under the last node above them, and
            ' only group rows are bold.
            If Level < 3 Then
                .TextMatrix(Row, grdcolObjType) = Label
                .IsSubtotal(Row) = True
                .RowOutlineLevel(Row) = Level
                If Level = 0 Then .Cell(CellPropertySettings.flexcpFontBold, Row, grdcolObjType) = True
            Else
                .TextMatrix(Row, grdcolCatItemDesc) = Label
            End If
            ' Both item cells start as celltypeNone; callers then set the value cell's type, or
            ' the checkbox cell through SetDBCheck, for rows that take input.
            CommonControls.SetGridCellDataInteger(GRD_CostApply, celltypeEnum.celltypeNone, Row, grdcolCatItemDesc)
            CommonControls.SetGridCellDataInteger(GRD_CostApply, celltypeEnum.celltypeNone, Row, grdcolCatItemValue)
        End With
        Return Row
    End Function

    ''' <summary>
    ''' Adds the object row and its categories: cost databases, energy cost databases (pumps),
    ''' multipliers, maximum cost groups (pumps and control valves) and service duration.
    ''' PipeOrJctType is 0 for a pipe and the junction type otherwise.
    ''' </summary>
    Private Sub AddObjectCostRows(ByVal PipeOrJctType As Integer, ByVal ObjIndex As Integer)
        Dim Row As Integer
        Dim Label As String
        Dim CostType As optobjCostTypeEnum

        ' The label shows the object's Number property, not its index in PipeObj or JctObj.
        If PipeOrJctType = 0 Then
            Label = "Pipe P" & ToSTR(PipeObj(ObjIndex).Number)
        Else
            Label = "Junction J" & ToSTR(JctObj(ObjIndex).Number)
        End If
        Row = AddCostApplyRow(PipeOrJctType, ObjIndex, catEnum.catNone, "", Label, 1)

        ' Categories are added in this order: cost databases (full information only), then energy
        ' databases (pumps only). Without full information a pump therefore shows only its energy
        ' databases.
        If ShowFullCostInfo() Then AddCostDBRows(PipeOrJctType, ObjIndex, catEnum.catCostDBs)
        If PipeOrJctType = JunctionTypeEnum.PUMP Then AddCostDBRows(PipeOrJctType, ObjIndex, catEnum.catEnergyCostDBs)
        If Not ShowFullCostInfo() Then Exit Sub

        'MULTIPLIERS
        Row = AddCostApplyRow(PipeOrJctType, ObjIndex, catEnum.catMultipliers, "", GetCatName(catEnum.catMultipliers), 2)
        ' The units row is marked by UnitsFlag as its item string. Its value is shown as stored
        ' and is picked from a units drop-down that BeforeEdit fills.
        Row = AddCostApplyRow(PipeOrJctType, ObjIndex, catEnum.catMultipliers, UnitsFlag, GetItemText(catEnum.catMultipliers, UnitsFlag), 3)
        If PipeOrJctType = 0 Then
            GRD_CostApply.TextMatrix(Row, grdcolCatItemValue) = PipeObj(ObjIndex).CostMultUnits
        Else
            GRD_CostApply.TextMatrix(Row, grdcolCatItemValue) = JctObj(ObjIndex).CostMultUnits
        End If
        CommonControls.SetGridCellDataInteger(GRD_CostApply, celltypeEnum.celltypeDropDown, Row, grdcolCatItemValue)
        ' There is one row per cost type from Material through MaxMonetary. The item string is the
        ' cost type number as text, so AfterEdit can turn it back into the cost type with CInt;
        ' for example, cost type 2 is stored as "2".
        For CostType = optobjCostTypeEnum.optobjCostTypeMaterial To optobjCostTypeEnum.optobjCostTypeMaxMonetary
            Row = AddCostApplyRow(PipeOrJctType, ObjIndex, catEnum.catMultipliers, ToSTR(CInt(CostType)), GetItemText(catEnum.catMultipliers, ToSTR(CInt(CostType))), 3)
            If PipeOrJctType = 0 Then
                GRD_CostApply.TextMatrix(Row, grdcolCatItemValue) = ToSTR(PipeObj(ObjIndex).GetCostMult(CostType))
            Else
                GRD_CostApply.TextMatrix(Row, grdcolCatItemValue) = ToSTR(JctObj(ObjIndex).GetCostMult(CostType))
            End If
            CommonControls.SetGridCellDataInteger(GRD_CostApply, celltypeEnum.celltypeMult, Row, grdcolCatItemValue)
        Next CostType

        'MAXIMUM COST GROUPS
        If PipeOrJctType = JunctionTypeEnum.PUMP Or PipeOrJctType = JunctionTypeEnum.CONTROL_VALVE Then
            Row = AddCostApplyRow(PipeOrJctType, ObjIndex, catEnum.catMaxCostGroups, "", GetCatName(catEnum.catMaxCostGroups), 2)
            For CostType = optobjCostTypeEnum.optobjCostTypeMaterial To optobjCostTypeEnum.optobjCostTypeMaxMonetary
                Row = AddCostApplyRow(PipeOrJctType, ObjIndex, catEnum.catMaxCostGroups, ToSTR(CInt(CostType)), GetItemText(catEnum.catMaxCostGroups, ToSTR(CInt(CostType))), 3)
                GRD_CostApply.TextMatrix(Row, grdcolCatItemValue) = JctObj(ObjIndex).GetMaxCostGroup(CostType)
                CommonControls.SetGridCellDataInteger(GRD_CostApply, celltypeEnum.celltypeDropDown, Row, grdcolCatItemValue)
            Next CostType
        End If

        'SERVICE DURATION
        Row = AddCostApplyRow(PipeOrJctType, ObjIndex, catEnum.catService, "", GetCatName(catEnum.catService), 2)
        Row = AddCostApplyRow(PipeOrJctType, ObjIndex, catEnum.catService, UnitsFlag, GetItemText(catEnum.catService, UnitsFlag), 3)
        If PipeOrJctType = 0 Then
            GRD_CostApply.TextMatrix(Row, grdcolCatItemValue) = PipeObj(ObjIndex).ServiceUnits
        Else
            GRD_CostApply.TextMatrix(Row, grdcolCatItemValue) = JctObj(ObjIndex).ServiceUnits
        End If
        CommonControls.SetGridCellDataInteger(GRD_CostApply, celltypeEnum.celltypeDropDown, Row, grdcolCatItemValue)
        Row = AddCostApplyRow(PipeOrJctType, ObjIndex, catEnum.catService, StartFlag, GetItemText(catEnum.catService, StartFlag), 3)
        If PipeOrJctType = 0 Then
            GRD_CostApply.TextMatrix(Row, grdcolCatItemValue) = ServiceTimeText(PipeObj(ObjIndex).ServiceStart)
        Else
            GRD_CostApply.TextMatrix(Row, grdcolCatItemValue) = ServiceTimeText(JctObj(ObjIndex).ServiceStart)
        End If
        CommonControls.SetGridCellDataInteger(GRD_CostApply, celltypeEnum.celltypeStartStop, Row, grdcolCatItemValue)
        Row = AddCostApplyRow(PipeOrJctType, ObjIndex, catEnum.catService, EndFlag, GetItemText(catEnum.catService, EndFlag), 3)
        If PipeOrJctType = 0 Then
            GRD_CostApply.TextMatrix(Row, grdcolCatItemValue) = ServiceTimeText(PipeObj(ObjIndex).ServiceEnd)
        Else
            GRD_CostApply.TextMatrix(Row, grdcolCatItemValue) = ServiceTimeText(JctObj(ObjIndex).ServiceEnd)
        End If
        CommonControls.SetGridCellDataInteger(GRD_CostApply, celltypeEnum.celltypeStartStop, Row, grdcolCatItemValue)
    End Sub

    ''' <summary>
    ''' A service time of 0 (not given) shows as an empty cell.
    ''' </summary>
    Private Function ServiceTimeText(ByVal ServiceTime As Single) As String
        ' A stored 0 shows as an empty cell, and AfterEdit turns an empty cell back into 0, so a
        ' blank entry is both stored and shown the same way.
        If ServiceTime = 0 Then Return ""
        Return ToSTR(ServiceTime)
    End Function

    ''' <summary>
    ''' Adds a database category with its "all databases" and "selected databases" rows and one
    ''' checkbox row per database, checked from the object's (or range set's) selection.
    ''' </summary>
    Private Sub AddCostDBRows(ByVal PipeOrJctType As Integer, ByVal ObjIndex As Integer, ByVal CatType As catEnum)
        Dim Row As Integer
        Dim AllSelected As Boolean
        Dim DBIndex As Integer
        Dim NumDBs As Integer
        Dim DBDesc As String
        Dim IsEnergy As Boolean = (CatType = catEnum.catEnergyCostDBs)

        ' The "all" choice is read once. The "all" and "selected" rows get opposite checks from
        ' it, and it decides how every database row below is checked.
        AllSelected = IsAllDBsSelectedForRow(PipeOrJctType, ObjIndex, IsEnergy)

        Row = AddCostApplyRow(PipeOrJctType, ObjIndex, CatType, "", GetCatName(CatType), 2)
        Row = AddCostApplyRow(PipeOrJctType, ObjIndex, CatType, AllFlag, GetItemText(CatType, AllFlag), 3)
        SetDBCheck(Row, AllSelected, celltypeEnum.celltypeDBAll_True, celltypeEnum.celltypeDBAll_False)
        Row = AddCostApplyRow(PipeOrJctType, ObjIndex, CatType, SelectedFlag, GetItemText(CatType, SelectedFlag), 3)
        SetDBCheck(Row, Not AllSelected, celltypeEnum.celltypeDBAll_True, celltypeEnum.celltypeDBAll_False)

        ' The list counted depends on the category: energy databases for the energy category,
        ' junction databases for any positive type code, and pipe databases for a pipe (0) and
        ' also for a range set (-1).
        If IsEnergy Then
            NumDBs = mvarNumEnergyCostDBs
        ElseIf PipeOrJctType > 0 Then
            NumDBs = mvarNumJctCostDBs
        Else
            NumDBs = mvarNumPipeCostDBs
        End If
        ' The database index becomes the row's item string, but the object's selection is looked
        ' up and changed by the database description, not by its index.
        For DBIndex = 1 To NumDBs
            DBDesc = GetRowCostDBDesc(PipeOrJctType, CatType, DBIndex)
            Row = AddCostApplyRow(PipeOrJctType, ObjIndex, CatType, ToSTR(DBIndex), DBDesc, 3)
            ' While "all" is on, every database row is shown unchecked and OwnerDrawCell draws it
            ' grey, since individual choices are not used.
            If AllSelected Then
                SetDBCheck(Row, False, celltypeEnum.celltypeDBSelect_True, celltypeEnum.celltypeDBSelect_False)
            Else
                SetDBCheck(Row, IsDBUsedForRow(PipeOrJctType, ObjIndex, DBDesc, IsEnergy), celltypeEnum.celltypeDBSelect_True, celltypeEnum.celltypeDBSelect_False)
            End If
        Next DBIndex
    End Sub

    ''' <summary>
    ''' Sets the checkbox and the matching cell type together. The DBAll types mark the "all" and
    ''' "selected" rows, the DBSelect types mark database rows, and OwnerDrawCell looks for the
    ''' DBSelect types when deciding what to grey.
    ''' </summary>
    Private Sub SetDBCheck(ByVal Row As Integer, ByVal Checked As Boolean, ByVal TrueType As celltypeEnum, ByVal FalseType As celltypeEnum)
        With GRD_CostApply
            If Checked Then
                .Cell(CellPropertySettings.flexcpChecked, Row, grdcolDBAllSelect) = CellCheckedSettings.flexChecked
                CommonControls.SetGridCellDataInteger(GRD_CostApply, TrueType, Row, grdcolDBAllSelect)
            Else
                .Cell(CellPropertySettings.flexcpChecked, Row, grdcolDBAllSelect) = CellCheckedSettings.flexUnchecked
                CommonControls.SetGridCellDataInteger(GRD_CostApply, FalseType, Row, grdcolDBAllSelect)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Converts a row's database index to a description. A range set falls through to the pipe
    ''' database list, the same list AddCostDBRows counted.
    ''' </summary>
    Private Function GetRowCostDBDesc(ByVal PipeOrJctType As Integer, ByVal CatType As catEnum, ByVal DBIndex As Integer) As String
        If CatType = catEnum.catEnergyCostDBs Then
            Return GetGridCostDBDesc(COMPDATA.objtypesEnum.objtypeEnergy, DBIndex)
        ElseIf PipeOrJctType > 0 Then
            Return GetGridCostDBDesc(COMPDATA.objtypesEnum.objtypeJct, DBIndex)
        Else
            Return GetGridCostDBDesc(COMPDATA.objtypesEnum.objtypePipe, DBIndex)
        End If
    End Function

    ''' <summary>
    ''' Dispatches on the type code: -1 for the range set, 0 for a pipe, and any other value for a
    ''' junction, where IsEnergy picks the energy selection.
    ''' </summary>
    Private Function IsAllDBsSelectedForRow(ByVal PipeOrJctType As Integer, ByVal ObjIndex As Integer, ByVal IsEnergy As Boolean) As Boolean
        If PipeOrJctType = -1 Then
            Return IsRangeSetAllCostDBsSelected(ObjIndex)
        ElseIf PipeOrJctType = 0 Then
            Return PipeObj(ObjIndex).IsAllCostDBsSelected
        Else
            Return JctObj(ObjIndex).IsAllCostDBsSelected(IsEnergy)
        End If
    End Function

    Private Function IsDBUsedForRow(ByVal PipeOrJctType As Integer, ByVal ObjIndex As Integer, ByVal DBDesc As String, ByVal IsEnergy As Boolean) As Boolean
        If PipeOrJctType = -1 Then
            Return IsRangeSetCostDBUsed(ObjIndex, DBDesc)
        ElseIf PipeOrJctType = 0 Then
            Return PipeObj(ObjIndex).IsCostDBUsed(DBDesc)
        Else
            Return JctObj(ObjIndex).IsCostDBUsed(DBDesc, IsEnergy)
        End If
    End Function

    ''' <summary>
    ''' Sets the database selection of the row's object: all databases ("%ALL%"), none (a fresh
    ''' specific selection), or one database added or removed.
    ''' </summary>
    Private Sub SetDBSelectionForRow(ByVal PipeOrJctType As Integer, ByVal ObjIndex As Integer, ByVal IsEnergy As Boolean, ByVal DBDesc As String, ByVal Selected As Boolean)
        ' For "%ALL%" the selection is cleared first. Choosing "all" then adds "%ALL%" as the only
        ' entry; choosing "selected" removes "%ALL%" from the already cleared selection, leaving
        ' none.
        If PipeOrJctType = -1 Then
            If DBDesc = "%ALL%" Then ClearAllRangeSetCostDBs(ObjIndex)
            If Selected Then AddRangeSetCostDB(ObjIndex, DBDesc) Else RemoveRangeSetCostDB(ObjIndex, DBDesc)
        ElseIf PipeOrJctType = 0 Then
            If DBDesc = "%ALL%" Then PipeObj(ObjIndex).ClearAllCostDBs()
            If Selected Then PipeObj(ObjIndex).AddCostDB(DBDesc) Else PipeObj(ObjIndex).RemoveCostDB(DBDesc)
        Else
            If DBDesc = "%ALL%" Then JctObj(ObjIndex).ClearAllCostDBs(IsEnergy)
            If Selected Then JctObj(ObjIndex).AddCostDB(DBDesc, IsEnergy) Else JctObj(ObjIndex).RemoveCostDB(DBDesc, IsEnergy)
        End If
    End Sub

    ''' <summary>
    ''' Clicking the checkbox column of a database category: the "all" and "selected" rows act as
    ''' a pair of options, and a database row toggles (only while "selected" is on).
    ''' </summary>
    Private Sub GRD_CostApply_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_CostApply.Click
        If EXE_Mode Then On Error Resume Next

        Dim Row, r As Integer
        Dim CatType As catEnum
        Dim ItemString As String
        Dim PipeOrJctType, ObjIndex As Integer
        Dim IsEnergy As Boolean

        With GRD_CostApply
            ' Row 0 is the header.
            Row = .Row
            If Row < 1 Then Exit Sub
            SetOptionCaptions()
            ' Only the checkbox column is handled here; value cells are edited through BeforeEdit
            ' and AfterEdit.
            If .Col <> grdcolDBAllSelect Then Exit Sub
            CatType = GetCategoryFromID(CStr(.RowData(Row)))
            If CatType <> catEnum.catCostDBs And CatType <> catEnum.catEnergyCostDBs Then Exit Sub
            ItemString = GetItemStringFromID(CStr(.RowData(Row)))
            If ItemString = "None" Then Exit Sub
            ' The viewer version does not change selections, and BeforeEdit cancels its edits in
            ' the same way.
            If ViewerVersion Then Exit Sub
            PipeOrJctType = GetPipeOrJctTypeFromID(CStr(.RowData(Row)))
            ObjIndex = GetObjIndexFromID(CStr(.RowData(Row)))
            IsEnergy = (CatType = catEnum.catEnergyCostDBs)

            Select Case ItemString
                Case AllFlag, SelectedFlag
                    ' The whole category lies below its category row: the "all" row, the
                    ' "selected" row, then the database rows.
                    Dim FirstRow As Integer = FindFirstRowOfCategory()
                    For r = FirstRow To .Rows - 1
                        ' The scan stops at the first row of another category or object, so only
                        ' this object's database category is rewritten.
                        If GetCategoryFromID(CStr(.RowData(r))) <> CatType Or GetObjIndexFromID(CStr(.RowData(r))) <> ObjIndex Then Exit For
                        Select Case GetItemStringFromID(CStr(.RowData(r)))
                            Case "None"
                            Case AllFlag
                                SetDBCheck(r, ItemString = AllFlag, celltypeEnum.celltypeDBAll_True, celltypeEnum.celltypeDBAll_False)
                            Case SelectedFlag
                                SetDBCheck(r, ItemString = SelectedFlag, celltypeEnum.celltypeDBAll_True, celltypeEnum.celltypeDBAll_False)
                            Case Else
                                ' Database rows are unchecked for both choices: under "all" they
                                ' are unused, and "selected" starts with nothing chosen.
                                SetDBCheck(r, False, celltypeEnum.celltypeDBSelect_True, celltypeEnum.celltypeDBSelect_False)
                        End Select
                    Next r
                    ' "All" stores the single entry "%ALL%"; "selected" starts with no database.
                    SetDBSelectionForRow(PipeOrJctType, ObjIndex, IsEnergy, "%ALL%", ItemString = AllFlag)
                Case Else
                    ' While "all" is on, clicking a greyed database row does nothing.
                    If IsAllDBsSelectedForRow(PipeOrJctType, ObjIndex, IsEnergy) Then Exit Sub
                    If .Cell(CellPropertySettings.flexcpChecked, Row, grdcolDBAllSelect) = CellCheckedSettings.flexChecked Then
                        SetDBCheck(Row, False, celltypeEnum.celltypeDBSelect_True, celltypeEnum.celltypeDBSelect_False)
                    Else
                        SetDBCheck(Row, True, celltypeEnum.celltypeDBSelect_True, celltypeEnum.celltypeDBSelect_False)
                    End If
                    ' The new check state is stored in the object through AfterEdit, the same path
                    ' an edit takes; AfterEdit reads the checkbox state that was just set.
                    GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(Row, grdcolDBAllSelect))
            End Select
            ' Repainting lets OwnerDrawCell update the grey state of this category's database rows
            ' after a switch between "all" and "selected".
            .Invalidate()
        End With
    End Sub

    ''' <summary>
    ''' Only the value cells of items can be edited; database checkboxes change by clicking. A
    ''' drop-down cell gets its list here: multiplier units, service time units, or the maximum
    ''' cost groups of the junction's type.
    ''' </summary>
    Private Sub GRD_CostApply_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CostApply.BeforeEdit
        If EXE_Mode Then On Error Resume Next

        Dim CatType As catEnum
        Dim ItemString As String
        Dim ObjIndex As Integer

        With GRD_CostApply
            ' Edits are refused in the viewer version, outside the value column and on the header
            ' row.
            If ViewerVersion Or e.Col <> grdcolCatItemValue Or e.Row < 1 Then
                e.Cancel = True
                Exit Sub
            End If
            ItemString = GetItemStringFromID(CStr(.RowData(e.Row)))
            CatType = GetCategoryFromID(CStr(.RowData(e.Row)))
            ' Group, object and category rows and database rows cannot be typed into; database
            ' choices change only by clicking.
            If ItemString = "None" Or CatType = catEnum.catNone Or CatType = catEnum.catCostDBs Or CatType = catEnum.catEnergyCostDBs Then
                e.Cancel = True
                Exit Sub
            End If

            ' The list is cleared first, so multiplier values and service times get a plain text
            ' editor. Only units rows and maximum cost group rows get a drop-down.
            .ComboList = ""
            Select Case CatType
                Case catEnum.catMultipliers
                    If ItemString = UnitsFlag Then .ComboList = GetGridComboUnitString(UnitsConversion.UnitsConstants.U_FRACTION)
                Case catEnum.catService
                    If ItemString = UnitsFlag Then .ComboList = GetGridComboUnitString(cPreferredUnitEnum.PREFTime)
                Case catEnum.catMaxCostGroups
                    ObjIndex = GetObjIndexFromID(CStr(.RowData(e.Row)))
                    .ComboList = BuildMaxCostGroupList(JctObj(ObjIndex).JctType, CType(CInt(ItemString), optobjCostTypeEnum))
            End Select
            ' These record the cell being edited; AfterEdit resets both to 0 when the edit ends.
            RowOnFocus = e.Row
            ColOnFocus = e.Col
        End With
    End Sub

    ''' <summary>
    ''' "None" and the names of the workspace groups made for this junction type and cost type.
    ''' </summary>
    Private Function BuildMaxCostGroupList(ByVal JctType As Integer, ByVal CostType As optobjCostTypeEnum) As String
        Dim GroupType As CGroup.grouptypeEnum
        Dim List As String = "None"
        Dim GroupIndex As Integer

        ' Any type other than a pump is treated as a control valve, which is safe because only
        ' pumps and control valves get maximum cost group rows. Any cost type other than material
        ' or installation maps to the maintenance group type.
        If JctType = JunctionTypeEnum.PUMP Then
            Select Case CostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial : GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial
                Case optobjCostTypeEnum.optobjCostTypeInstallation : GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall
                Case Else : GroupType = CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint
            End Select
        Else
            Select Case CostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial : GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial
                Case optobjCostTypeEnum.optobjCostTypeInstallation : GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVInstall
                Case Else : GroupType = CGroup.grouptypeEnum.grouptypeMaxCostCVMaint
            End Select
        End If

        ' Builds the pipe-separated list the grid uses for a drop-down. For example, two matching
        ' groups named A and B give "None|A|B".
        For GroupIndex = 1 To WkspGroups.NumGroups
            If WkspGroups(GroupIndex).GroupType = GroupType Then List = List & "|" & WkspGroups(GroupIndex).GroupName
        Next GroupIndex
        Return List
    End Function

    ''' <summary>
    ''' A choice from a drop-down list is taken as soon as the list closes.
    ''' </summary>
    Private Sub GRD_CostApply_ComboCloseUp(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CostApply.ComboCloseUp
        GRD_CostApply.FinishEditing(True)
    End Sub

    ''' <summary>
    ''' Stores an edited cell in its object: a database checkbox, a multiplier or its units, a
    ''' maximum cost group (moving the other members of the old and new groups with it), or a
    ''' service time or its units.
    ''' </summary>
    Private Sub GRD_CostApply_AfterEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CostApply.AfterEdit
        If EXE_Mode Then On Error Resume Next

        Dim CatType As catEnum
        Dim ItemString As String
        Dim PipeOrJctType, ObjIndex As Integer
        Dim CellText As String
        Dim CostType As optobjCostTypeEnum
        Dim OldGroup, NewGroup As String
        Dim ServiceTime As Single

        ' The focus markers are cleared before any early exit, so they never outlive the edit.
        RowOnFocus = 0
        ColOnFocus = 0

        With GRD_CostApply
            If e.Row < 1 Then Exit Sub
            CatType = GetCategoryFromID(CStr(.RowData(e.Row)))
            ItemString = GetItemStringFromID(CStr(.RowData(e.Row)))
            If CatType = catEnum.catNone Or ItemString = "None" Then Exit Sub
            PipeOrJctType = GetPipeOrJctTypeFromID(CStr(.RowData(e.Row)))
            ObjIndex = GetObjIndexFromID(CStr(.RowData(e.Row)))
            ' Rows without an object, such as group rows with index -1, change nothing.
            If ObjIndex < 0 Then Exit Sub
            CellText = .TextMatrix(e.Row, e.Col)

            Select Case CatType
                Case catEnum.catCostDBs, catEnum.catEnergyCostDBs
                    If e.Col <> grdcolDBAllSelect Then Exit Sub
                    ' The "all" and "selected" rows are already stored by the Click handler. Only
                    ' a database row reaches this point, and its item string is turned back into
                    ' an index with CInt.
                    If ItemString = AllFlag Or ItemString = SelectedFlag Then Exit Sub
                    SetDBSelectionForRow(PipeOrJctType, ObjIndex, CatType = catEnum.catEnergyCostDBs, GetRowCostDBDesc(PipeOrJctType, CatType, CInt(ItemString)),
                                         .Cell(CellPropertySettings.flexcpChecked, e.Row, grdcolDBAllSelect) = CellCheckedSettings.flexChecked)

                Case catEnum.catMultipliers
                    If e.Col <> grdcolCatItemValue Then Exit Sub
                    If ItemString = UnitsFlag Then
                        If PipeOrJctType = 0 Then PipeObj(ObjIndex).CostMultUnits = CellText Else JctObj(ObjIndex).CostMultUnits = CellText
                    Else
                        CostType = CType(CInt(ItemString), optobjCostTypeEnum)
                        If PipeOrJctType = 0 Then
                            ' Val reads the leading number of the text, so "1.5x" stores 1.5 and
                            ' text with no number stores 0.
                            PipeObj(ObjIndex).SetCostMult(CostType, CSingle(Val(CellText)))
                        Else
                            JctObj(ObjIndex).SetCostMult(CostType, CSingle(Val(CellText)))
                        End If
                    End If

                Case catEnum.catMaxCostGroups
                    ' Pipes (0) and the range set (-1) have no maximum cost groups.
                    If e.Col <> grdcolCatItemValue Or PipeOrJctType <= 0 Then Exit Sub
                    CostType = CType(CInt(ItemString), optobjCostTypeEnum)
                    NewGroup = CellText
                    ' An empty or "EMPTY_VALUE" choice is stored as "None", the first entry of
                    ' every group list.
                    If NewGroup = "EMPTY_VALUE" Or Len(NewGroup) = 0 Then NewGroup = "None"
                    OldGroup = JctObj(ObjIndex).GetMaxCostGroup(CostType)
                    ' Nothing changes when the same group is picked again. Otherwise
                    ' CheckJctsInMaxCostGroup runs with both group names before this junction's
                    ' own group changes, and UpdateMaxCostGroupInfo follows for that cost type.
                    If OldGroup <> NewGroup Then
                        CheckJctsInMaxCostGroup(ObjIndex, CostType, OldGroup, NewGroup, True)
                        JctObj(ObjIndex).SetMaxCostGroup(CostType, NewGroup)
                        UpdateMaxCostGroupInfo(CostType)
                    End If
                    ' The cell is rewritten with the stored name, so a blank choice shows as
                    ' "None".
                    .TextMatrix(e.Row, e.Col) = NewGroup

                Case catEnum.catService
                    If e.Col <> grdcolCatItemValue Then Exit Sub
                    If ItemString = UnitsFlag Then
                        If PipeOrJctType = 0 Then PipeObj(ObjIndex).ServiceUnits = CellText Else JctObj(ObjIndex).ServiceUnits = CellText
                    Else
                        ' An empty cell stores 0, which ServiceTimeText shows as blank again.
                        ServiceTime = 0
                        If Len(CellText) > 0 Then ServiceTime = CSingle(Val(CellText))
                        If ItemString = StartFlag Then
                            If PipeOrJctType = 0 Then PipeObj(ObjIndex).ServiceStart = ServiceTime Else JctObj(ObjIndex).ServiceStart = ServiceTime
                        ElseIf ItemString = EndFlag Then
                            If PipeOrJctType = 0 Then PipeObj(ObjIndex).ServiceEnd = ServiceTime Else JctObj(ObjIndex).ServiceEnd = ServiceTime
                        End If
                    End If
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Database rows of a category whose "all databases" option is on are drawn grey: they are
    ''' not used one by one.
    ''' </summary>
    Private Sub GRD_CostApply_OwnerDrawCell(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.OwnerDrawCellEventArgs) Handles GRD_CostApply.OwnerDrawCell
        If EXE_Mode Then On Error Resume Next

        Dim CellType As celltypeEnum
        Dim CatType As catEnum
        Dim PipeOrJctType, ObjIndex As Integer

        ' Only the checkbox cells of database rows are candidates, recognised by the DBSelect cell
        ' types that SetDBCheck sets.
        If e.Row < 1 Or e.Col <> grdcolDBAllSelect Then Exit Sub
        CellType = GetGridCellDataInteger(GRD_CostApply, e.Row, e.Col)
        If CellType <> celltypeEnum.celltypeDBSelect_True And CellType <> celltypeEnum.celltypeDBSelect_False Then Exit Sub
        With GRD_CostApply
            CatType = GetCategoryFromID(CStr(.RowData(e.Row)))
            PipeOrJctType = GetPipeOrJctTypeFromID(CStr(.RowData(e.Row)))
            ObjIndex = GetObjIndexFromID(CStr(.RowData(e.Row)))
        End With
        If ObjIndex < 0 Then Exit Sub
        ' The current "all" state is read for every redraw, so the grey follows the object's
        ' selection without storing any extra state.
        If IsAllDBsSelectedForRow(PipeOrJctType, ObjIndex, CatType = catEnum.catEnergyCostDBs) Then
            ' The new style copies the back colour, font, alignment and wrapping of the cell's
            ' style and changes only the text colour to grey.
            Dim GreyStyle As New C1.Win.C1FlexGrid.CellStyle
            GreyStyle.BackColor = e.Style.BackColor
            GreyStyle.Font = e.Style.Font
            GreyStyle.TextAlign = e.Style.TextAlign
            GreyStyle.WordWrap = e.Style.WordWrap
            GreyStyle.ForeColor = Color.Gray
            e.Style = GreyStyle
        End If
    End Sub

End Class
