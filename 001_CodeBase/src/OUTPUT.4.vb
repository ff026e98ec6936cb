Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module OUTPUT
    Function GetDefaultTitle() As String
        Dim Suffix As String

        Suffix = AFTAppName & " Model" 'OK to translate

        Return Suffix

    End Function
    ''' <summary>
    ''' Fills the combo with the units for one result parameter and selects Units when that unit is
    ''' known. In EXE_Mode, errors inside are skipped rather than raised.
    ''' </summary>
    Public Sub LoadOutputUnitsCombo(ByRef Combo As AFTComboBox, ByRef ObjType As COMPDATA.objtypesEnum, ByVal Index As Integer, ByVal Units As String)

        If EXE_Mode Then
            On Error Resume Next
        End If

        With Combo
            .BindStart()
            .BindEnd()
            Dim Found As Boolean
            Dim op As COutputParam
            Select Case ObjType

                Case COMPDATA.objtypesEnum.objtypePipe
                    op = PipeOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypePipeTransient
                    op = PipeTransOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypeJct
                    op = JctOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypeJctTransient
                    op = JctTransOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypePumpSummary
                    op = PumpSumOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypePumpTransient
                    op = PumpTransSumOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypeValveSummary
                    op = ValveSumOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypeValveTransient
                    op = ValveTransSumOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypeHexSummary
                    op = HexSumOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypeHexTransient
                    op = HexTransSumOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypeTankSummary
                    op = TankSumOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypeTankTransient
                    op = TankTransSumOutputParams(Index)
                Case COMPDATA.objtypesEnum.objtypeForceSet
                    op = ForceSumOutputParams(Index)
            End Select
            ' A UnitType of -1 marks a unitless parameter, so no unit list is loaded.
            If op.UnitType = -1 Then Exit Sub

            Call LoadUnitsInCombo(Combo, op.UnitType)
            ' An unknown Units string leaves the combo with no forced selection.
            If UnitsExist(Units) Then Found = Change_ComboBox_ListIndex(Combo, Units, False, False, False)

        End With

    End Sub
    ''' <summary>
    ''' Renumbers AppDefault so the positive values run 1..k with no gaps and keep their order. It
    ''' walks down from the maximum, so shifting higher values never disturbs a number still to be
    ''' checked. Example: 1,3,6 becomes 1,3,5, then 1,3,4, then 1,2,3. Zero and negative values, and
    ''' entry 0 of the array, are left as they are. Duplicates stay duplicates.
    ''' </summary>
    Private Sub RemoveAppDefaultGaps(ByRef NumParams As Integer, ByRef TempOutputParam As COutputParam())
        Dim i As Integer
        Dim MissingNumber As Boolean
        Dim ItemNum As Integer
        Dim MaxAppDefault As Integer

        MaxAppDefault = 0
        For i = 1 To NumParams
            If TempOutputParam(i).AppDefault > MaxAppDefault Then MaxAppDefault = TempOutputParam(i).AppDefault
        Next i

        For ItemNum = MaxAppDefault To 1 Step -1
            MissingNumber = False
            ' MissingNumber ends True when some entry already holds ItemNum. Only a value no entry
            ' holds shifts the higher ones down.
            For i = 1 To NumParams
                If TempOutputParam(i).AppDefault = ItemNum Then
                    MissingNumber = True
                    Exit For
                End If
            Next i
            If Not MissingNumber Then
                For i = 1 To NumParams
                    If TempOutputParam(i).AppDefault > ItemNum Then
                        TempOutputParam(i).AppDefault = TempOutputParam(i).AppDefault - 1
                    End If
                Next i
            End If
        Next ItemNum

    End Sub

    ''' <summary>
    ''' Always returns True.
    ''' </summary>
    Public Function IsHeatTransferModeled() As Boolean
        Dim HT_Modeled As Boolean

        HT_Modeled = True

        IsHeatTransferModeled = HT_Modeled

    End Function

    Public Sub UpdateTimeIndex()
        Dim i As Integer


        'Numbers represent 2=days hh:mm:ss, 3=years dd hh:mm:ss)
        With OutputData
            ' Reset first so an index from an earlier format cannot survive a change to unit text.
            .TimeFormatIndex = 0
            ' Only the strings for 1 to 3 map to a numbered format. Any other text leaves index 0,
            ' which marks TimeFormat as a unit name.
            For i = 1 To 3
                If .TimeFormat = ToSTR(i) Then
                    .TimeFormatIndex = i
                    Exit For
                End If
            Next i
        End With

    End Sub
    Public Sub UpdateTimeLabelTooltip(ByRef PrimaryWindowIndex As Integer)
        Dim TimeFormatTooltip As String
        ' Positive values are numbered formats and 0 is unit text. Only a negative index reaches
        ' Case Else.
        Select Case OutputData.TimeFormatIndex
            Case Is > 0
                'if a format number is given, convert it to the corresponding text
                TimeFormatTooltip = GetNumberFormatTextFromIndex(OutputData.TimeFormatIndex)

            Case 0
                'display format is given as text
                TimeFormatTooltip = OutputData.TimeFormat

            Case Else
                'should not happen
                WriteLog()
        End Select


    End Sub
    ''' <summary>
    ''' Only a text unit format (index 0) gets a computed display pattern. Numbered formats leave
    ''' TransientControl.TimeFormat unchanged.
    ''' </summary>
    Public Sub UpdateTimeFormatting()
        Dim NumDecimalPlaces As Integer
        Dim ComputationalTimeStep As String
        Dim MultiplierFactor As Single

        'for inputted User defined time format (not a default format)
        If OutputData.TimeFormatIndex = 0 Then

            ComputationalTimeStep = ToSTR(TransientControl.TimeStep)
            If InStr(ComputationalTimeStep, DecimalSymbol) = 0 Then
                'if there are no decimal places then the output display decimal places is the difference (if any) in units
                NumDecimalPlaces = 0

                If OutputData.TimeFormat <> TransientControl.TimeStepUnits Then


                    ' Ratio of display unit to time-step unit in seconds. A display unit 60 times
                    ' larger adds log10(60), about 1.78, which becomes 2 when stored in the
                    ' Integer.
                    MultiplierFactor = Convert_To_seconds(OutputData.TimeFormat) / Convert_To_seconds(TransientControl.TimeStepUnits)


                    NumDecimalPlaces = NumDecimalPlaces + log10(MultiplierFactor)


                End If

            Else

                'Else the output display decimal places is the number of decimal places in computational timestep
                NumDecimalPlaces = 0
                ' Counts characters from the decimal symbol to the end by dropping the last one
                ' each pass. "0.025" gives 4.
                Do Until InStr(ComputationalTimeStep, DecimalSymbol) = 0 'PR 5673
                    Incr(NumDecimalPlaces)
                    'remove decimal place from time step string
                    ComputationalTimeStep = Microsoft.VisualBasic.Left(ComputationalTimeStep, Len(ComputationalTimeStep) - 1)
                Loop


                If TransientControl.TimeStepUnits <> OutputData.TimeFormat Then

                    MultiplierFactor = Convert_To_seconds(OutputData.TimeFormat) / Convert_To_seconds(TransientControl.TimeStepUnits)

                    NumDecimalPlaces = NumDecimalPlaces + log10(MultiplierFactor)

                End If


            End If

            ' A display unit smaller than the step unit makes the count negative. That case falls
            ' back to whole numbers, and the trailing 0 still prints at least one digit.
            If NumDecimalPlaces <= 0 Then
                TransientControl.TimeFormat = "###########0"
            Else
                TransientControl.TimeFormat = "###########0." & New String("#"c, NumDecimalPlaces)
            End If

        End If

    End Sub
    Public Sub UpdateTimeLabelSize(ByRef PrimaryWindowIndex As Integer)
        Dim TempTimeStr As String
        Dim LongestTimeStringLength As Single
        Dim i As Integer
        Dim TimeString As String
        ' Index 3 is the output window and 5 is the visual output window. Any other index is only
        ' logged.
        If PrimaryWindowIndex = 3 Then 'OUTPUT
            With FORMOutput
                ' The form font takes the label's face and size, and carries over its bold and
                ' italic state.
                .Font = New System.Drawing.Font(.LBL_TimeStep.Font.Name, .Font.Size, .Font.Style, .Font.Unit, .Font.GdiCharSet, .Font.GdiVerticalFont)
                If .LBL_TimeStep.Font.Style = System.Drawing.FontStyle.Bold Then
                    .Font = New System.Drawing.Font(.Font, .Font.Style Or System.Drawing.FontStyle.Bold)
                Else
                    .Font = New System.Drawing.Font(.Font, .Font.Style And Not System.Drawing.FontStyle.Bold)
                End If
                If .LBL_TimeStep.Font.Style = System.Drawing.FontStyle.Italic Then
                    .Font = New System.Drawing.Font(.Font, .Font.Style Or System.Drawing.FontStyle.Italic)
                Else
                    .Font = New System.Drawing.Font(.Font, .Font.Style And Not System.Drawing.FontStyle.Italic)
                End If
                .Font = New System.Drawing.Font(.Font.Name, .LBL_TimeStep.Font.Size, .Font.Style, .Font.Unit, .Font.GdiCharSet, .Font.GdiVerticalFont)
            End With

            LongestTimeStringLength = 0

            TimeString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ": "

            ' Frequency must be positive. A step of 0 never ends this loop, and a negative step
            ' skips it.
            For i = 0 To TransientControl.TotalTimeSteps Step TransientControl.Frequency
                TempTimeStr = TimeString & FORMOutput.CurrentTimeText(i, True)
            Next

            FORMOutput.LBL_TimeStep.Width = LongestTimeStringLength + 150

        ElseIf PrimaryWindowIndex = 5 Then    'VISUAL OUTPUT
            With FORMVisual
                .Font = New System.Drawing.Font(.LBL_TimeStep.Font.Name, .Font.Size, .Font.Style, .Font.Unit, .Font.GdiCharSet, .Font.GdiVerticalFont)
                If .LBL_TimeStep.Font.Style = System.Drawing.FontStyle.Bold Then
                    .Font = New System.Drawing.Font(.Font, .Font.Style Or System.Drawing.FontStyle.Bold)
                Else
                    .Font = New System.Drawing.Font(.Font, .Font.Style And Not System.Drawing.FontStyle.Bold)
                End If
                If .LBL_TimeStep.Font.Style = System.Drawing.FontStyle.Italic Then
                    .Font = New System.Drawing.Font(.Font, .Font.Style Or System.Drawing.FontStyle.Italic)
                Else
                    .Font = New System.Drawing.Font(.Font, .Font.Style And Not System.Drawing.FontStyle.Italic)
                End If
                .Font = New System.Drawing.Font(.Font.Name, .LBL_TimeStep.Font.Size, .Font.Style, .Font.Unit, .Font.GdiCharSet, .Font.GdiVerticalFont)
            End With

            LongestTimeStringLength = 0

            TimeString = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "") & ": "

            For i = 0 To TransientControl.TotalTimeSteps Step TransientControl.Frequency
                TempTimeStr = TimeString & FORMOutput.CurrentTimeText(i, True)
            Next

            FORMVisual.LBL_TimeStep.Width = LongestTimeStringLength + 150

        Else

            WriteLog()
        End If

    End Sub
    ''' <summary>
    ''' Parses a formatted time into the units named by TimeUnits. The caller's string is changed,
    ''' since it is passed ByRef and cut down in place.
    ''' </summary>
    Public Function ConvertTimeFormat(ByRef TimeFormat As Integer, ByRef TimeString_Renamed As String, ByRef TimeUnits As String) As Single
        Dim pos As Integer
        Dim YearsOut As Integer
        Dim DaysOut As Integer
        Dim HoursOut As Integer
        Dim MinutesOut As Integer
        Dim SecondsOut As Single
        Dim TimeNumber As Single

        YearsOut = 0
        DaysOut = 0
        HoursOut = 0
        MinutesOut = 0
        SecondsOut = 0

        ' Format 2 reads a day count before "d", and format 3 reads a year count before "y" and
        ' then days. Letters match in any case, and a missing letter leaves that part at 0.
        Select Case TimeFormat
            Case 2
                pos = InStr(TimeString_Renamed, "d", CompareMethod.Text) 'OK to leave
                If pos > 0 Then DaysOut = CSingle(VB.Left(TimeString_Renamed, pos - 1), False, False)
            Case 3
                pos = InStr(TimeString_Renamed, "y", CompareMethod.Text) 'OK to leave
                If pos > 0 Then
                    YearsOut = CSingle(VB.Left(TimeString_Renamed, pos - 1), False, False)
                    TimeString_Renamed = RightX(TimeString_Renamed, pos)
                End If
                pos = InStr(TimeString_Renamed, "d", CompareMethod.Text) 'OK to leave
                If pos > 0 Then
                    DaysOut = CSingle(VB.Left(TimeString_Renamed, pos - 1), False, False)
                    TimeString_Renamed = RightX(TimeString_Renamed, pos)
                End If
        End Select

        ' Fields are taken from the right at each ":", so seconds come first, then minutes, then
        ' hours. Text left of a third ":" is not read. Only seconds are Single; the other parts go
        ' into Integer fields, so any fraction is rounded.
        pos = FindLastCharacterOccurrence(TimeString_Renamed, ":")
        If pos = 0 Then
            SecondsOut = CSingle(TimeString_Renamed, False, False)
        Else
            SecondsOut = CSingle(RightX(TimeString_Renamed, pos), False, False)
            TimeString_Renamed = VB.Left(TimeString_Renamed, pos - 1)
            pos = FindLastCharacterOccurrence(TimeString_Renamed, ":")
            If pos = 0 Then
                MinutesOut = CSingle(TimeString_Renamed, False, False)
            Else
                MinutesOut = CSingle(RightX(TimeString_Renamed, pos), False, False)
                TimeString_Renamed = VB.Left(TimeString_Renamed, pos - 1)
                pos = FindLastCharacterOccurrence(TimeString_Renamed, ":")
                If pos = 0 Then
                    HoursOut = CSingle(TimeString_Renamed, False, False)
                Else
                    HoursOut = CSingle(RightX(TimeString_Renamed, pos), False, False)
                    TimeString_Renamed = VB.Left(TimeString_Renamed, pos - 1)
                End If
            End If
        End If

        ' A year counts as 365 days (31,536,000 s). Example: "01:30:15" gives 15 + 30*60 + 1*3600
        ' = 5415 s.
        TimeNumber = SecondsOut + MinutesOut * 60 + HoursOut * 3600 + DaysOut * 86400 + YearsOut * 365 * 86400

        ' Seconds are scaled into the requested units last, after every field has been added up.
        ConvertTimeFormat = TimeNumber * Convert_From_seconds(TimeUnits)

    End Function
    ''' <summary>
    ''' Returns False when the dialog is cancelled or any update throws. There is no rollback:
    ''' tables handled before an exception keep their new units.
    ''' </summary>
    Public Function ChangeOutputControl(Optional ByVal ShowUnitConfirm As Boolean = True) As Boolean
        Dim OutputControlForm As ApplyUnitsForm
        Dim i As Integer
        Dim ParamID As Integer
        Dim ex As Exception

        ChangeOutputControl = True
        OutputControlForm = New ApplyUnitsForm
        OutputControlForm.LoadPreferredUnits()
        ' Without confirmation, DialogResult is preset to OK so the apply goes ahead as if the
        ' user accepted.
        If ShowUnitConfirm Then
            OutputControlForm.ShowDialog()
        Else
            OutputControlForm.DialogResult = DialogResult.OK
        End If
        If FormWasCancelled(OutputControlForm) Then
            ChangeOutputControl = False
        Else
            Try

                ' Each table follows the same rule. Only entries with ParamID > 0, parameters that
                ' use units, and unit types checked in the list change. Everything else keeps its
                ' current display units.
                For i = 1 To OutputData.NumPipeParamsUsed
                    ParamID = OutputData.DisplayOrderPipe(i).ParamID
                    If ParamID > 0 Then
                        With PipeOutputParams(ParamID)
                            If .UsesUnits Then
                                If OutputControlForm.LST_Units.AFTListItemDataIsChecked(.UnitType) Then
                                    'dont change to unitless
                                    OutputData.DisplayOrderPipe(i).OutputDisplayUnits = ParameterData.PreferredUnits(.UnitType)
                                End If
                            End If
                        End With
                    End If
                Next i
                For i = 1 To OutputData.NumPipeHTParamsUsed
                    ParamID = OutputData.DisplayOrderPipeHT(i).ParamID
                    If ParamID > 0 Then
                        With PipeHTOutputParams(ParamID)
                            If .UsesUnits Then
                                If OutputControlForm.LST_Units.AFTListItemDataIsChecked(.UnitType) Then
                                    'dont change to unitless
                                    OutputData.DisplayOrderPipeHT(i).OutputDisplayUnits = ParameterData.PreferredUnits(.UnitType)
                                End If
                            End If
                        End With
                    End If
                Next i
                For i = 1 To OutputData.NumPipeInternalParamsUsed
                    ParamID = OutputData.DisplayOrderPipeInternal(i).ParamID
                    If ParamID > 0 Then
                        With PipeInternalParams(ParamID)
                            If .UsesUnits Then
                                If OutputControlForm.LST_Units.AFTListItemDataIsChecked(.UnitType) Then
                                    'dont change to unitless
                                    OutputData.DisplayOrderPipeInternal(i).OutputDisplayUnits = ParameterData.PreferredUnits(.UnitType)
                                End If
                            End If
                        End With
                    End If
                Next i
                For i = 1 To OutputData.NumJctParamsUsed
                    ParamID = OutputData.DisplayOrderJct(i).ParamID
                    If ParamID > 0 Then
                        With JctOutputParams(ParamID)
                            If .UsesUnits Then
                                If OutputControlForm.LST_Units.AFTListItemDataIsChecked(.UnitType) Then
                                    'dont change to unitless
                                    OutputData.DisplayOrderJct(i).OutputDisplayUnits = ParameterData.PreferredUnits(.UnitType)
                                End If
                            End If
                        End With
                    End If
                Next i
                For i = 1 To OutputData.NumPumpSumParamsUsed
                    ParamID = OutputData.DisplayOrderPumpSum(i).ParamID
                    If ParamID > 0 Then
                        With PumpSumOutputParams(ParamID)
                            If .UsesUnits Then
                                If OutputControlForm.LST_Units.AFTListItemDataIsChecked(.UnitType) Then
                                    'dont change to unitless
                                    OutputData.DisplayOrderPumpSum(i).OutputDisplayUnits = ParameterData.PreferredUnits(.UnitType)
                                End If
                            End If
                        End With
                    End If
                Next i
                For i = 1 To OutputData.NumValveSumParamsUsed
                    ParamID = OutputData.DisplayOrderValveSum(i).ParamID
                    If ParamID > 0 Then
                        With ValveSumOutputParams(ParamID)
                            If .UsesUnits Then
                                If OutputControlForm.LST_Units.AFTListItemDataIsChecked(.UnitType) Then
                                    'dont change to unitless
                                    OutputData.DisplayOrderValveSum(i).OutputDisplayUnits = ParameterData.PreferredUnits(.UnitType)
                                End If
                            End If
                        End With
                    End If
                Next i
                For i = 1 To OutputData.NumHexSumParamsUsed
                    ParamID = OutputData.DisplayOrderHexSum(i).ParamID
                    If ParamID > 0 Then
                        With HexSumOutputParams(ParamID)
                            If .UsesUnits Then
                                If OutputControlForm.LST_Units.AFTListItemDataIsChecked(.UnitType) Then
                                    'dont change to unitless
                                    OutputData.DisplayOrderHexSum(i).OutputDisplayUnits = ParameterData.PreferredUnits(.UnitType)
                                End If
                            End If
                        End With
                    End If
                Next i
                For i = 1 To OutputData.NumTankSumParamsUsed
                    ParamID = OutputData.DisplayOrderTankSum(i).ParamID
                    If ParamID > 0 Then
                        With TankSumOutputParams(ParamID)
                            If .UsesUnits Then
                                If OutputControlForm.LST_Units.AFTListItemDataIsChecked(.UnitType) Then
                                    'dont change to unitless
                                    OutputData.DisplayOrderTankSum(i).OutputDisplayUnits = ParameterData.PreferredUnits(.UnitType)
                                End If
                            End If
                        End With
                    End If
                Next i

                ' The pipe sizing table is updated only when automated sizing is used somewhere.
                If IsAutomatedSizingUsedAny() Then
                    For i = 1 To OutputData.NumPipeOptParamsUsed
                        ParamID = OutputData.DisplayOrderPipeOpt(i).ParamID
                        If ParamID > 0 Then
                            With PipeOptOutputParams(ParamID)
                                If .UsesUnits Then
                                    If OutputControlForm.LST_Units.AFTListItemDataIsChecked(.UnitType) Then
                                        'dont change to unitless
                                        OutputData.DisplayOrderPipeOpt(i).OutputDisplayUnits = ParameterData.PreferredUnits(.UnitType)
                                    End If
                                End If
                            End With
                        End If
                    Next
                End If

                For i = 1 To OutputData.NumCostReportParamsUsed
                    ParamID = OutputData.DisplayOrderCostReport(i).ParamID
                    If ParamID > 0 Then
                        With CostReportOutputParams(ParamID)
                            If .UsesUnits Then
                                If OutputControlForm.LST_Units.AFTListItemDataIsChecked(.UnitType) Then
                                    'dont change to unitless
                                    OutputData.DisplayOrderCostReport(i).OutputDisplayUnits = ParameterData.PreferredUnits(.UnitType)
                                End If
                            End If
                        End With
                    End If
                Next i

                'output display units uses same setting
                OutputData.TimeFormat = ParameterData.PreferredUnits(24)


            Catch ex
                ChangeOutputControl = False
            End Try

        End If

    End Function

    ''' <summary>
    ''' StaticArea (-1) sits below Never, so it is outside the 0-and-up levels.
    ''' </summary>
    Public Enum archivelevelEnum As Integer
        archivelevelStaticArea = -1
        archivelevelNever = 0
        archivelevelAlways = 1
        archivelevelVarProps = 2
        archivelevelHeatTransfer = 3
        archivelevelXTS = 4
    End Enum

    ''' <summary>
    ''' Values rise with severity, from None (0) to Critical (4).
    ''' </summary>
    Public Enum warninglevelEnum As Integer
        warninglevelNone = 0
        warninglevelInfo = 1
        warninglevelCaution = 2
        warninglevelWarning = 3
        warninglevelCritical = 4
    End Enum
End Module
