' Steps a diagram view's zoom through a fixed ladder of percentages, then shows the new scale in
' the zoom track bar and percentage label of the form that owns that view. DoZoom fills the shared
' Zoomvalues table on its first call. It moves DocScale up, down or back to 100%, and always ends
' by calling ZoomEnd.
Imports Northwoods.Go
Imports Northwoods.Go.Draw
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.Math
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.Form
Imports System.Windows.Forms.ToolBarButton
Imports Microsoft.VisualBasic
Imports C1.Win.C1Command
Imports CrypKeyCOM7Lib.CrypKeyCOM
Imports C1.C1Report
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop

Partial Public Class MDI_Form
    Inherits System.Windows.Forms.Form

    Public Sub DoZoom(ByVal direction As Integer, ByVal vw As GoView)
        ' The table is filled only while it is empty. Only its values, zoom percentages from 5 to
        ' 190, are searched; the keys are not used here.
        If Zoomvalues.Count = 0 Then
            Zoomvalues.Add(-22, 5)
            Zoomvalues.Add(-21, 6)
            Zoomvalues.Add(-20, 7)
            Zoomvalues.Add(-19, 8)
            Zoomvalues.Add(-18, 9)
            Zoomvalues.Add(-17, 10)
            Zoomvalues.Add(-16, 11)
            Zoomvalues.Add(-15, 12)
            Zoomvalues.Add(-14, 13)
            Zoomvalues.Add(-13, 14)
            Zoomvalues.Add(-12, 15)
            Zoomvalues.Add(-11, 20)
            Zoomvalues.Add(-10, 25)
            Zoomvalues.Add(-9, 30)
            Zoomvalues.Add(-8, 35)
            Zoomvalues.Add(-7, 40)
            Zoomvalues.Add(-6, 45)
            Zoomvalues.Add(-5, 50)
            Zoomvalues.Add(-4, 60)
            Zoomvalues.Add(-3, 70)
            Zoomvalues.Add(-2, 80)
            Zoomvalues.Add(-1, 90)
            Zoomvalues.Add(0, 100)
            Zoomvalues.Add(1, 110)
            Zoomvalues.Add(2, 120)
            Zoomvalues.Add(3, 130)
            Zoomvalues.Add(4, 140)
            Zoomvalues.Add(5, 150)
            Zoomvalues.Add(6, 160)
            Zoomvalues.Add(7, 170)
            Zoomvalues.Add(8, 180)
            Zoomvalues.Add(9, 190)
        End If

        ' Direction 0 resets the scale to 100%. Any direction other than 1 or -1 skips both loops
        ' and only refreshes the controls.
        If direction = 0 Then
            vw.DocScale = 1
        End If

        'zoomloop
        Dim zoomok As Boolean = False
        Dim i As Single
        ' The scale is rounded to a whole percentage, so a scale between steps moves to the next
        ' step in the chosen direction; for example, 0.23 becomes 23 and stepping up stops at 25.
        i = CInt(vw.DocScale * 100)

        If direction = 1 Then
            i = i + 1

            While zoomok = False
                If Zoomvalues.ContainsValue(i) Then
                    vw.DocScale = i * 0.01
                    zoomok = True
                End If
                ' Stepping up from 190 finds no match and passes 200, so the scale is capped at 2.
                If i > 200 Then
                    vw.DocScale = 2
                    zoomok = True
                End If
                i = i + 1
            End While
        ElseIf direction = -1 Then
            i = i - 1
            While zoomok = False
                If Zoomvalues.ContainsValue(i) Then
                    vw.DocScale = i * 0.01
                    zoomok = True
                End If
                ' Stepping down from 5 finds no match and passes below zero, so the scale stays at
                ' 0.05.
                If i < 0 Then
                    vw.DocScale = 0.05
                    zoomok = True
                End If
                i = i - 1
            End While

        End If

        ZoomEnd(vw)
    End Sub

    Public Sub ZoomEnd(ByVal vw As GoView)
        If FORMWorkspace Is Nothing Then
            Exit Sub
        ElseIf FORMVisual Is Nothing Then
            Exit Sub
        End If
        ' Views are matched by Name, so a view that belongs to neither form leaves every control
        ' unchanged.
        If vw.Name = FORMWorkspace.DiagramWS.Name Then
            ' The flag is lowered while the track bar value is set and raised again afterwards, so
            ' code that reads it can tell this change came from here.
            FORMWorkspace.tb_ZoomGlobalTrackEnable = False
            FORMWorkspace.tb_ZoomGlobalTrack.Value = vw.DocScale * 100
            FORMWorkspace.tb_ZoomGlobalTrackEnable = True
            FORMWorkspace.tb_Zoom100.Text = CInt(vw.DocScale * 100) & "%"
        ElseIf vw.Name = FORMVisual.DiagramVR.Name Then
            FORMVisual.tb_ZoomGlobalTrack.Value = vw.DocScale * 100
            FORMVisual.tb_Zoom100.Text = CInt(vw.DocScale * 100) & "%"
        End If
    End Sub

    Private Sub mnuAddRemoveButtons_Click(ByVal sender As Object, ByVal e As C1.Win.C1Command.ClickEventArgs) Handles mnuAddRemoveButtons.Click
        ' The customizer dialog is shown modally and disposed once it closes.
        Dim cuz As New C1CustomizerForm
        cuz.ShowDialog(Me)
        cuz.Dispose()
    End Sub

End Class
