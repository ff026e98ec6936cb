' Declares a Windows Forms Panel subclass that exposes a print-and-preview surface: document
' start, page and end calls, drawing primitives, text measurement, page layout and pen, brush and
' text settings. Every method and property body is empty. Functions therefore return their type's
' default (0, False or Nothing), getters return defaults and setters keep nothing. The class has
' no fields, so no state passes between members and no call order is enforced.
Namespace AXVSPrinter8Lib
Public Class AXVSPrinter
    Inherits System.Windows.Forms.Panel
    ''' <summary>
    ''' No RaiseEvent appears in this class, so handlers attached here are never invoked by its own
    ''' code.
    ''' </summary>
    Public Event NewPageEvent(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)

#Region "Methods"
    ''' <summary>
    ''' Returns 0 for any txt, including Nothing or an empty string, because no font measurement
    ''' takes place; TextHeight behaves the same way.
    ''' </summary>
    Public Function TextWidth(ByVal txt As String) As Single
    End Function

    Public Function TextHeight(ByVal txt As String) As Single
    End Function

    ''' <summary>
    ''' pds is never read and the result is False, so caller code that proceeds only on True never
    ''' proceeds.
    ''' </summary>
    Public Function PrintDialog(ByVal pds As CodeBase.VSPrinter8Lib.PrintDialogSettings) As Boolean      ' Open Print Dialog.
    End Function

    ''' <summary>
    ''' The coordinates are neither read nor validated, and X1, Y1, X2, Y2 and CurrentX/CurrentY are
    ''' not updated; DrawRectangle likewise returns False.
    ''' </summary>
    Public Function DrawLine(ByVal x As Single, ByVal y As Single, ByVal xx As Single, ByVal yy As Single) As Boolean       ' Draw Line.
    End Function


    Public Function DrawRectangle(ByVal x As Single, ByVal y As Single, ByVal xx As Single, ByVal yy As Single) As Boolean    ' Draw a Rectangle.
    End Function

    ''' <summary>
    ''' KillDoc and PrintDoc both return False and change nothing, so either can be called at any
    ''' point without effect.
    ''' </summary>
    Public Function KillDoc() As Boolean                     ' Stops Printing of Document.
    End Function

    Public Function PrintDoc() As Boolean                    ' Ends the Printing of Document.
    End Function

    ''' <summary>
    ''' No document state is opened here, so EndDoc, NewPage or PrintDoc called without a preceding
    ''' StartDoc behave exactly as they do after one.
    ''' </summary>
    Public Function StartDoc() As Boolean
    End Function

    Public Function EndDoc() As Boolean
    End Function

    Public Function NewPage() As Boolean
    End Function

    ''' <summary>
    ''' i is ignored, and an EndOverlay with no matching StartOverlay, or nested overlays, have no
    ''' effect.
    ''' </summary>
    Public Function StartOverlay(ByVal i As Integer) As Boolean
    End Function

    Public Function EndOverlay() As Boolean
    End Function

    ''' <summary>
    ''' Returns 0 because no display device is queried, so a pixel value multiplied by it gives 0
    ''' twips.
    ''' </summary>
    Public Function TwipsPerPixelX() As Single
    End Function

#End Region

#Region "Properties"
    ''' <summary>
    ''' The getter returns Nothing and an assigned message is not kept.
    ''' </summary>
    Public Property Err() As String                   ' Error Message.
        Get
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Property Orientation() As CodeBase.VSPrinter8Lib.OrientationSettings       ' Page Orientation.
        Get
        End Get
        Set(ByVal value As CodeBase.VSPrinter8Lib.OrientationSettings)
        End Set
    End Property

    Public Property PenStyle() As CodeBase.VSPrinter8Lib.PenStyleSettings       ' Pen Styles.
        Get
        End Get
        Set(ByVal value As CodeBase.VSPrinter8Lib.PenStyleSettings)
        End Set
    End Property

    Public Property CtlText() As String      ' Text to be printed.
        Get
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Property Paragraph() As String
        Get
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Property Polygon() As String
        Get
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Property Filename() As String        ' Text for name of file to be printed.
        Get
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Assigning an ActionSettings value starts no operation.
    ''' </summary>
    Public Property Action() As CodeBase.VSPrinter8Lib.ActionSettings
        Get
        End Get
        Set(ByVal value As CodeBase.VSPrinter8Lib.ActionSettings)
        End Set
    End Property

    ''' <summary>
    ''' The value is not checked against PageCount or CurrentPage, and it reads back as 0.
    ''' </summary>
    Public Property PreviewPage() As Integer
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property
    Public Property PageCount() As Integer
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Zoom is not clamped to ZoomMin/ZoomMax or rounded to ZoomStep, and all four read back as 0.
    ''' </summary>
    Public Property Zoom() As Integer
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property
    Public Property ZoomMin() As Integer
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property
    Public Property ZoomMax() As Integer
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property ZoomStep() As Integer
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property PenWidth() As Integer                        ' Pen Width.
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Nothing checks that the margins fit within the page. Every size reads 0, so a printable
    ''' width of PageWidth - MarginLeft - MarginRight works out to 0 - 0 - 0 = 0.
    ''' </summary>
    Public Property PageWidth() As Single                    ' Page Width.
        Get
        End Get
        Set(ByVal value As Single)
        End Set
    End Property

    Public Property MarginLeft() As Single                  ' Left Margin.
        Get
        End Get
        Set(ByVal value As Single)
        End Set
    End Property

    Public Property MarginRight() As Single                ' Right Margin.
        Get
        End Get
        Set(ByVal value As Single)
        End Set
    End Property

    Public Property MarginTop() As Single                              ' Top Margin.
        Get
        End Get
        Set(ByVal value As Single)
        End Set
    End Property

    ''' <summary>
    ''' These Integer pen positions are not linked to DrawLine's Single arguments.
    ''' </summary>
    Public Property X1() As Integer                    ' Pen Starting X Posistion.
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property Y1() As Integer                    ' Pen Starting Y Posistion.
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property X2() As Integer                    ' Pen Ending X Position.
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property Y2() As Integer                    ' Pen Ending Y Position.
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property CurrentPage() As Integer                   ' Page Number
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property
    Public Property BrushStyle() As Integer             ' Brush Styles.
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property MarginBottom() As Single               ' Bottom Margin.
        Get
        End Get
        Set(ByVal value As Single)
        End Set
    End Property

    Public Property PageHeight() As Single                ' Page Height.
        Get
        End Get
        Set(ByVal value As Single)
        End Set
    End Property
    Public Property Preview() As Boolean                  ' Display Print Preview.
        Get
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the default Color structure, Color.Empty, and the same holds for PenColor
    ''' and BrushColor.
    ''' </summary>
    Public Property TextColor() As System.Drawing.Color                     ' Color For Text. 
        Get
        End Get
        Set(ByVal value As System.Drawing.Color)
        End Set
    End Property

    Public Property PenColor() As Color                   ' Colour For Pen.
        Get
        End Get
        Set(ByVal value As Color)
        End Set
    End Property


    Public Property BrushColor() As Color               ' Colour For Brush.
        Get
        End Get
        Set(ByVal value As Color)
        End Set
    End Property


    ''' <summary>
    ''' This position is not advanced by drawing calls or by setting CtlText or Paragraph.
    ''' </summary>
    Public Property CurrentX() As Integer                     ' Pen Current X Position.
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property CurrentY() As Integer                     ' Pen Current Y Posistion.
        Get
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property
    ''' <summary>
    ''' The setter keeps no reference to the image, so disposing it stays with the caller, and the
    ''' getter returns Nothing.
    ''' </summary>
    Public Property Picture() As System.Drawing.Image
        Get
        End Get
        Set(ByVal value As System.Drawing.Image)
        End Set
    End Property

#End Region

End Class
End Namespace
