Option Strict On
Option Explicit On

Friend Class AboutForm

    Private Sub AboutForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CommonControls.SetFonts(Me)

        'this is the caption of the form
        Me.Text = "About " & AFTAppName

        ' Only an EXE build that is not in eLicense protection mode hides and disables the
        ' eLicense button; OK and System Info then move down 13 pixels.
        If EXE_Mode = True _
        AndAlso ProtectionMode <> protectmodeEnum.protectmodeELicense Then
            Me.BTN_eLicense.Visible = False
            Me.BTN_eLicense.Enabled = False
            Me.BTN_OK.Top += 13
            Me.BTN_SystemInfo.Top += 13
        End If

        Me.PIC_AppIcon.Image = My.Resources.ChempakIcon_PNG

        ' The version is taken from characters of AppVersion, so it must be at least five
        ' characters long: "00012345" gives "1.2.345".
        Me.LBL_AppTitle.Text = AFTAppName & " " & AppVersion(3) & "." & _
            AppVersion(4) & "." & AppVersion.Substring(5) & " " & _
            VersionDate

        Me.LBL_Copyright.Text = Version.GetCopyrightInfo(False)

        Me.LBL_Warning.Text = Version.GetWarningText()

        Me.LBL_LicenseInfo.Visible = False

    End Sub

    Private Sub BTN_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_OK.Click

        Me.Close()

    End Sub

    Private Sub BTN_SystemInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SystemInfo.Click

        ShowSystemInfo()

    End Sub

    ''' <summary>
    ''' If the tool fails to start, the exception is caught and only a message box is shown.
    ''' </summary>
    Private Sub ShowSystemInfo()

        'error handler
        Try

            'shell to msinfo32.exe for system information
            System.Diagnostics.Process.Start("MSINFO32.EXE")

        Catch ex As Exception
            Dim strMessage As String
            strMessage = "Failed to load system information."
            MsgBox(strMessage, MsgBoxStyle.Information, AFTAppName)
        End Try

    End Sub

    Private Sub BTN_eLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_eLicense.Click

        Common.ShowLicenseManager()

    End Sub

End Class
