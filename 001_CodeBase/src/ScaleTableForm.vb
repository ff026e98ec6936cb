Option Strict Off
Option Explicit On

Friend Class ScaleTableForm
	Inherits System.Windows.Forms.Form
	
	Public Cancelled As Boolean

    Private Sub ScaleTableForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		' Ctrl+K is tested first and handled with no action, so only other keys reach the F1 test;
		' Ctrl+F1 still opens help because KeyCode excludes the modifier bits.
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
			
		ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then 
			' F1 reuses the Help button's handler, so both paths open help topic 3006.
			BTN_Help_Click(BTN_Help, New System.EventArgs())
		End If
	End Sub
	
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		' Setting DialogResult before closing lets the caller of ShowDialog read Cancel as the
		' outcome.
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(3006)
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

    Private Sub ScaleTableForm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        With TXT_Name
            ' The name box gets focus on each activation, but only while it can accept input.
            If .Visible And .Enabled Then
                .Focus()
            End If
        End With
    End Sub
	
    Private Sub ScaleTableForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        AddOrRemoveControlBox(Me, False)

        SetFonts(Me)

    End Sub

    ''' <summary>
    ''' Choosing the Cv, Diameter or Power table type makes the Cost format available again after
    ''' Time has disabled it.
    ''' </summary>
    Private Sub OPT_TableType_Cv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_TableType_Cv.CheckedChanged
        OPT_TableFormat_Cost.Enabled = True
    End Sub

    Private Sub OPT_TableType_Diameter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_TableType_Diameter.CheckedChanged
        OPT_TableFormat_Cost.Enabled = True
    End Sub

    Private Sub OPT_TableType_Power_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_TableType_Power.CheckedChanged
        OPT_TableFormat_Cost.Enabled = True
    End Sub

    Private Sub OPT_TableType_Time_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_TableType_Time.CheckedChanged

        ' For Time tables, a checked Cost format is moved to Multiplier before Cost is disabled,
        ' so no disabled format stays selected.
        If OPT_TableFormat_Cost.Checked Then
            OPT_TableFormat_Multiplier.Checked = True
        End If

        OPT_TableFormat_Cost.Enabled = False

    End Sub
End Class
