' Fills and drives the license window. RefreshLicenseInfo reloads registration data, checks the
' license, logs proxy and session flags and initializes the feature list, then calls LoadInfo,
' which shows the computer ID and expiry and fills grdFeatures with one row per entry in
' elFeatures. Each row's status comes either from a local feature query when the license is
' standalone, or from a probe checkout and checkin against the floating pool. Clicking the check
' column or the check-all box then checks single features out or in, and the cell painting
' handlers colour both grids from their text. Shared state includes elLicenseActivated,
' elLicenseStandalone, elLicenseCode and the Tag on each feature cell, which holds the elFeatures
' key that the checkout calls need.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Security.Cryptography
Partial Friend Class eLManager
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region


#Region " Registration Info "

    ''' <summary>
    ''' Builds the feature grid in two passes. The first adds one row per elFeatures key with its
    ''' name and version. The second walks the keys again in the same order and writes each row's
    ''' status, so row N of the grid belongs to the Nth key. It exits early, leaving the grid
    ''' untouched, when the DLL is missing or the form is in Activate mode.
    ''' </summary>
    Public Sub LoadInfo()

        ' Cleared here so an earlier cancel does not stop this run; the floating loop below checks
        ' it after each feature and leaves mid-grid when it is set.
        CancelAndExit = False
        Dim ComputerID As String
        Dim errormsg As String
        Dim retval As Shafer.ErrorCodes
        Dim fstatus As Shafer.FEATSTATUS
        Dim status As String
        Dim status2 As String


        ' Without the DLL next to the executable, the form cancels and closes instead of querying
        ' features.
        If Not File.Exists(My.Application.Info.DirectoryPath & "\AFTeLicense.dll") Then

            ShowMessage("The AFTeLicense.DLL file was not found.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DialogResult = Windows.Forms.DialogResult.Cancel
            Close()
            Exit Sub
        End If

        ShowStatus("Getting ComputerID...")
        ComputerID = ""
        oShafer.NSAGetComputerID(ComputerID)
        txtComputerID.Text = ComputerID

        Dim expireDate As String
        expireDate = ""
        ShowStatus("Getting Expiration Date...")
        oShafer.GetSubscriptionExpiryDate(expireDate)
        ' A Nothing expiry leaves the box blank; an empty string still goes through FormatDate.
        If IsNothing(expireDate) Then
            txtExpiry.Text = ""
        Else
            txtExpiry.Text = FormatDate(expireDate.ToString)
        End If

        ' Session flags are reset before ApplicationSendInfo, so it starts from "not OK" and "No
        ' Code" on every load.
        elVirtualOK = False
        elVirtualCode = "No Code"
        elRemoteOK = False
        elSessionName = ""
        status = ""

        ApplicationSendInfo()

        ' In Activate mode only the ID, expiry and sent info are needed, so the feature grid is
        ' never built.
        If FormUsage = FormUsageEnum.Activate Then Exit Sub

        ' Both branches hide the check-all box and the check column, so they stay hidden in every
        ' mode.
        If (elLicenseStandalone = True Or FormUsage = FormUsageEnum.Display) Then
            chkCheckAll.Visible = False
            clCheck.Visible = False
        Else
            chkCheckAll.Visible = False
            clCheck.Visible = False
        End If

        grdFeatures.Rows.Clear()
        grdFeatures.AllowUserToAddRows = False
        grdFeatures.AllowUserToDeleteRows = False
        grdFeatures.AllowUserToOrderColumns = False
        grdFeatures.AllowUserToResizeRows = False
        grdFeatures.RowHeadersVisible = False
        grdFeatures.SelectionMode = DataGridViewSelectionMode.CellSelect

        grdFeatures.ReadOnly = True

        grdFeatures.Columns.Item("clFeature").SortMode = DataGridViewColumnSortMode.NotSortable
        grdFeatures.Columns.Item("clCheck").SortMode = DataGridViewColumnSortMode.NotSortable
        grdFeatures.Columns.Item("clCheck").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdFeatures.Columns.Item("clcheck").HeaderText = CheckoutH
        grdFeatures.Columns.Item("clVersion").SortMode = DataGridViewColumnSortMode.NotSortable
        grdFeatures.Columns.Item("clVersion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grdFeatures.Columns.Item("clStatus").SortMode = DataGridViewColumnSortMode.NotSortable
        grdFeatures.Columns.Item("clStatus").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        ' Selection colours equal the normal colours, so a clicked cell shows no highlight; the
        ' painting handler repeats this per cell.
        grdFeatures.DefaultCellStyle.SelectionBackColor = grdFeatures.DefaultCellStyle.BackColor
        grdFeatures.DefaultCellStyle.SelectionForeColor = grdFeatures.DefaultCellStyle.ForeColor
        grdFeatures.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.SystemColors.Control

        Dim Key As String
        Dim name As String
        For Each Key In elFeatures.Keys
            name = elFeatures(Key).Name

            ' Four slots following the grid's columns; slot 0 (check column) and slot 3 (status)
            ' stay empty here, and the status is written in the second pass.
            Dim aRow(3) As String
            ' Names containing any of these codes are indented by three spaces, e.g. "NSL Pro"
            ' shows as "   NSL Pro"; CheckInOutFeature trims the name before logging it.
            If name.Contains("GSC") Or name.Contains("NSL") Or name.Contains("SSL") Or name.Contains("XTS") Or name.Contains("APS") Or name.Contains("ANS") Or name.Contains("PFA") Then
                aRow(1) = name.Insert(0, "   ")

            Else
                aRow(1) = name

            End If
            aRow(2) = elFeatures(Key).Version

            Try
                grdFeatures.Rows.Add(aRow)
                ' The key goes in the Tag because the displayed name may be indented and is not
                ' the key; CheckInOutFeature reads this Tag for checkout and checkin.
                grdFeatures.Rows(grdFeatures.Rows.Count - 1).Cells("clFeature").Tag = Key
            Catch ee As Exception

                ShowMessage(ee)
            End Try
            ' DoEvents lets the form repaint and handle input between rows while the grid fills.
            Application.DoEvents()
            grdFeatures.Refresh()

        Next

        gridinit = True

        Dim Version As String
        Version = ""
        status2 = ""
        Dim iRow As Integer
        iRow = 0

        ' Second pass: iRow advances only after a status has been written, keeping it aligned with
        ' the rows added above.
        For Each Key In elFeatures.Keys

            Version = elFeatures(Key).Version

            If elLicenseActivated Then

                If elLicenseStandalone Then
                    ' Standalone licenses query by the feature's Code, not its key, and never
                    ' check anything out.
                    retval = oShafer.GetFeatureStatus(elFeatures(Key).Code, fstatus)

                    ' Under Option Strict Off a nonzero error code counts as True, so any failure
                    ' shows "Not Available (see log)" and puts the library's message in the status
                    ' log.
                    If retval Then
                        errormsg = ""
                        Shafer.GetErrorMessage(retval, errormsg)
                        status2 = errormsg
                        Version = "Not Available (see log)"
                    Else

                        ' Order of cases: anything other than authorized shows the library's
                        ' status text; an authorized feature whose DateOverride is already past
                        ' shows Expired; one with a real override date shows Available with that
                        ' date; DateTime.MaxValue means no override and shows plain Available.
                        If fstatus <> Shafer.FEATSTATUS.FEATSTATUS_AUTH Then

                            Version = elGetFeatureStatus(fstatus)
                            status2 = elGetFeatureStatus(fstatus)

                        ElseIf elFeatures(Key).DateOverride < Now Then

                            Version = "Expired: " & elFeatures(Key).DateOverride.ToShortDateString
                            status2 = "Expired: " & elFeatures(Key).DateOverride.ToShortDateString

                        ElseIf Not elFeatures(Key).DateOverride.Equals(DateTime.MaxValue) Then

                            Version = "Available (" & elFeatures(Key).DateOverride.ToShortDateString & ")"
                            status2 = "Available (" & elFeatures(Key).DateOverride.ToShortDateString & ")"
                        Else
                            Version = "Available"
                            status2 = "Available"
                        End If

                    End If
                    ' "NSL" is removed and the text put in proper case before display, so "Not
                    ' Available (see log)" becomes "Not Available (See Log)". "Available" and
                    ' "Checked Out By Me", which CheckInOutFeature compares against, pass through
                    ' unchanged.
                    grdFeatures.Rows.Item(iRow).Cells("clStatus").Value = StrConv(Version.Replace("NSL", "").Trim, vbProperCase)
                    ShowStatus("Feature Status " & elFeatures(Key).Name & ": " & status2)
                    iRow += 1

                Else

                    ' Floating licenses query by key. A feature not already authorized to this
                    ' client is probed by checking it out and straight back in, so the grid shows
                    ' whether it could be taken without holding it.
                    retval = oShafer.GetFeatureStatus(Key, fstatus)

                    If fstatus <> Shafer.FEATSTATUS.FEATSTATUS_AUTH Then

                        retval = oShafer.CheckoutFloatingFeature(elLicenseCode, Key, fstatus)

                        If retval Then
                            errormsg = ""
                            Shafer.GetErrorMessage(retval, errormsg)
                            status2 = errormsg
                            Version = "Not Available (see log)"
                        Else

                            If fstatus <> Shafer.FEATSTATUS.FEATSTATUS_AUTH Then

                                ' The checkout call succeeded but the feature was not granted, so
                                ' the row reports it as held by someone else, and the log gets the
                                ' library's status text.
                                Version = "Checked Out by Someone"
                                status2 = elGetFeatureStatus(fstatus)

                            ElseIf elFeatures(Key).DateOverride < Now Then

                                Version = "Expired: " & elFeatures(Key).DateOverride.ToShortDateString
                                status2 = "Expired: " & elFeatures(Key).DateOverride.ToShortDateString

                            ElseIf Not elFeatures(Key).DateOverride.Equals(DateTime.MaxValue) Then

                                Version = "Available (" & elFeatures(Key).DateOverride.ToShortDateString & ")"
                                status2 = "Available (" & elFeatures(Key).DateOverride.ToShortDateString & ")"


                            Else
                                Version = "Available"
                                status2 = "Available"

                            End If

                        End If
                        ' Runs whether the probe succeeded or failed, so the feature is not left
                        ' checked out after its status is read.
                        retval = oShafer.CheckinFloatingFeature(elLicenseCode, Key)
                    Else

                        If fstatus <> Shafer.FEATSTATUS.FEATSTATUS_AUTH Then
                            Version = "Checked Out by Someone"
                            status2 = elGetFeatureStatus(fstatus)

                        Else
                            ' Reached when the first query already reported the feature
                            ' authorized, so this client keeps it and the row can later be checked
                            ' in from the grid.
                            Version = "Checked Out By Me"
                            status2 = "Checked Out By Me"
                        End If

                    End If
                    ' Leaves mid-loop when a cancel was requested; the remaining rows keep an
                    ' empty status.
                    If CancelAndExit = True Then
                        Exit Sub
                    End If

                    Try
                        grdFeatures.Rows.Item(iRow).Cells("clStatus").Value = StrConv(Version.Replace("NSL", "").Trim, vbProperCase)
                        ShowStatus("Feature Status " & elFeatures(Key).Name & ": " & status2)
                        iRow += 1
                    Catch EX As Exception
                    End Try


                End If


            Else
                ' Without an activated license no feature is queried; each row just says so.
                grdFeatures.Rows(iRow).Cells("clStatus").Value = "License Not Activated"
                ShowStatus("Feature Status " & elFeatures(Key).Name & ":" & "License Not Activated")
                iRow += 1
            End If

            Application.DoEvents()
            grdFeatures.Refresh()
        Next

    End Sub

    ''' <summary>
    ''' Order matters: elLicenseActivated is set from the license check and elFeatures is rebuilt by
    ''' elInitializeFeatures before LoadInfo reads both.
    ''' </summary>
    Public Sub RefreshLicenseInfo()
        ShowStatus("Loading Registration Info...")


        Dim OutMessage As String = ""
        If elLoadRegistrationInfo(OutMessage) Then
            ShowStatus("Loading Registration Info...OK")
        Else
            ShowStatus(OutMessage)
            ' When loading fails, the cache directory and everything under it is deleted; if that
            ' deletion throws, the message is shown and End stops the whole application at once.
            If Directory.Exists(elCacheDir) Then
                Dim Dexist As New DirectoryInfo(elCacheDir)
                Try
                    Call Dexist.Delete(True)
                Catch ex As Exception
                    ShowMessage("There was a problem removing the existing license cache.  Make sure all all other RENVEVIA applications are closed and re-run the activation process", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End
                End Try
            End If

        End If
        DisplayRegistrationInfo()

        ShowStatus("Checking License...")

        Dim lStatus As Shafer.LicenseStatus
        If elCheckLicenseStatus(lStatus, OutMessage) Then

            ' The status text is upper-cased, "SOAP" removed and the rest put in proper case, e.g.
            ' "soapValid" becomes "SOAPVALID", then "VALID", then "Valid".
            txtStatus.Text = StrConv(elGetLicenseStatus(lStatus, OutMessage).ToString.ToUpper.Replace("SOAP", ""), VbStrConv.ProperCase)

            ShowStatus(OutMessage)

            ShowStatus(txtStatus.Text)

            txtStatus.BackColor = ColorGreen

            elLicenseActivated = True

        Else
            txtStatus.Text = StrConv(elGetLicenseStatus(lStatus, OutMessage).ToString.ToUpper.Replace("SOAP", ""), VbStrConv.ProperCase)

            ShowStatus(OutMessage)
            ShowStatus(txtStatus.Text)
            txtStatus.BackColor = ColorRed
            elLicenseActivated = False

            ' A status value of -99999 cancels and closes the form instead of leaving it open with
            ' a red status.
            If lStatus = (-99999) Then
                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If

        End If



        ' elProxyInfo holds lines separated by carriage returns; each goes to the status log as
        ' its own entry.
        Dim aProxy() As String = elProxyInfo.Split(Chr(13))
        Dim tProxy As String
        For Each tProxy In aProxy
            ShowStatus(tProxy)
        Next


        ' Must run before LoadInfo, which fills the grid from elFeatures.
        elInitializeFeatures()

        ShowStatus("RemoteOK: " & elRemoteOK)
        ShowStatus("Virtual Machine: " & elVirtualString)
        ShowStatus("Virtual Code Match: " & elVirtualCodeMatch)
        ShowStatus("Virtual OK: " & elVirtualOK)
        ShowStatus("Use Standalone Features: " & elLicenseStandalone)

        LoadInfo()

        ShowStatus("Refresh Complete")
        ShowStatus("")

    End Sub

    ''' <summary>
    ''' Shows every non-empty cell of the double-clicked row as "column name: value" lines;
    ''' double-clicks on the header (row -1) are ignored.
    ''' </summary>
    Private Sub grd_Info_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdInfo.CellDoubleClick

        If e.RowIndex < 0 Then Exit Sub

        Dim cell As DataGridViewCell
        Dim str As String = ""
        Dim Output As String = ""
        For Each cell In grdInfo.Rows(e.RowIndex).Cells
            If cell.Value Is Nothing Then
                'nothing
            Else
                str = cell.Value.ToString
                ' Long values are cut to 50 characters plus "...", then back to the last space,
                ' which drops the dots too. For example, if the last space in the cut text is at
                ' position 44, the result is the first 44 characters; with no space the "..."
                ' stays.
                If str.Length > 50 Then
                    str = str.Substring(0, 50) & "..."
                    If str.LastIndexOf(" ") > 0 Then str = str.Substring(0, str.LastIndexOf(" "))
                End If
                ' The column name plus ": " is padded to 20 characters, then a tab, to keep the
                ' values roughly lined up in the message box.
                Output = Output & (cell.OwningColumn.Name & ": ").PadRight(20) & vbTab & str & vbNewLine
            End If


        Next

        ShowMessage(Output, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Colours grdInfo. Column 3 is green only for exactly "ACTIVATED" and red for anything else,
    ''' including empty. Columns 1 and 2 turn cyan when matching this computer's ID: column 1 tests
    ''' its own value, column 2 tests column 0 of the same row.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles grdInfo.CellPainting

        If e.ColumnIndex = 3 And e.RowIndex >= 0 Then
            If e.Value = "ACTIVATED" Then
                e.CellStyle.BackColor = ColorGreen
                e.CellStyle.SelectionBackColor = ColorGreen
            Else
                e.CellStyle.BackColor = ColorRed
                e.CellStyle.SelectionBackColor = ColorRed
            End If
        ElseIf e.ColumnIndex = 1 And e.RowIndex >= 0 Then

            If e.Value = txtComputerID.Text Then
                e.CellStyle.BackColor = System.Drawing.Color.Cyan
                e.CellStyle.SelectionBackColor = System.Drawing.Color.Cyan

            Else
                e.CellStyle.BackColor = System.Drawing.Color.GhostWhite
                e.CellStyle.SelectionBackColor = System.Drawing.Color.GhostWhite
            End If

        ElseIf e.ColumnIndex = 2 And e.RowIndex >= 0 Then

            If grdInfo.Rows(e.RowIndex).Cells(0).Value = txtComputerID.Text Then
                e.CellStyle.BackColor = System.Drawing.Color.Cyan
                e.CellStyle.SelectionBackColor = System.Drawing.Color.Cyan

            Else
                e.CellStyle.BackColor = System.Drawing.Color.GhostWhite
                e.CellStyle.SelectionBackColor = System.Drawing.Color.GhostWhite
            End If
        End If


        ' Selected text is black for every cell, headers included, so it stays readable on the
        ' coloured backgrounds.
        e.CellStyle.SelectionForeColor = Drawing.Color.Black
    End Sub


    ''' <summary>
    ''' Any exception from the refresh is shown to the user, and ActionEnd runs whether or not the
    ''' refresh succeeded.
    ''' </summary>
    Private Sub cmd_Refresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            RefreshLicenseInfo()

        Catch ee As Exception
            ShowMessage(ee)
        Finally
            ActionEnd()

        End Try
    End Sub


#End Region

#Region " Grid "

    ''' <summary>
    ''' While a click is processed, all buttons are disabled and the wait cursor shown. Only the
    ''' check column (0) of data rows acts; exceptions are dropped silently before Finally restores
    ''' the form.
    ''' </summary>
    Private Sub grd_Features_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdFeatures.CellContentClick
        Try
            Me.Cursor = Cursors.WaitCursor
            EnableStuff(Me, False)
            If e.ColumnIndex = 0 And e.RowIndex >= 0 Then
                CheckInOutFeature(e.RowIndex)

            ElseIf e.RowIndex = -1 Then

            End If

        Catch ex As Exception
        Finally
            Me.Cursor = Cursors.Default
            EnableStuff(Me, True)
        End Try

    End Sub

    ''' <summary>
    ''' Action sets the direction: Indeterminate toggles from the current status, Checked only
    ''' checks out and Unchecked only checks in. Rows whose status is anything but exactly
    ''' "Available" or "Checked Out By Me" are left alone, so dated, expired or unavailable features
    ''' can't be changed here.
    ''' </summary>
    Public Sub CheckInOutFeature(ByVal row As Integer, Optional ByVal Action As CheckState = CheckState.Indeterminate)

        Dim oCell As DataGridViewCheckBoxCell
        oCell = grdFeatures.Rows(row).Cells("clCheck")

        If Not (grdFeatures.Rows(row).Cells("clStatus").Value = "Available" Or grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me") Then Exit Sub

        Dim errorcode As Integer
        Dim fstate As Shafer.FEATSTATUS
        If Action = CheckState.Indeterminate Then

            'keep checks as they are 
            If grdFeatures.Rows(row).Cells("clStatus").Value = "Available" Then

                ShowStatus("Checking Out " & grdFeatures.Rows(row).Cells("clFeature").Value.trim)
                ' The return code is kept but not inspected. The new status comes only from
                ' fstate: a granted feature becomes "Checked Out By Me" and anything else shows
                ' the library's status text.
                errorcode = oShafer.CheckoutFloatingFeature(elLicenseCode, CType(grdFeatures.Rows(row).Cells("clFeature").Tag, String), fstate)

                If fstate = Shafer.FEATSTATUS.FEATSTATUS_AUTH Then
                    grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me"
                Else
                    grdFeatures.Rows(row).Cells("clStatus").Value = elGetFeatureStatus(fstate)
                End If

            ElseIf grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me" Then
                ShowStatus("Checking In " & grdFeatures.Rows(row).Cells("clFeature").Value.trim)
                errorcode = oShafer.CheckinFloatingFeature(elLicenseCode, CType(grdFeatures.Rows(row).Cells("clFeature").Tag, String))
                ' Set to "Available" after the check-in call, whatever code it returned.
                grdFeatures.Rows(row).Cells("clStatus").Value = "Available"
            End If

        ElseIf Action = CheckState.Checked Then

            ' Already held, so a check-all that checks out skips this row.
            If grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me" Then

            Else
                ShowStatus("Checking Out " & grdFeatures.Rows(row).Cells("clFeature").Value.trim)
                errorcode = oShafer.CheckoutFloatingFeature(elLicenseCode, CType(grdFeatures.Rows(row).Cells("clFeature").Tag, String), fstate)
                If fstate = Shafer.FEATSTATUS.FEATSTATUS_AUTH Then
                    grdFeatures.Rows(row).Cells("clStatus").Value = "Checked Out By Me"
                Else
                    grdFeatures.Rows(row).Cells("clStatus").Value = elGetFeatureStatus(fstate)
                End If
            End If


        Else

            ' Already free, so there is nothing to check in.
            If grdFeatures.Rows(row).Cells("clStatus").Value = "Available" Then

            Else
                ShowStatus("Checking In " & grdFeatures.Rows(row).Cells("clFeature").Value.trim)
                errorcode = oShafer.CheckinFloatingFeature(elLicenseCode, CType(grdFeatures.Rows(row).Cells("clFeature").Tag, String))
                grdFeatures.Rows(row).Cells("clStatus").Value = "Available"
            End If


        End If

    End Sub

    ''' <summary>
    ''' Colours grdFeatures. The status column goes by prefix: green for "Available" (including
    ''' dated "Available (...)"), blue for anything starting "Checked Out", red otherwise. Other
    ''' data cells are GhostWhite and header cells Gainsboro.
    ''' </summary>
    Private Sub DataGridView2_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles grdFeatures.CellPainting

        If e.ColumnIndex = 3 And e.RowIndex >= 0 Then
            Dim val As String = ""
            If e.Value Is Nothing Then
                'nothing
            Else
                val = e.Value.ToString
            End If
            If val.StartsWith("Available") Then
                e.CellStyle.BackColor = ColorGreen
                e.CellStyle.SelectionBackColor = ColorGreen
            ElseIf val.StartsWith("Checked Out") Then
                e.CellStyle.BackColor = ColorBlue
                e.CellStyle.SelectionBackColor = ColorBlue
            Else
                e.CellStyle.BackColor = ColorRed
                e.CellStyle.SelectionBackColor = ColorRed
            End If
        ElseIf e.RowIndex >= 0 Then

            e.CellStyle.BackColor = System.Drawing.Color.GhostWhite
            e.CellStyle.SelectionBackColor = System.Drawing.Color.GhostWhite

        ElseIf e.RowIndex = -1 Then

            e.CellStyle.BackColor = System.Drawing.Color.Gainsboro
            e.CellStyle.SelectionBackColor = System.Drawing.Color.Gainsboro

        End If

        ' Drawing the check column also sets its value, tooltip and read-only state from the
        ' status column, so the checkbox follows the status each time it is painted. Exactly
        ' "Available" gives an editable unchecked box, exactly "Checked Out" a checked one, and
        ' anything else a read-only unchecked box.
        If e.ColumnIndex = 0 And e.RowIndex >= 0 Then
            Dim oCell As DataGridViewCheckBoxCell
            oCell = grdFeatures.Rows(e.RowIndex).Cells("clCheck")

            If grdFeatures.Rows(e.RowIndex).Cells(3).Value = "Available" Then
                oCell.Value = False
                oCell.ToolTipText = "Check Out Feature"
                oCell.ReadOnly = False

            ElseIf grdFeatures.Rows(e.RowIndex).Cells(3).Value = "Checked Out" Then
                oCell.Value = True
                oCell.ToolTipText = "Check In Feature"
                oCell.ReadOnly = False
            Else
                oCell.Value = False
                oCell.ToolTipText = ""
                oCell.ReadOnly = True

            End If


        End If

    End Sub

#End Region

#Region " CheckBox "

    ''' <summary>
    ''' Applies the box's new state to every row: checked asks each row to check out, unchecked to
    ''' check in. CheckInOutFeature skips rows already in that state and rows that can't change.
    ''' </summary>
    Private Sub chk_CheckAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCheckAll.CheckedChanged
        chkCheckAll.Invalidate()
        Me.Cursor = Cursors.WaitCursor
        EnableStuff(Me, False)
        Try
            Dim i As Integer
            For i = 0 To grdFeatures.Rows.Count - 1
                If chkCheckAll.Checked Then
                    CheckInOutFeature(i, CheckState.Checked)
                Else
                    CheckInOutFeature(i, CheckState.Unchecked)
                End If
                ' DoEvents lets the grid repaint between rows, and the wait cursor is set again
                ' after each row so it stays shown for the whole loop.
                Application.DoEvents()
                Me.Cursor = Cursors.WaitCursor
                grdFeatures.Invalidate()
            Next
        Catch ee As Exception
            ShowMessage(ee)
        Finally
            ActionEnd()
        End Try
    End Sub

#End Region

#Region " Helper Rtns "


    ''' <summary>
    ''' Walks the control tree recursively and enables or disables only Buttons, at every depth.
    ''' btnUsage, and btnClose in Display mode, are re-enabled after each level, so they stay usable
    ''' while everything else is disabled.
    ''' </summary>
    Public Sub EnableStuff(ByVal ctrl As Control, ByVal enable As Boolean)

        Dim Children As Control
        For Each Children In ctrl.Controls
            If TypeOf Children Is Button Then

                Children.Enabled = enable

            End If

            EnableStuff(Children, enable)
        Next
        btnUsage.Enabled = True
        If FormUsage = FormUsageEnum.Display Then btnClose.Enabled = True


    End Sub


    ''' <summary>
    ''' Remote activation needs a license code that IsKey accepts; otherwise only a warning is
    ''' shown.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemote.Click
        Dim ret As Boolean
        ret = True

        ret = ret And IsKey(txtLicenseCode.Text)

        If ret Then

            ' A new dialog is built each time and pnlRemoteAct is moved into it, since adding the
            ' panel to another form's Controls takes it out of its previous parent. The dialog has
            ' no control box, so cmdCloseRemote_Click is the way to close it.
            frmRemote = New Form
            txtRemoteActivationCertificate.Text = ""
            txtCert.Text = ""

            frmRemote.ClientSize = pnlRemoteAct.Size
            frmRemote.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            pnlRemoteAct.Dock = DockStyle.Fill
            frmRemote.Controls.Add(pnlRemoteAct)
            frmRemote.ControlBox = False
            frmRemote.Text = "Remote Activation/Deactivation"
            frmRemote.StartPosition = FormStartPosition.CenterScreen

            frmRemote.ShowDialog()
        Else
            ShowMessage("A Valid License Code is required for remote Activation or De-Activation.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub


    ''' <summary>
    ''' Nothing to close when the remote dialog was never opened.
    ''' </summary>
    Private Sub cmdCloseRemote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCloseRemote.Click
        If frmRemote Is Nothing Then
            'nothing
        Else
            frmRemote.Close()
        End If
    End Sub

    Private Sub cmdCloseInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCloseInfo.Click
        If frmInfo Is Nothing Then
            'nothing
        Else
            frmInfo.Close()
        End If
    End Sub

    ''' <summary>
    ''' Empty text is skipped, since Clipboard.SetText rejects an empty string.
    ''' </summary>
    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyDeActivationCert.Click
        'copy deactivation cert to clipboard
        If String.IsNullOrEmpty(txtRemoteDeActivationCertificate.Text) Then Exit Sub
        My.Computer.Clipboard.SetText(txtRemoteDeActivationCertificate.Text)

    End Sub


#End Region


    ''' <summary>
    ''' Opens the self-service activation web page in the default browser.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkActivate.LinkClicked
        Process.Start("https://www.activationportal.me/selfservice/activation.aspx?Type=1&cid=CUSTOMER_ID&pid=PRODUCT_ID&lang=en-US")
    End Sub
    ' The session state shown in the status list: remote session and virtual machine checks.
    Private elVirtualOK As Boolean
    ''' <summary>
    ''' Starts as "No Code", and LoadInfo resets it to the same value before each
    ''' ApplicationSendInfo.
    ''' </summary>
    Private elVirtualCode As String = "No Code"
    Private elVirtualCodeMatch As Boolean
    Private elRemoteOK As Boolean
    ' Features are checked out while this window is open; the checkout clock counts from its start.
    Private ReadOnly elLeaseStart As Date = Now

    ' Seconds the features have been checked out.
    Private Function elCheckLease() As Long
        ' CLng rounds to the nearest whole second with ties to even, e.g. 90.5 s gives 90 and 91.5
        ' s gives 92. The count starts when the form instance is created, since elLeaseStart is a
        ' read-only field initialised to Now.
        Return CLng((Now - elLeaseStart).TotalSeconds)
    End Function
End Class
