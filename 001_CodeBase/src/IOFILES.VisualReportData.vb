' Reads saved display and preference settings into in-memory structures, and with Option Compare
' Text all string comparisons in the module ignore case. BuildVRControlData pulls visual report
' options one heading at a time through GetInputLine and applies each value only when its heading
' is found, so anything missing keeps whatever LocalVRDataUDT already held. The two INI readers
' open INI_FileName, seek a bracketed section with LoadHeadingData, then hand the open input to a
' section reader. They fall back to built-in defaults with a warning only when reading stopped
' before end of file. ProjectPathNameNoExt gives the project path without its .aro part so callers
' can add their own suffix.
Option Compare Text
Imports System.Math
Imports System.IO
Imports CodeBase.GlobalMod
Imports CodeBase.READMOD
Imports CodeBase.CommonStrings
Imports CodeBase.CommonNumbers
Imports CodeBase.COMPDATA
Imports CodeBase.GRAPHICS
Partial Module IOFILES
	
    ''' <summary>
    ''' Returns ProjectPathName cut at its .aro extension, or unchanged when no such text appears.
    ''' </summary>
    Public Function ProjectPathNameNoExt() As String
        
		Dim LocalAROStr As String
		Dim I As Integer
		
        LocalAROStr = ProjectPathName

        'strip off .aro extension
        'it will be added where needed
        I = InStr(LocalAROStr, ".aro", CompareMethod.Text)
        ' InStr finds the first ".aro" in any letter case, so "Models\Plant.ARO" gives position 13
        ' and the result is the first 12 characters, "Models\Plant".
        If I > 0 Then
            ProjectPathNameNoExt = Left(LocalAROStr, I - 1)
        Else
            ProjectPathNameNoExt = LocalAROStr
        End If
        

    End Function
	
    ''' <summary>
    ''' Fills LocalVRDataUDT from headed input lines in a fixed order: show options, refresh,
    ''' digits, three fonts, two color maps, filters, pipe and junction parameter lists, and title
    ''' and legend positions. ErrLocation names the step being read; it is cleared only when the sub
    ''' runs to its end, so an early exit leaves it naming the section that failed. When
    ''' ParentShowDataInfo is not empty, the show options are merged with it before use.
    ''' </summary>
    Public Sub BuildVRControlData(ByRef ScenarioIndex As Integer, ByRef LocalVRDataUDT As VisualPrefInfo, ByRef ParentShowDataInfo As String, ByRef ErrLocation As String)
        
		Dim LVRData, LocalStr As String
		Dim TempVersion As String
		Dim units As String
		Dim FontName As String
		Dim I, J, K, Len1 As Integer
		Dim Start1, Start2, Delta1, Delta2 As Integer
		Dim NumParamInputs As Integer
		Dim NumOptions As Integer
		Dim ParamIndices As datasourceEnum
		Dim NumIndices, NumUnits As Integer
		Dim Unit As String
		Dim IndexArray(100) As Integer
		Dim ParamInputs(100) As String
		Dim ParENDI, Pptr, Uptr As Integer
		Dim UnitArray(100) As String
		Dim NullValue, NumRanges As Integer
		Dim Ival, FontStyle As Integer
		Dim Rval As Single
		Dim sepChar As Integer
		Dim ErrCode, LineCount, LVRShowEXIndex, FoundHeading As Integer
		Dim DataIndex As datasourceEnum
		Dim EXE_Active As Integer
        Dim CompareString, OptString, OptString2, ParentString As String
		Dim CompareResults As Integer
		Dim Response As Object
		Dim DefaultUnitsFlag As Boolean
		Dim LoadClosedDefaults As Boolean
		Dim LocalIValArray(,) As Integer
		Dim LocalsValArray() As Single
		Dim LocalVRLegendOne() As Single
		Dim LocalVRLegendTwo() As Single
		Dim LocalVRLegendThree() As Single
		Dim LocalIValArray2() As Integer
		Dim LocalIValArray3() As Integer
		Dim LocalLValArray() As Integer
		Dim ValidData As Boolean
		
        ' In EXE_Mode any run-time error skips to the next statement instead of stopping the read,
        ' so later headings are still processed.
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' The early exits after missing headings test EXE_Active, so they take effect only when it
        ' is nonzero; while it is 0 a missing heading just leaves that setting alone.
        EXE_Active = 0
        sepChar = 0
        FoundHeading = 0
        ErrLocation = "Building Visual Report Control Data"

        'read VRShowData
        GetInputLine("VRShowOptions", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then
            Exit Sub
        End If
        If FoundHeading > 0 Then
            ' With parent data, both strings are walked field by field for 16 fields, and
            ' CompareDataString builds CompareString from each pair of fields instead of taking
            ' LVRData directly.
            If Len(ParentShowDataInfo) > 0 Then
                Start1 = 1
                LocalStr = LVRData
                Start2 = 1
                ParentString = ParentShowDataInfo
                NumOptions = 16
                CompareString = ""
                sepChar = 0
                For J = 1 To NumOptions
                    Call GetStringData(LocalStr, Start1, sepChar, OptString, Len1, True)
                    Call GetStringData(ParentString, Start2, sepChar, OptString2, NullValue, True)
                    Call CommonStrings.CompareDataString(1, CompareString, OptString, OptString2, DataIndex, ParamIndices, Len1, NullValue, 0)
                    If J = 1 Then CompareString = CommonStrings.RightX(CompareString, 1)
                Next J
            Else
                CompareString = LVRData
            End If
            NumRanges = -1
            ErrLocation = "Visual Report Show Options"
            ' Positions 5 to 11 of the parsed list map one to one onto display flags, and
            ' positions 1 to 4 are not applied. The later checks against 15 and 16 use the
            ' NumRanges value left after this call.
            Call GetIntArray(CompareString, 1, NumRanges, IndexArray, Len1, ErrLocation, False)
            ' A nonzero Len1 from the array reader marks a parse failure and ends the whole read
            ' here.
            If Len1 > 0 Then Exit Sub
            'NOTE since this data is not used in Solution Control Preferences
            'indexes do not have to match
            LocalVRDataUDT.ShowTitle = IndexArray(5)
            LocalVRDataUDT.ShowFilename = IndexArray(6)
            LocalVRDataUDT.ShowComment = IndexArray(7)
            LocalVRDataUDT.ShowUnits = IndexArray(8)
            LocalVRDataUDT.ShowOnFirstPipe = IndexArray(9)
            LocalVRDataUDT.UseClosedSymbols = IndexArray(10)
            LocalVRDataUDT.UseClosedStyle = IndexArray(11)
            ' Options 12 to 15 are applied only when at least 15 values were read, and option 16
            ' only when at least 16 were read.
            If NumRanges >= 15 Then
                LocalVRDataUDT.ShowBackgroundPicture = IndexArray(12)
                LocalVRDataUDT.ShowGrid = IndexArray(13)
                LocalVRDataUDT.ShowScenarioName = IndexArray(14)
                LocalVRDataUDT.ShowTime = IndexArray(15)
            End If
            If NumRanges >= 16 Then LocalVRDataUDT.VRShowLinkedPipes = IndexArray(16)
        End If
		
        'read VRAutoRefresh
        Call GetInputLine("AutoRefresh", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then
            Exit Sub
        End If
        If FoundHeading > 0 Then LocalVRDataUDT.AutoRefresh = CommonNumbers.CInteger(LVRData, False)
		
        'read VRNumDigits
        Call GetInputLine("VRNumDigits", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then
            Exit Sub
        End If
        If FoundHeading > 0 Then LocalVRDataUDT.Digits = CommonNumbers.CInteger(LVRData, False)

        'read VRFont
        Call GetInputLine("VRFont", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then
            Exit Sub
        End If
        ' FontName is reset so the style line below is applied only when a font name was actually
        ' read.
        FontName = ""
        If FoundHeading > 0 Then FontName = LVRData
		
        'read VRFontSize
        Call GetInputLine("VRFontStyle", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then
            Exit Sub
        End If
        ' The style line holds a size and then bold and italic flags. For values 10, 1 and 0 a new
        ' 10-point font of FontName is made, bold is set and italic cleared. A size of 0 or less
        ' keeps the existing Font and changes only its style.
        If FoundHeading > 0 And FontName.Length > 0 Then
            ErrLocation = "Visual Report Font Style"
            Start1 = 1
            Call GetSingleData(LVRData, Start1, sepChar, Rval, Len1)
            If Rval > 0 Then LocalVRDataUDT.Font = New System.Drawing.Font(FontName, Rval)
            Call GetIntegerData(LVRData, Start1, sepChar, Ival, Len1)
            ' Each flag rebuilds the font from the current one: 0 masks the style bit off and any
            ' other value ORs it on, leaving other style bits as they were.
            LocalVRDataUDT.Font = New System.Drawing.Font(LocalVRDataUDT.Font, CInt(IIf(Ival = 0, LocalVRDataUDT.Font.Style And Not System.Drawing.FontStyle.Bold, LocalVRDataUDT.Font.Style Or System.Drawing.FontStyle.Bold)))
            Call GetIntegerData(LVRData, Start1, sepChar, Ival, Len1)
            LocalVRDataUDT.Font = New System.Drawing.Font(LocalVRDataUDT.Font, CInt(IIf(Ival = 0, LocalVRDataUDT.Font.Style And Not System.Drawing.FontStyle.Italic, LocalVRDataUDT.Font.Style Or System.Drawing.FontStyle.Italic)))
        End If

        'read VRTitleFont
        Call GetInputLine("VRTitleFont", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then Exit Sub
        ' FontName is not reset here, so if VRTitleFont is absent the title style line is applied
        ' with the name kept from VRFont.
        If FoundHeading > 0 Then FontName = LVRData

        'read VRTitleFontStyle
        Call GetInputLine("VRTitleFontStyle", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then Exit Sub
        ' The size, bold and italic values are handled as for the main font, but the result goes
        ' to TitleFont.
        If FoundHeading > 0 And FontName.Length > 0 Then
            ErrLocation = "Visual Report Title Font Style"
            Start1 = 1
            Call GetSingleData(LVRData, Start1, sepChar, Rval, Len1)
            If Rval > 0 Then LocalVRDataUDT.TitleFont = New System.Drawing.Font(FontName, Rval)
            Call GetIntegerData(LVRData, Start1, sepChar, Ival, Len1)
            LocalVRDataUDT.TitleFont = New System.Drawing.Font(LocalVRDataUDT.TitleFont, CInt(IIf(Ival = 0, LocalVRDataUDT.TitleFont.Style And Not System.Drawing.FontStyle.Bold, LocalVRDataUDT.TitleFont.Style Or System.Drawing.FontStyle.Bold)))
            Call GetIntegerData(LVRData, Start1, sepChar, Ival, Len1)
            LocalVRDataUDT.TitleFont = New System.Drawing.Font(LocalVRDataUDT.TitleFont, CInt(IIf(Ival = 0, LocalVRDataUDT.TitleFont.Style And Not System.Drawing.FontStyle.Italic, LocalVRDataUDT.TitleFont.Style Or System.Drawing.FontStyle.Italic)))
        End If

        'read VRLegendFont
        Call GetInputLine("VRLegendFont", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then Exit Sub
        If FoundHeading > 0 Then FontName = LVRData

        'read VRLegendFontStyle
        Call GetInputLine("VRLegendFontStyle", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then Exit Sub
        ' The size, bold and italic values are handled as for the main font, but the result goes
        ' to LegendFont, with the same carry-over of FontName.
        If FoundHeading > 0 And FontName.Length > 0 Then
            ErrLocation = "Visual Report Legend Font Style"
            Start1 = 1
            Call GetSingleData(LVRData, Start1, sepChar, Rval, Len1)
            If Rval > 0 Then LocalVRDataUDT.LegendFont = New System.Drawing.Font(FontName, Rval)
            Call GetIntegerData(LVRData, Start1, sepChar, Ival, Len1)
            LocalVRDataUDT.LegendFont = New System.Drawing.Font(LocalVRDataUDT.LegendFont, CInt(IIf(Ival = 0, LocalVRDataUDT.LegendFont.Style And Not System.Drawing.FontStyle.Bold, LocalVRDataUDT.LegendFont.Style Or System.Drawing.FontStyle.Bold)))
            Call GetIntegerData(LVRData, Start1, sepChar, Ival, Len1)
            LocalVRDataUDT.LegendFont = New System.Drawing.Font(LocalVRDataUDT.LegendFont, CInt(IIf(Ival = 0, LocalVRDataUDT.LegendFont.Style And Not System.Drawing.FontStyle.Italic, LocalVRDataUDT.LegendFont.Style Or System.Drawing.FontStyle.Italic)))
        End If

        'read VRColorMapOptions
        Call GetInputLine("VRColorMapOptions", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then
            Exit Sub
        End If
        If FoundHeading > 0 Then LocalVRDataUDT.VRColorMapOptions = CommonNumbers.CInteger(LVRData, False)

        'read NumberColorMaps(i)
        For I = 0 To 1
            ' Two color maps, 0 and 1, are read. Each has its own count heading and then
            ' parameter, absolute flag, values, operators and colors headings with the map number
            ' appended.
            OptString = "VRNumColorMaps" + ToSTR(I)
            Call GetInputLine(OptString, FoundHeading, LVRData, ErrLocation)
            If FoundHeading > 0 Then
                ErrLocation = OptString
                LocalVRDataUDT.VRColorMaps(I) = CommonNumbers.CInteger(LVRData, False)
            End If

            ' The arrays are sized to the largest count among maps 0, 1 and 2. If map 0 has 3
            ' ranges and map 1 has 5, the first pass may size to 3 and the second pass grows to 5.
            NumRanges = CommonNumbers.Maximum(LocalVRDataUDT.VRColorMaps(0), LocalVRDataUDT.VRColorMaps(1))
            NumRanges = CommonNumbers.Maximum(NumRanges, LocalVRDataUDT.VRColorMaps(2))
            ' At least one column is kept so the arrays exist even when no map has any ranges.
            If NumRanges < 1 Then NumRanges = 1

            'resize colorrange arrays
            ReDim Preserve LocalVRDataUDT.VRColorMapValue(2, NumRanges)
            ' Preserve keeps values already stored, which is only allowed because the first
            ' dimension stays 2 and only the range count changes.
            ReDim Preserve LocalVRDataUDT.VRColorMapOper(2, NumRanges)
            ReDim Preserve LocalVRDataUDT.VRColorMapColor(2, NumRanges)

            ' A map with a count of 0 or less skips all of its detail headings, and its earlier
            ' detail values stay as they were.
            If LocalVRDataUDT.VRColorMaps(I) > 0 Then
                'read ColorRangeParam
                OptString = "VRColorMapParam" + ToSTR(I)
                Call GetInputLine(OptString, FoundHeading, LVRData, ErrLocation)
                If FoundHeading = 0 And EXE_Active Then Exit Sub
                If FoundHeading > 0 Then
                    ErrLocation = OptString
                    ' The parameter line carries a value and a unit. The value is stored as an
                    ' integer through CInt, which rounds halves to even, so 2.5 gives 2. A
                    ' non-empty ErrLocation after the split means the line failed and ends the
                    ' read.
                    Call SplitValueAndUnits(LVRData, Rval, LocalVRDataUDT.VRColorMapUnits(I), ErrLocation)
                    LocalVRDataUDT.VRColorMapParam(I) = CInt(Rval)
                    If Len(ErrLocation) > 0 Then Exit Sub
                End If

                'read VRColorMapAbs
                LocalVRDataUDT.VRColorMapAbs(I) = 0
                ' The absolute flag is reset to 0 first, so a missing heading means not absolute
                ' rather than a leftover value.
                OptString = "VRColorMapAbsolute" + ToSTR(I)
                Call GetInputLine(OptString, FoundHeading, LVRData, ErrLocation)
                If FoundHeading = 0 And EXE_Active Then
                    Exit Sub
                End If

                If FoundHeading > 0 Then
                    ErrLocation = OptString
                    LocalVRDataUDT.VRColorMapAbs(I) = CommonNumbers.CInteger(LVRData, False)
                End If

                'read ColorRangeValue
                OptString = "VRColorMapValue" + ToSTR(I)
                Call GetInputLine(OptString, FoundHeading, LVRData, ErrLocation)
                If FoundHeading = 0 And EXE_Active Then Exit Sub
                If FoundHeading > 0 Then
                    ' NumRanges now holds this map's own count, so only that many values are read,
                    ' into slots 1 to NumRanges of the column for map I.
                    NumRanges = LocalVRDataUDT.VRColorMaps(I)
                    ErrLocation = "Visual Report Color Map Values " + ToSTR(I)
                    ReDim LocalsValArray(NumRanges)
                    Call GetSingleArray(LVRData, 1, NumRanges, LocalsValArray, Len1, ErrLocation)
                    If Len1 > 0 Then Exit Sub
                    For J = 1 To NumRanges
                        LocalVRDataUDT.VRColorMapValue(I, J) = LocalsValArray(J)
                    Next J
                End If

                'read ColorRangeOperation
                OptString = "VRColorMapOperation" + ToSTR(I)
                Call GetInputLine(OptString, FoundHeading, LVRData, ErrLocation)
                If FoundHeading = 0 And EXE_Active Then Exit Sub
                If FoundHeading > 0 Then
                    NumRanges = LocalVRDataUDT.VRColorMaps(I)
                    ErrLocation = "Visual Report Color Map Operators" + ToSTR(I)
                    ' IndexArray is reused as scratch for the operator codes, and slots 1 to
                    ' NumRanges are copied into the map's operator row.
                    Call GetIntArray(LVRData, 1, NumRanges, IndexArray, Len1, ErrLocation, False)
                    If Len1 > 0 Then Exit Sub
                    For J = 1 To NumRanges
                        LocalVRDataUDT.VRColorMapOper(I, J) = IndexArray(J)
                    Next J
                End If

                'read ColorRangeColor
                OptString = "VRColorMapColor" + ToSTR(I)
                Call GetInputLine(OptString, FoundHeading, LVRData, ErrLocation)
                If FoundHeading = 0 And EXE_Active Then Exit Sub
                If FoundHeading > 0 Then
                    NumRanges = LocalVRDataUDT.VRColorMaps(I)
                    ErrLocation = "Visual Report Color Map Colors " + ToSTR(I)
                    ' Colors are read as integers into a fresh 1-based local array, then copied
                    ' into the map's color row.
                    ReDim LocalLValArray(NumRanges)
                    Call GetLongArray(LVRData, 1, NumRanges, LocalLValArray, Len1, ErrLocation)
                    If Len1 > 0 Then Exit Sub
                    For J = 1 To NumRanges
                        LocalVRDataUDT.VRColorMapColor(I, J) = LocalLValArray(J)
                    Next J
                End If
            End If
        Next I

        'read data selection filter
        Call GetInputLine("VROutputFilter", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then
            Exit Sub
        End If
        ' Slot 1 of VRParamFilter holds the output filter, and slot 0 is filled from VRInputFilter
        ' further down.
        If FoundHeading > 0 Then LocalVRDataUDT.VRParamFilter(1) = CommonNumbers.CInteger(LVRData, False)

        'BRANCH DATA
        'read pipe output data indexes
        Call GetInputLine("VRPipeOutput", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then
            Exit Sub
        End If

        ' The first list entry is the declared parameter count and the rest are parameter indexes.
        ' Invalid indexes are dropped and the valid ones are packed to the front. For 3, 5, 200,
        ' 7, the value 5 goes to slot 1, 200 is dropped, 7 goes to slot 2, and the count becomes
        ' 2.
        If FoundHeading > 0 Then
            NumRanges = -1
            ErrLocation = "Visual Report Pipe Output Data Order"
            Call GetIntArray(LVRData, 1, NumRanges, IndexArray, Len1, ErrLocation, False)
            If Len1 > 0 Then Exit Sub
            'get unit strings
            Call GetInputLine("VRPipeOutputUnits", FoundHeading, TempVersion, ErrLocation)
            ' Units fall back to "None" for every kept parameter when the units heading is missing
            ' or cannot be parsed.
            If FoundHeading = 0 Then
                DefaultUnitsFlag = True
            Else
                DefaultUnitsFlag = False
                Call GetStringArray(TempVersion, 1, NumRanges, UnitArray, Len1, ErrLocation)
                If Len1 > 0 Then DefaultUnitsFlag = True
            End If

            LocalVRDataUDT.NumPipeParams(1) = IndexArray(1)
            K = 0
            For J = 2 To NumRanges
                ' Pipe indexes must lie in 1 to 167 and have a DisplayStatus that is not negative;
                ' K counts the ones rejected so far.
                If IndexArray(J) < 1 Or IndexArray(J) > 167 Then
                    K = K + 1
                ElseIf PipeOutputParams(IndexArray(J)).DisplayStatus < 0 Then
                    K = K + 1
                Else
                    ' J - 1 - K is the next free slot after skipping rejects. The unit is taken
                    ' from the same position J of the units line, so units stay paired with their
                    ' index.
                    LocalVRDataUDT.PipeParameters(1, J - 1 - K) = IndexArray(J)
                    If DefaultUnitsFlag Then
                        LocalVRDataUDT.PipeUnits(1, J - 1 - K) = "None"
                    Else
                        LocalVRDataUDT.PipeUnits(1, J - 1 - K) = UnitArray(J)
                    End If
                End If
            Next J
            ' The declared count is reduced by the number rejected, so it matches the slots filled
            ' only if the declared count equalled the number of entries.
            If K > 0 Then LocalVRDataUDT.NumPipeParams(1) = LocalVRDataUDT.NumPipeParams(1) - K
        End If

        'read junction output data indexes
        Call GetInputLine("VRJctOutput", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then
            Exit Sub
        End If

        ' Junction lists follow the pipe rules, with the index range 1 to 66 checked against
        ' JctOutputParams.
        If FoundHeading > 0 Then
            NumRanges = -1
            ErrLocation = "Visual Report Junction Output Data Order"
            Call GetIntArray(LVRData, 1, NumRanges, IndexArray, Len1, ErrLocation, False)
            If Len1 > 0 Then Exit Sub
            'get unit strings
            Call GetInputLine("VRJctOutputUnits", FoundHeading, TempVersion, ErrLocation)
            If FoundHeading = 0 Then
                DefaultUnitsFlag = True
            Else
                DefaultUnitsFlag = False
                Call GetStringArray(TempVersion, 1, NumRanges, UnitArray, Len1, ErrLocation)
                If Len1 > 0 Then DefaultUnitsFlag = True
            End If
            LocalVRDataUDT.NumJctParams(1) = IndexArray(1)
            K = 0
            For J = 2 To NumRanges
                If IndexArray(J) < 1 Or IndexArray(J) > 66 Then
                    K = K + 1
                ElseIf COMPDATA.JctOutputParams(IndexArray(J)).DisplayStatus < 0 Then
                    K = K + 1
                Else
                    LocalVRDataUDT.JctParameters(1, J - 1 - K) = IndexArray(J)
                    If DefaultUnitsFlag Then
                        LocalVRDataUDT.JctUnits(1, J - 1 - K) = "None"
                    Else
                        LocalVRDataUDT.JctUnits(1, J - 1 - K) = UnitArray(J)
                    End If
                End If
            Next J
            If K > 0 Then LocalVRDataUDT.NumJctParams(1) = LocalVRDataUDT.NumJctParams(1) - K
        End If

        'read input data selection filter
        Call GetInputLine("VRInputFilter", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then
            Exit Sub
        End If

        If FoundHeading > 0 Then LocalVRDataUDT.VRParamFilter(0) = CommonNumbers.CInteger(LVRData, False)

        'read pipe input data indexes
        Call GetInputLine("VRPipeInput", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then
            Exit Sub
        End If

        ' Input lists are filtered and packed like the output lists, using the same parameter
        ' tables and range, but they carry no units.
        If FoundHeading > 0 Then
            NumRanges = -1
            ErrLocation = "Visual Report Pipe Output Data Order"
            Call GetIntArray(LVRData, 1, NumRanges, IndexArray, Len1, ErrLocation, False)
            If Len1 > 0 Then Exit Sub
            LocalVRDataUDT.NumPipeParams(0) = IndexArray(1)
            K = 0
            For J = 2 To NumRanges
                If IndexArray(J) < 1 Or IndexArray(J) > 167 Then
                    K = K + 1
                ElseIf PipeOutputParams(IndexArray(J)).DisplayStatus < 0 Then
                    K = K + 1
                Else
                    LocalVRDataUDT.PipeParameters(0, J - 1 - K) = IndexArray(J)
                End If
            Next J
            If K > 0 Then LocalVRDataUDT.NumPipeParams(0) = LocalVRDataUDT.NumPipeParams(0) - K
        End If

        'read junction input data indexes
        Call GetInputLine("VRJctInput", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then
            Exit Sub
        End If

        If FoundHeading > 0 Then
            NumRanges = -1
            ErrLocation = "Visual Report Junction Output Data Order"
            Call GetIntArray(LVRData, 1, NumRanges, IndexArray, Len1, ErrLocation, False)
            If Len1 > 0 Then Exit Sub
            LocalVRDataUDT.NumJctParams(0) = IndexArray(1)
            K = 0
            For J = 2 To NumRanges
                If IndexArray(J) < 1 Or IndexArray(J) > 66 Then
                    K = K + 1
                ElseIf COMPDATA.JctOutputParams(IndexArray(J)).DisplayStatus < 0 Then
                    K = K + 1
                Else
                    LocalVRDataUDT.JctParameters(0, J - 1 - K) = IndexArray(J)
                End If
            Next J
            If K > 0 Then LocalVRDataUDT.NumJctParams(0) = LocalVRDataUDT.NumJctParams(0) - K
        End If

        'read field label locations
        Call GetInputLine("VRTitleLocation", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then
            Exit Sub
        End If
        ' ReadXYValues fills both coordinates directly in LocalVRDataUDT. A non-empty ErrLocation
        ' afterward ends the read.
        If FoundHeading > 0 Then
            ErrLocation = "Visual Report Title Location"
            Call ReadXYValues(LVRData, LocalVRDataUDT.VRTitleX, LocalVRDataUDT.VRTitleY, ErrLocation)
            If Len(ErrLocation) > 0 Then Exit Sub
        End If
        Call GetInputLine("VRLegendLocation", FoundHeading, LVRData, ErrLocation)
        If FoundHeading = 0 And EXE_Active Then
            Exit Sub
        End If
        If FoundHeading > 0 Then
            ErrLocation = "Visual Report Legend Location"
            Call ReadXYValues(LVRData, LocalVRDataUDT.VRLegendX, LocalVRDataUDT.VRLegendY, ErrLocation)
            If Len(ErrLocation) > 0 Then Exit Sub
        End If
        ' Clearing ErrLocation on a full pass lets callers treat an empty string as success.
        If Not EXE_Active Then
            ErrLocation = ""
        End If
    End Sub

	''' <summary>
	''' Loads solution control preferences from the [Solution Preferences] section of INI_FileName
	''' into LocalUDT. The attribute stops the JIT from inlining or optimizing this method.
	''' </summary>
	<System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> _
    Public Sub Read_INI_SolutionPreferences(ByRef LocalUDT As COMPDATA.SolutionInfo)
		
		Dim Heading, LocationString, LVRData As String
		Dim UnitLabel, OkUnitString As String
		Dim default_Renamed As String
		Dim UnitSystemKey, CustomUnitKey As Integer
		Dim Location, FileNum, ErrCode, LineCount, Len1, FoundHeading As Integer
		Dim LoadDefaultsFlag, LoadClosedDefaultsFlag As Boolean
		Dim UnitLocation, ResponseInt, I, J As Integer
		Dim TempVersion, Response, ErrText As String
		Dim sepChar As Object

        Heading = "[Solution Preferences]"

        ErrText = "Opening " + INI_FileName
        ' FreeFile supplies an unused file number, and the file is opened shared for input so
        ' other readers are not blocked.
        FileNum = FreeFile()
        FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
		
        LoadDefaultsFlag = False
        LoadClosedDefaultsFlag = False
        ' LoadHeadingData positions the file after the heading and sets FoundHeading to nonzero
        ' when the heading exists.
        Call LoadHeadingData(FileNum, Heading, FoundHeading, LoadDefaultsFlag, LoadClosedDefaultsFlag)
        If FoundHeading <> 0 Then
            'heading was found
            ErrCode = 0
            Call ReadSolutionControlFromFile(LocalUDT, ErrText)
            ' The error branch needs both a message and a nonzero ErrCode; otherwise the file is
            ' closed and the sub exits with whatever the section reader stored.
            If Len(ErrText) > 0 And ErrCode Then
                GoTo ErrorMessage
            Else
                'close the file
                FileClose(FileNum)
                GoTo Exit_sub
            End If
        Else
            ErrText = "Can't find heading " + Heading
        End If
		
        'An error occured
        'If error was because of end of file reached
        'Then don't write error message
ErrorMessage: 
        ' When the failure came from reaching end of file, no message is shown and no defaults are
        ' loaded, so LocalUDT keeps its prior contents.
        If Not EOF(FileNum) Then
            Response = "Error reading " + INI_FileName + " custom solution control preferences. " + AFTAppName + " default solution control preferences were used."
            If Len(ErrText) > 0 Then
				Response = Response & vbCrLf & ErrText
			End If
            Call MsgBox(Response, MsgBoxStyle.Exclamation, AFTAppName)
            ' Defaults replace LocalUDT only after the warning has been shown.
            Call LoadSolutionCtrlPrefDefaults(LocalUDT)
		End If
		
        'close the file
        FileClose(FileNum)
Exit_sub: 

    End Sub

	''' <summary>
	''' Loads system data preferences from the [System Data Preferences] section of INI_FileName
	''' into LocalUDT, following the same open, seek, read and fall-back steps as the solution
	''' preferences reader.
	''' </summary>
	<System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining Or System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)> _
    Public Sub Read_INI_SystemDataPreferences(ByRef LocalUDT As COMPDATA.SystemProperties)
		
		Dim Heading, LocationString As String
		Dim UnitLabel, OkUnitString, Answer As String
		Dim default_Renamed As String
		Dim UnitSystemKey, CustomUnitKey As Integer
		Dim Location, FileNum, ErrCode, LineCount, Len1, FoundHeading As Integer
		Dim I, J, K, M, UnitLocation, ResponseInt As Integer
		Dim TempVersion, Response, ErrText As String
		Dim sepChar As Object
        Dim lLocalUDT As COMPDATA.SystemProperties
        
        Heading = "[System Data Preferences]"
		
        ErrText = "Opening " + INI_FileName
        FileNum = FreeFile()
        FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
		
        
		'Find Heading
        Call LoadHeadingData(FileNum, Heading, FoundHeading, False, False)
        ' The section reader fills LocalUDT in place. A non-empty ErrText routes to the warning
        ' only together with a nonzero ErrCode.
        If FoundHeading <> 0 Then
            'heading was found
            ErrCode = 0
            Call ReadSystemDataPrefFromFile(LocalUDT, ErrText)
            If Len(ErrText) > 0 And ErrCode Then
                GoTo ErrorMessage
            Else
                'close the file
                FileClose(FileNum)
                GoTo Exit_sub
            End If
        Else
            ErrText = "Can't find heading " + Heading
        End If
		
        'An error occured
        'If error was because of end of file reached
        'Then don't write error message
ErrorMessage: 
        ' The defaults are loaded only when the read stopped before end of file. A heading missing
        ' because the file ran out leaves LocalUDT unchanged.
        If Not EOF(FileNum) Then
            Response = "Error reading " + INI_FileName + " custom system data preferences. " + AFTAppName + " default system data preferences were used."
            If Len(ErrText) > 0 Then
				Response = Response & vbCrLf & ErrText
			End If
            Call MsgBox(Response, MsgBoxStyle.Exclamation, AFTAppName)
            Call LoadSystemDataATKFPrefDefaults(LocalUDT)
		End If
		
        'close the file
        FileClose(FileNum)
Exit_sub: 
	End Sub

    ''' <summary>
    ''' The sub takes no arguments and its body is empty, so calling it reads nothing and changes no
    ''' state.
    ''' </summary>
    Public Sub Read_INI_RuntimeEstimates()

    End Sub

End Module
