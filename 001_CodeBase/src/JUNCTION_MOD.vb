' Shared helpers for the junction property windows: they fill combo boxes and grid cells, turn
' stored type codes into display text, and compute loss factors for bends, screens, orifices and
' control valves from pipe geometry. Several routines read the global junction and pipe tables
' (JctObj, PipeObj) and ParameterData, and find pipes by label through PipeIndexFromTag. The
' dialog helpers GetNominalID and ChangeJctIcon first preset a modal form from the current object
' or from stored defaults, then show it, and write values back only for an accepted result. The
' local enums restate JunctionTypeEnum and HexEnum numbers, so every comparison against them
' depends on those underlying values. Option Compare Text makes the string comparisons here
' case-insensitive, such as the "(None)" test.
Option Compare Text

Partial Module JUNCTION

    ' Transient event messages of all junctions in the order they occur (CJctCommon.AddTransientMessage):
    ' the message, the junction number and the time.
    Public NumEventMessagesAllJcts As Integer
    ''' <summary>
    ''' These three arrays run in parallel: entry N of each describes the same message, and
    ''' NumEventMessagesAllJcts counts the filled entries.
    ''' </summary>
    Public EventMessagesByTime() As String
    Public EventJctNumberByTime() As Integer
    Public EventMessagesActualTime() As Single

    ' Set once a loaded valve uses Grove FlexFlo data, which lets the program use the FlexFlo code.
    Public GroveFlexFlo As Boolean

    ' Junction type numbers (CJctCommon.JctType) under their short names; Gain is the last type.
    Public Enum eJctType
        Branch = JunctionTypeEnum.BRANCH
        Tank = JunctionTypeEnum.TANK
        FlowKnown = JunctionTypeEnum.FLOW_KNOWN
        PresKnown = JunctionTypeEnum.PRESSURE_KNOWN
        AreaChange = JunctionTypeEnum.AREA_CHANGE
        Elbow = JunctionTypeEnum.ELBOW
        TeeWye = JunctionTypeEnum.TEE_AND_WYE
        Valve = JunctionTypeEnum.VALVE
        ControlValve = JunctionTypeEnum.CONTROL_VALVE
        CheckValve = JunctionTypeEnum.CHECK_VALVE
        DeadEnd = JunctionTypeEnum.DEAD_END
        Orifice = JunctionTypeEnum.ORIFICE
        Venturi = JunctionTypeEnum.VENTURI
        Screen = JunctionTypeEnum.SCREEN_LOSS
        HeatExch = JunctionTypeEnum.HEAT_EXCH
        Spray = JunctionTypeEnum.SPRAY
        SprayJct = JunctionTypeEnum.SPRAY
        Pump = JunctionTypeEnum.PUMP
        GenComp = JunctionTypeEnum.GENCOMP
        ReliefValve = JunctionTypeEnum.RELIEF_VALVE
        Separator = JunctionTypeEnum.SEPARATOR_JCT
        ThreeWayValve = JunctionTypeEnum.THREE_WAY_VALVE
        Gain = JunctionTypeEnum.MaxJctType
    End Enum

    ' Heat exchanger models (CJctHeatExch.HexType), as GlobalMod.HexEnum.
    Private Enum HeatExchType
        HeatExch_specifiedHeatRate = HexEnum.HexHeatInConstant
        HeatExch_Parallel = HexEnum.HexParallelFlow
        HeatExch_CounterFlow = HexEnum.HexCounterFlow
        HeatExch_XFlow_BothUnmixed = HexEnum.HexCrossFlowBothUnmixed
        HeatExch_XFlow_SystemMixed = HexEnum.HexCrossFlowSystemMixed
        HeatExch_XFlow_SecondaryMixed = HexEnum.HexCrossFlowSecondaryMixed
        HeatExch_ShellAndTube_1_Times2 = HexEnum.HexShellOnePassTubeTwoPass
        HeatExch_Controlled_TdownH = HexEnum.HexControlledDischargeTempStatic
        HeatExch_Controlled_TdownHstag = HexEnum.HexControlledDischargeTempStag
        HeatExch_ShellAndTube_2_Times4 = HexEnum.HexShellTwoPassTubeFourPass
        HeatExch_Temp_Stagnation = HexEnum.HexTemperatureStagRise
        HeatExch_Enth_Stagnation = HexEnum.HexEnthalpyStagRise
        HeatExch_specifiedHeatRate_VS_Flow = HexEnum.HexHeatInVariable
    End Enum

    ' Bend types (CJctElbow.ElbowType) and screen types (CJctScreen.ScreenType) with a calculated K.
    Private Enum LossType
        ''' <summary>
        ''' Bend and screen names share the values 0 to 2 because they describe separate fields;
        ''' CalcBend_K compares only the bend names and CalcScreen_K only the screen names.
        ''' </summary>
        BendSmooth = 0
        BendStandard = 1
        BendMitre = 2
        ScreenSquareOrifice = 0
        ScreenEasedOrifice = 1
        ScreenWireMesh = 2
        ScreenSilkThreadMesh = 3
    End Enum

    ' Vacuum valve types.
    Private Enum VacValveType
        VacDual = 0
        VacBreakerOnly = 1
        VacGasReleaseOnly = 2
        Vac3Stage = 3
    End Enum

    ' Combo kinds kept in a grid cell's data.
    Private Enum GridComboType
        gridComboNone = 0
        gridComboInternal_AnyUnits = 1
    End Enum

    ' What a variable device curve gives.
    Private Enum DevType
        VariableEta = 0
        VariablePower = 1
    End Enum

    ' What the loss constants controls of a junction window show.
    Private Enum JuncConstStatus
        ''' <summary>
        ''' LossControlArrangement treats any value other than these two, such as 1, as "show the
        ''' constants button".
        ''' </summary>
        none = 2
        gridOnly = 0
    End Enum

    ' Junction types whose pipe slots may have gaps; this program has none of them.
    Private Enum JuncType
        SpecialCV = JunctionTypeEnum.MaxJctType + 1
        PCVEndL = JunctionTypeEnum.MaxJctType + 2
    End Enum

    ' Ends of a junction.
    Private Enum Location
        Inlet = 1
        Outlet = 2
    End Enum

    ' Junction type numbers under the names of the junction lists and property windows.
    Public Enum JunctionEnum
        JCTVLV = JunctionTypeEnum.VALVE
        JCTCV = JunctionTypeEnum.CONTROL_VALVE
        JCTCHK = JunctionTypeEnum.CHECK_VALVE
        JCTHEATEXCH = JunctionTypeEnum.HEAT_EXCH
        JCTPUMP = JunctionTypeEnum.PUMP
        JctTypePUMP = JunctionTypeEnum.PUMP
        JCTRV = JunctionTypeEnum.RELIEF_VALVE
        ReliefValve = JunctionTypeEnum.RELIEF_VALVE
        JCTTWV = JunctionTypeEnum.THREE_WAY_VALVE
    End Enum


 ''' <summary>
 ''' Each combo item stores the state number as its value, and states whose text is empty are
 ''' skipped, so an item's value can differ from its position in the list. Control valves are
 ''' offered states 0 to 9 and all other valves only 0 and 1.
 ''' </summary>
 Public Sub LoadValveStatesinCombo(ByRef LocalCombo As AFTComboBox, Optional ByRef ControlValveFlag As Boolean = False)
	  Dim VS As Integer, VSText As String

	  With LocalCombo
		  .BindStart()

		  If ControlValveFlag Then
			  For VS = 0 To 9
				  VSText = GetValveStateText(VS, False)
				  If Len(VSText) > 0 Then LocalCombo.AFTListAdd(VSText, VS)
			  Next VS
		  Else
			  For VS = 0 To 1
				  VSText = GetValveStateText(VS, False)
				  If Len(VSText) > 0 Then LocalCombo.AFTListAdd(VSText, VS)
			  Next VS
		  End If

		  .BindEnd()
	  End With
  End Sub

  Sub LoadLocationsinCombo(ByRef LocalCombo As AFTComboBox)
	  With LocalCombo
		  .Visible = True
		  .BindStart()

		  .AFTListAdd("Inlet", Location.Inlet)
		  .AFTListAdd("Outlet", Location.Outlet)

		  .BindEnd()
		  ' The first item, Inlet, is always selected after loading.
		  .SelectedItem = .AFTList.Item(0)
	  End With
  End Sub
  Sub LoadOperatorsinCombo(ByRef LocalCombo As AFTComboBox)
	  Dim I As Integer
	  Dim PrevVal As Integer

	  With LocalCombo
		  If .SelectedIndex >= 0 Then
			  ' The current selection is read before the list is rebuilt so that the same operator
			  ' value can be selected again afterwards. With no selection, PrevVal is -1 and the
			  ' first operator is chosen.
			  PrevVal = .AFTListGetValue((.SelectedIndex))
		  Else
			  PrevVal = -1
		  End If
		  .BindStart()

		  For I = 0 To 4
			  LocalCombo.AFTListAdd(GetOperatorText(I), I)
		  Next I

		  .BindEnd()
		  If PrevVal >= 0 Then
			  .SelectedItem = .AFTList(.AFTListGetIndex(PrevVal))
		  Else
			  .SelectedItem = .AFTList(0)
		  End If
	  End With

  End Sub


  ''' <summary>
  ''' Maps a list index to an ID by bands: each band of indices starts its own block (200001,
  ''' 201001, 202001, and so on), counting up from the band's first index. Some runs inside a band
  ''' collapse to a single ID. Indices below 141, or 357 and above, give 0.
  ''' </summary>
  Function GetIDFromF5AddLossIndex(ByRef AddLossIndex As Integer) As Integer
	  Dim ID As Integer

	  Select Case AddLossIndex
		  Case Is < 141
			  ID = 0
		  Case Is < 163
			  ID = 200001 + AddLossIndex - 141
			  ' For example, index 150 gives 200001 + 9 = 200010, which falls in 200004..200012
			  ' and collapses to 200003.
			  If ID > 200003 And ID <= 200012 Then ID = 200003

		  Case Is < 183
			  ID = 201001 + AddLossIndex - 163
		  Case Is < 232
			  ID = 202001 + AddLossIndex - 183
			  ' For example, index 184 gives 202002, which is collapsed to 202001; index 185 gives
			  ' 202003, which also becomes 202001.
			  If ID > 202001 And ID <= 202003 Then ID = 202001

		  Case Is < 246
			  ID = 203001 + AddLossIndex - 232
		  Case Is < 297
			  ID = 204001 + AddLossIndex - 246
		  Case Is < 336
			  'damper actually starts at 297, but must leave room for silencers
			  ID = 205001 + AddLossIndex - 297
			  ' Index 300 gives 205004 and index 305 gives 205008, and both stay at 205004. Index
			  ' 315 gives 205019, which becomes 205014; index 320 gives 205024 and is kept as it
			  ' is.
			  If ID > 205004 And ID <= 205013 Then ID = 205004
			  If ID > 205014 And ID <= 205019 Then ID = 205014

		  Case Is < 337
			  'dampers/louvers
			  ID = 206001 + AddLossIndex - 336
		  ' This band holds only index 336, which maps to 206001.
		  Case Is < 355
			  'plate restrictions
			  ID = 207001 + AddLossIndex - 337
		  Case Is < 357
			  'plate restrictions
			  ID = 208001 + AddLossIndex - 355
		  ' Index 355 maps to 208001 and index 356 to 208002.
		  Case Else
			  ID = 0
	  End Select

	  GetIDFromF5AddLossIndex = ID
  End Function


''' <summary>
''' Solves for the orifice-to-pipe area ratio that produces the given K, then scales it to an area
''' using PipeArea. Cd defaults to 0.6.
''' </summary>
Function Orifice_Area_From_K(ByRef KFactor As Single, ByRef PipeArea As Single, Optional ByRef Cd As Single = 0.6) As Single
	Dim Poly(3) As Single
	Dim Result As Single
	Dim ColNum As Integer

	' A non-positive K has no ratio to solve for, so the result is the special output flag for
	' column 3 instead of an area.
	If KFactor <= 0.0 Then
		ColNum = 3
		Orifice_Area_From_K = GetSpecialOutputFlags(ColNum, False)
	Else

		' The Poly entries hold the cubic x^3 - (1 + Cd^2 K) x^2 - x + 1 in the area ratio x. For
		' example, Cd = 0.6 and K = 10 make the x^2 coefficient -(1 + 0.36 * 10) = -4.6.
		Poly(3) = 1.0# : Poly(2) = -(1.0# + (Cd ^ 2) * KFactor) : Poly(1) = -1.0# : Poly(0) = 1#

		ColNum = 3
		FindRoot(Poly, ColNum, Result, 0, True, False, True, 0.000001)
		' FindRoot returns a ratio in Result, and the area is that ratio times the pipe's flow
		' area.
		Orifice_Area_From_K = Result * PipeArea
	End If

End Function

''' <summary>
''' The K factor of a valve of flow coefficient CvOrKv (a Kv when the control valve's loss type
''' is 7, a Cv otherwise) on the junction's first pipe: K = 890.3 d^4 / Cv^2, d the pipe's inner
''' diameter in inches. mdot and Xt are the flow and pressure-drop ratio of the gas sizing form;
''' this liquid relation needs neither. -1 when there is no pipe or no positive coefficient.
''' </summary>
Function K_From_Cv_Or_Kv_Arrow(ByVal JctIndex As Integer, ByVal mdot As Double, ByVal CvOrKv As Single, ByVal Xt As Single) As Single
	Dim PipeIndex As Integer
	Dim Cv As Double
	Dim DiaInches As Double

	K_From_Cv_Or_Kv_Arrow = -1
	If JctIndex <= 0 Or CvOrKv <= 0 Then Exit Function
	PipeIndex = JctObj(JctIndex).PipeIndex(1)
	If PipeIndex <= 0 Then Exit Function
	Cv = CvOrKv
	If Not JctObj(JctIndex).JControlValve Is Nothing Then
		' A loss type of 7 marks the coefficient as a Kv, which is converted to a Cv before the
		' formula is applied.
		If JctObj(JctIndex).JControlValve.LossType = 7 Then Cv = Kv_To_Cv(CvOrKv)
	End If
	' The diameter is taken in feet at the solver's reduced diameter and multiplied by 12 to give
	' inches.
	DiaInches = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) * 12.0#
	If DiaInches <= 0 Then Exit Function
	' Worked example: d = 2 in and Cv = 40 give 890.3 * 16 / 1600 = 8.903. Cv_From_K_Arrow turns
	' this result back into 40.
	K_From_Cv_Or_Kv_Arrow = CSng(890.3 * DiaInches ^ 4 / Cv ^ 2)
End Function

''' <summary>
''' The Cv of the control valve's full-open K (FullOpenLoss) on the junction's upstream pipe
''' (UpstreamPipe) or downstream pipe: Cv = d^2 (890.3 / K)^0.5, d in inches. mdot belongs to
''' the gas sizing form and is not needed here. -1 when there is no pipe or no positive K.
''' </summary>
Function Cv_From_K_Arrow(ByVal JctIndex As Integer, ByVal mdot As Single, ByVal UpstreamPipe As Boolean) As Single
	Dim PipeIndex As Integer
	Dim K As Double
	Dim DiaInches As Double

	Cv_From_K_Arrow = -1
	If JctIndex <= 0 Then Exit Function
	If JctObj(JctIndex).JControlValve Is Nothing Then Exit Function
	K = JctObj(JctIndex).JControlValve.FullOpenLoss
	' Slot 1 of PipeIndex is used as the upstream pipe and slot 2 as the downstream pipe.
	If UpstreamPipe Then
		PipeIndex = JctObj(JctIndex).PipeIndex(1)
	Else
		PipeIndex = JctObj(JctIndex).PipeIndex(2)
	End If
	If PipeIndex <= 0 Or K <= 0 Then Exit Function
	DiaInches = PipeObj(PipeIndex).IDFeet(diaChangeEnum.diaSolverReduced) * 12.0#
	If DiaInches <= 0 Then Exit Function
	' Worked example: d = 2 in and K = 8.903 give 4 * sqrt(100) = 40.
	Cv_From_K_Arrow = CSng(DiaInches ^ 2 * System.Math.Sqrt(890.3 / K))
End Function

  ''' <summary>
  ''' Short_Renamed selects the compact labels, which differ only for breaker-only and 3-stage
  ''' valves. A type outside the four cases returns Nothing.
  ''' </summary>
  Public Function GetVacValveTypeText(ByRef ValveType As Integer, Optional ByRef Short_Renamed As Boolean = False) As String
	  Dim S As String

	  If Short_Renamed = False Then
		  Select Case ValveType
			  Case VacValveType.VacDual
				  S = "Dual"
			  Case VacValveType.VacBreakerOnly
				  S = "Vacuum Breaker Only"
			  Case VacValveType.VacGasReleaseOnly
				  S = "Gas Release Only"
			  Case VacValveType.Vac3Stage
				  S = "Vacuum Breaker 3-Stage Gas Release"
		  End Select
	  Else
		  Select Case ValveType
			  Case VacValveType.VacDual
				  S = "Dual"
			  Case VacValveType.VacBreakerOnly
				  S = "Vacuum Only"
			  Case VacValveType.VacGasReleaseOnly
				  S = "Gas Release Only"
			  Case VacValveType.Vac3Stage
				  S = "3-Stage Dual"
		  End Select
	  End If

	  GetVacValveTypeText = S

  End Function
  ''' <summary>
  ''' The stored elevation is written only when ElevationSpecified is 2 and the stored units are in
  ''' the combo. The units are only checked for presence and the combo's selection is not changed,
  ''' so the text shows the stored number whatever unit is currently selected.
  ''' </summary>
  Sub SetLastElevationData(ByRef ElevCombo As AFTComboBox, ByRef ElevText As System.Windows.Forms.TextBox)

	  If ParameterData.ElevationSpecified = 2 Then

		  If UnitsExist(ParameterData.LastElevationUnits) Then
			  Dim Index As Integer = ElevCombo.AFTListGetIndex(ParameterData.LastElevationUnits)
			  If Index >= 0 Then ElevText.Text = ToSTR(ParameterData.LastElevation)
		  End If
	  End If

  End Sub

  ' Columns of the constants grid: the name of each row, then its value (where the parameter and
  ' units combos sit).
  Private NotInheritable Class COMMON_CONSTANTS
	  Public Const cCol_Parameter As Integer = 1
  End Class

  ''' <summary>
  ''' Only cells in column cCol_Parameter whose row's RowData is a flow or pressure parameter or
  ''' units type receive gridComboInternal_AnyUnits (1). Every other cell, including those in other
  ''' columns, is set to gridComboNone (0).
  ''' </summary>
  Private Sub SetConstantsGridComboBoxIndices(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
	  'This sub will set the tags for the special combo boxes in the constants grid.
	  'A value of 1 in the Tag variable will indicate that the combo box should be found in
	  '   the units combo box array.  Any other value puts up a parameter combo box.

	  Dim C As Integer, R As Integer, TempRowData As Object

	  With Grid1
		  For C = 0 To .Cols - 1
			  For R = 0 To .Rows - 1
				  If C = COMMON_CONSTANTS.cCol_Parameter Then
					  TempRowData = .RowData(R)
					  If TempRowData = GridDataType.gridDataTypeFlowParameter Then
						  .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, R, C) = GridComboType.gridComboInternal_AnyUnits
					  ElseIf TempRowData = GridDataType.gridDataTypeFlowUnits Then
						  .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, R, C) = GridComboType.gridComboInternal_AnyUnits
					  ElseIf TempRowData = GridDataType.gridDataTypePressureParameter Then
						  .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, R, C) = GridComboType.gridComboInternal_AnyUnits
					  ElseIf TempRowData = GridDataType.gridDataTypePressureUnits Then
						  .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, R, C) = GridComboType.gridComboInternal_AnyUnits
					  Else
						  .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, R, C) = GridComboType.gridComboNone
					  End If
				  Else
					  .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, R, C) = GridComboType.gridComboNone
				  End If
			  Next R
		  Next C
	  End With

  End Sub
  ''' <summary>
  ''' Every listed heat exchanger model counts as used except the two-shell-pass shell-and-tube. Any
  ''' value not listed leaves UsedFlag at its default of False.
  ''' </summary>
  Function HeatExchTypeUsed(ByRef HType As Integer) As Boolean
	  Dim UsedFlag As Boolean

	  Select Case HType
		  Case HeatExchType.HeatExch_Parallel
			  UsedFlag = True
		  Case HeatExchType.HeatExch_CounterFlow
			  UsedFlag = True
		  Case HeatExchType.HeatExch_XFlow_BothUnmixed
			  UsedFlag = True
		  Case HeatExchType.HeatExch_XFlow_SystemMixed
			  UsedFlag = True
		  Case HeatExchType.HeatExch_XFlow_SecondaryMixed
			  UsedFlag = True
		  Case HeatExchType.HeatExch_ShellAndTube_1_Times2
			  UsedFlag = True
		  Case HeatExchType.HeatExch_Controlled_TdownH
			  UsedFlag = True
		  Case HeatExchType.HeatExch_Controlled_TdownHstag
			  UsedFlag = True
		  Case HeatExchType.HeatExch_ShellAndTube_2_Times4
			  UsedFlag = False
		  Case HeatExchType.HeatExch_specifiedHeatRate
			  UsedFlag = True
		  Case HeatExchType.HeatExch_Temp_Stagnation
			  UsedFlag = True
		  Case HeatExchType.HeatExch_Enth_Stagnation
			  UsedFlag = True
		  Case HeatExchType.HeatExch_specifiedHeatRate_VS_Flow
			  UsedFlag = True
	  End Select

	  HeatExchTypeUsed = UsedFlag

  End Function

  ''' <summary>
  ''' Any value outside the known models, such as a junction with no exchanger model set, is shown
  ''' as "No heat transfer".
  ''' </summary>
  Function HeatExchTypeText(ByRef HType As Integer) As String
	  Dim S As String

	  Select Case HType
		  Case HeatExchType.HeatExch_specifiedHeatRate
			  S = "Specified Heat Rate In Constant"
		  Case HeatExchType.HeatExch_Parallel
			  S = "Parallel"
		  Case HeatExchType.HeatExch_CounterFlow
			  S = "Counter-Flow"
		  Case HeatExchType.HeatExch_XFlow_BothUnmixed
			  S = "Cross-Flow, Both Fluids Unmixed"
		  Case HeatExchType.HeatExch_XFlow_SystemMixed
			  S = "Cross-Flow, System Fluid Mixed"
		  Case HeatExchType.HeatExch_XFlow_SecondaryMixed
			  S = "Cross-Flow, Secondary Fluid Mixed"
		  Case HeatExchType.HeatExch_ShellAndTube_1_Times2
			  S = "Shell & Tube, 1 Shell Pass, Mult. of 2 Tube Passes"
		  Case HeatExchType.HeatExch_Controlled_TdownH
			  S = "Controlled Downstream Temperature"
		  Case HeatExchType.HeatExch_Controlled_TdownHstag
			  S = "Controlled Downstream Temperature (stagnation)"
		  Case HeatExchType.HeatExch_ShellAndTube_2_Times4
			  S = "Shell & Tube, 2 Shell Passes, Mult. of 4 Tube Passes"
		  Case HeatExchType.HeatExch_Temp_Stagnation
			  S = "Temperature Stagnation Rise"
		  Case HeatExchType.HeatExch_Enth_Stagnation
			  S = "Enthalpy Stagnation Rise"
		  Case HeatExchType.HeatExch_specifiedHeatRate_VS_Flow
			  S = "Specified Heat Rate In vs. Flow"
		  Case Else
			  S = "No heat transfer"
	  End Select

	  HeatExchTypeText = S

  End Function

  Sub SetDefaultGraphStyle(ByRef Graph1 As C1.Win.C1Chart.C1Chart)

	  With Graph1
		  .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		  .BackColor = System.Drawing.SystemColors.Window   'we quit using traffic colors and changed to using System chart colors

		  .ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot

		  .ChartArea.Style.Border.Rounding.All = 0
		  .ChartArea.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.Solid

		  .ChartArea.AxisX.Thickness = 1
		  .ChartArea.AxisY.Thickness = 1
		  .ChartArea.AxisY2.Thickness = 1

		  .ChartArea.PlotArea.Boxed = True
	  End With

  End Sub
  Sub SetDefaultGraphLinesStyle(ByRef Graph1 As C1.Win.C1Chart.C1Chart, Optional ByRef SetIndexStart As Integer = -1, Optional ByRef ChartGroupIndex As Integer = 0)
	  Dim Index As Integer, I As Integer, CD As C1.Win.C1Chart.ChartData

	  If SetIndexStart < 0 Then
		  Index = 0
	  Else
		  Index = SetIndexStart
	  End If
	  With Graph1
		  CD = .ChartGroups(ChartGroupIndex).ChartData

		  For I = Index To CD.SeriesList.Count - 1
			  CD.SeriesList(I).LineStyle.Color = GraphPreference.GraphLineColor(I)
			  CD.SeriesList(I).LineStyle.Thickness = GraphPreference.GraphLineThickness(I)
			  CD.SeriesList(I).LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
			  CD.SeriesList(I).SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
		  Next I

		  CD = Nothing
	  End With

  End Sub
  ''' <summary>
  ''' Returns the index of the pipe in slot PipePosition of the junction, looked up from the pipe's
  ''' label. With ReturnSignedValue, the stored sign is kept; for example, a stored -12 gives -(the
  ''' index of pipe 12).
  ''' </summary>
  Function GetNthPipeIndex(ByRef JctIndex As Integer, ByRef PipePosition As Integer, Optional ByRef ReturnSignedValue As Boolean = False) As Integer
	  If EXE_Mode Then On Error Resume Next

	  Dim I As Integer
	  Dim V As Integer
	  Dim TempPipeNumber As Integer

	  With JctObj(JctIndex)
		  ' For these types the slots may have gaps, so the position counts only filled slots
		  ' among 1..3. For example, slots (5, 0, 7) at position 2 give pipe 7. Any other type
		  ' reads the slot directly.
		  If .JctType = JuncType.SpecialCV Or .JctType = JuncType.PCVEndL Then
			  V = 0
			  For I = 1 To 3
				  If .PipeNumber(I) <> 0 Then V = V + 1
				  If V = PipePosition Then
					  TempPipeNumber = .PipeNumber(I)
					  Exit For
				  End If
			  Next I
		  Else
			  TempPipeNumber = .PipeNumber(PipePosition)
		  End If
	  End With

	  If ReturnSignedValue = True Then
		GetNthPipeIndex = PipeIndexFromTag(System.Math.Abs(TempPipeNumber)) * Math.Sign(TempPipeNumber)
	  Else
		GetNthPipeIndex = PipeIndexFromTag(System.Math.Abs(TempPipeNumber))
	  End If
  End Function

  ''' <summary>
  ''' Opens the diameter picker for the loss-multiplier grid and writes the chosen inner diameter
  ''' into the current cell. The picker is preset in turn from the upstream pipe, then from the
  ''' last-used pipe, then from "Steel - ANSI" or the first material in the list.
  ''' </summary>
  Public Sub GetNominalID(ByRef SourceForm As iSpecWinOptimization)
	  Dim MatListIndex As Integer
	  Dim Index As Integer
	  Dim frmDiameter As DiameterForm

	  ' Column 1 of the grid is the diameter column; any other column stops with a message before
	  ' the form is created.
	  If SourceForm.cGRD_LossMultiplier.Col <> 1 Then
		  Dim Msg As String
		  Msg = "The cursor must be in the diameter column in order to insert a diameter."
		  MsgBox(Msg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, AFTAppName)
		  Exit Sub
	  End If

	  If NumberOfPipeMaterials = 0 Then
		  Dim Msg As String
		  Msg = "There are no materials in the pipe material database from which to choose. Cannot select a nominal diameter."
		  MsgBox(Msg, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, AFTAppName)
		  Exit Sub
	  End If

	  frmDiameter = New DiameterForm
	  frmDiameter.LoadUserMats()
	  Dim FoundFlag As Boolean
	  Dim UpstreamMatFound As Boolean = False

	  Dim tempStr As String = SourceForm.cLBL_ConnectedPipe_Upstream.Text
	  ' The upstream pipe's label is read from the form's label text. Material, size and type are
	  ' matched in that order, each only if the previous step succeeded. UpstreamMatFound records
	  ' only the material match, so a matched material with an unmatched size still skips the
	  ' fallbacks.
	  Index = PipeIndexFromTag(CInteger(tempStr, False))
	  If Index > 0 Then
		  With frmDiameter
			  FoundFlag = Change_ComboBox_ListIndex(.CMB_Material, PipeObj(Index).Material, False, False, False)
			  UpstreamMatFound = FoundFlag
			  If FoundFlag Then
				  FoundFlag = Change_ComboBox_ListIndex(.CMB_Size, PipeObj(Index).Size, False, False, False)
				  If FoundFlag Then
					  FoundFlag = Change_ComboBox_ListIndex(.CMB_Type, PipeObj(Index).MaterialType, False, False, False)
				  End If
			  End If
		  End With
	  End If

	  If Not UpstreamMatFound Then
		  '2- Select Last used material and size (from Parameter data)
		  Dim LastUsedWasFound As Boolean = False
		  If ParameterData.UseLastPipeAsDefault Then
			  If Not EmptyString(ParameterData.LastMaterial) Then
				  With frmDiameter
					  FoundFlag = Change_ComboBox_ListIndex(.CMB_Material, ParameterData.LastMaterial, False, False, False)
					  If FoundFlag Then
						  FoundFlag = Change_ComboBox_ListIndex(.CMB_Size, ParameterData.LastSize, False, False, False)
						  If FoundFlag Then
							  .CMB_Type.SelectedIndex = -1
							  FoundFlag = Change_ComboBox_ListIndex(.CMB_Type, ParameterData.LastType, False, False, False)
							  If FoundFlag Then LastUsedWasFound = True
						  End If
					  End If
				  End With
			  End If
		  End If

		  '3- Select Steel- ANSI material with default size
		  If LastUsedWasFound = False Then
			  ' A result of 0 or less from GetMatNameIndex means the named material was not found,
			  ' so the first entry in the material list is used instead.
			  MatListIndex = GetMatNameIndex("Steel - ANSI")
			  If MatListIndex > 0 Then
				  FoundFlag = Change_ComboBox_ListIndex(frmDiameter.CMB_Material, PipeMaterialList(MatListIndex).Name, False, False, False)
			  Else
				  FoundFlag = Change_ComboBox_ListIndex(frmDiameter.CMB_Material, PipeMaterialList(1).Name, False, False, False)
			  End If
		  End If
	  End If


	  frmDiameter.ShowDiameter()
	  Dim Response As System.Windows.Forms.DialogResult
	  Response = frmDiameter.ShowDialog()

	  If Response = System.Windows.Forms.DialogResult.OK Then
		  ' Units are compared by their display text. When they match, the dialog's text is copied
		  ' unchanged; otherwise the number is passed through feet. For example, 6 with dialog
		  ' units in inches and grid units in feet gives 0.5.
		  If SourceForm.cCMB_MultiplierDiameterUnits.Text = frmDiameter.CMB_InnerDiameterUnits.Text Then
			  SourceForm.cGRD_LossMultiplier.Text = frmDiameter.TXT_InnerDiameter.Text
		  Else
			  Dim LocalDiameter As Single
			  LocalDiameter = Convert_From_Feet(SourceForm.cCMB_MultiplierDiameterUnits.Text) * Convert_To_Feet(frmDiameter.CMB_InnerDiameterUnits.Text)
			  LocalDiameter = LocalDiameter * CSingle(frmDiameter.TXT_InnerDiameter.Text, False, False)
			  With SourceForm.cGRD_LossMultiplier
				  .Text = FormatStandard(LocalDiameter, True)
			  End With
		  End If
	  End If

	  ' The form is disposed only after its values have been read.
	  frmDiameter.Dispose()
	  frmDiameter = Nothing

  End Sub
  ''' <summary>
  ''' gridOnly shows the loss text box and label; none hides both the loss controls and the
  ''' constants button; any other state shows only the constants button.
  ''' </summary>
  Sub LossControlArrangement(ByRef LocalForm As iCommonJunctionForm, ByRef ControlState As Integer)

	  If EXE_Mode Then On Error Resume Next

	  Dim ShowLoss As Boolean
	  Dim ShowConstants As Boolean

	  Select Case ControlState
		  Case Is = JuncConstStatus.gridOnly
			  ShowLoss = True
			  ShowConstants = False
		  Case Is = JuncConstStatus.none
			  ShowLoss = False
			  ShowConstants = False
		  Case Else
			  ShowLoss = False
			  ShowConstants = True
	  End Select


	  With LocalForm
		  .cBTN_Constants.Enabled = ShowConstants
		  .cBTN_Constants.Visible = ShowConstants
		  .cTXT_Loss.Visible = ShowLoss
		  .cTXT_Loss.Enabled = ShowLoss
		  .cLBL_Loss.Visible = ShowLoss
		  .cLBL_Loss.Enabled = ShowLoss

	  End With

  End Sub
  ''' <summary>
  ''' textType 0 gives the full label and 1 the abbreviated one. Any other textType or curve kind
  ''' returns Nothing.
  ''' </summary>
  Function EfficiencyParameterText(ByRef FlowType As Integer, Optional ByRef textType As Integer = 0) As String
	  Dim S As String

	  Select Case textType
		  Case 0
			  Select Case FlowType
				  Case DevType.VariableEta
					  S = "Efficiency"
				  Case DevType.VariablePower
					  S = "Power"
			  End Select
		  Case 1
			  Select Case FlowType
				  Case DevType.VariableEta
					  S = "Eff."
				  Case DevType.VariablePower
					  S = "Power"
			  End Select
	  End Select

	  EfficiencyParameterText = S
  End Function
  ''' <summary>
  ''' Converts a vertical position Y into the grid row under it and returns the absolute value of
  ''' that row's RowData, or 0 below the last row. The walk starts below the header row and adds the
  ''' heights of visible rows from TopRow, so hidden rows take no space.
  ''' </summary>
  Function GridPipeNumber(ByRef JctGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef Y As Single) As Integer
	  Dim I As Integer, Summier As Single

	  With JctGrid
		  Summier = .RowHeight(0)
		  I = .TopRow - 1
		  ' Worked example: a header of 20, rows of 18 and TopRow 1 with Y = 45 reach a sum of 38
		  ' at row 1 and 56 at row 2, so row 2 is returned.
		  Do Until Y <= Summier
			  I = I + 1
			  If I > .Rows - 1 Then Exit Do

			  If Not .RowHidden(I) Then Summier = Summier + .RowHeight(I)
		  Loop

		  If I < .Rows Then
			  GridPipeNumber = System.Math.Abs(.RowData(I))
		  Else
			  GridPipeNumber = 0
		  End If

	  End With


  End Function
  ''' <summary>
  ''' An angle of exactly 90 uses the dedicated 90-degree relations. For any other angle, smooth and
  ''' mitre bends pass the angle on, while the standard bend always uses the 45-degree relation. An
  ''' unknown type leaves K at 0.
  ''' </summary>
  Function CalcBend_K(ByVal ElbowType As Integer, ByRef d As Single, ByRef Angle As Single, ByRef R_D As Single, Optional ByRef localBaseAreaRatio As Single = 1) As Object
	  If EXE_Mode Then On Error Resume Next

	  Dim KValue As Single

	  If (Angle = 90.0#) Then
		  If (ElbowType = LossType.BendSmooth) Then
			  KValue = K_Bend_90_Smooth(d, R_D)
		  ElseIf (ElbowType = LossType.BendMitre) Then
			  KValue = K_Bend_90_Mitre(d)
		  ElseIf (ElbowType = LossType.BendStandard) Then
			  KValue = K_Bend_90_Standard(d)
		  End If
	  Else
		  If (ElbowType = LossType.BendSmooth) Then
			  KValue = K_Bend_Any_Smooth(d, R_D, Angle)
		  ElseIf (ElbowType = LossType.BendStandard) Then
			  KValue = K_Bend_45_Standard(d)
		  ElseIf (ElbowType = LossType.BendMitre) Then
			  KValue = K_Bend_Any_Mitre(d, Angle)
		  End If
	  End If

	  ' K is scaled by the square of the base area ratio; for example, K 0.3 with a ratio of 2
	  ' becomes 1.2.
	  CalcBend_K = KValue * localBaseAreaRatio ^ 2

  End Function

  Function CalcScreen_K(ByVal ScreenType As Integer, ByRef AreaRatio1 As Single, ByRef AreaRatio2 As Single, ByRef R_D As Single, Optional ByRef localBaseAreaRatio As Single = 1) As Object
	  Dim KValue As Single, alpha As Single

	  If EXE_Mode Then On Error Resume Next

	  CalcScreen_K = 0.0
	  ' A zero area ratio returns 0 without calling any of the loss relations.
	  If (AreaRatio1 = 0.0 Or AreaRatio2 = 0.0) Then Exit Function

	  Select Case ScreenType
		  Case LossType.ScreenSquareOrifice
			  alpha = 1.0# 'The friction parameter
			  KValue = K_Orifice_SquareEdged(AreaRatio1, AreaRatio2, alpha) 'Square-edged orifice (LIN363)

		  Case LossType.ScreenEasedOrifice
			  alpha = 1.0# 'The friction parameter
			  KValue = K_Orifice_RoundEdge(AreaRatio1, AreaRatio2, R_D, alpha) ' Round edged Orifice

		  ' The mesh screens use only AreaRatio1, while both orifice forms use both ratios with a
		  ' friction parameter of 1. An unknown type gives 0.
		  Case LossType.ScreenWireMesh
			  KValue = K_Screen_WireMesh(AreaRatio1)   'Wire-mesh screen (LIN372)

		  Case LossType.ScreenSilkThreadMesh
			  KValue = K_Screen_SilkThreadMesh(AreaRatio1)   'Silk-thread mesh (LIN364)

	  End Select

	  ' As with bends, the square of the base area ratio rescales K to the base area.
	  CalcScreen_K = KValue * localBaseAreaRatio ^ 2

  End Function

  ''' <summary>
  ''' Any text that is not empty and not "(None)" makes the combo select its "(None)" item, so a
  ''' value typed into the combo is not kept.
  ''' </summary>
  Public Sub ChkCustomVal(ByRef Combo1 As AFTComboBox)
	  If EXE_Mode Then On Error Resume Next

	  Dim S As String

	  S = "(None)"

	  If Combo1.Text = S Or Len(Combo1.Text) = 0 Then Exit Sub
	  Combo1.SelectedIndex = Combo1.AFTListGetIndex(S)
  End Sub
  ''' <summary>
  ''' A Highlight of -1 maps to 0, and any other value maps to -1.
  ''' </summary>
  Function CheckHighlight() As Integer
	  If ParameterData.Highlight = -1 Then
		  CheckHighlight = 0
	  Else
		  CheckHighlight = -1
	  End If
  End Function
  ' Checks the junction number entered on the form (cTXT_JctNumber).
  Public Sub ChkJctNum(ByRef SourceForm As iCommonJunctionForm, ByRef ErrorsExist As Boolean)
	  Dim Match As Integer, MsgFlag As String
	  Dim tempJctNumber As Integer

	  'Make sure the junction number is a valid number and the number is unique.

	  Err.Clear()

	  If Len(SourceForm.cTXT_JctNumber.Text) <= 0 Then Exit Sub

	  tempJctNumber = CInteger(SourceForm.cTXT_JctNumber.Text, False)
	  If Err.Number > 0 Then
		  MsgFlag = "Only integers are allowed for junction label numbers."
		  MsgFlag = MsgFlag & " Please select a new junction label."
		  GoTo ChkJctNumError
	  End If

	  ' Values outside 1..99999 are rejected after the text has already been shown to parse as an
	  ' integer.
	  If CInteger(SourceForm.cTXT_JctNumber.Text, False) < 1 Or CInteger(SourceForm.cTXT_JctNumber.Text, False) > 99999 Then
		  MsgFlag = "All junction numbers must be integers between"
		  MsgFlag = MsgFlag & " 1 and " & 99999.ToString & ". Please select a new junction number."
		  GoTo ChkJctNumError
	  End If

	  With SourceForm.cTXT_JctNumber
		  ' The text is rewritten in its normalized form, for example "007" becomes "7", before it
		  ' is compared with the junction's current number.
		  .Text = ToSTR(CInteger(.Text, False))
		  tempJctNumber = CInteger(.Text, False)
		  If tempJctNumber <> JctObj(SourceForm.cCurrentJctIndex).Number Then
			  ' The parent-scenario question is asked only when the new number is free and the
			  ' junction's current number is used in a parent scenario.
			  If Not JctTagRegister.IsTagOKToUse(tempJctNumber) Then
				  MsgFlag = "A junction has already been assigned '" & Trim(SourceForm.cTXT_JctNumber.Text)
				  MsgFlag = MsgFlag & "' as a label number in one or more scenarios." & vbNewLine
				  MsgFlag = MsgFlag & "Please select one that is not currently being used."
				  GoTo ChkJctNumError
			  ElseIf JctTagRegister.IsTagUsedInAParentScenario(JctObj(SourceForm.cCurrentJctIndex).Number) Then
				  MsgFlag = "This junction exists in one or more parent scenarios." & " If you change the junction number all junction data will become permanently disconnected from the parent scenario."
				  MsgFlag = MsgFlag & vbNewLine & vbNewLine & "Do you want to change the junction number here?"
				  Match = MsgBox(MsgFlag, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, AFTAppName)
				  ' Cancel skips the error message but still restores the old number and sets
				  ' ErrorsExist.
				  If Match = MsgBoxResult.Cancel Then GoTo ChkJctNumReset
			  End If
		  End If
	  End With

	  Exit Sub


' Every error message falls through into the reset, which restores the form object's number and
' selects the whole text for re-entry.
ChkJctNumError:
	  MsgBox(MsgFlag, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, AFTAppName)

ChkJctNumReset:
	  With SourceForm.cTXT_JctNumber
		  .Text = ToSTR(SourceForm.cFormJCTObj.Number)
		  ' Focus is requested only for a control that can take it, and the text is selected
		  ' either way.
		  If .Enabled = True And .Visible = True Then .Focus()
		  .SelectionStart = 0
		  .SelectionLength = Len(.Text)
	  End With

	  ErrorsExist = True


  End Sub

  ''' <summary>
  ''' Presets the icon dialog from the junction, substituting toolbox defaults for an index or
  ''' rotation below 0 and for an empty color.
  ''' </summary>
  Sub ChangeJctIcon(ByRef CurrentPic As System.Windows.Forms.PictureBox, ByRef TempJctObject As CJctCommon)

	  Dim Response As System.Windows.Forms.DialogResult

	  System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

	  Dim frmIcon As New IconForm

	  With frmIcon
		  .IconJctType = TempJctObject.JctType
		  If TempJctObject.IconIndex < 0 Then
			  .IconIdx = ToolboxData(TempJctObject.JctType).UserDefaultIcon
		  Else
			  .IconIdx = TempJctObject.IconIndex
		  End If

		  Dim tempRotation As System.Drawing.RotateFlipType = CType(TempJctObject.IconRotation, System.Drawing.RotateFlipType)
		  If CInt(tempRotation) < 0 Then
			  tempRotation = CType(ToolboxData(TempJctObject.JctType).UserDefaultRotation, System.Drawing.RotateFlipType)
		  End If
		  .IconRotation = CType(tempRotation, System.Drawing.RotateFlipType)

		  Dim tempColor As System.Drawing.Color = TempJctObject.WSLabelColor
		  If tempColor.IsEmpty Then
			  tempColor = ToolboxData(TempJctObject.JctType).UserDefaultColor
		  End If
		  .IconColor = tempColor
		  .tbColor.Color = tempColor

		  .LoadIcons()
	  End With

	  System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	  System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
	  Response = frmIcon.ShowDialog

	  ' OK stores the chosen index, color and rotation on the junction and redraws the picture
	  ' from them.
	  If Response = System.Windows.Forms.DialogResult.OK Then
		  CurrentPic.Image = GetJunctionIcon(CType(frmIcon.IconJctType, JunctionTypeEnum), CInt(frmIcon.IconIdx), frmIcon.IconRotation, frmIcon.IconColor, False)
		  CurrentPic.Tag = frmIcon.IconIdx
		  TempJctObject.IconIndex = CInt(frmIcon.IconIdx)
		  TempJctObject.WSLabelColor = frmIcon.IconColor
		  TempJctObject.IconRotation = CInt(frmIcon.IconRotation)

	  ElseIf Response = System.Windows.Forms.DialogResult.Yes Then  'we changed the Cancel of the icon form to Yes/Reset/whatever you want
		  ' Yes resets the junction: it draws the toolbox defaults and stores rotation -1 and an
		  ' empty color, which the checks at the top of this routine read back as "use defaults"
		  ' the next time the dialog opens.
		  CurrentPic.Image = GetJunctionIcon(CType(frmIcon.IconJctType, JunctionTypeEnum), CInt(ToolboxData(frmIcon.IconJctType).UserDefaultIcon), CType(ToolboxData(frmIcon.IconJctType).UserDefaultRotation, System.Drawing.RotateFlipType), ToolboxData(frmIcon.IconJctType).UserDefaultColor, False)
		  CurrentPic.Tag = frmIcon.IconIdx
		  TempJctObject.IconIndex = CInt(frmIcon.IconIdx)
		  TempJctObject.WSLabelColor = System.Drawing.Color.Empty ' the user returns color to default value
		  TempJctObject.IconRotation = -1

	  End If

	  frmIcon.Dispose()

	  System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

  End Sub
End Module
