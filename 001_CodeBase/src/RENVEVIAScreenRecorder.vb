''' <summary>
''' Writes a movie from the frames (numbered PNG files, frame00001.png on) kept in a folder, with
''' the ffmpeg program when it can be found on the PATH. RecordStop ends the recording; the copies
''' are then encoded from the frames.
''' </summary>
Friend Class RENVEVIAScreenRecorder

    Private mFrameFolder As String
    Private mStopped As Boolean
    Private Const FramesPerSecond As Integer = 10

    Public Sub New(ByVal FrameFolder As String)
        mFrameFolder = FrameFolder
    End Sub

    Public ReadOnly Property Stopped As Boolean
        Get
            Return mStopped
        End Get
    End Property

    Public Sub RecordStop()
        mStopped = True
    End Sub

    ''' <summary>
    ''' The full name of ffmpeg found on the PATH, or "" when there is none.
    ''' </summary>
    Private Function FFMPEGPath() As String
        Dim Names() As String = {"ffmpeg", "ffmpeg.exe"}
        For Each Folder As String In (If(Environment.GetEnvironmentVariable("PATH"), "")).Split(IO.Path.PathSeparator)
            For Each Name As String In Names
                Try
                    Dim Full As String = IO.Path.Combine(Folder, Name)
                    If IO.File.Exists(Full) Then Return Full
                Catch ex As ArgumentException
                End Try
            Next
        Next
        Return ""
    End Function

    Public ReadOnly Property FFMPEGAvailable As Boolean
        Get
            Return FFMPEGPath() <> ""
        End Get
    End Property

    Private Sub Encode(ByVal FileName As String, ByVal CodecArguments As String)
        Dim Info As New ProcessStartInfo(FFMPEGPath(), "-y -framerate " & FramesPerSecond.ToString &
                                         " -i """ & IO.Path.Combine(mFrameFolder, "frame%05d.png") & """ " & CodecArguments & " """ & FileName & """")
        Info.UseShellExecute = False
        Info.CreateNoWindow = True
        Using p As Process = Process.Start(Info)
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New IO.IOException("ffmpeg could not write " & FileName)
        End Using
    End Sub

    ''' <summary>
    ''' An MP4 (H.264) movie of the frames.
    ''' </summary>
    Public Sub RecordCopy(ByVal FileName As String)
        Encode(FileName, "-c:v libx264 -pix_fmt yuv420p")
    End Sub

    ''' <summary>
    ''' A Windows Media movie of the frames.
    ''' </summary>
    Public Sub RecordCopyToWMV(ByVal FileName As String)
        Encode(FileName, "-c:v wmv2")
    End Sub

End Class
