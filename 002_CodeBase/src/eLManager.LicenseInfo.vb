' Shows and manages the license state on this form: it loads the computer ID, the expiry date and
' the feature list into grdFeatures, colours both grids by status, and lets the user deactivate,
' check floating features in and out, and open web pages for the selected license, computer or
' user. RefreshLicenseInfo loads and displays the registration info and sets elLicenseActivated
' from the license check. It then calls LoadInfo, whose status loop reads that flag. LoadInfo tags
' each feature row with its elFeatures key and writes a status text, and CheckInOutFeature and the
' grdFeatures painting handler act on that exact text, so the strings written and compared must
' stay in step. Library calls go through oShafer and return integer codes, which
' Shafer.GetErrorMessage turns into text.
Imports System.Web
Imports System.Diagnostics
Imports System.IO

Partial Friend Class eLManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for confirmation, then asks oShafer for a deactivation certificate for the code in
    ''' txtLicenseCode. A nonzero return is an error code, cast to Shafer.ErrorCodes so
    ''' Shafer.GetErrorMessage can supply text for the message box.
    ''' </summary>
    Private Sub cmdDeactivateCert_Click(sender As Object, e As EventArgs) Handles btnDeactivateCert.Click
        Dim DeactivationCert As String = ""
        Try
            If MsgBox("Are you sure you want to deactivate your license?", MsgBoxStyle.OkCancel, My.Application.Info.ProductName) = MsgBoxResult.Ok Then
                ActionStart()
                Dim ShaferError As Integer = oShafer.GetDeactivationCert(txtLicenseCode.Text, DeactivationCert)
                If ShaferError <> 0 Then
                    Dim ret As Shafer.ErrorCodes = ShaferError
                    Dim sError As String = ""
                    Shafer.GetErrorMessage(ret, sError)
                    MsgBoxOK(sError, MsgBoxStyle.Critical)
                Else
                    ' On success the certificate is shown for the user to pass on, and
                    ' RefreshLicenseInfo reloads the whole display because the license state has
                    ' changed.
                    txtRemoteDeActivationCertificate.Text = DeactivationCert
                    RefreshLicenseInfo()
                End If
            End If
        Catch ex As Exception
            MsgBoxOK(ex.ToString, MsgBoxStyle.Critical)
        Finally
            ' ActionEnd sits in Finally so the form is restored even when the library call throws.
            ActionEnd()
        End Try
    End Sub

    Private Sub cmdCopyActCert_Click(sender As Object, e As EventArgs) Handles btnCopyActCert.Click
        My.Computer.Clipboard.SetText(txtRemoteActivationCertificate.Text)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnLog.Click
        Dim log As New eLLog
        log.DisplayText = Logstring
        log.ShowDialog()
    End Sub

    ''' <summary>
    ''' Fills the ID, expiry and feature grid. It is called at the end of RefreshLicenseInfo, so
    ''' elLicenseActivated is already set when the status loop below reads it.
    ''' </summary>
    Public Sub LoadInfo()
        CancelAndExit = False
        ' Without the license DLL in AppDir nothing below can work, so the form closes with
        ' DialogResult.Cancel and the method returns at once.
        If Not System.IO.File.Exists(AppDir & "\AFTeLicense.dll") Then
            MsgBox("AFTeLicense Path: " & My.Application.Info.DirectoryPath)
            MsgBoxOK("The AFTeLicense.DLL file was not found.", MsgBoxStyle.Critical)
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If

        ShowStatus("Getting ComputerID...")

        Dim ShaferError As Integer
        Dim ComputerID As String = ""
        ' The computer ID and the expiry date are read back from the string arguments after each
        ' call. Their return codes are not examined here.
        oShafer.NSAGetComputerID(ComputerID)

        ' grdInfo painting compares cells against this text box to highlight the row of this
        ' machine.
        txtComputerID.Text = ComputerID

        Dim ExpiryDate1 As String = ""

        ShowStatus("Getting Expiration Date...")

        oShafer.GetSubscriptionExpiryDate(ExpiryDate1)

        If IsNothing(ExpiryDate1) Then
            txtExpiry.Text = ""
        Else
            txtExpiry.Text = FormatDate(ExpiryDate1.ToString)
        End If

        ' These run before the grid is built. Both loops below read elFeatures and each entry's
        ' Version, Code, DateOverride and TXNID.
        elGetFeatures()
        elGetVersions()

        ShowStatus("Loading RENVEVIA Features...")
        ShowStatus("RENVEVIA Features: " & elMod.GetAFTFeatures())
        ShowStatus("Virtual Machine: " & elVirtualString)
        ShowStatus("Loading App Features...")

        Dim gFeatureString As String
        gFeatureString = ""

        ApplicationSendInfo()

        ' In Activate mode the form stops after the IDs and the info above, so the feature grid is
        ' neither built nor queried.
        If FormUsage = eLManager.FormUsageEnum.Activate Then
            Exit Sub
        End If

        If elLicenseStandalone Or FormUsage = eLManager.FormUsageEnum.Display Then
            chkCheckAll.Visible = False
            clCheck.Visible = False
        Else
            chkCheckAll.Visible = False
            clCheck.Visible = False
        End If
        ' The grid is rebuilt from empty on every call. It is read-only, and the selection colours
        ' are set equal to the normal colours so selecting a cell shows no highlight.
        grdFeatures.Rows.Clear()
        grdFeatures.AllowUserToAddRows = False
        grdFeatures.AllowUserToDeleteRows = False
        grdFeatures.AllowUserToOrderColumns = False
        grdFeatures.AllowUserToResizeRows = False
        grdFeatures.RowHeadersVisible = False
        grdFeatures.SelectionMode = DataGridViewSelectionMode.CellSelect
        grdFeatures.ReadOnly = True
        grdFeatures.Columns("clFeature").SortMode = DataGridViewColumnSortMode.NotSortable
        grdFeatures.Columns("clCheck").SortMode = DataGridViewColumnSortMode.NotSortable
        grdFeatures.Columns("clCheck").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdFeatures.Columns("clcheck").HeaderText = CheckoutH
        grdFeatures.Columns("clVersion").SortMode = DataGridViewColumnSortMode.NotSortable
        grdFeatures.Columns("clVersion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdFeatures.Columns("clStatus").SortMode = DataGridViewColumnSortMode.NotSortable
        grdFeatures.Columns("clStatus").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        grdFeatures.DefaultCellStyle.SelectionBackColor = grdFeatures.DefaultCellStyle.BackColor
        grdFeatures.DefaultCellStyle.SelectionForeColor = grdFeatures.DefaultCellStyle.ForeColor
        grdFeatures.ColumnHeadersDefaultCellStyle.BackColor = SystemColors.Control

        ' First pass: one row per elFeatures key, in the dictionary's key order. The second loop
        ' walks the same keys and uses counter i as the row index, so each row's status lands on
        ' its own feature only while both loops see the same order.
        For Each key As String In elFeatures.Keys
            Dim strName As String
            strName = elFeatures.Item(key).Name

            ' Four slots for columns 0 to 3. Slot 1 is the name and slot 2 the version, while slot
            ' 0 and slot 3 start empty. Column 3 is what the status loop and the painting handler
            ' treat as the status.
            Dim newrow(3) As String
            ' A name containing any of these substrings gets three leading spaces so it appears
            ' indented. CheckInOutFeature trims the name before writing it to the status bar.
            If strName.Contains("GSC") Or strName.Contains("NSL") Or strName.Contains("SSL") Or strName.Contains("XTS") Or strName.Contains("APS") Or strName.Contains("ANS") Or strName.Contains("PFA") Then
                newrow(1) = strName.Insert(0, "   ")
            Else
                newrow(1) = strName
            End If
            newrow(2) = CType(elFeatures.Item(key).Version, String)
            Try
                grdFeatures.Rows.Add(newrow)
                ' The key is kept in the name cell's Tag because the displayed name may carry the
                ' added spaces. CheckInOutFeature passes this Tag to the checkout and checkin
                ' calls.
                grdFeatures.Rows(grdFeatures.Rows.Count - 1).Cells("clFeature").Tag = key
            Catch ex As Exception
                MsgBoxOK(ex.ToString, MsgBoxStyle.Critical)
            End Try
            ' DoEvents lets queued UI events run and the grid repaint after each row, so a long
            ' feature list stays visible while it loads.
            Application.DoEvents()
            grdFeatures.Refresh()
        Next
        gridinit = True

        Dim gStatus As String = ""
        Dim gStatusDesc As String = ""

        Dim status As Shafer.FEATSTATUS
        Dim i As Integer = 0
        For Each key As String In elFeatures.Keys
            gStatus = elFeatures.Item(key).Version
            ' Each feature takes one of three paths. If the license is not activated, the row just
            ' says so. If it is standalone, the status is read directly. Otherwise the feature is
            ' floating, and its availability is probed with a checkout.
            If elLicenseActivated = True Then
                If elLicenseStandalone = True Then
                    ' The standalone lookup passes the feature's Code, while the floating path
                    ' below passes the key itself.
                    ShaferError = oShafer.GetFeatureStatus(elFeatures.Item(key).Code, status)
                    Dim ret As Shafer.ErrorCodes = ShaferError
                    ' A failed lookup puts the library's message in the status bar and a short
                    ' "see log" text in the grid.
                    If ret <> Shafer.ErrorCodes.FC_OK Then
                        Dim ret1 As Shafer.ErrorCodes = ShaferError
                        Dim sError As String = ""
                        Shafer.GetErrorMessage(ret, sError)
                        gStatusDesc = sError
                        gStatus = "Not Available (see log)"
                    Else
                        If Not status = Shafer.FEATSTATUS.FEATSTATUS_AUTH Then
                            gStatus = elGetFeatureStatus(status)
                            gStatusDesc = elGetFeatureStatus(status)
                        Else
                            ' For an authorized feature, DateOverride decides the text. A date
                            ' already past gives "Expired: date", DateTime.MaxValue gives plain
                            ' "Available", and any other date gives "Available (date)". Of these,
                            ' only plain "Available" matches the exact comparison in
                            ' CheckInOutFeature, so only such rows can be checked out there.
                            If elFeatures.Item(key).DateOverride < Now Then
                                gStatus = "Expired: " & elFeatures.Item(key).DateOverride.ToShortDateString
                                gStatusDesc = "Expired: " & elFeatures.Item(key).DateOverride.ToShortDateString
                            ElseIf Not elFeatures.Item(key).DateOverride.Equals(DateTime.MaxValue) Then
                                gStatus = "Available" & " (" & elFeatures.Item(key).DateOverride.ToShortDateString & ")"
                                gStatusDesc = "Available" & " (" & elFeatures.Item(key).DateOverride.ToShortDateString & ")"
                            Else
                                gStatus = "Available"
                                gStatusDesc = "Available"
                            End If

                        End If
                    End If
                    ' Removes "NSL", trims and converts to proper case before display. "Available"
                    ' and "Checked Out By Me" come through unchanged, which keeps them equal to
                    ' the strings CheckInOutFeature compares against.
                    grdFeatures.Rows(i).Cells("clStatus").Value = StrConv(gStatus.Replace("NSL", "").Trim, vbProperCase)
                    ShowStatus("Feature Status " & elFeatures.Item(key).Name & ": " & gStatusDesc)
                    i += 1
                Else
                    ShaferError = oShafer.GetFeatureStatus(key, status)
                    If Not status = Shafer.FEATSTATUS.FEATSTATUS_AUTH Then
                        ShaferError = oShafer.CheckoutFloatingFeature(elLicenseCode, key, status)
                        Dim ret As Shafer.ErrorCodes = ShaferError
                        If ret <> Shafer.ErrorCodes.FC_OK Then
                            Dim ret1 As Shafer.ErrorCodes = ShaferError
                            Dim sError As String = ""
                            Shafer.GetErrorMessage(ret, sError)
                            gStatusDesc = sError
                            gStatus = "Not Available (see log)"
                        Else
                            ' A checkout call that succeeds but does not leave the feature
                            ' authorized is shown as held by another user.
                            If Not status = Shafer.FEATSTATUS.FEATSTATUS_AUTH Then
                                gStatus = "Checked Out by Someone"
                                gStatusDesc = elGetFeatureStatus(status)
                            Else
                                If elFeatures.Item(key).DateOverride < Now Then
                                    gStatus = "Expired: " & elFeatures.Item(key).DateOverride.ToShortDateString
                                    gStatusDesc = "Expired: " & elFeatures.Item(key).DateOverride.ToShortDateString
                                ElseIf Not elFeatures.Item(key).DateOverride.Equals(DateTime.MaxValue) Then
                                    gStatus = "Available" & " (" & elFeatures.Item(key).DateOverride.ToShortDateString & ")"
                                    gStatusDesc = "Available" & " (" & elFeatures.Item(key).DateOverride.ToShortDateString & ")"
                                Else
                                    gStatus = "Available"
                                    gStatusDesc = "Available"
                                End If
                            End If
                        End If
                        ShaferError = oShafer.CheckinFloatingFeature(elLicenseCode, key)
                        ShaferError = oShafer.FeatureEnd(My.Computer.Name & "\" & My.User.Name, key, elFeatures.Item(key).TXNID)
                    Else
                        If Not status = Shafer.FEATSTATUS.FEATSTATUS_AUTH Then
                            gStatus = "Checked Out by Someone"
                            gStatusDesc = elGetFeatureStatus(status)
                        Else
                            gStatus = "Checked Out By Me"
                            gStatusDesc = "Checked Out By Me"
                        End If
                    End If
                    ' CancelAndExit is reset at the start of LoadInfo. Once set, it stops the loop
                    ' between features, and rows not yet reached keep an empty status.
                    If CancelAndExit = True Then Exit Sub
                    Try
                        ' Proper-casing turns "Checked Out by Someone" into "Checked Out By
                        ' Someone". The painting handler still colours it as checked out because
                        ' it matches on the prefix "Checked Out".
                        grdFeatures.Rows(i).Cells("clStatus").Value = StrConv(gStatus.Replace("NSL", "").Trim, vbProperCase)
                        ShowStatus("Feature Status " & elFeatures.Item(key).Name & ": " & gStatusDesc)
                        i += 1
                    Catch ex As Exception

                    End Try
                End If
            Else
                grdFeatures.Rows(i).Cells("clStatus").Value = "License Not Activated"
                ShowStatus("Feature Status " & elFeatures.Item(key).Name & ":License Not Activated")
                i += 1
            End If
            Application.DoEvents()
            grdFeatures.Refresh()
        Next
    End Sub

    ''' <summary>
    ''' Loads and shows the registration info, checks the license and records the outcome in
    ''' elLicenseActivated, then rebuilds the feature grid through LoadInfo. The flag must be set
    ''' before LoadInfo runs, because LoadInfo uses it to choose how feature statuses are read.
    ''' </summary>
    Public Sub RefreshLicenseInfo()
        Dim StatusCode As Shafer.LicenseStatus

        ShowStatus("Loading Registration Info...")

        Dim LicError As String = ""
        If elLoadRegistrationInfo(LicError) Then
            ShowStatus("Loading Registration Info...OK")
        Else
            ShowStatus(LicError)
            ' When the registration info cannot be loaded, the cache directory is deleted with all
            ' its contents. If the delete fails, for example because files are still in use, a
            ' message is shown and the refresh carries on.
            If System.IO.Directory.Exists(elCacheDir) Then
                Dim di As New IO.DirectoryInfo(elCacheDir)
                Try
                    di.Delete(True)
                Catch ex As Exception
                    MsgBoxOK("There was a problem removing the existing license cache.  Make sure all all other RENVEVIA applications are closed and re-run the activation process", MsgBoxStyle.Critical)
                End Try
            End If
        End If

        DisplayRegistrationInfo()

        ShowStatus("Checking License...")
        If elCheckLicenseStatus(StatusCode, LicError) = True Then
            ' The status name is upper-cased, "SOAP" is removed and the result is proper-cased, so
            ' any "Soap" part of the name is dropped from the display in whatever case it appears.
            txtStatus.Text = StrConv(elGetLicenseStatus(StatusCode, LicError).ToString.ToUpper.Replace("SOAP", ""), vbProperCase)
            ShowStatus(txtStatus.Text)
            txtStatus.BackColor = ColorGreen
            elLicenseActivated = True
        Else
            txtStatus.Text = StrConv(elGetLicenseStatus(StatusCode, LicError).ToString.ToUpper.Replace("SOAP", ""), vbProperCase)
            ShowStatus(LicError)
            txtStatus.BackColor = ColorRed
            elLicenseActivated = False
            ' A StatusCode of -99999 closes the form with Cancel. Me.Close does not end this
            ' method, so the proxy lines and LoadInfo below still run.
            If StatusCode = -99999 Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If
        End If
        'Show Proxy Info
        For Each msg As String In elProxyInfo.Split(vbCrLf)
            ShowStatus(msg)
        Next

        LoadInfo()
        ShowStatus("Refresh Complete")
        ShowStatus("")
    End Sub

    ''' <summary>
    ''' Builds a one-message summary of the double-clicked grdInfo row, one line per cell that has a
    ''' value. Header clicks (row -1) are ignored.
    ''' </summary>
    Private Sub grd_Info_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdInfo.CellDoubleClick
        If (e.RowIndex >= 0) Then
            Dim s As String = ""
            Dim d As String = ""
            For Each dc As DataGridViewCell In grdInfo.Rows(e.RowIndex).Cells
                If (dc.Value Is Nothing) Then Continue For
                d = dc.Value.ToString
                ' A value over 50 characters is cut to 50, gets "...", and is then cut back to its
                ' last space. For example, an 80-character value whose last space is at index 44
                ' ends as its first 44 characters, which drops the ellipsis too. A value with no
                ' space keeps the 53-character form ending in "...".
                If (d.Length > 50) Then
                    d = d.Substring(0, 50) & "..."
                    If d.LastIndexOf(" ") >= 0 Then
                        d = d.Substring(0, d.LastIndexOf(" "))
                    End If
                End If
                ' The column name plus ": " is padded to 20 characters, followed by a tab and the
                ' value, so the values roughly line up in the message box.
                s = s & (dc.OwningColumn.Name & ": ").PadRight(20) & vbTab & d & vbCrLf
            Next
            MsgBoxOK(s, MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' In grdInfo, column 3 is green only for the exact text "ACTIVATED" and red otherwise. Columns
    ''' 1 and 2 turn cyan on the row belonging to this computer: column 1 is matched by its own
    ''' value, column 2 by the value in column 0. Selected cells get the same colours with black
    ''' text, so selection does not change how a cell looks.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles grdInfo.CellPainting
        If e.ColumnIndex = 3 And e.RowIndex >= 0 Then
            If e.Value = "ACTIVATED" Then
                e.CellStyle.BackColor = ColorGreen
                e.CellStyle.SelectionBackColor = ColorGreen
            Else
                e.CellStyle.BackColor = ColorRed
                e.CellStyle.SelectionBackColor = ColorRed
            End If
        Else
            If e.ColumnIndex = 1 And e.RowIndex >= 0 Then
                If e.Value = txtComputerID.Text Then
                    e.CellStyle.BackColor = Color.Cyan
                    e.CellStyle.SelectionBackColor = Color.Cyan
                Else
                    e.CellStyle.BackColor = Color.GhostWhite
                    e.CellStyle.SelectionBackColor = Color.GhostWhite
                End If
            End If
            If e.ColumnIndex = 2 And e.RowIndex >= 0 Then
                If grdInfo.Rows(e.RowIndex).Cells(0).Value = txtComputerID.Text Then
                    e.CellStyle.BackColor = Color.Cyan
                    e.CellStyle.SelectionBackColor = Color.Cyan
                Else
                    e.CellStyle.BackColor = Color.GhostWhite
                    e.CellStyle.SelectionBackColor = Color.GhostWhite
                End If
            End If
        End If
        e.CellStyle.SelectionForeColor = Drawing.Color.Black
    End Sub

    ''' <summary>
    ''' Opens a management page for the license code in the default browser by handing the web
    ''' address to Process.Start.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLicense.LinkClicked
        Process.Start("https://my.nalpeiron.com/Products/ManageProduct/CodeEdit.aspx?ID=" & txtLicenseCode.Text & "&PID=-1&OT=0")
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkComputer.LinkClicked
        ' Uses column 0 of the row that holds the first selected cell, URL-encoded into the query
        ' string. With nothing selected, the click does nothing.
        If Me.grdInfo.SelectedCells.Count > 0 Then
            Dim grd As DataGridViewCell = Me.grdInfo.SelectedCells(0)
            Process.Start("https://my.nalpeiron.com/products/manageproduct/ShowSystemDetails.aspx?ComputerID=" & HttpUtility.UrlEncode(grdInfo.Rows(grdInfo.SelectedCells(0).RowIndex).Cells(0).Value.ToString) & "&OT=0")
        End If
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkUser.LinkClicked
        ' Same lookup as the computer link: column 0 of the first selected cell's row,
        ' URL-encoded.
        If Me.grdInfo.SelectedCells.Count > 0 Then
            Dim grd As DataGridViewCell = Me.grdInfo.SelectedCells(0)
            Process.Start("https://my.nalpeiron.com/products/manageproduct/viewconsumerdata.aspx?CID=" & HttpUtility.UrlEncode(grdInfo.Rows(grdInfo.SelectedCells(0).RowIndex).Cells(0).Value.ToString) & "&OT=0")
        End If
    End Sub

    ''' <summary>
    ''' Opens a fixed web service address in the default browser.
    ''' </summary>
    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWebAPI.LinkClicked
        Process.Start("http://elic.example/webELIC.asmx")
    End Sub

    ''' <summary>
    ''' Runs RefreshLicenseInfo and shows any exception in full in a message box. ActionEnd in
    ''' Finally restores the form either way.
    ''' </summary>
    Private Sub cmd_Refresh_Click(sender As Object, e As EventArgs)
        Try
            RefreshLicenseInfo()
        Catch ex As Exception
            MsgBoxOK(ex.ToString, MsgBoxStyle.Critical)
        Finally
            ActionEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Only a click in column 0 on a data row acts, and it passes Indeterminate to request a
    ''' toggle. The form is disabled under a wait cursor during the library call, exceptions are
    ''' dropped, and Finally re-enables the form.
    ''' </summary>
    Private Sub grd_Features_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdFeatures.CellContentClick
        Try
            Me.Cursor = Cursors.WaitCursor
            EnableStuff(Me, False)
            If e.ColumnIndex = 0 And e.RowIndex >= 0 Then
                CheckInOutFeature(e.RowIndex, CheckState.Indeterminate)
            ElseIf e.RowIndex = -1 Then
            End If
        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
            EnableStuff(Me, True)
        End Try
    End Sub

    ''' <summary>
    ''' Action selects the operation. Indeterminate toggles according to the current status, Checked
    ''' checks out unless the row is already "Checked Out By Me", and any other value checks in
    ''' unless the row is "Available". The feature key is taken from the name cell's Tag set in
    ''' LoadInfo.
    ''' </summary>
    Public Sub CheckInOutFeature(row As Integer, Action As CheckState)
        Dim status As Shafer.FEATSTATUS
        Dim chkcell As DataGridViewCheckBoxCell = CType(grdFeatures.Rows(row).Cells("clCheck"), DataGridViewCheckBoxCell)

        ' Rows whose status is not exactly "Available" or "Checked Out By Me" are left alone. For
        ' example, "Available (date)", "Expired: date" and "Checked Out By Someone" all return
        ' here.
        If Not ((grdFeatures.Rows(row).Cells("clStatus").Value = "Available") Or (grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me")) Then Exit Sub
        Dim ShaferError As Integer
        If Action = CheckState.Indeterminate Then
            If grdFeatures.Rows(row).Cells("clStatus").Value = "Available" Then
                ShowStatus("Checking Out " & grdFeatures.Rows(row).Cells("clFeature").Value.trim)
                ' The row text after a checkout comes from the returned status: authorized becomes
                ' "Checked Out By Me", and anything else becomes elGetFeatureStatus text. The
                ' integer return code is not used.
                ShaferError = oShafer.CheckoutFloatingFeature(elLicenseCode, grdFeatures.Rows(row).Cells("clFeature").Tag, status)
                If status = Shafer.FEATSTATUS.FEATSTATUS_AUTH Then
                    grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me"
                Else
                    grdFeatures.Rows(row).Cells("clStatus").Value = elGetFeatureStatus(status)
                End If
            ElseIf grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me" Then
                ShowStatus("Checking In " & grdFeatures.Rows(row).Cells("clFeature").Value.trim)
                ' After a check-in the row is set to "Available" regardless of the returned code.
                ShaferError = oShafer.CheckinFloatingFeature(elLicenseCode, grdFeatures.Rows(row).Cells("clFeature").Tag)
                grdFeatures.Rows(row).Cells("clStatus").Value = "Available"
            End If
        ElseIf Action = CheckState.Checked Then
            If grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me" Then
            Else
                ShowStatus("Checking Out " & grdFeatures.Rows(row).Cells("clFeature").Value.trim)
                ShaferError = oShafer.CheckoutFloatingFeature(elLicenseCode, grdFeatures.Rows(row).Cells("clFeature").Tag, status)
                If status = Shafer.FEATSTATUS.FEATSTATUS_AUTH Then
                    grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me"
                Else
                    grdFeatures.Rows(row).Cells("clStatus").Value = elGetFeatureStatus(status)
                End If
            End If
        Else
            If grdFeatures.Rows(row).Cells("clStatus").Value = "Available" Then
            Else
                ShowStatus("Checking In " & grdFeatures.Rows(row).Cells("clFeature").Value.trim)
                ShaferError = oShafer.CheckinFloatingFeature(elLicenseCode, grdFeatures.Rows(row).Cells("clFeature").Tag)
                grdFeatures.Rows(row).Cells("clStatus").Value = "Available"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Colours grdFeatures by the status prefix in column 3: green for "Available…", blue for
    ''' "Checked Out…", red for everything else, including empty. Other data cells are GhostWhite
    ''' and headers are Gainsboro.
    ''' </summary>
    Private Sub DataGridView2_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles grdFeatures.CellPainting
        If e.ColumnIndex = 3 And e.RowIndex >= 0 Then
            Dim cellText As String = ""
            If Not e.Value Is Nothing Then cellText = e.Value.ToString
            If cellText.StartsWith("Available") Then
                e.CellStyle.BackColor = ColorGreen
                e.CellStyle.SelectionBackColor = ColorGreen
            ElseIf cellText.StartsWith("Checked Out") Then
                e.CellStyle.BackColor = ColorBlue
                e.CellStyle.SelectionBackColor = ColorBlue
            Else
                e.CellStyle.BackColor = ColorRed
                e.CellStyle.SelectionBackColor = ColorRed
            End If
        ElseIf e.RowIndex >= 0 Then
            e.CellStyle.BackColor = Color.GhostWhite
            e.CellStyle.SelectionBackColor = Color.GhostWhite
        ElseIf e.RowIndex = -1 Then
            e.CellStyle.BackColor = Color.Gainsboro
            e.CellStyle.SelectionBackColor = Color.Gainsboro
        End If
        ' On every paint of column 0, the check box's value, tooltip and read-only flag are set
        ' from the exact column 3 text. "Available" gives an editable unchecked box, exactly
        ' "Checked Out" gives an editable checked box, and any other text gives a read-only
        ' unchecked box.
        If (e.ColumnIndex = 0) And (e.RowIndex >= 0) Then
            Dim chkcell As DataGridViewCheckBoxCell = CType(grdFeatures.Rows(e.RowIndex).Cells("clCheck"), DataGridViewCheckBoxCell)
            If grdFeatures.Rows(e.RowIndex).Cells(3).Value = "Available" Then
                chkcell.Value = False
                chkcell.ToolTipText = "Check Out Feature"
                chkcell.ReadOnly = False
            ElseIf grdFeatures.Rows(e.RowIndex).Cells(3).Value = "Checked Out" Then
                chkcell.Value = True
                chkcell.ToolTipText = "Check In Feature"
                chkcell.ReadOnly = False
            Else
                chkcell.Value = False
                chkcell.ToolTipText = ""
                chkcell.ReadOnly = True
            End If
        End If
    End Sub
End Class
