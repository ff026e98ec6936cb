' Backs the valve junction dialog: it validates edits in the open-percentage grid, lays out that
' grid and its buttons, and copies data into this junction from a custom type or another junction.
' It also commits the form's data back to the model. The form edits a working copy, FormJctObj,
' and UnloadJctData is the single commit path: it validates, pulls control values into FormJctObj,
' copies it into JctObj(CurrentJctIndex), then updates scenario names and raw data file
' references. Both OK and Jump call UnloadJctData first and go no further if it returns False.
' LoadFlag is shared state: while it is True, the combo box change handlers return early so that
' reloading controls does not start another copy.
Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Accepts an empty cell as is and rejects non-numeric text with a message. A numeric value is
    ''' range-checked according to its column: 1 is 0 to 100, 2 and 3 must be zero or more with no
    ''' maximum, and 4 must be above 0 and at most 1. For example, 0 in column 4 is refused because
    ''' its lower bound is strictly greater than.
    ''' </summary>
    Private Sub GRD_PctOpen_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_PctOpen.ValidateEdit
        Dim CancelFlag As Boolean
        Dim ErrMessage As String
        With GRD_PctOpen
            If VB.Len(.EditText) <> 0 Then

                If Not VB.IsNumeric(.EditText) Then
                    ErrMessage = "Only real numbers are allowed."
                    ErrMessage = ErrMessage & " Please enter a new value."
                    MsgBox(ErrMessage, MsgBoxStyle.Exclamation, AFTAppName)
                    eventArgs.Cancel = True
                    Exit Sub
                End If
                CancelFlag = False
                ' CheckParameterMagnitude works on a text box, so the edit text is staged in
                ' TXT_CheckOpenPct before the check runs.
                Me.TXT_CheckOpenPct.Text = .EditText

                Select Case eventArgs.Col
                    Case 1
                        Call CommonControls.CheckParameterMagnitude(Me.TXT_CheckOpenPct, "Open Percentage", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 100.0#, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, CancelFlag, False)
                    Case 2
                        Call CommonControls.CheckParameterMagnitude(Me.TXT_CheckOpenPct, "Cv", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0.0#, magnitudeValueTypeEnum.magnitudeNoMaximum, CancelFlag, False)
                    Case 3
                        Call CommonControls.CheckParameterMagnitude(Me.TXT_CheckOpenPct, "Flow Area", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThanOrEqualTo, 0.0#, magnitudeValueTypeEnum.magnitudeNoMaximum, CancelFlag, False)
                    Case 4
                        Call CommonControls.CheckParameterMagnitude(Me.TXT_CheckOpenPct, "Xt", 0.0#, magnitudeValueTypeEnum.magnitudeGreaterThan, 1.0#, magnitudeValueTypeEnum.magnitudeEqualOrLessThan, CancelFlag, False)
                End Select

                ' CancelFlag is passed to the check and tested afterwards; a True value keeps the
                ' old cell contents.
                If CancelFlag Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If

        End With
        ' Reached for empty text and for values that passed their column's range check.
        eventArgs.Cancel = False
    End Sub
    ''' <summary>
    ''' Builds the header row of the five-column grid, numbers the data rows, and shades the Flow
    ''' Area column with OptionalColor. It then positions the edit button, picture button, graph
    ''' button and optional-data label from the grid's final size.
    ''' </summary>
    Private Sub LoadPctOpenGridHeaders()
        Dim Row As Integer
        Call CommonControls.SetGridMaxRows(Me.GRD_PctOpen, 1)
        GRD_PctOpen.Cols = 5
        With GRD_PctOpen
            .set_TextMatrix(0, 0, "")
            .set_TextMatrix(0, 1, "Open Pct.")
            ' The column 2 header follows the loss option: Kv when OPT_Loss_KvConstant is checked,
            ' otherwise Cv.
            If OPT_Loss_KvConstant.Checked = True Then
                .set_TextMatrix(0, 2, "Kv")
            Else
                .set_TextMatrix(0, 2, "Cv")
            End If
            .set_TextMatrix(0, 3, "Flow Area")
            .set_TextMatrix(0, 4, "Xt")
            ' Column 0 of each data row shows that row's number as text.
            For Row = 1 To .Rows - 1
                .set_TextMatrix(Row, 0, ToSTR(Row))
            Next Row
            Call CommonControls.SizeGridGenericTopBottomRowsOnly(Me.GRD_PctOpen, 10, 0)

            .set_ColWidth(1, 70)
            .set_ColWidth(2, 70)
            .set_ColWidth(3, 70)

            .set_FixedAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
            .set_FixedAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
            .set_FixedAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
            .set_FixedAlignment(3, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
            .set_FixedAlignment(4, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
            .set_ColAlignment(4, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignGeneral)


            ' The width is fixed before the buttons are placed, because their Left values are
            ' computed from it.
            .Width = 330

            ' Only the Flow Area cells, rows 1 to Rows-1 of column 3, get OptionalColor; the label
            ' below uses the same color so the two match.
            .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpBackColor, 1, 3, .Rows - 1, 3) = OptionalColor
        End With

        ' Places the edit button 8 pixels right of the grid. For example, a grid at Left 10 with
        ' Width 330 puts the button at 348 and the picture button at 408.
        BTN_EditPctOpenGrid.Top = GRD_PctOpen.Top
        BTN_EditPctOpenGrid.Left = GRD_PctOpen.Left + GRD_PctOpen.Width + 8
        PIC_PctOpenButton.Top = BTN_EditPctOpenGrid.Top + 8
        PIC_PctOpenButton.Left = BTN_EditPctOpenGrid.Left + 60
        BTN_ShowCVOpenPctGraph.Top = BTN_EditPctOpenGrid.Top + BTN_EditPctOpenGrid.Height + 8
        BTN_ShowCVOpenPctGraph.Left = BTN_EditPctOpenGrid.Left
        LBL_OpenPctOptionalData.Left = BTN_EditPctOpenGrid.Left
        LBL_OpenPctOptionalData.BackColor = OptionalColor

    End Sub
    Private Sub OPT_CvType_Click_DEAD(ByRef Index As Integer)
    End Sub
    ''' <summary>
    ''' Fills CMB_AutofillGrid with the fixed choices 1, 2, 5, 10, 20 and 25, each with value -1,
    ''' between BindStart and BindEnd, and preselects 10.
    ''' </summary>
    Private Sub LoadAutoFillgrid()
        With CMB_AutofillGrid
            .BindStart()
            .AFTListAdd("1", -1)
            .AFTListAdd("2", -1)
            .AFTListAdd("5", -1)
            .AFTListAdd("10", -1)
            .AFTListAdd("20", -1)
            .AFTListAdd("25", -1)
            .BindEnd()
            .Text = "10"
        End With
    End Sub
    ''' <summary>
    ''' Clicking the picture behaves exactly like clicking BTN_EditPctOpenGrid.
    ''' </summary>
    Private Sub PIC_PctOpenButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PIC_PctOpenButton.Click
        Call BTN_EditPctOpenGrid_Click(BTN_EditPctOpenGrid, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' Refreshes the notes tab whenever the user leaves the notes text box.
    ''' </summary>
    Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
        Call JUNCTION.CheckNotesOnTab(Me.TAB_Notes, Me.TXT_Notes.Text)
    End Sub
    ''' <summary>
    ''' Shows image 1 on the transient tab when the first transient grid holds varying Y data, and
    ''' no image otherwise.
    ''' </summary>
    Private Sub CheckTransientOnTab()
        Dim TransientsVary As Boolean
        Dim TransRawData As CRawDataSet

        With Me.TAB_Transient
            ' Only when GetOption on FRM_ApplyTransient returns False is the grid read. Its data
            ' goes into a temporary one-Y-group CRawDataSet, whose YDataVaries answers the
            ' question; otherwise the data is treated as not varying.
            If CommonControls.GetOption(Me.FRM_ApplyTransient, -1) = False Then
                TransRawData = New CRawDataSet
                With TransRawData
                    .ResetNumYGroups(1)

                    .XUnits = ParameterData.PreferredUnits(24)
                    .YUnits(1) = "None"
                    .TransferDataFromGrid(Me.GRD_TransientData_FirstTransient, 1, 1, 1, 0)

                    TransientsVary = .YDataVaries(1)
                End With
                TransRawData = Nothing
            Else
                TransientsVary = False
            End If

            .Text = VB.Trim(Me.TAB_Transient.Text)

            If TransientsVary Then
                .ImageIndex = 1
            Else
                .ImageIndex = -1
            End If
        End With

    End Sub
    ''' <summary>
    ''' Opens the curve fit configuration dialog for this valve. On OK, it copies the dialog's
    ''' results into the form, rearranges the loss controls, redraws the curve and switches to the
    ''' graph tab.
    ''' </summary>
    Private Sub BTN_Constants_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Click
        Dim Result As System.Windows.Forms.DialogResult
        Dim CurveFitForm As CurveFitConfigurationForm

        ' In EXE_Mode, runtime errors in this handler are ignored and execution continues with the
        ' next statement.
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' ChkCustomVal is skipped while a combo box load is in progress.
        If Not LoadFlag Then
            Call ChkCustomVal(Me.CMB_CustomList)
        End If
        Call Me.ButtonFlash(False)

        CurveFitForm = New CurveFitConfigurationForm

        With CurveFitForm
            ' The special-valve view is used only when CHK_Special is checked and
            ' OPT_SpecialCondition_None is selected; every other case uses the general junction
            ' view.
            If CHK_Special.CheckState = System.Windows.Forms.CheckState.Checked And OPT_SpecialCondition_None.Checked Then
                .ShowSpecialValveData(Me)
            Else
                .ShowJctData(Me, False)
            End If
        End With

        Result = CurveFitForm.ShowDialog(Me)
        Me.BringToFront()
        ' On any result other than OK, TempRawDataObj is released if it is empty, meaning its
        ' TempObjIndex is 0 and it has no data points. The form is otherwise left unchanged.
        If Result <> System.Windows.Forms.DialogResult.OK Then
            With TempRawDataObj
                If .TempObjIndex = 0 And .NumDataPoints = 0 Then TempRawDataObj = Nothing
            End With
            Exit Sub
        End If

        CurveFitForm.XferJctDataFromForm(Me)

        Call LossControlArrangement(Me, 1)

        Call DisplaySpecWinCurveData(Me, Me.FormJctObj, 0)

        TAB_Curve.SelectedTab = TAB_Curve_Graph
    End Sub
    Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
        Call Get_Help(554)
    End Sub
    ''' <summary>
    ''' Commits the current data before navigating; if the commit fails, pending jump targets are
    ''' cleared and the form stays open. JumpToPipeIndex and JumpToJctIndex may already be set by
    ''' the caller; only when both are 0 is the FindFrm dialog shown for the user to pick a target.
    ''' </summary>
    Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
        Dim JumpForm As FindFrm
        JumpForm = New FindFrm
        If EXE_Mode Then
            On Error Resume Next
        End If

        If Not UnloadJctData Then
            JumpToJctIndex = 0
            JumpToPipeIndex = 0
            Exit Sub
        End If

        Dim SaveJctIndex As Integer
        SaveJctIndex = CurrentJctIndex

        'if we did not come in here from the pipe form or the F1 form then show the jump form
        If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
            JumpForm.ShowJump(Me)
            JumpForm.ShowDialog(Me)
        ElseIf JumpToPipeIndex > 0 Then
            JumpForm.JumpToPipeIndex = JumpToPipeIndex
            JumpForm.JumpToJctIndex = 0
        ElseIf JumpToJctIndex > 0 Then
            JumpForm.JumpToPipeIndex = 0
            JumpForm.JumpToJctIndex = JumpToJctIndex
        End If

        ' A cancelled jump, or a jump to the junction already shown, leaves the form open. The
        ' data has already been committed, so BTN_Cancel is disabled.
        If JumpForm.DialogResult = System.Windows.Forms.DialogResult.Cancel Or JumpForm.JumpToJctIndex = SaveJctIndex Then
            BTN_Cancel.Enabled = False
            JumpToPipeIndex = 0
            JumpToJctIndex = 0
            JumpForm.Dispose()
            Exit Sub
        End If

        ' A target junction of the same type as the current one is loaded into this same form
        ' without closing it. Any other junction type closes the form with OK and leaves the
        ' target in FORMInput.JumpToJctIndex.
        If JumpForm.JumpToJctIndex > 0 Then 'Need to show another junction
            If JctObj(JumpForm.JumpToJctIndex).JctType = JctObj(SaveJctIndex).JctType Then
                Call SetFormObj()
                TempRawDataObj = Nothing
                'do not replot original curve the valve selected
                CurrentJctIndex = JumpForm.JumpToJctIndex
                FORMInput.JumpToJctIndex = CurrentJctIndex
                SelectObjectGraphics(CurrentJctIndex, False)
                New_JctLoad()
                JumpToPipeIndex = 0
                JumpToJctIndex = 0
            Else
                JumpToJctIndex = JumpForm.JumpToJctIndex
                JumpToPipeIndex = JumpForm.JumpToPipeIndex
                FORMInput.JumpToJctIndex = JumpToJctIndex
                SelectObjectGraphics(JumpToJctIndex, False)
                DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            ' For a pipe target the form closes, and SelectObjectGraphics gets the pipe index
            ' negated, so pipe 7 is passed as -7.
            JumpToJctIndex = JumpForm.JumpToJctIndex
            JumpToPipeIndex = JumpForm.JumpToPipeIndex
            FORMInput.JumpToPipeIndex = JumpToPipeIndex
            SelectObjectGraphics(-JumpToPipeIndex, False)
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
        JumpForm.Dispose()

    End Sub
    ''' <summary>
    ''' The form closes with OK only if UnloadJctData succeeds; otherwise it stays open with its
    ''' current values.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
        If EXE_Mode Then
            On Error Resume Next
        End If
        If Not UnloadJctData() Then Exit Sub
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns True only by reaching its last line. Each early Exit Function, whether from a failed
    ''' close check, a user cancel, or a steady/transient mismatch, leaves the default False.
    ''' </summary>
    Private Function UnloadJctData() As Boolean
        ' Holds indices 0 to NumParentJcts and is passed to UpdateScenarioJct as the per-parent
        ' change flags.
        Dim ChangeScenarioEntity(ScenarioMgr.NumParentJcts) As Boolean
        Dim ErrorMessage As String
        Dim OldRawDataFileName As String

        If EXE_Mode Then
            On Error Resume Next
        End If
        If Not DataOnCloseOK() Then Exit Function
        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If UserCancelCheck(False) Then Exit Function
        End If

        ' Control values must be in FormJctObj before the consistency check and the copy into
        ' JctObj that follow.
        Call Transfer_Valve_Data()

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            If Not FormJctObj.JValve.SteadyTransientConsistent(FormJctObj, ErrorMessage) Then
                MsgBox(ErrorMessage, MsgBoxStyle.Exclamation, AFTAppName)
                Exit Function
            End If
        End If


        With JctObj(CurrentJctIndex)
            OldRawDataFileName = .RawDataFileName
            ' When the edited junction now points to a different raw data file, the reference to
            ' the old, non-empty file is removed for this junction in the current scenario.
            If Not (.RawDataFileName = FormJctObj.RawDataFileName) And Not EmptyString(.RawDataFileName) Then
                Call RawDataManager.RemoveRawDataReference(.RawDataFileName, .Number, ScenarioMgr.CurrentNumber)
            End If
            ' GraphicsChange is raised when the Y-data-varies state changes, or when the image
            ' size changes on a selected junction.
            If FormJctObj.JValve(0).YDataVaries(1) <> .JValve(0).YDataVaries(1) Then GraphicsChange = True
            If FormJctObj.ImageSize <> .ImageSize And .Selected Then GraphicsChange = True
            Call .CopyMeFrom(FormJctObj, 2)
        End With

        If FormUsage = specwinUsageEnum.specwinUsageNormal Then
            Call DoFinalJctSpecXfer(CurrentJctIndex)
        End If

        With JctObj(CurrentJctIndex)
            ' Remembers this junction's elevation and units as the next default when the elevation
            ' setting asks with a default value.
            If ParameterData.ElevationSpecified = DialogDefaults.asksWithDefaultValue Then
                ParameterData.LastElevation = .Elevation
                ParameterData.LastElevationUnits = .ElevationUnits
            End If
        End With

        'If data being copied from custom file then change temp raw data flag to prevent delete of original file and generic bias writing
        If EmptyString(JctObj(CurrentJctIndex).RawDataFileName) And Not EmptyString(OldRawDataFileName) Then
            TempRawDataOverwrite = DialogDefaults.oldFileRawDataOverwriteOrRemoveReference
        End If

        ' Only in these two overwrite modes are the scenario names updated and the junction's raw
        ' data references moved from the old file name to the new one.
        If TempRawDataOverwrite = DialogDefaults.newFileRawDataSetOverwrite Or TempRawDataOverwrite = DialogDefaults.oldFileRawDataOverwriteOrRemoveReference Then
            With ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber)
                Call .UpdateScenarioJct(CurrentJctIndex, ChangeScenarioEntity, False) 'Update names everywhere
            End With

            With JctObj(CurrentJctIndex)
                Call RawDataManager.ChangeRawDataRefsOnDataSetChange(.Number, 1, OldRawDataFileName, .RawDataFileName)
            End With
        End If

        UnloadJctData = True
    End Function

    ''' <summary>
    ''' Public entry that loads the form from the custom junction at CustomIndex.
    ''' </summary>
    Public Sub ShowCustomJctEdit(ByRef CustomIndex As Integer)
        If EXE_Mode Then
            On Error Resume Next
        End If
        Call LoadDataFromCustomObj(CustomIndex)
    End Sub

    Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged

        Dim CustomIndex As Integer
        If EXE_Mode Then
            On Error Resume Next
        End If


        ' Nothing happens for "(None)", for no selection, when the custom name is already applied,
        ' or while another load is running.
        If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub

        If FormJctObj.CustomName = CMB_CustomList.Text Then Exit Sub
        If LoadFlag Then Exit Sub 'already loading data from a comboboxlist index change
        ' LoadFlag is set before the lookup so that change events raised during loading return
        ' early. It is reset here only when the lookup fails, that is, when the index is zero or
        ' less.
        LoadFlag = True
        CustomIndex = CUSTOM.GetCustomCompIndex(CMB_CustomList.Text)
        If CustomIndex <= 0 Then
            Dim ErMsg As String
            ErMsg = "Could not find specified custom junction type in user database."
            MsgBox(ErMsg, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, AFTAppName)
            LoadFlag = False
            Exit Sub
        End If

        Call LoadDataFromCustomObj(CustomIndex)

    End Sub

    Private Sub CMB_CustomList_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.Leave

        ' Leaving the custom list hides FRM_ValveDef.
        Me.FRM_ValveDef.Visible = False

    End Sub
    ''' <summary>
    ''' The first entry, "Parent Junction Data", copies from the parent with tag 0. Any other entry
    ''' copies from the listed junction, unless that is the junction being edited.
    ''' </summary>
    Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
        Dim JctIndex, OtherJctNumber As Integer
        Dim SameAs As String
        If EXE_Mode Then
            On Error Resume Next
        End If
        If LoadFlag Then Exit Sub 'already loading data from a comboboxlist index change

        SameAs = CMB_SameAs.Text
        If VB.Len(SameAs) = 0 Then Exit Sub

        If SameAs = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
            JctIndex = CMB_SameAs.AFTListSelectedValue
            Call CopyOtherJct(JctIndex, 0, True)
        Else
            JctIndex = CMB_SameAs.AFTListSelectedValue
            OtherJctNumber = JctObj(JctIndex).Number
            If JctIndex = CurrentJctIndex Then Exit Sub
            Call CopyOtherJct(JctIndex, OtherJctNumber, False)
        End If
        ' Clearing the selection lets the same entry be chosen again later.
        CMB_SameAs.SelectedIndex = -1

        If HighlightOn Then ToggleHighlightTwice()

    End Sub


    ''' <summary>
    ''' Uses JctObj(0) as a scratch junction. It snapshots the current form into it, lets
    ''' PipeSameAsForm copy the other object's data into it, then copies it back into FormJctObj and
    ''' reloads the controls. When CurrentJctIndex is 0, parent copies are refused, and the scratch
    ''' slot is reused without being recreated or released.
    ''' </summary>
    Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
        Dim SameasForm As PipeSameAsForm

        If EXE_Mode Then
            On Error Resume Next
        End If
        If OtherJctIndex = 0 Then Exit Sub
        If CopyParentData And CurrentJctIndex = 0 Then Exit Sub
        'initialize temp jct object
        If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            With JctObj(0)
                Call .InitializeJctType(JunctionTypeEnum.VALVE)
            End With
        End If

        Call Transfer_Valve_Data()

        Call JctObj(0).CopyMeFrom(FormJctObj, 5)


        SameasForm = New PipeSameAsForm
        With SameasForm
            .OtherObjTag = OtherJctTag
            .OtherObjIndex = OtherJctIndex
            If CopyParentData Then
                .OtherJctType = FormJctObj.JctType
                Call .ShowJctSameAsParent(Me)
            Else
                Call .ShowJctSameAs(Me)
            End If

            If .Cancelled Then
                ' On cancel, FormJctObj is untouched; the scratch slot is released only when
                ' CurrentJctIndex is above 0.
                If CurrentJctIndex > 0 Then JctObj(0) = Nothing
                SameasForm = Nothing
                Exit Sub
            End If
        End With
        SameasForm = Nothing

        'Copy other junction data to this junction and load data
        Call FormJctObj.CopyMeFrom(JctObj(0), 5)
        ' Load_ValveData runs with LoadFlag set, so combo change handlers fired by the reload exit
        ' early.
        LoadFlag = True
        Call Load_ValveData()
        LoadFlag = False
        If CurrentJctIndex > 0 Then JctObj(0) = Nothing
        If HighlightOn Then ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Selects FormJctObj.CustomName in CMB_CustomList when GetCustomCompIndex finds it above 0;
    ''' otherwise it clears the selection.
    ''' </summary>
    Private Sub CustomValveSetup()

        If EXE_Mode Then
            On Error Resume Next
        End If

        If GetCustomCompIndex(FormJctObj.CustomName) > 0 Then
            Dim SetFlagValue As Boolean
            SetFlagValue = Change_ComboBox_ListIndex(Me.CMB_CustomList, FormJctObj.CustomName, False, False, False)
        Else
            Me.CMB_CustomList.SelectedIndex = -1
        End If

    End Sub

End Class
