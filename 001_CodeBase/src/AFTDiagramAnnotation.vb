' A GoDiagram node that draws a diagram note itself: a plain, elliptical or rounded box with an
' optional image and text. It is tied to a CAnnotation, which supplies the text alignment and
' image stretch settings, and to an AFTDiagramAnnotationLine connector. The line properties hold
' no state of their own; they read and write that line's pen, brush and arrowheads, so Line must
' be assigned before they are used. Paint draws the shape, then calls DrawBitmap, then draws the
' text, all inside Bounds; when the image keeps its aspect ratio, DrawBitmap may shrink the node.
' Any change to the bounds or location calls ALign on the line so it follows the note.
Imports Northwoods.Go
Imports Northwoods.Go.Draw
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid

<Serializable()> _
Friend Class AFTDiagramAnnotation
    Inherits GoNode
    ''' <summary>
    ''' Model object that Paint reads for ContentAlignment and DrawBitmap reads for ImageStretch and
    ''' ImageKeepAspect; while it is Nothing, text is centred and the image is not drawn.
    ''' </summary>
    Dim mAnnotation As CAnnotation
    Dim mLine As AFTDiagramAnnotationLine
    Dim mBorderStyle As System.Drawing.Drawing2D.DashStyle
    Dim mfont As Font
    Dim mImagePath As String
    Dim _Img As Image
    Dim mpadding As System.Windows.Forms.Padding
    Dim mBorderColor As Color
    Dim mTextColor As Color
    Dim mBackgroundColor As Color
    Dim mBorderWidth As Single
    Dim mBorderShow As Boolean
    Dim mShowText As Boolean
    ''' <summary>
    ''' Compared with AnnotationLineEnum.aEllipse and aRoundBox in Paint; any other value draws a
    ''' plain rectangle.
    ''' </summary>
    Dim mBorderShape As Integer
    ''' <summary>
    ''' Corner radius; Paint doubles it into the diameter that the rounded-rectangle helpers take.
    ''' </summary>
    Dim mBorderCornerRadius As Integer
    Dim mtext As String
    Dim _Multiline As Boolean


    Public Property Line() As AFTDiagramAnnotationLine
        Get
            Return mLine
        End Get
        Set(ByVal value As AFTDiagramAnnotationLine)
            mLine = value
        End Set
    End Property

    Public Property LineStyle() As Integer
        Get

            Return mLine.Pen.DashStyle
        End Get
        Set(ByVal value As Integer)
            ' A new Pen is built from the line's current colour and width, so only the dash style
            ' changes; the getter reads the style back from that pen as an Integer.
            Dim p As New Pen(mLine.PenColor, mLine.PenWidth)
            p.DashStyle = value
            mLine.Pen = p
        End Set
    End Property

    Public Property LineThickness() As Integer
        Get
            Return mLine.PenWidth
        End Get
        Set(ByVal value As Integer)
            mLine.PenWidth = value
        End Set
    End Property

    Public Property LineColor() As Color
        Get
            Return mLine.PenColor

        End Get
        Set(ByVal value As Color)
            ' Pen and brush get the same colour, so the stroke and whatever the line fills with
            ' its brush match.
            mLine.PenColor = value
            mLine.BrushColor = value
        End Set
    End Property

    ''' <summary>
    ''' The start arrow maps to the line's To end; ShowEndArrow maps to its From end.
    ''' </summary>
    Public Property ShowStartArrow() As Integer
        Get
            Return mLine.ToArrow
        End Get
        Set(ByVal value As Integer)
            mLine.ToArrow = value
        End Set
    End Property

    Public Property ShowEndArrow() As Integer
        Get
            Return mLine.FromArrow
        End Get
        Set(ByVal value As Integer)
            mLine.FromArrow = value
        End Set
    End Property

    ''' <summary>
    ''' One size value drives length, shaft length and width at both ends, each scaled by 3: setting
    ''' 4 stores 12 everywhere, and the getter returns 12 / 3 = 4. A length of 10 set elsewhere
    ''' reads back as 3, because the Double 3.33 is rounded to Integer.
    ''' </summary>
    Public Property ArrowSize() As Integer
        Get
            Return mLine.ToArrowLength / 3
        End Get
        Set(ByVal value As Integer)
            mLine.ToArrowLength = value * 3
            mLine.ToArrowShaftLength = value * 3
            mLine.ToArrowWidth = value * 3
            mLine.FromArrowLength = value * 3
            mLine.FromArrowShaftLength = value * 3
            mLine.FromArrowWidth = value * 3
        End Set
    End Property

    Public Property ArrowStyle() As Integer
        Get
            ' CInt(True) is -1 in Visual Basic, so Abs maps a filled arrow to 1 and an unfilled
            ' one to 0; only the To end is read, because the setter keeps both ends equal.
            Return Math.Abs(CInt(mLine.ToArrowFilled))
        End Get
        Set(ByVal value As Integer)
            ' Zero means hollow arrowheads and any other value means filled ones, always applied
            ' to both ends together.
            If value = 0 Then
                mLine.ToArrowFilled = False
                mLine.FromArrowFilled = False
            Else
                mLine.ToArrowFilled = True
                mLine.FromArrowFilled = True
            End If
        End Set
    End Property


    Public Property ArrowAngle() As Single
        Get
        End Get
        Set(ByVal value As Single)
        End Set
    End Property


    Public Property AFTAnnotation() As CAnnotation
        Get
            Return mAnnotation
        End Get
        Set(ByVal value As CAnnotation)
            mAnnotation = value
        End Set
    End Property

    Public Property ImagePath() As String
        Get
            Return mImagePath
        End Get
        Set(ByVal value As String)
            mImagePath = value
            ' A Nothing or blank path clears Img; otherwise the image is loaded here, once, rather
            ' than at each Paint.
            If mImagePath IsNot Nothing AndAlso mImagePath.Trim <> "" Then
                Try
                    Me.Img = New Bitmap(value)
                Catch
                    Try
                        ' If the full path fails, only its file name is retried under ProjectDir,
                        ' so a path ending in \logo.png becomes ProjectDir\logo.png. mImagePath
                        ' still keeps the path as given, and a second failure leaves no image.
                        Dim t() As String = value.Split("\"c)
                        Me.Img = New Bitmap(ProjectDir & "\" & t(t.Length - 1))
                    Catch ex As Exception
                        Me.Img = Nothing
                    End Try
                End Try
            Else
                Me.Img = Nothing
            End If
        End Set
    End Property

    Public Property Img() As Image
        Get
            Return _Img
        End Get
        Set(ByVal value As Image)
            _Img = value
        End Set
    End Property

    Public Property TextFont() As Font
        Get
            Return mfont
        End Get
        Set(ByVal value As Font)
            mfont = value
        End Set
    End Property

    Public Property borderStyle() As System.Drawing.Drawing2D.DashStyle
        Get
            Return mBorderStyle
        End Get
        Set(ByVal value As System.Drawing.Drawing2D.DashStyle)
            mBorderStyle = value
        End Set
    End Property

    Public Property Padding() As System.Windows.Forms.Padding
        Get
            Return mpadding
        End Get
        Set(ByVal value As System.Windows.Forms.Padding)
            mpadding = value
        End Set
    End Property
    Public Property borderColor() As Color
        Get
            Return mBorderColor
        End Get
        Set(ByVal value As Color)
            mBorderColor = value
        End Set
    End Property

    Public Property TextColor() As Color
        Get
            Return mTextColor
        End Get
        Set(ByVal value As Color)
            mTextColor = value
        End Set
    End Property

    Public Property BackgroundColor() As Color
        Get
            Return mBackgroundColor
        End Get
        Set(ByVal value As Color)
            mBackgroundColor = value
        End Set
    End Property

    Public Property BorderWidth() As Single
        Get
            Return mBorderWidth
        End Get
        Set(ByVal value As Single)
            mBorderWidth = value
        End Set
    End Property

    Public Property BorderShow() As Boolean
        Get
            Return mBorderShow
        End Get
        Set(ByVal value As Boolean)
            mBorderShow = value
        End Set
    End Property

    Public Property ShowText() As Boolean
        Get
            Return mShowText
        End Get
        Set(ByVal value As Boolean)
            mShowText = value
        End Set
    End Property

    Public Property BorderShape() As Integer
        Get
            Return mBorderShape
        End Get
        Set(ByVal value As Integer)
            mBorderShape = value
        End Set
    End Property


    Public Property BorderCornerRadius() As Integer
        Get
            Return mBorderCornerRadius
        End Get
        Set(ByVal value As Integer)
            mBorderCornerRadius = value
        End Set
    End Property

    Public Overrides Property Text() As String
        Get
            Return mtext
        End Get
        Set(ByVal value As String)
            mtext = value
        End Set
    End Property

    Private Property Multiline() As Boolean
        Get
            Return _Multiline
        End Get
        Set(ByVal value As Boolean)
            _Multiline = value
        End Set
    End Property


    ''' <summary>
    ''' The note has no child objects: it draws itself (Paint) and is picked anywhere in its box.
    ''' </summary>
    Public Sub New()
        PickableBackground = True
    End Sub

    ''' <summary>
    ''' Draws the note: with BorderShow its box (a rectangle, an ellipse or a box with corners of
    ''' radius BorderCornerRadius, by BorderShape) filled with BackgroundColor and edged in
    ''' borderColor, BorderWidth and borderStyle; then its image; then, with ShowText, its text in
    ''' TextFont and TextColor, placed by the annotation's ContentAlignment within the box (within
    ''' the rectangle inscribed in an ellipse).
    ''' </summary>
    Public Overrides Sub Paint(ByVal g As System.Drawing.Graphics, ByVal view As GoView)
        Dim r As RectangleF = Bounds
        Dim TextRect As RectangleF = r
        ' For an ellipse, text and image go into the rectangle inscribed in it, inset by half the
        ' border width, so they stay inside the curved edge; other shapes use the full bounds.
        If mBorderShape = AnnotationLineEnum.aEllipse Then TextRect = GetEllipseRectangle(r.X, r.Y, r.Width, r.Height, CInt(mBorderWidth))
        If mBorderShow Then
            Dim Edge As New Pen(mBorderColor, mBorderWidth)
            Edge.DashStyle = mBorderStyle
            Dim Fill As New SolidBrush(mBackgroundColor)
            Select Case mBorderShape
                Case AnnotationLineEnum.aEllipse
                    g.FillEllipse(Fill, r)
                    g.DrawEllipse(Edge, r)
                Case AnnotationLineEnum.aRoundBox
                    ' The box helpers take Integer coordinates, so the Single bounds are rounded
                    ' when passed.
                    FillRoundedRectangle(g, Fill, r.X, r.Y, r.Width, r.Height, mBorderCornerRadius * 2)
                    DrawRoundedRectangle(g, Edge, r.X, r.Y, r.Width, r.Height, mBorderCornerRadius * 2)
                Case Else
                    g.FillRectangle(Fill, r)
                    g.DrawRectangle(Edge, r.X, r.Y, r.Width, r.Height)
            End Select
        End If
        ' The image is drawn whether or not the border is shown, after the fill so the fill does
        ' not cover it.
        DrawBitmap(g, TextRect)
        ' A Nothing text compares equal to "" in Visual Basic, so it is skipped like an empty one.
        If mShowText And mfont IsNot Nothing And mtext <> "" Then
            Dim Format As New StringFormat
            Dim Align As Integer = If(mAnnotation Is Nothing, System.Drawing.ContentAlignment.MiddleCenter, mAnnotation.ContentAlignment)
            ' ContentAlignment runs 1, 2, 4 (left, centre, right) in the top row, times 16 in the
            ' middle row and 256 in the bottom row: row and column give Near, Center or Far.
            Dim Row As Integer = If(Align < 16, 0, If(Align < 256, 1, 2))
            Format.LineAlignment = CType(Row, StringAlignment)
            ' Dividing by 16^Row leaves 1, 2 or 4, whose base-2 log is 0, 1 or 2 (Near, Center,
            ' Far). For example, BottomRight = 1024 gives Row 2 and 1024 / 256 = 4, so Far and
            ' Far; MiddleCenter = 32 gives Row 1 and 2, so Center and Center.
            Format.Alignment = CType(Math.Log(Align / 16 ^ Row, 2), StringAlignment)
            g.DrawString(mtext, mfont, New SolidBrush(mTextColor), TextRect, Format)
        End If
    End Sub

    ''' <summary>
    ''' The node has no child parts, so it is itself the object that is selected and resized.
    ''' </summary>
    Public Overrides ReadOnly Property SelectionObject() As GoObject
        Get
            Return Me
        End Get
    End Property

    Public Overrides Sub AddSelectionHandles(ByVal sel As GoSelection, ByVal selectedObj As GoObject)
        ' Handles are always built around the node itself, whichever object the selection passes
        ' in.
        MyBase.AddSelectionHandles(sel, Me)
    End Sub

    ''' <summary>
    ''' Each Single is rounded to Integer with Visual Basic's implicit conversion, which rounds
    ''' halves to even: 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Public Function TOrectangle(ByVal rect As RectangleF) As Rectangle
        Dim mrect As New Rectangle(rect.X, rect.Y, rect.Width, rect.Height)
        TOrectangle = mrect
    End Function

    ''' <summary>
    ''' Any exception, such as a missing AFTAnnotation, is swallowed, so a bad image never stops the
    ''' rest of Paint.
    ''' </summary>
    Public Sub DrawBitmap(ByVal g As System.Drawing.Graphics, ByVal imgrect As RectangleF)
        Try
            Try
                If Not Me.Img Is Nothing Then
                    If Me.AFTAnnotation.ImageStretch Then
                        If Me.AFTAnnotation.ImageKeepAspect Then
                            Dim ratio As Single
                            ratio = imgrect.Height / Me.Img.Height
                            Dim nw As Single
                            nw = Me.Img.Width * ratio
                            ' The image is first scaled to the height. If it is then narrower than
                            ' the target, the height fits; otherwise the width governs. For
                            ' example, image 100x100 into 200x100: ratio 1, width 100 < 200, so
                            ' the draw width becomes 100.
                            If nw < imgrect.Width Then
                                ratio = imgrect.Height / Me.Img.Height
                                Dim shiftx As Single
                                shiftx = imgrect.Width - (Me.Img.Width * ratio)
                                imgrect.Width = Me.Img.Width * ratio
                                ' The node is shrunk by the unused width so the box hugs the
                                ' image; changing Width changes the bounds, which realigns the
                                ' line through OnBoundsChanged. In the example, the node loses 100
                                ' in width.
                                If Me.Movable And Me.Selectable Then Me.Width = Me.Width - shiftx
                            Else
                                ' Image 400x100 into 200x100: 400 is not less than 200, so ratio =
                                ' 200 / 400 = 0.5, the drawn height is 50, and a movable,
                                ' selectable node loses 50 in height.
                                ratio = imgrect.Width / Me.Img.Width
                                Dim shifty As Single
                                shifty = imgrect.Height - (Me.Img.Height * ratio)
                                Dim nh As Single
                                nh = Me.Img.Height * ratio
                                imgrect.Height = nh
                                If Me.Movable And Me.Selectable Then Me.Height = Me.Height - shifty
                            End If
                            g.DrawImage(Me.Img, imgrect)
                        Else
                            g.DrawImage(Me.Img, imgrect)
                        End If
                    Else
                        ' Without stretching, the image keeps its pixel size from the node's
                        ' top-left corner, and anything outside imgrect is clipped away. For an
                        ' ellipse, that corner lies outside the inscribed rectangle, so the
                        ' image's corner is cut off.
                        g.SetClip(imgrect)
                        g.DrawImage(Me.Img, Me.Left, Me.Top, CSng(Me.Img.Width), CSng(Me.Img.Height))
                        g.ResetClip()
                    End If

                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try


    End Sub

    Private Function CropBitmap(ByRef bmp As Bitmap, ByVal rect As RectangleF) As Bitmap
        rect.X = 0
        rect.Y = 0
        If rect.Width > Me.Img.Width Then
            rect.Width = Me.Img.Width
            rect = Me.Img.GetBounds(Drawing.GraphicsUnit.Pixel)
        End If
        If rect.Height > Me.Img.Height Then
            rect.Height = Me.Img.Height
            rect = Me.Img.GetBounds(Drawing.GraphicsUnit.Pixel)
        End If
        Dim bm As Bitmap = bmp.Clone(rect, bmp.PixelFormat)
        CropBitmap = bm
    End Function

    ''' <summary>
    ''' Draws four quarter arcs in a diameter-sized square moved corner to corner (top-left,
    ''' top-right, bottom-right, bottom-left) and joins them with four straight sides. For box
    ''' 0,0,100,60 with diameter 20, the top side runs from x = 10 to 90 and the right side from y =
    ''' 10 to 50.
    ''' </summary>
    Public Sub DrawRoundedRectangle(ByVal objGraphics As System.Drawing.Graphics, ByVal p As Pen, ByVal m_intxAxis As Integer, ByVal m_intyAxis As Integer, _
                                     ByVal m_intWidth As Integer, ByVal m_intHeight As Integer, ByVal m_diameter As Integer)
        Dim r As New RectangleF(m_intxAxis, m_intyAxis, m_intWidth, m_intHeight)
        Dim r2 As New RectangleF(r.Location, New SizeF(m_diameter, m_diameter))
        objGraphics.DrawArc(p, r2, 180, 90) 'topleft
        objGraphics.DrawLine(p, CSng(m_intxAxis + m_diameter / 2), CSng(m_intyAxis), m_intxAxis + CSng(m_intWidth - m_diameter / 2), CSng(m_intyAxis)) 'top
        'set rectangle top right
        r2.X = r.Right - m_diameter
        ' GDI+ angles run clockwise from the positive x axis, so 270 to 360 is the top-right
        ' quarter.
        objGraphics.DrawArc(p, r2, 270, 90) ' topright
        objGraphics.DrawLine(p, m_intxAxis + m_intWidth, m_intyAxis + CInt(m_diameter / 2), m_intxAxis + m_intWidth, m_intyAxis + m_intHeight - CInt(m_diameter / 2)) 'right
        'set rectangle bottom right
        r2.Y = r.Bottom - m_diameter
        objGraphics.DrawArc(p, r2, 0, 90) ' bottomright
        objGraphics.DrawLine(p, m_intxAxis + CInt(m_diameter / 2), m_intyAxis + m_intHeight, m_intxAxis + m_intWidth - CInt(m_diameter / 2), m_intyAxis + m_intHeight) 'bottom
        'set rectangle bottom left
        r2.X = r.Left
        objGraphics.DrawArc(p, r2, 90, 90) ' bottomleft
        objGraphics.DrawLine(p, m_intxAxis, m_intyAxis + CInt(m_diameter / 2), m_intxAxis, m_intyAxis + m_intHeight - CInt(m_diameter / 2)) 'left
    End Sub

    ''' <summary>
    ''' Fills a cross of two rectangles, then a quarter pie in each corner square, moved in the same
    ''' order as in DrawRoundedRectangle.
    ''' </summary>
    Public Sub FillRoundedRectangle(ByVal objGraphics As System.Drawing.Graphics, ByVal b As Brush, ByVal m_intxAxis As Integer, ByVal m_intyAxis As Integer, _
                                    ByVal m_intWidth As Integer, ByVal m_intHeight As Integer, ByVal m_diameter As Integer)

        Dim r As New RectangleF(m_intxAxis, m_intyAxis, m_intWidth, m_intHeight)
        Dim r2 As New RectangleF(r.Location, New SizeF(m_diameter, m_diameter))

        ' For box 0,0,100,60 with diameter 20, the tall rectangle spans x = 9 to 90 and the wide
        ' one y = 9 to 50. Each starts one unit early so it overlaps the pies on that side.
        objGraphics.FillRectangle(b, CSng(r.Left + m_diameter / 2) - 1, r.Top, r.Width - m_diameter + 1, r.Height)
        objGraphics.FillRectangle(b, r.Left, CSng(r.Top + m_diameter / 2) - 1, r.Width, r.Height - m_diameter + 1)

        objGraphics.FillPie(b, r2.Left, r2.Top, r2.Width, r2.Height, 180, 90) ' topleft
        r2.X = r.Right - m_diameter
        objGraphics.FillPie(b, r2.Left, r2.Top, r2.Width, r2.Height, 270, 90) ' topright
        r2.Y = r.Bottom - m_diameter
        objGraphics.FillPie(b, r2.Left, r2.Top, r2.Width, r2.Height, 0, 90) ' bottomright
        r2.X = r.Left
        objGraphics.FillPie(b, r2.Left, r2.Top, r2.Width, r2.Height, 90, 90) ' bottomleft
    End Sub

    ''' <summary>
    ''' Returns the rectangle whose corners sit on the ellipse at 45 degrees, inset by half the
    ''' border on each side. For w = 200, h = 100, x = y = 0 and border 2: left = 100 x 0.2929 + 1 =
    ''' 30.29, width = 100 x 1.4142 - 2 = 139.42, top = 15.64, height = 68.71.
    ''' </summary>
    Friend Function GetEllipseRectangle(ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal borderWidth As Integer) As RectangleF
        Dim w2 As Single = w / 2
        Dim h2 As Single = h / 2
        ' 1 - 1/sqrt(2) is the gap from the bounding box to the 45-degree point, as a fraction of
        ' the half-axis; 2/sqrt(2) = sqrt(2) is the inscribed width per half-axis.
        Dim cos45 As Single = CSng(1 - (1 / Math.Sqrt(2)))
        Dim cos45_2 As Single = CSng(2 / Math.Sqrt(2))
        Return New RectangleF(CSng(w2 * cos45 + x + borderWidth / 2), CSng(h2 * cos45 + y + borderWidth / 2), CSng(w2 * cos45_2 - borderWidth), CSng(h2 * cos45_2 - borderWidth))
    End Function

    ''' <summary>
    ''' Moving or resizing the node realigns the connector line, once it has one: a note being
    ''' drawn on the workspace gets its line from CAnnotation when the annotation window closes.
    ''' </summary>
    Protected Overrides Sub OnBoundsChanged(ByVal old As System.Drawing.RectangleF)
        If Me.Line IsNot Nothing Then Me.Line.ALign()
        MyBase.OnBoundsChanged(old)
    End Sub

    Public Overrides Property Location() As PointF
        Get
            Return MyBase.Location
        End Get
        Set(ByVal value As PointF)
            MyBase.Location = value
            ' Unlike OnBoundsChanged, this calls ALign without checking Line for Nothing, so Line
            ' must be assigned before Location is set.
            Me.Line.ALign()
        End Set
    End Property

    Dim lastRect As RectangleF
End Class
