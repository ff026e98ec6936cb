Friend Class SupportForm

  ''' <summary>
  ''' Compiles and formats the vendor contact information into text. Inserts line breaks 
  ''' for separate lines.
  ''' </summary>
  ''' <returns>The vendor contact information.</returns>
  Private Function GetAftText() As String

    'prepare text
    GetAftText = "Example Engineering Software Inc."
    GetAftText &= vbCrLf
    GetAftText &= vbCrLf & "Internet: www.vendor.example, sales@vendor.example, support@vendor.example"
    GetAftText &= vbCrLf
    GetAftText &= vbCrLf & "Mail: Example Engineering Software Inc."
    GetAftText &= vbCrLf & "         100 Sample Street, Suite 1"
    GetAftText &= vbCrLf & "         Anytown, ST 00000 USA"
    GetAftText &= vbCrLf
    GetAftText &= vbCrLf & "Phone: (555) 010-0100"
    GetAftText &= vbCrLf & "Fax: (555) 010-0101"

  End Function

  Private Sub SupportForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim InternationalDistText As String = ""

    SetFonts(Me)

    LBL_AFT.Text = GetAftText()

    'add distributor information, if it was set (otherwise, defaults to empty string)
    InternationalDistText = Get_DistributorText()

    ' Len returns 0 for Nothing as well as for an empty string, so both hide the distributor
    ' section.
    If Len(InternationalDistText) = 0 Then
      'No international distributor being stored; hide the distributor label and panel
      'and shrink the form
      LBL_International.Visible = False

      PNL_Distributor.Visible = False

      ' This drops the space from the hidden label at 184 to the panel bottom at 350, plus margin.
      ' The Close button is anchored to the bottom and moves up with it.
      Me.Height = Me.Height - 176
    Else
      If InternationalDistText.StartsWith("http://", StringComparison.Ordinal) Then
        'For standard North American layout, the header is the standard contact details; omit it from the distributor label when a URL is
        'put in the file.  For international, a label  may be provided to work in place of the omitted standard header.
        Dim indx As Integer = GetPosOfNthCharacter(InternationalDistText, vbCrLf, 3)
        If indx > 0 Then indx += 2
        ' The header is cut only when the position falls inside the text; otherwise the full text
        ' is shown.
        If indx < Len(InternationalDistText) Then
          InternationalDistText = RightX(InternationalDistText, indx - 1)
        End If
      End If
      LBL_Distributor.Text = InternationalDistText
    End If

  End Sub

  Private Sub BTN_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Close.Click
    Me.Close()

  End Sub

End Class
