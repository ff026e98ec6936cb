' Stand-in for ComponentOne C1Preview's PdfExporter: prints a PrintDocument's pages to images and writes them as a PDF.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text

Namespace C1.C1Preview.Export

    Public Class PdfExporter
        ''' <summary>
        ''' ShowOptions, EmbedTrueTypeFonts and UseCompression are only stored here: no options form
        ''' is shown, and each page becomes one JPEG image, so the file holds no text or fonts. C1's
        ''' exporter writes the page's text with its fonts.
        ''' </summary>
        Public Property ShowOptions As Boolean = True
        Public Property EmbedTrueTypeFonts As Boolean = True
        Public Property UseCompression As Boolean = True
        ' Opens the written file afterwards.
        Public Property Preview As Boolean
        Public Property Document As Object

        Public Sub Export(ByVal fileName As String)
            Dim doc As PrintDocument = TryCast(Document, PrintDocument)
            If doc Is Nothing Then Throw New InvalidOperationException("PdfExporter: Document is not a PrintDocument.")
            Dim pages As New List(Of PageImage)
            Dim saved As PrintController = doc.PrintController
            Dim pc As New PreviewPrintController
            Try
                doc.PrintController = pc
                doc.Print()
            Finally
                doc.PrintController = saved
            End Try
            For Each info As PreviewPageInfo In pc.GetPreviewPageInfo()
                pages.Add(RenderPage(info))
            Next
            WritePdf(fileName, pages)
            If Preview Then Process.Start(fileName)
        End Sub

        Private Class PageImage
            Public Jpeg As Byte()
            Public PixelWidth As Integer
            Public PixelHeight As Integer
            Public PointWidth As Double
            Public PointHeight As Double
        End Class

        ' Page size comes in hundredths of an inch; the page is drawn at 150 dpi.
        Private Shared Function RenderPage(ByVal info As PreviewPageInfo) As PageImage
            Const Dpi As Integer = 150
            Dim w As Integer = Math.Max(1, CInt(info.PhysicalSize.Width * Dpi / 100.0))
            Dim h As Integer = Math.Max(1, CInt(info.PhysicalSize.Height * Dpi / 100.0))
            Using bmp As New Bitmap(w, h)
                Using g As Graphics = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    g.DrawImage(info.Image, 0, 0, w, h)
                End Using
                Using ms As New MemoryStream
                    bmp.Save(ms, Imaging.ImageFormat.Jpeg)
                    Return New PageImage With {.Jpeg = ms.ToArray(), .PixelWidth = w, .PixelHeight = h,
                                               .PointWidth = info.PhysicalSize.Width * 0.72, .PointHeight = info.PhysicalSize.Height * 0.72}
                End Using
            End Using
        End Function

        ' One page object, one content stream and one JPEG image object for each page.
        Private Shared Sub WritePdf(ByVal fileName As String, ByVal pages As List(Of PageImage))
            Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
            Using fs As New FileStream(fileName, FileMode.Create, FileAccess.Write)
                Dim offsets As New List(Of Long)
                Dim write As Action(Of String) = Sub(s)
                                                     Dim b As Byte() = Encoding.ASCII.GetBytes(s)
                                                     fs.Write(b, 0, b.Length)
                                                 End Sub
                write("%PDF-1.4" & vbLf)
                Dim n As Integer = pages.Count
                ' Objects: 1 catalog, 2 pages, then for page i: 3+3i page, 4+3i content, 5+3i image.
                offsets.Add(fs.Position)
                write("1 0 obj << /Type /Catalog /Pages 2 0 R >> endobj" & vbLf)
                offsets.Add(fs.Position)
                Dim kids As New StringBuilder
                For i As Integer = 0 To n - 1
                    kids.Append((3 + 3 * i).ToString(inv) & " 0 R ")
                Next
                write("2 0 obj << /Type /Pages /Kids [" & kids.ToString() & "] /Count " & n.ToString(inv) & " >> endobj" & vbLf)
                For i As Integer = 0 To n - 1
                    Dim p As PageImage = pages(i)
                    Dim pw As String = p.PointWidth.ToString("0.##", inv)
                    Dim ph As String = p.PointHeight.ToString("0.##", inv)
                    offsets.Add(fs.Position)
                    write((3 + 3 * i).ToString(inv) & " 0 obj << /Type /Page /Parent 2 0 R /MediaBox [0 0 " & pw & " " & ph & "] " &
                          "/Resources << /XObject << /Im0 " & (5 + 3 * i).ToString(inv) & " 0 R >> >> /Contents " & (4 + 3 * i).ToString(inv) & " 0 R >> endobj" & vbLf)
                    Dim content As String = "q " & pw & " 0 0 " & ph & " 0 0 cm /Im0 Do Q"
                    offsets.Add(fs.Position)
                    write((4 + 3 * i).ToString(inv) & " 0 obj << /Length " & content.Length.ToString(inv) & " >> stream" & vbLf & content & vbLf & "endstream endobj" & vbLf)
                    offsets.Add(fs.Position)
                    write((5 + 3 * i).ToString(inv) & " 0 obj << /Type /XObject /Subtype /Image /Width " & p.PixelWidth.ToString(inv) & " /Height " & p.PixelHeight.ToString(inv) &
                          " /ColorSpace /DeviceRGB /BitsPerComponent 8 /Filter /DCTDecode /Length " & p.Jpeg.Length.ToString(inv) & " >> stream" & vbLf)
                    fs.Write(p.Jpeg, 0, p.Jpeg.Length)
                    write(vbLf & "endstream endobj" & vbLf)
                Next
                Dim xref As Long = fs.Position
                write("xref" & vbLf & "0 " & (offsets.Count + 1).ToString(inv) & vbLf & "0000000000 65535 f " & vbLf)
                For Each o As Long In offsets
                    write(o.ToString("0000000000", inv) & " 00000 n " & vbLf)
                Next
                write("trailer << /Size " & (offsets.Count + 1).ToString(inv) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref.ToString(inv) & vbLf & "%%EOF" & vbLf)
            End Using
        End Sub
    End Class

End Namespace
