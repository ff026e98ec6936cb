' Handles the edit and delete buttons for the friction data sets listed for the material, size or
' type node selected in the materials tree. Both handlers choose the deepest selected level as the
' data holder: the type when the type index is above zero, otherwise the size, otherwise the
' material. Edit fills a modal edit form in friction mode, then writes the results back through
' ModifyFrictionDataSet and updates the list row. Delete asks for confirmation, removes the set by
' name, and promotes a new default if the removed set was the default, copying it down to child
' levels. Both finish by reloading the list view for the selected node and setting DBChanged.
Imports System.Text

Partial Friend Class DBManage_Material_Form
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All four indices are read before any validation, so they reflect the tree and list selection
    ''' at the moment of the click.
    ''' </summary>
    Private Sub BTN_EditFrictionDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditFrictionDataSet.Click
        Dim MaterialIndex As Integer = GetMaterialIndex()
        Dim SizeIndex As Integer = GetSizeIndex()
        Dim TypeIndex As Integer = GetTypeIndex()
        Dim FrictionIndex As Integer = GetFrictionIndex()
        Dim DataInfo As Object
        Dim OldName As String
        Dim ValueChanged As Boolean
        Dim UnitFound As Integer
        Dim StrTmp As String
        Dim HoldRoughUnits As String
        Dim HoldRoughnessValue As Single
        Dim HoldRoughnessType As Integer
        Dim HoldDescription As String
        Dim Ans As DialogResult
        Dim DispStr As String
        Dim DBEdit As DBEdit_Material_Form

        ' In EXE_Mode, a failing statement is skipped and execution continues at the next one; in
        ' other modes errors are raised normally.
        If EXE_Mode Then On Error Resume Next

        If LVW_FrictionDataSets.SelectedItems.Count = 0 Then
            'No friction data point is selected
			DispStr = "Please select a friction data set to change."
			Call ShowMessage(DispStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        ' Only a source type of 2 is editable; any other value stops here before the edit form is
        ' built.
        If GetFrictionSourceType() <> 2 Then
            'The Friction File is Read Only. Cannot change it
            DispStr = "This friction data set cannot be changed because it is from a read-only file."
            Call ShowMessage(DispStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        'Get the selected material/size/type
        If TypeIndex > 0 Then
            ' DataInfo is typed Object, so the friction members used below are resolved late at
            ' run time on whichever level was chosen; OldName, read next, keeps the description
            ' from before editing so ModifyFrictionDataSet can find the set even if the user
            ' renames it.
            DataInfo = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
        ElseIf SizeIndex > 0 Then
            DataInfo = PipeMaterialList(MaterialIndex).PipeSize(SizeIndex)
        Else
            DataInfo = PipeMaterialList(MaterialIndex)
        End If

        'Get friction description
        OldName = DataInfo.FrictionDescription(FrictionIndex)

        'Load selected material/size/type/friction parameters into edit form
        DBEdit = New DBEdit_Material_Form
        With DBEdit
            Call .SetupMSTEdit(4) '4 = Friction

            ' Tree depth must match the indices: with a type selected, the node is the type, its
            ' parent the size and its grandparent the material.
            If TypeIndex > 0 Then
                'A pipe type is selected
                .TXT_Type.Text = TVW_Materials.SelectedNode.Text
                .TXT_Size.Text = TVW_Materials.SelectedNode.Parent.Text
                .TXT_Material.Text = TVW_Materials.SelectedNode.Parent.Parent.Text
                ' The inner diameter and its units are only filled when a pipe type is selected.
                .TXT_InnerDiameter.Text = ToSTR(DataInfo.ID)
                ' If the stored unit is not already in the combo list, a display string is built
                ' for it, appended, and the selection is tried again.
                ValueChanged = Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, DataInfo.IDUnits, False, False, False)
                If Not ValueChanged Then
                    StrTmp = GetCustomDisplayUnit(10, DataInfo.IDUnits)
                    Call .CMB_InnerDiameterUnits.AFTListAdd(StrTmp, DataInfo.IDUnits, -1)
                    ValueChanged = Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, DataInfo.IDUnits, False, False, False)
                End If
            Else
                If SizeIndex > 0 Then
                    'A pipe size is selected
                    .TXT_Size.Text = TVW_Materials.SelectedNode.Text
                    .TXT_Material.Text = TVW_Materials.SelectedNode.Parent.Text
                Else
                    'A material is selected
                    .TXT_Material.Text = TVW_Materials.SelectedNode.Text
                End If
            End If

            'Friction Tab
            .CMB_RoughnessType.SelectedIndex = .CMB_RoughnessType.AFTListGetIndex(DataInfo.FrictionModel(FrictionIndex))
            .TXT_Roughness.Text = ToSTR(DataInfo.FrictionValue(FrictionIndex))
            ' Selecting the whole roughness text means typing replaces the old value instead of
            ' appending to it.
            .TXT_Roughness.SelectionStart = 0
            .TXT_Roughness.SelectionLength = .TXT_Roughness.Text.Length
            .TXT_FrictionDescription.Text = DataInfo.FrictionDescription(FrictionIndex)
            UnitFound = Change_ComboBox_ListIndex(.CMB_RoughnessUnits, DataInfo.FrictionValueUnits(FrictionIndex), False, False, False)
            ' The same lookup function is tested here against 0, where the diameter check tested
            ' it as False; both mean the unit was not found in the list.
            If UnitFound = 0 Then
                StrTmp = GetCustomDisplayUnit(10, DataInfo.FrictionValueUnits(FrictionIndex))
                Call .CMB_RoughnessUnits.AFTListAdd(StrTmp, DataInfo.FrictionValueUnits(FrictionIndex), -1)
                UnitFound = Change_ComboBox_ListIndex(.CMB_RoughnessUnits, DataInfo.FrictionValueUnits(FrictionIndex), False, False, False)
            End If
        End With

        'Show the pipe form
        Ans = DBEdit.ShowDialog()

        ' Two exits are needed. FormWasCancelled covers the form's Cancel button, and the result
        ' check covers closing the dialog with the window's X.
        If FormWasCancelled(DBEdit) Then Exit Sub 'User Pressed the CANCEL button
        If Ans <> DialogResult.OK Then Exit Sub ' User Pressed the 'Cancel X' button

        'Get data values from form
        Cursor.Current = Cursors.WaitCursor
        With DBEdit
            ' Values are read after the dialog closes. Roughness text is converted to Single,
            ' units are kept as the combo's display text, the model as the selected list value,
            ' and the description is passed through Clean_String.
            HoldRoughnessValue = CSingle(.TXT_Roughness.Text, False, False)
            HoldRoughUnits = .CMB_RoughnessUnits.Text
            HoldRoughnessType = .CMB_RoughnessType.AFTListSelectedValue
            HoldDescription = Clean_String(.TXT_FrictionDescription.Text, Nothing)
        End With

        'Change friction data set
        ValueChanged = DataInfo.ModifyFrictionDataSet(OldName, HoldDescription, HoldRoughnessValue, HoldRoughUnits, HoldRoughnessType)

        'Change material properties listview
        With LVW_FrictionDataSets.SelectedItems(0)
            ' The selected row is updated in place. The value column gets a unit suffix only when
            ' UnitsExist accepts the unit text, e.g. 0.05 with unit text mm shows the value, a
            ' space and mm.
            .Text = HoldDescription
            .SubItems(1).Text = GetRoughText(HoldRoughnessType)
            If UnitsExist(HoldRoughUnits) Then
                .SubItems(2).Text = ToSTR(HoldRoughnessValue) & " " & HoldRoughUnits
            Else
                .SubItems(2).Text = ToSTR(HoldRoughnessValue)
            End If
        End With
        ' The list is then rebuilt from the selected tree node so it shows the stored data.
        LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))

        Cursor.Current = Cursors.Default
        DBChanged = True
    End Sub

    ''' <summary>
    ''' FrictionName comes from the selected row's text and stays empty when nothing is selected,
    ''' which triggers the message below.
    ''' </summary>
    Private Sub BTN_DeleteFrictionDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteFrictionDataSet.Click
        Dim SB As New StringBuilder
        Dim FrictionName As String = ""
        If LVW_FrictionDataSets.SelectedItems.Count > 0 Then FrictionName = LVW_FrictionDataSets.SelectedItems(0).Text
        Dim Removed As Boolean
        Dim MaterialIndex As Integer
        Dim SizeIndex As Integer
        Dim TypeIndex As Integer
        Dim FrictionIndex As Integer
        Dim Ans As DialogResult
        Dim DispStr As String

        ' Any run-time error jumps to HandleError at the end of the method.
        On Error GoTo ErrorHandler

        '--------------------
        'Delete the selected friction data set
        '--------------------

        If String.IsNullOrEmpty(FrictionName) Then
            DispStr = "No friction data set is selected. Nothing to delete."
            Call ShowMessage(DispStr, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        With LVW_FrictionDataSets
            Call SB.AppendLine("Delete the following friction data set item?")
            Call SB.AppendLine()
            ' The confirmation shows the name, model and value columns of the selected row.
            Call SB.Append("Data Set= ").AppendLine(.SelectedItems(0).Text)
            Call SB.Append("Model=     ").AppendLine(.SelectedItems(0).SubItems(1).Text)
            Call SB.Append("Value=     ").AppendLine(.SelectedItems(0).SubItems(2).Text)
            DispStr = SB.ToString
            ' Clearing the builder lets it be reused for the error message if removal fails.
            SB.Length = 0
        End With
		' No is the default button, so pressing Enter does not delete.
		Ans = ShowMessage(DispStr, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button2, Nothing)
        If Ans <> DialogResult.Yes Then
            Exit Sub
        End If

        'Get material indicies
        MaterialIndex = GetMaterialIndex()
        SizeIndex = GetSizeIndex()
        TypeIndex = GetTypeIndex()

        'Determine source friction data set and remove it.
        FrictionIndex = GetFrictionIndex()
        ' Same level choice as in the edit handler, and the set is removed by name rather than by
        ' FrictionIndex.
        If TypeIndex > 0 Then
            'Find friction data set for this type
			With PipeMaterialList(MaterialIndex).PipeSize(SizeIndex).PipeType(TypeIndex)
				Removed = .RemoveFrictionDataSet(FrictionName, -1)
                If Removed = False Then
					SB.Append("An unknown error occurred deleting the Friction Data Set: ").Append(FrictionName)
                    Call ShowMessage(SB.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

                 ' If the removed set was the default and other sets remain, the first remaining
                 ' one (index 1) becomes the new default. If none remain, the default still names
                 ' the removed set.
                 If .FrictionDataSetDefault = FrictionName Then
                     'They are deleting the default friction data set
                     If .NumFrictionDataSets(-1, -1) > 0 Then
                         FrictionName = .FrictionDescription(1)
                         .FrictionDataSetDefault = FrictionName
                     End If
                 End If
             End With

        ElseIf SizeIndex > 0 Then
            'Find friction data set for this all sizes of this type
            With PipeMaterialList(MaterialIndex).PipeSize(SizeIndex)
                Removed = .RemoveFrictionDataSet(FrictionName, -1)
                If Removed = False Then
                    SB.Append("An unknown error occurred deleting the Friction Data Set: ").Append(FrictionName)
                    Call ShowMessage(SB.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

                 If .FrictionDataSetDefault = FrictionName Then
                     'They are deleting the default friction data set
                     If .NumFrictionDataSets(-1, -1) > 0 Then
                         FrictionName = .FrictionDescription(1)
                         .FrictionDataSetDefault = FrictionName
                         ' At size level, the new default is also copied to every type under that
                         ' size. TypeIndex is reused as the loop counter; its selected value is
                         ' not needed after this point.
                         For TypeIndex = 1 To .NumTypes
                             .PipeType(TypeIndex).FrictionDataSetDefault = FrictionName
                         Next TypeIndex
                     End If
                 End If
             End With
         ElseIf MaterialIndex > 0 Then
            'Find friction data set for all sizes of all types for this material
            With PipeMaterialList(MaterialIndex)
                ' When all three indices are zero, no branch runs, yet the reload and DBChanged
                ' below still happen.
                Removed = .RemoveFrictionDataSet(FrictionName, -1)
                If Removed = False Then
                    SB.Append("An unknown error occurred deleting the Friction Data Set: ").Append(FrictionName)
                    Call ShowMessage(SB.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If

                 If .FrictionDataSetDefault = FrictionName Then
                     'They are deleting the default friction data set
                     If .NumFrictionDataSets(-1, -1) > 0 Then
                         FrictionName = .FrictionDescription(1)
                         .FrictionDataSetDefault = FrictionName
                         ' At material level, the new default is pushed to every size and to every
                         ' type within each size.
                         For SizeIndex = 1 To .NumSizes
                             With .PipeSize(SizeIndex)
                                 .FrictionDataSetDefault = FrictionName
                                 For TypeIndex = 1 To .NumTypes
                                     .PipeType(TypeIndex).FrictionDataSetDefault = FrictionName
                                 Next TypeIndex
                             End With
                         Next SizeIndex
                     End If
                 End If
             End With
         End If

        'Reload Friction Materials tree with current selected node
        Call LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))
        ' Marks the database as changed after a removal.
        DBChanged = True

        ' Leaving here keeps the normal path from falling into the error handler.
        Exit Sub

ErrorHandler:
        Call HandleError()
    End Sub
End Class
