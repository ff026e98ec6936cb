Option Compare Text

#Region " IMPORTS "

Imports System.Data.OleDb
Imports System.IO.StringWriter
Imports DevExpress.XtraCharts
Imports DevExpress.XtraEditors
Imports DevExpress.Utils
Imports DevExpress.XtraCharts.Native
Imports Northwoods.Go
Imports Northwoods.Go.Draw

#End Region

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region " DECLARATIONS "

    ' Graph title declarations

#End Region

#Region " GRAPH DATA FORM FUNCTIONS "

    Private Sub SetDefaultColors(Optional ByRef NewSetsOnly As Boolean = False)

        Dim GraphObj As GraphForm = FORMGraph

        If NewSetsOnly = False Then
            If mFormUsageType = formusageEnum.formusagePumpSystemCurve And chk_PvSShowCompositeEfficiencyCurve.CheckState = CheckState.Checked Then
            End If
        End If

        GraphObj = Nothing

    End Sub

    Private Sub ApplyLabelsToGraph()

        Dim GraphObj As GraphForm = FORMGraph

        ' Only titles flagged as edited are copied, so untouched graph titles keep their current
        ' text.
        If DirtyGraphTitle Then
            If Len(TempGraphTitle) <= 80 Then
                ' Pass to graphs
                GraphObj.GraphHeader.Text = TempGraphTitle
            Else
                ' Titles are cut to their first 80 characters. For example, a 100-character title
                ' keeps characters 1 to 80.
                GraphObj.GraphHeader.Text = Microsoft.VisualBasic.Left(TempGraphTitle, 80)
            End If
        End If

        If DirtyBottomTitle Then
            If Len(TempBottomTitle) <= 80 Then
                ' Pass to graphs
                GraphObj.GraphAxisX.Title.Text = TempBottomTitle
            Else
                GraphObj.GraphAxisX.Title.Text = Microsoft.VisualBasic.Left(TempBottomTitle, 80)
            End If
        End If

        If DirtyLeftTitle Then
            If Len(TempLeftTitle) <= 80 Then
                ' Pass to graphs
                GraphObj.GraphAxisY.Title.Text = TempLeftTitle
            Else
                GraphObj.GraphAxisY.Title.Text = Microsoft.VisualBasic.Left(TempLeftTitle, 80)
            End If
        End If

        ' The right title has no dirty flag. It is applied and made visible whenever a Y2 axis
        ' exists, and is left alone otherwise.
        If GraphObj.GraphAxisY2 Is Nothing Then
            ' Pass to graphs
        Else
            If Len(TempRightTitle) <= 80 Then
                ' Pass to graphs
                GraphObj.GraphAxisY2.Title.Text = TempRightTitle
            Else
                GraphObj.GraphAxisY2.Title.Text = Microsoft.VisualBasic.Left(TempRightTitle, 80)
            End If
            GraphObj.GraphAxisY2.Title.Visibility = DefaultBoolean.True
        End If

        ' The titles made here are the graph's defaults: a title's Tag holds its text (Reset goes
        ' back to it), an axis's Tag the units part that a typed title keeps: "Flow Length (feet)"
        ' gives "(feet)".
        GraphObj.GraphHeader.Tag = GraphObj.GraphHeader.Text
        GraphObj.GraphHeader.Visibility = DefaultBoolean.True
        For Each Ax As Axis2D In {GraphObj.GraphAxisX, GraphObj.GraphAxisY, GraphObj.GraphAxisY2}
            Ax.Title.Tag = Ax.Title.Text
            Ax.Tag = If(Ax.Title.Text.Contains("("), Ax.Title.Text.Substring(Ax.Title.Text.LastIndexOf("(")), "")
            Ax.Title.Visibility = DefaultBoolean.True
        Next

        ' A profile's series, and a graph against time's (a parameter of each ticked object), are
        ' named as the default legend says; a profile's are also shown or hidden as it says.
        If DirtyLegend And (mFormUsageType = formusageEnum.formusageGraphProfile Or mFormUsageType = formusageEnum.formusageTransientXTSData) Then
            For i As Integer = 1 To Math.Min(NumSetTitles.GetUpperBound(0), GraphObj.GRA_Data.Series.Count)
                GraphObj.GRA_Data.Series(i - 1).LegendText = NumSetTitles(i)
                GraphObj.GRA_Data.Series(i - 1).Tag = NumSetTitles(i)
                If mFormUsageType = formusageEnum.formusageGraphProfile Then GraphObj.GRA_Data.Series(i - 1).Visible = NumSetTitlesVisible(i)
            Next
        End If

        ' Pass to graphs
        GraphObj.GRA_Data.Legend.Visibility = DefaultBoolean.True

        GraphObj = Nothing

        Try
        Catch ex As Exception
            Call MsgBoxtoErrorMsg(ex.ToString(), Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when at least one pump is selected and none of the selected pumps has a
    ''' PumpType above 0. An empty selection returns False.
    ''' </summary>
    Private Function PumpCurveExists() As Boolean

        Dim JctIndex As Integer
        Dim ItemIndex As Integer

        PumpCurveExists = True

        ' Index 0 reads the single-selection pump list. Every other curve type reads the checked
        ' multi-pump list.
        Select Case cmb_PvSCurveType.SelectedIndex
            Case 0
                With lst_PvSSinglePumps
                    If .SelectedIndex < 0 Then
                        PumpCurveExists = False
                    Else
                        ' The list item value is a junction tag, converted here to an index into
                        ' JctObj.
                        JctIndex = JctIndexFromTag(CInt(lst_PvSSinglePumps.Items.Item(.SelectedIndex).Value))
                        If JctObj(JctIndex).JPump.PumpType > 0 Then
                            PumpCurveExists = False
                        End If
                    End If
                End With
            Case Else
                If chklst_PvSMultiplePumps.CheckedItems.Count = 0 Then
                    PumpCurveExists = False
                Else
                    With chklst_PvSMultiplePumps
                        For ItemIndex = 0 To .Items.Count - 1
                            If .GetItemChecked(ItemIndex) Then
                                JctIndex = JctIndexFromTag(CInt(chklst_PvSMultiplePumps.Items.Item(ItemIndex).Value))
                                If JctObj(JctIndex).JPump.PumpType > 0 Then
                                    PumpCurveExists = False
                                    ' The first checked pump without a usable curve decides the
                                    ' result, so the remaining pumps are not examined.
                                    Exit Function
                                End If
                            End If
                        Next ItemIndex
                    End With
                End If
        End Select

    End Function

    ' Moved from GraphData code module when it was converted from a module to a form module (and likely should retain most of these non-event methods)
    Private Function GetPumpSpeedLocal(ByRef JctIndex As Integer, Optional ByRef ForceActualSpeed As Boolean = False) As Single
        'MEMORY LEAK ANALYSIS
        'Memory leaks observed in Site Visit and Fre Challenge data sets
        'One of the biggest problems was with the GetPumpSpeed function.  A few modifications have been made to sidestep this problem.
        'The most effective way to eliminate this problem forever is to add a FLAG to each pump to indicate if it is controlling speed or not.
        'The approach to this change might be first check to see if the pump is controlling speed, then call the GetPumpSpeed function or calculate the speed.
        'There will have to be considerable effort in making sure that the speed isn't used before it is calculated
        'The flag will be cleared when the next pump is selected
        'A count for number of pumps controlling is made in CompData.bas and passed here

        If ForceActualSpeed = True Then 'User wants the actual speed
            ' When forced, the actual speed is returned whether or not the pump controls speed.
            ' Otherwise only a controlling pump gets its actual speed and every other pump gets
            ' 1.0.
            GetPumpSpeedLocal = GetPumpSpeed(JctIndex)
        Else 'We are only evaluating speed graphs here, unless forced
            'Use pump speed of one if this pump is not controlling speed or
            'if the count of control pump is zero (no controlling pump)
            'One should never happen

            If JctObj(JctIndex).JPump.IsPumpControlling = True Then
                'This pump is a controlling pump for speed or there is an error and no pump is identified as control
                GetPumpSpeedLocal = GetPumpSpeed(JctIndex)
            Else
                'This pump is not designated as the speed controlling pump
                GetPumpSpeedLocal = 1.0!
            End If
        End If

    End Function

    Private Sub LoadPipeProfileParametersIntoList()

        Dim CurrentUnits As String
        Dim UnitsTypeNo As Integer
        Dim LoadString As String
        Dim Index As Integer

        If PipeProfileParameters Is Nothing Then LoadPipeProfileParameters()
        With cmb_ProfileParameters
            .AFTList.Clear()
            tvw_ProfileParameters.ParametersClear()
            tvw_ProfileParameters.RENVEVIADefaultParameter = 12
            For Index = 0 To NumPipeProfileParameters - 1
                LoadString = LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PipeProfileParameters(Index).Description, "", "", "", "")
                ' The item value is the index into PipeProfileParameters. The same index goes to
                ' the tree view, so both controls point at the same parameter.
                .AFTListAdd(LoadString, Index)
                'The description of PipeProfileParameters(Index) data item (Data1()) is the same as PipeOutputParams.Description in CompData
                UnitsTypeNo = PipeOutputParams(PipeProfileParameters(Index).InletPipeOutputType).UnitType
                tvw_ProfileParameters.ParametersAdd(LoadString, Index, UnitsTypeNo)
            Next
        End With

        With cmb_ProfileParametersY2
            .AFTList.Clear()
            ' The value -1 cannot collide with a parameter, because real parameters use indexes 0
            ' to NumPipeProfileParameters - 1.
            .AFTListAdd("(none)", -1)
            For Index = 0 To NumPipeProfileParameters - 1
                .AFTListAdd(LanguageObj.GetLangString(LangGroupEnum.langgroupGRAPH_INFO, PipeProfileParameters(Index).Description, "", "", "", ""), Index)
            Next
        End With

        CurrentUnits = ""
        Dim PipeUnitStrings As New Dictionary(Of Integer, String)
        ' Units are cleared before the loop so a reload does not add duplicate unit entries.
        tvw_ProfileParameters.UnitsClear()


        For Each RowWithParamUnits As DataRow In tvw_ProfileParameters.ParametersAndUnits.Tables(0).Rows
            Try
                ' Column 1 holds the parameter index. Rows with a negative index are skipped, and
                ' a row that throws is passed over so the remaining rows still get their units.
                If RowWithParamUnits(1) > -1 Then
                    UnitsTypeNo = PipeOutputParams(PipeProfileParameters(RowWithParamUnits(1)).InletPipeOutputType).UnitType
                    ' A negative unit type means the parameter has no units, so no unit entries
                    ' are added for it.
                    If UnitsTypeNo >= 0 Then
                        ' The preferred unit for this unit type decides which unit strings
                        ' LoadPipeList returns. The dictionary keys are pipe indexes.
                        CurrentUnits = ParameterData.PreferredUnits(UnitsTypeNo)
                        PipeUnitStrings = OUTPUT.LoadPipeList(PipeProfileParameters(RowWithParamUnits(1)).InletPipeOutputType, CurrentUnits)
                        'Prepare the unit list for the treeview
                        For Each PipeIndex As Integer In PipeUnitStrings.Keys
                            ' The unit type is passed so each unit entry is matched to parameters
                            ' of the same type.
                            tvw_ProfileParameters.UnitsAdd(PipeUnitStrings(PipeIndex), PipeIndex, UnitsTypeNo)
                        Next
                    Else
                        CurrentUnits = "None"
                    End If
                End If
            Catch ex As Exception
            End Try
        Next

        'Set the currently selected unit of each parameter after add all units to treeview
        tvw_ProfileParameters.CheckUnits()

        ' Maximum, minimum and steady-state views are shown only for transient XTS analysis.
        ' Design alerts are shown in every case.
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            tvw_ProfileParameters.RENVEVIAShowMaximum = True
            tvw_ProfileParameters.RENVEVIAShowMinimum = True
            tvw_ProfileParameters.RENVEVIAShowSteadyState = True
            tvw_ProfileParameters.RENVEVIAShowDesignAlerts = True
        Else
            tvw_ProfileParameters.RENVEVIAShowMaximum = False
            tvw_ProfileParameters.RENVEVIAShowMinimum = False
            tvw_ProfileParameters.RENVEVIAShowSteadyState = False
            tvw_ProfileParameters.RENVEVIAShowDesignAlerts = True
        End If

    End Sub

#End Region

End Class
