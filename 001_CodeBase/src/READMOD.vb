Module READMOD
#Region "ReDim and erase input data Arrays"
    Private FileDataName() As String
    Private FileDataLine() As String
#End Region
    '---------------------------------------------------------------
    'returns ErrFlag=0 if OK, 1 if variable name not found
    '---------------------------------------------------------------
    Public Sub ReadNumberOfItemsLong(ByRef FileNum As Integer, ByRef DescriptionText As String, ByRef NumberOfItemsLong As Integer, ByRef ErrFlag As Integer)
        ' Reads exactly one line, expected as DescriptionText = number. The name must match
        ' exactly after trimming. A non-numeric value raises a conversion exception to the caller.
        Dim EqualLocation As Integer
        Dim VariableName As String
        Dim MyString As String

        ErrFlag = 0
        MyString = LineInput(FileNum)
        EqualLocation = InStr(MyString, "=")
        If EqualLocation = 0 Then
            ErrFlag = 1 'Can't find equal sign
        Else
            VariableName = Trim(Left(MyString, EqualLocation - 1))
            If VariableName <> DescriptionText Then
                ErrFlag = 1 'Can't description variable name
            Else
                MyString = Trim(Right$(MyString, Len(MyString) - EqualLocation))
                NumberOfItemsLong = CInt(MyString)
            End If
        End If
    End Sub
    'erase the variables with the scanned data
    '----------------------------------------------------------------
    Private Sub EraseInputDataArrays()
        ' Both arrays are dropped, so ReDimInputDataArrays must run before they are used again.
        FileDataName = Nothing
        FileDataLine = Nothing
    End Sub
    'Redim variables with the scanned data to make sure they have enough elements
    '----------------------------------------------------------------
    'scan the file up to a random line that starts with the heading name. Then set the file pointer to one line
    'after that heading name. The file pointer may have to be moved to the next line on the next read statement.
    '----------------------------------------------------------------
    Public Sub FindHeading(ByRef FileNum As Integer, ByRef Heading As String, ByRef ErrFlag As Integer, Optional ByRef AllowPartialMatch As Boolean = False _
        , Optional ByRef IsEncryptFile As Boolean = False)

        '----------------------------------------------------------------
        'Heading the name of the heading to search for
        'File # the file number to search
        'ErrFlag returns 0 if heading is found, 1 if heading is not found, 3 if no input heading
        'Ended - returns true if EOF(Filenum)
        'AllowPartialMatch - true if the first part of heading has to match rather than the whole thing
        '   false if whole complete thing has to match
        'Record # the record number where file pointer began
        '----------------------------------------------------------------
        Dim Start As Integer
        Dim Ended As Boolean
        Dim Record As Integer
        Dim ThisLine As String

        ' Start is an Integer used as a flag. It becomes -1 when the heading is found, and the
        ' outer loop ends when it is non-zero or when ErrFlag is set.
        Start = 0
        Ended = False
        'NOTE: you can't search without an input heading name
        If Len(Trim(Heading)) = 0 Then
            ErrFlag = 3
            Exit Sub
        End If
        Dim UpperHeading As String = ToUpperAFT(Heading)
        Record = Seek(FileNum)
        If EOF(FileNum) Then 'If the end of file returns the record # then 1
            Record = 1
            Ended = True
        End If
        ErrFlag = 0
        Do Until (ErrFlag <> 0) Or Start
            Seek(FileNum, Record)
            Do While Not EOF(FileNum)
                'look for heading name
                ThisLine = If(IsEncryptFile, GetEncryptLine(FileNum, 1, ErrFlag), LineInput(FileNum))
                ' A full match ignores surrounding spaces and case. The heading line has been
                ' consumed, so the file pointer is left on the first line after it.
                If ToUpperAFT(Trim(ThisLine)) = UpperHeading Then 'terminate if heading found
                    Start = -1
                    Exit Do
                ElseIf AllowPartialMatch Then 'If allowing partial matches look for first part of the heading with InStr
                    ' The partial test accepts the heading text anywhere in the line, and the line
                    ' is not trimmed first.
                    If InStr(ToUpperAFT(ThisLine), UpperHeading) > 0 Then
                        Start = -1
                        Exit Do
                    End If
                End If
            Loop
            'if heading not found
            If Not Start Then
                If Record > 1 And Not Ended Then 'if record not at the first record, try again from first line
                    Record = 1
                Else 'Only runs if reached the end of the file, then the heading can't be found. Return from the function
                    ErrFlag = 1 'no
                    Exit Do
                End If
            End If
        Loop
    End Sub
    'get binary line this assumes that each line is prefixed by an integer that descripes the length
    'of the next data line. For example 14"AFT_Database.mdb" the line starts with 14 and then is 14 characters long
    'ignore errflag values<0. 0=okay 1=corrupt database 2=end of file
    '----------------------------------------------------------------

    Public Function GetBinaryLine(ByRef FileNum As Integer, ByRef ErrFlag As Integer) As String
        Dim MyString As String
        Dim DatabaseReturn As String
        Dim Length As Integer
        If EXE_Mode Then On Error Resume Next
        ErrFlag = 0
        ' Loc and LOF compare the byte position with the file length. An exhausted file returns an
        ' empty string and ErrFlag 2 before any byte is read.
        If Loc(FileNum) >= LOF(FileNum) Then
            ErrFlag = 2
            GetBinaryLine = ""
            Exit Function
        End If
        ' The first byte is the field length and the second must be zero. For example: a length
        ' byte of 14, a zero byte, then 14 characters of text.
        MyString = InputString(FileNum, 1) 'get the length
        ' One byte limits a field to 255 characters.
        Length = Asc(MyString)
        MyString = InputString(FileNum, 1) 'get the terminator
        ' A non-zero second byte marks the field corrupt, but the field is still read, so the next
        ' call starts at the following field.
        If Asc(MyString) <> 0 Then ErrFlag = 1
        DatabaseReturn = InputString(FileNum, Length)
        'Remove the """ part of the file if there is one
        If Len(DatabaseReturn) > 0 AndAlso (Asc(Left(DatabaseReturn, 1)) = 34 And Asc(Right(DatabaseReturn, 1)) = 34) Then
            Length = Len(DatabaseReturn)
            If Length > 2 Then
                DatabaseReturn = Mid(DatabaseReturn, 2, Length - 2)
            End If
        End If
        GetBinaryLine = DatabaseReturn
    End Function

    Public Function GetEncryptLine(ByRef FileNum As Integer, ByRef KeyID As Integer, ByRef ErrFlag As Integer) As String
        Dim MyString As String
        If EXE_Mode Then On Error Resume Next
        ErrFlag = 0
        If EOF(FileNum) Then
            ErrFlag = 2
            GetEncryptLine = ""
            Exit Function
        End If
        MyString = LineInput(FileNum)
        ' Lines are decrypted in the "D" mode of Crypt with the key chosen by KeyID; every caller
        ' in this module passes key 1.
        GetEncryptLine = Crypt("D", GetKey(KeyID), MyString)
    End Function

    Public Sub GetInputLine(ByRef VarName As String, ByRef LineNum As Integer, ByRef DataLine As String, ByRef ErrLocation As String)
        Dim NumLines As Integer
        Dim StartLine As Integer
        Dim Line As Integer
        'find the number of lines stored and set the line number
        NumLines = CLong(FileDataName(0), False)
        StartLine = LineNum + 1
        If StartLine > NumLines Then StartLine = 1
        LineNum = 0
        Do
            For Line = StartLine To NumLines
                ' Stored names are upper-cased when loaded, so only the requested name is
                ' converted here.
                If (FileDataName(Line)) = ToUpperAFT(VarName) Then
                    LineNum = Line
                    Exit For
                End If
            Next Line
            If LineNum = Nothing And StartLine > 1 Then StartLine = 1 Else Exit Do
        Loop
        ' If the name is missing, LineNum is 0, DataLine is unchanged and ErrLocation holds the
        ' message. If found, ErrLocation is not touched.
        If LineNum = Nothing Then 'can't find the variable name in the list of lines
            ErrLocation = "Can't find variable name " & VarName
        Else
            DataLine = Trim(FileDataLine(LineNum))
        End If
    End Sub
    ''' <summary>
    ''' Reads comma-separated values into ArrName from index Strt. With NumVals above 0 exactly that
    ''' many are read, and a short line is an error. Otherwise the array is filled to its upper
    ''' bound, reading stops at the first missing field, and NumVals returns how many were read. For
    ''' example, with Strt 1, an upper bound of 10 and "4,5,6", slots 1 to 3 are filled and NumVals
    ''' becomes 3.
    ''' </summary>
    Public Sub GetIntArray(ByRef DataLine As String, ByRef Strt As Integer, ByRef NumVals As Integer, ByRef ArrName() As Integer, ByRef ErrFlag As Integer _
        , ByRef ErrLocation As String, Optional ByRef AllowNullFields As Boolean = False)
        Dim SepType As Integer
        Dim I As Integer
        Dim CountReadData As Integer
        Dim IPos As Integer
        Dim Count As Integer
        Dim MyString As String
        Dim SaveLocation As String
        ErrFlag = 0
        ' ErrLocation comes in as the name of the item being read. It is used in the failure
        ' message and cleared on success.
        SaveLocation = ErrLocation
        SepType = sepTypeEnum.SepTypeComma
        IPos = 1
        Count = Strt
        If NumVals > 0 Then 'for numvals>0 read in a specific number of data
            CountReadData = NumVals + Count - 1
        Else 'NumVals<0 values - fill the entire array
            CountReadData = UBound(ArrName)
        End If
        For I = Count To CountReadData
            Call GetStringData(DataLine, IPos, sepTypeEnum.SepTypeComma, MyString, ErrFlag)
            ' With AllowNullFields, an empty field between commas leaves its slot unchanged and
            ' reading goes on.
            If (AllowNullFields) And (ErrFlag = -1) Then
                ErrFlag = 0
            Else
                ' Only a negative NumVals turns a missing field into the end of the list. With
                ' NumVals 0 the array is still filled to its bound, but running out of data is an
                ' error.
                If ErrFlag <> 0 And NumVals < 0 Then
                    'when we reach an empty space for the array
                    ErrLocation = ""
                    ErrFlag = 0
                    NumVals = (I - Count)
                    Exit Sub
                ElseIf ErrFlag <> 0 Then
                    ErrFlag = 1 'not enough data
                    ErrLocation = "Not enough data for " & SaveLocation
                    Exit Sub
                Else
                    ArrName(I) = CInteger(MyString, False)
                End If
            End If
        Next I
        ' When every slot up to the bound was filled, NumVals becomes that bound, which equals the
        ' number read only when Strt is 1.
        If NumVals < 0 Then NumVals = CountReadData
        ErrLocation = ""
    End Sub
    ''' <summary>
    ''' Replaces the stored lines with the caller's entries 1 to NumLines. Names are upper-cased so
    ''' GetInputLine can match them.
    ''' </summary>
    Public Sub PutLinesStored(ByRef NumLines As Integer, ByRef PutDataName() As String, ByRef PutDataLine() As String)
        If EXE_Mode Then On Error Resume Next
        Dim Line As Integer
        Call ReDimInputDataArrays(0)
        ' The fresh arrays hold 25 lines, so more lines need the larger size first.
        If NumLines > 25 Then Call ReDimInputDataArrays(NumLines)
        For Line = 1 To NumLines
            FileDataName(Line) = ToUpperAFT(PutDataName(Line))
            FileDataLine(Line) = PutDataLine(Line)
        Next Line
        FileDataName(0) = ToSTR(NumLines)
    End Sub
    '---------------------------------------------------------------
    'returns all the lines of data that have been read by a GetInputLine command
    Public Sub ReturnLinesStored(ByRef ReturnDataName() As String, ByRef ReturnDataLine() As String)
        ' Caller arrays that are too small are recreated, not preserved, so their earlier contents
        ' are lost.
        If EXE_Mode Then On Error Resume Next
        Dim NumLines As Integer
        Dim Line As Integer

        NumLines = CInteger(FileDataName(0), False)

        If UBound(ReturnDataName) < NumLines Then
            ReDim ReturnDataName(NumLines)
        End If
        If UBound(ReturnDataLine) < NumLines Then
            ReDim ReturnDataLine(NumLines)
        End If
        For Line = 1 To NumLines
            ReturnDataName(Line) = FileDataName(Line)
            ReturnDataLine(Line) = FileDataLine(Line)
        Next Line
    End Sub
    ''' <summary>
    ''' Same rules as GetIntArray without null fields. Each field goes through CInt, so a
    ''' non-numeric field raises an exception.
    ''' </summary>
    Public Sub GetLongArray(ByRef DataLine As String, ByRef Strt As Integer, ByRef NumVals As Integer, ByRef ArrName() As Integer, ByRef ErrFlag As Integer _
        , ByRef ErrLocation As String)
        'get the array data
        Dim SepType As Integer
        Dim I As Integer
        Dim CountReadData As Integer
        Dim IPos As Integer
        Dim Count As Integer
        Dim MyString As String
        Dim SaveLocation As String
        ErrFlag = 0
        SaveLocation = ErrLocation
        SepType = sepTypeEnum.SepTypeComma
        IPos = 1
        Count = Strt
        If NumVals > 0 Then 'for numvals>0 read in a specific number of data
            CountReadData = NumVals + Count - 1
        Else 'NumVals<0 values - fill the entire array
            CountReadData = UBound(ArrName)
        End If
        For I = Count To CountReadData
            Call GetStringData(DataLine, IPos, sepTypeEnum.SepTypeComma, MyString, ErrFlag)
            If ErrFlag <> 0 And NumVals < 0 Then
                'when we reach an empty space for the array
                ErrLocation = ""
                ErrFlag = 0
                NumVals = (I - Count)
                Exit Sub
            ElseIf ErrFlag <> 0 Then
                ErrFlag = 1 'not enough data
                ErrLocation = "Not enough data for " & SaveLocation
                Exit Sub
            Else
                ArrName(I) = CInt(MyString)
            End If
        Next I
        If NumVals < 0 Then NumVals = CountReadData
        ErrLocation = ""
    End Sub
    Public Function GetNumLinesRead() As Integer
        'get the number of lines of data that have been scanned
        Dim NumLinesStored As Integer

        ' The count is the text kept in slot 0 by the loaders or by PutLinesStored.
        NumLinesStored = CInteger(FileDataName(0), False)
        Return (NumLinesStored)
    End Function
    ''' <summary>
    ''' Same rules as GetIntArray without null fields; each field is converted to Single.
    ''' </summary>
    Public Sub GetSingleArray(ByRef DataLine As String, ByRef Strt As Integer, ByRef NumVals As Integer, ByRef ArrName() As Single, ByRef ErrFlag As Integer _
        , ByRef ErrLocation As String)
        'get the array data
        Dim SepType As Integer
        Dim I As Integer
        Dim CountReadData As Integer
        Dim IPos As Integer
        Dim Count As Integer
        Dim MyString As String
        Dim SaveLocation As String
        ErrFlag = 0
        SaveLocation = ErrLocation
        SepType = sepTypeEnum.SepTypeComma
        IPos = 1
        Count = Strt
        If NumVals > 0 Then 'for numvals>0 read in a specific number of data
            CountReadData = NumVals + Count - 1
        Else 'NumVals<0 values - fill the entire array
            CountReadData = UBound(ArrName)
        End If


        For I = Count To CountReadData
            Call GetStringData(DataLine, IPos, sepTypeEnum.SepTypeComma, MyString, ErrFlag)
            If ErrFlag <> 0 And NumVals < 0 Then
                'when we reach an empty space for the array
                ErrLocation = ""
                ErrFlag = 0
                NumVals = (I - Count)
                Exit Sub
            ElseIf ErrFlag <> 0 Then
                ErrFlag = 1 'not enough data
                ErrLocation = "Not enough data for " & SaveLocation
                Exit Sub
            Else
                ArrName(I) = CSingle(MyString, True, False)
            End If
        Next I
        If NumVals < 0 Then NumVals = CountReadData
        ErrLocation = ""
    End Sub
    ''' <summary>
    ''' Same rules as GetIntArray without null fields; fields are stored as trimmed text.
    ''' </summary>
    Public Sub GetStringArray(ByRef DataLine As String, ByRef Strt As Integer, ByRef NumVals As Integer, ByRef ArrName() As String, ByRef ErrFlag As Integer _
        , ByRef ErrLocation As String)
        'get the array data
        Dim SepType As Integer
        Dim I As Integer
        Dim CountReadData As Integer
        Dim IPos As Integer
        Dim Count As Integer
        Dim MyString As String
        Dim SaveLocation As String
        ErrFlag = 0
        SaveLocation = ErrLocation
        SepType = sepTypeEnum.SepTypeComma
        IPos = 1
        Count = Strt
        If NumVals > 0 Then 'for numvals>0 read in a specific number of data
            CountReadData = NumVals + Count - 1
        Else 'NumVals<0 values - fill the entire array
            CountReadData = UBound(ArrName)
        End If


        For I = Count To CountReadData
            Call GetStringData(DataLine, IPos, sepTypeEnum.SepTypeComma, MyString, ErrFlag)
            If ErrFlag <> 0 And NumVals < 0 Then
                'when we reach an empty space for the array
                ErrLocation = ""
                ErrFlag = 0
                NumVals = (I - Count)
                Exit Sub
            ElseIf ErrFlag <> 0 Then
                ErrFlag = 1 'not enough data
                ErrLocation = "Not enough data for " & SaveLocation
                Exit Sub
            Else
                ArrName(I) = MyString
            End If
        Next I
        If NumVals < 0 Then NumVals = CountReadData
        ErrLocation = ""
    End Sub
    Public Sub LoadHeadingData(ByRef FileNum As Integer, ByRef Heading As String, ByRef NumDataLines As Integer _
        , Optional ByRef AllowPartialMatch As Boolean = False, Optional ByRef IsEncryptFile As Boolean = False)
        '----------------------------------------------------------------------------------------------------------
        Dim OldLineStartPos As Integer
        Dim DataLine As String
        Dim ErrFlag As Integer
        Dim EqualPosition As Integer
        NumDataLines = 0
        ' Earlier stored lines are discarded first, so a missing heading leaves no stale lines.
        EraseInputDataArrays()
        Call ReDimInputDataArrays(NumDataLines)
        Call FindHeading(FileNum, Heading, ErrFlag, AllowPartialMatch, IsEncryptFile)
        ' A missing heading returns here without writing the count into slot 0.
        If ErrFlag > 0 Then Exit Sub
        ' The position is saved before each read so that the "[" line ending the section can be
        ' returned to.
        OldLineStartPos = Seek(FileNum)
        ' A heading on the last line also returns before the count is written.
        If EOF(FileNum) Then 'at end of file so line can't be read
            NumDataLines = 0
            OldLineStartPos = 0
            Exit Sub
        End If
        DataLine = If(IsEncryptFile, GetEncryptLine(FileNum, 1, ErrFlag), LineInput(FileNum))
        ' Only a "[" in the first character ends the section. With encrypted files the test
        ' applies to the decrypted text.
        Do While Left(DataLine, 1) <> "["
            'redim space for the elements  if needed
            If NumDataLines >= UBound(FileDataName) Then
                Call ReDimInputDataArrays(NumDataLines)
            End If
            'get the name and data lines
            EqualPosition = InStr(DataLine, "=")
            ' Lines with no "=", or with "=" first, have no name and are skipped. Only the first
            ' "=" splits the line, so values may contain "=".
            If EqualPosition > 1 Then
                NumDataLines = NumDataLines + 1
                FileDataName(NumDataLines) = ToUpperAFT(Trim(Left(DataLine, EqualPosition - 1)))
                FileDataLine(NumDataLines) = Trim(Right$(DataLine, Len(DataLine) - EqualPosition))
            End If
            OldLineStartPos = Seek(FileNum)
            ' The last line has already been stored when end of file is reached. A saved position
            ' of 0 means there is no heading line to return to.
            If EOF(FileNum) Then 'Exits the subroutine on the first read when it is at the end of the file
                OldLineStartPos = 0
                Exit Do
            End If
            DataLine = If(IsEncryptFile, GetEncryptLine(FileNum, 1, ErrFlag), LineInput(FileNum))
        Loop
        ' Str puts a leading space before non-negative numbers, so slot 0 holds " 3" for three
        ' lines. Whatever reads it back must accept the space.
        FileDataName(0) = Str(NumDataLines)
        'set the file pointer
        If OldLineStartPos > 0 Then Seek(FileNum, OldLineStartPos)
    End Sub
    'read an x and y value
    Public Sub ReadXYValues(ByRef DataLine As String, ByRef XValue As Single, ByRef YValue As Single, ByRef ErrLocation As String)
        ' Both values are required. ErrLocation holds the item name on entry, becomes the message
        ' on failure, and is cleared on success.
        Dim ErrFlag As Integer
        Dim IPos As Integer
        IPos = 1
        Call GetSingleData(DataLine, IPos, sepTypeEnum.SepTypeComma, XValue, ErrFlag)
        If ErrFlag Then GoTo NoXY
        Call GetSingleData(DataLine, IPos, sepTypeEnum.SepTypeComma, YValue, ErrFlag)
        If (ErrFlag) Then GoTo NoXY
        ErrLocation = ""
        Exit Sub
NoXY:
        ErrLocation = "Can't determine x and y values for " & ErrLocation
        Exit Sub
    End Sub
    ''' <summary>
    ''' The arrays always keep 25 spare slots beyond NumElements. At 0 or less they are recreated
    ''' empty with indexes 0 to 25; otherwise they grow with Preserve and keep stored lines.
    ''' </summary>
    Private Sub ReDimInputDataArrays(ByRef NumElements As Integer)
        Dim NewSize As Integer
        NewSize = NumElements + 25
        If NewSize > 25 Then 'just increment the are a little bit
            ReDim Preserve FileDataName(NewSize)
            ReDim Preserve FileDataLine(NewSize)
        Else
            ReDim FileDataName(NewSize)
            ReDim FileDataLine(NewSize)
        End If
    End Sub
    'used to split a data line into a value (like an integer) and units
    Public Sub SplitValueAndUnits(ByRef DataLine As String, ByRef Value As Single, ByRef Units As String, ByRef ErrLocation As String)
        ' A value and a units field are both required. Units with no comma before them, or an
        ' empty units field, count as a failure.
        Dim IPos As Integer
        Dim ErrFlag As Integer
        IPos = 1
        Call GetSingleData(DataLine, IPos, sepTypeEnum.SepTypeComma, Value, ErrFlag)
        If ErrFlag Then GoTo NoValue
        Call GetStringData(DataLine, IPos, sepTypeEnum.SepTypeComma, Units, ErrFlag)
        If ErrFlag Then GoTo NoValue
        ErrLocation = ""
        Exit Sub
NoValue:
        ErrLocation = "Can't determine value and units for " & ErrLocation
        Exit Sub
    End Sub

#Region "new general AFT I/O routines (includes basics - FILE,READ,WRITE)"

    ''' <summary>
    ''' Returns the marker "*$*EOF" at end of file and "*$*[" for a line starting with "[", so
    ''' callers can tell section ends from data. The heading line itself is consumed, and other
    ''' lines are trimmed.
    ''' </summary>
    Public Function GetNextLine(ByRef FileNum As Integer) As String
        Dim LineString As String
        If EOF(FileNum) Then
            GetNextLine = "*$*EOF"
            Exit Function
        Else
            LineString = LineInput(FileNum)
        End If
        If Left(LineString, 1) = "[" Then
            Return "*$*["
        Else
            Return Trim(LineString)
        End If
    End Function

    '----------------------------------------------------------------
    'Purpose:   Take a input string and return the text between commas
    'Inputs:    WholeLine       The incoming string to be analyzed
    '           IPos            Integer value that returns position of comma
    '           SeparatorType   The type of separating character
    '           TrimString      Set False to preserve leading spaces.
    'Outputs:   String the text between the input string and the next seperating character.

    Public Sub GetStringData(ByVal WholeLine As String, ByRef IPos As Integer, ByVal SeparatorType As sepTypeEnum, ByRef ReturnString As String _
        , ByRef ErrFlag As Integer, Optional ByRef TrimString As Boolean = True)
        ' Fields are 1-based and IPos moves past each separator. For "a,,b" successive calls
        ' return "a" with IPos 3, an empty field with ErrFlag -1 and IPos 4, "b" with IPos 5, then
        ' ErrFlag 1.
        Dim SepChar As String
        Dim LineLength As Integer
        Dim SepPos As Integer

        ErrFlag = 0
        SepChar = GetSepTypeCharacter(SeparatorType)
        LineLength = Len(WholeLine)
        'start at beginning if IPos = 0
        If IPos = 0 Then
            IPos = 1
        ElseIf IPos < 0 Or IPos > LineLength Then 'and check that the IPos is between 1 and the LineLength of the string
            ErrFlag = 1
            Exit Sub
        End If
        SepPos = InStr(IPos, WholeLine, SepChar) 'Search the whole line from IPos, for the delimiting character.
        'If no delimiter is found then return the whole string.
        If SepPos = 0 Then
            ReturnString = Right(WholeLine, LineLength - IPos + 1)
            ' One past the end makes the next call return ErrFlag 1.
            IPos = LineLength + 1
        ElseIf SepPos > IPos Then 'If a comma is found then return the string up to the delimietr then finish
            ReturnString = Mid(WholeLine, IPos, SepPos - IPos)
            IPos = SepPos + 1
        Else 'if the delimeter is found at the start of the line the IPos is then moved one character to the right,
            'The return string is then an empty string and the error flag = -1
            IPos = SepPos + 1
            ReturnString = ""
            ErrFlag = -1
        End If
        'Trim the present string.
        If TrimString = True Then
            ReturnString = Trim(ReturnString)
        End If
    End Sub

    ''' <summary>
    ''' Same field rules as GetStringData. A non-numeric field raises a CInt exception, and an empty
    ''' field leaves ReturnLong unchanged.
    ''' </summary>
    Public Sub GetLongData(ByVal WholeLine As String, ByRef IPos As Integer, ByVal SeparatorType As sepTypeEnum, ByRef ReturnLong As Integer, ByRef ErrFlag As Integer)
        Dim SepChar As String
        Dim LineLength As Integer
        Dim SepPos As Integer
        Dim SubString As String
        ErrFlag = 0
        SepChar = GetSepTypeCharacter(SeparatorType)
        LineLength = Len(WholeLine)
        If IPos = 0 Then
            IPos = 1
        ElseIf IPos < 0 Or IPos > LineLength Then
            ErrFlag = 1
            Exit Sub
        End If
        SepPos = InStr(IPos, WholeLine, SepChar)
        If SepPos = 0 Then
            SubString = Right(WholeLine, LineLength - IPos + 1)
            ReturnLong = CInt(SubString)
            IPos = LineLength + 1
        ElseIf SepPos > IPos Then
            SubString = Mid(WholeLine, IPos, SepPos - IPos)
            ReturnLong = CInt(SubString)
            IPos = SepPos + 1
        Else
            IPos = SepPos + 1
            ErrFlag = -1
        End If
    End Sub

    ''' <summary>
    ''' Same field rules as GetStringData; an empty field leaves ReturnSingle unchanged.
    ''' </summary>
    Public Sub GetSingleData(ByVal WholeLine As String, ByRef IPos As Integer, ByVal SeparatorType As sepTypeEnum, ByRef ReturnSingle As Single, ByRef ErrFlag As Integer)
        Dim SepChar As String
        Dim LineLength As Integer
        Dim SepPos As Integer
        Dim SubString As String
        ErrFlag = 0
        SepChar = GetSepTypeCharacter(SeparatorType)
        LineLength = Len(WholeLine)
        If IPos = 0 Then
            IPos = 1
        ElseIf IPos < 0 Or IPos > LineLength Then
            ErrFlag = 1
            Exit Sub
        End If
        SepPos = InStr(IPos, WholeLine, SepChar)
        If SepPos = 0 Then
            SubString = Right(WholeLine, LineLength - IPos + 1)
            ReturnSingle = CSingle(SubString, True, False)
            IPos = LineLength + 1
        ElseIf SepPos > IPos Then
            SubString = Mid(WholeLine, IPos, SepPos - IPos)
            ReturnSingle = CSingle(SubString, True, False)
            IPos = SepPos + 1
        Else
            IPos = SepPos + 1
            ErrFlag = -1
        End If
    End Sub

    ''' <summary>
    ''' Same field rules as GetStringData; running past the end also sets ReturnInt to 0.
    ''' </summary>
    Public Sub GetIntegerData(ByVal WholeLine As String, ByRef IPos As Integer, ByVal SeparatorType As sepTypeEnum, ByRef ReturnInt As Integer, ByRef ErrFlag As Integer)
        Dim SepChar As String
        Dim LineLength As Integer
        Dim SepPos As Integer
        Dim SubString As String
        ErrFlag = 0
        SepChar = GetSepTypeCharacter(SeparatorType)
        LineLength = Len(WholeLine)
        If IPos = 0 Then
            IPos = 1
        ElseIf IPos < 0 Or IPos > LineLength Then
            ErrFlag = 1
            ReturnInt = 0
            Exit Sub
        End If
        SepPos = InStr(IPos, WholeLine, SepChar)
        If SepPos = 0 Then
            SubString = Right(WholeLine, LineLength - IPos + 1)
            ReturnInt = CInteger(SubString, False)
            IPos = LineLength + 1
        ElseIf SepPos > IPos Then
            SubString = Mid(WholeLine, IPos, SepPos - IPos)
            ReturnInt = CInteger(SubString, False)
            IPos = SepPos + 1
        Else
            IPos = SepPos + 1
            ErrFlag = -1
        End If
    End Sub

    ''' <summary>
    ''' Same field rules as GetStringData; an empty field leaves ReturnDouble unchanged.
    ''' </summary>
    Public Sub GetDoubleData(ByVal WholeLine As String, ByRef IPos As Integer, ByVal SeparatorType As sepTypeEnum, ByRef ReturnDouble As Double, ByRef ErrFlag As Integer)
        Dim SepChar As String
        Dim LineLength As Integer
        Dim SepPos As Integer
        Dim SubString As String

        ErrFlag = 0
        SepChar = GetSepTypeCharacter(SeparatorType)
        LineLength = Len(WholeLine)
        If IPos = 0 Then
            IPos = 1
        ElseIf IPos < 0 Or IPos > LineLength Then
            ErrFlag = 1
            Exit Sub
        End If
        SepPos = InStr(IPos, WholeLine, SepChar)
        If SepPos = 0 Then
            SubString = Right(WholeLine, LineLength - IPos + 1)
            ReturnDouble = CDouble(SubString, True, False)
            IPos = LineLength + 1
        ElseIf SepPos > IPos Then
            SubString = Mid(WholeLine, IPos, SepPos - IPos)
            ReturnDouble = CDouble(SubString, True, False)
            IPos = SepPos + 1
        Else
            IPos = SepPos + 1 'move the start one further from the comma
            ErrFlag = -1 'if the comma is at the start then there is an error
        End If
    End Sub

    ''' <summary>
    ''' Same field rules as GetStringData; an empty field leaves ReturnBoolean unchanged.
    ''' </summary>
    Public Sub GetBooleanData(ByVal WholeLine As String, ByRef IPos As Integer, ByVal SeparatorType As sepTypeEnum, ByRef ReturnBoolean As Boolean, ByRef ErrFlag As Integer)
        Dim SepChar As String
        Dim LineLength As Integer
        Dim SepPos As Integer
        Dim SubString As String
        ErrFlag = 0
        SepChar = GetSepTypeCharacter(SeparatorType)
        LineLength = Len(WholeLine)
        If IPos = 0 Then
            IPos = 1
        ElseIf IPos < 0 Or IPos > LineLength Then
            ErrFlag = 1
            Exit Sub
        End If
        SepPos = InStr(IPos, WholeLine, SepChar)
        If SepPos = 0 Then
            SubString = Right(WholeLine, LineLength - IPos + 1)
            ReturnBoolean = CBoolean(SubString)
            IPos = LineLength + 1
        ElseIf SepPos > IPos Then
            SubString = Mid(WholeLine, IPos, SepPos - IPos)
            ReturnBoolean = CBoolean(SubString)
            IPos = SepPos + 1
        Else
            IPos = SepPos + 1
            ErrFlag = -1
        End If
    End Sub

    'search for a descriptive title and read the number of items
    '----------------------------------------------------------------
    Public Sub ReadNumberOfItems(ByRef FileNum As Integer, ByRef DescriptionText As String, ByRef NumberOfItems As Integer, ByRef ErrFlag As Integer _
    , Optional ByRef IsEncryptFile As Boolean = False)

        'DescriptionText the descriptive string the preceeds the number of items
        'File# the file number to search
        'NumberOfItems the number of items
        '---------------------------------------------------------------

        Dim EqualLocation As Integer 'the location of the equal sign minus one
        ' Reads only the next line, with no searching. Any exception, including a bad number,
        ' gives ErrFlag 1. In the plain-text path ErrFlag is not reset on success, so the caller
        ' sets it first.
        Dim VariableName As String 'the heading
        Dim MyString As String 'the rest of the line

        Try
            MyString = If(IsEncryptFile, GetEncryptLine(FileNum, 1, ErrFlag), LineInput(FileNum))
            EqualLocation = InStr(MyString, "=")
            If EqualLocation = 0 Then
                ErrFlag = 1 'Can't find equal sign
                Exit Sub
            End If
            VariableName = Trim(Left$(MyString, EqualLocation - 1)) 'Get the heading
            If VariableName <> DescriptionText Then
                ErrFlag = 1 'Can't find the description variable name
                Exit Sub
            End If
            MyString = Trim(Right$(MyString, Len(MyString) - EqualLocation)) 'Get the rest of the line.
            NumberOfItems = CInteger(MyString, False)
        Catch ex As Exception
            ErrFlag = 1
        End Try

    End Sub

    '========================================================
    'Given a parse and return the string after the equal sign
    'as a string.
    'added 1.18.2005 
    '========================================================
    Public Function GetStringAfterEqualSign(ByRef WholeLine As String) As String
        'If the WholeLine string is blank return a blank string
        Dim EqualSignLocation As Integer
        ' Splits at the first "=", so "a=b=c" returns "b=c". A line without "=" returns an empty
        ' string.
        EqualSignLocation = InStr(WholeLine, "=")
        If EqualSignLocation = 0 Then
            GetStringAfterEqualSign = ""
        Else
            GetStringAfterEqualSign = Trim(Right$(WholeLine, Len(WholeLine) - EqualSignLocation))
        End If
    End Function
#End Region
#Region "general routines"

    ''' <summary>
    ''' Skips FieldNum - 1 fields and returns where field FieldNum starts; for "a,b,c" with FieldNum
    ''' 3 from IPos 1 the result is 5. FieldNum of 1 or less returns IPos unchanged. ErrFlag
    ''' reflects only the last field skipped.
    ''' </summary>
    Public Function GetFieldPosition(ByRef DataLine As String, ByVal SepType As Integer, ByRef FieldNum As Integer, ByRef ErrFlag As Integer, Optional ByRef IPos As Integer = 1) As Integer

        Dim Value As String
        Dim SepPos As Integer
        'Modifies: IPos 
        For SepPos = 1 To FieldNum - 1
            GetStringData(DataLine, IPos, SepType, Value, ErrFlag)
        Next SepPos
        Return IPos
    End Function
    ''' <summary>
    ''' Counts separators before IPos to give a 1-based field number, so in "a,b,c" position 5 is in
    ''' field 3. An IPos beyond the line is clamped to the last character.
    ''' </summary>
    Public Function GetFieldAtPosition(ByVal DataLine As String, ByVal IPos As Integer, ByVal SepChar As String) As Integer
        'returns the field number at the character position 
        'NOTE: assume that the field start at the current position and is the sepentator char
        Dim FieldNum As Integer = 1

        If IPos > Len(DataLine) Then
            IPos = Len(DataLine)
        End If
        For I As Integer = 1 To IPos - 1
            If Mid$(DataLine, I, 1) = SepChar Then
                FieldNum = FieldNum + 1                         'Increment the counter each time the delimiter is encountered
            End If
        Next I

        Return FieldNum
    End Function
#End Region
    ' -------------------------------------------------------------------------------------------------
    ' new functions to use the classes / objects rather than the older routines
    ' do not duplicate those things covered in other classes (the old classes that still work)
    Public AFTFiles As SortedList(Of Integer, AFTFile) = New SortedList(Of Integer, AFTFile)

    ''' <summary>
    ''' An unknown file number or a failed read is logged and returns Nothing.
    ''' </summary>
    Public Function NewLineInput(ByVal filenum As Integer) As String
        Try
            Return AFTFiles(filenum).Readline()
        Catch ex As Exception
            WriteLog(ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' An unknown file number raises the SortedList's KeyNotFoundException.
    ''' </summary>
    Public Function NewEOF(ByVal filenum As Integer) As Boolean
        Return AFTFiles(filenum).EOF
    End Function

    'A new Routine about reading a number of Items of a Heading.
    Public Sub NEWReadNumberOfItemsLong(ByRef FileNum As Integer, ByRef DescriptionText As String, ByRef NumberOfItemsLong As Integer, ByRef ErrFlag As Integer)
        ' Same as ReadNumberOfItemsLong over the table of open files. ErrFlag is written only on
        ' failure, so the caller sets it to 0 first.
        Dim EqualLocation As Integer
        Dim VariableName As String
        Dim MyString As String
        MyString = NewLineInput(FileNum)
        EqualLocation = InStr(MyString, "=")
        If EqualLocation = 0 Then
            ErrFlag = 1 'Can't find equal sign
        Else
            VariableName = Trim(Left(MyString, EqualLocation - 1))
            If VariableName <> DescriptionText Then
                ErrFlag = 1 'Can't description variable name
            Else
                MyString = Trim(Right$(MyString, Len(MyString) - EqualLocation))
                NumberOfItemsLong = CInt(MyString)
            End If
        End If
    End Sub

    'A new Routine about Finding a Heading.
    Public Sub NEWFindHeading(ByRef FileNum As Integer, ByRef Heading As String, ByRef ErrFlag As Integer _
     , Optional ByRef AllowPartialMatch As Boolean = False, Optional ByRef IsEncryptFile As Boolean = False)

        If Len(Trim(Heading)) = 0 Then
            ErrFlag = 3  'means no input headings.
            Exit Sub
        End If
        ErrFlag = 0
        Try
            ' Find returns -1 when the heading is missing. Otherwise CurrentLine is moved past the
            ' heading line, so the next read starts with its data.
            ErrFlag = AFTFiles(FileNum).Find(ToUpperAFT(Heading), AllowPartialMatch)
            If ErrFlag = -1 Then
                ErrFlag = 1  'means cannot find the Heading.
                Exit Sub
            Else
                ErrFlag = 0
                AFTFiles(FileNum).CurrentLine += 1
            End If
        Catch ex As Exception
            ' Any exception, including an unknown file number, is reported as ErrFlag 1.
            ErrFlag = 1
        End Try
    End Sub
    'a new version of decrypting routine
    Public Function NEWGetEncryptLine(ByRef FileNum As Integer, ByRef KeyID As Integer, ByRef ErrFlag As Integer) As String
        Dim MyString As String
        If EXE_Mode Then On Error Resume Next
        ErrFlag = 0
        If NewEOF(FileNum) Then
            ErrFlag = 2
            NEWGetEncryptLine = ""
            Exit Function
        End If
        MyString = NewLineInput(FileNum)
        NEWGetEncryptLine = Crypt("D", GetKey(KeyID), MyString)
    End Function

    'a new Routine loading the dataset from commondata.aftdata file
    Public Sub NEWLoadHeadingData(ByRef FileNum As Integer, ByRef Heading As String, ByRef NumDataLines As Integer _
        , Optional ByRef AllowPartialMatch As Boolean = False, Optional ByRef IsEncryptFile As Boolean = False, Optional ByRef WasHeadingFound As Boolean = True)
        '----------------------------------------------------------------------------------------------------------
        Dim OldLineStartPos As Integer
        ' Same as LoadHeadingData over the table of open files. WasHeadingFound reports a missing
        ' heading, and the "[" test ignores leading spaces.
        Dim DataLine As String
        Dim ErrFlag As Integer
        Dim EqualPosition As Integer
        NumDataLines = 0
        EraseInputDataArrays()
        ReDimInputDataArrays(NumDataLines)
        NEWFindHeading(FileNum, Heading, ErrFlag, AllowPartialMatch, IsEncryptFile)
        If ErrFlag > 0 Then
            WasHeadingFound = False
            Exit Sub
        End If
        WasHeadingFound = True
        ' CurrentLine is saved before each read, so when a "[" line ends the section the index is
        ' set back and the next read returns that heading.
        OldLineStartPos = AFTFiles(FileNum).CurrentLine
        DataLine = If(IsEncryptFile, NEWGetEncryptLine(FileNum, 1, ErrFlag), NewLineInput(FileNum))
        Do While Left(DataLine.Trim(), 1) <> "["
            'redim space for the elements  if needed
            If NumDataLines >= UBound(FileDataName) Then
                ReDimInputDataArrays(NumDataLines)
            End If
            'get the name and data lines
            EqualPosition = InStr(DataLine, "=")
            If EqualPosition > 1 Then
                NumDataLines = NumDataLines + 1
                FileDataName(NumDataLines) = ToUpperAFT(Trim(Left(DataLine, EqualPosition - 1)))
                FileDataLine(NumDataLines) = Trim(Right$(DataLine, Len(DataLine) - EqualPosition))
            End If
            OldLineStartPos = AFTFiles(FileNum).CurrentLine
            ' At end of file the saved index is already past the last line, so restoring it
            ' changes nothing.
            If NewEOF(FileNum) Then Exit Do 'Exits the subroutine on the first read when it is at the end of the file
            DataLine = If(IsEncryptFile, NEWGetEncryptLine(FileNum, 1, ErrFlag), NewLineInput(FileNum))
        Loop
        FileDataName(0) = Str(NumDataLines)
        'set the file pointer       
        If OldLineStartPos > 0 Then
            AFTFiles(FileNum).CurrentLine = OldLineStartPos
        End If
    End Sub

    ''' <summary>
    ''' Same markers as GetNextLine, read through the table of open files.
    ''' </summary>
    Public Function NEWGetNextLine(ByRef FileNum As Integer) As String
        Dim LineString As String
        If NewEOF(FileNum) Then
            NEWGetNextLine = "*$*EOF"
            Exit Function
        Else
            LineString = NewLineInput(FileNum)
        End If
        If Left(LineString, 1) = "[" Then
            Return "*$*["
        Else
            Return Trim(LineString)
        End If
    End Function

    'A new Routine about reading a number of Items of a Heading.
    Public Sub NEWReadNumberOfItems(ByRef FileNum As Integer, ByRef DescriptionText As String, ByRef NumberOfItems As Integer _
            , ByRef ErrFlag As Integer, Optional ByRef IsEncryptFile As Boolean = False)
        ' Same as ReadNumberOfItems over the table of open files, with failures logged.
        Dim EqualLocation As Integer 'the location of the equal sign minus one
        Dim VariableName As String 'the heading
        Dim MyString As String 'the rest of the line

        Try
            MyString = If(IsEncryptFile, NEWGetEncryptLine(FileNum, 1, ErrFlag), NewLineInput(FileNum))
            EqualLocation = InStr(MyString, "=")
            If EqualLocation = 0 Then
                ErrFlag = 1
                Exit Sub
            End If
            VariableName = Trim(Left$(MyString, EqualLocation - 1)) 'Get the heading
            If VariableName <> DescriptionText Then
                ErrFlag = 1
                Exit Sub
            End If
            MyString = Trim(Right$(MyString, Len(MyString) - EqualLocation)) 'Get the rest of the line.
            NumberOfItems = CInteger(MyString, False)
        Catch ex As Exception
            WriteLog(ex)
            ErrFlag = 1
        End Try
    End Sub

    ''' <summary>
    ''' The next number is the table's current count. NewFileClose leaves entries in the table, so
    ''' closed files still count.
    ''' </summary>
    Public Function newFreeFile() As Integer
        Return AFTFiles.Count
    End Function
    'Open File
    '===================================================================================
    Public Function NewFileOpen(ByVal FileNum As Integer, ByVal ProjectPathName As String, Optional ByVal m As Object = Nothing, Optional ByVal n As Object = Nothing, Optional ByVal o As Object = Nothing, Optional ByVal p As Object = Nothing) As String
        ' SortedList.Add rejects a number already in the table, so opening under a used number
        ' returns the exception message.
        Try
            Dim ErrLoc As String = ""
            Dim NewFile = New AFTFile(FileNum, ProjectPathName, ErrLoc)
            AFTFiles.Add(FileNum, NewFile)
            Return ErrLoc
        Catch ex As Exception
            WriteLog(ex)
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' True only when a file is stored under FileNum with that same Number; an unknown number
    ''' returns False.
    ''' </summary>
    Public Function NewFileOK(ByVal FileNum As Integer, Optional ByVal m As Object = Nothing, Optional ByVal n As Object = Nothing, Optional ByVal o As Object = Nothing, Optional ByVal p As Object = Nothing) As Boolean
        Try
            If FileNum = AFTFiles(FileNum).Number Then Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    'Close File
    '===================================================================================
    Public Function NewFileClose(ByVal FileNum As Integer, Optional ByVal m As Object = Nothing, Optional ByVal n As Object = Nothing, Optional ByVal o As Object = Nothing, Optional ByVal p As Object = Nothing) As Boolean
        ' Close is called, but the entry stays in the table under its number.
        Try
            AFTFiles(FileNum).Close()
            Return True
        Catch
            Return False
        End Try
    End Function
    ' Set when a model read is to stop at its next missing line instead of passing over it.
    Public AbortRead As Boolean

    ' Shows the errors a read collected (ErrText) to the user, in front of the program's window
    ' (AppHook, when there is one).
    Public Sub DisplayErrors(ByVal AppHook As Object, ByVal ErrText As String)
        If String.IsNullOrEmpty(ErrText) Then Exit Sub
        WriteDebugLineToFile(ErrText)
        If TypeOf AppHook Is IWin32Window Then
            MessageBox.Show(CType(AppHook, IWin32Window), ErrText, AFTAppName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            MsgBox(ErrText, MsgBoxStyle.Exclamation, AFTAppName)
        End If
    End Sub

End Module
