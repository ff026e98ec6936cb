Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Xml.Serialization
Imports System.IO

Partial Module ComponentData

#Region "API Prop and Method Support Functions"
    '''<summary>Gets the value of the specified output parameter for the given object.</summary>
    Private Sub APIGetOutputParamValue(ByRef ParamInfo As FileIO_Mod.APIParameterInfo, ByVal ObjInfo As FileIO_Mod.APIObjectInfo, ByVal ValidObject As Boolean, ByVal ParamID As Integer, ByVal SolverUnits As String)
        Dim OutParamValues() As Double 'output parameter values
        Dim VecIndex As Integer 'numeric vector index
        Dim UseThisCalcTime As Boolean 'calc time used
        Dim ReportMissingAsZero As Boolean 'flag to get zeroes if values not defined
        'check for output existence
        With OutputData
            If .IsThereOutput Then
                If ObjInfo.Type = AFTAPI.ObjectType.Pipe Then
                    If Not ValidObject Then Exit Sub
                    ' The solver fills a whole vector for every pipe, so it is sized up to
                    ' MaxPipeIndex and then read at ObjInfo.Index.
                    ReDim OutParamValues(0 To MaxPipeIndex)
                    VecIndex = 0 'wait until firm calc time selected
                    ' Pipes pass False here while junctions pass True, so the two object types are
                    ' read with different calc time handling.
                    UseThisCalcTime = False 'wait until firm calc time selected
                    ReportMissingAsZero = True
                    SolveMod.GetPipeOutputVars(OutParamValues, ParamID, SolverUnits, VecIndex, UseThisCalcTime, ReportMissingAsZero, -1, False)
                    With ParamInfo
                        ' A value equal to the not-applicable flag becomes the text "N/A"; any
                        ' other value is stored as a number, so Value can hold either type.
                        .Value = _
                                If(OutParamValues(ObjInfo.Index) = GetSpecialOutputFlags(SpecialOutputFlagEnum.NotApplicableFlag, False), _
                                "N/A", OutParamValues(ObjInfo.Index))
                        .Units = SolverUnits
                    End With
                ElseIf ObjInfo.Type = AFTAPI.ObjectType.Junction Then
                    If Not ValidObject Then Exit Sub
                    ' Sized up to MaxJctIndex because the solver writes one value per junction,
                    ' read back at ObjInfo.Index.
                    ReDim OutParamValues(0 To MaxJctIndex)
                    VecIndex = 0 'wait until firm calc time selected
                    UseThisCalcTime = True 'wait until firm calc time selected
                    Dim TempPipeIndex As Integer = -1
                    Dim ReturnTargetUOM As Boolean = False
                    Dim UnitType As Integer = SpecialOutputFlagEnum.NotApplicableFlag
                    ReportMissingAsZero = True
                    SolveMod.GetJctOutputVars(OutParamValues, ParamID, SolverUnits, VecIndex, UseThisCalcTime, TempPipeIndex, ReturnTargetUOM, UnitType, ReportMissingAsZero)
                    With ParamInfo
                        .Value = _
                                If(OutParamValues(ObjInfo.Index) = GetSpecialOutputFlags(SpecialOutputFlagEnum.NotApplicableFlag, False), _
                                "N/A", OutParamValues(ObjInfo.Index))
                        .Units = SolverUnits
                    End With
                End If
            Else
                With ParamInfo
                    ' With no output at all, Value and Units are both "ERR", and the reason goes
                    ' into ParamError.
                    .ParamError = "No output exists - Cannot get " & ParamInfo.Name
                    .Value = "ERR"
                    .Units = "ERR"
                End With
            End If
        End With
    End Sub

    '''<summary>Checks if Object argument and Param argrement are compatible
    ''' </summary>
    ''' <param name="Param">Parameter ID</param>
    ''' <param name="ObjectType">Object being tested</param>
    ''' <param name="JctType">Object junction type (only when objtyp=Junction)</param>
    ''' <returns>True is compatible; False otherwise</returns>
    Friend Function ObjectAndParameterCompatible(ByVal Param As Integer, _
            ByVal ObjectType As AFTAPI.ObjectType, _
            Optional ByVal JctType As JunctionTypeEnum = -1) As Object
        ' The result is a Boolean returned as Object.
        If ObjectType = AFTAPI.ObjectType.Pipe Then
            ' Parameter IDs 5 to 14 and 5001 to 5009 are junction-only and are rejected for pipes.
            Select Case Param
                Case 0 To 4, _
                15 To 43, _
                5000, _
                5010 To 5037
                    Return True
                Case Else
                    Return False
            End Select
        ElseIf ObjectType = AFTAPI.ObjectType.Junction Then
            ' JctType defaults to -1, which matches no junction type, so without it only the
            ' generic IDs 1 to 4 and 7 return True.
            Select Case Param
                Case 6, 5002
                    Return JctType = JunctionTypeEnum.PUMP
                Case 5, 5001
                    If JctType = JunctionTypeEnum.VALVE Then
                        Return True
                    Else
                        Return False
                    End If
                Case 1
                    Return True
                Case 2
                    Return True
                Case 3, 4
                    Return True
                Case 7
                    Return True
                Case 8, 5003
                    ' Parameter 8 or 5003 applies only to these ten loss-type junctions.
                    Return (New List(Of JunctionTypeEnum) From {JunctionTypeEnum.AREA_CHANGE, JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.ELBOW, JunctionTypeEnum.GENCOMP, JunctionTypeEnum.ORIFICE, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.SCREEN_LOSS, JunctionTypeEnum.SPRAY, JunctionTypeEnum.VALVE, JunctionTypeEnum.VENTURI}).Contains(JctType)
                Case 9, 5004
                    Return JctType = JunctionTypeEnum.PRESSURE_KNOWN
                Case 10 To 14, _
                5005 To 5009
                    Return JctType = JunctionTypeEnum.RELIEF_VALVE
            End Select
            ' Any parameter not listed above, including 0, is not valid for a junction.
            Return False
        End If
    End Function
    '''<summary>Maps API Change Type to Change Code Enum Values </summary>
    Friend Sub MapAPIChangeTypeToChangeCodeEnum(ByRef SetInfo As FileIO_Mod.APISetInfo)
        ' DataType is compared without regard to case because of Option Compare Text. Any other
        ' DataType leaves ChangeCodeEquivalentID as it was.
        Select Case SetInfo.SetType
            Case AFTAPI.SetType.SetEqualTo
                If SetInfo.ParamInfo.DataType = "String" Then
                    SetInfo.ChangeCodeEquivalentID = ChangeCodeEnum.chngSetStringTo
                ElseIf SetInfo.ParamInfo.DataType = "Single" Then
                    SetInfo.ChangeCodeEquivalentID = ChangeCodeEnum.chngSetEqualTo
                ElseIf SetInfo.ParamInfo.DataType = "Integer" Then
                    SetInfo.ChangeCodeEquivalentID = ChangeCodeEnum.chngSetIntegerTo
                End If
            Case AFTAPI.SetType.AddTo
                If SetInfo.ParamInfo.DataType = "String" Then
                    SetInfo.ChangeCodeEquivalentID = ChangeCodeEnum.chngAddString
                ElseIf SetInfo.ParamInfo.DataType = "Single" Then
                    SetInfo.ChangeCodeEquivalentID = ChangeCodeEnum.chngAddValue
                ElseIf SetInfo.ParamInfo.DataType = "Integer" Then
                    SetInfo.ChangeCodeEquivalentID = ChangeCodeEnum.chngAddIntegerValue
                End If
            Case AFTAPI.SetType.ChangeByPercentage
                If SetInfo.ParamInfo.DataType = "String" Then
                    ' -1 marks a change with no equivalent code; a percentage change is mapped
                    ' only for Single values.
                    SetInfo.ChangeCodeEquivalentID = -1
                ElseIf SetInfo.ParamInfo.DataType = "Single" Then
                    SetInfo.ChangeCodeEquivalentID = ChangeCodeEnum.chngAddValuePct
                ElseIf SetInfo.ParamInfo.DataType = "Integer" Then
                    SetInfo.ChangeCodeEquivalentID = -1
                End If
            Case Else
                SetInfo.ChangeCodeEquivalentID = -1
        End Select
    End Sub
    Friend Function ChangeObjectParams(ByRef ObjType As objtypesEnum, _
            ByRef ObjID As Integer, _
            ByRef PrameterID As ChangeParamsEnum, _
            ByRef ChangeCode As ChangeCodeEnum, _
            ByRef NewSingleParam As Single, _
            ByRef NewIntParam As Integer, _
            ByRef NewStringParam As String) As ChangeObjErrorEnum
        ' In EXE mode runtime errors are skipped, so an error thrown inside a change call can
        ' leave ErrFlag as chngerrNone.
        If EXE_Mode Then On Error Resume Next
        Dim ObjIndex As Integer 'index to object
        Dim Retval As Integer 'redundant test results
        Dim ErrFlag As ChangeObjErrorEnum 'change code error flag
        'init
        ErrFlag = ChangeObjErrorEnum.chngerrNone
        'try to change object and params
        Select Case ObjType
            Case objtypesEnum.objtypeJct
                ObjIndex = JctIndexFromTag(ObjID)
                ' A tag lookup result of 0 means no junction has that ID.
                If ObjIndex = 0 Then
                    ErrFlag = ChangeObjErrorEnum.chngerrObjNotFound
                Else
                    With JctObj(ObjIndex)
                        ErrFlag = .ChangeJctParams(PrameterID, ChangeCode, NewSingleParam, NewIntParam, NewStringParam, Nothing, Nothing)
                        ' The definition check runs after the change even when ChangeJctParams
                        ' reports an error. Pipes use different arguments for the same check.
                        Retval = .IsJctDefined(False, True)
                    End With
                End If
            Case objtypesEnum.objtypePipe
                ObjIndex = PipeIndexFromTag(ObjID)
                If ObjIndex = 0 Then
                    ErrFlag = ChangeObjErrorEnum.chngerrObjNotFound
                Else
                    With PipeObj(ObjIndex)
                        ErrFlag = .ChangePipeParams(PrameterID, ChangeCode, NewSingleParam, NewIntParam, NewStringParam, Nothing, Nothing)
                        Retval = .IsPipeDefined(False, False)
                    End With
                End If
        End Select 'ObjType
        'return result
        ChangeObjectParams = ErrFlag
    End Function

    '''<summary>Returns string representation of the change code error flag</summary>
    Private Function GetChangeCodeErrorText(ByRef ErrFlag As ChangeObjErrorEnum) As String
        If EXE_Mode Then On Error Resume Next
        Dim RetString As String 'function return
        Select Case ErrFlag
            Case ChangeObjErrorEnum.chngerrObjNotFound
                RetString = "Object not found"
            Case ChangeObjErrorEnum.chngerrInvalidParamID
                RetString = "Invalid parameter ID"
            Case ChangeObjErrorEnum.chngerrParamConflict
                RetString = "Parameter conflict"
            Case ChangeObjErrorEnum.chngerrParamValueInvalid
                RetString = "Invalid parameter value"
            Case ChangeObjErrorEnum.chngerrChangeTypeInvalid
                RetString = "Invalid change type"
            Case ChangeObjErrorEnum.chngerrExcelDataInvalid
                RetString = "Problem with data formating in Excel"
            Case ChangeObjErrorEnum.chngerrParamNoUnits
                RetString = "Parameter is not currently set in the model and/or has no units"
            Case ChangeObjErrorEnum.chngerrScenarioNotFound
                RetString = "Scenario not found in the model"
            Case ChangeObjErrorEnum.chngerrScenarioNotUnique
                RetString = "Scenario name is not unique in the model (use full scenario path name)"
            Case Else
                ' Unknown flags are shown by number, so codes without text are still reported.
                RetString = "Other error #" & CommonStrings.ToSTR(ErrFlag)
        End Select
        'return result
        GetChangeCodeErrorText = RetString
    End Function

    '''<summary>
    '''Returns string representation of the change code specified in the
    '''input argument.
    '''</summary>
    '''<param name="ChangeCode">ChangeCodeEnum to consider</param>
    '''<param name="ChangeValue">Value to modify change</param>
    '''<returns>String representation of ChangeCode</returns>
    Public Function GetChangeCodeText(ByRef ChangeCode As ChangeCodeEnum, _
        Optional ByRef ChangeValue As String = "") As String
        If EXE_Mode Then On Error Resume Next
        Dim RetString As String 'function return
        'assign change string
        Select Case ChangeCode
            Case ChangeCodeEnum.chngSetEqualTo, ChangeCodeEnum.chngSetIntegerTo
                RetString = "set equal to"
                If ChangeValue <> "" Then
                    RetString = RetString & " " & ChangeValue
                End If
            ' For example, chngAddValue with "5" gives "added 5 to original value", and with "" it
            ' gives "added to original value".
            Case ChangeCodeEnum.chngAddValue, ChangeCodeEnum.chngAddIntegerValue
                RetString = "added"
                If ChangeValue <> "" Then
                    RetString = RetString & " " & ChangeValue
                End If
                RetString = RetString & " to original value"
            Case ChangeCodeEnum.chngAddValuePct
                RetString = "changed by"
                If ChangeValue <> "" Then
                    RetString = RetString & " " & ChangeValue
                End If
                RetString = RetString & " percent"
            Case ChangeCodeEnum.chngSetStringTo
                RetString = "set equal to"
                If ChangeValue <> "" Then
                    ' String values are wrapped in single quotes. Numeric values are not.
                    RetString = RetString & " " & "'" & ChangeValue & "'"
                End If
            Case ChangeCodeEnum.chngAddString
                RetString = "added"
                If ChangeValue <> "" Then
                    RetString = RetString & " " & "'" & ChangeValue & "'"
                End If
            Case ChangeCodeEnum.chngDeleteString
                RetString = "deleted"
                If ChangeValue <> "" Then
                    RetString = RetString & " " & "'" & ChangeValue & "'"
                End If
        End Select
        'return result
        GetChangeCodeText = RetString
    End Function

#End Region

    '<summary>Sets grid color defaults</summary>
    Friend Sub SetGridHeaderColorDefaults(ByRef TempHeaderColor As System.Drawing.Color, ByRef TempFixedColor As System.Drawing.Color)
        Dim aftColor As System.Drawing.Color
        Dim aftColor2 As System.Drawing.Color
        ' A new renderer is made on each call just to read its colour table.
        Dim AFTRenderSys As AFTToolstripRendererSystem = New AFTToolstripRendererSystem
        aftColor = AFTRenderSys.ColorTable.ToolStripGradientBegin
        ' Both outputs take ToolStripGradientBegin, so the header and fixed-column colours start
        ' out the same.
        aftColor2 = AFTRenderSys.ColorTable.ToolStripGradientBegin
        TempHeaderColor = aftColor
        TempFixedColor = aftColor2
    End Sub

    '^sets general default data preferences for model
    Friend Sub LoadMDDefaults()
        Dim i As Integer
        Dim aftColor As System.Drawing.Color
        Dim aftColor2 As System.Drawing.Color
        'pipe and junction defaults for IDs and Descriptions
        GeneralPipeDataObj.SetMDDefaults()
        AllJctTypeObj.SetMDDefaults()

        'basic preferences
        With MDPref
            .MDDisplayType = MDDisplayTypeEnum.mddisplaytypeCurrentOnly
            .NumScenarioColors = 3
            ' The array runs from 0 to 3, but only elements 1 to 3 get colours, so element 0 keeps
            ' its default value.
            ReDim .ScenarioColors(0 To .NumScenarioColors) 'initializes scenario colors to default palette
            .ScenarioColors(1) = Color.LightBlue
            .ScenarioColors(2) = Color.Wheat
            .ScenarioColors(3) = Color.White
            ' The grid colours come from the toolstrip renderer, so the grid headers match the
            ' toolstrip look.
            SetGridHeaderColorDefaults(aftColor, aftColor2)
            .HeaderColor = aftColor
            .FixedColColor = aftColor2
            .ShowGridsBW = False
            .DataChangeColor = Color.LightGreen
            .DataChangeType = 1
            .PipeElevStyle = 0
            .ShowJctRawData = 0
            .ShowDesignAlerts = 0
            .ShowForceSets = 0
            .IncludeBillOfMaterials = 0
            .ShowJctConnectors = False
        End With
    End Sub


End Module
