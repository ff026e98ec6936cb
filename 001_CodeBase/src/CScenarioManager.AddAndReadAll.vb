Option Strict Off
Option Explicit On
Partial Friend Class CScenarioManager

    '7.14.16 - Moved separate data archive from scenario classes to this scenario manager.  Even though the archive
    'information is contained in each individual scenario (private) they are now accessed via a handful of functions
    'that are available from the CScenarioManager.  This is necessary due to the further encapsulation of Arrow data.  The idea is that
    'the scenario manager is now the only class that talks to each specific scenario.  Components communicate only with
    'the scenario manager now.

    ' -----------------------------------------------------------------------------------------------------------------------------------------
    '   PROPERTIES AND PROCEDURES FOR KEEPING TRACK OF SCENARIOS
    ' -----------------------------------------------------------------------------------------------------------------------------------------

    ' ------------------------------------------------------------------------------------------------------
    ' --------------------------------------------------------------------------
    ' -------------------- PUBLIC SCENARIO METHODS, FUNCTIONS, AND PROPERTIES -------------------
    ' --------------------------------------------------------------------------
    '1. ADD NEW SCENARIO TO MANAGER -- FUNCTION
    '2. READ ALL SCENARIOS FROM FILE

    'called only during loading and creating a project
    ''' <summary>
    ''' 6/3/05 New code to create scenarios.
    ''' 11/2/11 The disconnected flag was a boolean until it needed to be able to hold a third state.  It is now an integer where:
    ''' 0     = not disconnected
    ''' 1     = fully disconnected
    ''' 2     = imported from Impulse
    ''' 3 - 9 = unused
    ''' </summary>
    ''' <param name="NewName"></param>
    ''' <param name="NewPath"></param>
    ''' <param name="ParentPath"></param>
    ''' <param name="NewNotes"></param>
    ''' <param name="DisconnectedScenarioFlag"></param>
    ''' <param name="NewBatch"></param>
    ''' <param name="ForceAddingName"></param>
    ''' <param name="TempReadOnlyFlag"></param>
    ''' <param name="TempScenarioType"></param>
    ''' <param name="ReadingFromFile">True while the model file is read; this version keeps no other record
    ''' of the scenario tree to update, so the flag changes nothing here.</param>
    ''' <param name="ScenarioLayerPresetID">Workspace layer preset the scenario opens with (0 none).</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Little caution before using: If notes are not given the default value (null string) will be inserted. This may cause
    ''' the flagged events (on load) for the blank file check to not work.
    ''' </remarks>
    Public Function AddScenario( _
            ByRef NewName As String, _
            ByRef NewPath As String, _
            ByRef ParentPath As String, _
            Optional ByRef NewNotes As String = "", _
            Optional ByRef DisconnectedScenarioFlag As Integer = 0, _
            Optional ByRef NewBatch As Boolean = False, _
            Optional ByRef ForceAddingName As Boolean = False, _
            Optional ByVal TempReadOnlyFlag As Integer = 0, _
            Optional ByVal TempScenarioType As Integer = 0, _
            Optional ByVal ReadingFromFile As Boolean = False, _
            Optional ByVal ScenarioLayerPresetID As Integer = 0 _
            ) As Integer

        ' -----------------------------------------------------------
        ' CODE TO ADD A NEW SCENARIO
        ' -----------------------------------------------------------

        'Declarations
        Dim I As Integer

        ' In EXE_Mode, runtime errors do not stop the function; execution continues at the next
        ' statement and the function can still return ERROR_NONE.
        If EXE_Mode Then
            On Error Resume Next
        End If
        AddScenario = DRIVERS.ERROR_NONE

        ' With ForceAddingName set, no check is made at all, so duplicate paths can enter the
        ' list.
        If Not ForceAddingName Then
            For I = 1 To mvarNumScenarios
                ' Duplicates are matched on FullPath, not on NewName, although the message names
                ' NewName. Two scenarios with the same name but different paths are both accepted.
                If mvarScenario(I).FullPath = NewPath Then
                    MsgBox("The scenario name: " & NewName & " is already in use." & vbCrLf & "Please choose another name", MsgBoxStyle.Exclamation)
                    ' A message has already been shown, so callers do not need to report the
                    ' duplicate again.
                    AddScenario = DRIVERS.ERROR_DUPE_NAME
                    Exit Function
                End If
            Next I
        End If

        mvarNumScenarios = mvarNumScenarios + 1

        ' The array grows by one slot per call, and Preserve keeps the entries already added.
        ReDim Preserve mvarScenario(mvarNumScenarios)
        mvarScenario(mvarNumScenarios) = New CScenario
        With mvarScenario(mvarNumScenarios)
            .Name = NewName
            .FullPath = NewPath
            .Parent = ParentPath
            .Notes = NewNotes
            .DisconnectedFlag = DisconnectedScenarioFlag
            .IncludeInBatchFile = NewBatch
            .ReadOnlyScenarioFlag = TempReadOnlyFlag
            .ScenarioTypeFlag = TempScenarioType
            .ScenarioLayerPresetID = ScenarioLayerPresetID
        End With

        AddScenario = DRIVERS.ERROR_NONE
    End Function

    'called only during open (OPENSAVE.vb: OpenIt)
    ''' <summary>
    ''' Adapted to work for Arrow
    ''' </summary>
    ''' <param name="FileNum"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadAllScenarios(ByRef FileNum As Integer, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single) As Integer

        Dim Dummy As String

        'Declarations
        Dim ErrString As String
        Dim I As Integer
        Dim NumHeadings As Integer
        Dim OrigJobNums() As Integer
        Dim NewJobNames() As String
        Dim NewBoundaryNames() As Integer
        Dim FormResult As MsgBoxResult
        Dim ExtString As String
        Dim NeedsConversion As Boolean
        Dim MustConvertFiles As Boolean
        Dim MustArchiveFiles As Boolean

        ' In EXE_Mode, runtime errors stop reading and go to the error handler.
        If EXE_Mode Then
            On Error GoTo ReadAllScenarios_ErrHandler
        End If
        ReadAllScenarios = DRIVERS.ERROR_NONE

        MustConvertFiles = False

        '7.12.16 - When reading an old file the archived data must be cleared, as they are no longer saved to file
        'however, clearing archived data may be required if an early version of Arrow was being read in, because of restructuring
        'of the old components.  This would require specific data conversion code, which I am quite simply not
        'inclined to make at this time.
        MustArchiveFiles = False
        '   "COMPATIBILITY CHECK" -- If file is an old file, do a data conversion.
        If (OrigFileAppNum = appNumbers.appNumberArrow) And (OrigFileVer >= COMMON.GetAppVersion) Then
            NeedsConversion = False
            GoTo GoToDoneCheckingCompatibility
        ElseIf (OrigFileAppNum = appNumbers.appNumberArrow) And (OrigFileVer = 5) Then
            NeedsConversion = False
            GoTo GoToDoneCheckingCompatibility

        End If

        ' The backup extension carries the file version, for example version 7 gives ".bak_A7".
        ExtString = ".bak_A" & Format(OrigFileVer, "##")
        ' In batch conversion the prompt is skipped, so the file is backed up and converted
        ' without asking.
        If Not BatchFlagConvertFiles Then
            ' Format "##.0" shows the version with one decimal, for example 7 becomes "7.0".
            Dummy = ProjectName & " was built in Contoso " & GetAppNameFromNumber(OrigFileAppNum) & " " & Format(OrigFileVer, "##.0") & " and must be updated before it can be opened."
            Dummy = Dummy & vbCrLf & vbCrLf & "A copy of the original file will be created with the extension '" & ExtString & "'."
            Dummy = Dummy & vbCrLf & vbCrLf
            Dummy = Dummy & "Do you want to continue and open the file?"
            FormResult = MsgBox(Dummy, MsgBoxStyle.Question + MsgBoxStyle.YesNo, AFTAppName & " Open Older File")
            If FormResult = MsgBoxResult.No Then
                ReadAllScenarios = ERROR_CANCELLED_OPENING_IMPORT
                Exit Function
            End If
        End If

        ' The backup is written before conversion starts, so it stays on disk even if the user
        ' later cancels.
        FileCopy(ProjectPathName, ProjectPathNameNoExt() & ExtString)

        'Create the cancel form and show it
        FormCancelGlobal = New CancelForm
        FormCancelGlobal.ShowFileConversion(ProjectName)
        FormCancelGlobal.Show()
        ' DoEvents lets the cancel form paint before ReadAndConvertAllScenarios blocks the UI
        ' thread.
        System.Windows.Forms.Application.DoEvents()

        'If cancel form is cancelled, break out.
        ReadAndConvertAllScenarios(FileNum, OrigFileAppNum, OrigFileVer)
        ' Cancel is detected only through the form's DialogResult once conversion has returned.
        ' The caller then gets ERROR_CANCELLED_OPENING_IMPORT and no scenario data is read.
        If FormCancelGlobal.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            FormCancelGlobal.Close()
            ReadAllScenarios = ERROR_CANCELLED_OPENING_IMPORT

            Exit Function
        Else
            'Otherwise show that conversion was completed
            FormCancelGlobal.Close()
        End If

        ' After conversion, the per-scenario junction and pipe sections below are skipped, and
        ' archived results are cleared instead of read.
        NeedsConversion = True
        MustConvertFiles = True
        MustArchiveFiles = True

GoToDoneCheckingCompatibility:

        'Read in all scenarios from file.
        For I = 1 To mvarNumScenarios
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Database Connections")
            mvarScenario(I).ReadScenarioDBConnections(FileNum, I, OrigFileAppNum, OrigFileVer, ErrString)
            ' Each reader reports failure by leaving text in ErrString. Any nonzero length
            ' abandons the loop, so later scenarios are not read and the post-loop setup is
            ' skipped.
            If Len(ErrString) Then
                GoTo ReadAllScenarios_ErrHandler
            End If

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Solution Control")
            mvarScenario(I).ReadScenarioSettings(FileNum, I, OrigFileAppNum, OrigFileVer, ErrString)
            If Len(ErrString) Then
                GoTo ReadAllScenarios_ErrHandler
            End If

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Transient Control")
            mvarScenario(I).ReadScenarioTransientControl(FileNum, I, ErrString)
            If Len(ErrString) Then
                GoTo ReadAllScenarios_ErrHandler
            End If

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Fluid Data")
            mvarScenario(I).ReadScenarioFluids_Arrow(FileNum, I, OrigFileAppNum, OrigFileVer, ErrString)
            If Len(ErrString) Then
                GoTo ReadAllScenarios_ErrHandler
            End If

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Output Parameters")
            mvarScenario(I).ReadScenarioOutput(FileNum, I, OrigFileAppNum, OrigFileVer, ErrString)
            If Len(ErrString) Then
                GoTo ReadAllScenarios_ErrHandler
            End If

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Visual Report Parameters")
            mvarScenario(I).ReadScenarioVRControl(FileNum, I, OrigFileAppNum, OrigFileVer, ErrString)
            If Len(ErrString) Then
                GoTo ReadAllScenarios_ErrHandler
            End If

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Sizing Control")
            mvarScenario(I).ReadScenarioOptControl(FileNum, I, OrigFileAppNum, OrigFileVer, ErrString)
            If Len(ErrString) Then
                GoTo ReadAllScenarios_ErrHandler
            End If

            ' Cost settings exist only from certain file versions on: appNumberFathom 6 or later,
            ' appNumberMercury above 5, appNumberArrow and appNumberTitan 4 or later, and
            ' appNumberPSIM at any version. Files from other apps never read them.
            Dim FileIsModernEnough As Boolean = False

            Select Case OrigFileAppNum
                Case appNumbers.appNumberFathom
                    If OrigFileVer >= 6 Then
                        FileIsModernEnough = True
                    End If
                Case appNumbers.appNumberMercury
                    If OrigFileVer > 5 Then
                        FileIsModernEnough = True
                    End If
                Case appNumbers.appNumberPSIM
                    FileIsModernEnough = True
                Case appNumbers.appNumberArrow
                    If OrigFileVer >= 4 Then
                        FileIsModernEnough = True
                    End If
                Case appNumbers.appNumberTitan
                    If OrigFileVer >= 4 Then
                        FileIsModernEnough = True
                    End If
            End Select

            If FileIsModernEnough Then
                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Cost Settings")
                mvarScenario(I).ReadScenarioCostSettings(FileNum, I, ErrString)
                If Len(ErrString) Then
                    GoTo ReadAllScenarios_ErrHandler
                End If
            End If

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- GSC Control")
            mvarScenario(I).ReadScenarioGSCControl(FileNum, I, ErrString)
            If Len(ErrString) Then
                GoTo ReadAllScenarios_ErrHandler
            End If

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Group Settings")
            mvarScenario(I).ReadScenarioGroupSettings(FileNum, I, OrigFileAppNum, OrigFileVer, ErrString)
            If Len(ErrString) Then
                GoTo ReadAllScenarios_ErrHandler
            End If

            ' These sections are read only when no conversion was done.
            If Not NeedsConversion Then

                ' ErrString doubles as the label of the section being sought, so that the error
                ' handler returns ERROR_MISSING_HEADING when the heading or the read fails.
                ErrString = "Scenario Junctions"
                ' The heading is built from the scenario index and Name, so it must match the text
                ' under which that scenario was saved.
                Dummy = "[JUNCTIONS -- SCENARIO #" & ToSTR(I) & " -- " & mvarScenario(I).Name & "]"
                ' For NEWFindHeading, NumHeadings is a failure flag: zero means the heading was
                ' found, and any positive value sends this scenario to the error handler.
                NEWFindHeading(FileNum, Dummy, NumHeadings, False, False)
                If NumHeadings > 0 Then
                    GoTo ReadAllScenarios_ErrHandler
                End If

                'call to junction data read
                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Junction Data")
                ' ReadScenarioJctData returns nonzero on failure, and that also goes to the error
                ' handler.
                NumHeadings = mvarScenario(I).ReadScenarioJctData(FileNum, OrigFileAppNum, OrigFileVer)
                If NumHeadings Then
                    GoTo ReadAllScenarios_ErrHandler
                End If

                ErrString = "Scenario Pipes"
                Dummy = "[PIPES -- SCENARIO #" & ToSTR(I) & " -- " & mvarScenario(I).Name & "]"
                NEWFindHeading(FileNum, Dummy, NumHeadings, False, False)
                If NumHeadings > 0 Then
                    GoTo ReadAllScenarios_ErrHandler
                End If

                'call to pipe data read
                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Pipe Data")
                NumHeadings = mvarScenario(I).ReadScenarioPipeData(FileNum, OrigFileAppNum, OrigFileVer)
                If NumHeadings Then
                    GoTo ReadAllScenarios_ErrHandler
                End If

            End If

            ' When archives must be cleared, any archive info in the file is ignored rather than
            ' read.
            If MustArchiveFiles Then
                mvarScenario(I).ClearAllArchives()
            Else
                ErrString = "Archive Info"
                Dummy = "[ARCHIVE INFO -- SCENARIO #" & ToSTR(I) & " -- " & mvarScenario(I).Name & "]"
                ' Unlike NEWFindHeading, a positive NumHeadings from NEWLoadHeadingData is what
                ' lets the archive info be read; zero or less leaves the archives as they are.
                NEWLoadHeadingData(FileNum, Dummy, NumHeadings, False, False, True)
                If NumHeadings > 0 Then
                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Archived General Data")
                    mvarScenario(I).ReadScenarioArchiveInfo(ErrString)
                    ' A failed archive info read throws away all archived results for this
                    ' scenario rather than keeping part of them.
                    If Len(ErrString) Then
                        mvarScenario(I).ClearAllArchives()
                    End If
                End If
            End If

            ' Each archive section re-checks IsThereOutputDataAvailable, because an earlier
            ' section in this same pass may have called ClearAllArchives.
            If mvarScenario(I).IsThereOutputDataAvailable Then
                ErrString = "Archive Transient Messages"
                Dummy = "[ARCHIVE MESSAGES -- SCENARIO #" & ToSTR(I) & " -- " & mvarScenario(I).Name & "]"
                NEWFindHeading(FileNum, Dummy, NumHeadings, False, False)
                If NumHeadings = 0 Then
                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Transient Messages")
                    NumHeadings = mvarScenario(I).ReadScenarioArchiveMessage(FileNum)
                    If NumHeadings Then
                        mvarScenario(I).ClearAllArchives()
                    End If
                End If
            End If


            If mvarScenario(I).IsThereOutputDataAvailable Then

                ErrString = "Junction Archive Output"
                Dummy = "[JUNCTION ARCHIVE DATA -- SCENARIO #" & ToSTR(I) & " -- " & mvarScenario(I).Name & "]"
                NEWFindHeading(FileNum, Dummy, NumHeadings, False, False)
                If NumHeadings Then
                    mvarScenario(I).ClearAllArchives()
                Else
                    'call to junction data read
                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Junction Data")
                    NumHeadings = mvarScenario(I).ReadScenarioArchiveJctData(FileNum)
                    If NumHeadings Then
                        mvarScenario(I).ClearAllArchives()
                    End If
                End If
            End If

            If mvarScenario(I).IsThereOutputDataAvailable Then

                ErrString = "Pipe Archive Output"
                Dummy = "[PIPE ARCHIVE DATA -- SCENARIO #" & ToSTR(I) & " -- " & mvarScenario(I).Name & "]"
                NEWFindHeading(FileNum, Dummy, NumHeadings, False, False)
                If NumHeadings Then
                    mvarScenario(I).ClearAllArchives()
                Else
                    'call to pipe data read
                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Pipe Data")
                    NumHeadings = mvarScenario(I).ReadScenarioArchivePipeData(FileNum)
                    If NumHeadings Then
                        mvarScenario(I).ClearAllArchives()
                    End If
                End If
            End If

            If mvarScenario(I).IsThereOutputDataAvailable Then

                ErrString = "Leg Archive Output"
                Dummy = "[LEG ARCHIVE DATA -- SCENARIO #" & ToSTR(I) & " -- " & mvarScenario(I).Name & "]"
                NEWFindHeading(FileNum, Dummy, NumHeadings, False, False)
                If NumHeadings Then
                    mvarScenario(I).ClearAllArchives()
                Else
                    'call to leg data read
                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Leg Data")
                    NumHeadings = mvarScenario(I).ReadScenarioArchiveLegData(FileNum)
                    If NumHeadings Then
                        mvarScenario(I).ClearAllArchives()
                    End If
                End If
            End If

            If GSCEnabled Then
                If mvarScenario(I).IsThereOutputDataAvailable Then
                    ErrString = "GSC Variable Archive Output"
                    Dummy = "[GSC VARIABLE ARCHIVE DATA -- SCENARIO #" & ToSTR(I) & " -- " & mvarScenario(I).Name & "]"
                    NEWFindHeading(FileNum, Dummy, NumHeadings, False, False)
                    ' For both GSC archive sections, a missing heading is passed over; only a
                    ' failed read clears the archives.
                    If NumHeadings Then
                    Else
                        'call to GSC variable data read
                        FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Archived GSC Variable Data")
                        NumHeadings = mvarScenario(I).ReadScenarioArchiveGSCVariableData(FileNum)
                        If NumHeadings Then
                            mvarScenario(I).ClearAllArchives()
                        End If
                    End If
                End If
            End If

            If GSCEnabled Then
                If mvarScenario(I).IsThereOutputDataAvailable Then
                    ErrString = "GSC Goal Archive Output"
                    Dummy = "[GSC GOAL ARCHIVE DATA -- SCENARIO #" & ToSTR(I) & " -- " & mvarScenario(I).Name & "]"
                    NEWFindHeading(FileNum, Dummy, NumHeadings, False, False)
                    If NumHeadings Then
                    Else
                        'call to GSC goal data read
                        FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Archived GSC Goal Data")
                        NumHeadings = mvarScenario(I).ReadScenarioArchiveGSCGoalData(FileNum)
                        If NumHeadings Then
                            mvarScenario(I).ClearAllArchives()
                        End If
                    End If
                End If
            End If

            ' Pipe sizing archives are read only when APS or ANS is enabled.
            If APSEnabled Or ANSEnabled Then
                If mvarScenario(I).IsThereOutputDataAvailable Then
                    ErrString = "Pipe Sizing Archive Output"
                    Dummy = "[PIPE SIZING ARCHIVE DATA -- SCENARIO #" & ToSTR(I) & " -- " & mvarScenario(I).Name & "]"
                    NEWFindHeading(FileNum, Dummy, NumHeadings, False, False)
                    If NumHeadings Then
                        mvarScenario(I).ClearAllArchives()
                    Else
                        'call to pipe sizing data read
                        FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Pipe Sizing Data")
                        NumHeadings = mvarScenario(I).ReadScenarioArchiveOptPipeData(FileNum)
                        If NumHeadings Then
                            mvarScenario(I).ClearAllArchives()
                        End If
                    End If
                End If
            End If

            If mvarScenario(I).IsThereOutputDataAvailable Then
                ErrString = "Junction Cost Archive Output"
                Dummy = "[JUNCTION COST ARCHIVE DATA -- SCENARIO #" & ToSTR(I) & " -- " & mvarScenario(I).Name & "]"
                NEWFindHeading(FileNum, Dummy, NumHeadings, False, False)
                ' A missing junction cost heading is passed over; only a failed read clears the
                ' archives.
                If NumHeadings Then
                Else
                    'call to junction cost data read
                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Junction Cost Data")
                    NumHeadings = mvarScenario(I).ReadScenarioArchiveCostJctData(FileNum)
                    If NumHeadings Then
                        mvarScenario(I).ClearAllArchives()
                    End If
                End If
            End If

            If mvarScenario(I).IsThereOutputDataAvailable Then
                If ShowFullCostInfo() Then
                    ErrString = "Pipe Cost Archive Output"
                    Dummy = "[PIPE COST ARCHIVE DATA -- SCENARIO #" & ToSTR(I) & " -- " & mvarScenario(I).Name & "]"
                    NEWFindHeading(FileNum, Dummy, NumHeadings, False, False)
                    ' A missing pipe cost heading is passed over; only a failed read clears the
                    ' archives.
                    If NumHeadings Then
                    Else
                        'call to pipe cost data read
                        FORMMDI.displayStatus("Reading Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Pipe Cost Data")
                        NumHeadings = mvarScenario(I).ReadScenarioArchiveCostPipeData(FileNum)
                        If NumHeadings Then
                            mvarScenario(I).ClearAllArchives()
                        End If
                    End If
                End If
            End If

        Next I

        If (OrigFileAppNum = appNumbers.appNumberFathom) Or (OrigFileAppNum = appNumbers.appNumberMercury) Or (OrigFileAppNum = appNumbers.appNumberArrow) Or (OrigFileAppNum = appNumbers.appNumberTitan) Then
            ' Junctions are converted only when this open ran the conversion and the file is older
            ' than the running version.
            If OrigFileVer < COMMON.GetAppVersion() And MustConvertFiles Then
                ConvertJctInAllScenarios()
            End If
        End If

        'If an old file it needs to have the correct sizing data configured.
        If (OrigFileAppNum = appNumbers.appNumberMercury) Or (OrigFileAppNum = appNumbers.appNumberTitan) Then
            For I = 1 To mvarNumScenarios
                mvarScenario(I).AddSizingForMercuryImport()
            Next I
        End If

        ' UDTs are built only after every scenario has been read and converted.
        For I = 1 To mvarNumScenarios
            FORMMDI.displayStatus("Configuring Scenario #" & ToSTR(I) & " of " & ToSTR(mvarNumScenarios))
            mvarScenario(I).BuildScenarioUDTs(True)
        Next I

        '--JUNCTION INIT
        FORMMDI.displayStatus("Setting Up Registries")
        ' The arrays are reset to one element and Numbers to zero before each registry call, so
        ' the pipe pass starts clean after the junction pass.
        ReDim OrigJobNums(1)
        ReDim NewJobNames(1)
        ReDim NewBoundaryNames(1)
        Dim Numbers As Integer
        Numbers = 0
        ' The second argument selects the element kind: 2 for junctions here and 1 for pipes
        ' below.
        SetTagRegisterOnReadIn((1), (2), Numbers, OrigJobNums, NewJobNames, NewBoundaryNames)

        '--PIPE INIT
        ReDim OrigJobNums(1)
        ReDim NewJobNames(1)
        ReDim NewBoundaryNames(1)
        Numbers = 0
        SetTagRegisterOnReadIn((1), (1), Numbers, OrigJobNums, NewJobNames, NewBoundaryNames)


        'Setup the scenario group routine
        ScenarioMgr.SetupScenarioGroupsRecursive(1, 0)

        Exit Function

' When ErrString is empty on arrival and no runtime error occurred, the function still returns ERROR_NONE.
ReadAllScenarios_ErrHandler:
        If Len(ErrString) Or Err.Number <> 0 Then
            ReadAllScenarios = ERROR_MISSING_HEADING
        End If

        Exit Function

    End Function

End Class
