Option Strict Off
Option Explicit On
''' <summary>
''' Lists the pipes or the junctions of the model and hands back the one the user picks.
''' ShowJump prepares it for the property windows' Jump button (the caller shows it and reads
''' JumpToPipeIndex / JumpToJctIndex); ShowFind shows it and selects the picked object on the
''' workspace.
''' </summary>
Friend Class FindFrm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Index into PipeObj of the pipe picked, 0 when a junction (or nothing) was picked.
	''' </summary>
	Public JumpToPipeIndex As Integer
	''' <summary>
	''' Index into JctObj of the junction picked, 0 when a pipe (or nothing) was picked.
	''' </summary>
	Public JumpToJctIndex As Integer
	''' <summary>
	''' True when the dialog was closed without picking an object (Cancel or the close box).
	''' </summary>
	Public Cancelled As Boolean
	
	Private Enum formusageEnum
		formusageJump = 1
		formusageFind = 2
	End Enum
	
	Private mvarFormUsageType As formusageEnum
	
	''' <summary>
	''' Fills the list for a jump from a property window. The caller shows the dialog.
	''' </summary>
	Public Sub ShowJump(ByRef LocalParentForm As System.Windows.Forms.Form)
		
		mvarFormUsageType = formusageEnum.formusageJump
		Me.Text = "Jump To"
		LBL_Header.Text = "Jump to the pipe or junction:"
		
		CommonControls.ShowFormCenterOwner(LocalParentForm, Me)
		
		Call LoadObjectList()
		
	End Sub
	
	''' <summary>
	''' Shows the dialog and, on OK, selects the picked pipe or junction on the workspace and
	''' centres the workspace on it.
	''' </summary>
	Public Sub ShowFind(ByRef LocalParentForm As System.Windows.Forms.Form)
		
		If EXE_Mode Then On Error Resume Next
		
		mvarFormUsageType = formusageEnum.formusageFind
		Me.Text = "Find"
		LBL_Header.Text = "Find the pipe or junction:"
		
		Call LoadObjectList()
		
		If Me.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
		
		' Pipes go to SelectObjectGraphics as the negated index, junctions as the plain index.
		If JumpToPipeIndex > 0 Then
			SelectObjectGraphics(-JumpToPipeIndex, False)
		ElseIf JumpToJctIndex > 0 Then
			SelectObjectGraphics(JumpToJctIndex, False)
		Else
			Exit Sub
		End If
		
		Call ChangeWorkspaceCenter(ObjSelectEnum.ObjSelectWorkspaceSelected)
		
	End Sub
	
	''' <summary>
	''' Lists the pipes or the junctions, as the option buttons say. The item value is the index
	''' into PipeObj or JctObj.
	''' </summary>
	Private Sub LoadObjectList()
		Dim i As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		With LST_Objects
			.BindStart()
			If OPT_Pipes.Checked Then
				For i = 1 To MaxPipeIndex
					.AFTListAdd(PipeObj(i).NumberAndName(True, 1, False), i)
				Next i
			Else
				For i = 1 To MaxJctIndex
					.AFTListAdd(JctObj(i).NumberAndName(True, 1, False), i)
				Next i
			End If
			.BindEnd()
			.SelectedIndex = -1
		End With
		
		BTN_OK.Enabled = False
		
	End Sub
	
	Private Sub OPT_Pipes_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Pipes.CheckedChanged
		If OPT_Pipes.Checked Then Call LoadObjectList()
	End Sub
	
	Private Sub OPT_Junctions_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Junctions.CheckedChanged
		If OPT_Junctions.Checked Then Call LoadObjectList()
	End Sub
	
	Private Sub LST_Objects_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Objects.SelectedIndexChanged
		BTN_OK.Enabled = (LST_Objects.SelectedIndex >= 0)
	End Sub
	
	Private Sub LST_Objects_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Objects.DoubleClick
		If LST_Objects.SelectedIndex >= 0 Then BTN_OK_Click(BTN_OK, New System.EventArgs())
	End Sub
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		
		If LST_Objects.SelectedIndex < 0 Then Exit Sub
		
		If OPT_Pipes.Checked Then
			JumpToPipeIndex = LST_Objects.AFTListSelectedValue()
			JumpToJctIndex = 0
		Else
			JumpToPipeIndex = 0
			JumpToJctIndex = LST_Objects.AFTListSelectedValue()
		End If
		
		DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
		
	End Sub
	
	Private Sub FindFrm_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		If DialogResult <> System.Windows.Forms.DialogResult.OK Then Cancelled = True
	End Sub
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		JumpToPipeIndex = 0
		JumpToJctIndex = 0
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
End Class
