' Shows pipe popups from the junction form's pipe labels and keeps the junction's design-alert
' choices in step with a checked list. Pressing the right button on any of the four pipe labels
' reads a pipe number from a connected-pipe label and passes it to globalToolTipShow, anchored on
' that label. Releasing the right button hides the shared globalToolTip, so the popup stays up
' only while the button is held. Each design-alert handler ends by calling CheckDesignAlertsOnTab,
' and the loss-multiplier grid sends its right-clicks and its cell editor to the mEditGrid menu.
Partial Friend Class GeneralComponentForm
    Inherits System.Windows.Forms.Form

#Region " iCommonJunctionForm Implementation "
#End Region

#Region " Pipe Label Control Toop Tip "

    ''' <summary>
    ''' The pipe number is read from LBL_ConnectedPipe_Downstream, not from this caption label, and
    ''' the popup is anchored there too. The Text converts to Integer implicitly: "12" gives pipe
    ''' 12, while blank or non-numeric text throws and the empty catch leaves no popup.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Right Then Return
        Try
            Dim PipeIndex As Integer = LBL_ConnectedPipe_Downstream.Text
            Call globalToolTipShow(objtypesEnum.objtypePipe, _
                                   PipeIndex, _
                                   LBL_ConnectedPipe_Downstream, _
                                   GlobalMod.PopUpConstants.popupSelectData, _
                                   False)
        Catch EX As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Only a right-button release hides the popup, matching the MouseDown check; left or middle
    ''' releases leave it alone.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Return
        Call globalToolTip.Hide()
    End Sub

    ''' <summary>
    ''' Upstream twin of the downstream caption handler, using LBL_ConnectedPipe_Upstream for both
    ''' the pipe number and the popup anchor.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Right Then Return
        Try
            Dim PipeIndex As Integer = LBL_ConnectedPipe_Upstream.Text
            Call globalToolTipShow(objtypesEnum.objtypePipe, _
                                   PipeIndex, _
                                   LBL_ConnectedPipe_Upstream, _
                                   GlobalMod.PopUpConstants.popupSelectData, _
                                   False)
        Catch EX As Exception
        End Try
    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Return
        Call globalToolTip.Hide()
    End Sub

    ''' <summary>
    ''' Same result as pressing the caption label; CInt on the label text throws for a blank label,
    ''' and the catch then shows nothing.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Right Then Return
        Try
            Dim PipeIndex As Integer = LBL_ConnectedPipe_Downstream.Text

            Call globalToolTipShow(objtypesEnum.objtypePipe, _
                                   CInt(LBL_ConnectedPipe_Downstream.Text), _
                                   LBL_ConnectedPipe_Downstream, _
                                   GlobalMod.PopUpConstants.popupSelectData, _
                                   False)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Return
        Call globalToolTip.Hide()
    End Sub

    ''' <summary>
    ''' Upstream twin of the connected-downstream handler, with the same conversion and failure
    ''' path.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        If e.Button <> Windows.Forms.MouseButtons.Right Then Return
        Try
            Dim PipeIndex As Integer = LBL_ConnectedPipe_Upstream.Text

            Call globalToolTipShow(objtypesEnum.objtypePipe, _
                                   CInt(LBL_ConnectedPipe_Upstream.Text), _
                                   LBL_ConnectedPipe_Upstream, _
                                   GlobalMod.PopUpConstants.popupSelectData, _
                                   False)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Right Then Return
        Call globalToolTip.Hide()
    End Sub

#End Region

    ''' <summary>
    ''' Passes the whole form to CommonControls.SetFonts once, when it first loads.
    ''' </summary>
    Private Sub GeneralComponentForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call CommonControls.SetFonts(Me)
    End Sub

#Region " Design Alerts "
    ''' <summary>
    ''' Any button other than the right falls through to the grid's default mouse handling.
    ''' </summary>
    Private Sub GRD_LossMultiplier_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_LossMultiplier.BeforeMouseDown
        If e.Button <> System.Windows.Forms.MouseButtons.Right Then Exit Sub

        ' Show context menu
        mEditGrid.Show(sender, e.X, e.Y)

        ' Prevent row/column selection so copy and paste
        ' don't mess with the selection state
        e.Cancel = True
    End Sub
    ''' <summary>
    ''' Runs whenever the grid prepares a cell editor, so the editor control itself, not only the
    ''' grid, carries mEditGrid.
    ''' </summary>
    Private Sub GRD_LossMultiplier_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor
        ' Make sure we get copy and paste
        GRD_LossMultiplier.Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' Finds the toggled item's set ID in its AFTListItem Value, maps it to a design-alert index,
    ''' and stores the new state on the current junction. e.NewValue converts to Boolean, so any
    ''' state other than Unchecked becomes True. An index of 0 or less counts as not found: nothing
    ''' is stored, but the tab marker is still refreshed.
    ''' </summary>
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        ' A negative index has no item behind it, so the handler returns before reading the list.
        If e.Index < 0 Then Exit Sub

        Dim StandardId As Integer = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        Dim DAIndex As Integer
        Dim Selected As Boolean = e.NewValue
        DAIndex = DesignAlertMgr.GetDAIndexFromSetID(StandardId)
        If DAIndex > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, Selected)
        End If
        ' The list still shows the old check state for this item, so the tab marker counts it from e.
        CheckDesignAlertsOnTab(e)
    End Sub

    ''' <summary>
    ''' Called without an argument, so the marker reads the list's current check states.
    ''' </summary>
    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' Each of the three buttons passes a different mode to CommonControls.ListSelect. It refreshes
    ''' the marker only after the whole list has changed.
    ''' </summary>
    Private Sub BTN_DAAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        Call CommonControls.ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub
    Private Sub BTN_DANone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        Call CommonControls.ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub
    Private Sub BTN_DAInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        Call CommonControls.ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub


    ''' <summary>
    ''' Opens the manager modally with its object list hidden, then refills LST_DesignAlerts,
    ''' because the set of alerts may have changed.
    ''' </summary>
    Private Sub BTN_DAManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        Dim DesignAlertMgrFrm As New DesignAlertMgrFrm
        Dim DesignAlert As Integer
        Dim DAIndex As Integer
        DesignAlertMgrFrm.HideObjectList = True
        DesignAlertMgrFrm.ShowDialog(Me)
        ' ShowDialog does not dispose the form when it closes, so it is released here once the
        ' dialog returns.
        DesignAlertMgrFrm.Dispose()
        Call DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
        If Me.CurrentJctIndex > 0 Then
            ' Stored alerts are 1-based, from 1 to NumDesignAlerts. If CurrentJctIndex is 0 or
            ' less, the freshly filled list is left unchecked.
            For DesignAlert = 1 To JctObj(Me.CurrentJctIndex).NumDesignAlerts
                DAIndex = CommonControls.Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(Me.CurrentJctIndex)(DesignAlert))
                ' A stored ID that is no longer in the refilled list gives a negative index and is
                ' skipped, so no check is restored for it.
                If DAIndex >= 0 Then
                    LST_DesignAlerts.SetItemChecked(DAIndex, True)
                End If
            Next
        End If
        CheckDesignAlertsOnTab()

    End Sub
#End Region

End Class
