''' <summary>
''' The page set-up of one kind of printout: paper, orientation, margins and scaling, the frame
''' drawn round the printed area (none, single or double line) and the title box at the top or
''' bottom of the page, whose middle third holds BoxMiddleText and whose right third the picture
''' from ImagePath. ExportAs and Filename say where an export goes instead of the printer.
''' </summary>
Friend Class RENVEVIAPageConfig

    Public BoxPosition As PrinterForm.BoxPositionEnum = PrinterForm.BoxPositionEnum.Bottom
    Public BoxHeight As Integer = 100
    Public BoxMiddleText As String = ""
    Public BoxFont As Font
    Public StretchImage As Boolean
    Public LineCount As PrinterForm.LineCountEnum = PrinterForm.LineCountEnum.SingleLine
    Public LineStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
    Public LineWidth As Integer = 1
    Public LineColor As Color = Color.Black
    Public marginLeft As Integer = 75
    Public marginTop As Integer = 75
    Public marginRight As Integer = 75
    Public marginBottom As Integer = 75
    Public Scaling As Integer = 100
    Public Landscape As Boolean
    Public PaperKind As Printing.PaperKind = Printing.PaperKind.Letter
    Public ExportAs As PrinterMod.ExportEnum = PrinterMod.ExportEnum.none
    Public Filename As String = ""

    Private mImagePath As String = ""
    Private mImage As Image

    Public Sub New(ByVal Font As Font)
        BoxFont = Font
    End Sub

    ''' <summary>
    ''' Setting it loads the picture; a path that does not name a readable picture leaves Image
    ''' Nothing.
    ''' </summary>
    Public Property ImagePath As String
        Get
            Return mImagePath
        End Get
        Set(value As String)
            mImagePath = If(value, "")
            mImage = Nothing
            Try
                If mImagePath <> "" AndAlso IO.File.Exists(mImagePath) Then
                    Using Stored As Image = Image.FromFile(mImagePath)
                        mImage = New Bitmap(Stored)
                    End Using
                End If
            Catch ex As Exception
                mImage = Nothing
            End Try
        End Set
    End Property

    ' Setting it replaces the picture (Nothing removes it); the path stays as it was.
    Public Property Image As Image
        Get
            Return mImage
        End Get
        Set(value As Image)
            mImage = value
        End Set
    End Property

    Public Function Clone() As RENVEVIAPageConfig
        Dim c As RENVEVIAPageConfig = CType(MemberwiseClone(), RENVEVIAPageConfig)
        If mImage IsNot Nothing Then c.mImage = CType(mImage.Clone, Image)
        Return c
    End Function

    ''' <summary>
    ''' Draws the frame and the title box of one printed page round e.MarginBounds, the area the
    ''' content takes. The title box lies outside that area, above it (Top) or below it (Bottom).
    ''' Its left third says which page this is: column PageColumn and row PageRow (1-based) of a
    ''' printout PageColumns pages wide and PageRows high, printed at Scale.
    ''' </summary>
    Public Sub PaintPage(ByVal e As Printing.PrintPageEventArgs, ByVal PageColumn As Integer, ByVal PageRow As Integer,
                         ByVal PageColumns As Integer, ByVal PageRows As Integer, ByVal Scale As Single)
        Dim g As System.Drawing.Graphics = e.Graphics
        Dim Area As Rectangle = e.MarginBounds
        Dim Box As Rectangle = Rectangle.Empty
        Select Case BoxPosition
            Case PrinterForm.BoxPositionEnum.Top
                Box = New Rectangle(Area.Left, Area.Top - BoxHeight, Area.Width, BoxHeight)
            Case PrinterForm.BoxPositionEnum.Bottom
                Box = New Rectangle(Area.Left, Area.Bottom, Area.Width, BoxHeight)
        End Select
        Dim Frame As Rectangle = If(Box.IsEmpty, Area, Rectangle.Union(Area, Box))

        Using p As New Pen(LineColor, Math.Max(1, LineWidth))
            p.DashStyle = LineStyle
            If LineCount <> PrinterForm.LineCountEnum.None Then
                g.DrawRectangle(p, Frame)
                If LineCount = PrinterForm.LineCountEnum.DoubleLine Then
                    Dim Gap As Integer = Math.Max(1, LineWidth) + 2
                    g.DrawRectangle(p, Rectangle.Inflate(Frame, -Gap, -Gap))
                End If
            End If
            If Not Box.IsEmpty Then
                Dim Third As Integer = Box.Width \ 3
                Dim Edge As Integer = If(BoxPosition = PrinterForm.BoxPositionEnum.Top, Box.Bottom, Box.Top)
                g.DrawLine(p, Box.Left, Edge, Box.Right, Edge)
                g.DrawLine(p, Box.Left + Third, Box.Top, Box.Left + Third, Box.Bottom)
                g.DrawLine(p, Box.Left + 2 * Third, Box.Top, Box.Left + 2 * Third, Box.Bottom)

                Dim Font As Font = If(BoxFont, SystemFonts.DefaultFont)
                Dim Centre As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                Dim PageText As String = "Page " & PageColumn.ToString & "," & PageRow.ToString &
                    " of " & PageColumns.ToString & "x" & PageRows.ToString & ControlChars.CrLf &
                    "Scale " & Format(Scale * 100, "0") & "%" & ControlChars.CrLf & Now.ToShortDateString
                Using b As New SolidBrush(Color.Black)
                    g.DrawString(PageText, Font, b, New RectangleF(Box.Left, Box.Top, Third, Box.Height), Centre)
                    g.DrawString(BoxMiddleText, Font, b, New RectangleF(Box.Left + Third, Box.Top, Third, Box.Height), Centre)
                End Using

                If mImage IsNot Nothing Then
                    Dim Cell As New Rectangle(Box.Left + 2 * Third + 2, Box.Top + 2, Box.Width - 2 * Third - 4, Box.Height - 4)
                    If StretchImage Then
                        g.DrawImage(mImage, Cell)
                    Else
                        Dim f As Single = Math.Min(Cell.Width / CSng(mImage.Width), Cell.Height / CSng(mImage.Height))
                        Dim w As Integer = CInt(mImage.Width * f)
                        Dim h As Integer = CInt(mImage.Height * f)
                        g.DrawImage(mImage, Cell.Left + (Cell.Width - w) \ 2, Cell.Top + (Cell.Height - h) \ 2, w, h)
                    End If
                End If
            End If
        End Using
    End Sub

End Class
