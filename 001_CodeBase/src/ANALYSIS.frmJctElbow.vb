' Drives the elbow junction's specification window. Each loss-type radio button (mitre, smooth,
' standard, user, 3K, equivalent length) decides which loss, R/D and angle fields are visible,
' enabled and where they sit, then refreshes the graphic and highlighting. The 3K and
' equivalent-length modes fill CMB_AltLossSelections. Its selection handler writes the loss values
' into TXT_Loss, TXT_Loss2 and TXT_Loss3, and it picks the calculation from the system-wide
' SystemData.AltLossFactorMethod rather than from the checked radio button. Because the
' equivalent-length mode moves and widens the loss labels, the other modes put LBL_Loss and
' TXT_Loss back at fixed coordinates and reset both label widths to 23. The remaining handlers
' manage cost and sizing options, initial pressure units, right-click pipe popups, the
' loss-multiplier grid's context menu and the junction's design-alert checklist, which is written
' back to JctObj(CurrentJctIndex) as items change.
Partial Friend Class ElbowForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinOptimization

#Region "Public Interface Properties and Events"
#End Region 'Public Interface Properties and Events

    Private Sub OPT_Type_Mitre_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_Mitre.CheckedChanged

        ' When EXE_Mode is set, any error in the rest of this handler is skipped and the next
        ' statement runs; otherwise errors propagate to the caller.
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' CheckedChanged fires for the button being unchecked as well as the one being checked, so
        ' only the newly checked option goes on to reconfigure the form.
        If OPT_Type_Mitre.Checked = False Then Exit Sub
        ' ChkCustomVal is skipped while the form is loading, so it only runs for changes made
        ' after load.
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        CMB_AltLossSelections.AFTList.Clear()
        ' When GetOption reports option 1 in the angle frame, the angle text box is re-enabled,
        ' because another loss type may have disabled it.
        If GetOption(Me.FRM_Angle, -1) = 1 Then
            EnableTextBox(TXT_Angle, True, False, False)
        End If
        ' A checked but disabled option is not kept: the form falls back to the user-specified
        ' type, whose own CheckedChanged handler then lays out the form. The custom-value check
        ' and list clearing above have already run at that point.
        If OPT_Type_Mitre.Enabled = False Then
            OPT_Type_User.Checked = True
            Exit Sub
        End If
        Me.LBL_R_D.Enabled = False
        Me.TXT_R_D.Text = ""
        Me.TXT_R_D.Enabled = False
        LBL_R_D.Visible = True
        TXT_R_D.Visible = True
        ' These fixed coordinates undo the move made by the equivalent-length handler, which
        ' places LBL_Loss and TXT_Loss on the R/D row.
        LBL_Loss.Top = 336
        LBL_Loss.Left = 215
        TXT_Loss.Top = 332
        TXT_Loss.Left = 236
        ' With automated sizing in use, the curve tab is hidden here; only the user-specified type
        ' shows it.
        If IsAutomatedSizingUsedAny = True Then TAB_Curve.Visible = False
        Me.LBL_EquivLengthTable_Units.Visible = False
        LBL_EquivLengthModified_Units.Visible = False
        LBL_Loss2.Visible = False
        TXT_Loss2.Visible = False
        LBL_Loss3.Visible = False
        TXT_Loss3.Visible = False
        LBL_Loss.Text = "&K:"
        ' The equivalent-length handler adds 125 to both label widths, so each other mode resets
        ' them to 23 before the next widening.
        LBL_Loss.Width = 23
        LBL_Loss2.Width = 23
        CMB_AltLossSelections.Enabled = False
        FRM_Angle.Enabled = True
        ' The loss is recalculated before the graphic is redrawn, so the picture and highlighting
        ' match the new K.
        UpdateLossValue()
        If TXT_R_D.Visible And TXT_R_D.Enabled Then TXT_R_D.Focus()
        LBL_EquivLength_Note.Visible = False
        ChangeGraphic()
        ' The highlight is toggled twice, so it ends in its prior on/off state while the newly
        ' enabled fields get redrawn.
        ToggleHighlightTwice()
    End Sub

    Private Sub OPT_Type_Smooth_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_Smooth.CheckedChanged

        If EXE_Mode Then
            On Error Resume Next
        End If
        If OPT_Type_Smooth.Checked = False Then Exit Sub
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        CMB_AltLossSelections.AFTList.Clear()
        If GetOption(Me.FRM_Angle, -1) = 1 Then
            EnableTextBox(TXT_Angle, True, False, False)
        End If
        If OPT_Type_Smooth.Enabled = False Then
            OPT_Type_User.Checked = True
            Exit Sub
        End If
        ' Unlike mitre, the smooth type clears K and enables R/D for input instead of calling
        ' UpdateLossValue, and the focus moves to TXT_R_D.
        Me.TXT_Loss.Text = ""
        Me.LBL_R_D.Enabled = True
        Me.TXT_R_D.Enabled = True
        LBL_R_D.Visible = True
        TXT_R_D.Visible = True
        LBL_Loss.Top = 336
        LBL_Loss.Left = 215
        TXT_Loss.Top = 332
        TXT_Loss.Left = 236
        If IsAutomatedSizingUsedAny = True Then TAB_Curve.Visible = False
        Me.LBL_EquivLengthTable_Units.Visible = False
        LBL_EquivLengthModified_Units.Visible = False
        LBL_Loss2.Visible = False
        TXT_Loss2.Visible = False
        LBL_Loss3.Visible = False
        TXT_Loss3.Visible = False
        LBL_Loss.Text = "&K:"
        LBL_Loss.Width = 23
        LBL_Loss2.Width = 23
        CMB_AltLossSelections.Enabled = False
        FRM_Angle.Enabled = True
        If TXT_R_D.Visible And TXT_R_D.Enabled Then TXT_R_D.Focus()
        LBL_EquivLength_Note.Visible = False
        ChangeGraphic()
        ToggleHighlightTwice()
    End Sub

    Private Sub OPT_Type_Standard_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_Standard.CheckedChanged

        If EXE_Mode Then
            On Error Resume Next
        End If
        If OPT_Type_Standard.Checked = False Then Exit Sub
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        CMB_AltLossSelections.AFTList.Clear()
        If GetOption(Me.FRM_Angle, -1) = 1 Then
            EnableTextBox(TXT_Angle, True, False, False)
        End If
        If OPT_Type_Standard.Enabled = False Then
            OPT_Type_User.Checked = True
            Exit Sub
        End If
        Me.LBL_R_D.Enabled = False
        Me.TXT_R_D.Text = ""
        Me.TXT_R_D.Enabled = False
        LBL_R_D.Visible = True
        TXT_R_D.Visible = True
        LBL_Loss.Top = 336
        LBL_Loss.Left = 215
        TXT_Loss.Top = 332
        TXT_Loss.Left = 236
        ' For the standard type, a non-90 angle is fixed at 45 and EnableTextBox is called with
        ' False as its second argument, the opposite of the earlier call. A 90-degree elbow gets
        ' an empty angle box.
        If OPT_Angle_Non90.Checked Then
            TXT_Angle.Text = "45"
            EnableTextBox(TXT_Angle, False, False, False)
        Else
            TXT_Angle.Text = ""
        End If

        If IsAutomatedSizingUsedAny = True Then TAB_Curve.Visible = False
        LBL_EquivLengthTable_Units.Visible = False
        LBL_EquivLengthModified_Units.Visible = False
        LBL_Loss2.Visible = False
        TXT_Loss2.Visible = False
        LBL_Loss3.Visible = False
        TXT_Loss3.Visible = False
        LBL_Loss.Text = "&K:"
        LBL_Loss.Width = 23
        LBL_Loss2.Width = 23
        CMB_AltLossSelections.Enabled = False
        FRM_Angle.Enabled = True
        LBL_EquivLength_Note.Visible = False
        ' The loss is refreshed after the angle text is set, so the value reflects the 45 or blank
        ' angle chosen above.
        UpdateLossValue()
        ChangeGraphic()
        ToggleHighlightTwice()
    End Sub

    Private Sub OPT_Type_User_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_User.CheckedChanged

        If EXE_Mode Then
            On Error Resume Next
        End If
        If OPT_Type_User.Checked = False Then Exit Sub
        If LoadFlag = False Then ChkCustomVal(CMB_CustomList)
        CMB_AltLossSelections.AFTList.Clear()
        If GetOption(Me.FRM_Angle, -1) = 1 Then
            EnableTextBox(TXT_Angle, True, False, False)
        End If
        Me.LBL_R_D.Enabled = False
        Me.TXT_R_D.Text = ""
        Me.TXT_R_D.Enabled = False
        LBL_R_D.Visible = True
        TXT_R_D.Visible = True
        LBL_Loss.Top = 336
        LBL_Loss.Left = 215
        TXT_Loss.Top = 332
        TXT_Loss.Left = 236
        ' Only the user type reloads the loss-multiplier headers, with "K" as the multiplier
        ' label.
        SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
        ' The curve tab is shown here, not hidden as in the other fixed-K modes, when automated
        ' sizing is in use.
        If IsAutomatedSizingUsedAny = True Then TAB_Curve.Visible = True
        LBL_EquivLengthTable_Units.Visible = False
        LBL_EquivLengthModified_Units.Visible = False
        LBL_Loss2.Visible = False
        TXT_Loss2.Visible = False
        LBL_Loss3.Visible = False
        TXT_Loss3.Visible = False
        LBL_Loss.Text = "&K:"
        LBL_Loss.Width = 23
        LBL_Loss2.Width = 23
        CMB_AltLossSelections.Enabled = False
        FRM_Angle.Enabled = True
        ' The focus goes to the K box, since it is the field the user must fill in this mode.
        If TXT_Loss.Visible And TXT_Loss.Enabled Then TXT_Loss.Focus()
        LBL_EquivLength_Note.Visible = False
        ChangeGraphic()
        ToggleHighlightTwice()
    End Sub

    Private Sub OPT_Type_3K_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_3K.CheckedChanged

        If EXE_Mode Then
            On Error Resume Next
        End If
        ' Unlike the fixed-K modes, 3K neither calls ChkCustomVal nor clears the list; it reloads
        ' the list through LoadDarby3KLossTypeText_Elbows below.
        If OPT_Type_3K.Checked = False Then Exit Sub

        LBL_EquivLengthTable_Units.Visible = False
        LBL_EquivLengthModified_Units.Visible = False
        LBL_Loss.Top = 336
        LBL_Loss.Left = 215
        TXT_Loss.Top = 332
        TXT_Loss.Left = 236
        TXT_Loss.Text = ""
        ' All three loss boxes are shown: TXT_Loss takes the first K and TXT_Loss2 and TXT_Loss3
        ' take the other two values written by the selection handler.
        LBL_Loss2.Visible = True
        TXT_Loss2.Visible = True
        LBL_Loss3.Visible = True
        TXT_Loss3.Visible = True
        LBL_Loss.Text = "&K1:"
        LBL_Loss.Width = 23
        LBL_Loss2.Width = 23
        CMB_AltLossSelections.Enabled = True
        LBL_R_D.Enabled = False
        TXT_R_D.Text = ""
        TXT_R_D.Enabled = False
        ' R/D is hidden and the angle frame is disabled because the 3K values come from the
        ' selection list instead.
        LBL_R_D.Visible = False
        TXT_R_D.Visible = False
        FRM_Angle.Enabled = False
        LoadDarby3KLossTypeText_Elbows(CMB_AltLossSelections)
        LBL_EquivLength_Note.Visible = False
        ChangeGraphic()
        ' The double toggle runs only when highlighting is on (HighlightOn = -1), whereas the
        ' fixed-K modes call it unconditionally.
        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_Type_EquivLength_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_EquivLength.CheckedChanged

        If EXE_Mode Then
            On Error Resume Next
        End If
        If OPT_Type_EquivLength.Checked = False Then Exit Sub

        LBL_EquivLengthTable_Units.Visible = True
        LBL_EquivLengthModified_Units.Visible = True
        LBL_R_D.Enabled = False
        TXT_R_D.Text = ""
        TXT_R_D.Enabled = False
        LBL_R_D.Visible = False
        TXT_R_D.Visible = False
        FRM_Angle.Enabled = False
        CMB_AltLossSelections.Enabled = True
        ' The loss labels and boxes take over the hidden R/D row. For example, LBL_Loss grows from
        ' the width 23 set by the other modes to 148, so TXT_Loss starts 153 pixels right of
        ' LBL_R_D.Left.
        LBL_Loss.Top = LBL_R_D.Top
        LBL_Loss.Left = LBL_R_D.Left
        LBL_Loss.Text = "Equivalent Length (Table):"
        LBL_Loss.Width = LBL_Loss.Width + 125
        TXT_Loss.Top = TXT_R_D.Top
        TXT_Loss.Left = LBL_Loss.Left + LBL_Loss.Width + 5
        ' LBL_Loss2 and TXT_Loss2 are moved here, but the other modes never move them back, so 3K
        ' shows them where this handler left them.
        LBL_Loss2.Left = LBL_R_D.Left
        LBL_Loss2.Visible = True
        LBL_Loss2.Text = "Equivalent Length (Adjusted):"
        LBL_Loss2.Width = LBL_Loss2.Width + 125
        TXT_Loss2.Left = LBL_Loss2.Left + LBL_Loss2.Width + 5
        TXT_Loss2.Visible = True

        ' Bringing the moved labels and boxes to the front keeps them above any control they now
        ' overlap.
        LBL_Loss.BringToFront()
        LBL_Loss2.BringToFront()
        TXT_Loss.BringToFront()
        TXT_Loss2.BringToFront()

        ' The unit labels follow each box at a 5-pixel gap on the same row, so they track the
        ' widened layout.
        LBL_EquivLengthTable_Units.Top = LBL_Loss.Top
        LBL_EquivLengthTable_Units.Left = TXT_Loss.Left + TXT_Loss.Width + 5
        LBL_EquivLengthModified_Units.Top = LBL_Loss2.Top
        LBL_EquivLengthModified_Units.Left = TXT_Loss2.Left + TXT_Loss2.Width + 5
        LBL_EquivLengthTable_Units.BringToFront()
        LBL_EquivLengthModified_Units.BringToFront()
        TXT_Loss.Text = ""
        LoadEquivLengthLossTypeText_Elbows(CMB_AltLossSelections)
        ' Item 1 is preselected in the freshly loaded list after TXT_Loss was cleared, so the
        ' boxes hold only what the selection handler writes for that item.
        CMB_AltLossSelections.AFTListSetSelectedItem(1, True)
        LBL_EquivLength_Note.Visible = True
        ChangeGraphic()

        If HighlightOn = -1 Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged

        ' The cost database controls are enabled only for monetary cost data. This handler does
        ' not test Checked, so it runs on both check and uncheck.
        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        ' The sizing tab's optimization state is recomputed from the sizing frame's option (passed
        ' both minus one and as is) and the number of checked constraints.
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged

        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged

        ' When costs are excluded, the cost controls are disabled whatever the cost data type.
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        CheckOptimizationOnTab(TAB_Sizing, GetOption(FRM_Sizing, -1) - 1, GetOption(FRM_Sizing, -1), LST_Constraints.CheckedItems.Count)
    End Sub
    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged

        ' Head units use code 0 and pressure units use code 1. Checked is not tested, so the unit
        ' list reloads when either button changes.
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged

        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub LBL_DownstreamPipe_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        ' Right-clicking shows the data popup for the downstream pipe. CInt throws on empty or
        ' non-numeric label text, and the empty Catch means no popup appears in that case.
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                Dim PipeNumber As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, PipeNumber, LBL_ConnectedPipe_Downstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub


    Private Sub LBL_DownstreamPipe_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Releasing the right button hides the popup opened on mouse-down.
            globalToolTip.Hide()
        End If
    End Sub

    Private Sub LBL_UpstreamPipe_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' This mirrors the downstream handler, using the upstream pipe number label.
                Dim PipeNumber As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, PipeNumber, LBL_ConnectedPipe_Upstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub


    Private Sub LBL_UpstreamPipe_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' The connected-pipe label itself offers the same right-click popup as its caption
                ' label.
                Dim PipeNumber As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            Try
                ' Same as above for the upstream pipe; an unparsable number shows nothing.
                Dim PipeNumber As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
                globalToolTipShow(COMPDATA.objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, GlobalMod.PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub
    Private Sub ElbowForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' SetFonts runs at load, before the form is first shown.
        SetFonts(Me)
    End Sub
    Private Sub GRD_LossMultiplier_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_LossMultiplier.BeforeMouseDown
        If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
            ' The edit context menu opens at the click point. Setting Cancel stops the grid from
            ' handling the right-click itself, for example by moving the selection.
            mEditGrid.Show(CType(eventSender, System.Windows.Forms.Control), eventArgs.X, eventArgs.Y)
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub GRD_LossMultiplier_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor
        ' The cell editor gets the same menu, so right-clicking while editing a cell behaves like
        ' right-clicking the grid.
        GRD_LossMultiplier.Editor.ContextMenuStrip = mEditGrid
    End Sub

    Private Sub CMB_3KSelections_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_AltLossSelections.SelectedIndexChanged
        Dim AlternateLossMethodRunning As Integer
        Dim UpstreamPipeIndex As Integer
        Dim Ka, Kb, Kc, ZBK, ZCK As Single
        ' All three loss boxes are cleared first, so any branch that writes nothing leaves them
        ' blank.
        TXT_Loss.Text = ""
        TXT_Loss2.Text = ""
        TXT_Loss3.Text = ""
        AlternateLossMethodRunning = CMB_AltLossSelections.AFTListSelectedValue

        ' The branch follows the system-wide alternate loss method, not which radio button is
        ' checked; for any other method the boxes simply stay cleared.
        Select Case SystemData.AltLossFactorMethod
            Case alternateLossMethodEnum.alternateLossMethod3K

                Select Case AlternateLossMethodRunning
                    ' Selection value 16 leaves the 3K boxes empty instead of looking up table
                    ' values.
                    Case 16
                        TXT_Loss.Text = ""
                        TXT_Loss2.Text = ""
                        TXT_Loss3.Text = ""
                    Case Else
                        ' Darby3KLossTypeValues_Elbows returns its three values through the Kc,
                        ' ZBK and ZCK arguments, which are then shown as text.
                        Darby3KLossTypeValues_Elbows(AlternateLossMethodRunning, Kc, ZBK, ZCK)
                        TXT_Loss.Text = CStr(Kc)
                        TXT_Loss2.Text = CStr(ZBK)
                        TXT_Loss3.Text = CStr(ZCK)
                End Select


            Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric

                Select Case AlternateLossMethodRunning
                    ' Value 3 is the user-entered equivalent length: the boxes stay empty for
                    ' typing, and TXT_Loss_TextChanged mirrors the entry into the adjusted box.
                    Case 3
                        TXT_Loss.Text = ""
                        TXT_Loss2.Text = ""
                        LBL_Loss.Text = "Equivalent Length (User):"
                        LBL_EquivLength_Note.Text = "User Equivalent Length values are assumed to be based on the upstream pipe diameter and Hazen-Williams factor."
                    Case Else
                        LBL_Loss.Text = "Equivalent Length (Table):"
                        ' The table value is adjusted using the upstream pipe, so without a valid
                        ' upstream pipe index the boxes stay blank.
                        UpstreamPipeIndex = FormJctObj.GetUpstreamPipeIndex
                        If UpstreamPipeIndex > 0 Then 'if the pipe index is not = 0 then
                            ' With roughness type 3, the pipe's own roughness is passed; otherwise
                            ' the fixed 120 is used, matching the C=120 default stated in the
                            ' note.
                            If PipeObj(UpstreamPipeIndex).RoughnessType = 3 Then
                                ' IDFeet is multiplied by 12 to give the diameter in inches; for
                                ' example, 0.5 ft becomes 6.
                                EquivLengthLossTypeValues_Elbows(COMPDATA.SystemData.AltLossFactorMethod, AlternateLossMethodRunning, CSng(PipeObj(UpstreamPipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) * 12), Ka, Kb, PipeObj(UpstreamPipeIndex).Roughness)
                            Else
                                EquivLengthLossTypeValues_Elbows(COMPDATA.SystemData.AltLossFactorMethod, AlternateLossMethodRunning, CSng(PipeObj(UpstreamPipeIndex).IDFeet(GlobalMod.diaChangeEnum.diaSolverReduced) * 12), Ka, Kb, 120)
                            End If
                            ' A negative Ka marks a combination with no table value, so both boxes
                            ' show the special not-available text instead of a number.
                            If Ka < 0 Then
                                TXT_Loss.Text = GetSpecialOutputTextNA()
                                TXT_Loss2.Text = GetSpecialOutputTextNA()
                            Else
                                TXT_Loss.Text = ToSTR(CDbl(Ka))
                                TXT_Loss2.Text = ToSTR(CDbl(Kb))
                            End If

                        Else 'if the pipe index returned a bad value then
                            TXT_Loss.Text = ""
                            TXT_Loss2.Text = ""
                        End If

                        ' The note is rewritten on each table selection, replacing the user-entry
                        ' wording set in the value-3 case.
                        LBL_EquivLength_Note.Text = "Table Equivalent Length values are based on Schedule 40 Steel pipe diameters, and a Hazen-Williams factor of C=120. " & "The values are adjusted for actual upstream pipe diameter and Hazen-Williams factor. If Hazen-Williams factors are not used, C=120 will be assumed."

                End Select
        End Select
        ' The highlight is refreshed after the boxes are filled, so it reflects the new values.
        ToggleHighlightTwice()
    End Sub
    Private Sub BTN_AltLossInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AltLossInfo.Click
        ' The help topic follows the system-wide alternate loss method; for any other method the
        ' button does nothing.
        Select Case SystemData.AltLossFactorMethod
            Case alternateLossMethodEnum.alternateLossMethod3K
                Call Get_Help(10607)
            Case alternateLossMethodEnum.alternateLossMethodEquivLength_English, alternateLossMethodEnum.alternateLossMethodEquivLength_Metric
                Call Get_Help(10611)
        End Select
    End Sub


    Private Sub TXT_Loss_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Loss.TextChanged
        ' In equivalent-length mode with list index 3, the adjusted length copies whatever is
        ' typed as the length, so both boxes always match.
        If OPT_Type_EquivLength.Checked = True And CMB_AltLossSelections.SelectedIndex = 3 Then
            TXT_Loss2.Text = TXT_Loss.Text
        End If
    End Sub

    Private Sub _FRM_TabFolder_0_Paint(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.PaintEventArgs) Handles _FRM_TabFolder_0.Paint

    End Sub

    Private Sub LST_DesignAlerts_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck

        Dim index As Integer = eventArgs.Index
        ' NewValue is a CheckState: Unchecked converts to False, and Checked or Indeterminate
        ' converts to True.
        Dim NewValue As Boolean = eventArgs.NewValue

        Dim JctDesignAlertIndex, DesignSetDesignAlertIndex As Integer

        ' A negative index means no item, so nothing is updated.
        If index < 0 Then Exit Sub

        ' The item's value is the design-alert set ID. It is mapped to its index in the design
        ' alert manager, and only a positive index updates the junction's usage.
        JctDesignAlertIndex = CType(Me.LST_DesignAlerts.Items(index), AFTListItem).Value
        DesignSetDesignAlertIndex = COMPDATA.DesignAlertMgr.GetDAIndexFromSetID(JctDesignAlertIndex)
        If DesignSetDesignAlertIndex > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(DesignSetDesignAlertIndex, CBool(NewValue))
        End If
        'Set the checked state for the current tab.
        CheckDesignAlertsOnTab(eventArgs)
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        ' The tab's check state is recomputed whenever the selection moves.
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAAll.Click
        ' The code -1 goes with the select-all button; ListSelect applies it to every item before
        ' the tab state is refreshed.
        Call ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub


    Private Sub BTN_DANone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DANone.Click
        ' The code 0 goes with the select-none button.
        Call ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()

    End Sub

    Private Sub BTN_DAInvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAInvert.Click
        ' The code 1 goes with the invert button.
        Call ListSelect(1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub BTN_DAManager_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_DAManager.Click
        Dim MyEditDAMGRForm As New DesignAlertMgrFrm()
        Dim i, index As Integer

        ' The manager opens without its object list, so only alert definitions are edited from
        ' here.
        MyEditDAMGRForm.HideObjectList = True 'Do not show the object list.

        MyEditDAMGRForm.ShowDialog(Me)
        'Reload checked list
        Call COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(Me.LST_DesignAlerts, 1, False)

        'Put the checks back in place.
        If Me.CurrentJctIndex > 0 Then
            ' Refilling the list clears all checks, so each alert set ID the junction uses
            ' (1-based) is looked up again; IDs no longer in the list return a negative index and
            ' are skipped.
            For i = 1 To GlobalMod.JctObj(Me.CurrentJctIndex).NumDesignAlerts
                index = Find_ListBox_ItemData_ListIndex(Me.LST_DesignAlerts, GlobalMod.JctObj(Me.CurrentJctIndex).DesignAlertSetID(i))
                If index >= 0 Then Me.LST_DesignAlerts.SetItemChecked(index, True)
            Next i
        End If

        ' The tab state is recomputed after the checks are restored, so it matches the rebuilt
        ' list.
        Call CheckDesignAlertsOnTab()

    End Sub

End Class
