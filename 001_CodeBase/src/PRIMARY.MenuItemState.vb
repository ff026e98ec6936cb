Imports System.Drawing.Printing
Imports System.Xml.Serialization
Imports System.Data.OleDb
Imports System.Drawing.Text
Imports System
Imports System.Deployment.Application
Imports System.Windows.Forms
Imports System.Management
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports PrimaryFunctions.Main
Imports FilterTypes
Imports C1.C1Excel
Imports C1.Win.C1Command
Imports C1.Win.C1List
Imports AxC1FlexGridLibCtl
Imports C1FlexGridLib
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SuperTooltip
Imports System.Runtime.InteropServices
Imports System.Threading.Timer
Imports C1.C1Report
Imports MatLibArrow6

Partial Module PRIMARY

    ''' <summary>
    ''' CInt gives 0 when UserData is Nothing and throws on non-numeric data.
    ''' </summary>
    Public Function GetMenuItemIndex(ByVal tsi As C1.Win.C1Command.C1Command) As Integer
        'here submenus are sent to this function
        GetMenuItemIndex = CInt(tsi.UserData)
    End Function

    Public Function GetMenuItemChecked(ByVal tsi As System.Windows.Forms.ToolStripItem) As Integer
        'this routine is also called for toolbar events, in that case the number returned 
        'is good but there is no validity to check sender.checked property is not available
        Dim i As Integer

        ' ContextMenuStrip derives from ToolStrip, so it must be tested first or this branch is
        ' never reached.
        If TypeOf tsi.Owner Is ContextMenuStrip Then
            With CType(tsi.Owner, ContextMenuStrip)
                For i = 0 To .Items.Count - 1
                    ' Items that are not ToolStripMenuItem, such as separators, fail the cast and
                    ' are skipped, but still count toward the returned index.
                    Try
                        If CType(.Items(i), ToolStripMenuItem).Checked Then
                            ' Only the first checked item is reported.
                            Return i
                        End If
                    Catch ex As Exception
                    End Try
                Next
            End With
        ElseIf TypeOf tsi.Owner Is ToolStrip Then
            With CType(tsi.Owner, ToolStrip)
                For i = 0 To .Items.Count - 1
                    Try
                        If CType(.Items(i), ToolStripButton).Checked Then
                            Return i
                        End If
                    Catch ex As Exception
                    End Try
                Next
            End With
        End If

        ' Also returned when the item has no owner.
        Return -1
    End Function



End Module
