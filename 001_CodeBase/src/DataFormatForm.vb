Option Strict Off
Option Explicit On
''' <summary>
''' Asks how a data file to be imported into a grid is laid out: the field separator and
''' whether the first line is a header to skip. ShowPumpFormat shows the file name and the
''' columns the grid expects; after OK the caller reads Separator and IgnoreFirstLine.
''' </summary>
Friend Class DataFormatForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' The separator chosen (GlobalMod.sepTypeEnum).
	''' </summary>
	Public Separator As sepTypeEnum = sepTypeEnum.SepTypeComma
	''' <summary>
	''' True when the file's first line is a header and is skipped.
	''' </summary>
	Public IgnoreFirstLine As Boolean
	
	''' <summary>
	''' Shows the file and the column order the import expects. The caller then shows the dialog.
	''' </summary>
	Public Sub ShowPumpFormat(ByVal FileName As String, ByVal ColumnList As String)
		
		LBL_File.Text = "File: " & FileName
		LBL_Columns.Text = "The file's columns must be, in order: " & ColumnList
		
		Select Case Separator
			Case sepTypeEnum.sepTypeTab
				OPT_Separator_Tab.Checked = True
			Case sepTypeEnum.septypeBlank
				OPT_Separator_Space.Checked = True
			Case Else
				OPT_Separator_Comma.Checked = True
		End Select
		CHK_IgnoreFirstLine.Checked = IgnoreFirstLine
		
	End Sub
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		
		If OPT_Separator_Tab.Checked Then
			Separator = sepTypeEnum.sepTypeTab
		ElseIf OPT_Separator_Space.Checked Then
			Separator = sepTypeEnum.septypeBlank
		Else
			Separator = sepTypeEnum.SepTypeComma
		End If
		IgnoreFirstLine = CHK_IgnoreFirstLine.Checked
		
		DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
		
	End Sub
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
End Class
