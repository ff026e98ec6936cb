' Printing, saving, loading and exporting routines for the model and its results. SaveBuildFile
' writes the model input file as a fixed sequence of bracketed sections, announcing each on the
' status bar. It writes either into a file it opens itself or into a file number the caller
' already holds, which it then leaves open. OpenNamedBuildFile clears the workspace, sets the
' project folder, loads through OpenBuildFile and, on success, refreshes labels, menus and
' recent-file lists. OpenGraphData turns tab-separated text into new chart series, and
' SaveOutputGrid and the two SaveOutputList overloads write grid and list contents as plain text
' to an open file number.
Option Strict Off
Option Explicit On

Partial Module Dialog

#Region "Files"


    Public Sub PrintVisualResultsDialog()
        ' Demo option 1 stops here, before any printer setting is changed.
        If DemoType = 1 Then
            Dim Msg As String
            Msg = "You cannot print Visual Report window in Demo Option 1."
            ShowMessage(Msg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
            Exit Sub
        End If

        ' The output window is chosen on the printer form, and the same window is passed to
        ' SetBasicPrinterProperties, before PrintReport runs with no export.
        PrinterForm.PrimaryWindow = PrimaryWindowEnum.OUTPUT_WINDOW
        SetBasicPrinterProperties(PrimaryWindowEnum.OUTPUT_WINDOW)

        PrinterMod.PrintReport(PrinterMod.ExportEnum.none)
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Public Sub PrintWorkspaceDialog()
        ' Any exception raised while building the form or printing ends the routine without a
        ' message.
        Try
            Dim FORM As New PrinterForm
            FORM.PrimaryWindow = PrimaryWindowEnum.WORKSPACE_WINDOW
            SetBasicPrinterProperties(PrimaryWindowEnum.WORKSPACE_WINDOW)

            PrinterMod.PrintReport(PrinterMod.ExportEnum.none)
            Cursor.Current = System.Windows.Forms.Cursors.Default

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' A positive SuperfileNum means the caller has already opened the file. In that case it is
    ''' written into but not closed, and ModelSavedFlag is left alone. A StartingScenarioIndex of 0
    ''' saves the whole model. Any other index saves the scenarios from that index, with their
    ''' children when IncludeChildren is set.
    ''' </summary>
    Public Sub SaveBuildFile(ByVal SuperfileNum As Integer, ByVal StartingScenarioIndex As Integer, ByVal IncludeChildren As Boolean)
        Dim FileNum As Integer
        Dim NewLine As String = ""
        Dim msg As String
        Dim Temp As String

        ' Each blocked mode exits before the backup is made or the file is opened, so the file on
        ' disk is untouched.
        If DemoType = 1 Then
            Cursor.Current = Cursors.Default
            msg = "Cannot save input files with Demo Option 1."
            ShowMessage(msg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
            Exit Sub
        ElseIf DemoType = 3 Then
            Cursor.Current = Cursors.Default
            msg = "Cannot save over the Sample input files with Demo Option 3."
            ShowMessage(msg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
            Exit Sub
        ElseIf ViewerVersion Then
            Cursor.Current = Cursors.Default
            msg = "Cannot save input files with the Viewer."
            ShowMessage(msg, MessageBoxIcon.Exclamation, MessageBoxButtons.OK, -1)
            Exit Sub
        End If

        ' The backup is taken before the file is reopened for output, because Output mode empties
        ' the existing file. It is skipped when no backups are kept or when files are being
        ' batch-converted.
        If COMPDATA.GeneralPref.NumBackups > 0 And BatchFlagConvertFiles = False Then
            FORMMDI.displayStatus("Creating Backup File")
            BackupModelFile()
        End If

        If SuperfileNum > 0 Then
            FileNum = SuperfileNum
        Else
            Try
                Delay(1)
                FileNum = FreeFile()
                ' If the open fails, for example on a read-only file, the user is told and nothing
                ' is written. ProjectDir is updated only when this routine opens the file itself.
                FileOpen(FileNum, ProjectPathName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
            Catch ex As Exception
                MsgBox("Failed to open file (may be read-only): " & ProjectPathName, vbApplicationModal, AFTAppName)
                Exit Sub
            End Try
            ' The model's folder, where its output files lie.
            ProjectDir = System.IO.Path.GetDirectoryName(ProjectPathName)
        End If

        ' WriteXMLModelFile takes no file number, so it writes nothing into FileNum; the text
        ' sections follow.
        WriteXMLModelFile()

        FORMMDI.displayStatus("Saving File - Header Information")
        PrintLine(FileNum, ToUpperAFT(GetAppVersionString(5)) & " " & ToUpperAFT(GetAppVersionString(1)) & " INPUT FILE")
        PrintLine(FileNum, "")
        PrintLine(FileNum, "[APPLICATION]")
        PrintLine(FileNum, "AppName= " & AppName)
        PrintLine(FileNum, "Version= " & AppVersion)
        PrintLine(FileNum, "License Number= " & AppLicenseNum)
        PrintLine(FileNum, "Original Version= " & ProjectOrigAppVer)
        PrintLine(FileNum, "App Protection Type = " & ProtectionMode)
        If ProtectionMode = protectmodeEnum.protectmodeUSBKey Then PrintLine(FileNum, "App Key Type = " & AppKeyType)
        ' E-license IDs longer than 12 characters are masked, keeping the first and last six
        ' characters around "***". A 20-character ID is therefore written as 15 characters. IDs of
        ' other lengths, and IDs under other protection modes, are written whole.
        If ProtectionMode = protectmodeEnum.protectmodeELicense AndAlso AppProtectionID.Length > 12 Then
            Temp = Left(AppProtectionID, 6) & "***" & Right(AppProtectionID, 6)
            PrintLine(FileNum, "App Protection ID = " & Temp)
        Else
            PrintLine(FileNum, "App Protection ID = " & AppProtectionID)
        End If
        ' CInt of a Boolean gives -1 for True and 0 for False, so each of these flags is written
        ' as -1 or 0.
        PrintLine(FileNum, "GSC Use= " & CInt(GSCEnabled))
        PrintLine(FileNum, "XTS Use= " & CInt(XTSEnabled))
        PrintLine(FileNum, "APS Use= " & CInt(APSEnabled))
        PrintLine(FileNum, "ANS Use= " & CInt(ANSEnabled))

        FORMMDI.displayStatus("Saving File - Toolbox Preferences")
        PrintLine(FileNum, " ")
        ' Each preference section begins with a single-space line and a header taken from database
        ' object 1 by section number. The section routine then writes its body.
        PrintLine(FileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(6, False))
        SaveToolboxPref(FileNum)

        FORMMDI.displayStatus("Saving File - Print Page Config")
        PrintLine(FileNum, " ")
        PrintLine(FileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(23, False))
        SavePrintPageConfig(FileNum)

        FORMMDI.displayStatus("Saving File - Graph Format")
        PrintLine(FileNum, " ")
        PrintLine(FileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(21, False))
        SaveGraphConfig(FileNum)

        FORMMDI.displayStatus("Saving File - Workspace Preferences")
        PrintLine(FileNum, " ")
        PrintLine(FileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(5, False))
        SaveWorkspacePref(FileNum)
        SaveWorkspaceSymbPref(FileNum)

        FORMMDI.displayStatus("Saving File - Parameter Preferences")
        PrintLine(FileNum, " ")
        PrintLine(FileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(7, False))
        SaveParamPref(FileNum)

        FORMMDI.displayStatus("Saving File - Unit Preferences")
        PrintLine(FileNum, " ")
        PrintLine(FileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(8, False))
        SaveUnitPref(FileNum)

        FORMMDI.displayStatus("Saving File - Model Data Preferences")
        PrintLine(FileNum, " ")
        PrintLine(FileNum, COMPDATA.DatabaseObj(1).GetDBSectionHeader(9, False))
        SaveMDPref(FileNum)

        FORMMDI.displayStatus("Saving File - Annotations")
        COMPDATA.AnnotationMgr.SaveAllAnnotations(FileNum)

        FORMMDI.displayStatus("Saving File - Bookmarks")
        COMPDATA.Bookmarks.SaveAllBookmarks(FileNum)

        FORMMDI.displayStatus("Saving File - Groups")
        ' The workspace groups are snapshotted and then replaced by a scenario's groups: scenario
        ' 1 when the whole model is saved, otherwise the starting scenario. After saving, the
        ' snapshot is copied back, so the groups shown on screen are the same after the save.
        Dim BaseGrpMgr As New CGroupManager
        BaseGrpMgr.CopyMeFrom(COMPDATA.WkspGroups)
        If StartingScenarioIndex = 0 Then
            ' When general scenario groups are not allowed, the active scenario first records its
            ' current groups, so that its groups are up to date before saving.
            If AllowGeneralScenarioGroups = False Then COMPDATA.ScenarioMgr.ActiveScenario.UpdateCurrentScenarioGroups(False)
            COMPDATA.ScenarioMgr.Scenario(1).ResetGroupManagerToScenario(COMPDATA.WkspGroups, False)
        Else
            COMPDATA.ScenarioMgr.Scenario(StartingScenarioIndex).ResetGroupManagerToScenario(COMPDATA.WkspGroups, False)
        End If
        COMPDATA.WkspGroups.SaveAllGroups(FileNum)
        COMPDATA.WkspGroups.CopyMeFrom(BaseGrpMgr)

        FORMMDI.displayStatus("Saving File - Design Alerts")
        COMPDATA.DesignAlertMgr.SaveAllDesignAlerts(FileNum)

        FORMMDI.displayStatus("Saving File - Graph Groups")
        CGraphGroup.SaveAllGraphGroups(FileNum)

        FORMMDI.displayStatus("Saving File - Graph List Items")
        CGraphSet.SaveAllGraphSets(FileNum)

        ' GSC data is written only when GSC is enabled, which matches the "GSC Use" flag in the
        ' header.
        If GSCEnabled Then
            FORMMDI.displayStatus("Saving File - GSC Data")
            GSCManager.SaveAllData(FileNum)
        End If

        FORMMDI.displayStatus("Saving File - Pipe Sizing Parameters")
        ' The whole range of pipe size ranges and constraint sets is written, each starting at 1.
        SavePipeOptParameters(FileNum, 1, NumberOfProjectPipeSizeRanges, 1, PipeConstraints.NumConstraintSets)

        FORMMDI.displayStatus("Saving File - Control Valve Sizing Parameters")
        SaveCVOptParameters(FileNum)

        FORMMDI.displayStatus("Saving File - Pump Sizing Parameters")
        SavePumpOptParameters(FileNum)

        FORMMDI.displayStatus("Saving File - Junction Sizing Parameters")
        SaveJctOptParameters(FileNum)

        FORMMDI.displayStatus("Saving File - Scenario Manager Parameters")
        PrintLine(FileNum, " ")
        ' Demo option 2 writes this header with two spaces between the words; every other mode
        ' writes one space.
        If DemoType = 2 Then
            PrintLine(FileNum, "[SCENARIO  MANAGER]")
        Else
            PrintLine(FileNum, "[SCENARIO MANAGER]")
        End If
        ' For a whole-model save, the current scenario's state is pushed into the manager before
        ' every scenario is written. Otherwise only the scenarios from the starting index are
        ' written.
        If StartingScenarioIndex = 0 Then
            COMPDATA.ScenarioMgr.UpdateCurrentScenario(True)
            COMPDATA.ScenarioMgr.SaveScenarioManager(FileNum)
        Else
            COMPDATA.ScenarioMgr.WriteScenariosStartingAt(FileNum, StartingScenarioIndex, IncludeChildren)
        End If

        FORMMDI.displayStatus("Saving File - User Fittings & Losses")
        COMPDATA.AddLossMgr.WriteUsedLosses(FileNum)

        FORMMDI.displayStatus("Saving File - Raw Data References")
        COMPDATA.RawDataManager.WriteAllRawDataSets(FileNum)
        ' Raw data references are written with the flag set only when saving from a starting
        ' scenario.
        If StartingScenarioIndex = 0 Then
            COMPDATA.RawDataManager.WriteAllRawDataReferences(FileNum, False)
        Else
            COMPDATA.RawDataManager.WriteAllRawDataReferences(FileNum, True)
        End If

        FORMMDI.displayStatus("Saving File - Layers")
        SaveAllLayers(FileNum)

        SaveReferences(FileNum)

        ' Only a file opened here is closed and marks the model saved; a caller's file stays open
        ' for further writing.
        If SuperfileNum = 0 Then
            FileClose(FileNum)
            ModelSavedFlag = True
        End If

        ' Whichever way the file was opened, the autosave flag is cleared, the file lock is reset,
        ' and the status bar returns to the current scenario's name.
        AutoSaveObj.AutoSaveStarted = False
        FORMMDI.displayStatus("Saving File - Resetting File Lock")
        LockBuildFile(True, "")
        FORMMDI.displayStatus(GetTrimmedScenarioName(COMPDATA.ScenarioMgr.CurrentPathName, "Scenario: "))

    End Sub
    ''' <summary>
    ''' The first field of each line is the X value, and each later tab-separated field is a Y value
    ''' for its own series. For example, the line "0&lt;tab&gt;1.5&lt;tab&gt;2" makes two series and
    ''' adds the point (0, 1.5) to the first and (0, 2) to the second.
    ''' </summary>
    Public Sub OpenGraphData()
        Dim myFilename As System.Windows.Forms.OpenFileDialog = FORMMDI.CMDialogOpen
        Dim Result As DialogResult
        Dim data As List(Of DevExpress.XtraCharts.Series) = New List(Of DevExpress.XtraCharts.Series)
        Dim strData As String
        Dim strLines() As String
        Dim strLine As String
        Dim strPoints() As String
        Dim X As Integer
        Dim NewSer As DevExpress.XtraCharts.Series


        myFilename.ReadOnlyChecked = True
        myFilename.CheckFileExists = True
        myFilename.ShowHelp = True
        myFilename.Title = "Import Graph Data"
        myFilename.Filter = "Text (*.txt)|*.txt|Data (*.dat)|*.dat|All (*.*)|*.*"
        myFilename.FilterIndex = 1
        myFilename.DefaultExt = "*.txt"

        Result = myFilename.ShowDialog() ' opens the Open dialog box 
        If Result = DialogResult.OK Then
            strData = My.Computer.FileSystem.ReadAllText(myFilename.FileName)
            strLines = strData.Split(vbNewLine)
            For Each strLine In strLines
                ' If first line, create the series
                strPoints = strLine.Split(vbTab)

                ' The first line read fixes the number of series: one for each column after the
                ' first. Each series is named from the chart's existing series count plus the
                ' series made so far, so with three series already on the chart the new names are
                ' numbered 3, 4 and so on.
                If data.Count = 0 Then
                    For X = 1 To strPoints.Length - 1
                        NewSer = FORMGraph.GraphSeriesSwiftNew
                        NewSer.LegendText = "Imported [Series " & FORMGraph.GRA_Data.Series.Count + data.Count & "]"
                        NewSer.Tag = "Imported [Series " & FORMGraph.GRA_Data.Series.Count + data.Count & "]"
                        data.Add(NewSer)
                    Next
                End If

                For X = 1 To strPoints.Length - 1
                    FORMGraph.GraphSeriesAddPoint(data(X - 1), strPoints(0), strPoints(X), True)
                Next
            Next

            ' The series are added to the chart only after the whole file is read. Count - 1 is
            ' then the index of the series just added, which is the one formatted.
            For Each NewSer In data
                FORMGraph.GRA_Data.Series.Add(NewSer)
                FORMGraph.FormatSeriesLine(FORMGraph.GRA_Data.Series.Count - 1, NewSer)
            Next

        End If


    End Sub
    Public Sub OpenNamedBuildFile()
        Dim ErrorNum As Integer
        Dim X As Integer

        ' The application stays disabled for the whole load and is re-enabled at the end, whatever
        ' the load's outcome.
        FORMMDI.SetAppEnabled(False)
        ' In EXE_Mode, errors are passed over; when ErrorTrap is off, error handling is reset
        ' before the workspace is cleared and the file loaded.
        If EXE_Mode Then On Error Resume Next
        ErrorNum = 0
        Cursor.Current = Cursors.Default
        ModelSavedFlag = True

        If ErrorTrap = False Then On Error GoTo 0
        FORMWorkspace.DiagramWS.AFTClear()
        ' The model's folder, where its output files lie, before its scenarios name them.
        ProjectDir = System.IO.Path.GetDirectoryName(ProjectPathName)
        OpenBuildFile(ErrorNum)

        If EXE_Mode Then On Error Resume Next
        ' OpenBuildFile reports through ErrorNum. A value of 0 refreshes labels, menus,
        ' recent-file lists and the scenario control. A value of -1 starts a new model. Any other
        ' value does neither.
        If ErrorNum = 0 Then
            SetWindowCaptions()
            UpdateEditMenus()
            UpdateWorkspaceLabelFonts()
            UpdateWorkspaceLabels(0)
            ' Junction and pipe labels are refreshed one by one, from index 1 up to the highest
            ' index in use.
            For X = 1 To MaxJctIndex
                JctObj(X).UpdateJctLabel(True)
            Next
            For X = 1 To MaxPipeIndex
                PipeObj(X).UpdateLabel(True)
            Next
            Update_INI_LastFiles()
            Update_LastFileOnMenus()
            Write_INI_Lastfiles()
            UpdateRecentFluidList()
            ArrangeWorkspaceToolbox()
            FORMMDI.ScenarioMgrControl1.initialize()
        ElseIf ErrorNum = -1 Then
            FORMMDI.MNU_FileNew()
        End If

        WorkspaceChangeFlag = True
        FORMMDI.SetActiveForm(FORMWorkspace)
        FORMMDI.SetAppEnabled(True)

    End Sub

    ''' <summary>
    ''' Row 0 headers are split at line breaks into up to three lines, held in Temp(column, 1 to 3).
    ''' Columns of zero width get blank headers.
    ''' </summary>
    Private Sub SaveOutputGrid(ByVal FileNum As Integer, ByVal Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        Dim j As Integer
        Dim k As Integer
        Dim StartC As Integer
        Dim ii As Integer
        Dim nextchar As Integer
        Dim y As String
        Dim Temp(,) As String
        Dim TempL() As Integer
        Dim TempR() As Integer
        Dim r As Integer
        Dim HeaderLines As Integer

        With Grid1
            ReDim TempR(.Cols - 1)
            ReDim TempL(.Cols - 1)
            ReDim Temp(.Cols - 1, 3)
            HeaderLines = GetGridNumberHeaderLines(Grid1)
            For j = 0 To .Cols - 1
                nextchar = InStr(.TextMatrix(0, j), vbCrLf)
                y = .TextMatrix(0, j)
                If nextchar = 0 And .ColumnCollection(j).Width > 0 Then
                    Temp(j, 1) = Trim(y)
                    Temp(j, 2) = ""
                    Temp(j, 3) = ""
                ElseIf .ColumnCollection(j).Width > 0 Then
                    Temp(j, 1) = Trim(Microsoft.VisualBasic.Left(y, nextchar - 1))
                    y = Trim(RightX(y, nextchar + 1))
                    nextchar = InStr(y, vbCrLf)
                    If nextchar = 0 Then
                        Temp(j, 2) = Trim(y)
                        Temp(j, 3) = ""
                    Else
                        Temp(j, 2) = Trim(Microsoft.VisualBasic.Left(y, nextchar - 1))
                        y = Trim(RightX(y, nextchar + 1))
                        Temp(j, 3) = Trim(y)
                    End If
                Else
                    Temp(j, 1) = ""
                    Temp(j, 2) = ""
                    Temp(j, 3) = ""
                End If
            Next j
            .Row = 0

            ' Columns after the first are printed in blocks of at most five, and column 0 is
            ' repeated at the left of every block. With 12 columns (0 to 11), the blocks are 1 to
            ' 5, 6 to 10 and 11. A grid with a single column prints nothing, because ii already
            ' equals Cols - 1.
            TempL(0) = 5
            ii = 0
            Do While ii <> .Cols - 1
                If ii + 5 <= .Cols - 1 Then
                    StartC = ii + 1
                    ii = ii + 5
                Else
                    StartC = ii + 1
                    ii = .Cols - 1
                End If
                ' TempR holds each column's right edge. Column 0 is its widest text plus one, and
                ' each later column adds its widest text plus two. Each value is printed at
                ' TAB(edge minus its length), so values of different lengths line up on the right.
                TempR(StartC - 1) = CInt(FindMaxColumnCharacters(Grid1, 0)) + 1
                For r = 1 To HeaderLines
                    Print(FileNum, Temp(0, r))
                    For j = StartC To ii
                        TempL(j) = CInt(FindMaxColumnCharacters(Grid1, j)) + 2
                        TempR(j) = TempR(j - 1) + TempL(j)
                        Print(FileNum, "", TAB(TempR(j) - Len(Temp(j, r))), Temp(j, r))
                    Next j
                    PrintLine(FileNum, " ")
                Next r
                ' A blank line separates the header lines from the data rows. After the rows, an
                ' empty line ends the block.
                PrintLine(FileNum, " ")
                For k = 1 To .Rows - 1
                    Print(FileNum, TAB(TempR(0) - Len(.TextMatrix(k, 0))), .TextMatrix(k, 0))
                    For j = StartC To ii
                        Print(FileNum, TAB(TempR(j) - Len(.TextMatrix(k, j))), .TextMatrix(k, j))
                    Next j
                    PrintLine(FileNum, " ")
                Next k
                PrintLine(FileNum, "")
            Loop
        End With
    End Sub

    ''' <summary>
    ''' Each list item is written on its own line using its ToString text. The final Print adds no
    ''' line break.
    ''' </summary>
    Public Sub SaveOutputList(ByVal FileNum As Integer, ByVal List1 As AFTListBox)
        Dim i As Long
        With List1
            For i = 0 To .AFTList.Count - 1
                PrintLine(FileNum, .AFTList.Item(i).ToString)
            Next i
            Print(FileNum, "")
        End With
    End Sub
    ''' <summary>
    ''' Only items that are strings are written; any other item breaks into the debugger and is not
    ''' written.
    ''' </summary>
    Public Sub SaveOutputList(ByVal FileNum As Integer, ByVal List1 As System.Windows.Forms.ListBox)
        Dim i As Long
        With List1
            For i = 0 To .Items.Count - 1
                If TypeOf List1.Items(i) Is String Then
                    PrintLine(FileNum, .Items(i).ToString)
                Else
                    Debugger.Break()
                End If
            Next i
            Print(FileNum, "")
        End With
    End Sub

#End Region

End Module
