' The main window behind the launch check, as the tests drive it. Files go to a temp folder.
Friend Module Viewer

    Friend ReadOnly TempFolder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "CPView.Tests")).FullName

    ''' <summary>
    ''' StartForm_Load's steps, an empty INI file in the temp folder, then the main window.
    ''' </summary>
    Friend Sub OpenMainWindow()
        StartTests.StartBehindLaunchCheck()
        Dialogs.Watch()
        INI_FileName = TempFile("CPView3.ini")
        IO.File.WriteAllText(INI_FileName, "")
        MainForm = New CPViewMain
        MainForm.Show()
        Application.DoEvents()
        ' The fluid names that the Chempak licence would let LoadFluidsIntoList read.
        If Fluid.NumChempakFluids = 0 Then Fluid.LoadChempakFluidsFromDisk()
    End Sub

    Friend Sub CloseMainWindow()
        ModelSavedFlag = True
        Dialogs.DisposeAnswered()
        If Not MainForm.IsDisposed Then MainForm.Close()
        Dialogs.Reset()
    End Sub

    Friend Function TempFile(ByVal Name As String) As String
        Dim FilePath As String = IO.Path.Combine(TempFolder, Name)
        If IO.File.Exists(FilePath) Then IO.File.Delete(FilePath)
        Return FilePath
    End Function

    ''' <summary>
    ''' The rows LoadFluidsIntoList adds once CheckChempakAvailability has granted the database;
    ''' with the stand-ins the list holds the refusal's placeholder row instead.
    ''' </summary>
    Friend Sub FillFluidList(ByVal frm As CreateMixtureForm)
        With frm.LVW_AvailableFluids
            .Items.Clear()
            For I As Integer = 1 To Fluid.NumChempakFluids
                If String.IsNullOrWhiteSpace(Fluid.ChempakFluids(I).Name) Then Continue For
                Dim Item As New ListViewItem(Fluid.ChempakFluids(I).Name)
                Item.Name = Fluid.MixKey(0, 0) & I
                Item.SubItems.Add(Fluid.ChempakFluids(I).Synonym1)
                Item.SubItems.Add(Fluid.ChempakFluids(I).Synonym2)
                Item.SubItems.Add(Fluid.ChempakFluids(I).Formula)
                Item.SubItems.Add(Fluid.ChempakFluids(I).Struct)
                .Items.Add(Item)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Select Fluid from the main window: the Chempak licence refusal is answered, then the fluid
    ''' is picked in the list and OK pressed.
    ''' </summary>
    Friend Sub PickFluid(ByVal Name As String)
        Dialogs.AnswerMessage(DialogResult.OK)
        Dialogs.Answer(Of CreateMixtureForm)(
            Sub(frm)
                FillFluidList(frm)
                frm.LVW_AvailableFluids.Items.Cast(Of ListViewItem).First(Function(i) i.Text = Name).Selected = True
                frm.BTN_OK.PerformClick()
            End Sub)
        MainForm.BTN_SelectFluid.PerformClick()
    End Sub

    ''' <summary>
    ''' Input values as typed, then calculated as shown.
    ''' </summary>
    Friend Function Calculate(ByVal Mode As inputmodeEnum, ByVal Prop1 As propertyEnum, ByVal Units1 As String, ByVal Values1 As String(),
                              ByVal Prop2 As propertyEnum, ByVal Units2 As String, ByVal Values2 As String()) As Boolean
        With MainForm
            .InputMode = Mode
            .CMB_Property1.AFTListSetSelectedItem(Prop1)
            LoadInputStateSelections(2, False)
            .CMB_Property2.AFTListSetSelectedItem(Prop2)
            LoadStateUnits(.CMB_Property1, .CMB_Property1Units)
            LoadStateUnits(.CMB_Property2, .CMB_Property2Units)
            If Units1 IsNot Nothing Then .CMB_Property1Units.AFTListSetSelectedItem(Units1)
            If Units2 IsNot Nothing Then .CMB_Property2Units.AFTListSetSelectedItem(Units2)
            SetInputControls()
            Dim Boxes1 As TextBox() = {.TXT_Property1Value1, .TXT_Property1Value2, .TXT_Property1Inc}
            Dim Boxes2 As TextBox() = {.TXT_Property2Value1, .TXT_Property2Value2, .TXT_Property2Inc}
            For I As Integer = 0 To 2
                Boxes1(I).Text = If(I < Values1.Length, Values1(I), "")
                Boxes2(I).Text = If(I < Values2.Length, Values2(I), "")
            Next
        End With
        Return CalculateAsShown(Mode)
    End Function

    ''' <summary>
    ''' CalculateOutput's steps after its two licence checks, on the input the window shows.
    ''' </summary>
    Friend Function CalculateAsShown(ByVal Mode As inputmodeEnum) As Boolean
        Dim CancelOp As Boolean
        With MainForm
            If Not CheckCalcButtonEnabled() Then Return False

            TransferAliasToFluidObject()
            SetupGridHeaders(Mode)
            Select Case Mode
                Case inputmodeEnum.inputmodeSingle
                    CalculateOutput_SinglePoint(.FluidType, .Property1Type, .Property1Value1, .Property1Units, .Property2Type, .Property2Value1, .Property2Units, CancelOp)
                Case inputmodeEnum.inputmodeTwoPoints
                    CalculateOutput_TwoPoints(.FluidType, .Property1Type, .Property1Value1, .Property1Value2, .Property1Units, .Property2Type, .Property2Value1, .Property2Value2, .Property2Units, CancelOp)
                Case inputmodeEnum.inputmode2ndRange
                    CalculateOutput_Range(.FluidType, .Property1Type, .Property1Value1, .Property1Units, .Property2Type, .Property2Value1, .Property2Units, CancelOp)
            End Select
            If CancelOp Then
                ClearOutput()
                Return False
            End If
            LoadOutputGrid(Mode)
            SizeOutputGrid()
            SetToolsEnabled(True)
            SetGraphToolsEnabled(GetPropertyTypeForRange() >= 0)
        End With
        Return True
    End Function

    ''' <summary>The grid's cell for a shown property and a point (1 = first), as text.</summary>
    Friend Function Result(ByVal Prop As propertyEnum, ByVal Point As Integer) As String
        Dim Row As Integer = Array.FindIndex(OutputData.ShownParameters, Function(p) p.PropertyIndex = Prop)
        If OutputData.RowColOrder(If(MainForm.InputMode = inputmodeEnum.inputmodeSingle, 0, 1)) = rowcolEnum.rowcolColData Then
            Return CStr(MainForm.GRD_Output(Point, Row).Value)
        End If
        Return CStr(MainForm.GRD_Output(Row, Point).Value)
    End Function

    ' cups-pdf writes each job of the PDF queue to the folder PDF in the user's home.
    Private ReadOnly PdfFolder As String = IO.Directory.CreateDirectory(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")).FullName

    ''' <summary>The pages the preview control draws, which Mono keeps once it has painted them.</summary>
    Friend Function PreviewPages(ByVal Preview As PrintPreviewControl) As Drawing.Printing.PreviewPageInfo()
        Preview.Refresh()
        Return CType(GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Preview), Drawing.Printing.PreviewPageInfo())
    End Function

    Friend Function PrintedFiles() As String()
        Return IO.Directory.GetFiles(PdfFolder, "*.pdf")
    End Function

    ''' <summary>
    ''' The text of each page of the PDF the queue writes after the files Before, whole once
    ''' pdftotext reads it.
    ''' </summary>
    Friend Function PrintedPages(ByVal Before As String()) As String()
        For Wait As Integer = 1 To 120
            Threading.Thread.Sleep(500)
            Dim Pdf As String = PrintedFiles().Except(Before).FirstOrDefault()
            If Pdf Is Nothing Then Continue For
            Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & Pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = System.Text.Encoding.UTF8})
                Dim Text As String = p.StandardOutput.ReadToEnd()
                p.WaitForExit()
                If p.ExitCode = 0 Then Return Text.Split(ChrW(12)).Reverse().Skip(1).Reverse().ToArray()
            End Using
        Next
        Return {}
    End Function

End Module
