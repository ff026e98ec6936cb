'''<summary>Tool strip renderer drawn in the system colours; the grids take their header colours
''' from its colour table.</summary>
Friend Class AFTToolstripRendererSystem
    Inherits ToolStripProfessionalRenderer

    Public Sub New()
        MyBase.New(New ProfessionalColorTable With {.UseSystemColors = True})
    End Sub

End Class
