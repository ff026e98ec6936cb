' Drives the detail side of the material editor. The user picks a material, a size or a type in
' the `TVW_Materials` tree, and `LoadMaterialInListView` fills three places: the summary list, the
' friction list view and the insulation list view. It also sets which buttons are enabled and what
' their captions say. The edit and delete handlers find the same object through
' `GetMaterialIndex`, `GetSizeIndex` and `GetTypeIndex`, change `PipeMaterialList` in memory, set
' `DBChanged`, and then call `LoadMaterialInListView` again with the selected node to redraw the
' panes. The hierarchy has three levels, so a positive type index is only used together with the
' size and material indices that lead to it. `PhysicalPropMaterialIndex` remembers the last
' material whose physical properties were drawn, so repeat selections within one material skip
' that redraw.
Option Strict Off
Option Explicit On

Partial Friend Class MaterialEditForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The material whose physical properties the grid shows (0 none yet).
    ''' </summary>
    Private PhysicalPropMaterialIndex As Integer

    ''' <summary>
    ''' Rebuilds every detail pane for the current tree selection. The deepest positive index
    ''' decides what is shown: type, then size, then material, then nothing. The chosen object is
    ''' held late-bound in `TempObj`, which `Option Strict Off` allows, so types, sizes and
    ''' materials are all read through the same members. The event args are used only for their
    ''' node's child count; everything else comes from the index getters.
    ''' </summary>
    Private Sub LoadMaterialInListView(ByVal localeventargs As System.Windows.Forms.TreeViewEventArgs)
        'UPGRADE_NOTE: Object TempObj may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'

        Dim MaterialIndex, TypeIndex, SizeIndex As Integer
        Dim ObjectDescription, Temp As String
        Dim item As ListViewItem

        Dim i As Integer
        Dim j As Integer
        Dim CurrentDBIndex As Integer
        Dim TempObj As Object

        'Clear the listview
        With LVW_FrictionDataSets
            ' The list view is hidden while its items and columns are cleared and its four columns
            ' are re-added, then shown again. Each call starts from an empty list with a fixed
            ' column layout.
            .Visible = False
            .Items.Clear()
            .SmallImageList = MaterialIcons
            .Columns.Clear()
            .Columns.Add("Description", 200)
            .Columns.Add("Model", 100)
            .Columns.Add("Value", 100)
            .Columns.Add("Default", 50)
            .Visible = True
        End With

        ' The insulation list is rebuilt the same way. Its second column, headed Type, is later
        ' filled from `InsulationDatabase`.
        With LVW_InsulationDataSets
            .Visible = False
            .Items.Clear()
            .SmallImageList = MaterialIcons
            .Columns.Clear()
            .Columns.Add("Description", 200)
            .Columns.Add("Type", 100)
            .Columns.Add("Thickness", 100)
            .Columns.Add("Default", 50)
            .Visible = True
        End With

        'Preset variables for lower section
        TypeIndex = GetTypeIndex()
        ' These three indices are read once and reused by every branch below. A value of 0 or less
        ' at a level means nothing is selected at that depth.
        SizeIndex = GetSizeIndex()
        MaterialIndex = GetMaterialIndex()

        'Disable buttons for all conditions
        BTN_NewFrictionDataSet.Enabled = False
        ' All data-set buttons start disabled. Only the two New data-set buttons and
        ' `BTN_SpecifyPhysicalProperties` are turned back on further down this routine, and only
        ' when something is selected.
        BTN_DeleteFrictionDataSet.Enabled = False
        BTN_EditFrictionDataSet.Enabled = False
        BTN_SetAsDefaultFrictionDataSet.Enabled = False
        BTN_SetAsDefaultFrictionAll.Enabled = False

        BTN_NewInsulationDataSet.Enabled = False
        BTN_DeleteInsulationDataSet.Enabled = False
        BTN_EditInsulationDataSet.Enabled = False
        BTN_SetAsDefaultInsulationDataSet.Enabled = False
        BTN_SetAsDefaultInsulationAll.Enabled = False

        BTN_SpecifyPhysicalProperties.Enabled = False

        'Hide the physical property grid, to show graphs.  Just to practice graph building,
        'the graph panel is made visible if physical property grid enabled.
        GRD_PhysicalProperties.Visible = False
        ' The grid and the graph frame are shown again near the end of this routine whenever any
        ' index is positive.
        FRM_Graph.Visible = False

        ' `BindStart` is paired with `BindEnd` after the selection branches. The no-selection
        ' branch returns before reaching `BindEnd`.
        LST_Summary.BindStart()
        ' Type is tested first because reaching a type needs all three indices. A positive size
        ' index with no type means a size row, and only a material index means a material row.
        If TypeIndex > 0 Then 'an object is selected and located deepest in the tree
            TempObj = ComponentData.PipeMaterialList(MaterialIndex).Pipesize(SizeIndex).PipeType(TypeIndex)
            With TempObj
                LST_Summary.AFTListAdd("Diameter= " & CommonStrings.ToSTR(.ID) & " " & .IDUnits, -1)
                ' Geometries above cylindrical get a geometry line plus their own dimension pairs.
                ' The meaning of `NonCylinder1` and `NonCylinder2` depends on the geometry: for
                ' example, annulus reads them as outer and inner ID. Helical lists only
                ' `NonCylinder1`.
                If .MaterialGeometry > GlobalDeclarations.PipeGeomEnum.pipeGeomCylindrical Then
                    LST_Summary.AFTListAdd("Geometry= " & Pipe_Mod.GeometryText(.MaterialGeometry), -1)
                    Select Case .MaterialGeometry
                        Case GlobalDeclarations.PipeGeomEnum.pipeGeomAnnulus
                            LST_Summary.AFTListAdd("Outer ID= " & CommonStrings.ToSTR(.NonCylinder1) & " " & .NonCylinder1Units, -1)
                            LST_Summary.AFTListAdd("Inner ID= " & CommonStrings.ToSTR(.NonCylinder2) & " " & .NonCylinder2Units, -1)
                        Case GlobalDeclarations.PipeGeomEnum.pipeGeomRectangular
                            LST_Summary.AFTListAdd("Duct Width= " & CommonStrings.ToSTR(.NonCylinder1) & " " & .NonCylinder1Units, -1)
                            LST_Summary.AFTListAdd("Duct Height= " & CommonStrings.ToSTR(.NonCylinder2) & " " & .NonCylinder2Units, -1)
                        Case GlobalDeclarations.PipeGeomEnum.pipeGeomNonCylinder
                            LST_Summary.AFTListAdd("Flow Area= " & CommonStrings.ToSTR(.NonCylinder1) & " " & .NonCylinder1Units, -1)
                            LST_Summary.AFTListAdd("Wetter Perimeter= " & CommonStrings.ToSTR(.NonCylinder2) & " " & .NonCylinder2Units, -1)
                        Case GlobalDeclarations.PipeGeomEnum.pipeGeomHelical
                            LST_Summary.AFTListAdd("Coil Diameter= " & CommonStrings.ToSTR(.NonCylinder1) & " " & .NonCylinder1Units, -1)
                    End Select
                End If
                ' Wall thickness is listed only when its units string passes `UnitsExist`. A type
                ' with no thickness units gets no wall line.
                If CommonStrings.UnitsExist(.WallThicknessUnits) = True Then
                    LST_Summary.AFTListAdd("Wall Thickness= " & CommonStrings.ToSTR(.WallThickness) & " " & .WallThicknessUnits, -1)
                End If
                LST_Summary.AFTListAdd("Material= " & .MaterialName, -1)
                LST_Summary.AFTListAdd("Size=     " & .SizeName, -1)
                LST_Summary.AFTListAdd("Type=     " & .Name, -1)
            End With

            BTN_New.Enabled = False
            ' Button rule for a type: source type 2 enables Edit and Delete, a read-only database
            ' disables all three, and any other source leaves Edit and Delete off. New is never
            ' enabled for a type.
            If ComponentData.DatabaseObj(TempObj.MSTSourceDBIndex).DBSourceType = 2 Then
                BTN_Edit.Enabled = True
                BTN_Delete.Enabled = True
            ElseIf ComponentData.DatabaseObj(TempObj.MSTSourceDBIndex).DBReadOnly Then
                BTN_Edit.Enabled = False
                BTN_Delete.Enabled = False
                BTN_New.Enabled = False
            Else
                BTN_Edit.Enabled = False
                BTN_Delete.Enabled = False
            End If

            ' The same three buttons serve every level; only their captions and enabled states
            ' change. Their click handlers decide what to act on from the indices, not from the
            ' captions.
            BTN_New.Text = "&New Type..."
            BTN_Edit.Text = "&Edit Type..."
            BTN_Delete.Text = "&Delete Type..."
        ElseIf SizeIndex > 0 Then
            ' A size row adds only its name and "All Types" to the summary. Its friction and
            ' insulation lists are read from the size object itself.
            TempObj = ComponentData.PipeMaterialList(MaterialIndex).Pipesize(SizeIndex)
            With TempObj
                If .MaterialGeometry > GlobalDeclarations.PipeGeomEnum.pipeGeomCylindrical Then
                    ObjectDescription = "Geometry= " & Pipe_Mod.GeometryText(.MaterialGeometry)
                End If
                ObjectDescription = "Material= " & .MaterialName
                LST_Summary.AFTListAdd("Size=     " & .Name, -1)
                LST_Summary.AFTListAdd("All Types", -1)
            End With
            BTN_New.Enabled = True
            ' For a size, New starts enabled and is turned off only when the database is
            ' read-only. Source type 2 also enables Edit and Delete.
            If ComponentData.DatabaseObj(TempObj.MSTSourceDBIndex).DBSourceType = 2 Then
                BTN_Edit.Enabled = True
                BTN_Delete.Enabled = True
            ElseIf ComponentData.DatabaseObj(TempObj.MSTSourceDBIndex).DBReadOnly Then
                BTN_Edit.Enabled = False
                BTN_Delete.Enabled = False
                BTN_New.Enabled = False 'don't allow new size
            Else
                BTN_Edit.Enabled = False
                BTN_Delete.Enabled = False
            End If
            BTN_New.Text = "&New Type..."
            BTN_Edit.Text = "R&ename Size..."
            BTN_Delete.Text = "&Delete Size..."
        ElseIf MaterialIndex > 0 Then
            ' For a material, New stays enabled unless the database is read-only. Edit and Delete
            ' need source type 2.
            TempObj = ComponentData.PipeMaterialList(MaterialIndex)
            With TempObj
                If .Geometry > GlobalDeclarations.PipeGeomEnum.pipeGeomCylindrical Then
                    ObjectDescription = "Geometry= " & Pipe_Mod.GeometryText(.Geometry)
                End If
                ObjectDescription = "Material= " & .Name
                LST_Summary.AFTListAdd("All Sizes", -1)
                LST_Summary.AFTListAdd("All Types", -1)
            End With
            BTN_New.Enabled = True
            If ComponentData.DatabaseObj(TempObj.MSTSourceDBIndex).DBSourceType = 2 Then
                BTN_Edit.Enabled = True
                BTN_Delete.Enabled = True
                BTN_New.Enabled = True
            ElseIf ComponentData.DatabaseObj(TempObj.MSTSourceDBIndex).DBReadOnly Then
                BTN_Edit.Enabled = False
                BTN_Delete.Enabled = False
                BTN_New.Enabled = False 'don't allow new size
            Else
                BTN_Edit.Enabled = False
                BTN_Delete.Enabled = False
                'Allow new size for internal materials
                BTN_New.Enabled = True
            End If
            BTN_New.Text = "&New Size..."
            BTN_Edit.Text = "R&ename Material..."
            BTN_Delete.Text = "&Delete Material..."
        Else
            ' With nothing selected, only New Material is offered. The routine returns here, so
            ' the data-set lists stay empty, the physical-property grid stays hidden, and
            ' `PhysicalPropMaterialIndex` keeps its last value.
            ObjectDescription = "All Materials"
            LST_Summary.AFTListAdd("All Sizes", -1)
            LST_Summary.AFTListAdd("All Types", -1)
            BTN_New.Enabled = True
            BTN_Edit.Enabled = False
            BTN_Delete.Enabled = False
            BTN_New.Text = "&New Material..."
            BTN_Edit.Text = "R&ename Material..."
            BTN_Delete.Text = "&Delete Material..."
            Exit Sub
        End If
        LST_Summary.BindEnd()

        ' Physical properties are redrawn only when the material changes. Example: moving from
        ' material 3's material row to one of its sizes leaves `PhysicalPropMaterialIndex` at 3
        ' and skips `ShowPhysicalProperties`, while moving to material 4 stores 4 and redraws.
        If MaterialIndex > 0 And MaterialIndex <> PhysicalPropMaterialIndex Then
            PhysicalPropMaterialIndex = MaterialIndex
            Call ShowPhysicalProperties()
        End If

        ' `TempObj` can be a type, a size or a material here. Each level carries its own friction
        ' and insulation data sets, so the counts describe only the selected level.
        LST_Summary.AFTListAdd("Number of Friction Data Sets= " & CommonStrings.ToSTR(TempObj.NumFrictionDataSets), -1)

        With TempObj
            ' Data sets are 1-based. A count of 0 runs no iterations, which leaves the list empty
            ' apart from its headers.
            For i = 1 To .NumFrictionDataSets
                item = New ListViewItem
                'Column 1, Friction Description
                'UPGRADE_WARNING: Couldn't resolve default property of object .FrictionDescription(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                item.Text = .FrictionDescription(i)

                ' The "a" prefix marks a friction row and "i" marks an insulation row, followed by
                ' the 1-based data-set number. For example, the third friction set gets the tag
                ' a3.
                item.Tag = "a" & CommonStrings.ToSTR(i) 'never displayed in list, so can be added without parsing

                'Column 2, Friction Model
                'UPGRADE_WARNING: Couldn't resolve default property of object .FrictionModel(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                item.SubItems.Add(Pipe_Mod.GetRoughText(
                             .FrictionModel(i)))
                ' The value column shows the units only when `UnitsExist` accepts them. Otherwise
                ' it shows the bare number.
                If CommonStrings.UnitsExist(.FrictionValueUnits(i)) = True Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object .FrictionValue(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    item.SubItems.Add(CommonStrings.ToSTR(
                           .FrictionValue(i)) & " " & .FrictionValueUnits(i))
                Else
                    'UPGRADE_WARNING: Couldn't resolve default property of object .FrictionValue(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    item.SubItems.Add(CommonStrings.ToSTR(
                           .FrictionValue(i)))
                End If

                'Column 3, Default
                'UPGRADE_WARNING: Couldn't resolve default property of object .FrictionDataSetDefault. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Couldn't resolve default property of object .FrictionDescription(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If .FrictionDataSetDefault = .FrictionDescription(i) Then
                    ' The default is found by comparing description text, so every row whose
                    ' description equals `FrictionDataSetDefault` shows Yes.
                    item.SubItems.Add("Yes")
                Else
                    item.SubItems.Add("") 'no default
                End If

                'Column 4, Image 
                'UPGRADE_WARNING: Couldn't resolve default property of object .FrictionDataStructureOrigin(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                CurrentDBIndex = 3 * .FrictionDataStructureOrigin(i) 'allows icons to be changed for different file types
                Select Case ComponentData.GetMatDBSourceType(.FrictionSourceDBIndex(i))
                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeRENVEVIAPipeMat
                        CurrentDBIndex += 1
                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                        CurrentDBIndex += 3
                    Case Else
                        CurrentDBIndex += 2
                End Select
                item.ImageIndex = CurrentDBIndex
                LVW_FrictionDataSets.Items.Add(item)
            Next
        End With

        ' Only the friction list is resized to its headers; the insulation list keeps the widths
        ' it was given when its columns were added.
        LVW_FrictionDataSets.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)


        LST_Summary.AFTListAdd("Number of Insulation Data Sets= " & CommonStrings.ToSTR(TempObj.NumInsulationDataSets), -1)

        With TempObj
            For j = 1 To .NumInsulationDataSets
                item = New ListViewItem
                'Column 1, Insulation Description
                'UPGRADE_WARNING: Couldn't resolve default property of object .InsulationDescription(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                item.Text = .InsulationDescription(j)

                ' The "i" prefix keeps insulation tags apart from the friction list's "a" tags.
                item.Tag = "i" & CommonStrings.ToSTR(j)

                'Column 2, Insulation Type   
                'UPGRADE_WARNING: Couldn't resolve default property of object .InsulationDatabase(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                item.SubItems.Add(.InsulationDatabase(j))

                ' Thickness is shown with units only when its units string exists.
                If CommonStrings.UnitsExist(.InsulationThicknessUnits(j)) = True Then
                    'UPGRADE_WARNING: Couldn't resolve default property of object .InsulationThickness(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    item.SubItems.Add(CommonStrings.ToSTR(
                           .InsulationThickness(j)) & " " & .InsulationThicknessUnits(j))
                Else
                    'UPGRADE_WARNING: Couldn't resolve default property of object .InsulationThickness(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                    item.SubItems.Add(CommonStrings.ToSTR(
                           .InsulationThickness(j)))
                End If

                'Column 4, Default
                'UPGRADE_WARNING: Couldn't resolve default property of object .InsulationDataSetDefault. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                'UPGRADE_WARNING: Couldn't resolve default property of object .InsulationDescription(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                If .InsulationDataSetDefault = .InsulationDescription(j) Then
                    ' As for friction, the default is matched by description text.
                    item.SubItems.Add("Yes")
                Else
                    item.SubItems.Add("") 'no default
                End If

                'Column 5, Image 
                'UPGRADE_WARNING: Couldn't resolve default property of object .InsulationDataStructureOrigin(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                CurrentDBIndex = 3 * .InsulationDataStructureOrigin(j) 'allows icons to be changed for different file types
                'UPGRADE_WARNING: Couldn't resolve default property of object .InsulationSourceDBIndex(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                Select Case ComponentData.GetMatDBSourceType(.InsulationSourceDBIndex(j))
                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeRENVEVIAPipeMat
                        CurrentDBIndex += 1
                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                        CurrentDBIndex += 3
                    Case Else
                        CurrentDBIndex += 2
                End Select
                item.ImageIndex = CurrentDBIndex
                LVW_InsulationDataSets.Items.Add(item)
            Next
        End With

        With localeventargs.Node
            ' Expand Node is useful only when the selected node has children. Expand Tree and
            ' Collapse Tree stay enabled either way.
            If .Nodes.Count = 0 Then
                BTN_ExpandTree.Enabled = True
                BTN_ExpandNode.Enabled = False
                BTN_CollapseTree.Enabled = True
            Else
                BTN_ExpandTree.Enabled = True
                BTN_ExpandNode.Enabled = True
                BTN_CollapseTree.Enabled = True
            End If
        End With

        ' Edit and Set-as-Default stay disabled after every rebuild, because the list views were
        ' just cleared and have no selection.
        BTN_EditFrictionDataSet.Enabled = False
        BTN_SetAsDefaultFrictionDataSet.Enabled = False
        BTN_SetAsDefaultFrictionAll.Enabled = False
        BTN_EditInsulationDataSet.Enabled = False
        BTN_SetAsDefaultInsulationDataSet.Enabled = False
        BTN_SetAsDefaultInsulationAll.Enabled = False

        ' This point is reached only when at least one index is positive, since the no-selection
        ' branch has already returned.
        If TypeIndex + SizeIndex + MaterialIndex > 0 Then
            BTN_NewFrictionDataSet.Enabled = True
            BTN_NewInsulationDataSet.Enabled = True
            BTN_Graph.Enabled = True
            GRD_PhysicalProperties.Visible = True
            FRM_Graph.Visible = True
            ' The physical-property button is enabled only when the material's own source database
            ' is a local user one, even if a size or type is selected.
            If ComponentData.GetMatDBSourceType(ComponentData.PipeMaterialList(MaterialIndex).MSTSourceDBIndex) = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser Then BTN_SpecifyPhysicalProperties.Enabled = True
        End If

        ' Releases the late-bound references held for the rebuild.
        item = Nothing
        TempObj = Nothing
    End Sub

    ''' <summary>
    ''' When `EXE_Mode` is set, any error in the collapse is ignored and the handler simply returns.
    ''' </summary>
    Private Sub BTN_CollapseTree_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click
        If EXE_Mode = True Then On Error Resume Next

        ExpandEntireTree(False, TVW_Materials)

    End Sub

    ''' <summary>
    ''' Acts on the tree's selected node through `ExpandTreeView`. The button is enabled only when
    ''' that node has children.
    ''' </summary>
    Private Sub BTN_ExpandNode_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim Expand As Boolean = True ' Expand node if True...Collapse node if False
        ExpandTreeView(Expand, TVW_Materials)
    End Sub

    ''' <summary>
    ''' Expands every node of the materials tree. Errors are suppressed only when `EXE_Mode` is
    ''' True.
    ''' </summary>
    Private Sub BTN_ExpandTree_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim Expand As Boolean = True ' Expand tree if True...Collapse tree if False
        ExpandEntireTree(Expand, TVW_Materials)
    End Sub

    ''' <summary>
    ''' Edits whatever the tree has selected. A type gets the full dimension editor, and a size or a
    ''' material gets a rename box. With nothing selected, neither branch runs.
    ''' </summary>
    Private Sub BTN_Edit_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_Edit.Click
        Dim MaterialIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()
        Dim TreeFolder As Object
        Dim TEST As Boolean
        Dim EditTitle As String
        Dim UnitStr As String
        Dim Result As System.Windows.Forms.DialogResult
        Dim ErrMSG As String

        If TypeIndex > 0 Then
            TreeFolder = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
            ' Only a read-only database blocks editing here. `ErrMSG` stays empty otherwise, so
            ' the editor opens.
            If DatabaseObj(TreeFolder.MSTSourceDBIndex).DBReadOnly = True Then ErrMSG = "This is a read-only library and cannot be edited."
            If Not String.IsNullOrEmpty(ErrMSG) Then
                ShowMessage(ErrMSG, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            Dim DBEdit_Material As New MatNameForm
            With DBEdit_Material
                ' The dialog is prepared for editing a type. The material, size and type names are
                ' shown as they are stored on the type object.
                .SetupMSTEdit(2)

                .TXT_Material.Text = TreeFolder.MaterialName
                .TXT_Size.Text = TreeFolder.SizeName
                .TXT_Type.Text = TreeFolder.Name

                ' Geometry is read from the parent material rather than from the type, and the
                ' combo is positioned on it.
                .Geometry = PipeMaterialList(MaterialIndex).Geometry
                .CMB_Geometry.SelectedIndex = .CMB_Geometry.AFTListGetIndex(.Geometry)

                .TXT_InnerDiameter.Text = ToSTR(TreeFolder.ID)
                ' When the stored unit is not already in the combo, `GetCustomDisplayUnit` builds
                ' a display string for it. That entry is added and the selection is tried again,
                ' so an unusual unit is still shown instead of being dropped.
                TEST = Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, TreeFolder.IDUnits, False, False, False)
                If TEST = False Then
                    UnitStr = GetCustomDisplayUnit(10, TreeFolder.IDUnits)
                    .CMB_InnerDiameterUnits.AFTListAdd(UnitStr, TreeFolder.IDUnits, -1)
                    TEST = Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, TreeFolder.IDUnits, False, False, False)
                End If

                ' Non-cylinder and wall fields are filled only when the value is positive and has
                ' units. Otherwise they keep whatever `SetupMSTEdit` left in them.
                If TreeFolder.NonCylinder1 > 0 And UnitsExist(TreeFolder.NonCylinder1Units) Then
                    .TXT_NonCylinder1.Text = ToSTR(TreeFolder.NonCylinder1)
                    TEST = Change_ComboBox_ListIndex(.CMB_NonCylinder1Units, TreeFolder.NonCylinder1Units, False, False, False)
                    If TEST = False Then
                        UnitStr = GetCustomDisplayUnit(10, TreeFolder.NonCylinder1Units)
                        .CMB_NonCylinder1Units.AFTListAdd(UnitStr, TreeFolder.NonCylinder1Units, -1)
                        TEST = Change_ComboBox_ListIndex(.CMB_NonCylinder1Units, TreeFolder.NonCylinder1Units, False, False, False)
                    End If
                End If

                If TreeFolder.NonCylinder2 > 0 And UnitsExist(TreeFolder.NonCylinder2Units) Then
                    .TXT_NonCylinder2.Text = ToSTR(TreeFolder.NonCylinder2)
                    TEST = Change_ComboBox_ListIndex(.CMB_NonCylinder2Units, TreeFolder.NonCylinder2Units, False, False, False)
                    If TEST = False Then
                        UnitStr = GetCustomDisplayUnit(10, TreeFolder.NonCylinder2Units)
                        .CMB_NonCylinder2Units.AFTListAdd(UnitStr, TreeFolder.NonCylinder2Units, -1)
                        TEST = Change_ComboBox_ListIndex(.CMB_NonCylinder2Units, TreeFolder.NonCylinder2Units, False, False, False)
                    End If
                End If

                If TreeFolder.WallThickness > 0 And UnitsExist(TreeFolder.WallThicknessUnits) Then
                    .TXT_WallThickness.Text = ToSTR(TreeFolder.WallThickness)
                    TEST = Change_ComboBox_ListIndex(.CMB_WallThicknessUnits, TreeFolder.WallThicknessUnits, False, False, False)
                    If TEST = False Then
                        UnitStr = GetCustomDisplayUnit(10, TreeFolder.WallThicknessUnits)
                        .CMB_WallThicknessUnits.AFTListAdd(UnitStr, TreeFolder.WallThicknessUnits, -1)
                        TEST = Change_ComboBox_ListIndex(.CMB_WallThicknessUnits, TreeFolder.WallThicknessUnits, False, False, False)
                    End If
                End If

                ' Nothing is written back unless the dialog returns OK.
                Result = DBEdit_Material.ShowDialog
                If Result = Windows.Forms.DialogResult.OK Then
                    ' The tree node's text is updated directly so the tree matches the new type
                    ' name without being rebuilt.
                    TreeFolder.Name = DBEdit_Material.TXT_Type.Text
                    TVW_Materials.SelectedNode.Text = DBEdit_Material.TXT_Type.Text

                    ' All four dimensions are written back from the text boxes, including fields
                    ' the user left untouched. The units come from the combo text.
                    TreeFolder.ID = CSingle(DBEdit_Material.TXT_InnerDiameter.Text, False, False)
                    TreeFolder.IDUnits = DBEdit_Material.CMB_InnerDiameterUnits.Text
                    TreeFolder.NonCylinder1 = CSingle(DBEdit_Material.TXT_NonCylinder1.Text, False, False)
                    TreeFolder.NonCylinder1Units = DBEdit_Material.CMB_NonCylinder1Units.Text
                    TreeFolder.NonCylinder2 = CSingle(DBEdit_Material.TXT_NonCylinder2.Text, False, False)
                    TreeFolder.NonCylinder2Units = DBEdit_Material.CMB_NonCylinder2Units.Text
                    TreeFolder.WallThickness = CSingle(DBEdit_Material.TXT_WallThickness.Text, False, False)
                    TreeFolder.WallThicknessUnits = DBEdit_Material.CMB_WallThicknessUnits.Text

                    ' Marks the library as changed so that closing the form rebuilds the material
                    ' list.
                    DBChanged = True
                End If
            End With
            ' The panes are rebuilt after the dialog whether it was accepted or cancelled.
            LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
        ElseIf MaterialIndex > 0 Or SizeIndex > 0 Then
            ' Size is tested first, because a selected size also has a positive material index.
            If SizeIndex > 0 Then
                TreeFolder = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex)
                EditTitle = "New Size Name"
            ElseIf MaterialIndex > 0 Then
                TreeFolder = PipeMaterialList(MaterialIndex)
                EditTitle = "New Material Name"
            End If

            Dim EditName_Form As New General_Textbox_Form
            With EditName_Form
                .Text = EditTitle
                .LBL_Header.Text = EditTitle & ":"
                .TXT_Name.Text = TreeFolder.Name
                Result = EditName_Form.ShowDialog
                If Result = System.Windows.Forms.DialogResult.OK Then
                    ' `RenamePipeMaterial` is called late-bound on either a size or a material
                    ' object, and then the tree node text is set to the same name.
                    TreeFolder.RenamePipeMaterial(.TXT_Name.Text)
                    TVW_Materials.SelectedNode.Text = .TXT_Name.Text
                    DBChanged = True
                End If
            End With
        End If
        ' Drops the late-bound reference to the edited object.
        TreeFolder = Nothing
    End Sub

    ''' <summary>
    ''' Edits the currently selected Insulation data set.
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub BTN_EditInsulationDataSet_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_EditInsulationDataSet.Click

        Dim MaterialIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()
        Dim Message As String
        Dim ReturnValue As Integer
        Dim InsulationIndex As Integer = GetInsulationIndex()

        ' When `EXE_Mode` is True, `On Error Resume Next` makes any failing statement below be
        ' skipped instead of stopping the handler.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim MSTObj As Object
        Dim Success As Boolean
        Dim OldDescription As String
        Dim Thickness As Single
        Dim Database, ThicknessUnits, Description, DisplayUnit As String
        Dim Result As DialogResult
        Dim EditForm As MatNameForm

        ' Guards run in order: a row must be selected, and then the insulation source must be type
        ' 2. Either failure shows a warning and changes nothing.
        If LVW_InsulationDataSets.SelectedItems.Count = 0 Then
            Message = "First select a Insulation data set to change."
            ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.User_Interface, MessageBoxDefaultButton.Button1, Nothing)
        ElseIf Not GetInsulationSourceType() = 2 Then
            Message = "This Insulation data set cannot be changed because it is from a read-only file."
            ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.User_Interface, MessageBoxDefaultButton.Button1, Nothing)
        Else
            'get the selected material, size or type
            If TypeIndex > 0 Then
                ' The owner is chosen by the deepest selected level, as in
                ' `LoadMaterialInListView`, so the data set is edited on the same object whose
                ' list is shown.
                MSTObj = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
            ElseIf SizeIndex > 0 Then
                MSTObj = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex)
            Else
                MSTObj = PipeMaterialList(MaterialIndex)
            End If

            ' The description is read before the dialog opens, so its pre-edit value is still at
            ' hand to pass to `ModifyInsulationDataSet` even if the user renames the data set.
            OldDescription = MSTObj.InsulationDescription(InsulationIndex)

            EditForm = New MatNameForm
            With EditForm
                .SetupMSTEdit(5)
                ' The name boxes are filled from the tree node and its parents rather than from
                ' the object. A type also shows its diameter, using the same add-if-missing unit
                ' handling as `BTN_Edit_Click`.
                If TypeIndex > 0 Then
                    .TXT_Type.Text = TVW_Materials.SelectedNode.Text
                    .TXT_Size.Text = TVW_Materials.SelectedNode.Parent.Text
                    .TXT_Material.Text = TVW_Materials.SelectedNode.Parent.Parent.Text
                    .TXT_InnerDiameter.Text = ToSTR(MSTObj.ID)
                    Success = Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, MSTObj.IDUnits, False, False, False)
                    If Not Success Then
                        DisplayUnit = GetCustomDisplayUnit(10, MSTObj.IDUnits)
                        .CMB_InnerDiameterUnits.AFTListAdd(DisplayUnit, MSTObj.IDUnits, -1)
                        Success = Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, MSTObj.IDUnits, False, False, False)
                    End If
                ElseIf SizeIndex > 0 Then
                    .TXT_Size.Text = TVW_Materials.SelectedNode.Text
                    .TXT_Material.Text = TVW_Materials.SelectedNode.Parent.Text
                Else
                    .TXT_Material.Text = TVW_Materials.SelectedNode.Text
                End If

                ' The database combo is positioned on the stored value; its return value is then
                ' overwritten by the units lookup below.
                ReturnValue = Change_ComboBox_ListIndex(.CMB_InsulationDatabase, MSTObj.InsulationDatabase(InsulationIndex), False, False, False)
                .TXT_InsulationThickness.Text = ToSTR(MSTObj.InsulationThickness(InsulationIndex))
                ' The whole thickness text is selected so that typing replaces it.
                .TXT_InsulationThickness.SelectionStart = 0
                .TXT_InsulationThickness.SelectionLength = .TXT_InsulationThickness.Text.Length
                .TXT_InsulationDescription.Text = MSTObj.InsulationDescription(InsulationIndex)
                ReturnValue = Change_ComboBox_ListIndex(.CMB_InsulationThicknessUnits, MSTObj.InsulationThicknessUnits(InsulationIndex), False, False, False)
                ' A return of 0 from the units lookup means not found. The stored unit is then
                ' added as a custom display entry and selected again.
                If ReturnValue = 0 Then
                    DisplayUnit = GetCustomDisplayUnit(10, MSTObj.InsulationThicknessUnits(InsulationIndex))
                    .CMB_InsulationThicknessUnits.AFTListAdd(DisplayUnit, MSTObj.InsulationThicknessUnits(InsulationIndex), -1)
                    ReturnValue = Change_ComboBox_ListIndex(.CMB_InsulationThicknessUnits, MSTObj.InsulationThicknessUnits(InsulationIndex), False, False, False)
                End If

                Result = EditForm.ShowDialog()
            End With

            ' Cancel leaves the data set, the list view and `DBChanged` untouched.
            If Not Result = DialogResult.OK Then
                Exit Sub
            End If

            ' The wait cursor is set here and put back only after the list view rebuild further
            ' down.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            With EditForm
                Thickness = CSingle(.TXT_InsulationThickness.Text, False, False)
                ThicknessUnits = .CMB_InsulationThicknessUnits.Text
                Database = CType(.CMB_InsulationDatabase, ComboBox).Text
                ' The description goes through `Clean_String` before being stored and displayed.
                ' The thickness is converted with `CSingle` and the units are taken as the combo
                ' text.
                Description = Clean_String(.TXT_InsulationDescription.Text)
            End With

            ' The old description comes first, followed by the new values. The selected row is
            ' updated afterwards whatever `Success` holds.
            Success = MSTObj.ModifyInsulationDataSet(OldDescription, Description, Thickness, ThicknessUnits, Database)

            ' The visible row gets the new text first. The rebuild below then replaces every row
            ' and clears the selection.
            With LVW_InsulationDataSets.SelectedItems(0)
                .Text = Description
                .SubItems(1).Text = Database
                If UnitsExist(ThicknessUnits) Then
                    .SubItems(2).Text = ToSTR(Thickness) & " " & ThicknessUnits
                Else
                    .SubItems(2).Text = ToSTR(Thickness)
                End If
            End With

            ' The full rebuild also applies the default-marker and icon rules to the changed row.
            LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            DBChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected insulation data set from the selected material, size or type, matched
    ''' by its description text. The user must confirm before anything is removed.
    ''' </summary>
    Private Sub BTN_DeleteInsulationDataSet_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_DeleteInsulationDataSet.Click
        Dim DataSet As String
        Dim MSG As New System.Text.StringBuilder

        ' The data set is identified by its description text, which is the value passed to
        ' `RemoveInsulationDataSet` below.
        DataSet = LVW_InsulationDataSets.SelectedItems(0).Text

        If String.IsNullOrEmpty(DataSet) Then
            ShowMessage("No Insulation data set is selected. Nothing to delete.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        With LVW_InsulationDataSets
            MSG.AppendLine("Delete the following Insulation data set item?")
            MSG.AppendLine()
            MSG.Append("Data Set= ").AppendLine(.SelectedItems(0).Text)
            MSG.Append("Type=     ").AppendLine(.SelectedItems(0).SubItems(1).Text)
            MSG.Append("Value=     ").Append(.SelectedItems(0).SubItems(2).Text)
        End With

        ' The prompt defaults to No. A response of 7 is `DialogResult.No`, which ends the handler
        ' with nothing deleted.
        Dim Response As Integer = ShowMessage(MSG.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button2, Nothing)
        MSG.Clear()
        If Response = 7 Then Exit Sub

        Dim MaterialIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()
        Dim InsulationIndex As Integer = GetInsulationIndex()

        Dim Result As Boolean
        ' The owner is picked by the deepest selected level. The three branches differ only in
        ' which object's `RemoveInsulationDataSet` is called, and a False result shows an error
        ' and skips the refresh.
        If TypeIndex > 0 Then
            With PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                Result = .RemoveInsulationDataSet(DataSet, -1)

                If Result = False Then
                    MSG.Append("An unknown error occurred deleting the Insulation Data Set: ").Append(DataSet)
                    ShowMessage(MSG.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                    MSG.Clear()
                    Exit Sub
                End If
            End With
        ElseIf SizeIndex > 0 Then
            With PipeMaterialList(MaterialIndex).PipeSize(SizeIndex)
                Result = .RemoveInsulationDataSet(DataSet, -1)

                If Result = False Then
                    MSG.Append("An unknown error occurred deleting the Insulation Data Set: ").Append(DataSet)
                    ShowMessage(MSG.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                    MSG.Clear()
                    Exit Sub
                End If
            End With
        ElseIf MaterialIndex > 0 Then
            With PipeMaterialList(MaterialIndex)
                Result = .RemoveInsulationDataSet(DataSet, -1)

                If Result = False Then
                    MSG.Append("An unknown error occurred deleting the Insulation Data Set: ").Append(DataSet)
                    ShowMessage(MSG.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                    MSG.Clear()
                    Exit Sub
                End If
            End With
        End If
        ' The rebuild and `DBChanged` run only after a successful removal.
        LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
        DBChanged = True

    End Sub

    ''' <summary>
    ''' Deletes the selected Material, Size, Type, or all three
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub BTN_Delete_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_Delete.Click

        ' Deletes a type, a whole size or a whole material. Each level follows the same steps:
        ' refuse for protected sources, build a confirmation text, ask, remove through the parent,
        ' then reload the tree and reselect.
        Dim MaterialIndex, SizeIndex, TypeIndex As Integer
        Dim PipeSizeObj As Object
        Dim Message As String
        Dim DeleteError As Integer
        Dim X As Integer
        Dim DialogResult As DialogResult
        Dim PipeSizeI As CPipeSize
        Dim MaterialClass As CPipeMaterial

        MaterialIndex = GetMaterialIndex()
        SizeIndex = GetSizeIndex()
        TypeIndex = GetTypeIndex()

        With TVW_Materials
            If TypeIndex > 0 Then
                'a Type is selected
                PipeSizeObj = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                ' Internal and network sources get their own refusal text. The read-only test runs
                ' after them, so for a read-only database its message replaces any earlier one.
                Select Case DatabaseObj(PipeSizeObj.MSTSourceDBIndex).DBSourceType
                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
                        Message = "This Type item is contained in a read-only internal Contoso library and cannot be deleted."
                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser
                        Message = "This Type item is contained in a read-only network library and cannot be deleted."
                End Select
                If DatabaseObj(PipeSizeObj.MSTSourceDBIndex).DBReadOnly Then
                    Message = "This Type item is contained in a read-only library and cannot be deleted."
                End If

                ' Any refusal message shows a warning and stops. Otherwise `Message` is reused as
                ' the confirmation text. `IsNullOrEmpty` covers the unassigned `Nothing` as well
                ' as an empty string.
                If Not String.IsNullOrEmpty(Message) Then
                    Call ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.User_Interface, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                Else
                    'confirm by user
                    Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
                    sb.AppendLine("Delete the following library item?")
                    sb.AppendLine()
                    sb.Append("Material= ").AppendLine(.SelectedNode.Parent.Parent.Text)
                    sb.Append("Size=     ").AppendLine(.SelectedNode.Parent.Text)
                    sb.Append("Type=     ").AppendLine(.SelectedNode.Text)
                    Message = sb.ToString()
                End If

            ElseIf SizeIndex > 0 Then
                'a Size is selected
                PipeSizeObj = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex)
                ' Size and material clear `Message` first. The type branch relies on the string
                ' starting as `Nothing`, which `IsNullOrEmpty` treats the same way.
                Message = ""
                Select Case DatabaseObj(PipeSizeObj.MSTSourceDBIndex).DBSourceType
                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
                        Message = "This Size item is contained in a read-only internal Contoso library and cannot be deleted."
                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser
                        Message = "This Size item is contained in a read-only network library and cannot be deleted."
                End Select
                If DatabaseObj(PipeSizeObj.MSTSourceDBIndex).DBReadOnly Then
                    Message = "This Size item is contained in a read-only library and cannot be deleted."
                End If
                If Not String.IsNullOrEmpty(Message) Then
                    Call ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.User_Interface, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                Else
                    'confirm by user
                    Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
                    sb.AppendLine("Delete the following library items?")
                    sb.AppendLine()
                    sb.Append("Material= ").AppendLine(.SelectedNode.Parent.Text)
                    sb.Append("Size=     ").AppendLine(.SelectedNode.Text)
                    ' The confirmation text says only non-read-only types go with the size. The
                    ' actual removal is left to `RemoveSize`.
                    sb.AppendLine("Type=      All Types that are not read-only")
                    Message = sb.ToString()
                End If

            ElseIf MaterialIndex > 0 Then
                'a material is selected
                PipeSizeObj = PipeMaterialList(MaterialIndex)

                Message = ""
                Select Case DatabaseObj(PipeSizeObj.MSTSourceDBIndex).DBSourceType
                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
                        Message = "This Material item is contained in a read-only internal Contoso library and cannot be deleted."
                    Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetwork, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeNetworkUser
                        Message = "This Material item is contained in a read-only network library and cannot be deleted."
                End Select
                If DatabaseObj(PipeSizeObj.MSTSourceDBIndex).DBReadOnly Then
                    Message = "This Material item is contained in a read-only library and cannot be deleted."
                End If
                If Not String.IsNullOrEmpty(Message) Then
                    Call ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.User_Interface, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                Else
                    'confirm by user
                    Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder()
                    sb.AppendLine("Delete the following library items?")
                    sb.AppendLine()
                    sb.Append("Material= ").AppendLine(.SelectedNode.Text)
                    sb.Append("Size= All Sizes that are not read-only" & vbCrLf)
                    sb.AppendLine("Type= All Types that are not read-only")
                    Message = sb.ToString()
                End If
            End If
        End With

        'ask the user whether to delete the type, size or material
        DialogResult = ShowMessage(Message, MessageBoxButtons.YesNo,
            MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.User_Interface, MessageBoxDefaultButton.Button2, Nothing)
        ' The confirmation defaults to No, so pressing Enter cancels.
        If DialogResult = System.Windows.Forms.DialogResult.No Then
            'cleanup to avoid destoy catches by setting pointer data to nothing
            PipeSizeObj = Nothing
            Exit Sub
        End If

        ' A type is removed by name through its parent size. A return of 0 from `RemoveType` is
        ' treated as failure, which shows an error and skips the reload.
        If TypeIndex > 0 Then
            'if a type is selected
            PipeSizeI = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex)
            DeleteError = PipeSizeI.RemoveType(PipeSizeI.PipeType(TypeIndex).Name, -1)
            If DeleteError = 0 Then
                Message = "An unknown error occurred deleting the Type: " + TVW_Materials.SelectedNode.Text
                Call ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.User_Interface, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            PipeSizeI = Nothing

        ElseIf SizeIndex > 0 Then
            'if a size is selected
            MaterialClass = PipeMaterialList(MaterialIndex)
            ' A size is removed by name through its parent material, and 0 again means failure.
            DeleteError = MaterialClass.RemoveSize(MaterialClass.PipeSize(SizeIndex).Name, -1)
            If DeleteError = 0 Then
                Message = "An unknown error occurred deleting the Size: " + TVW_Materials.SelectedNode.Text
                Call ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.User_Interface, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            MaterialClass = Nothing

        ElseIf MaterialIndex > 0 Then
            'if a material is selected
            With PipeMaterialList(MaterialIndex)
                ' The `With` target is fixed when the block starts, so shifting the array below
                ' does not change which material is being emptied. Sizes are always removed from
                ' position 1 until the count reaches 0.
                Do While .NumSizes > 0
                    DeleteError = .RemoveSize(.PipeSize(1).Name, -1)
                Loop
                ' Only a fully emptied material is taken out of the array, by shifting later
                ' entries down one place. Example: with 4 materials, deleting number 2 copies 3
                ' into 2 and 4 into 3, then clears slot 4, reduces the count to 3 and shrinks the
                ' array to match.
                If .NumSizes = 0 Then
                    'Reorder the PipeMaterial Collection
                    For X = MaterialIndex To NumberOfPipeMaterials - 1
                        PipeMaterialList(X) = PipeMaterialList(X + 1)
                    Next
                    ' The last slot is cleared before the count drops so the shrink removes an
                    ' empty slot.
                    PipeMaterialList(NumberOfPipeMaterials) = Nothing
                    NumberOfPipeMaterials -= 1
                    ReDim Preserve PipeMaterialList(NumberOfPipeMaterials)
                End If
            End With
        End If
        ' The tree is rebuilt from the updated lists. Selection is then restored one level above
        ' what was deleted.
        Call LoadUserMaterial()
        'only select the material that was selected; the size and type will be in
        'different positions than before so setting their selected index does not
        'update the list using ItemChanged; not sure why this works for material only?
        If TypeIndex > 0 Then
            ' After a type is deleted, its size is selected again by material and size name. Size
            ' names are used because positions may have moved after the rebuild.
            With PipeMaterialList(MaterialIndex).PipeSize(SizeIndex)
                SelectMST(.MaterialName, .Name, "")
            End With
        ElseIf SizeIndex > 0 Then
            With PipeMaterialList(MaterialIndex)
                SelectMST(.Name, "", "")
            End With
        Else
            'this will load the first item in the tree, in this case
            'the first material is selected
            With TVW_Materials.Nodes(0)
                ' After a material is deleted, the old index may now point at a different
                ' material, so the first tree node is selected and expanded instead.
                .TreeView.SelectedNode = TVW_Materials.Nodes(0)
                .Expand()
            End With

        End If

        'cleanup
        PipeSizeObj = Nothing
        ' Set only on paths that reach this point; every error and refusal above returns before
        ' it.
        DBChanged = True

    End Sub

    ''' <summary>
    ''' Each change is written to the database when it is made, so Cancel cannot take it back: it
    ''' closes the window and, as OK does, rebuilds the material list when the database changed.
    ''' </summary>
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' `DBChanged` is set by the edit and delete handlers above. When it is False, the form
        ' closes without rebuilding.
        If Me.DBChanged = True Then
            UpdateCstmMatList()
        End If
        Me.Close()
    End Sub

End Class
