''' <summary>
''' Groups toolbar, toolbox and junction tooltip routines that step through the main window,
''' workspace toolbox images 1 to 29, and each junction object up to MaxJctIndex.
''' </summary>
Module ToolbarMod
    Friend Sub SetToolbarTextType()
        With FORMMDI
        End With
    End Sub

    Friend Sub SetToolbarTooltips()
        With FORMMDI
        End With
    End Sub

    Friend Sub SetToolboxTooltips()
        Dim i As Integer

        'TOOLBOX (on Workspace)
        For i = 1 To 29
            ' Only slots whose type IsJctTypeValidForApp accepts reach their toolbox image.
            If IsJctTypeValidForApp(i) Then
                With FORMWorkspace.IMG_Toolbox(i)
                End With
            End If
        Next i

        With FORMWorkspace
        End With
    End Sub

    Friend Sub SetJunctionTooltips()
        Dim Index As Integer
        Dim i As Integer

        For i = 1 To MaxJctIndex
            Index = JctObj(i).ImageIndex
            ' Junctions with an ImageIndex of zero or below are passed over.
            If Index > 0 Then
                'JUNCTIONS
            End If
        Next i


    End Sub

End Module
