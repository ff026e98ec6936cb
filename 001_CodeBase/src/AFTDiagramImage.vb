''' <summary>
''' The icon of a workspace junction: the part of the junction that is picked, dragged and
''' selected. ParentObj is the junction it belongs to.
''' </summary>
<Serializable()> Friend Class AFTDiagramImage
    Inherits Northwoods.Go.GoImage

    Private mParentObj As Object

    Public Sub New(ByVal Parent As Object)
        MyBase.New()
        mParentObj = Parent
    End Sub

    Public Property ParentObj As Object
        Get
            Return mParentObj
        End Get
        Set(value As Object)
            mParentObj = value
        End Set
    End Property

End Class
