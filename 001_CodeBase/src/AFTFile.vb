'''<summary>
''' A text file read whole into memory for READMOD's New* routines: its file number, its lines, the
''' line the next read returns, and the heading search.
'''</summary>
Friend Class AFTFile

    Public Number As Integer
    Public FileName As String
    Public Lines As New List(Of String)
    ' Index in Lines of the line the next Readline returns.
    Public CurrentLine As Integer

    ' ErrLoc gets the reason when the file cannot be read, and stays as given otherwise.
    Public Sub New(ByVal FileNum As Integer, ByVal PathName As String, ByRef ErrLoc As String)
        Number = FileNum
        FileName = PathName
        Try
            Lines.AddRange(IO.File.ReadAllLines(PathName, System.Text.Encoding.Default))
        Catch ex As Exception
            ErrLoc = ex.Message
        End Try
    End Sub

    Public ReadOnly Property EOF() As Boolean
        Get
            Return CurrentLine >= Lines.Count
        End Get
    End Property

    ' Reading past the last line throws, as reading past the end of a file does.
    Public Function Readline() As String
        Dim Line As String = Lines(CurrentLine)
        CurrentLine += 1
        Return Line
    End Function

    ' Looks from CurrentLine to the end, then from the top, for the line that is Heading (spaces
    ' and case ignored), or that holds it when AllowPartialMatch. Leaves CurrentLine on that line
    ' and returns its index, or returns -1 when there is none.
    Public Function Find(ByVal Heading As String, Optional ByVal AllowPartialMatch As Boolean = False) As Integer
        Dim UpperHeading As String = ToUpperAFT(Heading)
        For Pass As Integer = 0 To 1
            Dim First As Integer = If(Pass = 0, CurrentLine, 0)
            Dim Last As Integer = If(Pass = 0, Lines.Count, System.Math.Min(CurrentLine, Lines.Count)) - 1
            For i As Integer = First To Last
                If ToUpperAFT(Trim(Lines(i))) = UpperHeading OrElse (AllowPartialMatch AndAlso InStr(ToUpperAFT(Lines(i)), UpperHeading) > 0) Then
                    CurrentLine = i
                    Return i
                End If
            Next
        Next
        Return -1
    End Function

    Public Sub Close()
        Lines.Clear()
        CurrentLine = 0
    End Sub

End Class
