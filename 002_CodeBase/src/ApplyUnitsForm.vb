' Runs a modal OK/Cancel dialog around the LST_Units list. Each button sets DialogResult before
' closing, so the caller of ShowDialog gets OK or Cancel. The three selection buttons call
' CommonControls.ListSelect on the same list and differ only in the mode value they pass: -1, 0 or
' 1.
Option Strict On
Option Explicit On

Friend Class ApplyUnitsForm

    Private Sub ApplyUnitsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CommonControls.SetFonts(Me)

    End Sub

    Private Sub BTN_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Cancel.Click

        ' DialogResult is set before Close so the caller can tell a cancel from an OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub BTN_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectAll.Click

        ' The trailing True is passed the same way by all three selection buttons.
        CommonControls.ListSelect(-1, Me.LST_Units, True)

    End Sub

    Private Sub BTN_SelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectNone.Click

        CommonControls.ListSelect(0, Me.LST_Units, True)

    End Sub

    Private Sub BTN_SelectInvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectInvert.Click

        CommonControls.ListSelect(1, Me.LST_Units, True)

    End Sub

End Class
