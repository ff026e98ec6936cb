' Prepares the curve-fit form to edit a relief valve's loss curve: a grid of pressure against a Cv
' or Kv loss factor, plotted on one chart. It first sets up the column arrays, the chart
' definition and the form size. It then fills the source form's temporary raw data from the raw
' data manager if it has not been made yet, and copies that data into RawDataObj. Units, grid
' values, the curve-fit type and the constants come from that copy and from the junction's
' specific type. The graph, the equation and the grid layout are refreshed last, and LoadFlag
' stays True until all the data is in place.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form

	'''''''''''''''


	Public Sub ShowReliefValveData(ByRef SourceForm As ReliefValveForm)

		' In EXE mode, runtime errors are skipped and execution continues with the next statement;
		' in other modes they are raised.
		If GlobalMod.EXE_Mode Then
			On Error Resume Next
		End If
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		HelpContextID = 592

		LoadFormControls()
		ClearGraphs()

		LoadFlag = True

		PumpConfigDataStatus = ConfigStatus.statusNONE

		'''''''''''FORCE OPERATING MODE TO SIMPLE MODE
		OPT_ConfigurationMethod_Simple.Checked = True

		''''''''''''''NOW SETUP THE VALUE DATA GRID in SINGLE DATA SET TYPE
		mvarFormUsageType = formusageEnum.formusageReliefValve
		mvarConfigType = pumpconfigtype.configOther
        mvarCurrentConfig = 0
		' The arrays run from 0 to NumDataCols: index 0 is the count column, 1 is pressure and 2
		' is the loss factor.
		NumDataCols = 2
		ReDim ColDataType(NumDataCols)
		ReDim ColEditType(NumDataCols)
		ReDim ColUnitFamily(NumDataCols)
		ReDim ColUnits(NumDataCols)
		ReDim ColCurveFitConstants(NumDataCols)
		ReDim ColDependantType(NumDataCols)
        ReDim ColPropertyObjIndex(NumDataCols)
        ReDim ColYRawDataIndex(NumDataCols)

        Dim C As Integer
		' Each data column starts with no constants and XY interpolation, with ConstVal sized for
		' indices 0 to 4; the later loop overwrites column 2.
		For C = 1 To NumDataCols
			ColCurveFitConstants(C).NumConstants = 0
			ColCurveFitConstants(C).CurveFitType = curvefittypeEnums.curvefittypeXYInterpolation
			ReDim ColCurveFitConstants(C).ConstVal(4)
		Next

		Dim I As Integer
		I = 0
		ColDataType(I) = colDataTypeEnum.colDataTypeCount
		ColEditType(I) = colEditTypeEnum.colEditFixed
		ColDependantType(I) = colDependantTypeEnum.colNotCurveFit
        ' A value of -1 means the column has no raw Y data, so the grid fill loop skips it.
        ColYRawDataIndex(I) = -1 'NA
		I += 1
		ColDataType(I) = colDataTypeEnum.colDataTypeHeadPressure
        ' The backpressure checkbox decides whether the X column holds pressure or pressure
        ' difference.
        If SourceForm.CHK_ConstantBackpressure.Checked = True Then
            UsePressureNotDeltaP = True
        Else
            UsePressureNotDeltaP = False
        End If
		ColEditType(I) = colEditTypeEnum.colEditYes
		ColDependantType(I) = colDependantTypeEnum.colIndependantX
        ' Raw index 0 is the X data, which the fill loop writes separately; only indices above
        ' zero are read as Y groups.
        ColYRawDataIndex(I) = 0  'FIRST COLUMN IS PRESSURE DATA
		I += 1
		' The loss column's data type and unit family follow the source form's Cv or Kv option.
		If SourceForm.OPT_Loss_CvVariable.Checked Then
			ColDataType(I) = colDataTypeEnum.colDataTypeCvVariable
			ColUnitFamily(I) = 31
		Else
			ColDataType(I) = colDataTypeEnum.colDataTypeKvVariable
			ColUnitFamily(I) = 40
		End If
		ColEditType(I) = colEditTypeEnum.colEditYes
		ColDependantType(I) = colDependantTypeEnum.colDependantY
        ColYRawDataIndex(I) = 1 'LOSS FACTOR

		NumDataCharts = 1
		' There is a single chart at index 0, and its Y arrays use only element 1.
		ReDim DataChartDefinition(NumDataCharts - 1)

		With DataChartDefinition(0)
			.ChartOrder = 0
			.NumYCols = 1
			ReDim .YCol(.NumYCols)
			ReDim .YOnRight(.NumYCols)
			ReDim .YDataOnly(.NumYCols)
            ReDim .ShowYAxisText(.NumYCols)
            .XCol = 1 'Pressure data is always col 1
            .YCol(1) = 2
			.YOnRight(1) = False
			.YDataOnly(1) = False
			.ShowYAxisText(1) = True
			.TabCaption = "Junction Graph"
			.Title = ""

		End With

		Me.Width = 650
		Me.Height = 525

		Me.MinimumSize = New System.Drawing.Size(New System.Drawing.Point(485, 400))

		' Row 1 holds the parameter name and row 2 the units, so data point R goes to grid row R +
		' 2.
		GRD_Data.FrozenRows = 2
		FirstDataRowOffset = GRD_Data.FrozenRows

		SizeGrid(True, True)

		ArrangeForm()

		PumpConfigDataStatus = ConfigStatus.statusNONE

		Text = SourceForm.cFormJCTObj.SpecificJunctionType.JctTypeName & " Loss Curve Fit"

		'////////////////////////////////////////////////////////

		'////EXTRACT DATA IF PRESENT
        With SourceForm

            ' Raw data is loaded only when the temporary object does not exist yet; if it already
            ' exists, that object is reused as it is.
            If .cTempRawDataObj Is Nothing Then
                .cTempRawDataObj = New CRawDataSet

			'Do we have units for this dataset
            If UnitsExist(.cFormJCTObj.RawDataFileName) = True Then

                'Find the dataset
                Dim DataSetIndex As Integer = RawDataManager.GetDataSetIndex(.cFormJCTObj.RawDataFileName)

                ' Only a positive index from the manager is taken as a found dataset.
                If DataSetIndex > 0 Then

                    Dim ds As CRawDataSet
                    ds = RawDataManager(DataSetIndex)

                    ' The dataset is written out as text and parsed back into the temporary
                    ' object, starting at position 1, and the junction and current scenario are
                    ' then recorded as a reference.
                    Dim Data As String = ds.BuildDataSetData(True)
                    With .cTempRawDataObj
                        Dim Pos As Integer = 1
                        .ParseDataSetData(Data, Pos, True)
                        .TempObjIndex = DataSetIndex
                        .AddRefObj(SourceForm.cFormJCTObj.Number, ScenarioMgr.CurrentNumber, 1)
                    End With

                End If
            End If
        End If

        'Setup Working Data
        RawDataObj = Nothing
		' The working copy is rebuilt on every call with one Y group and then filled from the
		' temporary object.
		RawDataObj = New CRawDataSet

        RawDataObj.ResetNumYGroups(1)
        RawDataObj.CopyMeFrom(.cTempRawDataObj)

        End With

        With SourceForm.cFormJCTObj.SpecificJunctionType

        Dim SS As String
        ' With no data points, pressure type 1 and the unit text "None" are used; if UnitsExist
        ' rejects the text, the family's preferred units are shown instead.
        If RawDataObj.NumDataPoints = 0 Then
            PressureType = 1
            SS = "None"
        Else

            PressureType = .PressureType
            SS = .PressureUnits

        End If

        I = 1
		ColUnitFamily(I) = PressureParameterUnitType(PressureType)
        GRD_Data.Cell(CellPropertySettings.flexcpText, 1, I) = PressureParameterText(PressureType, 1, 2, False)

        If UnitsExist(SS) = True Then
            GRD_Data.Cell(CellPropertySettings.flexcpText, 2, I) = SS
			ColUnits(I) = SS
		Else
			SS = ParameterData.PreferredUnits(PressureParameterUnitType(PressureType))
			GRD_Data.Cell(CellPropertySettings.flexcpText, 2, I) = SS
			ColUnits(I) = SS
		End If

		I = 2
		GRD_Data.Cell(CellPropertySettings.flexcpText, 1, I) = "Loss Factor"
		' The loss factor's units come from Y group 1 of the raw data, with the same
		' preferred-unit fallback.
		SS = RawDataObj.YUnits(1)
        If UnitsExist(SS) = True Then
            GRD_Data.Cell(CellPropertySettings.flexcpText, 2, I) = SS
			ColUnits(I) = SS
		Else
			SS = ParameterData.PreferredUnits(ColUnitFamily(I))
			GRD_Data.Cell(CellPropertySettings.flexcpText, 2, I) = SS
			ColUnits(I) = SS
		End If

		End With

		Dim R As Integer
		With GRD_Data
			' For example, three points fill grid rows 3 to 5. Only column 2 gets Y values, and a
			' value not above the special-output threshold is left blank.
			For R = 1 To RawDataObj.NumDataPoints
				.TextMatrix(R + FirstDataRowOffset, 1) = RawDataObj.XValue(R)
				For I = 1 To GRD_Data.Cols - 1
					If ColYRawDataIndex(I) > 0 Then
						If RawDataObj.YValue(R, ColYRawDataIndex(I)) > GetSpecialOutputFlags(0, True) Then
							GRD_Data.TextMatrix(R + FirstDataRowOffset, I) = RawDataObj.YValue(R, ColYRawDataIndex(I))
						Else
							GRD_Data.TextMatrix(R + FirstDataRowOffset, I) = ""
						End If
					End If
				Next
			Next
		End With

		With SourceForm.cFormJCTObj.SpecificJunctionType

		I = 2
        ColCurveFitConstants(I).CurveFitType = .CurveFitType
        ' The fit-type list is reloaded only for XY interpolation; in every case the current type
        ' is then selected.
        If .CurveFitType = GlobalMod.curvefittypeEnums.curvefittypeXYInterpolation Then
            LoadCurveFitTypes(LST_CurveFitType, 2, True)
        End If
        LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(.CurveFitType)

        ' All five constants are cleared, and then NumCurveFitConsts of them are copied, so
        ' NumCurveFitConsts must not exceed 5. For example, with 3 constants, indices 0 to 2 are
        ' filled and 3 and 4 stay 0.
        For R = 0 To 4
            ColCurveFitConstants(I).ConstVal(R) = 0.0#
        Next
        ColCurveFitConstants(I).NumConstants = .NumCurveFitConsts
        For R = 0 To .NumCurveFitConsts - 1
            ColCurveFitConstants(I).ConstVal(R) = .CurveFitConstant(R)
        Next

        mvarMaxGraphX = .MaxGraphX


		End With

		DisplayConstants()
		' A maximum X of zero or less is shown as an empty box.
		If mvarMaxGraphX > 0 Then
			TXT_MaxX_0.Text = mvarMaxGraphX
		Else
			TXT_MaxX_0.Text = ""
		End If

		UpdateGraph(-1)

		LoadCurveFitComponents()

		' The curve-fit item that is marked depends on whether the grid has a Cv column.
		If GetGridColForDataType(colDataTypeEnum.colDataTypeCvVariable) > 0 Then
			ItemSelectedToFitCurve(7) = True
		Else
			ItemSelectedToFitCurve(26) = True
		End If

		' Loading is finished, so LoadFlag is cleared before UpdateEqn; the wait cursor stays on
		' until the grid is resized.
		LoadFlag = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		UpdateEqn()

		Call SetConstantGridHeaders()
		Call ColorDataGridOptionalColumns()

		CommonControls.SizeGridGeneric(GRD_Data, 20, 0, False, False)
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

End Class
