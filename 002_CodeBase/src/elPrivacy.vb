''' <summary>
''' Lists what the eLicense passes to the licence server: the registration fields sent with
''' GetLicense (license code, virtual machine, session), the computer ID, the application fields
''' of ApplicationSendInfo, and the usage-reporting privacy setting.
''' </summary>
Public Class elPrivacy

    Private Sub elPrivacy_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim aTApp As System.Reflection.Assembly = My.Application.GetType().Assembly
        Dim ComputerID As String = ""
        Dim Privacy As Integer

        oShafer.NSAGetComputerID(ComputerID)
        Privacy = Shafer.NSAGetPrivacy()

        Me.txtData.Text = "License Code:" & vbTab & elLicenseCode & vbCrLf &
            "Computer ID:" & vbTab & ComputerID & vbCrLf &
            "Virtual Machine:" & vbTab & elVirtualString & vbCrLf &
            "Session:" & vbTab & elSessionName & vbCrLf &
            "User Name:" & vbTab & My.User.Name & vbCrLf &
            "Language:" & vbTab & System.Globalization.CultureInfo.InstalledUICulture.Name & vbCrLf &
            "Version:" & vbTab & aTApp.GetName().Version.Major.ToString & "." & aTApp.GetName().Version.Minor.ToString & vbCrLf &
            "Usage Reporting:" & vbTab & If(Privacy = Shafer.PrivacyValues.OFF, "Off", "On (" & Privacy.ToString & ")")
    End Sub

    Private Sub button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles button1.Click
        Me.Close()
    End Sub
End Class
