' Shows and edits the heat rate curve panel of a heat exchanger junction's data window, and
' handles edits to the general curve constants grid. DisplaySpecWinHeatRateCurveData reads the fit
' type and either the polynomial constants or an XY raw data set, and fills in missing units. It
' then redraws the equation image, the chart and the constants grid, with DisplayFlag choosing
' which of them. The BeforeEdit handler decides which grid cells can be edited and loads their
' combo choices. The AfterEdit handlers write the edited value back to
' FormJctObj.SpecificJunctionType and call the display routines again for just the graph or the
' equation. Each grid row's RowData code tells the handlers what the row holds, so the display and
' edit code must agree on those codes, and Option Compare Text makes the "None" checks
' case-insensitive.
Option Compare Text
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1Chart
Imports JUNCTION

Partial Friend Class HexForm
   Inherits System.Windows.Forms.Form
   Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iSpecWinOptimization

   '   Added 8/21/2015
   '   Added 3/11/2016

#Region "Frame Heat Exchanger Functions"

#Region "Graph Display"
   ' Purpose : Display the curve and constant data for the heat rate curve
   '           in the specific junction data window.
   '    Note : This procedure is specific to the setup for a heat exchanger
   '           Heat Rate Curved junction.
   Private Sub DisplaySpecWinHeatRateCurveData( _
         Optional ByRef DisplayFlag As Integer = 0)
      Dim PointsExist As Boolean
      Dim FlowTypeIn As Integer
      Dim FlowUnits As String
      Dim UnitsString As String
      Dim NumConsts As Integer
      ' Room for five constants, indices 0 to 4, filled from the fit's constant list when the fit
      ' is polynomial.
      Dim ConstArray(4) As Single
      Dim DataSetIndex As Integer
      Dim DataSetOut As CRawDataSet
      Dim I As Integer
      Dim CurveType As Integer
      Dim MaxXVal As Single
      Dim FormJctHeatEx As CJctHeatExch

      FormJctHeatEx = FormJctObj.JHeatExch

      ' Determine if data points exist
      With FormJctHeatEx
         ' Only the polynomial and XY fit types can set PointsExist; any other fit type leaves it
         ' False, so the chart is emptied and no curve is drawn.
         Select Case .HeatRateCurveFitType
            ' Polynomial data
            Case COMPDATA.CurveFitTypeEnum.CRV_POLY
               NumConsts = .NumHeatRateCurveFitConsts
               For I = 0 To NumConsts - 1
                  ConstArray(I) = .HeatRateCurveFitConstant(I)
               Next I
               PointsExist = PolyDataExists(NumConsts, ConstArray)

               ' XY data
            Case COMPDATA.CurveFitTypeEnum.CRV_XY
               ' A temporary raw data object, when present, is plotted in place of the data set
               ' named by HeatRateRawDataFileName.
               If Not TempHeatRawDataObj Is Nothing Then
                  PointsExist = (TempHeatRawDataObj.NumDataPoints > 0)
                  DataSetOut = TempHeatRawDataObj
               ElseIf Not CommonStrings.EmptyString(.HeatRateRawDataFileName) Then
                  ' For a named data set PointsExist is set True without looking at how many
                  ' points the set holds.
                  DataSetIndex = _
                        COMPDATA.RawDataManager.GetDataSetIndex( _
                        .HeatRateRawDataFileName)
                  DataSetOut = COMPDATA.RawDataManager.RawDataSet(DataSetIndex)
                  PointsExist = True
               End If
         End Select

         ' Initialize values
         CurveType = .HeatRateCurveFitType
         MaxXVal = .HeatRateMaxGraphX
         ' The order matters: when units are "None" the flow type is first reset to the project
         ' flow type, so the preferred flow units looked up next match that type. These defaults
         ' are written into the junction data, not only shown.
         If .HeatRateFlowUnits = "None" Then
            .HeatRateFlowType = COMPDATA.ParameterData.FlowType
         End If
         FlowTypeIn = .HeatRateFlowType
         If .HeatRateFlowUnits = "None" Then
            .HeatRateFlowUnits = COMPDATA.GetPreferredFlowUnits(FlowTypeIn)
         End If
         FlowUnits = .HeatRateFlowUnits
         If .HeatRateCurveUnits = "None" Then
            ' Missing heat rate units fall back to preferred units entry 25, the same fallback the
            ' grid code uses again below.
            .HeatRateCurveUnits = COMPDATA.ParameterData.PreferredUnits(25)
         End If
         UnitsString = .HeatRateCurveUnits
      End With

      ' Display the equation image
      If (DisplayFlag = 0) Or (DisplayFlag = 3) Then
         ' NumConsts - 1 is passed, so three constants give 2; for XY data NumConsts stays 0 and
         ' -1 is passed.
         LoadEqnImage(FlowTypeIn, 6, CurveType, _
               NumConsts - 1, True, IMG_HeatRateEquation)
      End If

      ' Display the graph data
      If MaxXVal > 0 Then
         TXT_HeatRateMaxAxisValue.Text = CommonStrings.ToSTR(MaxXVal)
      Else
         TXT_HeatRateMaxAxisValue.Text = ""
      End If
      If (DisplayFlag = 0) Or (DisplayFlag = 2) Then
         With GRA_HeatRateCurve
            .ChartGroups.Group0.ChartData.SeriesList.RemoveAll()
            .ChartGroups.Group0.ChartType = Chart2DTypeEnum.XYPlot
            .ChartArea.AxisX.Text = _
                  FlowParameterText(FlowTypeIn, 1) & " (" & FlowUnits & ")"
            .ChartArea.AxisY.Text = "Heat Rate " & CommonStrings.AddParen(UnitsString, False)

            If PointsExist Then
               Dim maxPts As Integer
               ' One more than the table point limit is used as the number of points for the
               ' polynomial curve; a limit of 50 gives 51.
               maxPts = COMPDATA.GeneralPref.MaxDataPointsInTables + 1
               ' Draw the curve
               Select Case CurveType
                  Case COMPDATA.CurveFitTypeEnum.CRV_POLY
                     GRAPHICS.DrawCurveOnGraph(GRA_HeatRateCurve, CurveType, NumConsts, ConstArray, MaxXVal, 0, maxPts, False, 0, "")
                  Case COMPDATA.CurveFitTypeEnum.CRV_XY
                     GRAPHICS.DrawXYDataOnGraph(GRA_HeatRateCurve, DataSetOut, 1, False, 1, 1, "")
               End Select

               ' Set up axes
               GRA_HeatRateCurve.ChartArea.AxisX.AnnoFormat = FormatEnum.NumericGeneral
               GRA_HeatRateCurve.ChartArea.AxisX.AnnoFormatString = _
                     GRAPHICS.GraphNumberFormat(MaxXVal)
            Else
               GRA_HeatRateCurve.ChartGroups.Group0.ChartData.SeriesList.RemoveAll()
            End If
            BTN_HeatRateUpdateGraph.Enabled = False
         End With
      End If

      ' Display the constants
      If (DisplayFlag = 0) Or (DisplayFlag = 1) Then
         With GRD_HeatRateConstants
            ' Cutting the grid to one row and clearing it leaves a single blank row, which is
            ' reused for the flow parameter instead of being added.
            .Rows = 1
            .Clear()

            .TextMatrix(0, 0) = "Flow Parameter"
            .TextMatrix(0, 1) = FlowParameterText(FlowTypeIn, 0)
            ' RowData tags each row for the edit handlers; rows tagged 0 or less are refused by
            ' BeforeEdit.
            .RowData(.Rows - 1) = GlobalMod.GridDataType.gridDataTypeFlowParameter
            .AddItem("Flow Units" & vbTab & FlowUnits)
            .RowData(.Rows - 1) = GlobalMod.GridDataType.gridDataTypeFlowUnits

            Select Case CurveType
               Case COMPDATA.CurveFitTypeEnum.CRV_POLY, _
                     COMPDATA.CurveFitTypeEnum.CRV_XY
                  ' This fallback only changes what the grid shows; the junction's curve units are
                  ' not rewritten here.
                  If Not CommonStrings.UnitsExist(UnitsString) Then
                     UnitsString = COMPDATA.ParameterData.PreferredUnits(25)
                  End If
                  .AddItem("Heat Rate Parameter" & vbTab & "Heat Rate")
                  .RowData(.Rows - 1) = GlobalMod.GridDataType.gridDataTypePowerParameter
                  .AddItem("Heat Rate Units" & vbTab & UnitsString)
                  .RowData(.Rows - 1) = GlobalMod.GridDataType.gridDataTypePowerUnits
            End Select

            Select Case CurveType
               Case COMPDATA.CurveFitTypeEnum.CRV_POLY
                  ' A polynomial with no constants gets one "None" row tagged 0, so it can't be
                  ' edited.
                  If NumConsts = 0 Then
                     .AddItem(vbTab & "None")
                     .RowData(.Rows - 1) = 0
                  Else
                     For I = 0 To NumConsts - 1
                        ' Constants are labelled a, b, c… by adding the index to the code of "a",
                        ' and tagged GridDataTypeLossConstants plus the index; the third constant
                        ' gets label c and tag LossConstants + 2, which AfterEdit turns back into
                        ' index 2.
                        .AddItem("" & Chr(Asc("a") + I) & vbTab & CommonStrings.ToSTR(ConstArray(I)))
                        .RowData(.Rows - 1) = GlobalMod.GridDataType.GridDataTypeLossConstants + I
                     Next I
                  End If
            End Select

            CommonControls.SizeGridGeneric( _
                  GRD_HeatRateConstants, _
                  10, 0, False, False)
            .ColAlignment(0) = AlignmentSettings.flexAlignRightCenter
            .ColAlignment(1) = AlignmentSettings.flexAlignLeftCenter

            ' Cell data of 1 is set in column 1 of rows 0, 1 and 3, the flow parameter, flow units
            ' and heat rate units rows, but not on the heat rate parameter row.
            .Cell( _
                  CellPropertySettings.flexcpData, _
                  0, 1, _
                  0, 1) = 1
            .Cell( _
                  CellPropertySettings.flexcpData, _
                  1, 1, _
                  1, 1) = 1
            .Cell( _
                  CellPropertySettings.flexcpData, _
                  3, 1, _
                  3, 1) = 1
         End With
      End If
   End Sub

   Private Sub GRD_HeatRateConstants_BeforeEdit(
         ByVal eventSender As Object,
         ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) _
         Handles GRD_HeatRateConstants.BeforeEdit
      ' Column 0 labels and rows tagged 0 or less can't be edited; the focus trackers are reset
      ' and the edit cancelled.
      If eventArgs.Col < 1 _
            Or GRD_HeatRateConstants.RowData(eventArgs.Row) <= 0 Then
         ColOnFocusConst = 0
         RowOnFocusConst = 0
         eventArgs.Cancel = True
      Else
         ' Load the combo list choices depending on the grid cell
         GRD_HeatRateConstants.ComboList = ""
         If eventArgs.Col = 1 Then
            With GRD_HeatRateConstants
               Select Case .RowData(eventArgs.Row)
                  Case GlobalMod.GridDataType.gridDataTypeFlowParameter
                     .ComboList = _
                           GetGridPipeString(.RowData(eventArgs.Row), 0, True, False)
                  Case GlobalMod.GridDataType.gridDataTypeFlowUnits
                     ' Flow units choices are built from the junction's current heat rate flow
                     ' type, so only units of that type are offered.
                     .ComboList = _
                           GetGridPipeString( _
                           .RowData(eventArgs.Row), _
                           FormJctObj.SpecificJunctionType.HeatRateFlowType, _
                           False, False)
                  Case GlobalMod.GridDataType.gridDataTypePowerParameter
                     ' The heat rate parameter row is fixed, so its edit is cancelled.
                     eventArgs.Cancel = True
                  Case GlobalMod.GridDataType.gridDataTypePowerUnits
                     .ComboList = _
                           GetGridPipeString(.RowData(eventArgs.Row), 1, False, False)
               End Select
            End With
         End If
      End If
   End Sub

   Private Sub GRD_HeatRateConstants_AfterEdit(
         ByVal eventSender As Object,
         ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) _
         Handles GRD_HeatRateConstants.AfterEdit
      Dim FlowType As Object

      RowOnFocusConst = 0
      ColOnFocusConst = 0

      With GRD_HeatRateConstants
         Select Case .RowData(eventArgs.Row)
            Case GlobalMod.GridDataType.gridDataTypeFlowParameter
               ' Type and units are rewritten only when the chosen combo index differs from the
               ' stored flow type. The units row must sit directly below the parameter row, as the
               ' display code builds it, because Row + 1 is written.
               If FormJctObj.SpecificJunctionType.HeatRateFlowType _
                     <> NewGridComboIndex Then
                  FormJctObj.SpecificJunctionType.HeatRateFlowType = _
                        NewGridComboIndex
                  FlowType = FormJctObj.SpecificJunctionType.HeatRateFlowType
                  ' Volumetric flow takes preferred units entry 4 and mass flow entry 5; any other
                  ' type keeps the units cell as it was, and that text is still stored as the new
                  ' units.
                  If FlowType = GlobalMod.FlowTypeEnum.TYPE_VOLFLOW Then
                     .TextMatrix(eventArgs.Row + 1, _
                           eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(4)
                  ElseIf FlowType = GlobalMod.FlowTypeEnum.TYPE_MASSFLOW Then
                     .TextMatrix(eventArgs.Row + 1, _
                           eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(5)
                  End If
                  FormJctObj.SpecificJunctionType.HeatRateFlowUnits = _
                        .TextMatrix(eventArgs.Row + 1, _
                        eventArgs.Col)
               End If
               ' Both the graph (2) and the equation image (3) are redrawn; the grid is not
               ' rebuilt, since its cells already hold the new values.
               DisplaySpecWinHeatRateCurveData(2)
               DisplaySpecWinHeatRateCurveData(3)

            Case GlobalMod.GridDataType.gridDataTypeFlowUnits
               FormJctObj.SpecificJunctionType.HeatRateFlowUnits = .Text
               DisplaySpecWinHeatRateCurveData(2)

            Case GlobalMod.GridDataType.gridDataTypePowerParameter
               ' BeforeEdit cancels edits on this row, so this case only redraws.
               DisplaySpecWinHeatRateCurveData(2)
               DisplaySpecWinHeatRateCurveData(3)

            Case GlobalMod.GridDataType.gridDataTypePowerUnits
               FormJctObj.SpecificJunctionType.HeatRateCurveUnits = .Text
               DisplaySpecWinHeatRateCurveData(2)

            Case Is >= GlobalMod.GridDataType.GridDataTypeLossConstants
               'fix for theoretical maximum
               With FormJctObj.SpecificJunctionType
                  ' A maximum X of zero or less is replaced by 50 before the constant is stored,
                  ' so the curve has a positive range; the check that follows then always passes.
                  If .HeatRateMaxGraphX <= 0 Then
                     .HeatRateMaxGraphX = 50
                  End If
                  If .HeatRateMaxGraphX > 0 Then
                     TXT_HeatRateMaxAxisValue.Text = _
                           CommonStrings.ToSTR(.HeatRateMaxGraphX)
                  End If
               End With
               ' The constant's index is the row tag minus GridDataTypeLossConstants, and the cell
               ' text is converted with CommonNumbers.CSingle before being stored.
               FormJctObj.SpecificJunctionType. _
                     HeatRateCurveFitConstant( _
                     .RowData(eventArgs.Row) - GlobalMod.GridDataType.GridDataTypeLossConstants) = _
                     CommonNumbers.CSingle(.Text, False, False)
               DisplaySpecWinHeatRateCurveData(2)
         End Select
      End With
   End Sub

   ''' <summary>
   ''' Follows the same steps for the general curve grid, writing FlowType, FlowUnits,
   ''' PressureUnits, CurveFitConstant and MaxGraphX and redrawing through DisplaySpecWinCurveData.
   ''' </summary>
   Private Sub GRD_Constants_AfterEdit(
         ByVal eventSender As Object,
         ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) _
         Handles GRD_Constants.AfterEdit
      Dim FlowType As Object

      RowOnFocusConst = 0
      ColOnFocusConst = 0

      With GRD_Constants
         Select Case .RowData(eventArgs.Row)
            Case GlobalMod.GridDataType.gridDataTypeFlowParameter
               If FormJctObj.SpecificJunctionType.FlowType _
                     <> NewGridComboIndex Then
                  FormJctObj.SpecificJunctionType.FlowType = NewGridComboIndex
                  FlowType = FormJctObj.SpecificJunctionType.FlowType
                  ' Besides volumetric and mass flow, velocity takes preferred units entry 3 and
                  ' Reynolds number takes "None", since it has no units.
                  If FlowType = GlobalMod.FlowTypeEnum.TYPE_VOLFLOW Then
                     .TextMatrix(eventArgs.Row + 1, _
                           eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(4)
                  ElseIf FlowType = GlobalMod.FlowTypeEnum.TYPE_MASSFLOW Then
                     .TextMatrix(eventArgs.Row + 1, _
                           eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(5)
                  ElseIf FlowType = GlobalMod.FlowTypeEnum.TYPE_VELOCITY Then
                     .TextMatrix(eventArgs.Row + 1, _
                           eventArgs.Col) = COMPDATA.ParameterData.PreferredUnits(3)
                  ElseIf FlowType = GlobalMod.FlowTypeEnum.TYPE_REYNOLDS Then
                     .TextMatrix(eventArgs.Row + 1, _
                           eventArgs.Col) = "None"
                  End If
                  FormJctObj.SpecificJunctionType.FlowUnits = _
                        .TextMatrix(eventArgs.Row + 1, _
                        eventArgs.Col)
               End If
               DisplaySpecWinCurveData(Me, FormJctObj, 2)
               DisplaySpecWinCurveData(Me, FormJctObj, 3)

            Case GlobalMod.GridDataType.gridDataTypeFlowUnits
               FormJctObj.SpecificJunctionType.FlowUnits = .Text
               DisplaySpecWinCurveData(Me, FormJctObj, 2)

            ' A pressure parameter edit changes nothing and redraws nothing.
            Case GlobalMod.GridDataType.gridDataTypePressureParameter

            Case GlobalMod.GridDataType.gridDataTypePressureUnits
               FormJctObj.SpecificJunctionType.PressureUnits = .Text
               DisplaySpecWinCurveData(Me, FormJctObj, 2)

            Case Is >= GlobalMod.GridDataType.GridDataTypeLossConstants
               'fix for theoretical maximum
               With FormJctObj.SpecificJunctionType
                  ' Same default as the heat rate grid: a maximum X of zero or less becomes 50
                  ' before the constant is stored.
                  If .MaxGraphX <= 0 Then
                     .MaxGraphX = 50
                  End If
                  If .MaxGraphX > 0 Then
                     TXT_MaxAxisValue.Text = _
                           CommonStrings.ToSTR(.MaxGraphX)
                  End If
               End With
               FormJctObj.SpecificJunctionType. _
                     CurveFitConstant( _
                     .RowData(eventArgs.Row) - GlobalMod.GridDataType.GridDataTypeLossConstants) = _
                     CommonNumbers.CSingle(.Text, False, False)
               DisplaySpecWinCurveData(Me, FormJctObj, 2)
         End Select
      End With
   End Sub
#End Region


#End Region

End Class
