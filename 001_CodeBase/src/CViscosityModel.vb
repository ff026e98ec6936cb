''' <summary>
''' Holds a pipe fluid's viscosity model choice and its numeric constants with their unit strings,
''' and turns them into solver-ready values in fixed units. Setting ViscosityModel sizes the
''' constant arrays and resets PulpType, so it must come before any constant is written. BuildData
''' and ParseData write and read the same comma-separated field order, and CopyMeFrom relies on that
''' round trip. BuildConfigScenarioData walks that same layout in a scenario string and a parent
''' string in step, appending to the result and noting whether the scenario differs. Every constant
''' or unit write recomputes the four solver fields.
''' </summary>
Friend Class CViscosityModel
    Private mvarViscosityModel As Integer 'copy this value to:LOCAL:MMMP.cViscosityConstant
    Public PulpType As Integer 'copy this value to:LOCAL:MMMP.cPulpStock
    Private mvarNumViscosityConstants As Integer 'copy this value to:LOCAL:MMMP.cNumViscosityConstant
    ''' <summary>
    ''' Arrays are sized count+1 by ReDim and used from index 1, so index 0 is never read or written
    ''' by the shown code.
    ''' </summary>
    Private mvarViscosityConstant() As Single 'copy this value to:LOCAL:MMMP.cViscosityConstant
    Private mvarViscosityConstantUnits() As String 'copy this value to:LOCAL:MMMP.cViscosityConstantUnits
    ''' <summary>
    ''' The four solver fields are derived values: UpdateNonNewtonianConstants zeroes and recomputes
    ''' them on every constant or unit write, so values assigned here from outside are lost on the
    ''' next such write.
    ''' </summary>
    Public SyBinghamSolver As Single
    Public RcBinghamSolver As Single
    Public KPowerLawSolver As Single
    Public nPowerLawSolver As Single
    Public NSLData As CRawDataSet 'copy this object to:LOCAL:MMMP.cNSLData
    Public NSLDataUsed As Integer 'copy this value to:LOCAL:MMMP.cNSLDataUsed
    Public NSLConstant0 As Single ' copy this value to:LOCAL:MMMP.cNSLConstant0
    Public NSLConstant1 As Single ' copy this value to:LOCAL:MMMP.cNSLConstant1
    Public NSLSlopeConstant As Single ' copy this value to:LOCAL:MMMP.cNSLSlopeConstant
    ''' <summary>
    ''' Source of PulpType's default for models 3 and 4; set to 1 at construction.
    ''' </summary>
    Private mvarNSLDataVer As Integer

    Public Property ViscosityModel() As Integer
        Get
            ViscosityModel = mvarViscosityModel
        End Get
        Set(ByVal Value As Integer)
            mvarViscosityModel = Value
            ' Models not listed (below 0 or above 7) leave the previous constant count in place.
            Select Case mvarViscosityModel
                Case 0 : mvarNumViscosityConstants = 0
                Case 4 : mvarNumViscosityConstants = 2
                Case 3 : mvarNumViscosityConstants = 2
                Case 2 : mvarNumViscosityConstants = 1
                Case 1 : mvarNumViscosityConstants = 2
                Case 5, 6, 7 : mvarNumViscosityConstants = 0
            End Select
            ' PulpType is reset on every model change; ParseData reads the stored value
            ' afterwards, so a loaded file overrides this default.
            PulpType = 0
            If mvarViscosityModel = 3 Or mvarViscosityModel = 4 Then
                PulpType = mvarNSLDataVer 'Newer NSL version 1 or 2
            End If
            ' A positive count gives arrays with indices 0..count, e.g. model 3 gives indices 0..2
            ' and uses 1 and 2; otherwise both arrays become Nothing and the indexed properties
            ' cannot be used.
            If mvarNumViscosityConstants > 0 Then
                ReDim mvarViscosityConstant(mvarNumViscosityConstants)
                ReDim mvarViscosityConstantUnits(mvarNumViscosityConstants)
            Else
                mvarViscosityConstant = Nothing
                mvarViscosityConstantUnits = Nothing
            End If
        End Set
    End Property
    Public ReadOnly Property NumViscosityConstants() As Integer
        Get
            NumViscosityConstants = mvarNumViscosityConstants
        End Get
    End Property
    Default Public Property ViscosityConstant(ByVal Index As Integer) As Single
        Get
            ViscosityConstant = mvarViscosityConstant(Index)
        End Get
        Set(ByVal Value As Single)
            ' Writing any single constant recomputes the solver fields from the whole arrays, so
            ' partly filled arrays are seen until the last value of a load is written.
            mvarViscosityConstant(Index) = Value
            UpdateNonNewtonianConstants()
        End Set
    End Property
    Public Property ViscosityConstantUnits(ByVal Index As Integer) As String
        Get
            ViscosityConstantUnits = mvarViscosityConstantUnits(Index)
        End Get
        Set(ByVal Value As String)
            mvarViscosityConstantUnits(Index) = Value
            UpdateNonNewtonianConstants()
        End Set
    End Property
    Public Function BuildData() As String
        'gets data for output ini
        BuildData = ""
        Dim I As Integer
        ' Field order: model, PulpType, count, then value/unit pairs, then for models 3 and 4 with
        ' PulpType above 0 the NSL fields and data set. Example: model 3, PulpType 1 gives
        ' "3,1,2,K,Kunits,n,nunits,used,c0,c1,slope" followed by the data set text; model 0 gives
        ' just "0".
        BuildData = ToSTR(mvarViscosityModel)
        If mvarViscosityModel = 0 Then Exit Function
        BuildData = BuildData & "," & CDecimalWrite(ToSTR(PulpType))
        BuildData = BuildData & "," & CDecimalWrite(ToSTR(mvarNumViscosityConstants))
        For I = 1 To mvarNumViscosityConstants
            BuildData = BuildData & "," & CDecimalWrite(ToSTR(mvarViscosityConstant(I)))
            BuildData = BuildData & "," & mvarViscosityConstantUnits(I)
        Next I
        If mvarViscosityModel = 3 Or mvarViscosityModel = 4 Then
            If PulpType > 0 Then
                BuildData = BuildData & "," & CDecimalWrite(ToSTR(NSLDataUsed))
                BuildData = BuildData & "," & CDecimalWrite(ToSTR(NSLConstant0))
                BuildData = BuildData & "," & CDecimalWrite(ToSTR(NSLConstant1))
                BuildData = BuildData & "," & CDecimalWrite(ToSTR(NSLSlopeConstant))
                ' No comma is added here, so the data set text must supply its own separator.
                BuildData = BuildData & NSLData.BuildDataSetData(False)
            End If
        End If
    End Function
    Public Sub ParseData(ByRef DataString As String, ByRef IPos As Integer)
        Dim I, ErrorStatus As Integer
        'reads from data string passed from ini
        Dim SepType As Integer
        SepType = 0 'ID Line is comma separated
        Dim newViscosityModel As Integer
        GetIntegerData(DataString, IPos, SepType, newViscosityModel, ErrorStatus)
        ' Going through the property, not the field, sizes the arrays and sets PulpType before the
        ' constants below are read.
        ViscosityModel = newViscosityModel
        '
        If mvarViscosityModel = 0 Then Exit Sub
        Dim MyValue As Single
        Dim MyUnits As String
        ' The stored PulpType is read straight into the public field, replacing the default the
        ' model setter just chose.
        GetIntegerData(DataString, IPos, SepType, PulpType, ErrorStatus)
        Dim ReadNumViscosityConstants As Integer
        ' The loop below is bounded by the count the model setter chose, not by this count read
        ' from the string, so the string must carry exactly that many pairs to keep IPos aligned.
        GetIntegerData(DataString, IPos, SepType, ReadNumViscosityConstants, ErrorStatus)
        For I = 1 To mvarNumViscosityConstants
            GetSingleData(DataString, IPos, SepType, MyValue, ErrorStatus)
            ViscosityConstant(I) = CSng(MyValue)
            GetStringData(DataString, IPos, SepType, MyUnits, ErrorStatus, True)
            ViscosityConstantUnits(I) = MyUnits
        Next I
        '
        If mvarViscosityModel = 3 Or mvarViscosityModel = 4 Then 'power law or bingham
            If PulpType > 0 Then
                GetIntegerData(DataString, IPos, SepType, NSLDataUsed, ErrorStatus)
                GetSingleData(DataString, IPos, SepType, NSLConstant0, ErrorStatus)
                GetSingleData(DataString, IPos, SepType, NSLConstant1, ErrorStatus)
                GetSingleData(DataString, IPos, SepType, NSLSlopeConstant, ErrorStatus)
                NSLData.ParseDataSetData(DataString, IPos, False)
            Else
                ' A stored PulpType of 0 or less for models 3 and 4 is replaced by the current NSL
                ' version, so models 3 and 4 come back with a positive PulpType after loading.
                PulpType = mvarNSLDataVer
            End If
        End If
        '
    End Sub

    Public Function BuildConfigScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef SepType As Integer, ByRef OverallDataSource As datasourceEnum, ByRef ScenarioName As String) As String
        ' When EXE_Mode is set, any runtime error skips to the next statement and the function
        ' returns whatever RetStr holds.
        If EXE_Mode Then On Error Resume Next
        Dim type1 As datasourceEnum
        Dim readLen1, readLen2, JJ, KK, KKstart, LL, NN, ParentPulpType, ScenarioPulpType, ErrorStatus As Integer
        Dim changeOriginSwitch As Boolean
        Dim O As Integer
        Dim TempNSLData As CRawDataSet
        Dim value1, value2 As String
        Dim RetStr As String = ""
        Dim Addcma, ScenarioLines, ParentLines As Integer
        Dim datasource As datasourceEnum = datasourceEnum.datasourceParent
        changeOriginSwitch = False
        'scenario story
        '0=unchanged (when adding new it means the scenario family has no data in temp a)
        '1=user changed answer to this field, or the answer to this field has been overwritten by a later sub-child
        '2=this field was part of the per-configure defaults once
        GetStringData(ScenarioString, IPos, SepType, value1, readLen1, True)
        GetStringData(ParentString, ParentPos, SepType, value2, readLen2, True)
        ' The first field of each string is the model number; CompareDataString appends the chosen
        ' value to RetStr and reports through type1 and datasource which side it came from.
        CompareDataString(ActionType, RetStr, value1, value2, type1, datasource, readLen1, readLen2, 0)

        '
        O = 26
        If ActionType = 4 Then 'change by config
            If type1 = datasourceEnum.datasourceScenario Then
                'Scenario is same as parent
                PipeObj(0).SetDataOrigin(O, ScenarioName)
            End If
        End If
        '
        If readLen1 <> 0 Then
            ScenarioLines = CInteger(value2, False)
            changeOriginSwitch = True
        Else
            ScenarioLines = CInteger(value1, False)
        End If
        ParentLines = CInteger(value2, False)
        ' Model 0 on both sides: the block is only the model field, matching BuildData, so nothing
        ' more is read from either string.
        If ScenarioLines = 0 And ParentLines = 0 Then
            Return RetStr
        End If
        KKstart = IPos 'begin of this object block in the data string
        ' Different models mean the two blocks have different shapes and cannot be compared field
        ' by field: the scenario block is copied as is and the parent block is only read past, so
        ' ParentPos ends at the same object boundary as IPos.
        If ScenarioLines <> ParentLines Then
            If ScenarioLines <> 0 Then

                ' JJ 2 reads PulpType and JJ 3 reads the constant count, so after the loop value1
                ' holds the count used as NN.
                For JJ = 2 To 3
                    GetStringData(ScenarioString, IPos, SepType, value1, readLen1, True)
                    RetStr = RetStr & "," & value1
                    If JJ = 2 Then
                        ScenarioPulpType = CInteger(value1, False)

                    End If
                Next JJ
                NN = CInteger(value1, False)
                For JJ = 1 To NN

                    ' Each constant is a value field followed by a units field, copied without
                    ' conversion.
                    For KK = 1 To 2
                        GetStringData(ScenarioString, IPos, SepType, value1, readLen1, True)
                        RetStr = RetStr & "," & value1
                    Next KK
                Next JJ
                If ScenarioLines = 3 Or ScenarioLines = 4 Then
                    If ScenarioPulpType > 0 Then
                        GetStringData(ScenarioString, IPos, SepType, value1, readLen1, True)
                        RetStr = RetStr & "," & value1
                        GetStringData(ScenarioString, IPos, SepType, value1, readLen1, True)
                        RetStr = RetStr & "," & value1
                        GetStringData(ScenarioString, IPos, SepType, value1, readLen1, True)
                        RetStr = RetStr & "," & value1
                        GetStringData(ScenarioString, IPos, SepType, value1, readLen1, True)
                        RetStr = RetStr & "," & value1
                        ' The NSL data set is parsed and rebuilt through a temporary object so its
                        ' variable-length text is consumed exactly and re-emitted in the same form
                        ' BuildData uses.
                        TempNSLData = New CodeBase.CRawDataSet
                        TempNSLData.ParseDataSetData(ScenarioString, IPos, False)
                        RetStr = RetStr & TempNSLData.BuildDataSetData(False)
                        TempNSLData = Nothing
                    End If
                End If
            End If
            ' The parent block is read only to advance ParentPos; its values are discarded.
            If ParentLines <> 0 Then

                For JJ = 2 To 3
                    GetStringData(ParentString, ParentPos, SepType, value2, readLen2, True)
                    If JJ = 2 Then
                        ParentPulpType = CInteger(value2, False)

                    End If
                Next JJ
                LL = CInteger(value2, False)
                For JJ = 1 To LL

                    For KK = 1 To 2
                        GetStringData(ParentString, ParentPos, SepType, value2, readLen2, True)
                    Next KK
                Next JJ
                If ParentLines = 3 Or ParentLines = 4 Then
                    If ParentPulpType > 0 Then
                        GetStringData(ParentString, ParentPos, SepType, value1, readLen1, True)
                        GetStringData(ParentString, ParentPos, SepType, value1, readLen1, True)
                        GetStringData(ParentString, ParentPos, SepType, value1, readLen1, True)
                        GetStringData(ParentString, ParentPos, SepType, value1, readLen1, True)
                        TempNSLData = New CRawDataSet
                        TempNSLData.ParseDataSetData(ParentString, ParentPos, False)
                        TempNSLData = Nothing
                    End If
                End If
            End If
            If ActionType = 4 Then
                'Scenario is same as parent
                PipeObj(0).SetDataOrigin(O, ScenarioName)
            End If

            ' Any model mismatch counts as a scenario-specific change.
            datasource = datasourceEnum.datasourceScenario

        ElseIf ScenarioLines <> 0 Then 'the number of lines match
            ' Same model on both sides: PulpType and the count are compared one field at a time,
            ' each appending the chosen value to RetStr.
            For JJ = 2 To 3
                GetStringData(ScenarioString, IPos, SepType, value1, readLen1, True)
                GetStringData(ParentString, ParentPos, SepType, value2, readLen2, True)
                CompareDataString(ActionType, RetStr, value1, value2, type1, datasource, readLen1, readLen2, 0)
                If JJ = 2 Then
                    ScenarioPulpType = CInteger(value1, False)
                    ParentPulpType = CInteger(value2, False)
                End If
            Next JJ
            If readLen1 <> 0 Then
                NN = CInteger(value2, False)

            Else
                NN = CInteger(value1, False)

            End If
            LL = CInteger(value2, False)


            ' Compares the constant list with two fields per entry, using NN scenario entries and
            ' LL parent entries, advancing both positions.
            CompareVariableDataString(ActionType, 2, O, 2, RetStr, NN, IPos, ScenarioString, LL, ParentPos, ParentString, SepType, datasource, ScenarioName, 0, False, -999)
            If ScenarioLines = 3 Or ScenarioLines = 4 Then
                ' The four NSL fields and data sets are compared only when both sides carry a
                ' positive PulpType; if just one side does, its NSL block is not read here.
                If ScenarioPulpType > 0 And ParentPulpType > 0 Then
                    For JJ = 1 To 4
                        GetStringData(ScenarioString, IPos, SepType, value1, readLen1, True)
                        GetStringData(ParentString, ParentPos, SepType, value2, readLen2, True)
                        CompareDataString(ActionType, RetStr, value1, value2, type1, datasource, readLen1, readLen2, 0)
                    Next JJ
                    TempNSLData = New CRawDataSet
                    TempNSLData.ParseDataSetData(ScenarioString, IPos, False)
                    value1 = TempNSLData.BuildDataSetData(False)
                    TempNSLData = New CRawDataSet
                    TempNSLData.ParseDataSetData(ParentString, ParentPos, False)
                    value2 = TempNSLData.BuildDataSetData(False)
                    TempNSLData = Nothing
                    RetStr = RetStr & value1
                    ' The data sets are compared by their rebuilt text, so any difference in that
                    ' text marks the scenario as its own source.
                    If value1 <> value2 Then datasource = datasourceEnum.datasourceScenario
                End If
            End If

        End If
        ' OverallDataSource is only ever raised to scenario here, never reset, so a caller can
        ' accumulate it across several objects.
        If datasource = datasourceEnum.datasourceScenario Then OverallDataSource = datasourceEnum.datasourceScenario
        'and return it.
        BuildConfigScenarioData = RetStr
    End Function
    Public Function GetViscText(ByRef Index As Integer) As String
        Dim localIndex As Integer
        ' Index -1 asks for the text of the current model; other values look up any model number.
        ' Numbers outside 0..7 leave the result as Nothing.
        If Index = -1 Then
            localIndex = mvarViscosityModel


        Else
            localIndex = Index

        End If
        Select Case localIndex
            Case 0 : GetViscText = "Newtonian"

            Case 1 : GetViscText = "Paper Stock - Duffy"
            Case 2 : GetViscText = "Paper Stock - Brecht & Heller"
            Case 3 : GetViscText = "Power Law"
            Case 4 : GetViscText = "Bingham Plastic"
            Case 5 : GetViscText = "Settling Slurry - Wilson, Addie, Clift"
            Case 7 : GetViscText = "Settling Slurry - SRC 2-Layer"
            Case 6 : GetViscText = "Homogeneous Scale-up"


        End Select
    End Function
    Public Function StockTextDuffy(ByRef Index As Integer) As String

        ' Indices outside 0..20 return Nothing.
        Select Case Index
            Case 0 : StockTextDuffy = "Bleached kraft pine dried and reslurried - PVC pipe"
            Case 1 : StockTextDuffy = "Bleached kraft pine dried and reslurried - SS pipe"
            Case 2 : StockTextDuffy = "Bleached straw - copper pipe"
            Case 3 : StockTextDuffy = "Bleached sulfite - copper pipe"
            Case 4 : StockTextDuffy = "Hardwood NSSC CSF = 620 - PVC pipe"
            Case 5 : StockTextDuffy = "Kraft - copper pipe"
            Case 6 : StockTextDuffy = "Kraft birch dried and reslurried - PVC pipe"
            Case 7 : StockTextDuffy = "Long-fibered kraft dried and reslurried - PVC pipe"
            Case 8 : StockTextDuffy = "Long-fibered kraft never dried CSF = 260 - PVC pipe"
            Case 9 : StockTextDuffy = "Long-fibered kraft never dried CSF = 550 - PVC pipe"
            Case 10 : StockTextDuffy = "Long-fibered kraft never dried CSF = 650 - PVC pipe"
            Case 11 : StockTextDuffy = "Long-fibered kraft never dried CSF = 725 - PVC pipe"
            Case 12 : StockTextDuffy = "Long-fibered kraft never dried CSF = 725 - SS pipe"
            Case 13 : StockTextDuffy = "Newsprint broke CSF = 75 - PVC pipe"
            Case 14 : StockTextDuffy = "Refiner groundwood CSF = 150 - PVC pipe"
            Case 15 : StockTextDuffy = "Refiner groundwood (hardboard) - PVC pipe"
            Case 16 : StockTextDuffy = "Refiner groundwood (insulating board) - PVC pipe"
            Case 17 : StockTextDuffy = "Stone groundwood CSF = 114 - PVC pipe"
            Case 18 : StockTextDuffy = "Unbeaten aspen sulfite never dried - SS pipe"
            Case 19 : StockTextDuffy = "Unbleached straw - copper pipe"
            Case 20 : StockTextDuffy = "Unbleached sulfite - copper pipe"

        End Select

    End Function
    Public Function StockTextBH(ByRef Index As Integer) As String

        ' Indices outside 0..7 return Nothing.
        Select Case Index
            Case 0 : StockTextBH = "Bleached sulfite - SW, CSF = 560"
            Case 1 : StockTextBH = "Pre-steamed groundwood - SW, CSF = 200"
            Case 2 : StockTextBH = "Reclaimed fiber"
            Case 3 : StockTextBH = "Soda - HW"
            Case 4 : StockTextBH = "Stone groundwood - SW, CSF = 70"
            Case 5 : StockTextBH = "Unbleached kraft - SW, CSF = 730"
            Case 6 : StockTextBH = "Unbleached sulfite - SW, CSF = 640"
            Case 7 : StockTextBH = "Unbleached, unrefined sulfite SW"

        End Select

    End Function
    Private Sub UpdateNonNewtonianConstants()
        ' All four outputs start at zero, so any model other than 3 or 4, or missing units, leaves
        ' them at zero.
        KPowerLawSolver = 0.0
        nPowerLawSolver = 0.0
        RcBinghamSolver = 0.0
        SyBinghamSolver = 0.0
        Select Case mvarViscosityModel
            Case 3
                '
                If UnitsExist((mvarViscosityConstantUnits(1))) Then
                    KPowerLawSolver = mvarViscosityConstant(1) * Convert_To_lbm_p_sec_ft((mvarViscosityConstantUnits(1)))
                End If
                ' A non-positive exponent is left at zero rather than passed through.
                If mvarViscosityConstant(2) > 0 Then
                    nPowerLawSolver = mvarViscosityConstant(2)
                End If
                '
            Case 4
                '
                If UnitsExist((mvarViscosityConstantUnits(1))) Then
                    RcBinghamSolver = mvarViscosityConstant(1) * Convert_To_lbm_p_sec_ft((mvarViscosityConstantUnits(1)))
                End If
                If UnitsExist((mvarViscosityConstantUnits(2))) Then
                    ' The yield stress is converted with the given units and then divided by this
                    ' fixed factor; it stays zero when its units string is not recognised.
                    SyBinghamSolver = ConvertPressure(mvarViscosityConstant(2), mvarViscosityConstantUnits(2), "", -1) / 0.0002158399718807119
                End If


        End Select
    End Sub
    Public Sub CopyMeFrom(ByRef OtherViscosityObj As CViscosityModel)
        'copies all variables from another viscosity model object to "this" object.
        If EXE_Mode Then On Error Resume Next
        Dim IPos As Integer
        Dim TempString As String
        ' The copy goes through the text layout, so only fields that BuildData writes are copied;
        ' the solver fields are rebuilt by the constant and unit writes inside ParseData.
        TempString = OtherViscosityObj.BuildData()
        ' Positions in the data string start at 1.
        IPos = 1
        ParseData(TempString, IPos)
    End Sub
    Private Sub Class_Initialize_Renamed()
        ' Model 0 gives zero constants and Nothing arrays, so a new object writes just "0" in
        ' BuildData.
        ViscosityModel = 0
        PulpType = 0
        NSLData = Nothing
        ' A data set object always exists after construction, so ParseData and BuildData can use
        ' NSLData without a null check.
        NSLData = New CRawDataSet
        NSLDataUsed = 0
        mvarNSLDataVer = 1
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

End Class
