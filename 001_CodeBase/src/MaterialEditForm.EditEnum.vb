' Adds to the form class a private integer enumeration of edit modes, numbered zero through nine.
Partial Friend Class MaterialEditForm
    Inherits System.Windows.Forms.Form

#Region " Declarations "

    ''' <summary>
    ''' Each member has an explicit value, so its number stays fixed if the members are reordered.
    ''' </summary>
    Private Enum editEnum As Integer
        editMaterial = 0
        EditSize = 1
        EditType = 2
        editDiameter = 3
        editFriction = 4
        editInsulation = 5
        editall = 6
        editNewMaterial = 7
        editNewSize = 8
        editNewType = 9
    End Enum

#End Region 'Declarations

End Class 'MaterialEditForm
