''' <summary>
''' Keeps one shared CCrypkey object and a flag that records whether it has been set up, and reports
''' each license check as a text log. The first call to CheckCrypKey creates the object and calls
''' SetModule, and sets the flag only if that succeeds. Later calls reuse the object through
''' CheckModule. Each path copies the object's Message into ReturnMessage line by line with the
''' module's own Split, and mirrors the text to Token.dbg when DebugTokens is on. EndCrypKey and
''' CrypKeyTimerCheck both work on the object that CheckCrypKey left in CKObj.
''' </summary>
Friend Module CrypKeyControl

    Friend CKObj As CCrypkey
    ''' <summary>
    ''' Set only after SetModule succeeds, so a failed setup leaves it False and the next call
    ''' starts over with a new object.
    ''' </summary>
    Friend CrypKeyInitialized As Boolean


    ''' <summary>
    ''' Returns True when the feature check passes, and always overwrites ReturnMessage with a
    ''' readable log of the attempt.
    ''' </summary>
    Friend Function CheckCrypKey(ByVal CheckType As Integer, ByVal FeatureNum As USBKeyMod.aftHASPProdNumEnum, ByRef ReturnMessage As String, ByRef ErrorCode As String, ByVal NumNetUsers As Integer, ByVal ProdSerialNum As Long, Optional ByVal newKey As String = "") As Boolean
        Dim t(0) As String
        Dim I As Object
        Dim Found As Boolean
        Dim FileNum As Integer
        Dim sLine As String
        Dim DebugFileNum As Integer

        If DebugTokens Then If DebugTokens Then DebugFileNum = FreeFile()

        ' The debug file is opened only under DebugTokens, and every later write or close is
        ' guarded by the same flag.
        If DebugTokens Then FileOpen(DebugFileNum, BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
        If DebugTokens Then PrintLine(DebugFileNum, " ")
        If DebugTokens Then PrintLine(DebugFileNum, "Section Written: " & Now)
        If DebugTokens Then PrintLine(DebugFileNum, "===== CrypKey SetModule =====")
        If DebugTokens Then PrintLine(DebugFileNum, "  App Version = " & AppVersion)
        If DebugTokens Then PrintLine(DebugFileNum, "  App Folder  = " & AppDir)
        If DebugTokens Then PrintLine(DebugFileNum, "  FeatureNum  = " & CInt(FeatureNum))
        If DebugTokens Then PrintLine(DebugFileNum, "  Path        = " & PathObj(6).CurrentPath)

        ReturnMessage = ""
        ReturnMessage += "Section Written: " & Now & vbNewLine
        ReturnMessage += "===== CrypKey SetModule =====" & vbNewLine
        ReturnMessage += "  App Version = " & AppVersion & vbNewLine
        ReturnMessage += "  App Folder  = " & AppDir & vbNewLine
        ReturnMessage += "  FeatureNum  = " & CInt(FeatureNum) & vbNewLine
        ReturnMessage += "  Path        = " & PathObj(6).CurrentPath & vbNewLine
        If DebugTokens Then PrintLine(DebugFileNum, "  CrypKeyInitialized = " & CrypKeyInitialized.ToString)

        ' Once initialized, the existing object is checked with CheckModule and is not created
        ' again.
        If CrypKeyInitialized Then
            If CKObj.CheckModule(CheckType, FeatureNum, ToSTR(GetAppVersion("")), PathObj(6).CurrentPath, ErrorCode, True) = True Then
                CheckCrypKey = True
            Else
                CheckCrypKey = False
            End If

            If DebugTokens Then PrintLine(DebugFileNum, "  ===== log =====")
            ReturnMessage += "  ===== log =====" & vbNewLine
            ' Split resizes t to exactly one element per line of Message, so the loop below visits
            ' every line.
            Call Split(CKObj.Message, vbNewLine, t)
            For Each I In t
                If DebugTokens Then PrintLine(DebugFileNum, "  " & I.ToString)
                ReturnMessage += I.ToString & vbNewLine

            Next
            If DebugTokens Then PrintLine(DebugFileNum, "===== CrypKey SetModule End =====")
            ReturnMessage += "===== CrypKey SetModule End ====="
            If DebugTokens Then FileClose(DebugFileNum)

        Else  'Not initialized
            If DebugTokens Then PrintLine(DebugFileNum, "  Setting CKObj = New CCrypkey")
            ' A failure to create the object ends the call at once with False, and only the
            ' exception text is logged.
            Try
                CKObj = New CCrypkey()
                If DebugTokens Then PrintLine(DebugFileNum, "  CKObj OK")
            Catch ex As Exception
                If DebugTokens Then PrintLine(DebugFileNum, "  CKObj Failed: " & ex.Message)
                ReturnMessage += "  CKObj Failed: " & ex.Message & vbCrLf
                CheckCrypKey = False
                If DebugTokens Then FileClose(DebugFileNum)
                Return False
            End Try

            If DebugTokens Then PrintLine(DebugFileNum, " Calling CKObj.SetModule")
            Try
                If CKObj.SetModule(CheckType, FeatureNum, ToSTR(GetAppVersion("")), PathObj(6).CurrentPath, ErrorCode, newKey) Then
                    CheckCrypKey = True
                    CrypKeyInitialized = True
                Else
                    CheckCrypKey = False
                    ' The object is ended on failure but left in CKObj, and CrypKeyInitialized
                    ' stays False.
                    CKObj.EndCrypKey()
                End If

            Catch
                If DebugTokens Then PrintLine(DebugFileNum, " CKObj.SetModule failed")
                CheckCrypKey = False
                CKObj.EndCrypKey()

            End Try

            If DebugTokens Then PrintLine(DebugFileNum, "  ===== log =====")
            ReturnMessage += "  ===== log =====" & vbNewLine
            Call Split(CKObj.Message, vbNewLine, t)
            For Each I In t
                If DebugTokens Then PrintLine(DebugFileNum, "  " & I.ToString)
                ReturnMessage += I.ToString & vbNewLine

            Next
            ' If AFT_CK.ckn exists in the same folder, its lines from the first one that starts
            ' with "====" to the end are appended to the log. Found is never reset, so every line
            ' after that first marker is copied too.
            FileNum = FreeFile()
            If FileExists(PathObj(6).CurrentPath & "\AFT_CK.ckn") Then
                FileOpen(FileNum, PathObj(6).CurrentPath & "\AFT_CK.ckn", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                Found = False
                Do Until EOF(FileNum)
                    sLine = LineInput(FileNum)
                    If Left$(sLine, 4) = "====" Then Found = True
                    If Found Then
                        If DebugTokens Then PrintLine(DebugFileNum, "    " & sLine)
                        ReturnMessage += "    " & sLine & vbNewLine
                    End If
                Loop
                FileClose(FileNum)
            End If

            If DebugTokens Then PrintLine(DebugFileNum, "===== CrypKey SetModule End =====")
            ReturnMessage += "===== CrypKey SetModule End ====="
            If DebugTokens Then FileClose(DebugFileNum)

        End If

        ' CKObj can still be set here after a failed SetModule, so this branch runs on both
        ' success and failure.
        If Not CKObj Is Nothing Then
            NumNetUsers = CInteger(CKObj.Seats)
            ProdSerialNum = CKObj.LicenseID
        End If

    End Function


    Friend Sub EndCrypKey()
        ' Skipped when setup never succeeded, since that path has already ended the object itself.
        If CrypKeyInitialized Then CKObj.EndCrypKey()
    End Sub


    ''' <summary>
    ''' Splits on every occurrence of the delimiter and keeps empty pieces. For example, "a,b," with
    ''' "," gives "a", "b" and "". A string with no delimiter gives one element holding the whole
    ''' string.
    ''' </summary>
    Friend Sub [Split](ByVal sString As String, ByVal sDelimiter As String, ByRef sResult As String())
        Dim j As Integer
        Dim Piece, TempString As String
        j = 0
        TempString = sString

        If InStr(TempString, sDelimiter) > 0 Then
            Do Until InStr(TempString, sDelimiter) = 0
                ReDim Preserve sResult(j)
                Piece = Left(TempString, InStr(TempString, sDelimiter) - 1)
                TempString = Mid(TempString, InStr(TempString, sDelimiter) + Len(sDelimiter))
                sResult(j) = Piece
                j += 1
            Loop
            ' Whatever follows the last delimiter becomes the final element.
            ReDim Preserve sResult(j)
            sResult(j) = TempString
        Else
            ReDim sResult(0)
            sResult(0) = TempString
        End If
    End Sub

    ''' <summary>
    ''' CKObj must already have been created by CheckCrypKey. An empty result means the timer check
    ''' passed, and otherwise the object's message is returned.
    ''' </summary>
    Public Function CrypKeyTimerCheck() As String
        If CKObj.TimerCheck Then
            Return ""
        Else
            Return CKObj.Message
        End If
    End Function

End Module
