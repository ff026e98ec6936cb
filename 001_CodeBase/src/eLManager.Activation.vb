' Drives the license activation form, covering online activation, license return, offline
' activation and deactivation certificates, and loading a registration file. Online activation
' checks the key, rewrites the global registration file with the code while keeping its proxy
' settings, reloads registration info and asks the server for a license. If that fails, it offers
' a retry dialog showing the collected log. Each long action is wrapped between ActionStart and
' ActionEnd. Library results come back as integer codes, where zero means success, and nonzero
' codes are turned into text by GetErrorMessage.
Imports System.IO
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Text
Imports System.Web.UI
Imports MatLibArrow10
Imports Shafer

Partial Class eLManager
    Inherits System.Windows.Forms.Form

    Private WithEvents txtLicenseCode As System.Windows.Forms.TextBox
#Region " Local Variables "

#End Region
    Private Sub cmdActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        ' Cleared so the failure dialog and the log viewer show only this attempt's entries.
        Logstring = ""
        Dim success As Boolean = True
        Try
            Dim temp As Integer = 0
            ' And does not short-circuit, so success is True only when IsKey accepts the typed
            ' code.
            success = success And IsKey(Me.txtLicenseCode.Text)
            If success Then
                Call ActionStart()
                ' Features are checked in before the registration file is rewritten and the
                ' license is requested again.
                checkinFeatures()
                Dim sb As New System.Text.StringBuilder
                Dim address = ""
                Dim port As String = ""
                Dim UName As String = ""
                Dim Pwd As String = ""
                ' The proxy values are read first because the full-file write below replaces the
                ' file's whole content with the license code. Without these reads and the
                ' write-backs after it, the proxy section would be lost.
                GetPrivateProfileString("Proxy Server", "IP", "", sb, sb.Capacity, elGlobalRegFile)
                address = sb.ToString.Trim()
                GetPrivateProfileString("Proxy Server", "Password", "", sb, sb.Capacity, elGlobalRegFile)
                Pwd = sb.ToString.Trim()
                GetPrivateProfileString("Proxy Server", "UserName", "", sb, sb.Capacity, elGlobalRegFile)
                UName = sb.ToString.Trim()
                GetPrivateProfileString("Proxy Server", "Port", "", sb, sb.Capacity, elGlobalRegFile)
                port = sb.ToString.Trim()
                ' Overwrites the file (append False) as Unicode with only the license code, and
                ' the INI writes that follow add the sections back.
                My.Computer.FileSystem.WriteAllText(elGlobalRegFile, Me.txtLicenseCode.Text, False, System.Text.Encoding.Unicode)
                WritePrivateProfileString("Proxy Server", "IP", address, elGlobalRegFile)
                WritePrivateProfileString("Proxy Server", "Port", port, elGlobalRegFile)
                WritePrivateProfileString("Proxy Server", "UserName", UName, elGlobalRegFile)
                WritePrivateProfileString("Proxy Server", "Password", Pwd, elGlobalRegFile)
                ' Each activation resets KeepCheckedOut to "False".
                WritePrivateProfileString("Network", "KeepCheckedOut", "False", elGlobalRegFile)
                Dim Msg As String = ""
                ' Msg is filled with the reason when loading fails, and that reason is shown as
                ' the status instead of the OK text.
                If elLoadRegistrationInfo(Msg) Then
                    ShowStatus("Loading Registration Info...OK")
                Else
                    ShowStatus(Msg)
                End If
                elGetLicenseFromServer(Msg)
                RefreshLicenseInfo()
                Dim S As String
                S = Msg
                ' The status shows whatever Msg holds after the server request, or "Successful"
                ' when it is empty.
                If S = "" Then S = "Successful"
                Call ShowStatus(S)
            Else
                Common_Mod.ShowMessage("A valid License Code is required.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Call ShowStatus("Invalid License Code")
            End If
        Catch ex As Exception
            Common_Mod.ShowMessage(ex)
        Finally
            ' Runs on every path, including exceptions, so ActionEnd always pairs with the
            ' ActionStart above.
            Call ActionEnd()
        End Try

        ' If an exception is thrown after the key check, success stays True, so this result
        ' handling still runs in activation mode.
        If success And FormUsage = FormUsageEnum.Activate Then
            If (elLicenseActivated) Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Common_Mod.ShowMessage("Your License Has been Activated.", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()

            Else
                Dim REgFile As String
                ' Builds the shared registration file path. For example,
                ' C:\PROGRAMDATA\<vendor>\APP\... upper-cased is cut just before the last vendor
                ' segment, giving C:\PROGRAMDATA\, and the vendor folder plus registration.txt is
                ' appended.
                REgFile = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData.ToUpper
                REgFile = REgFile.Substring(0, REgFile.LastIndexOf("SAMPLE VENDOR"))
                REgFile = REgFile + "SAMPLE VENDOR\registration.txt"
                Try
                    ' Failure to delete, such as a missing file, is ignored so the retry dialog
                    ' still appears.
                    File.Delete(REgFile)
                Catch ex As Exception

                End Try

                Try
                    Dim card As New InfoForm
                    Dim sr() As String
                    ' The log is split into lines for the dialog, and the last index is passed
                    ' along with them.
                    sr = Me.Logstring.Split(vbCrLf)
                    card.BTN_OK.Text = "Retry"
                    card.BTN_Cancel.Text = "Close"
                    card.LBL_Question.Text = Me.txtStatus.Text & Chr(13) & Chr(10) & "Your Activation attempt was unsuccessful. " + Chr(13) + Chr(10) + "Select 'Retry' to try again. Select 'Close' to exit."
                    card.ShowOKCancelWithArray(sr, sr.Length - 1, True)
                    card.BTN_File.Visible = False
                    card.BTN_Copy.AutoSize = True
                    card.BTN_Copy.Text = "Copy to Clipboard"
                    ' Centers the copy button. For example, with a client width of 400 and a
                    ' button width of 120, Left = 200 - 60 = 140.
                    card.BTN_Copy.Left = (card.ClientRectangle.Width / 2) - (card.BTN_Copy.Width / 2)
                    card.Text = "eLicense Activation Failure"
                    card.LBL_Header.Text = "Log Information:"

                    ' OK (Retry) and No do nothing, which leaves this form open for another
                    ' attempt. Only Cancel closes it with a Cancel result.
                    Select Case card.ShowDialog()
                        Case Windows.Forms.DialogResult.OK

                        Case Windows.Forms.DialogResult.No

                        Case Windows.Forms.DialogResult.Cancel
                            Me.DialogResult = Windows.Forms.DialogResult.Cancel
                            Me.Close()

                    End Select
                    card.Dispose()
                Catch ex As Exception
                    Common_Mod.ShowMessage(ex, sender)
                    Me.Close()
                End Try

            End If
        End If
    End Sub

    Public Sub LinkClicked() 
        Process.Start("https://www.vendor.example/documents/Students/FathomSVInstallationInstructions.pdf")
    End Sub
    ''' <summary>
    ''' Scans the open forms and returns True at the first one whose caption equals name, or False
    ''' when none match.
    ''' </summary>
    Private Function CheckOpened(ByVal name As String) As Boolean
        Dim FC As FormCollection = Application.OpenForms

        For Each f As Form In FC
            If f.Text = name Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub cmdReturnLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturnLicense.Click

        Dim s As String
        ' The early Exit Sub calls below still pass through Finally, so ActionEnd runs even on
        ' those paths.
        Try
            Call ActionStart()

            Dim Msg As String = ""
            If elLicenseCode = "" Then
                s = "LicenseCode is required to return the license"
                Common_Mod.ShowMessage(s, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' A nonzero result stops the return before the server is contacted.
            ShaferError = oShafer.NSLTestInternetConnection

            If ShaferError <> 0 Then
                Msg = "No internet connection available"
                Common_Mod.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ShaferError = oShafer.ReturnLicense(elLicenseCode)
            If ShaferError <> 0 Then
                Dim sr As Shafer.ErrorCodes = ShaferError
                ' Every nonzero code except -1079 is reported, while -1079 passes silently. In all
                ' cases the flow continues to the refresh and the "License Deactivated" message.
                If sr <> -1079 Then
                    GetErrorMessage(sr, Msg)
                    Common_Mod.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            RefreshLicenseInfo()
            s = "License Deactivated"
            Common_Mod.ShowMessage(s, MessageBoxButtons.OK, MessageBoxIcon.Information)


        Catch ex As Exception
            Common_Mod.ShowMessage(ex)
        Finally
            Call ActionEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when GetLicense returns 0, GetLicenseStatus returns 0, and the status
    ''' value is zero or positive. Each failure shows a message and returns False.
    ''' </summary>
    Private Function ActivateLicense(ByVal code As String, ByVal regdata As String) As Boolean
        Dim v As Integer = 0

        ' Both null and empty registration data are passed to GetLicense as Nothing.
        If Not String.IsNullOrEmpty(regdata) Then
            ShaferError = oShafer.GetLicense(code, regdata)
        Else
            ShaferError = oShafer.GetLicense(code, Nothing)
        End If

        If ShaferError = 0 Then
            ShaferError = oShafer.GetLicenseStatus(v)
            If ShaferError = 0 Then
                If v < 0 Then
                    ' A negative status is cast to the LicenseStatus enum so its name can be
                    ' shown.
                    Dim en As Shafer.LicenseStatus = v
                    ShowMessage(Shafer.ToStringEnums(en), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                Else
                    Return True
                End If
            Else
                Dim en As Shafer.ErrorCodes = ShaferError
                Dim Msg As String = ""
                GetErrorMessage(en, Msg)
                Common_Mod.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Else
            Dim en As Shafer.ErrorCodes = ShaferError
            Dim Msg As String = ""
            GetErrorMessage(en, Msg)
            Common_Mod.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Replaces the shared registration.txt with a file the user picks, then reloads and displays
    ''' the registration info. A cancelled dialog changes nothing.
    ''' </summary>
    Private Sub cmdRegistraionLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim openFileDialog1 As New OpenFileDialog
            Dim REgFile As String
            REgFile = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData.ToUpper
            REgFile = REgFile.Substring(0, REgFile.LastIndexOf("SAMPLE VENDOR"))
            REgFile = REgFile + "SAMPLE VENDOR\registration.txt"
            openFileDialog1.Filter = "txt Files (*.txt)|*.txt|All Files (*.*)|*.*"

            openFileDialog1.Title = "Open Registration File"

            If (openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Try
                    File.Delete(REgFile)
                Catch ex As Exception

                End Try

                ' The overwrite flag is True, so the copy succeeds even when the earlier delete
                ' failed.
                File.Copy(openFileDialog1.FileName, REgFile, True)

                Dim Msg As String = ""
                If elLoadRegistrationInfo(Msg) Then
                    ShowStatus("Loading Registration Info...OK")
                Else
                    ShowStatus(Msg)
                End If

                DisplayRegistrationInfo()
            End If
        Catch ex As Exception
            Common_Mod.ShowMessage(ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Records that the form was closed through this button before it closes.
        CancelAndExit = True
        Me.Close()
    End Sub

    Private Sub cmdGenerateActivation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerateActivation.Click
        ' Writes the typed code to the registration file and loads it, just as online activation
        ' does, before a certificate is requested.
        My.Computer.FileSystem.WriteAllText(elGlobalRegFile, Me.txtLicenseCode.Text, False, System.Text.Encoding.Unicode)
        Dim Msg As String = ""
        If elLoadRegistrationInfo(Msg) Then
        Else
            Common_Mod.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' A certificate is generated only when no license is active.
        If elLicenseActivated Then
            Dim Msg1 As String = "You need to deactivate your current license to generate an Activation Certificate"
            Common_Mod.ShowMessage(Msg1, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            Dim reg1 As String = ""
            Dim requestContent As String = ""
            Dim lcode As String = txtLicenseCode.Text
            ' On a zero return, reg1 holds the certificate text, which is shown for copying.
            ' Otherwise, the code is turned into a message.
            Dim v As Integer = oShafer.GetActivationCert(lcode, reg1, elRegistraionString)
            If v <> 0 Then
                Dim Msg1 As String = ""
                GetErrorMessage(v, Msg1)
                Common_Mod.ShowMessage(Msg1, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                txtRemoteActivationCertificate.Text = reg1
            End If
        Catch ex As Exception
            Common_Mod.ShowMessage(ex)
        Finally
            Call ActionEnd()
        End Try
    End Sub

    Private Sub cmdImportCert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportCert.Click
        Try
            ' An import error is shown but does not stop the flow. The outcome is decided later by
            ' elLicenseActivated after RefreshLicenseInfo.
            ShaferError = oShafer.ImportActivationCert(txtLicenseCode.Text, txtCert.Text)
            If ShaferError <> 0 Then
                Dim sc As Shafer.ErrorCodes = ShaferError
                Dim Msg1 As String = ""
                GetErrorMessage(sc, Msg1)
                Common_Mod.ShowMessage(Msg1, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Dim temp As Integer = 0
            ShaferError = oShafer.GetLicenseStatus(temp)
            ' A status code of -1094 is not reported as an error here.
            If ShaferError <> 0 And ShaferError <> -1094 Then
                Dim sc As Shafer.ErrorCodes = ShaferError
                Dim Msg1 As String = ""
                GetErrorMessage(sc, Msg1)
                Common_Mod.ShowMessage(Msg1, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            If temp = -2 Then
                Dim sc As Shafer.ErrorCodes = ShaferError
                Dim Msg1 As String = ""
                GetErrorMessage(sc, Msg1)
                Common_Mod.ShowMessage(Msg1, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            RefreshLicenseInfo()
            ' The result comes only from elLicenseActivated after RefreshLicenseInfo.
            If (elLicenseActivated) Then
                Dim Msg As String
                Msg = "License Activated"
                Common_Mod.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Try
                    ' The global registration file is deleted when activation fails, and delete
                    ' errors are ignored.
                    File.Delete(elGlobalRegFile)
                Catch ex As Exception
                End Try
                Dim Msg As String
                Msg = "License Activation Failed"
                Common_Mod.ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' Closes frmRemote if it is open, whether or not the import succeeded.
            If frmRemote Is Nothing Then
            Else
                frmRemote.Close()
            End If
        Catch ex As Exception
            Common_Mod.ShowMessage(ex)
        Finally
            Call ActionEnd()
        End Try
    End Sub

    Private Sub cmdDeactivateCert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeactivateCert.Click
        Dim license As String = ""
        Dim Msg As String
        Try
            Msg = "Are you sure you want to deactivate your license?"
            ' Button2 (No) is the default, so pressing Enter does not deactivate.
            If Common_Mod.ShowMessage(Msg, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                Call ActionStart()
                ' License and license are the same local variable because Visual Basic names
                ' ignore case. It is filled with the deactivation certificate on a zero return.
                Dim v As Integer = oShafer.GetDeactivationCert(txtLicenseCode.Text, License)
                If v <> 0 Then
                    Dim sr As Shafer.ErrorCodes = v
                    Dim Msg1 As String = ""
                    GetErrorMessage(sr, Msg1)
                    Common_Mod.ShowMessage(Msg1, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    txtRemoteDeActivationCertificate.Text = License
                    RefreshLicenseInfo()
                End If
            End If
        Catch ex As Exception
            Common_Mod.ShowMessage(ex)
        Finally
            Call ActionEnd()
        End Try

    End Sub

    Private Sub cmdCopyActCert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyActCert.Click
        My.Computer.Clipboard.SetText(txtRemoteActivationCertificate.Text)
    End Sub

    ''' <summary>
    ''' Shows the current Logstring in a modal viewer and disposes it when closed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog.Click
        Dim f As New eLLog
        f.DisplayText = Me.Logstring
        f.ShowDialog()
        f.Dispose()
    End Sub

#Region " Network functions "

#End Region
End Class
