' Checks a HASP USB licence key through the AKSHASP interop and reports whether a product feature
' may run. LogIntoUSBKey is the main path. It logs into the feature with the vendor code and can
' read the key's XML description for the serial and key type. It then checks the main-memory
' header (data version, active flag, serial checksum pairs), the per-feature version bytes, and an
' encrypted profile compared through DecryptUSBKeyMemory, and maps the resulting error to a
' CopyControl status. Module fields carry state between calls: the serial remembered by the first
' check, the HaspApplication that CheckForKeyInUse and FindKeyFeature rely on, and the logged-in
' handles that LogOutFromUSBKey releases. ShowUSBKeyDiag repeats the early steps to build a
' readable report, and the lookup functions map feature numbers to memory offsets, profile
' strings, names and status text.
Option Strict Off
Option Explicit On

Imports AKSHASP
Imports System.Xml

Module USBKeyMod

    ''' <summary>
    ''' Result codes for a key check, numbered upward from zero in declaration order. LogIntoUSBKey
    ''' hands the chosen member back as a plain Integer through USBKeyErrorCode, and ShowUSBKeyDiag
    ''' uses it to pick the message it shows. Only None, WrongVersion, KeyIDMismatch and InUse get
    ''' their own CopyControl status in LogIntoUSBKey; every other member ends up as cccheckNoToken,
    ''' so a new member added here is reported as a missing token unless that mapping is extended
    ''' too.
    ''' </summary>
    Friend Enum aftHASPErrorEnum
        aftHASPErrorNone = 0
        aftHASPErrorCannotFindKey
        aftHASPErrorLoginFailed
        aftHASPErrorFeatureNotAvailable
        aftHASPErrorWrongVersion
        aftHASPErrorInvalidEncrypt
        aftHASPErrorCannotGetKeyInfo
        aftHASPErrorCannotParseXMLData
        aftHASPErrorKeyIDMismatch
        aftHASPErrorGeneralKeyReading
        aftHASPErrorInactiveKey
        aftHASPErrorAlreadyRunning
        aftHASPErrorKeyIDInvalid
        aftHASPErrorKeyWiped
        aftHASPErrorNoUsers
        aftHASPErrorInUse
        aftHASPErrorNoInteropDLL
    End Enum

    ''' <summary>
    ''' Key kinds derived from the nethasptype and rtc entries of the key's XML description. Max
    ''' (value 0) is a plain stand-alone key and Time a stand-alone key with a real-time clock. The
    ''' three Net members are network keys for 10, 50, or any other user count. Max and Time are
    ''' both counted as a single user when the user count is reported.
    ''' </summary>
    Friend Enum aftHASPKeyType
        aftHASPKeyTypeMax
        aftHASPKeyTypeNet10
        aftHASPKeyTypeNet50
        aftHASPKeyTypeNet250
        aftHASPKeyTypeTime
        ' No key type recorded in the INI file (Get_INI_LastKeyType's -1).
        aftHASPKeyTypeNone = -1
    End Enum

    ''' <summary>
    ''' Feature numbers. Each value is passed unchanged to FromProgNumFeature to choose the key
    ''' feature to log into. It also selects the memory block in GetMemoryOffsetFromApp and the
    ''' profile tag in GetAppEncryptString. In CheckForKeyInUse it fixes the licence-memory byte
    ''' read at (value - 1) * 4. Members are not declared in numeric order, so a new member must be
    ''' given an explicit unused value rather than relying on its position.
    ''' </summary>
    Public Enum aftHASPProdNumEnum
        aftHASPProdNumFathom = 1
        aftHASPProdNumFathomStudent = 2
        aftHASPProdNumArrow = 6
        aftHASPProdNumImpulse = 9
        aftHASPProdNumMercury = 11
        aftHASPProdNumTitan = 16
        aftHASPProdNumXStream = 20
        aftHASPProdNumFthCST = 50
        aftHASPProdNumFthGSC = 51
        aftHASPProdNumFthXTS = 52
        aftHASPProdNumFthSSL = 53
        aftHASPProdNumFthNSL = 54
        aftHASPProdNumFthAPS = 55
        aftHASPProdNumFthANS = 56
        aftHASPProdNumAroCST = 60
        aftHASPProdNumAroGSC = 61
        aftHASPProdNumAroXTS = 62
        aftHASPProdNumAroAPS = 65
        aftHASPProdNumAroANS = 66
        aftHASPProdNumImpSSL = 73
        aftHASPProdNumImpPFA = 74
        aftHASPProdNumChempakData = 10
        aftHASPProdNumCPViewer = 12
        aftHASPProdNumCPAddin = 13
        aftHASPProdNumSteamCalc = 8
        aftHASPProdNumEUS = 7
    End Enum

    ''' <summary>
    ''' Serial read from the key by the last CheckType 0 check of a main application feature. That
    ''' check clears it first and stores the new serial afterwards. Later check types compare
    ''' against it to notice that a different key was plugged in. Zero means nothing is recorded,
    ''' which switches the comparison off.
    ''' </summary>
    Private USBKeyID As Long
    ''' <summary>
    ''' Plays the same role as USBKeyID but only for aftHASPProdNumChempakData, so a data-feature
    ''' check neither overwrites nor is compared with the serial remembered for the application.
    ''' </summary>
    Private USBKeyIDCPData As Long

    ''' <summary>
    ''' Shared HaspApplication. LogIntoUSBKey and ShowUSBKeyDiag each create a new one on entry.
    ''' CheckForKeyInUse and FindKeyFeature use whichever one is current, so they can only run after
    ''' one of those two has set it. LogIntoUSBKey sets it back to Nothing before returning.
    ''' </summary>
    Private haspApp As HaspApplication
    ''' <summary>
    ''' Handle that stays logged in after a successful CheckType 0 check of any feature except the
    ''' data feature. A later check of aftHASPProdNumCPViewer with another check type borrows it
    ''' instead of logging in again, and LogOutFromUSBKey logs out of it.
    ''' </summary>
    Private haspKeyProduct As Hasp
    ''' <summary>
    ''' Handles for the CST, GSC and XTS modules (this field and the next two); LogOutFromUSBKey
    ''' logs out of each one that is not Nothing.
    ''' </summary>
    Private haspKeyCST As Hasp
    Private haspKeyGSC As Hasp
    Private haspKeyXTS As Hasp
    ''' <summary>
    ''' Logged-in handle for the data feature, kept after a successful CheckType 0 check. Other
    ''' check types borrow it for that feature, and LogOutFromUSBKey releases it.
    ''' </summary>
    Private haspKeyChempakData As Hasp

    Friend Sub CheckUSBKey_DEAD(ByVal CheckType As Integer, ByVal FeatureNum As aftHASPProdNumEnum, ByVal ReturnMessage As String, ByVal CheckStatus As CopyControl.cccheckEnum, ByVal USBKeyErrorCode As Integer, ByVal NumNetUsers As Integer, ByVal ProdSerialNum As Long)
        'This is Obsolete now
    End Sub

    ''' <summary>
    ''' CheckType 0 is the full check: it logs in, records the serial, runs the header, tamper and
    ''' blacklist tests and, on success, keeps the handle logged in inside a module field. CheckType
    ''' 2 logs in, runs the checks and logs out at the end whatever the result. Any other CheckType
    ''' does not log in; it borrows the handle kept by an earlier CheckType 0 call, which the code
    ''' picks only for the viewer and data features. Results come back through the ByRef arguments
    ''' CheckStatus, USBKeyErrorCode, KeyType, ReturnMessage and, under LogUsersToFile, NumNetUsers
    ''' and ProdSerialNum.
    ''' </summary>
    Friend Sub LogIntoUSBKey(ByVal CheckType As Integer, ByVal FeatureNum As aftHASPProdNumEnum, ByRef ReturnMessage As String, ByRef CheckStatus As CopyControl.cccheckEnum, ByRef USBKeyErrorCode As Integer, ByRef KeyType As aftHASPKeyType, ByRef NumNetUsers As Integer, ByRef ProdSerialNum As Long, ByVal GetKeyInfo As Boolean)
        '********************************************************************************
        '   Purpose:  This subroutine reads a file from a USB key with protection
        '             by attempting to decrypt its first block of data and matching
        '             the result with an encrypted string.  If the key matches it's
        '             OK to proceed.

        ' Accepts:    CheckType      1 =  called from RegScreen form
        '                            2 =  called from InfoForm form
        '                            3 =  called from RegScreen form to check if in use
        '                            4 =  not used
        '             FeatureNum     aftHASPProdNumEnum numbers
        '             ReturnMessage  string
        '             CheckStatus    Status code of current check:  Uses the CopyControl.cccheckEnum object to report status.
        '             USBKeyErrorCode Error code to be passed back to calling sub:  Uses the values of aftHASPErrorEnum passed as an integer.
        '             NumNetUsers    number of users on a network server key
        '             ProdSerialNum  contains the key serial number.
        '********************************************************************************
        Dim AppVerStr As String
        Dim AppVerVal As Single
        Dim AppNumUsersString As String
        Dim AppFeatureString As String
        Dim ErrFlag As Integer
        Dim ChempakViewerVer As Single
        Dim CheckThisVersion As Single
        Dim TempStr As String
        Dim KeyIDString As String

        Dim haspKey As Hasp = Nothing
        Dim retval As Long
        Dim StartLoc As Long
        Dim DataVers As Integer
        Dim FileNum As Integer
        Dim File As HaspFile
        Dim MemoryML As Long
        Dim VerByteNum As Long
        Dim OKToProceed As Boolean
        Dim AppVerValue As Single
        Dim MAXNumberOfLoginAttempts As Integer
        Dim FeatureError As aftHASPErrorEnum
        Dim Data As HaspData = Nothing
        Dim ReturnString As String
        Dim ReturnError As String
        File = Nothing
        Dim AppVerFraction As Single
        Dim MaxUsers As Integer
        Dim xml As XmlDocument = Nothing
        Dim xmlNodes As XmlNodeList = Nothing
        Dim Legacy As HaspLegacy
        Dim TextBit As String
        Dim Hibit As Integer
        Dim Lobit As Integer
        Dim KeyID As Long
        Dim KeySerialNum As Long

        ' These strings start empty because later steps append to them. The version string in
        ' particular is built by concatenating key bytes onto a two-digit application number.
        AppNumUsersString = ""
        AppFeatureString = ""
        AppVerStr = ""
        ReturnString = ""
        ReturnError = ""
        ' In the compiled program, errors raised by the key library do not stop the routine;
        ' execution moves on to the next statement. Every step below therefore relies on the
        ' OKToProceed and FeatureError flags, not on exceptions, to skip the remaining work.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' CheckType 0 forgets the remembered serial for this feature's group so it can be stored
        ' again from the key. Other check types copy the remembered serial into KeyID for the
        ' mismatch test further down. Features outside both groups leave KeyID at zero, which
        ' disables that test.
        If CheckType = 0 Then
            Select Case FeatureNum
                Case aftHASPProdNumEnum.aftHASPProdNumFathom, aftHASPProdNumEnum.aftHASPProdNumArrow, aftHASPProdNumEnum.aftHASPProdNumEUS, aftHASPProdNumEnum.aftHASPProdNumSteamCalc, aftHASPProdNumEnum.aftHASPProdNumImpulse, aftHASPProdNumEnum.aftHASPProdNumMercury, aftHASPProdNumEnum.aftHASPProdNumCPViewer, aftHASPProdNumEnum.aftHASPProdNumCPAddin, aftHASPProdNumEnum.aftHASPProdNumTitan
                    USBKeyID = 0
                Case aftHASPProdNumEnum.aftHASPProdNumChempakData
                    USBKeyIDCPData = 0
            End Select
        Else
            Select Case FeatureNum
                Case aftHASPProdNumEnum.aftHASPProdNumFathom, aftHASPProdNumEnum.aftHASPProdNumArrow, aftHASPProdNumEnum.aftHASPProdNumEUS, aftHASPProdNumEnum.aftHASPProdNumSteamCalc, aftHASPProdNumEnum.aftHASPProdNumImpulse, aftHASPProdNumEnum.aftHASPProdNumMercury, aftHASPProdNumEnum.aftHASPProdNumCPViewer, aftHASPProdNumEnum.aftHASPProdNumCPAddin, aftHASPProdNumEnum.aftHASPProdNumTitan
                    KeyID = USBKeyID
                Case aftHASPProdNumEnum.aftHASPProdNumChempakData
                    KeyID = USBKeyIDCPData
            End Select
        End If

        FeatureError = aftHASPErrorEnum.aftHASPErrorNone
        MAXNumberOfLoginAttempts = 30
        ReturnMessage = ""

        ' Outside the compiled program, or when a demo mode is set, the key is never touched and
        ' the check reports the token as found straight away.
        If Not EXE_Mode Or DemoType > 0 Then
            CheckStatus = CopyControl.cccheckEnum.cccheckTokenFound
            Exit Sub
        End If

        ' From this point errors are ignored in every mode. CheckStatus starts as no token and is
        ' only reassigned from FeatureError at the end, so any failure between here and there
        ' keeps the negative status.
        On Error Resume Next
        CheckStatus = CopyControl.cccheckEnum.cccheckNoToken
        Err.Clear()
        OKToProceed = True

        ' With DebugTokens on, each step appends a line to Token.dbg. The file number opened here
        ' stays open until the final block closes it, so any new exit path added below has to
        ' close it as well.
        If DebugTokens Then

            FileNum = FreeFile()
            FileOpen(FileNum, BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            Select Case FeatureNum
                Case aftHASPProdNumEnum.aftHASPProdNumFathom, aftHASPProdNumEnum.aftHASPProdNumArrow, aftHASPProdNumEnum.aftHASPProdNumEUS, aftHASPProdNumEnum.aftHASPProdNumSteamCalc, aftHASPProdNumEnum.aftHASPProdNumImpulse, aftHASPProdNumEnum.aftHASPProdNumMercury, aftHASPProdNumEnum.aftHASPProdNumCPViewer, aftHASPProdNumEnum.aftHASPProdNumCPAddin, aftHASPProdNumEnum.aftHASPProdNumTitan
                    PrintLine(FileNum, "===== Looking for the application on a USB Key =====")
                Case aftHASPProdNumEnum.aftHASPProdNumFthCST, aftHASPProdNumEnum.aftHASPProdNumAroCST
                    PrintLine(FileNum, "===== Looking for the CST Module on a USB Key =====")
                Case aftHASPProdNumEnum.aftHASPProdNumFthGSC, aftHASPProdNumEnum.aftHASPProdNumAroGSC
                    PrintLine(FileNum, "===== Looking for the GSC Module on a USB Key =====")
                Case aftHASPProdNumEnum.aftHASPProdNumFthXTS, aftHASPProdNumEnum.aftHASPProdNumAroXTS
                    PrintLine(FileNum, "===== Looking for the XTS Module on a USB Key =====")
                Case aftHASPProdNumEnum.aftHASPProdNumFthSSL
                    PrintLine(FileNum, "===== Looking for the SSL Module on a USB Key =====")
                Case aftHASPProdNumEnum.aftHASPProdNumFthNSL
                    PrintLine(FileNum, "===== Looking for the NSL Module on a USB Key =====")
                Case aftHASPProdNumEnum.aftHASPProdNumChempakData
                    PrintLine(FileNum, "===== Looking for the Chempak data on a USB Key =====")
                Case Else
                    PrintLine(FileNum, "===== Looking for the application on a USB Key =====")
            End Select
            PrintLine(FileNum, "  CheckType   = " & CheckType)
            PrintLine(FileNum, "  FeatureNum  = " & CStr(FeatureNum))
        End If

        ' Initialize object with GUID for new api
        haspApp = New HaspApplication

        OKToProceed = True
        If DebugTokens Then PrintLine(FileNum, "  Looking for feature #" & CStr(FeatureNum) & ".")

        ' CheckType 0 and 2 build a fresh handle for the requested feature and log in with it
        ' below. The other check types instead take the handle stored by an earlier CheckType 0
        ' call; haspKey stays Nothing for any feature other than the viewer or data feature.
        If CheckType = 0 Or CheckType = 2 Then
            ' Point to the feature we want to log into
            Dim _haspFeature As HaspFeature = haspApp.FromProgNumFeature(FeatureNum)
            ' The same option value is used by CheckForKeyInUse and FindKeyFeature. Its return
            ' value is only written to the debug log.
            retval = _haspFeature.SetOptions(8192, 0)

            If DebugTokens Then
                PrintLine(FileNum, "  SetOptions   = " & retval)
            End If

            ' Create the object that is connected to the desired feature
            haspKey = haspApp.Hasp(_haspFeature)

            ' Without a handle the remaining steps are skipped and the result is CannotFindKey.
            If haspKey Is Nothing Then
                If DebugTokens Then PrintLine(FileNum, "  Error setting key to Feature.")
                FeatureError = aftHASPErrorEnum.aftHASPErrorCannotFindKey
                OKToProceed = False
            End If
        Else
            Select Case FeatureNum
                Case aftHASPProdNumEnum.aftHASPProdNumCPViewer
                    haspKey = haspKeyProduct
                Case aftHASPProdNumEnum.aftHASPProdNumChempakData
                    haspKey = haspKeyChempakData
            End Select
        End If

        If CheckType = 0 Or CheckType = 2 Then
            If DebugTokens Then PrintLine(FileNum, "  Logging into the key.")
            ' Log into the selected feature
            retval = haspKey.Login(vendorCode)

            ' Any status other than OK from Login marks the feature as unavailable. StatusCode
            ' turns the numeric status into text for the log.
            If retval <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                If DebugTokens Then PrintLine(FileNum, "  Feature #" & CStr(FeatureNum) & " not available: " & StatusCode(retval))
                FeatureError = aftHASPErrorEnum.aftHASPErrorFeatureNotAvailable
                OKToProceed = False
            Else
                If DebugTokens Then PrintLine(FileNum, "  Feature #" & CStr(FeatureNum) & " OK")
            End If
        Else
            ' A borrowed handle is not logged in again. It must still be logged in from the
            ' earlier CheckType 0 call, otherwise the feature counts as unavailable.
            If Not haspKey.IsLoggedIn Then
                If DebugTokens Then PrintLine(FileNum, "  Feature #" & CStr(FeatureNum) & " not logged in: " & StatusCode(retval))
                FeatureError = aftHASPErrorEnum.aftHASPErrorFeatureNotAvailable
                OKToProceed = False
            End If
        End If

        ' This block runs only when the caller asks for key information. It reads the serial and
        ' key type from the key's XML description and checks the main-memory header. With
        ' GetKeyInfo False the routine goes straight on to the per-feature version and profile
        ' checks.
        If GetKeyInfo Then

            If OKToProceed Then
                If DebugTokens Then PrintLine(FileNum, "  Getting the key information.")
                ' KeyInfo returns the key description as XML text in Data.String, which is parsed
                ' just below.
                Data = haspKey.GetSessionInfo(haspKey.KeyInfo)
                If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Or Data Is Nothing Then
                    If DebugTokens Then PrintLine(FileNum, "  Error getting the key information: " & StatusCode(Data.Status))
                    FeatureError = aftHASPErrorEnum.aftHASPErrorCannotGetKeyInfo
                    OKToProceed = False
                End If
            End If

            If OKToProceed Then
                If DebugTokens Then PrintLine(FileNum, "  Reading the key information.")
                ' read the xml information
                xml = New XmlDocument
                xml.LoadXml(Data.String)

                If DebugTokens Then PrintLine(FileNum, "  Reading the key ID.")
                ' Check Key ID
                xmlNodes = xml.SelectNodes("hasp_info/keyspec/hasp/haspid")
                ' The serial is the first haspid element under hasp_info/keyspec/hasp. If that
                ' element is missing, the XML counts as unparseable and the check fails.
                If xmlNodes Is Nothing Or xmlNodes.Count = 0 Then
                    If DebugTokens Then PrintLine(FileNum, "  Error getting the key ID ")
                    FeatureError = aftHASPErrorEnum.aftHASPErrorCannotParseXMLData
                    OKToProceed = False
                Else
                    ' The serial text goes through CInt, so it has to fit a 32-bit signed integer
                    ' before it is widened into the Long.
                    KeySerialNum = CInt(xmlNodes.Item(0).InnerText)
                    If DebugTokens Then
                        PrintLine(FileNum, "  Read Key ID  = " & KeySerialNum)
                        PrintLine(FileNum, "  Saved Key ID = " & KeyID)
                    End If
                    ' CheckType 0 records the serial for its feature group. Every other check type
                    ' except 2 compares it with the remembered serial and rejects a different key,
                    ' but only when something was remembered (KeyID above zero). CheckType 2
                    ' neither records nor compares.
                    If CheckType = 0 Then
                        Select Case FeatureNum
                            Case aftHASPProdNumEnum.aftHASPProdNumFathom, aftHASPProdNumEnum.aftHASPProdNumArrow, aftHASPProdNumEnum.aftHASPProdNumEUS, aftHASPProdNumEnum.aftHASPProdNumSteamCalc, aftHASPProdNumEnum.aftHASPProdNumImpulse, aftHASPProdNumEnum.aftHASPProdNumMercury, aftHASPProdNumEnum.aftHASPProdNumCPViewer, aftHASPProdNumEnum.aftHASPProdNumCPAddin, aftHASPProdNumEnum.aftHASPProdNumTitan
                                USBKeyID = KeySerialNum
                            Case aftHASPProdNumEnum.aftHASPProdNumChempakData
                                USBKeyIDCPData = KeySerialNum
                        End Select
                    ElseIf CheckType <> 2 Then
                        If KeySerialNum <> KeyID And KeyID > 0 Then
                            FeatureError = aftHASPErrorEnum.aftHASPErrorKeyIDMismatch
                            OKToProceed = False
                        End If
                    End If
                End If
            End If

            If OKToProceed Then
                If DebugTokens Then PrintLine(FileNum, "  Getting the key type.")
                ' nethasptype gives the key's user count: UNLIMITED (any case, trimmed) is treated
                ' as 250, otherwise the text is parsed as a number. A missing entry stops the
                ' checks without setting FeatureError; the summary step later turns that into
                ' GeneralKeyReading.
                xmlNodes = xml.SelectNodes("hasp_info/keyspec/hasp/nethasptype")
                If xmlNodes Is Nothing Or xmlNodes.Count = 0 Then
                    If DebugTokens Then PrintLine(FileNum, "  Error getting the key type ")
                    OKToProceed = False
                Else
                    TextBit = xmlNodes.Item(0).InnerText

                    If ToUpperAFT(TextBit).Trim = "UNLIMITED" Then
                        MaxUsers = 250
                    Else
                        MaxUsers = CInt(TextBit)
                    End If

                    ' Zero users means a stand-alone key. If the capability list has an rtc entry
                    ' it is a time-limited key, otherwise a plain single-user one. Non-zero counts
                    ' map 10 to Net10 and 50 to Net50. Anything else, such as 250 from UNLIMITED
                    ' or a count of 25, maps to Net250.
                    If MaxUsers = 0 Then
                        ' Either RTC key Or network master key
                        xmlNodes = xml.SelectNodes("hasp_info/keyspec/keycaps/rtc")
                        If xmlNodes Is Nothing Or xmlNodes.Count = 0 Then
                            KeyType = aftHASPKeyType.aftHASPKeyTypeMax
                        Else
                            KeyType = aftHASPKeyType.aftHASPKeyTypeTime
                        End If
                    Else
                        If MaxUsers = 10 Then
                            KeyType = aftHASPKeyType.aftHASPKeyTypeNet10
                        ElseIf MaxUsers = 50 Then
                            KeyType = aftHASPKeyType.aftHASPKeyTypeNet50
                        Else
                            KeyType = aftHASPKeyType.aftHASPKeyTypeNet250
                        End If
                    End If
                    If DebugTokens Then
                        Select Case KeyType
                            Case aftHASPKeyType.aftHASPKeyTypeMax
                                PrintLine(FileNum, "  Key Type     = single user stand-alone key")
                            Case aftHASPKeyType.aftHASPKeyTypeTime
                                PrintLine(FileNum, "  Key Type     = time-limited, stand-alone key")
                            Case Else
                                PrintLine(FileNum, "  Key Type     = " & CStr(MaxUsers) & " user network key")
                        End Select
                    End If
                End If
            End If


            If OKToProceed Then
                ' >>  Check USB Key Version
                ' Access the main memory file used to check versions
                File = CType(haspKey, IHasp3).GetFile(&HFFF0)

                ' File &HFFF0 is the memory the debug messages call main memory. It holds the
                ' header bytes read below at positions 0, 2 and 3 to 8, as well as the per-feature
                ' blocks. IsLoggedIn on the file object shows whether it could be opened through
                ' the current login.
                If Not File.IsLoggedIn Then
                    If DebugTokens Then PrintLine(FileNum, "  Failed to get HaspFile object.")
                    FeatureError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                    OKToProceed = False
                End If
            End If
            '
            If OKToProceed Then
                ' Byte 0 is the layout version of the key data; a value of 2 or more enables the
                ' serial checksum test further down. Every position in this module is a byte index
                ' multiplied by the size TypeSize(17) returns, the same addressing used for all
                ' reads and writes.
                MemoryML = 0
                File.FilePos = MemoryML * File.TypeSize(17)
                Data = File.ReadByte()

                If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                    If DebugTokens Then
                        PrintLine(FileNum, "  Error getting byte #" & MemoryML & " from key data version: " & StatusCode(Data.Status))
                    End If
                    FeatureError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                    OKToProceed = False
                Else
                    DataVers = Data.Integer
                    If DebugTokens Then PrintLine(FileNum, "  Key Data     = " & CStr(DataVers))
                End If
            End If
            '
            If OKToProceed Then
                ' Byte 2 is the active flag, and only the value 1 is accepted. Any other value
                ' reports the key as inactive, including the 2 that CheckForInvalidKey writes.
                MemoryML = 2
                File.FilePos = MemoryML * File.TypeSize(17)
                Data = File.ReadByte()
                If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                    If DebugTokens Then PrintLine(FileNum, "  Error getting byte #" & MemoryML & " from active status: " & StatusCode(Data.Status))
                    FeatureError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                    OKToProceed = False
                Else
                    If DebugTokens Then PrintLine(FileNum, "  Key Status   = " & CStr(Data.Integer))
                    If Data.Integer <> 1 Then
                        FeatureError = aftHASPErrorEnum.aftHASPErrorInactiveKey
                        OKToProceed = False
                    End If
                End If
            End If
            '
            If OKToProceed And CheckType = 0 And DataVers >= 2 Then
                ' >>  Check for tampering with Key ID
                KeyIDString = CStr(KeySerialNum)
                ' The serial is written as decimal text, passed through GetCRCValue, made positive
                ' and turned back into digits. The loop peels two digits at a time from the right
                ' and compares the first six pairs with main-memory bytes 3 to 8. For CRC text
                ' 1234567 the pairs are 67, 45, 23 and then the single digit 1, compared with
                ' bytes 3, 4, 5 and 6. The first byte that differs reports KeyIDInvalid and ends
                ' the loop.
                TempStr = CStr(System.Math.Abs(GetCRCValue(KeyIDString)))
                Hibit = 0
                Do Until Len(TempStr) = 0
                    If Len(TempStr) = 1 Then
                        Lobit = CInt(TempStr)
                        TempStr = ""
                    Else
                        Lobit = CInt(Right(TempStr, 2))
                        TempStr = Left(TempStr, Len(TempStr) - 2)
                    End If
                    ' Hibit counts the pairs. Pairs beyond the sixth are consumed without a read,
                    ' so a longer CRC text still ends the loop when the string runs out.
                    Hibit = Hibit + 1
                    If Hibit <= 6 Then
                        MemoryML = 3
                        File.FilePos = (MemoryML + (Hibit - 1)) * File.TypeSize(17)
                        Data = File.ReadByte()
                        If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                            If DebugTokens Then PrintLine(FileNum, "  Error getting byte #" & Hibit & " from KeyID: " & StatusCode(Data.Status))
                            FeatureError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                            OKToProceed = False
                        Else
                            If DebugTokens Then PrintLine(FileNum, "  ID Pair(" & CStr(Hibit) & ")   = " & CStr(Data.Integer) & ", " & CStr(Lobit))
                            If Data.Integer <> Lobit Then
                                FeatureError = aftHASPErrorEnum.aftHASPErrorKeyIDInvalid
                                OKToProceed = False
                            End If
                        End If
                    End If
                    If OKToProceed = False Then
                        Exit Do
                    End If
                Loop
            End If

            ' Only a CheckType 0 check of one of the listed application features hands the key to
            ' CheckForInvalidKey, which looks the serial up in InvalidKeyList. Both Case branches
            ' make the same call; all other features skip the lookup.
            If OKToProceed And CheckType = 0 Then
                Select Case FeatureNum
                    Case aftHASPProdNumEnum.aftHASPProdNumFathom, aftHASPProdNumEnum.aftHASPProdNumArrow, aftHASPProdNumEnum.aftHASPProdNumImpulse, aftHASPProdNumEnum.aftHASPProdNumMercury, aftHASPProdNumEnum.aftHASPProdNumTitan
                        CheckForInvalidKey(haspKey, KeySerialNum, FileNum, OKToProceed)
                    Case aftHASPProdNumEnum.aftHASPProdNumEUS, aftHASPProdNumEnum.aftHASPProdNumSteamCalc, aftHASPProdNumEnum.aftHASPProdNumCPViewer, aftHASPProdNumEnum.aftHASPProdNumCPAddin
                        CheckForInvalidKey(haspKey, KeySerialNum, FileNum, OKToProceed)
                End Select
                If OKToProceed = False Then FeatureError = aftHASPErrorEnum.aftHASPErrorKeyWiped
            End If

            ' clean the XML memory

            xml = Nothing
            If DebugTokens Then PrintLine(FileNum, "  OKToProceed  = " & CStr(OKToProceed))
        End If
        '
        If OKToProceed Then
            ' Main memory is opened again here because the key-information block above may have
            ' been skipped. Both paths leave File pointing at the same memory.
            If DebugTokens Then PrintLine(FileNum, "  Getting version information.")
            ' >>  Check USB Key Version
            ' Get the HaspFile object
            File = CType(haspKey, IHasp3).GetFile(&HFFF0)

            If Not File.IsLoggedIn Then
                If DebugTokens Then PrintLine(FileNum, "  Failed to get HaspFile object main memory.")
                FeatureError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                OKToProceed = False
            End If
        End If

        If OKToProceed Then
            ' Determine the size (in bytes, integer-based) of the file... we'll use
            '   this to determine whether or not we want to operate on this file
            Data = File.FileSize

            ' A failed size query is retried once after Delay(5), and a second failure ends the
            ' check as a read error. The size is not compared with anything; the query only shows
            ' that the file responds.
            If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                ' Try again
                If DebugTokens Then PrintLine(FileNum, "  Failed to determine file size the first time.")
                Data = Nothing
                Delay(5)
                Data = File.FileSize
                If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                    If DebugTokens Then PrintLine(FileNum, "  Failed to determine file size.")
                    FeatureError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                    OKToProceed = False
                End If
            End If
        End If

        If OKToProceed Then
            ' The feature's block offset comes from GetMemoryOffsetFromApp. A feature without an
            ' entry gets 0 and fails here as a read error before any of its bytes are read.
            MemoryML = GetMemoryOffsetFromApp(FeatureNum)
            If DebugTokens Then PrintLine(FileNum, "  Key ML       = " & CStr(MemoryML) & ", " & Hex(MemoryML) & "h")
            If MemoryML = 0 Then
                FeatureError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                OKToProceed = False
            End If
        End If

        ' The version string is a two-digit application number followed by the three characters
        ' stored at the feature's offset, offset + 1 and offset + 2. For application number 1 and
        ' key bytes 0, 7 and comma, the string is 0107,. The data feature uses the fixed prefix 10
        ' and a required version of 1 instead of the running application's values.
        If OKToProceed Then
            Select Case FeatureNum
                Case aftHASPProdNumEnum.aftHASPProdNumChempakData
                    AppNumUsersString = "10"
                    AppVerValue = 1
                Case Else
                    AppNumUsersString = Format(GetAppNumber(), "00")
                    AppVerValue = GetAppVersion("")
            End Select
            For VerByteNum = 1 To 3
                File.FilePos = (MemoryML + (VerByteNum - 1)) * File.TypeSize(17)
                Data = File.ReadByte()
                If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                    If DebugTokens Then
                        PrintLine(FileNum, "  Error getting byte #" & VerByteNum & " from version: " & StatusCode(Data.Status))
                    End If
                    FeatureError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                    OKToProceed = False
                    Exit For
                Else
                    If DebugTokens Then PrintLine(FileNum, "  Ver byte #" & VerByteNum & "  = " & Chr(Data.Long) & ", " & CStr(Data.Long))
                End If
                AppNumUsersString = AppNumUsersString & Chr(Data.Long)
            Next VerByteNum
        End If

        ' A version string of exactly 0107, has its third key byte overwritten with &H30, the
        ' character 0. The local string is changed to match: Left("0107,", 4) & "0" gives 01070.
        ' The version test that follows and any later run therefore see the rewritten value.
        If OKToProceed And AppNumUsersString = "0107," Then
            File.FilePos = (MemoryML + 2) * File.TypeSize(17)
            Dim AFTKeyByteValue As Byte = &H30S
            retval = File.WriteByte(AFTKeyByteValue)
            AppNumUsersString = Left(AppNumUsersString, Len(AppNumUsersString) - 1) & "0"
        End If

        If OKToProceed Then
            ' GetAppVersion converts the built string into the key's version, and 0.001 is added
            ' before comparing with the running version so that equal versions held as Single do
            ' not compare as lower. A lower value calls AutoUpgradeKey, which takes AppVerFraction
            ' ByRef, and then compares again. Only a value that is still lower reports
            ' WrongVersion.
            AppVerFraction = CSng(GetAppVersion(AppNumUsersString) + 0.001)
            If AppVerFraction < AppVerValue Then
                If DebugTokens Then
                    PrintLine(FileNum, "  *** Version Error ***")
                    PrintLine(FileNum, "  AppVerVal    = " & CStr(AppVerFraction))
                    PrintLine(FileNum, "  AppVerStr    = " & AppNumUsersString)
                    PrintLine(FileNum, "  AppVerRun    = " & CStr(AppVerValue))
                End If
                ' The key's version is saved before AutoUpgradeKey can change AppVerFraction. Each
                ' module call below receives a fresh copy of the saved value, because the
                ' parameter is ByRef and one call could otherwise alter the value seen by the
                ' next.
                ChempakViewerVer = AppVerFraction
                AutoUpgradeKey(File, FeatureNum, AppVerFraction, KeySerialNum, FileNum)
                If AppVerFraction < AppVerValue Then
                    FeatureError = aftHASPErrorEnum.aftHASPErrorWrongVersion
                    OKToProceed = False

                Else
                    ' When the main feature passes, the same saved version is offered to
                    ' AutoUpgradeKey for each add-on module of that application, in the order
                    ' listed.
                    If FeatureNum = aftHASPProdNumEnum.aftHASPProdNumFathom Then
                        If DebugTokens Then PrintLine(FileNum, "  Trying to Upgrade Modules")
                        CheckThisVersion = ChempakViewerVer
                        AutoUpgradeKey(File, aftHASPProdNumEnum.aftHASPProdNumFthCST, CheckThisVersion, KeySerialNum, FileNum)
                        CheckThisVersion = ChempakViewerVer
                        AutoUpgradeKey(File, aftHASPProdNumEnum.aftHASPProdNumFthGSC, CheckThisVersion, KeySerialNum, FileNum)
                        CheckThisVersion = ChempakViewerVer
                        AutoUpgradeKey(File, aftHASPProdNumEnum.aftHASPProdNumFthXTS, CheckThisVersion, KeySerialNum, FileNum)
                        CheckThisVersion = ChempakViewerVer
                        AutoUpgradeKey(File, aftHASPProdNumEnum.aftHASPProdNumFthSSL, CheckThisVersion, KeySerialNum, FileNum)
                        CheckThisVersion = ChempakViewerVer
                        AutoUpgradeKey(File, aftHASPProdNumEnum.aftHASPProdNumFthNSL, CheckThisVersion, KeySerialNum, FileNum)
                    ElseIf FeatureNum = aftHASPProdNumEnum.aftHASPProdNumArrow Then
                        If DebugTokens Then PrintLine(FileNum, "  Trying to Upgrade Modules")
                        CheckThisVersion = ChempakViewerVer
                        AutoUpgradeKey(File, aftHASPProdNumEnum.aftHASPProdNumAroCST, CheckThisVersion, KeySerialNum, FileNum)
                        CheckThisVersion = ChempakViewerVer
                        AutoUpgradeKey(File, aftHASPProdNumEnum.aftHASPProdNumAroGSC, CheckThisVersion, KeySerialNum, FileNum)
                    End If
                End If
            End If
        End If
        '
        If OKToProceed Then
            If DebugTokens Then PrintLine(FileNum, "  Getting encrypted information.")
            ' >>  Access the file with the encrypted data
            StartLoc = MemoryML + 10
            ' The expected profile is the feature's three-letter tag plus three characters of the
            ' running version. DecryptUSBKeyMemory compares it with the encrypted bytes stored ten
            ' bytes past the feature's offset, just after the version bytes.
            TempStr = GetAppEncryptString(FeatureNum)
            DecryptUSBKeyMemory(StartLoc, TempStr, haspKey, File, ReturnString, ReturnError)
            If Len(ReturnError) > 0 Then
                ' Try again
                If AppVerFraction > AppVerValue Then
                    TempStr = Left(TempStr, 3) & Right(AppNumUsersString, 3)
                    DecryptUSBKeyMemory(StartLoc, TempStr, haspKey, File, ReturnString, ReturnError)
                    If DebugTokens And Len(ReturnError) = 0 Then PrintLine(FileNum, "  Profile for higher version.")
                End If
            End If
            If Len(ReturnError) > 0 Then
                If DebugTokens Then
                    PrintLine(FileNum, "  Error - Encryption profile invalid.")
                    PrintLine(FileNum, "  ReturnError = " & ReturnError)
                End If
                FeatureError = aftHASPErrorEnum.aftHASPErrorInvalidEncrypt
                OKToProceed = False
            Else
                If DebugTokens Then PrintLine(FileNum, "  Encryption profile matches.")
            End If
        End If
        '
        If OKToProceed And CheckType = 0 And GetKeyInfo Then
            ' Stand-alone and time keys count as one user. Network keys read maxlogins from the
            ' session XML. A failed session query sets MaxUsers to -1, and a missing entry sets it
            ' to 1.
            If KeyType = aftHASPKeyType.aftHASPKeyTypeMax Or KeyType = aftHASPKeyType.aftHASPKeyTypeTime Then
                MaxUsers = 1
                If DebugTokens Then
                    PrintLine(FileNum, "  Max Users    = " & CStr(MaxUsers) & "  (stand-alone)")
                End If
            Else
                'session  info
                Data = haspKey.GetSessionInfo(haspKey.SessionInfo)
                If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Or Data Is Nothing Then
                    MaxUsers = -1
                    If DebugTokens Then PrintLine(FileNum, "  Error getting Max Users")
                Else
                    ' read the xml information
                    xml = New XmlDocument
                    xml.LoadXml(Data.String)

                    ' Check Max Users
                    xmlNodes = xml.SelectNodes("hasp_info/feature/maxlogins")
                    If xmlNodes Is Nothing Or xmlNodes.Count = 0 Then
                        MaxUsers = 1
                        If DebugTokens Then PrintLine(FileNum, "  Max Users    = " & CStr(MaxUsers) & "  (error)")
                    Else
                        MaxUsers = CInt(xmlNodes.Item(0).InnerText)
                        If DebugTokens Then PrintLine(FileNum, "  Max Users    = " & CStr(MaxUsers) & "  (network)")
                    End If
                    ' When the key exposes the legacy interface, its idle time is set to
                    ' USBNetworkIdleTimeMin through that interface. A non-zero return changes only
                    ' the debug message; the check still passes.
                    If haspKey.HasLegacy Then
                        Legacy = CType(haspKey.GetLegacy, HaspLegacy)
                        If Legacy Is Nothing Then
                            If DebugTokens Then PrintLine(FileNum, "  Legacy Obj   = Failed")
                        Else
                            If Not Legacy.IsLoggedIn Then
                                If DebugTokens Then PrintLine(FileNum, "  Legacy Obj   = Not Logged in")
                            Else
                                'instantaneous reset of idle
                                retval = Legacy.SetIdleTime(USBNetworkIdleTimeMin)
                                If retval <> 0 Then
                                    If DebugTokens Then PrintLine(FileNum, "  Legacy Obj   = OK")
                                    If DebugTokens Then PrintLine(FileNum, "  Idletime Set = Failed")
                                Else
                                    If DebugTokens Then PrintLine(FileNum, "  Legacy Obj   = OK")
                                    If DebugTokens Then PrintLine(FileNum, "  Idletime Set = " & CStr(USBNetworkIdleTimeMin))
                                End If
                            End If
                        End If
                    Else
                        If DebugTokens Then PrintLine(FileNum, "  Legacy Obj   = False")
                    End If
                End If
            End If
        End If
        '
        If OKToProceed And GetKeyInfo Then
            ' A single-user stand-alone key checked with CheckType 0 for a main application allows
            ' one running copy. If IsPrevAppRunning finds another copy, the user is told and
            ' AlreadyRunning is reported, although OKToProceed stays True.
            If KeyType = aftHASPKeyType.aftHASPKeyTypeMax And CheckType = 0 And FeatureError = aftHASPErrorEnum.aftHASPErrorNone Then
                Select Case FeatureNum
                    Case aftHASPProdNumEnum.aftHASPProdNumFathom, aftHASPProdNumEnum.aftHASPProdNumArrow, aftHASPProdNumEnum.aftHASPProdNumImpulse, aftHASPProdNumEnum.aftHASPProdNumMercury, aftHASPProdNumEnum.aftHASPProdNumTitan
                        ' >>  only want to run one session at a time
                        If IsPrevAppRunning() Then
                            MsgBox("Another instance of " & AFTAppName & " is running. Only one can be run with an USB key.", MsgBoxStyle.Exclamation, AFTAppName)
                            FeatureError = aftHASPErrorEnum.aftHASPErrorAlreadyRunning
                        End If
                End Select
            End If

            ' For network keys whose feature was unavailable, CheckForKeyInUse reads the version
            ' and licence count stored on the key, so that a full key can be reported as InUse
            ' rather than missing. A count of 0 means no users and 255 means no licence. Otherwise
            ' the stored version has to reach the running version less 0.001 (or 1 for the data
            ' feature) to count as in use.
            If KeyType <> aftHASPKeyType.aftHASPKeyTypeMax And KeyType <> aftHASPKeyType.aftHASPKeyTypeTime And (CheckType = 0 Or CheckType = 2) And FeatureError = aftHASPErrorEnum.aftHASPErrorFeatureNotAvailable Then
                If DebugTokens Then PrintLine(FileNum, "  Checkin In Use Status")
                CheckForKeyInUse(FeatureNum, AppNumUsersString, AppFeatureString, AppVerStr, ErrFlag)
                If ErrFlag = 0 Then
                    If CInteger(AppVerStr) = 0 Then
                        If DebugTokens Then PrintLine(FileNum, "  No users found on the key")
                    ElseIf CInteger(AppVerStr) = 255 Then
                        If DebugTokens Then PrintLine(FileNum, "  No license found on the key")
                    Else
                        AppVerVal = CSingle(CDecimalRead(AppNumUsersString), False, False)
                        If FeatureNum = aftHASPProdNumEnum.aftHASPProdNumChempakData Then
                            If AppVerVal >= 1 Then
                                FeatureError = aftHASPErrorEnum.aftHASPErrorInUse
                            End If
                        ElseIf AppVerVal >= GetAppVersion("") - 0.001 Then
                            FeatureError = aftHASPErrorEnum.aftHASPErrorInUse
                        End If
                        If DebugTokens Then
                            PrintLine(FileNum, "  Num Users    = " & AppVerStr)
                            PrintLine(FileNum, "  Ver String   = " & AppNumUsersString)
                            PrintLine(FileNum, "  Ver Value    = " & CStr(AppVerVal))
                            PrintLine(FileNum, "  FeatureError = " & CStr(FeatureError))
                        End If
                    End If
                Else
                    If DebugTokens Then PrintLine(FileNum, "  In Use Error = " & CStr(ErrFlag))
                End If
            End If
        ElseIf OKToProceed = False And FeatureError = aftHASPErrorEnum.aftHASPErrorNone Then
            ' A stop that did not set its own error, such as a missing key-type entry, is reported
            ' as a general read error, so a failed check never returns None.
            FeatureError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
        End If
        '
        If FeatureError = aftHASPErrorEnum.aftHASPErrorNone And CheckType = 0 Then
            ' After a clean CheckType 0 check the handle stays logged in. It is kept in
            ' haspKeyChempakData or haspKeyProduct for borrowed checks and for LogOutFromUSBKey.
            ' CheckType 2 logs out whatever the result, and a failed CheckType 0 logs out as well.
            ' Other check types leave the borrowed handle as it is.
            Select Case FeatureNum
                Case aftHASPProdNumEnum.aftHASPProdNumChempakData
                    haspKeyChempakData = haspKey
                Case Else
                    haspKeyProduct = haspKey
            End Select
        ElseIf CheckType = 2 Then
            retval = haspKey.Logout()
            If DebugTokens Then
                If retval = 0 Then
                    PrintLine(FileNum, "Logout of feature OK")
                Else
                    PrintLine(FileNum, "Logout of feature ERROR = " & CStr(retval))
                End If
            End If
        ElseIf CheckType = 0 Then
            retval = haspKey.Logout
        End If
        '
        If FeatureError = aftHASPErrorEnum.aftHASPErrorNone Then
            ' Only four errors have their own status; every other error, AlreadyRunning and
            ' InvalidEncrypt included, becomes cccheckNoToken. Only InUse fills ReturnMessage; in
            ' every other case it stays empty.
            CheckStatus = CopyControl.cccheckEnum.cccheckTokenFound
        ElseIf FeatureError = aftHASPErrorEnum.aftHASPErrorWrongVersion Then
            CheckStatus = CopyControl.cccheckEnum.cccheckWrongVersion
        ElseIf FeatureError = aftHASPErrorEnum.aftHASPErrorKeyIDMismatch Then
            CheckStatus = CopyControl.cccheckEnum.cccheckUSBKeyChanged
        ElseIf FeatureError = aftHASPErrorEnum.aftHASPErrorInUse Then
            CheckStatus = CopyControl.cccheckEnum.cccheckExceededUsers
            ReturnMessage = "A USB key could be found but all licenses may be in use. Please try again later."
        Else
            CheckStatus = CopyControl.cccheckEnum.cccheckNoToken
        End If

        USBKeyErrorCode = CInt(FeatureError)
        If DebugTokens Then
            PrintLine(FileNum, "  OKToProceed  = " & CStr(OKToProceed))
            PrintLine(FileNum, "  FeatureError = " & CStr(FeatureError))
            PrintLine(FileNum, "  Returning CheckStatus = " & CStr(CInt(CheckStatus)))
            FileClose(FileNum)
        End If

        ' The user count and serial are returned only for a successful CheckType 0 check with
        ' LogUsersToFile set; otherwise the caller's values are left unchanged.
        If LogUsersToFile And CheckType = 0 And CheckStatus = CopyControl.cccheckEnum.cccheckTokenFound Then
            NumNetUsers = MaxUsers
            ProdSerialNum = KeySerialNum
        End If

        ' clean up the object variables
        haspKey = Nothing
        haspKey = Nothing
        File = Nothing
        Data = Nothing

        xml = Nothing
        ' Once haspApp is dropped here, CheckForKeyInUse and FindKeyFeature need a new one from
        ' the next LogIntoUSBKey or ShowUSBKeyDiag call.
        haspApp = Nothing

    End Sub

    ''' <summary>
    ''' Opens its own handle on feature 0 with a fresh Login. It then reads the version bytes for
    ''' FeatureNum from main memory and the licence-count byte from the &amp;HFFF2 memory. ErrFlag
    ''' values 1 to 6 mark which step failed, and every failure jumps to the cleanup label, so the
    ''' later reads are skipped.
    ''' </summary>
    Private Sub CheckForKeyInUse(ByVal FeatureNum As aftHASPProdNumEnum, ByRef AppVersionString As String, ByVal AppFeatureString As String, ByVal AppNumUsersString As String, ByVal ErrFlag As Integer)
        ' here we want to look  at a special location on  the key  by looking for the users in use.
        Dim TempStr As String
        Dim keyFile As HaspFile
        Dim haspFeat As HaspFeature
        Dim MemoryML As Long
        Dim VerByteNum As Integer
        Dim haspKey As Hasp
        Dim retval As Long
        Dim Data As HaspData = Nothing
        Dim Value As Integer

        ErrFlag = 0
        AppVersionString = ""
        ' Feature 0 is requested here rather than FeatureNum. haspApp must already have been
        ' created by the caller.
        haspFeat = haspApp.FromProgNumFeature(0)

        'Find the Key (should already Have Been done ?)
        retval = haspFeat.SetOptions(8192, 0)
        haspKey = haspApp.Hasp(haspFeat)

        'login to read version information
        retval = haspKey.Login(vendorCode)
        If retval <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
            ErrFlag = 1
            GoTo CheckForKeyInUseCleanup
        End If

        ' Access the memory file used to check versions
        keyFile = CType(haspKey, IHasp3).GetFile(&HFFF0)

        If Not keyFile.IsLoggedIn Then
            ErrFlag = 2
            GoTo CheckForKeyInUseCleanup
        End If

        Data = keyFile.FileSize
        If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
            ErrFlag = 3
            GoTo CheckForKeyInUseCleanup
        End If

        ' This is the same per-feature offset the login check uses. For an unmapped feature the
        ' offset is 0, so the reads below start at the header bytes.
        MemoryML = GetMemoryOffsetFromApp(FeatureNum)

        AppVersionString = ""
        TempStr = ""
        For VerByteNum = 1 To 5
            keyFile.FilePos = (MemoryML + (VerByteNum - 1)) * keyFile.TypeSize(17)
            Data = keyFile.ReadByte()
            If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                ErrFlag = 4
                GoTo CheckForKeyInUseCleanup
            Else
                ' Bytes 1 to 3 become a dotted version text. A leading character 0 (code 48) is
                ' dropped and a dot is added after byte 2, so bytes 0, 7, 5 give 7.5 and bytes 1,
                ' 2, 5 give 12.5. A zero third byte clears the text. Bytes 4 and 5 are digit
                ' characters read into Value as tens and units.
                If VerByteNum <= 3 Then
                    TempStr = TempStr & Chr(Data.Long)
                    If VerByteNum = 1 And Data.Integer = 48 Then
                        'do nothing if the lower order byte is a 0 for 1st digit of version
                    Else
                        AppVersionString = AppVersionString & Chr(Data.Long)
                    End If
                    If VerByteNum = 2 Then
                        AppVersionString = AppVersionString & "."
                    End If
                    If VerByteNum = 3 And Data.Long = 0 Then
                        AppVersionString = "" 'Unlimited key
                    End If
                ElseIf VerByteNum = 4 Or VerByteNum = 5 Then
                    If VerByteNum = 4 Then
                        If Data.Long = 0 Then
                            Value = 0
                        Else
                            Value = Int(Chr(Data.Long)) * 10
                        End If
                    Else
                        If Data.Long = 0 Then
                            Value = 0
                        Else
                            Value = Value + Int(Chr(Data.Long))
                        End If
                    End If
                End If
            End If
        Next VerByteNum
        AppNumUsersString = "unknown"
        ' The licence count for a feature sits in the &HFFF2 memory at (FeatureNum - 1) * 4, so
        ' feature 9 reads byte 32. Counts outside 1 to 254 become 0, which covers both an empty
        ' byte and 255.
        MemoryML = (FeatureNum - 1) * 4
        keyFile = CType(haspKey, IHasp3).GetFile(&HFFF2)

        If Not keyFile.IsLoggedIn Then
            ErrFlag = 5
            GoTo CheckForKeyInUseCleanup
        End If
        keyFile.FilePos = MemoryML * keyFile.TypeSize(17)
        Data = keyFile.ReadByte()
        If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
            ErrFlag = 6
            GoTo CheckForKeyInUseCleanup
        Else
            If Data.Long > 254 Or Data.Long < 1 Then
                AppNumUsersString = CStr(0)
            Else
                AppNumUsersString = CStr(Data.Long)
            End If
        End If

' Every exit, whether normal or through GoTo, passes through here so that the local references are
' released.
CheckForKeyInUseCleanup:

        haspKey = Nothing
        keyFile = Nothing
        Data = Nothing
        haspFeat = Nothing
    End Sub

    Private Sub AutoUpgradeKey(ByVal file As HaspFile, ByVal FeatureNum As aftHASPProdNumEnum, ByRef AppVerValue As Single, ByVal LocalKeyID As Long, ByVal FileNum As Integer)
        Dim MemoryML As Integer
        Dim Data As Byte()
        Dim Locked As Boolean
        ReDim Data(5)
        MemoryML = 0
        Locked = False
        If Not Locked Then
            Return
        End If

    End Sub

    ''' <summary>
    ''' Looks the serial up with InvalidKeyList and, for a listed key, overwrites the key's memory
    ''' so that later checks fail. The active flag at main byte 2 becomes 2, main bytes 16 to 1263
    ''' become 0, and licence bytes 0 to 447 become 255. An unlisted serial returns at once without
    ''' touching the key. Write failures are only logged, and the loops continue to their end.
    ''' </summary>
    Private Sub CheckForInvalidKey(ByVal LocalKey As Hasp, ByVal CheckID As Long, ByVal FileNum As Integer, ByVal OKToProceed As Boolean)
        'This will over write some memory WARNING WARNING
        Dim memoryML As Long
        Dim File As HaspFile
        Dim MainMemStart As Long
        Dim MainMemEnd As Long
        Dim LicenseMemStart As Long
        Dim LicenseMemEnd As Long
        Dim Value As Byte
        Dim BytesWritten As Long
        Dim InvalidKey As Boolean

        InvalidKey = InvalidKeyList(CheckID)
        If InvalidKey = False Then Exit Sub

        OKToProceed = False

        If DebugTokens Then PrintLine(FileNum, "  KeyID On List= " & CStr(CheckID))

        ' Main Memory Write of zeros
        File = CType(LocalKey, IHasp3).GetFile(&HFFF0)

        memoryML = 2
        File.FilePos = memoryML * File.TypeSize(17)
        If Not File.IsLoggedIn Then
            If DebugTokens Then
                PrintLine(FileNum, "  Is Logged In = False")
                Exit Sub
            End If
        End If

        ' Writing 2 into the active flag is what makes the status test in LogIntoUSBKey and
        ' ShowUSBKeyDiag report the key as inactive from then on.
        Value = 2
        BytesWritten = File.WriteByte(Value)
        If BytesWritten <> 0 Then
            If DebugTokens Then PrintLine(FileNum, "  Error writing status.")
        End If

        ' The end bound is 2047 - 768 - 16 = 1263. The loop therefore zeroes 1248 bytes starting
        ' at offset 16, where the first per-feature block begins, and leaves header bytes 0 to 15
        ' as they were.
        MainMemStart = 16
        MainMemEnd = 2047 - 768 - MainMemStart
        For memoryML = MainMemStart To MainMemEnd
            ' >>  set File Pointer to desired location
            File.FilePos = memoryML * File.TypeSize(17)

            ' >>  write the data
            Value = 0
            BytesWritten = File.WriteByte(Value)

            ' >>  check for errors
            If BytesWritten <> 0 Then
                If DebugTokens Then PrintLine(FileNum, "  Error main at byte #" & CStr(memoryML))
            End If
        Next memoryML
        ' clean up File reference
        File = Nothing

        '  License memory write of ones
        File = CType(LocalKey, IHasp3).GetFile(&HFFF2)

        ' Licence positions 0 to 767 - 320 = 447 are filled with 255, a value CheckForKeyInUse
        ' reads back as a count of 0.
        LicenseMemStart = 0
        LicenseMemEnd = 767 - 320

        If Not File.IsLoggedIn Then
            If DebugTokens Then
                PrintLine(FileNum, "  License Is Logged In = False")
                Exit Sub
            End If
        End If

        For memoryML = LicenseMemStart To LicenseMemEnd
            File.FilePos = memoryML * File.TypeSize(17)
            Value = 255
            BytesWritten = File.WriteByte(Value)
            If BytesWritten <> 0 Then
                If DebugTokens Then PrintLine(FileNum, "  Error main at byte #" & CStr(memoryML))
            End If
        Next memoryML

        ' clean up File reference
        File = Nothing
    End Sub

    ''' <summary>
    ''' Decrypts each stored entry with Crypt and the key from GetKey(1), and stops at the LASTKEY
    ''' sentinel. An entry is accepted only if the CRC of its decrypted text equals the number
    ''' decrypted from the matching check entry with GetKey(2). The result is True when an accepted
    ''' entry equals CheckKeyID. The arrays run from 0 to 10, and index 0 is never read.
    ''' </summary>
    Private Function InvalidKeyList(ByVal CheckKeyID As Long) As Boolean
        Dim KeyListNum As Long
        Dim MaxKeyListItems As Long
        Dim DLLKeyListItems() As String
        Dim DLLSerialChkItems() As String
        Dim CheckSerial As Long
        Dim ValidKey As Long
        Dim ValidSerial As Long
        Dim TempStr As String
        Dim ReturnValue As Boolean
        'Will keep list of invalid keys with key hidden

        ReturnValue = False
        ' Both arrays and the loop bound take their size from MaxKeyListItems, so more entries
        ' need a larger value here.
        MaxKeyListItems = 10
        ReDim DLLKeyListItems(MaxKeyListItems)
        ReDim DLLSerialChkItems(MaxKeyListItems)

        DLLKeyListItems(1) = "A29D9787F965C2B7ADB3"
        DLLSerialChkItems(1) = "E75EE671C292A9B0A3B584DA"
        DLLKeyListItems(2) = "B8BFAAB5A186E555C2A3"
        DLLSerialChkItems(2) = "3E2038 75DF5401F1D3D1C37"
        DLLKeyListItems(3) = "ED69D847C755D744303F"
        DLLSerialChkItems(3) = "18 E2931 45EFC5CC49E"
        DLLKeyListItems(4) = "282F20 67DE04ACF4421"
        DLLSerialChkItems(4) = "61D964F54A1B203A3A 559"
        DLLKeyListItems(5) = "4E3121 E79FA69D3482A19"
        DLLSerialChkItems(5) = "FB62FE41112D A2C2936 7"
        DLLKeyListItems(6) = "4B3223 C 262C1B8ABB7A9"
        DLLSerialChkItems(6) = "67DF7FD86BFA4215 252"
        DLLKeyListItems(7) = "CBB2AC88FE62CB4EC757CB"
        DLLSerialChkItems(7) = "5EDB64F64EE677C3BE87D0"
        DLLKeyListItems(8) = "8AF56ACC472B 670E7483E"
        DLLSerialChkItems(8) = "5ACC94A6BB8BADB0ABB58BD8"
        DLLKeyListItems(9) = "63DB482D26 26BEC65CEB9"
        DLLSerialChkItems(9) = "40263E1B33 158E553EC73C3"
        DLLKeyListItems(10) = "142E2A2A39D14EE9"
        DLLSerialChkItems(10) = "302F36 450E274CA49"

        For KeyListNum = 1 To MaxKeyListItems
            TempStr = Crypt("D", GetKey(1), DLLKeyListItems(KeyListNum))
            If TempStr = "LASTKEY" Then Exit For
            ValidKey = CLong(TempStr, False)
            ValidSerial = GetCRCValue(TempStr)
            TempStr = Crypt("D", GetKey(2), DLLSerialChkItems(KeyListNum))
            CheckSerial = CLong(TempStr, False)
            ' The CRC comparison rejects an entry whose two halves do not belong together. Such a
            ' pair is skipped, never counted as a match.
            If ValidSerial = CheckSerial Then
                If ValidKey = CheckKeyID Then
                    ReturnValue = True
                    Exit For
                End If
            End If
        Next KeyListNum
        InvalidKeyList = ReturnValue
    End Function


    ''' <summary>
    ''' Runs the read-only subset of the login checks on the default feature and records each step
    ''' as a line of DiagStr, keeping the latest error in USBKeyErrorCode. It then inspects
    ''' nethasp.ini for the server settings. It picks a user message from the error and the ini
    ''' findings, shows the message and details in an InfoForm, and finally says the program will
    ''' shut down. Key steps are gated by OKToProceed, so the report stops at the first failing one,
    ''' but the ini inspection runs in every case.
    ''' </summary>
    Friend Sub ShowUSBKeyDiag(ByVal FeatureNum As aftHASPProdNumEnum, ByVal USBKeyType As aftHASPKeyType)
        Dim retval As Long
        Dim FileNum As Integer
        Dim MemoryML As Long
        Dim DataVers As Integer
        Dim File As HaspFile
        Dim Data As HaspData = Nothing
        Dim haspKey As Hasp = Nothing
        File = Nothing
        Dim AppVerVal As Single
        Dim RunningAppVer As Single
        Dim AppNumUsersString As String = ""
        Dim AppFeatureString As String = ""
        Dim AppVerStr As String = ""
        Dim InUseErrFlag As Integer
        Dim ErrFlag As Integer
        Dim AKSHASPDLLPath As String
        Dim OKToProceed As Boolean
        Dim xml As XmlDocument = Nothing
        Dim xmlNodes As XmlNodeList = Nothing
        Dim ConfigDataString As String
        Dim RetStr As New System.Text.StringBuilder(128)
        Dim sValue As String
        Dim NH_TCPIP As String
        Dim Addr1 As String
        Dim strtmp As String
        Dim ConfigInd As Long
        Dim DiagStr As String
        Dim USBKeyErrorCode As aftHASPErrorEnum

        On Error Resume Next
        DiagStr = ""

        OKToProceed = True
        USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorNone
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        If DebugTokens Then

            FileNum = FreeFile()
            FileOpen(FileNum, BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)

            PrintLine(FileNum, "===== USB Key Diagnostic Checks =====")
        End If

        ' Initialize object with GUID for new api
        haspApp = New HaspApplication

        ' The report starts with the application's version string, and each step appends a line
        ' after it.
        DiagStr = Version.GetAppVersionString(0)

        If OKToProceed Then
            ' The interop assembly has to be present in the application folder; without it no key
            ' step is attempted, and NoInteropDLL falls through to the generic message.
            If Not FileExists(BuildFilePath("Interop.AKSHASP.dll", 1, 0)) Then
                DiagStr = DiagStr & vbNewLine & "Could not find the file: Interop.AKSHASP.dll"
                USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorNoInteropDLL
                OKToProceed = False
            End If
        End If

        If OKToProceed Then
            ' ProgNumDefaultFeature is used here instead of FeatureNum; FeatureNum is only passed
            ' on to CheckForKeyInUse further down.
            haspKey = haspApp.Hasp(haspApp.ProgNumDefaultFeature)
            If haspKey Is Nothing Then
                DiagStr = DiagStr & "There was an error setting the key object."
                USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorCannotFindKey
                OKToProceed = False
            Else
                DiagStr = DiagStr & "Successfully set the key object."
            End If
        End If

        If OKToProceed Then
            retval = haspKey.Login(vendorCode)
            If retval <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                DiagStr = DiagStr & vbNewLine & "There was an error logging into the key: " & StatusCode(retval)
                USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorLoginFailed
                OKToProceed = False
            Else
                DiagStr = DiagStr & vbNewLine & "Successfully logged into the key."
            End If
        End If

        If OKToProceed Then
            Data = haspKey.GetSessionInfo(haspKey.KeyInfo)
            If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Or Data Is Nothing Then
                DiagStr = DiagStr & vbNewLine & "Error getting the key information: " & StatusCode(Data.Status)
                USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorCannotGetKeyInfo
                OKToProceed = False
            Else
                DiagStr = DiagStr & vbNewLine & "Successfully obtained key information."
            End If
        End If
        '  read the xml information
        If OKToProceed Then
            DiagStr = DiagStr & vbNewLine & "Parsing the key information."
            xml = New XmlDocument
            xml.LoadXml(Data.String)
            If xml Is Nothing Then
                DiagStr = DiagStr & vbNewLine & "XML document is empty."
                USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorCannotParseXMLData
                OKToProceed = False
            End If
        End If

        If OKToProceed Then
            DiagStr = DiagStr & vbNewLine & "Getting the key ID."
            xmlNodes = xml.SelectNodes("hasp_info/keyspec/hasp/haspid")
            ' A missing serial stops the remaining key steps but sets no error code. Unless an
            ' earlier step set one, the generic message is chosen later.
            If xmlNodes Is Nothing Or xmlNodes.Count = 0 Then
                DiagStr = DiagStr & vbNewLine & "Retry getting the key ID."
                OKToProceed = False
            Else
                DiagStr = DiagStr & vbNewLine & "Key ID = " & xmlNodes.Item(0).InnerText
            End If
        End If

        If OKToProceed Then
            File = CType(haspKey, IHasp3).GetFile(&HFFF0)

            If Not File.IsLoggedIn Then
                DiagStr = DiagStr & vbNewLine & "There was an error finding the main memory."
                USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                OKToProceed = False
            End If
        End If

        If OKToProceed Then
            MemoryML = 0
            File.FilePos = MemoryML * File.TypeSize(17)
            Data = File.ReadByte
            If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                DiagStr = DiagStr & vbNewLine & "There was an error getting the data version on the key."
                USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                OKToProceed = False
            Else
                DataVers = Data.Integer
                DiagStr = DiagStr & vbNewLine & "The data version on the key is " & DataVers & "."
            End If
        End If

        If OKToProceed Then
            '  read status block to check if the key has been idled or wiped
            MemoryML = 2
            File.FilePos = MemoryML * File.TypeSize(17)
            Data = File.ReadByte
            If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                DiagStr = DiagStr & vbNewLine & "There was an error getting the status flag."
                USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                OKToProceed = False
            ElseIf Data.Integer <> 1 Then
                DiagStr = DiagStr & vbNewLine & "The key status is INACTIVE (" & Data.Integer & ")."
                USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorInactiveKey
                OKToProceed = False
            Else
                DiagStr = DiagStr & vbNewLine & "The key status is ACTIVE."
            End If
        End If
        ' The default-feature session is logged out before CheckForKeyInUse, which opens and logs
        ' into a handle of its own.
        haspKey.Logout()
        haspKey = Nothing
        If OKToProceed Then
            DiagStr = DiagStr & vbNewLine & "Checking if the key is being used."
            ' The key's version text is compared with the running version less 0.001, and a lower
            ' value means a key for an older version. A zero user count on a stand-alone key is
            ' accepted. Otherwise 0 or 255 means no licences, and any other count with a current
            ' version is reported as all licences in use.
            CheckForKeyInUse(FeatureNum, AppNumUsersString, AppFeatureString, AppVerStr, InUseErrFlag)
            If InUseErrFlag <> 0 Then
                DiagStr = DiagStr & vbNewLine & "Returned error = " & CStr(InUseErrFlag)
            Else
                DiagStr = DiagStr & vbNewLine & "Found version number " & AppNumUsersString

                AppVerVal = CSingle(CDecimalRead(AppNumUsersString), False, False)
                RunningAppVer = GetAppVersion("")
                DiagStr = DiagStr & vbNewLine & "Converted version number " & CStr(AppVerVal)
                DiagStr = DiagStr & vbNewLine & "Running version number " & CStr(RunningAppVer)
                If AppVerVal < RunningAppVer - 0.001 Then
                    DiagStr = DiagStr & vbNewLine & "The key is for a previous version of the application."
                    USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorWrongVersion
                ElseIf CInt(AppVerStr) = 0 And USBKeyType = aftHASPKeyType.aftHASPKeyTypeMax Then
                    DiagStr = DiagStr & vbNewLine & "This is a stand-alone key with one user."
                Else
                    If CInt(AppVerStr) = 0 Or CInt(AppVerStr) = 255 Then
                        DiagStr = DiagStr & vbNewLine & "The key does not have any users licensed."
                        USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorNoUsers
                    Else
                        If AppVerVal >= RunningAppVer - 0.001 Then
                            DiagStr = DiagStr & vbNewLine & "There are " & CInt(AppVerStr) & " users licensed."
                            If USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorNone Then
                                DiagStr = DiagStr & vbNewLine & "It appears that all licenses are being used."
                                USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorInUse
                            End If
                        Else
                            DiagStr = DiagStr & vbNewLine & "The key is for a previous version of the application."
                            USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorWrongVersion
                        End If
                    End If
                End If
            End If
        End If
        'Checking for the Network Hasp.ini file
        ErrFlag = 0
        ' ErrFlag records what the ini inspection found, for the message below: 1 missing file, 2
        ' no address, 3 placeholder address, 4 both name and address set, 5 name longer than seven
        ' characters.
        ConfigDataString = EMPTY_VALUE
        sValue = EMPTY_VALUE
        AKSHASPDLLPath = BuildFilePath("nethasp.ini", 1, 0)
        If Not FileExists(AKSHASPDLLPath) Then
            DiagStr = DiagStr & vbNewLine & "The NetHasp.ini file does not exist in the application folder."
            ErrFlag = 1
        Else
            DiagStr = DiagStr & vbNewLine & "The NetHasp.ini file was found in the application folder."
            NH_TCPIP = "NH_TCPIP"
            Addr1 = "NH_SERVER_ADDR"
            strtmp = "0.0.0.0"
            retval = GetPrivateProfileString(NH_TCPIP, Addr1, strtmp, RetStr, RetStr.Capacity, AKSHASPDLLPath)
            If Left(RetStr.ToString, 7) = "0.0.0.0" Then
                DiagStr = DiagStr & vbNewLine & "Could not find the server IP address in the NetHasp.ini file."
                ErrFlag = 2
            ElseIf Left(RetStr.ToString, 7) = "<Addr1>" Then
                DiagStr = DiagStr & vbNewLine & "The server IP address is not set in the NetHasp.ini file."
                ErrFlag = 3
            Else
                ConfigInd = 1
                ' The value goes through GetStringData twice, with the first result becoming the
                ' input to the second. The trimmed final text is reported as the address and also
                ' decides the both-set test below.
                GetStringData(RetStr.ToString, CInt(ConfigInd), 1, ConfigDataString, InUseErrFlag)
                RetStr.Clear()
                RetStr.Append(ConfigDataString)
                ConfigInd = 1
                GetStringData(RetStr.ToString, CInt(ConfigInd), 2, ConfigDataString, InUseErrFlag)
                ConfigDataString = Trim(ConfigDataString)
                DiagStr = DiagStr & vbNewLine & "The server IP address is set to " & ConfigDataString & " in the NetHasp.ini file."
            End If
            strtmp = "NH_TCPIP"
            Addr1 = "NH_SERVER_NAME"
            NH_TCPIP = "EMPTY"
            ' The server name uses EMPTY as its default so that an absent entry is skipped
            ' silently. A name is flagged only when an address was also found or when it is longer
            ' than seven characters.
            retval = GetPrivateProfileString(strtmp, Addr1, NH_TCPIP, RetStr, RetStr.Capacity, AKSHASPDLLPath)
            If Left(RetStr.ToString, 5) = "EMPTY" Then
                'do nothing
            ElseIf Left(RetStr.ToString, 7) = "<Addr1>" Then
                'do nothing
            Else
                ConfigInd = 1
                GetStringData(RetStr.ToString, CInt(ConfigInd), 1, sValue, InUseErrFlag)
                RetStr.Clear()
                RetStr.Append(sValue)
                ConfigInd = 1
                GetStringData(RetStr.ToString, CInt(ConfigInd), 2, sValue, InUseErrFlag)
                sValue = Trim(sValue)
                DiagStr = DiagStr & vbNewLine & "The server name is set to " & sValue & " in the NetHasp.ini file."
                If Not EmptyString(ConfigDataString) Then
                    DiagStr = DiagStr & vbNewLine & "Both the server name and IP address should NOT be set in the NetHasp.ini file."
                    DiagStr = DiagStr & vbNewLine & "It is recommended to only use the IP address."
                    ErrFlag = 4
                ElseIf Len(sValue) > 7 Then
                    DiagStr = DiagStr & vbNewLine & "The server name is more than 7 characters."
                    ErrFlag = 5
                End If
            End If
        End If

        If DebugTokens Then
            PrintLine(FileNum, DiagStr)
        End If

        Dim MsgBoxStr As Object
        ' The first matching error decides the message. Only the key-not-found case appends the
        ' ini findings, together with guidance on drivers and the licence manager.
        If USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorInUse Then
            MsgBoxStr = "A USB key was found but it appears that all licenses are being used. Please try again later."
        ElseIf USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorWrongVersion Then
            MsgBoxStr = "A USB key was found but it is for a previous version."
        ElseIf USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorCannotFindKey Or USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorLoginFailed Then
            MsgBoxStr = "*** A USB key could not be found. ***"
            MsgBoxStr = MsgBoxStr & vbNewLine & "Make sure that the key is attached and the drivers have been installed."
            MsgBoxStr = MsgBoxStr & vbNewLine
            MsgBoxStr = MsgBoxStr & vbNewLine & "If you are using a network-based USB key then check that the license manager has been"
            MsgBoxStr = MsgBoxStr & vbNewLine & "installed and is running. Also, if the clients are on a different subnet than the server then"
            MsgBoxStr = MsgBoxStr & vbNewLine & "the server's IP address must be added to the NetHasp.ini file in the application folder."
            If ErrFlag = 1 Then
                MsgBoxStr = MsgBoxStr & vbNewLine & "The NetHasp.ini file was not found in the application folder."
            ElseIf ErrFlag = 2 Or ErrFlag = 3 Then
                MsgBoxStr = MsgBoxStr & vbNewLine & "The server's IP address was not set in the NetHasp.ini file located in the application folder."
            ElseIf ErrFlag = 4 Then
                MsgBoxStr = MsgBoxStr & vbNewLine & "Both the server's IP address and name were set in the NetHasp.ini file located in the application folder."
                MsgBoxStr = MsgBoxStr & vbNewLine & "It is recommended to only use the IP address."
            ElseIf ErrFlag = 5 Then
                MsgBoxStr = MsgBoxStr & vbNewLine & "The server name is more than 7 characters in the NetHasp.ini file located in the application folder."
            End If
            MsgBoxStr = MsgBoxStr & vbNewLine
            MsgBoxStr = MsgBoxStr & vbNewLine & "Drivers and the License Manager can be installed by running the CopyProtection setup"
            MsgBoxStr = MsgBoxStr & vbNewLine & "from the CD or downloaded from http://www.vendor.example/customer/download.php."
            MsgBoxStr = MsgBoxStr & vbNewLine
            MsgBoxStr = MsgBoxStr & vbNewLine & "Additional information can be found in the HASP_USB_KEY_GUIDE.pdf usually located in"
            MsgBoxStr = MsgBoxStr & vbNewLine & "the Northwind Products folder or downloaded from http://www.vendor.example/usb.php."
        ElseIf USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorInactiveKey Then
            MsgBoxStr = "A USB key was found but it is inactive."
            MsgBoxStr = MsgBoxStr & vbNewLine & "Please contact Northwind Engineering Software at support@vendor.example or 555-010-0000."
        ElseIf USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorNoUsers Then
            MsgBoxStr = "A USB key was found but there are no licenses for this application on the key."
        ElseIf USBKeyErrorCode = aftHASPErrorEnum.aftHASPErrorCannotParseXMLData Then
            MsgBoxStr = "A USB key was found but there was a problem getting the XML key information."
            MsgBoxStr = MsgBoxStr & vbNewLine & vbNewLine & "Make sure the following DLLs are registered in the Windows\System32 folder using regsvr32:"
            MsgBoxStr = MsgBoxStr & vbNewLine & "   msxml.dll"
            MsgBoxStr = MsgBoxStr & vbNewLine & "   msxml2.dll"
            MsgBoxStr = MsgBoxStr & vbNewLine & "   msxml3.dll"
            MsgBoxStr = MsgBoxStr & vbNewLine & "   msxml4.dll"
        Else
            MsgBoxStr = "A USB key was found but there was a problem getting information from the key."
        End If
        ' The summary message goes ahead of the step-by-step details, separated by a rule line, so
        ' the InfoForm list shows it first.
        DiagStr = MsgBoxStr & vbNewLine & vbNewLine & "========================================" & vbNewLine & "Diagnostic Details" & vbNewLine & vbNewLine & DiagStr

        System.Windows.Forms.Cursor.Current = Cursors.Default

        ' The loading form is closed before the report dialog opens.
        LoadingForm.Close()

        If DebugTokens Then
            PrintLine(FileNum, " " & MsgBoxStr)
            PrintLine(FileNum, "Message given: " & MsgBoxStr)
            PrintLine(FileNum, "===== Done With USB Key Diagnostic Checks =====")
            FileClose(FileNum)
        End If

        Dim InfForm As InfoForm
        InfForm = New InfoForm
        With InfForm
            .HelpTopic = 0
            .Text = "USB Key Diagnostics"
            .LBL_Header.Text = ""
            AddStringArrayToListBox(.LST_Info, DiagStr, True)
            .ShowFormCenterScreen()
            .HideHelp()
            .ShowData()
            .ShowDialog()
        End With
        ' This routine only shows the message; it makes no shutdown call of its own.
        MsgBox(AFTAppName & " will now shut down.", MsgBoxStyle.Critical, AFTAppName)
    End Sub

    ''' <summary>
    ''' Logs into FeatureNum on the shared haspApp, which must already exist. It runs the version
    ''' and encrypted-profile checks of LogIntoUSBKey without the key-information and header steps,
    ''' then reads the network user count. On CheckType 0 the handle is stored in haspKeyProduct or
    ''' haspKeyChempakData.
    ''' </summary>
    Private Sub FindKeyFeature(ByVal CheckType As Integer, ByVal FeatureNum As aftHASPProdNumEnum, ByVal FileNum As Integer, ByVal LocalKeyType As aftHASPKeyType, ByVal LocalNumUsers As Integer, ByVal FeatureError As aftHASPErrorEnum)
        Dim AppNum As String = ""
        Dim KeyString As String
        Dim retval As Long
        Dim StartLoc As Long
        Dim File As HaspFile = Nothing
        Dim MemoryML As Long
        Dim VerByteNum As Integer
        Dim OKToProceed As Boolean
        Dim AppVerValue As Single
        Dim Data As HaspData = Nothing
        Dim ReturnString As String = ""
        Dim ReturnError As String
        Dim AppVerFraction As Single
        Dim xml As XmlDocument = Nothing
        Dim xmlNodes As XmlNodeList = Nothing

        ReturnError = ""
        If EXE_Mode Then
            On Error Resume Next
        End If

        OKToProceed = True

        If DebugTokens Then PrintLine(FileNum, "  Looking for feature #" & CStr(FeatureNum) & ".")

        Dim _haspFeature As HaspFeature = haspApp.FromProgNumFeature(FeatureNum)
        retval = _haspFeature.SetOptions(8192, 0)

        If DebugTokens Then PrintLine(FileNum, "  SetOptions = " & CStr(retval))
        Dim haspKey As Hasp = haspApp.Hasp(_haspFeature)

        ' The handle is stored before Login is attempted, so a failed login still leaves it in the
        ' module field.
        If CheckType = 0 Then
            Select Case FeatureNum
                Case aftHASPProdNumEnum.aftHASPProdNumChempakData
                    haspKeyChempakData = haspKey
                Case Else
                    haspKeyProduct = haspKey
            End Select
        End If
        retval = haspKey.Login(vendorCode)
        If retval <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
            If DebugTokens Then PrintLine(FileNum, "  Feature #" & CStr(FeatureNum) & " not available: " & StatusCode(retval))
            FeatureError = aftHASPErrorEnum.aftHASPErrorFeatureNotAvailable
            OKToProceed = False
        Else
            If DebugTokens Then PrintLine(FileNum, "  Feature #" & CStr(FeatureNum) & " OK")
        End If

        If OKToProceed = True Then
            If DebugTokens Then PrintLine(FileNum, "  Getting version information.")
            ' >>  Check USB Key Version
            ' Get the HaspFile object
            File = CType(haspKey, IHasp3).GetFile(&HFFF0)

            If Not File.IsLoggedIn Then
                If DebugTokens Then PrintLine(FileNum, "  Failed to get HaspFile object.")
                FeatureError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                OKToProceed = False
            End If
        End If

        If OKToProceed = True Then
            Data = File.FileSize
            If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                If DebugTokens Then PrintLine(FileNum, "  Failed to determine file size.")
                FeatureError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                OKToProceed = False
            End If
        End If
        '
        If OKToProceed Then
            MemoryML = GetMemoryOffsetFromApp(FeatureNum)
            If DebugTokens Then PrintLine(FileNum, "  Key ML          = " & CStr(MemoryML) & ", " & Hex(MemoryML) & "h")
            If MemoryML = 0 Then
                FeatureError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                OKToProceed = False
            End If
        End If
        '
        If OKToProceed = True Then
            Select Case FeatureNum
                Case aftHASPProdNumEnum.aftHASPProdNumChempakData
                    AppNum = "10"
                    AppVerValue = 1
                Case Else
                    AppNum = Format(GetAppNumber(), "00")
                    AppVerValue = GetAppVersion("")
            End Select
            For VerByteNum = 1 To 3
                File.FilePos = (MemoryML + (VerByteNum - 1)) * File.TypeSize(17)
                Data = File.ReadByte
                If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                    If DebugTokens Then PrintLine(FileNum, "  Error getting byte #" & VerByteNum & " from version.")
                    FeatureError = aftHASPErrorEnum.aftHASPErrorGeneralKeyReading
                    OKToProceed = False
                    Exit For
                Else
                    If DebugTokens Then PrintLine(FileNum, "  Version byte #" & VerByteNum & " = " & Chr(Data.Long) & ", " & CStr(Data.Long))
                End If
                AppNum = AppNum & Chr(Data.Long)
            Next VerByteNum
        End If

        'This done on the main code to read the version needed on the KEY
        If OKToProceed = True Then
            ' Same comparison as in LogIntoUSBKey, with 0.001 added to the key's version, but a
            ' lower version fails immediately with no upgrade attempt.
            AppVerFraction = CSng(GetAppVersion(AppNum) + 0.001)
            If AppVerFraction < AppVerValue Then
                If DebugTokens Then
                    PrintLine(FileNum, "  Version Error")
                    PrintLine(FileNum, "  AppVersionVal = " & CStr(AppVerFraction))
                    PrintLine(FileNum, "  AppVersionStr = " & AppNum)
                    PrintLine(FileNum, "  GetAppVersion = " & CStr(AppVerValue))
                End If
                FeatureError = aftHASPErrorEnum.aftHASPErrorWrongVersion
                OKToProceed = False
            End If
        End If

        If OKToProceed = True Then
            If DebugTokens Then PrintLine(FileNum, "  Getting encrypted information.")
            '>>  Access the file with the encrypted data
            StartLoc = MemoryML + 10
            KeyString = GetAppEncryptString(FeatureNum)
            DecryptUSBKeyMemory(StartLoc, KeyString, haspKey, File, ReturnString, ReturnError)
            If Len(ReturnError) > 0 Then
                ' Try again
                If AppVerFraction > AppVerValue Then
                    KeyString = Left(KeyString, 3) & Right(AppNum, 3)
                    DecryptUSBKeyMemory(StartLoc, KeyString, haspKey, File, ReturnString, ReturnError)
                    If DebugTokens And Len(ReturnError) = 0 Then PrintLine(FileNum, "  Profile for higher version.")
                End If
            End If
            If Len(ReturnError) > 0 Then
                If DebugTokens Then
                    PrintLine(FileNum, "  Error - Encryption profile invalid.")
                    PrintLine(FileNum, "  ReturnError = " & ReturnError)
                End If
                FeatureError = aftHASPErrorEnum.aftHASPErrorInvalidEncrypt
                OKToProceed = False
            Else
                If DebugTokens Then PrintLine(FileNum, "  Encryption profile matches.")

            End If
        End If

        ' Unlike LogIntoUSBKey, the user count is read whenever CheckType is 0, even if an earlier
        ' step failed.
        If CheckType = 0 Then
            If LocalKeyType = aftHASPKeyType.aftHASPKeyTypeMax Or LocalKeyType = aftHASPKeyType.aftHASPKeyTypeTime Then
                LocalNumUsers = 1
                If DebugTokens Then PrintLine(FileNum, "  Max Users   = " & CStr(LocalNumUsers) & "  (stand-alone)")
            Else
                'session  info
                Data = haspKey.GetSessionInfo(haspKey.SessionInfo)
                If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Or Data Is Nothing Then
                    LocalNumUsers = -1
                    If DebugTokens Then PrintLine(FileNum, "  Error getting Max Users")
                Else
                    ' read the xml information
                    xml = New XmlDocument
                    xml.LoadXml(Data.String)
                    ' Check Max Users
                    xmlNodes = xml.SelectNodes("hasp_info/feature/maxlogins")
                    If xmlNodes Is Nothing Or xmlNodes.Count = 0 Then
                        LocalNumUsers = 1
                        If DebugTokens Then PrintLine(FileNum, "  Max Users   = " & CStr(LocalNumUsers) & "  (error)")
                    Else
                        LocalNumUsers = CInt(xmlNodes.Item(0).InnerText)
                        If DebugTokens Then PrintLine(FileNum, "  Max Users   = " & CStr(LocalNumUsers) & "  (network)")
                    End If
                End If
            End If
        End If

        haspKey = Nothing

        File = Nothing

        Data = Nothing

        xml = Nothing
    End Sub

    ''' <summary>
    ''' Builds the plain text that a feature's key block must encrypt to: a three-letter tag
    ''' followed by three characters of AppVersion starting at the third. For an AppVersion of 1.234
    ''' the suffix is 234. Features without a tag, such as the SSL and NSL modules, get only the
    ''' version characters.
    ''' </summary>
    Private Function GetAppEncryptString(ByVal AppNum As aftHASPProdNumEnum) As String
        Dim AppName As String = ""
        Dim VersionString As String
        Select Case AppNum
            Case aftHASPProdNumEnum.aftHASPProdNumFathom
                AppName = "Fth"
            Case aftHASPProdNumEnum.aftHASPProdNumFthCST
                AppName = "FCS"
            Case aftHASPProdNumEnum.aftHASPProdNumFthGSC
                AppName = "FGS"
            Case aftHASPProdNumEnum.aftHASPProdNumFthXTS
                AppName = "FXT"
            Case aftHASPProdNumEnum.aftHASPProdNumArrow
                AppName = "Aro"
            Case aftHASPProdNumEnum.aftHASPProdNumAroCST
                AppName = "ACS"
            Case aftHASPProdNumEnum.aftHASPProdNumAroGSC
                AppName = "AGS"
            Case aftHASPProdNumEnum.aftHASPProdNumAroXTS
                AppName = "AXT"
            Case aftHASPProdNumEnum.aftHASPProdNumImpulse
                AppName = "Imp"
            Case aftHASPProdNumEnum.aftHASPProdNumMercury
                AppName = "Mrc"
            Case aftHASPProdNumEnum.aftHASPProdNumTitan
                AppName = "Ttn"
            Case aftHASPProdNumEnum.aftHASPProdNumChempakData
                AppName = "Cpk"
            Case aftHASPProdNumEnum.aftHASPProdNumCPViewer
                AppName = "Cpv"
            Case aftHASPProdNumEnum.aftHASPProdNumCPAddin
                AppName = "Cpa"
            Case aftHASPProdNumEnum.aftHASPProdNumSteamCalc
                AppName = "Stm"
            Case aftHASPProdNumEnum.aftHASPProdNumEUS
                AppName = "EUS"
        End Select
        ' The data feature always uses the fixed suffix 010, so its profile does not change with
        ' the application version.
        If AppNum = aftHASPProdNumEnum.aftHASPProdNumChempakData Then
            VersionString = "010"
        Else
            VersionString = Mid(AppVersion, 3, 3)
        End If
        GetAppEncryptString = AppName & VersionString
    End Function

    ''' <summary>
    ''' Confirms the key holds the expected profile. The text's bytes, padded with spaces, are
    ''' encrypted by the key itself, and the first Len(EncryptString) bytes of the result must equal
    ''' the bytes stored in file from StartLoc onward. The collection is then decrypted back into
    ''' text. A failing step ends the routine at once with text in ReturnError naming the step or
    ''' byte position.
    ''' </summary>
    Private Sub DecryptUSBKeyMemory(ByVal StartLoc As Long, ByVal EncryptString As String, ByVal Key As Hasp, ByVal file As HaspFile, ByVal ReturnString As String, ByVal ReturnError As String)
        Dim DataByte As Long
        Dim memoryML As Long
        Dim Data As HaspData = Nothing
        Dim retval As Long
        Dim haspApp As HaspApplication
        Dim Collection As HaspCollection

        ReturnError = ""
        ReturnString = ""
        '''*******************************************************************************
        '''Fill the data array to send to the key for decryption
        '''*******************************************************************************
        DataByte = Len(EncryptString)
        ' Create a new haspApp object
        haspApp = New HaspApplication

        ' Get a new hasp collection object.
        Collection = haspApp.Collection

        If Collection Is Nothing Then
            ReturnError = "Failed to get HaspCollection object"
            Exit Sub
        End If

        ' Now empty the current collection object
        With Collection
            ' The collection is cleared first so that only this text's bytes are encrypted; each
            ' character is added as a single byte through AscB.
            .Clear()

            ' set up the data used to decrypt and send it to the key
            For memoryML = 1 To DataByte
                .Add(AscB(CChar(Mid(EncryptString, CInt(memoryML), 1))))
            Next memoryML
        End With

        ' verify we have at least 16 bytes.
        If (Collection.Count < 16) Then
            ' The text is padded to 16 bytes because the key rejects shorter buffers (status 8 in
            ' StatusCode); a six-character profile gets ten spaces. Only the first DataByte bytes
            ' are compared later, so the padding never has to match anything on the key.
            For memoryML = Collection.Count + 1 To 16
                Collection.Add(AscB(" "c))
            Next memoryML
        End If

        retval = Key.Encrypt(Collection)
        If retval <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
            ReturnError = "Error encrypting key information: " & StatusCode(retval)
            Exit Sub
        End If

        ' Verify against encrypted data in key
        For memoryML = 0 To DataByte - 1
            ' Encrypted byte i is compared with stored byte StartLoc + i; for StartLoc 26 and a
            ' six-byte profile, stored bytes 26 to 31 are read.
            file.FilePos = (StartLoc + memoryML) * file.TypeSize(17)
            Data = file.ReadByte
            If Data.Status <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                ReturnError = "Error getting byte #" & memoryML
                Exit Sub
            End If
            If Collection.Item(CInt(memoryML)) <> Data.Byte Then
                ReturnError = "Key string fails to match @ pos " & memoryML
                Exit Sub
            End If
        Next memoryML

        ' Decrypt and send back the information
        retval = Key.Decrypt(Collection)
        If retval <> HASPXMLApiStatusEnum.HASP_STATUS_OK Then
            ReturnError = "Error decrypting key information: " & StatusCode(retval)
            Exit Sub
        End If

        ReturnString = ""
        ' Only the original length is rebuilt, so the padding added before encryption is dropped.
        For memoryML = 0 To DataByte - 1
            ReturnString = ReturnString & Chr(CInt(Collection.Item(CInt(memoryML))))
        Next memoryML

        haspApp = Nothing
        Collection = Nothing
        Data = Nothing
    End Sub

    ''' <summary>
    ''' Each offset starts a block holding three version bytes, then two digit bytes read by
    ''' CheckForKeyInUse, then the encrypted profile from offset + 10. Main features lie between 16
    ''' and 256 and add-on modules between 800 and 992. Any feature not listed returns 0, which
    ''' LogIntoUSBKey and FindKeyFeature treat as a read error.
    ''' </summary>
    Private Function GetMemoryOffsetFromApp(ByVal AppNum As aftHASPProdNumEnum) As Long
        '*******************************************************************************
        ' This will tell us where in the memory to look for the encrypted string.
        '*******************************************************************************

        Select Case AppNum
            Case aftHASPProdNumEnum.aftHASPProdNumFathom
                'Encryption Location
                GetMemoryOffsetFromApp = 16
            Case aftHASPProdNumEnum.aftHASPProdNumFthCST
                'Encryption Location
                GetMemoryOffsetFromApp = 800
            Case aftHASPProdNumEnum.aftHASPProdNumFthGSC
                'Encryption Location
                GetMemoryOffsetFromApp = 816
            Case aftHASPProdNumEnum.aftHASPProdNumFthXTS
                'Encryption Location
                GetMemoryOffsetFromApp = 832
            Case aftHASPProdNumEnum.aftHASPProdNumArrow
                'Encryption Location
                GetMemoryOffsetFromApp = 96
            Case aftHASPProdNumEnum.aftHASPProdNumAroCST
                'Encryption Location
                GetMemoryOffsetFromApp = 960
            Case aftHASPProdNumEnum.aftHASPProdNumAroGSC
                'Encryption Location
                GetMemoryOffsetFromApp = 976
            Case aftHASPProdNumEnum.aftHASPProdNumAroXTS
                'Encryption Location
                GetMemoryOffsetFromApp = 992
            Case aftHASPProdNumEnum.aftHASPProdNumImpulse
                'Encryption Location
                GetMemoryOffsetFromApp = 144
            Case aftHASPProdNumEnum.aftHASPProdNumMercury
                'Encryption Location
                GetMemoryOffsetFromApp = 176
            Case aftHASPProdNumEnum.aftHASPProdNumTitan
                'Encryption Location
                GetMemoryOffsetFromApp = 256
            Case aftHASPProdNumEnum.aftHASPProdNumChempakData
                'Encryption Location
                GetMemoryOffsetFromApp = 160
            Case aftHASPProdNumEnum.aftHASPProdNumCPViewer
                'Encryption Location
                GetMemoryOffsetFromApp = 192
            Case aftHASPProdNumEnum.aftHASPProdNumCPAddin
                'Encryption Location
                GetMemoryOffsetFromApp = 208
            Case aftHASPProdNumEnum.aftHASPProdNumSteamCalc
                'Encryption Location
                GetMemoryOffsetFromApp = 128
            Case aftHASPProdNumEnum.aftHASPProdNumEUS
                'Encryption Location
                GetMemoryOffsetFromApp = 112
            Case Else
                GetMemoryOffsetFromApp = 0
        End Select
    End Function

    ''' <summary>
    ''' Releases every feature handle the module still holds. Each handle that is not Nothing is
    ''' logged out in turn, and a failed logout only changes the debug log line.
    ''' </summary>
    Friend Sub LogOutFromUSBKey()
        Dim FileNum As Integer
        Dim retval As Long

        If DebugTokens Then
            FileNum = FreeFile()
            FileOpen(FileNum, BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            PrintLine(FileNum, "===== Logging Out of the USB Key =====")
        End If

        If Not haspKeyProduct Is Nothing Then
            retval = haspKeyProduct.Logout()
            If DebugTokens Then
                If retval = HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                    PrintLine(FileNum, "Logout of application OK")
                Else
                    PrintLine(FileNum, "Logout of application ERROR = " & CStr(retval))
                End If
            End If
        End If

        If Not haspKeyCST Is Nothing Then
            retval = haspKeyCST.Logout
            If DebugTokens Then
                If retval = HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                    PrintLine(FileNum, "Logout of CST module OK")
                Else
                    PrintLine(FileNum, "Logout of CST module ERROR = " & CStr(retval))
                End If
            End If
        End If

        If Not haspKeyGSC Is Nothing Then
            retval = haspKeyGSC.Logout
            If DebugTokens Then
                If retval = HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                    PrintLine(FileNum, "Logout of GSC module OK")
                Else
                    PrintLine(FileNum, "Logout of GSC module ERROR = " & CStr(retval))
                End If
            End If
        End If

        If Not haspKeyXTS Is Nothing Then
            retval = haspKeyXTS.Logout
            If DebugTokens Then
                If retval = HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                    PrintLine(FileNum, "Logout of XTS module OK")
                Else
                    PrintLine(FileNum, "Logout of XTS module ERROR = " & CStr(retval))
                End If
            End If
        End If

        If Not haspKeyChempakData Is Nothing Then
            retval = haspKeyChempakData.Logout
            If DebugTokens Then
                If retval = HASPXMLApiStatusEnum.HASP_STATUS_OK Then
                    PrintLine(FileNum, "Logout of Chempak Data OK")
                Else
                    PrintLine(FileNum, "Logout of Chempak Data ERROR = " & CStr(retval))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns a HASP status number into text for logs and diagnostics. A number without an entry
    ''' gives Unknown Status followed by the number as Str formats it, which adds a leading space
    ''' for positive values: 42 gives Unknown Status ( 42).
    ''' </summary>
    Private Function StatusCode(ByVal Status As Long) As String
        StatusCode = ""
        Select Case Status
            Case 0
                StatusCode = "Success (haspStatusOk)."
            Case 1
                StatusCode = "Invalid memory address (haspStatusInvalidAddress)."
            Case 2
                StatusCode = "Unknown/invalid feature id option (haspStatusInvalidFeature)."
            Case 3
                StatusCode = "Memory allocation failed (haspStatusEnoughMemory)."
            Case 4
                StatusCode = "Too many open features (haspStatusManyOpenFeatures)."
            Case 5
                StatusCode = "Feature access denied (haspStatusAccessDenied)."
            Case 6
                StatusCode = "Incompatible feature (haspStatusIncompatibleFeature)."
            Case 7
                StatusCode = "Container not found (haspStatusContainerNotFound)."
            Case 8
                StatusCode = "En-/decryption length too short (haspStatusBufferTooShort)."
            Case 9
                StatusCode = "Invalid handle (haspStatusInvalidHandle)."
            Case 10
                StatusCode = "Invalid file id / memory descriptor (haspStatusInvalidFile)."
            Case 11
                StatusCode = "Driver or support daemon version too old (haspStatusDriverTooOld)."
            Case 12
                StatusCode = "Real time support not available (haspStatusNoTime)."
            Case 13
                StatusCode = "Generic error from host system call (haspStatusSystemError)."
            Case 14
                StatusCode = "Hardware key driver not found (haspStatusDriverNotFound)."
            Case 15
                StatusCode = "Unrecognized info format (haspStatusInvalidFormat)."
            Case 16
                StatusCode = "Request not supported (haspStatusRequestNotSupported)."
            Case 17
                StatusCode = "Invalid update object (haspStatusInvalidUpdateObject)."
            Case 18
                StatusCode = "Key with requested id was not found (haspStatusKeyIdNotFound)."
            Case 19
                StatusCode = "Update data consistency check failed (haspStatusInvalidUpdateData)."
            Case 20
                StatusCode = "Update not supported by this key (haspStatusUpdateNotSupported)."
            Case 21
                StatusCode = "Update counter mismatch (haspStatusInvalidUpdateCounter)."
            Case 22
                StatusCode = "Invalid vendor code (haspStatusInvalidVendorCode)."
            Case 23
                StatusCode = "Requested encryption algorithm not supported (haspStatusEncryptionNotSupported)."
            Case 24
                StatusCode = "Invalid date / time (haspStatusInvalidTime)."
            Case 25
                StatusCode = "Clock out of power (haspStatusNoBatteryPower)."
            Case 26
                StatusCode = "Update requested ack., but no area to return it (haspStatusUpdateNoACK)."
            Case 27
                StatusCode = "Terminal services (remote terminal) detected (haspStatusTerminalServiceDetected)."
            Case 28
                StatusCode = "Feature type not implemented (haspStatusFeatureNotImplemented)."
            Case 29
                StatusCode = "Unknown algorithm (haspStatusUnknownAlgorithm)."
            Case 30
                StatusCode = "Signature check failed (haspStatusInvalidSignature)."
            Case 31
                StatusCode = "Feature not found (haspStatusFeatureNotFound)."
            Case 32
                StatusCode = "Trace log is not enabled (haspStatusNoLog)."
            Case 500
                StatusCode = "Calling invalid object (haspStatusInvalidObject)."
            Case 501
                StatusCode = "A parameter is invalid (haspStatusInvalidParameter)."
            Case 502
                StatusCode = "Already logged in (haspStatusAlreadyLoggedIn)."
            Case 503
                StatusCode = "Already logged out (haspStatusAlreadyLoggedOut)."
            Case 525
                StatusCode = "Unable to excecute/complete the operation (haspStatusOperationFailed)."
            Case 600
                StatusCode = "No classic memory extension block available (haspStatusNoExtensionBlock)."
            Case 650
                StatusCode = "Invalid port type (haspStatusInvalidPortType)."
            Case 651
                StatusCode = "Invalid port (haspStatusInvalidPort)."
            Case 698
                StatusCode = "Capability isn't available (haspStatusNotImplemented)."
            Case 699
                StatusCode = "Internal API error (haspStatusInternalError)."
        End Select
        If Len(StatusCode) = 0 Then
            StatusCode = "Unknown Status (" & Str(Status) & ")."
        End If
    End Function

    ''' <summary>
    ''' The vendor code passed to every Login in this module. It is held in a Static local and
    ''' reassigned on every read, so each call returns the same text.
    ''' </summary>
    Private ReadOnly Property vendorCode() As String
        Get
            Static vendor_code As String

            vendor_code = "<HASP_VENDOR_CODE>"

            vendorCode = vendor_code
        End Get
    End Property

    ''' <summary>
    ''' Display name for a feature number, covering every member of aftHASPProdNumEnum; any other
    ''' value gives N/A. AppNum is passed ByRef but is only read.
    ''' </summary>
    Friend Function GetNameFromApp(ByRef AppNum As aftHASPProdNumEnum) As String
        Select Case AppNum
            Case aftHASPProdNumEnum.aftHASPProdNumFathom
                GetNameFromApp = "Fathom"
            Case aftHASPProdNumEnum.aftHASPProdNumFthCST
                GetNameFromApp = "Fathom CST"
            Case aftHASPProdNumEnum.aftHASPProdNumFthGSC
                GetNameFromApp = "Fathom GSC"
            Case aftHASPProdNumEnum.aftHASPProdNumFthXTS
                GetNameFromApp = "Fathom XTS"
            Case aftHASPProdNumEnum.aftHASPProdNumFthSSL
                GetNameFromApp = "Fathom SSL"
            Case aftHASPProdNumEnum.aftHASPProdNumFthNSL
                GetNameFromApp = "Fathom NSL"
            Case aftHASPProdNumEnum.aftHASPProdNumFthAPS
                GetNameFromApp = "Fathom APS"
            Case aftHASPProdNumEnum.aftHASPProdNumFthANS
                GetNameFromApp = "Fathom ANS"
            Case aftHASPProdNumEnum.aftHASPProdNumArrow
                GetNameFromApp = "Arrow"
            Case aftHASPProdNumEnum.aftHASPProdNumAroCST
                GetNameFromApp = "Arrow CST"
            Case aftHASPProdNumEnum.aftHASPProdNumAroGSC
                GetNameFromApp = "Arrow GSC"
            Case aftHASPProdNumEnum.aftHASPProdNumAroXTS
                GetNameFromApp = "Arrow XTS"
            Case aftHASPProdNumEnum.aftHASPProdNumAroAPS
                GetNameFromApp = "Arrow APS"
            Case aftHASPProdNumEnum.aftHASPProdNumAroANS
                GetNameFromApp = "Arrow ANS"
            Case aftHASPProdNumEnum.aftHASPProdNumImpulse
                GetNameFromApp = "Impulse"
            Case aftHASPProdNumEnum.aftHASPProdNumImpSSL
                GetNameFromApp = "Impulse SSL"
            Case aftHASPProdNumEnum.aftHASPProdNumMercury
                GetNameFromApp = "Mercury"
            Case aftHASPProdNumEnum.aftHASPProdNumTitan
                GetNameFromApp = "Titan"
            Case aftHASPProdNumEnum.aftHASPProdNumChempakData
                GetNameFromApp = "Chempak Data"
            Case aftHASPProdNumEnum.aftHASPProdNumCPViewer
                GetNameFromApp = "Chempak Viewer"
            Case aftHASPProdNumEnum.aftHASPProdNumCPAddin
                GetNameFromApp = "Chempak Add-in"
            Case aftHASPProdNumEnum.aftHASPProdNumSteamCalc
                GetNameFromApp = "SteamCalc"
            Case aftHASPProdNumEnum.aftHASPProdNumEUS
                GetNameFromApp = "EUS"
            Case Else
                GetNameFromApp = "N/A"
        End Select
    End Function
End Module
