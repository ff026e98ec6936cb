' Merges one junction's scenario record with its parent record, field by field, into one
' comma-separated string that is returned to the caller. Two read positions, SBranches in
' ScenarioString and PBranches in ParentString, are passed in step to every read.
' CompareDataString, CompareVariableDataString and CompareAddDeleteData append each field to
' SDataString and report through readdatasource and tempdataorigin whether it came from the
' scenario. Which fields a record holds depends on its app number and app ID, so each side skips
' reads below that field's ID threshold. The junction type code then picks one handler on
' AllJctTypeObj, which continues from the same positions; its output is appended, and ActionType
' decides whether origins are recorded (4), the result is discarded (2) or the common fields are
' skipped (3).
Option Strict Off
Option Explicit On

Partial Friend Class ScenarioManager

    'UPGRADE_NOTE: Str() was upgraded to CodeBase.CommonStrings.ToSTR()
    'UPGRADE_NOTE: CInt was upgraded to CodeBase.CommonNumbers.CInteger
    Friend Function BuildJctScenarioData(ByRef ActionType As Integer, ByRef ParentString As String, ByRef ScenarioString As String, Optional ByRef ScenarioName As String = "") As String

        ' Error trapping depends on EXE_Mode: when it is True, a runtime error in the parsing
        ' below is skipped and execution carries on with the next statement, so a malformed record
        ' can return a partly built string; otherwise errors reach the caller.
        If EXE_Mode = True Then
            On Error Resume Next
        End If

        Dim SDataString As String
        Dim SToken As String
        Dim PToken As String
        Dim SCounterValue As Integer
        Dim PCounterValue As Integer
        Dim SFieldNum As Integer
        Dim PFieldNum As Integer
        ' btable stays 0 and is passed unchanged to every read call in this method.
        Dim btable As Integer = 0
        ' SBranches and PBranches are 1-based positions into ScenarioString and ParentString; the
        ' Substring(SBranches - 1, ...) step for index 45 relies on that base, and each string
        ' keeps its own position because every read is given its own variable.
        Dim SBranches As Integer = 1
        Dim PBranches As Integer = 1
        SDataString = ""
        Dim SLastToken As Integer
        Dim PLastToken As Integer
        Dim SCodeValue As Integer
        Dim PCodeValue As Integer
        Dim readdatasource As datasourceEnum
        ' tempdataorigin starts as parent and is passed through every comparison; in ActionType 2,
        ' a value still equal to parent at the end means the whole result is discarded.
        Dim tempdataorigin As datasourceEnum = datasourceEnum.datasourceParent
        Dim defaultdataorigin As datasourceEnum
        Dim myCounter As Integer
        Dim CounterValue As Integer
        Dim SVG1CounterFieldInfo As Integer
        Dim PVG1CounterFieldInfo As Integer
        Dim SVG1AppNumber As Integer
        Dim PVG1AppNumber As Integer
        Dim SVG1AppID As Integer
        Dim PVG1AppID As Integer
        Dim SVG1CounterNotNull As Integer
        Dim DifferentJctTypeFlag As Boolean = False
        Dim tempbranches As Integer
        Dim SType As Integer
        Dim ScenarioData As String

        ' ActionType 3 skips every common field: both positions start at 2 instead of 1, SFieldNum
        ' and PFieldNum are 0, and SCodeValue, SVG1AppNumber and both app IDs keep their Integer
        ' default of 0 for the code correction and dispatch below.
        If ActionType = 3 Then
            SBranches = 2
            PBranches = 2
            SFieldNum = 0
            PFieldNum = 0
        Else
            Dim toolboxicon As Integer
            Dim SVG1BlankCurrent As Boolean
            Dim SCounter As Integer

            ' First leading token: both records are read so the positions stay aligned, but only
            ' the scenario's token is copied into SDataString; its integer form, SCodeValue, later
            ' selects the type-specific handler in the Select Case at the end.
            ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
            ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)

            SCodeValue = CommonNumbers.CInteger(SToken, False)
            SDataString = SToken

            PCodeValue = CommonNumbers.CInteger(PToken, False)

            ' The second leading token is likewise copied from the scenario without any comparison
            ' against the parent's token.
            ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
            ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)

            SDataString = SDataString & "," & SToken

            ' Third leading token: when the scenario's app number is 0 or negative,
            ' AllJctTypeObj.JctDataAppNum is written in its place.
            ModelFileRead_Mod.GetIntegerData(ScenarioString, SBranches, btable, SVG1AppNumber, SLastToken)
            ModelFileRead_Mod.GetIntegerData(ParentString, PBranches, btable, PVG1AppNumber, PLastToken)

            If SVG1AppNumber > 0 Then
                SDataString = SDataString & "," & CommonStrings.ToSTR(SVG1AppNumber)
            Else
                SDataString = SDataString & "," & CommonStrings.ToSTR(AllJctTypeObj.JctDataAppNum)
            End If

            ' The flag is tested against the raw value that was read, so a scenario app number of
            ' 0 also sets it whenever JctDataAppNum is not 0, even though JctDataAppNum is what
            ' was written; the flag only matters for the icon at index 10.
            If SVG1AppNumber <> AllJctTypeObj.JctDataAppNum Then
                DifferentJctTypeFlag = True
            End If

            ModelFileRead_Mod.GetIntegerData(ScenarioString, SBranches, btable, SVG1AppID, SLastToken)
            ModelFileRead_Mod.GetIntegerData(ParentString, PBranches, btable, PVG1AppID, PLastToken)

            ' Fourth leading token: the larger of the two app IDs is written, and
            ' SVG1CounterNotNull keeps it to gate the optional blocks after indexes 55 and 71. For
            ' example, parent ID 8 and scenario ID 3 write 8, so the block for indexes 72 and 73
            ' runs even though the scenario, at ID 3, supplies none of its own values there.
            If PVG1AppID > SVG1AppID Then
                SDataString = SDataString & "," & CommonStrings.ToSTR(PVG1AppID)
                SVG1CounterNotNull = PVG1AppID
            Else
                SDataString = SDataString & "," & CommonStrings.ToSTR(SVG1AppID)
                SVG1CounterNotNull = SVG1AppID
            End If


            ' Indexes 3 and 4: only index 4 goes through SetCounterFieldInfo, which receives
            ' SFieldNum, PFieldNum and CounterValue; index 3 is compared with a counter value of
            ' 0.
            For SCounter = 3 To 4
                ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                If SCounter = 4 Then
                    CommonStrings.SetCounterFieldInfo(ActionType, 1, SFieldNum, SBranches, ScenarioString, PFieldNum, PBranches, ParentString, btable, SToken, PToken, SLastToken, CounterValue, 0)
                Else
                    CounterValue = 0
                End If

                CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, CounterValue)

                ' In ActionType 4, each field that CompareDataString reports through
                ' readdatasource as coming from the scenario is recorded through SetDataOrigin
                ' under its index and ScenarioName; the same pattern follows every comparison
                ' below.
                If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                    AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                End If

            Next SCounter

            ' Index 5 is merged by CompareVariableDataString, which receives the SFieldNum and
            ' PFieldNum that were passed to SetCounterFieldInfo for index 4, with myCounter
            ' supplying the index.
            myCounter = 5
            CommonStrings.CompareVariableDataString(ActionType, 1, myCounter, 1, SDataString, SFieldNum, SBranches, ScenarioString, PFieldNum, PBranches, ParentString, btable, tempdataorigin, ScenarioName, CounterValue, False, -999)

            For SCounter = 6 To 10
                ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                ' At index 10, when the scenario's app number differs from JctDataAppNum, the
                ' value is replaced by a default icon from ComponentData.ToolboxData: the entry
                ' for SCodeValue if that type is valid for the app, otherwise entry 1.
                If SCounter = 10 And DifferentJctTypeFlag = True Then
                    If Version.IsJctTypeValidForApp(SCodeValue) = True Then
                        toolboxicon = ComponentData.ToolboxData(SCodeValue).UserDefaultIcon
                    Else
                        toolboxicon = ComponentData.ToolboxData(1).UserDefaultIcon
                    End If
                    ' A non-empty scenario token is always overwritten with the icon. When the
                    ' scenario token is empty, the icon is substituted only if the parent holds a
                    ' different non-empty value, and an empty parent leaves both tokens untouched.
                    If String.IsNullOrEmpty(SToken) = False Then
                        SToken = CommonStrings.ToSTR(toolboxicon)
                    ElseIf String.IsNullOrEmpty(PToken) = False Then
                        If PToken <> CommonStrings.ToSTR(toolboxicon) Then
                            SToken = CommonStrings.ToSTR(toolboxicon)
                        End If
                    End If
                End If

                CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, 0)

                If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                    AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                End If
            Next SCounter

            ' The field count depends on layout: app number 6 with app ID 0 holds indexes 11 to
            ' 24, and every other combination holds 11 to 26, so a record with app 6 and ID 1
            ' reads two more tokens here. Only the scenario's values are tested, and the parent is
            ' read with the same count.
            If SVG1AppNumber = 6 And SVG1AppID = 0 Then
                For SCounter = 11 To 24
                    ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                    ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)

                    CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, 0)

                    If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                        AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                    End If
                Next SCounter
            Else
                ' SVG1BlankCurrent is set at index 22 and read at indexes 23 and 24 of the same
                ' loop, so these indexes must stay in this order.
                SVG1BlankCurrent = False

                For SCounter = 11 To 26
                    ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                    ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                    If SCounter = 22 Then
                        ' Index 22 counts as zero when the scenario token is non-empty and
                        ' converts to 0, or, when the scenario token is empty, when the parent's
                        ' token converts to 0.
                        If String.IsNullOrEmpty(SToken) = False Then
                            If CommonNumbers.CInteger(SToken, False) = 0 Then
                                SVG1BlankCurrent = True
                            End If
                        ElseIf String.IsNullOrEmpty(PToken) = False Then
                            If CommonNumbers.CInteger(PToken, False) = 0 Then
                                SVG1BlankCurrent = True
                            End If
                        End If
                    ElseIf SCounter = 23 And SVG1BlankCurrent = True And String.IsNullOrEmpty(SToken) = False Then
                        SLastToken = 0
                        SToken = "0"
                    ElseIf SCounter = 24 And SVG1BlankCurrent = True And String.IsNullOrEmpty(SToken) = False Then
                        SLastToken = 0
                        SToken = "None"
                    End If

                    CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, 0)

                    If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                        AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                    End If
                Next SCounter
            End If

            ' Single-pass loops keep the same read, compare and record shape for index 27 and for
            ' indexes 29 to 32; no token is read for index 28 between them.
            For SCounter = 27 To 27
                ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)

                CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, 0)

                If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                    AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                End If
            Next SCounter


            For SCounter = 29 To 32
                ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)

                CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, 0)

                If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                    AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                End If
            Next SCounter

            ' Index 33: when both records flag the token with a nonzero last-token value, an empty
            ' field is appended directly and readdatasource is set to parent, so no origin is
            ' recorded; otherwise the normal comparison runs.
            SCounter = 33
            ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
            ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
            If SLastToken <> 0 And PLastToken <> 0 Then
                SDataString = SDataString & ","
                readdatasource = datasourceEnum.datasourceParent
            Else
                CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, 0)
            End If

            If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
            End If

            ' Indexes 34 to 44; the last token read here, at index 44, is used as the character
            ' length of the text for index 45.
            For SCounter = 34 To 44
                ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)

                CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, 0)

                If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                    AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                End If
            Next SCounter

            ' A flagged scenario token gives a length of 0. The parent's length is converted
            ' without checking PLastToken.
            If SLastToken <> 0 Then
                SCounterValue = 0
            Else
                SCounterValue = CommonNumbers.CInteger(SToken, False)
            End If

            PCounterValue = CommonNumbers.CInteger(PToken, False)

            myCounter = 45

            ' Index 45 is cut by length rather than read as a token, so any separator characters
            ' inside it stay part of the text. The slice is used only when it fits: with SBranches
            ' 120 and length 5, positions 120 to 124 must lie inside the string; Substring(119, 5)
            ' takes them, and SBranches moves to 126 to step past the trailing separator.
            If SCounterValue > 0 And SBranches + SCounterValue - 1 <= ScenarioString.Length Then
                SLastToken = 0
                SToken = ScenarioString.Substring(SBranches - 1, SCounterValue)
                SBranches = SBranches + SCounterValue + 1
            ElseIf (ActionType = 1 Or ActionType = 4) And SLastToken = 0 And SCounterValue = 0 Then
                SToken = ""
                SBranches = SBranches + 1
            Else
                SLastToken = -1
                SToken = ""
                SBranches = SBranches + 1
            End If

            ' The parent has no mode-specific empty case: a length of 0 or a slice past the end
            ' always marks its token -1.
            If PCounterValue > 0 And PBranches + PCounterValue - 1 <= ParentString.Length Then
                PToken = ParentString.Substring(PBranches - 1, PCounterValue)
                PBranches = PBranches + PCounterValue + 1
            Else
                PLastToken = -1
                PToken = ""
                PBranches = PBranches + 1
            End If

            ' When the two texts differ but have the same length, that length is appended
            ' directly, with no comma of its own, before CompareDataString runs for this field.
            If ActionType = 2 Or ActionType = 3 Then
                If SToken <> PToken Then
                    If SCounterValue = PCounterValue Then
                        SDataString = SDataString & CommonStrings.ToSTR(SCounterValue)
                    End If
                End If

            End If

            CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, 0)

            If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                AllJctTypeObj.SetDataOrigin(myCounter, ScenarioName)
            End If

            ' The same layout split applies: app 6 with ID 0 stops after index 50, and every later
            ' common field, through index 74, exists only in the other layouts.
            If SVG1AppNumber = 6 And SVG1AppID = 0 Then
                For SCounter = 46 To 50
                    ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                    ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)

                    CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, 0)

                    If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                        AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                    End If
                Next SCounter
            Else
                For SCounter = 46 To 52
                    ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                    ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)

                    CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, 0)

                    If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                        AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                    End If
                Next SCounter

                For SCounter = 53 To 54
                    ' Indexes 53 and 54 start at a minimum app ID that depends on the app number:
                    ' 1 or 11 need ID 1, 6 or 16 need 2, 9 needs 3, 18 and 20 always have them,
                    ' and other app numbers never do. A side without them gets SLastToken 1 and an
                    ' empty token, and its position is not moved.
                    If SVG1AppID >= 1 And (SVG1AppNumber = 1 Or SVG1AppNumber = 11) Then
                        ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                    ElseIf SVG1AppID >= 2 And (SVG1AppNumber = 6 Or SVG1AppNumber = 16) Then
                        ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                    ElseIf SVG1AppID >= 3 And SVG1AppNumber = 9 Then
                        ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                    ElseIf SVG1AppNumber = 18 Then
                        ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)

                    ElseIf SVG1AppNumber = 20 Then
                        ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                    Else
                        SLastToken = 1
                        SToken = ""
                    End If


                    ' The parent is tested with its own app ID but with the scenario's app number.
                    ' For example, with app number 9, a scenario ID of 2 skips the read while a
                    ' parent ID of 3 reads, so the comparison sees an empty flagged scenario token
                    ' against the parent's value.
                    If PVG1AppID >= 1 And (SVG1AppNumber = 1 Or SVG1AppNumber = 11) Then
                        ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                    ElseIf PVG1AppID >= 2 And (SVG1AppNumber = 6 Or SVG1AppNumber = 16) Then
                        ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                    ElseIf PVG1AppID >= 3 And SVG1AppNumber = 9 Then
                        ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)

                    ElseIf SVG1AppNumber = 18 Then
                        ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)

                    ElseIf SVG1AppNumber = 20 Then
                        ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                    Else
                        PLastToken = 1
                        PToken = ""
                    End If

                    CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, 0)

                    If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                        AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                    End If
                Next SCounter

                For SCounter = 55 To 55
                    ' Index 55 needs app ID 2, tested separately on each side.
                    If SVG1AppID >= 2 Then
                        ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                    Else
                        SLastToken = 1
                        SToken = ""
                    End If
                    If PVG1AppID >= 2 Then
                        ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                    Else
                        PLastToken = 1
                        PToken = ""
                    End If

                    CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, 0)

                    If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                        AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                    End If

                Next SCounter

                ' This block runs when the larger app ID is at least 2, so at least one side holds
                ' these fields. CompareAddDeleteData is called three times with different flag and
                ' count arguments, plus one more call of the first kind when SCodeValue is 17.
                ' Each call receives the shared positions, so the call order must not change.
                If SVG1CounterNotNull >= 2 Then

                    CommonStrings.CompareAddDeleteData(ActionType, 1, True, False, 1, SDataString, SBranches, ScenarioString, PBranches, ParentString, btable, tempdataorigin, ScenarioName, SVG1AppID, PVG1AppID)

                    If SCodeValue = 17 Then
                        CommonStrings.CompareAddDeleteData(ActionType, 1, True, False, 1, SDataString, SBranches, ScenarioString, PBranches, ParentString, btable, tempdataorigin, ScenarioName, SVG1AppID, PVG1AppID)
                    End If

                    CommonStrings.CompareAddDeleteData(ActionType, 1, False, True, 2, SDataString, SBranches, ScenarioString, PBranches, ParentString, btable, tempdataorigin, ScenarioName, SVG1AppID, PVG1AppID)
                    CommonStrings.CompareAddDeleteData(ActionType, 1, False, False, 2, SDataString, SBranches, ScenarioString, PBranches, ParentString, btable, tempdataorigin, ScenarioName, SVG1AppID, PVG1AppID)

                    For SCounter = 65 To 66
                        ' Indexes 65 and 66 follow the ID-2 rule, and a side without them also has
                        ' its field count set to 0 before SetCounterFieldInfo runs.
                        If SVG1AppID >= 2 Then
                            ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                        Else
                            SLastToken = 1
                            SToken = ""
                            SVG1CounterFieldInfo = 0
                        End If
                        If PVG1AppID >= 2 Then
                            ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                        Else
                            PLastToken = 1
                            PToken = ""
                            PVG1CounterFieldInfo = 0
                        End If

                        ' Only index 65 goes through SetCounterFieldInfo, which receives
                        ' SVG1CounterFieldInfo, PVG1CounterFieldInfo and CounterValue; index 66 is
                        ' compared with a counter value of 0.
                        If SCounter = 65 Then
                            CommonStrings.SetCounterFieldInfo(ActionType, 2, SVG1CounterFieldInfo, SBranches, ScenarioString, PVG1CounterFieldInfo, PBranches, ParentString, btable, SToken, PToken, SLastToken, CounterValue, 0)
                        Else
                            CounterValue = 0
                        End If
                        CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, CounterValue)

                        If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                            AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                        End If
                    Next SCounter

                    myCounter = 67
                    ' Index 67 is a variable-length list. When both sides have it,
                    ' CompareVariableDataString merges the entries; when only one side has it,
                    ' that side's tokens are copied verbatim, one per entry, with no comparison
                    ' and no origin recorded. For example, a parent count of 3 with a scenario ID
                    ' of 1 appends three parent tokens.
                    If SVG1AppID >= 2 And PVG1AppID >= 2 Then
                        CommonStrings.CompareVariableDataString(ActionType, 1, myCounter, 1, SDataString, SVG1CounterFieldInfo, SBranches, ScenarioString, PVG1CounterFieldInfo, PBranches, ParentString, btable, tempdataorigin, ScenarioName, 0, False, -999)
                    ElseIf PVG1AppID >= 2 Then
                        For SCounter = 1 To PVG1CounterFieldInfo
                            ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                            SDataString = SDataString & "," & PToken
                        Next SCounter

                    ElseIf SVG1AppID >= 2 Then
                        For SCounter = 1 To SVG1CounterFieldInfo
                            ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                            SDataString = SDataString & "," & SToken

                        Next SCounter

                    End If

                End If

                For SCounter = 69 To 70
                    ' Indexes 69 and 70 follow app- and type-specific rules. App 6 with SCodeValue
                    ' 8 needs ID 4, and app 6 with code 26 needs ID exactly 2. Otherwise And binds
                    ' tighter than Or, so the test reads as (code not 17 and ID at least 3) or ID
                    ' at least 4. Code 17 with ID 3 skips, code 17 with ID 4 reads, code 5 with ID
                    ' 3 reads, and app 6 code 26 with ID 3 reads through the last rule.
                    If SVG1AppNumber = 6 And SCodeValue = 8 Then
                        If SVG1AppID >= 4 Then
                            ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                        Else
                            SLastToken = 1
                            SToken = ""
                        End If
                    ElseIf SVG1AppNumber = 6 And SCodeValue = 26 And SVG1AppID = 2 Then
                        ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                    ElseIf SCodeValue <> 17 And SVG1AppID >= 3 Or SVG1AppID >= 4 Then
                        ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                    Else
                        SLastToken = 1
                        SToken = ""
                    End If
                    ' The parent follows the same rules with PVG1AppID, while the app number and
                    ' SCodeValue still come from the scenario.
                    If SVG1AppNumber = 6 And SCodeValue = 8 Then
                        If PVG1AppID >= 4 Then
                            ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                        Else
                            PLastToken = 1
                            PToken = ""
                        End If
                    ElseIf SVG1AppNumber = 6 And SCodeValue = 26 And PVG1AppID = 2 Then
                        ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                    ElseIf SCodeValue <> 17 And PVG1AppID >= 3 Or PVG1AppID >= 4 Then
                        ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                    Else
                        PLastToken = 1
                        PToken = ""
                    End If

                    CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, 0)

                    If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                        AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                    End If

                Next SCounter

                For SCounter = 71 To 71
                    ' Index 71 needs app ID 8, tested separately on each side.
                    If SVG1AppID >= 8 Then
                        ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                    Else
                        SLastToken = 1
                        SToken = ""
                    End If
                    If PVG1AppID >= 8 Then
                        ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                    Else
                        PLastToken = 1
                        PToken = ""
                    End If

                    CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, 0)

                    If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                        AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                    End If

                Next SCounter

                ' Indexes 72 and 73 run when the larger app ID is at least 8. As at index 65, a
                ' side without them has its count set to 0 before SetCounterFieldInfo, and those
                ' counts drive index 73.
                If SVG1CounterNotNull >= 8 Then

                    For SCounter = 72 To 72
                        If SVG1AppID >= 8 Then
                            ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                        Else
                            SLastToken = 1
                            SToken = ""
                            SVG1CounterFieldInfo = 0
                        End If
                        If PVG1AppID >= 8 Then
                            ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                        Else
                            PLastToken = 1
                            PToken = ""
                            PVG1CounterFieldInfo = 0
                        End If

                        CommonStrings.SetCounterFieldInfo(ActionType, 2, SVG1CounterFieldInfo, SBranches, ScenarioString, PVG1CounterFieldInfo, PBranches, ParentString, btable, SToken, PToken, SLastToken, CounterValue, 0)

                        CommonStrings.CompareDataString(ActionType, SDataString, SToken, PToken, readdatasource, tempdataorigin, SLastToken, PLastToken, CounterValue)

                        If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                            AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                        End If

                    Next SCounter

                    myCounter = 73
                    ' Index 73 holds three tokens per entry, which is why
                    ' CompareVariableDataString gets 3 here instead of 1 and why the one-sided
                    ' copies read three tokens per pass; a parent count of 2 appends six parent
                    ' tokens.
                    If SVG1AppID >= 8 And PVG1AppID >= 8 Then
                        CommonStrings.CompareVariableDataString(ActionType, 1, myCounter, 3, SDataString, SVG1CounterFieldInfo, SBranches, ScenarioString, PVG1CounterFieldInfo, PBranches, ParentString, btable, tempdataorigin, ScenarioName, 0, False, -999)

                    Else
                        If PVG1AppID >= 8 Then
                            For SCounter = 1 To PVG1CounterFieldInfo
                                ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                                SDataString = SDataString & "," & PToken
                                ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                                SDataString = SDataString & "," & PToken
                                ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)
                                SDataString = SDataString & "," & PToken
                            Next SCounter

                        ElseIf SVG1AppID >= 8 Then
                            For SCounter = 1 To SVG1CounterFieldInfo
                                ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                                SDataString = SDataString & "," & SToken
                                ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                                SDataString = SDataString & "," & SToken
                                ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                                SDataString = SDataString & "," & SToken
                            Next SCounter
                        End If
                    End If
                End If

                ' Index 74 is read from both records only to keep the positions aligned; the
                ' output always gets -999 whatever either value was. readdatasource is not
                ' refreshed here, so the origin check uses what the last comparison left.
                For SCounter = 74 To 74
                    ModelFileRead_Mod.GetStringData(ScenarioString, SBranches, btable, SToken, SLastToken, True)
                    ModelFileRead_Mod.GetStringData(ParentString, PBranches, btable, PToken, PLastToken, True)

                    SDataString = SDataString & ",-999"

                    If ActionType = 4 And readdatasource = datasourceEnum.datasourceScenario Then
                        AllJctTypeObj.SetDataOrigin(SCounter, ScenarioName)
                    End If

                Next SCounter

            End If
        End If

        ' Type code 10 is corrected for records at app ID 1 or below in ActionType 1 or 4. The
        ' next integer is read through tempbranches, a copy of SBranches, so the handler still
        ' starts at the same position. A missing value falls back to the parent's code, and a
        ' value of 1 or 2 turns the code into 21, which selects the JReliefValve handler below.
        If SCodeValue = 10 Then
            If (ActionType = 1 Or ActionType = 4) And SVG1AppID <= 1 Then

                tempbranches = SBranches
                ModelFileRead_Mod.GetIntegerData(ScenarioString, tempbranches, btable, SType, SLastToken)
                If SLastToken <> 0 Then
                    SCodeValue = PCodeValue
                ElseIf SType = 1 Or SType = 2 Then

                    SCodeValue = 21
                End If

                ' SType is reused to hold the index of the first comma, and the leading code in
                ' SDataString is rebuilt from the corrected SCodeValue followed by what RightX
                ' returns for that index, so the written code matches the dispatch.
                SType = SDataString.IndexOf(",")
                SDataString = CommonStrings.ToSTR(SCodeValue) & CommonStrings.RightX(SDataString, SType)

            End If
        End If

        ' defaultdataorigin starts as parent, is passed to whichever handler runs, and is checked
        ' again once that handler's output has been appended.
        defaultdataorigin = datasourceEnum.datasourceParent

        ' A code the current app does not support is mapped through GetJctTypeFromOtherApp using
        ' the scenario's app number and ID. Only a GENCOMP result produces data, through
        ' BuildDataFromOtherJctType; any other result leaves ScenarioData empty.
        If Version.IsJctTypeValidForApp(SCodeValue) = False Then
            ScenarioData = ""
            Select Case ComponentData.GetJctTypeFromOtherApp(SVG1AppNumber, SVG1AppID, SCodeValue)
                Case JunctionTypeEnum.GENCOMP
                    ScenarioData = AllJctTypeObj.JGenComp.BuildDataFromOtherJctType(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID, SCodeValue)

            End Select
        Else
            ' Each supported code selects one handler on AllJctTypeObj, which receives SBranches
            ' and PBranches as the common fields left them. Only the pump handler, code 17, also
            ' receives SVG1CounterNotNull, and an unlisted code appends nothing.
            Select Case SCodeValue

                Case 5
                    ScenarioData = AllJctTypeObj.JAreaChange.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 1
                    ScenarioData = AllJctTypeObj.JBranch.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 10
                    ScenarioData = AllJctTypeObj.JCheckValve.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 9
                    ScenarioData = AllJctTypeObj.JControlValve.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 11
                    ScenarioData = AllJctTypeObj.JDeadEnd.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 6

                    ScenarioData = AllJctTypeObj.JElbow.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 3
                    ScenarioData = AllJctTypeObj.JFlowKnown.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 20
                    ScenarioData = AllJctTypeObj.JGenComp.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 15
                    ScenarioData = AllJctTypeObj.JHeatExch.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 12
                    ScenarioData = AllJctTypeObj.JOrifice.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 4
                    ScenarioData = AllJctTypeObj.JPresKnown.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)


                Case 17
                    ScenarioData = AllJctTypeObj.JPump.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID, SVG1CounterNotNull)

                Case 21
                    ScenarioData = AllJctTypeObj.JReliefValve.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 14
                    ScenarioData = AllJctTypeObj.JScreen.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 26
                    ScenarioData = AllJctTypeObj.JSeparator.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 16
                    ScenarioData = AllJctTypeObj.JSpray.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 2
                    ScenarioData = AllJctTypeObj.JTank.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 7
                    ScenarioData = AllJctTypeObj.JTeeWye.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 8
                    ScenarioData = AllJctTypeObj.JValve.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 27
                    ScenarioData = AllJctTypeObj.JThreeWayValve.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)

                Case 13
                    ScenarioData = AllJctTypeObj.JVenturi.BuildJctTypeScenarioData(ActionType, SBranches, ScenarioString, SFieldNum, PBranches, ParentString, PFieldNum, btable, defaultdataorigin, ScenarioName, SVG1AppNumber, SVG1AppID, PVG1AppNumber, PVG1AppID)
                Case Else
                    ScenarioData = ""
            End Select
        End If

        SDataString = SDataString & ScenarioData

        ' A scenario origin left in defaultdataorigin after the handler call is folded into
        ' tempdataorigin, so a difference found by the type-specific handler also keeps the result
        ' in ActionType 2.
        If defaultdataorigin = datasourceEnum.datasourceScenario Then
            tempdataorigin = datasourceEnum.datasourceScenario
        End If

        ' In ActionType 2 the string is emptied when no comparison or handler reported a scenario
        ' origin. Otherwise SBranches is reused as a 0-based index to the fourth comma, so the
        ' four leading tokens are left out of the null test. For "7,A,6,8,..." the first three
        ' searches return 1, 3 and 5, each plus 1, and the fourth returns 7, which is passed to
        ' AreAllFieldsNull.
        If ActionType = 2 Then
            If tempdataorigin = datasourceEnum.datasourceParent Then
                SDataString = ""
            Else
                SBranches = SDataString.IndexOf(",") + 1
                SBranches = SDataString.IndexOf(",", SBranches) + 1
                SBranches = SDataString.IndexOf(",", SBranches) + 1
                SBranches = SDataString.IndexOf(",", SBranches)
                If CommonStrings.AreAllFieldsNull(SDataString, SBranches) = True Then
                    SDataString = ""
                End If
            End If
        End If


        Return SDataString

    End Function
End Class
