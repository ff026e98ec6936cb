' Walks the cost-apply grid row by row and matches each row's ID against a mask of object type,
' object index, category and item. For each matching row it either writes a default value or
' copies the current value from a pipe or junction object into the grid. Each change is passed
' through GRD_CostApply_Click or GRD_CostApply_AfterEdit, the grid's own click and after-edit
' handlers. Row IDs are composed by BuildRowID and read back by the GetXFromID helpers, so the two
' must agree on the ID layout.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SuperTooltip

Partial Friend Class CostApplyMgrForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mask wildcards are: MaskObjType -1 for any type, AllJctFlag for any junction (type above 0),
    ''' and any other value for that exact type; MaskObjIndex -1 for any index; MaskCat catNone for
    ''' any category; MaskItemDesc "None" for any item. WorkingObjIndex selects PipeObj when
    ''' MaskObjType is 0 and JctObj for every other mask type, including -1 and AllJctFlag.
    ''' ChangeType chngtypeResetDefaults writes defaults; any other value copies from the object.
    ''' </summary>
    Private Sub ApplyGlobalGridChanges(ByRef ChangeType As CostApplyMgrForm.cngtypeEnum, ByRef WorkingObjIndex As Integer, ByRef MaskObjType As Integer, ByRef MaskObjIndex As Integer, ByRef MaskCat As catEnum, ByRef MaskItemDesc As String)
        Dim FoundMatch, FirstFoundFlag As Boolean
        Dim r As Integer
        Dim Cat As catEnum
        Dim CostItem As String
        Dim CostDBDesc As String
        Dim objIndex As Integer
        Dim CostType As optobjCostTypeEnum
        Dim PipeOrJctType As Integer
        Dim FG As RENVEVIAGrid = GRD_CostApply

        FirstFoundFlag = False

        ' Starts at row 1, so row 0 is never matched or changed.
        For r = 1 To FG.Rows - 1
            FoundMatch = False

            'check pipe/jct type
            PipeOrJctType = GetPipeOrJctTypeFromID(FG.RowData(r))
            ' Select Case takes the first case that fits, so a pipe row (type 0) never matches
            ' when the mask is AllJctFlag.
            Select Case MaskObjType
                Case -1
                    FoundMatch = True

                Case AllJctFlag 'any jct
                    If PipeOrJctType > 0 Then FoundMatch = True

                Case PipeOrJctType 'exact object type
                    FoundMatch = True

            End Select

            'check ObjIndex
            If FoundMatch = True Then
                objIndex = GetObjIndexFromID(FG.RowData(r))
                ' A wildcard index jumps past the index comparison, but the category and item
                ' checks still run.
                If MaskObjIndex = -1 Then GoTo OKCategory
                If MaskObjIndex <> objIndex Then FoundMatch = False
            End If

OKCategory: 'check category
            If FoundMatch = True Then
                Cat = GetCategoryFromID(FG.RowData(r))
                ' Cat is read before the wildcard jump so that the category dispatch below still
                ' has a value when any category is allowed.
                If MaskCat = catEnum.catNone Then GoTo OKItem
                If MaskCat <> Cat Then FoundMatch = False
            End If

OKItem: 'check item
            If FoundMatch = True Then
                CostItem = GetItemStringFromID(FG.RowData(r))
                ' Rows whose item is "None" never match, even when the item mask is a wildcard.
                If CostItem = "None" Then FoundMatch = False : GoTo OKItemDesc
                If MaskItemDesc = "None" Then GoTo OKItemDesc
                If MaskItemDesc <> CostItem Then FoundMatch = False

            End If
OKItemDesc:

            ' With a specific object index, the scan stops at the first non-matching row after a
            ' match. This relies on all rows of one object sitting next to each other in the grid;
            ' a matching row placed after a gap would be skipped.
            If (FoundMatch = False) And (MaskObjIndex >= 0) And (FirstFoundFlag = True) Then Exit For

            If FoundMatch Then
                FirstFoundFlag = True
                Select Case Cat
                    Case catEnum.catCostDBs, catEnum.catEnergyCostDBs
                        ' On reset, only the "A" row in column 1 is clicked; the particular cost
                        ' DB rows are left as they are.
                        If ChangeType = cngtypeEnum.chngtypeResetDefaults Then
                            If CostItem = "A" Then
                                ' Row and Col are set before the click because the handler is
                                ' given no cell arguments.
                                FG.Row = r
                                FG.Col = 1
                                GRD_CostApply_Click(GRD_CostApply, New System.EventArgs())
                            End If
                        Else
                            Select Case CostItem
                                Case "None"
                                ' The "A" row is clicked when the object reports all cost DBs
                                ' selected, and the "S" row when it does not.
                                Case "A"
                                    If MaskObjType = 0 Then
                                        If PipeObj(WorkingObjIndex).IsAllCostDBsSelected Then FG.Row = r : FG.Col = 1 : GRD_CostApply_Click(GRD_CostApply, New System.EventArgs())
                                    Else
                                        With JctObj(WorkingObjIndex)
                                            If .IsAllCostDBsSelected(False) Then FG.Row = r : FG.Col = 1 : GRD_CostApply_Click(GRD_CostApply, New System.EventArgs())
                                        End With
                                    End If
                                Case "S"
                                    If MaskObjType = 0 Then
                                        If Not PipeObj(WorkingObjIndex).IsAllCostDBsSelected Then FG.Row = r : FG.Col = 1 : GRD_CostApply_Click(GRD_CostApply, New System.EventArgs())
                                    Else
                                        With JctObj(WorkingObjIndex)
                                            If Not .IsAllCostDBsSelected(False) Then FG.Row = r : FG.Col = 1 : GRD_CostApply_Click(GRD_CostApply, New System.EventArgs())
                                        End With
                                    End If

                                ' CostItem holds the cost DB number as text; CInt throws if it is
                                ' not numeric.
                                Case Else 'set particular cost DB
                                    If Cat = catEnum.catCostDBs Then
                                        ' The pipe or junction lookup is chosen by the row's own
                                        ' type, while the object read below is chosen by
                                        ' MaskObjType.
                                        If PipeOrJctType = 0 Then
                                            CostDBDesc = GetGridCostDBDesc(COMPDATA.objtypesEnum.objtypePipe, CInt(CostItem))
                                        Else 'JctType
                                            CostDBDesc = GetGridCostDBDesc(COMPDATA.objtypesEnum.objtypeJct, CInt(CostItem))
                                        End If
                                    Else
                                        ' Energy cost DB rows use the energy lookup for both pipes
                                        ' and junctions.
                                        CostDBDesc = GetGridCostDBDesc(COMPDATA.objtypesEnum.objtypeEnergy, CInt(CostItem))
                                    End If

                                    If MaskObjType = 0 Then
                                        If PipeObj(WorkingObjIndex).IsCostDBUsed(CostDBDesc) Then
                                            ' The check box mirrors whether the object uses the
                                            ' cost DB, so an unused DB ends up unchecked rather
                                            ' than keeping its old state.
                                            FG.Cell(CellPropertySettings.flexcpChecked, r, 1) = CellCheckedSettings.flexChecked
                                        Else
                                            FG.Cell(CellPropertySettings.flexcpChecked, r, 1) = CellCheckedSettings.flexUnchecked
                                        End If
                                    Else
                                        With JctObj(WorkingObjIndex)
                                            If .IsCostDBUsed(CostDBDesc, False) Then
                                                FG.Cell(CellPropertySettings.flexcpChecked, r, 1) = CellCheckedSettings.flexChecked
                                            Else
                                                FG.Cell(CellPropertySettings.flexcpChecked, r, 1) = CellCheckedSettings.flexUnchecked
                                            End If
                                        End With
                                    End If
                                    ' AfterEdit is raised for column 1 so the new check state is
                                    ' handled the same way as a user edit.
                                    GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 1))
                            End Select
                        End If

                    ' Multiplier rows use item "U" for units (reset to "Percent"). Any other item
                    ' is a cost type whose multiplier is reset to "100".
                    Case catEnum.catMultipliers 'tag = "global values"
                        Select Case CostItem
                            Case "None" 'user grid cell can be empty "" tag = "global values"
                            Case "U"
                                If ChangeType = cngtypeEnum.chngtypeResetDefaults Then
                                    FG.TextMatrix(r, 2) = "Percent"
                                    GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                Else
                                    If MaskObjType = 0 Then
                                        FG.TextMatrix(r, 2) = PipeObj(WorkingObjIndex).CostMultUnits : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                    Else
                                        FG.TextMatrix(r, 2) = JctObj(WorkingObjIndex).CostMultUnits : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                    End If
                                End If
                            Case Else
                                If ChangeType = cngtypeEnum.chngtypeResetDefaults Then
                                    FG.TextMatrix(r, 2) = "100" : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                Else
                                    ' With Option Strict Off, the numeric text in CostItem
                                    ' converts to the enum; for example "2" becomes cost type 2.
                                    CostType = CType(CostItem, optobjCostTypeEnum)
                                    If MaskObjType = 0 Then
                                        FG.TextMatrix(r, 2) = PipeObj(WorkingObjIndex).GetCostMult(CostType) : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                    Else
                                        FG.TextMatrix(r, 2) = JctObj(WorkingObjIndex).GetCostMult(CostType) : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                    End If
                                End If
                        End Select
                    ' Max cost group values are always read from JctObj, whatever MaskObjType is.
                    ' On reset they are set to "EMPTY_VALUE".
                    Case catEnum.catMaxCostGroups
                        Select Case CostItem
                            Case "None" 'user grid cell can be empty "" tag = "global values"
                            Case Else
                                If ChangeType = cngtypeEnum.chngtypeResetDefaults Then
                                    FG.TextMatrix(r, 2) = "EMPTY_VALUE" : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                Else
                                    CostType = CType(CostItem, optobjCostTypeEnum)
                                    FG.TextMatrix(r, 2) = JctObj(WorkingObjIndex).GetMaxCostGroup(CostType) : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                End If
                        End Select

                    ' Service rows use item "U" for units (reset to "years"), "S" for start and
                    ' "E" for end. Start and end are reset to an empty string.
                    Case catEnum.catService
                        Select Case CostItem
                            Case "None" 'user grid cell can be empty "" tag = "global values"
                            Case "U"
                                If ChangeType = cngtypeEnum.chngtypeResetDefaults Then
                                    FG.TextMatrix(r, 2) = "years" : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                Else
                                    If MaskObjType = 0 Then
                                        FG.TextMatrix(r, 2) = PipeObj(WorkingObjIndex).ServiceUnits : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                    Else
                                        FG.TextMatrix(r, 2) = JctObj(WorkingObjIndex).ServiceUnits : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                    End If
                                End If
                            Case "S"
                                If ChangeType = cngtypeEnum.chngtypeResetDefaults Then
                                    FG.TextMatrix(r, 2) = "" : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                Else
                                    If MaskObjType = 0 Then
                                        FG.TextMatrix(r, 2) = PipeObj(WorkingObjIndex).ServiceStart : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                    Else
                                        FG.TextMatrix(r, 2) = JctObj(WorkingObjIndex).ServiceStart : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                    End If
                                End If
                            Case "E"
                                If ChangeType = cngtypeEnum.chngtypeResetDefaults Then
                                    FG.TextMatrix(r, 2) = "" : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                Else
                                    If MaskObjType = 0 Then
                                        FG.TextMatrix(r, 2) = PipeObj(WorkingObjIndex).ServiceEnd : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                    Else
                                        FG.TextMatrix(r, 2) = JctObj(WorkingObjIndex).ServiceEnd : GRD_CostApply_AfterEdit(GRD_CostApply, New C1.Win.C1FlexGrid.RowColEventArgs(r, 2))
                                    End If
                                End If
                        End Select
                End Select
            End If
        Next r

        ' Clears only the local reference; GRD_CostApply itself is unaffected.
        FG = Nothing
    End Sub


    ''' <summary>
    ''' Builds a dash-separated row ID from up to four segments: an object prefix, the index, the
    ''' category symbol and the item. Each segment is added only when the one before it was present.
    ''' The prefix is "P" for pipes (0), RangeSetFlag for -1, and JctTypeFlag followed by the number
    ''' for junction types. For example, type 0 with ObjIndex 5 and no category gives "P-" plus the
    ''' index text.
    ''' </summary>
    Private Function BuildRowID(ByRef PipeOrJctType As Integer, Optional ByRef ObjIndex As Integer = -1, Optional ByRef CatType As catEnum = catEnum.catNone, Optional ByRef CatItemNum As Integer = -9999, Optional ByRef CatItemString As String = "") As String
        Dim RowID As String
        Dim PipeOjctType As String

        'sample RowID: JT1-33-CostDB-2
        'pipeOrjct, ObjType1, ObjIndex(256)
        'ObjCat and CatItem(CostDB:id, Mult:Opt, SvcItem:U, S, E

        If PipeOrJctType = 0 Then
            PipeOjctType = "P"
        ElseIf PipeOrJctType = -1 Then
            PipeOjctType = RangeSetFlag
        Else
            PipeOjctType = JctTypeFlag & ToSTR(PipeOrJctType)
        End If

        RowID = PipeOjctType
        ' A negative ObjIndex leaves the ID as the bare prefix, and category and item arguments
        ' are then ignored.
        If ObjIndex >= 0 Then
            RowID = RowID & "-" & ToSTR(ObjIndex)
            If CatType <> catEnum.catNone Then
                RowID = RowID & "-" & GetCatSymbol(CatType)
                ' -9999 is the "no number" value. If both CatItemNum and CatItemString are given,
                ' the number is used and the string is dropped. A category with neither item gives
                ' an ID that ends at the category symbol.
                If CatItemNum > -9999 Then
                    RowID = RowID & "-" & ToSTR(CatItemNum)
                ElseIf Len(CatItemString) > 0 Then
                    RowID = RowID & "-" & CatItemString
                End If
            End If
        End If

        BuildRowID = RowID

    End Function



End Class
