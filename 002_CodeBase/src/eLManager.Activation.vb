' A Windows Forms license-manager window that activates, shows and returns a license through the
' oShafer object, and reports progress in a status box and a running log. The Load handler lays
' out the panels for the current FormUsage (Activate, Display or the full manager) and then calls
' RefreshLicenseInfo. The button handlers write the license code to the global registration file,
' reload the registration info, contact the server or exchange activation certificates, and
' refresh the display. Most handlers wrap their work in ActionStart and ActionEnd, so the form is
' disabled with a wait cursor and re-enabled in a Finally block. ShowStatus adds timestamped lines
' to Logstring, which cmdActivate_Click clears first and shows in its failure dialog.
Partial Class eLManager
    Inherits System.Windows.Forms.Form

    Private WithEvents txtProxyPassword As System.Windows.Forms.TextBox
    Private WithEvents lblProxyPassword As System.Windows.Forms.Label
    Private WithEvents txtProxyUserName As System.Windows.Forms.TextBox
    Private WithEvents lblProxyUser As System.Windows.Forms.Label
    Private WithEvents txtProxyPort As System.Windows.Forms.TextBox
    Private WithEvents lblProxyPort As System.Windows.Forms.Label
    Private WithEvents txtProxyIP As System.Windows.Forms.TextBox
    Private WithEvents lblProxyIP As System.Windows.Forms.Label
    Private WithEvents lblProxyPasswordO As System.Windows.Forms.Label
    Private WithEvents lblProxyUserO As System.Windows.Forms.Label
    Private WithEvents lblProxyPortR As System.Windows.Forms.Label
    Private WithEvents lblProxyIPR As System.Windows.Forms.Label

    Private Sub elManager_FormClosing(ByVal sender As System.Object, _
                                    ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The form is disabled while the end notice is sent. The Finally block re-enables it on
        ' every path, including the early Return below.
        ActionStart()
        Try

            ' Only the full manager mode tells the library that the application is ending.
            ' Activate and Display modes return here, but ActionEnd still runs.
            If FormUsage = FormUsageEnum.Display Or FormUsage = FormUsageEnum.Activate Then Return

            'Indicate that the m_ralvevex is ending
            ApplicationSendInfo()
            ShaferError = oShafer.ApplicationEndNSL()
            ' Zero means success. -1079 is also treated as no error, and any other code is turned
            ' into the library's message text.
            If ShaferError <> 0 And ShaferError <> -1079 Then
                Dim err As Shafer.ErrorCodes
                err = ShaferError
                Dim s As String = ""
                Shafer.GetErrorMessage(err, s)
                ' Replace is case-sensitive, so only the lowercase "ralvevex" is reworded.
                s = s.Replace("ralvevex", "eLicense")
                MsgBoxOK(s, MsgBoxStyle.Critical)
            End If

        Catch ex As Exception
            MsgBoxOK(ex.ToString, MsgBoxStyle.Critical)
        Finally
            ActionEnd()
        End Try
    End Sub


    ''' <summary>
    ''' Check in the features
    ''' </summary>
    ''' <remarks>
    ''' Only checks in features if the form is being used any way other then Display
    ''' If the form is being used for Display, then nothing should happen
    ''' </remarks>
    Public Sub checkinFeatures()
        ' The feature loop runs only when the form is not in Display mode and
        ' NetworkLicenseCheckedOut is False. In every case the check-all box is cleared
        ' afterwards.
        If FormUsage = FormUsageEnum.Display Or NetworkLicenseCheckedOut Then
        Else
            ' Each grid row is set to Unchecked through CheckInOutFeature. DoEvents lets the
            ' window repaint between rows, and the wait cursor is set again on each pass.
            For i As Integer = 0 To grdFeatures.Rows.Count - 1
                CheckInOutFeature(i, CheckState.Unchecked)
                System.Windows.Forms.Application.DoEvents()
                Me.Cursor = Cursors.WaitCursor
            Next
        End If

        chkCheckAll.Checked = False
    End Sub

    ''' <summary>
    ''' display a wait cursor and disable the screen
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ActionStart()
        Me.Cursor = Cursors.WaitCursor
        ' EnableStuff is applied to the whole form, so every call here must be matched by
        ' ActionEnd or the window stays disabled.
        EnableStuff(Me, False)
    End Sub

    ''' <summary>
    ''' put the cursor back to the default and re-enable the screen
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ActionEnd()
        Me.Cursor = Cursors.Default
        EnableStuff(Me, True)
    End Sub

    ''' <summary>
    ''' Read the license file, initialize the underlying m_ralvevex and 
    ''' connect the screen to the license file
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub NSLExample_Load(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles MyBase.Load

        ' Visual styles and a message pump run before any layout, so the controls are drawn in
        ' their final style before the form is resized.
        Application.EnableVisualStyles()
        Application.DoEvents()

        'bug? the column gets set visible=true sometimes, but we never want it to be visible
        clCheck.Visible = False
        chkCheckAll.Visible = False
        Try
            ' Activate mode reduces the window to pnl1. The Close button is moved into pnl1 beside
            ' Activate and renamed Cancel, and the client height shrinks to pnl1's height.
            If FormUsage = FormUsageEnum.Activate Then
                pnl2.Visible = False
                pnl3.Visible = False
                Pnl4.Visible = False
                pnl5.Visible = False
                btnReturnLicense.Visible = False
                pnl1.Controls.Add(btnClose)
                btnClose.Top = btnActivate.Top
                btnClose.Text = "Cancel"
                btnProxyInfo.Visible = False
                Me.ClientSize = New System.Drawing.Size(pnlMain.Width, pnl1.Height)

            ElseIf FormUsage = FormUsageEnum.Display Then
                ' Display mode shows the license code read-only with no actions. pnl1 is trimmed
                ' to end at the bottom of the code box.
                pnl1.Visible = True
                lblTopBorder1.Visible = False
                lblTopBorder2.Visible = False
                pnl1.Height = txtLicenseCode.Top + txtLicenseCode.Height
                txtLicenseCode.ReadOnly = True
                txtLicenseCode.BackColor = System.Drawing.Color.WhiteSmoke
                btnActivate.Visible = False
                btnReturnLicense.Visible = False
                pnl2.Visible = False
                btnProxyInfo.Visible = False
                btnReturnLicense.Visible = False

                ' The height is the sum of the visible panels. For example, pnl1 at 60 plus pnl3,
                ' Pnl4 and pnl5 at 100 each gives a client height of 360.
                Me.ClientSize = New System.Drawing.Size(pnlMain.Width, pnl1.Height + pnl3.Height + Pnl4.Height + pnl5.Height)
            Else
                Me.ClientSize = New System.Drawing.Size(pnlMain.Width, pnlMain.Height)

                ' elAFTAppsRunning returns a list of running applications. A non-empty list
                ' triggers a warning, but loading continues either way.
                Dim registrationPath = elAFTAppsRunning()
                If registrationPath <> "" Then
                    MsgBoxOK("Please close the following Northwind Applications before using the eLicense Manager:" & vbCrLf & vbCrLf & registrationPath, MsgBoxStyle.Critical)
                End If
            End If

            ' The version is added only when the product name contains "eLicense". For example,
            ' version 3.2 gives "<name> v3.2"; otherwise the bare product name is used.
            If My.Application.Info.ProductName.Contains("eLicense") Then
                Me.Text = My.Application.Info.ProductName & " v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
            Else
                Me.Text = My.Application.Info.ProductName
            End If

            'Center the window
            Dim rect As Rectangle = System.Windows.Forms.Screen.PrimaryScreen.WorkingArea()
            ' Integer division centres the form in the primary working area using only its width
            ' and height. For example, a 1920-wide area and a 600-wide form give Left = 960 - 300
            ' = 660.
            Me.Top = rect.Height \ 2 - Me.Height \ 2
            Me.Left = rect.Width \ 2 - Me.Width \ 2
            Me.Visible = True

            ' The form is disabled while the license is read. Finally re-enables it even if
            ' RefreshLicenseInfo throws.
            ActionStart()

            'Display the license info
            RefreshLicenseInfo()
        Catch ex As Exception
            MsgBoxOK(ex.ToString, MsgBoxStyle.Critical)
        Finally
            ActionEnd()
        End Try
    End Sub
    ''' <summary>
    ''' Empty text adds only a line break to Logstring and leaves txtLog as it was. txtLog shows
    ''' just the latest message, while Logstring keeps the whole history.
    ''' </summary>
    Public Sub ShowStatus(ByVal txt As String)
        If txt = "" Then
            Logstring = Logstring & vbCrLf
            Exit Sub
        End If
        ' The timestamp is 24 characters and is padded to 30, so six spaces always separate it
        ' from the message text.
        Logstring = Logstring & Format(Now(), "yyyy-MM-dd HH:mm:ss.ffff").PadRight(30) & txt & vbCrLf

        txtLog.Text = txt
        txtLog.Refresh()
    End Sub
    Public Sub DisplayRegistrationInfo()
        ' The text box is filled only when the loaded registration info has a LicenseCode entry.
        ' Otherwise it is left unchanged.
        If elRegistrationInfo.ContainsKey("LicenseCode") Then txtLicenseCode.Text = elRegistrationInfo("LicenseCode")
    End Sub


    ''' <summary>
    ''' If KeyRegister is selected then to register this version of the s/w need to pass the registration info
    ''' to the back end. So get the ref data from the text boxes and pass it on. Then Activate the license.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdActivate_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles btnActivate.Click
        ' The log is reset so the failure dialog further down shows only this attempt.
        Logstring = ""
        Dim returnValue As Boolean = True
        Try
            ' returnValue is checked again after the Try block, so an invalid code also skips the
            ' Activate-mode result handling.
            returnValue = returnValue And IsKey(txtLicenseCode.Text)
            If returnValue Then
                ActionStart()
                'if netowrk license get checked out, need to check it back in
                checkinFeatures()

                Dim str As New System.Text.StringBuilder
                Dim proxyIP As String = ""
                Dim proxyport As String = ""
                Dim proxyuser As String = ""
                Dim proxypassword As String = ""
                'register user given data and get a license. status will tell if all is well
                GetPrivateProfileString("Proxy Server", "IP", "", str, str.Capacity, elGlobalRegFile)
                proxyIP = str.ToString.Trim
                GetPrivateProfileString("Proxy Server", "Password", "", str, str.Capacity, elGlobalRegFile)
                proxypassword = str.ToString.Trim
                GetPrivateProfileString("Proxy Server", "UserName", "", str, str.Capacity, elGlobalRegFile)
                proxyuser = str.ToString.Trim
                GetPrivateProfileString("Proxy Server", "Port", "", str, str.Capacity, elGlobalRegFile)
                proxyport = str.ToString.Trim

                ' WriteAllText replaces the whole file with the license code in Unicode. That
                ' removes the Proxy Server section, which the four writes that follow restore.
                My.Computer.FileSystem.WriteAllText(elGlobalRegFile, txtLicenseCode.Text, False, System.Text.Encoding.Unicode)
                WritePrivateProfileString("Proxy Server", "IP", proxyIP, elGlobalRegFile)
                WritePrivateProfileString("Proxy Server", "Port", proxyport, elGlobalRegFile)
                WritePrivateProfileString("Proxy Server", "UserName", proxyuser, elGlobalRegFile)
                WritePrivateProfileString("Proxy Server", "Password", proxypassword, elGlobalRegFile)


                Dim status As String = ""
                Dim txt As String
                ' The load result is only reported. Activation goes on to the server even when
                ' loading failed.
                If elLoadRegistrationInfo(status) Then txt = "Loading Registration Info...OK" Else txt = status
                ShowStatus(txt)

                ' elGetLicenseFromServer reports through status, and an empty status afterwards is
                ' shown as "Successful".
                elGetLicenseFromServer(status)

                'Display the license info
                RefreshLicenseInfo()

                If status = "" Then status = "Successful"
                ShowStatus(status)
            Else
                MsgBoxOK("A valid License Code is required.", MsgBoxStyle.Exclamation)
                ShowStatus("Invalid License Code")
            End If
        Catch ex As Exception
            MsgBoxOK(ex.ToString, MsgBoxStyle.Critical)

        Finally
            ActionEnd()

        End Try
        ' This runs after ActionEnd, so any dialog here appears with the form enabled. It applies
        ' only to a valid code in Activate mode.
        If returnValue And FormUsage = FormUsageEnum.Activate Then
            If elLicenseActivated Then
                ' DialogResult is set before Close, so the caller of ShowDialog receives OK.
                Me.DialogResult = Windows.Forms.DialogResult.OK
                MsgBoxOK("Your License Has been Activated.", MsgBoxStyle.Information)
                Me.Close()
            Else
                ' Cuts the uppercased shared data path at its last "BRIMERIA" and appends the file
                ' name. For example, "C:\PROGRAMDATA\BRIMERIA\ELICENSE" becomes
                ' "C:\PROGRAMDATA\BRIMERIA\registration.txt". The path must contain BRIMERIA.
                Dim path As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData.ToUpper
                path = path.Substring(0, path.LastIndexOf("BRIMERIA"))
                path &= "BRIMERIA\registration.txt"

                Try
                    ' A missing or locked registration file is ignored. The failure dialog is
                    ' shown regardless.
                    System.IO.File.Delete(path)
                Catch ex As Exception

                End Try
                Try

                    Dim InfoForm As New InfoForm
                    ' Logstring ends with a line break, so the last piece of the split is empty.
                    ' That is why one less than the length is passed as the count.
                    Dim s() As String = Logstring.Split(vbCrLf)
                    InfoForm.BTN_OK.Text = "Retry"
                    InfoForm.BTN_Cancel.Text = "Close"
                    InfoForm.LBL_Question.Text = txtStatus.Text & vbCrLf & "Your Activation attempt was unsuccessful. " & vbCrLf & "Select 'Retry' to try again. Select 'Close' to exit."
                    InfoForm.ShowOKCancelWithArray(s, s.Length - 1, True)
                    InfoForm.BTN_File.Visible = False
                    InfoForm.BTN_Copy.AutoSize = True
                    InfoForm.BTN_Copy.Text = "Copy to Clipboard"
                    InfoForm.BTN_Copy.Left = (InfoForm.ClientRectangle.Width / 2) - (InfoForm.BTN_Copy.Width / 2)
                    InfoForm.Text = "eLicense Activation Failure"
                    InfoForm.LBL_Header.Text = "Log Information:"


                    ' No and OK (labelled Retry) both leave the form open for another attempt.
                    ' Cancel (labelled Close) returns Cancel to the caller and closes the form.
                    Select Case InfoForm.ShowDialog
                        Case Windows.Forms.DialogResult.No
                            Exit Sub
                        Case Windows.Forms.DialogResult.Cancel
                            Me.DialogResult = Windows.Forms.DialogResult.Cancel
                            Me.Close()
                        Case Windows.Forms.DialogResult.OK
                            Exit Sub
                    End Select
                Catch ex As Exception
                    ' If the failure dialog itself throws, the error is shown and the form is
                    ' closed without setting DialogResult.
                    MsgBox(ex.ToString)
                    Me.Close()
                End Try

            End If
        End If
    End Sub

    Public Sub LinkClicked()
        ' The document is opened with the shell's default handler for web addresses.
        Process.Start("http://www.northwind.example/documents/Students/FathomSVInstallationInstructions.pdf")
    End Sub

    Private Function CheckOpened(ByVal name As String) As Boolean
        ' Captions are compared exactly and case-sensitively, and the first open form that matches
        ' ends the search.
        For Each f As Form In Application.OpenForms
            If f.Text = name Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub cmdReturnLicense_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles btnReturnLicense.Click
        Try
            ActionStart()
            Dim msg As String = ""
            ' Exit Sub inside the Try still runs the Finally, so the form is re-enabled.
            If elLicenseCode = "" Then
                MsgBoxOK("LicenseCode is required to return the license", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' A connection test runs first, so ReturnLicense is never called while offline.
            ShaferError = oShafer.NSLTestInternetConnection
            If ShaferError <> 0 Then
                msg = "No internet connection available"
                MsgBoxOK(msg, MsgBoxStyle.Critical)
                Exit Sub
            End If

            ShaferError = oShafer.ReturnLicense(elLicenseCode)
            ' As on closing, -1079 is not reported as an error.
            If ShaferError <> 0 And ShaferError <> -1079 Then
                Dim err As Shafer.ErrorCodes
                err = ShaferError
                Shafer.GetErrorMessage(err, msg)
                MsgBoxOK(msg, MsgBoxStyle.Critical)
            End If

            ' The display is refreshed and the deactivation message is shown after any
            ' ReturnLicense result that did not throw.
            RefreshLicenseInfo()

            MsgBoxOK("License Deactivated", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBoxOK(ex.ToString, MsgBoxStyle.Critical)
        Finally
            ActionEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Used to put activation logic code into one routine since it gets used by a bunch of different
    ''' activation methods
    ''' </summary>
    ''' <param name="code">the License Code</param>
    ''' <param name="regdata">if one is passed, then it gets passed to GetLicense, otherwise it gets called with just
    ''' the license code</param>
    ''' <returns>True if the license was successfully activated, otherwise returns false</returns>
    ''' <remarks></remarks>
    Private Function ActivateLicense(ByVal code As String, ByVal regdata As String) As Boolean
        ' The check has two stages: GetLicense must return zero, and then GetLicenseStatus must
        ' succeed and report a non-negative status. Any failure shows a message and returns False.
        Dim licenseStatus As Integer = 0
        ' An empty or Nothing regdata string is passed to GetLicense as Nothing.
        If Not String.IsNullOrEmpty(regdata) Then
            ShaferError = oShafer.GetLicense(code, regdata)
        Else
            ShaferError = oShafer.GetLicense(code, Nothing)
        End If

        If ShaferError <> 0 Then
            Dim err As Shafer.ErrorCodes
            err = ShaferError
            Dim msg As String = ""
            Shafer.GetErrorMessage(err, msg)
            MsgBoxOK(msg, MsgBoxStyle.Critical)
            Return False
        End If

        ShaferError = oShafer.GetLicenseStatus(licenseStatus)
        If ShaferError <> 0 Then
            Dim err As Shafer.ErrorCodes
            err = ShaferError
            Dim msg As String = ""
            Shafer.GetErrorMessage(err, msg)
            MsgBoxOK(msg, MsgBoxStyle.Critical)
            Return False
        End If

        ' A negative status is shown as the name of the matching LicenseStatus enum value. Zero
        ' and positive values count as activated.
        If licenseStatus < 0 Then
            Dim result As Shafer.LicenseStatus = licenseStatus
            MsgBoxOK(Shafer.ToStringEnums(result), MsgBoxStyle.Critical)
            Return False
        Else
            Return True
        End If
    End Function


    ''' <summary>
    ''' The format of the file is:
    ''' [SectionName]
    ''' Name=value
    ''' Repeat for all values. You can have multiple sections so I have started each section name with
    ''' eL - but you can name them what you want - so long as they start with eL 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdRegistraionLoad_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs)
        Try
            Dim openfiledialog1 As New OpenFileDialog
            Dim path As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData.ToUpper
            ' This is the same cut as in cmdActivate_Click. If the marker segment is missing,
            ' LastIndexOf gives -1, Substring throws, and the outer Catch shows the error.
            path = path.Substring(0, path.LastIndexOf("BRIMERIA"))
            path &= "BRIMERIA\registration.txt"

            openfiledialog1.Filter = "txt Files (*.txt)|*.txt|All Files (*.*)|*.*"
            openfiledialog1.Title = "Open Registration File"
            If openfiledialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    ' Delete failures are ignored, because Copy below overwrites the target
                    ' anyway.
                    System.IO.File.Delete(path)
                Catch ex As Exception

                End Try

                ' The chosen file replaces the shared registration.txt. It is then loaded, and its
                ' license code, if any, is shown.
                System.IO.File.Copy(openfiledialog1.FileName, path, True)
                Dim status As String = ""
                Dim txt As String
                If elLoadRegistrationInfo(status) Then txt = "Loading Registration Info...OK" Else txt = status
                ShowStatus(txt)
                DisplayRegistrationInfo()

            End If
        Catch ex As Exception
            MsgBoxOK(ex.ToString, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' The flag is set before Close, so it is already true while the form's closing events run.
        CancelAndExit = True
        Me.Close()
    End Sub

    Private Sub cmdGenerateActivation_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles btnGenerateActivation.Click
        ' The code is written to the registration file before loading, so elLoadRegistrationInfo
        ' reads the code just typed.
        My.Computer.FileSystem.WriteAllText(elGlobalRegFile, txtLicenseCode.Text, False, System.Text.Encoding.Unicode)

        Dim status As String = ""
        If elLoadRegistrationInfo(status) Then
        Else
            MsgBoxOK(status, MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' A certificate is refused while a license is active on this machine.
        If elLicenseActivated Then
            MsgBoxOK("You need to deactivate your current license to generate an Activation Certificate", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Try
            Dim cert As String = ""
            Dim licenseCode As String = txtLicenseCode.Text
            ' The certificate is built from the typed code and elRegistraionString, and it is
            ' shown in the text box only when the call returns zero.
            Dim testshafer As Integer = oShafer.GetActivationCert(licenseCode, cert, elRegistraionString)

            If testshafer <> 0 Then
                Dim err As Shafer.ErrorCodes = testshafer
                Dim s As String = ""
                Shafer.GetErrorMessage(err, s)
                MsgBoxOK(s, MsgBoxStyle.Critical)
                Exit Sub
            End If

            txtRemoteActivationCertificate.Text = cert
        Catch ex As Exception
            MsgBoxOK(ex.ToString, MsgBoxStyle.Critical)
        Finally
            ActionEnd()
        End Try
    End Sub

    Private Sub cmdImportCert_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) Handles btnImportCert.Click
        Try
            ' An import error is shown, but the status is still read and the display is still
            ' refreshed.
            ShaferError = oShafer.ImportActivationCert(txtLicenseCode.Text, txtCert.Text)
            If ShaferError <> 0 Then
                Dim err As Shafer.ErrorCodes = ShaferError
                Dim s As String = ""
                Shafer.GetErrorMessage(err, s)
                MsgBoxOK(s, MsgBoxStyle.Critical)
            End If

            Dim licenseStatus As Integer = 0
            ShaferError = oShafer.GetLicenseStatus(licenseStatus)
            ' -1094 from the status query is not reported.
            If ShaferError <> 0 And ShaferError <> -1094 Then
                Dim err As Shafer.ErrorCodes = ShaferError
                Dim s As String = ""
                Shafer.GetErrorMessage(err, s)
                MsgBoxOK(s, MsgBoxStyle.Critical)
            End If

            ' A status of -2 is reported using the message for the last ShaferError value.
            If licenseStatus = -2 Then
                Dim err As Shafer.ErrorCodes = ShaferError
                Dim s As String = ""
                Shafer.GetErrorMessage(err, s)
                MsgBoxOK(s, MsgBoxStyle.Critical)
            End If

            RefreshLicenseInfo()

            ' When the license is not activated, the registration file is deleted, ignoring any
            ' delete failure.
            If elLicenseActivated Then
                MsgBoxOK("License Activated", MsgBoxStyle.Information)
            Else
                Try
                    System.IO.File.Delete(elGlobalRegFile)
                Catch ex As Exception

                End Try

                MsgBoxOK("License Activation Failed", MsgBoxStyle.Critical)

            End If
            ' frmRemote is closed after either outcome, if it exists.
            If frmRemote Is Nothing Then Exit Sub
            frmRemote.Close()

        Catch ex As Exception
            MsgBoxOK(ex.ToString, MsgBoxStyle.Critical)
        Finally
            ActionEnd()
        End Try
    End Sub

End Class
