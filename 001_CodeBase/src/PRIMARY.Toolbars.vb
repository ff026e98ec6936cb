' Drives toolbar state on FormMenus through its C1Command objects: marking group delimiters,
' mirroring a lock state onto two lock buttons, re-enabling every command in C1CommandHolder1,
' replacing the last zoom combo entry and mapping window indices to captions. SetLockState and
' GetLockState share MenuLockedState, so GetLockState returns whatever value was last stored.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports Arrow.Common
Imports System.Windows.Forms
Imports System.Environment
Imports Arrow.AppSettings
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Web.Security
Imports System.Text.RegularExpressions
Imports Arrow.LogFiles


Partial Module PRIMARY

#Region "Arrow Stuff"

    ''' <summary>
    ''' The m argument is not read; only the link's Delimiter flag changes.
    ''' </summary>
    Public Sub SetToolBeginGroup(ByVal m As Object, ByVal c As C1.Win.C1Command.C1CommandLink, _
                                 ByVal BeginGroup As Boolean)

        'Set the C1 Toolbar1 (C1Command) obect to begin new Group

        c.Delimiter = BeginGroup

    End Sub

    Public Sub ChangeVisibleToolbars()

        Try

            Exit Sub

        Catch ex As Exception

        End Try

    End Sub

    Public Sub SetLockState(ByVal NewState As Integer)

        Select Case NewState

            ' Both -1 and 1 press both lock buttons; any other non-zero value leaves the buttons
            ' unchanged but is still stored below.
            Case -1, 1
                CType(FormMenus.tb_Arrange_lock, C1Command).Pressed = True
                FormMenus.tb_Workspace_lock.Pressed = True

            Case 0
                CType(FormMenus.tb_Arrange_lock, C1Command).Pressed = False
                FormMenus.tb_Workspace_lock.Pressed = False

        End Select

        MenuLockedState = NewState

    End Sub

    Public Function GetLockState() As Integer

        Return MenuLockedState

    End Function

#Region " Enable/Disable whole toolbar, and Flashing the toolbar when there is something important happening "

    Public Sub EnableAllToolbarItems()

        'Enable all menu items.  This is important if trying to stop the optimization
        For Each X As C1Command In FormMenus.C1CommandHolder1.Commands
            X.Enabled = True
        Next
    End Sub

#End Region

    Public Sub SetCustomZoomText(ByRef otool As ComboBox, Optional ByRef NewText As String = "Custom...")

        ' The last entry is treated as the custom slot; with an empty list RemoveAt(-1) throws
        ' ArgumentOutOfRangeException.
        otool.Items.RemoveAt(otool.Items.Count - 1)
        otool.Items.Add(NewText)

    End Sub

    Public Function GetPrimaryWindowText(ByRef Index As Integer) As String

        ' Any index outside 1 to 5 returns Nothing.
        Select Case Index

            Case 1 : GetPrimaryWindowText = "Workspace"
            Case 2 : GetPrimaryWindowText = "Model Data"
            Case 3 : GetPrimaryWindowText = "Output"
            Case 4 : GetPrimaryWindowText = "Graph Results"
            Case 5 : GetPrimaryWindowText = "Visual Report"

        End Select

    End Function

#End Region

End Module
