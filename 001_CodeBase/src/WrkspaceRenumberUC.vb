''' <summary>
''' Collects a starting number and a step for renumbering, and ends renumber mode when closed. Each
''' box's TextChanged handler strips non-digit characters, clamps the value to 1 through 99999 and
''' drops any fraction, but lets the box go empty while typing. The Leave handlers, and
''' FillEmptyBoxes for clicks that raise no Leave, turn an empty box into 1. Closing resets the
''' workspace mode, the MDI renumber flag and the cursor.
''' </summary>
Public Class WrkspaceRenumberUC
    Private Sub BTN_CloseRenumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_CloseRenumber.Click
        Call COMPDATA.ModelChangeEffect(-1, False, False)
        ' The workspace mode and the MDI flag are both cleared here, so neither one still reports
        ' renumbering after close.
        FORMWorkspace.WorkspaceMode = workspaceModeEnum.workspaceModeNone
        FORMMDI.SetForRenumber(False) 'tracks that we are no longer renumbering
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub OPT_ObjectRenumber_JctOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ObjectRenumber_JctOnly.CheckedChanged

    End Sub
    Private Sub OPT_ObjectRenumber_PipesDownJct_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ObjectRenumber_PipesDownJct.CheckedChanged

    End Sub
    Private Sub OPT_ObjectRenumber_PipesOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ObjectRenumber_PipesOnly.CheckedChanged

    End Sub
    Private Sub OPT_ObjectRenumber_PipesUpJct_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ObjectRenumber_PipesUpJct.CheckedChanged

    End Sub
    Private Sub TXT_NextNumber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_NextNumber.KeyDown
        If IsNumeric(e.KeyValue) Then

        Else
            e.Handled = True
        End If
    End Sub
    Private Sub TXT_NextNumber_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_NextNumber.Leave
        ' TextChanged lets the box stay empty while the user retypes, so the fallback of 1 is
        ' applied only once focus leaves.
        If Me.TXT_NextNumber.Text.Length = 0 Then Me.TXT_NextNumber.Text = "1"
    End Sub
    Private Sub TXT_NextNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_NextNumber.TextChanged
        With TXT_NextNumber
            ' IsNumeric accepts text such as "12.7" or "-3", so that text skips the stripping and
            ' is fixed by the range checks below. Text such as "a1b2" is not numeric and is
            ' rebuilt from its digits as "12".
            If Not IsNumeric(.Text) Then
                Dim tempText As String = ""
                For Each c As Char In .Text
                    If IsNumeric(c) Then
                        tempText &= c
                    End If
                Next
                ' If no digits remain, tempText is empty, so the box is emptied.
                If Not IsNumeric(tempText) Then .Text = "" Else .Text = tempText
            End If

            If .Text.Length = 0 Then
            Else
                ' Every assignment to Text raises TextChanged again, and that nested call reruns
                ' these checks on the new value. For example, "123456" becomes 99999, "0.5"
                ' becomes 1 and "12.7" becomes 12.
                If CDbl(.Text) > 99999 Then .Text = 99999
                If CDbl(.Text) < 1 Then .Text = "1"
                ' The value is compared as text, so Text is written only when Fix actually removed
                ' a fraction.
                If CStr(Fix(CDbl(.Text))) <> .Text Then .Text = CStr(Fix(CDbl(.Text)))
            End If

            ' Writing to Text moves the caret to the start, so it is put back at the end for
            ' continued typing.
            .SelectionStart = Len(.Text)
        End With
    End Sub
    Private Sub TXT_RenumberIncrement_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TXT_RenumberIncrement.KeyDown
        If IsNumeric(e.KeyValue) Then

        Else
            e.Handled = True
        End If
    End Sub
    Private Sub TXT_RenumberIncrement_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_RenumberIncrement.Leave
        If Me.TXT_RenumberIncrement.Text.Length = 0 Then Me.TXT_RenumberIncrement.Text = "1"
    End Sub
    ''' <summary>
    ''' Applies the same stripping, range and whole-number rules as the next-number box.
    ''' </summary>
    Private Sub TXT_RenumberIncrement_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_RenumberIncrement.TextChanged
        With TXT_RenumberIncrement
            If Not IsNumeric(.Text) Then
                Dim tempText As String = ""
                For Each c As Char In .Text
                    If IsNumeric(c) Then
                        tempText &= c
                    End If
                Next
                If Not IsNumeric(tempText) Then .Text = "" Else .Text = tempText
            End If

            If .Text.Length = 0 Then
            Else
                If CDbl(.Text) > 99999 Then .Text = 99999
                If CDbl(.Text) < 1 Then .Text = "1"
                If CStr(Fix(CDbl(.Text))) <> .Text Then .Text = CStr(Fix(CDbl(.Text)))
            End If

            .SelectionStart = Len(.Text)
        End With
    End Sub

    ''' <summary>
    ''' An emptied box counts as the 1 its Leave handler puts in: a click on the workspace moves the
    ''' focus to another form and raises no Leave.
    ''' </summary>
    Friend Sub FillEmptyBoxes()
        ' The Leave handlers are called directly because they only read their own box and ignore
        ' both arguments.
        TXT_NextNumber_Leave(TXT_NextNumber, EventArgs.Empty)
        TXT_RenumberIncrement_Leave(TXT_RenumberIncrement, EventArgs.Empty)
    End Sub

    Private Sub WrkspaceRenumberUC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call CommonControls.SetFonts(Me)
        ' The boxes open as their Leave handlers leave an empty box, so the first click has a
        ' number to give and a step to the next one.
        Me.TXT_NextNumber.Text = "1"
        Me.TXT_RenumberIncrement.Text = "1"

    End Sub
End Class
