Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Designer
Imports System.Drawing.Printing

Partial Friend Class GraphFormat_Form
    Inherits System.Windows.Forms.Form

End Class
