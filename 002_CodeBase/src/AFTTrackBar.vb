''' <summary>
''' Horizontal track bar drawn by the control itself: a bar, the elapsed part from Minimum up to
''' the thumb, and the thumb, each filled from its Outer to its Inner colour and outlined with its
''' Pen colour. The value follows the mouse (click or drag), the arrow, page, Home and End keys
''' and the mouse wheel; every change raises Scroll and then ValueChanged.
''' </summary>
Public Class AFTTrackBar
    Inherits Control

    ''' <summary>
    ''' Preset colours. AFTGreen: Control bar and thumb outlined in ControlDark, with a green
    ''' elapsed part. none keeps the colours as they are.
    ''' </summary>
    Public Enum ColorSchemes
        none = 0
        AFTGreen = 1
    End Enum

    Public Event Scroll As ScrollEventHandler
    Public Event ValueChanged As EventHandler

    Private mMinimum As Integer = 0
    Private mMaximum As Integer = 100
    Private mValue As Integer = 0
    Private mSmallChange As UInteger = 1
    Private mLargeChange As UInteger = 5
    Private mMouseWheelBarPartitions As Integer = 10
    Private mThumbSize As Integer = 8
    Private mBorderRoundRectSize As New Size(4, 4)
    Private mThumbRoundRectSize As New Size(4, 4)
    Private mColorScheme As ColorSchemes = ColorSchemes.none

    Private mColorBarInner As Color
    Private mColorBarOuter As Color
    Private mColorBarPen As Color
    Private mColorElapsedInner As Color
    Private mColorElapsedOuter As Color
    Private mColorThumbInner As Color
    Private mColorThumbOuter As Color
    Private mColorThumbPen As Color

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.SupportsTransparentBackColor, True)
        ColorScheme = ColorSchemes.AFTGreen
        Size = New Size(200, 21)
    End Sub

#Region "Properties"

    Public Property Minimum As Integer
        Get
            Return mMinimum
        End Get
        Set(value As Integer)
            mMinimum = value
            If mMaximum < mMinimum Then mMaximum = mMinimum
            If mValue < mMinimum Then SetValue(mMinimum, ScrollEventType.EndScroll, False)
            Invalidate()
        End Set
    End Property

    Public Property Maximum As Integer
        Get
            Return mMaximum
        End Get
        Set(value As Integer)
            mMaximum = value
            If mMinimum > mMaximum Then mMinimum = mMaximum
            If mValue > mMaximum Then SetValue(mMaximum, ScrollEventType.EndScroll, False)
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' A value outside Minimum..Maximum is moved to the nearer end.
    ''' </summary>
    Public Property Value As Integer
        Get
            Return mValue
        End Get
        Set(value As Integer)
            SetValue(value, ScrollEventType.ThumbPosition, False)
        End Set
    End Property

    ''' <summary>
    ''' Step of the arrow keys.
    ''' </summary>
    Public Property SmallChange As UInteger
        Get
            Return mSmallChange
        End Get
        Set(value As UInteger)
            mSmallChange = value
        End Set
    End Property

    ''' <summary>
    ''' Step of the Page Up and Page Down keys.
    ''' </summary>
    Public Property LargeChange As UInteger
        Get
            Return mLargeChange
        End Get
        Set(value As UInteger)
            mLargeChange = value
        End Set
    End Property

    ''' <summary>
    ''' One notch of the mouse wheel moves the value by the range divided by this number.
    ''' </summary>
    Public Property MouseWheelBarPartitions As Integer
        Get
            Return mMouseWheelBarPartitions
        End Get
        Set(value As Integer)
            If value > 0 Then mMouseWheelBarPartitions = value
        End Set
    End Property

    ''' <summary>
    ''' Width of the thumb in pixels.
    ''' </summary>
    Public Property ThumbSize As Integer
        Get
            Return mThumbSize
        End Get
        Set(value As Integer)
            If value > 0 Then mThumbSize = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Corner size of the bar; 1 or less draws square corners.
    ''' </summary>
    Public Property BorderRoundRectSize As Size
        Get
            Return mBorderRoundRectSize
        End Get
        Set(value As Size)
            mBorderRoundRectSize = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Corner size of the thumb; 1 or less draws square corners.
    ''' </summary>
    Public Property ThumbRoundRectSize As Size
        Get
            Return mThumbRoundRectSize
        End Get
        Set(value As Size)
            mThumbRoundRectSize = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Setting a scheme other than none sets all eight colours to it.
    ''' </summary>
    Public Property ColorScheme As ColorSchemes
        Get
            Return mColorScheme
        End Get
        Set(value As ColorSchemes)
            mColorScheme = value
            If value = ColorSchemes.AFTGreen Then
                mColorBarInner = SystemColors.Control
                mColorBarOuter = SystemColors.Control
                mColorBarPen = SystemColors.ControlDark
                mColorElapsedInner = Color.LawnGreen
                mColorElapsedOuter = Color.LimeGreen
                mColorThumbInner = SystemColors.Control
                mColorThumbOuter = SystemColors.Control
                mColorThumbPen = SystemColors.ControlDark
            End If
            Invalidate()
        End Set
    End Property

    Public Property ColorBarInner As Color
        Get
            Return mColorBarInner
        End Get
        Set(value As Color)
            mColorBarInner = value
            Invalidate()
        End Set
    End Property

    Public Property ColorBarOuter As Color
        Get
            Return mColorBarOuter
        End Get
        Set(value As Color)
            mColorBarOuter = value
            Invalidate()
        End Set
    End Property

    Public Property ColorBarPen As Color
        Get
            Return mColorBarPen
        End Get
        Set(value As Color)
            mColorBarPen = value
            Invalidate()
        End Set
    End Property

    Public Property ColorElapsedInner As Color
        Get
            Return mColorElapsedInner
        End Get
        Set(value As Color)
            mColorElapsedInner = value
            Invalidate()
        End Set
    End Property

    Public Property ColorElapsedOuter As Color
        Get
            Return mColorElapsedOuter
        End Get
        Set(value As Color)
            mColorElapsedOuter = value
            Invalidate()
        End Set
    End Property

    Public Property ColorThumbInner As Color
        Get
            Return mColorThumbInner
        End Get
        Set(value As Color)
            mColorThumbInner = value
            Invalidate()
        End Set
    End Property

    Public Property ColorThumbOuter As Color
        Get
            Return mColorThumbOuter
        End Get
        Set(value As Color)
            mColorThumbOuter = value
            Invalidate()
        End Set
    End Property

    Public Property ColorThumbPen As Color
        Get
            Return mColorThumbPen
        End Get
        Set(value As Color)
            mColorThumbPen = value
            Invalidate()
        End Set
    End Property

#End Region

#Region "Value changes"

    ''' <summary>
    ''' Moves the value (kept within Minimum..Maximum); when it changes, raises Scroll with
    ''' ScrollType (only for a move by the mouse or keys, as a track bar does) and then
    ''' ValueChanged.
    ''' </summary>
    Private Sub SetValue(ByVal NewValue As Integer, ByVal ScrollType As ScrollEventType, Optional ByVal UserMove As Boolean = True)
        Dim OldValue As Integer = mValue

        If NewValue < mMinimum Then NewValue = mMinimum
        If NewValue > mMaximum Then NewValue = mMaximum
        If NewValue = OldValue Then Exit Sub

        mValue = NewValue
        Invalidate()
        If UserMove Then RaiseEvent Scroll(Me, New ScrollEventArgs(ScrollType, OldValue, NewValue))
        RaiseEvent ValueChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Left edge of the thumb for the current value.
    ''' </summary>
    Private Function ThumbLeft() As Integer
        Dim Track As Integer = Math.Max(ClientSize.Width - mThumbSize, 0)

        If mMaximum = mMinimum Then Return 0
        Return CInt(Math.Round(CDbl(mValue - mMinimum) / (mMaximum - mMinimum) * Track))
    End Function

    ''' <summary>
    ''' The value whose thumb is centred on X.
    ''' </summary>
    Private Function ValueAt(ByVal X As Integer) As Integer
        Dim Track As Integer = ClientSize.Width - mThumbSize

        If Track <= 0 Then Return mMinimum
        Return mMinimum + CInt(Math.Round(CDbl(X - mThumbSize / 2) / Track * (mMaximum - mMinimum)))
    End Function

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button = MouseButtons.Left Then
            If CanFocus Then Focus()
            Capture = True
            SetValue(ValueAt(e.X), ScrollEventType.ThumbTrack)
        End If
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If e.Button = MouseButtons.Left Then SetValue(ValueAt(e.X), ScrollEventType.ThumbTrack)
    End Sub

    Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
        MyBase.OnMouseWheel(e)
        Dim Stepsize As Integer = Math.Max((mMaximum - mMinimum) \ mMouseWheelBarPartitions, 1)
        SetValue(mValue + Stepsize * (e.Delta \ SystemInformation.MouseWheelScrollDelta),
                 If(e.Delta > 0, ScrollEventType.SmallIncrement, ScrollEventType.SmallDecrement))
    End Sub

    Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
                Return True
        End Select
        Return MyBase.IsInputKey(keyData)
    End Function

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        Select Case e.KeyCode
            Case Keys.Left, Keys.Down
                SetValue(mValue - CInt(mSmallChange), ScrollEventType.SmallDecrement)
            Case Keys.Right, Keys.Up
                SetValue(mValue + CInt(mSmallChange), ScrollEventType.SmallIncrement)
            Case Keys.PageDown
                SetValue(mValue - CInt(mLargeChange), ScrollEventType.LargeDecrement)
            Case Keys.PageUp
                SetValue(mValue + CInt(mLargeChange), ScrollEventType.LargeIncrement)
            Case Keys.Home
                SetValue(mMinimum, ScrollEventType.First)
            Case Keys.End
                SetValue(mMaximum, ScrollEventType.Last)
        End Select
    End Sub

    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        MyBase.OnEnabledChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)
        MyBase.OnLostFocus(e)
        Invalidate()
    End Sub

#End Region

#Region "Drawing"

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        Dim g As System.Drawing.Graphics = e.Graphics
        Dim h As Integer = ClientSize.Height
        Dim BarHeight As Integer = Math.Max(h \ 3, 2)
        Dim Half As Integer = mThumbSize \ 2
        Dim BarRect As New Rectangle(Half, (h - BarHeight) \ 2, Math.Max(ClientSize.Width - mThumbSize, 1), BarHeight)
        Dim ThumbRect As New Rectangle(ThumbLeft(), 0, Math.Max(mThumbSize - 1, 1), Math.Max(h - 1, 1))
        Dim ElapsedRect As New Rectangle(BarRect.Left, BarRect.Top, Math.Max(ThumbRect.Left + Half - BarRect.Left, 0), BarRect.Height)
        Dim ElapsedInner As Color = mColorElapsedInner
        Dim ElapsedOuter As Color = mColorElapsedOuter

        If Not Enabled Then
            ElapsedInner = SystemColors.ControlDark
            ElapsedOuter = SystemColors.ControlDark
        End If

        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        FillShape(g, BarRect, mBorderRoundRectSize, mColorBarOuter, mColorBarInner, mColorBarPen)
        If ElapsedRect.Width > 0 Then FillShape(g, ElapsedRect, mBorderRoundRectSize, ElapsedOuter, ElapsedInner, mColorBarPen)
        FillShape(g, ThumbRect, mThumbRoundRectSize, mColorThumbOuter, mColorThumbInner, mColorThumbPen)

        If Focused AndAlso ShowFocusCues Then ControlPaint.DrawFocusRectangle(g, ClientRectangle)
    End Sub

    ''' <summary>
    ''' Fills Rect from OuterColor at the top to InnerColor at the middle and back, and outlines
    ''' it with PenColor; corners are rounded by Corner when it is larger than 1.
    ''' </summary>
    Private Sub FillShape(ByVal g As System.Drawing.Graphics, ByVal Rect As Rectangle, ByVal Corner As Size,
                          ByVal OuterColor As Color, ByVal InnerColor As Color, ByVal PenColor As Color)
        If Rect.Width <= 0 OrElse Rect.Height <= 0 Then Exit Sub

        Using Path As Drawing2D.GraphicsPath = ShapePath(Rect, Corner)
            Using Fill As New Drawing2D.LinearGradientBrush(New Rectangle(Rect.X, Rect.Y - 1, Rect.Width, Rect.Height + 2), OuterColor, InnerColor, Drawing2D.LinearGradientMode.Vertical)
                Dim Blend As New Drawing2D.Blend(3)
                Blend.Positions = New Single() {0.0F, 0.5F, 1.0F}
                Blend.Factors = New Single() {0.0F, 1.0F, 0.0F}
                Fill.Blend = Blend
                g.FillPath(Fill, Path)
            End Using
            Using Outline As New Pen(PenColor)
                g.DrawPath(Outline, Path)
            End Using
        End Using
    End Sub

    Private Function ShapePath(ByVal Rect As Rectangle, ByVal Corner As Size) As Drawing2D.GraphicsPath
        Dim Path As New Drawing2D.GraphicsPath
        Dim w As Integer = Math.Min(Corner.Width, Rect.Width)
        Dim h As Integer = Math.Min(Corner.Height, Rect.Height)

        If w <= 1 OrElse h <= 1 Then
            Path.AddRectangle(Rect)
        Else
            Path.AddArc(Rect.Left, Rect.Top, w, h, 180, 90)
            Path.AddArc(Rect.Right - w, Rect.Top, w, h, 270, 90)
            Path.AddArc(Rect.Right - w, Rect.Bottom - h, w, h, 0, 90)
            Path.AddArc(Rect.Left, Rect.Bottom - h, w, h, 90, 90)
            Path.CloseFigure()
        End If
        Return Path
    End Function

#End Region

End Class
