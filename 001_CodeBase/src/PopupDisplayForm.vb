' Closes a popup form as soon as the user interacts with it or moves elsewhere. A click or mouse
' release on the form, a click on either label, or loss of focus each close it.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class PopupDisplayForm
	Inherits System.Windows.Forms.Form
	
	Private Sub PopupDisplayForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Click
		' The Visible check means these form-level handlers close only a form that is currently
		' shown.
		If Me.Visible = True Then
			Me.Close()
		End If
	End Sub
	
	Private Sub PopupDisplayForm_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.LostFocus
		If Me.Visible = True Then
			Me.Close()
		End If
	End Sub
	
	Private Sub PopupDisplayForm_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
		If Me.Visible = True Then
			Me.Close()
		End If
	End Sub
	
	''' <summary>
	''' Clicks on a child label are not raised as the form's Click, so each label closes the form
	''' itself.
	''' </summary>
	Private Sub lblDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDesc.Click
		Me.Close()
	End Sub
	
	Private Sub lblTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitle.Click
		Me.Close()
	End Sub
End Class
