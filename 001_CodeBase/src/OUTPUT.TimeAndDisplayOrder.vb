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
                If (.LBL_TimeStep.Font.Style And System.Drawing.FontStyle.Bold) = System.Drawing.FontStyle.Bold Then
                    .Font = New System.Drawing.Font(.Font, .Font.Style Or System.Drawing.FontStyle.Bold)
                Else
                    .Font = New System.Drawing.Font(.Font, .Font.Style And Not System.Drawing.FontStyle.Bold)
                End If
                If (.LBL_TimeStep.Font.Style And System.Drawing.FontStyle.Italic) = System.Drawing.FontStyle.Italic Then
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
                LongestTimeStringLength = Math.Max(LongestTimeStringLength, System.Windows.Forms.TextRenderer.MeasureText(TempTimeStr, FORMOutput.Font).Width)
            Next

            FORMOutput.LBL_TimeStep.Width = LongestTimeStringLength + 150

        ElseIf PrimaryWindowIndex = 5 Then    'VISUAL OUTPUT
            With FORMVisual
                .Font = New System.Drawing.Font(.LBL_TimeStep.Font.Name, .Font.Size, .Font.Style, .Font.Unit, .Font.GdiCharSet, .Font.GdiVerticalFont)
                If (.LBL_TimeStep.Font.Style And System.Drawing.FontStyle.Bold) = System.Drawing.FontStyle.Bold Then
                    .Font = New System.Drawing.Font(.Font, .Font.Style Or System.Drawing.FontStyle.Bold)
                Else
                    .Font = New System.Drawing.Font(.Font, .Font.Style And Not System.Drawing.FontStyle.Bold)
                End If
                If (.LBL_TimeStep.Font.Style And System.Drawing.FontStyle.Italic) = System.Drawing.FontStyle.Italic Then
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
                LongestTimeStringLength = Math.Max(LongestTimeStringLength, System.Windows.Forms.TextRenderer.MeasureText(TempTimeStr, FORMVisual.Font).Width)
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
                If pos > 0 Then
                    DaysOut = CSingle(VB.Left(TimeString_Renamed, pos - 1), False, False)
                    TimeString_Renamed = RightX(TimeString_Renamed, pos)
                End If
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
        OutputControlForm.Dispose()

    End Function

    ''' <summary>
    ''' Fills the combo with the units of pipe result ParamIndex and selects Units when known.
    ''' </summary>
    Public Sub LoadPipeComboBox(ByRef Combo As AFTComboBox, ByVal ParamIndex As Integer, ByVal Units As String)
        LoadOutputUnitsCombo(Combo, COMPDATA.objtypesEnum.objtypePipe, ParamIndex, Units)
    End Sub

    ''' <summary>
    ''' Fills the combo with the units of junction result ParamIndex and selects Units when known.
    ''' </summary>
    Public Sub LoadJctComboBox(ByRef Combo As AFTComboBox, ByVal ParamIndex As Integer, ByVal Units As String)
        LoadOutputUnitsCombo(Combo, COMPDATA.objtypesEnum.objtypeJct, ParamIndex, Units)
    End Sub

    ''' <summary>
    ''' Fills the combo with the units of pipe transient result ParamIndex and selects Units when
    ''' known.
    ''' </summary>
    Public Sub LoadPipeTransientOutputComboBox(ByRef Combo As AFTComboBox, ByVal ParamIndex As Integer, ByVal Units As String)
        LoadOutputUnitsCombo(Combo, COMPDATA.objtypesEnum.objtypePipeTransient, ParamIndex, Units)
    End Sub

    ''' <summary>
    ''' Rebuilds the display order of the pipe internal (along the pipe) results: every internal
    ''' parameter that can be shown, in ID order. A parameter already in the order keeps its
    ''' display units; a new one takes the preferred units of its unit type.
    ''' </summary>
    Public Sub SetPipeInternalOutputs()
        Dim Item As Integer
        Dim i As Integer
        Dim Count As Integer
        Dim Units As String
        Dim NewOrder(UBound(PipeInternalParams)) As COMPDATA.OutputDisplayStruct

        If EXE_Mode Then On Error Resume Next

        Count = 0
        For Item = 1 To UBound(PipeInternalParams)
            With PipeInternalParams(Item)
                If .DisplayStatus >= 0 Then
                    If .UsesUnits Then
                        Units = ParameterData.PreferredUnits(.UnitType)
                    Else
                        Units = "None"
                    End If
                    For i = 1 To OutputData.NumPipeInternalParamsUsed
                        If OutputData.DisplayOrderPipeInternal(i).ParamID = Item Then
                            Units = OutputData.DisplayOrderPipeInternal(i).OutputDisplayUnits
                            Exit For
                        End If
                    Next i
                    Count = Count + 1
                    NewOrder(Count).ParamID = Item
                    NewOrder(Count).OutputDisplayUnits = Units
                    NewOrder(Count).GridColumn = 0
                End If
            End With
        Next Item

        ReDim Preserve NewOrder(Count)
        OutputData.DisplayOrderPipeInternal = NewOrder
        OutputData.NumPipeInternalParamsUsed = Count

    End Sub

    ''' <summary>
    ''' Marks the parameters of one table from its display order: a parameter that can be shown
    ''' (DisplayStatus 0 or more) gets its position in the order, or 0 when it is not in it.
    ''' Parameters with a negative DisplayStatus stay hidden.
    ''' </summary>
    Public Sub SetOutputParamDisplayStatus(ByRef OutputParams() As COutputParam, ByVal NumParams As Integer, ByRef DisplayOrder() As COMPDATA.OutputDisplayStruct, ByVal NumParamsUsed As Integer)
        Dim i As Integer
        Dim ParamID As Integer

        If EXE_Mode Then On Error Resume Next

        For i = 1 To NumParams
            If OutputParams(i).DisplayStatus >= 0 Then OutputParams(i).DisplayStatus = 0
        Next i

        For i = 1 To NumParamsUsed
            ParamID = DisplayOrder(i).ParamID
            If ParamID > 0 And ParamID <= NumParams Then
                If OutputParams(ParamID).DisplayStatus >= 0 Then OutputParams(ParamID).DisplayStatus = i
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Returns the display-order index whose GridColumn is GridCol, or 0 when no entry shows in
    ''' that column.
    ''' </summary>
    Public Function GetDisplayIndexFromColumn(ByVal NumParamsUsed As Integer, ByRef DisplayOrder() As COMPDATA.OutputDisplayStruct, ByVal GridCol As Integer) As Integer
        Dim i As Integer

        GetDisplayIndexFromColumn = 0
        For i = 1 To NumParamsUsed
            If DisplayOrder(i).GridColumn = GridCol Then
                GetDisplayIndexFromColumn = i
                Exit For
            End If
        Next i

    End Function

    ''' <summary>
    ''' Finds the display order of an output table and its count for an object type. Returns
    ''' False for a type that has no display order.
    ''' </summary>
    Friend Function GetDisplayOrderForType(ByVal ObjType As COMPDATA.objtypesEnum, ByRef NumParamsUsed As Integer, ByRef DisplayOrder() As COMPDATA.OutputDisplayStruct) As Boolean
        GetDisplayOrderForType = True
        With OutputData
            Select Case ObjType
                Case COMPDATA.objtypesEnum.objtypePipe
                    NumParamsUsed = .NumPipeParamsUsed : DisplayOrder = .DisplayOrderPipe
                Case COMPDATA.objtypesEnum.objtypeJct
                    NumParamsUsed = .NumJctParamsUsed : DisplayOrder = .DisplayOrderJct
                Case COMPDATA.objtypesEnum.objtypePipeTransient
                    NumParamsUsed = .NumPipeTransParamsUsed : DisplayOrder = .DisplayOrderPipeTrans
                Case COMPDATA.objtypesEnum.objtypeJctTransient
                    NumParamsUsed = .NumJctTransParamsUsed : DisplayOrder = .DisplayOrderJctTrans
                Case COMPDATA.objtypesEnum.objtypePumpSummary
                    NumParamsUsed = .NumPumpSumParamsUsed : DisplayOrder = .DisplayOrderPumpSum
                Case COMPDATA.objtypesEnum.objtypeValveSummary
                    NumParamsUsed = .NumValveSumParamsUsed : DisplayOrder = .DisplayOrderValveSum
                Case COMPDATA.objtypesEnum.objtypeHexSummary
                    NumParamsUsed = .NumHexSumParamsUsed : DisplayOrder = .DisplayOrderHexSum
                Case COMPDATA.objtypesEnum.objtypeTankSummary
                    NumParamsUsed = .NumTankSumParamsUsed : DisplayOrder = .DisplayOrderTankSum
                Case COMPDATA.objtypesEnum.objtypePumpTransient
                    NumParamsUsed = .NumPumpTransSumParamsUsed : DisplayOrder = .DisplayOrderPumpTrans
                Case COMPDATA.objtypesEnum.objtypeValveTransient
                    NumParamsUsed = .NumValveTransSumParamsUsed : DisplayOrder = .DisplayOrderValveTrans
                Case COMPDATA.objtypesEnum.objtypeHexTransient
                    NumParamsUsed = .NumHexTransSumParamsUsed : DisplayOrder = .DisplayOrderHexTrans
                Case COMPDATA.objtypesEnum.objtypeTankTransient
                    NumParamsUsed = .NumTankTransSumParamsUsed : DisplayOrder = .DisplayOrderTankTrans
                Case COMPDATA.objtypesEnum.objtypePipeOptOutput
                    NumParamsUsed = .NumPipeOptParamsUsed : DisplayOrder = .DisplayOrderPipeOpt
                Case COMPDATA.objtypesEnum.objtypeCostReport
                    NumParamsUsed = .NumCostReportParamsUsed : DisplayOrder = .DisplayOrderCostReport
                Case COMPDATA.objtypesEnum.objtypePipeHTOutput
                    NumParamsUsed = .NumPipeHTParamsUsed : DisplayOrder = .DisplayOrderPipeHT
                Case COMPDATA.objtypesEnum.objtypePipeInternal
                    NumParamsUsed = .NumPipeInternalParamsUsed : DisplayOrder = .DisplayOrderPipeInternal
                Case COMPDATA.objtypesEnum.objtypeSlurryOutput
                    NumParamsUsed = .NumSlurryParamsUsed : DisplayOrder = .DisplayOrderSlurry
                Case COMPDATA.objtypesEnum.objtypeSlurryTransient
                    NumParamsUsed = .NumSlurryTransParamsUsed : DisplayOrder = .DisplayOrderSlurryTrans
                Case COMPDATA.objtypesEnum.objtypeForceSet
                    NumParamsUsed = .NumForceSumParamsUsed : DisplayOrder = .DisplayOrderForceSum
                Case Else
                    NumParamsUsed = 0
                    GetDisplayOrderForType = False
            End Select
        End With
    End Function

    ''' <summary>
    ''' Returns the position of parameter ParamID in the display order of its table, or 0 when the
    ''' parameter is not shown.
    ''' </summary>
    Public Function GetOutputParameterOrder(ByVal ObjType As COMPDATA.objtypesEnum, ByVal ParamID As Integer) As Integer
        Dim i As Integer
        Dim NumParamsUsed As Integer
        Dim DisplayOrder() As COMPDATA.OutputDisplayStruct = Nothing

        GetOutputParameterOrder = 0
        If Not GetDisplayOrderForType(ObjType, NumParamsUsed, DisplayOrder) Then Exit Function
        For i = 1 To NumParamsUsed
            If DisplayOrder(i).ParamID = ParamID Then
                GetOutputParameterOrder = i
                Exit For
            End If
        Next i

    End Function

    ''' <summary>
    ''' The output parameter ParamID of the table for ObjType, or Nothing for a type without a
    ''' parameter table.
    ''' </summary>
    Friend Function GetOutputParameter(ByVal ObjType As COMPDATA.objtypesEnum, ByVal ParamID As Integer) As COutputParam
        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe : Return PipeOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypeJct : Return JctOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypePipeTransient : Return PipeTransOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypeJctTransient : Return JctTransOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypePumpSummary : Return PumpSumOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypePumpTransient : Return PumpTransSumOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypeValveSummary : Return ValveSumOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypeValveTransient : Return ValveTransSumOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypeHexSummary : Return HexSumOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypeHexTransient : Return HexTransSumOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypeTankSummary : Return TankSumOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypeTankTransient : Return TankTransSumOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypePipeOptOutput : Return PipeOptOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypeCostReport : Return CostReportOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypePipeHTOutput : Return PipeHTOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypePipeInternal : Return PipeInternalParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypeSlurryOutput : Return SlurryOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypeSlurryTransient : Return SlurryTransOutputParams(ParamID)
            Case COMPDATA.objtypesEnum.objtypeForceSet : Return ForceSumOutputParams(ParamID)
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' The units a parameter is shown in: those of its display order entry when it is shown,
    ''' else the preferred units of its unit type. "None" for a parameter without units.
    ''' </summary>
    Public Function GetOutputUnitsForType(ByVal ObjType As COMPDATA.objtypesEnum, ByVal ParamID As Integer) As String
        Dim Order As Integer
        Dim NumParamsUsed As Integer
        Dim DisplayOrder() As COMPDATA.OutputDisplayStruct = Nothing
        Dim Param As COutputParam

        Param = GetOutputParameter(ObjType, ParamID)
        If Param Is Nothing Then Return "None"

        If Not Param.UsesUnits Then Return "None"
        Order = GetOutputParameterOrder(ObjType, ParamID)
        If Order > 0 And GetDisplayOrderForType(ObjType, NumParamsUsed, DisplayOrder) Then
            Return DisplayOrder(Order).OutputDisplayUnits
        End If
        Return ParameterData.PreferredUnits(Param.UnitType)

    End Function

    ''' <summary>
    ''' The transient time step nearest to Time (seconds) among the steps written to the output
    ''' file, which are the multiples of TransientControl.Frequency from 0 to TotalTimeSteps.
    ''' With RoundUp the next written step at or after Time is taken instead.
    ''' </summary>
    Public Function GetNearestTimeStep(ByVal Time As Single, Optional ByVal RoundUp As Boolean = False) As Integer
        Dim Steps As Double
        Dim Frequency As Integer
        Dim TimeStep As Integer

        With TransientControl
            Frequency = .Frequency
            If Frequency < 1 Then Frequency = 1
            If .TimeStepSeconds <= 0 Then Return 0
            Steps = (Time - .StartTimeSeconds) / .TimeStepSeconds / Frequency
            If RoundUp Then
                TimeStep = CInt(System.Math.Ceiling(Steps - 0.000001)) * Frequency
            Else
                TimeStep = CInt(System.Math.Round(Steps)) * Frequency
            End If
            If TimeStep < 0 Then TimeStep = 0
            If TimeStep > .TotalTimeSteps Then TimeStep = (.TotalTimeSteps \ Frequency) * Frequency
        End With
        Return TimeStep

    End Function

    ''' <summary>
    ''' Finds the database that holds the section FieldID (a CDatabaseObject.dbFieldTypes number)
    ''' for this model. State returns 0 when no database has it, 1 when the first one that has it
    ''' is connected and 2 when it is inactive; DBNum returns that database's index in DatabaseObj.
    ''' </summary>
    Public Sub GetDBDefault(ByVal FieldID As Integer, ByRef State As Integer, ByRef DBNum As Integer)
        Dim i As Integer

        State = 0
        DBNum = 0
        For i = 1 To NumDatabases
            Select Case DatabaseObj(i).DBField(FieldID)
                Case CDatabaseObject.dbFieldStatusEnum.dbFieldConnected, CDatabaseObject.dbFieldStatusEnum.dbFieldInactive
                    State = DatabaseObj(i).DBField(FieldID)
                    DBNum = i
                    Exit For
            End Select
        Next i

    End Sub

    ''' <summary>
    ''' The category node name of an output group in the output control tree. Empty for a group
    ''' with no category.
    ''' </summary>
    Public Function GetOutputGroupName(ByVal OutputGroup As Integer) As String
        Select Case OutputGroup
            Case enumOutputGroup.cat_pressure : Return "Pressure"
            Case enumOutputGroup.cat_flow : Return "Flow"
            Case enumOutputGroup.cat_temperature : Return "Temperature"
            Case enumOutputGroup.cat_Enthalpy_Intensive : Return "Enthalpy"
            Case enumOutputGroup.cat_density : Return "Density"
            Case enumOutputGroup.cat_heat_transfer : Return "Heat Transfer"
            Case enumOutputGroup.cat_fluid_properties : Return "Fluid Properties"
            Case enumOutputGroup.cat_concentration : Return "Fluid and Concentration"
            Case enumOutputGroup.cat_input : Return "Input Data"
            Case enumOutputGroup.cat_costs : Return "Cost and Sizing"
            Case enumOutputGroup.cat_totals : Return "Totals"
            Case enumOutputGroup.cat_Miscellaneous : Return "Miscellaneous"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' True when some parameter of the pipe or junction table that can be shown belongs to
    ''' OutputGroup.
    ''' </summary>
    Public Function IsOutputGroupUsed(ByVal OutputGroup As Integer, ByVal ObjType As COMPDATA.objtypesEnum) As Boolean
        Dim i As Integer
        Dim Params() As COutputParam

        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe : Params = PipeOutputParams
            Case COMPDATA.objtypesEnum.objtypeJct : Params = JctOutputParams
            Case Else : Return False
        End Select

        For i = 1 To UBound(Params)
            If Params(i) IsNot Nothing Then
                If Params(i).DisplayStatus >= 0 And Params(i).OutputGroup = OutputGroup Then Return True
            End If
        Next i
        Return False

    End Function

    ''' <summary>
    ''' The highest parameter ID of each output parameter table, as SetUpOutputParamObjects sizes
    ''' them.
    ''' </summary>
    Public Enum OutputParamID As Integer
        eLastPipeOutputParam = 167
        eLastJctOutputParam = 66
        eLastPumpSumOutputParam = 46
        eLastValveSumOutputParam = 24
        eLastHexSumOutputParam = 22
        eLastTankSumOutputParam = 14
        eLastPipeOptOutputParam = 16
    End Enum

    ''' <summary>
    ''' The numbered time formats of OutputData.TimeFormatIndex (see UpdateTimeIndex and
    ''' GetNumberFormatTextFromIndex); 0 means TimeFormat holds a unit name.
    ''' </summary>
    Public Enum TimeFormatIndexes As Integer
        HourTime = 1
        DayTime = 2
        MonthDayTime = 3
    End Enum

    ''' <summary>
    ''' Unit family of a result parameter: the values are the UnitFamily indexes set up in
    ''' SetUpUnitArray.
    ''' </summary>
    Public Enum enumUnitType As Integer
        utLength = 0
        utArea_Flow = 1
        utVolume = 2
        utVelocity = 3
        utVolFlow = 4
        utMassFlow = 5
        utPressure = 6
        utPressure_Gage = 6
        utTemperature = 7
        utDensity = 8
        utPower = 9
        utDiam_Hyd = 10
        utPressure_Drop = 11
        utPressure_Gradient = 13
        utHeat_Flux = 14
        utConductivity = 15
        utHeat_Capacity = 16
        utConvection_Coefficient = 17
        utViscosity = 19
        utCost = 20
        utHeat_Specific = 21
        utGeneral_NonDimensional = 22
        utTime = 24
        utHeat_Rate = 25
        utTemperature_Drop = 26
        utMass = 28
        utEnergy = 29
        utHead_Gradient = 30
        utVolumeSpecific = 34
        utAngle = 37
        utEnergy_Specific = 38
    End Enum

    ''' <summary>
    ''' Category of a pipe or junction result in the output control tree (1 to 12; 0 has none).
    ''' </summary>
    Public Enum enumOutputGroup As Integer
        cat_pressure = 1
        cat_flow = 2
        cat_temperature = 3
        cat_Enthalpy_Intensive = 4
        cat_density = 5
        cat_heat_transfer = 6
        cat_fluid_properties = 7
        cat_concentration = 8
        cat_input = 9
        cat_costs = 10
        cat_totals = 11
        cat_Miscellaneous = 12
    End Enum

    ''' <summary>
    ''' The output table a parameter belongs to, as COMPDATA.objtypesEnum numbers it.
    ''' </summary>
    Public Enum enumObjectType As Integer
        otJunction = COMPDATA.objtypesEnum.objtypeJct
        otPipe = COMPDATA.objtypesEnum.objtypePipe
        otInternal = COMPDATA.objtypesEnum.objtypePipeInternal
        otOptimization_Pipe = COMPDATA.objtypesEnum.objtypePipeOptOutput
        otCompressorFan = COMPDATA.objtypesEnum.objtypePumpSummary
        otHeatExchanger = COMPDATA.objtypesEnum.objtypeHexSummary
        otValve = COMPDATA.objtypesEnum.objtypeValveSummary
        otCostReport = COMPDATA.objtypesEnum.objtypeCostReport
        otPipeHeatTransfer = COMPDATA.objtypesEnum.objtypePipeHTOutput
        otTank = COMPDATA.objtypesEnum.objtypeTankSummary
        otSlurry = COMPDATA.objtypesEnum.objtypeSlurryOutput
    End Enum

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
    ''' <summary>
    ''' Writes the output window as text to FileName: for each page of its general, pipe and
    ''' junction tabs, the page title, then the lines of its lists and the rows of its grids, cells
    ''' split by Separator and each cell put between TextQualifier (e.g. a double quote, or
    ''' nothing). ShowDoneMessage tells the user where the file went.
    ''' </summary>
    Public Sub ExportOutput(ByVal FileName As String, ByVal Separator As String, ByVal TextQualifier As String, ByVal ShowDoneMessage As Boolean)
        Dim sb As New System.Text.StringBuilder
        For Each Tab As C1.Win.C1Command.C1DockingTab In New C1.Win.C1Command.C1DockingTab() {FORMOutput.TAB_GeneralOutput, FORMOutput.TAB_PipeOutput, FORMOutput.TAB_JunctionOutput}
            For Each Page As C1.Win.C1Command.C1DockingTabPage In Tab.TabPages
                sb.AppendLine(TextQualifier & Page.Text & TextQualifier)
                For Each Ctrl As System.Windows.Forms.Control In Page.Controls
                    If TypeOf Ctrl Is System.Windows.Forms.ListBox Then
                        For Each Item As Object In CType(Ctrl, System.Windows.Forms.ListBox).Items
                            sb.AppendLine(TextQualifier & Replace(Item.ToString, vbTab, TextQualifier & Separator & TextQualifier) & TextQualifier)
                        Next
                    ElseIf TypeOf Ctrl Is C1.Win.C1FlexGrid.Classic.C1FlexGridClassic Then
                        With CType(Ctrl, C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
                            For Row As Integer = 0 To .Rows - 1
                                Dim Cells As New List(Of String)
                                For Col As Integer = 0 To .Cols - 1
                                    Cells.Add(TextQualifier & Replace(.TextMatrix(Row, Col), vbCrLf, " ") & TextQualifier)
                                Next Col
                                sb.AppendLine(String.Join(Separator, Cells.ToArray()))
                            Next Row
                        End With
                    End If
                Next
                sb.AppendLine()
            Next
        Next
        System.IO.File.WriteAllText(FileName, sb.ToString)
        If ShowDoneMessage Then MsgBox("The output was saved to " & FileName & ".", MsgBoxStyle.Information, AFTAppName)
    End Sub
    ''' <summary>
    ''' Action code of the output readers (GetPipeOutputVars' ActionCode) for the values of the
    ''' current solution, the readers' default.
    ''' </summary>
    Public Const INITSOLV2 As Integer = 3

    ''' <summary>
    ''' The texts and values of a pipe's heat transfer results diagram (ResultsDiagramForm). The
    ''' region slots are 0 bulk fluid, 1 inner wall, 2 outer wall and 3 to 5 the insulation
    ''' layers; ParamName holds each region's inlet temperature and ValueText its outlet one, as
    ''' numbers in TempUnits (the preferred temperature units): the fluid, the inner wall, the
    ''' wall's outside and the outside of each applied insulation layer in turn (NumRegions of
    ''' them; the other slots stay empty). AmbientTempText is the ambient temperature, and
    ''' ResultsDiagValues(1 To NumPipeParams) the values of PipeParams in ParamDispUnitsLabel units.
    ''' </summary>
    Public Sub GetPipeHTResultStrings(ByVal PipeIndex As Integer, ByRef NumRegions As Integer, ByRef ParamName() As String, ByRef ValueText() As String,
                                      ByRef AmbientTempText As String, ByRef TempUnits As String, ByVal NumPipeParams As Integer, ByVal PipeParams() As Integer,
                                      ByVal ParamDispUnitsLabel() As String, ByRef ResultsDiagValues() As Double)
        Dim i As Integer

        TempUnits = ParameterData.PreferredUnits(TEMPERATURE_UNITS)
        NumRegions = 0
        For i = 0 To UBound(ParamName)
            ParamName(i) = ""
            If i <= UBound(ValueText) Then ValueText(i) = ""
        Next i

        ParamName(0) = ToSTR(CSng(PipeResultValue(PipeIndex, PipeOutputParameters.OUT_PIPE_T_IN, TempUnits)))
        ValueText(0) = ToSTR(CSng(PipeResultValue(PipeIndex, PipeOutputParameters.OUT_PIPE_T_OUT, TempUnits)))
        ParamName(1) = ToSTR(CSng(PipeResultValue(PipeIndex, PipeOutputParameters.OUT_PIPE_TWALL_IN, TempUnits)))
        ValueText(1) = ToSTR(CSng(PipeResultValue(PipeIndex, PipeOutputParameters.OUT_PIPE_TWALL_OUT, TempUnits)))
        ParamName(2) = PipeHTResultText(PipeIndex, PipeHTOutputEnum.pipehtoutTOutWallInlet, TempUnits)
        ValueText(2) = PipeHTResultText(PipeIndex, PipeHTOutputEnum.pipehtoutTOutWallOutlet, TempUnits)
        For i = 1 To 3
            If PipeObj(PipeIndex).HTResistance(i + 2).Applied <> 0 Then
                NumRegions = NumRegions + 1
                ParamName(NumRegions + 2) = PipeHTResultText(PipeIndex, PipeHTOutputEnum.pipehtoutTInsul1Inlet + i - 1, TempUnits)
                ValueText(NumRegions + 2) = PipeHTResultText(PipeIndex, PipeHTOutputEnum.pipehtoutTInsul1Outlet + i - 1, TempUnits)
            End If
        Next i
        AmbientTempText = ToSTR(CSng(PipeResultValue(PipeIndex, PipeOutputParameters.OUT_PIPE_TAMB, TempUnits)))

        For i = 1 To NumPipeParams
            ResultsDiagValues(i) = PipeResultValue(PipeIndex, PipeParams(i), ParamDispUnitsLabel(i))
        Next i
    End Sub

    ''' <summary>
    ''' One pipe's value of heat transfer result ParamID (a PipeHTOutputEnum) in Units, as text.
    ''' </summary>
    Private Function PipeHTResultText(ByVal PipeIndex As Integer, ByVal ParamID As Integer, ByVal Units As String) As String
        Dim Values() As Double = Nothing
        GetPipeHTOutputVars(Values, ParamID, Units)
        Return ToSTR(CSng(Values(PipeIndex)))
    End Function

    ''' <summary>
    ''' One pipe's value of pipe result ParamID in Units.
    ''' </summary>
    Private Function PipeResultValue(ByVal PipeIndex As Integer, ByVal ParamID As Integer, ByVal Units As String) As Double
        Dim Values() As Double = Nothing
        GetPipeOutputVars(Values, ParamID, Units)
        If Values Is Nothing OrElse PipeIndex < 0 OrElse PipeIndex > UBound(Values) Then Return 0
        Return Values(PipeIndex)
    End Function

    ''' <summary>
    ''' The rows of a summary grid: NumRows and, in RowIndex(1 To NumRows), the junction index of
    ''' each row, in junction order. This version keeps the current scenario's results only, so the
    ''' rows are that scenario's junctions of the grid's kind (pumps, valves as the transient file
    ''' counts them, heat exchangers, tanks; every junction for the junction change and balance
    ''' grids) shown in output (ticked in the output control's Show Pipes/Jcts list, as the junction
    ''' tables list them; all of them with ShownOnly False); the transient grids list the same
    ''' junctions as their steady ones.
    ''' </summary>
    Public Sub GetMSRowIndexForSummary(ByVal SummaryGrid As Integer, ByRef NumRows As Integer, ByRef RowIndex() As Integer, Optional ByVal ShownOnly As Boolean = True)
        Dim J As Integer
        Dim Rows As New List(Of Integer)
        For J = 1 To MaxJctIndex
            If JctObj(J) Is Nothing Then Continue For
            Dim InGrid As Boolean
            Select Case SummaryGrid
                Case OutputForm.summarygridEnum.summarygridPump, OutputForm.summarygridEnum.summarygridPumpTrans
                    InGrid = (JctObj(J).JctType = JunctionTypeEnum.PUMP)
                Case OutputForm.summarygridEnum.summarygridValve, OutputForm.summarygridEnum.summarygridValveTrans
                    Select Case JctObj(J).JctType
                        Case JunctionTypeEnum.VALVE, JunctionTypeEnum.CONTROL_VALVE, JunctionTypeEnum.CHECK_VALVE, JunctionTypeEnum.RELIEF_VALVE, JunctionTypeEnum.THREE_WAY_VALVE
                            InGrid = True
                        Case Else
                            InGrid = False
                    End Select
                Case OutputForm.summarygridEnum.summarygridHex, OutputForm.summarygridEnum.summarygridHexTrans
                    InGrid = (JctObj(J).JctType = JunctionTypeEnum.HEAT_EXCH)
                Case OutputForm.summarygridEnum.summarygridTank, OutputForm.summarygridEnum.summarygridTankTrans
                    InGrid = (JctObj(J).JctType = JunctionTypeEnum.TANK)
                Case Else
                    InGrid = True
            End Select
            If InGrid And (JctObj(J).ShowInOutput <> 0 Or Not ShownOnly) Then Rows.Add(J)
        Next J

        NumRows = Rows.Count
        ReDim RowIndex(NumRows)
        For J = 1 To NumRows
            RowIndex(J) = Rows(J - 1)
        Next J
    End Sub

    ''' <summary>
    ''' With settling slurry the net head results do not apply: every parameter of OutputParams whose
    ''' name speaks of a net head is taken out of the lists (DisplayStatus -1).
    ''' </summary>
    Public Sub ChangeSlurryOutputParameters(ByVal OutputParams() As COutputParam)
        If OutputParams Is Nothing Then Exit Sub
        For Each Param As COutputParam In OutputParams
            If Param Is Nothing Then Continue For
            If InStr(1, Param.OutputCtrlName, "Net Head", CompareMethod.Text) > 0 Then Param.DisplayStatus = -1
        Next
    End Sub

    ''' <summary>
    ''' An output parameter name without its "Average" word, as the design alert lists name the
    ''' parameter ("Velocity Average" gives "Velocity").
    ''' </summary>
    Public Function StripAvg(ByVal ParamName As String) As String
        If ParamName Is Nothing Then Return ""
        Dim Kept As New List(Of String)
        For Each Word As String In ParamName.Split(" "c)
            If Len(Word) > 0 AndAlso Word <> "Average" AndAlso Word <> "Avg" Then Kept.Add(Word)
        Next
        Return String.Join(" ", Kept)
    End Function

    ''' <summary>
    ''' 1-based position of the last occurrence of Character in Text, 0 when it does not occur.
    ''' </summary>
    Public Function FindLastCharacterOccurrence(ByVal Text As String, ByVal Character As String) As Integer
        If Len(Text) = 0 Or Len(Character) = 0 Then Return 0
        Return InStrRev(Text, Character)
    End Function

    ''' <summary>
    ''' True when the pump junction JctIndex applies a viscosity correction; with JctIndex 0, when
    ''' any pump of the model does.
    ''' </summary>
    Public Function ViscousPumpCorrectionsExist(Optional ByVal JctIndex As Integer = 0) As Boolean
        Dim J As Integer
        If JctIndex > 0 Then
            If JctObj(JctIndex) Is Nothing Then Return False
            If JctObj(JctIndex).JctType <> JunctionTypeEnum.PUMP Then Return False
            Return JctObj(JctIndex).JPump.ViscosityCorrection <> 0
        End If
        For J = 1 To MaxJctIndex
            If JctObj(J) IsNot Nothing AndAlso JctObj(J).JctType = JunctionTypeEnum.PUMP Then
                If JctObj(J).JPump.ViscosityCorrection <> 0 Then Return True
            End If
        Next J
        Return False
    End Function

    ''' <summary>
    ''' The distinct pure Chempak species of the project fluids, in the order SeparatorJctForm lists
    ''' them: a pure fluid adds itself, a mixture each component whose fraction is not negative.
    ''' None unless the fluids come from Chempak (DatabaseSource 2).
    ''' </summary>
    Private Sub GetPureChempakSpecies(ByVal Names As List(Of String), ByVal FluidIRs As List(Of Integer))
        Dim F As Integer
        Dim J As Integer
        If SystemData.DatabaseSource <> 2 Then Exit Sub
        For F = 1 To SystemData.NumberOfProjectFluids
            With SystemData.ProjectFluid(F)
                If .CPNumFluidsInMixture = 0 Then
                    If Not Names.Contains(.FluidName) Then
                        Names.Add(.FluidName)
                        FluidIRs.Add(.CPFluidIR)
                    End If
                Else
                    For J = 0 To .CPNumFluidsInMixture - 1
                        If .CPMixture(J).MixtureFraction >= 0 AndAlso Not Names.Contains(.CPMixture(J).Fluidname) Then
                            Names.Add(.CPMixture(J).Fluidname)
                            FluidIRs.Add(.CPMixture(J).FluidIR)
                        End If
                    Next J
                End If
            End With
        Next F
    End Sub

    Public Function GetNumberOfPureChempakFluids() As Integer
        Dim Names As New List(Of String)
        Dim FluidIRs As New List(Of Integer)
        GetPureChempakSpecies(Names, FluidIRs)
        Return Names.Count
    End Function

    ''' <summary>
    ''' The Chempak fluid number (IR) of pure species Index (1-based), 0 when there is none.
    ''' </summary>
    Public Function GetPureFluidIR(ByVal Index As Integer) As Integer
        Dim Names As New List(Of String)
        Dim FluidIRs As New List(Of Integer)
        GetPureChempakSpecies(Names, FluidIRs)
        If Index < 1 Or Index > FluidIRs.Count Then Return 0
        Return FluidIRs(Index - 1)
    End Function

    ''' <summary>
    ''' A name for the active scenario's transient output file beside the model, after the
    ''' convention of RenameOutFile: the model's name, "_", the first number that neither another
    ''' scenario's output file nor a file in the model's folder takes, and ".out".
    ''' </summary>
    Public Function GetAvailableTransientOutputFilename() As String
        Dim ModelName As String = System.IO.Path.GetFileNameWithoutExtension(Trim(ProjectName))
        Dim NewName As String
        Dim n As Integer = 0
        Dim Taken As Boolean
        Dim SI As Integer
        Do
            n = n + 1
            NewName = ModelName & "_" & ToSTR(n) & ".out"
            Taken = FileExists(ProjectDir & "\" & NewName)
            For SI = 1 To ScenarioMgr.NumScenarios
                If ToUpperAFT(ScenarioMgr.Scenario(SI).TransientOutputFileName) = ToUpperAFT(NewName) Then Taken = True
            Next SI
        Loop While Taken
        Return NewName
    End Function
End Module
