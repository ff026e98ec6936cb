' Matches material name, size and type strings against the shared TempMaterials list, builds
' numeric cost IDs, and reads per-unit costs out of a cost group for export. The three comparers
' trim, ignore case and, for types, drop any text from the first "(". IsValidMaterial and
' FindProperMaterialStrings both walk TempMaterials from index 1 to NumTempMaterials, so those two
' values must agree. FindAndAddMaterialCosts looks up a cost group, fills three cost strings
' through GetMaterialCosts, then adds one row to the export data.
#Region "Imported Namespaces"
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports System.Windows.Forms
Imports DevExpress.Charts.Native
Imports C1.Win.C1List
Imports DevExpress.Utils.Drawing.Helpers
Imports EstimatingMaterial

#End Region 'Imported Namespaces

Partial Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

#Region "Class Member Declarations"


#End Region ' Class Member Declarations

#Region "Private Enums"

    Private Enum GridTypeEnum
        gridTypePipe = 0
        gridTypeJct
        gridTypeAddLoss
    End Enum

    ''' <summary>
    ''' Members after the first take consecutive values from 0, so inserting one shifts every later
    ''' value.
    ''' </summary>
    Private Enum costdbimageEnum
        costdbimageMaster = 0
        costdbimageMaterialRENVEVIA
        costdbimageMaterialNetwork
        costdbimageMaterialUser
        costdbimageSizeRENVEVIA
        costdbimageSizeNetwork
        costdbimageSizeUser
        costdbimageTypeRENVEVIA
        costdbimageTypeNetwork
        costdbimageTypeUser
        costdbimageCostItem
        costdbimagePipeCost
        costdbimageJctCost
        costdbimageAddLossCost
        costdbimageFlangeCost
        costdbimageJunction
        costdbimageAddLoss
        costdbimageFlange
        costdbimageJunctionType
        costdbimageAddLossType
        costdbimageFlangeType
        costdbimagePump
    End Enum

    ''' <summary>
    ''' Row positions follow declaration order, from 0 for the fixed row up to 13 for
    ''' grdRowTimeTable.
    ''' </summary>
    Private Enum grdRowEnum
        grdRowFixed = 0
        grdRowDescription
        grdRowCostType
        grdRowCostMaterial
        grdRowCostMaterialSize
        grdRowCostMaterialType
        grdRowCostTableUsage
        grdRowCost
        grdRowPer
        grdRowPerUnits
        grdRowPerUnits2
        grdRowMultiplier
        grdRowSizeTable
        grdRowTimeTable
        ''' <summary>
        ''' Set explicitly to 13, the same value as grdRowTimeTable, so adding a row means raising
        ''' it by hand.
        ''' </summary>
        grdRowMax = 13
    End Enum

#End Region ' Private Enums

#Region "Private Functions"

    ''' <summary>
    ''' Builds an eight-digit ID: "10", then the cost type and cost per values each padded to two
    ''' digits by "0#", then a two-digit object code. For example, cost type 2, cost per 3 and a
    ''' pipe give "10020301", returned as 10020301. A value above 99 would add digits and change the
    ''' layout.
    ''' </summary>
    Private Function GenerateCostID(ByVal CostType As optobjCostTypeEnum,
                 ByVal CostPer As costperEnum, ByVal ObjType As objtypesEnum) As Integer

        Dim sbCostID As New System.Text.StringBuilder
        Dim NewCostID As Integer


        'Always start the CostID with a 10
        sbCostID.Append("10")

        'Next, add the cost type
        sbCostID.Append(Format(CInt(CostType), "0#"))

        'Next, add the cost per 
        sbCostID.Append(Format(CInt(CostPer), "0#"))

        'Finally, add the obj type specification
        Select Case ObjType
            ' Pipes and additional losses share the suffix "01", so their IDs cannot be told apart
            ' by this method.
            Case objtypesEnum.objtypePipe, objtypesEnum.objtypeAddLoss
                sbCostID.Append("01")

            Case objtypesEnum.objtypeJct, objtypesEnum.objtypeEnergy
                sbCostID.Append("10")

            Case Else
                If EXE_Mode = False Then
                End If

                ' Object types not listed above end with "00".
                sbCostID.Append("00")

        End Select

        'Convert the string to an integer
        NewCostID = sbCostID.ToString

        'Return the result
        Return NewCostID

    End Function

    ''' <summary>
    ''' Returns True only when one entry matches on all three levels: name, then one of its sizes,
    ''' then one of that size's types.
    ''' </summary>
    Private Function IsValidMaterial(ByVal MaterialName As String, ByVal MaterialSize As String,
                                     ByVal MaterialType As String) As Boolean
        Dim IndexMaterial As Integer
        Dim IndexSize As Integer
        Dim IndexType As Integer

        ' An empty material list cannot validate anything.
        If NumTempMaterials = 0 Then
            Return False
        End If
        For IndexMaterial = 1 To NumTempMaterials

            'match material name
            If MaterialNamesAreEqual(MaterialName, TempMaterials(IndexMaterial).Name) = True Then
                ' Returns False at the first matching name that has no sizes, without looking at
                ' later entries with the same name.
                If TempMaterials(IndexMaterial).NumSizes = 0 Then
                    Return False
                End If

                'now pipe size
                For IndexSize = 1 To TempMaterials(IndexMaterial).NumSizes

                    If MaterialSizesAreEqual(MaterialSize, TempMaterials(IndexMaterial).PipeSize(IndexSize).Name) = True Then

                        If TempMaterials(IndexMaterial).PipeSize(IndexSize).NumTypes = 0 Then
                            Return False
                        End If
                        'now pipe type
                        For IndexType = 1 To TempMaterials(IndexMaterial).PipeSize(IndexSize).NumTypes

                            If MaterialTypesAreEqual(MaterialType,
                               TempMaterials(IndexMaterial).PipeSize(IndexSize).PipeType(IndexType).Name) = True Then
                                Return True
                            End If
                        Next
                    End If
                Next
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Copies each matching item's cost into the output matching its cost type, so a later item of
    ''' the same type overwrites an earlier one. Outputs with no matching item keep whatever the
    ''' caller passed in.
    ''' </summary>
    Private Sub GetMaterialCosts(ByVal CostGroup As CCostGroup, ByVal CostPer As costperEnum, ByVal Units As String,
                                 ByRef MaterialCost As String, ByRef InstallationCost As String, ByRef MaintenanceCost As String)
        Dim CostItemIndex As Integer
        Dim OldCost As Single
        Dim CostItem As CCostItem

        ' A missing group leaves all three outputs unchanged.
        If CostGroup Is Nothing Then Exit Sub

        'For this cost modifying interface, length units will be
        '1/ft. To address this problem, for costperLength convert
        'cost from 1/ft to 1/diameter before setting value. Before
        'getting cost values, convert back from 1/diameter to 1/ft.
        For CostItemIndex = 1 To CostGroup.NumberOfCostItems
            CostItem = CostGroup.CostItem(CostItemIndex)
            OldCost = CostItem.CostValue

            ' Items priced per another quantity are ignored.
            If CostItem.CostPer <> CostPer Then GoTo NextItem

            ' Length costs are divided by the feet factor of their stored units and multiplied by
            ' the feet factor of the requested units. Weight costs are converted the same way
            ' through psid. Other cost-per kinds are passed on unconverted even when their units
            ' differ.
            If CostItem.DependentUnits <> Units Then
                If CostPer = costperEnum.costperLength Then
                    'convert len units (1/ft) to len units (materials)
                    OldCost = OldCost / Convert_To_Feet(CostItem.DependentUnits) * Convert_From_Feet(Units)
                ElseIf CostPer = costperEnum.costperWeight Then
                    'convert weight units(1/psid) to weight units(materials)
                    OldCost = OldCost / Convert_To_psid(CostItem.DependentUnits) * Convert_From_psid(Units)
                End If
            End If

            Select Case CostItem.CostType
                Case optobjCostTypeEnum.optobjCostTypeMaterial
                    MaterialCost = OldCost.ToString
                Case optobjCostTypeEnum.optobjCostTypeInstallation
                    InstallationCost = OldCost.ToString
                Case optobjCostTypeEnum.optobjCostTypeMaintenance
                    MaintenanceCost = OldCost.ToString
            End Select
NextItem:
        Next
    End Sub

    ''' <summary>
    ''' With AddIfEmpty False, a row is added only when at least one of the three costs is not
    ''' blank.
    ''' </summary>
    Private Sub FindAndAddMaterialCosts(ByVal ExportData As ExcelExportData,
                                        ByVal CostPer As costperEnum, ByVal Units As String,
                                        ByVal MaterialName As String, ByVal MaterialSize As String,
                                        ByVal MaterialType As String, Optional ByVal AddIfEmpty As Boolean = True)
        Dim MaterialCostIndex As Integer
        Dim MaterialCostGroup As CCostGroup

        MaterialCostIndex = FindMaterialCostGroupIndex(MaterialName, MaterialSize, MaterialType)
        ' If no group is found for this index, GetMaterialCosts leaves the three costs as "".
        MaterialCostGroup = CostDB.CostGroup(MaterialCostIndex)

        Dim MaterialCost As String = ""
        Dim InstallationCost As String = ""
        Dim MaintenanceCost As String = ""
        GetMaterialCosts(MaterialCostGroup, CostPer, Units, MaterialCost, InstallationCost, MaintenanceCost)
        If AddIfEmpty OrElse Not String.IsNullOrWhiteSpace(MaterialCost) OrElse Not String.IsNullOrWhiteSpace(InstallationCost) OrElse Not String.IsNullOrWhiteSpace(MaintenanceCost) Then
            ExportData.AddItem(MaterialName, MaterialSize, MaterialType, MaterialCost, InstallationCost, MaintenanceCost)
        End If
    End Sub

    ''' <summary>
    ''' Case-insensitive ordinal compare after trimming. Both arguments must be non-Nothing, because
    ''' Trim is called on them.
    ''' </summary>
    Private Function MaterialNamesAreEqual(ByVal Name1 As String, ByVal Name2 As String) As Boolean
        'name exactly equal?
        Name1 = Name1.Trim
        Name2 = Name2.Trim
        Return String.Equals(Name1, Name2, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Uses the same trimmed, case-insensitive rule as names.
    ''' </summary>
    Private Function MaterialSizesAreEqual(ByVal Size1 As String, ByVal Size2 As String) As Boolean
        Size1 = Size1.Trim
        Size2 = Size2.Trim
        Return String.Equals(Size1, Size2, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Only the text before the first "(" counts, so "Sch 40 (std)" equals "sch 40".
    ''' </summary>
    Private Function MaterialTypesAreEqual(ByVal Type1 As String, ByVal Type2 As String) As Boolean
        Type1 = Type1.Split("("c)(0).Trim
        Type2 = Type2.Split("("c)(0).Trim
        Return String.Equals(Type1, Type2, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Rewrites the ByRef strings to the stored spelling of the matched entry and returns True when
    ''' the combination is known. MaterialName is overwritten as soon as a name matches, even when
    ''' the size or type later fails and the search moves on.
    ''' </summary>
    Private Function FindProperMaterialStrings(ByRef MaterialName As String,
            ByRef MaterialSize As String,
            ByRef MaterialType As String) As Boolean
        Dim IndexMaterial As Integer
        Dim IndexSize As Integer
        Dim IndexType As Integer

        For IndexMaterial = 1 To NumTempMaterials

            'match material name
            If MaterialNamesAreEqual(MaterialName, TempMaterials(IndexMaterial).Name) = True Then

                MaterialName = TempMaterials(IndexMaterial).Name
                ' The costs of a whole material or size are kept as "Name, all sizes, all types" and
                ' "Name, Size, all types", as the window names them and the export writes them.
                If MaterialSizesAreEqual(MaterialSize, AllSizes) AndAlso MaterialTypesAreEqual(MaterialType, AllTypes) Then Return True

                'now pipe size
                For IndexSize = 1 To TempMaterials(IndexMaterial).NumSizes

                    If MaterialSizesAreEqual(MaterialSize, TempMaterials(IndexMaterial).PipeSize(IndexSize).Name) = True Then

                        MaterialSize = TempMaterials(IndexMaterial).PipeSize(IndexSize).Name
                        ' A request for all types of a known size stops here, with the size
                        ' already canonicalized.
                        If MaterialTypesAreEqual(MaterialType, AllTypes) Then Return True

                        'now pipe type
                        For IndexType = 1 To TempMaterials(IndexMaterial).PipeSize(IndexSize).NumTypes

                            If MaterialTypesAreEqual(MaterialType,
                                                     TempMaterials(IndexMaterial).
                                                        PipeSize(IndexSize).
                                                        PipeType(IndexType).
                                                        Name) = True Then
                                ' Replaced with the full stored name, including any parenthesized
                                ' suffix that the comparison ignored.
                                MaterialType = TempMaterials(IndexMaterial).PipeSize(IndexSize).PipeType(IndexType).Name
                                Return True
                            End If
                        Next
                    End If
                Next
            End If
        Next
        Return False
    End Function

#End Region


End Class
