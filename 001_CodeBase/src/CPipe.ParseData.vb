' Loads one pipe from a saved, separator-delimited data string, reading the fields strictly in
' their stored order. indexPosition is the shared cursor: every Get*Data call and the nested
' ParseData calls on the viscosity model and heat-transfer resistances read from it and leave it
' after what they read, so adding, removing or reordering any read shifts every later field.
' OrigFileAppNum and OrigFileVer choose conversions for older layouts: twips to pixels, material
' names, loss strings, design alert codes and heat-transfer fields. LoadFlag stays True while
' reading, is set False before derived values are recomputed at the end, and is then restored to
' the caller's value.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class CPipe
	
    '*****************************************************************************************
    'Parse the data string given into data on this component
    '*****************************************************************************************
    Sub ParseData(ByRef DataString As String, Optional ByRef OrigFileAppNum As GlobalMod.appNumbers = GlobalMod.appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0)

        Dim strtmp As String
        Dim ErrNum As Integer
        Dim indexPosition As Integer
        Dim i As Integer
        Dim sepType As Integer

        Dim iNewFormat As Boolean
        Dim newRead As Boolean
        Dim lngtmp As Integer
        Dim sngLengthSegDistance As Single
        Dim sngLength As Single

        Dim sngTmp1 As Single
        Dim lngTmp1 As Integer
        Dim lngTmp2 As Integer
        Dim lngTmp3 As Integer
        Dim sngTmp As Single
        Dim sngTmp2 As Single
        Dim lngIdentifier As Integer
        Dim lngI_VType As Integer
        Dim lngFound As Integer
        Dim lngProcessing As Integer
        Dim ConvertOldDA As Boolean


        ' Errors are suppressed only in EXE_Mode; in other modes a failed read or conversion
        ' raises out of this method.
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim oldLoadFlag As Boolean
        ' The caller's LoadFlag is kept so the method can put it back at the end, which allows a
        ' load inside another load.
        oldLoadFlag = LoadFlag
        LoadFlag = True


        '*** initialize flags
        ConvertOldDA = False
        '*** indexPosition = current position of pointer in datastring
        indexPosition = 1
        sepType = 0
        newRead = False

        ' newRead marks the older layouts of the listed application numbers (version 7 or below
        ' for two of them, 4 or below for the other three). It later turns on twips-to-pixels
        ' conversion, relative label offsets and the old-material conversion.
        If ((OrigFileAppNum = appNumbers.appNumberFathom) And (OrigFileVer <= 7)) Or ((OrigFileAppNum = appNumbers.appNumberArrow) And (OrigFileVer <= 4)) Or ((OrigFileAppNum = appNumbers.appNumberImpulse) And (OrigFileVer <= 4)) Or ((OrigFileAppNum = appNumbers.appNumberMercury) And (OrigFileVer <= 7)) Or ((OrigFileAppNum = appNumbers.appNumberTitan) And (OrigFileVer <= 4)) Then
            newRead = True
        End If

        '*** get initial info
        Call GetIntegerData(DataString, indexPosition, sepType, mvarNumber, ErrNum) 'component number
        Call GetStringData(DataString, indexPosition, sepType, mvarName, ErrNum) 'name
        Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum) 'units for length
        LengthUnits = strtmp
        Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum) 'units for elevation
		' An empty elevation unit falls back to the length units just read, so ElevationUnits is
		' never left blank when LengthUnits is set.
		If (EmptyString(strtmp)) Then strtmp = LengthUnits 'old versions didn't store this
        ElevationUnits = strtmp
        Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum) 'number for elevation
        BeginElevation = sngTmp
        Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)

        '*** Read the pipe length elements and segments
        Call ClearAllLengthSegments()
        ' Segments are cleared first, so the stored list replaces any existing one. Each segment
        ' is a distance followed by a length; a count of zero or less reads nothing.
        For i = 1 To lngTmp
            Call GetSingleData(DataString, indexPosition, sepType, sngLengthSegDistance, ErrNum)
            Call GetSingleData(DataString, indexPosition, sepType, sngLength, ErrNum)
            Call AddLengthSegment(sngLengthSegDistance, sngLength)
        Next i


        ' VertexType decides the size of each vertex record: 3 values (x, y, z), or 6 when it is 1
        ' (x, y, z, then actual x, y, z). For example, 4 vertices with VertexType 1 read 24
        ' values; otherwise 12.
        Call GetIntegerData(DataString, indexPosition, sepType, VertexType, ErrNum)
        Call GetIntegerData(DataString, indexPosition, sepType, lngtmp, ErrNum)
        ' ReDim(lngtmp) gives indices 0 to lngtmp, and the loop fills only 0 to lngtmp-1. mvarZ is
        ' not resized here, so it must already have room for every vertex index.
        ReDim mvarXactual(lngtmp)
        ReDim mvarYactual(lngtmp)
        ReDim mvarZactual(lngtmp)
        For i = 0 To lngtmp - 1
            Call GetSingleData(DataString, indexPosition, sepType, sngTmp1, ErrNum)
            Call GetSingleData(DataString, indexPosition, sepType, sngTmp2, ErrNum)
            If newRead Then
                ' Older layouts store vertex positions in twips, while the stroke takes pixels.
                sngTmp1 = GRAPHICS.ConvertTwipsToPixelsX(sngTmp1)
                sngTmp2 = GRAPHICS.ConvertTwipsToPixelsY(sngTmp2)
            End If
            ' Points are appended to the existing stroke in stored order; nothing here clears the
            ' stroke's earlier points.
            CType(mGoPipe.RealLink, Northwoods.Go.GoStroke).AddPoint(sngTmp1, sngTmp2)

            Call GetSingleData(DataString, indexPosition, sepType, Me.mvarZ(i), ErrNum)
            If VertexType = 1 Then
                Call GetSingleData(DataString, indexPosition, sepType, mvarXactual(i), ErrNum)
                Call GetSingleData(DataString, indexPosition, sepType, mvarYactual(i), ErrNum)
                Call GetSingleData(DataString, indexPosition, sepType, mvarZactual(i), ErrNum)
            End If
        Next i
        ' One units string covers all the actual x, y and z values and comes after the whole
        ' vertex list.
        Call GetStringData(DataString, indexPosition, sepType, ActualXYZUnits, ErrNum)

        Call GetBooleanData(DataString, indexPosition, sepType, Defined, ErrNum)
        Call GetBooleanData(DataString, indexPosition, sepType, Locked, ErrNum)
        Call GetIntegerData(DataString, indexPosition, sepType, UpstreamJctLabel, ErrNum)
        Call GetIntegerData(DataString, indexPosition, sepType, DownstreamJctLabel, ErrNum)

        '*** get ID size
        Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
        ID = sngTmp
        Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
        IDUnits = strtmp

        '*** get size information
        Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
        NonCylinderDimension1 = sngTmp
        Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
        NonCylinderDimension1Units = strtmp
        Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
        NonCylinderDimension2 = sngTmp
        Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
        NonCylinderDimension2Units = strtmp
        Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
        RoughnessDB = strtmp

        Call GetIntegerData(DataString, indexPosition, sepType, lngI_VType, ErrNum)
        RoughnessType = lngI_VType

        '*** Begin version 3.7 data
        Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
        Roughness = sngTmp
        Call GetStringData(DataString, indexPosition, sepType, strTmp, ErrNum)
        RoughnessUnits = strTmp

        mvarViscosityData = Nothing
        mvarViscosityData = New CViscosityModel
        ' A fresh viscosity model reads its own fields from the same cursor, so its record must
        ' sit exactly here in the string. Its ViscosityModel is then forced to 0 whatever was
        ' stored.
        mvarViscosityData.ParseData(DataString, indexPosition)

        '*** material name (for use with pipe sizing w/rough)
        mvarViscosityData.ViscosityModel = 0
        Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)
        Geometry = lngTmp
        Call GetStringData(DataString, indexPosition, sepType, Material, ErrNum)
        Call GetStringData(DataString, indexPosition, sepType, Size, ErrNum)
        Call GetStringData(DataString, indexPosition, sepType, MaterialType, ErrNum)
        ' Example: Material "Steel" with MaterialType "40S" becomes "Stainless Steel", while "XS"
        ' stays "Steel" because it starts with X. A one-character MaterialType is never changed,
        ' because of the length check.
        If (Material = "Steel" And Len(MaterialType) > 1) Then
            'Steel with a MaterialType ending in S (and not starting with X) is Stainless Steel
            If (VB.Right(MaterialType, 1) = "S" And (Left(MaterialType, 1) <> "X")) Then
                Material = "Stainless Steel"
            End If
        End If
        ' Older layouts go through the old-material conversion. Otherwise only the "Stainless
        ' Steel - ANSI" name gets the trailing-S handling below.
        If newRead Then
            ConvertOldAFTMaterial(Material, Size, MaterialType)
        ElseIf (Material = "Stainless Steel - ANSI") Then
            ' The handling runs for one application number at version 8, either read from the file
            ' or, for current-format files, reported by the running application. A trailing "S" is
            ' appended only when the type does not already end in S (any case) and the unchanged
            ' material, size and type are not found in the database.
            If OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer = 8 Then
                If Not ToUpperAFT(VB.Right(MaterialType, 1)) = "S" Then
                    If Not IsPipeMSTInDatabase(Material, Size, MaterialType) Then MaterialType = MaterialType & "S"
                End If
            ElseIf (OrigFileAppNum = appNumbers.appNumberCurrent) And (GetAppNumber() = appNumbers.appNumberFathom) And (GetAppVersion() = 8) Then
                If Not ToUpperAFT(VB.Right(MaterialType, 1)) = "S" Then
                    If Not IsPipeMSTInDatabase(Material, Size, MaterialType) Then MaterialType = MaterialType & "S"
                End If
            End If
        End If

        Call GetSingleData(DataString, indexPosition, sepType, mvarLosses, ErrNum)
        Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
        ' A loss string shorter than the version tag cannot carry a tag, so the pipe gets no loss
        ' string. Otherwise the leading tag, the same length as addLossVer, picks which converters
        ' run.
        If Len(strtmp) < Len(CompData.AddLossMgr.addLossVer) Then
            PipeLossString = ""
        Else
            Dim strAddLossVer As String
            strAddLossVer = VB.Left(strtmp, Len(CompData.AddLossMgr.addLossVer))
            Select Case strAddLossVer
                Case "06 "  'V5.0 and above
                    strtmp = RightX(strtmp, Len(CompData.AddLossMgr.addLossVer))
                Case "05 "  'Fathom 1.0 files
                    strtmp = RightX(strtmp, Len(CompData.AddLossMgr.addLossVer))
                    ' A "05 " tag runs only the newer converter. Untagged text in Case Else runs
                    ' both converters in sequence, older first.
                    strtmp = ConvertF5AddLossString(strtmp)
                    'add old losses if missing from the AddLossString (Q loss is really old)
                    If (mvarLosses > 0) And EmptyString(strtmp) Then 'okay if not set
                        ' When conversion leaves nothing but a positive mvarLosses was stored, a
                        ' single-entry loss string is built from it. For example, mvarLosses = 2.5
                        ' gives 800:1:, then the decimal-written 2.5, then :-1.
                        strtmp = ToSTR(800) & ":1:" & CDecimalWrite(ToSTR(mvarLosses)) & ":-1"
                    End If
                Case Else  'V4.0 to V4.4 files (V1.0 V2.0 and V3.0 should never get here)
                    strtmp = ConvertF4AddLossString(strtmp)
                    strtmp = ConvertF5AddLossString(strtmp)
                    'add old losses if missing from the AddLossString (Q loss is really old)
                    If (mvarLosses > 0) And EmptyString(strtmp) Then 'okay if not set
                        strtmp = ToSTR(800) & ":1:" & CDecimalWrite(ToSTR(mvarLosses)) & ":-1"
                    End If
            End Select
            ' An empty result is stored as "", so PipeLossString is always either "" or the
            ' converted text.
            If EmptyString(strtmp) Then 'old versions didn't store this
                PipeLossString = ""
            Else
                PipeLossString = strtmp
            End If
        End If

        '*** get the design factor
        Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
        DesignFactor(GlobalMod.diaChangeEnum.diaInput) = sngTmp
        Call GetSingleData(DataString, indexPosition, sepType, DesignFactorLosses, ErrNum)

        '*** get initial flow type and flow
        Call GetIntegerData(DataString, indexPosition, sepType, InitialFlowType, ErrNum)
        'Version 6.0
        InitialFlowType = 1 'Flow type is always 1 = mdot. 
        ' InitialFlowType was just forced to 1, whatever the file held. Its value is still read so
        ' the cursor stays aligned with the stored layout.
        Call GetDoubleData(DataString, indexPosition, sepType, InitialFlow, ErrNum)
        Call GetStringData(DataString, indexPosition, sepType, InitialFlowUnits, ErrNum)

        Call GetIntegerData(DataString, indexPosition, sepType, FluidType, ErrNum)
        Call GetStringData(DataString, indexPosition, sepType, FluidName, ErrNum)
        FluidName = AddFluidComma(FluidName)
        ' "None" is stored in place of an empty value; it is mapped back to "". The same applies
        ' to pressure units, temperature units and PipeClosedBy below.
        FluidName = IIf(FluidName = "None", "", FluidName)
        ' Only fluid types 2, 3 and 4 have pressure fields in the string. For other types those
        ' two reads must be skipped, or every later field would shift.
        Select Case FluidType
            Case 2, 3, 4
                Call GetSingleData(DataString, indexPosition, sepType, FluidPressure, ErrNum)
                Call GetStringData(DataString, indexPosition, sepType, FluidPressureUnits, ErrNum)
                FluidPressureUnits = IIf(FluidPressureUnits = "None", "", FluidPressureUnits)
        End Select
        Call GetSingleData(DataString, indexPosition, sepType, FluidTemperature, ErrNum)
        Call GetStringData(DataString, indexPosition, sepType, FluidTemperatureUnits, ErrNum)
        FluidTemperatureUnits = IIf(FluidTemperatureUnits = "None", "", FluidTemperatureUnits)
        Call GetSingleData(DataString, indexPosition, sepType, FluidDensity, ErrNum)
        Call GetStringData(DataString, indexPosition, sepType, FluidDensityUnits, ErrNum)
        Call GetSingleData(DataString, indexPosition, sepType, FluidViscosity, ErrNum)
        Call GetStringData(DataString, indexPosition, sepType, FluidViscosityUnits, ErrNum)
        Call GetSingleData(DataString, indexPosition, sepType, FluidVaporPressure, ErrNum)
        Call GetStringData(DataString, indexPosition, sepType, FluidVaporPressureUnits, ErrNum)
        Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)
        SpecialCondition = lngTmp
		Call GetIntegerData(DataString, indexPosition, sepType, ModelStatus, ErrNum)
		Call GetStringData(DataString, indexPosition, sepType, PipeClosedBy, ErrNum)
		PipeClosedBy = IIf(PipeClosedBy = "None", "", PipeClosedBy)
        Call GetIntegerData(DataString, indexPosition, sepType, WorkspaceID, ErrNum)

        '*** get label location coordinate values (must be in twips)
        Call GetSingleData(DataString, indexPosition, sepType, sngTmp1, ErrNum)
        Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)

        ' In older layouts the label position is a twips offset from the pipe centre. Example:
        ' with XCenter 200 and an offset that converts to 15 pixels, LabelX is 215. Newer layouts
        ' store the absolute position, which is used as is.
        If newRead Then
            LabelX = XCenter + GRAPHICS.ConvertTwipsToPixelsX(sngTmp1)
            LabelY = YCenter + GRAPHICS.ConvertTwipsToPixelsY(sngTmp)
        Else
            LabelX = sngTmp1
            LabelY = sngTmp
        End If


        '*** get VR label location coordinate values (must be in twips)
        Call GetSingleData(DataString, indexPosition, sepType, VRLabelX, ErrNum)
        Call GetSingleData(DataString, indexPosition, sepType, VRLabelY, ErrNum)

        If newRead Then
            ' VR label values at or below -999999 are left untouched. Only values above it are
            ' converted from twips offsets to positions around the centre.
            If VRLabelX > (-999999.0!) Then VRLabelX = XCenter + GRAPHICS.ConvertTwipsToPixelsX(VRLabelX)
            If VRLabelY > (-999999.0!) Then VRLabelY = YCenter + GRAPHICS.ConvertTwipsToPixelsY(VRLabelY)
        End If


        Call GetIntegerData(DataString, indexPosition, sepType, ShowNameNum, ErrNum)
        Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)
        Call GetIntegerData(DataString, indexPosition, sepType, ShowInModelData, ErrNum)
        Call GetIntegerData(DataString, indexPosition, sepType, ShowInOutput, ErrNum)
        Call GetIntegerData(DataString, indexPosition, sepType, ShowOnVR, ErrNum)

        '*** For color
        Call GetLongData(DataString, indexPosition, sepType, lngtmp, ErrNum)
        ' -1 means the default colour, held as Color.Empty. Any other value is an OLE colour,
        ' which packs red in the low byte, so 255 gives pure red.
        If lngtmp = -1 Then  'Default value
            PipeColor = System.Drawing.Color.Empty
        Else
            PipeColor = System.Drawing.ColorTranslator.FromOle(lngtmp)
        End If
        Call GetIntegerData(DataString, indexPosition, sepType, PipeStyle, ErrNum)
        Call GetIntegerData(DataString, indexPosition, sepType, PipeThickness, ErrNum)
        ' For one application number at version 2, the stored colour, style and thickness are
        ' replaced with the defaults (Empty and -1) after being read.
        If OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer = 2 Then
            PipeColor = System.Drawing.Color.Empty
            PipeStyle = -1
            PipeThickness = -1
        End If

        Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)
        HeatTransferModel = lngTmp
        Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
        U = sngTmp
        Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
        U_Units = strtmp
        Call GetIntegerData(DataString, indexPosition, sepType, Internal_hc, ErrNum)
        Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
        AmbientTemperature = sngTmp
        Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
        AmbientTemperatureUnits = strtmp
        '*** Begin version 4.0 data
        Call GetSingleData(DataString, indexPosition, sepType, HTAreaRatio, ErrNum)
        ' A non-positive area ratio is replaced with 1, so HTAreaRatio is always positive from
        ' here on.
        If HTAreaRatio <= 0 Then HTAreaRatio = 1

        ' ConvertOldDA marks two old layouts. It skips the unit and resistance reads below and
        ' rebuilds the heat-transfer resistances from the legacy U, Internal_hc and HTAreaRatio
        ' instead.
        If OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer = 2 Then
            ConvertOldDA = True
        ElseIf OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer = 4 Then
            ConvertOldDA = True
        End If
        Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)

        'old ver or new, set up design alerts
        Call ClearAllDesignAlerts()

        ' Each alert record is an ID, a kind, a number and a string. Existing alerts were cleared
        ' just above, so the stored list replaces them.
        For i = 1 To lngTmp
            Call GetIntegerData(DataString, indexPosition, sepType, lngTmp1, ErrNum)
            Call GetIntegerData(DataString, indexPosition, sepType, lngTmp2, ErrNum)

            'deal with shift occurring in various versions (F7, Mercury8, F8-Beta3, I4, A4, T4
            Select Case OrigFileAppNum
                Case appNumbers.appNumberFathom, appNumbers.appNumberMercury
                    ' In older layouts the kind codes 0 and 1 are swapped. Any value other than 1
                    ' becomes 1, so an old kind of 2 is treated as kind 1 and goes through
                    ' conversion instead of being added as user-defined.
                    If OrigFileVer <= 7 Then
                        If lngTmp2 = 1 Then
                            lngTmp2 = 0
                        Else
                            lngTmp2 = 1
                        End If
                    End If
                Case appNumbers.appNumberArrow, appNumbers.appNumberImpulse, appNumbers.appNumberTitan
                    If OrigFileVer <= 4 Then
                        If lngTmp2 = 1 Then
                            lngTmp2 = 0
                        Else
                            lngTmp2 = 1
                        End If
                    End If
            End Select

            Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
            Call GetStringData(DataString, indexPosition, sepType, strTmp, ErrNum)

            ' Kind 2 is added directly by its ID. Every other kind is handed to the alert manager,
            ' which returns a set index; that set's DASetID is what gets attached to the pipe.
            If lngTmp2 = 2 Then
                AddDesignAlert(lngTmp1, 2) 'user defined alerts
            Else
                lngTmp3 = CompData.DesignAlertMgr.ConvertAndAddOldDA(lngTmp1, lngTmp2, sngTmp, strTmp)
                AddDesignAlert(CompData.DesignAlertMgr.DesignAlertSet(lngTmp3).DASetID, 2)
            End If
        Next i

        '*** get len of notes to read
        Call GetIntegerData(DataString, indexPosition, sepType, lngTmp3, ErrNum)

        '*** extract notes string from end of main data string
        If lngTmp3 > 0 And (indexPosition + lngTmp3 - 1) <= Len(DataString) Then
            Notes = Mid(DataString, indexPosition, lngTmp3)
            indexPosition = indexPosition + lngTmp3 + 1
        Else
            indexPosition = indexPosition + 1
        End If

        '*** Begin version 4.25 data
        Call GetSingleData(DataString, indexPosition, sepType, DesignFactorHeatTransfer, ErrNum)
        Call GetBooleanData(DataString, indexPosition, sepType, WSLabelDefaultLocation, ErrNum)
        Call GetStringData(DataString, indexPosition, sepType, WSLabelFontname, ErrNum)
        Call GetSingleData(DataString, indexPosition, sepType, WSLabelFontSize, ErrNum)
        Call GetIntegerData(DataString, indexPosition, sepType, WSLabelFontBold, ErrNum)
        Call GetIntegerData(DataString, indexPosition, sepType, WSLabelFontItalic, ErrNum)
        ' An empty font name clears the workspace label font.
        If EmptyString(WSLabelFontname) Then WSLabelFont = Nothing
        Call GetLongData(DataString, indexPosition, sepType, lngTmp1, ErrNum)
        ' The workspace label colour is set to Empty regardless of the value just read into
        ' lngTmp1.
        WSLabelColor = System.Drawing.Color.Empty
        '*** Begin version 4.3 data
        Call GetIntegerData(DataString, indexPosition, sepType, mvarOptimizeFlag, ErrNum)
        ' -1 and the restore-sizing-limit flag both load as normal with no autosizing.
        If mvarOptimizeFlag = -1 Or mvarOptimizeFlag = OptimizeFlagEnum.optiFLAG_RESTORE_SIZING_LIMIT Then mvarOptimizeFlag = OptimizeFlagEnum.optiFLAG_NORMAL_NO_AUTOSIZE
        ' When no automated sizing is in use anywhere, any positive flag becomes diameter-only,
        ' except for files from the two application numbers excluded on the next line.
        If Not IsAutomatedSizingUsedAny() Then
            If OrigFileAppNum <> appNumbers.appNumberMercury And OrigFileAppNum <> appNumbers.appNumberTitan Then
                If mvarOptimizeFlag > 0 Then mvarOptimizeFlag = OptimizeFlagEnum.optiFLAG_DIAM_ONLY
            End If
        End If

        '*** get optimize cost data information
        Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
        PipeSizeRangeName = AddFluidComma(strtmp)
        Call GetIntegerData(DataString, indexPosition, sepType, mvarLinkData, ErrNum)
        Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)
        ' Each constraint name is passed through AddFluidComma and appended in stored order.
        For i = 1 To lngTmp
            Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
            AddConstraint(AddFluidComma(strtmp))
        Next i
        'new variable introduced in version 6.1
        Call GetSingleData(DataString, indexPosition, sepType, StaticBoundaryAngle, ErrNum)

        'new variables introduced in version 5.2
        If ConvertOldDA = False Then
            Call GetStringData(DataString, indexPosition, sepType, ConductivityUnits, ErrNum)
            strtmp = "None"
            Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
            ThicknessUnits = strtmp
            Call GetIntegerData(DataString, indexPosition, sepType, ResistanceGeometry, ErrNum)
        End If
        ' Resistances are cleared before either path fills them. On the newer path, each parsed
        ' resistance is stored in the slot named by its own ResistanceType, so two with the same
        ' type leave only the later one.
        Call ClearHTResistance()
        'new variables introduced in version 6.0
        If ConvertOldDA = False Then
            ' The resistance list is read only while ErrNum is still zero.
            If ErrNum = 0 Then
                Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)
                Dim tempHTR As CHTResistance
                For i = 1 To lngTmp
                    tempHTR = Nothing
                    tempHTR = New CHTResistance
                    Call tempHTR.ParseData(DataString, indexPosition, OrigFileAppNum, OrigFileVer)
                    lngIdentifier = tempHTR.ResistanceType
                    mvarHTResistance(lngIdentifier) = Nothing
                    mvarHTResistance(lngIdentifier) = tempHTR
                Next i
                tempHTR = Nothing
            End If
        Else 'Version 6.0 - set the internal_hc
            'set This_hc
            For i = 1 To 6
                ' On the legacy path, slots 1 to 6 are numbered and switched off. Slot 6 is then
                ' switched on and given U as its convection coefficient.
                mvarHTResistance(i).ResistanceType = i
                mvarHTResistance(i).Applied = 0
            Next
            mvarHTResistance(6).Applied = -1
            mvarHTResistance(6).ConvectionCoeff = U
            ' When Internal_hc is -1, slot 1 is switched on with a zero coefficient and takes the
            ' area ratio. Otherwise the area ratio goes to slot 6.
            If Internal_hc = -1 Then
                mvarHTResistance(1).Applied = Internal_hc
                mvarHTResistance(1).ConvectionCoeff = 0
                mvarHTResistance(1).ConductivitySourceType = 1
                mvarHTResistance(1).HTAreaRatio = HTAreaRatio
            Else
                mvarHTResistance(1).ConductivitySourceType = 1
                mvarHTResistance(1).Applied = 0
                mvarHTResistance(6).HTAreaRatio = HTAreaRatio
            End If
            ' With their values moved into the resistances, the legacy fields are reset to neutral
            ' values so they are not applied a second time.
            HTAreaRatio = 1
            U = -1
            Internal_hc = 0
            ' Units that do not exist are replaced with the preferred units for these parameters.
            If Not UnitsExist(ConductivityUnits) Then ConductivityUnits = CompData.ParameterData.PreferredUnits(15)
            If Not UnitsExist(ThicknessUnits) Then ThicknessUnits = CompData.ParameterData.PreferredUnits(10)
        End If


        ' This block is absent from files of one application number at version 2, so it is read
        ' only for other files.
        If Not (OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer = 2) Then
            Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)
            For i = 1 To lngTmp
                Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
                Call GetLongData(DataString, indexPosition, sepType, lngFound, ErrNum)
                strtmp = AddFluidComma(strtmp)
            Next i
            Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
            PipeCostDBDesc = AddFluidComma(strtmp)
            Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
            AddLossCostDBDesc = AddFluidComma(strtmp)
            Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
        End If
        Call GetSingleData(DataString, indexPosition, sepType, StaticBoundaryAngleDownstream, ErrNum)
        Call GetIntegerData(DataString, indexPosition, sepType, MomentumMixingLossUpstream, ErrNum)
        ' Either condition sets PipeStaticPressureBoundaryAvailable to True; nothing in this
        ' method sets it to False.
        If (StaticBoundaryAngleDownstream > 0) Then PipeStaticPressureBoundaryAvailable = True
        If (MomentumMixingLossUpstream = -1) Then PipeStaticPressureBoundaryAvailable = True

        '*** Version 6.0 ****
        Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
        ' ScalingFactor is taken only when ErrNum is zero after the read, so an older string that
        ' ends earlier keeps the current value.
        If ErrNum = 0 Then ScalingFactor(GlobalMod.diaChangeEnum.diaInput) = sngTmp
        'Get the default pipe size and store the initial kbase type
        'The kbase is relative to this diameter
        Call GetIntegerData(DataString, indexPosition, sepType, KbaseComponentType, ErrNum)
        ' lngTmp is seeded with the current parallel pipe count, so whatever the read leaves in
        ' lngTmp is written back.
        lngTmp = NumParallelPipes
        Call GetLongData(DataString, indexPosition, sepType, lngTmp, ErrNum)
        NumParallelPipes = lngTmp

        '*** cost data information
        ClearAllCostDBs()
        lngTmp = 0
        ' The cost database list was just cleared. Empty names are skipped. When the count is zero
        ' and ErrNum is nonzero, the list becomes the single "%ALL%" entry.
        Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum) 'cost DBs
        If lngTmp > 0 Then
            For i = 1 To lngTmp
                strtmp = ""
                Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
                If Len(strtmp) > 0 Then
                    strtmp = AddFluidComma(strtmp)
                    Call AddCostDB(strtmp)
                End If
            Next i
        Else
            If ErrNum <> 0 Then Call AddCostDB("%ALL%")
        End If
        ' If the list is still empty, PipeCostDBDesc fills it: "All Cost Databases" maps to
        ' "%ALL%", and any other non-empty description except "NA" is added by name. The
        ' description is then set to "NA".
        If (PipeCostDBDesc = "All Cost Databases") And (mvarNumCostDBsUsed = 0) Then
            Call AddCostDB("%ALL%")
        ElseIf (Len(PipeCostDBDesc) > 0) And (mvarNumCostDBsUsed = 0) And (Not (PipeCostDBDesc = "NA")) Then
            'added to address problem when optimizing for a second time using a specific cost database.
            'In this situation, the "pipecostdbdesc" is initially set to a specific cost database and then again upon reading in the component
            'the list of "pipecostdbusedbyopt" does not get filled.
            Call AddCostDB(PipeCostDBDesc)
        End If
        PipeCostDBDesc = "NA"
        lngTmp = 0
        ' Multiplier units are replaced only by a non-empty value, and are trimmed.
        Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)
        If lngTmp > 0 Then
            strtmp = ""
            Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
            If Len(strtmp) > 0 Then
                mvarCostMultUnits = Trim(strtmp)
            End If
            ' The loop count is fixed when the loop starts, so reusing lngTmp for each multiplier
            ' type inside does not change how many pairs are read.
            For i = 1 To lngTmp
                Call GetLongData(DataString, indexPosition, sepType, lngTmp, ErrNum) 'cost multip.
                Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum) 'mult-factor
                lngFound = 0
                ' mvarNumCostMults is not reset, so stored pairs merge into the existing 1-based
                ' list. Example: with types {3, 7}, reading type 7 with factor 1.2 updates slot 2,
                ' while type 9 grows both arrays and fills slot 3.
                For lngProcessing = 1 To mvarNumCostMults
                    If CInt(mvarCostMultType(lngProcessing)) = lngTmp Then
                        lngFound = lngProcessing
                        Exit For
                    End If
                Next lngProcessing
                If lngFound = 0 Then 'not found, so add it to the list
                    mvarNumCostMults = mvarNumCostMults + 1
                    ReDim Preserve mvarCostMultType(mvarNumCostMults)
                    ReDim Preserve mvarCostMultValue(mvarNumCostMults)
                    lngFound = mvarNumCostMults
                End If
                mvarCostMultType(lngFound) = lngTmp
                mvarCostMultValue(lngFound) = sngTmp
            Next i
        End If
        '*** get service data information
        Call GetIntegerData(DataString, indexPosition, sepType, NumService, ErrNum)
        Call GetStringData(DataString, indexPosition, sepType, ServiceUnits, ErrNum)
        Call GetSingleData(DataString, indexPosition, sepType, ServiceStart, ErrNum)
        Call GetSingleData(DataString, indexPosition, sepType, ServiceEnd, ErrNum)
        Call GetIntegerData(DataString, indexPosition, sepType, ZeroCostIfOptIsInitial, ErrNum)

        'Begin Version 6
        'new variable introduced in version 6.0
        Call GetIntegerData(DataString, indexPosition, sepType, FluidIndex, ErrNum)
        'new variables introduced in version 6.2
        Call GetSingleData(DataString, indexPosition, sepType, FluidBulkModulus, ErrNum)
        Call GetStringData(DataString, indexPosition, sepType, FluidBulkModulusUnits, ErrNum)
        'new variables introduced in version 6.3
        Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
        ' From here on, most values are committed only while ErrNum stays zero, so a string that
        ' ends early leaves the later properties at their current values.
        If ErrNum = 0 Then
            PartialFullPct = sngTmp
        End If
        If ErrNum = 0 Then
            'transient modeling data
            'new variables introduced in version 6.4
            Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
            If ErrNum = 0 Then WallThickness = sngTmp
            Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
            If ErrNum = 0 Then WallThicknessUnits = strtmp
            Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
            If ErrNum = 0 Then ModulusElasticity = sngTmp
            Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
            If ErrNum = 0 Then ModulusElasticityUnits = strtmp
            Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
            If ErrNum = 0 Then PoissonRatio = sngTmp
            Call GetIntegerData(DataString, indexPosition, sepType, WavespeedSource, ErrNum)
            Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
            If ErrNum = 0 Then Wavespeed = sngTmp
            Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
            If ErrNum = 0 Then WavespeedUnits = strtmp
            'new variable introduced in version 6.0.0
            Call GetSingleData(DataString, indexPosition, sepType, DesignFactorLossesTransient, ErrNum)
            Call GetLongData(DataString, indexPosition, sepType, lngTmp, ErrNum)
            If ErrNum = 0 Then NSections = lngTmp
            Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)
            If ErrNum = 0 Then RestraintType = lngTmp
            Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
            If ErrNum = 0 Then RestraintValue = sngTmp
            Call GetIntegerData(DataString, indexPosition, sepType, TransientOutputType, ErrNum)
            Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)
            If ErrNum = 0 Then NumTransientOutputSections = lngTmp
            ' One section index is read for each user output section and stored at that position,
            ' starting at 1.
            For i = 1 To NumTransientOutputSectionsUser
                Call GetLongData(DataString, indexPosition, sepType, lngTmp, ErrNum)
                If ErrNum = 0 Then TransientOutputSectionsUser(i) = lngTmp
            Next
        End If

        If ErrNum = 0 Then
            ' Version 6.3
            Call GetIntegerData(DataString, indexPosition, sepType, NumThermalPipeSections, ErrNum)
        End If

        If ErrNum = 0 Then
            Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
            If ErrNum = 0 Then HeatFluxWithConvection = sngTmp
            Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
            If ErrNum = 0 Then HeatFluxWithConvectionUnits = strtmp
        End If

        If ErrNum = 0 Then
            'new variables introduced in version 6.5
            Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)
            If ErrNum = 0 Then ReferencePressureType = lngTmp
            Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
            If ErrNum = 0 Then ReferencePressure = sngTmp
            Call GetStringData(DataString, indexPosition, sepType, strtmp, ErrNum)
            If ErrNum = 0 Then ReferencePressureUnits = strtmp
            Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)
            If ErrNum = 0 Then ReferencePressureLocation = lngTmp
        End If
        'meq table
        If ErrNum = 0 Then
            ' The equivalent-length table is a count followed by (type, quantity) pairs. Each
            ' quantity is stored at the index given by its type, and the quantity is read only
            ' when the type read succeeded.
            Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)
            If ErrNum = 0 Then NumberOfEquivLengthTypes = lngTmp

            For i = 1 To NumberOfEquivLengthTypes
                Call GetIntegerData(DataString, indexPosition, sepType, lngTmp, ErrNum)
                If ErrNum = 0 Then
                    Call GetSingleData(DataString, indexPosition, sepType, sngTmp, ErrNum)
                    If ErrNum = 0 Then
                        PipeEquivLengthTableQuantities(lngTmp) = sngTmp
                    End If
                End If
            Next
        End If
        ' The total is recomputed from the table whether or not the table was read.
        PipeTotalEquivLengthFeet = Update_Pipe_EquivLength_Total()

        ' The final field is read even after an earlier error, but IncludeInSectioning is set only
        ' when ErrNum is zero.
        Call GetBooleanData(DataString, indexPosition, sepType, iNewFormat, ErrNum)
        If ErrNum = 0 Then IncludeInSectioning = iNewFormat

        ThicknessUnits = mvarThicknessUnits
        U_Units = mvarU_Units

        '*** make sure local variables stored in dB are set back to NOT loading status
        LoadFlag = False

        ' A thermal section count below 1 takes the count from the solution data.
        If (NumThermalPipeSections < 1) Then
            NumThermalPipeSections = SolutionData.NumPipeThermSections
        End If

        ' Temporary objects are kept out of the tag index map, so only real pipes are indexed by
        ' number.
        If Not (ThisIsATempObj) Then
            PipeTagRegister.UpdateTagIndexMap(mvarNumber, PipeIndex)
        End If
        ' With LoadFlag now False, the derived values are rebuilt from the loaded fields in this
        ' order: area, roughness, wall thickness, convection coefficients, then resistance order.
        Call CalcPipeArea(GlobalMod.diaChangeEnum.diaInput, False)
        Call RoughnessChange()
        Call UpdateHTWallThickness(GlobalMod.diaChangeEnum.diaInput)
        Call UpdateConvCoefficients(0)
        Call UpdateHTResistanceOrder()
        ' The caller's LoadFlag is restored instead of left False, so an outer load still sees its
        ' own state.
        LoadFlag = oldLoadFlag

    End Sub

End Class
