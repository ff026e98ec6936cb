' Builds the keyword/value records that describe one scenario's VR display settings, putting
' keyword names in mvarVRDataName, the matching text in mvarVRDataLine and the record count in
' mvarNumVRLines. When a full record is needed, every keyword except the color maps is written
' from ScenarioVRData. Otherwise each setting is compared with mvarParentVRData and only those
' that differ are written. The show-options string is reduced field by field with GetStringData
' and CompareDataString, and HasVRColorMapChanged decides whether the six records for each color
' map are written.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class CScenario


    ' for this particular scenario

    Public Sub UpdateCurrentScenarioVRControl(Optional ByRef ForceFullBuild As Boolean = False)
        'Used when a component is updated or reconciled.
        'looks at the name of the new scenario and determines whether a full vr record is needed.
        'Optionally a new scenario may be read from the new componnet data base.
        '  Presently we never do this
        'generate the array to return to the main program that creates records in the compdata vr table.

        Dim IsFullVRLineNeeded As Boolean
        Dim ScenDatE1 As GlobalMod.datasourceEnum
        Dim ScenDatA1 As Integer
        Dim ScenDatA2 As Integer
        Dim ICol As Integer
        Dim IPos As Integer
        Dim ILine As Integer
        Dim ReadString As String
        Dim WriteString As String
        Dim MainDatA1 As Integer
        Dim MainDatA2 As Integer
        Dim ScenDatE2 As GlobalMod.datasourceEnum
        Dim MainString As String
        Dim TestString As String
        Dim MainTestString As String
        Dim NumFields As Integer
        Dim IsChanged As Boolean
        Dim ICmp As Integer

        ' In EXE_Mode a runtime error skips the failing statement and execution continues, so a
        ' record may keep a name with a missing or stale value; outside EXE_Mode errors propagate
        ' to the caller.
        If EXE_Mode Then On Error Resume Next

            'Test to see if we need a full template
        IsFullVRLineNeeded = False
        ' Any one of the three conditions makes every keyword except the color maps be written
        ' whatever the parent holds; with none of them only differences from mvarParentVRData are
        ' written.
        If COMPDATA.ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then
            'This is the base scenario
            IsFullVRLineNeeded = True
        ElseIf ForceFullBuild = True Then
            IsFullVRLineNeeded = True
        ElseIf Me.DisconnectedFlag = True Then
            IsFullVRLineNeeded = True
        End If

        ' ScenDatA1 must be 1 before the field loop hands it to GetStringData.
        ScenDatA1 = 1
        ' The same builder is applied to the parent data below, so both strings come from one
        ' routine and can be walked field by field in step.
        ReadString = Me.BuildFullVRShowString(ScenarioVRData)

        If IsFullVRLineNeeded Then
            'If we need the full line go directly to building the strings
            WriteString = ReadString
        Else
            'Otherwise need to compare the readstring with the MainString to eliminate the VR options that aren't needed.
            MainDatA1 = 1
            MainString = Me.BuildFullVRShowString(mvarParentVRData)

            'Now I need to go through the strings field by field and eliminate fields that are the same in both
            NumFields = 16
            WriteString = ""
            IPos = 0
            For ICol = 1 To NumFields
                ' Each pass reads the next field from the scenario string and from the parent
                ' string, and CompareDataString adds the outcome for that pair to WriteString.
                GetStringData(ReadString, ScenDatA1, IPos, TestString, ScenDatA2, True)
                GetStringData(MainString, MainDatA1, IPos, MainTestString, MainDatA2, True)
                CompareDataString(2, WriteString, TestString, MainTestString, ScenDatE1, ScenDatE2, ScenDatA2, MainDatA2, 0)
                ' This adjustment is made only once, after the first field has been added, and
                ' never on later passes.
                If ICol = 1 Then
                    WriteString = RightX(WriteString, 1)
                End If
            Next ICol

            ' ScenDatA1 was passed to GetStringData in every pass, so it is set back to 1 before
            ' AreAllFieldsNull uses it.
            ScenDatA1 = 1
            ' When no field differs from the parent, the string is emptied so that the length test
            ' below writes no VRShowOptions record.
            If AreAllFieldsNull(WriteString, ScenDatA1) = True Then
                WriteString = ""
            End If

        End If

        ' An empty string means there are no show options to record. In full mode the complete
        ' string is written unless it is itself empty.
        If Len(WriteString) > 0 Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRShowOptions"
            mvarVRDataLine(ILine) = WriteString
        End If

        ' AutoRefresh is written when it differs from the parent or when a full record is needed,
        ' like the keywords that follow.
        If ScenarioVRData.AutoRefresh <> mvarParentVRData.AutoRefresh Or IsFullVRLineNeeded Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "AutoRefresh"
            ' CDecimalWrite wraps the values that are written as decimals here (refresh, font
            ' sizes, color map values, positions); whole counts such as Digits go through ToSTR
            ' alone.
            mvarVRDataLine(ILine) = CDecimalWrite(ToSTR(ScenarioVRData.AutoRefresh))
        End If

        If ScenarioVRData.Digits <> mvarParentVRData.Digits Or IsFullVRLineNeeded Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRNumDigits"
            mvarVRDataLine(ILine) = ToSTR(ScenarioVRData.Digits)
        End If

        ' A change of font name writes only VRFont; size and style changes are tracked by the
        ' separate VRFontStyle record below.
        If ScenarioVRData.Font.Name <> mvarParentVRData.Font.Name Or IsFullVRLineNeeded Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRFont"
            mvarVRDataLine(ILine) = ScenarioVRData.Font.Name
        End If

        ' A change in any one of size, bold or italic rewrites all three together as
        ' "size,bold,italic"; for example, a bold-only change with size 10 and italic off writes
        ' all three values.
        If ScenarioVRData.Font.Size <> mvarParentVRData.Font.Size Or ScenarioVRData.Font.Bold <> mvarParentVRData.Font.Bold Or ScenarioVRData.Font.Italic <> mvarParentVRData.Font.Italic Or IsFullVRLineNeeded Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRFontStyle"
            mvarVRDataLine(ILine) = CDecimalWrite(ToSTR(ScenarioVRData.Font.Size)) & "," & ToSTR(ScenarioVRData.Font.Bold) & "," & ToSTR(ScenarioVRData.Font.Italic)
        End If

        If ScenarioVRData.TitleFont.Name <> mvarParentVRData.TitleFont.Name Or IsFullVRLineNeeded Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRTitleFont"
            mvarVRDataLine(ILine) = ScenarioVRData.TitleFont.Name
        End If

        If ScenarioVRData.TitleFont.Size <> mvarParentVRData.TitleFont.Size Or ScenarioVRData.TitleFont.Bold <> mvarParentVRData.TitleFont.Bold Or ScenarioVRData.TitleFont.Italic <> mvarParentVRData.TitleFont.Italic Or IsFullVRLineNeeded Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRTitleFontStyle"
            mvarVRDataLine(ILine) = CDecimalWrite(ToSTR(ScenarioVRData.TitleFont.Size)) & "," & ToSTR(ScenarioVRData.TitleFont.Bold) & "," & ToSTR(ScenarioVRData.TitleFont.Italic)
        End If

        If ScenarioVRData.LegendFont.Name <> mvarParentVRData.LegendFont.Name Or IsFullVRLineNeeded Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRLegendFont"
            mvarVRDataLine(ILine) = ScenarioVRData.LegendFont.Name
        End If

        If ScenarioVRData.LegendFont.Size <> mvarParentVRData.LegendFont.Size Or ScenarioVRData.LegendFont.Bold <> mvarParentVRData.LegendFont.Bold Or ScenarioVRData.LegendFont.Italic <> mvarParentVRData.LegendFont.Italic Or IsFullVRLineNeeded Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRLegendFontStyle"
            mvarVRDataLine(ILine) = CDecimalWrite(ToSTR(ScenarioVRData.LegendFont.Size)) & "," & ToSTR(ScenarioVRData.LegendFont.Bold) & "," & ToSTR(ScenarioVRData.LegendFont.Italic)
        End If

        ' VRColorMapOptions is compared as a single value, apart from the per-map records that
        ' follow.
        If ScenarioVRData.VRColorMapOptions <> mvarParentVRData.VRColorMapOptions Or IsFullVRLineNeeded Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRColorMapOptions"
            mvarVRDataLine(ILine) = ToSTR(ScenarioVRData.VRColorMapOptions)
        End If

        ' The body runs before the test, so maps 0 and 1 are each checked once. The map index is
        ' appended to each keyword, giving for example VRNumColorMaps0 and VRNumColorMaps1.
        ICmp = 0
        Do
            ' The six records for a map are written only when HasVRColorMapChanged finds a
            ' difference from the parent for that map; IsFullVRLineNeeded is not consulted here.
            If HasVRColorMapChanged(ICmp) = True Then
                ILine = ILine + 1
                ReDim Preserve mvarVRDataName(ILine)
                ReDim Preserve mvarVRDataLine(ILine)
                mvarVRDataName(ILine) = "VRNumColorMaps" & ToSTR(ICmp)
                mvarVRDataLine(ILine) = ToSTR(ScenarioVRData.VRColorMaps(ICmp))

                ILine = ILine + 1
                ReDim Preserve mvarVRDataName(ILine)
                ReDim Preserve mvarVRDataLine(ILine)
                mvarVRDataName(ILine) = "VRColorMapParam" & ToSTR(ICmp)
                ' The parameter and its units share one record and are separated by a comma and a
                ' space.
                mvarVRDataLine(ILine) = ScenarioVRData.VRColorMapParam(ICmp) & ", " & ScenarioVRData.VRColorMapUnits(ICmp)

                ILine = ILine + 1
                ReDim Preserve mvarVRDataName(ILine)
                ReDim Preserve mvarVRDataLine(ILine)
                mvarVRDataName(ILine) = "VRColorMapAbsolute" & ToSTR(ICmp)
                mvarVRDataLine(ILine) = ToSTR(ScenarioVRData.VRColorMapAbs(ICmp))

                ILine = ILine + 1
                ReDim Preserve mvarVRDataName(ILine)
                ReDim Preserve mvarVRDataLine(ILine)
                mvarVRDataName(ILine) = "VRColorMapValue" & ToSTR(ICmp)
                ReadString = ""
                ' Entries 1 to N-1 each get a trailing comma and entry N is added without one, so
                ' N = 3 gives "v1,v2,v3". The same pattern builds the operation and color lists
                ' below.
                For IPos = 1 To ScenarioVRData.VRColorMaps(ICmp) - 1
                    ReadString = ReadString & CDecimalWrite(ToSTR(ScenarioVRData.VRColorMapValue(ICmp, IPos))) & ","
                Next IPos
                ReadString = ReadString & CDecimalWrite(ToSTR(ScenarioVRData.VRColorMapValue(ICmp, ScenarioVRData.VRColorMaps(ICmp))))
                mvarVRDataLine(ILine) = ReadString

                ILine = ILine + 1
                ReDim Preserve mvarVRDataName(ILine)
                ReDim Preserve mvarVRDataLine(ILine)
                mvarVRDataName(ILine) = "VRColorMapOperation" & ToSTR(ICmp)
                ReadString = ""
                For IPos = 1 To ScenarioVRData.VRColorMaps(ICmp) - 1
                    ReadString = ReadString & ToSTR(ScenarioVRData.VRColorMapOper(ICmp, IPos)) & ","
                Next IPos
                ReadString = ReadString & ToSTR(ScenarioVRData.VRColorMapOper(ICmp, ScenarioVRData.VRColorMaps(ICmp)))
                mvarVRDataLine(ILine) = ReadString

                ILine = ILine + 1
                ReDim Preserve mvarVRDataName(ILine)
                ReDim Preserve mvarVRDataLine(ILine)
                mvarVRDataName(ILine) = "VRColorMapColor" & ToSTR(ICmp)
                ReadString = ""
                For IPos = 1 To ScenarioVRData.VRColorMaps(ICmp) - 1
                    ReadString = ReadString & ToSTR(ScenarioVRData.VRColorMapColor(ICmp, IPos)) & ","
                Next IPos
                ReadString = ReadString & ToSTR(ScenarioVRData.VRColorMapColor(ICmp, ScenarioVRData.VRColorMaps(ICmp)))
                mvarVRDataLine(ILine) = ReadString

            End If
            ICmp = ICmp + 1
        Loop While ICmp <= 1

        ' Index 1 of the filter and parameter arrays holds the output settings; index 0, handled
        ' further down, holds the input settings.
        If ScenarioVRData.VRParamFilter(1) <> mvarParentVRData.VRParamFilter(1) Or IsFullVRLineNeeded Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VROutputFilter"
            mvarVRDataLine(ILine) = ToSTR(ScenarioVRData.VRParamFilter(1))
        End If

        IsChanged = False
        ' A different parameter count, or a full build, marks the pipe output as changed straight
        ' away. Only when the counts match are the entries compared one by one, and the loop stops
        ' at the first difference.
        If ScenarioVRData.NumPipeParams(1) <> mvarParentVRData.NumPipeParams(1) Or IsFullVRLineNeeded Then
            IsChanged = True
        Else
            For ICol = 1 To ScenarioVRData.NumPipeParams(1)
                If ScenarioVRData.PipeParameters(1, ICol) <> mvarParentVRData.PipeParameters(1, ICol) Then
                    IsChanged = True
                    Exit For
                End If

                If ScenarioVRData.PipeUnits(1, ICol) <> mvarParentVRData.PipeUnits(1, ICol) Then
                    IsChanged = True
                    Exit For
                End If
            Next ICol
        End If

        ' Two records are written, each starting with the count; with two parameters 5 and 7 the
        ' first line is "2,5,7" and the units line follows the same layout.
        If IsChanged = True Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRPipeOutput"
            ReadString = ToSTR(ScenarioVRData.NumPipeParams(1))
            For ICol = 1 To ScenarioVRData.NumPipeParams(1)
                ReadString = ReadString & "," & ToSTR(ScenarioVRData.PipeParameters(1, ICol))
            Next ICol
            mvarVRDataLine(ILine) = ReadString

            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRPipeOutputUnits"
            ReadString = ToSTR(ScenarioVRData.NumPipeParams(1))
            For ICol = 1 To ScenarioVRData.NumPipeParams(1)
                ReadString = ReadString & "," & ScenarioVRData.PipeUnits(1, ICol)
            Next ICol
            mvarVRDataLine(ILine) = ReadString
        End If

        IsChanged = False
        ' Junction output uses the same rule as pipe output: a count mismatch or a full build
        ' marks a change, and otherwise parameters and units are compared entry by entry.
        If ScenarioVRData.NumJctParams(1) <> mvarParentVRData.NumJctParams(1) Or IsFullVRLineNeeded Then
            IsChanged = True
        Else
            For ICol = 1 To ScenarioVRData.NumJctParams(1)
                If ScenarioVRData.JctParameters(1, ICol) <> mvarParentVRData.JctParameters(1, ICol) Then
                    IsChanged = True
                    Exit For
                End If

                If ScenarioVRData.JctUnits(1, ICol) <> mvarParentVRData.JctUnits(1, ICol) Then
                    IsChanged = True
                    Exit For
                End If
            Next ICol
        End If

        If IsChanged = True Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRJctOutput"
            ReadString = ToSTR(ScenarioVRData.NumJctParams(1))
            For ICol = 1 To ScenarioVRData.NumJctParams(1)
                ReadString = ReadString & "," & ToSTR(ScenarioVRData.JctParameters(1, ICol))
            Next ICol
            mvarVRDataLine(ILine) = ReadString

            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRJctOutputUnits"
            ReadString = ToSTR(ScenarioVRData.NumJctParams(1))
            For ICol = 1 To ScenarioVRData.NumJctParams(1)
                ReadString = ReadString & "," & ScenarioVRData.JctUnits(1, ICol)
            Next ICol
            mvarVRDataLine(ILine) = ReadString
        End If

        'Now the input data
        If ScenarioVRData.VRParamFilter(0) <> mvarParentVRData.VRParamFilter(0) Or IsFullVRLineNeeded Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRInputFilter"
            mvarVRDataLine(ILine) = ToSTR(ScenarioVRData.VRParamFilter(0))
        End If

        ' For input only the parameter ids are compared; units are not checked and no units record
        ' is written for pipe or junction input.
        IsChanged = False
        If ScenarioVRData.NumPipeParams(0) <> mvarParentVRData.NumPipeParams(0) Or IsFullVRLineNeeded Then
            IsChanged = True
        Else
            For ICol = 1 To ScenarioVRData.NumPipeParams(0)
                If ScenarioVRData.PipeParameters(0, ICol) <> mvarParentVRData.PipeParameters(0, ICol) Then
                    IsChanged = True
                    Exit For
                End If
            Next ICol
        End If

        If IsChanged = True Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRPipeInput"
            ReadString = ToSTR(ScenarioVRData.NumPipeParams(0))
            For ICol = 1 To ScenarioVRData.NumPipeParams(0)
                ReadString = ReadString & "," & ToSTR(ScenarioVRData.PipeParameters(0, ICol))
            Next ICol
            mvarVRDataLine(ILine) = ReadString
        End If

        IsChanged = False
        ' Junction input follows the pipe input rule: a count mismatch or a full build, or else
        ' the first differing parameter id.
        If ScenarioVRData.NumJctParams(0) <> mvarParentVRData.NumJctParams(0) Or IsFullVRLineNeeded Then
            IsChanged = True
        Else
            For ICol = 1 To ScenarioVRData.NumJctParams(0)
                If ScenarioVRData.JctParameters(0, ICol) <> mvarParentVRData.JctParameters(0, ICol) Then
                    IsChanged = True
                    Exit For
                End If
            Next ICol
        End If

        If IsChanged = True Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRJctInput"
            ReadString = ToSTR(ScenarioVRData.NumJctParams(0))
            For ICol = 1 To ScenarioVRData.NumJctParams(0)
                ReadString = ReadString & "," & ToSTR(ScenarioVRData.JctParameters(0, ICol))
            Next ICol
            mvarVRDataLine(ILine) = ReadString
        End If

        'Added VRTitleX and VRTitleY and VRLegendX and VRLegendY
        If ScenarioVRData.VRTitleX <> mvarParentVRData.VRTitleX Or ScenarioVRData.VRTitleY <> mvarParentVRData.VRTitleY Or IsFullVRLineNeeded Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRTitleLocation"
            mvarVRDataLine(ILine) = CDecimalWrite(ToSTR(ScenarioVRData.VRTitleX)) & "," & CDecimalWrite(ToSTR(ScenarioVRData.VRTitleY))
        End If

        If ScenarioVRData.VRLegendX <> mvarParentVRData.VRLegendX Or ScenarioVRData.VRLegendY <> mvarParentVRData.VRLegendY Or IsFullVRLineNeeded Then
            ILine = ILine + 1
            ReDim Preserve mvarVRDataName(ILine)
            ReDim Preserve mvarVRDataLine(ILine)
            mvarVRDataName(ILine) = "VRLegendLocation"
            mvarVRDataLine(ILine) = CDecimalWrite(ToSTR(ScenarioVRData.VRLegendX)) & "," & CDecimalWrite(ToSTR(ScenarioVRData.VRLegendY))
        End If
        ' mvarNumVRLines tells later readers how many entries of the name and value arrays were
        ' filled by this call.
        mvarNumVRLines = ILine
    End Sub
    ''' <summary>
    ''' Returns True as soon as any field of map imap differs between ScenarioVRData and
    ''' mvarParentVRData. The entry count, parameter, units and absolute flag are tested first, and
    ''' then each entry's value, color and operation.
    ''' </summary>
    Private Function HasVRColorMapChanged(ByRef imap As Integer) As Boolean

        '  Needs to test if one of the color map fields has changed
        Dim bRetVal As Boolean = False

        If ScenarioVRData.VRColorMaps(imap) <> mvarParentVRData.VRColorMaps(imap) Then
            bRetVal = True
        ElseIf ScenarioVRData.VRColorMapParam(imap) <> mvarParentVRData.VRColorMapParam(imap) Then
            bRetVal = True
        ElseIf ScenarioVRData.VRColorMapUnits(imap) <> mvarParentVRData.VRColorMapUnits(imap) Then
            bRetVal = True
        ElseIf ScenarioVRData.VRColorMapAbs(imap) <> mvarParentVRData.VRColorMapAbs(imap) Then
            bRetVal = True
        Else
            Dim i As Integer
            ' This loop is reached only when both counts are equal, so using the scenario's count
            ' covers the parent's entries as well; the first differing value, color or operation
            ' ends it.
            For i = 1 To ScenarioVRData.VRColorMaps(imap)
                If ScenarioVRData.VRColorMapValue(imap, i) <> mvarParentVRData.VRColorMapValue(imap, i) Then
                    bRetVal = True
                    Exit For
                End If
                If ScenarioVRData.VRColorMapColor(imap, i) <> mvarParentVRData.VRColorMapColor(imap, i) Then
                    bRetVal = True
                    Exit For
                End If
                If ScenarioVRData.VRColorMapOper(imap, i) <> mvarParentVRData.VRColorMapOper(imap, i) Then
                    bRetVal = True
                    Exit For
                End If
            Next i

        End If

        ' False is returned only when every tested field matches, including all entries from 1 to
        ' the map's count.
        Return bRetVal

    End Function

End Class
