' Keeps the valve form's fields consistent as the user switches between the PRV and PSV valve
' types and between loss models, and checks what is typed into the percent-open table and the four
' transient tables. The two valve-type handlers save the loss text, the always-control state and
' the setpoint value with its units. They then rearrange and re-enable the frames, put the saved
' values back, and rebuild the failure boxes, rate-limit grid, pipe labels and grid headers.
' SetLossModelFields decides which loss inputs are visible for none, Cv, Kv or K, and the
' fixed/table options switch the fixed value and Xt boxes on or off. Shared state steers all of
' it: LoadFlag suppresses user-only steps such as ChkCustomVal, clearing the setpoint and moving
' focus while data loads, HighlightOn gates ToggleHighlightTwice, and EXE_Mode turns on On Error
' Resume Next. Every grid shares the mEditGrid context menu, and right-clicking a connected pipe
' label shows a popup for that pipe while the button is held.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class ControlValveForm
    Inherits System.Windows.Forms.Form


#Region "User Interface Events"

    ''' <summary>
    ''' Runs when the PRV option changes. All work sits inside the Checked test, so this button
    ''' being unchecked because PSV was picked does nothing. Keep it in step with the PSV handler
    ''' below, which repeats the same steps.
    ''' </summary>
    Private Sub OPT_ValveType_PRV_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ValveType_PRV.CheckedChanged
        ' Only in EXE_Mode does a run-time error skip to the next statement. Otherwise errors
        ' surface normally, so a failing step leaves later fields unset in one mode and stops with
        ' an error in the other.
        If EXE_Mode Then On Error Resume Next
        Dim CK_Value As Integer
        Dim CK_Loss As String
        Dim CK_Control As Integer
        Dim CK_CtrlUnits As String
        Dim CK_CtrlValue As Single
        Dim test As Integer

        If OPT_ValveType_PRV.Checked Then
            ' ChkCustomVal is skipped while LoadFlag is set, so loading saved data does not
            ' trigger it; only a user's change does.
            If Not LoadFlag Then
                Call ChkCustomVal(CMB_CustomList)
            End If

            'Capture current user input before rearranging the setpoint frame
            CK_Loss = Trim(TXT_Loss.Text)
            ' These values are captured before the frames are rearranged and re-enabled, and they
            ' are written back afterwards, so the user's entries survive the switch.
            CK_Value = CHK_AlwaysControl.CheckState
            ' Option Compare Text makes this test ignore case. CK_Control = 1 records that the box
            ' already held a pressure setpoint, which is the only case where its old value is
            ' carried over below.
            If LBL_Control.Text = "Pressure &Setpoint:" Then
                CK_Control = 1
            Else
                CK_Control = -1
            End If
            If Len(TXT_Control.Text) > 0 Then
                ' The typed value and its unit text are kept together so the number is restored
                ' only when the same unit can be selected again. An empty box is recorded as 0
                ' with the unit text "None".
                CK_CtrlValue = CSingle(TXT_Control.Text, False, False)
                CK_CtrlUnits = CMB_ControlUnits.Text
            Else
                CK_CtrlValue = 0
                CK_CtrlUnits = "None"
            End If

            'Resolve conflicts between PRVs and PSVs - when switching from PSV to PRV
            If GetOption(FRM_Stag, -1) < 0 Then
                ' GetOption is called with -1 as its fallback, and whenever it returns a negative
                ' value for FRM_Stag, Static is selected so the stagnation frame leaves with an
                ' option chosen.
                OPT_Stagnation_Static.Checked = True
            End If

            'Rearrange some fields
            Load_Pressure_Units(CMB_ControlUnits)
            ' CMB_ControlUnits has just been passed to Load_Pressure_Units, so its earlier
            ' selection is recovered further down only by name, through CK_CtrlUnits.
            Call ArrangeSetpointFrame()

            'Turn on fields associated with active objects of this type
            LBL_Control.Text = "Pressure &Setpoint:"
            ' Enabling runs frame by frame. TXT_Loss is written back right after FRM_Loss is
            ' enabled, and CHK_AlwaysControl after the last frame, so each restored value is
            ' written after its frame has been enabled.
            Call EnableControlsInContainer(Me, FRM_Stag, True, False, True)
            Call EnableControlsInContainer(Me, FRM_Action, True, False, True)
            Call EnableControlsInContainer(Me, FRM_Loss, True, False, True)
            TXT_Loss.Text = CK_Loss
            Call EnableControlsInContainer(Me, FRM_OpenPct, True, False, True)
            CHK_AlwaysControl.CheckState = CK_Value

            'Reload the default failure boxes, assuming it is checked
            CHK_DefaultFailure.CheckState = System.Windows.Forms.CheckState.Unchecked     'start in unchecked state to force the later click event
            CHK_DefaultFailure.CheckState = System.Windows.Forms.CheckState.Checked       'set value as checked state
            FRM_FailureInlet.Text = "Action If Upstream Pressure Insufficient"
            FRM_FailureOutlet.Text = "Action If Downstream Pressure Excessive"

            'Set up r-limit grid
            Call SetUpRateLimitsGrid()
            ' Edit colours are applied after SetUpRateLimitsGrid so they act on the grid as it has
            ' just been set up.
            Call SetRateGridEditColors()

            ' This is skipped during loading so a stored setpoint stays in place. For a user
            ' switch, the box is cleared and refilled only when the old label was the pressure
            ' setpoint and its unit can be selected again. For example, "50" with unit text psig
            ' is written back as ToSTR(50) if Change_ComboBox_ListIndex returns nonzero for psig;
            ' otherwise the box stays empty.
            If Not LoadFlag Then
                TXT_Control.Text = ""

                If CK_Control = 1 Then
                    test = Change_ComboBox_ListIndex(CMB_ControlUnits, CK_CtrlUnits, False, False, False)
                    If test Then TXT_Control.Text = ToSTR(CK_CtrlValue)
                End If
            End If

            ' Focus moves to the setpoint box only when it is enabled and visible. Any existing
            ' text is fully selected so the next keystroke replaces it.
            With TXT_Control
                If .Enabled And .Visible Then
                    .Focus()
                    If Len(.Text) > 0 Then
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End If
                End If
            End With

            ' ToggleHighlightTwice runs only when HighlightOn is nonzero, and only after the
            ' fields have been enabled and filled.
            If Not HighlightOn = 0 Then
                Call ToggleHighlightTwice()
            End If

            'Set the connected pipe labels
            Call SetConnectedPipeLabels()

            ' Pipe labels, override functions and transient grid headers are refreshed last, once
            ' the valve type and setpoint fields are settled.
            Call LoadOverrideFunctions()

            Call LoadTransientGridHeaders()
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as the PRV handler, with one extra step: CHK_DefaultFailure is set to
    ''' Unchecked before any input is captured. The reload step further down still passes it from
    ''' Unchecked to Checked. A change made to one of the two handlers usually belongs in the other
    ''' as well.
    ''' </summary>
    Private Sub OPT_ValveType_PSV_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ValveType_PSV.CheckedChanged
        ' Same EXE_Mode rule as the PRV handler: errors are skipped only in that mode.
        If EXE_Mode Then On Error Resume Next

        Dim CK_Value As Integer
        Dim CK_Loss As String
        Dim CK_Control As Integer
        Dim CK_CtrlUnits As String
        Dim CK_CtrlValue As Single
        Dim test As Integer

        If OPT_ValveType_PSV.Checked Then
            If Not LoadFlag Then
                Call ChkCustomVal(CMB_CustomList)
            End If

            'changing from PRV to PSV is going to create an ambiguous condition
            'let's force it to be a fail OPEN condition at this point so as user to resolve the issue.
            CHK_DefaultFailure.CheckState = System.Windows.Forms.CheckState.Unchecked    'set failure Value to unchecked

            'Capture current user input before rearranging the setpoint frame
            CK_Loss = Trim(TXT_Loss.Text)
            ' Captured after the failure box is unchecked but before the frames are rearranged,
            ' for the same restore steps as in the PRV handler.
            CK_Value = CHK_AlwaysControl.CheckState
            If LBL_Control.Text = "Pressure &Setpoint:" Then
                CK_Control = 1
            Else
                CK_Control = -1
            End If
            If Len(TXT_Control.Text) > 0 Then
                CK_CtrlValue = CSingle(TXT_Control.Text, False, False)
                CK_CtrlUnits = CMB_ControlUnits.Text
            Else
                CK_CtrlValue = 0
                CK_CtrlUnits = "None"
            End If

            '  Resolve conflicts between PRVs and PSVs - when switching from PRV to PSV
            If GetOption(FRM_Stag, -1) < 0 Then
                ' Same negative-GetOption fallback to Static as in the PRV handler.
                OPT_Stagnation_Static.Checked = True
            End If

            'Rearrange some fields
            Load_Pressure_Units(CMB_ControlUnits)
            Call ArrangeSetpointFrame()

            'Turn on fields associated with active objects of this type
            LBL_Control.Text = "Pressure &Setpoint:"
            Call EnableControlsInContainer(Me, FRM_Stag, True, False, True)
            Call EnableControlsInContainer(Me, FRM_Action, True, False, True)
            Call EnableControlsInContainer(Me, FRM_Loss, True, False, True)
            TXT_Loss.Text = CK_Loss
            Call EnableControlsInContainer(Me, FRM_OpenPct, True, False, True)
            CHK_AlwaysControl.CheckState = CK_Value

            'Reload the default failure boxes
            CHK_DefaultFailure.CheckState = System.Windows.Forms.CheckState.Unchecked    'start in unchecked state to force the later click event
            CHK_DefaultFailure.CheckState = System.Windows.Forms.CheckState.Checked      'set value as checked state
            FRM_FailureInlet.Text = "Action If Upstream Pressure Insufficient"
            FRM_FailureOutlet.Text = "Action If Downstream Pressure Excessive"

            'Set up r-limit grid
            Call SetUpRateLimitsGrid()
            Call SetRateGridEditColors()

            ' As in the PRV handler, the old setpoint is kept only when it was a pressure setpoint
            ' and its unit text can be selected again in CMB_ControlUnits.
            If Not LoadFlag Then
                TXT_Control.Text = ""

                If CK_Control = 1 Then
                    test = Change_ComboBox_ListIndex(CMB_ControlUnits, CK_CtrlUnits, False, False, False)
                    If test Then TXT_Control.Text = ToSTR(CK_CtrlValue)
                End If
            End If

            With TXT_Control
                If .Enabled And .Visible Then
                    .Focus()
                    If Len(.Text) > 0 Then
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End If
                End If
            End With

            If Not HighlightOn = 0 Then
                Call ToggleHighlightTwice()
            End If

            'Set the connected pipe labels
            Call SetConnectedPipeLabels()

            Call LoadOverrideFunctions()

            Call LoadTransientGridHeaders()
        End If
    End Sub

#End Region

#Region "PctOpen Grid Edit Events"

    ''' <summary>
    ''' Clears the shared RowOnFocus and ColOnFocus markers once a cell edit ends. BeforeEdit makes
    ''' the same reset when it refuses column 0.
    ''' </summary>
    Private Sub GRD_PctOpen_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PctOpen.AfterEdit
        RowOnFocus = 0
        ColOnFocus = 0
    End Sub

    ''' <summary>
    ''' Column 0 is never editable, so an edit there is cancelled and the focus markers are reset.
    ''' Columns 1 and up go on to ValidateEdit.
    ''' </summary>
    Private Sub GRD_PctOpen_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PctOpen.BeforeEdit
        If eventArgs.Col < 1 Then
            ColOnFocus = 0
            RowOnFocus = 0
            eventArgs.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Left empty, so editor keystrokes in this grid get only the grid's default handling.
    ''' </summary>
    Private Sub GRD_PctOpen_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_PctOpen.KeyDownEdit
    End Sub

    ''' <summary>
    ''' Blank text passes unchanged, so a cell can be cleared. Non-numeric text is refused with a
    ''' message, and setting Cancel keeps the edit from being accepted. Numeric text goes through
    ''' CheckParameterMagnitude by way of TXT_Check, with limits chosen by column.
    ''' </summary>
    Private Sub GRD_PctOpen_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_PctOpen.ValidateEdit
        Dim Msg As String
        Dim ErrSignal As Boolean

        With GRD_PctOpen
            If Len(.EditText) = 0 Then

            ElseIf Not IsNumeric(.EditText) Then
                ' IsNumeric accepts forms such as " 12.5 " or "1e2", so the range checks below
                ' treat those as numbers.
                Msg = "Only real numbers are allowed."
                Msg = Msg & " Please enter a new value."
                MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
                eventArgs.Cancel = True
                Exit Sub
            Else
                ErrSignal = False
                ' CheckParameterMagnitude takes a text box rather than a string, so the edit text
                ' is copied into TXT_Check first.
                TXT_Check.Text = .EditText
                Select Case eventArgs.Col
                    ' Limits by column: column 1 is the open percentage, from 0 to 100 inclusive.
                    ' Columns 2 (Cv) and 3 (flow area) must be at least 0, with no maximum. Column
                    ' 4 (Xt) must be above 0 and at most 1. For example, 100 is within column 1's
                    ' range, while 0 in column 4 is below its strict lower bound. Columns past 4
                    ' get the numeric check only.
                    Case 1
                        Call CheckParameterMagnitude(TXT_Check, "Open Percentage", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 100, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, ErrSignal, False)
                    Case 2
                        Call CheckParameterMagnitude(TXT_Check, "Cv", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, ErrSignal, False)
                    Case 3
                        Call CheckParameterMagnitude(TXT_Check, "Flow Area", 0, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0, magnitudeValueTypeEnum.magnitudeNoMaximum, ErrSignal, False)
                    Case 4
                        Call CheckParameterMagnitude(TXT_Check, "Xt", 0, magnitudeValueTypeEnum.magnitudeGreaterThan, 1, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, ErrSignal, False)
                End Select

                ' When CheckParameterMagnitude leaves ErrSignal True, the edit is cancelled.
                If ErrSignal Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If

            End If

            ' Reached for blank text and for numbers that pass their column check.
            eventArgs.Cancel = False
        End With
    End Sub

#End Region

#Region "TransientData for ControlValveForm"

    ''' <summary>
    ''' All four transient grids follow the same rule: column 0 cannot be edited. Unlike
    ''' GRD_PctOpen, these handlers leave RowOnFocus and ColOnFocus untouched.
    ''' </summary>
    Private Sub GRD_ControlTransientData_FirstTransient_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ControlTransientData_FirstTransient.BeforeEdit
        If eventArgs.Col < 1 Then
            eventArgs.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Empty, like the other transient KeyDownEdit handlers, so no extra key handling applies.
    ''' </summary>
    Private Sub GRD_ControlTransientData_FirstTransient_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_ControlTransientData_FirstTransient.KeyDownEdit
    End Sub
    Private Sub GRD_ControlTransientData_SecondTransient_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ControlTransientData_SecondTransient.BeforeEdit
        If eventArgs.Col < 1 Then
            eventArgs.Cancel = True
        End If
    End Sub
    Private Sub GRD_ControlTransientData_SecondTransient_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_ControlTransientData_SecondTransient.KeyDownEdit
    End Sub
    Private Sub GRD_FailureTransientData_ClosingTransient_BeforeEdit1(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_FailureTransientData_ClosingTransient.BeforeEdit
        If eventArgs.Col < 1 Then
            eventArgs.Cancel = True
        End If
    End Sub
    Private Sub GRD_FailureTransientData_ClosingTransient_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_FailureTransientData_ClosingTransient.KeyDownEdit
    End Sub
    Private Sub GRD_FailureTransientData_OpeningTransient_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_FailureTransientData_OpeningTransient.BeforeEdit
        If eventArgs.Col < 1 Then
            eventArgs.Cancel = True
        End If
    End Sub
    Private Sub GRD_FailureTransientData_OpeningTransient_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_FailureTransientData_OpeningTransient.KeyDownEdit
    End Sub
    ''' <summary>
    ''' The transient grids only check that the text is blank or numeric. There are no per-column
    ''' range limits, so negative values are accepted.
    ''' </summary>
    Private Sub GRD_ControlTransientData_FirstTransient_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_ControlTransientData_FirstTransient.ValidateEdit
        With GRD_ControlTransientData_FirstTransient
            If Len(.EditText) = 0 Then

            ElseIf Not IsNumeric(.EditText) Then
                Dim Msg As String
                Msg = "Only real numbers are allowed."
                Msg = Msg & " Please enter a new value."
                MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
                eventArgs.Cancel = True
                Exit Sub
            End If

            eventArgs.Cancel = False
        End With
    End Sub
    ''' <summary>
    ''' Same blank-or-numeric rule as the first transient grid.
    ''' </summary>
    Private Sub GRD_ControlTransientData_SecondTransient_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_ControlTransientData_SecondTransient.ValidateEdit
        With GRD_ControlTransientData_SecondTransient
            If Len(.EditText) = 0 Then

            ElseIf Not IsNumeric(.EditText) Then
                Dim Msg As String
                Msg = "Only real numbers are allowed."
                Msg = Msg & " Please enter a new value."
                MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
                eventArgs.Cancel = True
                Exit Sub
            End If

            eventArgs.Cancel = False
        End With
    End Sub
    ''' <summary>
    ''' Same blank-or-numeric rule, with no range limits.
    ''' </summary>
    Private Sub GRD_FailureTransientData_ClosingTransient_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_FailureTransientData_ClosingTransient.ValidateEdit
        With GRD_FailureTransientData_ClosingTransient
            If Len(.EditText) = 0 Then

            ElseIf Not IsNumeric(.EditText) Then
                Dim Msg As String
                Msg = "Only real numbers are allowed."
                Msg = Msg & " Please enter a new value."
                MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
                eventArgs.Cancel = True
                Exit Sub
            End If

            eventArgs.Cancel = False
        End With
    End Sub
    ''' <summary>
    ''' Same blank-or-numeric rule, with no range limits.
    ''' </summary>
    Private Sub GRD_FailureTransientData_OpeningTransient_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_FailureTransientData_OpeningTransient.ValidateEdit
        With GRD_FailureTransientData_OpeningTransient
            If Len(.EditText) = 0 Then

            ElseIf Not IsNumeric(.EditText) Then
                Dim Msg As String
                Msg = "Only real numbers are allowed."
                Msg = Msg & " Please enter a new value."
                MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
                eventArgs.Cancel = True
                Exit Sub
            End If

            eventArgs.Cancel = False
        End With
    End Sub

#End Region

#Region "iCommonJunctionForm Implementation"


#Region "Connected Pipe Labels"

    ''' <summary>
    ''' A right press on the downstream caption shows the pipe popup for the number held in
    ''' LBL_ConnectedPipe_Downstream. MouseUp hides it, so the popup stays only while the button is
    ''' held.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' Option Strict Off lets the label text convert to Integer implicitly. Text that
                ' is not a number throws, the empty Catch swallows it, and no popup appears.
                Dim PIDNumber As Integer = LBL_ConnectedPipe_Downstream.Text
                Call globalToolTipShow(objtypesEnum.objtypePipe, PIDNumber, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Any right-button release hides globalToolTip, even when MouseDown showed nothing.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Call globalToolTip.Hide()
        End If

    End Sub

    ''' <summary>
    ''' Same as the downstream caption, but reading LBL_ConnectedPipe_Upstream.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim PIDNumber As Integer = LBL_ConnectedPipe_Upstream.Text
                Call globalToolTipShow(objtypesEnum.objtypePipe, PIDNumber, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Call globalToolTip.Hide()
        End If

    End Sub


    ''' <summary>
    ''' Right-clicking the number label itself behaves like right-clicking the caption.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' PIDNumber is not passed on. The conversion still makes a non-numeric label throw
                ' before globalToolTipShow is reached, and the call then receives the raw label
                ' text.
                Dim PIDNumber As Integer = LBL_ConnectedPipe_Downstream.Text
                Call globalToolTipShow(objtypesEnum.objtypePipe, LBL_ConnectedPipe_Downstream.Text, LBL_ConnectedPipe_Downstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Call globalToolTip.Hide()
        End If

    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' As with the downstream label, the conversion only serves as a numeric check
                ' before the text is passed on.
                Dim PIDNumber As Integer = LBL_ConnectedPipe_Upstream.Text
                Call globalToolTipShow(objtypesEnum.objtypePipe, LBL_ConnectedPipe_Upstream.Text, LBL_ConnectedPipe_Upstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp

        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Call globalToolTip.Hide()
        End If

    End Sub


#End Region

#Region "Loss Mode Fields"

    ''' <summary>
    ''' When this option becomes checked, the fields are laid out for lossModelKv_metric. Unchecking
    ''' exits at once, since whichever option becomes checked does its own layout.
    ''' </summary>
    Private Sub OPT_Loss_KvConstant_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_KvConstant.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_Loss_KvConstant.Checked = False Then Exit Sub

        If Not LoadFlag Then Call ChkCustomVal(CMB_CustomList)

        Call SetLossModelFields(lossModelEnum.lossModelKv_metric)
    End Sub


    ''' <summary>
    ''' Enables the fixed value and Xt boxes when the fixed option is chosen. Focus moves to the
    ''' fixed value only outside loading, and only if the box is enabled and visible.
    ''' </summary>
    Private Sub OPT_FixedLoss_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FixedLoss.CheckedChanged

        If OPT_FixedLoss.Checked Then
            Call EnableTextBox(TXT_LossSourceFixed, True, False, False)
            Call EnableTextBox(TXT_Xt, True, False, False)

            With TXT_LossSourceFixed
                If .Enabled And .Visible And Not LoadFlag Then .Focus()
            End With

            If Not HighlightOn = 0 Then
                Call ToggleHighlightTwice()
            End If
        End If

    End Sub


    ''' <summary>
    ''' The opposite of OPT_FixedLoss: both boxes are disabled using the other EnableTextBox flags,
    ''' and focus is left where it is.
    ''' </summary>
    Private Sub OPT_FromOpenPctTable_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FromOpenPctTable.CheckedChanged

        If OPT_FromOpenPctTable.Checked Then
            Call EnableTextBox(TXT_LossSourceFixed, False, False, True)
            Call EnableTextBox(TXT_Xt, False, False, True)

            If Not HighlightOn = 0 Then
                Call ToggleHighlightTwice()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the loss inputs for one model, then refreshes the grid headers, the failure frame and
    ''' the highlighting. The parameter is only read, even though it is passed ByRef. Values with no
    ''' Case leave visibility unchanged but still run the trailing steps.
    ''' </summary>
    Private Sub SetLossModelFields(ByRef LocalLossModel As lossModelEnum)
        Select Case LocalLossModel
            Case lossModelEnum.lossModelNone
                LBL_Loss.Visible = False
                TXT_Loss.Visible = False
                FRM_LossSource.Visible = False
                LBL_Xt.Visible = False
                TXT_Xt.Visible = False
                BTN_IDInfo.Visible = False
                LBL_ID.Visible = False
                TXT_ID.Visible = False
                CMB_IDUnits.Visible = False

            ' Cv (lossModelSpecific) and Kv share one layout; only the label and option text
            ' differ. The & marks the access-key letter, for example Alt+V for "C&v:".
            Case lossModelEnum.lossModelSpecific, lossModelEnum.lossModelKv_metric
                LBL_Loss.Visible = False
                TXT_Loss.Visible = False

                If LocalLossModel = lossModelEnum.lossModelSpecific Then
                    LBL_LossSourceFixed.Text = "C&v:"
                    OPT_FixedLoss.Text = "Fixe&d Cv"
                Else
                    LBL_LossSourceFixed.Text = "K&v:"
                    OPT_FixedLoss.Text = "Fixe&d Kv"
                End If

                FRM_LossSource.Visible = True
                LBL_LossSourceFixed.Visible = True
                TXT_LossSourceFixed.Visible = True

                ' If neither source option is checked, Fixed is chosen, which raises
                ' OPT_FixedLoss_CheckedChanged. The block below sets the boxes explicitly either
                ' way, so the result does not depend on that event.
                If OPT_FixedLoss.Checked = False And OPT_FromOpenPctTable.Checked = False Then
                    OPT_FixedLoss.Checked = True
                End If

                If OPT_FixedLoss.Checked Then
                    Call EnableTextBox(TXT_LossSourceFixed, True, False, False)
                    Call EnableTextBox(TXT_Xt, True, False, False)
                Else
                    Call EnableTextBox(TXT_LossSourceFixed, False, False, True)
                    Call EnableTextBox(TXT_Xt, False, False, True)
                End If

                LBL_Xt.Visible = True
                TXT_Xt.Visible = True
                BTN_IDInfo.Visible = True
                LBL_ID.Visible = True
                TXT_ID.Visible = True
                CMB_IDUnits.Visible = True

            ' For K, TXT_Loss is shown and enabled. TXT_Xt is enabled, then hidden along with the
            ' other Cv/Kv inputs.
            Case lossModelEnum.lossModelKConstant
                LBL_Loss.Visible = True
                LBL_Loss.Text = "&K:"
                TXT_Loss.Visible = True
                Call EnableTextBox(TXT_Loss, True, False, False)
                Call EnableTextBox(TXT_Xt, True, False, False)

                FRM_LossSource.Visible = False
                LBL_Xt.Visible = False
                TXT_Xt.Visible = False
                BTN_IDInfo.Visible = False
                LBL_ID.Visible = False
                TXT_ID.Visible = False
                CMB_IDUnits.Visible = False

        End Select

        ' Headers are reloaded after every model change, including for values with no Case.
        Call LoadPctOpenGridHeaders(True)

        ' The failure transient frame is disabled only for lossModelNone.
        If LocalLossModel = lossModelEnum.lossModelNone Then
            FRM_FailureTransientData.Enabled = False
        Else
            FRM_FailureTransientData.Enabled = True
        End If

        Call LoadTransientGridHeaders()

        ' Called unconditionally here, unlike the option handlers, which test HighlightOn first.
        Call ToggleHighlightTwice()

    End Sub

#End Region

#End Region

#Region "Edit Grid Events"

    ''' <summary>
    ''' A right press opens the shared mEditGrid menu at the click point. Cancel stops the grid from
    ''' processing the press itself, so the current selection stays as it was.
    ''' </summary>
    Private Sub GRD_ControlTransientData_FirstTransient_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_ControlTransientData_FirstTransient.BeforeMouseDown
        If eventArgs.Button = MouseButtons.Right Then
            mEditGrid.Show(CType(eventSender, Control), eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The same menu is attached to the cell editor each time one is set up, so right-clicking
    ''' inside an open editor also shows mEditGrid. The cast reaches the Editor property on
    ''' C1FlexGridBase.
    ''' </summary>
    Private Sub GRD_ControlTransientData_FirstTransient_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ControlTransientData_FirstTransient.SetupEditor
        CType(GRD_ControlTransientData_FirstTransient, C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' The remaining transient grids and GRD_PctOpen repeat this pair of handlers unchanged.
    ''' </summary>
    Private Sub GRD_ControlTransientData_SecondTransient_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_ControlTransientData_SecondTransient.BeforeMouseDown
        If eventArgs.Button = MouseButtons.Right Then
            mEditGrid.Show(CType(eventSender, Control), eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub GRD_ControlTransientData_SecondTransient_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ControlTransientData_SecondTransient.SetupEditor
        CType(GRD_ControlTransientData_SecondTransient, C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
    End Sub


    Private Sub GRD_FailureTransientData_ClosingTransient_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_FailureTransientData_ClosingTransient.BeforeMouseDown
        If eventArgs.Button = MouseButtons.Right Then
            mEditGrid.Show(CType(eventSender, Control), eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub GRD_FailureTransientData_ClosingTransient_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_FailureTransientData_ClosingTransient.SetupEditor
        CType(GRD_FailureTransientData_ClosingTransient, C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub GRD_FailureTransientData_OpeningTransient_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_FailureTransientData_OpeningTransient.BeforeMouseDown
        If eventArgs.Button = MouseButtons.Right Then
            mEditGrid.Show(CType(eventSender, Control), eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub GRD_FailureTransientData_OpeningTransient_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_FailureTransientData_OpeningTransient.SetupEditor
        CType(GRD_FailureTransientData_OpeningTransient, C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub GRD_PctOpen_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_PctOpen.BeforeMouseDown
        If eventArgs.Button = MouseButtons.Right Then
            mEditGrid.Show(CType(eventSender, Control), eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub GRD_PctOpen_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PctOpen.SetupEditor
        CType(GRD_PctOpen, C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
    End Sub

#End Region

#Region "Lost Pops"

    ''' <summary>
    ''' Clicking the picture does what BTN_EditLossGrid does. The button is passed as the sender, so
    ''' the handler cannot tell the two apart.
    ''' </summary>
    Private Sub PIC_PctOpenButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_PctOpenButton.Click
        Call BTN_EditLossGrid_Click(BTN_EditLossGrid, New System.EventArgs())
    End Sub

#End Region

End Class
