'MODULE TITLE:   Common Strings (tooltip tables)
'DESCRIPTION:    The HTML tables of the workspace's tooltips and pop-ups.
Partial Module CommonStrings

    ' An HTML table of Rows, one <tr> per array and one <td> per element. Cells are written as
    ' given, so a cell may hold another table. Border "" leaves the border attribute out;
    ' TableAttributes go into <table> and CellAttributes into every <td>.
    Friend Function ToHTMLTable(ByVal Rows As List(Of String()), ByVal Border As String, ByVal TableAttributes As String, ByVal CellAttributes As String) As String
        Dim sb As New System.Text.StringBuilder
        sb.Append("<table")
        If Len(Border) > 0 Then sb.Append(" border=""" & Border & """")
        If Len(Trim(TableAttributes)) > 0 Then sb.Append(" " & Trim(TableAttributes))
        sb.Append(">")
        If Rows IsNot Nothing Then
            For Each Row As String() In Rows
                sb.Append("<tr>")
                If Row IsNot Nothing Then
                    For Each CellText As String In Row
                        sb.Append("<td")
                        If Len(Trim(CellAttributes)) > 0 Then sb.Append(" " & Trim(CellAttributes))
                        sb.Append(">" & CellText & "</td>")
                    Next
                End If
                sb.Append("</tr>")
            Next
        End If
        sb.Append("</table>")
        Return sb.ToString
    End Function

End Module
