''' <summary>
''' A caller-driven progress dialog: SetUpProgressBarForm sets the title, label and maximum and
''' clears Cancelled, then the caller reports counts through UpdateProgressBar and checks Cancelled
''' between steps. The bar and percentage label repaint only when the whole percentage rises, so
''' frequent calls cost little.
''' </summary>
Public Class ProgressBarForm

    Private Sub ProgressBarForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetFormStyles(Me, 0)
        SetFonts(Me)
        LBL_PercentageText.BackColor = Color.Transparent
        LBL_PercentageText.ForeColor = Color.Black
        Me.CenterToParent()
    End Sub

    ' True once the user pressed the Cancel button that ShowCancel adds.
    Friend Property Cancelled As Boolean

    Friend Sub SetUpProgressBarForm(ByVal FormTitle As String, ByVal InitialInfoLabelText As String, Optional ByVal ProgressBarMaxValue As Integer = 100, Optional ByVal ShowCancel As Boolean = False)
        Me.Text = FormTitle
        LBL_InfoText.Text = InitialInfoLabelText
        ProgBar.Maximum = ProgressBarMaxValue
        ProgBar.Value = 0
        ProgBar.Enabled = True
        Cancelled = False
        ' The added button only sets Cancelled and does not close the form, so the caller must
        ' poll the property.
        If ShowCancel Then
            Dim BTN_Cancel As New Button With {.Text = "Cancel"}
            BTN_Cancel.Top = ProgBar.Bottom + 8
            BTN_Cancel.Left = CInt(ClientSize.Width / 2 - BTN_Cancel.Width / 2)
            AddHandler BTN_Cancel.Click, Sub() Cancelled = True
            Controls.Add(BTN_Cancel)
            ' Grows the client area so the button keeps an 8-pixel margin above the bottom edge.
            If ClientSize.Height < BTN_Cancel.Bottom + 8 Then ClientSize = New Size(ClientSize.Width, BTN_Cancel.Bottom + 8)
        End If
    End Sub

    Friend Sub ResetProgressBar()
        ProgBar.Value = 0
        LBL_PercentageText.Text = "0%"
        LBL_PercentageText.Refresh()
        ' DoEvents lets pending paint and click messages, such as the Cancel click, run while the
        ' caller's loop holds the UI thread.
        Application.DoEvents()
    End Sub
    Friend Sub UpdateInfoLabelText(ByVal InfoLabelText As String)
        LBL_InfoText.Text = InfoLabelText
        LBL_InfoText.Left = CInt(Me.Width / 2 - ProgBar.Left - LBL_InfoText.Width / 2)
        Application.DoEvents()
    End Sub

    Friend Sub ChangeProgressBarMaxValue(ByVal MaximumValue As Double)
        ProgBar.Maximum = CInt(MaximumValue)
        ResetProgressBar()
    End Sub

    Friend Sub UpdateProgressBar(ByVal CurrentNumberProcessed As Integer)
        Dim pctDone As Integer, pctOld As Integer, iProgBarMaximumValue As Integer

        iProgBarMaximumValue = ProgBar.Maximum
        ' Example: with maximum 200, a count of 51 gives Int(25.5) = 25%.
        pctDone = CInt(Int(CurrentNumberProcessed / iProgBarMaximumValue * 100))

        pctOld = CInt(Int(ProgBar.Value / iProgBarMaximumValue * 100))

        ' If the bar is at 50 (25%) and 51 arrives, the percentage is unchanged, so the bar keeps
        ' showing 50.
        If pctDone > pctOld Then
            ProgBar.Value = CurrentNumberProcessed
            LBL_PercentageText.Text = pctDone.ToString & "%"
            LBL_PercentageText.Refresh()
            ProgBar.Refresh()
        End If
    End Sub

End Class
