' Captures chart snapshots as numbered bitmaps in a temp folder and turns a recording into an MP4,
' WMV or AVI movie. It also holds helpers that set ranges, ticks, fonts, points and background on
' the GRA_Data chart, whose diagram may be an XYDiagram or a SwiftPlotDiagram. Saveimage is meant
' to be called once per frame, advancing AnimationBitmapCount, and WriteAVI later reads those
' files back by AnimationBitmapPrefix in sorted order. The axis accessor properties return a real
' axis, a detached axis or the dummyY2 placeholder, so the setters can write to them without
' checking. Most chart helpers swallow exceptions silently, so a failed change simply leaves the
' chart as it was.
Imports DevExpress.XtraCharts
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports System.IO
Imports C1.C1Zip
Imports Northwoods
Imports System.ComponentModel
Imports CodeBase.SharedStuff
Imports DevExpress.Spreadsheet
Imports System.Reflection

Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' WriteMovie reads GraphsAndChildren from this tiler to choose a default file name, so it must
    ''' be set before a movie is written.
    ''' </summary>
    Friend Property docGraphTiler As GraphTilerUC

    ''' <summary>
    ''' Writes one animation frame named prefix-NNNNNN.bmp, using a six-digit zero-padded counter so
    ''' a name sort gives frame order. For example, count 7 gives "-000007.bmp". Any failure is
    ''' swallowed, so a frame can be lost silently.
    ''' </summary>
    Private Sub Saveimage()
        Try
            Using image As System.Drawing.Image = GraphGetImage(System.Drawing.Imaging.ImageFormat.Png)
            ' The folder is created on first use and reused by later frames and by WriteAVI.
            If (Not System.IO.Directory.Exists(My.Computer.FileSystem.SpecialDirectories.Temp & "\AFTBitmaps")) Then
                System.IO.Directory.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.Temp & "\AFTBitmaps")
            End If
            image.Save(IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "AFTBitmaps", AnimationBitmapPrefix & "-" & Format(AnimationBitmapCount, "000000") & ".bmp"))
            ' The counter only advances after a successful save, so a failed frame leaves no gap
            ' in the numbering.
            AnimationBitmapCount = AnimationBitmapCount + 1
            End Using
        Catch xcp As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns a new bitmap that the caller owns and must dispose. The source image is only read.
    ''' With preserveAspectRatio the result fits inside size; without it, the image is stretched to
    ''' size exactly.
    ''' </summary>
    Public Shared Function ResizeImage(ByVal image As System.Drawing.Image, ByVal size As System.Drawing.Size, Optional ByVal preserveAspectRatio As Boolean = True) As System.Drawing.Image
        Dim newWidth As Int32
        Dim newHeight As Int32
        Dim newImage As System.Drawing.Image
        If preserveAspectRatio Then
            Dim originalWidth As Int32 = image.Width
            Dim originalHeight As Int32 = image.Height
            Dim percentWidth As Single = CSng(size.Width) / CSng(originalWidth)
            Dim percentHeight As Single = CSng(size.Height) / CSng(originalHeight)
            ' The smaller ratio is used so neither side overflows. For example, 800x600 into
            ' 400x400 gives ratios 0.5 and 0.667, so 0.5 is used and the result is 400x300.
            Dim percent As Single = If(percentHeight < percentWidth, percentHeight, percentWidth)
            newWidth = CInt(originalWidth * percent)
            newHeight = CInt(originalHeight * percent)
        Else
            newWidth = size.Width
            newHeight = size.Height
        End If
        newImage = New System.Drawing.Bitmap(newWidth, newHeight)
        Using graphicsHandle As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(newImage)
            ' Bilinear interpolation is used for both enlarging and shrinking.
            graphicsHandle.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBilinear
            graphicsHandle.DrawImage(image, 0, 0, newWidth, newHeight)
        End Using
        Return newImage
    End Function
    ''' <summary>
    ''' Stops the recorder, then lets the user save the recording as MP4 or WMV if FFMPEG is
    ''' available. It exits early, without resetting RecordAnimation, when there is no recorder or
    ''' it is already stopped. If FFMPEG is unavailable, nothing is written but RecordAnimation is
    ''' still cleared.
    ''' </summary>
    Private Sub WriteMovie()
        Dim Dummy As Boolean
        If recorder Is Nothing Then
            Exit Sub
        Else
            If recorder.Stopped = True Then Exit Sub
            recorder.RecordStop()
        End If
        If recorder.FFMPEGAvailable = True Then

            Try
                Dim dlg As New SaveFileDialog
                dlg.Filter = "MP4 Movie (*.mp4)|*.mp4|Windows Movie File (*.wmv)|*.wmv"
                ' The stored preference preselects the filter, compared case-insensitively.
                If COMPDATA.GeneralPref.GraphAnimationFilePreference.ToUpper = "WMV" Then
                    dlg.FilterIndex = 2
                Else
                    dlg.FilterIndex = 1
                End If

                ' With several graphs tiled a generic name is offered; otherwise the header text
                ' is made valid and its spaces are removed.
                If Me.docGraphTiler.GraphsAndChildren.Count > 1 Then
                    dlg.FileName = "Multiple Graphs"
                Else
                    dlg.FileName = CommonFiles.ReturnValid(Me.GraphHeader.Text).Replace(" ", "")
                End If
                If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The preference follows the chosen filter index, while the format actually
                    ' written is decided from the file name below.
                    If dlg.FilterIndex = 2 Then
                        COMPDATA.GeneralPref.GraphAnimationFilePreference = "WMV"
                    Else
                        COMPDATA.GeneralPref.GraphAnimationFilePreference = "MP4"
                    End If
                    Write_INI_GeneralPref()
                    Me.Cursor = Cursors.WaitCursor
                    ' Matching is a substring test on the upper-cased name, and MP4 is tested
                    ' first. A name containing neither ".MP4" nor ".WMV" writes nothing.
                    If CommonStrings.ToUpperAFT(dlg.FileName).Contains(".MP4") Then
                        recorder.RecordCopy(dlg.FileName)
                    ElseIf CommonStrings.ToUpperAFT(dlg.FileName).Contains(".WMV") Then
                        recorder.RecordCopyToWMV(dlg.FileName)
                    End If
                    Me.Cursor = Cursors.Default
                    If Dummy = True Then
                        MsgBox(dlg.FileName & " saved succesfully")
                    End If
                End If
            Catch ex As Exception
                ' Errors from the dialog or the copy are shown in full to the user rather than
                ' rethrown.
                MsgBox(ex.ToString)
            End Try
        End If
        RecordAnimation = False
    End Sub
    ''' <summary>
    ''' Builds an AVI at fn from every temp bitmap that starts with AnimationBitmapPrefix, in name
    ''' order, while a CancelForm shows progress. It returns True when all frames are added, and
    ''' False on cancel or on any error. A missing folder or no matching files raises inside the
    ''' Try, which shows the message and returns False.
    ''' </summary>
    Public Function WriteAVI(ByVal fn As String) As Boolean
        Dim pb As New CancelForm
        pb.StartPosition = FormStartPosition.CenterScreen
        pb.Show()
        pb.ShowGenericMessage(AFTAppName, " Creating AVI Movie...", True)
        Dim manager As AviManager = Nothing
        Try

            Dim FileList() As String = System.IO.Directory.GetFiles(IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "AFTBitmaps"), AnimationBitmapPrefix & "*.*")
            ' The zero-padded counter from Saveimage makes this string sort match capture order.
            Array.Sort(FileList)
            ' The first file seeds the video stream and is disposed straight after, which is why
            ' the loop below starts at index 1.
            Dim b As Bitmap = Drawing.Image.FromFile(FileList(0))
            manager = New AviManager(fn, False)
            Dim stream As VideoStream = manager.AddVideoStream(False, 10.0, b)
            b.Dispose()
            Dim i As Int32 = 0

            'Frame 0 was already added but it doesn't hurt
            '  to add it again (frames may be turned off).
            For cntr As Integer = 1 To FileList.Length - 1

                pb.ShowGenericMessage(AFTAppName, " Creating Flash Movie...image " & cntr & " of " & FileList.Length - 1, True)
                b = Drawing.Image.FromFile(FileList(cntr))
                stream.AddFrame(b)
                ' Each bitmap is disposed right after being added, because Image.FromFile keeps
                ' the file open until disposal.
                b.Dispose()
                i += 1
                ' Cancel is checked after every frame. On cancel the manager is closed on the
                ' frames added so far and False is returned.
                If pb.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    manager.Close()
                    manager = Nothing
                    Return False
                End If
            Next
            pb.Close()
            manager.Close()
            manager = Nothing
            Return True
        Catch ex As Exception
            ' The manager is closed on error only if it was created, so a failure before
            ' AddVideoStream skips it.
            If manager IsNot Nothing Then manager.Close()
            pb.Close()
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Opens a modal GraphDataForm loaded with the current graphset properties. Afterwards it
    ''' reloads the main graph data form from GraphGraphset and reinitialises the formatting form.
    ''' Init runs before ReInit(False), and both run before the parameters string is assigned.
    ''' </summary>
    Public Sub SelectGraphData()

        Dim gras As New GraphDataForm
        gras.Width = 500
        gras.Height = 750
        gras.Init()
        gras.ReInit(False)
        gras.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        gras.BackColor = Drawing.SystemColors.Control
        gras.tab_Specs.BackColor = System.Drawing.SystemColors.Control
        gras.Padding = New Padding(10)
        gras.GraphParametersString = GraphGraphset.GetProperties()
        ' Any dialog result other than None triggers the reload, including Cancel.
        If gras.ShowDialog <> DialogResult.None Then
            FORMGraphData.GraphParamsLoad(GraphGraphset.GetProperties)
            FORMGraphFormatting.reInit()

        End If
        gras.Dispose()
    End Sub
    ''' <summary>
    ''' The main window's Show Junctions and Legend buttons, just set for the graph in front, shown
    ''' on this graph as its own toolbar buttons show them.
    ''' </summary>
    Public Sub ShowGraphToggles()
        ' The local button copies the main window's pressed state first, then junction labels are
        ' shown or hidden to match.
        tb_Gr_ShowJctOverlay.Checked = FORMMenus.tb_Gr_ShowJctOverlay.Pressed
        ShowJunctionLabels(tb_Gr_ShowJctOverlay.Checked)
        tb_GR_Legend.Checked = FORMMenus.tb_GR_Legend.Pressed
        ' The legend visibility is mapped from the button's Boolean onto DevExpress
        ' DefaultBoolean.
        GRA_Data.Legend.Visibility = IIf(tb_GR_Legend.Checked, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)
    End Sub
    Public Sub setlabels()

    End Sub
    ''' <summary>
    ''' Turns series markers on or off. Each series view is cast to LineSeriesView, so a series with
    ''' another view type throws, and the remaining series are left unchanged.
    ''' </summary>
    Public Sub ShowPoints(ByVal show As Boolean, ByVal dummy As Boolean)
        Dim ser As Series
        Try
            For Each ser In GRA_Data.Series
                If show = True Then
                    CType(ser.View, DevExpress.XtraCharts.LineSeriesView).MarkerVisibility = DevExpress.Utils.DefaultBoolean.True
                Else
                    CType(ser.View, DevExpress.XtraCharts.LineSeriesView).MarkerVisibility = DevExpress.Utils.DefaultBoolean.False
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub GRA_Data_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Fixes the whole range of the X or Y axis by turning Auto off first. YAxis2 is accepted but
    ''' changes nothing. A diagram that is not an XYDiagram fails the conversion, and the exception
    ''' is swallowed.
    ''' </summary>
    Public Sub GraphSetMinMax(ByVal chart As ChartControl, ByVal area As GraphAreaEnum, ByVal Min As Single, ByVal Max As Single)
        Try
            Dim xy As XYDiagram = chart.Diagram
            Select Case area
                Case GraphAreaEnum.XAxis
                    xy.AxisX.WholeRange.Auto = False
                    xy.AxisX.WholeRange.SetMinMaxValues(Min, Max)
                Case GraphAreaEnum.YAxis
                    xy.AxisY.WholeRange.Auto = False
                    xy.AxisY.WholeRange.SetMinMaxValues(Min, Max)
                Case GraphAreaEnum.YAxis2

            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns X and Y to automatic ranges; the secondary Y axis is not touched. A null diagram
    ''' exits, and a non-XY diagram throws and is swallowed.
    ''' </summary>
    Public Sub GraphSetMinMaxReset(ByVal chart As ChartControl)
        Try
            Dim xy As XYDiagram = chart.Diagram
            If xy Is Nothing Then Exit Sub
            xy.AxisX.WholeRange.Auto = True
            xy.AxisY.WholeRange.Auto = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Max sets the grid spacing and Min the minor tick count, with Min clamped to at least 1. For
    ''' example, Min 0 gives 1 and Min 4 gives 4. For YAxis2 the writes go to GraphAxisY2, which is
    ''' the dummyY2 placeholder when the chart has no secondary axis.
    ''' </summary>
    Public Sub GraphSetTicks(ByVal chart As ChartControl, ByVal area As GraphAreaEnum, ByVal Min As Integer, ByVal Max As Double)
        Try
            If TypeOf chart.Diagram Is XYDiagram Then
                Dim xy As XYDiagram = chart.Diagram
                Select Case area
                    Case GraphAreaEnum.XAxis
                        xy.AxisX.NumericScaleOptions.GridSpacing = Max
                        If Min <= 1 Then
                            xy.AxisX.MinorCount = 1
                        Else
                            xy.AxisX.MinorCount = Min
                        End If
                    Case GraphAreaEnum.YAxis
                        xy.AxisY.NumericScaleOptions.GridSpacing = Max
                        If Min < 1 Then
                            xy.AxisY.MinorCount = 1
                        Else
                            xy.AxisY.MinorCount = Min
                        End If
                    Case GraphAreaEnum.YAxis2
                        GraphAxisY2.NumericScaleOptions.GridSpacing = Max
                        If Min < 1 Then
                            GraphAxisY2.MinorCount = 1
                        Else
                            GraphAxisY2.MinorCount = Min
                        End If
                End Select
                ' Whatever area was passed, every call reapplies the same tickmark and gridline
                ' styling to X, Y and the secondary axis.
                xy.AxisX.Tickmarks.Length = 1
                xy.AxisX.GridLines.Visible = True
                xy.AxisX.Tickmarks.CrossAxis = True
                xy.AxisY.Tickmarks.Length = 1
                xy.AxisY.GridLines.Visible = True
                xy.AxisY.Tickmarks.CrossAxis = True
                GraphAxisY2.Tickmarks.Visible = True
                GraphAxisY2.GridLines.Visible = False
                GraphAxisY2.Tickmarks.CrossAxis = True
            Else
                ' Any diagram that is not an XYDiagram is treated as a SwiftPlotDiagram; a null or
                ' other diagram throws and is swallowed.
                Dim sw As SwiftPlotDiagram = chart.Diagram
                Select Case area
                    Case GraphAreaEnum.XAxis
                        sw.AxisX.NumericScaleOptions.GridSpacing = Max
                        If Min <= 1 Then
                            sw.AxisX.MinorCount = 1
                        Else
                            sw.AxisX.MinorCount = Min
                        End If
                    Case GraphAreaEnum.YAxis
                        ' In the swift plot branch a zero Max leaves the existing Y spacing
                        ' unchanged, unlike the X axis, which takes zero as given.
                        If Max <> 0 Then
                            sw.AxisY.NumericScaleOptions.GridSpacing = Max
                        End If
                        If Min < 1 Then
                            sw.AxisY.MinorCount = 1
                        Else
                            sw.AxisY.MinorCount = Min
                        End If
                    Case GraphAreaEnum.YAxis2
                        If Max <> 0 Then
                            GraphAxisY2.NumericScaleOptions.GridSpacing = Max
                        End If
                        If Min < 1 Then
                            GraphAxisY2.MinorCount = 1
                        Else
                            GraphAxisY2.MinorCount = Min
                        End If
                End Select
                sw.AxisX.Tickmarks.Length = 1
                sw.AxisX.GridLines.Visible = True
                sw.AxisX.Tickmarks.CrossAxis = True
                sw.AxisY.Tickmarks.Length = 1
                sw.AxisY.GridLines.Visible = True
                sw.AxisY.Tickmarks.CrossAxis = True
                GraphAxisY2.Tickmarks.Visible = True
                GraphAxisY2.GridLines.Visible = False
                GraphAxisY2.Tickmarks.CrossAxis = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Titles get the given font, while axis labels get the same family at 6 points smaller, never
    ''' below 8. For example, 16pt gives 10, and 12pt gives 6, which is raised to 8. Header sets
    ''' every chart title, and Legend sets the legend font.
    ''' </summary>
    Public Sub GraphSetFonts(ByVal area As GraphAreaEnum, ByVal Fnt As Font)
        Try
            Dim labelSize As Single = Fnt.Size - 6.0F
            If labelSize < 8.0F Then
                labelSize = 8.0F
            End If
            If TypeOf GRA_Data.Diagram Is XYDiagram Then
                Dim xy As XYDiagram = GRA_Data.Diagram
                If xy Is Nothing Then Exit Sub
                Select Case area
                    Case GraphAreaEnum.XAxis
                        xy.AxisX.Title.Font = Fnt
                        xy.AxisX.Label.Font = New Font(Fnt.FontFamily.Name, labelSize)
                    Case GraphAreaEnum.YAxis
                        xy.AxisY.Title.Font = Fnt
                        xy.AxisY.Label.Font = New Font(Fnt.FontFamily.Name, labelSize)
                    Case GraphAreaEnum.YAxis2
                        GraphAxisY2.Title.Font = Fnt
                        GraphAxisY2.Label.Font = New Font(Fnt.FontFamily.Name, labelSize)
                    Case GraphAreaEnum.Header
                        For Each ttl As Title In GRA_Data.Titles
                            ttl.Font = Fnt
                        Next
                    Case GraphAreaEnum.Legend
                        GRA_Data.Legend.Font = Fnt
                End Select
            End If
            ' This is a separate If rather than ElseIf, but the two diagram types are exclusive,
            ' so at most one branch runs.
            If TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then
                Dim sw As SwiftPlotDiagram = GRA_Data.Diagram
                If sw Is Nothing Then Exit Sub
                Select Case area
                    Case GraphAreaEnum.XAxis
                        sw.AxisX.Title.Font = Fnt
                        sw.AxisX.Label.Font = New Font(Fnt.FontFamily.Name, labelSize)
                    Case GraphAreaEnum.YAxis
                        sw.AxisY.Title.Font = Fnt
                        sw.AxisY.Label.Font = New Font(Fnt.FontFamily.Name, labelSize)
                    Case GraphAreaEnum.YAxis2
                        GraphAxisY2.Title.Font = Fnt
                        GraphAxisY2.Label.Font = New Font(Fnt.FontFamily.Name, labelSize)
                    Case GraphAreaEnum.Header
                        For Each ttl As Title In GRA_Data.Titles
                            ttl.Font = Fnt
                        Next
                    Case GraphAreaEnum.Legend
                        GRA_Data.Legend.Font = Fnt
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reading this adds an empty ChartTitle when the chart has none, so there is always a first
    ''' title to return.
    ''' </summary>
    Friend ReadOnly Property GraphHeader() As ChartTitle
        Get
            If GRA_Data.Titles.Count = 0 Then GRA_Data.Titles.Add(New ChartTitle)
            Return GRA_Data.Titles(0)
        End Get
    End Property

    ''' <summary>
    ''' Returns the header text up to the first CRLF. For example, "Flow" &amp; vbCrLf &amp; "t=5"
    ''' gives "Flow". Single-line text is returned whole, and a null text or error gives "".
    ''' </summary>
    Friend ReadOnly Property GraphHeaderNoTime() As String
        Get
            Try

                If GraphHeader.Text Is Nothing Then Return ""
                If GraphHeader.Text.Contains(vbCrLf) Then
                    Return GraphHeader.Text.Substring(0, GraphHeader.Text.IndexOf(vbCrLf))
                Else
                    Return GraphHeader.Text
                End If
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    ''' <summary>
    ''' With no diagram this returns the axis of a new, detached XYDiagram, so changes to it never
    ''' reach the chart. Any other diagram type returns Nothing.
    ''' </summary>
    Friend ReadOnly Property GraphAxisX() As Axis2D
        Get
            Try
                If GRA_Data.Diagram Is Nothing Then
                    Dim xy As New XYDiagram
                    Return xy.AxisX
                ElseIf TypeOf GRA_Data.Diagram Is XYDiagram Then

                    Return CType(GRA_Data.Diagram, XYDiagram).AxisX
                ElseIf TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then
                    Return CType(GRA_Data.Diagram, SwiftPlotDiagram).AxisX
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Follows the same rules as GraphAxisX, but for the primary Y axis.
    ''' </summary>
    Friend ReadOnly Property GraphAxisY() As Axis2D
        Get
            Try
                If GRA_Data.Diagram Is Nothing Then
                    Dim xy As New XYDiagram
                    Return xy.AxisY
                ElseIf TypeOf GRA_Data.Diagram Is XYDiagram Then
                    Return CType(GRA_Data.Diagram, XYDiagram).AxisY
                ElseIf TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then
                    Return CType(GRA_Data.Diagram, SwiftPlotDiagram).AxisY
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns the first secondary Y axis. When there is none, or the diagram is another type, it
    ''' returns dummyY2 with its title cleared, so callers can write to it harmlessly.
    ''' </summary>
    Friend ReadOnly Property GraphAxisY2() As Axis2D
        Get
            Try
                If TypeOf GRA_Data.Diagram Is XYDiagram Then
                    If CType(GRA_Data.Diagram, XYDiagram).SecondaryAxesY.Count = 0 Then
                        dummyY2.Title.Text = ""
                        Return dummyY2
                    End If
                    Return CType(GRA_Data.Diagram, XYDiagram).SecondaryAxesY.Item(0)
                ElseIf TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then
                    If CType(GRA_Data.Diagram, SwiftPlotDiagram).SecondaryAxesY.Count = 0 Then
                        dummyY2.Title.Text = ""
                        Return dummyY2
                    End If
                    Return CType(GRA_Data.Diagram, SwiftPlotDiagram).SecondaryAxesY.Item(0)
                Else
                    dummyY2.Title.Text = ""
                    Return dummyY2
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Only a SwiftPlotDiagram pane colour is read or written. For other diagrams the getter
    ''' returns Color.Empty and the setter does nothing.
    ''' </summary>
    Friend Property GraphBackColor() As Color
        Get
            Try
                If TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then
                    Dim xy As SwiftPlotDiagram = GRA_Data.Diagram
                    Return xy.DefaultPane.BackColor
                Else
                    Return Color.Empty
                End If
            Catch ex As Exception

            End Try
            Return Nothing
        End Get
        Set(ByVal value As Color)
            If TypeOf GRA_Data.Diagram Is SwiftPlotDiagram Then
                Dim xy As SwiftPlotDiagram = GRA_Data.Diagram
                ' Empty and Black both clear the pane fill, so setting Black reads back as
                ' Color.Empty.
                If value.IsEmpty = True Or value.Equals(Color.Black) Then
                    xy.DefaultPane.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Empty
                    xy.DefaultPane.BackColor = Color.Empty
                Else
                    xy.DefaultPane.FillStyle.FillMode = DevExpress.XtraCharts.FillMode.Solid
                    xy.DefaultPane.BackColor = value
                End If
            End If
        End Set
    End Property

End Class
