' Stand-in for the AviFile wrapper (AviManager, VideoStream): writes an uncompressed AVI file in managed code instead of through avifil32.
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text

Namespace AviFile

    ''' <summary>An AVI file being written: one video stream of uncompressed 24-bit frames.</summary>
    Public Class AviManager

        Private ReadOnly mFile As FileStream
        Private mStream As VideoStream

        ''' <summary>Creates fileName; open = True (appending to an existing file) is not supported.</summary>
        Public Sub New(fileName As String, open As Boolean)
            If open Then Throw New NotSupportedException("Appending to an existing AVI file is not supported.")
            mFile = New FileStream(fileName, FileMode.Create, FileAccess.ReadWrite)
        End Sub

        ''' <summary>Starts the video stream with frameRate frames a second, sized and begun by firstFrame. Frames are stored uncompressed whatever isCompressed says.</summary>
        Public Function AddVideoStream(isCompressed As Boolean, frameRate As Double, firstFrame As Bitmap) As VideoStream
            ' The real AviManager keeps a list of streams and accepts further AddVideoStream
            ' calls. This stub holds a single VideoStream and throws on a second call.
            If mStream IsNot Nothing Then Throw New NotSupportedException("Only one video stream is supported.")
            If frameRate <= 0 Then Throw New ArgumentOutOfRangeException(NameOf(frameRate))
            ' With isCompressed = True, the real wrapper shows the Video for Windows
            ' compression-options dialog before it creates the stream. This stub shows no dialog:
            ' it writes 24-bit DIB frames and leaves no codec choice to the user.
            mStream = New VideoStream(mFile, frameRate, firstFrame.Width, firstFrame.Height)
            mStream.AddFrame(firstFrame)
            Return mStream
        End Function

        ''' <summary>Writes the index and headers and closes the file.</summary>
        Public Sub Close()
            If mStream IsNot Nothing Then mStream.Finish()
            mFile.Close()
        End Sub
    End Class

    ''' <summary>The video stream of an AVI file.</summary>
    Public Class VideoStream

        Private Const HeaderLength As Integer = 212
        Private ReadOnly mFile As FileStream
        Private ReadOnly mRate As Double
        Private ReadOnly mWidth As Integer
        Private ReadOnly mHeight As Integer
        Private ReadOnly mFrameSize As Integer
        Private ReadOnly mOffsets As New List(Of Integer)
        Private mFinished As Boolean

        Friend Sub New(file As FileStream, frameRate As Double, width As Integer, height As Integer)
            mFile = file
            mRate = frameRate
            mWidth = width
            mHeight = height
            mFrameSize = ((width * 3 + 3) \ 4) * 4 * height
            ' Room for the headers, then the 'movi' list whose sizes are filled in by Finish.
            mFile.Write(New Byte(HeaderLength + 12 - 1) {}, 0, HeaderLength + 12)
        End Sub

        Public ReadOnly Property Width As Integer
            Get
                Return mWidth
            End Get
        End Property

        Public ReadOnly Property Height As Integer
            Get
                Return mHeight
            End Get
        End Property

        Public ReadOnly Property CountFrames As Integer
            Get
                Return mOffsets.Count
            End Get
        End Property

        ''' <summary>Appends a frame; one of another size is scaled to the stream's size.</summary>
        Public Sub AddFrame(bmp As Bitmap)
            If mFinished Then Throw New InvalidOperationException("The stream is closed.")
            Using frame As New Bitmap(mWidth, mHeight, PixelFormat.Format24bppRgb)
                Using g As Graphics = Graphics.FromImage(frame)
                    g.DrawImage(bmp, New Rectangle(0, 0, mWidth, mHeight))
                End Using
                Dim data As BitmapData = frame.LockBits(New Rectangle(0, 0, mWidth, mHeight), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
                Dim rowLen As Integer = ((mWidth * 3 + 3) \ 4) * 4
                Dim bytes(mFrameSize - 1) As Byte
                Try
                    Dim row(rowLen - 1) As Byte
                    For y As Integer = 0 To mHeight - 1
                        ' AVI frames are stored bottom-up.
                        Runtime.InteropServices.Marshal.Copy(IntPtr.Add(data.Scan0, y * data.Stride), row, 0, Math.Min(rowLen, Math.Abs(data.Stride)))
                        Array.Copy(row, 0, bytes, (mHeight - 1 - y) * rowLen, rowLen)
                    Next
                Finally
                    frame.UnlockBits(data)
                End Try
                mOffsets.Add(CInt(mFile.Position) - (HeaderLength + 8))
                WriteFourCC("00db")
                WriteInt(mFrameSize)
                mFile.Write(bytes, 0, bytes.Length)
                If mFrameSize Mod 2 = 1 Then mFile.WriteByte(0)
            End Using
        End Sub

        Friend Sub Finish()
            If mFinished Then Return
            mFinished = True
            Dim moviEnd As Integer = CInt(mFile.Position)
            ' Index
            WriteFourCC("idx1")
            WriteInt(mOffsets.Count * 16)
            For Each off As Integer In mOffsets
                WriteFourCC("00db")
                WriteInt(&H10) ' key frame
                WriteInt(off)
                WriteInt(mFrameSize)
            Next
            Dim fileEnd As Integer = CInt(mFile.Position)
            Dim usPerFrame As Integer = CInt(Math.Round(1000000.0 / mRate))
            Dim scale As Integer = 1000
            Dim rate As Integer = CInt(Math.Round(mRate * scale))

            mFile.Position = 0
            WriteFourCC("RIFF") : WriteInt(fileEnd - 8) : WriteFourCC("AVI ")
            WriteFourCC("LIST") : WriteInt(192) : WriteFourCC("hdrl")
            WriteFourCC("avih") : WriteInt(56)
            WriteInt(usPerFrame)
            WriteInt(CInt(Math.Min(Integer.MaxValue, CLng(mFrameSize) * CLng(Math.Ceiling(mRate)))))
            WriteInt(0)
            WriteInt(&H10) ' has index
            WriteInt(mOffsets.Count)
            WriteInt(0)
            WriteInt(1)
            WriteInt(mFrameSize + 8)
            WriteInt(mWidth)
            WriteInt(mHeight)
            WriteInt(0) : WriteInt(0) : WriteInt(0) : WriteInt(0)
            WriteFourCC("LIST") : WriteInt(116) : WriteFourCC("strl")
            WriteFourCC("strh") : WriteInt(56)
            WriteFourCC("vids") : WriteFourCC("DIB ")
            WriteInt(0) ' flags
            WriteShort(0) : WriteShort(0) ' priority, language
            WriteInt(0) ' initial frames
            WriteInt(scale)
            WriteInt(rate)
            WriteInt(0) ' start
            WriteInt(mOffsets.Count)
            WriteInt(mFrameSize)
            WriteInt(-1) ' quality
            WriteInt(0) ' sample size
            WriteShort(0) : WriteShort(0) : WriteShort(CShort(mWidth)) : WriteShort(CShort(mHeight))
            WriteFourCC("strf") : WriteInt(40)
            WriteInt(40)
            WriteInt(mWidth)
            WriteInt(mHeight)
            WriteShort(1)
            WriteShort(24)
            WriteInt(0) ' uncompressed
            WriteInt(mFrameSize)
            WriteInt(0) : WriteInt(0) : WriteInt(0) : WriteInt(0)
            WriteFourCC("LIST") : WriteInt(moviEnd - (HeaderLength + 8)) : WriteFourCC("movi")
            mFile.Position = fileEnd
        End Sub

        Private Sub WriteFourCC(s As String)
            mFile.Write(Encoding.ASCII.GetBytes(s), 0, 4)
        End Sub

        Private Sub WriteInt(v As Integer)
            mFile.Write(BitConverter.GetBytes(v), 0, 4)
        End Sub

        Private Sub WriteShort(v As Short)
            mFile.Write(BitConverter.GetBytes(v), 0, 2)
        End Sub
    End Class

End Namespace
