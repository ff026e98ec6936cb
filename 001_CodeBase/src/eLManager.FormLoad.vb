' Partial form that lays out the license manager window, releases the license session when it
' closes, and logs status text. Load reads FormUsage to pick a layout: Activate shows only the
' first panel, Display shows a read-only license code, and any other value first checks for
' running applications. Load then centres the window and calls RefreshLicenseInfo. Closing calls
' ApplicationEndNSL only when the form was used for neither Display nor Activate. ActionStart and
' ActionEnd bracket long work and must be called as a pair, which the handlers do with Finally
' blocks.
Partial Class eLManager
    Inherits System.Windows.Forms.Form

    Private WithEvents lblPasteRemote As System.Windows.Forms.Label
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

    ''' <summary>
    ''' Load and FormClosing both read this, so it must be set before the form is shown.
    ''' </summary>
    Public Property FormUsage As FormUsageEnum

    Private Sub elManager_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ActionStart()
        Try
            Try
                'Any time this form closes, we want to release the Status Server license.
                If FormUsage = eLManager.FormUsageEnum.Display Or FormUsage = eLManager.FormUsageEnum.Activate Then
                    'nothing to do.
                Else
                    ApplicationSendInfo()
                    ShaferError = oShafer.ApplicationEndNSL()

                    ' Results 0 and -1079 are both passed over silently; any other code is looked
                    ' up and shown to the user.
                    If Not (ShaferError = 0 OrElse ShaferError = -1079) Then
                        Dim Message As String = ""
                        Shafer.GetErrorMessage(ShaferError, Message)
                        ' Replace is case-sensitive, so only the lowercase form of the word is
                        ' swapped.
                        Message = Message.Replace("shafer", "eLicense")
                        ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                    End If

                End If

            Catch ex As Exception
                ShowMessage(ex, Nothing, "")
            End Try
        Catch ex As Exception
            ' The outer handler also catches an exception thrown by the inner handler's
            ' ShowMessage call.
            ShowMessage(ex, Nothing, "")
        Finally
            ' Runs even after an error, so the form is never left disabled with a wait cursor.
            ActionEnd()
        End Try

    End Sub

    Public Sub checkinFeatures()
        ' Rows are checked in only when the form is not in Display usage and
        ' NetworkLicenseCheckedOut is false; an empty grid makes the loop run zero times.
        If Not (FormUsage = eLManager.FormUsageEnum.Display Or NetworkLicenseCheckedOut) Then
            For i As Integer = 0 To grdFeatures.Rows.Count - 1
                CheckInOutFeature(i, CheckState.Unchecked)
                ' DoEvents lets the window repaint between rows, and the wait cursor is set again
                ' on every pass.
                Application.DoEvents()
                Me.Cursor = Cursors.WaitCursor
            Next
        End If
        ' The check-all box is cleared even when no rows were checked in.
        Me.chkCheckAll.Checked = False
    End Sub


    Public Sub ActionStart()
        Me.Cursor = Cursors.WaitCursor
        ' EnableStuff is called on the whole form with False; ActionEnd reverses this with True.
        EnableStuff(Me, False)
    End Sub

    Public Sub ActionEnd()
        Me.Cursor = Cursors.Default
        EnableStuff(Me, True)
    End Sub

    Private Sub NSLExample_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnCheckoutHelp.Image = My.Resources.aft16_Help
        Application.DoEvents()

        ' These network-feature controls start hidden, and the grid moves up into the checkout
        ' panel's place with a height of 248.
        clCheck.Visible = False            'network license feature
        chkCheckAll.Visible = False            'network license feature
        pnlCheckoutTime.Visible = False 'network license feature
        grdFeatures.Top = pnlCheckoutTime.Top
        grdFeatures.Height = 248

        Try
            If FormUsage = eLManager.FormUsageEnum.Activate Then
                'only show a minimum of info.

                Me.pnl2.Visible = False
                Me.pnl3.Visible = False
                Me.Pnl4.Visible = False
                Me.pnl5.Visible = False
                Me.btnReturnLicense.Visible = False
                Me.pnl1.Controls.Add(btnClose)
                Me.btnClose.Top = Me.btnActivate.Top
                Me.btnClose.Text = "Cancel"
                Me.btnProxyInfo.Visible = False
                Me.ClientSize = New Size(Me.pnlMain.Width, Me.pnl1.Height)
            ElseIf FormUsage = eLManager.FormUsageEnum.Display Then
                Me.pnl1.Visible = True
                Me.lblTopBorder1.Visible = False
                Me.lblTopBorder2.Visible = False
                Me.pnl1.Height = Me.txtLicenseCode.Top + Me.txtLicenseCode.Height
                Me.txtLicenseCode.ReadOnly = True
                Me.txtLicenseCode.BackColor = Color.WhiteSmoke
                Me.btnActivate.Visible = False
                Me.btnReturnLicense.Visible = False
                Me.pnl2.Visible = False
                Me.btnProxyInfo.Visible = False
                ' Standalone licenses keep the checkout panel hidden. Otherwise the timer fills
                ' the panel, and the grid moves down to 127 and shrinks to 214.
                If elLicenseStandalone Then
                    pnlCheckoutTime.Visible = False
                    grdFeatures.Top = pnlCheckoutTime.Top
                    grdFeatures.Height = 248
                Else
                    pnlCheckoutTime.Visible = True
                    timCheckoutTime.Enabled = True

                    'fill in from timCheckoutTime_Tick
                    grdFeatures.Top = 127
                    grdFeatures.Height = 214
                End If
                Me.btnReturnLicense.Visible = False
                ' pnl2 is hidden here, so the height is the sum of the other four panels.
                Me.ClientSize = New Size(Me.pnlMain.Width, Me.pnl1.Height + Me.pnl3.Height + Me.Pnl4.Height + Me.pnl5.Height)
            Else
                Me.ClientSize = New Size(Me.pnlMain.Width, Me.pnlMain.Height)
                Dim aftapps As String = elAFTAppsRunning()
                ' A non-empty list of running applications shows an error and then ends the whole
                ' process with End.
                If aftapps <> "" Then
                    Dim msg As String = "Please close the following Contoso Applications before using the eLicense Manager:" & vbCrLf & vbCrLf & aftapps
                    ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
                    End
                End If
            End If

            If My.Application.Info.ProductName.Contains("eLicense") = True Then
                ' For example, version 3.2 of a product named eLicense Manager gives the title
                ' "eLicense Manager v3.2".
                Me.Text = My.Application.Info.ProductName & " v" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
            Else
                Me.Text = My.Application.Info.ProductName
            End If

            Dim r As Rectangle = Screen.PrimaryScreen.WorkingArea
            ' Integer division centres the form. A working-area height of 1040 and a form height
            ' of 400 give Top = 520 - 200 = 320. The working area's own offset is not added.
            Me.Top = r.Height \ 2 - Me.Height \ 2
            Me.Left = r.Width \ 2 - Me.Width \ 2
            Me.Visible = True

            ActionStart()
            RefreshLicenseInfo()
        Catch ex As Exception
            ShowMessage(ex, Nothing, "")
        Finally
            ActionEnd()
        End Try

    End Sub

    Public Sub ShowStatus(ByVal txt As String)
        If txt = "" Then
            ' Empty text appends only a line break to Logstring and leaves txtLog unchanged.
            Logstring &= vbNewLine
        Else
            ' The 24-character timestamp is padded to 30 characters, so the message starts at the
            ' same column on every line. txtLog shows only the latest message.
            Logstring &= Format(Now, "yyyy-MM-dd HH:mm:ss.ffff").PadRight(30) & txt & vbCrLf
            txtLog.Text = txt
            txtLog.Refresh()
            My.Application.DoEvents()
        End If
    End Sub

    Public Sub DisplayRegistrationInfo()
        ' If the key is absent, the text box keeps whatever it already held.
        If elRegistrationInfo.ContainsKey("LicenseCode") Then txtLicenseCode.Text = elRegistrationInfo("LicenseCode")
    End Sub

End Class
