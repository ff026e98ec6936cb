' Builds the tree views and drives the cost grids of the cost database form. FillPipeTree and
' FillJctTree rebuild TVW_Materials and TVW_Junctions from the temporary material and
' custom-junction arrays, and FillJctTree reads the TempCustomJct array that LoadJctsInDB refills
' from the engineering database file. The BeforeEdit handlers choose each cell's drop-down list
' from the row it sits in and from other rows of the same column. The Is...CellCombo functions
' apply similar row rules to mark combo cells in the grids' cell data. Each AfterEdit handler
' clears its stored focus row and column, clears CostDBSaved and raises its grid's changed flag.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Partial Friend Class CostDatabaseForm
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
	
    'To track user's current grid position or last changed position...
    '...used to provide buttons to delete grid row content
	
    ' Variables used to temporarily store new or customized
    ' materials and junctions before they get fully defined
    ' (cost, type, etc.). When a database is read or built by
    ' the program, they are converted to permanent variables.
	
    'Notifies if a pipe material has been changed

    Private Sub FillPipeTree(ByRef FillOrder As Integer)

        ' Under EXE_Mode any runtime error is skipped and the next statement runs, so a bad entry
        ' leaves a partial tree; outside EXE_Mode errors reach the caller.
        If EXE_Mode Then On Error Resume Next

        Dim Key, SubKey, Text As String
        Dim NodeClicked As System.Windows.Forms.TreeNode

        Dim CustomCount As Integer

        Dim Material As CPipeMaterial

        Dim CustomNode As System.Windows.Forms.TreeNode

        ' The tree is emptied first because every node is re-added from TempMaterials; without the
        ' clear, the old nodes would stay alongside the new ones.
        TVW_Materials.Nodes.Clear()
        TVW_Materials.ImageList = CostDBIcons

        ' FillOrder 0 nests material, then size, then type; any other value nests material, then
        ' grade, then the sizes that carry that grade.
        If FillOrder = 0 Then
            For CustomCount = 1 To NumTempMaterials
                Material = TempMaterials(CustomCount)
                ' Each level's key embeds its parent's key, so nodes stay unique across materials;
                ' material 2 gets key "m2".
                Key = "m" & ToSTR(CustomCount)
                ' The image index follows the item's MSTSourceDBIndex at every level: 1 gives
                ' images 1, 4 and 7 for material, size and type, 2 gives 3, 6 and 9, and any other
                ' value gives 2, 5 and 8.
                Select Case Material.MSTSourceDBIndex
                    Case 1
                        NodeClicked = TVW_Materials.Nodes.Add(Key, Material.Name, 1, 1)
                        NodeClicked.Tag = Key
                    Case 2
                        NodeClicked = TVW_Materials.Nodes.Add(Key, Material.Name, 3, 3)
                        NodeClicked.Tag = Key
                    Case Else
                        NodeClicked = TVW_Materials.Nodes.Add(Key, Material.Name, 2, 2)
                        NodeClicked.Tag = Key
                End Select
                For Index2 As Integer = 1 To Material.NumSizes
                    With Material.PipeSize(Index2)
                        ' Size 3 of material 2 gets key "s3 m2" and is added under the node keyed
                        ' "m2".
                        SubKey = "s" & ToSTR(Index2) & " " & Key
                        Select Case .MSTSourceDBIndex
                            Case 1
                                CustomNode = AddNodeToTreeView(TVW_Materials, Key, SubKey, .Name, 4, Nothing)
                            Case 2
                                CustomNode = AddNodeToTreeView(TVW_Materials, Key, SubKey, .Name, 6, Nothing)
                            Case Else
                                CustomNode = AddNodeToTreeView(TVW_Materials, Key, SubKey, .Name, 5, Nothing)
                        End Select
                        For i As Integer = 1 To .NumTypes
                            With .PipeType(i)
                                ' Type 1 of that size gets key "t1 s3 m2", placed under "s3 m2".
                                Text = "t" & ToSTR(i) & " " & SubKey
                                Select Case .MSTSourceDBIndex
                                    Case 1
                                        NodeClicked = AddNodeToTreeView(TVW_Materials, SubKey, Text, .Name, 7, Nothing)
                                    Case 2
                                        NodeClicked = AddNodeToTreeView(TVW_Materials, SubKey, Text, .Name, 9, Nothing)
                                    Case Else
                                        NodeClicked = AddNodeToTreeView(TVW_Materials, SubKey, Text, .Name, 8, Nothing)
                                End Select
                            End With
                        Next i
                    End With
                Next Index2
            Next CustomCount
        Else    'Fill by grade followed by material
            Dim GradeNames() As String
            Dim NumGrades As Integer

            For CustomCount = 1 To NumTempMaterials
                ' GradeNames is reset before GetAllMaterialTypes refills it together with
                ' NumGrades; the loop below reads it from index 1 up to NumGrades.
                ReDim GradeNames(1)
                GetAllMaterialTypes(TempMaterials(CustomCount), GradeNames, NumGrades, True)
                Material = TempMaterials(CustomCount)
                Key = "m" & ToSTR(CustomCount)
                Select Case Material.MSTSourceDBIndex
                    Case 1
                        NodeClicked = TVW_Materials.Nodes.Add(Key, Material.Name, 1, 1)
                        NodeClicked.Tag = Key
                    Case 2
                        NodeClicked = TVW_Materials.Nodes.Add(Key, Material.Name, 3, 3)
                        NodeClicked.Tag = Key
                    Case Else
                        NodeClicked = TVW_Materials.Nodes.Add(Key, Material.Name, 2, 2)
                        NodeClicked.Tag = Key
                End Select
                For j As Integer = 1 To NumGrades
                    Text = "o" & ToSTR(j) & " " & Key
                    ' A grade node is keyed "o" plus the grade number plus the material key, for
                    ' example "o2 m1", and always uses image 7 whatever its source.
                    CustomNode = AddNodeToTreeView(TVW_Materials, Key, Text, GradeNames(j), 7, Nothing)
                    For Index2 As Integer = 1 To Material.NumSizes
                        With Material.PipeSize(Index2)
                            For i As Integer = 1 To .NumTypes
                                ' For each size, the types are scanned for the first whose name
                                ' matches the grade; the node added is the size, with its image
                                ' picked from the size's own MSTSourceDBIndex.
                                If MSTMatch(GradeNames(j), .PipeType(i).Name) Then
                                    ' The key holds the matched type, the size and the material,
                                    ' for example "t4 s3 m1", so the same size under different
                                    ' grades gets different keys when the matched type index
                                    ' differs.
                                    SubKey = "t" & ToSTR(i) & " s" & ToSTR(Index2) & " " & Key
                                    Select Case .MSTSourceDBIndex
                                        Case 1
                                            NodeClicked = AddNodeToTreeView(TVW_Materials, Text, SubKey, .Name, 4, Nothing)
                                        Case 2
                                            NodeClicked = AddNodeToTreeView(TVW_Materials, Text, SubKey, .Name, 6, Nothing)
                                        Case Else
                                            NodeClicked = AddNodeToTreeView(TVW_Materials, Text, SubKey, .Name, 5, Nothing)
                                    End Select
                                    ' Because the scan stops at the first match, a size is listed
                                    ' at most once under any one grade.
                                    Exit For    'Discontinue search for desired type for current size
                                End If
                            Next i
                        End With
                    Next Index2
                Next j
            Next CustomCount
        End If

    End Sub


    ''' <summary>
    ''' Shows the database selection dialog limited to engineering databases at the internal source
    ''' level. On OK, FileName receives the chosen file and ErrFlag stays 0; on any other result
    ''' ErrFlag becomes 1 and FileName is left as passed in.
    ''' </summary>
    Private Sub PromptForEngDB(ByRef FileName As String, ByRef NewCostDBFlag As Boolean, ByRef ErrFlag As Integer)

        ' Fill list box with possible engineering databases to associate new
        ' cost database with
        Dim aCostDBForm As New DatabaseSelectionForm

        If EXE_Mode Then On Error Resume Next

        ' ErrFlag is reset at entry so the caller sees only this call's outcome.
        ErrFlag = 0
        Dim InfoText As String
        With aCostDBForm
            InfoText = "The Cost database must be associated with an Engineering database "
            InfoText &= "of components and materials. Please choose a engineering "
            InfoText &= "database to which this new cost database should be associated."
            .DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
            .ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
            .LoadDBList()
            .LBL_Information.Text = InfoText
            aCostDBForm.ShowDialog(Me)
            ' The OK branch is empty so that the cancel path can dispose the dialog and leave
            ' early; the OK path disposes it after reading SelectedDBFilename.
            If aCostDBForm.DialogResult = System.Windows.Forms.DialogResult.OK Then
                'DO NOTHING
            Else
                ErrFlag = 1
                aCostDBForm.Dispose()
                Exit Sub
            End If

            FileName = .SelectedDBFilename
        End With
        aCostDBForm.Dispose()

    End Sub


    ''' <summary>
    ''' Reloads the temporary custom junction list from the engineering database file named by
    ''' EngineeringDBFilename, which must be set before the call, and hides the junction tab when no
    ''' custom junction heading is found.
    ''' </summary>
    Private Sub LoadJctsInDB()

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim TextTag As String
        Dim FileNumber, Found, TypeFound As Integer
        Dim NumJctsFound As Integer

        ' Clearing first means repeated loads replace, rather than add to, the junctions read
        ' before.
        ClearCustJctsAndTree() 'clears all custom junctions (both existing and temp storage)

        NumJctsFound = 0 'initialize number of Jcts
        FileNumber = FreeFile()
        ' The file is opened read-only in shared mode and stays open across all heading searches,
        ' then is closed once at the end.
        FileOpen(FileNumber, Me.EngineeringDBFilename, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        ' Junction types run 1 to 29; only those IsJctTypeValidForApp accepts are searched for.
        For i = 1 To 29 'reads each jct heading and searches for it in current DB
            If IsJctTypeValidForApp(i) Then
                TextTag = AllJctTypeObj.GetCustomHeader(i)
                Call FindHeading(FileNumber, TextTag, Found, False, False)
                If Found = 0 Then 'if custom jct type included in current database (if found=0)
                    ' Assigning True to an Integer stores -1, which is nonzero and is all the test
                    ' below checks.
                    NumJctsFound = True 'mark number of jct as greater than zero
                    TypeFound = 0 'initialize type found to zero since not page dependent
                    Call ReadCustCompTypeFromFile(FileNumber, TypeFound, i, TempCustomJct, NumTempCustomJcts)
                End If
            End If
        Next
        ' The tab is only hidden here, never shown, when no heading was found.
        If NumJctsFound = 0 Then TAB_Junctions.TabVisible = False
        FileClose(FileNumber)

    End Sub

    ''' <summary>
    ''' Groups TempCustomJct entries under one heading node per junction type and, for
    ''' multi-configuration pumps, adds a child node for each configuration.
    ''' </summary>
    Private Sub FillJctTree()

        If EXE_Mode Then On Error Resume Next

        Dim PipeName, TextTag, Key, PumpKey As String
        Dim aNodeClicked As System.Windows.Forms.TreeNode
        Dim Index, NumLayers, LayerCount As Integer
        Dim JctHeading As Boolean
        Dim aJctPump As CJctPump

        TVW_Junctions.Nodes.Clear()

        For JctType As Integer = 1 To 29
            If IsJctTypeValidForApp(JctType) Then
                ' JctHeading resets for each type so the heading keyed "T" plus the type number is
                ' created only when that type has at least one custom junction.
                JctHeading = False
                For CustomCount As Integer = 1 To NumTempCustomJcts
                    If TempCustomJct(CustomCount).JctType = JctType Then
                        If Not JctHeading Then
                            TextTag = "T" & ToSTR(JctType)
                            Dim aNode As System.Windows.Forms.TreeNode
                            aNode = TVW_Junctions.Nodes.Add(TextTag, JunctionTypeText(JctType))
                            aNode.Tag = TextTag
                            JctHeading = True
                        End If
                        ' Entry 5 becomes node "C5" under its type heading, for example "T17".
                        Key = "C" & ToSTR(CustomCount)
                        aNodeClicked = AddNodeToTreeView(TVW_Junctions, TextTag, Key, TempCustomJct(CustomCount).CustomName, -1, Nothing)
                        If TempCustomJct(CustomCount).JctType = 17 Then 'Pump
                            ' The lookup is by custom name; when it gives zero or less, the pump
                            ' is listed without configuration children.
                            Index = GetCustomCompIndex(TempCustomJct(CustomCount).CustomName)
                            If Index > 0 Then
                                With CustomJctObj(Index)
                                    ' SetUpCustomData runs on the custom object before its
                                    ' InternalJctObj is read as a pump below.
                                    .SetUpCustomData(NumLayers, "")
                                End With
                                aJctPump = New CJctPump
                                aJctPump = CType(CustomJctObj(Index).InternalJctObj, CJctPump)
                                With aJctPump
                                    ' Configuration children are added only when the pump has more
                                    ' than one configuration and PumpType is 0.
                                    If .NumConfigs > 1 And .PumpType = 0 Then
                                        For LayerCount = 1 To .NumConfigs
                                            ' The entry number is padded to four digits before the
                                            ' configuration number is appended: entry 12,
                                            ' configuration 3 gives key "P00123".
                                            PumpKey = "P" & Format(CustomCount, "0000") & ToSTR(LayerCount)
                                            PipeName = BuildPumpConfigReferToText(.PumpConfig(LayerCount))
                                            aNodeClicked = AddNodeToTreeView(TVW_Junctions, Key, PumpKey, PipeName, -1, Nothing)
                                        Next
                                    End If
                                End With
                            End If
                        End If
                    End If
                Next
            End If
        Next
        aJctPump = Nothing

    End Sub

    Private Sub GRD_AddLossCosts_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLossCosts.AfterEdit

        'Notify program that a user-defined cost has been changed and not saved.
        'This triggers the required fields to be checked and information protected
        RowOnFocusAddLoss = 0 : ColOnFocusAddLoss = 0
        ' Clearing CostDBSaved marks the database as holding unsaved changes.
        CostDBSaved = False
        'Notify program that the material is user-defined and that the default
        'pipe material database is now user-defined
        AddLossGridChanged = True

    End Sub

    ''' <summary>
    ''' Chooses the drop-down list for the additional-loss cost cell about to be edited, from its
    ''' row and from rows 2, 3, 4 and 6 of the same column, and cancels the edit where a cell may
    ''' not change.
    ''' </summary>
    Private Sub GRD_AddLossCosts_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_AddLossCosts.BeforeEdit

        With GRD_AddLossCosts

            ' The list is cleared first so that any row not given a list below is edited as plain
            ' text.
            .ComboList = ""

            ' Column 0 returns with no list and no cancel.
            If eventArgs.col = 0 Then
                Exit Sub
            ' Cells showing "NA" are locked against editing.
            ElseIf .TextMatrix(eventArgs.row, eventArgs.col) = "NA" Then
                eventArgs.Cancel = True
            Else
                Select Case eventArgs.row
                    Case 3
                        .ComboList = CostListMaterialNames(False)
                    Case 4  'Size column start
                        ' The size list depends on the material name already in row 3 of the same
                        ' column, so row 3 has to be set before row 4 offers sizes.
                        Dim MatIndex As Integer = GetMatNameIndex(.TextMatrix(3, eventArgs.col))
                        .ComboList = CostListMaterialSizes(MatIndex)
                    Case 5  'Type column start
                        Dim MatIndex As Integer = GetMatNameIndex(.TextMatrix(3, eventArgs.col))
                        ' The type list needs both the material in row 3 and the size in row 4 of
                        ' this column.
                        Dim SizeIndex As Integer = PipeMaterialList(MatIndex).GetSizeIndex(.TextMatrix(4, eventArgs.col))
                        .ComboList = CostListMaterialTypes(MatIndex, SizeIndex)
                    Case 6  'Table usage
                        .ComboList = TableUsageList(0)
                    Case 2  'Cost item column
                        .ComboList = CostListAddLoss()

                    Case 8  'Cost per column
                        Dim RecurringItem As Boolean, CostDescr As String

                        'Fill list with fixed cost per units depending on cost item type
                        CostDescr = .TextMatrix(2, eventArgs.col)
                        ' Whether row 2 holds a recurring cost item, together with the table usage
                        ' in row 6, decides which cost-per entries are offered; when table usage
                        ' is anything but none, tables are offered as well.
                        RecurringItem = RecurringCostItem(CostDescr)
                        CostDescr = .TextMatrix(6, eventArgs.col)
                        If GetTableUsageFromText(CostDescr) = tableUsageEnum.tableUsageNone Then
                            .ComboList = CostPerListJunction(RecurringItem, 0, False)
                        Else 'fill list with possible tables if table usage is not NA
                            .ComboList = CostPerListJunction(RecurringItem, 0, True)
                        End If

                        'Select the most appropriate unit type so that the cost per unit
                        'and the associated units are synched.
                        Dim index As Integer = UnitTypeForCost(.TextMatrix(eventArgs.row, eventArgs.col))
                        ' The unit type comes from the row 8 text as it stands before this edit;
                        ' with no unit type the units cell becomes "NA", and otherwise units
                        ' outside that family are replaced with the preferred units for it.
                        If index = -1 Then 'set units to NA
                            .TextMatrix(9, eventArgs.col) = "NA"
                        ElseIf Not IsUnitsInFamily(index, .TextMatrix(9, eventArgs.col)) Then
                            .TextMatrix(9, eventArgs.col) = ParameterData.PreferredUnits(index)
                        End If

                    Case 9  'Cost units column
                        ' The units list follows the unit type of the cost-per value in row 8;
                        ' when row 8 has no unit type the edit is cancelled.
                        Dim index As Integer = UnitTypeForCost(.TextMatrix(8, eventArgs.col))
                        If index = -1 Then
                            eventArgs.Cancel = True
                        Else
                            .ComboList = GetGridComboUnitString(index)
                        End If

                    Case 12 'Cost vs. size column
                        ' Size tables are listed only for size cost items; for other items no list
                        ' is set, but the edit is not cancelled.
                        If SizeCostItem(.TextMatrix(2, eventArgs.col)) Then
                            .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletableSize, GetTableUsageFromText(.TextMatrix(6, eventArgs.col)))
                        End If

                    Case 13 'Multiplier vs. time column
                        ' Time multiplier tables apply only to recurring cost items; for any other
                        ' item the edit is cancelled.
                        If RecurringCostItem(.TextMatrix(2, eventArgs.col)) Then
                            .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletableTime, tableUsageEnum.tableUsageMultiplier)
                        Else
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                End Select
            End If
        End With

    End Sub

    ''' <summary>
    ''' Stores 1 in the cell data of every material-cost cell that IsPipeMaterialCellCombo accepts
    ''' and 0 in all others; rows and columns start at 1, so row 0 and column 0 are not marked.
    ''' </summary>
    Private Sub SetPipeMaterialComboBoxIndices()

        With GRD_MaterialCosts
            For j As Integer = 1 To .Cols - 1
                For i As Integer = 1 To .Rows - 1
                    If IsPipeMaterialCellCombo(i, j) Then
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, i, j, i, j) = 1
                    Else
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, i, j, i, j) = 0
                    End If
                Next
            Next
        End With

    End Sub

    ''' <summary>
    ''' Marks additional-loss cells the same way, using IsAddLossCellCombo.
    ''' </summary>
    Private Sub SetAddLossComboBoxIndices()

        With GRD_AddLossCosts
            For j As Integer = 1 To .Cols - 1
                For i As Integer = 1 To .Rows - 1
                    If IsAddLossCellCombo(i, j) Then
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, i, j, i, j) = 1
                    Else
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, i, j, i, j) = 0
                    End If
                Next
            Next
        End With

    End Sub

    ''' <summary>
    ''' Row rules for the material grid: cost item, cost per, cost units and table usage rows are
    ''' combos, and row 13 only for recurring cost items. A cell showing "NA" is never a combo.
    ''' </summary>
    Private Function IsPipeMaterialCellCombo(ByRef Row As Integer, ByRef col As Integer) As Boolean

        IsPipeMaterialCellCombo = False
        ' The empty branch leaves the result False for "NA" cells.
        If GRD_MaterialCosts.TextMatrix(Row, col) = "NA" Then
        ElseIf Row = 2 Then 'Cost Item
            IsPipeMaterialCellCombo = True
        ElseIf Row = 8 Then 'Cost Per
            IsPipeMaterialCellCombo = True
        ElseIf Row = 9 Then 'Cost Units
            IsPipeMaterialCellCombo = True
        ElseIf Row = 10 Then 'Table Usage
            IsPipeMaterialCellCombo = True

        ElseIf Row = 13 Then 'Multiplier vs Time
            If RecurringCostItem(GRD_MaterialCosts.TextMatrix(2, col)) Then
                IsPipeMaterialCellCombo = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Applies the combo row rules to the junction grid, reading the type of the junction found by
    ''' GetCustomJctIndex.
    ''' </summary>
    Private Function IsJunctionCellCombo(ByRef Row As Integer, ByRef col As Integer) As Boolean

        Dim CustomIndex As Integer
        Dim JctType As Integer

        IsJunctionCellCombo = False
        If GRD_JctCosts.TextMatrix(Row, col) = "NA" Then
        Else
            ' The junction type is read before the row is checked, so a junction must be selected
            ' even for rows that do not use its type.
            CustomIndex = GetCustomJctIndex()
            JctType = TempCustomJct(CustomIndex).JctType
            With GRD_JctCosts
                Select Case Row
                    Case 3 'Material name
                        IsJunctionCellCombo = True
                    Case 4 'Material Size
                        IsJunctionCellCombo = True
                    Case 5 'Material Type
                        IsJunctionCellCombo = True
                    Case 6 'Table Usage
                        IsJunctionCellCombo = True
                    Case 2 'Cost Item
                        IsJunctionCellCombo = True
                    Case 8 'Cost Per Item
                        IsJunctionCellCombo = True
                    Case 9 'Cost Units
                        ' Cost units count as a combo only when the cost-per value in row 8 maps
                        ' to a unit type.
                        If UnitTypeForCost(.TextMatrix(8, col)) <> -1 Then
                            IsJunctionCellCombo = True 'Allow combo only when Cost Units is appropriate for specific Cost Item type
                        End If
                    Case 12 'Cost vs. Size item
                        ' Every junction type gets the same test on row 12 here; the type only
                        ' decides, in GRD_JctCosts_BeforeEdit, which table family is listed.
                        If JctType = 17 Then 'Pump
                            If SizeCostItem(.TextMatrix(2, col)) Then
                                IsJunctionCellCombo = True
                            End If
                        ElseIf JctType = 9 Then
                            If SizeCostItem(.TextMatrix(2, col)) Then
                                IsJunctionCellCombo = True
                            End If
                        Else
                            If SizeCostItem(.TextMatrix(2, col)) Then
                                IsJunctionCellCombo = True
                            End If
                        End If

                    Case 13 'Multiplier vs. Time Item
                        If RecurringCostItem(.TextMatrix(2, col)) Then
                            IsJunctionCellCombo = True
                        End If
                End Select
            End With
        End If

    End Function

    ''' <summary>
    ''' Applies the additional-loss grid's row rules, which match the junction grid's rows with no
    ''' dependence on a junction type.
    ''' </summary>
    Private Function IsAddLossCellCombo(ByRef Row As Integer, ByRef col As Integer) As Boolean

        IsAddLossCellCombo = False
        If GRD_AddLossCosts.TextMatrix(Row, col) = "NA" Then
        ElseIf Row = 3 Then 'Material name
            IsAddLossCellCombo = True
        ElseIf Row = 4 Then 'Material Size
            IsAddLossCellCombo = True
        ElseIf Row = 5 Then 'Material Type
            IsAddLossCellCombo = True
        ElseIf Row = 6 Then 'Table Usage
            IsAddLossCellCombo = True
        ElseIf Row = 2 Then 'Cost Item
            IsAddLossCellCombo = True
        ElseIf Row = 8 Then 'Cost Per Item
            IsAddLossCellCombo = True
        ElseIf Row = 9 Then 'Cost Units
            If UnitTypeForCost(GRD_AddLossCosts.TextMatrix(8, col)) <> -1 Then
                IsAddLossCellCombo = True 'Allow combo only when Cost Units is appropriate for specific Cost Item type
            End If
        ElseIf Row = 12 Then 'Cost vs. Size item
            If SizeCostItem(GRD_AddLossCosts.TextMatrix(2, col)) Then
                IsAddLossCellCombo = True
            End If

        ElseIf Row = 13 Then 'Multiplier vs. Time Item
            If RecurringCostItem(GRD_AddLossCosts.TextMatrix(2, col)) Then
                IsAddLossCellCombo = True
            End If
        End If

    End Function


    Private Sub GRD_AddLossCosts_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_AddLossCosts.MouseUp

        ' The delete button is re-evaluated on each mouse-up, so it tracks the cell the user last
        ' clicked.
        BTN_DeleteAddLossCost.Enabled = EnableDeleteCostButton(GRD_AddLossCosts)

    End Sub

    Private Sub GRD_GlobalMultipliers_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_GlobalMultipliers.AfterEdit

        'User defined multiplier set.  Enable the save button and ask if
        'user really wants to accept the change
        ColOnFocusGlblMult = 0
        ' The stored focus row and column are zeroed and the database is marked as unsaved after
        ' any multiplier edit.
        RowOnFocusGlblMult = 0
        CostDBSaved = False

    End Sub

    Private Sub GRD_GlobalMultipliers_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_GlobalMultipliers.BeforeEdit

        With GRD_GlobalMultipliers
            ' "NA" cells cannot be edited; every other cell opens as plain text.
            If .TextMatrix(eventArgs.row, eventArgs.col) = "NA" Then eventArgs.Cancel = True
        End With

    End Sub

    ''' <summary>
    ''' Checks multiplier text before the grid accepts it: in columns 1 to 4 a non-empty entry must
    ''' be numeric and greater than zero. An empty entry and other columns pass unchecked.
    ''' </summary>
    Private Sub GRD_GlobalMultipliers_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_GlobalMultipliers.ValidateEdit

        Dim ErrorMsg As String = "Error validating data."
        Dim NonNumericError, NonPosError As Boolean

        With GRD_GlobalMultipliers
            If Len(.EditText) = 0 Then 'no data has been entered
            Else
                Select Case eventArgs.col
                    Case 1, 2, 3, 4 'value
                        ' "abc" fails as non-numeric, "0" and "-2" fail as not positive, "1.5"
                        ' passes.
                        If Not IsNumeric(.EditText) Then NonNumericError = True Else If CSingle(.EditText, False, False) <= 0 Then NonPosError = True
                End Select
            End If
        End With
        ' The non-numeric message takes priority, though only one flag can be raised per check.
        If NonNumericError Or NonPosError Then
            If NonNumericError Then
                ErrorMsg = "Only real numbers allowed in this field."
            ElseIf NonPosError Then
                ErrorMsg = "Value must be greater than zero."
            End If
            MsgBox(ErrorMsg, MsgBoxStyle.Exclamation, AFTAppName)
            ' Cancelling rejects the entered text after the message box is shown.
            eventArgs.Cancel = True
        End If

    End Sub

    Private Sub GRD_JctCosts_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_JctCosts.AfterEdit

        'Notify program that a user-defined cost has been changed and not saved.
        'This triggers the required fields to be checked and information protected
        RowOnFocusJct = 0 : ColOnFocusJct = 0
        CostDBSaved = False
        'Notify program that the material is user-defined and that the default
        'pipe material database is now user-defined
        JctGridChanged = True

    End Sub

    ''' <summary>
    ''' Chooses the drop-down list for the junction cost cell about to be edited, like the
    ''' additional-loss handler, but with lists and table families that depend on the selected
    ''' junction's type.
    ''' </summary>
    Private Sub GRD_JctCosts_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_JctCosts.BeforeEdit

        Dim CustomIndex, JctType As Integer

        CustomIndex = GetCustomJctIndex()

        ' With no junction selected the handler returns without cancelling the edit or touching
        ' the combo list.
        If CustomIndex < 0 Then
            Exit Sub
        End If
        JctType = TempCustomJct(CustomIndex).JctType

        With GRD_JctCosts
            .ComboList = ""
            If eventArgs.col = 0 Then
            ElseIf .TextMatrix(eventArgs.row, eventArgs.col) = "NA" Then
                eventArgs.Cancel = True
            Else
                Select Case eventArgs.row
                    Case 3
                        .ComboList = CostListMaterialNames(True)
                    Case 4  'Size column start
                        Dim MatIndex As Integer = GetMatNameIndex(.TextMatrix(3, eventArgs.col))
                        .ComboList = CostListMaterialSizes(MatIndex)
                    Case 5  'Type column start
                        Dim MatIndex As Integer = GetMatNameIndex(.TextMatrix(3, eventArgs.col))
                        Dim SizeIndex As Integer = PipeMaterialList(MatIndex).GetSizeIndex(.TextMatrix(4, eventArgs.col))
                        .ComboList = CostListMaterialTypes(MatIndex, SizeIndex)
                    Case 6  'Table usage
                        ' The table usage list is built for the selected junction type; the
                        ' additional-loss grid passes 0 instead.
                        .ComboList = TableUsageList(JctType)
                    Case 2  'Cost item column
                        .ComboList = CostListJunction()

                    Case 8  'Cost per column
                        Dim RecurringItem As Boolean, CostDescr As String

                        'Fill list with fixed cost per units depending on cost item type
                        CostDescr = .TextMatrix(2, eventArgs.col)
                        RecurringItem = RecurringCostItem(CostDescr)
                        CostDescr = .TextMatrix(6, eventArgs.col)
                        ' The junction type is passed only when table usage is none; when a table
                        ' is in use, 0 is passed with tables enabled.
                        If GetTableUsageFromText(CostDescr) = tableUsageEnum.tableUsageNone Then
                            .ComboList = CostPerListJunction(RecurringItem, JctType, False)
                        Else 'fill list with possible tables if table usage is not NA
                            .ComboList = CostPerListJunction(RecurringItem, 0, True)
                        End If

                        'Select the most appropriate unit type so that the cost per unit
                        'and the associated units are synched.
                        Dim index As Integer = UnitTypeForCost(.TextMatrix(eventArgs.row, eventArgs.col))
                        If index = -1 Then 'set units to NA
                            .TextMatrix(9, eventArgs.col) = "NA"
                        ElseIf Not IsUnitsInFamily(index, .TextMatrix(9, eventArgs.col)) Then
                            .TextMatrix(9, eventArgs.col) = ParameterData.PreferredUnits(index)
                        End If

                    Case 9  'Cost units column
                        Dim index As Integer = UnitTypeForCost(.TextMatrix(8, eventArgs.col))
                        If index = -1 Then
                            eventArgs.Cancel = True
                        Else
                            .ComboList = GetGridComboUnitString(index)
                        End If

                    Case 12 'Cost vs. size column
                        ' Size-cost tables follow the junction type: type 17 (pump) lists power
                        ' tables, type 9 lists Cv tables, and every other type lists size tables,
                        ' each filtered by the table usage in row 6.
                        If JctType = 17 Then 'Pump
                            If SizeCostItem(.TextMatrix(2, eventArgs.col)) Then
                                .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletablePower, GetTableUsageFromText(.TextMatrix(6, eventArgs.col)))
                            End If
                        ElseIf JctType = 9 Then
                            If SizeCostItem(.TextMatrix(2, eventArgs.col)) Then
                                .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletableCv, GetTableUsageFromText(.TextMatrix(6, eventArgs.col)))
                            End If
                        Else
                            If SizeCostItem(.TextMatrix(2, eventArgs.col)) Then
                                .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletableSize, GetTableUsageFromText(.TextMatrix(6, eventArgs.col)))
                            End If
                        End If

                    Case 13 'Multiplier vs. time column
                        If RecurringCostItem(.TextMatrix(2, eventArgs.col)) Then
                            .ComboList = CostDB.ListTablesInCombo(scaletableEnum.scaletableTime, tableUsageEnum.tableUsageMultiplier)
                        Else
                            ' Non-recurring cost items cannot have a time multiplier, so the edit
                            ' is refused.
                            eventArgs.Cancel = True
                            Exit Sub
                        End If
                End Select
            End If
        End With

    End Sub

    Private Sub GRD_JctCosts_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles GRD_JctCosts.MouseUp

        ' The delete button's state is recomputed from the junction grid after each mouse-up.
        BTN_DeleteJctCost.Enabled = EnableDeleteCostButton(GRD_JctCosts)

    End Sub

    Private Sub GRD_MaterialCosts_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_MaterialCosts.AfterEdit

        'Notify program that a user-defined cost has been changed and not saved.
        'This triggers the required fields to be checked and information protected
        RowOnFocusMat = 0 : ColOnFocusMat = 0
        ' Clearing CostDBSaved after a material cost edit marks the database as holding unsaved
        ' changes.
        CostDBSaved = False
        'Notify program that the material is user-defined and that the default
        'pipe material database is now user-defined
        MaterialGridChanged = True

    End Sub


End Class
