' A dialog that lists each unit family whose status is 1, labelled with the family name and its
' preferred unit in parentheses, and lets the user choose among them. LoadPreferredUnits must be
' called to fill the list before the dialog is shown. The OK and Cancel buttons close the form and
' report the choice through DialogResult.
Option Strict Off
Option Explicit On

Friend Class ApplyUnitsForm
    Inherits System.Windows.Forms.Form
    Public Cancelled As Boolean

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Public Sub LoadPreferredUnits()
        With LST_Units
            .BindStart()
            Dim i As Integer
            ' Family indexes 0 through 40 are scanned. Each index is stored with its item, so a
            ' selection maps back to UnitFamily and PreferredUnits.
            For i = 0 To 40
                If UnitFamily(i).FamilyStatus = 1 Then
                    .AFTListAdd(GetUnitFamilyName(i) & AddParen(ParameterData.PreferredUnits(i)), i)
                End If
            Next
            .BindEnd()
        End With
        ' The click handler is called directly so the list starts with every entry selected.
        BTN_Select_All_Click(BTN_Select_All, New System.EventArgs())
        LST_Units.SelectedIndex = -1
        ' TopIndex is set only when the list has items, which scrolls back to the first entry.
        If LST_Units.AFTList.Count > 0 Then LST_Units.TopIndex = 0
    End Sub

    Private Sub BTN_Select_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_All.Click
        ' ListSelect takes a mode: -1 here, 0 for Select None and 1 for Select Inverse.
        CommonControls.ListSelect(-1, LST_Units)

    End Sub

    Private Sub BTN_Select_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_None.Click
        CommonControls.ListSelect(0, LST_Units)

    End Sub

    Private Sub BTN_Select_Inverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Select_Inverse.Click
        CommonControls.ListSelect(1, LST_Units)

    End Sub

    Private Sub ApplyUnitsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
        Me.Cancelled = False

    End Sub
End Class
