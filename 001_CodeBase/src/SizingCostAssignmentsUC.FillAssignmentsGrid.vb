' Rebuilds the size and cost assignments grid from scratch while the grid is hidden and a wait
' cursor is shown. It first builds two fixed header rows of merged captions: an "Automated Size"
' column and two columns grouped under "Do Not Size". It then adds a highlighted "Pipes" group row
' at outline level 0, followed by one outline-level-1 row per entry read from the pipe array.
' ShowRowCostImages fills each pipe row's cost columns. Finally it centres the cell pictures,
' autosizes the columns, clears the selection, blocks sorting and shows the grid again.
Partial Public Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

    Private Sub FillSizeCostAssignmentsGrid_DEAD()

        Dim MinRowIndex, Row, objindex, i, RowIdent, MinColIndex, EntryIdent As Integer
        Dim ChangeOrderStringArray(29) As String
        Dim ChangeOrderIntArray(29) As Integer
        Dim sen As String

        Dim PipeArray() As Integer
        Dim PipeIndex As Integer
        Dim NumPipes As Integer

        Dim GridRange As C1.Win.C1FlexGrid.CellRange

        ' Four-space prefix that indents the "Pipes" group caption.
        sen = "    "

        ' Kept so the original cursor can be restored once the grid is built.
        Dim SaveCursor As System.Windows.Forms.Cursor = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        With GRD_SizeCostAssignments
            ' The grid stays hidden during the rebuild so rows are not repainted one by one; it is
            ' shown again at the end.
            .Visible = False
            .Clear()
            .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
            ' Column 0 serves as the outline column (OutlineCol = 0), and the three columns after
            ' it are centre-aligned.
            .Rows = 2
            .Cols = 1 + 3
            MinRowIndex = -1

            .MergeCells = C1.Win.C1FlexGrid.Classic.MergeSettings.flexMergeFree

            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(3) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter

            .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSimple
            .OutlineCol = 0

            .InitAFTGrid(Me.Name, True)
            .FixedRows = 2

            ' Rows 0 and 1 of this column get the same data, so free merging shows them as one
            ' two-row header cell.
            .MergeCol(grdcolSizeObjNotExist) = True
            GridRange = GRD_SizeCostAssignments.GetCellRange(0, grdcolSizeObjNotExist, 1, grdcolSizeObjNotExist)
            GridRange.Data = "Automated" & vbCrLf & "Size"
            .DrawLeftBorder(0, grdcolSizeObjNotExist, 1, grdcolSizeObjNotExist, 1)
            .DrawRightBorder(0, grdcolSizeObjNotExist, 1, grdcolSizeObjNotExist, 1)
            .DrawRightBorder(1, grdcolObjType, 1, grdcolSizeObjNotExist, 1)

            ' Both "Do Not Size" columns in row 0 get the same text and merge into one caption,
            ' while row 1 keeps a separate sub-caption for each column.
            .MergeRow(0) = True
            GridRange = GRD_SizeCostAssignments.GetCellRange(0, grdcolDontSizeIncCost, 0, grdcolDontSizeNoCost)
            GridRange.Data = "Do Not Size"
            .DrawBottomBorder(0, grdcolDontSizeIncCost, 0, grdcolDontSizeIncCost, 1)

            .Row = 1
            .Col = grdcolDontSizeIncCost
            .TextMatrix(.Row, .Col) = "Include Cost"
            .DrawRightBorder(1, grdcolDontSizeIncCost, 1, grdcolDontSizeIncCost, 1)

            .Col = grdcolDontSizeNoCost
            .TextMatrix(.Row, .Col) = "No Cost"

            ' A single space gives rows 0 and 1 equal content, so they merge into one empty header
            ' block.
            .MergeCol(grdcolObjType) = True
            GridRange = GRD_SizeCostAssignments.GetCellRange(0, grdcolObjType, 1, grdcolObjType)
            GridRange.Data = " "
            .DrawBottomBorder(0, grdcolObjType, 0, grdcolSizeObjNotExist, 2)
            .DrawBottomBorder(1, grdcolDontSizeIncCost, 1, grdcolDontSizeNoCost, 2)


            ' MinRowIndex tracks the last filled row. It starts at 1, the last header row, and is
            ' bumped after each AddItem, so it always equals Rows - 1.
            MinRowIndex = .Rows - 1
            MinColIndex = 1

            'Load the pipe list
            PipeIndex = MaxPipeIndex
            ' FillPipeArray fills the pipe indices and count. The loop below reads elements 1
            ' through MaxPipeIndex, so element 0 is never used.
            ReDim PipeArray(MaxPipeIndex)
            WORKMOD.FillPipeArray(ObjSelectEnum.ObjSelectAll, PipeArray, NumPipes, True, -1)


            'PIPES
            .AddItem("")
            .InitCellDataStructForRow(.Rows - 1)
            MinRowIndex = MinRowIndex + 1
            ' The group caption is written across the whole row range, and merging the row shows
            ' it as one banner.
            .MergeRow(MinRowIndex) = True
            GridRange = GRD_SizeCostAssignments.GetCellRange(MinRowIndex, grdcolObjType, MinRowIndex, .Cols - 1)
            GridRange.Data = sen & "Pipes"
            .IsSubtotal(MinRowIndex) = True
            .RowOutlineLevel(MinRowIndex) = 0
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, MinRowIndex, 0, MinRowIndex, .Cols - 1) = Color.Yellow
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpFontBold, MinRowIndex, grdcolObjType) = True

            CommonControls.SetGridCellColor(GRD_SizeCostAssignments, Color.LightYellow, MinRowIndex, 0, MinRowIndex, .Cols - 1)
            CommonControls.SetGridCellBold(GRD_SizeCostAssignments, True, MinRowIndex, grdcolObjType)
            CommonControls.SetGridCellAlignment(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, MinRowIndex, grdcolObjType)

            .DrawTopBorder(MinRowIndex, 0, MinRowIndex, .Cols, 1)
            .DrawBottomBorder(MinRowIndex, 0, MinRowIndex, .Cols, 1)

            ' For example, with MaxPipeIndex = 3, rows 3, 4 and 5 hold PipeArray(1), PipeArray(2)
            ' and PipeArray(3) nested under the Pipes row 2.
            For i = MinColIndex To PipeIndex
                objindex = PipeArray(i)

                'Insert a blank row
                .AddItem("")
                .InitCellDataStructForRow(.Rows - 1)
                MinRowIndex = MinRowIndex + 1
                .TextMatrix(MinRowIndex, grdcolObjType) = PipeObj(objindex).NumberAndName(True, 1, True)
                .IsSubtotal(MinRowIndex) = True
                .RowOutlineLevel(MinRowIndex) = 1

                ' Fills the cost columns of the new row for the pipe at objindex.
                ShowRowCostImages(sizecostTypeEnum.sizecostPipes, objindex, MinRowIndex)
            Next


            CommonControls.SetGridColAlignment(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, grdcolSizeObjNotExist, 2, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            CommonControls.SetGridColAlignment(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, grdcolDontSizeIncCost, 2, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)
            CommonControls.SetGridColAlignment(GRD_SizeCostAssignments, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter, grdcolDontSizeNoCost, 2, C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter)


            ' Picture alignment applies to the current cell, so each row and column is made
            ' current in turn. This centres the images placed by ShowRowCostImages.
            For i = 1 To GRD_SizeCostAssignments.Rows - 1
                .Row = i
                .Col = grdcolSizeObjNotExist
                .CellPictureAlignment = C1.Win.C1FlexGrid.Classic.PictureAlignmentSettings.flexPicAlignCenterCenter
                .Col = grdcolDontSizeIncCost
                .CellPictureAlignment = C1.Win.C1FlexGrid.Classic.PictureAlignmentSettings.flexPicAlignCenterCenter
                .Col = grdcolDontSizeNoCost
                .CellPictureAlignment = C1.Win.C1FlexGrid.Classic.PictureAlignmentSettings.flexPicAlignCenterCenter
            Next

            ' Autosizing runs after all text is in place so the widths fit the final content.
            .AutoSizeCol(0)
            .AutoSizeCol(1)
            .AutoSizeCol(2)
            .AutoSizeCol(3)

            .TopRow = 0
            ' Setting Row and Col to -1 leaves no cell selected when the grid is shown.
            .Row = -1
            .Col = -1

            'Prohibit sorting
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None

            .Visible = True

        End With

        System.Windows.Forms.Cursor.Current = SaveCursor

    End Sub

End Class
