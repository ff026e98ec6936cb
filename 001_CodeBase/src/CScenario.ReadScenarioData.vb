Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System.IO

Partial Friend Class CScenario
    ' INSTANCE VARIABLES

    'Name and Short description of Scenario

    'Number of Scenario Jcts in CScenario

    'Scenario Junction Tags in CScenario
    Private mvarScenarioJctTags() As Integer

    'Scenario Junction Data in CScenario

    'Scenario Junctions accounted for in CScenarioCollection during database referencing

    'Number of Scenario Pipes in CScenario

    'Scenario Pipe Tags in CScenario
    Private mvarScenarioPipeTags() As Integer

    'Scenario Pipe Data in CScenario

    'Scenario pipes accounted for in CScenarioCollection during database referencing

    'Grouping settings for scenario objects
    Private NumScenarioGroupDataLines As Integer
    Private mvarScenarioGroupDataLineTitle() As String
    Private mvarScenarioGroupDataLine() As String
    Private mvarScenarioGroupDataOperation() As String
    Private mvarScenarioGroupDataGroupName() As String
    Private mvarScenarioGroupDataGroupType() As CGroup.grouptypeEnum

    'User Settings
    Private mvarNumSettingsLines As Integer
    Private mvarSettingsDataName() As String
    Private mvarSettingsDataLine() As String

    'Visual Report Control
    Private mvarNumVRLines As Integer
    Private mvarVRDataName() As String
    Private mvarVRDataLine() As String

    'Number of archive sets
    'Number of archive junctions
    'Junction archive data from saved pressure file (per scenario)
    'Number of archive pipes
    'Pipe archive data from saved pressure file (per scenario)

    'General Data for archive set (per scenario)
    'Special valve change for archive (per scenario)
    'GenOptData entry for GenOpt file, if applicable
    'Number of transient messages in each archive set (per scenario)
    'Archival data on transient messages (per scenario)
    Private mvarArtificialTransientArchive() As String

    Public Sub ReadScenarioArchiveInfo(ByRef ErrLocation As String)
        'New for archive processing
        Dim ArchiveSet As Integer
        Dim NextMess As String
        Dim ErrNum As Integer
        Dim FatalErr As Integer

        FatalErr = 0

        ErrLocation = ""

        'Set default value
        ErrNum = 0

        'Load general info
        GetInputLine("NumberOfArchiveSets", ErrNum, NextMess, ErrLocation)
        If ErrNum = 0 And FatalErr Then Exit Sub

        ' ErrNum above zero is taken as the line having been found. If it is missing,
        ' mvarNumArchiveSets keeps its previous value.
        If ErrNum > 0 Then mvarNumArchiveSets = CInteger(NextMess, False)

        ' With no archive sets, each array is still sized to hold index 1, so later code indexing
        ' set 1 does not go out of range.
        If mvarNumArchiveSets > 0 Then
            ReDim mvarGeneralDataArchive(mvarNumArchiveSets)
            ReDim mvarSpecialValveChange(mvarNumArchiveSets)
            ReDim mvarGenOptDataArchive(mvarNumArchiveSets)
            ReDim mvarTransientMessageArchiveNumber(mvarNumArchiveSets)
            ReDim mvarTransientMessageArchive(mvarNumArchiveSets, 1)
            ReDim mvarTransientMessageArchiveJctTag(mvarNumArchiveSets, 1)
            ReDim mvarArtificialTransientArchive(mvarNumArchiveSets)
            ReDim mvarTransientJctExtrapolation(mvarNumArchiveSets)
        Else
            ReDim mvarGeneralDataArchive(1)
            ReDim mvarSpecialValveChange(1)
            ReDim mvarGenOptDataArchive(1)
            ReDim mvarTransientMessageArchiveNumber(1)
            ReDim mvarTransientMessageArchive(1, 1)
            ReDim mvarTransientMessageArchiveJctTag(1, 1)
            ReDim mvarArtificialTransientArchive(1)
            ReDim mvarTransientJctExtrapolation(1)
        End If

        For ArchiveSet = 1 To mvarNumArchiveSets

            'Load general archive set info - there are multiple "GeneralData" lines in the input file, this
            ' is identifying the particular archive set number desired
            GetInputLine("GeneralData " & ToSTR(ArchiveSet), ErrNum, NextMess, ErrLocation)
            If ErrNum = 0 And FatalErr Then Exit Sub

            If ErrNum > 0 Then mvarGeneralDataArchive(ArchiveSet) = Trim(NextMess)

            'Load special valve change - engine does not currently support this for archives, but ...
            GetInputLine("SpecialValve " & ToSTR(ArchiveSet), ErrNum, NextMess, ErrLocation)
            If ErrNum = 0 And FatalErr Then Exit Sub

            If ErrNum > 0 Then mvarSpecialValveChange(ArchiveSet) = Trim(NextMess)

            ' This key is read only for the XTS transient analysis. In other modes
            ' mvarTransientJctExtrapolation keeps its blank default.
            If XTSEnabled And FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
                'Load extrapolation method for calculated transient pressures to junction connection point
                GetInputLine("TransientJctExtrapolation " & ToSTR(ArchiveSet), ErrNum, NextMess, ErrLocation)
                If ErrNum = 0 And FatalErr Then Exit Sub

                ' This line is optional. When it is missing the value is blanked and ErrLocation
                ' is cleared, so its absence is not reported as an error.
                If ErrNum > 0 Then
                    mvarTransientJctExtrapolation(ArchiveSet) = Trim(NextMess)
                Else
                    mvarTransientJctExtrapolation(ArchiveSet) = ""
                    ErrLocation = ""
                End If
            End If

            If IsAutomatedSizingUsedAny() Then
                GetInputLine("GenOptData " & ToSTR(ArchiveSet), ErrNum, NextMess, ErrLocation)
                If ErrNum = 0 And FatalErr Then Exit Sub

                ' This line is optional. When it is missing the value is blanked and ErrLocation
                ' is cleared, so its absence is not reported as an error.
                If ErrNum > 0 Then
                    mvarGenOptDataArchive(ArchiveSet) = Trim(NextMess)
                Else
                    mvarGenOptDataArchive(ArchiveSet) = ""
                    ErrLocation = ""
                End If
            End If
        Next ArchiveSet

    End Sub

    Public Function ReadScenarioArchiveMessage(ByRef FileNum As Integer) As Integer
        'Represents same function as for scenarios...
        Dim NextData As String
        Dim LCntr As Integer
        Dim ArchiveSet As Integer
        Dim ErrNum As Integer

        ' Errors are swallowed only in EXE_Mode. Otherwise they propagate to the caller, and the
        ' function returns 0 on success or -1 when the count line fails.
        If EXE_Mode Then On Error Resume Next

        Dim Start As Integer
        Dim SepTypeIn As Integer

        ReadScenarioArchiveMessage = 0

        'Set default value
        Start = 1
        SepTypeIn = sepTypeEnum.COMMAsep

        'Load messages related to each of the categories, if any exist
        If mvarNumArchiveSets <= 0 Then
            'Do nothing - no messages to load
        Else

            NEWReadNumberOfItemsLong(FileNum, "NumberOfMessages",
                                     mvarTransientMessageArchiveNumber(mvarNumArchiveSets), ErrNum)
            If ErrNum Then GoTo ErrHandler

            'Store data in appropriate variables
            If mvarTransientMessageArchiveNumber(mvarNumArchiveSets) > 0 Then
                ' The second dimension is the message count, and messages are stored from index 1,
                ' so index 0 is unused.
                ReDim mvarTransientMessageArchive(
                    mvarNumArchiveSets, mvarTransientMessageArchiveNumber(mvarNumArchiveSets))
                ReDim mvarTransientMessageArchiveJctTag(
                    mvarNumArchiveSets, mvarTransientMessageArchiveNumber(mvarNumArchiveSets))
            Else
                ReDim mvarTransientMessageArchive(mvarNumArchiveSets, 1)
                ReDim mvarTransientMessageArchiveJctTag(mvarNumArchiveSets, 1)
            End If

            For ArchiveSet = mvarNumArchiveSets To mvarNumArchiveSets

                For LCntr = 1 To mvarTransientMessageArchiveNumber(mvarNumArchiveSets)
                    NextData = NewLineInput(FileNum)
                    ' Start must be reset for every line, because GetLongData advances it while
                    ' parsing the tag.
                    Start = 1
                    GetLongData(NextData, Start, SepTypeIn, mvarTransientMessageArchiveJctTag(mvarNumArchiveSets, LCntr),
                                ErrNum)
                    ' GetLongData leaves Start just past the tag. Keeping Len - Start + 1
                    ' characters from the right keeps everything from Start on. For example, a
                    ' 15-character line with Start at 4 keeps 12 characters.
                    mvarTransientMessageArchive(mvarNumArchiveSets, LCntr) = VB.Right(
                        NextData, Len(NextData) - Start + 1)
                Next LCntr
            Next ArchiveSet

        End If

        Exit Function

ErrHandler:
        ReadScenarioArchiveMessage = -1
    End Function

    Public Function ReadScenarioPipeData(ByRef FileNum As Integer,
                                         Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent,
                                         Optional ByRef OrigFileVer As Single = 0.0) As Integer
        'Read the scenario pipe data into the scenario
        If EXE_Mode Then On Error Resume Next

        Dim ErrNum As Integer
        Dim LCntr As Integer
        Dim NextData As String

        ReadScenarioPipeData = 0

        'Get number of scenario pipes
        NEWReadNumberOfItems(FileNum, "NumberOfPipes", NumScenarioPipes, ErrNum, False)
        If ErrNum Then GoTo ErrHandler

        'Size scenario pipe data arrays to hold all scenario pipes
        ReDim mvarScenarioPipeTags(NumScenarioPipes)
        ReDim mvarScenarioPipeData(NumScenarioPipes)
        ReDim mvarScenarioPipeDone(NumScenarioPipes)

        'Get the pipes
        For LCntr = 1 To NumScenarioPipes
            NextData = NewLineInput(FileNum)

            Select Case OrigFileAppNum
                ' Fathom and Mercury pipe lines already match the current layout, and only Arrow
                ' version 2 pipe lines are converted.
                Case appNumbers.appNumberFathom, appNumbers.appNumberMercury

                Case appNumbers.appNumberArrow
                    If OrigFileVer = 2 Then
                        'Convert the old pipe data to the new one
                        NextData = ConvertA2PipeDataLine(NextData)
                    End If

                Case Else
            End Select

            ' The data is stored trimmed, while the tag is taken from the converted line so it
            ' follows the current field layout.
            mvarScenarioPipeData(LCntr) = Trim(NextData)
            mvarScenarioPipeTags(LCntr) = GetObjTag(2, NextData)
        Next LCntr

        Exit Function

ErrHandler:
        ReadScenarioPipeData = -1
    End Function

    Public Function ReadScenarioJctData(ByRef FileNum As Integer,
                                        Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent,
                                        Optional ByRef OrigFileVer As Single = 0.0) As Integer
    'Read the scenario jct data into the scenario

        If EXE_Mode Then On Error Resume Next

        Dim LCntr As Integer
        Dim NextData As String
        Dim ErrNum As Integer
        Dim LeftLen As Integer
        Dim tempStr As String
        Dim CommaPos As Integer

        ReadScenarioJctData = 0

        'Get number of scenario jcts
        NEWReadNumberOfItems(FileNum, "NumberOfJunctions", NumScenarioJcts, ErrNum, False)
        If ErrNum Then GoTo ErrHandler

        'Size scenario jct data arrays to hold all scenario junctions
        ReDim mvarScenarioJctTags(NumScenarioJcts)
        ReDim mvarScenarioJctData(NumScenarioJcts)
        ReDim mvarScenarioJctDone(NumScenarioJcts)

        'Get the junctions
        For LCntr = 1 To NumScenarioJcts
            NextData = NewLineInput(FileNum)
            LeftLen = 0

            'Process differently based upon which version of Arrow produced this data
            ' file.  For Fathom and Arrow Version < 3.0, fluid temperature was not 
            ' stored in the data file with junction data.  Also, the Delete Flag was
            ' not part of the junction data - this was Arrow 2.0
            Select Case OrigFileAppNum
                Case appNumbers.appNumberFathom, appNumbers.appNumberMercury
                    If OrigFileVer <= 5 Then
                        ' When the line starts with DELETED, the delete flag takes the first
                        ' field, so the two new fields go after the third comma instead of the
                        ' second.
                        If Left(NextData, 7) = "DELETED" Then LeftLen = 1

                        'Add Fathom junction fluid temperature
                        CommaPos = GetPosOfNthCharacter(NextData, ",", 2 + LeftLen)
                        tempStr = Left(NextData, CommaPos)
                        ' The text up to and including that comma is kept, two new fields are
                        ' added, then the rest of the line follows. For example, "5,Tank,..."
                        ' becomes "5,Tank," plus the app number, then ",0,", then the remainder.
                        tempStr = tempStr & ToSTR(OrigFileAppNum) & ",0," & RightX(NextData, CommaPos)
                        NextData = tempStr

                    End If

                Case appNumbers.appNumberArrow
                    If OrigFileVer = 2 Then
                        'Convert the old junction data to the new one
                        NextData = ConvertA2JctDataLine(NextData)
                    End If

                Case appNumbers.appNumberImpulse
                    If OrigFileVer = 2 Then
                        If Left(NextData, 7) = "DELETED" Then LeftLen = 1

                        'Add Impulse junction fluid temperature
                        CommaPos = GetPosOfNthCharacter(NextData, ",", 2 + LeftLen)
                        tempStr = Left(NextData, CommaPos)
                        ' This is the same two-field insertion as for Fathom and Mercury files,
                        ' but the first inserted field is the literal 9 rather than the app
                        ' number.
                        tempStr = tempStr & "9,0," & RightX(NextData, CommaPos)
                        NextData = tempStr

                    End If

                Case Else
            End Select

            mvarScenarioJctData(LCntr) = Trim(NextData)
            ' The tag is read after conversion, so inserted fields are already in place when it is
            ' taken.
            mvarScenarioJctTags(LCntr) = GetObjTag(1, NextData)
        Next LCntr

        Exit Function

ErrHandler:
        ReadScenarioJctData = -1
    End Function

    Public Function ReadScenarioArchiveJctData(ByRef FileNum As Integer) As Integer
    'Read the archived scenario jct data from file

        If EXE_Mode Then On Error Resume Next

        Dim LCntr As Integer
        Dim ACntr As Integer
        Dim NextData As String
        Dim ErrNum As Integer

        ReadScenarioArchiveJctData = 0

        NEWReadNumberOfItems(FileNum, "NumberOfArchiveJcts", mvarNumArchiveJcts, ErrNum, False)
        If ErrNum Then GoTo ErrHandler

        ' The array is sized from mvarNumArchiveSets, so ReadScenarioArchiveInfo must run first.
        ' Data is indexed (item, set), and the file holds all junctions of set 1, then all of set
        ' 2, and so on.
        ReDim mvarJctArchiveData(mvarNumArchiveJcts, mvarNumArchiveSets)

        For ACntr = 1 To mvarNumArchiveSets
            For LCntr = 1 To mvarNumArchiveJcts
                NextData = NewLineInput(FileNum)
                mvarJctArchiveData(LCntr, ACntr) = Trim(NextData)
            Next LCntr
        Next ACntr

        Exit Function

ErrHandler:
        ReadScenarioArchiveJctData = -1
    End Function

    Public Function ReadScenarioArchivePipeData(ByRef FileNum As Integer) As Integer
    'Read the archived scenario pipe data from file

        If EXE_Mode Then On Error Resume Next

        Dim LCntr As Integer
        Dim ACntr As Integer
        Dim NextData As String
        Dim ErrNum As Integer

        ReadScenarioArchivePipeData = 0

        NEWReadNumberOfItems(FileNum, "NumberOfArchivePipes", mvarNumArchivePipes, ErrNum, False)
        If ErrNum Then GoTo ErrHandler

        ' The array is sized from mvarNumArchiveSets, so ReadScenarioArchiveInfo must run first.
        ' Data is indexed (item, set), and the file holds all pipes of set 1, then all of set 2,
        ' and so on.
        ReDim mvarPipeArchiveData(mvarNumArchivePipes, mvarNumArchiveSets)

        For ACntr = 1 To mvarNumArchiveSets
            For LCntr = 1 To mvarNumArchivePipes
                NextData = NewLineInput(FileNum)
                mvarPipeArchiveData(LCntr, ACntr) = Trim(NextData)
            Next LCntr
        Next ACntr

        Exit Function

ErrHandler:
        ReadScenarioArchivePipeData = -1
    End Function

    Public Sub ReadScenarioSettings(ByRef FileNum As Integer,
                                    ByRef ScenarioNum As Integer,
                                    ByRef OrigFileAppNum As appNumbers,
                                    ByRef OrigFileVer As Single,
                                    ByRef ErrLocation As String)
    'Read the alternative user settings into the appropriate arrays

        If EXE_Mode Then On Error Resume Next

        ErrLocation = "Scenario Settings"

        Dim LCntr As Integer
        Dim ErrNum As Integer
        Dim Heading As String
        Dim CheckFlags() As Integer

        If ScenarioNum = 1 Then
            'Force add the "loaded from archive file" settings heading if we've never loaded them before
            Heading = "[SETTINGS]"
            NEWLoadHeadingData(FileNum, Heading, mvarNumSettingsLines, False, False, True)

            'Force add settings heading if it doesn't exist
            'Note: During reading of archive data, when we are reading the archive file
            '      data for the first time, we can get here as *MANY* times as the number of
            '      archives.  ForceAddNewHeading = False in this block by default, so the
            '      AddHeading call will insert a new heading even if one exists for this scenario.
            '      This can happen during *each pass* through here!
            If mvarNumSettingsLines = 0 Then
                ' Only scenario 1 falls back to the numbered heading, for example "[SETTINGS --
                ' SCENARIO #1 -- Base]". The scenario name is part of the heading, so it must
                ' match the name used when the file was written.
                Heading = "[SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.Name & "]"
                NEWLoadHeadingData(FileNum, Heading, mvarNumSettingsLines, False, False, True)
            End If

        Else
            ' Scenarios after the first are read only from their numbered heading, never from
            ' plain [SETTINGS].
            Heading = "[SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.Name & "]"
            'Force it to add a new one, even if the heading already exists
            NEWLoadHeadingData(FileNum, Heading, mvarNumSettingsLines, False, False, True)
        End If

        'Read the settings into settings data strings
        If mvarNumSettingsLines > 0 Then
            ReDim mvarSettingsDataName(mvarNumSettingsLines)
            ReDim mvarSettingsDataLine(mvarNumSettingsLines)
            ReturnLinesStored(mvarSettingsDataName, mvarSettingsDataLine)
        End If

        ' Analysis type conversion applies only to Fathom files of version 7 or older and Impulse
        ' files of version 4 or older.
        If (OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer <= 7) Or (OrigFileAppNum = appNumbers.appNumberImpulse And OrigFileVer <= 4) Then
            'Check for changed analysis type
            For LCntr = 1 To mvarNumSettingsLines
                'This part processes information for latest Arrow file
                If ToUpperAFT(mvarSettingsDataName(LCntr)) = "ANALYSISTYPE" Then
                    ' Older files stored "0" for the analysis type. It is replaced by the matching
                    ' type of the product that wrote the file, and any other value is kept.
                    If mvarSettingsDataLine(LCntr) = "0" Then
                        If OrigFileAppNum = appNumbers.appNumberFathom Then
                            'Fathom analysis type
                            mvarSettingsDataLine(LCntr) = ToSTR(analysisTypeEnum.analysisTypeFathomKinematic)
                        ElseIf OrigFileAppNum = appNumbers.appNumberImpulse Then
                            'Impulse analysis type
                            mvarSettingsDataLine(LCntr) = ToSTR(analysisTypeEnum.analysisTypeImpulse)
                        End If
                    End If
                End If
            Next LCntr
        End If

        ' Checklist conversion applies only to Impulse files of version 4 or older.
        If OrigFileAppNum = appNumbers.appNumberImpulse And OrigFileVer <= 4 Then
            'Check for changes in the checklist for Impulse
            For LCntr = 1 To mvarNumSettingsLines
                'This part processes information for latest Arrow file
                If ToUpperAFT(mvarSettingsDataName(LCntr)) = "CHECKLISTFLAGS" Then
                    ReDim CheckFlags(8)
                    GetIntArray(mvarSettingsDataLine(LCntr), 0, 6, CheckFlags, ErrNum, ErrLocation, False)
                    ' Leaving here skips the reset at the end, so ErrLocation still reads
                    ' "Scenario Settings" for the caller.
                    If ErrNum > 0 Then Exit Sub

                    'These checklist flags are specific to checklists and are "converted" to the current version of the data file
                    mvarSettingsDataLine(LCntr) = ToSTR(CheckFlags(0))
                    mvarSettingsDataLine(LCntr) = mvarSettingsDataLine(LCntr) & ", " & ToSTR(CheckFlags(1))
                    mvarSettingsDataLine(LCntr) = mvarSettingsDataLine(LCntr) & ", " & ToSTR(CheckFlags(2))
                    mvarSettingsDataLine(LCntr) = mvarSettingsDataLine(LCntr) & ", " & ToSTR(CheckFlags(3))
                    mvarSettingsDataLine(LCntr) = mvarSettingsDataLine(LCntr) & ", " & ToSTR(ScenarioChecklist(4))
                    mvarSettingsDataLine(LCntr) = mvarSettingsDataLine(LCntr) & ", " & ToSTR(CheckFlags(5))
                    mvarSettingsDataLine(LCntr) = mvarSettingsDataLine(LCntr) & ", " & ToSTR(ScenarioChecklist(6))
                    mvarSettingsDataLine(LCntr) = mvarSettingsDataLine(LCntr) & ", " & ToSTR(ScenarioChecklist(7))
                    ' The rebuilt line holds nine comma-separated values, and the old flag at
                    ' index 4 moves to the last position.
                    mvarSettingsDataLine(LCntr) = mvarSettingsDataLine(LCntr) & ", " & ToSTR(CheckFlags(4))
                End If
            Next LCntr
        End If

        ErrLocation = ""

    End Sub

    Public Sub ReadScenarioGroupSettings(ByRef FileNum As Integer,
                                         ByRef ScenarioNum As Integer,
                                         ByRef OrigFileAppNum As appNumbers,
                                         ByRef OrigFileVer As Single,
                                         ByRef ErrLocation As String)
    'Read the alternative group settings into the appropriate arrays

        If EXE_Mode Then On Error Resume Next

        ErrLocation = "Scenario Group Settings"

        Dim ErrNum As Integer
        Dim iCtr As Integer
        Dim Heading As String
        Dim Start As Integer
        Dim sep As Integer
        Dim TempStr As String
        Dim Temp As Integer
        Dim ForceAddNewHeading As Boolean

        If ScenarioNum = 1 Then
            'Force add the "loaded from archive file" settings heading if we've never loaded them before
            Heading = "[GROUP SETTINGS]"
            NEWLoadHeadingData(FileNum, Heading, NumScenarioGroupDataLines, False, False, ForceAddNewHeading)

            'Force add settings heading if it doesn't exist
            'Note: During reading of archive data, when we are reading the archive file
            '      data for the first time, we can get here as *MANY* times as the number of
            '      archives.  ForceAddNewHeading = False in this block by default, so the
            '      AddHeading call will insert a new heading even if one exists for this scenario.
            '      This can happen during *each pass* through here!
            If NumScenarioGroupDataLines = 0 Then
                ' Only scenario 1 tries the plain [GROUP SETTINGS] heading first. This fallback
                ' uses the numbered heading, which includes the scenario name.
                Heading = "[GROUP SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.Name & "]"
                NEWLoadHeadingData(FileNum, Heading, NumScenarioGroupDataLines, False, False, ForceAddNewHeading)
            End If

        Else
            ' Scenarios after the first are read only from their numbered heading.
            Heading = "[GROUP SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.Name & "]"
            NEWLoadHeadingData(FileNum, Heading, NumScenarioGroupDataLines, False, False, ForceAddNewHeading)
        End If

        'Read the settings into settings data strings
        If NumScenarioGroupDataLines > 0 Then
            ReDim mvarScenarioGroupDataLineTitle(NumScenarioGroupDataLines)
            ReDim mvarScenarioGroupDataLine(NumScenarioGroupDataLines)
            ReDim mvarScenarioGroupDataOperation(NumScenarioGroupDataLines)
            ReDim mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines)
            ReDim mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines)
            ReturnLinesStored(mvarScenarioGroupDataLineTitle, mvarScenarioGroupDataLine)
            ' Each line holds operation, group name and group type, separated by commas and read
            ' in that order.
            For iCtr = 1 To NumScenarioGroupDataLines
                sep = sepTypeEnum.COMMAsep
                ' Start is reset per line because each Get call advances it past the field it
                ' reads.
                Start = 1
                'Get the operation
                GetStringData(mvarScenarioGroupDataLine(iCtr), Start, sep, TempStr, ErrNum, True)
                mvarScenarioGroupDataOperation(iCtr) = TempStr

                'Get the group name
                GetStringData(mvarScenarioGroupDataLine(iCtr), Start, sep, TempStr, ErrNum, True)
                mvarScenarioGroupDataGroupName(iCtr) = TempStr

                'Get the group type
                GetIntegerData(mvarScenarioGroupDataLine(iCtr), Start, sep, Temp, ErrNum)
                ' The integer from the file is cast straight to the enum without a range check.
                mvarScenarioGroupDataGroupType(iCtr) = CType(Temp, CGroup.grouptypeEnum)
            Next iCtr
        Else
            ' Scenario 1 may keep zero group lines, while other scenarios have the count forced to
            ' zero here.
            If ScenarioNum = 1 Then
                'We didn't have anything loaded from the main section, but grouping
                'for the first scenario gets notes loaded from the main scenario archive.
                'Therefore, we allow a zero-size group setting data object for this 
                'scenario
            Else
                'We'll set these up now for use when we need 'em later
                NumScenarioGroupDataLines = 0
            End If
        End If

        ErrLocation = ""

    End Sub

    Public Sub ReadScenarioVRControl(ByRef FileNum As Integer,
                                     ByRef ScenarioNum As Integer,
                                     ByRef OrigFileAppNum As appNumbers,
                                     ByRef OrigFileVer As Single,
                                     ByRef ErrLocation As String)
    'Read the Visual Report control settings into the appropriate arrays

        If EXE_Mode Then On Error Resume Next

        ErrLocation = "Scenario Visual Report Control"

        Dim LCntr As Integer
        Dim Heading As String
        Dim LocX As Single, LocY As Single

        If ScenarioNum = 1 Then
            'Force add the "loaded from archive file" settings heading if we've never loaded them before
            Heading = DatabaseObj(E_DATABASE.eVisualReportControl).GetDBSectionHeader(10, False)
            NEWLoadHeadingData(FileNum, Heading, mvarNumVRLines, False, False, True)

            'Force add settings heading if it doesn't exist
            'Note: During reading of archive data, when we are reading the archive file
            '      data for the first time, we can get here as *MANY* times as the number of
            '      archives.  ForceAddNewHeading = False in this block by default, so the
            '      AddHeading call will insert a new heading even if one exists for this scenario.
            '      This can happen during *each pass* through here!
            If mvarNumVRLines = 0 Then

                ' The appended text closes the heading with "]" after the scenario number and
                ' name.
                Heading = DatabaseObj(E_DATABASE.eVisualReportControl).GetDBSectionHeader(10, True) & " -- SCENARIO #" &
                          ToSTR(ScenarioNum) & " -- " & Me.Name & "]"
                NEWLoadHeadingData(FileNum, Heading, mvarNumVRLines, False, False, True)
            End If

        Else
            Heading = DatabaseObj(E_DATABASE.eVisualReportControl).GetDBSectionHeader(10, True) & " -- SCENARIO #" &
                      ToSTR(ScenarioNum) & " -- " & Me.Name & "]"
            'Force it to add a new one, even if the heading already exists
            NEWLoadHeadingData(FileNum, Heading, mvarNumVRLines, False, False, True)
        End If

        'Read the settings into settings data strings
        If mvarNumVRLines > 0 Then
            ReDim mvarVRDataName(mvarNumVRLines)
            ReDim mvarVRDataLine(mvarNumVRLines)
            ReturnLinesStored(mvarVRDataName, mvarVRDataLine)
        End If

        ' Only these older file versions stored title and legend positions in twips. Newer files
        ' already hold pixels and are left as read.
        If (OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer <= 7) Or (OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer <= 4) Or (OrigFileAppNum = appNumbers.appNumberImpulse And OrigFileVer <= 4) Or (OrigFileAppNum = appNumbers.appNumberMercury And OrigFileVer <= 7) Or (OrigFileAppNum = appNumbers.appNumberTitan And OrigFileVer <= 4) Then
            For LCntr = 1 To mvarNumVRLines
                If ToUpperAFT(mvarVRDataName(LCntr)) = "VRTITLELOCATION" Then

                    ReadXYValues(mvarVRDataLine(LCntr), LocX, LocY, ErrLocation)

                    'Convert from twips to pixels - because of the screen length non-uniformity, convert x and y independently
                    If LocX > 0 And LocY > 0 Then
                        LocX = ConvertTwipsToPixelsX(LocX)
                        LocY = ConvertTwipsToPixelsY(LocY)
                    End If
                    ' The converted pair is written back in the same "x,y" form, so later readers
                    ' parse it like a current-version line.
                    mvarVRDataLine(LCntr) = LocX.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & LocY.ToString(System.Globalization.CultureInfo.InvariantCulture)
                End If

                If ToUpperAFT(mvarVRDataName(LCntr)) = "VRLEGENDLOCATION" Then

                    ReadXYValues(mvarVRDataLine(LCntr), LocX, LocY, ErrLocation)

                    'Convert from twips to pixels - because of the screen length non-uniformity, convert x and y independently
                    If LocX > 0 And LocY > 0 Then
                        LocX = ConvertTwipsToPixelsX(LocX)
                        LocY = ConvertTwipsToPixelsY(LocY)
                    End If
                    mvarVRDataLine(LCntr) = LocX.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & LocY.ToString(System.Globalization.CultureInfo.InvariantCulture)
                End If
            Next LCntr
        End If

        ErrLocation = ""

    End Sub

End Class
