' Moves pipe data between the pipe form's controls and a CPipe object, and keeps the heat-transfer
' grid's colours and the insulation combo in step with the grid's check boxes.
' TransferMSTandFrictionData and TransferHeatTransferData read text boxes, combos and
' GRD_HeatTransfer cells and write them onto the passed pipe. For models other than 2 and 5,
' TransferHeatTransferData calls TransferInsulationData, which takes insulation from separate
' combos instead of the grid. SetGridBackColors and SetVisibleHTGridRows read the same grid rows 1
' to 6, and SetVisibleHTGridRows counts insulation rows 3 to 5 through NumAppliedInsulations.
' Option Compare Text makes every string comparison and text Select Case here case-insensitive.
Option Compare Text
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class PipeForm
	Inherits System.Windows.Forms.Form

    Private Sub SetGridBackColors()
        
        Dim RowNumber As Integer
        Dim ColNumber As Integer
        With Me.GRD_HeatTransfer

            ' Only models 2 and 5 use the per-row grid; for any other model the cell colours are
            ' left as they were.
            If (Me.CMB_HeatTransferModel.AFTListSelectedValue <> 2) And (Me.CMB_HeatTransferModel.AFTListSelectedValue <> 5) Then Exit Sub

            ColNumber = DataEnum.Gcol_HT.Thickness
            ' Thickness cells in rows 2 to 5 go light grey when locked; otherwise a row whose
            ' column-1 check box is checked gets the junction highlight while HighlightOn is set.
            For RowNumber = 2 To 5
                If Not Me.CellEditable(RowNumber, ColNumber) Then
                    SetGridCellColor(Me.GRD_HeatTransfer, Color.LightGray, RowNumber, ColNumber)
                ElseIf HighlightOn And .Cell(CellPropertySettings.flexcpChecked, RowNumber, 1) = CellCheckedSettings.flexChecked Then
                    SetGridCellColor(Me.GRD_HeatTransfer, JUNCTION.GetHighlightColor(), RowNumber, ColNumber)
                Else
                    SetGridCellColor(Me.GRD_HeatTransfer, SystemColors.Window, RowNumber, ColNumber)
                End If
            Next RowNumber

            ColNumber = DataEnum.Gcol_HT.ConductivityUserDefined
            ' Row 2's user conductivity follows the same grey, highlight or plain rule as its
            ' thickness.
            RowNumber = 2
            If Not Me.CellEditable(RowNumber, ColNumber) Then
                SetGridCellColor(Me.GRD_HeatTransfer, Color.LightGray, RowNumber, ColNumber)
            ElseIf HighlightOn And .Cell(CellPropertySettings.flexcpChecked, RowNumber, 1) = CellCheckedSettings.flexChecked Then
                SetGridCellColor(Me.GRD_HeatTransfer, JUNCTION.GetHighlightColor(), RowNumber, ColNumber)
            Else
                SetGridCellColor(Me.GRD_HeatTransfer, SystemColors.Window, RowNumber, ColNumber)
            End If


            ColNumber = DataEnum.Gcol_HT.ConductivityUserDefined
            ' For rows 3 to 5, a conductivity whose source index is non-zero is shown plain even
            ' when the row is checked, so only numeric entries (source 0) are highlighted.
            For RowNumber = 3 To 5
                If Not Me.CellEditable(RowNumber, ColNumber) Then
                    SetGridCellColor(Me.GRD_HeatTransfer, Color.LightGray, RowNumber, ColNumber)
                ElseIf Me.KSourceIndex(.TextMatrix(RowNumber, DataEnum.Gcol_HT.Source)) <> 0 Then
                    SetGridCellColor(Me.GRD_HeatTransfer, SystemColors.Window, RowNumber, ColNumber)
                ElseIf HighlightOn And .Cell(CellPropertySettings.flexcpChecked, RowNumber, 1) = CellCheckedSettings.flexChecked Then
                    SetGridCellColor(Me.GRD_HeatTransfer, JUNCTION.GetHighlightColor(), RowNumber, ColNumber)
                Else
                    SetGridCellColor(Me.GRD_HeatTransfer, SystemColors.Window, RowNumber, ColNumber)
                End If
            Next RowNumber

            ColNumber = DataEnum.Gcol_HT.HTAreaRatio
            ' Area ratio covers all six rows and is never greyed, whatever CellEditable would
            ' report.
            For RowNumber = 1 To 6
                If HighlightOn And .Cell(CellPropertySettings.flexcpChecked, RowNumber, 1) = CellCheckedSettings.flexChecked Then
                    SetGridCellColor(Me.GRD_HeatTransfer, JUNCTION.GetHighlightColor(), RowNumber, ColNumber)
                Else
                    SetGridCellColor(Me.GRD_HeatTransfer, SystemColors.Window, RowNumber, ColNumber)
                End If
            Next RowNumber

            ColNumber = DataEnum.Gcol_HT.ConvectionCoefficient
            RowNumber = 6
            If HighlightOn And .Cell(CellPropertySettings.flexcpChecked, RowNumber, 1) = CellCheckedSettings.flexChecked Then
                SetGridCellColor(Me.GRD_HeatTransfer, JUNCTION.GetHighlightColor(), RowNumber, ColNumber)
            Else
                SetGridCellColor(Me.GRD_HeatTransfer, SystemColors.Window, RowNumber, ColNumber)
            End If

            ColNumber = DataEnum.Gcol_HT.ConvectionCoefficient
            RowNumber = 1
            ' Row 1 is highlighted only while its source reads as User Specified.
            ' IntConvSourceIndex returns 0 for unmatched text, so any unrecognised source text
            ' also qualifies.
            If HighlightOn And .Cell(CellPropertySettings.flexcpChecked, RowNumber, 1) = CellCheckedSettings.flexChecked And IntConvSourceIndex(.TextMatrix(RowNumber, DataEnum.Gcol_HT.Source)) = 0 Then
                SetGridCellColor(Me.GRD_HeatTransfer, JUNCTION.GetHighlightColor(), RowNumber, ColNumber)
            Else
                SetGridCellColor(Me.GRD_HeatTransfer, SystemColors.Window, RowNumber, ColNumber)
            End If


        End With

	End Sub
	
	
	''' <summary>
	''' Maps the internal-convection source index to its display text. Indexes other than 0 and 1
	''' assign nothing, so the function returns Nothing.
	''' </summary>
	Private Function IntConvSourceText(ByRef Index As Integer) As String
		
		Select Case Index
			Case 1
				IntConvSourceText = "Correlation"
			Case 0
				IntConvSourceText = "User Specified"
		End Select
		
	End Function
	
	''' <summary>
	''' Inverse of IntConvSourceText, compared case-insensitively under Option Compare Text. Text
	''' matching neither label falls through and returns the Integer default 0, the same as User
	''' Specified.
	''' </summary>
	Private Function IntConvSourceIndex(ByRef testVal As String) As Integer
		
		Select Case testVal
			Case IntConvSourceText(1)
				IntConvSourceIndex = 1
			Case IntConvSourceText(0)
				IntConvSourceIndex = 0
		End Select
		
	End Function
	
	''' <summary>
	''' Chooses the CMB_NumInsulations entry from the count of applied insulation rows and from
	''' which of rows 3 to 5 hold a RowData of -1. Those are the values TransferHeatTransferData
	''' copies into InternalResistanceFlag. Setting SelectedIndex to a new position raises the
	''' combo's SelectedIndexChanged.
	''' </summary>
	Private Sub SetVisibleHTGridRows()
		
		Dim TotalInsulations As Integer
		TotalInsulations = NumAppliedInsulations()
		
		With Me.GRD_HeatTransfer
			Select Case TotalInsulations
				Case 0
					' Assigning the position the combo already has raises no SelectedIndexChanged,
					' so the handler is called directly to make sure it still runs.
					If Me.CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(0) Then
						CMB_NumInsulations_SelectedIndexChanged(CMB_NumInsulations, New System.EventArgs())
					Else
						CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(0)
					End If
				Case 1
					' With one insulation, value 4 is chosen when row 3 is flagged -1 and value 1
					' otherwise.
					If .RowData(3) = -1 Then
						CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(4)
					Else
						CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(1)
					End If
				Case 2
					' With two insulations, rows 3 and 4 both flagged give 5 and only row 3
					' flagged gives 7. Any other pattern, including row 3 at 0, falls to 2.
					If .RowData(3) = -1 And .RowData(4) = -1 Then
						CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(5)
					ElseIf .RowData(3) = -1 And .RowData(4) = 0 Then
						CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(7)
					Else
						CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(2)
					End If
				Case 3
					' Three insulations map the row 3/4/5 flag patterns -1/-1/-1, -1/-1/0 and
					' -1/0/0 to 6, 8 and 9; every other pattern gives 3.
					If .RowData(3) = -1 And .RowData(4) = -1 And .RowData(5) = -1 Then
						CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(6)
					ElseIf .RowData(3) = -1 And .RowData(4) = -1 And .RowData(5) = 0 Then
						CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(8)
					ElseIf .RowData(3) = -1 And .RowData(4) = 0 And .RowData(5) = 0 Then
						CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(9)
					Else
						CMB_NumInsulations.SelectedIndex = CMB_NumInsulations.AFTListGetIndex(3)
					End If
			End Select
		End With
		
	End Sub
	
	
	''' <summary>
	''' Counts down from 3 while walking rows 5, 4, 3 of column 1. Each unchecked row subtracts one,
	''' and the first checked row stops the walk. Rows in any other check state are passed without
	''' changing the count. When every row is checked or unchecked, the result is the
	''' highest-numbered checked row minus 2, or 0 if none is checked. For example, row 5 unchecked,
	''' row 4 checked and row 3 unchecked gives 2.
	''' </summary>
	Private Function NumAppliedInsulations() As Integer
		
		Dim TotalInsulations, RowNumber As Integer
        TotalInsulations = 3
        With GRD_HeatTransfer
            ' CellChecked reads the current cell, so this moves the grid's current cell to column
            ' 1 and leaves it on the last row visited.
            .Col = 1
            For RowNumber = 5 To 3 Step -1
                .Row = RowNumber
                If .CellChecked = CellCheckedSettings.flexUnchecked Then
                    TotalInsulations = TotalInsulations - 1
                ElseIf .CellChecked = CellCheckedSettings.flexChecked Then
                    Exit For
                End If
            Next RowNumber
        End With
		
		NumAppliedInsulations = TotalInsulations
		
	End Function
	
	''' <summary>
	''' Always copies friction data onto the pipe, and copies size, material, geometry and
	''' elasticity fields only when TransferMSTData is True. Under EXE_Mode, On Error Resume Next
	''' lets a failing conversion skip just that assignment, leaving the field as it was.
	''' </summary>
	Private Sub TransferMSTandFrictionData(ByRef LocalPipeObj As CPipe, Optional ByRef TransferMSTData As Boolean = False)

        If EXE_Mode Then On Error Resume Next
        With LocalPipeObj
            If TransferMSTData Then
                .ID = CSingle(TXT_InnerDiameter.Text, False, False)
                .IDUnits = CMB_InnerDiameterUnits.Text
                .WallThickness = CSingle(TXT_WallThickness.Text, False, False)
                .WallThicknessUnits = CMB_WallThicknessUnits.Text
                .ModulusElasticity = CSingle(TXT_ModulusElasticity.Text, False, False)
                .ModulusElasticityUnits = CMB_ModulusElasticityUnits.Text
                .PoissonRatio = CSingle(TXT_PoissonRatio.Text, False, False)
                .Geometry = getGeometryIndex()

                ' An empty material or the (User Specified) entry, in any letter case, is stored
                ' as None.
                If Len(CMB_Material.Text) > 0 And CMB_Material.Text <> "(User Specified)" Then
                    .Material = Trim(CMB_Material.Text)
                Else
                    .Material = "None"
                End If
                If Len(CMB_Size.Text) > 0 Then
                    .Size = Trim(CMB_Size.Text)
                Else
                    .Size = "None"
                End If

                If Len(CMB_Type.Text) > 0 Then
                    .MaterialType = Trim(CMB_Type.Text)
                Else
                    .MaterialType = "None"
                End If

                ' Geometry 0 sets both extra dimensions to -1; 1, 2 and 4 take two dimensions, 3
                ' takes only the first, and any other index leaves the stored dimensions
                ' untouched. A blank text box stores 0 with units None.
                Select Case getGeometryIndex()
                    Case 0
                        .NonCylinderDimension1 = -1
                        .NonCylinderDimension2 = -1
                        .NonCylinderDimension1Units = "None"
                        .NonCylinderDimension2Units = "None"
                    Case 1, 2, 4
                        If Len(TXT_NonCylinder1.Text) > 0 Then
                            .NonCylinderDimension1 = CSingle(TXT_NonCylinder1.Text, False, False)
                            .NonCylinderDimension1Units = Trim(CMB_NonCylinder1Units.Text)
                        Else
                            .NonCylinderDimension1 = 0
                            .NonCylinderDimension1Units = "None"
                        End If
                        If Len(TXT_NonCylinder2.Text) > 0 Then
                            .NonCylinderDimension2 = CSingle(TXT_NonCylinder2.Text, False, False)
                            .NonCylinderDimension2Units = Trim(CMB_NonCylinder2Units.Text)
                        Else
                            .NonCylinderDimension2 = 0
                            .NonCylinderDimension2Units = "None"
                        End If
                    Case 3
                        .NonCylinderDimension2 = 0
                        .NonCylinderDimension2Units = "None"
                        If Len(TXT_NonCylinder1.Text) > 0 Then
                            .NonCylinderDimension1 = CSingle(TXT_NonCylinder1.Text, False, False)
                            .NonCylinderDimension1Units = Trim(CMB_NonCylinder1Units.Text)
                        Else
                            .NonCylinderDimension1 = 0
                            .NonCylinderDimension1Units = "None"
                        End If
                End Select
            End If
            .RoughnessUnits = "None"
            .RoughnessType = CMB_FrictionType.AFTListSelectedValue
            .Roughness = CSingle(TXT_Friction.Text, False, False)
            .RoughnessUnits = Trim(CMB_FrictionUnits.Text)
            ' Roughness units survive only for types 0 and 10 with a non-empty value. Every other
            ' type stores None, overwriting the units assigned just above.
            Select Case .RoughnessType
                Case 0, 10
                    If Len(TXT_Friction.Text) = 0 Then .RoughnessUnits = "None"
                Case Else
                    .RoughnessUnits = "None"
            End Select

            ' The roughness database name is saved only when GetOption reports 1 for the
            ' friction-database frame and IsMSTSelected is true.
            If GetOption(FRM_FrictionDatabase, -1) = 1 And IsMSTSelected() Then
                .RoughnessDB = CMB_FrictionDatabase.Text
            Else
                .RoughnessDB = "None"
            End If

        End With

	End Sub
	
	''' <summary>
	''' Writes the insulation combo choices into HTResistance(3), the same slot
	''' TransferHeatTransferData fills from grid row 3. Applied and InternalResistanceFlag use 0 and
	''' -1, VB's False and True.
	''' </summary>
	Private Sub TransferInsulationData(ByRef LocalPipeObj As CPipe)
		
		Dim LocalHTRes As Integer
		
		LocalHTRes = 3
		
		With LocalPipeObj
			' Combo position 0 switches the insulation off. Position 2 sets the internal flag to
			' -1, and any other position leaves it 0.
			If Me.CMB_InsulationType.SelectedIndex = 0 Then
                .HTResistance(LocalHTRes).Applied = 0
				.HTResistance(LocalHTRes).InternalResistanceFlag = 0
			Else
                .HTResistance(LocalHTRes).Applied = -1
				If Me.CMB_InsulationType.SelectedIndex = 2 Then
                    .HTResistance(LocalHTRes).InternalResistanceFlag = -1
				Else
                    .HTResistance(LocalHTRes).InternalResistanceFlag = 0
				End If
				.HTResistance(LocalHTRes).ConductivitySourceType = CInteger(ToSTR(Me.KSourceIndex(Me.CMB_InsulationDataSource.Text)), False)
				' Sources 1 and 2 store conductivity -1 and rely on the source name. Source 0
				' keeps whatever conductivity the pipe already held.
				Select Case Me.KSourceIndex(Me.CMB_InsulationDataSource.Text)
					Case 0
					Case 1, 2
						.HTResistance(LocalHTRes).Conductivity = -1
				End Select
				.HTResistance(LocalHTRes).ConductivitySourceName = Me.CMB_InsulationDataName.Text
				.HTResistance(LocalHTRes).Thickness = CSingle(Me.TXT_InsulationThickness.Text, False, False)
                ' Thickness units are stored on the pipe itself, not on the resistance entry.
                .ThicknessUnits = Trim(Me.CMB_InsulationThicknessUnits.Text)
			End If
		End With
		
	End Sub
	
	''' <summary>
	''' Copies the heat-transfer model and its inputs onto the pipe. Models 2 and 5 read the full
	''' resistance grid, 3 and 4 an overall coefficient, and 1 an ambient temperature. Any other
	''' model clears U and ambient temperature. Internal_hc is reset to 0 for every model.
	''' </summary>
	Private Sub TransferHeatTransferData(ByRef LocalPipeObj As CPipe)
		
		If EXE_Mode Then On Error Resume Next
		
		Dim RowNumber, ColNumber As Integer
		
		With LocalPipeObj
			
			.HeatTransferModel = Me.CMB_HeatTransferModel.AFTListSelectedValue
			
			' Insulation for the other models comes from the separate insulation controls and is
			' written before the model switch below.
			If (.HeatTransferModel <> 2) And (.HeatTransferModel <> 5) Then
				TransferInsulationData(LocalPipeObj)
			End If
			.Internal_hc = 0
			
			Select Case .HeatTransferModel
				Case 2, 5
					
					.U_Units = Trim(Me.CMB_ConvectionCoefficientUnits.Text)
					.ConductivityUnits = Trim(Me.CMB_ConductivityUnits.Text)
					.ThicknessUnits = Trim(Me.CMB_ThicknessUnits.Text)
					.ResistanceGeometry = Me.CMB_ResistanceGeometry.AFTListSelectedValue
					
					If Len(Me.TXT_TAmb.Text) > 0 Then
						.AmbientTemperature = CSingle(Me.TXT_TAmb.Text, False, False)
						.AmbientTemperatureUnits = Trim(Me.CMB_TAmbUnits.Text)
					Else
						.AmbientTemperature = 0
						.AmbientTemperatureUnits = "None"
					End If
					
					If .HeatTransferModel = 5 Then
						If Len(Me.TXT_HeatFlux.Text) > 0 Then
							.HeatFluxWithConvection = CSingle(Me.TXT_HeatFlux.Text, False, False)
                            .HeatFluxWithConvectionUnits = Trim(Me.CMB_HeatFluxUnits.Text)
						Else
							.HeatFluxWithConvection = 0
							.HeatFluxWithConvectionUnits = "None"
						End If
					End If

                    ' Grid row numbers index HTResistance one to one. Rows 3 to 5 take their
                    ' internal flag from RowData, rows 2 to 5 carry thickness and conductivity,
                    ' and rows 1 and 6 carry convection coefficients.
                    For RowNumber = 3 To 5
                        .HTResistance(RowNumber).InternalResistanceFlag = GRD_HeatTransfer.RowData(RowNumber)
                    Next RowNumber

                    ColNumber = 1
                    For RowNumber = 1 To 6
                        If GRD_HeatTransfer.Cell(CellPropertySettings.flexcpChecked, RowNumber, ColNumber) = CellCheckedSettings.flexChecked Then
                            .HTResistance(RowNumber).Applied = -1
                        Else
                            .HTResistance(RowNumber).Applied = 0
                        End If
                    Next RowNumber
					
					ColNumber = DataEnum.Gcol_HT.Thickness
					For RowNumber = 2 To 5
						.HTResistance(RowNumber).Thickness = CSingle(GRD_HeatTransfer.TextMatrix(RowNumber, ColNumber), False, False)
					Next RowNumber
					
					ColNumber = DataEnum.Gcol_HT.HTAreaRatio
					For RowNumber = 1 To 6
						.HTResistance(RowNumber).HTAreaRatio = CSingle(GRD_HeatTransfer.TextMatrix(RowNumber, ColNumber), False, False)
					Next RowNumber
					
					ColNumber = DataEnum.Gcol_HT.Source
					For RowNumber = 2 To 5
						' The cell right of Source holds a number when the source index is 0, and
						' an entry name when it is 1 or 2. For those two sources, conductivity is
						' stored as -1.
						.HTResistance(RowNumber).ConductivitySourceType = CInteger(ToSTR(Me.KSourceIndex(GRD_HeatTransfer.TextMatrix(RowNumber, ColNumber))), False)
						Select Case Me.KSourceIndex(GRD_HeatTransfer.TextMatrix(RowNumber, ColNumber))
							Case 0
                                .HTResistance(RowNumber).Conductivity = CSingle(GRD_HeatTransfer.TextMatrix(RowNumber, ColNumber + 1), False, False)
							Case 1, 2
								.HTResistance(RowNumber).Conductivity = -1
                                .HTResistance(RowNumber).ConductivitySourceName = GRD_HeatTransfer.TextMatrix(RowNumber, ColNumber + 1)
						End Select
					Next RowNumber
					
					' ColNumber is still the Source column here, so row 1 reads its source from
					' the same column as rows 2 to 5.
					RowNumber = 1
    
					.HTResistance(RowNumber).ConductivitySourceType = CInteger(ToSTR(IntConvSourceIndex(GRD_HeatTransfer.TextMatrix(RowNumber, ColNumber))), False)
					
					' Column 6 holds a number for User Specified. For Correlation, FLUID converts
					' its text to a model index, so ConvectionCoeff stores an index rather than a
					' coefficient.
					Select Case IntConvSourceIndex(GRD_HeatTransfer.TextMatrix(RowNumber, ColNumber))
						Case 0
							.HTResistance(RowNumber).ConvectionCoeff = CSingle(GRD_HeatTransfer.TextMatrix(RowNumber, 6), False, False)
						Case 1
							.HTResistance(RowNumber).ConvectionCoeff = FLUID.GetInternalConvectionModelIndex(GRD_HeatTransfer.TextMatrix(RowNumber, 6))
					End Select
					.HTResistance(6).ConvectionCoeff = CSingle(GRD_HeatTransfer.TextMatrix(6, 6), False, False)
				' Models 3 and 4 reuse TXT_TAmb and its units combo for U. A blank box stores U as
				' 0, with units left at None.
				Case 3, 4
					.U_Units = "None"
                    If Len(Me.TXT_TAmb.Text) > 0 Then
                        .U = CSingle(Me.TXT_TAmb.Text, False, False)
                        .U_Units = Trim(Me.CMB_TAmbUnits.Text)
                    Else
                        .U = 0
                    End If

                    .HTAreaRatio = CSingle(Me.TXT_HTAreaRatio.Text, False, False)
                    ' An area ratio of zero or below, such as -2, is replaced by 1.
                    If .HTAreaRatio <= 0 Then
                        .HTAreaRatio = 1
                    End If
				Case 1
					
					If Len(Me.TXT_TAmb.Text) > 0 Then
						.AmbientTemperature = CSingle(Me.TXT_TAmb.Text, False, False)
						.AmbientTemperatureUnits = Trim(Me.CMB_TAmbUnits.Text)
					Else
						.AmbientTemperature = 0
						.AmbientTemperatureUnits = "None"
					End If
					
				' Any other model, including 0, clears the overall coefficient and the ambient
				' temperature.
				Case Else
					
					.U = 0
					.U_Units = "None"
					.AmbientTemperature = 0
					.AmbientTemperatureUnits = "None"
					
			End Select
			
		End With
		
	End Sub
End Class
