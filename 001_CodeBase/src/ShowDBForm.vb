' Lists the sections of an engineering database file and, for the sections the user selects, loads
' their lines into a second list for viewing or printing. A caller can set the file through
' ShowPredefinedFile, which hides the select button. Otherwise the user picks a file in a
' selection dialog. Both paths store the path in CurrentFileName and refill the section list. Show
' reads each selected section back from a temporary file.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class ShowDBForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Database path shared by ShowPredefinedFile, BTN_Select_Click and BTN_Show_Click; Show reads
	''' sections from whatever file was last stored here.
	''' </summary>
	Dim CurrentFileName As String
	
	Private Sub ShowDBForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Modifier flags sit in the upper 16 bits of KeyData, so integer division by &H10000
		' shifts them down; Ctrl alone (&H20000) gives 2.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then 
			' F1 goes through the same handler as the Help button.
			BTN_Help_Click(BTN_Help, New System.EventArgs())
		End If
	End Sub

	Public Sub ShowPredefinedFile(ByRef LocalParentForm As System.Windows.Forms.Form, ByRef FileName As String, ByRef FileDescription As String)
		If EXE_Mode Then
			' When EXE_Mode is set, runtime errors in the rest of this method are skipped rather
			' than raised.
			On Error Resume Next
		End If
		CurrentFileName = FileName
		LBL_DBFileName.Text = TrimFileName(CurrentFileName, 50)
		LBL_DBName.Text = FileDescription
		With DatabaseObj(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering)
			.FillDBSections_List(LST_DBSections, -1, CurrentFileName, False)
		End With
		BTN_Show.Enabled = True
		BTN_Print.Enabled = True
		BTN_Select.Visible = False 'accessed under DB
		' With the select button hidden, both labels stretch to the client width with equal
		' margins; a 600-pixel client and Left of 12 give Width 576.
		With LBL_DBFileName
			.Left = BTN_Select.Left
			.Width = Me.ClientSize.Width - 2 * .Left
		End With
		With LBL_DBName
			.Left = BTN_Select.Left
			.Width = Me.ClientSize.Width - 2 * .Left
		End With
		' For an empty file, the buttons are disabled and a placeholder row is added with its
		' selection cleared, so Show cannot treat the placeholder as a section.
		If LST_DBSections.AFTList.Count = 0 Then
			BTN_SelectDB_All.Enabled = False
			BTN_SelectDB_None.Enabled = False
			BTN_Show.Enabled = False
			BTN_Print.Enabled = False
			LST_DBSections.AFTListAdd("There are no sections in this database.")
			LST_DBSections.SelectedItems.Clear()
		End If
	End Sub
	
	Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
		Me.Close()
	End Sub
	
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(546)
    End Sub
	Private Sub BTN_Print_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Print.Click
		PrintText((LST_DBItems))
	End Sub
	Private Sub BTN_Select_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select.Click
		Dim SelForm As DatabaseSelectionForm = New DatabaseSelectionForm
		If EXE_Mode Then
			On Error Resume Next
		End If
		With SelForm
			.DBLoadType = CDatabaseObject.dbcategoryEnum.dbcategoryEngineering
			.ShowStaticDBLevel = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
			.LoadDBList()
			.ShowDialog()
			' Any result other than OK leaves CurrentFileName and both lists unchanged.
			If .DialogResult = System.Windows.Forms.DialogResult.OK Then
			Else
				Exit Sub
			End If
			CurrentFileName = .SelectedDBFilename
		End With
		LBL_DBFileName.Text = TrimFileName(CurrentFileName, 50)
		LBL_DBName.Text = GetDBName(CurrentFileName, False)
		With DatabaseObj(CDatabaseObject.dbcategoryEnum.dbcategoryEngineering)
			.FillDBSections_List(LST_DBSections, -1, CurrentFileName, False)
		End With
		LST_DBItems.BindStart()
		LST_DBItems.BindEnd()
		BTN_Show.Enabled = True
		BTN_Print.Enabled = True
	End Sub

	Private Sub BTN_Show_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Show.Click
		Dim SectIndex As Integer
		Dim RC As Integer
		Dim Temp As String
		If EXE_Mode Then
			On Error Resume Next
		End If
		LST_DBItems.BindStart()
		Dim TempFileName As String = GetTempFileName(CPathObj.pathtypeEnum.pathtypeLocalDBConnect)
		For Index As Integer = 0 To LST_DBSections.AFTList.Count - 1
			SectIndex = LST_DBSections.AFTList.Item(Index).Value
			' A row whose Value is 0 falls back to its position, so row 3 with Value 0 uses
			' section index 3.
			If SectIndex = 0 Then
				SectIndex = Index
			End If
			If (LST_DBSections.GetSelected(Index) = True) Then
				' Each selected section's lines are then read from TempFileName, which is deleted
				' after reading so a later section never rereads them.
				CopyDBSect("", CurrentFileName, SectIndex, 2)
				If FileExists(TempFileName) Then
					RC = FreeFile
					FileOpen(RC, TempFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
					Do Until EOF(RC)
						Temp = LineInput(RC)
						Temp = Trim(Temp)
                        LST_DBItems.AFTListAdd(Temp, -1)
                    Loop
					FileClose(RC)
					Kill(TempFileName)
				End If
			End If
		Next Index
		LST_DBItems.BindEnd()
		' If no selected section produced lines, a single "Empty" row is shown instead of a blank
		' list.
		If LST_DBItems.AFTList.Count = 0 Then
			LST_DBItems.AFTListAdd("Empty", -1)
		End If
	End Sub

	Private Sub ShowDBForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If EXE_Mode Then
			On Error Resume Next
		End If
		SetFonts(Me)
		AddOrRemoveControlBox(Me, False)
		ForeColor = System.Drawing.SystemColors.WindowText
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub LST_DBSections_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_DBSections.SelectedIndexChanged
        LST_DBItems.BindStart()
		LST_DBItems.BindEnd()
	End Sub
	
	
	Private Sub BTN_SelectDB_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectDB_All.Click
		' The All and None buttons differ only in the first argument passed to ListSelect.
		ListSelect(-1, LST_DBSections, True)
	End Sub
	
	Private Sub BTN_SelectDB_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectDB_None.Click
		ListSelect(0, LST_DBSections, True)
	End Sub
End Class
