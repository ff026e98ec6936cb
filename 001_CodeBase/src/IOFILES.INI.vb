Option Strict Off
Option Explicit On

Partial Module IOFILES

    ''' <summary>
    ''' Reads the main window's styles (theme, tab, grid and status bar styles) from the
    ''' [Tab Style Preferences] section that Write_INI_VisualStyle writes. A missing file or
    ''' section leaves the current styles.
    ''' </summary>
    Public Sub Read_INI_VisualStyle()
        Dim FileNum As Integer
        Dim HeadingFound As Integer
        Dim ErrInfo As String = ""

        If Not IO.File.Exists(INI_FileName) Then Exit Sub
        FileNum = FreeFile()
        FileOpen(FileNum, INI_FileName, OpenMode.Input, , OpenShare.Shared)
        Try
            Call LoadHeadingData(FileNum, "[Tab Style Preferences]", HeadingFound, False, False)
            If HeadingFound > 0 Then Call FORMMenus.ReadMDIStyle(0, ErrInfo)
        Finally
            FileClose(FileNum)
        End Try
    End Sub

    ''' <summary>
    ''' Removes from the INI file the section whose heading starts with "[" and SectionName (for
    ''' example "Primary" removes "[Primary Window ...]"), up to the next heading.
    ''' </summary>
    Public Sub Delete_INI_Section(ByVal SectionName As String)
        Dim Lines As New List(Of String)
        Dim Skipping As Boolean = False

        If Not IO.File.Exists(INI_FileName) Then Exit Sub
        For Each Line As String In IO.File.ReadAllLines(INI_FileName)
            If Line.TrimStart().StartsWith("[") Then
                Skipping = Line.TrimStart().StartsWith("[" & SectionName, StringComparison.OrdinalIgnoreCase)
            End If
            If Not Skipping Then Lines.Add(Line)
        Next
        IO.File.WriteAllLines(INI_FileName, Lines)
    End Sub

End Module
