' Reads a license file's first line, reverses a keyed, chained byte encoding on it, validates it,
' and returns one '|'-delimited field. GetBypassInfo drives this path: it decodes with Crypt("D",
' GetKey(2), ...), checks the result with CheckBypassString, strips the six-character check
' number, and locates field bounds with GetPosOfNthCharacter. Crypt("E") produces the text that
' the decode path reads: two hex digits for a random seed, then two per character. CheckString
' applies a character-sum check to a string whose last six characters hold the expected sum.
Option Explicit On 
Imports System.Management
Imports Microsoft.Win32
Imports System.Text

Module Encryp

#Region "File-based license definitions"
    Friend LicenseFileName As String
    Friend LicenseFilePath As String
#End Region

    ''' <summary>
    ''' Checks from string
    ''' </summary>
    ''' <param name="ReadString"></param>
    ''' <returns></returns>
    Public Function CheckString(ByVal ReadString As String) As Integer

        Dim ChkSum As Long
        Dim CheckCode As Long

        ' The last six characters hold the expected sum, but the loop sums only up to Len - 10, so
        ' the four characters before them are excluded. For example, "AB" + four characters +
        ' "000131" matches because 65 + 66 = 131.
        CheckCode = Val(Right(ReadString, 6))
        ChkSum = 0

        For I As Integer = 1 To Len(ReadString) - 10

            ChkSum = ChkSum + Asc(Mid(ReadString, I, 1))

        Next

        If CheckCode = ChkSum Then
            ' The Boolean is returned as an Integer, so a match yields -1 and a mismatch yields 0.
            CheckString = True
        Else
            CheckString = False
        End If

    End Function

    ''' <summary>
    ''' Encrypt/decrypt string
    ''' </summary>
    ''' <param name="Action">Action method, "E" for encrypt, "D" for decrypt</param>
    ''' <param name="Key">Encrypt key</param>
    ''' <param name="Src">String to be processed</param>
    ''' <returns>Result string</returns>
    ''' <remarks></remarks>
    Public Function Crypt(ByVal Action As String, ByVal Key As String, ByVal Src As String) As String

        Dim MRetStr As String = ""
        Dim MKeyLen As Integer = Len(Key)
        Dim MKeyPos As Integer
        Dim MSrcPos As Object
        Dim MSrcAsc As Integer
        Dim MTmpSrcAsc As Object
        Dim MRange As Integer

        If Action = "E" Then
            Dim RangeByte(0) As Byte
            Using Rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
                ' A zero seed is rejected, so the first character is always shifted by 1 to 255.
                Do
                    Rng.GetBytes(RangeByte)
                Loop While RangeByte(0) = 0
            End Using
            MRange = RangeByte(0)
            MRetStr = Hex(MRange)
            If Len(MRetStr) = 1 Then MRetStr = "0" & MRetStr

            For MSrcPos = 1 To Len(Src)
                ' Each character is shifted by the previous output byte modulo 255. For example,
                ' seed 16 and "A" (65) give 81, and XOR with key character "K" (75) gives 26,
                ' which is written as "1A".
                MSrcAsc = (Asc(Mid(Src, MSrcPos, 1)) + MRange) Mod 255
                ' The key is reused cyclically, one character per source character.
                If MKeyPos < MKeyLen Then
                    MKeyPos = MKeyPos + 1
                Else
                    MKeyPos = 1
                End If
                MSrcAsc = MSrcAsc Xor Asc(Mid(Key, MKeyPos, 1))
                ' Format "@@" right-aligns the hex value in two characters, padding single digits
                ' with a space. The decode path trims that space away.
                MRetStr = MRetStr & Format(Hex(MSrcAsc), "@@")
                MRange = MSrcAsc
            Next

        ElseIf Action = "D" Then
            MRange = Val("&H" & Left(Src, 2))
            For MSrcPos = 3 To Len(Src) Step 2
                MSrcAsc = Val("&H" & Trim(Mid(Src, MSrcPos, 2)))
                If MKeyPos < MKeyLen Then
                    MKeyPos = MKeyPos + 1
                Else
                    MKeyPos = 1
                End If

                MTmpSrcAsc = MSrcAsc Xor Asc(Mid(Key, MKeyPos, 1))
                ' Undoes the modulo-255 shift. In the example, 26 XOR 75 restores 81, which is
                ' above 16, so 81 - 16 gives back 65.
                If MTmpSrcAsc <= MRange Then
                    MTmpSrcAsc = 255 + MTmpSrcAsc - MRange
                Else
                    MTmpSrcAsc = MTmpSrcAsc - MRange
                End If
                MRetStr = MRetStr & Chr(MTmpSrcAsc)
                ' The chain uses the encoded byte, not the decoded one, which mirrors the encode
                ' path.
                MRange = MSrcAsc
            Next
        End If

        Crypt = MRetStr

    End Function

    ''' <summary>
    ''' Perform encrypt/decrypt to License Key
    ''' </summary>
    ''' <param name="LicenseName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetBypassInfo(ByVal LicenseName As String, ByVal LType As Integer) As String

        ' With errors suppressed, a missing or unreadable file returns an empty string through the
        ' Err check below.
        On Error Resume Next
        Dim ReadString As String
        Dim LicenseBase As Integer
        Dim TempStr As String
        Dim beginPos As Integer
        Dim endPos As Integer

        LicenseBase = FreeFile()
        FileOpen(LicenseBase, LicenseName, OpenMode.Input)

        If Err.Number Then
            Err.Number = 0
            FileClose(LicenseBase)
            GetBypassInfo = ""
            Exit Function
        End If
        ReadString = LineInput(LicenseBase)
        FileClose(LicenseBase)

        ReadString = Crypt("D", GetKey(2), ReadString)

        'check
        If Not CheckBypassString(ReadString) Then
            GetBypassInfo = ""
            Exit Function
        End If

        'remove check number

        ReadString = Left(ReadString, Len(ReadString) - 6)

        'find substring
        beginPos = GetPosOfNthCharacter(ReadString, "|", LType - 1) + 1
        ' LType is a 1-based field index. The field runs from just after the (LType-1)th '|' to
        ' just before the LType-th.
        endPos = GetPosOfNthCharacter(ReadString, "|", LType) - 1

        ' A field whose end does not lie past its start yields an empty string.
        If endPos <= beginPos Then
            GetBypassInfo = ""
            Exit Function
        End If
        If beginPos <= 0 Then
            beginPos = 1
        ElseIf endPos <= 0 Then
            endPos = Len(ReadString)
        End If

        TempStr = Mid(ReadString, beginPos, endPos - beginPos + 1)


        GetBypassInfo = TempStr

    End Function

    ''' <summary>
    ''' Gets key string.
    ''' </summary>
    ''' <param name="KeyCode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetKey(ByVal KeyCode As Integer) As String

        Dim TempKey As String
        TempKey = ""
        'Return Key String from given Key Code
        Select Case KeyCode
            Case 1
                TempKey = "KEY_ONE_PLACEHOLDER"
            Case 2
                TempKey = "KEY_TWO_PLACEHOLDER"
        End Select
        ' Key codes other than 1 and 2 yield an empty key.
        GetKey = Trim(TempKey)
    End Function

End Module
