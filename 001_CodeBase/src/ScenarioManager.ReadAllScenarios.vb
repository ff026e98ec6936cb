' Loads every scenario of an open project file by reading its bracketed heading sections. Files
' that need updating are converted first, and afterwards the method rebuilds per-scenario
' structures and registries. ReadAllScenarios uses the originating application and version to
' decide whether to prompt, back up the file and run ReadAndConvertAllScenarios. That choice sets
' flags that later skip the per-scenario junction and pipe sections and clear archives instead of
' reading archive info. Each scenario in mvarScenario is then read section by section from the
' same FileNum, followed by optional archived results. Any failure in a required section jumps to
' one shared error exit.
Partial Friend Class ScenarioManager

#Region "File IO"

    ''' <summary>
    ''' Returns 0 after a full load. It returns -2 when the user declines the update prompt or
    ''' cancels the conversion. Otherwise it returns the value set at LoadError. FileNum,
    ''' OrigFileAppNum and OrigFileVer are handed on to every scenario reader below.
    ''' </summary>
    Friend Function ReadAllScenarios(ByRef FileNum As Integer, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single) As Integer

        ' In EXE_Mode, runtime errors are skipped one statement at a time instead of being raised.
        ' A failing read can then leave partial data without reaching LoadError. Outside EXE_Mode,
        ' errors propagate to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Default result, changed only by the -2 exits and by LoadError.
        ReadAllScenarios = 0
        Dim LastHeading As Integer
        Dim ArchiveHeading As Integer
        Dim HEADING As String
        Dim ErrString As String
        ' Expected, ConvertFiles and ReadOK stay False for files read directly and all become True
        ' after a finished conversion. Expected then skips the junction and pipe sections, ReadOK
        ' clears archives instead of reading archive info, and ConvertFiles enables junction-type
        ' conversion after the loop.
        Dim Expected As Boolean
        Dim ReadOK As Boolean = False
        Dim IDstring As String
        Dim ConvertFiles As Boolean = False

        'determine if old files must be converted to A9 or A10 format
        If ((OrigFileAppNum = appNumbers.appNumberArrow) And (OrigFileVer >= GetAppVersion)) Then
            ' An Arrow file at or above the current version needs no update. Because the next test
            ' accepts any Arrow version from 5 up, an Arrow 6 file is read directly whatever
            ' GetAppVersion returns.
            Expected = False
        ElseIf ((OrigFileAppNum = appNumbers.appNumberArrow) And (OrigFileVer >= 5)) Then
            Expected = False
        Else
            ' Every non-Arrow file and every Arrow file below version 5 takes the conversion path.
            ' The backup suffix formats the version with "##", so version 4 gives ".bak_A4".
            IDstring = ".bak_A" & OrigFileVer.ToString("##")
            ' In batch conversion the prompt is skipped and the file is converted without asking.
            If Not BatchFlagConvertFiles Then
                ' Fathom up to 7, and Arrow or Impulse up to 4, show the version with one decimal
                ' ("4.0" for 4). Others show a whole number ("9" for 9).
                If ((OrigFileVer <= 7) And (OrigFileAppNum = appNumbers.appNumberFathom)) Or ((OrigFileVer <= 4) And (OrigFileAppNum = appNumbers.appNumberArrow)) Or ((OrigFileVer <= 4) And (OrigFileAppNum = appNumbers.appNumberImpulse)) Then
                    HEADING = ProjectName & " was built in AFT " & GetAppNameFromNumber(OrigFileAppNum) & " " & OrigFileVer.ToString("##.0") & " and must be updated before it can be opened."
                Else
                    HEADING = ProjectName & " was built in AFT " & GetAppNameFromNumber(OrigFileAppNum) & " " & OrigFileVer.ToString("##") & " and must be updated before it can be opened."
                End If
                HEADING = HEADING & vbCrLf & vbCrLf & "A copy of the original file will be created with the extension '" & IDstring & "'."
                HEADING = HEADING & vbCrLf & vbCrLf
                HEADING = HEADING & "Do you want to continue and open the file?"
                ' Answering No returns -2 before any backup is made or any data is read.
                If ShowMessage(HEADING, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No Then
                    ReadAllScenarios = -2
                    Exit Function
                End If
            End If
            'create backup
            FileCopy(ProjectPathName, ProjectPathNameNoExt() & IDstring)
            'Create backup of project file
            Workspace_Layers_Module.BackupCreated = True
            ' The cancel form is shown modelessly, and DoEvents lets it paint before the
            ' conversion runs on this thread. This method only looks at the form's DialogResult
            ' after the conversion returns.
            FormCancelGlobal = New Cancel_Form
            FormCancelGlobal.ShowFileConversion(ProjectName)
            FormCancelGlobal.Show()
            System.Windows.Forms.Application.DoEvents()
            ReadAndConvertAllScenarios(FileNum, OrigFileAppNum, OrigFileVer)
            ' A cancel closes the form and returns -2. The backup copy made above is left in
            ' place.
            If FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                FormCancelGlobal.Close()
                ReadAllScenarios = -2
                Exit Function
            End If
            FormCancelGlobal.Close()
            Expected = True
            ConvertFiles = True
            ReadOK = True
        End If

        ' Sets DisplayInterval, which both scenario loops below use.
        UpdateDisplayInterval()

        ' Scenarios are indexed from 1. With zero scenarios none of the loops run, but the
        ' registries and groups are still set up.
        For ScenarioIndex = 1 To mvarNumScenarios
            ' UpdateStatusDisplay is True only when the index is a multiple of DisplayInterval;
            ' with an interval of 5, that is scenarios 5, 10 and 15.
            UpdateStatusDisplay = (ScenarioIndex Mod DisplayInterval = 0)
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Library Connections")
            ' Each required section follows one pattern: report progress, read into the scenario,
            ' and go to LoadError if ErrString comes back non-empty. One bad section therefore
            ' stops every remaining scenario as well.
            mvarScenario(ScenarioIndex).ReadScenarioDBConnections(FileNum, ScenarioIndex, OrigFileAppNum, OrigFileVer, ErrString)
            If Not String.IsNullOrEmpty(ErrString) Then GoTo LoadError
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Solution Control")
            mvarScenario(ScenarioIndex).ReadScenarioSettings(FileNum, ScenarioIndex, OrigFileAppNum, OrigFileVer, ErrString)
            If Not String.IsNullOrEmpty(ErrString) Then GoTo LoadError
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Transient Control")
            mvarScenario(ScenarioIndex).ReadScenarioTransientControl(FileNum, ScenarioIndex, ErrString)
            If Not String.IsNullOrEmpty(ErrString) Then GoTo LoadError
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Fluid Data")

            'Arrow 4 to Arrow 8
            mvarScenario(ScenarioIndex).ReadScenarioFluids_Arrow(FileNum, ScenarioIndex, OrigFileAppNum, OrigFileVer, ErrString)

            If Not String.IsNullOrEmpty(ErrString) Then GoTo LoadError
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Output Parameters")
            mvarScenario(ScenarioIndex).ReadScenarioOutput(FileNum, ScenarioIndex, OrigFileAppNum, OrigFileVer, ErrString)
            If Not String.IsNullOrEmpty(ErrString) Then GoTo LoadError
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Visual Report Parameters")

            'Arrow 3 to Arrow 8
            mvarScenario(ScenarioIndex).ReadScenarioVRControl(FileNum, ScenarioIndex, OrigFileAppNum, OrigFileVer, ErrString)

            If Not String.IsNullOrEmpty(ErrString) Then GoTo LoadError
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Sizing Control")
            mvarScenario(ScenarioIndex).ReadScenarioOptControl(FileNum, ScenarioIndex, OrigFileAppNum, OrigFileVer, ErrString)
            If Not String.IsNullOrEmpty(ErrString) Then GoTo LoadError

            ' Cost settings are read only for certain applications and versions. Fathom 5 skips
            ' them and Fathom 6 reads them. Mercury needs more than 5, so Mercury 5 skips. PSIM
            ' always reads them, and any application not listed never does.
            Dim LoadCostInfo As Boolean = False
            Select Case OrigFileAppNum
                Case appNumbers.appNumberFathom
                    If OrigFileVer >= 6 Then LoadCostInfo = True
                Case appNumbers.appNumberMercury
                    If OrigFileVer > 5 Then LoadCostInfo = True
                Case appNumbers.appNumberPSIM '18.0
                    LoadCostInfo = True
                Case appNumbers.appNumberArrow
                    If OrigFileVer >= 4 Then LoadCostInfo = True
                Case appNumbers.appNumberTitan
                    If OrigFileVer >= 4 Then LoadCostInfo = True
            End Select
            If LoadCostInfo Then
                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Cost Settings")
                mvarScenario(ScenarioIndex).ReadScenarioCostSettings(FileNum, ScenarioIndex, ErrString)
                If Not String.IsNullOrEmpty(ErrString) Then GoTo LoadError
            End If

            ' GSC control, Excel export and group settings are read for every file, whatever its
            ' application or version.
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- GSC Control")
            mvarScenario(ScenarioIndex).ReadScenarioGSCControl(FileNum, ScenarioIndex, ErrString)
            If Not String.IsNullOrEmpty(ErrString) Then GoTo LoadError

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Excel Export Apply")
            mvarScenario(ScenarioIndex).ReadScenarioExcelExportApply(FileNum, ScenarioIndex, ErrString)
            If Not String.IsNullOrEmpty(ErrString) Then GoTo LoadError

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Group Settings")
            mvarScenario(ScenarioIndex).ReadScenarioGroupSettings(FileNum, ScenarioIndex, OrigFileAppNum, OrigFileVer, ErrString)
            If Not String.IsNullOrEmpty(ErrString) Then GoTo LoadError

            ' Only files read without conversion have their junction and pipe sections read here.
            ' ErrString is set to a label first, so that a missing heading or a failed read
            ' reaches LoadError with a non-empty ErrString.
            If Not Expected Then
                ErrString = "Scenario Junctions"
                HEADING = "[JUNCTIONS -- SCENARIO #" & ToSTR(ScenarioIndex) & " -- " & mvarScenario(ScenarioIndex).Name & "]"
                ' The heading embeds the scenario number and name, e.g. "[JUNCTIONS -- SCENARIO #2
                ' -- Base]" for scenario 2 named Base. A positive LastHeading afterwards is
                ' treated as failure.
                NEWFindHeading(FileNum, HEADING, LastHeading, False, False)
                If LastHeading > 0 Then GoTo LoadError

                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Junction Data")
                ' The read methods return an Integer used directly as a condition, so any nonzero
                ' value counts as failure.
                LastHeading = mvarScenario(ScenarioIndex).ReadScenarioJctData(FileNum, OrigFileAppNum, OrigFileVer)
                If LastHeading Then GoTo LoadError

                ErrString = "Scenario Pipes"
                HEADING = "[PIPES -- SCENARIO #" & ToSTR(ScenarioIndex) & " -- " & mvarScenario(ScenarioIndex).Name & "]"
                NEWFindHeading(FileNum, HEADING, LastHeading, False, False)
                If LastHeading > 0 Then GoTo LoadError
                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Pipe Data")
                LastHeading = mvarScenario(ScenarioIndex).ReadScenarioPipeData(FileNum, OrigFileAppNum, OrigFileVer)
                If LastHeading Then GoTo LoadError

            End If

            'This will tell the project what file version any existing archives were saved in
            If ReadOK Then
                ' After a conversion the archives are cleared, and no archive info section is
                ' looked for.
                mvarScenario(ScenarioIndex).ClearAllArchives()
            Else
                ErrString = "Archive Info"
                HEADING = "[ARCHIVE INFO -- SCENARIO #" & ToSTR(ScenarioIndex) & " -- " & mvarScenario(ScenarioIndex).Name & "]"
                ' Here a positive ArchiveHeading means the section is present and should be read.
                ' A missing section is not an error, and a failed archive-info read only clears
                ' archives instead of stopping the load.
                NEWLoadHeadingData(FileNum, HEADING, ArchiveHeading, False, False, True)
                If ArchiveHeading > 0 Then
                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Archived General Data")

                    mvarScenario(ScenarioIndex).ReadScenarioArchiveInfo(ErrString)
                    If Not String.IsNullOrEmpty(ErrString) Then mvarScenario(ScenarioIndex).ClearAllArchives()
                End If
            End If

            '-----------------------------------------------------------
            'Read archives

            If (mvarScenario(ScenarioIndex).IsThereOutputDataAvailable) Then
                'Archive Transient Display Strings
                ErrString = "Archive Transient Messages"
                ' Each archive section rechecks IsThereOutputDataAvailable, so its result after an
                ' earlier ClearAllArchives decides whether later sections run. The ErrString
                ' labels set in these sections are never tested again, and no archive failure
                ' reaches LoadError. For messages, a missing heading leaves the archives as they
                ' are, while a failed read clears them.
                HEADING = "[ARCHIVE MESSAGES -- SCENARIO #" & ToSTR(ScenarioIndex) & " -- " & mvarScenario(ScenarioIndex).Name & "]"
                NEWFindHeading(FileNum, HEADING, LastHeading, False, False)
                If LastHeading Then
                    'No transient display strings
                Else
                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Transient Messages")
                    LastHeading = mvarScenario(ScenarioIndex).ReadScenarioArchiveMessage(FileNum)
                    If LastHeading Then mvarScenario(ScenarioIndex).ClearAllArchives()
                End If
            End If

            'Read archived message manager lines
            If (mvarScenario(ScenarioIndex).IsThereOutputDataAvailable) Then
                ErrString = "Archive Message Manager"
                HEADING = "[ARCHIVE MESSAGE MANAGER LINES -- SCENARIO #" & ToSTR(ScenarioIndex) & " -- " & mvarScenario(ScenarioIndex).Name & "]"
                ' Message manager lines are handled like the messages: a missing heading is
                ' tolerated and a failed read clears the archives.
                NEWFindHeading(FileNum, HEADING, LastHeading, False, False)
                If LastHeading Then
                Else
                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Message Manager Lines")
                    LastHeading = mvarScenario(ScenarioIndex).ReadScenarioArchiveMsgMgrLines(FileNum)
                    If LastHeading Then mvarScenario(ScenarioIndex).ClearAllArchives()
                End If
            End If

            If (mvarScenario(ScenarioIndex).IsThereOutputDataAvailable) Then
                'Archive Junction Data
                ErrString = "Junction Archive Output"
                ' Junction archive data is handled more strictly. A missing heading clears all
                ' archives, just as a failed read does, but the load itself continues.
                HEADING = "[JUNCTION ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioIndex) & " -- " & mvarScenario(ScenarioIndex).Name & "]"
                NEWFindHeading(FileNum, HEADING, LastHeading, False, False)
                If LastHeading Then
                    mvarScenario(ScenarioIndex).ClearAllArchives()
                Else
                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Junction Data")
                    LastHeading = mvarScenario(ScenarioIndex).ReadScenarioArchiveJctData(FileNum)
                    If LastHeading Then mvarScenario(ScenarioIndex).ClearAllArchives()
                End If
            End If

            'Archive Pipe Data
            If (mvarScenario(ScenarioIndex).IsThereOutputDataAvailable) Then
                ErrString = "Pipe Archive Output"
                ' Pipe archive data follows the junction rule: a missing heading or a failed read
                ' clears all archives.
                HEADING = "[PIPE ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioIndex) & " -- " & mvarScenario(ScenarioIndex).Name & "]"
                NEWFindHeading(FileNum, HEADING, LastHeading, False, False)
                If LastHeading Then
                    mvarScenario(ScenarioIndex).ClearAllArchives()
                Else
                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Pipe Data")
                    LastHeading = mvarScenario(ScenarioIndex).ReadScenarioArchivePipeData(FileNum)
                    If LastHeading Then mvarScenario(ScenarioIndex).ClearAllArchives()
                End If
            End If

            'Archive Leg Data
            If (mvarScenario(ScenarioIndex).IsThereOutputDataAvailable) Then
                ErrString = "Leg Archive Output"
                ' Leg archive data follows the same rule as junction and pipe archives.
                HEADING = "[LEG ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioIndex) & " -- " & mvarScenario(ScenarioIndex).Name & "]"
                NEWFindHeading(FileNum, HEADING, LastHeading, False, False)
                If LastHeading Then
                    mvarScenario(ScenarioIndex).ClearAllArchives()
                Else
                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Leg Data")
                    LastHeading = mvarScenario(ScenarioIndex).ReadScenarioArchiveLegData(FileNum)
                    If LastHeading Then mvarScenario(ScenarioIndex).ClearAllArchives()
                End If
            End If

            'Archive GSC Variable Data
            If GSCEnabled Then
                ' GSC variable archives are looked for only when GSCEnabled is set. Neither a
                ' missing heading nor a failed read changes any state, since the returned
                ' LastHeading is not acted on.
                If (mvarScenario(ScenarioIndex).IsThereOutputDataAvailable) Then
                    ErrString = "GSC Variable Archive Output"
                    HEADING = "[GSC VARIABLE ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioIndex) & " -- " & mvarScenario(ScenarioIndex).Name & "]"
                    NEWFindHeading(FileNum, HEADING, LastHeading, False, False)
                    If LastHeading Then
                    Else
                        FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Archived GSC Variable Data")
                        LastHeading = mvarScenario(ScenarioIndex).ReadScenarioArchiveGSCVariableData(FileNum)
                        If LastHeading Then
                        End If
                    End If
                End If
            End If

            'Archive GSC Goal Data
            If GSCEnabled Then
                ' GSC goal archives behave like the variable archives: looked for only with
                ' GSCEnabled, with failures ignored.
                If (mvarScenario(ScenarioIndex).IsThereOutputDataAvailable) Then
                    ErrString = "GSC Goal Archive Output"
                    HEADING = "[GSC GOAL ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioIndex) & " -- " & mvarScenario(ScenarioIndex).Name & "]"
                    NEWFindHeading(FileNum, HEADING, LastHeading, False, False)
                    If LastHeading Then
                    Else
                        FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Archived GSC Goal Data")
                        LastHeading = mvarScenario(ScenarioIndex).ReadScenarioArchiveGSCGoalData(FileNum)
                        If LastHeading Then
                        End If
                    End If
                End If
            End If

            'Archive Optimized Pipe Data
            If (APSEnabled Or ANSEnabled) Then
                ' Pipe sizing archives are read when either APSEnabled or ANSEnabled is set. A
                ' missing heading or a failed read clears all archives, as for junction and pipe
                ' results.
                If (mvarScenario(ScenarioIndex).IsThereOutputDataAvailable) Then
                    ErrString = "Pipe Sizing Archive Output"
                    HEADING = "[PIPE SIZING ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioIndex) & " -- " & mvarScenario(ScenarioIndex).Name & "]"
                    NEWFindHeading(FileNum, HEADING, LastHeading, False, False)
                    If LastHeading Then
                        mvarScenario(ScenarioIndex).ClearAllArchives()
                    Else
                        FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Pipe Sizing Data")
                        LastHeading = mvarScenario(ScenarioIndex).ReadScenarioArchiveOptPipeData(FileNum)
                        If LastHeading Then mvarScenario(ScenarioIndex).ClearAllArchives()
                    End If
                End If
            End If

            'Archive Junction Cost Data
            If (mvarScenario(ScenarioIndex).IsThereOutputDataAvailable) Then
                ' For junction cost archives, a missing heading is tolerated and a failed read
                ' clears all archives.
                ErrString = "Junction Cost Archive Output"
                HEADING = "[JUNCTION COST ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioIndex) & " -- " & mvarScenario(ScenarioIndex).Name & "]"
                NEWFindHeading(FileNum, HEADING, LastHeading, False, False)
                If LastHeading Then
                Else
                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Junction Cost Data")
                    LastHeading = mvarScenario(ScenarioIndex).ReadScenarioArchiveCostJctData(FileNum)
                    If LastHeading Then mvarScenario(ScenarioIndex).ClearAllArchives()
                End If
            End If

            'Archive Pipe Cost Data
            If (mvarScenario(ScenarioIndex).IsThereOutputDataAvailable) Then
                ' Pipe cost archives are looked for only when ShowFullCostInfo() returns True.
                ' Otherwise any such section in the file is left unread.
                If ShowFullCostInfo() Then
                    ErrString = "Pipe Cost Archive Output"
                    HEADING = "[PIPE COST ARCHIVE DATA -- SCENARIO #" & ToSTR(ScenarioIndex) & " -- " & mvarScenario(ScenarioIndex).Name & "]"
                    NEWFindHeading(FileNum, HEADING, LastHeading, False, False)
                    If LastHeading Then
                    Else
                        FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Pipe Cost Data")
                        LastHeading = mvarScenario(ScenarioIndex).ReadScenarioArchiveCostPipeData(FileNum)
                        If LastHeading Then mvarScenario(ScenarioIndex).ClearAllArchives()
                    End If
                End If
            End If

        Next

        'Convert Old Junction Types
        If ((OrigFileAppNum = appNumbers.appNumberFathom) Or (OrigFileAppNum = appNumbers.appNumberMercury) Or (OrigFileAppNum = appNumbers.appNumberArrow) Or (OrigFileAppNum = appNumbers.appNumberTitan)) Then
            ' Junction types are converted only for Fathom, Mercury, Arrow or Titan files older
            ' than GetAppVersion that went through the conversion above. Arrow 5 and later never
            ' reach it, because ConvertFiles stays False for them.
            If (OrigFileVer < GetAppVersion) And (ConvertFiles) Then ConvertJctInAllScenarios()
        End If

        ' Sizing data is added to every scenario of a Mercury or Titan file. This runs after
        ' junction conversion and before the UDTs are built.
        If (OrigFileAppNum = appNumbers.appNumberMercury) Or (OrigFileAppNum = appNumbers.appNumberTitan) Then
            For ScenarioIndex = 1 To mvarNumScenarios
                mvarScenario(ScenarioIndex).AddSizingForMercuryImport()
            Next
        End If

        'Build the UDT's for each scenario
        For ScenarioIndex = 1 To mvarNumScenarios
            ' The UDTs are built only after every scenario has been read and any junction
            ' conversion and sizing additions are done, so they see the final scenario data.
            UpdateStatusDisplay = (ScenarioIndex Mod DisplayInterval = 0)
            FORMMDI.displayStatus("Configuring Scenario #" & ToSTR(ScenarioIndex) & " of " & ToSTR(mvarNumScenarios))
            mvarScenario(ScenarioIndex).BuildScenarioUDTs((True))
        Next

        'Rebuild the lists of available variables for Global Strings and Archive Templates
        UpdateStatusDisplay = True
        FORMMDI.displayStatus("Setting Up Registries")
        Dim StringVars As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
        ' The two SetTagRegisterOnReadIn calls differ only in dictionary type: one maps integers
        ' to strings, the other to a string-and-integer pair. The declared type picks the
        ' overload.
        SetTagRegisterOnReadIn(1, StringVars)

        Dim ScalarVars As Dictionary(Of Integer, Tuple(Of String, Integer)) = New Dictionary(Of Integer, Tuple(Of String, Integer))
        SetTagRegisterOnReadIn(1, ScalarVars)

        ' ModelSavedFlag is captured and restored around group setup, so setting up the groups
        ' leaves the flag as it was before the call.
        Dim SavedFlag As ModelSaveFlagEnum = ModelSavedFlag
        ScenarioMgr.SetupScenarioGroupsRecursive(1, 0)
        ModelSavedFlag = SavedFlag
        ' The success path ends here, leaving the result at 0 from the start.
        Exit Function

' Reached only by GoTo from the scenario loop, so the post-loop conversion, UDT building and
' registry setup are skipped. Every jump has a non-empty ErrString, so the result becomes -1.
LoadError:
        If Not String.IsNullOrEmpty(ErrString) Then
            LastHeading = -1
        End If

        ReadAllScenarios = LastHeading
    End Function


#End Region

End Class
