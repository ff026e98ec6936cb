'''<summary>Tool strip renderers of the Office visual styles the workspace tool bar offers
''' (WorkspaceForm.SetToolstripStyle). Each draws the strip in its scheme's colours: the strip
''' gradient from light to dark, and the hover and pressed button colours.</summary>
Friend Class AFTToolstripOfficeColorTable
    Inherits ProfessionalColorTable

    ''' <summary>
    ''' Light and Dark are the ends of the strip gradient, Hot fills a button under the mouse, and
    ''' Pressed fills a pressed or checked button.
    ''' </summary>
    Private ReadOnly Light As Color
    Private ReadOnly Dark As Color
    Private ReadOnly Hot As Color
    Private ReadOnly Pressed As Color

    Public Sub New(ByVal LightColor As Color, ByVal DarkColor As Color, ByVal HotColor As Color, ByVal PressedColor As Color)
        Light = LightColor
        Dark = DarkColor
        Hot = HotColor
        Pressed = PressedColor
        ' With system colours off, members of the base table not overridden here are not taken
        ' from the plain system colours.
        UseSystemColors = False
    End Sub

    Public Overrides ReadOnly Property ToolStripGradientBegin As Color
        Get
            Return Light
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientMiddle As Color
        Get
            ' The middle stop is the channel-by-channel average of Light and Dark with integer
            ' division; CInt widens the first Byte so the sum is an Integer and cannot overflow.
            ' For the 2003 Blue scheme this gives (227 + 123) \ 2 = 175, (239 + 164) \ 2 = 201 and
            ' (255 + 224) \ 2 = 239.
            Return Color.FromArgb((CInt(Light.R) + Dark.R) \ 2, (CInt(Light.G) + Dark.G) \ 2, (CInt(Light.B) + Dark.B) \ 2)
        End Get
    End Property

    Public Overrides ReadOnly Property ToolStripGradientEnd As Color
        Get
            Return Dark
        End Get
    End Property

    ''' <summary>
    ''' The border uses the same colour as the gradient's end.
    ''' </summary>
    Public Overrides ReadOnly Property ToolStripBorder As Color
        Get
            Return Dark
        End Get
    End Property

    ''' <summary>
    ''' All three selected stops are Hot, so a hovered button gets a flat fill rather than a
    ''' gradient.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonSelectedGradientBegin As Color
        Get
            Return Hot
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientMiddle As Color
        Get
            Return Hot
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonSelectedGradientEnd As Color
        Get
            Return Hot
        End Get
    End Property

    ''' <summary>
    ''' All three pressed stops are Pressed, giving a flat fill as for hover.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonPressedGradientBegin As Color
        Get
            Return Pressed
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientMiddle As Color
        Get
            Return Pressed
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonPressedGradientEnd As Color
        Get
            Return Pressed
        End Get
    End Property

    ''' <summary>
    ''' Checked buttons share the Pressed colour; only the begin and end stops are overridden here,
    ''' and the middle stop is left to the base table.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonCheckedGradientBegin As Color
        Get
            Return Pressed
        End Get
    End Property

    Public Overrides ReadOnly Property ButtonCheckedGradientEnd As Color
        Get
            Return Pressed
        End Get
    End Property

End Class

''' <summary>
''' Arguments are, in order, Light, Dark, Hot and Pressed. The renderers differ only in these four
''' colours, and all the schemes of one Office version share the same Hot and Pressed pair.
''' </summary>
Friend Class AFTToolstripRendererOffice2003Blue
    Inherits ToolStripProfessionalRenderer
    Public Sub New()
        MyBase.New(New AFTToolstripOfficeColorTable(Color.FromArgb(227, 239, 255), Color.FromArgb(123, 164, 224), Color.FromArgb(255, 238, 194), Color.FromArgb(254, 128, 62)))
    End Sub
End Class

Friend Class AFTToolstripRendererOffice2003Olive
    Inherits ToolStripProfessionalRenderer
    Public Sub New()
        MyBase.New(New AFTToolstripOfficeColorTable(Color.FromArgb(255, 255, 237), Color.FromArgb(181, 196, 143), Color.FromArgb(255, 238, 194), Color.FromArgb(254, 128, 62)))
    End Sub
End Class

Friend Class AFTToolstripRendererOffice2003Silver
    Inherits ToolStripProfessionalRenderer
    Public Sub New()
        MyBase.New(New AFTToolstripOfficeColorTable(Color.FromArgb(249, 249, 255), Color.FromArgb(147, 145, 176), Color.FromArgb(255, 238, 194), Color.FromArgb(254, 128, 62)))
    End Sub
End Class

''' <summary>
''' In the dark schemes Light is still the lighter of the two strip colours, so the gradient keeps
''' the same order as the light schemes.
''' </summary>
Friend Class AFTToolstripRendererOffice2007Black
    Inherits ToolStripProfessionalRenderer
    Public Sub New()
        MyBase.New(New AFTToolstripOfficeColorTable(Color.FromArgb(121, 121, 121), Color.FromArgb(40, 40, 40), Color.FromArgb(255, 231, 162), Color.FromArgb(251, 140, 60)))
    End Sub
End Class

Friend Class AFTToolstripRendererOffice2007Blue
    Inherits ToolStripProfessionalRenderer
    Public Sub New()
        MyBase.New(New AFTToolstripOfficeColorTable(Color.FromArgb(227, 239, 255), Color.FromArgb(175, 210, 255), Color.FromArgb(255, 231, 162), Color.FromArgb(251, 140, 60)))
    End Sub
End Class

Friend Class AFTToolstripRendererOffice2007Silver
    Inherits ToolStripProfessionalRenderer
    Public Sub New()
        MyBase.New(New AFTToolstripOfficeColorTable(Color.FromArgb(243, 244, 250), Color.FromArgb(200, 204, 216), Color.FromArgb(255, 231, 162), Color.FromArgb(251, 140, 60)))
    End Sub
End Class

Friend Class AFTToolstripRendererOffice2010Black
    Inherits ToolStripProfessionalRenderer
    Public Sub New()
        MyBase.New(New AFTToolstripOfficeColorTable(Color.FromArgb(113, 113, 113), Color.FromArgb(70, 70, 70), Color.FromArgb(253, 228, 140), Color.FromArgb(250, 200, 95)))
    End Sub
End Class

Friend Class AFTToolstripRendererOffice2010Blue
    Inherits ToolStripProfessionalRenderer
    Public Sub New()
        MyBase.New(New AFTToolstripOfficeColorTable(Color.FromArgb(240, 245, 252), Color.FromArgb(207, 221, 238), Color.FromArgb(253, 228, 140), Color.FromArgb(250, 200, 95)))
    End Sub
End Class

''' <summary>
''' Each construction builds a new colour table; this scheme's Light colour is plain white.
''' </summary>
Friend Class AFTToolstripRendererOffice2010Silver
    Inherits ToolStripProfessionalRenderer
    Public Sub New()
        MyBase.New(New AFTToolstripOfficeColorTable(Color.FromArgb(255, 255, 255), Color.FromArgb(222, 226, 233), Color.FromArgb(253, 228, 140), Color.FromArgb(250, 200, 95)))
    End Sub
End Class
