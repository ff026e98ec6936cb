Option Explicit On

Friend Class clsCrc
    'Store and compute CRC values
    'Each string has its own value

    Private crcTable(0 To 255) As Integer   'Holds table of values used for the computations
    Private mvarStoredVal As Integer        'Stores the CRC value
    Private mvarStoredString As String      'And its string representation.

    ''' <summary>
    ''' Returns digits of the stored text as an integer. Str puts a sign slot (space or minus)
    ''' before the digits, so position 1 is that slot. Example: 305419896 is stored as " 305419896",
    ''' and Access(2, 4) takes Mid(s, 2, 3) and returns 305.
    ''' </summary>
    Public Function Access(Optional ByRef FirstDig As Integer = 1, _
        Optional ByRef LastDig As Integer = -1) As Integer
        'Access a substring of the CRC value.
        'e.g.        crc.Access(2)
        'accesses 2nd character onwards.
        'To access nth to  z digit do  crc.Access(n,z)
        '
        Dim MaxDig, NumDig As Integer
        MaxDig = Len(mvarStoredString)
        ' Before any CRC32 call the text is empty and 0 is returned.
        If MaxDig = 0 Then
            Return 0
        End If
        ' A LastDig of zero or less means up to the end of the text.
        If LastDig > 0 Then
            NumDig = LastDig
        Else
            NumDig = MaxDig
        End If
        Dim StartDig As Integer
        ' A FirstDig past the end starts at the last wanted digit instead, giving a single digit.
        If FirstDig > MaxDig Then
            StartDig = NumDig
        Else
            StartDig = FirstDig
        End If
        Return CInt(Mid(mvarStoredString, StartDig, NumDig - StartDig + 1))


    End Function
    ''' <summary>
    ''' Returns the CRC-32 of bArrayIn starting at index 0. Each call that gets past the length
    ''' check replaces the stored value that Access reads.
    ''' </summary>
    Public Function CRC32(ByRef bArrayIn() As Byte, ByVal lLen As Integer, _
            Optional ByVal lcrc As Integer = 0) As Integer

        '----
        'Introduction: Cyclic Redundancy Checking (CRCs) are an excellent way of
        'ensuring that a string of data hasn't been altered (or can't be altered
        'without you knowing). The rather popular digital signatures use CRCs.
        '
        'Some important terms and vocabulary:
        'Hash - A general term to infer a value derived from an action. Generally you
        '   use a hashing algorithm to map a string to a hash value.
        'Digital Signature - A checking pattern that can be verified, usually on an
        '   outside source. The most common way of creating a digital signature is
        '   having a trusted source use cryptography to encode a string that can be
        '   decoded and then compared against the string from the non-trusted (and
        '   verifiable) source.
        'Checksum - A way of ensuring that certain data groups have not been changed.
        '   Kinda like primitive digital signature. A checksum's values generally
        '   reside with the data group.
        'CRC - Another way of saying the relatively specific Cyclic Redundancy Check
        '   algorithm.
        '----
        Dim lL As Integer
        Dim lCrcLocal As Integer

        ' A zero length returns 0 and leaves the stored value untouched.
        If lLen = 0 Then Exit Function

        ' Inverting with Xor -1 here and again on the result lets a previous result passed as lcrc
        ' continue a running CRC across several calls.
        lCrcLocal = (lcrc Xor -1)

        For lL = 0 To lLen
            ' Clearing the low byte makes the integer division exact, and the mask drops the sign
            ' bits it carries, so this is an unsigned right shift by 8 on a signed Integer.
            lCrcLocal = ((lCrcLocal And &HFFFFFF00) \ &H100) And &HFFFFFF _
                Xor crcTable((lCrcLocal And &HFF) Xor bArrayIn(lL))
        Next lL

        CRC32 = lCrcLocal Xor -1
        'Store locally also
        mvarStoredVal = CRC32
        mvarStoredString = Str(mvarStoredVal)
    End Function

    Private Function BuildTable() As Boolean
        '
        ' Build up the table of values that will be used
        ' for the ongoing calculation. It can be built once
        ' per entire operation set, so I do it at the beginning
        ' of the calculation
        '
        Dim i As Integer, j As Integer, lcrc As Integer

        For i = 0 To 255
            lcrc = i
            For j = 0 To 7
                If (lcrc And &H1) Then
                    ' The same trick gives a one-bit unsigned shift. And binds tighter than Xor,
                    ' so the reflected CRC-32 polynomial is applied after the shift.
                    lcrc = ((lcrc And &HFFFFFFFE) \ 2) And &H7FFFFFFF _
                        Xor &HEDB88320 '0377 7432 0422 4630 0221 (oct)
                Else
                    lcrc = ((lcrc And &HFFFFFFFE) \ 2) And &H7FFFFFFF
                End If
            Next j
            crcTable(i) = lcrc
        Next i
    End Function


    Private Sub Class_Initialize_Renamed()
        'Fill table
        BuildTable()

    End Sub
    ''' <summary>
    ''' The table is built once per instance here, and CRC32 reads it without checking.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
End Class
