' Event handlers for the orifice junction window keep the displayed loss in step with the orifice
' geometry, check entries, and move the edited data into the junction list. A flow area or unit
' change goes through FindAreaDimensions, which writes the area ratio labels and caches the pipe
' areas; Calculate_K then reads those labels, and UpdateLossValue writes the resulting K into the
' loss box. OK, jumping and keyboard navigation all pass through UnloadJctData, which runs the
' checks in DataOnCloseOK and then copies FormJctObj into JctObj(CurrentJctIndex). LoadFlag is
' shared state: while it is True, the option and list handlers skip the work meant for user edits,
' so loading a junction does not change its stored settings. CloseFormFlag is cleared by any
' handler that rejects an entry, and DataOnCloseOK reads it at the end.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Friend Class OrificeForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The resistance curve loss model: the curve tabs and the Constants button are shown, the
    ''' loss box hidden, and the stored curve drawn. A user change (not a load) checks the
    ''' custom list and keeps only a polynomial or XY interpolation fit.
    ''' </summary>
    Private Sub OPT_Loss_ResistanceCurve_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_ResistanceCurve.CheckedChanged
        ' Errors are skipped only when EXE_Mode is set; otherwise they propagate to the caller as
        ' usual. The same pattern recurs in most handlers below.
        If EXE_Mode Then On Error Resume Next
        ' CheckedChanged fires both for the option losing the check and for the one gaining it, so
        ' only the newly checked option rearranges the window.
        If Not OPT_Loss_ResistanceCurve.Checked Then Exit Sub

        ' The custom list check and the fit type reset apply only to user changes, so loading a
        ' stored junction keeps its fit type as saved.
        If Not LoadFlag Then
            ChkCustomVal(CMB_CustomList)
            ' Any fit type outside the inclusive range Polynomial to XYInterpolation, compared by
            ' enum value, is replaced with Polynomial; a fit already in that range is left alone.
            If FormJctObj.SpecificJunctionType.CurveFitType < curvefittypeEnums.curvefittypePolynomial Or FormJctObj.SpecificJunctionType.CurveFitType > curvefittypeEnums.curvefittypeXYInterpolation Then FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
        End If

        TAB_Curve.Visible = True
        TAB_Curve_Graph.TabVisible = True
        ' Arrangement 1 is the curve layout; the Cd and constant K handlers pass 0.
        LossControlArrangement(Me, 1)
        DisplaySpecWinCurveData(Me, FormJctObj, 0)

        With BTN_Constants
            ' The button takes focus and starts flashing only on a user change and only when it
            ' can receive focus; leaving the button stops the flashing through
            ' BTN_Constants_Leave.
            If .Visible And .Enabled And Not LoadFlag Then .Focus() : ButtonFlash(True)
        End With

        ' In VB, True is -1, so this test is the same as HighlightOn = True, which other handlers
        ' use.
        If HighlightOn = -1 Then Call ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Starts or stops TIM_ButtonFlash, which blinks BTN_Constants. When NumFlashes is 0, nothing
    ''' happens, not even the stop branch, so the back colour is not reset by this call in that
    ''' case.
    ''' </summary>
    Private Sub ButtonFlash(ByRef State As Boolean)

        'Blink the 'Constants' button to notfiy that information button is accessable

        If GeneralPref.NumFlashes = 0 Then Exit Sub

        ' The count restarts at zero on every call, whether the call starts or stops the timer.
        ButtonFlashCount = 0
        With TIM_ButtonFlash
            ' The timer starts only if it is not already running. A start request that arrives
            ' while it runs falls into the Else branch, which stops the timer and restores the
            ' button colour.
            If State = True And .Enabled = False Then
                ' 250 ms gives four timer ticks per second.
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

        Get_Help(530)

    End Sub
    ''' <summary>
    ''' Moves the window to another junction or pipe. The target comes either from the FindFrm
    ''' dialog or from JumpToJctIndex or JumpToPipeIndex preset by F5 or by double-clicking a
    ''' connected pipe label. The current entries must pass UnloadJctData first.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click

        Dim FindForm As New FindFrm
        Dim SaveCurrentJctIndex As Integer

        'Move to specified pipe or junction given in FindForm
        If EXE_Mode Then On Error Resume Next

        'Be sure data is good before going anywhere
        If Not UnloadJctData() Then
            ' A failed unload clears any preset target, so a later click does not reuse it.
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Exit Sub
        End If
        SaveCurrentJctIndex = CurrentJctIndex

        ' The dialog is shown only when neither target is preset. A preset target is copied into
        ' FindForm instead, whose DialogResult is then never Cancel, so only the same-junction
        ' test below can stop the jump.
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            FindForm.ShowJump(Me)
            FindForm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            FindForm.JumpToPipeIndex = JumpToPipeIndex
            FindForm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            FindForm.JumpToPipeIndex = 0
            FindForm.JumpToJctIndex = JumpToJctIndex
        End If

        ' Nothing moves when the user cancels or picks the junction already shown. By this point
        ' UnloadJctData has already copied the form into JctObj, and BTN_Cancel is disabled.
        If FindForm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or (FindForm.JumpToJctIndex = SaveCurrentJctIndex) Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
            FindForm.Dispose()
            Exit Sub
        End If

        ' Any junction index means a junction was picked; otherwise the choice is a pipe.
        If FindForm.JumpToJctIndex > 0 Then
            'Determine whether new selection is of the same type
            '   If Same type - Just change current jctindex value in form
            '   If different type-Change JumpToJctIndex value and exit form
            If (JctObj(FindForm.JumpToJctIndex).JctType = JctObj(SaveCurrentJctIndex).JctType) Then
                'Saving Data

                SetFormObj()
                ' Clearing the raw data object stops DataOnCloseOK from checking the previous
                ' junction's raw data against the next one.
                TempRawDataObj = Nothing


                ' CurrentJctIndex changes before the graphics selection and New_JctLoad run, so
                ' both work on the new junction.
                CurrentJctIndex = FindForm.JumpToJctIndex
                FORMInput.JumpToJctIndex = CurrentJctIndex


                ' A positive index selects a junction; the pipe branch below passes the pipe index
                ' negated.
                SelectObjectGraphics(CurrentJctIndex, False)
                New_JctLoad()

                'Now reset
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else
                ' For a junction of another type, the targets stay set while this window closes
                ' with OK.
                JumpToJctIndex = FindForm.JumpToJctIndex
                JumpToPipeIndex = FindForm.JumpToPipeIndex
                FORMInput.JumpToJctIndex = JumpToJctIndex
                SelectObjectGraphics(JumpToJctIndex, False)

                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            'Moving to pipe
            JumpToJctIndex = FindForm.JumpToJctIndex
            JumpToPipeIndex = FindForm.JumpToPipeIndex
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' The negated index marks the selection as a pipe rather than a junction.
            SelectObjectGraphics(-JumpToPipeIndex, False)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        End If
        FindForm.Dispose()

    End Sub
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next

        'Data is fine
        If UnloadJctData() = False Then Exit Sub
        ' DialogResult is set before Close so the window reports OK once closed.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub
    ''' <summary>
    ''' Computes the orifice K from the upstream and downstream area ratio labels written by
    ''' FindAreaDimensions or the unit handler, and from the R/D box for a round edge. It returns 0
    ''' when either ratio is zero or when the orifice type is User Specified, and UpdateLossValue
    ''' treats 0 as no value.
    ''' </summary>
    Private Function Calculate_K() As Single

        Dim AreaRatioU As Single
        Dim AreaRatioD As Single
        Dim rd As Single
        If EXE_Mode Then On Error Resume Next

        AreaRatioU = CSingle(LBL_AreaRatioUpstream.Text, False, False)
        If CHK_ExitOrifice.CheckState = 1 Then 'The label may be "Undefined"
            ' For an exit orifice, FindAreaDimensions uses a downstream area of 1E10, so the label
            ' shows a ratio near zero. The tiny nonzero value here keeps the zero guard below from
            ' ending the calculation.
            AreaRatioD = 0.0000000001
        Else 'The label may be undefined or "varies"
            AreaRatioD = CSingle(LBL_AreaRatioDownstream.Text, False, False)
        End If
        rd = CSingle(TXT_R_D.Text, False, False)

        'Find value for K using area ratios
        Calculate_K = 0
        ' A zero ratio, for example a label set to 0.00000 after an oversize flow area, gives K =
        ' 0.
        If AreaRatioU = 0 Or AreaRatioD = 0 Then Exit Function
        If OPT_OrificeType_Sharp.Checked Then
            ' Both edge types receive the same third argument from BaseAreaRatioSpecWindow; only
            ' the round edge also takes rd.
            Calculate_K = K_Orifice_SquareEdged(AreaRatioU, AreaRatioD, BaseAreaRatioSpecWindow(Me, Nothing, 0))
        ElseIf OPT_OrificeType_Round.Checked Then
            Calculate_K = K_Orifice_RoundEdge(AreaRatioU, AreaRatioD, rd, BaseAreaRatioSpecWindow(Me, Nothing, 0))
        End If
    End Function
    ''' <summary>
    ''' Loads the chosen custom junction type into the window. "(None)" or no selection loads
    ''' nothing.
    ''' </summary>
    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged

        Dim CustomIndex As Integer
        Dim ErrorMessage As String

        If EXE_Mode Then On Error Resume Next

        With CMB_CustomList
            If .Text = "(None)" Or .SelectedIndex < 0 Then Exit Sub
        End With

        'LoadFlag is set to avoid infinite loops when error condition below occurs.
        '   With Jump button, the user should get the warning twice
        '   With Undo/Redo button, and Control-N, the user should only get the warning once
        If LoadFlag Then Exit Sub

        ' Within this method, LoadFlag is reset only on the failure path; on success it is left as
        ' LoadDataFromCustomObj leaves it.
        LoadFlag = True

        ' An index of zero or less means the name was not found in the user database.
        CustomIndex = GetCustomCompIndex(CMB_CustomList.Text)
        If CustomIndex <= 0 Then
            ErrorMessage = "Could not find specified custom junction type in user database."
            MsgBox(ErrorMessage, MsgBoxStyle.Information, AFTAppName)
            LoadFlag = False
            Exit Sub
        End If
        LoadDataFromCustomObj(CustomIndex)

    End Sub
    ''' <summary>
    ''' A public entry point that loads a custom type directly by index. Unlike the list handler, it
    ''' neither sets LoadFlag nor checks the index.
    ''' </summary>
    Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)

        If EXE_Mode Then On Error Resume Next

        LoadDataFromCustomObj(CustomIndex)

    End Sub
    ''' <summary>
    ''' Recomputes the area ratios when the unit changes and rejects a flow area larger than either
    ''' connected pipe. It relies on UpstreamPipeArea and DownstreamPipeArea cached by the last
    ''' FindAreaDimensions call.
    ''' </summary>
    Private Sub CMB_FlowAreaUnits_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_FlowAreaUnits.SelectedIndexChanged

        Dim FlowArea As Single
        Dim ErrMessage As String

        ' ChkCustomVal runs for user changes before the empty-selection guard, so it also runs
        ' while the unit list is being refilled.
        If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
        With CMB_FlowAreaUnits
            If .SelectedItem Is Nothing Then Exit Sub 'Check is valid, else Unit changed because of AddItem statement
        End With

        ' Option 0 treats the entry as an area in square units. Option 1 treats it as a diameter,
        ' so a 6 in entry becomes 0.5 ft and gives 0.25 × π/4 ≈ 0.19635 ft².
        Select Case GetOption(FRM_OrificeDimensions, -1)
            Case 0 'Use flow area and pipe area to define the area ratio
                FlowArea = Convert_To_Feet_Squared(CMB_FlowAreaUnits.Text) * CSingle(TXT_FlowArea.Text, False, False)
            Case 1 'Use the radius ratio and pipe area to define the area ratio
                FlowArea = (Convert_To_Feet(CMB_FlowAreaUnits.Text) ^ 2) * (CSingle(TXT_FlowArea.Text, False, False) ^ 2) * 3.1415927# / 4
        End Select
        ' A cached area of 0 means the side is unknown, and its label is left as it was.
        If UpstreamPipeArea > 0 Then
            If FlowArea > UpstreamPipeArea Then
                ErrMessage = "Orifice area cannot be larger than the upstream pipe area."
                LBL_AreaRatioUpstream.Text = "0.00000"
                GoTo ShowErrMessage
            Else
                ' Example: 0.19635 ft² over a 0.7854 ft² pipe shows 0.25000.
                LBL_AreaRatioUpstream.Text = Format(FlowArea / UpstreamPipeArea, "0.00000")
            End If
        End If
        ' The downstream side is checked only after the upstream side passes, because an upstream
        ' failure jumps straight to the message.
        If DownstreamPipeArea > 0 Then
            If FlowArea > DownstreamPipeArea Then
                ErrMessage = "Orifice area cannot be larger than the downstream pipe area."
                LBL_AreaRatioDownstream.Text = "0.00000"
                GoTo ShowErrMessage
            Else
                LBL_AreaRatioDownstream.Text = Format(FlowArea / DownstreamPipeArea, "0.00000")
            End If
        End If
        UpdateLossValue()
        Exit Sub


' Standard orifice types lose both the loss and the flow area text; a User Specified orifice keeps
' what was typed.
ShowErrMessage:
        If Not OPT_OrificeType_User.Checked Then
            TXT_Loss.Text = ""
            TXT_FlowArea.Text = ""
        End If
        MsgBox(ErrMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
        ' Clearing CloseFormFlag marks the entry as rejected; DataOnCloseOK turns this into a
        ' failed check.
        CloseFormFlag = False

    End Sub
    ''' <summary>
    ''' Copies data from another junction, or from the parent junction, into this window through
    ''' CopyOtherJct.
    ''' </summary>
    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged

        Dim OtherJctTag As Integer
        Dim OtherJctIndex As Integer
        Dim TestString As String
        If EXE_Mode Then On Error Resume Next

        ' The reload done by CopyOtherJct runs with LoadFlag set, so selection changes made during
        ' that reload end here.
        If LoadFlag Then Exit Sub

        TestString = CMB_SameAs.Text
        ' Setting SelectedIndex to -1 at the end clears the text and raises this event again; the
        ' empty text ends that second call here.
        If Len(TestString) = 0 Then Exit Sub

        ' The parent entry is recognised only at position 0 with this exact text, and it is copied
        ' with tag 0.
        If (TestString = "Parent Junction Data") And (CMB_SameAs.SelectedIndex = 0) Then
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue
            CopyOtherJct(OtherJctIndex, 0, True)
        Else
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue
            OtherJctTag = JctObj(OtherJctIndex).Number
            ' Copying the junction being edited onto itself is skipped.
            If (OtherJctIndex = CurrentJctIndex) Then Exit Sub 'we have a problem
            CopyOtherJct(OtherJctIndex, OtherJctTag, False)
        End If


        ' Clearing the selection lets the same junction be picked again and leaves the list blank.
        CMB_SameAs.SelectedIndex = -1

        If HighlightOn = True Then Call ToggleHighlightTwice()

    End Sub
    ''' <summary>
    ''' JctObj(0) serves as a scratch junction. The current entries go into it, PipeSameAsForm shows
    ''' and changes it, and on success it is copied back into FormJctObj and the window reloads.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)

        'This procudure finds another junction and calls the junction form to display
        '   the current junction which may be copied to the current tag

        Dim SameAsForm As PipeSameAsForm

        If EXE_Mode Then On Error Resume Next

        'Be sure that a junction is selected
        If OtherJctIndex = 0 Then Exit Sub 'ok
        ' When CurrentJctIndex is 0, slot 0 is kept unless it is empty and is not cleared at the
        ' end, since UnloadJctData stores that junction in slot 0.
        If CopyParentData = True And CurrentJctIndex = 0 Then Exit Sub 'This case is valid. We are not actually updating current junction

        'The program will crash if we try to show  this form
        ' when the number of junctions is full
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            'Make sure that an extra junction object exists for us to use temporiarily
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            ' A fresh object is created each time, so no data from an earlier copy remains in the
            ' slot.
            JctObj(0).InitializeJctType(12)

        End If
        'Make sure that the current data is transfered to the current junction
        Transfer_Orifice_Data()

        'Set other junction's data to temp junction object being ued by this form
        JctObj(0).CopyMeFrom(FormJctObj, 5)

        SameAsForm = New PipeSameAsForm
        'Get the junction information

        With SameAsForm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            If .Cancelled = True Then
                ' On cancel, the scratch slot is dropped and FormJctObj is left unchanged.
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing

                SameAsForm = Nothing
                Exit Sub
            End If
        End With
        SameAsForm = Nothing
        'Now save the junction that was copies to the current junction index
        FormJctObj.CopyMeFrom(JctObj(0), 5)
        ' LoadFlag stays True during the reload, so the option handlers neither run ChkCustomVal
        ' nor reset the curve fit for values that came from the copy.
        LoadFlag = True
        Load_OrificeData()
        LoadFlag = False
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing


        If HighlightOn = True Then Call ToggleHighlightTwice()

    End Sub
    ''' <summary>
    ''' Returns -1 when every check passes and 0 otherwise. Each checker reports failure through
    ''' bError, and any handler that rejects an entry clears CloseFormFlag, which is set True at the
    ''' start and read at the end.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer

        Dim bError As Boolean

        If EXE_Mode Then On Error Resume Next

        DataOnCloseOK = -1

        CloseFormFlag = True

        'First check junction Tag
        If CurrentJctIndex > 0 Then
            If Len(TXT_JctNumber.Text) = 0 Then
                ' An empty junction number box is refilled from the stored number rather than
                ' rejected.
                TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
            Else
                bError = False
                ChkJctNum(Me, bError)
            End If
        End If

        'Back pressure
        If TXT_BackPressure.Enabled Then
            CheckSpecWinPressure(TXT_BackPressure, CMB_BackPressureUnits, "Exit Pressure", bError, OPT_BackPressureType_Pressure.Checked)
            CheckSpecWinTemperature(TXT_BackTemperature, CMB_BackTemperatureUnits, bError)
        End If

        CheckParameterMagnitude(TXT_RestrictedArea, "CdA", 0.0#, 1, 0.0#, 2, bError, False) 'Greater than 0

        ' Option 0 is the Cd model and option 1 is constant K, matching the header choice in the
        ' grid menu handler; the curve model has no loss box check here.
        Select Case GetOption(FRM_LossModel, -1)
            Case 1
                CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0.0#, 0, 0.0#, 2, bError, False) 'Zero or greater
            Case 0
                CheckParameterMagnitude(TXT_Loss, "Discharge Coefficent", 0.0#, 1, 1.0#, 2, bError, False) 'Greater than zero
        End Select

        'Initial Pressure
        CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial Pressure", bError, OPT_InitialPressure_Pressure.Checked)
        CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, bError)

        'Flow Area
        If TXT_FlowArea.Enabled Then
            CheckParameterMagnitude(TXT_FlowArea, "Flow Area", 0.0#, 1, 0.0#, 2, bError, False)
            ' The area ratio test reuses the leave handler, which rejects a non-positive area and
            ' recomputes the ratios and the loss.
            If CloseFormFlag Then
                'Check the area ratio
                TXT_FlowArea_Leave(TXT_FlowArea, New System.EventArgs())
            End If
        End If
        If TXT_R_D.Enabled Then
            CheckParameterMagnitude(TXT_R_D, "R/D Ratio", 0.0#, 1, 0.5, 0, bError, False) 'Greater than 0, but less than or equal to 0.5
        End If


        CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0.0#, 1, 0.0#, 2, bError, False)

        'User base area
        If TXT_UserBaseArea.Enabled Then
            CheckParameterMagnitude(TXT_UserBaseArea, "Base Area/Diameter", 0.0#, 1, 0.0, 2, bError, False)
        End If

        'Check the raw data condition
        TempRawDataOverwrite = 0
        ' CheckRawData runs only when raw data was loaded during this edit, and it reports the
        ' user's choice through TempRawDataOverwrite.
        If Not TempRawDataObj Is Nothing Then _
            CheckRawData(TempRawDataObj, "variable loss raw data set", TempRawDataOverwrite, FormJctObj.Number)

        ' -1 means the user chose not to apply the raw data, so the window stays open.
        If TempRawDataOverwrite = -1 Then  'Not interested in applying defined raw data
            TempRawDataOverwrite = False
            CloseFormFlag = False
        End If

        ' A cleared CloseFormFlag forces failure even when no checker set bError.
        If Not CloseFormFlag Then bError = True

        If bError Then DataOnCloseOK = 0

    End Function
    ''' <summary>
    ''' Checks the flow area (or diameter) typed, offering a negative entry back with its sign
    ''' flipped and clearing a zero or unreadable one, then recomputes the area ratios and the loss.
    ''' </summary>
    Private Sub TXT_FlowArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_FlowArea.Leave
        Dim Msg As String

        If EXE_Mode Then On Error Resume Next

        ' An empty box is left alone here.
        If Len(TXT_FlowArea.Text) = 0 Then Exit Sub

        If Not IsNumeric(TXT_FlowArea.Text) Then
            Msg = "Only real numbers are allowed for orifice flow areas. Please enter a new flow area."
            GoTo Restart
        End If

        ' The text is rewritten in the standard number format before the sign test.
        TXT_FlowArea.Text = ToSTR(CSingle(TXT_FlowArea.Text, False, False))
        If CSingle(TXT_FlowArea.Text, False, False) <= 0 Then
            Msg = "Negative or zero orifice flow areas are not physically meaningful. Please enter a flow area that has a positive value."
            GoTo Restart
        End If

        ' FindAreaDimensions must run first, because Calculate_K reads the ratio labels it writes.
        FindAreaDimensions()
        UpdateLossValue()
        Exit Sub

Restart:
        MsgBox(Msg, MsgBoxStyle.Exclamation, AFTAppName)
        With TXT_FlowArea
            ' A negative entry such as -0.5 comes back as 0.5 and is selected for the user to
            ' accept; zero or non-numeric text is cleared.
            If IsNumeric(.Text) AndAlso CSingle(.Text, False, False) < 0 Then
                .Text = ToSTR(-CSingle(.Text, False, False))
            Else
                .Text = ""
            End If
            .Focus()
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
        CloseFormFlag = False

    End Sub

    ''' <summary>
    ''' Works out which connected pipes lie upstream and downstream, writes the geometry and area
    ''' ratio labels, and caches both pipe areas for the unit handler. The sign of each pipe number
    ''' gives the side: PipeNumber(1) = -7 and PipeNumber(2) = 3 make pipe 3 upstream and pipe 7
    ''' downstream.
    ''' </summary>
    Private Sub FindAreaDimensions()
        ' begin Find Area Dimensions

        '-----Find the constraction dimensions of the pipes----------------
        Dim FlowArea As Single
        Dim UpstreamArea As Single
        Dim DownstreamArea As Single
        Dim UsTag As Integer
        Dim DsTag As Integer
        Dim UsIndex As Integer
        Dim DsIndex As Integer
        If EXE_Mode Then On Error Resume Next

        UsTag = FormJctObj.PipeNumber(1)
        DsTag = FormJctObj.PipeNumber(2)

        ' Abs turns the signed pipe number into a tag before it is looked up as an index.
        UsIndex = PipeIndexFromTag(System.Math.Abs(UsTag))
        DsIndex = PipeIndexFromTag(System.Math.Abs(DsTag))

        'Update the area ratio values with the current pipe data
        Select Case GetOption(FRM_OrificeDimensions, -1)
            Case 0 'Use flow area and pipe area to define the area ratio
                FlowArea = Convert_To_Feet_Squared(CMB_FlowAreaUnits.Text) * CSingle(TXT_FlowArea.Text, False, False)
            Case 1 'Use the radius ratio and pipe area to define the area ratio
                FlowArea = (Convert_To_Feet(CMB_FlowAreaUnits.Text) ^ 2) * (CSingle(TXT_FlowArea.Text, False, False) ^ 2) * 3.1415927# / 4
        End Select


        ' A positive number in the first slot takes priority; the second slot is used only when
        ' the first is not positive.
        If UsTag > 0 Then
            UpstreamArea = PipeObj(UsIndex).Area(diaChangeEnum.diaInputReduced)
        ElseIf DsTag > 0 Then
            UpstreamArea = PipeObj(DsIndex).Area(diaChangeEnum.diaInputReduced)
        End If

        ' When neither number is negative, the downstream area stays 0 and its label shows
        ' "Undefined".
        If UsTag < 0 Then
            DownstreamArea = PipeObj(UsIndex).Area(diaChangeEnum.diaInputReduced)
        ElseIf DsTag < 0 Then
            DownstreamArea = PipeObj(DsIndex).Area(diaChangeEnum.diaInputReduced)
        End If

        If (CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Checked) Then
            ' For an exit orifice, 1E10 makes the downstream ratio nearly 0 and the geometry
            ' "Different Areas".
            DownstreamArea = 10000000000.0#
        End If


        If UpstreamArea = 0 Or DownstreamArea = 0 Then
            LBL_PipeGeometry.Text = "Undefined"
        ElseIf (UpstreamArea < 0.99 * DownstreamArea) Or _
            (UpstreamArea > 1.01 * DownstreamArea) Then
            LBL_PipeGeometry.Text = "Different Areas"
        Else
            LBL_PipeGeometry.Text = "Straight Pipe"
        End If


        If UpstreamArea = 0 Then
            LBL_AreaRatioUpstream.Text = "Undefined"
        Else
            LBL_AreaRatioUpstream.Text = Format(FlowArea / UpstreamArea, "0.00000")
        End If

        If DownstreamArea = 0 Then
            LBL_AreaRatioDownstream.Text = "Undefined"
        Else
            LBL_AreaRatioDownstream.Text = Format(FlowArea / DownstreamArea, "0.00000")
        End If

        ' These cached areas let the unit handler check sizes without finding the pipes again.
        UpstreamPipeArea = UpstreamArea
        DownstreamPipeArea = DownstreamArea

        ' end Find Area Dimensions

    End Sub
    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged

        ' The check state is converted to text and then to a Boolean, so an unchecked box (0)
        ' enables the size controls.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled

        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            Try
                ' Unchecking preselects the workspace icon size; any error from the lookup or the
                ' selection is ignored and the list keeps its current item.
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)

            Catch ex As Exception
            End Try
        End If

    End Sub
    Private Sub OrificeForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick

        ' Double-clicking the window does the same as pressing F2.
        OrificeForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))

    End Sub
    ''' <summary>
    ''' F2 toggles highlighting of the entries that still need input. F5 with modifiers jumps to the
    ''' next or previous junction, and F1 opens help.
    ''' </summary>
    Private Sub OrificeForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim Shift As Integer = eventArgs.KeyData \ &H10000
        Dim KeyCode As Integer = eventArgs.KeyCode
        If EXE_Mode Then On Error Resume Next

        If KeyCode = System.Windows.Forms.Keys.F2 Then 'Highlight
            HighlightOn = Not HighlightOn

            ' The main menu's highlight option is updated only when the new state differs from
            ' ParameterData.Highlight.
            If HighlightOn <> ParameterData.Highlight Then
                FORMMDI.MNU_OptionsHighlight(True)
            End If
            Dim typNormalColor As System.Drawing.Color
            Dim typDisabledColor As System.Drawing.Color
            If HighlightOn = True Then
                Dim typHighColor As System.Drawing.Color = GetHighlightColor()
                ' With highlighting on, the normal and disabled colours are the same, so the
                ' shared lines after the branch also paint the pipe labels, the elevation box and
                ' the flow area box.
                typNormalColor = typHighColor
                typDisabledColor = typHighColor
                If CHK_ExitOrifice.CheckState = 0 Then LBL_ConnectedPipe_Downstream.BackColor = typHighColor
                If OPT_OrificeType_Round.Checked Then TXT_R_D.BackColor = typHighColor

                ' Standard orifices highlight only the labels still reading "Undefined"; a User
                ' Specified orifice highlights its loss box.
                If OPT_OrificeType_User.Checked = False Then
                    If LBL_PipeGeometry.Text = "Undefined" Then LBL_PipeGeometry.BackColor = typHighColor
                    If LBL_AreaRatioUpstream.Text = "Undefined" Then LBL_AreaRatioUpstream.BackColor = typHighColor
                    If LBL_AreaRatioDownstream.Text = "Undefined" Then LBL_AreaRatioDownstream.BackColor = typHighColor
                Else
                    TXT_Loss.BackColor = typHighColor
                End If

                If CHK_ExitOrifice.CheckState = System.Windows.Forms.CheckState.Checked Then
                    TXT_BackPressure.BackColor = typHighColor
                    If IsHeatTransferModeled() Then
                        TXT_BackTemperature.BackColor = typHighColor
                    End If
                End If


            Else

                typNormalColor = SystemColors.Window
                typDisabledColor = SystemColors.Control
                TXT_R_D.BackColor = typNormalColor
                LBL_PipeGeometry.BackColor = typDisabledColor
                LBL_AreaRatioUpstream.BackColor = typDisabledColor
                LBL_AreaRatioDownstream.BackColor = typDisabledColor
                TXT_BaseArea.BackColor = typDisabledColor
                TXT_Loss.BackColor = typNormalColor

                ' With highlighting off, the back pressure box gets the window colour only for an
                ' exit orifice, and the temperature box only when heat transfer is modeled.
                If CHK_ExitOrifice.CheckState = 1 Then
                    TXT_BackPressure.BackColor = typNormalColor
                    If IsHeatTransferModeled() = True Then
                        TXT_BackTemperature.BackColor = typNormalColor
                    Else
                        TXT_BackTemperature.BackColor = typDisabledColor
                    End If
                    With TXT_UserBaseArea
                        If .Enabled Then .BackColor = typNormalColor Else .BackColor = typDisabledColor
                    End With
                Else
                    TXT_BackPressure.BackColor = typDisabledColor
                    TXT_BackTemperature.BackColor = typDisabledColor
                End If
            End If

            LBL_ConnectedPipe_Upstream.BackColor = typDisabledColor
            LBL_ConnectedPipe_Downstream.BackColor = typDisabledColor
            TXT_Elevation.BackColor = typNormalColor
            TXT_FlowArea.BackColor = typNormalColor

            Exit Sub
        End If

        If (eventArgs.Modifiers = System.Windows.Forms.Keys.Control) And (eventArgs.KeyCode = System.Windows.Forms.Keys.K) Then Exit Sub

        ' Jumping needs more than one junction and a usage that allows jumping. A negated index
        ' searches backward, and True allows any junction type.
        If KeyCode = System.Windows.Forms.Keys.F5 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then 'Alt/Shift/Ctrl - F5 or Alt/Shift/Ctrl o
            Select Case eventArgs.Modifiers
                Case System.Windows.Forms.Keys.Control 'Previous junction, same type
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
                Case System.Windows.Forms.Keys.Shift 'next junction, any type
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
                Case System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control
                    JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
                Case Else 'Next same type
                    JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
            End Select
            ' The target is already set, so BTN_Jump_Click skips the find dialog.
            Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
            KeyCode = 0

        ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0

        End If

    End Sub

    Private Sub OrificeForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The Load event only sets fonts; the window's data is prepared in SetupFormBeforeLoad.
        Call SetFonts(Me)
    End Sub

    Public Sub SetupFormBeforeLoad()

        Cancelled = False

        ' Pending targets from a previous use are cleared so BTN_Jump_Click does not act on them.
        JumpToJctIndex = 0
        JumpToPipeIndex = 0

        Me.ForeColor = SystemColors.WindowText


        SetFormObj()

        RawDataFileName = "None"
        SetTabIconImages()
        TAB_Specs.ImageList = TabIcons

        ArrangeForm()

        ' New_JctLoad runs after ArrangeForm and before the grids are sized.
        New_JctLoad()

        SizeGridGeneric(GRD_Constants, 10, 0, False, False)
        SizeGridGeneric(GRD_LossMultiplier, 10, 0, False, False)

    End Sub

    ''' <summary>
    ''' Sharp and round edged orifices take their K from the area ratios (Calculate_K), shown in
    ''' the loss box under the constant K model; a zero K (undefined ratios) leaves the box empty.
    ''' A user specified orifice keeps its typed loss, as do the other loss models.
    ''' </summary>
    Private Sub UpdateLossValue()
        Dim K As Single

        If EXE_Mode Then On Error Resume Next

        If OPT_OrificeType_User.Checked Then Exit Sub
        If Not OPT_Loss_KConstant.Checked Then Exit Sub

        K = Calculate_K()
        ' K is 0 when a ratio is undefined or zero, and this leaves the box empty.
        If K > 0 Then
            TXT_Loss.Text = FormatStandard(K, True)
        Else
            TXT_Loss.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Checks the entries and stores the form in the junction; False (the form stays open) when
    ''' an entry is rejected or the user keeps the output.
    ''' </summary>
    Private Function UnloadJctData() As Boolean

        If EXE_Mode Then On Error Resume Next

        ' DataOnCloseOK is -1 when every check passes (the junction number included).
        If DataOnCloseOK() <> -1 Then Return False

        ' UserCancelCheck runs only in normal usage; True keeps the window open.
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If UserCancelCheck(False) Then Return False
        End If

        ' The screen values go into FormJctObj before it is copied into the junction list.
        Call Transfer_Orifice_Data()
        JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then DoFinalJctSpecXfer(CurrentJctIndex)

        Return True
    End Function

    ''' <summary>
    ''' ItemCheck fires before the check state changes, which is why e.NewValue is read rather than
    ''' the item's current state. The change is written straight to JctObj(CurrentJctIndex), not to
    ''' FormJctObj.
    ''' </summary>
    Private Sub LST_DesignAlerts_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        If e.Index < 0 Then Exit Sub

        Dim DAID As Integer
        Dim DAIndex As Integer
        Dim DAused As Boolean

        ' The new check state sets the alert's usage on the junction.
        DAID = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        ' CBool maps Unchecked to False, and both Checked and Indeterminate to True.
        DAused = CBool(e.NewValue)
        DAIndex = DesignAlertMgr.GetDAIndexFromSetID(DAID)
        ' An index of zero or less means the set ID is unknown, and no change is made.
        If DAIndex > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DAIndex, DAused)
        End If

        Call CheckDesignAlertsOnTab(e)
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        ' The first argument selects the action: -1 checks every item, 0 clears them all and 1
        ' inverts them, as the three buttons here show.
        Call ListSelect(-1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DANone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        Call ListSelect(0, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAInvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAInvert.Click
        Call ListSelect(1, LST_DesignAlerts, True)
        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_DAManager.Click
        ' After the manager closes, the list is refilled and checked again from the set IDs stored
        ' on the junction.
        Dim DASetupFrm As New DesignAlertMgrFrm
        Dim i As Integer

        DASetupFrm.HideObjectList = True
        Call DASetupFrm.ShowDialog(Me)

        'Update the design alerts that are checkboxes in this form.
        Call DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)

        If CurrentJctIndex > 0 Then
            For DAID As Integer = 1 To JctObj(CurrentJctIndex).NumDesignAlerts
                i = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, JctObj(CurrentJctIndex).DesignAlertSetID(DAID))
                ' A stored ID that is missing from the refilled list gives -1 and is skipped.
                If i >= 0 Then
                    LST_DesignAlerts.SetItemChecked(i, True)
                End If
            Next DAID
        End If

        Call CheckDesignAlertsOnTab()
    End Sub

    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        ' Head and pressure options load unit lists 0 and 1 respectively; the back pressure
        ' handlers below do the same for their own list.
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        ' Cost details are enabled only when the cost data type is monetary; the same test appears
        ' in the All handler below.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
    End Sub

    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), 0)
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
        ' "None" means no connected pipe; the label shows the pipe's number (tag).
        If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub
        ' The label holds the pipe number, which is turned into an index. A preset pipe target
        ' makes BTN_Jump_Click close the window with OK.
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text, False))
        Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
        ' "None" means no connected pipe; the label shows the pipe's number (tag).
        If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text, False))
        Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        ' Right-pressing shows the pipe's tooltip, and releasing the button hides it.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' A label reading "None" fails the conversion and shows no tooltip.
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch Excep As System.Exception
            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' A label reading "None" fails the conversion and shows no tooltip.
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch Excep As System.Exception
            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' The caption label shows the same tooltip as the connected pipe label, anchored at that
    ''' label.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' A label reading "None" fails the conversion and shows no tooltip.
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch Excep As System.Exception
            End Try
        End If
    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    Private Sub LBL_DownstreamPipe_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' A label reading "None" fails the conversion and shows no tooltip.
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch Excep As System.Exception
            End Try
        End If
    End Sub

    Private Sub LBL_DownstreamPipe_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    Private Sub TXT_R_D_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_R_D.Leave
        ' Leaving the R/D or base area box recomputes K; UpdateLossValue does nothing unless a
        ' standard orifice is under the constant K model.
        UpdateLossValue()
    End Sub

    Private Sub TXT_UserBaseArea_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_UserBaseArea.Leave
        UpdateLossValue()
    End Sub

    Private Sub OPT_Loss_Cd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_Cd.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If Not OPT_Loss_Cd.Checked Then Exit Sub

        If Not LoadFlag Then
            ChkCustomVal(CMB_CustomList)
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
        End If

        LossControlArrangement(Me, 0)
        LBL_Loss.Text = "Cd:"

        ' When automated sizing is used, the curve tabs stay visible on the first tab, with the
        ' graph and constants tabs hidden; otherwise the whole tab control is hidden.
        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0
            TAB_Curve_Graph.TabVisible = False
            TAB_Curve_ParametersAndConstants.TabVisible = False
        Else
            TAB_Curve.Visible = False
        End If
        ' The Cd handler does not call UpdateLossValue, which only fills the box under the
        ' constant K model.
        SpecWindowLoadMultiplierHeaders(Me, True, "Cd", True, False, False, 0)

        If TXT_Loss.Enabled And TXT_Loss.Visible And Not LoadFlag Then TXT_Loss.Focus()
        If HighlightOn = -1 Then Call ToggleHighlightTwice()
    End Sub

    Private Sub OPT_Loss_KConstant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Loss_KConstant.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If Not OPT_Loss_KConstant.Checked Then Exit Sub

        If Not LoadFlag Then
            ChkCustomVal(CMB_CustomList)
            FormJctObj.SpecificJunctionType.CurveFitType = curvefittypeEnums.curvefittypePolynomial
        End If

        LossControlArrangement(Me, 0)
        ' The ampersand makes Alt+K the shortcut for the loss box.
        LBL_Loss.Text = "&K:"

        If IsAutomatedSizingUsedAny() Then
            TAB_Curve.SelectedIndex = 0
            TAB_Curve_Graph.TabVisible = False
            TAB_Curve_ParametersAndConstants.TabVisible = False
        Else
            TAB_Curve.Visible = False
        End If
        SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)

        ' Switching to constant K replaces the loss box with the K computed from the area ratios.
        UpdateLossValue()

        If TXT_Loss.Enabled And TXT_Loss.Visible And Not LoadFlag Then TXT_Loss.Focus()
        If HighlightOn = -1 Then Call ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Sharp and round edged orifices take K from the area ratios; only a round edge has an R/D
    ''' ratio. A user specified orifice keeps its typed loss.
    ''' </summary>
    Private Sub OPT_OrificeType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_OrificeType_Sharp.CheckedChanged, OPT_OrificeType_Round.CheckedChanged, OPT_OrificeType_User.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        ' One handler serves all three orifice types; only the option gaining the check proceeds.
        If Not CType(sender, RadioButton).Checked Then Exit Sub

        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        ' Only a round edge uses R/D, so Calculate_K ignores the box for the other types.
        LBL_R_D.Enabled = OPT_OrificeType_Round.Checked
        TXT_R_D.Enabled = OPT_OrificeType_Round.Checked

        UpdateLossValue()

        If HighlightOn = -1 Then Call ToggleHighlightTwice()
    End Sub

    Private Sub OPT_FlowAreaType_Area_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_FlowAreaType_Area.CheckedChanged
        If Not OPT_FlowAreaType_Area.Checked Then Exit Sub
        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)
        ' Loading the unit list can raise the unit handler; its empty-selection guard covers the
        ' refill.
        UNITS.Load_Area_Units(CMB_FlowAreaUnits)
        If Not LoadFlag Then
            ' FindAreaDimensions reads the same flow area option, so the ratios follow the new
            ' meaning of the entry; during a load this is skipped.
            FindAreaDimensions()
            UpdateLossValue()
        End If
    End Sub

    Private Sub OPT_FlowAreaType_Diameter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_FlowAreaType_Diameter.CheckedChanged
        If Not OPT_FlowAreaType_Diameter.Checked Then Exit Sub
        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)
        UNITS.Load_Diameter_Units(CMB_FlowAreaUnits)
        If Not LoadFlag Then
            FindAreaDimensions()
            UpdateLossValue()
        End If
    End Sub

    Private Sub OPT_BackPressureType_Head_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_BackPressureType_Head.CheckedChanged
        Call LoadInitialPressureUnits(0, CMB_BackPressureUnits, False)
    End Sub

    Private Sub OPT_BackPressureType_Pressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_BackPressureType_Pressure.CheckedChanged
        Call LoadInitialPressureUnits(1, CMB_BackPressureUnits, False)
    End Sub

    Private Sub GRD_Constants_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_Constants.ComboCloseUp
        ' The chosen list index is stored when the grid's dropdown closes.
        NewGridComboIndex = GRD_Constants.ComboIndex
    End Sub

    Private Sub GRD_LossMultiplier_BeforeMouseDown(sender As System.Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_LossMultiplier.BeforeMouseDown
        If e.Button <> Windows.Forms.MouseButtons.Right Then Return
        ' A right press opens the edit menu at the pointer, and Cancel stops the grid's own
        ' handling of that press.
        mEditGrid.Show(CType(sender, Control), e.X, e.Y)
        e.Cancel = True
    End Sub

    Private Sub GRD_LossMultiplier_SetupEditor(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor
        ' The cell editor gets the same menu, so a right click while editing shows it as well.
        GRD_LossMultiplier.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Me.Cursor = Cursors.WaitCursor
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case Is = mPaste.Name
                SpecWindowPasteMultipliers(GRD_LossMultiplier)
            Case Is = mClear.Name
                ' Clearing also removes the headers, so they are reloaded for the loss model: 0
                ' Cd, 1 K, and no loss column otherwise.
                GRD_LossMultiplier.Clear()
                Select Case GetOption(FRM_LossModel, -1)
                    Case 0
                        SpecWindowLoadMultiplierHeaders(Me, True, "Cd", True, False, False, 0)
                    Case 1
                        SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
                    Case Else
                        SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
                End Select
            Case Is = mImport.Name
                Call SpecWindowImportMultipliers(GRD_LossMultiplier, 0)
            Case Is = mCopy.Name
                Call SpecWindowCopyMultipliers(GRD_LossMultiplier, False, False)
        End Select

        ' Both the current cursor and the form's cursor are reset after the wait cursor.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub GRA_Curve_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GRA_Curve.DoubleClick
        ' Double-clicking the graph updates it only when the update button is enabled.
        If BTN_UpdateGraph.Enabled = True Then BTN_UpdateGraph_Click(BTN_UpdateGraph, New System.EventArgs())
    End Sub

    Private Sub BTN_SelectConstraint_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
        Call ListSelect(-1, LST_Constraints, True)
        ' The count of checked constraints is passed so the sizing tab can reflect the new
        ' selection.
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
        Call ListSelect(1, LST_Constraints, True)
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
        Call ListSelect(0, LST_Constraints, True)
        Call CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    ''' <summary>
    ''' Under the constant K model a sharp or round edged orifice shows the K its area ratios give
    ''' (UpdateLossValue), so the box takes no typing there.
    ''' </summary>
    Private Sub TXT_Loss_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TXT_Loss.KeyDown
        Dim KeyCode As Integer = eventArgs.KeyCode
        Dim MsgText As String

        ' Any key in the loss box runs the custom list check unless a load is in progress.
        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        ' Delete and Insert do not raise KeyPress, so they are blocked here; typed characters are
        ' caught in TXT_Loss_KeyPress.
        If Not OPT_OrificeType_User.Checked And OPT_Loss_KConstant.Checked And (KeyCode = System.Windows.Forms.Keys.Delete Or KeyCode = System.Windows.Forms.Keys.Insert) Then
            MsgText = "Standard type orifice losses cannot be modified. To enter a"
            MsgText = MsgText & " custom loss coefficient select the User Specified type orifice."
            MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub TXT_Loss_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles TXT_Loss.KeyPress
        Dim MsgText As String

        If Not OPT_OrificeType_User.Checked And OPT_Loss_KConstant.Checked Then
            MsgText = "Standard type orifice losses cannot be modified. To enter a"
            MsgText = MsgText & " custom loss coefficient select the User Specified type orifice."
            MsgBox(MsgText, MsgBoxStyle.Exclamation, AFTAppName)
            ' Setting the character to Chr(0) and marking it handled discards the keystroke.
            eventArgs.KeyChar = Chr(0)
            eventArgs.Handled = True
        End If
    End Sub

End Class
