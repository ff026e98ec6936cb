' Loads a pump junction into this form, keeps its lists and labels current, and copies the edited
' controls back into the pump object. New_JctLoad copies the source junction into FormJctObj, or
' sets up global editing when CurrentJctIndex is 0. It raises LoadFlag so change handlers return
' early while controls are filled. Transfer_Pump_Data works the other way: it writes control
' values into FormJctObj.JPump, commits pending raw data objects, sets the custom name to None
' when non-custom fields remain, and rebuilds design alerts. FormJctObj is the working copy shared
' by both directions.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Math
Imports C1.Win.C1SuperTooltip
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet


Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iCommonJunctionTransientform

#Region "Private Event Handlers"

    ''' <summary>
    ''' Passes the count of checked constraints so the sizing tab's optimization state follows the
    ''' constraint list. The first two arguments are the same sizing option read twice, once minus
    ''' one.
    ''' </summary>
    Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), _
                               LST_Constraints.CheckedItems.Count)
    End Sub

#End Region

#Region "Form Loading"

    ''' <summary>
    ''' Each combo needs its own unit list, so the diameter loader is called separately for the
    ''' impeller, shaft and derate impeller size combos.
    ''' </summary>
    Private Sub LoadUnits()

        Load_Density_Units(CMB_DensityUnits)
        Load_Temperature_Units(CMB_InitialTemperatureUnits)

        Load_Diameter_Units(CMB_ImpellerDiaUnits)
        Load_Diameter_Units(CMB_ShaftSizeUnits)
        Load_Power_Units(CMB_EffPowerUnits)

        Load_Diameter_Units(CMB_DerateImpellerSizeUnits)

        ' Offers pump counts 1 through 40 in steps of 1; Transfer_Pump_Data later parses this text
        ' for NumPumps.
        FillComboNumbersValue(CMB_NumPumps, 1, 40, 1, "", True)

    End Sub

    ''' <summary>
    ''' Rebuilds the transient model list for the current pump type and tries to keep the model
    ''' chosen before. Items are keyed by model number, not list position, so lookups go through
    ''' AFTListGetIndex.
    ''' </summary>
    Private Sub LoadTransientModel()

        Dim NumPumpTransientModels As Integer
        Dim OrigIndex As Integer = -1
        Dim NewIndex As Integer

        With CMB_TransientModel
            ' Saves the selected model's key rather than its index, because the list order differs
            ' between the two types; -1 means nothing was selected.
            If .SelectedIndex >= 0 Then
                OrigIndex = CMB_TransientModel.AFTListSelectedValue
            End If

            .BindStart()
            ' Rotodynamic pumps get eight models, shown in the order 0, 7, 1, 2, 3, 5, 6, 4, and
            ' NumPumpTransientModels holds the highest key, 7. The other type offers only keys 0
            ' and 1.
            If GetOption(FRM_Type, -1) = 0 Then 'ROT
                NumPumpTransientModels = 7

                .AFTListAdd(GetPumpModelText(0), 0)
                .AFTListAdd(GetPumpModelText(7), 7)
                .AFTListAdd(GetPumpModelText(1), 1)
                .AFTListAdd(GetPumpModelText(2), 2)
                .AFTListAdd(GetPumpModelText(3), 3)
                .AFTListAdd(GetPumpModelText(5), 5)
                .AFTListAdd(GetPumpModelText(6), 6)
                .AFTListAdd(GetPumpModelText(4), 4)

            Else 'VSP
                NumPumpTransientModels = 1

                .AFTListAdd(GetPumpModelText(0), 0)
                .AFTListAdd(GetPumpModelText(1), 1)

            End If

            .BindEnd()

            ' When the saved key is missing from the new list and the lookup gives a negative
            ' index, the selection falls back to the first entry, key 0. For example, key 5 chosen
            ' under the rotodynamic type cannot be kept after switching types.
            NewIndex = CMB_TransientModel.AFTListGetIndex(OrigIndex)
            If NewIndex >= 0 Then
                .SelectedIndex = NewIndex
            Else
                .SelectedIndex = 0
            End If

        End With

    End Sub

    ''' <summary>
    ''' LoadFlag is raised here and cleared near the end, so handlers such as LST_PumpList's skip
    ''' their work while controls are being filled.
    ''' </summary>
    Private Sub New_JctLoad()

        Dim NumConnectedPipes As Integer

        BTN_Cancel.Enabled = True

        LoadFlag = True

        ' Index 0 means global editing: the number and pipe labels are blanked. Only the icon
        ' settings come from JctObj(0), except in custom junction review, where the whole object
        ' is copied.
        If CurrentJctIndex = 0 Then 'Global editing
            SetGlblEdt()

            If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then 'a corner case where the custom junction data has been copied over to the form but no one has modified anything
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else
                FormJctObj.IconIndex = JctObj(0).IconIndex
                FormJctObj.IconRotation = JctObj(0).IconRotation
            End If
        Else
            ' Connected pipes are set on the source junction before it is copied into FormJctObj.
            NumConnectedPipes = JctObj(CurrentJctIndex).SetConnectedPipes(True)
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex ' The code assumes the form jct object knows where it's coming from.

            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex  'Placeholder.  Used to find the associated custom junction data when scenario data is retrieved
        End If

        LoadUnits()
        LoadCustomData(CMB_CustomList, 17)
        LoadJctsIntoCombo(CMB_SameAs, 17, False, FormJctObj.Number, False, False, True, False)
        Dim parIndex As Integer
        ' Configuration combos are set after the unit and custom lists are filled and before the
        ' pump data is loaded.
        SetCurrentConfigCombos()

        ' When the scenario manager finds a parent entry for this junction number, a "Parent
        ' Junction Data" item keyed by that index goes at the top of the Same As list. The
        ' selection is then cleared so nothing is applied automatically.
        parIndex = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If parIndex > 0 Then
            CMB_SameAs.AFTListInsert(0, "Parent Junction Data", parIndex)
            CMB_SameAs.SelectedIndex = -1
        End If

        LBL_ImpellerTrimUnits.Text = ""
        Load_PumpData()

        ' The form is read-only in data review, in custom junction review, or when the active
        ' scenario carries a read-only flag. Otherwise only the jump button may be disabled.
        If (FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview) Then
            SetupReadOnly()
        Else
            If ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then 'A junction is added if not defined in base scenario
                SetupReadOnly()
            Else
                If FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then BTN_Jump.Enabled = False
            End If
        End If

        TAB_Curve.SelectedIndex = 0

        HighlightOn = CheckHighlight
        ' F2 is the key that ToggleHighlightTwice also sends. Here it is sent once, after
        ' HighlightOn is read and while LoadFlag is still True.
        PumpForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))

        LoadFlag = False

        ' An elevation left empty after loading is filled from the last elevation data.
        If Len(TXT_Elevation.Text) = 0 Then
            SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If

        'Turn cursor back to arrow
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

        'UPGRADE_NOTE: Debug statement was not translated. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
        Debugger.Break()
        Resume Next

    End Sub

    ''' <summary>
    ''' Ignored while loading; otherwise calls LoadCustomJcts.
    ''' </summary>
    Private Sub LST_PumpList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_PumpList.SelectedIndexChanged
        If LoadFlag Then Exit Sub

        LoadCustomJcts()
    End Sub

    ''' <summary>
    ''' Any selection in this list is undone at once, so the list only displays its items.
    ''' </summary>
    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            If .AFTList.Count > 0 Then
                .SelectedIndex = -1
            End If
        End With
    End Sub
#End Region

#Region "Form Specific Subs"

    ''' <summary>
    ''' Pipe numbers are signed. A positive number fills the upstream label and a negative one fills
    ''' the downstream label as its absolute value, whichever of PipeNumber(1) and PipeNumber(2)
    ''' holds it. Example: PipeNumber(1) = -12 and PipeNumber(2) = 5 give upstream 5 and downstream
    ''' 12.
    ''' </summary>
    Private Sub SetConnectedPipeLabels()
        Dim UpPipeNum As Integer
        Dim DnPipeNum As Integer

        ' In EXE_Mode errors are skipped, so a failed lookup leaves that number at 0, which
        ' displays as None.
        If EXE_Mode Then On Error Resume Next
        UpPipeNum = FormJctObj.PipeNumber(1)
        DnPipeNum = FormJctObj.PipeNumber(2)

        If UpPipeNum > 0 Then
            LBL_ConnectedPipe_Upstream.Text = ToSTR(UpPipeNum)
        Else
            If DnPipeNum > 0 Then
                LBL_ConnectedPipe_Upstream.Text = ToSTR(DnPipeNum)
            Else
                LBL_ConnectedPipe_Upstream.Text = "None"
            End If
        End If

        If UpPipeNum < 0 Then
            LBL_ConnectedPipe_Downstream.Text = ToSTR(Abs(UpPipeNum))
        Else
            If DnPipeNum < 0 Then
                LBL_ConnectedPipe_Downstream.Text = ToSTR(Abs(DnPipeNum))
            Else
                LBL_ConnectedPipe_Downstream.Text = "None"
            End If
        End If

        ' A checked submerged pump overrides the upstream label set above: it shows None and is
        ' disabled.
        If CHK_SubmergedPump.CheckState = 1 Then
            LBL_ConnectedPipe_Upstream.Text = "None"
            LBL_ConnectedPipe_Upstream.Enabled = False
            LBL_UpstreamPipe.Enabled = False
        Else
            LBL_ConnectedPipe_Upstream.Enabled = True
            LBL_UpstreamPipe.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' In global editing no single junction number or set of connected pipes applies, so these
    ''' controls are blanked and disabled, and jumping is turned off.
    ''' </summary>
    Private Sub SetGlblEdt()
        TXT_JctNumber.Text = ""
        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        BTN_Jump.Enabled = False
        LBL_UpstreamPipe.Enabled = False
        LBL_DownstreamPipe.Enabled = False
        LBL_ConnectedPipe_Upstream.Text = "None"
        LBL_ConnectedPipe_Upstream.Enabled = False
        LBL_ConnectedPipe_Downstream.Text = "None"
        LBL_ConnectedPipe_Downstream.Enabled = False
    End Sub

    ''' <summary>
    ''' Flow type 0 gives a volumetric label and 1 a mass label. Pressure type 0 gives head, 1 gives
    ''' pressure, and -9999 uses the units string alone; any other type leaves that label unchanged.
    ''' Example: pressure type 1 with units psid gives "Delta Pressure (psid) vs. ".
    ''' </summary>
    Private Sub ShowPumpParamLabels(ByRef TargetFlowLabel As System.Windows.Forms.Label, ByRef TargetPressureLabel As System.Windows.Forms.Label, _
      ByRef SetFlowType As Integer, ByRef SetFlowUnits As String, ByRef SetPrssureType As Integer, ByRef SetPressureUnits As String)
        Select Case SetFlowType
            Case 0
                TargetFlowLabel.Text = "Volumetric Flow Rate" & " (" & SetFlowUnits & ")"
            Case 1
                TargetFlowLabel.Text = "Mass Flow Rate" & " (" & SetFlowUnits & ")"
        End Select

        Select Case SetPrssureType
            Case 0
                TargetPressureLabel.Text = "Delta Head" & " (" & SetPressureUnits & ")" & " vs. "
            Case 1
                TargetPressureLabel.Text = "Delta Pressure" & " (" & SetPressureUnits & ")" & " vs. "
            Case -9999
                TargetPressureLabel.Text = SetPressureUnits & " vs. "
        End Select
    End Sub

    ''' <summary>
    ''' Sending F2 twice toggles highlighting and then restores it, which refreshes it for the
    ''' current data; skipped while loading.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If LoadFlag Then Exit Sub
        'Resets highlighting for this form

        PumpForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        PumpForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub

    ''' <summary>
    ''' Copies the form controls into FormJctObj. Empty inputs generally become "None" for units and
    ''' 0 or -1 for values. The order matters: pump fields first, then transient data, then raw data
    ''' commits, then the custom data check (which needs the final values), then design alerts.
    ''' </summary>
    Private Sub Transfer_Pump_Data()


        Dim HadEffDataFlag As Boolean
        Dim Tstr As String
        Dim DS As datasourceEnum = Nothing
        Dim i As Integer, j As Integer
        Dim NewScenData As String
        Dim AlertListItem As AFTListItem

        ' In EXE_Mode a failing conversion skips that assignment, so the field keeps its earlier
        ' value.
        If EXE_Mode Then On Error Resume Next

        XferCommonJctData(Me)

        With FormJctObj.JPump
            .IntegralCheckValve = IsCheckBoxChecked(CHK_CheckValve)
            .PumpType = GetOption(FRM_Type, -1)
            ' Type 0 (rotodynamic) stores speed or control settings and clears design point data.
            ' Types 1 to 5 clear the control fields, set Speed to -1 and CurrentConfig to 0, and
            ' store the design point and nominal efficiency instead.
            Select Case .PumpType
                Case 0 'Rotodynamic
                    'Control
                    Select Case (GetOption(FRM_Speed, -1))
                        Case 0 'Constant
                            If Len(TXT_Speed.Text) > 0 Then
                                ' Speed is entered in percent and stored as a fraction, so 85
                                ' becomes 0.85. A blank box means full speed, 1.0.
                                .Speed = CDouble(TXT_Speed.Text, False, False) / 100#
                            Else
                                .Speed = 1.0#
                            End If
                            ' Minimum speed is stored only when EnableBrownGarnerelFeatures is set
                            ' and text is present, also as a fraction; otherwise it is -1.
                            If EnableBrownGarnerelFeatures And Len(TXT_MinSpeed.Text) > 0 Then
                                .MinPumpSpeed = CDouble(TXT_MinSpeed.Text, False, False) / 100#
                            Else
                                .MinPumpSpeed = -1 'Not Specified
                            End If
                            .ControlValue = 0
                            .ControlUnits = "None"
                            .ControlType = 0
                        Case 1 'Control

                            .Speed = 1 'Temp assignment
                            .MinPumpSpeed = -1 'Not Specified
                            .ControlPressureStagnation = GetOption(FRM_StagnationControl, -1)
                            If Len(TXT_ControlSetpoint.Text) > 0 Then
                                .ControlValue = CSingle(TXT_ControlSetpoint.Text, False, False)
                                .ControlUnits = CMB_ControlSetpointUnits.Text
                                ' The setpoint's slurry flow type is stored only in settling
                                ' slurry mode; in other modes the earlier value stays.
                                If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                                    .SlurryFlowType = CMB_ControlFlowTypeSlurry.SelectedIndex
                                End If

                            Else
                                .ControlValue = 0
                                .ControlUnits = "None"
                            End If
                            .ControlType = GetOption(FRM_Control, -1)
                    End Select
                    If EnableBrownGarnerelFeatures Then
                        ' The "(none)" combo entry is stored as "None".
                        If CMB_PipingGroup.AFTListSelectedNameText = "(none)" Then
                            .PipingGroup = "None"
                        Else
                            .PipingGroup = CMB_PipingGroup.AFTListSelectedNameText
                        End If
                    Else
                        .PipingGroup = "None"
                    End If

                    .ControlIfExceeded = GetOption(FRM_ControlExceed, -1)
                    .DesignFlowHeadUnits = "None"
                    .DesignFlowHead = 0
                    .NominalEfficiencyUnits = "None"
                    ' Each configuration gets UpdateBEP with the same fixed arguments, since
                    ' rotodynamic pumps use no design point here.
                    For i = 1 To .NumConfigs
                        .UpdateBEP(i, 0, -1, 0)
                    Next i


                ' Same as the branch for types 3 to 5, except that in settling slurry mode the
                ' design point's slurry flow type is also stored.
                Case 1, 2 'Axial Flow or Mixed Flow
                    .ControlType = 0
                    .ControlValue = 0
                    .ControlUnits = "None"
                    .Speed = -1
                    .CurrentConfig = 0
                    If Len(TXT_AssignedFlowPressure.Text) > 0 Then
                        .DesignFlowHeadUnits = CMB_FlowPressureUnits.Text
                        .DesignFlowHead = CSingle(TXT_AssignedFlowPressure.Text, False, False)
                        If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                            .SlurryFlowType = CMB_FlowTypeSlurry.SelectedIndex
                        End If

                    Else

                        .DesignFlowHeadUnits = "None"
                        .DesignFlowHead = 0
                    End If
                    If Len(TXT_NominalEfficiency.Text) > 0 Then
                        .NominalEfficiencyUnits = CMB_NominalEfficiencyUnits.Text
                        .NominalEfficiency = CSingle(TXT_NominalEfficiency.Text, False, False)
                    Else
                        .NominalEfficiencyUnits = "None"
                        .NominalEfficiency = 0.0
                    End If

                Case 3, 4, 5 'Centrifugal, Hydraulic, Liquid ring
                    .ControlType = 0
                    .ControlValue = 0
                    .ControlUnits = "None"
                    .Speed = -1
                    .CurrentConfig = 0
                    If Len(TXT_AssignedFlowPressure.Text) > 0 Then
                        .DesignFlowHeadUnits = CMB_FlowPressureUnits.Text
                        .DesignFlowHead = CSingle(TXT_AssignedFlowPressure.Text, False, False)
                    Else
                        .DesignFlowHeadUnits = "None"
                        .DesignFlowHead = 0
                    End If
                    If Len(TXT_NominalEfficiency.Text) > 0 Then
                        .NominalEfficiencyUnits = CMB_NominalEfficiencyUnits.Text
                        .NominalEfficiency = CSingle(TXT_NominalEfficiency.Text, False, False)
                    Else
                        .NominalEfficiencyUnits = "None"
                        .NominalEfficiency = 0.0
                    End If

            End Select

            ' Methods 1 and 2 read the impeller and efficiency derating inputs, and percent fines
            ' is read only for method 1. Method 3 reads user head, flow and efficiency factors,
            ' each -1 when blank, and method 0 sets all three to -1. The efficiency derating value
            ' changes only when its type is 1 and text is present.
            .SlurryDerateMethod = GetOption(FRM_DeratingMethod, -1)
            Select Case FormJctObj.JPump.SlurryDerateMethod
                Case 1, 2
                    .SlurryDerateImpellerLink = GetOption(FRM_DeratingData, -1)
                    If Len(TXT_DerateImpellerSize.Text) > 0 Then
                        .SlurryDerateImpellerSize = CSingle(TXT_DerateImpellerSize.Text, False, False)
                        .SlurryDerateImpellerSizeUnits = CMB_DerateImpellerSizeUnits.Text
                    Else
                        .SlurryDerateImpellerSize = 0
                        .SlurryDerateImpellerSizeUnits = "None"
                    End If
                    .SlurryEffDeratingType = GetOption(FRM_EffDerating, -1)
                    If .SlurryEffDeratingType = 1 And Len(TXT_EffDerating.Text) > 0 Then
                        .SlurryEffDeratingValue = CSingle(TXT_EffDerating.Text, False, False)
                    End If

                    If .SlurryDerateMethod = 1 Then 'only with CLC
                        If Len(TXT_DeratePercentFines.Text) > 0 Then
                            .SlurryDeratePercentFines = CSingle(TXT_DeratePercentFines.Text, False, False)
                        Else
                            .SlurryDeratePercentFines = 0
                        End If
                    End If
                Case 3
                    .UserPumpCH = -1
                    .UserPumpCQ = -1
                    .UserPumpCE = -1
                    If Len(TXT_UserHeadDerating.Text) > 0 Then .UserPumpCH = CSingle(TXT_UserHeadDerating.Text, False, False)
                    If Len(TXT_UserFlowDerating.Text) > 0 Then .UserPumpCQ = CSingle(TXT_UserFlowDerating.Text, False, False)
                    If Len(TXT_UserEffDerating.Text) > 0 Then .UserPumpCE = CSingle(TXT_UserEffDerating.Text, False, False)

                Case 0
                    .UserPumpCH = -1
                    .UserPumpCQ = -1
                    .UserPumpCE = -1
            End Select

            ' Thermal fields are reset before the option is read. The polytropic constant ends as
            ' 0 for adiabatic and is otherwise parsed from its text box.
            .ThermalEffType = 0
            .ThermalPercentage = 0
            .ThermalPercentageUnits = "Percent"
            .ThermalEffType = GetOption(FRM_CompressionThermodynamics, -1)

            If .ThermalEffType = 1 Then .PolytropicConstant = CSingle(TXT_PolytropicConstant.Text, False, False)
            If OPT_Thermal_Adiabatic.Checked Then
                .PolytropicConstant = 0
            Else
                .PolytropicConstant = CSingle(TXT_PolytropicConstant.Text, False, False)
            End If

            ' The stagnation option is stored as 0 and the other option as 1.
            If OPT_Stagnation_Stagnation.Checked Then
                .Stagnation = 0
            Else
                .Stagnation = 1
            End If

            .ViscosityCorrection = 0
            .MaxEfficiencyType = 0
            .MaxEfficiencyFlow = 0
            .MaxEfficiencyFlowUnits = "None"

            ' NumPumps is signed: 0 means unknown, a positive value is a known count, and a
            ' negative value marks the optimize option. Example: optimize with 4 in the combo
            ' stores -4.
            Select Case GetOption(FRM_NumParallelPumps, -1)
                Case 0 'unknown
                    .NumPumps = 0
                Case 1 'known number
                    .NumPumps = CInteger(CMB_NumPumps.Text, False)
                Case 2 'optimize number
                    .NumPumps = -CInteger(CMB_NumPumps.Text, False)
            End Select

            ' Both efficiency tables are cleared and rebuilt from the grid, starting at row 1
            ' after the header. Columns 1 and 2 form a motor pair and columns 3 and 4 a VFD pair.
            ' Each pair is added only when both of its cells are numeric, so a half-filled pair
            ' adds nothing.
            .ClearAllMotorAndVFDEffData(False)
            HadEffDataFlag = False
            With GRD_EfficiencyData
                For j = 1 To .Rows - 1
                    If IsNumeric(.TextMatrix(j, 1)) And IsNumeric(.TextMatrix(j, 2)) Then
                        FormJctObj.JPump.AddMotorEff(CSingle(.TextMatrix(j, 1), False, False), CSingle(.TextMatrix(j, 2), False, False))
                        HadEffDataFlag = True
                    End If

                    If IsNumeric(.TextMatrix(j, 3)) And IsNumeric(.TextMatrix(j, 4)) Then
                        FormJctObj.JPump.AddVFDEff(CSingle(.TextMatrix(j, 3), False, False), CSingle(.TextMatrix(j, 4), False, False))
                        HadEffDataFlag = True
                    End If

                Next j
            End With

            Call TransferOptimizationData()

            ' If no pair was added, both curves get "None" for their X and Y units instead of the
            ' selected power units and percent.
            If HadEffDataFlag Then
                .MotorEfficiency.XUnits = CMB_EffPowerUnits.Text
                .VFDEfficiency.XUnits = CMB_EffPowerUnits.Text
                .MotorEfficiency.YUnits(1) = "Percent"
                .VFDEfficiency.YUnits(1) = "Percent"
            Else
                .MotorEfficiency.XUnits = "None"
                .VFDEfficiency.XUnits = "None"
                .MotorEfficiency.YUnits(1) = "None"
                .VFDEfficiency.YUnits(1) = "None"
            End If

        End With

        ' Transient data is transferred after all the steady pump fields above.
        Call TransferTransientData()

        'Raw data save
        For i = 1 To NumTempRawData
            If mvarTempRawDataObj(i) IsNot Nothing Then
                If mvarTempRawDataOverwrite(i) > 0 Then
                    SetRawData(mvarTempRawDataObj(i), mvarTempRawDataOverwrite(i))
                    If mvarRawDataConfigIndex(i) > 0 Then
                        With FormJctObj.JPump.PumpConfig(mvarRawDataConfigIndex(i))

                            'Catch if removing the name from the last scenario
                            If mvarTempRawDataOverwrite(i) = 3 Then
                                RawDataManager.UpdateDataForAllReferences(FormJctObj, 1, .RawDataFileName, _
                                        mvarTempRawDataObj(i).RefKey, 7)
                            End If

                            .RawDataFileName = mvarTempRawDataObj(i).RefKey
                        End With
                        FormJctObj.CustomName = "None"
                    End If
                ElseIf mvarTempRawDataOverwrite(i) = 0 And mvarTempRawDataObj(i).TempObjIndex > 0 Then
                    'This is a raw data object that has been modified in another form.
                    'Only want to do something if no scenarios reference the raw data name.
                    'If scenarios have a reference at this point, then the name is forcibly unlinked
                    If RawDataManager(mvarTempRawDataObj(i).TempObjIndex).NumRefObjects = 0 Then
                        FormJctObj.JPump.PumpConfig(mvarRawDataConfigIndex(i)).RawDataFileName = mvarTempRawDataObj(i).RefKey
                        mvarTempRawDataOverwrite(i) = 1
                    End If
                ElseIf mvarTempRawDataOverwrite(i) = 0 And EmptyString(mvarTempRawDataObj(i).RefKey) Then
                    mvarTempRawDataOverwrite(i) = 1
                    SetRawData(mvarTempRawDataObj(i), mvarTempRawDataOverwrite(i))
                    FormJctObj.JPump.PumpConfig(mvarRawDataConfigIndex(i)).RawDataFileName = mvarTempRawDataObj(i).RefKey
                End If
            End If
        Next i

        'Handle custom data here after all data has been set
        If EmptyString(FormJctObj.CustomName) = False Then
            Tstr = FormJctObj.JPump.BuildJctTypeData(True)
            NewScenData = FormJctObj.JPump.BuildJctTypeScenarioData(3, 2, Tstr, 0, 2, OriginalCustomData, 0, 0, DS, "", -1, 0, 0, 0)
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then NewScenData = FormJctObj.JPump.RemoveNonCustomData(NewScenData)
            If AreAllFieldsNull(NewScenData, 1) = False Then
                FormJctObj.CustomName = "None"
            End If
        End If

        With FormJctObj
            'UPGRADE_WARNING: Couldn't resolve default property of object AlertListItem.Value. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            .ClearAllDesignAlerts()
            ' Design alerts are rebuilt from the checked items only, so unchecked alerts are
            ' dropped.
            For Each AlertListItem In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(AlertListItem.Value, 2, objtypesEnum.objtypeJct)
            Next
        End With

    End Sub

#End Region

End Class
