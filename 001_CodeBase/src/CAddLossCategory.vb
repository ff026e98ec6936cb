''' <summary>
''' Groups the loss items of one category, kept as master indexes into the parent manager's list,
''' and builds from them a three-level Type, Subtype, item breakdown that feeds combo boxes, a grid,
''' a tree view and a favorites string. Items are registered with AddItem and DeleteItem.
''' SetTypeInfo then scans them, collects the distinct type names and, for each type, the distinct
''' subtype names, and gives every type+subtype pair its own CDynArray of master indexes. The fill
''' and build routines walk that structure in type, subtype, item order and fetch names, IDs and
''' flags back from the parent manager, so SetCategoryParentMrg must be called before any of them.
''' Several of them run SetTypeInfo only when no types are recorded, so items added after the first
''' build show up only once SetTypeInfo runs again; ShiftLossItemIndexes does run it.
''' </summary>
Friend Class CAddLossCategory
    ''' <summary>
    ''' Owner of the master item list; every display name, ID, source and favorite flag is read
    ''' through mvarParentMgr.AddLossItem(masterIndex).
    ''' </summary>
    Private mvarParentMgr As CAddLossMgr

    ''' <summary>
    ''' Used as the text of the root node in FillLossTree.
    ''' </summary>
    Public CategoryName As String
    ''' <summary>
    ''' Chooses the geometry entries in FillGeometryComboForCategory, hides the Total K column for
    ''' flanges in FillLossGrid, and forms the root tree key.
    ''' </summary>
    Public CategoryType As CAddLoss.addlossCatEnum
    'tree view key =  "C" & NODE
    'tree view text =  category.DisplayName


    Private mvarCount As Integer
    ''' <summary>
    ''' 1-based list of master indexes in the order they were added; slot 0 is unused and the upper
    ''' bound equals mvarCount.
    ''' </summary>
    Private mvarLossItemIndex() As Integer  'count size = count

    'leaf nodes are the loss items, so to iterate all leaf nodes, just use the mvarLossItemIndex
    'level 0 = Category
    'level 1 = Type
    'level 2 = Subtype
    'level 3 = leaf node = Loss Name
    Private mvarNumTypes As Integer
    ''' <summary>
    ''' Distinct type names, 1-based, in the order each type first appears among the items.
    ''' </summary>
    Private mvarTypeName() As String
    ''' <summary>
    ''' Number of distinct subtypes found for each type, indexed by type position.
    ''' </summary>
    Private mvarNumSubTypes() As Integer    'same size as mvartypename array
    ''' <summary>
    ''' Current size of the second dimension of the two 2-D subtype arrays; it grows to the largest
    ''' subtype count of any type.
    ''' </summary>
    Private mavrSubTypeArraySize As Integer   ' num of loss index arrays
    ''' <summary>
    ''' Subtype names indexed (type, subtype); an empty name stands for items that have no subtype
    ''' and is not shown as its own row, node or combo entry.
    ''' </summary>
    Private mvarSubTypeName(,) As String    'same size as mvarTypeName array, NumSubs size of array
    ''' <summary>
    ''' Maps (type, subtype) to the position in mvarLossIndex of that pair's item bucket.
    ''' </summary>
    Private mvarSubTypeDynArrayNum(,) As Integer    'same as subtype name array

    Private mvarNumLossArrays As Integer
    ''' <summary>
    ''' One CDynArray per type+subtype pair, 1-based, each holding the master indexes of the items
    ''' in that pair.
    ''' </summary>
    Private mvarLossIndex() As CDynArray

    ''' <summary>
    ''' Adds each item's level-2 display name with its master index as the value, in type, subtype,
    ''' insertion order. That order can differ from mvarLossItemIndex: items added with types A, B,
    ''' A appear as A1, A3, B2.
    ''' </summary>
    Public Sub FillLossCombo(ByRef LocalCombo As AFTComboBox, Optional ByRef ShowSourceLetter As Boolean = True)
        If EXE_Mode Then
            ' In EXE mode a failing statement is skipped and execution continues with the next
            ' one; the same guard appears in most methods here.
            On Error Resume Next
        End If

        ' Builds the type structure on first use; a category with no items keeps mvarNumTypes at
        ' 0, so the loop below adds nothing.
        If mvarNumTypes = 0 Then
            SetTypeInfo()
        End If

        Dim LossListArrayNum As Integer
        Dim LossListItemPtr As Integer
        Dim LossListItemIndex As Integer
        Dim SubListPtr As Integer

        Dim TempStr As String

        Dim LossListPtr As Integer

        With LocalCombo
            .BindStart()
            For LossListPtr = 1 To mvarNumTypes
                For SubListPtr = 1 To mvarNumSubTypes(LossListPtr)

                    ' Each type+subtype pair owns its own bucket, found through this lookup rather
                    ' than by position.
                    LossListArrayNum = mvarSubTypeDynArrayNum(LossListPtr, SubListPtr)

                    For LossListItemPtr = 1 To mvarLossIndex(LossListArrayNum).NumElements

                        LossListItemIndex = mvarLossIndex(LossListArrayNum)(LossListItemPtr)
                        TempStr = mvarParentMgr.AddLossItem(LossListItemIndex).GetDisplayName(2, ShowSourceLetter)
                        .AFTListAdd(TempStr, LossListItemIndex)
                    Next
                Next
            Next
            .BindEnd()
        End With

    End Sub

    ''' <summary>
    ''' Fills parallel text and ID arrays from slot 1 up, in the same order as FillLossCombo. The ID
    ''' array holds each item's ID rather than its master index, and NumItems returns how many slots
    ''' were filled.
    ''' </summary>
    Public Sub BuildLossItemArrays(ByRef LossTextArray() As String, ByRef LossIDArray() As Integer, _
                                    ByRef NumItems As Integer, Optional ByRef ShowSourceLetter As Boolean = True)

        If EXE_Mode Then
            On Error Resume Next
        End If

        If mvarNumTypes = 0 Then
            SetTypeInfo()
        End If

        ' ReDim without Preserve discards the caller's old contents; the arrays get bounds 0 to
        ' mvarCount, and slot 0 stays unused.
        ReDim LossTextArray(mvarCount)
        ReDim LossIDArray(mvarCount)
        NumItems = 0

        Dim LossListArrayNum As Integer
        Dim LossListItemPtr As Integer
        Dim LossListItemIndex As Integer
        Dim SubListPtr As Integer

        Dim TempStr As String

        Dim LossListPtr As Integer

        For LossListPtr = 1 To mvarNumTypes
            For SubListPtr = 1 To mvarNumSubTypes(LossListPtr)

                LossListArrayNum = mvarSubTypeDynArrayNum(LossListPtr, SubListPtr)

                For LossListItemPtr = 1 To mvarLossIndex(LossListArrayNum).NumElements
                    LossListItemIndex = mvarLossIndex(LossListArrayNum)(LossListItemPtr)
                    TempStr = mvarParentMgr.AddLossItem(LossListItemIndex).GetDisplayName(2, ShowSourceLetter)
                    NumItems = NumItems + 1
                    LossTextArray(NumItems) = TempStr
                    LossIDArray(NumItems) = mvarParentMgr.AddLossItem(LossListItemIndex).ID
                Next
            Next
        Next

    End Sub

    ''' <summary>
    ''' Appends without checking for duplicates and does not rebuild type info, so SetTypeInfo must
    ''' run again before the grouped fills include the new item.
    ''' </summary>
    Public Sub AddItem(ByRef LossIndex As Integer)
        ' used to assign a loss item index to this category
        If EXE_Mode Then
            On Error Resume Next
        End If

        mvarCount = mvarCount + 1
        ReDim Preserve mvarLossItemIndex(mvarCount)
        mvarLossItemIndex(mvarCount) = LossIndex

    End Sub

    ''' <summary>
    ''' Translates a category-local position (1 to count) into the master item; a position outside
    ''' that range returns Nothing.
    ''' </summary>
    Default Public ReadOnly Property AddLossItem(ByVal ListIndex As Integer) As CAddLoss
        Get
            ' called with a list index in this category, not a master index
            If EXE_Mode Then
                On Error Resume Next
            End If

            Dim MasterIndex As Integer

            If ListIndex > 0 And ListIndex <= mvarCount Then
                MasterIndex = mvarLossItemIndex(ListIndex)
                AddLossItem = mvarParentMgr.AddLossItem(MasterIndex)
            End If

        End Get
    End Property


    Public ReadOnly Property count() As Integer
        Get
            count = mvarCount
        End Get
    End Property

    Public ReadOnly Property NumTypes() As Integer
        Get
            NumTypes = mvarNumTypes
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing for an index outside 1 to mvarNumTypes, including any call made before
    ''' SetTypeInfo has run.
    ''' </summary>
    Public ReadOnly Property TypeName(ByVal Index As Integer) As String
        Get
            If Index > 0 And Index <= mvarNumTypes Then
                TypeName = mvarTypeName(Index)
            End If
        End Get
    End Property


    Public Sub SetCategoryParentMrg(ByRef LocalMgr As CAddLossMgr)
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Releases the old reference before the new manager is assigned.
        mvarParentMgr = Nothing
        mvarParentMgr = LocalMgr
    End Sub

    ''' <summary>
    ''' Resets only the derived type and subtype structures. mvarLossItemIndex and mvarCount are
    ''' kept, so SetTypeInfo can rebuild from them.
    ''' </summary>
    Private Sub ClearInfo()
        If EXE_Mode Then
            On Error Resume Next
        End If

        mvarNumTypes = 0
        mvarTypeName = Nothing
        mvarNumSubTypes = Nothing
        mvarSubTypeName = Nothing
        mvarSubTypeDynArrayNum = Nothing

        Dim LoopNdx As Integer

        ' Each bucket reference is released one by one before the array holding them is dropped.
        For LoopNdx = 1 To mvarNumLossArrays
            'no deletion method in dyn array class
            mvarLossIndex(LoopNdx) = Nothing
        Next
        mvarLossIndex = Nothing
        mvarNumLossArrays = 0

    End Sub

    ''' <summary>
    ''' Removes the matching master index by shifting every later entry down one slot. For [4,7,9],
    ''' deleting 7 gives [4,9,9] in the loop, then the count falls to 2 and the array is trimmed to
    ''' [4,9]. If nothing matches, nothing changes. Type info is not rebuilt here.
    ''' </summary>
    Public Sub DeleteItem(ByRef LossIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ItemDeleted As Boolean
        Dim LoopNdx As Integer

        ItemDeleted = False
        For LoopNdx = 1 To mvarCount
            If mvarLossItemIndex(LoopNdx) = LossIndex Then
                ItemDeleted = True
            ElseIf ItemDeleted = True Then
                mvarLossItemIndex(LoopNdx - 1) = mvarLossItemIndex(LoopNdx)
            End If
        Next

        If ItemDeleted Then
            mvarCount = mvarCount - 1
            ReDim Preserve mvarLossItemIndex(mvarCount)
        End If

    End Sub

    ''' <summary>
    ''' Fills the geometry combo and selects its first entry. With ShowAll, every enum value from
    ''' None through 9 is listed with its own number as the value. Otherwise None (value 0) comes
    ''' first, followed by the entries for this CategoryType with the literal values shown.
    ''' Categories not named in the Select Case get None only.
    ''' </summary>
    Public Sub FillGeometryComboForCategory(ByRef LocalCombo As AFTComboBox, Optional ByRef ShowAll As Boolean = False)

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim GeometryTitle As CAddLoss.addlossGeometryEnum

        With LocalCombo
            .BindStart()

            If ShowAll Then
                ' The enum-typed loop variable steps through the whole numeric range up to 9.
                For GeometryTitle = CAddLoss.addlossGeometryEnum.addlossGeometryNone To 9
                    .AFTListAdd(mvarParentMgr.GetGeometryTextFromNumber(GeometryTitle), GeometryTitle)
                Next
            Else
                .AFTListAdd(mvarParentMgr.GetGeometryTextFromNumber(CAddLoss.addlossGeometryEnum.addlossGeometryNone), 0)
                Select Case CategoryType
                    Case CAddLoss.addlossCatEnum.addlossCatElbow
                        .AFTListAdd(mvarParentMgr.GetGeometryTextFromNumber(CAddLoss.addlossGeometryEnum.addlossGeometryAngle), 1)
                        .AFTListAdd(mvarParentMgr.GetGeometryTextFromNumber(CAddLoss.addlossGeometryEnum.addlossGeometryPipeSize), 9)
                    Case CAddLoss.addlossCatEnum.addlossCatValve
                        .AFTListAdd(mvarParentMgr.GetGeometryTextFromNumber(CAddLoss.addlossGeometryEnum.addlossGeometryAngle), 1)
                        .AFTListAdd(mvarParentMgr.GetGeometryTextFromNumber(CAddLoss.addlossGeometryEnum.addlossGeometryPctOpen), 2)
                        .AFTListAdd(mvarParentMgr.GetGeometryTextFromNumber(CAddLoss.addlossGeometryEnum.addlossGeometryL_D), 4)
                        .AFTListAdd(mvarParentMgr.GetGeometryTextFromNumber(CAddLoss.addlossGeometryEnum.addlossGeometryPipeSize), 9)
                    Case CAddLoss.addlossCatEnum.addlossCatChkValve
                        .AFTListAdd(mvarParentMgr.GetGeometryTextFromNumber(CAddLoss.addlossGeometryEnum.addlossGeometryAngle), 1)
                    Case CAddLoss.addlossCatEnum.addlossCatOrifice
                        .AFTListAdd(mvarParentMgr.GetGeometryTextFromNumber(CAddLoss.addlossGeometryEnum.addlossGeometryAreaRatio), 3)
                    Case CAddLoss.addlossCatEnum.addlossCatEntExit
                        .AFTListAdd(mvarParentMgr.GetGeometryTextFromNumber(CAddLoss.addlossGeometryEnum.addlossGeometryR_D), 5)
                    Case CAddLoss.addlossCatEnum.addlossCatOther
                        .AFTListAdd(mvarParentMgr.GetGeometryTextFromNumber(CAddLoss.addlossGeometryEnum.addlossGeometryAreaRatio), 3)
                End Select
            End If
            .BindEnd()
            If .AFTList.Count > 0 Then
                .SelectedItem = .AFTList(0)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Stops at the first favorite it finds. It does not call SetTypeInfo, so with no types built
    ''' it returns False.
    ''' </summary>
    Public Function IsAFavoriteSelected() As Boolean

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim LossListArrayNum As Integer
        Dim LossListItemPtr As Integer
        Dim LossListItemIndex As Integer
        Dim SubListPtr As Integer
        Dim LossListPtr As Integer

        For LossListPtr = 1 To mvarNumTypes
            For SubListPtr = 1 To mvarNumSubTypes(LossListPtr)
                LossListArrayNum = mvarSubTypeDynArrayNum(LossListPtr, SubListPtr)
                For LossListItemPtr = 1 To mvarLossIndex(LossListArrayNum).NumElements
                    LossListItemIndex = mvarLossIndex(LossListArrayNum)(LossListItemPtr)
                    If mvarParentMgr.AddLossItem(LossListItemIndex).IsFavorite Then
                        Return True
                    End If
                Next
            Next
        Next

        Return False

    End Function

    ''' <summary>
    ''' Rebuilds the grid with four columns: 0 holds the outline and names, 1 Quantity, 2 Total K
    ''' (hidden for flanges), 3 a favorite checkbox. Type rows are outline level 1, subtype rows
    ''' level 2, item rows level 3. RowData tags rows as "t&lt;type&gt;",
    ''' "t&lt;type&gt;s&lt;sub&gt;" or "i&lt;master index&gt;" so callers can identify the row
    ''' clicked. Column 0 cell data holds the "not used" source letter for group rows and the item's
    ''' own source letter for item rows.
    ''' </summary>
    Public Sub FillLossGrid(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        '-----------------------------------------------
        'purpose is to fill the loss grid with the type, sub type, add loss items, and their quantity
        '
        '-----------------------------------------------
        If EXE_Mode Then
            On Error Resume Next
        End If

        If mvarNumTypes = 0 Then
            SetTypeInfo()
        End If

        Dim LossListArrayNum As Integer
        Dim LossListItemPtr As Integer
        Dim LossListItemIndex As Integer
        Const NumColumns As Integer = 3
        Dim SubListPtr As Integer
        Dim TempStr As String
        Dim LossListPtr As Integer

        With LocalGrid
            .OutlineCol = 0
            ' Setting Rows to 1 drops every row except the header before rebuilding.
            .Rows = 1
            .Cols = NumColumns + 1

            .TextMatrix(0, 0) = "Type"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, 0, 0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter

            .TextMatrix(0, 1) = "Quantity"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, 0, 1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter

            If CategoryType = CAddLoss.addlossCatEnum.addlossCatFlange Then
                .ColHidden(2) = True
            Else
                .TextMatrix(0, 2) = "Total K"
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, 0, 2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            End If

            .TextMatrix(0, 3) = "Favorite"
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpAlignment, 0, 3) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter

            .OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarSimple
            .Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse

            For LossListPtr = 1 To mvarNumTypes

                'make sure to handle the user denoted situation with no sub types
                LossListArrayNum = mvarSubTypeDynArrayNum(LossListPtr, 1)
                ' Whether the whole type is skipped is decided only by the first item of the
                ' type's first subtype bucket.
                LossListItemIndex = mvarLossIndex(LossListArrayNum)(1)
                If mvarParentMgr.AddLossItem(LossListItemIndex).Source = CAddLoss.addlossSourceEnum.addlossSourceDarby3K And _
                        COMPDATA.SystemData.AltLossFactorMethod <> GlobalMod.alternateLossMethodEnum.alternateLossMethod3K Then
                    'there are no items shown with this type in 2k mode
                    Continue For
                End If

                'BUILD THE TYPE LEVEL
                .AddItem("")
                .TextMatrix(.Rows - 1, 0) = mvarTypeName(LossListPtr)
                .RowData(.Rows - 1) = "t" & ToSTR(LossListPtr)
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, .Rows - 1, 0, .Rows - 1, .Cols - 1) = System.Drawing.Color.Yellow
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpFontBold, .Rows - 1, 0) = True
                'YES, ITS A SUB TOTAL NODE so next category starts outside the node
                .IsSubtotal(.Rows - 1) = True
                .RowOutlineLevel(.Rows - 1) = 1
                .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Rows - 1, 0) = mvarParentMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceNotUsed)

                For SubListPtr = 1 To mvarNumSubTypes(LossListPtr)
                    TempStr = mvarSubTypeName(LossListPtr, SubListPtr)

                    ' Items with a blank subtype get no level-2 row and sit directly under their
                    ' type row.
                    If Not EmptyString(TempStr) Then
                        .AddItem("")
                        .TextMatrix(.Rows - 1, 0) = TempStr
                        .RowData(.Rows - 1) = "t" & ToSTR(LossListPtr) & "s" & ToSTR(SubListPtr)
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, .Rows - 1, 0, .Rows - 1, .Cols - 1) = System.Drawing.SystemColors.ButtonFace
                        .IsSubtotal(.Rows - 1) = True
                        .RowOutlineLevel(.Rows - 1) = 2
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Rows - 1, 0) = mvarParentMgr.GetSourceLetterFromNumber(CAddLoss.addlossSourceEnum.addlossSourceNotUsed)
                    End If

                    LossListArrayNum = mvarSubTypeDynArrayNum(LossListPtr, SubListPtr)

                    'BUILD THE LEAF NODES
                    For LossListItemPtr = 1 To mvarLossIndex(LossListArrayNum).NumElements
                        LossListItemIndex = mvarLossIndex(LossListArrayNum)(LossListItemPtr)
                        TempStr = mvarParentMgr.AddLossItem(LossListItemIndex).GetDisplayName(3, True)
                        .AddItem("")
                        .TextMatrix(.Rows - 1, 0) = TempStr
                        .RowData(.Rows - 1) = "i" & ToSTR(LossListItemIndex)
                        .IsSubtotal(.Rows - 1) = True
                        .RowOutlineLevel(.Rows - 1) = 3
                        If mvarParentMgr.AddLossItem(LossListItemIndex).IsFavorite Then
                            'SHOULD BE CHECKED IF A FAVORITE
                            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, .Rows - 1, 3) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexChecked
                        Else
                            'SHOULD BE UNCHECKED IF NOT A FAVORITE
                            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, .Rows - 1, 3) = C1.Win.C1FlexGrid.Classic.CellCheckedSettings.flexUnchecked
                        End If

                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpPictureAlignment, .Rows - 1, 3) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter

                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, .Rows - 1, 0) = mvarParentMgr.GetSourceLetterFromNumber(mvarParentMgr.AddLossItem(LossListItemIndex).Source)
                        .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, .Rows - 1, 0, .Rows - 1, 0) = Color.LightGray
                        If .Cols > 2 Then
                            'catch to avoid errors if cols=2
                            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, .Rows - 1, 2, .Rows - 1, 2) = Color.LightGray
                        End If
                    Next
                Next
            Next

            ' NumColumns - 2 = 1, so only columns 0 and 1 are auto-sized.
            .AutoSize(0, NumColumns - 2)
        End With

    End Sub

    ''' <summary>
    ''' Lists the non-blank subtype names of one type, each with its subtype position as the value,
    ''' so skipped blanks leave gaps: subtypes "", "Long", "Short" give Long=2 and Short=3. "None"
    ''' uses 0. LocalType must lie in 1 to mvarNumTypes, and SetTypeInfo must already have run. The
    ''' first entry is selected.
    ''' </summary>
    Public Function FillLossSubTypeCombo(ByRef LocalCombo As AFTComboBox, ByRef LocalType As Integer, ByRef AddNoneText As Boolean) As Object
        '-----------------------------------------------
        'purpose is to fill the sub type combo with the appropriate sub types.  If there
        '   are no sub types some of which have text, fill with None
        '
        '-----------------------------------------------
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim LossListSubType As Integer
        Dim TempStr As String

        With LocalCombo
            .BindStart()
            If AddNoneText Then
                .AFTListAdd("None", 0)
            End If
            For LossListSubType = 1 To mvarNumSubTypes(LocalType)
                TempStr = mvarSubTypeName(LocalType, LossListSubType)
                If Not EmptyString(TempStr) Then
                    .AFTListAdd(TempStr, LossListSubType)
                End If
            Next
            .BindEnd()
            If .AFTList.Count > 0 Then
                .SelectedItem = .AFTList(0)
            End If
        End With

    End Function

    ''' <summary>
    ''' Appends the category as a root node, followed by type, subtype and item nodes, to whatever
    ''' the tree already holds. Keys chain downward: category type 2, type 1, subtype 2 and master
    ''' index 15 give "C2T1S2I15". Items whose subtype is blank hang straight off the type node with
    ''' no "S" part.
    ''' </summary>
    Public Sub FillLossTree(ByRef LocalTree As System.Windows.Forms.TreeView)
        '-----------------------------------------------
        'purpose is to fill the loss tree with the type, sub type, add loss items, and their quantity
        '
        '-----------------------------------------------
        If EXE_Mode Then
            On Error Resume Next
        End If

        If mvarCount = 0 Then
            Exit Sub
            'NumTypes can be 0 if there are no loss items but there is
            '   a category.  If there is a category but no loss items,
            '   then we cannot call SetTypeInfo
        ElseIf mvarNumTypes = 0 Then
            SetTypeInfo()
        End If

        Dim LevelNodeKey As String
        Dim LevelNode As System.Windows.Forms.TreeNode
        Dim LossListArrayNum As Integer
        Dim LeafNodeKey As String
        Dim LeafNode As System.Windows.Forms.TreeNode
        Dim LossListItemPtr As Integer
        Dim LossListItemIndex As Integer
        Dim SubListPtr As Integer
        Dim ParentNode As System.Windows.Forms.TreeNode
        Dim LocalNodeKey As String
        Dim ParentNodeText As String
        Dim LossListPtr As Integer
        Dim ParentNodeKey As String
        Dim FirstLevelText As System.Windows.Forms.TreeNode

        With LocalTree
            'key =  "C" & NODE
            'text =  category.DisplayName
            '
            LevelNodeKey = "C" & ToSTR(CInt(CategoryType))
            LevelNode = .Nodes.Add(LevelNodeKey, CategoryName)
            '
            'LOOP TYPES IN CATEGORY
            'key = C" & node & "T" & TypeIndex
            'text = TypeName(TypeIndex)
            '
            'BUILD THE TYPE LEVEL
            For LossListPtr = 1 To mvarNumTypes

                ParentNodeKey = LevelNodeKey & "T" & ToSTR(LossListPtr)
                ' AddNodeToTreeView is passed the parent's key first, then the new node's key and
                ' its text.
                FirstLevelText = AddNodeToTreeView(LocalTree, LevelNodeKey, ParentNodeKey, mvarTypeName(LossListPtr), -1, Nothing)

                'BUILD THE SUBTYPE LEVEL FOR THIS TYPE
                For SubListPtr = 1 To mvarNumSubTypes(LossListPtr)
                    ParentNodeText = mvarSubTypeName(LossListPtr, SubListPtr)
                    If Not EmptyString(ParentNodeText) Then
                        LocalNodeKey = ParentNodeKey & "S" & ToSTR(SubListPtr)
                        ParentNode = AddNodeToTreeView(LocalTree, ParentNodeKey, LocalNodeKey, ParentNodeText, -1, Nothing)
                    Else
                        ' Reusing the type key makes the items below attach to the type node.
                        LocalNodeKey = ParentNodeKey
                    End If

                    LossListArrayNum = mvarSubTypeDynArrayNum(LossListPtr, SubListPtr)

                    'BUILD THE ADD LOSS ITEMS UNDER THIS SUBTYPE
                    For LossListItemPtr = 1 To mvarLossIndex(LossListArrayNum).NumElements
                        LossListItemIndex = mvarLossIndex(LossListArrayNum)(LossListItemPtr)
                        LeafNodeKey = LocalNodeKey & "I" & ToSTR(LossListItemIndex)
                        LeafNode = AddNodeToTreeView(LocalTree, LocalNodeKey, LeafNodeKey, mvarParentMgr.AddLossItem(LossListItemIndex).GetDisplayName(3, True), -1, Nothing)
                    Next
                Next

            Next
        End With

    End Sub

    ''' <summary>
    ''' Lists type names with their type position as the value, plus "All Types" with 0 when asked.
    ''' No entry is selected here.
    ''' </summary>
    Public Sub FillLossTypeCombo(ByRef LocalCombo As AFTComboBox, ByRef AddAllText As Boolean)
        Dim TLPtr As Integer

        With LocalCombo
            .BindStart()
            If AddAllText Then
                .AFTListAdd("All Types", 0)
            End If


            'don't update combo.listindex as this will get events going
            '   and get us into trouble
            For TLPtr = 1 To mvarNumTypes
                .AFTListAdd(mvarTypeName(TLPtr), TLPtr)
            Next

            'make sure to handle the user designated case withou type info
            If .AFTList.Count = 0 Then
                .AFTListAdd("User Type", 0)
            End If

            .BindEnd()
        End With

    End Sub

    ''' <summary>
    ''' Returns the master index at a category-local position, or 0 when the position is out of
    ''' range.
    ''' </summary>
    Public Function LossItemIndex(ByRef ListIndex As Integer) As Integer
        If ListIndex > 0 And ListIndex <= mvarCount Then
            LossItemIndex = mvarLossItemIndex(ListIndex)
        End If
    End Function

    ''' <summary>
    ''' Works in two passes over the items. The first collects distinct type names; the second sizes
    ''' the subtype arrays, collects subtypes per type, and files each master index into its pair's
    ''' bucket. Example: items 5 (A/x), 8 (B/blank), 9 (A/y) and 12 (A/x) give types A and B,
    ''' buckets 1=[5,12], 2=[8], 3=[9], and map (1,1)=1, (2,1)=2, (1,2)=3. Names are matched by
    ''' plain string equality.
    ''' </summary>
    Public Sub SetTypeInfo()
        '-----------------------------------------------
        'purpose is to set the type and sub type data that can then be used by the fill
        '   grid, fill tree, and fill lists
        'all that has to be done is assign the loss INDEX values from the global list
        '   to the correct type, subtype, and loss list.  The internal fill routines
        '   will then go back to the object and pull out the correct data.
        '-----------------------------------------------
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim ListItemIndex As Integer

        Dim CurrentSubType As String
        Dim CurrentType As String

        Dim TypeLoop As Integer
        Dim SubTypeLoop As Integer
        Dim TypeIndex As Integer
        Dim SubTypeIndex As Integer

        'SET UP TYPES
        Call ClearInfo()
        For ListItemIndex = 1 To mvarCount

            'find if the type has been found yet or not
            CurrentType = mvarParentMgr.AddLossItem(mvarLossItemIndex(ListItemIndex)).AddLossType
            TypeIndex = 0
            For TypeLoop = 1 To mvarNumTypes
                If CurrentType = mvarTypeName(TypeLoop) Then
                    TypeIndex = TypeLoop
                    Exit For
                End If
            Next

            'assign new type name if not already added
            If TypeIndex = 0 Then
                mvarNumTypes = mvarNumTypes + 1
                ReDim Preserve mvarTypeName(mvarNumTypes)
                mvarTypeName(mvarNumTypes) = CurrentType
            End If
        Next

        'SET UP SUBTYPES
        'current types stored in mvarTypeName
        '   total number of types = mvarNumTypes
        'current subtypes stored in mvarSubTypeName(TypeNum, SubTypeNum)
        '   number of subtypes for each type stored in mvarNumSubTypes(TypeNum)
        ReDim mvarNumSubTypes(mvarNumTypes)
        mavrSubTypeArraySize = 1
        ReDim mvarSubTypeName(mvarNumTypes, mavrSubTypeArraySize)
        ReDim mvarSubTypeDynArrayNum(mvarNumTypes, mavrSubTypeArraySize)
        mvarNumLossArrays = 0

        For ListItemIndex = 1 To mvarCount

            'find if the type has been found yet or not
            CurrentType = mvarParentMgr.AddLossItem(mvarLossItemIndex(ListItemIndex)).AddLossType
            TypeIndex = 0
            For TypeLoop = 1 To mvarNumTypes
                If CurrentType = mvarTypeName(TypeLoop) Then
                    TypeIndex = TypeLoop
                    Exit For
                End If
            Next

            If TypeIndex > 0 Then    'if zero then problem with code
                'find if the subtype has been found yet or not
                CurrentSubType = mvarParentMgr.AddLossItem(mvarLossItemIndex(ListItemIndex)).AddLossSubType
                SubTypeIndex = 0
                For SubTypeLoop = 1 To mvarNumSubTypes(TypeIndex)
                    If CurrentSubType = mvarSubTypeName(TypeIndex, SubTypeLoop) Then
                        SubTypeIndex = SubTypeLoop
                        Exit For
                    End If
                Next

                'assign new subtype name if not already added
                If SubTypeIndex = 0 Then
                    mvarNumSubTypes(TypeIndex) = mvarNumSubTypes(TypeIndex) + 1
                    SubTypeIndex = mvarNumSubTypes(TypeIndex)
                    If SubTypeIndex > mavrSubTypeArraySize Then
                        'NEED TO RESIZE ARRAY - DO ALL AT ONCE TO KEEP ALL COLUMNS SAME SIZE
                        mavrSubTypeArraySize = SubTypeIndex
                        ' ReDim Preserve may change only the last dimension; the type dimension
                        ' stays at mvarNumTypes, which pass one has already fixed.
                        ReDim Preserve mvarSubTypeName(mvarNumTypes, mavrSubTypeArraySize)
                        ReDim Preserve mvarSubTypeDynArrayNum(mvarNumTypes, mavrSubTypeArraySize)
                    End If
                    mvarSubTypeName(TypeIndex, SubTypeIndex) = CurrentSubType
                    'ASSIGN A NEW DYNAMIC ARRAY TO MATCH THESE TYPE+SUBTYPE VALUES
                    'THE MATCHING STRUCTURES WILL HAVE THE SAME PTR VALUE
                    mvarNumLossArrays = mvarNumLossArrays + 1
                    ' A new bucket is created only the first time a type+subtype pair is seen;
                    ' later items of the same pair reuse it through mvarSubTypeDynArrayNum.
                    ReDim Preserve mvarLossIndex(mvarNumLossArrays)
                    mvarLossIndex(mvarNumLossArrays) = New CDynArray
                    mvarSubTypeDynArrayNum(TypeIndex, SubTypeIndex) = mvarNumLossArrays

                End If

                'NOW THAT EVERYTHING EXISTS WE CAN STORE IN INTERNAL INDEX
                '   IN mvarSubTypeDynArrayNum(TypeIndex, SubTypeIndex)
                mvarLossIndex(mvarSubTypeDynArrayNum(TypeIndex, SubTypeIndex)).AddElement _
                                                    (mvarLossItemIndex(ListItemIndex), -1)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Renumbers after the master list loses the item at LossIndex: every stored index above it
    ''' drops by one, so [3,6,9] with LossIndex 5 becomes [3,5,8]. An entry equal to LossIndex is
    ''' left unchanged. The type info is then rebuilt so the buckets hold the new numbers.
    ''' </summary>
    Public Sub ShiftLossItemIndexes(ByRef LossIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim LoopNdx As Integer

        For LoopNdx = 1 To mvarCount
            If mvarLossItemIndex(LoopNdx) > LossIndex Then
                mvarLossItemIndex(LoopNdx) = mvarLossItemIndex(LoopNdx) - 1
            End If
        Next

        Call SetTypeInfo()
    End Sub

    ''' <summary>
    ''' Produces "count,id,id,..." in type, subtype, item order; two favorites with IDs 14 and 30
    ''' give "2,14,30", and none give "0". It relies on type info already being built.
    ''' </summary>
    Friend Function BuildFavoriteString() As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim FavoriteCount As Integer

        Dim LossListArrayNum As Integer
        Dim LossListItemPtr As Integer
        Dim LossListItemIndex As Integer
        Dim SubListPtr As Integer
        Dim LossListPtr As Integer

        FavoriteCount = 0
        For LossListPtr = 1 To mvarNumTypes
            For SubListPtr = 1 To mvarNumSubTypes(LossListPtr)
                LossListArrayNum = mvarSubTypeDynArrayNum(LossListPtr, SubListPtr)
                For LossListItemPtr = 1 To mvarLossIndex(LossListArrayNum).NumElements
                    LossListItemIndex = mvarLossIndex(LossListArrayNum)(LossListItemPtr)
                    If mvarParentMgr.AddLossItem(LossListItemIndex).IsFavorite Then
                        FavoriteCount = FavoriteCount + 1
                        ' The result starts as Nothing, which concatenates as an empty string, so
                        ' each ID is added with a leading comma.
                        BuildFavoriteString = BuildFavoriteString & "," & mvarParentMgr.AddLossItem(LossListItemIndex).ID.ToString
                    End If
                Next
            Next
        Next
        ' The count goes in front only after the loop, once it is known.
        BuildFavoriteString = FavoriteCount.ToString & BuildFavoriteString

    End Function

    ''' <summary>
    ''' Reads the format written by BuildFavoriteString: first a count, then that many IDs, with
    ''' GetIntegerData advancing BeginPos through the string. Each ID is mapped to a master index by
    ''' the parent manager, and the matching items are marked as favorites. Existing favorite flags
    ''' are never cleared, and IDs that resolve to 0 or below are skipped.
    ''' </summary>
    Public Sub ParseFavoriteString(ByVal DataString As String)
        Dim ErrorFlag As Integer
        Dim BeginPos As Integer = 1
        Dim ListItemIndex As Integer
        Dim MasterIndex As Integer
        Dim LoopNdx As Integer
        Dim NumFavorites As Integer

        GetIntegerData(DataString, BeginPos, Nothing, NumFavorites, ErrorFlag)
        For LoopNdx = 1 To NumFavorites
            GetIntegerData(DataString, BeginPos, Nothing, ListItemIndex, ErrorFlag)
            MasterIndex = mvarParentMgr.GetAddLossIndex(ListItemIndex)
            If MasterIndex > 0 Then mvarParentMgr.AddLossItem(MasterIndex).IsFavorite = True
        Next

    End Sub

    ''' <summary>
    ''' Frees the derived structures and drops the manager reference.
    ''' </summary>
    Private Sub Class_Terminate_Renamed()
        Call ClearInfo()
        mvarParentMgr = Nothing
    End Sub
End Class
