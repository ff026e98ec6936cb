'MODULE TITLE:   Common Sort (pipes and junctions by number)
'DESCRIPTION:    Lists of pipe or junction indexes in the order of their numbers.
Partial Module CommonSort

    ''' <summary>
    ''' Which objects SortedObjects lists: every object slot of the current scenario, or every tag
    ''' in the tag register (all scenarios).
    ''' </summary>
    Friend Enum sortsetEnum
        sortsetAll = 0
        sortsetTagRegistry = 1
    End Enum

    ''' <summary>
    ''' Fills ObjIndices(1 to NumObjects) with pipe (ObjType objtypePipe) or junction indexes in
    ''' order of their numbers; slot 0 is not used. With sortsetAll every slot 1 to MaxPipeIndex or
    ''' MaxJctIndex is listed, so NumObjects is that count (empty slots last). With
    ''' sortsetTagRegistry every tag of the register is listed by tag number: an object of the
    ''' current scenario by its index, any other tag as minus its place in the register.
    ''' SortKey is 0 (by number) at every call.
    ''' </summary>
    Friend Sub SortedObjects(ByVal ObjType As COMPDATA.objtypesEnum, ByVal SortSet As sortsetEnum, ByRef NumObjects As Integer, ByRef ObjIndices() As Integer, ByVal SortKey As Integer)
        Dim IsPipe As Boolean = (ObjType = COMPDATA.objtypesEnum.objtypePipe)
        Dim Count As Integer
        Dim Keys() As Integer
        Dim Items() As Integer
        Dim i As Integer

        If SortSet = sortsetEnum.sortsetTagRegistry Then
            Dim Register As CTagRegister = If(IsPipe, PipeTagRegister, JctTagRegister)
            Count = Register.NumTagsUsed
            ReDim Keys(Count)
            ReDim Items(Count)
            For i = 1 To Count
                Dim Tag As Integer = Register(i).TagNumber
                Keys(i) = Tag
                If Register(i).IsTagInCurrentScenario() Then
                    Items(i) = If(IsPipe, PipeIndexFromTag(Tag), JctIndexFromTag(Tag))
                Else
                    Items(i) = -i
                End If
            Next i
        Else
            Count = If(IsPipe, MaxPipeIndex, MaxJctIndex)
            ReDim Keys(Count)
            ReDim Items(Count)
            For i = 1 To Count
                Items(i) = i
                If IsPipe Then
                    Keys(i) = If(PipeObj(i) Is Nothing, Integer.MaxValue, PipeObj(i).Number)
                Else
                    Keys(i) = If(JctObj(i) Is Nothing, Integer.MaxValue, JctObj(i).Number)
                End If
            Next i
        End If

        If Count > 1 Then Array.Sort(Keys, Items, 1, Count)
        ObjIndices = Items
        NumObjects = Count
    End Sub

End Module
