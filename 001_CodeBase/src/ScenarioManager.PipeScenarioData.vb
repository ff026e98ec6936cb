' Compares a pipe's scenario record with its parent record, both held as comma-separated field
' strings, and builds the scenario's output string one field at a time. BuildPipeScenarioData
' walks the two strings in step with separate 1-based pointers, reads one field from each per step
' and hands the pair to CompareDataString, which writes into the result. Count fields (6, 9, 38,
' 73, 87, 93, 95, 110, 141) load CounterS and CounterP, either through SetCounterFieldInfo or by
' direct parsing, and the variable-length block that follows reads that many entries. A count step
' must therefore come before its block, and every read must consume exactly the fields it covers,
' or all later fields fall out of step. Configuration, heat-transfer resistance and pressure-loss
' blocks are handed to ViscosityModel, HeatTransferResistance and CompareAddDeleteData, which
' share the same pointers and result.
Partial Friend Class ScenarioManager

    ''' <summary>
    ''' ActionType chooses the behaviour. With 4, fields taken from the scenario have their origin
    ''' set to ScenarioName on PipeObj(0). With 2, the result is emptied at the end when the
    ''' scenario adds nothing of its own. Values 1 and 3 change only how field 76 is handled.
    ''' ConvertingData, OrigFileAppNum and OrigFileVer are read only at field 38.
    ''' </summary>
    Friend Function BuildPipeScenarioData(ByRef ActionType As Integer, ByRef ParentString As String, _
                    ByRef ScenarioString As String, Optional ByRef ScenarioName As String = "", _
                    Optional ByRef ConvertingData As Boolean = False, _
                    Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, _
                    Optional ByRef OrigFileVer As Single = 0) As String

        ' returns new ScenarioString based on the differences
        ' between the ScenarioString and ParentString

        If EXE_Mode Then On Error Resume Next

        ' Field number given to CompareVariableDataString and SetDataOrigin for blocks whose
        ' position can't be taken from a loop index.
        Dim FieldPtrS As Integer
        Dim FieldStringP As String, FieldStringS As String
        Dim ParentDataOrig As datasourceEnum, ScenarioDataOrig As datasourceEnum
        Dim ii As Integer
        ' Entry counts for the variable-length block that comes next, for the scenario (S) and the
        ' parent (P). They are reloaded before each such block, and a negative CounterS takes its
        ' own branch further down.
        Dim CounterP As Integer, CounterS As Integer
        Dim LenP As Integer = 0
        Dim StartPtrP As Integer, StartPtrS As Integer
        ' Nonzero when the matching field was not reported in its string. Most steps then fall
        ' back to the parent's value.
        Dim NoReportP As Integer, NoReportS As Integer
        Dim Counter2 As Integer
        Dim CountType As Integer
        ' Passed to CompareDataString with each field. It is 0 for ordinary fields; the count
        ' steps set it, and the value 2 set at field 9 survives into the entry block.
        Dim RetField As Integer
        Dim ViscObj As ViscosityModel
        Dim HGroute As HeatTransferResistance
        ' Format value read from field 8. A value of exactly 1 makes each entry of the field 10
        ' block six fields wide instead of three.
        Dim NumP As Integer, NumS As Integer
        Dim NumReturned2 As Integer

        ' The pointers are 1-based, as the Substring(StartPtr - 1, ...) calls at field 76 require.
        StartPtrP = 1                           'point to start of string
        StartPtrS = 1                           'point to start of string

        BuildPipeScenarioData = ""              'initialized

        ParentDataOrig = datasourceEnum.datasourceParent

        'Pipe Scenario data does NOT have a "keyword"
        GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
        ' The first field of each string is read with no keyword check. The scenario's value
        ' starts the result unchanged and is not compared with the parent's.
        GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)

        If (FieldStringS <> FieldStringP Or NoReportS <> 0 Or NoReportP <> 0) And ActionType <> 4 Then
            'no clear evidence of what keyword we should be looking at
        End If
        BuildPipeScenarioData = FieldStringS
        Counter2 = CInt(BuildPipeScenarioData)
        'copy fields 2 to 6
        For ii = 2 To 6
            ' Fields 2 to 6 are read in step from both strings. The loop index doubles as the
            ' field number passed to SetDataOrigin.
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)

            ' Field 6 is a count. SetCounterFieldInfo with type 2 loads CounterS, CounterP and
            ' RetField, and CompareVariableDataString uses them for the variable block at field 7.
            If ii = 6 Then
                'how many items have we already added to the scenario line(s)
                SetCounterFieldInfo(ActionType, 2, CounterS, StartPtrS, _
                        ScenarioString, CounterP, StartPtrP, ParentString, LenP, _
                        FieldStringS, FieldStringP, NoReportS, RetField, 0)
            Else
                ' Fields that are not counts are compared with RetField 0.
                RetField = 0
            End If
            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                    ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, RetField)

            ' Only action 4 records origins, and only when CompareDataString reports that the
            ' value came from the scenario.
            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        'check Field 7 and add if necessary
        FieldPtrS = 7
        ' Reads the field 7 entries using the counters set at field 6, keeps both pointers
        ' aligned, and records any origin against FieldPtrS (7).
        CompareVariableDataString(ActionType, 2, FieldPtrS, 2, BuildPipeScenarioData, CounterS, StartPtrS, ScenarioString, CounterP, _
                StartPtrP, ParentString, LenP, ParentDataOrig, ScenarioName, RetField, False, -999)

        'copy 8th through the 9th fields
        For ii = 8 To 9

            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)

            If ii = 8 Then

                ' If the scenario doesn't report field 8, the parent's value is used, so a missing
                ' value counts as equal to the parent's and does not trigger the unequal-count
                ' branch at field 10.
                If NoReportS <> 0 Then
                    NumS = CInteger(FieldStringP, False)
                Else
                    NumS = CInteger(FieldStringS, False)
                End If
                NumP = CInteger(FieldStringP, False)
                RetField = 0
            Else
                If ii = 9 Then
                    ' With action 2, a format value that differs from the parent's sets RetField
                    ' to 2 and skips SetCounterFieldInfo. The counters then keep whatever the
                    ' field 6/7 step left, and the value 2 is later protected from the reset in
                    ' the equal-count branch.
                    If ActionType = 2 And NumS <> NumP Then
                        RetField = 2
                    Else
                        ' The count type is 3 when the format value is 0 and 6 otherwise. Note
                        ' that the entry loops below read six fields per entry only when the
                        ' format value is exactly 1.
                        If NumS = 0 Then
                            CountType = 3
                        Else
                            CountType = 6
                        End If
                        SetCounterFieldInfo(ActionType, CountType, CounterS, StartPtrS, _
                                ScenarioString, CounterP, StartPtrP, ParentString, LenP, FieldStringS, _
                                FieldStringP, NoReportS, RetField, 0)

                    End If
                Else
                    RetField = 0
                End If
            End If
            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                    ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, RetField)

            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        ' Every origin recorded in the field 10 entry block is filed under field 10, whatever
        ' entry it came from.
        FieldPtrS = 10
        ' And binds tighter than Or, so this branch runs when the format values differ, or when
        ' the counts differ and CounterS is not negative. The scenario's entries are copied as
        ' they are, and the parent's are read and discarded so that its pointer stays aligned.
        ' Example: CounterS = 2, CounterP = 3, NumS = NumP = 0 appends 6 scenario fields and skips
        ' 9 parent fields.
        If NumS <> NumP Or CounterS <> CounterP And CounterS >= 0 Then
            'add this data field
            For ii = 1 To CounterS
                GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                BuildPipeScenarioData = BuildPipeScenarioData & "," & FieldStringS
                GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                BuildPipeScenarioData = BuildPipeScenarioData & "," & FieldStringS
                GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                BuildPipeScenarioData = BuildPipeScenarioData & "," & FieldStringS
                ' An entry is three fields wide, or six when the format value is 1.
                If NumS = 1 Then
                    GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                    BuildPipeScenarioData = BuildPipeScenarioData & "," & FieldStringS
                    GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                    BuildPipeScenarioData = BuildPipeScenarioData & "," & FieldStringS
                    GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                    BuildPipeScenarioData = BuildPipeScenarioData & "," & FieldStringS
                End If
            Next
            ' The parent's entries are consumed only to move StartPtrP past them, using the
            ' parent's own format value for the width.
            For ii = 1 To CounterP
                GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                If NumP = 1 Then
                    GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                    GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                    GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                End If
            Next
            ' The whole copied block counts as scenario data, so the origin is recorded even when
            ' the values match the parent's.
            If ActionType = 4 Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(FieldPtrS, ScenarioName)
            End If

        ElseIf CounterS <> CounterP And CounterS < 0 Then
            'negative counter: take the parent data
            For ii = 1 To CounterP
                GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                BuildPipeScenarioData = BuildPipeScenarioData & "," & FieldStringP
                GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                BuildPipeScenarioData = BuildPipeScenarioData & "," & FieldStringP
                GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                BuildPipeScenarioData = BuildPipeScenarioData & "," & FieldStringP
                If NumP = 1 Then
                    GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                    BuildPipeScenarioData = BuildPipeScenarioData & "," & FieldStringP
                    GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                    BuildPipeScenarioData = BuildPipeScenarioData & "," & FieldStringP
                    GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                    BuildPipeScenarioData = BuildPipeScenarioData & "," & FieldStringP
                End If
            Next
            ' The scenario's entries are still read, using the absolute count, so that StartPtrS
            ' reaches field 11.
            For ii = 1 To Math.Abs(CounterS)
                GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                If NumS = 1 Then
                    GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                    GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                    GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                End If
            Next
        Else

            ' Outside the two branches above, the format values are equal and so are the counts.
            ' Entries are therefore compared in pairs.
            If RetField <> 2 Then
                'end of set of numbers, so no update blocking
                RetField = 0
            End If

            ' Because NumS = NumP and CounterS = CounterP in this branch, CounterP and NumS can
            ' decide the number and width of entries for both strings.
            For ii = 1 To CounterP
                GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                    ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, RetField)

                If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                    'replace the data origin value
                    PipeObj(0).SetDataOrigin(FieldPtrS, ScenarioName)
                End If

                GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                    ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, RetField)

                If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                    'replace the data origin value
                    PipeObj(0).SetDataOrigin(FieldPtrS, ScenarioName)
                End If

                GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                    ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, RetField)

                If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                    'replace the data origin value
                    PipeObj(0).SetDataOrigin(FieldPtrS, ScenarioName)
                End If
                ' The three extra fields of six-wide entries are compared the same way as the
                ' first three.
                If NumS = 1 Then
                    GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                    GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                    CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                        ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, RetField)
                    If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                        'replace the data origin value
                        PipeObj(0).SetDataOrigin(FieldPtrS, ScenarioName)
                    End If
                    GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                    GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                    CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                        ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, RetField)

                    If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                        'replace the data origin value
                        PipeObj(0).SetDataOrigin(FieldPtrS, ScenarioName)
                    End If

                    GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
                    GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
                    CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                        ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, RetField)

                    If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                        'replace the data origin value
                        PipeObj(0).SetDataOrigin(FieldPtrS, ScenarioName)
                    End If
                End If
            Next
        End If

        ' Fields 11 to 25 are plain one-to-one comparisons with no counters involved.
        For ii = 11 To 25
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, 0)

            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        'configuration option data
        ViscObj = New ViscosityModel
        ' The configuration block between fields 25 and 27 is handed to ViscosityModel. It reads
        ' from both strings through the shared pointers and appends its own output.
        BuildPipeScenarioData &= ViscObj.BuildConfigScenarioData(ActionType, _
                    StartPtrS, ScenarioString, StartPtrP, ParentString, _
                    LenP, ParentDataOrig, ScenarioName)

        ViscObj = Nothing
        For ii = 27 To 39
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
            ' Field 38 is both compared and turned into a 0/1 counter that sizes the variable
            ' block at field 40.
            If ii = 38 Then

                ' A missing scenario value falls back to the parent's value, as at field 8.
                If NoReportS <> 0 Then
                    CounterS = CInteger(FieldStringP, False)
                Else
                    CounterS = CInteger(FieldStringS, False)
                End If
                CounterP = CInteger(FieldStringP, False)
                If ConvertingData Then
                    ' For files being converted from the application and version tested here, a
                    ' stored 4 is rewritten as 5. The rewritten text is what CompareDataString
                    ' receives.
                    If OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer = 5 Then
                        'Fathom 5 files stored 4 instead of 5 for this flag
                        If CounterS = 4 Then
                            FieldStringS = ToSTR(5)
                            CounterS = 5
                        End If
                    End If
                End If
                ' The value is reduced to an entry count. 2, 3, 4, 6 and 7 give one entry, and
                ' anything else gives none. Example: 3 → 1, 5 → 0. So a converted 4 becomes 5 and
                ' yields 0, where without conversion it would yield 1.
                Select Case CounterS
                    Case 2 To 4, 6, 7
                        CounterS = 1
                    Case Else
                        CounterS = 0
                End Select
                Select Case CounterP
                    Case 2 To 4, 6, 7
                        CounterP = 1
                    Case Else
                        CounterP = 0
                End Select
            End If
            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, 0)

            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If

        Next

        FieldPtrS = 40
        ' Field 40 is read with the 0/1 counters from field 38 and with RetField 0.
        CompareVariableDataString(ActionType, 2, FieldPtrS, 2, BuildPipeScenarioData, CounterS, StartPtrS, ScenarioString, CounterP, _
                StartPtrP, ParentString, LenP, ParentDataOrig, ScenarioName, 0, False, -999)

        ' Fields 42 to 51 are plain comparisons.
        For ii = 42 To 51
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, 0)

            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        ii = 52
        GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
        GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
        ' When neither string reports field 52, an empty field is appended directly and the value
        ' is treated as coming from the parent. This bypasses CompareDataString and keeps the
        ' origin from being recorded.
        If NoReportS <> 0 And NoReportP <> 0 Then
            BuildPipeScenarioData &= ","
            ScenarioDataOrig = datasourceEnum.datasourceParent
        Else
            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, 0)
        End If
        If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
            'replace the data origin value
            PipeObj(0).SetDataOrigin(ii, ScenarioName)
        End If
        For ii = 53 To 73
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
            ' Field 73 is a count of type 4, and it sizes the variable block at field 74.
            If ii = 73 Then
                SetCounterFieldInfo(ActionType, 4, CounterS, StartPtrS, _
                    ScenarioString, CounterP, StartPtrP, ParentString, LenP, _
                    FieldStringS, FieldStringP, NoReportS, RetField, 0)
            Else
                RetField = 0
            End If
            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, RetField)
            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next
        'check Field 74 and add if necessary
        FieldPtrS = 74
        ' Both the count type 4 and the RetField from field 73 are passed on here.
        CompareVariableDataString(ActionType, 2, FieldPtrS, 4, _
                BuildPipeScenarioData, CounterS, StartPtrS, ScenarioString, CounterP, _
                StartPtrP, ParentString, LenP, ParentDataOrig, ScenarioName, RetField, False, -999)

        ' Field 75 is read on its own because its value is the character length of field 76. That
        ' text may contain commas, so it can't be read with GetStringData.
        For ii = 75 To 75
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, 0)

            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        'field 75 holds the length of the text in field 76
        If NoReportS <> 0 Then
            ' A missing scenario length is treated as 0, not as the parent's length, so the else
            ' branch below marks the text unreported.
            CounterS = 0
        Else
            CounterS = CInteger(FieldStringS, False)
        End If
        CounterP = CInteger(FieldStringP, False)
        FieldPtrS = 76
        ' Field 76 is sliced out by length, and the pointer then skips the trailing comma.
        ' Example: length 5 with StartPtrS = 20 takes characters 20 to 24 (Substring(19, 5)) and
        ' moves StartPtrS to 26. It needs 20 + 5 - 1 ≤ Length.
        If CounterS > 0 And StartPtrS + CounterS - 1 <= ScenarioString.Length Then
            NoReportS = 0
            FieldStringS = ScenarioString.Substring(StartPtrS - 1, CounterS)
            StartPtrS = StartPtrS + CounterS + 1     'add 1 for comma
        Else
            ' For actions 1 and 4, an explicitly reported length of 0 is a real empty value. In
            ' every other case the text is marked unreported. Both branches step one place past
            ' the empty field's comma.
            If (ActionType = 1 Or ActionType = 4) And NoReportS = 0 And CounterS = 0 Then
                FieldStringS = ""
                StartPtrS = StartPtrS + 1
            Else
                NoReportS = -1
                FieldStringS = ""
                StartPtrS = StartPtrS + 1
            End If
        End If
        ' The parent's text is sliced the same way. A zero length or one that runs past the end
        ' marks it unreported.
        If CounterP > 0 And StartPtrP + CounterP - 1 <= ParentString.Length Then
            FieldStringP = ParentString.Substring(StartPtrP - 1, CounterP)
            StartPtrP = StartPtrP + CounterP + 1     'add 1 for comma
        Else
            NoReportP = -1
            FieldStringP = ""
            StartPtrP = StartPtrP + 1
        End If
        ' For actions 2 and 3, when the text differs from the parent's but has the same length,
        ' the length is appended directly to the result before the text is compared.
        If ActionType = 2 Or ActionType = 3 Then
            If FieldStringS <> FieldStringP Then
                If CounterS = CounterP Then
                    BuildPipeScenarioData &= ToSTR(CounterS)
                End If
            End If
        End If
        CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
            ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, 0)
        If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
            'replace the data origin value
            PipeObj(0).SetDataOrigin(FieldPtrS, ScenarioName)
        End If

        ' Fields 77 to 87 are plain, except that field 87 is a count of type 1 that sizes the
        ' block at field 88.
        For ii = 77 To 87
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
            If ii = 87 Then
                SetCounterFieldInfo(ActionType, 1, CounterS, StartPtrS, _
                    ScenarioString, CounterP, StartPtrP, ParentString, LenP, _
                    FieldStringS, FieldStringP, NoReportS, RetField, 0)
            Else
                RetField = 0
            End If
            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, RetField)
            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        FieldPtrS = 88
        CompareVariableDataString(ActionType, 2, FieldPtrS, 1, BuildPipeScenarioData, CounterS, StartPtrS, ScenarioString, CounterP, _
                StartPtrP, ParentString, LenP, ParentDataOrig, ScenarioName, RetField, False, -999)

        ' Fields 89 to 93. Field 93 is parsed directly into CounterS and CounterP, and RetField is
        ' set to 1, with no call to SetCounterFieldInfo. These counters size the heat-transfer
        ' resistance entries.
        For ii = 89 To 93
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
            If ii = 93 Then
                If NoReportS <> 0 Then
                    CounterS = CInteger(FieldStringP, False)
                Else
                    CounterS = CInteger(FieldStringS, False)
                End If
                CounterP = CInteger(FieldStringP, False)
                RetField = 1
            Else
                RetField = 0
            End If
            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, RetField)
            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        'heat transfer resistance data
        If CounterS <> CounterP AndAlso CounterS >= 0 AndAlso FieldStringS <> "-0" Then

            ' The scenario has its own non-negative count that differs from the parent's. Its
            ' entries are built one per count with mode 1. The parent's entries are then passed
            ' through with the parent pointer in the first pointer slot, and the results are
            ' discarded, which only advances StartPtrP.
            HGroute = New HeatTransferResistance()
            For ii = 1 To CounterS
                BuildPipeScenarioData = BuildPipeScenarioData & _
                    HGroute.BuildConfigScenarioData(ActionType, _
                        StartPtrS, ScenarioString, StartPtrP, ParentString, _
                        LenP, ParentDataOrig, ScenarioName, 1)
            Next
            For ii = 1 To CounterP
                FieldStringS = HGroute.BuildConfigScenarioData(ActionType, StartPtrP, ParentString, _
                        NumReturned2, FieldStringP, LenP, ParentDataOrig, ScenarioName, 1)
            Next
            HGroute = Nothing
            ' Marking the data as scenario-owned stops the action 2 clean-up at the end from
            ' emptying the result.
            ParentDataOrig = datasourceEnum.datasourceScenario

        ElseIf Math.Abs(CounterS) <> CounterP AndAlso (CounterS < 0 OrElse FieldStringS = "-0") Then
            HGroute = New HeatTransferResistance()

            For ii = 1 To CounterP
                BuildPipeScenarioData = BuildPipeScenarioData & _
                    HGroute.BuildConfigScenarioData(ActionType, _
                        StartPtrP, ParentString, NumReturned2, FieldStringP, LenP, ParentDataOrig, ScenarioName, 1)
            Next
            ' Only the scenario pointer needs advancing here, so the returned text is thrown away.
            For ii = 1 To Math.Abs(CounterS)
                FieldStringS = HGroute.BuildConfigScenarioData(ActionType, _
                    StartPtrS, ScenarioString, NumReturned2, FieldStringP, LenP, ParentDataOrig, ScenarioName, 1)
            Next
            HGroute = Nothing
            ParentDataOrig = datasourceEnum.datasourceScenario
        Else
            ' Counts that match, or that match in absolute value, compare the entries in pairs
            ' with mode 0, using CounterP as the number of entries.
            HGroute = New HeatTransferResistance()
            For ii = 1 To CounterP
                BuildPipeScenarioData = BuildPipeScenarioData & _
                    HGroute.BuildConfigScenarioData(ActionType, _
                        StartPtrS, ScenarioString, StartPtrP, ParentString, _
                        LenP, ParentDataOrig, ScenarioName, 0)
            Next
            HGroute = Nothing
        End If

        ' Field 95 is a count of type 2 for the segment block at field 96.
        For ii = 95 To 95
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
            If ii = 95 Then
                SetCounterFieldInfo(ActionType, 2, CounterS, StartPtrS, _
                    ScenarioString, CounterP, StartPtrP, ParentString, LenP, _
                    FieldStringS, FieldStringP, NoReportS, RetField, 0)

            Else
                RetField = 0
            End If
            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, RetField)
            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next
        'get number of segments
        FieldPtrS = 96
        ' The segment block at field 96 is read with RetField 0.
        CompareVariableDataString(ActionType, 2, FieldPtrS, 2, BuildPipeScenarioData, CounterS, StartPtrS, ScenarioString, CounterP, _
                StartPtrP, ParentString, LenP, ParentDataOrig, ScenarioName, 0, False, -999)

        ' Fields 97 to 104 are plain comparisons.
        For ii = 97 To 104
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, 0)

            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        'pressure loss data
        CompareAddDeleteData(ActionType, 2, True, False, 1, BuildPipeScenarioData, StartPtrS, ScenarioString, _
                StartPtrP, ParentString, LenP, ParentDataOrig, ScenarioName, 9999, 9999)
        ' The second pressure-loss call swaps the two Boolean flags and passes 2 instead of 1.
        ' Both calls move the shared pointers past their data.
        CompareAddDeleteData(ActionType, 2, False, True, 2, BuildPipeScenarioData, StartPtrS, ScenarioString, _
                StartPtrP, ParentString, LenP, ParentDataOrig, ScenarioName, 9999, 9999)

        ' Field 110 is a count of type 2 that sizes the block at field 112. Field 111 is plain.
        For ii = 110 To 111
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
            If ii = 110 Then
                SetCounterFieldInfo(ActionType, 2, CounterS, StartPtrS, _
                    ScenarioString, CounterP, StartPtrP, ParentString, LenP, _
                    FieldStringS, FieldStringP, NoReportS, RetField, 0)
            Else
                RetField = 0
            End If
            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, RetField)
            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next
        'check Field 112 and add if necessary
        FieldPtrS = 112
        CompareVariableDataString(ActionType, 2, FieldPtrS, 1, BuildPipeScenarioData, CounterS, StartPtrS, ScenarioString, CounterP, _
                StartPtrP, ParentString, LenP, ParentDataOrig, ScenarioName, 0, False, -999)

        ' Numbering resumes at 114 after the field 112 block.
        For ii = 114 To 115

            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)

            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, 0)

            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        'Initial Conditions
        For ii = 116 To 132
            ' The initial-condition fields 116 to 132 are compared one to one.
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)

            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, 0)

            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        'Config IC
        FieldPtrS = 133
        ' All five configuration initial-condition values are filed under the single field number
        ' 133.
        For ii = 1 To 5
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)

            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, 0)

            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(FieldPtrS, ScenarioName)
            End If
        Next

        ' Fields 134 to 136 and 137 to 140 are plain comparisons in two runs.
        For ii = 134 To 136
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)

            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, 0)

            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        For ii = 137 To 140
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)

            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, 0)

            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        For ii = 141 To 141
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)
            ' Field 141 is first parsed into the counters, with the parent's value used when the
            ' scenario's is missing and RetField preset to 1. SetCounterFieldInfo with type 1 then
            ' gets the final say before field 142 uses them.
            If NoReportS <> 0 Then
                CounterS = CInteger(FieldStringP, False)
            Else
                CounterS = CInteger(FieldStringS, False)
            End If
            CounterP = CInteger(FieldStringP, False)
            RetField = 1
            SetCounterFieldInfo(ActionType, 1, CounterS, StartPtrS, _
                ScenarioString, CounterP, StartPtrP, ParentString, LenP, _
                FieldStringS, FieldStringP, NoReportS, RetField, 0)
            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, RetField)
            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        FieldPtrS = 142
        ' The block at field 142 is read with the counters and RetField from field 141.
        CompareVariableDataString(ActionType, 2, FieldPtrS, 2, BuildPipeScenarioData, CounterS, StartPtrS, ScenarioString, CounterP, _
                StartPtrP, ParentString, LenP, ParentDataOrig, ScenarioName, RetField, False, -999)

        ' Fields 143 to 168 are plain comparisons and finish the record.
        For ii = 143 To 161
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)

            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, 0)

            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        For ii = 162 To 168
            GetStringData(ScenarioString, StartPtrS, LenP, FieldStringS, NoReportS, True)
            GetStringData(ParentString, StartPtrP, LenP, FieldStringP, NoReportP, True)

            CompareDataString(ActionType, BuildPipeScenarioData, FieldStringS, FieldStringP, _
                ScenarioDataOrig, ParentDataOrig, NoReportS, NoReportP, 0)

            If ActionType = 4 And ScenarioDataOrig = datasourceEnum.datasourceScenario Then
                'replace the data origin value
                PipeObj(0).SetDataOrigin(ii, ScenarioName)
            End If
        Next

        'Remove data if there is nothing of the scenario's own
        If ActionType = 2 Then
            ' In this method ParentDataOrig is switched to datasourceScenario only by the
            ' heat-transfer branches. If it is still datasourceParent here, the whole result is
            ' discarded for action 2.
            If ParentDataOrig = datasourceEnum.datasourceParent Then
                BuildPipeScenarioData = ""
            Else
                ' StartPtrS is reused as the 0-based position of the first comma, so the leading
                ' field is left out of the all-empty test.
                StartPtrS = BuildPipeScenarioData.IndexOf(",")
                If AreAllFieldsNull(BuildPipeScenarioData, StartPtrS) Then
                    BuildPipeScenarioData = ""
                End If
            End If
        End If
    End Function
End Class
