Option Strict Off
Option Explicit On

''' <summary>
''' The GIS import window: loads the pipe and junction shapefiles and sets their scale
''' (GisMainUserControl1).
''' </summary>
Friend Class GISScalingForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents GisMainUserControl1 As New GISMainUserControl

    Public Sub New()
        Me.Text = "GIS Import"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = GisMainUserControl1.Size
        GisMainUserControl1.Dock = DockStyle.Fill
        Me.Controls.Add(GisMainUserControl1)
    End Sub

End Class
