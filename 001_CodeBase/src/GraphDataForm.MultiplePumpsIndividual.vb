Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Math
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native
Imports C1.C1Report
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors

Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    Public Function DrawMultiplePumpSystemCurveOnlyPumpsIndividual(ShowOriginalCurves As Boolean, ShowCorrectedCurves As Boolean, ByRef ErrorFlag As Boolean, Optional PumpSpeed As Graph.AORPORProcessor.PumpSpeedEnum = Graph.AORPORProcessor.PumpSpeedEnum.None) As List(Of Series)

        Dim FirstFlowValue, LastFlowValue As Single
        Dim FlowIndex As Integer
        ' When looping through the points to calculate, holds the current index
        Dim BasicJctProps(GlobalMod.MaxJctIndex, 4) As Single
        Dim NumPumps As Integer
        ' Total number of pumps considered when calculating multi-pump curves
        Dim JctIndexList() As Integer
        ' array of the junction indices for the summed pumps
        Dim DensityArray() As Single
        ' density of the fluid through which the pumps are running
        Dim GravityArray() As Single
        Dim FlowArray() As Single
        Dim HeadArray() As Single
        Dim ForSystemCurveList() As Boolean
        Dim AfterMinQV() As Single
        Dim OptimalSpeedRatio() As Single
        Dim FlowCorrectionList() As Boolean
        Dim AfterImpellerEffectQ() As Single
        Dim AfterImpellerEffectV() As Single
        Dim Density() As Single
        Dim mJct As CJctPump
        Dim SpeedRatio As Single
        Dim SpeedFlow() As Single
        Dim SpeedHead() As Single
        Dim PumpSpeedArray() As Single
        Dim ExtendedProperties() As Boolean
        Dim PumpStationIndexList() As Integer
        Dim NumPointsToPlot As Integer
        Dim CalcsToPerform As Integer

        Dim FlowIncrement As Single
        Dim Result As List(Of Series) = New List(Of Series)
        Dim PumpCalcString As String
        Dim FlowUnits As String
        Dim HeadUnits As String
        Dim HeadUnitsFlag, FlowUnitsFlag As Integer

        Dim BasicCurvesToPlot As Boolean
        Dim PumpCounter As Integer
        Dim DevExpressArray() As Double
        Dim DummyNumber As Integer
        Dim ShowInEnGauge As Boolean
        Dim GraphCurveType As Integer

        On Error GoTo MayDay

        DevExpressArray = New Double(GlobalMod.MaxJctIndex) {}

        NumPumps = PumpCalcList.Count

        ' there would be no legitimate reason to get here if this were 0, so we'd rather not have to blow
        '   an error calling this routine in that case
        If NumPumps = 0 Then
            ' Exit Function here returns Nothing rather than an empty list and leaves ErrorFlag
            ' untouched, so callers must check for Nothing.
            Exit Function
        End If

        ' All per-pump arrays are used from index 1 to NumPumps and element 0 is left alone.
        ' PumpCalcList is 0-based, hence Item(FlowIndex - 1) below.
        ReDim OptimalSpeedRatio(NumPumps)
        ReDim HeadArray(NumPumps)
        ReDim JctIndexList(NumPumps)
        ReDim SpeedHead(NumPumps)
        ReDim FlowArray(NumPumps)
        ReDim SpeedFlow(NumPumps)
        ReDim GravityArray(NumPumps)
        ReDim DensityArray(NumPumps)
        ReDim AfterMinQV(NumPumps)
        ReDim PumpStationIndexList(NumPumps)
        ReDim AfterImpellerEffectQ(NumPumps)
        ReDim AfterImpellerEffectV(NumPumps)
        ReDim ForSystemCurveList(NumPumps)
        ReDim FlowCorrectionList(NumPumps)
        ReDim Density(NumPumps)
        ReDim PumpSpeedArray(NumPumps)
        ReDim ExtendedProperties(NumPumps)

        ShowInEnGauge = True

        PumpCalcString = ""


        ' Only the second entry selects combined mode. Any other index, including -1 with nothing
        ' selected, gives mode 0.
        If cmb_PvSCurveType.SelectedIndex = 1 Then GraphCurveType = 1 Else GraphCurveType = 0

        PumpCounter = 0
        For Each Item As GraphMultiPump In PumpCalcList
            PumpCounter = PumpCounter + 1
            ' The counter is incremented first, so the first pump lands in slot 1.
            JctIndexList(PumpCounter) = WORKMOD.JctIndexFromTag(Item.Tag)
            ' get the pump station index if we are going to be affected by troublesome pump station cases
            If GlobalMod.EnableMisaVoFeatures And ShowCorrectedCurves Then
                PumpStationIndexList(PumpCounter) = GetPumpStationIndex(JctIndexList(PumpCounter))
            End If

            If ShowInEnGauge Then
                If Len(PumpCalcString) = 0 Then
                    PumpCalcString = "Pumps included in curve:"
                End If
                PumpCalcString = PumpCalcString & vbTab & JctObj(JctIndexList(PumpCounter)).NumberAndName(True, 1, True)
            End If


        Next

        ' Determine if pump curves exist
        BasicCurvesToPlot = PumpCurveExists()

        ' Determine which units to calculate the points in.
        FlowUnits = cmb_PvSXUnits.Text
        HeadUnits = cmb_PvSYUnits.Text
        ' Both flags are fixed at 1, so the unit blocks below take their Case 1 branches.
        FlowUnitsFlag = 1
        HeadUnitsFlag = 1

        ' This is the number of intervals, not points. For example, 21 points over 0 to 100 gives
        ' 20 steps of 5.
        NumPointsToPlot = CommonNumbers.CInteger(cmb_PvSDataPoints.Text, False) - 1
        CalcsToPerform = NumPointsToPlot

        For FlowIndex = 1 To NumPumps

            ' Density is taken in the pump's first connected pipe.
            Density(FlowIndex) = SOLVMOD2.DensityStaticInPipe(JctObj(JctIndexList(FlowIndex)).PipeIndex(1), 2, -1.0E+20)
            ' This factor divides head in the feet branch and multiplies it in the pressure
            ' branch, so the two head arrays stay consistent per pump.
            GravityArray(FlowIndex) = Density(FlowIndex) * COMPDATA.SystemData.Gravity * 0.0069444438888889

            ' what will the speed be that the pump is running?
            PumpSpeedArray(FlowIndex) = GetPumpSpeedLocal(JctIndexList(FlowIndex), False)
            ' The pump's share of the flow: 1/N when the pumps share the range, all of it otherwise.
            If GraphCurveType = 1 Then AfterMinQV(FlowIndex) = 1 / NumPumps Else AfterMinQV(FlowIndex) = 1
        Next


        Select Case GraphCurveType
            Case 1
                ' In combined mode the entered range is shared evenly. For example, 0 to 300 with
                ' 3 pumps gives each pump 0 to 100.
                FirstFlowValue = CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False) / NumPumps
                LastFlowValue = CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False) / NumPumps

            Case 0
                FirstFlowValue = CommonNumbers.CSingle(txt_PvSFlowStart.Text, False, False)
                LastFlowValue = CommonNumbers.CSingle(txt_PvSFlowEnd.Text, False, False)

        End Select

        ' Determine the flow step for this curve
        FlowIncrement = (LastFlowValue - FirstFlowValue) / NumPointsToPlot

        ' FlowIncrement is not recomputed, so points keep the original spacing. For example, 0 to
        ' 100 with 20 steps starts at 5.
        If FirstFlowValue = 0 And Not (GlobalMod.EnableMisaVoFeatures) Then
            ' In this case, to avoid plotting a single horizontal line, we automatically create a curve
            ' for the step value and above. Otherwise this could result in confusing behavior.
            FirstFlowValue = FlowIncrement
        End If


        For FlowIndex = 1 To NumPumps

            mJct = JctObj(JctIndexList(FlowIndex)).JPump
            ' Set the units to be used.
            Select Case FlowUnitsFlag
                Case 0
                    FlowArray(FlowIndex) = Convert_To_CFS(cmb_PvSXUnits.Text) * Density(FlowIndex)
                Case 1
                    FlowArray(FlowIndex) = Convert_To_lbm_s(cmb_PvSXUnits.Text)
            End Select

            ' Set the height units to be used.
            Select Case HeadUnitsFlag
                Case 0
                    HeadArray(FlowIndex) = Convert_From_Feet(cmb_PvSYUnits.Text) / GravityArray(FlowIndex)
                    SpeedHead(FlowIndex) = Convert_From_Feet(cmb_PvSYUnits.Text)
                Case 1
                    ' In this branch HeadArray holds the pressure factor and SpeedHead holds that
                    ' factor times the gravity term, which is the inverse of Case 0.
                    HeadArray(FlowIndex) = UNITS.ConvertPressure(1.0, "", cmb_PvSYUnits.Text, -1)
                    SpeedHead(FlowIndex) = UNITS.ConvertPressure(1.0, "", cmb_PvSYUnits.Text, -1) * GravityArray(FlowIndex)
            End Select

            mJct = Nothing
        Next

        For FlowIndex = 1 To NumPumps


            ' which pump speed ratio
            SpeedRatio = GetPumpSpeedLocal(JctIndexList(FlowIndex), False)


            ' For now, turn off all curves to draw, then activate those for which
            '   it has been decided that alternate flow values can be calculated.
            ExtendedProperties(FlowIndex) = False
            ForSystemCurveList(FlowIndex) = False
            FlowCorrectionList(FlowIndex) = False

            Select Case PumpSpeed
                Case Graph.AORPORProcessor.PumpSpeedEnum.FullSpeed
                    ' at full speed
                    PumpSpeedArray(FlowIndex) = 1
                    ' A full-speed curve is flagged only when the pump is not already at full
                    ' speed.
                    If SpeedRatio <> 1 And PumpCalcList.Item(FlowIndex - 1).showFull = True Then
                        ForSystemCurveList(FlowIndex) = True
                    End If

                    ' PumpData is read by plot position (1 to NumPumps), not by junction index, so
                    ' it must be filled in the same order as PumpCalcList. Flow scales linearly
                    ' with speed: a pump running at 0.8 has its end-of-curve flow scaled by 1 /
                    ' 0.8 to reach full speed.
                    SpeedFlow(FlowIndex) = PumpData(FlowIndex).FlowEndOfCurve / AfterMinQV(FlowIndex) * PumpSpeedArray(FlowIndex) / SpeedRatio


                Case Graph.AORPORProcessor.PumpSpeedEnum.MinSpeed
                    ' at minimum speed
                    If JctObj(JctIndexList(FlowIndex)).JPump.MinPumpSpeed > 0 And JctObj(JctIndexList(FlowIndex)).JPump.MinPumpSpeed < 1 And PumpCalcList.Item(FlowIndex - 1).ShowMin Then
                        PumpSpeedArray(FlowIndex) = JctObj(JctIndexList(FlowIndex)).JPump.MinPumpSpeed
                        ForSystemCurveList(FlowIndex) = True
                    Else
                        PumpSpeedArray(FlowIndex) = 1
                    End If
                    SpeedFlow(FlowIndex) = PumpData(FlowIndex).FlowEndOfCurve / AfterMinQV(FlowIndex) * PumpSpeedArray(FlowIndex) / SpeedRatio

                Case Else
                    PumpSpeedArray(FlowIndex) = SpeedRatio
                    If PumpCalcList.Item(FlowIndex - 1).showCatalog = True Then
                        ForSystemCurveList(FlowIndex) = True
                    End If
                    If PumpCalcList.Item(FlowIndex - 1).showCorrected = True Then
                        FlowCorrectionList(FlowIndex) = True
                    End If

                    ' At the running speed no speed scaling is applied.
                    SpeedFlow(FlowIndex) = PumpData(FlowIndex).FlowEndOfCurve / AfterMinQV(FlowIndex)
            End Select

        Next

        ' Determine how many calcs to perform
        CalcsToPerform = NumPointsToPlot

        If EnableMisaVoFeatures Then
            ' correct to the system maximum required to plot the full curve of the full speed pump over the same flow range
            For FlowIndex = 1 To NumPumps
                ' Pumps with zero or negative limit flow do not extend the range.
                If SpeedFlow(FlowIndex) > 0 Then
                    ' we just take the highest possible value and recalculate
                    Select Case GraphCurveType
                        Case 1
                            ' In combined mode FlowIncrement came from the per-pump range, so it
                            ' is multiplied by NumPumps here. For example, SpeedFlow 120, start 0,
                            ' increment 5 and 3 pumps give CInt(120 / 15 + 1) = 9 points.
                            DummyNumber = CInt((SpeedFlow(FlowIndex) - FirstFlowValue) / (FlowIncrement * NumPumps) + 1)
                        Case 0
                            ' For example, SpeedFlow 120, start 0 and increment 5 give 25 points,
                            ' which raises CalcsToPerform if it was 20.
                            DummyNumber = CInt((SpeedFlow(FlowIndex) - FirstFlowValue) / FlowIncrement + 1)
                    End Select
                    ' CalcsToPerform only grows, so it never drops below the count the user asked
                    ' for.
                    If DummyNumber > CalcsToPerform Then CalcsToPerform = DummyNumber
                End If
            Next
        End If

        ' With no basic pump curves available, the form switches to system-curve usage.
        If Not BasicCurvesToPlot Then
            mFormUsageType = formusageEnum.formusageGraphSystemCurve
        End If

        ' Tell the user that the calcs have completed.
        Graph.FormGraphCancel.DisplayStatus("", True)
        Return Result


        ' in the event of some problem, this serves as the bypass point
L0:
        ' reset the message box back to a blank state
        Call Graph.FormGraphCancel.DisplayStatus("", True)

        ErrorFlag = True

        Return Result

MayDay:
        ' if there were an error
        ErrorFlag = True

        MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)

        ' Resume clears the error state and continues at L0, which resets the status display and
        ' returns with ErrorFlag set.
        Resume L0

    End Function

    Function DrawMultiplePumpSystemCurveOnlyEfficiency(ByRef ErrorFlag As Boolean) As List(Of Series)
        Dim Result As List(Of Series) = New List(Of Series)

        Return Result
    End Function

    Private Sub UpdateSystemJctFlowData()
        ' This function simply updates the flow data for all selected junctions that are in SystemJctData.
        Dim I As Integer
        Dim Flow As Single
        ' Holds the updated flow values.
        Dim JctIndex As Integer
        ' Holds the index for a particular junction
        Dim Units As String
        Dim FlowValues() As Double
        ' Holds the array of all flow values.
        ReDim FlowValues(MaxJctIndex)

        ' Update each Junction in the Sys JctInfo array.
        For I = 1 To NumSystemJcts
            JctIndex = WORKMOD.JctIndexFromTag(CInt(SystemJctData(I).Number))

            ' The same unit choice applies to every junction. When nothing is selected, the
            ' preferred flow units are used.
            If cmb_SystemXUnits.SelectedIndex >= 0 Then
                Units = cmb_SystemXUnits.Text
            Else
                Units = ParameterData.PreferredUnits(5)
            End If
            ' FlowValues is indexed by junction index, so only the slot for this junction is read
            ' back.
            GetJctOutputVars(FlowValues, 29, Units, JctIndex, True, -1, False, 3)
            Flow = CSng(FlowValues(JctIndex))
            SystemJctData(I).Flow = CommonNumbers.FormattedNumber(Flow, Flow, Flow, 6)
            SystemJctData(I).FlowUnits = Units
            ' The list text is rebuilt on each refresh so it shows the latest flow and units, for
            ' example "12  P1  (150 gal/min)".
            SystemJctData(I).ListString = SystemJctData(I).Number & "  " & SystemJctData(I).JctName & "  (" & SystemJctData(I).Flow & " " & SystemJctData(I).FlowUnits & ")"
        Next I
    End Sub


End Class
