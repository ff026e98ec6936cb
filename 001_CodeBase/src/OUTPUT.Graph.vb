Option Strict Off
Option Explicit On

Partial Module OUTPUT

    ''' <summary>
    ''' Pipe transient parameters the graph windows pick first. They are IDs of
    ''' PipeTransOutputParams, which are the IDs of PipeOutputParams: the static pressure maximum
    ''' and minimum, the HGL (here the HGL at the inlet) and the elevation the HGL stands on (the
    ''' inlet elevation).
    ''' </summary>
    Public Const ID_Maximum_Pressure_Trans As Integer = PipeOutputParameters.OUT_PIPE_PMAX
    Public Const ID_Minimum_Pressure_Trans As Integer = PipeOutputParameters.OUT_PIPE_PMIN
    Public Const ID_Pressure_HGL_Trans As Integer = PipeOutputParameters.OUT_PIPE_HGL_IN
    Public Const ID_Elevation_HGL_Trans As Integer = PipeOutputParameters.OUT_PIPE_ELEV_IN

    ''' <summary>
    ''' Fills the combo with the output parameters of ObjType, each item its name and its ID. With
    ''' AllAvailable every parameter that can be shown is listed in ID order, otherwise those of the
    ''' output control (its display order) in that order. Text-only parameters (names and the like)
    ''' are left out unless IncludeTextOnly.
    ''' </summary>
    Public Sub LoadOutputParametersIntoList(ByRef Combo As AFTComboBox, ByVal ObjType As COMPDATA.objtypesEnum, ByVal AllAvailable As Boolean, ByVal IncludeTextOnly As Boolean)
        Dim i As Integer
        Dim Param As COutputParam
        Dim Params() As COutputParam = Nothing
        Dim NumParamsUsed As Integer
        Dim DisplayOrder() As COMPDATA.OutputDisplayStruct = Nothing

        If EXE_Mode Then On Error Resume Next

        Combo.BindStart()

        If AllAvailable Then
            Select Case ObjType
                Case COMPDATA.objtypesEnum.objtypePipe : Params = PipeOutputParams
                Case COMPDATA.objtypesEnum.objtypeJct : Params = JctOutputParams
                Case COMPDATA.objtypesEnum.objtypePipeTransient : Params = PipeTransOutputParams
                Case COMPDATA.objtypesEnum.objtypeJctTransient : Params = JctTransOutputParams
                Case COMPDATA.objtypesEnum.objtypePumpSummary : Params = PumpSumOutputParams
                Case COMPDATA.objtypesEnum.objtypePumpTransient : Params = PumpTransSumOutputParams
                Case COMPDATA.objtypesEnum.objtypeValveSummary : Params = ValveSumOutputParams
                Case COMPDATA.objtypesEnum.objtypeValveTransient : Params = ValveTransSumOutputParams
                Case COMPDATA.objtypesEnum.objtypeHexSummary : Params = HexSumOutputParams
                Case COMPDATA.objtypesEnum.objtypeHexTransient : Params = HexTransSumOutputParams
                Case COMPDATA.objtypesEnum.objtypeTankSummary : Params = TankSumOutputParams
                Case COMPDATA.objtypesEnum.objtypeTankTransient : Params = TankTransSumOutputParams
                Case COMPDATA.objtypesEnum.objtypeForceSet : Params = ForceSumOutputParams
            End Select
            If Params IsNot Nothing Then
                For i = 1 To UBound(Params)
                    Param = Params(i)
                    If Param IsNot Nothing AndAlso Param.DisplayStatus >= 0 AndAlso (IncludeTextOnly Or Not Param.TextOnlyOutput) Then
                        Combo.AFTListAdd(Param.OutputCtrlName, Param.ID)
                    End If
                Next i
            End If
        ElseIf GetDisplayOrderForType(ObjType, NumParamsUsed, DisplayOrder) Then
            For i = 1 To NumParamsUsed
                Param = GetOutputParameter(ObjType, DisplayOrder(i).ParamID)
                If Param IsNot Nothing AndAlso Param.DisplayStatus >= 0 AndAlso (IncludeTextOnly Or Not Param.TextOnlyOutput) Then
                    Combo.AFTListAdd(Param.OutputCtrlName, Param.ID)
                End If
            Next i
        End If

        Combo.BindEnd()

    End Sub

    ''' <summary>
    ''' The units pipe result ParamID can be shown in, keyed by their position in the unit family
    ''' (as LoadUnitsInDictionary gives them); empty for a parameter without units. Units (the
    ''' preferred unit the caller will select) changes nothing: the whole family is listed.
    ''' </summary>
    Public Function LoadPipeList(ByVal ParamID As Integer, ByVal Units As String) As Dictionary(Of Integer, String)
        If ParamID < 1 Or ParamID > UBound(PipeOutputParams) Then Return New Dictionary(Of Integer, String)
        With PipeOutputParams(ParamID)
            If Not .UsesUnits Or .UnitType < 0 Then Return New Dictionary(Of Integer, String)
            Return LoadUnitsInDictionary(.UnitType)
        End With
    End Function

End Module
