''' <summary>
''' This class enscapsulate BarSubItem from DevExpress 
''' </summary>

Public Class AFTBarSubItem
    Inherits DevExpress.XtraBars.BarSubItem
    Implements AFTBarItem


    ''' <summary>
    ''' This delegates to the base sub-item's Enabled, the same way AFTBarButtonItem does, so both
    ''' item kinds behave alike behind AFTBarItem.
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
    ''' The mapping matches the button class: only Visibility Never reads as False, and any other
    ''' value reads as visible.
    ''' </summary>
    Friend Property Visible As Boolean Implements AFTBarItem.Visible
        Get
            Select Case Me.Visibility
                Case DevExpress.XtraBars.BarItemVisibility.Always
                    Return True
                Case DevExpress.XtraBars.BarItemVisibility.Never
                    Return False
            End Select
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' This is the same ts_File case as the button. The sub-item stays at Always and only
            ' its links are toggled, so hiding it leaves the getter returning True.
            If FORMMDI IsNot Nothing Then
                If Me Is FORMMDI.ts_File Then
                    Me.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
                    For Each el As DevExpress.XtraBars.BarItemLink In Me.Links
                        el.Visible = value
                    Next
                    Exit Property
                End If
            End If
            ' Outside that case, True maps to Always and False maps to Never.
            If value Then
                Me.Visibility = DevExpress.XtraBars.BarItemVisibility.Always
            Else
                Me.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
            End If
            ' Every current placement link of the sub-item is set to the same value.
            For Each el As DevExpress.XtraBars.BarItemLink In Me.Links
                el.Visible = value
            Next
        End Set
    End Property

    Friend Property Checked As Boolean Implements AFTBarItem.Checked
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Friend Property Pressed As Boolean Implements AFTBarItem.Pressed
        Get

        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' CommandLinks returns ItemLinks, the links shown inside this sub-menu. These are not the
    ''' Links used by Visible and Delimiter, which are the places where the sub-item itself appears.
    ''' </summary>
    Friend Property CommandLinks As DevExpress.XtraBars.BarItemLinkCollection
        Get
            Return MyBase.ItemLinks
        End Get
        Set(ByVal value As DevExpress.XtraBars.BarItemLinkCollection)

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

    ''' <summary>
    ''' The picture is kept in ImageOptions.Image, the same storage the button class uses.
    ''' </summary>
    Public Property Image As Image Implements AFTBarItem.Image
        Get
            Return Me.ImageOptions.Image
        End Get
        Set(ByVal value As Image)
            Me.ImageOptions.Image = value
        End Set
    End Property

    ''' <summary>
    ''' Caller data is kept in Tag, so it is shared with anything else that sets Tag on this
    ''' sub-item.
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
            Return Hint
        End Get
        Set(ByVal value As String)
            Hint = value
        End Set
    End Property

    Public Property Delimiter As Boolean Implements AFTBarItem.Delimiter
        Get

        End Get
        Set(value As Boolean)
            ' Each existing placement link gets a separator before it when value is True. Links
            ' created after this call are not affected.
            For Each el As DevExpress.XtraBars.BarItemLink In Me.Links
                el.BeginGroup = value
            Next
        End Set
    End Property
End Class
