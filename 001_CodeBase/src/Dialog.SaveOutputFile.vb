' Writes the Input or Output window's printable sections to a plain text file, and offers two ways
' to start it: a Save As dialog or a quick save to the last output path. SaveOutputFile goes
' through the General, Pipe and Junction groups of a PrintFormat in that order and writes each
' selected, shown tab as a banner line followed by its list or grid contents. When the Output
' window's PrintModelDataExtra option is set, the same loop runs twice: once for model (input)
' data and once for output data, with a banner before each. Both dialog routines end in
' SaveOutputFile, and only output-window saves update OutputFilePathName, which the quick save
' reads.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms


Partial Module Dialog

    Public Sub SaveOutputFile(ByVal FileName As String, ByVal PrimaryWindowFlag As Integer)

        'Save the Output window to a file

        Dim PrintFormat As PrintFormatProps
        Dim PrimaryWindow As Form
        Dim FileNum As Integer
        Dim CommentLine$, CommentChar$
        Dim PrintedBeginOutData As Boolean
        Dim Msg$
        Dim J%
        Dim FORMInputFlag As Boolean
        Dim QuoteChar As String = "'"

        ' Error trapping is turned on only in this mode combination; in every other case a runtime
        ' error propagates to the caller.
        If EXE_Mode And ErrorTrap Then
            On Error Resume Next
        End If

        CommentChar = "*** "
        CommentLine = " *********************"

        Dim PrintedModelReference As Boolean
        Dim FillChar As String
        Dim ChParPipingGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim ChParPipingList As AFTListBox
        Dim PageBreakItemExists As Boolean
        Dim ModelData As String, ModelDataLine As String
        Dim ItemText As String
        Dim ActiveWindow As Form

        ' This check comes before the file is opened, so Demo Option 1 never creates or truncates
        ' the target file.
        If DemoType = 1 Then
            If PrimaryWindowFlag = 2 Then
                Msg = "Cannot save Model Data to file in Demo Option 1."
            Else
                Msg = "Cannot save output to file in Demo Option 1."
            End If
            Call ShowMessage(Msg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK)
            Exit Sub
        End If

        FileNum = FreeFile()
        ' OpenMode.Output replaces any existing file of that name rather than appending to it.
        FileOpen(FileNum, FileName, OpenMode.Output)

        PrintedBeginOutData = False
        FORMInputFlag = False
        PrintedModelReference = False
        PageBreakItemExists = False

        ' Flag 2 selects the Input window and flag 3 selects the Output window. A flag-3 call with
        ' PrintModelDataExtra set is turned into an input pass first, and the output pass follows
        ' later in the loop.
        Select Case PrimaryWindowFlag
            Case 2
                PrimaryWindow = FORMInput

                PrintFormat = FORMInput.PrintFormat
            Case 3
                PrintFormat = FORMOutput.PrintFormat

                If FORMOutput.PrintFormat.PrintModelDataExtra Then
                    ' Refreshes the Input window's contents when the workspace has changed, so the
                    ' input pass does not write stale data.
                    If WorkspaceChangeFlag = True Then FormInputFillData()
                    PrimaryWindowFlag = 2

                    PrimaryWindow = FORMInput

                    PrintFormat = FORMInput.PrintFormat
                    FORMInputFlag = True
                Else
                    PrimaryWindow = FORMOutput
                End If

        End Select

        If (FORMInputFlag) Then

            FillChar = "="
            With LanguageObj
                ModelData = .GetLangString(LangGroupEnum.langgroupGENERAL, "BEGINNING OF INPUT DATA")
            End With
            ' The banner is framed by FillChar. For a 23-character language string, ModelData
            ' becomes "== " + text + " ==", which is 29 characters, and ModelDataLine is 29 "="
            ' characters.
            ModelData = StrDup(2, FillChar) & " " & ModelData & " " & StrDup(2, FillChar)
            J = Len(ModelData)
            ModelDataLine = StrDup(J, FillChar)
            PrintLine(FileNum, ModelDataLine)
            PrintLine(FileNum, ModelData)
            PrintLine(FileNum, ModelDataLine)

            PrintLine(FileNum, "")
            PrintLine(FileNum, "")

        End If

        ' The loop runs at most twice. The second pass happens only after the Select below
        ' switches from input to output, and it then leaves through Case Else because
        ' PrimaryWindowFlag is then 3.
        Do
            ActiveWindow = PrimaryWindow

            With PrintFormat.General
                For Each PF As PrintInfo In .Values
                    With PF
                        If .Selected And .Show Then
                            ' A Warnings tab whose list contains the "No Warnings" item is skipped
                            ' completely, including the two trailing blank lines.
                            If PF.Text = "Warnings" Then
                                If TypeOf PF.TabPage.Controls(0) Is ListBox Then
                                    With DirectCast(PF.TabPage.Controls(0), ListBox)
                                        For Each ItemText In .Items
                                            If ItemText = "No Warnings" Then GoTo NextPrintItem
                                        Next
                                    End With
                                End If
                            End If

                            If PF.Text = "Model Reference Information" Then
                                ' PrintedModelReference is not reset between passes, so a combined
                                ' input-and-output file gets the reference block only once.
                                If PrintedModelReference = False Then
                                    PrintLine(FileNum, CommentChar & PF.Text & CommentLine)
                                    PrintLine(FileNum, "")
                                    PrintLine(FileNum, OutputData.OutputReference)
                                    PrintedModelReference = True
                                End If

                            Else
                                ' The first control on the tab decides the format: ListBox, grid,
                                ' or, for any other control type, just its type name in quotes. A
                                ' tab with no controls gets no header but still gets the two blank
                                ' lines below.
                                If PF.TabPage.Controls.Count > 0 Then
                                    PrintLine(FileNum, CommentChar & PF.Text & CommentLine)
                                    PrintLine(FileNum, "")
                                    If TypeOf PF.TabPage.Controls(0) Is ListBox Then
                                        SaveOutputList(FileNum, DirectCast(PF.TabPage.Controls(0), ListBox))
                                        PrintLine(FileNum, "")
                                    ElseIf TypeOf PF.TabPage.Controls(0) Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Then
                                        SaveOutputGrid(FileNum, DirectCast(PF.TabPage.Controls(0), C1.Win.C1FlexGrid.Classic.C1FlexGridClassic))
                                    Else
                                        PrintLine(FileNum, QuoteChar & TypeName(PF.TabPage.Controls(0)) & QuoteChar)
                                        PrintLine(FileNum, "")
                                    End If
                                End If
                            End If

                            PrintLine(FileNum, "")
                            PrintLine(FileNum, "")
                        End If

NextPrintItem:
                    End With
                Next PF
            End With

            With PrintFormat.Pipe
                For Each PF As PrintInfo In .Values
                    With PF
                        If .Selected And .Show Then

                            If .TabPage.Controls.Count > 0 Then


                                ' The "Pipes" tab is labelled by the current pass. During the
                                ' input pass PrimaryWindowFlag is 2 and the header reads "Pipe
                                ' Input Table".
                                If .TabPage.Text = "Pipes" Then
                                    If (PrimaryWindowFlag = 2) Then
                                        PrintLine(FileNum, CommentChar & "Pipe Input Table" & CommentLine)
                                    Else
                                        PrintLine(FileNum, CommentChar & "Pipe Output Table" & CommentLine)
                                    End If

                                Else
                                    PrintLine(FileNum, CommentChar & .TabPage.Text & CommentLine)
                                End If

                                PrintLine(FileNum, "")
                                ' List content is followed by three extra blank lines, while grid
                                ' content gets one extra only outside BatchMode. A control of any
                                ' other type leaves the header with no content.
                                If TypeOf PF.TabPage.Controls(0) Is ListBox Then
                                    SaveOutputList(FileNum, DirectCast(PF.TabPage.Controls(0), ListBox))
                                    PrintLine(FileNum, "")
                                    PrintLine(FileNum, "")
                                    PrintLine(FileNum, "")
                                ElseIf TypeOf PF.TabPage.Controls(0) Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Then
                                    SaveOutputGrid(FileNum, DirectCast(PF.TabPage.Controls(0), C1.Win.C1FlexGrid.Classic.C1FlexGridClassic))
                                    If Not BatchMode Then
                                        PrintLine(FileNum, "")
                                    End If
                                End If
                                PrintLine(FileNum, "")
                                PrintLine(FileNum, "")
                            End If

                        End If
                    End With
                Next PF
            End With

            With PrintFormat.Junction
                For Each PF As PrintInfo In .Values
                    With PF
                        If .Selected And .Show Then
                            ' The "Multiple Losses" junction tab is never written.
                            If PF.TabPage.Text = "Multiple Losses" Then GoTo NextJuncItem
                            If PF.TabPage.Controls.Count > 0 Then

                                ' In BatchMode junction sections have no header or leading blank
                                ' line, so their content follows the previous section directly.
                                If Not BatchMode Then
                                    PrintLine(FileNum, "")
                                    If PF.TabPage.Text = "All Junctions" Then
                                        PrintLine(FileNum, CommentChar & "All Junction Table" & CommentLine)
                                    ElseIf PF.TabPage.Text = "Transient" Then
                                        PrintLine(FileNum, CommentChar & "Junction Transient Data" & CommentLine)
                                    Else
                                        PrintLine(FileNum, CommentChar & PF.TabPage.Text & " Table" & CommentLine)
                                    End If

                                    PrintLine(FileNum, "")
                                End If

                                If TypeOf PF.TabPage.Controls(0) Is ListBox Then
                                    SaveOutputList(FileNum, DirectCast(PF.TabPage.Controls(0), ListBox))
                                ElseIf TypeOf PF.TabPage.Controls(0) Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Then
                                    SaveOutputGrid(FileNum, DirectCast(PF.TabPage.Controls(0), C1.Win.C1FlexGrid.Classic.C1FlexGridClassic))
                                End If

                                PrintLine(FileNum, "")
                                PrintLine(FileNum, "")
                            End If

                        End If

NextJuncItem:
                    End With
                Next PF
            End With

            If IsAutomatedSizingUsedAny() Then
            End If

            Select Case PrimaryWindowFlag
                Case 2
                    If FORMInputFlag Then
                        ' This is the switch point between passes. It writes the output banner,
                        ' points PrimaryWindowFlag, PrimaryWindow and PrintFormat at the Output
                        ' window, and sets PrintedBeginOutData so the switch cannot happen again.
                        If FORMOutput.PrintFormat.PrintModelDataExtra = True And PrintedBeginOutData = False Then

                            PrintLine(FileNum, "")
                            PrintLine(FileNum, "")

                            FillChar = "="
                            With LanguageObj
                                ModelData = .GetLangString(LangGroupEnum.langgroupGENERAL, "BEGINNING OF OUTPUT DATA")
                            End With
                            ' This builds the same framed banner as the input one, using New
                            ' String instead of StrDup.
                            ModelData = New String(CChar(FillChar), 2) & " " & ModelData & " " & New String(CChar(FillChar), 2)
                            J = Len(ModelData)
                            ModelDataLine = New String(CChar(FillChar), J)

                            PrintLine(FileNum, ModelDataLine)
                            PrintLine(FileNum, ModelData)
                            PrintLine(FileNum, ModelDataLine)

                            PrintLine(FileNum, "")
                            PrintLine(FileNum, "")
                            PrintedBeginOutData = True
                            PrimaryWindowFlag = 3
                            PrimaryWindow = OutputForm
                            PrintFormat = FORMOutput.PrintFormat
                        Else
                            Exit Do
                        End If
                    Else
                        Exit Do
                    End If
                Case Else
                    Exit Do
            End Select
        Loop

        PrimaryWindow = Nothing
        ChParPipingGrid = Nothing
        ChParPipingList = Nothing
        ActiveWindow = Nothing
        ' The file is closed only here, so the early exit above is the only path that returns
        ' without reaching this line.
        FileClose(FileNum)

    End Sub

    ''' <summary>
    ''' Shows the shared save dialog set up for whichever primary window is active, then writes that
    ''' window's contents through SaveOutputFile.
    ''' </summary>
    Public Sub SaveOutputFileAsDialog()

        Dim ErrMsg$, FileExtDescriptor$
        Dim RetVal As DialogResult

        ' Model data is saved with an "inp" extension and output with "dat"; both the filter and
        ' DefaultExt use this choice.
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW Then
            FileExtDescriptor = "inp"
        Else
            FileExtDescriptor = "dat"
        End If

        With FORMMDI.CMDialogSave
            .OverwritePrompt = True
            .CheckPathExists = True
            .ShowHelp = True

            If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW Then
                .Title = "Save Model Data As"
                .Filter = AFTAppName & " Input (*." & FileExtDescriptor & ")|*." & FileExtDescriptor
            Else
                .Title = "Save Output As"
                .Filter = AFTAppName & " Output (*." & FileExtDescriptor & ")|*." & FileExtDescriptor
            End If

            .FilterIndex = 1

            .DefaultExt = FileExtDescriptor

            ' A named project ending in one of the listed four-character extensions gives the
            ' suggested name. For example "Plant.fth" becomes "Plant.inp" for model data or
            ' "Plant.dat" for output. Any other project name falls back to a "*.ext" pattern.
            If (ProjectName <> "Untitled") And _
               ((Right(ProjectName, 4) = ".fth") Or (Right(ProjectName, 4) = ".aro") Or _
                (Right(ProjectName, 4) = ".imp") Or (Right(ProjectName, 4) = ".xsm")) Then
                .FileName = Left(ProjectName, (Len(ProjectName) - 4)) & "." & FileExtDescriptor
            ElseIf (ProjectName <> "Untitled") And _
               ((Right(ProjectName, 4) = ".mrc") Or (Right(ProjectName, 4) = ".ttn")) Then
                .FileName = Left(ProjectName, (Len(ProjectName) - 4)) & "." & FileExtDescriptor
            Else
                .FileName = "*." & FileExtDescriptor
            End If

            RetVal = .ShowDialog()
        End With

        ' Err.Number is checked only after the dialog returns a result other than Cancel; a
        ' nonzero value is reported through CMDialogErrorCheck and nothing is saved.
        If RetVal = DialogResult.Cancel Then
            'User cancelled the request from the Open/SaveAs dialog so do nothing
            Exit Sub
        ElseIf Err.Number Then
            'Trap other errors
            ErrMsg$ = "The following error occurred while saving to file:" & vbCrLf & vbCrLf
            ErrMsg$ = ErrMsg$ & Space(6) & CMDialogErrorCheck(Err.Number)
            MsgBox(ErrMsg$, MsgBoxStyle.Exclamation, AFTAppName)
            Exit Sub
        Else

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Only output saves are remembered. A model data save leaves OutputFilePathName
            ' unchanged, so the quick save still writes to the previous output path or prompts.
            If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.OUTPUT_WINDOW Then
                OutputFilePathName = FORMMDI.CMDialogSave.FileName
            End If
            ' The PrimaryWindowActive enum value is passed as the integer flag that SaveOutputFile
            ' compares with 2 and 3.
            SaveOutputFile(FORMMDI.CMDialogSave.FileName, FORMMDI.PrimaryWindowActive)
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Saves the Output window again to the path last chosen in an output Save As. When no path is
    ''' stored yet, it falls through to the Save As dialog.
    ''' </summary>
    Public Sub SaveOutputFileDialog()
        '=========================================================
        'this routine saves the output window to the last
        'file name/path


        If Len(OutputFilePathName) > 0 Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Flag 3 always requests the Output window, whichever window is active. SaveOutputFile
            ' may still add model data first if PrintModelDataExtra is set.
            SaveOutputFile(OutputFilePathName, 3)
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Else
            ' An empty OutputFilePathName means nothing has been saved from the Output window yet,
            ' so the user is asked for a name. Choosing one in the Output window stores it for the
            ' next quick save.
            Call SaveOutputFileAsDialog()
            Exit Sub
        End If

    End Sub
End Module
