' Fills the control valve window from the valve being edited (FormJctObj.JControlValve), so that
' stored codes and tables appear as checked option buttons, text boxes, unit selections and grid
' rows. The Integer constants pair each stored code with the button Tag, grid column or array slot
' it drives. Load_ControlValveData works in a fixed order: it clears the grids, sets the name,
' pipe labels and custom text, then sets the valve fields, then the common junction data, then the
' design alerts, and finally the tab markers. Along the way it writes a few defaults back into the
' valve object. It also fills shared form state, OriginalCustomData and SaveDAIDs/NumSaveDAIDs,
' for other code in the class.
Option Compare Text

Partial Friend Class ControlValveForm

    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iCommonJunctionTransientform

    ' Valve types (JControlValve.ValveType), the Tag values of the OPT_ValveType buttons.
    Private Const CV_TYPE_PRV As Integer = 0
    Private Const CV_TYPE_PSV As Integer = 1
    Private Const CV_TYPE_FCV As Integer = 2
    Private Const CV_TYPE_PDCV As Integer = 3

    ' Controlled pressure (Stagnation) and flow control kind (ControlType), the Tag values of the
    ' OPT_Stagnation and OPT_ControlType buttons.
    Private Const CV_STAGNATION As Integer = 0
    Private Const CV_STATIC As Integer = 1
    ''' <summary>
    ''' Head or pressure control is read from ControlType only for flow control valves; every other
    ''' valve type is shown as pressure control.
    ''' </summary>
    Private Const CV_CONTROL_HEAD As Integer = 0
    Private Const CV_CONTROL_PRESSURE As Integer = 1

    ' Loss coefficient kinds (LossType), the Tag values of the OPT_Loss buttons.
    Private Const LOSSCOEFF_TYPE_MANUAL As Integer = -1
    Private Const LOSSCOEFF_TYPE_CV As Integer = 0
    Private Const LOSSCOEFF_TYPE_K As Integer = 1
    ''' <summary>
    ''' KvRef is code 7, not the next number after K, and the loading code treats it the same as Cv:
    ''' both show the fixed-or-table choice, Xt and ID.
    ''' </summary>
    Private Const LOSSCOEFF_TYPE_KVREF As Integer = 7

    ' Columns of GRD_PctOpen, as LoadPctOpenGridHeaders labels them and TransferPctOpenData
    ' reads them: open percent, Cv (or Kv), flow area and Xt.
    Private Const COL_PCTOPEN_PCTOPEN As Integer = 1
    Private Const COL_PCTOPEN_CV As Integer = 2
    Private Const COL_PCTOPEN_AREA As Integer = 3
    Private Const COL_PCTOPEN_K As Integer = 4

    ' Columns of the transient grids: time, the controlled value (or percent open) and the
    ' override value.
    Private Const COL_INCIDENT_TIME As Integer = 1
    ''' <summary>
    ''' The percent open column holds Y group 1. The mass flow column holds Y group 2, which is
    ''' filled only when control valve overrides are on and the transient has more than one Y group.
    ''' </summary>
    Private Const COL_INCIDENT_PCTOPEN As Integer = 2
    Private Const COL_INCIDENT_MASSFLOW As Integer = 3

    ' Entries of JControlValve.TransientData: the two control variable transients, then the
    ' failure closing and opening transients.
    Private Const CV_CONTROLVARIABLE1TRANSIENT As Integer = 0
    Private Const CV_CONTROLVARIABLE2TRANSIENT As Integer = 1
    Private Const CV_FAILURECLOSINGTRANSIENT As Integer = 2
    Private Const CV_FAILUREOPENINGTRANSIENT As Integer = 3

    ' ParameterData.PreferredUnits entry of the time units (the transient grids' time heading).
    Private Const CV_TIME_UNITS_SUBSCRIPT As Integer = TIME_UNITS

    ' Transient values as absolute or relative to steady state (PctDependentValues), the Tag
    ' values of the OPT_AbsoluteTransient buttons; normal special condition.
    Private Const BOOL_ABSOLUTE As Integer = 0
    Private Const BOOL_RELATIVE As Integer = 1
    Private Const BOOL_NORMAL As Integer = 0

    ' Transient start (AbsoluteTime), the Tag values of the OPT_StartTransient buttons.
    Private Const UNSTEADY_MODE_TIME As Integer = 0
    Private Const UNSTEADY_MODE_SINGLEEVENT As Integer = 1
    Private Const UNSTEADY_MODE_DUALCYCLIC As Integer = 2
    Private Const UNSTEADY_MODE_DUALSEQUENTIAL As Integer = 3

    ' Event slots of EventParameter: the first (X) and second (Z) event.
    Private Const EVENT_X As Integer = 0
    Private Const EVENT_Z As Integer = 1

    ' Cost levels of OptimizeFlag (GlobalMod.optlevelEnum) when the valve is not sized.
    Private Const OPTIMIZE_OFF As Integer = optlevelEnum.optlevelNone
    Private Const OPTIMIZE_COST_ONLY As Integer = optlevelEnum.optlevelCostReportOnly
    Private Const OPTIMIZE_COST_INCLUDE As Integer = optlevelEnum.optlevelCostInObjective

    ' LinkData: 0 for no link, -1 for the link basis, otherwise the tag of the linked valve.
    Private Const AUTOSIZE_NO_LINK As Integer = 0
    Private Const AUTOSIZE_LINK_BASIS As Integer = -1

    ' Design alert sets offered: those of object type 23, as the valve forms list them.
    Private Const CV_DESIGNALERT_FILTER As Integer = 23
    ' Alerts saved before version 2 are not checked in the list.
    Private Const ALERTVERSION2 As Integer = 2

    ''' <summary>
    ''' True when some cell of column Col, from row FirstRow down, holds text.
    ''' </summary>
    Private Function DoesGridColumnHaveSomeData(ByVal Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic, ByVal Col As Integer, ByVal FirstRow As Integer) As Boolean
        Dim Row As Integer

        ' Rows - 1 is the last row index. If FirstRow is past it, the loop body never runs and the
        ' result is False.
        For Row = FirstRow To Grid.Rows - 1
            ' Trim runs before Len, so a cell of spaces only counts as empty. For example, "  "
            ' gives length 0.
            If Len(Trim(Grid.TextMatrix(Row, Col))) > 0 Then Return True
        Next Row

        Return False
    End Function

    ' No image on a tab, no item data in a list.
    Private Const NO_ITEM As Integer = -1

    ' Sizing choices of FRM_Sizing stored in OptimizeFlag by TransferOptimizationData.
    Private Enum enumOptimizeFlag
        None = 0
        PctOpen = 1
        TimeOpen = 2
    End Enum

    ' LinkData stored by TransferOptimizationData: no link to another valve.
    Private Enum enumLinkDataFlag
        LinkButDisplayColumns = 0
    End Enum

    ''' <summary>
    ''' Copies every part of the current valve into the controls. Each option group is cleared
    ''' before one button is checked. Each unit combo is set before its value box is filled, and a
    ''' value is shown only when its stored units are found. Grids are rebuilt row by row from the
    ''' valve's tables. Some steps depend on earlier ones: the headers are loaded before the rows,
    ''' the event combos are filled before they are selected, and the tab markers are set last.
    ''' </summary>
    Private Sub Load_ControlValveData()
        ' In EXE_Mode a failing statement is skipped and loading goes on, so one bad field leaves
        ' only its own control unset. Outside that mode the error goes to the caller.
        If EXE_Mode Then On Error Resume Next
        'Do loading now, populate everything
        'Soooo.....we need the current control valve object
        Dim i As Integer
        Dim ValveIndex As Integer
        Dim DataPt As Integer
        Dim ListIndex As Integer
        Dim PressureUnits As String
        Dim NameLink As String
        Dim TransientIndex As Integer
        Dim TransientarrayNum As Integer
        Dim BuildCollectionIndex As Integer

        'Make sure things are clean
        GRD_ControlTransientData_FirstTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        GRD_ControlTransientData_SecondTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        GRD_FailureTransientData_ClosingTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        GRD_FailureTransientData_OpeningTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        GRD_PctOpen.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

        'first, make sure junction name gets set up right
        JUNCTION.SetupJctName(Me)

        'Next, set up the pipe labels
        'This will consist of two pipes on either side
        'labeled 'Pipe <name>'
        If CurrentJctIndex > 0 Then SetConnectedPipeLabels()

        'now get custom text
        OriginalCustomData = ""
        If Not CommonStrings.EmptyString(FormJctObj.CustomName) Then
            SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JControlValve.BuildJctTypeData(True)
        End If

        With FormJctObj.JControlValve

            ' These three boxes are filled only on some branches below, so they are emptied first
            ' so that values from an earlier load cannot remain.
            TXT_Control.Text = ""
            TXT_ID.Text = ""
            TXT_Xt.Text = ""
            Call Load_Temperature_Units(CMB_InitialTemperatureUnits)
            'Type of control valve - technically, these don't matter
            'Maybe we just don't adjust them (we fix the coefficients)
            Call ClearOptions(FRM_ValveType)
            Select Case .ValveType
                Case CV_TYPE_PRV
                    OPT_ValveType_PRV.Checked = True
                Case CV_TYPE_PSV
                    OPT_ValveType_PSV.Checked = True
                Case CV_TYPE_FCV
                    OPT_ValveType_FCV.Checked = True
                Case CV_TYPE_PDCV
                    OPT_ValveType_PDCV.Checked = True
            End Select

            'pressure or pressure drop
            'Click the respective buttons on the screen

            If .ValveType <= CV_TYPE_PSV Then
                'Only change these options if they are not a FCV.
                Select Case .Stagnation
                    Case CV_STAGNATION
                        OPT_Stagnation_Stagnation.Checked = True
                    Case CV_STATIC
                        OPT_Stagnation_Static.Checked = True
                End Select
            End If

            'Pressure to control...stagnation or static
            'We have to TELL it to get static or stagnation pressure
            'Do it by setting yes to both of these...and no to
            'the WRONG one. It doesn't matter whether it starts
            'the click that has to be down, but this one has to
            'go up and the other one down.

            Call ClearOptions(FRM_Control)
            If .ValveType = CV_TYPE_FCV Then
                Select Case .ControlType
                    Case CV_CONTROL_HEAD
                        OPT_ControlType_Head.Checked = True
                    Case CV_CONTROL_PRESSURE
                        OPT_ControlType_Pressure.Checked = True
                End Select
            Else
                OPT_ControlType_Pressure.Checked = True
            End If

            'Now...load certain things based on if its a PRV/PSV or FCV
            If (.ValveType <= CV_TYPE_PSV Or .ValveType = CV_TYPE_PDCV) And UnitsExist(.ControlUnits) = True Then

                'set these optino buttons...DEPENDS ON THE VALUE OF .ControlUnits!!!!!
                PressureUnits = GetPreferredPressureUnits(COMPDATA.ParameterData.PressureType, False)
                Call Change_ComboBox_ListIndex(CMB_ControlUnits, PressureUnits, False, False, False)
                If Change_ComboBox_ListIndex(CMB_ControlUnits, .ControlUnits, False, False, False) = True Then TXT_Control.Text = CommonStrings.ToSTR(.ControlValue)

            ElseIf .ValveType = CV_TYPE_FCV And UnitsExist(.ControlUnits) Then
                'This shouldn't get hit, but do it anyway
                If Change_ComboBox_ListIndex(CMB_ControlUnits, .ControlUnits, False, False, False) = True Then TXT_Control.Text = CommonStrings.ToSTR(.ControlValue)
            Else
                OPT_ControlType_Pressure.Checked = True
            End If

            'Always control check box
            Call SetCheckBox(CHK_AlwaysControl, .AlwaysControl)

            'Default CV failure action..must change slaved pipes
            Call SetCheckBox(CHK_DefaultFailure, .UseDefaultFailureAction)
            ' The explicit inlet and outlet buttons are set only when the default failure action
            ' is off. Code 0 means open fully and 1 means close. A negative code falls back to
            ' open fully, and any other positive code checks neither button.
            If .UseDefaultFailureAction = False Then
                'if its false, we have to get the buttons right as well.
                If .FailureActionInlet >= 0 Then
                    Select Case .FailureActionInlet
                        Case 0
                            OPT_FailureInlet_OpenFully.Checked = True
                        Case 1
                            OPT_FailureInlet_Close.Checked = True
                    End Select
                Else
                    'Set to the default...full open
                    OPT_FailureInlet_OpenFully.Checked = True
                End If

                If .FailureActionOutlet >= 0 Then
                    Select Case .FailureActionOutlet
                        Case 0
                            OPT_FailureOutlet_OpenFully.Checked = True
                        Case 1
                            OPT_FailureOutlet_Close.Checked = True
                    End Select
                Else
                    'Set to the default...full open
                    OPT_FailureOutlet_OpenFully.Checked = True
                End If

            End If

            ' For ControlType 3 the loss frame, loss text and fixed source text keep whatever they
            ' held before this load.
            If .ControlType <> 3 Then
                'Loss value
                Call ClearOptions(FRM_Loss)
                TXT_Loss.Text = ""
                TXT_LossSourceFixed.Text = ""
                Select Case .LossType
                    Case LOSSCOEFF_TYPE_MANUAL
                        OPT_Loss_None.Checked = True
                    Case LOSSCOEFF_TYPE_CV
                        OPT_Loss_Cv.Checked = True
                    Case LOSSCOEFF_TYPE_KVREF
                        OPT_Loss_KvConstant.Checked = True
                    Case LOSSCOEFF_TYPE_K
                        OPT_Loss_K.Checked = True
                End Select

                ' For Cv and KvRef the fixed value is chosen only when CvKvFromTable is 0 and
                ' FullOpenLoss is positive. For example, 0 and 25 shows 25 as fixed. 0 and 0, or
                ' any nonzero CvKvFromTable, selects the percent open table.
                Select Case .LossType
                    Case LOSSCOEFF_TYPE_CV, LOSSCOEFF_TYPE_KVREF
                        'From pct open table or fixed at FullOpenCoeff?
                        If .CvKvFromTable = 0 And .FullOpenLoss > 0 Then
                            TXT_LossSourceFixed.Text = CommonStrings.ToSTR(.FullOpenLoss)
                            OPT_FixedLoss.Checked = True
                        Else
                            OPT_FromOpenPctTable.Checked = True
                        End If
                        'We need to deal with Xt override if necessary
                        If (.FullOpenXt > 0) Then
                            TXT_Xt.Text = CStr(.FullOpenXt)
                        End If
                        'ID for these
                        If UnitsExist(.IDUnits) = True Then
                            If Change_ComboBox_ListIndex(CMB_IDUnits, .IDUnits, False, False, False) = True Then TXT_ID.Text = CStr(.ID)
                        End If
                    ' For K the full open loss goes into TXT_Loss rather than the fixed source
                    ' box.
                    Case LOSSCOEFF_TYPE_K
                        TXT_Loss.Text = CommonStrings.ToSTR(.FullOpenLoss)
                    Case Else
                        'nothing to do for manual loss coefficient
                End Select
            End If

            'Pct open table
            Call LoadPctOpenGridHeaders(False) 'just for valves
            With .OpenPctInfo
                ' Called with the point count before rows 1 to NumDataPoints are written. When
                ' there are zero points no rows are filled.
                Call ResetMaxGridRowsOnDataLoad(GRD_PctOpen, .NumDataPoints, 1)
                For DataPt = 1 To .NumDataPoints
                    GRD_PctOpen.TextMatrix(DataPt, COL_PCTOPEN_PCTOPEN) = CommonStrings.ToSTR(.XValue(DataPt))
                    ' Values not above the threshold from GetSpecialOutputFlags(0, True) are shown
                    ' as blank cells rather than numbers. The same test is applied to every Y
                    ' column here and in the transient grids.
                    If .YValue(DataPt, 1) > GetSpecialOutputFlags(0, True) Then
                        GRD_PctOpen.TextMatrix(DataPt, COL_PCTOPEN_CV) = CommonStrings.ToSTR(.YValue(DataPt, 1))
                    Else
                        GRD_PctOpen.TextMatrix(DataPt, COL_PCTOPEN_CV) = ""
                    End If
                    If .YValue(DataPt, 2) > GetSpecialOutputFlags(0, True) Then
                        GRD_PctOpen.TextMatrix(DataPt, COL_PCTOPEN_AREA) = CommonStrings.ToSTR(.YValue(DataPt, 2))
                    Else
                        GRD_PctOpen.TextMatrix(DataPt, COL_PCTOPEN_AREA) = ""
                    End If
                    If .YValue(DataPt, 3) > GetSpecialOutputFlags(0, True) Then
                        GRD_PctOpen.TextMatrix(DataPt, COL_PCTOPEN_K) = CommonStrings.ToSTR(.YValue(DataPt, 3))
                    Else
                        GRD_PctOpen.TextMatrix(DataPt, COL_PCTOPEN_K) = ""
                    End If
                Next DataPt
                ' The flow area unit comes from YUnits(2), the units of the area column of the
                ' table.
                Change_ComboBox_ListIndex(CMB_FlowAreaUnits, .YUnits(2), False, False, False)
            End With

            'Transient
            Call LoadTransientGridHeaders()
            BuildCollectionIndex = 0
            ' Runs over TransientData entries 0 and 1, the two control variable transients. Each
            ' entry fills its own grid and then its repeat check box.
            For TransientarrayNum = BuildCollectionIndex To 1
                If TransientarrayNum > 1 Then Exit For
                TransientIndex = TransientarrayNum
                With .TransientData(TransientarrayNum)
                    Select Case TransientIndex
                        Case CV_CONTROLVARIABLE1TRANSIENT
                            Call ResetMaxGridRowsOnDataLoad(GRD_ControlTransientData_FirstTransient, .NumDataPoints, 1)
                            For DataPt = 1 To .NumDataPoints
                                ' Option Compare Text makes this unit comparison ignore case. When
                                ' the units differ, the time is converted with the factor from the
                                ' stored units to the preferred units.
                                If COMPDATA.ParameterData.PreferredUnits(CV_TIME_UNITS_SUBSCRIPT) = .XUnits Then
                                    GRD_ControlTransientData_FirstTransient.TextMatrix(DataPt, COL_INCIDENT_TIME) = CommonStrings.ToSTR(.XValue(DataPt))
                                Else
                                    GRD_ControlTransientData_FirstTransient.TextMatrix(DataPt, COL_INCIDENT_TIME) = CommonStrings.FormatStandard(.XValue(DataPt) * GetConversionFactor(CV_TIME_UNITS_SUBSCRIPT, .XUnits, COMPDATA.ParameterData.PreferredUnits(CV_TIME_UNITS_SUBSCRIPT)), True)
                                End If
                                If .YValue(DataPt, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_ControlTransientData_FirstTransient.TextMatrix(DataPt, COL_INCIDENT_PCTOPEN) = CommonStrings.ToSTR(.YValue(DataPt, 1))
                                Else
                                    GRD_ControlTransientData_FirstTransient.TextMatrix(DataPt, COL_INCIDENT_PCTOPEN) = ""
                                End If
                                ' The override column is filled only when overrides are on and the
                                ' transient carries a second Y group.
                                If UseControlValveOverrides And TransientIndex = CV_CONTROLVARIABLE1TRANSIENT And .NumYGroups > 1 Then
                                    If .YValue(DataPt, 2) > GetSpecialOutputFlags(0, True) Then
                                        GRD_ControlTransientData_FirstTransient.TextMatrix(DataPt, COL_INCIDENT_MASSFLOW) = CommonStrings.ToSTR(.YValue(DataPt, 2))
                                    Else
                                        GRD_ControlTransientData_FirstTransient.TextMatrix(DataPt, COL_INCIDENT_MASSFLOW) = ""
                                    End If
                                End If
                            Next DataPt
                        Case CV_CONTROLVARIABLE2TRANSIENT
                            ' Same as the first transient, but written to the second grid.
                            Call ResetMaxGridRowsOnDataLoad(GRD_ControlTransientData_SecondTransient, .NumDataPoints, 1)
                            For DataPt = 1 To .NumDataPoints
                                If COMPDATA.ParameterData.PreferredUnits(CV_TIME_UNITS_SUBSCRIPT) = .XUnits Then
                                    GRD_ControlTransientData_SecondTransient.TextMatrix(DataPt, COL_INCIDENT_TIME) = CommonStrings.ToSTR(.XValue(DataPt))
                                Else
                                    GRD_ControlTransientData_SecondTransient.TextMatrix(DataPt, COL_INCIDENT_TIME) = CommonStrings.FormatStandard(.XValue(DataPt) * GetConversionFactor(CV_TIME_UNITS_SUBSCRIPT, .XUnits, COMPDATA.ParameterData.PreferredUnits(CV_TIME_UNITS_SUBSCRIPT)), True)
                                End If
                                If .YValue(DataPt, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_ControlTransientData_SecondTransient.TextMatrix(DataPt, COL_INCIDENT_PCTOPEN) = CommonStrings.ToSTR(.YValue(DataPt, 1))
                                Else
                                    GRD_ControlTransientData_SecondTransient.TextMatrix(DataPt, COL_INCIDENT_PCTOPEN) = ""
                                End If
                                If UseControlValveOverrides And TransientIndex = CV_CONTROLVARIABLE1TRANSIENT And .NumYGroups > 1 Then
                                    If .YValue(DataPt, 2) > GetSpecialOutputFlags(0, True) Then
                                        GRD_ControlTransientData_SecondTransient.TextMatrix(DataPt, COL_INCIDENT_MASSFLOW) = CommonStrings.ToSTR(.YValue(DataPt, 2))
                                    Else
                                        GRD_ControlTransientData_SecondTransient.TextMatrix(DataPt, COL_INCIDENT_MASSFLOW) = ""
                                    End If
                                End If
                            Next DataPt
                        Case CV_FAILURECLOSINGTRANSIENT
                            Call ResetMaxGridRowsOnDataLoad(GRD_FailureTransientData_ClosingTransient, .NumDataPoints, 1)
                            For DataPt = 1 To .NumDataPoints
                                If COMPDATA.ParameterData.PreferredUnits(CV_TIME_UNITS_SUBSCRIPT) = .XUnits Then
                                    GRD_FailureTransientData_ClosingTransient.TextMatrix(DataPt, COL_INCIDENT_TIME) = CommonStrings.ToSTR(.XValue(DataPt))
                                Else
                                    GRD_FailureTransientData_ClosingTransient.TextMatrix(DataPt, COL_INCIDENT_TIME) = CommonStrings.FormatStandard(.XValue(DataPt) * GetConversionFactor(CV_TIME_UNITS_SUBSCRIPT, .XUnits, COMPDATA.ParameterData.PreferredUnits(CV_TIME_UNITS_SUBSCRIPT)), True)
                                End If
                                If .YValue(DataPt, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_FailureTransientData_ClosingTransient.TextMatrix(DataPt, COL_INCIDENT_PCTOPEN) = CommonStrings.ToSTR(.YValue(DataPt, 1))
                                Else
                                    GRD_FailureTransientData_ClosingTransient.TextMatrix(DataPt, COL_INCIDENT_PCTOPEN) = ""
                                End If
                                If UseControlValveOverrides And TransientIndex = CV_CONTROLVARIABLE1TRANSIENT And .NumYGroups > 1 Then
                                    If .YValue(DataPt, 2) > GetSpecialOutputFlags(0, True) Then
                                        GRD_FailureTransientData_ClosingTransient.TextMatrix(DataPt, COL_INCIDENT_MASSFLOW) = CommonStrings.ToSTR(.YValue(DataPt, 2))
                                    Else
                                        GRD_FailureTransientData_ClosingTransient.TextMatrix(DataPt, COL_INCIDENT_MASSFLOW) = ""
                                    End If
                                End If
                            Next DataPt
                        Case CV_FAILUREOPENINGTRANSIENT
                            Call ResetMaxGridRowsOnDataLoad(GRD_FailureTransientData_OpeningTransient, .NumDataPoints, 1)
                            For DataPt = 1 To .NumDataPoints
                                If COMPDATA.ParameterData.PreferredUnits(CV_TIME_UNITS_SUBSCRIPT) = .XUnits Then
                                    GRD_FailureTransientData_OpeningTransient.TextMatrix(DataPt, COL_INCIDENT_TIME) = CommonStrings.ToSTR(.XValue(DataPt))
                                Else
                                    GRD_FailureTransientData_OpeningTransient.TextMatrix(DataPt, COL_INCIDENT_TIME) = CommonStrings.FormatStandard(.XValue(DataPt) * GetConversionFactor(CV_TIME_UNITS_SUBSCRIPT, .XUnits, COMPDATA.ParameterData.PreferredUnits(CV_TIME_UNITS_SUBSCRIPT)), True)
                                End If
                                If .YValue(DataPt, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_FailureTransientData_OpeningTransient.TextMatrix(DataPt, COL_INCIDENT_PCTOPEN) = CommonStrings.ToSTR(.YValue(DataPt, 1))
                                Else
                                    GRD_FailureTransientData_OpeningTransient.TextMatrix(DataPt, COL_INCIDENT_PCTOPEN) = ""
                                End If
                                If UseControlValveOverrides And TransientarrayNum = CV_CONTROLVARIABLE1TRANSIENT And .NumYGroups > 1 Then
                                    If .YValue(DataPt, 2) > GetSpecialOutputFlags(0, True) Then
                                        GRD_FailureTransientData_OpeningTransient.TextMatrix(DataPt, COL_INCIDENT_MASSFLOW) = CommonStrings.ToSTR(.YValue(DataPt, 2))
                                    Else
                                        GRD_FailureTransientData_OpeningTransient.TextMatrix(DataPt, COL_INCIDENT_MASSFLOW) = ""
                                    End If
                                End If
                            Next DataPt
                    End Select
                End With
                'See if we can define the check boxes properly
                Select Case TransientarrayNum
                    Case CV_CONTROLVARIABLE1TRANSIENT
                        Call SetCheckBox(CHK_RepeatControlTransient_FirstTransient, .RepeatTransient(TransientarrayNum))
                    Case CV_CONTROLVARIABLE2TRANSIENT
                        Call SetCheckBox(CHK_RepeatControlTransient_SecondTransient, .RepeatTransient(TransientarrayNum))
                End Select
            Next TransientarrayNum

            ' These negative, unset codes are replaced in the valve object itself, not only on
            ' screen, with absolute values, normal condition and time start.
            If .PctDependentValues < 0 Then .PctDependentValues = BOOL_ABSOLUTE
            If .TransientSpecialCondition < 0 Then .TransientSpecialCondition = BOOL_NORMAL
            If .AbsoluteTime < 0 Then .AbsoluteTime = UNSTEADY_MODE_TIME
            'Controlling variable transient type

            Call ClearOptions(FRM_ControlTransientData)
            Call ClearOptions(FRM_ApplyTransient)
            Call ClearOptions(FRM_Event)
            Call ClearOptions(FRM_FailureTransientData)
            Select Case .PctDependentValues
                Case BOOL_ABSOLUTE
                    OPT_AbsoluteTransient_Absolute.Checked = True
                Case BOOL_RELATIVE
                    OPT_AbsoluteTransient_Relative.Checked = True
            End Select
            ' Failure transients have their own absolute or relative setting, read from
            ' PctDependentValuesFailure.
            Select Case .PctDependentValuesFailure
                Case BOOL_ABSOLUTE
                    OPT_AbsoluteTransientFailure_Absolute.Checked = True
                Case BOOL_RELATIVE
                    OPT_AbsoluteTransientFailure_Relative.Checked = True
            End Select

            'When do transients occur?
            Select Case .AbsoluteTime
                Case UNSTEADY_MODE_TIME
                    OPT_StartTransient_Time.Checked = True
                Case UNSTEADY_MODE_SINGLEEVENT
                    OPT_StartTransient_Single.Checked = True
                Case UNSTEADY_MODE_DUALCYCLIC
                    OPT_StartTransient_DualCyclic.Checked = True
                Case UNSTEADY_MODE_DUALSEQUENTIAL
                    OPT_StartTransient_DualSequential.Checked = True
            End Select

            'Load item 1 or 2 if sequential or cyclic.
            For TransientIndex = 0 To 1
                Select Case TransientIndex
                    Case 0 'EventX
                        If (TransientIndex = EVENT_X And .AbsoluteTime >= UNSTEADY_MODE_SINGLEEVENT) Or (TransientIndex = EVENT_Z And .AbsoluteTime >= UNSTEADY_MODE_DUALCYCLIC) Then
                            Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                            ' A negative EventParameter leaves the slot's combos as filled but
                            ' unselected.
                            If .EventParameter(TransientIndex) >= 0 Then
                                ' Each stored item is looked up in its list. A negative index
                                ' means it was not found, and the combo's selection is then left
                                ' unchanged.
                                ListIndex = CMB_EventParameter_FirstEvent.AFTListGetIndex(.EventParameter(TransientIndex))
                                If ListIndex >= 0 Then CMB_EventParameter_FirstEvent.SelectedIndex = ListIndex
                                ListIndex = CMB_EventOperator_FirstEvent.AFTListGetIndex(.EventOperator(TransientIndex))
                                If ListIndex >= 0 Then CMB_EventOperator_FirstEvent.SelectedIndex = ListIndex
                                ' The event value is shown only when its stored units are found in
                                ' the units combo.
                                If Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, .EventValueUnits(TransientIndex), False, False, False) = True Then TXT_EventValue_FirstEvent.Text = CommonStrings.ToSTR(.EventValue(TransientIndex))
                                ListIndex = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(.EventFirstLocation(TransientIndex))
                                If ListIndex >= 0 Then CMB_EventFirstLocation_FirstEvent.SelectedIndex = ListIndex
                                ListIndex = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(.EventFirstObject(TransientIndex))
                                If ListIndex >= 0 Then CMB_EventFirstObject_FirstEvent.SelectedIndex = ListIndex
                                ListIndex = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(.EventSecondLocation(TransientIndex))
                                If ListIndex >= 0 Then CMB_EventSecondLocation_FirstEvent.SelectedIndex = ListIndex
                                ListIndex = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(.EventSecondObject(TransientIndex))
                                If ListIndex >= 0 Then CMB_EventSecondObject_FirstEvent.SelectedIndex = ListIndex
                            End If
                        End If
                    Case 1
                        If (TransientIndex = EVENT_X And .AbsoluteTime >= UNSTEADY_MODE_SINGLEEVENT) Or (TransientIndex = EVENT_Z And .AbsoluteTime >= UNSTEADY_MODE_DUALCYCLIC) Then
                            Call LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                            If .EventParameter(TransientIndex) >= 0 Then
                                ListIndex = CMB_EventParameter_SecondEvent.AFTListGetIndex(.EventParameter(TransientIndex))
                                If ListIndex >= 0 Then CMB_EventParameter_SecondEvent.SelectedIndex = ListIndex
                                ListIndex = CMB_EventOperator_SecondEvent.AFTListGetIndex(.EventOperator(TransientIndex))
                                If ListIndex >= 0 Then CMB_EventOperator_SecondEvent.SelectedIndex = ListIndex
                                If Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, .EventValueUnits(TransientIndex), False, False, False) = True Then TXT_EventValue_SecondEvent.Text = CommonStrings.ToSTR(.EventValue(TransientIndex))
                                ListIndex = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(.EventFirstLocation(TransientIndex))
                                If ListIndex >= 0 Then CMB_EventFirstLocation_SecondEvent.SelectedIndex = ListIndex
                                ListIndex = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(.EventFirstObject(TransientIndex))
                                If ListIndex >= 0 Then CMB_EventFirstObject_SecondEvent.SelectedIndex = ListIndex
                                ListIndex = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(.EventSecondLocation(TransientIndex))
                                If ListIndex >= 0 Then CMB_EventSecondLocation_SecondEvent.SelectedIndex = ListIndex
                                ListIndex = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(.EventSecondObject(TransientIndex))
                                If ListIndex >= 0 Then CMB_EventSecondObject_SecondEvent.SelectedIndex = ListIndex
                            End If
                        End If
                End Select
            Next TransientIndex

            'Optimization or constraint or link data?
            If IsAutomatedSizingUsedAny() Then
                ' Constraints are checked by matching names. Stored names that are missing from
                ' the list are passed over.
                CVConstraints.LoadConstraintList(LST_Constraints, -2)
                For i = 1 To .NumConstraints
                    ListIndex = Find_ListBox_ListIndex(LST_Constraints, .ConstraintName(i), False, False)
                    If ListIndex >= 0 Then LST_Constraints.SetItemChecked(ListIndex, True)
                Next i
                ' The select-all, none and invert buttons are usable only when the list has at
                ' least one constraint.
                BTN_SelectConstraint_All.Enabled = CBool(LST_Constraints.Items.Count > 0)
                BTN_SelectConstraint_None.Enabled = CBool(LST_Constraints.Items.Count > 0)
                BTN_SelectConstraint_Invert.Enabled = CBool(LST_Constraints.Items.Count > 0)
                ' The sizing frames are cleared, and the valve list and link list are filled,
                ' before any choice in them is selected.
                Call ClearOptions(_FRM_TabFolder_4)
                Call ClearOptions(FRM_Sizing)
                Call LoadCVList(LST_CVList)
                Call LoadCVLinkList(CMB_LinkToCV)
                ' Flags 0 to 2 show the valve as not sized, each with its cost option. Any other
                ' flag checks Optimize and then restores the list and link choices.
                Select Case .OptimizeFlag
                    Case OPTIMIZE_OFF
                        OPT_Optimize_DoNotOptimize.Checked = True
                        OPT_IncludeCost_DoNotInclude.Checked = True
                    Case OPTIMIZE_COST_ONLY
                        OPT_Optimize_DoNotOptimize.Checked = True
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    Case OPTIMIZE_COST_INCLUDE
                        OPT_Optimize_DoNotOptimize.Checked = True
                        OPT_IncludeCost_All.Checked = True
                    Case Else
                        OPT_Optimize_Optimize.Checked = True
                        ' Because of Option Compare Text, "none" in any case counts as no list. A
                        ' stored list name that is no longer in LST_CVList is written back to the
                        ' valve as "None".
                        If .CVListName = "None" Or Len(.CVListName) = 0 Then
                            'nothing to do
                        Else
                            ListIndex = Find_ListBox_ListIndex(LST_CVList, .CVListName, False, False)
                            If ListIndex < 0 Then
                                .CVListName = "None"
                            Else
                                LST_CVList.SetSelected(ListIndex, True)
                            End If
                        End If
                        'Now, we have to see about links
                        If .LinkData = AUTOSIZE_NO_LINK Then
                            OPT_Linking_NoLink.Checked = True
                        ElseIf .LinkData = AUTOSIZE_LINK_BASIS Then
                            OPT_Linking_LinkBasis.Checked = True
                        Else
                            'set to linkto and say so
                            OPT_Linking_LinkTo.Checked = True
                            ' The linked valve is found from its tag, and its number-and-name text
                            ' is then matched against the entries of CMB_LinkToCV.
                            ValveIndex = JctIndexFromTag(.LinkData)
                            NameLink = JctObj(ValveIndex).NumberAndName(False, 1, False)
                            CMB_LinkToCV.SelectedIndex = Find_ComboBox_ListIndex(CMB_LinkToCV, NameLink, False, False)
                        End If
                End Select
            Else
                ' Without automated sizing only the cost choice is shown. The sizing frame is
                ' cleared, and the link and list controls are not filled.
                Call ClearOptions(FRM_Sizing)
                Select Case .OptimizeFlag
                    Case OPTIMIZE_OFF
                        OPT_IncludeCost_DoNotInclude.Checked = True
                    Case OPTIMIZE_COST_ONLY
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    Case OPTIMIZE_COST_INCLUDE
                        OPT_IncludeCost_CostReportOnly.Checked = True
                End Select
            End If
            ' Cost information is listed for the whole junction object, not only its valve data.
            Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End With

        'Fix the optional data tab
        Call LoadCommonJctData(Me)
        If SettingOptimizationList = False Then Call LoadCustomJcts()

        'Design Alert List
        With FormJctObj
            ' SaveDAIDs keeps the alert set IDs in slots 1 to NumDesignAlerts, leaving slot 0
            ' unused. With no alerts it holds only that slot.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For i = 1 To .NumDesignAlerts
                SaveDAIDs(i) = .DesignAlertSetID(i)
            Next i
            ' The list is filled with the valve-type alert sets first, and then the valve's own
            ' sets are checked in it.
            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, CV_DESIGNALERT_FILTER, True)
            For i = 1 To .NumDesignAlerts
                ' Only alerts of version 2 or later are checked. They are matched by item data
                ' equal to the set ID, and IDs not found in the list are passed over.
                If .DesignAlertVersion(i) >= ALERTVERSION2 Then
                    ListIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, FormJctObj.DesignAlertSetID(i))
                    If ListIndex >= 0 Then LST_DesignAlerts.SetItemChecked(ListIndex, True)
                End If
            Next i
        End With
        ' The tab markers are updated last, so that they reflect the data just loaded.
        Call CheckTransientOnTab()
        Call CheckOptionalDataOnTab()
        Call CheckDesignAlertsOnTab()

    End Sub

End Class
