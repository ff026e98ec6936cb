' Keeps the relief valve form's controls consistent with the option buttons and checkboxes the
' user has chosen. A single routine reads valve type, remote sensing, constant backpressure,
' pressure-control type and the opening and closing modes. It then relabels the three setpoint
' fields, optionally reloads their unit lists, enables or disables fields and containers, and
' forces a valid loss-model choice. It also shows the matching transient tabs and picks an
' illustration image. It finishes by re-running the profile list's selection handler and, when
' highlighting is on, calling ToggleHighlightTwice, so both see the final control state.
#Region " Imports "

Imports C1.Win.C1FlexGrid
Imports EGIS.ShapeFileLib

#End Region

Partial Friend Class ReliefValveForm
    Inherits System.Windows.Forms.Form

#Region " REGION: CONTROLS: Configure Controls "

    ''' <summary>
    ''' Runs top to bottom, and later assignments win over earlier ones. The rate-limit section
    ''' enables FRM_RateLimits, and then the opening-limit lines override individual controls inside
    ''' it. Pass LoadUnits = True only when the unit type of the setpoints has changed. Reloading
    ''' the combo lists replaces the units the user had selected, so a plain refresh should leave it
    ''' False.
    ''' </summary>
    Private Sub ConfigureReliefValveControls(Optional ByVal LoadUnits As Boolean = False)

        ' An internal valve disables the exit-pressure container. Any other valve type re-enables
        ' it, with different second and third flags passed to EnableControlsInContainer.
        If OPT_ValveType_Internal.Checked = True Then
            CommonControls.EnableControlsInContainer(Me, FRM_ExitPressure, False, False, True)
        Else
            CommonControls.EnableControlsInContainer(Me, FRM_ExitPressure, True, False, False)
        End If

        ' Only the unchecked case is handled here. When remote sensing is checked, this routine
        ' leaves FRM_RemoteSensing in whatever state it already had.
        If CHK_RemoteSensing.Checked = False Then CommonControls.EnableControlsInContainer(Me, FRM_RemoteSensing, False, False, True)

        ' With constant backpressure the labels carry no suffix. Otherwise they are tagged "(dH)"
        ' for head control or "(dP)" for pressure control, so the user sees whether a value is a
        ' head or a pressure difference.
        If CHK_ConstantBackpressure.Checked = True Then
            LBL_PressureControl.Text = "Set Pressure:"
            LBL_OverPressure.Text = "Overpressure:"
            LBL_BlowdownPressure.Text = "Blowdown Pressure:"

            'Must change the user units AND default units since the unit type has changed
            If LoadUnits = True Then
                ' GetOption returns the position of the checked option in FRM_ValveSetpoints, with
                ' -1 passed as the fallback. Only 0 (length) and 1 (pressure) match a Case. Any
                ' other result leaves all three unit combos as they were.
                Select Case CommonControls.GetOption(FRM_ValveSetpoints, -1)
                    Case 0 'If measured in reference to internal diameter, change default units to length units
                        UNITS.Load_Length_Units(CMB_PressureUnits)
                        UNITS.Load_Length_Units(CMB_OverpressureUnits)
                        UNITS.Load_Length_Units(CMB_BlowdownPressureUnits)
                    ' Under constant backpressure the setpoints are absolute, so ordinary pressure
                    ' units are loaded. The non-constant branch below loads differential units
                    ' instead, while both branches load the same length units for option 0.
                    Case 1 'Other option is pressure, so change default units to must be a pressure unit
                        UNITS.Load_Pressure_Units(CMB_PressureUnits)
                        UNITS.Load_Pressure_Units(CMB_OverpressureUnits)
                        UNITS.Load_Pressure_Units(CMB_BlowdownPressureUnits)
                End Select
            End If
        Else
            If OPT_PressureControlType_Head.Checked = True Then
                LBL_PressureControl.Text = "Set Pressure (dH):"
                LBL_OverPressure.Text = "Overpressure (dH):"
                LBL_BlowdownPressure.Text = "Blowdown Pressure (dH):"
            Else
                LBL_PressureControl.Text = "Set Pressure (dP):"
                LBL_OverPressure.Text = "Overpressure (dP):"
                LBL_BlowdownPressure.Text = "Blowdown Pressure (dP):"
            End If

            If LoadUnits = True Then
                Select Case CommonControls.GetOption(FRM_ValveSetpoints, -1)
                    Case 0 'If measured in reference to internal diameter, change default units to length units
                        UNITS.Load_Length_Units(CMB_PressureUnits)
                        UNITS.Load_Length_Units(CMB_OverpressureUnits)
                        UNITS.Load_Length_Units(CMB_BlowdownPressureUnits)
                    ' Without constant backpressure the three setpoints are differences. For
                    ' example, with option 1 selected and the box unchecked, all three combos get
                    ' PressureDifferential units rather than Pressure units.
                    Case 1 'Other option is pressure, so change default units to must be a pressure unit
                        UNITS.Load_PressureDifferential_Units(CMB_PressureUnits)
                        UNITS.Load_PressureDifferential_Units(CMB_OverpressureUnits)
                        UNITS.Load_PressureDifferential_Units(CMB_BlowdownPressureUnits)
                End Select
            End If
        End If

        'Check if all fields are constant, then fade out entire container, otherwise, enable rate container and all fields will be faded on an individual basis
        If OPT_OpenType_Pressure.Checked = False And OPT_CloseType_Pressure.Checked = False Then
            ' The rate-limit container is only useful when opening or closing is pressure-driven.
            ' With both set to snap, time or never, the whole container is disabled in one call
            ' rather than control by control.
            CommonControls.EnableControlsInContainer(Me, FRM_RateLimits, False, False, True)
        Else
            CommonControls.EnableControlsInContainer(Me, FRM_RateLimits, True, False, True)
            'Temporary additions until also implemented in optimization
            If CHK_ApplyOpeningRate.Checked = False Then
                ' These lines run after the container call, so they override whatever state that
                ' call gave the opening-limit frame. The frame follows CHK_ApplyOpeningRate.
                ' Inside it, the surge-anticipation option is enabled only while
                ' CHK_SurgeAnticipation is checked.
                FRM_OpeningLimit.Enabled = False
            Else
                FRM_OpeningLimit.Enabled = True
                If CHK_SurgeAnticipation.Checked = True Then
                    OPT_OpeningLimit_SurgeAnticipation.Enabled = True
                Else
                    OPT_OpeningLimit_SurgeAnticipation.Enabled = False
                End If
            End If

        End If

        'Disable the applyRate checkboxes if in timed mode
        If OPT_OpenType_Pressure.Checked = False Then
            ' The box is unchecked before it is disabled, so a rate can never stay applied while
            ' the user is unable to clear it. For instance, switching opening from pressure to
            ' time clears CHK_ApplyOpeningRate.
            CHK_ApplyOpeningRate.Checked = False
            CHK_ApplyOpeningRate.Enabled = False
        Else
            CHK_ApplyOpeningRate.Enabled = True
        End If

        If OPT_CloseType_Pressure.Checked = False Then
            ' Same rule as the opening rate: a closing mode other than pressure both clears and
            ' locks CHK_ApplyClosingRate.
            CHK_ApplyClosingRate.Checked = False
            CHK_ApplyClosingRate.Enabled = False
        Else
            CHK_ApplyClosingRate.Enabled = True
        End If

        'Disable the time profile data if not used
        If OPT_OpenType_Time.Checked = False And OPT_CloseType_Time.Checked = False Then
            ' The note appears if either the opening or the closing mode is timed. It is hidden
            ' only when neither one is.
            LBL_TimeDataNote.Visible = False
        Else
            LBL_TimeDataNote.Visible = True

        End If

        ' The outer branch is chosen by opening mode, and for snap and time the inner branch is
        ' chosen by closing mode. The image index picked per pair is: Snap/Snap 0, Snap/Time 7,
        ' Snap/Pressure 3 or 8, Snap/Never 5, Time/Snap 1, Time/Time 2, Time/Pressure 4,
        ' Time/Never 6. Pressure opening uses 3 or 8. The choice between 3 and 8 depends on remote
        ' sensing.
        If OPT_OpenType_Snap.Checked = True Then
            OPT_CloseType_Snap.Enabled = True
            OPT_CloseType_Time.Enabled = True
            OPT_CloseType_Never.Enabled = True

            ' Snap closing uses the blowdown pressure but not the overpressure. The blue and
            ' SystemColors.Control swatches mark which of the two fields is active.
            If OPT_CloseType_Snap.Checked = True Then
                LBL_BlowdownPressure.Enabled = True
                PIC_Blowdown.BackColor = Color.Blue
                TXT_BlowdownPressure.Enabled = True
                CMB_BlowdownPressureUnits.Enabled = True

                LBL_OverPressure.Enabled = False
                PIC_Overpressure.BackColor = SystemColors.Control
                TXT_Overpressure.Enabled = False
                CMB_OverpressureUnits.Enabled = False

                LBL_BlowdownPressure.Enabled = True
                TXT_BlowdownPressure.Enabled = True
                CMB_BlowdownPressureUnits.Enabled = True

                ' A closing mode other than pressure allows only the four constant loss options.
                ' The two variable options and the variable-loss data container are disabled.
                OPT_Loss_CvConstant.Enabled = True
                OPT_Loss_KvConstant.Enabled = True
                OPT_Loss_KConstant.Enabled = True
                OPT_Loss_ResistanceCurve.Enabled = True
                OPT_Loss_CvVariable.Enabled = False
                OPT_Loss_KvVariable.Enabled = False
                CommonControls.EnableControlsInContainer(Me, FRM_VariableLossData, False, False, True)

                'If there is no constant loss selected, made constant the choice
                If OPT_Loss_CvConstant.Checked = False And OPT_Loss_KvConstant.Checked = False And OPT_Loss_KConstant.Checked = False And OPT_Loss_ResistanceCurve.Checked = False Then
                    ' Fallback when none of the four constant options is checked, for example when
                    ' only a variable option was left selected. Cv constant is checked, the
                    ' constant loss frame is shown and the curve tab is hidden.
                    FRM_Loss.Visible = True
                    TAB_Curve.Visible = False
                    OPT_Loss_CvConstant.Checked = True

                End If

                ' Snap opening with snap closing shows both transient tabs with opening selected.
                ' However, both transient containers are disabled, because neither movement is
                ' timed.
                TAB_TransientData_OpeningTransient.TabVisible = True
                TAB_TransientData_ClosingTransient.TabVisible = True
                TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

                CommonControls.EnableControlsInContainer(Me, FRM_ApplyTransient, False, False, True)
                CommonControls.EnableControlsInContainer(Me, FRM_TransientData, False, False, True)

                PIC_PressureIllustration.Image = IMG_PressureIllustrations.Images(0)

            ElseIf OPT_CloseType_Time.Checked = True Then
                LBL_BlowdownPressure.Enabled = True
                PIC_Blowdown.BackColor = Color.Blue
                TXT_BlowdownPressure.Enabled = True
                CMB_BlowdownPressureUnits.Enabled = True

                LBL_OverPressure.Enabled = False
                PIC_Overpressure.BackColor = SystemColors.Control
                TXT_Overpressure.Enabled = False
                CMB_OverpressureUnits.Enabled = False

                OPT_Loss_CvConstant.Enabled = True
                OPT_Loss_KvConstant.Enabled = True
                OPT_Loss_KConstant.Enabled = True
                OPT_Loss_ResistanceCurve.Enabled = True
                OPT_Loss_CvVariable.Enabled = False
                OPT_Loss_KvVariable.Enabled = False
                CommonControls.EnableControlsInContainer(Me, FRM_VariableLossData, False, False, True)

                'If there is no constant loss selected, made constant the choice
                If OPT_Loss_CvConstant.Checked = False And OPT_Loss_KvConstant.Checked = False And OPT_Loss_KConstant.Checked = False And OPT_Loss_ResistanceCurve.Checked = False Then
                    FRM_Loss.Visible = True
                    TAB_Curve.Visible = False
                    OPT_Loss_CvConstant.Checked = True
                End If

                ' Snap opening with timed closing hides the opening tab and selects the closing
                ' tab. The transient containers are enabled because the closing movement needs
                ' time data.
                TAB_TransientData_OpeningTransient.TabVisible = False
                TAB_TransientData_ClosingTransient.TabVisible = True
                TAB_TransientData.SelectedTab = TAB_TransientData_ClosingTransient

                CommonControls.EnableControlsInContainer(Me, FRM_ApplyTransient, True, False, True)
                CommonControls.EnableControlsInContainer(Me, FRM_TransientData, True, False, True)

                PIC_PressureIllustration.Image = IMG_PressureIllustrations.Images(7)

            ElseIf OPT_CloseType_Pressure.Checked = True Then
                LBL_BlowdownPressure.Enabled = True
                PIC_Blowdown.BackColor = Color.Blue
                TXT_BlowdownPressure.Enabled = True
                CMB_BlowdownPressureUnits.Enabled = True

                LBL_OverPressure.Enabled = True
                ' Pressure closing makes both setpoints active. The overpressure swatch turns red
                ' next to the blue blowdown swatch.
                PIC_Overpressure.BackColor = Color.Red
                TXT_Overpressure.Enabled = True
                CMB_OverpressureUnits.Enabled = True

                ' This branch mirrors the constant-loss branches. Only Cv variable and Kv variable
                ' are available, and the variable-loss data container is enabled.
                OPT_Loss_CvConstant.Enabled = False
                OPT_Loss_KvConstant.Enabled = False
                OPT_Loss_KConstant.Enabled = False
                OPT_Loss_ResistanceCurve.Enabled = False
                OPT_Loss_CvVariable.Enabled = True
                OPT_Loss_KvVariable.Enabled = True

                CommonControls.EnableControlsInContainer(Me, FRM_VariableLossData, True, False, False)

                ' Fallback for variable loss: when neither variable option is checked, Cv variable
                ' is selected and the constant loss frame is hidden. The curve tab is shown unless
                ' OPT_LinearLoss is checked, so a linear loss never exposes the curve tab.
                If OPT_Loss_CvVariable.Checked = False And OPT_Loss_KvVariable.Checked = False Then
                    FRM_Loss.Visible = False
                    If OPT_LinearLoss.Checked = True Then
                        TAB_Curve.Visible = False
                    Else
                        TAB_Curve.Visible = True
                    End If
                    OPT_Loss_CvVariable.Checked = True
                End If

                TAB_TransientData_OpeningTransient.TabVisible = True
                TAB_TransientData_ClosingTransient.TabVisible = True
                TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

                CommonControls.EnableControlsInContainer(Me, FRM_ApplyTransient, False, False, True)
                CommonControls.EnableControlsInContainer(Me, FRM_TransientData, False, False, True)

                ' Image 3 is used without remote sensing and image 8 with it. The same choice is
                ' repeated for pressure opening at the end of the routine.
                If CHK_RemoteSensing.Checked = False Then PIC_PressureIllustration.Image = IMG_PressureIllustrations.Images(3) Else PIC_PressureIllustration.Image = IMG_PressureIllustrations.Images(8)

            ElseIf OPT_CloseType_Never.Checked = True Then
                ' With never closing, neither blowdown nor overpressure is used. Both fields,
                ' their unit combos and their labels are disabled, and both swatches revert to
                ' SystemColors.Control.
                LBL_BlowdownPressure.Enabled = False
                PIC_Blowdown.BackColor = SystemColors.Control
                TXT_BlowdownPressure.Enabled = False
                CMB_BlowdownPressureUnits.Enabled = False

                LBL_OverPressure.Enabled = False
                PIC_Overpressure.BackColor = SystemColors.Control
                TXT_Overpressure.Enabled = False
                CMB_OverpressureUnits.Enabled = False

                OPT_Loss_CvConstant.Enabled = True
                OPT_Loss_KvConstant.Enabled = True
                OPT_Loss_KConstant.Enabled = True
                OPT_Loss_ResistanceCurve.Enabled = True
                OPT_Loss_CvVariable.Enabled = False
                OPT_Loss_KvVariable.Enabled = False
                CommonControls.EnableControlsInContainer(Me, FRM_VariableLossData, False, False, True)

                'If there is no constant loss selected, made constant the choice
                If OPT_Loss_CvConstant.Checked = False And OPT_Loss_KvConstant.Checked = False And OPT_Loss_KConstant.Checked = False And OPT_Loss_ResistanceCurve.Checked = False Then
                    FRM_Loss.Visible = True
                    TAB_Curve.Visible = False
                    OPT_Loss_CvConstant.Checked = True
                End If

                TAB_TransientData_OpeningTransient.TabVisible = True
                TAB_TransientData_ClosingTransient.TabVisible = True
                TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

                CommonControls.EnableControlsInContainer(Me, FRM_ApplyTransient, False, False, True)
                CommonControls.EnableControlsInContainer(Me, FRM_TransientData, False, False, True)

                PIC_PressureIllustration.Image = IMG_PressureIllustrations.Images(5)
            End If

        ElseIf OPT_OpenType_Time.Checked = True Then
            ' Timed opening enables the snap, time and never closing options. The pressure closing
            ' option's enabled state is not changed in this branch.
            OPT_CloseType_Snap.Enabled = True
            OPT_CloseType_Time.Enabled = True
            OPT_CloseType_Never.Enabled = True

            If OPT_CloseType_Snap.Checked = True Then
                LBL_BlowdownPressure.Enabled = True
                PIC_Blowdown.BackColor = Color.Blue
                TXT_BlowdownPressure.Enabled = True
                CMB_BlowdownPressureUnits.Enabled = True

                LBL_OverPressure.Enabled = False
                PIC_Overpressure.BackColor = SystemColors.Control
                TXT_Overpressure.Enabled = False
                CMB_OverpressureUnits.Enabled = False

                OPT_Loss_CvConstant.Enabled = True
                OPT_Loss_KvConstant.Enabled = True
                OPT_Loss_KConstant.Enabled = True
                OPT_Loss_ResistanceCurve.Enabled = True
                OPT_Loss_CvVariable.Enabled = False
                OPT_Loss_KvVariable.Enabled = False
                CommonControls.EnableControlsInContainer(Me, FRM_VariableLossData, False, False, True)

                'If there is no constant loss selected, made constant the choice
                If OPT_Loss_CvConstant.Checked = False And OPT_Loss_KvConstant.Checked = False And OPT_Loss_KConstant.Checked = False And OPT_Loss_ResistanceCurve.Checked = False Then
                    FRM_Loss.Visible = True
                    TAB_Curve.Visible = False
                    OPT_Loss_CvConstant.Checked = True
                End If

                ' Timed opening with snap closing is the reverse of Snap/Time. The opening tab is
                ' shown and selected, the closing tab is hidden, and the transient containers are
                ' enabled for the timed opening.
                TAB_TransientData_OpeningTransient.TabVisible = True
                TAB_TransientData_ClosingTransient.TabVisible = False
                TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

                CommonControls.EnableControlsInContainer(Me, FRM_ApplyTransient, True, False, True)
                CommonControls.EnableControlsInContainer(Me, FRM_TransientData, True, False, True)

                PIC_PressureIllustration.Image = IMG_PressureIllustrations.Images(1)

            ElseIf OPT_CloseType_Time.Checked = True Then
                LBL_BlowdownPressure.Enabled = True
                PIC_Blowdown.BackColor = Color.Blue
                TXT_BlowdownPressure.Enabled = True
                CMB_BlowdownPressureUnits.Enabled = True

                LBL_OverPressure.Enabled = False
                PIC_Overpressure.BackColor = SystemColors.Control
                TXT_Overpressure.Enabled = False
                CMB_OverpressureUnits.Enabled = False

                OPT_Loss_CvConstant.Enabled = True
                OPT_Loss_KvConstant.Enabled = True
                OPT_Loss_KConstant.Enabled = True
                OPT_Loss_ResistanceCurve.Enabled = True
                OPT_Loss_CvVariable.Enabled = False
                OPT_Loss_KvVariable.Enabled = False
                CommonControls.EnableControlsInContainer(Me, FRM_VariableLossData, False, False, True)

                'If there is no constant loss selected, made constant the choice
                If OPT_Loss_CvConstant.Checked = False And OPT_Loss_KvConstant.Checked = False And OPT_Loss_KConstant.Checked = False And OPT_Loss_ResistanceCurve.Checked = False Then
                    FRM_Loss.Visible = True
                    TAB_Curve.Visible = False
                    OPT_Loss_CvConstant.Checked = True
                End If

                ' When both movements are timed, both tabs are shown and the opening tab is
                ' selected. Both transient containers stay enabled.
                TAB_TransientData_OpeningTransient.TabVisible = True
                TAB_TransientData_ClosingTransient.TabVisible = True
                TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

                CommonControls.EnableControlsInContainer(Me, FRM_ApplyTransient, True, False, True)
                CommonControls.EnableControlsInContainer(Me, FRM_TransientData, True, False, True)

                PIC_PressureIllustration.Image = IMG_PressureIllustrations.Images(2)

            ElseIf OPT_CloseType_Pressure.Checked = True Then
                LBL_BlowdownPressure.Enabled = True
                PIC_Blowdown.BackColor = Color.Blue
                TXT_BlowdownPressure.Enabled = True
                CMB_BlowdownPressureUnits.Enabled = True

                LBL_OverPressure.Enabled = True
                PIC_Overpressure.BackColor = Color.Red
                TXT_Overpressure.Enabled = True
                CMB_OverpressureUnits.Enabled = True

                OPT_Loss_CvConstant.Enabled = False
                OPT_Loss_KvConstant.Enabled = False
                OPT_Loss_KConstant.Enabled = False
                OPT_Loss_ResistanceCurve.Enabled = False
                OPT_Loss_CvVariable.Enabled = True
                OPT_Loss_KvVariable.Enabled = True
                CommonControls.EnableControlsInContainer(Me, FRM_VariableLossData, True, False, False)

                ' Same variable-loss fallback as the snap-opening pressure branch. Here the curve
                ' tab visibility is decided by a single-line If on OPT_LinearLoss.
                If OPT_Loss_CvVariable.Checked = False And OPT_Loss_KvVariable.Checked = False Then
                    FRM_Loss.Visible = False
                    If OPT_LinearLoss.Checked = True Then TAB_Curve.Visible = False Else TAB_Curve.Visible = True
                    OPT_Loss_CvVariable.Checked = True
                End If

                TAB_TransientData_OpeningTransient.TabVisible = True
                ' Timed opening with pressure closing shows only the opening tab. Only the opening
                ' movement has time data here, even though overpressure and blowdown are both
                ' active.
                TAB_TransientData_ClosingTransient.TabVisible = False
                TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

                CommonControls.EnableControlsInContainer(Me, FRM_ApplyTransient, True, False, True)
                CommonControls.EnableControlsInContainer(Me, FRM_TransientData, True, False, True)

                PIC_PressureIllustration.Image = IMG_PressureIllustrations.Images(4)

            ElseIf OPT_CloseType_Never.Checked = True Then
                ' Timed opening with never closing disables both setpoints, as in the snap-opening
                ' Never branch. Unlike that branch, however, the transient containers are enabled
                ' below.
                LBL_BlowdownPressure.Enabled = False
                PIC_Blowdown.BackColor = SystemColors.Control
                TXT_BlowdownPressure.Enabled = False
                CMB_BlowdownPressureUnits.Enabled = False

                LBL_OverPressure.Enabled = False
                PIC_Overpressure.BackColor = SystemColors.Control
                TXT_Overpressure.Enabled = False
                CMB_OverpressureUnits.Enabled = False

                OPT_Loss_CvConstant.Enabled = True
                OPT_Loss_KvConstant.Enabled = True
                OPT_Loss_KConstant.Enabled = True
                OPT_Loss_ResistanceCurve.Enabled = True
                OPT_Loss_CvVariable.Enabled = False
                OPT_Loss_KvVariable.Enabled = False
                CommonControls.EnableControlsInContainer(Me, FRM_VariableLossData, False, False, True)

                'If there is no constant loss selected, made constant the choice
                If OPT_Loss_CvConstant.Checked = False And OPT_Loss_KvConstant.Checked = False And OPT_Loss_KConstant.Checked = False And OPT_Loss_ResistanceCurve.Checked = False Then
                    FRM_Loss.Visible = True
                    TAB_Curve.Visible = False
                    OPT_Loss_CvConstant.Checked = True
                End If

                TAB_TransientData_OpeningTransient.TabVisible = True
                TAB_TransientData_ClosingTransient.TabVisible = True
                TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

                ' Timed opening with Never closing enables transient input, as in the other
                ' timed-opening branches.
                CommonControls.EnableControlsInContainer(Me, FRM_ApplyTransient, True, False, True)
                CommonControls.EnableControlsInContainer(Me, FRM_TransientData, True, False, True)

                PIC_PressureIllustration.Image = IMG_PressureIllustrations.Images(6)
            End If

        ElseIf OPT_OpenType_Pressure.Checked = True Then
            ' Pressure opening allows only pressure closing. The other three closing options are
            ' disabled, and pressure closing is checked even if the user had picked something
            ' else.
            OPT_CloseType_Snap.Enabled = False
            OPT_CloseType_Time.Enabled = False
            OPT_CloseType_Pressure.Enabled = True
            OPT_CloseType_Never.Enabled = False
            OPT_CloseType_Pressure.Checked = True

            ' Both setpoints are enabled here without an inner closing branch, because the closing
            ' mode has just been forced to pressure.
            LBL_OverPressure.Enabled = True
            PIC_Overpressure.BackColor = Color.Red
            TXT_Overpressure.Enabled = True
            CMB_OverpressureUnits.Enabled = True

            LBL_BlowdownPressure.Enabled = True
            PIC_Blowdown.BackColor = Color.Blue
            TXT_BlowdownPressure.Enabled = True
            CMB_BlowdownPressureUnits.Enabled = True

            OPT_Loss_CvConstant.Enabled = False
            OPT_Loss_KvConstant.Enabled = False
            OPT_Loss_KConstant.Enabled = False
            OPT_Loss_ResistanceCurve.Enabled = False
            OPT_Loss_CvVariable.Enabled = True
            OPT_Loss_KvVariable.Enabled = True
            CommonControls.EnableControlsInContainer(Me, FRM_VariableLossData, True, False, False)

            ' Pressure opening uses the same variable-loss fallback as pressure closing. Cv
            ' variable is chosen when neither variable option is checked.
            If OPT_Loss_CvVariable.Checked = False And OPT_Loss_KvVariable.Checked = False Then
                FRM_Loss.Visible = False
                If OPT_LinearLoss.Checked = True Then TAB_Curve.Visible = False Else TAB_Curve.Visible = True
                OPT_Loss_CvVariable.Checked = True
            End If

            TAB_TransientData_OpeningTransient.TabVisible = True
            TAB_TransientData_ClosingTransient.TabVisible = True
            TAB_TransientData.SelectedTab = TAB_TransientData_OpeningTransient

            ' Pressure-driven opening has no timed movement. Both transient containers are
            ' disabled while both tabs stay visible with the opening tab selected.
            CommonControls.EnableControlsInContainer(Me, FRM_ApplyTransient, False, False, True)
            CommonControls.EnableControlsInContainer(Me, FRM_TransientData, False, False, True)
            If CHK_RemoteSensing.Checked = False Then PIC_PressureIllustration.Image = IMG_PressureIllustrations.Images(3) Else PIC_PressureIllustration.Image = IMG_PressureIllustrations.Images(8)
        End If

        ' Only the disabling case is handled. When linear loss is not checked, BTN_Constants keeps
        ' whatever enabled state it already had.
        If OPT_LinearLoss.Checked = True Then BTN_Constants.Enabled = False
        ' When the profile list has a selected value, its selection handler is called directly
        ' with a new EventArgs, as if the selection had just changed. It therefore runs after
        ' every control above has reached its final state.
        If LST_Profiles.AFTListSelectedValue <> Nothing Then LST_Profiles_SelectedIndexChanged(LST_Profiles, New System.EventArgs())
        ' This runs last and only when HighlightOn is nonzero. ToggleHighlightTwice is therefore
        ' called after all enabled states, labels and images have been set.
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

#End Region

End Class
