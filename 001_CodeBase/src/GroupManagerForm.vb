' Lets the user add, rename and delete workspace groups of one type, and tick which pipes and
' junctions each group holds. SetUpGroupManagerForm first saves a copy of WkspGroups. It then
' fills the pipe and junction check lists and the group list, and shows the window modally. Check
' list item i-1 stands for PipeObj(i) or JctObj(i), but a group records its members by object
' number. The mvarFilling flag is raised whenever the code fills or checks the lists, so the event
' handlers don't write those changes back into the groups.
Option Strict Off
Option Explicit On

''' <summary>
''' Makes and edits the workspace groups of one kind (such as common size groups): the groups'
''' names and which pipes and junctions each holds. Changes go straight into WkspGroups; Cancel
''' puts back the groups as they were when the window opened.
''' </summary>
Friend Class GroupManagerForm

    ''' <summary>
    ''' Only groups of this type are listed, looked up, added, renamed or deleted.
    ''' </summary>
    Private mvarGroupType As CGroup.grouptypeEnum
    ''' <summary>
    ''' Copy of WkspGroups taken at setup. Cancel copies it back; OK sets it to Nothing.
    ''' </summary>
    Private mvarSavedGroups As CGroupManager
    ''' <summary>
    ''' True while the code itself fills or checks the lists, so SelectedIndexChanged and ItemCheck
    ''' ignore those changes.
    ''' </summary>
    Private mvarFilling As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shows the window for groups of GroupType, first asking for a new group when NewGroup is
    ''' set. Returns when the window closes; DialogResult tells OK from Cancel.
    ''' </summary>
    Public Sub SetUpGroupManagerForm(ByVal NewGroup As Boolean, ByVal GroupType As CGroup.grouptypeEnum)
        mvarGroupType = GroupType
        mvarSavedGroups = New CGroupManager
        ' The copy is taken before any edit, including the new group asked for below, so Cancel
        ' also removes that group.
        mvarSavedGroups.CopyMeFrom(WkspGroups)

        ' Common size groups hold pipes only.
        LBL_Jcts.Visible = (GroupType <> CGroup.grouptypeEnum.grouptypeCommonSize)
        CLB_Jcts.Visible = LBL_Jcts.Visible

        ' The object lists are filled before the group list, because FillGroupList ends by
        ' checking their items for the selected group.
        FillObjectLists()
        FillGroupList("")
        If NewGroup Then BTN_NewGroup_Click(BTN_NewGroup, New System.EventArgs())
        Me.ShowDialog()
    End Sub

    Private Sub FillGroupList(ByVal SelectName As String)
        mvarFilling = True
        LST_Groups.Items.Clear()
        ' Groups of other types are skipped, so list positions don't match WkspGroups indexes;
        ' SelectedGroupIndex finds the group by name instead.
        For GroupIndex As Integer = 1 To WkspGroups.NumGroups
            If WkspGroups(GroupIndex).GroupType = mvarGroupType Then LST_Groups.Items.Add(WkspGroups(GroupIndex).GroupName)
        Next GroupIndex
        mvarFilling = False
        If Len(SelectName) > 0 Then
            LST_Groups.SelectedItem = SelectName
        ElseIf LST_Groups.Items.Count > 0 Then
            LST_Groups.SelectedIndex = 0
        End If
        ' Called directly as well, because an empty list raises no selection change and the member
        ' lists must still be cleared and disabled.
        ShowGroupMembers()
    End Sub

    Private Sub FillObjectLists()
        mvarFilling = True
        CLB_Pipes.Items.Clear()
        ' Item PipeIndex - 1 stands for PipeObj(PipeIndex); ShowGroupMembers and
        ' CLB_Pipes_ItemCheck rely on this mapping.
        For PipeIndex As Integer = 1 To MaxPipeIndex
            CLB_Pipes.Items.Add("P" & ToSTR(PipeObj(PipeIndex).Number) & " " & PipeObj(PipeIndex).Name)
        Next PipeIndex
        CLB_Jcts.Items.Clear()
        For JctIndex As Integer = 1 To MaxJctIndex
            CLB_Jcts.Items.Add("J" & ToSTR(JctObj(JctIndex).Number) & " " & JctObj(JctIndex).Name)
        Next JctIndex
        mvarFilling = False
    End Sub

    Private Function SelectedGroupIndex() As Integer
        ' 0 means no group, and every caller treats it as nothing to show or change.
        If LST_Groups.SelectedIndex < 0 Then Return 0
        ' AskGroupName refuses duplicate names within a type, so the name finds a single group.
        Return WkspGroups.GetGroupNameIndex(CStr(LST_Groups.SelectedItem), mvarGroupType)
    End Function

    ''' <summary>
    ''' Checks the pipes and junctions the selected group holds.
    ''' </summary>
    Private Sub ShowGroupMembers()
        Dim GroupIndex As Integer = SelectedGroupIndex()
        ' Raised so that SetItemChecked doesn't fire the ItemCheck handlers, which would write the
        ' shown state back into the group.
        mvarFilling = True
        For PipeIndex As Integer = 1 To MaxPipeIndex
            ' Members are matched by pipe number, not index. For example, if PipeObj(3).Number is
            ' 12, item 2 is checked when the group's pipe tags hold 12.
            CLB_Pipes.SetItemChecked(PipeIndex - 1, GroupIndex > 0 AndAlso GroupHoldsPipe(GroupIndex, PipeObj(PipeIndex).Number))
        Next PipeIndex
        For JctIndex As Integer = 1 To MaxJctIndex
            CLB_Jcts.SetItemChecked(JctIndex - 1, GroupIndex > 0 AndAlso GroupHoldsJct(GroupIndex, JctObj(JctIndex).Number))
        Next JctIndex
        ' With no group selected, every item is unchecked and the lists and the rename and delete
        ' buttons are disabled.
        CLB_Pipes.Enabled = (GroupIndex > 0)
        CLB_Jcts.Enabled = (GroupIndex > 0)
        BTN_RenameGroup.Enabled = (GroupIndex > 0)
        BTN_DeleteGroup.Enabled = (GroupIndex > 0)
        mvarFilling = False
    End Sub

    Private Function GroupHoldsPipe(ByVal GroupIndex As Integer, ByVal PipeTag As Integer) As Boolean
        With WkspGroups(GroupIndex)
            For i As Integer = 1 To .NumPipes
                If .PipeTag(i) = PipeTag Then Return True
            Next i
        End With
        Return False
    End Function

    Private Function GroupHoldsJct(ByVal GroupIndex As Integer, ByVal JctTag As Integer) As Boolean
        With WkspGroups(GroupIndex)
            For i As Integer = 1 To .NumJcts
                If .JctTag(i) = JctTag Then Return True
            Next i
        End With
        Return False
    End Function

    ''' <summary>
    ''' Asks for a group name; "" when cancelled, blank or already used by a group of this kind.
    ''' </summary>
    Private Function AskGroupName(ByVal Title As String, ByVal StartName As String) As String
        Dim NameFrm As New NameForm
        Dim NewName As String
        With NameFrm
            .Text = Title
            .LBL_Header.Text = "Group Name:"
            .TXT_Name.Text = StartName
            If .ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then Return ""
            ' The name is trimmed, so a name of spaces only counts as blank.
            NewName = Trim(.TXT_Name.Text)
        End With
        If Len(NewName) = 0 Then Return ""
        ' Only groups of this type are searched, so a group of another type may already use the
        ' same name.
        If WkspGroups.GetGroupNameIndex(NewName, mvarGroupType) > 0 Then
            MsgBox("A group named """ & NewName & """ already exists.", MsgBoxStyle.Exclamation, AFTAppName)
            Return ""
        End If
        Return NewName
    End Function

    Private Sub BTN_NewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_NewGroup.Click
        ' The offered name numbers one past the listed groups; with two groups it offers "Group
        ' 3", which is still refused if that name is taken.
        Dim NewName As String = AskGroupName("New Group", "Group " & ToSTR(LST_Groups.Items.Count + 1))
        If Len(NewName) = 0 Then Exit Sub
        ' The list is refilled, with the new group selected, only when AddGroup reports success.
        If WkspGroups.AddGroup(NewName, mvarGroupType) Then FillGroupList(NewName)
    End Sub

    Private Sub BTN_RenameGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_RenameGroup.Click
        If LST_Groups.SelectedIndex < 0 Then Exit Sub
        Dim OldName As String = CStr(LST_Groups.SelectedItem)
        Dim NewName As String = AskGroupName("Rename Group", OldName)
        If Len(NewName) = 0 Then Exit Sub
        ' Refilled so the list shows the new name in WkspGroups order, with it selected.
        WkspGroups.RenameGroup(OldName, NewName, mvarGroupType)
        FillGroupList(NewName)
    End Sub

    Private Sub BTN_DeleteGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DeleteGroup.Click
        If LST_Groups.SelectedIndex < 0 Then Exit Sub
        Dim GroupName As String = CStr(LST_Groups.SelectedItem)
        If MsgBox("Delete the group """ & GroupName & """?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName) <> MsgBoxResult.Yes Then Exit Sub
        WkspGroups.DeleteGroup(GroupName, mvarGroupType)
        ' An empty name selects the first remaining group, if there is one.
        FillGroupList("")
    End Sub

    Private Sub LST_Groups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_Groups.SelectedIndexChanged
        If Not mvarFilling Then ShowGroupMembers()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the item's state changes, so e.NewValue is the state to store.
    ''' </summary>
    Private Sub CLB_Pipes_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CLB_Pipes.ItemCheck
        If mvarFilling Then Exit Sub
        Dim GroupIndex As Integer = SelectedGroupIndex()
        If GroupIndex = 0 Then Exit Sub
        Dim PipeTag As Integer = PipeObj(e.Index + 1).Number
        If e.NewValue = System.Windows.Forms.CheckState.Checked Then
            ' A checked pipe is added only if the group lacks its tag, so no pipe is held twice;
            ' unchecking removes it without a check.
            If Not GroupHoldsPipe(GroupIndex, PipeTag) Then WkspGroups(GroupIndex).AddPipe(PipeTag)
        Else
            WkspGroups(GroupIndex).RemovePipe(PipeTag)
        End If
    End Sub

    Private Sub CLB_Jcts_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles CLB_Jcts.ItemCheck
        If mvarFilling Then Exit Sub
        Dim GroupIndex As Integer = SelectedGroupIndex()
        If GroupIndex = 0 Then Exit Sub
        Dim JctTag As Integer = JctObj(e.Index + 1).Number
        If e.NewValue = System.Windows.Forms.CheckState.Checked Then
            If Not GroupHoldsJct(GroupIndex, JctTag) Then WkspGroups(GroupIndex).AddJct(JctTag)
        Else
            WkspGroups(GroupIndex).RemoveJct(JctTag)
        End If
    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
        ' Dropping the copy keeps the edits already written to WkspGroups.
        mvarSavedGroups = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BTN_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Cancel.Click
        ' Puts back the groups saved at setup, undoing every add, rename, delete and membership
        ' change made in the window.
        If mvarSavedGroups IsNot Nothing Then WkspGroups.CopyMeFrom(mvarSavedGroups)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
