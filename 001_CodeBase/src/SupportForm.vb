Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Friend Class SupportForm
	Inherits System.Windows.Forms.Form
	
	
	Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
		Me.Close()
	End Sub
	
	Private Sub SupportForm_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Modifier keys sit above the low 16 bits of KeyData, so integer division by &H10000 moves
		' them down. For Ctrl+K, &H2004B \ &H10000 = 2.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		
		' Modifiers must equal Control exactly, so Ctrl+Shift+K does not match.
		If eventArgs.Modifiers = Keys.Control And KeyCode = Keys.K Then
		End If
	End Sub
	
	
	Private Sub SupportForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
        Call SetFonts(Me)
		
		LBL_AFT.Text = Get_AFTText()
		
		'get the distributor text
		Dim DistText As String
        DistText = Get_DistributorText()
		
		' Len returns 0 for Nothing, so a missing distributor text is handled the same way as an
		' empty one.
		If Len(DistText) = 0 Then
			'hide local support distributor text and lables
			LBL_2.Visible = False
			LBL_Dist.Visible = False
			' The Close button moves up under the contact label, and the form height is cut to end
			' just below it, removing the distributor area.
			BTN_Close.Top = LBL_AFT.Top + LBL_AFT.Height + 11
			Me.Height = BTN_Close.Top + BTN_Close.Height + 32
		Else
			If Strings.Left(DistText, 7) = "http://" Then
				Dim Pos As Integer = GetPosOfNthCharacter(DistText, Chr(13) & Chr(10), 3)
				If Pos > 0 Then
					' Adding 2 moves past the two-character CR LF pair. A result of 0, meaning not
					' found, is left at 0.
					Pos = Pos + 2
				End If
				' A break at or beyond the end of the text leaves DistText unchanged.
				If Pos < Len(DistText) Then
					DistText = RightX(DistText, Pos - 1)
				End If
			End If
			LBL_Dist.Text = DistText
		End If
		
	End Sub
	
	
	''' <summary>
	''' Each line ends in vbCrLf, and blank lines separate the name, internet, phone and mail
	''' groups, so the block ends with a line break.
	''' </summary>
	Private Function Get_AFTText() As String
		
		Dim U As String = ""
		
		U = "Contoso Engineering Corporation" & vbCrLf
		U = U & vbCrLf
		U = U & "Internet: www.contoso.example, sales@contoso.example, support@contoso.example" & vbCrLf
		U = U & vbCrLf
		U = U & "Phone: (555) 010-1000, Fax: (555) 010-1001" & vbCrLf
		U = U & vbCrLf
		U = U & "Mail: Contoso Engineering Corporation" & vbCrLf
		U = U & "         100 Main Street, Suite 1" & vbCrLf
		U = U & "         Springfield, ST 00000 USA" & vbCrLf
		
		Get_AFTText = U
		
	End Function
	
	Private Sub SupportForm_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
		
	End Sub
End Class
