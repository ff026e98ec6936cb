Option Strict Off
Option Explicit On
''' <summary>
''' A cost database in memory: cost groups (one per pipe material/size/type, junction,
''' fitting/loss or energy database) with their cost items, the scale tables the items refer to,
''' and the global cost multipliers of each database file read. It reads and writes the cost
''' sections of a database file (the pipe, component, additional loss and energy cost sections
''' and the cost scale tables, under the headings CDatabaseObject.GetDBSectionHeader gives, and
''' the multiplier keys of [GENERAL]) and fills the cost database window's grids.
''' </summary>
Friend Class CCostManager

    ''' <summary>
    ''' One scale table: its name, the database file it came from, its kind (scaletableEnum), its
    ''' use (tableUsageEnum) and its X/Y data.
    ''' </summary>
    Private Class ScaleTableInfo
        Public Name As String = ""
        Public FileName As String = ""
        Public DBIndex As Integer
        Public TableType As Integer
        Public TableFormat As Integer
        Public Data As CRawDataSet
    End Class

    Private Const GroupKey As String = "COSTGROUP="
    Private Const ItemKey As String = "COSTITEM="
    Private Const TableKey As String = "SCALETABLE="
    Private Const TableDataKey As String = "TABLEDATA="
    Private Const NoTable As String = "None"

    Private mvarCostGroup As New List(Of CCostGroup)
    Private mvarScaleTable As New List(Of ScaleTableInfo)

    'Global multipliers, one row per database file read (1-based), one column per globalmultEnum
    Private mvarMultFileName As New List(Of String)
    Private mvarMultValue As New List(Of Single())

#Region " Cost groups and items "

    Public ReadOnly Property NumberOfCostGroups() As Integer
        Get
            Return mvarCostGroup.Count
        End Get
    End Property

    ''' <summary>
    ''' Group Index (1-based); Nothing outside 1 to NumberOfCostGroups.
    ''' </summary>
    Default Public ReadOnly Property CostGroup(ByVal Index As Integer) As CCostGroup
        Get
            If Index < 1 Or Index > mvarCostGroup.Count Then Return Nothing
            Return mvarCostGroup(Index - 1)
        End Get
    End Property

    ''' <summary>
    ''' Number of items over all groups.
    ''' </summary>
    Public ReadOnly Property NumberOfCostItems() As Integer
        Get
            Dim Count As Integer = 0
            For Each Group As CCostGroup In mvarCostGroup
                Count += Group.NumberOfCostItems
            Next
            Return Count
        End Get
    End Property

    ''' <summary>
    ''' Item Index (1-based) counted over the groups in order; Nothing outside the range.
    ''' </summary>
    Public ReadOnly Property CostItem(ByVal Index As Integer) As CCostItem
        Get
            Dim Remaining As Integer = Index
            If Index < 1 Then Return Nothing
            For Each Group As CCostGroup In mvarCostGroup
                If Remaining <= Group.NumberOfCostItems Then Return Group.CostItem(Remaining)
                Remaining -= Group.NumberOfCostItems
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Index of the group named RefersToName of type RefersToType (objtypeBoth matches any
    ''' type), or 0 if there is none. Names compare without case.
    ''' </summary>
    Public Function FindCostGroupIndex(ByVal RefersToName As String, ByVal RefersToType As Integer) As Integer
        For i As Integer = 1 To mvarCostGroup.Count
            With mvarCostGroup(i - 1)
                If (RefersToType = COMPDATA.objtypesEnum.objtypeBoth Or .RefersToType = RefersToType) _
                    AndAlso String.Compare(Trim(.RefersToName), Trim(RefersToName), True) = 0 Then Return i
            End With
        Next i
        Return 0
    End Function

    Public Sub RemoveAllCostItemsFromGroup(ByVal GroupIndex As Integer)
        If GroupIndex < 1 Or GroupIndex > mvarCostGroup.Count Then Exit Sub
        mvarCostGroup(GroupIndex - 1).RemoveAllCostItems()
    End Sub

    ''' <summary>
    ''' Removes the group's items of one cost type: all of them when RemoveAll is set, else the
    ''' first.
    ''' </summary>
    Public Sub RemoveCost(ByVal GroupIndex As Integer, ByVal CostType As optobjCostTypeEnum, Optional ByVal RemoveAll As Boolean = True)
        If GroupIndex < 1 Or GroupIndex > mvarCostGroup.Count Then Exit Sub
        With mvarCostGroup(GroupIndex - 1)
            For i As Integer = .NumberOfCostItems To 1 Step -1
                If .CostItem(i).CostType = CostType Then
                    .RemoveCostItem(i)
                    If Not RemoveAll Then Exit For
                End If
            Next i
        End With
    End Sub

    ''' <summary>
    ''' The group named RefersToName of this type, made if it does not exist yet.
    ''' </summary>
    Private Function GetOrAddGroup(ByVal RefersToType As Integer, ByVal RefersToName As String, ByVal FileName As String, Optional ByVal JctType As Integer = 0) As Integer
        Dim GroupIndex As Integer = FindCostGroupIndex(RefersToName, RefersToType)
        If GroupIndex = 0 Then
            Dim NewGroup As New CCostGroup
            NewGroup.RefersToType = RefersToType
            NewGroup.RefersToName = Trim(RefersToName)
            NewGroup.JctType = JctType
            NewGroup.CostFileName = FileName
            NewGroup.CostDBDesc = GetCostDBDesc(FileName)
            mvarCostGroup.Add(NewGroup)
            GroupIndex = mvarCostGroup.Count
        End If
        Return GroupIndex
    End Function

    ''' <summary>
    ''' Adds an item to a group. The cost type and cost per come from the item's ID ("10", type,
    ''' cost per, "01"). Returns 0, or -1 when the group already has an item of this ID and name
    ''' from the same file.
    ''' </summary>
    Private Function AddItemToGroup(ByVal GroupIndex As Integer, ByVal NewItem As CCostItem) As Integer
        Dim Group As CCostGroup = mvarCostGroup(GroupIndex - 1)
        For i As Integer = 1 To Group.NumberOfCostItems
            If Group.CostItem(i).CostID = NewItem.CostID AndAlso Trim(Group.CostItem(i).Name) = Trim(NewItem.Name) AndAlso Group.CostItem(i).CostFileName = NewItem.CostFileName Then Return -1
        Next i
        NewItem.GroupIndex = GroupIndex
        NewItem.RefersToType = Group.RefersToType
        NewItem.RefersToName = Group.RefersToName
        NewItem.JctType = Group.JctType
        NewItem.CostType = GetObjectiveCostTypeFromID(NewItem.CostID)
        NewItem.CostPer = GetCostPerFromID(NewItem.CostID)
        If Len(NewItem.CostFileName) = 0 Then NewItem.CostFileName = Group.CostFileName
        ' An item still without a description ("None") takes its file's: the group's, read once for
        ' it, unless the item comes from another database pricing the same object.
        If Len(NewItem.CostDBDesc) = 0 Or NewItem.CostDBDesc = "None" Then
            NewItem.CostDBDesc = If(NewItem.CostFileName = Group.CostFileName, Group.CostDBDesc, GetCostDBDesc(NewItem.CostFileName))
        End If
        NewItem.CostDBIndex = GetCostDBIndex(NewItem.CostDBDesc)
        Group.AddCostItem(NewItem)
        Return 0
    End Function

    Private Function NewCostItem(ByVal FileName As String, ByVal Name As String, ByVal CostID As Integer, ByVal MaterialName As String, ByVal MaterialSize As String, ByVal MaterialType As String,
                                 ByVal IndependentUnits As String, ByVal DependentUnits As String, ByVal Dependent2Units As String, ByVal TableUsage As Integer,
                                 ByVal CostValue As Single, ByVal SizeScaleTable As String, ByVal TimeScaleTable As String) As CCostItem
        Dim Item As New CCostItem
        Item.CostFileName = FileName
        Item.Name = Trim(Name)
        Item.CostID = CostID
        Item.MaterialName = NoneIfEmpty(MaterialName)
        Item.MaterialSize = NoneIfEmpty(MaterialSize)
        Item.MaterialType = NoneIfEmpty(MaterialType)
        Item.IndependentUnits = NoneIfEmpty(IndependentUnits)
        Item.DependentUnits = NoneIfEmpty(DependentUnits)
        Item.Dependent2Units = NoneIfEmpty(Dependent2Units)
        Item.TableUsage = TableUsage
        Item.CostValue = CostValue
        Item.SizeScaleTable = NoneIfEmpty(SizeScaleTable)
        Item.TimeScaleTable = NoneIfEmpty(TimeScaleTable)
        Item.StartTime = -9999
        Item.StopTime = -9999
        Return Item
    End Function

    Private Function NoneIfEmpty(ByVal Text As String) As String
        If Text Is Nothing OrElse Len(Trim(Text)) = 0 Then Return "None"
        Return Trim(Text)
    End Function

    ''' <summary>
    ''' Adds a pipe cost for a material, size and type (group "material,size,type"). Returns 0,
    ''' -1 for a duplicate item, -2 when the material, size or type is not in Materials ("None"
    ''' and the "All ..." choices always pass).
    ''' </summary>
    Public Function AddPipeMaterialCost(ByRef Materials() As CPipeMaterial, ByVal NumMaterials As Integer, ByVal FileName As String, ByVal RefersToType As Integer, ByVal RefersToName As String,
                                        ByVal Name As String, ByVal CostID As Integer, ByVal MaterialName As String, ByVal MaterialSize As String, ByVal MaterialType As String,
                                        ByVal MonetaryUnits As String, ByVal DependentUnits As String, ByVal Dependent2Units As String, ByVal TableUsage As Integer,
                                        ByVal CostValue As Single, ByVal SizeScaleTable As String, ByVal TimeScaleTable As String) As Integer
        If Not IsMaterialKnown(Materials, NumMaterials, MaterialName, MaterialSize) Then Return -2
        Dim GroupIndex As Integer = GetOrAddGroup(CCostGroup.refertypeEnum.refersPipeCosts, RefersToName, FileName)
        Return AddItemToGroup(GroupIndex, NewCostItem(FileName, Name, CostID, MaterialName, MaterialSize, MaterialType, MonetaryUnits, DependentUnits, Dependent2Units,
                                                      TableUsage, CostValue, SizeScaleTable, TimeScaleTable))
    End Function

    Private Function IsMaterialKnown(ByRef Materials() As CPipeMaterial, ByVal NumMaterials As Integer, ByVal MaterialName As String, ByVal MaterialSize As String) As Boolean
        Dim m, s As Integer
        If Materials Is Nothing Then Return True
        If NoneIfEmpty(MaterialName) = "None" Or MaterialName = "All Materials" Then Return True
        For m = 1 To Math.Min(NumMaterials, UBound(Materials))
            If Materials(m) IsNot Nothing AndAlso Materials(m).Name = MaterialName Then
                If NoneIfEmpty(MaterialSize) = "None" Or String.Compare(MaterialSize, "All Sizes", True) = 0 Then Return True
                For s = 1 To Materials(m).NumSizes
                    If Materials(m).PipeSize(s).Name = MaterialSize Then Return True
                Next s
                Return False
            End If
        Next m
        Return False
    End Function

    ''' <summary>
    ''' Adds a junction cost to the group of the junction (or pump configuration) RefersToName.
    ''' Returns 0, or -1 for a duplicate item.
    ''' </summary>
    Public Function AddJctCost(ByVal FileName As String, ByVal RefersToType As Integer, ByVal RefersToName As String, ByVal Name As String, ByVal CostID As Integer,
                               ByVal MaterialName As String, ByVal MaterialSize As String, ByVal MaterialType As String, ByVal MonetaryUnits As String,
                               ByVal DependentUnits As String, ByVal Dependent2Units As String, ByVal TableUsage As Integer, ByVal CostValue As Single,
                               ByVal SizeScaleTable As String, ByVal TimeScaleTable As String) As Integer
        ' The reference starts with the junction type's name ("Pump, name (configuration)").
        Dim GroupIndex As Integer = GetOrAddGroup(CCostGroup.refertypeEnum.refersJunctionCosts, RefersToName, FileName,
                                                  COMPDATA.GetJctTypeFromName(GetFieldFromReference(1, RefersToName, sepTypeEnum.SepTypeComma)))
        Return AddItemToGroup(GroupIndex, NewCostItem(FileName, Name, CostID, MaterialName, MaterialSize, MaterialType, MonetaryUnits, DependentUnits, Dependent2Units,
                                                      TableUsage, CostValue, SizeScaleTable, TimeScaleTable))
    End Function

    ''' <summary>
    ''' Adds a fitting/loss cost to the group RefersToName; UsedBy tells whether pipes, junctions
    ''' or both (objtypeBoth) use it. Returns 0, or -1 for a duplicate item.
    ''' </summary>
    Public Function AddAddLossCost(ByVal FileName As String, ByVal UsedBy As Integer, ByVal RefersToName As String, ByVal Name As String, ByVal CostID As Integer,
                                   ByVal MaterialName As String, ByVal MaterialSize As String, ByVal MaterialType As String, ByVal MonetaryUnits As String,
                                   ByVal DependentUnits As String, ByVal Dependent2Units As String, ByVal TableUsage As Integer, ByVal CostValue As Single,
                                   ByVal SizeScaleTable As String, ByVal TimeScaleTable As String) As Integer
        Dim GroupIndex As Integer = GetOrAddGroup(CCostGroup.refertypeEnum.refersAddLossCosts, RefersToName, FileName)
        Dim Item As CCostItem = NewCostItem(FileName, Name, CostID, MaterialName, MaterialSize, MaterialType, MonetaryUnits, DependentUnits, Dependent2Units,
                                            TableUsage, CostValue, SizeScaleTable, TimeScaleTable)
        Item.UsedByPipe = (UsedBy = COMPDATA.objtypesEnum.objtypeBoth Or UsedBy = COMPDATA.objtypesEnum.objtypePipe)
        Item.UsedByJct = (UsedBy = COMPDATA.objtypesEnum.objtypeBoth Or UsedBy = COMPDATA.objtypesEnum.objtypeJct)
        Return AddItemToGroup(GroupIndex, Item)
    End Function

    ''' <summary>
    ''' Adds an energy cost of the database DBDesc: a cost per energy or per time, in effect from
    ''' StartTime to StopTime (TimeUnits; -9999 for none). Returns 0, or -1 for a duplicate item.
    ''' </summary>
    Public Function AddEnergyCost(ByVal FileName As String, ByVal RefersToType As Integer, ByVal CostType As Integer, ByVal DBDesc As String, ByVal Name As String,
                                  ByVal CostID As Integer, ByVal MonetaryUnits As String, ByVal PerUnits As String, ByVal TimeUnits As String,
                                  ByVal TableUsage As Integer, ByVal CostValue As Single, ByVal StartTime As Single, ByVal StopTime As Single,
                                  ByVal SizeScaleTable As String, ByVal TimeScaleTable As String) As Integer
        Dim GroupIndex As Integer = GetOrAddGroup(CCostGroup.refertypeEnum.refersEnergyCosts, DBDesc, FileName)
        Dim Item As CCostItem = NewCostItem(FileName, Name, CostID, "None", "None", "None", MonetaryUnits, PerUnits, TimeUnits,
                                            TableUsage, CostValue, SizeScaleTable, TimeScaleTable)
        Item.StartTime = StartTime
        Item.StopTime = StopTime
        Item.CostDBDesc = DBDesc
        Return AddItemToGroup(GroupIndex, Item)
    End Function

#End Region

#Region " Scale tables "

    Public ReadOnly Property NumberOfScaleTables() As Integer
        Get
            Return mvarScaleTable.Count
        End Get
    End Property

    ''' <summary>
    ''' Data of table Index (1-based); Nothing outside the range.
    ''' </summary>
    Public ReadOnly Property ScaleTableData(ByVal Index As Integer) As CRawDataSet
        Get
            If Index < 1 Or Index > mvarScaleTable.Count Then Return Nothing
            Return mvarScaleTable(Index - 1).Data
        End Get
    End Property

    Public Function GetScaleTableName(ByVal Index As Integer) As String
        If Index < 1 Or Index > mvarScaleTable.Count Then Return ""
        Return mvarScaleTable(Index - 1).Name
    End Function

    Public Function GetScaleTableType(ByVal Index As Integer) As scaletableEnum
        If Index < 1 Or Index > mvarScaleTable.Count Then Return 0
        Return mvarScaleTable(Index - 1).TableType
    End Function

    Public Function GetScaleTableFormat(ByVal Index As Integer) As tableUsageEnum
        If Index < 1 Or Index > mvarScaleTable.Count Then Return tableUsageEnum.tableUsageNone
        Return mvarScaleTable(Index - 1).TableFormat
    End Function

    ''' <summary>
    ''' Index of the table named TableName (and read from FileName, unless that is empty), or 0.
    ''' "None" and "(None)" name no table.
    ''' </summary>
    Public Function GetScaleTableIndex(Optional ByVal FileName As String = "", Optional ByVal TableName As String = "") As Integer
        If Len(Trim(TableName)) = 0 Or TableName = NoTable Or TableName = "(None)" Then Return 0
        For i As Integer = 1 To mvarScaleTable.Count
            With mvarScaleTable(i - 1)
                If String.Compare(.Name, Trim(TableName), True) = 0 AndAlso (Len(FileName) = 0 OrElse String.Compare(.FileName, FileName, True) = 0) Then Return i
            End With
        Next i
        Return 0
    End Function

    ''' <summary>
    ''' Stores a copy of TableData under TableName, replacing the table of that name if there is
    ''' one. Returns the table's index.
    ''' </summary>
    Public Function AddUpdateScaleTable(Optional ByVal FileName As String = "", Optional ByVal TableName As String = "", Optional ByVal TableType As Integer = scaletableEnum.scaletableSize,
                                        Optional ByVal TableFormat As Integer = tableUsageEnum.tableUsageMultiplier, Optional ByVal TableData As CRawDataSet = Nothing) As Integer
        Dim Index As Integer = GetScaleTableIndex(FileName, TableName)
        Dim Table As ScaleTableInfo
        If Index = 0 Then
            Table = New ScaleTableInfo
            Table.Name = Trim(TableName)
            Table.FileName = FileName
            mvarScaleTable.Add(Table)
            Index = mvarScaleTable.Count
        Else
            Table = mvarScaleTable(Index - 1)
        End If
        Table.TableType = TableType
        Table.TableFormat = TableFormat
        Table.Data = New CRawDataSet
        If TableData IsNot Nothing Then Table.Data.CopyMeFrom(TableData)
        Return Index
    End Function

    Public Sub DeleteScaleTable(Optional ByVal FileName As String = "", Optional ByVal TableName As String = "")
        Dim Index As Integer = GetScaleTableIndex(FileName, TableName)
        If Index > 0 Then mvarScaleTable.RemoveAt(Index - 1)
    End Sub

    ''' <summary>
    ''' Renames a table and points the items that used the old name at the new one.
    ''' </summary>
    Public Sub RenameScaleTable(Optional ByVal FileName As String = "", Optional ByVal OldName As String = "", Optional ByVal NewName As String = "")
        Dim Index As Integer = GetScaleTableIndex(FileName, OldName)
        If Index = 0 Or Len(Trim(NewName)) = 0 Then Exit Sub
        mvarScaleTable(Index - 1).Name = Trim(NewName)
        For Each Group As CCostGroup In mvarCostGroup
            For i As Integer = 1 To Group.NumberOfCostItems
                With Group.CostItem(i)
                    If String.Compare(.SizeScaleTable, OldName, True) = 0 Then .SizeScaleTable = Trim(NewName)
                    If String.Compare(.TimeScaleTable, OldName, True) = 0 Then .TimeScaleTable = Trim(NewName)
                End With
            Next i
        Next
    End Sub

    ''' <summary>
    ''' True when an item uses the table as its size or time table.
    ''' </summary>
    Public Function TableIsUsed(ByVal TableName As String) As Boolean
        For Each Group As CCostGroup In mvarCostGroup
            For i As Integer = 1 To Group.NumberOfCostItems
                With Group.CostItem(i)
                    If String.Compare(.SizeScaleTable, TableName, True) = 0 Or String.Compare(.TimeScaleTable, TableName, True) = 0 Then Return True
                End With
            Next i
        Next
        Return False
    End Function

    ''' <summary>
    ''' Grid combo list ("(None)" first) of the tables of one kind and use.
    ''' </summary>
    Public Function ListTablesInCombo(ByVal TableType As Integer, ByVal TableFormat As Integer) As String
        Dim List As String = "(None)"
        For Each Table As ScaleTableInfo In mvarScaleTable
            If Table.TableType = TableType And Table.TableFormat = TableFormat Then List = List & "|" & Table.Name
        Next
        Return List
    End Function

    Public Function TableTypeText(ByVal TableType As Integer) As String
        Select Case TableType
            Case scaletableEnum.scaletableSize : Return "Size"
            Case scaletableEnum.scaletableTime : Return "Time"
            Case scaletableEnum.scaletablePower : Return "Power"
            Case scaletableEnum.scaletableCv : Return "Cv"
        End Select
        Return ""
    End Function

    Public Function TableFormatText(ByVal TableFormat As Integer) As String
        Select Case TableFormat
            Case tableUsageEnum.tableUsageMultiplier : Return "Multiplier"
            Case tableUsageEnum.tableUsageCost : Return "Cost"
            Case tableUsageEnum.tableUsageTime : Return "Time Multiplier"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Writes table Index into the grid below its header row: row numbers in column 0, X values
    ''' in column 1 and one column per Y group after it.
    ''' </summary>
    Public Sub FillScaleTableGrid(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Index As Integer)
        Dim Data As CRawDataSet = ScaleTableData(Index)
        If Data Is Nothing Then Exit Sub
        With Grid1
            If .Cols < Data.NumYGroups + 2 Then .Cols = Data.NumYGroups + 2
            If .Rows < Data.NumDataPoints + 1 Then .Rows = Data.NumDataPoints + 1
            For Row As Integer = 1 To .Rows - 1
                .TextMatrix(Row, 0) = ToSTR(Row)
                For Col As Integer = 1 To .Cols - 1
                    .TextMatrix(Row, Col) = ""
                Next Col
            Next Row
            For Point As Integer = 1 To Data.NumDataPoints
                .TextMatrix(Point, 1) = ToSTR(Data.XValue(Point))
                For YGroup As Integer = 1 To Data.NumYGroups
                    .TextMatrix(Point, YGroup + 1) = ToSTR(Data.YValue(Point, YGroup))
                Next YGroup
            Next Point
        End With
    End Sub

    ''' <summary>
    ''' Makes a size scale table of costs from each designated kbase cost that carries a table of
    ''' costs by size, named after the item, and points the item at it.
    ''' </summary>
    Public Sub ConvertKBaseToScaleTables(ByVal FileName As String, ByVal FileNum As Integer)
        Dim Item As CCostItem
        For i As Integer = 1 To NumberOfCostItems
            Item = CostItem(i)
            If Item.IsKBaseCost AndAlso Item.CostValue <= -9999 AndAlso Item.KBaseCost IsNot Nothing Then
                AddUpdateScaleTable(FileName, Item.Name, scaletableEnum.scaletableSize, tableUsageEnum.tableUsageCost, Item.KBaseCost)
                Item.SizeScaleTable = Item.Name
            End If
        Next i
    End Sub

#End Region

#Region " Global multipliers "

    ''' <summary>
    ''' Key of a global multiplier in a database's [GENERAL] section, or its display text.
    ''' </summary>
    Public Function GetGlobalMultiplierHeader(ByVal GlobalMult As Integer, Optional ByVal DisplayText As Boolean = False) As String
        Dim ObjText, CostText As String
        Select Case GlobalMult
            Case globalmultEnum.globalmultPipeMaterial To globalmultEnum.globalmultPipeMaintenance : ObjText = "Pipe"
            Case globalmultEnum.globalmultJctMaterial To globalmultEnum.globalmultJctOperation_DEAD : ObjText = "Jct"
            Case globalmultEnum.globalmultAddLossMaterial To globalmultEnum.globalmultAddLossMaintenance : ObjText = "AddLoss"
            Case Else : Return ""
        End Select
        Select Case GlobalMult
            Case globalmultEnum.globalmultPipeMaterial, globalmultEnum.globalmultJctMaterial, globalmultEnum.globalmultAddLossMaterial : CostText = "Material"
            Case globalmultEnum.globalmultPipeInstallation, globalmultEnum.globalmultJctInstallation, globalmultEnum.globalmultAddLossInstallation : CostText = "Installation"
            Case globalmultEnum.globalmultJctOperation_DEAD : CostText = "Operation"
            Case Else : CostText = "Maintenance"
        End Select
        If DisplayText Then
            If ObjText = "Jct" Then ObjText = "Junction"
            If ObjText = "AddLoss" Then ObjText = "Fittings/Losses"
            Return ObjText & " " & CostText & " Multiplier"
        End If
        Return ObjText & CostText & "Multiplier"
    End Function

    ''' <summary>
    ''' Reads the global multipliers ("key=value" lines) of a database file; a missing key counts
    ''' as 1. The file is read by name; FileNum is not used.
    ''' </summary>
    Public Sub ReadDBGlobalMultipliers(ByVal FileName As String, Optional ByVal FileNum As Integer = 0)
        Dim Values(globalmultEnum.globalmultMax) As Single
        Dim Lines() As String = ReadFileLines(FileName)
        Dim Key, LineText As String
        Dim EqualPos As Integer

        For GlobalMult As Integer = 1 To globalmultEnum.globalmultMax
            Values(GlobalMult) = 1
            Key = UCase(GetGlobalMultiplierHeader(GlobalMult, False))
            If Len(Key) = 0 Then Continue For
            For Each LineText In Lines
                EqualPos = InStr(LineText, "=")
                If EqualPos > 1 AndAlso UCase(Trim(Left(LineText, EqualPos - 1))) = Key Then
                    Dim Value As Single = CSingle(CDecimalRead(Trim(Mid(LineText, EqualPos + 1))), False, False)
                    If Value > 0 Then Values(GlobalMult) = Value
                    Exit For
                End If
            Next
        Next GlobalMult

        Dim Index As Integer = GetGlobalMultiplierIndex(FileName)
        If Index = 0 Then
            mvarMultFileName.Add(FileName)
            mvarMultValue.Add(Values)
        Else
            mvarMultValue(Index - 1) = Values
        End If
    End Sub

    ''' <summary>
    ''' Index of the database file among those whose multipliers were read, or 0.
    ''' </summary>
    Public Function GetGlobalMultiplierIndex(ByVal FileName As String) As Integer
        For i As Integer = 1 To mvarMultFileName.Count
            If String.Compare(mvarMultFileName(i - 1), FileName, True) = 0 Then Return i
        Next i
        Return 0
    End Function

    ''' <summary>
    ''' Multiplier GlobalMult of database file Index; 1 when none was read.
    ''' </summary>
    Public Function GetGlobalMultiplierValue(ByVal GlobalMult As Integer, ByVal Index As Integer) As Single
        If Index < 1 Or Index > mvarMultValue.Count Then Return 1
        If GlobalMult < 1 Or GlobalMult > globalmultEnum.globalmultMax Then Return 1
        Return mvarMultValue(Index - 1)(GlobalMult)
    End Function

#End Region

#Region " Reading and writing "

    Private Function ReadFileLines(ByVal FileName As String) As String()
        Try
            If Len(FileName) > 0 AndAlso System.IO.File.Exists(FileName) Then Return System.IO.File.ReadAllLines(FileName)
        Catch ex As Exception
            WriteLog()
        End Try
        Return New String() {}
    End Function

    ''' <summary>
    ''' The description of a database file (its first line).
    ''' </summary>
    Private Function GetCostDBDesc(ByVal FileName As String) As String
        Dim Lines() As String = ReadFileLines(FileName)
        If Lines.Length = 0 Then Return ""
        Return Trim(Lines(0))
    End Function

    Private Function GetCostDBIndex(ByVal DBDesc As String) As Integer
        For i As Integer = 1 To NumDatabases
            If DatabaseObj(i).Description = DBDesc Then Return i
        Next i
        Return 0
    End Function

    ''' <summary>
    ''' Free text goes into the comma-separated lines with its commas replaced.
    ''' </summary>
    Private Function FieldText(ByVal Text As String) As String
        If Text Is Nothing Then Return ""
        Return RemoveFluidComma(Text)
    End Function

    Private Function FieldValue(ByVal Fields() As String, ByVal Index As Integer) As String
        If Index > UBound(Fields) Then Return ""
        Return Replace(Fields(Index), ChrW(21), ",")
    End Function

    ''' <summary>
    ''' The database file section of the costs of one group type.
    ''' </summary>
    Private Function GetCostSectionHeader(ByVal RefersToType As Integer) As String
        Dim DBObject As New CDatabaseObject
        Select Case RefersToType
            Case CCostGroup.refertypeEnum.refersPipeCosts : Return DBObject.GetDBSectionHeader(CDatabaseObject.dbFieldTypes.dbFieldPipeMaterialCost)
            Case CCostGroup.refertypeEnum.refersJunctionCosts : Return DBObject.GetDBSectionHeader(CDatabaseObject.dbFieldTypes.dbFieldComponentCost)
            Case CCostGroup.refertypeEnum.refersAddLossCosts : Return DBObject.GetDBSectionHeader(CDatabaseObject.dbFieldTypes.dbFieldAddLossCost)
            Case CCostGroup.refertypeEnum.refersEnergyCosts : Return DBObject.GetDBSectionHeader(CDatabaseObject.dbFieldTypes.dbFieldEnergyCosts)
            Case Else : Return DBObject.GetDBSectionHeader(CDatabaseObject.dbFieldTypes.dbFieldScaleTables)
        End Select
    End Function

    ''' <summary>
    ''' Writes the groups and their items, one section per group type that has any.
    ''' </summary>
    Public Sub PrintAllCosts(ByVal FileNum As Integer)
        Dim RefersToTypes() As Integer = {CCostGroup.refertypeEnum.refersPipeCosts, CCostGroup.refertypeEnum.refersJunctionCosts,
                                          CCostGroup.refertypeEnum.refersAddLossCosts, CCostGroup.refertypeEnum.refersEnergyCosts}
        For Each RefersToType As Integer In RefersToTypes
            If Not mvarCostGroup.Exists(Function(g) g.RefersToType = RefersToType) Then Continue For
            PrintLine(FileNum, "")
            PrintLine(FileNum, GetCostSectionHeader(RefersToType))
            For Each Group As CCostGroup In mvarCostGroup
                If Group.RefersToType <> RefersToType Then Continue For
                PrintLine(FileNum, GroupKey & CDecimalWrite(ToSTR(Group.RefersToType)) & "," & CDecimalWrite(ToSTR(Group.JctType)) & "," & FieldText(Group.RefersToName))
                For i As Integer = 1 To Group.NumberOfCostItems
                    With Group.CostItem(i)
                        PrintLine(FileNum, ItemKey & CDecimalWrite(ToSTR(.CostID)) & "," & CDecimalWrite(ToSTR(.TableUsage)) & "," & CDecimalWrite(ToSTR(.CostValue)) _
                            & "," & CDecimalWrite(ToSTR(.StartTime)) & "," & CDecimalWrite(ToSTR(.StopTime)) _
                            & "," & IIf(.UsedByPipe, "1", "0") & "," & IIf(.UsedByJct, "1", "0") _
                            & "," & FieldText(.Name) & "," & FieldText(.MaterialName) & "," & FieldText(.MaterialSize) & "," & FieldText(.MaterialType) _
                            & "," & FieldText(.IndependentUnits) & "," & FieldText(.DependentUnits) & "," & FieldText(.Dependent2Units) _
                            & "," & FieldText(.SizeScaleTable) & "," & FieldText(.TimeScaleTable))
                    End With
                Next i
            Next
        Next
    End Sub

    ''' <summary>
    ''' Writes every scale table in the cost scale tables section: a name line, then its data line.
    ''' </summary>
    Public Sub PrintAllScaleTables(ByVal FileNum As Integer)
        PrintLine(FileNum, "")
        PrintLine(FileNum, GetCostSectionHeader(0))
        For Each Table As ScaleTableInfo In mvarScaleTable
            PrintLine(FileNum, TableKey & CDecimalWrite(ToSTR(Table.TableType)) & "," & CDecimalWrite(ToSTR(Table.TableFormat)) & "," & FieldText(Table.Name))
            PrintLine(FileNum, TableDataKey & Table.Data.BuildDataSetData(False))
        Next
    End Sub

    ''' <summary>
    ''' Reads the groups of one type from their section of a database file (by name; FileNum
    ''' stays where it is). A section runs to the next heading. Returns the number of items read.
    ''' </summary>
    Private Function ReadCostGroups(ByVal FileName As String, ByVal RefersToType As Integer) As Integer
        Dim Lines() As String = ReadFileLines(FileName)
        Dim InSection As Boolean = False
        Dim GroupIndex As Integer = 0
        Dim Fields() As String
        Dim Item As CCostItem
        Dim NumRead As Integer = 0

        Dim Header As String = UCase(GetCostSectionHeader(RefersToType))
        For Each LineText As String In Lines
            LineText = Trim(LineText)
            If Left(LineText, 1) = "[" Then
                InSection = (UCase(LineText) = Header)
            ElseIf InSection AndAlso UCase(Left(LineText, Len(GroupKey))) = GroupKey Then
                Fields = Strings.Split(Mid(LineText, Len(GroupKey) + 1), ",")
                GroupIndex = 0
                If CInteger(CDecimalRead(FieldValue(Fields, 0)), False) = RefersToType Then
                    GroupIndex = GetOrAddGroup(RefersToType, FieldValue(Fields, 2), FileName, CInteger(CDecimalRead(FieldValue(Fields, 1)), False))
                End If
            ElseIf InSection AndAlso GroupIndex > 0 AndAlso UCase(Left(LineText, Len(ItemKey))) = ItemKey Then
                Fields = Strings.Split(Mid(LineText, Len(ItemKey) + 1), ",")
                Item = NewCostItem(FileName, FieldValue(Fields, 7), CInteger(CDecimalRead(FieldValue(Fields, 0)), False), FieldValue(Fields, 8), FieldValue(Fields, 9), FieldValue(Fields, 10),
                                   FieldValue(Fields, 11), FieldValue(Fields, 12), FieldValue(Fields, 13), CInteger(CDecimalRead(FieldValue(Fields, 1)), False),
                                   CSingle(CDecimalRead(FieldValue(Fields, 2)), False, False), FieldValue(Fields, 14), FieldValue(Fields, 15))
                Item.StartTime = CSingle(CDecimalRead(FieldValue(Fields, 3)), False, False)
                Item.StopTime = CSingle(CDecimalRead(FieldValue(Fields, 4)), False, False)
                Item.UsedByPipe = (FieldValue(Fields, 5) = "1")
                Item.UsedByJct = (FieldValue(Fields, 6) = "1")
                If AddItemToGroup(GroupIndex, Item) = 0 Then NumRead += 1
            End If
        Next
        Return NumRead
    End Function

    ''' <summary>
    ''' Reads the pipe material costs of a database file. When AddToModel is set, costs for a
    ''' material, size or type that Materials does not hold are skipped.
    ''' </summary>
    Public Sub ReadAllPipeMaterialCosts(ByRef Materials() As CPipeMaterial, ByVal NumMaterials As Integer, ByVal FileName As String, ByVal FileNum As Integer,
                                        Optional ByVal AddToModel As Boolean = False, Optional ByVal DBCategory As Integer = 0)
        Dim FirstNew As Integer = NumberOfCostGroups + 1
        ReadCostGroups(FileName, CCostGroup.refertypeEnum.refersPipeCosts)
        If Not AddToModel Then Exit Sub
        For g As Integer = mvarCostGroup.Count To FirstNew Step -1
            With mvarCostGroup(g - 1)
                For i As Integer = .NumberOfCostItems To 1 Step -1
                    If Not IsMaterialKnown(Materials, NumMaterials, .CostItem(i).MaterialName, .CostItem(i).MaterialSize) Then .RemoveCostItem(i)
                Next i
            End With
        Next g
    End Sub

    Public Sub ReadAllJctCosts(ByRef CustomJcts() As CCustomJct, ByVal NumCustomJcts As Integer, ByVal FileName As String, ByVal FileNum As Integer,
                               Optional ByVal AddToModel As Boolean = False, Optional ByVal DBCategory As Integer = 0)
        ReadCostGroups(FileName, CCostGroup.refertypeEnum.refersJunctionCosts)
    End Sub

    Public Sub ReadAllAddLossCosts(ByVal FileName As String, ByVal FileNum As Integer, Optional ByVal AddToModel As Boolean = False, Optional ByVal OtherFormat As Boolean = False)
        ReadCostGroups(FileName, CCostGroup.refertypeEnum.refersAddLossCosts)
    End Sub

    ''' <summary>
    ''' Reads the energy costs of a database file. EOFile tells the caller the file has been read
    ''' to its end.
    ''' </summary>
    Public Sub ReadAllEnergyCosts(ByVal FileName As String, ByVal FileNum As Integer, Optional ByVal AddToModel As Boolean = False, Optional ByRef EOFile As Boolean = False)
        ReadCostGroups(FileName, CCostGroup.refertypeEnum.refersEnergyCosts)
        EOFile = True
    End Sub

    ''' <summary>
    ''' Reads the cost scale tables section of a database file; DBIndex ties the tables to the
    ''' database they came from.
    ''' </summary>
    Public Sub ReadAllScaleTables(ByVal FileName As String, ByVal FileNum As Integer, Optional ByVal OtherFormat As Boolean = False, Optional ByVal DBIndex As Integer = 0)
        Dim Lines() As String = ReadFileLines(FileName)
        Dim InSection As Boolean = False
        Dim Fields() As String
        Dim TableName As String = ""
        Dim TableType, TableFormat As Integer
        Dim Data As CRawDataSet
        Dim IPos, Index As Integer

        Dim Header As String = UCase(GetCostSectionHeader(0))
        For Each LineText As String In Lines
            LineText = Trim(LineText)
            If Left(LineText, 1) = "[" Then
                InSection = (UCase(LineText) = Header)
            ElseIf InSection AndAlso UCase(Left(LineText, Len(TableKey))) = TableKey Then
                Fields = Strings.Split(Mid(LineText, Len(TableKey) + 1), ",")
                TableType = CInteger(CDecimalRead(FieldValue(Fields, 0)), False)
                TableFormat = CInteger(CDecimalRead(FieldValue(Fields, 1)), False)
                TableName = FieldValue(Fields, 2)
            ElseIf InSection AndAlso Len(TableName) > 0 AndAlso UCase(Left(LineText, Len(TableDataKey))) = TableDataKey Then
                Data = New CRawDataSet
                ' The data line starts with the separator of the empty reference key.
                IPos = 0
                Data.ParseDataSetData(Mid(LineText, Len(TableDataKey) + 2), IPos, False)
                Index = AddUpdateScaleTable(FileName, TableName, TableType, TableFormat, Data)
                mvarScaleTable(Index - 1).DBIndex = DBIndex
                TableName = ""
            End If
        Next
    End Sub

#End Region

#Region " Cost database window "

    ''' <summary>
    ''' Shows the items of the group RefersToName, one column each, in the rows the cost database
    ''' window's grids use: 1 description, 2 cost type, 3 to 5 material, size and type, 6 table
    ''' use, 7 cost, 8 cost per, 9 and 10 units, 11 multiplier, 12 and 13 size and time tables.
    ''' Each column's data is "c" &amp; group index &amp; "-id".
    ''' </summary>
    Public Sub LoadCostGrid(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal RefersToType As Integer, ByVal RefersToName As String)
        Dim GroupIndex As Integer
        Dim Col As Integer

        With Grid1
            .Cols = 1
            If RefersToName = "NA" Then Exit Sub
            If RefersToType = COMPDATA.objtypesEnum.objtypeAddLoss Then
                GroupIndex = FindCostGroupIndex(RefersToName, CCostGroup.refertypeEnum.refersAddLossCosts)
            Else
                GroupIndex = FindCostGroupIndex(RefersToName, RefersToType)
            End If
            If GroupIndex = 0 Then Exit Sub

            Dim Group As CCostGroup = mvarCostGroup(GroupIndex - 1)
            .Cols = Group.NumberOfCostItems + 1
            For Col = 1 To Group.NumberOfCostItems
                With Group.CostItem(Col)
                    Grid1.TextMatrix(0, Col) = ToSTR(Col)
                    Grid1.TextMatrix(1, Col) = .Name
                    Grid1.TextMatrix(2, Col) = GetObjectiveCostTypeName(.CostType, True)
                    Grid1.TextMatrix(3, Col) = .MaterialName
                    Grid1.TextMatrix(4, Col) = .MaterialSize
                    Grid1.TextMatrix(5, Col) = .MaterialType
                    Grid1.TextMatrix(6, Col) = GetTableUsageText(.TableUsage)
                    Grid1.TextMatrix(7, Col) = ToSTR(.CostValue)
                    Grid1.TextMatrix(8, Col) = GetCostPerText(.CostPer)
                    Grid1.TextMatrix(9, Col) = .DependentUnits
                    Grid1.TextMatrix(10, Col) = .Dependent2Units
                    Grid1.TextMatrix(11, Col) = ToSTR(.CostValue)
                    Grid1.TextMatrix(12, Col) = TableNameText(.SizeScaleTable)
                    Grid1.TextMatrix(13, Col) = TableNameText(.TimeScaleTable)
                    Grid1.ColData(Col) = "c" & ToSTR(GroupIndex) & "-id"
                End With
            Next Col
        End With
    End Sub

    Private Function TableNameText(ByVal TableName As String) As String
        If NoneIfEmpty(TableName) = NoTable Then Return "(None)"
        Return TableName
    End Function

#End Region

End Class
