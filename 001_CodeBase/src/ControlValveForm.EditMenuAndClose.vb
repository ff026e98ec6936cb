' Implements the edit menu, navigation, copy-from and close-validation handlers for a control
' valve junction's property window. The edit menu acts on whichever data grid is visible. Its two
' calculator items fill that grid and the percent-open grid from a CalcCvVsTime dialog through
' FormJctObj.JControlValve. The OK, jump and copy-from handlers all move data between the form
' controls, FormJctObj and the shared JctObj array. LoadFlag is the shared guard that stops change
' handlers from reacting while the form is being reloaded.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class ControlValveForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the target grid by testing visibility in a fixed order, so the first visible grid in
    ''' that order wins. It then runs the chosen menu item against that grid.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        ' Handles the Pipe Grid paste operation
        Dim ctlGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim i As Integer
        Dim CvFormat As Integer
        Dim OpenPctIndex As Integer

        ' Shows the wait cursor for the whole operation; the last line of the method restores the
        ' default cursor.
        Cursor = Cursors.WaitCursor

        If GRD_ControlTransientData_FirstTransient.Visible Then
            ctlGrid = GRD_ControlTransientData_FirstTransient
        ElseIf GRD_ControlTransientData_SecondTransient.Visible Then
            ctlGrid = GRD_ControlTransientData_SecondTransient

        ElseIf GRD_FailureTransientData_ClosingTransient.Visible Then
            ctlGrid = GRD_FailureTransientData_ClosingTransient
        ElseIf GRD_FailureTransientData_OpeningTransient.Visible Then
            ctlGrid = GRD_FailureTransientData_OpeningTransient
        ElseIf GRD_PctOpen.Visible Then
            ctlGrid = GRD_PctOpen
        End If

        ' Hides the menu before any dialog opens, so a popup from the chosen command does not sit
        ' behind it.
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name

            Case mPaste.Name
                SpecWindowPasteMultipliers(ctlGrid)

            Case mClear.Name
                ' Clearing content also wipes the header text, so the matching header loader runs
                ' right after to restore the column titles.
                ctlGrid.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                If GRD_PctOpen.Visible Then
                    LoadPctOpenGridHeaders(False)
                Else
                    LoadTransientGridHeaders()
                End If

            Case mImport.Name
                SpecWindowImportMultipliers(ctlGrid, 0)


            Case mCopy.Name
                SpecWindowCopyMultipliers(ctlGrid, False, False)

            Case mAddTime.Name
                SpecWindowAddTimeOffset(ctlGrid, Me)

            Case mCvVsTime.Name
                Dim fCv As New CalcCvVsTime
                ' Moves the percent-open grid edits into OpenPctInfo first, so the NumDataPoints
                ' test below sees what the user currently has.
                TransferOpenPctData()

                ' Passes 7 when the Kv option is checked, matching the Kv tag tested in
                ' DataOnCloseOK; otherwise it passes 0.
                If OPT_Loss_KvConstant.Checked Then
                    CvFormat = 7
                Else
                    CvFormat = 0 'Default is english
                End If

                ' An existing percent-open table is handed to the calculator; with no table it
                ' gets Nothing. The closing or opening failure grid decides which direction the
                ' calculator computes.
                If FormJctObj.JControlValve.OpenPctInfo.NumDataPoints <> 0 Then 'User already has an Open Percent Table
                    If GRD_FailureTransientData_ClosingTransient.Visible Then
                        fCv.SetUpFormBeforeLoad(CvFormat, FormJctObj.JControlValve.OpenPctInfo, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeClosing)
                    ElseIf GRD_FailureTransientData_OpeningTransient.Visible Then
                        fCv.SetUpFormBeforeLoad(CvFormat, FormJctObj.JControlValve.OpenPctInfo, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeOpening)
                    End If
                Else
                    If GRD_FailureTransientData_ClosingTransient.Visible Then
                        fCv.SetUpFormBeforeLoad(CvFormat, Nothing, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeClosing)
                    ElseIf GRD_FailureTransientData_OpeningTransient.Visible Then
                        fCv.SetUpFormBeforeLoad(CvFormat, Nothing, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeOpening)
                    End If
                End If
                fCv.ShowDialog()

                ' Results are stored only when the dialog returns OK; Cancel leaves both the model
                ' and the grids untouched.
                If fCv.DialogResult = Windows.Forms.DialogResult.OK Then
                    'Check if User had an Open Percent table...of no table, then use the one set up on the fCv form
                    If FormJctObj.JControlValve.OpenPctInfo.NumDataPoints = 0 Then
                        ' The calculator's percent-open table is adopted only when the user had
                        ' none, so an existing table is never overwritten by this path.
                        FormJctObj.JControlValve.OpenPctInfo.CopyMeFrom(fCv.LocalPctOpen)
                        GRD_PctOpen.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                        LoadPctOpenGridHeaders(False)

                        ' Rows start at 1 because row 0 holds the headers. Column 1 gets the X
                        ' value and column 2 gets the Y value. For example, NumDataPoints = 3
                        ' fills rows 1 to 3.
                        With FormJctObj.JControlValve.OpenPctInfo
                            For i = 1 To .NumDataPoints
                                GRD_PctOpen.set_TextMatrix(i, 1, ToSTR(.XValue(i)))
                                ' Y values at or below the special-output flag threshold are
                                ' written as blank cells instead of as numbers.
                                If .YValue(i, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_PctOpen.set_TextMatrix(i, 2, ToSTR(.YValue(i, 1)))
                                Else
                                    GRD_PctOpen.set_TextMatrix(i, 2, "")
                                End If
                            Next i
                        End With
                    End If

                    ' TransientData(0) backs the closing grid and TransientData(1) backs the
                    ' opening grid. The curve goes to whichever one matches the visible failure
                    ' grid.
                    If GRD_FailureTransientData_ClosingTransient.Visible Then
                        With FormJctObj.JControlValve.TransientData(0)
                            .CopyMeFrom(fCv.LocalCvVsTime)
                            LoadTransientGridHeaders()

                            For i = 1 To .NumDataPoints
                                GRD_FailureTransientData_ClosingTransient.set_TextMatrix(i, 1, ToSTR(.XValue(i)))
                                If .YValue(i, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_FailureTransientData_ClosingTransient.set_TextMatrix(i, 2, ToSTR(.YValue(i, 1)))
                                Else
                                    GRD_FailureTransientData_ClosingTransient.set_TextMatrix(i, 2, "")
                                End If
                            Next i
                        End With
                    Else
                        With FormJctObj.JControlValve.TransientData(1)
                            .CopyMeFrom(fCv.LocalCvVsTime)

                            'Load the grid to check that the table is proper format
                            LoadTransientGridHeaders()

                            For i = 1 To .NumDataPoints
                                GRD_FailureTransientData_OpeningTransient.set_TextMatrix(i, 1, ToSTR(.XValue(i)))
                                If .YValue(i, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_FailureTransientData_OpeningTransient.set_TextMatrix(i, 2, ToSTR(.YValue(i, 1)))
                                Else
                                    GRD_FailureTransientData_OpeningTransient.set_TextMatrix(i, 2, "")
                                End If
                            Next i
                        End With
                    End If
                End If


            Case mCvVsOpenPct.Name
                Dim fOpenPct As New CalcCvVsTime
                If OPT_Loss_KvConstant.Checked Then
                    CvFormat = 7
                Else
                    CvFormat = 0 'Default is english
                End If
                ' Unlike the Cv vs time item, this always starts the calculator with no table and
                ' always replaces OpenPctInfo on OK.
                fOpenPct.SetUpFormBeforeLoad(CvFormat, Nothing, True, CalcCvVsTime.cvtimeTypeEnum.cvtimeBoth)
                fOpenPct.ShowDialog()

                If fOpenPct.DialogResult = Windows.Forms.DialogResult.OK Then
                    FormJctObj.JControlValve.OpenPctInfo.CopyMeFrom(fOpenPct.LocalPctOpen)

                    GRD_PctOpen.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                    LoadPctOpenGridHeaders(False)

                    With FormJctObj.JControlValve.OpenPctInfo
                        For OpenPctIndex = 1 To .NumDataPoints
                            GRD_PctOpen.set_TextMatrix(OpenPctIndex, 1, ToSTR(.XValue(OpenPctIndex)))
                            If .YValue(OpenPctIndex, 1) > GetSpecialOutputFlags(0, True) Then
                                GRD_PctOpen.set_TextMatrix(OpenPctIndex, 2, ToSTR(.YValue(OpenPctIndex, 1)))
                            Else
                                GRD_PctOpen.set_TextMatrix(OpenPctIndex, 2, "")
                            End If
                        Next OpenPctIndex
                    End With
                End If
        End Select
        Cursor = Cursors.Default
    End Sub

    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(507)
    End Sub

    ''' <summary>
    ''' A pending jump in JumpToPipeIndex or JumpToJctIndex skips the find dialog and is copied
    ''' straight into FindForm1. Only when both are 0 is the user asked where to go.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim FindForm1 As New FindFrm
        Dim iJct As Integer

        ' In EXE mode, runtime errors in this handler are skipped statement by statement instead
        ' of being raised.
        If EXE_Mode Then On Error Resume Next

        'Unload the current junction
        If Not UnloadJctData() Then
            'Unload problem, so exit sub
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            ' When the current junction's data fails to unload, any pending jump is dropped and
            ' the form stays on this junction.
            Exit Sub
        End If

        'Store the current junction index
        iJct = CurrentJctIndex

        'Load in the find form
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            FindForm1.ShowJump(Me)
            FindForm1.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            FindForm1.JumpToPipeIndex = JumpToPipeIndex
            FindForm1.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            FindForm1.JumpToPipeIndex = 0
            FindForm1.JumpToJctIndex = JumpToJctIndex
        End If

        ' When the dialog was skipped, its DialogResult is not Cancel, so only a real cancel or a
        ' jump to the same junction ends up here.
        If ((FindForm1.DialogResult = System.Windows.Forms.DialogResult.Cancel) Or FindForm1.JumpToJctIndex = iJct) Then
            'User cancelled the jump
            BTN_Cancel.Enabled = False      'Disable the cancel button
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
        ElseIf FindForm1.JumpToJctIndex > 0 Then
            'Check if new Jct is same type as orig jct
            If JctObj(FindForm1.JumpToJctIndex).JctType = JctObj(iJct).JctType Then
                'Same type
                SetFormObj()    'File away form data into FormJctObj
                ' A same-type target is reloaded in place in this form. The old data is filed
                ' first so it is not lost when CurrentJctIndex changes.
                CurrentJctIndex = FindForm1.JumpToJctIndex
                FORMInput.JumpToJctIndex = CurrentJctIndex
                Call SelectObjectGraphics(CurrentJctIndex, False)
                New_JctLoad()
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else
                'Need new form
                JumpToJctIndex = FindForm1.JumpToJctIndex
                ' A different junction type needs another form. The target is left in
                ' JumpToJctIndex and JumpToPipeIndex, and the form closes with OK so the caller
                ' can open the right one.
                JumpToPipeIndex = FindForm1.JumpToPipeIndex
                FORMInput.JumpToJctIndex = JumpToJctIndex
                Call SelectObjectGraphics(JumpToJctIndex, False)
                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            'User wants a pipe, so close form
            JumpToJctIndex = FindForm1.JumpToJctIndex
            JumpToPipeIndex = FindForm1.JumpToPipeIndex
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            ' Pipe indexes are passed to SelectObjectGraphics negated, while junction indexes are
            ' passed unchanged.
            Call SelectObjectGraphics(-JumpToPipeIndex, False)
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        FindForm1.Dispose()
    End Sub

    Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
        Call ChangeJctIcon(IMG_Icon, FormJctObj)
    End Sub

    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        If EXE_Mode Then On Error Resume Next
        ' A failed unload keeps the form open, so the user can correct the input before OK
        ' succeeds.
        If Not UnloadJctData() Then Exit Sub
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
        Dim CustomIndex As Integer

        If EXE_Mode Then On Error Resume Next
        ' The "(None)" entry and an empty selection are not custom types and are ignored.
        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
        If LoadFlag Then Exit Sub
        ' LoadFlag is raised before loading so change handlers that fire during the load exit
        ' early. It is lowered here only on the failure path.
        LoadFlag = True


        ' An index of 0 or less means no custom component matched the selected text.
        CustomIndex = GetCustomCompIndex(CMB_CustomList.Text)
        If CustomIndex <= 0 Then
            Dim myText As String
            myText = "Could not find specified custom junction type in user database."
            MsgBox(myText, MsgBoxStyle.Information, AFTAppName)
            LoadFlag = False
            Exit Sub

        End If

        LoadDataFromCustomObj(CustomIndex)
    End Sub

    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        Dim OtherJctIndex As Integer
        Dim OtherJctTag As Integer
        Dim SameAsText As String

        If EXE_Mode Then On Error Resume Next
        If LoadFlag Then Exit Sub
        SameAsText = CMB_SameAs.Text

        If Len(SameAsText) = 0 Then Exit Sub

        ' The parent entry counts only at list position 0, and it is copied with a tag of 0 and
        ' the parent flag set.
        If SameAsText = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue
            CopyOtherJct(OtherJctIndex, 0, True)
        Else
            OtherJctIndex = CMB_SameAs.AFTListSelectedValue
            OtherJctTag = JctObj(OtherJctIndex).Number
            ' Choosing the junction being edited is a no-op.
            If OtherJctIndex = CurrentJctIndex Then Exit Sub

            CopyOtherJct(OtherJctIndex, OtherJctTag, False)
        End If

        ' Clearing the selection makes the list behave as a one-shot command, so the same entry
        ' can be picked again.
        CMB_SameAs.SelectedIndex = -1
        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Uses JctObj(0) as a scratch junction. The form's current data is copied into it, the same-as
    ''' dialog edits it, and the result is copied back into FormJctObj and reloaded into the
    ''' controls.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        Dim WELFrm As PipeSameAsForm

        If EXE_Mode Then On Error Resume Next
        ' An index of 0 selects nothing. Copying parent data also needs a real junction being
        ' edited.
        If OtherJctIndex = 0 Then Exit Sub
        If CopyParentData And CurrentJctIndex = 0 Then Exit Sub
        ' The scratch slot is rebuilt whenever a real junction is being edited, or when it does
        ' not exist yet. When CurrentJctIndex is 0, an existing slot 0 is kept.
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(9)
        End If
        ' Control values are moved into FormJctObj first, so the scratch copy reflects unsaved
        ' edits.
        Call Transfer_ControlValve_Data()
        JctObj(0).CopyMeFrom(FormJctObj, 5)
        WELFrm = New PipeSameAsForm
        With WELFrm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex

            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                .ShowJctSameAsParent(Me)
            Else
                .ShowJctSameAs(Me)
            End If
            ' On cancel, the scratch slot is released in the same cases as after a successful
            ' copy, and the form keeps its own data.
            If .Cancelled Then
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                WELFrm = Nothing
                Exit Sub
            End If
        End With
        WELFrm = Nothing

        'Move the data from the junction object back into the form
        FormJctObj.CopyMeFrom(JctObj(0), 5)
        ' LoadFlag stays True during the reload, so the change handlers do not treat the reloaded
        ' values as user edits.
        LoadFlag = True
        Call Load_ControlValveData()
        LoadFlag = False

        ' The scratch slot is freed only when editing a real junction, matching the rebuild rule
        ' above.
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing
        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Returns -1 when every check passes. It returns 0 when the junction number was renamed or any
    ''' check failed, in which case CloseFormFlag is False.
    ''' </summary>
    Private Function DataOnCloseOK() As Integer

        If EXE_Mode Then On Error Resume Next
        ' The result starts as success and CloseFormFlag starts True. The checks below can only
        ' clear them.
        DataOnCloseOK = -1
        CloseFormFlag = True

        Dim TJctNum_Renamed As Boolean
        Dim ErrorMsg As String
        TJctNum_Renamed = False

        ' Number handling applies only to a real junction. An empty number falls back to the
        ' original, and anything else goes through ChkJctNum.
        If CurrentJctIndex > 0 Then
            If Len(TXT_JctNumber.Text) = 0 Then   'Need a junction number; default to original
                TXT_JctNumber.Text = ToSTR(FormJctObj.Number)
            Else
                Call ChkJctNum((Me), TJctNum_Renamed)
            End If
        End If


        ' Only a flow control valve checks Control Flow as a magnitude; the pressure valve types
        ' check it as a pressure.
        If OPT_ValveType_FCV.Checked Then
            Call CheckParameterMagnitude(TXT_Control, "Control Flow", 0, magnitudeValueTypeEnum.velocityValue, 0, magnitudeValueTypeEnum.noNegValue, TJctNum_Renamed, False)
        ElseIf OPT_ValveType_PRV.Checked Or OPT_ValveType_PSV.Checked Then
            Call CheckSpecWinPressure(TXT_Control, CMB_ControlUnits, "Control pressure", TJctNum_Renamed, True)
        End If

        Call CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial pressure", TJctNum_Renamed, OPT_InitialPressure_Pressure.Checked)
        Call CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, TJctNum_Renamed)

        ' The option tags pick the rule: 1 is a constant K, 0 is Cv and 7 is Kv. Any other tag
        ' gets no loss-specific check.
        Select Case GetOption(FRM_Loss, -1)
            Case 1 'K constant (the options' Tags): constant Loss, then Loss value must be GE 0
                Call CheckParameterMagnitude(TXT_Loss, "Loss Factor", 0, magnitudeValueTypeEnum.dimensionlessValue, 0, magnitudeValueTypeEnum.noNegValue, TJctNum_Renamed, False)

            Case 0 'Cv: Fixed loss, then Cv and PipeID must be greater than 0
                ' With a fixed loss, the Cv value, xt and inner diameter are all checked directly.
                If OPT_FixedLoss.Checked Then
                    Call CheckParameterMagnitude(TXT_Loss, "Valve Cv", 0, magnitudeValueTypeEnum.velocityValue, 0, magnitudeValueTypeEnum.noNegValue, TJctNum_Renamed, False)
                    Call CheckParameterMagnitude(TXT_Xt, "Valve xt", 0, magnitudeValueTypeEnum.velocityValue, 1, magnitudeValueTypeEnum.dimensionlessValue, TJctNum_Renamed, False)
                    Call CheckParameterMagnitude(TXT_ID, "Valve Inner Diameter", 0, magnitudeValueTypeEnum.velocityValue, 1, magnitudeValueTypeEnum.noNegValue, TJctNum_Renamed, False)

                Else
                    ' since the control valve is being sized on the fly, check that there is a max cv
                    If GetMaxCvFromTable(2) < 0 Then
                        ' GetMaxCvFromTable(2) below 0 is treated as having no 100% open point.
                        ' The form stays open on the Optional tab, where the table lives.
                        CloseFormFlag = False
                        ErrorMsg = "You selected to use the control valve loss from the optional Percent Open table, but no 100% open data point exists."
                        MsgBox(ErrorMsg, MsgBoxStyle.Exclamation, AFTAppName)
                        TAB_Specs.SelectedTab = TAB_Optional
                    ElseIf Not DoesGridColumnHaveSomeData(GRD_PctOpen, 4, 1) Then
                        ' Column 4 of the percent-open grid holds the Xt data and needs at least
                        ' one filled cell.
                        CloseFormFlag = False
                        ErrorMsg = "You selected to use the control valve loss from the optional Percent Open table, but there is no Xt data specified."
                        MsgBox(ErrorMsg, MsgBoxStyle.Exclamation, AFTAppName)
                        TAB_Specs.SelectedTab = TAB_Optional
                    End If
                    ' The inner diameter is still checked in table mode, even when a table check
                    ' above already failed.
                    Call CheckParameterMagnitude(TXT_ID, "Valve Inner Diameter", 0, magnitudeValueTypeEnum.velocityValue, 1, magnitudeValueTypeEnum.noNegValue, TJctNum_Renamed, False)
                End If
            Case 7 'Kv
                If OPT_FixedLoss.Checked Then
                    Call CheckParameterMagnitude(TXT_Loss, "Valve Kv", 0, magnitudeValueTypeEnum.velocityValue, 0, magnitudeValueTypeEnum.noNegValue, TJctNum_Renamed, False)
                    Call CheckParameterMagnitude(TXT_Xt, "Valve xt", 0, magnitudeValueTypeEnum.velocityValue, 1, magnitudeValueTypeEnum.dimensionlessValue, TJctNum_Renamed, False)
                    Call CheckParameterMagnitude(TXT_ID, "Valve Inner Diameter", 0, magnitudeValueTypeEnum.velocityValue, 1, magnitudeValueTypeEnum.noNegValue, TJctNum_Renamed, False)

                Else

                    ' The Kv table checks repeat the Cv ones exactly.
                    If GetMaxCvFromTable(2) < 0 Then
                        CloseFormFlag = False
                        ErrorMsg = "You selected to use the control valve loss from the optional Percent Open table, but no 100% open data point exists."
                        MsgBox(ErrorMsg, MsgBoxStyle.Exclamation, AFTAppName)
                        TAB_Specs.SelectedTab = TAB_Optional
                    ElseIf Not DoesGridColumnHaveSomeData(GRD_PctOpen, 4, 1) Then
                        CloseFormFlag = False
                        ErrorMsg = "You selected to use the control valve loss from the optional Percent Open table, but there is no Xt data specified."
                        MsgBox(ErrorMsg, MsgBoxStyle.Exclamation, AFTAppName)
                        TAB_Specs.SelectedTab = TAB_Optional
                    End If
                    Call CheckParameterMagnitude(TXT_ID, "Valve Inner Diameter", 0, magnitudeValueTypeEnum.velocityValue, 1, magnitudeValueTypeEnum.noNegValue, TJctNum_Renamed, False)
                End If
        End Select
        ' The design factor is checked for every loss option.
        Call CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, magnitudeValueTypeEnum.velocityValue, 0, magnitudeValueTypeEnum.noNegValue, TJctNum_Renamed, False)

        ' A failed check is folded into the renamed flag, so the single test below returns 0 for
        ' both cases.
        If Not CloseFormFlag Then
            'Because of a GoTo in the checking code
            TJctNum_Renamed = True
        End If

        If TJctNum_Renamed Then DataOnCloseOK = 0
    End Function

    ''' <summary>
    ''' Double-clicking the form does the same thing as pressing F2.
    ''' </summary>
    Private Sub ControlValveForm_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick
        ControlValveForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub



    Private Sub CHK_ElevationSame_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_ElevationSame.CheckStateChanged

        ' The indeterminate check state changes nothing.
        Select Case CHK_ElevationSame.CheckState
            Case System.Windows.Forms.CheckState.Checked
                ' When checked, the outlet elevation is disabled, styled like the form background
                ' and blanked, so no separate outlet value is kept.
                TXT_ElevationOut.Enabled = False
                TXT_ElevationOut.Cursor = Me.Cursor
                TXT_ElevationOut.BackColor = Me.BackColor
                TXT_ElevationOut.Text = ""

            Case System.Windows.Forms.CheckState.Unchecked
                ' When unchecked, the outlet box is seeded with the inlet elevation, so the user
                ' edits from the current value.
                TXT_ElevationOut.Enabled = True
                TXT_ElevationOut.Cursor = Cursors.IBeam
                TXT_ElevationOut.BackColor = TXT_Elevation.BackColor
                TXT_ElevationOut.Text = TXT_Elevation.Text
                With TXT_ElevationOut
                    If .Enabled And .Visible Then .Focus()
                End With

        End Select
    End Sub

    ''' <summary>
    ''' The size label and combo are enabled only while the default-size box is unchecked.
    ''' </summary>
    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled

        If CHK_DefaultIconSize.CheckState = CheckState.Unchecked Then
            Try
                ' Unchecking selects the workspace's junction icon size. If the lookup fails, the
                ' error is swallowed and the previous selection stays.
                CMB_IconSize.SelectedIndex = JUNCTION.GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception

            End Try
        End If
    End Sub

End Class
