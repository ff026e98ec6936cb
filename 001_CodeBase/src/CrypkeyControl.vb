''' <summary>
''' Keeps one shared CCrypkey object in CKObj, with a CrypKeyInitialized flag, and checks licensed
''' features through it. CheckCrypKey creates and initialises the object with SetModule on its first
''' successful call and uses CheckModule on later calls. It collects a text log in ReturnMessage and
''' mirrors that log to Token.dbg when DebugTokens is on. EndCrypKey and CrypKeyTimerCheck act on
''' the same object, so CrypKeyTimerCheck needs a prior CheckCrypKey call that created CKObj. Split
''' breaks the object's multi-line Message into the logged lines.
''' </summary>
Module CrypKeycontrol

    Dim CKObj As CCrypkey
    Public CrypKeyInitialized As Boolean


    ''' <summary>
    ''' Returns True when the key module accepts FeatureNum. Both branches pass the app version as a
    ''' Single and the folder PathObj(14).CurrentPath. After a failed SetModule the flag stays
    ''' False, so the next call tries initialisation again with a new object.
    ''' </summary>
    Public Function CheckCrypKey(ByVal CheckType As Integer, _
                                 ByVal FeatureNum As AFT.USBKeyMod.aftHASPProdNumEnum, _
                                 ByRef ReturnMessage As String, _
                                 ByRef ErrorCode As String, _
                                 ByVal NumNetUsers As Integer, _
                                 ByVal ProdSerialNum As Long, _
                                 Optional ByVal newKey As String = "") As Boolean

        Dim FileNumber As Integer
        Dim Response As Boolean
        Dim Line As Object
        Dim LineString As String
        Dim Lines() As String
        Dim StartFound As Boolean

        'Debugging
        Dim TokenDebugFile As Integer


        ' The debug file is opened for Append, so each call adds a section. Each return path below
        ' closes it when DebugTokens is set.
        If DebugTokens Then
            TokenDebugFile = FreeFile()
            FileOpen(TokenDebugFile, BuildFilePath("Token.dbg", 1, 0), OpenMode.Append)
            PrintLine(TokenDebugFile, " ")
            PrintLine(TokenDebugFile, "Section Written: " & Now)
            PrintLine(TokenDebugFile, "===== CrypKey SetModule =====")
            PrintLine(TokenDebugFile, "  App Version = " & AppVersion)
            PrintLine(TokenDebugFile, "  App Folder  = " & My.Application.Info.DirectoryPath)
            PrintLine(TokenDebugFile, "  FeatureNum  = " & FeatureNum)
            PrintLine(TokenDebugFile, "  Path        = " & PathObj(14).CurrentPath)
        End If

        ' ReturnMessage is rebuilt from empty on every call and always gets the same header as the
        ' debug file, whether or not DebugTokens is set.
        ReturnMessage = ""

        ReturnMessage = ReturnMessage & "Section Written: " & Now & vbCrLf
        ReturnMessage = ReturnMessage & "===== CrypKey SetModule =====" & vbCrLf
        ReturnMessage = ReturnMessage & "  App Version = " & AppVersion & vbCrLf
        ReturnMessage = ReturnMessage & "  App Folder  = " & My.Application.Info.DirectoryPath & vbCrLf
        ReturnMessage = ReturnMessage & "  FeatureNum  = " & FeatureNum & vbCrLf
        ReturnMessage = ReturnMessage & "  Path        = " & PathObj(14).CurrentPath & vbCrLf


        If DebugTokens Then
            PrintLine(TokenDebugFile, "  CrypKeyInitialized = " & CrypKeyInitialized.ToString)
        End If

        ' Once initialised, only CheckModule runs. The key log file is read only on the
        ' initialising branch.
        If CrypKeyInitialized Then

            If CKObj.CheckModule(CheckType, _
                                 FeatureNum, _
                                 CSng(CommonStrings.ToSTR(COMMON.GetAppVersion(""))), _
                                 PathObj(14).CurrentPath, _
                                 ErrorCode, True) Then
                Response = True
            Else
                Response = False
            End If

            If DebugTokens Then PrintLine(TokenDebugFile, "  ===== log =====")
            ReturnMessage = ReturnMessage & "  ===== log =====" & vbCrLf
            ' Each line of CKObj.Message goes into the log. A trailing line break yields a final
            ' empty entry, which adds one blank line.
            Split(CKObj.Message, vbCrLf, Lines)

            For Each Line In Lines
                If DebugTokens Then PrintLine(TokenDebugFile, "  " & Line.ToString)
                ReturnMessage = ReturnMessage & Line.ToString & vbCrLf
            Next

            If DebugTokens Then PrintLine(TokenDebugFile, "===== CrypKey SetModule End =====")
            ReturnMessage = ReturnMessage & "===== CrypKey SetModule End ====="

            If DebugTokens Then FileClose(TokenDebugFile)

        Else

            'Debug
            If DebugTokens Then PrintLine(TokenDebugFile, "  Setting CKObj = New CCrypkey")

            Try
                CKObj = New CCrypkey
                If DebugTokens Then PrintLine(TokenDebugFile, "  CKObj OK")
            Catch ex As Exception
                If DebugTokens Then PrintLine(TokenDebugFile, "  CKObj Failed: " & ex.Message)
                ReturnMessage = ReturnMessage & "  CKObj Failed: " & ex.Message & vbCrLf
                Response = False
                'Debug
                If DebugTokens Then FileClose(TokenDebugFile)
                ' Returns before SetModule is reached, leaving CKObj as it was and
                ' CrypKeyInitialized False.
                Return False
            End Try

            If DebugTokens Then PrintLine(TokenDebugFile, " Calling CKObj.SetModule")

            Try
                If CKObj.SetModule(CheckType, _
                                   FeatureNum, _
                                   CSng(CommonStrings.ToSTR(COMMON.GetAppVersion(""))), _
                                   PathObj(14).CurrentPath, _
                                   ErrorCode, newKey) Then
                    Response = True
                    CrypKeyInitialized = True
                Else
                    Response = False
                    ' A rejected SetModule shuts the object down at once, while CrypKeyInitialized
                    ' stays False.
                    CKObj.EndCrypKey()
                End If
            Catch
                If DebugTokens Then PrintLine(TokenDebugFile, " CKObj.SetModule failed")
                Response = False
                CKObj.EndCrypKey()
            End Try

            '  Log CKObj.Message to ReturnMessage
            '  Note that there may be a number of lines of text in CKObj.Message
            If DebugTokens Then PrintLine(TokenDebugFile, "  ===== log =====")
            ReturnMessage = ReturnMessage & "  ===== log =====" & vbCrLf
            Split(CKObj.Message, vbCrLf, Lines)

            For Each Line In Lines
                If DebugTokens Then PrintLine(TokenDebugFile, "  " & Line.ToString)
                ReturnMessage = ReturnMessage & Line.ToString & vbCrLf
            Next

            'Additional logging - log the key log file
            FileNumber = FreeFile()

            ' Lines are logged from the first one starting with "====" to the end of the file.
            ' Earlier lines are skipped, and once that line is found every following line is kept.
            If FileExists(PathObj(14).CurrentPath & "\" & "AFT_CK.ckn") Then

                FileOpen(FileNumber, PathObj(14).CurrentPath & "\" & "AFT_CK.ckn", OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

                StartFound = False

                While EOF(FileNumber) = False

                    'Test the (first 4 = "====") condition
                    LineString = LineInput(FileNumber)

                    If Left(LineString, 4) = "====" Then
                        StartFound = True
                    End If

                    If StartFound Then
                        If DebugTokens Then PrintLine(TokenDebugFile, "    " & LineString)
                        ReturnMessage = ReturnMessage & "    " & LineString & vbCrLf
                    End If

                End While

                FileClose(FileNumber)

            End If

            If DebugTokens Then PrintLine(TokenDebugFile, "===== CrypKey SetModule End =====")
            ReturnMessage = ReturnMessage & "===== CrypKey SetModule End ====="
            If DebugTokens Then FileClose(TokenDebugFile)

        End If

        If CKObj IsNot Nothing Then
            NumNetUsers = CommonNumbers.CInteger(CKObj.Seats, False)
            ProdSerialNum = CKObj.LicenseID
        End If


        Return Response

    End Function
    Public Sub EndCrypKey()
        ' Acts only after a successful initialisation. On a failed one, CheckCrypKey has already
        ' called EndCrypKey on the object.
        If CrypKeyInitialized Then CKObj.EndCrypKey()
    End Sub
    ''' <summary>
    ''' Fills sResult, zero-based, with the pieces of sString between occurrences of sDelimiter,
    ''' growing the array one slot per piece. Example: "a|b|" with "|" gives "a", "b" and "". A
    ''' string without the delimiter gives a single element holding the whole string.
    ''' </summary>
    Public Sub Split(ByVal sString As String, _
                     ByVal sDelimiter As String, _
                     ByRef sResult() As String)

        Dim i As Integer
        Dim piece As String

        Dim temp As String
        i = 0
        temp = sString
        If InStr(temp, sDelimiter) > 0 Then
            ' Each pass cuts off the text before the first delimiter, then skips the delimiter's
            ' full length. Multi-character delimiters such as vbCrLf are therefore removed whole.
            Do While InStr(temp, sDelimiter) > 0
                ReDim Preserve sResult(i)
                piece = Left(temp, InStr(temp, sDelimiter) - 1)
                temp = Mid(temp, InStr(temp, sDelimiter) + Len(sDelimiter))
                sResult(i) = piece
                i = i + 1
            Loop
            ' Whatever follows the last delimiter becomes the final element, even when it is
            ' empty.
            ReDim Preserve sResult(i)
            sResult(i) = temp
        Else
            ReDim sResult(0)
            sResult(0) = temp
        End If

    End Sub
    Public Function CrypKeyTimerCheck() As String
        ' An empty string means the timer check passed. Otherwise the object's Message text is
        ' returned instead.
        If CKObj.TimerCheck Then
            Return ""
        Else
            Return CKObj.Message
        End If
    End Function
End Module
