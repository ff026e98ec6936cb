Option Strict Off
Option Explicit On

''' <summary>
''' The GIS page of the pipe layout import wizard (TransferPipeLayout_Form hosts it as a child
''' window): the GIS import control, and the wizard it belongs to.
''' </summary>
Friend Class GISMainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents GisMainUserControl1 As New GISMainUserControl

    ''' <summary>
    ''' The import wizard showing this page.
    ''' </summary>
    Friend Property ParentTransferPipeLayout As TransferPipeLayout_Form

    Public Sub New()
        Me.Text = "GIS Import"
        Me.ClientSize = GisMainUserControl1.Size
        GisMainUserControl1.Dock = DockStyle.Fill
        Me.Controls.Add(GisMainUserControl1)
    End Sub

End Class
