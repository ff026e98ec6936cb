' Handles editing, validation and layout on a check valve junction's form. Grid ValidateEdit
' handlers accept blank or numeric cells and reject other text. The constants grid's AfterEdit
' writes parameter types, units and curve-fit constants into FormJctObj.SpecificJunctionType and
' then redraws the curve with DisplaySpecWinCurveData. The inertia model radio buttons switch
' which frames are visible and clear inputs that belong to the other models. Leave handlers
' range-check the disk and spring text boxes. Constants-grid edits run in a fixed order:
' BeforeEdit fills the combo list, ComboCloseUp stores NewGridComboIndex, and AfterEdit applies
' it.
Imports System.Math
Imports CodeBase.CommonNumbers
Imports CodeBase.CommonStrings
Imports CodeBase.GlobalMod
Imports CodeBase.WORKMOD
Imports CodeBase.COMPDATA

Partial Friend Class CheckValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    ' Magnitude check of CheckParameterMagnitude for values that must be above the minimum.
    Private Const Above As Integer = magnitudeValueTypeEnum.magnitudeGreaterThan

    ' Cost levels of OptimizeFlag (GlobalMod.optlevelEnum) for the FRM_Sizing options: no cost,
    ' cost report only, cost included.
    Private Enum CheckValveOptEnum
        ''' <summary>
        ''' Each member takes its value from the matching optlevelEnum member, so it compares
        ''' directly with a stored OptimizeFlag.
        ''' </summary>
        DiameterOnly = optlevelEnum.optlevelNone
        LossMultiplier = optlevelEnum.optlevelCostReportOnly
        Cv = optlevelEnum.optlevelCostInObjective
    End Enum

    ''' <summary>
    ''' Checks a cell before the loss multiplier grid commits it. A blank cell is accepted and text
    ''' that is not a number is rejected. A numeric entry is range-checked by column: column 1 and
    ''' column 2 must be above zero. Column 3 is checked only for some loss model options. Setting
    ''' Cancel to True keeps the editor open on the bad value.
    ''' </summary>
    Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit

        Dim ErrStr As String
        Dim EntryOK As Boolean
        ErrStr = ""
        With GRD_LossMultiplier
            ' Nothing is checked for a blank cell; it falls through to Cancel = False, so the cell
            ' can be emptied.
            If Len(.EditText) = 0 Then
                'Case of blank entry
            ElseIf Not IsNumeric(.EditText) Then
                ErrStr = "Only real numbers are allowed."
                ErrStr = ErrStr & " Please enter a new value."
                MsgBox(ErrStr, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
                eventArgs.Cancel = True
                Exit Sub
            Else
                'textbox data holds the number so that we can check it with the standard
                ' CheckParameterMagnitude sets the flag False when it rejects the entry.
                EntryOK = True
                TXT_Check.Text = .EditText
                'validate text
                Select Case eventArgs.Col
                    ' Example: entering 0 in column 1 fails the "above 0.0" test, so EntryOK comes
                    ' back False and the edit is cancelled below.
                    Case 1
                        CommonControls.CheckParameterMagnitude(TXT_Check, "Diameter", 0.0, Above, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, EntryOK)
                    Case 2
                        CommonControls.CheckParameterMagnitude(TXT_Check, "Multiplier", 0.0, Above, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, EntryOK)
                    Case 3
                        ' Column 3 is range-checked only when FRM_LossModel has option 0, 1 or 7
                        ' selected; for any other option, any numeric value is accepted.
                        Select Case CommonControls.GetOption(FRM_LossModel, -1)
                            Case 0, 1, 7
                                ' The parameter name comes from the column 3 header cell, so the
                                ' message uses whatever heading the current loss model has given
                                ' that column.
                                CommonControls.CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 3), 0.0, _
                                                         Above, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, EntryOK)
                        End Select
                End Select

                If Not EntryOK Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If
            ' Reached for a blank entry and for a number that passes its column's check.
            eventArgs.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' Validates curve-fit constant cells. Rows below 4 return at once and are not checked here.
    ''' Text that is not a number shows a message and keeps the editor open.
    ''' </summary>
    Private Sub GRD_Constants_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_Constants.ValidateEdit

        Dim ErrStr As String
        Dim i As Integer
        Dim objtypeProcess As Integer
        If eventArgs.Row < 4 Then Exit Sub
        With GRD_Constants
            If Len(.EditText) = 0 Then
                ' A blank constant is turned into "0", so the CSingle(.Text) in
                ' GRD_Constants_AfterEdit always gets a number.
                .EditText = "0"
            ElseIf Not IsNumeric(.EditText) Then
                ErrStr = "Only real numbers are allowed for constants."
                ErrStr = ErrStr & " Please enter a new constant."
                MsgBox(ErrStr, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
                eventArgs.Cancel = True
                Exit Sub
            End If
            objtypeProcess = .RowData(eventArgs.Row)
            i = Int(objtypeProcess / 100)
            eventArgs.Cancel = False
        End With
    End Sub

    ''' <summary>
    ''' Column 0 cannot be edited; cancelling here keeps the editor from opening there, so only the
    ''' data columns take input.
    ''' </summary>
    Private Sub GRD_TransientData_OpeningTransient_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_OpeningTransient.BeforeEdit
        If eventArgs.Col < 1 Then
            eventArgs.Cancel = True
            Exit Sub
        End If

    End Sub

    Private Sub GRD_TransientData_ClosingTransient_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_ClosingTransient.BeforeEdit

        If eventArgs.Col < 1 Then
            eventArgs.Cancel = True
            Exit Sub
        End If

    End Sub

    Private Sub GRD_TransientData_OpeningTransient_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_OpeningTransient.KeyDownEdit

    End Sub

    Private Sub GRD_TransientData_ClosingTransient_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_ClosingTransient.KeyDownEdit

    End Sub

    ''' <summary>
    ''' Checks opening transient cells: a blank or numeric entry is accepted and anything else is
    ''' rejected. No range check is made, so negative numbers pass.
    ''' </summary>
    Private Sub GRD_TransientData_OpeningTransient_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_OpeningTransient.ValidateEdit

        Dim ErrStr As String
        With GRD_TransientData_OpeningTransient
            If Len(.EditText) = 0 Then
                'Case of blank entry
            ElseIf Not IsNumeric(.EditText) Then
                ErrStr = "Only real numbers are allowed."
                ErrStr = ErrStr & " Please enter a new value."
                MsgBox(ErrStr, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
                eventArgs.Cancel = True
                ' Jumps past Cancel = False, so the cancel set above stays in force.
                GoTo get_out
            End If
            eventArgs.Cancel = False
        End With
get_out:
    End Sub

    ''' <summary>
    ''' Applies the same rule to the closing transient grid: a blank or numeric entry is accepted
    ''' and other text is rejected.
    ''' </summary>
    Private Sub GRD_TransientData_ClosingTransient_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_ClosingTransient.ValidateEdit

        Dim ErrStr As String
        With GRD_TransientData_ClosingTransient
            If Len(.EditText) = 0 Then
                'Case of blank entry
            ElseIf Not IsNumeric(.EditText) Then
                ErrStr = "Only real numbers are allowed."
                ErrStr = ErrStr & " Please enter a new value."
                MsgBox(ErrStr, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
                eventArgs.Cancel = True
                GoTo get_out
            End If
            eventArgs.Cancel = False
        End With
get_out:
    End Sub

    ''' <summary>
    ''' On a right-click, shows the data popup for the pipe whose number is in
    ''' LBL_ConnectedPipe_Downstream. If the label is empty or not an integer, CInt throws and the
    ''' empty Catch means no popup appears.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown

        'Check to see if it is the right mouse button
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim mObjectNumber As Integer
                mObjectNumber = CInt(LBL_ConnectedPipe_Downstream.Text)

                globalToolTipShow(objtypesEnum.objtypePipe, mObjectNumber, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hides the popup when the right button is released, so the popup stays only while the button
    ''' is held.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp

        'Try to hide the globalToolTip
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then

            globalToolTip.Hide()

        End If
    End Sub

    ''' <summary>
    ''' Does the same as the downstream handler for the upstream pipe number label.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown

        'Check to see if it is the right mouse button
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim mObjectNumber As Integer
                mObjectNumber = CInt(LBL_ConnectedPipe_Upstream.Text)

                globalToolTipShow(objtypesEnum.objtypePipe, mObjectNumber, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp

        'Try to hide the globalToolTip
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then

            globalToolTip.Hide()

        End If
    End Sub

    ''' <summary>
    ''' Right-clicking the number label itself shows the same popup as right-clicking
    ''' LBL_DownstreamPipe.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown

        'Check to see if it is the right mouse button
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim mObjectNumber As Integer
                mObjectNumber = CInt(LBL_ConnectedPipe_Downstream.Text)
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp

        'Try to hide the globalToolTip
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then

            globalToolTip.Hide()

        End If
    End Sub

    ''' <summary>
    ''' Mirrors the downstream number label handler for the upstream connected pipe.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown

        'Check to see if it is the right mouse button
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim mObjectNumber As Integer
                mObjectNumber = CInt(LBL_ConnectedPipe_Upstream.Text)
                globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp

        'Try to hide the globalToolTip
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then

            globalToolTip.Hide()

        End If
    End Sub

    ''' <summary>
    ''' A right-click shows the shared mEditGrid menu at the cursor. Setting Cancel to True stops
    ''' the grid's own mouse handling, so the right-click does not move the selection or start an
    ''' edit.
    ''' </summary>
    Private Sub GRD_TransientData_OpeningTransient_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_OpeningTransient.BeforeMouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(eventSender, System.Windows.Forms.Control), eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Gives the in-cell editor the same context menu, so a right-click while typing offers the
    ''' same commands as a right-click on the grid.
    ''' </summary>
    Private Sub GRD_TransientData_OpeningTransient_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_OpeningTransient.SetupEditor
        CType(Me.GRD_TransientData_OpeningTransient, C1.Win.C1FlexGrid.C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' Shows the shared mEditGrid menu when the closing transient grid is right-clicked.
    ''' </summary>
    Private Sub GRD_TransientData_ClosingTransient_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_ClosingTransient.BeforeMouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(eventSender, System.Windows.Forms.Control), eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_ClosingTransient_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_ClosingTransient.SetupEditor
        CType(Me.GRD_TransientData_ClosingTransient, C1.Win.C1FlexGrid.C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' The reopen option is enabled only while the Closed special condition is selected; 1 and 0
    ''' convert to True and False.
    ''' </summary>
    Private Sub OPT_SpecialCondition_Closed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SpecialCondition_Closed.CheckedChanged
        'The .checked property of the component will contain the correct values(true if selected false if not)

        If OPT_SpecialCondition_Closed.Checked Then
            CHK_AllowReopen.Enabled = 1
        Else
            CHK_AllowReopen.Enabled = 0
        End If

    End Sub

    ''' <summary>
    ''' Changes the Closed option's caption to say whether a closed valve may reopen.
    ''' </summary>
    Private Sub CHK_AllowReopen_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_AllowReopen.CheckedChanged

        If CHK_AllowReopen.Checked Then
            OPT_SpecialCondition_Closed.Text = "Closed (can reopen)"
        Else
            OPT_SpecialCondition_Closed.Text = "Closed (stays closed)"
        End If

    End Sub

    ''' <summary>
    ''' Updates the junction's stored design alert usage when the user ticks or unticks a list item.
    ''' ItemCheck fires before the list's checked state changes. NewValue, a CheckState, therefore
    ''' gives the new state, and the event args are passed on to CheckDesignAlertsOnTab.
    ''' </summary>
    Private Sub LST_DesignAlerts_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck

        ' A negative index has no item behind it, so it is ignored.
        If eventArgs.Index < 0 Then Exit Sub

        Dim SetID As Integer = DirectCast(DirectCast(Me.LST_DesignAlerts, AFTCheckedListBox).Items(eventArgs.Index), AFTListItem).Value
        Dim DAIndex As Integer
        Dim mDAChecked As Boolean

        'Set the DA Checked flag.
        mDAChecked = eventArgs.NewValue

        ' The list item holds a set ID, which is mapped to the manager's index. An index of 0 or
        ' less is not applied to the junction.
        DAIndex = DesignAlertMgr.GetDAIndexFromSetID(SetID)
        If DAIndex > 0 Then JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, mDAChecked)

        Me.CheckDesignAlertsOnTab(eventArgs)

    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        Me.CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' Each of the three list buttons below calls CommonControls.ListSelect with its own code: -1
    ''' from All, 0 from None and 1 from Invert. After the call, CheckDesignAlertsOnTab is run
    ''' again.
    ''' </summary>
    Private Sub BTN_DAAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAAll.Click

        CommonControls.ListSelect(-1, Me.LST_DesignAlerts, True)
        Me.CheckDesignAlertsOnTab()

    End Sub

    Private Sub BTN_DANone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DANone.Click
        CommonControls.ListSelect(0, Me.LST_DesignAlerts, True)
        Me.CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAInvert.Click
        CommonControls.ListSelect(1, Me.LST_DesignAlerts, True)
        Me.CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' Opens the design alert manager modally. The checked list is rebuilt afterwards because sets
    ''' may have been added or removed there. The items matching the junction's stored set IDs are
    ''' then ticked again. A stored ID whose item is no longer found gives a negative position and
    ''' is skipped.
    ''' </summary>
    Private Sub BTN_DAManager_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAManager.Click
        Dim mPos As Integer
        Dim mfrmDesignAlerts As DesignAlertMgrFrm
        Dim i As Integer

        mfrmDesignAlerts = New DesignAlertMgrFrm()
        mfrmDesignAlerts.HideObjectList = True
        mfrmDesignAlerts.ShowDialog(Me)

        DesignAlertMgr.FillDesignAlertCheckedList(Me.LST_DesignAlerts, 23, True)
        ' A CurrentJctIndex of 0 or less has no junction to read set IDs from, so the list is left
        ' fully unchecked.
        If CurrentJctIndex > 0 Then
            For i = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                mPos = CommonControls.Find_ListBox_ItemData_ListIndex(Me.LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(i))
                If mPos >= 0 Then
                    Me.LST_DesignAlerts.SetItemChecked(mPos, True)
                End If
            Next i
        End If

        'check the tab
        CheckDesignAlertsOnTab()
    End Sub


    ''' <summary>
    ''' Sets up the form for the swing check inertia model. CheckedChanged also fires on the option
    ''' being unselected, so the handler returns unless this option is now checked. This keeps the
    ''' setup from running twice per switch.
    ''' </summary>
    Private Sub OPT_Inertia_SwingCheck_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Inertia_SwingCheck.CheckedChanged
        If Me.OPT_Inertia_SwingCheck.Checked = False Then Exit Sub

        Me.FRM_CloseVelocity.Visible = False
        Me.FRM_DeltaPressure.Visible = False

        Me.FRM_SwingCheck_Model.Visible = True
        Me.FRM_ValveCvData.Visible = True

        Me.LBL_DynamicPerf.Visible = False
        Me.PIC_DynamicPerf.Visible = False

        Me.LBL_ThorleyReference.Visible = False
        Me.CMB_DynPerformance.Visible = False

        ' The Cv data frame is moved to a fixed spot, the same one set by the traditional model.
        Me.FRM_ValveCvData.Left = 408

        Me.FRM_ValveCvData.Top = 6
        Me.FRM_ValveCvData.Text = "Valve Loss vs. Θ Data"
        Me.LoadValveCvDataGridHeaders()
        ' Clearing the transient grids removes their headers too, so the headers are loaded again
        ' right after.
        Me.GRD_TransientData_OpeningTransient.Clear()
        Me.GRD_TransientData_ClosingTransient.Clear()
        Me.LoadTransientGridHeaders()

        CommonControls.EnableControlsInContainer(Me, _FRM_TabFolder_1, False, False, True)

        ' K constant is disabled for this model, so a selected K constant is switched to Cv and
        ' its loss value cleared. Otherwise a choice would remain that the user can no longer
        ' change.
        If OPT_Loss_KConstant.Checked Then
            OPT_Loss_Cv.Checked = True
            TXT_Loss.Text = ""
        End If
        OPT_Loss_KConstant.Enabled = False

        ' Only horizontal orientation is allowed here; the angle combo is emptied and locked so no
        ' stale angle remains.
        OPT_ValveOrientation_Horizontal.Checked = True
        CMB_ValveOrientationAngle.Text = ""
        CMB_ValveOrientationAngle.Enabled = False

        ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Sets up the form for the traditional model. The close velocity and pressure difference
    ''' frames are shown, and the pressure frame is lined up under the loss model frame's left edge
    ''' at the close velocity frame's top. Controls in the tab folder are re-enabled, K constant
    ''' becomes selectable again, and the swing check disk and spring inputs are blanked.
    ''' </summary>
    Private Sub OPT_Inertia_Traditional_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Inertia_Traditional.CheckedChanged
        If Me.OPT_Inertia_Traditional.Checked = False Then Exit Sub

        Me.FRM_CloseVelocity.Visible = True
        Me.FRM_DeltaPressure.Visible = True
        Me.FRM_SwingCheck_Model.Visible = False
        Me.FRM_ValveCvData.Visible = False
        Me.LBL_DynamicPerf.Visible = False
        Me.PIC_DynamicPerf.Visible = False
        Me.LBL_ThorleyReference.Visible = False
        Me.CMB_DynPerformance.Visible = False
        Me.FRM_DeltaPressure.Left = FRM_LossModel.Left
        Me.FRM_DeltaPressure.Top = FRM_CloseVelocity.Top

        Me.FRM_ValveCvData.Left = 408

        Me.FRM_ValveCvData.Top = 6

        Me.OPT_Loss_KConstant.Enabled = True
        CommonControls.EnableControlsInContainer(Me, _FRM_TabFolder_1, True, False, True)

        Me.TXT_DiskInertia.Text = ""
        Me.TXT_LengthToCG.Text = ""
        Me.TXT_DiskArea.Text = ""
        Me.TXT_DiskWeight.Text = ""
        Me.TXT_SpringConstant.Text = ""

        Me.FRM_ValveCvData.Text = "Valve Loss vs. Θ Data"
        Me.LoadValveCvDataGridHeaders()

    End Sub

    ''' <summary>
    ''' Sets up the form for the deceleration model, which uses the dynamic performance picture and
    ''' combo. The close velocity and disk inputs from the other models are blanked, and the
    ''' transient grids are reset with fresh headers.
    ''' </summary>
    Private Sub OPT_Inertia_Decelerate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Inertia_Decelerate.CheckedChanged
        If Me.OPT_Inertia_Decelerate.Checked = False Then Exit Sub

        Me.FRM_CloseVelocity.Visible = False
        Me.FRM_DeltaPressure.Visible = False
        Me.FRM_SwingCheck_Model.Visible = False
        Me.FRM_ValveCvData.Visible = False
        Me.LBL_DynamicPerf.Visible = True
        Me.PIC_DynamicPerf.Visible = True
        Me.LBL_ThorleyReference.Visible = True
        Me.CMB_DynPerformance.Visible = True
        Me.OPT_Loss_KConstant.Enabled = True

        Me.GRD_TransientData_OpeningTransient.Clear()
        Me.GRD_TransientData_ClosingTransient.Clear()
        Me.LoadTransientGridHeaders()

        CommonControls.EnableControlsInContainer(Me, _FRM_TabFolder_1, False, False, True)

        Me.TXT_CloseVelocity.Text = ""
        Me.TXT_DiskInertia.Text = ""
        Me.TXT_LengthToCG.Text = ""
        Me.TXT_DiskArea.Text = ""
        Me.TXT_DiskWeight.Text = ""
        Me.TXT_SpringConstant.Text = ""

        'Make sure Swing Check Model is visible for SWING-CHECK
        If Me.CMB_DynPerformance.SelectedIndex = 6 Then
            Me.FRM_ValveCvData.Visible = True
            Me.PIC_DynamicPerf.Visible = False
            Me.LBL_ThorleyReference.Visible = False
        Else
            Me.FRM_ValveCvData.Visible = False
            Me.PIC_DynamicPerf.Visible = True
            Me.LBL_ThorleyReference.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Copies the Cv vs. Θ grid into FormJctObj.JCheckValve. The stored data is cleared first, so
    ''' rows deleted from the grid do not survive. A row is sent only when its column 1 is numeric.
    ''' Its column 2 value goes with it. If column 2 is not numeric, special output flag 3 is stored
    ''' instead after converting it through ToSTR.
    ''' </summary>
    Private Sub TransferValveCvData()
        Dim iAngle As Integer
        Dim SpecOutputFlag As Integer
        Dim tValveCvData(2) As Single
        Dim iParamCol As Integer
        Dim iRow As Integer

        ' With iAngle = 2 the inner loop reads only column 2, which fills element 2 of
        ' tValveCvData; elements 0 and 1 are not used.
        iAngle = 2

        With Me.GRD_CvVsTheta

            'Clear all the current Valve Cv vs. Theta data
            FormJctObj.JCheckValve.ClearAllValveCvData()

            For iRow = 1 To .Rows - 1
                If IsNumeric(.TextMatrix(iRow, 1)) Then
                    For iParamCol = 2 To iAngle
                        If IsNumeric(.TextMatrix(iRow, iParamCol)) Then
                            tValveCvData(iParamCol) = CSingle(.TextMatrix(iRow, iParamCol))
                        Else
                            SpecOutputFlag = 3
                            tValveCvData(iParamCol) = _
                                     CSingle(ToSTR(COMMON.GetSpecialOutputFlags(SpecOutputFlag)))
                        End If
                    Next iParamCol
                    ' Example: a row holding 30 and 2.5 calls AddValveCvData(30, 2.5); a row whose
                    ' column 1 is blank is skipped entirely.
                    FormJctObj.JCheckValve.AddValveCvData(CSingle(.TextMatrix(iRow, 1)), tValveCvData(2))
                End If 'isNumeric(.TextMatrix(iRow, 1))
            Next iRow
        End With
    End Sub


    ''' <summary>
    ''' Checks disk inertia when focus leaves the box. An empty box is allowed, and zero is
    ''' accepted. OrElse keeps CSingle from running on text that is not a number. On failure the box
    ''' gets focus again with all its text selected for retyping; this happens only when the box is
    ''' enabled and visible.
    ''' </summary>
    Private Sub TXT_DiskInertia_Leave(ByVal eventSender As Object, ByVal eventargs As EventArgs) Handles TXT_DiskInertia.Leave
        Dim ErrString As String

        'Must be greater than or equal to zero
        If Len(TXT_DiskInertia.Text) > 0 Then
            If Not IsNumeric(TXT_DiskInertia.Text) OrElse CSingle(TXT_DiskInertia.Text) < 0 Then
                ErrString = "Disk Inertia must be greater than or equal to zero."
                MsgBox(ErrString, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
                With TXT_DiskInertia
                    If .Enabled And .Visible Then
                        If .Enabled And .Visible Then .Focus()
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End If
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Applies the same Leave check to disk area, except that zero fails too: "0" shows the
    ''' message, while "0.5" passes.
    ''' </summary>
    Private Sub TXT_DiskArea_Leave(ByVal eventSender As Object, ByVal eventargs As EventArgs) Handles TXT_DiskArea.Leave
        Dim ErrString As String

        'Must be greater than zero
        If Len(TXT_DiskArea.Text) > 0 Then
            If Not IsNumeric(TXT_DiskArea.Text) OrElse CSingle(TXT_DiskArea.Text) <= 0 Then
                ErrString = "Disk Area must be greater than zero."
                MsgBox(ErrString, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
                With TXT_DiskArea
                    If .Enabled And .Visible Then
                        If .Enabled And .Visible Then .Focus()
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End If
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disk weight must be strictly positive; an empty box is allowed.
    ''' </summary>
    Private Sub TXT_DiskWeight_Leave(ByVal eventSender As Object, ByVal eventargs As EventArgs) Handles TXT_DiskWeight.Leave
        Dim ErrString As String

        'Must be greater than zero
        If Len(TXT_DiskWeight.Text) > 0 Then
            If Not IsNumeric(TXT_DiskWeight.Text) OrElse CSingle(TXT_DiskWeight.Text) <= 0 Then
                ErrString = "Disk Weight must be greater than zero."
                MsgBox(ErrString, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
                With TXT_DiskWeight
                    If .Enabled And .Visible Then
                        If .Enabled And .Visible Then .Focus()
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End If
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' The distance to the disk's center of gravity must be strictly positive; an empty box is
    ''' allowed.
    ''' </summary>
    Private Sub TXT_LengthToCG_Leave(ByVal eventSender As Object, ByVal eventargs As EventArgs) Handles TXT_LengthToCG.Leave
        Dim ErrString As String

        'Must be greater than zero
        If Len(TXT_LengthToCG.Text) > 0 Then
            If Not IsNumeric(TXT_LengthToCG.Text) OrElse CSingle(TXT_LengthToCG.Text) <= 0 Then
                ErrString = "Distance to disk center of gravity must be greater " & _
                 "than zero."
                MsgBox(ErrString, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
                With TXT_LengthToCG
                    If .Enabled And .Visible Then
                        If .Enabled And .Visible Then .Focus()
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End If
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the spring constant on Leave. Any number at or below 0.000001 is replaced by "0.0",
    ''' negatives included. The closed-valve torque is blanked at the same time, since a zero spring
    ''' constant requires zero torque. Example: "-5" becomes "0.0", so the negative check below then
    ''' catches only text that is not a number.
    ''' </summary>
    Private Sub TXT_SpringConstant_Leave(ByVal eventSender As Object, ByVal eventargs As EventArgs) Handles TXT_SpringConstant.Leave
        Dim ErrString As String

        'Must be greater than/equal to zero
        If Len(TXT_SpringConstant.Text) > 0 Then
            'set the Spring Constant to zero as is close to zero (See bug #540)
            If IsNumeric(TXT_SpringConstant.Text) AndAlso CSingle(TXT_SpringConstant.Text) <= 0.000001 Then
                TXT_SpringConstant.Text = "0.0"
                If Len(TXT_ValveClosedTorque.Text) > 0 Then TXT_ValveClosedTorque.Text = ""
            End If

            If Not IsNumeric(TXT_SpringConstant.Text) OrElse CSingle(TXT_SpringConstant.Text) < 0 Then
                ErrString = "Spring Constant must be greater than or equal to zero."
                MsgBox(ErrString, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
                With TXT_SpringConstant
                    If .Enabled And .Visible Then
                        If .Enabled And .Visible Then .Focus()
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End If
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the spring torque with the valve closed. The torque is first snapped to "0.0" at or
    ''' below 0.000001, then cross-checked against the spring constant, then checked for being
    ''' non-negative. Example: a spring constant of "0.0" and a torque of "5" give the cross-check
    ''' message. An empty or non-numeric spring constant skips the cross-check.
    ''' </summary>
    Private Sub TXT_ValveClosedTorque_Leave(ByVal eventSender As Object, ByVal eventargs As EventArgs) Handles TXT_ValveClosedTorque.Leave
        Dim ErrString As String

        'Must be greater than zero
        If Len(TXT_ValveClosedTorque.Text) > 0 Then
            'set the spring torque to zero if less than a tolerance (See bug #540)
            If IsNumeric(TXT_ValveClosedTorque.Text) AndAlso CSingle(TXT_ValveClosedTorque.Text) <= 0.000001 Then
                TXT_ValveClosedTorque.Text = "0.0"

            End If


            'if the Spring Constant is zero, then the Valv Closed torque must be too!
            If IsNumeric(TXT_SpringConstant.Text) AndAlso CSingle(TXT_SpringConstant.Text) < 0.000001 AndAlso IsNumeric(TXT_ValveClosedTorque.Text) AndAlso _
              CSingle(TXT_ValveClosedTorque.Text) > 0.000001 Then
                ErrString = "If the Spring Constant is zero, then the Spring Torque " & _
                 "With Valve Closed must also be zero."
                MsgBox(ErrString, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
                With TXT_ValveClosedTorque
                    If .Enabled And .Visible Then
                        If .Enabled And .Visible Then .Focus()
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End If
                End With
            End If


            ' Since numeric values at or below the tolerance were already set to "0.0", only text
            ' that is not a number reaches this message.
            If Not IsNumeric(TXT_ValveClosedTorque.Text) OrElse CSingle(TXT_ValveClosedTorque.Text) < 0 Then
                ErrString = "Spring torque when valve is closed must be greater " & _
                 "than or equal to zero."
                MsgBox(ErrString, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, AFTAppName)
                With TXT_ValveClosedTorque
                    If .Enabled And .Visible Then
                        If .Enabled And .Visible Then .Focus()
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End If
                End With
            End If
        End If
    End Sub

	''' <summary>
	''' Applies a committed constants-grid edit to FormJctObj.SpecificJunctionType and redraws the
	''' curve. The row's RowData decides what the cell holds. Parameter rows use NewGridComboIndex,
	''' stored by ComboCloseUp, as the new type. Clearing RowOnFocusConst and ColOnFocusConst first
	''' lets the next BeforeEdit start fresh.
	''' </summary>
	Private Sub GRD_Constants_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.AfterEdit
		RowOnFocusConst = 0
		ColOnFocusConst = 0
		
		With GRD_Constants
			
			Select Case .RowData(eventArgs.Row)
				
				Case GridDataType.gridDataTypeFlowParameter
                    ' Only a real change of flow type rewrites the units: the unit cell directly
                    ' below gets that type's preferred unit, or "None" for a Reynolds number, and
                    ' the same text is saved as FlowUnits.
                    If FormJctObj.SpecificJunctionType.FlowType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.FlowType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.FlowType
                            Case FlowTypeEnum.TYPE_VOLFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(4)
                            Case FlowTypeEnum.TYPE_MASSFLOW
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(5)
                            Case FlowTypeEnum.TYPE_VELOCITY
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(3)
                            Case FlowTypeEnum.TYPE_REYNOLDS
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = "None"
                        End Select

                        FormJctObj.SpecificJunctionType.FlowUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If

					' A parameter change redraws both displays 2 and 3, while a unit-only change
					' redraws display 2 only.
					DisplaySpecWinCurveData((Me), FormJctObj, 2)
					DisplaySpecWinCurveData((Me), FormJctObj, 3)
					
				Case GridDataType.gridDataTypeFlowUnits
					
                    FormJctObj.SpecificJunctionType.FlowUnits = .Text
					DisplaySpecWinCurveData((Me), FormJctObj, 2)
					
				Case GridDataType.gridDataTypePressureParameter
					
                    ' A pressure type change likewise writes its preferred unit into the cell
                    ' below and saves it as PressureUnits.
                    If FormJctObj.SpecificJunctionType.PressureType <> NewGridComboIndex Then
                        FormJctObj.SpecificJunctionType.PressureType = NewGridComboIndex
                        Select Case FormJctObj.SpecificJunctionType.PressureType
                            Case PressureTypeEnum.TYPE_HGL
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(0)
                            Case PressureTypeEnum.TYPE_PRESSURE
                                .TextMatrix(eventArgs.Row + 1, eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(11)
                        End Select
                        FormJctObj.SpecificJunctionType.PressureUnits = .TextMatrix(eventArgs.Row + 1, eventArgs.Col)
                    End If

					DisplaySpecWinCurveData((Me), FormJctObj, 2)
					DisplaySpecWinCurveData((Me), FormJctObj, 3)
					
				Case GridDataType.gridDataTypePressureUnits
                    FormJctObj.SpecificJunctionType.PressureUnits = .Text
					DisplaySpecWinCurveData((Me), FormJctObj, 2)
					
				' Rows at or above GridDataTypeLossConstants hold curve-fit constants. The
				' constant's index is the RowData minus that base, e.g. base + 2 stores into
				' CurveFitConstant(2). A MaxGraphX of zero or less is reset to 50 before the axis
				' box is filled, so the redraw has a positive axis limit.
				Case Is >= GridDataType.GridDataTypeLossConstants
                    With FormJctObj.SpecificJunctionType
                        If .MaxGraphX <= 0 Then .MaxGraphX = 50
                        If .MaxGraphX > 0 Then TXT_MaxAxisValue.Text = ToSTR(.MaxGraphX)
                    End With
                    FormJctObj.SpecificJunctionType.CurveFitConstant((.RowData(eventArgs.Row) - GridDataType.GridDataTypeLossConstants)) = CSingle(.Text)
					DisplaySpecWinCurveData((Me), FormJctObj, 2)
					
			End Select
			
		End With
	End Sub
	
	''' <summary>
	''' Locks column 0 and any row whose RowData is 0 or less, clearing the stored focus cell. For
	''' an editable cell, ComboList is emptied so it edits as plain text by default. Column 1 of
	''' parameter and unit rows then gets a combo list from GetGridPipeString. Unit lists are built
	''' for the current flow or pressure type, so they match the parameter chosen in the row above.
	''' </summary>
	Private Sub GRD_Constants_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.BeforeEdit
        If (eventArgs.Col < 1) Or GRD_Constants.RowData(eventArgs.Row) <= 0 Then
            ColOnFocusConst = 0
            RowOnFocusConst = 0
            eventArgs.Cancel = True
        Else
            GRD_Constants.ComboList = ""
            If eventArgs.Col = 1 Then
                With GRD_Constants
                    Select Case .RowData(eventArgs.Row)
                        Case GridDataType.gridDataTypeFlowParameter
                            GRD_Constants.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), 0, False, False)
                        Case GridDataType.gridDataTypeFlowUnits
                            'maybe flowtype should be part of constant data type
                            'flowtype should be current flowtype for current constant type
                            'I have to pass the constant index to the advisor because that's the constant
                            'column that I'm working with. Then the flowtype function will
                            'have to translate constant index to current flow index.
                            GRD_Constants.ComboList = GetGridPipeString(CInt(.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.FlowType, False, False)
                        Case GridDataType.gridDataTypePressureParameter
                            GRD_Constants.ComboList = GetGridPipeString((.RowData(eventArgs.Row)), 0, False, False)
                        Case GridDataType.gridDataTypePressureUnits
                            GRD_Constants.ComboList = GetGridPipeString((.RowData(eventArgs.Row)), FormJctObj.SpecificJunctionType.PressureType, False, False)
                    End Select
                End With
            End If
        End If
	End Sub

    ''' <summary>
    ''' Saves the chosen combo index before AfterEdit runs, because AfterEdit compares it with the
    ''' stored flow or pressure type.
    ''' </summary>
    Private Sub GRD_Constants_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp
        NewGridComboIndex = GRD_Constants.ComboIndex
    End Sub

    Private Sub GRD_Constants_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_Constants.KeyDownEdit

    End Sub

    ''' <summary>
    ''' Clearing the stored cell lets the next BeforeEdit open a new editor.
    ''' </summary>
    Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub

    ''' <summary>
    ''' Records the cell on the first BeforeEdit and calls EditCell, so the editor opens at once on
    ''' that cell.
    ''' </summary>
    Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit
        ' EditCell raises BeforeEdit again for the same cell; AfterEdit clears the stored cell.
        If (ColOnFocus = 0 And RowOnFocus = 0) Then
            ColOnFocus = eventArgs.Col
            RowOnFocus = eventArgs.Row
            GRD_LossMultiplier.EditCell()
        End If
    End Sub

    Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit

    End Sub

    ''' <summary>
    ''' Uses the same right-click menu handling as the transient grids, so the default mouse action
    ''' is suppressed.
    ''' </summary>
    Private Sub GRD_LossMultiplier_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_LossMultiplier.BeforeMouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(eventSender, System.Windows.Forms.Control), eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Attaches mEditGrid to the loss multiplier grid's in-cell editor.
    ''' </summary>
    Private Sub GRD_LossMultiplier_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor
        CType(Me.GRD_LossMultiplier, C1.Win.C1FlexGrid.C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
    End Sub

End Class
