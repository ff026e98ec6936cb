' A selection dialog: the Select button closes it with DialogResult OK and the Cancel button
' closes it with DialogResult Cancel, so a caller using ShowDialog reads the user's choice from
' the returned result.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms


Friend Class SearchResultsForm
	Inherits System.Windows.Forms.Form
	
	Public AFTListBoxesInitialized As Boolean = False
	Public Cancelled As Boolean
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
		
	End Sub
	
	Private Sub BTN_Select_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
	
	Private Sub Form_Initialize_Renamed()
	End Sub
	
	Private Sub SearchResultsForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub
	
	Private Sub SearchResultsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		Call SetFonts(Me)
		' SetFonts runs first; unless AFTListBoxesInitialized is set before the form loads, the
		' text color is then reset to the system window-text color.
		If AFTListBoxesInitialized = False Then Me.ForeColor = System.Drawing.SystemColors.WindowText
		
		
	End Sub
End Class
