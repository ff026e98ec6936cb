' Loads the stored output preferences into this form's controls and keeps a few lists in step with
' their scroll bars and check marks. LoadOutputData reads OutputData, the junction deltas, the
' scenario manager's output settings and, on request, a database default, and writes each into its
' checkbox, combo box, grid or option button. It fills TempDelta and TempNumDeltas as a working
' copy of JctDeltas and shows that copy in LST_Deltas. Grids are filled only after their setup
' routines run, and the scenario grid is filled only after the output order is updated. The list
' handlers bracket programmatic scroll changes with ScrollFlag and set check marks from each
' junction's or pipe's ShowInOutput value.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

    Private Sub LoadOutputData(ByVal ConnectBD As Boolean)
        If EXE_Mode Then
            ' In EXE_Mode, a runtime error in any later statement is skipped and the next
            ' statement runs, so a failed lookup leaves that one control as it was and the load
            ' still finishes. Outside EXE_Mode, errors propagate to the caller.
            On Error Resume Next
        End If

        Dim J As Integer
        Dim JctIndex As Integer
        Dim PipeIndex As Integer
        ' Updates screen for new scenario

        If OutputData.ShowOptOnly Then
            CHK_ShowOptOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CHK_ShowOptOnly.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If OutputData.HighlightOpt Then
            CHK_HighlightOpt.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CHK_HighlightOpt.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If OutputData.DontShowZeroCost Then
            CHK_DontShowOptZero.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CHK_DontShowOptZero.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If OutputData.GroupPipeCosts Then
            CHK_GroupPipeCosts.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CHK_GroupPipeCosts.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        If OutputData.ShowSubTotalsOnly Then
            CHK_ShowSubtotals.CheckState = System.Windows.Forms.CheckState.Checked
        Else
            CHK_ShowSubtotals.CheckState = System.Windows.Forms.CheckState.Unchecked
        End If

        ' If the stored unit style is not found and the list has entries, the first entry is used,
        ' so -1 with three entries selects index 0. An empty list keeps the negative index.
        Dim UnitIndex As Integer = CMB_UnitStyle.AFTListGetIndex(OutputData.UnitStyle)
        If UnitIndex < 0 And CMB_UnitStyle.AFTList.Count > 0 Then
            UnitIndex = 0
        End If
        CMB_UnitStyle.SelectedIndex = UnitIndex

        Dim Equal As System.Drawing.Color
        Dim Index As Integer
        Dim Dummy_Renamed As Boolean

        ' Decimal places are matched by the text form of the stored number, and the match result
        ' is not used.
        Change_ComboBox_ListIndex(CMB_NumDecPlaces_Subtotals, ToSTR(OutputData.SubtotalNumDecimal), False, False, False)

        Change_ComboBox_ListIndex(CMB_NumDecPlaces_Items, ToSTR(OutputData.ItemsNumDecimal), False, False, False)

        ' The check marks in column 0 are written only after this setup. Rows 0 to 4 and 11 to 14
        ' are set only when their flag is True, so a False flag leaves the row as the setup made
        ' it.
        SetupGeneralOutputGrid()

        If OutputData.TitleFileName = True Then
            GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 0, 0, 0, 0) = CellCheckedSettings.flexChecked
        End If
        If OutputData.IterToler = True Then
            GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 1, 0, 1, 0) = CellCheckedSettings.flexChecked
        End If
        If OutputData.ModFluid = True Then
            GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 2, 0, 2, 0) = CellCheckedSettings.flexChecked
        End If
        If OutputData.OverallPTF = True Then
            GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 3, 0, 3, 0) = CellCheckedSettings.flexChecked
        End If
        If OutputData.PumpDetail = True Then
            GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 4, 0, 4, 0) = CellCheckedSettings.flexChecked
        End If
        If OutputData.ValveDetail = True Then
            GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 5, 0, 5, 0) = CellCheckedSettings.flexChecked
            ' Rows 6 to 10 hold the per-valve-type options. They are expanded only while valve
            ' detail is on, and each gets an explicit checked or unchecked state.
            For Index = 6 To 10
                GRD_GeneralOutput.IsCollapsed(Index) = False
            Next
            If OutputData.ShowControlValves Then
                GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 6, 0, 6, 0) = CellCheckedSettings.flexChecked
            Else
                GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 6, 0, 6, 0) = CellCheckedSettings.flexUnchecked
            End If
            If OutputData.ShowReliefValves Then
                GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 7, 0, 7, 0) = CellCheckedSettings.flexChecked
            Else
                GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 7, 0, 7, 0) = CellCheckedSettings.flexUnchecked
            End If
            If OutputData.ShowCheckValves Then
                GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 8, 0, 8, 0) = CellCheckedSettings.flexChecked
            Else
                GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 8, 0, 8, 0) = CellCheckedSettings.flexUnchecked
            End If
            If OutputData.ShowRegularValves Then
                GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 9, 0, 9, 0) = CellCheckedSettings.flexChecked
            Else
                GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 9, 0, 9, 0) = CellCheckedSettings.flexUnchecked
            End If
            If OutputData.ShowThreeWayValves Then
                GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 10, 0, 10, 0) = CellCheckedSettings.flexChecked
            Else
                GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 10, 0, 10, 0) = CellCheckedSettings.flexUnchecked
            End If
        Else
            ' With valve detail off, rows 6 to 10 are collapsed, and their check marks are left as
            ' they were.
            GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 5, 0, 5, 0) = CellCheckedSettings.flexUnchecked
            For Index = 6 To 10
                GRD_GeneralOutput.IsCollapsed(Index) = True
            Next

        End If
        If OutputData.HexDetail = True Then
            GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 11, 0, 11, 0) = CellCheckedSettings.flexChecked
        End If
        If OutputData.TankDetail = True Then
            GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 12, 0, 12, 0) = CellCheckedSettings.flexChecked
        End If
        If OutputData.BalanceDetail = True Then
            GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 13, 0, 13, 0) = CellCheckedSettings.flexChecked
        End If
        If OutputData.DetailedOptControls = True Then
            GRD_GeneralOutput.Cell(CellPropertySettings.flexcpChecked, 14, 0, 14, 0) = CellCheckedSettings.flexChecked
        End If

        Dummy_Renamed = Change_ComboBox_ListIndex(CMB_Digits, ToSTR(OutputData.Digits), False, False, False)

        ' Each stored value is cast straight to CheckState, so 0 gives Unchecked, 1 gives Checked
        ' and 2 gives Indeterminate.
        CHK_WrapHeaders.CheckState = CType(OutputData.WrapHeaders, System.Windows.Forms.CheckState)
        CHK_OutputToPrinter.CheckState = CType(OutputData.OutputToPrinter, System.Windows.Forms.CheckState)
        CHK_OutputToFile.CheckState = CType(OutputData.OutputToFile, System.Windows.Forms.CheckState)
        CHK_TransferToInitial.CheckState = CType(OutputData.AutoTransfer, System.Windows.Forms.CheckState)
        CHK_XferVlvState.CheckState = CType(OutputData.XferValveState, System.Windows.Forms.CheckState)
        CHK_SaveModel.CheckState = CType(OutputData.SaveModel, System.Windows.Forms.CheckState)

        CHK_UseExponent.CheckState = CType(OutputData.Exponential, System.Windows.Forms.CheckState)
        CMB_AlignmentOptions.SelectedIndex = OutputData.DecAlign ' Left, right
        ' The combo index is Limit minus 4, so a stored Limit of 4 selects the first entry and 6
        ' selects the third. Values below 4 leave the selection unchanged.
        If OutputData.Limit - 4 >= 0 Then
            CMB_Limit.SelectedIndex = OutputData.Limit - 4 ' 5, 10, 20, 50, 100, 500, 1000, 5000
        End If

        ' The handler is called directly, so its work runs even when SelectedIndex already held
        ' this value and no change event fired.
        CMB_AlignmentOptions_SelectedIndexChanged(CMB_AlignmentOptions, Nothing)

        ' Both branches give the color box the same stored back color. Only the checked option
        ' button differs.
        If OutputData.DesignAlertReverseColors = True Then
            OPT_DesignAlertInverse.Checked = True
            TXT_DesignAlertBackColor.BackColor = OutputData.DesignAlertBackColor
        Else
            OPT_DesignAlertBackColor.Checked = True
            TXT_DesignAlertBackColor.BackColor = OutputData.DesignAlertBackColor
        End If

        If OutputData.ShowGridsBW = True Then
            OPT_GridHeaderBW.Checked = True
            TXT_GridHeaderColor.BackColor = OutputData.HeaderColor
        Else
            OPT_GridHeaderColor.Checked = True
            TXT_GridHeaderColor.BackColor = OutputData.HeaderColor
        End If
        CHK_ShowResultsDiagram.CheckState = CType(OutputData.ShowResultsDiagCol, System.Windows.Forms.CheckState)

        TXT_Title.Text = Trim(OutputData.Title)
        TXT_ReferenceInfo.Text = Trim(OutputData.OutputReference)
        If XTSEnabled Then
            ' set Transient data
            If EmptyString(OutputData.TimeFormat) Then
                ' With no stored time format, the combo follows the transient time step units when
                ' they exist, and otherwise entry 24 of ParameterData.PreferredUnits.
                If UnitsExist(TransientControl.TimeStepUnits) Then
                    CMB_TimeFormat.SelectedItem = CMB_TimeFormat.AFTList.Item(Find_ComboBox_ListIndex(CMB_TimeFormat, TransientControl.TimeStepUnits, False, False))
                Else
                    CMB_TimeFormat.SelectedItem = CMB_TimeFormat.AFTList.Item(Find_ComboBox_ListIndex(CMB_TimeFormat, ParameterData.PreferredUnits(24), False, False))
                End If
            Else
                ' Selecting 0 and then -1 clears any earlier selection, so the -1 test after the
                ' loop shows whether a stored code of "1", "2" or "3" was found. Any other stored
                ' text is looked up as written.
                CMB_TimeFormat.SelectedIndex = 0
                CMB_TimeFormat.SelectedIndex = -1
                For J = 1 To 3
                    If OutputData.TimeFormat = ToSTR(J) Then
                        ' Sets display format
                        CMB_TimeFormat.SelectedItem = CMB_TimeFormat.AFTList.Item(Find_ComboBox_ListIndex(CMB_TimeFormat, GetNumberFormatTextFromIndex(J), False, False))
                        Exit For
                    End If
                Next J
                If CMB_TimeFormat.SelectedIndex = -1 Then
                    CMB_TimeFormat.SelectedItem = CMB_TimeFormat.AFTList.Item(Find_ComboBox_ListIndex(CMB_TimeFormat, OutputData.TimeFormat, False, False))
                End If
            End If
            ' If no lookup produced a selection, the first entry is chosen so the combo is never
            ' left empty.
            If CMB_TimeFormat.SelectedIndex < 0 Then
                CMB_TimeFormat.SelectedItem = CMB_TimeFormat.AFTList.Item(0)
            End If
        End If

        CheckJctDeltas()

        ' Shows delta pressures for output
        TempNumDeltas = NumJctDeltas
        ' ReDim gives indices 0 to TempNumDeltas, and only 1 to N are filled, matching the 1-based
        ' JctDeltas. With zero deltas, one unused element exists and the list gets no entries.
        ReDim TempDelta(TempNumDeltas)

        ' The list shows its entries once bound, as Clear All binds it.
        LST_Deltas.BindStart()
        For J = 1 To NumJctDeltas
            TempDelta(J).DeltaType = JctDeltas(J).DeltaType
            TempDelta(J).JctDeltaUnits = JctDeltas(J).JctDeltaUnits
            TempDelta(J).UpJct = JctDeltas(J).UpJct
            TempDelta(J).DownJct = JctDeltas(J).DownJct
            ' Each list entry carries the delta type as its value, beside the text built from the
            ' same index.
            LST_Deltas.AFTListAdd(BuildDeltaString(J), TempDelta(J).DeltaType)
        Next
        LST_Deltas.BindEnd()

        ' Maximum is the last item index plus LargeChange minus 1, because a user can scroll only
        ' up to Maximum - LargeChange + 1. For example, 10 items with LargeChange 5 give Maximum
        ' 13, so the top reachable value is 9, the last item.
        VSC_DeltaList.Maximum = (LST_Deltas.AFTList.Count - 1) + VSC_DeltaList.LargeChange - 1

        ' Build grid
        SetupScenarioColorGrid()

        ' Set flexgrid display
        ScenarioMgr.UpdateScenarioOutputOrder()
        With GRD_ScenarioColors
            ' Rows are appended after the setup, and the color is written to row J. That matches
            ' the appended row only while the grid holds exactly one row before the first AddItem.
            For J = 1 To ScenarioMgr.NumMSOutputScenarios
                ' The two tabs leave the later columns empty. RowData keeps the scenario index,
                ' and column 1 holds the color both as cell data and as back color.
                Call .AddItem(ScenarioMgr.MSOutputScenarioName(J, True) & vbTab & vbTab)
                .RowData(.Rows - 1) = ScenarioMgr.MSOutputScenarioIndex(J)
                Equal = ScenarioMgr.MSOutputScenarioColor(J)
                .Row = J
                .Col = 1
                .Cell(CellPropertySettings.flexcpData, J, 1, J, 1) = Equal
                .CellBackColor = Equal
            Next J
        End With

        SizeMultiScenColorGrid()

        ' Only 0 and 1 are handled. Any other value leaves both display options unchanged. It
        ' comes first: choosing Selected Scenarios places the current scenario in order, and its
        ' stored place is set below.
        Select Case OutputData.MultiScenDisplay
            Case 0
                OPT_DisplayType_CurrentScenario.Checked = True
            Case 1
                OPT_DisplayType_SelectedScenarios.Checked = True
        End Select

        ' A value not listed in either Select Case leaves its option buttons unchanged.
        Select Case ScenarioMgr.MSOutputNameFormat
            Case CScenarioManager.outscenNameEnum.outscenNameShort
                OPT_ScenarioNameFormat_ScenarioName.Checked = True
            Case CScenarioManager.outscenNameEnum.outscenNameFullPath
                OPT_ScenarioNameFormat_AncestralName.Checked = True
        End Select

        Select Case ScenarioMgr.MSOutputDispCurrent
            Case CScenarioManager.outscenDispCurrentEnum.outscenDispCurrentFirst
                OPT_DisplayCurrentScenario_FirstInList.Checked = True
            Case CScenarioManager.outscenDispCurrentEnum.outscenDispCurrentInOrder
                OPT_DisplayCurrentScenario_OrderListed.Checked = True
            Case CScenarioManager.outscenDispCurrentEnum.outscenDispCurrentBoth
                OPT_DisplayCurrentScenario_Both.Checked = True
        End Select

        ' Sets default for databases
        If ConnectBD = True Then
            ' JctIndex and PipeIndex are read after this call. A JctIndex of 0 disables the box. A
            ' value of 1 or 2 enables it, labels it with database PipeIndex and stores that index
            ' in Tag, checking it only for 1. Any other value leaves CHK_DB untouched.
            Call GetDBDefault(4, JctIndex, PipeIndex)
            With CHK_DB
                Select Case JctIndex
                    Case 0
                        .CheckState = System.Windows.Forms.CheckState.Unchecked
                        .Enabled = False
                    Case 1, 2
                        .Enabled = True
                        .Text = "&Database: " & DatabaseObj(PipeIndex).Description
                        .Tag = ToSTR(PipeIndex)
                        If JctIndex = 1 Then
                            .CheckState = System.Windows.Forms.CheckState.Checked
                        Else
                            .CheckState = System.Windows.Forms.CheckState.Unchecked
                        End If
                End Select
            End With
            ' ResetDBFlag is cleared only when the database default was loaded.
            ResetDBFlag = 0
        End If

    End Sub

    Private Sub LST_Deltas_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Deltas.SelectedIndexChanged
        ' ScrollFlag is set to 0 before the programmatic change to Value and restored to -1 after
        ' it. For example, selecting item 12 with LargeChange 5 raises Maximum to at least 16, so
        ' Value 12 stays reachable.
        If LST_Deltas.SelectedIndex >= 0 Then
            ScrollFlag = 0
            ' An item just added is selected before its adder pads the scroll bar's maximum.
            VSC_DeltaList.Maximum = Math.Max(VSC_DeltaList.Maximum, LST_Deltas.SelectedIndex + VSC_DeltaList.LargeChange - 1)
            VSC_DeltaList.Value = LST_Deltas.SelectedIndex
            ScrollFlag = -1
        End If
    End Sub

    Private Sub LST_OutputTypeParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_OutputTypeParameters.Click
        Dim ValueIndex As Integer
        With LST_OutputTypeParameters
            ' The description view is cleared first, so an empty selection leaves it blank.
            ' Otherwise the selected item's Value chooses the description shown.
            LVW_OutParamDescription.Items.Clear()
            If LST_OutputTypeParameters.SelectedItem Is Nothing Then Exit Sub
            ValueIndex = LST_OutputTypeParameters.SelectedItem.Value
            ShowOutputParamDiscription(ValueIndex)
        End With
    End Sub

    Private Sub LST_OutputTypeParameters_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_OutputTypeParameters.DoubleClick
        ' A double-click reuses the Add button's handler, so both paths add a parameter the same
        ' way.
        Call BTN_AddOutputParam_Click(BTN_AddOutputParam, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Each list entry's Value indexes JctObj, and the entry is checked when that junction's
    ''' ShowInOutput is nonzero. The selection is then cleared, and the count label is rebuilt
    ''' against MaxJctIndex.
    ''' </summary>
    Private Sub SelectJcts()
        Dim index As Integer
        Dim JctIndex As Integer
        With LST_ShowJcts
            For index = 0 To .AFTList.Count - 1
                JctIndex = LST_ShowJcts.AFTList.Item(index).Value
                .SetItemChecked(index, JctObj(JctIndex).ShowInOutput <> 0)
            Next index
            .SelectedIndex = -1
        End With
        LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, MaxJctIndex, "Selected:")
    End Sub

    ''' <summary>
    ''' This works like SelectJcts, with entry values indexing PipeObj and the count label measured
    ''' against MaxPipeIndex.
    ''' </summary>
    Private Sub SelectPipes()
        Dim index As Integer
        Dim PipeIndex As Integer

        With LST_ShowPipes
            For index = 0 To .AFTList.Count - 1
                PipeIndex = LST_ShowPipes.AFTList.Item(index).Value
                .SetItemChecked(index, PipeObj(PipeIndex).ShowInOutput <> 0)
            Next index
            .SelectedIndex = -1
        End With
        LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, MaxPipeIndex, "Selected:")
    End Sub

End Class
