Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form

#Region "Specialized Routine"

	''' <summary>
	''' Solves CompressorDP(flow) - DPTarget = 0 for flow with an under-relaxed Newton iteration,
	''' using a central-difference slope of the curve at the current guess. FlowGuess, Speed and
	''' ErrFlag are ByRef, so changes to them reach the caller.
	''' </summary>
	Private Function FindPumpFlowForGivenDP(ByRef JctIndex As Integer, ByRef Speed As Single, ByRef DPTarget As Single, ByRef ErrFlag As Boolean, Optional ByRef FlowGuess As Single = Nothing, Optional ByRef ShowCorrectedCurves As Boolean = False, Optional ByRef PumpStationPipingdP As CRawDataSet = Nothing) As Single
		'
		' Finds the Pump Flow at intersection of DP within Pump Curve, for given DP or speed.
        'Inputs: JctIndex, DPTarget
        'Output: Flow
        'Notes: For VFDs, speed is set to running speed. But for Control Valves it is 100%
        ' Types of roots (pressure targets):
        ' 1. No positive root.
        ' 2. One positve root within a flow range.
        ' 3. Positive roots within more than one flow ranges if irregular head curves exists.
        ' This algorithem finds when pumps go into reverse flow at flowrate where DP is zero. Essentially looks at both sides of the DP target
        '
        '**************note that speed is eiher 1.0 (100% for VFD or CV) or running speedif it is a VFD


		Dim RawDP_50, RawDP As Double
        Dim RawDP_U, RawDP_L As Double
		Dim RawDP_TanLine As Double
        Dim UnderRelaxThisFactor As Single
		Dim FoundLoopTermTol As Single
		Dim ErrDPTanLine As Single
		' ErrDPTanLine starts at this value so the first convergence test fails and the outer loop
		' always runs at least once.
		Const ErrDPTargetLimitMax As Single = 1000
		Dim DPTargetZero As Double
		Dim FoundFlow As Single
		Dim FlowGuessCalc As Double
        Dim IterationCounter As Integer
		Const IterationLimit As Integer = 5000
        Dim k As Integer
        Dim ErrMsg As String
		
		ErrFlag = False
		
		' Convergence is on relative change in flow between passes, not on the pressure residual:
		' 0.001 means a step of less than 0.1% of the new flow.
		FoundLoopTermTol = 0.001
		ErrDPTanLine = ErrDPTargetLimitMax
		
		' Only a tenth of each Newton step is taken. Example: guess 100, residual +5, slope -0.5
		' gives a full step to 110, but the next guess is 100 + 0.1 * 10 = 101.
		UnderRelaxThisFactor = 0.1
		
		' A missing guess (Optional default 0) or a negative one becomes 0.01. Because FlowGuess
		' is ByRef, the caller's variable is changed too, and later code treats FlowGuess near
		' 0.01 as "no guess supplied".
		If FlowGuess <= 0 Then
			FlowGuess = 0.01
		End If
        FlowGuessCalc = FlowGuess

        'Iterate and find the FlowGuessCalc, the flow guess that will solve for DPTarget.
        IterationCounter = 0
        ' Runs at most 5001 passes, because the counter is checked before it is incremented.
        Do Until (ErrDPTanLine < FoundLoopTermTol Or IterationCounter > IterationLimit)
            CommonNumbers.Incr(IterationCounter)
            ' FoundFlow keeps the flow at the start of the pass, so relaxation and the convergence
            ' test both measure against it.
            FoundFlow = FlowGuessCalc

            'Get the pressure drop at DPTarget and at ±1% of DPTarget
            k = 0
            ' The inner loop runs until it finds a falling slope or exhausts 101 tries. Each try
            ' may double the flow, so the residual and slope are recomputed for whatever flow the
            ' last try left.
            Do
                'this loop exists to find a place where an adjacent pump curve exists for the purpose
                'of partial derivative calculation (slope) Increase DP target by 1% and finish first slope calculation
                k = k + 1
                ' The residual is taken inside this loop, not before it, so it belongs to the same
                ' flow as the slope after any doubling. A positive value means the curve is above
                ' the target at this flow.
                DPTargetZero = SOLVMOD2.CompressorDP(JctIndex, FlowGuessCalc, True, Speed * 100, False, False, -1) - DPTarget
                ' A ±1% span around the guess: at 100 the curve is sampled at 101 and 99, and the
                ' difference is divided by 2.
                RawDP_U = FlowGuessCalc * 1.01
                RawDP_L = FlowGuessCalc * 0.99

                RawDP = SOLVMOD2.CompressorDP(JctIndex, RawDP_U, True, Speed * 100, False, False, -1)
                RawDP_50 = SOLVMOD2.CompressorDP(JctIndex, RawDP_L, True, Speed * 100, False, False, -1)

                RawDP_TanLine = (RawDP - RawDP_50) / (RawDP_U - RawDP_L)
                ' A NaN slope is treated as flat so the wider ±10% span below is tried.
                If Double.IsNaN(RawDP_TanLine) Then RawDP_TanLine = 0.0#
                'if slope is zero, move up the two pump dfferent flow points and try slope again
                'note: this should be a negative slope but watch for maybe needing -tan abs()
                If CommonNumbers.NearRealNumbers(RawDP_TanLine, 0.0#, 0.99999) Then
                    'increase DP target by 10% and finish second slope calculation
                    RawDP_U = FlowGuessCalc * 1.1
                    ' The second attempt samples at 110 and 90 for a guess of 100, a span of 20.
                    RawDP_L = FlowGuessCalc * 0.9
                    RawDP = SOLVMOD2.CompressorDP(JctIndex, RawDP_U, True, Speed * 100, False, False, -1)
                    RawDP_50 = SOLVMOD2.CompressorDP(JctIndex, RawDP_L, True, Speed * 100, False, False, -1)
                    RawDP_TanLine = (RawDP - RawDP_50) / (RawDP_U - RawDP_L)
                    'if the slope is again zero, there is no solution, leave the previous flow guess as the output, set flag
                    If CommonNumbers.NearRealNumbers(RawDP_TanLine, 0.0#, 0.99999) And CommonNumbers.NearRealNumbers(FlowGuess, 0.01, 0.99999) Then
                        'the solver doesn't return the lowest flow solution
                        FlowGuessCalc = GlobalMod.PipeObj(GlobalMod.JctObj(JctIndex).PipeIndex(SuctionOrDischarge.Discharge)).OutputFlowPipe
                        RawDP_U = FlowGuessCalc * 1.1
                        RawDP_L = FlowGuessCalc * 0.9
                        RawDP = SOLVMOD2.CompressorDP(JctIndex, RawDP_U, True, Speed * 100, False, False, -1)
                        RawDP_50 = SOLVMOD2.CompressorDP(JctIndex, RawDP_L, True, Speed * 100, False, False, -1)
                        RawDP_TanLine = (RawDP - RawDP_50) / (RawDP_U - RawDP_L)
                    End If
                    ' A slope still flat after every retry shows a message and sets ErrFlag, once
                    ' a call (the set ErrFlag skips it after), but the iteration is not stopped
                    ' and continues with the flat slope.
                    If CommonNumbers.NearRealNumbers(RawDP_TanLine, 0.0#, 0.99999) And Not ErrFlag Then
                        ErrMsg = "Error calculating composite pump curve for " & JctObj(JctIndex).NumberAndName(True, 1, True) & "."
                        ErrMsg = ErrMsg & " The pump head curve has a region that is flat which cannot be solved with this graphing method."
                        ErrMsg = ErrMsg & " If you change the pump data slghtly to make it sloped it may resolve this error."
                        MsgBoxtoErrorMsg(ErrMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, GlobalMod.AFTAppName)
                        ErrFlag = True
                    End If
                End If
                ' A rising or flat slope cannot drive Newton toward the root from this side. The
                ' flow is doubled and the slope retried, up to the k limit.
                If RawDP_TanLine >= 0 Then
                    'back up iteration and try again (this appears to happend when the predicted solution is near the end of the curve) 
                    FoundFlow = FlowGuessCalc
                    FlowGuessCalc = FlowGuessCalc * 2.0#
                End If
            Loop Until (RawDP_TanLine < 0.0# Or k > 100)

            ' Newton step from the current flow. If the slope is zero, the division gives an
            ' infinity or a NaN, and the NaN case is caught below.
            FlowGuessCalc = FlowGuessCalc - (DPTargetZero / RawDP_TanLine)
            'new flow is that sitting on the old flow line

            'under relax
            FlowGuessCalc = FoundFlow + (UnderRelaxThisFactor * (FlowGuessCalc - FoundFlow))

            ' A negative flow restarts at 0.1, and the relaxation factor drops to 0.01 for the
            ' rest of the search. It is never raised again.
            If FlowGuessCalc < 0.0# Then
                FlowGuessCalc = 0.1
                UnderRelaxThisFactor = 0.01
            End If

            ' NaN from a 0/0 step restarts the search near zero flow rather than letting NaN reach
            ' the convergence test.
            If Double.IsNaN(FlowGuessCalc) Then
                FlowGuessCalc = 0.01
            End If
            ' Relative change is undefined at zero flow, so absolute change is used instead.
            If FlowGuessCalc <> 0.0# Then
                ErrDPTanLine = Math.Abs((FlowGuessCalc - FoundFlow) / FlowGuessCalc)
            Else
                ErrDPTanLine = Math.Abs(FlowGuessCalc - FoundFlow)
            End If
        Loop
        ' When the pass limit is exceeded, the log is written and ErrFlag is set, so the caller
        ' can tell the returned flow did not converge.
        If IterationCounter > IterationLimit Then
            WriteLog()
            FindPumpFlowForGivenDP = FlowGuess
            ErrFlag = True
        End If
        FindPumpFlowForGivenDP = FlowGuessCalc


    End Function

#End Region

#Region "Vereification, Set, Arrange"

	''' <summary>
	''' True only if every checked pump uses efficiency curves with a nonzero current configuration
	''' and, when there are several, each pump's efficiency data matches the previous one at the
	''' average suction flow. No checked pumps gives False.
	''' </summary>
	Private Function CheckEfficiencyCurvesIdentical() As Boolean
		'===========================================================================================================================
		' Called by:        Sub OKButtonClicked
		' Purpose:          Check that the efficiency curve data is the same for each selected pump
		' Return Value:     True indicates this data is the same (all rows are identical) for all pumps
		' Distribution:     AFTPE Only
		'===========================================================================================================================
		
		' Parameters and Variables
		Dim NumSelectedPumps As Integer
		' Despite its name, this counts the pumps stored into the array so far.
		Dim numBadPumpsFound As Integer
		
		Dim i As Integer
		Dim SelectedPumpIsArrayIndex() As Integer
		Dim AverageFlow As Double
		Dim temp, JctIndex As Integer

		Dim PropertyIndex As Integer
		
		' Count the number of selected pumps
		NumSelectedPumps = chklst_PvSMultiplePumps.CheckedItems.Count
		
		'UPGRADE_WARNING: Select has new behaviour.
		Select Case NumSelectedPumps
			
			Case 0
				
				CheckEfficiencyCurvesIdentical = False
				
			' A single checked pump has nothing to compare against, so only its pump type and
			' configuration are checked. It is stored from element 0, unlike the many-pump case.
			Case 1
				
				' Set the array size to the highest possible number
				ReDim SelectedPumpIsArrayIndex(NumSelectedPumps)
				
				' Check the number of selected pumps
				numBadPumpsFound = 0
                With chklst_PvSMultiplePumps
                    For i = 0 To .Items.Count - 1
                        'UPGRADE_WARNING: Couldn't resolve default property of object chklst_PvSMultiplePumps.Items(i). Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                        If .GetItemChecked(i) Then
                            'UPGRADE_WARNING: Couldn't resolve default property of object chklst_PvSMultiplePumps.Items().Value. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                            SelectedPumpIsArrayIndex(numBadPumpsFound) = WORKMOD.JctIndexFromTag(CInt(chklst_PvSMultiplePumps.Items(i).Value))
                            ' The first pump lacking efficiency curves or with configuration 0
                            ' ends the check with False.
                            If ((GlobalMod.JctObj(SelectedPumpIsArrayIndex(numBadPumpsFound)).JPump.PumpType <> PumpSpecEnum.EfficCurves) Or (GlobalMod.JctObj(SelectedPumpIsArrayIndex(numBadPumpsFound)).JPump.CurrentConfig = 0)) Then
                                CheckEfficiencyCurvesIdentical = False
                                Exit Function
                            Else
                                numBadPumpsFound = numBadPumpsFound + 1
                            End If
                        End If
                    Next i
                End With

                CheckEfficiencyCurvesIdentical = True

            Case Else

                ' Set the array size to the highest possible number
                ReDim SelectedPumpIsArrayIndex(NumSelectedPumps)

                ' Check the number of selected pumps
                numBadPumpsFound = 0
                With chklst_PvSMultiplePumps
                    For i = 0 To .Items.Count - 1
                        'UPGRADE_WARNING: Couldn't resolve default property of object chklst_PvSMultiplePumps.Items(i). Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                        If .GetItemChecked(i) Then
                            ' The count is incremented before storing, so here the array is filled
                            ' from element 1 and element 0 is left unused. The loops below rely on
                            ' this.
                            numBadPumpsFound = numBadPumpsFound + 1
                            'UPGRADE_WARNING: Couldn't resolve default property of object chklst_PvSMultiplePumps.Items().Value. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                            SelectedPumpIsArrayIndex(numBadPumpsFound) = WORKMOD.JctIndexFromTag(CInt(chklst_PvSMultiplePumps.Items(i).Value))
                            If ((GlobalMod.JctObj(SelectedPumpIsArrayIndex(numBadPumpsFound)).JPump.PumpType <> PumpSpecEnum.EfficCurves) Or (GlobalMod.JctObj(SelectedPumpIsArrayIndex(numBadPumpsFound)).JPump.CurrentConfig = 0)) Then
                                CheckEfficiencyCurvesIdentical = False
                                Exit Function
                            End If
                        End If
                    Next i
                End With

                ' Find the average flow for all the pumps
                AverageFlow = 0.0#
                For i = 1 To NumSelectedPumps

                    ' The stored pipe index can be negative, so its absolute value is used to
                    ' reach the pipe.
                    temp = Math.Abs(GlobalMod.JctObj(SelectedPumpIsArrayIndex(i)).PipeIndex(SuctionOrDischarge.Suction))
                    AverageFlow = AverageFlow + GlobalMod.PipeObj(temp).OutputFlowPipe

                Next i
                ' Example: suction flows of 40 and 60 give an average of 50, the flow at which
                ' each pair is compared.
                AverageFlow = AverageFlow / NumSelectedPumps

                ' Check to make sure all the flow data are identical
                CheckEfficiencyCurvesIdentical = True

                ' Each pump is compared with the one before it, so all must match pairwise along
                ' the chain. The first mismatch gives False.
                For i = 2 To NumSelectedPumps

                    PropertyIndex = 12
                    'UPGRADE_WARNING: Couldn't resolve default property of object SelectedPumpIsArrayIndex(). Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                    'UPGRADE_WARNING: Couldn't resolve default property of object SelectedPumpIsArrayIndex(). Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                    If Not PUMPMod.PumpConfigurationEfficiencyDataAreSame(SelectedPumpIsArrayIndex(i), SelectedPumpIsArrayIndex(i - 1), AverageFlow, PropertyIndex) Then
                        CheckEfficiencyCurvesIdentical = False
                        Exit For
                    End If

                Next i

        End Select

	End Function
	
	''' <summary>
	''' Returns False when no pump is chosen, when any chosen pump lacks efficiency curves or has
	''' configuration 0, and for any curve type other than 0, 1 or 2.
	''' </summary>
	Private Function PumpCurvesExist() As Boolean
		'===========================================================================================================================
		' Called by:        Sub ValidateMe
		' Purpose:          Return True if pump curves are defined for all the pumps in the list
		' Return Value:     PumpCurvesExist
		' Distribution:     AFTPE Only
		'===========================================================================================================================

		' Parameters and Variables
		Dim NumSelectedPumps As Integer
		Dim i, j As Integer
		Dim SelectedPumpIsArrayIndex() As Integer
		
		' Check the number of pumps
		'UPGRADE_WARNING: Select has new behaviour.
		Select Case (cmb_PvSCurveType.SelectedIndex)
			
				' not a pump control valve
			Case 0
				
				' Set the array size to the highest possible number
				'UPGRADE_WARNING: Couldn't resolve default property of object SelectedPumpIsArrayIndex(1). Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                If lst_PvSSinglePumps.SelectedIndex < 0 Then
                    PumpCurvesExist = False
                    Exit Function
                Else
                    ReDim SelectedPumpIsArrayIndex(1)
                End If

                With lst_PvSSinglePumps
                    'UPGRADE_WARNING: Couldn't resolve default property of object lst_PvSSinglePumps.Items(lst_PvSSinglePumps.SelectedIndex). Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                    'UPGRADE_WARNING: Couldn't resolve default property of object SelectedPumpIsArrayIndex(1). Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                    SelectedPumpIsArrayIndex(1) = WORKMOD.JctIndexFromTag(CInt(lst_PvSSinglePumps.Items(.SelectedIndex).Value))
                End With

                ' Same rule as the multi-pump case: efficiency-curve pump type and a nonzero
                ' current configuration.
                If (GlobalMod.JctObj(SelectedPumpIsArrayIndex(1)).JPump.PumpType <> PumpSpecEnum.EfficCurves) Or (GlobalMod.JctObj(SelectedPumpIsArrayIndex(1)).JPump.CurrentConfig = 0) Then
                    PumpCurvesExist = False
                Else
                    PumpCurvesExist = True
                End If

                'a pressurizing or depressurizing pump station
            Case 1, 2

                ' Count the number of selected pumps
                NumSelectedPumps = chklst_PvSMultiplePumps.CheckedItems.Count

                'UPGRADE_WARNING: Select has new behaviour.
                Select Case NumSelectedPumps
						
						' No pumps selected so return False
                    Case 0
                        PumpCurvesExist = False

                    Case Else
                        ' Starts True and is cleared at the first failing pump.
                        PumpCurvesExist = True

                        ' Set the array size to the highest possible number
                        ReDim SelectedPumpIsArrayIndex(NumSelectedPumps)

                        ' Check the number of selected pumps
                        j = 0

                        With chklst_PvSMultiplePumps
                            For i = 0 To .Items.Count - 1
                                'UPGRADE_WARNING: Couldn't resolve default property of object chklst_PvSMultiplePumps.Items(i). Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                                If .GetItemChecked(i) Then
                                    j = j + 1
                                    'UPGRADE_WARNING: Couldn't resolve default property of object chklst_PvSMultiplePumps.Items().Value. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                                    SelectedPumpIsArrayIndex(j) = WORKMOD.JctIndexFromTag(CInt(chklst_PvSMultiplePumps.Items(i).Value))
                                    If ((GlobalMod.JctObj(SelectedPumpIsArrayIndex(j)).JPump.PumpType <> PumpSpecEnum.EfficCurves) Or (GlobalMod.JctObj(SelectedPumpIsArrayIndex(j)).JPump.CurrentConfig = 0)) Then
                                        PumpCurvesExist = False
                                        Exit Function
                                    End If
                                End If
                            Next i
                        End With

                End Select
                    
		End Select
		
	End Function
	
	''' <summary>
	''' Pages are hidden by fixed position, so reordering the tabs in the designer changes which
	''' pages disappear.
	''' </summary>
	Private Sub ArrangeForm()
		'===========================================================================================================================
		' Called by:        Form_Load,
		' Purpose:          Arrange pages to show the graph information
		' Distribution:     AFTPE Only
		'===========================================================================================================================
		
		' Pump Control Valve
		Me.tab_Specs.TabPages.Item(2).PageVisible = False
		
		' Flow Control
		Me.tab_Specs.TabPages.Item(3).PageVisible = False
		
		' Temperature Change
		Me.tab_Specs.TabPages.Item(9).PageVisible = False
		
		' XTS Graphing - hide this page if XTS graphing is disabled
		If Not XTSEnabled Then Me.tab_Specs.TabPages.Item(7).PageVisible = False

        ' Transient
        Me.tab_Specs.TabPages.Item(5).PageVisible = False
		
		' Calculation Summary
		Me.tab_Specs.TabPages.Item(8).PageVisible = False
		
		
		' Adjust the pump system curve label
		Me.tab_Specs.TabPages.Item(0).Text = "  &Compressor/Fan vs. System Curve  "
		
	End Sub

#End Region

#Region "Form and Menu Interaction Routines"

	''' <summary>
	''' Double-clicking a tree node reuses the Add Pipe button's handler.
	''' </summary>
	Private Sub TVW_PipeSections_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TVW_TransientPipeSelect.NodeMouseDoubleClick
		
		BTN_AddPipe_Click(btn_TransientPipeSelectAddPipe, New System.EventArgs())
		
	End Sub

	Private Sub TVW_PipeSections_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles TVW_TransientPipeSelect.AfterSelect
		
		' Clearing the sections list selection leaves only the tree selection in play for the Add
		' button.
		Me.lst_TransientPipeSections.SelectedIndex = -1
		
        ' Under Option Compare Text these prefix tests are case-insensitive. Nodes tagged "px",
        ' and "po" tags of 6 characters or fewer, cannot be added. Longer "po" tags can.
        If VB.Left(eventArgs.Node.Tag, 2) = "px" Then
            Me.btn_TransientPipeSelectAddPipe.Enabled = False
            Exit Sub
        End If
		
        If VB.Left(eventArgs.Node.Tag, 2) = "po" And VB.Len(eventArgs.Node.Tag) <= 6 Then
            Me.btn_TransientPipeSelectAddPipe.Enabled = False
            Exit Sub
        End If

		Me.btn_TransientPipeSelectAddPipe.Enabled = True
		
	End Sub

	''' <summary>
	''' Resets every control to the single-pump defaults first, then three separate Select Case
	''' blocks adjust for indices 1, 2 and 0. Each branch rebuilds its pump list from PumpData.
	''' </summary>
	Private Sub cmb_PvSCurveType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_PvSCurveType.SelectedIndexChanged
		
		' Set the user interface to default values (this will change later if this is a pressurizing or depressurizing pump station)
		UpdatePumpListBox()

		Me.cmb_PVSFlowType.Visible = False
		
		' Setting SelectedIndex to the value it already has raises no event, so the handler is
		' called directly to be sure mass flow units are loaded. It ignores its arguments, so
		' Nothing is passed.
		Me.cmb_PVSFlowType.SelectedIndex = 1
		Me.cmb_PVSFlowType_SelectedIndexChanged(Nothing, Nothing)
		
		Me.lbl_PvSFlowType.Visible = True
		Me.lbl_PvSFlowType.Text = "Mass Flow Rate Units:"
		Me.cmb_PvSXUnits.Dock = System.Windows.Forms.DockStyle.Fill
		
		Me.cmb_PvSPressureType.Visible = False
		' Unlike the flow type above, the pressure handler is not called here, so pressure units
		' are reloaded only if the index actually changes.
		Me.cmb_PvSPressureType.SelectedIndex = 1
		Me.lbl_PvSPressureType.Visible = True
		Me.lbl_PvSPressureType.Text = "Pressure Units:"
		Me.cmb_PvSYUnits.Dock = System.Windows.Forms.DockStyle.Fill
		
		Me.lbl_PvSShowIndividualPumpCurves.Visible = False
		Me.chk_PvSShowIndividualPumpCurves.Visible = False
		
		Me.lbl_PvSGenerationMethod.Visible = False
		Me.cmb_PvSGenerationMethod.Visible = False
		
		Me.chk_PvSShowCompositePumpCurves.Visible = False
		Me.chk_PvSShowCompositeEfficiencyCurve.Visible = False
		Me.lbl_PvSShowCompositeEfficiencyCurve.Visible = False
		
		'UPGRADE_WARNING: Select has new behaviour.
		Select Case Me.cmb_PvSCurveType.SelectedIndex
			
				' a pump control valve
			Case 1
				
				Me.lbl_PvSGenerationMethod.Visible = True
				Me.cmb_PvSGenerationMethod.Visible = True
				Me.cmb_PvSGenerationMethod.Enabled = True
				
				With Me.chklst_PvSMultiplePumps
					Me.lst_PvSSinglePumps.Visible = False
                    Me.btn_PvSSelectAllControlValves.Enabled = True
                    Me.cmb_PvSGenerationMethod.SelectedIndex = 0
                    .Visible = True
                    .BindStart()
                    'UPGRADE_WARNING: Upper bound of collection GlobalMod.PumpData has changed from NumPumps to NumPumpsWithFlow. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                    For i As Integer = 1 To NumPumpsWithFlow
                        ' PumpData is 1-based up to NumPumpsWithFlow, so list position i - 1 holds
                        ' PumpData(i). The flow-range code maps list positions back to PumpData by
                        ' this order.
                        .AFTListAdd(PumpData(i).ListString, CInt(PumpData(i).Number))
                    Next i
                    .BindEnd()
                    .SelectedItems.Clear()
                    .SelectedIndex = -1

                End With

                DirtySet = True

		End Select
		
		'UPGRADE_WARNING: Couldn't resolve default property of object Me.cmb_PvSCurveType.SelectedIndex. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
		Select Case Me.cmb_PvSCurveType.SelectedIndex
				
				' a pressurizing or depressurizing pump station
			Case 2
				
				Me.cmb_PvSGenerationMethod.Enabled = False
				
				Me.lst_PvSSinglePumps.Visible = False
				
                'UPGRADE_WARNING: Couldn't resolve default property of object Me.cmb_PvSGenerationMethod.SelectedIndex. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                'UPGRADE_WARNING: Couldn't resolve default property of object Me.cmb_PvSGenerationMethod.SelectedIndex. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                Me.btn_PvSSelectAllControlValves.Enabled = True
                ' Generation method is fixed at its first entry and disabled for pump stations.
                Me.cmb_PvSGenerationMethod.SelectedIndex = 0

                ' Show individual pump curves
                Me.chk_PvSShowIndividualPumpCurves.CheckState = System.Windows.Forms.CheckState.Unchecked
				chk_PvSShowIndividualPumpCurvesEnabled(False)
				
				' Show composite pump curve
				Me.chk_PvSShowCompositePumpCurves.CheckState = System.Windows.Forms.CheckState.Unchecked
				chk_PvSShowCompositePumpCurvesEnabled(False)
				
				' Show composite efficiency curve
                chk_PvSShowCompositeEfficiencyCurveEnabled(EfficiencyCurveExists())
                ' The composite efficiency option is cleared whenever it cannot be used, so a
                ' stale check is not kept.
                If Me.chk_PvSShowCompositeEfficiencyCurve.Enabled = False Then Me.chk_PvSShowCompositeEfficiencyCurve.CheckState = System.Windows.Forms.CheckState.Unchecked

                With Me.chklst_PvSMultiplePumps
                    Me.chklst_PvSMultiplePumps.Visible = True
                    .BindStart()
                    'UPGRADE_WARNING: Upper bound of collection GlobalMod.PumpData has changed from NumPumps to NumPumpsWithFlow. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                    For i As Integer = 1 To NumPumpsWithFlow
                        .AFTListAdd(PumpData(i).ListString, CInt(PumpData(i).Number))
                    Next i
                    .BindEnd()
                    .SelectedItems.Clear()
                    .SelectedIndex = -1
                End With
				
				DirtySet = True
				
		End Select
		
		'UPGRADE_WARNING: Couldn't resolve default property of object Me.cmb_PvSCurveType.SelectedIndex. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
		Select Case Me.cmb_PvSCurveType.SelectedIndex

            Case 0

                Me.cmb_PvSGenerationMethod.Enabled = False

                Me.chklst_PvSMultiplePumps.Visible = False

                With Me.lst_PvSSinglePumps
                    .Visible = True
                    .BindStart()
                    'UPGRADE_WARNING: Upper bound of collection GlobalMod.PumpData has changed from NumPumps to NumPumpsWithFlow. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                    For i As Integer = 1 To NumPumpsWithFlow
                        .AFTListAdd(PumpData(i).ListString, CInt(PumpData(i).Number))
                    Next i
                    .BindEnd()
                    .SelectedItems.Clear()
                    .SelectedIndex = -1
                    ' The first pump is preselected in single-pump mode so a curve is available
                    ' without a user click.
                    If .Items.Count > 0 Then .SelectedIndex = 0
                End With
                
                DirtySet = True

        End Select

        Me.tl_PvS.Height = Me.tl_PvS.Height - 1
		' The list command buttons only apply to the multi-pump modes.
		If Me.cmb_PvSCurveType.SelectedIndex = 0 Then
			Me.pnl_PVSPumpsListCommands.Visible = False
		Else
			Me.pnl_PVSPumpsListCommands.Visible = True
		End If
		
		ValidateMe()
		
	End Sub

	''' <summary>
	''' Index 0 loads volumetric units and index 1 loads mass units. Either one refreshes the
	''' automatic flow range so the end flow is shown again in the new units.
	''' </summary>
	Private Sub cmb_PVSFlowType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_PVSFlowType.SelectedIndexChanged
		
        If Me.cmb_PVSFlowType.SelectedIndex = 0 Then
            Load_VolumetricFlowRate_Units(Me.cmb_PvSXUnits)
            Me.lbl_PvSFlowStartUnits.Text = Me.cmb_PvSXUnits.Text
            If Me.opt_PvSFlowRangeAutomatic.Checked Then
                'UPGRADE_ISSUE: Control Me.opt_PvSFlowRangeAutomatic couldn't be processed. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                opt_PvSFlowRangeAutomatic_CheckedChanged(Me.opt_PvSFlowRangeAutomatic, New System.EventArgs())
            End If
            DirtySet = True
        End If

        If Me.cmb_PVSFlowType.SelectedIndex = 1 Then
            Load_MassFlowRate_Units(Me.cmb_PvSXUnits)
            Me.lbl_PvSFlowStartUnits.Text = Me.cmb_PvSXUnits.Text
            If Me.opt_PvSFlowRangeAutomatic.Checked Then
                'UPGRADE_ISSUE: Control Me.opt_PvSFlowRangeAutomatic couldn't be processed. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                opt_PvSFlowRangeAutomatic_CheckedChanged(Me.opt_PvSFlowRangeAutomatic, New System.EventArgs())
            End If
            DirtySet = True
        End If

        ValidateMe()

    End Sub

    Private Sub cmb_PvSPressureType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_PvSPressureType.SelectedIndexChanged

        ' Index 1 is pressure differential and index 0 is head, given as length units.
        If Me.cmb_PvSPressureType.SelectedIndex = 1 Then
            Load_PressureDifferential_Units(Me.cmb_PvSYUnits)
            DirtySet = True
        End If

        If Me.cmb_PvSPressureType.SelectedIndex = 0 Then
            Load_Length_Units(Me.cmb_PvSYUnits)
            DirtySet = True
        End If

        ValidateMe()

    End Sub

    Private Sub opt_PvSFlowRangeAutomatic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_PvSFlowRangeAutomatic.CheckedChanged

        Dim MaxFlowRateAt100Percent As Single

        If Me.opt_PvSFlowRangeAutomatic.Checked Then

            ' Set the start flow to 0.0
            Me.txt_PvSFlowStart.Text = "0"

            ' Set the flow to the maximum system flow
            With Me.txt_PvSFlowEnd

                Dim i, j As Integer

                ' Select the appropriate end flow
                'UPGRADE_WARNING: Select has new behaviour.
                Select Case (Me.cmb_PvSCurveType.SelectedIndex)

                    Case 0

                        ' With no pump selected, the end flow is blanked and ValidateMe is skipped
                        ' by the early exit.
                        If Me.lst_PvSSinglePumps.SelectedIndex < 0 Then
                            .Text = ""
                            Me.txt_PvSFlowStart.Enabled = False
                            Me.txt_PvSFlowEnd.Enabled = False
                            Exit Sub
                        Else
                            ' Select the appropriate end flow
                            'UPGRADE_WARNING: Couldn't resolve default property of object Me.lst_PvSSinglePumps.SelectedIndex. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href
                            MaxFlowRateAt100Percent = PumpData(Me.lst_PvSSinglePumps.SelectedIndex + 1).FlowEndOfCurve

                        End If

                        ' Set the range to be the range of all the pump curves
                    Case 1

                        ' Curve type 1 sums the end-of-curve flows of all checked pumps. Checked
                        ' pumps with 50 and 30 give 80.
                        MaxFlowRateAt100Percent = 0.0#

                        j = 0

                        With Me.chklst_PvSMultiplePumps
                            For i = 0 To .Items.Count - 1
                                ' j tracks the PumpData index for list position i whether or not
                                ' the item is checked.
                                j = j + 1
                                If .GetItemChecked(i) Then
                                    MaxFlowRateAt100Percent = MaxFlowRateAt100Percent + PumpData(j).FlowEndOfCurve
                                End If
                            Next i
                        End With

                    Case 2

                        ' Curve type 2 uses only the first checked pump. With the same 50 and 30
                        ' it gives 50.
                        MaxFlowRateAt100Percent = 0.0#

                        j = 0

                        With Me.chklst_PvSMultiplePumps
                            For i = 0 To .Items.Count - 1
                                j = j + 1
                                If .GetItemChecked(i) Then
                                    MaxFlowRateAt100Percent = MaxFlowRateAt100Percent + PumpData(j).FlowEndOfCurve
                                    Exit For
                                End If
                            Next i
                        End With

                End Select

                .Text = CommonNumbers.FormattedNumber(MaxFlowRateAt100Percent, MaxFlowRateAt100Percent, MaxFlowRateAt100Percent, 3)
                Me.txt_PvSFlowStart.Enabled = False
                Me.txt_PvSFlowEnd.Enabled = False

            End With

        Else

            Me.txt_PvSFlowStart.Enabled = False
            Me.txt_PvSFlowEnd.Enabled = False
        End If

        ValidateMe()

	End Sub
	
	Private Sub OPT_FlowRangePumpSystem_User_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_PvSFlowRangeUser.CheckedChanged
		
        ' Acts only when this option becomes checked, not when it is cleared.
        If Not Me.opt_PvSFlowRangeUser.Checked Then Exit Sub

        With Me.txt_PvSFlowStart
            If .Visible And .Enabled Then .Focus()
        End With

        ' Enable the user defined flow rate boxes
        Me.txt_PvSFlowStart.Enabled = True
        Me.txt_PvSFlowEnd.Enabled = True

        Me.tl_PvSFlowRateUser.Visible = True
        Me.lbl_PvSFlowRateUser.Visible = True

        ValidateMe()

	End Sub
	
	Private Sub OPT_FlowTypeSystem_Mass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_SystemFlowType.SelectedIndexChanged
		
		If Me.cmb_SystemFlowType.SelectedIndex = 1 Then
			Load_MassFlowRate_Units(Me.cmb_SystemXUnits)
            ' This is late-bound under Option Strict Off: the selected unit item must expose a
            ' name member, and there must be a selection.
            Me.LBL_SystemFlowUnits.Text = Me.cmb_SystemXUnits.SelectedItem.name
			' Junction flow data is refreshed before the list that displays it is rebuilt.
			Call UpdateSystemJctFlowData()
            Call Load_SystemJctsIntoList()
			DirtySet = True

		End If
		
		If Me.cmb_SystemFlowType.SelectedIndex = 0 Then
			Load_VolumetricFlowRate_Units(Me.cmb_SystemXUnits)
			Me.LBL_SystemFlowUnits.Text = Me.cmb_SystemXUnits.Text
			Call UpdateSystemJctFlowData()
			Call Load_SystemJctsIntoList()
			DirtySet = True

		End If
		
		ValidateMe()
		
	End Sub

	Private Sub OPT_PressureTypeSystem_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_SystemPressureType.SelectedIndexChanged

        If Me.cmb_SystemPressureType.SelectedIndex = 0 Then
            Load_Length_Units(Me.cmb_SystemYUnits)
            DirtySet = True
        End If

        If Me.cmb_SystemPressureType.SelectedIndex = 1 Then
            Load_PressureDifferential_Units(Me.cmb_SystemYUnits)
            DirtySet = True
        End If

        ValidateMe()

    End Sub

    Private Sub OPT_StartStopTimePipe_AllTimes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_TransientPipeStartStoptimeAllTimes.CheckedChanged
		
        If Me.opt_TransientPipeStartStoptimeAllTimes.Checked Then

            Me.txt_TransientPipeStartTime.Enabled = False
            Me.txt_TransientPipeStoptime.Enabled = False
            Me.tl_TransientPipeTimes.Visible = False
            Me.lbl_TransientPipeTimes.Visible = False

            'UPGRADE_ISSUE: Control Me.tl_TransientPipeTimes couldn't be processed. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href

            ValidateMe()

        End If
		
	End Sub
	
	Private Sub OPT_StartStopTimePipe_UserSpecified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_TransientPipeStartStoptimeUserSpecified.CheckedChanged
		
        If Me.opt_TransientPipeStartStoptimeUserSpecified.Checked Then

            Me.txt_TransientPipeStartTime.Enabled = True
            Me.txt_TransientPipeStoptime.Enabled = True
            Me.lbl_TransientPipeTimes.Visible = True
            Me.tl_TransientPipeTimes.Visible = True

            ' Start defaults to 0, and stop to the transient stop time converted to the chosen
            ' units. A stop time of 2 with a factor of 60 shows 120.
            Me.txt_TransientPipeStartTime.Text = CStr(0)
            ' If the units text is not recognized, the stop time box keeps its previous text.
            If CommonStrings.UnitsExist(Me.cmb_TransientPipeXUnits.Text) Then
                Me.txt_TransientPipeStoptime.Text = CommonStrings.ToSTR(TransientControl.StopTime * GetConversionFactor(TIME_UNITS, TransientControl.TimeUnits, Me.cmb_TransientPipeXUnits.Text))
            End If

            'UPGRADE_ISSUE: Control Me.tl_TransientPipeTimes couldn't be processed. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href

            ValidateMe()

        End If
		
	End Sub


    Private Sub OPT_StartStopTimeJct_AllTimes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_TransientJunctionsTimeAllTimes.CheckedChanged

        If Me.opt_TransientJunctionsTimeAllTimes.Checked Then

            Me.txt_TransientJunctionsStartTime.Enabled = False
            Me.txt_TransientJunctionsStoptime.Enabled = False
            Me.lbl_TransientJunctionTimes.Visible = False
            Me.tl_TransientJunctionTimes.Visible = False

            'UPGRADE_ISSUE: Control Me.tl_TransientJunctionTimes couldn't be processed. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href

            ValidateMe()

        End If

    End Sub

    Private Sub OPT_StartStopTimeJct_UserSpecified_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt_TransientJunctionsTimeUserSpecified.CheckedChanged

        If Me.opt_TransientJunctionsTimeUserSpecified.Checked Then

            Me.txt_TransientJunctionsStartTime.Enabled = True
            Me.txt_TransientJunctionsStoptime.Enabled = True
            Me.lbl_TransientJunctionTimes.Visible = True
            Me.tl_TransientJunctionTimes.Visible = True

            ' Same defaults as the pipe time range, converted with the pipe time variable type.
            Me.txt_TransientJunctionsStartTime.Text = CStr(0)
            If CommonStrings.UnitsExist(Me.cmb_TransientJunctionsXUnits.Text) Then
                Me.txt_TransientJunctionsStoptime.Text = ToSTR(TransientControl.StopTime * GetConversionFactor(TIME_UNITS, TransientControl.TimeUnits, Me.cmb_TransientJunctionsXUnits.Text))
            End If

            'UPGRADE_ISSUE: Control Me.tl_TransientJunctionTimes couldn't be processed. Click for more: 'ms-help://MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/Studio/|App/MSHelpStore/common/|MS.VSCC.11.0/DFCti60186/Microsoft_VisualStudio_Languages_2010_VBAuthoring_Client/http/SOFTWARE/Microsoft/Microsoft SDKs/Windows/v7.0A/WinFX/3.0/htmlfiles/wpf_bg.htm|href

            ValidateMe()

        End If

    End Sub

    Private Sub cmb_ProfilePathType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_ProfilePathType.SelectedIndexChanged

        ' Index 1 shows the group grid. Design alerts are unchecked there and are enabled again
        ' only for the pipe list (index 0).
        If Me.cmb_ProfilePathType.SelectedIndex = 1 Then
            Me.GRD_ProfilePipes.Visible = True
            Me.chklst_ProfilePipes.Visible = False
            Me.btn_ProfilePipesSelectList_Workspace.Visible = False
            Me.btn_ProfilePipesSelectList_Special.Visible = False
            Me.chk_ProfileDesignAlerts.CheckState = System.Windows.Forms.CheckState.Unchecked
            Me.lbl_ProfilePipes.Text = "Sequential Pipe Groups:"
            ' The grid is rebuilt only when the workspace groups have changed since it was last
            ' set up.
            If COMPDATA.WkspGroups.Changed Then
                Call SetupProfileGrid()
            End If
            DirtySet = True
        End If

        If Me.cmb_ProfilePathType.SelectedIndex = 0 Then
            Me.GRD_ProfilePipes.Visible = False
            Me.chklst_ProfilePipes.Visible = True
            Me.btn_ProfilePipesSelectList_Workspace.Visible = True
            Me.btn_ProfilePipesSelectList_Special.Visible = True
            Me.chk_ProfileDesignAlerts.Enabled = True
            Me.lbl_ProfilePipes.Text = "Pipes:"
            DirtySet = True
        End If

        ValidateMe()

    End Sub

#End Region

End Class
