''' <summary>
''' A panel that paints its own gradient background, a two-tone border and a caption, either
''' horizontal or rotated a quarter turn. OnPaintBackground fills the gradient through
''' PaintPanelBack, picking the hover or normal colours from the MouseOver flag, and then draws the
''' border lines through PaintBorders. OnPaint then draws the caption with PaintText, or with
''' PaintTextUpOrDown when the text direction is vertical. Mouse enter and hover on the panel or on
''' any added child set MouseOver, and leaving the panel clears it; each change invalidates the
''' panel so the background is repainted. Setting Orientation changes the text direction, alignment
''' and gradient angle together and resizes the panel to fit the caption.
''' </summary>
Friend Class AFTPanel : Inherits System.Windows.Forms.Panel


#Region "   Variables   "

  ''' <summary>
  ''' Chooses how PaintBorders places the light line against the dark one. PictureFrame keeps the
  ''' light lines inside the dark outer frame. DropShadow moves the dark right and bottom lines in
  ''' by one pixel, so the light line lies outside them on those sides. FixedSingle applies no
  ''' offsets.
  ''' </summary>
  Friend Enum FrameStyleEnum
    PictureFrame
    DropShadow
    FixedSingle
  End Enum

  ''' <summary>
  ''' DropShadow is enum value 1, which matches the DefaultValue(1) on FrameStyle.
  ''' </summary>
  Private mFrameStyle As FrameStyleEnum = FrameStyleEnum.DropShadow

  Private mTextAlign As System.Drawing.ContentAlignment = ContentAlignment.MiddleLeft
  Private mBorderTop As Boolean = True
  Private mBorderBottom As Boolean = True
  Private mBorderRight As Boolean = True
  Private mBorderLeft As Boolean = True

  Private mOrientation As System.Windows.Forms.ToolStripTextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
  ''' <summary>
  ''' When True, PaintBorders draws only the dark outer line on each side and skips the light inner
  ''' line.
  ''' </summary>
  Private mBorderColorDarkOnly As Boolean = False
  Private mTextDirection As System.Windows.Forms.ToolStripTextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
  ''' <summary>
  ''' Angle in degrees passed to LinearGradientBrush. At 90 the light colour is at the top and the
  ''' dark colour at the bottom.
  ''' </summary>
  Private mGradientAngle As Single = 90

  Private mGradientButtonHoverLight As System.Drawing.Color = System.Drawing.SystemColors.Control
  Private mGradientButtonHoverDark As System.Drawing.Color = System.Drawing.SystemColors.Control
  Private mGradientButtonNormalLight As System.Drawing.Color = System.Drawing.SystemColors.Control
  Private mGradientButtonNormalDark As System.Drawing.Color = System.Drawing.SystemColors.Control
  ''' <summary>
  ''' Has no initializer, so it starts as Color.Empty. PaintBorders then derives the dark border
  ''' from the parent's BackColor.
  ''' </summary>
  Private mBorderColorDark As Color
  ''' <summary>
  ''' Starts as a real colour, so the parent-derived light fallback in PaintBorders applies only
  ''' after this is set to Color.Empty.
  ''' </summary>
  Private mBorderColorLight As Color = System.Drawing.SystemColors.Window
#End Region

#Region "   Properties   "

  <System.ComponentModel.Category("_AFT"), System.ComponentModel.DefaultValue(1)> _
  Friend Property FrameStyle() As FrameStyleEnum
    Get
      Return mFrameStyle
    End Get
    Set(ByVal value As FrameStyleEnum)
      mFrameStyle = value
    End Set
  End Property

  ''' <summary>
  ''' 16 is the numeric value of ContentAlignment.MiddleLeft, the field's initial value.
  ''' </summary>
  <System.ComponentModel.DefaultValue(16), System.ComponentModel.Category("_AFT")> _
  Friend Property TextAlign() As System.Drawing.ContentAlignment
    Get
      Return mTextAlign
    End Get
    Set(ByVal value As System.Drawing.ContentAlignment)
      mTextAlign = value
    End Set
  End Property

  <System.ComponentModel.Category("_AFT"), System.ComponentModel.DefaultValue(1)> _
  Friend Property Orientation() As System.Windows.Forms.ToolStripTextDirection
    Get
      Return mOrientation
    End Get
    Set(ByVal value As System.Windows.Forms.ToolStripTextDirection)
      ' Measures the caption with the current font before the switch, so the new size is based on
      ' the text as it is now.
      Dim g As System.Drawing.Graphics = CreateGraphics()
      Dim t As System.Drawing.SizeF

      t = g.MeasureString(Text, Me.Font)
      g.Dispose()

      Select Case value

        ' Inherit is handled exactly like Horizontal, both here and in OnPaint.
        Case System.Windows.Forms.ToolStripTextDirection.Horizontal, _
                                          System.Windows.Forms.ToolStripTextDirection.Inherit

          Me.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
          Me.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
          Me.GradientAngle = 90

          ' The width allows twice the text width plus the horizontal padding. Example: text 40 by
          ' 13 with padding 3 on every side gives a width of 3+3+40+40 = 86 and a height of 3+3+13
          ' = 19.
          Me.Width = Me.Padding.Left + Me.Padding.Right + t.Width + t.Width
          Me.Height = Me.Padding.Top + Me.Padding.Bottom + t.Height

        Case System.Windows.Forms.ToolStripTextDirection.Vertical270

          Me.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
          Me.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270
          ' Angle 0 runs the gradient from light on the left to dark on the right, which is top to
          ' bottom for text read bottom to top.
          Me.GradientAngle = 0

          ' For vertical text the roles swap: the text height sets the width, and twice the text
          ' width sets the height.
          Me.Width = Me.Padding.Left + Me.Padding.Right + t.Height
          Me.Height = Me.Padding.Top + Me.Padding.Bottom + t.Width + t.Width

        Case System.Windows.Forms.ToolStripTextDirection.Vertical90


          Me.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
          Me.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical90

          ' Angle 180 runs the gradient from light on the right to dark on the left, which is top
          ' to bottom for text read top to bottom.
          Me.GradientAngle = 180

          Me.Width = Me.Padding.Left + Me.Padding.Right + t.Height
          Me.Height = Me.Padding.Top + Me.Padding.Bottom + t.Width + t.Width

      End Select

      ' Stored last, after the dependent properties have been set and the panel resized.
      mOrientation = value

    End Set
  End Property

  <System.ComponentModel.Category("_AFT"), System.ComponentModel.DefaultValue(True)> _
  Friend Property BorderShowTop() As Boolean
    Get
      Return mBorderTop
    End Get
    Set(ByVal value As Boolean)
      mBorderTop = value
    End Set
  End Property

  <System.ComponentModel.Category("_AFT"), System.ComponentModel.DefaultValue(False)> _
  Friend Property BorderColorShowDarkOnly() As Boolean
    Get
      Return mBorderColorDarkOnly
    End Get
    Set(ByVal value As Boolean)
      mBorderColorDarkOnly = value
    End Set
  End Property

  <System.ComponentModel.Category("_AFT"), System.ComponentModel.DefaultValue(True)> _
  Friend Property BorderShowBottom() As Boolean
    Get
      Return mBorderBottom
    End Get
    Set(ByVal value As Boolean)
      mBorderBottom = value
    End Set
  End Property

  <System.ComponentModel.Category("_AFT"), System.ComponentModel.DefaultValue(True)> _
  Friend Property BorderShowLeft() As Boolean
    Get
      Return mBorderLeft
    End Get
    Set(ByVal value As Boolean)
      mBorderLeft = value
    End Set
  End Property

  <System.ComponentModel.Category("_AFT"), System.ComponentModel.DefaultValue(True)> _
  Friend Property BorderShowRight() As Boolean
    Get
      Return mBorderRight
    End Get
    Set(ByVal value As Boolean)
      mBorderRight = value
    End Set
  End Property

  <System.ComponentModel.Category("_AFT"), System.ComponentModel.DefaultValue(1)> _
  Friend Property TextDirection() As System.Windows.Forms.ToolStripTextDirection
    Get
      Return mTextDirection
    End Get
    Set(ByVal value As System.Windows.Forms.ToolStripTextDirection)
      mTextDirection = value
    End Set
  End Property

  <System.ComponentModel.Category("_AFT"), System.ComponentModel.DefaultValue(90)> _
  Friend Property GradientAngle() As Single
    Get
      Return mGradientAngle
    End Get
    Set(ByVal Value As Single)
      ' Any angle outside 0 to 360 is replaced with 90. For example, 400 or -10 both become 90.
      If Value >= 0 And Value <= 360 Then
        mGradientAngle = Value
      Else
        mGradientAngle = 90
      End If
    End Set
  End Property

  <System.ComponentModel.Category("_AFT")> _
  Friend Property GradientButtonNormalLight() As Color
    Get
      Return mGradientButtonNormalLight
    End Get
    Set(ByVal value As Color)
      mGradientButtonNormalLight = value
    End Set
  End Property

  <System.ComponentModel.Category("_AFT")> _
  Friend Property GradientButtonNormalDark() As Color
    Get
      Return mGradientButtonNormalDark
    End Get
    Set(ByVal value As Color)
      mGradientButtonNormalDark = value
    End Set
  End Property

  <System.ComponentModel.Category("_AFT")> _
  Friend Property BorderColorLight() As Color
    Get
      Return mBorderColorLight
    End Get
    Set(ByVal value As Color)
      mBorderColorLight = value
    End Set
  End Property

  <System.ComponentModel.Category("_AFT")> _
  Friend Property BorderColorDark() As Color
    Get
      Return mBorderColorDark
    End Get
    Set(ByVal value As Color)
      mBorderColorDark = value
    End Set
  End Property

  <System.ComponentModel.Category("_AFT")> _
  Friend Property GradientButtonHoverLight() As Color
    Get
      Return mGradientButtonHoverLight
    End Get
    Set(ByVal value As Color)
      mGradientButtonHoverLight = value
    End Set
  End Property

  <System.ComponentModel.Category("_AFT")> _
  Friend Property GradientButtonHoverDark() As Color
    Get
      Return mGradientButtonHoverDark
    End Get
    Set(ByVal value As Color)
      mGradientButtonHoverDark = value
    End Set
  End Property
  <System.ComponentModel.Category("_AFT")> _
  Friend Overloads Property Caption() As String
    Get
      Return Me.Text
    End Get
    Set(ByVal value As String)
      ' Refresh repaints at once instead of waiting for a later invalidate, so the new caption
      ' shows immediately.
      Me.Text = value
      Me.Refresh()
    End Set
  End Property
#End Region

#Region "  New"
Public Sub New()
    MyBase.New()
    ' Double buffering keeps the full gradient, border and text repaint from flickering, since
    ' each hover change causes one.
    MyBase.DoubleBuffered = True
  End Sub

#End Region

#Region "   System Events   "

  Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
  
    ' The base background paint is not called, because the gradient covers the whole client area.
    ' Borders are drawn here so that the caption painted later in OnPaint lies on top of them.
    Me.PaintPanelBack(e, Me.MouseOver)
    Me.PaintBorders(e)
  End Sub

  ''' <summary>
  ''' The gradient and border coordinates depend on the current size, so any resize triggers a full
  ''' repaint.
  ''' </summary>
  Private Sub IVResize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
    Me.Invalidate()
  End Sub

  Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
    
    MyBase.OnPaint(e)
    ' Any exception raised while drawing the text is swallowed, so a failed text paint leaves the
    ' background and borders as they are.
    Try

      If Me.mTextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal Or Me.mTextDirection = System.Windows.Forms.ToolStripTextDirection.Inherit Then
        PaintText(e)
      Else
        PaintTextUpOrDown(e)
      End If

    Catch ex As Exception

    End Try

  End Sub

  ''' <summary>
  ''' Hooks each added child's enter and hover events, so pointing at a child keeps the panel drawn
  ''' in its hover colours.
  ''' </summary>
  Protected Overrides Sub OnControlAdded(ByVal e As System.Windows.Forms.ControlEventArgs)
    MyBase.OnControlAdded(e)
    AddHandler e.Control.MouseEnter, AddressOf ChildMouseEnter
    AddHandler e.Control.MouseHover, AddressOf ChildMouseHover
  End Sub

  Friend Sub ChildMouseEnter(ByVal o As Object, ByVal e As System.EventArgs)
    Me.MouseOver = True
    Me.Invalidate()
  End Sub
  Friend Sub ChildMouseHover(ByVal o As Object, ByVal e As System.EventArgs)
    Me.MouseOver = True
    Me.Invalidate()
  End Sub

  Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
    MyBase.OnMouseEnter(e)
    Me.MouseOver = True
    Me.Invalidate()
  End Sub

  Protected Overrides Sub OnMouseHover(ByVal e As System.EventArgs)
    MyBase.OnMouseHover(e)
    Me.MouseOver = True
    Me.Invalidate()
  End Sub

  Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
    MyBase.OnMouseLeave(e)
    Me.MouseOver = False
    Me.Invalidate()
  End Sub

#End Region


#Region " Paint my parts"

  ''' <summary>
  ''' Draws the caption rotated for Vertical270 or Vertical90, computing an origin (x, y) and then
  ''' translating and rotating the Graphics, so DrawString at (0, 0) lands in the aligned spot. In
  ''' the rotated frame the text's width runs along the panel's height and its height along the
  ''' panel's width.
  ''' </summary>
  Friend Sub PaintTextUpOrDown(ByVal e As System.Windows.Forms.PaintEventArgs)

    Dim transpColor As System.Drawing.Color = New System.Drawing.Color
    Dim penTransp As Pen = New Pen(transpColor, 0)
    Dim brushTransp As Brush = New SolidBrush(transpColor)
    Dim foreBrush As Brush = New SolidBrush(Me.ForeColor)

    MyBase.OnPaint(e) ' We get any calls from our rotating code
    Dim sizeStringToPrint As SizeF
    Dim w As Single = Me.Size.Width
    Dim h As Single = Me.Size.Height

    e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
    e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
    e.Graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic

    ' The pen and brush use a default Color whose alpha is zero, so these two calls leave the
    ' painted background visible.
    e.Graphics.DrawRectangle(penTransp, 0, 0, w, h)
    e.Graphics.FillRectangle(brushTransp, 0, 0, w, h)

    sizeStringToPrint = e.Graphics.MeasureString(Me.Text, Me.Font)

    Dim x, y As Single

    ' After rotating 270 degrees the text runs upward from the origin, filling screen x from x to
    ' x plus the text height, and screen y from y minus the text width up to y.
    If Me.TextDirection = System.Windows.Forms.ToolStripTextDirection.Vertical270 Then

      'x equals the width which is the string are printed horzonally
      x = 0
      'y equals the height of which the string are printed vertiacally
      y = h

      Select Case Me.TextAlign
        ' The Middle, Top and Bottom alignments choose the horizontal band: Middle centres it, Top
        ' puts it against the left padding, and Bottom puts it against the right padding.
        Case ContentAlignment.MiddleCenter, ContentAlignment.MiddleLeft, ContentAlignment.MiddleRight
          'get the center of the x axis for vertical writing
          x = (w / 2) - sizeStringToPrint.Height / 2
         
        Case ContentAlignment.TopCenter, ContentAlignment.TopLeft, ContentAlignment.TopRight
          'get the left mirror pading
          'mirror of .left is .right  .top is .left and .bottom is .top
           
          x = 0 + Me.Padding.Left

        Case ContentAlignment.BottomCenter, ContentAlignment.BottomLeft, ContentAlignment.BottomRight
          
          x = (w - sizeStringToPrint.Height) - Me.Padding.Right

      End Select

      ' The Left, Center and Right alignments choose the position along the height. Center
      ' example: h = 100 and text width 40 gives y = 100 - 30 = 70, so the text spans y 30 to 70.
      ' Right puts the text end at Padding.Top, and Left puts its start at h minus Padding.Bottom.
      Select Case Me.TextAlign

        Case ContentAlignment.MiddleCenter, _
        ContentAlignment.TopCenter, _
        ContentAlignment.BottomCenter
          
          y = y - (y - sizeStringToPrint.Width) / 2

        Case ContentAlignment.BottomRight, _
        ContentAlignment.MiddleRight, _
        ContentAlignment.TopRight
          
          y = y - (y - sizeStringToPrint.Width) + Me.Padding.Top

        Case ContentAlignment.BottomLeft, _
        ContentAlignment.MiddleLeft, _
        ContentAlignment.TopLeft

          y = y - Me.Padding.Bottom

      End Select


      e.Graphics.TranslateTransform(x, y)
      e.Graphics.RotateTransform(270.0F)


      e.Graphics.DrawString(Me.Text, Me.Font, foreBrush, 0, 0)


    Else
      ' This branch handles Vertical90, since OnPaint calls this method only for non-horizontal
      ' directions. After rotating 90 degrees the text runs downward, filling screen x from x
      ' minus the text height to x, and screen y from y to y plus the text width.
      x = 0
      y = 0

      Select Case Me.TextAlign
        ' Middle centres the text band horizontally. Top puts the band against the right padding,
        ' and Bottom puts it against the left padding.
        Case ContentAlignment.MiddleCenter, ContentAlignment.MiddleLeft, ContentAlignment.MiddleRight

          x = (w / 2) + (sizeStringToPrint.Height / 2)

        Case ContentAlignment.TopCenter, ContentAlignment.TopLeft, ContentAlignment.TopRight

          x = w - Me.Padding.Right

        Case ContentAlignment.BottomCenter, ContentAlignment.BottomLeft, ContentAlignment.BottomRight

          x = (sizeStringToPrint.Height) + Me.Padding.Left

      End Select

      ' Center gives y = (h - width) / 2. For example, h = 100 and width 40 gives y = 30. Right
      ' puts the text end on the bottom edge with no padding, and Left starts the text at
      ' Padding.Top.
      Select Case Me.TextAlign

        Case ContentAlignment.MiddleCenter, _
        ContentAlignment.TopCenter, _
        ContentAlignment.BottomCenter
          
          y = (h - sizeStringToPrint.Width) / 2

        Case ContentAlignment.BottomRight, _
        ContentAlignment.MiddleRight, _
        ContentAlignment.TopRight

          y = (h - sizeStringToPrint.Width)

        Case ContentAlignment.BottomLeft, _
        ContentAlignment.MiddleLeft, _
        ContentAlignment.TopLeft

          y = y + Me.Padding.Top

      End Select
      e.Graphics.TranslateTransform(x, y)
      e.Graphics.RotateTransform(90.0F)
      e.Graphics.DrawString(Me.Text, Me.Font, foreBrush, 0, 0, StringFormat.GenericTypographic)
    End If
    penTransp.Dispose()
    brushTransp.Dispose()
    foreBrush.Dispose()
  End Sub

  ''' <summary>
  ''' The gradient fills the whole client rectangle rather than just the clip area, so a partial
  ''' repaint lines up with the rest of the gradient. LinearGradientBrush needs a rectangle with
  ''' non-zero width and height.
  ''' </summary>
  Friend Sub PaintPanelBack(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal IsHovering As Boolean)

    Dim recGradientRect As System.Drawing.Rectangle = Me.ClientRectangle
    Dim brushColorBackground As System.Drawing.Brush
    Dim HoverColorDark As System.Drawing.Color
    Dim HoverColorLight As System.Drawing.Color
    Dim NormalColorDark As System.Drawing.Color
    Dim NormalColorLight As System.Drawing.Color

    e.Graphics.SetClip(e.ClipRectangle)

    HoverColorDark = Me.GradientButtonHoverDark
    HoverColorLight = Me.GradientButtonHoverLight
    NormalColorDark = Me.GradientButtonNormalDark
    NormalColorLight = Me.GradientButtonNormalLight

    ' Any gradient colour set to Color.Empty falls back to a shade of the parent's BackColor,
    ' which requires a parent at paint time. The hover dark shade uses a 0.25 darkening, and the
    ' normal dark shade uses ControlPaint.Dark's default amount.
    If Me.GradientButtonHoverDark.IsEmpty Then
      HoverColorDark = ControlPaint.Dark(Me.Parent.BackColor, 0.25)
    End If
    If Me.GradientButtonHoverLight.IsEmpty Then
      HoverColorLight = Me.Parent.BackColor
    End If
    If Me.GradientButtonNormalDark.IsEmpty Then
      NormalColorDark = ControlPaint.Dark(Me.Parent.BackColor)
    End If
    If Me.GradientButtonNormalLight.IsEmpty Then
      NormalColorLight = Me.Parent.BackColor
    End If

    If IsHovering Then
      brushColorBackground = New System.Drawing.Drawing2D.LinearGradientBrush(recGradientRect, HoverColorLight, HoverColorDark, mGradientAngle)
    Else
      brushColorBackground = New System.Drawing.Drawing2D.LinearGradientBrush(recGradientRect, NormalColorLight, NormalColorDark, mGradientAngle)
    End If

    e.Graphics.FillRectangle(brushColorBackground, recGradientRect)
    brushColorBackground.Dispose()

  End Sub

  ''' <summary>
  ''' Draws horizontal text inside the client rectangle shrunk by the padding. Each ContentAlignment
  ''' maps to a horizontal Alignment and a vertical LineAlignment: Left, Center and Right map to
  ''' Near, Center and Far, and Top, Middle and Bottom map to Near, Center and Far.
  ''' </summary>
  Friend Sub PaintText(ByVal e As System.Windows.Forms.PaintEventArgs)

    Dim Rectangle As System.Drawing.Rectangle = Me.ClientRectangle
    e.Graphics.SetClip(e.ClipRectangle)
    Try


      Dim bounds As New System.Drawing.Rectangle(Rectangle.X + Me.Padding.Left, Rectangle.Y + Me.Padding.Top, Rectangle.Width - Me.Padding.Left - Me.Padding.Right, Rectangle.Height - Me.Padding.Bottom - Me.Padding.Top)
      Dim textPrintFormat As New System.Drawing.StringFormat
      Select Case mTextAlign
        Case ContentAlignment.BottomCenter
          textPrintFormat.Alignment = System.Drawing.StringAlignment.Center
          textPrintFormat.LineAlignment = System.Drawing.StringAlignment.Far
        Case ContentAlignment.BottomLeft
          textPrintFormat.Alignment = System.Drawing.StringAlignment.Near
          textPrintFormat.LineAlignment = System.Drawing.StringAlignment.Far
        Case ContentAlignment.BottomRight
          textPrintFormat.Alignment = System.Drawing.StringAlignment.Far
          textPrintFormat.LineAlignment = System.Drawing.StringAlignment.Far

        Case ContentAlignment.MiddleCenter
          textPrintFormat.Alignment = System.Drawing.StringAlignment.Center
          textPrintFormat.LineAlignment = System.Drawing.StringAlignment.Center
        Case ContentAlignment.MiddleLeft
          textPrintFormat.Alignment = System.Drawing.StringAlignment.Near
          textPrintFormat.LineAlignment = System.Drawing.StringAlignment.Center
        Case ContentAlignment.MiddleRight
          textPrintFormat.Alignment = System.Drawing.StringAlignment.Far
          textPrintFormat.LineAlignment = System.Drawing.StringAlignment.Center
        Case ContentAlignment.TopCenter
          textPrintFormat.Alignment = System.Drawing.StringAlignment.Center
          textPrintFormat.LineAlignment = System.Drawing.StringAlignment.Near
        Case ContentAlignment.TopLeft
          textPrintFormat.Alignment = System.Drawing.StringAlignment.Near
          textPrintFormat.LineAlignment = System.Drawing.StringAlignment.Near

        Case ContentAlignment.TopRight
          textPrintFormat.Alignment = System.Drawing.StringAlignment.Far
          textPrintFormat.LineAlignment = System.Drawing.StringAlignment.Near
       
      End Select
      Using textBrush As New SolidBrush(Me.ForeColor)
        ' An empty caption is skipped, so nothing is drawn.
        If Me.Text.Length > 0 Then e.Graphics.DrawString(Me.Text, Me.Font, textBrush, bounds, textPrintFormat)
      End Using
      textPrintFormat.Dispose()
    Catch Ex As System.Exception


    End Try


  End Sub

  ''' <summary>
  ''' For each enabled side, draws a dark line on the outer pixel and, unless dark-only is set, a
  ''' light line next to it. Any exception, including a missing parent when an empty border colour
  ''' needs the parent's BackColor, is swallowed, and no border is drawn.
  ''' </summary>
  Friend Sub PaintBorders(ByVal e As System.Windows.Forms.PaintEventArgs)

    Try

      Dim penBorderColUp As System.Drawing.Pen
      Dim UpperRightPen As System.Drawing.Pen
      Dim BorderColorD As System.Drawing.Color
      Dim BorderColorL As System.Drawing.Color

      If mBorderColorDark.IsEmpty Then
        BorderColorD = ControlPaint.Dark(Me.Parent.BackColor)
      Else
        BorderColorD = mBorderColorDark
      End If

      If mBorderColorLight.IsEmpty Then
        BorderColorL = ControlPaint.Light(Me.Parent.BackColor)
      Else
        BorderColorL = mBorderColorLight
      End If

      penBorderColUp = New System.Drawing.Pen(BorderColorL)
      UpperRightPen = New System.Drawing.Pen(BorderColorD)
      ' One is subtracted because the last visible pixel column and row are Width - 1 and Height -
      ' 1.
      Dim panelWidthAdj As Integer = (Me.Width - 1)
      Dim panelHeightAdj As Integer = (Me.Height - 1)
      ' The p offsets shorten the light lines at their ends, and the d offsets move the dark right
      ' and bottom lines inward. All stay at zero for FixedSingle.
      Dim pLeft As Integer = 0, pTop As Integer = 0, pRight As Integer = 0, pBottom As Integer = 0
      Dim dRight As Integer = 0, dBottom As Integer = 0

      If mFrameStyle = FrameStyleEnum.PictureFrame Then
        If mBorderLeft Then pLeft = 1
        If mBorderTop Then pTop = 1
        If mBorderRight Then pRight = -1
        If mBorderBottom Then pBottom = -1
      ElseIf mFrameStyle = FrameStyleEnum.DropShadow Then
        If mBorderLeft Then pLeft = 1
        If mBorderTop Then pTop = 1
        If mBorderRight Then dRight = -1
        If mBorderBottom Then dBottom = -1
      End If

      If mBorderLeft Then
        e.Graphics.DrawLine(UpperRightPen, 0, 0, 0, panelHeightAdj + dBottom)
        If mBorderColorDarkOnly = False Then e.Graphics.DrawLine(penBorderColUp, 1, pTop, 1, panelHeightAdj + pBottom)
      End If
      If mBorderTop Then
        e.Graphics.DrawLine(UpperRightPen, 0, 0, panelWidthAdj + dRight, 0)
        If mBorderColorDarkOnly = False Then e.Graphics.DrawLine(penBorderColUp, pLeft, 1, panelWidthAdj + pRight, 1)
      End If
      If mBorderRight Then
        e.Graphics.DrawLine(UpperRightPen, panelWidthAdj + dRight, 0, panelWidthAdj + dRight, panelHeightAdj + dBottom)
        ' The light right line sits at panelWidthAdj - 1 - dRight. Example with Width 50 and
        ' DropShadow: the dark line is at x 48 and the light line at 49 - 1 + 1 = 49, outside it.
        ' With PictureFrame the dark line is at 49 and the light line at 48.
        If mBorderColorDarkOnly = False Then e.Graphics.DrawLine(penBorderColUp, panelWidthAdj - 1 - dRight, pTop, panelWidthAdj - 1 - dRight, panelHeightAdj + pBottom - dBottom)
      End If
      If mBorderBottom Then
        e.Graphics.DrawLine(UpperRightPen, 0, panelHeightAdj + dBottom, panelWidthAdj + dRight, panelHeightAdj + dBottom)
        If mBorderColorDarkOnly = False Then e.Graphics.DrawLine(penBorderColUp, pLeft, panelHeightAdj - 1 - dBottom, panelWidthAdj + pRight - dRight, panelHeightAdj - 1 - dBottom)
      End If
      penBorderColUp.Dispose()
      UpperRightPen.Dispose()

    Catch Ex As Exception

    End Try

  End Sub

#End Region

#Region "   Member Variables   "

  ''' <summary>
  ''' Set by the mouse handlers and read only by OnPaintBackground to choose between the hover and
  ''' normal gradient colours.
  ''' </summary>
  Private MouseOver As Boolean = False

#End Region

End Class 'AFTPanel
