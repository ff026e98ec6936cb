Option Strict Off
Option Explicit On

''' <summary>
''' Parameter choices of the multi-graph windows (profile, transient junction, transient pipe and
''' XTS graphs): one GraphMultiParms per graph of the set.
''' </summary>
Friend Module GraphParams

    ''' <summary>
    ''' One graph of a multi-graph set: its primary Y parameter and, when Y2 is above -1, a
    ''' secondary Y parameter, each with units and the maximum, minimum, steady-state and design
    ''' alert options, whether it is shown, and the format index that ties it to its saved format.
    ''' </summary>
    Friend Class GraphMultiParms
        Public Property Number As Integer
        Public Property FormatIndex As Integer

        Public Property Y1 As Integer
        Public Property Y1Units As String = ""
        Public Property Y1UnitsDisplay As String = ""
        Public Property Y1Maximum As Boolean
        Public Property Y1Minimum As Boolean
        Public Property Y1SteadyState As Boolean
        Public Property Y1DesignAlerts As Boolean
        Public Property Y1Show As Boolean = True

        ''' <summary>-1 when the graph has no secondary Y axis.</summary>
        Public Property Y2 As Integer = -1
        Public Property Y2Units As String = ""
        Public Property Y2UnitsDisplay As String = ""
        Public Property Y2Maximum As Boolean
        Public Property Y2Minimum As Boolean
        Public Property Y2SteadyState As Boolean
        Public Property Y2DesignAlerts As Boolean
        Public Property Y2Show As Boolean = True

        Public Function GetProperties() As String
            Dim f As New List(Of String)
            f.Add(CGraphSet.PackField("Number", Number))
            f.Add(CGraphSet.PackField("FormatIndex", FormatIndex))
            f.Add(CGraphSet.PackField("Y1", Y1))
            f.Add(CGraphSet.PackField("Y1Units", Y1Units))
            f.Add(CGraphSet.PackField("Y1UnitsDisplay", Y1UnitsDisplay))
            f.Add(CGraphSet.PackField("Y1Maximum", Y1Maximum))
            f.Add(CGraphSet.PackField("Y1Minimum", Y1Minimum))
            f.Add(CGraphSet.PackField("Y1SteadyState", Y1SteadyState))
            f.Add(CGraphSet.PackField("Y1DesignAlerts", Y1DesignAlerts))
            f.Add(CGraphSet.PackField("Y1Show", Y1Show))
            f.Add(CGraphSet.PackField("Y2", Y2))
            f.Add(CGraphSet.PackField("Y2Units", Y2Units))
            f.Add(CGraphSet.PackField("Y2UnitsDisplay", Y2UnitsDisplay))
            f.Add(CGraphSet.PackField("Y2Maximum", Y2Maximum))
            f.Add(CGraphSet.PackField("Y2Minimum", Y2Minimum))
            f.Add(CGraphSet.PackField("Y2SteadyState", Y2SteadyState))
            f.Add(CGraphSet.PackField("Y2DesignAlerts", Y2DesignAlerts))
            f.Add(CGraphSet.PackField("Y2Show", Y2Show))
            Return String.Join("|", f)
        End Function

        Public Sub SetProperties(ByVal s As String)
            Dim d As Dictionary(Of String, String) = CGraphSet.UnpackFields(s)
            Number = CGraphSet.GetInt(d, "Number")
            FormatIndex = CGraphSet.GetInt(d, "FormatIndex")
            Y1 = CGraphSet.GetInt(d, "Y1")
            Y1Units = CGraphSet.GetStr(d, "Y1Units")
            Y1UnitsDisplay = CGraphSet.GetStr(d, "Y1UnitsDisplay")
            Y1Maximum = CGraphSet.GetBool(d, "Y1Maximum")
            Y1Minimum = CGraphSet.GetBool(d, "Y1Minimum")
            Y1SteadyState = CGraphSet.GetBool(d, "Y1SteadyState")
            Y1DesignAlerts = CGraphSet.GetBool(d, "Y1DesignAlerts")
            Y1Show = CGraphSet.GetBool(d, "Y1Show", True)
            Y2 = CGraphSet.GetInt(d, "Y2", -1)
            Y2Units = CGraphSet.GetStr(d, "Y2Units")
            Y2UnitsDisplay = CGraphSet.GetStr(d, "Y2UnitsDisplay")
            Y2Maximum = CGraphSet.GetBool(d, "Y2Maximum")
            Y2Minimum = CGraphSet.GetBool(d, "Y2Minimum")
            Y2SteadyState = CGraphSet.GetBool(d, "Y2SteadyState")
            Y2DesignAlerts = CGraphSet.GetBool(d, "Y2DesignAlerts")
            Y2Show = CGraphSet.GetBool(d, "Y2Show", True)
        End Sub
    End Class

    ''' <summary>
    ''' Parameters of an XTS graph. The Select Graph Data window names the type; the XTS graphs
    ''' keep their choices in GraphMultiParms.
    ''' </summary>
    Friend Class GraphXTSParms
        Inherits GraphMultiParms
    End Class

End Module
