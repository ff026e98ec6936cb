' Copies what the user edited on the curve-fit form (grid units, curve-fit constants, option
' buttons and text boxes) into pump configuration records, junction objects and the shared
' RawDataObj, and manages the list of pump configurations. All units are read as text from row 2
' of GRD_Data, the units row, at the column that GetGridColForDataType returns for a data type.
' Both public transfer routines first call TransferUnitsToRawDataObj, so RawDataObj carries the
' grid's units before it is copied or referenced. TransferOtherPumpData fills runout flow and BEP
' into the current entry of mvarPumpConfig, and XferPumpDataFromForm later copies those entries
' into the pump junction. BTN_Delete_Click removes one entry from mvarPumpConfig and the arrays
' kept parallel to it. When EXE_Mode is set, most routines use On Error Resume Next, so a failing
' statement is skipped and the transfer continues.
Option Strict Off
Option Explicit On
Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form
#Region "Structures"
#End Region
	
	Private Sub TransferOtherPumpData()
        ' With EXE_Mode on, a runtime error such as a failed text conversion skips only that
        ' statement. Without it, the error propagates to the caller.
        If EXE_Mode Then On Error Resume Next

		' A value of 0 means no configuration is selected, and then nothing is written. Valid
		' entries of mvarPumpConfig start at index 1.
		If mvarCurrentConfig > 0 Then
			With mvarPumpConfig(mvarCurrentConfig)
                .RunoutFlowType = FlowType
                'NOTE:  NO ONE MAY CHANGE THE RUNOUT FLOW TYPE OR RUNOUT FLOW UNITS WHEN THESE ARE DONE IN THE NON-PUMP FORM.
                'THEY ARE CONSISTENT WITH EACH OTHER AT ALL TIMES.
                If Len(TXT_RunoutFlowRate.Text) > 0 Then
                    ' The text is converted only when it is non-empty. A converted value of zero
                    ' or less is then treated the same as a blank field.
                    .RunoutFlow = CSingle(TXT_RunoutFlowRate.Text, False, False)
                    If .RunoutFlow > 0 Then
                        .RunoutFlowUnits = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
                        'NOTE THAT FLOW UNITS ARE OBTAINED FROM THE UNITS ROW OF THE GRID AND NOT DIRECTLY FROM THE RAW DATA OBJECT...
                        'THE RAW DATA OBJECT GET UPDATED ONLY WHEN THE CHANGES ARE APPLIED.
                    Else
                        ' -1 together with units "None" marks runout flow as unspecified. For
                        ' example, entering "0" stores RunoutFlow = -1 and RunoutFlowUnits =
                        ' "None".
                        .RunoutFlow = -1
                        .RunoutFlowUnits = "None"
                    End If
                Else
                    .RunoutFlow = -1
                    .RunoutFlowUnits = "None"
                End If
                
                'BEP
                If OPT_BEP_Calculate.Checked Or CSingle(TXT_BEP.Text, False, False) <= 0 Then
                    'BEP should be calculated from curves if the user isn't specifying it or they put a blank or negative value
                    .BEPUser = 0
                    .BEPUserUnits = "None"
                Else
                    ' The text is converted a second time here; this branch is reached only when
                    ' it converted to a positive value. For example, "-5" or a blank field goes to
                    ' the branch above and stores BEPUser = 0 with units "None".
                    .BEPUser = CSingle(TXT_BEP.Text, False, False)
                    'NOTE THAT FLOW UNITS ARE OBTAINED FROM THE UNITS ROW OF THE GRID AND NOT DIRECTLY FROM THE RAW DATA OBJECT...
                    'THE RAW DATA OBJECT GET UPDATED ONLY WHEN THE CHANGES ARE APPLIED.
                    .BEPUserUnits = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
                End If
			End With
		End If
		
	End Sub
	
	''' <summary>
	''' Copies RawDataObj into the source form's temporary raw data. It then writes units, curve-fit
	''' type and constants, reference density and graph extent into the junction's
	''' SpecificJunctionType. SourceForm must already have cFormJctObj and cTempRawDataObj set.
	''' </summary>
	Public Sub XferJctDataFromForm(ByRef SourceForm As JUNCTION.iSpecWinCurveData)
        If EXE_Mode Then On Error Resume Next
		
		Dim i, j As Integer
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		'Update the RawDataObj units...
		Call TransferUnitsToRawDataObj()
		
        With SourceForm
            ' This copy follows TransferUnitsToRawDataObj so that the copied raw data carries the
            ' units currently shown in the grid.
            .cTempRawDataObj.CopyMeFrom(RawDataObj)
        End With

        With SourceForm.cFormJctObj.SpecificJunctionType
				
            ' Column 1 may hold either flow or head/pressure data, and only the matching type and
            ' units are written. Any other data type in column 1 leaves the junction's units
            ' unchanged.
            Select Case ColDataType(1)
                Case colDataTypeEnum.colDataTypeVolMassFlow
                    .FlowType = FlowType
                    .FlowUnits = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))

                Case colDataTypeEnum.colDataTypeHeadPressure
                    .PressureType = PressureType
                    .PressureUnits = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure))

            End Select

            ' Column 2 is checked on its own, so pressure units are set whenever column 2 is
            ' head/pressure. If column 1 was also head/pressure, they are set twice with the same
            ' grid text.
            If ColDataType(2) = colDataTypeEnum.colDataTypeHeadPressure Then
                .PressureType = PressureType
                .PressureUnits = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure))
            End If

            'Transfer the curve fit data...
            j = 2
            ' The fit is always taken from grid column 2.
            .CurveFitType = ColCurveFitConstants(j).CurveFitType
            Select Case .CurveFitType
                Case GlobalMod.curvefittypeEnums.curvefittypePolynomial, GlobalMod.curvefittypeEnums.curvefittypeVariableK, GlobalMod.curvefittypeEnums.curvefittypeSpecialValve
                    .NumCurveFitConsts = ColCurveFitConstants(j).NumConstants
                    ' All five constant slots are zeroed before copying, so no higher-order
                    ' constant from an earlier fit survives. For example, replacing a 5-constant
                    ' fit with a 3-constant one leaves slots 3 and 4 at 0.
                    For i = 0 To 4
                        .CurveFitConstant(i) = 0
                    Next i
                    For i = 0 To ColCurveFitConstants(j).NumConstants - 1
                        .CurveFitConstant(i) = ColCurveFitConstants(j).ConstVal(i)
                    Next i

                Case GlobalMod.curvefittypeEnums.curvefittypeXYInterpolation
                    ' XY interpolation uses no constants, so only the count is reset and the
                    ' stored constant values are left as they were. Other fit types store only the
                    ' type and keep the previous count.
                    .NumCurveFitConsts = 0
                Case Else
            End Select

            'Transfer reference density...
            If OPT_NoDensityCorrection.Checked Then
                .RefDensityType = refdensityEnum.NoCorrection
            ElseIf OPT_WaterSTP.Checked Then
                .RefDensityType = refdensityEnum.WaterAtSTP
            ElseIf OPT_UserSpecified.Checked Then
                .RefDensityType = refdensityEnum.UserSpecified
                ' The user density value and units are written only for the user-specified option.
                ' If none of the three options is checked, RefDensityType keeps its previous
                ' value.
                .RefDensityUserValue = CSingle(TXT_UserRefDensity.Text, False, False)
                .RefDensityUserUnits = CMB_UserRefDensityUnits.AFTListSelectedNameText()
            End If

            ' The form's graph extent is passed along so the junction can redraw at the same X
            ' range.
            .MaxGraphX = mvarMaxGraphX
        End With

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	''' <summary>
	''' Writes the grid's units-row text into RawDataObj.XUnits and YUnits. How grid columns map to
	''' X and to Y series depends on mvarFormUsageType. Nothing happens when RawDataObj is Nothing
	''' or the usage type has no Case here.
	''' </summary>
	Private Sub TransferUnitsToRawDataObj()
        If EXE_Mode Then On Error Resume Next

        Dim ICol As Integer

		Select Case mvarFormUsageType
			Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageSpecialValve, formusageEnum.formusageHexHeatRate
				If RawDataObj Is Nothing = False Then
					With RawDataObj
						.XUnits = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
						For ICol = 1 To GRD_Data.Cols - 1
							' ColYRawDataIndex gives the Y-series index in RawDataObj for a grid
							' column; 0 means the column is not a stored Y series. K-variable
							' columns are deliberately skipped, so their YUnits are never
							' overwritten from the grid.
							If ColYRawDataIndex(ICol) > 0 Then
                                Select Case ColDataType(ICol)
									Case colDataTypeEnum.colDataTypeKVariable
									Case Else
                                        .YUnits(ColYRawDataIndex(ICol)) = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, ICol)
								End Select
							End If
						Next ICol
					End With
				End If
			' For pumps the Y series are fixed: series 1 and 2 both take the head/pressure
			' column's units, and series 3 takes the efficiency/power column's units.
			Case formusageEnum.formusagePump
				If RawDataObj Is Nothing = False Then
					With RawDataObj
						.XUnits = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
						.YUnits(1) = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure))
                        .YUnits(2) = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure))
						.YUnits(3) = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower))
					End With
				End If
			Case formusageEnum.formusageFluidProperties
				If RawDataObj Is Nothing = False Then
					With RawDataObj
						For ICol = 1 To GRD_Data.Cols - 1
							If ColYRawDataIndex(ICol) > 0 Then
								.YUnits(ColYRawDataIndex(ICol)) = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, ICol)
                            ElseIf ColYRawDataIndex(ICol) = 0 And ColDependantType(ICol) = colDependantTypeEnum.colIndependantX Then
                                ' The selected independent variable decides the X units. Value 0
                                ' takes the grid's units text, 1 or 2 force "Percent", and any
                                ' other value leaves XUnits unchanged.
                                Select Case CMB_FluidPropertyIndependentVariable.AFTListSelectedValue()
                                    Case 0
                                        .XUnits = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, ICol)
                                    Case 1, 2
                                        .XUnits = "Percent"
                                    Case Else
                                End Select
							End If
						Next ICol
					End With
				End If
            ' These usage types share one rule: mapped Y columns take their own units, and the
            ' column flagged as independent X sets XUnits directly from the grid.
            Case formusageEnum.formusagePipeProperties, formusageEnum.formusageInsulationProperties, formusageEnum.formusageSolidProperties, formusageEnum.formusageNSLBinghamPlastic, formusageEnum.formusageNSLPowerLaw
                If RawDataObj Is Nothing = False Then
                    With RawDataObj
                        For ICol = 1 To GRD_Data.Cols - 1
                            If ColYRawDataIndex(ICol) > 0 Then
                                .YUnits(ColYRawDataIndex(ICol)) = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, ICol)
                            ElseIf ColYRawDataIndex(ICol) = 0 And ColDependantType(ICol) = colDependantTypeEnum.colIndependantX Then
                                .XUnits = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, ICol)
                            End If
                        Next ICol
                    End With
                End If
            ' For relief valves the X axis is pressure, so XUnits come from the head/pressure
            ' column, and the single Y series is stored as unitless.
            Case formusageEnum.formusageReliefValve
                If RawDataObj Is Nothing = False Then
                    With RawDataObj
                        .XUnits = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure))
                        .YUnits(1) = "None"
                    End With
                End If
        End Select

	End Sub
	
	''' <summary>
	''' Writes the form's pump data into FormJctObj.JPump: units and types, the configuration list,
	''' reference density, graph extent and, when enabled, POR and AOR limits. The configuration
	''' list is rebuilt from scratch through ClearConfigs, so JPump ends up holding only what the
	''' form now has.
	''' </summary>
	Public Sub XferPumpDataFromForm(ByRef FormJctObj As CJctCommon)
        If EXE_Mode Then On Error Resume Next

		Dim i As Integer
		Dim sngTemp As Single
		Dim ConfigIndex2Delete As Integer
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		'Update the RawDataObj units...
		Call TransferUnitsToRawDataObj()

        With FormJctObj.JPump

			'Handle the pump units as they would be handled in a plain jct.  This automatically handles updates to cJMap.
            .FlowType = FlowType
            .FlowUnits = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeVolMassFlow))
            .PressureType = PressureType
            .PressureUnits = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeHeadPressure))
            .PowerType = PowerType
            .PowerUnits = GRD_Data.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, 2, GetGridColForDataType(colDataTypeEnum.colDataTypeEffPower))

            Select Case mvarConfigType
                Case pumpconfigtype.configMultiple
                    ' The junction's current index is captured before ClearConfigs and passed to
                    ' NewConfigNumber. If that returns 0 while a configuration had been selected,
                    ' the user is warned to pick another one.
                    ConfigIndex2Delete = .CurrentConfig
                    .ClearConfigs()
                    .CurrentConfig = NewConfigNumber(ConfigIndex2Delete)
                    If .CurrentConfig = 0 And ConfigIndex2Delete > 0 Then
                        Beep()
                        Call MsgBox("The current configuration has been deleted. Please choose another compressor/fan configuration.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
                    End If
                    'Transfer multiple pump configurations
                    For i = 1 To mvarNumPumpConfigs
                        .AddPumpConfig()
                        .PumpConfig(i) = mvarPumpConfig(i)
                    Next i
                Case Else
                    'Transfer single pump configuration - this is easy since the configuration table is independent of the number of configurations...
                    'UGH!  THE PROBLEM IS THAT THE USER CAN CHANGE THE NUMBER OF CONFIGURATIONS AFTER SWITCHING FROM SIMPLE TO MULTIPLE
                    'IN THAT CASE PUMPCONFIG(1) IS WRONG!!!  NEED TO BE SMART ABOUT THIS CASE - NOT SAVE ALL THE CONFIGS...JUST SAVE THE FIRST ONE BUT
                    'KEEP TRACK OF WHICH CONFIG IS CURRENT AND AT THAT POINT SWITCH TO MULTIPLE!!!!
                    'NEED TO SET THE CURRENT PUMP CONFIG TO THE ONE CURRENTLY IN PLACE!  NOTE THAT IF THE CURRENT PUMP CONFIG IS ZERO THEN THEY WERE NOT
                    'ALLOWED TO MOVE FROM SIMPLE TO MULTIPLE!
                    .ClearConfigs()
                    ' In simple mode only form entry 1 is stored, and it goes to the currently
                    ' selected index. For example, mvarCurrentConfig = 3 adds one configuration
                    ' and assigns mvarPumpConfig(1) to PumpConfig(3). With no selection, JPump is
                    ' left with no configurations.
                    If mvarCurrentConfig > 0 Then
                        .AddPumpConfig()
                        .PumpConfig(mvarCurrentConfig) = mvarPumpConfig(1)
                    End If
            End Select
			
			'Transfer over reference density.
            If OPT_NoDensityCorrection.Checked Then
                .RefDensityType = refdensityEnum.NoCorrection
            ElseIf OPT_WaterSTP.Checked Then
                .RefDensityType = refdensityEnum.WaterAtSTP
            ElseIf OPT_UserSpecified.Checked Then
                .RefDensityType = refdensityEnum.UserSpecified
                .RefDensityUserValue = CSingle(TXT_UserRefDensity.Text, False, False)
                .RefDensityUserUnits = CMB_UserRefDensityUnits.AFTListSelectedNameText()
            End If

            ' Just make sure that MaxGraphX gets assigned to the Default Configuration so calculatepump function will draw.
            If mvarCurrentConfig > 0 Then .PumpConfig(mvarCurrentConfig).MaxGraphX = mvarMaxGraphX

            ' POR and AOR values are transferred only when EnableMisaVoFeatures is set. Otherwise
            ' the junction keeps its previous values. -1 is the "not specified" marker throughout.
            If EnableMisaVoFeatures Then
                If OPT_PORNone.Checked Then
                    .PORSourceType = -1
                    .PORUpper = -1
                    .PORLower = -1
                Else
                    ' Source type 0 means user-specified limits; otherwise the type is the value
                    ' selected in the standards list.
                    If OPT_PORUserSpec.Checked Then
                        .PORSourceType = 0
                    Else
                        .PORSourceType = CMB_HIStandard.AFTListSelectedValue()
                    End If

                    ' TryParse checks the text before it is converted and stored. Non-numeric,
                    ' zero or negative input stores -1; for example, "abc" or "0" both give
                    ' PORUpper = -1.
                    If Single.TryParse(TXT_PORHigh.Text, sngTemp) = True AndAlso sngTemp > 0 Then
                        .PORUpper = CSingle(TXT_PORHigh.Text, False, False)
                    Else
                        .PORUpper = -1
                    End If

                    If Single.TryParse(TXT_PORLow.Text, sngTemp) = True AndAlso sngTemp > 0 Then
                        .PORLower = CSingle(TXT_PORLow.Text, False, False)
                    Else
                        .PORLower = -1
                    End If

                    ' If neither bound ends up positive, the source type is reset to -1. That
                    ' happens even when a user-specified or standard option was chosen.
                    If .PORLower <= 0 And .PORUpper <= 0 Then .PORSourceType = -1
                End If

                If OPT_AORNone.Checked = True Then
                    .AORLowFlowFullSpeed = -1
                    .AORLowFlowMinSpeed = -1
                    .AORHighFlowFullSpeed = -1
                    .AORHighFlowMinSpeed = -1
                    .AORFlowUnits = "None"
                Else
                    ' Each AOR limit is handled alone: a value that parses and is positive is
                    ' stored, and anything else becomes -1. The four limits can therefore be
                    ' partly specified.
                    If Single.TryParse(TXT_AORLowFlowFullSpeed.Text, sngTemp) = True AndAlso sngTemp > 0 Then
                        .AORLowFlowFullSpeed = sngTemp
                    Else
                        .AORLowFlowFullSpeed = -1
                    End If

                    If Single.TryParse(TXT_AORLowFlowMinSpeed.Text, sngTemp) = True AndAlso sngTemp > 0 Then
                        .AORLowFlowMinSpeed = sngTemp
                    Else
                        .AORLowFlowMinSpeed = -1
                    End If

                    If Single.TryParse(TXT_AORHighFlowFullSpeed.Text, sngTemp) = True AndAlso sngTemp > 0 Then
                        .AORHighFlowFullSpeed = sngTemp
                    Else
                        .AORHighFlowFullSpeed = -1
                    End If

                    If Single.TryParse(TXT_AORHighFlowMinSpeed.Text, sngTemp) = True AndAlso sngTemp > 0 Then
                        .AORHighFlowMinSpeed = sngTemp
                    Else
                        .AORHighFlowMinSpeed = -1
                    End If

                    ' The units are the label text after its colon, trimmed; for example, "Units:
                    ' gal/min" gives "gal/min". The label must contain a colon, or index 1 of the
                    ' split is out of range.
                    .AORFlowUnits = LBL_AORFlowUnits.Text.Split(New Char() {CChar(":")})(1).Trim
                End If
            End If
        End With
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub

	Private Sub ClearAllData_DEAD()
	End Sub
	
	''' <summary>
	''' Asks for confirmation and clears the given grid through ClearGrid only when the user presses
	''' OK. Cancel leaves the data untouched.
	''' </summary>
	Private Sub ClearRawData(ByVal LocalEditGrid As EditGridEnum)
        If EXE_Mode Then On Error Resume Next

		Dim MSGTitle As String
		Dim Response2 As Integer
		
		MSGTitle = "Clear all data in table?"
		Response2 = MsgBox(MSGTitle, MsgBoxStyle.OkCancel, AFTAppName)
        If Response2 = MsgBoxResult.Ok Then
            ClearGrid(LocalEditGrid)
        End If
		
	End Sub
	
    ''' <summary>
    ''' Selects the rows from FrozenRows + 1 to the last row and the columns from 1 to the last,
    ''' then places the grid's Clip text for that selection on the clipboard. Errors always go to
    ''' the handler below and appear in a message box, whatever EXE_Mode is.
    ''' </summary>
    Private Sub CopyGridData(ByRef Grid1 As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic)
        Err.Clear()
        On Error GoTo CopyNonPumpJctErrHandler

        With Grid1
            'Selects the contents to be copied
            .Select(.FrozenRows + 1, 1, .Rows - 1, .Cols - 1)
            'Clears the clipboard
            My.Computer.Clipboard.Clear()
            'Copies the contents to the clipboard
            Call My.Computer.Clipboard.SetText(.Clip)
        End With

        Exit Sub
CopyNonPumpJctErrHandler:
        Dim MSGTitle As String
        MSGTitle = ErrorToString(Err.Number)
        Call MsgBox(MSGTitle, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Exclamation, AFTAppName)
        Exit Sub
	End Sub

	''' <summary>
	''' Needs exactly one data row, in grid row 3. It replaces that point (X1, Y1) with three points
	''' on Y = (Y1/X1²)·X²: (0,0), (X1,Y1) and (2·X1, 4·Y1). For example, (10, 50) becomes (0,0),
	''' (10,50) and (20,200).
	''' </summary>
	Private Sub BTN_CreateQuadratic_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CreateQuadratic.Click
		Dim MSGTitle As String
		Dim X1, Y1 As Single
		
        If NumDataRows() <> 1 Then
            MSGTitle = "To use a quadratic fill there must be data only in row #1."
            Call MsgBox(MSGTitle, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information, AFTAppName)
            Exit Sub
        End If

        With GRD_Data
            X1 = CSingle(.TextMatrix(3, 1), False, False)
            Y1 = CSingle(.TextMatrix(3, 2), False, False)
            .TextMatrix(3, 1) = "0"
            .TextMatrix(3, 2) = "0"
            .TextMatrix(4, 1) = CStr(X1)
            .TextMatrix(4, 2) = CStr(Y1)
            .TextMatrix(5, 1) = CStr(2 * X1)
            .TextMatrix(5, 2) = CStr(4 * Y1)
            .Refresh()
        End With

	End Sub
	
	Private Sub BTN_Delete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Delete.Click
		Dim i As Integer
		Dim Response As Integer
		Dim Msg2Display As String
        If EXE_Mode Then On Error Resume Next

		' Deletion is allowed only for a selected leaf node under a parent, and only while a
		' configuration is current. Any other selection returns without changing anything.
		If TVW_PumpConfigs.SelectedNode Is Nothing = True Then Exit Sub
		
		If TVW_PumpConfigs.SelectedNode.Nodes.Count > 0 Then Exit Sub
		
		If TVW_PumpConfigs.SelectedNode.Parent Is Nothing = True Then Exit Sub
		
		If mvarCurrentConfig = 0 Then Exit Sub 
		
		With mvarPumpConfig(mvarCurrentConfig)
			Msg2Display = "Are you sure you want to delete the following configuration?" & vbNewLine
			' A negative RPM is shown as unspecified. The diameter is also shown as unspecified
			' when it is negative or its units are "None".
			If .RPM < 0 Then
				Msg2Display = Msg2Display & Space(3) & "Unspecified RPM"
			Else
				Msg2Display = Msg2Display & Space(3) & .RPM & " RPM"
			End If
			Msg2Display = Msg2Display & vbNewLine
			
			If .ImpellerDia < 0 Or .ImpellerDiaUnits = "None" Then
				Msg2Display = Msg2Display & Space(3) & "Unspecified Dia."
			Else
				Msg2Display = Msg2Display & Space(3) & .ImpellerDia & " " & Trim(.ImpellerDiaUnits)
			End If
		End With
		
		Response = MsgBox(Msg2Display, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, AFTAppName)
		If Response = MsgBoxResult.Yes Then
			' The deleted slot is filled by shifting every later entry down one place in all three
			' parallel arrays. The arrays are then shrunk by one. For example, deleting entry 2 of
			' 4 moves entries 3 and 4 to 2 and 3, leaving 3 configurations.
			mvarPumpConfig(mvarCurrentConfig) = Nothing
            mvarConfigRawData(mvarCurrentConfig) = Nothing
            For i = mvarCurrentConfig + 1 To mvarNumPumpConfigs
                mvarPumpConfig(i - 1) = mvarPumpConfig(i)
                mvarConfigRawData(i - 1) = mvarConfigRawData(i)
                mvarOriginalConfigIndex(i - 1) = mvarOriginalConfigIndex(i)
            Next i
            mvarPumpConfig(mvarNumPumpConfigs) = Nothing
            mvarConfigRawData(mvarNumPumpConfigs) = Nothing
			mvarNumPumpConfigs = mvarNumPumpConfigs - 1
            ReDim Preserve mvarPumpConfig(mvarNumPumpConfigs)
            ReDim Preserve mvarConfigRawData(mvarNumPumpConfigs)
            ReDim Preserve mvarOriginalConfigIndex(mvarNumPumpConfigs)
		End If
		
		' Everything from here on runs even when the user answered No: the tree is rebuilt, the
		' selection and current configuration are cleared, and the tabs are disabled.
		If mvarConfigType = pumpconfigtype.configMultiple Then
            Call BuildConfigTree()
		End If
		
        ' Once at most one configuration remains, the simple configuration method can be chosen
        ' again.
        If mvarNumPumpConfigs <= 1 Then
            OPT_ConfigurationMethod_Simple.Enabled = True
        End If

        Call ClearPumpConfig()
		mvarCurrentConfig = 0
        BTN_Delete.Enabled = False
        TVW_PumpConfigs.SelectedNode = Nothing
        EnableTabs(False)
	End Sub
End Class
