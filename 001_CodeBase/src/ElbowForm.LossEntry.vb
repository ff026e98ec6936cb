Option Compare Text
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports System.Math
Partial Friend Class ElbowForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinOptimization
	
	'Elbow Form
	' - holds the variables and procedures that deal with data input by the user
	'   on the Main tab.  Selected again by the user or by the program. All
	'   procedures are 'scoped' (ie, can be accessed outside this form) and will
	'   allow the program to select the appropriate tab for the user without the
	'   user having to push the tab.
	' - holds procedures associated with displaying the -START- page and
	'   the -TAB_Undefined- page (numerically the second page) on the form.
	
	Private Sub CMB_BaseAreaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_BaseAreaType.SelectedIndexChanged
		'This sub changes the base area and updates other related items on the
		' spec window.
		
		If EXE_Mode Then On Error Resume Next
		
		With CMB_BaseAreaType
			' Runs at form load with no selection as well as on user changes, so the base area and
			' loss below are recomputed in both cases.
			If .SelectedIndex() < 0 Then
				'New value is not yet selected - this happens when the form loads.
				CMB_UserBaseAreaUnits.BindStart()
				TXT_UserBaseArea.Text = ""
				CMB_UserBaseAreaUnits.BindEnd()
				
			Else
				Select Case CMB_BaseAreaType.AFTListSelectedValue()
					
					' Types 0, 1, 4 and 5 take no user base area, so any earlier value and unit
					' are cleared before the inputs are disabled.
					Case 0, 1, 4, 5
						CMB_UserBaseAreaUnits.BindStart()
						TXT_UserBaseArea.Text = ""
						CMB_UserBaseAreaUnits.BindEnd()
						CMB_UserBaseAreaUnits.Enabled = False
						Call EnableTextBox(TXT_UserBaseArea, False, True, False)
						
					Case 2
						'Area Squared case
						CMB_UserBaseAreaUnits.Enabled = True
						Call EnableTextBox(TXT_UserBaseArea, True, True, False)
						' Type 2 lists area units, while type 3 below lists diameter units.
						Call Load_Area_Units(CMB_UserBaseAreaUnits)
						With TXT_UserBaseArea
							' Focus is requested only when the box can take it, since the form may
							' not yet be visible during load.
							If .Enabled And .Visible = True Then
								.Focus()
							End If
						End With
						
					Case 3
						'Diameter squared Case
						CMB_UserBaseAreaUnits.Enabled = True
						Call EnableTextBox(TXT_UserBaseArea, True, True, False)
						Call Load_Diameter_Units(CMB_UserBaseAreaUnits)
						With TXT_UserBaseArea
							If .Enabled And .Visible = True Then
								.Focus()
							End If
						End With
						
				End Select
			End If
			.BindEnd()
		End With
		
		Call SetBaseAreaOnSpecWindow(Me)
		Call UpdateLossValue()
		Call ToggleHighlightTwice()
	End Sub
	Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged
		' All six bend images are hidden before ChangeGraphic so none from the previous selection
		' stays on.
		IMG_Smooth90.Visible = False
		IMG_Smooth45.Visible = False
		IMG_Mitre90.Visible = False
		IMG_Mitre45.Visible = False
		IMG_Standard90.Visible = False
		IMG_Standard45.Visible = False
		
		Call ChangeGraphic()
		
		' The status lists on the last tab are rebuilt only when that tab is shown.
		If TAB_Specs.SelectedIndex = TAB_Specs.TabPages.Count - 1 Then
			'This if-loop just updates the summary lists on the status tab.
			'   Saves time.
			UpdateStatusList()
		End If
		
		Call CheckOptionalDataOnTab()
		Call CheckDesignAlertsOnTab()
		
	End Sub
	Private Sub CheckOptionalDataOnTab()
		'Displays an image on the "Optional" tab if any optional inputs (DF, or 
		'   user base area) have been entered.
		With TAB_Optional
			.Text = Trim(TAB_Optional.Text)
			' Any text other than exactly "1" counts as an entered design factor, so "1.0" or an
			' empty box also shows the image.
			If TXT_DesignFactorJct.Text = "1" Then
				.ImageIndex = -1
			Else
				.ImageIndex = 4
			End If
			
		End With
	End Sub
	
	Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
		With LST_Undefined
			If .AFTList.Count > 0 Then
				'Deselect item - no information is obtained from highlighting.
				.SelectedIndex = -1
			End If
		End With
	End Sub
	
	Private Sub TXT_Angle_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Angle.Leave
		
		'This procedure warns the user if the angle is unphysical...
		' ie if it is negative or too large for the selected bend type.
		
		Dim msg As String
		
		If EXE_Mode Then On Error Resume Next
		
		'Prepare for and Process any errors...
		Err.Clear()
		
		Dim UpstreamPipe As Integer
		
		With TXT_Angle
			If Len(.Text) > 0 Then
				
				' Zero is accepted. Only values below 0 are rejected here, before the
				' type-specific upper limits.
				If CSingle(.Text) < 0 Then
					
					msg = "Angles less than 0 degrees are not physically meaningful. Please"
					msg = msg & " enter a new r/d ratio that is greater than 1."
					GoTo TXT_Error
					
				End If
				
				' Each upper limit applies only to its bend type: 90 for the standard option, 180
				' for smooth. With neither option checked, no upper limit is applied.
				If CSingle(.Text) > 90 And OPT_Type_Standard.Checked Then
					
					msg = "Angles over 90 degrees are not accepted for mitre bends. Please"
					msg = msg & " enter a new r/d ratio that is less than 90."
					GoTo TXT_Error
					
				End If
				
				If CSingle(.Text) > 180 And OPT_Type_Smooth.Checked Then
					
					msg = "Angles over 180 degrees are not physically meaningful. Please"
					msg = msg & " enter a new r/d ratio that is less than 180."
					GoTo TXT_Error
					
				End If
				
				'Find the upstream pipe so the results display can be updated...
				If Not EmptyString(LBL_ConnectedPipe_Upstream.Text) Then
					UpstreamPipe = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text))
				End If
				
				'Else, If the angle isn't beneath zero, update the loss value
				Call UpdateLossValue()
				
			End If
		End With
		Exit Sub
		
TXT_Error: 
		MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
		
		' Only a negative angle is corrected, by dropping its sign, so "-30" becomes "30". An
		' angle above the type's limit is left for the user to change.
		If CSingle(TXT_Angle.Text) < 0 Then TXT_Angle.Text = ToSTR(-CSingle(TXT_Angle.Text))
		' Tab 0 is brought forward first so the angle box is visible when Focus is called.
		TAB_Specs.SelectedIndex = 0
		TXT_Angle.Focus()
		' The whole entry is selected so typing replaces it.
		TXT_Angle.SelectionStart = 0
		TXT_Angle.SelectionLength = Len(TXT_Angle.Text)
		CloseFormFlag = False
		
	End Sub
	
	Private Sub TXT_Loss_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Modifier bits sit above the low 16 bits of KeyData, so the division leaves 1 for Shift,
		' 2 for Control and 4 for Alt, added together. Ctrl+Shift gives &H30000 \ &H10000 = 3.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		
		'These two next lines display different cases ...
		' because they involve involve 'backspace' etc...
		Dim MSG As String
		
		'Prevents the user from simply changing a coefficient on the 
		' spec window before selecting a custom loss value.
		If LoadFlag = False Then
			Call ChkCustomVal(CMB_CustomList)
		End If
		
		' Delete and Insert raise no KeyPress, so they are the only keys tested here. Typed
		' characters are checked in TXT_Loss_KeyPress.
		Select Case GetOption(FRM_Type, -1)
			
			Case 0, 1, 2
				'Can't edit any textbox for a standard or a mitre
				If KeyCode = System.Windows.Forms.Keys.Delete Or KeyCode = System.Windows.Forms.Keys.Insert Then
					
					'Don't let user go into the custom input field
					' if the bend selected is a standard or mitered bend.
					MSG = "Standard bend losses cannot be modified. To enter a"
					MSG = MSG & " custom loss coefficient select the Custom type bend."
					MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
					
					'Turns off key
					KeyCode = 0
					
				End If
				
			Case 3
				
			Case 4
				'Can't modify this input field in the 3-K type.
				If (KeyCode = System.Windows.Forms.Keys.Delete Or KeyCode = System.Windows.Forms.Keys.Insert) And CMB_AltLossSelections.AFTListSelectedValue <> 16 Then
					
					'Don't let user go into the custom input field
					' if the bend selected is a standard bend.
					MSG = "3-K bend losses cannot be modified. To enter"
					MSG = MSG & " custom loss coefficients select the User Defined 3-K type."
					MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
					
					'Turns off key
					KeyCode = 0
					
				End If
				
			Case 5
				'Can't modify this input field in the Equivalent length type.
				If (KeyCode = System.Windows.Forms.Keys.Delete Or KeyCode = System.Windows.Forms.Keys.Insert) And CMB_AltLossSelections.AFTListSelectedValue <> 3 Then
					
					'Don't let user go into the custom input field
					' if the bend selected is a standard bend.
					MSG = "Equivalent Length bend losses cannot be modified. To enter"
					MSG = MSG & " custom loss coefficients select the User Defined type."
					MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
					
					'Turns off key
					KeyCode = 0
					
					
				End If
			Case Else
				
				
		End Select 
		
		If KeyCode = 0 Then eventArgs.Handled = True
		
	End Sub
	
	Private Sub TXT_Loss_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss.KeyPress
		Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
		
		'These two next lines display different cases ...
		' because they involve involve 'backspace' etc...
		Dim MSG As String
		
		' Every character reaches here, Backspace included, so types 0, 1 and 2 reject all typing.
		' Type 3 is never restricted. Types 4 and 5 allow typing only for alternate selections 16
		' and 3.
		Select Case GetOption(FRM_Type, -1)
			
			Case 0, 1, 2 'Can't edit any textbox for a standard or a mitre
				'Don't let user go into the custom input field
				' if the bend selected is a standard or mitered bend.
				MSG = "Standard bend losses cannot be modified. To enter a"
				MSG = MSG & " custom loss coefficient select the Custom type bend."
				MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
				
				'Turns off key
				KeyAscii = 0
				
			Case 3
				
			Case 4
				If CMB_AltLossSelections.AFTListSelectedValue = 16 Then
					'These loss coefficients are ok to be editable.
				Else
					'Can't modify this input field in the 3-K type.
					'Don't let user go into the custom input field
					' if the bend selected is a standard bend.
					MSG = "3-K bend losses cannot be modified. To enter"
					MSG = MSG & " custom loss coefficients select the User Defined 3-K type."
					MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
					
					'Turns off key
					KeyAscii = 0
					
				End If
				
			Case 5
				If CMB_AltLossSelections.AFTListSelectedValue = 3 Then
					'These loss coefficients are ok to be editable.
				Else
					'Can't modify this input field in the Equivalent length type.
					'Don't let user go into the custom input field
					' if the bend selected is a standard bend.
					MSG = "Equivalent Length bend losses cannot be modified. To enter"
					MSG = MSG & " custom loss coefficients select the User Defined type."
					MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
					
					'Turns off key
					KeyAscii = 0
					
				End If
			Case Else
				
				
		End Select 
		
		' A KeyAscii of 0 marks a blocked key, and Handled = True stops the TextBox from inserting
		' it.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub TXT_Loss2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss2.KeyDown
		Dim KeyCode As Integer = e.KeyCode
		' Same modifier decoding as in TXT_Loss_KeyDown, so Ctrl+Shift gives 3.
		Dim Shift As Integer = e.KeyData \ &H10000
		
		'These two next lines display different cases ...
		' because they involve involve 'backspace' etc...
		Dim MSG As String
		
		'Prevents the user from simply changing a coefficient on the 
		' spec window before selecting a custom loss value.
		If LoadFlag = False Then
			Call ChkCustomVal(CMB_CustomList)
		End If
		
		Select Case GetOption(FRM_Type, -1)
			
			Case 0, 1, 2
				
				'Can't edit any textbox for a standard or a mitre
				If KeyCode = System.Windows.Forms.Keys.Delete Or KeyCode = System.Windows.Forms.Keys.Insert Then
					
					'Don't let user go into the custom input field
					' if the bend selected is a standard or mitered bend.
					MSG = "Standard bend losses cannot be modified. To enter a"
					MSG = MSG & " custom loss coefficient select the Custom type bend."
					MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
					
					'Turns off key
					KeyCode = 0
					
				End If
				
			Case 3
				
			Case 4
				If (KeyCode = System.Windows.Forms.Keys.Delete Or KeyCode = System.Windows.Forms.Keys.Insert) And CMB_AltLossSelections.AFTListSelectedValue <> 16 Then
					
					'Don't let user go into the custom input field
					' if the bend selected is a standard bend.
					MSG = "3-K bend losses cannot be modified. To enter"
					MSG = MSG & " custom loss coefficients select the User Defined 3-K type."
					MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
					
					'Turns off key
					KeyCode = 0
					
				End If
				
			Case 5
				'Can't modify this input field in the Equivalent length type.
				
			Case Else
				
				
		End Select 
		
		If KeyCode = 0 Then e.Handled = True
		
	End Sub
	Private Sub TXT_Loss2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss2.KeyPress
		Dim KeyAscii As Integer = Asc(e.KeyChar)
		
		'These two next lines display different cases ...
		' because they involve involve 'backspace' etc...
		Dim MSG As String
		
		Select Case GetOption(FRM_Type, -1)
			
			Case 0, 1, 2
				'Can't edit any textbox for a standard or a mitre
				'Don't let user go into the custom input field
				' if the bend selected is a standard or mitered bend.
				MSG = "Standard bend losses cannot be modified. To enter a"
				MSG = MSG & " custom loss coefficient select the Custom type bend."
				MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
				
				'Turns off key
				KeyAscii = 0
				
			Case 3
				
			Case 4
				If CMB_AltLossSelections.AFTListSelectedValue = 16 Then
					'These loss coefficients are ok to be editable.
				Else
					
					'Don't let user go into the custom input field
					' if the bend selected is a standard bend.
					MSG = "3-K bend losses cannot be modified. To enter"
					MSG = MSG & " custom loss coefficients select the User Defined 3-K type."
					MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
					
					'Turns off key
					KeyAscii = 0
					
					
				End If
				
			' Unlike TXT_Loss and TXT_Loss3, this box blocks typing for every type 5 selection,
			' including selection 3.
			Case 5
				'Can't modify this input field in the Equivalent length type.
				MSG = "The Adjusted Equivalent Length bend losses cannot be modified."
				MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
				
				'Turns off key
				KeyAscii = 0
				
			Case Else
				
				
		End Select 
		e.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
		
	End Sub
	
	Private Sub TXT_Loss3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss3.KeyDown
		Dim KeyCode As Integer = e.KeyCode
		' Same modifier decoding as in TXT_Loss_KeyDown, so Ctrl+Shift gives 3.
		Dim Shift As Integer = e.KeyData \ &H10000
		
		'These two next lines display different cases ...
		' because they involve involve 'backspace' etc...
		Dim MSG As String
		
		'Prevents the user from simply changing a coefficient on the 
		' spec window before selecting a custom loss value.
		If LoadFlag = False Then
			Call ChkCustomVal(CMB_CustomList)
		End If
		
		Select Case GetOption(FRM_Type, -1)
			
			Case 0, 1, 2
				'Can't edit any textbox for a standard or a mitre
				If KeyCode = System.Windows.Forms.Keys.Delete Or KeyCode = System.Windows.Forms.Keys.Insert Then
					
					'Don't let user go into the custom input field
					' if the bend selected is a standard or mitered bend.
					MSG = "Standard bend losses cannot be modified. To enter a"
					MSG = MSG & " custom loss coefficient select the Custom type bend."
					MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
					
					'Turns off key
					KeyCode = 0
					
				End If
				
			Case 3
				
			Case 4
				'Can't modify this input field in the 3-K type.
				If (KeyCode = System.Windows.Forms.Keys.Delete Or KeyCode = System.Windows.Forms.Keys.Insert) And CMB_AltLossSelections.AFTListSelectedValue <> 16 Then
					
					'Don't let user go into the custom input field
					' if the bend selected is a standard bend.
					MSG = "3-K bend losses cannot be modified. To enter"
					MSG = MSG & " custom loss coefficients select the User Defined 3-K type."
					MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
					
					'Turns off key
					KeyCode = 0
					
				End If
				
			Case 5
				'Can't modify this input field in the Equivalent length type.
				If (KeyCode = System.Windows.Forms.Keys.Delete Or KeyCode = System.Windows.Forms.Keys.Insert) And CMB_AltLossSelections.AFTListSelectedValue <> 3 Then
					
					'Don't let user go into the custom input field
					' if the bend selected is a standard bend.
					MSG = "Equivalent Length bend losses cannot be modified. To enter"
					MSG = MSG & " custom loss coefficients select the User Defined type."
					MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
					
					'Turns off key
					KeyCode = 0
					
				End If
			Case Else
				
				
		End Select 
		
		If KeyCode = 0 Then e.Handled = True
		
	End Sub
	
	Private Sub TXT_Loss3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss3.KeyPress
		Dim KeyAscii As Integer = Asc(e.KeyChar)
		
		'These two next lines display different cases ...
		' because they involve involve 'backspace' etc...
		Dim MSG As String
		
		Select Case GetOption(FRM_Type, -1)
			
			Case 0, 1, 2
				'Can't edit any textbox for a standard or a mitre
				'Don't let user go into the custom input field
				' if the bend selected is a standard or mitered bend.
				MSG = "Standard bend losses cannot be modified. To enter a"
				MSG = MSG & " custom loss coefficient select the Custom type bend."
				MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
				
				'Turns off key
				KeyAscii = 0
				
			Case 3
				
			Case 4
				If CMB_AltLossSelections.AFTListSelectedValue = 16 Then
					'These loss coefficients are ok to be editable.
				Else
					
					'Don't let user go into the custom input field
					' if the bend selected is a standard bend.
					MSG = "3-K bend losses cannot be modified. To enter"
					MSG = MSG & " custom loss coefficients select the User Defined 3-K type."
					MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
					
					'Turns off key
					KeyAscii = 0
					
					
				End If
				
			Case 5
				If CMB_AltLossSelections.AFTListSelectedValue = 3 Then
					'These loss coefficients are ok to be editable.
				Else
					'Can't modify this input field in the Equivalent length type.
					
					'Don't let user go into the custom input field
					' if the bend selected is a standard bend.
					MSG = "Equivalent Length bend losses cannot be modified. To enter"
					MSG = MSG & " custom loss coefficients select the User Defined type."
					MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
					
					'Turns off key
					KeyAscii = 0
					
				End If
				
				
			Case Else
				
				
		End Select 
		
		
		e.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			e.Handled = True
		End If
		
	End Sub
	
	Private Sub TXT_R_D_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_R_D.Leave
		
		'This procedure warns the user if the r/d ratio is unphysical...
		' ie if it is less than 1.
		
		Dim msg As String
		
		If EXE_Mode Then On Error Resume Next
		
		'Prepare for and Process any errors...
		Err.Clear()
		
		'Forces a recalculation next submenu...
		TXT_Loss.Text = ""
		
		With TXT_R_D
			If Len(.Text) > 0 Then
				
				' A ratio of exactly 1 is accepted.
				If CSingle(.Text) < 1 Then
					
					msg = "R/d ratios less than 1 are not physically meaningful. Please"
					msg = msg & " enter a new r/d ratio that is greater than 1."
					GoTo TXT_Error
					
				Else
					
					'else update the loss value
					Call UpdateLossValue()
					
					'Warns the user that data isn't in table if R/D is greater than 20.
					If CSingle(.Text) > 20 Then
						
						' A ratio above 20 is still kept; this warning comes after the loss has
						' already been recalculated.
						msg = "R/d ratios greater than 20 are outside the data range"
						msg = msg & " used by " & AFTAppName & ". The value returned was extrapolated."
						
						MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
						
					End If
					
				End If
				
			End If
		End With
		
		Exit Sub
		
TXT_Error: 
		
		MsgBox(msg, MsgBoxStyle.Exclamation, AFTAppName)
		
		' Only the sign is removed, so "-0.5" becomes "0.5". That is still below 1 and is rejected
		' again on the next Leave.
		If CSingle(TXT_R_D.Text) < 0 Then TXT_R_D.Text = ToSTR(-CSingle(TXT_R_D.Text))
		TAB_Specs.SelectedIndex = 0
		TXT_R_D.Focus()
		TXT_R_D.SelectionStart = 0
		TXT_R_D.SelectionLength = Len(TXT_R_D.Text)
		CloseFormFlag = False
		
	End Sub
	
	Private Sub TXT_UserBaseArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_UserBaseArea.Leave
		UpdateLossValue()
	End Sub
	Private Sub UpdateLossValue()
		Dim K_Value As Single
		Dim CallingPipe As Integer
		
		' Exits before TXT_Loss is cleared, so a type 3 value typed by the user survives a change
		' of angle or base area.
		If GetOption(FRM_Type, -1) = 3 Then
			'Can't automatically calculate adjusted loss because user is meant
			' to enter it into the program.
			Exit Sub
		End If
		
		
		TXT_Loss.Text = ""
		
		'Find the upstream pipe so the results display can be updated...
		If Not EmptyString(LBL_ConnectedPipe_Upstream.Text) Then
			CallingPipe = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text))
		End If
		
		' -1 stands for no result. If the upstream pipe has no diameter units or Calculate_K
		' returns a negative value, TXT_Loss is left empty.
		K_Value = -1
		' An index of 0 or less is treated as no upstream pipe. CallingPipe stays 0 when the label
		' is empty, which leaves TXT_Loss empty.
		If CallingPipe > 0 Then
			'Perform a check on the input data for the units.
			If UnitsExist(PipeObj(CallingPipe).IDUnits) Then K_Value = Calculate_K(CallingPipe)
			
			If K_Value >= 0 Then
				TXT_Loss.Text = FormatStandard(K_Value, True)
			Else
				TXT_Loss.Text = ""
			End If
		End If
		
	End Sub
	
	Private Sub BTN_EditLossGrid_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditLossGrid.Click
		mAddTime.Visible = False
		' The menu opens under the button, offset by the button's height, and mAddTime is hidden
		' each time it opens.
		mEditGrid.Show(Sender, 0, CType(Sender, System.Windows.Forms.Button).Height)
	End Sub
	
	Private Sub mEditGrid_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
		
	End Sub
	
	Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
		' The button itself is passed as sender because BTN_EditLossGrid_Click casts Sender to
		' Button to get the menu offset. Passing the picture box would make that CType fail.
		Call BTN_EditLossGrid_Click(BTN_EditLossGrid, New System.EventArgs())
	End Sub
	
	Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
		'Turn off the effect caused in the  sub 
		' GRD_LossMultiplier_BeforeEdit
		
		RowOnFocus = 0
		ColOnFocus = 0
	End Sub
	Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit
		'Store the row and column number of the cell being edited
		
		If ColOnFocus = 0 And RowOnFocus = 0 Then
			' (0, 0) means no cell is tracked. The first BeforeEdit records the cell and opens the
			' editor. The guard keeps a nested BeforeEdit raised by EditCell from opening it again
			' until AfterEdit resets both to 0.
			ColOnFocus = eventArgs.Col
			RowOnFocus = eventArgs.Row
			GRD_LossMultiplier.EditCell()
		End If
		
		'This event is activated only when cell editing is occurring.
	End Sub
	Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit
		
	End Sub
	Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit
		
		With GRD_LossMultiplier
			
			' An empty cell is accepted without the numeric or magnitude checks.
			If Len(.EditText) = 0 Then
				
				'All values can be zero.
				'When the variable Base is zero, the program will simply not use it to scale the
				'   results of a given pipe. The program can undergo simulations with base values of zero.
				
			Else
				
				If Not IsNumeric(.EditText) Then
					
					Dim MSG As String
					MSG = "Only real numbers are allowed."
					MSG = MSG & " Please enter a new value."
					MsgBox(MSG, MsgBoxStyle.Exclamation, AFTAppName)
					' Cancel keeps the editor open on the rejected text so it can be corrected.
					eventArgs.Cancel = True
					Exit Sub
					
				Else
					
					Dim TestFail As Boolean
					TestFail = False
					' CheckParameterMagnitude works on a TextBox, so the edited text is copied
					' into TXT_Check and checked there.
					TXT_Check.Text = .EditText
					
					' Columns 3 and 5 take the name of the checked quantity from the header in row
					' 0. Column 5 passes 1 where the others pass 0 as the fourth argument. Columns
					' not listed get only the numeric check.
					Select Case eventArgs.Col
						
						Case 1
							'Default input
							CheckParameterMagnitude(TXT_Check, "Diameter", 0, 0, 0, 2, TestFail, False)
						Case 2, 4
							'Multiplier
							CheckParameterMagnitude(TXT_Check, "Multiplier", 0, 0, 0, 2, TestFail, False)
						Case 3
							'KBasis
							CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 3), 0, 0, 0, 2, TestFail, False)
						Case 5
							'PL
							CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 5), 0, 1, 0, 2, TestFail, False)
					End Select 
					
					If TestFail Then
						eventArgs.Cancel = True
						Exit Sub
					End If
					
				End If
				
			End If
			
			eventArgs.Cancel = False
			
		End With
		
	End Sub
	
	Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
		GetNominalID(Me)
	End Sub
	
	Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
		SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 2, 3)
	End Sub
	
	Private Sub BTN_SelectConstraint_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
		' The first argument picks the action: -1 selects all, 1 inverts and 0 clears. The sizing
		' tab status is then refreshed with the new count of checked constraints.
		ListSelect(-1, LST_Constraints, True)
		CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub
	
	Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
		ListSelect(1, LST_Constraints, True)
		CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub
	
	Private Sub BTN_SelectConstraint_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
		ListSelect(0, LST_Constraints, True)
		CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
	End Sub
	
	Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
		' The label reads "None" when no pipe is connected, and returning here keeps CInteger away
		' from that text.
		If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub
		JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text))
		Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
	End Sub
	Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
		If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub
		JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text))
		Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
	End Sub
	
	Private Sub OPT_Angle_90_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Angle_90.CheckedChanged
		
		' CheckedChanged fires when a radio button is cleared as well as when it is set. This
		' handler does not test Checked, so it runs on both.
		If LoadFlag = False Then
			'Prevents the user from simply changing a coefficient on the 
			' spec window before selecting a custom loss value.
			Call ChkCustomVal(CMB_CustomList)
		End If
		
		LBL_Angle.Enabled = False
		LBL_Degree.Enabled = False
		' A 90-degree bend takes no angle, so the box is emptied and disabled.
		TXT_Angle.Text = ""
		Call EnableTextBox(TXT_Angle, False, False, False)
		Call ChangeGraphic()
	End Sub
	
	Private Sub OPT_Angle_Non90_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Angle_Non90.CheckedChanged
		
		' Like OPT_Angle_90_CheckedChanged, this also runs when the option is being cleared.
		If LoadFlag = False Then
			'Prevents the user from simply changing a coefficient on the 
			' spec window before selecting a custom loss value.
			Call ChkCustomVal(CMB_CustomList)
		End If
		
		' A standard non-90 bend is fixed at 45 degrees and its box stays disabled, and the loss
		' is recalculated only when an upstream pipe is named. Other types keep their existing
		' angle text and can edit it.
		If OPT_Type_Standard.Checked = True Then
			LBL_Angle.Enabled = True
			LBL_Degree.Enabled = True
			TXT_Angle.Text = "45"
			Call EnableTextBox(TXT_Angle, False, False, False)
			If Not EmptyString(LBL_ConnectedPipe_Upstream.Text) Then
				Call UpdateLossValue()
			End If
		Else
			LBL_Angle.Enabled = True
			LBL_Degree.Enabled = True
			TXT_Angle.Enabled = True
			Call EnableTextBox(TXT_Angle, True, False, False)
		End If
		Call ChangeGraphic()
	End Sub
	
End Class
