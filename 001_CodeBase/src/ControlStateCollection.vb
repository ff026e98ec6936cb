' Keeps one ControlState per added control in a SortedList keyed by the control's tab-index path.
' SetControls restores every state in key order.
Imports System.Collections.Generic
Friend Class ControlStateCollection
    Private _List As SortedList(Of String, ControlState)
    Friend Property List() As SortedList(Of String, ControlState)
        Get
            Return _List
        End Get
        Set(ByVal value As SortedList(Of String, ControlState))
            _List = value
        End Set
    End Property
    Sub New()
        List = New SortedList(Of String, ControlState)
    End Sub
    Friend Sub Add(ByVal c As System.Windows.Forms.Control, ByVal props() As String)
        Dim s As String = getFulltabindex(c, c.TabIndex)
        ' Duplicate paths get a time suffix, extended until unique, so List.Add does not throw.
        If List.ContainsKey(s) Then s &= "." & Now.ToBinary.ToString
        While List.ContainsKey(s)
            s &= ".1"
        End While
        List.Add(s, New ControlState(c, props))
    End Sub
    ''' <summary>
    ''' Builds the path by prefixing each ancestor's TabIndex, so TabIndex 5 in a panel 2 on form 0
    ''' gives "0.2.5". Keys sort as strings, so "0.10" comes before "0.2".
    ''' </summary>
    Function getFulltabindex(ByVal c As System.Windows.Forms.Control, ByVal s As String) As String
        If c.Parent Is Nothing Then
            Return s
        Else
            Return getFulltabindex(c.Parent, c.Parent.TabIndex & "." & s)
        End If
    End Function
    Function SetControls()
        For Each s As String In List.Keys
            List(s).SetControl()
        Next
    End Function
End Class
