' Writes the column titles into row 0 of a caller-supplied C1FlexGridClassic grid for a tabular
' report of pipe data. Column 0 is always titled "Pipe". After it, each integer code held in
' mvarMDParameters, taken in array order from index 1 to mvarNumMDParameters, adds one or more
' titled columns, and each title is paired with a SetGridColAlignment call. Columns are added to
' the grid in blocks of 35 while writing and trimmed to the exact count at the end. Two codes read
' shared state: code 13 follows COMPDATA.SystemData.AltLossFactorMethod and code 70 follows
' OUTPUT.IsHeatTransferModeled(), so those settings need to be in place before the call.
#Region "Imports"

Imports C1.Win.C1FlexGrid

Imports System.Math
Imports MatLibArrow6

#End Region '#Imports

#Region "Namespace"

#End Region '#Namespace

Partial Class CPipe
#Region "Pipe Methods"
	
	#Region "Pipe Output"
	
	''' <summary>
	''' Takes the grid ByRef and changes it in place: the row 0 cell text, column alignment, the
	''' column count, the current cell and the scroll position all change, while rows below the
	''' header are not written. Codes with no matching Case add no column and are skipped silently,
	''' so the final column count is 1 plus the columns contributed by recognised codes.
	''' </summary>
	Public Sub LoadMDHeader(ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
		'********************************************************************************
		'*  LoadMDHeader does the following:                                            *
		'*  1) Initializes the MD Report fixed grid header                              *
		'*********************************************************************************
		
		Dim Col As Integer
		' Index walks the parameter code array from 1 upward, one code per loop pass.
		Dim Index As Integer
		' Count only drives the three insulation layers in the heat-transfer block of code 70; its
		' range 3 to 5 is offset by 2 to number the titles.
		Dim Count As Integer
		' ParameterCode holds the current code so the Select Case below reads the array once per
		' iteration.
		Dim ParameterCode As Integer
		' ThisInsulationTitle is the shared first line for a group of insulation titles, so every
		' column of one layer starts with the same "Insulation #n" text.
		Dim ThisInsulationTitle As String
		
		' In EXE_Mode a runtime error in any statement below is skipped and execution continues
		' with the next statement, so the header is still finished with whatever titles succeeded;
		' outside EXE_Mode the error reaches the caller and the header is left partly built.
		If EXE_Mode Then On Error Resume Next
		
		' All grid members below act on LocalGrid through this With block; .Text writes into the
		' cell addressed by the current .Row and .Col, which is why each title is preceded by
		' setting .Col.
		With LocalGrid
			' Col is the running index of the last titled column; every Case increments it before
			' writing, so it always points at a written cell and ends as the index of the last
			' header column.
			Col = 0
			' Every title in this method goes into row 0; the row is only ever set back to 0,
			' never to another row.
			.Row = 0
			.Col = Col
			.Text = "Pipe"
			' Each title gets a SetGridColAlignment call on its own column. Across the method,
			' numeric value titles use RightBottom, unit and free-text titles mostly use
			' LeftBottom, titles such as "Applied" and "Show In" use CenterBottom, and CenterTop
			' is passed as the second alignment in every call.
			CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
			' Codes are processed in array order, and that order is the left-to-right column
			' order. With mvarNumMDParameters at 0 the loop body never runs, and the grid is
			' trimmed to the single "Pipe" column.
			For Index = 1 To mvarNumMDParameters
				' Keeps at least three unused columns past Col before each code is handled,
				' because three is the most any Case except 70 adds (codes 11 and 139). If the
				' check is false then Col <= .Cols - 4, so three more titles end at .Cols - 1, the
				' last valid index. Example: with .Cols = 10 and Col = 6 the check passes and code
				' 11 fills columns 7, 8 and 9; with Col = 7 the grid first grows to 45 columns.
				If Col >= .Cols - 3 Then
					.Cols = .Cols + 35
					' Points the current row back at the header row after widening the grid, so
					' the next .Text still lands in row 0.
					.Row = 0
				End If
				' No range check is made on the code; any value without a Case below falls through
				' the Select without moving Col.
				ParameterCode = mvarMDParameters(Index)
				' The order of these Case blocks has no effect on the output; only the order of
				' codes in mvarMDParameters decides where each title appears.
				Select Case ParameterCode
					' Code 1 gives the "Name" column, left-aligned, unlike the centered "Pipe"
					' column at index 0.
					Case 1
						Col = Col + 1
						.Col = Col
						.Text = "Name"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					' A single centered column; codes that add one column leave Col exactly one
					' step further on.
					Case 10
						Col = Col + 1
						.Col = Col
						.Text = "Pipe" & vbCrLf & "Defined"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					' Like many codes below, this one adds a value column followed by a units
					' column. The value title is right-aligned and the units title is
					' left-aligned, and both always appear together.
					Case 7
						Col = Col + 1
						.Col = Col
						.Text = "Length"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Length" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 9
						Col = Col + 1
						.Col = Col
						.Text = "Hydraulic" & vbCrLf & "Diameter"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Hydraulic" & vbCrLf & "Diam. Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					' One of the two codes that add three columns at once, which sets the
					' three-column headroom kept by the check at the top of the loop.
					Case 11
						Col = Col + 1
						.Col = Col
						.Text = "Friction" & vbCrLf & "Data Set"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Roughness"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Roughness" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					' The column count for this code depends on the system-wide loss method. Both
					' equivalent-length methods (English and Metric) give two columns, the length
					' and its units, while any other method gives the single "Losses (K)" column.
					' Titles after this code therefore sit one column further right under the
					' equivalent-length methods.
					Case 13
						Select Case COMPDATA.SystemData.AltLossFactorMethod
							Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
								Col = Col + 1
								.Col = Col
								.Text = "Added Equivalent" & vbCrLf & "Length"
								CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
								Col = Col + 1
								.Col = Col
								.Text = "Equivalent" & vbCrLf & "Length Units"
								CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Case Else
								Col = Col + 1
								.Col = Col
								.Text = "Losses (K)"
								CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						End Select
					' Codes 53, 54 and 51 each add one right-aligned factor column.
					Case 53
						Col = Col + 1
						.Col = Col
						.Text = "Design" & vbCrLf & "Factor"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 54
						Col = Col + 1
						.Col = Col
						.Text = "Design Factor" & vbCrLf & "For Losses"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 51
						Col = Col + 1
						.Col = Col
						.Text = "Design Factor" & vbCrLf & "Heat Transfer"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 104
						Col = Col + 1
						.Col = Col
						.Text = "Scaling" & vbCrLf & "Factor (%)"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 105
						Col = Col + 1
						.Col = Col
						.Text = "Scaled" & vbCrLf & "Hyd. Diam."
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Scaled Hyd." & vbCrLf & "Diam. Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 12
						Col = Col + 1
						.Col = Col
						.Text = "Number" & vbCrLf & "Parallel Pipes"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					' One column per code here, so the loop-top headroom check is enough.
					Case 121
						Col = Col + 1
						.Col = Col
						.Text = "Partially Full" & vbCrLf & "Initially"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 136
						Col = Col + 1
						.Col = Col
						.Text = "Wavespeed Source"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 135
						Col = Col + 1
						.Col = Col
						.Text = "Wavespeed"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Wavespeed" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 137
						Col = Col + 1
						.Col = Col
						.Text = "Impedance"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Impedance" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 28
						Col = Col + 1
						.Col = Col
						.Text = "Initial Flow"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Initial Flow" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					' The up and down junctions share one column title rather than getting a
					' column each.
					Case 40
						Col = Col + 1
						.Col = Col
						.Text = "Junctions" & vbCrLf & "(Up,Down)"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 8
						Col = Col + 1
						.Col = Col
						.Text = "Geometry"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 4
						Col = Col + 1
						.Col = Col
						.Text = "Material"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 5
						Col = Col + 1
						.Col = Col
						.Text = "Size"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 6
						Col = Col + 1
						.Col = Col
						.Text = "Type"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 25
						Col = Col + 1
						.Col = Col
						.Text = "Thermal" & vbCrLf & "Boundary"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 26
						Col = Col + 1
						.Col = Col
						.Text = "Ambient Temp."
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Ambient Temp." & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 27
						Col = Col + 1
						.Col = Col
						.Text = "Heat Flux/Rate"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Heat Flux/" & vbCrLf & "Rate Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					' Code 70 can add 28 columns, far more than the three-column headroom kept at
					' the loop top, so it runs its own check against 35. If the check is false,
					' Col <= .Cols - 36 and 28 titles fit. If it is true, one block of 35 is
					' added, and the loop-top guarantee of Col <= .Cols - 4 leaves at least 39
					' free columns. Example: with .Cols = 40 and Col = 10, 10 >= 5 holds, so the
					' grid grows to 75 before columns 11 to 38 are written.
					Case 70
						If Col >= .Cols - 35 Then
							.Cols = .Cols + 35
							.Row = 0
						End If
						' With heat transfer modeled, the block is 28 titles: ten for geometry,
						' units, internal surface and pipe wall, fifteen for three insulation
						' layers and three for the external surface. Otherwise only the
						' five-column summary in the Else branch is written.
						If OUTPUT.IsHeatTransferModeled() Then
							Col = Col + 1
							.Col = Col
							.Text = "Heat Transfer" & vbCrLf & "Geometry"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Col = Col + 1
							.Col = Col
							.Text = "Convection" & vbCrLf & "Units"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Col = Col + 1
							.Col = Col
							.Text = "Conductivity" & vbCrLf & "Units"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Col = Col + 1
							.Col = Col
							.Text = "Thickness" & vbCrLf & "Units"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Col = Col + 1
							.Col = Col
							.Text = "Internal" & vbCrLf & "Applied"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Col = Col + 1
							.Col = Col
							.Text = "Internal" & vbCrLf & "Area Ratio"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Col = Col + 1
							.Col = Col
							.Text = "Internal" & vbCrLf & "Convection Coef."
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Col = Col + 1
							.Col = Col
							.Text = "Pipe Wall" & vbCrLf & "Applied"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Col = Col + 1
							.Col = Col
							.Text = "Pipe Wall" & vbCrLf & "Area Ratio"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Col = Col + 1
							.Col = Col
							.Text = "Pipe Wall" & vbCrLf & "Conductivity"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							' Three passes of five titles each; Count - 2 turns 3, 4, 5 into the
							' layer numbers 1, 2, 3 shown in the titles, so the loop fills columns
							' Col+1 to Col+15.
							For Count = 3 To 5
								ThisInsulationTitle = "Insulation #" & ToSTR(Count - 2)
								Col = Col + 1
								.Col = Col
								.Text = ThisInsulationTitle & vbCrLf & "Applied"
								CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
								Col = Col + 1
								.Col = Col
								.Text = ThisInsulationTitle & vbCrLf & "Insulation Type"
								CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
								Col = Col + 1
								.Col = Col
								.Text = ThisInsulationTitle & vbCrLf & "Area Ratio"
								CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
								Col = Col + 1
								.Col = Col
								.Text = ThisInsulationTitle & vbCrLf & "Thickness"
								CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
								Col = Col + 1
								.Col = Col
								.Text = ThisInsulationTitle & vbCrLf & "Conductivity"
								CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Next Count
							' The external-surface titles follow the last insulation layer and
							' close the 28-column block.
							Col = Col + 1
							.Col = Col
							.Text = "External" & vbCrLf & "Applied"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Col = Col + 1
							.Col = Col
							.Text = "External" & vbCrLf & "Area Ratio"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Col = Col + 1
							.Col = Col
							.Text = "External" & vbCrLf & "Convection"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Else
							' Without heat transfer modeled, this branch adds five columns: a
							' thickness units column and four for a single insulation layer,
							' "Insulation #1". This set has a "Data Source" column and no area
							' ratio or conductivity columns, unlike the layers in the modeled
							' branch.
							Col = Col + 1
							.Col = Col
							.Text = "Thickness" & vbCrLf & "Units"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							' The title is fixed here rather than built from Count, because only
							' one layer is listed in this branch.
							ThisInsulationTitle = "Insulation #1"
							Col = Col + 1
							.Col = Col
							.Text = ThisInsulationTitle & vbCrLf & "Applied"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Col = Col + 1
							.Col = Col
							.Text = ThisInsulationTitle & vbCrLf & "Insulation Type"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Col = Col + 1
							.Col = Col
							.Text = ThisInsulationTitle & vbCrLf & "Thickness"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
							Col = Col + 1
							.Col = Col
							.Text = ThisInsulationTitle & vbCrLf & "Data Source"
							CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						End If
					' Codes from here to the end follow the same one- or two-column patterns; none
					' of them changes .Cols, relying on the check at the top of the loop.
					Case 60
						Col = Col + 1
						.Col = Col
						.Text = "Viscosity" & vbCrLf & "Model"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 62
						Col = Col + 1
						.Col = Col
						.Text = "Viscosity" & vbCrLf & "Data"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 14
						Col = Col + 1
						.Col = Col
						.Text = "Fluid"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 15
						Col = Col + 1
						.Col = Col
						.Text = "Pressure"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Pressure" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 16
						Col = Col + 1
						.Col = Col
						.Text = "Temperature"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Temperature" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 17
						Col = Col + 1
						.Col = Col
						.Text = "Density"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Density" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 18
						Col = Col + 1
						.Col = Col
						.Text = "Viscosity"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Viscosity" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 20
						Col = Col + 1
						.Col = Col
						.Text = "Bulk Modulus"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Bulk Modulus" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 19
						Col = Col + 1
						.Col = Col
						.Text = "Vapor Pressure"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Vapor Pressure" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 130
						Col = Col + 1
						.Col = Col
						.Text = "Wall Thickness"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Wall Thickness" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 131
						Col = Col + 1
						.Col = Col
						.Text = "Mod. of Elasticity"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Mod. of Elasticity" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 132
						Col = Col + 1
						.Col = Col
						.Text = "Poisson Ratio"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 134
						Col = Col + 1
						.Col = Col
						.Text = "Restraint" & vbCrLf & "Constant"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 133
						Col = Col + 1
						.Col = Col
						.Text = "Restraint" & vbCrLf & "Type"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 55
						Col = Col + 1
						.Col = Col
						.Text = "Outer Pipe ID"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Outer Pipe ID" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 56
						Col = Col + 1
						.Col = Col
						.Text = "Inner Pipe OD"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Inner Pipe OD" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 66
						Col = Col + 1
						.Col = Col
						.Text = "Duct Width"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Duct Width" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 67
						Col = Col + 1
						.Col = Col
						.Text = "Duct Height"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Duct Height" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 57
						Col = Col + 1
						.Col = Col
						.Text = "Flow Area"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Flow Area" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 58
						Col = Col + 1
						.Col = Col
						.Text = "Wetted Perim."
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Wetted Perim." & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 59
						Col = Col + 1
						.Col = Col
						.Text = "Coil Diameter"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Coil Diameter" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 3
						Col = Col + 1
						.Col = Col
						.Text = "Special" & vbCrLf & "Condition"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					' Three columns here: value, units and location. Together with code 11, this
					' is the largest addition outside code 70.
					Case 139
						Col = Col + 1
						.Col = Col
						.Text = "Stagnant Pressure"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Stagnant Pressure" & vbCrLf & "Units"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
						Col = Col + 1
						.Col = Col
						.Text = "Stagnant Pressure" & vbCrLf & "Location"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 52
						Col = Col + 1
						.Col = Col
						.Text = "Design" & vbCrLf & "Alerts"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.RightBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					' Codes 2, 41, 42 and 43 each add one title; 2, 41 and 42 are centered while
					' 43 is left-aligned.
					Case 2
						Col = Col + 1
						.Col = Col
						.Text = "Show" & vbCrLf & "Number/Name/Size/Schedule"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 41
						Col = Col + 1
						.Col = Col
						.Text = "Show On" & vbCrLf & "Workspace"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 42
						Col = Col + 1
						.Col = Col
						.Text = "Show In" & vbCrLf & "Output"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 43
						Col = Col + 1
						.Col = Col
						.Text = "Show On" & vbCrLf & "Visual Report"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 30
						Col = Col + 1
						.Col = Col
						.Text = "Sizing" & vbCrLf & "Level"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					' A single left-aligned column whose title spans two lines like most titles
					' here, using vbCrLf inside the cell text.
					Case 33
						Col = Col + 1
						.Col = Col
						.Text = "Pipe Link" & vbCrLf & "(d) is dependent"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 31
						Col = Col + 1
						.Col = Col
						.Text = "Pipe Size" & vbCrLf & "Range"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 32
						Col = Col + 1
						.Col = Col
						.Text = "Constraints"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 110
						Col = Col + 1
						.Col = Col
						.Text = "Zero Cost" & vbCrLf & "If Initial"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 34
						Col = Col + 1
						.Col = Col
						.Text = "Cost Databases" & vbCrLf & "Used"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.CenterBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 35
						Col = Col + 1
						.Col = Col
						.Text = "Material" & vbCrLf & "Cost Multiplier"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 37
						Col = Col + 1
						.Col = Col
						.Text = "Installation" & vbCrLf & "Cost Multiplier"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 38
						Col = Col + 1
						.Col = Col
						.Text = "Maintenance" & vbCrLf & "Cost Multiplier"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 36
						Col = Col + 1
						.Col = Col
						.Text = "Fittings & Losses" & vbCrLf & "Cost Multiplier"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					' Codes 101 and 102 are the last handled; each adds one left-aligned column.
					Case 101
						Col = Col + 1
						.Col = Col
						.Text = "Service" & vbCrLf & "Start"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
					Case 102
						Col = Col + 1
						.Col = Col
						.Text = "Service" & vbCrLf & "End"
						CommonControls.SetGridColAlignment(LocalGrid, C1.Win.C1FlexGrid.TextAlignEnum.LeftBottom, Col, 1, C1.Win.C1FlexGrid.TextAlignEnum.CenterTop)
				End Select
			Next Index
			' Trims the grid to exactly the written titles, dropping the spare columns left by the
			' 35-column growth steps. Example: codes 1 and 7 give Col = 3 ("Pipe", "Name",
			' "Length", "Length Units"), so .Cols becomes 4.
			.Cols = Col + 1
			' Resets the current cell to the top-left header cell, so later work on the grid
			' starts from a known position.
			.Row = 0
			.Col = 0
			' Scrolls the view back to the first row and column, so the grid is shown from its
			' origin even if it had been scrolled before the header was rebuilt.
			.TopRow = 0
			.LeftCol = 0
		End With
	End Sub

#End Region '#Pipe Output
#End Region '#Pipe Methods
End Class

#Region "Namespace"

#End Region '#Namesapce
