' Handles the license manager form's activation and deactivation links, proxy settings dialog,
' usage page and checkout-time display. The proxy editor borrows the form's pnlProxy panel, shows
' it inside a temporary modal frmProxy, and hands it back afterwards. btnProxyOK ends the current
' session, saves the four proxy values to elGlobalRegFile and re-runs ActionStart and
' RefreshLicenseInfo before testing the connection. A timer turns the seconds returned by
' elCheckLease into an hours:minutes:seconds readout, and the refresh button requests the license
' again, closing the form with Abort on failure.
Imports System.Data.SqlClient
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Filtering
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraVerticalGrid
Imports System.Math
Imports C1.C1Excel


Partial Friend Class eLManager
    Inherits System.Windows.Forms.Form


    Friend Enum FormUsageEnum
        Normal = 0
        Activate = 1
        Display = 2
    End Enum

    Private Sub LinkLabel6_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDeactivate.LinkClicked
        System.Diagnostics.Process.Start("https://www.activationportal.me/selfservice/deactivation.aspx?Type=2&cid=YOUR_CUSTOMER_ID&pid=YOUR_PRODUCT_ID&lang=en-US")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyLink.Click
        My.Computer.Clipboard.SetText("https://www.activationportal.me/selfservice/activation.aspx?Type=1&cid=YOUR_CUSTOMER_ID&pid=YOUR_PRODUCT_ID&lang=en-US")
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyDeactivationLink.Click
        My.Computer.Clipboard.SetText("https://www.activationportal.me/selfservice/deactivation.aspx?Type=2&cid=YOUR_CUSTOMER_ID&pid=YOUR_PRODUCT_ID&lang=en-US")
    End Sub

    Private Sub grd_Info_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdInfo.CellContentClick
        ' A single click on column 0 is treated as a double click; clicks on other columns do
        ' nothing here.
        If (e.ColumnIndex = 0) Then
            grd_Info_CellDoubleClick(sender, e)
        End If
    End Sub

    Private Sub cmdUsage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub btnUsage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUsage.Click
        ' The license code is encrypted with elMod.RijndaelSimple and then URL-encoded so it can
        ' travel as the Code query parameter.
        System.Diagnostics.Process.Start("https://portal.example/eLicenseDetail.aspx?Code=" & System.Web.HttpUtility.UrlEncode(elMod.RijndaelSimple.Encrypt(elMod.elLicenseCode, "YOUR_PASSPHRASE", "YOUR_SALT", "MD5", 2, "1234567890123456", 128)))
    End Sub

    '/**********************************************************************************
    'Proxy Information functions
    '/**********************************************************************************
    Private Sub btnProxyInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProxyInfo.Click

        ' frmProxy is a field because btnProxyOK_Click and btnProxyCancel_Click close this same
        ' dialog.
        frmProxy = New Form
        frmProxy.Controls.Add(pnlProxy)
        frmProxy.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        pnlProxy.Top = 0
        pnlProxy.Left = 0
        frmProxy.Size = pnlProxy.Size
        frmProxy.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        frmProxy.AutoSize = True
        frmProxy.ControlBox = False
        frmProxy.Text = "Enter Proxy Information"

        ' Fields start from the current values, so Cancel leaves the stored settings unchanged.
        txtProxyIP.Text = elProxyIP
        txtProxyPassword.Text = elProxyPassword
        txtProxyPort.Text = elProxyPort
        txtProxyUserName.Text = elProxyUsername

        frmProxy.ShowDialog()
        ' The panel is taken out before Dispose so it is not disposed with the temporary form and
        ' can be shown again on the next click.
        frmProxy.Controls.Remove(pnlProxy)
        frmProxy.Dispose()
    End Sub

    Private Sub btnProxyOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProxyOK.Click
        Dim vt As Shafer.ErrorCodes
        Dim t As String
        ' The panel stays disabled during the reconnect and is re-enabled in Finally, even when an
        ' exception is thrown.
        pnlProxy.Enabled = False

        ShaferError = oShafer.ApplicationEndNSL
        ' Besides 0, code -1079 from ending the session is not reported. Other codes are shown
        ' with "shafer" replaced by "eLicense".
        If ShaferError <> 0 AndAlso ShaferError <> -1079 Then
            vt = ShaferError
            t = ""
            Shafer.GetErrorMessage(vt, t)
            t = t.Replace("shafer", "eLicense")
            ShowMessage(t)
        End If

        elProxyIP = txtProxyIP.Text
        elProxyPort = txtProxyPort.Text
        elProxyUsername = txtProxyUserName.Text
        elProxyPassword = txtProxyPassword.Text

        ' Values go to the "Proxy Server" section of elGlobalRegFile. The password is written
        ' exactly as typed.
        WritePrivateProfileString("Proxy Server", "IP", elProxyIP, elGlobalRegFile)
        WritePrivateProfileString("Proxy Server", "Port", elProxyPort, elGlobalRegFile)
        WritePrivateProfileString("Proxy Server", "UserName", elProxyUsername, elGlobalRegFile)
        WritePrivateProfileString("Proxy Server", "Password", elProxyPassword, elGlobalRegFile)
        frmProxy.Close()

        ' Cleared before ActionStart and RefreshLicenseInfo so those calls run with the library
        ' marked as not initialized and pick up the new settings.
        elDLLInitialized = False

        Try

            ActionStart()

            RefreshLicenseInfo()

            ShaferError = oShafer.NSLTestInternetConnection
            ' Any nonzero result counts as a failed connection.
            If ShaferError <> 0 Then
                'Might not be connected to the net
                ShowMessage("Connection to license server failed.  Check proxy settings.")
            Else
                ShowMessage("Connection to license server successful.", , Windows.Forms.MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ShowMessage(ex)
        Finally
            ActionEnd()
            pnlProxy.Enabled = True
        End Try

    End Sub


    Private Sub btnProxyCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProxyCancel.Click
        frmProxy.Close()
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProxyClear.Click
        txtProxyIP.Text = ""
        txtProxyPort.Text = ""
        txtProxyPassword.Text = ""
        txtProxyUserName.Text = ""
    End Sub

    Private Sub btn_MouseEnter(sender As Object, e As System.EventArgs) Handles btnClose.MouseEnter, btnUsage.MouseEnter
        ' Only enabled buttons switch to the hand cursor. DirectCast requires sender to be a
        ' Button.
        If DirectCast(sender, Button).Enabled = True Then
            Me.Cursor = Cursors.Hand
        End If
    End Sub

    Private Sub btn_MouseHover(sender As Object, e As System.EventArgs) Handles btnClose.MouseHover, btnUsage.MouseHover
        If DirectCast(sender, Button).Enabled = True Then
            Me.Cursor = Cursors.Hand
        End If
    End Sub

    Private Sub btn_MouseLeave(sender As Object, e As System.EventArgs) Handles btnClose.MouseLeave, btnUsage.MouseLeave
        ' Leave also checks Enabled, so a button disabled while under the mouse keeps the hand
        ' cursor.
        If DirectCast(sender, Button).Enabled = True Then
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnEULA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEULA.Click

        Dim privacyForm = New elPrivacy

        privacyForm.ShowDialog()


    End Sub

    Private Sub timCheckoutTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timCheckoutTime.Tick
        Dim elapsed As Long

        elapsed = elCheckLease()

        Dim span As TimeSpan
        ' TimeSpan ticks are 100 ns, so elapsed is treated as seconds (10,000,000 ticks each). For
        ' example, 90061 gives 1 day 1:01:01, shown as "25:01:01".
        span = New TimeSpan(10000000 * elapsed)
        ' Days are folded into hours so the readout does not wrap after 24 hours. "00" only pads,
        ' so 100 hours or more shows three digits.
        txtCheckoutTime.Text = (span.Days * 24 + span.Hours).ToString("00") + ":" + span.Minutes.ToString("00") + ":" + span.Seconds.ToString("00")
    End Sub

    Private Sub btnCheckoutTimeRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckoutTimeRefresh.Click
        Dim vt As Shafer.ErrorCodes
        EnableStuff(Me, False)
        ShaferError = oShafer.GetLicense(elLicenseCode, elRegistraionString)
        ' On failure the error text is put in Tag and the form closes with Abort, so the caller
        ' can read the reason.
        If ShaferError <> 0 Then
            vt = ShaferError
            Dim t As String
            Shafer.GetErrorMessage(vt, t)
            Tag = t
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        End If
        ' Runs after Close too, so controls are re-enabled on both paths.
        EnableStuff(Me, True)

    End Sub

    Private Sub btnCheckoutHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckoutHelp.Click
        ' Shows the button's existing tooltip text immediately on click instead of waiting for a
        ' hover.
        ToolTip1.Show(ToolTip1.GetToolTip(btnCheckoutHelp), btnCheckoutHelp)
    End Sub
End Class
