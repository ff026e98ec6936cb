' Gives the form's right-click pop-ups, grid context menu and design-alert checklist their
' behaviour. Holding the right button on a connected-pipe label shows a pipe tooltip, and
' releasing it hides the tooltip. The design-alert checklist is kept in step with the current
' junction (JctObj(CurrentJctIndex)): ticking an item updates that junction, and the bulk buttons
' and the manager dialog rebuild the ticks. Every path ends by calling CheckDesignAlertsOnTab so
' the tab reflects the new state.
Option Strict On
Option Explicit On

Imports C1.Win.C1Command
Imports C1.C1Report
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports MathNet.Numerics
Imports MathNet.Numerics.LinearAlgebra
Imports RENVEVIA.RTMath
Imports RENVEVIA
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1List
Imports DevExpress.XtraCharts
Imports System.Windows
Imports CodeBase.MathFunctions
Imports Northwoods.Go

Partial Friend Class ScreenForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Paired with the MouseDown handlers: the pipe tooltip is visible only while the right button
    ''' is held.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then

            ' CInt throws on label text that is not a number, such as an empty label; the empty
            ' Catch then means no tooltip appears.
            Try
                Dim tempnum As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Dim tempnum As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub
    Private Sub ScreenForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
    End Sub

    ''' <summary>
    ''' Right-click opens the shared edit menu at the click point; cancelling stops the grid from
    ''' handling the click itself.
    ''' </summary>
    Private Sub GRD_LossMultiplier_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_LossMultiplier.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(sender, System.Windows.Forms.Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Gives the in-cell editor the same menu, so right-click works while a cell is being edited
    ''' too.
    ''' </summary>
    Private Sub GRD_LossMultiplier_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor
        GRD_LossMultiplier.Editor.ContextMenuStrip = mEditGrid
    End Sub
    ''' <summary>
    ''' ItemCheck fires before the checked state changes, so the pending state is read from
    ''' e.NewValue and e is passed on for the tab check.
    ''' </summary>
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        If e.Index < 0 Then Exit Sub
        Dim SetID As Integer = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        ' Any state other than Unchecked (0) counts as in use, so Indeterminate also counts as on.
        Dim booValue As Boolean = (e.NewValue <> 0)
        Dim intDesignAlertIndex As Integer = DesignAlertMgr.GetDAIndexFromSetID(SetID)
        ' A set ID with no matching alert index (result 0 or less) changes nothing on the
        ' junction, but the tab is still rechecked.
        If intDesignAlertIndex > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(intDesignAlertIndex, booValue)
        End If
        CheckDesignAlertsOnTab(e)
    End Sub


    ''' <summary>
    ''' The selection code -1 is passed here, with 0 for None and 1 for Invert; the list changes
    ''' without running the ItemCheck path per item, so the tab is rechecked once afterwards.
    ''' </summary>
    Private Sub BTN_DAAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub
    Private Sub BTN_DAManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        ' Modal, with the object list hidden; it is disposed before the list is rebuilt from the
        ' manager's current alerts.
        Dim dam As New DesignAlertMgrFrm()
        dam.HideObjectList = True
        dam.ShowDialog(Me)
        dam.Dispose()
        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
        ' The rebuilt list has no ticks for this junction, so they are restored from the
        ' junction's own alert list, which is indexed from 1.
        If CurrentJctIndex > 0 Then
            For i As Integer = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                Dim idx As Integer = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex)(i))
                ' Alerts the junction still references but the rebuilt list no longer contains
                ' give -1 and are skipped.
                If idx >= 0 Then
                    LST_DesignAlerts.SetItemChecked(idx, True)
                End If
            Next
        End If
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()
    End Sub

End Class
