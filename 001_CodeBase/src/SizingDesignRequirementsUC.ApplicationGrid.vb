' Fills the two C1 FlexGrid grids on the sizing design-requirements control and writes value edits
' back into the constraint collections. LoadObjectsIntoDRApplicationGridAndSelect rebuilds
' GRD_DesignReqApplication for one object type. It has one fixed name column, plus a type column
' for junctions, and one column per constraint set of that type. For pipes, rows are outlined
' under common-size group headers, and pipes outside those groups go under "Not in Group".
' SetupDRGrid rebuilds GRD_DesignRequirements with a header row and one row per constraint set,
' then calls SetDRGridAlignment to format and show it. GRD_DesignRequirements_AfterEdit treats a
' grid row number as the constraint-set index, so row order must match set order.
Imports System.Math
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Public Class SizingDesignRequirementsUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Rebuilds the application grid from scratch for the given type and then runs shared header
    ''' and checkbox setup on the result. In that grid, RowData tells the rows apart: 0 marks a
    ''' group header, -1 marks an empty-group placeholder, and any other value is the pipe object
    ''' index or junction tag of that row. LocalObjectType is passed ByRef but is only read.
    ''' </summary>
    Private Sub LoadObjectsIntoDRApplicationGridAndSelect(ByRef LocalObjectType As constraintTypeEnum)

        Dim I As Integer
        Dim NumRows, FirstNdx, Row, Col As Integer
        ' Both arrays run from 0 to MaxPipeIndex, but every loop starts at 1, so slot 0 is never
        ' filled or read.
        Dim SortedPipeTags(MaxPipeIndex) As Integer
        Dim SortPtr(MaxPipeIndex) As Integer
        Dim SortedObjNums() As Integer
        Dim NumObjs, NumFound As Integer
        Dim PipeNdx As Integer
        Dim JctNdx As Integer
        Dim JctTag As Integer
        Dim CB_Col As Integer

        Dim GroupNdx As Integer

        Select Case LocalObjectType

            ' -------------------------------------------
            ' apply design requirements to grouped pipes
            ' -------------------------------------------
            Case constraintTypeEnum.constraintPipes

                ' ----------------------------------------------------
                ' gather and sort all pipes by increasing pipe number 
                ' ----------------------------------------------------
                If MaxPipeIndex > 0 Then
                    ' Pairs each pipe number with its object index. After the sort, SortPtr(I) is
                    ' the object index of the I-th pipe in number order. For example, numbers 7,
                    ' 3, 5 at indexes 1, 2, 3 in the increasing order the heading describes give
                    ' SortedPipeTags 3, 5, 7 and SortPtr 2, 3, 1.
                    For I = 1 To MaxPipeIndex
                        SortedPipeTags(I) = PipeObj(I).Number
                        SortPtr(I) = I
                    Next I
                    Sort_Integer_Array_With_IntegerData(SortedPipeTags, SortPtr, MaxPipeIndex, False)
                End If

                ' -------------------------------------------------------
                ' set up an array to keep track of which pipes have been 
                ' assigned to a group
                ' -------------------------------------------------------
                Dim PipeTagAssigned(MaxPipeIndex) As Boolean
                Dim GroupPipeTags(MaxPipeIndex) As Integer
                Dim GroupPipeObjNdxs(MaxPipeIndex) As Integer

                With GRD_DesignReqApplication
                    ' ---------------------------------
                    ' clear grid and add first rows
                    ' ---------------------------------
                    .Visible = False
                    .Clear()
                    .Cols = 1
                    .Rows = 1
                    .FixedCols = 1
                    .FixedRows = 1
                    .AllowDragging = AllowDraggingEnum.None
                    FirstNdx = 1
                    NumObjs = MaxPipeIndex
                    ReDim SortedObjNums(MaxPipeIndex)
                    FillPipeArray(ObjSelectEnum.ObjSelectAll, SortedObjNums, NumFound, True, -1)

                    ' ---------------------------------------------
                    ' now handle each group with common size rings
                    ' ---------------------------------------------
                    Row = 0
                    ' Column 0 holds the pipe or group name, and columns 1 to N hold one per pipe
                    ' constraint set. The header row is row 0 and is bolded across all of them.
                    .Cols = PipeConstraints.NumConstraintSets + 1
                    .Cell(CellPropertySettings.flexcpFontBold, Row, 0, Row, .Cols - 1) = True
                    ' Only common-size groups create sections. Pipes that belong only to groups of
                    ' other types stay unassigned and end up under "Not in Group".
                    For GroupNdx = 1 To WkspGroups.NumGroups
                        If WkspGroups(GroupNdx).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then
                            ' --------------------
                            ' add group name row
                            ' --------------------
                            .AddItem("")
                            Row = Row + 1
                            NumRows = Row
                            ' A group header row is a subtotal row with RowData 0. That zero is
                            ' what the collapse loop and the final SetHeaderRowByColumn loop look
                            ' for.
                            .IsSubtotal(Row) = True
                            .RowOutlineLevel(Row) = -1
                            .Cell(CellPropertySettings.flexcpText, Row, 0) = WkspGroups(GroupNdx).GroupName
                            .RowData(Row) = 0
                            .Cell(CellPropertySettings.flexcpFontBold, Row, 0, Row, .Cols - 1) = True

                            ' -----------------------------
                            ' add rows for pipes in group
                            ' -----------------------------
                            If WkspGroups(GroupNdx).NumPipes <> 0 Then
                                ' ReDim without Preserve gives fresh arrays sized to this group,
                                ' with slot 0 unused. This discards the MaxPipeIndex-sized arrays
                                ' declared above.
                                ReDim GroupPipeTags(WkspGroups(GroupNdx).NumPipes)
                                ReDim GroupPipeObjNdxs(WkspGroups(GroupNdx).NumPipes)
                                For I = 1 To WkspGroups(GroupNdx).NumPipes
                                    GroupPipeTags(I) = WkspGroups(GroupNdx).PipeTag(I)
                                    ' The group's default indexer returns the object index of its
                                    ' I-th pipe, kept alongside that pipe's tag so that both move
                                    ' together in the sort.
                                    GroupPipeObjNdxs(I) = WkspGroups(GroupNdx)(I)
                                Next I

                                ' ---------------------------------------------------
                                ' add a row for each pipe in group and mark as used
                                ' ---------------------------------------------------
                                Sort_Integer_Array_With_IntegerData(GroupPipeTags, GroupPipeObjNdxs, WkspGroups(GroupNdx).NumPipes, False)
                                For I = 1 To WkspGroups(GroupNdx).NumPipes
                                    PipeNdx = GroupPipeObjNdxs(I)
                                    PipeTagAssigned(PipeNdx) = True
                                    .AddItem("")
                                    Row = Row + 1
                                    .IsSubtotal(Row) = False
                                    .RowOutlineLevel(Row) = 1
                                    .Cell(CellPropertySettings.flexcpText, Row, 0) = PipeObj(PipeNdx).NumberAndName(True, 1, True)
                                    ' The pipe object index is always at least 1, so a pipe row
                                    ' can never be mistaken for a header (0) or a placeholder
                                    ' (-1).
                                    .RowData(Row) = PipeNdx
                                Next
                            Else
                                ' An empty group still gets one child row, marked with RowData -1,
                                ' so the header has something to expand. The -1 keeps that row
                                ' from being read as a pipe or a header.
                                .AddItem("")
                                Row = Row + 1
                                .IsSubtotal(Row) = False
                                .RowOutlineLevel(Row) = 1
                                .Cell(CellPropertySettings.flexcpText, Row, 0) = "No pipes in group"
                                .RowData(Row) = -1
                            End If
                        End If
                    Next

                    ' --------------------------
                    ' form "Not in Group" group
                    ' --------------------------
                    Dim PipeNotInGroupsExist As Boolean = False
                    ' Stops at the first unassigned pipe. If every pipe was placed, or
                    ' MaxPipeIndex is 0, no "Not in Group" header is added.
                    For PipeNdx = 1 To MaxPipeIndex
                        If Not PipeTagAssigned(PipeNdx) Then
                            PipeNotInGroupsExist = True
                            Exit For
                        End If
                    Next PipeNdx
                    If PipeNotInGroupsExist Then
                        .AddItem("")
                        Row = Row + 1
                        NumRows = Row
                        .IsSubtotal(Row) = True
                        .RowOutlineLevel(Row) = -1
                        .Cell(CellPropertySettings.flexcpText, Row, 0) = "Not in Group"
                        .Cell(CellPropertySettings.flexcpFontBold, Row, 0, Row, .Cols - 1) = True
                        .RowData(Row) = 0
                        ' ------------------------------------
                        ' add all unassigned pipes to this group
                        ' ------------------------------------
                        For I = 1 To MaxPipeIndex
                            ' Walking through SortPtr instead of 1..MaxPipeIndex lists the
                            ' ungrouped pipes in the same sorted number order as the first loop.
                            PipeNdx = SortPtr(I)
                            If Not PipeTagAssigned(PipeNdx) Then
                                PipeTagAssigned(PipeNdx) = True
                                .AddItem("")
                                Row = Row + 1
                                .IsSubtotal(Row) = False
                                .RowOutlineLevel(Row) = 1
                                .Cell(CellPropertySettings.flexcpText, Row, 0) = PipeObj(PipeNdx).NumberAndName(True, 1, True)
                                .RowData(Row) = PipeNdx
                            End If
                        Next
                    End If

                    ' Runs only after every header, pipe and placeholder row exists, so all rows
                    ' get colored.
                    SetDRApplicationGridColors()

                    ' -----------------------------------
                    ' collapse the group rows
                    ' -----------------------------------
                    For I = 1 To .Rows - 1
                        ' Collapses every row with RowData 0, which covers each group header and
                        ' "Not in Group". Only a header whose name text is exactly "Pipes Sized
                        ' Independently" stays expanded. Pipe rows and -1 placeholders are never
                        ' touched.
                        If .RowData(I) = 0 And .TextMatrix(I, 0) <> "Pipes Sized Independently" Then .IsCollapsed(I) = True
                    Next

                    .GridLines = GridStyleSettings.flexGridFlatHorz
                    ' Column 0 carries the outline tree, so the expand and collapse symbols sit
                    ' next to the group names.
                    .OutlineCol = 0 ' column number of outline bar
                    .OutlineBar = OutlineBarSettings.flexOutlineBarSymbols

                    ' Fixed header cells are centered, and data cells are aligned left-bottom, in
                    ' every column, including the name column.
                    For Col = 0 To .Cols - 1
                        .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterCenter
                        .ColAlignment(Col) = AlignmentSettings.flexAlignLeftBottom
                    Next Col
                    SizeGridGeneric(GRD_DesignReqApplication, 10, 0, False, False)
                    .Visible = True
                End With

                ' ------------------------------------------------------
                ' apply design requirements to grouped pumps
                ' ------------------------------------------------------
            Case constraintTypeEnum.constraintPumps

                ' Pumps get a flat list with no groups, outline or collapse. Each junction
                ' returned by FillJctArray becomes one row.
                With GRD_DesignReqApplication
                    .Visible = False
                    .Clear()
                    .FixedCols = 1
                    .FixedRows = 1
                    .Cols = 1
                    .Rows = 1
                    .AllowDragging = AllowDraggingEnum.None
                    FirstNdx = 1

                    ' -----------------------------------------------------------------
                    ' for now add junctions in tag order (- note no design groups for pump CVs)
                    ' -----------------------------------------------------------------
                    ReDim SortedObjNums(MaxJctIndex)
                    FillJctArray(ObjSelectEnum.ObjSelectAll, SortedObjNums, NumFound, True, -1, 17)
                    ' The loop bound is the count FillJctArray reports, so only the entries it
                    ' filled are read from SortedObjNums.
                    NumObjs = NumFound

                    Row = 0
                    .Cols = PumpConstraints.NumConstraintSets + 1
                    .Cell(CellPropertySettings.flexcpFontBold, Row, 0, Row, .Cols - 1) = True

                    ' --------------------------------------------------
                    ' one row per junction with constraints
                    ' --------------------------------------------------
                    For JctNdx = FirstNdx To NumObjs
                        ' The value from SortedObjNums is used both as the JctObj index and as the
                        ' row's RowData.
                        JctTag = SortedObjNums(JctNdx)
                        .AddItem("")
                        Row = Row + 1
                        .Cell(CellPropertySettings.flexcpText, Row, 0) = JctObj(JctTag).NumberAndName(True, 1, True)
                        .RowData(Row) = JctTag
                        ' Pump rows are bolded across every column. The CV branch below leaves its
                        ' rows in normal weight.
                        .Cell(CellPropertySettings.flexcpFontBold, Row, 0, Row, .Cols - 1) = True
                    Next JctNdx

                    For Col = 0 To .Cols - 1
                        .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterCenter
                        .ColAlignment(Col) = AlignmentSettings.flexAlignLeftBottom
                    Next Col

                    SizeGridGeneric(GRD_DesignReqApplication, 10, 0, False, False)

                    .Visible = True

                End With

                ' --------------------------------------------
                ' apply design requirements to grouped cvs
                ' --------------------------------------------
            Case constraintTypeEnum.constraintCVs

                With GRD_DesignReqApplication
                    .Visible = False
                    ' -------------------------------------------------
                    '  note FixedCols must be set prior to Clear call
                    ' -------------------------------------------------
                    .FixedCols = 1
                    .FixedRows = 1
                    .Clear()
                    .Cols = 1
                    .Rows = 1
                    .AllowDragging = AllowDraggingEnum.None
                    FirstNdx = 1

                    ' -----------------------------------------------------------------
                    ' for now add junctions in tag order (- note no design groups for pump CVs)
                    ' -----------------------------------------------------------------
                    ReDim SortedObjNums(MaxJctIndex)
                    FillJctArray(ObjSelectEnum.ObjSelectAll, SortedObjNums, NumFound, True, -1, 9)
                    NumObjs = NumFound

                    ' ------------
                    ' set up grid
                    ' ------------
                    Row = 0
                    ' Same layout as pumps, with one name column and one column per CV constraint
                    ' set. Only the CV constraint count and the FillJctArray argument differ.
                    .Cols = CVConstraints.NumConstraintSets + 1
                    .Cell(CellPropertySettings.flexcpFontBold, Row, 0, Row, .Cols - 1) = True

                    ' --------------------------------------------------
                    ' one row per junction with constraints (cvs legal)
                    ' --------------------------------------------------
                    For JctNdx = FirstNdx To NumObjs
                        JctTag = SortedObjNums(JctNdx)
                        .AddItem("")
                        Row = Row + 1
                        .Cell(CellPropertySettings.flexcpText, Row, 0) = JctObj(JctTag).NumberAndName(True, 1, True)
                        .RowData(Row) = JctTag
                    Next JctNdx

                    For Col = 0 To .Cols - 1
                        .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterCenter
                        .ColAlignment(Col) = AlignmentSettings.flexAlignLeftBottom
                    Next Col
                    SizeGridGeneric(GRD_DesignReqApplication, 10, 0, False, False)
                    .Visible = True
                End With

                ' --------------------------------------------
                ' apply design requirements to junctions
                ' --------------------------------------------
            Case constraintTypeEnum.constraintJcts
                With GRD_DesignReqApplication
                    .Visible = False
                    ' Junctions use two fixed columns, name and junction type. Their constraint
                    ' columns therefore start at 2 instead of 1, which CB_Col reflects below.
                    .FixedCols = 2
                    .FixedRows = 1
                    .Clear()
                    .Cols = 2
                    .Rows = 1
                    .AllowDragging = AllowDraggingEnum.None
                    FirstNdx = 1
                    NumObjs = MaxJctIndex
                    ReDim SortedObjNums(MaxJctIndex)
                    FillJctArray(ObjSelectEnum.ObjSelectAll, SortedObjNums, NumFound, True, -1, 0)

                    ' ------------
                    ' set up grid
                    ' ------------
                    Row = 0
                    ' The column count is the constraint sets plus the two fixed columns. For
                    ' example, 3 sets give columns 0 to 4.
                    .Cols = JctConstraints.NumConstraintSets + 2
                    .Cell(CellPropertySettings.flexcpFontBold, Row, 0, Row, .Cols - 1) = True

                    ' --------------------------------------------------
                    ' one row per junction with constraints (gen constr)
                    ' --------------------------------------------------
                    For JctNdx = FirstNdx To NumObjs
                        JctTag = SortedObjNums(JctNdx)
                        ' Only junctions flagged as using general constraints get a row, so the
                        ' grid can have fewer rows than junctions returned.
                        If JctObj(JctTag).JctUsesGeneralConstraints Then
                            .AddItem("")
                            Row = Row + 1
                            .Cell(CellPropertySettings.flexcpText, Row, 0) = JctObj(JctTag).NumberAndName(True, 1, True)
                            .Cell(CellPropertySettings.flexcpText, Row, 1) = JunctionTypeText(JctObj(JctTag).JctType)
                            ' Only the name cell is bolded here. The type cell in column 1 keeps
                            ' normal weight.
                            .Cell(CellPropertySettings.flexcpFontBold, Row, 0) = True
                            .RowData(Row) = JctTag
                        End If
                    Next JctNdx

                    For Col = 0 To .Cols - 1
                        .FixedAlignment(Col) = AlignmentSettings.flexAlignCenterCenter
                        .ColAlignment(Col) = AlignmentSettings.flexAlignLeftBottom
                    Next Col
                    SizeGridGeneric(GRD_DesignReqApplication, 10, 0, False, False)
                    .Visible = True
                End With

        End Select

        ' ------------------------------------------
        ' update column headers to account for
        ' editable cell format entry
        ' -----------------------------------------
        UpdateDRApplicationGridHeaders()
        With GRD_DesignReqApplication
            If LocalObjectType = constraintTypeEnum.constraintJcts Then
                ' CB_Col is the first constraint column: 2 for junctions because of the extra type
                ' column, and 1 for every other type.
                CB_Col = 2
            Else
                CB_Col = 1
            End If
            For Col = CB_Col To .Cols - 1
                ' Each constraint column from CB_Col to the last gets ShowHideCheckboxes called
                ' with True. The fixed name and type columns are skipped.
                ShowHideCheckboxes(Col, True)
            Next

            ' --------------------------------------------------------------
            ' allow 0.0 constraint (to clear) on pipe design requirements
            ' --------------------------------------------------------------
            If LocalObjectType = constraintTypeEnum.constraintPipes Then
                For I = 1 To .Rows - 1
                    ' RowData 0 picks out the group headers and "Not in Group". Pipe rows and the
                    ' -1 placeholder rows are left alone.
                    If .RowData(I) = 0 Then
                        For Col = 1 To .Cols - 1
                            SetHeaderRowByColumn(GRD_DesignReqApplication, I, Col)
                        Next
                    End If
                Next
            End If
        End With

    End Sub

    Private Sub LoadPipesIntoListAndSelect()

        If EXE_Mode Then
            On Error Resume Next
        End If

    End Sub

    Private Sub LoadJctsIntoListAndSelect(ByVal JType As Integer)
    End Sub

    Private Sub UpdateObjTotalLabel()

    End Sub

    Private Sub CMB_DesignReqParams_SelectedIndexChanged_DEAD(ByVal sender As Object, ByVal e As System.EventArgs)

        If LoadFlag = True Then Exit Sub

    End Sub

    ''' <summary>
    ''' Hides both panels while GRD_DesignRequirements is rebuilt for the given type, then shows
    ''' them again at the end. The delete button is disabled because the rebuilt grid has no row
    ''' selected. LocalObjectType is ByRef but only read.
    ''' </summary>
    Private Sub SetupDRGrid(ByRef LocalObjectType As constraintTypeEnum)

        Dim Row, I As Integer

        PNL_DefineDR.Visible = False
        PNL_AssignDR.Visible = False

        With GRD_DesignRequirements
            .InitAFTGrid(Me.Name, True)
            .Visible = False
            .Clear()
            ' Setting Rows to 0 and then adding one row leaves exactly one row. FixedRows = 1 then
            ' turns that row into the header. InitCellDataStructForRow prepares that row before
            ' the header text is written.
            .Rows = 0
            .AddItem("")
            .InitCellDataStructForRow(.Rows - 1)
            .FixedRows = 1
            .FixedCols = 1
            ' Column 0 is a fixed selector column, and columns 1 to 6 are Name, Parameter,
            ' Location, Max/Min, Value and Units. Value (5) gets no combo editor, so it takes free
            ' text, which AfterEdit parses.
            .Cols = 7
            ' ------------------------
            ' first row (header row)
            ' ------------------------
            Row = 0
            .TextMatrix(Row, 1) = "Name"
            .TextMatrix(Row, 2) = "Parameter"
            .TextMatrix(Row, 3) = "Location"
            .TextMatrix(Row, 4) = "Max/Min"
            .TextMatrix(Row, 5) = "Value"
            .TextMatrix(Row, 6) = "Units"
            Call SetGridCellBold(GRD_DesignRequirements, True, Row, 0, Row, 6)
            ' -----------------
            ' set up col editors
            ' -----------------
            .ColumnCollection(2).Editor = CMB_DesignReqEditor ' param
            .ColumnCollection(3).Editor = CMB_DesignReqEditor ' Location
            .ColumnCollection(4).Editor = CMB_DesignReqEditor ' Max/Min
            .ColumnCollection(6).Editor = CMB_DesignReqEditor ' Units
        End With


        Select Case LocalObjectType

            ' -------------------------------------------
            ' assign design requirements to grouped pipes
            ' -------------------------------------------
            Case constraintTypeEnum.constraintPipes

                ' -------------------------------------
                ' add all pipe constraints to grid (if any)
                ' -------------------------------------
                If Not PipeConstraints.NumConstraintSets <= 0 Then
                    With GRD_DesignRequirements
                        For I = 1 To PipeConstraints.NumConstraintSets
                            Call AddDRItemToGrid(PipeConstraints, I, True, False)
                        Next
                    End With
                End If

            ' --------------------------------------------
            ' apply design requirements to grouped pumps
            ' --------------------------------------------
            Case constraintTypeEnum.constraintPumps

                With GRD_DesignRequirements
                    If Not PumpConstraints.NumConstraintSets <= 0 Then
                        For I = 1 To PumpConstraints.NumConstraintSets
                            Call AddDRItemToGrid(PumpConstraints, I, True, False)
                        Next
                    End If
                End With

            ' --------------------------------------------
            ' apply design requirements to grouped cvs
            ' --------------------------------------------
            Case constraintTypeEnum.constraintCVs

                With GRD_DesignRequirements
                    If Not CVConstraints.NumConstraintSets <= 0 Then
                        For I = 1 To CVConstraints.NumConstraintSets
                            Call AddDRItemToGrid(CVConstraints, I, True, False)
                        Next
                    End If
                End With

            ' --------------------------------------------
            ' apply design requirements to junctions
            ' --------------------------------------------
            Case constraintTypeEnum.constraintJcts

                With GRD_DesignRequirements
                    If Not JctConstraints.NumConstraintSets <= 0 Then
                        For I = 1 To JctConstraints.NumConstraintSets
                            ' The junction branch is the only one that passes True as the last
                            ' AddDRItemToGrid argument. The other three pass False.
                            Call AddDRItemToGrid(JctConstraints, I, True, True)
                        Next
                    End If
                End With


        End Select

        ' SetDRGridAlignment also makes the grid visible again, since it was hidden at the start
        ' of this method.
        SetDRGridAlignment()
        BTN_DeleteDR.Enabled = False
        PNL_DefineDR.Visible = True
        PNL_AssignDR.Visible = True
    End Sub

    ''' <summary>
    ''' With the row unselected, the whole row gets a Window background. If the parameter cell still
    ''' reads "&lt;select parameter&gt;", its text turns red and columns 3 to 6 are shaded with the
    ''' Control color; otherwise the text and those cells go back to normal colors. With the row
    ''' selected, the whole row takes ActiveCaption, and text colors are left as they were. DRIndex
    ''' is ByRef but only read.
    ''' </summary>
    Private Sub SetDRGridRowColors(ByRef DRIndex As Integer)

        Select Case GRD_DesignRequirements.IsSelected(DRIndex)
            Case False
                ' -------------------------
                ' designreq row not selected
                ' -------------------------
                Call SetGridCellColor(GRD_DesignRequirements, System.Drawing.SystemColors.Window, DRIndex, 0, DRIndex, GRD_DesignRequirements.Cols - 1)
                If GRD_DesignRequirements.TextMatrix(DRIndex, 2) = "<select parameter>" Then
                    ' ----------------------
                    ' parameter not selected
                    ' ----------------------
                    Call SetGridTextColor(GRD_DesignRequirements, System.Drawing.Color.Red, DRIndex, 2)
                    Call SetGridCellColor(GRD_DesignRequirements, System.Drawing.SystemColors.Control, DRIndex, 3, DRIndex, 6)
                Else
                    ' ----------------
                    ' Color is good
                    ' ----------------
                    Call SetGridTextColor(GRD_DesignRequirements, System.Drawing.SystemColors.WindowText, DRIndex, 2)
                    Call SetGridCellColor(GRD_DesignRequirements, System.Drawing.SystemColors.Window, DRIndex, 3, DRIndex, 6)
                End If

            Case True
                ' ----------------------
                ' designreq row selected
                ' ----------------------
                Call SetGridCellColor(GRD_DesignRequirements, System.Drawing.SystemColors.ActiveCaption, DRIndex, 0, DRIndex, GRD_DesignRequirements.Cols - 1)
                Call SetGridCellColor(GRD_DesignRequirements, System.Drawing.SystemColors.ActiveCaption, DRIndex, 2)
        End Select

    End Sub

    Private Sub SetDRGridAlignment()

        Dim Col As Integer

        ' --------------------------------------------
        ' handle all other cells
        ' --------------------------------------------
        With GRD_DesignRequirements
            .DrawBottomBorder(0, 0, 0, 6, 1)
            ' Columns 0 to 4 and Units are centered or left-aligned, while Value (5) is
            ' right-aligned so the numbers line up.
            Call SetGridColAlignment(GRD_DesignRequirements, TextAlignEnum.CenterCenter, 0, 1, TextAlignEnum.CenterCenter)
            For Col = 1 To 4
                Call SetGridColAlignment(GRD_DesignRequirements, TextAlignEnum.LeftCenter, Col, 1, TextAlignEnum.CenterCenter)
            Next
            Call SetGridColAlignment(GRD_DesignRequirements, TextAlignEnum.RightCenter, 5, 1, TextAlignEnum.CenterCenter)
            Call SetGridColAlignment(GRD_DesignRequirements, TextAlignEnum.LeftCenter, 6, 1, TextAlignEnum.CenterCenter)
            .AutoSizeCols(0, 6, 20)
            ' Moving the current cell to 0,0 and then to -1,-1 leaves the grid scrolled to the top
            ' with no current cell, which fits the delete button being disabled in SetupDRGrid.
            .TopRow = 0
            .Row = 0
            .Col = 0
            .Row = -1
            .Col = -1
            .AllowSorting = AllowSortingEnum.None
            .Visible = True
        End With

    End Sub


    ''' <summary>
    ''' Ignores edits on the header row, meaning e.Row of 0 or less. Only the Value column (5)
    ''' changes data: it writes into ConstraintValue(1) of constraint set e.Row in whichever
    ''' collection ActiveDesignReqObjType selects. For example, entering "150" in row 2 while pipes
    ''' are active sets PipeConstraints.ConstraintSet(2).ConstraintValue(1) to 150.
    ''' </summary>
    Private Sub GRD_DesignRequirements_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_DesignRequirements.AfterEdit

        Dim Row As Integer

        With GRD_DesignRequirements

            If (e.Row > 0) Then
                Row = e.Row
            Else : Exit Sub
            End If

        End With

        ' Edits to any other column write nothing here, but they still fall through to the header
        ' update and autosize below.
        Select Case e.Col

                ' -------------------
                ' value column edited
                ' -------------------
            Case 5
                ' -----------------------------------------
                ' convert value into coded number and store
                ' -----------------------------------------
                Select Case ActiveDesignReqObjType

                    Case constraintTypeEnum.constraintPipes
                        ' An empty cell stores 0.0 without calling the parse. Non-empty text goes
                        ' through the three-argument CSingle overload. The same pattern repeats
                        ' for pumps, CVs and junctions.
                        If Len(GRD_DesignRequirements.TextMatrix(Row, 5)) <= 0 Then
                            PipeConstraints.ConstraintSet(Row).ConstraintValue(1) = 0.0!
                        Else
                            PipeConstraints.ConstraintSet(Row).ConstraintValue(1) = CSingle(GRD_DesignRequirements.TextMatrix(Row, 5), False, False)
                        End If

                    Case constraintTypeEnum.constraintPumps
                        If Len(GRD_DesignRequirements.TextMatrix(Row, 5)) <= 0 Then
                            PumpConstraints.ConstraintSet(Row).ConstraintValue(1) = 0.0!
                        Else
                            PumpConstraints.ConstraintSet(Row).ConstraintValue(1) = CSingle(GRD_DesignRequirements.TextMatrix(Row, 5), False, False)
                        End If

                    Case constraintTypeEnum.constraintCVs
                        If Len(GRD_DesignRequirements.TextMatrix(Row, 5)) <= 0 Then
                            CVConstraints.ConstraintSet(Row).ConstraintValue(1) = 0.0!
                        Else
                            CVConstraints.ConstraintSet(Row).ConstraintValue(1) = CSingle(GRD_DesignRequirements.TextMatrix(Row, 5), False, False)
                        End If

                    Case constraintTypeEnum.constraintJcts
                        If Len(GRD_DesignRequirements.TextMatrix(Row, 5)) <= 0 Then
                            JctConstraints.ConstraintSet(Row).ConstraintValue(1) = 0.0!
                        Else
                            JctConstraints.ConstraintSet(Row).ConstraintValue(1) = CSingle(GRD_DesignRequirements.TextMatrix(Row, 5), False, False)
                        End If
                End Select

            Case Else


        End Select
        ' Runs after every accepted edit, whatever column was changed.
        UpdateDRApplicationGridHeaders()
        ' Autosizes columns 1 to 6, leaving the fixed column 0 at its current width, then repaints
        ' the grid.
        GRD_DesignRequirements.AutoSizeCols(1, 6, 20)
        GRD_DesignRequirements.Refresh()

    End Sub

End Class
