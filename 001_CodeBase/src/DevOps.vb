'MODULE TITLE:   Developer output
'DESCRIPTION:    Text written for developers to the debug output.
Module DevOps

    Friend Sub PrintString(ByVal Text As String)
        Debug.WriteLine(Text)
    End Sub

End Module
