''' <summary>
''' The program's tab page: a DevExpress tab page whose tab can be hidden with TabVisible.
''' </summary>
Public Class AFTTabPage
    Inherits DevExpress.XtraTab.XtraTabPage

    ''' <summary>
    ''' Whether the page's tab shows in its tab control (the page's PageVisible).
    ''' </summary>
    Public Property TabVisible As Boolean
        Get
            Return PageVisible
        End Get
        Set(value As Boolean)
            PageVisible = value
        End Set
    End Property

End Class
