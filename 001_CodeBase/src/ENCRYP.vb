' Reads and decodes the application's license file and its bypass file, pulling pipe-separated
' fields out of the first line of each. Crypt is a symmetric chained cipher: encoding prepends a
' random two-hex-digit offset and writes each character as two hex digits, and decoding reverses
' it with the same key, which GetKey supplies by number. CheckString tests a numeric checksum at
' the end of a line, and GetUserInfoFromLicense uses it to decide whether the line must be decoded
' before splitting out the company, user, license number or version field.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Module ENCRYP
	''' <summary>
	''' Returns -1 (True) when the number in the last six characters equals the sum of the character
	''' codes of everything except the last ten, and 0 otherwise; for example "AB" followed by
	''' "xxxx000131" matches because 65+66=131.
	''' </summary>
	Function CheckString(ByVal ReadString As String) As Integer
		Dim FileCkSum As Integer
		Dim CXSum, I As Integer
		
		FileCkSum = Val(Microsoft.VisualBasic.Right(ReadString, 6))
		
		For I = 1 To Len(ReadString) - 10
			CXSum = CXSum + Asc(Mid(ReadString, I, 1))
		Next I
		
		If FileCkSum = CXSum Then
			CheckString = True
		Else
			CheckString = False
		End If
		
	End Function
    Function Crypt(ByRef Action As String, ByRef Key As String, ByRef Src As String) As String
        Dim Ret As String

        Dim KeyLen As Integer = Len(Key)
        Dim KeyPos As Integer

        If Action = "E" Then
            Randomize()
            Dim offset As Integer = CInt(Rnd() * 10000 Mod 255 + 1)
            Ret = Hex(offset)

            If Len(Ret) = 1 Then Ret = "0" & Ret

            For I As Integer = 1 To Len(Src)
                ' Each character is shifted by offset modulo 255, then XORed with the key
                ' character, which cycles from position 1 back to 1 after the key's end.
                Dim CharCode As Integer = (Asc(Mid(Src, I, 1)) + offset) Mod 255

                KeyPos = If(KeyPos < KeyLen, KeyPos + 1, 1)

                CharCode = CharCode Xor Asc(Mid(Key, KeyPos, 1))
                ' PadLeft fills single hex digits with a space rather than a zero, which is why
                ' decoding trims each pair.
                Ret = String.Concat(Ret, Hex(CharCode).PadLeft(2))

                ' Chaining: the next character is shifted by this cipher code, so decoding must
                ' walk the pairs in the same order.
                offset = CharCode
            Next

        ElseIf Action = "D" Then
            Dim offset As Integer = Val("&H" & Left(Src, 2))

            For I As Integer = 3 To Len(Src) Step 2
                Dim CipherCode As Integer = Val("&H" & Trim(Mid(Src, I, 2)))

                KeyPos = If(KeyPos < KeyLen, KeyPos + 1, 1)
                Dim PlainCode As Integer = CipherCode Xor Asc(Mid(Key, KeyPos, 1))

                ' Undoes the modulo-255 shift; for 'A' (65) with offset 200, encoding gives 10,
                ' and here 10 <= 200 so 255+10-200 restores 65.
                If PlainCode <= offset Then
                    PlainCode = 255 + PlainCode - offset
                Else
                    PlainCode = PlainCode - offset
                End If

                Ret += Chr(PlainCode)
                offset = CipherCode
            Next
        End If

        Crypt = Ret
    End Function
    Function GetBypassInfo(ByRef LicenseName As String, ByRef LType As Integer) As String
        Try
            Dim strTmp As String
            Dim LocalString As String
            Dim LFile As Integer
            Dim Strt, Stp As Integer

            LFile = FreeFile()

            FileOpen(LFile, LicenseName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            If Err.Number Then
                Err.Clear()
                FileClose(LFile)

                GoTo ExitPoint
            End If

            strTmp = LineInput(LFile)
            FileClose(LFile)

            LocalString = Crypt("D", GetKey(2), strTmp)
            If CheckBypassString(LocalString) = False Then GoTo ExitPoint

            ' The six-character checksum at the end is dropped so it cannot be read as part of the
            ' last field.
            LocalString = VB.Left(LocalString, Len(LocalString) - 6)

            ' Field LType lies between the (LType-1)th and LType-th pipe; the +1 and -1 step past
            ' the delimiters themselves.
            Strt = GetPosOfNthCharacter(LocalString, "|", LType - 1) + 1
            Stp = GetPosOfNthCharacter(LocalString, "|", LType) - 1

            If Stp > Strt Then
                If Strt <= 0 Then
                    Strt = 1
                ElseIf Stp <= 0 Then
                    Stp = Len(LocalString)
                End If

                GetBypassInfo = Mid(LocalString, Strt, Stp - Strt + 1)
            End If
        Catch ex As Exception
            ' Any failure is logged and the function returns Nothing.
            WriteLog(ex)
        End Try
ExitPoint:
    End Function

    Function GetKey(ByRef KeyCode As Integer) As String
        Dim LKey As String
        Select Case KeyCode
            Case 1
                LKey = "LICENSE_KEY_1_PLACEHOLDER"
            Case 2
                LKey = "LICENSE_KEY_2_PLACEHOLDER" 'Most licenses
        End Select
        ' Codes other than 1 or 2 leave LKey unassigned, and Trim then yields an empty string.
        GetKey = Trim(LKey)
    End Function
    Function GetUserInfoFromLicense(ByRef LType As Integer) As String
        'LType = 1 to get the AFTcompany line
        '        2 to get the User line
        'LType = 3 to look for a License Number
        'LType = 4 to fetch the version from the License.

        Dim HoldStr As String

        Dim LicenseName As String
        Dim LFile As Integer
        Dim K As Integer


        ' Demo installs never read a file: only LType 2 returns a value, built from the
        ' application name.
        If DemoType > 0 Then
            'Demo
            Select Case LType
                Case 2
                    GetUserInfoFromLicense = AFTAppName & " User"
                Case Else
                    GetUserInfoFromLicense = ""
            End Select
            GoTo ExitGetUserInfoFromLicense
        End If
        LFile = FreeFile()

        LicenseName = BuildFilePath("ARROW6.LIC", 1, 0)

        If FileExists(CStr(LicenseName)) Then
            FileOpen(LFile, CStr(LicenseName), OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Else
            FileClose(LFile)
            LicenseName = BuildFilePath("ARROW6.LIC", 1, 0)

            Try
                FileOpen(LFile, CStr(LicenseName), OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            Catch

                ' Without a readable license file the message is shown and End terminates the
                ' whole application.
                MsgBox("Could not find lic file in the System folder or the Application folder")
                End

            End Try
        End If

        HoldStr = LineInput(LFile)

        FileClose(LFile)
        ' The checksum is tested on the line as stored; a matching line is decoded with key 2,
        ' otherwise it is split as it is.
        If CheckString((HoldStr)) Then
            HoldStr = Crypt("D", GetKey(2), (HoldStr))
        Else
            HoldStr = HoldStr
        End If
        K = 1


        ' If a pipe is missing the function exits without assigning a result, so the caller gets
        ' Nothing.
        Do Until Mid(HoldStr, K, 1) = "|"
            K = K + 1
            If K > Len(HoldStr) Then
                GoTo ExitGetUserInfoFromLicense
            End If
        Loop 

        If LType = 1 Then
            GetUserInfoFromLicense = VB.Left(HoldStr, K - 1)
        Else
            'User name Case
            HoldStr = VB.Right(HoldStr, Len(HoldStr) - K)
            K = 1
            Do Until Mid(HoldStr, K, 1) = "|"
                K = K + 1
                If K > Len(HoldStr) Then
                    GoTo ExitGetUserInfoFromLicense
                End If
            Loop 
            ' For a line such as X|Y|Z, LType 2 gives Y, 3 gives "License Number: Z" and 4 gives
            ' Z; LType 1 returned X above.
            If LType = 2 Then
                GetUserInfoFromLicense = VB.Left(HoldStr, K - 1)
            ElseIf LType = 3 Then
                GetUserInfoFromLicense = "License Number: " & Trim(VB.Right(HoldStr, Len(HoldStr) - K))
            ElseIf LType = 4 Then
                'Get the version from the License.
                GetUserInfoFromLicense = Trim(VB.Right(HoldStr, Len(HoldStr) - K))
            End If
        End If
ExitGetUserInfoFromLicense:
    End Function
	
End Module
