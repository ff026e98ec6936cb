Option Strict Off
Option Explicit On
Imports System.IO
Friend Class HistoryForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Called after the grid is reloaded, because Clear also empties the header row. It centres
	''' every column, then left-aligns the type column and writes the multi-line captions for the
	''' ten columns that HistoryString fills.
	''' </summary>
	Private Sub ArrangeGrid()
		
		Dim r As Integer
		
		With GRD_History
			
			For r = 0 To .Cols - 1
				.set_FixedAlignment(r, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
				.set_ColAlignment(r, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
			Next r
			
			' Overrides the centring applied by the loop above, for the type column only.
			.set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftBottom)
			
			.set_TextMatrix(0, 0, "Iteration" & vbCrLf & "Type")
			.set_TextMatrix(0, 1, "Flow Iter. #")
			.set_TextMatrix(0, 2, "Pressure" & vbCrLf & "Iter. #" & vbCrLf & "(Total)")
			.set_TextMatrix(0, 3, "Pressure" & vbCrLf & "Iter. #" & vbCrLf & "(Local)")
			.set_TextMatrix(0, 4, "Enthalpy" & vbCrLf & "Iter. #" & vbCrLf & "(Total)")
			.set_TextMatrix(0, 5, "Conc." & vbCrLf & "Iter. #" & vbCrLf & "(Total)")
			.set_TextMatrix(0, 6, "Max Out of" & vbCrLf & "Abs. Tol." & vbCrLf & "Value")
			.set_TextMatrix(0, 7, "Max Out of" & vbCrLf & "Rel. Tol." & vbCrLf & "Value")
			.set_TextMatrix(0, 8, "Out of" & vbCrLf & "Abs. Tol." & vbCrLf & "Pipe/Jct")
			.set_TextMatrix(0, 9, "Out of" & vbCrLf & "Rel. Tol." & vbCrLf & "Pipe/Jct")
			
		End With
		
	End Sub
	
	Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Builds tab-separated text of the header row plus every data row and places it on the
	''' clipboard.
	''' </summary>
	Private Sub BTN_Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Copy.Click
		
		Dim i As Integer
		Dim j As Integer
		Dim STR As String
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		With GRD_History
			
			' The grid is hidden while the selection is moved row by row, so the control does not
			' redraw on each step.
			.Visible = False
			
			' Captions contain vbCrLf line breaks, so each one goes through Clean_String before
			' being joined with tabs.
			STR = Clean_String(.get_TextMatrix(0, 0))
			
			For i = 1 To .Cols - 1
				STR = STR & vbTab & Clean_String(.get_TextMatrix(0, i))
			Next i
			
			For j = 1 To .Rows - 1
				
				' Selecting from column 0 to the last column makes Clip return that whole row with
				' its cells separated by tabs.
				.Row = j
				.RowSel = j
				.Col = 0
				.ColSel = .Cols - 1
				
				STR = STR & vbCrLf & .Clip
				
			Next j
			
			' Row 1 exists only when there is at least one data row, so the cursor is moved back
			' there only in that case.
			If .Rows > 1 Then
				.Row = 1
			End If
			.Col = 1
			
			.Visible = True
			
		End With
		
		My.Computer.Clipboard.SetText(STR)
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	Private Sub BTN_File_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_File.Click
		
		Dim i As Integer
		Dim J As Integer
		Dim STR As String
		Dim MSG As String
		Dim File_Number As Integer
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		STR = "Column Contents:" & vbCrLf
		
		File_Number = FreeFile()
		
		' The relative name writes to the process's current directory, and an existing file is
		' overwritten.
		FileOpen(File_Number, "History.txt", OpenMode.Output)
		Try
		
		With GRD_History
			
			.Visible = False
			
			STR = Clean_String(.get_TextMatrix(0, 0))
			
			For i = 1 To .Cols - 1
				STR = STR & vbTab & Clean_String(.get_TextMatrix(0, i))
			Next i
			
			PrintLine(File_Number, STR)
			
			For J = 1 To .Rows - 1
				
				.Row = J
				.RowSel = J
				.Col = 0
				.ColSel = .Cols - 1
				
				PrintLine(File_Number, .Clip)
				
			Next J
			
			If .Rows > 1 Then
				.Row = 1
			End If
			.Col = 1
			
			.Visible = True
			
		End With
		
		Finally
			' Runs even if writing fails, so the grid never stays hidden and the file handle is
			' always released.
			GRD_History.Visible = True
			FileClose(File_Number)
		End Try
		
		STR = ""
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
		MSG = "Iteration history sent to file 'HISTORY.TXT'."
		MsgBox(MSG, MsgBoxStyle.Information, AFTAppName)
		
	End Sub
	
	Private Sub HistoryForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		AddOrRemoveControlBox(Me, False)
		'Set Form Font
		SetFonts(Me)
		Load_List()
		SizeGridGeneric(GRD_History, 10, 0, False, False)
		GRD_History.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
		
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns one tab-separated grid row for entry n of History: type label, iteration counts, the
    ''' two largest residuals and where they occurred.
    ''' </summary>
    Private Function HistoryString(ByRef n As Integer) As String
        Dim STR1, STR3, STR4 As String

        ' An unlisted code leaves STR1 as Nothing, which concatenates as an empty label.
        Select Case History(n).HType
            Case "P"
                STR1 = "Pressure"
            Case "F"
                STR1 = "Flow"
            Case "T"
                STR1 = "Temperature"
            Case "E"
                STR1 = "Enthalpy"
            Case "C"
                STR1 = "Conc."
        End Select

        ' Residuals use scientific format, so 0.0001234 becomes "1.234E-04".
        STR1 = STR1 & vbTab & ToSTR(History(n).Flow_Total) & vbTab & _
        ToSTR(History(n).P_Total) & vbTab & _
        ToSTR(History(n).P_Local) & vbTab & _
        ToSTR(History(n).TH_Total) & vbTab & _
        ToSTR(History(n).TH_Local) & vbTab & History(n).MaxResAbs.ToString("0.000E+00") & vbTab & History(n).MaxResRel.ToString("0.000E+00") & vbTab
        ' Flow iterations report a pipe, prefixed "P", while pressure, temperature, enthalpy and
        ' concentration iterations report a junction, prefixed "J".
        Select Case History(n).HType
            Case "P", "T", "E", "C"
                STR4 = "J" & ToSTR(History(n).MaxJctAbs) & vbTab
                STR4 = STR4 & "J" & ToSTR(History(n).MaxJctRel)

            Case "F"
                STR4 = "P" & ToSTR(History(n).MaxPipeAbs) & vbTab
                STR4 = STR4 & "P" & ToSTR(History(n).MaxPipeRel)

        End Select


        STR3 = STR1 & STR4
        HistoryString = STR3

    End Function

    Private Sub Load_List()

        Dim i As Integer

        ' In EXE mode, errors while building rows are skipped so that the remaining rows still
        ' load.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

		With GRD_History

			.Visible = False

			.Clear()
			' Only the header row is kept; AddItem then splits each tab-separated string across
			' the columns, starting at row 1.
			.Rows = 1

			' History is read from index 1 through HistoryNumber inclusive.
			For i = 1 To HistoryNumber
				.AddItem(HistoryString(i))
			Next i

			.Visible = True

		End With

		ArrangeGrid()

    End Sub

End Class
