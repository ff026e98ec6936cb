''' <summary>
''' Read-only view of the transient event lists; changes go only through the event manager dialog.
''' </summary>
Friend Class EventPanel_UC

    Private Sub btn_OpenEvents_Click(sender As Object, e As EventArgs) Handles btn_OpenEvents.Click
        Dim frm As New TransEventManager_Form

        ' All changes made with this form are automatically made to the 
        ' TransientEventMultiConditionList() and TransientEventSimpleList() arrays,
        ' rather than to the event database tables.  Note that the database tables
        ' are read-only here, even with EventRegister logged on.
        frm.ShowDialog()
        frm.Dispose()
        ' ShowDialog blocks until the manager closes, so this reload sees its edits; it runs
        ' whatever the dialog result, Cancel included.
        LoadEvents()
    End Sub

    ''' <summary>
    ''' Loads the events in either lists to the UC
    ''' </summary>
    Public Sub LoadEvents()
        ' Reload the tree, without any auto-open.
        ' The events could be local (not loaded from the database), and therefore would be lost if we didn't get the data from the transient lists.
        EventMultiCondition_UCTree.TransientEventMultiConditionListLocal = TransientEventMultiConditionList
        EventMultiCondition_UCTree.TransientEventSimpleListLocal = TransientEventSimpleList
        EventMultiCondition_UCTree.ReloadMultiConditionEvents(-1)

        ' This tree is read-only.  The user can open the event manager form to change
        ' the events (open event form deletes any events not represented in the EventRegister database table).
        EventMultiCondition_UCTree.ReadOnlyTree = True
        ' Every reload, including the one after the manager closes, leaves the tree fully
        ' collapsed.
        EventMultiCondition_UCTree.tvw_Events.CollapseAll()

    End Sub

    Private Sub BTN_ExpandTree_Click(sender As Object, e As EventArgs) Handles BTN_ExpandTree.Click
        EventMultiCondition_UCTree.tvw_Events.ExpandAll()
    End Sub

    Private Sub BTN_ExpandNode_Click(sender As Object, e As EventArgs) Handles BTN_ExpandNode.Click
        ' With an empty tree or no focused node this button does nothing.
        If EventMultiCondition_UCTree.tvw_Events.FocusedNode IsNot Nothing Then
            EventMultiCondition_UCTree.tvw_Events.FocusedNode.ExpandAll()
        End If
    End Sub

    Private Sub BTN_CollapseTree_Click(sender As Object, e As EventArgs) Handles BTN_CollapseTree.Click
        EventMultiCondition_UCTree.tvw_Events.CollapseAll()
    End Sub

    Private Sub EventPanel_UC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub
End Class
