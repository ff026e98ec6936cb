Option Strict Off
Option Explicit On
''' <summary>
''' The cost items of one thing a cost database prices: a pipe material, size and type
''' ("material,size,type" in RefersToName), a junction or pump configuration, a fitting/loss, or
''' the energy costs of a database. Items are kept 1-based, in the order they were added.
''' </summary>
Friend Class CCostGroup

    ''' <summary>
    ''' What the group's items refer to, numbered as COMPDATA.objtypesEnum.
    ''' </summary>
    Public Enum refertypeEnum
        refersJunctionCosts = COMPDATA.objtypesEnum.objtypeJct
        refersPipeCosts = COMPDATA.objtypesEnum.objtypePipe
        refersAddLossCosts = COMPDATA.objtypesEnum.objtypeAddLoss
        refersEnergyCosts = COMPDATA.objtypesEnum.objtypeEnergy
    End Enum

    Public RefersToType As Integer  'Type of Object referred to - pipe, Jct...
    Public RefersToName As String = ""  'Name of the referred to object
    Public JctType As Integer       'JctType of referenced jct
    Public CostFileName As String = ""  'Name of File from which the group was read
    Public CostDBDesc As String = ""    'Description of that file

    ''' <summary>
    ''' Span of hours over which the group's (energy) costs recur, from the earliest start to the
    ''' latest stop of its items.
    ''' </summary>
    Public GroupStartHrs As Single
    Public GroupEndHrs As Single

    Private mvarCostItem As New List(Of CCostItem)

    Public ReadOnly Property NumberOfCostItems() As Integer
        Get
            Return mvarCostItem.Count
        End Get
    End Property

    ''' <summary>
    ''' Item Index (1-based); Nothing outside 1 to NumberOfCostItems.
    ''' </summary>
    Default Public ReadOnly Property CostItem(ByVal Index As Integer) As CCostItem
        Get
            If Index < 1 Or Index > mvarCostItem.Count Then Return Nothing
            Return mvarCostItem(Index - 1)
        End Get
    End Property

    ''' <summary>
    ''' Appends an item, numbers it within the group and widens the group's time span. Returns
    ''' the item's index.
    ''' </summary>
    Public Function AddCostItem(ByVal NewItem As CCostItem) As Integer
        mvarCostItem.Add(NewItem)
        NewItem.Index = mvarCostItem.Count
        UpdateGroupHours()
        Return mvarCostItem.Count
    End Function

    Public Sub RemoveCostItem(ByVal Index As Integer)
        If Index < 1 Or Index > mvarCostItem.Count Then Exit Sub
        mvarCostItem.RemoveAt(Index - 1)
        RenumberItems()
        UpdateGroupHours()
    End Sub

    Public Sub RemoveAllCostItems()
        mvarCostItem.Clear()
        GroupStartHrs = 0
        GroupEndHrs = 0
    End Sub

    ''' <summary>
    ''' Sets GroupStartHrs and GroupEndHrs from the group's items.
    ''' </summary>
    Public Sub SetCostDurationHrs()
        UpdateGroupHours()
    End Sub

    Private Sub RenumberItems()
        For i As Integer = 1 To mvarCostItem.Count
            mvarCostItem(i - 1).Index = i
        Next i
    End Sub

    ''' <summary>
    ''' Items with no start or stop (negative, the "blank" value) do not narrow the span. Start
    ''' and stop are in the item's time units (Dependent2Units), converted here to hours.
    ''' </summary>
    Private Sub UpdateGroupHours()
        Dim First As Boolean = True
        Dim ToHours As Single
        GroupStartHrs = 0
        GroupEndHrs = 0
        For Each Item As CCostItem In mvarCostItem
            If Item.StartTime >= 0 And Item.StopTime > Item.StartTime Then
                ToHours = 1
                If IsUnitsInFamily(cPreferredUnitEnum.PREFTime, Item.Dependent2Units) Then ToHours = UNITS.Convert_To_hrs(Item.Dependent2Units)
                If First Or Item.StartTime * ToHours < GroupStartHrs Then GroupStartHrs = Item.StartTime * ToHours
                If First Or Item.StopTime * ToHours > GroupEndHrs Then GroupEndHrs = Item.StopTime * ToHours
                First = False
            End If
        Next
    End Sub

End Class
