' Fills the GRD_DBModify grid with one row per optimizable object of the chosen kind (pipes,
' pumps, check valves or other junctions). Each row shows the object's material, installation and
' maintenance cost multipliers, a fourth multiplier where the kind has one, and its service start
' and end years. Pipes are normally shown as an outline, with a header row for each common-size
' group followed by a "Not in Group" header for the remaining pipes; when
' OptimizationData.OptimizeLevel is 2 they are shown as a flat list instead. A local PipeDone
' array tracks which pipes were placed under a group, so they are left out of the "Not in Group"
' section. After the rows are added, the grid is sized and SetModifyGridDisableState runs, so the
' disabled state is worked out from the finished rows.
Option Compare Text
#Region "Option Statements"
Option Explicit On
#End Region

#Region "Imports Statements"

Imports C1.Win.C1FlexGrid.Classic

#End Region

Partial Class SizingCostDatabase_UC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Adds rows to GRD_DBModify but never clears it, so the caller must hand over a grid that is
    ''' already empty and has its columns laid out for objectType. The column positions differ by
    ''' kind: pipes use 7/8 for the radio pair and 9/10 for the years, pumps use 6/7 and 8/9, and
    ''' check valves and junctions use 5/6 and 7/8.
    ''' </summary>
    Private Sub Setup_ModifyGrid_Objects(ByVal objectType As dbObjectTypeEnum)

        With GRD_DBModify

            Select Case objectType
                Case dbObjectTypeEnum.dbPipes

                    'create intiialize array so objects can be flagged so they aren't repeated
                    Dim PipeDone(MaxPipeIndex) As Boolean
                    ' PipeDone is sized MaxPipeIndex + 1, so the 1-based pipe indexes used below
                    ' are all valid; slot 0 is never read by the loops that follow.
                    For i As Integer = 0 To PipeDone.Length - 1
                        PipeDone(i) = False
                    Next

                    ' The outline built below depends on each pipe row sitting directly after its
                    ' header row, so rows can't be dragged.
                    .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None

                    'Populate grid with common cost pipes
                    If OptimizationData.OptimizeLevel <> 2 Then

                        ' Counts the groups skipped because they are not common-size groups.
                        ' Subtracting this count makes the integer stored on each header row that
                        ' group's position among common-size groups only. For example, if group 1
                        ' is common-size, group 2 is not and group 3 is, then group 1 gets (1-1)-0
                        ' = 0 and group 3 gets (3-1)-1 = 1.
                        Dim NotInGroupCount As Integer = 0
                        If WkspGroups.NumGroups > 0 Then
                            For i As Integer = 1 To WkspGroups.NumGroups

                                ' Only common-size groups get a header row; any other group type
                                ' is merely counted in NotInGroupCount.
                                If WkspGroups.Group(i).GroupType = CGroup.grouptypeEnum.grouptypeCommonSize Then

                                    .AddItem("")
                                    .InitCellDataStructForRow(.Rows - 1)
                                    .IsSubtotal(.Rows - 1) = True
                                    ' Header rows are subtotal rows and child pipe rows are level
                                    ' 1. This is what lets the outline tree in column 0 fold the
                                    ' pipes under their group.
                                    .RowOutlineLevel(.Rows - 1) = -1

                                    .TextMatrix(.Rows - 1, 0) = "        " & WkspGroups.Group(i).GroupName
                                    ' On header rows, RowData holds a row-type enum value, while
                                    ' pipe rows hold the pipe index. The collapse loop near the
                                    ' end tells headers apart by this value.
                                    .RowData(.Rows - 1) = dbGRDModifyPipeRowTypeEnum.rowCostGroup
                                    ' Stores the group ordinal computed with NotInGroupCount as
                                    ' integer cell data on column 0 of the header.
                                    SetGridCellDataInteger(GRD_DBModify, (i - 1) - NotInGroupCount, .Rows - 1, 0)

                                    'Mark items in modify grid so items aren't added twice to grid
                                    .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexChecked
                                    .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 6) = CellCheckedSettings.flexChecked

                                    'set radio buttonds to no change
                                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, .Rows - 1, 7)
                                    ' Header rows start with column 7 checked and column 8
                                    ' unchecked, the "no change" state the comment above
                                    ' describes.
                                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, .Rows - 1, 8)

                                    ' Keeps the header's row number, because .Rows - 1 moves on as
                                    ' child rows are added. SetModifyGridGroupRowFields needs the
                                    ' header row, not the last pipe row.
                                    Dim GroupRowIndex As Integer = .Rows - 1
                                    Dim HasValidObjectsInGroup As Boolean = False

                                    For j As Integer = 1 To WkspGroups.Group(i).NumPipes()
                                        ' Only pipes with OptimizeFlag above 1 are listed. A
                                        ' member pipe with flag 0 or 1 is not marked done here,
                                        ' but the "Not in Group" scan also requires flag above 1,
                                        ' so such a pipe appears nowhere in this mode.
                                        If PipeObj(WkspGroups.Group(i).PipeIndex(j)).OptimizeFlag > 1 Then 'Put only objects in group into grid

                                            ' Marking the pipe done is what keeps it out of the
                                            ' "Not in Group" section built after the group loop.
                                            PipeDone(WkspGroups.Group(i).PipeIndex(j)) = True
                                            HasValidObjectsInGroup = True

                                            .AddItem("")
                                            .InitCellDataStructForRow(.Rows - 1)
                                            .IsSubtotal(.Rows - 1) = False
                                            .RowOutlineLevel(.Rows - 1) = 1

                                            .TextMatrix(.Rows - 1, 0) = "        " & PipeObj(WkspGroups.Group(i).PipeIndex(j)).NumberAndName(, , True)
                                            .RowData(.Rows - 1) = WkspGroups.Group(i).PipeIndex(j)
                                            ' Columns 2 to 5 hold the cost multipliers. Column 5
                                            ' reads GetCostMult(0) rather than a named cost type.
                                            .TextMatrix(.Rows - 1, 2) = PipeObj(WkspGroups.Group(i).PipeIndex(j)).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial).ToString
                                            .TextMatrix(.Rows - 1, 3) = PipeObj(WkspGroups.Group(i).PipeIndex(j)).GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation).ToString
                                            .TextMatrix(.Rows - 1, 4) = PipeObj(WkspGroups.Group(i).PipeIndex(j)).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance).ToString
                                            .TextMatrix(.Rows - 1, 5) = PipeObj(WkspGroups.Group(i).PipeIndex(j)).GetCostMult(0).ToString

                                            ' In grouped pipe rows, the radio columns 7 and 8 are
                                            ' only shaded; the radio state itself is set on the
                                            ' header row.
                                            SetGridCellColor(GRD_DBModify, SystemColors.ControlLight, .Rows - 1, 7, .Rows - 1, 8)

                                            ' A year of -9999 or less is treated as unset. An
                                            ' unset start shows as "0" and an unset end shows as
                                            ' CostSettings.SystemLife. For example, ServiceStart =
                                            ' -9999 and ServiceEnd = 30 show "0" and "30".
                                            If PipeObj(WkspGroups.Group(i).PipeIndex(j)).ServiceStart > -9999 Then
                                                .TextMatrix(.Rows - 1, 9) = PipeObj(WkspGroups.Group(i).PipeIndex(j)).ServiceStart.ToString
                                            Else : .TextMatrix(.Rows - 1, 9) = "0"
                                            End If
                                            If PipeObj(WkspGroups.Group(i).PipeIndex(j)).ServiceEnd > -9999 Then
                                                .TextMatrix(.Rows - 1, 10) = PipeObj(WkspGroups.Group(i).PipeIndex(j)).ServiceEnd.ToString
                                            Else : .TextMatrix(.Rows - 1, 10) = CostSettings.SystemLife.ToString

                                            End If

                                        End If
                                    Next j

                                    ' A group with no listed pipes still gets one child row, so
                                    ' its header has something to fold. That row is given RowData
                                    ' rowNone and is hidden.
                                    If HasValidObjectsInGroup = False Then 'add text to show group is empty

                                        .AddItem("")
                                        .InitCellDataStructForRow(.Rows - 1)
                                        .IsSubtotal(.Rows - 1) = False
                                        .TextMatrix(.Rows - 1, 0) = "        No pipes in group"
                                        .RowData(.Rows - 1) = dbGRDModifyPipeRowTypeEnum.rowNone
                                        SetGridCellColor(GRD_DBModify, SystemColors.ControlLight, .Rows - 1, 0, .Rows - 1, .Cols - 1)
                                        .RowHidden(.Rows - 1) = True

                                    End If

                                    ' Called only after every child row exists, since it works
                                    ' from the header row index saved before the pipe loop.
                                    SetModifyGridGroupRowFields(GroupRowIndex)

                                Else
                                    NotInGroupCount = NotInGroupCount + 1
                                End If
                            Next i
                        End If

                        'add group
                        Dim DoNotInGroupGroup As Boolean = False
                        ' Finds whether at least one optimizable pipe is left ungrouped, and stops
                        ' at the first one. It uses the same test as the row loop below, so a "Not
                        ' in Group" header is only added when at least one row will follow it.
                        For i As Integer = 1 To MaxPipeIndex
                            If PipeDone(i) = False Then
                                If PipeObj(i).OptimizeFlag > 1 Then
                                    DoNotInGroupGroup = True
                                    Exit For
                                End If
                            End If
                        Next

                        If DoNotInGroupGroup = True Then
                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)
                            .IsSubtotal(.Rows - 1) = True
                            .RowOutlineLevel(.Rows - 1) = -1

                            .Cell(CellPropertySettings.flexcpText, .Rows - 1, 0) = "        Not in Group"
                            .RowData(.Rows - 1) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup
                            ' Gives the "Not in Group" header the ordinal after the last
                            ' common-size group. With 3 groups of which 1 is skipped, it gets 3 -
                            ' 1 = 2.
                            SetGridCellDataInteger(GRD_DBModify, (WkspGroups.NumGroups) - NotInGroupCount, .Rows - 1, 0)

                            'Mark items in modify grid so items aren't added twice to grid
                            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 1) = CellCheckedSettings.flexChecked
                            .Cell(CellPropertySettings.flexcpChecked, .Rows - 1, 6) = CellCheckedSettings.flexChecked

                            'set radio buttonds to no change
                            SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, .Rows - 1, 7)
                            SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, .Rows - 1, 8)

                            ' Saved for SetModifyGridGroupRowFields for the same reason as in the
                            ' grouped case: later AddItem calls move .Rows - 1.
                            Dim GroupRowIndex As Integer = .Rows - 1
                            For j As Integer = 1 To MaxPipeIndex
                                If PipeDone(j) = False Then
                                    If PipeObj(j).OptimizeFlag > 1 Then 'Put only objects in group into grid

                                        .AddItem("")
                                        .InitCellDataStructForRow(.Rows - 1)
                                        .IsSubtotal(.Rows - 1) = False
                                        .RowOutlineLevel(.Rows - 1) = 1

                                        .TextMatrix(.Rows - 1, 0) = "        " & PipeObj(j).NumberAndName(, , True)
                                        .RowData(.Rows - 1) = j
                                        .TextMatrix(.Rows - 1, 2) = PipeObj(j).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial).ToString
                                        .TextMatrix(.Rows - 1, 3) = PipeObj(j).GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation).ToString
                                        .TextMatrix(.Rows - 1, 4) = PipeObj(j).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance).ToString
                                        .TextMatrix(.Rows - 1, 5) = PipeObj(j).GetCostMult(0).ToString

                                        'change radio buttons to italics
                                        SetGridCellItalic(GRD_DBModify, True, .Rows - 1, 7, .Rows - 1, 8)
                                        SetGridCellColor(GRD_DBModify, SystemColors.ControlLight, .Rows - 1, 7, .Rows - 1, 8)

                                        ' Uses the same -9999 rule as grouped pipes: an unset
                                        ' start becomes "0" and an unset end becomes the system
                                        ' life.
                                        If PipeObj(j).ServiceStart > -9999 Then
                                            .TextMatrix(.Rows - 1, 9) = PipeObj(j).ServiceStart.ToString
                                        Else : .TextMatrix(.Rows - 1, 9) = "0"
                                        End If
                                        If PipeObj(j).ServiceEnd > -9999 Then
                                            .TextMatrix(.Rows - 1, 10) = PipeObj(j).ServiceEnd.ToString
                                        Else : .TextMatrix(.Rows - 1, 10) = CostSettings.SystemLife.ToString

                                        End If


                                    End If
                                End If
                            Next j

                            ' Filled in after all ungrouped rows are added, matching the order
                            ' used for the common-size groups.
                            SetModifyGridGroupRowFields(GroupRowIndex)


                        End If

                        .OutlineCol = 0
                        .OutlineBar = OutlineBarSettings.flexOutlineBarSymbols
                        ' Starts at row 3, so rows 0 to 2 are never collapsed. Every header built
                        ' above has columns 1 and 6 checked, so each header at row 3 or later
                        ' starts collapsed.
                        For i As Integer = 3 To .Rows - 1
                            If .RowData(i) = dbGRDModifyPipeRowTypeEnum.rowCostGroup Or .RowData(i) = dbGRDModifyPipeRowTypeEnum.rowNoCostGroup Then
                                If .GetCellCheck(i, 1) = C1.Win.C1FlexGrid.CheckEnum.Checked And .GetCellCheck(i, 6) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                                    .IsCollapsed(i) = True
                                End If
                            End If
                        Next i
                    Else  'if level of simulation

                        ' The flat simulation list has no group headers, so columns 1 and 6 are
                        ' hidden, along with the button frame.
                        .ColHidden(1) = True
                        .ColHidden(6) = True
                        FRM_DBModify_Buttons.Visible = False 'change to tabs, don't see on rotation tab

                        'Populate grid with simulation scenarios:
                        For i As Integer = 1 To MaxPipeIndex

                            ' This mode lists pipes with OptimizeFlag above 0, so pipes with flag
                            ' 1 appear here but not in the grouped view.
                            If PipeObj(i).OptimizeFlag > 0 Then

                                .AddItem("")
                                .InitCellDataStructForRow(.Rows - 1)

                                .TextMatrix(.Rows - 1, 0) = PipeObj(i).NumberAndName(, , True)
                                .RowData(.Rows - 1) = i
                                .TextMatrix(.Rows - 1, 2) = PipeObj(i).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial).ToString
                                .TextMatrix(.Rows - 1, 3) = PipeObj(i).GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation).ToString
                                .TextMatrix(.Rows - 1, 4) = PipeObj(i).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance).ToString
                                .TextMatrix(.Rows - 1, 5) = PipeObj(i).GetCostMult(0).ToString

                                ' Here each pipe row carries its own radio pair. A set start year
                                ' checks column 8, and an unset one checks column 7 and shows "0".
                                If PipeObj(i).ServiceStart > -9999 Then
                                    .TextMatrix(.Rows - 1, 9) = PipeObj(i).ServiceStart.ToString
                                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, .Rows - 1, 7)
                                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, .Rows - 1, 8)
                                Else : .TextMatrix(.Rows - 1, 9) = "0"
                                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, .Rows - 1, 7)
                                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, .Rows - 1, 8)
                                End If

                                ' An unset end year falls back to the system life, as in the
                                ' grouped view.
                                If PipeObj(i).ServiceEnd > -9999 Then
                                    .TextMatrix(.Rows - 1, 10) = PipeObj(i).ServiceEnd.ToString
                                Else : .TextMatrix(.Rows - 1, 10) = CostSettings.SystemLife.ToString

                                End If


                            End If


                        Next i

                    End If 'end if ( if level of simulation )

                Case dbObjectTypeEnum.dbPumps

                    'Get Pump Costs
                    Dim PumpArray(MaxJctIndex) As Integer
                    Dim PumpCount As Integer
                    ' FillJctArray fills PumpArray from index 1 with pump junction indexes and
                    ' sets PumpCount. The loop below reads exactly that range.
                    Call FillJctArray(ObjSelectEnum.ObjSelectAll, PumpArray, PumpCount, True, -1, Junction_Cls.JunctionTypes.JctTypePump)

                    For i As Integer = 1 To PumpCount

                        ' Pumps are listed only when their junction optimization level is above 1.
                        If JctObj(PumpArray(i)).JctOptimizationLevel > 1 Then
                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)

                            .TextMatrix(.Rows - 1, 0) = JctObj(PumpArray(i)).NumberAndName(, , True)
                            .TextMatrix(.Rows - 1, 2) = JctObj(PumpArray(i)).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial).ToString
                            .TextMatrix(.Rows - 1, 3) = JctObj(PumpArray(i)).GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation).ToString
                            .TextMatrix(.Rows - 1, 4) = JctObj(PumpArray(i)).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance).ToString
                            ' Pumps fill column 5 with the operation cost multiplier. This shifts
                            ' the radio pair to columns 6/7 and the years to columns 8/9.
                            .TextMatrix(.Rows - 1, 5) = JctObj(PumpArray(i)).GetCostMult(optobjCostTypeEnum.optobjCostTypeOperation).ToString

                            ' A set start year checks column 7, and an unset one checks column 6
                            ' and shows "0".
                            If JctObj(PumpArray(i)).ServiceStart > -9999 Then
                                .TextMatrix(.Rows - 1, 8) = JctObj(PumpArray(i)).ServiceStart.ToString
                                SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, .Rows - 1, 6)
                                SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, .Rows - 1, 7)
                            Else : .TextMatrix(.Rows - 1, 8) = "0"
                                SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, .Rows - 1, 6)
                                SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, .Rows - 1, 7)
                            End If
                            ' An unset end year shows the system life, as for pipes.
                            If JctObj(PumpArray(i)).ServiceEnd > -9999 Then .TextMatrix(.Rows - 1, 9) = JctObj(PumpArray(i)).ServiceEnd.ToString Else .TextMatrix(.Rows - 1, 9) = CostSettings.SystemLife.ToString

                        End If

                    Next i

                Case dbObjectTypeEnum.dbCVs

                    Dim CVArray(MaxJctIndex) As Integer
                    Dim CVCount As Integer
                    ' Same fill as for pumps, restricted to check-valve junctions.
                    Call FillJctArray(ObjSelectEnum.ObjSelectAll, CVArray, CVCount, True, -1, Junction_Cls.JunctionTypes.JctTypeCV)

                    For i As Integer = 1 To CVCount
                        ' Check valves have no fourth multiplier, so the radio pair sits in
                        ' columns 5/6 and the years in columns 7/8.
                        If JctObj(CVArray(i)).JctOptimizationLevel > 1 Then
                            .AddItem("")
                            .InitCellDataStructForRow(.Rows - 1)

                            .TextMatrix(.Rows - 1, 0) = JctObj(CVArray(i)).NumberAndName(, , True)
                            .TextMatrix(.Rows - 1, 2) = JctObj(CVArray(i)).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial).ToString
                            .TextMatrix(.Rows - 1, 3) = JctObj(CVArray(i)).GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation).ToString
                            .TextMatrix(.Rows - 1, 4) = JctObj(CVArray(i)).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance).ToString
                            ' The -9999 test picks which radio is checked: column 6 when a start
                            ' year is set, column 5 when it is not.
                            If JctObj(CVArray(i)).ServiceStart > -9999 Then
                                .TextMatrix(.Rows - 1, 7) = JctObj(CVArray(i)).ServiceStart.ToString
                                SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, .Rows - 1, 5)
                                SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, .Rows - 1, 6)
                            Else : .TextMatrix(.Rows - 1, 7) = "0"
                                SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, .Rows - 1, 5)
                                SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, .Rows - 1, 6)
                            End If
                            ' An unset end year becomes CostSettings.SystemLife.
                            If JctObj(CVArray(i)).ServiceEnd > -9999 Then .TextMatrix(.Rows - 1, 8) = JctObj(CVArray(i)).ServiceEnd.ToString Else .TextMatrix(.Rows - 1, 8) = CostSettings.SystemLife.ToString

                        End If
                    Next i

                Case dbObjectTypeEnum.dbJcts

                    Dim JctArray(MaxJctIndex) As Integer
                    Dim JctCount As Integer
                    ' Passing 0 as the type argument, instead of a specific junction type, leaves
                    ' the filtering to the test below.
                    Call FillJctArray(ObjSelectEnum.ObjSelectAll, JctArray, JctCount, True, -1, 0)

                    For i As Integer = 1 To JctCount

                        ' Check valves, pumps, tanks and PSVs are left out, so this view covers
                        ' only the remaining junction types.
                        If Not (JctObj(JctArray(i)).JctType = Junction_Cls.JunctionTypes.JctTypeCV OrElse _
                                 JctObj(JctArray(i)).JctType = Junction_Cls.JunctionTypes.JctTypePump OrElse _
                                 JctObj(JctArray(i)).JctType = Junction_Cls.JunctionTypes.JctTypeTank OrElse _
                                 JctObj(JctArray(i)).JctType = Junction_Cls.JunctionTypes.JctTypePSV) Then


                            If JctObj(JctArray(i)).JctOptimizationLevel > 1 Then
                                .AddItem("")
                                .InitCellDataStructForRow(.Rows - 1)
                                .TextMatrix(.Rows - 1, 0) = JctObj(JctArray(i)).NumberAndName(, , True)

                                ' Only this view fills column 1, using it for the junction type
                                ' text.
                                .TextMatrix(.Rows - 1, 1) = JunctionTypeText(JctObj(JctArray(i)).JctType)
                                .TextMatrix(.Rows - 1, 2) = JctObj(JctArray(i)).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaterial).ToString
                                .TextMatrix(.Rows - 1, 3) = JctObj(JctArray(i)).GetCostMult(optobjCostTypeEnum.optobjCostTypeInstallation).ToString
                                .TextMatrix(.Rows - 1, 4) = JctObj(JctArray(i)).GetCostMult(optobjCostTypeEnum.optobjCostTypeMaintenance).ToString
                                ' Uses the same column layout and -9999 rule as check valves:
                                ' start year in column 7, radios in columns 5/6.
                                If JctObj(JctArray(i)).ServiceStart > -9999 Then
                                    .TextMatrix(.Rows - 1, 7) = JctObj(JctArray(i)).ServiceStart.ToString
                                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, .Rows - 1, 5)
                                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, .Rows - 1, 6)
                                Else : .TextMatrix(.Rows - 1, 7) = "0"
                                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexChecked, .Rows - 1, 5)
                                    SetGridRadioButtonState(GRD_DBModify, CellCheckedSettings.flexUnchecked, .Rows - 1, 6)
                                End If
                                If JctObj(JctArray(i)).ServiceEnd > -9999 Then .TextMatrix(.Rows - 1, 8) = JctObj(JctArray(i)).ServiceEnd.ToString Else .TextMatrix(.Rows - 1, 8) = CostSettings.SystemLife.ToString

                                ' RowData here is the loop position i within JctArray.
                                .RowData(.Rows - 1) = i


                            End If
                        End If
                    Next i

            End Select

            .GridLines = GridStyleSettings.flexGridFlatHorz
            ' Runs after all rows exist, so the sizing covers every added row.
            SizeGridGeneric(GRD_DBModify, 10)

            'update disabled state
            SetModifyGridDisableState()
            ' Check-valve and pump rows never fill column 1, so its width is set to 0. Junction
            ' rows keep it for their type text.
            If objectType = dbObjectTypeEnum.dbCVs Or objectType = dbObjectTypeEnum.dbPumps Then
                'set col widths
                .ColWidth(1) = 0
            ElseIf objectType = dbObjectTypeEnum.dbPipes Then
            End If

        End With


    End Sub

End Class
