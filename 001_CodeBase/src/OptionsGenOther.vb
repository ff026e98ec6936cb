' Options page that fills its boxes from GeneralPref when loaded, and turns the flash frame's
' controls on or off as the flash check box changes.
Option Strict Off
Option Explicit On

Friend Class OptionsGenOther
    Inherits System.Windows.Forms.UserControl
    Private Sub OptionGenOther_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFonts(Me)
        LoadGeneralOtherOptions()
    End Sub
    Private Sub LoadGeneralOtherOptions()
        'UnLoad general options for max points in tables and flash points on curve fit
        If GeneralPref.MaxDataPointsInTables >= 50 Then
            TXT_MaxTablePoints.Text = GeneralPref.MaxDataPointsInTables.ToString
        Else
            TXT_MaxTablePoints.Text = "100"
        End If

        If GeneralPref.NumFlashes = 0 Then
            CHK_Flash.CheckState = System.Windows.Forms.CheckState.Unchecked
        Else
            ' If this changes the state, it raises CHK_Flash_CheckStateChanged, which may put "20"
            ' into an empty box; the next line then overwrites it with the stored count.
            CHK_Flash.CheckState = System.Windows.Forms.CheckState.Checked
            TXT_Flash.Text = GeneralPref.NumFlashes.ToString
        End If
    End Sub

    Private Sub CHK_Flash_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CHK_Flash.CheckStateChanged
        If CHK_Flash.CheckState = System.Windows.Forms.CheckState.Checked Then
            EnableControlsInContainer(My.Forms.UserOptionsForm, Me.FRM_Flash, True, True, True)
            With TXT_Flash
                If Len(.Text) = 0 Then .Text = "20"
                If .Visible And .Enabled Then
                    .Focus()
                End If
            End With
        Else
            EnableControlsInContainer(My.Forms.UserOptionsForm, Me.FRM_Flash, False, True, True)
            ' Emptying the box means checking the flash box again refills it with the default
            ' "20".
            TXT_Flash.Text = ""
        End If
    End Sub
End Class
