' Event handlers for the general component (junction) editing form. They cover the loss-multiplier
' grid (its context menu and per-cell validation), cost and curve-fit dialogs, jumping to another
' junction or pipe, copying data from another junction, and validation before closing. FormJctObj
' holds the form's working junction. JctObj(0) serves as a scratch slot that child dialogs read
' and write, and results are copied back into FormJctObj only when the dialog returns OK. LoadFlag
' is raised while the form is being filled, so change handlers ignore the events that filling
' fires. JumpToJctIndex and JumpToPipeIndex carry a pending navigation target.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.math

Partial Friend Class GeneralComponentForm
    Inherits System.Windows.Forms.Form
#Region "SpecificFormHandlers"

    ''' <summary>
    ''' Context menu for the loss-multiplier grid. The menu is hidden first, and the action is then
    ''' chosen by the clicked item's Name. Clear empties the grid and rebuilds the headers to match
    ''' the selected loss model: option 0 gives a "Cv" column, 7 gives "Kv", 1 gives "K", and any
    ''' other option passes False with an empty label.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        mEditGrid.Hide()
        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(GRD_LossMultiplier)
            Case mClear.Name
                GRD_LossMultiplier.Clear()
                Select Case GetOption(FRM_LossModel, -1)
                    Case 0
                        SpecWindowLoadMultiplierHeaders(Me, True, "Cv", True, False, False, 0)
                    Case 7
                        SpecWindowLoadMultiplierHeaders(Me, True, "Kv", True, False, False, 0)
                    Case 1
                        SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
                    Case Else
                        SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
                End Select
                SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)
            Case mImport.Name
                SpecWindowImportMultipliers(GRD_LossMultiplier, 0)
            Case mCopy.Name
                SpecWindowCopyMultipliers(GRD_LossMultiplier, False, False)
        End Select
    End Sub
    Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
        GetNominalID(Me)
    End Sub
    Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
        SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 2, 3)
    End Sub
    ''' <summary>
    ''' The cost manager is set up against junction slot 0. When an existing junction is being
    ''' edited (CurrentJctIndex &gt; 0), slot 0 is first rebuilt as a fresh copy of the form's
    ''' object. Otherwise slot 0 is used as it stands.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click

        Dim ReturnValue As System.Windows.Forms.DialogResult
        If CurrentJctIndex > 0 Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType((FormJctObj.JctType))
            JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If
        Dim XferMgrForm As New CostApplyMgrForm

        With XferMgrForm
            .SetupForm(COMPDATA.objtypesEnum.objtypeJct, 0)
            ReturnValue = .ShowDialog(Me)
        End With
        'apply changes
        If ReturnValue = Windows.Forms.DialogResult.OK Then
            ' Copy mode 9 matches the copy into slot 0 above, so the same data travels both ways.
            ' The cost list is then refreshed from the updated object.
            FormJctObj.CopyMeFrom(JctObj(0), 9)
            FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        XferMgrForm.Dispose()
    End Sub

    ''' <summary>
    ''' Resets the focus markers to zero, so the next BeforeEdit records the new cell.
    ''' </summary>
    Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit

        RowOnFocus = 0
        ColOnFocus = 0

    End Sub

    ''' <summary>
    ''' RowOnFocus and ColOnFocus are both zero only when no edit is in progress. The first
    ''' BeforeEdit records the cell and opens the editor with EditCell, and the zero test guards
    ''' against recording a cell again before AfterEdit clears the markers.
    ''' </summary>
    Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit

        If ColOnFocus = 0 And RowOnFocus = 0 Then
            ColOnFocus = eventArgs.Col
            RowOnFocus = eventArgs.Row
            GRD_LossMultiplier.EditCell()
        End If


    End Sub

    Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit

    End Sub

    ''' <summary>
    ''' Validates a grid cell before it is accepted. Empty text is always allowed, and non-numeric
    ''' text is rejected with a message. Numeric text is copied into TXT_Check, because
    ''' CheckParameterMagnitude works on a text box. Setting Cancel to True keeps the editor open on
    ''' the bad value.
    ''' </summary>
    Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit
        With GRD_LossMultiplier
            If Len(.EditText) = 0.0# Then
                'Nothing Entered  - allow
            Else
                If Not IsNumeric(.EditText) Then
                    Dim Msg As String
                    Msg = "Only real numbers are allowed."
                    Msg = Msg & " Please enter a new value."
                    MsgBox(Msg, MsgBoxStyle.Exclamation, GlobalMod.AFTAppName)
                    eventArgs.Cancel = True
                    GoTo EventExitSub
                End If

                Dim ErrorFlag As Boolean = False 'true if a value is out of bounds
                TXT_Check.Text = .EditText
                ' Column 1 holds diameters, and columns 2 and 4 hold multipliers. Column 3 is only
                ' checked under loss models 0, 1 and 7, the same models that give it a Cv, K or Kv
                ' header when the grid is cleared. Columns 3 and 5 use their header text as the
                ' label in the message.
                Select Case eventArgs.Col
                    Case 1
                        CheckParameterMagnitude(TXT_Check, "Diameter", 0.0, MagnitudeValueTypeEnum.magnitudeLessThan, 0.0, MagnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFlag, False)
                    Case 2, 4
                        CheckParameterMagnitude(TXT_Check, "Multiplier", 0.0, MagnitudeValueTypeEnum.magnitudeLessThan, 0.0, MagnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFlag, False)

                    Case 3
                        Select Case GetOption(FRM_LossModel, -1)
                            Case 0, 1, 7
                                CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 3), 0.0, MagnitudeValueTypeEnum.magnitudeLessThan, 0.0, MagnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFlag, False)
                        End Select
                    Case 5
                        ' Column 5 alone passes magnitudeEqualOrLessThan instead of
                        ' magnitudeLessThan, so its lower-bound test against 0 differs from the
                        ' other columns.
                        CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 5), 0.0, MagnitudeValueTypeEnum.magnitudeEqualOrLessThan, 0.0, MagnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFlag, False)

                End Select
                If ErrorFlag Then
                    eventArgs.Cancel = True
                    GoTo EventExitSub
                End If
            End If
            ' Reached only for empty text or a value that passed its check. The GoTo jumps past
            ' this line.
            eventArgs.Cancel = False
EventExitSub:
        End With
    End Sub
#End Region
#Region "Specialized Functions to help compresss code"

    Private Sub Label1_Click()

    End Sub

    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            ' Any selection is cleared as soon as it is made, so the list works as a read-only
            ' display.
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With
    End Sub
    Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub
    Private Sub PIC_ButtonImage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_ButtonImage.Click
        ' Clicking the picture behaves exactly like clicking the edit-loss-grid button.
        BTN_EditLossGrid_Click(BTN_EditLossGrid, New System.EventArgs())
    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedIndexChanged

        ' The status list is rebuilt only when the last tab is selected. The optional-data and
        ' design-alert tab markers are refreshed on every tab change.
        If TAB_Specs.SelectedIndex = TAB_Specs.TabPages.Count - 1 Then
            UpdateStatusList()
        End If
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()

    End Sub
    Private Sub CheckOptionalDataOnTab()
        With TAB_Optional
            .Text = Trim(TAB_Optional.Text)
            ' This is a text comparison, so a design factor of "1.0" still differs from "1" and
            ' shows the marker image 4. An image index of -1 removes the marker.
            If TXT_DesignFactorJct.Text <> "1" Or GetOption(FRM_SpecialCondition, -1) >= 1 Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    Private Sub TXT_MaxAxisValue_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxAxisValue.TextChanged
        ' The typed value is written straight into the junction on every keystroke, and the graph
        ' is only redrawn when the now-enabled update button is pressed.
        FormJctObj.SpecificJunctionType.MaxGraphX = CSingle(TXT_MaxAxisValue.Text, False, False)
        BTN_UpdateGraph.Enabled = True
    End Sub
    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
        ' Cancelled is set alongside DialogResult so that code reading the form after it closes
        ' can also see the cancellation.
        Cancelled = True
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub

    Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click
        ' In EXE mode, run-time errors in this handler are skipped and execution continues with
        ' the next statement. The same pattern is used by the other handlers that start this way.
        If EXE_Mode Then On Error Resume Next
        Dim ReturnValue As New System.Windows.Forms.DialogResult
        Dim FitCurveForm As CurveFitConfigurationForm
        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)
        ' The flashing that draws attention to this button stops once it is clicked.
        ButtonFlash(False)
        FitCurveForm = New CurveFitConfigurationForm
        With FitCurveForm
            .ShowJctData(Me, False)
            ReturnValue = .ShowDialog(Me)
        End With
        Me.BringToFront()
        ' On OK, the fitted data is moved back into the form, the loss controls are rearranged,
        ' the curve is redrawn and the graph tab is shown.
        If ReturnValue = Windows.Forms.DialogResult.OK Then
            With FitCurveForm
                .XferJctDataFromForm(Me)
                LossControlArrangement(Me, 1)
                DisplaySpecWinCurveData(Me, FormJctObj, 0)
                TAB_Curve.SelectedTab = TAB_Curve_Graph
            End With
        Else
            With TempRawDataObj
                ' On cancel, a temporary raw-data object that is still empty (index 0 and no
                ' points) is discarded rather than kept.
                If .TempObjIndex = 0 And .NumDataPoints = 0 Then TempRawDataObj = Nothing
            End With
        End If
        FitCurveForm.Dispose()
    End Sub

    ''' <summary>
    ''' Each tick toggles the button colour, but the counter rises only when switching to the flash
    ''' colour. With NumFlashes = 3, ticks 1, 3 and 5 flash and ticks 2, 4 and 6 restore the colour.
    ''' Tick 7 finds the count at 3, stops the timer and resets the count, which takes about 1.75 s
    ''' at 250 ms. While the button is hidden, disabled or the form is loading, ticks change
    ''' nothing, so the sequence pauses.
    ''' </summary>
    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
        With BTN_Constants
            If .Visible And .Enabled And Not LoadFlag Then
                If ButtonFlashCount < GeneralPref.NumFlashes Then
                    If .BackColor = SystemColors.Control Then
                        ButtonFlashCount = ButtonFlashCount + 1
                        .BackColor = FlashColor
                    Else
                        .BackColor = SystemColors.Control
                    End If
                Else
                    ButtonFlashCount = 0
                    TIM_ButtonFlash.Enabled = False
                    .BackColor = SystemColors.Control
                End If
            End If
        End With
    End Sub
    Private Sub ButtonFlash(ByRef State As Boolean)
        ' When NumFlashes is 0, flashing is turned off and the timer is left untouched.
        If GeneralPref.NumFlashes = 0 Then Exit Sub
        ButtonFlashCount = 0
        With TIM_ButtonFlash
            ' Passing True starts a 250 ms timer only if it is not already running. Passing True
            ' while it runs, or passing False, stops it and restores the normal colour.
            If State And Not .Enabled Then
                .Interval = 250
                .Enabled = True
            Else
                .Enabled = False
                BTN_Constants.BackColor = SystemColors.Control
            End If
        End With
    End Sub
    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
        ButtonFlash(False)
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Get_Help(518)
    End Sub
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        ' The find form is created before any checks, so it exists on every path that later reads
        ' its jump targets.
        Dim X As New FindFrm
        'Take the data currently on the form and place in the JctObj, so it is not lost
        'fix for bug 2080
        If EXE_Mode Then On Error Resume Next
        ' The form's data must be unloaded into its junction object before navigating. If that
        ' fails, any pending jump target is dropped and the form stays open.
        If Not UnloadJctData() Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Exit Sub
        End If
        Dim JctIndex As Integer = CurrentJctIndex

        ' With no pending target, the user picks one in the find dialog. A target left by an
        ' earlier jump is passed to the find form directly, the dialog is not shown, and its
        ' DialogResult is therefore not Cancel.
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then 'Normal process - no default
            X.ShowJump(Me)
            X.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            X.JumpToPipeIndex = JumpToPipeIndex
            X.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            X.JumpToPipeIndex = 0
            X.JumpToJctIndex = JumpToJctIndex
        End If

        ' Cancelling or picking the junction already being edited ends the jump without leaving
        ' the form and disables the Cancel button.
        If X.DialogResult = Windows.Forms.DialogResult.Cancel Or X.JumpToJctIndex = JctIndex Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
        Else
            If X.JumpToJctIndex > 0 Then
                ' A target of the same junction type can reuse this form: the current object is
                ' stored, the temporary raw data is dropped, the new index is set and the form is
                ' reloaded in place. Any other target closes the form with OK and leaves
                ' JumpToJctIndex and JumpToPipeIndex set for the caller.
                If JctObj(X.JumpToJctIndex).JctType = JctObj(JctIndex).JctType Then
                    'Stay on General Component Form because jump is to same type of joint.
                    'Dont close, just unload the current data, then load in the next
                    With X
                        SetFormObj()
                        TempRawDataObj = Nothing
                        CurrentJctIndex = .JumpToJctIndex
                        FORMInput.JumpToJctIndex = CurrentJctIndex 'Force highlighting to search for old value
                        WORKMOD.SelectObjectGraphics(CurrentJctIndex, False)
                        New_JctLoad()
                        JumpToPipeIndex = 0
                        JumpToJctIndex = 0
                    End With
                Else
                    'Close this form and open same type of form for selected junction
                    JumpToJctIndex = X.JumpToJctIndex
                    JumpToPipeIndex = X.JumpToPipeIndex
                    FORMInput.JumpToJctIndex = JumpToJctIndex
                    WORKMOD.SelectObjectGraphics(JumpToJctIndex, False)
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            Else
                'Close this form and open same type of form for selected junction
                JumpToJctIndex = X.JumpToJctIndex
                JumpToPipeIndex = X.JumpToPipeIndex
                FORMInput.JumpToPipeIndex = JumpToPipeIndex
                ' A pipe is selected by passing its index negated, for example pipe 4 is sent as
                ' -4, while junctions are passed as positive indexes.
                WORKMOD.SelectObjectGraphics(-JumpToPipeIndex, False)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
        X.Dispose()
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        If EXE_Mode Then On Error Resume Next
        ' The form closes with OK only after the on-form data has been unloaded successfully.
        If Not UnloadJctData() Then
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)
        If EXE_Mode Then On Error Resume Next
        LoadDataFromCustomObj(CustomIndex)
    End Sub
    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next
        Dim CustomIndex As Integer 'used to identify the custom object name
        Dim ErrorMsg As String 'Used as error message when custom object not found
        ' The "(None)" entry and a cleared selection load nothing.
        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then
            Exit Sub
        End If
        If LoadFlag Then
            Exit Sub
        End If
        ' LoadFlag is raised before loading, so control events fired while the custom data fills
        ' the form return early here. A failed lookup (index 0 or below) lowers it again before
        ' reporting.
        LoadFlag = True 'Added to prevent recursive events
        CustomIndex = GetCustomCompIndex(CMB_CustomList.Text)

        If CustomIndex <= 0 Then
            ErrorMsg = "Could not find specified custom junction type in user database."
            MsgBox(ErrorMsg, MsgBoxStyle.Information, AFTAppName)
            LoadFlag = False
            Exit Sub
        End If
        LoadDataFromCustomObj(CustomIndex) 'Sets up form to present obj data

    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        If EXE_Mode Then On Error Resume Next
        Dim OtherTag As Integer 'Object tag
        Dim OtherIndex As Integer 'Object index

        If LoadFlag Then
            Exit Sub
        End If

        Dim ComboText As String = CMB_SameAs.Text

        ' An empty combo text means no choice was made, which includes the event fired when the
        ' combo is cleared at the end of this handler.
        If Len(ComboText) = 0 Then
            Exit Sub
        ElseIf ComboText = "Parent Junction Data" _
                    And CMB_SameAs.SelectedIndex = 0 Then
            'Applying override data to pipe

            OtherIndex = CMB_SameAs.AFTListSelectedValue
            CopyOtherJct(OtherIndex, 0, True)

        Else
            OtherIndex = CMB_SameAs.AFTListSelectedValue
            OtherTag = JctObj(OtherIndex).Number
            ' Copying a junction onto itself is skipped, which also leaves the combo selection as
            ' it is.
            If OtherIndex = CurrentJctIndex Then Exit Sub
            CopyOtherJct(OtherIndex, OtherTag, False)
        End If

        'Clear the combo box
        CMB_SameAs.SelectedIndex = -1

        If HighlightOn = True Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Copies data from another junction, or from the parent, into the form through a
    ''' PipeSameAsForm dialog. Index 0 means nothing to copy. A parent copy also needs an existing
    ''' junction, meaning CurrentJctIndex &gt; 0.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        If EXE_Mode Then On Error Resume Next

        If OtherJctIndex = 0 Then Exit Sub
        If CopyParentData And CurrentJctIndex = 0 Then Exit Sub

        'Copy data to temp junction
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            'As we got the obj through a highlight function, we do not know is it was a fitting or a valve
            JctObj(0).InitializeJctType(20)
        End If

        ' The current form contents are pushed into FormJctObj and then into slot 0 with copy mode
        ' 5, so the dialog starts from what is on screen. The result comes back later with the
        ' same mode.
        Transfer_GenComp_Data()
        JctObj(0).CopyMeFrom(FormJctObj, 5)

        Dim SameAsForm As New PipeSameAsForm

        With SameAsForm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            If .Cancelled Then
                ' Slot 0 is released only when it was a scratch copy for an existing junction.
                ' When CurrentJctIndex is 0, it is kept.
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                Exit Sub
            End If
        End With
        'update values ( now contained in the first junction obj
        FormJctObj.CopyMeFrom(JctObj(0), 5)
        ' LoadFlag suppresses the change handlers while the copied data is written into the
        ' controls.
        LoadFlag = True
        Load_GenCompData()
        LoadFlag = False  'Clear the load flag as the LoadFormVals sub.just set it true

        If CurrentJctIndex > 0 Then JctObj(0) = Nothing

        If HighlightOn = True Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Returns -1 when every check passes and 0 when any check fails. Each check sets the shared
    ''' ErrorFlag rather than stopping, so all problems are reported in one pass.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer
        If EXE_Mode Then On Error Resume Next
        Dim ErrorFlag As Boolean


        DataOnCloseOK = -1
        CloseFormFlag = True 'we reset this to false if an error is found

        ErrorFlag = False
        If CurrentJctIndex > 0 Then
            ' A blank junction number is refilled from the stored junction, while a typed number
            ' is validated.
            If Len(TXT_JctNumber.Text) = 0 Then
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                ChkJctNum(Me, ErrorFlag)
            End If
        End If
        ' The loss factor is the K factor model's; the resistance curve hides it.
        If OPT_Loss_KConstant.Checked Then CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0.0, MagnitudeValueTypeEnum.magnitudeLessThan, 0.0, MagnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFlag, False)
        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", ErrorFlag, OPT_InitialPressure_Pressure.Checked)
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, ErrorFlag)
        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0.0, MagnitudeValueTypeEnum.magnitudeEqualOrLessThan, 0.0, MagnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFlag, False)

        ' The base area is checked only when its box is enabled.
        If TXT_UserBaseArea.Enabled Then
            CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0.0, MagnitudeValueTypeEnum.magnitudeEqualOrLessThan, 0.0, MagnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFlag, False)
        End If
        CheckParameterMagnitude(TXT_RestrictedArea, "CdA", 0.0, MagnitudeValueTypeEnum.magnitudeEqualOrLessThan, 0.0, MagnitudeValueTypeEnum.magnitudeNoMaximum, ErrorFlag, False)
        TempRawDataOverwrite = 0
        If Not TempRawDataObj Is Nothing Then
            ' CheckRawData sets TempRawDataOverwrite to -1 to keep the form open. That clears
            ' CloseFormFlag, which turns on ErrorFlag below, so the function returns 0.
            CheckRawData(TempRawDataObj, "variable loss raw data set", TempRawDataOverwrite, FormJctObj.Number)
            If TempRawDataOverwrite = -1 Then
                TempRawDataOverwrite = 0
                'do not close the form
                CloseFormFlag = False
            End If
        End If

        If CloseFormFlag = False Then
            ErrorFlag = True
        End If
        If ErrorFlag Then
            DataOnCloseOK = 0
        End If
    End Function


#Region "Events"

#End Region

    Private Sub GeneralComponentForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ' Double-clicking the form is handled exactly like pressing F2.
        GeneralComponentForm_KeyDown(Me, New KeyEventArgs(Keys.F2))
    End Sub

    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged
        ' When checked, the outlet elevation is disabled, blanked and given the form background.
        ' When unchecked, it is re-enabled and seeded with the inlet elevation. The indeterminate
        ' state changes nothing.
        Select Case CHK_ElevationSame.CheckState
            Case CheckState.Checked
                With TXT_ElevationOut
                    .Enabled = False
                    .Cursor = Cursor
                    .BackColor = Me.BackColor
                    .Text = ""
                End With
            Case CheckState.Unchecked
                With TXT_ElevationOut
                    .Enabled = True
                    .Cursor = Cursors.IBeam
                    .BackColor = TXT_Elevation.BackColor
                    .Text = TXT_Elevation.Text
                    'Fix for bug 1941
                    If .Enabled And .Visible Then .Focus()
                End With
        End Select

    End Sub



    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged

        ' The icon-size label and combo are enabled only while the default-size box is unchecked.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            ' On unchecking, the combo is set to the workspace icon size. Any exception, such as
            ' an index the combo does not hold, is ignored, and the previous selection stays.
            Try
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception

            End Try
        End If

    End Sub


#End Region
End Class
