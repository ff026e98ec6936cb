Partial Friend Class CJctPump
    ''' <summary>
    ''' Takes the pump type object and returns "differential" string data representing changes
    ''' to the locations information as compared to the parent scenario object's corresponding
    ''' data. Depending on the input ActionType value, this string is compared to existing
    ''' differential data in the scenario object and returned as scenario data string. If the input data source is the
    ''' parent object then this method is being called to first get the paretnt's differential data that is passed
    ''' into the function as a string (like one scenario calling another). Depending on the count type, parents either
    ''' have more or the same number of slot as their scenarios. Therefore, this method must accommodate parents having more than actual data slots.
    ''' </summary>
    Public Function BuildJctTypeScenarioData(ByRef ActionType As Integer, ByRef IPos As Integer, ByRef ScenarioString As String, ByRef NumScenarioPipes As Integer, ByRef ParentPos As Integer, ByRef ParentString As String, ByRef NumParentPipes As Integer, ByRef SepType As Integer, ByRef JctTypeDataSource As datasourceEnum, Optional ByRef ScenarioName As String = "", Optional ByRef ScenarioAppNum As Integer = -1, Optional ByRef ScenarioDataVer As Integer = 0, Optional ByRef ParentAppNum As Integer = 0, Optional ByRef ParentDataVer As Integer = 0) As String

        ' In EXE mode any runtime error moves on to the next statement instead of raising, so the
        ' string is still returned.
        If EXE_Mode Then On Error Resume Next

        'DESCRIPTION: Takes the pump type object and returns "differential" string data representing changes
        '             to the locations information as compared to the parent scenario object's corresponding
        '             data. Depending on the input ActionType value, this string is compared to existing
        '             differential data in the scenario object and returned as scenario data string. If the input data source is the
        '             parent object then this method is being called to first get the paretnt's differential data that is passed
        '             into the function as a string (like one scenario calling another). Depending on the count type, parents either
        '             have more or the same number of slot as their scenarios. Therefore, this method must accommodate parents having more than actual data slots.

        Dim NumPumpPts As Integer
        Dim TempScenDataSource As datasourceEnum
        Dim ConfigDataSource As datasourceEnum
        Dim n As Integer
        Dim StartFlag As Boolean
        Dim i As Integer
        Dim TempString As String
        Dim ScenarioCount As Integer
        Dim ParentCount As Integer
        Dim NumDataFields As Integer
        Dim ScenStartField As Integer
        Dim ScenEndField As Integer
        Dim NoData As Integer
        Dim SavedParentPos As Integer
        Dim TempJunk As String
        Dim TempPumpPoint As CPumpConfiguration
        Dim TempString0 As String

        TempString = ""
        StartFlag = False

        ' With no scenario application number, both sides are read with this junction type's own
        ' data version. The two assignments belong to the same single-line If.
        If ScenarioAppNum < 0 Then ScenarioDataVer = JctTypeVerNum : ParentDataVer = JctTypeVerNum

        'get first comma located data field
        For i = 1 To 13
            ' Scenario and parent fields are read in lockstep, and IPos and ParentPos advance
            ' ByRef. Every read here must follow the same field order as the stored layout, or all
            ' later fields shift.
            Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
            Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)

            If i = 13 Then   'read how many number of pumping table pairs are defined
                ' This is the output length before field 13 is appended. It is used later to cut
                ' the output back when the table turns out to differ.
                ScenStartField = Len(TempString) + 1
                ' Field 13 is passed NoData = 1 except for ActionType 3. All other fields in this
                ' loop pass 0.
                If ActionType = 3 Then
                    NoData = 0
                Else : NoData = 1
                End If
                ' The count to parse from the scenario string is the parent's value when
                ' ScenarioCount is nonzero, and otherwise the scenario's own value. NumPumpPts
                ' always comes from the parent and only drives the parent-side loops.
                If ScenarioCount <> 0 Then
                    NumDataFields = CInteger(TempJunk, False)
                Else : NumDataFields = CInteger(TempString0, False)
                End If
                NumPumpPts = CInteger(TempJunk, False) ' From Parent string. This is used only for looping through the count
            ElseIf i = 1 Then
                ' A ScenarioCount of -1 with a parent count of zero or more marks an undetermined
                ' starting state. In that state the parent table may be copied in place of the
                ' scenario's.
                If ScenarioCount = -1 And TempJunk = "0" Then   'no Parent: undetermined, initial state with no opt data and no pump point
                    StartFlag = True
                ElseIf ScenarioCount = -1 And CInteger((TempJunk), False) > 0 Then   'no Parent: undetermined parent with pump points defined
                    StartFlag = True
                End If
            ElseIf i = 12 Then
                ' Field 12 from the parent is kept so it can be rewritten ahead of the count when
                ' the parent table is copied.
                ScenEndField = CInteger(TempJunk, False)
            Else
                NoData = 0
            End If
            Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, NoData)
            If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
            End If
        Next i
        'now for the table stuff. The pumping table will need to have special logic for each
        'datatype (like "SurfaceWaterLevel") in that it will be decided to accept a whole new set
        'of pumps table values into the scenario only if the number of pumps table provided by the
        'RawDataString takes the pumps table total count of rows and their values to a new different
        'number of values, if not input values being equal or less than already exists then do nothing
        TempPumpPoint = New CPumpConfiguration
        ' Whenever the counts differ, the table is written whole rather than as a difference, and
        ' the pump is marked as scenario data.
        If Math.Abs(NumDataFields) <> NumPumpPts Then
            ' StartFlag stays True only when the scenario count is 0 and the parent has points, or
            ' when the scenario count is negative. In those cases the parent table is written and
            ' the scenario table is discarded. For example, a scenario count of 3 against 5 parent
            ' points clears StartFlag, so the 3 scenario points are written.
            If StartFlag Then
                If NumDataFields = 0 And NumPumpPts > 0 Then
                ElseIf NumDataFields < 0 And NumPumpPts = 0 Then
                ElseIf NumDataFields < 0 Then
                Else : StartFlag = False 'if styartflag is T, don't write the pumping table data, keep done data the same!
                End If
                If StartFlag = True Then
                    ' When the parent table is copied, the text after the second-to-last comma is
                    ' replaced with ScenEndField and the parent point count. This makes the
                    ' emitted counts describe the rows that follow.
                    n = FindNthCharacterOccurrence(TempString, ",", -2) 'second to last comma position
                    If n > 0 And NumPumpPts > 0 Then
                        TempString = Left$(TempString, n) & ToSTR(ScenEndField) & "," & ToSTR(NumPumpPts)
                    End If
                End If
            End If

            ' Both tables are always parsed to their end, whichever one is written. This moves
            ' IPos and ParentPos past the table data so the fixed fields after it stay aligned.
            ' With a negative count, Math.Abs still gives the number of points to consume.
            For i = 1 To Math.Abs(NumDataFields)
                TempPumpPoint.ParseData(ScenarioString, IPos, SepType, ScenarioDataVer, ScenarioCount)
                If StartFlag = False Then
                    TempString = TempString & TempPumpPoint.BuildData(ScenarioDataVer)
                End If
            Next i
            For i = 1 To NumPumpPts
                TempPumpPoint.ParseData(ParentString, ParentPos, SepType, ParentDataVer, ScenarioCount)
                If StartFlag = True Then
                    TempString = TempString & TempPumpPoint.BuildData(ParentDataVer)
                End If
            Next i
            JctTypeDataSource = datasourceEnum.datasourceScenario
        Else
            ' The table is assumed to match the parent until a point differs. The start positions
            ' are saved so both tables can be re-read if a difference turns up.
            ConfigDataSource = datasourceEnum.datasourceParent
            n = IPos
            SavedParentPos = ParentPos
            'If the incoming table definition (no of points) is equal to the current definitoon
            'then compare the data values. if different then copy incoming data. othewise, if exact duplicate then do nothing.
            For i = 1 To NumPumpPts
                ' This compares the table point by point, and each call advances both IPos and
                ' ParentPos. For ActionType 2 or 3 the loop stops at the first point where
                ' ConfigDataSource turns to the scenario.
                TempString = TempString & TempPumpPoint.BuildConfigScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, ConfigDataSource, ScenarioName, ScenarioAppNum, ScenarioDataVer, ParentAppNum, ParentDataVer)
                If ConfigDataSource = datasourceEnum.datasourceScenario _
                    And (ActionType = 2 Or ActionType = 3) Then Exit For
            Next i
            'did we find a difference
            If ConfigDataSource = datasourceEnum.datasourceScenario _
                And (ActionType = 2 Or ActionType = 3) Then
                'we found a difference and made the scenario data differential with parent then
                'parent and scenario are differnt
                JctTypeDataSource = datasourceEnum.datasourceScenario

                ' A difference was found part-way through the points, so the partly compared
                ' output is cut back to ScenStartField characters (measured before field 13 was
                ' added) and NumDataFields is written in place of the count. The scenario table is
                ' then re-read from its saved start and written out in full.
                TempString = Left$(TempString, ScenStartField) & ToSTR(NumDataFields)
                IPos = n
                For i = 1 To NumDataFields
                    TempPumpPoint.ParseData(ScenarioString, IPos, SepType, ScenarioDataVer, ScenarioCount)
                    TempString = TempString & TempPumpPoint.BuildData(ScenarioDataVer)
                Next i
                ' ParentPos is rewound and the parent table is parsed to its end without writing
                ' anything. The loop above may have stopped early, and this keeps ParentPos level
                ' with IPos for the fields that follow.
                ParentPos = SavedParentPos
                For i = 1 To NumPumpPts
                    TempPumpPoint.ParseData(ParentString, ParentPos, SepType, ParentDataVer, ScenarioCount)
                Next i
            End If
        End If
        TempPumpPoint = Nothing

        ' Slot numbers skip 14, 19 and 45. Those places are taken by the table and the variable
        ' blocks handled between the loops.
        For i = 15 To 18 'pump hours updated even in data input state
            Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
            Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)


            If i = 18 Then   'read how many number of pumping table pairs are defined, data field stuff is special requirement here
                ' The counter values set here for field 18 are the ones passed to the variable
                ' block that follows the loop.
                SetCounterFieldInfo(ActionType, 3, NumDataFields, IPos, ScenarioString, NumPumpPts, ParentPos, ParentString, SepType, TempString0, TempJunk, ScenarioCount, NoData, 0)
            Else : NoData = 0
            End If
            ' this record contains the start and end of the pump header data inside the string
            Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, NoData)
            If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
            End If
        Next i

        Call CompareVariableDataString(ActionType, 1, 1719, 3, TempString, NumDataFields, IPos, ScenarioString, NumPumpPts, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, NoData, False, -999)


        For i = 20 To 40 'end pump hours
            Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
            Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)
            Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
            If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
            End If
        Next i

        ' With ActionType 3 these fields are neither read nor written. IPos and ParentPos
        ' therefore stay where the next group begins.
        If ActionType <> 3 Then  ' header data of time series skipped when has no table data!
            For i = 41 To 44
                Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
                Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)


                If i = 44 Then   'read how many number of pumping table pairs are defined, data field stuff is special requirement here
                    SetCounterFieldInfo(ActionType, 1, NumDataFields, IPos, ScenarioString, NumPumpPts, ParentPos, ParentString, SepType, TempString0, TempJunk, ScenarioCount, NoData, 0)
                Else : NoData = 0
                End If
                ' this record contains the start and end of the pump header data inside the string
                Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, NoData)
                If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                    Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
                End If
            Next i
            Call CompareVariableDataString(ActionType, 1, 1745, 1, TempString, NumDataFields, IPos, ScenarioString, NumPumpPts, ParentPos, ParentString, SepType, JctTypeDataSource, ScenarioName, NoData, False, -999)
        End If 'no definition, no scen data, the end!

        For i = 46 To 50 'optimization
            Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
            Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)
            Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
            If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
            End If
        Next i

        If ActionType <> 3 Then ' header data of time series skipped when has no table data!
            For i = 51 To 51
                Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
                Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)
                Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
                If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                    Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
                End If
            Next i
            ' Fields 52 to 60 exist only in data version 1 or lower. A newer side is not read and
            ' gets a placeholder count of 1 with an empty value. Output is written only when both
            ' sides are old. For example, with scenario version 1 and parent version 2, the nine
            ' scenario fields are consumed and dropped.
            If ScenarioDataVer <= 1 Or ParentDataVer <= 1 Then
                For i = 52 To 60
                    If ScenarioDataVer <= 1 Then
                        Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
                    Else : ScenarioCount = 1 : TempString0 = ""
                    End If
                    If ParentDataVer <= 1 Then
                        Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)
                    Else
                        ParentCount = 1
                        TempJunk = ""
                    End If
                    If ScenarioDataVer <= 1 And ParentDataVer <= 1 Then
                        Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
                        If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                            Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
                        End If
                    End If
                Next i
            End If
        End If
        For i = 61 To 61 'time series pattern
            Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
            Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)
            Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
            If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
            End If
        Next i

        If ActionType <> 3 Then ' header data of time series skipped when has no table data!
            i = 62
            ' Raw data slots are handled by the scenario manager, which advances both positions
            ' and appends its own text.
            TempString0 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, TempScenDataSource, JctTypeDataSource, ScenarioName)
            TempString = TempString & TempString0
            If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
            End If

            i = 63
            TempString0 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, TempScenDataSource, JctTypeDataSource, ScenarioName)
            TempString = TempString & TempString0
            If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
            End If
        End If
        If ActionType <> 3 Then ' header data of time series skipped when has no table data!
            For i = 64 To 65
                Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
                Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)
                Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
                If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                    Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
                End If
            Next i
        End If
        If ActionType <> 3 Then ' header data of time series skipped when has no table data!
            For i = 66 To 86 'end optimization
                Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
                Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)
                Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
                If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                    Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
                End If
            Next i
        End If

        If ActionType <> 3 Then ' header data of time series skipped when has no table data!
            i = 87
            TempString0 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, TempScenDataSource, JctTypeDataSource, ScenarioName)
            TempString = TempString & TempString0
            If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
        End If
        If ActionType <> 3 Then ' header data of time series skipped when has no table data!
            i = 88
            TempString0 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, TempScenDataSource, JctTypeDataSource, ScenarioName)
            TempString = TempString & TempString0
            If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
        End If
        If ActionType <> 3 Then ' header data of time series skipped when has no table data!
            For i = 89 To 89
                Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
                Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)
                Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
                If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
            Next i
        End If
        For i = 90 To 115
            Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
            Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)
            If i = 90 Then
                If ActionType = 3 Then
                    ' For ActionType 3, a parent without units takes the scenario's value, so both
                    ' sides carry the scenario's units into the comparison.
                    If UnitsExist(TempJunk) = False Then TempJunk = TempString0 'must take the units from the scenario write
                End If
            End If
            Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
            If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
            End If
        Next i
        i = 116
        TempString0 = COMPDATA.ScenarioMgr.BuildRawDataScenarioData(ActionType, IPos, ScenarioString, ParentPos, ParentString, SepType, TempScenDataSource, JctTypeDataSource, ScenarioName)
        TempString = TempString & TempString0
        If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
            Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
        End If
        For i = 117 To 125
            Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
            Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)
            Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
            If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
            End If
        Next i
        For i = 126 To 136 'constituent loading coefficients
            Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
            Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)
            Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
            If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
            End If
        Next i
        For i = 137 To 138 'add to outflow "C" Factors from user defined formulae
            Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
            Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)
            Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
            If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
            End If
        Next i
        For i = 139 To 148 'ranking coefficients
            Call GetStringData(ScenarioString, IPos, SepType, TempString0, ScenarioCount, True)
            Call GetStringData(ParentString, ParentPos, SepType, TempJunk, ParentCount, True)
            Call CompareDataString(ActionType, TempString, TempString0, TempJunk, TempScenDataSource, JctTypeDataSource, ScenarioCount, ParentCount, 0)
            If ActionType = 4 And TempScenDataSource = datasourceEnum.datasourceScenario Then
                Call SetDataOrigin(i, ScenarioName) 'notify scenario name here about type of data
            End If
        Next i

        ' IPos and ParentPos are left after field 148, so a caller can continue reading from
        ' there.
        Return TempString

    End Function
    Public Sub SetDataOrigin(ByRef SlotNumber As Integer, ByRef ScenarioName As String)
        If EXE_Mode Then On Error Resume Next
    End Sub
    Private Sub UpdateControlSettings()
        ' This skips the density-dependent update as well as the flags.
        If LoadFlag Then Exit Sub      'Don't update these control flags during the loading process
        ' A control type outside 0 to 6 changes no flags, but capacity is still recalculated
        ' below.
        Select Case mvarControlType
            Case 0 'No flow control, no discharge pressure control, no limit
                mvarIsControlFlowPump = False
                mvarIsControlDischargePressurePump = False
                mvarIsControlSuctionPressurePump = False
                IsPumpControlling = False '0 means no control and simulation mode
            ' For control types 3 to 6, IsPumpControlling is set only when ControlIfExceeded is 0.
            ' Otherwise it keeps its previous value. Types 1 and 2 always set it.
            Case 3, 4 'Discharge pressure control
                mvarIsControlFlowPump = False
                mvarIsControlDischargePressurePump = True
                mvarIsControlSuctionPressurePump = False
                If ControlIfExceeded = 0 Then
                    IsPumpControlling = True
                End If
            Case 1, 2 'The pumping cpacity will be lowered to maintain the specified flow.
                mvarIsControlFlowPump = True
                mvarIsControlDischargePressurePump = False
                mvarIsControlSuctionPressurePump = False
                IsPumpControlling = True
            Case 5, 6 'Suction pressure control
                mvarIsControlFlowPump = False
                mvarIsControlDischargePressurePump = False
                mvarIsControlSuctionPressurePump = True
                If ControlIfExceeded = 0 Then
                    IsPumpControlling = True
                End If
        End Select
        UpdateDensityDependentValues()      'update capacity since control type changes
    End Sub
    ''' <summary>
    ''' This function checks to see if there is any efficiency data for the specified pump configuration.
    ''' If the input config is zero then the current config is used.
    ''' </summary>
    ''' <remarks>Previously EfficiencyCurveCheck routine</remarks>
    Public Function EfficiencyDataExists(Optional ByVal CheckConfigNum As Integer = 0) As Boolean

        ' ConstVal holds indices 0 to 4, so at most five curve constants fit.
        Dim ConstVal(4) As Single 'point to the starting constant
        Dim NumConsts As Integer
        Dim ConfigNumber As Integer
        Dim RDSetName As String
        Dim RDIndex As Integer
        Dim RDFitType As Boolean
        Dim n As Integer

        'if the PumpConfigNum = 0, then it means that we want to check only the current config
        If CheckConfigNum < 1 Then
            ConfigNumber = CurrentConfig
        Else : ConfigNumber = CheckConfigNum
        End If

        RDFitType = False
        ' A configuration number of 0 or less leaves the result False.
        If ConfigNumber > 0 Then
            If PumpConfig(ConfigNumber).CurveFitType = 2 Or PumpConfig(ConfigNumber).EffCurveFitType = 2 Then
                RDFitType = True
                RDSetName = PumpConfig(ConfigNumber).RawDataFileName
                RDIndex = RawDataManager.GetDataSetIndex(RDSetName) 'dbase index
            End If
        End If

        EfficiencyDataExists = False
        If ConfigNumber > 0 Then
            With PumpConfig(ConfigNumber)
                If .EffCurveFitType = 2 Then 'raw data stuff
                    If RawDataManager(RDIndex) IsNot Nothing Then
                        With RawDataManager(RDIndex)
                            ' At least two valid points in series 2 are needed to count as
                            ' efficiency data.
                            If .NumValidYDataPoints(2) > 1 Then EfficiencyDataExists = True
                        End With
                    End If
                Else
                    NumConsts = .NumEffCurveFitConsts
                    For n = 0 To NumConsts - 1
                        ConstVal(n) = .EffCurveFitConstant(n)
                    Next n
                    EfficiencyDataExists = PolyDataExists(NumConsts, ConstVal)
                End If
            End With
        End If
    End Function

    Public Sub UpdateRawDataRefs(ByRef RawDataKey As String, ByRef JctNumber As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim Index As Integer

        'the raw data is stored in a scenario in the RawDataKey
        If EmptyString(RawDataKey) = False Then
            Index = RawDataManager.AddRawDataReference(RawDataKey, JctNumber, ScenarioMgr.CurrentNumber, 1)
            ' RawDataKey is ByRef, so a failed insert also changes the caller's key to "None".
            If Index = 0 Then RawDataKey = "None" 'if the insert failed, then clear the key
        End If
    End Sub
    Public Sub UpdateRawDataLink(ByRef OldNumber As Integer, ByRef NewNumber As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim n As Integer
        Dim ReturnCode As Integer
        Dim PumpPoint As CPumpConfiguration

        ' Configurations run from 1, matching CurrentConfig, so slot 0 is not visited.
        For n = 1 To mvarNumConfigs

            PumpPoint = mvarPumpConfig(n)

            If EmptyString(PumpPoint.RawDataFileName) = False Then
                ' The reference is moved from OldNumber to NewNumber within the current scenario
                ' only. Configurations without a raw data file are skipped.
                Call RawDataManager.RemoveRawDataReference(PumpPoint.RawDataFileName, OldNumber, ScenarioMgr.CurrentNumber)
                ReturnCode = RawDataManager.AddRawDataReference(PumpPoint.RawDataFileName, NewNumber, ScenarioMgr.CurrentNumber, 1)
            End If
            PumpPoint = Nothing
        Next n
    End Sub
    ''' <summary>
    ''' This renames the specified constraint. The index number begins with 1. Index is relative in that the deleted constraints do not count!
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <param name="NewName"></param>
    Public Sub RenameConstraint(ByRef Index As Integer, ByRef NewName As String)
        ' An index outside 1 to mvarNumConstraints is ignored without error.
        If Index > 0 And Index <= mvarNumConstraints Then mvarConstraintName(Index) = NewName
    End Sub
    Public Sub CopyOptimizationData(ByRef OtherPump As CJctPump)
        'copies only the optimization stuff from the "OtherPump" pump

        If EXE_Mode Then On Error Resume Next

        Dim N2 As Integer
        Dim i As Integer
        Dim TempString As String

        With OtherPump
            'first copy in the normal optimization stuff
            mvarOptimizeFlag = .OptimizeFlag
            Me.PumpListName = .PumpListName
            LinkData = .LinkData
            'now, copy in the constraints
            Call ClearConstraints()
            N2 = .NumConstraints
            ' Constraints are copied by name through AddConstraint. Nothing besides the names is
            ' carried across.
            For i = 1 To N2
                TempString = .ConstraintName(i)
                Call AddConstraint(TempString)
            Next i
        End With
    End Sub

End Class
