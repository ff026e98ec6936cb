' Reads settings from the application's INI file into global state. Each routine opens
' INI_FileName under a free file number, finds a bracketed section heading with LoadHeadingData,
' pulls key values with GetInputLine, converts them with CInteger or CBoolean, and closes the
' handle before returning. Defaults are set before reading, so keys missing from the file keep a
' default value. ReadApplicationInitializationFile and Read_INI_File drive the per-section readers
' in a fixed order. When a section cannot be read, the code falls back to defaults or static
' settings, and some routines show a message box or call a matching Write_INI routine.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports EGIS.ShapeFileLib
Imports DevExpress.Spreadsheet

Partial Module IOFILES

#Region "INI File"

    ''' <summary>
    ''' Loads database connection settings. If the [DATABASE CONNECTIONS] section exists, they are
    ''' read from the file; otherwise the built-in static database definitions are used instead.
    ''' </summary>
    Public Sub Read_INI_Database()
        Dim ErrMessage As String
        Dim ConnectionIndex As Integer
        Dim HeadingLineOffset As Integer
        Dim INFileNumber As Integer

        ErrMessage = "Opening " & INI_FileName

        INFileNumber = FreeFile()
        FileOpen(INFileNumber, INI_FileName, OpenMode.Input, , OpenShare.Shared)
        ErrMessage = "Reading Database Connections"

        Dim DefaultConnectBlock As Integer
        ' A HeadingLineOffset above zero is treated as the section having been found; zero sends
        ' control to the static fallback.
        LoadHeadingData(INFileNumber, "[DATABASE CONNECTIONS]", HeadingLineOffset, False, False)
        If HeadingLineOffset > 0 Then
            ConnectionIndex = 0
            DBConnectRead(ConnectionIndex, ErrMessage)
            ' ErrMessage still holds the "Reading Database Connections" text when it is passed in,
            ' so this check shows a message unless DBConnectRead leaves it empty.
            If Len(ErrMessage) > 0 Then
                DispErrMsg(ErrMessage)
            End If
        Else
            'Use static constants
            SetStaticDatabases()
            SetPipeMaterialDBConnect(DefaultConnectBlock)
        End If

        FileClose(INFileNumber)
    End Sub


    ''' <summary>
    ''' Reloads the per-model preference sections, passing SourceType to each reader that takes it.
    ''' Print page configuration is read without it, and auto-vary controls are read only when
    ''' EnableHPTFeatures is set.
    ''' </summary>
    Public Sub Read_INI_File(ByVal SourceType As Integer)
        Dim INFileNumber As Integer

        INFileNumber = FreeFile()
        FileOpen(INFileNumber, INI_FileName, OpenMode.Input, , OpenShare.Shared)

        FileClose(INFileNumber)

        Read_INI_UnitPref(SourceType)
        Read_INI_MDPref(SourceType)
        Read_INI_ToolboxPref(SourceType)
        Read_INI_ParameterPref(SourceType)
        Read_INI_WorkspacePref(SourceType)
        Read_INI_GraphPrefences(SourceType)
        Read_INI_PrintPageConfig()

        If EnableHPTFeatures Then
            Read_INI_AutoVaryControls()
        End If

        ' Brings the toolbar highlight button into line with the Highlight value just loaded into
        ' ParameterData. The menu handler runs only when the two disagree.
        If FORMMenus.tb_Options_Highlight.Checked <> ParameterData.Highlight Then
            FORMMDI.MNU_OptionsHighlight(False)
            FORMMDI.MNU_OptionsHighlight(False)
        End If
        FileClose(INFileNumber)

    End Sub

    ''' <summary>
    ''' Startup driver that reads the application-wide sections in this order: recent files and
    ''' fluids, primary settings, language, general preferences, print page, guide settings,
    ''' advanced features, then visual style.
    ''' </summary>
    Public Sub ReadApplicationInitializationFile()
        Dim INFileNumber As Integer
        Dim dummy As Integer

        INFileNumber = FreeFile()
        FileOpen(INFileNumber, INI_FileName, OpenMode.Input, , OpenShare.Shared)
        FileClose(INFileNumber)

        Read_INI_LastFiles()
        Read_INI_RecentFluids()
        Read_INI_Primary()
        Read_INI_Language()
        ' dummy is passed ByRef, so it is reset to 0 right before each call; 0 makes
        ' Read_INI_GeneralPref load every default, not only the show-tips one.
        dummy = 0
        Read_INI_GeneralPref(dummy)
        Read_INI_PrintPageConfig()
        dummy = 0
        Read_INI_GuideSettings(dummy)
        Read_INI_AdvancedFeatures()
        Read_INI_VisualStyle()

        FileClose(INFileNumber)

    End Sub

    Public Sub Read_INI_HighlightPref_DEAD()
    End Sub

    ''' <summary>
    ''' Returns the value of the first line after the [Annotation Defaults] heading, or "" if the
    ''' heading is never found.
    ''' </summary>
    Public Function Read_INI_AnnotDefault() As String
        Dim LineIn As String
        Dim INFileNumber As Integer

        'Open INI file
        INFileNumber = FreeFile()
        FileOpen(INFileNumber, INI_FileName, OpenMode.Input, , OpenShare.Shared)

        LineIn = ""
        'Find Heading
        Do While (LineIn <> "[Annotation Defaults]") And Not EOF(INFileNumber)
            LineIn = LineInput(INFileNumber)
        Loop

        ' Reaching end of file means the heading was not found. The "" result then falls through
        ' to ErrHandler, which closes the file.
        If EOF(INFileNumber) Then
            Read_INI_AnnotDefault = ""
        Else
            LineIn = LineInput(INFileNumber)
            LineIn = Trim(LineIn) 'remove trailing spaces
            ' The line must begin with "AnnotDef"; otherwise the function returns its default ""
            ' through ErrHandler.
            If Left(LineIn, 8) <> "AnnotDef" Then GoTo ErrHandler
            ' Drops the 8-character key plus one separator character. For example,
            ' "AnnotDef=Arial" has length 14 and keeps the rightmost 5 characters, "Arial". Max
            ' keeps the count from going below 0 for lines shorter than 9 characters, so
            ' "AnnotDef" alone yields "".
            LineIn = Microsoft.VisualBasic.Right(LineIn, Max(Len(LineIn) - 9, 0))
            Read_INI_AnnotDefault = Trim(LineIn)
            FileClose(INFileNumber)
            Exit Function
        End If

ErrHandler:
        FileClose(INFileNumber)

    End Function

    'This will read values from the "Advanced Features" section of the INI file.
    'This is designed for advanced settings that we don't want readily available in the UI and eventually only be controlled from the INI.
    '   Currently contains:
    '   SpecialValveCurve - 
    '         0 = Special Valve Curve Unchecked (default)
    '         1 = Special Valve Curve Checked <- Use if Special Demand Valve Curve method
    '   In the future you can add things here.
    Public Sub Read_INI_AdvancedFeatures()
        Dim LineIn As String
        Dim ErrMessage As String
        Dim INFileNumber As Integer
        Dim MoreHeadings As Long
        Dim IndxData As Long

        'Init to false.  Assuming it's false unless user overrides it by setting it to True in the INI file
        SpecialValveCurve = False

        ErrMessage = "Opening " & INI_FileName
        INFileNumber = FreeFile()
        FileOpen(INFileNumber, INI_FileName, OpenMode.Input)

        ' MoreHeadings above zero means the [Advanced Features] section exists. Only
        ' SpecialValveCurve is reset before this check; the flags below are reset only inside it,
        ' so without the section they keep the values they already held.
        LoadHeadingData(INFileNumber, "[Advanced Features]", MoreHeadings, False, False)
        If MoreHeadings > 0 Then

            'read SpecialValveCurve
            'if SpecialValveCurve = 1, the user is using Special Demand Valve Curve
            Call GetInputLine("SpecialValveCurve", IndxData, LineIn, ErrMessage)
            ' IndxData above zero is taken as the key having been found. Otherwise the default set
            ' just before it stays in force, and the same pattern repeats for each flag below.
            If IndxData > 0 Then
                SpecialValveCurve = CBoolean(LineIn)
            End If

            PipeStaticPressureBoundaryAvailable = False 'default to False
            'read StaticPressureBoundary
            'If StaticPressure in INI = true then allow it to be used.
            Call GetInputLine("StaticPressure", IndxData, LineIn, ErrMessage)
            If IndxData > 0 Then
                PipeStaticPressureBoundaryAvailable = CBoolean(LineIn)
            End If

            NusseltCorrelation = 0
            Call GetInputLine("NusseltCorrelation", IndxData, LineIn, ErrMessage)
            If IndxData > 0 Then
                ' Stored as an integer, unlike the Boolean flags around it. The value is 0 when
                ' the key is absent.
                NusseltCorrelation = CInteger(LineIn, False)
            End If

            UseFilmReynolds = False
            Call GetInputLine("UseFilmReynolds", IndxData, LineIn, ErrMessage)
            If IndxData > 0 Then
                UseFilmReynolds = CBoolean(LineIn)
            End If

            UseAlternateSmoothFriction = False
            Call GetInputLine("UseAlternateSmoothFriction", IndxData, LineIn, ErrMessage)
            If IndxData > 0 Then
                UseAlternateSmoothFriction = CBoolean(LineIn)
            End If
            UseAltMomentumMixing = False
            ' The file key is "UseAlternateMomentumMixing" while the variable is
            ' UseAltMomentumMixing, so the key text here is what must match the file.
            Call GetInputLine("UseAlternateMomentumMixing", IndxData, LineIn, ErrMessage)
            If IndxData > 0 Then
                UseAltMomentumMixing = CBoolean(LineIn)
            End If
        End If

        'Close File
        FileClose(INFileNumber)
    End Sub

#End Region

    ''' <summary>
    ''' Loads defaults for the [INI Controls] settings and, when that section exists, overlays them
    ''' with the values read from it.
    ''' </summary>
    Public Sub Read_INI_INIControls()
        'Opens the INI File, puts cursor in [INIControls] category, and calls the read for that category
        Dim ErrMessage As String
        Dim ErrReturn As String
        Dim INFileNumber As Integer
        Dim ControlIndex As Integer
        Dim HeadingLineCount As Integer

        'Open the INI File
        ErrMessage = "Opening " & INI_FileName
        INFileNumber = FreeFile()
        FileOpen(INFileNumber, INI_FileName, OpenMode.Input, , OpenShare.Shared)

        ' Set on every call, before the section is searched, whether or not the section exists.
        WorkspacePref.ColorKey = 32

        LoadHeadingData(INFileNumber, "[INI Controls]", HeadingLineCount, False, False)
        If HeadingLineCount = 0 Then
            If Not EOF(INFileNumber) Then
            Else
                'This is okay to exit
            End If
        Else
            ControlIndex = 0
            ' Defaults are loaded first so controls absent from the section keep their default
            ' values after INIControlsRead runs.
            LoadINIControlDefaults()
            INIControlsRead(ControlIndex, ErrMessage)
            FileClose(INFileNumber)
            Exit Sub
        End If

        ' Reached only when the heading was not found. Defaults are applied, and a warning is
        ' shown only if unread lines remain; reaching end of file without a match is accepted
        ' silently.
        LoadINIControlDefaults()
        If Not EOF(INFileNumber) Then
            ErrReturn = "Error reading " & INI_FileName & " [INI Controls] section."
            ErrReturn = ErrReturn & AppName & " default parameters were used."
            If Len(ErrMessage) > 0 Then
                ErrReturn = ErrReturn & vbNewLine & ErrMessage
            End If
            MsgBox(ErrReturn, vbExclamation, AFTAppName)
        End If

        FileClose(INFileNumber)
    End Sub

#Region "Language"
    ''' <summary>
    ''' Creates a fresh language object defaulting to OutputLanguage 0, then reads the output
    ''' language and optional user language file name from [Language Preferences].
    ''' </summary>
    Public Sub Read_INI_Language()
        Dim ErrMessage As String 'If error, has message to display
        Dim ErrReturn As String
        Dim LineIn As String
        Dim ActualLineCount As Integer
        Dim ErrFound As Integer
        Dim INFileNumber As Integer
        Dim HeadingLineOffset As Integer

        ErrMessage = "Opening " & INI_FileName
        INFileNumber = FreeFile()
        FileOpen(INFileNumber, INI_FileName, OpenMode.Input, , OpenShare.Shared)

        ' The previous object is replaced outright, so nothing from an earlier load survives a
        ' re-read.
        LanguageObj = Nothing
        LanguageObj = New CLanguage
        LanguageObj.OutputLanguage = 0

        'Find Heading
        LoadHeadingData(INFileNumber, "[Language Preferences]", HeadingLineOffset, False, False)
        If HeadingLineOffset = 0 Then
            ErrMessage = "Can't find [Language Preferences] heading"
            GoTo ErrHandler
        End If

        ErrFound = 0

        'Read Output Language from file
        GetInputLine("Output Language", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            LanguageObj.OutputLanguage = CInteger(LineIn, False)
        Else
            'Load the defaults in the file
            FileClose(INFileNumber)
            ' When "Output Language" is absent, the file is closed first so this handle is not
            ' left open, and the current defaults are passed to Write_INI_Language before the
            ' early exit.
            Write_INI_Language()
            Exit Sub
        End If

        'Get User Language File name
        GetInputLine("User Language File", ActualLineCount, LineIn, ErrMessage)
        ' Output language 99 requires a user language file. If that key is missing with 99
        ' selected, this goes to ErrHandler, which resets OutputLanguage to 0 when unread lines
        ' remain.
        If ActualLineCount = 0 And LanguageObj.OutputLanguage = 99 Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            LanguageObj.UserFileName = Trim(LineIn)
        Else 'this could happen if early adopters use it
            LanguageObj.UserFileName = ""
        End If

        FileClose(INFileNumber)

        Exit Sub

ErrHandler:
        ' The message and the reset to language 0 apply only if the file still has unread lines.
        ' At end of file the object keeps whatever was already read.
        If Not EOF(INFileNumber) Then
            ErrReturn = "Error reading " & INI_FileName & " language preferences. "
            ErrReturn = ErrReturn & AppName & " default language preferences were used."
            If Len(ErrMessage) > 0 Then
                ErrReturn = ErrReturn & vbNewLine & ErrMessage
            End If
            MsgBox(ErrReturn, vbExclamation, AFTAppName)
            LanguageObj.OutputLanguage = 0
        End If
        FileClose(INFileNumber)
    End Sub
#End Region

#Region "GeneralPreferences"

    ''' <summary>
    ''' Reads [General Preferences] into GeneralPref. LoadSpecifiedItems 0 resets every default
    ''' first and also starts or stops autosave. A value of 1 resets only the show-tips default, and
    ''' any other value resets no defaults.
    ''' </summary>
    Public Sub Read_INI_GeneralPref(Optional ByRef LoadSpecifiedItems As Integer = 0)
        'Reads the INI file and loads into global data structure
        Dim ErrMessage As String 'If error, has message to display
        Dim ErrReturn As String
        Dim LineIn As String
        Dim ActualLineCount As Integer
        Dim ErrFound As Integer
        Dim INFileNumber As Integer
        Dim LC1 As Integer
        Dim LC2 As Integer
        Dim HeadingLineOffset As Integer

        Select Case LoadSpecifiedItems
            Case 0
                LoadGeneralPrefDefaults(False) 'load all
            Case 1
                LoadGeneralPrefDefaults(True) 'load show tips only
        End Select

        Select Case LoadSpecifiedItems
            Case 0
                LoadGeneralPrefDefaults(False) 'Reset all defaults for options that may not be set on reload
            Case 1
                LoadGeneralPrefDefaults(True) 'Load the new value for TipAtStartUp from the INI file
        End Select

        ErrMessage = "Opening " & INI_FileName
        INFileNumber = FreeFile()
        FileOpen(INFileNumber, INI_FileName, OpenMode.Input, , OpenShare.Shared)

        'Find Heading
        LoadHeadingData(INFileNumber, "[General Preferences]", HeadingLineOffset, False, False)
        If HeadingLineOffset = 0 Then
            ErrMessage = "Can't find [General Preferences] heading"
            GoTo ErrHandler
        End If

        ErrFound = 0

        'Read Autosave
        GetInputLine("AutoSave", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.AutoSave = CInteger(LineIn, False)
        End If

        'Read AutosaveTime
        GetInputLine("AutoSaveTime", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.AutoSaveMinutes = CInteger(LineIn, False)
        End If
        ' Only a full load (0) touches the autosave timer. It starts with the minutes just read
        ' when AutoSave is nonzero and is stopped otherwise.
        If LoadSpecifiedItems = 0 Then
            'Set up the autosave object
            If GeneralPref.AutoSave <> 0 Then  'If the user wants to autosave
                'Set the timer and start it
                AutoSaveObj.NumMinuesToAutoSave = GeneralPref.AutoSaveMinutes
                AutoSaveObj.StartAutoSave()
            Else
                'Clean up the autosave on timer
                AutoSaveObj.StopAutoSave()
            End If
        End If

        'Read Backup Files
        GetInputLine("NumberOfBackups", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.NumBackups = CInteger(LineIn, False)
        End If

        'Read Default folder
        GetInputLine("DefaultFolder", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If (ActualLineCount > 0) Then
            GeneralPref.DefaultFolder = Trim(LineIn)
        End If

        ' When the default folder is set and exists on disk, it becomes the process current
        ' directory. A path that does not exist is kept in GeneralPref but not applied.
        If Not EmptyString(GeneralPref.DefaultFolder) Then
            LC2 = 0
            If System.IO.Directory.Exists(GeneralPref.DefaultFolder) Then
                System.Environment.CurrentDirectory = GeneralPref.DefaultFolder
            End If
        End If


        ''****************************************************************************************
        ''Get Default Folders preference list
        GetInputLine("NumDefaultFolders", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.NumDefaultFolders = CInteger(LineIn, False)
        End If

        If GeneralPref.NumDefaultFolders > 0 Then
            ' ReDim with an upper bound of N gives indices 0 through N, and the loop below fills 1
            ' through N. For example, NumDefaultFolders = 3 makes 4 slots, with slot 0 unused.
            ReDim GeneralPref.DefaultFolders(GeneralPref.NumDefaultFolders)
        Else
            GeneralPref.DefaultFolders = Nothing
        End If

        ' Keys are numbered from 1, as in "DefaultFolders1". A key missing from the file leaves
        ' its slot as Nothing.
        For LC1 = 1 To GeneralPref.NumDefaultFolders
            GetInputLine("DefaultFolders" & ToSTR(LC1), ActualLineCount, LineIn, ErrMessage)
            If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
            If ActualLineCount > 0 Then
                GeneralPref.DefaultFolders(LC1) = LineIn
            End If
        Next LC1

        '****************************************************************************************
        'Read SaveLasScenario
        GetInputLine("SaveLastScenario", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.SaveLastScenario = CInteger(LineIn, False)
        End If

        ' At a complexity level of 100 or more, this setting is forced to 0 whatever the file
        ' says. PromptWhenOpening below gets the same override.
        If GlobalMod.ComplexityLevel >= 100 Then
            GeneralPref.SaveLastScenario = 0
        End If

        'Read Prompt for Scenario
        GetInputLine("PromptForScenario", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.PromptWhenOpening = CInteger(LineIn, False)
        End If

        'override default
        If GlobalMod.ComplexityLevel >= 100 Then
            GeneralPref.PromptWhenOpening = 0
        End If

        'Read Database Locations
        '****************************************************************************************
        'Get Database preference list
        GetInputLine("NumDatabases", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.NumDatabaseLocations = CInteger(LineIn, False)
        End If

        If GeneralPref.NumDatabaseLocations > 0 Then
            ' The same 1-based layout as DefaultFolders: N locations fill indices 1 through N of
            ' an array sized N + 1.
            ReDim GeneralPref.DatabaseLocations(GeneralPref.NumDatabaseLocations)
        Else
            GeneralPref.DatabaseLocations = Nothing
        End If

        'get all the database locations
        For LC1 = 1 To GeneralPref.NumDatabaseLocations
            GetInputLine("Database" & ToSTR(LC1), ActualLineCount, LineIn, ErrMessage)
            If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
            If ActualLineCount > 0 Then
                GeneralPref.DatabaseLocations(LC1) = LineIn
            End If
        Next LC1


        '****************************************************************************************
        'Get Backup preference list
        GetInputLine("NumBackupLocations", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.NumBackupLocations = CInteger(LineIn, False)
        End If

        ' A count of zero or less sets the array to Nothing, and the loop below then runs no
        ' times.
        If GeneralPref.NumBackupLocations > 0 Then
            ReDim GeneralPref.BackupLocations(GeneralPref.NumBackupLocations)
        Else
            GeneralPref.BackupLocations = Nothing
        End If

        For LC1 = 1 To GeneralPref.NumBackupLocations
            GetInputLine("BackupLocation" & ToSTR(LC1), ActualLineCount, LineIn, ErrMessage)
            If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
            If ActualLineCount > 0 Then
                GeneralPref.BackupLocations(LC1) = LineIn
            End If
        Next LC1


        '****************************************************************************************
        'Read Tip At Startup
        GetInputLine("TipAtStartUp", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.ShowTipAtStartup = CInteger(LineIn, False)
        End If

        '****************************************************************************************
        'Read next tip to show
        GetInputLine("NextTip", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.NextTip = CInteger(LineIn, False)
        End If

        '****************************************************************************************
        'Read Max Data Points In Tables
        GetInputLine("MaxDataPointsInTables", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.MaxDataPointsInTables = CInteger(LineIn, False)
        End If

        ' Zero, negative or missing-and-defaulted-to-zero values become 50, so later code can
        ' count on at least one data point per table.
        If GeneralPref.MaxDataPointsInTables <= 0 Then
            GeneralPref.MaxDataPointsInTables = 50
        End If

        '****************************************************************************************
        'Read ConfirmClear
        GetInputLine("ConfirmClear", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.ConfirmClearOutput = CInteger(LineIn, False)
        End If

        '****************************************************************************************
        'Read Highlight
        GetInputLine("Highlight", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.HighlightRequired = CBoolean(LineIn)
        End If

        'Read Extrapolate Data
        GetInputLine("Exrapolate", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.ExtrapolateData = CInteger(LineIn, False)
        End If

        'Read Num Flashes
        GetInputLine("NumFlashes", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.NumFlashes = CInteger(LineIn, False)
        End If

        'Read Start up window preference
        GetInputLine("ShowStartupWindow", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.ShowStartUpWindow = CBoolean(LineIn)
        End If

        'Read Activate modules at start up window preference
        GetInputLine("ActivateModulesStartup", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.ShowActivateModulesStartup = CBoolean(LineIn)
        End If

        'Read Show Ortho Tips
        GetInputLine("ShowOrthoTips", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            GeneralPref.ShowOrthoTips = CBoolean(LineIn)
        End If

        'Read animation file folder preference
        GetInputLine("GraphAnimationFilePreference", ActualLineCount, LineIn, ErrMessage)
        If ActualLineCount = 0 And ErrFound Then GoTo ErrHandler
        If ActualLineCount > 0 Then
            ' Stored as read without Trim, unlike DefaultFolder.
            GeneralPref.GraphAnimationFilePreference = LineIn
        End If

        FileClose(INFileNumber)
        Exit Sub

ErrHandler:
        ' The EOF test separates two outcomes. A failure while unread lines remain resets all
        ' defaults and shows a message. Reaching end of file, as when the heading is never found,
        ' reloads the defaults selected by LoadSpecifiedItems, closes the file, then calls
        ' Write_INI_GeneralPref.
        If Not EOF(INFileNumber) Then
            Call LoadGeneralPrefDefaults(False)
            ErrReturn = "Error reading " & INI_FileName & " General Preferences. "
            ErrReturn = ErrReturn & AppName & " default preferences were used."
            If Len(ErrMessage) > 0 Then
                ErrReturn = ErrReturn & vbNewLine & ErrMessage
            End If
            MsgBox(ErrReturn, vbExclamation, AFTAppName)
            FileClose(INFileNumber)
        Else
            Select Case LoadSpecifiedItems
                Case 0
                    LoadGeneralPrefDefaults(False) 'load all
                Case 1
                    LoadGeneralPrefDefaults(True) 'load show tips only
            End Select
            FileClose(INFileNumber)
            Call Write_INI_GeneralPref()
        End If
    End Sub

#End Region

End Module
