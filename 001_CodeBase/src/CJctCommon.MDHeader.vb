Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class CJctCommon

    ' Master-default parameter numbers of the data every junction has.
    Private Enum CompMDParams
        mdNAME = 1
        mdOBJECT_DEFINED = 2
        mdELEVATION = 3
        mdOUTLET_ELEVATION = 4
        mdDESIGN_FACT = 5
        mdINIT_PRES = 6
        mdINIT_TEMP = 7
        mdCONNECTED_PIPES = 8
        mdDB_SOURCE = 9
        mdBRCH_SPECIAL_COND = 10
        mdSUPPRESS_ALERTS = 11
        mdSHOW_NUMNAME = 12
        mdSHOW_WORKSPACE = 13
        mdSHOW_OUTPUT = 14
        mdSHOW_VISUALREPORT = 15
        mdNUM_ALERTS = 16
    End Enum

    Public Sub LoadMDHeader(ByRef LocalJctType As Integer, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        'Description:  Initializes the passed local grid so that it can contain
        '              the jct parameter descriptions for the passed jct type.
        If EXE_Mode Then
            ' In EXE mode errors are skipped line by line, so a failure here leaves a partly built
            ' header instead of raising.
            On Error Resume Next
        End If
        '
        Select Case LocalJctType
            ' This repoints mvarInternalType as a side effect, so afterwards it refers to
            ' LocalJctType's object, not necessarily JctType's. A new CompTypes member has to be
            ' added here, in SetInteralToJctType, in SetMDParam and in SetMDDefaults.
            Case CompTypes.ACHG
                mvarInternalType = mvarAreaChange
            Case CompTypes.BRCH
                mvarInternalType = mvarBranch
            Case CompTypes.CHKV
                mvarInternalType = mvarCheckValve
            Case CompTypes.CTLV
                mvarInternalType = mvarControlValve
            Case CompTypes.DEAD
                mvarInternalType = mvarDeadEnd
            Case CompTypes.ELBO
                mvarInternalType = mvarElbow
            Case CompTypes.FLNG
                mvarInternalType = mvarFlowKnown
            Case CompTypes.GENC
                mvarInternalType = mvarGenComp
            Case CompTypes.HEXG
                mvarInternalType = mvarHeatExch
            Case CompTypes.ORIF
                mvarInternalType = mvarOrifice
            Case CompTypes.PNKN
                mvarInternalType = mvarPressureKnown
            Case CompTypes.PUMP
                mvarInternalType = mvarPump
            Case CompTypes.RLFV
                mvarInternalType = mvarReliefValve
            Case CompTypes.SCRN
                mvarInternalType = mvarScreen
            Case CompTypes.SEPM
                mvarInternalType = mvarSeparator
            Case CompTypes.SPRY
                mvarInternalType = mvarSpray
            Case CompTypes.TANK
                mvarInternalType = mvarTank
            Case CompTypes.TEWY
                mvarInternalType = mvarTeeWye
            Case CompTypes.TWVL
                mvarInternalType = mvarThreeWayValve
            Case CompTypes.VALV
                mvarInternalType = mvarValve
            Case CompTypes.VENT
                mvarInternalType = mvarVenturi
            Case Else
                ' An unknown type leaves the grid untouched and mvarInternalType as it was.
                Exit Sub
        End Select
        '
        Dim IntCol, ParamNumber, ParamType As Integer
        With LocalGrid
            IntCol = 0
            ' Row 0 holds the headers, and column 0 names the jct type.
            .Row = 0 : .Col = IntCol
            ' mvarInternalType is late bound, so every type object must expose JctTypeName,
            ' NumMDParams, MDParam and LoadJctTypeMDHeader by these names.
            .Text = mvarInternalType.JctTypeName
            SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, IntCol, 1)
            For ParamNumber = 1 To mvarInternalType.NumMDParams
                ' A parameter writes up to five columns (a curve's five constants), so the grid
                ' grows by ten whenever fewer than five unused columns remain past IntCol.
                ' Example: with 8 columns and IntCol at 3, index 7 would be the last, so Cols
                ' becomes 18.
                If IntCol >= .Cols - 5 Then
                    .Cols = .Cols + 10
                End If
                ParamType = mvarInternalType.MDParam(ParamNumber)
                Select Case ParamType
                    Case CompMDParams.mdNAME
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Name"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, IntCol, 1)
                    Case CompMDParams.mdOBJECT_DEFINED
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Object" & vbCrLf & "Defined"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, IntCol, 1)
                    Case CompMDParams.mdELEVATION 'Elevation
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Elevation"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, IntCol, 1)
                        'Elevation units are stored as an index to its own object (CMiscUnits)
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Elevation" & vbCrLf & "Units"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, IntCol, 1)
                    Case CompMDParams.mdOUTLET_ELEVATION 'Outlet Elevation
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Outlet" & vbCrLf & "Elevation"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, IntCol, 1)
                        'Elevation units are stored as an index to its own object (CMiscUnits)
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Elevation" & vbCrLf & "Units"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, IntCol, 1)
                    Case CompMDParams.mdDESIGN_FACT
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Design" & vbCrLf & "Factor"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, IntCol, 1)
                    Case CompMDParams.mdINIT_PRES 'Pressure
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Initial Pressure"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, IntCol, 1)
                        'Pressure units are stored as an index to its own object (CMiscUnits)
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Initial Pressure" & vbCrLf & "Units"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, IntCol, 1)
                    Case CompMDParams.mdINIT_TEMP 'Temperature
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Initial Temperature"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, IntCol, 1)
                        'temperature units are stored as an index to its own object (CMiscUnits)
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Initial Temperature" & vbCrLf & "Units"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, IntCol, 1)
                    Case CompMDParams.mdCONNECTED_PIPES
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Connected Pipes" & vbCrLf & "(+ = in,- = out)"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, IntCol, 1)
                    Case CompMDParams.mdDB_SOURCE
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Database" & vbCrLf & "Source"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, IntCol, 1)
                    Case CompMDParams.mdBRCH_SPECIAL_COND
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Special" & vbCrLf & "Condition"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, IntCol, 1)
                    Case CompMDParams.mdSUPPRESS_ALERTS, CompMDParams.mdNUM_ALERTS 'Show or Suppress Alert Warnings; the number of design alerts
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Design" & vbCrLf & "Alerts"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.RightBottom, IntCol, 1)
                    Case CompMDParams.mdSHOW_NUMNAME 'Show Element Name or Number
                        'Defines whether the node name, number, both or neither will be displayed beside the Node on the drawing
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Show" & vbCrLf & "Number/Name"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, IntCol, 1)
                    Case CompMDParams.mdSHOW_WORKSPACE 'Show Pipe
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Show On" & vbCrLf & "Workspace"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, IntCol, 1)
                    Case CompMDParams.mdSHOW_OUTPUT 'Show in Output
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Show In" & vbCrLf & "Output"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.CenterBottom, IntCol, 1)
                    Case CompMDParams.mdSHOW_VISUALREPORT 'Show Element on Visual Report
                        'Defines whether there will be an element defined on the Jct Physical Properties Visual Report
                        IntCol = IntCol + 1 : .Col = IntCol
                        .Text = "Show On" & vbCrLf & "Visual Report"
                        SetGridColAlignment(LocalGrid, TextAlignEnum.LeftBottom, IntCol, 1)
                    Case Else
                        'all other parameters of the pipe are defined at the subclass level
                        mvarInternalType.LoadJctTypeMDHeader(LocalGrid, IntCol, ParamType)
                End Select
            Next ParamNumber
            ' Trims the grid to exactly the columns written: column 0 for the type name plus one
            ' per header. Example: IntCol ending at 7 leaves 8 columns. If a type-specific header
            ' adds columns, it has to advance IntCol or they are cut off here.
            .Cols = IntCol + 1 'Increased the number of columns to show actual data
        End With
    End Sub
    ''' <summary>
    ''' Returns -1 when LocalJctType is a known type and 0 otherwise.
    ''' </summary>
    Public Function SetInteralToJctType(ByRef LocalJctType As Integer, ByRef InitJctType As Boolean) As Integer
        'Description: Makes the component type specific object (mvarInternalType)
        '             point to the data that you want to work with.
        '             This is called whenever you load or save a component.
        '             It is the only place where the type defaults can change,
        '             since the type is only loaded and saved here.  If we
        '             have to obtain a type for other reasons (loops for instance)
        '             we obtain it by sending it a qryTypeDefaults message.
        If EXE_Mode Then
            On Error Resume Next
        End If
        'Default return is component type is defined yet.
        Dim ReturnBoolean As Integer
        ReturnBoolean = -1
        ' Cleared first so that an unknown type leaves no object selected, unlike LoadMDHeader,
        ' which keeps the previous one.
        mvarInternalType = Nothing
        Select Case LocalJctType
            Case CompTypes.ACHG
                mvarInternalType = mvarAreaChange
            Case CompTypes.BRCH
                mvarInternalType = mvarBranch
            Case CompTypes.CHKV
                mvarInternalType = mvarCheckValve
            Case CompTypes.CTLV
                mvarInternalType = mvarControlValve
            Case CompTypes.DEAD
                mvarInternalType = mvarDeadEnd
            Case CompTypes.ELBO
                mvarInternalType = mvarElbow
            Case CompTypes.FLNG
                mvarInternalType = mvarFlowKnown
            Case CompTypes.GENC
                mvarInternalType = mvarGenComp
            Case CompTypes.HEXG
                mvarInternalType = mvarHeatExch
            Case CompTypes.ORIF
                mvarInternalType = mvarOrifice
            Case CompTypes.PNKN
                mvarInternalType = mvarPressureKnown
            Case CompTypes.PUMP
                mvarInternalType = mvarPump
            Case CompTypes.RLFV
                mvarInternalType = mvarReliefValve
            Case CompTypes.SCRN
                mvarInternalType = mvarScreen
            Case CompTypes.SEPM
                mvarInternalType = mvarSeparator
            Case CompTypes.SPRY
                mvarInternalType = mvarSpray
            Case CompTypes.TANK
                mvarInternalType = mvarTank
            Case CompTypes.TEWY
                mvarInternalType = mvarTeeWye
            Case CompTypes.TWVL
                mvarInternalType = mvarThreeWayValve
            Case CompTypes.VALV
                mvarInternalType = mvarValve
            Case CompTypes.VENT
                mvarInternalType = mvarVenturi
            Case Else
                ReturnBoolean = 0 'a jct type has not yet been defined
        End Select
        '
        Dim Dummy1 As String
        Dim Dummy2 As Integer
        ' ReturnBoolean is only ever -1 or 0, so the bitwise And with the Boolean is non-zero only
        ' when a known type was found and initialisation was asked for. This also keeps a Nothing
        ' mvarInternalType from being used below.
        If InitJctType And ReturnBoolean Then
            ' JctType changes only when InitJctType is set. Otherwise the call just repoints
            ' mvarInternalType.
            JctType = LocalJctType
            ' This must run before the ReDims below, which are sized from mvarMaxNumPipes.
            mvarInternalType.InitializeJctType(Dummy1, mvarMaxNumPipes, Dummy2)
            ' A type that has special conditions starts with none (0) in place of "not used" (-1).
            If mvarSpecialCondition = -1 AndAlso mvarInternalType.JctSupportsSpecialCondition Then mvarSpecialCondition = 0
            'This version number is stored in the RawData/new PDB file and used for upgrading purposes.
            JctDataVersion = mvarInternalType.JctTypeVerNum
            'Initialize pipe variables so the jct can be loaded from a db
            ReDim mvarPipeNumber(mvarMaxNumPipes)
            ReDim mvarPipeIndex(mvarMaxNumPipes)
            mvarNumberOfPipes = 0
            ' Only pumps get a design factor here. Every other type keeps whatever DesignFactor
            ' already held.
            If LocalJctType = CompTypes.PUMP Then DesignFactor = ParameterData.DesignFactorPump
        End If
        SetInteralToJctType = ReturnBoolean
    End Function 'SetInteralToJctType
    Public Sub SetMDDefaults()
        'Description:   Procedure is used to set Jct and Pipe defaults for piping master data
        Dim I As Integer, IDefaults(6) As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If
        'define default order - used by component if there is a choice
        Dim ReturnBoolean As Integer
        Dim DefaultOrder As Integer
        ' Matches the five entries filled below. IDefaults runs from 0 to 6, and entries 0 and 6
        ' stay 0.
        DefaultOrder = 5
        IDefaults(1) = CompMDParams.mdNAME : IDefaults(2) = CompMDParams.mdOBJECT_DEFINED : IDefaults(3) = CompMDParams.mdELEVATION
        IDefaults(4) = CompMDParams.mdINIT_PRES : IDefaults(5) = CompMDParams.mdDB_SOURCE
        ' Assigning False to an Integer stores 0.
        ReturnBoolean = False
        ' Every integer from 1 to 29 is tried, so only CompTypes values inside that range receive
        ' defaults.
        For I = 1 To 29 'assign the defaults to each type
            Select Case I
                Case CompTypes.ACHG : mvarAreaChange.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.BRCH : mvarBranch.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.CHKV : mvarCheckValve.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.CTLV : mvarControlValve.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.DEAD : mvarDeadEnd.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.ELBO : mvarElbow.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.FLNG : mvarFlowKnown.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.GENC : mvarGenComp.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.HEXG : mvarHeatExch.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.ORIF : mvarOrifice.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.PNKN : mvarPressureKnown.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.PUMP : mvarPump.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.RLFV : mvarReliefValve.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.SCRN : mvarScreen.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.SEPM : mvarSeparator.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.SPRY : mvarSpray.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.TANK : mvarTank.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.TEWY : mvarTeeWye.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.TWVL : mvarThreeWayValve.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.VALV : mvarValve.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
                Case CompTypes.VENT : mvarVenturi.SetMDDefaults(IDefaults, DefaultOrder, ReturnBoolean)
            End Select
        Next I
    End Sub
    ''' <summary>
    ''' The Selected parameter shadows the Selected field within this routine. An unknown type is
    ''' ignored without error.
    ''' </summary>
    Public Sub SetMDParam(ByRef LocalJctType As Integer, ByRef Param As Integer, ByRef Selected As Boolean, Optional ByRef OrigFileAppNum As GlobalMod.appNumbers = GlobalMod.appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0)
        'Description: This function is in a separate file so that they can be swapped out for an InDatabase file.
        '             Note that when the type is inDataBase the defaults are never held here.
        '             They will change for each jct loaded and therefore they would be in different places.
        '             In that case, they are set and returned from an in memory recordset.  This is why
        '             we never want to hold the defaults here for inDataBase types.
        If EXE_Mode Then
            On Error Resume Next
        End If
        '
        Select Case LocalJctType
            Case CompTypes.ACHG
                mvarAreaChange.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.BRCH
                mvarBranch.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.CHKV
                mvarCheckValve.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.CTLV
                mvarControlValve.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.DEAD
                mvarDeadEnd.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.ELBO
                mvarElbow.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.FLNG
                mvarFlowKnown.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.GENC
                mvarGenComp.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.HEXG
                mvarHeatExch.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.ORIF
                mvarOrifice.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.PNKN
                mvarPressureKnown.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.PUMP
                mvarPump.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.RLFV
                mvarReliefValve.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.SCRN
                mvarScreen.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.SEPM
                mvarSeparator.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.SPRY
                mvarSpray.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.TANK
                mvarTank.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.TEWY
                mvarTeeWye.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.TWVL
                mvarThreeWayValve.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.VALV
                mvarValve.SetJctTypeMDParam(Param, Selected)
            Case CompTypes.VENT
                mvarVenturi.SetJctTypeMDParam(Param, Selected)
        End Select
    End Sub
    Public Sub UpdateRawDataRefs()
        'Description:   Makes any necessary changes to RawData References held by objects
        '               within the OGJct type specific objects.
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' SetInteralToJctType must have selected a type first, or this call has no object to act
        ' on.
        mvarInternalType.UpdateRawDataRefs(RawDataFileName, Number)
    End Sub
    Public Function ReversePipeTag(ByRef PipeTag As Integer) As Boolean
        'Description: This function is used to change pipe flow direction (called by frmPipeProperties)
        '             It changes the PipeTag number referring to this jct in the pipe object.
        '             It will swap it in the jct if it's a bi-direction jct (Tank, Separator, etc.)
        '             And will also interchange the first two pipe spots (1 and 2) for twoLow/oneHigh
        '             jcts (Tanks, Separator, GenComp, etc.)
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim JctPipeTag As Integer
        Dim ReturnValue As Integer
        '
        'assume we don't change the connectivity
        ReversePipeTag = False
        'get the pipe tag from the tag
        JctPipeTag = PipeConnectedAt(PipeTag)
        ' A pipe not connected to this jct returns False and leaves the connectivity unchanged.
        If JctPipeTag = 0 Then Exit Function
        'reverse the in/out direction in the jct
        mvarPipeNumber(JctPipeTag) = -mvarPipeNumber(JctPipeTag)
        'if we reach here we changed the connectivity
        ReversePipeTag = True
        'interchange the first two pipe spots when the outlet pipe now sits in front of the inlet pipe
        If mvarNumberOfPipes = 2 Then
            ' For a two-pipe jct the inlet (positive) is kept in slot 1. Example: (5, 7) with pipe
            ' 5 reversed becomes (-5, 7), which is swapped to (7, -5). mvarPipeIndex is swapped
            ' with it so the two arrays stay aligned slot for slot.
            If mvarPipeNumber(1) < 0 And mvarPipeNumber(2) > 0 Then
                SwapIntegers(mvarPipeNumber(1), mvarPipeNumber(2))
                SwapIntegers(mvarPipeIndex(1), mvarPipeIndex(2))
            End If
        End If
        ReturnValue = IsJctDefined(False, True)
    End Function 'ReversePipeTag
End Class
