' Handles the valve form's events for choosing how valve loss is entered: a fixed loss or a
' percent-open table, a reduced-port loss model, and alternate 3-K or equivalent-length methods
' whose coefficient boxes are guarded against typing. It also wires the transient and percent-open
' grids to the shared mEditGrid menu, keeps the event and transient-data tabs in step, and syncs
' the design alert checklist to JctObj(CurrentJctIndex). Most option handlers act only when their
' control becomes checked, then set textbox states through CommonControls.EnableTextBox. Most
' reduced-port edits end in ConfigureRedPortLossModel. LoadFlag holds back focus moves and
' reduced-port side effects while the form is being filled.
Option Compare Text
Option Strict Off
Option Explicit On

#Region " Naming Protocol "
' Variable names use these types of prefix's:   "T" = Type,
'                                               "e" = Enumeration in a Type,
'                                               "M" = Module level,
'                                               "A" = Argument passing to a procedure,
'                                               "L" = Local scope,
'                                               "I" = ByRef argument,
'                                               "C" = Const values.
#End Region

Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform
    Implements JUNCTION.iSpecWinOptimization

#Region "Junction data declarations and form initialization/termination"

#End Region

#Region " Controls "

#End Region

#Region " Source of Valve Loss Data Options"

    ''' <summary>
    ''' CheckedChanged fires for both the option being cleared and the one being set, so returning
    ''' on unchecked means only the newly selected option reconfigures the boxes. This leaves
    ''' percent-open disabled and the loss and xt boxes enabled, the reverse of
    ''' OPT_FromOpenPctTable.
    ''' </summary>
    Private Sub OPT_FixedLoss_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FixedLoss.CheckedChanged
        If Not OPT_FixedLoss.Checked Then Exit Sub
        LBL_PctOpen.Enabled = False
        TXT_PctOpen.Enabled = False
        With TXT_PctOpen
            CommonControls.EnableTextBox(TXT_PctOpen, False, True, True)
        End With
        With TXT_Loss
            CommonControls.EnableTextBox(TXT_Loss, True, False, False)
        End With
        With TXT_xt
            CommonControls.EnableTextBox(TXT_xt, True, False, False)
        End With

        ' Focus moves only when the box can take it and LoadFlag is clear, so setting this option
        ' while loading does not pull focus.
        If (TXT_Loss.Enabled = True And TXT_Loss.Visible = True) And Not LoadFlag Then TXT_Loss.Focus()

        If (HighlightOn = True) Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Mirror of OPT_FixedLoss: percent-open becomes editable, and the loss and xt boxes are
    ''' disabled because they follow from the table.
    ''' </summary>
    Private Sub OPT_FromOpenPctTable_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FromOpenPctTable.CheckedChanged
        If Not OPT_FromOpenPctTable.Checked Then Exit Sub
        LBL_PctOpen.Enabled = True
        TXT_PctOpen.Enabled = True
        With TXT_PctOpen
            CommonControls.EnableTextBox(TXT_PctOpen, True, False, False)
        End With
        With TXT_Loss
            CommonControls.EnableTextBox(TXT_Loss, False, False, True)
        End With
        With TXT_xt
            CommonControls.EnableTextBox(TXT_xt, False, False, True)
        End With

        If (TXT_PctOpen.Enabled = True And TXT_PctOpen.Visible = True) And Not LoadFlag Then
            ' With no percent-open value yet, the loss box is cleared so it does not show a fixed
            ' loss left over from the other mode.
            If (Len(TXT_PctOpen.Text) = 0) Then TXT_Loss.Text = ""
            TXT_PctOpen.Focus()
        End If

        If (HighlightOn = True) Then ToggleHighlightTwice()
    End Sub

#End Region

#Region " Red Port Loss Controls "

    ''' <summary>
    ''' Checked makes the inlet angle the only editable angle and disables the outlet. Unchecked
    ''' enables the outlet and seeds it from the inlet, so it starts equal to the shared angle. The
    ''' outlet text is copied only on unchecking. Indeterminate changes no box. Every state ends by
    ''' rebuilding the model.
    ''' </summary>
    Private Sub CHK_AngleSame_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_AngleSame.CheckedChanged
        Select Case (CHK_AngleSame.CheckState)
            Case CheckState.Checked
                Call CommonControls.EnableTextBox(TXT_OutletAngle, False, False, True)
                Call CommonControls.EnableTextBox(TXT_InletAngle, True, True, False)
            Case CheckState.Unchecked
                Call CommonControls.EnableTextBox(TXT_OutletAngle, True, True, False)
                TXT_OutletAngle.Text = TXT_InletAngle.Text
                If ((TXT_OutletAngle.Enabled = True) And (TXT_OutletAngle.Visible = True)) Then TXT_OutletAngle.Focus()
        End Select
        Call ConfigureRedPortLossModel()
    End Sub

    Private Sub CMB_RedPortType_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_RedPortType.Leave
        Call ConfigureRedPortLossModel()
    End Sub

    ''' <summary>
    ''' Skipped under LoadFlag so filling the combo during load does not rerun the model. Otherwise
    ''' SymetricReduction runs first, then the image is updated, and then ConfigureRedPortLossModel
    ''' is called with True, the only call here that passes an argument.
    ''' </summary>
    Private Sub CMB_RedPortType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_RedPortType.SelectedIndexChanged
        If Not LoadFlag Then
            Call SymetricReduction()
            Call SetRedPortTypeImage()
            Call ConfigureRedPortLossModel(True)
        End If
    End Sub

    ''' <summary>
    ''' The large preview is brought to the front over the small image. It is hidden on leaving the
    ''' large image itself, because once shown it covers the small one and the mouse leaves it, not
    ''' the small one.
    ''' </summary>
    Private Sub IMG_RedPortType_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles IMG_RedPortType.MouseEnter
        With Me.IMG_LargeRedPortType
            .BringToFront()
            .Visible = True
        End With
    End Sub

    Private Sub IMG_LargeRedPortType_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles IMG_LargeRedPortType.MouseLeave
        With Me.IMG_LargeRedPortType
            .Visible = False
            .SendToBack()
        End With
    End Sub

    Private Sub CHK_RedPortLoss_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_RedPortLoss.CheckedChanged

        ' The generic-valve message shows only with the handbook source and a base diameter of
        ' zero or less. It is hidden when handbook is not selected. With handbook selected and a
        ' positive diameter, its visibility is left as it was.
        If GetBaseDiameter() <= 0 And OPT_ValveSource_Handbook.Checked Then
            LBL_GenericValveMessage.Visible = True
        Else
            If OPT_ValveSource_Handbook.Checked = False Then LBL_GenericValveMessage.Visible = False
        End If

        ' The port units list is reloaded on every toggle. The label text decides which list: area
        ' units if it mentions "Area", otherwise diameter units.
        If LBL_PortDia.Text.Contains("Area") Then
            UNITS.Load_Area_Units(CMB_RedPortUnits)
        Else
            UNITS.Load_Diameter_Units(CMB_RedPortUnits)
        End If

        ' Turning the model on disables direct loss entry and forces the user-defined valve
        ' source, which raises that option's own CheckedChanged. Setting CHK_AngleSame raises its
        ' handler only if its state changes, so ConfigureRedPortLossModel is also called directly
        ' to be sure it runs.
        If CHK_RedPortLoss.Checked Then
            CommonControls.EnableTextBox(TXT_Loss, False, False, True)
            OPT_ValveSource_User.Checked = True
            FRM_RedPortLoss.Enabled = True
            IMG_RedPortType.Visible = True
            CommonControls.EnableTextBox(TXT_PortDia, True, False, False)
            CHK_AngleSame.Checked = True
            ConfigureRedPortLossModel()
        Else
            ' Turning it off gives loss entry back to TXT_Loss and disables the port diameter and
            ' the reduced-port frame.
            CommonControls.EnableTextBox(TXT_Loss, True, False, False)
            FRM_RedPortLoss.Enabled = False
            IMG_RedPortType.Visible = False
            CommonControls.EnableTextBox(TXT_PortDia, False, True, True)
        End If

        If (HighlightOn = True) Then ToggleHighlightTwice()
    End Sub

    Private Sub TXT_PortDia_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_PortDia.Leave
        Call ConfigureRedPortLossModel()
    End Sub

    Private Sub TXT_InletAngle_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_InletAngle.Leave
        Call ConfigureRedPortLossModel()
    End Sub

    Private Sub TXT_OutletAngle_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_OutletAngle.Leave
        Call ConfigureRedPortLossModel()
    End Sub

    Private Sub CMB_RedPortUnits_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_RedPortUnits.Leave
        Call ConfigureRedPortLossModel()
    End Sub

#End Region

#Region "Form Load"

    Private Sub ValveForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call SetFonts(Me)
        ' In EXE_Mode the layout is left at design size. Otherwise the event and transient frames
        ' each grow by 32 pixels and TAB_Event moves down 32, so the tab keeps its place relative
        ' to the taller frames.
        If EXE_Mode Then Exit Sub
        'increase the control size to allow for the transient grid
        With FRM_Event
            .Height = .Height + 32
        End With
        With FRM_TransientData
            .Height = .Height + 32
        End With
        With TAB_Event
            .Top = .Top + 32
        End With
    End Sub

#End Region

#Region "Form Transient grid commands"
    ''' <summary>
    ''' A right-click opens the shared mEditGrid menu at the mouse point, and Cancel stops the
    ''' grid's own mouse-down handling, such as moving the selection.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_FirstTransient.BeforeMouseDown
        If e.Button = MouseButtons.Right Then
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The in-cell editor gets the same menu, so a right-click while a cell is being edited shows
    ''' mEditGrid as well.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.SetupEditor
        Me.GRD_TransientData_FirstTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub


    Private Sub GRD_TransientData_SecondTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_SecondTransient.BeforeMouseDown
        If e.Button = MouseButtons.Right Then
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.SetupEditor
        Me.GRD_TransientData_SecondTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub


    Private Sub GRD_PctOpen_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_PctOpen.BeforeMouseDown
        If e.Button = MouseButtons.Right Then
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_PctOpen_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PctOpen.SetupEditor
        Me.GRD_PctOpen.Editor.ContextMenuStrip = mEditGrid
    End Sub


    ''' <summary>
    ''' Keeps the transient-data tab matched to the selected event tab. Any other selection falls
    ''' back to the first transient. This runs only on a click, not when SelectedTab is set in code.
    ''' </summary>
    Private Sub TAB_Event_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event.Click
        If Me.TAB_Event_FirstEvent.IsSelected Then
            Me.TAB_TransientData.SelectedTab = Me.TAB_TransientData_FirstTransient
        ElseIf Me.TAB_Event_SecondEvent.IsSelected Then
            Me.TAB_TransientData.SelectedTab = Me.TAB_TransientData_SecondTransient
        Else
            Me.TAB_TransientData.SelectedTab = Me.TAB_TransientData_FirstTransient
        End If
    End Sub

    ''' <summary>
    ''' Reverse of TAB_Event_Click: the selected transient tab picks the matching event tab, with
    ''' the first event as the fallback.
    ''' </summary>
    Private Sub TAB_TransientData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData.Click
        If Me.TAB_TransientData_FirstTransient.IsSelected Then
            Me.TAB_Event.SelectedTab = Me.TAB_Event_FirstEvent
        ElseIf Me.TAB_TransientData_SecondTransient.IsSelected Then
            Me.TAB_Event.SelectedTab = Me.TAB_Event_SecondEvent
        Else
            Me.TAB_Event.SelectedTab = Me.TAB_Event_FirstEvent
        End If
    End Sub
#End Region

#Region " Configure secondary and tertiary loss textboxes "
    '==========================================================================================
    '   This subroutine is called when user attempts to edit the TXT_Loss2 textbox.
    '==========================================================================================

    Private Sub TXT_Loss2_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss2.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim sMsg As String

        ' Delete and Insert raise KeyDown but no KeyPress character, so they are blocked here.
        ' SuppressKeyPress is what stops the key. Under source 2 (the 3-K message) this does not
        ' check for loss type 11, so Delete and Insert are refused for every 3-K type. Source 3
        ' uses the equivalent-length message.
        Select Case GetOption(FRM_ValveSource)
            Case 2
                If (KeyCode = System.Windows.Forms.Keys.Delete) Or (KeyCode = System.Windows.Forms.Keys.Insert) Then
                    sMsg = "3-K valve losses cannot be modified. To enter"
                    sMsg = sMsg & " custom loss coefficients select the User Defined 3-K type."
                    Call MsgBox(sMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
                    KeyCode = 0
                    eventArgs.SuppressKeyPress = True
                End If
            Case 3
                If (KeyCode = System.Windows.Forms.Keys.Delete) Or (KeyCode = System.Windows.Forms.Keys.Insert) Then
                    sMsg = "Adjusted Equivalent Length valve losses cannot be modified."
                    Call MsgBox(sMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
                    KeyCode = 0
                    eventArgs.SuppressKeyPress = True
                End If
        End Select

    End Sub

    Private Sub TXT_Loss2_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss2.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        Dim sMsg As String

        ' Typed characters are stopped by replacing KeyChar with Chr(0) and marking the event
        ' handled. Under source 2 typing is allowed only for loss type 11, the entry
        ' CMB_AltLoss_SelectedIndexChanged leaves blank for user values. Under source 3 all typing
        ' is refused.
        Select Case GetOption(FRM_ValveSource)
            Case 2
                If Not CMB_AltLoss.AFTListSelectedValue = 11 Then
                    sMsg = "3-K valve losses cannot be modified. To enter"
                    sMsg = sMsg & " custom loss coefficients select the User Defined 3-K type."
                    Call MsgBox(sMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
                    KeyAscii = 0
                End If
            Case 3
                sMsg = "Adjusted Equivalent Length valve losses cannot be modified."
                Call MsgBox(sMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
                KeyAscii = 0
        End Select

        eventArgs.KeyChar = Chr(KeyAscii)
        If (KeyAscii = 0) Then eventArgs.Handled = True

    End Sub

    '==========================================================================================
    '   This subroutine is called when user attempts to edit the TXT_Loss3 textbox.
    '==========================================================================================
    Private Sub TXT_Loss3_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss3.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim sMsg As String
        Dim iValveSource As Integer

        ' TXT_Loss3 guards only source 2. Any other source lets Delete and Insert through.
        iValveSource = GetOption(FRM_ValveSource)
        Select Case iValveSource
            Case 2
                If (KeyCode = System.Windows.Forms.Keys.Delete) Or (KeyCode = System.Windows.Forms.Keys.Insert) Then
                    sMsg = "3-K valve losses cannot be modified. To enter"
                    sMsg = sMsg & " custom loss coefficients select the User Defined 3-K type."
                    Call MsgBox(sMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
                    KeyCode = 0
                    eventArgs.SuppressKeyPress = True
                End If
        End Select

    End Sub

    Private Sub TXT_Loss3_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss3.KeyPress
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        Dim sMsg As String
        Dim iValveSource As Integer

        iValveSource = GetOption(FRM_ValveSource)
        ' Same rule as TXT_Loss2 under source 2: characters are accepted only when loss type 11 is
        ' selected.
        Select Case iValveSource
            Case 2
                If Not CMB_AltLoss.AFTListSelectedValue = 11 Then
                    sMsg = "3-K valve losses cannot be modified. To enter"
                    sMsg = sMsg & " custom loss coefficients select the User Defined 3-K type."
                    Call MsgBox(sMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, AFTAppName)
                    KeyAscii = 0
                End If
        End Select

        eventArgs.KeyChar = Chr(KeyAscii)
        If (KeyAscii = 0) Then eventArgs.Handled = True

    End Sub

#End Region

#Region " Alternate Loss Methods "
    Private Sub CMB_AltLoss_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_AltLoss.SelectedIndexChanged
        Dim k_EquivLength As Single
        ' All three boxes are cleared first, so a negative (no) selection, a user-entry type or a
        ' missing upstream pipe leaves them empty. Each assignment to TXT_Loss raises
        ' TXT_Loss_TextChanged.
        TXT_Loss.Text = "" : TXT_Loss2.Text = "" : TXT_Loss3.Text = ""
        Dim k1_Table As Single
        Dim Ki As Single
        Dim Kd As Single
        Dim K2 As Single
        Dim iLossType As Integer = CMB_AltLoss.AFTListSelectedValue
        If iLossType < 0 Then Exit Sub
        ' The branch is chosen by SystemData.AltLossFactorMethod, not by which valve-source option
        ' is checked.
        Select Case SystemData.AltLossFactorMethod
            Case alternateLossMethodEnum.alternateLossMethod3K
                Select Case iLossType
                    Case 11
                        TXT_Loss.Text = "" : TXT_Loss2.Text = "" : TXT_Loss3.Text = ""
                    Case Else
                        ' The three outputs fill Loss, Loss2 and Loss3 in that order.
                        ' OPT_ValveSource_Darby3K labels these boxes K1, Ki and Kd.
                        Darby3KLossTypeValues_Valves(iLossType, K2, Ki, Kd)
                        TXT_Loss.Text = ToSTR(K2)
                        TXT_Loss2.Text = ToSTR(Ki)
                        TXT_Loss3.Text = ToSTR(Kd)
                End Select
            Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                Select Case iLossType
                    ' Type 3 is the user-entered length. Its note says the entry is taken as based
                    ' on the upstream pipe's diameter and Hazen-Williams factor, so no table
                    ' lookup is done.
                    Case 3
                        TXT_Loss.Text = "" : TXT_Loss2.Text = ""
                        LBL_Loss.Text = "Equivalent Length (User):"
                        LBL_EquivLength_Note.Text = "User Equivalent Length values are assumed to be based on the upstream pipe diameter and Hazen-Williams factor."
                    Case Else
                        LBL_Loss.Text = "Equivalent Length (Table):"
                        ' A table lookup needs an upstream pipe. With an index of 0 or less, both
                        ' boxes stay blank.
                        Dim iPipe_Up As Integer = FormJctObj.GetUpstreamPipeIndex
                        If iPipe_Up > 0 Then
                            ' IDFeet is multiplied by 12 to pass inches, so a 0.5 ft bore is
                            ' passed as 6. Roughness type 3 passes the pipe's own roughness as the
                            ' C factor. Any other type passes 120, as the note states.
                            If PipeObj(iPipe_Up).RoughnessType = 3 Then
                                EquivLengthLossTypeValues_Valves(SystemData.AltLossFactorMethod, iLossType, PipeObj(iPipe_Up).IDFeet(diaChangeEnum.diaSolverReduced) * 12, k_EquivLength, k1_Table, PipeObj(iPipe_Up).Roughness)
                            Else
                                EquivLengthLossTypeValues_Valves(SystemData.AltLossFactorMethod, iLossType, PipeObj(iPipe_Up).IDFeet(diaChangeEnum.diaSolverReduced) * 12, k_EquivLength, k1_Table, 120.0!)
                            End If
                            ' A negative table length means no value applies, so both boxes show
                            ' the special not-available text instead of a number.
                            If k_EquivLength < 0 Then
                                TXT_Loss.Text = GetSpecialOutputTextNA() : TXT_Loss2.Text = GetSpecialOutputTextNA()
                            Else
                                TXT_Loss.Text = ToSTR(k_EquivLength) : TXT_Loss2.Text = ToSTR(k1_Table)
                            End If
                        Else
                            TXT_Loss.Text = "" : TXT_Loss2.Text = ""
                        End If
                        LBL_EquivLength_Note.Text = "Table Equivalent Length values are based on Schedule 40 Steel pipe diameters, and a Hazen-Williams factor of C=120. The values are adjusted for actual upstream pipe diameter and Hazen-Williams factor. If Hazen-Williams factors are not used, C=120 will be assumed."
                End Select
        End Select
        If (HighlightOn = True) Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_ValveSource_EquivLength_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ValveSource_EquivLength.CheckedChanged
        ' The layout uses fixed pixel positions: loss-model frame 52 high, and Loss2 placed under
        ' Loss with its units label 5 px to the right. Curve, reduced-port and loss-source
        ' controls are hidden, and equivalent length is the only loss-model option shown. Width
        ' and Left are increased by 111 and 115 from their current values rather than set
        ' outright.
        If Not OPT_ValveSource_EquivLength.Checked Then Exit Sub
        TAB_Curve.Visible = False
        CHK_RedPortLoss.Visible = False
        FRM_RedPortLoss.Visible = False
        FRM_LossSource.Visible = False
        FRM_LossModel.Height = 52
        CMB_GenericValves.Enabled = False : CMB_GenericValves.AFTList.Clear()
        CMB_AltLoss.Enabled = True
        Call LoadEquivLengthLossTypeText_Valves(CMB_AltLoss)
        Call ClearOptions(FRM_LossModel)
        OPT_Loss_CvConstant.Visible = False : OPT_Loss_KvConstant.Visible = False
        OPT_Loss_KConstant.Visible = False : OPT_Loss_ResistanceCurve.Visible = False
        BTN_Constants.Visible = False
        OPT_Loss_EquivLength.Top = OPT_Loss_CvConstant.Top + 5
        OPT_Loss_EquivLength.Visible = True : OPT_Loss_EquivLength.Checked = True
        LBL_Loss.Top = FRM_LossModel.Top + 12 : LBL_Loss.Text = "Equivalent Length (Table):"
        LBL_Loss.Width = LBL_Loss.Width + 111
        TXT_Loss.Top = FRM_LossModel.Top + 10 : TXT_Loss.Left = TXT_Loss.Left + 115
        LBL_Loss2.Text = "Equivalent Length (Adjusted):" : LBL_Loss2.Width = LBL_Loss2.Width + 111
        LBL_Loss2.Left = LBL_Loss.Left : LBL_Loss2.Top = LBL_Loss.Top + LBL_Loss.Height + 8
        LBL_Loss2.Visible = True
        TXT_Loss2.Left = TXT_Loss.Left : TXT_Loss2.Top = TXT_Loss.Top + TXT_Loss.Height + 2
        TXT_Loss2.Visible = True : TXT_Loss2.BringToFront()
        LBL_EquivLengthTable_Units.Visible = True
        LBL_EquivLengthModified_Units.Visible = True : LBL_EquivLengthModified_Units.BringToFront()
        LBL_EquivLengthTable_Units.Top = LBL_Loss.Top
        LBL_EquivLengthTable_Units.Left = TXT_Loss.Left + TXT_Loss.Width + 5
        LBL_EquivLengthModified_Units.Top = LBL_Loss2.Top
        LBL_EquivLengthModified_Units.Left = TXT_Loss2.Left + TXT_Loss2.Width + 5
        LBL_Image.Visible = False : IMG_3KEquation.Left = 381
        IMG_3KEquation.Top = LBL_Image.Top + 20 : IMG_3KEquation.Visible = False
        FRM_ValveDef.Visible = False
        LBL_EquivLength_Note.Visible = True
        LBL_EquivLength_Note.Left = LBL_Loss.Left : LBL_EquivLength_Note.Top = TXT_Loss2.Top + TXT_Loss2.Height + 10
        If (HighlightOn = True) Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_ValveSource_Darby3K_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ValveSource_Darby3K.CheckedChanged
        ' The frame is set to 135 high to fit three stacked coefficient rows and the 3-K equation
        ' image. K constant is checked, and Cv, Kv and curve are disabled, so K is the only usable
        ' model. Clearing CHK_RedPortLoss raises its handler if it was checked, which re-enables
        ' TXT_Loss.
        If (OPT_ValveSource_Darby3K.Checked = False) Then Exit Sub
        FRM_LossModel.Height = 135
        CMB_GenericValves.Enabled = False : CMB_GenericValves.AFTList.Clear()
        CMB_AltLoss.Enabled = True
        Call LoadDarby3KLossTypeText_Valves(CMB_AltLoss)
        Call ClearOptions(FRM_LossModel)
        OPT_Loss_KConstant.Checked = True
        OPT_Loss_EquivLength.Visible = False : OPT_Loss_CvConstant.Visible = True
        OPT_Loss_KvConstant.Visible = True : OPT_Loss_KConstant.Visible = True
        OPT_Loss_ResistanceCurve.Visible = True : BTN_Constants.Visible = True
        OPT_Loss_CvConstant.Enabled = False : OPT_Loss_KvConstant.Enabled = False
        OPT_Loss_KvConstant.Enabled = False : OPT_Loss_ResistanceCurve.Enabled = False
        FRM_RedPortLoss.Enabled = False : CHK_RedPortLoss.Checked = False
        CHK_RedPortLoss.Enabled = False
        LBL_Loss.Text = "K1:" : LBL_Loss2.Text = "Ki:" : LBL_Loss2.Left = LBL_Loss.Left + 4
        LBL_Loss2.Top = LBL_Loss.Top + LBL_Loss.Height + 8 : LBL_Loss2.Visible = True
        TXT_Loss2.Left = TXT_Loss.Left : TXT_Loss2.Top = TXT_Loss.Top + TXT_Loss.Height + 2
        TXT_Loss2.Visible = True
        LBL_Loss3.Text = "Kd:" : LBL_Loss3.Left = LBL_Loss.Left + 1
        LBL_Loss3.Top = LBL_Loss2.Top + LBL_Loss2.Height + 8 : LBL_Loss3.Visible = True
        TXT_Loss3.Left = TXT_Loss2.Left : TXT_Loss3.Top = TXT_Loss2.Top + TXT_Loss2.Height + 2
        TXT_Loss3.Visible = True : LBL_Image.Visible = True : IMG_3KEquation.Left = 381
        IMG_3KEquation.Top = LBL_Image.Top + 20 : IMG_3KEquation.Visible = True
        FRM_ValveDef.Visible = False
        If (HighlightOn = True) Then ToggleHighlightTwice()
    End Sub

    Private Sub TXT_Loss_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Loss.TextChanged
        ' For a user-entered equivalent length, the adjusted length is the same as the entry, so
        ' Loss2 mirrors Loss as it is typed. This tests SelectedIndex, while
        ' CMB_AltLoss_SelectedIndexChanged tests AFTListSelectedValue.
        If OPT_ValveSource_EquivLength.Checked = True And CMB_AltLoss.SelectedIndex = 3 Then TXT_Loss2.Text = TXT_Loss.Text
    End Sub
#End Region

#Region " Design Alert Management Functions "

    Private Sub LST_DesignAlerts_ItemCheck(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        ' ItemCheck is raised before the item's state changes, so NewValue is the pending state.
        ' CBool gives False for Unchecked (0) and True for Checked or Indeterminate. The list
        ' item's value is a set ID that is mapped to the junction's alert index. An index of 0 or
        ' less means no match, and no usage is updated. The event args go to
        ' CheckDesignAlertsOnTab along with the call.
        If eventArgs.Index < 0 Then Exit Sub
        Dim iSetID As Integer = CType(LST_DesignAlerts.Items(eventArgs.Index), AFTListItem).Value
        Dim iDA As Integer
        Dim bState As Boolean = CBool(eventArgs.NewValue)
        iDA = DesignAlertMgr.GetDAIndexFromSetID(iSetID)
        If iDA > 0 Then JctObj(CurrentJctIndex).UpdateDesignAlertUsage(iDA, bState)
        Call CheckDesignAlertsOnTab(eventArgs)
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAAll.Click
        ' ListSelect is passed -1, 0 or 1 by the All, None and Invert buttons. Each then refreshes
        ' the tab state.
        ListSelect(-1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub
    Private Sub BTN_DANone_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_DANone.Click
        ListSelect(0, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAInvert.Click
        ListSelect(1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAManager_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAManager.Click
        Dim frmDar As New DesignAlertMgrFrm
        Dim i As Integer
        Dim iListIndex As Integer

        ' The manager opens modally and is disposed once closed. Its edits may change the alert
        ' sets, so the list is rebuilt afterward.
        With frmDar
            .HideObjectList = True
            .ShowDialog(Me)
            .Dispose()
        End With

        ' After the rebuild, each set ID stored on the current junction (1-based) is found in the
        ' list and checked. IDs no longer in the list return a negative index and are skipped.
        ' SetItemChecked raises ItemCheck, so each re-check also goes through
        ' UpdateDesignAlertUsage.
        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 23, True)
        If (CurrentJctIndex > 0) Then
            For i = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                iListIndex = CommonControls.Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(i))
                If (iListIndex >= 0) Then LST_DesignAlerts.SetItemChecked(iListIndex, True)
            Next
        End If
        Call CheckDesignAlertsOnTab()
    End Sub

#End Region

End Class
