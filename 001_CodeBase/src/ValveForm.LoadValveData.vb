' Copies a valve junction's stored data from FormJctObj.JValve into this form's controls when the
' form opens. It clears the grids, then fills the name, exit-valve, loss-model, loss-multiplier,
' open-percent and transient-table controls, the event controls, constraints, cost and design
' alerts. It then loads the common junction data and refreshes the tab indicators. The load is not
' read-only: some steps write back to the model, such as switching a handbook valve to the user
' source or clamping negative transient flags to zero. Several event handlers are called directly
' so that dependent controls update just as they would after user input.
Option Compare Text

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports DevExpress.XtraCharts
Imports DevExpress.XtraBars

Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements iCommonJunctionForm
    Implements iSpecWinCurveData
    Implements iCommonJunctionTransientform
    Implements iSpecWinOptimization


#Region "Loading Form"

    Private Sub Load_ValveData()
        ' In EXE_Mode any failing step is skipped and loading continues, so the form can open with
        ' some controls left blank; in other modes the first error stops the load.
        If EXE_Mode Then On Error Resume Next

        Dim ElementIndex, JunctionIndex, I As Integer
        Dim ListBoxIndex As Integer
        Dim Single_Temp As Single 'used for XT multiple table look ups
        Dim Bol_Temp As Boolean

        ' Clearing with ClearFlags.Content empties the cells but keeps the grid layout, so rows
        ' from a previously shown junction cannot leak into this one.
        GRD_TransientData_FirstTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        GRD_TransientData_SecondTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        GRD_PctOpen.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

        'Load Junction Name
        SetupJctName(Me)
        'Check for Named EXIT Valve and set Source option to User if yes
        Me.OriginalCustomData = ""
        ' A junction with a custom name is forced onto the user loss source. OriginalCustomData
        ' holds the BuildJctTypeData(True) snapshot taken at load, and stays empty when there is
        ' no custom name.
        If Not EmptyString(FormJctObj.CustomName) Then
            OPT_ValveSource_User.Checked = True
            CustomValveSetup()
            Me.OriginalCustomData = FormJctObj.JValve.BuildJctTypeData(True)
        End If
        'Valve is an Enanced Exit (Only Dynamic Assembly)
        With FormJctObj.JValve
            'Load Exit Valve Checkbox
            If .ExitType = -1 Then CHK_ExitValve.CheckState = System.Windows.Forms.CheckState.Checked Else CHK_ExitValve.CheckState = System.Windows.Forms.CheckState.Unchecked
            ' Calling the click handler directly applies whatever dependent layout the exit
            ' checkbox drives, before the exit fields below are filled.
            CHK_ExitValve_Click(CHK_ExitValve, New System.EventArgs())
            'Load Pipe Labels
            If CurrentJctIndex > 0 Then SetConnectedPipeLabels()

            'Load DATA CONTROLS
            TXT_Loss.Text = ""
            ' Every loss and exit field is blanked first, so a field that no branch below fills
            ' stays empty rather than keeping a stale value.
            TXT_Loss2.Text = ""
            TXT_Loss3.Text = ""
            TXT_PctOpen.Text = ""
            TXT_RestrictedArea.Text = ""
            TXT_xt.Text = ""
            TXT_FD.Text = ""
            TXT_FL.Text = ""
            TXT_ID.Text = ""
            CMB_GenericValves.SelectedIndex = -1
            TXT_BackPressure.Text = ""
            TXT_BackTemperature.Text = ""
            If .ExitType = -1 Then    'Valve is an Enanced Exit
                ' The back pressure text is loaded only when the stored units are found in the
                ' units combo; otherwise the field stays blank, so a number is never shown against
                ' the wrong unit.
                If Change_ComboBox_ListIndex(CMB_BackPressureUnits, .BackPressureUnits, False, False, False) Then
                    TXT_BackPressure.Text = ToSTR(.BackPressure)
                End If

                'Only load heat transfer term if switch is on
                If Not IsHeatTransferModeled() Then
                    ' With heat transfer off, the back temperature controls are disabled and the
                    ' stored temperature is not shown, although it remains in the model.
                    TXT_BackTemperature.Enabled = False
                    CMB_BackTemperatureUnits.Enabled = False
                    LBL_BackTemperature.Enabled = False
                Else
                    If Change_ComboBox_ListIndex(CMB_BackTemperatureUnits, .BackTemperatureUnits, False, False, False) Then
                        TXT_BackTemperature.Text = ToSTR(.BackTemperature)
                    End If
                End If
            End If 'Valve is an Enanced Exit

            'load valve loss type option group
            ClearOptions(FRM_LossModel)
            ' ClearOptions runs first so exactly one source option ends up checked. This Select
            ' also overrides the user option set earlier for named valves if ValveSource says
            ' otherwise.
            Select Case .ValveSource
                Case valveSourceEnum.valveSourceHandbook
                    OPT_ValveSource_Handbook.Checked = True
                Case valveSourceEnum.valveSourceUser
                    OPT_ValveSource_User.Checked = True
                Case valveSourceEnum.valveSourceDarby3K
                    OPT_ValveSource_Darby3K.Checked = True
                Case valveSourceEnum.valveSourceEquivLength
                    OPT_ValveSource_EquivLength.Checked = True
            End Select

            ' This second pass over ValveSource loads the data fields for the chosen source, now
            ' that its option button is set.
            Select Case .ValveSource
                Case valveSourceEnum.valveSourceHandbook
                    ' If AddLossIndex is not found, a positive user loss converts the valve to a
                    ' user K-constant valve in the model itself. For example, an unknown index
                    ' with LossValueUser 2.5 shows the K option and "2.5". Otherwise, with
                    ' LossValueUser at 0 or less, the first list entry is chosen if the list has
                    ' any.
                    CMB_GenericValves.SelectedIndex = CMB_GenericValves.AFTListGetIndex(.AddLossIndex)
                    If CMB_GenericValves.SelectedIndex < 0 Then
                        If .LossValueUser > 0 Then
                            'Change the valve source to user and populate the user source data
                            .ValveSource = valveSourceEnum.valveSourceUser
                            OPT_ValveSource_User.Checked = True
                            .LossType = 1
                            OPT_Loss_KConstant.Checked = True
                            TXT_Loss.Text = ToSTR(.LossValueUser)
                        ElseIf CMB_GenericValves.AFTList.Count > 0 Then
                            CMB_GenericValves.SelectedIndex = 0
                        End If
                    End If
                Case valveSourceEnum.valveSourceUser
                    ' LossType codes 0, 2 and 6 all check the Cv option, 7 checks Kv, 1 checks K
                    ' and 3 checks the resistance curve. Any other code leaves these options as
                    ' they were.
                    Select Case .LossType
                        Case 0
                            OPT_Loss_CvConstant.Checked = True
                        Case 7
                            OPT_Loss_KvConstant.Checked = True
                        Case 1
                            OPT_Loss_KConstant.Checked = True
                        Case 2
                            OPT_Loss_CvConstant.Checked = True
                        Case 3
                            OPT_Loss_ResistanceCurve.Checked = True
                        Case 6
                            OPT_Loss_CvConstant.Checked = True
                    End Select
                    Select Case .LossType
                        Case 0, 7
                            'User Cv table or K (& fixed or open pct table set below)
                            If .SpecialLossType > 0 Then  'need to keep this since old jcts have specialloss=1 and newly migrated from JIO
                            ElseIf .LossValueUser > 0 Then
                                TXT_Loss.Text = ToSTR(.LossValueUser)
                            End If
                            ' CvKvFromTable of 0 means a fixed loss. Any other value means the
                            ' loss is read from the open-percent table at the stored PctOpen.
                            If .CvKvFromTable = 0 Then
                                OPT_FixedLoss.Checked = True
                            Else
                                OPT_FromOpenPctTable.Checked = True
                                'load the loss with the percentage open values
                                If .PctOpen > 0 Then
                                    TXT_PctOpen.Text = ToSTR(.PctOpen)
                                    If Not EmptyString(TXT_PctOpen.Text) Then
                                        ' GetInterpolatedValue interpolates OpenPctInfo at the
                                        ' opening percentage. Y group 1 gives the loss shown in
                                        ' TXT_Loss, and group 3, two lines down, gives xT.
                                        Single_Temp = .OpenPctInfo.GetInterpolatedValue(CSingle(TXT_PctOpen.Text, False, False), 1, True, False, 0)
                                        TXT_Loss.Text = FormatStandard(Single_Temp, True)
                                        Single_Temp = .OpenPctInfo.GetInterpolatedValue(CSingle(TXT_PctOpen.Text, False, False), 3, True, False, 0)
                                        TXT_xt.Text = FormatStandard(Single_Temp, True)
                                        ' An interpolated xT is kept only in the range (0, 1]. For
                                        ' example, 0.72 is shown, while 0 or 1.3 blanks the field.
                                        If CSingle(TXT_xt.Text, False, False) <= 0 Or CSingle(TXT_xt.Text, False, False) > 1 Then
                                            TXT_xt.Text = ""
                                        End If
                                    End If
                                End If
                            End If 'If CvKvFromTable = 0 Then
                        Case 1  'Handbook K
                            ' A negative stored K shows as blank; zero is shown as a value.
                            If .LossValueUser >= 0 Then TXT_Loss.Text = ToSTR(.LossValueUser) Else TXT_Loss.Text = ""
                        Case 3  'Resistance Curve
                            ' Calling the CheckedChanged handler directly applies the
                            ' resistance-curve control setup, since setting Checked earlier may
                            ' not raise it when the option was already checked.
                            OPT_Loss_ResistanceCurve_CheckedChanged(OPT_Loss_ResistanceCurve, New System.EventArgs())
                    End Select 'LossType
                Case valveSourceEnum.valveSourceDarby3K
                    ' For this source the combo index comes from Darby3KLossType. Only type 11
                    ' loads the three user coefficients, and each one is shown only if it is not
                    ' negative.
                    CMB_AltLoss.SelectedIndex = CMB_AltLoss.AFTListGetIndex(.Darby3KLossType)
                    If .Darby3KLossType = 11 Then   'load user coefficients
                        If .LossValueUser >= 0 Then TXT_Loss.Text = ToSTR(.LossValueUser)
                        If .LossValueUser2 >= 0 Then TXT_Loss2.Text = ToSTR(.LossValueUser2)
                        If .LossValueUser3 >= 0 Then TXT_Loss3.Text = ToSTR(.LossValueUser3)
                    End If
                Case valveSourceEnum.valveSourceEquivLength
                    CMB_AltLoss.SelectedIndex = CMB_AltLoss.AFTListGetIndex(.EquivLengthLossType)
                    ' Equivalent-length type 3 loads two user values, each only if it is not
                    ' negative. Other types rely on the combo selection alone.
                    If .EquivLengthLossType = 3 Then
                        If .LossValueUser >= 0 Then TXT_Loss.Text = ToSTR(.LossValueUser)
                        If .LossValueUser2 >= 0 Then TXT_Loss2.Text = ToSTR(.LossValueUser2)
                    End If
            End Select 'ValveSource
            ' CHK_Special appears only when SpecialValveCurve is set. It is checked for a positive
            ' SpecialLossType and is never unchecked here.
            If SpecialValveCurve Then
                CHK_Special.Visible = True
                If .SpecialLossType > 0 Then CHK_Special.CheckState = System.Windows.Forms.CheckState.Checked
            End If

            'load User xT for cv curve
            If .LossType = 0 Or .LossType = 7 Then
                ' For Cv/Kv loss types, a positive XTUser overrides any xT interpolated above. FD
                ' and FL are shown only when positive, and ID only when its units exist and match
                ' an entry in the combo.
                If .XTUser > 0 Then TXT_xt.Text = ToSTR(.XTUser)
                If .FD > 0 Then TXT_FD.Text = ToSTR(.FD)
                If .FL > 0 Then TXT_FL.Text = ToSTR(.FL)
                If UnitsExist(.IDUnits) Then
                    If Change_ComboBox_ListIndex(CMB_IDUnits, .IDUnits, False, False, False) Then
                        TXT_ID.Text = ToSTR(.ID)
                    End If
                End If 'UnitsExist(.IDUnits
            Else
                ' All other loss types show the restricted area instead, with the same unit-match
                ' rule as ID.
                If UnitsExist(.RestrictedAreaUnits) Then
                    If Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits, False, False, False) Then
                        TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
                    End If
                End If 'UnitsExist(.RestrictedAreaUnits
            End If 'xT/AREA


            'Load Loss Multiplier grid data
            With FormJctObj.JValve.LossMultipliers
                For I = 1 To .NumDataPoints
                    GRD_LossMultiplier.set_TextMatrix(I, 1, ToSTR(.XValue(I)))
                    If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.set_TextMatrix(I, 2, ToSTR(.YValue(I, 1)))
                    Else
                        GRD_LossMultiplier.set_TextMatrix(I, 2, "")
                    End If
                    ' The even Y groups (2, 4, 6, 8) are written only when the table has more than
                    ' one Y group and the grid has enough columns; the odd groups are always
                    ' written.
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 3 Then
                        If .YValue(I, 2) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.set_TextMatrix(I, 3, ToSTR(.YValue(I, 2)))
                        Else
                            GRD_LossMultiplier.set_TextMatrix(I, 3, "")
                        End If
                    End If

                    If .YValue(I, 3) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.set_TextMatrix(I, 4, ToSTR(.YValue(I, 3)))
                    Else
                        GRD_LossMultiplier.set_TextMatrix(I, 4, "")
                    End If
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 5 Then
                        If .YValue(I, 4) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.set_TextMatrix(I, 5, ToSTR(.YValue(I, 4)))
                        Else
                            GRD_LossMultiplier.set_TextMatrix(I, 5, "")
                        End If
                    End If
                    If .YValue(I, 5) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.set_TextMatrix(I, 6, ToSTR(.YValue(I, 5)))
                    Else
                        GRD_LossMultiplier.set_TextMatrix(I, 6, "")
                    End If
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 7 Then
                        If .YValue(I, 6) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.set_TextMatrix(I, 7, ToSTR(.YValue(I, 6)))
                        Else
                            GRD_LossMultiplier.set_TextMatrix(I, 7, "")
                        End If
                    End If
                    If .YValue(I, 7) > GetSpecialOutputFlags(0, True) Then
                        GRD_LossMultiplier.set_TextMatrix(I, 8, ToSTR(.YValue(I, 7)))
                    Else
                        GRD_LossMultiplier.set_TextMatrix(I, 8, "")
                    End If
                    If .NumYGroups > 1 And GRD_LossMultiplier.Cols > 9 Then
                        If .YValue(I, 8) > GetSpecialOutputFlags(0, True) Then
                            GRD_LossMultiplier.set_TextMatrix(I, 9, ToSTR(.YValue(I, 8)))
                        Else
                            GRD_LossMultiplier.set_TextMatrix(I, 9, "")
                        End If
                    End If

                Next I
                'Load Multiplier Diameter type
                Bol_Temp = Change_ComboBox_ListIndex(CMB_MultiplierDiameterUnits, .XUnits, False, False, False)
            End With

            'Load Loss/xT Information Option Controls
            CMB_BaseAreaType.SelectedIndex = CMB_BaseAreaType.AFTListGetIndex(.BaseAreaType)
            ' A BaseAreaType of 2 or more uses a user base area. The area text is shown only if
            ' the units combo found the stored units, and ProcessPipeValve runs only when base
            ' area units exist.
            If .BaseAreaType >= 2 Then
                If UnitsExist(.BaseAreaUnits) Then   'load user base area, ignore if BaseArea set to default
                    CMB_UserBaseAreaUnits.SelectedIndex = Find_ComboBox_ListIndex(CMB_UserBaseAreaUnits, .BaseAreaUnits, False, False)
                    If CMB_UserBaseAreaUnits.SelectedIndex >= 0 Then
                        TXT_UserBaseArea.Text = ToSTR(.BaseAreaValue)
                    End If
                    ProcessPipeValve()
                End If
            End If
            'Load Grove Flexflo Information
            If .GroveFlexflowUsed Then
                ' When the flow-curve option is used, its checkbox and frame are made visible and
                ' checked. The units come from the second transient table, TransientData(1).
                CHK_GroveFlexFlo.Visible = True
                FRM_GroveFlexFlo.Visible = True
                CHK_GroveFlexFlo.CheckState = System.Windows.Forms.CheckState.Checked
                'Load Grove Flexflo units
                Bol_Temp = Change_ComboBox_ListIndex(CMB_GroveFlexFloUnits, .TransientData(1).XUnits, False, False, False)
            Else
                CHK_GroveFlexFlo.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If

            'Load Opening Percentage Information Option Controls
            TXT_PctOpen.Text = ""
            ' PctOpen is reloaded here because TXT_PctOpen was also set above in the Cv/Kv table
            ' branch; a value of zero or less leaves it blank.
            If .PctOpen > 0 Then TXT_PctOpen.Text = ToSTR(.PctOpen)
            With FormJctObj.JValve.OpenPctInfo
                ' The grid is sized to the table's point count before writing rows 1 to
                ' NumDataPoints. Columns 2 to 4 take Y groups 1 to 3, with the same
                ' blank-below-threshold rule as the multiplier grid.
                ResetMaxGridRowsOnDataLoad(GRD_PctOpen, .NumDataPoints, 1)
                For I = 1 To .NumDataPoints
                    GRD_PctOpen.set_TextMatrix(I, 1, ToSTR(.XValue(I)))
                    If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then
                        GRD_PctOpen.set_TextMatrix(I, 2, ToSTR(.YValue(I, 1)))
                    Else
                        GRD_PctOpen.set_TextMatrix(I, 2, "")
                    End If
                    If .YValue(I, 2) > GetSpecialOutputFlags(0, True) Then
                        GRD_PctOpen.set_TextMatrix(I, 3, ToSTR(.YValue(I, 2)))
                    Else
                        GRD_PctOpen.set_TextMatrix(I, 3, "")
                    End If
                    If .YValue(I, 3) > GetSpecialOutputFlags(0, True) Then
                        GRD_PctOpen.set_TextMatrix(I, 4, ToSTR(.YValue(I, 3)))
                    Else
                        GRD_PctOpen.set_TextMatrix(I, 4, "")
                    End If
                Next I
                'Load pct open table's flow areaunits
                Bol_Temp = Change_ComboBox_ListIndex(CMB_FlowAreaUnits, .YUnits(2), False, False, False)
            End With
            'Update Loss/Resistance textbox with any OpenPct table info
            TXT_PctOpen_Leave(TXT_PctOpen, New System.EventArgs())

            'Load Transient Data Grids
            'Determine how many grid rows are required
            Call LoadTransientGridHeaders()
            ' Transient element 0 fills the first grid and element 1 fills the second, each sized
            ' to its own point count first.
            For ElementIndex = 0 To 1
                With .TransientData(ElementIndex)
                    Select Case ElementIndex
                        Case 0
                            ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, .NumDataPoints, 1)
                            For I = 1 To .NumDataPoints
                                ' X values are shown in the preferred units for quantity 24. When
                                ' the stored units differ, each value is multiplied by the
                                ' conversion factor; for example, a stored 2 with a factor of 60
                                ' shows as 120.
                                If ParameterData.PreferredUnits(24) = .XUnits Then
                                    GRD_TransientData_FirstTransient.set_TextMatrix(I, 1, ToSTR(.XValue(I)))
                                Else
                                    GRD_TransientData_FirstTransient.set_TextMatrix(I, 1, FormatStandard(.XValue(I) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24)), True))
                                End If
                                ' Y values at or below the special-output threshold show as blank,
                                ' as in the other grids.
                                If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_TransientData_FirstTransient.set_TextMatrix(I, 2, ToSTR(.YValue(I, 1)))
                                Else
                                    GRD_TransientData_FirstTransient.set_TextMatrix(I, 2, "")
                                End If
                            Next I
                        Case 1
                            ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, .NumDataPoints, 1)
                            For I = 1 To .NumDataPoints
                                If ParameterData.PreferredUnits(24) = .XUnits Then
                                    GRD_TransientData_SecondTransient.set_TextMatrix(I, 1, ToSTR(.XValue(I)))
                                Else
                                    GRD_TransientData_SecondTransient.set_TextMatrix(I, 1, FormatStandard(.XValue(I) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24)), True))
                                End If
                                If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_TransientData_SecondTransient.set_TextMatrix(I, 2, ToSTR(.YValue(I, 1)))
                                Else
                                    GRD_TransientData_SecondTransient.set_TextMatrix(I, 2, "")
                                End If
                            Next I
                    End Select
                End With

                Select Case ElementIndex
                    Case 0
                        ' The inner With has ended by this point, so RepeatTransient is read from
                        ' the valve itself and indexed by element.
                        SetCheckBox(CHK_RepeatTransient_FirstTransient, .RepeatTransient(ElementIndex))
                    Case 1
                        SetCheckBox(CHK_RepeatTransient_SecondTransient, .RepeatTransient(ElementIndex))
                End Select
            Next ElementIndex

            'Load Transient Flags
            If .PctDependentValues < 0 Then .PctDependentValues = 0
            ' Negative transient flags are clamped to zero in the model, so the option groups
            ' below fall back to their first choice. A value outside the handled cases leaves the
            ' cleared group unchecked.
            If .TransientSpecialCondition < 0 Then .TransientSpecialCondition = 0
            If .AbsoluteTime < 0 Then .AbsoluteTime = 0

            ClearOptions(FRM_TransientData)
            ClearOptions(FRM_ApplyTransient)
            ClearOptions(FRM_Event)

            ' PctDependentValues 0 selects absolute transient data and 1 selects relative data.
            Select Case .PctDependentValues
                Case 0
                    OPT_AbsoluteTransient_Absolute.Checked = True
                Case 1
                    OPT_AbsoluteTransient_Relative.Checked = True
            End Select 'PctDependentValues

            ' AbsoluteTime 0 is time-based, 1 is a single event, 2 is dual cyclic and 3 is dual
            ' sequential. This value also decides how many event rows are loaded below.
            Select Case .AbsoluteTime
                Case 0
                    OPT_StartTransient_Time.Checked = True
                Case 1
                    OPT_StartTransient_Single.Checked = True
                Case 2
                    OPT_StartTransient_DualCyclic.Checked = True
                Case 3
                    OPT_StartTransient_DualSequential.Checked = True
            End Select 'AbsoluteTime

            'load event 1
            For I = 0 To 1
                Select Case I
                    Case 0
                        ' The first event is loaded when AbsoluteTime is at least 1 and the second
                        ' when it is at least 2. For example, AbsoluteTime 1 fills only the first
                        ' event's controls.
                        If .AbsoluteTime >= 1 Then
                            LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                            ' A negative EventParameter leaves the event unset. Each combo is
                            ' changed only when its stored value is found, so unmatched values
                            ' keep whatever LoadEventsinCombo or earlier state left.
                            If .EventParameter(I) >= 0 Then
                                ListBoxIndex = CMB_EventParameter_FirstEvent.AFTListGetIndex(.EventParameter(I))
                                If ListBoxIndex >= 0 Then CMB_EventParameter_FirstEvent.SelectedIndex = ListBoxIndex
                                ListBoxIndex = CMB_EventOperator_FirstEvent.AFTListGetIndex(.EventOperator(I))
                                If ListBoxIndex >= 0 Then CMB_EventOperator_FirstEvent.SelectedIndex = ListBoxIndex
                                ' The event value text is shown only when its units are found,
                                ' just as for the exit back pressure.
                                If Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, .EventValueUnits(I), False, False, False) Then
                                    TXT_EventValue_FirstEvent.Text = ToSTR(.EventValue(I))
                                End If
                                ListBoxIndex = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(.EventFirstLocation(I))
                                If ListBoxIndex >= 0 Then CMB_EventFirstLocation_FirstEvent.SelectedIndex = ListBoxIndex
                                ListBoxIndex = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(.EventFirstObject(I))
                                If ListBoxIndex >= 0 Then CMB_EventFirstObject_FirstEvent.SelectedIndex = ListBoxIndex
                                ListBoxIndex = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(.EventSecondLocation(I))
                                If ListBoxIndex >= 0 Then CMB_EventSecondLocation_FirstEvent.SelectedIndex = ListBoxIndex
                                ListBoxIndex = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(.EventSecondObject(I))
                                If ListBoxIndex >= 0 Then CMB_EventSecondObject_FirstEvent.SelectedIndex = ListBoxIndex
                            End If 'EventParameter
                        End If 'AbsoluteTime >
                    Case 1
                        If .AbsoluteTime >= 2 Then
                            LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                            If .EventParameter(I) >= 0 Then
                                ListBoxIndex = CMB_EventParameter_SecondEvent.AFTListGetIndex(.EventParameter(I))
                                If ListBoxIndex >= 0 Then CMB_EventParameter_SecondEvent.SelectedIndex = ListBoxIndex
                                ListBoxIndex = CMB_EventOperator_SecondEvent.AFTListGetIndex(.EventOperator(I))
                                If ListBoxIndex >= 0 Then CMB_EventOperator_SecondEvent.SelectedIndex = ListBoxIndex
                                If Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, .EventValueUnits(I), False, False, False) Then
                                    TXT_EventValue_SecondEvent.Text = ToSTR(.EventValue(I))
                                End If
                                ListBoxIndex = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(.EventFirstLocation(I))
                                If ListBoxIndex >= 0 Then CMB_EventFirstLocation_SecondEvent.SelectedIndex = ListBoxIndex
                                ListBoxIndex = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(.EventFirstObject(I))
                                If ListBoxIndex >= 0 Then CMB_EventFirstObject_SecondEvent.SelectedIndex = ListBoxIndex
                                ListBoxIndex = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(.EventSecondLocation(I))
                                If ListBoxIndex >= 0 Then CMB_EventSecondLocation_SecondEvent.SelectedIndex = ListBoxIndex
                                ListBoxIndex = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(.EventSecondObject(I))
                                If ListBoxIndex >= 0 Then CMB_EventSecondObject_SecondEvent.SelectedIndex = ListBoxIndex
                            End If 'EventParameter
                        End If 'AbsoluteTime >
                End Select 'I
            Next I

            'add contraints to the list and check
            If IsAutomatedSizingUsedAny() Then
                ' The constraint list is rebuilt for this junction type, and each stored
                ' constraint name is checked if it matches an entry; names with no match are
                ' skipped without notice.
                Optimization.JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
                For I = 1 To .NumConstraints
                    ListBoxIndex = Find_ListBox_ListIndex(LST_Constraints, .ConstraintName(I), False, False)
                    If ListBoxIndex >= 0 Then
                        LST_Constraints.SetItemChecked(ListBoxIndex, True)
                    End If
                Next I
                ' The select-all, none and invert buttons are enabled only when the list has
                ' entries.
                BTN_SelectConstraint_All.Enabled = (LST_Constraints.AFTList.Count > 0)
                BTN_SelectConstraint_None.Enabled = (LST_Constraints.AFTList.Count > 0)
                BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.AFTList.Count > 0)
            End If

            'Load cost
            ClearOptions(FRM_Sizing)
            ' OptimizeFlag 3 falls back to cost-report-only when automated sizing is not used
            ' anywhere. Flag values other than 0, 2 and 3 leave the cost options unchecked.
            Select Case .OptimizeFlag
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
            'Load cost information
            FillJctCostInfo(LST_CostsInfo, Me.FormJctObj)

        End With 'Jct.JValve

        'load design alerts
        With FormJctObj
            ' SaveDAIDs keeps the design alert set IDs present at load, filled from index 1 so
            ' that element 0 goes unused.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)       '6/15/07-bug when closing ValveData form
            For I = 1 To .NumDesignAlerts
                SaveDAIDs(I) = .DesignAlertSetID(I)
            Next I
            ' After the checked list is filled, only alerts with DesignAlertVersion of 2 or more
            ' are checked. Lower versions stay in SaveDAIDs but show unchecked.
            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 23, True)
            For I = 1 To .NumDesignAlerts
                If .DesignAlertVersion(I) >= 2 Then
                    JunctionIndex = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(I))
                    If JunctionIndex >= 0 Then
                        LST_DesignAlerts.SetItemChecked(JunctionIndex, True)
                    End If
                End If
            Next I
        End With

        ' The common junction data loads after the valve-specific controls and may adjust them.
        LoadCommonJctData(Me)
        RawDataFileName = FormJctObj.RawDataFileName

        ' The tab checks run last so that their markers reflect the fully loaded controls.
        Call CheckTransientOnTab()
        Call CheckOptionalDataOnTab()
        Call CheckDesignAlertsOnTab()

    End Sub

#End Region

End Class 'ValveForm
