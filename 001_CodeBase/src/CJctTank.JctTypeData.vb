' Handles a tank junction's type-specific data. It renders chosen parameters as tab-separated grid
' cells and keeps the list of chosen parameter codes. It also moves or clears per-pipe loss
' values, and writes and reads all tank fields as one comma-separated record. BuildJctTypeData and
' ParseJctTypeData must stay in step: the reader consumes each field the writer emits, in the same
' order, and CustomJctDataOnly skips the same groups on both sides. The numeric codes offered by
' FillJctTypeMDSelection are the ones FillJctTypeMDGrid switches on and SetJctTypeMDParam stores
' in mvarMDParameters. Parsing clears the tank-volume and transient data sets before reloading
' them, so stored points replace rather than join what was there.
Imports EGIS.ShapeFileLib
Imports System.Math
Imports System.Collections.Generic

Partial Friend Class CJctTank

    'Variables still placed in Jct record structure

    'TEE parameters
    '                                   'attached to this Jct

    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)

        ' Appends the cells for one parameter code to ClipString, each cell starting with a tab; a
        ' code not listed below appends nothing, and so do several transient cases when their
        ' feature flag is off, which leaves that row with fewer cells.
        Dim PipeNum, CellStr As String
        Dim I As Integer

        ' When EXE_Mode is set, a failing statement is skipped and the next one runs, so
        ' ClipString may end up with only part of a case's cells.
        If EXE_Mode Then On Error Resume Next

        Select Case ParamNum
            Case 110
                ' An empty fluid name still adds a bare tab, so the following cells stay in their
                ' columns.
                If EmptyString(FluidName) Then
                    ClipString = ClipString & vbTab
                Else
                    ClipString = ClipString & vbTab & Trim(FluidName)
                End If
            Case 103
                ' Value and units take two cells; without units two empty cells are added, so the
                ' column count matches rows that have units.
                If UnitsExist(SurfacePressureUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(SurfacePressure)
                    ClipString = ClipString & vbTab & Trim(SurfacePressureUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case 105
                If UnitsExist(TemperatureUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(Temperature)
                    ClipString = ClipString & vbTab & Trim(TemperatureUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If
            Case 106
                ' Only -1, the Visual Basic integer value of True, shows "Yes"; 0 and any other
                ' value show "No".
                If BalanceEnergy = -1 Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If
            Case 107
                If BalanceConcentration = -1 Then
                    ClipString = ClipString & vbTab & "Yes"
                Else
                    ClipString = ClipString & vbTab & "No"
                End If

            Case 108
                ' Writes one cell for every slot up to mvarMaxNumPipes so every tank row has the
                ' same width. For example, with 4 slots and pipes -7 and 3 attached, the cells are
                ' "(P7) kin, kout", "(P3) kin, kout", then two empty cells; Abs drops the sign of
                ' the pipe number.
                For I = 1 To mvarMaxNumPipes
                    If I <= ParentObj.NumberOfPipes Then
                        PipeNum = "(P" & ToSTR(Abs(ParentObj.PipeNumber(I))) & ")"
                        CellStr = PipeNum & " " & ToSTR(mvarK_In(I))
                        CellStr = CellStr & ", " & ToSTR(mvarK_Out(I))
                        ClipString = ClipString & vbTab & CellStr
                    Else
                        ClipString = ClipString & vbTab
                    End If
                Next I
            Case 121
                ' When XTSEnabled is off no cell is added, and a TransientModel outside 0 to 3
                ' also adds nothing.
                If XTSEnabled Then
                    Select Case TransientModel
                        Case 0
                            ClipString = ClipString & vbTab & "None"
                        Case 1
                            ClipString = ClipString & vbTab & "Liq. Elev."
                        Case 2
                            ClipString = ClipString & vbTab & "Surf. Pressure"
                        Case 3
                            ClipString = ClipString & vbTab & "Relief Pressure"
                    End Select
                End If
            Case 122
                If ShowTransientFeatures Then
                    With mvarTransientData(0)
                        ' Reports whether the first Y group of transient data set 0 varies; case
                        ' 123 does the same for set 1.
                        If .YDataVaries(1) Then
                            ClipString = ClipString & vbTab & "Yes"
                        Else
                            ClipString = ClipString & vbTab & "No"
                        End If
                    End With
                End If
            Case 123
                If ShowTransientFeatures Then
                    With mvarTransientData(1)
                        If .YDataVaries(1) Then
                            ClipString = ClipString & vbTab & "Yes"
                        Else
                            ClipString = ClipString & vbTab & "No"
                        End If
                    End With
                End If
            Case 124
                If ShowTransientFeatures Then
                    ' The sense is reversed here: a PctDependentValues of zero shows "Yes", any
                    ' other value "No".
                    If PctDependentValues = 0 Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If
            Case 125
                If ShowTransientFeatures Then
                    Select Case TransientSpecialCondition
                        Case 0
                            ClipString = ClipString & vbTab & "None"
                        Case 1
                            ClipString = ClipString & vbTab & "Ignore Transient"
                    End Select
                End If
            Case 126
                If ShowTransientFeatures Then
                    If mvarRepeatTransient(0) Then
                        ClipString = ClipString & vbTab & "Yes"
                    Else
                        ClipString = ClipString & vbTab & "No"
                    End If
                End If
            Case 127
                If ShowTransientFeatures Then
                    ' Zero means the transient runs from the start time; any other value is shown
                    ' as event-driven.
                    If AbsoluteTime = 0 Then
                        ClipString = ClipString & vbTab & "Start Time"
                    Else
                        ClipString = ClipString & vbTab & "Event"
                    End If
                End If
            Case 128
                If ShowTransientFeatures Then
                    ' A parameter of zero or more counts as an existing event; a negative value
                    ' means no event is set.
                    If mvarEventParameter(0) >= 0 Then
                        ClipString = ClipString & vbTab & "Exists"
                    Else
                        ClipString = ClipString & vbTab & "Does Not Exist"
                    End If
                End If
            Case 129
                If ShowTransientFeatures Then
                    If mvarEventParameter(1) >= 0 Then
                        ClipString = ClipString & vbTab & "Exists"
                    Else
                        ClipString = ClipString & vbTab & "Does Not Exist"
                    End If
                End If
            Case 112
                ' Only flag values 5, 3 and 2 have names; 0, 1, 4 and every other value show
                ' "None".
                If mvarOptimizeFlag = 5 Then
                    ClipString = ClipString & vbTab & "Sized"
                ElseIf mvarOptimizeFlag = 3 Then
                    ClipString = ClipString & vbTab & "Cost in Sizing"
                ElseIf mvarOptimizeFlag = 2 Then
                    ClipString = ClipString & vbTab & "Cost Report Only"
                Else
                    ClipString = ClipString & vbTab & "None"
                End If
            Case 113
                ClipString = ClipString & vbTab & Trim(JctCostDBDesc)
        End Select

    End Sub

    ''' <summary>
    ''' Searches the 1-based list mvarMDParameters over its first mvarNumMDParameters entries and
    ''' returns the first position holding Param, or 0 when it is absent; slot 0 is never examined,
    ''' which is why 0 can mean "not found".
    ''' </summary>
    Function MDParamIndex(ByRef Param As Integer) As Integer

        Dim I As Integer

        If EXE_Mode Then On Error Resume Next

        MDParamIndex = 0
        For I = 1 To mvarNumMDParameters
            If mvarMDParameters(I) = Param Then
                MDParamIndex = I
                Exit Function
            End If
        Next I

    End Function

    Public Sub SetJctTypeMDParam(ByRef Param As Integer, ByRef Selected As Boolean)

        Dim Index As Integer
        Dim I As Integer

        If EXE_Mode Then On Error Resume Next

        ' Adding happens only when the code is absent, so the list never holds duplicates;
        ' selecting a code already present, or clearing one that is absent, changes nothing.
        Index = MDParamIndex(Param)
        If Selected And Index = 0 Then
            mvarNumMDParameters = mvarNumMDParameters + 1
            ' The array's upper bound is kept equal to the count, so slots 1 through the count
            ' hold the codes and slot 0 stays unused.
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
            mvarMDParameters(mvarNumMDParameters) = Param
        ElseIf Not Selected And Index > 0 Then
            ' Later entries shift down one place to keep their order; for example, removing 108
            ' from [103, 108, 112] copies 112 into slot 2, and the count drops to 2 before the
            ' array is shrunk.
            For I = Index + 1 To mvarNumMDParameters
                mvarMDParameters(I - 1) = mvarMDParameters(I)
            Next I
            mvarNumMDParameters = mvarNumMDParameters - 1
            ReDim Preserve mvarMDParameters(mvarNumMDParameters)
        End If

    End Sub

    Public Sub FillJctTypeMDSelection(ByRef LocalList As AFTCheckedListBox, ByRef InsertLineNum As Integer)

        ' Inserts the selectable parameters after row InsertLineNum, each tagged with the code
        ' FillJctTypeMDGrid handles. InsertLineNum is advanced by reference, so the caller can
        ' keep inserting after these rows.
        Dim J As Integer

        If EXE_Mode Then On Error Resume Next

        With LocalList
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Fluid Name", 110)
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Pressure", 103)
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Temperature", 105)
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Balance Energy", 106)
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Balance Concentration", 107)
            InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Pipe K Factors", 108)

            ' Transient rows are offered only while transient features are shown, which matches
            ' the cases in FillJctTypeMDGrid that write nothing otherwise.
            If ShowTransientFeatures() Then
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "First Transient Data Exists", 122)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Second Transient Data Exists", 123)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Absolute Transient Data", 124)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Transient Special Condition", 125)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Repeat Transient", 126)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Transient Start", 127)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "First Event", 128)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Second Event", 129)
            End If

            ' The empty first branch means the sizing and cost rows are added only when automated
            ' sizing is used somewhere.
            If Not IsAutomatedSizingUsedAny() Then
            Else
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Sizing Level", 112)
                InsertLineNum += 1 : .AFTListInsert(InsertLineNum, "Cost Database", 113)
            End If
            ' Called once after all rows are inserted and before the checks are applied in the
            ' second pass.
            .BindEnd()
        End With

        With LocalList
            ' Checks each row whose code is already in mvarMDParameters, so the list opens showing
            ' the current selection.
            For J = 0 To .AFTList.Count - 1
                If MDParamIndex(LocalList.AFTList(J).Value) > 0 Then .SetItemChecked(J, True)
            Next J
        End With

    End Sub

    ''' <summary>
    ''' Returns the fixed section header text used for tank junctions.
    ''' </summary>
    Public Function GetCustomHeader() As String

        GetCustomHeader = "[Tank List]"

    End Function

    Public Sub ShiftPipeValues(ByRef FromIndex As Integer, ByRef ToIndex As Integer, Optional ByRef OtherJctIndex As Integer = -1)

        ' Works on five parallel per-pipe arrays in three modes: copy a slot from another
        ' junction's tank when OtherJctIndex is 0 or more, move a slot within this tank when both
        ' indices are positive, or clear slot ToIndex when FromIndex is not positive.
        Dim I As Integer
        Dim Temp_K_In, Temp_K_Out, Temp_LossType, Temp_R_D, Temp_PipeDepth As Single

        With Me
            If EXE_Mode Then On Error Resume Next

            ' Copies the source values into this tank; the other junction's arrays are only read,
            ' so its own slot keeps its values.
            If OtherJctIndex >= 0 Then      'To transfer a pipe from one Jct to another
                With JctObj(OtherJctIndex).JTank
                    mvarK_In(ToIndex) = .K_In(FromIndex)
                    mvarK_Out(ToIndex) = .K_Out(FromIndex)
                    mvarLossType(ToIndex) = .LossType(FromIndex)
                    mvarR_D(ToIndex) = .R_D(FromIndex)
                    mvarPipeDepthElev(ToIndex) = .PipeDepthElev(FromIndex)
                End With
            ElseIf FromIndex > 0 And ToIndex > 0 Then
                ' The moving slot is saved first because the shift loops below overwrite
                ' FromIndex.
                Temp_K_In = mvarK_In(FromIndex)
                Temp_K_Out = mvarK_Out(FromIndex)
                Temp_LossType = mvarLossType(FromIndex)
                Temp_R_D = mvarR_D(FromIndex)
                Temp_PipeDepth = mvarPipeDepthElev(FromIndex)

                ' Moving forward shifts the slots in between down one; with slots A, B, C, moving
                ' 1 to 3 gives B, C, A.
                If FromIndex < ToIndex Then
                    For I = FromIndex To CInt(ToIndex - 1)
                        mvarK_In(I) = mvarK_In(I + 1)
                        mvarK_Out(I) = mvarK_Out(I + 1)
                        mvarLossType(I) = mvarLossType(I + 1)
                        mvarR_D(I) = mvarR_D(I + 1)
                        mvarPipeDepthElev(I) = mvarPipeDepthElev(I + 1)
                    Next I
                Else 'FromIndex > ToIndex
                    ' Moving backward shifts the slots in between up one; moving 3 to 1 on A, B, C
                    ' gives C, A, B. When both indices are equal this loop runs zero times and the
                    ' saved values are written back unchanged.
                    For I = FromIndex To ToIndex + 1 Step -1
                        mvarK_In(I) = mvarK_In(I - 1)
                        mvarK_Out(I) = mvarK_Out(I - 1)
                        mvarLossType(I) = mvarLossType(I - 1)
                        mvarR_D(I) = mvarR_D(I - 1)
                        mvarPipeDepthElev(I) = mvarPipeDepthElev(I - 1)
                    Next I
                End If
                mvarK_In(ToIndex) = Temp_K_In
                mvarK_Out(ToIndex) = Temp_K_Out
                ' The loss type was held in a Single with the other temporaries, so it is
                ' converted back to an integer.
                mvarLossType(ToIndex) = CInt(Temp_LossType)
                mvarR_D(ToIndex) = Temp_R_D
                mvarPipeDepthElev(ToIndex) = Temp_PipeDepth
            ElseIf ToIndex > 0 Then 'Clear data
                mvarK_In(ToIndex) = 0
                mvarK_Out(ToIndex) = 0
                mvarLossType(ToIndex) = 0
                mvarR_D(ToIndex) = 0
                mvarPipeDepthElev(ToIndex) = 0
            End If
        End With

    End Sub

    ''' <summary>
    ''' The tank's own fields in the order ParseJctTypeData reads them, each preceded by a comma.
    ''' CustomJctDataOnly leaves out the per-pipe data, the cost and optimization fields and the
    ''' transient data, as a custom junction keeps none of them.
    ''' </summary>
    Public Function BuildJctTypeData(Optional ByRef CustomJctDataOnly As Boolean = False) As String
        Dim I As Integer
        Dim tStr As New System.Text.StringBuilder

        If EXE_Mode Then On Error Resume Next

        If Not CustomJctDataOnly Then
            ' Five values per pipe slot, in the order the parser reads them into the same arrays.
            For I = 1 To NumJctTypePipes
                tStr.Append("," & CDecimalWrite(ToSTR(mvarK_In(I))))
                tStr.Append("," & CDecimalWrite(ToSTR(mvarK_Out(I))))
                tStr.Append("," & CDecimalWrite(ToSTR(mvarLossType(I))))
                tStr.Append("," & CDecimalWrite(ToSTR(mvarR_D(I))))
                tStr.Append("," & CDecimalWrite(ToSTR(mvarPipeDepthElev(I))))
            Next I
        End If

        ' The old code number for the length of the tee is no longer used and is written as 0.
        tStr.Append("," & CDecimalWrite(ToSTR(0)))
        tStr.Append("," & Trim(DepthUnits))
        tStr.Append("," & CDecimalWrite(ToSTR(SurfacePressure)))
        tStr.Append("," & Trim(SurfacePressureUnits))
        tStr.Append("," & CDecimalWrite(ToSTR(Density)))
        tStr.Append("," & Trim(DensityUnits))
        tStr.Append("," & CDecimalWrite(ToSTR(Temperature)))
        tStr.Append("," & Trim(TemperatureUnits))
        tStr.Append("," & CDecimalWrite(ToSTR(BalanceEnergy)))
        tStr.Append("," & CDecimalWrite(ToSTR(BalanceConcentration)))
        tStr.Append("," & CDecimalWrite(ToSTR(UsePipeElevation)))
        If Not CustomJctDataOnly Then
            tStr.Append("," & CDecimalWrite(ToSTR(mvarOptimizeFlag)))
            ' Free text goes through RemoveFluidComma here, and ParseJctTypeData applies
            ' AddFluidComma to the same fields when reading.
            tStr.Append("," & RemoveFluidComma(JctCostDBDesc))
        End If
        tStr.Append("," & RemoveFluidComma(FluidName))
        tStr.Append("," & CDecimalWrite(ToSTR(TankType)))
        tStr.Append("," & CDecimalWrite(ToSTR(LiquidSurfaceType)))
        tStr.Append("," & CDecimalWrite(ToSTR(LiquidElevation)))
        tStr.Append("," & Trim(LiquidElevationUnits))
        tStr.Append("," & CDecimalWrite(ToSTR(KnownParametersInitially)))
        tStr.Append("," & CDecimalWrite(ToSTR(TankElevationBottom)))
        tStr.Append("," & Trim(TankElevationBottomUnits))
        tStr.Append("," & CDecimalWrite(ToSTR(TankHeight)))
        tStr.Append("," & Trim(TankHeightUnits))
        tStr.Append("," & CDecimalWrite(ToSTR(UseTankVolumeData)))
        tStr.Append("," & CDecimalWrite(ToSTR(TankArea)))
        tStr.Append("," & Trim(TankAreaUnits))
        tStr.Append("," & CDecimalWrite(ToSTR(PolytropicConstant)))
        ' The volume data set writes its own block, which ParseDataSetData reads back with the
        ' same True argument.
        tStr.Append("," & mvarTankVolumeData.BuildDataSetData(True))

        If Not CustomJctDataOnly Then
            tStr.Append("," & CDecimalWrite(ToSTR(TransientModel)))
            tStr.Append("," & CDecimalWrite(ToSTR(PctDependentValues)))
            tStr.Append("," & CDecimalWrite(ToSTR(TransientSpecialCondition)))
            ' Both repeat-transient entries are stored, although the grid shows only the first.
            tStr.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(0))))
            tStr.Append("," & CDecimalWrite(ToSTR(mvarRepeatTransient(1))))
            tStr.Append("," & CDecimalWrite(ToSTR(AbsoluteTime)))
            ' Two event blocks of eight fields each follow, one per event index.
            For I = 0 To 1
                tStr.Append("," & CDecimalWrite(ToSTR(mvarEventParameter(I))))
                tStr.Append("," & CDecimalWrite(ToSTR(mvarEventOperator(I))))
                tStr.Append("," & CDecimalWrite(ToSTR(mvarEventValue(I))))
                tStr.Append("," & Trim(mvarEventValueUnits(I)))
                tStr.Append("," & CDecimalWrite(ToSTR(mvarEventFirstLocation(I))))
                tStr.Append("," & CDecimalWrite(ToSTR(mvarEventFirstObject(I))))
                tStr.Append("," & CDecimalWrite(ToSTR(mvarEventSecondLocation(I))))
                tStr.Append("," & CDecimalWrite(ToSTR(mvarEventSecondObject(I))))
            Next I
            tStr.Append("," & mvarTransientData(0).BuildDataSetData(True))
            tStr.Append("," & mvarTransientData(1).BuildDataSetData(True))

            tStr.Append("," & CDecimalWrite(ToSTR(PressureMax)))
            tStr.Append("," & Trim(PressureMaxUnits))
            tStr.Append("," & CDecimalWrite(ToSTR(PressureMin)))
            tStr.Append("," & Trim(PressureMinUnits))
        End If

        BuildJctTypeData = tStr.ToString()
    End Function

    ''' <summary>
    ''' Reads the tank's fields from DataString starting at IPos; each Get call moves IPos past the
    ''' field it read, so the order of calls must match BuildJctTypeData exactly. ErrFlag is passed
    ''' to every read, and SepType selects the separator.
    ''' </summary>
    Public Sub ParseJctTypeData(ByRef DataString As String, ByRef IPos As Integer, ByRef SepType As Integer, ByRef CustomJctDataOnly As Boolean, ByRef DataStringVersion As Integer, ByRef ErrFlag As Integer, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef ConvertFromVer As Single = 0)

        Dim I As Integer
        Dim Dummy As Single
        Dim TempString As String
        Dim ConvertVer2 As Boolean = False

        If EXE_Mode Then On Error Resume Next

        ' Only ConvertFromVer exactly 2 selects the shorter older layout. That layout has no
        ' per-pipe loss type, R_D or depth values, no dummy field or depth units, no density, no
        ' UsePipeElevation and no optimize or cost fields, so those members keep whatever values
        ' they had.
        If ConvertFromVer = 2 Then ConvertVer2 = True

        If Not CustomJctDataOnly Then
            For I = 1 To NumJctTypePipes
                GetSingleData(DataString, IPos, SepType, mvarK_In(I), ErrFlag)
                GetSingleData(DataString, IPos, SepType, mvarK_Out(I), ErrFlag)
                If Not ConvertVer2 Then
                    GetIntegerData(DataString, IPos, SepType, mvarLossType(I), ErrFlag)
                    GetSingleData(DataString, IPos, SepType, mvarR_D(I), ErrFlag)
                    GetSingleData(DataString, IPos, SepType, mvarPipeDepthElev(I), ErrFlag)
                End If
            Next I
        End If

        If Not ConvertVer2 Then
            ' Reading the field keeps IPos aligned with the writer, which emits 0 in this
            ' position.
            GetSingleData(DataString, IPos, SepType, Dummy, ErrFlag) : 'This is for an older "code number" that was for the length of the T
            GetStringData(DataString, IPos, SepType, DepthUnits, ErrFlag, True)
        End If
        GetSingleData(DataString, IPos, SepType, SurfacePressure, ErrFlag)
        GetStringData(DataString, IPos, SepType, SurfacePressureUnits, ErrFlag, True)

        If Not ConvertVer2 Then
            GetSingleData(DataString, IPos, SepType, Density, ErrFlag)
            GetStringData(DataString, IPos, SepType, DensityUnits, ErrFlag, True)
        End If

        GetSingleData(DataString, IPos, SepType, Temperature, ErrFlag)
        GetStringData(DataString, IPos, SepType, TemperatureUnits, ErrFlag, True)
        GetIntegerData(DataString, IPos, SepType, BalanceEnergy, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, BalanceConcentration, ErrFlag)
        If Not ConvertVer2 Then GetIntegerData(DataString, IPos, SepType, UsePipeElevation, ErrFlag)
        If Not CustomJctDataOnly And Not ConvertVer2 Then
            GetIntegerData(DataString, IPos, SepType, mvarOptimizeFlag, ErrFlag)
            GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
            ' Restores the text that RemoveFluidComma changed when it was written.
            JctCostDBDesc = AddFluidComma(TempString, True)
        End If
        GetStringData(DataString, IPos, SepType, TempString, ErrFlag, True)
        FluidName = AddFluidComma(TempString, True)
        GetIntegerData(DataString, IPos, SepType, TankType, ErrFlag)
        GetIntegerData(DataString, IPos, SepType, LiquidSurfaceType, ErrFlag)
        GetSingleData(DataString, IPos, SepType, LiquidElevation, ErrFlag)
        GetStringData(DataString, IPos, SepType, LiquidElevationUnits, ErrFlag, True)
        GetIntegerData(DataString, IPos, SepType, KnownParametersInitially, ErrFlag)
        GetSingleData(DataString, IPos, SepType, TankElevationBottom, ErrFlag)
        GetStringData(DataString, IPos, SepType, TankElevationBottomUnits, ErrFlag, True)
        GetSingleData(DataString, IPos, SepType, TankHeight, ErrFlag)
        GetStringData(DataString, IPos, SepType, TankHeightUnits, ErrFlag, True)
        GetIntegerData(DataString, IPos, SepType, UseTankVolumeData, ErrFlag)
        GetSingleData(DataString, IPos, SepType, TankArea, ErrFlag)
        GetStringData(DataString, IPos, SepType, TankAreaUnits, ErrFlag, True)
        GetSingleData(DataString, IPos, SepType, PolytropicConstant, ErrFlag)
        ' Cleared first so the data set holds only the stored points; False keeps the object
        ' rather than releasing it.
        ClearAllTankVolumeData(False)
        mvarTankVolumeData.ParseDataSetData(DataString, IPos, True)

        If Not CustomJctDataOnly Then
            GetIntegerData(DataString, IPos, SepType, TransientModel, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, PctDependentValues, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, TransientSpecialCondition, ErrFlag)
            GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(0), ErrFlag)
            GetIntegerData(DataString, IPos, SepType, mvarRepeatTransient(1), ErrFlag)
            GetIntegerData(DataString, IPos, SepType, AbsoluteTime, ErrFlag)
            For I = 0 To 1
                GetIntegerData(DataString, IPos, SepType, mvarEventParameter(I), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventOperator(I), ErrFlag)
                GetSingleData(DataString, IPos, SepType, mvarEventValue(I), ErrFlag)
                GetStringData(DataString, IPos, SepType, mvarEventValueUnits(I), ErrFlag, True)
                GetIntegerData(DataString, IPos, SepType, mvarEventFirstLocation(I), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventFirstObject(I), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventSecondLocation(I), ErrFlag)
                GetIntegerData(DataString, IPos, SepType, mvarEventSecondObject(I), ErrFlag)
            Next I

            ' Each transient set is cleared just before its own block is parsed, for the same
            ' reason as the volume data.
            ClearAllTransientData(0, False)
            mvarTransientData(0).ParseDataSetData(DataString, IPos, True)
            ClearAllTransientData(1, False)
            mvarTransientData(1).ParseDataSetData(DataString, IPos, True)

            GetSingleData(DataString, IPos, SepType, PressureMax, ErrFlag)
            GetStringData(DataString, IPos, SepType, PressureMaxUnits, ErrFlag, True)
            GetSingleData(DataString, IPos, SepType, PressureMin, ErrFlag)
            GetStringData(DataString, IPos, SepType, PressureMinUnits, ErrFlag, True)

            ' Sets the Y units of each transient set from the tank type and model; sets with no
            ' points keep the "None" units left by the clear. Type 0 uses liquid elevation units
            ' for model 1 and surface pressure units for model 2, type 1 uses surface pressure
            ' units, and type 2 uses PressureMaxUnits.
            Select Case TankType
                Case 0
                    If TransientModel = 1 Then
                        If mvarTransientData(0).NumDataPoints > 0 Then mvarTransientData(0).YUnits(1) = LiquidElevationUnits
                        If mvarTransientData(1).NumDataPoints > 0 Then mvarTransientData(1).YUnits(1) = LiquidElevationUnits
                    ElseIf TransientModel = 2 Then
                        If mvarTransientData(0).NumDataPoints > 0 Then mvarTransientData(0).YUnits(1) = SurfacePressureUnits
                        If mvarTransientData(1).NumDataPoints > 0 Then mvarTransientData(1).YUnits(1) = SurfacePressureUnits
                    ElseIf TransientModel = 3 Then
                        WriteLog()
                    End If
                Case 1
                    If mvarTransientData(0).NumDataPoints > 0 Then mvarTransientData(0).YUnits(1) = SurfacePressureUnits
                    If mvarTransientData(1).NumDataPoints > 0 Then mvarTransientData(1).YUnits(1) = SurfacePressureUnits
                Case 2
                    If mvarTransientData(0).NumDataPoints > 0 Then mvarTransientData(0).YUnits(1) = PressureMaxUnits
                    If mvarTransientData(1).NumDataPoints > 0 Then mvarTransientData(1).YUnits(1) = PressureMaxUnits
            End Select

        End If

        'For version 5 import with RENVEVIA Fathom also some conversions might be useful
        'Change anything not relevant for RENVEVIA Fathom to "None"
        If OrigFileAppNum = appNumbers.appNumberFathom Then
            ' Applies when OrigFileAppNum is the application value tested here and GetAppNumber
            ' reports a different one; the tank type then falls back to 0.
            Dim DummyStr As String = ""
            If GetAppNumber(DummyStr) <> appNumbers.appNumberFathom Then TankType = 0
        End If

        ' This runs after the transient units were chosen, so those units follow the stored
        ' TankType rather than the 0 set here; the liquid elevation and its units are copied from
        ' the parent junction.
        If DataStringVersion <= 1 Then '1 means "DT (file version 4.1.22.5)" so this is the last time this modification makes sense. 
            TankType = 0
            LiquidElevationUnits = JctObj(ParentJctIndex).ElevationUnits
            LiquidElevation = JctObj(ParentJctIndex).Elevation
        End If

        SetInitialElevationData()

    End Sub

    Private Sub SetInitialElevationData()

    End Sub

    ''' <summary>
    ''' TerminateObject True drops the reference to data set Index. Otherwise the points are
    ''' emptied, one Y group is kept, X units are taken from the preferred units table and Y units
    ''' become "None", which is the state the parser and AddTransientData expect.
    ''' </summary>
    Public Sub ClearAllTransientData(ByRef Index As Integer, Optional ByRef TerminateObject As Boolean = False)

        With Me
            If TerminateObject Then
                mvarTransientData(Index) = Nothing
            Else
                With mvarTransientData(Index)
                    .ClearAllXYData()
                    .ResetNumYGroups(1)
                    .XUnits = COMPDATA.ParameterData.PreferredUnits(24)
                    .YUnits(1) = "None"
                End With
            End If
        End With

    End Sub

    Public Sub AddTransientData(ByRef Index As Integer, ByRef Time As Single, ByRef Trans As Single)

        Dim I As Integer

        If EXE_Mode Then On Error Resume Next

        With mvarTransientData(Index)
            ' Adds one point to data set Index, with Time as X and Trans in Y group 1.
            I = .AddXYData(Time, Trans, 1, -2, False)
        End With

    End Sub

    ''' <summary>
    ''' Same pattern as ClearAllTransientData, but for the single volume data set, with X units
    ''' fixed to "feet".
    ''' </summary>
    Public Sub ClearAllTankVolumeData(Optional ByRef TerminateObject As Boolean = False)

        With Me
            If TerminateObject Then
                mvarTankVolumeData = Nothing
            Else
                With mvarTankVolumeData
                    .ClearAllXYData()
                    .ResetNumYGroups(1)
                    .XUnits = "feet"
                    .YUnits(1) = "None"
                End With
            End If
        End With

    End Sub

End Class
