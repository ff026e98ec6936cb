Friend Class PipeSplit_Form
    Dim pipeLengthTotal As Single
    Dim lengthUnits As String
    ''' <summary>
    ''' 1 unless a valid OK sets -1, so Cancel, Escape or closing the window leaves it at 1.
    ''' </summary>
    Friend cancelFlag As Integer = 1

    Private Sub BTN_Cancel_Click(sender As Object, e As EventArgs) Handles BTN_Cancel.Click
        cancelFlag = 1
        Me.Close()
    End Sub

    Private Sub BTN_OK_Click(sender As Object, e As EventArgs) Handles BTN_OK.Click
        Dim a As Single
        Dim b As Single
        If Single.TryParse(TXT_PercentageA.Text, a) = False Or Single.TryParse(TXT_PercentageB.Text, b) = False Then
            Common_Mod.ShowMessage("Please enter a valid length for Pipe A.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
            TXT_PercentageA.Text = ""
            TXT_PercentageA.Focus()
            Exit Sub
        End If

        ' B is 0 when A equals the full length, so a split at either end is refused.
        If a = 0 Or b = 0 Then
            Common_Mod.ShowMessage("Cannot split pipe at 0 " & lengthUnits & ".", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, HelpSource.HelpEnum.None, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        cancelFlag = -1
        Me.Close()
    End Sub

    Private Sub TRB_PipePercentage_Scroll(sender As Object, e As ScrollEventArgs) Handles TRB_PipePercentage.Scroll
        ' The slider is a percentage, and Pipe A is floored to whole units. For example, 37 on a
        ' 12.5 length gives A = 4 and B = 8.5.
        TXT_PercentageA.Text = Math.Floor((TRB_PipePercentage.Value / 100) * pipeLengthTotal).ToString
        TXT_PercentageB.Text = pipeLengthTotal - Convert.ToSingle(TXT_PercentageA.Text)
    End Sub

    Private Sub PipeSplit_Load(sender As Object, e As EventArgs) Handles Me.Load
        If ComponentData.GeneralPref.EnterToCloseForm Then
            AcceptButton = BTN_OK
        Else
            AcceptButton = Nothing
        End If

        CommonControls.SetFonts(Me)
        OPT_PipeA.Checked = True

        TRB_PipePercentage.Focus()
    End Sub

    ' Unit families of GetCustomDisplayUnit used here.
    Private Enum Alternate
        Length = LENGTH_UNITS
    End Enum

    Friend Sub Setup_Form(pipeLength As Single, pipeUnits As String, pipeLosses As Single)
        If pipeUnits = "None" Then
            pipeUnits = "" 'don't show "None" on form
        Else
            pipeUnits = Units_Mod.GetCustomDisplayUnit(Alternate.Length, pipeUnits)
        End If

        LBL_PipeEnd.Text = pipeLength.ToString + " " + pipeUnits
        TXT_PercentageA.Text = Math.Floor(pipeLength * 0.5).ToString
        TXT_PercentageB.Text = pipeLength - Convert.ToSingle(TXT_PercentageA.Text)

        pipeLengthTotal = pipeLength
        lengthUnits = pipeUnits
        'adjust end length label according to width of label
        With LBL_PipeEnd
            ' Keeps the label's right edge 15 px inside the group box, since the units can widen
            ' it.
            .Left = .Left - (LBL_PipeEnd.Right - GroupBox1.ClientRectangle.Right + 15)
        End With

        'IF pipe does not have losses, then don't allow option to move losses to A or B
        If pipeLosses = 0 Then
            OPT_PipeA.Enabled = False
            OPT_PipeB.Enabled = False
        End If
    End Sub

    Private Sub TXT_PercentageA_TextChanged(sender As Object, e As EventArgs) Handles TXT_PercentageA.TextChanged
        If Not IsNumeric(TXT_PercentageA.Text) Then Exit Sub

        ' pipeLengthTotal stays 0 until Setup_Form stores it, so the text Setup_Form assigns
        ' before that is ignored here. Setup_Form fills Pipe B itself.
        If pipeLengthTotal = 0 Then Exit Sub

        'Verify that entry is within range
        If Convert.ToSingle(TXT_PercentageA.Text) < 0 Or Convert.ToSingle(TXT_PercentageA.Text) > pipeLengthTotal Then
            If Not TXT_PercentageB.Text = "" Then
                ' An out-of-range entry is put back to total minus Pipe B, the last accepted
                ' value. This assignment raises TextChanged again with that value.
                TXT_PercentageA.Text = Math.Floor(pipeLengthTotal - Convert.ToSingle(TXT_PercentageB.Text)).ToString
            End If
            Exit Sub
        End If

        TXT_PercentageB.Text = (pipeLengthTotal - Convert.ToSingle(TXT_PercentageA.Text)).ToString

        'don't change slider if length is 0, then reset back to default of half length when ready to move on
        If pipeLengthTotal = 0 Then
            TRB_PipePercentage.Value = 50
        Else
            TRB_PipePercentage.Value = Math.Floor((Convert.ToSingle(TXT_PercentageA.Text) / pipeLengthTotal) * 100)
        End If
    End Sub

    Friend Function GetNewLength() As Single
        ' This is Pipe A's length. Convert.ToSingle throws on non-numeric text, so read it only
        ' after OK has accepted the entry.
        Return Convert.ToSingle(TXT_PercentageA.Text)
    End Function

End Class
