Option Strict Off
Option Explicit On

''' <summary>
''' Draws the junction icons of the workspace and the toolbox. An icon is named by the key
''' GetJunctionIcon builds: the junction type number, the icon index in two digits and the
''' RotateFlipType number (type 3, index 5, Rotate90FlipNone give "3051"). Each icon is a 32x32
''' picture of the junction type's short name, filled with the junction colour and turned by the
''' rotation; drawn icons are kept by key and colour, and each caller gets a copy of its own (clearing
''' a junction disposes its picture).
''' </summary>
Friend Class RENVEVIAJunctionImages

    Private Const IconSize As Integer = 32
    Private ReadOnly Cache As New Dictionary(Of String, Bitmap)

    ''' <summary>The transparent icon style: the shape on a clear background.</summary>
    Public Function GetImage(ByVal ImageIdentifier As String, ByVal FillColor As Color, Optional ByVal GetRealImage As Boolean = False) As Bitmap
        Return GetIcon(ImageIdentifier, FillColor, GetRealImage, True)
    End Function

    ''' <summary>The older icon style: the shape on a white square with a grey frame.</summary>
    Public Function GetOldImage(ByVal ImageIdentifier As String, ByVal FillColor As Color, Optional ByVal GetRealImage As Boolean = False) As Bitmap
        Return GetIcon(ImageIdentifier, FillColor, GetRealImage, False)
    End Function

    ''' <summary>
    ''' GetRealImage asks for a picture of its own (the icon chooser draws on it), so it is not
    ''' taken from nor kept in the cache.
    ''' </summary>
    Private Function GetIcon(ByVal ImageIdentifier As String, ByVal FillColor As Color, ByVal GetRealImage As Boolean, ByVal Transparent As Boolean) As Bitmap
        Dim CacheKey As String = ImageIdentifier & "|" & CStr(FillColor.ToArgb) & "|" & CStr(Transparent)
        If Not GetRealImage AndAlso Cache.ContainsKey(CacheKey) Then Return New Bitmap(Cache(CacheKey))

        Dim JctType As Integer = 0
        Dim IconIdx As Integer = 0
        Dim Rotation As RotateFlipType = RotateFlipType.RotateNoneFlipNone
        If ImageIdentifier IsNot Nothing AndAlso ImageIdentifier.Length >= 4 Then
            JctType = CInt(Val(ImageIdentifier.Substring(0, ImageIdentifier.Length - 3)))
            IconIdx = CInt(Val(ImageIdentifier.Substring(ImageIdentifier.Length - 3, 2)))
            Rotation = CType(CInt(Val(ImageIdentifier.Substring(ImageIdentifier.Length - 1))), RotateFlipType)
        End If
        If FillColor.IsEmpty Then FillColor = Color.LightGray

        Dim bmp As New Bitmap(IconSize, IconSize)
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
            g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
            If Not Transparent Then
                g.Clear(Color.White)
                g.DrawRectangle(Pens.Gray, 0, 0, IconSize - 1, IconSize - 1)
            End If
            Dim r As New Rectangle(3, 3, IconSize - 7, IconSize - 7)
            Using b As New SolidBrush(FillColor)
                ' The icon index picks the outline: even indexes a circle, odd ones a square.
                If IconIdx Mod 2 = 0 Then
                    g.FillEllipse(b, r)
                    g.DrawEllipse(Pens.Black, r)
                Else
                    g.FillRectangle(b, r)
                    g.DrawRectangle(Pens.Black, r)
                End If
            End Using
            ' A stripe on the right marks the icon's own right side, so the rotation shows.
            g.FillRectangle(Brushes.Black, IconSize - 8, IconSize \ 2 - 2, 4, 4)
        End Using
        bmp.RotateFlip(Rotation)
        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
            Using f As New Font("Arial", 7, FontStyle.Bold)
                Using tb As New SolidBrush(IdealTextColor(FillColor))
                    Dim sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                    g.DrawString(ShortName(JctType), f, tb, New RectangleF(0, 0, IconSize, IconSize), sf)
                End Using
            End Using
        End Using

        If GetRealImage Then Return bmp
        Cache(CacheKey) = bmp
        Return New Bitmap(bmp)
    End Function

    ''' <summary>Up to three letters of the junction type's name, e.g. "Branch" gives "BRA".</summary>
    Private Function ShortName(ByVal JctType As Integer) As String
        Dim Name As String = ""
        If JctType > 0 Then Name = COMPDATA.JunctionTypeText(JctType)
        If Name Is Nothing OrElse Name.Trim = "" Then Return CStr(JctType)
        Name = Name.Trim.ToUpper
        If Name.Length > 3 Then Name = Name.Substring(0, 3)
        Return Name
    End Function

    ''' <summary>Black on light colours, white on dark ones (by perceived brightness).</summary>
    Public Function IdealTextColor(ByVal BackColor As Color) As Color
        Dim Brightness As Double = BackColor.R * 0.299 + BackColor.G * 0.587 + BackColor.B * 0.114
        If BackColor.A < 128 OrElse Brightness >= 128 Then Return Color.Black
        Return Color.White
    End Function

    ''' <summary>
    ''' The next of the four turns of an icon: none, 90, 180 and 270 degrees, then none again. A
    ''' flipped icon turns on from its own flip.
    ''' </summary>
    Public Function GetNextRotation(ByVal JctType As Integer, ByVal IconIdx As Integer, ByVal Rotation As RotateFlipType) As RotateFlipType
        Dim Flip As Integer = CInt(Rotation) \ 4
        Dim Turn As Integer = (CInt(Rotation) Mod 4 + 1) Mod 4
        Return CType(Flip * 4 + Turn, RotateFlipType)
    End Function

    ''' <summary>
    ''' Draws Text on a 32x32 icon picture, centred and moved by Offset, in the orientation of
    ''' Rotation (turned a quarter for the 90 and 270 degree turns). TextBrush Nothing draws black.
    ''' </summary>
    Public Sub DrawString(ByVal g As System.Drawing.Graphics, ByVal TextBrush As Brush, ByVal Offset As PointF, ByVal Text As String, ByVal TextFont As Font, ByVal Rotation As RotateFlipType)
        If TextBrush Is Nothing Then TextBrush = Brushes.Black
        Dim State As System.Drawing.Drawing2D.GraphicsState = g.Save()
        g.TranslateTransform(IconSize / 2.0F + Offset.X, IconSize / 2.0F + Offset.Y)
        Select Case Rotation
            Case RotateFlipType.Rotate90FlipNone, RotateFlipType.Rotate90FlipX, RotateFlipType.Rotate90FlipY, RotateFlipType.Rotate90FlipXY
                g.RotateTransform(90)
        End Select
        Dim sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
        g.DrawString(Text, TextFont, TextBrush, 0, 0, sf)
        g.Restore(State)
    End Sub

    ''' <summary>
    ''' A copy of Image with its yellow pixels (the colour the guide arrows are drawn in) turned to
    ''' NewColor, keeping their transparency.
    ''' </summary>
    Public Shared Function ReplaceColor(ByVal Image As Bitmap, ByVal NewColor As Color) As Bitmap
        Dim bmp As New Bitmap(Image)
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                Dim c As Color = bmp.GetPixel(x, y)
                If c.A > 0 AndAlso c.R > 180 AndAlso c.G > 150 AndAlso c.B < 120 Then
                    bmp.SetPixel(x, y, Color.FromArgb(c.A, NewColor.R, NewColor.G, NewColor.B))
                End If
            Next
        Next
        Return bmp
    End Function

End Class
