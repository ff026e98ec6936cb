' Gathers dialog and file helpers for the application: opening help topics and a browser page,
' choosing fonts, printing output to a PDF, scanning scenarios for pipe materials, reading and
' copying sections of a model file, sizing grid columns and managing a per-model lock file. The
' file-reading helpers work on file numbers the caller has already opened, and they rely on
' heading-search routines to position the reader before reading lines. Lock handling runs in a
' fixed order: LockBuildFile drops the lock of the previously opened path, checks the current one,
' asks the user what to do if a lock exists, then writes a fresh hidden lock.
' ProjectPathNameLocked supplies the lock path and GetFileSaveAsDialog the copy dialog. Much state
' is module-wide, such as the current and previous project paths, the print font settings and the
' printer page configurations.
#Const Whichver = "Uprev"

Imports System.Math
Imports DevExpress.Spreadsheet
Imports DevExpress.Office.Utils
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet.Services
Imports DevExpress.Services

Partial Module Dialog
#Region "ACTIVEX DIALOGS AVAILABLE FOR ALL VERSIONS"

    ''' <summary>
    ''' Returns whatever LaunchApp reports for opening the page chosen by unit system.
    ''' </summary>
    Public Function LaunchWebVideos(ByVal UnitsType As UNITS.unitsystemEnum) As Boolean
        'Opens web browser to specific Arrow Guide

        'URL for each set of videos
        Dim BrowserPath As String = ""
        ' Only the English and SI cases set a page, so any other unit value leaves BrowserPath
        ' empty and LaunchApp still gets called with it.
        Select Case UnitsType
            Case UNITS.unitsystemEnum.unitsystemEnglish
                BrowserPath = "http://www.vendor.example/quickstart-1?utm_source=a6&utm_medium=full&utm_campaign=hlp_menuclick"
            Case UNITS.unitsystemEnum.unitsystemSI
                BrowserPath = "http://www.vendor.example/quickstart-1-si?utm_source=a6&utm_medium=full&utm_campaign=hlp_menuclick"
        End Select
        ' The window style, no waiting and no working directory are passed straight to LaunchApp,
        ' so the call returns without waiting for the browser to close.
        Dim WindowStyle As Integer = 1
        Dim WaitUntilTerminated As Boolean = False
        Dim WorkingDir As String = Nothing

        LaunchWebVideos = LaunchApp(BrowserPath, WindowStyle, WaitUntilTerminated, WorkingDir)
    End Function

    ''' <summary>
    ''' Builds a print document from the Output window's sections, and from the Input window's
    ''' sections when the output format asks for them, then prints it as a PDF to FileName using
    ''' printer configuration slot 3.
    ''' </summary>
    Public Sub SaveOutputPDFFile(ByVal FileName As String)

        Dim PrinterIndex As Integer
        ' The same slot is read before printing and written back after it, so PDF settings persist
        ' across calls.
        PrinterIndex = 3
        Dim NewPrinterForm As PrinterForm = New PrinterForm
        Dim DefaultPrintDoc As AFTDiagram = New AFTDiagram

        'Setup a new document for printing
        Dim HoldPrintFormat As PrintFormatProps = FORMOutput.PrintFormat
        Dim PrintNum As Single = 10

        'Setup new document formatting for current (Output) format
        FORMOutput.SetupPrintFormatting()
        DefaultPrintDoc.RENVEVIACustomPagePrinting = True
        DefaultPrintDoc.RENVEVIACustomPrintSectionNewPage = HoldPrintFormat.PrintSectionNewPage

        'If need be . add INPUT DATA 
        If HoldPrintFormat.PrintModelDataExtra = True Then
            ' Input sections are added first so they come before the output sections in the PDF;
            ' they use the output format's font, not the input one.
            Dim HoldInPrintFormat As PrintFormatProps = FORMInput.PrintFormat
            FORMInput.SetupPrintFormatting()
            Call PrinterMod.SetContent(HoldInPrintFormat.General, DefaultPrintDoc, PrintNum, HoldPrintFormat.Font)
            Call PrinterMod.SetContent(HoldInPrintFormat.Pipe, DefaultPrintDoc, PrintNum, HoldPrintFormat.Font)
            Call PrinterMod.SetContent(HoldInPrintFormat.Junction, DefaultPrintDoc, PrintNum, HoldPrintFormat.Font)
        End If
        'Add OUTPUT DATA
        Call PrinterMod.SetContent(HoldPrintFormat.General, DefaultPrintDoc, PrintNum, HoldPrintFormat.Font)
        Call PrinterMod.SetContent(HoldPrintFormat.Pipe, DefaultPrintDoc, PrintNum, HoldPrintFormat.Font)
        Call PrinterMod.SetContent(HoldPrintFormat.Junction, DefaultPrintDoc, PrintNum, HoldPrintFormat.Font)


        DefaultPrintDoc.Document.Add(New Northwoods.Go.GoText)
        ' A clone of the stored configuration is edited, so the filename and export type set below
        ' do not touch the array entry until the copy is written back after printing.
        DefaultPrintDoc.RENVEVIAPageConfiguration = PrintPageConfigs(PrinterIndex).Clone

        ''printing to pdf file

        DefaultPrintDoc.RENVEVIAPageConfiguration.Filename = FileName

        DefaultPrintDoc.RENVEVIAPageConfiguration.ExportAs = ExportEnum.pdf

        ' The array slot is refreshed only after Print returns, so an exception during printing
        ' leaves the stored configuration as it was.
        DefaultPrintDoc.Print()
        'Put new default values back into array
        PrintPageConfigs(PrinterIndex) = DefaultPrintDoc.RENVEVIAPageConfiguration.Clone
    End Sub

    ''' <summary>
    ''' Shows the shared font dialog seeded from LocalFont and writes the chosen font back through
    ''' the ByRef argument; CancelOp reports whether the user backed out.
    ''' </summary>
    Public Sub FontSelectDialogGeneral(ByRef LocalFont As System.Drawing.Font, ByRef CancelOp As Boolean)
        Dim FontStyleBold As System.Drawing.FontStyle
        Dim FontStyleItalic As System.Drawing.FontStyle
        FontStyleBold = System.Drawing.FontStyle.Regular
        FontStyleItalic = System.Drawing.FontStyle.Regular

        ' CancelOp starts False, so if an exception is caught below the caller sees no cancel and
        ' an unchanged LocalFont.
        CancelOp = False
        Try
            With FORMMDI.CMDialogFont
                .FontMustExist = True
                ' Sizes offered by the dialog are limited to 6 through 42 points.
                .MinSize = 6
                .MaxSize = 42

                'Set default font
                If LocalFont.Bold = True Then FontStyleBold = System.Drawing.FontStyle.Bold
                If LocalFont.Italic = True Then FontStyleItalic = System.Drawing.FontStyle.Italic

                ' Only the bold and italic styles of LocalFont carry into the starting font; other
                ' styles such as underline are not copied into the seed.
                .Font = New System.Drawing.Font(LocalFont.Name, LocalFont.Size, FontStyleBold Or FontStyleItalic)
                'Display CommonDialog box
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    'The OK button was pressed, change the font
                    LocalFont = .Font
                Else
                    CancelOp = True
                End If

            End With
        Catch ex As Exception
            ' Any exception ends the sub quietly, with LocalFont and CancelOp left as they were at
            ' that point.
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Warns the user once if any pipe in any scenario has pipe data text containing the copper
    ''' tubing material name.
    ''' </summary>
    Private Sub CheckCooperTubing()
        Dim FoundCooper As Boolean
        Dim PipeData As String
        Dim MessageStr As String

        FoundCooper = False
        ' Scenarios and their pipes are numbered from 1; the inner Exit For only leaves the pipe
        ' loop, so the flag is checked again to leave the scenario loop at the first match.
        For ScenCount As Integer = 1 To ScenarioMgr.NumScenarios
            With ScenarioMgr.Scenario(ScenCount)
                For PCount As Integer = 1 To .NumScenarioPipes
                    PipeData = .ScenarioPipeData(PCount, False)
                    ' The match is a plain substring test on the text returned by
                    ' ScenarioPipeData, so it fires wherever that name appears in the text.
                    If InStr(PipeData, "Copper Tubing") > 0 Then
                        FoundCooper = True
                        Exit For
                    End If
                Next PCount
            End With
            If FoundCooper = True Then Exit For
        Next ScenCount
        If FoundCooper = True Then
            ' With more than one scenario, the message also tells the user to start checking in
            ' the Base Scenario.
            If ScenarioMgr.NumScenarios > 1 Then
                MessageStr = "This model is using Copper Tubing in one or more scenarios. The database has been updated to correct the inner diameter of Copper Tubing. Please open each pipe and verify the data (press F5 to jump from pipe to pipe). This should be done starting in the Base Scenario."
            Else
                MessageStr = "This model is using Copper Tubing. The database has been updated to correct the inner diameter of Copper Tubing. Please open each pipe and verify the data (press F5 to jump from pipe to pipe)."
            End If
            MsgBox(MessageStr, MsgBoxStyle.Exclamation, AFTAppName)
        End If
    End Sub
    ''' <summary>
    ''' Does the same single scan and warning as CheckCooperTubing, but for pipes whose data text
    ''' contains the stainless steel material name.
    ''' </summary>
    Private Sub CheckStainlessSteel()
        Dim FoundSS As Boolean
        Dim PipeData As String
        Dim MessageStr As String
        Dim ScenCount As Integer
        Dim PCount As Integer

        FoundSS = False
        For ScenCount = 1 To ScenarioMgr.NumScenarios
            With ScenarioMgr.Scenario(ScenCount)
                For PCount = 1 To .NumScenarioPipes
                    PipeData = .ScenarioPipeData(PCount, False)
                    If InStr(PipeData, "Stainless Steel") > 0 Then
                        FoundSS = True
                        Exit For
                    End If
                Next PCount
            End With
            If FoundSS = True Then Exit For
        Next ScenCount
        If FoundSS = True Then
            If ScenarioMgr.NumScenarios > 1 Then
                MessageStr = "This model is using Stainless Steel in one or more scenarios. The database has been updated to correct the roughness of Stainless Steel. Please open each pipe and verify the data (press F5 to jump from pipe to pipe). This should be done starting in the Base Scenario."
            Else
                MessageStr = "This model is using Stainless Steel. The database has been updated to correct the roughness of Stainless Steel. Please open each pipe and verify the data (press F5 to jump from pipe to pipe)."
            End If
            MsgBox(MessageStr, MsgBoxStyle.Exclamation, AFTAppName)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Returns 0 when the scenario manager heading is not found in the open file; otherwise -2 when
    ''' not in EXE_Mode, -1 when DemoType is 2, and 1 in all other cases.
    ''' </summary>
    Public Function CheckForDemo2File(ByVal FileNum As Integer) As Integer

        'reads the file to check if demo2file is being opened
        Dim errcheck As Integer
        Dim Headingstring As String
        ' Errors are suppressed only in EXE_Mode, so outside it a read failure raises instead of
        ' being skipped.
        If EXE_Mode Then
            On Error Resume Next
        End If

        'Check for Heading
        CheckForDemo2File = 0
        errcheck = 0
        Headingstring = "[SCENARIO  MANAGER]"
        ' NEWFindHeading leaves errcheck at 0 when it finds the heading, which is the only case
        ' that changes the result from 0.
        Call NEWFindHeading(FileNum, Headingstring, errcheck, False, False)
        If errcheck = 0 Then
            If EXE_Mode = False Then
                CheckForDemo2File = -2
            ElseIf DemoType = 2 Then
                CheckForDemo2File = -1
            Else
                CheckForDemo2File = 1
            End If
        End If

    End Function


    ''' <summary>
    ''' Copies each section named by FieldID from one open file to another, writing a blank line and
    ''' the header and then the section's lines up to the first blank line.
    ''' </summary>
    Private Sub CopyDBField(ByVal FieldID As Integer, ByVal FromFileNum As Integer, ByVal ToFileNum As Integer)
        'Copies the specified "Package" section from From File into To File

        Dim errcheck As Integer
        Dim LineData As String
        Dim NumInputLines As Integer
        Dim FieldHeader As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        NumInputLines = 0
        ' For FieldID 2 the loop walks custom headers 1 through 29: the counter goes 1, 2 and so
        ' on to 29, is reset to 0, and the loop ends. For any other FieldID the counter stays 0,
        ' so exactly one database section header is copied.
        Do
            Select Case FieldID
                Case 2
                    NumInputLines = NumInputLines + 1
                    FieldHeader = AllJctTypeObj.GetCustomHeader(NumInputLines)
                Case Else
                    FieldHeader = DatabaseObj(1).GetDBSectionHeader(FieldID, False)
            End Select

            errcheck = 0
            ' A header missing from the source leaves errcheck non-zero, and that section is
            ' skipped without writing anything to the target.
            Call FindHeading(FromFileNum, FieldHeader, errcheck, False, False)
            If errcheck = 0 Then
                Print(ToFileNum, " ")
                Print(ToFileNum, FieldHeader)
                Do While EOF(FromFileNum) = False
                    LineData = LineInput(FromFileNum)
                    ' A line that is empty after trimming ends the section and is not copied;
                    ' reaching end of file also ends it.
                    If Len(Trim(LineData)) = 0 Then Exit Do
                    Print(ToFileNum, LineData)
                Loop
            End If

            If NumInputLines = 29 Then NumInputLines = 0
        Loop While NumInputLines <> 0

    End Sub
    ''' <summary>
    ''' Shows an exclamation box naming the failed location and saying that defaults are used
    ''' instead.
    ''' </summary>
    Public Sub DispErrMsg(ByVal ErrLocation As String)
        Call ShowMessage("An error occurred reading file into " & AFTAppName & "." & vbNewLine & ErrLocation & "." & vbNewLine & "Using " & AppName & " defaults.", MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
    End Sub
    ''' <summary>
    ''' Sets the shared printer form's colour, selection, hidden-object, background and grid options
    ''' for the given window; window 1 takes the workspace's settings, window 5 the visual window's,
    ''' and windows 0, 2, 3 and 4 get colour output with all extras off.
    ''' </summary>
    Public Sub SetBasicPrinterProperties(Optional ByVal PrimaryWindow As Integer = 0)

        With PrinterForm
            ' Any other window number leaves the printer form's properties as they were.
            Select Case PrimaryWindow
                Case 0, 2, 3, 4
                    .Monochrome = False
                    .PrintSelectedObjects = False
                    .PrintHiddenObjects = False
                    .PrintBackgroundPicture = False
                    .PrintGrid = False
                Case 1
                    .Monochrome = FORMWorkspace.AllBW
                    .PrintSelectedObjects = False
                    .PrintHiddenObjects = False
                    .PrintBackgroundPicture = FORMWorkspace.PrintBackgroundPicture
                    .PrintGrid = FORMWorkspace.PrintGrid
                Case 5
                    .Monochrome = FORMVisual.AllBW
                    .PrintSelectedObjects = False
                    .PrintHiddenObjects = False
                    .PrintBackgroundPicture = FORMVisual.PrintBackgroundPicture
                    .PrintGrid = FORMVisual.PrintGrid
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Returns the longest text length, in characters, found in the given column, counting each
    ''' line of a multi-line header separately and each data row as a whole.
    ''' </summary>
    Private Function FindMaxColumnCharacters(ByVal GridControl As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Column As Integer)
        'Find maximum column width for given column in grid

        Dim CarRetPos As Integer
        Dim row As Long
        Dim MaxCharacters As Long
        Dim TestStr1 As String
        Dim TestStr2 As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        MaxCharacters = 0
        CarRetPos = 0

        ' Row 0 is the header; it is split on CrLf so that a two-line header such as
        ' "Flow\r\nRate" counts as 4 characters, not 10.
        TestStr1 = Trim(GridControl.TextMatrix(0, Column))
        Do
            If CarRetPos > 0 Then
                TestStr1 = Trim(RightX(TestStr1, (CarRetPos + 1)))
            End If
            ' Each pass measures the text before the next CrLf; once no CrLf is left, the rest of
            ' the text is measured and the loop stops.
            CarRetPos = InStr(TestStr1, vbCrLf)
            If CarRetPos > 0 Then
                TestStr2 = Left(TestStr1, (CarRetPos - 1))
            Else
                TestStr2 = Trim(TestStr1)
            End If
            If Len(TestStr2) > MaxCharacters Then
                MaxCharacters = Len(TestStr2)
            End If
        Loop Until CarRetPos = 0

        For row = 1 To GridControl.Rows - 1
            ' Data cells are trimmed and written back into the grid, so calling this changes the
            ' grid's contents as well as measuring them.
            GridControl.TextMatrix(row, Column) = Trim(GridControl.TextMatrix(row, Column))
            If Len(GridControl.TextMatrix(row, Column)) > MaxCharacters Then
                MaxCharacters = Len(GridControl.TextMatrix(row, Column))
            End If
        Next row

        Return MaxCharacters
    End Function

    'Find maximum column width for given column in grid
    Public Function FindMaxColumnWidth(ByVal GridControl As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal vsprinter1 As CodeBase.AXVSPrinter8Lib.AXVSPrinter, ByVal Column As Integer) As Single

        Dim CarRetPos As Integer
        Dim row As Long
        Dim MaxWidth As Long
        Dim TestStr1 As String
        Dim TestStr2 As String

        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The widest value is kept in a Long and returned as Single.
        MaxWidth = 0
        CarRetPos = 0

        TestStr1 = Trim(GridControl.TextMatrix(0, Column))
        Do
            If CarRetPos > 0 Then
                TestStr1 = Trim(RightX(TestStr1, (CarRetPos + 1)))
            End If
            CarRetPos = InStr(TestStr1, vbCrLf)
            If CarRetPos > 0 Then
                TestStr2 = Left(TestStr1, (CarRetPos - 1))
            Else
                TestStr2 = Trim(TestStr1)
            End If
            ' TextWidth is called twice for a winning string, once to compare and once to store.
            If vsprinter1.TextWidth(TestStr2) > MaxWidth Then
                MaxWidth = vsprinter1.TextWidth(TestStr2)
            End If
        Loop Until CarRetPos = 0

        For row = 1 To GridControl.Rows - 1
            ' As in the character version, data cells are trimmed in place in the grid before they
            ' are measured.
            GridControl.TextMatrix(row, Column) = Trim(GridControl.TextMatrix(row, Column))
            If vsprinter1.TextWidth(GridControl.TextMatrix(row, Column)) > MaxWidth Then
                MaxWidth = vsprinter1.TextWidth(GridControl.TextMatrix(row, Column))
            End If
        Next row

        Return MaxWidth
    End Function

    ''' <summary>
    ''' Shows the shared font dialog seeded from the module's print font settings and, on OK, stores
    ''' the chosen name, size, bold and italic back into them.
    ''' </summary>
    Public Sub FontSelectDialog()
        Dim FontStyleBold As System.Drawing.FontStyle
        Dim FontStyleItalic As System.Drawing.FontStyle
        Dim Message As String
        Dim Ans As System.Windows.Forms.DialogResult

        With FORMMDI.CMDialogFont
            .FontMustExist = True
            .MinSize = 6
            .MaxSize = 42

            'Set default font
            If PrintFontBold Then FontStyleBold = System.Drawing.FontStyle.Bold
            If PrintFontItalic Then FontStyleItalic = System.Drawing.FontStyle.Italic

            .Font = New System.Drawing.Font(PrintFontName, PrintFontSize, FontStyleBold Or FontStyleItalic)
            'Display CommonDialog box
            Ans = .ShowDialog()
            ' A Cancel result returns at once, leaving the print font settings unchanged.
            If Ans = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf Err.Number Then
                'The Cancel button was pressed or another error was found
                Message = "The following error occurred while " & "selecting fonts:" & vbCrLf & vbCrLf
                Message = Message & Space(6) & CMDialogErrorCheck(Err.Number)
                MsgBox(Message, MsgBoxStyle.Exclamation, AFTAppName)
                Exit Sub
            Else
                'Change the default font values to
                ' the user's choices
                PrintFontName = .Font.Name
                PrintFontSize = .Font.Size
                PrintFontBold = .Font.Bold
                PrintFontItalic = .Font.Italic
            End If

        End With

    End Sub
    Private Sub OnFileOPen_HelpClick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Opens the application help at a fixed topic id, converted to a string as the topic-id
        ' argument.
        Help.ShowHelp(sender.container, FORMMDI.Application_Help.HelpNamespace, HelpNavigator.TopicId, CType(568, String))

    End Sub

    Public Sub Get_Help(ByVal HelpTopic As Integer)

        ' Opens the application help at the given topic, owned by the main window.
        Help.ShowHelp(FORMMDI, FORMMDI.Application_Help.HelpNamespace, HelpNavigator.TopicId, CType(HelpTopic, String))

    End Sub
    ''' <summary>
    ''' Picks the English or SI examples help file by unit system; any other unit value shows
    ''' nothing.
    ''' </summary>
    Public Sub Get_ExamplesHelp(ByVal UnitsType As UNITS.unitsystemEnum, ByVal HelpTopic As Integer)

        Select Case UnitsType
            Case UNITS.unitsystemEnum.unitsystemEnglish
                Call Help.ShowHelp(FORMMDI, FORMMDI.Examples_Help_US.HelpNamespace, HelpNavigator.TopicId, CType(HelpTopic, String))
            Case UNITS.unitsystemEnum.unitsystemSI
                Call Help.ShowHelp(FORMMDI, FORMMDI.Examples_Help_SI.HelpNamespace, HelpNavigator.TopicId, CType(HelpTopic, String))
        End Select

    End Sub

    ''' <summary>
    ''' Reads the reference text section of a model file into scenario 1 and the output data,
    ''' leaving ErrFlag non-zero only when the heading is missing.
    ''' </summary>
    Private Sub LoadReference(ByVal FileNum As Integer, ByRef ErrFlag As Integer)
        'Reads Reference section in Model file

        Dim Data As String
        Dim LineData As String

        ' NEWFindHeading sets ErrFlag above 0 when the heading is missing; the sub then returns
        ' with that value kept for the caller.
        Call NEWFindHeading(FileNum, "[Reference]", ErrFlag, False, False)
        If ErrFlag > 0 Then Exit Sub

        If NewEOF(FileNum) = False Then
            ' The first line after the heading is taken without a bracket check, so it is always
            ' part of the reference text.
            LineData = NewLineInput(FileNum)
            Data = Trim(LineData)
            ' Further lines are trimmed and joined with CrLf until end of file or a line starting
            ' with "[", which is read but not kept.
            Do While NewEOF(FileNum) = False
                LineData = NewLineInput(FileNum)
                If Left(LineData, 1) = "[" Then Exit Do
                Data = Data & vbCrLf & Trim(LineData)
            Loop

            ' An all-empty reference leaves both stored copies unchanged.
            If Len(Data) > 0 Then
                '99.1 Change - Save to scenario object - Reference info missing Run 2+
                ScenarioMgr.Scenario(1).ResetOutputReference(Data)
                OutputData.OutputReference = Data
            End If
        End If

        ' Reaching here means the heading was found, so the flag is cleared even if earlier reads
        ' changed it.
        ErrFlag = 0

    End Sub

#Region "File Locking"

    ''' <summary>
    ''' Builds the lock file path for a model path by replacing each extension character with its
    ''' character code, so "model.aro" becomes "model.97114111"; it returns an empty string for an
    ''' empty or untitled name.
    ''' </summary>
    Friend Function ProjectPathNameLocked(ByVal filename As String) As String


        Try
            ' And evaluates both sides, so ToUpperAFT also runs on an empty name.
            If filename <> "" And ToUpperAFT(filename) <> "UNTITLED" Then

                ' Only the last dot splits name from extension; a path with no dot makes Substring
                ' fail, and the Catch returns an empty string.
                Dim name As String = filename.Substring(0, filename.LastIndexOf("."))
                Dim extension As String = filename.Substring(filename.LastIndexOf(".") + 1)
                Dim extensionnew As String = ""
                For i As Integer = 0 To extension.Length - 1 ' Since characters counting starts at 0
                    extensionnew = extensionnew + Asc(extension(i)).ToString
                Next i

                ProjectPathNameLocked = name + "." + extensionnew ' new file path after incorrporation 


                Exit Function
            Else
                ProjectPathNameLocked = ""
                Exit Function
            End If
        Catch ex As Exception
            ProjectPathNameLocked = ""
            Exit Function
        End Try


    End Function


    ''' <summary>
    ''' Takes the lock on the current project path and returns True when opening should go on, or
    ''' False when the user chose to cancel or to copy the model, in which case newfilename holds
    ''' the copy's path if one was made.
    ''' </summary>
    Friend Function LockBuildFile(ByVal override As Boolean, Optional ByRef newfilename As String = "") As Boolean
        Try

            'if no file extension exists there is something wrong
            If ProjectPathNamePrev = ProjectPathName Or ToUpperAFT(ProjectPathName) = "UNTITLED" Or ProjectPathName.Contains(".") = False Then
                'do nothing!
            Else
                ' The lock of the previously opened model is deleted first, so only one lock per
                ' session is kept.
                Dim filelockpathnameprev As String = ProjectPathNameLocked(ProjectPathNamePrev)
                If System.IO.File.Exists(filelockpathnameprev) Then
                    ' Lock files are written Hidden below, so attributes are reset to Normal
                    ' before each delete.
                    IO.File.SetAttributes(filelockpathnameprev, IO.FileAttributes.Normal)
                    Kill(filelockpathnameprev)
                End If
                Dim filelockpathname As String = ProjectPathNameLocked(ProjectPathName)
                If System.IO.File.Exists(filelockpathname) Then

                    If override Then

                        IO.File.SetAttributes(filelockpathname, IO.FileAttributes.Normal)
                        Kill(filelockpathname)
                    Else

                        ' The lock's text is shown to the user and parsed for the name of the user
                        ' holding the lock.
                        Dim filelockreader As System.IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(filelockpathname)
                        Dim filelockinfo As String = filelockreader.ReadToEnd
                        filelockreader.Close()

                        Dim frmGeneralOptions As GeneralOptionsForm = New GeneralOptionsForm
                        ' The name is whatever follows the last "User: ", matching the line
                        ' written below; a domain prefix before a backslash is dropped. If the
                        ' marker is missing, LastIndexOf gives -1 and the name starts at index 5.
                        Dim lockingUsername As String = filelockinfo.Substring(filelockinfo.LastIndexOf("User: ") + 6)
                        If lockingUsername.Contains("\"c) Then
                            lockingUsername = lockingUsername.Substring(lockingUsername.LastIndexOf("\"c) + 1)
                        End If
                        lockingUsername = lockingUsername.Trim()
                        Dim msg As String = ""
                        msg &= "The model file you are attempting to open is locked by another user." & vbNewLine & vbNewLine
                        msg &= "File Path:" & vbNewLine & vbNewLine
                        msg &= "     " & ProjectPathName & vbNewLine & vbNewLine
                        msg &= "Lock Details: " & vbNewLine & vbNewLine

                        msg &= filelockinfo & vbNewLine
                        msg &= "WARNING:" & vbNewLine
                        msg &= "Changes made by " & lockingUsername & " will be lost if you choose to remove the lock"
                        msg &= " and save the model in its current location." & vbNewLine

                        frmGeneralOptions.Text = "Model File Locked By Another User"
                        frmGeneralOptions.LBL_GeneralOptions.Text = msg
                        frmGeneralOptions.NumOptions = 3
                        frmGeneralOptions.OPT_GeneralOptions_Option1.Text = "Remove the lock and open the model file"
                        frmGeneralOptions.OPT_GeneralOptions_Option2.Text = "Copy model file to new name and open this new file"
                        frmGeneralOptions.OPT_GeneralOptions_Option3.Text = "Cancel the operation (and copy info to clipboard)"
                        ' Cancel is preselected, so pressing OK without changing the choice copies
                        ' the message and returns False.
                        frmGeneralOptions.OPT_GeneralOptions_Option3.Checked = True
                        frmGeneralOptions.ArrangeForm(False)
                        frmGeneralOptions.HelpID = 0
                        Dim returnWarningDialog As System.Windows.Forms.DialogResult = frmGeneralOptions.ShowDialog
                        If returnWarningDialog = DialogResult.OK Then

                            ' Removing the lock falls through to writing a new lock for this user
                            ' and returning True.
                            If frmGeneralOptions.OPT_GeneralOptions_Option1.Checked Then

                                IO.File.SetAttributes(filelockpathname, IO.FileAttributes.Normal)
                                Kill(filelockpathname)

                                'file permissions were reset to normal
                                'rest of the procedure is taken care in other module


                            End If

                            If frmGeneralOptions.OPT_GeneralOptions_Option2.Checked Then


                                ' The dialog does not prompt on overwrite itself, so the loop
                                ' below asks before replacing an existing file.
                                Dim saveDialog As SaveFileDialog = GetFileSaveAsDialog()


                                Dim bSavedOK As Boolean = False
                                saveDialog.InitialDirectory = ProjectDir

                                saveDialog.FileName = ProjectPathName
                                saveDialog.Title = "Choose a New Name for the Model File"
                                ' Choosing the same name shows a message and reopens the dialog;
                                ' declining an overwrite also reopens it. Any copy or a cancel in
                                ' the dialog returns False.
                                While bSavedOK = False
                                    If saveDialog.ShowDialog() = DialogResult.OK Then
                                        If ProjectPathName = saveDialog.FileName Then
                                            MsgBox("Please choose a file name that is different from the original file name")
                                        ElseIf System.IO.File.Exists(saveDialog.FileName) Then


                                            If MsgBox("Do you want to overwrite '" + saveDialog.FileName + "'?", MsgBoxStyle.OkCancel, AFTAppName) = MsgBoxResult.Ok Then


                                                ' Now Copy 
                                                My.Computer.FileSystem.CopyFile(ProjectPathName, saveDialog.FileName, True)
                                                newfilename = saveDialog.FileName
                                                bSavedOK = True
                                                Return False

                                            End If

                                        Else
                                            My.Computer.FileSystem.CopyFile(ProjectPathName, saveDialog.FileName, True)
                                            newfilename = saveDialog.FileName
                                            bSavedOK = True
                                            Return False
                                        End If
                                    Else
                                        bSavedOK = True
                                        Return False
                                    End If
                                End While

                            End If

                            If frmGeneralOptions.OPT_GeneralOptions_Option3.Checked Then

                                Clipboard.SetText(msg)

                                Return False
                            End If
                        Else

                            ' Closing the options dialog without OK returns False and leaves the
                            ' existing lock in place.
                            Return False
                        End If
                    End If

                End If

                ' The path is recorded before the lock is written, so a later call for the same
                ' path skips lock handling.
                ProjectPathNamePrev = ProjectPathName

                ' The lock is overwritten with date, time, computer and user lines; the user line
                ' is what the parsing above reads back.
                Dim filelockwriter As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(filelockpathname, False)
                filelockwriter.WriteLine("     Date: " & Now().ToShortDateString())
                filelockwriter.WriteLine("     Time: " & Now().ToShortTimeString())
                filelockwriter.WriteLine("     Computer: " & My.Computer.Name)
                filelockwriter.WriteLine("     User: " & My.User.Name)

                filelockwriter.Close()

                IO.File.SetAttributes(filelockpathname, IO.FileAttributes.Hidden)


            End If

            Return True

        Catch ex As Exception
            ' Any exception is treated as success, so opening goes on without a lock.
            Return True
        End Try

    End Function

    ''' <summary>
    ''' Returns a Save As dialog set up for model files, with its own overwrite prompt turned off so
    ''' callers can do their own.
    ''' </summary>
    Public Function GetFileSaveAsDialog() As SaveFileDialog
        Dim mySaveFileDialog As SaveFileDialog = New SaveFileDialog

        With mySaveFileDialog
            .OverwritePrompt = False
            .CheckPathExists = True
            .ShowHelp = True
            .Title = "Save As"
            .Filter = "Arrow (*.aro)|*.aro"
            .FilterIndex = 1
            .DefaultExt = "aro"
            .FileName = "*." + "aro"
        End With
        Return mySaveFileDialog
    End Function
#End Region

End Module
