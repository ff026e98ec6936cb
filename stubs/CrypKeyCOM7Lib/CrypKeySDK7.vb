' Stand-in for the CrypKey SDK 7 COM class CrypKeyCOM7Lib.CrypKeySDK7: no licence, trial or site key is ever authorised.
Namespace CrypKeyCOM7Lib

    ''' <summary>
    ''' One CrypKey session, written from the program's calls. InitCrypKey opens it on a licence
    ''' file; every authorisation, trial, site key and seat request is then refused, because this
    ''' library holds no CrypKey key algorithm. Results are 0 for success and an error code
    ''' otherwise; ExplainErr gives the text for a code. The seat calls use the negative codes of
    ''' CKCheckOUTINModuleErrorEnum.
    ''' </summary>
    Public Class CrypKeySDK7

        Private Const ERR_NOT_INITIALIZED As Integer = 1
        Private Const ERR_LICENSE_FILE_NOT_FOUND As Integer = 2
        Private Const ERR_NOT_AUTHORIZED As Integer = 3
        Private Const ERR_TRIAL_NOT_AVAILABLE As Integer = 4
        Private Const ERR_SITE_KEY_INVALID As Integer = 5
        ' CKCheckOUTINModuleErrorEnum values
        Private Const CHECKOUTINMODULE_INITCRYPKEY_NOT_CALLED As Integer = -1
        Private Const CHECKOUTINMODULE_NO_FREE_LICENSES As Integer = -3
        Private Const CHECKOUTINMODULE_INVALID_HANDLE As Integer = -4

        Private mInitialized As Boolean = False
        Private mLicenseFile As String = ""

        ''' <summary>
        ''' Opens the session on the licence file, which must exist.
        ''' </summary>
        Public Function InitCrypKey(ByVal LicenseFile As String, ByVal MasterKey As String, ByVal UserKey As String, ByVal Flags As Integer, ByVal NetworkCheckTime As Integer) As Integer
            mInitialized = False
            If String.IsNullOrEmpty(LicenseFile) OrElse Not IO.File.Exists(LicenseFile) Then Return ERR_LICENSE_FILE_NOT_FOUND
            mLicenseFile = LicenseFile
            mInitialized = True
            Return 0
        End Function

        Public Function GetAuthorization2(ByVal Copies As Integer) As Integer
            If Not mInitialized Then Return ERR_NOT_INITIALIZED
            Return ERR_NOT_AUTHORIZED
        End Function

        Public Function ReadyToTryDays(ByVal Level As Integer, ByVal Days As Integer, ByVal Runs As Integer, ByVal Copies As Integer) As Integer
            If Not mInitialized Then Return ERR_NOT_INITIALIZED
            Return ERR_TRIAL_NOT_AVAILABLE
        End Function

        ''' <summary>
        ''' The site code identifies this computer and licence file: 24 hex digits of the SHA-1 hash
        ''' of the machine name and the licence file path, in groups of four.
        ''' </summary>
        Public Function GetSiteCode(ByRef SiteCode As String) As Integer
            SiteCode = ""
            If Not mInitialized Then Return ERR_NOT_INITIALIZED
            Dim Hash As Byte()
            Using Sha As New System.Security.Cryptography.SHA1Managed
                Hash = Sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Environment.MachineName.ToUpperInvariant & "|" & mLicenseFile.ToUpperInvariant))
            End Using
            Dim Code As New System.Text.StringBuilder
            For i As Integer = 0 To 11
                If i > 0 And i Mod 2 = 0 Then Code.Append(" ")
                Code.Append(Hash(i).ToString("X2"))
            Next
            SiteCode = Code.ToString
            Return 0
        End Function

        ''' <summary>
        ''' No site key is accepted.
        ''' </summary>
        Public Function SaveSiteKey(ByVal SiteKey As String) As Integer
            If Not mInitialized Then Return ERR_NOT_INITIALIZED
            Return ERR_SITE_KEY_INVALID
        End Function

        ''' <summary>
        ''' Licence values exist only in an authorised licence, so Value comes back empty.
        ''' </summary>
        Public Function GetLicenseFileString(ByVal Section As String, ByVal Key As String, ByRef Value As String, ByVal MaxLength As Integer) As Integer
            Value = ""
            If Not mInitialized Then Return ERR_NOT_INITIALIZED
            Return ERR_NOT_AUTHORIZED
        End Function

        Public Function CheckOutModule(ByVal ModuleNumber As Integer) As Integer
            If Not mInitialized Then Return CHECKOUTINMODULE_INITCRYPKEY_NOT_CALLED
            Return CHECKOUTINMODULE_NO_FREE_LICENSES
        End Function

        ''' <summary>
        ''' No seat is ever checked out, so every handle is invalid.
        ''' </summary>
        Public Function CheckInModule(ByVal Handle As Integer) As Integer
            If Not mInitialized Then Return CHECKOUTINMODULE_INITCRYPKEY_NOT_CALLED
            Return CHECKOUTINMODULE_INVALID_HANDLE
        End Function

        Public Sub EndCrypKey()
            mInitialized = False
            mLicenseFile = ""
        End Sub

        ''' <summary>
        ''' Text for an error code. ExplainType is a CKExplainEnum value naming the call that
        ''' failed; the code may come as a number or as numeric text.
        ''' </summary>
        Public Function ExplainErr(ByVal ExplainType As Integer, ByVal ErrorCode As Integer) As String
            Dim Operation As String
            Select Case ExplainType
                Case 1 : Operation = "Authorization"
                Case 2 : Operation = "Site code"
                Case 3 : Operation = "Save site key"
                Case 8 : Operation = "Initialization"
                Case 9 : Operation = "Trial activation"
                Case Else : Operation = "CrypKey"
            End Select
            Select Case ErrorCode
                Case 0
                    Return Operation & ": no error."
                Case ERR_NOT_INITIALIZED
                    Return Operation & " error " & ErrorCode & ": CrypKey has not been initialized."
                Case ERR_LICENSE_FILE_NOT_FOUND
                    Return Operation & " error " & ErrorCode & ": the license file was not found."
                Case ERR_NOT_AUTHORIZED
                    Return Operation & " error " & ErrorCode & ": this computer holds no CrypKey authorization."
                Case ERR_TRIAL_NOT_AVAILABLE
                    Return Operation & " error " & ErrorCode & ": a trial license is not available."
                Case ERR_SITE_KEY_INVALID
                    Return Operation & " error " & ErrorCode & ": the site key is not valid for this site code."
                Case Else
                    Return Operation & " error " & ErrorCode & "."
            End Select
        End Function
    End Class
End Namespace
