' Builds the default chart title and axis titles for the graph form from the controls that are
' selected now, choosing the wording by mFormUsageType. The results go into the shared form fields
' TempGraphTitle, TempBottomTitle, TempLeftTitle and, in some modes, TempRightTitle. Each fixed
' phrase passes through LanguageObj.GetLangString. Unit text from the matching units combo box is
' added in parentheses. Modes that set no field, or that exit early, leave those fields with
' whatever they held before. Any exception is reported through MsgBoxtoErrorMsg, so fields set
' before the failure keep their new values.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports C1.Win.C1SuperTooltip
Imports C1.Win.C1Command
Imports C1.Win.C1Ribbon
Imports C1.C1Report
Imports C1.Win.C1Report
Imports C1.Win.C1Chart
Imports System.ComponentModel
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraBars
Imports DevExpress.Utils


Imports Northwoods.Go
Imports Northwoods.Go.Draw

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Private Functions"
    ''' <summary>
    ''' Only writes the Temp*Title fields. Each case reads the selection controls for its own mode,
    ''' so those controls must already hold a valid selection before this runs.
    ''' </summary>
    Private Sub SetDefaultLabels()

        Dim NewGraphTitle As String = ""
        Dim XtsParameter As String
        Dim CompanentNumber As String = ""
        Dim ParameterName As String
        Dim XTSRow As Integer
        Dim ComponentType As COMPDATA.objtypesEnum
        Dim Index As Integer
        ' Junction indexes are stored from element 1 upward and element 0 is never filled, so
        ' Junctions(1) is always the first selected compressor/fan.
        Dim Junctions(1) As Integer
        Dim ArrayCount As Integer = 0
        Dim JctIndex As Integer
        Dim Count As Integer
        Dim JctCounter As Integer

        Try

            Select Case mFormUsageType
                Case formusageEnum.formusagePumpSystemCurve

                    ' The singular wording applies in two cases: single-pump mode (index 0), or
                    ' multi-pump mode with exactly one box checked. In both, exactly one junction
                    ' is taken into Junctions(1).
                    If (cmb_PvSCurveType.SelectedIndex = 0) Or (chklst_PvSMultiplePumps.CheckedItems.Count = 1) Then
                        If cmb_PvSCurveType.SelectedIndex = 0 Then
                            With lst_PvSSinglePumps
                                ' Uses the list's SelectedIndex directly. If nothing is selected
                                ' the index is -1, the item lookup throws, and the Catch below
                                ' reports it.
                                Junctions(1) = JctIndexFromTag(lst_PvSSinglePumps.Items(.SelectedIndex).Value)
                            End With
                        Else  'should be multiple pumps
                            With chklst_PvSMultiplePumps
                                ' In this branch exactly one item is checked, so CheckedItems item
                                ' 0 is that pump.
                                Junctions(1) = JctIndexFromTag(chklst_PvSMultiplePumps.CheckedItems.Item(0).Value)
                            End With
                        End If

                        ' The pump-curve prefix is added only when a pump curve will also be
                        ' drawn. For junction number 3 the title is "Compressor/Fan Curve", "vs.",
                        ' "System Curve", "for Compressor/Fan" and "3", joined by spaces.
                        If PumpCurveExists() = True Then
                            TempGraphTitle = CStr(LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Compressor/Fan Curve", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "")) & " "
                        Else
                            ' Cleared so the concatenation below starts fresh instead of appending
                            ' to a title from an earlier call.
                            TempGraphTitle = ""
                        End If

                        'the pump curve name must come first
                        TempGraphTitle = TempGraphTitle & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "for Compressor/Fan", "", "", "", "") & " " & ToSTR(JctObj(Junctions(1)).Number)

                        ' The X units are always put in parentheses, even when the text is empty.
                        ' The Y units on the next lines are added only when non-empty.
                        TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, JUNCTION.FlowParameterText(1, 0), "", "", "", "") & " (" & cmb_PvSXUnits.Text & ")"
                        TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, JUNCTION.PressureParameterText(1, 2, 0, False), "", "", "", "")
                        If Len(cmb_PvSYUnits.Text) > 0 Then TempLeftTitle = TempLeftTitle & " (" & cmb_PvSYUnits.Text & ")"
                    Else  'multiple pumps must be selected
                        ' Multi-pump wording is used when two or more boxes are checked, or when
                        ' none are.
                        ArrayCount = chklst_PvSMultiplePumps.CheckedItems.Count
                        ' ReDim without Preserve sizes the array to ArrayCount+1 slots so indexes
                        ' 1..ArrayCount fit. With zero checked, the Junctions(1) lookup further
                        ' down throws and is reported by the Catch.
                        ReDim Junctions(ArrayCount)
                        Count = 0
                        With chklst_PvSMultiplePumps
                            ' Walks every item, not CheckedItems, so junctions are stored in list
                            ' order. Count points at the next 1-based slot.
                            For JctCounter = 0 To (.Items.Count - 1)
                                If .GetItemChecked(JctCounter) = True Then
                                    Count = Count + 1
                                    Junctions(Count) = JctIndexFromTag(chklst_PvSMultiplePumps.Items.Item(JctCounter).Value)
                                End If
                            Next JctCounter
                        End With
                        ' Same prefix rule as the single-pump case, but "System Curve" ends this
                        ' part and the pump numbers are added after it.
                        If PumpCurveExists() = True Then
                            TempGraphTitle = _
                                LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Compressor/Fan Curve", "", "", "", "") & " " & _
                                LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & _
                                LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
                        Else
                            TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
                        End If
                        ' Up to five pumps are listed by number. For numbers 2, 5 and 9 the suffix
                        ' reads "for Compressor/Fans 2, 5, 9". With more than five, only the count
                        ' is shown, e.g. 7 gives "for 7 Compressor/Fans".
                        If ArrayCount <= 5 Then
                            TempGraphTitle = TempGraphTitle & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "for Compressor/Fans", "", "", "", "") & " " & ToSTR(JctObj(Junctions(1)).Number)
                            ' Starts at 2 because the first number was appended with the phrase
                            ' above, and each later one is prefixed with a comma.
                            For JctCounter = 2 To ArrayCount
                                TempGraphTitle = TempGraphTitle & ", " & ToSTR(JctObj(Junctions(JctCounter)).Number)
                            Next JctCounter
                        Else
                            TempGraphTitle = TempGraphTitle & " for " & ToSTR(ArrayCount) & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Compressor/Fans", "", "", "", "")
                        End If
                        ' The axis titles match the single-pump branch: the flow label with X
                        ' units, and the pressure label with optional Y units.
                        TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, JUNCTION.FlowParameterText(1, 0), "", "", "", "") & " (" & cmb_PvSXUnits.Text & ")"
                        TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, JUNCTION.PressureParameterText(1, 2, 0, False), "", "", "", "")
                        If Len(cmb_PvSYUnits.Text) > 0 Then TempLeftTitle = TempLeftTitle & " (" & cmb_PvSYUnits.Text & ")"
                    End If

                Case formusageEnum.formusageGraphSystemCurve
                    With cmb_SystemJunctions
                        ' The junction comes from the item's Value tag, not from the combo's
                        ' index. A missing selection throws and goes to the Catch.
                        JctIndex = JctIndexFromTag(cmb_SystemJunctions.Items(.SelectedIndex).Value)
                    End With
                    ' For junction number 12 this yields "System Curve for Junction 12".
                    TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "for Junction", "", "", "", "") & " " & ToSTR(JctObj(JctIndex).Number)

                    'get the x-axis units
                    TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, JUNCTION.FlowParameterText(1, 0), "", "", "", "") & " (" & cmb_SystemXUnits.Text & ")"

                    'get the y-axis units
                    TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, JUNCTION.PressureParameterText(1, 2, 0, False), "", "", "", "")
                    If Len(cmb_SystemYUnits.Text) > 0 Then TempLeftTitle = TempLeftTitle & " (" & cmb_SystemYUnits.Text & ")"

                ' No titles are built for this mode, so all Temp*Title fields keep their earlier
                ' values.
                Case formusageEnum.formusageTransientWHPipeData

                Case formusageEnum.formusageTransientWHJctData
                    With cmb_TransientJunctionsParameter
                        ' The selected list value indexes JctTransGraphOutputParams. Its
                        ' OutputCtrlName is used as is, without a language lookup.
                        ParameterName = COMPDATA.JctTransGraphOutputParams(cmb_TransientJunctionsParameter.AFTListSelectedValue()).OutputCtrlName
                    End With
                    TempGraphTitle = ParameterName & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")

                    TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
                    If UnitsExist(cmb_TransientJunctionsXUnits.Text) Then TempBottomTitle = TempBottomTitle & " " & AddParen(cmb_TransientJunctionsXUnits.Text, False)

                    TempLeftTitle = ParameterName
                    If UnitsExist(cmb_TransientJunctionsYUnits.Text) Then TempLeftTitle = TempLeftTitle & " " & AddParen(cmb_TransientJunctionsYUnits.Text, False)

                Case formusageEnum.formusageGraphProfile
                    ' The selected item's value indexes PipeProfileParameters. The Description is
                    ' both the language key and the left-axis label.
                    ParameterName = PipeProfileParameters(cmb_ProfileParameters.SelectedItem.value).Description
                    TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, ParameterName, "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Flow Length", "", "", "", "")
                    TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, ParameterName, "", "", "", "")
                    If Len(cmb_ProfileYUnits.Text) > 0 Then TempLeftTitle = TempLeftTitle & " (" & cmb_ProfileYUnits.Text & ")"
                    ' Flow-length units are always appended in parentheses, even when the combo
                    ' text is empty.
                    TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Flow Length", "", "", "", "") & " (" & cmb_ProfileXUnits.Text & ")"

                    ' A selected value of -1 means no second Y parameter. TempRightTitle is then
                    ' not touched and keeps its previous value.
                    If cmb_ProfileParametersY2.AFTListSelectedValue() > -1 Then
                        ' ParameterName is reused here. The primary titles were already built from
                        ' the first parameter above.
                        ParameterName = PipeProfileParameters(cmb_ProfileParametersY2.AFTListSelectedValue()).Description
                        ParameterName = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, ParameterName, "", "", "", "")
                        TempRightTitle = ParameterName
                        If UnitsExist(cmb_ProfileY2Units.AFTListSelectedNameText()) Then TempRightTitle = TempRightTitle & " " & AddParen(cmb_ProfileY2Units.AFTListSelectedNameText(), False)
                    End If

                Case formusageEnum.formusageGraphGradeline
                    ' Only the first checked gradeline parameter names the axes, even when several
                    ' are checked. With none checked, the item lookup throws.
                    ParameterName = PipeProfileParameters(chklst_GradelineParameters.CheckedItems.Item(0).Value).Description
                    TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, ParameterName, "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Flow Length", "", "", "", "")

                    ' Unlike the profile case, the Y units are appended unconditionally, so empty
                    ' unit text still adds "()".
                    TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, ParameterName, "", "", "", "") & " (" & cmb_GradelineYUnits.Text & ")"
                    TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Flow Length", "", "", "", "") & " (" & cmb_GradelineXUnits.Text & ")"

                Case formusageEnum.formusageGraphSolutions
                    ' Filter index 0 selects pipe output parameters and numbers the X axis by
                    ' pipe. Any other index uses junction output parameters and junction numbers.
                    If cmb_SolutionsComponentsFilter.SelectedIndex = 0 Then
                        With chklst_SolutionsParameters
                            ' Only the first checked solution parameter is used for the titles.
                            ParameterName = COMPDATA.PipeOutputParams(chklst_SolutionsParameters.CheckedItems.Item(0).Value).OutputCtrlName
                        End With
                        TempGraphTitle = ParameterName & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Pipe Number", "", "", "", "")
                        TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Pipe Number", "", "", "", "")
                    Else
                        With chklst_SolutionsParameters
                            ParameterName = COMPDATA.JctOutputParams(chklst_SolutionsParameters.CheckedItems.Item(0).Value).OutputCtrlName
                        End With
                        TempGraphTitle = ParameterName & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Junction Number", "", "", "", "")
                        TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Junction Number", "", "", "", "")
                    End If
                    ' The parameter name is used without a language lookup, and units are added
                    ' only when the Y units text is non-empty.
                    TempLeftTitle = ParameterName
                    If Len(cmb_SolutionsYUnits.Text) > 0 Then TempLeftTitle = TempLeftTitle & " (" & cmb_SolutionsYUnits.Text & ")"


                Case formusageEnum.formusageTransientXTSData
                    With cmb_XTSParameterY
                        ' With no Y parameter the method leaves early, and every title field keeps
                        ' its earlier text.
                        If .SelectedIndex < 0 Then Exit Sub
                        XTSRow = cmb_XTSParameterY.Items(.SelectedIndex).Value
                        ' The component type decides which output table XTSRow indexes. A type not
                        ' listed below leaves ParameterName unassigned, so the titles get no
                        ' parameter text.
                        ComponentType = cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value
                        Select Case ComponentType
                            Case COMPDATA.objtypesEnum.objtypePipeTransient
                                ParameterName = COMPDATA.PipeTransOutputParams(XTSRow).OutputCtrlName
                            Case COMPDATA.objtypesEnum.objtypeJctTransient
                                ParameterName = COMPDATA.JctTransOutputParams(XTSRow).OutputCtrlName
                            Case COMPDATA.objtypesEnum.objtypePumpTransient
                                ParameterName = COMPDATA.PumpTransSumOutputParams(XTSRow).OutputCtrlName
                            Case COMPDATA.objtypesEnum.objtypeValveTransient
                                ParameterName = COMPDATA.ValveTransSumOutputParams(XTSRow).OutputCtrlName
                            Case COMPDATA.objtypesEnum.objtypeHexTransient
                                ParameterName = COMPDATA.HexTransSumOutputParams(XTSRow).OutputCtrlName
                            Case COMPDATA.objtypesEnum.objtypeTankTransient
                                ParameterName = COMPDATA.TankTransSumOutputParams(XTSRow).OutputCtrlName
                        End Select
                    End With
                    XtsParameter = ""
                    ' The Y parameter fills both the chart title start and the left axis, before
                    ' ParameterName is reused for Y2.
                    TempGraphTitle = ParameterName
                    TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
                    If UnitsExist(cmb_XTSXUnits.Text) Then TempBottomTitle = TempBottomTitle & " " & AddParen(cmb_XTSXUnits.Text, False)
                    TempLeftTitle = ParameterName
                    If UnitsExist(cmb_XTSYUnits.Text) Then TempLeftTitle = TempLeftTitle & " " & AddParen(cmb_XTSYUnits.Text, False)


                    ' A selected value of -1 means no secondary parameter. The jump skips the
                    ' right-axis title and leaves TempRightTitle unchanged.
                    If cmb_XTSParameterY2.AFTListSelectedValue() = -1 Then GoTo XTSSkip
                    With cmb_XTSParameterY2
                        ' Same table choice as for the primary parameter, driven by the same
                        ' component type combo.
                        XTSRow = cmb_XTSParameterY2.Items(.SelectedIndex).Value
                        ComponentType = cmb_XTSTypes.Items(cmb_XTSTypes.SelectedIndex).Value
                        Select Case ComponentType
                            Case COMPDATA.objtypesEnum.objtypePipeTransient
                                ParameterName = COMPDATA.PipeTransOutputParams(XTSRow).OutputCtrlName
                            Case COMPDATA.objtypesEnum.objtypeJctTransient
                                ParameterName = COMPDATA.JctTransOutputParams(XTSRow).OutputCtrlName
                            Case COMPDATA.objtypesEnum.objtypePumpTransient
                                ParameterName = COMPDATA.PumpTransSumOutputParams(XTSRow).OutputCtrlName
                            Case COMPDATA.objtypesEnum.objtypeValveTransient
                                ParameterName = COMPDATA.ValveTransSumOutputParams(XTSRow).OutputCtrlName
                            Case COMPDATA.objtypesEnum.objtypeHexTransient
                                ParameterName = COMPDATA.HexTransSumOutputParams(XTSRow).OutputCtrlName
                            Case COMPDATA.objtypesEnum.objtypeTankTransient
                                ParameterName = COMPDATA.TankTransSumOutputParams(XTSRow).OutputCtrlName
                        End Select


                    End With
                    ' Kept apart from ParameterName so the combined title below can name both
                    ' parameters.
                    XtsParameter = ParameterName
                    TempRightTitle = ParameterName
                    If UnitsExist(cmb_XTSY2Units.Text) Then TempRightTitle = TempRightTitle & " " & AddParen(cmb_XTSY2Units.Text, False)
XTSSkip:
                    ' With primary parameter A only, the title reads "A vs. Time". With secondary
                    ' B as well, it reads "A, B vs. Time".
                    If XtsParameter = "" Then
                        TempGraphTitle = TempGraphTitle & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
                    Else
                        TempGraphTitle = TempGraphTitle & ", " & XtsParameter & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
                    End If

                Case formusageEnum.formusageGraphSlurrySystemCurve
                    ' The chart's current series count decides the wording. One series alone, or
                    ' two series with the water curve checked, means only system curves are drawn,
                    ' so the title drops the pump wording.
                    If (FORMGraph.GRA_Data.Series.Count = 1) Or ((FORMGraph.GRA_Data.Series.Count = 2) And (chk_SlurryShowWaterCurve.CheckState = CheckState.Checked)) Then
                        TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "System Curve", "", "", "", "")
                    Else
                        TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "Pump vs. System Curve", "", "", "", "")
                    End If

                    'get the x-axis units
                    Select Case cmb_SlurryFlowParameter.Text
                        ' Option Compare Text makes these string matches case-insensitive. Text
                        ' matching no case leaves TempBottomTitle unchanged.
                        Case "Mass Flowrate"
                            ' Mass flow uses flow-parameter text 1, velocity uses 2, and
                            ' volumetric flow uses 0, each looked up through
                            ' JUNCTION.FlowParameterText.
                            TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, JUNCTION.FlowParameterText(1, 0), "", "", "", "") & " (" & cmb_SlurryXUnits.Text & ")"
                        Case "Velocity"
                            TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, JUNCTION.FlowParameterText(2, 0), "", "", "", "") & " (" & cmb_SlurryXUnits.Text & ")"
                        Case "Volumetric Flowrate"
                            TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, JUNCTION.FlowParameterText(0, 0), "", "", "", "") & " (" & cmb_SlurryXUnits.Text & ")"
                        Case "8V/D"
                            ' The 8V/D axis shows inverse units. Unit text "sec" gives the label
                            ' "8V/D (sec^-1)".
                            TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "8V/D", "", "", "", "") & " (" & cmb_SlurryXUnits.Text & "^-1)"
                    End Select


                    'get the y-axis units
                    ParameterName = cmb_SlurryPressureParameter.Text
                    ' The text of the pressure parameter combo is the language key. Its units are
                    ' always appended in parentheses.
                    TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, ParameterName, "", "", "", "") & " (" & cmb_SlurryYUnits.Text & ")"

                Case formusageEnum.formusageTransientWHForceData
                    ParameterName = "Force"
                    TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, ParameterName, "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, "vs.", "", "", "", "") & " " & LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")

                    TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Time", "", "", "", "")
                    ' Time and force units are added only when UnitsExist accepts the combo text.
                    If UnitsExist(cmb_XUnits_Forces.Text) Then TempBottomTitle = TempBottomTitle & " " & AddParen(cmb_XUnits_Forces.Text, False)

                    TempLeftTitle = ParameterName
                    If UnitsExist(cmb_YUnits_Forces.Text) Then TempLeftTitle = TempLeftTitle & " " & AddParen(cmb_YUnits_Forces.Text, False)

                Case formusageEnum.formusagePFA
                    ParameterName = "Excitation Frequency Analysis"
                    TempGraphTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, ParameterName, "", "", "", "")

                    ' The frequency axis label is fixed and carries its own units, so no units
                    ' combo is read.
                    TempBottomTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Frequency (Hz)", "", "", "", "")

                    TempLeftTitle = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "Amplitude Peak-to-Peak", "", "", "", "")
                    ' Flow units are added only when pressure units exist. For "psi" and "gpm" the
                    ' text passed to AddParen is "psi/gpm". With pressure units alone, only "psi"
                    ' is added.
                    If UnitsExist(cmb_PFAPressureUnits.Text) Then
                        If UnitsExist(cmb_PFAFlowUnits.Text) Then
                            TempLeftTitle = TempLeftTitle & " " & AddParen(cmb_PFAPressureUnits.Text & "/" & cmb_PFAFlowUnits.Text, False)
                        Else
                            TempLeftTitle = TempLeftTitle & " " & AddParen(cmb_PFAPressureUnits.Text, False)
                        End If
                    End If
            End Select

        Catch ex As Exception
            ' The full exception text is shown, and the title fields keep whatever values were set
            ' before the failure.
            MsgBoxtoErrorMsg(ex.ToString, Nothing, Nothing)

        End Try
    End Sub

#End Region

End Class
