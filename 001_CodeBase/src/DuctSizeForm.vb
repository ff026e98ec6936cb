''' <summary>
''' Dialog for entering a duct size range: maximum, minimum and increment for both width and height.
''' OK runs DataOK, which first applies per-field magnitude checks that share one error flag, then
''' tests cross-field rules in a fixed order. Only the first failing cross-field rule is reported,
''' and focus moves to its field. The dialog closes with OK only when every check passes; Cancel
''' closes without validating.
''' </summary>
Friend Class DuctSizeForm
  '*** Events ************************************
  Private Sub DuctSizeForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    ' Each time the form is activated, focus returns to the maximum width box, but only if that
    ' box can take focus.
    With TXT_MaxWidth
      If .Visible = True And .Enabled = True Then .Focus()
    End With
  End Sub
  Private Sub DuctSizeForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Resets the cursor to the default arrow when the dialog opens.
    Cursor.Current = Cursors.Default
    Call CommonControls.SetFonts(Me)
    'load diameter units 
    Call Load_Diameter_Units(CMB_Units)
  End Sub
  '*** Functions *********************************
  Private Function DataOK() As Boolean
    Dim strMsg As String = ""
    Dim blnError = False
    With Me
      ' All six checks receive the same blnError flag. The cross-field rules below run only if
      ' that flag is still False afterwards.
      CheckParameterMagnitude(.TXT_MaxWidth, "Maximum Width", 0, 1, 1, 2, blnError, False)
      CheckParameterMagnitude(.TXT_MinWidth, "Minimum Width", 0, 1, 1, 2, blnError, False)
      ' The increment check is given the maximum width, converted from its text, as one of its
      ' bounds.
      CheckParameterMagnitude(.TXT_IncrWidth, "Width Increment", 0, 0, CommonNumbers.CSingle(.TXT_MaxWidth.Text, False, False), 0, blnError, False)
      'height
      CheckParameterMagnitude(.TXT_MaxHeight, "Maximum Height", 0, 1, 1, 2, blnError, False)
      CheckParameterMagnitude(.TXT_MinHeight, "Minimum Height", 0, 1, 1, 2, blnError, False)
      CheckParameterMagnitude(.TXT_IncrHeight, "Height Increment", 0, 0, CommonNumbers.CSingle(.TXT_MaxHeight.Text, False, False), 0, blnError, False)
      'additional checks
      If blnError = False Then
        'width
        If CommonNumbers.CSingle(.TXT_MaxWidth.Text, False, False) < CommonNumbers.CSingle(.TXT_MinWidth.Text, False, False) Then
          strMsg = "Maximum width must be greater than or equal to the minimum width."
          blnError = True
          With .TXT_MaxWidth
            If .Visible = True And .Enabled = True Then .Focus()
          End With
        ElseIf CommonNumbers.CSingle(.TXT_MaxHeight.Text, False, False) < CommonNumbers.CSingle(.TXT_MinHeight.Text, False, False) Then
          strMsg = "Maximum height must be greater than or equal to the minimum height."
          blnError = True
          With .TXT_MaxHeight
            If .Visible = True And .Enabled = True Then .Focus()
          End With
        ' Maximum and minimum are compared as entered text, and the increment is compared
        ' by its numeric value against zero.
        ElseIf .TXT_MaxWidth.Text <> .TXT_MinWidth.Text And CommonNumbers.CSingle(.TXT_IncrWidth.Text, False, False) = 0 Then
          strMsg = "Width increment must be greater than zero if maximum and minimum" & _
                   " duct width are different."
          blnError = True
          With .TXT_IncrWidth
            If .Visible = True And .Enabled = True Then .Focus()
          End With
        ElseIf .TXT_MaxHeight.Text <> .TXT_MinHeight.Text And CommonNumbers.CSingle(.TXT_IncrHeight.Text, False, False) = 0 Then
          strMsg = "Height increment must be greater than zero if maximum and minimum" & _
                   " duct height are different."
          blnError = True
          With .TXT_IncrHeight
            If .Visible = True And .Enabled = True Then .Focus()
          End With
        ' The 1.00001 factor gives a small tolerance. With min height 8, a min width of 7.99995
        ' gives 7.99995 × 1.00001 ≈ 8.00003, which is not below 8, so it passes. A min width of 7
        ' fails.
        ElseIf .TXT_MaxHeight.Text = .TXT_MinHeight.Text And _
               1.00001 * CommonNumbers.CSingle(.TXT_MinWidth.Text, False, False) < CommonNumbers.CSingle(.TXT_MinHeight.Text, False, False) Then
          strMsg = "If the maximum and minimum height are the same, " & _
                   "the minimum width must be greater than " & _
                   "or equal to the minimum height."
          strMsg = strMsg & vbCrLf & vbCrLf & _
                   "Suggest using " & .TXT_MinHeight.Text & " " & _
                   "for the minimum width."
          blnError = True
          With .TXT_MinWidth
            If .Visible = True And .Enabled = True Then .Focus()
          End With
        ElseIf .TXT_MaxWidth.Text = .TXT_MinWidth.Text And _
            1.00001 * CommonNumbers.CSingle(.TXT_MinHeight.Text, False, False) < CommonNumbers.CSingle(.TXT_MinWidth.Text, False, False) Then
          strMsg = "If maximum and minimum width are the same, " & _
                             "the minimum height must be greater than " & _
                             "or equal to the minimum width."
          strMsg = strMsg & vbCrLf & vbCrLf & _
                   "Suggest using " & .TXT_MinWidth.Text & " " & _
                   "for the minimum height."
          blnError = True
          With .TXT_MinHeight
            If .Visible = True And .Enabled = True Then .Focus()
          End With

        End If
      End If
    End With
    ' Only the cross-field rules set strMsg, so a failed magnitude check shows no message box
    ' here.
    If Len(strMsg) > 0 Then
      Call MsgBox(strMsg, MsgBoxStyle.Exclamation, AFTAppName)
    End If
    Return Not blnError
  End Function
  '*** Button Click ******************************
  Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click
    ' Invalid data leaves the dialog open so the user can correct the highlighted field.
    If DataOK() = False Then Exit Sub
    Me.DialogResult = Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub
  ''' <summary>
  ''' Cancel skips validation entirely.
  ''' </summary>
  Private Sub BTN_Cancel_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles BTN_Cancel.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub
End Class
