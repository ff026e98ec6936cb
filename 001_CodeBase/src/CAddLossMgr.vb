''' <summary>
''' The fittings and losses library: every loss item read from the databases (and from model
''' files), one CAddLossCategory per category from addlossCatSpecial to addlossCatMax, and the IDs
''' of the items the model's pipes use. Items are stored 1-based in mvarAddLossItem, and slot 0
''' is unused; a master index is a position in that list and changes when an item before it is
''' deleted, so pipes and files keep the item's ID instead.
''' </summary>
Friend Class CAddLossMgr

    ''' <summary>
    ''' Version prefix joined to a pipe's loss string in the model file (see CPipe BuildData and
    ''' ParseData, which read "06 " as the current format).
    ''' </summary>
    Public ReadOnly addLossVer As String = "06 "

    ''' <summary>
    ''' An item's ID is its category times this, plus its number within the category, as the
    ''' six-digit IDs of older files show (PIPEMOD.ConvertF4AddLossString). IDs below it are the
    ''' special losses of a pipe (area changes 1 to 4, added K from 800).
    ''' </summary>
    Private Const IDCategoryBase As Integer = 100000

    ''' <summary>
    ''' Model file section written by WriteUsedLosses and read by ReadUsedLosses.
    ''' </summary>
    Private Const USED_LOSSES_SECTION As String = "[USER FITTINGS & LOSSES]"
    Private Const USED_LOSSES_NUMBER As String = "Number Fittings & Losses"

    Private mvarNumAddLossItems As Integer
    Private mvarAddLossItem() As CAddLoss

    ''' <summary>
    ''' Indexed by category, addlossCatSpecial to addlossCatMax.
    ''' </summary>
    Private mvarAddLossCategory() As CAddLossCategory

    ''' <summary>
    ''' IDs of the library items the model's pipes use, 1 to mvarNumUsedIDs.
    ''' </summary>
    Private mvarNumUsedIDs As Integer
    Private mvarUsedID() As Integer

    ''' <summary>
    ''' Index is a master index, 1 to the item count. Outside that range the result is Nothing.
    ''' </summary>
    Public ReadOnly Property AddLossItem(ByVal Index As Integer) As CAddLoss
        Get
            If EXE_Mode Then
                On Error Resume Next
            End If

            If Index > 0 And Index <= mvarNumAddLossItems Then
                AddLossItem = mvarAddLossItem(Index)
            End If
        End Get
    End Property

    ''' <summary>
    ''' The default property, so AddLossMgr(Category) gives the category. Outside
    ''' addlossCatSpecial to addlossCatMax the result is Nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Category As Integer) As CAddLossCategory
        Get
            If Category >= CAddLoss.addlossCatEnum.addlossCatSpecial And Category <= CAddLoss.addlossCatEnum.addlossCatMax Then
                Item = mvarAddLossCategory(Category)
            End If
        End Get
    End Property

    Public ReadOnly Property AddLossCategory(ByVal Category As Integer) As CAddLossCategory
        Get
            AddLossCategory = Item(Category)
        End Get
    End Property

    Public Sub SetCategoryParentMrg(ByRef LocalMgr As CAddLossMgr)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim CatLoop As Integer

        For CatLoop = CAddLoss.addlossCatEnum.addlossCatSpecial To CAddLoss.addlossCatEnum.addlossCatMax
            mvarAddLossCategory(CatLoop).SetCategoryParentMrg(LocalMgr)
        Next
    End Sub

    ''' <summary>
    ''' Reads one loss item line (the CAddLoss.BuildData format) from IPos and adds it to the
    ''' library and its category. Returns the new master index, or 0 when the line was not added:
    ''' its category is unknown or an item with the same ID is already in the library (the first
    ''' one read is kept). The category's grouping is not rebuilt here (SetTypeInfo).
    ''' </summary>
    Public Function ParseDatabaseLineAndAdd(ByRef DataLine As String, ByRef IPos As Integer) As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim NewLossItem As CAddLoss

        NewLossItem = New CAddLoss
        NewLossItem.ParseData(DataLine, IPos)

        ParseDatabaseLineAndAdd = AddLossItemToLists(NewLossItem)
    End Function

    ''' <summary>
    ''' Returns the master index of the item with this ID, or 0 when the library has none.
    ''' </summary>
    Public Function GetAddLossIndex(ByVal ID As Integer) As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer

        GetAddLossIndex = 0
        For I = 1 To mvarNumAddLossItems
            If mvarAddLossItem(I).ID = ID Then
                GetAddLossIndex = I
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' The category of the item with this ID. An ID the library does not hold is placed by its
    ''' number: below IDCategoryBase it is a special loss, otherwise its leading part is the
    ''' category; -1 when that is no category.
    ''' </summary>
    Public Function GetAddLossCatFromRef(ByVal RefID As Integer) As CAddLoss.addlossCatEnum
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim LossIndex As Integer
        Dim Category As Integer

        LossIndex = GetAddLossIndex(RefID)
        If LossIndex > 0 Then
            GetAddLossCatFromRef = mvarAddLossItem(LossIndex).Category
        ElseIf RefID < IDCategoryBase Then
            GetAddLossCatFromRef = CAddLoss.addlossCatEnum.addlossCatSpecial
        Else
            Category = RefID \ IDCategoryBase
            If Category <= CAddLoss.addlossCatEnum.addlossCatMax Then
                GetAddLossCatFromRef = Category
            Else
                GetAddLossCatFromRef = -1
            End If
        End If
    End Function

    ''' <summary>
    ''' The next free ID in the category: one above the largest ID the category holds, numbered
    ''' from Category * IDCategoryBase + 1. Returns 0 for the special category (its losses are not
    ''' library items), for an unknown category, or when the category's numbers are used up.
    ''' </summary>
    Public Function GetNewID(ByVal Category As Integer) As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer
        Dim MaxID As Integer

        GetNewID = 0
        If Category <= CAddLoss.addlossCatEnum.addlossCatSpecial Or Category > CAddLoss.addlossCatEnum.addlossCatMax Then
            Exit Function
        End If

        MaxID = Category * IDCategoryBase
        For I = 1 To mvarNumAddLossItems
            If mvarAddLossItem(I).ID \ IDCategoryBase = Category And mvarAddLossItem(I).ID > MaxID Then
                MaxID = mvarAddLossItem(I).ID
            End If
        Next

        If MaxID + 1 < (Category + 1) * IDCategoryBase Then
            GetNewID = MaxID + 1
        End If
    End Function

    ''' <summary>
    ''' Removes the item at this master index from the library and its category. Every stored
    ''' index above it moves down one, and each category's grouping is rebuilt.
    ''' </summary>
    Public Sub DeleteAddLossItem(ByRef LossIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer
        Dim CatLoop As Integer
        Dim DeletedIndex As Integer

        If LossIndex <= 0 Or LossIndex > mvarNumAddLossItems Then
            Exit Sub
        End If

        ' A copy, because the caller's variable may be reset while the indexes shift.
        DeletedIndex = LossIndex
        Item(mvarAddLossItem(DeletedIndex).Category).DeleteItem(DeletedIndex)

        For I = DeletedIndex + 1 To mvarNumAddLossItems
            mvarAddLossItem(I - 1) = mvarAddLossItem(I)
        Next
        mvarAddLossItem(mvarNumAddLossItems) = Nothing
        mvarNumAddLossItems = mvarNumAddLossItems - 1
        ReDim Preserve mvarAddLossItem(mvarNumAddLossItems)

        For CatLoop = CAddLoss.addlossCatEnum.addlossCatSpecial To CAddLoss.addlossCatEnum.addlossCatMax
            mvarAddLossCategory(CatLoop).ShiftLossItemIndexes(DeletedIndex)
        Next
    End Sub

    ''' <summary>
    ''' Drops the items read from the databases before they are read again. Items that came from a
    ''' model file stay; the categories are rebuilt from the items kept.
    ''' </summary>
    Public Sub ClearDBLossItems()
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim KeptItems() As CAddLoss
        Dim NumKept As Integer
        Dim I As Integer

        ReDim KeptItems(mvarNumAddLossItems)
        NumKept = 0
        For I = 1 To mvarNumAddLossItems
            If mvarAddLossItem(I).OrigFromModelFile Then
                NumKept = NumKept + 1
                KeptItems(NumKept) = mvarAddLossItem(I)
            End If
        Next

        CreateCategories()
        mvarNumAddLossItems = 0
        ReDim mvarAddLossItem(0)
        For I = 1 To NumKept
            AddLossItemToLists(KeptItems(I))
        Next
    End Sub

    Public Sub ClearAllFavorties()
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer

        For I = 1 To mvarNumAddLossItems
            mvarAddLossItem(I).IsFavorite = False
        Next
    End Sub

    ''' <summary>
    ''' Builds every category's type and subtype grouping from the items it holds now.
    ''' </summary>
    Public Sub SetupAddLossInfo()
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim CatLoop As Integer

        For CatLoop = CAddLoss.addlossCatEnum.addlossCatSpecial To CAddLoss.addlossCatEnum.addlossCatMax
            mvarAddLossCategory(CatLoop).SetTypeInfo()
        Next
    End Sub

    ''' <summary>
    ''' Reads the next entry of a pipe's loss string (CPipeAddLoss.BuildLossString: entries
    ''' separated by spaces, each ID:Quantity, or ID:Quantity:Angle:AreaRatio for a special loss)
    ''' from IStart, and moves IStart past it. A library entry gets its category and master index
    ''' (0 when the library does not hold the ID); a special entry gets addlossCatSpecial and index
    ''' 0. When no entry is left LossID is -1.
    ''' </summary>
    Public Sub ParseLossString(ByRef IStart As Integer, ByRef LossString As String, ByRef LossCat As CAddLoss.addlossCatEnum, _
                               ByRef LossID As Integer, ByRef LossQuantity As Integer, ByRef Angle As Single, _
                               ByRef AreaRatio As Single, ByRef LossIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim EndPos As Integer
        Dim Entry As String
        Dim EntryFields() As String

        LossCat = CAddLoss.addlossCatEnum.addlossCatSpecial
        LossID = -1
        LossQuantity = 0
        Angle = 0
        AreaRatio = 0
        LossIndex = 0

        If IStart < 1 Then IStart = 1
        Do While IStart <= Len(LossString)
            If Mid(LossString, IStart, 1) <> " " Then Exit Do
            IStart = IStart + 1
        Loop
        If IStart > Len(LossString) Then
            Exit Sub
        End If

        EndPos = InStr(IStart, LossString, " ")
        If EndPos = 0 Then EndPos = Len(LossString) + 1
        Entry = Mid(LossString, IStart, EndPos - IStart)
        IStart = EndPos + 1

        EntryFields = Entry.Split(":"c)
        LossID = CInteger(EntryFields(0), False)
        If UBound(EntryFields) >= 1 Then
            LossQuantity = CInteger(EntryFields(1), False)
        End If

        If UBound(EntryFields) >= 3 Then
            ' Angle and area ratio are written with CDecimalWrite.
            Angle = CSingle(EntryFields(2), True)
            AreaRatio = CSingle(EntryFields(3), True)
            LossCat = CAddLoss.addlossCatEnum.addlossCatSpecial
        Else
            LossIndex = GetAddLossIndex(LossID)
            LossCat = GetAddLossCatFromRef(LossID)
        End If
    End Sub

    ''' <summary>
    ''' The category's name: the captions of the fittings and losses tabs. For the special
    ''' category, LossID picks between the area changes (1 to 4) and the added K (from
    ''' addlossSpecialLossAdditional). Unknown categories give "".
    ''' </summary>
    Public Function GetAddLossCatText(ByVal Category As Integer, ByVal LossID As Integer) As String
        Select Case Category
            Case CAddLoss.addlossCatEnum.addlossCatSpecial
                If LossID >= CAddLoss.addlossSpecialLossEnum.addlossSpecialLossAdditional Then
                    GetAddLossCatText = "Additional Loss"
                Else
                    GetAddLossCatText = "Area Changes"
                End If
            Case CAddLoss.addlossCatEnum.addlossCatElbow
                GetAddLossCatText = "Bends"
            Case CAddLoss.addlossCatEnum.addlossCatValve
                GetAddLossCatText = "Valves"
            Case CAddLoss.addlossCatEnum.addlossCatChkValve
                GetAddLossCatText = "Check Valves"
            Case CAddLoss.addlossCatEnum.addlossCatOrifice
                GetAddLossCatText = "Orifices"
            Case CAddLoss.addlossCatEnum.addlossCatEntExit
                GetAddLossCatText = "Entrance/Exits"
            Case CAddLoss.addlossCatEnum.addlossCatOther
                GetAddLossCatText = "Others"
            Case CAddLoss.addlossCatEnum.addlossCatFlange
                GetAddLossCatText = "Flanges"
            Case Else
                GetAddLossCatText = ""
        End Select
    End Function

    ''' <summary>
    ''' The name of a special loss by its ID, as the pipe loss lists show it.
    ''' </summary>
    Public Function GetSpecialTypeTextFrom(ByVal LossID As Integer) As String
        Select Case LossID
            Case CAddLoss.addlossSpecialLossEnum.addlossSpecialLossACContractToSmaller
                GetSpecialTypeTextFrom = "Contraction to Smaller Area"
            Case CAddLoss.addlossSpecialLossEnum.addlossSpecialLossACExpandToPipe
                GetSpecialTypeTextFrom = "Expansion to Pipe Area"
            Case CAddLoss.addlossSpecialLossEnum.addlossSpecialLossACContractToPipe
                GetSpecialTypeTextFrom = "Contraction to Pipe Area"
            Case CAddLoss.addlossSpecialLossEnum.addlossSpecialLossACExpandToLarger
                GetSpecialTypeTextFrom = "Expansion to Larger Area"
            Case Is >= CAddLoss.addlossSpecialLossEnum.addlossSpecialLossAdditional
                GetSpecialTypeTextFrom = "Added K value"
            Case Else
                GetSpecialTypeTextFrom = ""
        End Select
    End Function

    ''' <summary>
    ''' The source's name, as the source check boxes of the fittings and losses tabs give it.
    ''' </summary>
    Public Function GetSourceTextFromNumber(ByVal Source As CAddLoss.addlossSourceEnum) As String
        Select Case Source
            Case CAddLoss.addlossSourceEnum.addlossSourceJctDB
                GetSourceTextFromNumber = "Junction Database"
            Case CAddLoss.addlossSourceEnum.addlossSourceUser
                GetSourceTextFromNumber = "User"
            Case CAddLoss.addlossSourceEnum.addlossSourceCrane
                GetSourceTextFromNumber = "Crane"
            Case CAddLoss.addlossSourceEnum.addlossSourceIdelchik
                GetSourceTextFromNumber = "Idelchik"
            Case CAddLoss.addlossSourceEnum.addlossSourceMiller
                GetSourceTextFromNumber = "Miller"
            Case CAddLoss.addlossSourceEnum.addlossSourceOther
                GetSourceTextFromNumber = "Other"
            Case CAddLoss.addlossSourceEnum.addlossSourceDarby3K
                GetSourceTextFromNumber = "3-K Darby"
            Case Else
                GetSourceTextFromNumber = ""
        End Select
    End Function

    ''' <summary>
    ''' One letter per source, shown after an item's name and kept in the grids' source column.
    ''' The not-used source has none, so no filter string ever matches it.
    ''' </summary>
    Public Function GetSourceLetterFromNumber(ByVal Source As CAddLoss.addlossSourceEnum) As String
        Select Case Source
            Case CAddLoss.addlossSourceEnum.addlossSourceJctDB
                GetSourceLetterFromNumber = "J"
            Case CAddLoss.addlossSourceEnum.addlossSourceUser
                GetSourceLetterFromNumber = "U"
            Case CAddLoss.addlossSourceEnum.addlossSourceCrane
                GetSourceLetterFromNumber = "C"
            Case CAddLoss.addlossSourceEnum.addlossSourceIdelchik
                GetSourceLetterFromNumber = "I"
            Case CAddLoss.addlossSourceEnum.addlossSourceMiller
                GetSourceLetterFromNumber = "M"
            Case CAddLoss.addlossSourceEnum.addlossSourceOther
                GetSourceLetterFromNumber = "O"
            Case CAddLoss.addlossSourceEnum.addlossSourceDarby3K
                GetSourceLetterFromNumber = "D"
            Case Else
                GetSourceLetterFromNumber = ""
        End Select
    End Function

    ''' <summary>
    ''' The name of a loss model an item can have (CAddLoss.CalcLossForItem). Other models give
    ''' "".
    ''' </summary>
    Public Function GetLossModelTextFromNumber(ByVal LossModel As lossModelEnum) As String
        Select Case LossModel
            Case lossModelEnum.lossModelKConstant
                GetLossModelTextFromNumber = "K Constant"
            Case lossModelEnum.lossModelKdivfT
                GetLossModelTextFromNumber = "K / fT"
            Case lossModelEnum.lossModelKvsD
                GetLossModelTextFromNumber = "K vs. D"
            Case lossModelEnum.lossModelKvsDdivfT
                GetLossModelTextFromNumber = "K vs. D / fT"
            Case lossModelEnum.lossModelCraneSmthBend
                GetLossModelTextFromNumber = "Smooth Bend"
            Case lossModelEnum.lossModelPolynomial
                GetLossModelTextFromNumber = "Polynomial"
            Case lossModelEnum.lossModelKVariable
                GetLossModelTextFromNumber = "K Variable"
            Case lossModelEnum.lossModelDarby3K
                GetLossModelTextFromNumber = "3-K (Darby)"
            Case Else
                GetLossModelTextFromNumber = ""
        End Select
    End Function

    Public Function GetGeometryTextFromNumber(ByVal Geometry As CAddLoss.addlossGeometryEnum) As String
        Select Case Geometry
            Case CAddLoss.addlossGeometryEnum.addlossGeometryNone
                GetGeometryTextFromNumber = "None"
            Case CAddLoss.addlossGeometryEnum.addlossGeometryAngle
                GetGeometryTextFromNumber = "Angle (deg.)"
            Case CAddLoss.addlossGeometryEnum.addlossGeometryPctOpen
                GetGeometryTextFromNumber = "Percent Open"
            Case CAddLoss.addlossGeometryEnum.addlossGeometryAreaRatio
                GetGeometryTextFromNumber = "Area Ratio"
            Case CAddLoss.addlossGeometryEnum.addlossGeometryL_D
                GetGeometryTextFromNumber = "L/D"
            Case CAddLoss.addlossGeometryEnum.addlossGeometryR_D
                GetGeometryTextFromNumber = "r/D"
            Case CAddLoss.addlossGeometryEnum.addlossGeometryType
                GetGeometryTextFromNumber = "Type"
            Case CAddLoss.addlossGeometryEnum.addlossGeometry3K_Elbows
                GetGeometryTextFromNumber = "3-K Bend Type"
            Case CAddLoss.addlossGeometryEnum.addlossGeometry3K_Valves
                GetGeometryTextFromNumber = "3-K Valve Type"
            Case CAddLoss.addlossGeometryEnum.addlossGeometryPipeSize
                GetGeometryTextFromNumber = "Pipe Size"
            Case Else
                GetGeometryTextFromNumber = ""
        End Select
    End Function

    ''' <summary>
    ''' Keeps the list of used IDs current: adds the library items the workspace pipes use now and
    ''' drops IDs the library no longer holds. IDs used only by other scenarios' pipes stay listed.
    ''' </summary>
    Public Sub UpdateUsedLosses()
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer
        Dim K As Integer
        Dim NumKept As Integer

        NumKept = 0
        For I = 1 To mvarNumUsedIDs
            If GetAddLossIndex(mvarUsedID(I)) > 0 Then
                NumKept = NumKept + 1
                mvarUsedID(NumKept) = mvarUsedID(I)
            End If
        Next
        mvarNumUsedIDs = NumKept
        ReDim Preserve mvarUsedID(mvarNumUsedIDs)

        For I = 1 To MaxPipeIndex
            If PipeObj(I) Is Nothing Then Continue For
            If PipeObj(I).AddLossObj Is Nothing Then Continue For
            With PipeObj(I).AddLossObj
                For K = 1 To .NumAddLosses
                    If .LossCategory(K) <> CAddLoss.addlossCatEnum.addlossCatSpecial Then
                        If GetAddLossIndex(.LossID(K)) > 0 Then AddUsedID(.LossID(K))
                    End If
                Next
            End With
        Next
    End Sub

    ''' <summary>
    ''' Writes the library items the model uses to the model file, so that the model opens with
    ''' them where the library lacks them: the section heading, the count line, then one
    ''' CAddLoss.BuildData line per item. ReadUsedLosses reads it back.
    ''' </summary>
    Public Sub WriteUsedLosses(ByRef FileNum As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim I As Integer

        Call UpdateUsedLosses()

        PrintLine(FileNum, "")
        PrintLine(FileNum, USED_LOSSES_SECTION)
        PrintLine(FileNum, USED_LOSSES_NUMBER & "= " & ToSTR(mvarNumUsedIDs))
        For I = 1 To mvarNumUsedIDs
            PrintLine(FileNum, mvarAddLossItem(GetAddLossIndex(mvarUsedID(I))).BuildData())
        Next
    End Sub

    ''' <summary>
    ''' Reads the section WriteUsedLosses writes. Each item becomes a used ID; an item whose ID the
    ''' library lacks is added and marked as coming from the model file, while the library's own
    ''' copy is kept for the others. A file without the section leaves no used IDs.
    ''' </summary>
    Public Sub ReadUsedLosses(ByRef FileNum As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Ind As Integer
        Dim NumItems As Integer
        Dim I As Integer
        Dim IPos As Integer
        Dim DataLine As String
        Dim ModelLossItem As CAddLoss
        Dim ItemAdded As Boolean

        mvarNumUsedIDs = 0
        ReDim mvarUsedID(0)

        Ind = 0
        Call NEWFindHeading(FileNum, USED_LOSSES_SECTION, Ind, False, False)
        If Ind <> 0 Then
            Exit Sub
        End If

        Call NEWReadNumberOfItems(FileNum, USED_LOSSES_NUMBER, NumItems, Ind)
        If Ind <> 0 Then
            Exit Sub
        End If

        ItemAdded = False
        For I = 1 To NumItems
            DataLine = Trim(NewLineInput(FileNum))
            IPos = 1
            ModelLossItem = New CAddLoss
            ModelLossItem.ParseData(DataLine, IPos)
            If ModelLossItem.ID > 0 And GetAddLossIndex(ModelLossItem.ID) = 0 Then
                ModelLossItem.OrigFromModelFile = True
                If AddLossItemToLists(ModelLossItem) > 0 Then ItemAdded = True
            End If
            If GetAddLossIndex(ModelLossItem.ID) > 0 Then AddUsedID(ModelLossItem.ID)
        Next

        If ItemAdded Then
            Call SetupAddLossInfo()
        End If
    End Sub

    ''' <summary>
    ''' Adds the item to the library and to its category. Returns its master index, or 0 when its
    ''' category is unknown or its ID is already held.
    ''' </summary>
    Private Function AddLossItemToLists(ByRef NewLossItem As CAddLoss) As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If

        AddLossItemToLists = 0
        If NewLossItem.Category < CAddLoss.addlossCatEnum.addlossCatSpecial Or NewLossItem.Category > CAddLoss.addlossCatEnum.addlossCatMax Then
            Exit Function
        End If
        If NewLossItem.ID > 0 And GetAddLossIndex(NewLossItem.ID) > 0 Then
            Exit Function
        End If

        mvarNumAddLossItems = mvarNumAddLossItems + 1
        ReDim Preserve mvarAddLossItem(mvarNumAddLossItems)
        mvarAddLossItem(mvarNumAddLossItems) = NewLossItem
        mvarAddLossCategory(NewLossItem.Category).AddItem(mvarNumAddLossItems)

        AddLossItemToLists = mvarNumAddLossItems
    End Function

    Private Sub AddUsedID(ByVal ID As Integer)
        Dim I As Integer

        For I = 1 To mvarNumUsedIDs
            If mvarUsedID(I) = ID Then Exit Sub
        Next
        mvarNumUsedIDs = mvarNumUsedIDs + 1
        ReDim Preserve mvarUsedID(mvarNumUsedIDs)
        mvarUsedID(mvarNumUsedIDs) = ID
    End Sub

    ''' <summary>
    ''' New, empty categories, named and typed, with this manager as their parent.
    ''' </summary>
    Private Sub CreateCategories()
        Dim CatLoop As Integer

        ReDim mvarAddLossCategory(CAddLoss.addlossCatEnum.addlossCatMax)
        For CatLoop = CAddLoss.addlossCatEnum.addlossCatSpecial To CAddLoss.addlossCatEnum.addlossCatMax
            mvarAddLossCategory(CatLoop) = New CAddLossCategory
            mvarAddLossCategory(CatLoop).CategoryName = GetAddLossCatText(CatLoop, 0)
            mvarAddLossCategory(CatLoop).CategoryType = CatLoop
            mvarAddLossCategory(CatLoop).SetCategoryParentMrg(Me)
        Next
    End Sub

    Public Sub New()
        MyBase.New()
        mvarNumAddLossItems = 0
        ReDim mvarAddLossItem(0)
        mvarNumUsedIDs = 0
        ReDim mvarUsedID(0)
        CreateCategories()
    End Sub

End Class
