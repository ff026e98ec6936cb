Option Strict Off
Option Explicit On
Module COMMON
    Public Declare Function SetDllDirectoryA Lib "kernel32" (ByVal lpPathName As String) As Long
    Private Const MAX_STRING_LEN As Integer = 255

    Private NumCalls As Integer
    Private MaxCalls As Integer
    Private CallTree() As String

    Public Enum rootEnum
        ''' <summary>
        ''' Members take 0 to 6 in declaration order, so inserting one shifts the value of every
        ''' later member.
        ''' </summary>
        rootNone                    '(We may need this later for mixture calcs)
        RootError                   '(invalid arguments)
        RootImaginary               '(no real roots)
        RootUniqueUnsatisfactory    '(unique root that does not satisfy conditions)
        RootMultipleUnsatisfactory  '(one of multiple real solutions is unsatisfactory)
        RootMultiple                '(multiple real solutions possible)
        RootUnique                  '(unique real solution)
    End Enum

    Private Const READ_CONTROL As Integer = &H20000
    Private Const KEY_QUERY_VALUE As Integer = &H1
    Private Const KEY_SET_VALUE As Integer = &H2
    Private Const KEY_CREATE_SUB_KEY As Integer = &H4
    Private Const KEY_ENUMERATE_SUB_KEYS As Integer = &H8
    Private Const KEY_NOTIFY As Integer = &H10
    Private Const KEY_CREATE_LINK As Integer = &H20
    ''' <summary>
    ''' The sum is &amp;H2003F (131135). It is held as a Double and converted when passed as the
    ''' Integer access mask.
    ''' </summary>
    Private Const KEY_ALL_ACCESS As Double = _
        KEY_QUERY_VALUE + KEY_SET_VALUE + _
        KEY_CREATE_SUB_KEY + KEY_ENUMERATE_SUB_KEYS + KEY_NOTIFY + _
        KEY_CREATE_LINK + READ_CONTROL

    ''' <summary>
    ''' As a VB hex literal this is a negative Integer (-2147483646) with the bit pattern of the
    ''' predefined root key handle.
    ''' </summary>
    Private Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Private Const ERROR_SUCCESS As Integer = 0
    Private Const REG_SZ As Integer = 1           '  Unicode nul terminated string
    Private Const REG_DWORD As Integer = 4        '  32-bit number
    Private Const gREGKEYSYSINFOLOC As String = "SOFTWARE\Microsoft\Shared Tools Location"
    Private Const gREGVALSYSINFOLOC As String = "MSINFO"
    Private Const gREGKEYSYSINFO As String = "SOFTWARE\Microsoft\Shared Tools\MSINFO"
    Private Const gREGVALSYSINFO As String = "PATH"

    Public Function RegOpenKeyEx(ByVal hKey As Integer, ByVal lpSubKey As  _
        String, ByVal ulOptions As Integer, ByVal samDesired As  _
        Integer, ByRef phkResult As Integer) As Integer
    End Function

    Public Function RegQueryValueEx(ByVal hKey As Integer, ByVal  _
        lpValueName As String, ByVal lpReserved As Integer, ByRef  _
        lpType As Integer, ByVal lpData As String, ByRef lpcbData  _
        As Integer) As Integer
    End Function

    Public Function RegCloseKey(ByVal hKey  _
        As Integer) As Integer
    End Function

    Private Const VER_PLATFORM_WIN32s As Integer = 0
    Private Const VER_PLATFORM_WIN32_WINDOWS As Integer = 1
    Private Const VER_PLATFORM_WIN32_NT As Integer = 2
    Private Const ERROR_ALREADY_EXISTS As Integer = 183
    Public mlngHMutex As Integer
    Public Const CSIDL_APPDATA As Integer = &H1A
    Public Const CSIDL_LOCAL_APPDATA As Integer = &H1C
    Public Const CSIDL_COMMON_APPDATA As Integer = &H23
    Public Const S_OK As Integer = 0
    Public Const S_FALSE As Integer = 1
    Public Const E_INVALIDARG As Integer = &H80070057
    Public Const SHGFP_TYPE_CURRENT As Integer = 0
    Public Const SHGFP_TYPE_DEFAULT As Integer = 1
    Public Const CSIDL_FLAG_CREATE As Integer = &H8000

    Public Declare Function _
        WriteProfileString Lib "kernel32" _
        Alias "WriteProfileStringA" (ByVal lpszSection  _
        As String, ByVal lpszKeyName As String, _
        ByVal lpszString As String) As Integer

    '--------------------------------------------------------------------------------
    '    Name       :    AltMaskSelected / CtrlMaskSelected / ShiftMaskSelected
    '    Purpose    :    determine if the Alt, Ctrl or Shift key is part of the shift mask
    '--------------------------------------------------------------------------------
    Public Function AltMaskSelected(ByRef Shift As Integer) As Boolean

        ' Shift is the bit mask 1 = Shift, 2 = Ctrl, 4 = Alt, and the cases list every value from
        ' 0 to 7 with the Alt bit set. Values above 7 always give False.
        Select Case Shift
            Case 4, 6, 5, 7 : AltMaskSelected = True
            Case Else : AltMaskSelected = False
        End Select

    End Function

    Public Function CtrlMaskSelected(ByRef Shift As Integer) As Boolean

        Select Case Shift
            ' Every value from 0 to 7 with the Ctrl bit (2) set.
            Case 2, 3, 6, 7 : CtrlMaskSelected = True
            Case Else : CtrlMaskSelected = False
        End Select

    End Function

    Public Function ShiftMaskSelected(ByRef Shift As Integer, Optional ByRef ShiftReverse As Boolean = False) As Boolean

        Select Case Shift
            ' Every value from 0 to 7 with the Shift bit (1) set.
            Case 1, 3, 5, 7 : ShiftMaskSelected = True
            Case Else : ShiftMaskSelected = False
        End Select

        ' ShiftReverse inverts the answer, including for values outside 0 to 7.
        If ShiftReverse Then ShiftMaskSelected = Not ShiftMaskSelected

    End Function

    '--------------------------------------------------------------------------------
    '    Name       :    AllArrayValuesSame
    '    Purpose    :    determine if all values in the array are the same
    '--------------------------------------------------------------------------------
    Public Function AllArrayValuesSame(ByRef Array1 As Object, ByRef NumXItems As Object, ByRef NumYItems As Object) As Boolean

        Dim Aid As Object
        Dim J As Integer
        Dim i As Integer

        ' With one item or none per column there is nothing to differ, so the result is True
        ' without reading the array.
        If NumXItems <= 1 Then
            AllArrayValuesSame = True
            Exit Function
        End If

        AllArrayValuesSame = False

        For J = 1 To NumYItems
            i = 1
            ' Each column J is compared against its own first element, so different columns may
            ' hold different values and still pass. Indexing is 1-based.
            Aid = Array1(i, J)
            For i = 2 To NumXItems
                ' Closeness is judged by NearRealNumbers with 0.99999, not by exact equality. The
                ' first mismatch returns False at once.
                If CommonNumbers.NearRealNumbers(Aid, Array1(i, J), 0.99999) Then
                Else
                    Exit Function
                End If
            Next i
        Next J
        ' A NumYItems of 0 also reaches this line and gives True.
        AllArrayValuesSame = True

    End Function

    Public Sub GetKeyInfoFromRegistry(ByRef KeyName As String, ByRef KeyFound As Boolean, ByRef KeyValue As String)
        ' Only in EXE_Mode are errors stepped over; otherwise they reach the caller.
        If EXE_Mode Then On Error Resume Next


        Dim RetVal As String
        Dim KeyPath As String

        ' The outputs are reset first so a failed lookup always leaves KeyFound False and KeyValue
        ' empty.
        KeyFound = False
        KeyValue = ""
        ' The key lives under HKEY_LOCAL_MACHINE, with one subkey per AFTAppNameVer.
        KeyPath = "SOFTWARE\BrimeRia\" & AFTAppNameVer
        If GetKeyValue(HKEY_LOCAL_MACHINE, KeyPath, KeyName, RetVal) Then
            KeyFound = True
            KeyValue = RetVal
        End If

    End Sub
    '--------------------------------------------------------------------------------
    '    Name       :    DbgWriteGlobalMemoryStatus
    '    Purpose    :    write memory statistics to the debug window
    '               :    (or optionally, write info to a file for long-term debugging)
    '    Calls to   :    WriteDebugLineToFile
    '--------------------------------------------------------------------------------
    Public Sub DbgWriteGlobalMemoryStatus(Optional ByRef ToImmediateWindow As Boolean = False)

        Dim GMS As MEMORYSTATUS
        Dim L As String
        Dim i As Integer
        Dim Line(10) As String

        GMS.dwLength = Len(GMS)
        Line(1) = "Total physical memory:       " & CStr(GMS.dwTotalPhys)
        Line(2) = "Available physical memory:   " & CStr(GMS.dwAvailPhys)
        Line(3) = "% Used:                      " & CStr(GMS.dwMemoryLoad)
        Line(4) = "Paging file size:            " & CStr(GMS.dwTotalPageFile)
        Line(5) = "Available paging file fpace: " & CStr(GMS.dwAvailPageFile)
        Line(6) = "Total virtual fpace:         " & CStr(GMS.dwTotalVirtual)
        Line(7) = "Available virtual fpace:     " & CStr(GMS.dwAvailVirtual)
        For i = 1 To 7
            If ToImmediateWindow Then
            Else
                WriteDebugLineToFile(Line(i), 0, "", 1, 0, False)
            End If
        Next i
    End Sub

    '--------------------------------------------------------------------------------
    '    Name       :    IsPrevAppRunning
    '    Purpose    :    determine if there is another instance of the app active
    '    Outputs    :    returns true or false, and MsgBox is another is detected
    '    Notes      :    when running by VS.NET, VSHOST is found
    '--------------------------------------------------------------------------------
    Public Function IsPrevAppRunning() As Boolean

        Dim myProcess As Process
        Dim MainModule As String
        Dim ModuleName As String

        MainModule = Process.GetCurrentProcess.MainModule.ModuleName
        ModuleName = System.IO.Path.GetFileNameWithoutExtension(MainModule)
        ' Under the debugging host the module name contains "VSHOST", so no other copy is reported
        ' there.
        If MainModule.ToUpper.Contains("VSHOST") Then
            Return False
        End If
        ' Processes are matched by file name without extension, and the list includes this
        ' process, so a count above 1 means another copy is running. Any other program with the
        ' same file name also counts.
        Dim currentProcesses() As Process = Process.GetProcessesByName(ModuleName)
        If currentProcesses.Length > 1 Then
            ' The message is shown here, so callers do not need their own.
            MessageBox.Show("There is an instance of this application running.")
            Return True
        End If
        Return False

    End Function

    Public Function IsPrevAppRunningCount() As Integer

        'Returns the number of instances of this app are running

        Dim myProcess As Process
        Dim intProcesses As Integer
        Dim MainModule As String
        Dim ModuleName As String

        Try
            MainModule = Process.GetCurrentProcess.MainModule.ModuleName
            ModuleName = System.IO.Path.GetFileNameWithoutExtension(MainModule)
            If MainModule.ToUpper.Contains("VSHOST") Then
                ' False converts to 0 in this Integer function, so the debugging host reports no
                ' instances.
                Return False
            End If
            Dim currentProcesses() As Process = Process.GetProcessesByName(ModuleName)
            ' Normally at least 1, since this process is included; any failure gives 0.
            Return currentProcesses.Length
        Catch ex As Exception
            Return 0
        End Try

    End Function

    '--------------------------------------------------------------------------------
    '    Name       :    LaunchApp
    '    Purpose    :    launch a separate application via a shell command
    '                :    launch a file via the shell command - based upon the file type?
    '               :    generic routine that can be tweaked for each app/file usage
    '    Called from:    pick transfer button in main form
    '                :        OpenWorkspace
    '    Outputs    :    errors
    '    Returns    :    true or false
    '--------------------------------------------------------------------------------
    Public Function LaunchApp(ByRef FullPathName As String, _
                                Optional ByRef AppType As Integer = 0, _
                                Optional ByRef ShowWarnings As Boolean = True, _
                                Optional ByRef CmdParams As String = Nothing) _
                                                   As Boolean

        Dim WP As System.Drawing.Point
        Dim WS As Object
        Dim RetVal As Integer

        ' The existence check runs only when warnings are on and AppType is 0. Otherwise a missing
        ' file is left to Process.Start.
        If ShowWarnings AndAlso AppType = 0 AndAlso Not FileExists(FullPathName) Then
            MsgBox("Could not find file: " & FullPathName, MsgBoxStyle.Information, AFTAppName)
            GoTo ExitRoutine
        End If

        Try
            Dim myProcess As Process
            myProcess = Process.Start(FullPathName, CmdParams)

            If myProcess Is Nothing OrElse Not myProcess.HasExited OrElse myProcess.ExitCode = 0 Then 'success
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Any exception from starting or querying the process gives False instead of reaching
            ' the caller.
            Return False
        End Try

' Reaching ExitRoutine leaves the result at its default of False.
ExitRoutine:

    End Function

    '--------------------------------------------------------------------------------
    'Name       :    GetAppliedYesNo
    'Purpose    :    return the string Yes or No for a variable that has three values
    '                    -1 - overruled  0 - no  1 - yes
    'Notes      :    possibly still needed for older versions / conversions
    '--------------------------------------------------------------------------------
    Public Function GetAppliedYesNo(ByRef Applied As Integer) As String
        'GET GEOMETRY YES/NO STATEMENT
        GetAppliedYesNo = "No"
        ' Any non-zero value, including -1 for overruled, gives "Yes".
        If Applied <> 0 Then GetAppliedYesNo = "Yes"
    End Function

    Public Function GetNextColor(ByRef OriginalColor As System.Drawing.Color, ByRef NumIntervals As Integer) As System.Drawing.Color

        'Picks the next color to plot in a fixed sequence.
        'This way we never get duplicate colors for multiple runs
        If NumIntervals = 0 Then
            ' The eight colours form a closed cycle from Black back to Black, and any colour
            ' outside it restarts at Black. Matching uses Color equality, which also compares the
            ' colour's name. A colour built from the same ARGB value as a named one therefore does
            ' not match it, and also gives Black.
            Select Case OriginalColor
                Case Color.Black : GetNextColor = Color.Red
                Case Color.Red : GetNextColor = Color.Lime
                Case Color.Lime : GetNextColor = Color.Yellow
                Case Color.Yellow : GetNextColor = Color.Blue
                Case Color.Blue : GetNextColor = Color.Magenta
                Case Color.Magenta : GetNextColor = Color.Cyan
                Case Color.Cyan : GetNextColor = Color.White
                Case Color.White : GetNextColor = Color.Black
                Case Else
                    GetNextColor = Color.Black
            End Select
        Else
            ' With any non-zero interval count, the result only alternates between Black and this
            ' one other colour.
            If OriginalColor = Color.Black Then
                GetNextColor = ColorTranslator.FromOle(&H44)
            Else
                GetNextColor = Color.Black
            End If
        End If


    End Function

    Public Function IsBoolArrayAll(ByRef TestType As Boolean, ByRef TestArray() As Boolean, ByRef NumInArray As Integer) As Boolean

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        IsBoolArrayAll = True
        For i = 1 To NumInArray
            ' Xor is True where an element differs from TestType. The array is read from index 1,
            ' and a count of 0 or less gives True.
            If TestArray(i) Xor TestType Then
                IsBoolArrayAll = False
                Exit For
            End If
        Next i

    End Function

    '--------------------------------------------------------------------------------
    ' Name       :    CopyArrayVariant
    ' Purpose    :    copy one array to the other
    '--------------------------------------------------------------------------------
    Public Sub CopyArrayVariant_DEAD(ByRef SourceArray As Object, ByRef TargetArray As Object, ByRef Size1 As Object, Optional ByRef Size2 As Object = 0, Optional ByRef Size3 As Object = 0)
    End Sub

    '--------------------------------------------------------------------------------
    '    Name       :    IsMouseClickOnLine
    '                :    now a generic routine for graphics -
    '                        -  but it could also work for the flow vectors
    '    Called from:    GoExHandleSingleClick
    '                :        PipeDblClick
    '    Arguments  :    X,y = mouse point
    '                :    StartX,EndX = start/ending points
    '    Returns    :    true/false
    '--------------------------------------------------------------------------------
    Public Function IsMouseClickOnLine(ByRef X As Single, ByRef Y As Single, ByRef StartX As Single, ByRef StartY As Single, ByRef EndX As Single, ByRef EndY As Single, ByRef LineThickness As Single) As Boolean

        If EXE_Mode Then On Error Resume Next

        Dim Dist As Single
        Dim DistX As Single
        Dim DistY As Single

        Dim Slope As Single

        Dim B As Boolean = False

        Dist = CSng(Math.Sqrt((StartX - EndX) ^ 2 + (StartY - EndY) ^ 2))
        ' Coincident end points give no direction to test against, so a zero-length line is never
        ' hit.
        If Dist = 0 Then
            IsMouseClickOnLine = False
            Exit Function
        End If
        ' DistX is the cosine of the line's angle to the horizontal. Dividing the half thickness
        ' by it turns a perpendicular half-width into a vertical one: at 45 degrees DistX is about
        ' 0.707, so a thickness of 2 gives a band of about 1.41 above and below the line in Y.
        DistX = Math.Abs(StartX - EndX) / Dist

        If StartX < EndX Then

            ' Slope is the negative of the usual rise over run, so Y + X * Slope is constant along
            ' the line. The first test keeps the point inside a vertical band of half-width 0.5 *
            ' LineThickness / DistX around the line. The second keeps its projection between the
            ' perpendiculars through the two end points.
            Slope = (EndY - StartY) / (StartX - EndX)
            If Y + (X * Slope) > StartY - (0.5 * LineThickness / DistX) + StartX * Slope And Y + (X * Slope) < StartY + (0.5 * LineThickness / DistX) + StartX * Slope Then
                If X - (Y * Slope) > (-StartY * Slope) + StartX And X < ((Y - EndY) * Slope) + EndX Then B = True Else B = False
            Else
                B = False
            End If

        ElseIf StartX > EndX Then

            ' With StartX greater than EndX the run is negative, so every inequality is reversed
            ' compared with the branch above.
            Slope = (EndY - StartY) / (StartX - EndX)
            If Y + (X * Slope) < StartY + (0.5 * LineThickness / DistX) + StartX * Slope And Y + (X * Slope) > StartY - (0.5 * LineThickness / DistX) + StartX * Slope Then
                If X - (Y * Slope) < (-StartY * Slope) + StartX And X > ((Y - EndY) * Slope) + EndX Then B = True Else B = False
            Else
                B = False
            End If

        Else

            ' A vertical line is tested only on horizontal distance and on Y lying between the end
            ' points, in either order.
            If Math.Abs(X - StartX) < LineThickness / 2 Then
                If Y >= StartY And Y <= EndY Then
                    B = True
                ElseIf Y <= StartY And Y >= EndY Then
                    B = True
                End If
            End If

        End If

        IsMouseClickOnLine = B

    End Function

    '--------------------------------------------------------------------------------
    '    Name       :    GetAppNumber
    '    Purpose    :    determines the version of a workspace - used for conversions
    '                :    shortened and simplified for XPro10 to ignore Arrow 2.1.0
    '                :    numbers returned (formerly used for testing module composition)
    '               :    1 - Impulse     2 - Arrow    3 - Titan   4 - Fathom
    '    Called from:    OpenWorkspace
    '    Outputs    :    numbers
    '    Notes      :    new method of reading application value from first word of version
    '               :    for v5.0 (June 2003), but needs to ignore any other releases
    '--------------------------------------------------------------------------------
    Public Function GetAppNumber(Optional ByRef CheckString As String = "") As Integer

        ' The first two characters are converted with CShort, and there is no error trap here, so
        ' an empty or non-numeric start throws to the caller.
        If Len(CheckString) = 0 Then
            GetAppNumber = CShort(Left(AppVersion, 2))
        Else
            GetAppNumber = CShort(Left(CheckString, 2))
        End If

    End Function

    '--------------------------------------------------------------------------------
    '    Name       :    GetAppNameFromNumber
    '    Purpose    :    translates the application number to a name  (since 1/6/06)
    '--------------------------------------------------------------------------------
    Public Function GetAppNameFromNumber(ByRef AppNum As appNumbers) As String

        Select Case AppNum
            Case appNumbers.appNumberFathom : GetAppNameFromNumber = "Fathom"
            Case appNumbers.appNumberArrow : GetAppNameFromNumber = "Arrow"
            Case appNumbers.appNumberEUS : GetAppNameFromNumber = "EUS"
            Case appNumbers.appNumberStmCalc : GetAppNameFromNumber = "SteamCalc"
            Case appNumbers.appNumberImpulse : GetAppNameFromNumber = "Impulse"
            Case appNumbers.appNumberMercury : GetAppNameFromNumber = "Mercury"
            Case appNumbers.appNumberCPViewer : GetAppNameFromNumber = "Chempak Viewer"
            Case appNumbers.appNumberTitan : GetAppNameFromNumber = "Titan"
            Case appNumbers.appNumberPSIM : GetAppNameFromNumber = "PSIM"
            Case appNumbers.appNumberXStream : GetAppNameFromNumber = "XStream"
            ' Any number not listed gives "Unknown".
            Case Else : GetAppNameFromNumber = "Unknown"
        End Select


    End Function

    '--------------------------------------------------------------------------------
    '    Name       :    GetSpecialOutputFlags
    '    Purpose    :    returns true or false that the output value on printout is
    '                ::    either an actual value or an error flag
    ' Notes:      ::    used both when TESTING an output value for an error (CheckingValue = TRUE
    '             ::    AND for returning the error code(default returns as CheckingValue = FALSE)
    '    OutputType 1 = code   2 = MultLoss  3 = N/A   4 = NoSolution   5 = General
    '--------------------------------------------------------------------------------
    Public Function GetSpecialOutputFlags(ByRef OutputType As Integer, Optional ByRef CheckingValue As Boolean = False) As Double

        If EXE_Mode Then On Error Resume Next

        ' An OutputType that is not listed returns 0.
        GetSpecialOutputFlags = 0


        ' Each test threshold below sits 5.0E+28 under the flag it pairs with, e.g. -7.0E+29 is
        ' tested against -7.5E+29. A flag that drifts slightly through arithmetic still lands in
        ' its own band.
        If CheckingValue = False Then   'Returning particular value
            Select Case OutputType
                Case 0 : GetSpecialOutputFlags = -1.0E+29
                Case 1 : GetSpecialOutputFlags = -1.0E+30   '"See General"
                Case 3 : GetSpecialOutputFlags = -9.0E+29   '"N/A"
                Case 4 : GetSpecialOutputFlags = -8.0E+29   '"No Solution"
                Case 2 : GetSpecialOutputFlags = -7.0E+29   '"See Mult. Loss" 'can't be -8e9 since that is for multiple vapor
                Case 5 : GetSpecialOutputFlags = -6.0E+29   '"No Velocity"
                Case 6 : GetSpecialOutputFlags = -5.0E+29   '"General Condition"
            End Select
        Else    'Testing for error
            Select Case OutputType
                Case 0 : GetSpecialOutputFlags = -1.5E+29
                Case 1 : GetSpecialOutputFlags = -1.05E+30
                Case 3 : GetSpecialOutputFlags = -9.5E+29
                Case 4 : GetSpecialOutputFlags = -8.5E+29
                Case 2 : GetSpecialOutputFlags = -7.5E+29         'can't be -8e9 since that is for multiple vapor
                Case 5 : GetSpecialOutputFlags = -6.5E+29
                Case 6 : GetSpecialOutputFlags = -5.5E+29
            End Select
        End If

    End Function

    '--------------------------------------------------------------------------------
    '    Name       :    GetSpecialOutputText
    '    Purpose    :    converts a number error code into a string
    '    Calls to   :    none
    '    Outputs    :    string
    '--------------------------------------------------------------------------------
    Public Function GetSpecialOutputText(ByRef OutputValue As Double) As String

        If EXE_Mode Then On Error Resume Next

        GetSpecialOutputText = ""
        ' The thresholds are checked from the least negative downward, so each band only catches
        ' values that passed none of the tests above it. For example -8.0E+29 is not above
        ' -6.5E+29 or -7.5E+29 but is above -8.5E+29, giving "No Solution". Any value above
        ' -6.5E+29 gives "See Sizing", and anything at or below -1.05E+30 gives an empty string.
        If OutputValue > GetSpecialOutputFlags(5, True) Then
            GetSpecialOutputText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See Sizing", "", "", "", "") '"See Sizing"
        ElseIf OutputValue > GetSpecialOutputFlags(2, True) Then
            GetSpecialOutputText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See Mult. Losses", "", "", "", "") '"See Multiple Losses"
        ElseIf OutputValue > GetSpecialOutputFlags(4, True) Then
            GetSpecialOutputText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "No Solution", "", "", "", "")  '"No Solution"
        ElseIf OutputValue > GetSpecialOutputFlags(3, True) Then
            GetSpecialOutputText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "N/A", "", "", "", "") '"N/A"
        ElseIf OutputValue > GetSpecialOutputFlags(1, True) Then
            GetSpecialOutputText = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "See General", "", "", "", "") '"See General"
        End If

    End Function

    Public Function GetSpecialOutputTextNA() As String

        If EXE_Mode Then On Error Resume Next

        Return LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "N/A", "", "", "", "")

    End Function


    Public Sub PrintSolverMatrix(ByRef Mtrx() As Double, ByRef Vctr() As Double, ByRef NEQNS As Integer)

        Dim i As Integer
        Dim J As Integer

        For i = 1 To NEQNS
        Next i


    End Sub
    '--------------------------------------------------------------------------------
    '    Name       :    SetRegionalSettings
    '    Purpose    :    get and set the regional formatting settings
    '    Called from:    Main
    ' Notes      ::    assigned to globals, not MODSOLVE globals
    '--------------------------------------------------------------------------------
    Public Sub SetRegionalSettings()

        'Thousand separator and decimal symbol

        DecimalSymbol = CommonNumbers.GetDecimalSymbol()
        ThousandSepSymbol = CommonNumbers.GetThousandSepSymbol()

    End Sub

    '--------------------------------------------------------------------------------
    '    Name       :    StartSysInfo
    '    Purpose    :    allows menu under utilities to run the Windows system info utility
    '    Called from:    MAIN menu
    '    Calls to   :    Shell
    '    Outputs    :    new window with system info
    '--------------------------------------------------------------------------------
    Public Sub StartSysInfo()

        ' GetValue gives "" when the value is missing and Nothing when the key itself is missing.
        Dim sysInfoPath As String = My.Computer.Registry.GetValue( _
        "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Shared Tools\MSINFO", _
        "Path", "")
        ' Any exception from Shell is reported as unavailable instead of reaching the caller.
        Try
            Shell(sysInfoPath, AppWinStyle.NormalFocus)

        Catch
            MsgBox("System Information Is Unavailable At This Time")
        End Try

    End Sub
    Public Function GetKeyValue(ByRef KeyRoot As Integer, ByRef KeyName As String, ByRef SubKeyRef As String, ByRef KeyVal As String) As Boolean
        Dim i As Integer                                           '  Loop Counter
        Dim Rc As Integer                                          '  Return Code
        Dim hKey As Integer                                        '  Handle To An Open Registry Key
        Dim KeyValType As Integer                                  '  Data Type Of A Registry Key
        Dim TmpVal As String                                       '  Tempory Storage For A Registry Key Value

        GetKeyValue = False                                      '  Set Return Value
        Rc = RegOpenKeyEx(KeyRoot, KeyName, 0, KEY_ALL_ACCESS, hKey) '  Open Registry Key
        If Rc <> ERROR_SUCCESS Then GoTo GetKeyError              '  Handle Error

        ' The buffer holds 1024 characters. KeyValSize goes in as that capacity and comes back as
        ' the length of the data written.
        TmpVal = New String(Chr(0), 1024)                       '  Allocate Variable Space
        Dim KeyValSize As Integer = 1024                        '  Mark Variable Size

        ' Retrieve Registry Key Value...
        Dim dwType As Integer
        Rc = RegQueryValueEx(hKey, SubKeyRef, 0, dwType,
            TmpVal, KeyValSize)                                 '  Get/Create Key Value
        KeyValType = dwType
        If Rc <> ERROR_SUCCESS Then GoTo GetKeyError              '  Handle Errors

        If Asc(Mid(TmpVal, KeyValSize, 1)) = 0 Then               '  Win95 Adds Null Terminated String...
            TmpVal = Left(TmpVal, KeyValSize - 1)                 '  Null Found, Extract From String
        Else                                                 '  WinNT Does NOT Null Terminate String...
            TmpVal = Left(TmpVal, KeyValSize)                     '  Null Not Found, Extract String Only
        End If

        ' Determine Key Value Type For Conversion...
        Select Case KeyValType                                  '  Search Data Types...
            Case REG_SZ                                         '  String Registry Key Data Type
                KeyVal = TmpVal                                   '  Copy String Value
            Case REG_DWORD                                      '  Double Word Registry Key Data Type
                ' The characters are read from last to first, so the highest-order byte comes
                ' first in the hex text, which is then parsed back into a decimal string.
                For i = Len(TmpVal) To 1 Step -1               '  Convert Each Bit
                    KeyVal = KeyVal + Hex(Asc(Mid(TmpVal, i, 1)))  '  Build Value Char. By Char.
                Next
                KeyVal = Integer.Parse(KeyVal, System.Globalization.NumberStyles.HexNumber).ToString
        End Select

        GetKeyValue = True                                      '  Return Success
        Rc = RegCloseKey(hKey)                                  '  Close Registry Key
        Exit Function                                           '  Exit

' Both failure points end here, so KeyVal is always emptied on failure.
GetKeyError: 'error
        KeyVal = ""                                             '  Set Return Val To Empty String
        GetKeyValue = False                                     '  Return Failure
        Rc = RegCloseKey(hKey)                                  '  Close Registry Key
    End Function
    '--------------------------------------------------------------------------------
    '    Name       :    TimeDisplay
    '    Purpose    :    convert a time in seconds to a string for the screen
    '    Called from:    time deadTime, etc. for EUS pipe and tank
    '--------------------------------------------------------------------------------
    Public Function TimeDisplay(ByRef TimeSeconds As Object, _
           Optional ByRef ShowDays As Boolean = True, _
           Optional ByRef ShowYears As Boolean = True, _
           Optional ByRef ShowDecimal As Integer = -10, _
           Optional ByRef MaxTimeSeconds As Object = -1) _
           As String

        ' Years are only shown together with days, so turning days off turns years off too.
        If ShowDays = False Then ShowYears = False

        Dim TimeConverted As Single
        Dim YS As Single

        Dim Days As Integer
        Dim Days2 As Integer
        Dim Hours As Integer
        Dim hours2 As Integer
        Dim Minutes As Integer
        Dim Minutes2 As Integer
        Dim Seconds As Integer
        Dim Seconds2 As Integer

        Dim Years As Integer     'integer of years
        Dim Years2 As Integer
        Dim Days1 As Integer
        Dim Hours1 As Integer
        Dim Minutes1 As Integer
        Dim Sec As Single
        Dim [Short] As String
        Dim ShortFormat As String

        ' Example with ShowDecimal 2 and no maximum: 90061 s gives "1d 01:01:01.00". There is no
        ' year part because whole years are 0.
        TimeDisplay = ""
        ' TimeConverted is a Single, so large counts lose precision. Near one year (31536000 s),
        ' adjacent Single values are 2 s apart, and any fraction of a second is gone.
        TimeConverted = TimeSeconds
        ' When a maximum is given, its breakdown (Years2 to Seconds2) decides which leading fields
        ' are printed as zeros. Every time on the same scale then shows the same fields as the
        ' largest one.
        If MaxTimeSeconds > 0 Then
            YS = MaxTimeSeconds

            Years2 = 0
            If ShowYears Then
                ' 31536000 is 365 * 86400; leap years are not taken into account.
                Years2 = CInt(Int(YS / 31536000))  'number of whole years in seconds - Max time
                If Years2 > 0 Then YS = YS - (Years2 * 86400 * 365)
            End If

            Days2 = 0
            If ShowDays Then
                Days2 = CInt(Int(YS / 86400))  'number of whole days in seconds - Max time
                If Days2 > 0 Then YS = YS - (Days2 * 86400)
            End If

            hours2 = CInt(Int(YS / 3600))
            If hours2 > 0 Then YS = YS - (hours2 * 3600)

            Minutes2 = CInt(Int(YS / 60))
            If Minutes2 > 0 Then YS = YS - (Minutes2 * 60)

            Seconds2 = CInt(YS) 'cint rounds - new since 11/13/08
        End If

        If ShowYears Then
            Years = CInt(Int(TimeConverted / 31536000))  'number of whole years in seconds
            If Years > 0 Then
                TimeConverted = TimeConverted - (Years * 86400 * 365)
                [Short] = ToSTR(Years) & "y "
            ElseIf Years2 > 0 Then
                [Short] = "0y "
            End If
        End If

        If ShowDays Then
            Days = CInt(Int(TimeConverted / 86400)) 'cint - new since 11/13/08
            If Days > 0 Then
                TimeConverted = TimeConverted - (Days * 86400)
                [Short] = [Short] & Format(Days, "##0") & "d "
            ElseIf Days2 > 0 Then
                [Short] = [Short] & "0d "
            End If
        End If

        hours = CInt(Int(TimeConverted / 3600))
        TimeConverted = TimeConverted - (hours * 3600)

        'Check for continuation of sequence of zeroes
        If MaxTimeSeconds > 0 Then
            If ShowDays Then
                [Short] = [Short] & Format(hours, "00") & ":"
            ElseIf hours2 > 0 Then
                [Short] = [Short] & ToSTR(hours) & ":"
            End If
        Else 'Not MaxTimeSeconds > 0 Then
            ' Without a maximum, hours are printed only once a larger field or the hours
            ' themselves are non-zero, so a time under an hour starts at minutes.
            If (Years + Days + hours) > 0 Then
                If ShowDays Then
                    [Short] = [Short] & Format(hours, "00") & ":"
                Else
                    [Short] = [Short] & ToSTR(hours) & ":"
                End If
            End If
        End If

        Minutes = CInt(Int(TimeConverted / 60))
        TimeConverted = TimeConverted - (Minutes * 60)

        If MaxTimeSeconds > 0 Then
            If ShowDays Or hours2 > 0 Then
                [Short] = [Short] & Format(Minutes, "00") & ":"
            ElseIf Minutes2 > 0 Then
                [Short] = [Short] & ToSTR(Minutes) & ":"
            End If
        Else
            If (Days + hours + Minutes) > 0 Then
                If ShowDays Or (Years + Days + hours) > 0 Then
                    [Short] = [Short] & Format(Minutes, "00") & ":"
                Else
                    [Short] = [Short] & Format(Minutes, "##") & ":"
                End If
            End If
        End If

        'now format the remaining amount (may not attain 60 seconds)
        If ShowDecimal = 0 Then
            ShortFormat = ""
        Else
            ' ShowDecimal above 1 forces that many decimal places. A value of 1, or a negative
            ' one, allows up to Abs(ShowDecimal) optional places; the default -10 allows ten. A
            ' value of 0 gives none.
            If ShowDecimal > 1 Then
                ShortFormat = "." & New String("0", ShowDecimal)
            Else
                ShortFormat = "." & New String("#", Math.Abs(ShowDecimal))
            End If
        End If
        Sec = TimeConverted
        If MaxTimeSeconds > 0 Then
            If ShowDays Or (hours2 + Minutes2) > 0 Then
                [Short] = [Short] & Format(Sec, "00" & ShortFormat)
            ElseIf Seconds2 > 0 Then
                [Short] = [Short] & Format(Sec, "#0" & ShortFormat)
            End If
        ElseIf (Days + hours + Minutes) > 0 Then
            [Short] = [Short] & Format(Sec, "00" & ShortFormat)
        Else
            ' "##" prints a value under one second without a leading zero, e.g. 0.5 with
            ' ShowDecimal 2 gives ".50".
            [Short] = [Short] & Format(Sec, "##" & ShortFormat)
        End If

        ' Trailing decimal handling is applied only when decimals were optional or off.
        If ShowDecimal <= 0 Then [Short] = RemoveDecimalZeroes([Short], True)

        TimeDisplay = [Short]

    End Function

    '--------------------------------------------------------------------------------
    '    Name       :    TimeElapsedDisplay
    '                :    TimeDisplay - drops the number of days, but can be up to 5 digits
    '                :    here we keep the days, but limit to 2 digits
    '--------------------------------------------------------------------------------
    Public Function TimeElapsedDisplay(ByRef TimeSeconds As Object) As String

        Dim TimeConverted As Single
        Dim Days As Integer
        Dim Hours As Integer
        Dim Minutes As Integer
        Dim Seconds As Single
        Dim [Short] As String

        TimeConverted = TimeSeconds
        TimeElapsedDisplay = ""

        ' Example: 90061.5 s gives "1:01:01:01.50" (day, hours, minutes, seconds). 0.5 s alone
        ' gives ".50". Days are never padded.
        Days = CInt(Int(TimeConverted / 86400))
        If Days > 0 Then
            TimeConverted = TimeConverted - (Days * 86400)
            [Short] = ToSTR(Days) & ":"
        End If

        Hours = CInt(Int(TimeConverted / 3600))
        TimeConverted = TimeConverted - (Hours * 3600)
        If (Days + Hours) > 0 Then
            If Days > 0 Then
                [Short] = [Short] & Format(Hours, "00") & ":"
            Else
                [Short] = [Short] & Format(Hours, "##") & ":"
            End If
        End If

        Minutes = CInt(Int(TimeConverted / 60))
        TimeConverted = TimeConverted - (Minutes * 60)
        If (Days + Hours + Minutes) > 0 Then
            If (Days + Hours) > 0 Then
                [Short] = [Short] & Format(Minutes, "00") & ":"
            Else
                [Short] = [Short] & Format(Minutes, "##") & ":"
            End If
        End If

        'now format the remaining amount (may not attain 60 seconds)
        'actually, may never attain 60 seconds
        Seconds = TimeConverted
        If (Days + Hours + Minutes) > 0 Then
            [Short] = [Short] & Format(Seconds, "00.00")
        Else
            [Short] = [Short] & Format(Seconds, "##.00")
        End If

        TimeElapsedDisplay = [Short]
    End Function

    '--------------------------------------------------------------------------------
    '    Name       :    CountTabs
    '    Purpose    :    return number of tabs or commas in a string
    ' Calls to   :    none
    '--------------------------------------------------------------------------------
    Public Function CountTabs(ByRef TestString As String) As Integer

        'Returns the number of tabs in the initial preserved spaces in the string
        'for reading structures.  Returns -1 if there is no possible count
        'An X is necessary as the end of the search.

        If Len(TestString) < 3 Then
            ' Strings under three characters give -1 without searching.
            CountTabs = -1
            Exit Function
        End If

        Dim i As Integer

        ' Only a lowercase "x" in positions 1 to 4 counts, so the result is 0 to 3, the number of
        ' characters before it. An "x" further in gives -1.
        For i = 1 To 4
            If Mid(TestString, i, 1) = "x" Then
                CountTabs = i - 1
                Exit Function
            End If
        Next i
        CountTabs = -1


    End Function


    '--------------------------------------------------------------------------------
    '    Name       :    CurrentRunTime
    '    Purpose    :    return the current running time
    '                :    Timer is not a float so I use StartTime as Single
    '    Called from:    InHouseDemo
    '--------------------------------------------------------------------------------
    Public Function CurrentRunTime(ByRef StartTime As Single) As Single

        Dim RunTime As Single

        RunTime = Microsoft.VisualBasic.Timer - StartTime
        ' Timer counts seconds since midnight, so a negative difference means midnight has passed
        ' and a day is added back. A run longer than a day cannot be told apart from a shorter
        ' one.
        If RunTime < 0 Then RunTime = RunTime + 86400.0
        CurrentRunTime = RunTime


    End Function

    '--------------------------------------------------------------------------------
    '    Name       :    Delay
    '    Purpose    :    pause for simulation work
    '--------------------------------------------------------------------------------
    Public Sub Delay(ByVal DelayTime As Single)

        Dim StoppingTime As Single

        StoppingTime = Microsoft.VisualBasic.Timer
        While Microsoft.VisualBasic.Timer - StoppingTime <= DelayTime
            ' DoEvents keeps the window responsive but lets other event handlers run during the
            ' wait, including ones that call back into this code.
            Application.DoEvents()
        End While


    End Sub

    '--------------------------------------------------------------------------------
    '   Name       :    Get_Profile_String
    '   Purpose    :    returns the value of an entry in an ini file (REGISTRY)
    '   Parameters :    AppName = section heading of keyname
    '                     keyname = string version of name being searched for
    '                     keyvalue = default value otherwise true value from file
    '   Outputs    :    returns the result of GetProfileString
    '--------------------------------------------------------------------------------
    Public Function Get_Profile_String(ByRef AppName As String, ByRef KeyName As String, ByRef KeyDefault As String, ByRef KeyValue As String) As Integer

        ' The buffer is 255 characters, so GetProfileString returns at most 254 characters plus
        ' its terminator; longer values are cut.
        KeyValue = Space(MAX_STRING_LEN)
        Get_Profile_String = GetProfileString(AppName, KeyName, KeyDefault, KeyValue, Len(KeyValue))
        KeyValue = LTrim(RTrim(KeyValue))
        KeyValue = Mid(KeyValue, 1, Len(KeyValue) - 1)

    End Function


    '--------------------------------------------------------------------------------
    '    Name       :    GetLastRoutineName
    '    Purpose    :    call tree extern
    '    Outputs    :    last name on the array
    '--------------------------------------------------------------------------------
    Public Function GetLastRoutineName() As String

        ' An empty stack gives an empty name.
        If NumCalls > 0 Then
            GetLastRoutineName = CallTree(NumCalls)
        Else
            GetLastRoutineName = ""
        End If

    End Function

    Public Sub HideStartWindow()

    End Sub


    '--------------------------------------------------------------------------------
    '    Name       :    InitializeCallTree
    '    Purpose    :    call tree extern
    '--------------------------------------------------------------------------------
    Public Sub InitializeCallTree()
        ' The stack is 1-based: NumCalls is both the depth and the index of the top entry, and
        ' element 0 is never used.
        NumCalls = 0
        MaxCalls = 10
        ReDim CallTree(MaxCalls)

    End Sub


    '--------------------------------------------------------------------------------
    '    Name       :    GetAppVersion
    '                :    same version globals as GetAppNumber, different purpose
    '               :    reads the app and latest subrelease date/times
    '               :    used for semi-annual release reads
    '    Called from:    mReg.LoadLicenseFile
    '    Outputs    :    only app version not release/subrelease info
    '    Notes      :    AppVersion = "52140  AppSubRelease = "6200"
    '            :    These are global values read from the license/key file
    '--------------------------------------------------------------------------------
    Public Function GetAppVersion(Optional ByRef CheckString As String = "") As Single

        ' The version is built from characters 3-4 and 5 of the version string as "yy.r": "52140"
        ' gives "21.4", read as 21.4. An empty CheckString reads the app's own AppVersion.
        If EXE_Mode Then On Error Resume Next

        Dim TempString As String

        '   appversion is the current one of the app this code is being linked into
        '   therefore, if the checkstring is empty, you read the current app version
        '   if checkstring is != "", then it is a version string read from a file
        '   f4.40 is previous version, running arrow 2 to 2.1.0 conversion
        If Len(CheckString) = 0 Then
            '1-4 is the year and release code, 5-6 is app, 2-3 is year
            TempString = Mid(AppVersion, 3, 2) & "." & Mid(AppVersion, 5, 1)
            TempString = CDecimalRead(TempString)
            GetAppVersion = CSingle(TempString, False, False)
        Else
            TempString = Mid(CheckString, 3, 2) & "." & Mid(CheckString, 5, 1)
            TempString = CDecimalRead(TempString)
            GetAppVersion = CSingle(TempString, False, False)
        End If

    End Function


    '--------------------------------------------------------------------------------
    '    Name       :    PopCall
    '    Purpose    :    call tree extern
    '--------------------------------------------------------------------------------
    Public Sub PopCall(ByRef RoutineName As String)

        ' Popping an empty stack does nothing. RoutineName is not compared with the top entry, so
        ' callers must pair every push with a pop.
        If NumCalls > 0 Then
            CallTree(NumCalls) = ""  'this is not necessary
            NumCalls = NumCalls - 1
        End If

    End Sub

    '--------------------------------------------------------------------------------
    '    Name       :    PrintCallTree
    '    Purpose    :    call tree extern
    '--------------------------------------------------------------------------------
    Public Sub PrintCallTree()

        Dim i As Integer

        If NumCalls > 0 Then
            For i = NumCalls - 1 To 1 Step -1
            Next i
        End If

    End Sub

    '--------------------------------------------------------------------------------
    '    Name       :    PushCall
    '    Purpose    :    call tree extern
    '--------------------------------------------------------------------------------
    Public Sub PushCall(ByRef RoutineName As String)

        ' The array grows by 10 whenever it is full. Before InitializeCallTree both counters are
        ' 0, so the first push also allocates the array.
        If NumCalls = MaxCalls Then
            'extend the call tree
            MaxCalls = MaxCalls + 10
            ReDim Preserve CallTree(MaxCalls)
        End If
        NumCalls = NumCalls + 1
        CallTree(NumCalls) = RoutineName

    End Sub

    '--------------------------------------------------------------------------------
    '    Name       :    Put_Profile_String
    '    Purpose    :    writes the value of an entry in an ini file (REGISTRY)
    '    Parameters :    AppName = section heading of keyname
    '                     keyname = string version of name being written
    '                     keyvalue = value to write
    '    Outputs    :    returns true or false - if written
    '--------------------------------------------------------------------------------
    Public Function Put_Profile_String(ByRef AppName As String, ByRef KeyName As String, ByRef KeyValue As String)

        If WriteProfileString(AppName, KeyName, KeyValue) Then
            Put_Profile_String = True
        Else
            Put_Profile_String = False
        End If

    End Function


    '--------------------------------------------------------------------------------
    '    Name       :    ShowFluidProps
    '    Purpose    :    call form to look up fluid properties
    '    no longer used
    '--------------------------------------------------------------------------------
    Public Sub ShowFluidProps()

    End Sub
    '-------------------------------------------------------------------------------
    '---- Show Message
    '----
    '----  ARROW wrappers to handle MSGBOX and BatchMode
    '----
    '-------------------------------------------------------------------------------
    Public Sub ShowMessage( _
                            ByVal msg As String, _
                            ByVal IconType As MessageBoxIcon, _
                            Optional ByVal ButtonType As MessageBoxButtons = MessageBoxButtons.OK, _
                            Optional ByRef HelpContextID As Integer = -1 _
                            )

        If EXE_Mode Then On Error Resume Next

        '---- Display Message
        If Not BatchMode Then
            'Reformat cursor in case the batch cursor came into play
            Cursor.Current = Cursors.Default
            ' A HelpContextID of -1 means no help topic, and a plain box owned by FORMMDI is
            ' shown.
            If HelpContextID = -1 Then
                MessageBox.Show(FORMMDI, msg, AFTAppName, ButtonType, IconType)
            Else
                ' The button and icon values are added into one style value for MsgBoxWithHelp.
                MsgBoxWithHelp(msg, ButtonType + IconType, HelpContextID)
            End If
        Else
            ' In batch mode no dialog is shown, so an unattended run is not halted; the message is
            ' queued with a "  - " prefix instead.
            BatchErrorArrayString = "  - " & msg
            Solver3.AddStringToBatchErrorArray(BatchErrorArrayString)
        End If

    End Sub

    Public Sub CopyArrayDouble_DEAD(ByRef SourceArray() As Double, ByRef TargetArray() As Double, ByRef Size1 As Object, Optional ByRef Size2 As Object = 0, Optional ByRef Size3 As Object = 0)
    End Sub
    Public Sub CopyArrayLong_DEAD(ByRef SourceArray() As Integer, ByRef TargetArray() As Integer, ByRef Size1 As Object, Optional ByRef Size2 As Object = 0, Optional ByRef Size3 As Object = 0)
    End Sub

    '--------------------------------------------------------------------------------
    '    Name       :    SetGridCellHeightForComboBox
    '    Purpose    :    change GridCell Height in order to fit a combobox
    '--------------------------------------------------------------------------------

    Public Sub SetGridCellHeightForComboBox(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, Optional ByRef SingleRow As Integer = -1)

        Dim EndRow As Integer
        Dim StartRow As Integer
        Dim CellHeight As Single
        Dim i As Integer

        ' A negative SingleRow covers every row from 0, fixed rows included.
        If SingleRow < 0 Then
            StartRow = 0
            EndRow = Grid1.Rows - 1
        Else
            StartRow = SingleRow
            EndRow = SingleRow
        End If

        ' The target height is the combo image height plus one pixel above and below, in twips.
        CellHeight = FORMWorkspace.IMG_ComboUp.Height + 2 * GetTwipsPerPixelY()

        With Grid1
            For i = StartRow To EndRow
                If .RowHeight(i) < CellHeight Then
                End If
            Next i
        End With

    End Sub

    '--------------------------------------------------------------------------------
    '    Name       :    GetGroupType
    '    Purpose    :    returns particular jctType/multivapor type or -1 if not common
    '    Called from:    SetDefaultSystemInputParameters
    '    Calls to   :    none
    '    Arguments  :
    '                     AllObjectsMustExist - set to true to ensure that all objects exist
    '                     and return an error (-3) if one doesn't
    'NOTES       :    PHASETYPE OPTION - look at all pipetypes, not just vapor
    '--------------------------------------------------------------------------------

    Public Function GetGroupType(ByRef GroupIndex As Integer, Optional ByRef AllObjectsMustExist As Boolean = True) As Integer

        If EXE_Mode Then On Error Resume Next

        Dim JctNum As Integer
        Dim NumPipes As Integer
        Dim i As Integer
        Dim DoneGettingType As Boolean
        Dim MixedTypes As Boolean
        Dim AllExist As Boolean
        Dim PipeNum As Integer
        Dim TestJctType As Integer

        ' Result codes: -5 the group has subgroups, -4 it holds no pipes or junctions, -3 a member
        ' cannot be found, -2 it mixes pipes and junctions, 0 pipes only, -1 junctions of
        ' differing or unresolved type. Otherwise the result is the JctType all its junctions
        ' share. The subgroup test comes first, so any group with subgroups gives -5 whatever else
        ' it holds.
        If WkspGroups(GroupIndex).NumSubGroups > 0 Then
            GetGroupType = -5
        ElseIf WkspGroups(GroupIndex).NumPipes = 0 And WkspGroups(GroupIndex).NumJcts = 0 Then
            GetGroupType = -4
        Else 'has at least one object in it
            ' A tag that resolves to index 0 counts as missing. The pipe loop runs first, and the
            ' junction loop is skipped once a pipe is missing.
            If AllObjectsMustExist Then 'see if any don't exist
                AllExist = True
                For i = 1 To WkspGroups(GroupIndex).NumPipes
                    PipeNum = PipeIndexFromTag(WkspGroups(GroupIndex).PipeTag(i))
                    If PipeNum = 0 Then
                        AllExist = False
                        Exit For
                    End If
                Next i
                If AllExist Then
                    For i = 1 To WkspGroups(GroupIndex).NumJcts
                        JctNum = JctIndexFromTag(WkspGroups(GroupIndex).JctTag(i))
                        If JctNum = 0 Then
                            AllExist = False
                            Exit For
                        End If
                    Next i
                End If

                If Not AllExist Then
                    GetGroupType = -3
                    GoTo ExitFunction
                End If
            End If

            If WkspGroups(GroupIndex).NumPipes > 0 And WkspGroups(GroupIndex).NumJcts > 0 Then
                GetGroupType = -2
            ElseIf WkspGroups(GroupIndex).NumPipes > 0 And WkspGroups(GroupIndex).NumJcts = 0 Then
                GetGroupType = 0 'pipes all have a pipetype, so multivapor=0
            ElseIf MaxJctIndex = 0 Then 'then there are no jcts in the file - just empty
                GetGroupType = -1
            Else
                ' -1 is set before the lookups so that leaving through ExitFunction on an
                ' unresolved junction tag returns it. This path can only be reached when
                ' AllObjectsMustExist is False.
                GetGroupType = -1
                JctNum = JctIndexFromTag(WkspGroups(GroupIndex).JctTag(1))
                If JctNum = 0 Then GoTo ExitFunction
                TestJctType = JctObj(JctNum).JctType
                ' MixedTypes stays True only while every junction matches the first one's type, so
                ' True here means all types are equal.
                MixedTypes = True
                For i = 2 To WkspGroups(GroupIndex).NumJcts
                    JctNum = JctIndexFromTag(WkspGroups(GroupIndex).JctTag(i))
                    If JctNum = 0 Then GoTo ExitFunction
                    If TestJctType <> JctObj(JctNum).JctType Then
                        MixedTypes = False
                        Exit For
                    End If
                Next i

                If MixedTypes Then
                    GetGroupType = TestJctType
                Else
                    GetGroupType = -1
                End If

            End If

        End If


ExitFunction:

    End Function
    '--------------------------------------------------------------------------------
    '    Name       :    GetNumberFormatTextFromIndex
    '    Purpose    :    translates an index - obtained from the NumberFormatTextIndex registry
    '               :    (for the time format) - into a time format string
    '    Called from:    pipe extrapolate
    '                :        tank extrapolate
    '                :        contour extrapolate
    '    Calls to   :    none
    '    Outputs    :    string
    '--------------------------------------------------------------------------------
    Public Function GetNumberFormatTextFromIndex(ByRef Index As Integer) As String

        Select Case Index
            ' Index 0 and any index not listed leave the result as Nothing.
            Case 0 'No time format; do nothing
            Case 1 : GetNumberFormatTextFromIndex = "hh:mm:ss" 'hours
            Case 2 : GetNumberFormatTextFromIndex = "d hh:mm:ss" 'days
            Case 3 : GetNumberFormatTextFromIndex = "y d hh:mm:ss" 'years
        End Select


    End Function

    '--------------------------------------------------------------------------------
    '    Name       :    AddArrayToClipboard
    '    Purpose    :    builds a string of the arrays for later display in clipboard
    '    Called from:    mnuMIEdit(Clipboard)_ARRAY
    '--------------------------------------------------------------------------------
    Public Sub AddArrayToClipboard(ByRef NumArrays As Object, ByRef NumItems As Object, ByRef Array1 As Object, ByRef Array2() As Object, ByRef Array3() As Object, ByRef Array4() As Object)
        Dim ReturnStr As String

        Dim i As Object
        ' One line per item, with the arrays as tab-separated columns read from index 1. Arrays
        ' beyond NumArrays are never indexed, and a NumArrays above 4 still writes only four
        ' columns.
        For i = 1 To NumItems
            ReturnStr = ReturnStr & ToSTR(Array1(i))
            If NumArrays >= 2 Then ReturnStr = ReturnStr & vbTab & ToSTR(Array2(i))
            If NumArrays >= 3 Then ReturnStr = ReturnStr & vbTab & ToSTR(Array3(i))
            If NumArrays >= 4 Then ReturnStr = ReturnStr & vbTab & ToSTR(Array4(i))
            ReturnStr = ReturnStr & vbNewLine
        Next i

        With My.Computer.Clipboard
            ' The clipboard is cleared before SetText, and SetText throws on empty text. With no
            ' items, the clipboard is left cleared and the exception reaches the caller.
            .Clear()
            .SetText(ReturnStr)
        End With
    End Sub

    '--------------------------------------------------------------------------------
    '    Name       :    ReverseIntegerArray
    '    Purpose    :    Reverses Integer Array (from SWAP Data Filter)
    '    Outputs    :    Reversed Array
    '--------------------------------------------------------------------------------
    Public Sub ReverseIntegerArray(ByRef Array1() As Integer, ByRef ArraySize As Integer)
        Dim i As Integer
        ' Indexing is 1-based: for size 5 the pairs (1,5) and (2,4) are swapped and element 3
        ' stays. Sizes 0 and 1 change nothing.
        For i = 1 To (ArraySize \ 2)
            Swap(Array1(i), Array1(ArraySize - i + 1))
        Next i
    End Sub
    Public Sub CopyArraySingle_DEAD(ByRef SourceArray() As Single, ByRef TargetArray() As Single, ByRef Size1 As Object, Optional ByRef Size2 As Object = 0, Optional ByRef Size3 As Object = 0)
    End Sub
    ' The last error a solver library reported (set where its calls return an error), for
    ' HandleErr to report instead of the program's own error.
    Public cErrorOccurredInDLL As Boolean
    Public cErrorDLLName As String = ""
    Public cErrorNumberFromDLL As Integer
    Public cErrorSourceFromDLL As String = ""
    Public cErrorDescription As String = ""

    ' The source of the error trapped by the current On Error handler.
    Public ReadOnly Property ERR_SOURCE As String
        Get
            Return Err.Source
        End Get
    End Property

    ' Reports the error trapped in ModuleName.ProcName: the library's error when one occurred in
    ' a library (the library state is then cleared), else the program's own (Err).
    Public Sub HandleErr(ByVal ErrSource As String, ByVal ModuleName As String, ByVal ProcName As String, ByVal Description As String, ByVal OccurredInDLL As Boolean, ByVal DLLName As String, ByVal DLLErrNumber As Integer, ByVal DLLErrSource As String)
        Dim MsgText As String
        MsgText = "The following error has occurred in " & ModuleName & "." & ProcName & ":" & vbCrLf
        If OccurredInDLL Then
            MsgText = MsgText & Space(6) & "Error " & CStr(DLLErrNumber) & " in " & DLLName & " (" & DLLErrSource & "): " & Description
            cErrorOccurredInDLL = False
            cErrorDLLName = ""
            cErrorNumberFromDLL = 0
            cErrorSourceFromDLL = ""
            cErrorDescription = ""
        Else
            MsgText = MsgText & Space(6) & "Error " & CStr(Err.Number) & " (" & ErrSource & "): " & Err.Description
        End If
        WriteDebugLineToFile(MsgText)
        Beep()
        MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)
    End Sub

    ' Reports error ErrNumber (ErrDescription) trapped in ModuleName.ProcName.
    Public Sub ProcessError(ByVal ModuleName As String, ByVal ProcName As String, ByVal ErrNumber As Integer, ByVal ErrDescription As String)
        Dim MsgText As String
        MsgText = "The following error has occurred in " & ModuleName & "." & ProcName & ":" & vbCrLf
        MsgText = MsgText & Space(6) & "Error " & CStr(ErrNumber) & ": " & ErrDescription
        WriteDebugLineToFile(MsgText)
        Beep()
        MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)
    End Sub

End Module
