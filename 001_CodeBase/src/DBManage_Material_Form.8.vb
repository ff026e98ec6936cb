Partial Friend Class DBManage_Material_Form
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Rebuilds the summary, both data set lists and all button states for the selected tree node.
    ''' The deepest nonzero index (type, then size, then material) decides which level is shown.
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
            ' The list is hidden while its items and columns are rebuilt, so it is not redrawn
            ' after each change.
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
        SizeIndex = GetSizeIndex()
        MaterialIndex = GetMaterialIndex()

        'Disable buttons for all conditions
        BTN_NewFrictionDataSet.Enabled = False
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
        FRM_Graph.Visible = False

        LST_Summary.BindStart()
        ' The indexes are tested deepest first, because a selected type also has its size and
        ' material indexes set.
        If TypeIndex > 0 Then 'an object is selected and located deepest in the tree
            TempObj = ComponentData.PipeMaterialList(MaterialIndex).Pipesize(SizeIndex).PipeType(TypeIndex)
            With TempObj
                LST_Summary.AFTListAdd("Diameter= " & CommonStrings.ToSTR(.ID) & " " & .IDUnits, -1)
                ' Only geometries beyond cylindrical add extra lines. This relies on cylindrical
                ' being the lowest of the geometries listed below.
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
                ' Wall thickness is listed only when it carries units.
                If CommonStrings.UnitsExist(.WallThicknessUnits) = True Then
                    LST_Summary.AFTListAdd("Wall Thickness= " & CommonStrings.ToSTR(.WallThickness) & " " & .WallThicknessUnits, -1)
                End If
                LST_Summary.AFTListAdd("Material= " & .MaterialName, -1)
                LST_Summary.AFTListAdd("Size=     " & .SizeName, -1)
                LST_Summary.AFTListAdd("Type=     " & .Name, -1)
            End With

            ' A type is the bottom level, so New stays disabled here in every branch.
            BTN_New.Enabled = False
            ' Source type 2 is tested before DBReadOnly, so edit and delete stay enabled for it
            ' whatever the read-only flag says.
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

            BTN_New.Text = "&New Type..."
            BTN_Edit.Text = "&Edit Type..."
            BTN_Delete.Text = "&Delete Type..."
        ElseIf SizeIndex > 0 Then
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
                ' Edit and delete stay off, but New remains enabled so that sizes can still be
                ' added.
                BTN_Edit.Enabled = False
                BTN_Delete.Enabled = False
                'Allow new size for internal materials
                BTN_New.Enabled = True
            End If
            BTN_New.Text = "&New Size..."
            BTN_Edit.Text = "R&ename Material..."
            BTN_Delete.Text = "&Delete Material..."
        Else
            ObjectDescription = "All Materials"
            LST_Summary.AFTListAdd("All Sizes", -1)
            LST_Summary.AFTListAdd("All Types", -1)
            BTN_New.Enabled = True
            BTN_Edit.Enabled = False
            BTN_Delete.Enabled = False
            BTN_New.Text = "&New Material..."
            BTN_Edit.Text = "R&ename Material..."
            BTN_Delete.Text = "&Delete Material..."
            ' With nothing selected, the data set lists stay empty and the data set buttons keep
            ' the disabled state set above. Everything below needs a selected object.
            Exit Sub
        End If
        LST_Summary.BindEnd()

        ' Physical properties are reloaded only when the material changes, so moving between sizes
        ' or types of one material keeps the current grid.
        If MaterialIndex > 0 And MaterialIndex <> PhysicalPropMaterialIndex Then
            PhysicalPropMaterialIndex = MaterialIndex
            Call ShowPhysicalProperties()
        End If

        ' TempObj is Object, so these members resolve at run time on whichever of type, size or
        ' material was picked, and each of them must expose the data set counts and arrays.
        LST_Summary.AFTListAdd("Number of Friction Data Sets= " & CommonStrings.ToSTR(TempObj.NumFrictionDataSets), -1)

        With TempObj
            ' The data set arrays are 1-based, and a count of zero leaves the list empty.
            For i = 1 To .NumFrictionDataSets
                item = New ListViewItem
                'Column 1, Friction Description
                'UPGRADE_WARNING: Couldn't resolve default property of object .FrictionDescription(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                item.Text = .FrictionDescription(i)

                ' The tag prefix tells friction rows ("a") from insulation rows ("i"), and the
                ' number is the 1-based data set index used in the arrays.
                item.Tag = "a" & CommonStrings.ToSTR(i) 'never displayed in list, so can be added without parsing

                'Column 2, Friction Model
                'UPGRADE_WARNING: Couldn't resolve default property of object .FrictionModel(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                item.SubItems.Add(Pipe_Mod.GetRoughText(
                             .FrictionModel(i)))
                ' Units are appended only when the value has them, so a value without units shows
                ' as a bare number.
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
                    item.SubItems.Add("Yes")
                Else
                    item.SubItems.Add("") 'no default
                End If

                'Column 4, Image 
                'UPGRADE_WARNING: Couldn't resolve default property of object .FrictionDataStructureOrigin(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                CurrentDBIndex = 3 * .FrictionDataStructureOrigin(i) 'allows icons to be changed for different file types
                Select Case ComponentData.GetMatDBSourceType(.FrictionSourceDBIndex(i))
                    Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, DatabaseObject.dbsourcetypeEnum.dbsourcetypeRENVEVIAPipeMat
                        CurrentDBIndex += 1
                    Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                        CurrentDBIndex += 3
                    Case Else
                        CurrentDBIndex += 2
                End Select
                item.ImageIndex = CurrentDBIndex
                LVW_FrictionDataSets.Items.Add(item)
            Next
        End With

        ' Each column is sized to fit its header text, not its contents.
        LVW_FrictionDataSets.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)


        LST_Summary.AFTListAdd("Number of Insulation Data Sets= " & CommonStrings.ToSTR(TempObj.NumInsulationDataSets), -1)

        With TempObj
            For j = 1 To .NumInsulationDataSets
                item = New ListViewItem
                'Column 1, Insulation Description
                'UPGRADE_WARNING: Couldn't resolve default property of object .InsulationDescription(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                item.Text = .InsulationDescription(j)

                item.Tag = "i" & CommonStrings.ToSTR(j)

                'Column 2, Insulation Type   
                'UPGRADE_WARNING: Couldn't resolve default property of object .InsulationDatabase(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                item.SubItems.Add(.InsulationDatabase(j))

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
                    item.SubItems.Add("Yes")
                Else
                    item.SubItems.Add("") 'no default
                End If

                'Column 5, Image 
                'UPGRADE_WARNING: Couldn't resolve default property of object .InsulationDataStructureOrigin(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                CurrentDBIndex = 3 * .InsulationDataStructureOrigin(j) 'allows icons to be changed for different file types
                'UPGRADE_WARNING: Couldn't resolve default property of object .InsulationSourceDBIndex(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
                Select Case ComponentData.GetMatDBSourceType(.InsulationSourceDBIndex(j))
                    Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal, DatabaseObject.dbsourcetypeEnum.dbsourcetypeRENVEVIAPipeMat
                        CurrentDBIndex += 1
                    Case DatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
                        CurrentDBIndex += 3
                    Case Else
                        CurrentDBIndex += 2
                End Select
                item.ImageIndex = CurrentDBIndex
                LVW_InsulationDataSets.Items.Add(item)
            Next
        End With

        With localeventargs.Node
            ' Expand node is offered only when the node has children to expand.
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

        BTN_EditFrictionDataSet.Enabled = False
        BTN_SetAsDefaultFrictionDataSet.Enabled = False
        BTN_SetAsDefaultFrictionAll.Enabled = False
        BTN_EditInsulationDataSet.Enabled = False
        BTN_SetAsDefaultInsulationDataSet.Enabled = False
        BTN_SetAsDefaultInsulationAll.Enabled = False

        If TypeIndex + SizeIndex + MaterialIndex > 0 Then
            BTN_NewFrictionDataSet.Enabled = True
            BTN_NewInsulationDataSet.Enabled = True
            BTN_Graph.Enabled = True
            GRD_PhysicalProperties.Visible = True
            FRM_Graph.Visible = True
            ' Physical properties can be specified only when the material's own source is a local
            ' user database, even when a size or type is selected.
            If ComponentData.GetMatDBSourceType(ComponentData.PipeMaterialList(MaterialIndex).MSTSourceDBIndex) = DatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser Then BTN_SpecifyPhysicalProperties.Enabled = True
        End If

        item = Nothing
        TempObj = Nothing
    End Sub


End Class
