Option Strict Off
Option Explicit On

Partial Friend Class WorkspaceForm

    ''' <summary>
    ''' The list of undefined objects that global edits, scenario changes and API calls refresh
    ''' (LoadListBoxes).
    ''' </summary>
    Friend UndefinedObjectsForm1 As New UndefinedObjectsForm

End Class
