' Handles the tee/wye junction form's events for pipe-label tooltips, the max K field, the design
' alert checklist and copying data from another junction. A change to a design alert check goes
' into JctObj(CurrentJctIndex), and then CheckDesignAlertsOnTab refreshes the tab. A copy puts the
' form's data in the scratch slot JctObj(0) and lets PipeSameAsForm edit them there. The result is
' then copied back into FormJctObj, and the controls are reloaded with LoadFlag set so that the
' combo handlers return early.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List

Partial Friend Class TeeWyeForm
    Inherits System.Windows.Forms.Form
#Region "Base Form Specific Code"
    Implements JUNCTION.iCommonJunctionForm
	
#End Region

	''' <summary>
	''' A right-button release hides the shared global tooltip.
	''' </summary>
	Private Sub LBL_Pipes_b_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_Pipes_b.MouseUp
		'UPGRADE_WARNING: System.Windows.Forms.MouseEventArgs event argument e has a new behavior. Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="42FE4BB3-BFE8-4124-AF8D-62A3EC689CF1"'
		If e.Button = System.Windows.Forms.MouseButtons.Right Then globalToolTip.Hide()
	End Sub
	
	Private Sub LBL_Pipes_c_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_Pipes_c.MouseDown
		'UPGRADE_WARNING: System.Windows.Forms.MouseEventArgs event argument e has a new behavior. Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="42FE4BB3-BFE8-4124-AF8D-62A3EC689CF1"'
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			Try 
				' The leading "P" is dropped. CInt throws on an empty combo. The exception is
				' swallowed, so no tooltip shows. The right mouse up handler hides the tooltip again.
				globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(Mid(CMB_Pipes_c.Text, 2)), LBL_Pipes_c, PopUpConstants.popupSelectData, False)
			Catch ex As System.Exception
			End Try
		End If
	End Sub
	
	Private Sub LBL_Pipes_c_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_Pipes_c.MouseUp
		'UPGRADE_WARNING: System.Windows.Forms.MouseEventArgs event argument e has a new behavior. Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="42FE4BB3-BFE8-4124-AF8D-62A3EC689CF1"'
		If e.Button = System.Windows.Forms.MouseButtons.Right Then globalToolTip.Hide()
	End Sub
	
	Private Sub TeeWyeForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		CommonControls.SetFonts(Me)
	End Sub
	
	Private Sub CMB_TansKCalc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_TansKCalc.SelectedIndexChanged
		' Only list value 5 enables the max K entry. Any other choice disables the entry and
		' clears its text, so no old value stays behind.
		If CMB_TansKCalc.AFTListSelectedValue = 5 Then
			LBL_MaxKValue.Enabled = True
			TXT_MaxKValue.Enabled = True
		Else
			LBL_MaxKValue.Enabled = False
			TXT_MaxKValue.Enabled = False
			TXT_MaxKValue.Text = ""
		End If
	End Sub
	
	Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
		Dim FittingNumber As Integer
		Dim NewIsChecked As Boolean
		Dim DesignAlertIndex As Integer
		
		' A negative index has no list item to read.
		If e.Index < 0 Then Exit Sub
		
        ' The item's Value is the design alert set ID, which is mapped to an index below.
        FittingNumber = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value 'We're good with a partial checked initially
        'UPGRADE_WARNING: Couldn't resolve default property of object e.newValue. Click for more: 'ms-help://MS.VSCC.v80/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		NewIsChecked = (CInt(e.NewValue) <> 0)
		
		' The junction is updated only for an index above zero. An unknown set ID leaves the
		' junction as it was, but the tab is still rechecked.
		DesignAlertIndex = DesignAlertMgr.GetDAIndexFromSetID(FittingNumber)
		If DesignAlertIndex > 0 Then JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DesignAlertIndex, NewIsChecked)
		
        ' ItemCheck fires before the list's checked state changes, so e is passed on to carry the
        ' pending value.
        CheckDesignAlertsOnTab(e)
		
	End Sub
	
	Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
		
        CheckDesignAlertsOnTab()
		
	End Sub
	
	Private Sub BTN_DAAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        'select
        CommonControls.ListSelect(-1, LST_DesignAlerts, True)
        
		CheckDesignAlertsOnTab()
	End Sub
	
	Private Sub BTN_DANone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        'deselect
        CommonControls.ListSelect(0, LST_DesignAlerts, True)

        CheckDesignAlertsOnTab()
	End Sub
	
    Private Sub BTN_DAInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        ' Each of the three buttons calls ListSelect with its own mode and then refreshes the tab.
        CommonControls.ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub
	
	Private Sub BTN_DAManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
		Dim I As Integer
		Dim F As DesignAlertMgrFrm
		Dim ThisFittingNum As Integer
		
		' The manager opens modally with its object list hidden, and the alert list is rebuilt
		' after it closes because the manager may have changed the alerts.
		F = New DesignAlertMgrFrm
		F.HideObjectList = True
		F.ShowDialog(Me)

        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)

        ' With no current junction, nothing is re-checked after the rebuild.
        If CurrentJctIndex > 0 Then

            'select those previously checked.
            For I = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                ' The junction's stored set IDs are found in the rebuilt list. An ID that has no
                ' list entry returns a negative index and is left out.
                ThisFittingNum = CommonControls.Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(I))
                ' In a CheckedListBox, SetItemChecked raises ItemCheck, so each re-check also
                ' passes through the ItemCheck handler.
                If ThisFittingNum >= 0 Then LST_DesignAlerts.SetItemChecked(ThisFittingNum, True)
            Next I

        End If

        CheckDesignAlertsOnTab()
	End Sub
	''' <summary>
	''' The steps run in order: tab icons, reset of the Cancelled flag and the jump targets, then
	''' SetFormObj, ArrangeForm and New_JctLoad.
	''' </summary>
	Public Sub SetupFormBeforeLoad()
		Call SetTabIconImages()
		TAB_Specs.ImageList = TabIcons

		Cancelled = False
		JumpToJctIndex = 0
		JumpToPipeIndex = 0

		Me.ForeColor = System.Drawing.SystemColors.WindowText

		Call SetFormObj()
		Call ArrangeForm()
		Call New_JctLoad()
	End Sub

	Private Sub TeeWyeForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
		' A double-click is sent to the key handler as an F2 press.
		Call TeeWyeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
	End Sub

	Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
		' The size label and combo share one enabled state, which comes from the check box's
		' numeric state.
		LBL_IconSize.Enabled = Not CBoolean(ToSTR(CInt(CHK_DefaultIconSize.CheckState)))
		CMB_IconSize.Enabled = LBL_IconSize.Enabled

		If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			Try
				' When the box is unchecked, the combo starts at the workspace junction icon size.
				' A failing lookup or an out-of-range index is swallowed and leaves the current
				' selection.
				CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
			Catch ex As Exception
			End Try
		End If
	End Sub

	' A checked box makes the pipe arrangement follow the icon rotation.
	Private Sub CHK_SyncArrangement_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_SyncArrangement.CheckStateChanged
		If CHK_SyncArrangement.CheckState = System.Windows.Forms.CheckState.Checked Then
			' Only the checked transition acts. Unchecking leaves Rotation as it is.
			Rotation = FormJctObj.IconRotation
			' A negative icon rotation is the toolbox default for the tee.
			If Rotation < 0 Then Rotation = ToolboxData(FormJctObj.JctType).UserDefaultRotation
			ChangeGraphics()
		End If
	End Sub

	Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
		Dim NewIndex As Integer

		' In EXE_Mode, runtime errors in this handler are skipped instead of raised.
		If EXE_Mode Then On Error Resume Next

		If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
		' LoadFlag blocks re-entry while data load and is set before LoadDataFromCustomObj runs.
		' Here it is cleared only when the lookup fails.
		If LoadFlag Then Exit Sub

		LoadFlag = True

		NewIndex = GetCustomCompIndex(CMB_CustomList.Text)
		If NewIndex <= 0 Then
			MsgBox("Could not find specified custom junction type in user database.", MsgBoxStyle.Information, AFTAppName)
			LoadFlag = False
			Exit Sub
		End If

		LoadDataFromCustomObj(NewIndex)
	End Sub

	Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
		Dim JctObjIndex As Integer

		If EXE_Mode Then On Error Resume Next

		If LoadFlag Then Exit Sub
		If Len(CMB_SameAs.Text) = 0 Then Exit Sub

		JctObjIndex = CMB_SameAs.AFTListSelectedValue
		' Index 0 with the text "Parent Junction Data" copies the parent's data, with tag 0. Any
		' other entry copies that junction by its list value and Number, unless it is the current
		' junction.
		If (CMB_SameAs.Text = "Parent Junction Data") And (CMB_SameAs.SelectedIndex = 0) Then
			CopyOtherJct(JctObjIndex, 0, True)
		Else
			If JctObjIndex = CurrentJctIndex Then Exit Sub
			CopyOtherJct(JctObjIndex, JctObj(JctObjIndex).Number, False)
		End If

		' Clearing the selection lets the same entry be picked again.
		CMB_SameAs.SelectedIndex = -1

		If HighlightOn = -1 Then ToggleHighlightTwice()
	End Sub

	' The data chosen in PipeSameAsForm are copied through the scratch slot JctObj(0).
	Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
		Dim TheSameAsFormObj As PipeSameAsForm

		If EXE_Mode Then On Error Resume Next

		' Index 0 is the scratch slot and can't be a source, and a parent copy needs a current
		' junction.
		If OtherJctIndex = 0 Then Exit Sub
		If CopyParentData And CurrentJctIndex = 0 Then Exit Sub

		' A fresh scratch object is made when a real junction is being edited or when the slot is
		' empty. Otherwise the existing slot is reused.
		If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
			JctObj(0) = New CJctCommon
			JctObj(0).InitializeJctType(7)
		End If

		' Transfer_TeeWye_Data runs before CopyMeFrom, so anything it sets on FormJctObj goes into
		' the scratch copy.
		Call Transfer_TeeWye_Data()
		JctObj(0).CopyMeFrom(FormJctObj, 5)

		TheSameAsFormObj = New PipeSameAsForm
		With TheSameAsFormObj
			.OtherObjTag = OtherJctTag
			.OtherObjIndex = OtherJctIndex
			If CopyParentData Then
				.OtherJctType = FormJctObj.JctType
				.ShowJctSameAsParent(Me)
			Else
				.ShowJctSameAs(Me)
			End If
			' On cancel, FormJctObj is left untouched and only the scratch slot is released.
			If .Cancelled Then
				If CurrentJctIndex > 0 Then JctObj(0) = Nothing
				Exit Sub
			End If
		End With

		FormJctObj.CopyMeFrom(JctObj(0), 5)

		' LoadFlag is held while the controls are reloaded, so the SameAs and custom-list handlers
		' return at once.
		LoadFlag = True
		Call Load_TeeWyeData()
		LoadFlag = False

		If CurrentJctIndex > 0 Then JctObj(0) = Nothing
	End Sub
End Class
