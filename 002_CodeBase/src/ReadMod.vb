Module ReadMod
#Region " Common Declarations "
    ''' <summary>
    ''' Parallel arrays filled by LoadHeadingData. Entries 1 to N hold the upper-cased name and
    ''' trimmed value of each key=value line, and FileDataName(0) holds N as text.
    ''' </summary>
    Friend FileDataName() As String
    Friend FileDataLine() As String
#End Region

    '*******************************************************************************************************
    '*  EraseInputDataArrays
    '*
    '*  Purpose: Erase the arrays that store the data names and associated data.
    '*******************************************************************************************************
    Friend Sub EraseInputDataArrays()
        ' After Erase both arrays are Nothing, so they must be ReDimmed before any UBound or
        ' index use.
        Erase FileDataName
        Erase FileDataLine
    End Sub

    '*******************************************************************************************************
    '*  FindHeading
    '*
    '*  Purpose: Finds the first instance of a heading in the open file.  The heading should be in the 
    '*           form of square brackets with the heading in between.  Searches first from the current 
    '*           location in the file to the end and then, if not found, will search from the beginning of
    '*           the file to the current location.
    '*
    '*******************************************************************************************************
    Friend Sub FindHeading(fileNum As Integer, heading As String, ByRef errFlag As Integer, Optional allowPartialMatch As Boolean = False)
        Dim Flagfound As Integer, upperHeading As String
        Dim L As String
        Dim startLoc As Long

        On Error GoTo ErrHandler
        'Search Section
        Flagfound = 0

        ' errFlag on return is 0 for found, 1 for not found, 2 for a file error and 3 for a
        ' blank heading. When the heading is found, the file is left just after the heading
        ' line.
        If Len(Trim(heading)) = 0 Then
            errFlag = 3
            Exit Sub
        End If

        ' The heading is matched against the whole trimmed line, without regard to case, so it
        ' must include its square brackets.
        upperHeading = UCase(heading)

        startLoc = Seek(fileNum)

        '*** Initial read from line to line
        errFlag = 0
searchfile:

        If errFlag <> 0 Or Flagfound Then GoTo exit_sub

        ' The position is reset at the start of each pass because reading moves it.
        Seek(fileNum, startLoc)
        Do While Not EOF(fileNum)

            L = LineInput(fileNum)
            If UCase(Trim(L)) = upperHeading Then
                Flagfound = True
                Exit Do
            End If

            ' A partial match tests the untrimmed line and accepts the heading anywhere in it,
            ' so it can also hit a data line containing that text.
            If allowPartialMatch = True Then
                If InStr(UCase(L), upperHeading) > 0 Then
                    Flagfound = True
                    Exit Do
                End If
            End If

        Loop
        If Flagfound = True Then GoTo exit_sub


        ' Not found so search file from beginning to where heading was
        ' supposed to be

        If startLoc > 1 Then
            ' The second pass restarts at position 1 and reads to the end, so it rescans the
            ' whole file. A search that began at 1 reports not found after one pass.
            startLoc = 1
        Else
            errFlag = 1            ' NOT FOUND
            GoTo exit_sub
        End If

        GoTo searchfile

exit_sub:
        Exit Sub

ErrHandler:
        errFlag = 2
        Exit Sub
    End Sub

    '*******************************************************************************************************
    '*  GetInputLine
    '*
    '*  Purpose: Returns the data line and its associated variable name after scanning through the arrays
    '*           in order from the last variable found.
    '*
    '*******************************************************************************************************
    Friend Sub GetInputLine(varName As String, ByRef lineNum As Long, ByRef dataLine As String, ByRef errLocation As String)
        Dim i As Long, numLines As Long
        Dim startLoc As Long

        On Error GoTo ErrHandler

        'The first line contains the search amount, so the search goes from
        '  the next line
        'Search section
        numLines = CLong(FileDataName(0), False)

        ' With 10 stored lines and lineNum 10, startLoc becomes 11, so the search begins at 1.
        startLoc = lineNum + CLng(1)
        If startLoc > numLines Then startLoc = 1

        lineNum = 0
searchercl:
        '*** Initial read from line to line
        For i = startLoc To numLines
            ' Names were stored upper-cased and trimmed, so varName gets the same treatment
            ' before comparing.
            If FileDataName(i) = UCase(Trim(varName)) Then
                lineNum = i
                GoTo SearchEndcl
            End If
        Next i

SearchEndcl:
        If lineNum = 0 And startLoc > 1 Then
            startLoc = 1
            GoTo searchercl
        End If

        If lineNum = 0 Then
            errLocation = "Can't find variable name " & varName
            GoTo exit_sub
        End If

        dataLine = Trim(FileDataLine(lineNum))

exit_sub:
        Exit Sub

ErrHandler:
        lineNum = 0
        errLocation = "Finding " & varName
        Exit Sub

    End Sub

    '*******************************************************************************************************
    '*  GetIntArray
    '*
    '*  Purpose: Get integer data from a line, the data being separated by commas.  The integer array
    '*    must be dimensioned before use.
    '*
    '*******************************************************************************************************
    Friend Sub GetIntArray(dataLine As String, strt As Integer, ByRef numVals As Integer, ByRef arrName() As Integer, ByRef errFlag As Integer, ByRef errLocation As String)
        Dim endVal As Integer, j As Integer, k As Integer, i As Integer
        Dim tempfer As String
        Dim tempString As String

        On Error GoTo ErrHandler
        errFlag = 0

        ' errLocation comes in as the item name used in error messages and goes out empty on
        ' success.
        tempfer = errLocation
        j = 1
        k = strt
        ' A positive numVals reads exactly that many values from strt onward. Otherwise
        ' reading runs up to the array's upper bound.
        If numVals > 0 Then
            endVal = numVals + k - 1
        Else
            endVal = UBound(arrName)
        End If


        tempString = ""
        For i = k To endVal
            GetStringData(dataLine, j, 0, tempString, errFlag)

            ' A negative numVals means read as many values as are present. The first missing
            ' or empty field ends the read quietly. For example, strt 1, "3,4,5" and an upper
            ' bound of 10 fill slots 1 to 3 and return numVals 3.
            If errFlag <> 0 And numVals < 0 Then
                errLocation = ""
                errFlag = 0
                numVals = i - 1
                Exit Sub
            Else
                If errFlag <> 0 Then
                    errFlag = 1
                    errLocation = "Not enough data for " & tempfer
                    GoTo exit_sub
                End If
            End If

            ' A non-integer field, or an index past the upper bound, reaches the handler and
            ' reports "Parsing".
            arrName(i) = CInt(tempString)
        Next i

        ' numVals becomes the last index filled, which equals the count only when strt is 1.
        If numVals < 0 Then numVals = endVal

        errLocation = ""
        GoTo exit_sub

ErrHandler:
        errFlag = 1
        errLocation = "Parsing " & tempfer
exit_sub:
        Exit Sub

    End Sub

    '*******************************************************************************************************
    '*  GetStringArray
    '*
    '*  Purpose: Gets data from a single line of up to "the end of the data line" with sub-entries separated
    '*           by given separator commas.  The string array must be dimensioned before calling the
    '*           subroutine.
    '*
    '*******************************************************************************************************
    Friend Sub GetStringArray(dataLine As String, strt As Integer, ByRef numVals As Integer, ByRef arrName() As String, ByRef errFlag As Integer, ByRef errLocation As String)

        On Error GoTo ErrHandler
        errFlag = 0

        Dim endVal As Integer, tempString As String, j As Integer, k As Integer, i As Integer
        Dim tempfer As String

        tempfer = errLocation
        j = 1
        k = strt
        If numVals > 0 Then
            endVal = numVals + k - 1
        Else
            endVal = UBound(arrName)
        End If

        tempString = ""
        For i = k To endVal
            GetStringData(dataLine, j, 0, tempString, errFlag)

            ' Same rules as GetIntArray, including that an empty field between two separators
            ' ends a negative-numVals read.
            If errFlag <> 0 And numVals < 0 Then
                errLocation = ""
                errFlag = 0
                numVals = i - 1
                Exit Sub
            Else
                If errFlag <> 0 Then
                    errFlag = 1
                    errLocation = "Not enough data for " & tempfer
                    GoTo exit_sub
                End If
            End If

            ' Fields are stored as GetStringData trimmed them. With no conversion, only a
            ' short line or an index past the upper bound can fail.
            arrName(i) = tempString
        Next i

        If numVals < 0 Then numVals = endVal

        errLocation = ""
        GoTo exit_sub

ErrHandler:
        errFlag = 1
        errLocation = "Parsing " & tempfer
exit_sub:
        Exit Sub
    End Sub

    '******************************************************************************************************
    '*  LoadHeadingData
    '*
    '*  Purpose: To load the data into the arrays starting at the current point of the passed file number.
    '*           Some checks are made for overlapping variable names.  Public.
    '******************************************************************************************************
    Friend Sub LoadHeadingData(fileNum As Integer, heading As String, ByRef numDataLines As Long, Optional allowPartialMatch As Boolean = False)
        Dim flagFound As Integer, loc As Long, line As Integer, lineLoc As Integer
        Dim n As String, s As String

        On Error GoTo ErrHandler

        'Search for file and variable
        'Initialization of variables
        numDataLines = 0
        EraseInputDataArrays()
        ' Called with 0 right after the Erase, this allocates fresh slots 0 to 25.
        ReDimInputDataArrays(numDataLines)

        'Save Section
        'Start off file with savetag
        FindHeading(fileNum, heading, flagFound, allowPartialMatch)
        ' flagFound receives FindHeading's errFlag, so any nonzero code ends here with zero
        ' lines.
        If flagFound > 0 Then Exit Sub


        'Save starting location to allow re-seek on exit
        loc = Seek(fileNum)
        ' loc always holds the position before the line in s. When a "[" line ends the
        ' section, the file is moved back to that line so the next FindHeading can read it.
        s = LineInput(fileNum)
        'Save file until the end of the file or until the next file is FindHeading.
        'Next file is found by finding <  [  >
        Do While Left(s, 1) <> "["

            'dimension the arrays
            If numDataLines >= UBound(FileDataName) Then ReDimInputDataArrays(numDataLines)

            ' The arrays grow by 25 once full. Lines without "=", or starting with "=", are
            ' skipped without being counted. A section ends only at a line whose first
            ' character is "[", so an indented "[" is read as data.
            lineLoc = InStr(s, "=")
            If lineLoc > 1 Then
                numDataLines = numDataLines + 1

                ' Only the first "=" splits the line, so the value may contain further "="
                ' signs.
                FileDataName(numDataLines) = UCase(Trim(Left(s, lineLoc - 1)))

                FileDataLine(numDataLines) = Trim(Right(s, Len(s) - lineLoc))
            End If

            loc = Seek(fileNum)

            'Get next data line
            If EOF(fileNum) Then Exit Do

            s = LineInput(fileNum)

        Loop


        ' Str writes the count with a leading space, and GetInputLine reads it back as its
        ' search limit.
        FileDataName(0) = Str(numDataLines)

        If loc > 0 Then Seek(fileNum, loc)

        Exit Sub

ErrHandler:
        numDataLines = 0
        Exit Sub
    End Sub

    '******************************************************************************************************
    '*  ReDimInputDataArrays
    '*
    '*  Purpose: To redimension input data arrays.
    '******************************************************************************************************
    Friend Sub ReDimInputDataArrays(numElements As Long)
        Dim newUpper As Long

        ' The arrays always get 25 slots beyond the request. A request of 0 gives a fresh 0 to
        ' 25, and 25 grows to 0 to 50 keeping contents. Only a request of 0 or less discards
        ' existing entries.
        newUpper = numElements + 25

        If newUpper > 25 Then
            ReDim Preserve FileDataName(newUpper)
            ReDim Preserve FileDataLine(newUpper)
        Else
            ReDim FileDataName(newUpper)
            ReDim FileDataLine(newUpper)
        End If

    End Sub

    '*******************************************************************************************************
    '*  SplitValueAndUnits
    '*
    '*  Purpose: Take a combined value and units string and split into a value and units pair.
    '*
    '*******************************************************************************************************
    Friend Sub SplitValueAndUnits(dataLine As String, ByRef value As Double, ByRef units As String, ByRef errLocation As String)
        Dim errFlag As Integer
        Dim i As Integer

        ' The value and the units are read as the first two fields of the line, split by
        ' separator type 0.
        On Error GoTo ErrHandler
        errFlag = 0
        i = 1
        GetSingleData(dataLine, i, 0, value, errFlag)
        If errFlag = 0 Then
            GetStringData(dataLine, i, 0, units, errFlag)
            If errFlag = 0 Then
                errLocation = ""
                GoTo exit_sub
            End If
        End If

' Both a failed field read and a runtime error end here. errLocation comes in as the item name and
' is replaced by the message.
ErrHandler:
        errLocation = "Can't determine value and units for " & errLocation
exit_sub:
        Exit Sub
    End Sub

    '*******************************************************************************************************
    '*  Get*****Data
    '*
    '*  Purpose: Loads the returnString value according to the string rules for string loading.
    '*
    '*******************************************************************************************************
    Friend Sub GetStringData(wholeLine As String, ByRef iPos As Integer, separatorType As Integer, ByRef returnString As String, ByRef errFlag As Integer)
        Dim separatorChar As String, searchPos As Integer, length As Integer
        Dim oldPos As Integer

        On Error GoTo ErrHandler

        ' iPos 0 is treated as 1. On success iPos ends one past the separator, or at length+1
        ' after the last field, so the next call returns errFlag 1. errFlag is 0 for ok, -1
        ' for an empty field, 1 for a position out of range and 2 for a runtime error.
        errFlag = 0
        length = Len(wholeLine)
        If iPos = 0 Then
            iPos = 1
        Else
            'make sure the current position is within range of the filled WholeLine variable
            If iPos < 0 Or iPos > length Then
                errFlag = 1
                Exit Sub
            End If
        End If

        'define the separator
        separatorChar = GetSepTypeCharacter(separatorType)

        'search for the separator starting with the position variable
        searchPos = InStr(iPos, wholeLine, separatorChar)

        If searchPos = 0 Then
            ' With a comma separator, "12.5,kPa" read from iPos 1 returns "12.5" and moves
            ' iPos to 6. The next call finds no separator, returns "kPa" and sets iPos to 9.
            returnString = Right(wholeLine, length - iPos + 1)
            iPos = length + 1

        Else
            If searchPos > iPos Then
                returnString = Mid(wholeLine, iPos, searchPos - iPos)
                iPos = searchPos + 1

            Else
                ' An empty field still advances past its separator, so a caller can skip it
                ' and read the next field. A trailing separator, as in "1,2,", ends with
                ' errFlag 1 rather than -1.
                iPos = searchPos + 1
                returnString = ""
                errFlag = -1
            End If
        End If

        returnString = Trim(returnString)
        Exit Sub

ErrHandler:
        errFlag = 2
        Exit Sub
    End Sub

    '*******************************************************************************************************
    '*  GetLongData
    '*
    '*  Purpose: Get given data according to the separator type from the given string.
    '*
    '*  Notes: We should probably make these routines more specifically integer in vs above only return
    '*         single precision and these longs.  This can be done fairly easily by making the loaded
    '*         variable typed and then modifing the return times of the lower level functions called.
    '*
    '*******************************************************************************************************
    Friend Sub GetLongData(wholeLine As String, ByRef iPos As Integer, separatorType As Integer, ByRef returnLong As Long, ByRef errFlag As Integer)
        Dim separatorChar As String, searchPos As Integer, length As Integer
        Dim returnString As String


        On Error GoTo ErrHandler
        errFlag = 0
        length = Len(wholeLine)
        If iPos = 0 Then
            iPos = 1
        Else
            'make sure the current position is within range of the filled WholeLine variable
            If iPos < 0 Or iPos > length Then
                errFlag = 1
                Exit Sub
            End If
        End If

        'define the separator
        separatorChar = GetSepTypeCharacter(separatorType)

        'search for the separator starting with the position variable
        searchPos = InStr(iPos, wholeLine, separatorChar)
        returnString = ""
        If searchPos = 0 Then               'End of line
            'Get single data and return the corrected number
            returnString = Right(wholeLine, length - iPos + 1)
            ' iPos is set only after the conversion, so a field that fails CLng leaves iPos
            ' where it was, with errFlag 2. The field is not trimmed before conversion.
            returnLong = CLng(returnString)
            iPos = length + 1
        Else
            If searchPos > iPos Then        'If there is data
                'Get single data and return the corrected number
                returnString = Mid(wholeLine, iPos, searchPos - iPos)
                returnLong = CLng(returnString)
                iPos = searchPos + 1
            Else                            'if there is a space between separators
                iPos = searchPos + 1        'Don't even try to read the data
                errFlag = -1
            End If
        End If
        Exit Sub

ErrHandler:
        errFlag = 2
        Exit Sub
    End Sub

    '*******************************************************************************************************
    '*  GetSingleData
    '*
    '*  Purpose: Get given data according to the separator type from the given string
    '*  Notes:   This routine leaves the iPos variable pointing to the first space after the number to be read.
    '*           Therefore if we want the postion of the next number then iPos needs to be incremented by 1
    '*
    '*******************************************************************************************************
    Friend Sub GetSingleData(wholeLine As String, ByRef iPos As Integer, separatorType As Integer, ByRef returnSingle As Double, ByRef errFlag As Integer)
        Dim separatorChar As String, searchPos As Integer, length As Integer
        Dim returnString As String

        ' Same position and errFlag rules as GetStringData: iPos ends one past the separator,
        ' not on it. The result is typed Double.
        On Error GoTo ErrHandler
        errFlag = 0
        length = Len(wholeLine)
        If iPos = 0 Then
            iPos = 1
        Else
            'make sure the current position is within range of the filled WholeLine variable
            If iPos < 0 Or iPos > length Then
                errFlag = 1
                Exit Sub
            End If
        End If

        'define the separator
        separatorChar = GetSepTypeCharacter(separatorType)

        'search for the separator starting with the position variable
        searchPos = InStr(iPos, wholeLine, separatorChar)
        returnString = ""
        If searchPos = 0 Then           ' end of line
            returnString = Right(wholeLine, length - iPos + 1)
            returnSingle = CSingle(returnString, True, False)
            iPos = length + 1
        Else
            If searchPos > iPos Then
                returnString = Mid(wholeLine, iPos, searchPos - iPos)
                returnSingle = CSingle(returnString, True, False)
                iPos = searchPos + 1
            Else                    'if there is a space between separators
                iPos = searchPos + 1        'Don't even try to read the data
                errFlag = -1
            End If
        End If

        Exit Sub

ErrHandler:
        errFlag = 2
        Exit Sub
    End Sub


    '*******************************************************************************************************
    '*  GetIntegerData
    '*
    '*  Purpose: Get given data according to the separator type from the given string
    '*******************************************************************************************************
    Friend Sub GetIntegerData(wholeLine As String, ByRef iPos As Integer, separatorType As Integer, ByRef returnInt As Integer, ByRef errFlag As Integer)
        Dim separatorChar As String, searchPos As Integer, length As Integer
        Dim returnString As String

        On Error GoTo ErrHandler
        ' Same rules as GetLongData, with CInteger doing the conversion. A field that fails to
        ' convert leaves iPos unchanged, with errFlag 2.
        errFlag = 0
        length = Len(wholeLine)
        If iPos = 0 Then
            iPos = 1
        Else
            'make sure the current position is within range of the filled WholeLine variable
            If iPos < 0 Or iPos > length Then
                errFlag = 1
                Exit Sub
            End If
        End If

        'define the separator
        separatorChar = GetSepTypeCharacter(separatorType)

        'search for the separator starting with the position variable
        searchPos = InStr(iPos, wholeLine, separatorChar)
        returnString = ""
        If searchPos = 0 Then                   'End of string
            returnString = Right(wholeLine, length - iPos + 1)
            returnInt = CInteger(returnString)
            iPos = length + 1
        Else
            If searchPos > iPos Then
                returnString = Mid(wholeLine, iPos, searchPos - iPos)
                returnInt = CInteger(returnString)
                iPos = searchPos + 1
            Else                                    'if there is a space between separators
                iPos = searchPos + 1                'Don't even try to read the data
                errFlag = -1
            End If
        End If

        Exit Sub

ErrHandler:
        errFlag = 2
        Exit Sub
    End Sub

End Module
