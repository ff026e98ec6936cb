' Drives a small overview map of the main workspace diagram. Releasing the mouse on the map
' repaints the workspace diagram and copies its scale, as a whole percent, into the menu zoom box.
' The track bar, the fit button and the mouse wheel each change only the map's own scale. A
' back-color change re-skins the group and controls from the docking layer's look and feel.
Imports Northwoods.Go

Public Class WrkspaceOV

    Public Sub OVSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramMap.MouseUp
        FORMWorkspace.DiagramWS.Refresh()
        ' CInt rounds, so a scale of 1.25 shows "125%" and 0.333 shows "33%".
        FORMMenus.TB_ZOOMWS.Text = CStr(CInt(FORMWorkspace.DiagramWS.DocScale * 100)) & "%"
    End Sub

    Private Sub WrkspaceOV_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged
        ' The default look and feel is turned off first so the skin copied from the docking
        ' controller takes effect and the map matches the main window.
        GroupControl1.LookAndFeel.UseDefaultLookAndFeel = False
        GroupControl1.LookAndFeel.SetSkinStyle(FORMMDI.DockLayer.BarAndDockingController1.LookAndFeel.SkinName)
        GroupControl1.LookAndFeel.SkinMaskColor = FORMMDI.DockLayer.BarAndDockingController1.LookAndFeel.SkinMaskColor
        RenveviaPanel1.GradientButtonHoverDark = FORMMDI.MDIBackColorLight
        RenveviaPanel1.GradientButtonHoverLight = FORMMDI.MDIBackColorLight
        RenveviaTrackBar1.BackColor = FORMMDI.MDIBackColorLight
        Button1.BackColor = FORMMDI.MDIBackColorLight
    End Sub

    Private Sub WrkspaceOV_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetFonts(Me)
        RenveviaTrackBar1.ColorElapsedInner = SystemColors.ControlDark
        RenveviaTrackBar1.ColorElapsedOuter = SystemColors.ControlDark
        Me.Icon = MakeOwnedIcon(My.Resources.renvevia16_Window_Details)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Each pass fits the whole document, then backs off 5% to leave a margin. The loop
            ' runs twice with DoEvents between passes and resets the track bar to its minimum. Any
            ' exception is discarded.
            For i = 0 To 1
                DiagramMap.Document.Bounds = DiagramMap.ComputeDocumentBounds()  'compute doc bounds
                DiagramMap.RescaleToFit()
                DiagramMap.DocScale = DiagramMap.DocScale * 0.95
                RenveviaTrackBar1.Value = RenveviaTrackBar1.Minimum

                Application.DoEvents()
            Next
        Catch ex As Exception
        End Try
    End Sub


    Private Sub TrackBarZoom_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RenveviaTrackBar1.Scroll
        ' A value of 1 means fit rather than a fixed scale. Other values give 0.05 per step, so a
        ' value of 10 gives a scale of 0.5.
        If RenveviaTrackBar1.Value = 1 Then
            Button1_Click(Nothing, Nothing)
        Else
            DiagramMap.DocScale = 0.05 * CSng(RenveviaTrackBar1.Value)
        End If
    End Sub

    Private Sub WrkspaceOV_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The group is offset by one pixel and made 2 larger on each axis so its border sits just
        ' outside Panel1.
        GroupControl1.Top = -1
        GroupControl1.Left = -1
        GroupControl1.Width = Panel1.Width + 2
        GroupControl1.Height = Panel1.Height + 2
    End Sub
    Private Sub DiagramMap_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DiagramMap.MouseWheel
        If e.Button = Windows.Forms.MouseButtons.None Then
            'if the mouse wheel is being rotated by the user without pressing
            'any mouse buttons, then do a Zoom-In or Zoom-Out centered at the
            'current mouse point.
            Dim evt As GoInputEventArgs = DiagramMap.LastInput
            'The center of the zoom is the point under the mouse
            Dim pos As PointF = DiagramMap.DocPosition
            ' One wheel notch (Delta 120) multiplies the scale by 1.05, so 1.0 becomes 1.05, and a
            ' negative delta shrinks it. The result is clamped to 2 above and to a tiny positive
            ' floor below.
            Dim vpt As Single = DiagramMap.DocScale * (1 + evt.Delta / 2400.0F)
            If vpt > 2 Then vpt = 2
            If vpt < 0.000000001 Then vpt = 0.000000001
            DiagramMap.DocScale = vpt
            ' After rescaling, a different doc point lies under the mouse. Shifting DocPosition by
            ' the difference keeps the original point under the cursor.
            Dim newpt As PointF = DiagramMap.ConvertViewToDoc(evt.ViewPoint)
            DiagramMap.DocPosition = New PointF( _
                      pos.X + evt.DocPoint.X - newpt.X, _
                      pos.Y + evt.DocPoint.Y - newpt.Y)
        End If
    End Sub
End Class
