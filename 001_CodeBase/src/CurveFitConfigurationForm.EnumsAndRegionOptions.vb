' Handles GRD_Data's keyboard movement, the print and customize buttons of six graphs, the maximum
' X boxes of the pump graphs and the two option groups of the operating-region inputs, and
' declares the form's enums, structures and grid row constants. GRD_Data_SetupEditor hooks
' GRD_Data_KeyDown onto each cell editor, so Enter and the arrow keys walk through the data cells
' and wrap at either end. Each option button handler switches its group's labels and text boxes on
' or off. Checking the standard option also replays CMB_HIStandard's handler, so the low and high
' boxes show the selected standard's values. ResetPumpGraphsMaxXVals acts only when the form is in
' pump usage and ends by redrawing the first graph.
Option Explicit On

Imports System.ComponentModel


Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Chart
Imports C1.Win.C1Chart.Axis
Imports C1.Win.C1Chart.Label


Partial Friend Class CurveFitConfigurationForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time the grid sets up a cell editor, giving that editor the grid's edit menu and
    ''' the grid's own wraparound key handling.
    ''' </summary>
    Private Sub GRD_Data_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Data.SetupEditor
        Me.GRD_Data.Editor.ContextMenuStrip = mEditGrid
        Try
            ' The handler is removed before it is added, so an editor that is set up more than
            ' once still calls GRD_Data_KeyDown only once per key press.
            RemoveHandler Me.GRD_Data.Editor.KeyDown, New System.Windows.Forms.KeyEventHandler(AddressOf GRD_Data_KeyDown)
        Catch ex As Exception
            ' Just in case event wasn't previously registered
        End Try
        AddHandler Me.GRD_Data.Editor.KeyDown, New System.Windows.Forms.KeyEventHandler(AddressOf GRD_Data_KeyDown)
    End Sub

    ''' <summary>
    ''' Column 0 is never a target, so column 1 is the first cell of a row, and the first data row
    ''' is the one after the frozen rows.
    ''' </summary>
    Private Sub GRD_Data_KeyDown(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Try
            ' For example, with Cols = 4 and the cursor in column 3, Col is not below Cols - 1, so
            ' the cursor goes to column 1 of the next row; on the last row it goes back to the
            ' first data row.
            If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Or eventArgs.KeyCode = System.Windows.Forms.Keys.Right Then
                ' Mimic AutoMove
                If Me.GRD_Data.Col < Me.GRD_Data.Cols - 1 Then
                    ' Move Right
                    Me.GRD_Data.Col = Me.GRD_Data.Col + 1
                ElseIf Me.GRD_Data.Row < Me.GRD_Data.Rows - 1 Then
                    ' Move Down
                    Me.GRD_Data.Col = 1
                    Me.GRD_Data.Row = Me.GRD_Data.Row + 1
                Else
                    ' Move to top
                    Me.GRD_Data.Col = 1
                    ' TopRow is also set so the grid scrolls back up and the cell it wrapped to
                    ' can be seen.
                    Me.GRD_Data.Row = Me.GRD_Data.FrozenRows + 1
                    Me.GRD_Data.TopRow = Me.GRD_Data.Row
                End If
            ElseIf eventArgs.KeyCode = System.Windows.Forms.Keys.Left Then
                ' Moving left mirrors the forward case: column 1 steps back to the last column of
                ' the row above, but never into the frozen rows.
                If Me.GRD_Data.Col > 1 Then
                    ' Move Left
                    Me.GRD_Data.Col = Me.GRD_Data.Col - 1
                ElseIf Me.GRD_Data.Row > Me.GRD_Data.FrozenRows + 1 Then
                    ' Move Up
                    Me.GRD_Data.Col = Me.GRD_Data.Cols - 1
                    Me.GRD_Data.Row = Me.GRD_Data.Row - 1
                Else
                    ' From the first cell of the first data row the cursor wraps to the last
                    ' column of the last row.
                    Me.GRD_Data.Col = Me.GRD_Data.Cols - 1
                    Me.GRD_Data.Row = Me.GRD_Data.Rows - 1
                End If
            End If
        Catch ex As Exception
            ' Ignore if caused by left clicking on a field which is not editable
        End Try
    End Sub

    ''' <summary>
    ''' Each print button passes its own chart to the shared print routine, so buttons 0 to 5 print
    ''' GRA_Curve_0 to GRA_Curve_5 in turn.
    ''' </summary>
    Private Sub BTN_PrintGraph_0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_PrintGraph_0.Click
        BTN_PrintGraph_Click(GRA_Curve_0)
    End Sub
    Private Sub BTN_PrintGraph_1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_PrintGraph_1.Click
        BTN_PrintGraph_Click(GRA_Curve_1)
    End Sub
    Private Sub BTN_PrintGraph_2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_PrintGraph_2.Click
        BTN_PrintGraph_Click(GRA_Curve_2)
    End Sub
    Private Sub BTN_PrintGraph_3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_PrintGraph_3.Click
        BTN_PrintGraph_Click(GRA_Curve_3)
    End Sub
    Private Sub BTN_PrintGraph_4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_PrintGraph_4.Click
        BTN_PrintGraph_Click(GRA_Curve_4)
    End Sub
    Private Sub BTN_PrintGraph_5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_PrintGraph_5.Click
        BTN_PrintGraph_Click(GRA_Curve_5)
    End Sub
    ''' <summary>
    ''' The customize buttons pair with the charts the same way, button n customizing GRA_Curve_n.
    ''' </summary>
    Private Sub BTN_CustomGraph_0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_CustomGraph_0.Click
        CustomizeGraph(GRA_Curve_0)
    End Sub
    Private Sub BTN_CustomGraph_1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_CustomGraph_1.Click
        CustomizeGraph(GRA_Curve_1)
    End Sub
    Private Sub BTN_CustomGraph_2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_CustomGraph_2.Click
        CustomizeGraph(GRA_Curve_2)
    End Sub
    Private Sub BTN_CustomGraph_3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_CustomGraph_3.Click
        CustomizeGraph(GRA_Curve_3)
    End Sub
    Private Sub BTN_CustomGraph_4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_CustomGraph_4.Click
        CustomizeGraph(GRA_Curve_4)
    End Sub
    Private Sub BTN_CustomGraph_5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BTN_CustomGraph_5.Click
        CustomizeGraph(GRA_Curve_5)
    End Sub

    ''' <summary>
    ''' Sets the first graph's maximum X from the runout flow and the largest raw independent value,
    ''' locks or unlocks the maximum X boxes 0 through 4 to match, then redraws graph 0.
    ''' </summary>
    Private Sub ResetPumpGraphsMaxXVals()

        If mvarFormUsageType <> formusageEnum.formusagePump Then Exit Sub

        Dim MaxFlow As Single

        ' A runout flow that is not above zero leaves the boxes editable and their text unchanged.
        If CommonNumbers.CSingle(Me.TXT_RunoutFlowRate.Text, False, False) > 0 Then
            MaxFlow = MaxRawDataIndependentVar()
            ' For example, with a runout of 500 and a largest raw value of 650, TXT_MaxX_0 gets
            ' "650" and stays editable; with a largest raw value of 400 it gets "500" and is
            ' locked.
            If MaxFlow > CommonNumbers.CSingle(Me.TXT_RunoutFlowRate.Text, False, False) Then
                Me.TXT_MaxX_0.Text = MaxFlow.ToString

                EnableTextBox(Me.TXT_MaxX_0, True, False, False)
                EnableTextBox(Me.TXT_MaxX_1, True, False, False)
                EnableTextBox(Me.TXT_MaxX_2, True, False, False)
                EnableTextBox(Me.TXT_MaxX_3, True, False, False)
                EnableTextBox(Me.TXT_MaxX_4, True, False, False)
            Else
                ' The runout text is copied as typed, not the parsed number.
                Me.TXT_MaxX_0.Text = Me.TXT_RunoutFlowRate.Text

                EnableTextBox(Me.TXT_MaxX_0, False, False, False)
                EnableTextBox(Me.TXT_MaxX_1, False, False, False)
                EnableTextBox(Me.TXT_MaxX_2, False, False, False)
                EnableTextBox(Me.TXT_MaxX_3, False, False, False)
                EnableTextBox(Me.TXT_MaxX_4, False, False, False)
            End If
        Else
            EnableTextBox(Me.TXT_MaxX_0, True, False, False)
            EnableTextBox(Me.TXT_MaxX_1, True, False, False)
            EnableTextBox(Me.TXT_MaxX_2, True, False, False)
            EnableTextBox(Me.TXT_MaxX_3, True, False, False)
            EnableTextBox(Me.TXT_MaxX_4, True, False, False)
        End If

        ' The redraw comes last so graph 0 is drawn with the maximum X just set.
        BTN_UpdateGraph_0_Click(Me.BTN_UpdateGraph_0, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Only the button being checked acts; the CheckedChanged of the button being cleared falls
    ''' through, because its Checked test fails.
    ''' </summary>
    Private Sub OPT_HIStandard_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PORHIStandard.CheckedChanged

        If OPT_PORHIStandard.Checked Then
            CMB_HIStandard.Enabled = True
            LBL_PORLowEnd.Enabled = True
            LBL_PORHighEnd.Enabled = True
            LBL_PORLowBEPQ.Enabled = True
            LBL_PORHighBEPQ.Enabled = True

            EnableTextBox(Me.TXT_PORHigh, False, False, False)
            EnableTextBox(Me.TXT_PORLow, False, False, False)
            ' Replaying the combo's handler fills the locked low and high boxes from the current
            ' selection without waiting for the selection to change.
            CMB_HIStandard_SelectedValueChanged(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' With a user-specified range the standard combo is locked and the low and high boxes are
    ''' opened for typing.
    ''' </summary>
    Private Sub OPT_PORUserSpec_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PORUserSpec.CheckedChanged

        If OPT_PORUserSpec.Checked Then
            CMB_HIStandard.Enabled = False
            LBL_PORLowEnd.Enabled = True
            LBL_PORHighEnd.Enabled = True
            LBL_PORLowBEPQ.Enabled = True
            LBL_PORHighBEPQ.Enabled = True

            EnableTextBox(Me.TXT_PORHigh, True, False, False)
            EnableTextBox(Me.TXT_PORLow, True, False, False)
        End If


    End Sub

    ''' <summary>
    ''' Each of selections 1 to 4 fixes one pair of low and high values; for example, selection 3
    ''' writes 85 and 115. Any other value leaves both boxes as they were.
    ''' </summary>
    Private Sub CMB_HIStandard_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_HIStandard.SelectedValueChanged

        ' The integers are turned into text when they are put in the boxes, so selection 1 shows
        ' "70" and "120".
        Select Case CMB_HIStandard.AFTListSelectedValue()
            Case 1
                Me.TXT_PORLow.Text = 70
                Me.TXT_PORHigh.Text = 120
            Case 2
                Me.TXT_PORLow.Text = 80
                Me.TXT_PORHigh.Text = 120
            Case 3
                Me.TXT_PORLow.Text = 85
                Me.TXT_PORHigh.Text = 115
            Case 4
                Me.TXT_PORLow.Text = 90
                Me.TXT_PORHigh.Text = 110
        End Select

    End Sub

    ''' <summary>
    ''' Turning the range off disables the combo, every label and both boxes.
    ''' </summary>
    Private Sub OPT_PORNone_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_PORNone.CheckedChanged

        If OPT_PORNone.Checked Then
            CMB_HIStandard.Enabled = False
            LBL_PORLowEnd.Enabled = False
            LBL_PORHighEnd.Enabled = False
            LBL_PORLowBEPQ.Enabled = False
            LBL_PORHighBEPQ.Enabled = False

            ' The two None handlers are the only ones here that pass True as the last
            ' EnableTextBox argument.
            EnableTextBox(Me.TXT_PORHigh, False, False, True)
            EnableTextBox(Me.TXT_PORLow, False, False, True)
        End If

    End Sub

    ''' <summary>
    ''' Same pattern as the other groups: labels and the four speed and flow boxes are turned off
    ''' together.
    ''' </summary>
    Private Sub OPT_AORNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AORNone.CheckedChanged

        If OPT_AORNone.Checked Then
            LBL_AORFlowUnits.Enabled = False
            LBL_AORLowFlow.Enabled = False
            LBL_AORHighFlow.Enabled = False
            LBL_AORFullSpeed.Enabled = False
            LBL_AORMinSpeed.Enabled = False
            EnableTextBox(Me.TXT_AORLowFlowFullSpeed, False, False, True) 'Text is cleared if there is no Low AOR flow data.
            EnableTextBox(Me.TXT_AORLowFlowMinSpeed, False, False, True)
            EnableTextBox(Me.TXT_AORHighFlowFullSpeed, False, False, True)
            EnableTextBox(Me.TXT_AORHighFlowMinSpeed, False, False, True)
        End If

    End Sub

    ''' <summary>
    ''' Opens all four boxes at once, so a user-specified range needs both flows at both speeds.
    ''' </summary>
    Private Sub OPT_AORUserSpec_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AORUserSpec.CheckedChanged

        If OPT_AORUserSpec.Checked Then
            LBL_AORFlowUnits.Enabled = True
            LBL_AORLowFlow.Enabled = True
            LBL_AORHighFlow.Enabled = True
            LBL_AORFullSpeed.Enabled = True
            LBL_AORMinSpeed.Enabled = True

            EnableTextBox(Me.TXT_AORLowFlowFullSpeed, True, False, False)
            EnableTextBox(Me.TXT_AORLowFlowMinSpeed, True, False, False)
            EnableTextBox(Me.TXT_AORHighFlowFullSpeed, True, False, False)
            EnableTextBox(Me.TXT_AORHighFlowMinSpeed, True, False, False)
        End If


    End Sub

    ''' <summary>
    ''' Starts at 1, so an Integer field left at its default of 0 matches no action.
    ''' </summary>
    Private Enum ActionEnum As Integer
        ActionPaste = 1
        ActionClearTable = 2
        ActionClearAll = 3
        ActionImport = 4
        ActionCopy = 5
    End Enum

    ''' <summary>
    ''' Its values line up with GRDRowFlowHead (1) and GRDRowHead (2).
    ''' </summary>
    Private Enum ConfigDataRows As Integer
        rowFixed = 0
        rowParameter = 1
        rowParameterUnits = 2
    End Enum

    ''' <summary>
    ''' statusSavedData has the same value as statusNONE (0), so a comparison or Select Case cannot
    ''' tell a saved configuration from one that was never edited.
    ''' </summary>
    Private Enum ConfigStatus As Integer
        statusNONE = 0
        statusEditing = 1
        statusCurveDone = 2
        statusOtherData = 3
        statusView = 4
        ' After Accept the configuration's data is saved, which leaves nothing pending.
        statusSavedData = statusNONE
    End Enum

    ''' <summary>
    ''' ConstVal is an array, so copying this structure copies the reference and both copies share
    ''' the same constants.
    ''' </summary>
    Public Structure CurveFitConstStruct
        Public NumConstants As Integer
        Public CurveFitType As GlobalMod.curvefittypeEnums
        Public ConstVal() As Single
    End Structure

    ''' <summary>
    ''' The Y arrays have no declared size and must be dimensioned before use; like ConstVal, a copy
    ''' of this structure shares them.
    ''' </summary>
    Private Structure DataChartStruct
        Public ChartOrder As Integer
        Public DoesChartHaveData As Boolean
        Public TabCaption As String
        Public Title As String
        Public XCol As Integer
        Public NumYCols As Integer
        Public YCol() As Integer
        Public YOnRight() As Boolean
        Public YDataOnly() As Boolean
        Public ShowYAxisText() As Boolean
    End Structure

    Private Enum EditGridEnum As Integer
        editgridData = 0
        editgridPressDensity = 1
        editgridPressEnthalpy = 2
    End Enum

    Private Enum FluidConstantsColEnum As Integer
        FluidConstantsColDescription = 0
        FluidConstantsColValue = 1
        FluidConstantsColUnits = 2
    End Enum

    ''' <summary>
    ''' FluidConstantsRowLast shares the value 5 with FluidConstantsRowAcentricfactor, so it names
    ''' the final row and not a count of rows.
    ''' </summary>
    Private Enum FluidConstantsRowEnum As Integer
        FluidConstantsRowHeader = 0
        FluidConstantsRowMw = 1
        FluidConstantsRowZ = 2
        FluidConstantsRowPc = 3
        FluidConstantsRowTc = 4
        FluidConstantsRowAcentricfactor = 5
        FluidConstantsRowLast = 5
    End Enum

    ''' <summary>
    ''' Values run without gaps from 0 to 26, so each is one step above the member before it.
    ''' </summary>
    Private Enum colDataTypeEnum As Integer
        colDataTypeCount = 0
        colDataTypeTime = 1
        colDataTypeVolMassFlow = 2
        colDataTypeHeadPressure = 3
        colDataTypeNPSH = 4
        colDataTypeEffPower = 5
        colDataTypeKVariable = 6
        colDataTypeCvVariable = 7
        colDataTypeHeatRate = 8
        colDataTypeTemperature = 9
        colDataTypeDensity = 10
        colDataTypeDensityTable = 11
        colDataTypeEnthalpyTable = 12
        colDataTypeRidityCoeff = 13
        colDataTypeSolidRatio = 14
        colDataTypeSpecificHeat = 15
        colDataTypeThermalConductivity = 16
        colDataTypeVaporPressure = 17
        colDataTypeViscosity = 18
        colDataTypeYieldStress = 19
        colDataTypeBulkModulus = 20
        colDataTypePoissonRatio = 21
        colDataTypeShearRate = 22
        colDataTypeShearStress = 23
        colDataTypeLogShearRate = 24
        colDataTypeLogShearStress = 25
        colDataTypeKvVariable = 26
    End Enum

    ''' <summary>
    ''' Frozen rows of GRD_Data: row 1 names the quantity of each column (flow, pressure or
    ''' temperature, power), row 2 holds its units. Data rows follow from FirstDataRowOffset + 1.
    ''' </summary>
    Private Const GRDRowFlowHead As Integer = 1
    Private Const GRDRowPresTempHead As Integer = 1
    Private Const GRDRowPowerHead As Integer = 1
    ''' <summary>
    ''' The three head row constants share row 1, so they all name the same grid row, and the units
    ''' row is row 2.
    ''' </summary>
    Private Const GRDRowHead As Integer = 2

    ''' <summary>
    ''' Grid data types a component of the curve fit list stands for (ItemSelectedToFitCurve).
    ''' </summary>
    Private Enum eGrdDataCols As Integer
        ''' <summary>
        ''' These resolve to 3 and 6 of colDataTypeEnum, so they compare equal to those data types.
        ''' </summary>
        colRefPress = colDataTypeEnum.colDataTypeHeadPressure
        colRefPressVar = colDataTypeEnum.colDataTypeKVariable
    End Enum

    ' Independent variable of a fluid's property tables (FluidIndVarText type 0).
    Private Const FluidIndVarTemperature As Integer = 0

    ' A new fluid's independent variable (ShowFluidPropertyData) is temperature, the only type
    ' LoadFluidPropertyIndependentTypes offers and the one of the fluid database's fluids.
    Private Enum independentTypeEnum As Integer
        ''' <summary>
        ''' Both members are 0, so a test against None also matches Temperature.
        ''' </summary>
        None = FluidIndVarTemperature
        Temperature = FluidIndVarTemperature
    End Enum

    ' ParameterData.PreferredUnits entries of pressure and temperature.
    Private Enum ParameterUnitIndexEnum As Integer
        ''' <summary>
        ''' Values come from the shared PRESSURE_UNITS and TEMPERATURE_UNITS constants, so they
        ''' track any change to those indexes.
        ''' </summary>
        PDPressure = PRESSURE_UNITS
        PDTemperature = TEMPERATURE_UNITS
    End Enum

    ' Number of Y groups of a raw data set.
    Private Enum NumYGroupsEnum As Integer
        ''' <summary>
        ''' Members equal their counts, so a group number can be used directly as a count.
        ''' </summary>
        onegroup = 1
        twogroups = 2
    End Enum

    ''' <summary>
    ''' The curve fit type selected in LST_CurveFitType (curvefittypeEnums), the item value.
    ''' </summary>
    Private Function getCurveType() As curvefittypeEnums
        ' With no item selected, SelectedIndex is -1 and the polynomial type is returned, so
        ' callers always get a valid type.
        If LST_CurveFitType.SelectedIndex < 0 Then Return curvefittypeEnums.curvefittypePolynomial
        Return CType(LST_CurveFitType.AFTListSelectedValue, curvefittypeEnums)
    End Function

    ''' <summary>
    ''' colNotCurveFit is 0, so a column left at the Integer default takes no part in the fit.
    ''' </summary>
    Public Enum colDependantTypeEnum As Integer
        colNotCurveFit = 0
        colIndependantX = 1
        colDependantY = 2
    End Enum

    Private Enum colEditTypeEnum As Integer
        colEditFixed = 0
        colEditNo = 1
        colEditYes = 2
        colEditOptional = 3
        colEditHidden = 4
    End Enum

    ''' <summary>
    ''' Starts at 1, so an unset usage of 0 matches none; the pump check in ResetPumpGraphsMaxXVals
    ''' compares against formusagePump (1).
    ''' </summary>
    Private Enum formusageEnum As Integer
        formusagePump = 1
        formusageNonPumpJct = 2
        formusageFluidProperties = 3
        formusagePipeProperties = 4
        formusageInsulationProperties = 5
        formusageSpecialValve = 6
        formusageHexHeatRate = 7
        formusageReliefValve = 8
        formusageSolidProperties = 9
        formusageNSLPowerLaw = 10
        formusageNSLBinghamPlastic = 11
    End Enum

    ''' <summary>
    ''' configSimple is 0, so a value that was never set reads as the simple configuration.
    ''' </summary>
    Private Enum pumpconfigtype As Integer
        configSimple = 0
        configMultiple = 1
        configOther = 2
    End Enum

End Class
