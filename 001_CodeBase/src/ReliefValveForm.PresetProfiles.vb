' Event handlers for the relief valve form: they check edits in the rate-limit grid, keep the
' opening and closing type options, remote sensing and surge anticipation settings consistent with
' the chosen preset profile, keep the design alert list in step with the current junction, and
' load data from a custom component or another junction. Setting a check box or option in code
' raises that control's CheckedChanged handler when the value changes, so the handlers trigger one
' another and the order of assignments matters. LoadFlag makes the custom-list and same-as
' handlers ignore changes raised while data is loading. Option Compare Text makes the "(None)" and
' "Parent Junction Data" comparisons case-insensitive.
Option Compare Text
Imports C1.Win.C1FlexGrid.Classic
Imports System.Math
Imports RENVEVIA.RegistryHandler
Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Each member is cast with CInt and used as an index into IMG_PressureIllustrations, so the
    ''' order here must match the image list; for example PressurePressure is 3 and
    ''' PressurePressureRemote is 8.
    ''' </summary>
    Friend Enum PressureIllustrations
        InstantInstant
        TimeInstant
        TimeTime
        PressurePressure
        TimePressure
        InstantNever
        Timenever
        InstantTime
        PressurePressureRemote
    End Enum

    ''' <summary>
    ''' These values are compared with LST_Profiles.AFTListSelectedValue, so items 0 to 4 in
    ''' that list must carry these values in this order.
    ''' </summary>
    Private Enum rvPresetProfilesEnum
        rvPresetProfilesGeneral
        rvPresetProfilesPassive
        rvPresetProfilesPilot
        rvPresetProfilesBurstDisk
        rvPresetProfilesSurgeAnticipator
    End Enum

#Region "Validate Edit Code"
    
	''' <summary>
	''' Checks a cell edit before it is committed; setting e.Cancel to True rejects the value and
	''' keeps the editor open so the user can correct it.
	''' </summary>
	Private Sub GRD_RateLimits_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_RateLimits.ValidateEdit
		Dim s As String

        ' Rows 0 and 1 and column 0 are never checked here.
        If e.Row < 2 Or e.Col < 1 Then Exit Sub

        With GRD_RateLimits
            ' Column 1 of the last row is accepted without any check.
            If e.Row = .Rows - 1 And e.Col = 1 Then Exit Sub
            ' A blank cell is accepted, so empty values get through without the numeric and range
            ' checks below.
            If Len(.EditText) = 0 Then Exit Sub
            'make sure user hasn't entered illegal characters 
            If Not IsNumeric(.EditText) Then
                s = "Only real numbers are allowed. "
                s = s & " Please enter a new value."
                MsgBox(s, MsgBoxStyle.Exclamation, AFTAppName)
                e.Cancel = True
                Exit Sub
            End If

            Select Case e.Col
                Case 1 'percent column
                    ' With exactly 3 rows there is only data row 2, and the percent value is not
                    ' compared with anything.
                    If .Rows = 3 Then Exit Sub
                    ' The new value must be below column 0 of the same row; for example, if column
                    ' 0 holds 100, entering 100 is rejected and 80 is accepted.
                    If CommonNumbers.CSingle(.EditText, False, False) >= CommonNumbers.CSingle(.get_TextMatrix(e.Row, 0), False, False) Then
                        s = "The To Percent value must be less than the From Percent value. "
                        s = s & " Please enter a new value."
                        MsgBox(s, MsgBoxStyle.Exclamation, AFTAppName)
                        e.Cancel = True
                        Exit Sub
                    End If
                    If CommonNumbers.CSingle(.EditText, False, False) <= 0 Then
                        s = "The Percentage values entered must be greater than zero. "
                        s = s & " Please enter a new value."
                        MsgBox(s, MsgBoxStyle.Exclamation, AFTAppName)
                        e.Cancel = True
                        Exit Sub
                    End If

                Case 2 'closing rate
                    If CommonNumbers.CSingle(.EditText, False, False) <= 0 Then
                        s = "The closing rates must be greater than zero. "
                        s = s & " Please enter a new value."
                        MsgBox(s, MsgBoxStyle.Exclamation, AFTAppName)
                        e.Cancel = True
                        Exit Sub
                    End If

                Case 3 'opening rate
                    If CommonNumbers.CSingle(.EditText, False, False) <= 0 Then
                        s = "The opening rates must be greater than zero. "
                        s = s & " Please enter a new value."
                        MsgBox(s, MsgBoxStyle.Exclamation, AFTAppName)
                        e.Cancel = True
                        Exit Sub
                    End If
            End Select
            e.Cancel = False
        End With

	End Sub

#End Region

#Region "Control event Handlers "
	
	''' <summary>
	''' The arrow button does exactly what the Constants button does.
	''' </summary>
	Private Sub BTN_ConstantsArrow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ConstantsArrow.Click
		BTN_Constants_Click(sender, e)
	End Sub

	''' <summary>
	''' The All, None and Invert buttons differ only in the code they pass to ListSelect, and each
	''' then calls CheckDesignAlertsOnTab to refresh the tab's state.
	''' </summary>
	Private Sub BTN_DAAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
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
	''' Shows the manager modally, then rebuilds the list because alerts may have been added or
	''' removed, and then checks again the alerts stored on the current junction.
	''' </summary>
	Private Sub BTN_DAManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
		Dim index As Integer
		Dim i As Integer
		
        Dim DAFrm As New DesignAlertMgrFrm()
		DAFrm.HideObjectList = True
		DAFrm.ShowDialog(Me)

        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 23, True)

        ' A CurrentJctIndex of 0 or less means there is no junction to read usage from, so the
        ' list is left fully unchecked.
        If (CurrentJctIndex > 0) Then
            For i = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                index = CommonControls.Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex)(i))
                ' A stored alert ID that is no longer in the rebuilt list gives an index below 0
                ' and is skipped.
                If index >= 0 Then
                    ' SetItemChecked raises ItemCheck, so LST_DesignAlerts_ItemCheck records the
                    ' usage again for every item that is restored.
                    LST_DesignAlerts.SetItemChecked(index, True)
                End If
            Next i
        End If

		CheckDesignAlertsOnTab()
	End Sub

	''' <summary>
	''' When checked, pressure control moves from the local set pressure to the remote setpoints;
	''' when unchecked, the local set pressure controls are restored and the remote ones are
	''' cleared.
	''' </summary>
	Private Sub CHK_RemoteSensing_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_RemoteSensing.CheckedChanged
        If CHK_RemoteSensing.Checked Then
            ' The remote frame is enabled only when a remote pipe is selected; otherwise its
            ' controls keep their current enabled state.
            If (CMB_RemotePipe.AFTListSelectedValue > 0) Then
                CommonControls.EnableControlsInContainer(Me, FRM_RemoteSensing, True, False, True)

                If CHK_SurgeAnticipation.Checked Then
                    TXT_RemoteSetpoint_Low.Enabled = True
                    CMB_RemoteSetpointUnits_Low.Enabled = True
                Else
                    TXT_RemoteSetpoint_Low.Enabled = False
                    CMB_RemoteSetpointUnits_Low.Enabled = False
                End If

                OPT_RemoteInlet.Checked = True
            End If

            ' Option 0 of the setpoint frame loads length units and option 1 loads pressure units;
            ' any other result leaves the combo box unchanged.
            Select Case CommonControls.GetOption(FRM_ValveSetpoints, -1)
                Case 0
                    UNITS.Load_Length_Units(CMB_RemoteSetpointUnits_High)
                Case 1
                    UNITS.Load_Pressure_Units(CMB_RemoteSetpointUnits_High)
                Case Else
            End Select

            ' Pressure opening is selected before Snap and Time are disabled, so a disabled option
            ' is never left as the selected one.
            If Not OPT_OpenType_Pressure.Checked Then
                OPT_OpenType_Pressure.Checked = True
            End If
            OPT_OpenType_Snap.Enabled = False
            OPT_OpenType_Time.Enabled = False

            PIC_SetPressure.Enabled = False
            PIC_SetPressure.BackColor = System.Drawing.SystemColors.Control
            LBL_PressureControl.Enabled = False
            TXT_Pressure.Text = ""
            TXT_Pressure.Enabled = False
            CMB_PressureUnits.AFTList.Clear()
            CMB_PressureUnits.Enabled = False

            PIC_PressureIllustration.Image = IMG_PressureIllustrations.Images(CInt(PressureIllustrations.PressurePressureRemote))
        Else
            ' Only the General profile offers every opening type; the others keep their own.
            If LST_Profiles.AFTListSelectedValue = rvPresetProfilesEnum.rvPresetProfilesGeneral Then CommonControls.EnableControlsInContainer(Me, FRM_OpeningType, True, False, True)
            CommonControls.EnableControlsInContainer(Me, FRM_RemoteSensing, False, False, True)
            OPT_RemoteInlet.Checked = False
            OPT_RemoteOutlet.Checked = False

            ' If surge anticipation was checked, unchecking it runs
            ' CHK_SurgeAnticipation_CheckedChanged, which clears the low remote setpoint and may
            ' move the opening limit back to Always.
            CHK_SurgeAnticipation.Checked = False
            CMB_RemoteSetpointUnits_High.AFTList.Clear()

            PIC_SetPressure.Enabled = True
            PIC_SetPressure.BackColor = System.Drawing.Color.Green
            LBL_PressureControl.Enabled = True
            TXT_Pressure.Enabled = True
            CMB_PressureUnits.Enabled = True

            Select Case CommonControls.GetOption(FRM_ValveSetpoints, -1)
                Case 0
                    UNITS.Load_Length_Units(CMB_PressureUnits)
                Case 1
                    UNITS.Load_Pressure_Units(CMB_PressureUnits)
                Case Else
            End Select

            PIC_PressureIllustration.Image = IMG_PressureIllustrations.Images(CInt(PressureIllustrations.PressurePressure))
        End If

        ' This runs whatever the value of HighlightOn, unlike the profile and same-as handlers,
        ' which call it only when HighlightOn is not 0.
        ToggleHighlightTwice()
	End Sub

	''' <summary>
	''' The low remote setpoint and the surge-anticipation opening limit are available only while
	''' this box is checked. Checking it enables that opening-limit option but does not select it.
	''' </summary>
	Private Sub CHK_SurgeAnticipation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_SurgeAnticipation.CheckedChanged
        If CHK_SurgeAnticipation.Checked Then
            TXT_RemoteSetpoint_Low.Enabled = True
            CMB_RemoteSetpointUnits_Low.Enabled = True

            Select Case CommonControls.GetOption(FRM_ValveSetpoints, -1)
                Case 0
                    UNITS.Load_Length_Units(CMB_RemoteSetpointUnits_Low)
                Case 1
                    UNITS.Load_Pressure_Units(CMB_RemoteSetpointUnits_Low)
                Case Else
            End Select

            OPT_OpeningLimit_SurgeAnticipation.Enabled = True
        Else
            TXT_RemoteSetpoint_Low.Text = ""
            TXT_RemoteSetpoint_Low.Enabled = False
            CMB_RemoteSetpointUnits_Low.Enabled = False
            CMB_RemoteSetpointUnits_Low.AFTList.Clear()

            ' When an opening rate is applied, the limit falls back to Always, so it never stays
            ' on the surge option once that option is disabled.
            If CHK_ApplyOpeningRate.Checked Then
                OPT_OpeningLimit_Always.Checked = True
                OPT_OpeningLimit_SurgeAnticipation.Enabled = False
            End If
        End If

        ToggleHighlightTwice()
    End Sub

	''' <summary>
	''' ItemCheck fires before the item's state changes, so the new state comes from e.NewValue, and
	''' e is passed on so CheckDesignAlertsOnTab can take the pending change into account.
	''' </summary>
	Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
		Dim DAIndex As Integer
		Dim DASetID As Integer
		Dim DAUsed As Boolean
		
		If e.Index < 0 Then Exit Sub
		DASetID = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
		' CheckState Unchecked (0) gives False; Checked (1) and Indeterminate (2) both give True.
		DAUsed = CBool(e.NewValue)
		
        DAIndex = DesignAlertMgr.GetDAIndexFromSetID(DASetID)
		' An ID that does not resolve to an index above 0 leaves the junction's usage unchanged.
		If DAIndex > 0 Then
			JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, DAUsed)
		End If
		CheckDesignAlertsOnTab(e)
	End Sub

	Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
		CheckDesignAlertsOnTab()
	End Sub

    ''' <summary>
    ''' Each profile first selects default opening and closing types, then enables only the types it
    ''' allows. Setting CHK_RemoteSensing runs its handler, which reads the profile value that is
    ''' already selected here.
    ''' </summary>
    Private Sub LST_Profiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_Profiles.SelectedIndexChanged
        Select Case LST_Profiles.AFTListSelectedValue
            Case rvPresetProfilesEnum.rvPresetProfilesGeneral

                OPT_OpenType_Snap.Checked = True
                OPT_CloseType_Snap.Checked = True

                OPT_OpenType_Snap.Enabled = True
                OPT_OpenType_Time.Enabled = True
                OPT_OpenType_Pressure.Enabled = True

                OPT_CloseType_Snap.Enabled = True
                OPT_CloseType_Time.Enabled = True
                OPT_CloseType_Pressure.Enabled = True
                OPT_CloseType_Never.Enabled = True

                CHK_RemoteSensing.Checked = False
                CHK_RemoteSensing.Enabled = True
                CHK_SurgeAnticipation.Checked = False

            Case rvPresetProfilesEnum.rvPresetProfilesPassive

                ' The Passive and Pilot profiles apply identical settings.
                OPT_OpenType_Pressure.Checked = True
                OPT_CloseType_Pressure.Checked = True

                OPT_OpenType_Snap.Enabled = False
                OPT_OpenType_Time.Enabled = False
                OPT_OpenType_Pressure.Enabled = True

                OPT_CloseType_Snap.Enabled = False
                OPT_CloseType_Time.Enabled = False
                OPT_CloseType_Pressure.Enabled = True
                OPT_CloseType_Never.Enabled = False

                CHK_RemoteSensing.Checked = False
                CHK_RemoteSensing.Enabled = True
                CHK_SurgeAnticipation.Checked = False

            Case rvPresetProfilesEnum.rvPresetProfilesPilot

                OPT_OpenType_Pressure.Checked = True
                OPT_CloseType_Pressure.Checked = True

                OPT_OpenType_Snap.Enabled = False
                OPT_OpenType_Time.Enabled = False
                OPT_OpenType_Pressure.Enabled = True

                OPT_CloseType_Snap.Enabled = False
                OPT_CloseType_Time.Enabled = False
                OPT_CloseType_Pressure.Enabled = True
                OPT_CloseType_Never.Enabled = False

                CHK_RemoteSensing.Checked = False
                CHK_RemoteSensing.Enabled = True
                CHK_SurgeAnticipation.Checked = False

            Case rvPresetProfilesEnum.rvPresetProfilesBurstDisk

                ' Burst disk opens by snap, never closes, applies no rate limits, and locks remote
                ' sensing off.
                OPT_OpenType_Snap.Checked = True
                OPT_CloseType_Never.Checked = True

                OPT_OpenType_Snap.Enabled = True
                OPT_OpenType_Time.Enabled = False
                OPT_OpenType_Pressure.Enabled = False
                OPT_CloseType_Snap.Enabled = False
                OPT_CloseType_Time.Enabled = False
                OPT_CloseType_Pressure.Enabled = False
                OPT_CloseType_Never.Enabled = True

                CHK_ApplyOpeningRate.Checked = False
                CHK_ApplyClosingRate.Checked = False

                CHK_RemoteSensing.Checked = False
                CHK_RemoteSensing.Enabled = False
                CHK_SurgeAnticipation.Checked = False

            Case rvPresetProfilesEnum.rvPresetProfilesSurgeAnticipator

                OPT_OpenType_Pressure.Checked = True
                OPT_CloseType_Pressure.Checked = True

                OPT_OpenType_Snap.Enabled = False
                OPT_OpenType_Time.Enabled = False
                OPT_OpenType_Pressure.Enabled = True

                OPT_CloseType_Snap.Enabled = False
                OPT_CloseType_Time.Enabled = False
                OPT_CloseType_Pressure.Enabled = True
                OPT_CloseType_Never.Enabled = False

                CHK_ConstantBackpressure.Checked = True
                ' If surge anticipation is still unchecked at this point, the opening-rate handler
                ' selects Always and disables the surge option. The next line selects the surge
                ' option again, and checking surge anticipation afterwards enables it.
                CHK_ApplyOpeningRate.Checked = True
                CHK_ApplyClosingRate.Checked = True

                OPT_OpeningLimit_SurgeAnticipation.Checked = True

                CHK_RemoteSensing.Checked = True
                CHK_RemoteSensing.Enabled = True
                CHK_SurgeAnticipation.Checked = True
        End Select

        If HighlightOn <> 0 Then
            ToggleHighlightTwice()
        End If
    End Sub
	
	''' <summary>
	''' When the list has items, any selection is cleared at once, so the list acts as a display
	''' only.
	''' </summary>
	Private Sub LST_Undefined_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
		With LST_Undefined
			If .AFTList.Count > 0 Then
				.SelectedIndex = -1
			End If
		End With
	End Sub

    ''' <summary>
    ''' The opening-limit frame is active only while an opening rate is applied. Its default is the
    ''' surge option when surge anticipation is on, and Always otherwise.
    ''' </summary>
    Private Sub CHK_ApplyOpeningRate_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CHK_ApplyOpeningRate.CheckedChanged
        If CHK_ApplyOpeningRate.Checked Then
            FRM_OpeningLimit.Enabled = True
            If CHK_SurgeAnticipation.Checked = False Then
                OPT_OpeningLimit_Always.Checked = True
                OPT_OpeningLimit_SurgeAnticipation.Enabled = False
            Else
                OPT_OpeningLimit_SurgeAnticipation.Checked = True
                OPT_OpeningLimit_SurgeAnticipation.Enabled = True
            End If
        Else
            FRM_OpeningLimit.Enabled = False
            OPT_OpeningLimit_Always.Checked = False
            OPT_OpeningLimit_SurgeAnticipation.Checked = False
        End If
    End Sub

	''' <summary>
	''' The two time-related items are hidden before the grid edit menu is shown, with its top-left
	''' corner at the bottom-left of the button.
	''' </summary>
	Private Sub BTN_EditLossGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_EditLossGrid.Click
		mAddTime.Visible = False
        mCvVsTime.Visible = False
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        Dim CustIndex As Integer
        Dim msg As String

        ' Errors are skipped only when EXE_Mode is set.
        If EXE_Mode Then On Error Resume Next

        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
        If LoadFlag Then Exit Sub
        ' LoadFlag is still True when LoadDataFromCustomObj runs, so change events raised during
        ' the load are ignored by this handler and by CMB_SameAs. It is reset here only when the
        ' lookup fails.
        LoadFlag = True

        CustIndex = CUSTOM.GetCustomCompIndex(CMB_CustomList.Text)

        If CustIndex <= 0 Then
            msg = "Could not find specified custom junction type in user database."
            MsgBox(msg, MsgBoxStyle.Information, AFTAppName)
            LoadFlag = False
            Exit Sub
        End If

        LoadDataFromCustomObj(CustIndex)
    End Sub

	''' <summary>
	''' The grid is cleared and rebuilt for the new point count, and editing starts at the first
	''' cell that applies.
	''' </summary>
	Private Sub CMB_NumRatePoints_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_NumRatePoints.SelectedIndexChanged
		
		With GRD_RateLimits
			
			.Clear()
			SetUpRateLimitsGrid()
			
			' More than 3 rows means several data rows, so the percent column is needed and
			' editing starts there. With one row, editing starts at closing rate (column 2) if
			' that is applied, otherwise at opening rate (column 3).
			If .Rows > 3 Then
                If CHK_ApplyClosingRate.Checked Or CHK_ApplyOpeningRate.Checked Then
                    .StartEditing(2, 1)
                End If
            ElseIf CHK_ApplyClosingRate.Checked Then
                .StartEditing(2, 2)
            ElseIf CHK_ApplyOpeningRate.Checked Then
                .StartEditing(2, 3)
			End If

            SetRateGridEditColors()
			
		End With
	End Sub

	Private Sub CMB_SameAs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        Dim JctIndex As Integer
        Dim OtherJunctionNum As Integer
        Dim s As String
        If EXE_Mode Then On Error Resume Next

        If LoadFlag Then Exit Sub
        s = CMB_SameAs.Text
        If Len(s) = 0 Then Exit Sub
        ' The parent entry must be both named "Parent Junction Data" and at index 0. It is copied
        ' with junction number 0 and the flag set to True.
        If s = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            JctIndex = CMB_SameAs.AFTListSelectedValue
            Me.CopyOtherJct(JctIndex, 0, True)
        Else
            JctIndex = CMB_SameAs.AFTListSelectedValue
            OtherJunctionNum = JctObj(JctIndex).Number
            ' Choosing the current junction as its own source exits without copying and leaves the
            ' combo box selection in place.
            If JctIndex = CurrentJctIndex Then Exit Sub
            Me.CopyOtherJct(JctIndex, OtherJunctionNum, False)
        End If

        ' The selection is cleared after copying, so the same source can be chosen again later.
        CMB_SameAs.SelectedIndex = -1

        If HighlightOn <> 0 Then
            ToggleHighlightTwice()
        End If
    End Sub


#End Region

End Class
