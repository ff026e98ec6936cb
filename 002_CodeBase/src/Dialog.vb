Option Strict Off
Option Explicit On

Imports System.Windows.Forms.Form
Imports System.Windows.Forms.Cursor
Imports VB = Microsoft.VisualBasic
Imports System.Web.Mail
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Resources

Friend Module Dialog

    Friend Sub SaveOutputPDFFile(ByVal FileName As String)

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes the results grid to a text file, one grid row per line, the cells joined by
    ''' Separator. Text cells are put inside Quote (which may be empty); numbers are written
    ''' without thousands separators.
    ''' </summary>
    Friend Sub ExportOutput(ByVal FileName As String, ByVal Separator As String, ByVal Quote As String)

        On Error GoTo ExportOutputError

        Dim FileNum As Integer
        Dim RowText As String
        Dim CellText As String
        Dim Row As Integer
        Dim Col As Integer
        Dim Msg As String

        FileNum = FreeFile()
        FileOpen(FileNum, FileName, OpenMode.Output)

        With MainForm.GRD_Output
            For Row = 0 To .RowCount - 1
                RowText = ""
                For Col = 0 To .ColumnCount - 1
                    CellText = CStr(.Item(Col, Row).Value)
                    ' Wrapped headers hold line breaks.
                    CellText = Replace(Replace(CellText, vbCrLf, " "), vbLf, " ")
                    If Len(CellText) > 0 AndAlso IsNumeric(CellText) Then
                        CellText = StripThousandSep(CellText)
                    Else
                        CellText = Quote & CellText & Quote
                    End If
                    If Col > 0 Then RowText &= Separator
                    RowText &= CellText
                Next Col
                PrintLine(FileNum, RowText)
            Next Row
        End With

        FileClose(FileNum)
        Exit Sub

ExportOutputError:

        Msg = "The following error occurred while saving to file:" & vbCrLf & vbCrLf
        Msg &= Space(6) & Err.Description
        FileClose(FileNum)
        Cursor.Current = Cursors.Default
        MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)

    End Sub

    ''' <summary>
    ''' Asks for a file name and saves the output there as tab-separated text. The name is kept
    ''' for Save Output.
    ''' </summary>
    Friend Sub SaveOutputFileAsDialog()

        Dim DialogSettings As New SaveFileDialog
        Dim StatusResult As DialogResult

        DialogSettings.Title = "Save Output As"
        DialogSettings.Filter = AFTAppName & " Output (*.dat)|*.dat"
        DialogSettings.FilterIndex = 1
        DialogSettings.DefaultExt = "dat"
        DialogSettings.OverwritePrompt = True
        If ProjectName <> "Untitled" Then
            DialogSettings.FileName = ProjectName & ".dat"
        Else
            DialogSettings.FileName = "*.dat"
        End If

        Cursor.Current = Cursors.Default
        StatusResult = DialogSettings.ShowDialog()
        If StatusResult <> DialogResult.OK Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        OutputFilePathName = DialogSettings.FileName
        ExportOutput(OutputFilePathName, vbTab, "")
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Saves the output to the last Save Output As file, or asks for one when there is none.
    ''' </summary>
    Friend Sub SaveOutputFileDialog()

        If Len(OutputFilePathName) > 0 Then
            Cursor.Current = Cursors.WaitCursor
            ExportOutput(OutputFilePathName, vbTab, "")
            Cursor.Current = Cursors.Default
        Else
            SaveOutputFileAsDialog()
        End If

    End Sub

End Module
