' Stand-in for the eLicense SDK class Shafer (AFTeLicense.dll): no licence is ever activated or authorised.
''' <summary>
''' The licensing library wrapper, written from the program's calls. Calls return an ErrorCodes
''' value (FC_OK on success). Nothing here reaches a licence server, so no licence is ever
''' activated: the licence status stays PROD_EXPIRED, which the program shows as "Not Activated",
''' and every feature reads FEATSTATUS_UNAUTH.
''' </summary>
Public Class Shafer

    ''' <summary>
    ''' Results of the library calls. FC_OK is 0; every failure is negative.
    ''' </summary>
    Public Enum ErrorCodes As Integer
        FC_OK = 0
        FC_NOT_INITIALIZED = -1
        FC_NOT_ACTIVATED = -2
        FC_NO_SERVER_CONNECTION = -3
        FC_CERT_INVALID = -4
        FC_NSA_NOT_STARTED = -5
    End Enum

    ''' <summary>
    ''' Licence states. The program takes negative values as failures and zero or above as usable
    ''' (authorised, network or trial).
    ''' </summary>
    Public Enum LicenseStatus As Integer
        PROD_AUTHORIZED = 1
        PROD_INTRIAL = 2
        PROD_CONCURRENT = 3
        PROD_UNDETERMINED = -1
        PROD_EXPIRED = -2
        PROD_PRODEXPIRED = -3
        PROD_PRODINACTIVE = -4
        PROD_RETURNED_LICENSE = -5
        PROD_SUBSCRIPTION_EXPIRED = -6
        PROD_BTCOUNTER = -7
        PROD_DATE_SET_BACK_TOO_FAR = -8
        PROD_LICENSE_DOESNT_VERIFY = -9
        PROD_COMPUTERIDALREADYACTIVE = -10
    End Enum

    ''' <summary>
    ''' Feature states. FEATSTATUS_AUTH (1) is the only one the program accepts.
    ''' </summary>
    Public Enum FEATSTATUS As Integer
        FEATSTATUS_UNAUTH = 0
        FEATSTATUS_AUTH = 1
        FEATSTATUS_DENIED = 2
        FEATSTATUS_EXPIRED = 3
        FEATSTATUS_ERROR = 4
        FEATSTATUS_UNKNOWN = 5
        FEATSTATUS_UNSET = 6
    End Enum

    Public Enum PrivacyValues As Integer
        OFF = 0
    End Enum

    Private Shared mPrivacy As Integer = PrivacyValues.OFF
    Private Shared mNSAStarted As Boolean = False
    Private Shared mNSACache As New List(Of String)

    Private mInitialized As Boolean = False
    Private mCustomerID As Integer
    Private mProductID As Integer
    Private mLicenseStatus As LicenseStatus = LicenseStatus.PROD_EXPIRED
    Private mAppStarted As Boolean = False

    Public Function init(ByVal CustomerID As Integer, ByVal ProductID As Integer, ByVal SecurityX As UInt32, ByVal SecurityY As UInt32, ByVal SecurityZ As UInt32, ByRef InVM As Boolean) As Integer
        mCustomerID = CustomerID
        mProductID = ProductID
        mInitialized = True
        Return ErrorCodes.FC_OK
    End Function

    ''' <summary>
    ''' Result of a call that needs an activated licence: FC_NOT_INITIALIZED before init, then
    ''' FC_NOT_ACTIVATED.
    ''' </summary>
    Private Function LicensedCallResult() As Integer
        If Not mInitialized Then Return ErrorCodes.FC_NOT_INITIALIZED
        Return ErrorCodes.FC_NOT_ACTIVATED
    End Function

    Public Function GetLicenseStatus(ByRef Status As LicenseStatus) As Integer
        If Not mInitialized Then
            Status = LicenseStatus.PROD_UNDETERMINED
            Return ErrorCodes.FC_NOT_INITIALIZED
        End If
        Status = mLicenseStatus
        Return ErrorCodes.FC_OK
    End Function

    ''' <summary>
    ''' Activation is done by the licence server, which this library cannot reach.
    ''' </summary>
    Public Function GetLicense(ByVal LicenseCode As String, ByVal RegistrationData As String) As Integer
        If Not mInitialized Then Return ErrorCodes.FC_NOT_INITIALIZED
        Return ErrorCodes.FC_NO_SERVER_CONNECTION
    End Function

    Public Function ReturnLicense(ByVal LicenseCode As String) As Integer
        Return LicensedCallResult()
    End Function

    Public Function NSLTestInternetConnection() As Integer
        Return ErrorCodes.FC_NO_SERVER_CONNECTION
    End Function

    Public Function GetFeatureStatus(ByVal FeatureCode As String, ByRef Status As FEATSTATUS) As Integer
        Status = FEATSTATUS.FEATSTATUS_UNAUTH
        Return LicensedCallResult()
    End Function

    Public Function CheckoutFloatingFeature(ByVal LicenseCode As String, ByVal FeatureCode As String, ByRef Status As FEATSTATUS) As Integer
        Status = FEATSTATUS.FEATSTATUS_UNAUTH
        Return LicensedCallResult()
    End Function

    Public Function CheckinFloatingFeature(ByVal LicenseCode As String, ByVal FeatureCode As String) As Integer
        Return LicensedCallResult()
    End Function

    Public Function FeatureEnd(ByVal UserName As String, ByVal FeatureCode As String, ByVal TransactionID As UInt32) As Integer
        Return LicensedCallResult()
    End Function

    Public Function ApplicationStart(ByVal UserName As String, ByVal AppLanguage As String, ByVal Version As String, ByVal Build As String, ByVal Edition As String, ByVal LicenseStat As String) As Integer
        If Not mInitialized Then Return ErrorCodes.FC_NOT_INITIALIZED
        mAppStarted = True
        Return ErrorCodes.FC_OK
    End Function

    ''' <summary>
    ''' Ends the application session, if one was started.
    ''' </summary>
    Public Function ApplicationEndNSL() As Integer
        mAppStarted = False
        Return ErrorCodes.FC_OK
    End Function

    ''' <summary>
    ''' Without an activated licence there is no expiry date: the date comes back as Nothing.
    ''' </summary>
    Public Function GetSubscriptionExpiryDate(ByRef ExpiryDate As String) As Integer
        ExpiryDate = Nothing
        Return LicensedCallResult()
    End Function

    Public Function GetSubscriptionExpirySecs(ByRef ExpirySecs As Integer) As Integer
        ExpirySecs = 0
        Return LicensedCallResult()
    End Function

    Public Function GetTrialExpiryDate(ByRef ExpiryDate As String) As Integer
        ExpiryDate = Nothing
        Return LicensedCallResult()
    End Function

    Public Function GetTrialExpirySecs(ByRef ExpirySecs As Integer) As Integer
        ExpirySecs = 0
        Return LicensedCallResult()
    End Function

    ''' <summary>
    ''' Fields are part of an activated licence, so none can be read: the value comes back as
    ''' Nothing.
    ''' </summary>
    Public Function GetAAFieldValue(ByVal FieldName As String, ByRef FieldValue As String) As Integer
        FieldValue = Nothing
        Return LicensedCallResult()
    End Function

    Public Function GetActivationCert(ByVal LicenseCode As String, ByRef Certificate As String, ByVal RegistrationData As String) As Integer
        Certificate = ""
        If Not mInitialized Then Return ErrorCodes.FC_NOT_INITIALIZED
        Return ErrorCodes.FC_NO_SERVER_CONNECTION
    End Function

    ''' <summary>
    ''' No certificate verifies, so an import never activates a licence.
    ''' </summary>
    Public Function ImportActivationCert(ByVal LicenseCode As String, ByVal Certificate As String) As Integer
        If Not mInitialized Then Return ErrorCodes.FC_NOT_INITIALIZED
        Return ErrorCodes.FC_CERT_INVALID
    End Function

    Public Function GetDeactivationCert(ByVal LicenseCode As String, ByRef Certificate As String) As Integer
        Certificate = ""
        Return LicensedCallResult()
    End Function

    ''' <summary>
    ''' The computer ID is built from the machine name: 16 hex digits of its SHA-1 hash, in groups
    ''' of four.
    ''' </summary>
    Public Function NSAGetComputerID(ByRef ComputerID As String) As Integer
        Dim Hash As Byte()
        Using Sha As New System.Security.Cryptography.SHA1Managed
            Hash = Sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Environment.MachineName.ToUpperInvariant))
        End Using
        Dim Hex As New System.Text.StringBuilder
        For i As Integer = 0 To 7
            If i > 0 And i Mod 2 = 0 Then Hex.Append("-")
            Hex.Append(Hash(i).ToString("X2"))
        Next
        ComputerID = Hex.ToString
        Return ErrorCodes.FC_OK
    End Function

    ''' <summary>
    ''' Names the hypervisor from the machine's DMI vendor and product text where the system
    ''' exposes it (/sys/class/dmi/id); "Physical" when it names none or cannot be read.
    ''' </summary>
    Public Function NSLGetVMInfo(ByRef Length As UInteger, ByRef VMInfo As String) As Integer
        Dim DmiText As String = ""
        For Each DmiFile As String In {"/sys/class/dmi/id/sys_vendor", "/sys/class/dmi/id/product_name"}
            Try
                If IO.File.Exists(DmiFile) Then DmiText &= " " & IO.File.ReadAllText(DmiFile).ToUpperInvariant
            Catch ex As Exception
            End Try
        Next
        VMInfo = "Physical"
        For Each VMName As String In {"VMWARE", "VIRTUALBOX", "KVM", "QEMU", "XEN", "HYPER-V", "PARALLELS", "BOCHS"}
            If DmiText.Contains(VMName) Then
                VMInfo = VMName
                Exit For
            End If
        Next
        Length = CUInt(VMInfo.Length)
        Return ErrorCodes.FC_OK
    End Function

    Public Function SetPrivacy(ByVal Value As PrivacyValues) As Integer
        mPrivacy = Value
        Return ErrorCodes.FC_OK
    End Function

    Public Shared Function NSASetPrivacy(ByVal Value As Integer) As Integer
        mPrivacy = Value
        Return ErrorCodes.FC_OK
    End Function

    ''' <summary>
    ''' Returns the privacy setting (zero or above).
    ''' </summary>
    Public Shared Function NSAGetPrivacy() As Integer
        Return mPrivacy
    End Function

    Public Shared Function NSAAppStart(ByVal UserNameData As Byte(), ByVal ClientData As Byte(), ByVal TransactionID As UInt32) As Integer
        mNSAStarted = True
        Return ErrorCodes.FC_OK
    End Function

    ''' <summary>
    ''' Adds one line of usage information to the cache: the given fields as UTF-8 text joined by
    ''' "|". Refused until NSAAppStart has run.
    ''' </summary>
    Public Shared Function NSASysInfo(ByVal UserNameData As Byte(), ByVal AppLanguageData As Byte(), ByVal VersionData As Byte(), ByVal BuildData As Byte(), ByVal EditionData As Byte(), ByVal LicenseStatusData As Byte(), ByVal CommentData As Byte(), ByRef ErrorID As UInt32) As Integer
        If Not mNSAStarted Then Return ErrorCodes.FC_NSA_NOT_STARTED
        Dim Fields As New List(Of String)
        For Each Data As Byte() In {UserNameData, AppLanguageData, VersionData, BuildData, EditionData, LicenseStatusData, CommentData}
            If Data Is Nothing Then
                Fields.Add("")
            Else
                Fields.Add(System.Text.Encoding.UTF8.GetString(Data))
            End If
        Next
        mNSACache.Add(String.Join("|", Fields))
        Return ErrorCodes.FC_OK
    End Function

    ''' <summary>
    ''' There is no server to send the cache to, so it is kept.
    ''' </summary>
    Public Shared Sub NSASendCache(ByVal UserNameData As Byte(), ByRef ErrorID As UInt32)
    End Sub

    ''' <summary>
    ''' Puts the text for an error code in Message and returns FC_OK.
    ''' </summary>
    Public Shared Function GetErrorMessage(ByVal ErrorCode As Integer, ByRef Message As String) As Integer
        Select Case ErrorCode
            Case ErrorCodes.FC_OK
                Message = "The operation completed successfully."
            Case ErrorCodes.FC_NOT_INITIALIZED
                Message = "The licensing library has not been initialized."
            Case ErrorCodes.FC_NOT_ACTIVATED
                Message = "No license is activated on this computer."
            Case ErrorCodes.FC_NO_SERVER_CONNECTION
                Message = "The license server could not be reached."
            Case ErrorCodes.FC_CERT_INVALID
                Message = "The activation certificate is not valid for this computer."
            Case ErrorCodes.FC_NSA_NOT_STARTED
                Message = "Usage reporting has not been started."
            Case Else
                Message = "Unknown licensing error (" & ErrorCode.ToString & ")."
        End Select
        Return ErrorCodes.FC_OK
    End Function

    Public Shared Function ToStringEnums(ByVal Value As [Enum]) As String
        Return Value.ToString
    End Function
End Class
