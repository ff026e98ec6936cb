' Wraps one shared CrypKey licensing object. The first CheckCrypKey call creates the object and
' runs SetModule. Once that succeeds, later calls reuse the object through CheckModule.
' CrypKeyTimerCheck and EndCrypKey act on the same object. Every check builds diagnostic text in
' ReturnMessage and, while DebugTokens is set, also writes it to Token.dbg.
Option Compare Binary
Option Explicit On
Option Strict On

Friend Module CrypKey_Mod 'V10.0.1100
    ''' <summary>
    ''' Shared across calls and stays Nothing until the first CheckCrypKey call takes the
    ''' uninitialised branch.
    ''' </summary>
    Private CKObj As CrypKey
    ''' <summary>
    ''' Becomes True only after SetModule returns True; while it is False, each CheckCrypKey call
    ''' builds a new CKObj.
    ''' </summary>
    Friend CrypKeyInitialized As Boolean

    ''' <summary>
    ''' Returns True when the licence check for FeatureNum passes. ErrorCode is filled by the
    ''' CrypKey call, and ReturnMessage carries the header plus the CrypKey log even when the check
    ''' fails.
    ''' </summary>
    Friend Function CheckCrypKey(ByVal CheckType As Integer, ByVal FeatureNum As USBKey_Mod.renveviaHASPProdNumEnum, ByRef ReturnMessage As String, _
                ByRef ErrorCode As String, ByVal NumNetUsers As Integer, ByVal ProdSerialNum As Long, Optional ByVal newKey As String = "") As Boolean

        Dim RetStr As String = ""
        Dim CKDebugFileNum As Integer


        If DebugTokens Then   'all this stuff for debugging
            ' The debug file is opened only when DebugTokens is set, and every later write to it
            ' and its close are guarded by the same flag.
            CKDebugFileNum = FreeFile()
            FileOpen(CKDebugFileNum, BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            PrintLine(CKDebugFileNum, " ")
            PrintLine(CKDebugFileNum, "Section Written: " & Now())
            PrintLine(CKDebugFileNum, "=====" & " CrypKey " & "SetModule" & " =====")
            Call PrintLine(CKDebugFileNum, "  App Version = " & AppVersion)
            Call PrintLine(CKDebugFileNum, "  App Folder  = " & My.Application.Info.DirectoryPath)
            Call PrintLine(CKDebugFileNum, "  FeatureNum  = " & CInt(FeatureNum))
            Call PrintLine(CKDebugFileNum, "  Path        = " & PathObj(14).CurrentPath)
        End If

        ' Cleared first so the caller gets only this call's log.
        ReturnMessage = ""
        ReturnMessage += "Section Written: " & CStr(Now()) & vbCrLf
        ReturnMessage += "=====" & " CrypKey " & "SetModule" & " =====" & vbCrLf
        ReturnMessage += "  App Version = " & AppVersion & vbCrLf
        ReturnMessage += "  App Folder  = " & My.Application.Info.DirectoryPath & vbCrLf
        ReturnMessage += "  FeatureNum  = " & CStr(CInt(FeatureNum)) & vbCrLf
        ReturnMessage += "  Path        = " & PathObj(14).CurrentPath & vbCrLf

        If DebugTokens Then PrintLine(CKDebugFileNum, "  CrypKeyInitialized = " & CrypKeyInitialized.ToString)

        If CrypKeyInitialized Then
            ' Repeat path: the app version text is converted to Single, and PathObj(14) supplies
            ' the licence folder on both paths.
            If CKObj.CheckModule(CheckType, CInt(FeatureNum), CSng(ToSTR(GetAppVersion(""))), PathObj(14).CurrentPath, ErrorCode, True) Then CheckCrypKey = True Else CheckCrypKey = False

            If DebugTokens Then PrintLine(CKDebugFileNum, "  ===== log =====")
            ReturnMessage += "  ===== log =====" & vbCrLf

            Dim s As String
            Dim sArray() As String

            ' CKObj.Message holds CRLF-separated log lines; each one becomes one line of
            ' ReturnMessage.
            Split(CKObj.Message, vbCrLf, sArray)

            For Each s In sArray
                If DebugTokens Then PrintLine(CKDebugFileNum, "  " & s.ToString)
                ReturnMessage += s.ToString() & vbCrLf
            Next

            If DebugTokens Then PrintLine(CKDebugFileNum, "===== CrypKey SetModule End =====")
            ReturnMessage += "===== CrypKey SetModule End ====="
            If DebugTokens Then FileClose(CKDebugFileNum)

        Else ' CrypKey is NOT initialized

            If DebugTokens Then PrintLine(CKDebugFileNum, "  Setting CKObj = New CCrypkey")
            Try
                ' If construction fails, the call ends at once with False and CrypKeyInitialized
                ' stays False, so the next call tries again.
                CKObj = New CrypKey
                If DebugTokens Then PrintLine(CKDebugFileNum, "  CKObj OK")
            Catch exp As Exception
                If DebugTokens Then PrintLine(CKDebugFileNum, "  CKObj Failed: " & exp.Message)
                ReturnMessage += "  CKObj Failed: " & exp.Message & vbCrLf
                CheckCrypKey = False
                If DebugTokens Then FileClose(CKDebugFileNum)
                Exit Function
            End Try

            If DebugTokens Then PrintLine(CKDebugFileNum, " Calling CKObj.SetModule")
            Try
                ' First-time path: only success here sets CrypKeyInitialized. Any failure or
                ' exception releases the object with EndCrypKey.
                If CKObj.SetModule(CheckType, CInt(FeatureNum), CSng(ToSTR(GetAppVersion(""))), PathObj(14).CurrentPath, ErrorCode, newKey) Then
                    CheckCrypKey = True
                    CrypKeyInitialized = True
                Else
                    CheckCrypKey = False
                    Call CKObj.EndCrypKey()
                End If
            Catch
                If DebugTokens Then PrintLine(CKDebugFileNum, " CKObj.SetModule failed")
                CheckCrypKey = False
                Call CKObj.EndCrypKey()
            End Try

            If DebugTokens Then PrintLine(CKDebugFileNum, "  ===== log =====")
            ReturnMessage += "  ===== log =====" & vbCrLf
            Dim s As Object
            Dim sArray() As String
            Split(CKObj.Message, vbCrLf, sArray)

            For Each s In sArray
                If DebugTokens Then PrintLine(CKDebugFileNum, "  " & s.ToString)
                ReturnMessage += s.ToString() & vbCrLf
            Next

            Dim fNum As Integer = FreeFile()
            Dim str As String
            If (FileExists(PathObj(14).CurrentPath & "\RENVEVIA_CK.ckn")) Then

                FileOpen(fNum, PathObj(14).CurrentPath & "\RENVEVIA_CK.ckn", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

                ' Lines before the first line starting with four equals signs are skipped. From
                ' that marker on, every line, the marker included, is appended indented.
                Dim flag As Boolean = False
                While Not (EOF(fNum) = True)
                    str = LineInput(fNum)
                    If str.Length >= 4 Then
                        If str.Substring(0, 4) = "====" Then
                            flag = True
                        End If
                    End If

                    If flag Then
                        If DebugTokens Then PrintLine(CKDebugFileNum, "    " & str)
                        ReturnMessage += "    " & str & vbCrLf
                    End If

                End While
                FileClose(fNum)

            End If

            If DebugTokens Then PrintLine(CKDebugFileNum, "===== CrypKey SetModule End =====")
            ReturnMessage += "===== CrypKey SetModule End ====="
            If DebugTokens Then FileClose(CKDebugFileNum)

        End If


        ' Reads seats and licence ID whenever CKObj exists, including after a failed first-time
        ' check.
        If CKObj IsNot Nothing Then
            NumNetUsers = CInteger(CKObj.Seats, False)
            ProdSerialNum = CKObj.LicenseID()
        End If

    End Function
    Friend Sub EndCrypKey()
        ' Guarded by the flag, so nothing is ended unless SetModule once succeeded.
        If CrypKeyInitialized Then CKObj.EndCrypKey()
    End Sub

    ''' <summary>
    ''' Splits on a multi-character delimiter and trims every piece after the first, so runs of
    ''' delimiters collapse: "a CRLF CRLF b" gives {"a", "b"}. Text with no delimiter gives a
    ''' one-element array.
    ''' </summary>
    Public Sub Split(ByVal sString As String, _
                        ByVal sDelimiter As String, _
                        ByRef sResult() As String)

        Dim iRef As Integer = 0
        Dim sTemp As String
        Dim bString As String
        bString = sString
        If bString.IndexOf(sDelimiter) < 0 Then
            ReDim sResult(0)
            sResult(0) = bString
            Exit Sub
        End If
        Do While Not bString.IndexOf(sDelimiter) < 0
            sTemp = bString.Substring(0, bString.IndexOf(sDelimiter))
            bString = bString.Substring((bString.IndexOf(sDelimiter) + sDelimiter.Length)).Trim()
            ReDim Preserve sResult(iRef)
            sResult(iRef) = sTemp
            iRef = CInt(iRef + 1)
        Loop
        ReDim Preserve sResult(iRef)
        sResult(iRef) = bString

    End Sub
    Public Function CrypKeyTimerCheck() As String
        ' Returns an empty string when the periodic check passes, otherwise the CrypKey message;
        ' CKObj must already exist.
        If CKObj.TimerCheck Then
            Return ""
        Else
            Return CKObj.Message
        End If

    End Function

End Module
