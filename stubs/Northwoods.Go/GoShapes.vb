' Stand-in for Northwoods Go (GoDiagram): shapes, images and text (GoShape, GoRectangle, GoEllipse, GoTriangle, GoCylinder, GoImage, GoText).
Imports System.Drawing.Drawing2D

Namespace Northwoods.Go

    Public Enum GoBrushStyle
        None = 0
        Solid = 1
        HatchDarkUpwardDiagonal = 20
        HatchLargeConfetti = 21
        HatchTrellis = 22
        HatchZigZag = 23
        LinearGradientMidHorizontal = 40
    End Enum

    ''' <summary>An object outlined with a pen and filled with a brush.</summary>
    <Serializable()> Public Class GoShape
        Inherits GoObject

        <NonSerialized()> Private mPen As Pen = New Pen(Color.Black, 1)
        <NonSerialized()> Private mBrush As Brush = Nothing
        Private mBrushColor As Color = Color.Empty
        Private mBrushForeColor As Color = Color.Black
        Private mBrushMidColor As Color = Color.Empty
        Private mBrushStyle As GoBrushStyle = GoBrushStyle.None

        ''' <summary>The outline pen; a stock pen is copied so that its colour and width can be changed later.</summary>
        Public Overridable Property Pen As Pen
            Get
                Return mPen
            End Get
            Set(value As Pen)
                mPen = If(value Is Nothing, Nothing, CType(value.Clone(), Pen))
                InvalidateViews()
            End Set
        End Property

        Public Overridable Property Brush As Brush
            Get
                Return mBrush
            End Get
            Set(value As Brush)
                mBrush = If(value Is Nothing, Nothing, CType(value.Clone(), Brush))
                If TypeOf value Is SolidBrush Then
                    mBrushColor = CType(value, SolidBrush).Color
                    mBrushStyle = GoBrushStyle.Solid
                End If
                InvalidateViews()
            End Set
        End Property

        Public Property PenColor As Color
            Get
                If mPen Is Nothing Then Return Color.Empty
                Return mPen.Color
            End Get
            Set(value As Color)
                If mPen Is Nothing Then
                    mPen = New Pen(value, 1)
                Else
                    mPen.Color = value
                End If
                InvalidateViews()
            End Set
        End Property

        Public Property PenWidth As Single
            Get
                If mPen Is Nothing Then Return 0
                Return mPen.Width
            End Get
            Set(value As Single)
                If mPen Is Nothing Then
                    mPen = New Pen(Color.Black, value)
                Else
                    mPen.Width = value
                End If
                InvalidateViews()
            End Set
        End Property

        Public Property BrushColor As Color
            Get
                Return mBrushColor
            End Get
            Set(value As Color)
                mBrushColor = value
                If mBrushStyle = GoBrushStyle.None Then mBrushStyle = GoBrushStyle.Solid
                MakeBrush()
            End Set
        End Property

        Public Property BrushForeColor As Color
            Get
                Return mBrushForeColor
            End Get
            Set(value As Color)
                mBrushForeColor = value
                MakeBrush()
            End Set
        End Property

        Public Property BrushMidColor As Color
            Get
                Return mBrushMidColor
            End Get
            Set(value As Color)
                mBrushMidColor = value
                MakeBrush()
            End Set
        End Property

        Public Property BrushStyle As GoBrushStyle
            Get
                Return mBrushStyle
            End Get
            Set(value As GoBrushStyle)
                mBrushStyle = value
                MakeBrush()
            End Set
        End Property

        Private Sub MakeBrush()
            Select Case mBrushStyle
                Case GoBrushStyle.None
                    mBrush = Nothing
                Case GoBrushStyle.Solid
                    mBrush = New SolidBrush(mBrushColor)
                Case GoBrushStyle.HatchDarkUpwardDiagonal
                    mBrush = New HatchBrush(HatchStyle.DarkUpwardDiagonal, mBrushForeColor, mBrushColor)
                Case GoBrushStyle.HatchLargeConfetti
                    mBrush = New HatchBrush(HatchStyle.LargeConfetti, mBrushForeColor, mBrushColor)
                Case GoBrushStyle.HatchTrellis
                    mBrush = New HatchBrush(HatchStyle.Trellis, mBrushForeColor, mBrushColor)
                Case GoBrushStyle.HatchZigZag
                    mBrush = New HatchBrush(HatchStyle.ZigZag, mBrushForeColor, mBrushColor)
                Case GoBrushStyle.LinearGradientMidHorizontal
                    ' Built for the current bounds when painted.
                    mBrush = Nothing
            End Select
            InvalidateViews()
        End Sub

        ''' <summary>The fill for painting: gradients are made for the current bounds.</summary>
        Protected Function PaintBrush() As Brush
            If mBrushStyle = GoBrushStyle.LinearGradientMidHorizontal Then
                Dim b As RectangleF = Bounds
                If b.Width <= 0 OrElse b.Height <= 0 Then Return Nothing
                Dim mid As Color = If(mBrushMidColor.IsEmpty, mBrushForeColor, mBrushMidColor)
                Dim lg As New LinearGradientBrush(b, mBrushColor, mBrushColor, LinearGradientMode.Vertical)
                Dim cb As New ColorBlend(3)
                cb.Colors = New Color() {mBrushColor, mid, mBrushColor}
                cb.Positions = New Single() {0, 0.5F, 1}
                lg.InterpolationColors = cb
                Return lg
            End If
            Return mBrush
        End Function

        Friend Overrides Sub CopyChildren(source As GoObject)
            Dim s As GoShape = CType(source, GoShape)
            If s.mPen IsNot Nothing Then mPen = CType(s.mPen.Clone(), Pen)
            If s.mBrush IsNot Nothing Then mBrush = CType(s.mBrush.Clone(), Brush)
        End Sub
    End Class

    <Serializable()> Public Class GoRectangle
        Inherits GoShape

        Public Overrides Sub Paint(g As Graphics, view As GoView)
            Dim b As RectangleF = Bounds
            Dim br As Brush = PaintBrush()
            If br IsNot Nothing Then g.FillRectangle(br, b)
            If Pen IsNot Nothing Then g.DrawRectangle(Pen, b.X, b.Y, b.Width, b.Height)
        End Sub
    End Class

    <Serializable()> Public Class GoEllipse
        Inherits GoShape

        Public Overrides Sub Paint(g As Graphics, view As GoView)
            Dim b As RectangleF = Bounds
            Dim br As Brush = PaintBrush()
            If br IsNot Nothing Then g.FillEllipse(br, b)
            If Pen IsNot Nothing Then g.DrawEllipse(Pen, b)
        End Sub

        Public Overrides Function ContainsPoint(p As PointF) As Boolean
            Dim b As RectangleF = Bounds
            If b.Width <= 0 OrElse b.Height <= 0 Then Return False
            Dim dx As Double = (p.X - (b.X + b.Width / 2)) / (b.Width / 2)
            Dim dy As Double = (p.Y - (b.Y + b.Height / 2)) / (b.Height / 2)
            Return dx * dx + dy * dy <= 1
        End Function
    End Class

    <Serializable()> Public Class GoTriangle
        Inherits GoShape

        ' The corners, at first the top middle, bottom right and bottom left of the bounds.
        Private mA As New PointF(5, 0), mB As New PointF(10, 10), mC As New PointF(0, 10)

        Public Property A As PointF
            Get
                Return mA
            End Get
            Set(value As PointF)
                mA = value
                FitBoundsToCorners()
            End Set
        End Property

        Public Property B As PointF
            Get
                Return mB
            End Get
            Set(value As PointF)
                mB = value
                FitBoundsToCorners()
            End Set
        End Property

        Public Property C As PointF
            Get
                Return mC
            End Get
            Set(value As PointF)
                mC = value
                FitBoundsToCorners()
            End Set
        End Property

        ''' <summary>The bounds enclose the corners.</summary>
        Private Sub FitBoundsToCorners()
            Dim minX As Single = Math.Min(mA.X, Math.Min(mB.X, mC.X)), minY As Single = Math.Min(mA.Y, Math.Min(mB.Y, mC.Y))
            SetBoundsQuiet(New RectangleF(minX, minY, Math.Max(mA.X, Math.Max(mB.X, mC.X)) - minX, Math.Max(mA.Y, Math.Max(mB.Y, mC.Y)) - minY))
            If mParent IsNot Nothing Then mParent.ChildBoundsChanged(Me)
            InvalidateViews()
        End Sub

        ''' <summary>Moving or sizing the bounds moves or scales the corners with them.</summary>
        Protected Overrides Sub OnBoundsChanged(old As RectangleF)
            MyBase.OnBoundsChanged(old)
            Dim nb As RectangleF = Bounds
            Dim sx As Single = If(old.Width > 0, nb.Width / old.Width, 1)
            Dim sy As Single = If(old.Height > 0, nb.Height / old.Height, 1)
            mA = New PointF(nb.X + (mA.X - old.X) * sx, nb.Y + (mA.Y - old.Y) * sy)
            mB = New PointF(nb.X + (mB.X - old.X) * sx, nb.Y + (mB.Y - old.Y) * sy)
            mC = New PointF(nb.X + (mC.X - old.X) * sx, nb.Y + (mC.Y - old.Y) * sy)
        End Sub

        Public Overrides Sub Paint(g As Graphics, view As GoView)
            Dim pts As PointF() = {mA, mB, mC}
            Dim br As Brush = PaintBrush()
            If br IsNot Nothing Then g.FillPolygon(br, pts)
            If Pen IsNot Nothing Then g.DrawPolygon(Pen, pts)
        End Sub
    End Class

    ''' <summary>A cylinder seen from the side: a body with an elliptical end.</summary>
    <Serializable()> Public Class GoCylinder
        Inherits GoShape

        Public Property MinorRadius As Single = 10
        Public Property Orientation As Orientation = Orientation.Vertical

        Public Overrides Sub Paint(g As Graphics, view As GoView)
            Dim b As RectangleF = Bounds
            Dim r As Single = Math.Max(0, MinorRadius)
            Dim br As Brush = PaintBrush()
            Using path As New GraphicsPath()
                If Orientation = Orientation.Vertical Then
                    r = Math.Min(r, b.Height / 2)
                    path.AddArc(b.X, b.Y, b.Width, 2 * r, 180, 180)
                    path.AddLine(b.Right, b.Y + r, b.Right, b.Bottom - r)
                    path.AddArc(b.X, b.Bottom - 2 * r, b.Width, 2 * r, 0, 180)
                    path.CloseFigure()
                    If br IsNot Nothing Then g.FillPath(br, path)
                    If Pen IsNot Nothing Then
                        g.DrawPath(Pen, path)
                        g.DrawArc(Pen, b.X, b.Y, b.Width, 2 * r, 0, 180)
                    End If
                Else
                    r = Math.Min(r, b.Width / 2)
                    path.AddArc(b.X, b.Y, 2 * r, b.Height, 90, 180)
                    path.AddLine(b.X + r, b.Y, b.Right - r, b.Y)
                    path.AddArc(b.Right - 2 * r, b.Y, 2 * r, b.Height, 270, 180)
                    path.CloseFigure()
                    If br IsNot Nothing Then g.FillPath(br, path)
                    If Pen IsNot Nothing Then
                        g.DrawPath(Pen, path)
                        g.DrawArc(Pen, b.Right - 2 * r, b.Y, 2 * r, b.Height, 90, 180)
                    End If
                End If
            End Using
        End Sub
    End Class

    ''' <summary>A picture stretched to the object's bounds.</summary>
    <Serializable()> Public Class GoImage
        Inherits GoObject

        <NonSerialized()> Private mImage As Image

        Public Sub New()
            MyBase.New()
        End Sub

        Public Property Image As Image
            Get
                Return mImage
            End Get
            Set(value As Image)
                mImage = value
                If value IsNot Nothing AndAlso AutoResizes Then Size = New SizeF(value.Width, value.Height)
                InvalidateViews()
            End Set
        End Property

        Public Property AutoResizes As Boolean = True

        Public Overrides Sub Paint(g As Graphics, view As GoView)
            If mImage Is Nothing Then Return
            g.DrawImage(mImage, Bounds)
        End Sub
    End Class

    ''' <summary>A piece of text; with AutoResizes its size follows the text and the Alignment spot stays put.</summary>
    <Serializable()> Public Class GoText
        Inherits GoObject

        Private mText As String = ""
        Private mFamilyName As String = "Microsoft Sans Serif"
        Private mFontSize As Single = 10
        Private mBold As Boolean
        Private mItalic As Boolean
        Private mUnderline As Boolean
        Private mAutoResizes As Boolean = True
        Private mMultiline As Boolean
        Private mWrapping As Boolean
        ''' <summary>
        ''' This stub fixes the wrapping width at 150, while GoDiagram's GoText exposes it as a
        ''' settable WrappingWidth property with that default.
        ''' </summary>
        Private ReadOnly mWrappingWidth As Single = 150
        Private mAlignment As Integer = TopLeft

        Public Sub New()
            MyBase.New()
            Selectable = True
            Resizable = False
            ' Sized without raising OnBoundsChanged, which a derived text would get before its own constructor ran.
            FitText(True)
        End Sub

        Public Overridable Property Text As String
            Get
                Return mText
            End Get
            Set(value As String)
                If value Is Nothing Then value = ""
                If mText = value Then Return
                mText = value
                FitText()
                InvalidateViews()
            End Set
        End Property

        Public Property FamilyName As String
            Get
                Return mFamilyName
            End Get
            Set(value As String)
                mFamilyName = value
                FitText()
            End Set
        End Property

        Public Property FontSize As Single
            Get
                Return mFontSize
            End Get
            Set(value As Single)
                If value <= 0 Then Return
                mFontSize = value
                FitText()
            End Set
        End Property

        Public Property Bold As Boolean
            Get
                Return mBold
            End Get
            Set(value As Boolean)
                mBold = value
                FitText()
            End Set
        End Property

        Public Property Italic As Boolean
            Get
                Return mItalic
            End Get
            Set(value As Boolean)
                mItalic = value
                FitText()
            End Set
        End Property

        Public Property Underline As Boolean
            Get
                Return mUnderline
            End Get
            Set(value As Boolean)
                mUnderline = value
                FitText()
            End Set
        End Property

        Public Property Font As Font
            Get
                Return MakeFont()
            End Get
            Set(value As Font)
                If value Is Nothing Then Return
                mFamilyName = value.FontFamily.Name
                mFontSize = value.SizeInPoints
                mBold = value.Bold
                mItalic = value.Italic
                mUnderline = value.Underline
                FitText()
            End Set
        End Property

        Public Property TextColor As Color = Color.Black
        Public Property BackgroundColor As Color = Color.White
        Public Property TransparentBackground As Boolean = True
        Public Property Bordered As Boolean

        Public Property AutoResizes As Boolean
            Get
                Return mAutoResizes
            End Get
            Set(value As Boolean)
                mAutoResizes = value
                FitText()
            End Set
        End Property

        Public Property Multiline As Boolean
            Get
                Return mMultiline
            End Get
            Set(value As Boolean)
                mMultiline = value
                FitText()
            End Set
        End Property

        Public Property Wrapping As Boolean
            Get
                Return mWrapping
            End Get
            Set(value As Boolean)
                mWrapping = value
                FitText()
            End Set
        End Property

        ''' <summary>The spot (GoObject.TopLeft, MiddleTop ...) that stays fixed when the text resizes; it also aligns the lines.</summary>
        Public Property Alignment As Integer
            Get
                Return mAlignment
            End Get
            Set(value As Integer)
                mAlignment = value
                InvalidateViews()
            End Set
        End Property

        Private Function MakeFont() As Font
            Dim st As FontStyle = FontStyle.Regular
            If mBold Then st = st Or FontStyle.Bold
            If mItalic Then st = st Or FontStyle.Italic
            If mUnderline Then st = st Or FontStyle.Underline
            Try
                Return New Font(mFamilyName, mFontSize, st)
            Catch ex As ArgumentException
                Return New Font(FontFamily.GenericSansSerif, mFontSize, st)
            End Try
        End Function

        Private Function DisplayText() As String
            If mMultiline Then Return mText
            Return mText.Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
        End Function

        Private Function MakeFormat() As StringFormat
            ' Text fitted on the screen may come out wider on a scaled page (the print preview): unclipped.
            Dim sf As New StringFormat(StringFormatFlags.NoClip)
            Select Case mAlignment
                Case TopRight, MiddleRight, BottomRight : sf.Alignment = StringAlignment.Far
                Case MiddleTop, MiddleBottom, Middle : sf.Alignment = StringAlignment.Center
                Case Else : sf.Alignment = StringAlignment.Near
            End Select
            If Not mWrapping Then sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.NoWrap
            Return sf
        End Function

        ''' <summary>Measures the text and, with AutoResizes, sizes the object to it keeping the Alignment spot.</summary>
        Private Sub FitText(Optional ByVal Quiet As Boolean = False)
            If Not mAutoResizes Then Return
            Dim sz As SizeF
            Using bmp As New Bitmap(1, 1)
                Using g As Graphics = Graphics.FromImage(bmp)
                    Using f As Font = MakeFont()
                        Dim t As String = DisplayText()
                        If t.Length = 0 Then t = " "
                        If mWrapping Then
                            sz = g.MeasureString(t, f, CInt(Math.Max(1, mWrappingWidth)))
                        Else
                            sz = g.MeasureString(t, f)
                        End If
                    End Using
                End Using
            End Using
            If Quiet Then
                SetBoundsQuiet(New RectangleF(Bounds.Location, sz))
                Return
            End If
            Dim spot As Integer = If(mAlignment = NoSpot, TopLeft, mAlignment)
            Dim keep As PointF = GetSpotLocation(spot)
            Size = New SizeF(sz.Width, sz.Height)
            SetSpotLocation(spot, keep)
        End Sub

        Public Overrides Sub Paint(g As Graphics, view As GoView)
            Dim b As RectangleF = Bounds
            If Not TransparentBackground Then
                Using br As New SolidBrush(BackgroundColor)
                    g.FillRectangle(br, b)
                End Using
            End If
            Using f As Font = MakeFont()
                Using br As New SolidBrush(TextColor)
                    Using sf As StringFormat = MakeFormat()
                        ' Fitted at scale 1, the text may come out a little wider drawn scaled: it wraps
                        ' at the wrapping width it was measured with, not at its fitted box (Near, Center, Far kept).
                        Dim r As RectangleF = b
                        If mAutoResizes AndAlso mWrapping AndAlso b.Width < mWrappingWidth Then
                            r.X -= (mWrappingWidth - b.Width) * CInt(sf.Alignment) / 2
                            r.Width = mWrappingWidth
                        End If
                        g.DrawString(DisplayText(), f, br, r, sf)
                    End Using
                End Using
            End Using
            If Bordered Then
                Using p As New Pen(TextColor)
                    g.DrawRectangle(p, b.X, b.Y, b.Width, b.Height)
                End Using
            End If
        End Sub
    End Class

End Namespace
