Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VariantType = Microsoft.VisualBasic.VariantType
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports Microsoft.VisualBasic.CompilerServices

Partial Friend Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

#Region " Cost Related Functions "
    Private Function SizeCostItem(ByRef InString As String) As Boolean
        ' Only material, installation and maintenance cost types return True. Any other type is
        ' logged and returns the default False.
        Select Case GetObjectiveCostTypeFromName(InString, True)
            Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation, optobjCostTypeEnum.optobjCostTypeMaintenance
                SizeCostItem = True
            Case Else
                WriteLog()
        End Select

    End Function

    Private Sub UpdateAddLossCosts()
        'Parse the information in the material, size, type, cost type, cost per,
        'cost, and cost units values in the grid and then add the info into the database
        Dim Col, ColDesign As Integer
        Dim ColCostPerUnits As Integer 'can be row 7 or 11 for simple or type1 junctions resp.
        Dim Material, Size_Renamed, TypeRenamed, Description As String
        Dim GridText As String
        Dim MultiplyFactor As Single
        Dim MonetaryUnits, CostUnits, CostUnits2 As String
        Dim CostGroupIndex As Integer
        Dim ItemGroupIndex As Integer
        Dim CostItemIndex As Integer
        Dim CostPer As costperEnum
        Dim QueryStr As String
        Dim CostType As optobjCostTypeEnum
        Dim TableUsageType As Integer
        Dim Valid As Boolean
        Dim SizeScaleTable, TimeScaleTable As String
        Dim WarningMessage As String

        'PRAGMA: If there is no add loss selected then get out
        If Len(ActiveAddLossRefersTo) = 0 Then Exit Sub

        With GRD_AddLossCosts

            ' These "None" defaults are set once, before the loop. CostUnits2 is never read from
            ' the grid, so it is always passed as "None".
            Material = "None"
            Size_Renamed = "None"
            TypeRenamed = "None"
            CostUnits2 = "None"
            'get the unique group index based on the reference code
            CostGroupIndex = CostDB.FindCostGroupIndex(ActiveAddLossRefersTo, COMPDATA.objtypesEnum.objtypeBoth)
            'if the loss is already in the database then go ahead and remove all of its costs
            If CostGroupIndex > 0 Then
                ' The group's costs are cleared before the loop and rebuilt from the grid columns.
                ' A column that fails validation below is therefore not stored again, and its
                ' earlier cost is gone.
                CostDB.RemoveAllCostItemsFromGroup(CostGroupIndex)
            End If

            For Col = 1 To .Cols - 1
                'unique index should be in the column data
                GridText = CStr(.ColData(Col))
                ColDesign = InStr(GridText, "-id")
                ItemGroupIndex = 0
                If ColDesign > 0 Then
                    ' The column data holds one leading character, then the group index, then
                    ' "-id"; for "x12-id" InStr gives 4 and Mid(text, 2, 2) yields "12". A column
                    ' without "-id" keeps index 0 and is handled as the global cost item.
                    ItemGroupIndex = CInteger(Mid(GridText, 2, ColDesign - 2), False)
                End If
                'PRAGMA: This test assumes that the Global cost item  (CostGroupIndex = 0) is only added once
                '   per session of this dialog.  All others (CostGroupIndex <> 0) will be invalid because the previous
                '   RemoveAllCostsFromGroup call will have removed the previous ones that were added here
                '   Only multiple entries for the Global cost will have real effect.  The last one will get into the
                '   database and it will be misleading to the user.
                If ItemGroupIndex = 0 Or ItemGroupIndex = CostGroupIndex Then
                    'PRAGMA: At this point, only bother going on if the cost is valid

                    Valid = True
                    'description is in row 1
                    If Len(.TextMatrix(1, Col)) = 0 Then
                        Description = ""
                    Else
                        Description = Trim(.TextMatrix(1, Col))
                    End If

                    'cost type is in row 2
                    CostType = GetObjectiveCostTypeFromName(.TextMatrix(2, Col), True)
                    If CostType = optobjCostTypeEnum.optobjCostTypeNone Then Valid = False

                    'table usage is in row 6
                    TableUsageType = GetTableUsageFromText(.TextMatrix(6, Col))
                    Select Case TableUsageType
                        Case optTableUseEnum.optTableUseBase, optTableUseEnum.optTableUseSimple       'simple loss
                            ' Row 7 holds the cost for base or simple table usage. Row 11 holds
                            ' the multiplier for a type 1 junction. For any other usage,
                            ' ColCostPerUnits keeps the value it already had.
                            ColCostPerUnits = 7
                        Case optTableUseEnum.optTableUseMultType1       'type 1 junction
                            ColCostPerUnits = 11
                    End Select
                    'the value is in row 7 or 11
                    If IsNumeric(.TextMatrix(ColCostPerUnits, Col)) Then
                        MultiplyFactor = CSingle(.TextMatrix(ColCostPerUnits, Col), False, False)
                    Else
                        Valid = False
                    End If
                    Material = .TextMatrix(3, Col)
                    Size_Renamed = .TextMatrix(4, Col)
                    TypeRenamed = .TextMatrix(5, Col)

                    ' The database stores absent material, size or type as the text "None", not as
                    ' an empty string.
                    If EmptyString(Material) Then Material = "None"
                    If EmptyString(Size_Renamed) Then Size_Renamed = "None"
                    If EmptyString(TypeRenamed) Then TypeRenamed = "None"

                    CostPer = GetCostPerFromText(.TextMatrix(8, Col))
                    If CostPer = costperEnum.costperNone Then Valid = False
                    CostUnits = Trim(.TextMatrix(9, Col))
                    If Len(CostUnits) = 0 Then Valid = False

                    ' One monetary unit from the combo box applies to every column.
                    MonetaryUnits = Trim(CMB_MonetaryUnit.Text)

                    SizeScaleTable = Trim(.TextMatrix(12, Col))
                    If EmptyString(SizeScaleTable) Then SizeScaleTable = "None"
                    TimeScaleTable = Trim(.TextMatrix(13, Col))
                    If EmptyString(TimeScaleTable) Then TimeScaleTable = "None"
                    'get different query strings depending on the cost that is being added
                    If Valid Then
                        ' The item code is "10", then the cost type and the cost per as two digits
                        ' each, then "01". For cost type 2 and cost per 3 this is "10020301",
                        ' which becomes 10020301. A value above 99 would take three digits and
                        ' shift the fields that follow it.
                        QueryStr = "10"
                        QueryStr = QueryStr & VB.Format(CInt(CostType), "0#")
                        QueryStr = QueryStr & VB.Format(CInt(CostPer), "0#")
                        QueryStr = QueryStr & "01"
                        CostItemIndex = CInt(QueryStr)
                        CostItemIndex = CostDB.AddAddLossCost(CostDBFilename, objtypesEnum.objtypeBoth, ActiveAddLossRefersTo, Description, CostItemIndex, Material, _
                            Size_Renamed, TypeRenamed, MonetaryUnits, CostUnits, CostUnits2, _
                            TableUsageType, MultiplyFactor, SizeScaleTable, TimeScaleTable)
                    Else
                        ' -999 sends failed validation through the same warning path as the error
                        ' codes AddAddLossCost returns. A result of 0 means the item was added.
                        CostItemIndex = -999
                    End If
                    If CostItemIndex <> 0 Then
                        Select Case CostItemIndex
                            Case -1
                                WarningMessage = "it was a duplicate cost item."
                            Case -2
                                WarningMessage = "the material, size or type designation was invalid."
                            Case -999       'from one of the validity tests
                                WarningMessage = "the data for the cost item was either invalid or incomplete."
                            Case Else
                                WarningMessage = "of an unknown error adding cost item."
                        End Select
                        WarningMessage = "A cost item for the previous fitting/loss was not added because " & WarningMessage
                        WarningMessage = WarningMessage & vbCrLf & vbCrLf & "Please reselect the previous fitting/loss item and reenter the data as needed."
                        MsgBox(WarningMessage, vbExclamation + vbOKOnly, AFTAppName)
                    End If

                End If

            Next Col


        End With

        ' The database is marked unsaved and the grid unchanged even when some columns were
        ' rejected.
        CostDBSaved = False
        AddLossGridChanged = False

    End Sub

    Private Function GetAddLossIndex() As Integer
        'find which add loss type is selected
        Dim RefCode As String
        Dim AddLossIndx, DesignPntr As Integer

        ' SelectedNode must not be Nothing here, or reading Tag throws.
        RefCode = TVW_AddLoss.SelectedNode.Tag

        DesignPntr = InStr(RefCode, "I")
        ' A tag without "I" gives -1.
        If DesignPntr = 0 Then
            AddLossIndx = -1
        Else
            AddLossIndx = CInteger(RightX(RefCode, DesignPntr), False)
        End If

        GetAddLossIndex = AddLossIndx

    End Function

    Private Function CostListAddLoss() As String
        'build a list separated by | of all of the cost items

        Dim OutString As String

        ' The add loss list is the same as the material list.
        OutString = CostListMaterial()
        CostListAddLoss = OutString

    End Function

    Private Sub SetupGrid(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef GridType As GridTypeEnum)
        Dim Col As Integer

        With Grid1

            ' Rows 0 to 13 match the row numbers UpdateAddLossCosts reads: 1 description, 2 cost
            ' type, 3 to 5 material, size and type, 6 table usage, 7 cost, 8 cost per, 9 and 10
            ' units, 11 multiplier, 12 and 13 scaling tables.
            .Rows = 14
            .Cols = 1
            .Clear()

            For Col = 1 To .Cols - 1
                .TextMatrix(0, Col) = ToSTR(Col)
            Next Col

            Col = 0
            .TextMatrix(0, Col) = ""
            .TextMatrix(1, Col) = "Description"
            .TextMatrix(2, Col) = "Cost Type"
            .TextMatrix(3, Col) = "Material"
            .TextMatrix(4, Col) = "Material Size"
            .TextMatrix(5, Col) = "Material Type"
            .TextMatrix(6, Col) = "Use Size Table"
            .TextMatrix(7, Col) = "Cost (" & CMB_MonetaryUnit.Text & ")"
            .TextMatrix(8, Col) = "Cost Per"
            .TextMatrix(9, Col) = "Cost Per Units"
            .TextMatrix(10, Col) = "Cost Per Units #2"
            .TextMatrix(11, Col) = "Multiplier"
            .TextMatrix(12, Col) = "Size Scaling Table"
            .TextMatrix(13, Col) = "Time Scaling Table"

            ' Each grid type hides the rows its items do not use. Rows hidden here are not shown
            ' again by this method.
            Select Case GridType
                Case GridTypeEnum.gridTypePipe
                    .RowHidden(3) = True
                    .RowHidden(4) = True
                    .RowHidden(5) = True
                    .RowHidden(6) = True
                    .RowHidden(11) = True
                    .RowHidden(12) = True
                Case GridTypeEnum.gridTypeJct
                    .RowHidden(10) = True
                    .RowHidden(3) = True
                    .RowHidden(4) = True
                    .RowHidden(5) = True
                Case GridTypeEnum.gridTypeAddLoss
                    .RowHidden(10) = True
            End Select

            .AutoSizeCols(0, 0, .Rows - 1, 0, 2, AutoSizeFlags.None) 'fit firstcol and spacing between other columns

            .ColAlignment(0) = AlignmentSettings.flexAlignLeftCenter
            For Col = 1 To .Cols - 1
                .ColAlignment(Col) = AlignmentSettings.flexAlignLeftCenter
            Next Col

        End With
    End Sub

    Private Function CostListMaterialNames(ByRef IncludeAllMatText As Boolean) As String
        'build a list separated by | of all pipe materials names in the database
        Dim Mcount As Integer
        Const Delim As String = "|"
        Dim OutStr As String

        ' PipeMaterialList is used from index 1.
        If NumberOfPipeMaterials > 0 Then
            OutStr = PipeMaterialList(1).Name
            For Mcount = 2 To NumberOfPipeMaterials
                OutStr = OutStr & Delim & PipeMaterialList(Mcount).Name
            Next Mcount
        End If

        ' "All Materials" is prepended only when at least one material exists. With no materials
        ' the result is Nothing.
        If IncludeAllMatText And NumberOfPipeMaterials > 0 Then OutStr = "All Materials" & Delim & OutStr

        CostListMaterialNames = OutStr

    End Function

    Private Function CostListMaterialSizes(ByRef mIndex As Integer) As String
        'build a list separated by | of all pipe sizes within the indicated material
        Dim Mcount As Integer
        Const Delim As String = "|"
        Dim OutStr As String

        With PipeMaterialList(mIndex)
            ' "All Sizes" is always the first entry, so the list is never empty. For sizes A and B
            ' the result is "All Sizes|A|B".
            OutStr = "All Sizes"
            For Mcount = 1 To .NumSizes
                OutStr = OutStr & Delim & .PipeSize(Mcount).Name
            Next Mcount

        End With

        CostListMaterialSizes = OutStr

    End Function

    Private Function CostListMaterialTypes(ByRef mIndex As Integer, ByRef sIndex As Integer) As String
        'build a list separated by | of all pipe types within the indicated material
        Dim Scount, TypeCount As Integer
        Const Delim As String = "|"
        Dim OutStr As String
        'PRAGMA: WetTypes are always first then DryTypes thuis it is never necessary to traverse FlowTypes
        Dim DryWetTypes(1) As String

        OutStr = "All Types"
        ' An sIndex of 0 or less lists the types across every size of the material.
        If sIndex > 0 Then
            'get the material types for the specified size only
            With PipeMaterialList(mIndex).PipeSize(sIndex)
                For Scount = 1 To .NumTypes
                    OutStr = OutStr & Delim & PIPEMod.MSTTrimSTD(.PipeType(Scount).Name)
                Next Scount
            End With
        Else
            'get all material types for the specified material
            GetAllMaterialTypes(PipeMaterialList(mIndex), DryWetTypes, TypeCount, True)
            For Scount = 1 To TypeCount
                OutStr = OutStr & Delim & DryWetTypes(Scount)
            Next Scount
        End If

        CostListMaterialTypes = OutStr

    End Function

    Private Function TableUsageList(Optional ByRef JctType As Integer = 0) As String
        'build a list separated by | of all table usage types
        Const Delim As String = "|"
        Dim OutString As String
        Dim TableType As tableUsageEnum

        OutString = GetTableUsageText(tableUsageEnum.tableUsageNone)
        ' Junction types 2, 3 and 4 offer only the "none" table usage.
        Select Case JctType
            Case 2, 3, 4
            Case Else
                ' The upper bound is the literal 2, so usage values above 2 are not listed.
                For TableType = tableUsageEnum.tableUsageMultiplier To 2 'do not get the none table type
                    OutString = OutString & Delim & GetTableUsageText(TableType)
                Next TableType
        End Select


        TableUsageList = OutString

    End Function
    Private Function Unit2TypeForCost(ByRef InString As String) As Integer
        Dim UnitType As Integer

        'the unit type is used to determine which cost per unit prompt occupies
        'the input label

        Select Case GetCostPerFromText(InString)
            Case costperEnum.costperTimeperItem
                UnitType = -1
            Case costperEnum.costperTimeperLength
                UnitType = 0
            Case costperEnum.costperTimeperMass
                UnitType = 28
        End Select


        Unit2TypeForCost = UnitType

    End Function

#End Region


#Region " Load Add Losses Functions "
    Private Sub LoadAddLosses()
        Dim UniqueStr As String
        Dim InNum As Integer
        Dim DescriptorSection As Integer

        'read in any desired add loss data and checks for errors

        If EXE_Mode Then On Error Resume Next
        'clear add loss tree and grid data
        ClearAddLossAndTree()

        'delete the temporary manager if necessary and create a new one for the current database
        TempAddLossMgr = New CAddLossMgr
        ' The new manager is set as its own category parent.
        TempAddLossMgr.SetCategoryParentMrg(TempAddLossMgr)


        'read in all of the losses in the database
        Dim Indx As Integer
        Dim InLine As String

        'get the next integer available and start reading from disk file
        InNum = FreeFile()
        ' The file is opened shared so other readers of the engineering database are not blocked.
        FileOpen(InNum, EngineeringDBFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        DescriptorSection = 20
        UniqueStr = COMPDATA.DatabaseObj(1).GetDBSectionHeader(DescriptorSection, False)

        'find the descriptor section of the design database file
        'try to find the section heading in the database
        Dim ErrCode As Integer, NumItems As Integer, RecordCount As Integer

        ' A missing section heading or a zero item count hides the fittings and losses tab. The
        ' file is closed on each of these exits.
        FindHeading(InNum, UniqueStr, ErrCode, False, False)
        If ErrCode <> 0 Then
            TAB_FittingsAndLosses.TabVisible = False
            FileClose(InNum)
            Exit Sub
        End If

        ReadNumberOfItems(InNum, "Number", NumItems, ErrCode, False)

        If ErrCode <> 0 Or NumItems = 0 Then
            TAB_FittingsAndLosses.TabVisible = False
            FileClose(InNum)
            Exit Sub
        End If

        ' One record per line is expected right after the item count line.
        For RecordCount = 1 To NumItems 'Number of simple losses and joints
            InLine = LineInput(InNum)
            Indx = TempAddLossMgr.ParseDatabaseLineAndAdd(InLine, 1)
        Next RecordCount

        FileClose(InNum)

    End Sub

    Private Sub SetGridCellColors(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, Optional ByVal Col As Integer = 0)
        Dim Row As Integer
        Dim NormalTextColor As Color = Color.Black
        Dim NormalBackColor As Color = SystemColors.Window
        Dim x_BackColor As Color = Color.Black
        Dim x_TextColor As Color = SystemColors.WindowText
        Dim LastCol, FirstCol As Integer

        With Grid1

            ' Col 0 means every data column. Column 0 and row 0 are never recolored.
            If Col = 0 Then
                FirstCol = 1
                LastCol = .Cols - 1
            Else
                FirstCol = Col
                LastCol = Col
            End If

            ' Col is passed ByVal, so reusing it as the loop variable does not affect the caller.
            For Col = FirstCol To LastCol
                For Row = 1 To .Rows - 1

                    If .TextMatrix(Row, Col) = "NA" Then 'the add loss does not have the proper values
                        .Cell(CellPropertySettings.flexcpBackColor, Row, Col, Row, Col) = NormalTextColor
                        .Cell(CellPropertySettings.flexcpForeColor, Row, Col, Row, Col) = x_BackColor
                    Else
                        .Cell(CellPropertySettings.flexcpBackColor, Row, Col, Row, Col) = NormalBackColor
                        .Cell(CellPropertySettings.flexcpForeColor, Row, Col, Row, Col) = SystemColors.WindowText
                    End If

                Next Row
            Next Col

        End With

    End Sub

    Private Sub FindRowRange(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef FirstRow As Integer, ByRef LastRow As Integer)

        'figure out the maximum and minimum selected rows

        With Grid1
            FirstRow = .Row
            LastRow = .RowSel

            'exchange row 1 and row 2 if startcol > endcol
            If LastRow < FirstRow Then SwapLongs(FirstRow, LastRow)

        End With

    End Sub

    Private Sub FindColRange(ByRef Grid1 As RENVEVIAGrid, ByRef FirstCol As Integer, ByRef LastCol As Integer)

        'figure out the maximum and minimum selected columns
        'return 1 if a range of columns is not selected

        With Grid1
            FirstCol = .Selection.c1
            LastCol = .Selection.c2

            'exchange col 1 and col 2 if startcol > endcol
            If LastCol < FirstCol Then SwapLongs(FirstCol, LastCol)

        End With

    End Sub

    Private Function DeleteCostItems(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic) As Object
        'delete the cost item in the grid column about the cursor

        Dim MsgBoxAnswer As Integer
        Dim Col, StartCol, EndCol As Integer
        Dim MBoxStr As String
        Dim CostType As optobjCostTypeEnum
        Dim TypeName, TypeMat, TypeSize, TypeRenamed As String

        'find the range of columns to add correctly the delete option
        With Grid1
            FindColRange(Grid1, StartCol, EndCol)

            MBoxStr = "Are you sure you want to delete the following costs?"
            MBoxStr = MBoxStr & vbCrLf

            For Col = StartCol To EndCol
                MBoxStr = MBoxStr & vbCrLf & CStr(.TextMatrix(0, Col))
                If Len(.TextMatrix(1, Col)) > 0 Then
                    MBoxStr = MBoxStr & ", " & CStr(.TextMatrix(1, Col))
                End If
            Next Col

            ' DefaultButton2 makes No the default answer, so pressing Enter does not delete
            ' anything.
            MsgBoxAnswer = MsgBox(MBoxStr, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, AFTAppName)

            If MsgBoxAnswer = MsgBoxResult.Yes Then
                'remove the cost item from the combined lists and data
                For Col = EndCol To StartCol Step -1
                    TypeMat = CStr(Grid1.Item(3, Col))
                    TypeSize = CStr(Grid1.Item(4, Col))
                    TypeRenamed = CStr(Grid1.Item(5, Col))
                    ' The cost group is looked up by the text "material, size, type", matching
                    ' pipe group names.
                    TypeName = TypeMat & ", " & TypeSize & ", " & TypeRenamed

                    'get the unique group index based on the above data
                    CostType = GetObjectiveCostTypeFromName(Grid1.Item(grdRowEnum.grdRowCostType, Col), True)
                    CostDB.RemoveCost(CostDB.FindCostGroupIndex(TypeName, COMPDATA.objtypesEnum.objtypePipe), CostType, True)

                    DeleteColumn(Grid1, Col)
                Next Col
                'now change the column header labels back to Costs #1, #2 ...
                For Col = 1 To .Cols - 1
                    .TextMatrix(0, Col) = "Cost #" & ToSTR(Col)
                Next Col
            End If


        End With

    End Function

    Private Function EnableDeleteCostButton(ByRef Grid1 As RENVEVIAGrid) As Boolean

        'enable add cost button if the user selects a column that is not the current
        'add cost column

        With Grid1
            ' Only a mouse press in header row 0, which selects whole columns, enables deletion.
            If .MouseDownRow = 0 Then
                EnableDeleteCostButton = True
            Else
                EnableDeleteCostButton = False
            End If
        End With

    End Function
#End Region

    Private Sub SetFrameEnable(ByRef State As Boolean)

        ' State sets Visible on all nine tab frames. It does not change Enabled.
        _FRM_TabFolder_0.Visible = State
        _FRM_TabFolder_1.Visible = State
        _FRM_TabFolder_2.Visible = State
        _FRM_TabFolder_3.Visible = State
        _FRM_TabFolder_4.Visible = State
        _FRM_TabFolder_5.Visible = State
        _FRM_TabFolder_6.Visible = State
        _FRM_TabFolder_7.Visible = State
        _FRM_TabFolder_8.Visible = State

    End Sub

#Region " JetX Costing Functions "

    Public Function GetColWidth() As Integer

        GetColWidth = 160

    End Function

    Private Function SetGlobalMultipliersToUnity(Optional ByRef ChangeDBSaveFlag As Boolean = True)
        Dim RowCnt, ColCnt As Integer

        With GRD_GlobalMultipliers
            For RowCnt = 1 To .Rows - 1
                For ColCnt = 1 To .Cols - 1

                    ' Cells marked "NA" keep that marker. Header row and column 0 are left
                    ' unchanged.
                    If .TextMatrix(RowCnt, ColCnt) <> "NA" Then .TextMatrix(RowCnt, ColCnt) = "1"

                Next ColCnt
            Next RowCnt
        End With

        ' Pass False to reset the values without marking the database unsaved.
        If ChangeDBSaveFlag Then CostDBSaved = False

    End Function

    Private Sub WriteDBGlobalMultipliers(ByRef FileNum As Integer)
        Dim ColCnt As Integer
        Dim GlobalMult As globalmultEnum
        Dim RowCnt As Integer
        Dim Header As String

        With GRD_GlobalMultipliers
            ' Grid row 1 holds the pipe multipliers, row 2 the junction multipliers and row 3 the
            ' add loss multipliers. The column advances by one for each enum value, starting at
            ' column 1.
            RowCnt = 1
            ColCnt = 0
            For GlobalMult = globalmultEnum.globalmultPipeMaterial To 3
                ColCnt = ColCnt + 1
                Header = CostDB.GetGlobalMultiplierHeader(CInteger(CStr(GlobalMult), False), False) & "="
                ' A value that is non-numeric, zero or negative is written as "1". VB "And"
                ' evaluates both sides, so the CSingle call runs even for non-numeric text. Each
                ' line is written as "Header=value".
                If IsNumeric(.TextMatrix(RowCnt, ColCnt)) And CSingle(.TextMatrix(RowCnt, ColCnt), False, False) > 0 Then
                    PrintLine(FileNum, Header & CDecimalWrite(.TextMatrix(RowCnt, ColCnt)))
                Else 'data is invalid or does not exist
                    PrintLine(FileNum, Header & "1")
                End If
            Next GlobalMult

            RowCnt = 2
            ColCnt = 0
            For GlobalMult = globalmultEnum.globalmultJctMaterial To 6
                ColCnt = ColCnt + 1
                Header = CostDB.GetGlobalMultiplierHeader(CInteger(CStr(GlobalMult), False), False) & "="
                If IsNumeric(.TextMatrix(RowCnt, ColCnt)) And CSingle(.TextMatrix(RowCnt, ColCnt), False, False) > 0 Then
                    PrintLine(FileNum, Header & CDecimalWrite(.TextMatrix(RowCnt, ColCnt)))
                Else 'data is invalid or does not exist
                    PrintLine(FileNum, Header & "1")
                End If
            Next GlobalMult

            RowCnt = 3
            ColCnt = 0
            For GlobalMult = globalmultEnum.globalmultAddLossMaterial To 10
                ColCnt = ColCnt + 1
                Header = CostDB.GetGlobalMultiplierHeader(CInteger(CStr(GlobalMult), False), False) & "="
                If IsNumeric(.TextMatrix(RowCnt, ColCnt)) And CSingle(.TextMatrix(RowCnt, ColCnt), False, False) > 0 Then
                    PrintLine(FileNum, Header & CDecimalWrite(.TextMatrix(RowCnt, ColCnt)))
                Else 'data is invalid or does not exist
                    PrintLine(FileNum, Header & "1")
                End If
            Next GlobalMult

        End With

    End Sub

#End Region

#Region " Code from Previous Cost Data Establisher "

    Private Sub HideTabs()

        'Since these terms cannot be electronically calculated by Arrow the tabs for the
        'inputs are disabled.  They can be reinstated when the need arrsises
        TAB_Insulation.TabVisible = False
        TAB_Operational.TabVisible = False
        TAB_Flanges.TabVisible = False

    End Sub


#End Region

#Region " Add Loss Button Click Events "

    Private Sub BTN_CollapseTree_FittingsLosses_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree_FittingsLosses.Click
        'Collapse the entire tree
        If EXE_Mode Then On Error Resume Next
        ' When EXE_Mode is set, runtime errors are skipped. Focus is requested only when the tree
        ' is enabled and visible, since a hidden or disabled control cannot take focus. The other
        ' tree buttons follow the same pattern.
        ExpandEntireTree(False, TVW_AddLoss)

        With TVW_AddLoss
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub
    Private Sub BTN_CollapseTree_Junctions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree_Junctions.Click
        'Collapse the entire tree
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(False, TVW_Junctions)

        With TVW_Junctions
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub
    Private Sub BTN_CollapseTree_PipeMaterials_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree_PipeMaterials.Click
        'Collapse the entire tree
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(False, TVW_Materials)

        With TVW_Materials
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub
    Private Sub BTN_CollapseTree_Summary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree_Summary.Click
        'Collapse the entire tree
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(False, TVW_Summary)

        With TVW_Summary
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub
    Private Sub BTN_ExpandTree_FittingsLosses_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree_FittingsLosses.Click
        'Expand the entire tree
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(True, TVW_AddLoss)

        With TVW_AddLoss
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub

    Private Sub BTN_ExpandTree_Junctions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree_Junctions.Click
        'Expand the entire tree
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(True, TVW_Junctions)

        With TVW_Junctions
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub
    Private Sub BTN_ExpandTree_PipeMaterials_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree_PipeMaterials.Click
        'Expand the entire tree
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(True, TVW_Materials)

        With TVW_Materials
            If .Enabled And .Visible Then .Focus()
        End With

    End Sub


#End Region

End Class
