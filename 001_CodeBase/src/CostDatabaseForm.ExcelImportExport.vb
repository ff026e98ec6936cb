Imports System.Math
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Partial Friend Class CostDatabaseForm
    Inherits System.Windows.Forms.Form

#Region "Member Variables"
    'Indicates whether the file has been modified since the last save

    'The name of the current cost file

    'Temporary data for cost item editing purposes
#End Region

    'The Cost Database


#Region "Controls"
#End Region

#Region "Letters Data"
    ''' <summary>
    ''' The editor is set up again for each cell edit, so the menu is attached every time.
    ''' </summary>
    Private Sub GRD_ScaleTable_SetupEditor(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScaleTable.SetupEditor
        'Display context menu for cost table description/unit editing grid
        GRD_ScaleTable.Editor.ContextMenuStrip = mEditGrid
    End Sub
#End Region

#Region "Import/Export"
    Private Sub BTN_MaterialExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MaterialExport.Click
        'Export material costs to excel
        ExportMaterialsToExcel()
    End Sub

    ''' <summary>
    ''' Builds one row per tree node with the units of the first pipe cost item. The tree runs
    ''' system, material, size when OPT_Sort_MaterialSizeType is checked, and system, size, material
    ''' otherwise. With no selection every system is exported; otherwise only the selected branch
    ''' is.
    ''' </summary>
    Private Sub ExportMaterialsToExcel()
        'Export costs of selected node (or all nodes)
        'Note that cost for each unique material is exported
        'in order to simplify re-import procedure

        Dim ImportCostPer As Optimization.costperEnum
        Dim LengthUnits As String
        Dim i As Integer
        Dim MaterialName As String, MaterialSize As String, MaterialType As String
        Dim j As Integer, m As Integer, n As Integer, p As Integer
        Dim SystemName As String, SystemSize As String, SystemMaterial As String
        Dim ExportData As ExcelExportData
        Dim mExportForm As ExcelExportForm

        ' An empty tree exports nothing and shows no form.
        If TVW_Materials.Nodes.Count = 0 Then Exit Sub

        'Determine cost per length or weight based on first material cost
        For i = 1 To CostDB.NumberOfCostItems
            ' Only the first pipe cost item decides per-length or per-weight for the whole export,
            ' and the loop ends there. If there is no pipe item, ImportCostPer keeps its default
            ' and LengthUnits is set only by the fallback below.
            If CostDB.CostItem(i).RefersToType = COMPDATA.objtypesEnum.objtypePipe Then
                If CostDB.CostItem(i).CostPer = Optimization.costperEnum.costperLength Then
                    ImportCostPer = Optimization.costperEnum.costperLength
                    ' Unit category 0 goes with per-length costs and 28 with per-weight costs.
                    ' Import uses the same pairing when it checks the sheet's units with
                    ' GetUnitIndex.
                    LengthUnits = COMPDATA.ParameterData.PreferredUnits(0)
                ElseIf CostDB.CostItem(i).CostPer = Optimization.costperEnum.costperWeight Then
                    ImportCostPer = Optimization.costperEnum.costperWeight
                    LengthUnits = COMPDATA.ParameterData.PreferredUnits(28)
                Else
                    ' Outside EXE_Mode, Stop breaks into the debugger on a CostPer other than
                    ' length or weight. In EXE_Mode the item is ignored, and the loop still ends
                    ' here.
                    If GlobalMod.EXE_Mode = True Then
                        '***Do nothing
                    Else
                        Stop
                    End If
                End If
                Exit For
            End If
        Next
        ' Any units UnitsExist rejects are replaced by the category 0 units, so the export always
        ' writes a length units header.
        If UnitsExist(LengthUnits) = False Then LengthUnits = COMPDATA.ParameterData.PreferredUnits(0)

        'Create header data structures
        MaterialCostHeaders(0) = {TXT_Description.Text}
        ' Import reads monetary units from cell (2,2) and length units from cell (3,2). These two
        ' headers must stay second and third, with their values in the second column.
        MaterialCostHeaders(1) = {"Cost Units:", CMB_MonetaryUnit.Text}
        MaterialCostHeaders(2) = {"Length Units:", LengthUnits}
        MaterialCostHeaders(3) = {"", "", "", "'====== COST PER UNIT LENGTH ======"}
        ExportData = New ExcelExportData(MaterialCostHeaders, MaterialCostCategories)

        If TVW_Materials.SelectedNode Is Nothing Then
            'Proceed in order of system->material->property

            'Loop through each top node (System level)
            For i = 0 To TVW_Materials.Nodes.Count - 1
                SystemName = TVW_Materials.Nodes.Item(i).Text

                'Add costs for all associated materials of each type without regard to size
                FindAndAddMaterialCosts(ExportData, ImportCostPer, LengthUnits, SystemName, AllSizes, AllTypes, False)

                'Add materials of different sizes
                If OPT_Sort_MaterialTypeSize.Checked = True Then
                    ' TempMaterials is indexed from 1 to NumTempMaterials, and sizes from 1 to
                    ' NumSizes.
                    For j = 1 To NumTempMaterials
                        If MaterialNamesAreEqual(SystemName, TempMaterials(j).Name) = True Then
                            For n = 1 To TempMaterials(j).NumSizes

                                FindAndAddMaterialCosts(ExportData, ImportCostPer, LengthUnits, SystemName, TempMaterials(j).PipeSize(n).Name, AllTypes, False)

                            Next n
                        End If
                    Next j
                End If

                'Loop through each second-level node
                For m = 0 To TVW_Materials.Nodes.Item(i).Nodes.Count - 1

                    'top level is material
                    If OPT_Sort_MaterialSizeType.Checked = True Then
                        SystemMaterial = TVW_Materials.Nodes.Item(i).Nodes.Item(m).Text

                        'Add costs for all associated materials of each type without regard to size
                        FindAndAddMaterialCosts(ExportData, ImportCostPer, LengthUnits, SystemName, SystemMaterial, AllTypes, False)
                    Else
                        SystemSize = TVW_Materials.Nodes.Item(i).Nodes.Item(m).Text
                    End If

                    'Loop through each third-level node
                    For n = 0 To TVW_Materials.Nodes.Item(i).Nodes.Item(m).Nodes.Count - 1

                        If OPT_Sort_MaterialSizeType.Checked = True Then
                            SystemSize = TVW_Materials.Nodes.Item(i).Nodes.Item(m).Nodes.Item(n).Text
                        Else
                            SystemMaterial = TVW_Materials.Nodes.Item(i).Nodes.Item(m).Nodes.Item(n).Text
                        End If

                        FindAndAddMaterialCosts(ExportData, ImportCostPer, LengthUnits, SystemName, SystemMaterial, SystemSize, True)

                    Next n
                Next m
            Next i
        ElseIf TVW_Materials.SelectedNode.Parent Is Nothing Then
            'Get info from top level node
            SystemName = TVW_Materials.SelectedNode.Text

            'Add costs for all associated materials of each type without regard to size
            FindAndAddMaterialCosts(ExportData, ImportCostPer, LengthUnits, SystemName, AllSizes, AllTypes, False)

            'Add materials of different sizes
            If OPT_Sort_MaterialTypeSize.Checked = True Then
                For m = 1 To NumTempMaterials
                    If MaterialNamesAreEqual(SystemName, TempMaterials(m).Name) = True Then
                        For p = 1 To TempMaterials(m).NumSizes
                            FindAndAddMaterialCosts(ExportData, ImportCostPer, LengthUnits, SystemName, TempMaterials(m).PipeSize(p).Name, AllTypes, False)
                        Next p
                    End If
                Next m
            End If

            'Loop through each second-level node
            For n = 0 To TVW_Materials.SelectedNode.Nodes.Count - 1

                If OPT_Sort_MaterialSizeType.Checked = True Then
                    SystemMaterial = TVW_Materials.SelectedNode.Nodes.Item(n).Text

                    'Add costs for all associated materials of each type without regard to size
                    FindAndAddMaterialCosts(ExportData, ImportCostPer, LengthUnits, SystemName, SystemMaterial, AllTypes, False)
                Else
                    SystemSize = TVW_Materials.SelectedNode.Nodes.Item(n).Text
                End If

                'Add costs for all associated materials for each diameter
                For p = 0 To TVW_Materials.SelectedNode.Nodes.Item(n).Nodes.Count - 1

                    If OPT_Sort_MaterialSizeType.Checked = True Then
                        SystemSize = TVW_Materials.SelectedNode.Nodes.Item(n).Nodes.Item(p).Text
                    Else
                        SystemMaterial = TVW_Materials.SelectedNode.Nodes.Item(n).Nodes.Item(p).Text
                    End If

                    FindAndAddMaterialCosts(ExportData, ImportCostPer, LengthUnits, SystemName, SystemMaterial, SystemSize, True)

                Next p
            Next n
        Else
            'A sub node has been clicked.

            'Determine tree level
            m = 0
            Dim CurrentNode As System.Windows.Forms.TreeNode
            CurrentNode = TVW_Materials.SelectedNode
            Do Until CurrentNode.Parent Is Nothing
                CurrentNode = CurrentNode.Parent
                m += 1
            Loop

            Select Case m
                Case 1 'Parent node is System, first sub-level is material/size
                    'Get info from parent node
                    SystemName = TVW_Materials.SelectedNode.Parent.Text

                    If OPT_Sort_MaterialSizeType.Checked = True Then
                        'First sub-level is material
                        SystemMaterial = TVW_Materials.SelectedNode.Text
                        FindAndAddMaterialCosts(ExportData, ImportCostPer, LengthUnits, SystemName, SystemMaterial, AllTypes, False)
                    Else
                        'First sub-level is size
                        SystemSize = TVW_Materials.SelectedNode.Text
                    End If

                    'Add material(s) for each size/material
                    For j = 0 To TVW_Materials.SelectedNode.Nodes.Count - 1
                        If OPT_Sort_MaterialSizeType.Checked = True Then
                            SystemSize = TVW_Materials.SelectedNode.Nodes.Item(j).Text
                        Else
                            SystemMaterial = TVW_Materials.SelectedNode.Nodes.Item(j).Text
                        End If

                        FindAndAddMaterialCosts(ExportData, ImportCostPer, LengthUnits, SystemName, SystemMaterial, SystemSize, True)
                    Next j

                Case 2 'Grand parent node is system, parent node is material/size, child node is sub-property
                    'Get info from grand parent node
                    SystemName = TVW_Materials.SelectedNode.Parent.Parent.Text

                    If OPT_Sort_MaterialSizeType.Checked = True Then
                        SystemMaterial = TVW_Materials.SelectedNode.Parent.Text
                        SystemSize = TVW_Materials.SelectedNode.Text
                    Else
                        SystemSize = TVW_Materials.SelectedNode.Parent.Text
                        SystemMaterial = TVW_Materials.SelectedNode.Text
                    End If

                    FindAndAddMaterialCosts(ExportData, ImportCostPer, LengthUnits, SystemName, SystemMaterial, SystemSize, True)

                ' The tree is expected to have only three levels. Outside EXE_Mode, Stop breaks
                ' into the debugger. Otherwise nothing is added for the node, and the export form
                ' opens with headers only.
                Case Else
                    'Should not be possible
                    If GlobalMod.EXE_Mode = True Then
                        '***Do nothing
                    Else
                        Stop
                    End If
            End Select
        End If

        'Show export form
        mExportForm = New ExcelExportForm(ExportData)
        mExportForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Imports pipe costs from a chosen workbook into CostDB, then refreshes the tree display and
    ''' marks the database unsaved.
    ''' </summary>
    Private Sub BTN_MaterialImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MaterialImport.Click
        Dim ImportDialog As New System.Windows.Forms.OpenFileDialog
        Dim Result As System.Windows.Forms.DialogResult
        Dim CurrentNode As System.Windows.Forms.TreeNode

        'Ask user for spreadsheet to import
        ImportDialog.Title = "Import"
        ImportDialog.Filter = "Excel Workbook (*.xlsx)|*.xlsx|Excel 97-2003 Workbook (*.xls)|*.xls"
        Result = ImportDialog.ShowDialog()
        If Result = System.Windows.Forms.DialogResult.OK Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ImportMaterialsFromExcel(ImportDialog.FileName)

            'Release excel objects
            GC.Collect()
            GC.WaitForPendingFinalizers()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            'Refresh display of selected node
            CurrentNode = TVW_Materials.SelectedNode
            ' Clearing and then restoring the selection makes the TreeView raise its selection
            ' events again, so the node's display is rebuilt with the imported costs. Assigning
            ' the same node again would not raise them. If nothing was selected, nothing stays
            ' selected.
            TVW_Materials.SelectedNode = Nothing
            TVW_Materials.SelectedNode = CurrentNode

            ' The database is marked unsaved whenever a file was chosen, even if the import
            ' stopped early or changed nothing.
            CostDBSaved = False
        End If
    End Sub

    ''' <summary>
    ''' Reads the first worksheet. Monetary units come from (2,2) and length or weight units from
    ''' (3,2), then a row of column names follows and one material per row after that. Existing cost
    ''' items of matching units are updated or deleted, and missing ones are created from non-empty
    ''' cells.
    ''' </summary>
    Private Sub ImportMaterialsFromExcel(ByVal FilePath As String)
        Dim ImportCostPer As Optimization.costperEnum
        Dim MonetaryUnit As String, LengthUnit As String
        Dim TableUnit As String
        Dim ExcelCostUnitsCell As Excel.Range
        Dim ExcelLengthUnitsCell As Excel.Range
        Dim i As Integer, j As Integer, k As Integer, l As Integer, m As Integer
        Dim ExcelWkbk As Excel.Workbook
        Dim ExcelWkst As Excel.Worksheet
        Dim ExcelApp As Excel.Application
        Dim CellValue As String
        Dim cell As Excel.Range
        Dim MaterialNameCol As Integer, MaterialSizeCol As Integer, MaterialTypeCol As Integer, MaterialCostCol As Integer
        Dim ExcelMaterialNameCell As Excel.Range, ExcelMaterialSizeCell As Excel.Range, ExcelMaterialTypeCell As Excel.Range
        Dim MaterialName As String, MaterialSize As String, MaterialType As String
        Dim CostGroupName As String
        Dim ImportCostTypes As COMPDATA.objtypesEnum
        Dim ImportTableUsage As Optimization.tableUsageEnum
        Dim TempID As String
        Dim ConvUnits As String
        Dim AssetDescription As String
        Dim CGIndex As Integer
        Dim mCostGroup As CCostGroup
        Dim CostItemsToDelete As Generic.List(Of Integer)
        Dim HasMaterialCost As Boolean, HasInstallCost As Boolean, HasMaintCost As Boolean
        Dim CostItemIndex As Integer
        Dim mCostItem As CCostItem
        Dim CostIndex As Integer
        Dim TempMaterialCostCell As Excel.Range
        Dim TempMaterialCostValue As Single
        Dim TempTypeID As Integer
        Dim TempInstallCostCell As Excel.Range
        Dim TempInstallCostValue As Single
        Dim TempMaintCostCell As Excel.Range
        Dim TempMaintCostValue As Single
        Dim TempExcelCell As Excel.Range
        Dim TempExcelValue As Single

        'Start excel and get application object
        ExcelApp = New Excel.Application

        'Check if excel was started
        If ExcelApp Is Nothing Then 'Excel was not started properly
            MsgBox("Excel could not be started.", MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            Exit Sub
        End If

        'Don't display any alerts
        ExcelApp.DisplayAlerts = False

        Try
        'Open spreadsheet
        ExcelWkbk = ExcelApp.Workbooks.Open(FilePath, ReadOnly:=True)
        ExcelWkst = CType(ExcelWkbk.Worksheets(1), Excel.Worksheet)

        'Get monetary units
        ExcelCostUnitsCell = CType(ExcelWkst.Cells(2, 2), Excel.Range)
        If ExcelCostUnitsCell.Value Is Nothing OrElse String.IsNullOrWhiteSpace(ExcelCostUnitsCell.Value.ToString()) = True Then
            MsgBox("The selected spreadsheet is missing monetary units.", MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            ' Every early exit closes the workbook and quits Excel before returning, so no hidden
            ' Excel instance is left running.
            ExcelWkbk.Close()
            ExcelApp.Quit()
            Exit Sub
        Else
            'Monetary units
            MonetaryUnit = ExcelCostUnitsCell.Value.ToString().Trim

            'Ensure monetary units exist in this database
            If GetUnitIndex(20, MonetaryUnit) < 1 Then
                MsgBox("The selected spreadsheet has invalid monetary units:  """ & MonetaryUnit & """", MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                ExcelWkbk.Close()
                ExcelApp.Quit()
                Exit Sub
            End If
        End If

        'Get pipe units from spreadsheet
        ExcelLengthUnitsCell = CType(ExcelWkst.Cells(3, 2), Excel.Range)
        If ExcelLengthUnitsCell.Value Is Nothing OrElse String.IsNullOrWhiteSpace(ExcelLengthUnitsCell.Value.ToString()) = True Then
            MsgBox("The selected spreadsheet is missing pipe measurement units.", MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            ExcelWkbk.Close()
            ExcelApp.Quit()
            Exit Sub
        Else
            'Get unit value
            LengthUnit = ExcelLengthUnitsCell.Value.ToString().Trim

            ' Imported items get no scale table, so table units and usage are "None".
            TableUnit = "None"
            ' Category 0 is tested first, so a unit that both categories accept is treated as
            ' per-length.
            If GetUnitIndex(0, LengthUnit) > 0 Then
                'Spreadsheet has length units
                ImportCostPer = Optimization.costperEnum.costperLength
            ElseIf GetUnitIndex(28, LengthUnit) > 0 Then
                ImportCostPer = Optimization.costperEnum.costperWeight
            Else
                MsgBox("The selected spreadsheet has invalid pipe measurement units:  """ & LengthUnit & """", MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                ExcelWkbk.Close()
                ExcelApp.Quit()
                Exit Sub
            End If
        End If

        'Check for valid pipe cost table column data in spreadsheet
        m = MaterialCostHeaders.Length + 1

        MaterialNameCol = -1
        MaterialSizeCol = -1
        MaterialTypeCol = -1

        MaterialCostCol = -1
        k = -1 : l = -1

        'Loop through each column in first material row
        For j = 1 To MaterialCostCategories.Length
            cell = CType(ExcelWkst.Cells(m, j), Excel.Range)
            If cell.Value IsNot Nothing Then
                CellValue = cell.Value.ToString

                'Match column name to known indices
                Select Case CellValue
                    Case MaterialCostCategories(0)
                        MaterialNameCol = j
                    Case MaterialCostCategories(1)
                        MaterialSizeCol = j
                    Case MaterialCostCategories(2)
                        MaterialTypeCol = j
                    Case MaterialCostCategories(3)
                        MaterialCostCol = j
                    Case MaterialCostCategories(4)
                        k = j
                    Case MaterialCostCategories(5)
                        l = j
                End Select
            End If
        Next j

        'Check for unsupported spreadsheet data 
        If MaterialNameCol = -1 OrElse MaterialSizeCol = -1 OrElse MaterialTypeCol = -1 Then
            MsgBox("The selected spreadsheet has an invalid format.", MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
            ExcelWkbk.Close()
            ExcelApp.Quit()
            Exit Sub
        End If

        'Loop through material data
        Do
            'Advance to next row
            m = m + 1

            'check material name
            ExcelMaterialNameCell = CType(ExcelWkst.Cells(m, MaterialNameCol), Excel.Range)
            ExcelMaterialSizeCell = CType(ExcelWkst.Cells(m, MaterialSizeCol), Excel.Range)
            ExcelMaterialTypeCell = CType(ExcelWkst.Cells(m, MaterialTypeCol), Excel.Range)
            ' The import stops at the first row with an empty name, size or type cell. Rows after
            ' such a gap are never read.
            If ExcelMaterialNameCell.Value Is Nothing OrElse ExcelMaterialSizeCell.Value Is Nothing Then
                'Out of rows
                Exit Do
            ElseIf ExcelMaterialTypeCell.Value Is Nothing Then
                'Out of rows
                Exit Do
            End If
            ' Numeric cells arrive as numbers, so ToString turns a size of 100 into "100".
            MaterialName = ExcelMaterialNameCell.Value.ToString
            MaterialSize = ExcelMaterialSizeCell.Value.ToString()
            MaterialType = ExcelMaterialTypeCell.Value.ToString()

            If (String.IsNullOrWhiteSpace(MaterialName)) OrElse (String.IsNullOrWhiteSpace(MaterialSize)) Then
                'Spreadsheet has bad data...exit cost import procedure
                Exit Do
            ElseIf (String.IsNullOrWhiteSpace(MaterialType)) Then
                'Out of rows
                Exit Do
            End If

            'Ensure that material name and size are valid
            If FindProperMaterialStrings(MaterialName, MaterialSize, MaterialType) = False Then
                'Bad material name
                Continue Do
            End If

            ImportCostTypes = COMPDATA.objtypesEnum.objtypePipe
            ' For example "Steel, DN100, Welded". The group name is built from the same three
            ' strings used to find the group.
            CostGroupName = MaterialName & ", " & MaterialSize & ", " & MaterialType
            ImportTableUsage = Optimization.tableUsageEnum.tableUsageNone

            'Create temp string for monetary unit conversion input
            TempID = "None"
            ConvUnits = "None"

            ' Returns the 1-based group index, or 0 when no pipe group has this name, size and
            ' type.
            CGIndex = FindMaterialCostGroupIndex(MaterialName, MaterialSize, MaterialType)
            If CGIndex > 0 Then
                'Correct cost group found...first update existing cost assets
                mCostGroup = CostDB.CostGroup(CGIndex)

                'Structure to store cost indices to be deleted
                HasMaterialCost = False
                HasInstallCost = False
                HasMaintCost = False
                CostItemsToDelete = New Generic.List(Of Integer)

                'Loop through each cost item for current pipe item
                For CostItemIndex = 1 To mCostGroup.NumberOfCostItems
                    mCostItem = mCostGroup.CostItem(CostItemIndex)
                    CostIndex = -1
                    Select Case mCostItem.CostType
                        Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial
                            HasMaterialCost = True
                            CostIndex = MaterialCostCol
                        Case GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation
                            HasInstallCost = True
                            CostIndex = k
                        Case GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance
                            HasMaintCost = True
                            CostIndex = l
                        Case Else
                            'Unsupported cost type
                            If GlobalMod.EXE_Mode = True Then
                                'do nothing
                            Else
                                Stop
                            End If
                            Continue For
                    End Select

                    ' Only cost items whose CostPer matches the sheet's units are updated or
                    ' deleted. The others are left as they are, but they still set the Has flags
                    ' above, so no new item of that cost type is created for this group.
                    If mCostItem.CostPer = ImportCostPer Then
                        ' A cost column that is missing from the sheet leaves CostIndex at -1. The
                        ' matching cost item is then neither updated nor deleted.
                        If CostIndex > 0 Then
                            'Find excel cost cell value
                            TempMaterialCostCell = CType(ExcelWkst.Cells(m, CostIndex), Excel.Range)

                            ' A blank cell deletes the item. A non-numeric value leaves the item
                            ' unchanged.
                            If TempMaterialCostCell.Value Is Nothing Then
                                'Cost cell is blank...delete this asset
                                CostItemsToDelete.Add(CostItemIndex)

                            ElseIf Single.TryParse(TempMaterialCostCell.Value.ToString(), TempMaterialCostValue) = True Then

                                'Move new cost data over to existing cost item BUT keep cost id, units, and cost index
                                mCostItem.CostValue = TempMaterialCostValue
                                mCostItem.DependentUnits = LengthUnit

                            End If
                        End If

                    End If
                Next CostItemIndex

                'Reverse cost list
                CostItemsToDelete.Reverse()

                'Delete obsolete cost data
                For Each CostItemIndex In CostItemsToDelete
                    ' The item's cost type is read by index before the removal, and RemoveCost
                    ' then removes by that type within group CGIndex.
                    CostDB.RemoveCost(CGIndex, mCostGroup.CostItem(CostItemIndex).CostType, True)
                Next

                'Create missing cost items if data is available in the database
                'First get mat'l cost
                If HasMaterialCost = False AndAlso MaterialCostCol > 0 Then
                    'Make sure cell contains data
                    TempMaterialCostCell = CType(ExcelWkst.Cells(m, MaterialCostCol), Excel.Range)
                    If TempMaterialCostCell.Value IsNot Nothing AndAlso Single.TryParse(TempMaterialCostCell.Value.ToString(), TempMaterialCostValue) = True Then

                        'Create temp string for asset description
                        AssetDescription = ""

                        'Create new type ID
                        CostIndex = GenerateCostID(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial, ImportCostPer, COMPDATA.objtypesEnum.objtypePipe)

                        'Add this asset into mCG
                        CostDB.AddPipeMaterialCost(TempMaterials, NumTempMaterials, CostDBFilename, ImportCostTypes, CostGroupName, AssetDescription, CostIndex, _
                                               MaterialName, MaterialSize, MaterialType, MonetaryUnit, LengthUnit, TableUnit, ImportTableUsage, TempMaterialCostValue, TempID, ConvUnits)
                    End If
                End If

                'Now check for installation cost...
                If HasInstallCost = False AndAlso k > 0 Then
                    'Make sure cell contains data
                    TempInstallCostCell = CType(ExcelWkst.Cells(m, k), Excel.Range)
                    If TempInstallCostCell.Value IsNot Nothing AndAlso Single.TryParse(TempInstallCostCell.Value.ToString(), TempInstallCostValue) = True Then

                        'Create temp string for asset description
                        AssetDescription = ""

                        'Create new type ID
                        TempTypeID = GenerateCostID(GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation, ImportCostPer, COMPDATA.objtypesEnum.objtypePipe)

                        'Add this asset into mCG
                        CostDB.AddPipeMaterialCost(TempMaterials, NumTempMaterials, CostDBFilename, ImportCostTypes, CostGroupName, AssetDescription, TempTypeID, _
                                               MaterialName, MaterialSize, MaterialType, MonetaryUnit, LengthUnit, TableUnit, ImportTableUsage, TempInstallCostValue, TempID, ConvUnits)
                    End If
                End If

                '...then maintenance cost
                If HasMaintCost = False AndAlso l > 0 Then
                    'Make sure cell contains data
                    TempMaintCostCell = CType(ExcelWkst.Cells(m, l), Excel.Range)
                    If TempMaintCostCell.Value IsNot Nothing AndAlso Single.TryParse(TempMaintCostCell.Value.ToString(), TempMaintCostValue) = True Then

                        'Create temp string for asset description
                        AssetDescription = ""

                        'Create new unique type ID
                        TempTypeID = GenerateCostID(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance, ImportCostPer, COMPDATA.objtypesEnum.objtypePipe)

                        'Add this asset into mCG
                        CostDB.AddPipeMaterialCost(TempMaterials, NumTempMaterials, CostDBFilename, ImportCostTypes, CostGroupName, AssetDescription, TempTypeID, _
                                               MaterialName, MaterialSize, MaterialType, MonetaryUnit, LengthUnit, TableUnit, ImportTableUsage, TempMaintCostValue, TempID, ConvUnits)
                    End If
                End If
            Else
                'Cost group does not exist...check for new cost data in spreadsheet

                'Get mat'l cost
                If MaterialCostCol > 0 Then
                TempExcelCell = CType(ExcelWkst.Cells(m, MaterialCostCol), Excel.Range)
                If TempExcelCell.Value IsNot Nothing AndAlso Single.TryParse(TempExcelCell.Value.ToString(), TempExcelValue) = True Then

                    'Create temp string for asset description
                    AssetDescription = ""

                    'Create new type ID
                    TempTypeID = GenerateCostID(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaterial, ImportCostPer, COMPDATA.objtypesEnum.objtypePipe)

                    'Add this asset into mCG
                    CostDB.AddPipeMaterialCost(TempMaterials, NumTempMaterials, CostDBFilename, ImportCostTypes, CostGroupName, AssetDescription, TempTypeID, _
                                           MaterialName, MaterialSize, MaterialType, MonetaryUnit, LengthUnit, TableUnit, ImportTableUsage, TempExcelValue, TempID, ConvUnits)

                End If
                End If
                'Get install cost
                If k > 0 Then
                TempExcelCell = CType(ExcelWkst.Cells(m, k), Excel.Range)
                If TempExcelCell.Value IsNot Nothing AndAlso Single.TryParse(TempExcelCell.Value.ToString(), TempExcelValue) = True Then

                    'Create temp string for asset description
                    AssetDescription = ""

                    'Create new type ID
                    TempTypeID = GenerateCostID(GlobalMod.optobjCostTypeEnum.optobjCostTypeInstallation, ImportCostPer, COMPDATA.objtypesEnum.objtypePipe)

                    'Add this asset into mCG
                    CostDB.AddPipeMaterialCost(TempMaterials, NumTempMaterials, CostDBFilename, ImportCostTypes, CostGroupName, AssetDescription, TempTypeID, _
                                           MaterialName, MaterialSize, MaterialType, MonetaryUnit, LengthUnit, TableUnit, ImportTableUsage, TempExcelValue, TempID, ConvUnits)

                End If
                End If
                'Get maint cost
                If l > 0 Then
                TempExcelCell = CType(ExcelWkst.Cells(m, l), Excel.Range)
                If TempExcelCell.Value IsNot Nothing AndAlso Single.TryParse(TempExcelCell.Value.ToString(), TempExcelValue) = True Then

                    'Create temp string for asset description
                    AssetDescription = ""

                    'Create new type ID
                    TempTypeID = GenerateCostID(GlobalMod.optobjCostTypeEnum.optobjCostTypeMaintenance, ImportCostPer, COMPDATA.objtypesEnum.objtypePipe)

                    'Add this asset into mCG
                    CostDB.AddPipeMaterialCost(TempMaterials, NumTempMaterials, CostDBFilename, ImportCostTypes, CostGroupName, AssetDescription, TempTypeID, _
                                           MaterialName, MaterialSize, MaterialType, MonetaryUnit, LengthUnit, TableUnit, ImportTableUsage, TempExcelValue, TempID, ConvUnits)

                End If
                End If
            End If
        Loop

        'Set monetary units
        CMB_MonetaryUnit.AFTListSetSelectedItem(MonetaryUnit, True)

        'Close spreadsheet
        ExcelWkbk.Close()
        ExcelApp.Quit()
        Catch
            If ExcelWkbk IsNot Nothing Then ExcelWkbk.Close()
            ExcelApp.Quit()
            Throw
        End Try

        'Display successful message
        MsgBox("Cost data import has completed.", MsgBoxStyle.Information, GlobalMod.AFTAppName)
    End Sub
    Private Function FindMaterialCostGroupIndex(ByVal MaterialName As String, ByVal MaterialSize As String, ByVal MaterialType As String) As Integer
        'Purpose:  This procedure returns the index of a material cost that meets the specified criteria (or zero if no cost was found).

        Dim i As Integer
        Dim GroupName As String

        If CostDB.NumberOfCostGroups = 0 Then Return 0

        For i = 1 To CostDB.NumberOfCostGroups
            If CostDB.CostGroup(i).RefersToType = COMPDATA.objtypesEnum.objtypePipe Then
                ' A group is matched by the material, size and type of its name ("material, size,
                ' type"), where the cost calculation reads a pipe cost's too, and the first
                ' matching group wins.
                GroupName = CostDB.CostGroup(i).RefersToName
                If MaterialNamesAreEqual(MaterialName, GetFieldFromReference(1, GroupName, sepTypeEnum.SepTypeComma)) = True AndAlso _
                    MaterialSizesAreEqual(MaterialSize, GetFieldFromReference(2, GroupName, sepTypeEnum.SepTypeComma)) = True AndAlso _
                    MaterialTypesAreEqual(MaterialType, GetFieldFromReference(3, GroupName, sepTypeEnum.SepTypeComma)) = True Then
                    Return i
                End If
            End If
        Next i
        Return 0
    End Function
    ''' <summary>
    ''' Expects text such as "Costs are in EUR per length, in 'm'". That splits at the comma into
    ''' "Costs are in EUR per length" and " in 'm'". StartLength is 13, "per" is found at 17, so
    ''' StartIndex is 17 - 13 - 1 = 3, giving "EUR". Any last word other than "length" or "mass"
    ''' falls back to per-length.
    ''' </summary>
    Private Sub ParseMaterialUnitsHeader(ByVal UnitsHeader As String, ByRef MonetaryUnits As String, ByRef CostPer As Optimization.costperEnum, ByRef CostPerUnits As String)
        Dim RowSplit() As String, CostSplit() As String
        Dim CostPerString As String
        Dim IIndex As Integer, LastIIndex As Integer
        Dim StartIndex As Integer
        Dim IIndexDiff As Integer
        Dim CostPerIndex As Integer
        Dim StartLength As Integer

        'Find separater "Costs are in ___ per ____" tag and  monetary units in first column header
        RowSplit = UnitsHeader.Split(CType(",", Char))

        'Find monetary unit
        StartLength = "Costs are in ".Length
        ' LastIndexOf is used so that a monetary unit whose own text contains "per" is still cut
        ' at the final "per".
        CostPerIndex = RowSplit(0).LastIndexOf("per")
        StartIndex = CostPerIndex - StartLength - 1
        MonetaryUnits = RowSplit(0).Substring(StartLength, StartIndex).Trim()

        'Find cost per length or weight
        CostSplit = RowSplit(0).Split(CType(" ", Char))
        CostPerString = CostSplit(CostSplit.Length - 1)

        If CostPerString = "length" Then
            CostPer = Optimization.costperEnum.costperLength
        ElseIf CostPerString = "mass" Then
            CostPer = Optimization.costperEnum.costperWeight
        Else
            If GlobalMod.EXE_Mode = True Then
                '***Do nothing
            End If
            CostPer = Optimization.costperEnum.costperLength
        End If

        'Find length/weight units
        IIndex = RowSplit(1).IndexOf("'") + 1
        LastIIndex = RowSplit(1).LastIndexOf("'") - 1
        IIndexDiff = LastIIndex - IIndex + 1
        CostPerUnits = RowSplit(1).Substring(IIndex, IIndexDiff).Trim()

    End Sub
#End Region

End Class
