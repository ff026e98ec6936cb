' Event handlers and helpers of the pipe material editing form. They show the pipe material
' database as a three-level tree of materials, sizes and types, and let the user choose default
' friction and insulation data sets and edit physical properties. The tree is built from
' ComponentData.PipeMaterialList, and each node is keyed by a chain such as "t2 s3 m1". Every
' handler decodes the selected node through GetMaterialIndex, GetSizeIndex and GetTypeIndex, where
' 0 means that level is not selected. Selecting a node reloads the data-set list views, and
' selecting a list item turns the edit, delete and set-default buttons on or off. Each edit writes
' straight into ComponentData, reloads the list views for the selected node and sets DBChanged.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class DBManage_Material_Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes the selected friction data set the default from the selected node downward. A type
    ''' node changes only that type, and a size node changes the size and each of its types. A
    ''' material node changes the material, each of its sizes and each type under them. For a
    ''' material with 2 sizes of 3 types each, 1 + 2 + 6 = 9 defaults are written. At the root all
    ''' three indexes are 0, so nothing is written but the list still reloads.
    ''' </summary>
    Private Sub BTN_SetAsDefaultFrictionAll_Click(
                ByVal eventSender As System.Object,
                ByVal eventArgs As System.EventArgs
                ) _
            Handles BTN_SetAsDefaultFrictionAll.Click

        ' SelectedItems(0) throws if nothing is selected; LVW_FrictionDataSets_ItemClick enables
        ' this button only when an item is selected.
        Dim NewFrictionDataSetDefault As String =
            LVW_FrictionDataSets.SelectedItems(0).Text

        'Get the index of selected data in list and then the data set
        Dim MatIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()
        ' The indexes are tested from the deepest level up, because a type node also gives
        ' non-zero size and material indexes and a size node gives a non-zero material index.
        If TypeIndex > 0 Then
            'Set default for selected type
            ComponentData.PipeMaterialList(MatIndex).PipeSize(
                    SizeIndex).PipeType(TypeIndex).FrictionDataSetDefault =
                    NewFrictionDataSetDefault

        ElseIf SizeIndex > 0 Then

            'Set default for selected size and all types
            With ComponentData.PipeMaterialList(MatIndex).PipeSize(SizeIndex)

                .FrictionDataSetDefault = NewFrictionDataSetDefault

                ' Lists are walked from 1 to their count, as in LoadUserMaterial; a count of 0
                ' skips the loop.
                For TypeIndex = 1 To .NumTypes
                    .PipeType(TypeIndex).FrictionDataSetDefault =
                    NewFrictionDataSetDefault
                Next

            End With

        ElseIf MatIndex > 0 Then

            'Set default for all sizes and types
            With ComponentData.PipeMaterialList(MatIndex)

                ' The material's own default is set as well as those of every size and type, so
                ' the whole branch ends up with the same data set.
                .FrictionDataSetDefault = NewFrictionDataSetDefault

                For SizeIndex = 1 To .NumSizes
                    With .PipeSize(SizeIndex)
                        .FrictionDataSetDefault = NewFrictionDataSetDefault

                        For TypeIndex = 1 To .NumTypes
                            .PipeType(TypeIndex).FrictionDataSetDefault =
                            NewFrictionDataSetDefault
                        Next

                    End With
                Next

            End With

        End If

        ' The list views are rebuilt from the current node so the new default shows, and then the
        ' database is flagged as modified.
        LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
        DBChanged = True

    End Sub

    ''' <summary>
    ''' Sets the selected friction data set as default only at the level of the selected node, with
    ''' no cascade to the sizes or types below it. The index tests run deepest first, as in the
    ''' cascading handler.
    ''' </summary>
    Private Sub BTN_SetAsDefaultFrictionDataSet_Click(
                ByVal eventSender As System.Object,
                ByVal eventArgs As System.EventArgs
                ) _
            Handles BTN_SetAsDefaultFrictionDataSet.Click

        Dim NewFrictionDataSetDefault As String =
            LVW_FrictionDataSets.SelectedItems(0).Text

        'Get the index of selected data in list and then the data set
        Dim MatIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()

        If TypeIndex > 0 Then
            'Set default for selected size and type
            ComponentData.PipeMaterialList(MatIndex).PipeSize(
                    SizeIndex).PipeType(TypeIndex).FrictionDataSetDefault =
                    NewFrictionDataSetDefault

        ElseIf SizeIndex > 0 Then
            'Set default for selected size
            ComponentData.PipeMaterialList(MatIndex).PipeSize(
                SizeIndex).FrictionDataSetDefault =
                NewFrictionDataSetDefault

        ElseIf MatIndex > 0 Then
            'Set default for selected material
            ComponentData.PipeMaterialList(MatIndex).FrictionDataSetDefault =
                NewFrictionDataSetDefault
        End If

        LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
        DBChanged = True

    End Sub

    ''' <summary>
    ''' Insulation counterpart of BTN_SetAsDefaultFrictionAll_Click: it writes
    ''' InsulationDataSetDefault with the same type, size and material cascade and the same
    ''' deepest-first index tests.
    ''' </summary>
    Private Sub BTN_SetAsDefaultInsulationAll_Click(
                    ByVal eventSender As System.Object,
                    ByVal eventArgs As System.EventArgs
                    ) _
                Handles BTN_SetAsDefaultInsulationAll.Click

        ' Needs an insulation list item to be selected; LVW_InsulationDataSets_ItemClick disables
        ' this button when none is.
        Dim NewInsulationDataSetDefault As String =
            LVW_InsulationDataSets.SelectedItems(0).Text

        'Get the index of selected data in list and then the data set
        Dim MatIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()
        If TypeIndex > 0 Then
            'Set default for selected type
            ComponentData.PipeMaterialList(MatIndex).PipeSize(
                    SizeIndex).PipeType(TypeIndex).InsulationDataSetDefault =
                    NewInsulationDataSetDefault

        ElseIf SizeIndex > 0 Then

            'Set default for selected size and all types
            With ComponentData.PipeMaterialList(MatIndex).PipeSize(SizeIndex)

                .InsulationDataSetDefault = NewInsulationDataSetDefault

                For TypeIndex = 1 To .NumTypes
                    .PipeType(TypeIndex).InsulationDataSetDefault =
                    NewInsulationDataSetDefault
                Next

            End With

        ElseIf MatIndex > 0 Then

            'Set default for all sizes and types
            With ComponentData.PipeMaterialList(MatIndex)

                ' As in the friction cascade, the material's own default changes together with
                ' every size and type below it.
                .InsulationDataSetDefault = NewInsulationDataSetDefault

                For SizeIndex = 1 To .NumSizes
                    With .PipeSize(SizeIndex)
                        .InsulationDataSetDefault = NewInsulationDataSetDefault

                        For TypeIndex = 1 To .NumTypes
                            .PipeType(TypeIndex).InsulationDataSetDefault =
                            NewInsulationDataSetDefault
                        Next

                    End With
                Next

            End With

        End If

        LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
        DBChanged = True

    End Sub

    ''' <summary>
    ''' Insulation counterpart of BTN_SetAsDefaultFrictionDataSet_Click: the default is written only
    ''' at the selected level.
    ''' </summary>
    Private Sub BTN_SetAsDefaultInsulationDataSet_Click(
                ByVal eventSender As System.Object,
                ByVal eventArgs As System.EventArgs
                ) _
            Handles BTN_SetAsDefaultInsulationDataSet.Click

        Dim NewInsulationDataSetDefault As String =
            LVW_InsulationDataSets.SelectedItems(0).Text

        'Get the index of selected data in list and then the data set
        Dim MatIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()

        If TypeIndex > 0 Then
            'Set default for selected size and type
            ComponentData.PipeMaterialList(MatIndex).PipeSize(
                    SizeIndex).PipeType(TypeIndex).InsulationDataSetDefault =
                    NewInsulationDataSetDefault

        ElseIf SizeIndex > 0 Then
            'Set default for selected size
            ComponentData.PipeMaterialList(MatIndex).PipeSize(
                SizeIndex).InsulationDataSetDefault =
                NewInsulationDataSetDefault

        ElseIf MatIndex > 0 Then
            'Set default for selected material
            ComponentData.PipeMaterialList(MatIndex).InsulationDataSetDefault =
                NewInsulationDataSetDefault
        End If

        LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
        DBChanged = True

    End Sub

    ''' <summary>
    ''' Opens the curve-fit dialog on the material of the selected node. For a size or type node
    ''' GetMaterialIndex gives the parent material, so the dialog still edits material-level
    ''' properties.
    ''' </summary>
    Private Sub BTN_SpecifyPhysicalProperties_Click(
                ByVal eventSender As System.Object,
                ByVal eventArgs As System.EventArgs
                ) _
            Handles BTN_SpecifyPhysicalProperties.Click

        ' In EXE_Mode, runtime errors in this handler are skipped instead of raised.
        If EXE_Mode Then On Error Resume Next

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim MO_ResultN As System.Windows.Forms.DialogResult
        Dim MO_MatlIndex As Integer = GetMaterialIndex()

        ' At the root GetMaterialIndex gives 0, so there is no material to edit.
        If MO_MatlIndex = 0 Then Exit Sub           'no pipe material

        Dim PhysProps As New CodeBase.CurveFit_Form
        ' The dialog is filled from the material before it is shown modally. Data flows back
        ' through XferPipeMaterialDataFromForm only when OK is returned, so any other result
        ' leaves the material as it was.
        PhysProps.ShowPipeMaterialData(Me, ComponentData.PipeMaterialList(MO_MatlIndex))
        'LOAD IT WITH MATL DATA..from COMMON AREA
        MO_ResultN = PhysProps.ShowDialog(Me)
        Me.BringToFront()
        If MO_ResultN = System.Windows.Forms.DialogResult.OK Then   '' userhit OK
            PhysProps.XferPipeMaterialDataFromForm(Me, ComponentData.PipeMaterialList(MO_MatlIndex))
            '' PUT Material data in General Area..

            Call ShowPhysicalProperties()
            DBChanged = True

        End If
        ' The dialog's controls are disposed whether or not OK was chosen.
        CommonControls.DisposeControls(PhysProps)

    End Sub
    '---------------------------------------------------------------------------------------

    Private Sub MaterialEditForm_KeyDown(
                ByVal eventSender As Object,
                ByVal eventArgs As System.Windows.Forms.KeyEventArgs
                ) _
            Handles Me.KeyDown

        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        ' Comparisons bind tighter than And, so this tests Ctrl held together with K; that
        ' combination passes through with no action. F1 is marked handled with SuppressKeyPress,
        ' so the key press goes no further.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyCode = CInt(System.Windows.Forms.Keys.F1) Then : KeyCode = 0
            eventArgs.Handled = True
            eventArgs.SuppressKeyPress = True
        End If

    End Sub

    Private Sub MaterialEditForm_Load(
                ByVal eventSender As System.Object,
                ByVal eventArgs As System.EventArgs
                ) _
            Handles MyBase.Load

        ' The form stays hidden while styles, fonts and the tree are built, and is shown again at
        ' the end.
        Me.Visible = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        SetFormStyles(Me, 0)
        SetFonts(Me)
        ' DBChanged is cleared before loading so the form starts in an unmodified state.
        DBChanged = False
        ' Icon images are prepared before LoadUserMaterial, which attaches MaterialIcons to the
        ' tree and refers to its images by index.
        SetMaterialIconImages()

        Me.ForeColor = System.Drawing.SystemColors.WindowText

        ' LoadUserMaterial fills the tree and selects the root; the physical-property types are
        ' loaded after it.
        LoadUserMaterial()
        LoadPhysicalPropertyTypes()

        TAB_Specs.SelectedIndex = 0

        CommonControls.SizeGridGeneric(Me.GRD_PhysicalProperties, 10, 0, False, False)

        Me.Visible = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

#Region "Routines for Load Frame and User Material"

    ''' <summary>
    ''' Rebuilds the tree from ComponentData in three nested passes, giving each node a key that
    ''' carries its whole path. For example, material 1 is "m1", its size 3 is "s3 m1", and that
    ''' size's type 2 is "t2 s3 m1". The leading letter tells the level and the later fields name
    ''' the ancestors, which GetMaterialIndex, GetSizeIndex and GetTypeIndex parse back. Each child
    ''' is added under its parent's key.
    ''' </summary>
    Private Sub LoadUserMaterial()

        Dim PipeMatList_Node As System.Windows.Forms.TreeNode,
            NewNode As System.Windows.Forms.TreeNode

        Dim PipeMatIndex As Integer,
            PipeSizeIndex As Integer,
            PipeTypeIndex As Integer

        Dim PipeMatIndexString As String,
            PipeSizeIndexString As String,
            PipeTypeIndexString As String

        ' In EXE_Mode a failing statement while the tree is built is skipped and the loops carry
        ' on.
        If EXE_Mode Then On Error Resume Next
        ' Clearing first lets the tree be rebuilt from scratch without keys left over from an
        ' earlier load.
        TVW_Materials.Nodes.Clear()

        ' Image indexes: 0 is the root, materials use 1 to 3, sizes 4 to 6 and types 7 to 9.
        ' Within each level the first is used for internal and TalvaLix sources, the third for
        ' local user and the second for anything else.
        TVW_Materials.ImageList = MaterialIcons

        'Add root node to tree
        Dim PipeMatString As String = "PipeMaster"

        ' The root uses image 0 and the key PipeMaster. Its tag holds the same string, whose first
        ' letter matches none of the m, s or t cases in the index helpers, so every index reads as
        ' 0 at the root.
        PipeMatList_Node = TVW_Materials.Nodes.Add(PipeMatString, "Pipe Materials", 0, 0)

        'Associate the key with the root node
        PipeMatList_Node.Tag = PipeMatString

        For PipeMatIndex = 1 To ComponentData.NumberOfPipeMaterials

            'Create key value for 1st level of tree structure... pipe materials
            PipeMatIndexString = "m" & ToSTR(PipeMatIndex)

            'Add all the 1st-level pipe materials to the tree
            Dim PMaterial As PipeMaterial = ComponentData.PipeMaterialList(PipeMatIndex)
            ' The source type of the material's own database decides which of the material icons
            ' it gets.
            Select Case ComponentData.GetMatDBSourceType(PMaterial.MSTSourceDBIndex)
                Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, DatabaseObject.dbsourcetypeEnum.dbsourcetypeTalvaLix
                    NewNode = CommonControls.AddNodeToTreeView(TVW_Materials, PipeMatString, PipeMatIndexString,
                                                               PMaterial.Name, 1, Nothing)
                Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                    NewNode = CommonControls.AddNodeToTreeView(TVW_Materials, PipeMatString, PipeMatIndexString,
                                                               PMaterial.Name, 3, Nothing)
                Case Else
                    NewNode = CommonControls.AddNodeToTreeView(TVW_Materials, PipeMatString, PipeMatIndexString,
                                                               PMaterial.Name, 2, Nothing)
            End Select

            'Add all the 2nd-level pipe sizes to the tree
            For PipeSizeIndex = 1 To ComponentData.PipeMaterialList(PipeMatIndex).NumSizes

                'Create key value for 2nd level of tree structure... pipe size
                PipeSizeIndexString = "s" & ToSTR(PipeSizeIndex) _
                                    & " " & PipeMatIndexString

                ' The size key built above appends the material key, so size 1 of material 1 and
                ' size 1 of material 2 get the distinct keys "s1 m1" and "s1 m2".
                Dim PSize As PipeSize = ComponentData.PipeMaterialList(PipeMatIndex).PipeSize(PipeSizeIndex)
                Select Case ComponentData.GetMatDBSourceType(PSize.MSTSourceDBIndex)
                    Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, DatabaseObject.dbsourcetypeEnum.dbsourcetypeTalvaLix
                        ' Sizes are attached under their material's key, PipeMatIndexString.
                        NewNode = CommonControls.AddNodeToTreeView(TVW_Materials, PipeMatIndexString, PipeSizeIndexString,
                                                                   PSize.Name, 4, Nothing)
                    Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                        NewNode = CommonControls.AddNodeToTreeView(TVW_Materials, PipeMatIndexString, PipeSizeIndexString,
                                                                   PSize.Name, 6, Nothing)
                    Case Else
                        NewNode = CommonControls.AddNodeToTreeView(TVW_Materials, PipeMatIndexString, PipeSizeIndexString,
                                                                   PSize.Name, 5, Nothing)
                End Select

                'Add all the 3rd-level pipe types and schedules to the tree
                For PipeTypeIndex = 1 To ComponentData.PipeMaterialList(PipeMatIndex).PipeSize(PipeSizeIndex).NumTypes

                    'Create key value for 3rd level of tree structure... pipe type
                    PipeTypeIndexString = "t" & ToSTR(PipeTypeIndex) _
                                        & " " & PipeSizeIndexString

                    ' Type keys extend the size key in the same way, and each type is attached
                    ' under its size's key with an icon chosen by its own source database.
                    Dim PType As PipeTypeSchedule = ComponentData.PipeMaterialList(PipeMatIndex).PipeSize(PipeSizeIndex).PipeType(PipeTypeIndex)
                    Select Case ComponentData.GetMatDBSourceType(PType.MSTSourceDBIndex)
                        Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, DatabaseObject.dbsourcetypeEnum.dbsourcetypeTalvaLix
                            NewNode = CommonControls.AddNodeToTreeView(TVW_Materials, PipeSizeIndexString, PipeTypeIndexString,
                                                                       PType.Name, 7, Nothing)
                        Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                            NewNode = CommonControls.AddNodeToTreeView(TVW_Materials, PipeSizeIndexString, PipeTypeIndexString,
                                                                       PType.Name, 9, Nothing)
                        Case Else
                            NewNode = CommonControls.AddNodeToTreeView(TVW_Materials, PipeSizeIndexString, PipeTypeIndexString,
                                                                       PType.Name, 8, Nothing)
                    End Select
                Next PipeTypeIndex
            Next PipeSizeIndex
        Next PipeMatIndex

        PipeMatList_Node = Nothing

        'Expand the root node
        With TVW_Materials.Nodes.Item(0)
            .Expand()
        End With

        ' Selecting the root and loading its list views leaves the form with no material, size or
        ' type chosen.
        TVW_Materials.SelectedNode = TVW_Materials.Nodes(0)
        LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))

    End Sub

    Private Sub LVW_FrictionDataSets_ColumnClick(
                ByVal eventSender As System.Object,
                ByVal eventArgs As System.EventArgs
                ) _
            Handles LVW_FrictionDataSets.ColumnClick

    End Sub

    ''' <summary>
    ''' Runs on every selection change in the friction list, including deselection, and sets the
    ''' edit, delete and set-default buttons for the selected data set. A data set can be set as
    ''' default, edited or deleted only when its structure origin matches the selected node's level:
    ''' type origin on a type node, size on a size node, material on a material node. Edit and
    ''' delete also need the data set's source database to be of the local-user type.
    ''' </summary>
    Private Sub LVW_FrictionDataSets_ItemClick(
                ByVal eventSender As System.Object,
                ByVal eventArgs As System.EventArgs
                ) _
            Handles LVW_FrictionDataSets.ItemSelectionChanged

        Dim ItemIndex As Integer

        'Get the index of selected data in list and then the data set
        Dim MatIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()

        Dim Enable_Edit_Delete As Boolean = False
        Dim Enable_Set As Boolean = False

        ' With nothing selected, ItemIndex stays 0 and both flags stay False, which disables every
        ' button below.
        If LVW_FrictionDataSets.SelectedItems.Count > 0 Then
            ItemIndex = GetFrictionIndex()

            If TypeIndex > 0 Then
                With ComponentData.PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                    ' FrictionDataStructureOrigin and FrictionSourceDBIndex are both read at the
                    ' list item's index, so ItemIndex must follow the same numbering as those
                    ' per-level lists.
                    Select Case .FrictionDataStructureOrigin(ItemIndex)
                        Case DatabaseObject.dbstructureorigintypeEnum.dbstructureorigintypeType
                            Enable_Set = True
                            Enable_Edit_Delete = True
                        Case Else
                            Enable_Set = False
                            Enable_Edit_Delete = False
                    End Select

                    ' The empty LocalUser case keeps Enable_Edit_Delete as the origin check left
                    ' it; any other source type clears it.
                    Select Case ComponentData.DatabaseObj(.FrictionSourceDBIndex(ItemIndex)).DBSourceType
                        Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                        Case Else
                            Enable_Edit_Delete = False
                    End Select
                End With
            ElseIf SizeIndex > 0 Then

                With ComponentData.PipeMaterialList(MatIndex).PipeSize(SizeIndex)

                    Select Case .FrictionDataStructureOrigin(ItemIndex)
                        Case DatabaseObject.dbstructureorigintypeEnum.dbstructureorigintypeSize
                            Enable_Set = True
                            Enable_Edit_Delete = True
                        Case Else
                            Enable_Set = False
                            Enable_Edit_Delete = False
                    End Select

                    Select Case ComponentData.DatabaseObj(.FrictionSourceDBIndex(ItemIndex)).DBSourceType
                        Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                        Case Else
                            Enable_Edit_Delete = False
                    End Select
                End With
            ElseIf MatIndex > 0 Then

                With ComponentData.PipeMaterialList(MatIndex)

                    Select Case .FrictionDataStructureOrigin(ItemIndex)
                        Case DatabaseObject.dbstructureorigintypeEnum.dbstructureorigintypeMaterial
                            Enable_Set = True
                            Enable_Edit_Delete = True
                        Case Else
                            Enable_Set = False
                            Enable_Edit_Delete = False
                    End Select

                    Select Case ComponentData.DatabaseObj(.FrictionSourceDBIndex(ItemIndex)).DBSourceType
                        Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                        Case Else
                            Enable_Edit_Delete = False
                    End Select
                End With
            End If
        End If

        BTN_EditFrictionDataSet.Enabled = Enable_Edit_Delete
        BTN_DeleteFrictionDataSet.Enabled = Enable_Edit_Delete

        ' Both a positive ItemIndex and Enable_Set are needed. At a type node there is no lower
        ' level, so the cascading button is turned off again. At size and material nodes its
        ' caption states how far the cascade reaches.
        If ItemIndex > 0 And Enable_Set Then
            BTN_SetAsDefaultFrictionDataSet.Enabled = True
            BTN_SetAsDefaultFrictionAll.Enabled = True

            If TypeIndex > 0 Then
                BTN_SetAsDefaultFrictionAll.Enabled = False
            ElseIf SizeIndex > 0 Then
                BTN_SetAsDefaultFrictionAll.Text = "Set as Default for This Size and All Types"
            ElseIf MatIndex > 0 Then
                BTN_SetAsDefaultFrictionAll.Text = "Set as Default for All"
            End If
        Else
            BTN_SetAsDefaultFrictionDataSet.Enabled = False
            BTN_SetAsDefaultFrictionAll.Enabled = False
        End If

    End Sub

    Private Sub LVW_InsulationDataSets_ColumnClick(
                ByVal eventSender As System.Object,
                ByVal eventArgs As System.EventArgs
                ) _
            Handles LVW_InsulationDataSets.ColumnClick

    End Sub

    ''' <summary>
    ''' Insulation counterpart of the friction selection handler. The origin and local-user source
    ''' decide edit and delete in the same way. Here, though, the set-default buttons depend only on
    ''' a positive ItemIndex, not on the origin.
    ''' </summary>
    Private Sub LVW_InsulationDataSets_ItemClick(
                ByVal eventSender As System.Object,
                ByVal eventArgs As System.EventArgs
                ) _
            Handles LVW_InsulationDataSets.ItemSelectionChanged

        Dim ItemIndex As Integer

        'Get the index of selected data in list and then the data set
        Dim MatIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()

        Dim Enable_Edit_Delete As Boolean = False

        If LVW_InsulationDataSets.SelectedItems.Count > 0 Then
            ItemIndex = GetInsulationIndex()

            If TypeIndex > 0 Then
                With ComponentData.PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                    Select Case .InsulationDataStructureOrigin(ItemIndex)
                        Case DatabaseObject.dbstructureorigintypeEnum.dbstructureorigintypeType
                            Enable_Edit_Delete = True
                        Case Else
                            Enable_Edit_Delete = False
                    End Select

                    Select Case ComponentData.DatabaseObj(.InsulationSourceDBIndex(ItemIndex)).DBSourceType
                        Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                        Case Else
                            Enable_Edit_Delete = False
                    End Select
                End With
            ElseIf SizeIndex > 0 Then

                With ComponentData.PipeMaterialList(MatIndex).PipeSize(SizeIndex)

                    Select Case .InsulationDataStructureOrigin(ItemIndex)
                        Case DatabaseObject.dbstructureorigintypeEnum.dbstructureorigintypeSize
                            Enable_Edit_Delete = True
                        Case Else
                            Enable_Edit_Delete = False
                    End Select

                    Select Case ComponentData.DatabaseObj(.InsulationSourceDBIndex(ItemIndex)).DBSourceType
                        Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                        Case Else
                            Enable_Edit_Delete = False
                    End Select
                End With
            ElseIf MatIndex > 0 Then

                With ComponentData.PipeMaterialList(MatIndex)

                    Select Case .InsulationDataStructureOrigin(ItemIndex)
                        Case DatabaseObject.dbstructureorigintypeEnum.dbstructureorigintypeMaterial
                            Enable_Edit_Delete = True
                        Case Else
                            Enable_Edit_Delete = False
                    End Select

                    Select Case ComponentData.DatabaseObj(.InsulationSourceDBIndex(ItemIndex)).DBSourceType
                        Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                        Case Else
                            Enable_Edit_Delete = False
                    End Select
                End With
            End If
        End If

        BTN_EditInsulationDataSet.Enabled = Enable_Edit_Delete
        BTN_DeleteInsulationDataSet.Enabled = Enable_Edit_Delete

        ' Only ItemIndex is tested. At a type node the cascading button is turned off again, and
        ' at size and material nodes its caption is set to match the cascade.
        If ItemIndex > 0 Then
            BTN_SetAsDefaultInsulationDataSet.Enabled = True
            BTN_SetAsDefaultInsulationAll.Enabled = True

            If TypeIndex > 0 Then
                BTN_SetAsDefaultInsulationAll.Enabled = False
            ElseIf SizeIndex > 0 Then
                BTN_SetAsDefaultInsulationAll.Text = "Set as Default for This Size and All Types"
            ElseIf MatIndex > 0 Then
                BTN_SetAsDefaultInsulationAll.Text = "Set as Default for All"
            End If
        Else
            BTN_SetAsDefaultInsulationDataSet.Enabled = False
            BTN_SetAsDefaultInsulationAll.Enabled = False
        End If

    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(
                ByVal eventSender As System.Object,
                ByVal eventArgs As System.EventArgs
                ) _
            Handles TAB_Specs.SelectedPageChanged

        ' Runs CommonControls.DisableTabs on the tab control each time the shown page changes.
        CommonControls.DisableTabs(TAB_Specs)

    End Sub

    Private Sub TVW_Materials_AfterSelect(
                ByVal sender As Object,
                ByVal e As System.Windows.Forms.TreeViewEventArgs
                ) _
            Handles TVW_Materials.AfterSelect

        ' Each node selection, whether by the user or by setting SelectedNode in code, reloads the
        ' data-set list views for that node.
        LoadMaterialInListView(e)

    End Sub

#End Region

#Region "Helper routines for selected row in material tree"

    ''' <summary>
    ''' Returns the source type of the database that holds the selected tree item, choosing the
    ''' item's MSTSourceDBIndex by the level letter at the start of the node tag. At the root none
    ''' of the cases match, so DatabaseIndex stays 0 and DatabaseObj(0) is read.
    ''' </summary>
    Private Function GetMaterialSourceType() As Integer

        Dim MatIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()

        Dim DatabaseIndex As Integer

        ' Tag is an Object and Substring is called on it late-bound, which Option Strict Off
        ' allows.
        Select Case TVW_Materials.SelectedNode.Tag.Substring(0, 1)
            Case "t"
                DatabaseIndex = ComponentData.PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(TypeIndex).MSTSourceDBIndex
            Case "s"
                DatabaseIndex = ComponentData.PipeMaterialList(MatIndex).PipeSize(SizeIndex).MSTSourceDBIndex
            Case "m"
                DatabaseIndex = ComponentData.PipeMaterialList(MatIndex).MSTSourceDBIndex
        End Select

        Return ComponentData.DatabaseObj(DatabaseIndex).DBSourceType

    End Function

    ''' <summary>
    ''' Parses the material number out of the selected node's tag. The material field sits at a
    ''' different position for each level: third in a type tag such as "t2 s3 m1", second in a size
    ''' tag such as "s3 m1", and first in a material tag "m1"; each of these gives 1. No return type
    ''' is declared, so the result is an Object. At the root no case matches, the result is Nothing,
    ''' and callers storing it in an Integer get 0.
    ''' </summary>
    Private Function GetMaterialIndex()

        Dim PipeMatIndex As Object
        Dim PipeMatIndexString As String
        Dim PipeMatIndexField As String
        Dim PipeMatIndexEndTag As Integer

        Dim StartTag As Integer = 1
        Dim EndTag As Integer = 1

        PipeMatIndexString = TVW_Materials.SelectedNode.Tag

        Select Case PipeMatIndexString.Substring(0, 1)
            Case "t"

                'Find start of the tag
                StartTag = GetFieldPosition(PipeMatIndexString, EndTag, 3, PipeMatIndexEndTag, 1)

                'Find end of the tag
                GetStringData(PipeMatIndexString, StartTag, EndTag, PipeMatIndexField, PipeMatIndexEndTag, True)

                PipeMatIndex = CInteger(RightX(PipeMatIndexField, 1), False)

            Case "s"

                'Find start of the tag
                StartTag = GetFieldPosition(PipeMatIndexString, EndTag, 2, PipeMatIndexEndTag, 1)

                'Find end of the tag
                GetStringData(PipeMatIndexString, StartTag, EndTag, PipeMatIndexField, PipeMatIndexEndTag, True)

                PipeMatIndex = CInteger(RightX(PipeMatIndexField, 1), False)

            Case "m"

                'Find end of the tag
                GetStringData(PipeMatIndexString, StartTag, EndTag, PipeMatIndexField, PipeMatIndexEndTag, True)

                PipeMatIndex = CInteger(RightX(PipeMatIndexField, 1), False)

        End Select

        Return PipeMatIndex

    End Function

    ''' <summary>
    ''' Returns the size number from the selected tag. A type tag gives its second field ("t2 s3 m1"
    ''' gives 3), a size tag gives its first field ("s3 m1" gives 3), and a material tag gives 0. At
    ''' the root no case matches and the Integer default of 0 is returned.
    ''' </summary>
    Private Function GetSizeIndex() As Integer

        Dim PipeSizeIndex As Integer
        Dim PipeSizeIndexString As String
        Dim PipeSizeIndexField As String
        Dim PipeSizeIndexEndTag As Integer

        Dim StartTag As Integer = 1
        Dim EndTag As Integer = 1

        PipeSizeIndexString = TVW_Materials.SelectedNode.Tag

        Select Case PipeSizeIndexString.Substring(0, 1)
            Case "t"

                'Find start of the tag
                StartTag = GetFieldPosition(PipeSizeIndexString, EndTag, 2, PipeSizeIndexEndTag, 1)

                'Find end of the tag
                GetStringData(PipeSizeIndexString, StartTag, EndTag, PipeSizeIndexField, PipeSizeIndexEndTag, True)

                PipeSizeIndex = CInteger(RightX(PipeSizeIndexField, 1), False)

            Case "s"

                'Find end of the tag
                GetStringData(PipeSizeIndexString, StartTag, EndTag, PipeSizeIndexField, PipeSizeIndexEndTag, True)

                PipeSizeIndex = CInteger(RightX(PipeSizeIndexField, 1), False)

            Case "m"
                PipeSizeIndex = 0
        End Select

        Return PipeSizeIndex

    End Function

    ''' <summary>
    ''' Only a type tag carries a type number, read from its first field ("t2 s3 m1" gives 2). Size,
    ''' material and root tags give 0, which the handlers test to tell that no type is selected.
    ''' </summary>
    Private Function GetTypeIndex() As Integer

        Dim PipeTypeIndex As Integer
        Dim PipeTypeIndexString As String
        Dim PipeTypeIndexField As String
        Dim PipeTypeIndexEndTag As Integer

        Dim StartTag As Integer = 1
        Dim EndTag As Integer = 1

        PipeTypeIndexString = TVW_Materials.SelectedNode.Tag

        Select Case PipeTypeIndexString.Substring(0, 1)
            Case "t"

                'Find end of the tag
                GetStringData(PipeTypeIndexString, StartTag, EndTag, PipeTypeIndexField, PipeTypeIndexEndTag, True)

                PipeTypeIndex = CInteger(RightX(PipeTypeIndexField, 1), False)

            Case "s"
                PipeTypeIndex = 0
            Case "m"
                PipeTypeIndex = 0
        End Select

        Return PipeTypeIndex

    End Function

    ''' <summary>
    ''' Takes the number in the first field of the selected friction list item's tag and uses it as
    ''' the index into the per-level friction lists. An item must be selected, because
    ''' SelectedItems(0) throws otherwise.
    ''' </summary>
    Private Function GetFrictionIndex() As Integer

        Dim ID_ListString As String
        Dim ID_Loc As String

        Dim StartTag As Integer = 1
        Dim EndTag As Integer = 1

        'Get the index of selected data in list and then the data set
        ID_ListString = LVW_FrictionDataSets.SelectedItems(0).Tag

        GetStringData(ID_ListString, StartTag, EndTag, ID_Loc, 0, True)
        Return CInteger(RightX(ID_Loc, 1), False)

    End Function

    ''' <summary>
    ''' Like GetMaterialSourceType, but looks up the source database of the selected friction data
    ''' set at the node's level. It needs both a tree node and a friction list item to be selected.
    ''' </summary>
    Private Function GetFrictionSourceType() As Integer

        Dim MatIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()
        Dim FrictionIndex As Integer = GetFrictionIndex()

        Dim DatabaseIndex As Integer

        Select Case TVW_Materials.SelectedNode.Tag.Substring(0, 1)
            Case "t"
                DatabaseIndex = ComponentData.PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(TypeIndex).FrictionSourceDBIndex(FrictionIndex)
            Case "s"
                DatabaseIndex = ComponentData.PipeMaterialList(MatIndex).PipeSize(SizeIndex).FrictionSourceDBIndex(FrictionIndex)
            Case "m"
                DatabaseIndex = ComponentData.PipeMaterialList(MatIndex).FrictionSourceDBIndex(FrictionIndex)
        End Select

        Return ComponentData.DatabaseObj(DatabaseIndex).DBSourceType

    End Function

    ''' <summary>
    ''' Insulation counterpart of GetFrictionSourceType, using GetInsulationIndex to find the list
    ''' item.
    ''' </summary>
    Private Function GetInsulationSourceType() As Integer

        Dim MatIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()
        Dim InsulationIndex As Integer = GetInsulationIndex()

        Dim DatabaseIndex As Integer

        Select Case TVW_Materials.SelectedNode.Tag.Substring(0, 1)
            Case "t"
                DatabaseIndex = ComponentData.PipeMaterialList(MatIndex).PipeSize(SizeIndex).PipeType(TypeIndex).InsulationSourceDBIndex(InsulationIndex)
            Case "s"
                DatabaseIndex = ComponentData.PipeMaterialList(MatIndex).PipeSize(SizeIndex).InsulationSourceDBIndex(InsulationIndex)
            Case "m"
                DatabaseIndex = ComponentData.PipeMaterialList(MatIndex).InsulationSourceDBIndex(InsulationIndex)
        End Select

        Return ComponentData.DatabaseObj(DatabaseIndex).DBSourceType

    End Function

    ''' <summary>
    ''' Selects the tree node named by a material name and, optionally, a size and a type name,
    ''' matching node text level by level under the root. Each search ends the routine silently when
    ''' no child matches. Names are compared exactly with =, and when names repeat the first
    ''' matching child wins.
    ''' </summary>
    Private Sub SelectMST(
                ByRef MatName As String,
                Optional ByRef SizeName As String = "",
                Optional ByRef LocalTypeName As String = ""
                )

        ' The friction list is cleared first; when the selection then changes, AfterSelect refills
        ' it, and when no node matches it stays empty.
        LVW_FrictionDataSets.Items.Clear()

        Dim LocalNode1 As System.Windows.Forms.TreeNode = TVW_Materials.Nodes.Item(0)
        Dim MatNodeIndex As Integer = 0
        Dim ParentName1 As String
        ' The parent name is read once from the first child. Every child of the root has the root
        ' as its parent, so this holds "Pipe Materials" and the search turns on the node text.
        If LocalNode1.Nodes(MatNodeIndex).Parent Is Nothing Then
            ParentName1 = ""
        Else
            ParentName1 = LocalNode1.Nodes(MatNodeIndex).Parent.Text
        End If
        ' The index is checked against the child count after each step, so running past the last
        ' material exits before that index is used.
        While Not (LocalNode1.Nodes(MatNodeIndex).Text = MatName And ParentName1 = "Pipe Materials")
            MatNodeIndex = MatNodeIndex + 1
            If MatNodeIndex > LocalNode1.Nodes.Count - 1 Then
                Exit Sub
            End If
        End While

        ' With only a material name, the material node is selected and the root expanded so the
        ' material is visible.
        If String.IsNullOrEmpty(SizeName) Then : LocalNode1.TreeView.SelectedNode = LocalNode1.Nodes(MatNodeIndex)
            LocalNode1.Expand()
        Else

            Dim LocalNode2 As System.Windows.Forms.TreeNode = LocalNode1.Nodes(MatNodeIndex)
            Dim SizeNodeIndex As Integer = 0
            Dim ParentName2 As String
            If LocalNode2.Nodes(SizeNodeIndex).Parent Is Nothing Then
                ParentName2 = ""
            Else
                ParentName2 = LocalNode2.Nodes(SizeNodeIndex).Parent.Text
            End If

            ' Sizes are matched by text under the found material; the parent check compares
            ' against MatName, which equals the found material node's text.
            While Not (LocalNode2.Nodes(SizeNodeIndex).Text = SizeName And ParentName2 = MatName)
                SizeNodeIndex = SizeNodeIndex + 1
                If SizeNodeIndex > LocalNode2.Nodes.Count - 1 Then
                    Exit Sub
                End If
            End While

            LocalNode2 = Nothing

            ' With no type name, the size node is selected and the material node expanded to show
            ' it.
            If String.IsNullOrEmpty(LocalTypeName) Then
                With LocalNode1.Nodes(MatNodeIndex) : .TreeView.SelectedNode = .Nodes(SizeNodeIndex)
                    .Expand()
                End With

            Else

                ' Types are searched among the children of the found size node in the same way,
                ' with the parent text compared against SizeName.
                With LocalNode1.Nodes(MatNodeIndex).Nodes(SizeNodeIndex)
                    Dim TypeNodeIndex As Integer = 0
                    Dim ParentName3 As String
                    If .Nodes(TypeNodeIndex).Parent Is Nothing Then
                        ParentName3 = ""
                    Else
                        ParentName3 = .Nodes(TypeNodeIndex).Parent.Text
                    End If

                    While Not (.Nodes(TypeNodeIndex).Text = LocalTypeName And ParentName3 = SizeName)
                        TypeNodeIndex = TypeNodeIndex + 1
                        If TypeNodeIndex > .Nodes.Count - 1 Then
                            Exit Sub
                        End If
                    End While

                    ' The type node is reached through the three indexes found above, then
                    ' ExpandTreeView runs and the form is repainted so the selection shows.
                    TVW_Materials.SelectedNode = TVW_Materials.Nodes(0).Nodes(MatNodeIndex).Nodes(SizeNodeIndex).Nodes(TypeNodeIndex)
                    ExpandTreeView(True, TVW_Materials)
                    Me.Refresh()

                End With

                LocalNode1 = Nothing
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the first free name in the series "New Friction Data Set", "New Friction Data Set
    ''' 1", "New Friction Data Set 2" and so on. Each candidate is tested with the late-bound
    ''' IsDuplicateFrictionName of the object passed in, so if the base name and suffix 1 are taken,
    ''' the loop ends at suffix 2. The parameter and result are untyped, so any object exposing that
    ''' method can be passed.
    ''' </summary>
    Private Function GetNewFrictionName(
                ByRef LocalMST
                )

        Dim NewFrictionName As String
        Dim NewName As String

        NewName = "New Friction Data Set"
        NewFrictionName = NewName
        Dim Suffix As Integer = 0

        While LocalMST.IsDuplicateFrictionName(NewFrictionName)
            Suffix = Suffix + 1
            NewFrictionName = NewName & " " & ToSTR(Suffix)
        End While

        GetNewFrictionName = NewFrictionName

    End Function

#End Region

End Class
