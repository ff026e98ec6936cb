Partial Friend Class DBManage_Material_Form
    Inherits System.Windows.Forms.Form


#Region "Directory Management"

    Private Sub BTN_CollapseTree_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click
        ' Runtime errors here are ignored only when EXE_Mode is set.
        If EXE_Mode = True Then On Error Resume Next

        ExpandEntireTree(False, TVW_Materials)

    End Sub

    ''' <summary>
    ''' Deletes the selected insulation data set from the most specific selected material, size or
    ''' type, after a Yes/No confirmation.
    ''' </summary>
    Private Sub BTN_DeleteInsulationDataSet_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_DeleteInsulationDataSet.Click
        Dim DataSet As String
        Dim MSG As New System.Text.StringBuilder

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

        Dim Response As Integer = ShowMessage(MSG.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button2, Nothing)
        MSG.Clear()
        ' 7 is the value of DialogResult.No. The dialog defaults to Button2, so pressing Enter
        ' cancels the delete.
        If Response = 7 Then Exit Sub

        Dim MaterialIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()
        Dim InsulationIndex As Integer = GetInsulationIndex()

        Dim Result As Boolean
        ' Only the deepest selected level is used: the type if one is selected, otherwise the
        ' size, otherwise the material. An index of 0 or less means nothing is selected at that
        ' level.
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
        ' Any failed removal has already exited, so the list is rebuilt and the change is flagged
        ' only after a successful delete.
        LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
        DBChanged = True

    End Sub

    ''' <summary>
    ''' Edits the selected type's name, dimensions and units in a dialog, or renames the selected
    ''' size or material. DBChanged is set only when the dialog returns OK.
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
            ' Types from a read-only source library cannot be opened for editing.
            If DatabaseObj(TreeFolder.MSTSourceDBIndex).DBReadOnly = True Then ErrMSG = "This is a read-only library and cannot be edited."
            If Not String.IsNullOrEmpty(ErrMSG) Then
                ShowMessage(ErrMSG, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
            End If

            Dim DBEdit_Material As New DBEdit_Material_Form
            With DBEdit_Material
                .SetupMSTEdit(2)

                .TXT_Material.Text = TreeFolder.MaterialName
                .TXT_Size.Text = TreeFolder.SizeName
                .TXT_Type.Text = TreeFolder.Name

                ' Geometry comes from the parent material, not from the type.
                .Geometry = PipeMaterialList(MaterialIndex).Geometry
                .CMB_Geometry.SelectedIndex = .CMB_Geometry.AFTListGetIndex(.Geometry)

                .TXT_InnerDiameter.Text = ToSTR(TreeFolder.ID)
                ' If the stored unit is not in the list, it is added with a display string and
                ' selected again. This keeps the saved unit visible instead of leaving the combo
                ' on a different unit.
                TEST = Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, TreeFolder.IDUnits, False, False, False)
                If TEST = False Then
                    UnitStr = GetCustomDisplayUnit(10, TreeFolder.IDUnits)
                    .CMB_InnerDiameterUnits.AFTListAdd(UnitStr, TreeFolder.IDUnits, -1)
                    TEST = Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, TreeFolder.IDUnits, False, False, False)
                End If

                ' Optional dimensions are loaded only when they are positive and have known units.
                ' All four values and units are still written back from the dialog on OK, whatever
                ' the form holds.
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

                Result = DBEdit_Material.ShowDialog
                If Result = Windows.Forms.DialogResult.OK Then
                    ' The type object and the tree node are renamed together so the tree matches
                    ' the data.
                    TreeFolder.Name = DBEdit_Material.TXT_Type.Text
                    TVW_Materials.SelectedNode.Text = DBEdit_Material.TXT_Type.Text

                    TreeFolder.ID = CSingle(DBEdit_Material.TXT_InnerDiameter.Text, False, False)
                    ' Units are stored as the combo's displayed text.
                    TreeFolder.IDUnits = DBEdit_Material.CMB_InnerDiameterUnits.Text
                    TreeFolder.NonCylinder1 = CSingle(DBEdit_Material.TXT_NonCylinder1.Text, False, False)
                    TreeFolder.NonCylinder1Units = DBEdit_Material.CMB_NonCylinder1Units.Text
                    TreeFolder.NonCylinder2 = CSingle(DBEdit_Material.TXT_NonCylinder2.Text, False, False)
                    TreeFolder.NonCylinder2Units = DBEdit_Material.CMB_NonCylinder2Units.Text
                    TreeFolder.WallThickness = CSingle(DBEdit_Material.TXT_WallThickness.Text, False, False)
                    TreeFolder.WallThicknessUnits = DBEdit_Material.CMB_WallThicknessUnits.Text

                    DBChanged = True
                End If
            End With
            ' The list view is reloaded even when the dialog was cancelled.
            LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
        ElseIf MaterialIndex > 0 Or SizeIndex > 0 Then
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
                    ' TreeFolder is late-bound, so RenamePipeMaterial is called on either a size
                    ' or a material object.
                    TreeFolder.RenamePipeMaterial(.TXT_Name.Text)
                    TVW_Materials.SelectedNode.Text = .TXT_Name.Text
                    DBChanged = True
                End If
            End With
        End If
        TreeFolder = Nothing
    End Sub

#End Region

End Class
