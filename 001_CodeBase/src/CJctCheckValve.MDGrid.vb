' Builds the clipboard-style text of one check-valve junction's master-default grid, one parameter
' at a time. FillJctTypeMDGrid is called with a parameter number and appends that parameter's
' cells to the caller's ClipString, each cell preceded by a tab. The cells come from the valve's
' fields in this partial class: the loss model, areas, inertia model, reference density,
' optimization and transient settings. The private enums give names to the stored codes and to the
' list item numbers that the parameter number is matched against. Repeated calls with successive
' parameter numbers grow one tab-separated row, so each case keeps its cell count fixed.
Option Strict Off
Option Explicit On

Imports System.Math
Imports EpanetCommon
Partial Friend Class CJctCheckValve

    ' Pressure kinds (0 is a head).
    Private Enum ePressureType
        Head = 0
    End Enum

    ' Transient data sets (TransientData index).
    Private Enum eTransientVariables
        HeadData = 0
        FlowData = 1
    End Enum

    ' Pipe end at which a grade is read.
    Private Enum eHGrade
        ''' <summary>
        ''' Used only as the index into YDataVaries, so the transient Yes/No cells read the flag
        ''' stored at position 2.
        ''' </summary>
        Downstream = 2
    End Enum

    ' Transient special conditions (0 is none).
    Private Enum modTransientSpecialConditions
        ''' <summary>
        ''' Value 0 has no member; I_TRAN_LABEL adds a cell only for 1 and 2.
        ''' </summary>
        CalculatedOff = 1
        IgnoreTransient = 2
    End Enum

    ' Curve fit kinds, as GlobalMod.curvefittypeEnums.
    Private Enum modCurveType
        ''' <summary>
        ''' Constant fits are treated like polynomials in I_RESULTS and print their stored
        ''' constants, not XY placeholders.
        ''' </summary>
        Polynomial = curvefittypeEnums.curvefittypePolynomial
        ZeroX = curvefittypeEnums.curvefittypeConstant
        XY = curvefittypeEnums.curvefittypeXYInterpolation
    End Enum

    ' Sizing and cost levels of OptimizeFlag (GlobalMod.optlevelEnum).
    Private Enum eOptimizeFlag
        Sized = optlevelEnum.optlevelDiscrete
        CostInOptimization = optlevelEnum.optlevelCostInObjective
        CostReportOnly = optlevelEnum.optlevelCostReportOnly
    End Enum

    ' Flow kinds of a loss curve, as GlobalMod.FlowTypeEnum.
    Private Enum modFlowType
        Volumetric = FlowTypeEnum.TYPE_VOLFLOW
        Mass = FlowTypeEnum.TYPE_MASSFLOW
        Velocity = FlowTypeEnum.TYPE_VELOCITY
        ReynoldsNumber = FlowTypeEnum.TYPE_REYNOLDS
    End Enum

    ' Base area choices of the check valve.
    Private Enum modAreaType
        Explicit = 0
        Calculated = 1
        UsePipeArea = 2
        AtJunction = 3
        UseReducedPipeArea = 4
        AtJunctionReduced = 5
    End Enum

    ' Loss models of the check valve (LossType), numbered as its window stores them.
    Private Enum modLossType
        UserConstant = 0
        ''' <summary>
        ''' Out of numeric order because the values follow the stored codes, not the declaration
        ''' order; Cv is 0 and Kv is 7.
        ''' </summary>
        KvUserConstant = 7
        KConstant = 1
        KVariable = 2
        ReturnedCurve = 3
    End Enum

    ' Master-default parameter numbers of the check valve data, those its list and header use.
    Private Enum MDVConst
        ''' <summary>
        ''' Each value equals a jctcheckvalvelistItems number, so ParamNum from the list matches
        ''' these names directly; FD, FL, special condition and cost description are matched against
        ''' the list items themselves in the Select below.
        ''' </summary>
        I_RESTRICTEDAREA = jctcheckvalvelistItems.jctcheckvalvelistCdA
        I_LOSSCOEFF = jctcheckvalvelistItems.jctcheckvalvelistLossType
        I_LOSSVALUE = jctcheckvalvelistItems.jctcheckvalvelistLossValue
        I_VALVEINERTIA = jctcheckvalvelistItems.jctcheckvalvelistInertiaModel
        I_ID = jctcheckvalvelistItems.jctcheckvalvelistID
        I_PRESSUREFLOW = jctcheckvalvelistItems.jctcheckvalvelistCurveParams
        I_RESULTS = jctcheckvalvelistItems.jctcheckvalvelistLossConstants
        I_REFDENSITY = jctcheckvalvelistItems.jctcheckvalvelistRefDensity
        I_AREATYPE = jctcheckvalvelistItems.jctcheckvalvelistBaseArea
        I_DELTAPRES = jctcheckvalvelistItems.jctcheckvalvelistDeltaPressure
        I_OPTCODE = jctcheckvalvelistItems.jctcheckvalvelistOptFlag
        I_OPTSELECTION = jctcheckvalvelistItems.jctcheckvalvelistOptConstraint
        I_TRANS_HEAD = jctcheckvalvelistItems.jctcheckvalvelistOpenTransientData
        I_TRANS_FLOW = jctcheckvalvelistItems.jctcheckvalvelistCloseTransientData
        I_ABS_VALS = jctcheckvalvelistItems.jctcheckvalvelistPctValues
        I_TRAN_LABEL = jctcheckvalvelistItems.jctcheckvalvelistTransientSpecialCondition
        I_CLOSEVELOCITY = jctcheckvalvelistItems.jctcheckvalvelistCloseVelocity
        I_OPENINTRANS = jctcheckvalvelistItems.jctcheckvalvelistAllowOpen
    End Enum

    ' These variables are used to handle unit types, length
    ' Velocity, Flow etc....

    ' Loss Data Variables

    ' Base Area Variables

    ' Optimization Variables

    ' ************* Reference Density Variables ************

    'UPGRADE_NOTE: ID was upgraded to mvarID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
    'UPGRADE_NOTE: IDUnits was upgraded to mvarIDUnits. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'

    ' ************ Transient Performance ProperAs **************
    ' ************ This is used to indicate whether or not the
    '  ************* absolute values of the input/output properties
    '  ************* change over the simulation time, or whether
    '  ************* they are expressed as a percentage/ratio of
    '  ************* the values in STEADY-STATE ***********

    ' ************* Modes of Operation Variable *****************

    '   *******************************************************
    '   ******************** TRANSIENT ************************
    '   *******************************************************
    'UPGRADE_NOTE: DDP was upgraded to DynamicPerformanceType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'

    Public Sub FillJctTypeMDGrid(ByRef ParentObj As CJctCommon, ByRef LocalGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByRef ParamNum As Integer, ByRef ClipString As String)
        'UPGRADE_WARNING: On Error Resume Next has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="252A517C-8DDD-4874-8F46-7FDA03787165"'
        If EXE_Mode Then
            ' Under EXE_Mode a failing step is skipped and the next statement runs, so a row can
            ' come out with fewer cells instead of raising; outside EXE_Mode errors reach the
            ' caller.
            On Error Resume Next
        End If
        ' Holds a copy of TransientSpecialCondition for the I_TRAN_LABEL Select.
        Dim ValveStatus As Integer
        ' Shared loop counter for the curve-fit constants and the constraint names.
        Dim k As Integer
        Dim strConstraint As String

        ' Instantiate the specific parameter requested for the object

        Select Case ParamNum
            Case MDVConst.I_RESTRICTEDAREA
                ' Value and units form a pair of cells; when no units are set, both cells are left
                ' empty so later columns keep their place. Example: area 0.5 with units set
                ' appends a tab, ToSTR's text of 0.5, a tab and the trimmed units.
                If UnitsExist(RestrictedAreaUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(RestrictedArea)
                    ClipString = ClipString & vbTab & Trim(RestrictedAreaUnits)
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If

            Case MDVConst.I_LOSSCOEFF
                ' Cv and Kv labels appear only when a positive user value is set; otherwise an
                ' empty cell is still written so the column count holds. A LossType outside these
                ' five codes adds no cell.
                If (LossType = modLossType.UserConstant) Then
                    If (mvarUserLossValue > 0.0#) Then
                        ClipString = ClipString & vbTab & "Cv Constant"
                    Else
                        ClipString = ClipString & vbTab
                    End If
                ElseIf (LossType = modLossType.KvUserConstant) Then
                    If (mvarUserLossValue > 0.0#) Then
                        ClipString = ClipString & vbTab & "Kv Constant"
                    Else
                        ClipString = ClipString & vbTab
                    End If
                ElseIf (LossType = modLossType.KConstant) Then
                    ClipString = ClipString & vbTab & "K Constant"
                ElseIf (LossType = modLossType.KVariable) Then
                    ClipString = ClipString & vbTab & "K Variable"
                ElseIf (LossType = modLossType.ReturnedCurve) Then
                    ClipString = ClipString & vbTab & "Resistance Curve"
                End If
            Case MDVConst.I_LOSSVALUE
                ' Same branching as the loss label: Cv and Kv print the value only when it is
                ' above zero, K Constant prints it as is, and both curve-based models print the
                ' word Variable.
                If (LossType = modLossType.UserConstant) Then
                    If (mvarUserLossValue > 0.0#) Then
                        ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
                    Else
                        ClipString = ClipString & vbTab
                    End If
                ElseIf (LossType = modLossType.KvUserConstant) Then
                    If (mvarUserLossValue > 0.0#) Then
                        ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
                    Else
                        ClipString = ClipString & vbTab
                    End If
                ElseIf (LossType = modLossType.KConstant) Then
                    ClipString = ClipString & vbTab & ToSTR(mvarUserLossValue)
                ElseIf (LossType = modLossType.KVariable) Then
                    ClipString = ClipString & vbTab & "Variable"
                ElseIf (LossType = modLossType.ReturnedCurve) Then
                    ClipString = ClipString & vbTab & "Variable"
                End If


            Case MDVConst.I_VALVEINERTIA
                ' First cell names the inertia model.
                If ValveInertiaModel = checkvalveInertiaType.Traditional Then
                    ClipString = ClipString & vbTab & "Traditional"
                ElseIf ValveInertiaModel = checkvalveInertiaType.CloseOnDeceleration Then
                    ClipString = ClipString & vbTab & "Fluid Deceleration"
                ElseIf ValveInertiaModel = checkvalveInertiaType.SwingCheck Then
                    ClipString = ClipString & vbTab & "Swing Check"
                End If

                ' Each of the three models adds 20 cells in all, counting the name. Swing check:
                ' one special-output cell, six value/units pairs, two angle pairs, orientation and
                ' angle, which is 19. Deceleration: the performance text and 18 special-output
                ' cells, 19. Traditional: 19 special-output cells.
                If ValveInertiaModel = checkvalveInertiaType.SwingCheck Then
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    If UnitsExist(DiskInertiaUserUnits) Then
                        ' The user values are joined without ToSTR, so their text comes from the
                        ' implicit conversion that Option Strict Off allows.
                        ClipString = ClipString & vbTab & DiskInertiaUser & vbTab & Trim(DiskInertiaUserUnits)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    If UnitsExist(LengthToCGUserUnits) Then
                        ClipString = ClipString & vbTab & LengthToCGUser & vbTab & Trim(LengthToCGUserUnits)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    If UnitsExist(DiskAreaUserUnits) Then
                        ClipString = ClipString & vbTab & DiskAreaUser & vbTab & Trim(DiskAreaUserUnits)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    If UnitsExist(DiskWeightUserUnits) Then
                        ClipString = ClipString & vbTab & DiskWeightUser & vbTab & Trim(DiskWeightUserUnits)
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    ' Spring constant and closed torque store a units index with -1 for none, so
                    ' they are tested against -1 and their text is looked up, unlike the unit
                    ' strings above.
                    If SpringConstantUserUnits <> -1 Then
                        ClipString = ClipString & vbTab & SpringConstantUser & vbTab & Trim(GetSpringConstantUnitsValue(SpringConstantUserUnits))
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    If ValveClosedTorqueUserUnits <> -1 Then
                        ClipString = ClipString & vbTab & ValveClosedTorqueUser & vbTab & Trim(GetTorqueUnitsValue(ValveClosedTorqueUserUnits))
                    Else
                        ClipString = ClipString & vbTab & vbTab
                    End If
                    ' Minimum and maximum angles each take a value cell and a fixed deg units
                    ' cell.
                    ClipString = ClipString & vbTab & ThetaMin & vbTab & "deg"
                    ClipString = ClipString & vbTab & ThetaMax & vbTab & "deg"
                    ' Orientation writes a cell only for the three known choices; the angle that
                    ' follows puts its value and deg in one cell.
                    Select Case ValveOrientationType
                        Case checkvalveOrientation.Horizontal
                            ClipString = ClipString & vbTab & "Horizontal"
                        Case checkvalveOrientation.Vertical
                            ClipString = ClipString & vbTab & "Vertical (Upward Flow)"
                        Case checkvalveOrientation.SpecifyAngle
                            ClipString = ClipString & vbTab & "Specified Angle"

                    End Select
                    ClipString = ClipString & vbTab & ValveOrientationAngle & " deg"

                ElseIf ValveInertiaModel = checkvalveInertiaType.CloseOnDeceleration Then
                    ' Only this model shows its dynamic performance text; the remaining 18 cells
                    ' hold special-output text so the width matches the swing check layout.
                    ClipString = ClipString & vbTab & JUNCTION.GetCheckValveDynamicPerformanceText(DynamicPerformanceType)
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                Else
                    ' Traditional and any other model fill all 19 cells after the name with
                    ' special-output text.
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                    ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False)) & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))

                End If


            Case MDVConst.I_ID
                ' The valve diameter of a Cv or Kv model, as the window keeps it; two empty cells
                ' for the other models.
                If (LossType = modLossType.UserConstant Or LossType = modLossType.KvUserConstant) And UnitsExist(mvarIDUnits) Then
                    ClipString = ClipString & vbTab & ToSTR(mvarID)
                    ClipString = ClipString & vbTab & mvarIDUnits
                Else
                    ClipString = ClipString & vbTab & vbTab
                End If

            ' One cell, filled only for Cv or Kv models with a positive value; any other case
            ' gives an empty cell.
            Case jctcheckvalvelistItems.jctcheckvalvelistFD
                ClipString = ClipString & vbTab & If((LossType = modLossType.UserConstant Or LossType = modLossType.KvUserConstant) And FD > 0, ToSTR(FD), "")

            Case jctcheckvalvelistItems.jctcheckvalvelistFL
                ClipString = ClipString & vbTab & If((LossType = modLossType.UserConstant Or LossType = modLossType.KvUserConstant) And FL > 0, ToSTR(FL), "")

            Case jctcheckvalvelistItems.jctcheckvalvelistSpecialCondition
                ' Choose is 1-based, so the parent's code 0 gives None, 1 Failed Closed and 2
                ' Failed Open; an index outside 1 to 3 makes Choose return Nothing, which
                ' concatenates as an empty cell.
                ClipString = ClipString & vbTab & Choose(ParentObj.SpecialCondition + 1, "None", "Failed Closed", "Failed Open")

            Case jctcheckvalvelistItems.jctcheckvalvelistCostDBDesc
                ' The cost database description is trimmed and written as a single cell.
                ClipString = ClipString & vbTab & Trim(JctCostDBDesc)

            Case MDVConst.I_PRESSUREFLOW
                Select Case LossType
                    ' Constant loss models have no curve, so four empty cells stand in for the
                    ' flow label, flow units, loss label and loss units.
                    Case modLossType.UserConstant, modLossType.KConstant, modLossType.KvUserConstant
                        ClipString = ClipString & vbTab & vbTab & vbTab & vbTab
                    Case Else
                        ' Curve models write the X axis label and its units; Reynolds number has
                        ' no units, so the literal None fills that cell.
                        If FlowType = modFlowType.Volumetric Then
                            ClipString = ClipString & vbTab & "Vol. Flow Rate"
                            ClipString = ClipString & vbTab & Trim(FlowUnits)
                        ElseIf FlowType = modFlowType.Mass Then
                            ClipString = ClipString & vbTab & "Mass Flow Rate"
                            ClipString = ClipString & vbTab & Trim(FlowUnits)
                        ElseIf FlowType = modFlowType.Velocity Then
                            ClipString = ClipString & vbTab & "Velocity"
                            ClipString = ClipString & vbTab & Trim(FlowUnits)
                        ElseIf FlowType = modFlowType.ReynoldsNumber Then
                            ClipString = ClipString & vbTab & "Reynolds No." & vbTab & "None"
                        End If
                        ' Then the Y axis: K Variable curves give K with units None, resistance
                        ' curves give head or pressure loss, with PressureType 0 meaning head.
                        If LossType = modLossType.KVariable Then
                            ClipString = ClipString & vbTab & "K" & vbTab & "None"
                        ElseIf LossType = modLossType.ReturnedCurve Then
                            If PressureType = ePressureType.Head Then
                                ClipString = ClipString & vbTab & "Head Loss"
                                ClipString = ClipString & vbTab & Trim(PressureUnits)
                            Else
                                ClipString = ClipString & vbTab & "Pressure Loss"
                                ClipString = ClipString & vbTab & Trim(PressureUnits)
                            End If
                        End If
                End Select

                    Case MDVConst.I_RESULTS
                        ' Always five cells for the curve-fit constants: empty for the constant
                        ' models, XY-Data for interpolated curves.
                        Select Case LossType
                            Case modLossType.UserConstant, modLossType.KConstant, modLossType.KvUserConstant
                                ClipString = ClipString & vbTab & vbTab & vbTab & vbTab & vbTab
                            Case Else
                                ' NumCurveFitConsts is treated as the highest index in use.
                                ' Example: with 2, the constants at indices 0, 1 and 2 are written
                                ' and indices 3 and 4 print as 0.
                                If CurveFitType = modCurveType.Polynomial Or CurveFitType = modCurveType.ZeroX Then
                                    For k = 0 To 4
                                        If (k <= NumCurveFitConsts) Then
                                            ClipString = ClipString & vbTab & ToSTR(mvarCurveFitConstant(k))
                                        Else
                                            ClipString = ClipString & vbTab & ToSTR(0)
                                        End If
                                    Next
                                ElseIf CurveFitType = modCurveType.XY Then
                                    For k = 0 To 4
                                        ClipString = ClipString & vbTab & "XY-Data"
                                    Next
                                End If
                        End Select

                    Case MDVConst.I_REFDENSITY
                        ' Two cells: the fixed choices write their label and an empty units cell,
                        ' the user choice writes its value and units.
                        Select Case RefDensityType
                            Case refdensityEnum.NoCorrection
                                ClipString = ClipString & vbTab & "No Correction" & vbTab
                            Case refdensityEnum.WaterAtSTP
                                ClipString = ClipString & vbTab & "Water @STP" & vbTab
                            Case refdensityEnum.UserSpecified
                                ClipString = ClipString & vbTab & RefDensityUserValue.ToString & vbTab & RefDensityUserUnits
                        End Select


                    Case MDVConst.I_AREATYPE
                        ' Explicit and calculated areas both show the stored area and units; the
                        ' pipe-based choices show which pipe is used and leave the units cell
                        ' empty.
                        Select Case mvarBaseAreaType
                            Case modAreaType.Explicit
                                ClipString = ClipString & vbTab & ToSTR(mvarBaseAreaValue) & vbTab & Trim(mvarBaseAreaUnits)
                            Case modAreaType.Calculated
                                ClipString = ClipString & vbTab & ToSTR(mvarBaseAreaValue) & vbTab & Trim(mvarBaseAreaUnits)
                            Case modAreaType.UsePipeArea
                                ClipString = ClipString & vbTab & "Upstream Pipe" & vbTab
                            Case modAreaType.AtJunction
                                ClipString = ClipString & vbTab & "Downstream Pipe" & vbTab
                            Case modAreaType.UseReducedPipeArea
                                ClipString = ClipString & vbTab & "Upstream Pipe Reduced" & vbTab
                            Case modAreaType.AtJunctionReduced
                                ClipString = ClipString & vbTab & "Downstream Pipe Reduced" & vbTab
                        End Select

                    Case MDVConst.I_DELTAPRES
                        ' Two cells. A swing-check valve fills both with special-output text in
                        ' place of a pressure difference.
                        If ValveInertiaModel = checkvalveInertiaType.SwingCheck Then
                            ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                            ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                        Else
                            ' For other models the value shows only when COMPDATA reports
                            ' transient features; otherwise both cells get special-output text.
                            If COMPDATA.ShowTransientFeatures() = True Then
                                If UnitsExist(DeltaPressureUnits) Then
                                    ClipString = ClipString & vbTab & ToSTR(DeltaPressure)
                                    ClipString = ClipString & vbTab & Trim(DeltaPressureUnits)
                                Else
                                    ClipString = ClipString & vbTab & vbTab
                                End If
                            Else
                                ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                                ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                            End If
                        End If



                    Case MDVConst.I_OPTCODE
                        ' Any OptimizeFlag other than the three levels, including an unset one,
                        ' prints None.
                        If mvarOptimizeFlag = eOptimizeFlag.Sized Then
                            ClipString = ClipString & vbTab & "Sized"
                        ElseIf mvarOptimizeFlag = eOptimizeFlag.CostInOptimization Then
                            ClipString = ClipString & vbTab & "Cost in Sizing"
                        ElseIf mvarOptimizeFlag = eOptimizeFlag.CostReportOnly Then
                            ClipString = ClipString & vbTab & "Cost Report Only"
                        Else
                            ClipString = ClipString & vbTab & "None"
                        End If

                    Case MDVConst.I_OPTSELECTION
                        ' Constraint names are stored 1-based; they are joined with a comma and a
                        ' space, so names A and B give A, B in one cell.
                        If mvarNumConstraints = 0 Then
                            ClipString = ClipString & vbTab & "None"
                        Else
                            strConstraint = ""
                            For k = 1 To mvarNumConstraints
                                If k > 1 Then strConstraint = strConstraint & ", "
                                strConstraint = strConstraint & mvarConstraintName(k)
                            Next k
                            ClipString = ClipString & vbTab & strConstraint
                        End If

                    Case MDVConst.I_TRANS_HEAD
                        ' Yes when the head data set, index 0, flags its downstream Y data as
                        ' varying over time.
                        If (mvarTransientData(eTransientVariables.HeadData).YDataVaries(eHGrade.Downstream)) Then
                            ClipString = ClipString & vbTab & "Yes"
                        Else
                            ClipString = ClipString & vbTab & "No"
                        End If

                    Case MDVConst.I_TRANS_FLOW
                        ' Same test on the flow data set, index 1.
                        If (mvarTransientData(eTransientVariables.FlowData).YDataVaries(eHGrade.Downstream)) Then
                            ClipString = ClipString & vbTab & "Yes"
                        Else
                            ClipString = ClipString & vbTab & "No"
                        End If

                    Case MDVConst.I_ABS_VALS
                        ' The flag is inverted for display: Yes means the transient values are
                        ' absolute, not percentages of steady state.
                        If (PctDependentValues = False) Then
                            ClipString = ClipString & vbTab & "Yes"
                        Else
                            ClipString = ClipString & vbTab & "No"
                        End If

                    Case MDVConst.I_TRAN_LABEL
                        ' Only codes 1 and 2 add a cell; code 1 reads None and code 2 Ignore
                        ' Transient.
                        ValveStatus = TransientSpecialCondition
                        Select Case ValveStatus
                            Case modTransientSpecialConditions.CalculatedOff
                                ClipString = ClipString & vbTab & "None"
                            Case modTransientSpecialConditions.IgnoreTransient
                                ClipString = ClipString & vbTab & "Ignore Transient"
                        End Select


                    Case MDVConst.I_CLOSEVELOCITY
                        ' Two cells, handled like the pressure difference: swing check gives
                        ' special-output text, and other models give the close velocity and units,
                        ' or two empty cells when no units are set. There is no transient-features
                        ' check here.
                        If ValveInertiaModel = checkvalveInertiaType.SwingCheck Then
                            ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                            ClipString = ClipString & vbTab & GetSpecialOutputText(GetSpecialOutputFlags(3, False))
                        Else
                            If UnitsExist(CloseVelocityUnits) Then
                                ClipString = ClipString & vbTab & ToSTR(CloseVelocity)
                                ClipString = ClipString & vbTab & Trim(CloseVelocityUnits)
                            Else
                                ClipString = ClipString & vbTab & vbTab
                            End If

                        End If


                    Case MDVConst.I_OPENINTRANS
                        ' The parent's special condition is tested against code 2; only then does
                        ' AllowOpenInTransient show as Yes or No, and every other condition gives
                        ' N/A in the one cell.
                        If ParentObj.SpecialCondition = modTransientSpecialConditions.IgnoreTransient Then
                            If AllowOpenInTransient Then
                                ClipString = ClipString & vbTab & "Yes"
                            Else
                                ClipString = ClipString & vbTab & "No"
                            End If
                        Else
                            ClipString = ClipString & vbTab & "N/A"
                        End If

                End Select

    End Sub
End Class
