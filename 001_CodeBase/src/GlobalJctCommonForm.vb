' Edits the properties shared by junctions and copies them into JctObj(0) when OK is pressed. Load
' fills the unit lists, icon sizes and design alert list, and enables the temperature fields only
' when heat transfer is modeled. OK first reruns the pressure and temperature checks and then
' TransferJctCommonData. Either step can clear CloseFormFlag, which keeps the window open. Cancel
' closes with a Cancel result and copies nothing.
#Region "Imports"
Imports CodeBase.CDesignAlertManager
Imports CodeBase.CReporting
#End Region

Friend Class GlobalJctCommonForm
	Inherits System.Windows.Forms.Form
	
	' Version given to the design alerts saved here (the second argument of AddDesignAlert, 2 as
	' in the junction windows).
	Private Enum DesignAlerts
		INFORMATION_CONDITION = 2
	End Enum
	
	Public Cancelled As Boolean
    ''' <summary>
    ''' Cleared by a failed field check or a transfer error. OK sets it back to True first, so only
    ''' a failure during the current OK stops the window from closing.
    ''' </summary>
    Dim CloseFormFlag As Boolean
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    	Me.Close()
	End Sub
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		
		' Resetting here means a failed Leave check from earlier editing cannot block this
		' attempt.
		CloseFormFlag = True
		
		' The pressure and temperature checks are run directly here, so the entered values are
		' validated on OK whether or not their Leave events fired.
		Call TXT_InitialPressure_Leave(TXT_InitialPressure, New System.EventArgs())
		' The temperature check is skipped while the field is disabled, so an unused temperature
		' never blocks OK.
		If TXT_InitialTemperature.Enabled Then Call TXT_InitialTemperature_Leave(TXT_InitialTemperature, New System.EventArgs())
        
		If CloseFormFlag = False Then
            Exit Sub
        End If
		
		Call TransferJctCommonData(Me)
		' TransferJctCommonData clears the flag when it reports an error, which keeps the window
		' open.
		If CloseFormFlag = False Then Exit Sub
		
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
    	Me.Close()
		
	End Sub
	
	Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
		' A checked box means the default size is used, so the size label and list are disabled.
		LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
		CMB_IconSize.Enabled = LBL_IconSize.Enabled
		' Unchecked is zero, so it compares equal to False. The list then shows the workspace icon
		' size, and any error leaves the current selection as it was.
		If CHK_DefaultIconSize.CheckState = False Then
			Try
				CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
			Catch ex As Exception
				'Never should happen, but just in case
			End Try
		End If
		
	End Sub
	
	Private Sub GlobalJctCommonForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Call SetFonts(Me)
        Call AddOrRemoveControlBox(Me, False)
		
		
		Call Load_Length_Units(CMB_ElevationUnits)
		' Checking this option runs its CheckedChanged handler, which loads the pressure units.
		' Both options are then hidden, so the type cannot be switched to head.
		OPT_InitialPressure.Checked = True
        OPT_InitialHead.Visible = False
        OPT_InitialPressure.Visible = False

        If IsHeatTransferModeled() Then
            LBL_InitialTemperature.Enabled = True
            TXT_InitialTemperature.Enabled = True
            CMB_InitialTemperatureUnits.Enabled = True
            Load_Temperature_Units(CMB_InitialTemperatureUnits)
        Else
            LBL_InitialTemperature.Enabled = False
            TXT_InitialTemperature.Enabled = False
            CMB_InitialTemperatureUnits.Enabled = False
        End If

		With CMB_IconSize
			.BindStart()
			' Each item holds a percentage as its value, which TransferJctCommonData stores in
			' ImageSize.
			.AFTListAdd("200%", 200)
			.AFTListAdd("150%", 150)
			.AFTListAdd("100%", 100)
			.AFTListAdd("75%", 75)
			.AFTListAdd("50%", 50)
			.AFTListAdd("25%", 25)
			.BindEnd()
		End With
		
		DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
	
	Private Sub TXT_InitialPressure_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_InitialPressure.Leave
		Dim Cancel As Boolean
		' When the check sets Cancel, CloseFormFlag is cleared. This only matters during OK,
		' because OK resets the flag first.
		Call CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", Cancel, OPT_InitialPressure.Checked)
		If Cancel Then CloseFormFlag = False
	End Sub
	
	
	Private Sub TXT_InitialTemperature_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_InitialTemperature.Leave
		Dim Cancel As Boolean
		
		Call CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, Cancel)
		If Cancel Then CloseFormFlag = False
	End Sub
	
	Private Sub TransferJctCommonData(ByRef CurrentForm As System.Windows.Forms.Form)
		
		' Outside EXE_Mode an error jumps to CleanUp, which reports it and clears CloseFormFlag, so
		' OK leaves the window open; fields already copied keep their new values until OK copies
		' them again or Cancel drops the edit junction. In EXE_Mode each failing statement is
		' skipped instead.
		On Error GoTo CleanUp
		If EXE_Mode Then On Error Resume Next
		
		Dim TempJctCommon As CJctCommon
		
		'set temporary junction common pointer
		TempJctCommon = JctObj(0)
		
		
		' An empty elevation is stored as 0 with units "None". Empty pressure and temperature
		' fields are handled the same way.
		If Len(TXT_Elevation.Text) > 0 Then
            TempJctCommon.Elevation = CommonNumbers.CSingle(TXT_Elevation.Text, False, False)
			TempJctCommon.ElevationUnits = CMB_ElevationUnits.Text
		Else
			TempJctCommon.Elevation = 0
			TempJctCommon.ElevationUnits = "None"
		End If
		TempJctCommon.InitialPressureType = GetOption(FRM_InitialPressure, -1)
		If Len(TXT_InitialPressure.Text) > 0 Then
			TempJctCommon.InitialPressure = CommonNumbers.CSingle(TXT_InitialPressure.Text, False, False)
			TempJctCommon.InitialPressureUnits = CMB_InitialPressureUnits.Text
		Else
			TempJctCommon.InitialPressure = 0#
			TempJctCommon.InitialPressureUnits = "None"
		End If
		If Len(TXT_InitialTemperature.Text) > 0 Then
			TempJctCommon.InitialTemperature = CommonNumbers.CSingle(TXT_InitialTemperature.Text, False, False)
			TempJctCommon.InitialTemperatureUnits = CMB_InitialTemperatureUnits.Text
		Else
			TempJctCommon.InitialTemperature = 0#
			TempJctCommon.InitialTemperatureUnits = "None"
		End If
		' The value works as bit flags: number is 1 and name is 2. With both boxes checked it
		' becomes 3, and with neither it stays 0.
		TempJctCommon.ShowNameNum = 0
		If CHK_DisplayNumber.Checked Then TempJctCommon.ShowNameNum = 1
		If CHK_DisplayName.Checked Then TempJctCommon.ShowNameNum = TempJctCommon.ShowNameNum + 2
		
		' The selected item's percentage is stored, for example 150 for "150%". A checked default
		' box stores -1 instead.
		Select Case CHK_DefaultIconSize.Checked
			Case False 'Not checked
				TempJctCommon.ImageSize = CMB_IconSize.SelectedItem.value
			Case True 'checked
				TempJctCommon.ImageSize = -1
		End Select
		
		
		If Len(TXT_DesignFactorJct.Text) > 0 Then
			TempJctCommon.DesignFactor = CommonNumbers.CSingle(TXT_DesignFactorJct.Text, False, False)
		Else
			' An empty design factor defaults to 1.
			TempJctCommon.DesignFactor = 1
		End If
		
		' The list is cleared first so that unchecked alerts are dropped. Each checked item's
		' value is then added again with version 2 for the junction type.
		Call TempJctCommon.ClearAllDesignAlerts()
		Dim item As AFTListItem
		For Each item In LST_DesignAlerts.CheckedItems
			Call TempJctCommon.AddDesignAlert(item.Value, DesignAlerts.INFORMATION_CONDITION, objtypesEnum.objtypeJct)
		Next item
		
		TempJctCommon = Nothing
		' Exiting here keeps a successful transfer from falling into the error report below.
		Exit Sub
		
CleanUp: 
		MsgBox("The junction data could not be saved." + ControlChars.NewLine + Err.Description, MsgBoxStyle.Exclamation, AFTAppName)
		CloseFormFlag = False
	End Sub

    Private Sub OPT_InitialHead_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_InitialHead.CheckedChanged
        ' Head units use type 0 and pressure units use type 1, matching the two option handlers.
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles OPT_InitialPressure.CheckedChanged
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

	Private Sub BTN_DAAll_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_DAAll.Click

		' All passes -1, None passes 0 and Invert passes 1 to ListSelect for the design alert
		' list.
		ListSelect(-1, LST_DesignAlerts, True)

	End Sub

    Private Sub BTN_DANone_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_DANone.Click

        ListSelect(0, LST_DesignAlerts, True)

    End Sub
	
	Private Sub BTN_DAInvert_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles BTN_DAInvert.Click

		ListSelect(1, LST_DesignAlerts, True)

	End Sub
End Class
