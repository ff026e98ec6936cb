' Prepares the curve fit configuration form to add or edit a fluid's property data, and supplies
' helpers the form uses for its grids, lists and graph axis. ShowFluidPropertyData is the entry
' point: it resets the form to the fluid layout and builds a fresh mvarFluidObj and RawDataObj. It
' maps each enthalpy and density table column of GRD_Data to a raw-data column through
' ColYRawDataIndex, copies the source points into the grid, loads ColCurveFitConstants and the
' constants grid, then draws the graph and equation. LoadFlag stays True for most of that sequence
' and is cleared just before UpdateEqn. The helpers share GRD_Data, whose column 1 holds X and
' whose data rows start at FirstDataRowOffset + 1. They check whether a column has usable data,
' count complete rows, find the X-axis maximum and fill the pump combos with distinct values.
Option Strict Off
Option Explicit On


Imports VB = Microsoft.VisualBasic
Partial Friend Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Rebuilds the mesh grid as one header row plus seven fixed sieve rows, each holding a mesh
	''' label and a size in microns, with the retained-percentage column left for the user.
	''' </summary>
	Private Sub SetupMeshSizeGrid()
        With GRD_MeshData
            .Clear()
            ' Clear followed by Rows = 1 keeps only the header row, so the seven AddItem calls
            ' below become rows 1 to 7.
            .Rows = 1
            .Cols = 3
            .RowHeight(0) = 30
            ' AddItem splits the text on tabs into cells from left to right; the trailing tab
            ' leaves the third column empty.
            .AddItem("+20" & vbTab & "841" & vbTab)
            .AddItem("+35" & vbTab & "500" & vbTab)
            .AddItem("+60" & vbTab & "250" & vbTab)
            .AddItem("+100" & vbTab & "149" & vbTab)
            .AddItem("+200" & vbTab & "74" & vbTab)
            .AddItem("+325" & vbTab & "44" & vbTab)
            .AddItem("+19 Micron" & vbTab & "19" & vbTab)
            ' The headers are two lines each because of vbCrLf, which is why the header row height
            ' is set to 30 above.
            .TextMatrix(0, 0) = "Tyler" & vbCrLf & "Mesh Size"
            .TextMatrix(0, 1) = "Size" & vbCrLf & "(Micron)"
            .TextMatrix(0, 2) = "% Retained" & vbCrLf & "On Mesh"
            ' Each column is auto-sized after its header and values are in place, so the width
            ' fits both.
            GRD_MeshData.AutoSizeCol(0)
            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            GRD_MeshData.AutoSizeCol(1)
            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            GRD_MeshData.AutoSizeCol(2)
            .FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
        End With
	End Sub
	
	''' <summary>
	''' Reports whether a Y column holds enough data for its curve type. Interpolation needs a
	''' mapped raw-data column with at least two valid points, and constant-based fits need at least
	''' one nonzero constant. For any other curve type the result is never assigned and stays False.
	''' </summary>
	Private Function DataExistsForColumn(ByVal YColNum As Integer, Optional ByRef EnthCurveNumber As Integer = 0) As Boolean
		Dim ConstIndex As Integer
        Select Case getCurveType()
            Case curvefittypeEnums.curvefittypeXYInterpolation
                With GRD_Data
                    DataExistsForColumn = False
                    ' A ColYRawDataIndex of 0 marks a column with no raw-data column, e.g. an
                    ' unused enthalpy slot; one valid point is also not enough and gives False.
                    If (ColYRawDataIndex(YColNum) > 0) AndAlso (RawDataObj.NumValidYDataPoints(ColYRawDataIndex(YColNum)) > 1) Then
                        DataExistsForColumn = True
                    End If
                End With
            Case curvefittypeEnums.curvefittypeSpecialValve, curvefittypeEnums.curvefittypePolynomialFluid, curvefittypeEnums.curvefittypeVariableK, curvefittypeEnums.curvefittypePolynomial
                With ColCurveFitConstants(YColNum)
                    If .NumConstants = 0 Then
                        DataExistsForColumn = False
                    Else
                        ' Stops at the first nonzero constant; e.g. constants 0, 0, 3 return True
                        ' at index 2.
                        For ConstIndex = 0 To .NumConstants - 1
                            If .ConstVal(ConstIndex) <> 0 Then
                                DataExistsForColumn = True
                                Exit Function
                            End If
                        Next ConstIndex
                        ' Reached only when every one of the NumConstants constants is zero.
                        DataExistsForColumn = False
                    End If
                End With
        End Select
	End Function
	
	
	''' <summary>
	''' Lists each positive RPM once, in the order it first appears across pump configs 1 to
	''' mvarNumPumpConfigs; zero or negative RPMs are skipped. For example, RPMs 1750, 0, 3500, 1750
	''' give the list 1750, 3500.
	''' </summary>
	Private Sub FillComboRPM()
		
		Dim SearchIndex As Integer
        Dim ItemIndex As Integer
        Dim cmb As AFTComboBox
		Dim FoundMatch As Boolean
		
        cmb = CMB_RPM
		
        cmb.BindStart()
        For ItemIndex = 1 To mvarNumPumpConfigs
            If mvarPumpConfig(ItemIndex).RPM > 0 Then
                FoundMatch = True
                ' Scans the earlier configs backwards; an equal RPM there means this value was
                ' already added.
                For SearchIndex = ItemIndex - 1 To 1 Step -1
                    If mvarPumpConfig(SearchIndex).RPM = mvarPumpConfig(ItemIndex).RPM Then
                        FoundMatch = False
                        Exit For
                    End If
                Next SearchIndex
                If FoundMatch Then
                    cmb.AFTListAdd(CStr(mvarPumpConfig(ItemIndex).RPM), -1)
                End If
            End If
        Next ItemIndex
        cmb.BindEnd()
		
        ' With no positive RPMs the list stays empty and no selection is made.
        If cmb.Items.Count > 0 Then cmb.SelectedIndex = 0
	End Sub
	
	''' <summary>
	''' Same distinct-value fill as FillComboRPM, applied to impeller diameters; e.g. diameters 10,
	''' 12, 10 give 10, 12.
	''' </summary>
	Private Sub FillComboImpellerDia()
		
		Dim SearchIndex As Integer
        Dim ItemIndex As Integer
        Dim cmb As AFTComboBox
		Dim FoundMatch As Boolean
		
        cmb = CMB_ImpellerDia
		
        cmb.BindStart()
        For ItemIndex = 1 To mvarNumPumpConfigs
            If mvarPumpConfig(ItemIndex).ImpellerDia > 0 Then
                FoundMatch = True
                ' Only earlier configs are compared, so each value is added at its first
                ' occurrence.
                For SearchIndex = ItemIndex - 1 To 1 Step -1
                    If mvarPumpConfig(SearchIndex).ImpellerDia = mvarPumpConfig(ItemIndex).ImpellerDia Then
                        FoundMatch = False
                        Exit For
                    End If
                Next SearchIndex
                If FoundMatch Then
                    cmb.AFTListAdd(CStr(mvarPumpConfig(ItemIndex).ImpellerDia), -1)
                End If
            End If
        Next ItemIndex
        cmb.BindEnd()
		
        If cmb.Items.Count > 0 Then cmb.SelectedIndex = 0
	End Sub
	
    ''' <summary>
    ''' Clicking the runout field sets the status to curve done unless a configuration is being
    ''' edited, which leaves the status unchanged.
    ''' </summary>
    Private Sub TXT_RunoutFlowRate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_RunoutFlowRate.Click
        If PumpConfigDataStatus <> ConfigStatus.statusEditing Then
            PumpConfigDataStatus = ConfigStatus.statusCurveDone
        End If
    End Sub

    ''' <summary>
    ''' The runout flow typed here is what GetMaxXAxisValue reads for pump usage, so the graph X
    ''' maxima are reset when focus leaves it.
    ''' </summary>
    Private Sub TXT_RunoutFlowRate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_RunoutFlowRate.Leave
        ResetPumpGraphsMaxXVals()
    End Sub
	
	''' <summary>
	''' Returns the largest X value in column 1 over all data rows, as parsed by
	''' CommonNumbers.CSingle, or 0 while the grid is disabled. For example, X values 10, 40 and 25
	''' give 40.
	''' </summary>
	Private Function MaxRawDataIndependentVar() As Single
		Dim RowVar As Integer
		Dim CurrentXValue As Single
		Dim MaxDataVar As Single
        Dim tempVar As String
        Dim localComponent As Boolean
        Dim localConversion_Renamed As Boolean


        If GRD_Data.Enabled Then
            ' With no data rows the -1.0E+30 start value is returned unchanged, and the <= 0
            ' checks in GetMaxXAxisValue then skip it.
            MaxDataVar = -1.0E+30
            With GRD_Data
                ' Data rows start at FirstDataRowOffset + 1, which is where ShowFluidPropertyData
                ' writes point 1.
                For RowVar = (FirstDataRowOffset + 1) To .Rows - 1
                    tempVar = .TextMatrix(RowVar, 1)
                    ' The parentheses pass the two flags by value, so CSingle cannot change the
                    ' local variables.
                    CurrentXValue = CommonNumbers.CSingle(tempVar, (localComponent), (localConversion_Renamed))
                    MaxDataVar = CommonNumbers.Maximum(MaxDataVar, CurrentXValue)
                Next RowVar
            End With
        Else
            MaxDataVar = 0
        End If
        MaxRawDataIndependentVar = MaxDataVar
    End Function
	
	''' <summary>
	''' Picks the X-axis maximum by form usage, falling back step by step whenever the value so far
	''' is not positive. For pumps the runout flow is raised to the data maximum when the data go
	''' past it. Otherwise it falls back to the curve's zero crossing, then 105% of the data
	''' maximum, then 50. Other usages start from mvarMaxGraphX and end at 50, or at the typed
	''' maximum temperature for property usages.
	''' </summary>
	Private Function GetMaxXAxisValue(ByRef LocalConstants() As Single, Optional ByRef NumConstants As Integer = 0, Optional ByRef RoundValue As Boolean = False) As Single
		'This function will read all of the curve fit constants for the pump to determine the maximum X-axis value.
		
		Dim tempRunoutFlow As Single
		Dim tempMaxRawDataIndependentVar As Single
		Dim tempMaxGraphX As Single
		Dim TempMaxIsDataVar As Boolean
		
        Dim tempVar As String
        Dim localComponent As Boolean
        Dim localConversion_Renamed As Boolean


        TempMaxIsDataVar = False
		' Non-pump usages start from the stored graph maximum; the pump branch always replaces it.
		tempMaxGraphX = mvarMaxGraphX
		
		
		Select Case mvarFormUsageType
			Case formusageEnum.formusagePump
				
                tempVar = TXT_RunoutFlowRate.Text
                tempRunoutFlow = CommonNumbers.CSingle(tempVar, (localComponent), (localConversion_Renamed))
                
				If tempRunoutFlow > 0 Then
					tempMaxRawDataIndependentVar = MaxRawDataIndependentVar()
					' E.g. runout 100 with data up to 120 gives 120, and TempMaxIsDataVar keeps it
					' from being rounded later.
					If tempMaxRawDataIndependentVar > tempRunoutFlow Then
						tempRunoutFlow = tempMaxRawDataIndependentVar
						TempMaxIsDataVar = True
					End If
				End If
				
				' With no runout, the zero crossing of the fitted pump curve is tried, but only
				' when there is more than one constant.
				If tempRunoutFlow <= 0 And NumConstants > 1 Then
					tempRunoutFlow = CommonNumbers.FindPumpCurveZero(LocalConstants, NumConstants)
				End If
				
				If tempRunoutFlow <= 0 Then
					' E.g. a data maximum of 80 gives 84; with no data rows the product stays
					' negative and the next step sets 50.
					tempRunoutFlow = MaxRawDataIndependentVar() * 1.05
				End If
				
				If tempRunoutFlow <= 0 Then
					tempRunoutFlow = 50
				End If
				
				tempMaxGraphX = tempRunoutFlow
				
			Case formusageEnum.formusageNonPumpJct, formusageEnum.formusageSpecialValve, formusageEnum.formusageHexHeatRate, formusageEnum.formusageReliefValve
				
				' A positive stored maximum is kept as is; otherwise the data maximum plus 5% is
				' used.
				If tempMaxGraphX <= 0 Then
					tempMaxGraphX = MaxRawDataIndependentVar() * 1.05
				End If
				
				If tempMaxGraphX <= 0 Then
					tempMaxGraphX = 50
				End If
	
			Case formusageEnum.formusageFluidProperties, formusageEnum.formusagePipeProperties, _
				  formusageEnum.formusageInsulationProperties, formusageEnum.formusageSolidProperties
				
				' For property data the last fallback below is the maximum temperature typed on
				' the form rather than a fixed 50.
				If tempMaxGraphX <= 0 Then
					tempMaxGraphX = MaxRawDataIndependentVar() * 1.05
				End If
				
				If tempMaxGraphX <= 0 Then
                    tempVar = TXT_MaxTemp.Text
                    tempMaxGraphX = CommonNumbers.CSingle(tempVar, (localConversion_Renamed), (localComponent))
				End If
				
		End Select
		
		' A pump maximum taken from the data points is returned unrounded; any other value is
		' rounded by RoundNumber, with a different last argument from 10000 upward.
		If RoundValue And (Not TempMaxIsDataVar) Then
			If tempMaxGraphX < 10000 Then
                tempMaxGraphX = CommonNumbers.RoundNumber(tempMaxGraphX, 1, 1)
			Else
                tempMaxGraphX = CommonNumbers.RoundNumber(tempMaxGraphX, 1, 2)
			End If
		End If
		GetMaxXAxisValue = tempMaxGraphX
	End Function
	
	''' <summary>
	''' Counts data rows whose X and first Y cells (columns 1 and 2) are both non-empty. It first
	''' strips non-numeric text from the grid, so calling it changes the grid. For example, rows (1,
	''' 2), (3, blank) and (blank, 4) count as 1.
	''' </summary>
	Private Function NumDataRows() As Integer
		Dim rownum As Integer
		Dim rowcount As Integer
		
		CommonControls.RemoveNonNumericInGrid(GRD_Data, 3, -1) 'Assumes first 3 columns are enter-able
		With GRD_Data
			rowcount = 0
			For rownum = FirstDataRowOffset + 1 To .Rows - 1
				If Len(.TextMatrix(rownum, 1)) > 0 And Len(.TextMatrix(rownum, 2)) > 0 Then
					rowcount = rowcount + 1
				End If
			Next rownum
		End With
		NumDataRows = rowcount
	End Function
	
	''' <summary>
	''' Rebuilds the fit-component list with one entry per Y-dependent column, tagging each entry
	''' with its column number so ItemIsChecked can map a column back to its list position. It then
	''' calls the Select All click handler directly.
	''' </summary>
	Private Sub LoadCurveFitComponents()
		Dim colcount As Integer
		With LST_CurveFitComponents
			.BindStart()
            For colcount = 1 To Me.NumDataCols
                If ColDependantType(colcount) = colDependantTypeEnum.colDependantY Then
                    .AFTListAdd(Me.GetColDataTypeStringForCol(colcount, False), colcount)
                End If
            Next colcount
			.BindEnd()
		End With
		
		BTN_Select_All_Click(BTN_Select_All, New System.EventArgs())
	End Sub
	
    ''' <summary>
    ''' DensityCurve is a zero-based offset from the first density table column. The result is True
    ''' as soon as a row with an X value has any text in that column, and the text is not checked
    ''' for being numeric. In EXE_Mode a run-time error resumes at the next statement instead of
    ''' being raised.
    ''' </summary>
    Private Function IsDensityTableDataValid(ByRef DensityCurve As Integer) As Boolean
        If EXE_Mode Then
            On Error Resume Next
        End If


        Dim ColNo As Integer
		Dim rownum As Integer
	
		ColNo = GetGridColForDataType(colDataTypeEnum.colDataTypeDensityTable) + DensityCurve

        IsDensityTableDataValid = False
        With GRD_Data
            For rownum = FirstDataRowOffset + 1 To .Rows - 1
                If Len(.TextMatrix(rownum, 1)) > 0 Then
                    If Len(.TextMatrix(rownum, ColNo)) > 0 Then
                        IsDensityTableDataValid = True
                        Exit For
                    End If
                End If
            Next rownum
        End With
	End Function
	
	''' <summary>
	''' Same test as IsDensityTableDataValid for an enthalpy table column, with EnthCurve as the
	''' zero-based offset from the first enthalpy table column.
	''' </summary>
	Private Function IsEnthalpyTableDataValid(ByRef EnthCurve As Integer) As Boolean
        If EXE_Mode Then
            On Error Resume Next
        End If

		Dim ColNo As Integer
		Dim rownum As Integer

        ColNo = GetGridColForDataType(colDataTypeEnum.colDataTypeEnthalpyTable) + EnthCurve

        IsEnthalpyTableDataValid = False

        With GRD_Data
            For rownum = FirstDataRowOffset + 1 To .Rows - 1
                If Len(.TextMatrix(rownum, 1)) > 0 Then
                    If Len(.TextMatrix(rownum, ColNo)) > 0 Then
                        IsEnthalpyTableDataValid = True
                        Exit For
                    End If
                End If
            Next rownum
        End With
	End Function
	
    ''' <summary>
    ''' Parameter is the column number stored as item data by LoadCurveFitComponents;
    ''' AFTListGetIndex converts it to the list position whose check state is read.
    ''' </summary>
    Private Function ItemIsChecked(ByRef Parameter As Integer) As Boolean
        'This function determines if the specified parameter is currently checked.

        Dim index As Integer

        With LST_CurveFitComponents
            index = LST_CurveFitComponents.AFTListGetIndex(Parameter)
            ItemIsChecked = .GetItemChecked(index)
        End With
    End Function

    ''' <summary>
    ''' Sets the form up for adding or editing a fluid from SourceFluidObj. In both modes the source
    ''' supplies the raw data points and the molecular weight and critical constants. In edit mode
    ''' its fluid data, name and independent variable are also copied into a fresh mvarFluidObj. The
    ''' order matters: the independent variable is set before ArrangeForm lays out the columns, and
    ''' the column mapping and grid fill use that layout.
    ''' </summary>
    Public Sub ShowFluidPropertyData(ByRef SourceForm As System.Windows.Forms.Form, Optional ByRef SourceFluidObj As CFluid = Nothing, Optional ByRef LocalEditMode As Boolean = False)

        If EXE_Mode Then
            On Error Resume Next
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim ColCount As Integer
        Dim ConstIndex As Integer
        Dim TempCurveFitType As Integer


        Dim EnthCurveCount As Integer
        Dim DensityCurveCount As Integer
        Dim RowCount As Integer
        Dim ColIndex As Integer
        Dim x As Double
        Dim tempSource As CRawDataSet

        HelpContextID = 517

        'Load controls.
        Me.LoadFormControls()

        'Clear grids and graphs.
        Me.ClearGraphs()

        'Prevent updates to graph and data grids.
        LoadFlag = True

        'Initialize variables and set default values.
        mvarFluidObj = Nothing
        ' A new fluid object on every call means nothing from a previous showing of the form
        ' carries over.
        mvarFluidObj = New CFluid
        PumpConfigDataStatus = ConfigStatus.statusNONE
        OPT_ConfigurationMethod_Simple.Checked = True
        mvarFormUsageType = formusageEnum.formusageFluidProperties
        mvarConfigType = pumpconfigtype.configOther

        mvarCurrentConfig = 0
        Me.Width = 650
        Me.Height = 550
        Me.MinimumSize = New System.Drawing.Size(New System.Drawing.Point(485, 450))
        ' The pump, solid and reference density panels would take the room of the fluid data grid.
        PNL_PumpConfigType.Visible = False
        PNL_SolidProps.Visible = False
        PNL_RefDensity.Visible = False
        TAB_PumpData.Text = "Fluid &Data"
        ' The fluid constants and the reference enthalpy, which CheckFluidPropsComplete requires,
        ' and the pressures of the density table columns.
        FRM_Constants.Visible = True
        FRM_Enthalpy.Visible = True
        FRM_DensityPressures.Visible = True
        ' FirstDataRowOffset follows FrozenRows, so every loop over GRD_Data in this class starts
        ' at row FrozenRows + 1.
        GRD_Data.FrozenRows = 2
        FirstDataRowOffset = GRD_Data.FrozenRows


        'Set form caption.
        If (LocalEditMode = False) Then
            Me.Text = "Add New Fluid"
        Else
            Me.Text = "Change Fluid Data"
        End If
        OriginalCustomIndex = 0
        ' OriginalCustomIndex is the position of the fluid's name among the custom fluids; it
        ' stays 0 when adding.
        If LocalEditMode Then
            mvarFluidObj.CopyMeFromFluidData(SourceFluidObj, False, False)
            mvarFluidObj.FluidName = SourceFluidObj.FluidName
            OriginalCustomIndex = CUSTOM.GetCustomFluidIndex(mvarFluidObj.FluidName)
        End If

        'Load the Independent variable type options (temp, pressure, density, enthalpy)
        Me.LoadFluidPropertyIndependentTypes()

        'Set the Independent variable type.
        If LocalEditMode Then
            mvarFluidObj.IndependentVariableType = SourceFluidObj.IndependentVariableType
            ' With no independent variable type the combo is left as is here; edit mode sets it
            ' again after the data are loaded.
            If mvarFluidObj.IndependentVariableType <> independentTypeEnum.None Then
                CMB_FluidPropertyIndependentVariable.SelectedIndex = CMB_FluidPropertyIndependentVariable.AFTListGetIndex(mvarFluidObj.IndependentVariableType)
            End If
        End If

        Me.ArrangeForm() '<- sets the number of data columns and the column names

        '''''''''''''''''''''''''''''''''''''''
        ' Set the units on the graph.
        Me.LoadFluidPropertyUnits()

        '''''''''''''''''''''''''''''''''''''''
        'Initialize the RawDataSet. Copy in, if necessary.
        RawDataObj = Nothing
        ' The raw data set stays empty when the source fluid has none.
        RawDataObj = New CRawDataSet

        If SourceFluidObj.RawDataSet Is Nothing = False And SourceFluidObj.NumRawDataSets > 0 Then

            tempSource = SourceFluidObj.RawDataSet

            'Set the ColYRawDataIndex() for specialized raw data sets.
            EnthCurveCount = SourceFluidObj.NumPressure_EnthalpyCurves 'Number of curves on which there is data.
            ' Up to ten enthalpy columns are mapped. Grid column FirstEnthalpyCol + i gets
            ' raw-data column GetEnthalpyTableRawDataFirstCol + i while i is below the number of
            ' curves with data, and 0 after that. For example, with 3 curves and FirstEnthalpyCol
            ' = 5, grid columns 5 to 7 are mapped and 8 to 14 get 0.
            If FirstEnthalpyCol > 0 Then
                For ColIndex = 0 To 9
                    If ColIndex < EnthCurveCount Then
                        ColYRawDataIndex(FirstEnthalpyCol + ColIndex) = mvarFluidObj.GetEnthalpyTableRawDataFirstCol + ColIndex
                    Else
                        ColYRawDataIndex(FirstEnthalpyCol + ColIndex) = 0
                    End If
                Next ColIndex
            End If
            DensityCurveCount = SourceFluidObj.NumPressure_DensityCurves 'Number of curves on which there is data.
            ' A FirstDensityCol of 0 means the layout has no density table columns, so no density
            ' mapping is made.
            If FirstDensityCol > 0 Then
                For ColIndex = 0 To 9
                    If ColIndex < DensityCurveCount Then
                        ' Density curves take the raw-data columns after the ten enthalpy columns.
                        ColYRawDataIndex(FirstDensityCol + ColIndex) = mvarFluidObj.GetDensityTableRawDataFirstCol + ColIndex
                    Else
                        ColYRawDataIndex(FirstDensityCol + ColIndex) = 0
                    End If
                Next ColIndex
            End If

            'Load the values from the fluid's RawDataSet into
            'the Config form's rawdataset.
            For RowCount = 1 To tempSource.NumDataPoints
                ' Point RowCount goes to grid row RowCount + FirstDataRowOffset, with its X value
                ' in column 1.
                GRD_Data.TextMatrix(RowCount + FirstDataRowOffset, 1) = CStr(tempSource.XValue(RowCount))
                For ColCount = 1 To (GRD_Data.Cols - 1)
                    ' Only columns with a raw-data mapping are filled from the source set.
                    If ColYRawDataIndex(ColCount) > 0 Then
                        'Copy only if a valid value--not an SYS_VALUE.
                        x = tempSource.YValue(RowCount, ColYRawDataIndex(ColCount))
                        ' Values at or below the threshold from GetSpecialOutputFlags are written
                        ' as blank cells instead of numbers.
                        If x > COMMON.GetSpecialOutputFlags(0, True) Then
                            GRD_Data.TextMatrix(RowCount + FirstDataRowOffset, ColCount) = CStr(tempSource.YValue(RowCount, ColYRawDataIndex(ColCount)))
                        Else
                            GRD_Data.TextMatrix(RowCount + FirstDataRowOffset, ColCount) = ""
                        End If
                    End If
                Next ColCount
            Next
            tempSource = Nothing

            'Copy the RawDataSet from the source fluid into this config form's rawdataset.
            RawDataObj.CopyMeFrom(SourceFluidObj.RawDataSet)
        End If

        'Set data in controls.
        If LocalEditMode Then
            'Set the independent variable type combo box.
            CMB_FluidPropertyIndependentVariable.SelectedIndex = CMB_FluidPropertyIndependentVariable.AFTListGetIndex(mvarFluidObj.IndependentVariableType)
            'Load the edit fluid data from the raw data set and the fluid object's data fields.
            Me.LoadEditFluidData()
        Else
            ' Adding starts with no independent variable and empty pressure grids; edit mode fills
            ' those grids through LoadEditFluidData instead.
            CMB_FluidPropertyIndependentVariable.SelectedIndex = CMB_FluidPropertyIndependentVariable.AFTListGetIndex(independentTypeEnum.None)
            'Setup empty grids:
            'The data grids (Y-data)
            Me.SetupPressDensityGrid()
            Me.SetupPressEnthGrid()
        End If

        '''''''''''''''''''''''''''''''
        'Set the curve fit constant types and values.
        TempCurveFitType = mvarFluidObj.ViscosityCurveFitType
        ' Every column from 2 on takes the fluid's viscosity fit type, but only column 2 sets the
        ' fit-type list; the polynomial fluid type selects the list entry whose item data is 1.
        With mvarFluidObj
            For ColCount = 2 To NumDataCols
                ColCurveFitConstants(ColCount).CurveFitType = TempCurveFitType
                If ColCount = 2 Then
                    Select Case ColCurveFitConstants(ColCount).CurveFitType
                        Case curvefittypeEnums.curvefittypePolynomialFluid
                            'The variable K polynomial constant option is not an option for the viscosity.
                            LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(1)
                        Case Else
                            LST_CurveFitType.SelectedIndex = LST_CurveFitType.AFTListGetIndex(CInt(ColCurveFitConstants(ColCount).CurveFitType))
                    End Select
                End If

                ' The first five constants are zeroed before loading, so a column with fewer
                ' constants keeps no values from before.
                For ConstIndex = 0 To 4
                    ColCurveFitConstants(ColCount).ConstVal(ConstIndex) = 0
                Next ConstIndex
                ColCurveFitConstants(ColCount).NumConstants = .NumCurveFitConsts((ColPropertyObjIndex(ColCount)), -1)
                ' The last argument picks the curve. For enthalpy and density it is the offset
                ' from the first column of that table, e.g. FirstEnthalpyCol + 2 reads curve 2;
                ' every other property reads curve 1.
                Select Case ColPropertyObjIndex(ColCount)
                    Case fluidPropertyTypeEnum.fluidPropertyEnthalpy
                        For ConstIndex = 0 To .NumCurveFitConsts((ColPropertyObjIndex(ColCount)), -1) - 1
                            ColCurveFitConstants(ColCount).ConstVal(ConstIndex) = .CurveFitConstant((ColPropertyObjIndex(ColCount)), ConstIndex, ColCount - FirstEnthalpyCol)
                        Next ConstIndex
                    Case fluidPropertyTypeEnum.fluidPropertyDensity
                        For ConstIndex = 0 To .NumCurveFitConsts((ColPropertyObjIndex(ColCount)), -1) - 1
                            ColCurveFitConstants(ColCount).ConstVal(ConstIndex) = .CurveFitConstant((ColPropertyObjIndex(ColCount)), ConstIndex, ColCount - FirstDensityCol)
                        Next ConstIndex
                    Case Else
                        For ConstIndex = 0 To .NumCurveFitConsts((ColPropertyObjIndex(ColCount)), -1) - 1
                            ColCurveFitConstants(ColCount).ConstVal(ConstIndex) = .CurveFitConstant((ColPropertyObjIndex(ColCount)), ConstIndex, 1)
                        Next ConstIndex
                End Select
            Next ColCount
        End With

        Me.DisplayConstants()

        'Set the fluid constants (molecular weight and critical conditions).
        With GRD_FluidConstants
            ' One header row plus five constant rows, each with value and units columns.
            .Cols = 3
            .Rows = 6
            .TextMatrix(0, 0) = "Constant"
            .TextMatrix(0, 1) = "Value"
            .TextMatrix(0, 2) = "Units"
            .TextMatrix(1, 0) = "Molecular Weight"
            .TextMatrix(2, 0) = "Compressibility Factor"
            .TextMatrix(3, 0) = "Critical Pressure"
            .TextMatrix(4, 0) = "Critical Temperature"
            .TextMatrix(5, 0) = "Acentric Factor"

            ' Molecular weight and Z are shown only when positive, and the acentric factor
            ' whenever it is nonzero, so a negative factor is shown too.
            If SourceFluidObj.MolecularWeight > 0 Then .TextMatrix(1, 1) = CStr(SourceFluidObj.MolecularWeight)
            .TextMatrix(1, 2) = "amu"
            ' Fixed units cells are painted ButtonFace; the value cells of Z, Pc, Tc and the
            ' acentric factor are painted OptionalColor, while the molecular weight value is not.
            CommonControls.SetGridCellColor(GRD_FluidConstants, System.Drawing.SystemColors.ButtonFace, 1, 2)

            If SourceFluidObj.Z > 0 Then .TextMatrix(2, 1) = CStr(SourceFluidObj.Z)
            CommonControls.SetGridCellColor(GRD_FluidConstants, OptionalColor, 2, 1)
            CommonControls.SetGridCellColor(GRD_FluidConstants, System.Drawing.SystemColors.ButtonFace, 2, 2)

            ' Pc is shown with its own units only when those units exist; otherwise the value
            ' stays blank and the preferred pressure units are shown.
            If CommonStrings.UnitsExist(SourceFluidObj.PcUnits) Then
                .TextMatrix(3, 1) = CStr(SourceFluidObj.PC)
                .TextMatrix(3, 2) = SourceFluidObj.PcUnits
            Else
                .TextMatrix(3, 2) = COMPDATA.ParameterData.PreferredUnits(ParameterUnitIndexEnum.PDPressure)
            End If
            CommonControls.SetGridCellColor(GRD_FluidConstants, OptionalColor, 3, 1)
            ' Only the Pc and Tc units cells get cell data 1, and they are the only units cells
            ' not painted ButtonFace.
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, 3, 2) = 1

            If CommonStrings.UnitsExist(SourceFluidObj.TcUnits) Then
                .TextMatrix(4, 1) = CStr(SourceFluidObj.TC)
                .TextMatrix(4, 2) = SourceFluidObj.TcUnits
            Else
                .TextMatrix(4, 2) = COMPDATA.ParameterData.PreferredUnits(ParameterUnitIndexEnum.PDTemperature)
            End If
            CommonControls.SetGridCellColor(GRD_FluidConstants, OptionalColor, 4, 1)
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, 4, 2) = 1

            If SourceFluidObj.AcentricFactor <> 0 Then .TextMatrix(5, 1) = CStr(SourceFluidObj.AcentricFactor)
            CommonControls.SetGridCellColor(GRD_FluidConstants, OptionalColor, 5, 1)
            CommonControls.SetGridCellColor(GRD_FluidConstants, System.Drawing.SystemColors.ButtonFace, 5, 2)

            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            .FixedAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterCenter
            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
            .ColAlignment(2) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter

            ' Minimum widths are set before the generic sizing, and column 1 is auto-sized last.
            If .ColWidth(1) < 1000 Then
                .ColWidth(1) = 1000
            End If
            If .ColWidth(2) < 1500 Then
                .ColWidth(2) = 1500
            End If
            CommonControls.SizeGridGeneric(GRD_FluidConstants, 10, 0, False, False)

            .AutoSizeCol(1, 20)
        End With

        'Draw the graph.
        Me.UpdateGraph(-1)

        'Load the grid of fit parameters to match the currently selected Y variable.
        Me.LoadCurveFitComponents()

        'Select Check boxes
        Me.ItemSelectedToFitCurve(16) = True
        Me.ItemSelectedToFitCurve(18) = True
        Me.ItemSelectedToFitCurve(15) = True

        ' Cleared only after the graph, the component list and its checks are set, so loading them
        ' does not trigger updates; UpdateEqn then runs with updates on.
        LoadFlag = False

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Show parameters.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.UpdateEqn()

    End Sub

    ''' <summary>
    ''' Rebuilds the density pressure grid as a header plus rows P1 to P10, one per density table
    ''' column in the ten-column mapping. Clear runs after the size is set, so old pressures are
    ''' erased.
    ''' </summary>
    Private Sub SetupPressDensityGrid()
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim RowIndex As Integer

        With GRD_PressDensity
            .Cols = 2
            .Rows = 11
            .Clear()
            .TextMatrix(0, 0) = "Point"
            .TextMatrix(0, 1) = "Pressure"
            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColWidth(0) = 50
            .ColWidth(1) = 65
            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom

            For RowIndex = 1 To 10
                .TextMatrix(RowIndex, 0) = "P" & CStr(RowIndex)
            Next RowIndex
            ' All ten pressure cells are painted OptionalColor in one range call.
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, 1, 1, .Rows - 1, 1) = OptionalColor
        End With
    End Sub

    ''' <summary>
    ''' Same layout as SetupPressDensityGrid, for the ten enthalpy table pressures;
    ''' GRD_PressEnthalpy is cleared, so existing pressures are lost.
    ''' </summary>
    Private Sub SetupPressEnthGrid()
        If EXE_Mode Then
            On Error Resume Next
        End If
        Dim RowIndex As Integer

        With GRD_PressEnthalpy
            .Cols = 2
            .Rows = 11

            .Clear()

            .TextMatrix(0, 0) = "Point"
            .TextMatrix(0, 1) = "Pressure"
            .FixedAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .FixedAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom

            .ColWidth(0) = 50
            .ColWidth(1) = 65

            .ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom
            .ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom

            For RowIndex = 1 To 10
                .TextMatrix(RowIndex, 0) = "P" & CStr(RowIndex)
            Next RowIndex
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, 1, 1, .Rows - 1, 1) = OptionalColor
        End With
    End Sub

    ''' <summary>
    ''' Fills the controls of the fluid being edited (mvarFluidObj) that XferFluidDataFromForm
    ''' reads besides the data grids: the name, the temperature limits, the pressures of the
    ''' enthalpy and density table curves with their units, and the reference enthalpy.
    ''' </summary>
    Private Sub LoadEditFluidData()
        Dim j As Integer
        Dim Found As Boolean

        If EXE_Mode Then On Error Resume Next

        With mvarFluidObj
            TXT_Name.Text = .FluidName
            ' Temperature limits are loaded only when temperature is the independent variable;
            ' otherwise the fields keep their text.
            If .IndependentVariableType = CFluid.independentVariableTypeEnum.independentVariableTemperature Then
                TXT_MaxTemp.Text = ToSTR(.MaxTemp)
                TXT_MinTemp.Text = ToSTR(.MinTemp)
            End If

            ' Each pressure titles its table column, as typing it in the pressure grid does.
            Me.SetupPressEnthGrid()
            ' Curve j goes in pressure grid row j + 1, because row 0 is the header.
            For j = 0 To .NumPressure_EnthalpyCurves - 1
                GRD_PressEnthalpy.TextMatrix(j + 1, 1) = ToSTR(.EnthalpyTablePressurePoint(j))
                If FirstEnthalpyCol > 0 Then GRD_Data.TextMatrix(0, FirstEnthalpyCol + j) = GetColDataTypeStringForCol(FirstEnthalpyCol + j, True)
            Next j
            ' The units combo is changed only when the fluid has units; the result stored in Found
            ' is not used later.
            If UnitsExist(.Pressure_EnthalpyUnits) Then Found = Change_ComboBox_ListIndex(CMB_PressEnthUnits, .Pressure_EnthalpyUnits, False, False, False)

            Me.SetupPressDensityGrid()
            For j = 0 To .NumPressure_DensityCurves - 1
                GRD_PressDensity.TextMatrix(j + 1, 1) = ToSTR(.DensityTablePressurePoint(j))
                If FirstDensityCol > 0 Then GRD_Data.TextMatrix(0, FirstDensityCol + j) = GetColDataTypeStringForCol(FirstDensityCol + j, True)
            Next j
            If UnitsExist(.Pressure_DensityUnits) Then Found = Change_ComboBox_ListIndex(CMB_PressDensityUnits, .Pressure_DensityUnits, False, False, False)

            ' A reference temperature of -99999 means none is given.
            TXT_RefTemp.Text = ""
            TXT_RefEnthalpy.Text = ""
            ' The reference fields stay blank unless a reference temperature is given, units exist
            ' and the combo accepts those units.
            If .RefTemp <> -99999 And UnitsExist(.RefEnthalpyUnits) Then
                If Change_ComboBox_ListIndex(CMB_RefEnthalpyUnits, .RefEnthalpyUnits, False, False, False) Then
                    TXT_RefTemp.Text = ToSTR(.RefTemp)
                    TXT_RefEnthalpy.Text = ToSTR(.RefEnthalpy)
                End If
            End If
        End With

    End Sub
End Class
