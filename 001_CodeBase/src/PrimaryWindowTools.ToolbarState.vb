' Manages toolbar state for the primary window: group delimiters, the two lock buttons and their
' stored lock value, enabling all bar items, the zoom list's custom entry, and window titles by
' index. SetLockState and GetLockState share MenuLockedState, so the getter returns whatever value
' was last set.
Imports DevExpress.XtraBars
Imports System.Runtime.InteropServices

Partial Module PrimaryWindowTools


    Friend Sub SetToolBeginGroup(ByVal m As Object, ByVal c As AFTBarItem, ByVal BeginGroup As Boolean)
        'm = menu item, c = toolbar button
        c.Delimiter = BeginGroup
    End Sub


    Friend Sub ChangeVisibleToolbars()
        Try


        Catch ex As Exception
        Finally

        End Try
    End Sub

    Friend Sub SetLockState(ByVal NewState As Integer)
        ' Both -1 and 1 press the lock buttons; any other value except 0 leaves the buttons
        ' unchanged but is still stored.
        Select Case NewState
            Case -1, 1 'changed on 7/22/1999
                FORMMenus.tb_Arrange_lock.Pressed = True
                FORMMenus.tb_Workspace_lock.Pressed = True
            Case 0
                FORMMenus.tb_Arrange_lock.Pressed = False
                FORMMenus.tb_Workspace_lock.Pressed = False
        End Select
        MenuLockedState = NewState
    End Sub
    Friend Function GetLockState() As Integer
        Return MenuLockedState
    End Function

    Friend Sub EnableAllToolbarItems()

        For Each vitem As BarItem In FORMMenus.BarManager1.Items
            vitem.Enabled = True
        Next

    End Sub
    Friend Sub SetCustomZoomText(ByRef otool As System.Windows.Forms.ComboBox, Optional ByRef NewText As String = "Custom...")
        ' Replaces the last entry in place, so the list must hold at least one item.
        otool.Items.RemoveAt(otool.Items.Count - 1)
        otool.Items.Add(NewText)
    End Sub

    Friend Function GetPrimaryWindowText(ByRef Index As Integer) As String
        Select Case Index
            Case 1
                Return "Workspace"
            Case 2
                Return "Model Data"
            Case 3
                Return "Output"
            Case 4
                Return "Graph Results"
            Case 5
                Return "Visual Report"
        End Select
        ' Any index outside 1 to 5 yields Nothing.
        Return Nothing
    End Function

    Private Function CheckToolVisible(ByRef PrimaryWindowIndex As Integer, ByRef ToolIndex As DevExpress.XtraBars.BarItemLink) As Integer
        ' CType throws if the link's item is not an AFTBarItem.
        Return CheckToolVisible(PrimaryWindowIndex, CType(ToolIndex.Item, AFTBarItem))

    End Function

End Module
