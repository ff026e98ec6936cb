''' <summary>
''' A modal text-entry dialog that checks TXT_Name when OK is clicked and reports the outcome
''' through DialogResult. Callers set the four Friend fields before showing it to choose which
''' checks run. On OK the checks run in order: forbidden characters, blank text, numeric-only
''' rejection, then numeric requirement and positivity. The first check that fails shows a message
''' and leaves the dialog open. Load sets fonts and height, and Activated focuses the box and
''' selects its text.
''' </summary>
Friend Class General_Textbox_Form
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Each character is tested on its own, so "/," rejects either a slash or a comma.
	''' </summary>
	Friend CharsNotAllowed As String = "/,"
	Friend DontAllowOnlyNumericNames As Boolean = False
	Friend OnlyNumericData As Boolean = False
	Friend OnlyPositiveNoneZero As Boolean = False

	Friend Sub ShowContactForm_DEAD(ByRef LocalParentForm As System.Windows.Forms.Form)

		' When EXE_Mode is set, runtime errors in the rest of the procedure are skipped instead of
		' raised.
		If EXE_Mode Then
			On Error Resume Next
		End If

		LBL_Phone.Visible = True
		TXT_Phone.Visible = True

		LBL_Location.Visible = True
		TXT_Location.Visible = True

		chkOption.Visible = False

		Me.Text = AFTAppName & " User Log Contact Information"
		LBL_Header.Text = "Contact &Name"
		CommonControls.SetFormHeight(Me, pnlOK, 10)

	End Sub

	 Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click

		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	 Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

		If EXE_Mode Then
			On Error Resume Next
		End If

		Dim NameNoChecks As Single

		Dim J As Integer
		' The first forbidden character found stops validation, and the message lists the whole
		' set.
		For J = 0 To CharsNotAllowed.Length - 1
			If TXT_Name.Text.Contains(CharsNotAllowed.Chars(J)) Then
				ShowMessage("The name cannot contain any of the following characters: " & CharsNotAllowed, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
				Exit Sub
			End If
		Next J

		' Whitespace-only text counts as empty, and the message wording follows OnlyNumericData.
		If String.IsNullOrWhiteSpace(TXT_Name.Text) Then
			If OnlyNumericData Then
				ShowMessage("No number was entered.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
			Else
				ShowMessage("No name was entered.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
			End If
			Exit Sub
		End If

		' For example, "42" is rejected here but "42a" passes.
		If DontAllowOnlyNumericNames Then
			If Single.TryParse(TXT_Name.Text.Trim, NameNoChecks) Then
				ShowMessage("The name cannot be only numeric.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
				Exit Sub
			End If
		End If

		If OnlyNumericData Then
			' TryParse succeeds before CSingle runs, so with OnlyPositiveNoneZero set, "0" or "-3"
			' is rejected and "0.5" is accepted.
			If Not Single.TryParse(TXT_Name.Text.Trim, NameNoChecks) Then
				ShowMessage("Only numeric data can be entered.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
				Exit Sub
			Else
				If OnlyPositiveNoneZero Then
					If CommonNumbers.CSingle(TXT_Name.Text.Trim, False, False) <= 0 Then
						ShowMessage("Only positive numbers can be entered.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
						Exit Sub
					End If
				End If
			End If
		End If

		' This is reached only after every enabled check passes, so the caller can read TXT_Name
		' once DialogResult is OK.
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub NameForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

		With TXT_Name
			If .Enabled And .Visible Then .Focus()
			' All text is selected even when focus is not given, so typing replaces the old value.
			.SelectionStart = 0
			.SelectionLength = .Text.Length
		End With

	End Sub

	Private Sub NameForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then

		End If

	End Sub

	Private Sub NameForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		CommonControls.SetFonts(Me)
		CommonControls.SetFormHeight(Me, pnlOK, 10)

	End Sub
End Class
