' Runs the solution control dialog: its buttons, tab switching and the checks done before its
' values are accepted. OK validates every entry in turn, and any failure leaves the form open.
' When all checks pass, OK transfers the data, refreshes or flags the workspace, marks the model
' unsaved and closes with an OK result. Cancel closes with a Cancel result and sets Cancelled. App
' Defaults reloads the controls from the defaults without committing them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Environment
Imports C1.Win.C1FlexGrid
Partial Friend Class SolutionControlForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Set to True only by the Cancel button, so callers can tell a cancel apart from an OK close.
    ''' </summary>
    Public Property Cancelled() As Boolean
        Get
            Cancelled = mvarCancelled
        End Get
        Set(ByVal Value As Boolean)
            mvarCancelled = Value
        End Set
    End Property

    ''' <summary>
    ''' Read by the OK handler. When True, output windows are cleared before the new data is
    ''' transferred.
    ''' </summary>
    Public Property CalledFromMenu() As Boolean
        Get
            CalledFromMenu = mvarCalledFromMenu
        End Get
        Set(ByVal Value As Boolean)
            mvarCalledFromMenu = Value
        End Set
    End Property

    Private Sub BTN_AppDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AppDefaults.Click
        ' In EXE_Mode, errors in this handler are skipped rather than raised.
        If EXE_Mode Then On Error Resume Next

        ' Keeps the current SolutionData so it can be put back after the defaults have been shown.
        Dim tmpSolutionData As SolutionInfo = SolutionData

        LoadSolutionCtrlPrefDefaults(SolutionData)

        ' Fills the controls from SolutionData, which now holds the defaults.
        Load_SolutionData()

        ' SolutionData gets back the value it held before the click, while the controls keep
        ' showing the defaults.
        SolutionData = tmpSolutionData

        'Move focus to the OK button
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Must be set before Close so a caller reading Cancelled after the dialog returns sees
        ' True.
        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        ' Opens a help topic, then focus returns to OK as in the other buttons.
        Get_Help(548)

        'Move focus to the OK button
        With BTN_OK
            If .Visible And .Enabled Then .Focus()
        End With

    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        ' Cancel collects failures from every check below, so all checks still run after one
        ' fails.
        Dim Cancel, Flag As Boolean
        Dim C1 As Control

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        CloseFormFlag = True
        Cancel = False

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'GENERAL TAB CHECKS
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        'ABSOLUTE CONVERGENCE TOLERANCE (flow)
        C1 = TXT_Flowrate_Tolerance_Absolute
        ' Each check works on C1 and is passed a lower and an upper limit with a type for each. C1
        ' is assigned back to the field afterwards.
        CheckParameterMagnitude(C1, "Flow Rate Tolerance", 0, magnitudeValueTypeEnum.EXCLUSIVE, 0, magnitudeValueTypeEnum.NOT_FROM_DB, Cancel, False)
        TXT_Flowrate_Tolerance_Absolute = C1

        'ABSOLUTE CONVERGENCE TOLERANCE (pressure)
        C1 = TXT_Pressure_Tolerance_Absolute
        CheckParameterMagnitude(C1, "Pressure Tolerance", 0, magnitudeValueTypeEnum.EXCLUSIVE, 0, magnitudeValueTypeEnum.NOT_FROM_DB, Cancel, False)
        TXT_Pressure_Tolerance_Absolute = C1

        'ABSOLUTE CONVERGENCE TOLERANCE (enthalpy)
        C1 = TXT_Enthalpy_Tolerance_Absolute
        CheckParameterMagnitude(C1, "Enthalpy Tolerance", 0, magnitudeValueTypeEnum.EXCLUSIVE, 0, magnitudeValueTypeEnum.NOT_FROM_DB, Cancel, False)
        TXT_Enthalpy_Tolerance_Absolute = C1

        'ABSOLUTE CONVERGENCE TOLERANCE (concentration)
        C1 = TXT_Concentration_Tolerance_Absolute
        CheckParameterMagnitude(C1, "Concentration", 0, magnitudeValueTypeEnum.EXCLUSIVE, 0, magnitudeValueTypeEnum.NOT_FROM_DB, Cancel, False)
        TXT_Concentration_Tolerance_Absolute = C1

        'PERCENT RELATIVE CONVERGENCE TOLERANCE (flow)
        C1 = TXT_Flowrate_Tolerance_Relative
        CheckParameterMagnitude(C1, "Flow Rate Tolerance", 0, magnitudeValueTypeEnum.EXCLUSIVE, 0, magnitudeValueTypeEnum.NOT_FROM_DB, Cancel, False)
        TXT_Flowrate_Tolerance_Relative = C1

        'PERCENT RELATIVE CONVERGENCE TOLERANCE (pressure)
        C1 = TXT_Pressure_Tolerance_Relative
        CheckParameterMagnitude(C1, "Pressure Tolerance", 0, magnitudeValueTypeEnum.EXCLUSIVE, 0, magnitudeValueTypeEnum.NOT_FROM_DB, Cancel, False)
        TXT_Pressure_Tolerance_Relative = C1

        'PERCENT RELATIVE CONVERGENCE TOLERANCE (enthalpy)
        C1 = TXT_Enthalpy_Tolerance_Relative
        CheckParameterMagnitude(C1, "Enthalpy Tolerance", 0, magnitudeValueTypeEnum.EXCLUSIVE, 0, magnitudeValueTypeEnum.NOT_FROM_DB, Cancel, False)
        TXT_Enthalpy_Tolerance_Relative = C1

        'PERCENT RELATIVE CONVERGENCE TOLERANCE (concentration)
        C1 = TXT_Concentration_Tolerance_Relative
        CheckParameterMagnitude(C1, "Concentration", 0, magnitudeValueTypeEnum.EXCLUSIVE, 0, magnitudeValueTypeEnum.NOT_FROM_DB, Cancel, False)
        TXT_Concentration_Tolerance_Relative = C1

        'FLOW RELAXATION
        C1 = TXT_FlowRelaxation
        ' The relaxation limits read as above 0 and at most 1. For example, 0.5 and 1 fit, and 0
        ' does not.
        CheckParameterMagnitude(C1, "Flow Relaxation", 0, magnitudeValueTypeEnum.EXCLUSIVE, 1, magnitudeValueTypeEnum.INCLUSIVE, Cancel, False)
        TXT_FlowRelaxation = C1

        'PRESSURE RELAXATION
        C1 = TXT_PressureRelaxation
        CheckParameterMagnitude(C1, "Pressure Relaxation", 0, magnitudeValueTypeEnum.EXCLUSIVE, 1, magnitudeValueTypeEnum.INCLUSIVE, Cancel, False)
        TXT_PressureRelaxation = C1

        'RESISTANCE RELAXATION
        C1 = TXT_ResistanceRelaxation
        CheckParameterMagnitude(C1, "Resistance Relaxation", 0, magnitudeValueTypeEnum.EXCLUSIVE, 1, magnitudeValueTypeEnum.INCLUSIVE, Cancel, False)
        TXT_ResistanceRelaxation = C1

        'NUMBER OF ITERATIONS
        C1 = TXT_LocalIterations
        CheckParameterMagnitude(C1, "Local Iterations", 0, magnitudeValueTypeEnum.EXCLUSIVE, 0, magnitudeValueTypeEnum.NOT_FROM_DB, Cancel, False)
        TXT_LocalIterations = C1

        'LOCAL ITERATION TOLERANCE
        C1 = TXT_LocalIterationTolerance
        ' This check's lower limit is 1, inclusive, unlike the checks above, which start at 0
        ' exclusive.
        CheckParameterMagnitude(C1, "Allowable Tolerance Violation", 1, magnitudeValueTypeEnum.INCLUSIVE, 0, magnitudeValueTypeEnum.NOT_FROM_DB, Cancel, False)
        TXT_LocalIterationTolerance = C1

        ' Adds extra checks only for some values returned by GetOption on the tab folder. Any
        ' other value skips this block.
        Select Case GetOption(_FRM_TabFolder_0, -1)

            Case 2, 3, 4, 5
                'LENGTH SEGMENTS
                C1 = TXT_LengthSegments
                ' Here the upper limit of 1 is paired with NOT_FROM_DB, while the Mach increment
                ' below uses 1 exclusive.
                CheckParameterMagnitude(C1, "Length Segment Size", 0, magnitudeValueTypeEnum.EXCLUSIVE, 1, magnitudeValueTypeEnum.NOT_FROM_DB, Cancel, False)
                TXT_LengthSegments = C1

                'MACH NUMBER INCREMENT
                C1 = TXT_MachIncrement
                CheckParameterMagnitude(C1, "Mach Number Increment ", 0, magnitudeValueTypeEnum.EXCLUSIVE, 1, magnitudeValueTypeEnum.EXCLUSIVE, Cancel, False)
                TXT_MachIncrement = C1

            Case 7

                ' An empty field is not checked. A value is converted using the chosen units, and
                ' a negative result is rejected.
                If Len(TXT_IsothermalTemperature.Text) > 0 Then
                    If ConvertTemperature(CSingle(TXT_IsothermalTemperature.Text, False, False), CMB_IsothermalTemperatureUnits.Text, "") < 0 Then
                        MsgBox("Isothermal temperature is less than absolute zero.", MsgBoxStyle.Information, AFTAppName)
                        CloseFormFlag = False
                        Cancel = True
                    End If
                End If
        End Select


        'ITERATION AUTODETECT
        C1 = TXT_AutoDetect
        ' This lower limit is 10, exclusive.
        CheckParameterMagnitude(C1, "Iteration AutoDetect", 10, magnitudeValueTypeEnum.EXCLUSIVE, 0, magnitudeValueTypeEnum.NOT_FROM_DB, Cancel, False)
        TXT_AutoDetect = C1

        'CHECK MAXIMUM TEMPERATURE
        CheckSpecWinTemperature(TXT_MaximumTemperatureLimit, CMB_TemperatureLimitUnits, Cancel)

        'CHECK MINIMUM TEMPERATURE
        CheckSpecWinTemperature(TXT_MinimumTemperatureLimit, CMB_TemperatureLimitUnits, Cancel)

        'CHECK VALID RANGE
        If Len(TXT_MaximumTemperatureLimit.Text) > 0 And Len(TXT_MinimumTemperatureLimit.Text) > 0 Then

            ' Uses <=, so equal limits such as 100 and 100 are also rejected. The check is skipped
            ' when either field is empty.
            If CSingle(TXT_MaximumTemperatureLimit.Text, False, False) <= CSingle(TXT_MinimumTemperatureLimit.Text, False, False) Then

                MsgBox("Minimum temperature limit cannot be greater than the maximum limit.", MsgBoxStyle.Information, AFTAppName)
                CloseFormFlag = False
                Cancel = True

            End If

        End If

        'CHECK MAXIMUM PRESSURE
        CheckSpecWinPressure(TXT_MaximumPressureLimit, CMB_PressureLimitUnits, "Max Pressure Limit", Cancel, True)

        'CHECK MINIMUM PRESSURE
        CheckSpecWinPressure(TXT_MinimumPressureLimit, CMB_PressureLimitUnits, "Min Pressure Limit", Cancel, True)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'SOLUTION METHOD TAB
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        'NUMBER OF ITERATIONS ALLOWED
        C1 = TXT_MaxIterations
        CheckParameterMagnitude(C1, "Number of Iterations", 0, magnitudeValueTypeEnum.EXCLUSIVE, 0, magnitudeValueTypeEnum.NOT_FROM_DB, Cancel, False)
        TXT_MaxIterations = C1

        'HEAT EXCHANGER THERMAL SECTIONS
        C1 = TXT_NumHEXThermSections
        CheckParameterMagnitude(C1, "Number of Heat Exchanger Thermal Sections", 0, magnitudeValueTypeEnum.EXCLUSIVE, 0, magnitudeValueTypeEnum.NOT_FROM_DB, Cancel, False)
        TXT_NumHEXThermSections = C1

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        If Not CloseFormFlag Then Cancel = True

        ' Any failed check leaves the form open and nothing is transferred.
        If Cancel Then Exit Sub

        If CalledFromMenu Then
            ' If this sets Flag, the handler leaves without transferring data or closing the form.
            ClearOutputWindows(False, True, True, Flag, True)
            If Flag Then GoTo EventExitSub
        End If

        ' Runs only after all checks pass.
        TransferSolutionData()

        ' A list that is on screen is refreshed now. Otherwise WorkspaceChangeFlag marks the
        ' workspace for later.
        If FORMMDI.PrimaryWindowActive = PrimaryWindowEnum.MODEL_DATA_WINDOW Then
            FillGeneralList()
        Else
            WorkspaceChangeFlag = True
        End If

        ' Any accepted change marks the model as unsaved.
        ModelSavedFlag = False
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.DialogResult = DialogResult.OK
        Me.Close()

EventExitSub:
    End Sub

    Private Sub BTN_SameAsParent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SameAsParent.Click

        With cmData
            ' Opens the cmData menu at the sender's left edge, just below it, since the y offset
            ' is the button height.
            .Show(CType(eventSender, Control), 0, CType(eventSender, System.Windows.Forms.Button).Height)
        End With
    End Sub

    Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
        ' Passes the button rather than the picture as sender, because the handler casts the
        ' sender to Button and places the menu under it.
        BTN_SameAsParent_Click(BTN_SameAsParent, New System.EventArgs())
    End Sub

    Private Sub SSTab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab.SelectedIndexChanged
        ' Called on every tab change. DisableTabs receives the tab control itself.
        DisableTabs(SSTab)
    End Sub

End Class
