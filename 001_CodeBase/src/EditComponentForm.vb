' Lets the user browse, rename, delete and re-edit the custom junction components stored in a
' chosen database. On load, the database combo box is filled and its first entry is selected.
' Choosing a database rebuilds a tree with a parent node for each junction type valid for the
' application, keyed "X" plus the type text. Under each parent are child nodes for that database's
' custom components, keyed "J#" plus their index into CustomJctObj. The button handlers recover
' that index from the selected node, look up the component's type, and pass it with CurrentDBIndex
' to shared database routines. Editing works on JctObj(0) as a scratch junction, which is created
' before the spec window opens and destroyed on the cancel, incomplete-data, decline and failure
' paths.
Option Strict Off
Option Explicit On
Imports ArrowDll.CUSTOM
Friend Class EditComponentForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set True only while LoadUserEngDBCombo fills the database combo during form load, and False
    ''' at all other times.
    ''' </summary>
    Private LoadFlag As Boolean
    '**********************************************
    'Development History
    '
    '
    '
    'Used By:   All versions
    '
    'Calls:
    '
    '**********************************************

    Private Function CurrentDBIndex() As Integer

        ' Returns the Value of the selected combo item; LoadJunctionTree treats 0 as no database
        ' and leaves the tree untouched.
        CurrentDBIndex = CMB_DataBase.SelectedItem.Value

    End Function

    Private Sub LoadJunctionTree()
        '**********************************************
        'Loads treeview with the components of the selected database.
        '
        'Development History
        '
        'Called By: CMB_DataBase_SelectedIndexChanged, BTN_DeleteSelected_Click
        '
        'Calls:     CurrentDBIndex
        '**********************************************

        Dim DBIndex As Integer

        ' Counts the custom components found for each junction type, indexed by type number 1 to
        ' 29; slot 0 is never used.
        Dim NumItem(29) As Integer

        ' Errors are skipped only when EXE_Mode is set; otherwise they are raised normally.
        If EXE_Mode Then On Error Resume Next

        DBIndex = CurrentDBIndex()
        ' With no database selected the existing tree and button states are kept as they were.
        If DBIndex = 0 Then Exit Sub

        With TVW_JunctionTypes

            ' The tree is rebuilt from scratch each time, so deletes and database switches show
            ' current data.
            .Nodes.Clear()

            'Add standard junctions to treeview
            For Idx As Integer = 1 To 29

                ' A parent is first added for every valid type; the third loop removes the ones
                ' that end up without children.
                If IsJctTypeValidForApp(Idx) Then
                    Dim TagName As String = JunctionTypeText(Idx)
                    Dim NameID As String = "X" & TagName

                    Dim JctNode As TreeNode = AddNodeToTreeView(TVW_JunctionTypes, "", NameID, TagName, -1, Nothing)

                End If
            Next Idx

            Dim NumJct As Integer = NumCustomJcts

            'Add tree under custom junctions to treeview
            For Idx As Integer = 1 To NumJct
                Dim NewTreeViewItem As New TreeNode
                ' Only components whose source database matches the selected one are listed.
                If DBIndex = CustomJctObj(Idx).DBSourceNum Then
                    ' The handlers below turn this key back into Idx with RightX, so the key
                    ' layout must stay in step with them.
                    Dim Name As String = "J#" & ToSTR(Idx)
                    Dim TypeNum As Integer = CInteger(CustomJctObj(Idx).JctType, False)
                    ' The parent key is built the same way as the keys in the first loop, so the
                    ' child attaches under its own type node.
                    Dim ParentNameID As String = "X" & JunctionTypeText(TypeNum)
                    ' Example: two matching components of type 3 leave NumItem(3) = 2, and the
                    ' type node is later labelled with its text plus " (2)".
                    NumItem(TypeNum) = NumItem(TypeNum) + 1
                    NewTreeViewItem = AddNodeToTreeView(TVW_JunctionTypes, ParentNameID, Name, CustomJctObj(Idx).CustomName, -1, Nothing)
                End If
            Next Idx


            'Remove standard junctions from treeview if no children
            For Idx As Integer = 1 To 29
                If IsJctTypeValidForApp(Idx) Then
                    Dim TagName As String = JunctionTypeText(Idx)
                    Dim NameID As String = "X" & TagName
                    If NumItem(Idx) = 0 Then
                        ' Empty type nodes are dropped so the tree shows only types that have
                        ' custom components.
                        .Nodes.Remove(.Nodes(NameID))
                    Else
                        With .Nodes(NameID)
                            .Text = .Text & " (" & ToSTR(NumItem(Idx)) & ")" 'printing # of child item
                        End With
                    End If
                End If
            Next Idx

            ' If no type had any component, the edit, rename and delete buttons are disabled
            ' because there is nothing to act on.
            If .Nodes.Count = 0 Then
                BTN_EditData.Enabled = False
                BTN_ChangeName.Enabled = False
                BTN_DeleteSelected.Enabled = False
            Else
                BTN_EditData.Enabled = True
                BTN_ChangeName.Enabled = True
                BTN_DeleteSelected.Enabled = True
            End If

        End With
    End Sub

    Private Sub BTN_ChangeName_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeName.Click
        '**********************************************
        'Changes name of  junction.
        '
        'Development History
        '
        '
        'Used By:
        'Called By: Button
        '
        'Calls:     CurrentDBIndex
        '**********************************************
        If EXE_Mode Then On Error Resume Next

        Dim ErrNum As Integer
        Dim DBIndex As Integer
        Dim TmpFrm As NameForm

        Dim JctIndex As Integer

        Dim TmpText As String
        Dim JctType As Integer

        ' Renaming needs a selected node; otherwise the user is told and nothing changes.
        If (TVW_JunctionTypes.SelectedNode Is Nothing) Then
            TmpText = "First select a component to rename."
            MsgBox(TmpText, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information + MsgBoxStyle.OKOnly, AFTAppName)
            Exit Sub
        End If

        Dim NodeTag As String
        With TVW_JunctionTypes
            NodeTag = .SelectedNode.Tag

            ' Type nodes are keyed with a leading "X" and cannot be renamed, so the click is
            ' ignored without a message.
            If (Strings.Left(NodeTag, 1) = "X") Then
                Exit Sub
            Else
                JctIndex = CInteger(RightX(NodeTag, 2), False)
            End If

            ' The type drives both the name window's captions and the database rename call.
            JctType = CustomJctObj(JctIndex).JctType
        End With

        TmpFrm = New NameForm
        TmpFrm.Text = "Custom " & JunctionTypeText(JctType) & " Name"

        TmpFrm.LBL_Header.Text = JunctionTypeText(JctType) & " Name:"

        ' The name window opens with the current custom name so the user can edit it.
        TmpFrm.TXT_Name.Text = TVW_JunctionTypes.SelectedNode.Text
        TmpFrm.ShowDialog(Me)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Nothing changes unless the window closed with OK and the new name is not empty.
        If TmpFrm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            If Len(TmpFrm.TXT_Name.Text) > 0 Then
                DBIndex = CurrentDBIndex()
                ' The database is renamed from the node's current text to the new text; the tree
                ' label follows only if ErrNum comes back 0.
                ChngCstmCompName(DBIndex, TVW_JunctionTypes.SelectedNode.Text, TmpFrm.TXT_Name.Text, JctType, ErrNum)
                If ErrNum = 0 Then
                    TVW_JunctionTypes.SelectedNode.Text = TmpFrm.TXT_Name.Text
                End If
            End If
        End If
        ' Disposed only after its text has been read above.
        TmpFrm.Dispose()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
        '**********************************************
        'Closes the form.
        '
        'Development History
        '
        '
        'Used By:
        'Called By: Button
        '
        'Calls:
        '**********************************************
        Me.Close()

    End Sub

    Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click
        '**********************************************
        'Collapses the tree and all branches.
        '
        'Development History
        '
        '
        'Used By:
        'Called By: Button
        '
        'Calls:     ExpandEntireTree
        '**********************************************
        If EXE_Mode Then On Error Resume Next


        ' Passing False to ExpandEntireTree collapses every branch.
        ExpandEntireTree(False, TVW_JunctionTypes)
        Exit Sub

    End Sub

    Private Sub BTN_DeleteSelected_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DeleteSelected.Click
        '**********************************************
        'Delete selected junction from treeview.
        '
        'Development History
        '
        '
        'Used By:
        'Called By: Button
        '
        'Calls:     CurrentDBIndex
        '**********************************************
        If EXE_Mode Then On Error Resume Next

        Dim DBIndex As Integer
        Dim JctIndex As Integer
        Dim Index As Integer
        Dim ErrNum As Integer
        Dim TmpText As String
        Dim JctType As Integer

        ' Deleting needs a selected node; otherwise the user is told and nothing changes.
        If (TVW_JunctionTypes.SelectedNode Is Nothing) Then
            TmpText = "First select a component to delete."
            MsgBox(TmpText, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information + MsgBoxStyle.OKOnly, AFTAppName)
            Exit Sub
        End If

        Dim NodeTag As String
        With TVW_JunctionTypes
            NodeTag = .SelectedNode.Tag

            ' Type nodes start with "X" and are not deletable, so the click is ignored.
            If (Strings.Left(NodeTag, 1) = "X") Then
                Exit Sub
            Else
                JctIndex = CInteger(RightX(NodeTag, 2), False)
            End If

            JctType = CustomJctObj(JctIndex).JctType
        End With

        TmpText = "Do you want to permanently delete the following component from the database?"
        TmpText = TmpText & vbCrLf & vbCrLf & TVW_JunctionTypes.SelectedNode.Text

        ' DefaultButton2 makes No the default answer, so pressing Enter does not delete.
        Index = MsgBox(TmpText, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, AFTAppName)

        If Index = MsgBoxResult.No Then Exit Sub
        DBIndex = CurrentDBIndex()
        ' The component is deleted by its displayed name and type from the current database.
        DelCstmCompData(DBIndex, TVW_JunctionTypes.SelectedNode.Text, JctType, ErrNum, True)

        ' The tree is rebuilt so the removed node disappears and the count on its type node drops,
        ' or the type node goes if it had one child.
        LoadJunctionTree()

    End Sub

    Private Sub BTN_EditData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditData.Click
        '**********************************************
        'This procedure enables the user to open up the
        'junction specification screen to enter in 
        'new data and update the database
        '
        'Development History
        '
        '
        'Used By:
        'Called By: Button
        '
        'Calls:     ShowJctSpecForm
        '**********************************************
        Dim ErrNum As Integer
        ' Holds the scenario junction indexes that use this component, filled from element 1, with
        ' NumJct as the fill count.
        Dim JctArray(MaxJctIndex) As Integer

        If EXE_Mode Then On Error Resume Next


        Dim bRet As Boolean
        Dim JctIndex As Integer
        Dim JctType As Integer
        Dim TmpText As String
        Dim Index As Integer

        Dim NumJct As Integer
        Dim ItemText As String

        With TVW_JunctionTypes
            If .SelectedNode Is Nothing Then Exit Sub

            ' This handler reads the node's Name, while rename and delete read its Tag; both are
            ' expected to carry the "X" or "J#" key.
            ItemText = .SelectedNode.Name

            If (Strings.Left(ItemText, 1) = "X") Then
                Exit Sub
            Else
                JctIndex = CInteger(RightX(ItemText, 2), False)
            End If

            JctType = CustomJctObj(JctIndex).JctType
        End With


        ' Slot 0 is cleared and recreated as an empty junction of the component's type, giving the
        ' spec window a scratch junction to fill.
        Call DestroyJctObject(0, False, ErrNum, True)

        CreateJctObject("", 0, JctType, False, ErrNum)
        ' Points the workspace at scratch slot 0 so the spec window edits it rather than a
        ' scenario junction.
        FORMWorkspace.WorkspaceJctIndex = 0

        ' Call up the junction's spec form
        bRet = False
        ' The last argument tells the spec window which custom component to load; a True bRet
        ' afterwards ends the edit and discards the scratch junction.
        ShowJctSpecForm(1, bRet, specwinUsageEnum.specwinUsageCustomJctEdit, JctIndex)


        If bRet = True Then
            DestroyJctObject(0, False, ErrNum, True)
            Exit Sub
        End If

        With JctObj(0)

            ' Incomplete data cannot be saved, so the user is told and the scratch junction is
            ' discarded.
            If .IsJctDefined(True, False) = False Then
                TmpText = "The junction cannot be updated because it is lacking required data."
                MsgBox(TmpText, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information + MsgBoxStyle.OKOnly, AFTAppName)


                DestroyJctObject(0, False, ErrNum, True)
                Exit Sub
            End If

            ' The window's OK names the junction "None" when its data changed (its change report
            ' holds a field); only then is the database update offered.
            If JctObj(0).CustomName <> "None" Then
            Else
                TmpText = "The junction data has been changed. Would you like to update the database file?"
                Index = MsgBox(TmpText, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)

                If Index = MsgBoxResult.No Then

                    DestroyJctObject(0, False, ErrNum, True)
                    Exit Sub
                End If

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                Dim DBIndex As Integer
                Dim CustomName As String
                Dim Idx As Integer

                ErrNum = 0
                DBIndex = CurrentDBIndex()
                ' The component's existing name is reused, so the edited data replaces the old
                ' entry under the same name.
                CustomName = CustomJctObj(JctIndex).CustomName

                ' Delete the old custom data
                Call DelCstmCompData(DBIndex, CustomName, JctObj(0).JctType, ErrNum, False)
                ' Add new custom data
                If ErrNum = 0 Then
                    ' The new data is added only if the delete above reported no error; either
                    ' failure falls through to the message below.
                    Call AddCustomCompData(DBIndex, 0, CustomName, JctIndex, ErrNum)
                End If
                If ErrNum <> 0 Then
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    TmpText = "The database file could not be updated."
                    MsgBox(TmpText, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information + MsgBoxStyle.OKOnly, AFTAppName)
                    DestroyJctObject(0, False, ErrNum, True)
                    Exit Sub
                End If

                ' Find junctions in the current scenario that use this component
                NumJct = 0

                ' This scan stops at the first match; it only decides whether to ask about the
                ' scenario, and the full list is gathered after a Yes.
                For Idx = 1 To MaxJctIndex
                    With JctObj(Idx)
                        If (.JctType = JctObj(0).JctType) And (.CustomName = CustomName) Then
                            NumJct = NumJct + 1
                            JctArray(NumJct) = Idx
                            Exit For
                        End If
                    End With
                Next Idx

                If (NumJct > 0) Then

                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

                    TmpText = "Do you want to update the junctions in the current scenario with the new data?"
                    Index = MsgBox(TmpText, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName)

                    If (Index = MsgBoxResult.Yes) Then

                        ' The scan resumes just past the first match. Example: if junctions 4, 9
                        ' and 12 use the component, the first scan stores 4 (NumJct = 1), and this
                        ' loop adds 9 and 12 (NumJct = 3).
                        For Idx = JctArray(NumJct) + 1 To MaxJctIndex
                            With JctObj(Idx)
                                If (.JctType = JctObj(0).JctType) And (.CustomName = CustomName) Then
                                    NumJct = NumJct + 1
                                    JctArray(NumJct) = Idx
                                End If
                            End With
                        Next Idx

                        ' If UserCancelCheck returns True, the handler leaves before any scenario
                        ' junction is changed.
                        If UserCancelCheck(False) Then Exit Sub

                        ' Every junction listed in JctArray(1) to JctArray(NumJct) is updated from
                        ' the edited component.
                        UpdateCustomJcts(JctIndex, NumJct, JctArray, False, True)

                        'Clear all cases if the DB is edited
                        Call ClearOutputWindows(False, True, False, False, False)
                    End If
                End If

            End If
        End With

        ' Reached both after a save and when the window's OK left the name other than "None",
        ' meaning no changes to save.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub BTN_ExpandNode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click
        '**********************************************
        'Expands the selected branch.
        '
        'Development History
        '
        '
        'Used By:
        'Called By: Button
        '
        'Calls:     ExpandTreeView
        '**********************************************
        If EXE_Mode Then On Error Resume Next

        ' Expands only the selected branch, as opposed to ExpandEntireTree.
        ExpandTreeView(True, TVW_JunctionTypes)
        Exit Sub

    End Sub

    Private Sub BTN_ExpandTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click
        '**********************************************
        'Expands the entire tree.
        '
        'Development History
        '
        '
        'Used By:
        'Called By: Button
        '
        'Calls:     ExpandEntireTree
        '**********************************************
        If EXE_Mode Then On Error Resume Next

        ' Passing True to ExpandEntireTree opens every branch.
        ExpandEntireTree(True, TVW_JunctionTypes)
        Exit Sub

    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        '**********************************************
        'Gets HTML help for form.
        '
        'Development History
        '
        '
        'Used By:
        'Called By: Button, EditComponentForm_KeyDown
        '
        'Calls:     Get_Help
        '**********************************************
        Get_Help(513)
    End Sub

    Private Sub CMB_DataBase_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_DataBase.SelectedIndexChanged
        '**********************************************
        'Loads treeview when database is selected.
        '
        'Development History
        '
        '
        'Used By:
        'Called By: 
        '
        'Calls:     LoadJunctionTree()
        '**********************************************

        Call LoadJunctionTree()
    End Sub

    'Code to handle F1 for the dialog box

    Private Sub EditComponentForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        ' Ctrl+K is left to its standard handling; only F1 is taken here.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then 'Ctrl+k standard, do nothing
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            ' F1 runs the same help path as the Help button.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If

    End Sub

    Private Sub EditComponentForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '**********************************************
        'Initializes form.
        '
        'Development History
        '
        'Used By: 
        'Called By: 
        '
        'Calls:     CUSTOM.LoadUserEngDBCombo
        '
        '
        '**********************************************
        Call SetFonts(Me)

        ' LoadFlag is raised only around the combo fill below and is lowered again straight after
        ' it.
        LoadFlag = False

        AddOrRemoveControlBox(Me, True)

        LoadFlag = True

        ' Fills the combo with the user's engineering databases; CurrentDBIndex later reads the
        ' selected item's Value.
        Call LoadUserEngDBCombo(CMB_DataBase, 2, True)
        LoadFlag = False

        ' Selecting the first entry, when that changes the selection, raises SelectedIndexChanged,
        ' which builds the tree for that database.
        CMB_DataBase.SelectedItem = CMB_DataBase.AFTList.Item(0)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub TVW_JunctionTypes_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_JunctionTypes.AfterSelect
        '**********************************************
        'Handles selection of junction in treeview.
        '
        'Development History
        '
        'Used By:
        'Called By: Treeview
        '
        'Calls: GetJctTypeFromName
        '**********************************************

        Dim JctName As String
        Dim JctIndex As Integer
        Dim JctType As Integer

        With TVW_JunctionTypes
            If .SelectedNode Is Nothing Then Exit Sub

            ' Get the junction name from the tree view item
            JctName = .SelectedNode.Name

            ' Type nodes are mapped back to a type number through GetJctTypeFromName, and custom
            ' nodes through their CustomJctObj entry; either way, the number picks the toolbox
            ' image to show.
            If Strings.Left(JctName, 1) = "X" Then
                JctName = RightX(JctName, 1)
                JctType = GetJctTypeFromName(JctName)
            Else
                JctIndex = CInteger(RightX(JctName, 2), False)
                JctType = CustomJctObj(JctIndex).JctType
            End If

        End With

        ' Set the picture
        IMG_Junction.Image = FORMWorkspace.IMG_Toolbox(JctType).Image
    End Sub

    Private Sub TVW_JunctionTypes_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVW_JunctionTypes.NodeMouseClick
        Dim TreeView_node As System.Windows.Forms.TreeNode
        TreeView_node = e.Node

        ' A leaf has nothing to expand, so only Expand Node is disabled; Expand Tree and Collapse
        ' Tree stay available in both cases.
        If TreeView_node.Nodes.Count = 0 Then
            BTN_ExpandTree.Enabled = True
            BTN_ExpandNode.Enabled = False
            BTN_CollapseTree.Enabled = True
            Exit Sub
        Else
            BTN_ExpandTree.Enabled = True
            BTN_ExpandNode.Enabled = True
            BTN_CollapseTree.Enabled = True
        End If

    End Sub

End Class
