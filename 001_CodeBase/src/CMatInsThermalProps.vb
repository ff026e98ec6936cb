''' <summary>
''' Builds a numbered table of temperature-dependent conductivity sources for the pipes and
''' evaluates conductivity from it. SetupObj walks every pipe with HeatTransferModel 2 or 5 and
''' known conductivity units; for each applied HTResistance entry 2 to 5 it either stores a
''' unit-converted constant in WallConductivityConstantData, or writes -1 there and a table index in
''' WallConductivityIndex. AddItem creates an entry the first time a name and source kind appear,
''' copying curve-fit constants or a raw data set from the pipe material list or the custom
''' insulations. Conductivity takes such an index and a temperature, so SetupObj must run first.
''' </summary>
Friend Class CMatInsThermalProps
    ''' <summary>
    ''' Entry count; all per-entry arrays run 0 to this count with element 0 unused, and table
    ''' indices handed to pipes run 1 to it.
    ''' </summary>
    Private mvarNumThermalProps As Integer
    Private mvarConductivityCurveFitType() As Integer
    Private mvarNumConductivityCurveFitConsts() As Integer
    ''' <summary>
    ''' The first dimension is the power of temperature, 0 to 4, so an entry holds at most five
    ''' polynomial constants; the entry index is last because ReDim Preserve can only resize the
    ''' last dimension.
    ''' </summary>
    Private mvarConductivityCurveFitConstant(,) As Single
    ''' <summary>
    ''' Holds a condSourceEnum value; type and name together are the lookup key in
    ''' ConductivitySourceIndex.
    ''' </summary>
    Private mvarThermalPropType() As Integer
    Private mvarThermalPropName() As String
    ''' <summary>
    ''' Zero-based position in TemperatureUnitsList of the units each entry's source was written in.
    ''' </summary>
    Private mvarNativeTemperatureUnitsIndex() As Integer
    ''' <summary>
    ''' The temperature units the property fits are written in; mvarNativeTemperatureUnitsIndex
    ''' points into this list.
    ''' </summary>
    Private TemperatureUnitsList As New List(Of String)
    ''' <summary>
    ''' Set only for raw-data entries.
    ''' </summary>
    Private RawDataCond() As CRawDataSet
    ''' <summary>
    ''' Separates pipe-material entries from insulation entries, so one name used by both kinds
    ''' yields two entries.
    ''' </summary>
    Private Enum condSourceEnum
        condSourcePipe = 0
        condSourceInsulation = 1
    End Enum
    '' NOTE:  This class does not need to be dimensioned or re-dimensioned when saving/compressing/loading
    Public Sub SetupObj()
        ''first, find out how many unique thermal properties there are...
        Dim i As Integer, ID As Integer
        Dim K As Integer, ProposedInsIndex As Integer
        Dim pipeMaterialIndex As Integer, pipeSizeIndex As Integer, pipeTypeIndex As Integer
        Dim ConversionFactor As Single
        Dim sConductivitySourceName As String
        ' Only the count is reset; AddItem re-creates the arrays with ReDim when the first entry
        ' is added.
        mvarNumThermalProps = 0
        For i = 1 To MaxPipeIndex
            With PipeObj(i)
                ' Pipes with any other model keep their conductivity fields as they were.
                If .HeatTransferModel = 2 Or .HeatTransferModel = 5 Then
                    If UnitsExist(.ConductivityUnits) Then
                        ' The factor from the pipe's ConductivityUnits scales every constant entry
                        ' of this pipe, entries 2 to 5 alike.
                        ConversionFactor = Convert_To_Btu_p_hr_ft_R(PipeObj(i).ConductivityUnits)
                        ' Entry 2 draws database values from the pipe's own material in the pipe
                        ' material list, keyed under condSourcePipe.
                        With .HTResistance(2)
                            If .Applied Then
                                Select Case .ConductivitySourceType
                                Case HTProperties.ConductivitySourceTypeEnum.ConstantDataEntry
                                    PipeObj(i).WallConductivityConstantData(2) = .Conductivity * ConversionFactor
                                Case HTProperties.ConductivitySourceTypeEnum.PipeDatabase
                                    ' -1 is written whenever no constant is stored, both here and
                                    ' for entries that are not applied; the table index goes to
                                    ' WallConductivityIndex.
                                    PipeObj(i).WallConductivityConstantData(2) = -1
                                    sConductivitySourceName = PipeObj(i).Material
                                    K = ConductivitySourceIndex(sConductivitySourceName, condSourceEnum.condSourcePipe)
                                    ' Find-or-add: AddItem always appends, so the new entry is
                                    ' number mvarNumThermalProps; with two pipes of one material
                                    ' the first adds entry 1 and the second finds it.
                                    If K = 0 Then
                                        'create new temp thermal prop entry
                                        Call AddItem(sConductivitySourceName, condSourceEnum.condSourcePipe)
                                        K = mvarNumThermalProps
                                    End If
                                    PipeObj(i).WallConductivityIndex(2) = K
                                End Select
                            Else
                                PipeObj(i).WallConductivityConstantData(2) = -1
                            End If
                        End With
                        ' Entries 3 to 5 accept constant, custom insulation and liner material
                        ' sources; any other source type writes nothing for that entry.
                        For ID = 3 To 5
                            With .HTResistance(ID)
                                If .Applied Then
                                    Select Case .ConductivitySourceType
                                    Case HTProperties.ConductivitySourceTypeEnum.ConstantDataEntry
                                        PipeObj(i).WallConductivityConstantData(ID) = .Conductivity * ConversionFactor
                                    Case HTProperties.ConductivitySourceTypeEnum.CustomInsulation
                                        PipeObj(i).WallConductivityConstantData(ID) = -1
                                        sConductivitySourceName = .SolverConductivitySourceName
                                        With PipeObj(i)
                                            Call GetPipeMST(.Material, .Size, .MaterialType, pipeMaterialIndex, pipeSizeIndex, pipeTypeIndex)
                                        End With
                                        ' When the pipe's material, size and type all resolve, the
                                        ' name recorded for the matching insulation data set of
                                        ' that pipe type replaces the solver name as the key;
                                        ' otherwise the solver name is used as it is.
                                        If pipeMaterialIndex > 0 And pipeSizeIndex > 0 And pipeTypeIndex > 0 Then
                                            With PipeMaterialList(pipeMaterialIndex).PipeSize(pipeSizeIndex).PipeType(pipeTypeIndex)
                                                ProposedInsIndex = .InsulationDataSetIndex(sConductivitySourceName, -1, True)
                                                sConductivitySourceName = .InsulationName(ProposedInsIndex)
                                            End With
                                        End If
                                        K = ConductivitySourceIndex(sConductivitySourceName, condSourceEnum.condSourceInsulation)
                                        If K = 0 Then
                                            'create new temp thermal prop entry
                                            Call AddItem(sConductivitySourceName, condSourceEnum.condSourceInsulation)
                                            K = mvarNumThermalProps
                                        End If
                                        PipeObj(i).WallConductivityIndex(ID) = K
                                    Case HTProperties.ConductivitySourceTypeEnum.LinerCustomMaterial
                                        PipeObj(i).WallConductivityConstantData(ID) = -1
                                        sConductivitySourceName = .SolverConductivitySourceName
                                        ' Liner materials are keyed under condSourceInsulation
                                        ' too, so a liner and a custom insulation of the same name
                                        ' share one entry.
                                        K = ConductivitySourceIndex(sConductivitySourceName, condSourceEnum.condSourceInsulation)
                                        If K = 0 Then
                                            'create new temp thermal prop entry
                                            Call AddItem(sConductivitySourceName, condSourceEnum.condSourceInsulation)
                                            K = mvarNumThermalProps
                                        End If
                                        PipeObj(i).WallConductivityIndex(ID) = K
                                    End Select
                                Else
                                    PipeObj(i).WallConductivityConstantData(ID) = -1
                                End If
                            End With
                        Next ID
                    Else
                        ' Without known conductivity units the pipe's HeatTransferModel is set to
                        ' False and none of its HTResistance entries are processed.
                        .HeatTransferModel = False
                    End If ' UnitsExist(.ConductivityUnits)
                End If ' .HeatTransferModel = 2 Or 5
            End With
        Next i
    End Sub
    Private Function ConductivitySourceIndex(ByRef DBName As String, ByRef condSource As Integer) As Integer
        Dim i As Integer
        ConductivitySourceIndex = 0
        For i = 1 To mvarNumThermalProps
            If mvarThermalPropType(i) = condSource And mvarThermalPropName(i) = DBName Then
                ConductivitySourceIndex = i
                Exit For
            End If
        Next i
    End Function
    ''' <summary>
    ''' Appends one entry and fills it from the named source; callers read its index from
    ''' mvarNumThermalProps.
    ''' </summary>
    Private Sub AddItem(ByRef conductivityName As String, ByRef condSource As Integer)
        Dim proposedMaterialIndex As Integer, i As Integer
        Dim msg As String
        mvarNumThermalProps = mvarNumThermalProps + 1
        ' The first entry uses plain ReDim, which drops arrays left from an earlier SetupObj run;
        ' later entries use ReDim Preserve to keep the earlier ones.
        If mvarNumThermalProps = 1 Then
            ReDim mvarConductivityCurveFitType(mvarNumThermalProps)
            ReDim mvarNumConductivityCurveFitConsts(mvarNumThermalProps)
            ReDim mvarConductivityCurveFitConstant(4, mvarNumThermalProps)
            ReDim mvarThermalPropType(mvarNumThermalProps)
            ReDim mvarThermalPropName(mvarNumThermalProps)
            ReDim mvarNativeTemperatureUnitsIndex(mvarNumThermalProps)
            ReDim RawDataCond(mvarNumThermalProps)
        Else
            ReDim Preserve mvarConductivityCurveFitType(mvarNumThermalProps)
            ReDim Preserve mvarNumConductivityCurveFitConsts(mvarNumThermalProps)
            ReDim Preserve mvarConductivityCurveFitConstant(4, mvarNumThermalProps)
            ReDim Preserve mvarThermalPropType(mvarNumThermalProps)
            ReDim Preserve mvarThermalPropName(mvarNumThermalProps)
            ReDim Preserve mvarNativeTemperatureUnitsIndex(mvarNumThermalProps)
            ReDim Preserve RawDataCond(mvarNumThermalProps)
        End If
        ' The type is always set; name, fit type, units and data are filled only when a source
        ' with this name is found.
        mvarThermalPropType(mvarNumThermalProps) = condSource
        Select Case condSource
        Case condSourceEnum.condSourcePipe
            proposedMaterialIndex = GetMatNameIndex(conductivityName)
            If proposedMaterialIndex > 0 Then
                With PipeMaterialList(proposedMaterialIndex)
                    mvarThermalPropName(mvarNumThermalProps) = .Name
                    mvarConductivityCurveFitType(mvarNumThermalProps) = .CurveFitType(1)
                    mvarNativeTemperatureUnitsIndex(mvarNumThermalProps) = GetTemperatureUnitsIndex(.TemperatureUnits)
                    Select Case mvarConductivityCurveFitType(mvarNumThermalProps)
                    Case MatLibArrow6.InsulationCurveTypes.PolynomialFit
                        mvarNumConductivityCurveFitConsts(mvarNumThermalProps) = .NumCurveFitConsts(1)
                        ' Missing property units bring up a message and zero constants, so this
                        ' entry's polynomial evaluates to 0 and Conductivity returns 0.
                        If UnitsExist(.PropertyUnits(1)) Then
                            For i = 1 To mvarNumConductivityCurveFitConsts(mvarNumThermalProps)
                                ' Constant i-1 multiplies temperature to the power i-1; each is
                                ' scaled by the same units factor, so the whole polynomial comes
                                ' out in the converted units.
                                mvarConductivityCurveFitConstant(i - 1, mvarNumThermalProps) = Convert_To_Btu_p_hr_ft_R(.PropertyUnits(1)) * .CurveFitConstant(1, i - 1)
                            Next i
                        Else
                            msg = "No thermal conductivity data exists for the " + .Name + " pipe material. Without this data, the heat transfer calculations will not be completely accurate. Please enter the appropriate values in the Pipe Material Database or in the pipes directly."
                            MsgBox(msg, vbOKOnly, AFTAppName)
                            For i = 1 To mvarNumConductivityCurveFitConsts(mvarNumThermalProps)
                                mvarConductivityCurveFitConstant(i - 1, mvarNumThermalProps) = 0
                            Next i
                        End If
                    Case MatLibArrow6.InsulationCurveTypes.RawDataEntry
                        RawDataCond(mvarNumThermalProps) = .RawDataSet
                        With RawDataCond(mvarNumThermalProps)
                            ' Prepares the raw data set for lookups in solver units, which
                            ' Conductivity relies on when it interpolates.
                            .SetupArraysInSolverUnits(-1, -1, -1)
                        End With
                    End Select ' .CurveFitType
                End With ' PipeMaterialList...
            End If
        Case condSourceEnum.condSourceInsulation
            ' Every custom insulation is checked without stopping, so if names repeat, the last
            ' match fills the entry.
            For proposedMaterialIndex = 1 To NumCustomInsulations
                With CustomInsulationObj(proposedMaterialIndex)
                    If conductivityName = .Name Then
                        mvarThermalPropName(mvarNumThermalProps) = .Name
                        mvarConductivityCurveFitType(mvarNumThermalProps) = .CurveFitType(1)
                        mvarNativeTemperatureUnitsIndex(mvarNumThermalProps) = GetTemperatureUnitsIndex(.TemperatureUnits)
                        Select Case mvarConductivityCurveFitType(mvarNumThermalProps)
                        Case MatLibArrow6.InsulationCurveTypes.PolynomialFit
                            mvarNumConductivityCurveFitConsts(mvarNumThermalProps) = .NumCurveFitConsts(1)
                            For i = 1 To mvarNumConductivityCurveFitConsts(mvarNumThermalProps)
                                mvarConductivityCurveFitConstant(i - 1, mvarNumThermalProps) = Convert_To_Btu_p_hr_ft_R(.PropertyUnits(1)) * .CurveFitConstant(1, i - 1)
                            Next i
                        Case MatLibArrow6.InsulationCurveTypes.RawDataEntry
                            RawDataCond(mvarNumThermalProps) = .RawDataSet
                            With RawDataCond(mvarNumThermalProps)
                                .SetupArraysInSolverUnits(-1, -1, -1)
                            End With
                        End Select ' .CurveFitType
                    End If
                End With ' CustomInsulationObj...
            Next proposedMaterialIndex
        End Select
    End Sub
    ''' <summary>
    ''' Index is a table index from 1 to mvarNumThermalProps, and Temperature is in solver units.
    ''' </summary>
    Public Function Conductivity(ByRef Index As Integer, ByRef Temperature As Single)
        Dim j As Integer, PointVal As Single, TVal As Single
        ' Only the polynomial uses this converted temperature, since its constants were fitted
        ' against the source's own temperature units.
        TVal = GetTemperatureForProperty(Temperature, mvarNativeTemperatureUnitsIndex(Index))
        Select Case mvarConductivityCurveFitType(Index)
        Case MatLibArrow6.InsulationCurveTypes.PolynomialFit
            PointVal = 0
            For j = 1 To mvarNumConductivityCurveFitConsts(Index)
                ' Sums each constant c(j-1) times TVal to the power j-1; with constants 0.02 and
                ' 0.0001 and TVal 100 the sum is 0.02 + 0.01 = 0.03.
                PointVal = PointVal + mvarConductivityCurveFitConstant(j - 1, Index) * (TVal ^ (j - 1))
            Next j
        Case MatLibArrow6.InsulationCurveTypes.RawDataEntry
            With RawDataCond(Index)
                ' The raw data was set up in solver units, so the solver temperature is passed
                ' unconverted.
                PointVal = .GetInterpolatedValueSolverUnits(Temperature, 1, True, 0, False, False, False)
            End With
        End Select
        ' Zero or negative results give 0, as do fit types matched by neither case, which leave
        ' PointVal at 0.
        If PointVal > 0 Then
            Conductivity = PointVal
        Else
            Conductivity = 0
        End If
    End Function
    Private Sub Class_Terminate_Renamed()
        Dim thermalNum As Integer
        If EXE_Mode Then '' ignore the error
            On Error Resume Next
        End If
        ' Drops each raw data reference, then the array itself.
        For thermalNum = 1 To mvarNumThermalProps
            RawDataCond(thermalNum) = Nothing
        Next thermalNum
        RawDataCond = Nothing
    End Sub
    ''' <summary>
    ''' The place of Units in TemperatureUnitsList, adding it when new.
    ''' </summary>
    Private Function GetTemperatureUnitsIndex(ByVal Units As String) As Integer
        ' Linear search; with units first A, then B, then A again, the indices returned are 0, 1,
        ' 0, and the list only grows.
        Dim Index As Integer = TemperatureUnitsList.IndexOf(Units)
        If Index < 0 Then
            TemperatureUnitsList.Add(Units)
            Index = TemperatureUnitsList.Count - 1
        End If
        Return Index
    End Function

    ''' <summary>
    ''' A solver temperature in the units of list entry UnitsIndex; unknown units leave it as it is.
    ''' </summary>
    Private Function GetTemperatureForProperty(ByVal Temperature As Single, ByVal UnitsIndex As Integer) As Single
        If UnitsIndex < 0 OrElse UnitsIndex >= TemperatureUnitsList.Count Then Return Temperature
        If Not UnitsExist(TemperatureUnitsList(UnitsIndex)) Then Return Temperature
        Return ConvertTemperature(Temperature, "", TemperatureUnitsList(UnitsIndex))
    End Function

End Class
