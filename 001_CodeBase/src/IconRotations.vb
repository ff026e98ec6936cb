' Lets the user pick rotate/flip variants of an icon, add overlay text with x/y offsets and a
' font, and see each variant previewed on its toolstrip button. Load attaches paintbt to every
' button, and each change to the text, offsets or font invalidates the toolstrip so the previews
' redraw. GetChecked reads the checked buttons and the text settings and returns them as one line
' of VB source that adds an ImageProp under IconKey.
Option Strict Off
Option Explicit On

Public Class IconRotations
    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Every toolstrip item is taken to be a ToolStripButton; a click only toggles its checked
        ' state, which GetChecked reads later.
        Dim tsb As ToolStripButton = e.ClickedItem
        tsb.Checked = Not tsb.Checked
    End Sub

    Dim _IconKey As String

    Public Property IconKey() As String
        Get
            Return _IconKey
        End Get
        Set(ByVal value As String)
            _IconKey = value
        End Set
    End Property

    Function GetChecked() As String
        Dim ck As String = ""
        ' Joins the tags of checked buttons with commas, e.g. tags A and B give "A,B," and the Mid
        ' call trims this to "A,B"; with nothing checked the list stays empty.
        For i = 0 To ToolStrip1.Items.Count - 1
            If CType(ToolStrip1.Items(i), ToolStripButton).Checked Then
                ck = ck & ToolStrip1.Items(i).Tag & ","
            End If
        Next
        If ck = "" Then
        Else
            ck = Mid(ck, 1, ck.Length - 1)
        End If
        Dim fart As String = ""
        If tText.Text.Trim = "" Then
        Else
            ' Commas are stripped because this second string is itself comma-separated as text, x,
            ' y, font. Line breaks become a VB concatenation with vbcrlf so the emitted source
            ' stays on one line.
            fart = tText.Text.Trim.Replace(",", "").Replace(vbCrLf, """ & vbcrlf & """) & ","
            ' Offsets that are not numeric are written as 0.
            If IsNumeric(tx.Text) Then
                fart &= CInt(tx.Text) & ","
            Else
                fart &= "0,"
            End If

            If IsNumeric(ty.Text) Then
                fart &= CInt(ty.Text) & ","
            Else
                fart &= "0,"
            End If

            ' Style is the integer of the FontStyle flags, e.g. bold plus italic gives 3.
            fart &= "NAME=" & bFont.Font.Name & "~SIZE=" & bFont.Font.SizeInPoints & "~STYLE=" & CInt(bFont.Font.Style)
        End If

        ' Example result: ImageProps.Add("key", New
        ' ImageProp("A,B","Hi,2,3,NAME=Arial~SIZE=9~STYLE=0")).
        Return "ImageProps.Add(""" & IconKey & """, New ImageProp(""" & ck & """,""" & fart & """))"
    End Function

    Private Sub IconRotations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CommonControls.SetFonts(Me)
        For Each tsb As ToolStripButton In ToolStrip1.Items
            AddHandler tsb.Paint, AddressOf paintbt
        Next
    End Sub

    Sub paintbt(ByVal o As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim p As IconRotateSet = CommonControls.GetParentForm(Me)
        Dim t As ToolStripButton = o
        ' Each button's Tag holds the RotateFlipType that this preview draws the text with.
        Dim r As System.Drawing.RotateFlipType = t.Tag
        Dim pp As PointF = New PointF(0, 0)
        If IsNumeric(tx.Text) Then pp.X = CommonNumbers.CInteger(tx.Text, False)
        If IsNumeric(ty.Text) Then pp.Y = CommonNumbers.CInteger(ty.Text, False)
        ' The icon is scaled to a fixed 32 by 32 box whatever the button size.
        e.Graphics.FillRectangle(Brushes.White, 0, 0, 32, 32)
        e.Graphics.DrawImage(t.Image, 0, 0, 32, 32)
        If tText.Text = "" Then
        Else
            WORKMOD.JunctionImages.DrawString(e.Graphics, Nothing, pp, tText.Text, bFont.Font, r)
        End If

        e.Graphics.DrawRectangle(Pens.Gray, 0, 0, 32, 32)
    End Sub

    Private Sub tText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tText.TextChanged
        ToolStrip1.Invalidate()
    End Sub

    Private Sub tx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tx.TextChanged
        ToolStrip1.Invalidate()
    End Sub

    Private Sub ty_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ty.TextChanged
        ToolStrip1.Invalidate()
    End Sub

    Private Sub tw_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStrip1.Invalidate()
    End Sub

    Private Sub th_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ToolStrip1.Invalidate()
    End Sub

    Private Sub bFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bFont.Click
        Dim f As FontDialog = New FontDialog
        ' Any exception from the dialog is caught and leaves the current font in place.
        f.Font = bFont.Font
        f.AllowVectorFonts = False
        f.AllowVerticalFonts = False
        Try
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                bFont.Font = f.Font
                ToolStrip1.Invalidate()
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
