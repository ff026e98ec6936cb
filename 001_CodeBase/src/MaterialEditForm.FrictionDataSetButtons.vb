' Edits and deletes the friction data sets listed for whichever pipe material, size or type node
' is selected in the materials tree. Both handlers read the material, size, type and friction
' indices from the current selection and act on the deepest level whose index is positive. They
' change that object through its friction data set methods, matched by the data set's description.
' On success they reload the list view from the selected tree node and set DBChanged. Edit shows
' the current values in a MatNameForm dialog and writes back only on OK, while Delete first asks
' for Yes/No confirmation.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class MaterialEditForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Edit stops with a message when no row is selected or the data set's source is not the local
    ''' user file; otherwise the result of the dialog is written back to the selected level.
    ''' </summary>
    Private Sub BTN_EditFrictionDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditFrictionDataSet.Click

        Dim L_MatIndex As Integer
        Dim ans As System.Windows.Forms.DialogResult
        Dim i As Integer
        Dim FormUnitString As String
        Dim Frm As MatNameForm
        Dim FormUnitValue As Single
        Dim ErrMsg As String
        Dim OldFSName As String
        Dim success As Boolean
        Dim L_FrictionDataSetIndex As Integer
        Dim NewFSName As String
        Dim NewFSType As Integer
        Dim L_SizeIndex As Integer
        ' Declared as Object so a material, size or type can be held here and called through late
        ' binding, which Option Strict Off allows.
        Dim PipeMatSize As Object
        Dim L_TypeIndex As Integer

        Dim OddValues As Boolean

        L_MatIndex = CInt(GetMaterialIndex())
        L_SizeIndex = GetSizeIndex()
        L_TypeIndex = GetTypeIndex()
        L_FrictionDataSetIndex = GetFrictionIndex()

        ' In EXE_Mode, a runtime error from here on is reported and the handler stops without
        ' marking the database changed.
        If EXE_Mode Then On Error GoTo ErrFrm

        If LVW_FrictionDataSets.SelectedItems.Count = 0 Then
            'plse select a data series to edit
            ErrMsg = "First select a friction data set to change."
            MsgBox(ErrMsg, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        ' Only data sets whose source type is the local user file can be changed; any other source
        ' stops here.
        If GetFrictionSourceType() <> CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser Then
            ErrMsg = "This friction data set cannot be changed because it is from a read-only file."
            MsgBox(ErrMsg, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If
        ' The deepest positive index decides the level: type 2 under size 3 selects PipeType(2) of
        ' PipeSize(3), while type 0 and size 0 falls back to the material itself.
        If L_TypeIndex > 0 Then
            PipeMatSize = PipeMaterialList(L_MatIndex).PipeSize(L_SizeIndex).PipeType(L_TypeIndex)
        Else
            If L_SizeIndex > 0 Then
                PipeMatSize = PipeMaterialList(L_MatIndex).PipeSize(L_SizeIndex)
            Else
                PipeMatSize = PipeMaterialList(L_MatIndex)
            End If
        End If

        ' The old description is taken before the dialog opens, so ModifyFrictionDataSet can still
        ' find the data set after the user renames it.
        OldFSName = PipeMatSize.FrictionDescription(L_FrictionDataSetIndex)

        Frm = New MatNameForm
        With Frm
            'NO NEW ID, DESCRIPTION, OR INNER DIAMETER. THESE MUST BE CHANGED ON THE MAIN FORM

            Call Frm.SetupMSTEdit(4)

            ' The text boxes are filled by walking up the tree: the selected node is the type, its
            ' parent the size and its grandparent the material, matching the level chosen above.
            If L_TypeIndex > 0 Then
                .TXT_Type.Text = TVW_Materials.SelectedNode.Text
                .TXT_Size.Text = TVW_Materials.SelectedNode.Parent.Text
                .TXT_Material.Text = TVW_Materials.SelectedNode.Parent.Parent.Text

                .TXT_InnerDiameter.Text = ToSTR(PipeMatSize.ID)

                ' When this returns False, the stored units are added to the list as a new entry
                ' and selected again, so the dialog shows the stored units rather than another
                ' entry.
                OddValues = Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, PipeMatSize.IDUnits, False, False, False)
                If Not OddValues Then
                    .CMB_InnerDiameterUnits.AFTListAdd(CStr(PipeMatSize.IDUnits), -1)
                    OddValues = Change_ComboBox_ListIndex(.CMB_InnerDiameterUnits, PipeMatSize.IDUnits, False, False, False)
                End If

            ElseIf L_SizeIndex > 0 Then
                .TXT_Size.Text = TVW_Materials.SelectedNode.Text
                .TXT_Material.Text = TVW_Materials.SelectedNode.Parent.Text
            Else
                .TXT_Material.Text = TVW_Materials.SelectedNode.Text
            End If

            .CMB_RoughnessType.SelectedIndex = .CMB_RoughnessType.AFTListGetIndex(PipeMatSize.FrictionModel(L_FrictionDataSetIndex))

            .TXT_Roughness.Text = ToSTR(PipeMatSize.FrictionValue(L_FrictionDataSetIndex))
            ' Selecting the whole roughness text lets typing replace the old value at once.
            .TXT_Roughness.SelectionStart = 0
            .TXT_Roughness.SelectionLength = Len(.TXT_Roughness.Text)
            .TXT_FrictionDescription.Text = PipeMatSize.FrictionDescription(L_FrictionDataSetIndex)

            OddValues = Change_ComboBox_ListIndex(.CMB_RoughnessUnits, PipeMatSize.FrictionValueUnits(L_FrictionDataSetIndex), False, False, False)
            If Not OddValues Then
                .CMB_RoughnessUnits.AFTListAdd(CStr(PipeMatSize.FrictionValueUnits(L_FrictionDataSetIndex)), -1)
                OddValues = Change_ComboBox_ListIndex(.CMB_RoughnessUnits, PipeMatSize.FrictionValueUnits(L_FrictionDataSetIndex), False, False, False)
            End If
        End With

        ans = Frm.ShowDialog

        ' Cancel, and any result other than OK, jump to Skip_Edit, which leaves the data and
        ' DBChanged untouched.
        If FormWasCancelled(Frm) Then GoTo Skip_Edit
        'USER PRESSED CANCEL

        If ans <> System.Windows.Forms.DialogResult.OK Then GoTo Skip_Edit
        'USER PRESSED ESCAPE

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        With Frm
            FormUnitValue = CSingle(.TXT_Roughness.Text, False, False)
            FormUnitString = .CMB_RoughnessUnits.Text
            NewFSType = .CMB_RoughnessType.AFTListSelectedValue()
            ' The new description is trimmed and passed through Clean_String before it is used as
            ' the data set's name.
            NewFSName = Clean_String(Trim(.TXT_FrictionDescription.Text))
        End With

        success = PipeMatSize.ModifyFrictionDataSet(OldFSName, NewFSName, FormUnitValue, FormUnitString, NewFSType)
        If Not success Then
            ' The wait cursor is reset before the message so the user is not left with it on
            ' failure.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            ErrMsg = "An unknown error occurred changing the Friction Data Set: " & OldFSName
            MsgBox(ErrMsg, MsgBoxStyle.Information, AFTAppName)
            GoTo Skip_Edit
        End If

        'ALSO MODIFY THE LISTVIEW, SINCE ITEMS CHANGE, NOT JUST THE FIRST ONE
        With LVW_FrictionDataSets.SelectedItems(0)
            ' The selected row is updated in place; units are appended only when UnitsExist
            ' accepts them, giving "0.0015 mm" rather than just "0.0015".
            .Text = NewFSName
            .SubItems(1).Text = PIPEMod.GetRoughText(NewFSType)
            If UnitsExist(FormUnitString) Then
                .SubItems(2).Text = ToSTR(FormUnitValue) & " " & FormUnitString
            Else
                .SubItems(2).Text = ToSTR(FormUnitValue)
            End If
        End With

        ' The list view is then reloaded in full from the same tree node, so its rows reflect the
        ' modified object.
        LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        ' Reached only after a successful change.
        DBChanged = True

Skip_Edit:
        ' The success path and the cancel and failure paths all reach this point, so the dialog is
        ' disposed on each of them.
        Frm.Dispose()
        Exit Sub

ErrFrm:
        ' Reached only when EXE_Mode set the error trap; the handler name and form name are passed
        ' for the report.
        HandleError("BTN_EditFrictionDataSet_Click", "MaterialEditForm")
    End Sub

    ''' <summary>
    ''' Delete confirms with the user, then removes the data set by its description from the deepest
    ''' selected level.
    ''' </summary>
    Private Sub BTN_DeleteFrictionDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteFrictionDataSet.Click

        Dim MatFS As CPipeMaterial
        Dim OldFSName As String
        Dim TypeFS As CPipeType
        Dim L_MatIndex As Integer
        Dim SizeFS As CPipeSize
        Dim L_SizeIndex As Integer
        Dim L_TypeIndex As Integer
        Dim L_FrictionDataSetIndex As Integer
        Dim OtherInfo As String
        Dim ans As Integer
        Dim ErrMsg As String
        Dim success As Boolean

        ' The name comes from the selected row; it stays empty when nothing is selected, and an
        ' empty name stops here.
        If LVW_FrictionDataSets.SelectedItems.Count > 0 Then
            OldFSName = LVW_FrictionDataSets.SelectedItems(0).Text
        End If

        If Len(OldFSName) = 0 Then
            ErrMsg = "No friction data set is selected. Nothing to delete."
            MsgBox(ErrMsg, MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        With LVW_FrictionDataSets
            OtherInfo = "Delete the following friction data set item?" & vbNewLine
            OtherInfo = OtherInfo & vbNewLine & "Data Set= " & .SelectedItems(0).Text
            OtherInfo = OtherInfo & vbNewLine & "Model=     " & .SelectedItems(0).SubItems(1).Text
            OtherInfo = OtherInfo & vbNewLine & "Value=     " & .SelectedItems(0).SubItems(2).Text
        End With

        ' DefaultButton2 makes No the default, so pressing Enter cancels the delete.
        ans = MsgBox(OtherInfo, MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, AFTAppName)
        If ans = MsgBoxResult.No Then
            Exit Sub
        End If


        L_MatIndex = CInt(GetMaterialIndex())

        L_SizeIndex = GetSizeIndex()
        L_TypeIndex = GetTypeIndex()
        L_FrictionDataSetIndex = GetFrictionIndex()

        ' Same level rule as Edit, but each level uses its own class; if all three indices are
        ' zero, nothing is removed and the code still goes on to reload and set DBChanged.
        If L_TypeIndex > 0 Then
            TypeFS = PipeMaterialList(L_MatIndex).PipeSize(L_SizeIndex).PipeType(L_TypeIndex)
            success = TypeFS.RemoveFrictionDataSet(OldFSName, -1)
            ' The reference is released right after the call, whatever its result.
            TypeFS = Nothing
            If Not success Then
                OtherInfo = "An unknown error occurred deleting the Friction Data Set: " & OldFSName
                MsgBox(OtherInfo, MsgBoxStyle.Information, AFTAppName)
                Exit Sub
            End If
        ElseIf L_SizeIndex > 0 Then
            SizeFS = PipeMaterialList(L_MatIndex).PipeSize(L_SizeIndex)
            success = SizeFS.RemoveFrictionDataSet(OldFSName, -1)
            SizeFS = Nothing
            If Not success Then
                OtherInfo = "An unknown error occurred deleting the Friction Data Set: " & OldFSName
                MsgBox(OtherInfo, MsgBoxStyle.Information, AFTAppName)
                Exit Sub
            End If
        ElseIf L_MatIndex > 0 Then
            MatFS = PipeMaterialList(L_MatIndex)
            success = MatFS.RemoveFrictionDataSet(OldFSName, -1)
            MatFS = Nothing
            If Not success Then
                OtherInfo = "An unknown error occurred deleting the Friction Data Set: " & OldFSName
                MsgBox(OtherInfo, MsgBoxStyle.Information, AFTAppName)
                Exit Sub
            End If
        End If

        ' The list view is rebuilt from the tree node, so the deleted row disappears.
        LoadMaterialInListView(New System.Windows.Forms.TreeViewEventArgs(TVW_Materials.SelectedNode))

        DBChanged = True


    End Sub


End Class
