' Sizes, places, colours and borders the controls and cells of GRD_SizeCostAssignments, with the
' layout chosen by the active size-cost object type (pipes, pumps, CVs or junctions).
' ShowHidePlaceButtons stretches the right-hand button holder to start where the grid's individual
' or material block begins, then calls SetButtonLocations to lay the option buttons over the row-2
' header cells of the four size-option columns. The header routines work on fixed rows 0 to 2. The
' row routines style one data row at a time, and row colouring gives way to GridSelectionArray.
' Group counts from GetNumCommonSizeGroups set how many columns each group span covers.
Imports C1.Win.C1FlexGrid.Classic

Partial Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

#Region "declarations"

#End Region
#Region "methods"
    ''' <summary>
    ''' For junctions the right-hand button holder is hidden. For other types it is resized to run
    ''' from the right edge of the column just before the individual block (pipes) or the material
    ''' block (other types) to the parent's right edge. In every case it then re-places the option
    ''' buttons and repaints the grid.
    ''' </summary>
    Private Sub ShowHidePlaceButtons()
        Dim iSplitRow As Integer
        Dim iSplitCol As Integer
        Dim iSplitScrollx As Integer
        Dim iTemp As Integer

        With GRD_SizeCostAssignments
            iSplitRow = .Row
            iSplitCol = .Col
            iSplitScrollx = .ScrollPosition.X
            If .ScrollBarsVisible = System.Windows.Forms.ScrollBars.Horizontal Then
                iSplitScrollx = 0
            End If

            Select Case ActiveSizeCostObjType
                Case Is = sizecostTypeEnum.sizecostJcts
                    'special case -can't have derived costs for junctions. never show right buttons.
                    FRM_ButtonHolder.Visible = False
                Case Else
                    ' Setting .Row to 0 moves the grid's current row as a side effect, so code
                    ' that relies on the earlier cursor row finds it changed after this call.
                    .Row = 0
                    If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
                        ' The left edge plus the width of the row-0 cell just before the block
                        ' gives that column's right edge, which is where the button holder should
                        ' begin. For example, a left of 240 and a width of 60 give iTemp = 300.
                        iTemp = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, _
                                                            0, grdcolIndidual - 1) + _
                                GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, _
                                                                0, grdcolIndidual - 1)
                    Else
                        iTemp = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, _
                                                            0, grdcolMaterialStart - 1) + _
                                GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, _
                                                                0, grdcolMaterialStart - 1)
                    End If

                    ' At 5000 or more the holder keeps its current width. A holder without a
                    ' parent is also left as it is, since there is no width to measure against.
                    ' Example: a parent width of 800 and iTemp = 300 give a holder width of (800 -
                    ' 300) + 3 = 503.
                    If iTemp < 5000 Then
                        If FRM_ButtonHolder.Parent Is Nothing Then
                        Else
                            FRM_ButtonHolder.Width = (FRM_ButtonHolder.Parent.Width - iTemp) + 3
                            ' Puts the move-button holder directly left of the button holder.
                            ' SetButtonLocations, called below, then docks it to Fill.
                            FRM_MoveButtonHolder.Left = FRM_ButtonHolder.Left - FRM_MoveButtonHolder.Width
                        End If
                    End If

                    ' The move-selected button and its picture appear only for pipes.
                    If ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
                        BTN_MoveSelected.Visible = True
                        PIC_MoveSelected.Visible = True
                    Else
                        BTN_MoveSelected.Visible = False
                        PIC_MoveSelected.Visible = False
                    End If
                    FRM_ButtonHolder.Visible = True

            End Select
            ' Runs for every type, including junctions whose holder was just hidden, so the option
            ' buttons always follow the current column widths.
            SetButtonLocations()
        End With
        ' Invalidate forces a repaint of the new colours and borders, and PerformLayout applies
        ' the changed sizes and visibility.
        GRD_SizeCostAssignments.Invalidate()
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' Places the four size-option buttons over the row-2 cells of their grid columns. Each button
    ''' copies BTN_NewGroup's top and height, sits 2 past its cell's left edge, and has a width
    ''' shrunk from the cell width. A button is hidden when that width falls below 50, so narrow
    ''' columns show no button rather than a clipped one.
    ''' </summary>
    Sub SetButtonLocations()

        ' Docked to Fill, the move holder takes up its container. BringToFront keeps it above its
        ' siblings in z-order.
        FRM_MoveButtonHolder.Dock = DockStyle.Fill
        FRM_MoveButtonHolder.BringToFront()

        ' AutoSize is turned off so the explicit Width and Height set below are not replaced by
        ' sizing based on content.
        BTN_AlwaysInclude.AutoSize = False
        BTN_SizeChanges.AutoSize = False
        BTN_IncludeNoSize.AutoSize = False
        BTN_NoInclude.AutoSize = False

        BTN_AlwaysInclude.Top = BTN_NewGroup.Top
        BTN_SizeChanges.Top = BTN_NewGroup.Top
        BTN_IncludeNoSize.Top = BTN_NewGroup.Top
        BTN_NoInclude.Top = BTN_NewGroup.Top
        BTN_AlwaysInclude.Height = BTN_NewGroup.Height
        BTN_SizeChanges.Height = BTN_NewGroup.Height
        BTN_IncludeNoSize.Height = BTN_NewGroup.Height
        BTN_NoInclude.Height = BTN_NewGroup.Height

        ' The +2 offset insets each button from its cell's left border.
        BTN_AlwaysInclude.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, _
                                                        2, grdcolSizeObjNotExist) + 2
        BTN_SizeChanges.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, _
                                                        2, grdcolSizeObjExisting) + 2
        BTN_IncludeNoSize.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, _
                                                        2, grdcolDontSizeIncCost) + 2
        BTN_NoInclude.Left = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpLeft, _
                                                        2, grdcolDontSizeNoCost) + 2


        ' Subtracting 4 leaves about 2 pixels of cell on each side. For example, a 60-wide cell
        ' gives a 56-wide visible button, while a 53-wide cell gives 49 and hides it.
        BTN_AlwaysInclude.Width = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, _
                                                        2, grdcolSizeObjNotExist) - 4
        If BTN_AlwaysInclude.Width < 50 Then
            BTN_AlwaysInclude.Visible = False
        Else
            BTN_AlwaysInclude.Visible = True
        End If

        ' The size-changes button needs both enough width and the pipes type; for other types it
        ' stays hidden whatever the column width.
        BTN_SizeChanges.Width = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, _
                                                        2, grdcolSizeObjExisting) - 4
        If BTN_SizeChanges.Width < 50 Then
            BTN_SizeChanges.Visible = False
        ElseIf ActiveSizeCostObjType = sizecostTypeEnum.sizecostPipes Then
            BTN_SizeChanges.Visible = True
        Else
            BTN_SizeChanges.Visible = False
        End If

        BTN_IncludeNoSize.Width = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, _
                                                        2, grdcolDontSizeIncCost) - 4
        If BTN_IncludeNoSize.Width < 50 Then
            BTN_IncludeNoSize.Visible = False
        Else
            BTN_IncludeNoSize.Visible = True
        End If

        ' This one subtracts 8, so its cell must be at least 58 wide for the button to show.
        BTN_NoInclude.Width = GRD_SizeCostAssignments.Cell(CellPropertySettings.flexcpWidth, _
                                                        2, grdcolDontSizeNoCost) - 8
        If BTN_NoInclude.Width < 50 Then
            BTN_NoInclude.Visible = False
        Else
            BTN_NoInclude.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Colours the fixed header rows. Row 0 is painted light gray across every column first, and
    ''' later calls overwrite sub-ranges in rows 1 and 2. Row 2 always uses ControlPaint.Light of
    ''' the row-1 colour, giving a paler second tier.
    ''' </summary>
    Private Sub SetGridHeaderColors(ByRef LocalObjectType As sizecostTypeEnum)
        Dim iNumGroups As Integer

        With GRD_SizeCostAssignments
            SetGridFixedBackColor(GRD_SizeCostAssignments, Color.LightGray, 0, 0, 0, .Cols - 1)

            Select Case LocalObjectType
                Case Is = sizecostTypeEnum.sizecostPipes
                    iNumGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

                    SetGridFixedBackColor(GRD_SizeCostAssignments, Color.LightBlue, 1, grdcolIndidual, 1, grdcolIndidual)
                    ' The guard is needed because with zero groups the end column would be one to
                    ' the left of the start column.
                    If iNumGroups > 0 Then
                        SetGridFixedBackColor(GRD_SizeCostAssignments, _
                                                Color.LightSteelBlue, 1, grdcolStartGroupNames, _
                                                1, grdcolStartGroupNames + iNumGroups - 1)
                        SetGridFixedBackColor(GRD_SizeCostAssignments, _
                                                ControlPaint.Light(Color.LightSteelBlue), 2, _
                                                grdcolStartGroupNames, _
                                                2, grdcolStartGroupNames + iNumGroups - 1)
                    End If
                ' For pumps and CVs the steel-blue band covers rows 1 and 2 from
                ' grdcolMaterialStart to the last column, spanning the material, installation and
                ' maintenance blocks together.
                Case Is = sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    'get number of columns to be added for groups - 4th level heading
                    If LocalObjectType = sizecostTypeEnum.sizecostPumps Then
                        iNumGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                        iNumGroups += GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                        iNumGroups += GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                    ElseIf LocalObjectType = sizecostTypeEnum.sizecostCVs Then
                        iNumGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                        iNumGroups += GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                        iNumGroups += GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                    End If
                    'seperate groups for material, install, maint
                    SetGridFixedBackColor(GRD_SizeCostAssignments, _
                                            Color.LightSteelBlue, 1, grdcolMaterialStart, _
                                            1, GRD_SizeCostAssignments.Cols - 1)
                    SetGridFixedBackColor(GRD_SizeCostAssignments, _
                                            ControlPaint.Light(Color.LightSteelBlue), 2, _
                                            grdcolMaterialStart, _
                                            2, GRD_SizeCostAssignments.Cols - 1)

            End Select

            ' This runs after the block colouring, so any overlap takes these colours. Pipes split
            ' the size options into a goldenrod pair and a pink pair in rows 1 and 2. Every other
            ' type gets one goldenrod span in row 1 only.
            Select Case LocalObjectType
                Case Is = sizecostTypeEnum.sizecostPipes
                    SetGridFixedBackColor(GRD_SizeCostAssignments, Color.PaleGoldenrod, 1, grdcolSizeObjNotExist, 1, grdcolSizeObjExisting)
                    SetGridFixedBackColor(GRD_SizeCostAssignments, ControlPaint.Light(Color.PaleGoldenrod), 2, grdcolSizeObjNotExist, 2, grdcolSizeObjExisting)
                    SetGridFixedBackColor(GRD_SizeCostAssignments, Color.LightPink, 1, grdcolDontSizeIncCost, 1, grdcolDontSizeNoCost)
                    SetGridFixedBackColor(GRD_SizeCostAssignments, ControlPaint.Light(Color.LightPink), 2, grdcolDontSizeIncCost, 2, grdcolDontSizeNoCost)

                Case Else
                    SetGridFixedBackColor(GRD_SizeCostAssignments, Color.PaleGoldenrod, 1, grdcolSizeObjNotExist, 1, grdcolDontSizeNoCost)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Colours one data row. If GridSelectionArray marks the row, the whole row takes the
    ''' ActiveCaption colour. Otherwise each column range takes the LightLight tint of its header
    ''' colour, so data cells read as paler versions of their headings.
    ''' </summary>
    Private Sub SetGridRowColors(ByRef LocalObjectType As sizecostTypeEnum, ByRef irow As Integer)
        Dim bContiguousSelect As Boolean
        Dim iNumGroups As Integer
        'selection can be in progress or the row can be already selected
        Const bNoContigSelection As Boolean = False
        ' Because the flag is Boolean, the ElseIf below is the only other case; a selected row
        ' never gets the type colours.
        bContiguousSelect = GridSelectionArray(irow)

        If bContiguousSelect = bNoContigSelection Then
            Select Case LocalObjectType
                Case Is = sizecostTypeEnum.sizecostPipes
                    iNumGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)

                    ' The object-type cell uses the grid's BackColorFixed so it matches the fixed
                    ' cells.
                    SetGridCellColor(GRD_SizeCostAssignments, GRD_SizeCostAssignments.BackColorFixed, irow, grdcolObjType, irow, grdcolObjType)
                    SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(Color.LightBlue) _
                                        , irow, grdcolIndidual, irow, grdcolIndidual)
                    SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(Color.LightSteelBlue) _
                                        , irow, grdcolStartGroupNames, irow, grdcolStartGroupNames + iNumGroups - 1)

                    SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(Color.PaleGoldenrod) _
                                        , irow, grdcolSizeObjNotExist, irow, grdcolSizeObjExisting)
                    SetGridCellColor(GRD_SizeCostAssignments, ControlPaint.LightLight(Color.LightPink), irow, _
                                                grdcolDontSizeIncCost, irow, grdcolDontSizeNoCost)

                ' Pumps and CVs tint everything from grdcolMaterialStart to the last column, then
                ' the size-option span from grdcolSizeObjNotExist to grdcolDontSizeNoCost.
                Case Is = sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs

                    SetGridCellColor(GRD_SizeCostAssignments, GRD_SizeCostAssignments.BackColorFixed, irow, grdcolObjType, irow, grdcolObjType)
                    SetGridCellColor(GRD_SizeCostAssignments, _
                                        ControlPaint.LightLight(Color.LightSteelBlue), irow, grdcolMaterialStart, _
                                        irow, GRD_SizeCostAssignments.Cols - 1)

                    SetGridCellColor(GRD_SizeCostAssignments, _
                                        ControlPaint.LightLight(Color.PaleGoldenrod), irow, grdcolSizeObjNotExist _
                                        , irow, grdcolDontSizeNoCost)
                ' Junctions and any other type give the two leading columns the fixed colour and
                ' fill the size-option span with LightGoldenrodYellow instead of a LightLight
                ' tint.
                Case Else
                    SetGridCellColor(GRD_SizeCostAssignments, GRD_SizeCostAssignments.BackColorFixed, irow, grdcolObjType, irow, grdcolObjType + 1)
                    SetGridCellColor(GRD_SizeCostAssignments, Color.LightGoldenrodYellow, irow, grdcolSizeObjNotExist, irow, grdcolDontSizeNoCost)
            End Select
        ElseIf bContiguousSelect = True Then
            SetGridCellColor(GRD_SizeCostAssignments, System.Drawing.SystemColors.ActiveCaption _
                                    , irow, grdcolObjType, irow, GRD_SizeCostAssignments.Cols - 1)
        End If
    End Sub

    ''' <summary>
    ''' Draws the header borders in four passes: the leading and group or cost columns, the row-0
    ''' size-option heading, the row-1 and row-2 size-option sub-headings, and a final set of
    ''' closing bottom borders. The last argument is 3 at the edges between main sections and 1
    ''' between sub-columns.
    ''' </summary>
    Private Sub SetGridHeaderBorders(ByRef LocalObjectType As sizecostTypeEnum)
        Dim iStartCol As Integer
        Dim icol As Integer
        Dim iNumGroups As Integer
        Dim iNumCols4thLevelHdr As Integer

        With GRD_SizeCostAssignments
            .DrawBottomBorder(0, grdcolObjType, 1)
            .DrawRightBorder(0, grdcolObjType, 3)

            Select Case LocalObjectType
                Case Is = sizecostTypeEnum.sizecostPipes
                    .DrawBottomBorder(0, grdcolObjType, 1)
                    .DrawRightBorder(0, grdcolObjType, 3)
                    'separate borders for selected individuals and derived groups
                    iNumGroups = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeCommonSize)
                    .DrawRightBorder(0, grdcolIndidual, 1)
                    .DrawBottomBorder(0, grdcolIndidual, 1)

                    .DrawRightBorder(1, grdcolIndidual, 2, grdcolIndidual, 1)
                    .DrawBottomBorder(1, grdcolIndidual, 1)

                    If iNumGroups > 0 Then
                        .DrawRightBorder(1, grdcolStartGroupNames, 1, grdcolStartGroupNames, 1)
                        .DrawBottomBorder(1, grdcolStartGroupNames, 1, grdcolStartGroupNames + iNumGroups - 1, 1)

                        ' Starting one column early lets the 1-based loop hit each group column.
                        ' For example, with grdcolStartGroupNames = 5 and 3 groups, row-2 right
                        ' borders go on columns 5, 6 and 7.
                        iStartCol = grdcolStartGroupNames - 1
                        For icol = 1 To iNumGroups
                            .DrawRightBorder(2, iStartCol + icol, 1)
                        Next
                    End If

                Case Is = sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs

                    .DrawBottomBorder(0, grdcolObjType, 1)
                    .DrawRightBorder(0, grdcolObjType, 3)

                    .DrawRightBorder(0, grdcolMaterialStart, 1)
                    .DrawBottomBorder(0, grdcolMaterialStart, 1)

                    ' Each cost block counts its own groups from the group type for its object
                    ' type, and iNumCols4thLevelHdr is reused for all three blocks. The loops are
                    ' inclusive, so a count of 2 with a block start of 4 draws row-2 right borders
                    ' on columns 4, 5 and 6.
                    If LocalObjectType = sizecostTypeEnum.sizecostPumps Then
                        iNumCols4thLevelHdr = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaterial)
                    ElseIf LocalObjectType = sizecostTypeEnum.sizecostCVs Then
                        iNumCols4thLevelHdr = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaterial)
                    End If

                    .DrawRightBorder(1, grdcolMaterialStart, 1)
                    .DrawBottomBorder(1, grdcolMaterialStart, 1)
                    For iStartCol = grdcolMaterialStart To grdcolMaterialStart + iNumCols4thLevelHdr
                        .DrawRightBorder(2, iStartCol, 1)
                    Next

                    If LocalObjectType = sizecostTypeEnum.sizecostPumps Then
                        iNumCols4thLevelHdr = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpInstall)
                    ElseIf LocalObjectType = sizecostTypeEnum.sizecostCVs Then
                        iNumCols4thLevelHdr = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVInstall)
                    End If

                    .DrawRightBorder(1, grdcolInstallationStart, 1)
                    .DrawBottomBorder(1, grdcolInstallationStart, 1)
                    For iStartCol = grdcolInstallationStart To grdcolInstallationStart + iNumCols4thLevelHdr
                        .DrawRightBorder(2, iStartCol, 1)
                    Next

                    If LocalObjectType = sizecostTypeEnum.sizecostPumps Then
                        iNumCols4thLevelHdr = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostPumpMaint)
                    ElseIf LocalObjectType = sizecostTypeEnum.sizecostCVs Then
                        iNumCols4thLevelHdr = GetNumCommonSizeGroups(CGroup.grouptypeEnum.grouptypeMaxCostCVMaint)
                    End If

                    .DrawRightBorder(1, grdcolMaintenanceStart, 1)
                    .DrawBottomBorder(1, grdcolMaintenanceStart, 1)
                    For iStartCol = grdcolMaintenanceStart To grdcolMaintenanceStart + iNumCols4thLevelHdr
                        .DrawRightBorder(2, iStartCol, 1)
                    Next


                ' Types other than pipes, pumps and CVs have two leading columns, matching the two
                ' fixed-colour columns in SetGridRowColors.
                Case Else
                    .DrawRightBorder(0, grdcolObjType, 1)
                    .DrawRightBorder(0, grdcolObjType + 1, 3)

            End Select

            ' The row-0 size-option heading closes with a light right edge for junctions and a
            ' heavy one for every other type.
            Select Case LocalObjectType
                Case Is = sizecostTypeEnum.sizecostJcts
                    .DrawRightBorder(0, grdcolSizeObjNotExist, 1)
                    .DrawBottomBorder(0, grdcolSizeObjNotExist, 1)
                Case Else
                    .DrawRightBorder(0, grdcolSizeObjNotExist, 3)
                    .DrawBottomBorder(0, grdcolSizeObjNotExist, 1)
            End Select

            ' For pipes, the goldenrod and pink pairs each get their own row-2 bottom border. The
            ' heavy right border after grdcolDontSizeNoCost marks the end of the size-option
            ' section.
            Select Case LocalObjectType
                Case Is = sizecostTypeEnum.sizecostPipes
                    .DrawRightBorder(1, grdcolSizeObjNotExist, 1)
                    .DrawBottomBorder(1, grdcolSizeObjNotExist, 1)

                    .DrawRightBorder(2, grdcolSizeObjNotExist, 1)
                    .DrawRightBorder(2, grdcolSizeObjExisting, 1)
                    .DrawBottomBorder(2, grdcolSizeObjNotExist, 2, grdcolSizeObjExisting, 1)

                    .DrawRightBorder(1, grdcolDontSizeIncCost, 3)
                    .DrawBottomBorder(1, grdcolDontSizeIncCost, 1)
                    .DrawRightBorder(2, grdcolDontSizeIncCost, 1)
                    .DrawRightBorder(2, grdcolDontSizeNoCost, 3)
                    .DrawBottomBorder(2, grdcolDontSizeIncCost, 2, grdcolDontSizeNoCost, 1)

                Case Is = sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs

                    .DrawRightBorder(1, grdcolSizeObjNotExist, 1)
                    .DrawRightBorder(2, grdcolSizeObjExisting, 1)
                    .DrawRightBorder(2, grdcolDontSizeIncCost, 1)
                    .DrawRightBorder(2, grdcolDontSizeNoCost, 3)

                    .DrawBottomBorder(1, grdcolSizeObjNotExist, 1, grdcolDontSizeNoCost, -2)
                Case Else
                    .DrawRightBorder(1, grdcolSizeObjNotExist, 1)
                    .DrawRightBorder(1, grdcolDontSizeIncCost, 1)
                    .DrawRightBorder(1, grdcolDontSizeNoCost, 2)

                    .DrawBottomBorder(1, grdcolSizeObjNotExist, 1, grdcolDontSizeNoCost, -2)

            End Select

            ' The closing bottom borders, all with last argument -2, cover different ranges by
            ' type. For pipes they run along row 2 from the object-type column to
            ' grdcolDontSizeNoCost, plus the individual cell in row 1. For pumps and CVs they run
            ' along row 2 from grdcolMaterialStart to the last column, plus a row-0 call. For
            ' other types they run along row 0 over the two leading columns.
            Select Case LocalObjectType
                Case Is = sizecostTypeEnum.sizecostPipes

                    .DrawBottomBorder(1, grdcolIndidual, -2)
                    .DrawBottomBorder(2, grdcolObjType, 2, grdcolDontSizeNoCost, -2)

                Case Is = sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    .DrawBottomBorder(0, grdcolObjType, 0, 0, -2)
                    .DrawBottomBorder(2, grdcolMaterialStart, 2, _
                                        .Cols - 1, -2)
                Case Else
                    .DrawBottomBorder(0, grdcolObjType, 0, grdcolObjType + 1, -2)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Draws the vertical borders for one data row so they line up with the section edges drawn in
    ''' SetGridHeaderBorders: heavy after the leading columns and after the size-option span, light
    ''' inside.
    ''' </summary>
    Private Sub SetGridRowBorders(ByRef LocalObjectType As sizecostTypeEnum, ByRef irow As Integer)

        With GRD_SizeCostAssignments
            Select Case LocalObjectType
                Case Is = sizecostTypeEnum.sizecostPipes
                    .DrawRightBorder(irow, grdcolObjType, 3)
                    .DrawRightBorder(irow, grdcolDontSizeNoCost, 3)
                    .DrawRightBorder(irow, grdcolIndidual, 1)
                Case Is = sizecostTypeEnum.sizecostPumps, sizecostTypeEnum.sizecostCVs
                    .DrawRightBorder(irow, grdcolObjType, 3)
                    .DrawRightBorder(irow, grdcolDontSizeNoCost, 3)

                    ' Left borders at the installation and maintenance start columns split the
                    ' cost area of pumps and CVs into its three blocks within each data row.
                    .DrawLeftBorder(irow, grdcolInstallationStart, 1)
                    .DrawLeftBorder(irow, grdcolMaintenanceStart, 1)

                Case Else
                    .DrawRightBorder(irow, grdcolObjType, 1)
                    .DrawRightBorder(irow, grdcolObjType + 1, 3)
            End Select

            ' Whatever the type, the row ends with a light right border on the last column.
            .DrawRightBorder(irow, .Cols - 1, 1)
        End With
    End Sub

#End Region
End Class
