' Fills the control-valve checklist on the pump-versus-system graph page and draws one pump's
' curve against its system curve. SetupControlValveData picks the qualifying valves, sorts them
' into CVData, and calls UpdateControlValveFlowData to attach each valve's flow and list text.
' ListString is only built there, so it must run before UpdateControlValveListBox shows the
' entries. DrawSinglePumpSystemCurve snapshots the chosen pump and the listed valves, applies the
' check marks to the live junctions and solves the model once per flow point. It then copies the
' snapshots back and solves again. Option Compare Text makes string tests such as the "none" unit
' checks case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On
Imports DevExpress.XtraCharts
Imports DevExpress.Utils
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports CodeBase.MathR
Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Brings lst in line with newlist, whose keys are item values and whose strings are display
    ''' names, while keeping check marks by value. Existing items are renamed in place, missing keys
    ''' are appended, and items whose value is no longer a key are deleted. Checks are then cleared
    ''' and reapplied only to old checked values still present. Example: checked {3,7} with newlist
    ''' keys {3,5} gives items 3 and 5, with only 3 checked.
    ''' </summary>
    Sub UpdateRENVEVIACheckedListBox(ByVal lst As AFTCheckedListBox, ByVal newlist As SortedDictionary(Of Integer, String))
        Dim idx As Integer
        Dim oldchkd As New List(Of Integer)
        ' Checks are recorded by value before any edit, since renames, deletes and BindEnd can
        ' shift positions.
        For Each li As AFTListItem In lst.CheckedItems
            oldchkd.Add(li.Value)
        Next
        Dim oldkeys As New List(Of Integer)
        Dim newkeys As New List(Of Integer)
        For Each key As Integer In newlist.Keys 'iterate all zone devices
            idx = lst.AFTListGetIndex(key)
            'If device name already exists in device list, then change the name
            If idx > -1 Then
                lst.AFTListChangeNameText(idx, (newlist(key)))
            Else
                'if the name does not exist in the list then add it
                lst.AFTListAdd(newlist(key), key)
            End If
        Next
        'Remove extra devices from list (those that no longer occur in zone)
        For idx = 0 To lst.Items.Count - 1
            If newlist.ContainsKey(lst.Items(idx).value) = False Then oldkeys.Add(lst.Items(idx).value)
        Next
        ' Deletion waits until the scan is done, so the index loop over Items never sees the
        ' collection shrink under it.
        For Each key As Integer In oldkeys
            lst.AFTDeleteItem(key)
        Next
        lst.BindEnd()
        'clear all checks
        For idx = 0 To lst.Items.Count - 1
            ' Clearing before reapplying means only values in oldchkd end up checked, whatever
            ' positions the add and delete steps left.
            lst.SetItemChecked(idx, False)
        Next

        'reset all previously checked values
        For Each chkval As Integer In oldchkd
            ' Each value is looked up again because positions may have moved; values deleted above
            ' give -1 and stay unchecked.
            idx = lst.AFTListGetIndex(chkval)
            If idx > -1 Then lst.SetItemChecked(idx, True)
        Next
    End Sub
    ''' <summary>
    ''' Fills chklst_PvSControlValves from CVData entries 1 to NumCVsThatControl and checks each
    ''' added entry, leaving nothing selected. The two valve panels are enabled only when the list
    ''' has items. The valve-state-changes option also needs a nonzero count at index 10 or 21 of
    ''' NumberOfComponentTypes.
    ''' </summary>
    Private Sub UpdateControlValveListBox()
        Dim idx As Integer
        ' The earlier LoadFlag is restored rather than cleared, so a call made while the form is
        ' loading leaves the flag set.
        Dim WasLoading As Boolean = LoadFlag

        ' While the list is rebuilt its SelectedIndexChanged does not validate the form again.
        LoadFlag = True
        With chklst_PvSControlValves
            .BindStart()
            For idx = 1 To NumCVsThatControl
                .AFTListAdd(CVData(idx).ListString, CVData(idx).Number)
            Next idx
            .BindEnd()

            ' Checking is a separate pass after BindEnd, locating each entry by its ListString.
            For idx = 1 To NumCVsThatControl
                .SetItemChecked(.AFTListGetIndex(CVData(idx).ListString), True)
            Next idx
            .SelectedItems.Clear()
            .SelectedIndex = -1
        End With
        LoadFlag = WasLoading

        If chklst_PvSControlValves.Items.Count = 0 Then
            pnl_PVSControlValves.Enabled = False
            pnl_PvSControlValvesDDLeft.Enabled = False
        Else
            pnl_PVSControlValves.Enabled = True
            pnl_PvSControlValvesDDLeft.Enabled = True
        End If

        'oneway valves and control valves only
        If NumberOfComponentTypes Is Nothing Then Exit Sub
        ' This is reached only when NumberOfComponentTypes exists; otherwise the two valve-state
        ' controls keep whatever state they had.
        If (NumberOfComponentTypes(10) > 0 Or NumberOfComponentTypes(21) > 0) And chklst_PvSControlValves.Items.Count > 0 Then
            chk_PvSValveStateChanges.Enabled = True
            lbl_PvSValveStateChanges.Enabled = True
        Else
            chk_PvSValveStateChanges.Enabled = False
            lbl_PvSValveStateChanges.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Scans the first NumberOfComponentTypes(9) entries of JctControlValve and keeps those that
    ''' pass the test below. It sorts their tags and stores tag and name in CVData from index 1.
    ''' NumCVsThatControl is reset first, so an early exit leaves an empty valve list for
    ''' UpdateControlValveListBox.
    ''' </summary>
    Public Sub SetupControlValveData()
        Dim i As CJctCommon
        Dim idx As Integer
        Dim JTag() As Integer

        NumCVsThatControl = 0

        If NumberOfComponentTypes(9) = 0 Then Exit Sub

        ' Both arrays are sized for every type-9 junction and used from index 1; only the first
        ' NumCVsThatControl slots get filled.
        ReDim CVData(NumberOfComponentTypes(9))
        ReDim JTag(NumberOfComponentTypes(9))

        For idx = 1 To NumberOfComponentTypes(9)
            With JctControlValve(idx)
                ' A valve qualifies only when its ValveType is not 3, JctClosedBy is empty and
                ' SpecialCondition is 0. Example: three valves, one with ValveType 3, gives
                ' NumCVsThatControl = 2.
                If Not (.JControlValve.ValveType = 3) And Len(.JctClosedBy) = 0 And .SpecialCondition = 0 Then
                    NumCVsThatControl = NumCVsThatControl + 1
                    JTag(NumCVsThatControl) = .Number
                End If
            End With
        Next idx

        'SORT Array if more than one control valve falls into sorting criteria

        If NumCVsThatControl = 0 Then Exit Sub

        ' Trimming to the count drops the unfilled tail slots, so only qualifying tags take part
        ' in the sort.
        ReDim Preserve JTag(NumCVsThatControl)
        Sort_Integer_Array(JTag, NumCVsThatControl)

        For idx = 1 To NumCVsThatControl
            i = JctObj(JctIndexFromTag(JTag(idx)))
            ' Number is kept as text; JctIndexFromTag later receives it back through the implicit
            ' conversion that Option Strict Off allows.
            CVData(idx).Number = ToSTR(JTag(idx))
            CVData(idx).JctName = i.Name
        Next
        UpdateControlValveFlowData()
    End Sub

    ''' <summary>
    ''' For each CVData entry, reads one output value per junction into T and keeps the value at
    ''' that valve's junction index as its flow. Units follow cmb_SystemXUnits when it has a
    ''' selection, otherwise PreferredUnits(5). The formatted result is joined into ListString.
    ''' </summary>
    Private Sub UpdateControlValveFlowData()

        Dim idx As Integer
        Dim T() As Double
        ' T is sized to MaxJctIndex so GetJctOutputVars can write at any junction index; reading
        ' at Jctx picks this valve's value.
        ReDim T(MaxJctIndex)
        Dim JctCV As CJctControlValve
        Dim Jctx As Integer
        Dim CVFlowUnits As String
        Dim CVFlow As Single

        For idx = 1 To NumCVsThatControl
            Jctx = JctIndexFromTag(CVData(idx).Number)
            JctCV = JctObj(Jctx).JControlValve
            If cmb_SystemXUnits.SelectedIndex >= 0 Then
                CVFlowUnits = cmb_SystemXUnits.Text
            Else
                CVFlowUnits = ParameterData.PreferredUnits(5)
            End If
            GetJctOutputVars(T, 29, CVFlowUnits, Jctx, True, -1, False, 3)
            CVFlow = T(Jctx)

            CVData(idx).Flow = FormattedNumber(CVFlow, CVFlow, CVFlow, 6)
            CVData(idx).FlowUnits = CVFlowUnits
            ' Example: Number "12", JctName "CV", Flow "3.5" and units "U" give "12  CV  (3.5 U)",
            ' with two spaces between the parts.
            CVData(idx).ListString = CVData(idx).Number & "  " & CVData(idx).JctName & "  (" & CVData(idx).Flow & " " & CVData(idx).FlowUnits & ")"
            JctCV = Nothing
        Next idx

    End Sub

    ''' <summary>
    ''' Plots the selected pump against the system for flows spread evenly between the start and end
    ''' boxes, and sets ErrorFlag on cancel or error. When PumpCurveExists, a first series, with the
    ''' pump number as its legend, comes from CompressorDP at each flow without solving and stops at
    ''' runout. The "SYSTEM" series forces the pump to PumpType 2 with each flow as its design flow,
    ''' applies the valve checks, solves, and plots the negated pump output. Pump and valve
    ''' snapshots are copied back and the model re-solved on both the normal and the cancel/error
    ''' path.
    ''' </summary>
    Private Sub DrawSinglePumpSystemCurve(ByRef ErrorFlag As Boolean)
        Dim JctIdxSelectedPump As Integer
        Dim idx As Integer
        Dim jctx As Integer
        Dim PumpFlowUnits As String
        Dim PumpHeadUnits As String
        Dim PumpFlow As Single
        Dim PumpFlowPipeUnits As Single
        Dim PumpHeadSystemUnits As Single
        Dim PressureGain As Single
        Dim SystemCurve As Series
        Dim SystemDP As Single
        Dim PipeDP As Single
        Dim TargetFlow1 As Single
        Dim TargetFlow2 As Single
        Dim PointsToPlot As Integer
        Dim IncPoints As Single
        Dim CurrentFlow As Single
        Dim CurrentHead As Single
        Dim PlotHead As Single
        Dim DataPts As Integer
        Dim ScenarioName As String
        Dim WaitMessage As String
        Dim IdxIsPump As Integer
        Dim MaxPumpSpeed As Single
        Dim AddHourPoint As Integer
        Dim AtRunout As Boolean
        Dim FlowDP As Double
        Dim TotalFlow As Single
        Dim XUnitEnum As Integer
        Dim SystemConstant() As Single
        Dim PumpExists As Boolean
        Dim MaxHead As Single
        Dim MaxFlow As Single
        Dim HeadAtMaxFlow As Single
        Dim SysCurveFlow As Single
        Dim SysCurveHead As Single
        Dim SystemPlot As Series
        Dim PressureGradient As Single
        Dim yData As Double()
        ReDim yData(MaxJctIndex)   'MaxJctIndex added based on SWF-763; 
        ReDim SystemConstant(4)
        Dim DatPts As Integer
        Dim JIdx As Integer
        Dim CurrentPumpDensity As Single
        Dim JctHouseKeeping As CJctCommon
        Dim PumpConfig As CPumpConfiguration
        Dim AllControlValvesOpen As CJctCommon()

        ' Any runtime error jumps to ErrorHandler, which reports it and resumes at L2 to restore
        ' state, so errors are not raised to the caller.
        On Error GoTo ErrorHandler

        ' Slot 0 stays unused; slot idx holds the copy for AFTList(idx - 1).
        If (chklst_PvSControlValves.AFTList.Count > 0) Then ReDim AllControlValvesOpen(chklst_PvSControlValves.AFTList.Count) 'using a non zero based array 

        AddHourPoint = 0
        PumpExists = PumpCurveExists()
        ' Curve type 0 uses the selected single-pump entry; any other type takes the first checked
        ' multi-pump entry. With nothing selected the lookup raises, and control passes through
        ' ErrorHandler to L2.
        If cmb_PvSCurveType.SelectedIndex = 0 Then
            JctIdxSelectedPump = JctIndexFromTag(CInt(lst_PvSSinglePumps.Items(lst_PvSSinglePumps.SelectedIndex).Value))
        Else
            JctIdxSelectedPump = JctIndexFromTag(CInt(chklst_PvSMultiplePumps.CheckedItems(0).Value))
        End If
        ' A temporary copy of the pump, taken before PumpType and DesignFlowHead are changed below
        ' and copied back at the end, so the live pump returns to its state at this point.
        JctHouseKeeping = New CJctCommon()
        With JctHouseKeeping
            .InitializeJctType(17)
            .ThisIsATempObj = True
            .CopyMeFrom(JctObj(JctIdxSelectedPump), 5)
        End With
        PumpConfig = New CPumpConfiguration()
        PumpConfig = JctHouseKeeping.JPump.PumpConfig(JctHouseKeeping.JPump.CurrentConfig)
        'find open and closed valve states
        For idx = 1 To chklst_PvSControlValves.AFTList.Count
            With chklst_PvSControlValves
                jctx = JctIndexFromTag(chklst_PvSControlValves.AFTList(idx - 1).Value)
                ' Each listed valve is copied before the check marks change its ClosedType and
                ' SpecialCondition.
                AllControlValvesOpen(idx) = New CJctCommon()
                AllControlValvesOpen(idx).InitializeJctType(9)
                AllControlValvesOpen(idx).ThisIsATempObj = True
                AllControlValvesOpen(idx).CopyMeFrom(JctObj(jctx), 5)
            End With
        Next

        PumpHeadUnits = cmb_PvSYUnits.Text
        PumpFlowUnits = cmb_PvSXUnits.Text
        XUnitEnum = UnitsVariable.FluidFlow
        ' PointsToPlot is fixed at 1 here, so the lbm/s branches of the conversions below are the
        ' ones taken.
        PointsToPlot = CType(1, Integer)

        MaxPumpSpeed = GetPumpSpeedLocal(JctIdxSelectedPump, False)

        ' DatPts is the number of intervals, one less than the chosen point count. Example: 11
        ' points from 0 to 100 give DatPts 10 and IncPoints 10. The zero start then becomes 10, so
        ' the loops plot 10, 19, 28 … 100.
        DatPts = CInteger(cmb_PvSDataPoints.Text, False) - 1
        TargetFlow1 = CSingle(txt_PvSFlowStart.Text, False, False)
        TargetFlow2 = CSingle(txt_PvSFlowEnd.Text, False, False)
        IncPoints = CType((TargetFlow2 - TargetFlow1) / DatPts, Single)

        If TargetFlow1 = 0 Then TargetFlow1 = IncPoints

        With JctHouseKeeping.JPump
            ' Density is taken from the pipe at PipeIndex(1) of the pump junction and feeds the
            ' density-based conversions and CompressorDP.
            CurrentPumpDensity = DensityStaticInPipe(JctObj(JctIdxSelectedPump).PipeIndex(1), 2, -1.0E+20)
            PumpFlow = 0.0#
            PressureGain = 0.0#

            ' Under Option Compare Text this test also matches "None" or "NONE"; such units give a
            ' factor of 0.
            If CStr(.FlowUnits) = "none" Then
                PumpFlowPipeUnits = 0.0#
            Else
                ' FlowType chooses whether the pump's FlowUnits convert through the CFS or the
                ' lbm/s routine. With PointsToPlot 1, the CFS case divides by density to reach the
                ' mass-flow X units.
                Select Case .FlowType
                    Case 0
                        Select Case PointsToPlot
                            Case 0
                                PumpFlowPipeUnits = Convert_From_CFS(.FlowUnits) * Convert_To_CFS(cmb_PvSXUnits.Text)
                            Case 1
                                PumpFlowPipeUnits = Convert_From_CFS(.FlowUnits) * (Convert_To_lbm_s(cmb_PvSXUnits.Text) / CurrentPumpDensity)
                        End Select
                    Case 1
                        Select Case PointsToPlot
                            Case 0
                                PumpFlowPipeUnits = Convert_from_lbm_s(.FlowUnits) * (Convert_To_CFS(cmb_PvSXUnits.Text) * CurrentPumpDensity)
                            Case 1
                                PumpFlowPipeUnits = Convert_from_lbm_s(.FlowUnits) * Convert_To_lbm_s(cmb_PvSXUnits.Text)
                        End Select
                End Select
            End If

            If CStr(.PressureUnits) = "none" Then
                PumpHeadSystemUnits = 0.0#
            Else
                PumpHeadSystemUnits = ConvertPressure(1, .PressureUnits, cmb_PvSYUnits.Text, -1)
            End If
        End With

        'setup values used for plotting pipe flow on x-axis
        Select Case PointsToPlot
            Case 0
                ' TotalFlow turns an X-axis flow into the FlowDP value passed to CompressorDP.
                TotalFlow = Convert_To_CFS(cmb_PvSXUnits.Text) * CurrentPumpDensity
            Case 1
                TotalFlow = Convert_To_lbm_s(cmb_PvSXUnits.Text)
        End Select

        'setup values used for plotting Headloss on y-axis
        PressureGradient = ConvertPressure(1, "", cmb_PvSYUnits.Text, -1)

        ' PressureGradient scales each CompressorDP result into the selected Y units for both
        ' series.
        If PumpExists Then 'compressor vs. system curve
            ' Runout flow in X units is scaled by the pump's own Speed when that is not 1,
            ' otherwise by MaxPumpSpeed. Example: RunoutFlow 50, factor 1 and Speed 0.8 give
            ' PumpFlow 40.
            PumpFlow = PumpConfig.RunoutFlow / PumpFlowPipeUnits * MaxPumpSpeed
            If (JctObj(JctIdxSelectedPump).JPump.Speed <> 1) Then
                PumpFlow = PumpConfig.RunoutFlow / PumpFlowPipeUnits * JctObj(JctIdxSelectedPump).JPump.Speed
            Else
                PumpFlow = PumpConfig.RunoutFlow / PumpFlowPipeUnits * MaxPumpSpeed
            End If
            AtRunout = False
            Maxhead = 0
            'Determine Max and Min Flows and Heads while plotting the system curve
            SystemCurve = FORMGraph.GraphSeriesSwiftNew()
            ' The first flow reaching PumpFlow is clamped to it once (AtRunout), and later points
            ' repeat the pair (MaxFlow, HeadAtMaxFlow), so the curve ends flat at runout. Example:
            ' PumpFlow 50 with flows 10, 19 … plots 46 normally, plots 55 as 50, then repeats (50,
            ' head at 50).
            For DataPts = 1 To DatPts + 1
                CurrentFlow = CSng(((DataPts - 1) / DatPts * (TargetFlow2 - TargetFlow1) + TargetFlow1))

                ' If the flow is greater than the runout flow just use the run out flow to get maximum head.  Then use the NEW flow for plot values.
                If (CurrentFlow >= PumpFlow) And (PumpFlow > 0) And (AtRunout = False) Then
                    CurrentFlow = PumpFlow
                    AtRunout = True
                End If

                FlowDP = CurrentFlow * TotalFlow
                SystemDP = CSng(CompressorDP(JctIdxSelectedPump, FlowDP, True, MaxPumpSpeed * 100, False, False, CurrentPumpDensity) * PressureGradient)
                ' Negative pressure drops are floored at 0 before Maxhead is updated.
                If SystemDP < 0 Then SystemDP = 0
                Maxhead = CSng(Maximum(SystemDP, Maxhead)) 'holds the Max head as generated in the system curve

                If CurrentFlow <= PumpFlow Or PumpFlow <= 0 Then
                    SysCurveHead = SystemDP
                    SysCurveFlow = CurrentFlow
                    MaxFlow = CurrentFlow
                    HeadAtMaxFlow = SystemDP
                Else
                    SysCurveHead = HeadAtMaxFlow
                    SysCurveFlow = MaxFlow
                End If

                FORMGraph.GraphSeriesAddPoint(SystemCurve, SysCurveFlow, SysCurveHead, True)
            Next DataPts

            FORMGraph.GRA_Data.Series.Add(SystemCurve)
            SystemCurve.LegendText = CStr(JctObj(JctIdxSelectedPump).Number)
        End If

        'save system constant for later reset
        For IdxIsPump = 0 To 4
            ' SystemConstant holds the pump's JctConstant slots 0–4. They are put back before each
            ' CompressorDP call in the solver loop, where PumpType is switched to 0 and then back
            ' to 2.
            SystemConstant(IdxIsPump) = JctConstant(JctIdxSelectedPump, IdxIsPump)
        Next

        With JctObj(JctIdxSelectedPump).JPump
            ' With PumpType 2 and DesignFlowHeadUnits in X units, each point below imposes its
            ' flow on the pump through DesignFlowHead; the snapshot undoes both afterwards.
            .PumpType = 2
            .DesignFlowHeadUnits = PumpFlowUnits
        End With

        ' GetItemChecked and AFTList share the same index here. Checked valves get ClosedType
        ' 0 and SpecialCondition 2, unchecked ones ClosedType 2 and SpecialCondition 0.
        For IdxIsPump = 0 To chklst_PvSControlValves.AFTList.Count - 1
            With chklst_PvSControlValves
                jctx = JctIndexFromTag(chklst_PvSControlValves.AFTList(IdxIsPump).Value)
                If .GetItemChecked(IdxIsPump) Then
                    With JctObj(jctx)
                        .JControlValve.ClosedType = 0
                        .SpecialCondition = 2
                    End With
                Else
                    With JctObj(jctx)
                        .JControlValve.ClosedType = 2
                        .SpecialCondition = 0
                    End With
                End If
            End With
        Next

        'Management notification, this could take a while
        WaitMessage = "Please wait. Generating compressor/fan curve vs. system curve. "
        ' The status form's cancel flag is polled once per point in the loop below.
        FormGraphCancel.DisplayStatus(WaitMessage, True)

        SystemPlot = FORMGraph.GraphSeriesSwiftNew()

        For DataPts = 1 To DatPts + 1
            CurrentFlow = CSng((DataPts - 1) / DatPts * (TargetFlow2 - TargetFlow1) + TargetFlow1)
            ' Parallel pumps share the flow: 100 with NumberParallelPumps 2 sets DesignFlowHead to
            ' 50.
            JctObj(JctIdxSelectedPump).JPump.DesignFlowHead = CurrentFlow / JctObj(JctIdxSelectedPump).JPump.NumberParallelPumps
            ScenarioName = " Compressor/Fan vs. System Curve, Plot Point # = " & ToSTR(DataPts) & ", Flow = " & ToSTR(CurrentFlow) & " " & cmb_PvSXUnits.Text

            'Management notification, this could take a while
            FormGraphCancel.DisplayStatus(WaitMessage & " Point " & ToSTR(DataPts) & " of " & ToSTR(DatPts + 1) & ", Flow = " & ToSTR(CurrentFlow) & " " & cmb_PvSXUnits.Text, True)

            ' DoEvents lets the status form process a Cancel click before the next solve; a cancel
            ' jumps to L2 for the restore.
            Application.DoEvents()
            If FormGraphCancel.DisplayStatusCancel Then
                ErrorFlag = True
                GoTo L2
            End If

            ' A solver failure sets ErrorFlag and leaves the loop; the points plotted so far are
            ' kept and the normal restore runs.
            RunSolver(runsolverEnum.runsolverGraph, ErrorFlag, ScenarioName)
            If ErrorFlag Then Exit For

            If ErrorFlag = False Then
                Select Case XUnitEnum
                    Case UnitsVariable.FluidFlow
                        ' XUnitEnum is set to FluidFlow above, so output variable 6 is read in the
                        ' Y units, one value per junction index.
                        GetJctOutputVars(yData, 6, PumpHeadUnits, JctIdxSelectedPump, True, -1, False, 3)
                    Case Else
                        GetJctOutputVars(yData, 11, PumpHeadUnits, JctIdxSelectedPump, True, -1, False, 3)
                End Select
                ' The pump's output value is negated, and the plotted pair is (CurrentFlow, that
                ' value).
                PipeDP = CSng(-(yData(JctIdxSelectedPump)))
                With FORMGraph
                    PlotHead = PipeDP
                    CurrentHead = CurrentFlow
                    If PipeDP > Maxhead * 1.25 And PumpExists Then 'if a compressor just keep the values that are from the plot from origin
                    End If
                    FORMGraph.GraphSeriesAddPoint(SystemPlot, CurrentHead, PlotHead, True)
                    ' When a compressor base density is set, the saved constants and PumpType 0
                    ' are restored just for one CompressorDP call at this flow. AtRunout carries
                    ' over from the first series, so the clamp here fires only if that series
                    ' never reached runout.
                    If PumpExists And (JctObj(JctIdxSelectedPump).JPump.CompressorBaseDensity > 0) Then
                        If (CurrentFlow >= PumpFlow) And (PumpFlow > 0) And (AtRunout = False) Then
                            CurrentFlow = PumpFlow
                            AtRunout = True
                        End If

                        'get original system constant
                        For IdxIsPump = 0 To 4
                            JctConstant(JctIdxSelectedPump, IdxIsPump) = SystemConstant(IdxIsPump)
                        Next
                        JctObj(JctIdxSelectedPump).JPump.PumpType = 0
                        FlowDP = CurrentFlow * TotalFlow
                        SystemDP = CSng(CompressorDP(JctIdxSelectedPump, FlowDP, True, MaxPumpSpeed * 100, False, False, -1) * PressureGradient)
                        JctObj(JctIdxSelectedPump).JPump.PumpType = 2 'to set system constant

                        Maxhead = CSng(Maximum(SystemDP, Maxhead))
                        If SystemDP < 0 Then SystemDP = 0
                        If CurrentFlow <= PumpFlow Or PumpFlow <= 0 Then
                            PlotHead = SystemDP
                        End If
                    End If
                End With
            End If    'error flag = false
        Next DataPts

        ' The series is added after the loop, so a cancel leaves no SYSTEM series, while a solver
        ' error adds the points solved so far.
        FORMGraph.GRA_Data.Series.Add(SystemPlot)
        SystemPlot.LegendText = "SYSTEM"

        'reset all settings to begining po
        FormGraphCancel.DisplayStatus("", True)

        ' The pump and valves are restored before the empty-scenario solve, so that solve and
        ' SortOutputByTag reflect the original model.
        JctObj(JctIdxSelectedPump).CopyMeFrom(JctHouseKeeping, 5)
        JctHouseKeeping = Nothing
        PumpConfig = Nothing

        With chklst_PvSControlValves
            For JIdx = 0 To .AFTList.Count - 1
                jctx = JctIndexFromTag(chklst_PvSControlValves.AFTList.Item(JIdx).Value)
                ' AFTList index JIdx pairs with snapshot JIdx + 1, matching the 1-based array
                ' filled above.
                JctObj(jctx).CopyMeFrom(AllControlValvesOpen(JIdx + 1), 5)
                AllControlValvesOpen(JIdx + 1) = Nothing
            Next
        End With

        ScenarioName = ""
        RunSolver(runsolverEnum.runsolverGraph, ErrorFlag, ScenarioName)

        'Sort output variables by Tag
        SortOutputByTag()
        ' With no pump curve, the usage type is switched only for SetDefaultLegend, so it labels
        ' the graph as a plain system curve; it is reset straight after.
        If PumpExists = False Then mFormUsageType = formusageEnum.formusageGraphSystemCurve
        SetDefaultLegend(ErrorFlag)
        mFormUsageType = formusageEnum.formusagePumpSystemCurve 'reset back to Pump System Curve
        SetDefaultLabels()
        Exit Sub


' Cancel and error path. The pump and valves are restored only where a snapshot exists, since an
' error can arrive before they were taken.
L2:
        WaitMessage = "Please wait for data to be reset."
        FormGraphCancel.DisplayStatus("", True)

        If Not JctHouseKeeping Is Nothing Then JctObj(JctIdxSelectedPump).CopyMeFrom(JctHouseKeeping, 5)
        JctHouseKeeping = Nothing
        PumpConfig = Nothing

        With chklst_PvSControlValves
            For JIdx = 0 To .AFTList.Count - 1
                jctx = JctIndexFromTag(chklst_PvSControlValves.AFTList.Item(JIdx).Value)
                If Not AllControlValvesOpen(JIdx + 1) Is Nothing Then JctObj(jctx).CopyMeFrom(AllControlValvesOpen(JIdx + 1), 5)
                AllControlValvesOpen(JIdx + 1) = Nothing
            Next
        End With

        ScenarioName = ""
        RunSolver(runsolverEnum.runsolverGraph, ErrorFlag, ScenarioName)
        ' Unlike the normal path, this path also calls ScenarioMgr.UnarchiveOutput(1, False) after
        ' the re-solve.
        ScenarioMgr.UnarchiveOutput(1, False)

        'Sort output variables by Tag
        SortOutputByTag()
        ' Set again after the re-solve, so the caller sees the cancel or error whatever that run
        ' left in ErrorFlag.
        ErrorFlag = True

        Exit Sub

ErrorHandler:
        ErrorFlag = True

        'Notify user of error
        MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation, AFTAppName)

        Resume L2
    End Sub

    ''' <summary>
    ''' Resolves the selected pump from the multi-pump tree and works out the same density,
    ''' flow-range and unit factors as DrawSinglePumpSystemCurve. It reads JctObj without changing
    ''' it, then returns AllSeries. On any error it shows the message, solves the model again,
    ''' unarchives and sorts output, and returns the list with ErrorFlag True.
    ''' </summary>
    Private Function DrawSinglePumpSystemCurveOnlyEfficiency(ByRef ErrorFlag As Boolean) As List(Of DevExpress.XtraCharts.Series)
        Dim ScenarioName As String
        Dim WaitMessage As String
        Dim TargetFlow1 As Single
        Dim TargetFlow2 As Single
        Dim PumpFlowUnits As String
        Dim PumpHeadUnits As String
        Dim PumpFlowPipeUnits As Single
        Dim PumpHeadSystemUnits As Single
        Dim IncPoints As Single
        Dim PointsToPlot As Integer
        Dim DatPts As Integer
        Dim PumpFlow As Single
        Dim PressureGain As Single
        Dim AddHourPoint As Integer
        Dim XUnitEnum As Integer
        Dim MaxPumpSpeed As Single
        Dim JctIdxSelectedPump As Integer
        Dim SystemConstant() As Single
        Dim PumpExists As Boolean
        Dim TotalFlow As Single
        Dim PressureGradient As Single
        Dim AllSeries As New List(Of Series)
        Dim yData As Double()
        Dim CurrentPumpDensity As Single

        On Error GoTo ErrorHandler
        ReDim yData(MaxJctIndex)   'MaxJctIndex added based on SWF-763;
        ReDim SystemConstant(4)

        AddHourPoint = 0
        PumpExists = PumpCurveExists()
        ' The tree's index is used directly as the junction index, unlike the tag lookup in
        ' DrawSinglePumpSystemCurve. If nothing is selected, Item(0) raises and control goes to
        ' ErrorHandler.
        JctIdxSelectedPump = tvw_PVSMultiPump.GetPumps(GraphDatMultiPump.GetPumpsEnum.Selected, False).Item(0).index
        PumpHeadUnits = cmb_PvSYUnits.Text
        PumpFlowUnits = cmb_PvSXUnits.Text
        XUnitEnum = UnitsVariable.FluidFlow
        PointsToPlot = CType(1, Integer)

        MaxPumpSpeed = GetPumpSpeedLocal(JctIdxSelectedPump, False)

        DatPts = CInteger(cmb_PvSDataPoints.Text, False) - 1
        TargetFlow1 = CSingle(txt_PvSFlowStart.Text, False, False)
        TargetFlow2 = CSingle(txt_PvSFlowEnd.Text, False, False)
        ' Same interval rule: 5 points from 0 to 40 give DatPts 4 and IncPoints 10. Without
        ' EnableMisaVoFeatures, the zero start then becomes 10.
        IncPoints = CType((TargetFlow2 - TargetFlow1) / DatPts, Single)
        ' A start of 0 is kept when EnableMisaVoFeatures is on.
        If TargetFlow1 = 0 And Not EnableMisaVoFeatures Then TargetFlow1 = IncPoints

        ' No snapshot is taken here because the pump's fields are only read.
        With JctObj(JctIdxSelectedPump).JPump
            CurrentPumpDensity = DensityStaticInPipe(JctObj(JctIdxSelectedPump).PipeIndex(1), 2, -1.0E+20)
            PumpFlow = 0.0#
            PressureGain = 0.0#

            If CStr(.FlowUnits) = "none" Then
                PumpFlowPipeUnits = 0.0#
            Else
                Select Case .FlowType
                    Case 0
                        Select Case PointsToPlot
                            Case 0
                                PumpFlowPipeUnits = Convert_From_CFS(.FlowUnits) * Convert_To_CFS(cmb_PvSXUnits.Text)
                            Case 1
                                PumpFlowPipeUnits = Convert_From_CFS(.FlowUnits) * (Convert_To_lbm_s(cmb_PvSXUnits.Text) / CurrentPumpDensity)
                        End Select
                    Case 1
                        Select Case PointsToPlot
                            Case 0
                                PumpFlowPipeUnits = Convert_from_lbm_s(.FlowUnits) * (Convert_To_CFS(cmb_PvSXUnits.Text) * CurrentPumpDensity)
                            Case 1
                                PumpFlowPipeUnits = Convert_from_lbm_s(.FlowUnits) * Convert_To_lbm_s(cmb_PvSXUnits.Text)
                        End Select
                End Select
            End If

            If CStr(.PressureUnits) = "none" Then
                PumpHeadSystemUnits = 0.0#
            Else
                PumpHeadSystemUnits = ConvertPressure(1, .PressureUnits, cmb_PvSYUnits.Text, -1)
            End If
        End With

        'setup values used for plotting pipe flow on x-axis
        Select Case PointsToPlot
            Case 0
                TotalFlow = Convert_To_CFS(cmb_PvSXUnits.Text) * CurrentPumpDensity
            Case 1
                TotalFlow = Convert_To_lbm_s(cmb_PvSXUnits.Text)
        End Select

        'setup values used for plotting Headloss on y-axis
        PressureGradient = ConvertPressure(1, "", cmb_PvSYUnits.Text, -1)

        ' The normal path returns before L1, so the re-solve below runs only after an error.
        Return AllSeries

' Reached only through ErrorHandler's Resume L1.
L1:

        WaitMessage = "Please wait for data to be reset."
        FormGraphCancel.DisplayStatus("", True)

        ScenarioName = ""
        RunSolver(runsolverEnum.runsolverGraph, ErrorFlag, ScenarioName)
        ScenarioMgr.UnarchiveOutput(1, False)

        'Sort output variables by Tag
        SortOutputByTag()
        ' Set again after the re-solve, so the caller sees the error whatever that run left in
        ' ErrorFlag.
        ErrorFlag = True

        Return AllSeries

ErrorHandler:
        ErrorFlag = True

        'Notify user of error
        MsgBoxtoErrorMsg(Err.Description, MsgBoxStyle.Exclamation, AFTAppName)

        Resume L1

    End Function

End Class
