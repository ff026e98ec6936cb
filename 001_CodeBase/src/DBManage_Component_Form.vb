' Runs a dialog for managing the custom junctions stored in user component libraries. Picking a
' library in CMB_DataBase rebuilds TVW_JunctionTypes: one category node per junction type, with
' that library's custom junctions beneath it. The rename, delete and edit handlers all get the
' selected custom junction's index from its node key and look it up in CustomJctObj. Editing loads
' the junction into scratch slot 0 of GlobalDeclarations.JctObj and shows the spec form. It can
' then rewrite the library record and push the new data to matching junctions in the current
' scenario. When EXE_Mode is set, most handlers turn on On Error Resume Next, so a failing
' statement is skipped instead of raising.
Option Strict Off
Option Explicit On

#Region "Imports"
Imports AGA.Common
Imports AGA.HelpSource
Imports AGA.Mat.Common
Imports AGA.Mat.GraphControl
Imports System.Text
#End Region

Partial Friend Class DBManage_Component_Form
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Set to True only while the database combo is being filled in the Load handler, and back to
    ''' False once it is filled.
    ''' </summary>
    Private LoadFlag As Boolean

    ''' <summary>
    ''' Reads the library index from the selected combo item's Value, converted late-bound to
    ''' Integer because Option Strict is Off. LoadJunctionTree treats a result of 0 as no library.
    ''' </summary>
    Private Function CurrentDBIndex() As Integer
        CurrentDBIndex = CMB_DataBase.SelectedItem.Value
    End Function
    ''' <summary>
    ''' Builds the tree in three passes. First it adds a root node for every junction type valid for
    ''' the application, keyed "X" plus the type text. Next it adds each custom junction of the
    ''' selected library under its type's node, keyed "J#" plus its CustomJctObj index. Last it
    ''' removes empty categories and puts the count in the others' text.
    ''' </summary>
    Private Sub LoadJunctionTree()
        Dim LibraryIndex As Integer
        ' Holds per-type counts of custom junctions, indexed directly by junction type 1 to 29, so
        ' element 0 is never used.
        Dim JctCntArray(29) As Integer
        If EXE_Mode Then On Error Resume Next
        LibraryIndex = CurrentDBIndex()
        ' With no library selected, the tree is left exactly as it was, not cleared.
        If LibraryIndex = 0 Then Exit Sub

        'Add the standard junctions
        With TVW_JunctionTypes
            .Nodes.Clear()
            For i As Integer = 1 To 29
                If IsJctTypeValidForApp(i) Then
                    Dim strType As String = JunctionTypeText(i)
                    Dim StandardNodeName As String = "X" & strType
                    AddNodeToTreeView(TVW_JunctionTypes, "", StandardNodeName, strType, -1, Nothing)
                End If
            Next


            'Add the Custom junctions within the selected database under the node of their junction type
            For iJctNum As Integer = 1 To NumCustomJcts
                Dim tnNode As New TreeNode
                ' Only junctions whose source library matches the selected one are listed and
                ' counted.
                If LibraryIndex = CustomJctObj(iJctNum).DBSourceNum Then
                    Dim strJctNum As String = "J#" & ToSTR(iJctNum)
                    Dim iJctType As Integer = CInteger(CustomJctObj(iJctNum).JctType)
                    Dim strType As String = "X" & JunctionTypeText(iJctType)
                    JctCntArray(iJctType) += 1
                    ' The parent key "X" plus the type text matches the category node added in the
                    ' first pass, so the junction lands under its type.
                    tnNode = AddNodeToTreeView(TVW_JunctionTypes, strType, strJctNum, CustomJctObj(iJctNum).CustomName, -1, Nothing)
                End If
            Next iJctNum


            For i As Integer = 1 To 29
                If IsJctTypeValidForApp(i) Then
                    Dim strType As String = JunctionTypeText(i)
                    Dim StandardNodeName As String = "X" & strType
                    ' A category with no custom junctions in this library is removed. For example,
                    ' three valve junctions turn the category text into the type text followed by
                    ' " (3)".
                    If JctCntArray(i) = 0 Then
                        .Nodes.Remove(.Nodes(StandardNodeName))
                    Else
                        With .Nodes(StandardNodeName)
                            .Text = .Text & " (" & ToSTR(JctCntArray(i)) & ")"
                        End With
                    End If
                End If
            Next


            ' Once empty categories are gone, an empty tree means the library has no custom
            ' junctions, so the buttons that act on one are disabled.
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
    ''' <summary>
    ''' Renames the selected custom junction through a text dialog seeded with the node's current
    ''' text. ChngCstmCompName reports through InUseFlag, and the tree text changes only when that
    ''' flag stays 0.
    ''' </summary>
    Private Sub BTN_ChangeName_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_ChangeName.Click
        If EXE_Mode Then On Error Resume Next

        Dim ctlNode As System.Windows.Forms.TreeNode
        Dim TagStr As String
        Dim JctCompIdent As Integer, JctType As Integer
        Dim NewName As String
        Dim DBIndex As Integer
        Dim InUseFlag As Integer
        Dim Msg As String
        Dim NameForm As General_Textbox_Form

        ctlNode = TVW_JunctionTypes.SelectedNode

        If ctlNode Is Nothing Then
            Msg = "First select a junction to rename."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        With TVW_JunctionTypes
            TagStr = .SelectedNode.Tag
        End With
        ' Category nodes have keys that start with "X" and are not renamed. Only custom junction
        ' nodes, keyed "J#...", go further.
        If TagStr.Substring(0, 1) = "X" Then
            Exit Sub
        End If
        ' The junction's index into CustomJctObj is taken from the end of the node key, and its
        ' type is read from that entry.
        JctCompIdent = CInteger(RightX(TagStr, 2))
        JctType = CustomJctObj(JctCompIdent).JctType

        NameForm = New General_Textbox_Form
        NameForm.Text = "Custom " & JunctionTypeText(JctType) & " Name"
        NameForm.LBL_Header.Text = JunctionTypeText(JctType) & " Name:"
        NameForm.TXT_Name.Text = TVW_JunctionTypes.SelectedNode.Text
        NameForm.ShowDialog(Me)

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        If NameForm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            ' A blank or whitespace-only name leaves both the library and the tree unchanged.
            If String.IsNullOrWhiteSpace(NameForm.TXT_Name.Text) = False Then
                NewName = NameForm.TXT_Name.Text
                DBIndex = CurrentDBIndex()
                Call ChngCstmCompName(DBIndex, TVW_JunctionTypes.SelectedNode.Text, NewName, JctType, InUseFlag)
                If InUseFlag = 0 Then TVW_JunctionTypes.SelectedNode.Text = NewName
            End If
        End If
        NameForm.Dispose()
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub BTN_Close_Click(eventSender As System.Object, eventArgs As System.EventArgs)
        Me.Close()
    End Sub
    Private Sub BTN_CollapseTree_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(False, TVW_JunctionTypes)
    End Sub
    ''' <summary>
    ''' Deletes the selected custom junction from the library after a Yes/No prompt whose default
    ''' button is No.
    ''' </summary>
    Private Sub BTN_DeleteSelected_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_DeleteSelected.Click
        If EXE_Mode Then On Error Resume Next

        Dim ctlNode As System.Windows.Forms.TreeNode
        Dim TagStr As String
        Dim JctCompIdent As Integer, JctType As Integer
        Dim DBIndex As Integer
        Dim i As Integer, InUseFlag As Integer
        Dim Msg As String
        Dim MsgBoxResult As DialogResult
        Dim MsgContents As StringBuilder
        Dim MyCount As Integer

        ctlNode = TVW_JunctionTypes.SelectedNode

        If ctlNode Is Nothing Then
            Msg = "First select a junction to delete."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If
        With TVW_JunctionTypes
            TagStr = .SelectedNode.Tag
        End With
        If TagStr.Substring(0, 1) = "X" Then
            Exit Sub
        End If
        JctCompIdent = CInteger(RightX(TagStr, 2))
        JctType = CustomJctObj(JctCompIdent).JctType

        MsgContents = New StringBuilder
        MsgContents.AppendLine("Do you want to permanently delete the following junction from the library?")
        MsgContents.AppendLine()
        MsgContents.AppendLine(TVW_JunctionTypes.SelectedNode.Text)

        MsgBoxResult = ShowMessage(MsgContents, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, HelpEnum.None, MessageBoxDefaultButton.Button2, Nothing)
        If MsgBoxResult = Windows.Forms.DialogResult.Yes Then
            DBIndex = CurrentDBIndex()
            ' The library record is found by the node text together with the junction type, not by
            ' the index.
            Call DelCstmCompData(DBIndex, TVW_JunctionTypes.SelectedNode.Text, JctType, MyCount, True)
            ' The tree is rebuilt rather than having one node removed, so category counts are
            ' recalculated and a category left empty disappears.
            Call LoadJunctionTree()
        End If

    End Sub

    ''' <summary>
    ''' Edits a custom junction's data. Scratch junction 0 is rebuilt with the junction's type and
    ''' passed, with the CustomJctObj index, to the spec form. If the user confirms, the library
    ''' record is replaced, and scenario junctions with the same type and old name can be updated
    ''' too. Every exit path that abandons the edit destroys junction 0 again.
    ''' </summary>
    Private Sub BTN_EditData_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_EditData.Click
        Dim TagStr As String
        Dim JcCompNum As Integer, OldJctType As Integer, DBIndex As Integer
        Dim OldName As String
        Dim MyCount As Integer
        Dim JctIndex As Integer, LIndex As Integer, JctIndexArr(GlobalDeclarations.MaxJctIndex) As Integer
        Dim FirstChngdJct As Boolean
        Dim InUseFlag As Integer
        Dim MsgBoxResult As DialogResult
        Dim Msg As String
        Dim usage As GlobalDeclarations.specwinUsageEnum
        Dim ctlNode As System.Windows.Forms.TreeNode

        If EXE_Mode Then On Error Resume Next

        With TVW_JunctionTypes
            ctlNode = .SelectedNode
            If ctlNode Is Nothing Then Exit Sub
            TagStr = ctlNode.Name

            ' Category nodes cannot be edited. A double-click on one is filtered out before this
            ' handler is reached.
            If TagStr.Substring(0, 1) = "X" Then
                Exit Sub
            End If

            JcCompNum = CInteger(RightX(TagStr, 2))
            OldJctType = CustomJctObj(JcCompNum).JctType
        End With

        'Create junction based on the selected component
        Call DestroyJctObject(0, False, MyCount, True)
        Call CreateJctObject("", 0, OldJctType, False, MyCount)


        'Display the junction form to permit the user to make changes
        FORMWorkspace.WorkspaceJctIndex = 0
        FirstChngdJct = False

        usage = GlobalDeclarations.specwinUsageEnum.specwinUsageCustomJctEdit

        ShowJctSpecForm(1, FirstChngdJct, usage, JcCompNum)

        ' The spec form sets FirstChngdJct to True when it is cancelled, and the scratch junction
        ' is then thrown away.
        If FirstChngdJct Then
            'If the junction form was cancelled, then delete the junction from memory.
            Call DestroyJctObject(0, False, MyCount, True)
        Else
            With GlobalDeclarations.JctObj(0)
                ' A nonzero result from IsJctDefined means junction 0 has all its required data.
                ' Otherwise the edit is refused and junction 0 is destroyed.
                If .IsJctDefined(True, False) <> 0 Then
                    ' The library is rewritten only while the edited junction's CustomName is
                    ' "None". In any other case the handler just restores the cursor.
                    If GlobalDeclarations.JctObj(0).CustomName = "None" Then
                        Msg = "The junction data has been changed. Would you like to update the library file?"
                        MsgBoxResult = ShowMessage(Msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                        If MsgBoxResult = Windows.Forms.DialogResult.No Then
                            Call DestroyJctObject(0, False, MyCount, True)
                            Exit Sub
                        End If

                        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                        MyCount = 0
                        DBIndex = CurrentDBIndex()
                        OldName = CustomJctObj(JcCompNum).CustomName
                        ' The record is replaced by deleting the old entry and adding junction 0
                        ' under the same old name. MyCount must still be 0 after the delete for
                        ' the add to run, and any nonzero value afterwards counts as failure.
                        Call DelCstmCompData(DBIndex, OldName, GlobalDeclarations.JctObj(0).JctType, MyCount, False)
                        If MyCount = 0 Then
                            Call AddCustomCompData(DBIndex, 0, OldName, JcCompNum, MyCount)
                        End If
                        If MyCount <> 0 Then
                            System.Windows.Forms.Cursor.Current = Cursors.Default
                            Msg = "The library file could not be updated."
                            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                            Call DestroyJctObject(0, False, MyCount, True)
                            Exit Sub
                        End If

                        'Start with the next junction object so that the comparison returns true.
                        'Keep track of junction objects that exactly match the current junction
                        'just saved in the scenario, using the database name to track the matches
                        LIndex = 0
                        ' The first scan stops at the first scenario junction with the same type
                        ' and old name. That puts at most one entry in JctIndexArr, enough to
                        ' decide whether to ask the user.
                        For JctIndex = 1 To GlobalDeclarations.MaxJctIndex
                            With GlobalDeclarations.JctObj(JctIndex)
                                If .JctType = GlobalDeclarations.JctObj(0).JctType And .CustomName = OldName Then
                                    LIndex = LIndex + 1
                                    JctIndexArr(LIndex) = JctIndex
                                    Exit For
                                End If
                            End With
                        Next

                        'Ask the user if they want to update the junctions in the current scenario
                        If LIndex > 0 Then
                            System.Windows.Forms.Cursor.Current = Cursors.Default
                            Msg = "Do you want to update the junctions in the current scenario with the new data?"
                            MsgBoxResult = ShowMessage(Msg, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                            If MsgBoxResult = Windows.Forms.DialogResult.Yes Then
                                ' Once the user agrees, the scan resumes just after the first
                                ' match and collects the rest. For example, matches at junctions
                                ' 4, 9 and 12 leave LIndex = 3 and JctIndexArr(1..3) = 4, 9, 12.
                                ' Slot 0 of the array is never filled.
                                For JctIndex = JctIndexArr(LIndex) + 1 To GlobalDeclarations.MaxJctIndex
                                    With GlobalDeclarations.JctObj(JctIndex)
                                        If .JctType = GlobalDeclarations.JctObj(0).JctType And .CustomName = OldName Then
                                            LIndex = LIndex + 1 : JctIndexArr(LIndex) = JctIndex
                                        End If
                                    End With
                                Next JctIndex

                                ' If UserCancelCheck returns True, the handler leaves before any
                                ' scenario junction is changed. The library has already been
                                ' updated at that point.
                                If UserCancelCheck(False, False) Then Exit Sub
                                ' The collected junctions are updated from the custom junction
                                ' entry, and then the output windows are cleared.
                                Call UpdateCustomJcts(JcCompNum, LIndex, JctIndexArr, False, True)
                                Call ClearOutputWindows(False, True, False, False, False)
                            End If
                        End If
                    End If
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                Else
                    Msg = "The junction cannot be updated because it is lacking required data."
                    ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                    Call DestroyJctObject(0, False, MyCount, True)
                End If
            End With
        End If

    End Sub
    Private Sub BTN_ExpandNode_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click
        If EXE_Mode Then On Error Resume Next
        ExpandTreeView(True, TVW_JunctionTypes)
    End Sub
    Private Sub BTN_ExpandTree_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click
        If EXE_Mode Then On Error Resume Next
        ExpandEntireTree(True, TVW_JunctionTypes)
    End Sub
    Private Sub BTN_Help_Click(eventSender As System.Object, eventArgs As System.EventArgs)
        AFTHelp(HelpEnum.Editing_the_Component_Database).OpenHelpFile()
    End Sub


    ''' <summary>
    ''' Every change of library rebuilds the tree for that library.
    ''' </summary>
    Private Sub CMB_DataBase_SelectedIndexChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles CMB_DataBase.SelectedIndexChanged
        Call LoadJunctionTree()
    End Sub
    'handles form specific KeyDown events
    Private Sub EditComponentForm_KeyDown(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000

        If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyCode = Keys.F1 Then
            KeyCode = 0
        End If
    End Sub


    ''' <summary>
    ''' Applies fonts and the control box, fills the database combo with LoadFlag raised, then
    ''' selects the first list entry. Selection changes are what fill the tree, through the
    ''' SelectedIndexChanged handler.
    ''' </summary>
    Private Sub EditComponentForm_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)

        LoadFlag = False
        AddOrRemoveControlBox(Me, True)

        LoadFlag = True

        LoadUserEngDBCombo(CMB_DataBase, 2, True)

        LoadFlag = False

        CMB_DataBase.SelectedItem = CMB_DataBase.AFTList(0)
        System.Windows.Forms.Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Shows the toolbox image for the selected node's junction type, found two ways. A category
    ''' node ("X" key) gets its type from the type text in its key. A custom node gets it from its
    ''' CustomJctObj entry.
    ''' </summary>
    Private Sub TVW_JunctionTypes_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_JunctionTypes.AfterSelect
        Dim TagStr As String
        Dim JctCompIdent As Integer
        Dim JctType As Integer
        With Me.TVW_JunctionTypes
            If .SelectedNode Is Nothing Then Exit Sub
            TagStr = .SelectedNode.Name
            If TagStr.Substring(0, 1) = "X" Then
                TagStr = RightX(TagStr, 1)
                JctType = GetJctTypeFromName(TagStr)
            Else
                JctCompIdent = CInteger(RightX(TagStr, 2))
                JctType = CustomJctObj(JctCompIdent).JctType
            End If
        End With

        'Show the selected component in the Component Library
        With Me
            ' IMG_Toolbox is indexed by junction type, the same 1-to-29 numbering used to build
            ' the tree.
            .IMG_Junction.Image = FORMWorkspace.IMG_Toolbox(JctType).Image
        End With

    End Sub
    Private Sub TVW_JunctionTypes_DoubleClick(sender As Object, e As System.EventArgs) Handles TVW_JunctionTypes.DoubleClick
        If Me.TVW_JunctionTypes.SelectedNode Is Nothing Then Exit Sub
        ' Only child nodes, meaning custom junctions, open the editor. Root category nodes have no
        ' parent and are ignored.
        If Me.TVW_JunctionTypes.SelectedNode.Parent Is Nothing Then Exit Sub
        Call BTN_EditData_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Expand Node is enabled only for a node that has children. Expand Tree and Collapse Tree stay
    ''' enabled for any clicked node.
    ''' </summary>
    Private Sub TVW_JunctionTypes_NodeMouseClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVW_JunctionTypes.NodeMouseClick
        With e.Node
            If .Nodes.Count = 0 Then
                Me.BTN_ExpandTree.Enabled = True
                Me.BTN_ExpandNode.Enabled = False
                Me.BTN_CollapseTree.Enabled = True
            Else
                Me.BTN_ExpandTree.Enabled = True
                Me.BTN_ExpandNode.Enabled = True
                Me.BTN_CollapseTree.Enabled = True
            End If
        End With
    End Sub


    ''' <summary>
    ''' Initiate the edit of a specific junction from the specified library
    ''' </summary>
    Friend Sub EditJunction(ByVal LibrarySourceDesc As String, ByVal JunctionName As String)
        ' Selecting the library rebuilds the tree through the combo's selection handler, so the
        ' search below runs over that library's junctions.
        Me.CMB_DataBase.AFTListSetSelectedItem(LibrarySourceDesc, True)
        ' The search covers only the category and junction levels, and the first junction whose
        ' text matches is edited. If nothing matches, the method returns with nothing selected or
        ' edited.
        For Each JunctionType As TreeNode In Me.TVW_JunctionTypes.Nodes
            For Each Junction As TreeNode In JunctionType.Nodes
                If Junction.Text = JunctionName Then
                    Me.TVW_JunctionTypes.SelectedNode = Junction
                    Me.BTN_EditData_Click(Nothing, Nothing)
                    Exit Sub
                End If
            Next
        Next
    End Sub

End Class
