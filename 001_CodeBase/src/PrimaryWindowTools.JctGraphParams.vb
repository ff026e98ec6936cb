' Decides which junction transient output parameters apply to a junction type, maps junction types
' to graph option codes, finds a parameter's position in a sorted parameter list, and adapts a
' toolbar link to the tool-enable check. The parameter filter reads the shared
' ComponentData.JctTransGraphOutputParams table, so its answer depends on that table being filled
' before the call. JctIDToIndex gives positions in the sorted list's key order, so a caller must
' index that same list.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.ControlChars

Partial Module PrimaryWindowTools

#Region "Junction Transient Graph Support"
    Private Function IsJctTransWHParamOKForJunction(ByVal Jct As Integer, ByVal JctTransParam As GlobalDeclarations.transJctOutEnum) As Boolean

        ' Starts as True, and only the branches below turn it False.
        IsJctTransWHParamOKForJunction = True
        ' A negative JctType excludes the one junction type equal to its negation, a positive
        ' JctType limits the parameter to that one type, and a negative DisplayStatus hides it;
        ' for example, JctType -3 with Jct 3 gives False, and JctType 4 with Jct 5 also gives
        ' False.
        If ComponentData.JctTransGraphOutputParams(JctTransParam).JctType < 0 And -ComponentData.JctTransGraphOutputParams(JctTransParam).JctType = Jct Then
            IsJctTransWHParamOKForJunction = False
        ElseIf ComponentData.JctTransGraphOutputParams(JctTransParam).JctType > 0 And ComponentData.JctTransGraphOutputParams(JctTransParam).JctType <> Jct Then
            IsJctTransWHParamOKForJunction = False
        ElseIf ComponentData.JctTransGraphOutputParams(JctTransParam).DisplayStatus < 0 Then
            IsJctTransWHParamOKForJunction = False
        ElseIf ComponentData.JctTransGraphOutputParams(JctTransParam).JctType <= 0 Then
            ' Reached only when JctType is zero or negative and not excluded above; types set to
            ' False reject every parameter, type 21 keeps just the two listed parameters, and the
            ' empty cases and unlisted types keep True.
            Select Case Jct
                Case 25
                    IsJctTransWHParamOKForJunction = False
                Case 1
                    IsJctTransWHParamOKForJunction = False
                Case 11
                    IsJctTransWHParamOKForJunction = False
                Case 3
                    IsJctTransWHParamOKForJunction = False
                Case 22
                    IsJctTransWHParamOKForJunction = False
                Case 23
                    IsJctTransWHParamOKForJunction = False
                Case 4
                    IsJctTransWHParamOKForJunction = False
                Case 21
                    Select Case JctTransParam
                        Case GlobalDeclarations.transJctOutEnum.transJctOutAllPStaticIn, _
                                GlobalDeclarations.transJctOutEnum.transJctOutAllPStagIn
                            IsJctTransWHParamOKForJunction = True
                        Case Else
                            IsJctTransWHParamOKForJunction = False
                    End Select
                Case 16
                    IsJctTransWHParamOKForJunction = False
                Case 24
                    IsJctTransWHParamOKForJunction = False
                Case 2
                    IsJctTransWHParamOKForJunction = False
                Case 7
                    IsJctTransWHParamOKForJunction = False
                Case 27
                    IsJctTransWHParamOKForJunction = False
                Case 28
                    IsJctTransWHParamOKForJunction = False
                Case 5
                Case 6
                Case 8
                Case 9
                Case 10
                Case 17
                Case 18
                Case 19
                Case 20
                Case 26
            End Select
        End If
    End Function

    ''' <summary>
    ''' Seven types get codes 3 through 9, and every other type, including zero and negatives, gets
    ''' 10; for example, type 21 yields 7.
    ''' </summary>
    Private Function JctTypeToGraphOptions(ByVal JType As Integer) As Integer
        Select Case JType
            Case 10
                JctTypeToGraphOptions = 3
            Case 9
                JctTypeToGraphOptions = 5
            Case 15
                JctTypeToGraphOptions = 6
            Case 17
                JctTypeToGraphOptions = 4
            Case 21
                JctTypeToGraphOptions = 7
            Case 2
                JctTypeToGraphOptions = 8
            Case 8
                JctTypeToGraphOptions = 9
            Case Else
                JctTypeToGraphOptions = 10
        End Select
    End Function

    ''' <summary>
    ''' Counts zero-based through the values in key order and returns the first match, so duplicate
    ''' IDs resolve to the earliest key; with IDs 7, 4, 9 in key order, ID 9 gives 2, and an absent
    ''' ID or an empty list gives -1.
    ''' </summary>
    Private Function JctIDToIndex(ByVal SortedParams As SortedList(Of String, OutputParameter), ByVal ID As Integer) As Integer
        Dim Count As Integer = 0
        For Each SP As OutputParameter In SortedParams.Values
            If SP.ID = ID Then
                Return Count
            End If
            Count += 1
        Next
        Return -1
    End Function
#End Region ' Junction Transient Graph Support

    ''' <summary>
    ''' Unwraps the link's item and forwards it to the CheckToolEnable overload that takes an
    ''' RENVEVIABarItem, returning that result unchanged.
    ''' </summary>
    Private Function CheckToolEnable(ByRef PrimaryWindowIndex As Integer, ByRef ToolIndex As DevExpress.XtraBars.BarItemLink) As Integer
        ' DirectCast throws if the link's item is not an RENVEVIABarItem.
        Dim Tool As RENVEVIABarItem = DirectCast(ToolIndex.Item, RENVEVIABarItem)
        Return CheckToolEnable(PrimaryWindowIndex, Tool)
    End Function

End Module
