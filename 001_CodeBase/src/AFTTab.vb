''' <summary>
''' The program's tab control: a DevExpress tab control holding AFTTabPage pages.
''' </summary>
Public Class AFTTab
    Inherits DevExpress.XtraTab.XtraTabControl

End Class
