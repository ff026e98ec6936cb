Partial Class GraphFormattingForm
    Inherits System.Windows.Forms.Form

    Public WithEvents TAB_Specs As DevExpress.XtraTab.XtraTabControl
    Public WithEvents TAB_Font As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents RenveviaTableLayout1 As RENVEVIATableLayout
End Class
