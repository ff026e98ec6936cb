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
    ''' A "/" takes priority over spaces: the first part ends with the "/" and the second holds
    ''' everything after it.
    ''' </summary>
    Friend Sub SplitTextInTwo(ByVal InString As String, ByVal Outstring1 As String, ByVal Outstring2 As String)

        Dim BreakChar As String
        Dim BreakPos As Integer
        Dim FirstDelimPos As Integer
        Dim SecondDelimPos As Integer
        Dim SpaceBreakDifference As Integer
        Dim CharLength As Integer

        'Character used to break the String
        BreakChar = " "

        'Break at "/" if we can
        If InStr(InString, "/") > 0 Then
            BreakPos = InStr(InString, "/")
            Outstring1 = Trim(Left(InString, BreakPos))

            If BreakPos < Len(InString) Then
                Outstring2 = Right(InString, (Len(InString) - BreakPos))
            Else
                Outstring2 = ""
            End If

            Exit Sub

        End If

        'Is there a break character?

        If InStr(InString, BreakChar) = 0 Then
            Outstring1 = InString
            Outstring2 = ""
            Exit Sub
        End If

        CharLength = Len(InString)

        ' Assigning the halved length to an Integer rounds halves to even, so lengths 7 and 9 both
        ' give 4.
        BreakPos = (CharLength / 2)

        SecondDelimPos = BreakPos

        ' If no space lies right of the midpoint, the scan stops at the last character. The left
        ' scan below stops at 0.
        Do While (Mid(InString, SecondDelimPos, 1) <> BreakChar)
            SecondDelimPos = SecondDelimPos + 1
            If SecondDelimPos = CharLength Then
                Exit Do
            End If
        Loop

        FirstDelimPos = BreakPos

        Do While (Mid(InString, FirstDelimPos, 1) <> BreakChar)
            FirstDelimPos = FirstDelimPos - 1
            If FirstDelimPos = 0 Then
                Exit Do
            End If
        Loop

        ' Picks the space nearest the midpoint, taking the later one on a tie. For "ab cd ef" the
        ' midpoint is 4 and the spaces are at 3 and 6, so the break at 3 gives "ab" and "cd ef".
        If Math.Abs(BreakPos - FirstDelimPos) >= Math.Abs(BreakPos - SecondDelimPos) Then
            BreakPos = SecondDelimPos
        Else
            BreakPos = FirstDelimPos
        End If

        Outstring1 = Trim(Left(InString, BreakPos))

        Outstring2 = Right(InString, (Len(InString) - BreakPos))

    End Sub

    ''' <summary>
    ''' StripThousandSep and CDecimalRead read the values set here, so this must run before entries
    ''' are parsed.
    ''' </summary>
    Friend Sub SetRegionalSettings()
        DecimalSymbol = GetDecimalSymbol()
        ThousandSepSymbol = GetThousandSepSymbol()
    End Sub

    ''' <summary>
    ''' The decimal symbol is the second character of 1 formatted as "0.0", e.g. "1.0" or "1,0".
    ''' Only a one-character symbol is captured.
    ''' </summary>
    Friend Function GetDecimalSymbol() As String
        Dim DecimalSymbol As String
        ' Format a number with the current locale
        Dim MyNumber As String = Format(1, "0.0")

        ' MyNumber contains the decimal symbol
        ' of the current locale.
        DecimalSymbol = Mid(MyNumber, 2, 1)

        Return DecimalSymbol

    End Function


    ''' <summary>
    ''' Same technique on 1000 with a grouping pattern: "1,000" gives "," and "1.000" gives ".".
    ''' </summary>
    Friend Function GetThousandSepSymbol() As String
        Dim ThousandSepSymbol As String
        ' Format a number with the current locale
        Dim MyNumber As String = Format(1000, "0,000")

        ' MyNumber contains the thousand separator
        ' of the current locale.
        ThousandSepSymbol = Mid(MyNumber, 2, 1)

        Return ThousandSepSymbol

    End Function

    Friend Function CLong(ByVal InString As String, Optional IgnoreStringAfterComma As Boolean = False) As Long

        If EXE_Mode Then On Error Resume Next

        '   *
        '   *  If the data cannot be converted to an integer, then CheckFactor = 0.
        '   *
        '   *  This routine has been written to accept InString values that contain
        '   *  leading and/or trailing spaces.
        '   *

        Err().Number = 0

        ' Added way to ignore all characters after a comma
        ' currently only used on the Echo Only print out page
        If IgnoreStringAfterComma Then
            InString = GetStringBeforeComma(InString)
        End If

        InString = StripThousandSep(InString)

        If (Len(Trim(InString)) > 0) Then
            If (IsNumeric(InString)) Then
                ' CLng rounds a fractional entry to the nearest whole number with halves going to
                ' even: "2.5" gives 2, "3.5" gives 4.
                CLong = CLng(InString)
            Else
                CLong = Val(InString)
            End If
        Else
            CLong = 0
        End If

        If Err().Number > 0 Then
            CLong = 0
        End If

    End Function

    ''' <summary>
    ''' Leading commas are skipped and the rest re-examined. ",,5,6" gives "5", a lone "," gives "",
    ''' and text with no comma returns unchanged.
    ''' </summary>
    Friend Function GetStringBeforeComma(ByVal InString As String) As String

        ' Return only the beginning section of the input string up to a comma, null char if starts with comma
        ' Get rid of everything after and including a comma 

        Dim CPos As Long
        CPos = InStr(InString, ",")

        Select Case CPos
            Case 1  ' String begins with comma
                If Len(InString) > 1 Then
                    InString = CStr(RightX(InString, 1))
                    InString = GetStringBeforeComma(InString)
                Else
                    InString = ""
                End If
            Case Is > 1 ' A comma exists, but not as first char
                InString = Left(InString, CPos - 1)
        End Select

        GetStringBeforeComma = InString

    End Function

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

    Friend Sub Swap(ByRef item1 As Object, ByRef item2 As Object)


        Dim Temp As Object

        Temp = item1
        item1 = item2
        item2 = Temp

    End Sub

    ''' <summary>
    ''' CR, LF and comma are each replaced by a space in place, so "a,b" becomes "a b" and a CR LF
    ''' becomes two spaces. Leading and trailing blanks are trimmed first.
    ''' </summary>
    Public Function Clean_String(ByVal InString As String) As String

        If EXE_Mode Then On Error Resume Next

        '   *
        '   *  Delete a carriage return in a long edit string
        '   *

        Dim i As Integer
        Dim LocalString As String
        LocalString = Trim(InString)

        For i = 1 To Len(InString)
            If Mid(LocalString, i, 1) = vbCr Then
                Mid(LocalString, i, 1) = " "
            Else
                If Mid(LocalString, i, 1) = vbLf Then
                    Mid(LocalString, i, 1) = " "
                Else
                    If Mid(LocalString, i, 1) = "," Then
                        Mid(LocalString, i, 1) = " "
                    End If
                End If
            End If
        Next i

        Return LocalString

    End Function

    ''' <summary>
    ''' Negative entries pass as long as they are not below zero absolute after conversion to psia.
    ''' Blank text is not checked.
    ''' </summary>
    Friend Sub ChkSpecWinPress(ByVal TXT_Pressure As TextBox, ByVal CMB_PressureUnits As ComboBox, ByVal Description As String, ByVal CloseFormFlag As Boolean)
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
    ''' Removes every occurrence of the separator wherever it sits: "1,234,567" gives "1234567", and
    ''' ",5" gives "5".
    ''' </summary>
    Public Function StripThousandSep(ByVal InString As String) As String
        If EXE_Mode Then On Error Resume Next

        '   *
        '   *  Goal: This function removes thousand separators from an input string.
        '   *

        Dim FirstCharLoc As Integer
        Dim LocalString As String

        ' Exit if no thousand separator exists
        If Len(ThousandSepSymbol) = 0 Then
            StripThousandSep = InString
            Exit Function
        End If

        LocalString = InString
        FirstCharLoc = InStr(LocalString, ThousandSepSymbol)
        Do While (FirstCharLoc <> 0)
            If (FirstCharLoc = 1) Then
                LocalString = RightX(LocalString, FirstCharLoc)
            Else
                LocalString = Left(LocalString, FirstCharLoc - 1) & RightX(LocalString, FirstCharLoc)
            End If
            FirstCharLoc = InStr(LocalString, ThousandSepSymbol)
        Loop

        StripThousandSep = LocalString

    End Function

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
    ''' Swaps every comma in a trimmed fluid name for a marker, ChrW(21) by default. AddFluidComma
    ''' turns only that default marker back into commas.
    ''' </summary>
    Public Function RemoveFluidComma(origFluid As String, Optional replaceWithChar As String = ChrW(21)) As String

        Dim Tmp As String = Trim(origFluid)
        If Tmp.Length = 0 Then Return ""

        Dim rep As Char = ChrW(21)
        ' Only the first character of replaceWithChar is used. It must not be "," or the loop,
        ' which always restarts at pos 1, never ends.
        If replaceWithChar.Length > 0 Then rep = CChar(replaceWithChar)
        Dim idx As Integer
        Dim pos As Integer = 1

        Do
            idx = InStr(pos, Tmp, ",")
            If idx > 1 Then
                Tmp = Left(Tmp, idx - 1) & rep & Mid(Tmp, idx + 1, Tmp.Length - idx)
            ElseIf idx = 1 Then
                Tmp = rep & Mid(Tmp, idx + 1, Tmp.Length - idx)
            End If
        Loop Until idx = 0

        Return Trim(Tmp)

    End Function

    Public Function AddFluidComma(origFluid As String) As String

        Dim Tmp As String = Trim(origFluid)
        If Tmp.Length = 0 Then Return ""

        Dim ind As Char = ChrW(21)
        Dim idx As Integer
        Dim pos As Integer = 1

        Do
            idx = InStr(pos, Tmp, ind)
            If idx > 1 Then
                Tmp = Left(Tmp, idx - 1) & "," & Mid(Tmp, idx + 1, Tmp.Length - idx)
            ElseIf idx = 1 Then
                Tmp = "," & Mid(Tmp, idx + 1, Tmp.Length - idx)
            End If
        Loop Until idx = 0

        Return Trim(Tmp)

    End Function

    ''' <summary>
    ''' Cuts at the last "(", so "12.5 (kJ/kg K)" gives "12.5" and text starting with "(" gives "".
    ''' </summary>
    Friend Function RemoveEndParentheticalString(ByVal inString As String) As String
        'THIS SUB removes a (units) string which usually follows
        'values in the Food Thermo specific heat form.
        'THE UNITS are optional, but if present at all
        'in one set of values, must be present in all sets.
        Dim idx As Integer
        Dim ParenString As String = "("
        If InStr(inString, ParenString) = 0 Then Return inString
        idx = inString.Length
        Do
            If Mid(inString, idx, 1) = ParenString Then Exit Do
            idx -= 1
        Loop
        If idx > 1 Then Return Trim(Left(inString, idx - 1))
        Return ""
    End Function

    ''' <summary>
    ''' MinValueType 0 rejects values below MinValue and 1 also rejects MinValue itself.
    ''' MaxValueType 0 rejects values above MaxValue and 1 also rejects MaxValue itself. The minimum
    ''' messages are worded for a MinValue of 0.
    ''' </summary>
    Friend Sub CheckParameterMagnitude(ByVal TXT_Parameter As Control, ByVal Description As String, ByVal MinValue As Double, ByVal MinValueType As Integer, ByVal MaxValue As Double, ByVal MaxValueType As Integer, ByRef CloseFormFlag As Boolean)
        ' *
        '   *  Purpose: Routine checks the input for a numeric entry.
        '   *  'TXT_Parameter' is the parameter TEXT object
        '   *  'Description'    is the parameter description,
        '   *  'MinValue'      is the minimum allowed value for the parameter
        '   *  'MinValueType'  is the minimum type. This can be 0 (no, minimum) or
        '   *                  (yes, it is possible to equal the minimum value.
        '   *  'MaxValue'      is the maximum allowed value for the parameter
        '   *  'MaxValueType'  is the maximum type. This can be 0 (no maximum) or
        '   *                  (yes, it is possible to equal the maximum value.
        '   *                  -- Normally, vbYes except for minimum temperature.
        '   *
        '   *  Note: If 'CloseFormFlag' is set to true before we call CheckStd, then
        '   *  if an error occurs we set 'CloseFormFlag' to false and do not
        '   *  Let the calling form close.
        '   *

        On Error Resume Next

        Dim MsgStr As String = ""
        Dim LocalValue As Single = 0.0

        If TXT_Parameter.Text.Length > 0 Then
            ' CSingle on the next line replaces this Val result, so only the CSingle reading
            ' counts.
            LocalValue = Val(TXT_Parameter.Text)
            LocalValue = CSingle(TXT_Parameter.Text)

            If Err().Number > 0 Then
                MsgStr = "Improper entry for " & Description & "."
                GoTo DoReturn
            End If
            If LocalValue < MinValue And MinValueType = 0 Then
                MsgStr = "A negative " & Description & " is not allowed."
                MsgStr = MsgStr & " Please enter a new " & Description & " that is non-negative."
                GoTo DoReturn
            Else
                If LocalValue <= MinValue And MinValueType = 1 Then
                    MsgStr = "The " & Description & " must be greater than zero."
                    MsgStr = MsgStr & " Please enter a new " & Description & "."
                    GoTo DoReturn
                Else
                    If LocalValue > MaxValue And MaxValueType = 0 Then
                        MsgStr = "A " & Description & " greater than " & Trim(Str(MaxValue)) & " is not allowed."
                        MsgStr = MsgStr & " Please enter a new " & Description & "."
                        GoTo DoReturn
                    Else
                        If LocalValue >= MaxValue And MaxValueType = 1 Then
                            MsgStr = "A " & Description & " greater or equal to " & Trim(Str(MaxValue)) & " is not allowed."
                            MsgStr = MsgStr & " Please enter a new " & Description & "."
                            GoTo DoReturn
                        End If
                    End If
                End If
            End If

            ' A valid entry is rewritten in normalized form, e.g. "1,234.50" becomes "1234.5"
            ' where "," groups digits.
            TXT_Parameter.Text = CSingle(TXT_Parameter.Text)
        End If

        Exit Sub

DoReturn:
        Beep()
        Cursor.Current = Cursors.Default
        MsgBox(MsgStr, vbExclamation, AFTAppName)

        With TXT_Parameter
            ' On rejection a negative entry is shown with its sign flipped, and the text is
            ' selected for correction.
            If CSingle(.Text) < 0 Then .Text = -CSingle(.Text)
            If .Enabled And .Visible Then
                .Focus()
                ' These casts assume a TextBox. For another control the resulting error is
                ' swallowed by Resume Next.
                CType(TXT_Parameter, TextBox).SelectionStart = 0
                CType(TXT_Parameter, TextBox).SelectionLength = Len(.Text)
            End If
        End With
        ' ByRef, so the caller sees False and can keep its form open.
        CloseFormFlag = False
    End Sub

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
    ''' Output flag types for GetSpecialOutputFlags. TP_NOVALS is type 0, whose plotting threshold
    ''' lies above the other flag values.
    ''' </summary>
    Friend Enum ErrorFlags
        TP_NOVALS = 0
    End Enum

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
    ''' Drops the first Cutoff characters: RightX("abcdef", 2) is "cdef". A Cutoff above the length
    ''' hands Right a negative length, which raises an error.
    ''' </summary>
    Friend Function RightX(ByVal InString As String, ByVal Cutoff As Long)

        ' Returns the Right() function but adjusts for a cutoff from the left.

        RightX = Right(InString, Len(InString) - Cutoff)

    End Function

    Friend Sub EnableControlsInContainer(ByVal SourceForm As Form, ByVal SourceContainer As GroupBox, ByVal ActionFlag As Boolean)

        '   *

        '   *  Purpose: This SUB sets  SourceContainer,Enabled to the Boolean value
        '   *           ActionFlag.  It also clears all the CheckBoxes and TextBoxes
        '   *           inside the Container.
        '   *
        '   *  NOTE: It is NOT possible at this point to initialize radio buttons
        '   *        and list boxes to empty state without the values being lost.
        '   *

        On Error Resume Next

        Dim i As Integer
        Dim ControlName As String
        Dim ControlEnabled As Boolean

        'Work on all the objects on this form
        For i = 0 To SourceForm.Controls.Count - 1
            Err().Number = 0
            ControlName = SourceForm.Controls.Item(i).Name
            If Err().Number = 0 Then
                If SourceForm.Controls.Item(i).Name = SourceContainer.Name Then

                    'Set the state (Enable or disable) for this container
                    ControlEnabled = False
                    If SourceForm.Controls.Item(i).Enabled <> ActionFlag Then
                        SourceForm.Controls.Item(i).Enabled = ActionFlag
                        ControlEnabled = True
                    End If

                    If TypeOf SourceForm.Controls(i) Is CheckBox Then
                        CType(SourceForm.Controls(i), CheckBox).Checked = False
                    ElseIf TypeOf SourceForm.Controls(i) Is TextBox Then
                        SourceForm.Controls.Item(i).Text = ""
                    ElseIf TypeOf SourceForm.Controls(i) Is GroupBox Then
                        EnableControlsInContainer(SourceForm, SourceForm.Controls.Item(i), ActionFlag)
                    End If
                End If
            End If
        Next i

        'Set the state for the container also.
        SourceContainer.Enabled = ActionFlag
        Err().Number = 0
    End Sub

    Public Function Avg_S(ByVal Value1 As Double, ByVal Value2 As Double) As Double
        '   *

        '   *  Purpose: This SUB is generically used to find the average of two
        '   *           input variables.
        '   *

        Avg_S = 0.5 * (Value1 + Value2)

    End Function

    ''' <summary>
    ''' Always joins with exactly one backslash and trims the file name. An unmatched rootPathType
    ''' leaves the root empty, so the result is "\" plus the name.
    ''' </summary>
    Public Function BuildFilePath(ByVal fileName As String, ByVal rootPathType As Integer, Optional ByVal pathType As Integer = 0) As String
        '''''' Build a file path for a file - choose root from rootPathType
        '''''' For rootPathType 5, choose path type from pathType - can now modify where log files are stored
        Dim LocalPath As String = ""
        Select Case rootPathType
            Case PathsEnum.AppDirPath
                LocalPath = AppDir ' EXE
            Case PathsEnum.CurrentDirPath
                LocalPath = Environment.CurrentDirectory
            Case PathsEnum.SystemDirPath
                LocalPath = Environment.SystemDirectory
            Case PathsEnum.DataDirPath
                Select Case pathType
                    Case 2 ' general text
                        ' Types 2 and 3 append "\Logs" to PathObj entries 0 and 2, and any other
                        ' pathType uses entry 7. For Special, pathType indexes PathObj directly.
                        LocalPath = PathObj(0).CurrentPath & "\Logs"
                    Case 3 'daily
                        LocalPath = PathObj(2).CurrentPath & "\Logs"
                    Case Else 'misc
                        LocalPath = PathObj(7).CurrentPath
                End Select
            Case PathsEnum.UserAppDataRoot
                LocalPath = GetSpecialFolder(CSIDL_APPDATA)
            Case PathsEnum.Special 'Log file save path
                LocalPath = PathObj(pathType).CurrentPath
        End Select
        If Right(LocalPath, 1) <> "\" Then LocalPath = LocalPath & "\"
        LocalPath = LocalPath & Trim(fileName)
        Return LocalPath
    End Function

    ''' <summary>
    ''' All three folder ids map to one per-user APPDATA folder named after the application and
    ''' version. Other ids return "". If that folder cannot be created, a matching tree under
    ''' PROGRAMDATA is used, with each level checked and made in turn.
    ''' </summary>
    Private Function GetSpecialFolder(ByVal LocalCSIDL As Long) As String

        Dim SubAppDir As String

        Err().Clear()
        GetSpecialFolder = ""

        Select Case LocalCSIDL
            Case CSIDL_APPDATA, CSIDL_COMMON_APPDATA, CSIDL_LOCAL_APPDATA

                GetSpecialFolder = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) _
               & "\BrimeRia\" & AFTAppName & "\" & AppVer

                Try
                    If Not Exists(GetSpecialFolder) Then CreateDirectory(GetSpecialFolder)
                Catch ex As Exception
                    'sometimes appdata folder is read only due to anti-virus
                    'use program data instead
                    Dim AllUsers As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
                    SubAppDir = "BrimeRia\" & AFTAppName & "\" & AppVer
                    GetSpecialFolder = AllUsers & "\" & SubAppDir
                    If Dir(GetSpecialFolder, vbDirectory) = "" Then
                        GetSpecialFolder = AllUsers & "\BrimeRia"
                        If Dir(GetSpecialFolder, vbDirectory) = "" Then
                            MkDir(GetSpecialFolder)
                        End If
                        GetSpecialFolder = AllUsers & "\BrimeRia\" & AFTAppName
                        If Dir(GetSpecialFolder, vbDirectory) = "" Then
                            MkDir(GetSpecialFolder)
                        End If
                        GetSpecialFolder = AllUsers & "\" & SubAppDir
                        If Dir(GetSpecialFolder, vbDirectory) = "" Then
                            MkDir(GetSpecialFolder)
                        End If
                    End If
                End Try
        End Select

        Return GetSpecialFolder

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
    ''' Message 207 with a non-zero wParam makes the box read-only and zero makes it editable, so
    ''' Flag True means editable.
    ''' </summary>
    Friend Sub ChangeTextBoxEditing(ByVal Flag As Boolean, ByVal Text1 As TextBox)

        '   *  Purpose: Switch editing of a text box on (Flag = True) or off.
        Dim lngReturn As Long

        If Not Flag Then
            'Make the text box read-only
            lngReturn = SendMessage(Text1.Handle, 207, New IntPtr(-1), IntPtr.Zero) ' EM_SETREADONLY
        Else
            'Make the text box editable
            lngReturn = SendMessage(Text1.Handle, 207, IntPtr.Zero, IntPtr.Zero) ' EM_SETREADONLY
        End If

    End Sub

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

    Friend Function EmptyString(ByVal InString As String) As Boolean

        'This function returns TRUE when the contents of variable is
        'either EMPTY_VALUE or "".
        EmptyString = Not (UnitsExist(InString))

    End Function

    ''' <summary>
    ''' EMPTY_VALUE and "" count as absent. Text is not trimmed, so a lone space counts as present.
    ''' </summary>
    Friend Function UnitsExist(ByVal Units As String) As Boolean

        Select Case Units
            Case EMPTY_VALUE
                UnitsExist = False
            Case Else
                UnitsExist = If(Len(Units) > 0, True, False)
        End Select

    End Function

    Friend Sub AddStringArrayToListBox(ByVal List1 As ListBox, ByVal InString As String, Optional ByVal AllowBlankLines As Boolean = True)

        '   *
        '   *  Add the input string 'InString' to the list 'List'.  During the
        '   *  process replace each return followed by linefeed (assumed to be two
        '   *  characters vbCrLf) with is 2-character code to produce a new list
        '   *  line.
        '   *
        '   *  Blank lines are only added when AllowBlankLines is set.
        '   *

        Dim Location As Long
        Dim OutputString As String
        Dim LocalString As String

        LocalString = ""

        'Create the initial input for this routine
        LocalString = InString

        'Determine if there are any return characters in the data.
        Location = InStr(LocalString, vbCrLf)

        ' Only the two-character CR LF pair splits; a lone CR or LF stays inside an item. With
        ' AllowBlankLines False, "a" CR LF CR LF "b" adds "a" and "b".
        Do While Location
            OutputString = Left(LocalString, Location - 1)

            'If Location=1, the string LocalString begins with vbCrLf characters

            If AllowBlankLines Or (Len(Trim(OutputString)) > 0) Then
                List1.Items.Add(OutputString)
            End If

            'Delete these characters from the string LocalString.

            LocalString = RightX(LocalString, Location + 1)

            'Check to see if there are any more return characters
            'in the LocalString Variable

            Location = InStr(LocalString, vbCrLf)
        Loop

        If AllowBlankLines Or (Len(Trim(LocalString)) > 0) Then
            List1.Items.Add(LocalString)
        End If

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
                Do Until (Mid(OutString, CutPos, 1) = " ") And ((AForm.CreateGraphics().MeasureString(Left(OutString, CutPos), AForm.Font).Width <= MaxWidth) > MaxWidth)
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

    ''' <summary>
    ''' Each character becomes one byte through Asc, which uses the system ANSI code page, so
    ''' results for non-ASCII text depend on that code page.
    ''' </summary>
    Friend Function GetCRCValue(ByVal InputString As String) As Long

        '   *
        '   *  Purpose: Return the CRC32 value of the input string
        '   *

        Dim CheckSum As New clsCrc

        Dim SuperString(Len(InputString) - 1) As Byte
        Dim i As Long
        Dim j As Long

        j = Len(InputString)
        For i = 1 To j
            SuperString(i - 1) = Asc(Mid(InputString, i, 1))
        Next i

        GetCRCValue = CheckSum.CRC32(SuperString, j - 1, 0)

        CheckSum = Nothing

    End Function

    ''' <summary>
    ''' -1 and 0 are the integer forms of VB True and False.
    ''' </summary>
    Public Function FileExists(FileName As String) As Integer
        FileExists = If(File.Exists(FileName), -1, 0)
    End Function

    Friend Sub Find_MaxMin_AbsoluteValues_In_Array(ByVal Array() As Double, ByVal MinIndex As Integer, ByVal MaxIndex As Integer, ByRef MaxValue As Double, ByRef MinValue As Double)

        If EXE_Mode Then On Error Resume Next

        '   *
        '   *  Purpose: Find the MaxMin absolute values in an array from MinIndex to
        '   *           MaxIndex.  Variables 'MaxValue' and 'MinValue' are REAL values.
        '   *

        Dim i As Integer

        ' The seed comes from Array(MinIndex) before the flag test, so a flagged first element
        ' still sets the starting maximum and minimum.
        MaxValue = Math.Abs(Array(MinIndex))
        MinValue = Math.Abs(Array(MinIndex))

        For i = MinIndex To MaxIndex

            ' Skips entries at or below the type 3 flag (-9E29), which covers types 1 and 3.
            ' Entries holding the type 0, 2 or 4 flags are not skipped.
            If Array(i) <= GetSpecialOutputFlags(3) Then Continue For

            MaxValue = If(Math.Abs(Array(i)) > MaxValue, Math.Abs(Array(i)), MaxValue)

            ' Zeros never lower MinValue, so the minimum is the smallest non-zero magnitude unless
            ' the seed itself is 0.
            If (Math.Abs(Array(i)) < MinValue) And (Math.Abs(Array(i)) > 0) Then
                MinValue = Math.Abs(Array(i))
            End If


        Next i

    End Sub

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
    ''' Drops the two-character drive and returns the folder part. "c:\a\b\file.txt" gives "\a\b",
    ''' and a file in the root gives "\".
    ''' </summary>
    Public Function GetDir(Path1 As String) As String

        Path1 = Right(Path1, Len(Path1) - 2)
        If Mid(Path1, Len(Path1), 1) = "\" Then Path1 = Left(Path1, Len(Path1) - 1)
        Dim position As Integer = Len(Path1)
        While Mid(Path1, position, 1) <> "\"
            position -= 1
            If position = 1 Then Exit While
        End While
        If position = 1 Then
            Path1 = "\"
        Else
            Path1 = Left(Path1, position - 1)
        End If
        GetDir = Path1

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
    ''' Straight-line interpolation: x1 0, x2 10, y1 100, y2 200 and X 2.5 give 125. X outside
    ''' x1..x2 extrapolates. When x1 equals x2, Double division yields infinity or NaN rather than
    ''' an exception.
    ''' </summary>
    Public Function Interpolate_Y(ByVal X As Double,
                                  ByVal x1 As Double, ByVal x2 As Double,
                                  ByVal y1 As Double, ByVal y2 As Double) As Double

        Interpolate_Y = y1 + (X - x1) * (y2 - y1) / (x2 - x1)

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
    ''' Turns an invariant "." into the locale decimal symbol. When that symbol is already ".", the
    ''' early return in Replace leaves the text as is.
    ''' </summary>
    Friend Function CDecimalRead(ByVal MyData As String) As String

        CDecimalRead = Replace(MyData, ".", DecimalSymbol, True)
    End Function

    ''' <summary>
    ''' Trims by default and returns "" for blank input. An empty ReplaceWithChar is swapped for
    ''' ChrW(21), so matches are marked rather than deleted.
    ''' </summary>
    Friend Function Replace(OrigString As String, RemoveChar As String, Optional ReplaceWithChar As String = "", Optional TrimString As Boolean = True) As String

        'Searches a string for a character (or character string) to
        'remove.  Remove it and replace it with an optional string.
        'Either RemoveChar or ReplaceWithChar can be zero length or both
        'could be non-zero in length

        If RemoveChar = ReplaceWithChar Then Return OrigString

        Dim idx, pos As Integer
        Dim Result, rep As String

        pos = 1

        If TrimString Then
            Result = Trim(OrigString)
        Else
            Result = OrigString
        End If

        If Len(Result) = 0 Then Return ""

        If Len(ReplaceWithChar) = 0 Then
            rep = ChrW(21)
        Else
            rep = ReplaceWithChar
        End If

        ' The search always restarts at position 1, so the replacement must not contain RemoveChar
        ' or the loop never ends. Example: "1.5" with "." to "," gives "1,5".
        Do
            idx = InStr(pos, Result, RemoveChar)
            If idx > 1 Then
                ' RightX(Result, idx + Len(RemoveChar) - 1) is the text after the match. For
                ' "ab.cd" with idx 3 it is "cd".
                Result = Left(Result, idx - 1) & rep & RightX(Result, idx + Len(RemoveChar) - 1)
            ElseIf idx = 1 Then
                Result = rep & RightX(Result, idx + Len(RemoveChar) - 1)
            End If
        Loop Until idx = 0

        Return Result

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

    ''' <summary>
    ''' Late-bound comparison that returns Item1 on a tie. Unlike Minimum, it does no flag handling.
    ''' </summary>
    Public Function Maximum(ByVal Item1 As Object, ByVal Item2 As Object) As Object

        If (Item2 > Item1) Then
            Maximum = Item2

        Else
            Maximum = Item1


        End If
    End Function

    Public Function Minimum(ByVal Item1 As Object, ByVal Item2 As Object) As Object

        ' An operand at or below the type 0 flag (-1E29), which covers every normal flag, counts
        ' as missing and the other operand is returned. If both are flagged, Item2 comes back.
        If (Item1 <= GetSpecialOutputFlags(0)) Then
            Minimum = Item2

        ElseIf (Item2 <= GetSpecialOutputFlags(0)) Then
            Minimum = Item1

        ElseIf (Item2 < Item1) Then
            Minimum = Item2
        Else
            Minimum = Item1
        End If
    End Function

    ''' <summary>
    ''' Index of the first checked button, or -1 when none is checked.
    ''' </summary>
    Friend Function GetOption(ByVal opts() As RadioButton) As Integer

        Dim i As Integer

        For i = 0 To opts.Count - 1
            If opts(i).Checked Then Return i
        Next
        Return -1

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

    ''' <summary>
    ''' An owner at Left 100 with Width 800 has its center at 500, so a 300-wide form is placed at
    ''' Left 350.
    ''' </summary>
    Friend Sub ShowFormCenterOwner(ByVal OwnerForm As System.Windows.Forms.Form, ByVal ThisForm As System.Windows.Forms.Form)


        Dim OwnerFormCenterLeft As Double
        Dim OwnerFormCenterTop As Double

        With OwnerForm
            OwnerFormCenterLeft = .Left + (.Width / 2)
            OwnerFormCenterTop = .Top + (.Height / 2)
        End With


        With ThisForm
            .Top = CInt(OwnerFormCenterTop - (.Height / 2))
            .Left = CInt(OwnerFormCenterLeft - (.Width / 2))
        End With

    End Sub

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

    ''' <summary>
    ''' "kPa" gives "(kPa)", or " (kPa) " with AddSpaces.
    ''' </summary>
    Friend Function AddParen(ByVal InString As String, Optional ByVal AddSpaces As Boolean = False) As String

        '   *
        '   *  Purpose: Function adds space parentheses to input string.
        '   *
        '   *  Input:   1) ------> InString The string to be parenthesized
        '   *           2) ------> AddSpaces If vbYes, then add spaces at each end.
        '   *
        '   *  Output:  1.  ------> InString is returned in between parentheses.
        '   *

        Dim LocalString As String

        LocalString = "(" + InString + ")"

        If AddSpaces Then LocalString = " " + LocalString + " "

        AddParen = LocalString
    End Function

    Friend Sub ListSelect(ByVal Setting As Integer, ByVal List1 As AFTCheckedListBox, Optional ByVal ItemDataIsObjIndex As Boolean = True)


        '   *
        '   *  Purpose: This routine controls a set of buttons and selects or
        '   *           unselects various choices in the list as well.
        '   *
        '   *  NOTE: ItemDataIsObjIndex reports whether the AFTCheckedListBox index
        '   *        is the same as the ItemData values.
        '   *

        Dim i As Integer, j As Integer
        Dim Temp() As Integer
        Dim k As Integer, l As Integer

        With List1

            ' Hidden during bulk changes so the list is not redrawn for every item.
            .Visible = False

            Select Case Setting
                Case -1 ' Select all
                    For i = 0 To .AFTList.Count - 1
                        .AFTListSetCheckedItem(.AFTList(i).Value, True)
                    Next i

                Case 0 ' Unselect all
                    For i = 0 To .AFTList.Count - 1
                        .AFTListSetCheckedItem(.AFTList(i).Value, False)
                    Next i

                Case 1 ' Invert selections

                    ' Checked values are copied first because CheckedIndices changes as items are
                    ' toggled in the loop below.
                    ReDim Temp(.CheckedIndices.Count)

                    For k = 0 To .CheckedIndices.Count - 1
                        Temp(k) = .AFTList(.CheckedIndices(k)).Value
                    Next k

                    For l = 0 To .AFTList.Count - 1
                        If Temp.Contains(.AFTList(l).Value) Then
                            .AFTListSetCheckedItem(.AFTList(l).Value, False)
                        Else
                            .AFTListSetCheckedItem(.AFTList(l).Value, True)
                        End If
                    Next l

                ' Settings 2 and 3 change nothing.
                Case 2

                Case 3

            End Select

            .Visible = True

        End With

    End Sub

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
    ''' Bubble sort over elements 1 to Size that moves BLong in step so pairs stay matched. Element
    ''' 0 is never touched, and a pass with no swap ends early. Arrays are reference types, so the
    ''' caller sees the new order despite ByVal.
    ''' </summary>
    Friend Sub Sort_String_Array_With_LongData(ByVal AString() As String, ByVal BLong() As Long, ByVal Size As Integer)

        '   *
        '   *  Discussion: Sort the string array AString converting along the
        '   *              the long 'BLong'.
        '   *

        If EXE_Mode Then On Error Resume Next

        Dim i As Object, j As Object
        Dim Flag As Integer
        Dim LTemp As Long
        Dim STemp As String
        Dim LStart As Object, LFinish As Object

        For i = 1 To Size
            Flag = 0
            For j = Size To (i + 1) Step -1
                If AString(j) < AString(j - 1) Then
                    STemp = AString(j)
                    AString(j) = AString(j - 1)
                    AString(j - 1) = STemp
                    LTemp = BLong(j)
                    BLong(j) = BLong(j - 1)
                    BLong(j - 1) = LTemp
                    Flag = 1
                End If
            Next j
            If Flag = 0 Then GoTo ExitSubroutine
        Next i

ExitSubroutine:

    End Sub

    ''' <summary>
    ''' ("a,b,c", ",", 2) gives 4. Fewer than NumToFind matches, or a NumToFind below 1, gives 0.
    ''' </summary>
    Friend Function GetPosOfNthCharacter(ByVal InString As String, ByVal CharToFind As String, ByVal NumToFind As Integer) As Integer

        If EXE_Mode Then On Error Resume Next

        '   *
        '   *  Goal: Function returns the position of the 'NumToFind' character of type
        '   *        'CharToFind' in the string 'InString'.
        '   *

        Dim i As Integer
        Dim Loc As Integer

        GetPosOfNthCharacter = 0
        Loc = 0

        For i = 1 To NumToFind

            Loc = InStr((Loc + 1), InString, CharToFind)

            If Loc = 0 Then
                GetPosOfNthCharacter = 0
                Exit For
            End If

        Next i


        GetPosOfNthCharacter = Loc

    End Function

    ''' <summary>
    ''' Unlike CLong there is no Val fallback and no separator strip, so "12abc" gives 0 here but 12
    ''' from CLong.
    ''' </summary>
    Friend Function CInteger(ByVal InString As String) As Integer

        If EXE_Mode Then On Error Resume Next

        Err().Number = 0

        'Read a character substring and convert it to an integer output.
        'CInteger = 0 is returned for all nonvalid numeric data.

        If (Len(Trim(InString)) > 0) And (IsNumeric(InString)) Then
            CInteger = CInt(InString)
        Else
            CInteger = 0
        End If

        If Err().Number > 0 Then
            CInteger = 0
        End If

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

    ''' <summary>
    ''' For "psi" or "psf", the first item that equals the text or starts with it wins, so "psia"
    ''' listed before "psi" is chosen.
    ''' </summary>
    Public Function Find_ComboBox_ListIndex(Combo As ComboBox, ByVal ComboBox_Text As String) As Integer

        ' Return the index in the list that contains "ComboBox_Text", -1 if it does not exist

        Dim i As Integer
        Dim CheckPsiFlag As Boolean
        Dim CheckPsfFlag As Boolean

        If EXE_Mode Then On Error Resume Next

        ComboBox_Text = Trim(ComboBox_Text)

        If ComboBox_Text = "psi" Then
            CheckPsiFlag = True
        ElseIf ComboBox_Text = "psf" Then
            CheckPsfFlag = True
        End If

        For i = 0 To Combo.Items.Count - 1
            If ComboBox_Text = Combo.Items(i).ToString Then
                Find_ComboBox_ListIndex = i
                Exit Function
            ElseIf CheckPsiFlag Then
                If Left(Combo.Items(i), 3) = "psi" Then
                    Find_ComboBox_ListIndex = i
                    Exit Function
                End If
            ElseIf CheckPsfFlag Then
                If Left(Combo.Items(i), 3) = "psf" Then
                    Find_ComboBox_ListIndex = i
                    Exit Function
                End If
            End If
        Next i

        Find_ComboBox_ListIndex = -1

    End Function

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

    Public Function Find_ListBox_ItemData_ListIndex(ByVal LocalList As AFTListBox, ByVal ListItemData As Long) As Integer

        '   *
        '   *  Purpose: Return the index in the list that has the associated 'ListItemData',
        '   *           Return -1 if it does not exist.
        '   *

        Dim i As Long

        If EXE_Mode Then On Error Resume Next

        With LocalList
            For i = 0 To .Items.Count - 1
                If .AFTList(i).Value = ListItemData Then
                    Find_ListBox_ItemData_ListIndex = i
                    Exit Function
                End If
            Next i
        End With

        Find_ListBox_ItemData_ListIndex = -1

    End Function

    ''' <summary>
    ''' Same matching rule as Find_ComboBox_ListIndex, including the "psi" and "psf" prefix match.
    ''' </summary>
    Public Function Find_ListBox_ListIndex(ByVal List1 As ListBox, ByVal ListBox_Text As String) As Integer

        '   *
        '   *  Purpose: Return the index in the list that contains 'ListBox_Text'.
        '   *           -1 is returned if the string is not found in the list.
        '   *

        Dim i As Integer
        Dim CheckPsiFlag As Boolean
        Dim CheckPsfFlag As Boolean

        If EXE_Mode Then On Error Resume Next

        ListBox_Text = Trim(ListBox_Text)

        If ListBox_Text = "psi" Then
            CheckPsiFlag = True
        ElseIf ListBox_Text = "psf" Then
            CheckPsfFlag = True
        End If

        With List1
            For i = 0 To .Items.Count - 1
                If ListBox_Text = .Items(i) Then
                    Find_ListBox_ListIndex = i
                    Exit Function
                ElseIf CheckPsiFlag Then
                    If Left(.Items(i), 3) = "psi" Then
                        Find_ListBox_ListIndex = i
                        Exit Function
                    End If
                ElseIf CheckPsfFlag Then
                    If Left(.Items(i), 3) = "psf" Then
                        Find_ListBox_ListIndex = i
                        Exit Function
                    End If
                End If
            Next i
        End With

        Find_ListBox_ListIndex = -1

    End Function

    ''' <summary>
    ''' Parses a user entry in the current locale and returns 0 for blank or unconvertible text. The
    ''' steps run in a fixed order: trim, optionally switch an invariant "." to the locale decimal
    ''' symbol, optionally cut at the first comma, remove thousands separators, then convert.
    ''' </summary>
    Friend Function CDouble(ByVal InString As String, Optional SwitchDecimal As Boolean = False, Optional IgnoreStringAfterComma As Boolean = False) As Double

        If EXE_Mode Then On Error Resume Next

        Err().Clear()

        InString = Trim(InString)

        ' The decimal switch has to come before StripThousandSep. With decimal "," and grouping
        ' ".", the invariant text "1.5" becomes "1,5" and reads as 1.5. Stripping first would
        ' delete the point and give 15.
        If SwitchDecimal Then
            InString = CDecimalRead(InString)
        End If

        ' Added way to ignore all characters after a comma
        ' currently only used on the Echo Only print out page
        If IgnoreStringAfterComma Then
            ' The comma cut comes before the separator strip. In a locale that groups with ",",
            ' stripping first would merge "12,34" into 1234 instead of keeping 12.
            InString = GetStringBeforeComma(InString)
        End If

        InString = StripThousandSep(InString)

        If (Len(InString) > 0) Then
            If (IsNumeric(InString)) Then
                CDouble = CDbl(InString)
            Else
                ' Val reads leading digits with "." as the decimal point whatever the locale, so
                ' "12abc" gives 12 rather than 0.
                CDouble = Val(InString)
            End If
        Else
            CDouble = 0.0
        End If

        ' This trap only catches errors when EXE_Mode turned on Resume Next. Otherwise a
        ' conversion error is thrown to the caller instead of yielding 0.
        If Err().Number > 0 Then
            CDouble = 0.0
        End If

    End Function

    Friend Function CBoolean(ByVal InString As String) As Boolean

        If EXE_Mode Then On Error Resume Next

        '   *
        '   *  Purpose: Convert InString to a boolean value.
        '   *
        '   *  NOTE: Return FALSE for any string that can not be converted to a
        '   *        boolean value.
        '   *

        Err().Clear()

        InString = Trim(InString)

        ' A numeric entry is False only when zero.
        If IsNumeric(InString) Then
            If Val(InString) = 0 Then
                Return False
            Else
                Return True
            End If
        ElseIf Len(InString) > 0 Then
            ' Text counts as False when it is any part of "FALSE", ignoring case, so "false", "F"
            ' and "AL" all give False, while "no" or "off" give True.
            If InStr("FALSE", UCase(InString)) > 0 Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Type 4 is two spaces, and unknown types fall back to a comma.
    ''' </summary>
    Friend Function GetSepTypeCharacter(ByVal SepType As Integer) As String

        '   *
        '   *  Purpose: Return the character used  as an information separator in binary files to
        '   *           parse information between fields.
        '   *

        Select Case SepType
            Case 0
                GetSepTypeCharacter = ","
            Case 1
                GetSepTypeCharacter = " "
            Case 2
                GetSepTypeCharacter = vbTab
            Case 3
                GetSepTypeCharacter = "\"
            Case 4
                GetSepTypeCharacter = "  "
            Case 5
                GetSepTypeCharacter = "/"
            Case Else
                GetSepTypeCharacter = ","

        End Select

    End Function

    ''' <summary>
    ''' Enabling always sets Enabled True. Disabling clears Enabled only when SetEnable is True;
    ''' otherwise the box just turns read-only and grey.
    ''' </summary>
    Friend Sub EnableTextBox(ByVal Text1 As TextBox, ByVal State As Boolean, Optional ByVal SetEnable As Boolean = False)

        '   *
        '   *  Purpose: Enable (1) or disable an option inside a text box. By default,
        '   *           this is only used to activate or disactivate editing in the
        '   *           textbox, but with SetEnable as TRUE, it can also enable/disable
        '   *           all actions for that case.
        '   *

        With Text1
            If State Then
                .Enabled = State
                .BackColor = System.Drawing.SystemColors.Window
                .Cursor = Cursors.Default
            Else
                .BackColor = System.Drawing.SystemColors.Control
                .Cursor = Cursors.Arrow
                If SetEnable Then
                    .Enabled = State
                End If
            End If

            ChangeTextBoxEditing(State, Text1)

        End With

    End Sub

    Friend Sub ClearOptions(ByVal opts As Object)

        '   *
        '   *  This routine is used to zero the options in a parameter
        '   *  case radio buttons. ClearOption used to be in every scrpon form.
        '   *

        On Error Resume Next

        Dim i As RadioButton

        For Each i In opts
            i.Checked = False
        Next i

    End Sub

    ''' <summary>
    ''' Same steps, order and fallbacks as CDouble, ending in a Single. The decimal switch precedes
    ''' the separator strip for the same reason.
    ''' </summary>
    Friend Function CSingle(ByVal InString As String, Optional SwitchDecimal As Boolean = False, Optional IgnoreStringAfterComma As Boolean = False) As Single

        If EXE_Mode Then On Error Resume Next

        Err().Clear()

        InString = Trim(InString)

        If SwitchDecimal Then
            InString = CDecimalRead(InString)
        End If

        ' Added way to ignore all characters after a comma
        ' currently only used on the Echo Only print out page
        If IgnoreStringAfterComma Then
            InString = GetStringBeforeComma(InString)
        End If

        InString = StripThousandSep(InString)

        If (Len(InString) > 0) Then
            If (IsNumeric(InString)) Then
                CSingle = CSng(InString)
            Else
                CSingle = Val(InString)
            End If
        Else
            CSingle = 0.0
        End If

        If Err().Number > 0 Then
            CSingle = 0.0
        End If

    End Function

    Friend Function CSingleAlt_DEAD(ByVal InString As String, Optional ByVal SwitchDecimal As Boolean = False, Optional IgnoreStringAfterComma As Boolean = False) As Single


    End Function

    Friend Function SetTabStopsInAFTListBox(ByRef LocalAFTListBox As AFTListBox, ByRef TabStops() As Integer) As Integer

        ' The array is pinned so its address cannot move while SendMessage, which is synchronous,
        ' reads it. The pin is released right after, and LB_SETTABSTOPS takes stops in dialog
        ' units.
        Dim gch As GCHandle = GCHandle.Alloc(TabStops, GCHandleType.Pinned)
        Dim LocalPtr As IntPtr = gch.AddrOfPinnedObject
        SetTabStopsInAFTListBox = SendMessage(LocalAFTListBox.Handle, LB_SETTABSTOPS, New IntPtr(TabStops.Length), LocalPtr)
        gch.Free()

    End Function

    ''' <summary>
    ''' Reverse of CDecimalRead, used to write numbers with an invariant "." whatever the locale.
    ''' </summary>
    Friend Function CDecimalWrite(ByVal MyData As String) As String

        CDecimalWrite = Replace(MyData, DecimalSymbol, ".", True)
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

    Friend Sub CenterForm(ByVal Form As Form)


        Dim winWidth As Double
        Dim winHeight As Double

        winWidth = My.Computer.Screen.Bounds.Width / 2 - Form.Width
        winHeight = My.Computer.Screen.Bounds.Height / 2 - Form.Height
        Form.SetDesktopLocation(CInt(winWidth), CInt(winHeight))

    End Sub

    ''' <summary>
    ''' The DPI is measured once and cached in CurrentDPI. At 96 nothing is changed.
    ''' </summary>
    Friend Sub SetFonts(ByVal frm As ContainerControl)
        If CurrentDPI = 0 Then

            Dim g As Graphics = frm.CreateGraphics()

            CurrentDPI = g.DpiX
        End If

        If CurrentDPI = 96 Then   'set default if DPI is not 96

            Exit Sub

        Else

            ' controls MUST be assigned their DEFAULT font size in vs2015 first!
            ' so as we move a control to other screens the size will automatically 
            ' be adjusted dynamically at runtime
            ' check the AFTComboBox to see there is minimum font size check.
            ' otherwise it will disappear on it's own if font becomes too fine.
            SetFonts(frm.Controls)
            ' Children get explicit fonts before the form's font changes, so that change does not
            ' scale them a second time through inheritance. Labels that still inherit follow the
            ' form's new size.
            frm.Font = New Font(frm.Font.FontFamily, ((frm.Font.SizeInPoints * 96) / CurrentDPI))

        End If

    End Sub

    ''' <summary>
    ''' Sizes the form so that its client area ends Margin pixels below BottomControl.
    ''' </summary>
    Friend Sub SetFormHeight(ByVal Frm As Form, ByVal BottomControl As Control, ByVal Margin As Integer)
        Dim ControlBottom As Integer

        ControlBottom = Frm.PointToClient(BottomControl.Parent.PointToScreen(New Point(0, BottomControl.Bottom))).Y
        Frm.ClientSize = New Size(Frm.ClientSize.Width, ControlBottom + Margin)

    End Sub

    Friend Sub SetFonts(ByVal ctrls As Control.ControlCollection)

        For Each c As Control In ctrls

            ' Children are handled before their container, and each control at most once.
            If c.Controls.Count > 0 Then SetFonts(c.Controls)

            Select Case True

                Case TypeOf c Is Label
                    'DoNothing
                    GoTo CheckMinSize

                Case TypeOf c Is Button
                    GoTo ChangeFont

                Case TypeOf c Is TextBox
                    GoTo ChangeFont

                Case TypeOf c Is AFTListBox
                    GoTo ChangeFont

                Case TypeOf c Is AFTCheckedListBox
                    GoTo ChangeFont

                Case TypeOf c Is AFTComboBox
                    GoTo ChangeFont

                Case TypeOf c Is ListBox
                    GoTo ChangeFont

                Case TypeOf c Is CheckedListBox
                    GoTo ChangeFont

                Case TypeOf c Is ComboBox
                    GoTo ChangeFont

                Case TypeOf c Is RadioButton
                    GoTo ChangeFont

                Case TypeOf c Is CheckBox
                    GoTo ChangeFont

                Case Else

                    'Not needed to change font size for these object
                    GoTo CheckMinSize

            End Select

ChangeFont:
            c.Font = New Font(c.Font.FontFamily, ((c.Font.SizeInPoints * 96) / CurrentDPI))
            '96 is always the default in vs2015
CheckMinSize:
            ' Sizes are divided by DPI/96. At 144 DPI a 9 pt font becomes 6 pt and is lifted back
            ' to 6.5 pt here.
            If c.Font.SizeInPoints < 6.5 Then
                ' very small font obscures DataGridView
                c.Font = New Font(c.Font.FontFamily, 6.5)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Details are shown only when EXE_Mode is False. Otherwise the exception is dropped here.
    ''' </summary>
    ''' <summary>
    ''' Reports the error trapped by an On Error handler in ClassName.ProcName.
    ''' </summary>
    Friend Sub HandleError(ByVal ProcName As String, ByVal ClassName As String)
        Dim msgText As String

        msgText = "The following error has occurred in " & ClassName & "." & ProcName & ":" & vbCrLf
        msgText = msgText & Space(6) & Err.Description
        Beep()
        MsgBox(msgText, MsgBoxStyle.Exclamation, AFTAppName)

    End Sub

    Friend Sub ShowErrorMessage(ByVal ex As System.Exception, ByVal className As String, ByVal functionName As String)
        If Not EXE_Mode Then
            Dim errorTitle As String = "Error in " & className & "." & functionName & "()"
            MsgBox(ex.ToString(), vbExclamation, errorTitle)
        End If
    End Sub

    ''' <summary>
    ''' A missing file and a failed open each give a message. A non-null parameter opens the file at
    ''' that topic.
    ''' </summary>
    Friend Sub GetHelp(ByVal parent As Control, Optional ByVal parameter As Object = Nothing)

        If File.Exists(HelpFilePath) Then
            Try
                If (parameter Is Nothing) Then
                    Help.ShowHelp(parent, HelpFilePath)
                Else
                    Help.ShowHelp(parent, HelpFilePath, HelpNavigator.Topic, parameter)
                End If
            Catch ex As Exception
                ShowErrorMessage(ex, "Common", "GetHelp")
                Dim helpFile As String = Path.GetFileName(HelpFilePath)
                Dim msg As String = "An error occurred while opening " & helpFile & "."
                System.Media.SystemSounds.Beep.Play()
                MsgBox(msg, vbExclamation, AFTAppName)
            End Try
        Else
            Dim helpFile As String = Path.GetFileName(HelpFilePath)
            Dim msg As String = "Could not find a " & helpFile & " file in your installation directory."
            System.Media.SystemSounds.Beep.Play()
            MsgBox(msg, vbExclamation, AFTAppName)
        End If

    End Sub

    ' UpFlag = 1 rounds up, UpFlag = -1 rounds down, any other value rounds normally
    Friend Function RoundNumber(Number As Object, UpFlag As Integer, Optional NumSigFigs As Integer = 1)

        ' Returns rounded version of Number
        'If number to be rounded is not numeric then return a zero.
        'If Number=0 then return a zero.
        'return a zero for nan or infinity
        If Not IsNumeric(Number) Then
            ' Non-numeric, zero, NaN and infinite inputs return 0 before the logarithm, which has
            ' no finite value for them.
            Return 0
        Else
            If Number = 0 Then
                Return 0
            Else
                If Double.IsNaN(Number) OrElse Double.IsInfinity(Number) Then
                    Return 0
                End If
            End If
        End If

        Dim coeff As Double
        Dim powten As Double
        Dim sigfigs As Double
        Dim negative = False

        ' The magnitude is rounded and the sign restored afterwards, so rounding up moves away
        ' from zero: -1234 rounds up to -1300.
        If (Number < 0) Then
            negative = True
            Number = Math.Abs(Number)
        End If

        ' Worked example for 1234 at two significant figures: powten 1000, sigfigs 10, coeff
        ' 12.34. Up gives 1300, down gives 1200, and normal gives 1200 because the next digit, 3,
        ' is below 5.
        powten = 10 ^ Int(Math.Log(Number) / Math.Log(10)) ' get power of 10
        sigfigs = 10 ^ (NumSigFigs - 1)

        coeff = (Number / powten) * sigfigs ' Get coefficient of power of ten and multiply by number of significant figures (shift decimal to right)

        If UpFlag = 1 Then ' Round up
            ' A coefficient that is already whole, such as 1200 at two figures, is kept rather
            ' than pushed up.
            If Fix(coeff) - coeff = 0 Then ' if coeff is already integer then leave it alone
                coeff = Fix(coeff) * powten
            Else
                coeff = Fix(coeff + 1) * powten
            End If
        ElseIf UpFlag = -1 Then ' Round down
            coeff = Fix(coeff) * powten
        Else ' Round  (Normal rounding)
            ' Fix(coeff * 10) - Fix(coeff) * 10 is the first dropped digit. For coeff 12.34 it is
            ' 123 - 120 = 3.
            If Fix(coeff * 10) - (Fix(coeff) * 10) < 5 Then
                coeff = Fix(coeff) * powten ' round down
            Else
                coeff = Fix(coeff + 1) * powten ' round up
            End If
        End If

        If (negative) Then
            Return -coeff / sigfigs  ' shift decimal back to left and return as negative
        Else
            Return coeff / sigfigs  ' shift decimal back to left and return as positive
        End If

    End Function

    ''' <summary>
    ''' Chooses a tick-label format from the axis span. Spans of 100000 or more use scientific
    ''' notation, 10 up to that use grouped whole numbers, then one, two or three decimals down to
    ''' 0.01. Anything smaller, including 0 and negatives, uses scientific notation again.
    ''' </summary>
    Friend Function FindAxisNumberFormat(ByVal range As Double) As String

        Select Case range
            Case Is >= 100000
                Return "0.00E+00"
            Case Is >= 10
                Return "###,###,##0"
            Case Is >= 1
                Return "#0.0"
            Case Is >= 0.1
                Return "#0.00"
            Case Is >= 0.01
                Return "#0.000"
            Case Else
                Return "0.00E-00"
        End Select

    End Function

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


End Module
