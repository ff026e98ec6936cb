Option Strict Off
Option Explicit On

Partial Class CostDatabaseForm

    ''' <summary>
    ''' Forgets the pipe materials of the engineering database, their tree and the cost grid shown.
    ''' </summary>
    Private Sub ClearPipeMatsAndTree()
        TVW_Materials.Nodes.Clear()
        NumTempMaterials = 0
        ReDim TempMaterials(0)
        GRD_MaterialCosts.Cols = 1
        ActiveMaterialRefersTo = ""
        MaterialGridChanged = False
    End Sub

    ''' <summary>
    ''' Forgets the custom junctions of the engineering database, their tree and the cost grid
    ''' shown.
    ''' </summary>
    Private Sub ClearCustJctsAndTree()
        TVW_Junctions.Nodes.Clear()
        NumTempCustomJcts = 0
        ReDim TempCustomJct(0)
        GRD_JctCosts.Cols = 1
        ActiveJctRefersTo = ""
        JctGridChanged = False
    End Sub

    ''' <summary>
    ''' Forgets the fittings/losses of the engineering database, their tree and the cost grid
    ''' shown.
    ''' </summary>
    Private Sub ClearAddLossAndTree()
        TVW_AddLoss.Nodes.Clear()
        TempAddLossMgr = Nothing
        NumTempAddLoss = 0
        GRD_AddLossCosts.Cols = 1
        ActiveAddLossRefersTo = ""
        AddLossGridChanged = False
    End Sub

    ''' <summary>
    ''' Empties the scale table list and grid.
    ''' </summary>
    Private Sub ClearScaleTableInfo()
        LVW_ScaleTables.Items.Clear()
        GRD_ScaleTable.Rows = 1
        ActiveScaleTable = 0
        ScaleTableGridChanged = False
    End Sub

    ''' <summary>
    ''' Takes the model's pipe materials that come from the engineering database (all of them when
    ''' the database is not among those loaded) and lists them with their sizes in the materials
    ''' tree: material nodes keyed "m" &amp; name, size nodes "m" &amp; name &amp; "-s" &amp; size.
    ''' </summary>
    Private Sub LoadPipeMaterials()
        Dim MatNode As System.Windows.Forms.TreeNode
        Dim SizeIndex As Integer

        ClearPipeMatsAndTree()
        For MatIndex As Integer = 1 To NumberOfPipeMaterials
            With PipeMaterialList(MatIndex)
                If EngDBSourceNum > 0 AndAlso .MSTSourceDBIndex <> EngDBSourceNum Then Continue For
                NumTempMaterials = NumTempMaterials + 1
                ReDim Preserve TempMaterials(NumTempMaterials)
                TempMaterials(NumTempMaterials) = PipeMaterialList(MatIndex)
                MatNode = TVW_Materials.Nodes.Add("m" & .Name, .Name)
                For SizeIndex = 1 To .NumSizes
                    MatNode.Nodes.Add("m" & .Name & "-s" & .PipeSize(SizeIndex).Name, .PipeSize(SizeIndex).Name)
                Next SizeIndex
            End With
        Next MatIndex
        TAB_PipeMaterials.TabVisible = (NumTempMaterials > 0)
    End Sub

    ''' <summary>
    ''' Appends a cost column (the next "Cost #") to one of the cost grids for the item shown:
    ''' a material cost per item in the monetary units, with no tables.
    ''' </summary>
    Private Sub AddCostColumn(ByVal Grid1 As RENVEVIAGrid)
        Dim Col As Integer
        With Grid1
            .Cols = .Cols + 1
            Col = .Cols - 1
            .TextMatrix(0, Col) = "Cost #" & ToSTR(Col)
            .TextMatrix(1, Col) = ""
            .TextMatrix(2, Col) = GetObjectiveCostTypeName(optobjCostTypeEnum.optobjCostTypeMaterial, True)
            .TextMatrix(3, Col) = "None"
            .TextMatrix(4, Col) = "None"
            .TextMatrix(5, Col) = "None"
            .TextMatrix(6, Col) = GetTableUsageText(tableUsageEnum.tableUsageNone)
            .TextMatrix(7, Col) = "0"
            .TextMatrix(8, Col) = GetCostPerText(costperEnum.costperItem)
            .TextMatrix(9, Col) = "NA"
            .TextMatrix(10, Col) = "NA"
            .TextMatrix(11, Col) = "1"
            .TextMatrix(12, Col) = "(None)"
            .TextMatrix(13, Col) = "(None)"
            .Col = Col
            .Row = 1
        End With
        CostDBSaved = False
    End Sub

    Private Sub BTN_NewMaterialCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewMaterialCost.Click
        If Len(ActiveMaterialRefersTo) = 0 Then Exit Sub
        AddCostColumn(GRD_MaterialCosts)
        MaterialGridChanged = True
    End Sub

    Private Sub BTN_NewJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewJctCost.Click
        If Len(ActiveJctRefersTo) = 0 Then Exit Sub
        AddCostColumn(GRD_JctCosts)
        JctGridChanged = True
    End Sub

    Private Sub BTN_NewAddLossCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_NewAddLossCost.Click
        If Len(ActiveAddLossRefersTo) = 0 Then Exit Sub
        AddCostColumn(GRD_AddLossCosts)
        AddLossGridChanged = True
    End Sub

    ''' <summary>
    ''' Starts a new, empty cost database (after offering to save the one open) for the engineering
    ''' database the user chooses, whose materials, junctions and fittings it lists.
    ''' </summary>
    Private Sub BTN_New_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_New.Click
        Dim EngDBFile As String = ""
        Dim Response As Integer

        If CostDBLoaded And Not CostDBSaved Then
            Select Case MsgBox("The cost database has been modified. Do you want to save it?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, AFTAppName)
                Case MsgBoxResult.Cancel
                    Exit Sub
                Case MsgBoxResult.Yes
                    BTN_Save_Click(BTN_Save, New System.EventArgs())
                    If Not CostDBSaved Then Exit Sub
            End Select
        End If
        Call PromptForEngDB(EngDBFile, True, Response)
        If Response > 0 Or EmptyString(EngDBFile) Then Exit Sub

        ClearPipeMatsAndTree()
        ClearCustJctsAndTree()
        ClearAddLossAndTree()
        ClearScaleTableInfo()
        TVW_Summary.Nodes.Clear()
        SetupGridsAndTables()

        CostDB = New CCostManager
        CostDBFilename = ""
        LBL_CostFilename.Text = ""
        TXT_Description.Text = ""
        TXT_Association.Text = ""
        TXT_Notes.Text = ""
        Change_ComboBox_ListIndex(CMB_MonetaryUnit, ParameterData.PreferredUnits(cPreferredUnitEnum.PREFMoney), False, False, False)
        EngineeringDBFilename = EngDBFile
        LBL_EngineeringFilename.Text = TrimFileName(EngineeringDBFilename, 100)
        EngDBDescription = GetDBName(EngineeringDBFilename, False)
        LBL_EngineeringDescription.Text = EngDBDescription
        EngDBSourceNum = GetDBIndex(EngDBDescription)
        For i As Integer = 1 To TAB_Specs.TabPages.Count - 1
            TAB_Specs.TabPages(i).TabVisible = True
        Next i
        Call HideTabs()
        Call LoadPipeMaterials()
        Call ClearOptions(FRM_Sort)
        OPT_Sort_MaterialSizeType.Checked = True
        Call LoadJctsInDB()
        Call FillJctTree()
        Call LoadAddLosses()
        Call FillAddLossTree()

        SetFrameEnable(True)
        LBL_NoDBMessage.Visible = False
        LBL_ReadOnly.Visible = False
        BTN_Save.Enabled = True
        BTN_SaveAs.Enabled = True
        TAB_Specs.SelectedTab = TAB_General
        CostDBLoaded = True
        CostDBSaved = True
        If TXT_Description.Visible And TXT_Description.Enabled Then TXT_Description.Focus()
    End Sub

    Private Sub BTN_RenameScaleTable_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_RenameScaleTable.Click
        If EXE_Mode Then On Error Resume Next

        Dim SelectedTable As String
        Dim NewTableName As String

        If LVW_ScaleTables.SelectedItems.Count <> 1 Then Exit Sub
        SelectedTable = LVW_ScaleTables.SelectedItems(0).Text

        Dim fr As New NameForm
        With fr
            .Text = "Rename Table"
            With .TXT_Name
                .Text = SelectedTable
                .SelectionStart = 0
                .SelectionLength = Len(SelectedTable)
            End With
            .LBL_Header.Text = "New Table &Name:"
        End With

        fr.ShowDialog(Me)
        If Not fr.DialogResult = System.Windows.Forms.DialogResult.OK Then Exit Sub

        NewTableName = Trim(fr.TXT_Name.Text)
        If CommonStrings.EmptyString(NewTableName) Or CostDB.GetScaleTableIndex("", NewTableName) > 0 Then
            MsgBox("Invalid name. Please enter a different name.", MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        End If

        ' The table is renamed in CostDB (which also repoints its cost items), in the list and in
        ' the cost grids.
        Call CostDB.RenameScaleTable(, SelectedTable, NewTableName)
        LVW_ScaleTables.SelectedItems(0).Text = NewTableName
        Call ReplaceTextInGrid(GRD_MaterialCosts, SelectedTable, NewTableName)
        Call ReplaceTextInGrid(GRD_JctCosts, SelectedTable, NewTableName)
        Call ReplaceTextInGrid(GRD_AddLossCosts, SelectedTable, NewTableName)
        CostDBSaved = False
    End Sub

    ''' <summary>
    ''' Works out the multipliers of a scale table from its optional cost column, relative to the
    ''' row whose multiplier is 1.
    ''' </summary>
    Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
        JUNCTION.SpecWindowMultiplierScale(GRD_ScaleTable, "cost", 2, 3)
        ScaleTableGridChanged = True
        CostDBSaved = False
    End Sub

    ''' <summary>
    ''' The monetary unit heads the cost row of every cost grid.
    ''' </summary>
    Private Sub CMB_MonetaryUnit_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_MonetaryUnit.SelectedIndexChanged
        GRD_MaterialCosts.TextMatrix(7, 0) = "Cost (" & CMB_MonetaryUnit.Text & ")"
        GRD_JctCosts.TextMatrix(7, 0) = "Cost (" & CMB_MonetaryUnit.Text & ")"
        GRD_AddLossCosts.TextMatrix(7, 0) = "Cost (" & CMB_MonetaryUnit.Text & ")"
        If Not LoadFlag And CostDBLoaded Then CostDBSaved = False
    End Sub

    Private Sub CMB_ScaleTableUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_ScaleTableUnits.SelectedIndexChanged
        Dim TableType As scaletableEnum
        If LVW_ScaleTables.SelectedItems.Count = 0 Then Exit Sub
        ' The item's Tag holds its scaletableEnum type.
        TableType = CType(LVW_ScaleTables.SelectedItems(0).Tag, scaletableEnum)
        With GRD_ScaleTable
            .TextMatrix(0, 1) = CostDB.TableTypeText(TableType) & vbCrLf & "(" & CMB_ScaleTableUnits.Text & ")"
            .AutoSizeRow(0)
        End With
        ' The units become the table's XUnits when the table is next stored.
        ScaleTableGridChanged = True
    End Sub

    Private Sub CostDatabaseForm_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If EXE_Mode Then On Error Resume Next

        LoadFlag = True
        Call SetFonts(Me)
        TAB_Specs.SelectedIndex = 0

        ' The viewer build can only open and view databases.
        If ViewerVersion Then
            BTN_New.Visible = False
            BTN_Save.Visible = False
            BTN_SaveAs.Visible = False
        End If

        Call SetupGridsAndTables()
        Call Load_Monetary_Units(CMB_MonetaryUnit)
        If CostDB Is Nothing Then CostDB = New CCostManager

        'no database is active until one is opened or made
        Call SetFrameEnable(False)
        LBL_NoDBMessage.Visible = True
        CostDBLoaded = False
        CostDBSaved = True
        DataChangedFlag = False
        LoadFlag = False
    End Sub

    ''' <summary>
    ''' Removes column Col of a cost grid: the columns after it move one place left.
    ''' </summary>
    Private Sub DeleteColumn(ByVal Grid1 As RENVEVIAGrid, ByVal Col As Integer)
        With Grid1
            If Col < 1 Or Col > .Cols - 1 Then Exit Sub
            For c As Integer = Col To .Cols - 2
                For r As Integer = 0 To .Rows - 1
                    .TextMatrix(r, c) = .TextMatrix(r, c + 1)
                Next r
                .ColData(c) = .ColData(c + 1)
            Next c
            .Cols = .Cols - 1
        End With
    End Sub

End Class
