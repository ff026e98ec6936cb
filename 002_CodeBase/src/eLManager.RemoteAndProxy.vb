' Handles the remote-activation, proxy and bulk-selection parts of the license manager form. The
' remote-activation and proxy screens are designer panels moved into new borderless modal forms
' (frmRemote, frmProxy) and closed by their own buttons. Confirming the proxy dialog ends the
' current licensing session, saves the four proxy values, clears elDLLInitialized, refreshes
' license info and tests the server connection. EnableStuff and MsgBoxOK are the shared helpers
' for disabling buttons during long work and for titled message boxes.
Imports System.Web
Imports CodeBase.eLMod

Partial Friend Class eLManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read by EnableStuff: in Display mode btnClose is re-enabled even while other buttons are
    ''' disabled.
    ''' </summary>
    Friend Property FormUsage As FormUsageEnum

    ''' <summary>
    ''' Applies the header checkbox state to every feature row, one row at a time through
    ''' CheckInOutFeature. An exception stops the remaining rows, but ActionEnd still runs.
    ''' </summary>
    Private Sub chk_CheckAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCheckAll.CheckedChanged
        '30-Nov-2016
        ' #3660 clicking the header Checkbox does select all users
        chkCheckAll.Invalidate()
        Cursor = Cursors.WaitCursor
        ' Disables every button on the form for the whole loop, except btnUsage and, in Display
        ' mode, btnClose.
        EnableStuff(Me, False)
        Try
            For index As Integer = 0 To grdFeatures.Rows.Count - 1 Step 1
                If chkCheckAll.Checked Then
                    CheckInOutFeature(index, CheckState.Checked)
                Else
                    CheckInOutFeature(index, CheckState.Unchecked)
                End If
                ' DoEvents lets the grid repaint between rows. The wait cursor is set again
                ' afterwards because events handled there may have changed it.
                Application.DoEvents()
                Cursor = Cursors.WaitCursor
                grdFeatures.Invalidate()
            Next
        Catch ex As Exception
            MsgBoxOK(ex.ToString, MsgBoxStyle.Critical)
        Finally
            ActionEnd()
        End Try
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively and switches only Button controls. The two exceptions
    ''' after the loop run at every level of the recursion, so they win over the loop.
    ''' </summary>
    Public Sub EnableStuff(ByVal ctrl As System.Windows.Forms.Control, ByVal enable As Boolean)
        For Each c As Control In ctrl.Controls
            If TypeOf (c) Is Button Then c.Enabled = enable
            EnableStuff(c, enable)
        Next
        btnUsage.Enabled = True
        If FormUsage = FormUsageEnum.Display Then btnClose.Enabled = True
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemote.Click

        Dim eligible As Boolean

        eligible = True
        ' Starting from True and And-ing means IsKey on the entered code is the only condition for
        ' opening the dialog.
        eligible = eligible And IsKey(txtLicenseCode.Text)

        If eligible Then
            ' A new host form is built on each click. Adding pnlRemoteAct moves the panel out of
            ' its previous parent. The certificate boxes are cleared so that an earlier
            ' certificate is not shown again.
            frmRemote = New Form
            txtRemoteActivationCertificate.Text = ""
            txtCert.Text = ""
            frmRemote.ClientSize = pnlRemoteAct.Size
            frmRemote.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            pnlRemoteAct.Dock = DockStyle.Fill
            frmRemote.Controls.Add(pnlRemoteAct)
            ' With no control box, btnCloseRemote is the only way out of the dialog, and
            ' ShowDialog blocks until it is used.
            frmRemote.ControlBox = False
            frmRemote.Text = "Remote Activation/Deactivation"
            frmRemote.StartPosition = FormStartPosition.CenterScreen
            frmRemote.ShowDialog()
        Else
            MsgBoxOK("A Valid License Code is required for remote Activation or De-Activation", MsgBoxStyle.Exclamation)
        End If
    End Sub

    Private Sub cmdCloseRemote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCloseRemote.Click
        ' Guards against the button firing before any remote dialog was created.
        If frmRemote Is Nothing Then Exit Sub
        frmRemote.Close()
    End Sub

    Private Sub cmdCloseInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCloseInfo.Click

        If frmInfo Is Nothing Then Exit Sub
        frmInfo.Close()
    End Sub

    Private Sub Button5_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyDeActivationCert.Click
        ' Clipboard.SetText throws on an empty string, so nothing is copied until a certificate
        ' exists.
        If String.IsNullOrEmpty(txtRemoteDeActivationCertificate.Text) Then Exit Sub
        My.Computer.Clipboard.SetText(txtRemoteDeActivationCertificate.Text)
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkActivate.LinkClicked
        ' Opens the self-service activation page (Type=1) in the default browser. The deactivation
        ' link and the two copy buttons use the matching addresses.
        Process.Start("http://www.activationportal.me/selfservice/activation.aspx?Type=1&cid=YOUR_CUSTOMER_ID&pid=YOUR_PRODUCT_ID&lang=en-US")
    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDeactivate.LinkClicked
        Process.Start("http://www.activationportal.me/selfservice/deactivation.aspx?Type=2&cid=YOUR_CUSTOMER_ID&pid=YOUR_PRODUCT_ID&lang=en-US")
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyLink.Click
        My.Computer.Clipboard.SetText("http://www.activationportal.me/selfservice/activation.aspx?Type=1&cid=YOUR_CUSTOMER_ID&pid=YOUR_PRODUCT_ID&lang=en-US")
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopyDeactivationLink.Click
        My.Computer.Clipboard.SetText("http://www.activationportal.me/selfservice/deactivation.aspx?Type=2&cid=YOUR_CUSTOMER_ID&pid=YOUR_PRODUCT_ID&lang=en-US")
    End Sub

    Private Sub grd_Info_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdInfo.CellContentClick
        ' Only clicks on the first column are forwarded to the double-click handler.
        If e.ColumnIndex <> 0 Then Exit Sub
        grd_Info_CellDoubleClick(sender, e)
    End Sub

    Public Sub MsgBoxOK(ByVal msg As String, ByVal IconStyle As MsgBoxStyle)
        ' The title is the product name, prefixed with the brand word unless the name already
        ' contains it. For example, "Manager" becomes "<brand> Manager".
        MsgBox(msg, MsgBoxStyle.OkOnly Or IconStyle, If(My.Application.Info.ProductName.Contains("Contoso"), My.Application.Info.ProductName, "Contoso " & My.Application.Info.ProductName))
    End Sub

    Private Sub cmdUsage_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnUsage_Click(sender As Object, e As EventArgs) Handles btnUsage.Click
        ' The license code is encrypted with the shared RijndaelSimple helper and URL-encoded, so
        ' that the ciphertext survives as a query-string value.
        Process.Start("https://licenseweb.example/eLicenseDetail.aspx?Code=" + HttpUtility.UrlEncode(elMod.RijndaelSimple.Encrypt(elLicenseCode, "PASSPHRASE_PLACEHOLDER", "SALT_PLACEHOLDER", "MD5", 2, "1234567890123456", 128)))
    End Sub

    Private Sub btnProxyInfo_Click(sender As Object, e As EventArgs) Handles btnProxyInfo.Click
        frmProxy = New Form
        frmProxy.Controls.Add(pnlProxy)
        frmProxy.FormBorderStyle = FormBorderStyle.FixedDialog
        pnlProxy.Top = 0
        pnlProxy.Left = 0
        frmProxy.Size = pnlProxy.Size
        frmProxy.StartPosition = FormStartPosition.CenterParent
        frmProxy.AutoSize = True
        frmProxy.ControlBox = False
        frmProxy.Text = "Enter Proxy Information"

        ' The fields are pre-filled from the stored values. Cancel leaves those stored values
        ' untouched, because only btnProxyOK writes them back.
        txtProxyIP.Text = elProxyIP
        txtProxyPassword.Text = elProxyPassword
        txtProxyPort.Text = elProxyPort
        txtProxyUserName.Text = elProxyUsername

        frmProxy.ShowDialog()
    End Sub

    Private Sub btnProxyOK_Click(sender As Object, e As EventArgs) Handles btnProxyOK.Click
        Dim ErrInfo As Shafer.ErrorCodes
        Dim Msg As String
        ' Disabling the panel blocks a second submit while the session is ended and the connection
        ' is tested. Finally re-enables it for the next time the dialog opens.
        pnlProxy.Enabled = False
        ShaferError = oShafer.ApplicationEndNSL()

        ' Any code other than 0 or -1079 is reported, but the save and the connection test
        ' continue in every case.
        If ShaferError <> 0 AndAlso ShaferError <> -1079 Then
            ErrInfo = CType(ShaferError, Shafer.ErrorCodes)
            Msg = ""
            Shafer.GetErrorMessage(ErrInfo, Msg)
            ' Replace is case-sensitive, so only the lowercase spelling of the library name in the
            ' message is rebranded.
            Msg = Msg.Replace("shafer", "eLicense")
            MsgBoxOK(Msg, MsgBoxStyle.Critical)
        End If

        elProxyIP = txtProxyIP.Text
        elProxyPort = txtProxyPort.Text
        elProxyUsername = txtProxyUserName.Text
        elProxyPassword = txtProxyPassword.Text

        ' Each value is written under the "Proxy Server" section of the file named by
        ' elGlobalRegFile, including the password as typed.
        WritePrivateProfileString("Proxy Server", "IP", elProxyIP, elGlobalRegFile)
        WritePrivateProfileString("Proxy Server", "Port", elProxyPort, elGlobalRegFile)
        WritePrivateProfileString("Proxy Server", "UserName", elProxyUsername, elGlobalRegFile)
        WritePrivateProfileString("Proxy Server", "Password", elProxyPassword, elGlobalRegFile)

        frmProxy.Close()

        ' The flag is cleared before RefreshLicenseInfo, so the refresh and the connection test
        ' run after the new proxy values are stored.
        elDLLInitialized = False

        Try
            ActionStart()
            RefreshLicenseInfo()

            ' A zero result is the only one treated as success.
            ShaferError = oShafer.NSLTestInternetConnection()

            If ShaferError = 0 Then
                MsgBoxOK("Connection to license server successful.", MsgBoxStyle.Information)

            Else
                MsgBoxOK("Connection to license server failed.  Check proxy settings.", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBoxOK(ex.ToString, MsgBoxStyle.Critical)
        Finally
            ActionEnd()
            pnlProxy.Enabled = True
        End Try


    End Sub

    Private Sub btnProxyCancel_Click(sender As Object, e As EventArgs) Handles btnProxyCancel.Click
        frmProxy.Close()
    End Sub

    ''' <summary>
    ''' Clears only the text boxes. Stored settings change only when OK is pressed.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles btnProxyClear.Click
        txtProxyIP.Text = ""
        txtProxyPort.Text = ""
        txtProxyPassword.Text = ""
        txtProxyUserName.Text = ""
    End Sub

    ''' <summary>
    ''' The hand cursor is shown only over enabled buttons. The hover handler repeats this because
    ''' MouseHover can fire after MouseEnter.
    ''' </summary>
    Private Sub btn_MouseEnter(sender As Object, e As EventArgs) Handles btnClose.MouseEnter, btnUsage.MouseEnter

        Dim LnkBtn1 As Button = DirectCast(sender, Button)

        If LnkBtn1.Enabled Then
            Cursor = Cursors.Hand
        End If
    End Sub

    Private Sub btn_MouseHover(sender As Object, e As EventArgs) Handles btnClose.MouseHover, btnUsage.MouseHover
        Dim LnkBtn2 As Button = DirectCast(sender, Button)

        If LnkBtn2.Enabled Then
            Cursor = Cursors.Hand
        End If
    End Sub

    Private Sub btn_MouseLeave(sender As Object, e As EventArgs) Handles btnClose.MouseLeave, btnUsage.MouseLeave
        Dim LnkBtn3 As Button = DirectCast(sender, Button)

        If LnkBtn3.Enabled Then
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnEULA_Click(sender As Object, e As EventArgs) Handles btnEULA.Click
        ' Using disposes the privacy dialog after it closes, because a form shown with ShowDialog
        ' is not disposed when it closes.
        Using frmPrivacy As New elPrivacy
            frmPrivacy.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Display is the only value checked in this code; it is used by EnableStuff to keep btnClose
    ''' usable.
    ''' </summary>
    Friend Enum FormUsageEnum As Integer
        Normal = 0
        Activate = 1
        Display = 2
    End Enum
End Class
