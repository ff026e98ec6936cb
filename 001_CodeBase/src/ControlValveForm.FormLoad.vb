' Manages the control valve junction form's keyboard shortcuts and the setup it needs before it
' loads. F2 toggles input-field highlighting, and which loss fields take the highlight depends on
' the selected loss method and whether the loss is fixed. F5 jumps to another junction by way of
' the jump button's handler, and F1 opens help. Before loading, SetupFormBeforeLoad clears the
' cancel flag and jump targets, then builds the tabs, the override functions, the junction data
' and the grid sizes. Fonts are applied when the form loads.
Partial Friend Class ControlValveForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform
#Region "Common Junction Form Properties"
#End Region

#Region "Controls"
#End Region

#Region "Common Junction Form Procedures"

    Private Sub ControlValveForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        ' The modifier bits sit above bit 16, so integer division by &H10000 leaves them as small
        ' flags: Ctrl+Shift gives (&H20000 Or &H10000) \ &H10000 = 3.
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim oldBackColor, oldHighLightColor As System.Drawing.Color

        ' Errors are resumed past only in EXE mode, so a failing color assignment there is skipped
        ' and the rest of the handler still runs.
        If EXE_Mode Then
            On Error Resume Next
        End If

        '*****  F2  ***********************
        If KeyCode = System.Windows.Forms.Keys.F2 Then
            HighlightOn = Not HighlightOn
            ' The MDI highlight menu option is called only when the toggled state disagrees with
            ' the stored parameter setting.
            If HighlightOn <> COMPDATA.ParameterData.Highlight Then
                FORMMDI.MNU_OptionsHighlight(True)
            End If
            If HighlightOn = True Then
                ' Both variables take the highlight color, so the shared assignments after the
                ' If/Else highlight the pipe labels and the elevation and control fields.
                oldHighLightColor = GetHighlightColor()
                oldBackColor = oldHighLightColor

                If OPT_Loss_None.Checked Then
                    'DISABLED

                ElseIf OPT_Loss_Cv.Checked Or OPT_Loss_KvConstant.Checked Then
                    ' With Cv or constant Kv, only a fixed loss gets highlighted; otherwise these
                    ' fields are set to the Control color.
                    If OPT_FixedLoss.Checked Then
                        TXT_Loss.BackColor = oldHighLightColor
                        TXT_LossSourceFixed.BackColor = oldHighLightColor
                        TXT_Xt.BackColor = oldHighLightColor
                    Else
                        TXT_Loss.BackColor = System.Drawing.SystemColors.Control
                        TXT_LossSourceFixed.BackColor = System.Drawing.SystemColors.Control
                        TXT_Xt.BackColor = System.Drawing.SystemColors.Control
                    End If


                ElseIf OPT_Loss_K.Checked Then
                    TXT_Loss.BackColor = oldHighLightColor
                    TXT_LossSourceFixed.BackColor = oldHighLightColor
                    TXT_Xt.BackColor = oldHighLightColor
                End If

            Else
                ' When highlighting is off, entry fields go back to Window and the pipe labels to
                ' Control through the shared assignments below.
                oldBackColor = System.Drawing.SystemColors.Window
                oldHighLightColor = System.Drawing.SystemColors.Control

                ' TXT_Loss is reset for every loss option, but the source and Xt fields are reset
                ' only in the cases that highlighted them.
                TXT_Loss.BackColor = oldBackColor

                If OPT_Loss_Cv.Checked Or OPT_Loss_KvConstant.Checked Then
                    If OPT_FixedLoss.Checked Then
                        TXT_LossSourceFixed.BackColor = oldBackColor
                        TXT_Xt.BackColor = oldBackColor
                    End If
                ElseIf OPT_Loss_K.Checked Then
                    TXT_LossSourceFixed.BackColor = oldBackColor
                    TXT_Xt.BackColor = oldBackColor
                End If

                TXT_EventValue_FirstEvent.BackColor = oldBackColor
                TXT_EventValue_SecondEvent.BackColor = oldBackColor
            End If

            LBL_ConnectedPipe_Upstream.BackColor = oldHighLightColor
            LBL_ConnectedPipe_Downstream.BackColor = oldHighLightColor

            TXT_Elevation.BackColor = oldBackColor
            TXT_Control.BackColor = oldBackColor
            ' Override index 0 keeps the value box at the Control color whether highlighting is on
            ' or off.
            If CMB_OverrideFunction.SelectedIndex = 0 Then
                TXT_OverrideValue.BackColor = System.Drawing.SystemColors.Control
            Else
                TXT_OverrideValue.BackColor = oldBackColor
            End If

        Else
            ' Ctrl+K returns before any other key handling.
            If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then Exit Sub

            ' Jumping needs more than one junction and a form usage other than the no-jump mode.
            If KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And (FormUsage <> GlobalMod.specwinUsageEnum.specwinUsageNormalNoJump) Then
                ' Ctrl passes the negated current index and Shift passes True, so Ctrl+Shift
                ' combines both arguments.
                Select Case eventArgs.Modifiers
                    Case Keys.Control
                        JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                    Case Keys.Shift
                        JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                    Case Keys.Shift Or Keys.Control
                        JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                    Case Else
                        JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
                End Select

                BTN_Jump_Click(BTN_Jump, New System.EventArgs())
                ' KeyCode is local, so clearing it has no effect outside this handler.
                KeyCode = 0
            ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
                BTN_Help_Click(BTN_Help, New System.EventArgs())
                KeyCode = 0
            End If
        End If
    End Sub

    Private Sub ControlValveForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        CommonControls.SetFonts(Me)
    End Sub

#End Region


#Region "Common Junction Transient Form Procedures"
    Public Sub SetupFormBeforeLoad()
        ' These are reset first, so a cancel or jump target from an earlier use of the form is not
        ' kept.
        Cancelled = False
        JumpToJctIndex = 0
        JumpToPipeIndex = 0

        SetFormObj()

        ' The tab icons are built before the image list is assigned to TAB_Specs.
        Call SetTabIconImages()
        TAB_Specs.ImageList = TabIcons

        ArrangeForm()

        LoadOverrideFunctions()

        Call New_JctLoad()

        'Defect 832 - don't persist columns width for short grids
        SizeGridGeneric(GRD_RateLimits, 10, 0, False, False)

        SizeGridGenericTopBottomRowsOnly(GRD_ControlTransientData_FirstTransient, 10, 0)
        SizeGridGenericTopBottomRowsOnly(GRD_ControlTransientData_SecondTransient, 10, 0)

        SizeGridGenericTopBottomRowsOnly(GRD_FailureTransientData_ClosingTransient, 10, 0)
        SizeGridGenericTopBottomRowsOnly(GRD_FailureTransientData_OpeningTransient, 10, 0)
    End Sub

#End Region


End Class
