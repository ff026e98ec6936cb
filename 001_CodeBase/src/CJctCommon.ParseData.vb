Option Strict Off
Option Explicit On

Imports System.Text
Imports System.IO

Partial Friend Class CJctCommon

    ' Junction types (JctType numbers) read here; the last four are types this program does not have.
    Private Enum jctTypeEnum
        jctTypeValve = JunctionTypeEnum.VALVE
        jctTypeReliefValve = JunctionTypeEnum.RELIEF_VALVE
        jctTypeBlank = JunctionTypeEnum.MaxJctType + 1
        jctTypeLabeledIconOnly = JunctionTypeEnum.MaxJctType + 2
        jctTypeSectionValve = JunctionTypeEnum.MaxJctType + 3
        jctTypeSprinklerHead = JunctionTypeEnum.MaxJctType + 4
    End Enum

#Region "Public Methods and Properties"
    'This sub reads and modifies an ASCII data file read into memory as a single string
    Public Sub ParseData(ByRef DataString As String, Optional ByRef CommonJctDataOnly As Boolean = False, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0, Optional ByVal OrigJctType As Integer = -1)

        Dim TempLong As Long
        Dim OrigFileIsAnOlderAppVersion As Boolean
        Dim i As Integer
        Dim StartPosition As Integer
        Dim j As Integer
        Dim m As Integer
        Dim PipeRecnum As Integer
        Dim PipeIndex As Integer
        Dim TempSingle As Single
        Dim TempInteger As Integer
        Dim TempInteger2 As Integer
        Dim TempSingle2 As Single
        Dim TempDouble As Double
        Dim TempSingle3 As Single
        Dim TempString As String
        Dim TempSingle4 As Single
        Dim TempSingle5 As Single
        Dim TempSingle6 As Single
        Dim TempSingle7 As Single
        Dim Defaultvalue As Integer
        Dim IDList() As Integer
        Dim ItemRemoved As Boolean
        Dim Delim As Integer = 0

        ' In EXE_Mode a failing read jumps to CatchAll, which shows the message and resumes at the
        ' next statement, so parsing goes on after a bad field. Outside EXE_Mode the error goes to
        ' the caller.
        If EXE_Mode Then On Error GoTo CatchAll

        LoadFlag = True 'this is required to load without posting messages
        StartPosition = 1

        If (OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer <= 7.0#) Or (OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer <= 4.0#) Or (OrigFileAppNum = appNumbers.appNumberImpulse And OrigFileVer <= 4.0#) Or (OrigFileAppNum = appNumbers.appNumberMercury And OrigFileVer <= 7.0#) Or (OrigFileAppNum = appNumbers.appNumberTitan And OrigFileVer <= 4.0#) Then
            OrigFileIsAnOlderAppVersion = True
        Else
            OrigFileIsAnOlderAppVersion = False
        End If

        ' The type is always read, even when it is discarded, so that StartPosition advances past
        ' it.
        GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)

        ' A positive OrigJctType means the junction is being converted from that type, so the
        ' current JctType is kept.
        If OrigJctType > 0 Then
            'keep the current based on junctype
        Else
            JctType = TempInteger
        End If

        GetIntegerData(DataString, StartPosition, Delim, mvarNumber, Defaultvalue)
        GetIntegerData(DataString, StartPosition, Delim, JctDataAppNum, Defaultvalue)
        ' The file's data version is passed to the type-data parser below, then replaced with the
        ' current version once parsing is done.
        GetIntegerData(DataString, StartPosition, Delim, JctDataVersion, Defaultvalue)
        GetStringData(DataString, StartPosition, Delim, mvarName, Defaultvalue, True)

        ' get rid of all stuff currently set up
        If ThisIsATempObj = False Then
            RemoveAllPipes()
        Else
            If Not mvarInternalType Is Nothing Then
                AddPipe(0, 0, True)
                mvarInternalType.NumJctTypePipes = 0
            End If
        End If

        GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)
        ' IDList is 1-based, and index 0 is unused. It keeps the file's pipe numbers in file order
        ' for the reorder check after the type data is parsed.
        ReDim IDList(TempInteger)
        For i = 1 To TempInteger
            GetIntegerData(DataString, StartPosition, Delim, PipeRecnum, Defaultvalue)
            IDList(i) = PipeRecnum
            If ThisIsATempObj = False Then
                PipeIndex = AddPipe(PipeRecnum, 0, False)
            Else
                AddPipe(PipeRecnum, 0, True)
                If Not mvarInternalType Is Nothing Then
                    ' NumJctTypePipes is set to the full count on every pass. With a count of zero
                    ' it keeps the 0 set above.
                    mvarInternalType.NumJctTypePipes = TempInteger
                End If
            End If
        Next i

        ' TempSingle and TempSingle2 hold the stored position and are not touched again until the
        ' end of the sub, where they become CenterX and CenterY. This is done only after the image
        ' is set so older files can use the image size. Don't reuse these two variables in
        ' between.
        GetSingleData(DataString, StartPosition, Delim, TempSingle, Defaultvalue)
        GetSingleData(DataString, StartPosition, Delim, TempSingle2, Defaultvalue)
        GetSingleData(DataString, StartPosition, Delim, TempSingle5, Defaultvalue)

        'SP-2796
        If (OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer = 2.0#) Then
            ' In Arrow 2.0 files, 1 becomes -1 so it falls into the first Case below and stays -1
            ' instead of being mapped to 75.
            If TempSingle5 = 1 Then TempSingle5 = -1
        End If

        If OrigFileIsAnOlderAppVersion Then
            ' Older files store a size index, which is converted to a size value here: 0 gives
            ' 100, 1 gives 75, 2 gives 50, 3 gives 25, 4 gives 200, 5 gives 150. Anything above
            ' 5.5 gives 100, and negative values are kept as read.
            Select Case TempSingle5
                Case Is < -0.5!
                Case Is < 0.5!
                    TempSingle5 = 100
                Case Is < 1.5!                                      '125 "Arrow Xsmall"
                    TempSingle5 = 75
                Case Is < 2.5!                                      '100 "Arrow small"
                    TempSingle5 = 50
                Case Is < 3.5!                                      '75 "Arrow small-medium"
                    TempSingle5 = 25
                Case Is < 4.5!                                      '50 "Arrow medium"
                    TempSingle5 = 200
                Case Is < 5.5!                                      '25 "Arrow large"
                    TempSingle5 = 150
                    ' " Arrow XLarge"
                Case Else
                    TempSingle5 = 100
            End Select
        End If

        ' For a temp object loaded from a versioned file, ThisIsATempObj is cleared only around
        ' this assignment, so ImageSize is set as for a regular object, and then restored.
        If ThisIsATempObj And OrigFileVer > 0 Then '20090623 check for v6 and set
            ThisIsATempObj = False
            ImageSize = TempSingle5
            ThisIsATempObj = True
        Else
            ImageSize = TempSingle5
        End If

        GetIntegerData(DataString, StartPosition, Delim, IconRotation, Defaultvalue)
        GetIntegerData(DataString, StartPosition, Delim, IconIndex, Defaultvalue)
        'check for change in junction type, update defaults
        If JctType <> OrigJctType And OrigJctType > 0 Then
            IconIndex = COMPDATA.ToolboxData(JctType).UserDefaultIcon
            IconRotation = 0
        End If
        'icon index changed from other app to arrow
        If (OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer <= 5.0!) Or (OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer <= 3.0!) Then
            If JctType = jctTypeEnum.jctTypeBlank Then IconIndex = COMPDATA.ToolboxData(jctTypeEnum.jctTypeBlank).AFTDefaultIcon
        End If

        GetBooleanData(DataString, StartPosition, Delim, Defined, Defaultvalue)
        GetBooleanData(DataString, StartPosition, Delim, Locked, Defaultvalue)

        ' Arrow 2.0 and earlier records have a single elevation with its units and no outlet
        ' elevation or second-elevation flag. The outlet therefore copies the inlet value.
        If OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer <= 2.0# Then
            GetSingleData(DataString, StartPosition, Delim, TempSingle3, Defaultvalue)
            TempSingle4 = TempSingle3
            'Get units
            GetStringData(DataString, StartPosition, Delim, TempString, Defaultvalue, True)
            SecondElevationUsed = 0
        Else
            'pressure outlet warning level
            GetSingleData(DataString, StartPosition, Delim, TempSingle3, Defaultvalue)
            GetSingleData(DataString, StartPosition, Delim, TempSingle4, Defaultvalue)
            GetStringData(DataString, StartPosition, Delim, TempString, Defaultvalue, True)
            GetIntegerData(DataString, StartPosition, Delim, SecondElevationUsed, Defaultvalue)
        End If

        ElevationUnits = TempString
        Elevation = TempSingle3
        ' Values of 1E+30 or more are treated as unset and stored as 0.
        If TempSingle4 >= 1.0E+30 Then TempSingle4 = 0
        ElevationOut = TempSingle4

        GetSingleData(DataString, StartPosition, Delim, XActual, Defaultvalue)
        GetSingleData(DataString, StartPosition, Delim, YActual, Defaultvalue)
        GetSingleData(DataString, StartPosition, Delim, ZActual, Defaultvalue)
        GetStringData(DataString, StartPosition, Delim, ActualXYZUnits, Defaultvalue, True)
        GetSingleData(DataString, StartPosition, Delim, DesignFactor, Defaultvalue)
        GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)
        InitialPressureType = TempInteger
        GetDoubleData(DataString, StartPosition, Delim, TempDouble, Defaultvalue)
        InitialPressure = TempDouble
        GetStringData(DataString, StartPosition, Delim, TempString, Defaultvalue, True)
        InitialPressureUnits = TempString
        ' When the pressure type is 0, the stored pressure and units are ignored. They are still
        ' read to keep the position in step.
        If InitialPressureType = 0 Then
            InitialPressure = 0
            InitialPressureUnits = "None"
        End If
        GetDoubleData(DataString, StartPosition, Delim, TempDouble, Defaultvalue)
        InitialTemperature = TempDouble
        GetStringData(DataString, StartPosition, Delim, TempString, Defaultvalue, True)
        InitialTemperatureUnits = TempString

        'Chemical / Tracer Use
        GetIntegerData(DataString, StartPosition, Delim, NumInitialConcentrations, Defaultvalue)

        GetStringData(DataString, StartPosition, Delim, CustomName, Defaultvalue, True)
        'need comma for thermodynamic values
        CustomName = AddFluidComma(CustomName, True)

        '3 Raw Data
        GetStringData(DataString, StartPosition, Delim, RawDataFileName, Defaultvalue, True)

        GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)
        If JctType = jctTypeEnum.jctTypeSprinklerHead And TempInteger = -1 Then
            TempInteger = 0
        End If

        'check for change in junction type, update defaults
        If JctType <> OrigJctType And OrigJctType > 0 Then
            ' On a type change, any value other than -1 is reset to 0.
            If TempInteger <> -1 Then
                TempInteger = 0
            End If
        End If
        SpecialCondition = TempInteger

        GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)
        ModelStatus = TempInteger
        GetStringData(DataString, StartPosition, Delim, JctClosedBy, Defaultvalue, True)
        ' "None" in the file is stored as an empty string.
        JctClosedBy = IIf(JctClosedBy = "None", "", JctClosedBy)
        GetIntegerData(DataString, StartPosition, Delim, WorkspaceID, Defaultvalue)
        '22 Xpos and Ypos 'text label position of fitting
        GetSingleData(DataString, StartPosition, Delim, TempSingle4, Defaultvalue)
        GetSingleData(DataString, StartPosition, Delim, TempSingle5, Defaultvalue)
        'convert v5 values to v6
        If OrigFileIsAnOlderAppVersion Then
            LabelX = ConvertTwipsToPixelsX(TempSingle4)
            LabelY = ConvertTwipsToPixelsY(TempSingle5)
        Else
            LabelX = TempSingle4
            LabelY = TempSingle5
        End If

        'vr label position of fitting
        GetSingleData(DataString, StartPosition, Delim, TempSingle6, Defaultvalue)
        GetSingleData(DataString, StartPosition, Delim, TempSingle7, Defaultvalue)
        'convert v5 values to v6
        If OrigFileIsAnOlderAppVersion Then
            ' Values at or below -999999 are kept unconverted so they stay below this threshold.
            If TempSingle6 > (-999999.0!) Then
                VRLabelX = ConvertTwipsToPixelsX(TempSingle6)
            Else
                VRLabelX = TempSingle6
            End If

            If TempSingle7 > (-999999.0!) Then
                VRLabelY = ConvertTwipsToPixelsY(TempSingle7)
            Else
                VRLabelY = TempSingle7
            End If
        Else
            VRLabelX = TempSingle6
            VRLabelY = TempSingle7
        End If

        GetIntegerData(DataString, StartPosition, Delim, ShowNameNum, Defaultvalue)
        ' This value is read only to advance the position. It is overwritten by the next-but-three
        ' read.
        GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue) 'show Icons only
        GetIntegerData(DataString, StartPosition, Delim, ShowInModelData, Defaultvalue)
        GetIntegerData(DataString, StartPosition, Delim, ShowInOutput, Defaultvalue)
        GetIntegerData(DataString, StartPosition, Delim, ShowOnVR, Defaultvalue)
        ' Notes are stored as a character count followed by the raw text, not as a delimited
        ' field, so commas inside notes are kept.
        GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue) ' # of characters in notes
        'error correction for missing or incorrect delimiter positions
        If TempInteger > 0 And (StartPosition + TempInteger - 1) <= (Len(DataString)) Then
            Notes = Mid$(DataString, StartPosition, TempInteger)
            StartPosition = StartPosition + TempInteger + 1
        Else
            StartPosition = StartPosition + 1
        End If

        '20 ThermoSection
        GetIntegerData(DataString, StartPosition, Delim, TempInteger2, Defaultvalue)
        ' A nonzero Defaultvalue after the read is treated as no section list present, and so are
        ' Arrow 2.0 and earlier files. Four more integers are then read and discarded, and the
        ' loop below is skipped.
        If Defaultvalue <> 0 Or (OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer <= 2.0#) Then
            ' not here, NOTE: when adding a section, don't forget to change old files and give this section a value
            TempInteger2 = -999
            GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)
            GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)
            GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)
            GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)
            ' Defaultvalue is reset here so the check does not carry into later reads.
            Defaultvalue = 0
        End If
        ' The section loop reads a section number, then that section's fields, then the next
        ' number, until -999 or a nonzero Defaultvalue. A section number with no Case reads no
        ' fields, so the next value read is taken as a section number.
        Do While TempInteger2 <> -999 'do until terminator
                Select Case TempInteger2
                    Case 1 ' labels are font, size color, checked and positioned rel. to GlobalLabel
                        GetBooleanData(DataString, StartPosition, Delim, WSLabelDefaultLocation, Defaultvalue)
                        GetStringData(DataString, StartPosition, Delim, WSLabelFontname, Defaultvalue, True)
                        GetSingleData(DataString, StartPosition, Delim, WSLabelFontSize, Defaultvalue)
                        GetIntegerData(DataString, StartPosition, Delim, WSLabelFontBold, Defaultvalue)
                        GetIntegerData(DataString, StartPosition, Delim, WSLabelFontItalic, Defaultvalue)

                        ' An empty or numeric font name invalidates all of the label font fields
                        ' together. The -1 values are meant to keep this label from passing font
                        ' validation.
                        If EmptyString(WSLabelFontname) Or IsNumeric(WSLabelFontname) Then
                            WSLabelFontname = "" 'no font name defined is a problem
                            WSLabelFontSize = (-1) 'make sure that it doesn't get through the load routine on a valid font
                            WSLabelFontBold = (-1) 'make sure that it doesn't get through the load routine on a valid font
                            WSLabelFontItalic = (-1) 'make sure that it doesn't get through the load routine on a valid font
                        End If

                        GetLongData(DataString, StartPosition, Delim, TempLong, Defaultvalue)
                        ' Label colors from older files are ignored. A non-positive value means no
                        ' color, and anything else is an OLE color value.
                        If OrigFileIsAnOlderAppVersion Then
                            WSLabelColor = System.Drawing.Color.Empty
                        Else
                            If TempLong <= 0 Then 'make sure that labelcolor value goes through routine regardless of previous value in program
                                WSLabelColor = System.Drawing.Color.Empty
                            Else
                                WSLabelColor = System.Drawing.ColorTranslator.FromOle(TempLong)
                            End If

                        End If

                    Case 2 '21 parent junction type
                        GetIntegerData(DataString, StartPosition, Delim, KbaseComponentType, Defaultvalue)

                    Case 3 'cost database descriptions
                        ' Both cost database lists are cleared before reading, and empty names are
                        ' skipped.
                        ClearAllCostDBs(False)
                        TempInteger = 0
                        GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)
                        If TempInteger > 0 Then
                            For m = 1 To TempInteger
                                TempString = ""
                                GetStringData(DataString, StartPosition, Delim, TempString, Defaultvalue, True)
                                If Len(TempString) > 0 Then
                                    TempString = AddFluidComma(TempString, True)
                                    AddCostDB(TempString, False)
                                End If
                            Next
                        End If

                        '   also cost db for valves used if economic valve selection used
                        If JctType = jctTypeEnum.jctTypeSectionValve Then
                            ClearAllCostDBs(True)
                            TempInteger = 0
                            GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)
                            If TempInteger > 0 Then
                                For m = 1 To TempInteger
                                    TempString = ""
                                    GetStringData(DataString, StartPosition, Delim, TempString, Defaultvalue, True)
                                    If Len(TempString) > 0 Then
                                        TempString = AddFluidComma(TempString, True)
                                        AddCostDB(TempString, True)
                                    End If
                                Next
                            End If
                        End If

                        'cost multipliers for connected pipes
                        'years of service
                        TempInteger = 0
                        ' The units string is present only when the count is positive. Multipliers
                        ' are merged by type into the existing 1-based arrays: a matching type is
                        ' overwritten and a new type is appended.
                        GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)
                        If TempInteger > 0 Then
                            TempString = ""
                            GetStringData(DataString, StartPosition, Delim, TempString, Defaultvalue, True)
                            If Len(TempString) > 0 Then
                                mvarCostMultUnits = Trim(TempString)
                            End If

                            For m = 1 To TempInteger
                                GetLongData(DataString, StartPosition, Delim, TempLong, Defaultvalue)
                                GetSingleData(DataString, StartPosition, Delim, TempSingle5, Defaultvalue)

                                'find it in mults()
                                j = 0
                                For i = 1 To mvarNumCostMults
                                    If mvarCostMultType(i) = TempLong Then
                                        j = i
                                        Exit For
                                    End If
                                Next i

                                If j = 0 Then 'not found so add it to the list
                                    mvarNumCostMults = mvarNumCostMults + 1
                                    ReDim Preserve mvarCostMultType(mvarNumCostMults)
                                    ReDim Preserve mvarCostMultValue(mvarNumCostMults)
                                    j = mvarNumCostMults
                                End If
                                mvarCostMultType(j) = CType(TempLong, GlobalMod.optobjCostTypeEnum)
                                mvarCostMultValue(j) = TempSingle5
                            Next
                        End If

                        ' Max cost groups are merged by type in the same way as the multipliers
                        ' above.
                        TempInteger = 0
                        GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)
                        If TempInteger > 0 Then
                            For m = 1 To TempInteger
                                GetLongData(DataString, StartPosition, Delim, TempLong, Defaultvalue)
                                GetStringData(DataString, StartPosition, Delim, TempString, Defaultvalue, True)

                                'find it in mults()
                                j = 0
                                For i = 1 To mvarNumMaxCostGps
                                    If mvarMaxCostGroupType(i) = TempLong Then
                                        j = i
                                        Exit For
                                    End If
                                Next i

                                If j = 0 Then 'not found so add it to the list
                                    mvarNumMaxCostGps = mvarNumMaxCostGps + 1
                                    ReDim Preserve mvarMaxCostGroupType(mvarNumMaxCostGps)
                                    ReDim Preserve mvarMaxCostGroupName(mvarNumMaxCostGps)
                                    j = mvarNumMaxCostGps
                                End If
                                mvarMaxCostGroupType(j) = CType(TempLong, GlobalMod.optobjCostTypeEnum)
                                mvarMaxCostGroupName(j) = AddFluidComma(TempString, True)
                            Next
                        End If

                        'supply cost calculation
                        GetIntegerData(DataString, StartPosition, Delim, Me.NumService, Defaultvalue)
                        GetStringData(DataString, StartPosition, Delim, ServiceUnits, Defaultvalue, True)
                        GetSingleData(DataString, StartPosition, Delim, ServiceStart, Defaultvalue)
                        GetSingleData(DataString, StartPosition, Delim, ServiceEnd, Defaultvalue)

                    Case 4 '26 Transient data to output file
                        GetIntegerData(DataString, StartPosition, Delim, TransientOutput, Defaultvalue)

                        ' Transient output is set to 0 when this junction cannot write transient
                        ' data to the output file.
                        If TransientOutput <> TransientOutTypeEnum.None Then
                            'Mys-1523
                            If Not JctSupportsTransientDataInOutfile() Then
                                TransientOutput = 0
                            End If
                        End If

                    Case 5 'design alerts
                        GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)
                        ClearAllDesignAlerts()
                        ' The For upper bound is evaluated once, so reusing TempInteger for each
                        ' alert's first field does not change the number of entries read.
                        For m = 1 To TempInteger
                            GetIntegerData(DataString, StartPosition, Delim, TempInteger, Defaultvalue)
                            ' Each alert entry has three integers. The second is read only to
                            ' advance the position and is overwritten by the third.
                            GetIntegerData(DataString, StartPosition, Delim, TempInteger2, Defaultvalue)
                            GetIntegerData(DataString, StartPosition, Delim, TempInteger2, Defaultvalue)
                            AddDesignAlert(TempInteger, 2, TempInteger2)
                        Next

                End Select ' for Section Numbers

                GetIntegerData(DataString, StartPosition, Delim, TempInteger2, Defaultvalue)
                If Defaultvalue <> 0 Then
                    TempInteger2 = -999
                End If
            Loop 'For sections of the connector record

        ' When only common data is read, the type-specific data and the cost and version
        ' conversions below are all skipped.
        If CommonJctDataOnly = False Then 'need to skip when reading old files
            'get indiv jt type data
            If JctType <> OrigJctType And OrigJctType > 0 Then
                Select Case JctType
                    Case jctTypeEnum.jctTypeLabeledIconOnly
                    Case jctTypeEnum.jctTypeReliefValve
                        Call JGenComp.ParseAndConvertJctTypeData(DataString, StartPosition, Delim, False, JctDataVersion, Defaultvalue, OrigFileAppNum, OrigFileVer, OrigJctType)
                End Select
            Else 'one call to handle all
                Call mvarInternalType.ParseJctTypeData(DataString, StartPosition, Delim, False, JctDataVersion, Defaultvalue, OrigFileAppNum, OrigFileVer)

                'reorder pipe data if necessary:
                'if original pipe numbers differ from current and not a temp object ones, reorder pipe values
                If mvarInternalType.JctHasPipeValues And ThisIsATempObj = False Then
                    ItemRemoved = False
                    ' Per-pipe values were read in file order. If any position differs from the
                    ' current pipe numbering, the values are reordered to match it.
                    For i = 1 To NumberOfPipes
                        If IDList(i) <> mvarPipeNumber(i) Then
                            ItemRemoved = True
                            Exit For 'if any are different then reorder the list
                        End If
                    Next
                    If ItemRemoved Then
                        mvarInternalType.ReorderPipeValues(IDList, NumberOfPipes)
                    End If
                End If
            End If

            'Beta file conversion code (data only)
            '   V2 beta file code
            If OrigFileVer = 2.0# Then

                '20100920 added valve node name by proxy matching with db name
                'there should be no valve nodes with node names in v7 files.
                'if the custom name (after loading) is the same as one of the db names then set the db type and the addLossID, and set the custom name back to none

                If JctType = jctTypeEnum.jctTypeValve And Not EmptyString(CustomName) Then 'set the Add Loss ID to reflect the db
                    ' A valve whose custom name matches a handbook entry is switched to that
                    ' handbook entry, and its name is set back to "None". Otherwise the valve is
                    ' marked as user data.
                    TempLong = VlvDBType(CustomName, False)
                    If TempLong > 0 Then
                        If COMPDATA.AddLossMgr.AddLossItem(TempLong) IsNot Nothing Then
                            JValve.ValveSource = valveSourceEnum.valveSourceHandbook
                            JValve.AddLossID = COMPDATA.AddLossMgr.AddLossItem(TempLong).ID
                            CustomName = "None"
                        Else 'no match found so set as user data
                            JValve.ValveSource = valveSourceEnum.valveSourceUser
                        End If
                    Else
                        JValve.ValveSource = valveSourceEnum.valveSourceUser
                    End If
                End If

            End If

            'set data version to current version
            Me.JctDataAppNum = GetAppNumber("")
            JctDataVersion = mvarInternalType.JctTypeVerNum

            If mvarInternalType.JctHasCostData Then
                'check for cost databases being set
                If IsAutomatedSizingUsedAny() Or (OrigFileAppNum = appNumbers.appNumberMercury And OrigFileVer <= 7.0#) Or (OrigFileAppNum = appNumbers.appNumberTitan And OrigFileVer <= 4.0#) Then
                    ' "All Cost Databases" is stored as the %ALL% marker. A specific description
                    ' replaces a leading %ALL% entry. "NA" or an empty description adds nothing.
                    If mvarInternalType.JctCostDBDesc = "All Cost Databases" Then
                        AddCostDB("%ALL%", False)
                        If JctType = jctTypeEnum.jctTypeSectionValve Then AddCostDB("%ALL%", True)
                    Else
                        'single or a list of cost databases
                        If mvarInternalType.JctCostDBDesc <> "NA" Then
                            If Len(mvarInternalType.JctCostDBDesc) > 0 Then
                                If mvarNumCostDBsUsed > 0 Then
                                    If mvarCostDBDesc(1) = "%ALL%" Then 'remove all dbs for the valve
                                        RemoveCostDB("%ALL%", False)
                                        If JctType = jctTypeEnum.jctTypeSectionValve Then RemoveCostDB("%ALL%", True)
                                    End If
                                End If
                                AddCostDB(mvarInternalType.JctCostDBDesc, False)

                                'also cost db for valves used if economic valve selection used
                                If JctType = jctTypeEnum.jctTypeSectionValve Then
                                    AddCostDB(mvarInternalType.JctCostDBDesc, True)
                                End If
                            End If
                        End If
                    End If
                Else 'not economic mode so set optimize to level to none if necessary
                    ' When no automated sizing is used and the file is not older Mercury or Titan,
                    ' any level above None is lowered to cost report only.
                    If mvarInternalType.OptimizeFlag > optlevelEnum.optlevelNone Then
                        mvarInternalType.OptimizeFlag = optlevelEnum.optlevelCostReportOnly
                    End If
                End If
                ' Resetting to "NA" keeps this cost database conversion from running again.
                mvarInternalType.JctCostDBDesc = "NA"
            End If
        End If 'CommonJctDataOnly

        LoadFlag = False

        'fix tags to workds with fathom or arrow one of which isn't being used
        If Not ThisIsATempObj Then
            ' Temp objects are not added to the tag register.
            COMPDATA.JctTagRegister.UpdateTagIndexMap(mvarNumber, mvarJctIndex)
        End If 'not this is a temp obj

        ' Older files store the top-left corner in twips. Half the image size is added to get the
        ' center. Example: a converted left of 100 pixels with a 32-pixel-wide image gives CenterX
        ' 116.
        If OrigFileIsAnOlderAppVersion Then
            CenterX = ConvertTwipsToPixelsX(TempSingle) + GoJunction.Image.Image.Size.Width / 2
            CenterY = ConvertTwipsToPixelsY(TempSingle2) + GoJunction.Image.Image.Size.Height / 2
            ' In older files the VR label position is an offset from the node's top-left, so it is
            ' made absolute here.
            If VRLabelX > (-999999.0!) Then VRLabelX = ((GoJunction.Left)) + VRLabelX
            If VRLabelY > (-999999.0!) Then VRLabelY = ((GoJunction.Top)) + VRLabelY
        Else
            CenterX = TempSingle
            CenterY = TempSingle2
        End If
        Exit Sub

CatchAll:
        ' Resume Next returns to the statement after the one that failed, not to the failed read.
        MsgBox(Err.Description)
        Resume Next

    End Sub



#End Region

    ''' <summary>
    ''' The library index of the valve fitting whose name is ValveName, or 0 when no valve fitting has
    ''' that name. MatchCase False compares the names without regard to case.
    ''' </summary>
    Private Function VlvDBType(ByVal ValveName As String, ByVal MatchCase As Boolean) As Integer
        Dim Index As Integer
        Dim LossItem As CAddLoss

        Index = 1
        LossItem = COMPDATA.AddLossMgr.AddLossItem(Index)
        Do While LossItem IsNot Nothing
            If LossItem.Category = CAddLoss.addlossCatEnum.addlossCatValve Then
                If String.Compare(Trim(LossItem.Name), Trim(ValveName), Not MatchCase) = 0 Then Return Index
            End If
            Index = Index + 1
            LossItem = COMPDATA.AddLossMgr.AddLossItem(Index)
        Loop
        Return 0
    End Function

End Class
