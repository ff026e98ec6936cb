Partial Friend Class DBManage_Material_Form
    Inherits System.Windows.Forms.Form

    'indicates that the material database was changed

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

        ' In EXE_Mode any runtime error in this handler is skipped and execution continues at the
        ' next statement.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim MSTObj As Object
        Dim Success As Boolean
        Dim OldDescription As String
        Dim Thickness As Single
        Dim Database, ThicknessUnits, Description, DisplayUnit As String
        Dim Result As DialogResult
        Dim EditForm As DBEdit_Material_Form

        If LVW_InsulationDataSets.SelectedItems.Count = 0 Then
            Message = "First select a Insulation data set to change."
            ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.User_Interface, MessageBoxDefaultButton.Button1, Nothing)
        ElseIf Not GetInsulationSourceType() = 2 Then
            Message = "This Insulation data set cannot be changed because it is from a read-only file."
            ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.User_Interface, MessageBoxDefaultButton.Button1, Nothing)
        Else
            'get the selected material, size or type
            If TypeIndex > 0 Then
                ' TypeIndex is tested before SizeIndex, so the deepest selected level owns the
                ' insulation sets. An index of 0 means that level is not selected.
                MSTObj = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
            ElseIf SizeIndex > 0 Then
                MSTObj = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex)
            Else
                MSTObj = PipeMaterialList(MaterialIndex)
            End If

            ' The description is read before the dialog can change it, so ModifyInsulationDataSet
            ' receives the original description next to the new one.
            OldDescription = MSTObj.InsulationDescription(InsulationIndex)

            EditForm = New DBEdit_Material_Form
            With EditForm
                .SetupMSTEdit(5)
                If TypeIndex > 0 Then
                    .TXT_Type.Text = TVW_Materials.SelectedNode.Text
                    .TXT_Size.Text = TVW_Materials.SelectedNode.Parent.Text
                    .TXT_Material.Text = TVW_Materials.SelectedNode.Parent.Parent.Text
                    .TXT_InnerDiameter.Text = ToSTR(MSTObj.ID)
                    ' If the stored inner diameter unit is not in the list, a display unit is
                    ' added for it and selection is tried again, so the dialog shows the stored
                    ' unit.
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

                ReturnValue = Change_ComboBox_ListIndex(.CMB_InsulationDatabase, MSTObj.InsulationDatabase(InsulationIndex), False, False, False)
                .TXT_InsulationThickness.Text = ToSTR(MSTObj.InsulationThickness(InsulationIndex))
                ' The whole thickness text is selected so that typing replaces the old value.
                .TXT_InsulationThickness.SelectionStart = 0
                .TXT_InsulationThickness.SelectionLength = .TXT_InsulationThickness.Text.Length
                .TXT_InsulationDescription.Text = MSTObj.InsulationDescription(InsulationIndex)
                ReturnValue = Change_ComboBox_ListIndex(.CMB_InsulationThicknessUnits, MSTObj.InsulationThicknessUnits(InsulationIndex), False, False, False)
                ' A result of 0 means the stored thickness unit was not in the list. It is added
                ' the same way as the inner diameter unit.
                If ReturnValue = 0 Then
                    DisplayUnit = GetCustomDisplayUnit(10, MSTObj.InsulationThicknessUnits(InsulationIndex))
                    .CMB_InsulationThicknessUnits.AFTListAdd(DisplayUnit, MSTObj.InsulationThicknessUnits(InsulationIndex), -1)
                    ReturnValue = Change_ComboBox_ListIndex(.CMB_InsulationThicknessUnits, MSTObj.InsulationThicknessUnits(InsulationIndex), False, False, False)
                End If

                Result = EditForm.ShowDialog()
            End With

            ' Cancelling leaves the data, the list view and DBChanged untouched.
            If Not Result = DialogResult.OK Then
                Exit Sub
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            With EditForm
                Thickness = CSingle(.TXT_InsulationThickness.Text, False, False)
                ThicknessUnits = .CMB_InsulationThicknessUnits.Text
                Database = CType(.CMB_InsulationDatabase, ComboBox).Text
                Description = Clean_String(.TXT_InsulationDescription.Text, Nothing)
            End With

            Success = MSTObj.ModifyInsulationDataSet(OldDescription, Description, Thickness, ThicknessUnits, Database)

            ' The selected row is updated in place from the dialog values before the list is
            ' rebuilt from the tree node.
            With LVW_InsulationDataSets.SelectedItems(0)
                .Text = Description
                .SubItems(1).Text = Database
                If UnitsExist(ThicknessUnits) Then
                    ' The unit is appended only when UnitsExist accepts it. Otherwise the bare
                    ' thickness is shown.
                    .SubItems(2).Text = ToSTR(Thickness) & " " & ThicknessUnits
                Else
                    .SubItems(2).Text = ToSTR(Thickness)
                End If
            End With

            ' The list view is reloaded from the still-selected tree node so that all of its rows
            ' reflect the modified data.
            LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ' The flag is set only after a dialog closed with OK has been applied.
            DBChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected Material, Size, Type, or all three
    ''' </summary>
    ''' <param name="eventSender"></param>
    ''' <param name="eventArgs"></param>
    ''' <remarks></remarks>
    Private Sub BTN_Delete_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_Delete.Click

        Dim MaterialIndex, SizeIndex, TypeIndex As Integer
        Dim PipeSizeObj As Object
        Dim Message As String
        Dim DeleteError As Integer
        Dim X As Integer
        Dim DialogResult As DialogResult
        Dim PipeSizeI As PipeSize
        Dim MaterialClass As PipeMaterial

        MaterialIndex = GetMaterialIndex()
        SizeIndex = GetSizeIndex()
        TypeIndex = GetTypeIndex()

        With TVW_Materials
            If TypeIndex > 0 Then
                'a Type is selected
                PipeSizeObj = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
                Select Case DatabaseObj(PipeSizeObj.MSTSourceDBIndex).DBSourceType
                    Case SourceEnum.InternalAFTMaterialDatabaseFile, SourceEnum.MeasurementUnitDatabaseFile
                        Message = "This Type item is contained in a read-only internal Contoso library and cannot be deleted."
                    Case SourceEnum.NetworkFile, SourceEnum.NetworkMaterialFile
                        Message = "This Type item is contained in a read-only network library and cannot be deleted."
                End Select
                ' This test runs after the source-type test, so for a read-only library its
                ' message replaces the source-type one. An empty Message means the item may be
                ' deleted.
                If DatabaseObj(PipeSizeObj.MSTSourceDBIndex).DBReadOnly Then
                    Message = "This Type item is contained in a read-only library and cannot be deleted."
                End If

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
                ' Message is cleared first so that only the checks below decide whether deletion
                ' is blocked.
                Message = ""
                Select Case DatabaseObj(PipeSizeObj.MSTSourceDBIndex).DBSourceType
                    Case SourceEnum.InternalAFTMaterialDatabaseFile, SourceEnum.MeasurementUnitDatabaseFile
                        Message = "This Size item is contained in a read-only internal Contoso library and cannot be deleted."
                    Case SourceEnum.NetworkFile, SourceEnum.NetworkMaterialFile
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
                    sb.AppendLine("Type=      All Types that are not read-only")
                    Message = sb.ToString()
                End If

            ElseIf MaterialIndex > 0 Then
                'a material is selected
                PipeSizeObj = PipeMaterialList(MaterialIndex)

                Message = ""
                Select Case DatabaseObj(PipeSizeObj.MSTSourceDBIndex).DBSourceType
                    Case SourceEnum.InternalAFTMaterialDatabaseFile, SourceEnum.MeasurementUnitDatabaseFile
                        Message = "This Material item is contained in a read-only internal Contoso library and cannot be deleted."
                    Case SourceEnum.NetworkFile, SourceEnum.NetworkMaterialFile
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
        If DialogResult = System.Windows.Forms.DialogResult.No Then
            'cleanup to avoid destoy catches by setting pointer data to nothing
            PipeSizeObj = Nothing
            Exit Sub
        End If

        If TypeIndex > 0 Then
            'if a type is selected
            PipeSizeI = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex)
            ' A return of 0 is treated as failure. The message is shown and the tree is neither
            ' reloaded nor marked as changed.
            DeleteError = PipeSizeI.RemoveType(PipeSizeI.PipeType(TypeIndex).Name, RemoveEnum.ThroughMaterialInterface)
            If DeleteError = 0 Then
                Message = "An unknown error occurred deleting the Type: " + TVW_Materials.SelectedNode.Text
                Call ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.User_Interface, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            PipeSizeI = Nothing

        ElseIf SizeIndex > 0 Then
            'if a size is selected
            MaterialClass = PipeMaterialList(MaterialIndex)
            DeleteError = MaterialClass.RemoveSize(MaterialClass.PipeSize(SizeIndex).Name, RemoveEnum.ThroughMaterialInterface)
            If DeleteError = 0 Then
                Message = "An unknown error occurred deleting the Size: " + TVW_Materials.SelectedNode.Text
                Call ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.User_Interface, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If
            MaterialClass = Nothing

        ElseIf MaterialIndex > 0 Then
            'if a material is selected
            With PipeMaterialList(MaterialIndex)
                ' The first size is removed again and again until NumSizes reaches 0.
                Do While .NumSizes > 0
                    DeleteError = .RemoveSize(.PipeSize(1).Name, RemoveEnum.ThroughMaterialInterface)
                Loop
                ' The material itself is removed only when no sizes remain.
                If .NumSizes = 0 Then
                    'Reorder the PipeMaterial Collection
                    For X = MaterialIndex To NumberOfPipeMaterials - 1
                        PipeMaterialList(X) = PipeMaterialList(X + 1)
                    Next
                    PipeMaterialList(NumberOfPipeMaterials) = Nothing
                    NumberOfPipeMaterials -= 1
                    ReDim Preserve PipeMaterialList(NumberOfPipeMaterials)
                End If
            End With
        End If
        ' The tree is rebuilt before reselection, so nodes are found by name rather than by their
        ' old positions.
        Call LoadUserMaterial()
        'only select the material that was selected; the size and type will be in
        'different positions than before so setting their selected index does not
        'update the list using ItemChanged; not sure why this works for material only?
        If TypeIndex > 0 Then
            ' Deleting a type leaves MaterialIndex and SizeIndex valid, so the parent size is
            ' reselected by its names.
            With PipeMaterialList(MaterialIndex).PipeSize(SizeIndex)
                SelectMST(.MaterialName, .Name, "")
            End With
        ElseIf SizeIndex > 0 Then
            ' Deleting a size leaves MaterialIndex valid, so the parent material is reselected.
            With PipeMaterialList(MaterialIndex)
                SelectMST(.Name, "", "")
            End With
        Else
            'this will load the first item in the tree, in this case
            'the first material is selected
            With TVW_Materials.Nodes(0)
                ' Deleting a material removes its slot, so the first node in the tree is selected
                ' and expanded instead.
                .TreeView.SelectedNode = TVW_Materials.Nodes(0)
                .Expand()
            End With

        End If

        'cleanup
        PipeSizeObj = Nothing
        ' This is reached only after a confirmed deletion that did not stop on an error.
        DBChanged = True

    End Sub

    Private Sub BTN_ExpandNode_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Expand is fixed at True, so this button only expands the node.
        Dim Expand As Boolean = True ' Expand node if True...Collapse node if False
        ExpandTreeView(Expand, TVW_Materials)
    End Sub

    Private Sub BTN_ExpandTree_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Expand is fixed at True, so this button only expands the whole tree.
        Dim Expand As Boolean = True ' Expand tree if True...Collapse tree if False
        ExpandEntireTree(Expand, TVW_Materials)
    End Sub
End Class
