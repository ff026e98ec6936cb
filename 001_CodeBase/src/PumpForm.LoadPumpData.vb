' Fills the pump window's controls from the junction's pump object, FormJctObj.JPump. This covers
' type and speed/control choices, design point and efficiency values, slurry derating,
' thermodynamics, parallel/series count, two transient tables, event triggers, sizing and cost
' options, efficiency grids and design alerts. The stored PumpType is read twice: the first pass
' picks the type button and runs its handler so the dependent controls are set up, and the second
' pass chooses which fields get values. The shared LoadFlag stays True during the fill, is dropped
' briefly around the transient-header and pump-curve helpers, and is cleared at a single exit
' point. A runtime error also reaches that exit after a message box.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Imports EGIS.ShapeFileLib
Imports System.Windows.Forms
Imports EGIS.Controls

Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form

#Region "Methods used in both engineering and teams"

    ''' <summary>
    ''' Must be called with FormJctObj already set to the junction being edited, because every value
    ''' is read from FormJctObj.JPump. CurrentJctIndex only decides whether the connected-pipe
    ''' labels are filled in.
    ''' </summary>
    Private Sub Load_PumpData()
        ' Holds FormJctObj.JPump for the rest of the routine; later blocks read through both
        ' names.
        Dim CurrentPump As CJctPump
        Dim Trans As Integer
        ' Despite its name, this is reused as the result of every combo-box lookup. A False result
        ' keeps the matching text box blank in several places.
        Dim PumpTypeFound As Boolean
        Dim Index, I, N, J As Integer
        Dim PreferredFlowUnits As String
        ' Lets LoadFlag be dropped around a helper call and put back to its earlier value
        ' afterwards.
        Dim Save_LoadFlag As Boolean
        Dim EventCategory As Integer

        ' Stays True while the controls are filled and is cleared at PROC_EXIT, whether the load
        ' finished or failed.
        LoadFlag = True

        ' Clearing both transient grids before anything else keeps rows from an earlier fill from
        ' showing beside this pump's points.
        GRD_TransientData_FirstTransient.Clear()
        GRD_TransientData_SecondTransient.Clear()

        ' Any runtime error from here on jumps to ErrorHandler, which reports it and goes on to
        ' PROC_EXIT: the rest of the fill is skipped but LoadFlag is still cleared. The transient
        ' grids above are cleared first, so they stay empty even when the load fails.
        On Error GoTo ErrorHandler

        'Setup junction information
        SetupJctName(Me)
        ' Pipe labels are set only when CurrentJctIndex is positive; at zero or below, only the
        ' junction name is set up.
        If CurrentJctIndex > 0 Then SetConnectedPipeLabels()

        ' These fields are blanked first because each PumpType branch below fills only the fields
        ' it uses. A field that a branch skips stays empty instead of keeping text from before.
        TXT_AssignedFlowPressure.Text = ""
        TXT_Speed.Text = ""
        TXT_ControlSetpoint.Text = ""
        OPT_ControlExceed_Always.Checked = True
        CHK_CheckValve.Checked = False
        TXT_NominalEfficiency.Text = ""

        'store the original "Custom Data string"

        OriginalCustomData = ""
        ' With no custom name, OriginalCustomData stays empty. Otherwise the custom combo is set
        ' and the type data string is captured from the pump before this routine changes any
        ' control.
        If Not CommonStrings.EmptyString(FormJctObj.CustomName) Then
            CUSTOM.SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JPump.BuildJctTypeData(True)
        End If

        CurrentPump = FormJctObj.JPump
        'set flags/types so that only certain data choices are available
        'since these data only apply to volumetric flow type pumps, don't allow them to be changed
        CommonControls.ClearOptions(FRM_Type)
        ' Type 0 (pump curve) only checks its button. Types 1 to 5 also call their CheckedChanged
        ' handler directly with a fresh EventArgs, so the handler's work runs at this point
        ' whether or not setting Checked raised the event. A value outside 0 to 5 leaves the type
        ' buttons as ClearOptions left them.
        Select Case CurrentPump.PumpType
            Case 0
                OPT_Type_PumpCurve.Checked = True
            Case 1
                OPT_Type_VolumetricFlowFixed.Checked = True
                OPT_Type_VolumetricFlowFixed_CheckedChanged(OPT_Type_VolumetricFlowFixed, New System.EventArgs())
            Case 2
                OPT_Type_MassFlowFixed.Checked = True
                OPT_Type_MassFlowFixed_CheckedChanged(OPT_Type_MassFlowFixed, New System.EventArgs())
            Case 3
                OPT_Type_HeadRiseFixed.Checked = True
                OPT_Type_HeadRiseFixed_CheckedChanged(OPT_Type_HeadRiseFixed, New System.EventArgs())
            Case 4
                OPT_Type_PressureRiseFixed.Checked = True
                OPT_Type_PressureRiseFixed_CheckedChanged(OPT_Type_PressureRiseFixed, New System.EventArgs())
            Case 5
                OPT_Type_FixedCompressionRatio.Checked = True
                OPT_Type_FixedCompressionRatio_CheckedChanged(OPT_Type_FixedCompressionRatio, New System.EventArgs())
        End Select

        SetCheckBox(CHK_CheckValve, (CurrentPump.IntegralCheckValve))

        TXT_ControlSetpoint.Text = ""
        'change all the option buttons
        If (CurrentPump.ControlPressureStagnation = 0) Then
            ' A ControlPressureStagnation of 0 selects stagnation control; any other value,
            ' negative included, selects static.
            OPT_StagnationControl_Stagnation.Checked = True
        Else
            OPT_StagnationControl_Static.Checked = True
        End If


        ' The second pass on PumpType fills the type-specific values: speed and control settings
        ' for 0, design flow for 1 and 2, design head or pressure for 3 and 4, and a bare factor
        ' for 5.
        Select Case CurrentPump.PumpType

            Case 0
                'set the optins
                If (CurrentPump.ControlType = 0) Then
                    ' A ControlType of 0 means fixed speed. Speed is stored as a fraction and
                    ' shown as a percent, so 0.85 is shown as 85. Zero or negative speed leaves
                    ' the box blank.
                    OPT_Speed_Fixed.Checked = True
                    OPT_Speed_Fixed_CheckedChanged(OPT_Speed_Fixed, New System.EventArgs())
                    If CurrentPump.Speed > 0 Then
                        TXT_Speed.Text = ToSTR(CurrentPump.Speed * 100)
                    End If
                    ' Minimum speed is shown only when EnableMisaVoFeatures is on and the stored
                    ' value is positive, with the same fraction-to-percent scaling.
                    If EnableMisaVoFeatures And CurrentPump.MinPumpSpeed > 0 Then
                        TXT_MinSpeed.Text = ToSTR(CurrentPump.MinPumpSpeed * 100)
                    End If
                Else
                    ' Any nonzero ControlType is variable speed. Values 1 to 6 then pick the
                    ' controlled quantity, and its handler is called directly, as for the type
                    ' buttons. A value outside 1 to 6 leaves no control-type button set by this
                    ' block.
                    OPT_Speed_Variable.Checked = True
                    OPT_Speed_Variable_CheckedChanged(OPT_Speed_Variable, New System.EventArgs())

                    Select Case CurrentPump.ControlType
                        Case 1 : OPT_ControlType_VolumetricFlow.Checked = True : OPT_ControlType_VolumetricFlow_CheckedChanged(OPT_ControlType_VolumetricFlow, New System.EventArgs())
                        Case 2 : OPT_ControlType_MassFlow.Checked = True : OPT_ControlType_MassFlow_CheckedChanged(OPT_ControlType_MassFlow, New System.EventArgs())
                        Case 3 : OPT_ControlType_DischargeHead.Checked = True : OPT_ControlType_DischargeHead_CheckedChanged(OPT_ControlType_DischargeHead, New System.EventArgs())
                        Case 4 : OPT_ControlType_DischargePressure.Checked = True : OPT_ControlType_DischargePressure_CheckedChanged(OPT_ControlType_DischargePressure, New System.EventArgs())
                        Case 5 : OPT_ControlType_SuctionHead.Checked = True : OPT_ControlType_SuctionHead_CheckedChanged(OPT_ControlType_SuctionHead, New System.EventArgs())
                        Case 6 : OPT_ControlType_SuctionPressure.Checked = True : OPT_ControlType_SuctionPressure_CheckedChanged(OPT_ControlType_SuctionPressure, New System.EventArgs())
                    End Select

                    'Add the data point information
                    If UnitsExist((CurrentPump.ControlUnits)) Then
                        ' The setpoint is shown only when its stored units exist. The units combo
                        ' is then selected, but its lookup result does not blank the value.
                        TXT_ControlSetpoint.Text = ToSTR(CurrentPump.ControlValue)
                        TXT_ControlSetpoint.Text = ToSTR(CurrentPump.ControlValue)
                        PumpTypeFound = Change_ComboBox_ListIndex(CMB_ControlSetpointUnits, CurrentPump.ControlUnits, False, False, False)
                    End If

                    ' Values 0, 1 and 2 choose always, above setting and below setting. Any other
                    ' value keeps the Always default set at the start.
                    Select Case CurrentPump.ControlIfExceeded
                        Case 0 : OPT_ControlExceed_Always.Checked = True
                        Case 1 : OPT_ControlExceed_ExceedsSetting.Checked = True
                        Case 2 : OPT_ControlExceed_BelowSetting.Checked = True
                    End Select

                    ' Used only in settling slurry mode. SlurryFlowType goes straight in as the
                    ' list index, so its values must match the combo's item order.
                    If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                        CMB_ControlFlowTypeSlurry.SelectedIndex = CurrentPump.SlurryFlowType
                    End If
                End If

            ' Types 1 and 2 fix a flow, so speed is always shown as fixed for them.
            Case 1, 2
                OPT_Speed_Fixed.Checked = True

                'Set the data point information
                If UnitsExist((CurrentPump.DesignFlowHeadUnits)) Then
                    ' The combo is first moved to the preferred flow units, giving it a known
                    ' selection, and then to the stored units. Only the second lookup's result is
                    ' kept in PumpTypeFound.
                    PreferredFlowUnits = GetPreferredFlowUnits(ParameterData.FlowType)
                    PumpTypeFound = Change_ComboBox_ListIndex(CMB_FlowPressureUnits, PreferredFlowUnits, False, False, False)
                    PumpTypeFound = Change_ComboBox_ListIndex(CMB_FlowPressureUnits, CurrentPump.DesignFlowHeadUnits, False, False, False)

                    If Not (PumpTypeFound) Then
                        'if the preferred units don't contain the RawData units
                        'just hope that they are the same as the default units
                        CommonControls.ClearOptions(FRM_Type)
                        ' When the stored units can't be selected, the type options are cleared
                        ' and a type button is checked again without calling its handler.
                        Select Case CurrentPump.PumpType
                            Case 0 : OPT_Type_VolumetricFlowFixed.Checked = True
                            Case 1 : OPT_Type_VolumetricFlowFixed.Checked = True
                            Case 2 : OPT_Type_MassFlowFixed.Checked = True
                            Case 3 : OPT_Type_HeadRiseFixed.Checked = True
                            Case 4 : OPT_Type_PressureRiseFixed.Checked = True
                        End Select
                    End If
                    ' The design value is written as stored, with no unit conversion, whether or
                    ' not its units were found.
                    TXT_AssignedFlowPressure.Text = ToSTR(CurrentPump.DesignFlowHead)
                    If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                        CMB_FlowTypeSlurry.SelectedIndex = CurrentPump.SlurryFlowType
                    End If
                Else
                    TXT_AssignedFlowPressure.Text = ""
                End If

                'Set the data point information
                If UnitsExist((CurrentPump.NominalEfficiencyUnits)) Then
                    ' Efficiency is shown only when its units can be selected; otherwise the box
                    ' keeps the blank set at the start.
                    PumpTypeFound = Change_ComboBox_ListIndex(CMB_NominalEfficiencyUnits, CurrentPump.NominalEfficiencyUnits, False, False, False)
                    If PumpTypeFound Then
                        TXT_NominalEfficiency.Text = ToSTR(CurrentPump.NominalEfficiency)
                    End If
                End If

            ' Types 3 and 4 (head rise and pressure rise) follow the same steps as the flow types.
            ' They start from the preferred pressure units and have no slurry flow-type combo.
            Case 3, 4
                OPT_Speed_Fixed.Checked = True
                'set the pressure/flow units
                If UnitsExist((CurrentPump.DesignFlowHeadUnits)) Then
                    PreferredFlowUnits = GetPreferredFlowUnits(ParameterData.PressureType)
                    PumpTypeFound = Change_ComboBox_ListIndex(CMB_FlowPressureUnits, PreferredFlowUnits, False, False, False)
                    PumpTypeFound = Change_ComboBox_ListIndex(CMB_FlowPressureUnits, CurrentPump.DesignFlowHeadUnits, False, False, False)

                    If Not (PumpTypeFound) Then
                        CommonControls.ClearOptions(FRM_Type)
                        Select Case CurrentPump.PumpType
                            Case 0 : OPT_Type_PumpCurve.Checked = True
                            Case 1 : OPT_Type_VolumetricFlowFixed.Checked = True
                            Case 2 : OPT_Type_MassFlowFixed.Checked = True
                            Case 3 : OPT_Type_HeadRiseFixed.Checked = True
                            Case 4 : OPT_Type_PressureRiseFixed.Checked = True
                        End Select
                    End If
                    TXT_AssignedFlowPressure.Text = ToSTR(CurrentPump.DesignFlowHead)
                Else
                    TXT_AssignedFlowPressure.Text = ""
                End If

                'Set the data point information
                If UnitsExist((CurrentPump.NominalEfficiencyUnits)) Then
                    PumpTypeFound = Change_ComboBox_ListIndex(CMB_NominalEfficiencyUnits, CurrentPump.NominalEfficiencyUnits, False, False, False)
                    If PumpTypeFound Then
                        TXT_NominalEfficiency.Text = ToSTR(CurrentPump.NominalEfficiency)
                    End If
                End If

            Case 5
                OPT_Speed_Fixed.Checked = True
                'this value is just a factor so we'll check to see if the factor
                'was found and then set the degsel text and the real text..if no data point exists
                'then nothing is placed in the text box of course
                If CurrentPump.DesignFlowHead > 0 Then
                    ' Type 5 stores a plain factor with no units, so only a positive value is
                    ' shown; zero or below leaves the box blank.
                    TXT_AssignedFlowPressure.Text = ToSTR(CurrentPump.DesignFlowHead)
                Else
                    TXT_AssignedFlowPressure.Text = ""
                End If

                'Set the data point information
                If UnitsExist((CurrentPump.NominalEfficiencyUnits)) Then
                    PumpTypeFound = Change_ComboBox_ListIndex(CMB_NominalEfficiencyUnits, CurrentPump.NominalEfficiencyUnits, False, False, False)
                    If PumpTypeFound Then
                        TXT_NominalEfficiency.Text = ToSTR(CurrentPump.NominalEfficiency)
                    End If
                End If
        End Select

        ' Piping groups are listed only when EnableMisaVoFeatures is on. Entry 0 is "(none)", and
        ' each general group follows with its group number as item data. A numbered junction is
        ' offered only the groups that contain it; an unnumbered junction sees every general
        ' group.
        If EnableMisaVoFeatures Then
            CMB_PipingGroup.BindStart()
            CMB_PipingGroup.AFTListAdd("(none)", 0)
            For J = 1 To WkspGroups.NumGroups
                If WkspGroups(J).GroupType = CGroup.grouptypeEnum.grouptypeGeneral Then
                    If FormJctObj.Number > 0 Then
                        If WkspGroups(J).IsJctInGroup(FormJctObj.Number) Then
                            CMB_PipingGroup.AFTListAdd(WkspGroups(J).GroupName, J)
                        End If
                    Else
                        CMB_PipingGroup.AFTListAdd(WkspGroups(J).GroupName, J)
                    End If
                End If
            Next
            CMB_PipingGroup.BindEnd()
            ' If selecting the stored group name leaves nothing selected, for example a group not
            ' offered for this junction, the choice falls back to "(none)".
            If EmptyString(CurrentPump.PipingGroup) Then
                CMB_PipingGroup.AFTListSetSelectedItem(0, True)
            Else
                CMB_PipingGroup.AFTListSetSelectedItem(CurrentPump.PipingGroup, True)
                If CMB_PipingGroup.SelectedIndex < 0 Then CMB_PipingGroup.AFTListSetSelectedItem(0, True)
            End If
        End If

        CommonControls.ClearOptions(FRM_DeratingMethod)
        ' Values 0 to 3 pick none, HI standard, Warman or user derating. Other values leave the
        ' frame cleared.
        Select Case CurrentPump.SlurryDerateMethod
            Case 0
                OPT_DeratingMethod_None.Checked = True

            Case 1
                OPT_DeratingMethod_HIStandard.Checked = True

            Case 2
                OPT_DeratingMethod_Warman.Checked = True

            Case 3
                OPT_DeratingMethod_User.Checked = True
        End Select

        ' Impeller link, efficiency derating and percent fines are loaded only in settling slurry
        ' mode.
        If (SlurryMode() = slurrymodeEnum.slurrymodeSettling) Then
            CommonControls.ClearOptions(FRM_DeratingData)
            CommonControls.ClearOptions(FRM_EffDerating)
            ' Impeller link applies only to methods 1 and 2. An impeller size is shown only when
            ' the link is 1 (specify) and its units can be selected.
            If CurrentPump.SlurryDerateMethod = 1 Or CurrentPump.SlurryDerateMethod = 2 Then
                Select Case CurrentPump.SlurryDerateImpellerLink
                    Case 0
                        OPT_DeratingImpellerLink_LinkToPumpCurve.Checked = True
                    Case 1
                        OPT_DeratingImpellerLink_Specify.Checked = True
                End Select
                If CurrentPump.SlurryDerateImpellerLink = 1 Then
                    PumpTypeFound = CommonControls.Change_ComboBox_ListIndex(CMB_DerateImpellerSizeUnits, CurrentPump.SlurryDerateImpellerSizeUnits, False, False, False)
                    If PumpTypeFound Then
                        TXT_DerateImpellerSize.Text = ToSTR(CurrentPump.SlurryDerateImpellerSize)
                    End If
                End If
            End If

            Select Case CurrentPump.SlurryEffDeratingType
                Case 0
                    OPT_EffDerating_EffSameAsHead.Checked = True
                Case 1
                    OPT_EffDerating_UserSpecified.Checked = True
            End Select
            ' The value is shown only if the user-specified button ended up checked. Any
            ' SlurryEffDeratingType other than 1 leaves the box as it was.
            If OPT_EffDerating_UserSpecified.Checked Then TXT_EffDerating.Text = ToSTR(CurrentPump.SlurryEffDeratingValue)

            ' Percent fines applies to method 1 only.
            If CurrentPump.SlurryDerateMethod = 1 Then
                TXT_DeratePercentFines.Text = ToSTR(CurrentPump.SlurryDeratePercentFines)
            End If
        End If

        ' User derating (method 3) shows head, flow and efficiency factors. This block runs in any
        ' slurry mode, and a factor of zero or below is shown as blank.
        If (FormJctObj.JPump.SlurryDerateMethod = 3) Then
            If CurrentPump.UserPumpCH <= 0 Then
                TXT_UserHeadDerating.Text = ""
            Else
                TXT_UserHeadDerating.Text = ToSTR(CurrentPump.UserPumpCH)
            End If
            If CurrentPump.UserPumpCQ <= 0 Then
                TXT_UserFlowDerating.Text = ""
            Else
                TXT_UserFlowDerating.Text = ToSTR(CurrentPump.UserPumpCQ)
            End If
            If CurrentPump.UserPumpCE <= 0 Then
                TXT_UserEffDerating.Text = ""
            Else
                TXT_UserEffDerating.Text = ToSTR(CurrentPump.UserPumpCE)
            End If
        End If

        'Adiabatic vs polytropic options

        CommonControls.ClearOptions(FRM_CompressionThermodynamics)
        ' Values 0, 1 and 2 are adiabatic, polytropic and from efficiency data. Other values leave
        ' the frame cleared.
        Select Case CurrentPump.ThermalEffType
            Case 0
                OPT_Thermal_Adiabatic.Checked = True
            Case 1
                OPT_Thermal_Polytropic.Checked = True
            Case 2
                OPT_Thermal_FromEfficiencyData.Checked = True
        End Select

        'only set polytropic constant if there exists data point info and this is the flag
        If (CurrentPump.ThermalEffType = 1) And (CurrentPump.PolytropicConstant > 0) Then
            TXT_PolytropicConstant.Text = ToSTR(CurrentPump.PolytropicConstant)
        End If

        'Stagnation vs static control options
        If CurrentPump.Stagnation = 0 Then
            ' Stagnation 0 selects stagnation and any other value selects static. This is separate
            ' from the control-pressure choice made earlier from ControlPressureStagnation.
            OPT_Stagnation_Stagnation.Checked = True
        Else
            OPT_Stagnation_Static.Checked = True
        End If

        ' The efficiency grid is given a row for every stored point (an imported table can be
        ' longer than the grid a new window has); rows already there stay.
        CommonControls.SetGridMaxRows(GRD_EfficiencyData, Max(CurrentPump.MotorEfficiency.NumDataPoints, CurrentPump.VFDEfficiency.NumDataPoints) + 1)
        LoadEffGridHeaders()

        'Number of pumps options
        CommonControls.ClearOptions(FRM_NumParallelPumps)

        ' The sign of NumPumps picks the arrangement: 0 is one pump, positive is parallel,
        ' negative is series. The count shown comes from NumberParallelPumps or NumberSeriesPumps,
        ' not from NumPumps; for example, NumPumps = -3 checks Series and shows NumberSeriesPumps.
        Select Case CurrentPump.NumPumps
            Case 0 'Just 1 pump
                OPT_MultiplePumps_OnePump.Checked = True
            Case Is > 0 'Nump is equal to the number of pumps
                OPT_MultiplePumps_Parallel.Checked = True
                CMB_NumPumps.Text = ToSTR(CurrentPump.NumberParallelPumps)
            Case Is < 0 'Nump is equal to the number of pumps
                OPT_MultiplePumps_Series.Checked = True
                CMB_NumPumps.Text = ToSTR(CurrentPump.NumberSeriesPumps)
        End Select

        'Get transient data headers
        Save_LoadFlag = LoadFlag
        ' LoadTransientGridHeaders runs with LoadFlag False; the saved value is restored right
        ' after.
        LoadFlag = False
        LoadTransientGridHeaders()
        LoadFlag = Save_LoadFlag

        ' Trans 0 and 1 fill the first and second transient grids from TransientData(0) and
        ' TransientData(1). Both branches do the same steps on different controls.
        For Trans = 0 To 1
            Select Case Trans
                Case 0
                    ' Grid rows are reset to fit NumDataPoints before writing, and point N goes
                    ' into row N starting at row 1.
                    CommonControls.ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, CurrentPump.TransientData(Trans).NumDataPoints, 1)
                    With CurrentPump.TransientData(Trans)
                        For N = 1 To .NumDataPoints
                            ' X values go in as stored when their units equal the preferred units
                            ' at the same index used for conversion. Otherwise they are multiplied
                            ' by the stored-to-preferred factor and formatted; for example, a
                            ' factor of 60 turns a stored 2 into 120.
                            If COMPDATA.ParameterData.PreferredUnits(24) = .XUnits Then
                                GRD_TransientData_FirstTransient.TextMatrix(N, 1) = ToSTR(.XValue(N))
                            Else
                                GRD_TransientData_FirstTransient.TextMatrix(N, 1) = _
                                    FormatStandard(.XValue(N) * GetConversionFactor(24, .XUnits, COMPDATA.ParameterData.PreferredUnits(24)), True)
                            End If
                            ' Y values not above the GetSpecialOutputFlags(0, True) threshold are
                            ' written as blank cells instead of numbers.
                            If .YValue(N, 1) > GetSpecialOutputFlags(0, True) Then
                                GRD_TransientData_FirstTransient.TextMatrix(N, 2) = ToSTR(.YValue(N, 1))
                            Else
                                GRD_TransientData_FirstTransient.TextMatrix(N, 2) = ""
                            End If
                        Next N
                    End With
                    ' The repeat flag for this table is applied after its points are written.
                    SetCheckBox(CHK_RepeatTransient_FirstTransient, CurrentPump.RepeatTransient(Trans))
                Case 1
                    CommonControls.ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, CurrentPump.TransientData(Trans).NumDataPoints, 1)
                    With CurrentPump.TransientData(Trans)
                        For N = 1 To .NumDataPoints
                            If COMPDATA.ParameterData.PreferredUnits(24) = .XUnits Then
                                GRD_TransientData_SecondTransient.TextMatrix(N, 1) = ToSTR(.XValue(N))
                            Else
                                GRD_TransientData_SecondTransient.TextMatrix(N, 1) = _
                                    FormatStandard(.XValue(N) * GetConversionFactor(24, .XUnits, COMPDATA.ParameterData.PreferredUnits(24)), True)
                            End If
                            If .YValue(N, 1) > GetSpecialOutputFlags(0, True) Then
                                GRD_TransientData_SecondTransient.TextMatrix(N, 2) = ToSTR(.YValue(N, 1))
                            Else
                                GRD_TransientData_SecondTransient.TextMatrix(N, 2) = ""
                            End If
                        Next N
                    End With
                    SetCheckBox(CHK_RepeatTransient_SecondTransient, CurrentPump.RepeatTransient(Trans))

            End Select
        Next Trans

        ' Negative transient flags are clamped to zero on the pump object before the option
        ' buttons are chosen from them. For example, AbsoluteTime = -1 loads as 0 and checks the
        ' time-based start.
        If (CurrentPump.PctDependentValues < 0) Then CurrentPump.PctDependentValues = 0
        If (CurrentPump.TransientSpecialCondition < 0) Then CurrentPump.TransientSpecialCondition = 0
        If (CurrentPump.AbsoluteTime < 0) Then CurrentPump.AbsoluteTime = 0

        'Transient data flags
        CommonControls.ClearOptions(FRM_TransientData)
        CommonControls.ClearOptions(FRM_ApplyTransient)
        CommonControls.ClearOptions(FRM_Event)

        ' PctDependentValues 0 is absolute and 1 is relative; a value above 1 leaves both
        ' unchecked.
        Select Case CurrentPump.PctDependentValues
            Case 0 : OPT_AbsoluteTransient_Absolute.Checked = True
            Case 1 : OPT_AbsoluteTransient_Relative.Checked = True
        End Select

        ' AbsoluteTime 0 starts by time, 1 uses one event, and 2 and 3 use two events, cyclic or
        ' sequential. The event loop below relies on these levels.
        Select Case CurrentPump.AbsoluteTime
            Case 0 : OPT_StartTransient_Time.Checked = True
            Case 1 : OPT_StartTransient_Single.Checked = True
            Case 2 : OPT_StartTransient_DualCyclic.Checked = True
            Case 3 : OPT_StartTransient_DualSequential.Checked = True
        End Select

        ' With LoadFlag restored above, PreviousType is reset to -1 before the event combos are
        ' filled.
        If LoadFlag Then PreviousType = -1

        ' Event 0 is loaded when AbsoluteTime is 1 or more, and event 1 only when it is 2 or more.
        ' For example, AbsoluteTime 1 fills the first event and leaves the second event's combos
        ' untouched.
        For EventCategory = 0 To 1
            Select Case EventCategory
                Case 0 'First event
                    If CurrentPump.AbsoluteTime >= 1 Then
                        ' The parameter list is loaded first so the lookups below can find stored
                        ' entries. A negative EventParameter skips the rest of that event.
                        LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                        If CurrentPump.EventParameter(EventCategory) >= 0 Then
                            ' Each combo is matched by item data through AFTListGetIndex. A value
                            ' not in the list gives a negative index and leaves that combo's
                            ' selection unchanged.
                            Index = CMB_EventParameter_FirstEvent.AFTListGetIndex(CurrentPump.EventParameter(EventCategory))
                            If Index >= 0 Then CMB_EventParameter_FirstEvent.SelectedIndex = Index

                            Index = CMB_EventOperator_FirstEvent.AFTListGetIndex(CurrentPump.EventOperator(EventCategory))
                            If Index >= 0 Then CMB_EventOperator_FirstEvent.SelectedIndex = Index

                            ' The event value is shown only if its stored units can be selected.
                            PumpTypeFound = Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, CurrentPump.EventValueUnits(EventCategory), False, False, False)
                            If PumpTypeFound Then
                                TXT_EventValue_FirstEvent.Text = ToSTR(CurrentPump.EventValue(EventCategory))
                            End If

                            Index = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(CurrentPump.EventFirstLocation(EventCategory))
                            If Index >= 0 Then CMB_EventFirstLocation_FirstEvent.SelectedIndex = Index

                            Index = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(CurrentPump.EventFirstObject(EventCategory))
                            If Index >= 0 Then CMB_EventFirstObject_FirstEvent.SelectedIndex = Index
                            Index = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(CurrentPump.EventSecondLocation(EventCategory))
                            If Index >= 0 Then CMB_EventSecondLocation_FirstEvent.SelectedIndex = Index
                            Index = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(CurrentPump.EventSecondObject(EventCategory))
                            If Index >= 0 Then CMB_EventSecondObject_FirstEvent.SelectedIndex = Index
                        End If
                    End If
                Case 1 'Second event
                    If CurrentPump.AbsoluteTime >= 2 Then
                        ' Same steps as the first event, applied to the second event's controls.
                        LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                        If CurrentPump.EventParameter(EventCategory) >= 0 Then
                            Index = CMB_EventParameter_SecondEvent.AFTListGetIndex(CurrentPump.EventParameter(EventCategory))
                            If Index >= 0 Then CMB_EventParameter_SecondEvent.SelectedIndex = Index

                            Index = CMB_EventOperator_SecondEvent.AFTListGetIndex(CurrentPump.EventOperator(EventCategory))
                            If Index >= 0 Then CMB_EventOperator_SecondEvent.SelectedIndex = Index
                            PumpTypeFound = Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, CurrentPump.EventValueUnits(EventCategory), False, False, False)
                            If PumpTypeFound Then
                                TXT_EventValue_SecondEvent.Text = ToSTR(CurrentPump.EventValue(EventCategory))
                            End If

                            Index = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(CurrentPump.EventFirstLocation(EventCategory))
                            If Index >= 0 Then CMB_EventFirstLocation_SecondEvent.SelectedIndex = Index

                            Index = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(CurrentPump.EventFirstObject(EventCategory))
                            If Index >= 0 Then CMB_EventFirstObject_SecondEvent.SelectedIndex = Index
                            Index = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(CurrentPump.EventSecondLocation(EventCategory))
                            If Index >= 0 Then CMB_EventSecondLocation_SecondEvent.SelectedIndex = Index
                            Index = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(CurrentPump.EventSecondObject(EventCategory))
                            If Index >= 0 Then CMB_EventSecondObject_SecondEvent.SelectedIndex = Index
                        End If
                    End If
            End Select
        Next EventCategory

        ' Constraints and the design tab load only when IsAutomatedSizingUsedAny returns True.
        If IsAutomatedSizingUsedAny() Then
            'Optimization constraints
            Optimization.PumpConstraints.LoadConstraintList(LST_Constraints, -2)
            ' Constraints are ticked by name, and a stored name that is not in the list is
            ' skipped.
            For I = 1 To CurrentPump.NumConstraints
                Index = CommonControls.Find_ListBox_ListIndex(LST_Constraints, CurrentPump.ConstraintName(I), False, False)
                If Index >= 0 Then LST_Constraints.SetItemChecked(Index, True)
            Next I

            ' Select all, none and invert are enabled only when the list has entries.
            BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
            BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
            BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0

            'Design tab
            CommonControls.ClearOptions(Me.FRM_Sizing)
            CommonControls.ClearOptions(Me._FRM_TabFolder_6)

            Optimization.LoadPumpList(LST_PumpList)
            Optimization.LoadPumpLinkList(CMB_LinkToPump)
            ' Flags 0, 2 and 3 all set Do Not Optimize and differ only in the cost option: none,
            ' report only or all.
            Select Case CurrentPump.OptimizeFlag
                Case 0
                    OPT_Optimize_DoNotOptimize.Checked = True
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2
                    OPT_Optimize_DoNotOptimize.Checked = True
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3
                    OPT_Optimize_DoNotOptimize.Checked = True
                    OPT_IncludeCost_All.Checked = True
            End Select
        End If

        'Sizing options
        CommonControls.ClearOptions(FRM_Sizing)
        ' The cost option is set again whether or not automated sizing is on. Without it, flag 3
        ' falls back to report only, and flags other than 0, 2 and 3 leave the cost options unset
        ' by this block.
        Select Case CurrentPump.OptimizeFlag
            Case 0
                OPT_IncludeCost_DoNotInclude.Checked = True
            Case 2
                OPT_IncludeCost_CostReportOnly.Checked = True
            Case 3
                If IsAutomatedSizingUsedAny() Then
                    OPT_IncludeCost_All.Checked = True
                Else
                    OPT_IncludeCost_CostReportOnly.Checked = True
                End If
        End Select

        'Get Costs_Info data
        FillJctCostInfo(LST_CostsInfo, FormJctObj)

        ' Motor points fill columns 1 and 2, and VFD points fill columns 3 and 4 of the same rows.
        ' The power units combo follows only the motor X units.
        With FormJctObj.JPump.MotorEfficiency
            For N = 1 To .NumDataPoints
                GRD_EfficiencyData.TextMatrix(N, 1) = ToSTR(.XValue(N))
                If .YValue(N, 1) > GetSpecialOutputFlags(0, True) Then
                    GRD_EfficiencyData.TextMatrix(N, 2) = ToSTR(.YValue(N, 1))
                Else
                    GRD_EfficiencyData.TextMatrix(N, 2) = ""
                End If
            Next N
            PumpTypeFound = Change_ComboBox_ListIndex(CMB_EffPowerUnits, .XUnits, False, False, False)
        End With

        With FormJctObj.JPump.VFDEfficiency
            For N = 1 To .NumDataPoints
                GRD_EfficiencyData.TextMatrix(N, 3) = ToSTR(.XValue(N))
                If .YValue(N, 1) > GetSpecialOutputFlags(0, True) Then
                    GRD_EfficiencyData.TextMatrix(N, 4) = ToSTR(.YValue(N, 1))
                Else
                    GRD_EfficiencyData.TextMatrix(N, 4) = ""
                End If
            Next N
        End With

        'do the design alert flags
        With FormJctObj
            ' SaveDAIDs copies the junction's design alert IDs into slots 1 to NumSaveDAIDs, with
            ' slot 0 left unused. It is filled before the checklist is built, so it holds the
            ' stored set.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For N = 1 To .NumDesignAlerts
                SaveDAIDs(N) = .DesignAlertSetID(N)
            Next N

            COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 21, True)
            For N = 1 To .NumDesignAlerts
                ' Only alerts with DesignAlertVersion 2 or higher are ticked, while older entries
                ' are still copied into SaveDAIDs.
                If .DesignAlertVersion(N) >= 2 Then
                    Index = CommonControls.Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(N))
                    If Index >= 0 Then
                        LST_DesignAlerts.SetItemChecked(Index, True)
                    End If
                End If
            Next N
        End With

        Call LoadCommonJctData(Me)

        ' For curve pumps the graph is redrawn with LoadFlag False, and then LoadFlag is put back.
        If FormJctObj.JPump.PumpType = 0 Then
            Save_LoadFlag = LoadFlag
            LoadFlag = False
            Call UpdatePumpCurveGraph(0)
            LoadFlag = Save_LoadFlag
        End If

        ' The custom junction list is skipped while SettingOptimizationList is True.
        If SettingOptimizationList = False Then
            LoadCustomJcts()
        End If

        ' Tab indicators are refreshed last, once the values they check have been loaded.
        CheckVariableSpeedOnTab()
        CheckTransientOnTab()
        CheckOptionalDataOnTab()
        CheckDeRatingOnTab()
        CheckDesignAlertsOnTab()
' Both the normal path and the error path end here, so LoadFlag is False when the routine returns.
PROC_EXIT:
        LoadFlag = False
        Exit Sub
ErrorHandler:
        ' Err.Description is shown on a new line under the fixed message. Resume PROC_EXIT then
        ' clears the error and still runs the exit steps.
        MsgBox("The compressor/fan data could not all be loaded." + ControlChars.NewLine + Err.Description, MsgBoxStyle.Exclamation, AFTAppName)
        Resume PROC_EXIT

    End Sub
#End Region

End Class
