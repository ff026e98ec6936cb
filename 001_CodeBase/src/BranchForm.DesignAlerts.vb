' Wires grid, tab and design-alert list events on the branch form. A right-click on either
' transient data grid, or on its cell editor, shows the shared mEditGrid menu. The event tabs and
' the transient data tabs mirror each other, so matching pages stay selected together. The
' design-alert buttons, the manager dialog and item checks all update the checked list and pass
' changes to the current junction object. Each of these paths ends by calling
' CheckDesignAlertsOnTab.
Option Strict Off
Option Explicit On


Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports System.Windows.Forms
Imports System.ComponentModel

Partial Friend Class BranchForm
    Inherits System.Windows.Forms.Form

#Region "Implement - iCommonForm"
#End Region

    '========================================
    ' Grid Editor Events
    '========================================
    Private Sub GRD_TransientData_FirstTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_FirstTransient.BeforeMouseDown
        If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            ' The menu is shown at the pointer position within the grid that raised the event.
            mEditGrid.Show(CType(sender, System.Windows.Forms.Control), e.X, e.Y)
            ' Cancelling stops the grid's own handling of the right press, such as moving the
            ' selection under the pointer.
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_FirstTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.SetupEditor
        ' The cell editor is a separate control, so without this a right-click while editing a
        ' cell would not show mEditGrid.
        GRD_TransientData_FirstTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_SecondTransient.BeforeMouseDown
        If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            mEditGrid.Show(CType(sender, System.Windows.Forms.Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.SetupEditor
        GRD_TransientData_SecondTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    '========================================
    ' Common Tab Control Events
    '========================================
    Private Sub TAB_Event_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Event.Click
        ' In a single-line If, both statements after Then run only when the condition holds, so
        ' Return skips the fallback below only when a page matched.
        If TAB_Event_FirstEvent.IsSelected Then TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient : Return
        If TAB_Event_SecondEvent.IsSelected Then TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient : Return
        ' When neither event page is selected, the first transient page is shown.
        TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
    End Sub

    Private Sub TAB_TransientData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData.Click
        If TAB_TransientData_FirstTransient.IsSelected Then TAB_Event.SelectedTab = TAB_Event_FirstEvent : Return
        If TAB_TransientData_SecondTransient.IsSelected Then TAB_Event.SelectedTab = TAB_Event_SecondEvent : Return
        ' When neither transient page is selected, the first event page is shown.
        TAB_Event.SelectedTab = TAB_Event_FirstEvent
    End Sub

    Private Sub BTN_DAAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        ' The three buttons differ only in the first argument passed to ListSelect, and each then
        ' refreshes the tab state.
        ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        Dim t_Index As Integer = 0
        Dim t_Row As Integer = 0

        Dim f_Item As New DesignAlertMgrFrm
        f_Item.HideObjectList = True
        f_Item.ShowDialog(Me)
        ' The dialog may change the alert set, so the list is rebuilt and then the current
        ' junction's alerts are checked again from its stored set IDs.
        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)

        'show those that are designated with alerts for the object
        If CurrentJctIndex > 0 Then
            With JctObj(CurrentJctIndex)
                ' DesignAlertSetID is read from 1 to NumDesignAlerts. When the count is zero, nothing
                ' is checked.
                For t_Row = 1 To .NumDesignAlerts
                    t_Index = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(t_Row))
                    ' A negative index means the set ID has no item in the rebuilt list, so it is
                    ' skipped.
                    If t_Index >= 0 Then LST_DesignAlerts.SetItemChecked(t_Index, True)
                Next
            End With
        End If

        CheckDesignAlertsOnTab()
    End Sub
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        ' A negative index has no list item, so nothing is read or updated.
        If e.Index < 0 Then Return

        Dim t_daSetID As Integer = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        Dim t_daIndex As Integer
        ' CheckState converts as Unchecked to False, and both Checked and Indeterminate to True.
        Dim t_Checked As Boolean = CBool(e.NewValue)

        t_daIndex = DesignAlertMgr.GetDAIndexFromSetID(t_daSetID)

        ' Set IDs that do not resolve to a positive alert index leave the junction unchanged.
        If t_daIndex > 0 Then JctObj(CurrentJctIndex).UpdateDesignAlertUsage(t_daIndex, t_Checked)

        ' ItemCheck is raised before the list's checked state changes, so e is passed on because
        ' it carries the new value.
        CheckDesignAlertsOnTab(e)

    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        ' Selection changes that do not alter any check still refresh the tab.
        CheckDesignAlertsOnTab()
    End Sub

End Class
