' Manages the software license through the shared oShafer object. It reads a license key from a
' shared registration file, starts the licensing library, activates or refreshes the license, and
' checks a feature code out for the running product before the application may use it.
' CheckELicense is the entry point. On its first successful pass it calls elLoadRegistrationInfo,
' then elCheckLicenseStatus, which starts the library once and builds the feature tables through
' elInitializeFeatures; if that status check fails it falls back to elGetLicenseFromServer.
' Module-level fields such as elInitializedForAFT, elLicenseStandalone, elFeatures and
' elExpirationDays carry state between these routines, and later feature checks read them. elEnd
' gives network seats back at exit, and the module also holds text helpers and a sample
' symmetric-encryption class.
Imports System.Xml
Imports System.Text
Imports System.Security.Cryptography
Imports System.Reflection
Module elMod
    ''' <summary>
    ''' Single library wrapper instance; every instance call in the module goes through it, so
    ''' library state such as initialization and checked-out seats is tied to this object.
    ''' </summary>
    Friend oShafer As Shafer = New Shafer
    ''' <summary>
    ''' Holds the return code of the most recent library call. Zero is treated as success
    ''' throughout, and most routines overwrite it, so it must be read right after the call of
    ''' interest.
    ''' </summary>
    Friend ShaferError As Integer = 0

    ''' <summary>
    ''' This ID and the four values below are passed unchanged to oShafer.init in
    ''' elCheckLicenseStatus when the library is first initialized.
    ''' </summary>
    Private CustomerID As Integer = 0 'licensing service customer ID
    Private ProductID As Integer = 0 'licensing service product ID
    Private SecurityConstantX As UInt32 = 0
    Private SecurityConstantY As UInt32 = 0
    Private SecurityConstantZ As UInt32 = 0

    ''' <summary>
    ''' One licensable feature. Code is both the dictionary key and the code sent to the library,
    ''' and AAVersion names the library field that is read to get the feature's licensed version.
    ''' </summary>
    Friend Class Feature
        Public Property Name As String
        Public Property Code As String
        Public Property AAVersion As String
        ''' <summary>
        ''' Starts at -1 from elGetFeatures and is replaced by elGetVersions; CheckELicense compares
        ''' it with the application version.
        ''' </summary>
        Public Property Version As Integer
        ''' <summary>
        ''' Date.MaxValue means no date limit, so a feature with no override always passes the
        ''' DateOverride &gt;= Now test in CheckELicense and never gets a date-based expiry warning.
        ''' </summary>
        Public Property DateOverride As Date = Date.MaxValue
        Public Property TXNID As UInt32 = 0

        Public Sub New(sName As String, sCode As String, sAAVersion As String, iVersion As Integer)
            Name = sName
            Code = sCode
            AAVersion = sAAVersion
            Version = iVersion
        End Sub
    End Class

    ''' <summary>
    ''' Filled from the child elements of the generated client XML, keyed by element name
    ''' (LicenseCode, VirtualMachine, SessionName); cleared and refilled on each successful load.
    ''' </summary>
    Friend Property elRegistrationInfo As New Dictionary(Of String, String)
    ''' <summary>
    ''' Copied from the LicenseCode entry of elRegistrationInfo and passed to every network
    ''' checkout, check-in, license request and license return.
    ''' </summary>
    Friend Property elLicenseCode As String = ""
    ''' <summary>
    ''' Set at exit from the KeepCheckedOut key of the registration file and then confirmed or
    ''' cleared by the user prompt in elEnd.
    ''' </summary>
    Friend Property elNetowrkKeepCheckedOut As Boolean = False
    ''' <summary>
    ''' Once True, CheckELicense skips loading, activation and status checks on later calls and goes
    ''' straight to the feature checkout.
    ''' </summary>
    Friend Property elInitializedForAFT As Boolean = False
    ''' <summary>
    ''' Set by elCheckLicenseStatus: True for an authorized (standalone) status, False for a
    ''' concurrent (network) one. It selects the S or M code prefix and whether checkout only
    ''' queries status or takes a floating seat.
    ''' </summary>
    Friend Property elLicenseStandalone As Boolean = False
    ''' <summary>
    ''' Kept as text. "-1" means no expiry and is tested with CDbl/CSng. Otherwise
    ''' elInitializeFeatures fills it with seconds divided by 86400 in "0.00" format.
    ''' </summary>
    Friend Property elExpirationDays As String = "-1"
    Friend Property elExpirationDate As String = "Never"
    ''' <summary>
    ''' Set by TimeWarning so the expiry message box appears at most once per run, however often
    ''' CheckELicense is called.
    ''' </summary>
    Friend Property elExpirationDateWarned As Boolean = False
    ''' <summary>
    ''' Set when a second standalone instance is refused; elEnd then skips the KeepCheckedOut prompt
    ''' and the network seat return.
    ''' </summary>
    Friend Property elExitInCurrentState As Boolean = False
    Friend Property elLicenseActivated As Boolean = False
    Friend Property elDLLInitialized As Boolean = False
    Friend Property elValidRegistrationFile As Boolean = False
    ''' <summary>
    ''' The client XML built from sXml with the key, session and virtual-machine text substituted;
    ''' elGetLicenseFromServer refuses to request a license while it is empty.
    ''' </summary>
    Friend Property elRegistraionString As String = ""
    ''' <summary>
    ''' "NONE DETECTED" marks the machine as acceptable for a standalone license. Any other text
    ''' makes elCheckLicenseStatus refuse a standalone license and is shown in that error message.
    ''' </summary>
    Friend Property elVirtualString As String = ""
    ''' <summary>
    ''' Upper-cased SessionName environment value, or "UNKNOWN" when it cannot be read. Standalone
    ''' licenses are accepted only for "CONSOLE" or "UNKNOWN".
    ''' </summary>
    Friend Property elSessionName As String = ""
    ''' <summary>
    ''' Every feature known for the current license type. elGetVersions, IsAnyFeatueCheckedOut and
    ''' the ModuleNumber lookup in CheckELicense all use this table.
    ''' </summary>
    Friend Property elFeatures As New Dictionary(Of String, Feature)
    ''' <summary>
    ''' Subset of elFeatures for the running product, chosen from the product name; elEnd checks
    ''' these codes back in on exit for network licenses.
    ''' </summary>
    Friend Property elFeaturesCurrent As New Dictionary(Of String, Feature)
    Friend Property elCacheDir As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Nalpeiron"
    ''' <summary>
    ''' The four proxy fields are filled by elGetProxyInfo. Values from the system proxy come first
    ''' and are then overridden by non-empty entries in the registration file; the port is stored as
    ''' text.
    ''' </summary>
    Friend Property elProxyIP As String = ""
    Friend Property elProxyPort As String = ""
    Friend Property elProxyUsername As String = ""
    Friend Property elProxyPassword As String = ""
    ''' <summary>
    ''' Rebuilt by every GetAFTFeatures call from the semicolon-separated AFTFeatures field; it
    ''' stays Nothing until that first call, which SetAFTFeatures relies on.
    ''' </summary>
    Friend Property AFTFeatures As List(Of String)
    ''' <summary>
    ''' Fixed en-US culture, so that upper-casing in ToUpperEL gives the same result whatever the
    ''' user's locale; paths and host names compared after ToUpperEL would otherwise differ under
    ''' cultures with special casing rules.
    ''' </summary>
    Private CultureInfoObj As New Globalization.CultureInfo("en-US", False)
    'Color bands
    Friend ColorRed As System.Drawing.Color = System.Drawing.Color.PapayaWhip
    Friend ColorGreen As System.Drawing.Color = System.Drawing.Color.PaleGreen
    Friend ColorBlue As System.Drawing.Color = System.Drawing.Color.Aqua

    Friend CheckoutH As String = "➲"
    Friend CheckInH As String = "➲"
    ''' <summary>
    ''' Builds the shared registration file path. It upper-cases the all-users application data
    ''' path, cuts it just before the last occurrence of the company name, then appends the company
    ''' name and \REGISTRATION.TXT. For example, C:\PROGRAMDATA\CO\APP\2.0 with company CO becomes
    ''' C:\PROGRAMDATA\CO\REGISTRATION.TXT. If the company name is absent, LastIndexOf gives -1,
    ''' Substring throws, and "" is returned.
    ''' </summary>
    Friend ReadOnly Property elGlobalRegFile As String
        Get
            Try
                Dim sPath As String = ToUpperEL(My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData)
                sPath = sPath.Substring(0, sPath.LastIndexOf(ToUpperEL(My.Application.Info.CompanyName)))
                sPath &= ToUpperEL(My.Application.Info.CompanyName) & ToUpperEL("\registration.txt")
                Return sPath
            Catch ex As Exception
                Return ""
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Culture-fixed upper-casing. Nothing or "" come back as "", and if ToUpper throws the input
    ''' is returned unchanged.
    ''' </summary>
    Friend Function ToUpperEL(ByVal str As String) As String
        Try
            If String.IsNullOrEmpty(str) Then Return ""
            Return str.ToUpper(CultureInfoObj)
        Catch ex As Exception
            Return str
        End Try
    End Function

    ''' <summary>
    ''' Template for the client XML. elLoadRegistrationInfo swaps CCCCC, VVVVV and SSSSS by plain
    ''' text replacement, so each placeholder must occur only once and must not appear in the other
    ''' values.
    ''' </summary>
    Private sXml As String = "<clientinfo><LicenseCode>CCCCC</LicenseCode><VirtualMachine>VVVVV</VirtualMachine><SessionName>SSSSS</SessionName></clientinfo>"

    ''' <summary>
    ''' Rebuilds both feature tables from scratch. Codes use an S prefix for standalone and M for
    ''' network, followed by the two-digit number that CheckELicense builds from the product enum.
    ''' Every version starts at -1 until elGetVersions runs. The returned dictionary is the module's
    ''' own elFeatures instance, not a copy.
    ''' </summary>
    Friend Function elGetFeatures() As Dictionary(Of String, Feature)
        elFeatures.Clear()
        elFeaturesCurrent.Clear()

        If elLicenseStandalone Then  'used to get versions only for both license types
            elFeatures.Add("S06", New Feature("AFT Arrow", "S06", "Arrow", -1))
            elFeatures.Add("S61", New Feature("Arrow GSC", "S61", "ArrowGSC", -1))
            elFeatures.Add("S65", New Feature("Arrow APS", "S65", "ArrowAPS", -1))
            elFeatures.Add("S66", New Feature("Arrow ANS", "S66", "ArrowANS", -1))
            elFeatures.Add("S01", New Feature("AFT Fathom", "S01", "Fathom", -1))
            elFeatures.Add("S51", New Feature("Fathom GSC", "S51", "FathomGSC", -1))
            elFeatures.Add("S53", New Feature("Fathom SSL", "S53", "FathomSSL", -1))
            elFeatures.Add("S52", New Feature("Fathom XTS", "S52", "FathomXTS", -1))
            elFeatures.Add("S55", New Feature("Fathom APS", "S55", "FathomAPS", -1))
            elFeatures.Add("S56", New Feature("Fathom ANS", "S56", "FathomANS", -1))
            elFeatures.Add("S09", New Feature("AFT Impulse", "S09", "Impulse", -1))
            elFeatures.Add("S74", New Feature("Impulse PFA", "S74", "ImpulsePFA", -1))
            elFeatures.Add("S73", New Feature("Impulse SSL", "S73", "ImpulseSSL", -1))
            elFeatures.Add("S10", New Feature("Chempak Data", "S10", "Chempak", -1))
            elFeatures.Add("S08", New Feature("AFT Steam Calc", "S08", "SteamCalc", -1))
            elFeatures.Add("S12", New Feature("AFT Chempak Viewer", "S12", "ChempakViewer", -1))
            elFeatures.Add("S02", New Feature("AFT Fathom Student", "S02", "FathomStudent", -1))
        Else
            elFeatures.Add("M06", New Feature("AFT Arrow", "M06", "Arrow", -1))
            elFeatures.Add("M61", New Feature("Arrow GSC", "M61", "ArrowGSC", -1))
            elFeatures.Add("M65", New Feature("Arrow APS", "M65", "ArrowAPS", -1))
            elFeatures.Add("M66", New Feature("Arrow ANS", "M66", "ArrowANS", -1))
            elFeatures.Add("M01", New Feature("AFT Fathom", "M01", "Fathom", -1))
            elFeatures.Add("M51", New Feature("Fathom GSC", "M51", "FathomGSC", -1))
            elFeatures.Add("M53", New Feature("Fathom SSL", "M53", "FathomSSL", -1))
            elFeatures.Add("M52", New Feature("Fathom XTS", "M52", "FathomXTS", -1))
            elFeatures.Add("M55", New Feature("Fathom APS", "M55", "FathomAPS", -1))
            elFeatures.Add("M56", New Feature("Fathom ANS", "M56", "FathomANS", -1))
            elFeatures.Add("M09", New Feature("AFT Impulse", "M09", "Impulse", -1))
            elFeatures.Add("M74", New Feature("Impulse PFA", "M74", "ImpulsePFA", -1))
            elFeatures.Add("M73", New Feature("Impulse SSL", "M73", "ImpulseSSL", -1))
            elFeatures.Add("M10", New Feature("Chempak Data", "M10", "Chempak", -1))
            elFeatures.Add("M08", New Feature("AFT Steam Calc", "M08", "SteamCalc", -1))
            elFeatures.Add("M12", New Feature("AFT Chempak Viewer", "M12", "ChempakViewer", -1))
            elFeatures.Add("M02", New Feature("AFT Fathom Student", "M02", "FathomStudent", -1))
        End If

        ' Picks the features for the running product by searching the upper-cased product name for
        ' fixed keywords. A name containing ELICENSE matches every group, so all features except
        ' the student-or-full alternative are added.
        If elLicenseStandalone Then
            If My.Application.Info.ProductName.ToUpper.Contains("ARROW") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("S06", New Feature("AFT Arrow", "S06", "Arrow", -1))
                elFeaturesCurrent.Add("S61", New Feature("Arrow GSC", "S61", "ArrowGSC", -1))
                elFeaturesCurrent.Add("S65", New Feature("Arrow APS", "S65", "ArrowAPS", -1))
                elFeaturesCurrent.Add("S66", New Feature("Arrow ANS", "S66", "ArrowANS", -1))
            End If
            If My.Application.Info.ProductName.ToUpper.Contains("FATHOM") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                ' Within this group the word STUDENT selects code 02 instead of 01; the add-on
                ' codes that follow are added in both cases.
                If My.Application.Info.ProductName.ToUpper.Contains("STUDENT") Then
                    elFeaturesCurrent.Add("S02", New Feature("AFT Fathom Student", "S02", "FathomStudent", -1))
                Else
                    elFeaturesCurrent.Add("S01", New Feature("AFT Fathom", "S01", "Fathom", -1))
                End If
                elFeaturesCurrent.Add("S51", New Feature("Fathom GSC", "S51", "FathomGSC", -1))
                elFeaturesCurrent.Add("S53", New Feature("Fathom SSL", "S53", "FathomSSL", -1))
                elFeaturesCurrent.Add("S52", New Feature("Fathom XTS", "S52", "FathomXTS", -1))
                elFeaturesCurrent.Add("S55", New Feature("Fathom APS", "S55", "FathomAPS", -1))
                elFeaturesCurrent.Add("S56", New Feature("Fathom ANS", "S56", "FathomANS", -1))
            End If
            If My.Application.Info.ProductName.ToUpper.Contains("IMPULSE") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("S09", New Feature("AFT Impulse", "S09", "Impulse", -1))
                elFeaturesCurrent.Add("S74", New Feature("Impulse PFA", "S74", "ImpulsePFA", -1))
                elFeaturesCurrent.Add("S73", New Feature("Impulse SSL", "S73", "ImpulseSSL", -1))
            End If
            If My.Application.Info.ProductName.ToUpper.Contains("STEAM") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("S08", New Feature("AFT Steam Calc", "S08", "SteamCalc", -1))
            End If
            If My.Application.Info.ProductName.ToUpper.Contains("VIEWER") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("S12", New Feature("AFT Chempak Viewer", "S12", "ChempakViewer", -1))
            End If
            ' Code 10 is added whatever the product name, so elFeaturesCurrent is never empty
            ' after this method; CheckELicense also exempts this code from the version and date
            ' test.
            elFeaturesCurrent.Add("S10", New Feature("Chempak Data", "S10", "Chempak", -1))
        Else
            If My.Application.Info.ProductName.ToUpper.Contains("ARROW") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("M06", New Feature("AFT Arrow", "M06", "Arrow", -1))
                elFeaturesCurrent.Add("M61", New Feature("Arrow GSC", "M61", "ArrowGSC", -1))
                elFeaturesCurrent.Add("M65", New Feature("Arrow APS", "M65", "ArrowAPS", -1))
                elFeaturesCurrent.Add("M66", New Feature("Arrow ANS", "M66", "ArrowANS", -1))
            End If
            If My.Application.Info.ProductName.ToUpper.Contains("FATHOM") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                If My.Application.Info.ProductName.ToUpper.Contains("STUDENT") Then
                    elFeaturesCurrent.Add("M02", New Feature("AFT Fathom Student", "M02", "FathomStudent", -1))
                Else
                    elFeaturesCurrent.Add("M01", New Feature("AFT Fathom", "M01", "Fathom", -1))
                End If
                elFeaturesCurrent.Add("M51", New Feature("Fathom GSC", "M51", "FathomGSC", -1))
                elFeaturesCurrent.Add("M53", New Feature("Fathom SSL", "M53", "FathomSSL", -1))
                elFeaturesCurrent.Add("M52", New Feature("Fathom XTS", "M52", "FathomXTS", -1))
                elFeaturesCurrent.Add("M55", New Feature("Fathom APS", "M55", "FathomAPS", -1))
                elFeaturesCurrent.Add("M56", New Feature("Fathom ANS", "M56", "FathomANS", -1))
            End If
            If My.Application.Info.ProductName.ToUpper.Contains("IMPULSE") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("M09", New Feature("AFT Impulse", "M09", "Impulse", -1))
                elFeaturesCurrent.Add("M74", New Feature("Impulse PFA", "M74", "ImpulsePFA", -1))
                elFeaturesCurrent.Add("M73", New Feature("Impulse SSL", "M73", "ImpulseSSL", -1))
            End If
            If My.Application.Info.ProductName.ToUpper.Contains("STEAM") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("M08", New Feature("AFT Steam Calc", "M08", "SteamCalc", -1))
            End If
            If My.Application.Info.ProductName.ToUpper.Contains("VIEWER") Or My.Application.Info.ProductName.ToUpper.Contains("ELICENSE") Then
                elFeaturesCurrent.Add("M12", New Feature("AFT Chempak Viewer", "M12", "ChempakViewer", -1))
            End If
            elFeaturesCurrent.Add("M10", New Feature("Chempak Data", "M10", "Chempak", -1))
        End If

        Return elFeatures
    End Function

    ''' <summary>
    ''' Reads each feature's licensed version from the library field named by its AAVersion. Val
    ''' keeps only the leading number, so "12" or "12.0x" gives 12, and an empty or non-numeric
    ''' value gives 0. Needs elFeatures to be filled first by elGetFeatures.
    ''' </summary>
    Public Sub elGetVersions()
        Dim sVersion As String = ""
        For Each key As String In elFeatures.Keys
            ' ShaferError is overwritten on each pass and not checked here, so after the loop it
            ' reflects only the last feature queried.
            ShaferError = oShafer.GetAAFieldValue(elFeatures(key).AAVersion, sVersion)
            elFeatures(key).Version = Val(sVersion)
        Next
    End Sub

    ''' <summary>
    ''' Reads the AFTFeatures library field as a semicolon-separated list. An entry of the form
    ''' name#date sets DateOverride on every feature whose AAVersion equals the trimmed name. An
    ''' entry equal to VIRTUALOK (any case) sets elVirtualString to "NONE DETECTED", which later
    ''' lets a standalone license run in a virtual machine. Both dictionaries must already be built.
    ''' </summary>
    Public Function GetAFTFeatures() As String
        Dim sValue As String = ""
        AFTFeatures = New List(Of String)
        Try
            ShaferError = oShafer.GetAAFieldValue("AFTFeatures", sValue)
            ' Only a Nothing value counts as missing. An empty string is split into a list with
            ' one empty entry, which matches neither rule below.
            If Equals(sValue, Nothing) Then
                sValue = "(none)"
            Else
                AFTFeatures.AddRange(sValue.Split(";"))
            End If
            For Each sFeature As String In AFTFeatures
                If sFeature.Contains("#") Then
                    ' Contains("#") guarantees at least two parts; only the first two are used.
                    Dim sAAdate() As String = sFeature.Split("#")
                    For Each key As String In elFeatures.Keys
                        ' The name part is trimmed but the date part is not; IsDate must accept
                        ' the untrimmed text before it is applied.
                        If elFeatures(key).AAVersion = sAAdate(0).Trim AndAlso IsDate(sAAdate(1)) Then
                            ' The date text is converted implicitly to Date using the current
                            ' culture's date format.
                            elFeatures(key).DateOverride = sAAdate(1)
                            Try
                                ' The key may not be in the current-product subset; the resulting
                                ' exception is deliberately ignored so that the full table still
                                ' gets the override.
                                elFeaturesCurrent(key).DateOverride = sAAdate(1)
                            Catch ex As Exception
                            End Try
                        End If
                    Next
                Else
                    If sFeature.ToUpper.Trim = "VIRTUALOK" Then
                        elVirtualString = "NONE DETECTED"
                    End If
                End If
            Next
            ' Returns the raw field text, or "(none)" when it was Nothing; on an exception the
            ' exception message is returned in place of the field text.
            Return sValue
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Builds the two-line report used in the CheckELicense log. Features are listed upper-cased
    ''' and comma-separated with B-C left out, followed by the virtual-machine line. For example,
    ''' the list {abc, B-C, xyz} gives "  AFT Features: ABC, XYZ". If AFTFeatures is still Nothing,
    ''' the loop throws and the exception text is appended instead.
    ''' </summary>
    Public Function SetAFTFeatures() As String
        Dim sMessage As String = "  AFT Features: "
        Try
            For Each ClientFeature As String In AFTFeatures
                Select Case CommonStrings.ToUpperAFT(ClientFeature)
                    Case "B-C"
                    Case Else
                        sMessage &= CommonStrings.ToUpperAFT(ClientFeature) & ", "
                End Select
            Next
            ' Removes the trailing ", ". When no entry was listed, the last two characters of the
            ' prefix, ": ", are removed instead, giving "  AFT Features".
            If CBool(sMessage.Trim <> "") And sMessage.Length >= 2 Then
                sMessage = sMessage.Substring(0, sMessage.Length - 2)
            End If
            sMessage &= vbCrLf & "  Virtual Machine: " & elVirtualString
        Catch ex As Exception
            sMessage += ex.Message
        End Try
        Return sMessage
    End Function

    ''' <summary>
    ''' Returns True when the feature may be used; ReturnMessage collects a step-by-step log.
    ''' CheckType 2 verifies only: the feature is checked back in right away and the single-instance
    ''' rule is skipped. Any path that never assigns the function name, such as a failed first
    ''' initialization, returns the default False.
    ''' </summary>
    Friend Function CheckELicense(ByVal CheckType As Integer, ByVal FeatureNum As USBKeyMod.aftHASPProdNumEnum, ByRef ReturnMessage As String, ByRef ErrorCode As String) As Boolean
        'Return True or False if eLicense is good for use of feature.
        'If not true or false, then has error message or has defined an error code that has a defined error message.
        'This function can be called multiple times from various modules or procedures
        Try
            Dim sErrMsg As String = ""
            Dim ModuleNumber As String
            Dim bLicenseOK As Boolean

            ' Non-executable mode, demo runs and the viewer build bypass licensing entirely and
            ' return True with an untouched ReturnMessage.
            If GlobalMod.EXE_Mode = False Or GlobalMod.DemoType > 0 Or GlobalMod.ViewerVersion Then Return True

            ' ReturnMessage is reset on each call; each AppendMessage also writes the same line to
            ' the debug file when DebugTokens is on.
            ReturnMessage = ""
            ReturnMessage &= AppendMessage("Section Written: " & Now())
            ReturnMessage &= AppendMessage("===== eLicense SetModule =====")
            ReturnMessage &= AppendMessage("  App Version = " & GlobalMod.AppVersion)
            ReturnMessage &= AppendMessage("  App Folder  = " & My.Application.Info.DirectoryPath)
            ReturnMessage &= AppendMessage("  FeatureNum  = " & CType(FeatureNum, Integer))
            ReturnMessage &= AppendMessage("  Software License Initialized = " & elInitializedForAFT.ToString)

            ' First-call path. Load the registration file, then check the local license status; if
            ' that fails, activate from the server and check again.
            If Not elInitializedForAFT Then
                ReturnMessage &= AppendMessage("  Checking Software License...")
                If elLoadRegistrationInfo(sErrMsg) Then
                    ReturnMessage &= AppendMessage("  Loading Registration Info...OK")
                    Try
                        Dim LicenseStatus As Shafer.LicenseStatus
                        If Not elCheckLicenseStatus(LicenseStatus, sErrMsg) Then
                            ReturnMessage &= AppendMessage("  Trying to Activate License: " & sErrMsg)
                            If elGetLicenseFromServer(sErrMsg) Then
                                ReturnMessage &= AppendMessage("  Activate License: " & sErrMsg)
                                If elCheckLicenseStatus(LicenseStatus, sErrMsg) Then
                                    ReturnMessage &= AppendMessage("  Checking Software License OK: " & LicenseStatus.ToString)
                                    bLicenseOK = True
                                    elInitializedForAFT = True
                                    ReturnMessage &= AppendMessage("  Software License Initialized: " & elInitializedForAFT.ToString)
                                    ReturnMessage &= AppendMessage("  License type: " & IIf(elLicenseStandalone, "Standalone", "Network"))
                                    ' elExpirationDays is parsed as a number, so it must hold "-1"
                                    ' or numeric text; "-1" is shown as Never.
                                    ReturnMessage &= AppendMessage("  Expires: " & IIf(CDbl(elExpirationDays) = -1, "Never", elExpirationDays & " Days"))
                                    ReturnMessage &= AppendMessage(SetAFTFeatures)
                                Else
                                    ReturnMessage &= AppendMessage("  Checking Software License: " & sErrMsg)
                                    ' The only interactive error on this path: a license that was
                                    ' activated but still fails the status check.
                                    MsgBox(sErrMsg, MsgBoxStyle.Critical, GlobalMod.AFTAppName)
                                    bLicenseOK = False
                                End If
                            Else
                                ReturnMessage &= AppendMessage("  Activate License Error: " & sErrMsg)
                                bLicenseOK = False
                            End If
                        Else
                            ReturnMessage &= AppendMessage("  Checking Software License OK: " & LicenseStatus.ToString)
                            bLicenseOK = True
                            elInitializedForAFT = True
                            ReturnMessage &= AppendMessage("  Software License Initialized = " & elInitializedForAFT.ToString)
                            ReturnMessage &= AppendMessage("  License type: " & IIf(elLicenseStandalone, "Standalone", "Network"))
                            ReturnMessage &= AppendMessage("  Expires: " & IIf(elExpirationDate = "Never", "Never", elExpirationDate))
                            ReturnMessage &= AppendMessage("  Expires: " & IIf(CDbl(elExpirationDays) = -1, "Never", elExpirationDays) & " days")
                            ReturnMessage &= AppendMessage(SetAFTFeatures)

                            ' Equivalent to: standalone, or network with no feature seat currently
                            ' checked out. The license is then refreshed from the server; if the
                            ' refresh fails, the already-valid local license stays in use and the
                            ' result is unchanged.
                            If elLicenseStandalone Or (Not elLicenseStandalone And Not IsAnyFeatueCheckedOut()) Then
                                If elGetLicenseFromServer(sErrMsg) Then
                                    ReturnMessage &= AppendMessage("  Re-Activate License: " & sErrMsg)
                                    If elCheckLicenseStatus(LicenseStatus, sErrMsg) Then
                                        ReturnMessage &= AppendMessage("  Re-Activate License OK: " & LicenseStatus.ToString)
                                        ReturnMessage &= AppendMessage("  Software License Initialized: " & elInitializedForAFT.ToString)
                                        ReturnMessage &= AppendMessage("  License type: " & IIf(elLicenseStandalone, "Standalone", "Network"))
                                        ReturnMessage &= AppendMessage("  Expires: " & IIf(CDbl(elExpirationDays) = -1, "Never", elExpirationDays & " Days"))
                                    Else
                                        ReturnMessage &= AppendMessage("  Re-Activate License error: " & sErrMsg)
                                        ReturnMessage &= AppendMessage("  Using Existing License")
                                    End If
                                Else
                                    ReturnMessage &= AppendMessage("  Re-Activate License Error: " & sErrMsg)
                                    ReturnMessage &= AppendMessage("  Using Existing License")
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ReturnMessage &= AppendMessage("  Checking Software License Failed: " & ex.Message)
                        bLicenseOK = False
                    End Try
                Else
                    ReturnMessage &= AppendMessage("  " & sErrMsg)
                    bLicenseOK = False
                End If
            End If

            ' Runs after a successful first pass or on any later call. It checks out the requested
            ' feature and applies the version, date, single-instance and expiry-warning rules.
            If elInitializedForAFT Then
                elLicenseActivated = True
                ReturnMessage &= AppendMessage("  Checking Software Feature")
                Try
                    ' Builds the feature code from the enum value padded to two digits. For
                    ' example, a value of 6 becomes "M06", or "S06" for a standalone license; this
                    ' must match the keys created in elGetFeatures.
                    ModuleNumber = "M" & CStr(CType(FeatureNum, Integer)).PadLeft(2, "0")
                    If elLicenseStandalone Then ModuleNumber = "S" & CStr(CType(FeatureNum, Integer)).PadLeft(2, "0")
                    If elFeatures.ContainsKey(ModuleNumber) Then
                        ' For standalone licenses CheckoutFeature only queries status; for network
                        ' licenses it takes a floating seat, which elEnd later gives back.
                        If CheckoutFeature(ModuleNumber, sErrMsg) Then
                            ' The check-in result is not examined; a verify-only call should not
                            ' keep a seat.
                            If CheckType = 2 Then CheckinFeature(ModuleNumber, sErrMsg) 'CheckType=2=VerifyLicense
                            ' The licensed version must be at least the application version and
                            ' the override date must not have passed; codes S10 and M10 skip both
                            ' tests. For example, licensed version 11 against application version
                            ' 12 fails with the version-or-date message below.
                            If (elFeatures(ModuleNumber).Version >= Common.GetAppVersion("") And elFeatures(ModuleNumber).DateOverride >= Now) Or ModuleNumber = "S10" Or ModuleNumber = "M10" Then
                                'Note, One exception to AA dates is S10 (Chempak DataBase)
                                ReturnMessage &= AppendMessage("  Checking Software Feature OK")
                                ' The single-instance rule applies only to real use (CheckType
                                ' below 2) and only to the six main-product enum values listed.
                                If CheckType < 2 Then 'CheckType=2=VerifyLicense
                                    ReturnMessage &= AppendMessage("  Checking Standalone Multiple Instance")
                                    If FeatureNum = USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumArrow Or
                            FeatureNum = USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumFathom Or
                            FeatureNum = USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumImpulse Or
                            FeatureNum = USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumXStream Or
                            FeatureNum = USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumMercury Or
                            FeatureNum = USBKeyMod.aftHASPProdNumEnum.aftHASPProdNumTitan Then
                                        ' A count above 1 means another copy is running. A
                                        ' standalone license refuses and marks the process to exit
                                        ' without returning seats; a network license allows it.
                                        If Common.IsPrevAppRunningCount() > 1 Then
                                            If elLicenseStandalone Then
                                                ReturnMessage &= AppendMessage("  Another instance of " & GlobalMod.AFTAppName & " is running. Only one can be run with an eLicense.")
                                                elExitInCurrentState = True
                                                CheckELicense = False
                                            Else
                                                ReturnMessage &= AppendMessage("  Another instance of " & GlobalMod.AFTAppName & " is running. Allowed for Network.")
                                                CheckELicense = True
                                            End If
                                        Else
                                            ReturnMessage &= AppendMessage("  Checking Standalone Multiple Instance: OK")
                                            CheckELicense = True
                                        End If
                                    Else
                                        CheckELicense = True
                                    End If
                                Else
                                    CheckELicense = True
                                End If
                                ' At most one warning per run. The subscription-days test comes
                                ' first (strictly between 0 and 30 days); otherwise the days until
                                ' this feature's DateOverride are tested (0 to 29). "-1" days and
                                ' a Date.MaxValue override give no warning. For example, "12.50"
                                ' days shows a warning with CInt(12.5) = 12, because CInt rounds
                                ' half to even.
                                If (0 < CSng(elExpirationDays) And CSng(elExpirationDays) < 30) And Not elExpirationDateWarned = True Then
                                    ReturnMessage &= AppendMessage("  Expiration warning displayed")
                                    TimeWarning(FeatureNum, CInt(elExpirationDays))
                                ElseIf (0 <= DateDiff(DateInterval.Day, Now, CDate(elFeatures(ModuleNumber).DateOverride)) And DateDiff(DateInterval.Day, Now, CDate(elFeatures(ModuleNumber).DateOverride)) < 30) And Not elExpirationDateWarned = True Then
                                    ReturnMessage &= AppendMessage("  Expiration warning displayed")
                                    TimeWarning(FeatureNum, CInt(DateDiff(DateInterval.Day, Now, CDate(elFeatures(ModuleNumber).DateOverride))))
                                End If

                            Else
                                ReturnMessage &= AppendMessage("  Checking Software Feature Failed: Wrong version number or expiry date override: " & vbNewLine & "    App Version: " & Common.GetAppVersion("") & " License Version: " & elFeatures(ModuleNumber).Version & vbNewLine & "    Override Date: " & elFeatures(ModuleNumber).DateOverride.ToShortDateString)
                                CheckELicense = False
                            End If
                        Else
                            ' The library error text is converted to proper case before logging.
                            ReturnMessage &= AppendMessage("  Checkout Software Feature Failed: " & StrConv(sErrMsg, VbStrConv.ProperCase))
                            CheckELicense = False
                        End If
                    Else
                        ReturnMessage &= AppendMessage("  Checking Software Feature Failed: Feature Not Available")
                        CheckELicense = False
                    End If
                Catch ex As Exception
                    ReturnMessage &= AppendMessage(" Checking Software Feature Failed: " & ex.Message)
                    CheckELicense = False
                End Try
            End If
        Catch ex As Exception
            ' Catches failures anywhere above, including conversion errors on elExpirationDays,
            ' and reports them as a failed feature check.
            ReturnMessage &= AppendMessage(" Checking Software Feature Failed: " & ex.Message)
            CheckELicense = False
        End Try
    End Function

    ''' <summary>
    ''' True as soon as any feature in the full table reports a checked-out count above zero. The
    ''' library return code is ignored, and an empty table gives False. It is used both to skip the
    ''' network refresh and to decide whether elEnd may return the license.
    ''' </summary>
    Function IsAnyFeatueCheckedOut() As Boolean
        Dim checkedoutcount As Integer
        For Each f As elMod.Feature In elMod.elFeatures.Values
            oShafer.GetFeatureStatus(f.Code, checkedoutcount)
            If checkedoutcount > 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Same test as IsAnyFeatueCheckedOut, limited to the running product's features.
    ''' </summary>
    Function IsCurrentAppFeatueCheckedOut() As Boolean
        Dim checkedoutcount As Integer
        For Each f As elMod.Feature In elMod.elFeaturesCurrent.Values
            oShafer.GetFeatureStatus(f.Code, checkedoutcount)
            If checkedoutcount > 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Checks one feature and, for network licenses, takes a floating seat with elLicenseCode. A
    ''' nonzero return code becomes the library's error text; a status other than 1 becomes the text
    ''' from elGetFeatureStatus. Either way "NSL" is blanked out and two spaces, the feature name
    ''' and the code in parentheses are appended. ModuleNumber must exist in elFeatures, which
    ''' CheckELicense checks before calling.
    ''' </summary>
    Public Function CheckoutFeature(ByVal ModuleNumber As String, ByRef errmsg As String) As Boolean
        'Returns True to use module and return FirstRun
        Dim ret As Integer
        Dim errorCode As Shafer.ErrorCodes
        Dim iStatus As Integer

        If elLicenseStandalone Then
            ' Standalone licenses have no seats to take, so only the feature status is read.
            ret = oShafer.GetFeatureStatus(ModuleNumber, iStatus)
            If ret <> 0 Then
                errorCode = CType(ShaferError, Shafer.ErrorCodes)
                ret = Shafer.GetErrorMessage(ret, errmsg)
                errmsg = errmsg.Replace("NSL", " ") & "  " & elFeatures(ModuleNumber).Name & " (" & ModuleNumber & ")"
                Return False
            Else
                ' Status 1 is the only value accepted as usable; any other status becomes a
                ' readable reason in errmsg.
                If iStatus <> 1 Then
                    errmsg = elGetFeatureStatus(CType(iStatus, Shafer.FEATSTATUS))
                    errmsg = errmsg.Replace("NSL", " ") & "  " & elFeatures(ModuleNumber).Name & " (" & ModuleNumber & ")"
                    Return False
                Else
                    errmsg = ""
                    Return True
                End If
            End If
        Else
            ' Network path: the library is asked to check out a floating seat for this code under
            ' the current license code.
            ret = oShafer.CheckoutFloatingFeature(elLicenseCode, ModuleNumber, iStatus)
            If ret <> 0 Then
                errorCode = CType(ShaferError, Shafer.ErrorCodes)
                ret = Shafer.GetErrorMessage(ret, errmsg)
                errmsg = errmsg.Replace("NSL", " ") & "  " & elFeatures(ModuleNumber).Name & " (" & ModuleNumber & ")"
                Return False
            Else
                If iStatus <> 1 Then
                    errmsg = elGetFeatureStatus(CType(iStatus, Shafer.FEATSTATUS))
                    errmsg = errmsg.Replace("NSL", " ") & "  " & elFeatures(ModuleNumber).Name & " (" & ModuleNumber & ")"
                    Return False
                Else
                    errmsg = ""
                    Return True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Gives a floating seat back for one feature code under the module license code. A nonzero
    ''' return code gives False.
    ''' </summary>
    Public Function CheckinFeature(ByVal ModuleNumber As String, ByVal errmsg As String) As Boolean
        'Returns True to use module and return FirstRun
        Dim iStatus As Integer
        Dim ret As Integer = oShafer.CheckinFloatingFeature(elMod.elLicenseCode, ModuleNumber)
        If ret <> 0 Then
            Dim errorCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
            Dim sErrName As String = ""
            ret = Shafer.GetErrorMessage(ret, errmsg)
            Return False
        Else
            If iStatus <> 1 Then
                errmsg = elGetFeatureStatus(CType(iStatus, Shafer.FEATSTATUS))
                Return False
            Else
                errmsg = ""
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Shows a modal expiry warning and sets elExpirationDateWarned so CheckELicense does not show
    ''' it again. The wording depends on the day count: 1 gives "You have 1 day remaining", and 0
    ''' gives "You have no days remaining". The message also shows the stored expiration date,
    ''' today's date and the raw day count.
    ''' </summary>
    Public Sub TimeWarning(ByVal FeatureNum As USBKeyMod.aftHASPProdNumEnum, ExpirationDays As Integer)
        Dim Days As Single
        Days = Math.Round(ExpirationDays, 1, MidpointRounding.ToEven)
        Dim Message As String = ""
        If Days > 1 Then
            Message = "You have " & CommonStrings.ToSTR(Days) & " days"
        ElseIf Days = 1 Then
            Message = "You have 1 day"
        ElseIf Days < 1 Then
            Message = "You have no days"
        ElseIf Days < 0 Then
        End If
        Message = Message & " remaining"
        Message = Message + " before the Software License used by " & USBKeyMod.GetNameFromApp(FeatureNum) & " expires. " & vbCrLf & vbCrLf
        Message = Message + "Contact Contoso Engineering or your local representative to obtain a permanent license."
        Message = Message + vbCrLf & vbCrLf & "Expiration date: " & elExpirationDate & vbCrLf
        ' Today's date is always shown month-first with dashes, whatever the user's locale.
        Message = Message + "Today's date: " & Format(Now, "MM-dd-yyyy") & vbCrLf
        Message = Message + "Days left: " & ExpirationDays & vbCrLf & vbCrLf
        MsgBox(Message, MsgBoxStyle.OkOnly, GlobalMod.AFTAppName)
        elExpirationDateWarned = True
    End Sub

    ''' <summary>
    ''' Returns the line with a newline appended, so callers can build a log by concatenation. When
    ''' DebugTokens is on, the same line is also appended to Token.dbg; the file is opened and
    ''' closed on every call, so no handle is held between lines.
    ''' </summary>
    Public Function AppendMessage(msg As String) As String
        If GlobalMod.DebugTokens Then
            Dim Filenum As Integer = FreeFile()
            FileOpen(Filenum, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            PrintLine(Filenum, msg)
            FileClose(Filenum)
        End If
        Return msg & vbNewLine
    End Function

    ''' <summary>
    ''' Maps the library's feature status to short user text; any value not listed falls to
    ''' "Unknown".
    ''' </summary>
    Friend Function elGetFeatureStatus(ByVal fs As Shafer.FEATSTATUS) As String
        Select Case fs
            Case Shafer.FEATSTATUS.FEATSTATUS_AUTH : Return "Authorized"
            Case Shafer.FEATSTATUS.FEATSTATUS_DENIED : Return "No Seats Available"
            Case Shafer.FEATSTATUS.FEATSTATUS_ERROR : Return "Unknown Error"
            Case Shafer.FEATSTATUS.FEATSTATUS_EXPIRED : Return "Not Available"
            Case Shafer.FEATSTATUS.FEATSTATUS_UNAUTH : Return "Not Authorized"
            Case Shafer.FEATSTATUS.FEATSTATUS_UNKNOWN : Return "Unknown"
            Case Shafer.FEATSTATUS.FEATSTATUS_UNSET : Return "Not Set"
            Case Else : Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Shutdown handling, which only runs if the library was initialized. Only the last running
    ''' instance, with a count of 1 or less, may return seats. It reads KeepCheckedOut from the
    ''' [Network] section of the registration file and confirms it with the user. For a network
    ''' license it then checks in the current product's features and returns the license once
    ''' nothing anywhere remains checked out. ApplicationEndNSL is called whenever the library was
    ''' initialized.
    ''' </summary>
    Friend Sub elEnd()
        If elDLLInitialized Then
            If Common.IsPrevAppRunningCount() <= 1 Then
                Dim tmpString As New StringBuilder
                ' A new StringBuilder has a capacity of 16, and that capacity is passed as the
                ' buffer size, which is enough for the TRUE value compared below.
                Common.GetPrivateProfileString("Network", "KeepCheckedOut", "", tmpString, tmpString.Capacity, elGlobalRegFile)
                If tmpString.ToString.ToUpper = "TRUE" Then
                    elNetowrkKeepCheckedOut = True
                Else
                    elNetowrkKeepCheckedOut = False
                End If

                If elExitInCurrentState = False Then
                    If elNetowrkKeepCheckedOut Then
                        ' No is the default button, and any answer other than Yes gives the seat
                        ' back.
                        If MsgBox("You have selected on the Tools menu to keep your network eLicense checked out (which will make the seat unavailable to others)." & vbCrLf & vbCrLf & "Do you want to continue and keep your eLicense checked out? " & vbCrLf & vbCrLf & "Select ‘Yes’ to keep your eLicense checked out." & vbCrLf & "Select ‘No’ to return the eLicense." & vbCrLf, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.ProductName) <> MsgBoxResult.Yes Then
                            elNetowrkKeepCheckedOut = False
                        End If
                    End If
                    If elInitializedForAFT Then
                        If Not elLicenseStandalone Then
                            'only network licenses needs to return checked out features
                            If Not elNetowrkKeepCheckedOut Then
                                ' Each check-in is wrapped separately so one failing code does not
                                ' stop the rest from being returned.
                                For Each cfeat As String In elFeaturesCurrent.Keys
                                    Try
                                        oShafer.CheckinFloatingFeature(elLicenseCode, cfeat)
                                    Catch ex As Exception
                                    End Try
                                Next
                                ' The whole license is returned only when no feature of any
                                ' product is still checked out, so seats held for other features
                                ' keep it active.
                                If Not IsAnyFeatueCheckedOut() Then
                                    ShaferError = oShafer.ReturnLicense(elLicenseCode)
                                    ' Code -1079 is handled like success here and after
                                    ' ApplicationEndNSL below.
                                    If (ShaferError <> 0) AndAlso (ShaferError <> -1079) Then
                                        Dim errCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
                                        Dim sErrName As String = ""
                                        Shafer.GetErrorMessage(errCode, sErrName)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Runs even when another instance is still running or the process is exiting in its
            ' current state.
            ShaferError = oShafer.ApplicationEndNSL()
            If (ShaferError <> 0) AndAlso (ShaferError <> -1079) Then
                Dim errCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
                Dim sErrName As String = ""
                Shafer.GetErrorMessage(errCode, sErrName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Activates from the server. It reloads the registration file, requires a working internet
    ''' connection, requests the license with elLicenseCode and the client XML, then reads the new
    ''' status. On success errmsg holds the status name, such as PROD_AUTHORIZED, and CheckELicense
    ''' logs it.
    ''' </summary>
    Friend Function elGetLicenseFromServer(ByRef errmsg As String) As Boolean
        If elLoadRegistrationInfo(errmsg) Then

        Else
            Return False
        End If
        Dim intLicenseStatus As Integer = 0
        Dim errCode As Shafer.ErrorCodes
        ShaferError = oShafer.NSLTestInternetConnection()
        If 0 <> ShaferError Then
            errmsg = "No internet connection available"
            Return False
        End If

        ' elRegistraionString is only filled when elLoadRegistrationInfo accepted the key, so an
        ' empty value means there is no usable key.
        If Not String.IsNullOrEmpty(elRegistraionString) Then
            ShaferError = oShafer.GetLicense(elLicenseCode, elRegistraionString)
        Else
            errmsg = "Missing Registration Information"
            Return False
        End If

        If ShaferError <> 0 Then
            errCode = CType(ShaferError, Shafer.ErrorCodes)
            Shafer.GetErrorMessage(errCode, errmsg)
            Return False
        End If
        ShaferError = oShafer.GetLicenseStatus(intLicenseStatus)
        If 0 <> ShaferError Then
            errCode = CType(ShaferError, Shafer.ErrorCodes)
            Shafer.GetErrorMessage(errCode, errmsg)
            Return False
        Else
            errmsg = CType(intLicenseStatus, Shafer.LicenseStatus).ToString
            Return True
        End If
    End Function

    ''' <summary>
    ''' Assigns value to target and returns it, so an assignment can be used inside an expression.
    ''' </summary>
    Private Function elInlineAssignHelper(Of T)(ByRef target As T, value As T) As T
        target = value
        Return value
    End Function

    ''' <summary>
    ''' Local license check. It requires AFTeLicense.dll in the application folder and initializes
    ''' the library once. The status must be authorized (standalone) or concurrent (network),
    ''' otherwise the status name is returned as the error. It then reports the application start,
    ''' sets privacy, builds the feature tables, and finally refuses standalone licenses in a
    ''' virtual machine or a non-console session.
    ''' </summary>
    Public Function elCheckLicenseStatus(ByRef LicenseStatus As Shafer.LicenseStatus, ByRef errmsg As String) As Boolean
        errmsg = ""
        Dim bInVM As Boolean
        Dim UserComputer As String = ""
        LicenseStatus = Shafer.LicenseStatus.PROD_UNDETERMINED

        If Not IO.File.Exists(My.Application.Info.DirectoryPath & "\AFTeLicense.dll") Then
            errmsg = "Software License DLL Missing"
            Return False
        End If
        If Not elDLLInitialized Then
            ' Proxy settings are gathered before the library is initialized.
            elGetProxyInfo(errmsg)
            ShaferError = oShafer.init(CustomerID, ProductID, SecurityConstantX, SecurityConstantY, SecurityConstantZ, bInVM)
            ' Code -1074 is accepted here and after ApplicationStart along with success.
            If ShaferError <> 0 And ShaferError <> -1074 Then
                Dim errCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
                Dim sErrName As String = ""
                Shafer.GetErrorMessage(errCode, sErrName)
                errmsg = sErrName
                Return False
            End If
            ' Prevents a second init on later calls and tells elEnd that ApplicationEndNSL must be
            ' called.
            elDLLInitialized = True
        End If

        ShaferError = oShafer.GetLicenseStatus(LicenseStatus)
        If 0 <> ShaferError Then
            Dim errCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
            Dim sErrName As String = ""
            Shafer.GetErrorMessage(errCode, sErrName)
            errmsg = sErrName
            Return False
        End If

        ' A tripped back-time counter is a failure even though the status call itself succeeded.
        If LicenseStatus = Shafer.LicenseStatus.PROD_BTCOUNTER Then
            Dim errCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
            Dim sErrName As String = ""
            Shafer.GetErrorMessage(errCode, sErrName)
            errmsg = sErrName
            Return False

        ElseIf LicenseStatus = Shafer.LicenseStatus.PROD_AUTHORIZED Or LicenseStatus = Shafer.LicenseStatus.PROD_CONCURRENT Then
            If LicenseStatus = Shafer.LicenseStatus.PROD_AUTHORIZED Then
                elLicenseStandalone = True
            Else
                elLicenseStandalone = False
            End If
        Else
            errmsg = LicenseStatus.ToString
            Return False
        End If

        ShaferError = Shafer.NSAAppStart(Nothing, Nothing, 0)
        Dim aTApp As Assembly = My.Application.GetType().Assembly
        Dim str As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InstalledUICulture
        ShaferError = oShafer.ApplicationStart(My.User.Name, CStr(str.Name), aTApp.GetName().Version.Major.ToString(), aTApp.GetName().Version.Minor.ToString(), "ENT", If(LicenseStatus = Shafer.LicenseStatus.PROD_INTRIAL, "Trial", "Activated"))
        ' An ApplicationStart error is only recorded in errmsg; the method still goes on and can
        ' return True.
        If ShaferError <> 0 And ShaferError <> -1074 Then
            Dim errCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
            Dim sErrName As String = ""
            Shafer.GetErrorMessage(errCode, sErrName)
            errmsg = sErrName
        End If

        oShafer.NSAGetComputerID(UserComputer)

        ' Privacy is set to 0 and then read back. A negative reading is an error code, and a
        ' reading of 2 causes SetPrivacy(OFF); SetPrivacy(OFF) is also called once more
        ' unconditionally afterwards.
        ShaferError = Shafer.NSASetPrivacy(0)
        If ShaferError <> 0 Then
            Dim errCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
            Dim sErrName As String = ""
            Shafer.GetErrorMessage(errCode, sErrName)
            errmsg &= sErrName & vbCrLf
        End If

        ShaferError = Shafer.NSAGetPrivacy()
        If ShaferError < 0 Then
            Dim errCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
            Dim sErrName As String = ""
            Shafer.GetErrorMessage(errCode, sErrName)
            errmsg &= sErrName & vbCrLf
        ElseIf CShort(ShaferError) = 2 Then
            ShaferError = oShafer.SetPrivacy(Shafer.PrivacyValues.OFF)
            If ShaferError <> 0 Then
                Dim errCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
                Dim sErrName As String = ""
                Shafer.GetErrorMessage(errCode, sErrName)
                errmsg &= sErrName & vbCrLf
            End If
        End If

        ShaferError = oShafer.SetPrivacy(Shafer.PrivacyValues.OFF)

        Try
            ' Builds the expiry values and the feature tables. This must happen before the
            ' virtual-machine test below, because a VIRTUALOK entry read here changes
            ' elVirtualString.
            elInitializeFeatures()
        Catch ex2 As Exception
            errmsg = ex2.Message
            Return False
        End Try

        Try
            ' A standalone license needs elVirtualString to be "NONE DETECTED", set either for a
            ' physical machine in elLoadRegistrationInfo or by VIRTUALOK in GetAFTFeatures.
            If elLicenseStandalone Then
                If elVirtualString = "NONE DETECTED" Then
                Else
                    errmsg = "Standalone License not allowed in virtual environment: " & elVirtualString
                    Return False
                End If
            End If
        Catch ex3 As Exception
        End Try

        Try
            If elLicenseStandalone Then
                ' "UNKNOWN" comes from a missing SessionName variable in elLoadRegistrationInfo
                ' and is accepted like a console session.
                If elSessionName = "CONSOLE" Or elSessionName = "UNKNOWN" Then
                Else
                    errmsg = "Standalone eLicense not allowed for remote connections: " & elSessionName
                    Return False
                End If
            End If
        Catch ex4 As Exception
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Reads the subscription expiry, then builds the tables in the order they depend on each
    ''' other. elGetFeatures creates both dictionaries, elGetVersions fills their versions, and
    ''' GetAFTFeatures applies date overrides and the VIRTUALOK rule.
    ''' </summary>
    Public Sub elInitializeFeatures()
        Dim FeatureName As String
        Dim Version As String = ""
        Dim CurrentLicenseKey As String

        Dim SubscriptionExpirySecs As Integer

        'Retrieve the expiry date again. Not all applications will retrieve this at license activation time.
        'Note that on expiry, that value is returned from the library as an empty string.
        oShafer.GetSubscriptionExpiryDate(elExpirationDate)
        ' Only Nothing maps to "Never"; an empty string goes on to the seconds lookup. For
        ' example, 1,296,000 seconds divided by 86400 gives "15.00".
        If IsNothing(elExpirationDate) Then
            elExpirationDate = "Never"
        Else
            oShafer.GetSubscriptionExpirySecs(SubscriptionExpirySecs)
            elExpirationDays = Format(SubscriptionExpirySecs / 86400, "0.00")
        End If

        FeatureName = ""
        CurrentLicenseKey = ""

        elGetFeatures()
        elGetVersions()
        GetAFTFeatures()

    End Sub

    ''' <summary>
    ''' Builds status text for display. Trial shows the seconds and date left. Authorized and
    ''' concurrent statuses are labelled Perpetual or Subscription with (Standalone) or (Network).
    ''' Every other status maps to fixed text, and unknown values fall back to the enum name.
    ''' </summary>
    Public Function elGetLicenseStatus(ByVal LicenseStatus As Shafer.LicenseStatus, ByRef errMsg As String) As String
        Dim sStatus As String = ""
        Dim iSecs As Integer
        Dim iExpirySecs As Integer

        sStatus = ""

        Select Case LicenseStatus
            Case Shafer.LicenseStatus.PROD_INTRIAL
                iSecs = 0
                Dim sDate As String = ""
                'Get the current trial information
                ShaferError = oShafer.GetTrialExpirySecs(iSecs)
                If ShaferError <> 0 Then
                    Dim errCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
                    Shafer.GetErrorMessage(errCode, errMsg)
                End If
                oShafer.GetTrialExpiryDate(sDate)
                If ShaferError <> 0 Then
                    Dim errCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
                    Shafer.GetErrorMessage(errCode, errMsg)
                End If

                sStatus &= "IN TRIAL " & vbCrLf
                sStatus &= "Trial Expires in " & iSecs.ToString & " secs " & vbCrLf
                sStatus &= "Trial Expires " & sDate.ToString & vbCrLf
            Case Shafer.LicenseStatus.PROD_AUTHORIZED, Shafer.LicenseStatus.PROD_CONCURRENT
                Dim sType As String = "(Standalone)"
                If LicenseStatus = Shafer.LicenseStatus.PROD_CONCURRENT Then sType = "(Network)"
                iExpirySecs = 0
                Dim sExpiryDate As String = ""
                ShaferError = oShafer.GetSubscriptionExpirySecs(iExpirySecs)
                ' The Perpetual or Subscription label depends only on the return code of the
                ' expiry-seconds call; the expiry date read on the other branch is not added to
                ' the text.
                If ShaferError = -6003 Then
                    If (ShaferError <> 0) AndAlso (ShaferError <> -1089) AndAlso (ShaferError <> -6003) Then
                        Dim errCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
                        Shafer.GetErrorMessage(errCode, errMsg)
                    End If
                    'Note: perpetual products do not return an expiration date. This tests for that situation and performs the proper action to support them.
                    sStatus &= "Perpetual License " & sType
                Else
                    If (ShaferError <> 0) Then
                        Dim errCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
                        Shafer.GetErrorMessage(errCode, errMsg)
                    End If
                    'Note Some Standalone licenses are not subscription controlled (do not burn). 
                    oShafer.GetSubscriptionExpiryDate(sExpiryDate)
                    If ShaferError <> 0 AndAlso ShaferError <> -1089 Then
                        Dim errCode As Shafer.ErrorCodes = CType(ShaferError, Shafer.ErrorCodes)
                        Dim sErrName As String = ""
                        Shafer.GetErrorMessage(errCode, errMsg)
                    End If
                    sStatus &= "Subscription License " & sType
                End If
            Case Shafer.LicenseStatus.PROD_BTCOUNTER
                sStatus = "Backtime Counter Tripped"
            Case Shafer.LicenseStatus.PROD_COMPUTERIDALREADYACTIVE
                sStatus = "ComputerID has already been activated"
            Case Shafer.LicenseStatus.PROD_DATE_SET_BACK_TOO_FAR
                sStatus = "Date set back too far"
            Case Shafer.LicenseStatus.PROD_EXPIRED
                sStatus = "Not Activated"
            Case Shafer.LicenseStatus.PROD_LICENSE_DOESNT_VERIFY
                sStatus = "License doesn't verify"
            Case Shafer.LicenseStatus.PROD_PRODINACTIVE
                sStatus = "Product is InActive"
            Case Shafer.LicenseStatus.PROD_RETURNED_LICENSE
                sStatus = "Returned license to server"
            Case Shafer.LicenseStatus.PROD_SUBSCRIPTION_EXPIRED
                sStatus = "Subscription Expired"
            Case Shafer.LicenseStatus.PROD_UNDETERMINED
                sStatus = "Undetermined"
            Case Shafer.LicenseStatus.PROD_PRODEXPIRED
                sStatus = "Not Activated"
            Case Else
                sStatus = LicenseStatus.ToString
        End Select
        Return sStatus
    End Function

    ''' <summary>
    ''' Accepts exactly 32 hex digits, each optionally wrapped in its own brace, so "{" without "}"
    ''' also matches. Hyphenated GUID text does not match, and Nothing gives False.
    ''' </summary>
    Friend Function IsGUID(ByVal expression As String) As Boolean
        If expression IsNot Nothing Then
            Dim guidRegEx As New Text.RegularExpressions.Regex("^(\{{0,1}([0-9a-fA-F]){32}\}{0,1})$")
            Return guidRegEx.IsMatch(expression)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Ensures the registration file exists, copying it from the application folder if needed, and
    ''' records the virtual-machine and session text. It then reads the key, wraps key, session and
    ''' VM text into the client XML and sets elLicenseCode from it. elValidRegistrationFile is False
    ''' until the very end, so any early exit leaves it False.
    ''' </summary>
    Public Function elLoadRegistrationInfo(ByRef errmsg As Object) As Boolean
        elValidRegistrationFile = False
        If elRegFilePathExists() Then
            elRegistrationInfo.Clear()
            Dim length As UInteger
            Dim xmldoc As New XmlDocument()
            Dim vm As New VirtualMachine()
            elVirtualString = vm.GetVMInfo & " DETECTED"
            length = CType(0, UInteger)
            Dim VMInfo As String = ""
            ' The library's VM description replaces the one set just above. Nothing or "Physical"
            ' are normalized to "NONE DETECTED".
            oShafer.NSLGetVMInfo(length, VMInfo)
            elVirtualString = VMInfo
            If elVirtualString Is Nothing Then elVirtualString = "NONE DETECTED"
            If elVirtualString = "Physical" Then
                elVirtualString = "NONE DETECTED"
            End If
            Try
                ' GetEnvironmentVariable returns Nothing when SessionName is not set; ToString on
                ' Nothing then throws, which gives "UNKNOWN".
                elSessionName = System.Environment.GetEnvironmentVariable("SessionName").ToString.ToUpper.Trim
            Catch ex As Exception
                elSessionName = "UNKNOWN"
            End Try

            Dim LicenseKey As String = My.Computer.FileSystem.ReadAllText(elGlobalRegFile)
            ' Text longer than 32 characters is cut to its first 32 and kept only if that is hex
            ' digits. For example, a 32-digit key followed by a line break (34 characters) becomes
            ' the bare key. An 18-character key followed by a line break (20 characters) is left
            ' as is; IsKey trims it, and the InnerText trim below removes the line break.
            If LicenseKey.Length > 32 Then
                LicenseKey = LicenseKey.Substring(0, 32)
                If IsGUID(LicenseKey) Then
                    'just a license key in a text file
                Else
                    LicenseKey = ""
                End If
            End If

            Dim sTemp As New StringBuilder(255)
            ' IsKey checks only the trimmed length, 32 or 18; an empty key fails here and the
            ' method returns False.
            If IsKey(LicenseKey) Then
                elRegistraionString = sXml
                elRegistraionString = elRegistraionString.Replace("CCCCC", LicenseKey)
                elRegistraionString = elRegistraionString.Replace("SSSSS", elSessionName)
                elRegistraionString = elRegistraionString.Replace("VVVVV", elVirtualString)
                xmldoc.LoadXml(elRegistraionString)

                ' ChildNodes(0) is the clientinfo root, and its three children become the
                ' dictionary entries. Clear at the start prevents duplicate-key errors on repeated
                ' loads.
                For Each childnode As XmlNode In xmldoc.ChildNodes(0).ChildNodes
                    elRegistrationInfo.Add(childnode.Name.Trim, childnode.InnerText.ToString.Trim)
                Next
                If elRegistrationInfo.ContainsKey("LicenseCode") Then
                    elLicenseCode = elRegistrationInfo("LicenseCode")
                    elValidRegistrationFile = True
                    Return True
                Else
                    errmsg = "License Code not found in registration.txt: " & elGlobalRegFile
                    Return False
                End If
            Else
                Return False
            End If
        Else
            errmsg = "File Not Found: " & elGlobalRegFile
            Return False
        End If
    End Function

    Friend Property elProxyInfo As String = ""
    ''' <summary>
    ''' Gathers proxy settings. The system proxy for the licensing host is used when its host
    ''' differs from the target, which happens when a proxy applies. Non-empty IP and Port entries
    ''' in the [Proxy Server] section of the registration file then override it, while UserName and
    ''' Password are always taken from the file. errmsg becomes "OK" or the exception text.
    ''' </summary>
    Friend Sub elGetProxyInfo(ByRef errmsg As String)
        Try
            Dim bUseProxy As Boolean
            errmsg = "OK"
            Dim tmpString As New StringBuilder
            Dim webproxy As System.Net.IWebProxy = System.Net.WebRequest.GetSystemWebProxy()
            ' GetProxy returns the destination itself when no proxy applies, which the host
            ' comparison below detects.
            Dim urip As Uri = webproxy.GetProxy(New Uri("https://my.nalpeiron.com"))
            'Does Proxy need to be used?
            If ToUpperEL(urip.Host) <> "MY.NALPEIRON.COM" Then
                elProxyIP = urip.Host
                elProxyPort = urip.Port
            End If
            webproxy = Nothing
            urip = Nothing
            bUseProxy = False
            'If AFTProxy is defined, its priority should override
            Common.GetPrivateProfileString("Proxy Server", "IP", "", tmpString, tmpString.Capacity, elGlobalRegFile)
            If tmpString.ToString.Trim = "" Then
            Else
                elProxyIP = tmpString.ToString
            End If

            Common.GetPrivateProfileString("Proxy Server", "Password", "", tmpString, tmpString.Capacity, elGlobalRegFile)
            elProxyPassword = tmpString.ToString.Trim

            Common.GetPrivateProfileString("Proxy Server", "UserName", "", tmpString, tmpString.Capacity, elGlobalRegFile)
            elProxyUsername = tmpString.ToString

            Common.GetPrivateProfileString("Proxy Server", "Port", "", tmpString, tmpString.Capacity, elGlobalRegFile)
            If tmpString.ToString.Trim = "" Then
            Else
                elProxyPort = tmpString.ToString
            End If
        Catch ex As Exception
            errmsg = ex.Message
        Finally
            ' The summary is built in Finally so it exists even after an exception; the password
            ' is shown only as asterisks, or blank when there is none.
            elProxyInfo = ""
            elProxyInfo &= "Proxy Server Address = " & elProxyIP & vbCrLf
            elProxyInfo &= "Proxy Server Port = " & elProxyPort & vbCrLf
            elProxyInfo &= "Proxy Server UserName = " & elProxyUsername & vbCrLf
            elProxyInfo &= "Proxy Server Password = " & If(elProxyPassword = "", "", "********") & vbCrLf
            elProxyInfo &= "Proxy Server Status = " & errmsg
            If GlobalMod.DebugTokens Then
                Dim Filenum As Integer = FreeFile()
                FileOpen(Filenum, CommonFiles.BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
                PrintLine(Filenum, "  Proxy Server Address = " & elProxyIP)
                PrintLine(Filenum, "  Proxy Server Port = " & elProxyPort)
                PrintLine(Filenum, "  Proxy Server UserName = " & elProxyUsername)
                PrintLine(Filenum, "  Proxy Server Password = " & If(elProxyPassword = "", "", "********"))
                PrintLine(Filenum, "  Proxy Server Status = " & errmsg)
                FileClose(Filenum)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' True when the shared registration file exists. Otherwise a registration.txt in the
    ''' application folder is copied there first. Any exception, including an empty path from
    ''' elGlobalRegFile, shows a message box and returns False.
    ''' </summary>
    Public Function elRegFilePathExists() As Boolean
        Try
            Dim MasterLicenseText As String = My.Application.Info.DirectoryPath & "\registration.txt"
            'Figure out what is right for initial copying of license file
            If System.IO.File.Exists(elGlobalRegFile) Then
                Return True
            ElseIf System.IO.File.Exists(MasterLicenseText) Then
                System.IO.File.Copy(MasterLicenseText, elGlobalRegFile)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rewrites space-separated date text as year-month-day followed by the time token. It
    ''' recognizes English month abbreviations, a two-digit day, a four-digit year and a token
    ''' containing ':', and ignores weekday names. Any other token, such as a one-digit day "5" or
    ''' the empty token produced by a double space, makes the input come back unchanged. Missing
    ''' parts leave empty slots between the dashes.
    ''' </summary>
    Public Function FormatDate(ByVal s As String) As String
        Dim aWords() As String = s.Split(" ")
        Dim sDayNumber As String = ""
        Dim sMonthNumber As String = ""
        Dim sYear As String = ""
        Dim sTime As String = ""
        For Each a As String In aWords
            If a.Contains(":") Then
                sTime = a
            ElseIf a.ToUpper = "JAN" Then
                sMonthNumber = "01"
            ElseIf a.ToUpper = "FEB" Then
                sMonthNumber = "02"
            ElseIf a.ToUpper = "MAR" Then
                sMonthNumber = "03"
            ElseIf a.ToUpper = "APR" Then
                sMonthNumber = "04"
            ElseIf a.ToUpper = "MAY" Then
                sMonthNumber = "05"
            ElseIf a.ToUpper = "JUN" Then
                sMonthNumber = "06"
            ElseIf a.ToUpper = "JUL" Then
                sMonthNumber = "07"
            ElseIf a.ToUpper = "AUG" Then
                sMonthNumber = "08"
            ElseIf a.ToUpper = "SEP" Then
                sMonthNumber = "09"
            ElseIf a.ToUpper = "OCT" Then
                sMonthNumber = "10"
            ElseIf a.ToUpper = "NOV" Then
                sMonthNumber = "11"
            ElseIf a.ToUpper = "DEC" Then
                sMonthNumber = "12"
            ElseIf a.Length = 2 And IsNumeric(a) Then
                sDayNumber = a.Trim
            ElseIf a.Length = 4 And IsNumeric(a) Then
                sYear = a.Trim
            ElseIf a.ToUpper = "SUN" Then
            ElseIf a.ToUpper = "MON" Then
            ElseIf a.ToUpper = "TUE" Then
            ElseIf a.ToUpper = "WED" Then
            ElseIf a.ToUpper = "THU" Then
            ElseIf a.ToUpper = "FRI" Then
            ElseIf a.ToUpper = "SAT" Then
            Else
                Return (s)
            End If
        Next
        Return (sYear & "-" & sMonthNumber & "-" & sDayNumber & " " & sTime)
    End Function

    ''' <summary>
    ''' Whole-string, case-insensitive match of an address-like pattern (local part, @, dotted
    ''' labels); Regex.IsMatch throws on Nothing.
    ''' </summary>
    Public Function IsEmail(ByVal email As String) As Boolean
        Return System.Text.RegularExpressions.Regex.IsMatch(email, "\A(?:[a-z0-9!#$%&'*+/=?^_`{|}~-]+(?:\.[a-z0-9!#$%&'*+/=?^_`{|}~-]+)*@(?:[a-z0-9](?:[a-z0-9-]*[a-z0-9])?\.)+[a-z0-9](?:[a-z0-9-]*[a-z0-9])?)\Z", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
    End Function

    ''' <summary>
    ''' Only the trimmed length is checked, 32 or 18 characters, not the content; Nothing would
    ''' throw, and elLoadRegistrationInfo never passes it.
    ''' </summary>
    Public Function IsKey(ByVal key As String) As Boolean
        If key.Trim.Length = 32 Or key.Trim.Length = 18 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Sends usage details for the current user, installed UI culture and assembly major and minor
    ''' version, always with edition ENT and status Activated; the result is left in ShaferError.
    ''' </summary>
    Public Sub ApplicationSendInfo()
        Dim aTApp As Assembly = My.Application.GetType().Assembly
        Dim str As System.Globalization.CultureInfo = System.Globalization.CultureInfo.InstalledUICulture
        ShaferError = ApplicationSendInfo(My.User.Name, CStr(str.Name), aTApp.GetName().Version.Major.ToString, aTApp.GetName().Version.Minor.ToString, "ENT", "Activated")
    End Sub

    ''' <summary>
    ''' Converts each argument to UTF-8 bytes and passes Nothing for empty values, then sends the
    ''' system info and flushes the library cache. Because lpData is always empty, the comment
    ''' argument is always Nothing. A nonzero NSASysInfo code is returned at once and the cache is
    ''' not sent.
    ''' </summary>
    Public Function ApplicationSendInfo(Username As String,
                                            AppLanguage As String,
                                            ByVal Version As String,
                                            Build As String,
                                            Edition As String,
                                            LicenseStatus As String) As Integer
        Dim ret As Integer = 0
        Dim ErrorID As UInt32 = 0
        Dim lpData As String
        lpData = ""
        ' Convert the native .Net string objects into the native type that the dll wants
        Dim Comment As Byte() = System.Text.Encoding.UTF8.GetBytes(If(lpData = Nothing, "", lpData))
        Dim UsernameData As Byte() = System.Text.Encoding.UTF8.GetBytes(If(Username = Nothing, "", Username))
        Dim AppLanguageData As Byte() = System.Text.Encoding.UTF8.GetBytes(If(AppLanguage = Nothing, "", AppLanguage))
        Dim VersionData As Byte() = System.Text.Encoding.UTF8.GetBytes(If(Version = Nothing, "", Version))
        Dim BuildData As Byte() = System.Text.Encoding.UTF8.GetBytes(If(Build = Nothing, "", Build))
        Dim EditionData As Byte() = System.Text.Encoding.UTF8.GetBytes(If(Edition = Nothing, "", Edition))
        Dim LicenseStatusData As Byte() = System.Text.Encoding.UTF8.GetBytes(If(LicenseStatus = Nothing, "", LicenseStatus))

        ' Now call the function in the dll.
        ret = Shafer.NSASysInfo(If(Username = "", Nothing, UsernameData), If(AppLanguage = "", Nothing, AppLanguageData), If(Version = "", Nothing, VersionData), If(Build = "", Nothing, BuildData), If(Edition = "", Nothing, EditionData), If(LicenseStatus = "", Nothing, LicenseStatusData), If(lpData = "", Nothing, Comment), ErrorID)
        If ret <> 0 Then
            Return ret
        End If

        ' This call has no return value. So there is no easy way to
        ' to see if there are problems with this call. However,
        ' it is very unlikely there will be and problems with it.
        Shafer.NSASendCache(UsernameData, ErrorID)

        Return ret
    End Function

    ''' <summary>
    ''' Returns one line per watched product process found running, or "" when none is; only the
    ''' three fixed process names are checked.
    ''' </summary>
    Public Function elAFTAppsRunning() As String
        'Something to note is that Windows can name the processes differently depending on the installer
        Dim Processes() As Process
        Dim sMessage As String = ""
        Processes = Process.GetProcessesByName("Fathom")
        If Processes.Length > 0 Then sMessage &= "AFT Fathom" & vbCrLf
        Processes = Process.GetProcessesByName("Impulse")
        If Processes.Length > 0 Then sMessage &= "AFT Impulse" & vbCrLf
        Processes = Process.GetProcessesByName("Arrow")
        If Processes.Length > 0 Then sMessage &= "AFT Arrow" & vbCrLf
        Return sMessage
    End Function

    ''' <summary>
    ''' Password-based symmetric encryption. PasswordDeriveBytes turns the pass phrase, ASCII salt,
    ''' hash name and iteration count into a key of keySize/8 bytes. RijndaelManaged runs in CBC
    ''' mode with the ASCII initVector as IV, so the IV must match the default 16-byte block.
    ''' Encrypt outputs Base64, and Decrypt needs exactly the same six parameters to reverse it.
    ''' </summary>
    Public Class RijndaelSimple
        Public Shared Function Encrypt(ByVal plainText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
            Dim initVectorBytes As Byte() = Encoding.ASCII.GetBytes(initVector)
            Dim saltValueBytes As Byte() = Encoding.ASCII.GetBytes(saltValue)
            Dim plainTextBytes As Byte() = Encoding.UTF8.GetBytes(plainText)
            Dim password As New PasswordDeriveBytes(passPhrase, saltValueBytes, hashAlgorithm, passwordIterations)
            ' keySize is given in bits, so 256 gives a 32-byte key.
            Dim keyBytes As Byte() = password.GetBytes(CInt(keySize / 8))
            Dim symmetricKey As New RijndaelManaged()
            symmetricKey.Mode = CipherMode.CBC
            Dim encryptor As ICryptoTransform = symmetricKey.CreateEncryptor(keyBytes, initVectorBytes)
            Dim memoryStream As New IO.MemoryStream()
            Dim cryptoStream As New CryptoStream(memoryStream, encryptor, CryptoStreamMode.Write)
            cryptoStream.Write(plainTextBytes, 0, plainTextBytes.Length)
            ' Writes the final block with the default PKCS7 padding. For example, the 13-byte
            ' "Hello, World!" pads to 16 bytes, which Base64 encodes to 24 characters.
            cryptoStream.FlushFinalBlock()
            Dim cipherTextBytes As Byte() = memoryStream.ToArray()
            memoryStream.Close()
            cryptoStream.Close()
            Dim cipherText As String = Convert.ToBase64String(cipherTextBytes)

            Encrypt = cipherText
            Return Encrypt
        End Function

        Public Shared Function Decrypt(ByVal cipherText As String, ByVal passPhrase As String, ByVal saltValue As String, ByVal hashAlgorithm As String, ByVal passwordIterations As Integer, ByVal initVector As String, ByVal keySize As Integer) As String
            Dim initVectorBytes As Byte() = Encoding.ASCII.GetBytes(initVector)
            Dim saltValueBytes As Byte() = Encoding.ASCII.GetBytes(saltValue)
            Dim cipherTextBytes As Byte() = Convert.FromBase64String(cipherText)
            Dim password As New PasswordDeriveBytes(passPhrase, saltValueBytes, hashAlgorithm, passwordIterations)
            Dim keyBytes As Byte() = password.GetBytes(CInt(keySize / 8))
            Dim symmetricKey As New RijndaelManaged()
            symmetricKey.Mode = CipherMode.CBC
            Dim decryptor As ICryptoTransform = symmetricKey.CreateDecryptor(keyBytes, initVectorBytes)
            Dim memoryStream As New IO.MemoryStream(cipherTextBytes)
            Dim cryptoStream As New CryptoStream(memoryStream, decryptor, CryptoStreamMode.Read)
            ' A VB array bound is the upper index, so the buffer has one more byte than the
            ' ciphertext; decrypted output is never longer than the ciphertext.
            Dim plainTextBytes As Byte() = New Byte(cipherTextBytes.Length) {}
            Dim decryptedByteCount As Integer = cryptoStream.Read(plainTextBytes, 0, plainTextBytes.Length)
            memoryStream.Close()
            cryptoStream.Close()
            ' Only the bytes actually produced by the read are decoded, so padding and spare
            ' buffer space are excluded.
            Dim plainText As String = Encoding.UTF8.GetString(plainTextBytes, 0, decryptedByteCount)

            decrypt = plainText
            Return decrypt
        End Function
    End Class

    ''' <summary>
    ''' Console demonstration: encrypts a sample text with RijndaelSimple and decrypts it with the
    ''' same parameters, printing the plaintext, the Base64 ciphertext and the recovered text.
    ''' </summary>
    Public Sub Main()

        ' Make sure to set a pass phrase that is not easily reproduced.
        ' Obviously having a password in the source code is a security hole.
        ' Some type of user input should be the source of this password.
        Dim passPhrase As String = "Pas5pr@se"        ' can be any string
        Dim saltValue As String = "s@1tValue"        ' can be any string
        Dim hashAlgorithm As String = "SHA1"             ' can be "MD5"
        Dim passwordIterations As Integer = 2                  ' can be any number
        Dim initVector As String = "@1B2c3D4e5F6g7H8" ' must be 16 bytes
        Dim keySize As Integer = 256                ' can be 192 or 128

        ' Message to be encrypted
        Dim plainText As String = "Hello, World!"

        Console.WriteLine(String.Format("Plaintext : {0}", plainText))

        ' Encrypt the message
        Dim cipherText As String = RijndaelSimple.Encrypt(plainText, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)

        Console.WriteLine(String.Format("Encrypted : {0}", cipherText))

        ' Decrypt the message
        plainText = RijndaelSimple.Decrypt(cipherText, passPhrase, saltValue, hashAlgorithm, passwordIterations, initVector, keySize)

        Console.WriteLine(String.Format("Decrypted : {0}", plainText))

    End Sub

End Module
