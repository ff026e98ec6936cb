' Lets the user choose whether the output window's transient file holds every time of the last
' solution or only the time ranges typed into a Start/End grid. On load, the form reads
' FORMOutput.TransientFileDataType to check the matching option button, and it refills the grid
' from FORMOutput.TransientFileData when ranges were chosen before. The option buttons enable or
' disable the controls in the time-frame container. OK writes the choice back and copies the grid
' into TransientFileData only for the range choice. Cancel closes the form and leaves FORMOutput
' unchanged.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid.Classic
Friend Class OutputFileTimeForm
	Inherits System.Windows.Forms.Form
	
	Public Cancelled As Boolean

	' The output window's TransientFileDataType: all times of the last solution (0) or the time
	' ranges listed in the grid (1).
	Private Enum DataType
		Specified = 0
		UserSpecified = 1
	End Enum
	
	Dim RowOnFocus As Integer
	Dim ColOnFocus As Integer
	
	'UPGRADE_WARNING: Event OPT_TimeFrame.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		' The caller reads DialogResult to tell a cancel apart from OK.
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
		'UPGRADE_NOTE: Unload was removed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="C14DC8C4-8FF2-418A-9DEC-A06755AC05C6"'
	End Sub
	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		Call Get_Help(2503)
	End Sub
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		
		If OPT_TimeFrame_AllTimes.Checked = True Then
			
			FORMOutput.TransientFileDataType = DataType.Specified
			
		Else
			
			FORMOutput.TransientFileDataType = DataType.UserSpecified
			
		End If
		
		' Choosing all times skips the copy, so any ranges stored earlier stay in
		' TransientFileData.
		If FORMOutput.TransientFileDataType = DataType.UserSpecified Then
			
			FORMOutput.TransientFileData.TransferDataFromGrid(GRD_TimeData, 1, 1, 1, DataType.Specified)

			' Both grid columns hold times, so the X and Y units are both set to the current
			' transient time units.
			FORMOutput.TransientFileData.XUnits = TransientControl.TimeUnits

			FORMOutput.TransientFileData.YUnits(1) = TransientControl.TimeUnits
		End If
		
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()

	End Sub
	
	Private Sub OutputFileTimeForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Dividing by &H10000 moves the modifier flags into the low bits, so Shift alone gives 1,
		' because Keys.Shift is &H10000.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000

		' Ctrl+K is ignored. Of all other keys, only F1 does anything here.
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then 
			
		Else
			Select Case KeyCode
				Case System.Windows.Forms.Keys.F1 ' F1 was pressed
					BTN_Help_Click(BTN_Help, New System.EventArgs())
			End Select
		End If
	End Sub
	
	Private Sub OutputFileTimeForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim J As Integer
		
		Call SetFonts(Me)
		' KeyPreview lets the form get KeyDown before the focused control does, so F1 still works
		' while the grid has focus.
		Me.KeyPreview = True
		
		Cancelled = False

		With FORMOutput
			Select Case .TransientFileDataType
				Case DataType.Specified
					OPT_TimeFrame_AllTimes.Checked = True
				Case DataType.UserSpecified
					OPT_TimeFrame_UserSpecified.Checked = True
					
			End Select
		End With
		
		With GRD_TimeData
			Call SetGridMaxRows(GRD_TimeData, 1)
			' Row 0 is the header, so data rows are numbered 1 to Rows - 1 in column 0.
			For J = 1 To .Rows - 1
				.set_TextMatrix(J, 0, ToSTR(J))
			Next J
			' The unit is added to each header so users know which time unit to type.
			.set_TextMatrix(0, 1, "Start" & vbCrLf & AddParen(TransientControl.TimeUnits))
			.set_TextMatrix(0, 2, "End" & vbCrLf & AddParen(TransientControl.TimeUnits))

			.Row = 1
			.Col = 1

		End With
		
		With GRD_TimeData
			' Stored ranges are loaded only after the row numbers and headers are in place.
			If FORMOutput.TransientFileDataType = DataType.UserSpecified Then
                FORMOutput.TransientFileData.LoadDataIntoGrid(GRD_TimeData)
			End If
			.set_ColAlignment(0, AlignmentSettings.flexAlignCenterCenter)
			'UPGRADE_WARNING: OLE has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
			.set_ColAlignment(1, AlignmentSettings.flexAlignRightCenter)
			'UPGRADE_WARNING: OLE has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
			.set_ColAlignment(2, AlignmentSettings.flexAlignRightCenter)
			.set_FixedAlignment(0, AlignmentSettings.flexAlignCenterCenter)
			.set_FixedAlignment(1, AlignmentSettings.flexAlignCenterCenter)
			.set_FixedAlignment(2, AlignmentSettings.flexAlignCenterCenter)
			.ExtendLastCol = True
			' Fits columns 0 to 2 to their contents.
			Call .AutoSize(0, 2, False, 30)
		End With
		
	End Sub
	
	Private Sub GRD_TimeData_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TimeData.AfterEdit
	End Sub
	
	Private Sub GRD_TimeData_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TimeData.BeforeEdit
	End Sub
	
	Private Sub GRD_TimeData_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TimeData.ValidateEdit
		With GRD_TimeData
			
			' An empty cell is accepted so that an entry can be cleared. Other text must be
			' numeric: "12.5" passes, while "abc" is blanked and the edit is cancelled.
			If Len(.EditText) = 0 Then
			ElseIf Not IsNumeric(.EditText) Then 
				.EditText = ""
				eventArgs.Cancel = True
				Exit Sub
			End If
			eventArgs.Cancel = False
		End With
	End Sub
	
	Private Sub OPT_TimeFrame_AllTimes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_TimeFrame_AllTimes.CheckedChanged
		' Choosing all times disables the controls in the time-frame container, so the grid can't
		' be edited.
		Call EnableControlsInContainer(Me, FRM_TimeFrame, False, False, True)
	End Sub
	
	Private Sub OPT_TimeFrame_UserSpecified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_TimeFrame_UserSpecified.CheckedChanged
		Call EnableControlsInContainer(Me, FRM_TimeFrame, True, False, True)
		With GRD_TimeData
			.Row = 1
			.Col = 1
			' Focus is given only when the grid can take it, since this event may fire while the
			' form is still starting up.
			If .Enabled And .Visible Then
				.Focus()
			End If
		End With
	End Sub
End Class
