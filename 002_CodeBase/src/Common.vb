Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.IO.Directory

''' <summary>
''' Helpers shared across forms. Most routines trap errors with Resume Next only when EXE_Mode is
''' set and otherwise let errors surface.
''' </summary>
Module Common

    Friend Const CSIDL_APPDATA = &H1A
    Friend Const CSIDL_LOCAL_APPDATA = &H1C
    Friend Const CSIDL_COMMON_APPDATA = &H23

    Friend Const S_OK = &H0
    Friend Const S_FALSE = &H1
    Friend Const E_INVALIDARG = &H80070057

    '' Used for SHGetFolderPath
    Friend Const SHGFP_TYPE_CURRENT = &H0 ' The user's folder
    Friend Const SHGFP_TYPE_DEFAULT = &H1

    '' Used for a Combination CSIDL and SHGFP values such as
    '' CSIDL_LOCAL_APPDATA Or SHGFP_TYPE_DEFAULT
    Friend Const CSIDL_FLAG_CREATE = &H8000

    Private Const READ_CONTROL = &H20000
    Private Const KEY_QUERY_VALUE = &H1
    Private Const KEY_SET_VALUE = &H2
    Private Const KEY_CREATE_SUB_KEY = &H4
    Private Const KEY_ENUMERATE_SUB_KEYS = &H8
    Private Const KEY_NOTIFY = &H10
    Private Const KEY_CREATE_LINK = &H20
    Private Const KEY_ALL_ACCESS = READ_CONTROL Or KEY_QUERY_VALUE Or KEY_SET_VALUE Or KEY_CREATE_SUB_KEY Or KEY_ENUMERATE_SUB_KEYS Or KEY_NOTIFY Or KEY_CREATE_LINK
    Private Const HKEY_LOCAL_MACHINE = &H80000002
    Private Const ERROR_SUCCESS = 0
    Private Const REG_SZ = 1                         ' Unicode nul terminated string
    Private Const REG_DWORD = 4

    Private Const gREGKEYSYSINFOLOC = "SOFTWARE\Microsoft\Shared Tools Location"
    Private Const gREGVALSYSINFOLOC = "MSINFO"
    Private Const gREGKEYSYSINFO = "SOFTWARE\Microsoft\Shared Tools\MSINFO"
    Private Const gREGVALSYSINFO = "PATH"

    Private Const VER_PLATFORM_WIN32s = 0
    Private Const VER_PLATFORM_WIN32_WINDOWS = 1
    Private Const VER_PLATFORM_WIN32_NT = 2
    Private Const ERROR_ALREADY_EXISTS = 183&

    Private Structure OSVERSIONINFO
        Public dwOSVersionInfoSize As Long
        Public dwMajorVersion As Long
        Public dwMinorVersion As Long
        Public dwBuildNumber As Long
        Public dwPlatformId As Long
        Public szCSDVersion As String
    End Structure


    ''' <summary>
    ''' Holds the handle from IsPrevAppRunning. The name stays taken while any handle to it is open,
    ''' and process exit releases it.
    ''' </summary>
    Friend mlngHMutex As Long                ' handle to mutex

    ''' <summary>
    ''' Buffer length in characters for the profile-string reads.
    ''' </summary>
    Private Const MAX_STRING_LEN = 255

    Friend Declare Function SHGetFolderPath Lib "SHFOLDER.DLL" _
    Alias "SHGetFolderPathA" (ByVal hwndOwner As Long,
                              ByVal nFolder As Long,
                              ByVal hToken As Long,
                              ByVal dwFlags As Long,
                              ByVal lpszPath As String) As Long

    Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hWnd As Long, ByVal lpClassName As String, ByVal nMaxCount As Long) As Long
    Declare Function GetWindowLong Lib "user32" Alias "GetWindowLongA" (ByVal hWnd As Long, ByVal nIndex As Long) As Long
    ''' <summary>
    ''' GetWindowLong index of the owner window handle.
    ''' </summary>
    Friend Const GWL_HWNDPARENT = -8
    Declare Function ClientToScreen Lib "user32" (ByVal hWnd As Long, ByVal lpPoint As POINTAPI) As Long

    Private Declare Function RegOpenKeyEx Lib "advapi32" Alias "RegOpenKeyExA" (ByVal hKey As Long, ByVal lpSubKey As String, ByVal ulOptions As Long, ByVal samDesired As Long, ByRef phkResult As Long) As Long
    Private Declare Function RegQueryValueEx Lib "advapi32" Alias "RegQueryValueExA" (ByVal hKey As Long, ByVal lpValueName As String, ByVal lpReserved As Long, ByRef lpType As Long, ByVal lpData As String, ByRef lpcbData As Long) As Long
    Private Declare Function RegCloseKey Lib "advapi32" (ByVal hKey As Long) As Long
    Private Declare Function GetVersionEx Lib "kernel32" Alias "GetVersionExA" (ByVal lpVersionInformation As OSVERSIONINFO) As Long
    Private Declare Function CreateMutex Lib "kernel32" Alias "CreateMutexA" (ByVal lpMutexAttributes As Long, ByVal bInitialOwner As Long, ByVal lpName As String) As Long

    ''' <summary>
    ''' StripThousandSep and CDecimalRead read the values set here, so this must run before entries
    ''' are parsed.
    ''' </summary>
    Friend Sub SetRegionalSettings()
        DecimalSymbol = GetDecimalSymbol()
        ThousandSepSymbol = GetThousandSepSymbol()
    End Sub


    ''' <summary>
    ''' True when the pair matches in either order, so (1, 2) matches checks (2, 1).
    ''' </summary>
    Friend Function CheckForDoubleMatch(Input1 As Integer, Input2 As Integer, Check1 As Integer, Check2 As Integer) As Boolean

        CheckForDoubleMatch = False

        If Input1 = Check1 Then
            If Input2 = Check2 Then
                CheckForDoubleMatch = True
            End If
        Else
            If Input1 = Check2 Then
                If Input2 = Check1 Then
                    CheckForDoubleMatch = True
                End If
            End If
        End If


    End Function

    ''' <summary>
    ''' Negative entries pass as long as they are not below zero absolute after conversion to psia.
    ''' Blank text is not checked.
    ''' </summary>
    Friend Sub ChkSpecWinPress(ByVal TXT_Pressure As TextBox, ByVal CMB_PressureUnits As ComboBox, ByVal Description As String, ByRef CloseFormFlag As Boolean)
        ' *

        '   *  Goal: Make sure that a vacuum pressure is not below absolute zero.

        '   *

        Dim InputPressure As Double
        Dim ConvertedPressure As Double
        Dim SMsg As Object
        Dim SUnits As String

        On Error Resume Next
        If Len(TXT_Pressure.Text) > 0 Then
            InputPressure = CDouble((TXT_Pressure.Text))
            If Err().Number > 0 Then
                SMsg = "Improper entry for pressure."
                GoTo CleanUp
            End If

            If InputPressure < 0 Then
                SUnits = CMB_PressureUnits.Text
                ConvertedPressure = ConvertPressure(InputPressure, SUnits, "psia")

                If ConvertedPressure < 0 Then
                    SMsg = "Negative absolute pressures are not physically possible."
                    SMsg = SMsg + vbCrLf + " Please enter a new pressure for the " & Description & "."
                    GoTo CleanUp
                End If
            End If

            TXT_Pressure.Text = CSingle((TXT_Pressure.Text))
        End If

        Exit Sub


CleanUp:
        Beep()
        MsgBox(SMsg, vbExclamation, AFTAppName)

        ' Only the negative-absolute case clears the box. An unparsable entry stays for editing
        ' because ConvertedPressure is still 0 then.
        If (ConvertedPressure < 0) Then
            TXT_Pressure.Clear()
        End If

        If (TXT_Pressure.Enabled And TXT_Pressure.Visible) Then
            TXT_Pressure.Focus()
            TXT_Pressure.SelectionStart = 0
            TXT_Pressure.SelectionLength = Len(TXT_Pressure.Text)
        End If

        CloseFormFlag = False


    End Sub

    ''' <summary>
    ''' Returns "c:" from "c:\x" and "\\srv\share" from "\\srv\share\dir". A ".\" path gets the
    ''' current directory's drive, and anything else, relative paths included, gets "".
    ''' </summary>
    Friend Function GetDrive2(ByVal LocalPath As String) As String

        '   *
        '   *  Return the drive specifier for the input string.  The drive specifier
        '   *  is the part of the path that specifies the drive.  If a error occurs,
        '   *  then it returns the File.dir() value.
        '   *  If given a network path without drive name
        '   *
        '   *  Input = c:\Program Files\renvevia.net\
        '   *  Would return c:
        '   *

        Dim LPos As Integer
        If EXE_Mode Then On Error Resume Next

        If InStr(2, LocalPath, ":") > 0 Then

            GetDrive2 = Left(LocalPath, 2)

        ElseIf (Left(LocalPath, 2) = "\\") Then
            LPos = InStr(3, LocalPath, "\")
            If LPos = 0 Then
                GetDrive2 = ""
            Else
                LPos = InStr(LPos + 1, LocalPath, "\")
                ' With no separator after the share, the whole UNC string is the root, so
                ' "\\srv\share" stays as is, while "\\srv" alone gives "".
                If LPos = 0 Then
                    LPos = Len(LocalPath) + 1
                End If
                GetDrive2 = Left(LocalPath, LPos - 1)
            End If

        ElseIf Left(LocalPath, 2) = ".\" Then
            GetDrive2 = GetDrive2(CurDir())
        Else
            GetDrive2 = ""
        End If

    End Function

    ''' <summary>
    ''' Both paths are upper-cased first, so matching ignores case. Any returned path is upper-case
    ''' too, including a target returned whole because its drive differs.
    ''' </summary>
    Public Function MakeRelativePath(ByVal targetPath As String, ByVal rootPath As String)

        If EXE_Mode Then On Error Resume Next

        Dim done As Boolean                 'done processing path'

        Dim originalTargetPath As String
        Dim lowerTargetPath As String       'lower-case target path '
        Dim originalRootPath As String
        Dim lowerRootPath As String         'lower-case root path'
        Dim tokenTargetPath As String       'lower-case current token for target path'
        Dim tokenRootPath As String         'lower-case current token for root path'
        Dim relativePath As String

        'if paths are same, return '.'
        targetPath = UCase(targetPath)
        rootPath = UCase(rootPath)
        If targetPath = rootPath Then
            Return "."
        End If

        Dim targetDrive As String
        Dim rootDrive As String
        Dim targetIndex As Integer       'next index to process on the target target path'
        Dim rootIndex As Integer         'next index to process on the root target path'
        Dim targetTokenStartIndex As Integer  'start of token in target target path'
        Dim rootTokenStartIndex As Integer    'start of token on root path'

        targetDrive = GetDrive2(targetPath)
        rootDrive = GetDrive2(rootPath)

        'if target and root paths have different drives, path don't converted'

        If targetDrive <> rootDrive Then
            Return targetPath
        End If

        ' Each index starts after the drive and one leading backslash.
        targetIndex = targetDrive.Length + 1

        If targetIndex <= targetPath.Length Then
            If Mid(targetPath, targetIndex, 1) = "\" Then
                targetIndex += 1
            End If
        End If

        If targetIndex > targetPath.Length Then

        End If

        rootIndex = rootDrive.Length + 1

        If rootIndex <= rootPath.Length Then
            If Mid(rootPath, rootIndex, 1) = "\" Then
                rootIndex += 1
            End If
        End If

        If rootIndex > rootPath.Length Then

        End If

        done = False
        tokenTargetPath = ""
        tokenRootPath = ""
        relativePath = ""
        Dim remainingTargetPath As String = ""

        targetTokenStartIndex = 0
        rootTokenStartIndex = 0

        Do
            Dim tempRootIndex As Integer
            Dim tempTargetIndex As Integer

            tempTargetIndex = targetIndex
            tempRootIndex = rootIndex

            done = False

            GetStringData(targetPath, targetIndex, 3, tokenTargetPath, targetTokenStartIndex)
            GetStringData(rootPath, rootIndex, 3, tokenRootPath, rootTokenStartIndex)

            If targetTokenStartIndex = 1 And rootTokenStartIndex = 1 Then

                Return "."

            ElseIf targetTokenStartIndex = 1 Then

                remainingTargetPath = ""
                rootIndex = tempRootIndex

            ElseIf rootTokenStartIndex = 1 Then

                ' The remainder starts at the index saved before the token read, so it includes
                ' the first differing segment.
                remainingTargetPath = RightX(targetPath, tempTargetIndex - 1)

            Else

                If tokenTargetPath <> tokenRootPath Then

                    remainingTargetPath = RightX(targetPath, (tempTargetIndex - 1))
                    rootIndex = tempRootIndex

                Else
                    done = True

                End If
            End If
        Loop While done

        relativePath = ""

        ' One "..\" is added per pass in which the root's token start index comes back 0. An empty
        ' prefix becomes ".\".
        Do While (rootIndex < rootPath.Length)

            GetStringData(rootPath, rootIndex, 3, tokenRootPath, rootTokenStartIndex)
            If rootTokenStartIndex = 0 Then
                relativePath = relativePath + "..\"
            End If
        Loop

        If relativePath = "" Then
            relativePath = ".\"
        End If

        relativePath = relativePath + remainingTargetPath

        Return relativePath

    End Function

    ''' <summary>
    ''' The first two characters of AppVersion as a number when AppVersion parses above zero,
    ''' otherwise 0.
    ''' </summary>
    Friend Function GetAppNumber() As Integer

        If CSingle(AppVersion) > 0 Then
            GetAppNumber = CInt(Left(AppVersion, 2))
        Else
            GetAppNumber = 0
        End If

    End Function

    ''' <summary>
    ''' Returns sentinel numbers used in place of real results. Normal set: 0 gives -1E29, 1 gives
    ''' -1E30, 2 gives -7E29, 3 gives -9E29, 4 gives -8E29, and any other type gives 0.
    ''' </summary>
    Friend Function GetSpecialOutputFlags(ByVal OutputType As Integer, Optional CheckingValue As Boolean = False) As Double

        If EXE_Mode Then On Error Resume Next

        GetSpecialOutputFlags = 0#

        If (Not CheckingValue) Then
            Select Case OutputType
                ' Absolute Dead Zero
                Case 0
                    ' Callers compare against these, so their order matters: -1E30 < -9E29 < -8E29
                    ' < -7E29 < -1E29. A test "<= type 3" catches types 1 and 3 only, and "<= type
                    ' 0" catches all five.
                    GetSpecialOutputFlags = -1 * 10 ^ 29
                ' Physically Impossible Location
                Case 1
                    GetSpecialOutputFlags = -1 * 10 ^ 30
                    'Outside unknown region
                Case 3
                    GetSpecialOutputFlags = -9.0 * 10 ^ 29
                Case 4
                    ' Possible or maybe returned for A216 vapor pressure
                    GetSpecialOutputFlags = -8.0 * 10 ^ 29
                Case 2
                    ' Estimated or not measured
                    GetSpecialOutputFlags = -7.0 * 10 ^ 29
                Case Else

            End Select
            Exit Function
        End If

        ' For Plotting Purposes
        Select Case OutputType
                ' Absolute Dead Zero
            Case 0
                GetSpecialOutputFlags = -15.0 * 10 ^ 28
                ' Physically Impossible Location
            Case 1
                GetSpecialOutputFlags = -105.0 * 10 ^ 28
                'Outside unknown region
            Case 3
                GetSpecialOutputFlags = -95.0 * 10 ^ 28
            Case 4
                ' Possible or maybe returned for A216 vapor pressure
                GetSpecialOutputFlags = -85.0 * 10 ^ 28
            Case 2
                ' Estimated or not measured
                GetSpecialOutputFlags = -75.0 * 10 ^ 28
        End Select

    End Function

    ''' <summary>
    ''' Tries the full program path first, then a folder that must contain MSINFO32.EXE. Any
    ''' failure, including one raised by Shell, ends in the same message.
    ''' </summary>
    Friend Sub StartSysInfo()
        On Error GoTo SysInfoErr

        '   *  Purpose: The Registry is used to start information about your system.

        Dim SysInfoPath As String = ""

        ' Try To Get System Info Program Path\Name From Registry...

        If GetKeyValue(HKEY_LOCAL_MACHINE, gREGKEYSYSINFO, gREGVALSYSINFO, SysInfoPath) Then

            ' Try To Get System Info Program Path Only From Registry...

        ElseIf GetKeyValue(HKEY_LOCAL_MACHINE, gREGKEYSYSINFOLOC, gREGVALSYSINFOLOC, SysInfoPath) Then
            ' Validate Existance Of Known 32 Bit File Version
            If (Dir(SysInfoPath + "\MSINFO32.EXE", vbNormal) <> "") Then
                SysInfoPath = SysInfoPath + "\MSINFO32.EXE"
                ' Error - File can not be found...
            Else
                GoTo SysInfoErr
            End If
            ' Error - Registry Entry can not be found...
        Else
            GoTo SysInfoErr

        End If

        Call Shell(SysInfoPath, AppWinStyle.NormalFocus)
        Exit Sub

SysInfoErr:
        MsgBox("System Information Is Unavailable At This Time.", vbOKOnly, AFTAppName)
    End Sub

    ''' <summary>
    ''' Returns True with KeyVal set only when the key opens and the value reads. On failure KeyVal
    ''' is "" and the result is False. The handle is closed on both paths.
    ''' </summary>
    Friend Function GetKeyValue(ByVal KeyRoot As Long, ByVal KeyName As String, ByVal SubKeyRef As String, ByRef KeyVal As String) As Boolean

        Dim i As Long       'Loop Counter
        Dim Handle As Long
        Dim KeyValType As Long
        Dim TmpVal As String     ' Tempory Storage For A Registry Key Value
        Dim KeyvalSize As Long   ' Size Of Registry Key Variable
        Dim RcReg As Long        ' Result Of The Register Operations
        Dim RcReg1 As Long
        Dim RcReg2 As Long

        ' Allocate Variable Space
        TmpVal = Space(1024)

        ' Open Registry Key Under KeyRoot {HKEY_LOCAL_MACHINE...}
        RcReg = RegOpenKeyEx(KeyRoot, KeyName, 0, KEY_ALL_ACCESS, Handle)


        ' Handle Error...
        If (RcReg <> ERROR_SUCCESS) Then GoTo GetKeyError


        ' Allocate Variable Space
        KeyvalSize = 1024

        ' Retrieve Registry Key Value...
        RcReg = RegQueryValueEx(Handle, SubKeyRef, 0, KeyValType, TmpVal, KeyvalSize)

        ' Handle Errors
        If (RcReg <> ERROR_SUCCESS) Then GoTo GetKeyError

        ' KeyvalSize counts bytes including any terminating NUL, so the last counted character is
        ' checked and dropped when it is NUL.
        If (Asc(Mid(TmpVal, KeyvalSize, 1))) = 0 Then
            ' Win95 Adds Null Terminated String...
            TmpVal = Left(TmpVal, KeyvalSize - 1)
        Else
            ' WinNT Does NOT Null Terminate String...
            TmpVal = Left(TmpVal, KeyvalSize)
        End If
        '
        ' Determine Key Value Type For Conversion...
        Select Case KeyValType
            Case REG_SZ ' String Registry Key Data Type
                KeyVal = TmpVal
            Case REG_DWORD ' Double Word Registry Key Data Type

                ' DWORD data is stored little-endian, so bytes are read last to first to put the
                ' most significant byte first in the hex text.
                For i = Len(TmpVal) To 1 Step -1 ' Convert Each Bit
                    KeyVal = KeyVal + Hex(Asc(Mid(TmpVal, i, 1)))
                Next
                KeyVal = Format("&h" + KeyVal)
        End Select

        ' Value types other than REG_SZ and REG_DWORD leave KeyVal untouched yet still report
        ' success.
        GetKeyValue = True

        ' Close Registry Key
        RcReg = RegCloseKey(Handle)

        ' Exit

        Exit Function


GetKeyError:
        ' Cleanup After An Error Has Occured...
        KeyVal = ""
        GetKeyValue = False
        RcReg = RegCloseKey(Handle)
    End Function

    ''' <summary>
    ''' Failure yields the text "(error)", not an empty string, so callers must test for that value.
    ''' On success the path is cut at the first NUL.
    ''' </summary>
    Private Function GetFolder(ByVal lngFolder As Long) As String
        If EXE_Mode Then On Error Resume Next

        '   *  Purpose: Return a string and request the path to a specific folder.

        Dim lngResult As Long
        Dim strPath As String

        Err().Clear()
        GetFolder = ""
        strPath = ""

        'Get the path to the file
        lngResult = SHGetFolderPath(0, lngFolder, 0, 0, strPath)

        If lngResult = 0 And Err().Number = 0 Then
            GetFolder = Left(strPath, InStr(strPath, vbNullChar) - 1)
            If Err().Number <> 0 Then
                GetFolder = "(error)"
            End If
        Else
            GetFolder = "(error)"
        End If
    End Function

    ''' <summary>
    ''' DelayTime is in seconds of Timer, which counts from midnight. DoEvents runs queued UI
    ''' messages during the wait, so event handlers can run inside this loop.
    ''' </summary>
    Friend Sub Delay(ByVal DelayTime As Double)


        Dim Start As Double

        On Error Resume Next

        '   *  Purpose: This SUB has a passive delay in order for the computer or
        '   *           CPU capacity to be increased.

        Start = DateAndTime.Timer

        Do While DateAndTime.Timer - Start <= DelayTime
            Application.DoEvents()
        Loop

    End Sub

    ''' <summary>
    ''' Width is measured with the form's font, not the label's. AutoSize and empty labels count as
    ''' one line.
    ''' </summary>
    Friend Function NumLinesInLabel(ByVal AForm As Form, ByVal Label1 As Label) As Integer


        Dim BreakPos As Long
        Dim CutPos As Long
        Dim MaxWidth As Single
        Dim InString As String
        Dim OutString As String
        Dim ThisStringLength As Single
        Dim Count As Integer

        Dim rect1 As SizeF

        If Label1.AutoSize Then
            NumLinesInLabel = 1
            Exit Function
        End If

        InString = Label1.Text

        MaxWidth = Label1.Width

        If Len(InString) = 0 Then
            NumLinesInLabel = 1
            Exit Function
        End If

        '   *
        '   *  Next check whether the string length of the message is shorter
        '   *  than the width of the area (allowing for the width of one chracter
        '   *  the end of the line, made of  " #" where # is any single character.
        '   *  If the string can fit on one line, it will, otherwise:
        '   *

        rect1 = AForm.CreateGraphics().MeasureString(InString, AForm.Font)
        ThisStringLength = rect1.Width

        If ThisStringLength <= MaxWidth Then
            'We don't need to consider word wrap because this string will fit on one line
            NumLinesInLabel = 1
            Exit Function
        Else
            'Determine the last full word in this string that will fit on one line.
            OutString = InString
            Count = 0

            Do

                Count = Count + 1
                CutPos = 1
                BreakPos = 0
                Do Until (Mid(OutString, CutPos, 1) = " " Or CutPos = Len(OutString)) And (AForm.CreateGraphics().MeasureString(Left(OutString, CutPos), AForm.Font).Width > MaxWidth)
                    If Mid(OutString, CutPos, 1) = " " Then
                        BreakPos = CutPos
                    End If
                    CutPos = CutPos + 1
                    If CutPos > Len(OutString) Then
                        Exit Do
                    End If
                Loop

                If (CutPos <= Len(OutString)) Then
                    '*
                    '*  Set the string to the next line of text to be analyzed. Use the last
                    '*  breakpoint that has occurred. If no breakpoint has occured, then use
                    '*  the current position as the break point
                    '*
                    If BreakPos > 0 Then
                        OutString = RightX(OutString, BreakPos)
                    Else
                        OutString = RightX(OutString, CutPos)
                    End If

                End If

                '*
                '*  Determine the length of the new string to analyze
                '*
                rect1 = AForm.CreateGraphics().MeasureString(OutString, AForm.Font)
            Loop While rect1.Width > MaxWidth
            ' Count holds the lines broken off; the remainder that fits adds the last one.
            NumLinesInLabel = Count + 1

        End If

    End Function

    Public Function Get_Profile_String(ByVal AppName As String,
                                        ByVal KeyName As String,
                                        ByVal KeyDefault As String,
                                        ByVal KeyValue As String) As Integer

        KeyValue = Space(MAX_STRING_LEN)
        Get_Profile_String = GetProfileString(AppName, KeyName, KeyDefault, KeyValue, Len(KeyValue))
        KeyValue = LTrim(RTrim(KeyValue))
        KeyValue = Mid$(KeyValue, 1, Len(KeyValue) - 1)

    End Function

    ''' <summary>
    ''' Returns the first two characters, e.g. "c:"; a UNC path gives "\\".
    ''' </summary>
    Public Function GetDrive(Path1 As String) As String
        'Get the drive based on the file path passed, not the current dir
        GetDrive = Left(Path1, 2)
    End Function

    ''' <summary>
    ''' False only when the owner window's class name contains "RT". An unreadable name, where
    ''' GetClassName returns 0, gives True.
    ''' </summary>
    Public Function InIDE(ByVal inhwnd As Long) As Boolean

        Dim ret As Long, cName As String, LastRun As Long

        LastRun = GetWindowLong(inhwnd, GWL_HWNDPARENT)
        cName = Space(32)
        ret = GetClassName(LastRun, cName, 31)
        cName = Left(cName, ret)

        If InStr(cName, "RT") > 0 Then
            InIDE = False
        Else
            InIDE = True
        End If

    End Function

    ''' <summary>
    ''' Signed day count from today to the given date, negative when the date is past. Years add 365
    ''' each plus leap days. Months are then added or subtracted from today's month to the check
    ''' month regardless of year, and the day difference comes last.
    ''' </summary>
    Friend Function NumDaysTo(ByVal CheckYear As Integer, ByVal CheckMonth As Integer, ByVal CheckDay As Integer) As Integer

        If EXE_Mode Then On Error Resume Next

        '   *
        '   *  Purpose: This Function determines the number of days from today
        '   *  until the given date.
        '   *
        '   *  NOTE: This routine realizes that 2000 is a leap year.

        Dim i As Integer
        Dim j As Integer
        Dim StartDay As Integer
        Dim StartMonth As Integer
        Dim StartYear As Integer
        Dim YearStep As Integer
        Dim MonthStep As Integer
        Dim YearDirection As Integer
        Dim MonthDirection As Integer

        NumDaysTo = 0
        ' Today's year, month and day come from Format(Now, ...) strings converted implicitly to
        ' Integer.
        StartYear = Format(Now, "yyyy")

        StartMonth = Format(Now, "MM")

        StartDay = Format(Now, "dd")

        j = 0
        i = 0
        YearStep = 0

        ' The year and month directions are chosen separately, so a later year with an earlier
        ' month mixes +365 per year with negative month sums. Start month 11 day 1 to month 2 day
        ' 1 of the next year gives 365 - 273 (months 10 down to 2) + 0 = 92.
        If StartYear <= CheckYear Then YearDirection = 1 Else YearDirection = -1
        If StartMonth <= CheckMonth Then MonthDirection = 1 Else MonthDirection = -1

        ' Step through the years...
        For i = StartYear To CheckYear Step YearDirection
            ' We are counting the number of years between these two days
            ' If the current year in this loop is not the same as Start Year,
            ' add 1 to the YearStep Variable.
            If i <> StartYear Then YearStep = YearStep + 1

            ' First establish which years are leap years...
            ' Note that the year 2000 is a leap year
            If i Mod 4 = 0 Then
                ' Leap day in the start year

                If i = StartYear And YearDirection = 1 Then
                    ' Feb 29 hasn't come yet...
                    If StartMonth = 1 Or StartMonth = 2 Then j = j + 1
                ElseIf i = StartYear And YearDirection = -1 Then
                    ' Feb 29 has already passed...
                    If StartMonth <> 1 And StartMonth <> 2 Then j = j + 1
                End If
                ' We are ending with the check values... if i equals CheckYear in this
                ' loop, only count the leap day if the CheckMonth and CheckDay
                ' are on or after March 1.. which would put us past Feb 29
                If i = CheckYear And YearDirection = 1 Then
                    ' Feb 29 hasn't come yet...
                    If CheckMonth <> 1 And CheckMonth <> 2 Then j = j + 1

                ElseIf i = CheckYear And YearDirection = -1 Then
                    ' Feb 29 has already passed...
                    If CheckMonth = 1 Or CheckMonth = 2 Then j = j + 1
                End If
                ' Add one day to account for the leap year
                If i <> StartYear And i <> CheckYear Then j = j + 1
            End If
        Next i

        ' Count the number of days
        NumDaysTo = ((365 * YearStep) + j) * YearDirection

        ' Step through the months

        For i = StartMonth To CheckMonth Step MonthDirection

            ' Add the length of each full month passed between the two dates

            If (i <> CheckMonth And MonthDirection = 1) Or (i <> StartMonth And MonthDirection = -1) Then
                ' If the month is any of these with 31 days, add 31 to days until

                Select Case i

                    ' Same-year example in a non-leap year: start month 3 day 15 to month 5 day 10
                    ' gives 31 + 30 + (10 - 15) = 56.
                    Case 1, 3, 5, 7, 8, 10, 12
                        NumDaysTo = NumDaysTo + (31 * MonthDirection)

                        ' If the month is any of these with 30 days, add 30 to days until

                    Case 4, 6, 9, 11
                        NumDaysTo = NumDaysTo + (30 * MonthDirection)

                    ' February always counts 28 here. Leap days come only from the year loop,
                    ' which treats every year divisible by 4 as leap.
                    Case 2

                        NumDaysTo = NumDaysTo + (28 * MonthDirection)

                End Select

            End If

        Next i

        ' Now find how many days until the requested day of the requested month

        NumDaysTo = NumDaysTo + (CheckDay - StartDay)

    End Function

    ''' <summary>
    '''     Format the current app version number for easy reading
    '''     Assume digits 3 and 4 are years, and digit 5 is the sequence letter (or 0 if base release)
    ''' </summary>
    ''' <param name="CheckString">Used if a different version than the currently
    '''  running one is being checked. If not used, the current app version is returned.</param>
    ''' <returns>nn.n application type/year/release number (assumes one digit yearly release)</returns>
    Friend Function GetAppVersion(Optional ByVal CheckString As Object = "") As Single

        ' The application version begins with the application type

        If EXE_Mode Then On Error Resume Next

        Dim LocalString As String

        If Len(CheckString) = 0 Then
            ' Characters 3–4 and 5 become "nn.n", so "24" and "5" give 24.5. The "." is localized
            ' first so CSingle reads it correctly in a comma-decimal locale.
            LocalString = Mid(AppVersion, 3, 2) & "." & Mid(AppVersion, 5, 1)
            LocalString = CDecimalRead(LocalString)
            GetAppVersion = CSingle(LocalString)
        Else
            LocalString = Mid(CheckString, 3, 2) & "." & Mid(CheckString, 5, 1)
            LocalString = CDecimalRead(LocalString)
            GetAppVersion = CSingle(LocalString)
        End If

    End Function

    ''' <summary>
    ''' The "Global\" prefix makes the name visible across all sessions, so a copy running in
    ''' another user session is detected too.
    ''' </summary>
    Friend Function IsPrevAppRunning() As Boolean

        On Error GoTo False_reg

        Dim lngError As Long
        Dim strMutex As String

        IsPrevAppRunning = False

        strMutex = "Global\" & AFTAppName
        mlngHMutex = CreateMutex(0, 0, strMutex)
        ' Read straight after CreateMutex so no later API call can overwrite the code. 183 means
        ' the mutex already existed.
        lngError = Err().LastDllError
        If lngError = ERROR_ALREADY_EXISTS Then
            IsPrevAppRunning = True
        End If
        Exit Function

False_reg:
        IsPrevAppRunning = False
    End Function

    Friend Enum rootEnum As Integer
        rootNone = 0
        RootError = 1                       'Expression being checked in a root finder led to an error
        RootImaginary = 2                   'Root leads to an imaginary root
        RootUniqueUnsatisfactory = 3        'Root leads to an unsatisfactory condition ' Any less evaluates as true
        RootMultipleUnsatisfactory = 4      'Root leads to an unsatisfactory condition ' Depends on the flow rate
        RootMultiple = 5                    'A multiple root is possible
        RootUnique = 6                      'A unique root found
    End Enum

    Friend Sub ShowFormHigh_DEAD(ByVal ThisForm As System.Windows.Forms.Form)

    End Sub

    Friend Function ListItemDataIsSelected(ByVal List1 As ListBox, Optional ByVal Item1 As Long = 0, Optional ByVal NewText As String = "") As Boolean

        Dim i As Integer

        ListItemDataIsSelected = False

        With List1

            ' Only the first item whose text matches decides the result; later duplicates are
            ' never examined.
            If Len(NewText) > 0 Then

                For i = 0 To .Items.Count - 1

                    If .Items.Item(i).ToString = NewText Then

                        If .SelectedIndex = i Then
                            ListItemDataIsSelected = True
                            Exit Function
                        Else
                            ListItemDataIsSelected = False
                            Exit Function
                        End If
                    End If
                Next i

            Else

                For i = 0 To .Items.Count - 1

                    If .Equals(.Items.Item(i)) = Item1 Then

                        If .SelectedIndex = i Then
                            ListItemDataIsSelected = True
                            Exit Function
                        Else
                            ListItemDataIsSelected = False
                            Exit Function
                        End If
                    End If
                Next i
            End If
        End With

    End Function

    Friend Function GetStringBeforeDelimiter(ByVal InString As String, Optional ByVal StartPos As Integer = 1) As String

        Dim ReturnLoc As Integer
        Dim CutPos As Long
        Dim ReturnString As String

        CutPos = InStr(StartPos, InString, " ")
        ReturnLoc = InStr(StartPos, InString, vbCrLf)

        ' With a CR LF found, the cut stops just before the nearer delimiter. With only a space
        ' found, CutPos stays on the space, so "ab cd" gives "ab ".
        If CutPos > 0 And ReturnLoc > 0 Then
            CutPos = Minimum(CutPos, ReturnLoc) - 1
        ElseIf ReturnLoc > 0 Then
            CutPos = ReturnLoc - 1
        End If

        If CutPos <= 0 Then
            CutPos = Len(InString)
        End If

        If (CutPos - StartPos + 1) < 1 Then
            CutPos = StartPos
        End If

        ReturnString = Mid(InString, StartPos, CutPos - StartPos + 1)
        Return ReturnString

    End Function

    ''' <summary>
    ''' A box is shown only when HelpContextID is -1; any other value shows nothing.
    ''' </summary>
    Friend Sub ShowMessage(ByVal msg As String, ByVal IconType As Integer, Optional ByVal HelpContextID As Integer = -1)

        If EXE_Mode Then On Error Resume Next

        Cursor.Current = Cursors.Default

        If (HelpContextID = -1) Then
            MsgBox(msg, CType(IconType, MsgBoxStyle), AFTAppName)
        End If
    End Sub

    Public Function Find_ComboBox_ItemData_ListIndex(ByVal LocalCombo As ComboBox, ByVal ListItemData As Long) As Integer

        '   *
        '   *  Purpose: Return the index in the list that has the associated 'ListItemData',
        '   *           Return -1 if it does not exist.
        '   *

        Dim i As Long

        If EXE_Mode Then On Error Resume Next

        With LocalCombo
            For i = 0 To .Items.Count - 1
                If .Items(i) = ListItemData Then
                    Find_ComboBox_ItemData_ListIndex = i
                    Exit Function
                End If
            Next i
        End With

        Find_ComboBox_ItemData_ListIndex = -1

    End Function

    Friend Function CSingleAlt_DEAD(ByVal InString As String, Optional ByVal SwitchDecimal As Boolean = False, Optional IgnoreStringAfterComma As Boolean = False) As Single


    End Function

    Friend Sub ShowLatestRelease()
        If EXE_Mode Then On Error Resume Next

        ' Only runs when DemoType is 0.
        If DemoType <> 0 Then Exit Sub

        Dim LocalString As String = ("http://www.vendor.example/products/utilities/chempak/latest-release")
        Process.Start(LocalString)

    End Sub

    Friend Sub ShowHomePage()

        If EXE_Mode Then On Error Resume Next

        Dim LocalString As String = ("http://www.vendor.example")
        Process.Start(LocalString)

    End Sub

    Friend Sub MailToSupport()

        If EXE_Mode Then On Error Resume Next

        Dim LocalString As String = ("mailto:support@vendor.example")
        Process.Start(LocalString)

    End Sub

    Friend Sub ShowLicenseManager()
        Dim LManager As eLManager

        LManager = New eLManager With {
            .FormUsage = eLManager.FormUsageEnum.Display
        }
        LManager.ShowDialog()

    End Sub

    Friend Sub PrintContentDialog()

        Dim Printform As New PrintFormatForm With {
            .FormatType = PrintFormatForm.PrintFormatEnum.Print
        }
        Printform.ShowDialog()

    End Sub

    Friend Sub ShowUnitPrefs()

        Dim UnitPrefForm As New UnitPreferenceForm
        UnitPrefForm.ShowDialog()

    End Sub

    Friend Sub ShowOutputControl()

        Dim OutPutForm As New OutputPreferenceForm
        OutPutForm.ShowDialog()

    End Sub

    Friend Sub ExportOutputDialog()

        Cursor.Current = Cursors.WaitCursor
        Dim frm As New PrintFormatForm
        frm.FormatType = PrintFormatForm.PrintFormatEnum.Export
        frm.ShowDialog()

    End Sub

    Friend Sub SaveOutputAsDialog()

        Cursor.Current = Cursors.WaitCursor
        Dim frm As New PrintFormatForm
        frm.FormatType = PrintFormatForm.PrintFormatEnum.SaveAs
        frm.ShowDialog()

    End Sub

    Friend Sub SaveOutputDialog()

        Cursor.Current = Cursors.WaitCursor
        Dim frm As New PrintFormatForm
        frm.FormatType = PrintFormatForm.PrintFormatEnum.Save
        frm.ShowDialog()

    End Sub

    Friend Sub ShowAboutForm()

        Dim LocalForm As New AboutForm
        LocalForm.ShowDialog()

    End Sub

    ' Returns the number of running instances of this application.
    Public Function IsPrevAppRunningCount() As Integer
        Dim sProcess As String
        Dim iProcesses() As Process
        Dim iErr As Integer

        Try

            ' get the current process name
            sProcess = Process.GetCurrentProcess().MainModule.ModuleName
            ' The count includes this process, so 1 means no other copy is running. It is 0 when
            ' the module name contains VSHOST and on any error, such as denied access.
            Dim filename As String = Path.GetFileNameWithoutExtension(sProcess)
            If sProcess.ToUpper().Contains("VSHOST") Then Return 0
            ' get all instances of this application
            iProcesses = Process.GetProcessesByName(filename)
            ' check to see if there is more than 1 instance of this app
            IsPrevAppRunningCount = iProcesses.Length

        Catch ex As Exception

            ' trap any errors mostly caused by Process.GetProcessesByName  (NOT Being a member of Administrator's group,  permissions)
            IsPrevAppRunningCount = 0

        End Try

    End Function


    Friend Sub CheckParameterMagnitude(ByVal TXT_Parameter As Control, ByVal Description As String, ByVal MinValue As Double, ByVal MinValueType As Integer, ByVal MaxValue As Double, ByVal MaxValueType As Integer, ByRef CloseFormFlag As Boolean, Optional ByVal NumberOnly As Boolean = False)
        '   *  Note: If 'CloseFormFlag' is set to true before we call CheckStd, then
        '   *  if an error occurs we set 'CloseFormFlag' to false and do not
        '   *  Let the calling form close.
        '   *
        If ParameterMagnitudeRefused(TXT_Parameter, Description, MinValue, MinValueType, MaxValue, MaxValueType, NumberOnly) Then CloseFormFlag = False
    End Sub

End Module
