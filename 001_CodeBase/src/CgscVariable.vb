Option Strict Off
Option Explicit On

''' <summary>
''' One goal-seek variable. It holds the user's definition of the variable (object, parameter,
''' bounds), the solver indices resolved for a run, and the latest solver value in both base
''' units and user units.
''' </summary>
Friend Class CgscVariable
    'local variable(s) to hold property value(s)

    '------------------------------------------------------------------------------------------------
    'data describing the variable
    Public VariableID As Integer 'id of the variable
    ''' <summary>
    ''' Greater than 0 selects a junction; 0 selects a pipe. For junctions the value is compared
    ''' with JctType in SetupSolver.
    ''' </summary>
    Public ObjectType As Integer 'enumeration designating the type of object for this variable: pipes, tanks, junctions, etc
    Public ObjectTag As Integer 'for pipes the tag and for junctions the number (Junections may not be renumbered for gsc)
    Public ParameterType As Integer 'enumeration designating the type of data, such as pump speed, ROV, Active, Ua, etc
    Public LinkTag As Integer 'for junctions that have two choices, this is the other end (note all pipe variables have only one end and that data is in ObjectNumber)
    Public BoundLower As Single 'lower bound to the variable value
    Public BoundUpper As Single 'upper bound to the variable value
    ''' <summary>
    ''' This is not saved by BuildData or read by ParseData, so after ParseData it holds
    ''' whatever was set before. For a new object that is False.
    ''' </summary>
    Public Apply As Boolean 'does this object apply to the solver or not

    'these are set in the run object. They are '0' if the object is not used and the solver index if it is used
    'note that the pipe indices are set with the pipe indices in the solver
    Public ObjectIndex As Integer 'used pointer to the pipe or junction
    Public LinkIndex As Integer 'index to the other end if the variable is for a junction which has two ends in the network
    Public DesignVariableIndex As Integer 'pointer index into the design variable array for the solver

    'data returned from the iterative solver
    Private mvarVariableValueSolver As Single 'the value the solver calculated
    ''' <summary>
    ''' This is in mvarVariableUserUnits. It is set only by SetVariableValueSolver.
    ''' </summary>
    Private mvarVariableValueUser As Single 'the value that SetVariableValueSolver used to set the value
    Private mvarVariableUserUnits As String 'user's units for the value which were used when SetVariableValueSolver was executed
    ''' <summary>
    ''' Both solver bounds are in solver base units and are filled by SetupBoundsSolver from
    ''' BoundLower and BoundUpper.
    ''' </summary>
    Public BoundLowerSolver As Single 'solver value of the lower bound of the gsc variable
    Public BoundUpperSolver As Single 'solver value of the upper bound of the gsc variable

    Public Function ArchiveOutput() As String

        '***********************************************************************************************************************
        '* Name: ArchiveOutput
        '*
        '* Inputs:
        '*        Type		Name					Description
        '*	
        '*
        '* Outputs:
        '*        Type		Name					Description
        '*        String	ReturnString			string of archive data
        '*
        '* Calls:
        '*        n/a
        '*
        '* Called By:
        '*        modBatchNumerics.LoadSystemArchive
        '*
        '* Functional Description:
        '*		This function creates a string of data to be written to the system archive
        '*		file.
        '*
        '* Modification History:
        '* Date        Description
        '* 11/06/03    Created
        '*			
        '***********************************************************************************************************************

        Dim ReturnString As String

        '**********************************************************************************************************************
        '  Build the return string and write it to the file. Local file I/O formatting is used for the dynamic
        '  variable array.                                                                         
        '**********************************************************************************************************************
        If EXE_Mode Then
            ' With EXE_Mode set, a failing statement is skipped and the next one runs, so a
            ' failed conversion can leave a field empty in the returned string.
            On Error Resume Next
        End If
        ' Only the ID and the solver-unit value are archived; UnarchiveOutput reads these two
        ' fields in this order. The value is in base units, so it needs no units to be
        ' restored.
        ReturnString = CDecimalWrite(ToSTR(VariableID))
        ReturnString = ReturnString & "," & CDecimalWrite(ToSTR(VariableValueSolver))

        ArchiveOutput = ReturnString

    End Function

    Public Function SetupSolver(ByRef ErrorString As String) As Boolean

        '***********************************************************************************************************************
        '* Name: SetupSolver (GSC)
        '*
        '* Inputs:
        '*        Type		Name					Description
        '*	
        '*
        '* Outputs:
        '*        Type		Name					Description
        '*	ErrorString		string					contains message of errors encountered
        '^    Apply			Boolean					a variable to apply is set false if the variable cannot be set
        '*
        '* Calls:
        '*	PipeIndexFromTag (mod_GlobalFuntions)
        '*	JctIndexFromTag (mod_GlobalFunctions)
        '*	JunctionTypeText (mod_GlobalFunctions)
        '*
        '* Called By:
        '*	SetupSolver: for all morphologies which can be solved on the first call to the iterative solver.
        '*
        '* Functional Description:
        '*	This function re-initializes the PipeIndex and JctIndex values and checks to see if the
        '*	variable exists and is the proper type (in case it has been redefined). The object is then not applied
        '*	to the variable manager.
        '* Modification History:
        '* Date        Description
        '* 5/24/04     Original code
        '* 3/21/06     converted code so that it checks the parameter type
        '                                                                         
        '***********************************************************************************************************************

        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim Indentation As String

        Indentation = Space(3)
        SetupSolver = True

        ' A variable with Apply False is skipped and reported as OK. Apply is cleared below on
        ' failure, so a variable rejected once is skipped by later calls to SetupSolver and
        ' SetObjectIndices.
        If Not Apply Then
            Exit Function
        End If

        'redefine the object index from the tag number
        If ObjectType > 0 Then
            ObjectIndex = JctIndexFromTag(ObjectTag)
        Else
            ObjectIndex = PipeIndexFromTag(ObjectTag)
        End If
        'check and see if the pipe/junction exists
        If ObjectIndex = 0 Then
            'if the object does not exist then do not override it
            SetupSolver = False
            If ObjectType > 0 Then
                ' Each message starts with vbCrLf, so messages from many variables can be
                ' appended to the same ErrorString.
                ErrorString = ErrorString & vbCrLf & "Junction " & ObjectTag & " is used as a Goal Seek & Control variable, but doesn't exist in the" & " current scenario."
            Else
                ErrorString = ErrorString & vbCrLf & "Pipe " & ObjectTag & " is used as a Goal Seek & Control variable, but doesn't exist in the" & " current scenario."
            End If
            ErrorString = ErrorString & vbCrLf & Indentation & "Cannot use it as a Goal Seek & Control variable."
            Apply = False
            Exit Function
        End If

        '  redefined the tag index for those objects that have two ends which are selectable
        If ObjectType > 0 Then
            LinkIndex = JctIndexFromTag(LinkTag)
        Else
            LinkIndex = PipeIndexFromTag(LinkTag)
        End If

        '  if two ends can be chosen, check to see if the pipe/junction exists
        If LinkTag <> 0 And LinkIndex = 0 Then
            SetupSolver = False
            If ObjectType > 0 Then
                ErrorString = ErrorString & vbCrLf & "Junction " & ObjectTag & " is linked to Junction " & LinkTag & " as a Goal Seek & Control variable," & vbCrLf & Indentation & "but doesn't exist in " & "the current scenario. Cannot use it as a Goal Seek & Control variable."
            Else
                ErrorString = ErrorString & vbCrLf & "Pipe " & ObjectTag & " is linked to Pipe " & LinkTag & " as a Goal Seek & Control variable," & vbCrLf & Indentation & "but doesn't exist in " & "the current scenario. Cannot use it as a Goal Seek & Control variable."
            End If
            Apply = False
        End If

        If ObjectType > 0 Then
            ' This compares ObjectType with the junction's JctType. It catches a junction
            ' number that now belongs to a different junction type.
            If ObjectType <> JctObj(ObjectIndex).JctType Then
                SetupSolver = False
                ErrorString = ErrorString & vbCrLf & "Junction " & ObjectTag & " is a " & JunctionTypeText(JctObj(ObjectIndex).JctType) & " but the Goal Seek & Control Manager has it as a " & JunctionTypeText(ObjectType) & "."
                ErrorString = ErrorString & vbCrLf & Indentation & "Redefine variable in Goal Seek & Control Manager."
                Apply = False
            End If
        End If

    End Function

    Public Function BuildData() As String

        '***********************************************************************************************************************
        '* Name: BuildData
        '*
        '* Inputs:
        '*        Type		Name					Description
        '*	
        '*
        '* Outputs:
        '*        Type		Name					Description
        '*	BuildData		String					File Device string
        '*
        '* Calls:
        '*	CDecimalWrite (mod_FileIO)
        '*	ToStr (mod_FunctionsString)
        '*
        '* Called By:
        '*	SaveData, CCgscManager class (SaveGscFile)
        '*
        '* Functional Description:
        '*	This function builds a string of comma separated values which contains the properties of
        '*	this object. The object can then be placed in a file and read back from this string. No
        '*	checking is done to insure the validity of the data or the account scenario.
        '*
        '* Modification History:
        '* Date        Description
        '* 12/17/97    Original code
        '*  1/22/99    Modified code to always save the data irregardless of
        '*             whether it is being used
        '*
        '***********************************************************************************************************************

#If Not Debug Then
        ' In non-debug builds, errors are skipped rather than raised, whatever EXE_Mode is.
        On Error Resume Next
        '**********************************************************************************************************************
        '  Build the return string and write it to the file. Local file I/O formatting is used for the dynamic
        '  variable array.                                                                         
        '**********************************************************************************************************************

#End If
        Dim ReturnString As String

        ' The field order here is the file format. ParseData reads the same seven fields in
        ' the same order, so both must change together. Apply and the solver-side values are
        ' not written.
        ReturnString = CDecimalWrite(ToSTR(VariableID))
        ReturnString = ReturnString & "," & CDecimalWrite(ToSTR(ObjectType))
        ReturnString = ReturnString & "," & CDecimalWrite(ToSTR(ObjectTag))
        ReturnString = ReturnString & "," & CDecimalWrite(ToSTR(ParameterType))
        ReturnString = ReturnString & "," & CDecimalWrite(ToSTR(LinkTag))
        ReturnString = ReturnString & "," & CDecimalWrite(ToSTR(BoundLower))
        ReturnString = ReturnString & "," & CDecimalWrite(ToSTR(BoundUpper))

        BuildData = ReturnString

    End Function

    Public Sub CopyMeFrom_DEAD(ByRef OtherVariable As CgscVariable)

    End Sub

    Public Sub ParseData(ByRef DataString As String)

        '***********************************************************************************************************************
        '* Name: ParseData
        '*
        '* Inputs:
        '*        Type		Name				Description
        '*	s				String				File Device string
        '*
        '* Outputs:
        '*        Type		Name				Description
        '*	VariableID		Integer				id number of the variable
        '*	VariableType	Integer				code designating the variable name/type
        '*	Apply			Boolean				does this object apply to the solver or not
        '*	BoundLower		Single				lower value that the variable can pass through
        '*	BoundUpper		Single				higher value that the variable can pass through
        '*	ObjectTag		Integer				designates which junction/pipe/pump that the variable is applied to
        '*	VariableSubNumber Integer			pointer to the branch number for the junction
        '*
        '* Calls:
        '*	GetDataFromString (mod_FileIO)
        '*
        '* Called By:
        '*	NewUserFile (GscManager.ocx)
        '*
        '* Functional Description:
        '*	This function gets the property information from the passed string and puts in the
        '*	appropriate variable so that it may be set to the class.
        '*
        '* Modification History:
        '* Date        Description
        '* 1/1/98      Original code (GetVariableData)
        '*
        '***********************************************************************************************************************
        Dim localError As Integer
        Dim lngindex As Integer
        Dim locallocation As Integer


#If Not Debug Then
        On Error Resume Next

        '**********************************************************************************************************************
        '  file device string may be generated with one reader or the other, initialize both
        '**********************************************************************************************************************
#End If
        ' lngindex and locallocation are the read position shared by every call below, so the
        ' calls must stay in file order.
        lngindex = 1
        locallocation = 0

        ' The fields are read in the order BuildData writes them. VariableID is read with the
        ' long reader, although it is written like the other integers.
        GetLongData(DataString, lngindex, locallocation, VariableID, localError)

        GetIntegerData(DataString, lngindex, locallocation, ObjectType, localError)
        GetIntegerData(DataString, lngindex, locallocation, ObjectTag, localError)

        GetIntegerData(DataString, lngindex, locallocation, ParameterType, localError)
        GetIntegerData(DataString, lngindex, locallocation, LinkTag, localError)
        ' Both bounds get the same default before parsing, so a bound that is not read keeps
        ' GetSpecialOutputFlags(3, False). SetupBoundsSolver later tests against this value.
        BoundLower = GetSpecialOutputFlags(3, False) 'need a default just in case there is a problem with the number processing
        BoundUpper = BoundLower
        GetSingleData(DataString, lngindex, locallocation, BoundLower, localError)
        ' localError is not examined after the reads, so a malformed field does not stop the
        ' following reads or reach the caller.
        GetSingleData(DataString, lngindex, locallocation, BoundUpper, localError)

    End Sub

    Public Function CheckVariable(ByRef ErrorString As String) As Boolean

        '***********************************************************************************************************************
        '* Name: CheckVariable
        '*
        '* Inputs:
        '*        Type		Name					Description
        '*	
        '*
        '* Outputs:
        '*        Type		Name					Description
        '*	ErrorString		string					contains message of errors encountered
        '*	CheckVariable	Boolean					whether or not the variable is OK
        '*
        '* Calls:
        '*	JunctionTypeText (mod_GlobalFunctions)
        '*
        '* Called By:
        '*	SetupSolver: calls CheckVariable for each variable defined in the GSC File.
        '*	CheckVariables: Calls CheckVariable for line length variables.
        '*
        '* Functional Description:
        '*	This function is supposed to check and see that a variable selected by the user
        '*	is appropriate for the pipe or junction that it is applied to. This function is
        '*	usually implemented by checking the combination of the object type and the parameter.
        '*	It is thus somewhat code intensive to implement completely but is advantageous for
        '*	helping the users understand what the GSC Solver is doing and why a 
        '*	parameter should not be varied, or why it has to be a certain way. This function
        '*	is called once right before the Variable array is set up the first time in the
        '*	GSC solver. 
        '*
        '* Modification History:
        '* Date        Description
        '* 2/26/97     Original code
        '* 3/21/06     converted code so that it checks the parameter type
        '***********************************************************************************************************************
#If Not Debug Then
        On Error Resume Next
#End If
        '**********************************************************************************************************************
        '  set function as true until proven guilty
        '**********************************************************************************************************************
        Dim temp_errorstring As String

        ' The function starts as True, so a variable that fails no test, or is never tested,
        ' counts as valid.
        CheckVariable = True

        'Only check the variable if the assigned ObjectIndex greater than 0
        If ObjectIndex <= 0 Then
            ' An unresolved object (index 0) passes with no message. SetupSolver is the method
            ' that reports objects that do not exist.
            Exit Function
        End If

        'Make sure the ObjectIndex is within the correct range
        If (ObjectType = 0) Then
            ' An index beyond MaxPipeIndex or MaxJctIndex leaves the function still True, so
            ' it passes without checks and without a message.
            If (ObjectIndex > MaxPipeIndex) Then
                Exit Function
            End If
        ElseIf (ObjectType > 0) Then
            If (ObjectIndex > MaxJctIndex) Then
                Exit Function
            End If
        End If

        ' Within every object type, a parameter type not listed only calls WriteLog and still
        ' passes. Listed cases with no body, such as pipe length, area and diameter, pass
        ' unconditionally.
        Select Case ObjectType


            Case enumGsc._gscPipeType

                With PipeObj(ObjectIndex)


                    Select Case ParameterType

                        '**********************************************************************************************************************
                        '  Check Length
                        '**********************************************************************************************************************
                        Case enumGsc._gscPipeLength

                        Case enumGsc._gscPipeArea

                        Case enumGsc._gscPipeRoughness
                            Select Case .RoughnessType
                                Case enumFrictionModel.constFrictionType
                                Case enumFrictionModel.sandyColebrookType
                                Case enumFrictionModel.mischFrictionType
                                Case enumFrictionModel.userSpecifiedFF
                                Case enumFrictionModel.userSpecifiedRoughness
                                Case enumFrictionModel.manningFrictionType

                                Case Else
                                    CheckVariable = False
                                    temp_errorstring = "does not use a friction model with a parameter that can be varied."
                            End Select
                        Case enumGsc._gscPipeUa
                            If IsHeatTransferModeled() And (.HeatTransferModel = HeatTransfer.Specified_UA_Model Or .HeatTransferModel = HeatTransfer.U_A_Model) Then
                                ' Ua needs heat transfer modeled, a specified-UA or U-A model,
                                ' a positive HTResistance(3) at the solver diameter, and
                                ' ResistanceGeometry 0. Any failure gives the single message
                                ' set below.
                                If .HTResistance(3)(GlobalMod.diaChangeEnum.diaSolver) <= 0 Or .ResistanceGeometry <> 0 Then
                                    CheckVariable = False
                                End If
                            Else
                                CheckVariable = False
                            End If
                            If Not CheckVariable Then temp_errorstring = "does not use convection heat transfer or does not have insulation."
                        Case enumGsc._gscPipeDiameter
                    End Select

                End With

            Case enumGsc._gscPumpVlvFlwParam

                With JctObj(ObjectIndex).JBranch

                    Select Case ParameterType

                        Case enumGsc._gscFlowRate
                            If Not UnitsExist(.BoundaryFlowUnits) Then
                                CheckVariable = False
                                temp_errorstring = "does not have an imposed flow modeled."
                            End If

                        Case Else
                            'UnRecognized Type
                            WriteLog()
                    End Select
                End With

            Case enumGsc._gscCheckValveType

                With JctObj(ObjectIndex).JCheckValve


                    Select Case ParameterType

                        Case enumGsc._gscVlvLossFactor
                            Select Case .LossType
                                Case enumJctLossType.CvLossType
                                Case enumJctLossType.KvLossType
                                Case enumJctLossType.kLossType
                                Case Else
                                    CheckVariable = False
                                    temp_errorstring = "does not use a constant Cv, Kv or K loss model."
                            End Select
                        Case enumGsc._gscVlvRestrictedArea
                            If Not UnitsExist(.RestrictedAreaUnits) Then
                                CheckVariable = False
                                temp_errorstring = "does not have CdA data."
                            End If
                        Case Else
                            WriteLog()

                    End Select

                End With
            Case enumGsc._gscControlValveType

                With JctObj(ObjectIndex).JControlValve


                    Select Case ParameterType

                        Case enumGsc._gscFlowRate
                            If JctObj(ObjectIndex).SpecialCondition Then
                                CheckVariable = False
                                temp_errorstring = "has a special condition and is thus not controlling to a setpoint."
                            End If
                        Case Else
                            WriteLog()
                    End Select
                End With

            Case enumGsc._gscQKnownJctType

                With JctObj(ObjectIndex).JFlowKnown


                    Select Case ParameterType

                        ' The literal 2 is accepted together with _gscFlowRate, and both are
                        ' rejected only under a special condition.
                        Case enumGsc._gscFlowRate, 2
                            If JctObj(ObjectIndex).SpecialCondition Then
                                CheckVariable = False
                                temp_errorstring = "has a special condition and thus does not maintain flow."
                            End If
                        Case enumGsc._gscJctElevation
                        Case Else
                            'UnRecognized Type
                            WriteLog()
                    End Select
                End With

            Case enumGsc._gscGenCompType

                With JctObj(ObjectIndex).JGenComp


                    Select Case ParameterType

                        Case enumGsc._gscVlvLossFactor
                            Select Case .LossType
                                ' Loss types 0 and 1 pass; any value of 2 or more is rejected.
                                Case Is >= 2
                                    CheckVariable = False
                                    temp_errorstring = "does not use a constant K loss model."
                            End Select
                        Case enumGsc._gscVlvRestrictedArea
                            If Not UnitsExist(.RestrictedAreaUnits) Then
                                CheckVariable = False
                                temp_errorstring = "does not have CdA data."
                            End If
                        Case Else
                            WriteLog()
                    End Select
                End With

            Case enumGsc._gscHeatExchangerType

                With JctObj(ObjectIndex).JHeatExch


                    Select Case ParameterType

                        Case enumGsc._gscVlvLossFactor
                            Select Case .LossType
                                Case Is >= 2
                                    CheckVariable = False
                                    temp_errorstring = "does not use a constant K loss model."
                            End Select
                        Case enumGsc._gscHeatExch_HeatRate
                            If .HexType <> 0 Then 'not predefined heat rate
                                CheckVariable = False
                                temp_errorstring = "does not use a constant heat rate model."
                            End If
                        Case enumGsc._gscHeatExch_TempK
                            If Not (.HexType = 7 Or .HexType = 8) Then 'not controlled discharge temperature
                                CheckVariable = False
                                temp_errorstring = "does not use a controlled discharge temperature model."
                            End If
                        Case enumGsc._gscHeatExch_TempRise
                            If .HexType <> 10 Then 'not fixed temperature rise
                                CheckVariable = False
                                temp_errorstring = "does not use a fixed temperature rise model."
                            End If
                        Case enumGsc._gscHeatExch_HeatRise
                            If .HexType <> 11 Then 'not fixed heat rise
                                CheckVariable = False
                                temp_errorstring = "does not use a fixed enthalpy rise model."
                            End If
                        Case enumGsc._gscHeatExch_HeatRateCurve, _
                            enumGsc._gscHeatExch_TempKCurve, _
                            enumGsc._gscHeatExch_TempRiseCurve, _
                            enumGsc._gscHeatExch_HeatRiseCurve
                            Select Case .HexType
                                ' The curve-based variables are accepted only for HexType 1
                                ' through 6.
                                Case 1, 2, 3, 4, 5, 6
                                Case Else
                                    CheckVariable = False
                                    temp_errorstring = "does not use a heat exchanger model which supports this variable."
                            End Select
                        Case Else
                            WriteLog()
                    End Select
                End With

            Case enumGsc._gscOrificeType

                With JctObj(ObjectIndex).JOrifice


                    Select Case ParameterType

                        Case enumGsc._gscOrificeDiameter
                            ' With a K loss model, an OrificeType of 2 or more is rejected.
                            ' Loss types below kLossType pass without further checks, and
                            ' those above it are rejected.
                            If .LossType = enumJctLossType.kLossType Then
                                If .OrificeType >= 2 Then
                                    CheckVariable = False
                                    temp_errorstring = "can only vary the area or diameter when using a sharp-edged or round-edged model."
                                End If
                            ElseIf (.LossType > enumJctLossType.kLossType) Then
                                CheckVariable = False
                                temp_errorstring = "cannot vary the area or diameter when a vairable K or resistance curve model."
                            End If
                        Case enumGsc._gscVlvLossFactor
                            ' A user specified K needs a loss type below 2, and also the
                            ' combination of userSpecified_K_ByPct with kLossType.
                            If .LossType >= 2 Then
                                CheckVariable = False
                                temp_errorstring = "does not use a constant K loss model."
                            ElseIf Not (.OrificeType = enumFlarePlateOrificeType.userSpecified_K_ByPct And .LossType = enumJctLossType.kLossType) Then
                                CheckVariable = False
                                temp_errorstring = "does not use a user specified K loss model."
                            End If
                        Case enumGsc._gscOrificeElevation
                            If .ExitType = enumDischargeExitType.desExitNone Then
                                CheckVariable = False
                                temp_errorstring = "can only allow varying elevation if an exit orifice."
                            End If
                        Case enumGsc._gscVlvRestrictedArea
                            If Not UnitsExist(.RestrictedAreaUnits) Then
                                CheckVariable = False
                                temp_errorstring = "does not have CdA data."
                            End If
                        Case enumGsc._gscOriCd
                            'Can vary a combination of Diameter, open percent and CdA. None of them exist? Bag out.
                            If Not UnitsExist(.RestrictedAreaUnits) And Not .LossType = enumJctLossType.CdLossType Then
                                CheckVariable = False
                                temp_errorstring = "does not have CdA data and does not use a Cd loss model."
                            ElseIf Not UnitsExist(.RestrictedAreaUnits) Then 'No CdA? Can the existing data be used?
                                CheckVariable = False
                                temp_errorstring = "does not have CdA data."
                            ElseIf (.LossType <> enumJctLossType.CdLossType) Then 'Does the model make sense?
                                CheckVariable = False
                                temp_errorstring = "does not use a Cd loss model."
                            End If
                        Case Else
                            WriteLog()
                    End Select
                End With

            Case enumGsc._gscQPressKnownJctType

                With JctObj(ObjectIndex).JPresKnown


                    Select Case ParameterType

                        Case enumGsc._gscPresPressure, enumGsc._gscJctElevation
                        Case enumGsc._gscPresTemp
                            If Not IsHeatTransferModeled() Then
                                CheckVariable = False
                                temp_errorstring = "can only vary the temperature when using heat transfer."
                            End If
                        Case Else
                            WriteLog()
                    End Select
                End With

            Case enumGsc._gscPumpType

                With JctObj(ObjectIndex).JPump


                    Select Case ParameterType

                        Case enumGsc._gscPumpSpeed
                            ' Speed and impeller diameter both need a pump curve with no
                            ' controller. The controller setpoint needs a pump curve with a
                            ' controller, so no pump can offer both speed and setpoint.
                            If .PumpType <> enumPumpType.pumpCurveType Then
                                CheckVariable = False
                                temp_errorstring = "does not have a pump curve."
                            ElseIf .ControlType <> enumPumpControlType.PumpNotControlled Then
                                CheckVariable = False
                                temp_errorstring = "has a flow or pressure controller to vary speed."
                            End If
                        Case enumGsc._gscPumpFixedFlow
                            If Not (.PumpType = enumPumpType.fixedFlowType Or .PumpType = enumPumpType.fixedFlowHeadCurve) Then
                                CheckVariable = False
                                temp_errorstring = "is not a fixed flow pump."
                            End If
                        Case enumGsc._gscPumpFixedHead
                            If Not (.PumpType = enumPumpType.fixedHeadType Or .PumpType = enumPumpType.fixedHeadFlowCurve) Then
                                CheckVariable = False
                                temp_errorstring = "is not an fixed pressure/head rise pump."
                            End If
                        Case enumGsc._gscImpellerDiameterAsFrctnOfCurve
                            If .PumpType <> enumPumpType.pumpCurveType Then
                                CheckVariable = False
                                temp_errorstring = "does not have a pump curve."
                            ElseIf (.ControlType <> enumPumpControlType.PumpNotControlled) Then
                                CheckVariable = False
                                temp_errorstring = "has a flow or pressure controller to vary speed."
                            ElseIf .ImpellerVariationType = enumImpellerVariationType.modVarNone Then
                                CheckVariable = False
                                temp_errorstring = "currently does not allow impeller changes (you must choose a modified impeller option)."
                            End If
                        Case enumGsc._gscPumpFlowOrPressControllerSetpoint
                            If .PumpType <> enumPumpType.pumpCurveType Then
                                CheckVariable = False
                                temp_errorstring = "does not have a pump curve."
                            ElseIf (.ControlType = enumPumpControlType.PumpNotControlled) Then
                                CheckVariable = False
                                temp_errorstring = "does not have a flow or pressure controller with a setpoint that can be varied."
                            End If
                        Case Else
                            WriteLog()
                    End Select
                End With

            Case enumGsc._gscReliefValveType

                With JctObj(ObjectIndex).JReliefValve


                    Select Case ParameterType

                        Case enumGsc._gscVlvLossFactor
                            Select Case .LossType
                                Case enumJctLossType.CvLossType
                                Case enumJctLossType.KvLossType
                                Case enumJctLossType.kLossType
                                Case Else
                                    CheckVariable = False
                                    temp_errorstring = "does not use a constant Cv, Kv or K loss model."
                            End Select
                        Case enumGsc._gscVlvRestrictedArea
                            If Not UnitsExist(.RestrictedAreaUnits) Then
                                CheckVariable = False
                                temp_errorstring = "does not have CdA data."
                            End If
                        Case Else
                            WriteLog()
                    End Select


                End With
            Case enumGsc._gscTankType

                With JctObj(ObjectIndex).JTank


                    Select Case ParameterType

                        Case enumGsc._gscPresPressure, enumGsc._gscJctElevation
                        Case enumGsc._gscPresTemp
                            If Not IsHeatTransferModeled() Then
                                CheckVariable = False
                                temp_errorstring = "can only vary the temperature when using heat transfer."
                            End If
                        Case Else
                            WriteLog()
                    End Select
                End With

            Case enumGsc._gscScreenType
                With JctObj(ObjectIndex).JScreen


                    Select Case ParameterType

                        Case enumGsc._gscOrificeDiameter
                            If .ScreenType >= 4 Then
                                CheckVariable = False
                                temp_errorstring = "can only vary the area when using a standard screen type model."
                            End If
                        Case enumGsc._gscVlvLossFactor
                            If .LossType >= 2 Then
                                CheckVariable = False
                                temp_errorstring = "does not use a constant K loss model."
                            ElseIf Not (.ScreenType = 4) Then
                                CheckVariable = False
                                temp_errorstring = "does not use a user specified K loss model."
                            End If
                        Case enumGsc._gscVlvRestrictedArea
                            If Not UnitsExist(.RestrictedAreaUnits) Then
                                CheckVariable = False
                                temp_errorstring = "does not have CdA data."
                            End If
                        Case Else
                            WriteLog()
                    End Select

                End With
            Case enumGsc._gscSprayType
                With JctObj(ObjectIndex).JSpray


                    Select Case ParameterType
                        Case enumGsc._gscAngle
                            If .LossType <> enumJctLossType.CdLossType Then 'not constant Cd
                                CheckVariable = False
                                temp_errorstring = "does not use a constant Cd model."
                            End If
                        Case enumGsc._gscOrificeNumber
                            ' Loss type 1 passes for any spray type. Loss type 0 is rejected
                            ' only for a single nozzle.
                            If .LossType > 1 Then
                                CheckVariable = False
                                temp_errorstring = "does not use a constant Cd or K model."
                            ElseIf (.LossType = 0) And (.SprayType = enumNozzleType.Single_Nozzle) Then
                                CheckVariable = False
                                temp_errorstring = "is a single spray element."
                            End If
                        Case enumGsc._gscVlvRestrictedArea
                            If (Not UnitsExist(.RestrictedAreaUnits)) Then
                                CheckVariable = False
                                temp_errorstring = "does not have CdA data."
                            End If
                        Case Else
                            WriteLog()
                    End Select

                End With
            ' System variables are not tied to a junction object, but they still need an
            ' ObjectIndex that passed the range checks above.
            Case enumGsc._gscSystemType
                Select Case ParameterType
                    Case enumGsc.gscSystem_AmbientPressureElevation
                        'this is allowed
                    Case Else
                        WriteLog()
                End Select
            Case enumGsc._gscValveType

                With JctObj(ObjectIndex).JValve


                    Select Case ParameterType

                        Case enumGsc._gscVlvLossFactor
                            Select Case .LossType
                                ' For Cv, specified-Cv and Kv valves, the loss factor is allowed
                                ' only without an open-percent table, and open percent only
                                ' with one. The same valve can therefore never offer both.
                                Case enumJctLossType.CvLossType, _
                                     enumJctLossType.SpecifiedValveCoefficientCv, _
                                     enumJctLossType.KvLossType
                                    If .DoesJctUseOpenPctTable() Then
                                        CheckVariable = False
                                        temp_errorstring = "does not use a constant Cv, Kv or K factor loss model."
                                    End If
                                Case enumJctLossType.kLossType
                                    ' A K valve passes unless its K value comes from the
                                    ' handbook.
                                    If .LossType = enumJctLossType.kLossType And _
                                       .ValveSource = valveSourceEnum.valveSourceHandbook Then
                                        CheckVariable = False
                                        temp_errorstring = "uses a handbook K value which cannot be changed. Change to a User Specified K value for goal seeking."
                                    End If
                                Case Else
                                    CheckVariable = False
                                    temp_errorstring = "does not use a constant Cv, Kv or K factor loss model."
                            End Select
                        Case enumGsc._gscVlvRestrictedArea
                            If Not UnitsExist(.RestrictedAreaUnits) Then
                                CheckVariable = False
                                temp_errorstring = "does not have CdA data."
                            End If
                        Case enumGsc._gscVlvOpenPct
                            Select Case .LossType
                                Case enumJctLossType.CvLossType, enumJctLossType.SpecifiedValveCoefficientCv

                                    If Not .DoesJctUseOpenPctTable() Then
                                        CheckVariable = False
                                        temp_errorstring = "does not use an open percentage loss model."
                                    End If
                                Case Else
                                    CheckVariable = False
                                    temp_errorstring = "does not use an open percentage loss model."
                            End Select
                        Case enumGsc._gscJctElevation
                            If .ExitType = enumDischargeExitType.desExitNone Then
                                CheckVariable = False
                                temp_errorstring = "can only allow varying elevation if an exit valve."
                            End If
                        Case Else
                            WriteLog()
                    End Select
                End With

            Case enumGsc._gscVenturiType
                With JctObj(ObjectIndex).JVenturi

                    Select Case ParameterType
                        Case enumGsc._gscVlvLossFactor
                            'wv factor can be set
                            Select Case .LossType
                                Case Is >= 2
                                    CheckVariable = False
                                    temp_errorstring = "does not use a constant K loss model."
                            End Select
                        Case enumGsc._gscVlvRestrictedArea
                            If Not UnitsExist(.RestrictedAreaUnits) Then
                                CheckVariable = False
                                temp_errorstring = "does not have CdA data."
                            End If
                        Case Else
                            WriteLog()
                    End Select
                End With
        End Select

        'If any of the tests were not passed, print an error message
        If CheckVariable = False Then
            'print class type 
            If ObjectType = enumGsc._gscPipeType Then
                ErrorString = ErrorString & " pipe " & ObjectTag
            Else
                ErrorString = ErrorString & JunctionTypeText(ObjectType) & " junction " & ObjectTag
            End If
            ErrorString = ErrorString & " "
            'print error message with variable name
            ErrorString = ErrorString & temp_errorstring
            ErrorString = ErrorString & " Cannot use as a GSC variable."
            ErrorString = ErrorString & vbCrLf
        End If

    End Function

    ''' <summary>
    ''' This re-resolves ObjectIndex from the tag without checking that the object exists. A
    ''' missing object leaves ObjectIndex 0, which the other methods treat as not applicable.
    ''' Variables with Apply False keep their old index.
    ''' </summary>
    Public Sub SetObjectIndices()

        '***********************************************************************************************************************
        '* Name: SetupIndices
        '*
        '* Inputs:
        '*        Type		Name					Description
        '*	
        '*
        '* Outputs:
        '*        Type		Name					Description
        '*	
        '*
        '* Calls:
        '*	PipeIndexFromTag			mod_GlobalFunctions
        '*	JctIndexFromTag				mod_GlobalFunctions
        '*
        '* Called By:
        '*	CGscManager CreateGsc function
        '*
        '* Functional Description:
        '*	This function re-initializes the PipeIndex and JctIndex values. This function
        '*	should only need to be called if pipe and junction numbers are changinged
        '*	while they are on the list.
        '*
        '* Modification History:
        '* Date        Description
        '* 1/27/98     Original code
        '***********************************************************************************************************************
        If EXE_Mode Then
            On Error Resume Next
        End If
        If Not Apply Then
            Exit Sub
        End If

        'redefine the object index from the tag number
        If ObjectType > 0 Then
            ObjectIndex = JctIndexFromTag(ObjectTag)
        Else
            ObjectIndex = PipeIndexFromTag(ObjectTag)
        End If

    End Sub

    ''' <summary>
    ''' The value is in solver base units.
    ''' </summary>
    Public ReadOnly Property VariableValueSolver() As Single
        Get
            Dim value As Single

            value = mvarVariableValueSolver

            VariableValueSolver = value
        End Get
    End Property

    Public ReadOnly Property VariableValueUser() As Single
        Get
            Dim value As Single

            value = mvarVariableValueUser

            VariableValueUser = value
        End Get
    End Property

    ''' <summary>
    ''' The property is declared As Object but always holds a String. A new object holds "None"
    ''' until SetVariableValueSolver sets it.
    ''' </summary>
    Public ReadOnly Property VariableUserUnits() As Object
        Get

            VariableUserUnits = mvarVariableUserUnits
        End Get
    End Property

    Private Sub Class_Initialize_Renamed()

        '***********************************************************************************************************************
        '* Name: Class_Initialize
        '*
        '* Inputs:
        '*        Type		Name					Description
        '*	
        '*
        '* Outputs:
        '*        Type		Name					Description
        '*	
        '*
        '* Calls:
        '*	n/a	
        '*
        '* Called By:
        '*	n/a
        '*
        '* Functional Description:
        '*	Initializes the default values of the various variables that are used
        '*	for writing values out to the output units cache.
        '*
        '* Modification History:
        '* Date        Description
        '* 8/10/99     Original code
        '***********************************************************************************************************************

        '------------------------------------------------------------------------------------------------
        mvarVariableUserUnits = "None"

    End Sub

    Public Sub New()
        Class_Initialize_Renamed()
    End Sub

#If Not EXE_Version Then
    Public Sub UnarchiveOutput(ByRef ArchiveString As String)

        '***********************************************************************************************************************
        '* Name: UnarchiveOutput
        '*
        '* Inputs:
        '*        Type		 Name				     Description
        '*   ArchiveString    String                  string of archive data
        '*
        '* Outputs:
        '*        Type		Name					Description
        '*
        '* Calls:
        '*        READMOD.GetDataFromString
        '*
        '* Called By:
        '*        modBatchNumerics.LoadSystemArchive
        '*
        '* Functional Description:
        '*		The calling function uses this function to set the class variables
        '*		it then writes the value to the appropriate @Var
        '*
        '* Modification History:
        '* Date        Description
        '* 11/06/03    Created
        '*
        '***********************************************************************************************************************

        Dim localError As Integer
        Dim lngindex As Integer
        Dim locallocation As Integer
        ' These locals shadow the VariableID field and the VariableValueSolver property. The
        ' archived ID is read into the local and never assigned to the field.
        Dim VariableID As Integer

        Dim VariableValueSolver As Single

        If EXE_Mode Then
            On Error Resume Next
        End If
        '**********************************************************************************************************************
        '  create index into string
        '  location of value depends on what type of data is being read
        '**********************************************************************************************************************
        lngindex = 1
        locallocation = 0

        '**********************************************************************************************************************
        '  Get the data required by the client object. 
        '**********************************************************************************************************************
        GetLongData(ArchiveString, lngindex, locallocation, VariableID, localError) 'the variable array ID number

        GetSingleData(ArchiveString, lngindex, locallocation, VariableValueSolver, localError) 'the variable array value

        'set data only if the object exists
        If ObjectIndex > 0 Then
            ' ForceNewVal True stores the archived value as the solver value. This call runs
            ' before the transfer below, so the units it reads are the object's units as they
            ' stood beforehand.
            SetVariableValueSolver(VariableValueSolver, True)
            If ObjectType > 0 Then
                ' The archived value is pushed into the junction's solver data and the
                ' junction is marked dirty. Junctions also get
                ' UpdateSolverDataAffectedByDesignVariables; the pipe branch has no such call.
                JctObj(ObjectIndex).TransferXTSAndGSCValuesToSolver(solverValueTypeEnum.solverValueTypeGSC, ParameterType, mvarVariableValueSolver)
                JctObj(ObjectIndex).GSCDesignVariableDirty = True
                UpdateSolverDataAffectedByDesignVariables(ObjectIndex, False, True)
            Else
                PipeObj(ObjectIndex).TransferXTSAndGSCValuesToSolver(solverValueTypeEnum.solverValueTypeGSC, ParameterType, VariableValueSolver)
                PipeObj(ObjectIndex).GSCDesignVariableDirty = True
            End If
        End If

    End Sub
#End If

    ''' <summary>
    ''' With ForceNewVal False, NewVal is ignored. Both the user and solver values are then
    ''' taken from the object's stored solver data. With ForceNewVal True, NewVal becomes the
    ''' solver value and the user value is converted from it here. When ObjectIndex is 0 nothing
    ''' changes, including the cached units.
    ''' </summary>
    Public Sub SetVariableValueSolver(Optional ByRef NewVal As Single = 0, Optional ByRef ForceNewVal As Boolean = False)

        '***********************************************************************************************************************
        '* Name: SetVariableValueSolver
        '*
        '* Inputs:
        '*        Type		Name					Description
        '*	
        '*
        '* Outputs:
        '*        Type		Name					Description
        '*	
        '*
        '* Calls:
        '*	GetUserInputData			mod_GlobalFunctions
        '*	ConvertTemperature			UnitConversion.ocx
        '*	ConvertPressure				UnitConversion.ocx
        '*
        '* Called By:
        '*	CGCS.ocx (CgscManager)
        '*
        '* Functional Description:
        '*	Fromm the units solver base units values of all iterations and the final solution
        '*	are stored internal in the gsc variables. This function accepts these units values
        '*	and converts them to the user-selected units on reporting. When the actual values
        '*	from the solver are set, the current variable values are updated. However when reporting
        '*	the actual values, the current variable values are used for the reporting with ForceNewVal
        '*   equal to true
        '*
        '* Modification History:
        '* Date        Description
        '* 8/10/99     Original code
        '*             Changes for Goal Seek & Control
        '***********************************************************************************************************************
        If EXE_Mode Then
            On Error Resume Next
        End If

        '------------------------------------------------------------------------------------------------
        If ObjectIndex <> 0 Then

            Dim CompObj As CJctCommon
            Dim VarUserUnits As String 'units returned with the data read from the solver structures
            Dim VarValueUserUnitsFromStoredPipeData As Single 'special stores that data being read from the solver structures
            Dim VarValueSolverUnitsFromStoredPipeData As Single 'special stores that data being read from the solver structures

            If ObjectType > 0 Then
                CompObj = JctObj(ObjectIndex)

                VarValueUserUnitsFromStoredPipeData = CompObj.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, ParameterType, VarUserUnits, VarValueSolverUnitsFromStoredPipeData)

            Else
                Dim PipeObj As CPipe = GlobalMod.PipeObj(ObjectIndex)

                VarValueUserUnitsFromStoredPipeData = PipeObj.GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, ParameterType, VarUserUnits, VarValueSolverUnitsFromStoredPipeData)

            End If

            ' The units are refreshed from the object on every call, in either mode, so
            ' VariableUserUnits always reflects the object's current units after a call with a
            ' nonzero ObjectIndex.
            mvarVariableUserUnits = VarUserUnits

            If ForceNewVal = True Then

                mvarVariableValueSolver = NewVal

                'can convert values here
                If UnitsExist(mvarVariableUserUnits) Then
                    '------------------------------------------------------------------------------------------------
                    '  convert solver value to user-specified units 
                    '------------------------------------------------------------------------------------------------
                    Dim unitfam As Integer = GetUnitFamilyIndexFromUnitName(mvarVariableUserUnits)
                    Dim BaseUnit As String
                    Dim Pamb As Single

                    ' The units have no known family. The user value then falls back to the
                    ' object's own conversion of its stored data, while the solver value stays
                    ' NewVal.
                    If unitfam = -1 Then
                        mvarVariableValueUser = VarValueUserUnitsFromStoredPipeData
                        Exit Sub
                    End If

                    If (ObjectType = 0) Then
                        ' For pipes, parameter types 2 and 3 are reported as the solver number
                        ' with no unit conversion, whatever the user units are.
                        If ParameterType = 2 Then 'this value is always absolute
                            mvarVariableValueUser = mvarVariableValueSolver
                            Exit Sub
                        ElseIf ParameterType = 3 Then 'this value is always absolute
                            mvarVariableValueUser = mvarVariableValueSolver
                            Exit Sub
                        End If
                    End If

                    BaseUnit = UnitFamily(unitfam).BaseUnit

                    'see if we are changing a pressure
                    If unitfam = enumUnitFamily.pressureFam Then
                        '------------------------------------------------------------------------------------------------
                        '  it is a pressure unit
                        '------------------------------------------------------------------------------------------------

                        '  if v1 is an absolute pressure then we will not subtract PAmbient
                        If IsPressAbsolute(mvarVariableUserUnits) Or _
                            (COMPDATA.SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.ConstantPressure) Then
                            mvarVariableValueUser = ConvertPressure(mvarVariableValueSolver, BaseUnit, mvarVariableUserUnits, -1)

                        Else
                            '  need to correct for PAmbient node or elevation selected for source pressure

                            Select Case ObjectType
                                Case 0

                                    ' Pipes look up ambient pressure by pipe index. Junctions
                                    ' look it up at the elevation JctElevation(1).
                                    Pamb = GetPAmbientAt(PressureAmbientLocationEnum.UsePipeIndex, ObjectIndex, 1, 0, 0)

                                Case Is > 0

                                    Pamb = GetPAmbientAt(PressureAmbientLocationEnum.UseElevation, 0, 0, JctObj(ObjectIndex).JctElevation(1), 0)
                            End Select

                            mvarVariableValueUser = ConvertPressure(mvarVariableValueSolver, BaseUnit, _
                                                        mvarVariableUserUnits, Pamb)
                        End If

                        '------------------------------------------------------------------------------------------------
                        '  check for elevation
                        '------------------------------------------------------------------------------------------------
                    ElseIf (unitfam = enumUnitFamily.headFam) Or _
                        (unitfam = enumUnitFamily.elevFam) Then
                        ' Head and elevation families also go through ConvertPressure, with no
                        ' ambient correction.
                        mvarVariableValueUser = ConvertPressure(mvarVariableValueSolver, BaseUnit, _
                                                mvarVariableUserUnits, -1)

                        '------------------------------------------------------------------------------------------------
                        '  check for temperature 
                        '------------------------------------------------------------------------------------------------
                    ElseIf (unitfam = enumUnitFamily.tempFam) Then

                        ' The source is the literal "deg. R" rather than
                        ' UnitFamily(unitfam).BaseUnit. This must stay paired with the target
                        ' used in SetupBoundsSolver.
                        mvarVariableValueUser = ConvertTemperature(mvarVariableValueSolver, "deg. R", mvarVariableUserUnits)

                    Else
                        ' The factor runs from base units to user units. Example: a solver
                        ' value of 10 with a factor of 0.5 reports 5 in user units.
                        mvarVariableValueUser = mvarVariableValueSolver * GetConversionFactor(unitfam, BaseUnit, mvarVariableUserUnits)
                    End If
                Else
                    'variable user units are none so set the variable value user to the solver value
                    mvarVariableValueUser = mvarVariableValueSolver
                End If
                'this is the case for reading values from the pipe object
            Else
                'all is set in GetSolverValueInUserUnits defined in cmpcommon.cls or cmppipe.cls
                'don't bother reinterpreting it here
                mvarVariableValueUser = VarValueUserUnitsFromStoredPipeData
                ' In this mode the solver value is replaced by the object's stored value, so
                ' the solver value and the user value always come from the same read.
                mvarVariableValueSolver = VarValueSolverUnitsFromStoredPipeData
            End If
        End If

    End Sub

    Public Sub SetupBoundsSolver()

        '***********************************************************************************************************************
        '* Name: SetupSoverBounds (GSC)
        '*
        '* Inputs:
        '*        Type		Name					Description
        '*	
        '*
        '* Outputs:
        '*        Type		Name					Description
        '*	
        '*
        '* Calls:
        '*	GetUserInputData			mod_GlobalFuntions
        '*	ConvertTemperature			UnitConversion.ocx
        '*	ConvertPressure				UnitConversion.ocx
        '*
        '* Called By:
        '*	CGCS.ocx (CgscManager)
        '*
        '* Functional Description:
        '*	From the units solver base units values of all iterations and the final solution
        '*	are stored internal in the gsc variables. This function accepts these units values
        '*	and converts them to the user-selected units on reporting. When the actual values
        '*	from the solver are set, the current variable values are updated. However when reporting
        '*	the actual values, the current variable values are used for the reporting with ForceNewVal
        '*   equal to true
        '*
        '* Modification History:
        '* Date        Description
        '* 8/10/99     Original code
        '*             Changes for Goal Seek & Control
        '***********************************************************************************************************************

        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim VarUserUnits As String
        ' These locals shadow the public BoundLower and BoundUpper. In this Sub the bare names
        ' are the working copies and Me.BoundLower and Me.BoundUpper are the stored user
        ' bounds, which this Sub never changes.
        Dim BoundLower As Single
        Dim BoundUpper As Single
        Dim UnitsIndex As Integer
        Dim SourceUnits As String
        Dim Dummy_ValueSolver As Single
        Dim Dummy_ValueUser As Single

        ' Copy the user bounds across unconverted first, so the solver bounds always hold
        ' something even when the Sub exits early. If ObjectIndex is 0 or both bounds are
        ' below the flag, these raw copies are what the solver receives.
        BoundLowerSolver = Me.BoundLower
        BoundUpperSolver = Me.BoundUpper

        If ObjectIndex = 0 Then
            Exit Sub 'object not applicable
        End If

        ' Three outcomes, decided on the stored user bounds: a lower bound at or above
        ' GetSpecialOutputFlags(0, False) goes on to conversion; otherwise an upper bound
        ' below that flag ends the Sub, leaving both solver bounds as the raw copies made
        ' above; otherwise conversion goes on with only the upper bound at or above the flag.
        If (Me.BoundLower >= GetSpecialOutputFlags(0, False)) Then
            'the value has been set do not overwrite
        ElseIf (Me.BoundUpper < GetSpecialOutputFlags(0, False)) Then
            Exit Sub
        Else
            'value is empty set bounds to zero and rebuild them
        End If


        'set the bound values according to the user's selected units
        If (Me.ObjectType > 0) Then
            'set the units according to the user scenario

            Dummy_ValueUser = JctObj(ObjectIndex).GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, ParameterType, VarUserUnits, Dummy_ValueSolver)
        Else
            'set the units according to the user scenario

            Dummy_ValueUser = PipeObj(ObjectIndex).GetSolverValueInUserUnits(solverValueTypeEnum.solverValueTypeGSC, ParameterType, VarUserUnits, Dummy_ValueSolver)
        End If

        ' If the object reports no units, the raw copies made at the top stay as the solver
        ' bounds.
        If UnitsExist(VarUserUnits) Then
            BoundLower = Me.BoundLower
            BoundUpper = Me.BoundUpper

            ' A bound below GetSpecialOutputFlags(3, False) is converted as 0, so the
            ' conversion calls never see that value. The stored user bound keeps its original
            ' value, and the checks after the conversion still test it.
            If BoundLower < GetSpecialOutputFlags(3, False) Then BoundLower = 0
            If BoundUpper < GetSpecialOutputFlags(3, False) Then BoundUpper = 0

            UnitsIndex = GetUnitFamilyIndexFromUnitName((VarUserUnits))
            ' The units have no known family, so both solver bounds get
            ' GetSpecialOutputFlags(3, False) and no conversion is attempted.
            If UnitsIndex = -1 Then
                Me.BoundLowerSolver = GetSpecialOutputFlags(3, False)
                Me.BoundUpperSolver = GetSpecialOutputFlags(3, False)
            Else
                SourceUnits = UnitFamily(UnitsIndex).BaseUnit


                ' Special Case for Temperature and Pressure Conversions.

                Select Case UnitsIndex
                    Case enumUnitFamily.pressureFam, enumUnitFamily.headFam, enumUnitFamily.elevFam
                        ' The direction is user units to base units, the reverse of
                        ' SetVariableValueSolver. An ambient argument of -1 means no
                        ' ambient-pressure correction is applied to bounds.
                        Me.BoundLowerSolver = ConvertPressure(BoundLower, VarUserUnits, SourceUnits, -1)
                        Me.BoundUpperSolver = ConvertPressure(BoundUpper, VarUserUnits, SourceUnits, -1)
                    Case enumUnitFamily.tempFam
                        ' Temperature bounds go to the literal "deg. R", not to the family
                        ' BaseUnit. SetVariableValueSolver converts back from that same
                        ' literal, so the two must be changed together.
                        Me.BoundLowerSolver = ConvertTemperature(BoundLower, VarUserUnits, "deg. R")
                        Me.BoundUpperSolver = ConvertTemperature(BoundUpper, VarUserUnits, "deg. R")
                    Case Else 'General Conversion
                        ' The factor runs from user units to base units; the argument order is
                        ' the reverse of the call in SetVariableValueSolver. Example: a user
                        ' bound of 10 with a factor of 0.5 becomes a solver bound of 5.
                        Me.BoundLowerSolver = BoundLower * GetConversionFactor(UnitsIndex, VarUserUnits, SourceUnits)
                        Me.BoundUpperSolver = BoundUpper * GetConversionFactor(UnitsIndex, VarUserUnits, SourceUnits)
                End Select

                ' These checks run after the conversion and test the stored user bounds, not
                ' the converted ones. A bound that was below GetSpecialOutputFlags(0, False)
                ' leaves this Sub as GetSpecialOutputFlags(3, False), not as the converted 0.
                If (Me.BoundLower < GetSpecialOutputFlags(0, False)) Then Me.BoundLowerSolver = GetSpecialOutputFlags(3, False)
                If (Me.BoundUpper < GetSpecialOutputFlags(0, False)) Then Me.BoundUpperSolver = GetSpecialOutputFlags(3, False)
            End If
        End If

    End Sub

End Class
