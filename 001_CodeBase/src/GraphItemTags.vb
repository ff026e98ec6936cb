Option Strict Off
Option Explicit On

''' <summary>
''' Keeps the graph list items (CurrentGraphSets) pointing at the same junctions and pipes when
''' their numbers change. The items name objects in List1/List2/List3 the way the Select Graph
''' Data window saves them: junction and pipe numbers as text, "number^group" for pumps of the
''' pump versus system graphs, and "pi"/"pe"/"po" plus the six-digit pipe number (and "s" plus
''' the section for "po") for transient pipe stations.
''' </summary>
Friend Module GraphItemTags

    ''' <summary>
    ''' Renames junction OldTag to NewTag in every graph list item that names junctions.
    ''' </summary>
    Public Sub GraphItemsUpdateJctTags(ByVal OldTag As Integer, ByVal NewTag As Integer)
        For Each gs As CGraphSet In CurrentGraphSets
            Select Case gs.GraphType
                Case GraphDataForm.formusageEnum.formusageGraphSolutions
                    ' ComponentsFilter 0 lists pipes, any other value junctions.
                    If gs.ComponentsFilter <> 0 Then ReplaceNumberItems(gs.List1, OldTag, NewTag)
                Case GraphDataForm.formusageEnum.formusageGraphSystemCurve, _
                     GraphDataForm.formusageEnum.formusageTransientWHJctData
                    ReplaceNumberItems(gs.List1, OldTag, NewTag)
                Case GraphDataForm.formusageEnum.formusagePumpSystemCurve
                    ReplaceNumberItems(gs.List1, OldTag, NewTag)
                    ReplaceNumberItems(gs.List2, OldTag, NewTag)
                    ReplaceNumberItems(gs.List3, OldTag, NewTag)
                    For Each mp As GraphMultiPump In gs.MultiPumps
                        If Not mp.IsComposite AndAlso mp.Tag = OldTag Then mp.Tag = NewTag
                    Next
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Renames pipe OldTag to NewTag in every graph list item that names pipes.
    ''' </summary>
    Public Sub GraphItemsUpdatePipeTags(ByVal OldTag As Integer, ByVal NewTag As Integer)
        For Each gs As CGraphSet In CurrentGraphSets
            Select Case gs.GraphType
                Case GraphDataForm.formusageEnum.formusageGraphGradeline, _
                     GraphDataForm.formusageEnum.formusageGraphProfile
                    ReplaceNumberItems(gs.List1, OldTag, NewTag)
                Case GraphDataForm.formusageEnum.formusageGraphSolutions
                    If gs.ComponentsFilter = 0 Then ReplaceNumberItems(gs.List1, OldTag, NewTag)
                Case GraphDataForm.formusageEnum.formusageTransientWHPipeData, _
                     GraphDataForm.formusageEnum.formusagePFA
                    ReplaceStationItems(gs.List1, OldTag, NewTag)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Entries that are the number itself, or "number^group", get the new number.
    ''' </summary>
    Private Sub ReplaceNumberItems(ByVal Items As List(Of String), ByVal OldTag As Integer, ByVal NewTag As Integer)
        Dim i As Integer
        Dim parts() As String
        For i = 0 To Items.Count - 1
            parts = Items(i).Split("^"c)
            If IsNumeric(parts(0)) AndAlso CInt(parts(0)) = OldTag Then
                parts(0) = CStr(NewTag)
                Items(i) = String.Join("^", parts)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Station entries: a two-letter prefix ("pi", "pe", "po"), the six-digit pipe number, then
    ''' any section suffix.
    ''' </summary>
    Private Sub ReplaceStationItems(ByVal Items As List(Of String), ByVal OldTag As Integer, ByVal NewTag As Integer)
        Dim i As Integer
        Dim s As String
        For i = 0 To Items.Count - 1
            s = Items(i)
            If s.Length >= 8 AndAlso IsNumeric(s.Substring(2, 6)) AndAlso CInt(s.Substring(2, 6)) = OldTag Then
                Items(i) = s.Substring(0, 2) & Format(NewTag, "000000") & s.Substring(8)
            End If
        Next
    End Sub

End Module
