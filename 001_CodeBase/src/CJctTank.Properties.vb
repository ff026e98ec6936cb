Option Strict Off
Option Explicit On

Partial Friend Class CJctTank

    ' The location of the junction's own elevation (CJctCommon.JctElevation), from which the
    ' pipe depths are measured.
    Private Const SI As Integer = 1

    ' Difference methods of the tank equations.
    Private Enum DiffMethodEnum
        diffmethodExplicitBE = 0
    End Enum

    'NOTE:  Internal units for all single and double values MUST be in feet,
    '       lbm/s, PSIA and deg. F.  Thus all default units should be returned
    '       in this format.  Also all Import/Export data MUST be in these units
    '       to properly align with data screens

    '
    '
    'MDs
    'MD Store holds and remembers all native (persistent) settings
    'for all MDs in this tank list.  This is needed when user goes
    'from a situation where tank data are repressed (such as Transient
    'SIMPLE to a situation where they are not (such as Transient XTS)
    'and back again.  Basically, this store holds non temporary data.
    'During default Transient XTS mode, however, this store does not change or
    'come into play.
    '
    '   Create property for Junction Type storage


    '///
    '/// Property Definition Handling.
    '///

    Public ReadOnly Property PipeDepth(ByVal Index As Integer) As Single
        Get
            ' In EXE_Mode a runtime error skips to the next statement. A failed lookup then leaves
            ' the return value at its default of 0.
            If EXE_Mode Then On Error Resume Next

            Dim ElevationInFeet As Single

            ' An index outside 1..NumJctTypePipes, or depth units that are not recognised, returns
            ' 0 rather than failing.
            If ((Index >= 1) And (Index <= NumJctTypePipes)) _
                    And UnitsExist(Me.DepthUnits) Then

                ElevationInFeet = UNITS.Convert_To_Feet(DepthUnits) * mvarPipeDepthElev(Index)
                If UsePipeElevation = 1 Then     'This option is deprecated and is always true thus actual pipe elevation should be computed from tank ellevation etc.
                    If ParentJctIndex > 0 Then
                        ' The stored depth is measured down from the parent junction's elevation.
                        ' For example, a junction at 100 ft and a depth of 12 ft give 88 ft.
                        PipeDepth = JctObj(ParentJctIndex).JctElevation(SI) - ElevationInFeet
                    Else
                        PipeDepth = ElevationInFeet
                    End If
                Else
                    PipeDepth = ElevationInFeet      'Deprecated
                End If
            Else
                PipeDepth = 0
            End If
        End Get
    End Property

    Public ReadOnly Property PipeElevFt(ByVal ConnectionIndex As Integer, Optional ByVal PipeIndex As Integer = -1, Optional ByVal UpdateElevations As Boolean = False) As Single
        Get
            If EXE_Mode Then On Error Resume Next

            ' Elevations are recomputed before reading only when the caller asks for it. Otherwise
            ' the last stored values are returned.
            If UpdateElevations Then Call SetInitialElevationData()

            Dim PipeOfIndex As Integer
            Dim ThisJunction As CJctCommon

            ' A PipeIndex of 0 or less means ConnectionIndex is already the position in this
            ' tank's arrays.
            If PipeIndex <= 0 Then
                If ((ConnectionIndex >= 1) And (ConnectionIndex <= NumJctTypePipes)) Then
                    PipeElevFt = mvarPipeElevFt(ConnectionIndex)
                End If
            Else
                ' Otherwise the pipe number is looked up in the parent junction's pipe list, and
                ' its position there indexes mvarPipeElevFt. This assumes both lists keep the same
                ' order. With no parent, or no match, the result is 0.
                If ParentJctIndex > 0 Then
                    ThisJunction = JctObj(ParentJctIndex)
                    For PipeOfIndex = 1 To ThisJunction.NumberOfPipes
                        If ThisJunction.PipeIndex(PipeOfIndex) = PipeIndex Then
                            PipeElevFt = mvarPipeElevFt(PipeOfIndex)
                            Exit Property
                        End If
                    Next PipeOfIndex
                    ThisJunction = Nothing
                End If
            End If
        End Get
    End Property

    Public Property OptimizeFlag() As Integer
        Get
            'if optimizing pipes, the data should not change
            'so as not to mess up dispatch trains for optimization
            OptimizeFlag = mvarOptimizeFlag
        End Get
        Set(ByVal Value As Integer)
            If EXE_Mode Then On Error Resume Next

            mvarOptimizeFlag = Value
        End Set
    End Property

    Public ReadOnly Property PipeDepthFt(ByVal ConnectionIndex As Integer, Optional ByVal PipeIndex As Integer = -1) As Single
        Get
            If EXE_Mode Then On Error Resume Next

            Dim PipeOfIndex As Integer
            Dim ThisJunction As CJctCommon

            ' Same lookup rules as PipeElevFt. A PipeIndex above 0 is matched against the parent
            ' junction's pipe list, and no match returns 0.
            If PipeIndex <= 0 Then
                If ((ConnectionIndex >= 1) And (ConnectionIndex <= NumJctTypePipes)) Then
                    PipeDepthFt = mvarPipeDepthFt(ConnectionIndex)
                End If
            Else
                If ParentJctIndex > 0 Then
                    ThisJunction = JctObj(ParentJctIndex)
                    For PipeOfIndex = 1 To ThisJunction.NumberOfPipes
                        If ThisJunction.PipeIndex(PipeOfIndex) = PipeIndex Then
                            PipeDepthFt = mvarPipeDepthFt(PipeOfIndex)
                            Exit Property
                        End If
                    Next PipeOfIndex
                    ThisJunction = Nothing
                End If
            End If
        End Get
    End Property

    Public Property LiquidElevationFt(ByVal LiqLevelType As LiqLevelEnum) As Single
        Get
            ' In the explicit BE method, or for a non-volume storage tank, only one level is kept.
            ' LiqLevelType is then ignored and the current value is returned.
            If (TransientControl.DifferenceMethod = DiffMethodEnum.diffmethodExplicitBE) Or (TankType = tanktypeEnum.tanktypeNonVolStorageTypeTank) Then
                LiquidElevationFt = mvarLiquidElevationFt
            Else
                Select Case LiqLevelType
                    ' Initial reads the level saved for the previous time step, and Hydro reads
                    ' the current one.
                    Case LiqLevelEnum.LiqLevelInitial
                        LiquidElevationFt = mvarLiquidElevationPreviousTimeFt
                    Case LiqLevelEnum.LiqLevelHydro
                        LiquidElevationFt = mvarLiquidElevationFt
                    Case LiqLevelEnum.LiqLevelAll
                        ' LiqLevelAll has no single value to read. It only logs, and the property
                        ' returns 0.
                        WriteLog()
                End Select
            End If
        End Get
        Set(ByVal Value As Single)
            ' In that mode both stored levels are written together so they never differ, whatever
            ' LiqLevelType is passed.
            If (TransientControl.DifferenceMethod = DiffMethodEnum.diffmethodExplicitBE) Or (TankType = tanktypeEnum.tanktypeNonVolStorageTypeTank) Then
                mvarLiquidElevationPreviousTimeFt = Value
                mvarLiquidElevationFt = Value
            Else
                Select Case LiqLevelType
                    Case LiqLevelEnum.LiqLevelInitial
                        mvarLiquidElevationPreviousTimeFt = Value
                    Case LiqLevelEnum.LiqLevelHydro
                        mvarLiquidElevationFt = Value
                    Case LiqLevelEnum.LiqLevelAll
                        mvarLiquidElevationPreviousTimeFt = Value
                        mvarLiquidElevationFt = Value
                End Select
            End If
        End Set
    End Property

    Public Property LiquidHeightFt(ByVal LiqLevelType As LiqLevelEnum) As Single
        Get
            If (TransientControl.DifferenceMethod = DiffMethodEnum.diffmethodExplicitBE) Or (TankType = tanktypeEnum.tanktypeNonVolStorageTypeTank) Then
                LiquidHeightFt = mvarLiquidHeightFt
            Else
                Select Case LiqLevelType
                    Case LiqLevelEnum.LiqLevelInitial
                        LiquidHeightFt = mvarLiquidHeightPreviousTimeFt
                    Case LiqLevelEnum.LiqLevelHydro
                        LiquidHeightFt = mvarLiquidHeightFt
                    Case LiqLevelEnum.LiqLevelAll
                        WriteLog()
                End Select
            End If
        End Get
        Set(ByVal Value As Single)
            If (TransientControl.DifferenceMethod = DiffMethodEnum.diffmethodExplicitBE) Or (TankType = tanktypeEnum.tanktypeNonVolStorageTypeTank) Then
                mvarLiquidHeightPreviousTimeFt = Value
                mvarLiquidHeightFt = Value
            Else
                Select Case LiqLevelType
                    Case LiqLevelEnum.LiqLevelInitial
                        mvarLiquidHeightPreviousTimeFt = Value
                    Case LiqLevelEnum.LiqLevelHydro
                        mvarLiquidHeightFt = Value
                    Case LiqLevelEnum.LiqLevelAll
                        mvarLiquidHeightPreviousTimeFt = Value
                        mvarLiquidHeightFt = Value
                End Select
            End If
        End Set
    End Property

    Public Property EventFirstLocation(ByVal Index As Integer) As Integer
        Get
            ' Index is not range-checked in any of the event properties. The caller must keep it
            ' within the dimensioned arrays, or an error is raised.
            EventFirstLocation = mvarEventFirstLocation(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstLocation(Index) = Value
        End Set
    End Property

    Public Property EventFirstObject(ByVal Index As Integer) As Integer
        Get
            EventFirstObject = mvarEventFirstObject(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstObject(Index) = Value
        End Set
    End Property

    Public Property EventFirstObjectIndex(ByVal Index As Integer) As Integer
        Get
            EventFirstObjectIndex = mvarEventFirstObjectIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventFirstObjectIndex(Index) = Value
        End Set
    End Property

    Public Property EventOperator(ByVal Index As Integer) As Integer
        Get
            EventOperator = mvarEventOperator(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventOperator(Index) = Value
        End Set
    End Property

    Public Property EventParameter(ByVal Index As Integer) As Integer
        Get
            EventParameter = mvarEventParameter(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventParameter(Index) = Value
        End Set
    End Property

    Public Property EventSecondLocation(ByVal Index As Integer) As Integer
        Get
            EventSecondLocation = mvarEventSecondLocation(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondLocation(Index) = Value
        End Set
    End Property

    Public Property EventSecondObject(ByVal Index As Integer) As Integer
        Get
            EventSecondObject = mvarEventSecondObject(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondObject(Index) = Value
        End Set
    End Property

    Public Property EventSecondObjectIndex(ByVal Index As Integer) As Integer
        Get
            EventSecondObjectIndex = mvarEventSecondObjectIndex(Index)
        End Get
        Set(ByVal Value As Integer)
            mvarEventSecondObjectIndex(Index) = Value
        End Set
    End Property

    Public Property EventValue(ByVal Index As Integer) As Single
        Get
            EventValue = mvarEventValue(Index)
        End Get
        Set(ByVal Value As Single)
            mvarEventValue(Index) = Value
        End Set
    End Property

    Public Property EventValueUnits(ByVal Index As Integer) As String
        Get
            EventValueUnits = mvarEventValueUnits(Index)
        End Get
        Set(ByVal Value As String)
            mvarEventValueUnits(Index) = Value
        End Set
    End Property

    Public Property RepeatTransient(ByVal Index As Integer) As Boolean
        Get
            ' The value is kept as an Integer and converted implicitly under Option Strict Off.
            ' True is stored as -1, and any nonzero stored value reads back as True.
            RepeatTransient = mvarRepeatTransient(Index)
        End Get
        Set(ByVal Value As Boolean)
            mvarRepeatTransient(Index) = Value
        End Set
    End Property

    Public Property TankVolumeData() As CRawDataSet
        Get
            TankVolumeData = mvarTankVolumeData
        End Get
        Set(ByVal Value As CRawDataSet)
            mvarTankVolumeData = Value
        End Set
    End Property

    ''' <summary>
    ''' The surface pressure of the first transient table at the simulation time, or, with events,
    ''' of the table of the last event taken (the junction's TransEventFlag) from that event's time
    ''' (none yet: the steady pressure), in the surface pressure units as the steady pressure is
    ''' converted, or in percent of the steady pressure. A table of the surface elevation or of a
    ''' closed tank's relief pressure leaves the surface pressure as it is.
    ''' </summary>
    Public Sub TransientUpdate()
        Dim Value As Single
        Dim n As Integer
        If AbsoluteTime <> 0 Then n = JctObj(ParentJctIndex).TransEventFlag - 1
        If Not TransientExists Or n < 0 Or TankType = 2 Or (TankType = 0 And TransientModel = 1) Then Exit Sub
        Value = SolveMod.TransientTableValue(mvarTransientData(n), RepeatTransient(n), JctObj(ParentJctIndex).EventStartTime)
        If PctDependentValues = 0 Then
            SurfacePressureSolver = UNITS.ConvertPressure(Value, SurfacePressureUnits, "", GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, LiquidElevationFt(LiqLevelEnum.LiqLevelInitial), 0))
        Else
            SurfacePressureSolver = SurfacePressureSteady * Value / 100
        End If
    End Sub

    Public Function ChangeJctSpecificParams(ByRef PrameterID As ChangeParamsEnum, ByRef ChangeCode As ChangeCodeEnum, ByRef NewSingleParam As Single, ByRef NewIntParam As Integer, ByRef NewStringParam As String) As ChangeObjErrorEnum
        If EXE_Mode Then On Error Resume Next

        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone

        Select Case PrameterID

            Case ChangeParamsEnum.prmPipeOptLevel

                ' An OptimizeFlag of -1 locks the optimization level. Any change request is then
                ' rejected as invalid.
                If (Me.OptimizeFlag <> -1) Then
                    ' The candidate starts from the current value, so ChangeIntegerValue can apply
                    ' ChangeCode and NewIntParam to it. The property is assigned only after the
                    ' candidate passes the checks below, and a rejected value leaves it unchanged.
                    Dim val_NewIntParam As Integer = OptimizeFlag
                    Call ChangeIntegerValue(ChangeCode, NewIntParam, val_NewIntParam, ChangeJctSpecificParams)
                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        Select Case val_NewIntParam
                            ' Only levels 0, 2 and 3 are accepted. Level 1 and all other values
                            ' are rejected.
                            Case 0, 2, 3
                                OptimizeFlag = val_NewIntParam
                            Case Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End Select
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                End If

            Case ChangeParamsEnum.prmJctTankSurfPres

                Dim val_NewSingleParam As Single = SurfacePressure
                Call ChangeSingleValue(ChangeCode, NewSingleParam, val_NewSingleParam, ChangeJctSpecificParams)

                If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                    If val_NewSingleParam > 0 Then
                        SurfacePressure = val_NewSingleParam
                    Else 'Test new value vs the pressure base
                        Dim TestValue As Single
                        TestValue = UNITS.ConvertPressure(val_NewSingleParam, SurfacePressureUnits, "psia", -1)
                        If TestValue > 0 Then
                            SurfacePressure = val_NewSingleParam
                        Else
                            ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                        End If
                    End If
                End If


            Case ChangeParamsEnum.prmJctTankTemp
                ' Temperature can only be changed while heat transfer is modeled. Otherwise the
                ' request conflicts with the current settings.
                If IsHeatTransferModeled() Then
                    Dim val_NewSingleParam As Single = Temperature
                    Call ChangeSingleValue(ChangeCode, NewSingleParam, val_NewSingleParam, ChangeJctSpecificParams)

                    If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                        If val_NewSingleParam > 0 Then
                            Temperature = val_NewSingleParam
                        Else 'Test new value vs absolute zero
                            Dim TestValue As Single
                            TestValue = UNITS.ConvertTemperature(val_NewSingleParam, TemperatureUnits, "deg. R")
                            If TestValue > 0 Then
                                Temperature = val_NewSingleParam
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case ChangeParamsEnum.prmJctTankLiqSurfElev
                Dim val_NewSingleParam As Single = LiquidElevation
                Call ChangeSingleValue(ChangeCode, NewSingleParam, val_NewSingleParam, ChangeJctSpecificParams)
                If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                    ' The liquid surface elevation must be above zero. Zero and negative values
                    ' are rejected.
                    If val_NewSingleParam > 0 Then
                        LiquidElevation = val_NewSingleParam
                    Else
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                    End If
                End If

            Case ChangeParamsEnum.prmJctTankLiqSurfType

                ' Surface type, bottom elevation and area can only be changed in Transient XTS
                ' analysis and for a volume storage tank. Every other case returns a conflict.
                If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) Then
                    If Not (Me.TankType = tanktypeEnum.tanktypeVolumeStorageTypeTank) Then
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                    Else
                        Dim val_NewIntParam As Integer = LiquidSurfaceType
                        Call ChangeIntegerValue(ChangeCode, NewIntParam, val_NewIntParam, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            ' Only surface types 0 and 1 are accepted.
                            If (val_NewIntParam = 0) Or (val_NewIntParam = 1) Then
                                LiquidSurfaceType = val_NewIntParam
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case ChangeParamsEnum.prmJctTankBottomElev
                If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) Then
                    If Not (Me.TankType = tanktypeEnum.tanktypeVolumeStorageTypeTank) Then
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                    Else
                        Dim val_NewSingleParam As Single = TankElevationBottom
                        Call ChangeSingleValue(ChangeCode, NewSingleParam, val_NewSingleParam, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            If val_NewSingleParam > 0 Then       'Arbitrary statement
                                TankElevationBottom = val_NewSingleParam
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If

            Case ChangeParamsEnum.prmJctTankArea
                If (FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS) Then
                    If Not (Me.TankType = tanktypeEnum.tanktypeVolumeStorageTypeTank) Then
                        ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                    Else
                        Dim val_NewSingleParam As Single = TankArea
                        Call ChangeSingleValue(ChangeCode, NewSingleParam, val_NewSingleParam, ChangeJctSpecificParams)
                        If ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrNone Then
                            If val_NewSingleParam > 0 Then       'Arbitrary statement
                                TankArea = val_NewSingleParam
                            Else
                                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamValueInvalid
                            End If
                        End If
                    End If
                Else
                    ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrParamConflict
                End If


            Case Else

                ' Parameter IDs not handled above are not tank parameters.
                ChangeJctSpecificParams = ChangeObjErrorEnum.chngerrInvalidParamID

        End Select

    End Function

    Public Function RemoveNonCustomData(ByRef InString As String) As String
        'REMOVE UNWANTED DATA FROM EXPORT STRING
        If EXE_Mode Then On Error Resume Next

        'the first 2 fields are the object id and data id - this removes the second field
        Dim TargetField As Integer
        Dim HoldString As String

        HoldString = InString
        TargetField = 2
        ' The fields are comma separated and field 2 is the data id. Field 1, the object id, is
        ' kept.
        HoldString = NullFieldInString(HoldString, TargetField, sepTypeEnum.SepTypeComma)
        RemoveNonCustomData = HoldString

    End Function

    Public Sub GetPropertyDefinedString(ByRef PrevLineNumber As Integer, ByRef ReturnStatus As Integer, ByRef DefinitionOnly As Boolean, ByRef DefinedString As String)

        'This procedure returns the next DEFINED database column
        '   or the column NumberDefined variable programatically
        'The boolean variable "DefinitionOnly", if True, leads to
        '   just the part of the property string before the "=" being returned
        'If "DefinitionOnly" is false, then the whole property string is returned,
        '   minus the "= Defined" or "= Undefined" part at the end
        '
        'This routine requires the calling loop send a positive LineNumber for the
        '   first Call, then send the previously returned line number for all subsequent
        '   calls.
        '
        'The caller can tell when all lines have been enumerated because 0 is
        '   returned in PrevLineNumber when there are no more strings to return

        If EXE_Mode Then On Error Resume Next

        Dim LineLoop As Integer
        Dim FirstLoop As Integer
        Dim NumberDefined As Integer

        'If ReturnStatus = 2 then and only then will this function return any properties
        ' not defined thus the use of the ANY variable.
        'Actually this concept should not be used due to a pending requirement that the Me.Property window
        ' should indicate the status of all properties but did in the past.  Now the status is indicated
        ' after entering data using white for unused data and yellow for all other data


        'It may not be great programming, but just return nothing if the props have never been set
        ' up.  This works for the UNITS.
        If PrevLineNumber = -2 Then 'standard value for unset initialize
            ' A PrevLineNumber of -2 empties the definition table instead of reading it. The
            ' arrays are redimensioned to indices 0..10 and the count is zeroed, so later calls
            ' find nothing to return.
            mvarNumPropDefs = 0
            ReDim mvarPropDefString(10)
            ReDim mvarPropDefStatus(10)
            Exit Sub
        End If

        If PrevLineNumber < 0 Then
            FirstLoop = 1
        Else
            FirstLoop = PrevLineNumber + 1
        End If

        ' Past the last definition there is nothing to return. This also covers an empty table,
        ' which returns 0 in both counting and stepping mode.
        If FirstLoop > mvarNumPropDefs Then
            PrevLineNumber = 0
            DefinedString = ""
            Exit Sub
        End If

        NumberDefined = 0
        'Find the next defined string. It will be returned in "DefinedString", or
        '   if the line is found, PrevLineNumber is set to it.  If not, PrevLineNumber returns 0 and
        '   DefinedString returns nothing.
        For LineLoop = FirstLoop To mvarNumPropDefs
            If mvarPropDefStatus(LineLoop) = ReturnStatus Or ReturnStatus = 2 Then 'find a string that is defined
                If PrevLineNumber < 0 Then 'this is the first entry, so before counting or returning anything
                    NumberDefined = NumberDefined + 1 'we need to count how many items are defined
                Else
                    If DefinitionOnly Then
                        DefinedString = mvarPropDefString(LineLoop)  'Just return the string
                    Else
                        ' Status 0 is reported as Undefined. Any other status is reported as
                        ' Defined.
                        If mvarPropDefStatus(LineLoop) = 0 Then
                            DefinedString = mvarPropDefString(LineLoop) & " = Undefined"
                        Else
                            DefinedString = mvarPropDefString(LineLoop) & " = Defined"
                        End If
                    End If
                    PrevLineNumber = LineLoop
                    Exit For
                End If
            Else
                If LineLoop = mvarNumPropDefs And PrevLineNumber >= 0 Then
                    PrevLineNumber = 0
                    DefinedString = ""
                End If
            End If
        Next LineLoop

        'return the number defined if previous line number was negative
        If PrevLineNumber < 0 Then
            PrevLineNumber = NumberDefined
            DefinedString = "" 'this stops the transferal of those strings
        End If

        'PrevLineNumber is the returned line number or the returned number of defined things

    End Sub

    ''' <summary>
    ''' A tank takes one pipe or more, in either direction; appends a "Pipe Connections" line.
    ''' </summary>
    Public Function JctConnectionsOK(ByRef Parent As CJctCommon) As Boolean
        JctConnectionsOK = (Parent.NumberOfPipes >= 1)
        If NumJctTypePipes <> Parent.NumberOfPipes Then NumJctTypePipes = Parent.NumberOfPipes

        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Pipe Connections"
        mvarPropDefStatus(mvarNumPropDefs) = If(JctConnectionsOK, 1, 0)
    End Function

    ''' <summary>
    ''' The entries the tank window asks for: the surface pressure and temperature (their units
    ''' "None" when left empty) and, for an event-started transient, the event values. Appends a
    ''' line for each, 1 defined and 0 undefined.
    ''' </summary>
    Public Function JctPropertiesOK(ByRef Parent As CJctCommon, ByRef AllowExtendedResults As Boolean) As Boolean
        Dim Result As Boolean = True

        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Pressure"
        mvarPropDefStatus(mvarNumPropDefs) = If(UnitsExist(SurfacePressureUnits), 1, 0)
        If Not UnitsExist(SurfacePressureUnits) Then Result = False

        mvarNumPropDefs = mvarNumPropDefs + 1
        mvarPropDefString(mvarNumPropDefs) = "Temperature"
        mvarPropDefStatus(mvarNumPropDefs) = If(UnitsExist(TemperatureUnits), 1, 0)
        If Not UnitsExist(TemperatureUnits) Then Result = False

        If Not CJctCommon.EventValuesDefined(AbsoluteTime, mvarEventParameter, mvarEventValueUnits, mvarNumPropDefs, mvarPropDefString, mvarPropDefStatus) Then Result = False

        JctPropertiesOK = Result
    End Function

    Public Sub ResetJctTypeMDToTempSettings(Optional ByRef ClearTempOnly As Boolean = False)
        If EXE_Mode Then On Error Resume Next

        ' With ClearTempOnly, the store is discarded and the current settings are left as they
        ' are.
        If ClearTempOnly Then
            mvarMDStore = Nothing
            Exit Sub
        End If

        ' The current settings are cleared first, so only the stored settings remain after they
        ' are reapplied.
        ClearAllJctTypeMDParams()
        Dim DynElementLoop As Integer
        With mvarMDStore
            ' Every stored element is applied again in the order it was saved.
            For DynElementLoop = 1 To .NumElements
                SetJctTypeMDParam(.Element(DynElementLoop), True)
            Next DynElementLoop

        End With 'mvarMDStore

    End Sub

    Public Sub MakeTempJctTypeMDSettings()
        If EXE_Mode Then On Error Resume Next

        Dim count As Integer
        ' The store is rebuilt from scratch each time, so it holds only the parameters
        ' 1..mvarNumMDParameters that are set at the moment of this call.
        mvarMDStore = Nothing
        mvarMDStore = New CDynArray

        For count = 1 To mvarNumMDParameters
            mvarMDStore.AddElement(mvarMDParameters(count), -1)
        Next count

    End Sub

End Class
