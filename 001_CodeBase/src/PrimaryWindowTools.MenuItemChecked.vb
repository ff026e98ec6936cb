' Finds which sibling item is checked in the strip that owns a given item, scanning the owner's
' items in order and reporting the index of the first checked one.
Partial Module PrimaryWindowTools

    ''' <summary>
    ''' Returns the index within the owner's Items collection, or -1 when nothing is checked.
    ''' </summary>
    Friend Function GetMenuItemChecked(ByVal tsi As ToolStripItem) As Integer
        ' ContextMenuStrip derives from ToolStrip, so this test must come first or context menus
        ' would be scanned for ToolStripButtons.
        If TypeOf tsi.Owner Is ContextMenuStrip Then
            Dim cms As ContextMenuStrip = CType(tsi.Owner, ContextMenuStrip)
            For i As Integer = 0 To cms.Items.Count - 1
                ' Non-ToolStripMenuItem items fail the cast and are skipped; the first checked index
                ' wins.
                Try
                    If CType(cms.Items(i), ToolStripMenuItem).Checked Then
                        Return i
                    End If
                Catch ex As Exception
                End Try
            Next
        ElseIf TypeOf tsi.Owner Is ToolStrip Then
            Dim ts As ToolStrip = CType(tsi.Owner, ToolStrip)
            For i As Integer = 0 To ts.Items.Count - 1
                Try
                    ' Items that are not ToolStripButtons fail the cast and are skipped.
                    If CType(ts.Items(i), ToolStripButton).Checked Then
                        Return i
                    End If
                Catch ex As Exception
                End Try
            Next
        End If
        ' Also reached when the owner is Nothing, since TypeOf is then False.
        Return -1
    End Function

End Module
