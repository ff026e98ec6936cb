Option Strict Off
Option Explicit On

''' <summary>
''' One row of the pump list of a pump versus system graph: the pump (junction tag and index, or
''' the composite curve of the pumps chosen) and which of its curves are drawn.
''' </summary>
Friend Class GraphMultiPump

    ''' <summary>Junction tag of the pump; 0 for the composite row.</summary>
    Public Property Tag As Integer
    ''' <summary>Junction index of the pump; 0 for the composite row.</summary>
    Public Property index As Integer
    Public Property Name As String = ""
    Public Property IsComposite As Boolean
    ''' <summary>The pump takes part in the graph.</summary>
    Public Property show As Boolean
    ''' <summary>Draw the catalog (uncorrected) curve.</summary>
    Public Property showCatalog As Boolean = True
    ''' <summary>Draw the curve corrected for the pump station piping.</summary>
    Public Property showCorrected As Boolean
    ''' <summary>Draw the full-speed curve.</summary>
    Public Property showFull As Boolean
    ''' <summary>Draw the minimum-speed curve.</summary>
    Public Property ShowMin As Boolean
    ''' <summary>Draw the pump correction loss (station piping loss) series.</summary>
    Public Property ShowCorrection As Boolean

    Public Function GetProperties() As String
        Dim f As New List(Of String)
        f.Add(CGraphSet.PackField("Tag", Tag))
        f.Add(CGraphSet.PackField("Index", index))
        f.Add(CGraphSet.PackField("Name", Name))
        f.Add(CGraphSet.PackField("IsComposite", IsComposite))
        f.Add(CGraphSet.PackField("Show", show))
        f.Add(CGraphSet.PackField("ShowCatalog", showCatalog))
        f.Add(CGraphSet.PackField("ShowCorrected", showCorrected))
        f.Add(CGraphSet.PackField("ShowFull", showFull))
        f.Add(CGraphSet.PackField("ShowMin", ShowMin))
        f.Add(CGraphSet.PackField("ShowCorrection", ShowCorrection))
        Return String.Join("|", f)
    End Function

    Public Sub SetProperties(ByVal s As String)
        Dim d As Dictionary(Of String, String) = CGraphSet.UnpackFields(s)
        Tag = CGraphSet.GetInt(d, "Tag")
        index = CGraphSet.GetInt(d, "Index")
        Name = CGraphSet.GetStr(d, "Name")
        IsComposite = CGraphSet.GetBool(d, "IsComposite")
        show = CGraphSet.GetBool(d, "Show")
        showCatalog = CGraphSet.GetBool(d, "ShowCatalog", True)
        showCorrected = CGraphSet.GetBool(d, "ShowCorrected")
        showFull = CGraphSet.GetBool(d, "ShowFull")
        ShowMin = CGraphSet.GetBool(d, "ShowMin")
        ShowCorrection = CGraphSet.GetBool(d, "ShowCorrection")
    End Sub

End Class

''' <summary>
''' Rows of the pump list, in list order.
''' </summary>
Friend Class GraphMultiPumps
    Inherits List(Of GraphMultiPump)

    Public Function ContainsTag(ByVal Tag As Integer) As Boolean
        For Each p As GraphMultiPump In Me
            If p.Tag = Tag Then Return True
        Next
        Return False
    End Function

End Class
