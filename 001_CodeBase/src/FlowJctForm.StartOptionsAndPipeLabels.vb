' Event handlers for the junction form. They switch the transient start mode between time-based,
' single-event and dual-sequential, show a pipe popup from the connected-pipe labels, attach the
' edit menu to the transient grids and keep the event and transient-data tabs paired. They also
' record design alert choices for the current junction. The PreviousType field links the three
' mode handlers, so event frames are rebuilt only when the mode really changes. CurrentJctIndex
' selects the JctObj entry that design alert checks are written to.
Imports C1.Win.C1FlexGrid

Partial Class FlowJctForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Dual sequential mode. PreviousType holds the last mode as set by these handlers: 0 for time,
    ''' 1 for single and 3 for dual. Choosing dual again while already in dual skips all tab work.
    ''' Coming from single (1), only the second event frame is rebuilt, because the first was built
    ''' when single was chosen. Coming from time (0), both frames are rebuilt.
    ''' </summary>
    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged

        If PreviousType <> 3 Then
            If PreviousType = 0 Then
                ' The frame's controls are hidden and the combo is reloaded with events before the
                ' frame, combo and label are shown again.
                CommonControls.HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                JUNCTION.LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            ' PreviousType is 0 or 1 here, and neither mode built the second event frame, so it is
            ' built now.
            If (PreviousType <= 1) Then
                CommonControls.HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                JUNCTION.LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If

            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent

            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"

            TAB_Event_FirstEvent.Text = "First Event"

            TAB_Event_SecondEvent.Text = "Second Event"
            ' Selecting the first transient tab matches the first event tab selected above.
            ' TAB_Event_Click and TAB_TransientData_Click keep the same pairing.
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True
        End If
        ' This is recorded even when nothing was rebuilt, so the next handler compares against the
        ' mode now on screen.
        PreviousType = 3


        ' This runs whenever highlighting is on, even when the guarded tab work was skipped.
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Single event mode. Coming from dual (3), the first event frame is left as it is, so its
    ''' combo keeps its choice. Only the visibility and captions of the tabs change.
    ''' </summary>
    Private Sub OPT_StartTransient_Single_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Single.CheckedChanged

        If PreviousType <> 1 Then
            If PreviousType = 0 Then
                CommonControls.HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                JUNCTION.LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent

            ' The second event's controls stay as they are. Choosing dual later rebuilds them,
            ' because PreviousType will then be 1.
            TAB_Event_SecondEvent.TabVisible = False
            TAB_TransientData_SecondTransient.TabVisible = False
            TAB_TransientData_FirstTransient.Text = "Transient"

            TAB_Event_FirstEvent.Text = "Event"

            TAB_Event.Visible = True
        End If
        PreviousType = 1

        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Time mode has no guard, so this runs every time and hides the whole event tab control.
    ''' Setting PreviousType to 0 makes the next event mode rebuild the first event frame, and the
    ''' second one too if dual is chosen.
    ''' </summary>
    Private Sub OPT_StartTransient_Time_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Time.CheckedChanged

        TAB_Event.Visible = False
        TAB_TransientData_SecondTransient.TabVisible = False
        TAB_TransientData_FirstTransient.Text = "Transient"

        PreviousType = 0

        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' On a right click, the pipe number is read from the connected-pipe label, not from this
    ''' caption label, and the popup is anchored to that number label. CInt throws on empty or
    ''' non-numeric text, and the empty Catch then shows nothing.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal Sender As Object, ByVal Evt As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown

        If Evt.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim CompKey As Integer
                CompKey = CInt(LBL_ConnectedPipe_Downstream.Text)
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CompKey, LBL_ConnectedPipe_Downstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' The popup is hidden when the right button is released, so it stays visible only while the
    ''' button is held.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If

    End Sub

    Private Sub LBL_UpstreamPipe_MouseDown(ByVal Sender As Object, ByVal Evt As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown

        If Evt.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim CompKey As Integer
                CompKey = CInt(LBL_ConnectedPipe_Upstream.Text)
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CompKey, LBL_ConnectedPipe_Upstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If

    End Sub

    ''' <summary>
    ''' The number label gives the same popup as its caption label, so a right click on either shows
    ''' the same pipe.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal Sender As Object, ByVal Evt As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown

        If Evt.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim CompKey As Integer
                CompKey = CInt(LBL_ConnectedPipe_Downstream.Text)
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If

    End Sub

    ''' <summary>
    ''' This mirrors the downstream handler for the upstream pipe. Text that cannot be converted is
    ''' ignored in the same way.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal Sender As Object, ByVal Evt As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown

        If Evt.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim CompKey As Integer
                CompKey = CInt(LBL_ConnectedPipe_Upstream.Text)
                WORKMOD.globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If

    End Sub

    Private Sub FlowJctForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
    End Sub

    ''' <summary>
    ''' Cancelling stops the grid from handling the right click itself, and the edit menu opens at
    ''' the click point relative to the grid.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_FirstTransient.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(sender, System.Windows.Forms.Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' While a cell editor is open, right clicks reach the editor control instead of the grid, so
    ''' the same menu is attached to it.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.SetupEditor
        GRD_TransientData_FirstTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' This behaves the same as the first transient grid, sharing the one edit menu.
    ''' </summary>
    Private Sub GRD_TransientData_SecondTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_SecondTransient.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(sender, System.Windows.Forms.Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.SetupEditor
        GRD_TransientData_SecondTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' The tabs are paired: first event with first transient and second event with second
    ''' transient. Any other selection falls back to the first transient tab.
    ''' </summary>
    Private Sub TAB_Event_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Event.Click
        If TAB_Event_FirstEvent.IsSelected Then
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        ElseIf TAB_Event_SecondEvent.IsSelected Then
            TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient
        Else
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        End If
    End Sub

    ''' <summary>
    ''' This is the reverse pairing of TAB_Event_Click, so clicking either tab control keeps both
    ''' showing the same transient.
    ''' </summary>
    Private Sub TAB_TransientData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData.Click
        If TAB_TransientData_FirstTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        ElseIf TAB_TransientData_SecondTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_SecondEvent
        Else
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the list applies the new state, so at this point the new state
    ''' exists only in e.
    ''' </summary>
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        If e.Index < 0 Then Exit Sub
        Dim SetID, DAid As Integer
        ' NewValue is a CheckState. Converting it to Boolean gives False only for Unchecked, so
        ' Indeterminate also counts as in use.
        Dim UsageStatus As Boolean = e.NewValue

        SetID = (CType(LST_DesignAlerts.Items(e.Index), AFTListItem)).Value
        'since DA as defined are localized to the dataset of the file, get the global id.
        DAid = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(SetID)
        ' A set ID with no global index (result not above zero) leaves the junction unchanged, but
        ' the tab is still refreshed.
        If DAid > 0 Then
            Call JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAid, UsageStatus)
        End If
        ' e is passed because the item's checked state in the list still holds the old value.
        CheckDesignAlertsOnTab(e)
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        ' Each button passes its own mode to ListSelect: -1 for all, 0 for none and 1 for invert.
        ' The tab is refreshed after each one.
        CommonControls.ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        CommonControls.ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        CommonControls.ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' The manager dialog is modal and may change the set of alerts. After it closes, the list is
    ''' refilled and the junction's check marks are applied again.
    ''' </summary>
    Private Sub BTN_DAManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        Dim DA As Integer
        Dim DAdlog As New DesignAlertMgrFrm

        DAdlog.HideObjectList = True
        DAdlog.ShowDialog(Me)

        Dim DAIndex As Integer
        COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
        'Utility to check the Design Alert boxes for this Junction
        If CurrentJctIndex > 0 Then
            ' The junction's alerts are indexed from 1. Each one is matched to a list position
            ' through item data, and a negative result is skipped. For example, if the junction
            ' holds alerts 4 and 9 and only 4 is listed, only that item is checked.
            For DAIndex = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                DA = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex)(DAIndex))
                If (DA >= 0) Then
                    ' SetItemChecked raises ItemCheck when the state changes, so the handler above
                    ' records the usage again for each alert it checks.
                    LST_DesignAlerts.SetItemChecked(DA, True)
                End If
            Next
        End If

        ' This refreshes the tab after the list rebuild, whether or not a junction is current.
        CheckDesignAlertsOnTab()

    End Sub


End Class
