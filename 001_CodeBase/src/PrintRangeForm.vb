Friend Class PrintRangeForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Set True by the Cancel button, which Escape also clicks through CancelButton, or by any
	''' close other than OK; Load clears it again.
	''' </summary>
	Private mvarCancelled As Boolean
	'Before the dialog can be displayed, the calling code must initialize
	'CMB_StartPage and CMB_Stop page with the pages that can be printed.
	
	Public Property Cancelled() As Boolean
		Get
			Cancelled = mvarCancelled
		End Get
		Set(ByVal Value As Boolean)
			mvarCancelled = Value
		End Set
	End Property
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		Cancelled = True
		Me.Close()
	End Sub
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
	Private Sub CMB_StartPage_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_StartPage.SelectedIndexChanged
		' Keeps start at or before stop; the reassignment re-raises this event, which then finds
		' the condition false.
		If CMB_StartPage.SelectedIndex > CMB_StopPage.SelectedIndex Then
			CMB_StartPage.SelectedIndex = CMB_StopPage.SelectedIndex
		End If
	End Sub
	
	Private Sub CMB_StopPage_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_StopPage.SelectedIndexChanged
		If CMB_StopPage.SelectedIndex < CMB_StartPage.SelectedIndex Then
			CMB_StopPage.SelectedIndex = CMB_StartPage.SelectedIndex
		End If
	End Sub
	
	Private Sub PrintRangeForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then Cancelled = True
		
	End Sub
	
	''' <summary>
	''' Reset so a reused instance does not report an earlier cancel.
	''' </summary>
	Private Sub PrintRangeForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Cancelled = False
	End Sub
End Class
