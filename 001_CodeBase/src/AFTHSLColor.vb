''' <summary>
''' A colour held as hue, saturation and luminosity on the 0-240 scale of the Windows colour
''' dialog (hue 0 and 240 are both red; luminosity 120 with saturation 240 is the pure colour).
''' It converts to and from System.Drawing.Color either way, and two of them are equal when their
''' RGB values are, so it can key a dictionary of colours.
''' </summary>
Public Class AFTHSLColor

    ''' <summary>
    ''' Scale is the top of every component's range; hue, saturation and luminosity are stored on it
    ''' and divided by it to get the 0-1 fractions the conversion formulas work in.
    ''' </summary>
    Private Const Scale As Double = 240.0

    Private mHue As Double
    Private mSaturation As Double
    Private mLuminosity As Double

    ''' <summary>
    ''' With no arguments all three components stay 0, which ToColor turns into black.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Goes through the property setters, so hue wraps and the other two are clamped: New
    ''' AFTHSLColor(-30, 300, 120) holds hue 210, saturation 240, luminosity 120.
    ''' </summary>
    Public Sub New(ByVal Hue As Double, ByVal Saturation As Double, ByVal Luminosity As Double)
        Me.Hue = Hue
        Me.Saturation = Saturation
        Me.Luminosity = Luminosity
    End Sub

    Public Sub New(ByVal c As Color)
        SetRGB(c.R, c.G, c.B)
    End Sub

    ''' <summary>
    ''' Wraps round: 250 reads as 10.
    ''' </summary>
    Public Property Hue As Double
        Get
            Return mHue
        End Get
        Set(value As Double)
            ' Mod keeps the sign of value, so -30 Mod 240 is -30; the next line adds 240 to give
            ' 210.
            mHue = value Mod Scale
            If mHue < 0 Then mHue += Scale
        End Set
    End Property

    ''' <summary>
    ''' Kept within 0-240.
    ''' </summary>
    Public Property Saturation As Double
        Get
            Return mSaturation
        End Get
        Set(value As Double)
            mSaturation = Math.Max(0, Math.Min(Scale, value))
        End Set
    End Property

    ''' <summary>
    ''' Kept within 0-240.
    ''' </summary>
    Public Property Luminosity As Double
        Get
            Return mLuminosity
        End Get
        Set(value As Double)
            mLuminosity = Math.Max(0, Math.Min(Scale, value))
        End Set
    End Property

    ''' <summary>
    ''' Writes the fields directly, skipping the setters, since every result already lies in 0-240.
    ''' For (255, 0, 0): Max 1, Min 0, l 0.5, d 1, s = 1 / 1 = 1, red is Max so h = 0, giving hue 0,
    ''' saturation 240, luminosity 120.
    ''' </summary>
    Public Sub SetRGB(ByVal Red As Integer, ByVal Green As Integer, ByVal Blue As Integer)
        Dim r As Double = Red / 255.0
        Dim g As Double = Green / 255.0
        Dim b As Double = Blue / 255.0
        Dim Max As Double = Math.Max(r, Math.Max(g, b))
        Dim Min As Double = Math.Min(r, Math.Min(g, b))
        Dim l As Double = (Max + Min) / 2
        Dim h As Double = 0
        Dim s As Double = 0
        If Max <> Min Then
            Dim d As Double = Max - Min
            ' Saturation divides the spread by a different sum depending on which half of the
            ' range luminosity falls in.
            s = If(l > 0.5, d / (2 - Max - Min), d / (Max + Min))
            If Max = r Then
                ' Adding 6 when green is below blue keeps the red sector's hue positive: (255, 0,
                ' 128) gives about (0 - 0.502) + 6 = 5.498, which becomes hue 220 after the
                ' division by 6 and scaling.
                h = (g - b) / d + If(g < b, 6, 0)
            ElseIf Max = g Then
                h = (b - r) / d + 2
            Else
                h = (r - g) / d + 4
            End If
            ' h is counted in sixths of the colour circle (0-6); dividing by 6 turns it into a
            ' fraction of the circle.
            h /= 6
        End If
        mHue = h * Scale
        mSaturation = s * Scale
        mLuminosity = l * Scale
    End Sub

    Public Function ToColor() As Color
        Dim h As Double = mHue / Scale
        Dim s As Double = mSaturation / Scale
        Dim l As Double = mLuminosity / Scale
        Dim r, g, b As Double
        ' Zero saturation is a grey, with every channel equal to the luminosity.
        If s = 0 Then
            r = l : g = l : b = l
        Else
            ' q and p are the highest and lowest channel values; luminosity 0.5 with saturation 1
            ' gives q = 1, p = 0.
            Dim q As Double = If(l < 0.5, l * (1 + s), l + s - l * s)
            Dim p As Double = 2 * l - q
            ' Red reads the hue a third of the circle ahead and blue a third behind; HueToRGB
            ' wraps the shifted value back into 0-1.
            r = HueToRGB(p, q, h + 1 / 3.0)
            g = HueToRGB(p, q, h)
            b = HueToRGB(p, q, h - 1 / 3.0)
        End If
        ' Alpha is always 255, so transparency in a Color converted in is lost.
        Return Color.FromArgb(255, CInt(Math.Round(r * 255)), CInt(Math.Round(g * 255)), CInt(Math.Round(b * 255)))
    End Function

    ''' <summary>
    ''' Piecewise channel curve: rises from p to q over the first sixth, holds q up to one half,
    ''' falls back to p by two thirds, then stays at p. Hue 0 gives red at t = 1/3 (q = 1), green at
    ''' t = 0 (p = 0) and blue at t = 2/3 after wrapping (p = 0).
    ''' </summary>
    Private Shared Function HueToRGB(ByVal p As Double, ByVal q As Double, ByVal t As Double) As Double
        If t < 0 Then t += 1
        If t > 1 Then t -= 1
        If t < 1 / 6.0 Then Return p + (q - p) * 6 * t
        If t < 1 / 2.0 Then Return q
        If t < 2 / 3.0 Then Return p + (q - p) * (2 / 3.0 - t) * 6
        Return p
    End Function

    ''' <summary>
    ''' "R: 12 G: 200 B: 7", the form PickARandomColor reads back.
    ''' </summary>
    Public Function ToRGBString() As String
        Dim c As Color = ToColor()
        Return "R: " & c.R.ToString & " G: " & c.G.ToString & " B: " & c.B.ToString
    End Function

    Public Shared Widening Operator CType(ByVal c As Color) As AFTHSLColor
        Return New AFTHSLColor(c)
    End Operator

    Public Shared Widening Operator CType(ByVal hsl As AFTHSLColor) As Color
        Return hsl.ToColor()
    End Operator

    Public Overrides Function Equals(obj As Object) As Boolean
        Dim Other As AFTHSLColor = TryCast(obj, AFTHSLColor)
        If Other Is Nothing Then Return False
        ' Compares rounded ARGB values, so two instances whose components differ slightly but
        ' round to the same RGB are equal; GetHashCode uses the same value, keeping them on one
        ' dictionary key.
        Return ToColor().ToArgb = Other.ToColor().ToArgb
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return ToColor().ToArgb
    End Function

End Class
