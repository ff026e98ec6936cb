' Holds the state and constants that the rest of the program shares: unit-type indices, property
' and phase codes, dialog close codes, protection and licensing enums, and module-level variables
' for paths, fonts, project names and licence state. Two properties, PathObjObject and
' PropOutputParamsObject, hand out the PathObj and PropOutputParams arrays as plain object arrays.
' Their setters rebuild those arrays from any array whose elements expose members with the
' matching names, reading each member late-bound. GetCPVersionFromFile returns the first line of a
' text file as a version string and returns "0" on any error. The two Win32 declarations and
' StmCalc reach native code directly.
Imports System.Runtime.InteropServices
Imports System.Globalization

Module GlobalMod

    ''' <summary>
    ''' The Alias binds to the ANSI export, so the window's class name comes back in the string
    ''' buffer passed in, limited by nMaxCount.
    ''' </summary>
    Public Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hWnd As Long, ByVal lpClassName As String, ByVal nMaxCount As Long) As Long

    ''' <summary>
    ''' Also bound to the ANSI export; nIndex selects which stored window value is returned.
    ''' </summary>
    Public Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hWnd As Long, ByVal nIndex As Long) As Long

    Friend Const OTHER_DIR = 99

#Region "Declarations for hash-code def exe path"
    Friend EXE_Mode As Boolean
    Friend EMPTY_VALUE As String
    Friend DemoType As Integer
    Friend CurrentDPI As Integer
#End Region

#Region "Special Chempak DSP Close Codes"
    ''' <summary>
    ''' The close codes run from 1 through 20 with no gaps, so a new code needs 21 or higher to stay
    ''' distinct from the others.
    ''' </summary>
    Friend Const WHAT_DOES = 1
    Friend Const SEL_DATA_SOURCE = 2
    Friend Const SEL_IN_PROP = 3        'Select Input property
    Friend Const SEL_IN_UNITS = 4       'Select Input units
    Friend Const PROP_VALS = 5
    Friend Const SEL_OUT_PROP = 6
    Friend Const CALC_SINGLE = 7
    Friend Const TWO_POINT_VALUES = 8
    Friend Const MAKE_TABLE = 9
    Friend Const MAKE_GRAPH = 10
    Friend Const SAT_COND = 11
    Friend Const GRAPH_OPT = 12
    Friend Const SAVING_DATA = 13
    Friend Const SETTING_PREFERRED_UNITS = 14
    Friend Const CUSTOMIZING_TOOLBARS = 15
    Friend Const PRINTING_DATA = 16
    Friend Const SAVING_CUSTOM_CONFIGURATIONS = 17
    Friend Const FORMATTING_THE_OUTPUT = 18
    Friend Const GET_START = 19
    Friend Const RETRIEVING_SAVED_INPUTS = 20
#End Region

    Friend MainForm As CPViewMain
    Friend FoundLicFile As Boolean
    ''' <summary>
    ''' Indexed by pathTypeEnum, so it needs at least seven slots (0 to 6). PathObjObject's setter
    ''' resizes it to match whatever array it is given.
    ''' </summary>
    Friend PathObj() As CPathObj
    ''' <summary>
    ''' These directory codes are not contiguous: 3 and 7 are unused, and CPLOG_DIR (6) is declared
    ''' after APP_DATA_DIR (8). Compare them by name, not by range.
    ''' </summary>
    Friend Const APP_DIR = 1
    Friend Const CUR_DIR = 2
    Friend Const SYS_DIR = 4
    Friend Const LOG_DIR = 5
    Friend Const APP_DATA_DIR = 8
    Friend Const CPLOG_DIR = 6

    ''' <summary>
    ''' PathObj slots: 0 is the token (debug) slot, 4 the Chempak data folder and 6 the CrypKey
    ''' folder, the slots SetupGlobalPaths fills.
    ''' </summary>
    Friend Enum pathTypeEnum
        pathDebugFile = 0
        pathChempak = 4
        pathFolderBase = 6
    End Enum

    ''' <summary>
    ''' Created once when the module loads, so every caller works on the same fluid instance.
    ''' </summary>
    Friend WorkingFluidObj As New CFluid

    Friend ProjectName As String
    Friend ProjectPathName As String
    Friend GraphForm As GraphPropertiesForm
    Friend AppName As String
    Friend AppNameVer As String
    Friend AFTAppName As String
    Friend AFTAppNameVer As String
    Friend StandaloneName As String
    Friend StandaloneNameVer As String

    ''' <summary>
    ''' This is the decimal value of the Win32 edit-control message that sets or clears read-only
    ''' mode.
    ''' </summary>
    Friend Const EM_SETREADONLY = 207
    Friend CalcASME As Boolean

    ''' <summary>
    ''' The output status codes run from 0 to 4, with OUTPUT_OK as zero.
    ''' </summary>
    Friend Const OUTPUT_OK = 0
    Friend Const OUTPUT_SEE_GENERAL = 1
    Friend Const OUTPUT_SEE_LOSSES = 2
    Friend Const OUTPUT_NA = 3
    Friend Const OUTPUT_NO_SOLUTION = 4
    'Last output string type

    Friend Const Comma = ","

    'Integer values of False and True
    Friend Const FALSE_0 = 0
    ''' <summary>
    ''' Matches the value CInt(True) gives in Visual Basic, so it can be compared against converted
    ''' Boolean values.
    ''' </summary>
    Friend Const TRUE_neg1 = -1

    'Version information
    Friend AppVersion As String
    Friend VersionDate As String


    Friend DebugTokens As Boolean
    Friend LogUsersToFile As Boolean

    ''' <summary>
    ''' The bound 31 gives 32 slots, indexed 0 to 31. This matches propertyMax, so every property
    ''' code from propertyUndefined to propertyCriticalTemperature has its own slot, including the
    ''' unused codes 24 and 25.
    ''' </summary>
    Friend PropOutputParams(31) As COutputParam
    Friend USBNetworkIdleTimeMin As Long

    'Database type flags for DB_Fluids file
    Friend Const DB_FLUID_UNSPECIFIED = 0
    Friend Const DB_FLUID_FATHOM = 1
    Friend Const DB_FLUID_CHEMPAK = 2
    Friend Const DB_FLUID_CHEMPAK_MIXTURE = 3

    'Database fraction flags for DB_Fluids file
    Friend Const DB_FLUID_FRACTION_MASS = 1
    Friend Const DB_FLUID_FRACTION_MOLE = 2

    'Unit types
    Friend Const NUM_UNITS = 37
    Friend Const MAX_UNIT_ITEMS = 46
    ''' <summary>
    ''' Lies below the zero-based unit range, so it cannot collide with a real unit index.
    ''' </summary>
    Friend Const NO_UNITS = -1
    Friend Const LENGTH_UNITS = 0
    Friend Const AREA_UNITS = 1
    Friend Const VOLUME_UNITS = 2
    Friend Const VELOCITY_UNITS = 3
    Friend Const VOLFLOWRATE_UNITS = 4
    Friend Const MASSFLOWRATE_UNITS = 5
    Friend Const PRESSURE_UNITS = 6
    Friend Const TEMPERATURE_UNITS = 7
    Friend Const DENSITY_UNITS = 8
    Friend Const POWER_UNITS = 9
    Friend Const DIAMETER_UNITS = 10

    Friend Const PRESSURE_DIFF_UNITS = 11
    Friend Const PRESSURE_ABS_UNITS = 12
    Friend Const PRESSURE_GRAD_UNITS = 13
    Friend Const HEATFLUX_UNITS = 14
    Friend Const CONDUCTIVITY_UNITS = 15
    Friend Const SPECIFICHEAT_UNITS = 16
    Friend Const CONVECTCOEFF_UNITS = 17
    Friend Const RESISTANCE_UNITS = 18
    Friend Const VISCOSITY_UNITS = 19
    Friend Const MONETARY_UNITS = 20
    Friend Const ENTHALPY_UNITS = 21
    Friend Const PERCENT_UNITS = 22
    Friend Const THERM_RESISTANCE_UNITS = 23
    Friend Const TIME_UNITS = 24
    Friend Const SPECIFIC_VOLUME_UNITS = 25
    Friend Const KINEMATIC_VISCOSITY_UNITS = 26
    Friend Const SURFACE_TENSION_UNITS = 27
    Friend Const BETA_UNITS = 28
    Friend Const HEATRATE_UNITS = 29
    Friend Const TEMPERATURE_DIFF_UNITS = 30
    Friend Const WEIGHT_PER_LENGTH_UNITS = 31
    Friend Const MASS_UNITS = 32
    Friend Const ENERGY_UNITS = 33
    Friend Const HEAD_GRADIENT_UNITS = 34
    Friend Const CV_UNITS = 35
    Friend Const ENTROPY_UNITS = 36
    ''' <summary>
    ''' This top index equals NUM_UNITS. Counting from LENGTH_UNITS at 0, there are 38 unit types,
    ''' so NUM_UNITS acts as an inclusive upper bound, not a count.
    ''' </summary>
    Friend Const INTERNALENERGY_UNITS = 37

    ''' <summary>
    ''' This is the largest 16-bit signed value, which is far below the range of .NET Integer.
    ''' </summary>
    Friend Const MAX_INTEGER = 32767




    ''' <summary>
    ''' These are index values for the Win32 GetSystemMetrics call, covering caption, border, menu
    ''' and frame sizes.
    ''' </summary>
    Friend Const SM_CYCAPTION As Long = 4

    Friend Const SM_CXBORDER As Long = 5

    Friend Const SM_CYBORDER As Long = 6

    Friend Const SM_CYMENU As Long = 15

    Friend Const SM_CXFRAME As Long = 32

    Friend Const SM_CYFRAME As Long = 33

    'Create enumerated types for Module Type (this way any update to all products is easier!
    Friend Enum ModuleEnum
        ''' <summary>
        ''' ModuleNone is 0, so an unset ModuleEnum variable reads as no module.
        ''' </summary>
        ModuleNone = 0
        ModuleGSC = 1
        ModuleXTS = 2
        ModuleSSL = 3
        ModuleAPS = 4
        ModuleANS = 5
    End Enum


    ''' <summary>
    ''' ChempakStatus is declared as Integer but holds these values, so comparisons against it need
    ''' these members.
    ''' </summary>
    Friend Enum chempakStatusEnum
        chempakUnavailable = 0
        chempakLoaded = 1
        chempakNotNeeded = 2   'signal not to call them. Assume loaded.
    End Enum

    Friend Enum LangGroupEnum
        langgroupCONSTRAINTS = 0
        langgroupCOST_INFO = 1
        langgroupGENERAL = 2
        langgroupGRAPH_INFO = 3
        langgroupHEX_INFO = 4
        langgroupTANK_INFO = 5
        langgroupJCT_STATUS = 6
        langgroupJCT_TYPE = 7
        langgroupOPTIMIZATION = 8
        langgroupOVERALL_VALUES = 9
        langgroupPIPE_SPECS = 10
        langgroupPUMP_INFO = 11
        langgroupSOLUTION_INFO = 12
        langgroupSPECIAL_VALVE_INFO = 13
        langgroupSYSTEM_CHECKS = 14
        langgroupSYSTEM_PROPERTIES = 15
        langgroupVALVE_INFO = 16
        langgroupPIPE_TRANS_INFO = 17
        langgroupPIPE_TRANS_GRAPH_INFO = 18
        langgroupJCT_TRANS_INFO = 19
        langgroupEVENT_MESSAGES = 20
        langgroupSTARTUP_CONTROL = 21
        langgroupMENUS = 22
        langgroupRESULTS_DIAGRAM = 23
        langgroupRIGHTS_MANAGEMENT = 24
    End Enum

    ''' <summary>
    ''' ListSelectAll uses -1, which keeps it outside the non-negative codes used by the other
    ''' selection modes.
    ''' </summary>
    Friend Enum ListSelectEnum
        ListSelectAll = -1
        ListSelectNone = 0
        ListSelectInvert = 1
        ListSelectWorkspacePipes = 2
        ListSelectWorkspaceJcts = 3
        ListSelectSpecial = 4
    End Enum

    Friend Enum SendToEnum
        SendToPrinter = 0
        SendToPDF = 1
    End Enum

    ''' <summary>
    ''' The numbers have gaps (3 to 5, 10, 13 to 15, 17), so the values cannot serve as dense array
    ''' indices.
    ''' </summary>
    Friend Enum appNumbers
        appNumberCurrent = 0
        appNumberFathom = 1
        appNumberFathomStudent = 2
        appNumberArrow = 6
        appNumberEUS = 7
        appNumberStmCalc = 8
        appNumberImpulse = 9
        appNumberMercury = 11
        appNumberCPViewer = 12
        appNumberTitan = 16
        appNumberPSIM = 18
    End Enum

    Friend Enum copyproStateEnum
        copyproStateNotValid = 0
        copyproStateUnknown = 1
        copyproStateRequested = 2
        copyproStateNotAvailable = 3
        copyproStateNotCheckedOut = 4
        copyproStateCheckedOut = 5
    End Enum

    Friend Enum inputmodeEnum
        inputmodeSingle = 0
        inputmodeTwoPoints = 1
        inputmode2ndRange = 2
    End Enum

    ''' <summary>
    ''' The module entries come in the same order as in ModuleEnum but are shifted up by 2; for
    ''' example, ModuleGSC is 1 and logfileGSC is 3.
    ''' </summary>
    Friend Enum logfileTypeEnum
        logfileApp = 0
        logfileChempak = 1
        logfileCST = 2
        logfileGSC = 3
        logfileXTS = 4
        logfileSSL = 5
        logfileAPS = 6
        logfileANS = 7
    End Enum

    ''' <summary>
    ''' Negative values cover the single-phase states, 0 to 2 the saturated states, and 3 to 6 the
    ''' liquid, vapour and supercritical split states.
    ''' </summary>
    Friend Enum phaseEnum
        phaseSupercritical = -3
        phaseSuperheated = -2
        phaseSubcooled = -1
        phaseSaturatedLiquid = 0
        phaseSaturatedVapor = 1
        phaseSaturated = 2
        phaseLiquid = 3
        phaseVapor = 4
        phaseSupercriticalLiquid = 5
        phaseSupercriticalVapor = 6
    End Enum

    Friend Enum propertyEnum
        propertyUndefined = 0
        propertyPressure = 1
        propertyTemperature = 2
        propertyEnthalpy = 3
        propertyDensity = 4
        propertySpecificVolume = 5
        propertyEntropy = 6
        propertyInternalEnergy = 7
        propertyQuality = 8
        propertySaturatedLiquid = 9
        propertySaturatedVapor = 10
        ''' <summary>
        ''' This shares the value 10 with propertySaturatedVapor, so the codes from propertyPressure
        ''' through propertySaturatedVapor fall within the input limit.
        ''' </summary>
        propertyInputMax = 10
        propertyPhase = 11
        propertyThermalConductivity = 12
        propertyViscosity = 13
        propertyCp = 14
        propertyCv = 15
        propertySonicVelocity = 16
        propertyGamma = 17
        propertyPrandtlNumber = 18
        propertyCompressibilityFactor = 19
        propertyKinematicViscosity = 20
        propertyBulkModulus = 21
        propertyTempSat = 22
        propertyVaporPressure = 23
        propertyTSuperSub = 26
        propertySurfaceTension = 27
        propertyBeta = 28
        propertyMolecularWeight = 29
        propertyCriticalPressure = 30
        propertyCriticalTemperature = 31
        ''' <summary>
        ''' This shares the value 31 with propertyCriticalTemperature and matches the upper bound of
        ''' PropOutputParams.
        ''' </summary>
        propertyMax = 31
        ''' <summary>
        ''' Input types that carry no units or values in a project file. They lie above propertyMax,
        ''' so no output parameter slot is given to them.
        ''' </summary>
        Property_MixtureFraction = 32
        Property_VaporFraction = 33
    End Enum

    Friend Enum propsourceEnum
        propsourceASME = 0
        propsourceNBS = 1
    End Enum

    ''' <summary>
    ''' protectmodeNoProtection is 0, so a protection-mode variable that was never assigned reads as
    ''' unprotected.
    ''' </summary>
    Friend Enum protectmodeEnum
        protectmodeNoProtection = 0
        protectmodeHardwareKey = 1
        protectmodeToken = 2
        protectmodeNetworkKey = 3
        protectmodeUSBKey = 4
        protectmodeCrypKey = 5
        protectmodeSeminar = 6
        protectmodeELicense = 7
    End Enum

    ''' <summary>
    ''' Source of the INI read; NoBackupFile reads the INI file itself.
    ''' </summary>
    Friend Enum IniXtra
        NoBackupFile = 0
    End Enum

    Friend Enum rowcolEnum
        rowcolColData = 0
        rowcolRowData = 1
    End Enum

    Friend Enum sepTypeEnum
        sepTypeComma = 0
        septypeBlank = 1
        sepTypeTab = 2
        septypeBackSlash = 3
        sepTypeDoubleSpace = 4
        septypeForwardSlash = 5
        septypeColon = 6
    End Enum

#Region "Code to emulate .ini file use for reading/writing variables"

    ''Decimal point character = {"," or "."}
    ''Need as a module flag since all data (including DB_Fluid information
    ''is now stored in the .chmpk file

#End Region


    Friend Enum gendebugEnum
        gendebugNone = 0
        gendebugSpecWinClose = 1
        gendebugFormUnload = 2
        gendebugSkipUnload = 3
        gendebugStatup = 4
        gendebugFileRedirect = 5
        gendebugHardKey = 6
        gendebugModelRun = 7
        gendebugSPPIDImport = 8
        gendebugJalbeliaProps = 9
        gendebugPipeSameAs = 10
        gendebugMatLib = 11
        gendebugTees = 12
        gendebugCPLoad = 13
        gendebugInterCancel = 14
    End Enum

    ''' <summary>
    ''' This starts as gendebugNone (0) until it is assigned, because the value of an Integer-backed
    ''' enum defaults to zero.
    ''' </summary>
    Friend GeneralDebugFlag As gendebugEnum

    Friend INI_FileName As String
    Friend OutputFileName As String   'FileName sent from INTERACTER program to pass results back
    Friend OutputFilePathName As String   'Complete path of OutputFileName
    Friend OutputPDFFilePathName As String   'Complete path of OutputFileName

    Friend PrintFontName As String
    Friend PrintFontSize As Integer
    Friend PrintFontBold As Boolean
    Friend PrintFontItalic As Boolean

    Friend NumRecentFiles As Integer


    Friend ProjectDir As String
    Friend HelpFile As String
    Friend HelpFilePath As String

    'Program variables now stored in .INI file
    Friend LastFile(3) As String

    Friend CustomToolbarFileName As String


    Friend ToolbarCustomized As Boolean

    Friend ModelSavedFlag As Boolean        'Flags whether a model has been saved


    'Decimal point character = {"," or "."}
    'Need as a module flag since all data (including DB_Fluid information
    'is now stored in the .chmpk file
    Friend DecimalSymbol As String
    Friend ThousandSepSymbol As String

    ''' <summary>
    ''' This is the natural logarithm of 10 to six decimals. Dividing a natural log by it gives a
    ''' base-10 log; for example, Log(100) / LN10 is about 2.
    ''' </summary>
    Friend Const LN10 = 2.302585


    Friend Structure POINTAPI
        Dim x As Long
        Dim Y As Long
    End Structure

    Friend Structure FlagNameType
        Dim Name As String
        Dim Use As Boolean
        Dim ControlType As Integer
    End Structure

    Friend AppProtectionID As String

    Friend ProtectionCheckType As protectmodeEnum
    Friend ProtectionMode As protectmodeEnum
    Friend ProtectCheckTime As Single
    Friend CheckTokenOnlyAtStart As Boolean

    Friend DebugCheckTime As Boolean

    Friend ANSEnabled As Boolean
    Friend APSEnabled As Boolean
    Friend GSCEnabled As Boolean
    Friend SSLEnabled As Boolean
    Friend XTSEnabled As Boolean
    ''' <summary>
    ''' There is one state per add-on module, kept alongside that module's Enabled flag and
    ''' protection mode declared near it.
    ''' </summary>
    Friend ANSTotkenState As copyproStateEnum
    Friend APSTotkenState As copyproStateEnum
    Friend GSCTotkenState As copyproStateEnum
    Friend SSLTotkenState As copyproStateEnum
    Friend XTSTotkenState As copyproStateEnum

    Friend ProtectionModeANS As protectmodeEnum
    Friend ProtectionModeAPS As protectmodeEnum
    Friend ProtectionModeGSC As protectmodeEnum
    Friend ProtectionModeSSL As protectmodeEnum
    Friend ProtectionModeXTS As protectmodeEnum

    Friend ChempakProtectionCheckType As protectmodeEnum
    Friend ChempakProtectionMode As protectmodeEnum
    Friend ChempakStatus As Integer   'chempakloaded, chempakNotNeeded, chempakUnavailable
    Friend ChempakVersionRequired As String

    Friend AppRD As String  'Application's remote desktop code (if used)
    Friend SemRD As String  'seminar's remote desktop code(if used)
    Friend AppKeyType As USBKeyMod.aftHASPKeyType

    Friend SeminarInstall As Boolean    'if True, then seminar installation was used
    Friend ViewerVersion As Boolean     'true if Viewer Version being used


    Friend Const PVProtectionKey = "YOUR_PROTECTION_KEY"     'Change this to another string for other software PsimPV, Arrow, StmCalc, etc.

#Region "String Parse Operators"

    ''' <summary>
    ''' This is 1024, the first message number Windows sets aside for a window class's own messages.
    ''' </summary>
    Friend Const WM_USER = &H400

    ''' <summary>
    ''' This is the decimal value of the Win32 list-box message that sets how far the list can
    ''' scroll horizontally.
    ''' </summary>
    Friend Const LB_SETHORIZONTALEXTENT = 404
#End Region


#Region "NumberFormattingFunctions"
    <DllImport("STMCLC32.DLL", EntryPoint:="_STMCALC@20")>
    Friend Function StmCalc(ByRef i As Integer, ByRef j As Integer, ByRef k As Integer, ByRef l As Double, ByRef m As Double) As Double
    End Function

    ''' <summary>
    ''' The getter builds a new object array that holds the same CPathObj references, so reordering
    ''' that array does not reorder PathObj itself.
    ''' </summary>
    Friend Property PathObjObject As Object
        Get
            Return PathObj.Cast(Of Object)().ToArray()
        End Get
        Set(value As Object)
            ' If value is Nothing, the cast yields Nothing and PathObj is cleared instead of being
            ' resized.
            Dim e As Object = CType(value, Array)
            If e Is Nothing Then
                PathObj = Nothing
                Exit Property
            End If
            ' The array is resized to the source length, so a 7-element source gives indices 0 to
            ' 6, enough to reach pathFolderBase. An empty source leaves PathObj with no elements.
            ReDim PathObj(e.Length - 1)
            For n As Object = 0 To e.Length - 1
                Try
                    ' A Nothing element leaves its slot empty, which keeps the remaining slots at
                    ' the same indices as the source.
                    If e(n) Is Nothing Then
                    Else
                        PathObj(n) = New CPathObj()
                        ' Each slot gets a fresh CPathObj built from the source's keyword, file
                        ' name and default path, so PathObj never holds the caller's objects.
                        PathObj(n).SetUpPathObj(e(n).FileKeyWord, e(n).FileName, e(n).DefaultPath)
                    End If
                Catch ex As Exception
                    ' The error is reported and the loop carries on, so one bad element does not
                    ' stop the later ones. The failing slot may still hold a CPathObj that was
                    ' created but never set up.
                    ShowErrorMessage(ex, "GlobalMod", "PathObjObject")
                End Try
            Next
        End Set
    End Property

#End Region

    Friend Property PropOutputParamsObject As Object
        Get
            ' Like PathObjObject, this returns a new object array that wraps the same COutputParam
            ' references.
            Return PropOutputParams.Cast(Of Object)().ToArray()
        End Get
        Set(value As Object)
            Dim e As Object = CType(value, Array)
            ' The array keeps its fixed 32 slots, and slots beyond the source's length keep their
            ' earlier objects. Each slot that is copied gets a new COutputParam, with its 21
            ' members copied one at a time.
            For k As Object = 0 To e.Length - 1
                Try
                    PropOutputParams(k) = New COutputParam()
                    PropOutputParams(k).AppDefault = e(k).AppDefault
                    PropOutputParams(k).CanBeSorted = e(k).CanBeSorted
                    PropOutputParams(k).Description = e(k).Description
                    PropOutputParams(k).DisplayOrder = e(k).DisplayOrder
                    PropOutputParams(k).GridColumn = e(k).GridColumn
                    PropOutputParams(k).HeaderText = e(k).HeaderText
                    PropOutputParams(k).HeaderTextENGLISH = e(k).HeaderTextENGLISH
                    PropOutputParams(k).ID = e(k).ID
                    PropOutputParams(k).InputType = e(k).InputType
                    PropOutputParams(k).ObjType = e(k).ObjType
                    PropOutputParams(k).OutputCtrlName = e(k).OutputCtrlName
                    PropOutputParams(k).OutputCtrlNameENGLISH = e(k).OutputCtrlNameENGLISH
                    PropOutputParams(k).OutputGroup = e(k).OutputGroup
                    PropOutputParams(k).TempDisplayOrder = e(k).TempDisplayOrder
                    PropOutputParams(k).TempUnits = e(k).TempUnits
                    PropOutputParams(k).TextOnlyOutput = e(k).TextOnlyOutput
                    PropOutputParams(k).Units = e(k).Units
                    PropOutputParams(k).UnitType = e(k).UnitType
                    PropOutputParams(k).UsesUnits = e(k).UsesUnits
                    PropOutputParams(k).VRText = e(k).VRText
                    PropOutputParams(k).VRTextENGLISH = e(k).VRTextENGLISH
                Catch ex As Exception
                    ' The error is caught for each element, so a failure partway through the
                    ' member copies leaves that slot with only the members copied before it.
                    ShowErrorMessage(ex, "GlobalMod", "PropOutputParamsObject")
                End Try
            Next
        End Set
    End Property


#Region "Text Conversion sub-routines"
    Friend Function GetCPVersionFromFile(ByRef CPVerFilePath As String) As String
        Dim FileIndex As Integer
        Dim Ver As String
        Try
            ' FreeFile hands out the next unused file number. FileIndex stays 0 if this call
            ' throws, which the error path relies on.
            FileIndex = FreeFile()
            'Input: Makes file so others can read, but mods must wait!
            FileOpen(FileIndex, CPVerFilePath, OpenMode.Input, , OpenShare.Shared)
            ' Only the first line is read; anything after it in the file is ignored.
            Ver = LineInput(FileIndex)
            FileClose(FileIndex)

            GetCPVersionFromFile = Ver

        Catch ex As Exception
            ' The zero check skips FileClose when no file number was obtained.
            If FileIndex > 0 Then
                FileClose(FileIndex)
            End If
            ' A missing or unreadable file ends here, so callers get "0" instead of an exception.
            GetCPVersionFromFile = "0"
        End Try
    End Function
#End Region


End Module

''' <summary>
''' Report types of the output settings: index 0 is the report grid, 1 the summary data.
''' </summary>
Module AnalysisGlobalMod
    Friend Enum enuReports
        Report = 0
        SummaryData = 1
    End Enum
End Module
