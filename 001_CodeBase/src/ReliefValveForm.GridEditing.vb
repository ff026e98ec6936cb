' Backs the relief valve specification window's info buttons, cost and sizing dialogs, data grids
' and pipe navigation. The transient edit buttons open the shared mEditGrid menu, and its
' ItemClicked handler picks the target grid from the selected tab and whichever transient grid is
' visible. Loss multiplier edits are checked by column against the chosen loss model, while
' transient grid edits only need to be numeric or blank. The cost dialog works on JctObj(0), so
' the form's junction is copied into that slot before the dialog and copied back only on OK.
' Option Compare Text makes string comparisons here case-insensitive, including the "None" label
' tests and the menu item name matching.
Option Compare Text
Option Strict Off
Option Explicit On
Partial Friend Class ReliefValveForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iSpecWinOptimization
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData

    ''' <summary>
    ''' Builds the Cv information text by concatenation, with a blank line (two vbCrLf) between
    ''' paragraphs, and shows it in an OK-only information box titled with the application name.
    ''' </summary>
    Private Sub BTN_CVInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CVInfo.Click
        Dim Msg As String
        Dim STitle As String
        Dim Style As Integer

        Msg = "Cv and Xt as defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), Flow Equations for Sizing Control Valves,"
        Msg = Msg & " Approved August 27, 2012. Note that there are numerous other definitions of Cv"
        Msg = Msg & " for gas valves which yield different pressure drop predictions than ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."
        Msg = Msg & " Data for valve Kv, if defined according to ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), can be converted to Cv"
        Msg = Msg & " by the following relationship: Kv = 0.865 * Cv"

        Msg = Msg & vbCrLf & vbCrLf

        Msg = Msg & "FL and FD are correction factors to Cv for non-turbulent flow, also defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."
        Msg = Msg & " If the flow is turbulent, FD and FL do not impact results."

        Msg = Msg & vbCrLf & vbCrLf

        Msg = Msg & "Entering valve inner diameter allows calculation of pressure losses due to inlet and outlet"
        Msg = Msg & " pipe area changes, as specified in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."
        ' OkOnly is zero, so adding Information gives an information icon with a single OK button.
        Style = MsgBoxStyle.OkOnly + MsgBoxStyle.Information

        STitle = AFTAppName

        MsgBox(Msg, Style, STitle)
    End Sub

    ''' <summary>
    ''' Same pattern as the Cv info box, limited to the FD factor.
    ''' </summary>
    Private Sub BTN_FDInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_FDInfo.Click
        Dim Msg As String
        Dim STitle As String
        Dim Style As Integer

        Msg = "FD is a correction factor to Cv for non-turbulent flow, defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."
        Msg = Msg & " If this value is available from the manufacturer, the manufacturer value shuld be used."

        Msg = Msg & vbCrLf & vbCrLf

        Msg = Msg & "If the flow is turbulent, FD does not impact results and is thus not needed."
        Style = MsgBoxStyle.OkOnly + MsgBoxStyle.Information

        STitle = AFTAppName

        MsgBox(Msg, Style, STitle)
    End Sub

    ''' <summary>
    ''' Same pattern as the FD info box, for the FL factor.
    ''' </summary>
    Private Sub BTN_FLInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_FLInfo.Click
        Dim Msg As String
        Dim STitle As String
        Dim Style As Integer

        Msg = "FL is a correction factor to Cv for non-turbulent flow, defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD)."
        Msg = Msg & " If this value is available from the manufacturer, the manufacturer value shuld be used."

        Msg = Msg & vbCrLf & vbCrLf

        Msg = Msg & "If the flow is turbulent, FL does not impact results and is thus not needed."
        Style = MsgBoxStyle.OkOnly + MsgBoxStyle.Information

        STitle = AFTAppName

        MsgBox(Msg, Style, STitle)
    End Sub

    Private Sub BTN_IDInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_IDInfo.Click
        Dim Msg As String
        Dim STitle As String
        Dim Style As Integer

        ' Msg is unassigned here, but & treats Nothing as an empty string, so the first append
        ' starts the text cleanly.
        Msg = Msg & "Entering valve inner diameter allows calculation of pressure losses due to inlet and outlet"
        Msg = Msg & " pipe area changes, as specified in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD). If the pipe and valve diameters are the same"
        Msg = Msg & " this data will have no effect."

        Msg = Msg & vbCrLf & vbCrLf

        Msg = Msg & "If area change losses are accounted for elsewhere, this field should be left blank."
        Style = MsgBoxStyle.OkOnly + MsgBoxStyle.Information

        STitle = AFTAppName

        MsgBox(Msg, Style, STitle)
    End Sub

    ''' <summary>
    ''' The sizing summary opens modally with this form as owner, so the spec window stays blocked
    ''' until it closes.
    ''' </summary>
    Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
        Dim summary As OptSummaryForm
        summary = New OptSummaryForm
        summary.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The cost dialog is set up for junction slot 0, so that slot must hold this form's current
    ''' data before the dialog opens.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click

        Dim rCode As DialogResult
        Dim CostForm As CostApplyMgrForm


        'for optimization events, the variables in JctObj(0) need to be kept up-to-date
        If CurrentJctIndex > 0 Then 'adjustment for main window junctions
            ' Slot 0 is replaced with a fresh object initialised for this junction type before the
            ' copy, so no fields from an earlier junction remain. When CurrentJctIndex is 0, slot
            ' 0 is used as it stands.
            JctObj(0) = Nothing
            JctObj(0) = New CJctCommon
            JctObj(0).InitializeJctType(FormJctObj.JctType)
            JctObj(0).CopyMeFrom(FormJctObj, JUNCTION.copyObjectEnum.jctall)
        End If


        CostForm = New CostApplyMgrForm

        CostForm.SetupForm(COMPDATA.objtypesEnum.objtypeJct, 0)
        rCode = CostForm.ShowDialog(Me)

        ' Only OK copies slot 0 back into FormJctObj; on Cancel the form's junction is left
        ' unchanged.
        If rCode = Windows.Forms.DialogResult.OK Then
            FormJctObj.CopyMeFrom(JctObj(0), JUNCTION.copyObjectEnum.jctall)

            ' Refills the cost list so it shows the costs just applied.
            JUNCTION.FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If
        ' The dialog's result has already been read, so it can be disposed here.
        CostForm.Dispose()
    End Sub

    ''' <summary>
    ''' Runs one grid action from the shared edit menu on whichever grid belongs to the active tab.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Grid is set only for the loss model and transient tabs. On the transient tab the opening
        ' grid wins whenever it is visible, otherwise the closing grid is used.
        If TAB_Specs.SelectedTab Is TAB_LossModel Then
            Grid = GRD_LossMultiplier
        ElseIf TAB_Specs.SelectedTab Is TAB_Transient Then
            If GRD_TransientData_OpeningTransient.Visible Then
                Grid = GRD_TransientData_OpeningTransient
            Else
                Grid = GRD_TransientData_ClosingTransient
            End If
        End If

        ' The menu is closed before the action runs, so it is not left open behind a dialog or
        ' paste.
        mEditGrid.Hide()

        ' Items are matched by Name, and under Option Compare Text that match ignores case.
        Select Case e.ClickedItem.Name
            Case mPaste.Name
                JUNCTION.SpecWindowPasteMultipliers(Grid)

            Case mClear.Name
                ' Only cell content is cleared. The header row is then rebuilt so it matches the
                ' current loss model or transient layout.
                Grid.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

                If TAB_Specs.SelectedTab Is TAB_LossModel Then
                    ' Option index 0 is Cv, 7 is Kv and 1 is K. Only the Cv case passes True,
                    ' True, True, 21; the Kv and K cases pass True, False, False, 0, and every
                    ' other model gets no named header.
                    Select Case CommonControls.GetOption(FRM_LossModel)
                        Case 0 'Cv
                            JUNCTION.SpecWindowLoadMultiplierHeaders(Me, True, "Cv", True, True, True, 21)
                        Case 7 'Kv
                            JUNCTION.SpecWindowLoadMultiplierHeaders(Me, True, "Kv", True, False, False, 0)
                        Case 1 'K
                            JUNCTION.SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
                        Case Else
                            JUNCTION.SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
                    End Select

                    ' Resizes the cleared loss grid after its headers are reloaded.
                    CommonControls.SizeGridGeneric(Grid, 10, 0, False, False)
                ElseIf TAB_Specs.SelectedTab Is TAB_Transient Then
                    LoadTransientGridHeaders()
                End If

            Case mImport.Name
                ' Imports multiplier data into the chosen grid.
                JUNCTION.SpecWindowImportMultipliers(Grid, 0)

            Case mCopy.Name

                JUNCTION.SpecWindowCopyMultipliers(Grid, False, False)

            Case mAddTime.Name
                ' Passes the form along with the grid so the helper can apply a time offset to the
                ' transient data.
                JUNCTION.SpecWindowAddTimeOffset(Grid, Me)

            Case mCvVsTime.Name
                ' Opens the Cv-vs-time calculator and, on OK, writes its curve into the junction
                ' and into the matching transient grid.
                Dim CvVsTimeWindow As CalcCvVsTime
                Dim Opt As Integer
                Dim Ix As Integer

                CvVsTimeWindow = New CalcCvVsTime

                ' Either Kv loss option makes the calculator work in Kv. Every other model,
                ' including K, falls back to Cv.
                If OPT_Loss_KvConstant.Checked Or OPT_Loss_KvVariable.Checked Then
                    Opt = CalcCvVsTime.cvtimeKvOrCvEnum.cvtimeKv
                Else
                    Opt = CalcCvVsTime.cvtimeKvOrCvEnum.cvtimeCv
                End If

                'force output to be closing time if closing tab was active
                'if closing tab was not active, open the output tab to UI flag and force output open time.
                If GRD_TransientData_ClosingTransient.Visible Then
                    ' The closing grid is tested first here. If neither transient grid is visible,
                    ' setup is skipped and the dialog opens without it.
                    CvVsTimeWindow.SetUpFormBeforeLoad(Opt, Nothing, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeClosing)

                ElseIf GRD_TransientData_OpeningTransient.Visible Then
                    CvVsTimeWindow.SetUpFormBeforeLoad(Opt, Nothing, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeOpening)
                End If

                ' The dialog is shown without an owner, and its outcome is read afterwards from
                ' its DialogResult property.
                CvVsTimeWindow.ShowDialog()

                If CvVsTimeWindow.DialogResult = System.Windows.Forms.DialogResult.OK Then

                    If GRD_TransientData_OpeningTransient.Visible Then
                        With FormJctObj.JReliefValve.TransientData(TransientCurveTypeEnum.Opening)
                            ' The calculator's curve is copied into the junction's opening curve
                            ' first. The headers are then reloaded and rows 1 to NumDataPoints are
                            ' filled, with time (XValue) in column 1 and YValue(Ix, 1) in column
                            ' 2. With zero points, only the headers are reloaded.
                            .CopyMeFrom(CvVsTimeWindow.LocalCvVsTime)

                            'reload headers, read transient data and load in grid
                            LoadTransientGridHeaders()
                            For Ix = 1 To .NumDataPoints
                                GRD_TransientData_OpeningTransient.set_TextMatrix(Ix, 1, CommonStrings.ToSTR(.XValue(Ix)))
                                ' Y values at or below the threshold from GetSpecialOutputFlags(0,
                                ' True) are written as blank cells instead of numbers.
                                If .YValue(Ix, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_TransientData_OpeningTransient.set_TextMatrix(Ix, 2, CommonStrings.ToSTR(.YValue(Ix, 1)))
                                Else
                                    GRD_TransientData_OpeningTransient.set_TextMatrix(Ix, 2, "")
                                End If
                            Next Ix
                        End With 'transient curve data class
                    Else
                        With FormJctObj.JReliefValve.TransientData(TransientCurveTypeEnum.Closing)
                            ' The closing curve is filled the same way as the opening branch,
                            ' using the closing grid.
                            .CopyMeFrom(CvVsTimeWindow.LocalCvVsTime)

                            'reload headers, read transient data and load in grid
                            LoadTransientGridHeaders()
                            For Ix = 1 To .NumDataPoints
                                GRD_TransientData_ClosingTransient.set_TextMatrix(Ix, 1, CommonStrings.ToSTR(.XValue(Ix)))
                                If .YValue(Ix, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_TransientData_ClosingTransient.set_TextMatrix(Ix, 2, CommonStrings.ToSTR(.YValue(Ix, 1)))
                                Else
                                    GRD_TransientData_ClosingTransient.set_TextMatrix(Ix, 2, "")
                                End If
                            Next Ix
                        End With 'transient curve data class
                    End If

                End If
        End Select

        ' Restores the normal cursor once the chosen action has finished.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
        ' Resetting the pair to 0,0 marks that no edit is in progress, so the next BeforeEdit
        ' records its cell.
        RowOnFocus = 0
        ColOnFocus = 0

    End Sub
    Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit
        ' RowOnFocus and ColOnFocus are nonzero only between a recorded BeforeEdit and AfterEdit.
        ' A second BeforeEdit in that window does not record a cell or call EditCell again.
        If ColOnFocus = 0 And RowOnFocus = 0 Then

            ColOnFocus = eventArgs.Col
            RowOnFocus = eventArgs.Row

            GRD_LossMultiplier.EditCell()

        End If

    End Sub
    Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit
    End Sub
    ''' <summary>
    ''' Blank text is accepted, so a cell can be emptied. Non-numeric text is rejected with a
    ''' message and Cancel, which keeps the editor open. Numeric text is then range-checked by
    ''' column.
    ''' </summary>
    Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit
        Dim Cancel As Boolean
        Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Dim Msg As String
        ' Column and row are narrowed to Short, which Option Strict Off allows without an explicit
        ' conversion.
        Dim EditCol As Short = eventArgs.Col
        Dim EditRow As Short = eventArgs.Row

        Grid = GRD_LossMultiplier

        If Len(Grid.EditText) = 0 Then

        ElseIf Not IsNumeric(Grid.EditText) Then

            Msg = "Only real numbers are allowed."

            Msg = Msg & " Please enter a new value."

            MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)

            eventArgs.Cancel = True

            Exit Sub
        Else

            Cancel = False

            ' The value is placed in TXT_Check because the magnitude check reads a text box, not a
            ' string. Cancel is read afterwards, so the check reports a failure through it.
            TXT_Check.Text = Grid.EditText

            Select Case EditCol

                ' Diameter in column 1 and the multiplier in column 2 must be greater than zero.
                ' For example, "0" or "-3" fail, "2.5" passes, and "abc" was already rejected by
                ' IsNumeric.
                Case 1 'diameter
                    CommonControls.CheckParameterMagnitude(TXT_Check, "Diameter", 0, GlobalMod.magnitudeValueTypeEnum.magnitudeGreaterThan, 0, GlobalMod.magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, False)

                Case 2
                    CommonControls.CheckParameterMagnitude(TXT_Check, "Multiplier", 0, GlobalMod.magnitudeValueTypeEnum.magnitudeGreaterThan, 0, GlobalMod.magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, False)

                Case 3
                    ' Column 3 is range-checked only for loss model options 0, 1 and 7, with its
                    ' row 0 header text as the parameter name. For other models, and for any other
                    ' column, a numeric value is accepted unchecked.
                    Select Case CommonControls.GetOption(FRM_LossModel)
                        Case 0, 1, 7
                            CommonControls.CheckParameterMagnitude(TXT_Check, Grid.get_TextMatrix(0, 3), 0, GlobalMod.magnitudeValueTypeEnum.magnitudeGreaterThan, 0, GlobalMod.magnitudeValueTypeEnum.magnitudeNoMaximum, Cancel, False)
                    End Select
            End Select

            If Cancel Then
                eventArgs.Cancel = True
                Exit Sub
            End If

        End If

        ' Reached for blank text or a numeric value that passed its column check, so the edit is
        ' committed.
        eventArgs.Cancel = False

        Grid = Nothing

    End Sub
    Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
        ' Passes the whole form so the helper can read and fill the diameter fields.
        JUNCTION.GetNominalID(Me)
    End Sub

    Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
        ' Scales the loss multiplier grid through the shared helper, with the fixed arguments
        ' "cost", 2 and 3.
        JUNCTION.SpecWindowMultiplierScale(GRD_LossMultiplier, "cost", 2, 3)

    End Sub
    Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
        ' Re-evaluates the sizing tab whenever the selection changes. It passes the sizing option
        ' minus one, the option itself and the number of checked constraints.
        JUNCTION.CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing) - 1, GetOption(FRM_Sizing), LST_Constraints.CheckedItems.Count)

    End Sub
    Private Sub GRD_TransientData_ClosingTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_ClosingTransient.BeforeEdit
        ' Column 0 cannot be edited, so only data columns 1 and up open an editor.
        If e.Col < 1 Then e.Cancel = True
    End Sub
    Private Sub GRD_TransientData_OpeningTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_OpeningTransient.BeforeEdit
        If e.Col < 1 Then e.Cancel = True
    End Sub
    Private Sub GRD_TransientData_ClosingTransient_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_ClosingTransient.KeyDownEdit
    End Sub
    Private Sub GRD_TransientData_OpeningTransient_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_OpeningTransient.KeyDownEdit
    End Sub
    ''' <summary>
    ''' Closing grid cells accept blank or numeric text only, with no range check, unlike the loss
    ''' multiplier grid.
    ''' </summary>
    Private Sub GRD_TransientData_ClosingTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_ClosingTransient.ValidateEdit
        Dim Msg As String
        Dim X As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        X = GRD_TransientData_ClosingTransient
        If Len(X.EditText) = 0 Then
        ElseIf Not IsNumeric(X.EditText) Then
            Msg = "Only real numbers are allowed."
            Msg = Msg & " Please enter a new value."
            MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
            e.Cancel = True
            Exit Sub
        End If
        e.Cancel = False
        X = Nothing
    End Sub
    ''' <summary>
    ''' Same rule as the closing grid: blank or numeric text is accepted with no range check.
    ''' </summary>
    Private Sub GRD_TransientData_OpeningTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_OpeningTransient.ValidateEdit
        Dim Msg As String
        Dim X As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        X = GRD_TransientData_OpeningTransient
        If Len(X.EditText) = 0 Then
        ElseIf Not IsNumeric(X.EditText) Then
            Msg = "Only real numbers are allowed."
            Msg = Msg & " Please enter a new value."
            MsgBox(Msg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, AFTAppName)
            e.Cancel = True
            Exit Sub
        End If
        e.Cancel = False
        X = Nothing
    End Sub
    Private Sub BTN_EditTransGrid_ClosingTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_ClosingTransient.Click
        ' Turns on the time offset and Cv-vs-time items, which apply to transient grids, then
        ' drops the menu just below the clicked button by using its height as the y offset.
        mAddTime.Visible = True
        mCvVsTime.Visible = True
        mEditGrid.Show(CType(sender, System.Windows.Forms.Control), 0, CType(sender, Button).Height)
    End Sub
    Private Sub BTN_EditTransGrid_OpeningTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_OpeningTransient.Click
        ' Same as the closing button, for the opening grid.
        mAddTime.Visible = True
        mCvVsTime.Visible = True
        mEditGrid.Show(CType(sender, System.Windows.Forms.Control), 0, CType(sender, Button).Height)
    End Sub
    Private Sub PIC_ButtonImage_ClosingTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_ButtonImage_ClosingTransient.Click
        ' The button, not the picture, is passed as sender, because the button handler casts
        ' sender to Button to place the menu.
        BTN_EditTransGrid_ClosingTransient_Click(BTN_EditTransGrid_ClosingTransient, New System.EventArgs)
    End Sub
    Private Sub PIC_ButtonImage_OpeningTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PIC_ButtonImage_OpeningTransient.Click
        ' Passes the opening edit button as sender so the menu can be placed under it.
        BTN_EditTransGrid_OpeningTransient_Click(BTN_EditTransGrid_OpeningTransient, New System.EventArgs)
    End Sub
    Private Sub BTN_ShowGraph_ClosingTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_ClosingTransient.Click
        ' Redraws the transient graph for the closing curve.
        UpdateTransGraph(TransientCurveTypeEnum.Closing)
    End Sub
    Private Sub BTN_ShowGraph_OpeningTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_OpeningTransient.Click
        ' Redraws the transient graph for the opening curve.
        UpdateTransGraph(TransientCurveTypeEnum.Opening)
    End Sub
    Private Sub BTN_SelectConstraint_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
        ' After changing the checks in bulk, the sizing tab is re-evaluated just as for a single
        ' selection change.
        CommonControls.ListSelect(SelectionObjectEnum.All, LST_Constraints, True)
        JUNCTION.CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing) - 1, GetOption(FRM_Sizing), LST_Constraints.CheckedItems.Count)
    End Sub
    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
        CommonControls.ListSelect(SelectionObjectEnum.Invert, LST_Constraints, True)
        JUNCTION.CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing) - 1, GetOption(FRM_Sizing), LST_Constraints.CheckedItems.Count)
    End Sub
    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
        CommonControls.ListSelect(SelectionObjectEnum.NoneSelection, LST_Constraints, True)
        JUNCTION.CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing) - 1, GetOption(FRM_Sizing), LST_Constraints.CheckedItems.Count)
    End Sub
    Private Sub TAB_TransientData_ClosingTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData_ClosingTransient.Click
        ' Only the frame of the clicked transient tab is enabled, so just one curve's controls
        ' accept input at a time.
        FRM_TransientTab_OpeningTransient.Enabled = False
        FRM_TransientTab_ClosingTransient.Enabled = True
    End Sub
    Private Sub TAB_TransientData_OpeningTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData_OpeningTransient.Click
        ' Enables the opening frame and disables the closing one.
        FRM_TransientTab_OpeningTransient.Enabled = True
        FRM_TransientTab_ClosingTransient.Enabled = False
    End Sub
    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
        ' "None" means no pipe is connected, and under Option Compare Text "none" also matches.
        If LBL_ConnectedPipe_Downstream.Text = "None" Then
            'do nothing
        Else
            ' The label text is converted to a pipe tag number and mapped to a pipe index.
            ' JumpToPipeIndex must be set before the jump handler runs, because that handler is
            ' called directly here.
            JumpToPipeIndex = WORKMOD.PipeIndexFromTag(CommonNumbers.CInteger(LBL_ConnectedPipe_Downstream.Text, False))
            BTN_Jump_Click(BTN_Jump, New System.EventArgs)
        End If
    End Sub
    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
        If LBL_ConnectedPipe_Upstream.Text = "None" Then
            'do nothing
        Else
            ' Same jump as the downstream label, using the upstream pipe's tag.
            JumpToPipeIndex = WORKMOD.PipeIndexFromTag(CommonNumbers.CInteger(LBL_ConnectedPipe_Upstream.Text, False))
            BTN_Jump_Click(BTN_Jump, New System.EventArgs)
        End If
    End Sub
End Class
