' Reads solver results for a single pipe or junction into an API parameter record, and checks
' which parameter IDs apply to which object and junction types. APIGetOutputParamValue first
' checks OutputData for results. It then asks SolveMod for the chosen parameter across every pipe
' or every junction and keeps only the entry at the object's index. ObjectAndParameterCompatible
' is a fixed table of ID ranges that needs no output.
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
        ' Sized to cover every pipe or junction index, because the SolveMod getter fills one value
        ' per object; only the ObjInfo.Index entry is read afterwards.
        Dim OutParamValues() As Double 'output parameter values
        Dim VecIndex As Integer 'numeric vector index
        Dim UseThisCalcTime As Boolean 'calc time used
        Dim ReportMissingAsZero As Boolean 'flag to get zeroes if values not defined
        'check for output existence
        With OutputData
            If .IsThereOutput Then
                If ObjInfo.Type = AFTAPI.ObjectType.Pipe Then
                    ' An invalid object returns with ParamInfo left exactly as the caller passed
                    ' it, with no error text, unlike the no-output case below.
                    If Not ValidObject Then Exit Sub
                    ReDim OutParamValues(0 To MaxPipeIndex)
                    VecIndex = 0 'wait until firm calc time selected
                    UseThisCalcTime = False 'wait until firm calc time selected
                    ReportMissingAsZero = True
                    SolveMod.GetPipeOutputVars(OutParamValues, ParamID, SolverUnits, VecIndex, UseThisCalcTime, ReportMissingAsZero, -1, False)
                    With ParamInfo
                        ' The not-applicable flag value becomes the string "N/A"; any other value
                        ' is stored as the Double itself, so Value can hold either kind.
                        .Value = _
                                If(OutParamValues(ObjInfo.Index) = GetSpecialOutputFlags(SpecialOutputFlagEnum.NotApplicableFlag, False), _
                                "N/A", OutParamValues(ObjInfo.Index))
                        .Units = SolverUnits
                    End With
                ElseIf ObjInfo.Type = AFTAPI.ObjectType.Junction Then
                    If Not ValidObject Then Exit Sub
                    ReDim OutParamValues(0 To MaxJctIndex)
                    VecIndex = 0 'wait until firm calc time selected
                    ' Unlike the pipe branch, which passes False here, this passes True to the
                    ' junction getter.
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
                ' Runs only when OutputData reports no output at all; an object type that is
                ' neither pipe nor junction falls through both branches above and leaves ParamInfo
                ' unchanged.
                With ParamInfo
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
        ' For pipes, only IDs 0 to 4, 15 to 43, 5000 and 5010 to 5037 pass; for example, Param 20
        ' returns True and Param 10 returns False.
        If ObjectType = AFTAPI.ObjectType.Pipe Then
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
            ' IDs 1 to 4 and 7 apply to every junction type, while the others depend on JctType.
            ' Most pairs share one rule: 6 with 5002, 5 with 5001, 8 with 5003 and 9 with 5004.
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
                    ' ID 8 or 5003 is accepted only for these ten loss-type junction kinds; for
                    ' example, a PUMP returns False here.
                    Return (New List(Of JunctionTypeEnum) From {JunctionTypeEnum.AREA_CHANGE, JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.ELBOW, JunctionTypeEnum.GENCOMP, JunctionTypeEnum.ORIFICE, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.SCREEN_LOSS, JunctionTypeEnum.SPRAY, JunctionTypeEnum.VALVE, JunctionTypeEnum.VENTURI}).Contains(JctType)
                Case 9, 5004
                    Return JctType = JunctionTypeEnum.PRESSURE_KNOWN
                Case 10 To 14, _
                5005 To 5009
                    ' The ranges 10 to 14 and 5005 to 5009 are all valid only for a relief valve.
                    Return JctType = JunctionTypeEnum.RELIEF_VALVE
            End Select
            ' Reached by any junction ID not listed above; for example, Param 50 returns False
            ' whatever JctType is.
            Return False
        End If
    End Function



#End Region



End Module
