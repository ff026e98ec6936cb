' File > Print Preview of the Output window, Model Data, the Visual Report and Graph Results after
' a run, and the preview's Print, on the stand-in printer: the CUPS PDF queue that .ci/run sets up.
' Hand values of the two-pressure model (air at 68 deg. F, 14.8 to 14.7 psia through 1000 ft of
' 0.05 ft, laminar, isothermal): mdot = (p1^2 - p2^2) A D^2 / (64 mu R T L) = 0.000437 lbm/s with
' mu 1.825E-5 Pa s, and the inlet velocity mdot / (rho1 A) = 2.94 ft/s.
Public Class PrintTests
    Implements IDisposable

    Public Sub New()
        OpenMainWindow()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
    End Sub

    Private Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ' cups-pdf writes each job of the queue to the folder PDF in the user's home.
    Private Shared ReadOnly PdfFolder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")

    ' The PDF the last PreviewAndPrint wrote, and the pages its preview drew.
    Private Shared Printed As String
    Private Shared Shown As Drawing.Printing.PreviewPageInfo()

    Private Shared Function Run(ByVal Program As String, ByVal Arguments As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo(Program, Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = System.Text.Encoding.UTF8})
            Dim Output As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return If(p.ExitCode = 0, Output, Nothing)
        End Using
    End Function

    ''' <summary>
    ''' File > Print Preview of the window in front: the pages its preview pane draws, then Print on
    ''' the preview's toolbar, answered with the printer it offers (the PDF queue). Returns the
    ''' text of each page of the PDF the queue wrote: as many pages as the preview drew.
    ''' </summary>
    Private Shared Function PreviewAndPrint() As String()
        Dim Before As String() = IO.Directory.CreateDirectory(PdfFolder).GetFiles("*.pdf").Select(Function(f) f.FullName).ToArray()
        Dialogs.Answer(Of PrinterForm)(Sub(f)
                                           With f.C1PrintPreviewControl1
                                               .PreviewPane.Refresh()
                                               Shown = CType(GetType(PrintPreviewControl).GetField("page_infos", Hidden).GetValue(.PreviewPane), Drawing.Printing.PreviewPageInfo()).ToArray()
                                               Dialogs.AnswerPrint()
                                               .ToolBars.File.Print.PerformClick()
                                           End With
                                           f.tsbCancel.PerformClick()
                                       End Sub)
        FORMMDI.MNU_FilePrint()
        Assert.Empty(Dialogs.Messages)
        ' The queue's PDF is whole once pdftotext reads it.
        Dim Text As String = Nothing
        For Wait As Integer = 1 To 120
            Threading.Thread.Sleep(500)
            Printed = IO.Directory.GetFiles(PdfFolder, "*.pdf").Except(Before).FirstOrDefault()
            If Printed IsNot Nothing Then Text = Run("pdftotext", """" & Printed & """ -")
            If Text IsNot Nothing Then Exit For
        Next
        Assert.NotNull(Text)
        Dim Pages As String() = Text.Split(ChrW(12))
        Assert.Equal(Shown.Length, Pages.Length - 1)
        Return Pages.Take(Shown.Length).ToArray()
    End Function

    ' The pipe table of the Output window on its page, its inlet velocity as the window shows it,
    ' 2.9605 ft/s (hand 2.94); each of the two pages reads its number of the whole.
    <Fact>
    Public Sub PrintPreviewOfTheOutputWindow()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        Dim Grid As RENVEVIAGrid = FORMOutput.GRD_PipeOutput
        Dim Velocity As String = Grid.TextMatrix(1, Enumerable.Range(1, Grid.Cols - 1).First(Function(c) Grid.TextMatrix(0, c).StartsWith("Vel. In")))
        Assert.InRange(CDbl(Velocity), 2.94 * 0.99, 2.94 * 1.01)
        Dim Pages As String() = PreviewAndPrint()
        Assert.Equal({"Page 1,1 of 1x2", "Page 1,2 of 1x2"}, Pages.Select(Function(p) p.Split(CChar(vbLf))(0)))
        Dim PipePage As String = Pages.Single(Function(p) p.Contains("Vel. In"))
        Assert.Contains(Velocity, PipePage.Split(CChar(vbLf)))
    End Sub

    ' Model Data of a model made with P1 at 15.3 psia and a 750 ft pipe: its pipe and its
    ' assigned pressures in the pages, and the fittings page's heading as its tab shows it.
    <Fact>
    Public Sub PrintPreviewOfModelData()
        BuildTwoPressureModel(P1:=15.3, LengthFt:=750)
        FORMMDI.MNU_AnalysisRun()
        Dialogs.Answer(Of InputPreferenceForm)(Sub(frm) frm.BTN_OK.PerformClick())
        FORMMDI.MNU_ViewModelData()
        FORMMDI.SetActiveForm(FORMInput)
        Dim Lines As String() = String.Join(vbLf, PreviewAndPrint()).Split(CChar(vbLf))
        Assert.Contains("750", Lines)
        Assert.Contains("15.3", Lines)
        Assert.Contains("14.7", Lines)
        Assert.Contains("Pipe Fittings & Losses", Lines)
    End Sub

    ' The Visual Report with the pipes' mass flow at 4 digits: P1's caption on the page, 4.400E-04
    ' lbm/s (hand 0.000437).
    <Fact>
    Public Sub PrintPreviewOfTheVisualReport()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        Dialogs.Answer(Of VisualOptionsForm)(Sub(f)
                                                 f.LST_PipeResults.SetItemChecked(f.LST_PipeResults.Items.Cast(Of Object).ToList().FindIndex(Function(i) f.LST_PipeResults.GetItemText(i) = "Mass Flow Rate (lbm/sec)"), True)
                                                 f.CMB_Digits.SelectedIndex = 3
                                                 f.BTN_Show.PerformClick()
                                             End Sub)
        FORMMDI.MNU_ViewVisualReport()
        FORMMDI.SetActiveForm(FORMVisual)
        Dim Caption As String() = FORMVisual.LBL_ObjText(PipeObj(1).VRIndex).Text.Split({vbNewLine}, StringSplitOptions.None)
        Assert.InRange(CDbl(Caption(1).Split("="c, " "c)(1)), 0.000437 * 0.99, 0.000437 * 1.02)
        Assert.Contains(Caption(1), PreviewAndPrint().Single())
    End Sub

    ' Graph Results' profile of pipe 1 (14.8 to 14.7 psia): its one landscape page shows whole in
    ' the preview, and the printed page holds the graph's picture as the window shows it.
    <Fact>
    Public Sub PrintPreviewOfAGraph()
        BuildTwoPressureModel()
        FORMMDI.MNU_AnalysisRun()
        FORMMDI.SetActiveForm(FormGraphTabber)
        FORMMDIControls.tabTop.SelectedTabPage = FORMMDIControls.tbGraphList
        FORMGraphData.tab_Specs.SelectedTabPage = FORMGraphData.tab_Profile
        FORMGraphData.chklst_ProfilePipes.SetItemChecked(0, True)
        FORMGraphData.btn_Apply.PerformClick()
        Application.DoEvents()
        Dim Graph As Drawing.Bitmap = CType(FORMGraph.GraphGetImage(Drawing.Imaging.ImageFormat.Png), Drawing.Bitmap)
        Assert.Single(PreviewAndPrint())
        Assert.Equal(New Drawing.Size(1100, 850), Shown(0).PhysicalSize)
        Assert.Equal(New Drawing.Size(1100, 850), Shown(0).Image.Size)
        Dim Picture As String = IO.Path.Combine(TempFolder, "graph")
        Assert.NotNull(Run("pdfimages", "-png """ & Printed & """ """ & Picture & """"))
        Using Page As New Drawing.Bitmap(Picture & "-000.png")
            Assert.Equal(Graph.Size, Page.Size)
            AssertSamePixels(Graph, Page, Graph.Width, Graph.Height)
        End Using
    End Sub

    ' The workspace's Copy Graphic window (ShowCopy): the window shown is the one it set up,
    ' titled Copy Graphic, with OK for Print and only the selected objects ticked; its Cancel
    ' leaves it cancelled.
    <Fact>
    Public Sub CopyGraphicShowsItsSetUp()
        Dim Shown As String = Nothing
        Dialogs.Answer(Of PrintSpecialForm)(Sub(f)
                                                Shown = f.Text & ", " & f.BTN_Print.Text & ", " & f.CHK_Selected.Checked
                                                f.BTN_Cancel.PerformClick()
                                            End Sub)
        Dim Copy As New PrintSpecialForm
        Copy.ShowCopy()
        Assert.Equal("Copy Graphic, OK, True", Shown)
        Assert.True(Copy.Cancelled)
    End Sub

    ' The page set-up window's preview repainted only in its left half (another window moved off
    ' it) draws there what the whole repaint draws: the page is laid out on the whole panel.
    <Fact>
    Public Sub PageSetUpPreviewPartlyRepainted()
        Dim Whole As Drawing.Bitmap = Nothing, Part As Drawing.Bitmap = Nothing, Half As Drawing.Rectangle
        Dialogs.Answer(Of PrintPageConfig)(Sub(f)
                                               Half = New Drawing.Rectangle(0, 0, f.BottomPanel.Width \ 2, f.BottomPanel.Height)
                                               Whole = PaintOf(f.BottomPanel, f.BottomPanel.ClientRectangle)
                                               Part = PaintOf(f.BottomPanel, Half)
                                               f.DialogResult = DialogResult.Cancel
                                           End Sub)
        Dim Setup As New PrintPageConfig With {.config = PrintPageConfigs(FORMMDI.PrimaryWindowActive).Clone}
        Setup.ShowDialog()
        AssertSamePixels(Whole, Part, Half.Width, Half.Height)
    End Sub

    ' Each pixel of Actual in its Width x Height corner is that of Expected.
    Private Shared Sub AssertSamePixels(ByVal Expected As Drawing.Bitmap, ByVal Actual As Drawing.Bitmap, ByVal Width As Integer, ByVal Height As Integer)
        For x As Integer = 0 To Width - 1
            For y As Integer = 0 To Height - 1
                If Expected.GetPixel(x, y).ToArgb() <> Actual.GetPixel(x, y).ToArgb() Then Assert.Equal(Expected.GetPixel(x, y), Actual.GetPixel(x, y))
            Next
        Next
    End Sub

    ' What the panel's Paint draws when the system repaints Clip of it.
    Private Shared Function PaintOf(ByVal Panel As Panel, ByVal Clip As Drawing.Rectangle) As Drawing.Bitmap
        Dim Picture As New Drawing.Bitmap(Panel.Width, Panel.Height)
        Using g As Drawing.Graphics = Drawing.Graphics.FromImage(Picture)
            g.Clear(Drawing.Color.White)
            g.SetClip(Clip)
            GetType(Control).GetMethod("OnPaint", Hidden).Invoke(Panel, {New PaintEventArgs(g, Clip)})
        End Using
        Return Picture
    End Function

End Class
