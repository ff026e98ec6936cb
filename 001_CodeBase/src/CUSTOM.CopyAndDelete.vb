' Edits a plain-text database file made of headed sections by streaming its lines into a temporary
' file and then copying that file over the original. CopyDBSect merges a section from a source
' file into a target, removes it, or exports it; DelCstmCompData and DelCstmFluid drop named
' entries from one section. The two delete routines also shrink the shared COMPDATA arrays and
' counts. GetCstmFluidProp evaluates a fourth-degree polynomial. Option Compare Text makes every
' header and name comparison below case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module CUSTOM
    '=================================================================================
    '   File:           custom.bas
    '
    '   Public Procedures:
    '                   CopyDBSect
    '                   DBExists
    '                   DelCstmCompData
    '                   DelCstmFluid
    '                   GetCstmFluidProp
    '
    '=================================================================================
    '==========================================================
    '   Copy custom components from one DB file to another.
    '
    '   Flag = 0 merge the section from the source file into the database
    '           1 remove the section from the database
    '           2 send the section to a file
    '
    Sub CopyDBSect(ByVal SourceFile As String, ByVal TargetFile As String, ByRef Section As Integer, ByVal Flag As Integer)
        Dim TempFile As String
        Dim icnt As Integer
        Dim infh As Integer
        Dim infh1 As Integer
        Dim outfh As Integer
        Dim TmpStr As String
        Dim i As Integer
        Dim NumItems As Integer
        Dim NumItems1 As Integer
        Dim TmpStr1 As String
        Dim ErrorCode As Integer
        Dim lowerbound As Integer
        Dim upperbound As Integer
        Dim Header As String
        Dim blnFlag As Boolean
        ' The header always comes from database object 1, whatever files are passed. For section 2
        ' it is replaced on each junction-type pass below.
        With COMPDATA.DatabaseObj(1)
            blnFlag = False
            Header = .GetDBSectionHeader(Section, blnFlag)
        End With
        ' Sections 1 to 3 use a counted layout: a header line, a "Number=n" line, then n item
        ' lines. Section 2 loops over junction types 1 to 29, each with its own header, and
        ' sections 1 and 3 run a single pass. Higher sections are blocks that end at the first
        ' blank line.
        If Section <= 3 Then
            lowerbound = 1
            If Section = 2 Then
                upperbound = 29
            Else
                upperbound = 1
            End If
            For icnt = lowerbound To upperbound
                If IsJctTypeValidForApp(icnt) Then
                    If Section = 2 Then Header = AllJctTypeObj.GetCustomHeader(icnt)
                    ' This jump comes before any file is opened, so nothing needs closing at
                    ' SkipJctType.
                    If Len(Header) = 0 Then GoTo SkipJctType
                    TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeLocalDBConnect)
                    If Flag = 0 Then
                        infh = FreeFile()
                        FileOpen(infh, SourceFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                    End If
                    infh1 = FreeFile()
                    FileOpen(infh1, TargetFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
                    outfh = FreeFile()
                    ' The Append or Output choice depends on the loop index, not on whether an
                    ' earlier pass ran. If type 1 is skipped, type 2 still opens in Append.
                    If Flag = 2 And icnt > lowerbound Then
                        FileOpen(outfh, TempFile, OpenMode.Append)
                    Else
                        FileOpen(outfh, TempFile, OpenMode.Output)
                    End If
                    NumItems = 0
                    If Flag = 0 Then
                        TmpStr = "Number"
                        ' This scans the source for the header. Only a header whose next line has
                        ' the key Number before "=" ends the scan. For example, "Number= 3" splits
                        ' into "Number" and " 3", and CInteger converts the right part.
                        Do While Not EOF(infh)
                            TmpStr1 = LineInput(infh)
                            If Trim(TmpStr1) = Header Then
                                TmpStr1 = LineInput(infh)
                                If Trim(VB.Left(TmpStr1, InStr(TmpStr1, "=") - 1)) = TmpStr Then
                                    TmpStr1 = VB.Right(TmpStr1, Len(TmpStr1) - InStr(TmpStr1, "="))
                                    NumItems = CInteger(TmpStr1, False)
                                    Exit Do
                                End If
                            End If
                        Loop
                    End If
                    ' A merge with no source items stops here. The files are closed, and the
                    ' target is not replaced.
                    If NumItems = 0 And Flag = 0 Then GoTo NextJctType 'NOTHING THERE
                    TmpStr = "Number"
                    NumItems1 = 0
                    ' The target is scanned the same way. A merge copies every line, header
                    ' included, before the test. A removal copies lines only after the test, so
                    ' the matched header is dropped. An export writes only the header. No mode
                    ' echoes the old Number line.
                    Do While Not EOF(infh1)
                        TmpStr1 = LineInput(infh1)
                        If Flag = 0 Then PrintLine(outfh, TmpStr1)
                        If Trim(TmpStr1) = Header Then
                            If Flag = 2 Then
                                PrintLine(outfh, TmpStr1)
                            End If
                            TmpStr1 = LineInput(infh1)
                            If Trim(VB.Left(TmpStr1, InStr(TmpStr1, "=") - 1)) = TmpStr Then
                                TmpStr1 = VB.Right(TmpStr1, Len(TmpStr1) - InStr(TmpStr1, "="))
                                NumItems1 = CInteger(TmpStr1, False)
                                Exit Do
                            End If
                        End If
                        If Flag = 1 Then PrintLine(outfh, TmpStr1)
                    Loop
                    ' A removal that finds no items in the target leaves the file as it was.
                    If NumItems1 = 0 And Flag = 1 Then GoTo NextJctType 'NOTHING THERE
                    ' Only a merge gets here with no target section. The loop above has already
                    ' copied the whole target, so the new header goes at the end after a spacer
                    ' line.
                    If NumItems1 = 0 And Flag <> 2 Then
                        PrintLine(outfh, " ")
                        PrintLine(outfh, Header)
                    End If
                    ' The count is rewritten as the sum, e.g. 4 target plus 2 source items gives
                    ' "Number=6". For an export NumItems is 0, so only the target count is
                    ' written.
                    If (Flag = 0 Or Flag = 2) And NumItems1 + NumItems > 0 Then PrintLine(outfh, "Number=" & ToSTR(NumItems1 + NumItems))
                    ' The target's items are always read. A removal reads them without writing,
                    ' which is what deletes them. An export outside section 3 keeps only the text
                    ' before the first comma, e.g. "Valve A,1,2" becomes "Valve A".
                    If NumItems1 > 0 Then
                        For i = 1 To NumItems1
                            TmpStr1 = LineInput(infh1)
                            If Flag = 0 Then
                                PrintLine(outfh, TmpStr1)
                            ElseIf Flag = 2 Then
                                If Section <> 3 And InStr(TmpStr1, ",") > 0 Then
                                    TmpStr1 = VB.Left(TmpStr1, InStr(TmpStr1, ",") - 1)
                                End If
                                PrintLine(outfh, TmpStr1)
                            End If
                        Next i
                        If Flag = 2 Then PrintLine(outfh, "")
                    End If
                    ' Source items follow the target's items, with no check for duplicate names,
                    ' so an item in both files appears twice.
                    If Flag = 0 Then
                        For i = 1 To NumItems
                            TmpStr1 = LineInput(infh)
                            PrintLine(outfh, TmpStr1)
                        Next i
                    End If
                    ' The rest of the target after the section is copied unchanged.
                    If Flag = 0 Or Flag = 1 Then
                        Do While Not EOF(infh1)
                            TmpStr1 = LineInput(infh1)
                            PrintLine(outfh, TmpStr1)
                        Loop
                    End If
NextJctType:
                    If Flag = 0 Then FileClose(infh)
                    FileClose(infh1)
                    FileClose(outfh)
                    ' The temp file replaces the target only for a merge that found source items,
                    ' or for a removal that found target items. With Flag 2 the target is only
                    ' read, and the exported lines stay in TempFile.
                    If (NumItems > 0 And Flag = 0) Or (NumItems1 > 0 And Flag = 1) Then
                        FileCopy(TempFile, TargetFile)
                        Kill(TempFile)
                    End If
SkipJctType:
                End If
            Next icnt
        Else
            ' For blocks after section 3, the body runs from the header to the first blank line or
            ' end of file.
            TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeLocalDBConnect)
            If Flag = 0 Then
                infh = FreeFile()
                FileOpen(infh, SourceFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            End If
            infh1 = FreeFile()
            FileOpen(infh1, TargetFile, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            outfh = FreeFile()
            FileOpen(outfh, TempFile, OpenMode.Output)
            ErrorCode = 0
            If Flag = 0 Then
                ' ErrorCode is only a found flag here: -1 means the header was seen. A merge whose
                ' source lacks the header jumps to FileCopyError, which deletes the temp file and
                ' leaves the target alone.
                Do While Not EOF(infh)
                    TmpStr1 = LineInput(infh)
                    If Trim(TmpStr1) = Header Then
                        ErrorCode = -1
                        Exit Do
                    End If
                Loop
            End If
            If ErrorCode = 0 And Flag = 0 Then GoTo FileCopyError 'NOTHING THERE
            ErrorCode = 0
            ' As in the counted branch, a merge echoes the header before testing it, and a removal
            ' skips it.
            Do While Not EOF(infh1)
                TmpStr1 = LineInput(infh1)
                If Flag = 0 Then PrintLine(outfh, TmpStr1)
                If Trim(TmpStr1) = Header Then
                    ErrorCode = -1
                    Exit Do
                End If
                If Flag = 1 Then PrintLine(outfh, TmpStr1)
            Loop
            ' With no header in the target, a removal or export has nothing to do. A merge appends
            ' the header at the end of the copied target.
            If ErrorCode = 0 Then
                If Flag = 1 Or Flag = 2 Then GoTo FileCopyError 'NOTHING THERE
                If Flag = 0 Then
                    PrintLine(outfh, " ")
                    PrintLine(outfh, Header)
                End If
            End If
            ' The target's old block is consumed through its ending blank line, and only an export
            ' writes it out. A merge therefore replaces the target's body with the source's
            ' instead of adding to it.
            If ErrorCode = -1 Then
                If Flag = 2 Then PrintLine(outfh, TmpStr1)
                Do
                    TmpStr1 = LineInput(infh1)
                    If Flag = 2 Then PrintLine(outfh, TmpStr1)
                Loop Until Len(Trim(TmpStr1)) = 0 Or EOF(infh1)
            End If
            ' The source body is copied from just after its header through its blank line or end
            ' of file.
            If Flag = 0 Then
                Do
                    TmpStr1 = LineInput(infh)
                    PrintLine(outfh, TmpStr1)
                Loop Until Len(Trim(TmpStr1)) = 0 Or EOF(infh)
            End If
            If Flag = 0 Or Flag = 1 Then
                Do While Not EOF(infh1)
                    TmpStr1 = LineInput(infh1)
                    PrintLine(outfh, TmpStr1)
                Loop
            End If
            If Flag = 0 Then FileClose(infh)
            FileClose(infh1)
            FileClose(outfh)
            ' An export leaves the target unchanged, and its lines remain in TempFile.
            If Flag = 0 Or Flag = 1 Then
                FileCopy(TempFile, TargetFile)
                Kill(TempFile)
            End If
        End If
        '============================================================
        'Error Handling for FileCopyError
        Exit Sub
' This is reached only by GoTo. The source handle is opened only for a merge, hence the guard
' before closing it.
FileCopyError:
        If Flag = 0 Then FileClose(infh)
        FileClose(infh1)
        FileClose(outfh)
        Kill(TempFile)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Not of the Boolean converts to Integer under Option Strict Off, giving -1 when a file name
    ''' is found and 0 when it is not.
    ''' </summary>
    Function DBExists(ByVal DBName As String) As Integer
        Dim sFile As String
        sFile = GetDBFileName(DBName)
        DBExists = Not EmptyString(sFile)
    End Function

    Sub DelCstmCompData(ByVal DBIndex As Integer, ByVal ComponentName As String, ByVal JctType As Integer, ByRef ErrorCode As Integer, ByRef DeleteCustomObj As Boolean)
        Dim infh As Integer
        Dim outfh As Integer
        Dim CompIndex As Integer
        Dim NoItems As Integer
        Dim TmpInt As Integer
        Dim MyName As String
        Dim Temp As Integer
        Dim TempCount As Integer
        Dim TmpStr As String
        Dim strConvert As Integer = 0
        Dim TempFile As String
        TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        outfh = FreeFile()
        FileOpen(outfh, TempFile, OpenMode.Output)
        infh = FreeFile()
        FileOpen(infh, COMPDATA.DatabaseObj(DBIndex).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        '========================================================
        'Find section
        TmpStr = ""
        ' Every line up to and including the header is copied trimmed, so leading and trailing
        ' spaces are lost throughout the rewritten file.
        Do While TmpStr <> AllJctTypeObj.GetCustomHeader(JctType) And Not EOF(infh)
            TmpStr = LineInput(infh)
            TmpStr = Trim(TmpStr)
            PrintLine(outfh, TmpStr)
        Loop
        ' Reaching end of file means the header was missing or was the last line. In that case the
        ' target file is not replaced.
        If EOF(infh) Then GoTo FileCopyError 'COMPONENT DOES NOT EXIST
        TmpStr = "Number"
        ReadNumberOfItems(infh, TmpStr, NoItems, ErrorCode, False)
        If ErrorCode <> 0 Then GoTo FileCopyError
        'COULD NOT FIND NUMBER KEYWORD
        PrintLine(outfh, "Number= " & ToSTR(NoItems - 1))
        '========================================================
        'Find Component
        For Temp = 1 To NoItems
            ' The count written above is always one less than NoItems. Every line whose name
            ' matches is left out, whether none, one or several match.
            TmpStr = LineInput(infh)
            TempCount = 1
            ' TempCount is reset to 1 before each call. The MyName this call yields is what is
            ' compared with ComponentName.
            GetStringData(TmpStr, TempCount, strConvert, MyName, TmpInt, True)
            If MyName <> ComponentName Then
                PrintLine(outfh, Trim(TmpStr))
            End If
        Next Temp
        Do While Not EOF(infh)
            TmpStr = LineInput(infh)
            PrintLine(outfh, Trim(TmpStr))
        Loop
        FileClose(outfh)
        FileClose(infh)
        '   Copy temp file
        FileCopy(TempFile, COMPDATA.DatabaseObj(DBIndex).FileName)
        Kill(TempFile)
        ' The entry is removed by moving the last object into its slot, then shrinking the array,
        ' so the order is not kept. For example, with 5 entries and index 2, slot 2 gets entry 5
        ' and the array is cut to 4. When the index is the last one, that slot is simply cleared
        ' and dropped.
        If DeleteCustomObj Then
            CompIndex = GetCustomCompIndex(ComponentName)
            COMPDATA.CustomJctObj(CompIndex) = COMPDATA.CustomJctObj(COMPDATA.NumCustomJcts)
            COMPDATA.CustomJctObj(COMPDATA.NumCustomJcts) = Nothing
            COMPDATA.NumCustomJcts = COMPDATA.NumCustomJcts - 1
            ReDim Preserve COMPDATA.CustomJctObj(COMPDATA.NumCustomJcts)
        End If
        Exit Sub
FileCopyError:
        FileClose(outfh)
        FileClose(infh)
        ' ErrorCode is set to -1 for the caller. Outside EXE_Mode, Stop breaks into the debugger.
        ErrorCode = -1 : If Not EXE_Mode Then Stop
    End Sub
    Sub DelCstmFluid(ByRef DBIndex As Integer, ByVal FluidName As String)
        Dim infh As Integer
        Dim outfh As Integer
        Dim FluidIndex As Integer
        Dim NoItems As Integer
        Dim TmpInt As Integer
        Dim MyName As String
        Dim Temp As Integer
        Dim TempCount As Integer
        Dim TmpStr As String
        Dim strConvert As Integer = 0
        ' A fluid unknown to the in-memory list ends the call before any file is touched.
        FluidIndex = GetCustomFluidIndex(FluidName)
        If FluidIndex = 0 Then Exit Sub
        Dim TempFile As String
        TempFile = GetTempFileName(CPathObj.pathtypeEnum.pathtypeUserData)
        outfh = FreeFile()
        FileOpen(outfh, TempFile, OpenMode.Output)
        infh = FreeFile()
        FileOpen(infh, COMPDATA.DatabaseObj(DBIndex).FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        '========================================================
        'Find section
        TmpStr = ""
        ' The header is always section 1 of database object 1, while the file read is the one at
        ' DBIndex.
        Do While TmpStr <> COMPDATA.DatabaseObj(1).GetDBSectionHeader(1, False) And Not EOF(infh)
            TmpStr = LineInput(infh)
            TmpStr = Trim(TmpStr)
            PrintLine(outfh, TmpStr)
        Loop
        If EOF(infh) Then GoTo FileCopyError 'COMPONENT DOES NOT EXIST
        TmpStr = "Number"
        ' TmpInt is first the error result here, then reused as scratch by GetStringData.
        ReadNumberOfItems(infh, TmpStr, NoItems, TmpInt, False)
        If TmpInt <> 0 Then GoTo FileCopyError
        'COULD NOT FIND NUMBER KEYWORD
        PrintLine(outfh, "Number= " & ToSTR(NoItems - 1))
        '========================================================
        'Find Component
        For Temp = 1 To NoItems
            TmpStr = LineInput(infh)
            TempCount = 1
            GetStringData(TmpStr, TempCount, strConvert, MyName, TmpInt, True)
            If MyName <> FluidName Then
                PrintLine(outfh, Trim(TmpStr))
            End If
        Next Temp
        Do While Not EOF(infh)
            TmpStr = LineInput(infh)
            PrintLine(outfh, Trim(TmpStr))
        Loop
        FileClose(outfh)
        FileClose(infh)
        '   Copy temp file
        FileCopy(TempFile, COMPDATA.DatabaseObj(DBIndex).FileName)
        Kill(TempFile)
        ' Only a database whose DBSourceType is 2 gets BackupFile after the rewrite.
        If COMPDATA.DatabaseObj(DBIndex).DBSourceType = 2 Then BackupFile(CPathObj.pathtypeEnum.pathtypeUserData)
        ' The index is looked up again, then removed by the same move-last-into-slot shrink as the
        ' component list.
        FluidIndex = GetCustomFluidIndex(FluidName)
        COMPDATA.CustomFluidObj(FluidIndex) = COMPDATA.CustomFluidObj(COMPDATA.NumCustomFluids)
        COMPDATA.CustomFluidObj(COMPDATA.NumCustomFluids) = Nothing
        COMPDATA.NumCustomFluids = COMPDATA.NumCustomFluids - 1
        ReDim Preserve COMPDATA.CustomFluidObj(COMPDATA.NumCustomFluids)
        Exit Sub
FileCopyError:
        FileClose(outfh)
        FileClose(infh)
        ' On failure, no error is returned to the caller, and the in-memory fluid list is left
        ' unchanged.
        If Not EXE_Mode Then Stop
    End Sub
    Function GetCstmFluidProp(ByRef curvetype As Integer,
ByRef Temperature As Single,
ByRef LocalConstants() As Single, ByRef Equation As String
) As Single
'==================================================================
On Error GoTo 0 : If EXE_Mode Then On Error Resume Next
        ' curvetype (1) polynomial
        ' curvetype (-3) specialized by Arrow
        ' Temperature In F, Density in Kg/M**3
        ' LocalConstants(5) are the polynomial coefficients for Density as a function
        ' of Temperature.
        ' Equation is the string representation of the equation for debugging purposes.
        Dim Temp As Integer
        Dim TempValue As Single
        TempValue = 0
        ' Types 1 and -3 both sum LocalConstants(k) times Temperature to the power k for k = 0 to
        ' 4. For example, constants 1000, -0.5, 0, 0, 0 at 100 give 950. Any other type returns 0.
        Select Case curvetype
            Case 1, -3
                For Temp = 0 To 4  'LocalConstants
                    TempValue = TempValue + LocalConstants(Temp) * Temperature ^ Temp
                Next Temp
        End Select
        GetCstmFluidProp = TempValue
    End Function
End Module
