''' <summary>
''' A title text placed on a report diagram.
''' </summary>
<Serializable()> Friend Class GoAFTText
    Inherits Northwoods.Go.GoText

End Class
