''' <summary>
''' This class enscapsulate BarButtonItem from DevExpress 
''' </summary>

Public Class AFTBarButtonItem
    Inherits DevExpress.XtraBars.BarButtonItem
    Implements AFTBarItem


    ''' <summary>
    ''' Enabled passes straight through MyBase, so AFTBarItem callers and DevExpress code read and
    ''' write the same flag on the item.
    ''' </summary>
    Friend Property Enabled As Boolean Implements AFTBarItem.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Visible is mapped onto the DevExpress Visibility enum, and reading it gives False only for
    ''' Never; any other Visibility value counts as visible.
    ''' </summary>
    Friend Property Visible As Boolean Implements AFTBarItem.Visible
        Get
            Select Case Me.Visibility
                Case DevExpress.XtraBars.BarItemVisibility.Always
                    Return True
                Case DevExpress.XtraBars.BarItemVisibility.Never
                    Return False
            End Select
            ' Reached for any Visibility value other than Always and Never, which is reported as
            ' visible.
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' When this item is FORMMDI.ts_File, the item stays at Always and only its links are
            ' shown or hidden. So after setting False, each link is hidden but the getter still
            ' returns True. The FORMMDI check keeps the comparison from running before that form
            ' exists.
            If FORMMDI IsNot Nothing Then
                If Me Is FORMMDI.ts_File Then
                    Me.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                    For Each el As DevExpress.XtraBars.BarItemLink In Me.Links
                        el.Visible = value
                    Next
                    Exit Property
                End If
            End If
            ' For every other item the enum follows value: True gives Always and False gives
            ' Never.
            If value Then
                Me.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                Me.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If
            ' Each link is also set one by one, so every toolbar or menu placement of the item
            ' follows the same value.
            For Each el As DevExpress.XtraBars.BarItemLink In Me.Links
                el.Visible = value
            Next
        End Set
    End Property

    ''' <summary>
    ''' Checked and Pressed both read and write Down, so setting one changes the other. The setter
    ''' switches the button to Check style first, because Down is the toggle state of check-style
    ''' buttons.
    ''' </summary>
    Friend Property Checked As Boolean Implements AFTBarItem.Checked
        Get
            Return Me.Down
        End Get
        Set(ByVal value As Boolean)
            If Me.ButtonStyle <> DevExpress.XtraBars.BarButtonStyle.Check Then Me.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            Me.Down = value
        End Set
    End Property

    ''' <summary>
    ''' This shares Down with Checked and also forces Check style, so the two calls are
    ''' interchangeable.
    ''' </summary>
    Friend Property Pressed As Boolean Implements AFTBarItem.Pressed
        Get
            Return Me.Down
        End Get
        Set(ByVal value As Boolean)
            If Me.ButtonStyle <> DevExpress.XtraBars.BarButtonStyle.Check Then Me.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
            Me.Down = value
        End Set
    End Property

    Public Property Text As String Implements AFTBarItem.Text
        Get
            Return Caption
        End Get
        Set(ByVal value As String)
            Caption = value
        End Set
    End Property

    Public Property Image As Image Implements AFTBarItem.Image
        Get
            Return Me.ImageOptions.Image
        End Get
        Set(ByVal value As Image)
            Me.ImageOptions.Image = value
        End Set
    End Property

    ''' <summary>
    ''' Caller data is stored in the item's Tag, so any other code that uses Tag shares the same
    ''' slot.
    ''' </summary>
    Public Property UserData As Object Implements AFTBarItem.UserData
        Get
            Return Tag
        End Get
        Set(ByVal value As Object)
            Tag = value
        End Set
    End Property

    ''' <summary>
    ''' This reads and writes the item's Hint, which is shown as its tooltip.
    ''' </summary>
    Friend Property ToolTipText As String Implements AFTBarItem.ToolTipText
        Get
            Return Me.Hint
        End Get
        Set(ByVal value As String)
            Me.Hint = value
        End Set
    End Property

    Public Property Delimiter As Boolean Implements AFTBarItem.Delimiter
        Get

        End Get
        Set(value As Boolean)
            ' BeginGroup draws a group separator before each link. Only the links that exist at
            ' the time of the call are changed, so links added later keep their own setting.
            For Each el As DevExpress.XtraBars.BarItemLink In Me.Links
                el.BeginGroup = value
            Next
        End Set
    End Property
End Class
